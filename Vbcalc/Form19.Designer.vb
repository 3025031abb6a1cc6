<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form19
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
    Public WithEvents Option1 As System.Windows.Forms.RadioButton
    Public WithEvents Option2 As System.Windows.Forms.RadioButton
    Public WithEvents Option3 As System.Windows.Forms.RadioButton
    Public WithEvents Option4 As System.Windows.Forms.RadioButton
    Public WithEvents Option5 As System.Windows.Forms.RadioButton
    Public WithEvents Command1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Option1 = New System.Windows.Forms.RadioButton
        Me.Option2 = New System.Windows.Forms.RadioButton
        Me.Option3 = New System.Windows.Forms.RadioButton
        Me.Option4 = New System.Windows.Forms.RadioButton
        Me.Option5 = New System.Windows.Forms.RadioButton
        Me.Command1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Option1
        '
        Me.Option1.Location = New System.Drawing.Point(8, 8)
        Me.Option1.Name = "Option1"
        Me.Option1.Size = New System.Drawing.Size(96, 20)
        Me.Option1.TabIndex = 0
        Me.Option1.Text = "Red"
        '
        'Option2
        '
        Me.Option2.Location = New System.Drawing.Point(8, 30)
        Me.Option2.Name = "Option2"
        Me.Option2.Size = New System.Drawing.Size(96, 20)
        Me.Option2.TabIndex = 1
        Me.Option2.Text = "Yellow"
        '
        'Option3
        '
        Me.Option3.Location = New System.Drawing.Point(8, 52)
        Me.Option3.Name = "Option3"
        Me.Option3.Size = New System.Drawing.Size(96, 20)
        Me.Option3.TabIndex = 2
        Me.Option3.Checked = True
        Me.Option3.Text = "Green"
        '
        'Option4
        '
        Me.Option4.Location = New System.Drawing.Point(8, 74)
        Me.Option4.Name = "Option4"
        Me.Option4.Size = New System.Drawing.Size(96, 20)
        Me.Option4.TabIndex = 3
        Me.Option4.Text = "Blue"
        '
        'Option5
        '
        Me.Option5.Location = New System.Drawing.Point(8, 96)
        Me.Option5.Name = "Option5"
        Me.Option5.Size = New System.Drawing.Size(96, 20)
        Me.Option5.TabIndex = 4
        Me.Option5.Text = "RGB"
        '
        'Command1
        '
        Me.Command1.Location = New System.Drawing.Point(24, 120)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(64, 22)
        Me.Command1.TabIndex = 5
        Me.Command1.Text = "Close"
        '
        'Form19
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(112, 150)
        Me.Controls.Add(Me.Option1)
        Me.Controls.Add(Me.Option2)
        Me.Controls.Add(Me.Option3)
        Me.Controls.Add(Me.Option4)
        Me.Controls.Add(Me.Option5)
        Me.Controls.Add(Me.Command1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form19"
        Me.Text = "Color"
        Me.ResumeLayout(False)

    End Sub
End Class
