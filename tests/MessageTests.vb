Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Xunit

Public Class MessageTests
    Inherits TerminalTest

    ''' <summary>Reads the colour by selecting, so the poll must be stopped: each TB reply moves the selection.</summary>
    Private Function ColorAt(ByVal iPosition As Integer) As Color
        Return Ui.Run(Function()
                          Screen.rtbDecode.Select(iPosition, 1)
                          Return Screen.rtbDecode.SelectionColor
                      End Function)
    End Function

    <Fact>
    Public Sub HeardTextIsAppendedInBlack()
        StartTerminal()

        Radio.Hear("CQ DE W1AW")

        Assert.True(Ui.WaitFor(Function() Screen.rtbDecode.Text = "CQ DE W1AW "), Decode)
        StopPolling()
        ' Position 3 falls on the "C" of the second word... index 3 is "D"? No: index 3 is the "D"
        ' of "DE", inside the heard text.
        Assert.Equal(Color.Black.ToArgb, ColorAt(3).ToArgb)
    End Sub

    <Fact>
    Public Sub TextBoxMessageGoesOutInKyPiecesAndHeardTextWaits()
        StartTerminal()

        Ui.Run(Sub()
                   ' The ";" goes out and decodes as ":", as the asserts further down expect.
                   Screen.TextBox1.Text = "CQ CQ CQ DE K1ABC K1ABC K1ABC; K"
                   Screen.btnSend.PerformClick()
                   ' The box is cleared during the click itself, so a next message can be typed
                   ' while this one is still keying.
                   Assert.Equal("", Screen.TextBox1.Text)
                   ' The next message, typed while this one is still going out.
                   Screen.TextBox1.Text = "TU 73"
               End Sub)
        ' Text is heard while the message is still being sent. The asserts below show it lands
        ' after the sent text.
        Radio.Hear("W1AW")

        ' The message goes out in KY pieces, and the first piece is "CQ CQ CQ ".
        Assert.True(Radio.WaitForLine(Function(l) l = "<< KY CQ CQ CQ ;"))
        Assert.True(Ui.WaitFor(Function() Screen.rtbDecode.Text.EndsWith("W1AW ")), Decode)
        StopPolling()
        ' Chr(4) follows the message when the CW option is off. The CW option test below shows it
        ' left out.
        Assert.Equal("CQ CQ CQ DE K1ABC K1ABC K1ABC: K" & Chr(4), Radio.Keyed)
        Assert.Equal("CQ CQ CQ DE K1ABC K1ABC K1ABC: KW1AW ", Decode)
        ' In the decode, index 30 is the space after ":", which is sent text (green). Index 33 is
        ' the "1" of W1AW, which is heard text (black).
        Assert.Equal(Color.Green.ToArgb, ColorAt(30).ToArgb)
        Assert.Equal(Color.Black.ToArgb, ColorAt(33).ToArgb)
        Assert.Equal("TU 73", Ui.Run(Function() Screen.TextBox1.Text))
    End Sub

    <Fact>
    Public Sub PollRepliesLeaveTheFocusWhereItIsAndSendReturnsItToTheMessageBox()
        StartTerminal()
        Ui.Run(Sub() Screen.tbCallsign.Focus())
        Assert.True(Radio.WaitForPolls(3))
        Assert.True(Ui.Run(Function() Screen.tbCallsign.Focused))

        Ui.Run(Sub()
                   Screen.TextBox1.Text = "TEST"
                   Screen.btnSend.PerformClick()
               End Sub)
        ' Sending moves the focus to the message box, whereas poll replies had left it on the
        ' callsign box.
        Assert.True(Ui.Run(Function() Screen.TextBox1.Focused))
    End Sub

    <Fact>
    Public Sub CwOptionLeavesOutTheEndOfMessage()
        StartTerminal()

        Ui.Run(Sub()
                   Screen.CWToolStripMenuItem.PerformClick()
                   Screen.TextBox1.Text = "TEST"
                   Screen.btnSend.PerformClick()
               End Sub)

        Assert.True(Radio.WaitForLine(Function(l) l.StartsWith("<< KY ")))
        Assert.Equal("TEST", Radio.Keyed)
        Assert.True(Ui.Run(Function() Screen.CWToolStripMenuItem.Checked))
    End Sub

    <Fact>
    Public Sub ReplyCutBetweenTwoReadsIsHandledOnceWhole()
        ' The test is the radio here: it writes the pieces of one TB reply itself, then the radio's
        ' short busy reply ahead of another TB reply in one read.
        Dim sPort As String = Path.Combine(Folder, "line")
        ' socat links two raw pseudo-terminals: the terminal opens sPort, and the test writes the
        ' radio's side through sPort-radio.
        Dim oSocat As Process = Process.Start("socat", "pty,raw,echo=0,link=" & sPort & " pty,raw,echo=0,link=" & sPort & "-radio")
        Try
            Assert.True(Ui.Poll(Function() File.Exists(sPort) AndAlso File.Exists(sPort & "-radio"), 10))
            OpenTerminal(sPort)

            ' A buffer size of 1 plus Flush pushes each piece out at once.
            Using oRadio As New FileStream(sPort & "-radio", FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
                ' "TB005HEL" and "LO;" join into one five-character reply, and "TB00" and "5
                ' W1AW;" join into another. "?;" arrives ahead of "TB003 73;" in one read.
                ' Together they decode to "HELLO W1AW 73".
                For Each sPiece As String In {"TB005HEL", "LO;TB00", "5 W1AW;", "?;TB003 73;"}
                    Dim bBytes() As Byte = Encoding.ASCII.GetBytes(sPiece)
                    oRadio.Write(bBytes, 0, bBytes.Length)
                    oRadio.Flush()
                    ' The pause keeps each piece in a read of its own.
                    Thread.Sleep(400)
                Next
            End Using

            Assert.True(Ui.WaitFor(Function() Screen.rtbDecode.Text = "HELLO W1AW 73", 3), Decode)
        Finally
            ' Killed in Finally so the pseudo-terminal pair is removed even when an assert fails.
            oSocat.Kill()
        End Try
    End Sub
End Class
