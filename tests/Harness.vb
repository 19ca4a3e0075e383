Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Runs the program's forms on one UI thread for the whole run, as the program does, and answers
''' its dialogs and message boxes as a user would.
''' </summary>
Public Module Ui
    Private oInvoker As Control
    Const NonPublic As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Private Sub Start()
        If oInvoker IsNot Nothing Then
            Exit Sub
        End If

        Dim oReady As New ManualResetEvent(False)
        Dim oThread As New Thread(Sub()
                                      oInvoker = New Control
                                      oInvoker.CreateControl()
                                      oReady.Set()
                                      Application.Run()
                                  End Sub)
        oThread.IsBackground = True
        oThread.SetApartmentState(ApartmentState.STA)
        oThread.Start()
        oReady.WaitOne()
    End Sub

    Public Sub Run(ByVal oAction As Action)
        Run(Function()
                oAction()
                Return True
            End Function)
    End Sub

    ''' <summary>Runs on the UI thread and waits, failing rather than hanging where a window blocks it.</summary>
    Public Function Run(Of T)(ByVal oFunction As Func(Of T)) As T
        Start()
        Dim oResult As IAsyncResult = oInvoker.BeginInvoke(oFunction)
        Assert.True(oResult.AsyncWaitHandle.WaitOne(20000), "the UI thread is blocked")
        Return CType(oInvoker.EndInvoke(oResult), T)
    End Function

    ''' <summary>
    ''' Starts an action that opens a modal window, without waiting for it. It starts from a timer, as
    ''' from a user's click, so the window's own loop goes on taking the calls that answer it.
    ''' </summary>
    Public Sub Post(ByVal oAction As Action)
        Run(Sub()
                Dim oTimer As New Windows.Forms.Timer With {.Interval = 1}
                AddHandler oTimer.Tick, Sub()
                                            oTimer.Dispose()
                                            oAction()
                                        End Sub
                oTimer.Start()
            End Sub)
    End Sub

    ''' <summary>Waits for a condition read on the UI thread.</summary>
    Public Function WaitFor(ByVal oCondition As Func(Of Boolean), Optional ByVal iSeconds As Integer = 10) As Boolean
        Return Poll(Function() Run(oCondition), iSeconds)
    End Function

    Public Function Poll(ByVal oCondition As Func(Of Boolean), ByVal iSeconds As Integer) As Boolean
        Dim dEnd As DateTime = Now.AddSeconds(iSeconds)
        Do Until oCondition()
            If Now > dEnd Then
                Return False
            End If
            Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Waits for a form whose type has the name given to be shown, past its Load, then answers it on the UI thread. An
    ''' answer that closes the form waits until it has gone, so the next answer finds the next form.
    ''' </summary>
    Public Sub Answer(ByVal sTypeName As String, ByVal oAnswer As Action(Of Form), Optional ByVal bCloses As Boolean = False)
        Dim oForm As Form = Nothing
        Assert.True(WaitFor(Function()
                                oForm = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = sTypeName AndAlso f.Visible AndAlso CBool(Field(f, "shown_raised")))
                                Return oForm IsNot Nothing
                            End Function), sTypeName & " did not show")
        Run(Sub() oAnswer(oForm))
        If bCloses Then
            Assert.True(WaitFor(Function() Not Application.OpenForms.Cast(Of Form).Contains(oForm)), sTypeName & " did not close")
        End If
    End Sub

    ''' <summary>Answers the next message box with the button captioned sButton and returns its text.</summary>
    Public Function AnswerMessage(Optional ByVal sButton As String = "OK") As String
        Dim sText As String = ""
        Answer("MessageBoxForm", Sub(f)
                                     sText = CStr(Field(f, "msgbox_text"))
                                     f.Controls.OfType(Of Button).First(Function(b) b.Text = sButton).PerformClick()
                                 End Sub, True)
        Return sText
    End Function

    ''' <summary>Answers the next file dialog with a file name, as typed into its name box.</summary>
    Public Sub AnswerFileDialog(ByVal sFileName As String)
        Answer("DialogForm", Sub(f)
                                 Dim oDialog As Object = Field(f, "owner")
                                 CType(Field(oDialog, "fileNameComboBox"), ComboBox).Text = sFileName
                                 CType(Field(oDialog, "openSaveButton"), Button).PerformClick()
                             End Sub, True)
    End Sub

    ''' <summary>Answers the next input box with the text given.</summary>
    Public Sub AnswerInput(ByVal sText As String)
        Answer("Form", Sub(f)
                           f.Controls.OfType(Of TextBox).First.Text = sText
                           f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                       End Sub, True)
    End Sub

    Public Function Field(ByVal oObject As Object, ByVal sName As String) As Object
        Dim oType As Type = oObject.GetType
        Do Until oType.GetField(sName, NonPublic) IsNot Nothing
            oType = oType.BaseType
        Loop
        Return oType.GetField(sName, NonPublic).GetValue(oObject)
    End Function

    ''' <summary>Raises one of a control's protected On... events, as the user's input would.</summary>
    Public Sub Raise(ByVal oControl As Control, ByVal sEvent As String, ByVal oArgs As EventArgs)
        GetType(Control).GetMethod("On" & sEvent, NonPublic).Invoke(oControl, New Object() {oArgs})
    End Sub

    Public Sub Press(ByVal oControl As Control, ByVal eKey As Keys)
        Raise(oControl, "KeyDown", New KeyEventArgs(eKey))
    End Sub

    Public Sub MouseDown(ByVal oControl As Control, ByVal eButton As MouseButtons)
        Raise(oControl, "MouseDown", New MouseEventArgs(eButton, 1, 5, 5, 0))
    End Sub
End Module

