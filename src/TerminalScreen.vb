' Runs a serial terminal window for a radio. After a port-selection dialog opens the port, Timer1
' polls the radio every second with a string of semicolon-terminated commands, and
' DataReceivedHandler splits the replies on ";" to update the frequency, mode and band fields and
' to print decoded text in rtbDecode. Typed text goes out in "KY" commands of at most nine
' characters; longer messages are kept in sMessage and paced by SendPartialMessage, which Timer1
' drives by polling only "TB;" until bDataToSend clears. Timer2 steps the radio up or down while
' scanning, and Timer3 replays a local text file into the decode window. An optional ADIF file,
' opened from the menu, receives one record per Log click, built by WriteADIFField from the form
' fields and from the mode and band last reported by the radio.
Imports System.IO
Imports System.IO.Ports

Public Class TerminalScreen
    ''' <summary>
    ''' Load replaces this with a fresh port; this first instance only keeps IsOpen callable if the
    ''' form closes before then.
    ''' </summary>
    Dim _serialport1 As SerialPort = New SerialPort()
    ''' <summary>
    ''' Holds the tail of a serial read after its last ";", so a reply split across two DataReceived
    ''' events is rejoined before it is parsed.
    ''' </summary>
    Dim sRemainder As String = ""
    Dim sPort As String
    Dim sBaudRate As String
    Dim sMacroFileName As String = ""
    ''' <summary>
    ''' These snapshots of the designer layout let the Resize handler keep the decode box's margins
    ''' and move the controls below it by the same amount the box grows.
    ''' </summary>
    Dim iDeltaHeight As Integer
    Dim iDeltaWidth As Integer
    Dim iRTBHeight As Integer
    Dim itbTop As Integer
    Dim ibtnTop As Integer
    ''' <summary>
    ''' Stays True until Load finishes, so Resize events raised while the form is built don't use
    ''' the snapshots before they are taken.
    ''' </summary>
    Dim bLoading As Boolean = True
    Dim ibtnSeparation As Integer = 8

    ''' <summary>
    ''' Scan step interval in milliseconds, set from the scan-rate menu and copied into
    ''' Timer2.Interval.
    ''' </summary>
    Public iScanrate As Integer
    ''' <summary>
    ''' Holds "U" or "D" while scanning and "" when stopped; btnScan, btnSend and Timer2 all read or
    ''' reset it.
    ''' </summary>
    Public sScanDirection As String = ""

    Dim bTestMode As Boolean = False
    Dim oTimer As New Timer
    Dim oWriter As IO.StreamWriter
    Dim bDebugMode As Boolean = False

    ''' <summary>
    ''' True while a message longer than nine characters is still being sent; it switches Timer1 to
    ''' polling only "TB;" and diverts decoded text into sHoldDecode.
    ''' </summary>
    Dim bDataToSend As Boolean = False
    ''' <summary>
    ''' Index in sMessage of the next character not yet handed to the radio.
    ''' </summary>
    Dim iPosDataToSend As Integer = 0

    Dim sMessage As String = ""
    ''' <summary>
    ''' The poll sent each second when no message is pending; each command's reply is handled by a
    ''' Case in DataReceivedHandler.
    ''' </summary>
    Dim sCommandString As String = "IF;FB;DT;BN;TB;"
    
    ''' <summary>
    ''' Has 21 slots, 0 to 20; Load fills them from Tags.txt, one trimmed line per slot.
    ''' </summary>
    Public sTagArray(20) As String

    ''' <summary>
    ''' Decoded text that arrives while a long message is being sent; it is appended after the last
    ''' chunk, so the echo of the message and the received text don't interleave.
    ''' </summary>
    Dim sHoldDecode As String = ""

    Dim sTestFileData As String
    Dim iTestFileLocation As Integer
    Dim bTestFile As Boolean = False

    ''' <summary>
    ''' Load resets this to False; only the ADIF menu turns it on, and FormClosing closes oADIFFile
    ''' only while it is True.
    ''' </summary>
    Dim bLogContacts As Boolean = True
    Dim oADIFFile As StreamWriter

    ''' <summary>
    ''' Last band, mode and data sub-mode reported by the radio; btnLog writes them into each
    ''' record.
    ''' </summary>
    Dim sBand As String = ""
    Dim sMode As String = ""
    Dim sDataMode As String = ""


    Private Sub TerminalScreen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each file is closed only under the flag that shows it is open, since the writer is
        ' Nothing or already closed otherwise.
        If _serialport1.IsOpen Then
            _serialport1.Close()
        End If

        If bDebugMode = True Then
            oWriter.WriteLine(Now.ToString("yyyy/MM/dd hh:mm:ss.ffff") & " Terminate")
            oWriter.Close()
        End If

        If bLogContacts = True Then
            oADIFFile.Close()
        End If
    End Sub

    Private Sub TerminalScreen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Debug.Print("Foo")
            ' The key name is lowered, so F1 matches "f1"; any other key falls through and does
            ' nothing.
            Select Case e.KeyCode.ToString.ToLower
                Case "f1" ' Clear Decode Screen
                    rtbDecode.Clear()
                Case "f2" ' Increase Font Size
                    IncreaseFontSize()
                Case "f3" ' Decrease Font Size
                    DecreaseFontSize()
                Case "f4" ' Enter Frequency
                    EnterFrequency()
            End Select
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub TerminalScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Logging always starts off; the ADIF menu item must be used to open a log file.
            bLogContacts = False
            CreateADIFToolStripMenuItem.Checked = False
            ToolStripStatusLabel1.Text = "Logging: Not Enabled"

            Dim iPos As Integer

            For iPos = 0 To 19
                sTagArray(iPos) = ""
            Next

            iPos = 0

            If File.Exists(System.IO.Directory.GetCurrentDirectory & "\Tags.txt") Then
                Dim oReader As New StreamReader(System.IO.Directory.GetCurrentDirectory & "\Tags.txt")

                ' At most 21 lines are stored, in slots 0 to 20, and the rest of the file is
                ' ignored.
                Do While oReader.Peek <> -1
                    Dim sItem As String = oReader.ReadLine

                    sTagArray(iPos) = sItem.Trim

                    iPos = iPos + 1

                    If iPos > 20 Then
                        Exit Do
                    End If
                Loop

                oReader.Close()
                oReader = Nothing
            End If

            ' The designer size becomes the minimum, so the Resize arithmetic never shrinks the
            ' controls below their designed size.
            Me.MinimumSize = New Size(Me.Width, Me.Height)

            ' Taken before any resize, these differences are what the Resize handler subtracts
            ' from the new form size.
            iDeltaHeight = Me.Height - rtbDecode.Height
            iDeltaWidth = Me.Width - rtbDecode.Width
            iRTBHeight = rtbDecode.Height
            itbTop = TextBox1.Top
            ibtnTop = btnSend.Top

            Dim oPortSelection As New PortSelection
            oPortSelection.ShowDialog()

            sPort = oPortSelection.ComboBox1.Text
            sBaudRate = oPortSelection.ComboBox2.Text

            ' Without a port and a speed there is nothing to talk to, so End stops the whole
            ' program, not just this form.
            If sPort = "" Or sBaudRate = "" Then
                End
            End If

            oPortSelection = Nothing
            ' DataReceivedHandler runs on a thread other than the form's and writes to controls
            ' directly; turning this check off stops WinForms from throwing on those writes.
            Control.CheckForIllegalCrossThreadCalls = False

            _serialport1 = New System.IO.Ports.SerialPort()

            _serialport1.PortName = sPort
            ' The text from the dialog is converted to an Integer here; a non-numeric entry
            ' throws, and the Catch below ends the program.
            _serialport1.BaudRate = sBaudRate
            _serialport1.DataBits = 8
            _serialport1.Parity = IO.Ports.Parity.None
            _serialport1.StopBits = IO.Ports.StopBits.One
            _serialport1.Handshake = IO.Ports.Handshake.None


            _serialport1.WriteTimeout = 2000
            _serialport1.ReadTimeout = 2000

            ' The handler is attached before Open, so it is already in place when the first bytes
            ' arrive.
            AddHandler _serialport1.DataReceived, New System.IO.Ports.SerialDataReceivedEventHandler(AddressOf DataReceivedHandler)

            _serialport1.Open()

            If _serialport1.IsOpen = False Then
                MsgBox("Serial port not open")
                Me.Close()
            End If

            ' Timer1 starts the once-a-second poll; Timer2 stays off until a scan is started from
            ' btnScan.
            Timer1.Interval = 1000
            Timer1.Enabled = True

            Timer2.Interval = 1000
            Timer2.Enabled = False


            bLoading = False

        Catch ex As Exception
            MsgBox(Err.Description)
            End
        End Try

    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click, ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub DataReceivedHandler( _
                    ByVal sender As Object, _
                    ByVal e As SerialDataReceivedEventArgs)

        Try
            ' The pause lets more of the radio's reply reach the buffer before ReadExisting, so
            ' fewer replies are cut in two; any that still are go through sRemainder.
            System.Threading.Thread.Sleep(100)

            Dim oSerialPort1 As SerialPort = CType(sender, SerialPort)
            Dim sData As String = oSerialPort1.ReadExisting
            Dim sParts() As String

            Dim s As String

            If bDebugMode = True Then
                oWriter.WriteLine(Now.ToString("yyyy/MM/dd hh:mm:ss.ffff") & " << " & sData)
            End If

            If sRemainder.Length > 0 Then
                sData = sRemainder & sData
                sRemainder = ""
            End If

            ' For example, "IF...;FB000140" gives iPos just past the last ";", so "FB000140" is
            ' kept in sRemainder and only "IF...;" is parsed now. With no ";" at all, LastIndexOf
            ' returns -1, iPos is 0 and the whole read is held.
            If sData.EndsWith(";") = False Then
                Dim iPos As Integer = sData.LastIndexOf(";") + 1
                sRemainder = sData.Substring(iPos, sData.Length - iPos)

                sData = sData.Substring(0, iPos)
            End If

            ' Text ending in ";" splits into a last element that is empty, which the check below
            ' skips.
            sParts = sData.Split(";"c)

            For Each s In sParts

                If s.Length = 0 Then
                    Continue For
                End If

                Dim sCommand As String

                ' A "$" in the third place makes the command three characters long, so it matches
                ' none of the two-letter cases and falls to Case Else. So does a reply shorter than
                ' two characters, such as the radio's "?" when it is busy.
                If s.Length > 2 AndAlso s.Substring(2, 1) = "$" Then
                    sCommand = s.Substring(0, 3)
                Else
                    sCommand = s.Substring(0, Math.Min(s.Length, 2))
                End If

                Select Case sCommand
                    Case "IF"
                        ' Characters 2 to 12 are the frequency in hertz, shown in megahertz:
                        ' "00014060000" displays as 14.06.
                        tbVFO_A.Text = CDec(s.Substring(2, 11)) / 1000000

                        ' The character at index 32 decides whether VFO B and its label are shown;
                        ' the one at index 29 is mapped to a mode name below, with any unlisted
                        ' digit giving "".
                        If s.Substring(32, 1) = "1" Then
                            Label2.Visible = True
                            tbVFO_B.Visible = True
                        Else
                            Label2.Visible = False
                            tbVFO_B.Visible = False
                        End If

                        Dim sTempMode As String = s.Substring(29, 1)

                        If sTempMode = "1" Then
                            sMode = "LSB"
                        ElseIf sTempMode = "2" Then
                            sMode = "USB"
                        ElseIf sTempMode = "3" Then
                            sMode = "CW"
                        ElseIf sTempMode = "4" Then
                            sMode = "FM"
                        ElseIf sTempMode = "5" Then
                            sMode = "AM"
                        ElseIf sTempMode = "6" Then
                            sMode = "DATA"
                        ElseIf sTempMode = "7" Then
                            sMode = "CW-REV"
                        ElseIf sTempMode = "9" Then
                            sMode = "DATA-REV"
                        Else
                            sMode = ""
                        End If
                    Case "FB"
                        ' Same scaling as VFO A: eleven digits of hertz divided into megahertz.
                        tbVFO_B.Text = CDec(s.Substring(2, 11)) / 1000000
                    Case "BN"
                        ' An unlisted two-digit code sets sBand to "", and WriteADIFField then
                        ' leaves the BAND field out of the logged record.
                        Dim sTempBand As String = s.Substring(2, 2)

                        If sTempBand = "00" Then
                            sBand = "160m"
                        ElseIf sTempBand = "01" Then
                            sBand = "80m"
                        ElseIf sTempBand = "02" Then
                            sBand = "60m"
                        ElseIf sTempBand = "03" Then
                            sBand = "40m"
                        ElseIf sTempBand = "04" Then
                            sBand = "30m"
                        ElseIf sTempBand = "05" Then
                            sBand = "20m"
                        ElseIf sTempBand = "06" Then
                            sBand = "17m"
                        ElseIf sTempBand = "07" Then
                            sBand = "15m"
                        ElseIf sTempBand = "08" Then
                            sBand = "12m"
                        ElseIf sTempBand = "09" Then
                            sBand = "10m"
                        ElseIf sTempBand = "10" Then
                            sBand = "6m"
                        Else
                            sBand = ""
                        End If
                    Case "DT"
                        ' An unlisted digit leaves sDataMode at its last value.
                        Dim sTempDT As String = s.Substring(2, 1)

                        If sTempDT = "0" Then
                            sDataMode = "DATA"
                        ElseIf sTempDT = "1" Then
                            sDataMode = "RTTY"
                        ElseIf sTempDT = "2" Then
                            sDataMode = "RTTY"
                        ElseIf sTempDT = "3" Then
                            sDataMode = "PSK31"
                        Else
                        End If

                    Case "TB" ' Display Text in Decode Window
                        ' The digit after "TB" is passed as the count still waiting in the radio's
                        ' send buffer, and SendPartialMessage sizes the next chunk from it; this
                        ' runs before the length check, so pacing continues even when the text
                        ' part is dropped.
                        If bDataToSend = True Then
                            SendPartialMessage(s.Substring(2, 1))
                        End If

                        ' Characters 3 and 4 give the length of the text that follows: "TB003ABC"
                        ' is 8 long, 3 + 5, so "ABC" is taken. A reply of any other length, such
                        ' as one cut short, is skipped; a non-numeric count throws into the
                        ' general Catch.
                        If s.Length <> CInt(s.Substring(3, 2)) + 5 Then
                            Continue For
                        End If

                        ' While a long message is going out the text is held, so it appears after
                        ' the message rather than inside it.
                        If bDataToSend = True Then
                            sHoldDecode = sHoldDecode & s.Substring(5, s.Substring(3, 2))
                        Else
                            Debug.Print(s.Substring(5, s.Substring(3, 2)))
                            AppendText(s.Substring(5, s.Substring(3, 2)), System.Drawing.Color.Black)
                        End If
                    Case Else
                        Debug.Print("Unknown Command: " & s)
                End Select
            Next

        Catch ex1 As TimeoutException
            ' On a timeout the port is closed and the form closes with it.
            MsgBox("I/O Time out on serial port")

            If _serialport1.IsOpen Then
                _serialport1.Close()
                Me.Close()
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' While a long message is pending only "TB;" is polled, so the buffer count comes back
            ' each second to drive SendPartialMessage; frequency and mode updates pause until it
            ' ends.
            If bDataToSend = True Then
                SendCommandToRadio("TB;")
            Else
                SendCommandToRadio(sCommandString)
            End If

            ToolStripStatusLabel2.Spring = True
            ToolStripStatusLabel2.TextAlign = ContentAlignment.MiddleRight
            ' The status bar shows the current UTC time, refreshed on every poll.
            ToolStripStatusLabel2.Text = DateTime.UtcNow.ToString("MM/dd/yyyy HH:mm:ss")
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Every write to the radio goes through here. When the port is closed the command is dropped
    ''' without notice, and in debug mode it is logged with "&gt;&gt;" before it is written.
    ''' </summary>
    Public Sub SendCommandToRadio(ByVal sCommand As String)
        If _serialport1.IsOpen Then
            If bDebugMode = True Then
                oWriter.WriteLine(Now.ToString("yyyy/MM/dd hh:mm:ss.ffff") & " >> " & sCommand)
            End If

            _serialport1.Write(sCommand)
        End If
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            ' Sending a message stops any scan in progress.
            If Timer2.Enabled = True Then
                Timer2.Enabled = False
                sScanDirection = ""
            End If

            ' Unless the CW menu item is checked, Chr(4) becomes the message's last character;
            ' wherever the final part of a message is echoed, Chr(4) is removed from the display.
            Dim sCommand As String = TextBox1.Text.Trim & IIf(CWToolStripMenuItem.Checked = True, "", Chr(4))

            sCommand = sCommand.Replace(";", ":") 'Yank out any semicolons.   The KX3 uses semicolons as a command delimiters

            bDataToSend = False
            sMessage = sCommand

            ' Up to nine characters go in one "KY" command. A longer message sends its first nine
            ' now and leaves the rest to SendPartialMessage, called from each "TB" reply: a
            ' 20-character message sends characters 0 to 8 here and sets iPosDataToSend to 9.
            If sCommand.Length > 9 Then
                sHoldDecode = ""
                bDataToSend = True
                SendCommandToRadio("KY " & sMessage.Substring(0, 9) & ";")
                AppendText(sMessage.Substring(0, 9), System.Drawing.Color.Green)
                sHoldDecode = ""
                iPosDataToSend = 9
            Else
                SendCommandToRadio("KY " & sMessage & ";")
                AppendText(sMessage.Replace(Chr(4), ""), System.Drawing.Color.Green)
            End If

            TextBox1.Clear()
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub MacrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MacrosToolStripMenuItem.Click
        Try
            Dim oOpen As New OpenFileDialog
            oOpen.InitialDirectory = System.IO.Directory.GetCurrentDirectory
            oOpen.Filter = "Text Files (*.txt)|*.txt"
            oOpen.DefaultExt = ".txt"
            oOpen.ShowDialog()

            ' Cancelling the dialog leaves FileName empty, so nothing is loaded or shown.
            If oOpen.FileName.Trim.Length > 0 Then
                sMacroFileName = oOpen.FileName.Trim
                Macros.LoadMacros(sMacroFileName)
                Macros.Show()
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub TextBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.DoubleClick
        TextBox1.Clear()
    End Sub

    Private Sub btnSerialNumber_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSerialNumber.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Left click adds one and right click subtracts one, never below zero; at zero
                ' btnLog leaves the SRX field out.
                udSerialNumber.Value = udSerialNumber.Value + 1
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                If udSerialNumber.Value > 0 Then
                    udSerialNumber.Value = udSerialNumber.Value - 1
                End If
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Sub

    Private Sub FontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontToolStripMenuItem.Click
        Try
            Dim ofont As New FontDialog

            ' The dialog opens on the current decode font, and its result is applied to both the
            ' decode box and the input box.
            ofont.Font = rtbDecode.Font

            ofont.ShowDialog()

            rtbDecode.Font = ofont.Font
            TextBox1.Font = ofont.Font

            ofont = Nothing
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub TerminalScreen_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If Not bLoading Then
                ' Every control below moves by how much rtbDecode has grown since Load,
                ' rtbDecode.Height - iRTBHeight, so the gaps set in the designer stay fixed.
                rtbDecode.Height = Me.Height - iDeltaHeight
                rtbDecode.Width = Me.Width - iDeltaWidth

                TextBox1.Width = Me.Width - iDeltaWidth
                TextBox1.Top = itbTop + (rtbDecode.Height - iRTBHeight)

                btnSend.Top = ibtnTop + (rtbDecode.Height - iRTBHeight)
                btnExit.Top = ibtnTop + (rtbDecode.Height - iRTBHeight)
                btnScan.Top = ibtnTop + (rtbDecode.Height - iRTBHeight)
                btnSerialNumber.Top = ibtnTop + (rtbDecode.Height - iRTBHeight)

                ' btnSend and btnExit are centred as a pair, ibtnSeparation pixels apart; btnScan
                ' stays right-aligned with TextBox1.
                btnSend.Left = (Me.Width / 2) - btnSend.Width - (ibtnSeparation / 2)
                btnExit.Left = btnSend.Left + btnSend.Width + ibtnSeparation
                btnScan.Left = TextBox1.Left + TextBox1.Width - btnScan.Width
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click, ToolStripMenuItem3.Click, ToolStripMenuItem4.Click, ToolStripMenuItem5.Click, ToolStripMenuItem6.Click, ToolStripMenuItem7.Click, ToolStripMenuItem8.Click
        Try
            Dim oTempItem As ToolStripMenuItem = sender

            ' All seven rate items are unchecked and then the clicked one is checked, so they act
            ' as a radio group.
            ToolStripMenuItem2.Checked = False
            ToolStripMenuItem3.Checked = False
            ToolStripMenuItem4.Checked = False
            ToolStripMenuItem5.Checked = False
            ToolStripMenuItem6.Checked = False
            ToolStripMenuItem7.Checked = False
            ToolStripMenuItem8.Checked = False

            ' The item text is the rate in seconds: "0.25" gives 250 ms, "3.00" gives 3000 ms.
            iScanrate = (1000 * CDec(oTempItem.Text))
            Timer2.Interval = iScanrate

            ' ToString on a menu item returns its text, so these labels must match the item texts
            ' exactly; any other text leaves all items unchecked while its interval still applies.
            Select Case oTempItem.ToString.ToLower
                Case "0.25"
                    ToolStripMenuItem2.Checked = True
                Case "0.50"
                    ToolStripMenuItem3.Checked = True
                Case "0.75"
                    ToolStripMenuItem4.Checked = True
                Case "1.00"
                    ToolStripMenuItem5.Checked = True
                Case "1.50"
                    ToolStripMenuItem6.Checked = True
                Case "2.00"
                    ToolStripMenuItem7.Checked = True
                Case "3.00"
                    ToolStripMenuItem8.Checked = True
            End Select
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub btnScan_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnScan.MouseDown
        Try
            ' Any click while scanning stops it; when stopped, the left button starts scanning up
            ' and the right button down, with Timer2 stepping at the rate chosen in the scan menu.
            If sScanDirection <> "" Then
                sScanDirection = ""
                Timer2.Enabled = False
                btnScan.Text = "Scan"
            Else
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    sScanDirection = "U"
                    Timer2.Enabled = True
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    sScanDirection = "D"
                    Timer2.Enabled = True
                End If
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            ' Each tick sends one step command in the current direction; with no direction nothing
            ' is sent.
            If sScanDirection = "U" Then
                SendCommandToRadio("UP8;")
            ElseIf sScanDirection = "D" Then
                SendCommandToRadio("DN8;")
            Else

            End If

            ' Toggling the caption on every tick makes btnScan blink while scanning; the stop
            ' branch in btnScan_MouseDown restores "Scan".
            If btnScan.Text.Trim.Length = 0 Then
                btnScan.Text = "Scan"
            Else
                btnScan.Text = ""
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        Dim oAbout As New SplashScreen1
        oAbout.ShowDialog()
        oAbout = Nothing
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Dim iChunkLength As Integer
        ' Rnd() is in [0, 1), so Ceiling gives 0 to 5 and each chunk is 1 to 6 characters long,
        ' making the replay arrive unevenly.
        iChunkLength = CInt(Math.Ceiling(Rnd() * 5)) + 1

        ' When the next chunk would reach the last character, the replay restarts at 0: with 100
        ' characters, position 96 and length 4 wraps, because 100 > 99.
        If iTestFileLocation + iChunkLength > sTestFileData.Length - 1 Then
            iTestFileLocation = 0
        End If

        AppendText(sTestFileData.Substring(iTestFileLocation, iChunkLength), System.Drawing.Color.Black)
        iTestFileLocation = iTestFileLocation + iChunkLength
    End Sub

    Private Sub rtbDecode_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbDecode.DoubleClick
        Dim sSubStr As String

        Dim oReply As MsgBoxResult
        sSubStr = rtbDecode.SelectedText

        ' Double-clicking selects a word in the box, which is offered as the call sign; only Yes
        ' copies it into tbCallsign.
        oReply = MsgBox("Do you want to use " & rtbDecode.SelectedText & " as the call sign?", MsgBoxStyle.YesNo)

        If oReply = MsgBoxResult.Yes Then
            tbCallsign.Text = sSubStr
        End If
    End Sub

    Private Sub ClearDecodeWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearDecodeWindowToolStripMenuItem.Click
        rtbDecode.Clear()
    End Sub

    Private Sub SendPartialMessage(ByVal iRemainingInBuffer As Integer)
        Try
            ' Nine minus the count still in the radio's buffer is the room left: with 3 waiting, 6
            ' characters go next.
            Dim iTempToSend As Integer = 9 - iRemainingInBuffer

            ' If the rest fits it all goes, bDataToSend clears so Timer1 returns to the full poll,
            ' and held text is appended after the message. Otherwise exactly the room is sent: 20
            ' characters, position 9 and room 6 send 9 to 14 and set 15, and a later room of 9
            ' covers the last 5.
            If iTempToSend >= sMessage.Length - iPosDataToSend Then
                bDataToSend = False
                SendCommandToRadio("KY " & sMessage.Substring(iPosDataToSend, sMessage.Length - iPosDataToSend) & ";")
                AppendText(sMessage.Substring(iPosDataToSend, sMessage.Length - iPosDataToSend).Replace(Chr(4), ""), System.Drawing.Color.Green)

                If sHoldDecode.Length > 0 Then
                    AppendText(sHoldDecode, System.Drawing.Color.Black)
                    sHoldDecode = ""
                End If
            Else
                ' This branch always stops before the last character, so the trailing Chr(4) only
                ' goes out in the branch above, which strips it from the echo.
                SendCommandToRadio("KY " & sMessage.Substring(iPosDataToSend, iTempToSend) & ";")
                AppendText(sMessage.Substring(iPosDataToSend, iTempToSend), System.Drawing.Color.Green)
                iPosDataToSend = iPosDataToSend + iTempToSend
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub TagsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TagsToolStripMenuItem.Click
        Try
            Dim oTags As New Tags
            oTags.ShowDialog()
            oTags = Nothing
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' The colour is set on an empty selection at the end, so it applies only to the appended text.
    ''' On the window's own thread (Send, a macro, the test file) focus then returns to the message box
    ''' for typing; a call from the serial thread leaves the focus where the user has it.
    ''' </summary>
    Private Sub AppendText(ByVal sText As String, ByVal cColor As Color)
        Try
            With rtbDecode
                .SelectionStart = rtbDecode.TextLength
                .SelectionLength = sText.Length
                .SelectionColor = cColor
                .AppendText(sText)
                If Not .InvokeRequired Then
                    .Focus()
                    TextBox1.Focus()
                End If
            End With
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub UseTestFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseTestFileToolStripMenuItem.Click
        Try
            ' A checked item means the replay is running, so this click stops it; otherwise the
            ' file is loaded and the replay starts.
            If UseTestFileToolStripMenuItem.Checked = True Then

                Timer3.Enabled = False
                bTestMode = False
                UseTestFileToolStripMenuItem.Checked = False
            Else
                If File.Exists(System.IO.Directory.GetCurrentDirectory & "\radiodata.txt") = False Then
                    MsgBox("Test data file " & System.IO.Directory.GetCurrentDirectory & "\radiodata.txt doesn't exist")
                    Exit Sub
                End If

                ' The whole file is read once; Timer3 then shows it in chunks every 500 ms until
                ' the item is unchecked.
                Dim oTestFile As New StreamReader(System.IO.Directory.GetCurrentDirectory & "\radiodata.txt")
                sTestFileData = oTestFile.ReadToEnd
                oTestFile.Close()
                oTestFile = Nothing

                bTestMode = True
                iTestFileLocation = 0

                Timer3.Interval = 500
                Timer3.Enabled = True

                UseTestFileToolStripMenuItem.Checked = True
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub CreateDebugFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateDebugFileToolStripMenuItem.Click
        Try
            ' Turning debug off writes "Terminate" and closes the file; turning it on creates a
            ' new file, named from the current time, in the working directory.
            If CreateDebugFileToolStripMenuItem.Checked = True Then
                CreateDebugFileToolStripMenuItem.Checked = False

                If bDebugMode = True Then
                    oWriter.WriteLine(Now.ToString("yyyy/MM/dd hh:mm:ss.ffff") & " Terminate")
                    oWriter.Close()
                End If

                bDebugMode = False
            Else
                CreateDebugFileToolStripMenuItem.Checked = True
                oWriter = New StreamWriter(System.IO.Directory.GetCurrentDirectory & "\Debug" & Now.ToString("MMddyyhhmmss") & ".txt")
                oWriter.WriteLine(Now.ToString("yyyy/MM/dd hh:mm:ss.ffff") & " Initiate")

                bDebugMode = True
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub ClearDecodeWindowToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearDecodeWindowToolStripMenuItem1.Click
        rtbDecode.Clear()
    End Sub

    ''' <summary>
    ''' A Font can't be resized in place, so a new one with the same family and style replaces it.
    ''' </summary>
    Private Sub IncreaseFontSize() Handles IncreaseFontSizeToolStripMenuItem.Click
        rtbDecode.Font = New Font(rtbDecode.Font.FontFamily, rtbDecode.Font.Size + 1, rtbDecode.Font.Style)
    End Sub

    Private Sub DecreaseFontSize() Handles DecreaseFontSizeToolStripMenuItem.Click
        rtbDecode.Font = New Font(rtbDecode.Font.FontFamily, rtbDecode.Font.Size - 1, rtbDecode.Font.Style)
    End Sub

    Private Sub EnterFrequency() Handles EnterFrequencyToolStripMenuItem.Click
        Try
            Dim sReply As String = InputBox("Frequency", "Enter Frequency", "")
            
            ' InputBox returns "" when cancelled, so that simply does nothing.
            If sReply = "" Then
                Exit Sub
            End If
            
            If IsNumeric(sReply) = False Then
                MsgBox("The frequency must be numberic (####.####)")
                Exit Sub
            End If

            ' The megahertz entry becomes eleven digits of hertz: "14.06" gives 14060000, padded
            ' to "00014060000", sent as "FA00014060000;". A value beyond the Integer range throws
            ' into the Catch.
            Dim iFrequency As Integer = (CDec(sReply) * 1000000)
            Dim sfreq As String = Strings.Right("00000000000" & iFrequency, 11)
            SendCommandToRadio("FA" & sfreq & ";")
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub CWToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CWToolStripMenuItem.Click
        Try
            ' The item is toggled by hand here; btnSend reads its Checked state to decide whether
            ' Chr(4) ends each message.
            If CWToolStripMenuItem.Checked = True Then
                CWToolStripMenuItem.Checked = False
            Else
                CWToolStripMenuItem.Checked = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CreateADIFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateADIFToolStripMenuItem.Click
        Try
            ' A checked item means a log is open, so this click closes it and hides the fields
            ' used to fill records.
            If CreateADIFToolStripMenuItem.Checked = True Then
                oADIFFile.Close()
                oADIFFile = Nothing

                bLogContacts = False
                lbRST.Visible = False
                tbRST.Visible = False
                lbExchange.Visible = False
                tbExchange.Visible = False
                lbComment.Visible = False
                tbComment.Visible = False
                btnLog.Visible = False
                CreateADIFToolStripMenuItem.Checked = False

                ToolStripStatusLabel1.Text = "Logging: Not Enabled"
            Else
                Dim oOpen As New SaveFileDialog
                oOpen.Filter = "ADIF Files (*.ADI)|*.ADI|All Files (*.*)|*.*"
                oOpen.DefaultExt = "ADI"
                oOpen.InitialDirectory = System.IO.Directory.GetCurrentDirectory
                ' The overwrite prompt is off because an existing file is handled below by asking
                ' whether to append.
                oOpen.OverwritePrompt = False

                Dim oReply As MsgBoxResult
                Dim sADIFFileName As String
                Dim bExistingFile As Boolean

                oReply = oOpen.ShowDialog()

                If oReply <> MsgBoxResult.Ok Then
                    Exit Sub
                End If

                If oOpen.FileName.Trim.Length = 0 Then
                    Exit Sub
                End If

                sADIFFileName = oOpen.FileName.Trim

                bExistingFile = False

                If System.IO.File.Exists(sADIFFileName) = True Then
                    ' Only Yes continues; No or Cancel leaves logging off and the file untouched.
                    oReply = MsgBox("ADIF File already exists.  Do you want to append?", MsgBoxStyle.YesNoCancel)
                    If oReply <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If

                    bExistingFile = True
                End If

                ' The writer always appends, so an existing log keeps its records; the header
                ' below goes only into a new file.
                oADIFFile = New StreamWriter(sADIFFileName, True)
                lbRST.Visible = True
                tbRST.Visible = True
                lbExchange.Visible = True
                tbExchange.Visible = True
                lbComment.Visible = True
                tbComment.Visible = True
                btnLog.Visible = True
                bLogContacts = True
                CreateADIFToolStripMenuItem.Checked = True

                If bExistingFile = False Then
                    oADIFFile.Write("#++" & vbCrLf)
                    oADIFFile.Write("#" & vbCrLf)
                    oADIFFile.Write("# RALVETIA Terminal Logger" & vbCrLf)
                    oADIFFile.Write("# http://www.ralvetia.example" & vbCrLf)
                    oADIFFile.Write("#" & vbCrLf)
                    oADIFFile.Write("#--" & vbCrLf)
                    oADIFFile.Write("" & vbCrLf)
                    ' Each header field states its value's length after the colon, as
                    ' WriteADIFField does for records: "2.2" is 3 characters.
                    oADIFFile.Write("<ADIF_VERS:3>2.2" & vbCrLf)
                    oADIFFile.Write("<PROGRAMID:21>RALVETIA Terminal Logger" & vbCrLf)
                    oADIFFile.Write("" & vbCrLf)
                    oADIFFile.Write("<EOH>" & vbCrLf)
                End If

                ToolStripStatusLabel1.Text = "Logging: Not Enabled"
                ToolStripStatusLabel1.Text = "Logging: Enabled (" & sADIFFileName & ")"
            End If
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
        Try
            ' A record without a call sign is refused before anything is written.
            If tbCallsign.Text.Trim.Length = 0 Then
                MsgBox("Please enter the callsign before trying to log a contact")
                Exit Sub
            End If

            Dim sdata As String
            sdata = ""

            sdata = sdata & WriteADIFField("CALL", tbCallsign.Text.Trim)

            ' One UTC instant supplies the date and both times, so TIME_ON and TIME_OFF are always
            ' equal.
            Dim oDateTime As DateTime = DateTime.UtcNow

            sdata = sdata & WriteADIFField("QSO_DATE", oDateTime.ToString("yyyyMMdd"))
            sdata = sdata & WriteADIFField("TIME_ON", oDateTime.ToString("HHmmss"))
            sdata = sdata & WriteADIFField("TIME_OFF", oDateTime.ToString("HHmmss"))
            If tbRST.Text.Trim.Length > 0 Then
                sdata = sdata & WriteADIFField("RST_RCVD", tbRST.Text)
            End If

            If tbComment.Text.Trim.Length > 0 Then
                sdata = sdata & WriteADIFField("COMMENT", tbComment.Text)
            End If

            If tbVFO_A.Text.Trim.Length > 0 Then
                ' The frequency is logged exactly as displayed, in megahertz.
                sdata = sdata & WriteADIFField("FREQ", tbVFO_A.Text)
            End If

            If udSerialNumber.Value > 0 Then
                sdata = sdata & WriteADIFField("SRX", udSerialNumber.Value.ToString)
            End If

            If tbExchange.Text.Trim.Length > 0 Then
                sdata = sdata & WriteADIFField("STX_STRING", tbExchange.Text)
            End If

            ' For the data modes the sub-mode from the "DT" reply is logged instead, such as
            ' "PSK31"; otherwise it is the mode name from the "IF" reply. An empty mode or band is
            ' left out by WriteADIFField.
            If sMode = "DATA" Or sMode = "DATA-REV" Then
                sdata = sdata & WriteADIFField("MODE", sDataMode)
            Else
                sdata = sdata & WriteADIFField("MODE", sMode)
            End If

            sdata = sdata & WriteADIFField("BAND", sBand)
            ' Each record ends with <EOR> and a line break; the entry fields are then cleared,
            ' while the serial number and frequency carry over to the next contact.
            oADIFFile.Write(sdata & "<EOR>" & vbCrLf)

            tbCallsign.Clear()
            tbRST.Clear()
            tbExchange.Clear()
            tbComment.Clear()


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one ADIF field as "&lt;TAG:length&gt;value": ("CALL", " TEST ") gives
    ''' "&lt;CALL:4&gt;TEST". A blank value gives "", so callers can append the result without
    ''' checking it.
    ''' </summary>
    Public Function WriteADIFField(ByVal sTag As String, ByVal sValue As String)
        Try
            If IsDBNull(sValue) = True Then
                Return ""
            End If

            If sValue.Trim.Length = 0 Then
                Return ""
            End If

            ' CRLF becomes a single LF before the length is taken, so each line break counts as
            ' one character in the stated length.
            sValue = sValue.Replace(vbCrLf, Chr(10))

            Dim sFinal As String = "<" & sTag.Trim & ":" & sValue.Trim.Length & ">" & sValue.Trim
            Return sFinal

        Catch ex As Exception
            MsgBox(Err.Description)
            Return ""
        End Try
    End Function

End Class
