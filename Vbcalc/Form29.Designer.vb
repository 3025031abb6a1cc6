<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form29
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
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.List1 = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Command1 = New System.Windows.Forms.Button
        Me.Command2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'List1
        '
        Me.List1.HorizontalScrollbar = True
        Me.List1.IntegralHeight = False
        Me.List1.Location = New System.Drawing.Point(8, 8)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(304, 200)
        Me.List1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 218)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.Text = "File name"
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(72, 216)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(240, 19)
        Me.Text1.TabIndex = 1
        '
        'Command1
        '
        Me.Command1.Location = New System.Drawing.Point(176, 242)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(64, 22)
        Me.Command1.TabIndex = 2
        Me.Command1.Text = "Save"
        '
        'Command2
        '
        Me.Command2.Location = New System.Drawing.Point(248, 242)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(64, 22)
        Me.Command2.TabIndex = 3
        Me.Command2.Text = "Close"
        '
        'Form29
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 272)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.Command2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form29"
        Me.Text = "Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
