Option Explicit On

Public Class Macros

    ''' <summary>
    ''' Reads a macro file, one "caption|text" macro per non-empty line, and shows one button per
    ''' macro. A line without "|" is its own caption and text. Loading again replaces the buttons.
    ''' </summary>
    Public Sub LoadMacros(ByVal sFileName As String)
        Try
            FlowLayoutPanel1.Controls.Clear()

            Dim oReader As New IO.StreamReader(sFileName)

            Do While oReader.Peek <> -1
                Dim sLine As String = oReader.ReadLine

                If sLine.Trim.Length = 0 Then
                    Continue Do
                End If

                Dim iPos As Integer = sLine.IndexOf("|")
                Dim oButton As New Button

                oButton.AutoSize = True
                If iPos < 0 Then
                    oButton.Text = sLine
                    oButton.Tag = sLine
                Else
                    oButton.Text = sLine.Substring(0, iPos)
                    oButton.Tag = sLine.Substring(iPos + 1)
                End If

                AddHandler oButton.Click, AddressOf MacroButton_Click
                FlowLayoutPanel1.Controls.Add(oButton)
            Loop

            oReader.Close()
            oReader = Nothing
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Fills in the tags, read at each click so a tag saved in the Tags window takes effect at once,
    ''' and sends the text through the terminal's own Send.
    ''' </summary>
    Private Sub MacroButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim sText As String = CType(sender, Button).Tag

            For iTag As Integer = 1 To 20
                sText = sText.Replace("<TAG" & iTag & ">", TerminalScreen.sTagArray(iTag - 1))
            Next

            TerminalScreen.TextBox1.Text = sText
            TerminalScreen.btnSend.PerformClick()
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

End Class
