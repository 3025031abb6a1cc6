Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form27
#Region "Windows フォーム デザイナーで必要です。"
    Inherits System.Windows.Forms.Form
#End Region
#Region "Windows フォーム デザイナーで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナーで必要です。
		InitializeComponent()
	End Sub
    'フォームは、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Option2 As System.Windows.Forms.RadioButton
	Public WithEvents Option1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents Command4 As System.Windows.Forms.Button
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Text8 As System.Windows.Forms.TextBox
	Public WithEvents Text7 As System.Windows.Forms.TextBox
	Public WithEvents Text6 As System.Windows.Forms.TextBox
	Public WithEvents Text5 As System.Windows.Forms.TextBox
	Public WithEvents Text4 As System.Windows.Forms.TextBox
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Option2 = New System.Windows.Forms.RadioButton
		Me.Option1 = New System.Windows.Forms.RadioButton
		Me.Check1 = New System.Windows.Forms.CheckBox
		Me.Command4 = New System.Windows.Forms.Button
		Me.Command3 = New System.Windows.Forms.Button
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.Text8 = New System.Windows.Forms.TextBox
		Me.Text7 = New System.Windows.Forms.TextBox
		Me.Text6 = New System.Windows.Forms.TextBox
		Me.Text5 = New System.Windows.Forms.TextBox
		Me.Text4 = New System.Windows.Forms.TextBox
		Me.Text3 = New System.Windows.Forms.TextBox
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Option2)
		Me.Frame1.Controls.Add(Option1)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(188, 104)
		Me.Frame1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(83, 81)
		Me.Frame1.TabIndex = 21
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Danger Rate"
		Me.Option2.BackColor = System.Drawing.SystemColors.Control
		Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option2.Location = New System.Drawing.Point(22, 48)
		Me.Option2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Option2.Name = "Option2"
		Me.Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option2.Size = New System.Drawing.Size(46, 17)
		Me.Option2.TabIndex = 23
		Me.Option2.TabStop = True
		Me.Option2.Text = "1 %"
		Me.Option2.UseVisualStyleBackColor = False
		Me.Option1.BackColor = System.Drawing.SystemColors.Control
		Me.Option1.Checked = True
		Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.Location = New System.Drawing.Point(22, 24)
		Me.Option1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Option1.Name = "Option1"
		Me.Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option1.Size = New System.Drawing.Size(46, 17)
		Me.Option1.TabIndex = 22
		Me.Option1.TabStop = True
		Me.Option1.Text = "5 %"
		Me.Option1.UseVisualStyleBackColor = False
		Me.Check1.BackColor = System.Drawing.SystemColors.Control
		Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check1.Location = New System.Drawing.Point(180, 200)
		Me.Check1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Check1.Name = "Check1"
		Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check1.Size = New System.Drawing.Size(98, 17)
		Me.Check1.TabIndex = 20
		Me.Check1.Text = "Record Function"
		Me.Check1.UseVisualStyleBackColor = False
		Me.Command4.BackColor = System.Drawing.SystemColors.Control
		Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command4.Location = New System.Drawing.Point(98, 152)
		Me.Command4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command4.Name = "Command4"
		Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command4.Size = New System.Drawing.Size(53, 20)
		Me.Command4.TabIndex = 19
		Me.Command4.Text = "Close"
		Me.Command4.UseVisualStyleBackColor = False
		Me.Command3.BackColor = System.Drawing.SystemColors.Control
		Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command3.Location = New System.Drawing.Point(30, 152)
		Me.Command3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command3.Name = "Command3"
		Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command3.Size = New System.Drawing.Size(53, 20)
		Me.Command3.TabIndex = 18
		Me.Command3.Text = "Kai"
		Me.Command3.UseVisualStyleBackColor = False
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(98, 120)
		Me.Command2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(53, 20)
		Me.Command2.TabIndex = 17
		Me.Command2.Text = "F"
		Me.Command2.UseVisualStyleBackColor = False
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(30, 120)
		Me.Command1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(53, 20)
		Me.Command1.TabIndex = 16
		Me.Command1.Text = "t"
		Me.Command1.UseVisualStyleBackColor = False
		Me.Text8.AcceptsReturn = True
		Me.Text8.BackColor = System.Drawing.Color.FromARGB(192, 255, 255)
		Me.Text8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text8.Location = New System.Drawing.Point(240, 256)
		Me.Text8.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text8.MaxLength = 0
		Me.Text8.Name = "Text8"
		Me.Text8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text8.Size = New System.Drawing.Size(47, 19)
		Me.Text8.TabIndex = 15
		Me.Text7.AcceptsReturn = True
		Me.Text7.BackColor = System.Drawing.Color.FromARGB(192, 255, 255)
		Me.Text7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text7.Location = New System.Drawing.Point(172, 256)
		Me.Text7.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text7.MaxLength = 0
		Me.Text7.Name = "Text7"
		Me.Text7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text7.Size = New System.Drawing.Size(47, 19)
		Me.Text7.TabIndex = 13
		Me.Text6.AcceptsReturn = True
		Me.Text6.BackColor = System.Drawing.Color.FromARGB(192, 255, 255)
		Me.Text6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text6.Location = New System.Drawing.Point(240, 64)
		Me.Text6.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text6.MaxLength = 0
		Me.Text6.Name = "Text6"
		Me.Text6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text6.Size = New System.Drawing.Size(39, 19)
		Me.Text6.TabIndex = 12
		Me.Text5.AcceptsReturn = True
		Me.Text5.BackColor = System.Drawing.Color.FromARGB(192, 255, 255)
		Me.Text5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text5.Location = New System.Drawing.Point(165, 64)
		Me.Text5.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text5.MaxLength = 0
		Me.Text5.Name = "Text5"
		Me.Text5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text5.Size = New System.Drawing.Size(62, 19)
		Me.Text5.TabIndex = 9
		Me.Text4.AcceptsReturn = True
		Me.Text4.BackColor = System.Drawing.Color.FromARGB(192, 255, 255)
		Me.Text4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text4.Location = New System.Drawing.Point(90, 64)
		Me.Text4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text4.MaxLength = 0
		Me.Text4.Name = "Text4"
		Me.Text4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text4.Size = New System.Drawing.Size(62, 19)
		Me.Text4.TabIndex = 8
		Me.Text3.AcceptsReturn = True
		Me.Text3.BackColor = System.Drawing.Color.FromARGB(192, 255, 255)
		Me.Text3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text3.Location = New System.Drawing.Point(240, 32)
		Me.Text3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text3.MaxLength = 0
		Me.Text3.Name = "Text3"
		Me.Text3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text3.Size = New System.Drawing.Size(39, 19)
		Me.Text3.TabIndex = 7
		Me.Text2.AcceptsReturn = True
		Me.Text2.BackColor = System.Drawing.Color.FromARGB(192, 255, 255)
		Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text2.Location = New System.Drawing.Point(165, 32)
		Me.Text2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text2.MaxLength = 0
		Me.Text2.Name = "Text2"
		Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text2.Size = New System.Drawing.Size(62, 19)
		Me.Text2.TabIndex = 6
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.Color.FromARGB(192, 255, 255)
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(90, 32)
		Me.Text1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(62, 19)
		Me.Text1.TabIndex = 5
		Me.Label8.BackColor = System.Drawing.Color.FromARGB(255, 224, 192)
		Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 224)
		Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(151, 33)
		Me.Label8.TabIndex = 14
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.Color.Red
		Me.Label7.Location = New System.Drawing.Point(240, 224)
		Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(61, 25)
		Me.Label7.TabIndex = 11
		Me.Label7.Text = "Theoretical Value"
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.Color.Red
		Me.Label6.Location = New System.Drawing.Point(172, 224)
		Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(53, 25)
		Me.Label6.TabIndex = 10
		Me.Label6.Text = "Computing Value"
		Me.Label5.BackColor = System.Drawing.Color.FromARGB(192, 255, 192)
		Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(15, 64)
		Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(60, 17)
		Me.Label5.TabIndex = 4
		Me.Label5.Text = "Sample"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.Color.Red
		Me.Label4.Location = New System.Drawing.Point(248, 8)
		Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(36, 17)
		Me.Label4.TabIndex = 3
		Me.Label4.Text = "Count"
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.Color.Red
		Me.Label3.Location = New System.Drawing.Point(172, 0)
		Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(54, 25)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "Standard deviation"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.Color.Red
		Me.Label2.Location = New System.Drawing.Point(98, 8)
		Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(50, 17)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "Average"
		Me.Label1.BackColor = System.Drawing.Color.FromARGB(192, 255, 192)
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(15, 32)
		Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(60, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Population"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(309, 292)
		Me.Controls.Add(Frame1)
		Me.Controls.Add(Check1)
		Me.Controls.Add(Command4)
		Me.Controls.Add(Command3)
		Me.Controls.Add(Command2)
		Me.Controls.Add(Command1)
		Me.Controls.Add(Text8)
		Me.Controls.Add(Text7)
		Me.Controls.Add(Text6)
		Me.Controls.Add(Text5)
		Me.Controls.Add(Text4)
		Me.Controls.Add(Text3)
		Me.Controls.Add(Text2)
		Me.Controls.Add(Text1)
		Me.Controls.Add(Label8)
		Me.Controls.Add(Label7)
		Me.Controls.Add(Label6)
		Me.Controls.Add(Label5)
		Me.Controls.Add(Label4)
		Me.Controls.Add(Label3)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.Color.Black
		Me.Location = New System.Drawing.Point(28, 305)
		Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
		Me.MaximizeBox = False
		Me.Name = "Form27"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Test"
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
