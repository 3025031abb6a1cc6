' Evaluates a two-variable formula, or a matrix loaded from MatData, on a rectangular grid and
' draws it in Form11's picture box in one of four ways: a 2D contour map, a 3D wireframe, a 3D
' hidden-line surface or a coloured 3D surface. Command1 or Button1 fills the shared contour grid,
' together with n, m, the axis ranges, the step sizes and Cmin/Cmax, and every drawing handler
' reads that state, so a grid must exist before anything is drawn. The 2D path calls
' GraphPictureContour first, which fixes the rounded plot extents that GraphDrawContour maps
' through. The 3D paths call GraphXYZSet first, which sets the projection angles and the
' chigh/cwide frame that every 3D mapping divides by. Drawing goes through the shared Graphics g
' and the pens and brushes the handlers create, and long loops call DoEvents and stop once
' FlagEvent becomes 1.
Partial Friend Class Form10
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Upper bound for the number of divisions on each axis; the grid holds indices 0 to CntrSize,
	''' so 100 divisions give 101 samples per axis.
	''' </summary>
	Const CntrSize As Integer = 100
	''' <summary>
	''' Number of horizon sample columns in the hidden-line view: hmax is one less (200), and the
	''' horizon arrays run to index 201 so that Ht(hmax + 1) can serve as a sentinel.
	''' </summary>
	Const HideCntrSize As Integer = 201
	''' <summary>
	''' Holds up to four level-line crossings on the edges of one grid cell, filled from index 1 in
	''' Command3 in the order bottom, top, left, right.
	''' </summary>
	Dim placex(5) As Double
	Dim placey(5) As Double
	''' <summary>
	''' Edge code of each crossing: 1 bottom, 3 top, 2 left, 4 right.
	''' </summary>
	Dim cntnum(5) As Integer
	''' <summary>
	''' Function values indexed (x index, y index), running from 0 to n and from 0 to m; written by
	''' Command1 and Button1 and read by every view.
	''' </summary>
	Dim contour(CntrSize, CntrSize) As Double
	''' <summary>
	''' Set to 0 at load and at the start of a calculation, and to 1 once a grid and its range are
	''' complete.
	''' </summary>
	Dim FlagContour As Integer
	''' <summary>
	''' Division counts on x and y; the grid has n + 1 by m + 1 samples.
	''' </summary>
	Dim n, m As Integer
	Dim valmin_x As Double
	Dim valmax_x As Double
	''' <summary>
	''' Grid step in data units, (valmax_x - valmin_x) / n.
	''' </summary>
	Dim interval_x As Double
	Dim valmin_y As Double
	Dim valmax_y As Double
	Dim interval_y As Double
	''' <summary>
	''' Small gap set at load and added past the last horizon column to form the sentinel.
	''' </summary>
	Dim eps As Double
	''' <summary>
	''' Plot ranges: the 2D code first sets them to the data range, and GraphPictureContour then
	''' replaces them with the rounded xmax - xmin and ymax - ymin that GraphDrawContour divides by.
	''' </summary>
	Dim high, wide As Double
	''' <summary>
	''' Rounded 2D plot extents from GraphPictureContour, one tick wider than the data on each side.
	''' </summary>
	Dim xmin, xmax, ymin, ymax As Double
	''' <summary>
	''' Largest and smallest grid values; the 3D views scale heights by ZLength / (Cmax - Cmin).
	''' </summary>
	Dim Cmax, Cmin As Double
	''' <summary>
	''' Projected screen positions of one grid row or column, rebuilt for each line before
	''' Graphic3DX, Graphic3DY or the horizon pass uses them.
	''' </summary>
	Dim xp(CntrSize), yp(CntrSize) As Double
	''' <summary>
	''' Projected corners of one cell, set in order around the cell before each Graphic3DXY call.
	''' </summary>
	Dim xp1, xp2, xp3, xp4 As Double
	Dim yp1, yp2, yp3, yp4 As Double
	''' <summary>
	''' Pixel margin (20) plus the drawable height and width inside the picture box.
	''' </summary>
	Dim h0, w0, h, w As Integer
	''' <summary>
	''' Height and width of the projected 3D frame, from GraphXYZSet; 3D coordinates are divided by
	''' these so they fit the box.
	''' </summary>
	Dim chigh, cwide As Double
	Dim Ply(5) As POINTAPI
	''' <summary>
	''' A value of -1 suppresses contour lines so that only the colour fill is drawn; follows
	''' CheckBox1.
	''' </summary>
	Dim FlagLine As Integer

	''' <summary>
	''' Maps five data points into Form11 client pixels with a 20% margin: a normalised 0 lands at
	''' 0.2/1.6 = 0.125 of the size and a 1 at 0.75. It uses wide and high from the last drawing,
	''' and y is flipped so that valmin_y gives yy = 1 and valmin_y + high gives 0.
	''' </summary>
	Private Sub ChangePoint(ByVal x1 As Double, ByVal x2 As Double, ByVal x3 As Double, ByVal x4 As Double, ByVal x5 As Double, _
		ByVal y1 As Double, ByVal y2 As Double, ByVal y3 As Double, ByVal y4 As Double, ByVal y5 As Double)

		Dim x(5) As Double
		Dim y(5) As Double
		Dim a As Integer
		Dim xx, yy As Double

		x(1) = x1
		x(2) = x2
		x(3) = x3
		x(4) = x4
		x(5) = x5
		y(1) = y1
		y(2) = y2
		y(3) = y3
		y(4) = y4
		y(5) = y5

		For a = 1 To 5
			xx = (x(a) - valmin_x) / wide
			yy = -(y(a) - valmin_y - high) / high
			Ply(a).x = Form11.ClientRectangle.Width * (xx + 0.2) / 1.6
			Ply(a).y = Form11.ClientRectangle.Height * (yy + 0.2) / 1.6
		Next a

	End Sub
	''' <summary>
	''' Sets the Japanese captions; Form10_Load calls it only when FlagEJ is 2.
	''' </summary>
	Private Sub EnglishJapanese()
		Me.Text = "等高線"
		Command1.Text = "計算"
		Command2.Text = "中止"
		Command3.Text = "作図"
		Command4.Text = "立体"
		Command5.Text = "隠線"
		Command6.Text = "色"
		Label2.Text = "分割"
		Label4.Text = "分割"
		Label7.Text = "間隔"
		Frame1.Text = "X軸"
		Frame2.Text = "Y軸"
		Frame3.Text = "作図設定"
		Frame4.Text = "最小最大"
		Check1.Text = "色"
		Check2.Text = "印刷"
		Button1.Text = "ﾃﾞｰﾀ読出"
		Button2.Text = "ﾃﾞｰﾀ書込"
		CheckBox1.Text = "線なし"
	End Sub
	''' <summary>
	''' ColorFlag toggles between 1 and -1. When FlagRegist is -1, colour stays off, the check is
	''' cleared, and message number 100 is shown.
	''' </summary>
	Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
		If FlagRegist = -1 Then
			Call UserError(100)
			FlagError = 1
			' Unchecking here raises this event again; FlagRegist is still -1 then, so the nested
			' call takes the same branch.
			Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
			ColorFlag = -1
			Exit Sub
		End If
		ColorFlag = -ColorFlag
		' Colour off clears any picture left on Form11 and selects Option3 on Form19; colour on
		' resets the palette flags so that only GreenFlag is set.
		If ColorFlag = -1 Then
			Form11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
			Form11.BackgroundImage = Nothing
			Form19.Option3.Checked = True
		Else
			RedFlag = -1
			GreenFlag = 1
			BlueFlag = -1
			YellowFlag = -1
			RGBFlag = -1
		End If
	End Sub
	Private Sub Check2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check2.CheckStateChanged
		If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
			Exit Sub
		End If
	End Sub
	''' <summary>
	''' Parses the formula from Form1 into a token list, checks that it uses at most x and y,
	''' evaluates it at every grid point and records the value range. Any rejected input simply
	''' exits, which leaves the previous grid values in place with FlagContour at 0.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim cbox1(Nsize) As Object
		Dim CBoxState(Nsize), CBoxValue(Nsize), cLink(Nsize) As Integer
		Dim x, cc, n1, k, vol, j As Integer
		Dim v, avx, avy, avc, minc, sqs, vx, vy As Object
		Dim ibs As Double
		Dim ib As String

		Label5.Text = "計算中"
		FlagError = 0
		FlagEvent = 0
		FlagInteg = -1
		FlagContour = 0
		FlagGraph = 1

		FCmoji = Form1.Text1.Text
		FCmoji = LTrim(FCmoji)

		Call Analize()
		x = AnalizeIntegration()
		If x < 0 Then Exit Sub

		Call FunctionAnalize()
		If FlagError = 1 Then Exit Sub

		Call FormulaAnalize()
		If FlagError = 1 Then Exit Sub

		' Saves the token list after conversion, and again after IntegTransfer, because the
		' per-point substitution below overwrites the x and y tokens in place.
		n1 = PolishTransfer(fmn)
		For cc = 1 To n1
			cbox1(cc) = Box(cc)
			CBoxState(cc) = BoxState(cc)
			CBoxValue(cc) = BoxValue(cc)
			cLink(cc) = Link(cc)
		Next cc

		n1 = IntegTransfer(n1)
		If n1 < 0 Then Exit Sub

		For cc = 1 To n1
			cbox1(cc) = Box(cc)
			CBoxState(cc) = BoxState(cc)
			CBoxValue(cc) = BoxValue(cc)
			cLink(cc) = Link(cc)
		Next cc

		' When no function name has been typed, one is generated; otherwise the parameter list is
		' checked.
		If FuncMoji = "" Then
			Call AutoFunctionName()
		Else
			Call CheckParameter()
			If FlagError = 1 Then Exit Sub
		End If

		vol = FuncTable(fmn).npara
		' Only functions with at most two parameters, each named x or y, can be drawn; errors 31
		' and 32 reject everything else.
		If vol > 2 Then
			Call UserError(31)
			FlagError = 1
			FlagGraph = -1
			Exit Sub
		End If

		For cc = 1 To vol
			If FuncTable(fmn).para(cc) <> "x" And FuncTable(fmn).para(cc) <> "y" Then
				Call UserError(32)
				FlagError = 1
				FlagGraph = -1
				Exit Sub
			End If
		Next cc

		v = Text1.Text
		vx = Text2.Text
		vy = Text3.Text
		avx = Text4.Text
		avy = Text5.Text
		avc = Text6.Text
		ib = v
		valmin_x = InputCheck(ib)
		ib = vx
		valmax_x = InputCheck(ib)

		' A non-numeric division count, or an empty or reversed range, ends the handler silently.
		If IsNumeric(vy) = 0 Then Exit Sub
		n = Val(vy)
		If n < 1 Or valmin_x >= valmax_x Then Exit Sub
		' Counts are capped at CntrSize, and at 10 when FlagRegist is -1. For example, 150 becomes
		' 100, or becomes 10 with message 106, and the text box is updated to match.
		If n > CntrSize Then
			n = CntrSize
			Text3.Text = n
		End If
		If n > 10 And FlagRegist = -1 Then
			n = 10
			Text3.Text = n
			Call UserError(106)
		End If

		ib = avx
		valmin_y = InputCheck(ib)
		ib = avy
		valmax_y = InputCheck(ib)

		If IsNumeric(avc) = 0 Then Exit Sub
		m = Val(avc)
		If m < 1 Or valmin_y >= valmax_y Then Exit Sub
		If m > CntrSize Then
			m = CntrSize
			Text6.Text = m
		End If
		If m > 10 And FlagRegist = -1 Then
			m = 10
			Text6.Text = m
			Call UserError(106)
		End If

		On Error GoTo OverFlow
		' For example, x from 0 to 10 with n = 5 gives a step of 2 and samples at 0, 2, ..., 10
		' for k = 0..5.
		interval_x = (valmax_x - valmin_x) / n
		interval_y = (valmax_y - valmin_y) / m

		For cc = 0 To m

			ibs = valmin_y + interval_y * cc
			For k = 0 To n

				' Restores the saved tokens so that each point starts again from the variable
				' names.
				For j = 1 To n1
					Box(j) = cbox1(j)
					BoxState(j) = CBoxState(j)
					BoxValue(j) = CBoxValue(j)
					Link(j) = cLink(j)
				Next j

				valx = valmin_x + interval_x * k

				For j = 1 To n1
					' Replaces each x or y token with the text of the current coordinate, sets its
					' state to 3 and its value code to 4, and clears its link; the list is then
					' evaluated.
					If Box(j) = "x" Then
						Box(j) = LTrim(Str(valx))
						BoxState(j) = 3
						BoxValue(j) = 4
						Link(j) = 0
					ElseIf Box(j) = "y" Then
						Box(j) = LTrim(Str(ibs))
						BoxState(j) = 3
						BoxValue(j) = 4
						Link(j) = 0
					End If
				Next j
				contour(k, cc) = PolishEvalution(n1)
				If FlagError = 1 Then
					FlagGraph = -1
					Exit Sub
				End If
			Next k
			' Pumps the UI once per row so that another handler can set FlagEvent to 1 and stop
			' the loop.
			System.Windows.Forms.Application.DoEvents()
			If FlagEvent = 1 Then
				Exit Sub
			End If
		Next cc

		' Scans all (n + 1)(m + 1) values. Cmin and Cmax feed the 3D scaling, and Text7/Text8
		' become the default level range for Command3.
		minc = contour(0, 0)
		sqs = contour(0, 0)

		For cc = 0 To m
			For k = 0 To n
				If contour(k, cc) < minc Then minc = contour(k, cc)
				If contour(k, cc) > sqs Then sqs = contour(k, cc)
			Next k
		Next cc

		Cmax = sqs
		Cmin = minc

		Label5.Text = LTrim(Str(CInt(minc))) & " ～ " & LTrim(Str(CInt(sqs)))

		FlagContour = 1
		Text7.Text = CInt(minc)
		Text8.Text = CInt(sqs)
		Exit Sub

