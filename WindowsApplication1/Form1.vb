''' <summary>
''' Shows a splash-style form that, about three seconds after loading, starts one of two external
''' programs based on the picture box image's resolution, then ends this application. If starting
''' fails, it stops the timer and shows an error box instead.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()

        Me.ActiveControl = Me.Button1
        Dim sc As Size = SystemInformation.PrimaryMonitorSize
        Dim ht As Integer = My.Computer.Screen.WorkingArea.Height
        Dim wd As Integer = My.Computer.Screen.WorkingArea.Width

        Dim fszpt As Single = Me.Font.Size
        Dim fszpx As Single = Me.Font.SizeInPoints

        Dim bxhres As Single = Me.PictureBox1.Image.HorizontalResolution
        Dim bxvres As Single = Me.PictureBox1.Image.VerticalResolution

        System.Threading.Thread.Sleep(1000)

        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 3000

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try

            ' CInt rounds the DPI: a 96 or 120 image picks the S or M program, and any other value
            ' falls back to S.
            Dim bxh As Integer = CInt(Me.PictureBox1.Image.HorizontalResolution)
            Select Case bxh
                Case 96
                    System.Diagnostics.Process.Start("vbcalcS.exe")
                    End
                Case 120
                    System.Diagnostics.Process.Start("vbcalcM.exe")
                    End
                Case Else
                    System.Diagnostics.Process.Start("vbcalcS.exe")
                    End
            End Select

        Catch
            ' Disabling first keeps later ticks from opening more error boxes while this one is
            ' open.
            Me.Timer1.Enabled = False
            MessageBox.Show("VBCALC起動プログラムがありません。", "エラー", MessageBoxButtons.OK)

        End Try

    End Sub

    ''' <summary>
    ''' End quits at once without closing forms normally.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        End

    End Sub

End Class
