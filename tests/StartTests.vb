Imports System.IO
Imports Xunit

''' <summary>
''' The program started as the README starts it, in a process of its own, with the port dialog
''' answered through the X server as a user types.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' Runs xdotool, waits for it to finish and returns its trimmed standard output.
    ''' </summary>
    Private Shared Function Xdotool(ByVal sArguments As String) As String
        Dim oInfo As New ProcessStartInfo("xdotool", sArguments)
        oInfo.UseShellExecute = False
        oInfo.RedirectStandardOutput = True
        Using oProcess As Process = Process.Start(oInfo)
            ' Output is read to the end before WaitForExit, so a full output pipe cannot stall the
            ' child process.
            Dim sOutput As String = oProcess.StandardOutput.ReadToEnd
            oProcess.WaitForExit()
            Return sOutput.Trim
        End Using
    End Function

    Private Shared Function StartProgram() As Process
        ' Runs the built Debug executable under mono, with the temp folder as working directory.
        Dim oInfo As New ProcessStartInfo("mono", Path.Combine(Kx3.Root, "src", "bin", "Debug", "net48", "Terminal.exe"))
        oInfo.UseShellExecute = False
        oInfo.WorkingDirectory = Path.GetTempPath
        Dim oProgram As Process = Process.Start(oInfo)
        ' search --sync blocks until a window titled exactly "Port Selection" exists. The first id
        ' is used if several match.
        Dim sWindow As String = Xdotool("search --sync --name ""^Port Selection$""").Split(CChar(vbLf)).First
        ' Focused so the typed keys reach the dialog.
        Xdotool("windowfocus --sync " & sWindow)
        Return oProgram
    End Function

    <Fact>
    Public Sub ChosenPortAndBaudRateOpenThePortAndStartPollingUnderTheTerminalWindow()
        Using oRadio As New Kx3()
            Dim oProgram As Process = StartProgram()
            Try
                ' Types the port, tabs to the baud rate field, types 38400 and confirms.
                Xdotool("type --delay 20 " & oRadio.Port)
                Xdotool("key Tab")
                Xdotool("type --delay 20 38400")
                Xdotool("key Return")

                ' An IF; poll shows the port was opened and polling began.
                Assert.True(oRadio.WaitForLine(Function(l) l = "<< IF;"), "the program did not poll the radio")
                Assert.NotEqual("", Xdotool("search --name ""KX3 Terminal$"""))
            Finally
                oProgram.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EmptyPortChoiceEndsTheProgram()
        Dim oProgram As Process = StartProgram()
        ' Confirms with an empty port. The process must exit within 10000 ms.
        Xdotool("key Return")

        Assert.True(oProgram.WaitForExit(10000), "the program is still running")
    End Sub
End Class
