Imports Xunit

Public Class StatusTests
    Inherits TerminalTest

    <Theory>
    <InlineData("1", True)>
    <InlineData("0", False)>
    Public Sub PollShowsVfoAInMHzAndVfoBOnlyWhileSplit(ByVal sSplit As String, ByVal bShowsVfoB As Boolean)
        ' VFO B's text is filled whether or not split is on. Only its visibility follows split=1.
        StartTerminal("vfoa=14070000", "vfob=14075000", "split=" & sSplit)

        Assert.True(Radio.WaitForLine(Function(l) l = "<< IF;"))
        ' 14070000 Hz appears as "14.07" MHz.
        Assert.True(Ui.WaitFor(Function() Screen.tbVFO_A.Text = "14.07"))
        Assert.True(Ui.WaitFor(Function() Screen.tbVFO_B.Text = "14.075"))
        Assert.Equal(bShowsVfoB, Ui.Run(Function() Screen.tbVFO_B.Visible))
        Dim sClock As String = Ui.Run(Function() Screen.ToolStripStatusLabel2.Text)
        ' The status clock shows UTC in MM/dd/yyyy HH:mm:ss and must be within 5 seconds of now.
        Assert.True(Math.Abs((DateTime.ParseExact(sClock, "MM/dd/yyyy HH:mm:ss", Nothing) - DateTime.UtcNow).TotalSeconds) < 5, sClock)
    End Sub
End Class
