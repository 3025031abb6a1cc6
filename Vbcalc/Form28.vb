''' <summary>
''' Draws a waterfall-style 3D plot of a two-dimensional array onto PictureBox1, with time rows
''' against frequency bins and each value shown as a level, using an oblique projection tilted by
''' AngleX and AngleY. XYZChart is the entry point and runs the steps in order. GraphXYZSet fixes
''' the angles and the projected box size, GraphXYZAxis2 draws the time axis, Graphic3DY draws each
''' projected row as a polyline, and GraphXYZAxis adds the frequency and level axes with labels. The
''' helpers share g, mypen, w, h, w0 and h0, so XYZChart must set these before any helper runs.
''' Button1 and the FlagStop check in the row loop let a long drawing be cut short.
''' </summary>
Friend Class Form28
	Inherits System.Windows.Forms.Form
	
	Dim valmin_x As Double
	Dim valmax_x As Double
	Dim interval_x As Double
	Dim valmin_y As Double
	Dim valmax_y As Double
	Dim interval_y As Double
	
	Dim eps As Double
	
	Dim high, wide, xmin, xmax, ymin, ymax, Cmax, Cmin As Double
	''' <summary>
	''' Pixel margins (h0, w0) and the drawable pixel height and width inside them (h, w), all set
	''' at the start of XYZChart.
	''' </summary>
	Dim h0, w0, h, w As Integer
	''' <summary>
	''' Projected height and width of the whole box in model units; every helper divides by them to
	''' map points into 0..1 before scaling by h and w.
	''' </summary>
	Dim chigh, cwide As Double
	
	''' <summary>
	''' Row step for XYZChart; Button1 keeps it at 1 or more.
	''' </summary>
	Dim Interval As Integer
	''' <summary>
	''' Button1 sets this to 1 to end the row loop in XYZChart; otherwise it holds -1 from Load or
	''' the stopper passed in.
	''' </summary>
	Dim FlagStop As Integer
	
	''' <summary>
	''' Called from Load only when FlagEJ is 2.
	''' </summary>
	Private Sub EnglishJapanese()
		Me.Text = "周波数分析"
		Command1.Text = "印刷"
		Command2.Text = "中止"
		Button1.Text = "表示間隔"
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		'----- PRINT -----
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
	
	Private Sub Form28_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If (FlagEJ = 2) Then
            EnglishJapanese()
        End If
        FlagStop = -1
        eps = 0.001
        Interval = 1

        ' Default tilt in degrees; GraphXYZSet converts it to radians on every chart.
        AngleX = 30
        AngleY = 20
    End Sub
    ''' <summary>
    ''' spectfft is the number of time rows and freqfft the number of frequency bins read from
    ''' data3D. A stopper of 1 makes the method return after computing the first row, with only the
    ''' time axis drawn.
    ''' </summary>
    Public Sub XYZChart(ByVal spectfft As Integer, ByVal freqfft As Integer, ByVal data3D(,) As Double, ByVal stopper As Integer)
		Dim i, j As Integer
        ' One row's projected x (zp) and height (zd) for each frequency bin.
        Dim zp(freqfft) As Double
        Dim zd(freqfft) As Double
        Dim cp As Double
        Dim fx, fy, fz As Double
        Dim min As Double
        Dim max As Double
        ' Any runtime error resumes at errexit, which sets FlagGraph and FlagEvent and releases g.
        On Error GoTo errl

        FlagStop = stopper

        Call GraphXYZSet()

        mypen = New System.Drawing.Pen(System.Drawing.Color.Blue, 1.0!)
        myFont = New System.Drawing.Font("Arial", 8)
        myBrush = New System.Drawing.SolidBrush(Color.Black)
        myBrush2 = New System.Drawing.SolidBrush(Color.Magenta)


        ' Drawing goes straight onto the control surface, so a later repaint of PictureBox1 erases
        ' it; Refresh clears the previous chart first.
        g = Me.PictureBox1.CreateGraphics
        PictureBox1.Refresh()

        h0 = 20
        w0 = 20
        h = PictureBox1.Height - 2 * h0
        w = PictureBox1.Width - 2 * w0

        ' Global minimum and maximum, so the level axis spans exactly the data range.
        min = data3D(0, 0)
        max = data3D(0, 0)
        For i = 0 To spectfft - 1
            For j = 0 To freqfft - 1
                If (data3D(i, j) < min) Then
                    min = data3D(i, j)
                End If
                If (data3D(i, j) > max) Then
                    max = data3D(i, j)
                End If
            Next
        Next


        Cmax = max
        Cmin = min

        valmin_x = 0
        valmax_x = 1
        valmin_y = 0
        valmax_y = 1


        ' Both axes are normalised to 0..1, so each step is 1/count; with spectfft 64, fx is 1/64
        ' of XLength.
        interval_x = (valmax_x - valmin_x) / (spectfft)
        interval_y = (valmax_y - valmin_y) / (freqfft)
        fx = XLength * interval_x / (valmax_x - valmin_x)
        fy = YLength * interval_y / (valmax_y - valmin_y)
        ' cp stays 0 when all values are equal, so every row is drawn flat on the floor instead of
        ' dividing by zero.
        If Cmax > Cmin Then cp = ZLength / (Cmax - Cmin)


        Call GraphXYZAxis2()

        ' GraphXYZAxis2 left a red pen in mypen, so the rows need blue set again.
        mypen = New System.Drawing.Pen(System.Drawing.Color.Blue, 1.0!)

        zp(0) = -YLength * Math.Cos(beta)
        zd(0) = YLength * Math.Sin(beta)
        ' Step is evaluated once when the loop starts, so a new Interval from Button1 applies only
        ' on the next call.
        For i = 0 To spectfft - 1 Step Interval
            For j = 0 To freqfft - 1
                ' Each step in j moves right and down along beta, and each step in i moves right
                ' and up along alph; the corner at i = 0, j = 0 sits at x = -YLength*cos(beta),
                ' which Graphic3DY adds back to reach the left margin.
                zp(j) = -YLength * Math.Cos(beta) + fy * Math.Cos(beta) * j + fx * Math.Cos(alph) * i
                zd(j) = YLength * Math.Sin(beta) - fy * Math.Sin(beta) * j + fx * Math.Sin(alph) * i

                ' Cmin stays on the floor and Cmax rises by ZLength.
                fz = cp * (data3D(i, j) - Cmin)
                zd(j) = zd(j) + fz
            Next

            ' The check runs before drawing, so the current row and the final axes are not drawn
            ' after a stop.
            If (FlagStop = 1) Then
                Exit Sub
            End If
            ' Lets Button1 and Command2 clicks run between rows.
            Application.DoEvents()
            Call Graphic3DY(spectfft, freqfft, zp, zd)

        Next i

        Call GraphXYZAxis()

        g.Dispose()
        Exit Sub