''' <summary>
''' The KX3 stand-in as the README starts it (stubs/kx3.sh), on a socat pair of its own.
''' </summary>
Public Class Kx3
    Implements IDisposable

    Public ReadOnly Port As String = Path.Combine(Path.GetTempPath, "kx3-" & Guid.NewGuid.ToString("N").Substring(0, 8))
    Private ReadOnly oProcess As Process
    Private ReadOnly oLines As New List(Of String)

    Public Shared ReadOnly Root As String = FindRoot()

    Private Shared Function FindRoot() As String
        Dim sFolder As String = Path.GetDirectoryName(GetType(Kx3).Assembly.Location)
        Do Until File.Exists(Path.Combine(sFolder, "stubs", "kx3.sh"))
            sFolder = Path.GetDirectoryName(sFolder)
        Loop
        Return sFolder
    End Function

    Public Sub New(ParamArray sSettings() As String)
        Dim oInfo As New ProcessStartInfo("bash", """" & Path.Combine(Root, "stubs", "kx3.sh") & """ " & Port & " " & String.Join(" ", sSettings))
        oInfo.UseShellExecute = False
        oInfo.RedirectStandardInput = True
        oInfo.RedirectStandardOutput = True
        oProcess = Process.Start(oInfo)
        AddHandler oProcess.OutputDataReceived, Sub(sender, e)
                                                    If e.Data IsNot Nothing Then
                                                        SyncLock oLines
                                                            oLines.Add(e.Data)
                                                        End SyncLock
                                                    End If
                                                End Sub
        oProcess.BeginOutputReadLine()
        Assert.True(WaitForLine(Function(l) l.StartsWith("KX3 stand-in on")), "the KX3 stand-in did not start")
    End Sub

    ''' <summary>Text the stand-in radio hears on the air.</summary>
    Public Sub Hear(ByVal sText As String)
        oProcess.StandardInput.WriteLine(sText)
        oProcess.StandardInput.Flush()
    End Sub

    Public Function Lines() As List(Of String)
        SyncLock oLines
            Return New List(Of String)(oLines)
        End SyncLock
    End Function

    ''' <summary>The text of every KY command received so far, joined.</summary>
    Public Function Keyed() As String
        Return String.Concat(Lines.Where(Function(l) l.StartsWith("<< KY ")).Select(Function(l) l.Substring(6, l.Length - 7)))
    End Function

    Public Function WaitForLine(ByVal oMatch As Func(Of String, Boolean), Optional ByVal iSeconds As Integer = 10) As Boolean
        Return Ui.Poll(Function() Lines.Any(oMatch), iSeconds)
    End Function

    ''' <summary>Waits until the program has polled with TB iPolls more times than so far.</summary>
    Public Function WaitForPolls(ByVal iPolls As Integer) As Boolean
        Dim oPolls As Func(Of Integer) = Function() Lines.Where(Function(l) l = "<< TB;").Count
        Dim iTarget As Integer = oPolls() + iPolls
        Return Ui.Poll(Function() oPolls() >= iTarget, 10)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", oProcess.Id.ToString).WaitForExit()
        oProcess.WaitForExit(5000)
    End Sub
End Class

''' <summary>
''' Each test starts the terminal as the program does, in a folder of its own that is the current
''' folder, answers the port dialog with its stand-in's port and 38400, and closes it at the end.
''' </summary>
Public MustInherit Class TerminalTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath, "terminal-" & Guid.NewGuid.ToString("N").Substring(0, 8))
    Protected Radio As Kx3
    Protected Screen As TerminalScreen

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Directory.SetCurrentDirectory(Folder)
    End Sub

    Protected Sub StartTerminal(ParamArray sRadioSettings() As String)
        Radio = New Kx3(sRadioSettings)
        OpenTerminal(Radio.Port)
        Assert.True(Radio.WaitForLine(Function(l) l = "<< TB;"), "the terminal did not poll the radio")
    End Sub

    Protected Sub OpenTerminal(ByVal sPort As String)
        Ui.Post(Sub() Global.Terminal.My.MyProject.Forms.TerminalScreen.Show())
        Ui.Answer("PortSelection", Sub(f)
                                       Dim oPorts As PortSelection = CType(f, PortSelection)
                                       oPorts.ComboBox1.Text = sPort
                                       oPorts.ComboBox2.SelectedItem = "38400"
                                       oPorts.Button1.PerformClick()
                                   End Sub, True)
        Screen = Ui.Run(Function() Global.Terminal.My.MyProject.Forms.TerminalScreen)
    End Sub

    Protected Function Decode() As String
        Return Ui.Run(Function() Screen.rtbDecode.Text)
    End Function

    ''' <summary>
    ''' Stops the poll and waits until the radio has gone quiet, so no reply is still being handled
    ''' when the window closes or while a test selects in the decode window.
    ''' </summary>
    Protected Sub StopPolling()
        Ui.Run(Sub() Screen.Timer1.Enabled = False)
        Dim iHeard As Integer = -1
        Do Until Radio Is Nothing OrElse Radio.Lines.Count = iHeard
            iHeard = Radio.Lines.Count
            Thread.Sleep(500)
        Loop
        Thread.Sleep(400)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If Screen IsNot Nothing AndAlso Not Ui.Run(Function() Screen.IsDisposed) Then
            StopPolling()
        End If
        Dim sStray As String = Ui.Run(Function() String.Join(", ", Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso Not TypeOf f Is TerminalScreen).Select(Function(f) f.GetType.Name)))
        If Screen IsNot Nothing Then
            Ui.Run(Sub() If Not Screen.IsDisposed Then Screen.Close())
        End If
        If Radio IsNot Nothing Then
            Radio.Dispose()
        End If
        Assert.True(sStray = "", "left open: " & sStray)
    End Sub
End Class
