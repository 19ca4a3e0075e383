<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tags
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbTag1 = New System.Windows.Forms.TextBox()
        Me.tbTag2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbTag3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbTag4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbTag5 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbTag6 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbTag7 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbTag8 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbTag9 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbTag10 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbTag20 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tbTag19 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbTag18 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tbTag17 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbTag16 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbTag15 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbTag14 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tbTag13 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tbTag12 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tbTag11 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tag 1:"
        '
        'tbTag1
        '
        Me.tbTag1.Location = New System.Drawing.Point(59, 12)
        Me.tbTag1.Name = "tbTag1"
        Me.tbTag1.Size = New System.Drawing.Size(206, 20)
        Me.tbTag1.TabIndex = 1
        '
        'tbTag2
        '
        Me.tbTag2.Location = New System.Drawing.Point(59, 40)
        Me.tbTag2.Name = "tbTag2"
        Me.tbTag2.Size = New System.Drawing.Size(206, 20)
        Me.tbTag2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tag 2:"
        '
        'tbTag3
        '
        Me.tbTag3.Location = New System.Drawing.Point(59, 68)
        Me.tbTag3.Name = "tbTag3"
        Me.tbTag3.Size = New System.Drawing.Size(206, 20)
        Me.tbTag3.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tag 3:"
        '
        'tbTag4
        '
        Me.tbTag4.Location = New System.Drawing.Point(59, 96)
        Me.tbTag4.Name = "tbTag4"
        Me.tbTag4.Size = New System.Drawing.Size(206, 20)
        Me.tbTag4.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Tag 4:"
        '
        'tbTag5
        '
        Me.tbTag5.Location = New System.Drawing.Point(59, 124)
        Me.tbTag5.Name = "tbTag5"
        Me.tbTag5.Size = New System.Drawing.Size(206, 20)
        Me.tbTag5.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Tag 5:"
        '
        'tbTag6
        '
        Me.tbTag6.Location = New System.Drawing.Point(59, 152)
        Me.tbTag6.Name = "tbTag6"
        Me.tbTag6.Size = New System.Drawing.Size(206, 20)
        Me.tbTag6.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Tag 6:"
        '
        'tbTag7
        '
        Me.tbTag7.Location = New System.Drawing.Point(59, 180)
        Me.tbTag7.Name = "tbTag7"
        Me.tbTag7.Size = New System.Drawing.Size(206, 20)
        Me.tbTag7.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 183)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Tag 7:"
        '
        'tbTag8
        '
        Me.tbTag8.Location = New System.Drawing.Point(59, 208)
        Me.tbTag8.Name = "tbTag8"
        Me.tbTag8.Size = New System.Drawing.Size(206, 20)
        Me.tbTag8.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(20, 211)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Tag 8:"
        '
        'tbTag9
        '
        Me.tbTag9.Location = New System.Drawing.Point(59, 236)
        Me.tbTag9.Name = "tbTag9"
        Me.tbTag9.Size = New System.Drawing.Size(206, 20)
        Me.tbTag9.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 239)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Tag 9:"
        '
        'tbTag10
        '
        Me.tbTag10.Location = New System.Drawing.Point(59, 264)
        Me.tbTag10.Name = "tbTag10"
        Me.tbTag10.Size = New System.Drawing.Size(206, 20)
        Me.tbTag10.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 267)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Tag 10:"
        '
        'tbTag20
        '
        Me.tbTag20.Location = New System.Drawing.Point(328, 265)
        Me.tbTag20.Name = "tbTag20"
        Me.tbTag20.Size = New System.Drawing.Size(206, 20)
        Me.tbTag20.TabIndex = 39
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(283, 268)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "Tag 20:"
        '
        'tbTag19
        '
        Me.tbTag19.Location = New System.Drawing.Point(328, 237)
        Me.tbTag19.Name = "tbTag19"
        Me.tbTag19.Size = New System.Drawing.Size(206, 20)
        Me.tbTag19.TabIndex = 37
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(283, 240)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 13)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Tag 19:"
        '
        'tbTag18
        '
        Me.tbTag18.Location = New System.Drawing.Point(328, 209)
        Me.tbTag18.Name = "tbTag18"
        Me.tbTag18.Size = New System.Drawing.Size(206, 20)
        Me.tbTag18.TabIndex = 35
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(283, 212)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "Tag 18:"
        '
        'tbTag17
        '
        Me.tbTag17.Location = New System.Drawing.Point(328, 181)
        Me.tbTag17.Name = "tbTag17"
        Me.tbTag17.Size = New System.Drawing.Size(206, 20)
        Me.tbTag17.TabIndex = 33
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(283, 184)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Tag 17:"
        '
        'tbTag16
        '
        Me.tbTag16.Location = New System.Drawing.Point(328, 153)
        Me.tbTag16.Name = "tbTag16"
        Me.tbTag16.Size = New System.Drawing.Size(206, 20)
        Me.tbTag16.TabIndex = 31
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(283, 157)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 13)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Tag 16:"
        '
        'tbTag15
        '
        Me.tbTag15.Location = New System.Drawing.Point(328, 125)
        Me.tbTag15.Name = "tbTag15"
        Me.tbTag15.Size = New System.Drawing.Size(206, 20)
        Me.tbTag15.TabIndex = 29
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(283, 128)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 13)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "Tag 15:"
        '
        'tbTag14
        '
        Me.tbTag14.Location = New System.Drawing.Point(328, 97)
        Me.tbTag14.Name = "tbTag14"
        Me.tbTag14.Size = New System.Drawing.Size(206, 20)
        Me.tbTag14.TabIndex = 27
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(283, 100)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 13)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "Tag 14:"
        '
        'tbTag13
        '
        Me.tbTag13.Location = New System.Drawing.Point(328, 69)
        Me.tbTag13.Name = "tbTag13"
        Me.tbTag13.Size = New System.Drawing.Size(206, 20)
        Me.tbTag13.TabIndex = 25
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(283, 72)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 13)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "Tag 13:"
        '
        'tbTag12
        '
        Me.tbTag12.Location = New System.Drawing.Point(328, 41)
        Me.tbTag12.Name = "tbTag12"
        Me.tbTag12.Size = New System.Drawing.Size(206, 20)
        Me.tbTag12.TabIndex = 23
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(283, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Tag 12:"
        '
        'tbTag11
        '
        Me.tbTag11.Location = New System.Drawing.Point(328, 13)
        Me.tbTag11.Name = "tbTag11"
        Me.tbTag11.Size = New System.Drawing.Size(206, 20)
        Me.tbTag11.TabIndex = 21
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(283, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "Tag 11:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(203, 305)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 40
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(284, 305)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 41
        Me.Button2.Text = "Close"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Tags
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(562, 340)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.tbTag20)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.tbTag19)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.tbTag18)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.tbTag17)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.tbTag16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.tbTag15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.tbTag14)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.tbTag13)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.tbTag12)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.tbTag11)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.tbTag10)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.tbTag9)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.tbTag8)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.tbTag7)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.tbTag6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tbTag5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbTag4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbTag3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbTag2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbTag1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Tags"
        Me.Text = "Macro Tags"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbTag1 As System.Windows.Forms.TextBox
    Friend WithEvents tbTag2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbTag3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbTag4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbTag5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbTag6 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbTag7 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbTag8 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbTag9 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbTag10 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbTag20 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tbTag19 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tbTag18 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tbTag17 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tbTag16 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tbTag15 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbTag14 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbTag13 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbTag12 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tbTag11 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