errl:
        Resume errexit
errexit:
        FlagGraph = -1
        FlagEvent = 1
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Draws one row as freqfft-1 segments. Height is measured down from chigh, so y = h*|yp -
    ''' chigh|/chigh + h0. For example, with h = 360, yp = 0.342 and chigh = 1.842, y = 360*0.814 +
    ''' 20, about 313.
    ''' </summary>
    Private Sub Graphic3DY(ByVal spectfft As Integer, ByVal freqfft As Integer, ByVal xp() As Double, ByVal yp() As Double)
        Dim i As Integer
        Dim xs, ys As Double
        Dim xe, ye As Double

        Dim px1, py1, px2, py2 As Integer

        Dim cx As Double = YLength * Math.Cos(beta)
        Dim cy As Double = YLength * Math.Sin(beta)

        For i = 0 To freqfft - 2
            xs = xp(i) + cx
            ys = -(yp(i) - chigh)
            xe = xp(i + 1) + cx
            ye = -(yp(i + 1) - chigh)
            xs = xs / cwide
            ys = -ys / chigh
            xe = xe / cwide
            ye = -ye / chigh
            ' Math.Abs folds points outside the box back inside instead of clipping them.
            px1 = CInt(Math.Abs(w * xs) + w0)
            py1 = CInt(Math.Abs(h * ys) + h0)
            px2 = CInt(Math.Abs(w * xe) + w0)
            py2 = CInt(Math.Abs(h * ye) + h0)
            g.DrawLine(mypen, px1, py1, px2, py2)
        Next i

    End Sub

    ''' <summary>
    ''' Lengths are fixed at 1, so every chart is built in a unit cube.
    ''' </summary>
    Private Sub GraphXYZSet()
        alph = 2 * pi * (AngleX / 360)
        beta = 2 * pi * (AngleY / 360)

        XLength = 1
        YLength = 1
        ZLength = 1

        ' Height adds the level axis to the rise of both ground axes, and width adds their
        ' horizontal runs. With 30 and 20 degrees these come to about 1.842 and 1.806.
        chigh = ZLength + XLength * Math.Sin(alph) + YLength * Math.Sin(beta)
        cwide = XLength * Math.Cos(alph) + YLength * Math.Cos(beta)

    End Sub

    ''' <summary>
    ''' Draws only the time axis, and does so before the rows so the curves lie over it. The line
    ''' runs in red from the origin (ox, oz) to 1.3 XLength along alph, 30% past the last row.
    ''' </summary>
    Private Sub GraphXYZAxis2()
        Dim a, b, c, d, e, f, i, j, k, l, m, n As Double
        Dim p1x, p1y, p2x, p2y As Integer
        Dim x0D As Double = 0
        Dim z0D As Double = 0
        Dim xD As Double
        Dim yD As Double

        Dim x0L As Double
        Dim z0L As Double
        Dim xL As Double
        Dim yL As Double
        Dim ox, oz As Double


        xD = YLength * Math.Cos(beta) 'y軸の回転
        yD = YLength * Math.Sin(beta)

        x0L = x0D + xD
        z0L = z0D + chigh
        xL = XLength * Math.Cos(alph) 'x軸の回転
        yL = XLength * Math.Sin(alph)

        a = x0L + xL
        b = z0L - yL

        c = x0L / cwide
        d = -z0L / chigh
        e = a / cwide
        f = -b / chigh

        p1x = CInt(Math.Abs(w * c) + w0)
        p1y = CInt(Math.Abs(h * d) + h0)
        p2x = CInt(Math.Abs(w * e) + w0)
        p2y = CInt(Math.Abs(h * f) + h0)
        mypen = New System.Drawing.Pen(System.Drawing.Color.Red, 2.0!)

        ' ox is 0 and oz is chigh - YLength*sin(beta), which is the same screen point as row 0,
        ' bin 0 at the floor.
        ox = x0L - xD
        oz = z0L - yD
        i = ox / cwide
        j = -oz / chigh

        p1x = CInt(Math.Abs(w * c) + w0)
        p1y = CInt(Math.Abs(h * d) + h0)
        p2x = CInt(Math.Abs(w * i) + w0)
        p2y = CInt(Math.Abs(h * j) + h0)

        k = ox + 1.3 * XLength * Math.Cos(alph)
        l = oz - 1.3 * XLength * Math.Sin(alph)

        m = k / cwide
        n = -l / chigh

        p1x = CInt(Math.Abs(w * e) + w0)
        p1y = CInt(Math.Abs(h * f) + h0)
        p2x = CInt(Math.Abs(w * m) + w0)
        p2y = CInt(Math.Abs(h * n) + h0)

        p1x = CInt(Math.Abs(w * i) + w0)
        p1y = CInt(Math.Abs(h * j) + h0)
        g.DrawLine(mypen, p1x, p1y, p2x, p2y)

    End Sub

    ''' <summary>
    ''' Runs after the rows. It draws the frequency axis from its far end (c, d) to the origin (i,
    ''' j), then the level axis from the origin, then the three labels.
    ''' </summary>
    Private Sub GraphXYZAxis()
        Dim a, b, c, d, e, f, i, j, k, l, m, n As Double
        Dim p1x, p1y, p2x, p2y As Integer
        Dim sx, sy As Double
        Dim x0D As Double = 0
        Dim z0D As Double = 0
        Dim xD, yD, x0L, z0L, xL, yL As Double
        Dim ox, oz As Double
        Dim px1, pz1, px2, pz2, px3, pz3, px4, pz4 As Double

        xD = YLength * Math.Cos(beta) 'y軸の回転
        yD = YLength * Math.Sin(beta)

        ' z0L = chigh lands on the bottom edge at x = YLength*cos(beta), which is the far end of
        ' the frequency axis.
        x0L = x0D + xD
        z0L = z0D + chigh
        xL = XLength * Math.Cos(alph) 'x軸の回転
        yL = XLength * Math.Sin(alph)

        a = x0L + xL
        b = z0L - yL

        c = x0L / cwide
        d = -z0L / chigh
        e = a / cwide
        f = -b / chigh

        p1x = CInt(Math.Abs(w * c) + w0)
        p1y = CInt(Math.Abs(h * d) + h0)
        p2x = CInt(Math.Abs(w * e) + w0)
        p2y = CInt(Math.Abs(h * f) + h0)
        mypen = New System.Drawing.Pen(System.Drawing.Color.Red, 2.0!)

        ox = x0L - xD
        oz = z0L - yD

        i = ox / cwide
        j = -oz / chigh
        p1x = CInt(Math.Abs(w * c) + w0)
        p1y = CInt(Math.Abs(h * d) + h0)
        p2x = CInt(Math.Abs(w * i) + w0)
        p2y = CInt(Math.Abs(h * j) + h0)
        g.DrawLine(mypen, p1x, p1y, p2x, p2y)

        k = ox + 1.3 * XLength * Math.Cos(alph)
        l = oz - 1.3 * XLength * Math.Sin(alph)

        m = k / cwide
        n = -l / chigh
        p1x = CInt(Math.Abs(w * e) + w0)
        p1y = CInt(Math.Abs(h * f) + h0)
        p2x = CInt(Math.Abs(w * m) + w0)
        p2y = CInt(Math.Abs(h * n) + h0)

        p1x = CInt(Math.Abs(w * i) + w0)
        p1y = CInt(Math.Abs(h * j) + h0)

        p1x = CInt(Math.Abs(w * c) + w0)
        p1y = CInt(Math.Abs(h * d) + h0)
        p2x = CInt(Math.Abs(w * px1) + w0)
        p2y = CInt(Math.Abs(h * pz1) + h0)

        'x軸の頂点
        p1x = CInt(Math.Abs(w * e) + w0)
        p1y = CInt(Math.Abs(h * f) + h0)
        p2x = CInt(Math.Abs(w * px2) + w0)
        p2y = CInt(Math.Abs(h * pz2) + h0)

        p1x = CInt(Math.Abs(w * i) + w0)
        p1y = CInt(Math.Abs(h * j) + h0)
        ' px3 and pz3 are never assigned, so the level axis ends at the top-left margin corner
        ' (w0, h0).
        p2x = CInt(Math.Abs(w * px3) + w0)
        p2y = CInt(Math.Abs(h * pz3) + h0)
        mypen = New System.Drawing.Pen(System.Drawing.Color.Red, 2.0!)
        g.DrawLine(mypen, p1x, p1y, p2x, p2y)

        p1x = CInt(Math.Abs(w * m) + w0)
        p1y = CInt(Math.Abs(h * n) + h0)
        p2x = CInt(Math.Abs(w * px4) + w0)
        p2y = CInt(Math.Abs(h * pz4) + h0)

        mypen = New System.Drawing.Pen(System.Drawing.Color.Pink, 1.0!)

        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Magenta)

        sx = Math.Abs(w * m) + w0
        sy = Math.Abs(h * n) + h0

        ' Placed just right of and above the end of the time axis.
        g.DrawString("time", myFont, myBrush, sx + 10, sy - 10)

        sx = Math.Abs(w * c) + w0
        sy = Math.Abs(h * d) + h0

        g.DrawString("Frequency", myFont, myBrush, sx - 20, sy + 0)

        ' px4 and pz4 are also 0, so Level is drawn near the top-left corner.
        sx = Math.Abs(w * px4) + w0
        sy = Math.Abs(h * pz4) + h0

        g.DrawString("Level", myFont, myBrush, sx, sy - 15)

    End Sub

    ''' <summary>
    ''' Sets FlagStop so any chart in progress stops at its next row; the new step is used on the
    ''' next XYZChart call.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Val returns 0 for unparsable text. For example, "2.5" converts to 2 by banker's
        ' rounding, and "-5" clamps to 0 and then becomes 1.
        Interval = Math.Min(Math.Max(Val(Trim(TextBox1.Text)), 0), Integer.MaxValue)
        If Interval < 1 Then Interval = 1
        FlagStop = 1
    End Sub
End Class
