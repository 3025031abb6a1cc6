Option Strict Off
Option Explicit On
''' <summary>The drawing window of the contour window (Form10), which draws on PictureBox1.</summary>
Friend Class Form11
    Inherits System.Windows.Forms.Form

    Private Sub Form11_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If FlagEJ = 2 Then Me.Text = "等高線"
    End Sub
End Class
