Public Class PortSelection

    Private Sub PortSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The list offers the ports this machine knows. The box stays editable, so any other
            ' port name or device path can be typed.
            For Each sPortName As String In My.Computer.Ports.SerialPortNames
                ComboBox1.Items.Add(sPortName)
            Next
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

End Class
