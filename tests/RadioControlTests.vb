Imports System.Windows.Forms
Imports Xunit

Public Class RadioControlTests
    Inherits TerminalTest

    <Fact>
    Public Sub ChangeFrequencySendsFaWithElevenDigitsOfHz()
        StartTerminal("vfoa=7040000")

        ' Posted because the click opens a modal input box, which the next line answers.
        Ui.Post(Sub() Screen.EnterFrequencyToolStripMenuItem.PerformClick())
        Ui.AnswerInput("14.074")

        ' 14.074 MHz is 14074000 Hz, zero-padded to 11 digits.
        Assert.True(Radio.WaitForLine(Function(l) l = "<< FA00014074000;"))
        Assert.True(Ui.WaitFor(Function() Screen.tbVFO_A.Text = "14.074"))
    End Sub

    <Fact>
    Public Sub F4WithEmptyInputDoesNothingAndNonNumericInputGetsAMessage()
        StartTerminal()

        ' F4 opens the same input. An empty answer returns quietly, a non-numeric one shows a
        ' message, and neither sends FA.
        Ui.Post(Sub() Ui.Press(Screen, Keys.F4))
        Ui.AnswerInput("")
        Ui.Post(Sub() Ui.Press(Screen, Keys.F4))
        Ui.AnswerInput("seven")

        Assert.Equal("The frequency must be numberic (####.####)", Ui.AnswerMessage())
        Assert.DoesNotContain(Radio.Lines, Function(l) l.StartsWith("<< FA"))
    End Sub

    <Fact>
    Public Sub ScanStepsUpOnLeftAndDownOnRightAtTheChosenRateUntilClicked()
        StartTerminal("vfoa=7040000")

        ' This rate item sets Timer2 to 250 ms and checks only the first of the seven rate items.
        Ui.Run(Sub() Screen.ToolStripMenuItem2.PerformClick())
        Assert.Equal(250, Ui.Run(Function() Screen.Timer2.Interval))
        Assert.Equal({True, False, False, False, False, False, False}, Ui.Run(Function() Screen.ScanRateToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem).Select(Function(i) i.Checked).ToArray))

        ' A left press on an idle Scan button scans up, and the button's text blinks to empty.
        Ui.Run(Sub() Ui.MouseDown(Screen.btnScan, MouseButtons.Left))
        Assert.True(Ui.WaitFor(Function() Screen.btnScan.Text = ""), "the button does not blink")
        Assert.True(Radio.WaitForLine(Function(l) Radio.Lines.Where(Function(x) x = "<< UP8;").Count >= 3))
        ' A right press while scanning stops the scan. The sleep lets a pending step land before
        ' counting.
        Ui.Run(Sub() Ui.MouseDown(Screen.btnScan, MouseButtons.Right))
        Threading.Thread.Sleep(300)
        Dim iUp As Integer = Radio.Lines.Where(Function(l) l = "<< UP8;").Count
        Assert.Equal("Scan", Ui.Run(Function() Screen.btnScan.Text))
        ' Each UP8; step adds 100 Hz, so 3 steps give 7.04 + 3/10000 = 7.0403 MHz.
        Assert.True(Ui.WaitFor(Function() Screen.tbVFO_A.Text = (7.04D + iUp / 10000D).ToString))

        ' A right press while idle scans down, and a left press then stops it. No steps follow in
        ' the next 600 ms, and the UP count is unchanged.
        Ui.Run(Sub() Ui.MouseDown(Screen.btnScan, MouseButtons.Right))
        Assert.True(Radio.WaitForLine(Function(l) l = "<< DN8;"))
        Ui.Run(Sub() Ui.MouseDown(Screen.btnScan, MouseButtons.Left))
        Threading.Thread.Sleep(300)
        Dim iSteps As Integer = Radio.Lines.Where(Function(l) l = "<< UP8;" Or l = "<< DN8;").Count
        Threading.Thread.Sleep(600)
        Assert.Equal(iSteps, Radio.Lines.Where(Function(l) l = "<< UP8;" Or l = "<< DN8;").Count)
        Assert.Equal(iUp, Radio.Lines.Where(Function(l) l = "<< UP8;").Count)
    End Sub

    <Fact>
    Public Sub SerialNumberButtonCountsUpOnLeftAndDownOnRightNeverBelowZero()
        StartTerminal()

        Dim iValues As New List(Of Decimal)
        ' Left adds one and right subtracts one, stopping at zero: 1, 2, 1, 0, 0.
        For Each eButton As MouseButtons In {MouseButtons.Left, MouseButtons.Left, MouseButtons.Right, MouseButtons.Right, MouseButtons.Right}
            iValues.Add(Ui.Run(Function()
                                   Ui.MouseDown(Screen.btnSerialNumber, eButton)
                                   Return Screen.udSerialNumber.Value
                               End Function))
        Next

        Assert.Equal({1D, 2D, 1D, 0D, 0D}, iValues.ToArray)
    End Sub
End Class
