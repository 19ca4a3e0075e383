Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Public Class FileTests
    Inherits TerminalTest

    <Fact>
    Public Sub TagsAreReadAtStartSavedToTagsTxtAndUnsavedChangesAreAskedAbout()
        ' The spaces around the call sign check that tags are trimmed when read.
        File.WriteAllLines(Path.Combine(Folder, "Tags.txt"), {" K1ABC "})
        StartTerminal()
        Assert.Equal("K1ABC", Ui.Run(Function() Screen.sTagArray(0)))

        Dim oTags As Tags = Nothing
        Ui.Post(Sub() Screen.TagsToolStripMenuItem.PerformClick())
        ' Tag 20 is saved with padding, then tag 2 is changed without saving, so the next close
        ' has unsaved changes to ask about.
        Ui.Answer("Tags", Sub(f)
                              oTags = CType(f, Tags)
                              Assert.Equal("K1ABC", oTags.tbTag1.Text)
                              oTags.tbTag20.Text = " MA "
                              oTags.Button1.PerformClick()
                              oTags.tbTag2.Text = "unsaved"
                          End Sub)
        ' Answering Cancel must keep the window open, which the second close then depends on.
        ' Answering No closes it without saving "unsaved".
        Ui.Post(Sub() oTags.Button2.PerformClick())
        Assert.Equal("Would you like to save your changes?", Ui.AnswerMessage("Cancel"))
        Ui.Post(Sub() oTags.Button2.PerformClick())
        Ui.AnswerMessage("No")
        Assert.True(Ui.WaitFor(Function() Not Application.OpenForms.OfType(Of Tags).Any))

        Dim sLines() As String = File.ReadAllLines(Path.Combine(Folder, "Tags.txt"))
        ' The file always has 20 lines, one per tag, blank when unset. "MA" is saved trimmed, and
        ' sTagArray takes it at once.
        Assert.Equal(20, sLines.Length)
        Assert.Equal({"K1ABC", "", "MA"}, {sLines(0), sLines(1), sLines(19)})
        Assert.Equal("MA", Ui.Run(Function() Screen.sTagArray(19)))
    End Sub

    <Fact>
    Public Sub DebugFileLogsInitiateCommandsRepliesAndTerminate()
        StartTerminal()

        ' Run is enough here because switching the log on opens no dialog. Two further TB polls
        ' plus a pause let complete command and reply rounds reach the log.
        Ui.Run(Sub() Screen.CreateDebugFileToolStripMenuItem.PerformClick())
        Assert.True(Radio.WaitForPolls(2))
        Threading.Thread.Sleep(300)
        Ui.Run(Sub() Screen.CreateDebugFileToolStripMenuItem.PerformClick())

        Dim sFiles() As String = Directory.GetFiles(Folder, "Debug*.txt")
        Assert.Single(sFiles)
        Dim sLines() As String = File.ReadAllLines(sFiles(0))
        Assert.EndsWith(" Initiate", sLines.First)
        Assert.Contains(sLines, Function(l) l.EndsWith(" >> IF;FB;DT;BN;TB;"))
        Assert.Contains(sLines, Function(l) l.Contains(" << ") AndAlso l.Contains("FB00007045000;"))
        Assert.EndsWith(" Terminate", sLines.Last)
        Assert.False(Ui.Run(Function() Screen.CreateDebugFileToolStripMenuItem.Checked))
    End Sub

    <Fact>
    Public Sub MacroButtonSendsItsTextWithTagsFilledInThroughSend()
        ' The blank line in the macro file is skipped by LoadMacros, so exactly two buttons are
        ' expected.
        File.WriteAllLines(Path.Combine(Folder, "Tags.txt"), {"K1ABC"})
        Dim sMacroFile As String = Path.Combine(Folder, "macros.txt")
        File.WriteAllLines(sMacroFile, {"CQ|CQ DE <TAG1> K", "", "73|73 TU"})
        StartTerminal()

        ' The menu opens a file dialog first and then the Macros window, and they are answered in
        ' that order.
        Ui.Post(Sub() Screen.MacrosToolStripMenuItem.PerformClick())
        Ui.AnswerFileDialog(sMacroFile)
        Dim sCaptions() As String = Nothing
        Ui.Answer("Macros", Sub(f)
                                Dim oButtons As List(Of Button) = CType(f, Macros).FlowLayoutPanel1.Controls.OfType(Of Button).ToList
                                sCaptions = oButtons.Select(Function(b) b.Text).ToArray
                                oButtons(0).PerformClick()
                            End Sub)

        Assert.Equal({"CQ", "73"}, sCaptions)
        Assert.True(Ui.Poll(Function() Radio.Keyed = "CQ DE K1ABC K" & Chr(4), 10), Radio.Keyed)
        Assert.True(Ui.WaitFor(Function() Screen.rtbDecode.Text = "CQ DE K1ABC K"), Decode)
        ' The Macros window is closed here, or Dispose would report it as left open.
        Ui.Run(Sub() Application.OpenForms.OfType(Of Macros).Single.Close())
    End Sub

    <Fact>
    Public Sub TestFilePlaysIntoTheDecodeWindowUntilUncheckedAndAMissingOneGetsAMessage()
        StartTerminal()
        Ui.Post(Sub() Screen.UseTestFileToolStripMenuItem.PerformClick())
        ' The new folder has no radiodata.txt, so the first click must show this message and leave
        ' the item unchecked.
        Assert.Equal("Test data file " & Folder & "\radiodata.txt doesn't exist", Ui.AnswerMessage())
        Assert.False(Ui.Run(Function() Screen.UseTestFileToolStripMenuItem.Checked))

        Dim sShipped As String = File.ReadAllText(Path.Combine(Kx3.Root, "src", "bin", "Debug", "net48", "radiodata.txt"))
        File.WriteAllText(Path.Combine(Folder, "radiodata.txt"), sShipped)
        Ui.Run(Sub() Screen.UseTestFileToolStripMenuItem.PerformClick())
        ' The test waits for at least 8 characters, then unchecks. The played text must be a
        ' prefix of the file, and 1.2 seconds later it must be unchanged, showing that playback
        ' stopped.
        Assert.True(Ui.WaitFor(Function() Screen.rtbDecode.TextLength >= 8))
        Ui.Run(Sub() Screen.UseTestFileToolStripMenuItem.PerformClick())

        Dim sPlayed As String = Decode()
        Assert.StartsWith(sPlayed, sShipped)
        Threading.Thread.Sleep(1200)
        Assert.Equal(sPlayed, Decode)
    End Sub

    ''' <summary>
    ''' The theory runs twice. Keys.None clicks Exit. Escape calls the form's protected
    ''' ProcessDialogKey by reflection, as a key press would.
    ''' </summary>
    <Theory>
    <InlineData(Keys.None)>
    <InlineData(Keys.Escape)>
    Public Sub FileExitOrEscClosesTheWindowAndItsDebugAndAdifFiles(ByVal eKey As Keys)
        StartTerminal()
        Ui.Run(Sub() Screen.CreateDebugFileToolStripMenuItem.PerformClick())
        Dim sAdifFile As String = Path.Combine(Folder, "log.ADI")
        Ui.Post(Sub() Screen.CreateADIFToolStripMenuItem.PerformClick())
        Ui.AnswerFileDialog(sAdifFile)
        Assert.True(Ui.WaitFor(Function() Screen.CreateADIFToolStripMenuItem.Checked))
        ' Polling stops first, so that no radio reply is still being handled when the form closes.
        StopPolling()

        If eKey = Keys.None Then
            Ui.Run(Sub() Screen.ExitToolStripMenuItem.PerformClick())
        Else
            Ui.Run(Sub() GetType(Form).GetMethod("ProcessDialogKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Screen, New Object() {eKey}))
        End If

        ' Closing must dispose the form, end the debug log with Terminate and leave <EOH> as the
        ' last ADIF line.
        Assert.True(Ui.Run(Function() Screen.IsDisposed))
        Assert.EndsWith(" Terminate", File.ReadAllLines(Directory.GetFiles(Folder, "Debug*.txt").Single).Last)
        Assert.Equal("<EOH>", File.ReadAllLines(sAdifFile).Last)
    End Sub
End Class
