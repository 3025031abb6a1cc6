<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form23
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Text5 As System.Windows.Forms.TextBox
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Text4 As System.Windows.Forms.TextBox
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents Dir1 As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Text5 = New System.Windows.Forms.TextBox
		Me.Check1 = New System.Windows.Forms.CheckBox
		Me.Command3 = New System.Windows.Forms.Button
		Me.Text4 = New System.Windows.Forms.TextBox
		Me.Text3 = New System.Windows.Forms.TextBox
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
		Me.Dir1 = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
		Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'Text5
		'
		Me.Text5.AcceptsReturn = True
		Me.Text5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Text5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text5.Location = New System.Drawing.Point(90, 200)
		Me.Text5.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text5.MaxLength = 0
		Me.Text5.Name = "Text5"
		Me.Text5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text5.Size = New System.Drawing.Size(137, 19)
		Me.Text5.TabIndex = 12
		'
		'Check1
		'
		Me.Check1.BackColor = System.Drawing.SystemColors.Control
		Me.Check1.Checked = True
		Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check1.Location = New System.Drawing.Point(22, 200)
		Me.Check1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Check1.Name = "Check1"
		Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check1.Size = New System.Drawing.Size(56, 17)
		Me.Check1.TabIndex = 11
		Me.Check1.Text = "Select"
		Me.Check1.UseVisualStyleBackColor = False
		'
		'Command3
		'
		Me.Command3.BackColor = System.Drawing.SystemColors.Control
		Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command3.Location = New System.Drawing.Point(248, 200)
		Me.Command3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command3.Name = "Command3"
		Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command3.Size = New System.Drawing.Size(46, 20)
		Me.Command3.TabIndex = 10
		Me.Command3.Text = "Graph"
		Me.Command3.UseVisualStyleBackColor = False
		'
		'Text4
		'
		Me.Text4.AcceptsReturn = True
		Me.Text4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Text4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text4.Location = New System.Drawing.Point(322, 128)
		Me.Text4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text4.MaxLength = 0
		Me.Text4.Name = "Text4"
		Me.Text4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text4.Size = New System.Drawing.Size(39, 19)
		Me.Text4.TabIndex = 8
		'
		'Text3
		'
		Me.Text3.AcceptsReturn = True
		Me.Text3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Text3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text3.Location = New System.Drawing.Point(322, 80)
		Me.Text3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text3.MaxLength = 0
		Me.Text3.Name = "Text3"
		Me.Text3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text3.Size = New System.Drawing.Size(39, 19)
		Me.Text3.TabIndex = 7
		'
		'Text2
		'
		Me.Text2.AcceptsReturn = True
		Me.Text2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text2.Location = New System.Drawing.Point(322, 40)
		Me.Text2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text2.MaxLength = 0
		Me.Text2.Name = "Text2"
		Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text2.Size = New System.Drawing.Size(39, 19)
		Me.Text2.TabIndex = 6
		'
		'Command2
		'
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(315, 200)
		Me.Command2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(46, 20)
		Me.Command2.TabIndex = 5
		Me.Command2.Text = "Close"
		Me.Command2.UseVisualStyleBackColor = False
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(308, 8)
		Me.Command1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(46, 20)
		Me.Command1.TabIndex = 4
		Me.Command1.Text = "Load"
		Me.Command1.UseVisualStyleBackColor = False
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(165, 8)
		Me.Text1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(122, 19)
		Me.Text1.TabIndex = 3
		'
		'File1
		'
		Me.File1.BackColor = System.Drawing.SystemColors.Window
		Me.File1.Cursor = System.Windows.Forms.Cursors.Default
		Me.File1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.File1.FormattingEnabled = True
		Me.File1.Location = New System.Drawing.Point(165, 40)
		Me.File1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.File1.Name = "File1"
		Me.File1.Pattern = "*.*"
		Me.File1.Size = New System.Drawing.Size(144, 124)
		Me.File1.TabIndex = 2
		'
		'Dir1
		'
		Me.Dir1.BackColor = System.Drawing.SystemColors.Window
		Me.Dir1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Dir1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Dir1.FormattingEnabled = True
		Me.Dir1.IntegralHeight = False
		Me.Dir1.Location = New System.Drawing.Point(8, 40)
		Me.Dir1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Dir1.Name = "Dir1"
		Me.Dir1.Size = New System.Drawing.Size(144, 152)
		Me.Dir1.TabIndex = 1
		'
		'Drive1
		'
		Me.Drive1.BackColor = System.Drawing.SystemColors.Window
		Me.Drive1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Drive1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Drive1.FormattingEnabled = True
		Me.Drive1.Location = New System.Drawing.Point(8, 8)
		Me.Drive1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Drive1.Name = "Drive1"
		Me.Drive1.Size = New System.Drawing.Size(144, 20)
		Me.Drive1.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.Color.Red
		Me.Label1.Location = New System.Drawing.Point(330, 104)
		Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(23, 17)
		Me.Label1.TabIndex = 9
		Me.Label1.Text = "～"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Form23
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(376, 230)
		Me.Controls.Add(Me.Text5)
		Me.Controls.Add(Me.Check1)
		Me.Controls.Add(Me.Command3)
		Me.Controls.Add(Me.Text4)
		Me.Controls.Add(Me.Text3)
		Me.Controls.Add(Me.Text2)
		Me.Controls.Add(Me.Command2)
		Me.Controls.Add(Me.Command1)
		Me.Controls.Add(Me.Text1)
		Me.Controls.Add(Me.File1)
		Me.Controls.Add(Me.Dir1)
		Me.Controls.Add(Me.Drive1)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.Color.Black
		Me.Location = New System.Drawing.Point(482, 41)
		Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form23"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Load"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