' Arithmetic errors after the On Error line end the run with FlagGraph -1 and FlagEvent 1.
OverFlow: 
		Resume ErrorExit
ErrorExit:
		FlagGraph = -1
		FlagEvent = 1

	End Sub
	''' <summary>
	''' Cancels: marks the graph invalid and closes this form along with the drawing and colour
	''' forms.
	''' </summary>
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		FlagGraph = -1
		Me.Close()
		Form11.Close()
		Form12.Close()
		Form19.Close()
	End Sub
	''' <summary>
	''' Draws the 2D map. First the grid and axes, then an optional colour fill, then one set of
	''' lines for each level from Text7 to Text8 in steps of Text9. Each line set is traced cell by
	''' cell using linear interpolation along the cell edges.
	''' </summary>
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		Dim ibx, iby As String
		Dim imc As Object
		Dim imm, x, y As Object
		Dim minc, maxc As Integer
		Dim cc As Double
		Dim k As Integer
		Dim main, n1, np As Integer
		Dim ib, ibs As Double
		Form11.Show()
		mypen = New Pen(Color.Blue, 1.0!)
		myFont = New Font("Arial", 8)
		myBrush = New SolidBrush(Color.Black)
		myBrush2 = New SolidBrush(Color.Magenta)
		g = Form11.PictureBox1.CreateGraphics()
		Form11.PictureBox1.Refresh()
		h0 = 20
		w0 = 20
		h = Form11.PictureBox1.Height - 2 * h0
		w = Form11.PictureBox1.Width - 2 * w0
		wide = valmax_x - valmin_x
		high = valmax_y - valmin_y

		x = Text7.Text
		y = Text8.Text
		imm = Text9.Text
		ibx = x
		minc = InputCheck(ibx)
		iby = y
		maxc = InputCheck(iby)

		If IsNumeric(imm) = 0 Then Exit Sub
		main = Val(imm)
		' With no usable level range, only the colour fill is drawn, and only in colour mode.
		' FlagLine is -1 for that call and then follows CheckBox1 again.
		If main < 1 Or minc >= maxc Then
			If ColorFlag = 1 Then
				FlagLine = -1
				Call GraphPictureContour()
				Call DrawContourColor()
				g.Dispose()
				If Not CheckBox1.Checked Then FlagLine = 1
			End If
			Exit Sub
		End If

		' The level step is capped at CntrSize.
		If main > CntrSize Then
			main = CntrSize
			Text9.Text = main
		End If

		' Must run before GraphDrawContour, because it sets the xmin, ymax, wide and high used for
		' the pixel mapping.
		Call GraphPictureContour()

		If ColorFlag = 1 Then
			Call DrawContourColor()
			' The fill covers the grid lines, so they are drawn again; with FlagLine -1 no level
			' lines follow.
			If FlagLine = -1 Then
				Call GraphPictureContour()
				g.Dispose()
				Exit Sub
			End If
		End If

		mypen = New Pen(Color.Blue, 1.0!)

		' For example, Text7 = 0, Text8 = 10 and Text9 = 2 give levels 0, 2, 4, 6, 8 and 10.
		For cc = minc To maxc Step main

			For k = 0 To m - 1

				imc = valmin_y + interval_y * k
				For n1 = 0 To n - 1

					np = 0
					valx = valmin_x + interval_x * n1
					ib = contour(n1, k)
					ibs = contour(n1 + 1, k)

					' A sign change of (value - level) between the two ends means the level
					' crosses this edge. With ib = 1, ibs = 5 and level 2, the crossing lies 0.25
					' of a step from the left end. A corner exactly at the level is recorded only
					' once, from the bottom or top edge.
					If (ib - cc) * (ibs - cc) < 0 Then
						np = np + 1
						placex(np) = valx + interval_x * (cc - ib) / (ibs - ib)
						placey(np) = imc
						cntnum(np) = 1
					ElseIf ib = cc Then
						np = np + 1
						placex(np) = valx
						placey(np) = imc
						cntnum(np) = 1
					ElseIf ibs = cc Then
						np = np + 1
						placex(np) = valx + interval_x
						placey(np) = imc
						cntnum(np) = 1
					End If

					ib = contour(n1, k + 1)
					ibs = contour(n1 + 1, k + 1)

					If (ib - cc) * (ibs - cc) < 0 Then
						np = np + 1
						placex(np) = valx + interval_x * (cc - ib) / (ibs - ib)
						placey(np) = imc + interval_y
						cntnum(np) = 3
					ElseIf ib = cc Then
						np = np + 1
						placex(np) = valx
						placey(np) = imc + interval_y
						cntnum(np) = 3
					ElseIf ibs = cc Then
						np = np + 1
						placex(np) = valx + interval_x
						placey(np) = imc + interval_y
						cntnum(np) = 3
					End If

					ib = contour(n1, k)
					ibs = contour(n1, k + 1)

					' Side edges accept only strict crossings, since their end corners are already
					' covered by the bottom and top tests.
					If (ib - cc) * (ibs - cc) < 0 Then
						np = np + 1
						placex(np) = valx
						placey(np) = imc + interval_y * (cc - ib) / (ibs - ib)
						cntnum(np) = 2
					End If

					ib = contour(n1 + 1, k)
					ibs = contour(n1 + 1, k + 1)

					If (ib - cc) * (ibs - cc) < 0 Then
						np = np + 1
						placex(np) = valx + interval_x
						placey(np) = imc + interval_y * (cc - ib) / (ibs - ib)
						cntnum(np) = 4
					End If

					' Two crossings make one segment. Four crossings (bottom, top, left, right)
					' mean a saddle cell: point 1 is joined to whichever of points 3 or 4 is
					' nearer, and point 2 to the other. One or three crossings draw nothing.
					If np = 2 Then

						Call GraphDrawContour(placex(1), placey(1), placex(2), placey(2))

					ElseIf np = 4 Then

						If (placex(1) - placex(4)) ^ 2 + (placey(1) - placey(4)) ^ 2 - (placex(1) - placex(3)) ^ 2 - (placey(1) - placey(3)) ^ 2 > 0 Then
							Call GraphDrawContour(placex(1), placey(1), placex(3), placey(3))
							Call GraphDrawContour(placex(2), placey(2), placex(4), placey(4))
						Else
							Call GraphDrawContour(placex(1), placey(1), placex(4), placey(4))
							Call GraphDrawContour(placex(2), placey(2), placex(3), placey(3))
						End If
					Else
					End If

				Next n1
				' Pumps the UI once per row of cells so that FlagEvent can stop the drawing.
				System.Windows.Forms.Application.DoEvents()
				If FlagEvent = 1 Then Exit Sub
			Next k
		Next cc

		' Redraws the grid so it stays visible over the level lines.
		Call GraphPictureContour()
		g.Dispose()

		Exit Sub

OverFlow: 
		Resume ErrorExit
ErrorExit:
		FlagGraph = -1
		FlagEvent = 1

	End Sub
	''' <summary>
	''' Draws the 3D wireframe, or the coloured surface when ColorFlag is 1. Each sample (i, j) is
	''' projected obliquely: screen x = xs cos(alph) i - ys cos(beta) j, and screen height = xs
	''' sin(alph) i + ys sin(beta) j plus the scaled value.
	''' </summary>
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click

		If ColorFlag = 1 Then
			Call GraphXYZSet()
			Call GraphicColor3DXY()
			Exit Sub
		End If

		Form11.Show()
		Call GraphXYZSet()
		mypen = New Pen(Color.Blue, 1.0!)
		myFont = New Font("Arial", 8)
		myBrush = New SolidBrush(Color.Black)
		myBrush2 = New SolidBrush(Color.Magenta)
		g = Form11.PictureBox1.CreateGraphics()
		Form11.PictureBox1.Refresh()
		h0 = 20
		w0 = 20
		h = Form11.PictureBox1.Height - 2 * h0
		w = Form11.PictureBox1.Width - 2 * w0
		wide = valmax_x - valmin_x
		high = valmax_y - valmin_y

		Dim zz0 As Double
		Dim xs, ys, zzs As Double

		Dim k, n1 As Integer
		' Projected length of one grid step. With XLength 1 and n = 10, xs = 0.1, so the whole
		' axis spans XLength.
		xs = XLength * interval_x / (valmax_x - valmin_x)
		ys = YLength * interval_y / (valmax_y - valmin_y)
		' Maps the value range onto 0..ZLength. A constant function, Cmax = Cmin, stays flat.
		If Cmax > Cmin Then zzs = ZLength / (Cmax - Cmin)

		xp(0) = 0
		yp(0) = 0

		' Draws every line of constant y index first, then every line of constant x index; each is
		' built into xp/yp and drawn as a polyline.
		For k = 0 To m
			For n1 = 0 To n
				xp(n1) = xs * Math.Cos(alph) * n1 - ys * Math.Cos(beta) * k
				yp(n1) = xs * Math.Sin(alph) * n1 + ys * Math.Sin(beta) * k
				zz0 = zzs * (contour(n1, k) - Cmin)
				yp(n1) = yp(n1) + zz0
			Next n1
			System.Windows.Forms.Application.DoEvents()
			Call Graphic3DX()
		Next k

		xp(0) = 0
		yp(0) = 0

		For n1 = 0 To n
			For k = 0 To m
				xp(k) = -ys * Math.Cos(beta) * k + xs * Math.Cos(alph) * n1
				yp(k) = ys * Math.Sin(beta) * k + xs * Math.Sin(alph) * n1
				zz0 = zzs * (contour(n1, k) - Cmin)
				yp(k) = yp(k) + zz0
			Next k
			System.Windows.Forms.Application.DoEvents()
			Call Graphic3DY()
		Next n1

		mypen = New Pen(Color.Red, 1.0!)
		Call GraphXYZAxis()
		g.Dispose()

	End Sub
	''' <summary>
	''' Draws the 3D hidden-line view using a floating horizon. The projected frame width is split
	''' into hmax + 1 columns, and for each line the height is interpolated at every column it
	''' spans. Only the parts that rise above the highest height, or fall below the lowest height,
	''' seen so far in a column are drawn.
	''' </summary>
	Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command5.Click
		If FlagRegist = -1 Then
			Call UserError(100)
			FlagError = 1
			Exit Sub
		End If

		If ColorFlag = 1 Then
			Call GraphXYZSet()
			Call GraphicColor3DXY()
			Exit Sub
		End If

		Form11.Show()
		Call GraphXYZSet()
		mypen = New Pen(Color.Blue, 1.0!)
		myFont = New Font("Arial", 8)
		myBrush = New SolidBrush(Color.Black)
		myBrush2 = New SolidBrush(Color.Magenta)
		g = Form11.PictureBox1.CreateGraphics()
		Form11.PictureBox1.Refresh()
		h0 = 20
		w0 = 20
		h = Form11.PictureBox1.Height - 2 * h0
		w = Form11.PictureBox1.Width - 2 * w0
		wide = valmax_x - valmin_x
		high = valmax_y - valmin_y

		Dim xc, yc, zzs, zz0 As Double

		Dim S As Double
		Dim i, k, n1, n2, n3, hik, hmax As Integer
		Dim yu, x0, y0, x1, y1, r0, t0 As Double
		Dim zz As Double
		Dim Ht(0 To HideCntrSize) As Double
		Dim YTU1(0 To HideCntrSize) As Double
		Dim YTB1(0 To HideCntrSize) As Double

		Dim ni(0 To HideCntrSize) As Integer
		Dim nb(0 To HideCntrSize) As Integer

		xc = XLength * interval_x / (valmax_x - valmin_x)
		yc = YLength * interval_y / (valmax_y - valmin_y)
		If Cmax > Cmin Then zzs = ZLength / (Cmax - Cmin)

		hmax = HideCntrSize - 1
		S = cwide / hmax

		For i = 0 To hmax
			' Columns start at -cos(beta), the leftmost projected x, and step by cwide / 200. The
			' upper horizon starts at 0 and the lower at chigh, so the first line is fully
			' visible.
			Ht(i) = S * i - Math.Cos(beta)
			YTU1(i) = 0
			YTB1(i) = chigh
			ni(i) = 0
			nb(i) = 0
		Next i

		' Sentinel just past the last column, so that the Ht(n2 + 1) tests stay inside the array.
		Ht(hmax + 1) = Ht(hmax) + eps

		On Error GoTo OverFlow

		xp(0) = 0
		yp(0) = 0

		' First pass: lines of constant y index, walked left to right in column order.
		For k = 0 To m
			For i = 0 To hmax
				ni(i) = 0
				nb(i) = 0
			Next i

			For n1 = 0 To n
				xp(n1) = xc * Math.Cos(alph) * n1 - yc * Math.Cos(beta) * k
				yp(n1) = xc * Math.Sin(alph) * n1 + yc * Math.Sin(beta) * k
				zz0 = zzs * (contour(n1, k) - Cmin)
				yp(n1) = yp(n1) + zz0
			Next n1

			' Finds the column n3 that holds the line's first point, where the first segment
			' starts.
			For n2 = 0 To hmax
				If (n2 = 0 And xp(0) <= Ht(n2)) Then
					n3 = 0
					x1 = xp(0)
					y1 = yp(0)
					Exit For
				ElseIf xp(0) = Ht(n2) Then
					n3 = n2
					x1 = xp(0)
					y1 = yp(0)
					Exit For
				ElseIf (Ht(n2) < xp(0) And xp(0) < Ht(n2 + 1)) Then
					n3 = n2
					x1 = xp(0)
					y1 = yp(0)
					Exit For
				End If
			Next n2

			For n1 = 1 To n

				hik = 0
				' Finds the column hik at or just right of the next point.
				For n2 = n3 To hmax
					If (n2 = hmax And Ht(n2) <= xp(n1)) Then
						hik = hmax
						x0 = xp(n1)
						y0 = yp(n1)
						Exit For
					ElseIf xp(n1) = Ht(n2) Then
						hik = n2
						x0 = xp(n1)
						y0 = yp(n1)
						Exit For
					ElseIf (Ht(n2) < xp(n1) And xp(n1) < Ht(n2 + 1)) Then
						hik = n2 + 1
						x0 = xp(n1)
						y0 = yp(n1)
						Exit For
					End If
				Next n2

				' When hik is still 0, no column matched; the segment is skipped and the start
				' point stays unchanged.
				If hik = 0 Then
				Else

					For n2 = n3 To hik
						t0 = Ht(n2)
						' Height of the segment at column abscissa t0, which is y1 + (t0 - x1) *
						' slope. A column is marked when this raises its upper horizon or lowers
						' its lower horizon.
						zz = (y0 - y1) / (x0 - x1) * t0 + y1 - x1 * (y0 - y1) / (x0 - x1)
						If zz > YTU1(n2) Then
							YTU1(n2) = zz
							ni(n2) = 1
						End If
						If zz < YTB1(n2) Then
							YTB1(n2) = zz
							nb(n2) = 1
						End If
					Next n2

					n3 = hik + 1
					x1 = x0 : y1 = y0

				End If

			Next n1

			' Draws a horizon piece only where both neighbouring columns changed on this line.
			For i = 0 To hmax - 1
				If (ni(i) = 1 And ni(i + 1) = 1) Then
					r0 = Ht(i) : yu = YTU1(i)
					t0 = Ht(i + 1) : zz = YTU1(i + 1)
					Call GraphicHide3DX(r0, yu, t0, zz)
				End If
				If (nb(i) = 1 And nb(i + 1) = 1) Then
					r0 = Ht(i) : yu = YTB1(i)
					t0 = Ht(i + 1) : zz = YTB1(i + 1)
					Call GraphicHide3DX(r0, yu, t0, zz)
				End If
			Next i
			System.Windows.Forms.Application.DoEvents()
			If FlagEvent = 1 Then Exit Sub
		Next k

		' Resets the horizons for the second pass over lines of constant x index; nb is cleared
		' inside the loop.
		For i = 0 To hmax
			YTU1(i) = 0
			YTB1(i) = chigh
			ni(i) = 0
		Next i

		xp(0) = 0
		yp(0) = 0

		' Along these lines xp decreases as the y index grows, so columns are searched and filled
		' from right to left.
		For k = 0 To n
			For i = 0 To hmax
				ni(i) = 0
				nb(i) = 0
			Next i

			For n1 = 0 To m
				xp(n1) = -yc * Math.Cos(beta) * n1 + xc * Math.Cos(alph) * k
				yp(n1) = yc * Math.Sin(beta) * n1 + xc * Math.Sin(alph) * k
				zz0 = zzs * (contour(k, n1) - Cmin)
				yp(n1) = yp(n1) + zz0
			Next n1

			For n2 = hmax To 0 Step -1
				If (n2 = hmax And Ht(n2) <= xp(0)) Then
					hik = hmax
					x0 = xp(0) : y0 = yp(0)
					Exit For
				ElseIf xp(0) = Ht(n2) Then
					hik = n2
					x0 = xp(0) : y0 = yp(0)
					Exit For
				ElseIf (Ht(n2 - 1) < xp(0) And xp(0) < Ht(n2)) Then
					hik = n2
					x0 = xp(0) : y0 = yp(0)
					Exit For
				End If
			Next n2

			' n3 starts at hmax as a marker; if no column at or left of hik matches, it stays
			' there and the segment is skipped.
			For n1 = 1 To m
				n3 = hmax
				For n2 = hik To 0 Step -1
					If (n2 = 0) Then
						If xp(n1) <= Ht(n2) Then
							n3 = 0
						ElseIf Ht(n2) < xp(n1) And xp(n1) < Ht(n2 + 1) Then
							n3 = 1
						End If
						x1 = xp(n1)
						y1 = yp(n1)
						Exit For
					ElseIf xp(n1) = Ht(n2) Then
						n3 = n2
						x1 = xp(n1) : y1 = yp(n1)
						Exit For
					ElseIf (Ht(n2 - 1) < xp(n1) And xp(n1) < Ht(n2)) Then
						n3 = n2 - 1
						x1 = xp(n1) : y1 = yp(n1)
						Exit For
					End If
				Next n2

				If n3 = hmax Then
				Else
					For n2 = hik To n3 Step -1
						t0 = Ht(n2)
						zz = (y0 - y1) / (x0 - x1) * t0 + y1 - x1 * (y0 - y1) / (x0 - x1)
						If zz > YTU1(n2) Then
							YTU1(n2) = zz
							ni(n2) = 1
						End If
						If zz < YTB1(n2) Then
							YTB1(n2) = zz
							nb(n2) = 1
						End If
					Next n2

					' The next segment starts one column left of where this one ended.
					hik = n3 - 1 : x0 = x1 : y0 = y1
				End If

			Next n1

			For n1 = hmax To 1 Step -1
				If (ni(n1) = 1 And ni(n1 - 1) = 1) Then
					r0 = Ht(n1 - 1) : yu = YTU1(n1 - 1)
					t0 = Ht(n1) : zz = YTU1(n1)
					Call GraphicHide3DX(r0, yu, t0, zz)
				End If
				If (nb(n1) = 1 And nb(n1 - 1) = 1) Then
					r0 = Ht(n1 - 1) : yu = YTB1(n1 - 1)
					t0 = Ht(n1) : zz = YTB1(n1)
					Call GraphicHide3DX(r0, yu, t0, zz)
				End If
			Next n1
			System.Windows.Forms.Application.DoEvents()
			If FlagEvent = 1 Then Exit Sub
		Next k

		mypen = New Pen(Color.Red, 1.0!)
		Call GraphXYZAxis()
		g.Dispose()

		Exit Sub

