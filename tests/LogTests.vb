Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

Public Class LogTests
    Inherits TerminalTest

    ''' <summary>
    ''' The click is posted rather than run because it opens a file dialog, and the test thread must
    ''' stay free to answer that dialog with the given path.
    ''' </summary>
    Private Sub CreateAdif(ByVal sFile As String)
        Ui.Post(Sub() Screen.CreateADIFToolStripMenuItem.PerformClick())
        Ui.AnswerFileDialog(sFile)
    End Sub

    ''' <summary>
    ''' Every field is filled and Log is clicked in one UI-thread call. The serial number of 5 is
    ''' what the record's SRX field is expected to carry.
    ''' </summary>
    Private Sub LogContact(ByVal sCall As String)
        Ui.Run(Sub()
                   Screen.tbCallsign.Text = sCall
                   Screen.tbRST.Text = "599"
                   Screen.tbExchange.Text = "MA"
                   Screen.tbComment.Text = "nice"
                   Screen.udSerialNumber.Value = 5
                   Screen.btnLog.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub NewAdifGetsHeaderAndLogWritesOneRecordWithDataSubMode()
        StartTerminal("vfoa=14070000", "mode=6", "data=3")
        ' Waits until the radio has received BN; at least twice, so polling is under way before a
        ' file is created.
        Assert.True(Radio.WaitForLine(Function(l) Radio.Lines.Where(Function(x) x = "<< BN;").Count >= 2))
        Dim sFile As String = Path.Combine(Folder, "new.ADI")

        CreateAdif(sFile)

        ' The click was posted, so the menu item only turns checked once the dialog has been
        ' answered.
        Assert.True(Ui.WaitFor(Function() Screen.CreateADIFToolStripMenuItem.Checked))
        Assert.Equal("Logging: Enabled (" & sFile & ")", Ui.Run(Function() Screen.ToolStripStatusLabel1.Text))
        Assert.True(Ui.Run(Function() Screen.tbRST.Visible And Screen.tbExchange.Visible And Screen.tbComment.Visible And Screen.btnLog.Visible))

        LogContact("W1AW")

        ' Logging clears the four text fields but leaves the serial number at 5, as the next
        ' assert shows.
        Assert.Equal({"", "", "", ""}, Ui.Run(Function() {Screen.tbCallsign.Text, Screen.tbRST.Text, Screen.tbExchange.Text, Screen.tbComment.Text}))
        Assert.Equal(5D, Ui.Run(Function() Screen.udSerialNumber.Value))
        ' Clicking the checked item a second time turns logging off and hides the logging fields.
        Ui.Run(Sub() Screen.CreateADIFToolStripMenuItem.PerformClick())
        Assert.False(Ui.Run(Function() Screen.tbRST.Visible Or Screen.tbExchange.Visible Or Screen.tbComment.Visible Or Screen.btnLog.Visible))
        Assert.Equal("Logging: Not Enabled", Ui.Run(Function() Screen.ToolStripStatusLabel1.Text))

        Dim sLines() As String = File.ReadAllLines(sFile)
        ' A new file gets an 11-line header from "#++" to "<EOH>" at index 10, then one record
        ' line, for 12 lines in all.
        Assert.Equal("#++", sLines(0))
        Assert.Equal("<EOH>", sLines(10))
        Assert.Equal(12, sLines.Length)
        ' Each tag length counts characters, so W1AW gives CALL:4. The \1 backreference requires
        ' TIME_OFF to equal TIME_ON. For FREQ, 14070000 Hz is shown as 14.07 MHz with its trailing
        ' zeros dropped, and the band is 20m.
        Assert.Matches("^<CALL:4>W1AW<QSO_DATE:8>\d{8}<TIME_ON:6>(\d{6})<TIME_OFF:6>\1<RST_RCVD:3>599<COMMENT:4>nice<FREQ:5>14.07<SRX:1>5<STX_STRING:2>MA<MODE:5>PSK31<BAND:3>20m<EOR>$", sLines(11))
    End Sub

    <Fact>
    Public Sub ExistingAdifIsAppendedOnlyOnYesAndEmptyCallsignIsRefused()
        StartTerminal("vfoa=7040000", "mode=3")
        Assert.True(Radio.WaitForLine(Function(l) Radio.Lines.Where(Function(x) x = "<< BN;").Count >= 2))
        Dim sFile As String = Path.Combine(Folder, "old.ADI")
        ' The existing file holds only "<EOH>", so any header the program wrote would show up in
        ' the line count.
        File.WriteAllText(sFile, "<EOH>" & vbCrLf)

        CreateAdif(sFile)
        Assert.Equal("ADIF File already exists.  Do you want to append?", Ui.AnswerMessage("No"))
        Assert.False(Ui.Run(Function() Screen.CreateADIFToolStripMenuItem.Checked))

        CreateAdif(sFile)
        ' Answering Yes appends without a header: the old line plus one record gives 2 lines.
        Ui.AnswerMessage("Yes")
        Assert.True(Ui.WaitFor(Function() Screen.CreateADIFToolStripMenuItem.Checked))
        ' Posted because an empty callsign raises a message box. No record is written for it.
        Ui.Post(Sub() Screen.btnLog.PerformClick())
        Assert.Equal("Please enter the callsign before trying to log a contact", Ui.AnswerMessage())
        LogContact("K1ABC")
        Ui.Run(Sub() Screen.CreateADIFToolStripMenuItem.PerformClick())

        Dim sLines() As String = File.ReadAllLines(sFile)
        Assert.Equal(2, sLines.Length)
        Assert.Matches("^<CALL:5>K1ABC<.*<MODE:2>CW<BAND:3>40m<EOR>$", sLines(1))
    End Sub

    <Fact>
    Public Sub DoubleClickedWordBecomesTheCallsignOnYesOnly()
        StartTerminal()
        Radio.Hear("CQ DE W1AW K")
        Assert.True(Ui.WaitFor(Function() Screen.rtbDecode.Text = "CQ DE W1AW K "), Decode)
        ' Polling is stopped so poll replies cannot move the selection made below.
        StopPolling()

        For Each sAnswer As String In {"Yes", "No"}
            ' In "CQ DE W1AW K ", Yes selects 4 characters from index 6 ("W1AW") and No selects 2
            ' from index 0 ("CQ"). Yes runs first, so the No answer must leave W1AW in place.
            Dim iStart As Integer = If(sAnswer = "Yes", 6, 0)
            Ui.Post(Sub()
                        Screen.rtbDecode.Select(iStart, If(sAnswer = "Yes", 4, 2))
                        Ui.Raise(Screen.rtbDecode, "DoubleClick", EventArgs.Empty)
                    End Sub)
            Assert.Equal("Do you want to use " & If(sAnswer = "Yes", "W1AW", "CQ") & " as the call sign?", Ui.AnswerMessage(sAnswer))
        Next

        Assert.Equal("W1AW", Ui.Run(Function() Screen.tbCallsign.Text))
    End Sub
End Class
