Option Strict Off
Option Explicit On
Friend Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' UserError calls Show again while this window is open, so the message is set on every Show.
    ''' </summary>
    Public Shadows Sub Show()
        Label1.Text = Umsg
        MyBase.Show()
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Me.Close()
    End Sub

    Private Sub Form3_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If FlagEJ = 2 Then Me.Text = "エラー"
    End Sub
End Class
