<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command3 As System.Windows.Forms.Button
    Public WithEvents Command4 As System.Windows.Forms.Button
    Public WithEvents Command5 As System.Windows.Forms.Button
    Public WithEvents Command6 As System.Windows.Forms.Button
    Public WithEvents Command7 As System.Windows.Forms.Button
    Public WithEvents Command8 As System.Windows.Forms.Button
    Public WithEvents Command9 As System.Windows.Forms.Button
    Public WithEvents Command10 As System.Windows.Forms.Button
    Public WithEvents Command11 As System.Windows.Forms.Button
    Public WithEvents Command12 As System.Windows.Forms.Button
    Public WithEvents Command13 As System.Windows.Forms.Button
    Public WithEvents Command14 As System.Windows.Forms.Button
    Public WithEvents Command15 As System.Windows.Forms.Button
    Public WithEvents Command16 As System.Windows.Forms.Button
    Public WithEvents Command17 As System.Windows.Forms.Button
    Public WithEvents Command18 As System.Windows.Forms.Button
    Public WithEvents Command19 As System.Windows.Forms.Button
    Public WithEvents Command20 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Command1 = New System.Windows.Forms.Button
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command3 = New System.Windows.Forms.Button
        Me.Command4 = New System.Windows.Forms.Button
        Me.Command5 = New System.Windows.Forms.Button
        Me.Command6 = New System.Windows.Forms.Button
        Me.Command7 = New System.Windows.Forms.Button
        Me.Command8 = New System.Windows.Forms.Button
        Me.Command9 = New System.Windows.Forms.Button
        Me.Command10 = New System.Windows.Forms.Button
        Me.Command11 = New System.Windows.Forms.Button
        Me.Command12 = New System.Windows.Forms.Button
        Me.Command13 = New System.Windows.Forms.Button
        Me.Command14 = New System.Windows.Forms.Button
        Me.Command15 = New System.Windows.Forms.Button
        Me.Command16 = New System.Windows.Forms.Button
        Me.Command17 = New System.Windows.Forms.Button
        Me.Command18 = New System.Windows.Forms.Button
        Me.Command19 = New System.Windows.Forms.Button
        Me.Command20 = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.Text1)
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(322, 48)
        Me.Frame1.TabIndex = 20
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Function"
        '
        'Text1
        '
        Me.Text1.BackColor = System.Drawing.Color.White
        Me.Text1.Location = New System.Drawing.Point(8, 18)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(306, 19)
        Me.Text1.TabIndex = 0
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Location = New System.Drawing.Point(8, 60)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(322, 44)
        Me.Frame2.TabIndex = 21
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Answer"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(306, 19)
        '
        'Command1
        '
        Me.Command1.Location = New System.Drawing.Point(8, 110)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(62, 24)
        Me.Command1.TabIndex = 1
        Me.Command1.Text = "Calc"
        '
        'Command2
        '
        Me.Command2.Location = New System.Drawing.Point(73, 110)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(62, 24)
        Me.Command2.TabIndex = 2
        Me.Command2.Text = "Graph"
        '
        'Command3
        '
        Me.Command3.Location = New System.Drawing.Point(138, 110)
        Me.Command3.Name = "Command3"
        Me.Command3.Size = New System.Drawing.Size(62, 24)
        Me.Command3.TabIndex = 3
        Me.Command3.Text = "List"
        '
        'Command4
        '
        Me.Command4.Location = New System.Drawing.Point(203, 110)
        Me.Command4.Name = "Command4"
        Me.Command4.Size = New System.Drawing.Size(62, 24)
        Me.Command4.TabIndex = 4
        Me.Command4.Text = "Rec"
        '
        'Command5
        '
        Me.Command5.Location = New System.Drawing.Point(268, 110)
        Me.Command5.Name = "Command5"
        Me.Command5.Size = New System.Drawing.Size(62, 24)
        Me.Command5.TabIndex = 5
        Me.Command5.Text = "Clear"
        '
        'Command6
        '
        Me.Command6.Location = New System.Drawing.Point(8, 138)
        Me.Command6.Name = "Command6"
        Me.Command6.Size = New System.Drawing.Size(62, 24)
        Me.Command6.TabIndex = 6
        Me.Command6.Text = "End"
        '
        'Command7
        '
        Me.Command7.Location = New System.Drawing.Point(73, 138)
        Me.Command7.Name = "Command7"
        Me.Command7.Size = New System.Drawing.Size(62, 24)
        Me.Command7.TabIndex = 7
        Me.Command7.Text = "Integ"
        '
        'Command8
        '
        Me.Command8.Location = New System.Drawing.Point(138, 138)
        Me.Command8.Name = "Command8"
        Me.Command8.Size = New System.Drawing.Size(62, 24)
        Me.Command8.TabIndex = 8
        Me.Command8.Text = "Help"
        '
        'Command9
        '
        Me.Command9.Location = New System.Drawing.Point(203, 138)
        Me.Command9.Name = "Command9"
        Me.Command9.Size = New System.Drawing.Size(62, 24)
        Me.Command9.TabIndex = 9
        Me.Command9.Text = "Diff"
        '
        'Command10
        '
        Me.Command10.Location = New System.Drawing.Point(268, 138)
        Me.Command10.Name = "Command10"
        Me.Command10.Size = New System.Drawing.Size(62, 24)
        Me.Command10.TabIndex = 10
        Me.Command10.Text = "Inter"
        '
        'Command11
        '
        Me.Command11.Location = New System.Drawing.Point(8, 166)
        Me.Command11.Name = "Command11"
        Me.Command11.Size = New System.Drawing.Size(62, 24)
        Me.Command11.TabIndex = 11
        Me.Command11.Text = "Contr"
        '
        'Command12
        '
        Me.Command12.Location = New System.Drawing.Point(73, 166)
        Me.Command12.Name = "Command12"
        Me.Command12.Size = New System.Drawing.Size(62, 24)
        Me.Command12.TabIndex = 12
        Me.Command12.Text = "Edit"
        '
        'Command13
        '
        Me.Command13.Location = New System.Drawing.Point(138, 166)
        Me.Command13.Name = "Command13"
        Me.Command13.Size = New System.Drawing.Size(62, 24)
        Me.Command13.TabIndex = 13
        Me.Command13.Text = "Simult"
        '
        'Command14
        '
        Me.Command14.Location = New System.Drawing.Point(203, 166)
        Me.Command14.Name = "Command14"
        Me.Command14.Size = New System.Drawing.Size(62, 24)
        Me.Command14.TabIndex = 14
        Me.Command14.Text = "Delay"
        '
        'Command15
        '
        Me.Command15.Location = New System.Drawing.Point(268, 166)
        Me.Command15.Name = "Command15"
        Me.Command15.Size = New System.Drawing.Size(62, 24)
        Me.Command15.TabIndex = 15
        Me.Command15.Text = "Wave"
        '
        'Command16
        '
        Me.Command16.Location = New System.Drawing.Point(8, 194)
        Me.Command16.Name = "Command16"
        Me.Command16.Size = New System.Drawing.Size(62, 24)
        Me.Command16.TabIndex = 16
        Me.Command16.Text = "Matrix"
        '
        'Command17
        '
        Me.Command17.Location = New System.Drawing.Point(73, 194)
        Me.Command17.Name = "Command17"
        Me.Command17.Size = New System.Drawing.Size(62, 24)
        Me.Command17.TabIndex = 17
        Me.Command17.Text = "FFT"
        '
        'Command18
        '
        Me.Command18.Location = New System.Drawing.Point(138, 194)
        Me.Command18.Name = "Command18"
        Me.Command18.Size = New System.Drawing.Size(62, 24)
        Me.Command18.TabIndex = 18
        Me.Command18.Text = "Load"
        '
        'Command19
        '
        Me.Command19.Location = New System.Drawing.Point(203, 194)
        Me.Command19.Name = "Command19"
        Me.Command19.Size = New System.Drawing.Size(62, 24)
        Me.Command19.TabIndex = 19
        Me.Command19.Text = "Stat"
        '
        'Command20
        '
        Me.Command20.Location = New System.Drawing.Point(268, 194)
        Me.Command20.Name = "Command20"
        Me.Command20.Size = New System.Drawing.Size(62, 24)
        Me.Command20.TabIndex = 20
        Me.Command20.Text = "Prime"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(338, 224)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command3)
        Me.Controls.Add(Me.Command4)
        Me.Controls.Add(Me.Command5)
        Me.Controls.Add(Me.Command6)
        Me.Controls.Add(Me.Command7)
        Me.Controls.Add(Me.Command8)
        Me.Controls.Add(Me.Command9)
        Me.Controls.Add(Me.Command10)
        Me.Controls.Add(Me.Command11)
        Me.Controls.Add(Me.Command12)
        Me.Controls.Add(Me.Command13)
        Me.Controls.Add(Me.Command14)
        Me.Controls.Add(Me.Command15)
        Me.Controls.Add(Me.Command16)
        Me.Controls.Add(Me.Command17)
        Me.Controls.Add(Me.Command18)
        Me.Controls.Add(Me.Command19)
        Me.Controls.Add(Me.Command20)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "VBCALC"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
