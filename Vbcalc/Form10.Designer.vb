<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form10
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
	Public WithEvents Check2 As System.Windows.Forms.CheckBox
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents Command6 As System.Windows.Forms.Button
	Public WithEvents Command5 As System.Windows.Forms.Button
	Public WithEvents Command4 As System.Windows.Forms.Button
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents Text9 As System.Windows.Forms.TextBox
	Public WithEvents Text8 As System.Windows.Forms.TextBox
	Public WithEvents Text7 As System.Windows.Forms.TextBox
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents Text6 As System.Windows.Forms.TextBox
	Public WithEvents Text5 As System.Windows.Forms.TextBox
	Public WithEvents Text4 As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Check2 = New System.Windows.Forms.CheckBox
		Me.Check1 = New System.Windows.Forms.CheckBox
		Me.Command6 = New System.Windows.Forms.Button
		Me.Command5 = New System.Windows.Forms.Button
		Me.Command4 = New System.Windows.Forms.Button
		Me.Command3 = New System.Windows.Forms.Button
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Text9 = New System.Windows.Forms.TextBox
		Me.Text8 = New System.Windows.Forms.TextBox
		Me.Text7 = New System.Windows.Forms.TextBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Text6 = New System.Windows.Forms.TextBox
		Me.Text5 = New System.Windows.Forms.TextBox
		Me.Text4 = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Text3 = New System.Windows.Forms.TextBox
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Button1 = New System.Windows.Forms.Button
		Me.Button2 = New System.Windows.Forms.Button
		Me.CheckBox1 = New System.Windows.Forms.CheckBox
		Me.Frame4.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Check2
		'
		Me.Check2.BackColor = System.Drawing.SystemColors.Control
		Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check2.Location = New System.Drawing.Point(159, 196)
		Me.Check2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Check2.Name = "Check2"
		Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check2.Size = New System.Drawing.Size(46, 17)
		Me.Check2.TabIndex = 27
		Me.Check2.Text = "Print"
		Me.Check2.UseVisualStyleBackColor = false
		'
		'Check1
		'
		Me.Check1.BackColor = System.Drawing.SystemColors.Control
		Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check1.Location = New System.Drawing.Point(217, 74)
		Me.Check1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Check1.Name = "Check1"
		Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check1.Size = New System.Drawing.Size(56, 17)
		Me.Check1.TabIndex = 10
		Me.Check1.Text = "Color"
		Me.Check1.UseVisualStyleBackColor = false
		'
		'Command6
		'
		Me.Command6.BackColor = System.Drawing.SystemColors.Control
		Me.Command6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command6.Location = New System.Drawing.Point(280, 74)
		Me.Command6.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command6.Name = "Command6"
		Me.Command6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command6.Size = New System.Drawing.Size(49, 20)
		Me.Command6.TabIndex = 9
		Me.Command6.Text = "Color"
		Me.Command6.UseVisualStyleBackColor = false
		'
		'Command5
		'
		Me.Command5.BackColor = System.Drawing.SystemColors.Control
		Me.Command5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command5.Location = New System.Drawing.Point(280, 44)
		Me.Command5.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command5.Name = "Command5"
		Me.Command5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command5.Size = New System.Drawing.Size(49, 20)
		Me.Command5.TabIndex = 8
		Me.Command5.Text = "Hide"
		Me.Command5.UseVisualStyleBackColor = false
		'
		'Command4
		'
		Me.Command4.BackColor = System.Drawing.SystemColors.Control
		Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command4.Location = New System.Drawing.Point(280, 16)
		Me.Command4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command4.Name = "Command4"
		Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command4.Size = New System.Drawing.Size(49, 20)
		Me.Command4.TabIndex = 7
		Me.Command4.Text = "Cube"
		Me.Command4.UseVisualStyleBackColor = false
		'
		'Command3
		'
		Me.Command3.BackColor = System.Drawing.SystemColors.Control
		Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command3.Location = New System.Drawing.Point(217, 44)
		Me.Command3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command3.Name = "Command3"
		Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command3.Size = New System.Drawing.Size(49, 20)
		Me.Command3.TabIndex = 6
		Me.Command3.Text = "Plot"
		Me.Command3.UseVisualStyleBackColor = false
		'
		'Command2
		'
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(274, 192)
		Me.Command2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(49, 20)
		Me.Command2.TabIndex = 5
		Me.Command2.Text = "Close"
		Me.Command2.UseVisualStyleBackColor = false
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(217, 16)
		Me.Command1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(49, 20)
		Me.Command1.TabIndex = 4
		Me.Command1.Text = "Calc"
		Me.Command1.UseVisualStyleBackColor = false
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.SystemColors.Control
		Me.Frame4.Controls.Add(Me.Label5)
		Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame4.Location = New System.Drawing.Point(217, 136)
		Me.Frame4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame4.Size = New System.Drawing.Size(112, 41)
		Me.Frame4.TabIndex = 3
		Me.Frame4.TabStop = false
		Me.Frame4.Text = "Min Max"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
		Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(22, 16)
		Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(68, 17)
		Me.Label5.TabIndex = 24
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.Text9)
		Me.Frame3.Controls.Add(Me.Text8)
		Me.Frame3.Controls.Add(Me.Text7)
		Me.Frame3.Controls.Add(Me.Label7)
		Me.Frame3.Controls.Add(Me.Label6)
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(15, 136)
		Me.Frame3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(183, 51)
		Me.Frame3.TabIndex = 2
		Me.Frame3.TabStop = false
		Me.Frame3.Text = "Plot Institute"
		'
		'Text9
		'
		Me.Text9.AcceptsReturn = true
		Me.Text9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.Text9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text9.Location = New System.Drawing.Point(144, 20)
		Me.Text9.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text9.MaxLength = 0
		Me.Text9.Name = "Text9"
		Me.Text9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text9.Size = New System.Drawing.Size(30, 19)
		Me.Text9.TabIndex = 19
		'
		'Text8
		'
		Me.Text8.AcceptsReturn = true
		Me.Text8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.Text8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text8.Location = New System.Drawing.Point(67, 20)
		Me.Text8.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text8.MaxLength = 0
		Me.Text8.Name = "Text8"
		Me.Text8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text8.Size = New System.Drawing.Size(40, 19)
		Me.Text8.TabIndex = 18
		'
		'Text7
		'
		Me.Text7.AcceptsReturn = true
		Me.Text7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.Text7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text7.Location = New System.Drawing.Point(15, 20)
		Me.Text7.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text7.MaxLength = 0
		Me.Text7.Name = "Text7"
		Me.Text7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text7.Size = New System.Drawing.Size(40, 19)
		Me.Text7.TabIndex = 17
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(112, 20)
		Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(34, 26)
		Me.Label7.TabIndex = 26
		Me.Label7.Text = "Dist"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(55, 20)
		Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(16, 17)
		Me.Label6.TabIndex = 25
		Me.Label6.Text = "～"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.Text6)
		Me.Frame2.Controls.Add(Me.Text5)
		Me.Frame2.Controls.Add(Me.Text4)
		Me.Frame2.Controls.Add(Me.Label4)
		Me.Frame2.Controls.Add(Me.Label3)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(15, 71)
		Me.Frame2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(183, 51)
		Me.Frame2.TabIndex = 1
		Me.Frame2.TabStop = false
		Me.Frame2.Text = "Y Axis"
		'
		'Text6
		'
		Me.Text6.AcceptsReturn = true
		Me.Text6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.Text6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text6.Location = New System.Drawing.Point(144, 20)
		Me.Text6.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text6.MaxLength = 0
		Me.Text6.Name = "Text6"
		Me.Text6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text6.Size = New System.Drawing.Size(30, 19)
		Me.Text6.TabIndex = 16
		'
		'Text5
		'
		Me.Text5.AcceptsReturn = true
		Me.Text5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.Text5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text5.Location = New System.Drawing.Point(67, 20)
		Me.Text5.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text5.MaxLength = 0
		Me.Text5.Name = "Text5"
		Me.Text5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text5.Size = New System.Drawing.Size(40, 19)
		Me.Text5.TabIndex = 15
		'
		'Text4
		'
		Me.Text4.AcceptsReturn = true
		Me.Text4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.Text4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text4.Location = New System.Drawing.Point(15, 20)
		Me.Text4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text4.MaxLength = 0
		Me.Text4.Name = "Text4"
		Me.Text4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text4.Size = New System.Drawing.Size(40, 19)
		Me.Text4.TabIndex = 14
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(112, 20)
		Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(34, 26)
		Me.Label4.TabIndex = 23
		Me.Label4.Text = "Num"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(55, 20)
		Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(16, 17)
		Me.Label3.TabIndex = 22
		Me.Label3.Text = "～"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Text3)
		Me.Frame1.Controls.Add(Me.Text2)
		Me.Frame1.Controls.Add(Me.Text1)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(15, 8)
		Me.Frame1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(183, 51)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = false
		Me.Frame1.Text = "X Axis"
		'
		'Text3
		'
		Me.Text3.AcceptsReturn = true
		Me.Text3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.Text3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text3.Location = New System.Drawing.Point(144, 20)
		Me.Text3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text3.MaxLength = 0
		Me.Text3.Name = "Text3"
		Me.Text3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text3.Size = New System.Drawing.Size(30, 19)
		Me.Text3.TabIndex = 13
		'
		'Text2
		'
		Me.Text2.AcceptsReturn = true
		Me.Text2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text2.Location = New System.Drawing.Point(67, 20)
		Me.Text2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text2.MaxLength = 0
		Me.Text2.Name = "Text2"
		Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text2.Size = New System.Drawing.Size(40, 19)
		Me.Text2.TabIndex = 12
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = true
		Me.Text1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(15, 20)
		Me.Text1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(40, 19)
		Me.Text1.TabIndex = 11
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(112, 20)
		Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(34, 26)
		Me.Label2.TabIndex = 21
		Me.Label2.Text = "Num"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(52, 20)
		Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(16, 17)
		Me.Label1.TabIndex = 20
		Me.Label1.Text = "～"
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(274, 106)
		Me.Button1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(57, 20)
		Me.Button1.TabIndex = 28
		Me.Button1.Text = "ReadData"
		Me.Button1.UseVisualStyleBackColor = true
		'
		'Button2
		'
		Me.Button2.Location = New System.Drawing.Point(208, 106)
		Me.Button2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(57, 20)
		Me.Button2.TabIndex = 29
		Me.Button2.Text = "WriteData"
		Me.Button2.UseVisualStyleBackColor = true
		'
		'CheckBox1
		'
		Me.CheckBox1.AutoSize = true
		Me.CheckBox1.Location = New System.Drawing.Point(55, 196)
		Me.CheckBox1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.Size = New System.Drawing.Size(59, 16)
		Me.CheckBox1.TabIndex = 30
		Me.CheckBox1.Text = "NoLine"
		Me.CheckBox1.UseVisualStyleBackColor = true
		'
		'Form10
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(345, 222)
		Me.Controls.Add(Me.CheckBox1)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.Check2)
		Me.Controls.Add(Me.Check1)
		Me.Controls.Add(Me.Command6)
		Me.Controls.Add(Me.Command5)
		Me.Controls.Add(Me.Command4)
		Me.Controls.Add(Me.Command3)
		Me.Controls.Add(Me.Command2)
		Me.Controls.Add(Me.Command1)
		Me.Controls.Add(Me.Frame4)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.Color.Black
		Me.Location = New System.Drawing.Point(478, 31)
		Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "Form10"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Contour"
		Me.Frame4.ResumeLayout(false)
		Me.Frame3.ResumeLayout(false)
		Me.Frame3.PerformLayout
		Me.Frame2.ResumeLayout(false)
		Me.Frame2.PerformLayout
		Me.Frame1.ResumeLayout(false)
		Me.Frame1.PerformLayout
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents Button2 As System.Windows.Forms.Button
	Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
#End Region 
End Class
