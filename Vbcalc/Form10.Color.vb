Option Strict Off
Option Explicit On
''' <summary>
''' The colour drawing of the contour window: the filled plot (DrawContourColor) and the filled
''' surface cells (Graphic3DXY), both coloured by one scale between Cmin and Cmax.
''' </summary>
Partial Friend Class Form10

	''' <summary>
	''' The colour of a value: a ramp of the hue chosen on Form19 from dark at Cmin to bright at
	''' Cmax, or blue through green to red for RGB.
	''' </summary>
	Private Function ContourColor(ByVal z As Double) As Color
		Dim t As Double = 0.5
		Dim v As Integer
		If Cmax > Cmin Then t = Math.Min(1, Math.Max(0, (z - Cmin) / (Cmax - Cmin)))
		If RGBFlag = 1 Then
			If t < 0.5 Then Return Color.FromArgb(0, CInt(510 * t), CInt(255 - 510 * t))
			Return Color.FromArgb(CInt(510 * t - 255), CInt(510 - 510 * t), 0)
		End If
		v = CInt(64 + 191 * t)
		If RedFlag = 1 Then Return Color.FromArgb(v, 0, 0)
		If BlueFlag = 1 Then Return Color.FromArgb(0, 0, v)
		If YellowFlag = 1 Then Return Color.FromArgb(v, v, 0)
		Return Color.FromArgb(0, v, 0)
	End Function

	''' <summary>
	''' Fills each grid cell with the colour of the mean of its four corners, in the frame that
	''' GraphPictureContour leaves (xmin, ymax, wide, high), mapped as GraphDrawContour maps.
	''' </summary>
	Private Sub DrawContourColor()
		Dim k, n1, gx1, gx2, gy1, gy2 As Integer
		Dim x, y As Double
		For k = 0 To m - 1
			For n1 = 0 To n - 1
				x = valmin_x + interval_x * n1
				y = valmin_y + interval_y * k
				gx1 = Math.Abs(w * (x - xmin) / wide) + w0
				gx2 = Math.Abs(w * (x + interval_x - xmin) / wide) + w0
				gy1 = Math.Abs(h * (-(y + interval_y) + ymax) / high) + h0
				gy2 = Math.Abs(h * (-y + ymax) / high) + h0
				Using brush As New SolidBrush(ContourColor((contour(n1, k) + contour(n1 + 1, k) + contour(n1 + 1, k + 1) + contour(n1, k + 1)) / 4))
					g.FillRectangle(brush, gx1, gy1, gx2 - gx1 + 1, gy2 - gy1 + 1)
				End Using
			Next n1
		Next k
	End Sub

	''' <summary>
	''' Fills the cell xp1,yp1 .. xp4,yp4 with the colour of zz1 and outlines it with mypen, each
	''' point mapped as Graphic3DX maps.
	''' </summary>
	Private Sub Graphic3DXY(ByVal zz1 As Double)
		Dim Ry As Double = YLength * Math.Cos(beta)
		Dim corners() As Point = { _
			New Point(Math.Abs(w * (xp1 + Ry) / cwide) + w0, Math.Abs(h * (yp1 - chigh) / chigh) + h0), _
			New Point(Math.Abs(w * (xp2 + Ry) / cwide) + w0, Math.Abs(h * (yp2 - chigh) / chigh) + h0), _
			New Point(Math.Abs(w * (xp3 + Ry) / cwide) + w0, Math.Abs(h * (yp3 - chigh) / chigh) + h0), _
			New Point(Math.Abs(w * (xp4 + Ry) / cwide) + w0, Math.Abs(h * (yp4 - chigh) / chigh) + h0)}
		Using brush As New SolidBrush(ContourColor(zz1))
			g.FillPolygon(brush, corners)
		End Using
		g.DrawPolygon(mypen, corners)
	End Sub
End Class
