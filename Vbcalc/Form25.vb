Option Strict Off
Option Explicit On
''' <summary>
''' The record-function window: the format, m and n of the loaded data, which Form23 writes, and
''' in Text1 the 1-based row that Form27 and Form22 read.
''' </summary>
Friend Class Form25
    Inherits System.Windows.Forms.Form

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Me.Hide()
    End Sub

    Private Sub Form25_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If FlagEJ = 2 Then
            Me.Text = "記録関数"
            Label5.Text = "行"
            Command1.Text = "中止"
        End If
    End Sub
End Class
