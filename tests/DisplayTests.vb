Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit

Public Class DisplayTests
    Inherits TerminalTest

    <Fact>
    Public Sub DecodeWindowClearsAndChangesFontSizeFromKeysAndMenus()
        StartTerminal()
        ' There are three routes to a clear: the F1 key and the two menu items. Each one starts
        ' from a window holding "CQ", so an empty result shows that this route cleared it.
        Dim oClears As New List(Of Action) From {
            Sub() Ui.Press(Screen, Keys.F1),
            Sub() Screen.ClearDecodeWindowToolStripMenuItem.PerformClick(),
            Sub() Screen.ClearDecodeWindowToolStripMenuItem1.PerformClick()}

        For Each oClear As Action In oClears
            Ui.Run(Sub() Screen.rtbDecode.AppendText("CQ"))
            Ui.Run(oClear)
            Assert.Equal("", Decode)
        Next

        ' The steps are cumulative, and each is measured from the one before: F2 adds one, F3
        ' takes it back, then the two menu items do the same. A base size of 10 gives 11, 10, 11,
        ' 10.
        Dim fSize As Single = Ui.Run(Function() Screen.rtbDecode.Font.Size)
        Dim oSteps As New List(Of Action) From {
            Sub() Ui.Press(Screen, Keys.F2),
            Sub() Ui.Press(Screen, Keys.F3),
            Sub() Screen.IncreaseFontSizeToolStripMenuItem.PerformClick(),
            Sub() Screen.DecreaseFontSizeToolStripMenuItem.PerformClick()}
        Dim fSizes As New List(Of Single)
        For Each oStep As Action In oSteps
            ' The step and the read share one UI call, so each size recorded belongs to that step.
            fSizes.Add(Ui.Run(Function()
                                  oStep()
                                  Return Screen.rtbDecode.Font.Size
                              End Function))
        Next

        Assert.Equal({fSize + 1, fSize, fSize + 1, fSize}, fSizes.ToArray)
    End Sub

    <Fact>
    Public Sub FontChosenInTheFontDialogGoesToDecodeAndMessageBoxes()
        StartTerminal()

        ' This uses Post rather than Run because the font dialog is modal. Run would wait on it
        ' until its 20-second limit failed the test.
        Ui.Post(Sub() Screen.FontToolStripMenuItem.PerformClick())
        Ui.Answer("DialogForm", Sub(f)
                                    Dim oDialog As Object = Ui.Field(f, "owner")
                                    Dim oSizes As ListBox = CType(Ui.Field(oDialog, "fontsizeListBox"), ListBox)
                                    ' FindStringExact finds the index of the "20" entry in the
                                    ' dialog's size list, which is reached through private fields.
                                    oSizes.SelectedIndex = oSizes.FindStringExact("20")
                                    CType(Ui.Field(oDialog, "okButton"), Button).PerformClick()
                                End Sub)

        ' WaitFor is needed because the menu handler goes on after the dialog closes. The message
        ' box, TextBox1, must then have the same size.
        Assert.True(Ui.WaitFor(Function() Screen.rtbDecode.Font.Size = 20))
        Assert.Equal(20, Ui.Run(Function() Screen.TextBox1.Font.Size))
    End Sub

    <Fact>
    Public Sub ResizeKeepsTheLayoutAndNeverGoesBelowTheDesignedSize()
        StartTerminal()
        Dim oDesigned As Size = Ui.Run(Function() Screen.Size)
        Dim oDecode As Size = Ui.Run(Function() Screen.rtbDecode.Size)
        Dim iSendTop As Integer = Ui.Run(Function() Screen.btnSend.Top)

        ' The form grows by 100 wide and 60 tall. Each check below expects a fixed offset: the
        ' decode window grows by the same amount and the buttons move down 60. The midpoint
        ' between Send's right edge and Exit's left edge stays at half the form width, using
        ' integer division on both sides.
        Ui.Run(Sub() Screen.Size = New Size(oDesigned.Width + 100, oDesigned.Height + 60))

        Assert.Equal(New Size(oDecode.Width + 100, oDecode.Height + 60), Ui.Run(Function() Screen.rtbDecode.Size))
        Assert.Equal(iSendTop + 60, Ui.Run(Function() Screen.btnSend.Top))
        Assert.Equal(iSendTop + 60, Ui.Run(Function() Screen.btnScan.Top))
        Assert.Equal(Ui.Run(Function() Screen.TextBox1.Right), Ui.Run(Function() Screen.btnScan.Right))
        Assert.Equal(Ui.Run(Function() Screen.Width \ 2), Ui.Run(Function() (Screen.btnSend.Right + Screen.btnExit.Left) \ 2))

        ' The minimum size must equal the size read before the resize.
        Assert.Equal(oDesigned, Ui.Run(Function() Screen.MinimumSize))
    End Sub

    <Fact>
    Public Sub AboutShowsTitleVersionAndCopyrightAndClosesOnAKeyOrAfterThreeSeconds()
        StartTerminal()
        ' My.Application.Info describes the program that was started: here, the test runner.
        Dim oVersion As Version = Reflection.Assembly.GetEntryAssembly.GetName.Version

        Ui.Post(Sub() Screen.AboutToolStripMenuItem1.PerformClick())
        ' The expected version is Major.Minor.Build of the entry assembly. A Space press should
        ' close the box.
        Ui.Answer("SplashScreen1", Sub(f)
                                       Dim oAbout As SplashScreen1 = CType(f, SplashScreen1)
                                       Assert.Contains("KX3 Terminal", oAbout.ApplicationTitle.Text)
                                       Assert.Equal(oVersion.Major & "." & oVersion.Minor & "." & oVersion.Build, oAbout.Version.Text)
                                       Assert.StartsWith("Copyright", oAbout.Copyright.Text)
                                       Ui.Press(oAbout, Keys.Space)
                                   End Sub)
        ' The one-second limit proves the key closed the box, not the three-second timeout.
        Assert.True(Ui.WaitFor(Function() Not Application.OpenForms.OfType(Of SplashScreen1).Any, 1))

        Ui.Post(Sub() Screen.AboutToolStripMenuItem1.PerformClick())
        ' The clock starts when the box is requested. The 2.5 to 6 second range allows for the
        ' time it takes to show and for the polling interval.
        Dim dShown As DateTime = Now
        Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of SplashScreen1).Any))
        Assert.True(Ui.WaitFor(Function() Not Application.OpenForms.OfType(Of SplashScreen1).Any, 6))
        Assert.InRange((Now - dShown).TotalSeconds, 2.5, 6)
    End Sub
End Class
