Option Strict Off
Option Explicit On
''' <summary>
''' Colour options of the contour window: each option sets its colour flag to 1 and the others to
''' -1. Option3, green, is the default that Form10 sets.
''' </summary>
Friend Class Form19
    Inherits System.Windows.Forms.Form

    Private Sub Option_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option1.CheckedChanged, Option2.CheckedChanged, Option3.CheckedChanged, Option4.CheckedChanged, Option5.CheckedChanged
        If Not eventSender.Checked Then Exit Sub
        RedFlag = If(Option1.Checked, 1, -1)
        YellowFlag = If(Option2.Checked, 1, -1)
        GreenFlag = If(Option3.Checked, 1, -1)
        BlueFlag = If(Option4.Checked, 1, -1)
        RGBFlag = If(Option5.Checked, 1, -1)
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Me.Close()
    End Sub

    Private Sub Form19_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If FlagEJ = 2 Then
            Me.Text = "色"
            Option1.Text = "赤"
            Option2.Text = "黄"
            Option3.Text = "緑"
            Option4.Text = "青"
            Command1.Text = "中止"
        End If
    End Sub
End Class
