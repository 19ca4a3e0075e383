' A form for editing twenty tag strings held in TerminalScreen.sTagArray. Load copies the array
' into the tbTag text boxes, any edit sets bDataChanged, and Button1 writes the boxes back to the
' array and to Tags.txt. Closing the form runs CheckForChangedData, which asks whether to save
' pending edits.
Option Explicit On

Public Class Tags
    ''' <summary>
    ''' Dirty flag shared by the load, edit, save and close handlers; SaveData and
    ''' CheckForChangedData clear it.
    ''' </summary>
    Dim bDataChanged As Boolean = False

    Private Sub Tags_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If bDataChanged = True Then
                ' Cancel keeps the window open. Yes saves first and No discards; either way it
                ' then closes, unless the save fails.
                If CType(CheckForChangedData(), MsgBoxResult) = MsgBoxResult.Cancel Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub Tags_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Every TextBox directly on the form must be named tbTag plus a number from 1 to 20,
            ' because that suffix picks the array slot: tbTag7 maps to index 6.
            For Each con As Control In Me.Controls
                If TypeOf (con) Is TextBox Then
                    With CType(con, TextBox)
                        Debug.Print(.Name & " " & .Name.Replace("tbTag", ""))
                        .Text = TerminalScreen.sTagArray(CInt(.Name.Replace("tbTag", "")) - 1)
                    End With
                End If
            Next
            ' Setting .Text above raises TextChanged, which marks the form dirty, so the flag is
            ' reset once loading ends.
            bDataChanged = False
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub tbTag1_TextChanged(sender As System.Object, e As System.EventArgs) Handles tbTag1.TextChanged, tbTag2.TextChanged, tbTag3.TextChanged, tbTag4.TextChanged, tbTag5.TextChanged, tbTag6.TextChanged, tbTag7.TextChanged, tbTag8.TextChanged, tbTag9.TextChanged, tbTag10.TextChanged, tbTag11.TextChanged, tbTag12.TextChanged, tbTag13.TextChanged, tbTag14.TextChanged, tbTag15.TextChanged, tbTag16.TextChanged, tbTag17.TextChanged, tbTag18.TextChanged, tbTag19.TextChanged, tbTag20.TextChanged
        Try
            bDataChanged = True
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Saving is skipped when nothing was edited since the last load or save.
        If bDataChanged Then SaveData()
    End Sub
    Private Sub SaveData()
        Try
            For Each con As Control In Me.Controls
                If TypeOf (con) Is TextBox Then
                    With CType(con, TextBox)
                        ' Text is trimmed before it is stored, so surrounding spaces are never
                        ' saved.
                        TerminalScreen.sTagArray(CInt(.Name.Replace("tbTag", "")) - 1) = .Text.Trim
                    End With
                End If
            Next
            If IO.File.Exists(IO.Directory.GetCurrentDirectory & "\Tags.txt") Then
                IO.File.Delete(IO.Directory.GetCurrentDirectory & "\Tags.txt")
            End If
            ' The file is rebuilt in the working directory with one line per tag in index order,
            ' so line n holds tag n.
            Using oTagFile As New IO.StreamWriter(IO.Directory.GetCurrentDirectory & "\Tags.txt")
                For x As Integer = 0 To 19
                    oTagFile.WriteLine(TerminalScreen.sTagArray(x))
                Next x
            End Using
            ' An exception during the write skips this line, so the form stays marked as changed.
            bDataChanged = False
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Function CheckForChangedData()
        Dim answer As MsgBoxResult
        Dim strAnswer As String

        If bDataChanged Then
            ' Only Yes and No change state here; Cancel is returned unchanged.
            answer = MsgBox("Would you like to save your changes?", MsgBoxStyle.YesNoCancel)

            strAnswer = answer.ToString

            If strAnswer = "Yes" Then
                SaveData()
                ' A failed save leaves bDataChanged True, and the window stays open as for Cancel.
                If bDataChanged Then answer = MsgBoxResult.Cancel
            ElseIf strAnswer = "No" Then
                bDataChanged = False
            End If
        End If

        Return answer

    End Function

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Close raises FormClosing, so unsaved edits still get the save prompt.
        Close()
    End Sub
End Class