OverFlow: 
		Resume ErrorExit
ErrorExit:
		FlagGraph = -1
		FlagEvent = 1

	End Sub
	''' <summary>
	''' Opens the colour settings form; refused with message 100 when FlagRegist is -1.
	''' </summary>
	Private Sub Command6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command6.Click

		If FlagRegist = -1 Then
			Call UserError(100)
			FlagError = 1
			Exit Sub
		End If

		Form19.Show()

	End Sub
	''' <summary>
	''' Sets the defaults: colour off with only GreenFlag set, lines on, view angles of 20 and 30
	''' degrees, and the horizon gap eps.
	''' </summary>
	Private Sub Form10_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If FlagEJ = 2 Then Call EnglishJapanese()
		FlagGraph = 1
		FlagContour = 0
		ColorFlag = -1
		PaletteFlag = 0
		Color256_16Flag = -1
		RedFlag = -1
		GreenFlag = 1
		BlueFlag = -1
		YellowFlag = -1
		RGBFlag = -1
		FlagLine = 1
		Check2.CheckState = False
		eps = 0.001
		AngleX = 20
		AngleY = 30#
	End Sub
	''' <summary>
	''' Maps two data points to pixels against the rounded extents from GraphPictureContour. For
	''' example, with xmin -1 and xmax 11, x = 5 maps to 0.5 of w plus the 20-pixel margin. y is
	''' measured down from ymax, so larger y values appear higher.
	''' </summary>
	Private Sub GraphDrawContour(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
		Dim gx1, gx2, gy1, gy2 As Integer
		x1 = (x1 - xmin) / wide
		y1 = (-y1 + ymax) / high
		x2 = (x2 - xmin) / wide
		y2 = (-y2 + ymax) / high
		gx1 = Math.Abs(w * x1) + w0
		gy1 = Math.Abs(h * y1) + h0
		gx2 = Math.Abs(w * x2) + w0
		gy2 = Math.Abs(h * y2) + h0
		g.DrawLine(mypen, gx1, gy1, gx2, gy2)
	End Sub
	''' <summary>
	''' Draws the n segments of the row held in xp/yp. Adding Ry shifts the leftmost projected x to
	''' 0 before dividing by cwide. The height becomes (yp - chigh) / chigh, a value in -1..0, and
	''' Math.Abs turns it into a distance from the top, so larger heights draw higher.
	''' </summary>
	Private Sub Graphic3DX()
		Dim x0, y0, x1, y1, Ry, Rx As Double
		Dim gx0, gy0, gx1, gy1 As Integer
		Dim i As Integer
		Ry = YLength * Math.Cos(beta)
		Rx = XLength * Math.Cos(alph)
		For i = 0 To n - 1
			x0 = xp(i) + Ry
			y0 = -(yp(i) - chigh)
			x1 = xp(i + 1) + Ry
			y1 = -(yp(i + 1) - chigh)
			x0 = x0 / cwide
			y0 = -y0 / chigh
			x1 = x1 / cwide
			y1 = -y1 / chigh
			gx0 = Math.Abs(w * x0) + w0
			gy0 = Math.Abs(h * y0) + h0
			gx1 = Math.Abs(w * x1) + w0
			gy1 = Math.Abs(h * y1) + h0
			g.DrawLine(mypen, gx0, gy0, gx1, gy1)
		Next i
	End Sub
	''' <summary>
	''' Uses the same mapping as Graphic3DX, over the m segments of a column line.
	''' </summary>
	Private Sub Graphic3DY()
		Dim x0, y0, x1, y1, Ry, Rx As Double
		Dim gx0, gy0, gx1, gy1 As Integer
		Dim i As Integer
		Ry = YLength * Math.Cos(beta)
		Rx = XLength * Math.Cos(alph)
		For i = 0 To m - 1
			x0 = xp(i) + Ry
			y0 = -(yp(i) - chigh)
			x1 = xp(i + 1) + Ry
			y1 = -(yp(i + 1) - chigh)
			x0 = x0 / cwide
			y0 = -y0 / chigh
			x1 = x1 / cwide
			y1 = -y1 / chigh
			gx0 = Math.Abs(w * x0) + w0
			gy0 = Math.Abs(h * y0) + h0
			gx1 = Math.Abs(w * x1) + w0
			gy1 = Math.Abs(h * y1) + h0
			g.DrawLine(mypen, gx0, gy0, gx1, gy1)
		Next i
	End Sub

	''' <summary>
	''' Draws the coloured surface. The rear box edges go first, then every cell as a projected
	''' quadrilateral from the highest indices down to 0, so cells drawn later paint over those with
	''' higher indices, and finally the front edges.
	''' </summary>
	Private Sub GraphicColor3DXY()
		Dim k, n1 As Integer
		Dim zz1, zz0 As Double
		Dim xs, ys, zzs As Double

		Form11.Show()
		mypen = New Pen(Color.Blue, 1.0!)
		myFont = New Font("Arial", 8)
		myBrush = New SolidBrush(Color.Black)
		g = Form11.PictureBox1.CreateGraphics()
		Form11.PictureBox1.Refresh()
		h0 = 20
		w0 = 20
		h = Form11.PictureBox1.Height - 2 * h0
		w = Form11.PictureBox1.Width - 2 * w0

		wide = valmax_x - valmin_x
		high = valmax_y - valmin_y

		Call GraphXYZSet()
		Call GraphXYZAxisPlane(1)

		On Error GoTo OverFlow
		xs = XLength * interval_x / (valmax_x - valmin_x)
		ys = YLength * interval_y / (valmax_y - valmin_y)
		If Cmax > Cmin Then zzs = ZLength / (Cmax - Cmin)

		mypen = New Pen(Color.Black, 1.0!)

		xp(0) = 0
		yp(0) = 0

		' Takes the corners in order around the cell: (n1, k), (n1 + 1, k), (n1 + 1, k - 1), (n1,
		' k - 1).
		For k = m To 1 Step -1
			For n1 = n - 1 To 0 Step -1

				xp1 = xs * Math.Cos(alph) * n1 - ys * Math.Cos(beta) * k
				yp1 = xs * Math.Sin(alph) * n1 + ys * Math.Sin(beta) * k
				zz0 = zzs * (contour(n1, k) - Cmin)
				yp1 = yp1 + zz0

				xp2 = xs * Math.Cos(alph) * (n1 + 1) - ys * Math.Cos(beta) * k
				yp2 = xs * Math.Sin(alph) * (n1 + 1) + ys * Math.Sin(beta) * k
				zz0 = zzs * (contour(n1 + 1, k) - Cmin)
				yp2 = yp2 + zz0

				xp3 = xs * Math.Cos(alph) * (n1 + 1) - ys * Math.Cos(beta) * (k - 1)
				yp3 = xs * Math.Sin(alph) * (n1 + 1) + ys * Math.Sin(beta) * (k - 1)
				zz0 = zzs * (contour(n1 + 1, k - 1) - Cmin)
				yp3 = yp3 + zz0

				xp4 = xs * Math.Cos(alph) * n1 - ys * Math.Cos(beta) * (k - 1)
				yp4 = xs * Math.Sin(alph) * n1 + ys * Math.Sin(beta) * (k - 1)
				zz0 = zzs * (contour(n1, k - 1) - Cmin)
				yp4 = yp4 + zz0

				' Mean of the four corner values, passed to Graphic3DXY.
				zz1 = (contour(n1, k) + contour(n1 + 1, k) + contour(n1 + 1, k - 1) + contour(n1, k - 1)) / 4

				Call Graphic3DXY(zz1)

				System.Windows.Forms.Application.DoEvents()
				If FlagEvent = 1 Then Exit Sub

			Next n1
		Next k

		mypen = New Pen(Color.Red, 1.0!)
		Call GraphXYZAxisPlane(2)
		g.Dispose()

		Exit Sub

' On an arithmetic error the Graphics object is released as well.
OverFlow: 
		Resume ErrorExit
ErrorExit:
		FlagGraph = -1
		FlagEvent = 1
		g.Dispose()
	End Sub
	''' <summary>
	''' Draws one horizon piece between two projected points, using the same mapping as Graphic3DX;
	''' the layout values are recomputed on every call.
	''' </summary>
	Private Sub GraphicHide3DX(ByVal xl As Double, ByVal yl As Double, ByVal xr As Double, ByVal yr As Double)

		mypen = New Pen(Color.Blue, 1.0!)
		myBrush = New SolidBrush(Color.Black)
		h0 = 20
		w0 = 20
		h = Form11.PictureBox1.Height - 2 * h0
		w = Form11.PictureBox1.Width - 2 * w0
		wide = valmax_x - valmin_x
		high = valmax_y - valmin_y

		Dim x0, y0, x1, y1, Ry, Rx As Double
		Dim gx0, gy0, gx1, gy1 As Integer

		Ry = YLength * Math.Cos(beta)
		Rx = XLength * Math.Cos(alph)
		x0 = xl + Ry
		y0 = -(yl - chigh)
		x1 = xr + Ry
		y1 = -(yr - chigh)

		x0 = x0 / cwide
		y0 = -y0 / chigh
		x1 = x1 / cwide
		y1 = -y1 / chigh
		gx0 = Math.Abs(w * x0) + w0
		gy0 = Math.Abs(h * y0) + h0
		gx1 = Math.Abs(w * x1) + w0
		gy1 = Math.Abs(h * y1) + h0

		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

	End Sub
	''' <summary>
	''' Draws the 2D grid, the axis labels and the red zero lines, and sets xmin, xmax, ymin, ymax
	''' and the rounded wide and high that GraphDrawContour uses.
	''' </summary>
	Private Sub GraphPictureContour()
		Dim xv(1) As Integer
		Dim yv(1) As Integer
		Dim cnum, kx, ky As Integer
		Dim Bunx, Buny As Double
		Dim v1, v2 As Double
		Dim xg, yg As Double
		Dim xx, yy As Double
		Dim yv1, yv2 As Double
		Dim v6, v7 As Double

		mypen = New Pen(Color.Gray, 1.0!)
		myFont = New Font("Arial", 8)
		myBrush = New SolidBrush(Color.Black)
		myBrush2 = New SolidBrush(Color.Magenta)

		h0 = 20
		w0 = 20
		h = Form11.PictureBox1.Height - 2 * h0
		w = Form11.PictureBox1.Width - 2 * w0
		v6 = valmax_y
		v7 = valmin_y
		wide = valmax_x - valmin_x
		high = v6 - v7

		' Chooses the tick step: start at 1 and scale by 10 until the range holds 3 to 14 steps;
		' if the count drops to 1 or 2, switch to 5 times a power of ten. For range 25: step 1
		' gives 25, step 10 gives 2, then step 5 gives 5. For range 0.5: step 1 gives 0, step 0.1
		' gives 5.
		Bunx = 1
		Do
			cnum = Fix(wide / Bunx)
			If cnum >= 3 And cnum <= 14 Then Exit Do
			If cnum >= 1 And cnum < 3 Then
				Bunx = 5
				Do
					cnum = Fix(wide / Bunx)
					If cnum >= 3 And cnum <= 14 Then Exit Do
					If cnum >= 1 And cnum < 3 Then Exit Do
					If wide >= 15 Then
						Bunx = Bunx * 10
					Else
						Bunx = Bunx / 10
					End If
				Loop
				Exit Do
			End If
			If wide >= 1.5 Then
				Bunx = Bunx * 10
			Else
				Bunx = Bunx / 10
			End If
		Loop

		' Snaps the extents to the step and adds one step of margin; data from 0 to 10 with step 1
		' gives -1 to 11.
		xmin = Bunx * Fix((valmin_x - Bunx) / Bunx)
		xmax = Bunx * Fix((valmax_x + Bunx) / Bunx)
		wide = xmax - xmin

		Buny = 1
		Do
			cnum = Fix(high / Buny)
			If cnum >= 3 And cnum <= 14 Then Exit Do
			If cnum >= 1 And cnum < 3 Then
				Buny = 5
				Do
					cnum = Fix(high / Buny)
					If cnum >= 3 And cnum <= 14 Then Exit Do
					If cnum >= 1 And cnum < 3 Then Exit Do
					If high >= 15 Then
						Buny = Buny * 10
					Else
						Buny = Buny / 10
					End If
				Loop
				Exit Do
			End If
			If high >= 1.5 Then
				Buny = Buny * 10
			Else
				Buny = Buny / 10
			End If
		Loop

		ymin = Buny * Fix((valmin_y - Buny) / Buny)
		ymax = Buny * Fix((valmax_y + Buny) / Buny)
		high = ymax - ymin

		v1 = (xmin - xmin) / wide
		v2 = (xmax - xmin) / wide

		' Draws a horizontal line every Buny from ymin until the value passes ymax.
		yg = ymin
		Do
			yv1 = (-yg + ymax) / high
			xv(0) = Math.Abs(w * v1) + w0
			yv(0) = Math.Abs(h * yv1) + h0
			xv(1) = Math.Abs(w * v2) + w0
			yv(1) = Math.Abs(h * yv1) + h0
			g.DrawLine(mypen, xv(0), yv(0), xv(1), yv(1))
			yg = yg + Buny
		Loop Until yg > ymax
		yv2 = (-ymin + ymax) / high
		ky = Math.Abs(h * yv2) + h0
		g.DrawString(xmin, myFont, myBrush, xv(0) - 5, ky)
		g.DrawString(xmax, myFont, myBrush, xv(1) - 12, ky)
		g.DrawString("x", myFont, myBrush2, xv(1) + 5, ky - 5)

		v6 = (ymin - ymin) / high
		v7 = (ymax - ymin) / high
		xg = xmin
		Do
			xx = (xg - xmin) / wide
			xv(0) = Math.Abs(w * xx) + w0
			yv(0) = Math.Abs(h * v6) + h0
			xv(1) = Math.Abs(w * xx) + w0
			yv(1) = Math.Abs(h * v7) + h0
			g.DrawLine(mypen, xv(0), yv(0), xv(1), yv(1))
			xg = xg + Bunx
		Loop Until xg > xmax

		yy = (xmin - xmin) / wide
		kx = Math.Abs(w * yy) + w0
		g.DrawString(ymin, myFont, myBrush, kx - 15, yv(1) - 10)
		g.DrawString(ymax, myFont, myBrush, kx - 15, yv(0) - 5)
		g.DrawString("y", myFont, myBrush2, kx, yv(0) - 20)

		mypen = New Pen(Color.Red, 1.0!)
		' Red zero lines appear only when 0 lies inside the plot. The "0" label is left out when
		' zero sits on an edge, where the extent label already shows it.
		If xmax >= 0 And xmin <= 0 Then
			xx = (0 - xmin) / wide
			xv(0) = Math.Abs(w * xx) + w0
			yv(0) = Math.Abs(h * v6) + h0
			xv(1) = Math.Abs(w * xx) + w0
			yv(1) = Math.Abs(h * v7) + h0
			g.DrawLine(mypen, xv(0), yv(0), xv(1), yv(1))
			If xmax = 0 Or xmin = 0 Then
			Else
				g.DrawString("0", myFont, myBrush, xv(0), yv(1))
			End If
		End If

		If ymax >= 0 And ymin <= 0 Then
			yv1 = (0 + ymax) / high
			xv(0) = Math.Abs(w * v1) + w0
			yv(0) = Math.Abs(h * yv1) + h0
			xv(1) = Math.Abs(w * v2) + w0
			yv(1) = Math.Abs(h * yv1) + h0
			g.DrawLine(mypen, xv(0), yv(0), xv(1), yv(1))
			If ymax = 0 Or ymin = 0 Then
			Else
				g.DrawString("0", myFont, myBrush, xv(0) - 15, yv(1) - 10)
			End If
		End If

	End Sub
	''' <summary>
	''' Draws the projected unit box, with corners 0–3 at the base and 4–7 at height ZLength; y is
	''' stored as chigh minus the height. Edges meeting base corner 3 are pink and the rest are red,
	''' and x, y, z and o label the corners.
	''' </summary>
	Private Sub GraphXYZAxis()
		Dim Rx, Ry, Sx, Sy As Double
		Dim y_1, y_0 As Double
		Dim x0, y0, x1, y1, x2, y2, x3, y3 As Double
		Dim x4, y4, x5, y5, x6, y6, x7, y7 As Double
		Dim nx0, ny0, nx1, ny1, nx2, ny2, nx3, ny3 As Double
		Dim nx4, ny4, nx5, ny5, nx6, ny6, nx7, ny7 As Double
		Dim gx0, gx1, gy0, gy1 As Integer
		Dim Hex, Hey As Double

		y_1 = 0
		y_0 = 0

		'L=Yl
		Ry = YLength * Math.Cos(beta)
		Sy = YLength * Math.Sin(beta)
		x0 = y_1 + Ry
		y0 = y_0 + chigh

		'L=Xl
		Rx = XLength * Math.Cos(alph)
		Sx = XLength * Math.Sin(alph)
		x1 = x0 + Rx
		y1 = y0 - Sx

		nx0 = x0 / cwide
		ny0 = -y0 / chigh
		nx1 = x1 / cwide
		ny1 = -y1 / chigh
		gx0 = Math.Abs(w * nx0) + w0
		gy0 = Math.Abs(h * ny0) + h0
		gx1 = Math.Abs(w * nx1) + w0
		gy1 = Math.Abs(h * ny1) + h0
		mypen = New Pen(Color.Red, 1.0!)
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		'L=Yl
		x2 = x0 - Ry
		y2 = y0 - Sy
		nx2 = x2 / cwide
		ny2 = -y2 / chigh
		gx0 = Math.Abs(w * nx0) + w0
		gy0 = Math.Abs(h * ny0) + h0
		gx1 = Math.Abs(w * nx2) + w0
		gy1 = Math.Abs(h * ny2) + h0
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		'L=Xl
		x3 = x1 - Ry
		y3 = y1 - Sy
		nx3 = x3 / cwide
		ny3 = -y3 / chigh
		gx0 = Math.Abs(w * nx1) + w0
		gy0 = Math.Abs(h * ny1) + h0
		gx1 = Math.Abs(w * nx3) + w0
		gy1 = Math.Abs(h * ny3) + h0
		mypen = New Pen(Color.Pink, 1.0!)
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx2) + w0
		gy0 = Math.Abs(h * ny2) + h0
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		'L=Zl
		x4 = x0
		y4 = y0 - ZLength
		x5 = x4 + Rx
		y5 = y4 - Sx

		nx4 = x4 / cwide
		ny4 = -y4 / chigh
		nx5 = x5 / cwide
		ny5 = -y5 / chigh
		gx0 = Math.Abs(w * nx4) + w0
		gy0 = Math.Abs(h * ny4) + h0
		gx1 = Math.Abs(w * nx5) + w0
		gy1 = Math.Abs(h * ny5) + h0
		mypen = New Pen(Color.Red, 1.0!)
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		x6 = x4 - Ry
		y6 = y4 - Sy
		nx6 = x6 / cwide
		ny6 = -y6 / chigh
		gx1 = Math.Abs(w * nx6) + w0
		gy1 = Math.Abs(h * ny6) + h0
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		x7 = x5 - Ry
		y7 = y5 - Sy
		nx7 = x7 / cwide
		ny7 = -y7 / chigh
		gx0 = Math.Abs(w * nx5) + w0
		gy0 = Math.Abs(h * ny5) + h0
		gx1 = Math.Abs(w * nx7) + w0
		gy1 = Math.Abs(h * ny7) + h0
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx6) + w0
		gy0 = Math.Abs(h * ny6) + h0
		gx1 = Math.Abs(w * nx7) + w0
		gy1 = Math.Abs(h * ny7) + h0
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx0) + w0
		gy0 = Math.Abs(h * ny0) + h0
		gx1 = Math.Abs(w * nx4) + w0
		gy1 = Math.Abs(h * ny4) + h0
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx1) + w0
		gy0 = Math.Abs(h * ny1) + h0
		gx1 = Math.Abs(w * nx5) + w0
		gy1 = Math.Abs(h * ny5) + h0
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx2) + w0
		gy0 = Math.Abs(h * ny2) + h0
		gx1 = Math.Abs(w * nx6) + w0
		gy1 = Math.Abs(h * ny6) + h0
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx3) + w0
		gy0 = Math.Abs(h * ny3) + h0
		gx1 = Math.Abs(w * nx7) + w0
		gy1 = Math.Abs(h * ny7) + h0
		mypen = New Pen(Color.Pink, 1.0!)
		g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		myBrush = New SolidBrush(Color.Magenta)
		Hex = Math.Abs(w * nx1) + w0
		Hey = Math.Abs(h * ny1) + h0
		g.DrawString("x", myFont, myBrush, Hex + 5, Hey + 5)

		Hex = Math.Abs(w * nx2) + w0
		Hey = Math.Abs(h * ny2) + h0
		g.DrawString("y", myFont, myBrush, Hex - 15, Hey + 10)

		Hex = Math.Abs(w * nx7) + w0
		Hey = Math.Abs(h * ny7) + h0
		g.DrawString("z", myFont, myBrush, Hex, Hey - 20)

		Hex = Math.Abs(w * nx0) + w0
		Hey = Math.Abs(h * ny0) + h0
		g.DrawString("o", myFont, myBrush, Hex - 3, Hey + 5)
	End Sub

	''' <summary>
	''' Draws the same box as GraphXYZAxis in two parts. Flag 1 draws only the pink edges meeting
	''' corner 3, before the surface; flag 2 draws the red ones afterwards, so the surface covers
	''' the pink edges. Labels are drawn on both calls.
	''' </summary>
	Private Sub GraphXYZAxisPlane(ByVal flag As Integer)
		Dim Rx, Ry, Sx, Sy As Double
		Dim y_1, y_0 As Double
		Dim x0, y0, x1, y1, x2, y2, x3, y3 As Double
		Dim x4, y4, x5, y5, x6, y6, x7, y7 As Double
		Dim nx0, ny0, nx1, ny1, nx2, ny2, nx3, ny3 As Double
		Dim nx4, ny4, nx5, ny5, nx6, ny6, nx7, ny7 As Double
		Dim gx0, gx1, gy0, gy1 As Integer
		Dim Hex, Hey As Double

		y_1 = 0 : y_0 = 0

		'L=Yl
		Ry = YLength * Math.Cos(beta)
		Sy = YLength * Math.Sin(beta)
		x0 = y_1 + Ry
		y0 = y_0 + chigh

		'L=Xl
		Rx = XLength * Math.Cos(alph)
		Sx = XLength * Math.Sin(alph)
		x1 = x0 + Rx
		y1 = y0 - Sx

		nx0 = x0 / cwide
		ny0 = -y0 / chigh
		nx1 = x1 / cwide
		ny1 = -y1 / chigh
		gx0 = Math.Abs(w * nx0) + w0
		gy0 = Math.Abs(h * ny0) + h0
		gx1 = Math.Abs(w * nx1) + w0
		gy1 = Math.Abs(h * ny1) + h0
		mypen = New Pen(Color.Red, 1.0!)

		If flag = 2 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		'L=Yl
		x2 = x0 - Ry
		y2 = y0 - Sy
		nx2 = x2 / cwide
		ny2 = -y2 / chigh
		gx0 = Math.Abs(w * nx0) + w0
		gy0 = Math.Abs(h * ny0) + h0
		gx1 = Math.Abs(w * nx2) + w0
		gy1 = Math.Abs(h * ny2) + h0

		If flag = 2 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		'L=Xl
		x3 = x1 - Ry
		y3 = y1 - Sy
		nx3 = x3 / cwide
		ny3 = -y3 / chigh
		gx0 = Math.Abs(w * nx1) + w0
		gy0 = Math.Abs(h * ny1) + h0
		gx1 = Math.Abs(w * nx3) + w0
		gy1 = Math.Abs(h * ny3) + h0
		mypen = New Pen(Color.Pink, 1.0!)

		If flag = 1 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx2) + w0
		gy0 = Math.Abs(h * ny2) + h0

		If flag = 1 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		'L=Zl
		x4 = x0
		y4 = y0 - ZLength
		x5 = x4 + Rx
		y5 = y4 - Sx

		nx4 = x4 / cwide
		ny4 = -y4 / chigh
		nx5 = x5 / cwide
		ny5 = -y5 / chigh
		gx0 = Math.Abs(w * nx4) + w0
		gy0 = Math.Abs(h * ny4) + h0
		gx1 = Math.Abs(w * nx5) + w0
		gy1 = Math.Abs(h * ny5) + h0
		mypen = New Pen(Color.Red, 1.0!)

		If flag = 2 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		x6 = x4 - Ry
		y6 = y4 - Sy
		nx6 = x6 / cwide
		ny6 = -y6 / chigh
		gx1 = Math.Abs(w * nx6) + w0
		gy1 = Math.Abs(h * ny6) + h0

		If flag = 2 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		x7 = x5 - Ry
		y7 = y5 - Sy
		nx7 = x7 / cwide
		ny7 = -y7 / chigh
		gx0 = Math.Abs(w * nx5) + w0
		gy0 = Math.Abs(h * ny5) + h0
		gx1 = Math.Abs(w * nx7) + w0
		gy1 = Math.Abs(h * ny7) + h0

		If flag = 2 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx6) + w0
		gy0 = Math.Abs(h * ny6) + h0
		gx1 = Math.Abs(w * nx7) + w0
		gy1 = Math.Abs(h * ny7) + h0

		If flag = 2 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx0) + w0
		gy0 = Math.Abs(h * ny0) + h0
		gx1 = Math.Abs(w * nx4) + w0
		gy1 = Math.Abs(h * ny4) + h0

		If flag = 2 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx1) + w0
		gy0 = Math.Abs(h * ny1) + h0
		gx1 = Math.Abs(w * nx5) + w0
		gy1 = Math.Abs(h * ny5) + h0

		If flag = 2 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx2) + w0
		gy0 = Math.Abs(h * ny2) + h0
		gx1 = Math.Abs(w * nx6) + w0
		gy1 = Math.Abs(h * ny6) + h0

		If flag = 2 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		gx0 = Math.Abs(w * nx3) + w0
		gy0 = Math.Abs(h * ny3) + h0
		gx1 = Math.Abs(w * nx7) + w0
		gy1 = Math.Abs(h * ny7) + h0
		mypen = New Pen(Color.Pink, 1.0!)

		If flag = 1 Then g.DrawLine(mypen, gx0, gy0, gx1, gy1)

		myBrush = New SolidBrush(Color.Magenta)
		Hex = Math.Abs(w * nx1) + w0
		Hey = Math.Abs(h * ny1) + h0
		g.DrawString("x", myFont, myBrush, Hex + 5, Hey + 5)

		Hex = Math.Abs(w * nx2) + w0
		Hey = Math.Abs(h * ny2) + h0
		g.DrawString("y", myFont, myBrush, Hex - 15, Hey + 10)

		Hex = Math.Abs(w * nx7) + w0
		Hey = Math.Abs(h * ny7) + h0
		g.DrawString("z", myFont, myBrush, Hex, Hey - 20)

		Hex = Math.Abs(w * nx0) + w0
		Hey = Math.Abs(h * ny0) + h0
		g.DrawString("o", myFont, myBrush, Hex - 3, Hey + 5)

	End Sub

	''' <summary>
	''' Converts the view angles from degrees to radians and sets unit axis lengths. With 20 and 30
	''' degrees, chigh = 1 + 0.342 + 0.5 ≈ 1.842 and cwide = 0.940 + 0.866 ≈ 1.806. Every 3D drawing
	''' relies on these values.
	''' </summary>
	Public Sub GraphXYZSet()
		'XYZ座標設定
		alph = 2 * pi * (AngleX / 360)
		beta = 2 * pi * (AngleY / 360)
		XLength = 1
		YLength = 1
		ZLength = 1
		chigh = ZLength + XLength * Math.Sin(alph) + YLength * Math.Sin(beta)
		cwide = XLength * Math.Cos(alph) + YLength * Math.Cos(beta)
	End Sub

    Private Sub Frame4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Frame4.Enter

    End Sub

	''' <summary>
	''' Loads a grid from MatData when ReadFlag is 7, taking the point counts from record and the
	''' axis ranges from record.Xdata. MatData row 1 becomes the largest y index, so rows run from
	''' top to bottom.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Dim z(CntrSize, CntrSize) As Double
		Dim zz As Integer
		Dim cc, k As Integer
		Dim minc, sqs As Object

		If ReadFlag <> 7 Then
			Umsg = "データが読み込まれていません。"
			Form3.Show()
			Exit Sub
		End If

		ReDim Preserve record.Xdata(2, Rsize)
		n = record.n
		m = record.m
		valmin_x = record.Xdata(1, 1)
		valmax_x = record.Xdata(1, 2)
		valmin_y = record.Xdata(1, 3)
		valmax_y = record.Xdata(1, 4)
		Text1.Text = valmin_x
		Text2.Text = valmax_x
		Text3.Text = n - 1
		Text4.Text = valmin_y
		Text5.Text = valmax_y
		Text6.Text = m - 1

		For cc = 1 To m
			zz = m - cc + 1
			For k = 1 To n
				contour(k - 1, zz - 1) = MatData(cc, k)
			Next k
		Next cc

		' Turns point counts into division counts; for example, 11 points give n = 10.
		m = m - 1 : n = n - 1

		interval_x = (valmax_x - valmin_x) / n
		interval_y = (valmax_y - valmin_y) / m

		' In this scan, sqs ends as the smallest value and minc as the largest.
		sqs = contour(0, 0)
		minc = contour(0, 0)

		For cc = 0 To m
			For k = 0 To n
				If contour(k, cc) < sqs Then
					sqs = contour(k, cc)
				End If
				If contour(k, cc) > minc Then
					minc = contour(k, cc)
				End If
			Next k
		Next cc

		Cmax = minc
		Cmin = sqs

		Label5.Text = LTrim(Str(CInt(sqs))) & " ～ " & LTrim(Str(CInt(minc)))

		FlagContour = 1
		Text7.Text = CInt(sqs)
		Text8.Text = CInt(minc)

	End Sub
    ''' <summary>
    ''' Writes the grid into MatData with its dimensions and axis ranges, sets ReadFlag to 7 (the
    ''' value Button1 checks), then opens Form29.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim c, d, k As Integer
        ReDim Preserve record.Xdata(2, Rsize)
        ReadFlag = 7
        matDm = m + 1
        matDn = n + 1

        c = 0
        For k = 0 To n
            ' Row 1 holds the largest y index, as ReadData expects, and column k + 1 holds x index
            ' k. Row 0 carries the axis ranges.
            For d = 0 To m
                c = c + 1
                MatData(m - d + 1, k + 1) = contour(k, d)
            Next d
        Next k

        MatData(0, 1) = valmin_x
        MatData(0, 2) = valmax_x
        MatData(0, 3) = valmin_y
        MatData(0, 4) = valmax_y
        Form29.Show()

    End Sub

    ''' <summary>
    ''' When checked, Command3 draws no level lines.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            FlagLine = -1
        Else
            FlagLine = 1
        End If
    End Sub
End Class
