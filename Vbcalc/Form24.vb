' Plots the loaded record's first data column as a blue line graph in PictureBox1, with the x axis
' running over point numbers 1 to n. Command1 copies the values into Gdata and calls
' GraphPictureData. That routine first calls GraphPictureFrame, which scans Gdata for its range,
' picks a round tick step for each axis, draws the gray grid, labels and red zero lines, and sets
' xmin, xmax, ymin, ymax, wide and high. The data routine then maps every point through those same
' fields, so the frame must run before any point is plotted.
Option Strict Off
Option Explicit On
Friend Class Form24
	' ****************************************************
	'      プログラム        データ統計グラフ表示        **
	' ****************************************************
	Dim valmin_x As Double
	''' <summary>
	''' Extremes of the raw data found by GraphPictureFrame; the y pair may be widened to include
	''' zero before the axis is rounded.
	''' </summary>
	Dim valmax_x As Double
	Dim interval_x As Double
	Dim valmin_y As Double
	Dim valmax_y As Double
	Dim interval_y As Double
	''' <summary>
	''' high and wide start as the data spans, used to choose tick steps, and finish as the rounded
	''' axis spans (ymax minus ymin, xmax minus xmin) that every plotted coordinate is divided by.
	''' </summary>
	Dim high As Object
	Dim wide As Double
	Dim ndata As Integer
	''' <summary>
	''' Gdata is read from index 1; index 0 and the ten spare slots after ndata are never plotted.
	''' </summary>
	Dim Gdata() As GraphTable
	Dim xmin, xmax, ymin, ymax As Double
	''' <summary>
	''' Replaces the control captions with Japanese text; Form24_Load calls it only when FlagEJ is
	''' 2.
	''' </summary>
	Private Sub EnglishJapanese()		'日本語化 MENU 設定
		'------------------ 項目名変更 --------------------
		Me.Text = "表示"
		Command1.Text = "表示"
		Command2.Text = "中止"
		Command3.Text = "印刷"
	End Sub		 '日本語化 MENU 設定

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim StepSize, TData_size, i As Integer
		Dim step_x As Double
		' Workbook data read for statistics, matrices or contours (ReadFlag 5, 6, 7) is refused
		' with a message before anything is drawn.
		If ReadFlag = 5 Then
			TData_size = MsgBox("統計用EXCELデータは、グラフ表示できません｡ ")
			Exit Sub
		End If
		If ReadFlag = 6 Then
			TData_size = MsgBox("行列用EXCELデータは、グラフ表示できません｡ ")
			Exit Sub
		End If
		If ReadFlag = 7 Then
			TData_size = MsgBox("コンター用EXCELデータは、グラフ表示できません｡ ")
			Exit Sub
		End If
		' At most Rsize points are copied, even when the record holds more.
		If record.n > Rsize Then
			TData_size = Rsize
		Else
			TData_size = record.n
		End If
		ReDim Gdata(TData_size + 10)
		ndata = TData_size
		FlagGraph = 1
		step_x = (record.last - record.top) / record.n
		' The x value is the sample index, so the x axis counts points rather than spanning
		' record.top to record.last.
		For i = 1 To TData_size
			Gdata(i).x = i
			Gdata(i).y = record.Xdata(0, i)
		Next i
		Call GraphPictureData()
	End Sub
	'
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub

	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
	End Sub
	'
	Private Sub Form24_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If FlagEJ = 2 Then Call EnglishJapanese() '日本語選択 初期実行
	End Sub
	'
	Private Sub GraphPictureData()
		Dim PictureHeight, PictureWidth As Integer
		Dim PictureStartX, PictureStartY As Integer
		Dim PointX1, PointY1, PointX2, PointY2 As Integer
		Dim i As Integer
		Dim x1, y1, x2, y2 As Double
		Dim outDevice As Graphics

		Call GraphPictureFrame()
		Dim BLUE As New Pen(Color.Blue, 1)
		outDevice = PictureBox1.CreateGraphics
		PictureStartX = 20
		PictureStartY = 20
		PictureHeight = PictureBox1.Height - 2 * PictureStartY
		PictureWidth = PictureBox1.Width - 2 * PictureStartX
		' Each pass joins point i to point i+1, so n points give n-1 segments and a single point
		' draws nothing.
		For i = 1 To ndata - 1
			x1 = Gdata(i).x
			y1 = Gdata(i).y
			x2 = Gdata(i + 1).x
			y2 = Gdata(i + 1).y
			' Normalize to 0..1 across the rounded axis; y is flipped (ymax minus y) because
			' screen y grows downward, so ymax lands at the top margin.
			x1 = (x1 - xmin) / wide
			x2 = (x2 - xmin) / wide
			y1 = (-y1 + ymax) / high
			y2 = (-y2 + ymax) / high
			' Scale to the plot area inside the 20-pixel margin on each side; assigning to Integer
			' rounds to whole pixels.
			PointX1 = Math.Abs(PictureWidth * x1) + PictureStartX
			PointY1 = Math.Abs(PictureHeight * y1) + PictureStartY
			PointX2 = Math.Abs(PictureWidth * x2) + PictureStartX
			PointY2 = Math.Abs(PictureHeight * y2) + PictureStartY
			outDevice.DrawLine(BLUE, PointX1, PointY1, PointX2, PointY2)
		Next i
	End Sub

	Private Sub GraphPictureFrame()  'グラフ 枠表示処理
		Dim PictureHeight, PictureWidth As Integer
		Dim PictureStartX, PictureStartY As Integer
		Dim step_x, step_y, step_y2 As Double
		Dim ymin2 As Double
		Dim x1, x2, y1, xmin0, xmax0 As Double
		Dim x, y, ymin1, ymax1 As Double
		Dim PointX1, PointY1, PointX2, PointY2 As Integer
		Dim i, xtop, ytop As Integer
		Dim GRAY As New Pen(Color.Gray, 1)
		Dim ippan As New System.Drawing.Font("Arial", 8)
		Dim brushb As New SolidBrush(Color.Black)
		Dim brushMagenta As New SolidBrush(Color.Magenta)
		Dim outDevice As Graphics

		outDevice = PictureBox1.CreateGraphics()
		' Refresh erases the previous graph before the new grid is drawn.
		PictureBox1.Refresh() ' * クリア
		PictureStartX = 20
		PictureStartY = 20
		PictureHeight = PictureBox1.Height - 2 * PictureStartY
		PictureWidth = PictureBox1.Width - 2 * PictureStartX
		valmax_x = Gdata(1).x
		valmin_x = Gdata(1).x
		valmax_y = Gdata(1).y
		valmin_y = Gdata(1).y
		For i = 2 To ndata
			If (valmax_x < Gdata(i).x) Then valmax_x = Gdata(i).x
			If (valmin_x > Gdata(i).x) Then valmin_x = Gdata(i).x
			If (valmax_y < Gdata(i).y) Then valmax_y = Gdata(i).y
			If (valmin_y > Gdata(i).y) Then valmin_y = Gdata(i).y
		Next i

		'* 単位長さを計算
		wide = valmax_x - valmin_x
		high = valmax_y - valmin_y

		'* 上下をスペース分だけ空ける
		If Math.Abs(high) < Math.Abs(valmax_y / 10.0) Then
			If (valmax_y > 0) Then
				valmax_y = 1.5 * valmax_y
				valmin_y = 0
				high = Math.Abs(1.5 * valmax_y)
			Else
				valmax_y = 0
				valmin_y = 1.5 * valmin_y
				high = Math.Abs(1.5 * valmin_y)
			End If
		End If
		' A single sample or all-zero data has no range; one unit gives the step searches a start.
		If wide = 0 Then wide = 1
		If high = 0 Then high = 1

		' Powers of ten are tried first: the step is multiplied or divided by 10 until the span
		' holds 3 to 14 steps. If it reaches only 1 or 2 steps, the second loop retries with 5
		' times a power of ten. E.g. wide 49: step 10 gives 4, which is accepted. wide 20: step 10
		' gives 2, so the second loop settles on step 5 with 4 steps.
		step_x = 1 '刻み作成
		Do While 1 ' 計算式 x軸 最大値、最小値、刻み長さ
			xtop = Fix(wide / step_x)
			If (xtop >= 3 And xtop <= 14) Then GoTo ScaleX_Done
			If (xtop >= 1 And xtop < 3) Then Exit Do
			If (wide >= 1.5) Then
				step_x = step_x * 10.0
			Else
				step_x = step_x / 10.0
			End If
		Loop

		step_x = 5       '刻み作成
		Do While 1 ' 計算式 x軸 最大値、最小値、刻み長さ
			xtop = Fix(wide / step_x)
			If (xtop >= 3 And xtop <= 14) Then Exit Do
			If (xtop >= 1 And xtop < 3) Then Exit Do
			If (wide >= 15) Then
				step_x = step_x * 10.0
			Else
				step_x = step_x / 10.0
			End If
		Loop

ScaleX_Done:
		' Fix truncates toward zero, so each axis end moves outward to a multiple of the step,
		' with up to one extra step of margin. E.g. x values 1..50 with step 10: xmin is
		' 10*Fix(-0.9)=0 and xmax is 10*Fix(6)=60.
		xmin = step_x * Fix((valmin_x - step_x) / step_x)	'短く表示する
		xmax = step_x * Fix((valmax_x + step_x) / step_x)	'短く表示する
		wide = xmax - xmin

		' The same two-stage search as for x, applied to the y span.
		step_y = 1
		Do While 1 ' 計算式 y軸 最大値、最小値、刻み長さ
			ytop = Fix(high / step_y)
			If (ytop >= 3 And ytop <= 14) Then GoTo ScaleY_Done
			If (ytop >= 1 And ytop < 3) Then Exit Do
			If (high >= 1.5) Then
				step_y = step_y * 10.0
			Else
				step_y = step_y / 10.0
			End If
		Loop

		step_y = 5
		Do While 1 ' 計算式 y軸 最大値、最小値、刻み長さ
			ytop = Fix(high / step_y)
			If (ytop >= 3 And ytop <= 14) Then Exit Do
			If (ytop >= 1 And ytop < 3) Then Exit Do
			If (high >= 15) Then
				step_y = step_y * 10.0
			Else
				step_y = step_y / 10.0
			End If
		Loop
ScaleY_Done:
		ymin = step_y * Fix((valmin_y - step_y) / step_y)
		ymax = step_y * Fix((valmax_y + step_y) / step_y)
		high = ymax - ymin
		'
		xmin0 = (xmin - xmin) / wide	   '左下座標切片計算
		xmax0 = (xmax - xmin) / wide
		' Horizontal grid lines start at ymin and repeat every step_y; the loop stops once y
		' passes ymax.
		y = ymin
		Do
			ymin1 = (-y + ymax) / high
			PointX1 = Math.Abs(PictureWidth * xmin0) + PictureStartX
			PointY1 = Math.Abs(PictureHeight * ymin1) + PictureStartY
			PointX2 = Math.Abs(PictureWidth * xmax0) + PictureStartX
			PointY2 = Math.Abs(PictureHeight * ymin1) + PictureStartY
			outDevice.DrawLine(GRAY, PointX1, PointY1, PointX2, PointY2)
			y = y + step_y
		Loop Until y > ymax
		' This is the pixel row of the ymin line, the bottom of the plot. The x end values are
		' printed there at the x extents that the last grid line left in PointX1 and PointX2.
		ymin2 = (-ymin + ymax) / high
		ytop = Math.Abs(PictureHeight * ymin2) + PictureStartY
		outDevice.DrawString(xmin, ippan, brushb, PointX1 - 5, ytop)
		outDevice.DrawString(xmax, ippan, brushb, PointX2 - 12, ytop)
		outDevice.DrawString("x", ippan, brushMagenta, PointX2 + 5, ytop - 5)
		' A y1 of 0 maps to the top margin and an x2 of 1 to the bottom, so each vertical grid
		' line spans the full plot height.
		y1 = (ymin - ymin) / high  '左横座標切片計算
		x2 = (ymax - ymin) / high
		x = xmin
		Do
			x1 = (x - xmin) / wide
			PointX1 = Math.Abs(PictureWidth * x1) + PictureStartX
			PointY1 = Math.Abs(PictureHeight * y1) + PictureStartY
			PointX2 = Math.Abs(PictureWidth * x1) + PictureStartX
			PointY2 = Math.Abs(PictureHeight * x2) + PictureStartY
			outDevice.DrawLine(GRAY, PointX1, PointY1, PointX2, PointY2)
			x = x + step_x
		Loop Until x > xmax
		x1 = (xmin - xmin) / wide  '左横座標切片計算
		xtop = Math.Abs(PictureWidth * x1) + PictureStartX
		' After the loop PointY1 is the top row and PointY2 the bottom row, so ymin is printed at
		' the bottom and ymax at the top.
		outDevice.DrawString(ymin, ippan, brushb, xtop - 15, PointY2 - 10)
		outDevice.DrawString(ymax, ippan, brushb, xtop - 15, PointY1 - 5)
		outDevice.DrawString("y", ippan, brushMagenta, xtop, PointY1 - 20)

		' Red lines mark x = 0 and y = 0 when zero lies within the rounded axis range. The 0 label
		' is skipped when zero is an axis end, since that end is already labelled.
		GRAY = New Pen(Color.Red, 1)  '赤色座標中心線 x軸
		If ((xmax >= 0) And (xmin <= 0)) Then '中心線
			x1 = (0.0 - xmin) / wide  '左横座標切片計算
			PointX1 = Math.Abs(PictureWidth * x1) + PictureStartX
			PointY1 = Math.Abs(PictureHeight * y1) + PictureStartY
			PointX2 = Math.Abs(PictureWidth * x1) + PictureStartX
			PointY2 = Math.Abs(PictureHeight * x2) + PictureStartY
			outDevice.DrawLine(GRAY, PointX1, PointY1, PointX2, PointY2)
			If (xmax = 0 Or xmin = 0) Then
			Else
				outDevice.DrawString("0", ippan, brushb, PointX1, PointY2)
			End If
		End If
		If (ymax >= 0) And (ymin <= 0) Then '中心線
			' For y = 0 the flipped fraction is ymax/high, the same mapping used for the data.
			ymin1 = (0.0 + ymax) / high
			PointX1 = Math.Abs(PictureWidth * xmin0) + PictureStartX
			PointY1 = Math.Abs(PictureHeight * ymin1) + PictureStartY
			PointX2 = Math.Abs(PictureWidth * xmax0) + PictureStartX
			PointY2 = Math.Abs(PictureHeight * ymin1) + PictureStartY
			outDevice.DrawLine(GRAY, PointX1, PointY1, PointX2, PointY2)
			If (ymax = 0 Or ymin = 0) Then
			Else
				outDevice.DrawString("0", ippan, brushb, PointX1 - 15, PointY2 - 10)
			End If
		End If
	End Sub
End Class
