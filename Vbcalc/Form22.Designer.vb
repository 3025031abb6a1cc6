<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form22
#Region "Windows フォーム デザイナで生成されたコード "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Command8 As System.Windows.Forms.Button
	Public WithEvents Command7 As System.Windows.Forms.Button
	Public WithEvents Command6 As System.Windows.Forms.Button
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Check4 As System.Windows.Forms.CheckBox
	Public WithEvents Check3 As System.Windows.Forms.CheckBox
	Public WithEvents Check2 As System.Windows.Forms.CheckBox
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents Command5 As System.Windows.Forms.Button
	Public WithEvents Command4 As System.Windows.Forms.Button
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.Command8 = New System.Windows.Forms.Button
    Me.Command7 = New System.Windows.Forms.Button
    Me.Command6 = New System.Windows.Forms.Button
    Me.Frame1 = New System.Windows.Forms.GroupBox
    Me.Text2 = New System.Windows.Forms.TextBox
    Me.Text1 = New System.Windows.Forms.TextBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.Check4 = New System.Windows.Forms.CheckBox
    Me.Check3 = New System.Windows.Forms.CheckBox
    Me.Check2 = New System.Windows.Forms.CheckBox
    Me.Check1 = New System.Windows.Forms.CheckBox
    Me.Command5 = New System.Windows.Forms.Button
    Me.Command4 = New System.Windows.Forms.Button
    Me.Command3 = New System.Windows.Forms.Button
    Me.Command2 = New System.Windows.Forms.Button
    Me.Command1 = New System.Windows.Forms.Button
    Me.Label3 = New System.Windows.Forms.Label
    Me.PictureBox1 = New System.Windows.Forms.PictureBox
    Me.ComboBox1 = New System.Windows.Forms.ComboBox
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label5 = New System.Windows.Forms.Label
    Me.ComboBox2 = New System.Windows.Forms.ComboBox
    Me.TextBox1 = New System.Windows.Forms.TextBox
    Me.Button1 = New System.Windows.Forms.Button
    Me.CheckBox1 = New System.Windows.Forms.CheckBox
    Me.Button2 = New System.Windows.Forms.Button
    Me.Frame1.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Command8
    '
    Me.Command8.BackColor = System.Drawing.SystemColors.Control
    Me.Command8.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command8.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command8.Location = New System.Drawing.Point(255, 232)
    Me.Command8.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Command8.Name = "Command8"
    Me.Command8.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command8.Size = New System.Drawing.Size(54, 20)
    Me.Command8.TabIndex = 18
    Me.Command8.Text = "Data"
    Me.Command8.UseVisualStyleBackColor = False
    '
    'Command7
    '
    Me.Command7.BackColor = System.Drawing.SystemColors.Control
    Me.Command7.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command7.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command7.Location = New System.Drawing.Point(202, 8)
    Me.Command7.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Command7.Name = "Command7"
    Me.Command7.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command7.Size = New System.Drawing.Size(31, 25)
    Me.Command7.TabIndex = 17
    Me.Command7.Text = "3D"
    Me.Command7.UseVisualStyleBackColor = False
    '
    'Command6
    '
    Me.Command6.BackColor = System.Drawing.SystemColors.Control
    Me.Command6.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command6.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command6.Location = New System.Drawing.Point(255, 208)
    Me.Command6.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Command6.Name = "Command6"
    Me.Command6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command6.Size = New System.Drawing.Size(54, 20)
    Me.Command6.TabIndex = 16
    Me.Command6.Text = "Print"
    Me.Command6.UseVisualStyleBackColor = False
    '
    'Frame1
    '
    Me.Frame1.BackColor = System.Drawing.SystemColors.Control
    Me.Frame1.Controls.Add(Me.Text2)
    Me.Frame1.Controls.Add(Me.Text1)
    Me.Frame1.Controls.Add(Me.Label2)
    Me.Frame1.Controls.Add(Me.Label1)
    Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame1.Location = New System.Drawing.Point(22, 222)
    Me.Frame1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Frame1.Name = "Frame1"
    Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
    Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame1.Size = New System.Drawing.Size(188, 42)
    Me.Frame1.TabIndex = 10
    Me.Frame1.TabStop = False
    '
    'Text2
    '
    Me.Text2.AcceptsReturn = True
    Me.Text2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Text2.Location = New System.Drawing.Point(90, 16)
    Me.Text2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Text2.MaxLength = 0
    Me.Text2.Name = "Text2"
    Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Text2.Size = New System.Drawing.Size(48, 19)
    Me.Text2.TabIndex = 12
    '
    'Text1
    '
    Me.Text1.AcceptsReturn = True
    Me.Text1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Text1.Location = New System.Drawing.Point(15, 16)
    Me.Text1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Text1.MaxLength = 0
    Me.Text1.Name = "Text1"
    Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Text1.Size = New System.Drawing.Size(48, 19)
    Me.Text1.TabIndex = 11
    '
    'Label2
    '
    Me.Label2.BackColor = System.Drawing.SystemColors.Control
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(142, 16)
    Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(31, 18)
    Me.Label2.TabIndex = 15
    Me.Label2.Text = "Sec"
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.SystemColors.Control
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label1.Location = New System.Drawing.Point(68, 16)
    Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(16, 18)
    Me.Label1.TabIndex = 14
    Me.Label1.Text = "～"
    '
    'Check4
    '
    Me.Check4.BackColor = System.Drawing.SystemColors.Control
    Me.Check4.Cursor = System.Windows.Forms.Cursors.Default
    Me.Check4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Check4.Location = New System.Drawing.Point(255, 104)
    Me.Check4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Check4.Name = "Check4"
    Me.Check4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Check4.Size = New System.Drawing.Size(68, 17)
    Me.Check4.TabIndex = 9
    Me.Check4.Text = "Continue"
    Me.Check4.UseVisualStyleBackColor = False
    '
    'Check3
    '
    Me.Check3.BackColor = System.Drawing.SystemColors.Control
    Me.Check3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Check3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Check3.Location = New System.Drawing.Point(255, 88)
    Me.Check3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Check3.Name = "Check3"
    Me.Check3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Check3.Size = New System.Drawing.Size(62, 18)
    Me.Check3.TabIndex = 8
    Me.Check3.Text = "Average"
    Me.Check3.UseVisualStyleBackColor = False
    '
    'Check2
    '
    Me.Check2.BackColor = System.Drawing.SystemColors.Control
    Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Check2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Check2.Location = New System.Drawing.Point(255, 64)
    Me.Check2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Check2.Name = "Check2"
    Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Check2.Size = New System.Drawing.Size(53, 17)
    Me.Check2.TabIndex = 7
    Me.Check2.Text = "VBC"
    Me.Check2.UseVisualStyleBackColor = False
    '
    'Check1
    '
    Me.Check1.BackColor = System.Drawing.SystemColors.Control
    Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Check1.Location = New System.Drawing.Point(255, 48)
    Me.Check1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Check1.Name = "Check1"
    Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Check1.Size = New System.Drawing.Size(53, 17)
    Me.Check1.TabIndex = 6
    Me.Check1.Text = "WAVE"
    Me.Check1.UseVisualStyleBackColor = False
    '
    'Command5
    '
    Me.Command5.BackColor = System.Drawing.SystemColors.Control
    Me.Command5.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command5.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command5.Location = New System.Drawing.Point(255, 184)
    Me.Command5.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Command5.Name = "Command5"
    Me.Command5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command5.Size = New System.Drawing.Size(54, 20)
    Me.Command5.TabIndex = 5
    Me.Command5.Text = "Self Corr"
    Me.Command5.UseVisualStyleBackColor = False
    '
    'Command4
    '
    Me.Command4.BackColor = System.Drawing.SystemColors.Control
    Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command4.Location = New System.Drawing.Point(255, 160)
    Me.Command4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Command4.Name = "Command4"
    Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command4.Size = New System.Drawing.Size(54, 20)
    Me.Command4.TabIndex = 4
    Me.Command4.Text = "Power"
    Me.Command4.UseVisualStyleBackColor = False
    '
    'Command3
    '
    Me.Command3.BackColor = System.Drawing.SystemColors.Control
    Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command3.Location = New System.Drawing.Point(255, 136)
    Me.Command3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Command3.Name = "Command3"
    Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command3.Size = New System.Drawing.Size(54, 20)
    Me.Command3.TabIndex = 3
    Me.Command3.Text = "Fourier"
    Me.Command3.UseVisualStyleBackColor = False
    '
    'Command2
    '
    Me.Command2.BackColor = System.Drawing.SystemColors.Control
    Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command2.Location = New System.Drawing.Point(254, 290)
    Me.Command2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Command2.Name = "Command2"
    Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command2.Size = New System.Drawing.Size(54, 20)
    Me.Command2.TabIndex = 2
    Me.Command2.Text = "Close"
    Me.Command2.UseVisualStyleBackColor = False
    '
    'Command1
    '
    Me.Command1.BackColor = System.Drawing.SystemColors.Control
    Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Command1.Location = New System.Drawing.Point(255, 16)
    Me.Command1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Command1.Name = "Command1"
    Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Command1.Size = New System.Drawing.Size(54, 20)
    Me.Command1.TabIndex = 1
    Me.Command1.Text = "Go"
    Me.Command1.UseVisualStyleBackColor = False
    '
    'Label3
    '
    Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label3.Location = New System.Drawing.Point(22, 8)
    Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label3.Name = "Label3"
    Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label3.Size = New System.Drawing.Size(166, 17)
    Me.Label3.TabIndex = 0
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'PictureBox1
    '
    Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
    Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.PictureBox1.Location = New System.Drawing.Point(22, 50)
    Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(209, 157)
    Me.PictureBox1.TabIndex = 19
    Me.PictureBox1.TabStop = False
    '
    'ComboBox1
    '
    Me.ComboBox1.FormattingEnabled = True
    Me.ComboBox1.Location = New System.Drawing.Point(133, 293)
    Me.ComboBox1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.ComboBox1.Name = "ComboBox1"
    Me.ComboBox1.Size = New System.Drawing.Size(91, 20)
    Me.ComboBox1.TabIndex = 20
    Me.ComboBox1.Text = "11025Hz"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(130, 274)
    Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(108, 12)
    Me.Label4.TabIndex = 21
    Me.Label4.Text = "Sampling Frequency"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(36, 274)
    Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(74, 12)
    Me.Label5.TabIndex = 22
    Me.Label5.Text = "Point Number"
    '
    'ComboBox2
    '
    Me.ComboBox2.FormattingEnabled = True
    Me.ComboBox2.Location = New System.Drawing.Point(38, 293)
    Me.ComboBox2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.ComboBox2.Name = "ComboBox2"
    Me.ComboBox2.Size = New System.Drawing.Size(65, 20)
    Me.ComboBox2.TabIndex = 23
    Me.ComboBox2.Text = "128"
    '
    'TextBox1
    '
    Me.TextBox1.Location = New System.Drawing.Point(133, 338)
    Me.TextBox1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(64, 19)
    Me.TextBox1.TabIndex = 24
    Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(215, 338)
    Me.Button1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(64, 18)
    Me.Button1.TabIndex = 25
    Me.Button1.Text = "Frequency"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'CheckBox1
    '
    Me.CheckBox1.AutoSize = True
    Me.CheckBox1.Location = New System.Drawing.Point(112, 340)
    Me.CheckBox1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
    Me.CheckBox1.TabIndex = 26
    Me.CheckBox1.UseVisualStyleBackColor = True
    '
    'Button2
    '
    Me.Button2.Location = New System.Drawing.Point(255, 256)
    Me.Button2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(54, 20)
    Me.Button2.TabIndex = 27
    Me.Button2.Text = "Stop"
    Me.Button2.UseVisualStyleBackColor = True
    '
    'Form22
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(329, 318)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.CheckBox1)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.ComboBox2)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.ComboBox1)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.Command8)
    Me.Controls.Add(Me.Command7)
    Me.Controls.Add(Me.Command6)
    Me.Controls.Add(Me.Frame1)
    Me.Controls.Add(Me.Check4)
    Me.Controls.Add(Me.Check3)
    Me.Controls.Add(Me.Check2)
    Me.Controls.Add(Me.Check1)
    Me.Controls.Add(Me.Command5)
    Me.Controls.Add(Me.Command4)
    Me.Controls.Add(Me.Command3)
    Me.Controls.Add(Me.Command2)
    Me.Controls.Add(Me.Command1)
    Me.Controls.Add(Me.Label3)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.ForeColor = System.Drawing.Color.Black
    Me.Location = New System.Drawing.Point(478, 30)
    Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "Form22"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "ＦＦＴ"
    Me.Frame1.ResumeLayout(False)
    Me.Frame1.PerformLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
  Friend WithEvents Button2 As System.Windows.Forms.Button
#End Region 
End Class
