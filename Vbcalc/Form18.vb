' Plots the curve where a user formula in x and y equals zero, drawing it on a picture box over a
' labelled grid. Command1_Click parses the formula from Form1's text box with shared parsing
' routines and snapshots the postfix token arrays. For each grid node it restores the snapshot,
' puts numbers in place of x and y, and stores the evaluated value in contour. GraphPictureFrame
' then draws the frame and sets the axis bounds and spans that GraphDrawContour needs, so the
' frame must be drawn before any segment. Each cell's crossings are found by linear interpolation
' along its edges, and the Stop button ends the run through the shared FlagEvent.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text


Friend Class Form18
	Inherits System.Windows.Forms.Form

	Const CntrSize As Integer = 100
	''' <summary>
	''' Holds the formula value at node (i, j), for i in 0..n and j in 0..m; capping n and m at
	''' CntrSize keeps every node inside the array bounds.
	''' </summary>
	Dim contour(CntrSize, CntrSize) As Double
	''' <summary>
	''' Set to 1 only after the whole grid has been evaluated.
	''' </summary>
	Dim FlagContour As Integer
	Dim n As Integer
	Dim m As Integer
	''' <summary>
	''' The user's ranges, and the cell sizes derived from them as range divided by the division
	''' count.
	''' </summary>
	Dim valmin_x As Double, valmax_x As Double, interval_x As Double
	Dim valmin_y As Double, valmax_y As Double, interval_y As Double
	''' <summary>
	''' Axis bounds rounded outward by GraphPictureFrame; GraphDrawContour maps values to pixels
	''' with them.
	''' </summary>
	Dim xmin As Double, xmax As Double
	Dim ymin As Double, ymax As Double
	''' <summary>
	''' eps is the tolerance for treating a node value as zero; wide and high hold the axis spans
	''' once the frame is drawn.
	''' </summary>
	Dim eps As Double, high As Double, wide As Double
	''' <summary>
	''' h0 and w0 are the pixel margins; h and w are the picture box size less both margins.
	''' </summary>
	Dim h0 As Integer, w0 As Integer, h As Integer, w As Integer
    Dim g As System.Drawing.Graphics
	Dim mypen As Pen
	
	''' <summary>
	''' Called on load when FlagEJ is 2; replaces the captions with Japanese text.
	''' </summary>
	Private Sub EnglishJapanese()
		' フォーム上のキャプションメニューの処理
		Me.Text = "陰関数"
		Command1.Text = "開始"
		Command2.Text = "中止"
		Command3.Text = "印刷"
		Frame1.Text = "X軸"
		Frame2.Text = "Y軸"
		Label2.Text = "分割"
		Label4.Text = "分割"
		Check1.Text = "印刷"
	End Sub

	Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
		If Check1.CheckState = CheckState.Checked Then
		End If
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' Working copies of the postfix arrays, needed because substitution overwrites x and y
        ' tokens in place; without a restore, later nodes would find no x or y left.
        Dim wBox(Nsize) As Object
		Dim wState(Nsize) As Integer
		Dim wValue(Nsize) As Integer
		Dim wLink(Nsize) As Integer
        Dim i, j, k, q, stmax As Integer
		Dim Flag As Integer
		Dim temp As String
		Dim xvalue(5), yvalue(5) As Double
		Dim val_hoge_y, val_hoge_z1, val_hoge_z2 As Double
		
		
		' Shared flags are reset so that an earlier Stop or error does not end this run at once.
		FlagError = 0
		FlagEvent = 0
		FlagInteg = - 1
		FlagContour = 0
		FlagGraph = 1
		
		FCmoji = Form1.Text1.Text
		FCmoji = LTrim(FCmoji)
		
		' Each parsing stage reports failure through its return value or FlagError, and the click
		' ends quietly on the first one.
		Analize()
		Flag = AnalizeIntegration()
		If Flag < 0 Then Exit Sub
		
		FunctionAnalize()
		If FlagError = 1 Then Exit Sub
		
		FormulaAnalize()
		If FlagError = 1 Then Exit Sub
		
		' PolishTransfer returns the token count; the arrays are snapshotted at that length.
		stmax = PolishTransfer(fmn)
		For i = 1 To stmax
			wBox(i) = Box(i) 'Copy original formula
			wState(i) = BoxState(i)
			wValue(i) = BoxValue(i)
			wLink(i) = Link(i)
		Next i
		
		'積分処理
		stmax = IntegTransfer(stmax)
		' IntegTransfer can change the token count, so the snapshot is taken again; a negative
		' count means failure.
		If stmax < 0 Then Exit Sub
		For i = 1 To stmax
			wBox(i) = Box(i) 'Copy original formula
			wState(i) = BoxState(i)
			wValue(i) = BoxValue(i)
			wLink(i) = Link(i)
		Next i
		
		'関数解析の為の処理
		If FuncMoji = "" Then
			' When no function name was given one is generated; otherwise the declared parameters
			' are checked.
			AutoFunctionName()
		Else
			CheckParameter()
			If FlagError = 1 Then Exit Sub
		End If
		
		' The plot needs at most two parameters, each named x or y; other cases raise a user error
		' and mark the graph as failed.
		q = FuncTable(fmn).npara
		If q > 2 Then
			UserError(31)
			FlagError = 1
			FlagGraph = - 1
			Exit Sub
		End If
		For i = 1 To q
			If FuncTable(fmn).para(i) <> "x" And FuncTable(fmn).para(i) <> "y" Then
				UserError(32)
				FlagError = 1
				FlagGraph = - 1
				Exit Sub
			End If
		Next i
		
		
		'データの入力とチェック
		temp = Text1.Text : valmin_x = InputCheck(temp)
		' Invalid input exits without a message: the count must be numeric and at least 1, and min
		' must be below max. A count above CntrSize is clamped and written back, so 250 becomes
		' 100.
		temp = Text2.Text : valmax_x = InputCheck(temp)
		If Not IsNumeric(Text3.Text) Then Exit Sub
		n = Val(Text3.Text)
		If n < 1 Or valmin_x >= valmax_x Then Exit Sub
		If n > CntrSize Then n = CntrSize : Text3.Text = CStr(n)
		temp = Text4.Text : valmin_y = InputCheck(temp)
		temp = Text5.Text : valmax_y = InputCheck(temp)
		If Not IsNumeric(Text6.Text) Then Exit Sub
		m = Val(Text6.Text)
		If m < 1 Or valmin_y >= valmax_y Then Exit Sub
		If m > CntrSize Then m = CntrSize : Text6.Text = CStr(m)
		
		'等高線呼び出し
		On Error GoTo L999
		
		' For x from -2 to 2 with n = 40, each cell is 0.1 wide.
		interval_x = (valmax_x - valmin_x) / n
		interval_y = (valmax_y - valmin_y) / m
		For j = 0 To m
			val_hoge_y = valmin_y + interval_y * j
			For i = 0 To n
				For k = 1 To stmax
					' Restore the unsubstituted formula before each node.
					Box(k) = wBox(k) 'Copy original formula
					BoxState(k) = wState(k)
					BoxValue(k) = wValue(k)
					Link(k) = wLink(k)
				Next 
				valx = valmin_x + interval_x * i
				
				For k = 1 To stmax
					' An x or y token is replaced by the text of its value, with the same state,
					' value and link settings for both; the jump just moves on to the next token.
					If Box(k) = "x" Then
						Box(k) = VB.LTrim(Str(valx))
						BoxState(k) = 3
						BoxValue(k) = 4
						Link(k) = 0
						GoTo SkipLoop8
					End If
                    If Box(k) = "y" Then
                        Box(k) = VB.LTrim(Str(val_hoge_y))
						BoxState(k) = 3
						BoxValue(k) = 4
						Link(k) = 0
						GoTo SkipLoop8
					End If
SkipLoop8:
				Next 
				' The evaluator's result is stored, and any evaluation error ends the whole plot.
				contour(i, j) = PolishEvalution(stmax)
				If FlagError = 1 Then
					FlagGraph = - 1
					Exit Sub
				End If
			Next 
			' Messages are pumped once per row so a Stop click can set FlagEvent and end the loop.
			Application.DoEvents()
			If FlagEvent = 1 Then Exit Sub
		Next 
		
		
		mypen = New Pen(Color.Blue, 1.0!)
		g = PictureBox1.CreateGraphics()
		' Margins of 20 pixels on each side.
		h0 = 20 : w0 = 20
		h = PictureBox1.Height - 2 * h0
		w = PictureBox1.Width - 2 * w0
		FlagContour = 1
		' The frame is drawn first because it sets xmin, ymax, wide and high, which every segment
		' depends on.
		GraphPictureFrame()
		
		
		Dim zlevel As Double
		' Only the zero level is traced.
		zlevel = 0
		For j = 0 To m - 1
			val_hoge_y = valmin_y + interval_y * j
			For i = 0 To n - 1
				Dim icount As Integer
				' Counts crossing points on the cell's four edges; at most four are added, within
				' the bounds of xvalue and yvalue.
				icount = 0
				
				
				valx = valmin_x + interval_x * i
				val_hoge_z1 = contour(i, j)
				val_hoge_z2 = contour(i + 1, j)
				' A negative product means a sign change along the bottom edge. For z1 = -1, z2 =
				' 3 and a cell width of 0.1, the crossing is at valx + 0.1 × 1/4 = valx + 0.025.
				If (val_hoge_z1 - zlevel) * (val_hoge_z2 - zlevel) < 0 Then
					icount = icount + 1
					xvalue(icount) = valx + interval_x * (zlevel - val_hoge_z1) / (val_hoge_z2 - val_hoge_z1)
					yvalue(icount) = val_hoge_y
				ElseIf Abs(val_hoge_z1 - zlevel) < eps Then 
					icount = icount + 1
					xvalue(icount) = valx
					yvalue(icount) = val_hoge_y
				ElseIf Abs(val_hoge_z2 - zlevel) < eps Then 
					icount = icount + 1
					xvalue(icount) = valx + interval_x
					yvalue(icount) = val_hoge_y
				End If
				
				' Top edge, at the next row of nodes.
				val_hoge_z1 = contour(i, j + 1)
				val_hoge_z2 = contour(i + 1, j + 1)
				If (val_hoge_z1 - zlevel) * (val_hoge_z2 - zlevel) < 0 Then
					icount = icount + 1
					xvalue(icount) = valx + interval_x * (zlevel - val_hoge_z1) / (val_hoge_z2 - val_hoge_z1)
					yvalue(icount) = val_hoge_y + interval_y
				ElseIf Abs(val_hoge_z1 - zlevel) < eps Then 
					icount = icount + 1
					xvalue(icount) = valx
					yvalue(icount) = val_hoge_y + interval_y
				ElseIf Abs(val_hoge_z2 - zlevel) < eps Then 
					icount = icount + 1
					xvalue(icount) = valx + interval_x
					yvalue(icount) = val_hoge_y + interval_y
				End If
				
				
				' The left and right edges add a point only on a strict sign change, not on
				' near-zero nodes.
				val_hoge_z1 = contour(i, j)
				val_hoge_z2 = contour(i, j + 1)
				If (val_hoge_z1 - zlevel) * (val_hoge_z2 - zlevel) < 0 Then
					icount = icount + 1
					xvalue(icount) = valx
					yvalue(icount) = val_hoge_y + interval_y * (zlevel - val_hoge_z1) / (val_hoge_z2 - val_hoge_z1)
				End If
				
				val_hoge_z1 = contour(i + 1, j)
				val_hoge_z2 = contour(i + 1, j + 1)
				If (val_hoge_z1 - zlevel) * (val_hoge_z2 - zlevel) < 0 Then
					icount = icount + 1
					xvalue(icount) = valx + interval_x
					yvalue(icount) = val_hoge_y + interval_y * (zlevel - val_hoge_z1) / (val_hoge_z2 - val_hoge_z1)
				End If
				
				
				' Two points give one segment. Four points form a saddle: point 1 (bottom) is
				' paired with whichever of points 3 and 4 (left, right) is nearer, and point 2
				' with the other. Any other count draws nothing.
				If icount = 2 Then
					GraphDrawContour(xvalue(1), yvalue(1), xvalue(2), yvalue(2))
				ElseIf icount = 4 Then 
					If (xvalue(1) - xvalue(4)) ^ 2 + (yvalue(1) - yvalue(4)) ^ 2 - (xvalue(1) - xvalue(3)) ^ 2 - (yvalue(1) - yvalue(3)) ^ 2 > 0 Then
						GraphDrawContour(xvalue(1), yvalue(1), xvalue(3), yvalue(3)) '並び方を変えて斜線は交差しないように'
						GraphDrawContour(xvalue(2), yvalue(2), xvalue(4), yvalue(4))
					Else
						GraphDrawContour(xvalue(1), yvalue(1), xvalue(4), yvalue(4))
						GraphDrawContour(xvalue(2), yvalue(2), xvalue(3), yvalue(3))
					End If
				Else
					
				End If
				
			Next 
		Next 
		
		Exit Sub ''エラーがない時は出力しない
L999: ''エラー出力
		' On a runtime error, Resume clears it and marks the graph as failed and the run as
		' stopped.
		Resume L1000
L1000:
		FlagGraph = - 1
		FlagEvent = 1
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		' FlagEvent stops a grid that is still being computed.
		FlagEvent = 1
		Me.Close()
    End Sub
	
    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
    End Sub
	
	''' <summary>
	''' eps is 0.001, the near-zero tolerance used when tracing.
	''' </summary>
	Private Sub Form18_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If FlagEJ = 2 Then EnglishJapanese()
		FlagGraph = 1
		FlagContour = 0
		eps = 0.001
	End Sub
	
	''' <summary>
	''' Each value is normalised against the rounded bounds, with y flipped because screen y grows
	''' downward, then scaled and offset by the margins. With xmin = -3, wide = 6 and w = 200, x = 0
	''' maps to 0.5 × 200 + 20 = 120.
	''' </summary>
	Private Sub GraphDrawContour(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
		Dim xp1, yp1, xp2, yp2 As Integer
		x1 = (x1 - xmin) / wide
		y1 = ( - y1 + ymax) / high
		x2 = (x2 - xmin) / wide
		y2 = ( - y2 + ymax) / high
		xp1 = Abs(w * x1) + w0
		yp1 = Abs(h * y1) + h0
		xp2 = Abs(w * x2) + w0
		yp2 = Abs(h * y2) + h0
		g.DrawLine(mypen, xp1, yp1, xp2, yp2)
	End Sub
	
	''' <summary>
	''' Works out tick steps and rounded bounds in locals that shadow the fields of the same names,
	''' but the wide and high it assigns are the class fields.
	''' </summary>
	Private Sub GraphPictureContour()
		
		Dim tempx As Double, tempy As Double
		Dim k, kk As Integer
		Dim xmin, xmax, ymin, ymax As Double
		Dim xminc, xmaxc, x, xp, y, yp As Double
		
		' 最小値と最大値を求める
		tempx = valmax_y
		tempy = valmin_y
		wide = valmax_x - valmin_x
		high = tempx - tempy
		
		Dim f, xint As Double
		f = 1
		' Looks for a grid step giving 3 to 14 intervals. With wide = 50, step 1 gives 50, so the
		' step becomes 10, giving 5. With wide = 2, step 1 gives 2, so it tries 5 (0 intervals),
		' then 0.5, giving 4.
		Do 
			k = Fix(wide / f)
			If k >= 3 And k <= 14 Then Exit Do
			If k >= 1 And k < 3 Then
				f = 5
				Do 
					k = Fix(wide / f)
					If k >= 3 And k <= 14 Then Exit Do
					If k >= 1 And k < 3 Then Exit Do
					If wide >= 15 Then f = f * 10 Else f = f / 10
				Loop 
				Exit Do
			End If
			If wide >= 1.5 Then f = f * 10 Else f = f / 10
		Loop 
		
		
		' Fix truncates toward zero, so the bounds move out by about one step: for -2..2 with step
		' 1, the axis runs from -3 to 3, even when the ends already fall on the step.
		xmin = f * Fix((valmin_x - f) / f)
		xmax = f * Fix((valmax_x + f) / f)
		wide = xmax - xmin
		Dim yint As Double, ymaxc As Double, yminc As Double
		Dim yminp, ymaxp As Double
		yint = 1
		Do 
			k = Fix(high / yint)
			If k >= 3 And k <= 14 Then Exit Do
			If k >= 1 And k < 3 Then
				yint = 5
				Do 
					k = Fix(high / yint)
					If k >= 3 And k <= 14 Then Exit Do
					If k >= 1 And k < 3 Then Exit Do
					If high >= 15 Then yint = yint * 10 Else yint = yint / 10
				Loop 
				Exit Do
			End If
			If high >= 1.5 Then yint = yint * 10 Else yint = yint / 10
		Loop 
		
		
		ymin = yint * Fix((valmin_y - yint) / yint)
		ymax = yint * Fix((valmax_y + yint) / yint)
		high = ymax - ymin
		yminp = 1 - (ymin - valmin_y) / high
		ymaxp = 1 - (ymax - valmin_y) / high
		xminc = (xmin - valmin_x) / wide
		xmaxc = (xmax - valmin_x) / wide
		kk = xmin / f
		x = kk * f
		Do 
			If x = 0 Then
				xp = ( - valmin_x) / wide
			Else
				xp = (x - valmin_x) / wide
			End If
			x = x + f
			If x > xmax Then Exit Do
		Loop 
		kk = ymin / yint
		y = kk * yint
		Do 
			If y = 0 Then
				yp = 1 - ( - tempy) / high
			Else
				yp = 1 - (y - tempy) / high
			End If
			y = y + yint
			If y > ymax Then Exit Do
		Loop 
		
		If xmax >= 0 And xmin <= 0 Then xp = ( - valmin_x) / wide
		If ymax >= 0 And ymin <= 0 Then yp = 1 - ( - tempy) / high
	End Sub
	
	''' <summary>
	''' Clears the picture box and draws gray grid lines at the chosen steps, end labels, and red
	''' axes through zero. It also sets the xmin, xmax, ymin, ymax, wide and high fields; its local
	''' g shadows the field.
	''' </summary>
	Private Sub GraphPictureFrame()
		Dim ux, uy As Double
        Dim sx, sy As Integer
        Dim g As System.Drawing.Graphics
		Dim ex, ey As Integer
		Dim tempx As Double, tempy As Double
        Dim bpen2 As System.Drawing.Pen
		Dim f2 As Font
		Dim brush1, brush2 As SolidBrush
		Dim k, kk As Integer
		Dim ka, kb As Integer
		Dim x, y, xc, yc, xminc, xmaxc As Double
		
		' 色の設定
        bpen2 = New System.Drawing.Pen(System.Drawing.Color.Gray, 1.0!)
		
		f2 = New Font("Arial", 8.0!)
		brush1 = New SolidBrush(Color.Black)
		brush2 = New SolidBrush(Color.Magenta)
		
		
        g = PictureBox1.CreateGraphics()
		PictureBox1.Refresh()
		
		tempx = valmax_y
		tempy = valmin_y
		wide = valmax_x - valmin_x
		high = tempx - tempy
		Dim f As Double
        f = 1
        Do
            k = Fix(wide / f)
            If k >= 3 And k <= 14 Then Exit Do
            If k >= 1 And k < 3 Then
                f = 5
                Do
                    k = Fix(wide / f)
                    If k >= 3 And k <= 14 Then Exit Do
                    If k >= 1 And k < 3 Then Exit Do
                    If wide >= 15 Then f = f * 10 Else f = f / 10
                Loop
                Exit Do
            End If
            If wide >= 1.5 Then f = f * 10 Else f = f / 10
        Loop


        ' Same step search and outward rounding as GraphPictureContour, here stored in the fields.
        xmin = f * Fix((valmin_x - f) / f)
        xmax = f * Fix((valmax_x + f) / f)
        wide = xmax - xmin
        Dim yint As Double, ymaxc As Double, yminc As Double
        Dim yminp, ymaxp As Double
        yint = 1
        Do
            k = Fix(high / yint)
            If k >= 3 And k <= 14 Then Exit Do
            If k >= 1 And k < 3 Then
                yint = 5
                Do
                    k = Fix(high / yint)
                    If k >= 3 And k <= 14 Then Exit Do
                    If k >= 1 And k < 3 Then Exit Do
                    If high >= 15 Then yint = yint * 10 Else yint = yint / 10
                Loop
                Exit Do
            End If
            If high >= 1.5 Then yint = yint * 10 Else yint = yint / 10
        Loop


        ymin = yint * Fix((valmin_y - yint) / yint)
        ymax = yint * Fix((valmax_y + yint) / yint)
        high = ymax - ymin
        ' Normalised frame edges, so xminc is 0 and xmaxc is 1.
        xminc = (xmin - xmin) / wide
        xmaxc = (xmax - xmin) / wide
        y = ymin
        ' Horizontal lines from ymin upward; yc is measured from ymax so larger y sits higher on
        ' screen.
        Do
            yc = (-y + ymax) / high
            sx = Abs(w * xminc) + w0
            sy = Abs(h * yc) + h0
            ex = Abs(w * xmaxc) + w0
            ey = Abs(h * yc) + h0
            g.DrawLine(bpen2, sx, sy, ex, ey)
            y = y + yint
            If y > ymax Then Exit Do
        Loop

        yc = (-ymin + ymax) / high
        kb = Abs(h * yc) + h0
        ' The x labels reuse the ends of the last horizontal line drawn, with fixed pixel offsets.
        g.DrawString(xmin, f2, brush1, sx - 5, kb)
        g.DrawString(xmax, f2, brush1, ex - 12, kb)
        g.DrawString("x", f2, brush2, ex + 5, kb - 5)

        yminc = (ymin - ymin) / high
        ymaxc = (ymax - ymin) / high
        x = xmin
        Do
            xc = (x - xmin) / wide
            sx = Abs(w * xc) + w0
            sy = Abs(h * yminc) + h0
            ex = Abs(w * xc) + w0
            ey = Abs(h * ymaxc) + h0
            g.DrawLine(bpen2, sx, sy, ex, ey)
            x = x + f
            If x > xmax Then Exit Do
        Loop

        xminc = (xmin - xmin) / wide
        ka = Abs(w * xminc) + w0
        ' sy and ey come from the last vertical line, at the frame's top and bottom.
        g.DrawString(ymin, f2, brush1, ka - 15, ey - 10)
        g.DrawString(ymax, f2, brush1, ka - 15, sy - 5)
        g.DrawString("y", f2, brush2, ka, sy - 20)

        bpen2 = New System.Drawing.Pen(System.Drawing.Color.Red, 1.0!)

        ' The zero axes are drawn only when zero lies within the rounded range; the "0" label is
        ' skipped when zero is a frame edge.
        If xmax >= 0 And xmin <= 0 Then
            xc = (0 - xmin) / wide
            sx = Abs(w * xc) + w0
            sy = Abs(h * yminc) + h0
            ex = Abs(w * xc) + w0
            ey = Abs(h * ymaxc) + h0
            g.DrawLine(bpen2, sx, sy, ex, ey)
            If xmax = 0 Or xmin = 0 Then
            Else
                g.DrawString("0", f2, brush1, sx, ey) '''x=0の表示'''
            End If
        End If
        If ymax >= 0 And ymin <= 0 Then
            yc = (0 + ymax) / high
            sx = Abs(w * xminc) + w0
            sy = Abs(h * yc) + h0
            ex = Abs(w * xmaxc) + w0
            ey = Abs(h * yc) + h0
            g.DrawLine(bpen2, sx, sy, ex, ey)
            If ymax = 0 Or ymin = 0 Then
            Else
                g.DrawString("0", f2, brush1, sx - 15, ey - 10) '''y=0の表示'''
            End If
        End If

    End Sub
End Class
