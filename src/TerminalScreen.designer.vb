<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TerminalScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TerminalScreen))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbVFO_A = New System.Windows.Forms.TextBox()
        Me.tbVFO_B = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbCallsign = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.udSerialNumber = New System.Windows.Forms.NumericUpDown()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearDecodeWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateADIFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MacrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TagsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScanRateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterFrequencyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseTestFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateDebugFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSerialNumber = New System.Windows.Forms.Button()
        Me.btnScan = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rtbDecode = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearDecodeWindowToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncreaseFontSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecreaseFontSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.tbRST = New System.Windows.Forms.TextBox()
        Me.lbRST = New System.Windows.Forms.Label()
        Me.lbExchange = New System.Windows.Forms.Label()
        Me.tbExchange = New System.Windows.Forms.TextBox()
        Me.lbComment = New System.Windows.Forms.Label()
        Me.tbComment = New System.Windows.Forms.TextBox()
        Me.btnLog = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.udSerialNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 349)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(454, 20)
        Me.TextBox1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TextBox1, "Message to be sent")
        '
        'btnSend
        '
        Me.btnSend.Location = New System.Drawing.Point(162, 378)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 23)
        Me.btnSend.TabIndex = 2
        Me.btnSend.Text = "Send"
        Me.ToolTip1.SetToolTip(Me.btnSend, "Send current message")
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(243, 378)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Exit"
        Me.ToolTip1.SetToolTip(Me.btnExit, "Close Application")
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "VFO A:"
        '
        'tbVFO_A
        '
        Me.tbVFO_A.Location = New System.Drawing.Point(51, 34)
        Me.tbVFO_A.Name = "tbVFO_A"
        Me.tbVFO_A.ReadOnly = True
        Me.tbVFO_A.Size = New System.Drawing.Size(82, 20)
        Me.tbVFO_A.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.tbVFO_A, "VFO A Frequency")
        '
        'tbVFO_B
        '
        Me.tbVFO_B.Location = New System.Drawing.Point(176, 34)
        Me.tbVFO_B.Name = "tbVFO_B"
        Me.tbVFO_B.ReadOnly = True
        Me.tbVFO_B.Size = New System.Drawing.Size(82, 20)
        Me.tbVFO_B.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.tbVFO_B, "VFO B Frequency")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(136, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "VFO B:"
        '
        'tbCallsign
        '
        Me.tbCallsign.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbCallsign.Location = New System.Drawing.Point(287, 34)
        Me.tbCallsign.Name = "tbCallsign"
        Me.tbCallsign.Size = New System.Drawing.Size(82, 20)
        Me.tbCallsign.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.tbCallsign, "Callsign for Contact")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(261, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Call:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(371, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "S/N:"
        '
        'udSerialNumber
        '
        Me.udSerialNumber.Location = New System.Drawing.Point(400, 35)
        Me.udSerialNumber.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.udSerialNumber.Name = "udSerialNumber"
        Me.udSerialNumber.Size = New System.Drawing.Size(63, 20)
        Me.udSerialNumber.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.udSerialNumber, "Contest Serial Number")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionToolStripMenuItem, Me.DebugToolStripMenuItem1, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(478, 24)
        Me.MenuStrip1.TabIndex = 12
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearDecodeWindowToolStripMenuItem, Me.CreateADIFToolStripMenuItem, Me.FontToolStripMenuItem, Me.MacrosToolStripMenuItem, Me.TagsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ClearDecodeWindowToolStripMenuItem
        '
        Me.ClearDecodeWindowToolStripMenuItem.Name = "ClearDecodeWindowToolStripMenuItem"
        Me.ClearDecodeWindowToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ClearDecodeWindowToolStripMenuItem.Text = "Clear Decode Window"
        '
        'CreateADIFToolStripMenuItem
        '
        Me.CreateADIFToolStripMenuItem.Name = "CreateADIFToolStripMenuItem"
        Me.CreateADIFToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CreateADIFToolStripMenuItem.Text = "Create ADIF"
        '
        'FontToolStripMenuItem
        '
        Me.FontToolStripMenuItem.Name = "FontToolStripMenuItem"
        Me.FontToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.FontToolStripMenuItem.Text = "Font"
        Me.FontToolStripMenuItem.ToolTipText = "Change Decode/Message Font"
        '
        'MacrosToolStripMenuItem
        '
        Me.MacrosToolStripMenuItem.Name = "MacrosToolStripMenuItem"
        Me.MacrosToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MacrosToolStripMenuItem.Text = "Macros"
        Me.MacrosToolStripMenuItem.ToolTipText = "Open Macro File"
        '
        'TagsToolStripMenuItem
        '
        Me.TagsToolStripMenuItem.Name = "TagsToolStripMenuItem"
        Me.TagsToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.TagsToolStripMenuItem.Text = "Tags"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'OptionToolStripMenuItem
        '
        Me.OptionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CWToolStripMenuItem, Me.ScanRateToolStripMenuItem, Me.EnterFrequencyToolStripMenuItem})
        Me.OptionToolStripMenuItem.Name = "OptionToolStripMenuItem"
        Me.OptionToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.OptionToolStripMenuItem.Text = "Option"
        '
        'CWToolStripMenuItem
        '
        Me.CWToolStripMenuItem.Name = "CWToolStripMenuItem"
        Me.CWToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.CWToolStripMenuItem.Text = "CW"
        Me.CWToolStripMenuItem.ToolTipText = "Check if you're sending CW"
        '
        'ScanRateToolStripMenuItem
        '
        Me.ScanRateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8})
        Me.ScanRateToolStripMenuItem.Name = "ScanRateToolStripMenuItem"
        Me.ScanRateToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ScanRateToolStripMenuItem.Text = "Scan Rate"
        Me.ScanRateToolStripMenuItem.ToolTipText = "Scan Rate"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripMenuItem2.Text = "0.25"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripMenuItem3.Text = "0.50"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripMenuItem4.Text = "0.75"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Checked = True
        Me.ToolStripMenuItem5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripMenuItem5.Text = "1.00"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripMenuItem6.Text = "1.50"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripMenuItem7.Text = "2.00"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripMenuItem8.Text = "3.00"
        '
        'EnterFrequencyToolStripMenuItem
        '
        Me.EnterFrequencyToolStripMenuItem.Name = "EnterFrequencyToolStripMenuItem"
        Me.EnterFrequencyToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.EnterFrequencyToolStripMenuItem.Text = "Change Frequency (F4)"
        '
        'DebugToolStripMenuItem1
        '
        Me.DebugToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UseTestFileToolStripMenuItem, Me.CreateDebugFileToolStripMenuItem})
        Me.DebugToolStripMenuItem1.Name = "DebugToolStripMenuItem1"
        Me.DebugToolStripMenuItem1.Size = New System.Drawing.Size(54, 20)
        Me.DebugToolStripMenuItem1.Text = "Debug"
        '
        'UseTestFileToolStripMenuItem
        '
        Me.UseTestFileToolStripMenuItem.Name = "UseTestFileToolStripMenuItem"
        Me.UseTestFileToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.UseTestFileToolStripMenuItem.Text = "Use Test File"
        '
        'CreateDebugFileToolStripMenuItem
        '
        Me.CreateDebugFileToolStripMenuItem.Name = "CreateDebugFileToolStripMenuItem"
        Me.CreateDebugFileToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CreateDebugFileToolStripMenuItem.Text = "Create Debug File"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem1})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem1.Text = "About"
        '
        'btnSerialNumber
        '
        Me.btnSerialNumber.Location = New System.Drawing.Point(12, 378)
        Me.btnSerialNumber.Name = "btnSerialNumber"
        Me.btnSerialNumber.Size = New System.Drawing.Size(40, 23)
        Me.btnSerialNumber.TabIndex = 13
        Me.btnSerialNumber.Text = "S/N"
        Me.ToolTip1.SetToolTip(Me.btnSerialNumber, "Serial Number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Left-Mouse: Increment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right-Mouse: De" & _
        "crement")
        Me.btnSerialNumber.UseVisualStyleBackColor = True
        '
        'btnScan
        '
        Me.btnScan.Location = New System.Drawing.Point(426, 378)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(40, 23)
        Me.btnScan.TabIndex = 14
        Me.btnScan.Text = "Scan"
        Me.ToolTip1.SetToolTip(Me.btnScan, "Scan Band" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Left-Mouse: Scan up 100Hz" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right-Mouse: Scan down 100Hz" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(To stop " & _
        "scanning, click any mouse button)")
        Me.btnScan.UseVisualStyleBackColor = True
        '
        'rtbDecode
        '
        Me.rtbDecode.ContextMenuStrip = Me.ContextMenuStrip1
        Me.rtbDecode.Location = New System.Drawing.Point(12, 88)
        Me.rtbDecode.Name = "rtbDecode"
        Me.rtbDecode.ReadOnly = True
        Me.rtbDecode.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbDecode.Size = New System.Drawing.Size(454, 255)
        Me.rtbDecode.TabIndex = 15
        Me.rtbDecode.Text = ""
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearDecodeWindowToolStripMenuItem1, Me.IncreaseFontSizeToolStripMenuItem, Me.DecreaseFontSizeToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(215, 70)
        '
        'ClearDecodeWindowToolStripMenuItem1
        '
        Me.ClearDecodeWindowToolStripMenuItem1.Name = "ClearDecodeWindowToolStripMenuItem1"
        Me.ClearDecodeWindowToolStripMenuItem1.Size = New System.Drawing.Size(214, 22)
        Me.ClearDecodeWindowToolStripMenuItem1.Text = "Clear Decode Window (F1)"
        '
        'IncreaseFontSizeToolStripMenuItem
        '
        Me.IncreaseFontSizeToolStripMenuItem.Name = "IncreaseFontSizeToolStripMenuItem"
        Me.IncreaseFontSizeToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.IncreaseFontSizeToolStripMenuItem.Text = "Increase Font Size (F2)"
        '
        'DecreaseFontSizeToolStripMenuItem
        '
        Me.DecreaseFontSizeToolStripMenuItem.Name = "DecreaseFontSizeToolStripMenuItem"
        Me.DecreaseFontSizeToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.DecreaseFontSizeToolStripMenuItem.Text = "Decrease Font Size (F3)"
        '
        'Timer3
        '
        '
        'tbRST
        '
        Me.tbRST.Location = New System.Drawing.Point(45, 62)
        Me.tbRST.Name = "tbRST"
        Me.tbRST.Size = New System.Drawing.Size(47, 20)
        Me.tbRST.TabIndex = 16
        '
        'lbRST
        '
        Me.lbRST.AutoSize = True
        Me.lbRST.Location = New System.Drawing.Point(12, 66)
        Me.lbRST.Name = "lbRST"
        Me.lbRST.Size = New System.Drawing.Size(32, 13)
        Me.lbRST.TabIndex = 17
        Me.lbRST.Text = "RST:"
        '
        'lbExchange
        '
        Me.lbExchange.AutoSize = True
        Me.lbExchange.Location = New System.Drawing.Point(95, 66)
        Me.lbExchange.Name = "lbExchange"
        Me.lbExchange.Size = New System.Drawing.Size(58, 13)
        Me.lbExchange.TabIndex = 18
        Me.lbExchange.Text = "Exchange:"
        '
        'tbExchange
        '
        Me.tbExchange.Location = New System.Drawing.Point(154, 62)
        Me.tbExchange.Name = "tbExchange"
        Me.tbExchange.Size = New System.Drawing.Size(67, 20)
        Me.tbExchange.TabIndex = 19
        '
        'lbComment
        '
        Me.lbComment.AutoSize = True
        Me.lbComment.Location = New System.Drawing.Point(224, 66)
        Me.lbComment.Name = "lbComment"
        Me.lbComment.Size = New System.Drawing.Size(54, 13)
        Me.lbComment.TabIndex = 20
        Me.lbComment.Text = "Comment:"
        '
        'tbComment
        '
        Me.tbComment.Location = New System.Drawing.Point(280, 62)
        Me.tbComment.Name = "tbComment"
        Me.tbComment.Size = New System.Drawing.Size(144, 20)
        Me.tbComment.TabIndex = 21
        '
        'btnLog
        '
        Me.btnLog.Location = New System.Drawing.Point(430, 60)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(36, 23)
        Me.btnLog.TabIndex = 22
        Me.btnLog.Text = "Log"
        Me.btnLog.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 408)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(478, 22)
        Me.StatusStrip1.TabIndex = 23
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(121, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(63, 17)
        Me.ToolStripStatusLabel2.Text = "Date/Time"
        '
        'TerminalScreen
        '
        Me.AcceptButton = Me.btnSend
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(478, 430)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnLog)
        Me.Controls.Add(Me.tbComment)
        Me.Controls.Add(Me.lbComment)
        Me.Controls.Add(Me.tbExchange)
        Me.Controls.Add(Me.lbExchange)
        Me.Controls.Add(Me.lbRST)
        Me.Controls.Add(Me.tbRST)
        Me.Controls.Add(Me.rtbDecode)
        Me.Controls.Add(Me.btnScan)
        Me.Controls.Add(Me.btnSerialNumber)
        Me.Controls.Add(Me.udSerialNumber)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbCallsign)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbVFO_B)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbVFO_A)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "TerminalScreen"
        Me.Text = "RALVETIA - KX3 Terminal"
        CType(Me.udSerialNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbVFO_A As System.Windows.Forms.TextBox
    Friend WithEvents tbVFO_B As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbCallsign As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents udSerialNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MacrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSerialNumber As System.Windows.Forms.Button
    Friend WithEvents FontToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CWToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanRateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnScan As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ClearDecodeWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rtbDecode As System.Windows.Forms.RichTextBox
    Friend WithEvents DebugToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UseTestFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateDebugFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ClearDecodeWindowToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncreaseFontSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecreaseFontSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnterFrequencyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateADIFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbRST As System.Windows.Forms.TextBox
    Friend WithEvents lbRST As System.Windows.Forms.Label
    Friend WithEvents lbExchange As System.Windows.Forms.Label
    Friend WithEvents tbExchange As System.Windows.Forms.TextBox
    Friend WithEvents lbComment As System.Windows.Forms.Label
    Friend WithEvents tbComment As System.Windows.Forms.TextBox
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel

End Class
