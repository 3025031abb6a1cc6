' Runs three statistical tests from one form: a sample mean against a population mean, a
' comparison of two variances, and a goodness-of-fit sum. Each test compares a computed statistic
' with a threshold taken from a hard-coded table indexed by degrees of freedom, linearly
' interpolated between anchor entries. Inputs come from the text boxes, or from rows of
' record.Xdata chosen by the 1-based row number typed on Form25 when the record check box is
' ticked; derived means, deviations and counts are then written back into the text boxes. The two
' fields below are set on load and by the option buttons and check box, and every later button
' click reads them. Text7 shows the statistic, Text8 the threshold and Label8 the verdict.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility

Friend Class Form27
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' AlphaFlag chooses the threshold table: 5 (the load default, Option1) or 1 (Option2).
	''' RecordFlag is 1 when the mean and variance tests take their inputs from record.Xdata and -1
	''' when they use the typed values.
	''' </summary>
	Dim AlphaFlag, RecordFlag As Integer
	
	'メッセージの日本語化
	
	Private Sub EnglishJapanese()
		' Called from the load handler only when FlagEJ is 2. It replaces the captions of the
		' window, buttons, frame, check box and labels with Japanese text and changes no state.
		Text = "検定"
		Command1.Text = "t検定"
		Command2.Text = "F検定"
		Command3.Text = "ｶｲ二乗"
		Command4.Text = "中止"
		Frame1.Text = "危険率"
		Check1.Text = "記録関数"
		Label1.Text = "母集団"
		Label2.Text = "平均値"
		Label3.Text = "  標準       偏差"
		Label4.Text = "個数"
		Label5.Text = "標本"
		Label6.Text = "計算値"
		Label7.Text = "理論値"
	End Sub
	
	Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
		
		' Mirrors the check box into RecordFlag. The flag is read only when a test button is
		' clicked, so toggling the box does not change results already shown.
		If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
			RecordFlag = 1
		Else 
			RecordFlag = - 1
		End If
		
	End Sub
	
	' その他のｔ検定を行う
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim tk, EraPoint As Double
		Dim k As Double
		Dim i, j, Nu As Integer
		Dim s0, si, sj, smean, s2, s3 As Double
		Dim t(35), Alpha1(35) As Double
		' Any run-time error, such as an out-of-range table index, jumps to Errorhandler. Text
		' boxes already overwritten before the error keep their new values.
		On Error GoTo Errorhandler
		' 母集団データ読込み
		s0 = Val(Text1.Text)
		si = Val(Text2.Text)
		' 標本データの平均値と標準偏差の設定
		If RecordFlag = - 1 Then
			smean = Val(Text4.Text)
			sj = Val(Text5.Text)
			j = Val(Text6.Text)
		Else 
			' The Form25 row number is 1-based, so 1 selects row 0. Rows outside 0..record.m-1
			' raise user error 45 and set FlagError.
			i = Val(Form25.Text1.Text) - 1
			If i < 0 Or i > (record.m - 1) Then
				Call UserError(45)
				FlagError = 1
				Exit Sub
			End If
			s2 = 0
			EraPoint = 0
			' One pass accumulates the sum and the sum of squares over columns 1..record.n. The
			' variance is the mean of squares minus the squared mean, so it is divided by n, not
			' n-1. For 2, 4 and 6: mean 4, mean of squares 56/3, variance 8/3, deviation about
			' 1.633.
			For j = 1 To record.n
				s2 = s2 + record.Xdata(i, j)
				EraPoint = EraPoint + record.Xdata(i, j) * record.Xdata(i, j)
			Next j
			smean = s2 / record.n
			s3 = EraPoint / record.n - smean * smean
			sj = System.Math.Sqrt(s3)
			j = record.n
			Text4.Text = CStr(smean)
			' When a population deviation is given, the sample deviation is overwritten with -1 so
			' the known-deviation branch below is taken, and Text5 then shows -1.
			If si >= 0 Then
				sj = - 1
			End If
			Text5.Text = CStr(sj)
			Text6.Text = CStr(j)
		End If
		' 計算値を求める
		If sj < 0 And si >= 0 Then
			tk = System.Math.Sqrt(j) * System.Math.Abs(smean - s0) / si
			Nu = 120
		ElseIf si < 0 And sj >= 0 Then 
			tk = System.Math.Sqrt(j - 1) * System.Math.Abs(smean - s0) / sj
			Nu = j - 1
		Else 
			Call UserError(46)
			FlagError = 1
			Exit Sub
		End If
		' Two threshold tables indexed by degrees of freedom, t for AlphaFlag 1 and Alpha1 for
		' AlphaFlag 5. Entries 1..30 are read directly, and entries 31, 32 and 33 act as
		' interpolation anchors at 40, 60 and 120. Entry 34 serves Nu of 120 and above.
		t(1) = 63.657
		t(2) = 9.925
		t(3) = 5.841
		t(4) = 4.604
		t(5) = 4.032
		t(6) = 3.707
		t(7) = 3.499
		t(8) = 3.355
		t(9) = 3.25
		t(10) = 3.169
		t(11) = 3.106
		t(12) = 3.055
		t(13) = 3.012
		t(14) = 2.977
		t(15) = 2.947
		t(16) = 2.921
		t(17) = 2.898
		t(18) = 2.878
		t(19) = 2.861
		t(20) = 2.845
		t(21) = 2.831
		t(22) = 2.819
		t(23) = 2.807
		t(24) = 2.797
		t(25) = 2.787
		t(26) = 2.779
		t(27) = 2.771
		t(28) = 2.763
		t(29) = 2.756
		t(30) = 2.75
		t(31) = 2.704
		t(32) = 2.66
		t(33) = 2.617
		t(34) = 2.57582
		Alpha1(1) = 12.706
		Alpha1(2) = 4.303
		Alpha1(3) = 3.182
		Alpha1(4) = 2.776
		Alpha1(5) = 2.571
		Alpha1(6) = 2.447
		Alpha1(7) = 2.365
		Alpha1(8) = 2.306
		Alpha1(9) = 2.262
		Alpha1(10) = 2.228
		Alpha1(11) = 2.201
		Alpha1(12) = 2.179
		Alpha1(13) = 2.16
		Alpha1(14) = 2.145
		Alpha1(15) = 2.131
		Alpha1(16) = 2.12
		Alpha1(17) = 2.11
		Alpha1(18) = 2.101
		Alpha1(19) = 2.093
		Alpha1(20) = 2.086
		Alpha1(21) = 2.08
		Alpha1(22) = 2.074
		Alpha1(23) = 2.069
		Alpha1(24) = 2.064
		Alpha1(25) = 2.06
		Alpha1(26) = 2.056
		Alpha1(27) = 2.052
		Alpha1(28) = 2.048
		Alpha1(29) = 2.045
		Alpha1(30) = 2.042
		Alpha1(31) = 2.021
		Alpha1(32) = 2
		Alpha1(33) = 1.98
		Alpha1(34) = 1.95996
		' Nu from 30 to 119 is interpolated linearly between the anchors on either side. For
		' example, Nu 50 with AlphaFlag 5 gives 2.021 + 10*(2 - 2.021)/20 = 2.0105. Nu of 1..29
		' indexes the table directly, and Nu of 0 or less raises user error 46.
		If AlphaFlag = 1 Then
			If Nu >= 120 Then
				k = t(34)
			ElseIf Nu >= 60 Then 
				k = t(32) + (Nu - 60) * (t(33) - t(32)) / 60
			ElseIf Nu >= 40 Then 
				k = t(31) + (Nu - 40) * (t(32) - t(31)) / 20
			ElseIf Nu >= 30 Then 
				k = t(30) + (Nu - 30) * (t(31) - t(30)) / 10
			Else 
				If Nu > 0 Then
					k = t(Nu)
				Else 
					Call UserError(46)
					FlagError = 1
					Exit Sub
				End If
			End If
		ElseIf AlphaFlag = 5 Then 
			' Same lookup as the branch above, reading Alpha1 instead of t.
			If Nu >= 120 Then
				k = Alpha1(34)
			ElseIf Nu >= 60 Then 
				k = Alpha1(32) + (Nu - 60) * (Alpha1(33) - Alpha1(32)) / 60
			ElseIf Nu >= 40 Then 
				k = Alpha1(31) + (Nu - 40) * (Alpha1(32) - Alpha1(31)) / 20
			ElseIf Nu >= 30 Then 
				k = Alpha1(30) + (Nu - 30) * (Alpha1(31) - Alpha1(30)) / 10
			Else 
				If Nu > 0 Then
					k = Alpha1(Nu)
				Else 
					Call UserError(46)
					FlagError = 1
					Exit Sub
				End If
			End If
		End If
		
		' The pattern ###.##### shows up to five decimals with no forced leading zero. The
		' comparison is strict, so a statistic equal to the threshold reads as not different. In
		' the example above, 1.0 against Alpha1(4) = 2.776 gives the second message.
		Text7.Text = VB6.Format(tk, "###.#####")
		Text8.Text = VB6.Format(k, "###.#####")
		If tk > k Then
			Label8.Text = "標本の平均値は、母集団と異なる"
		Else 
			Label8.Text = "標本の平均値は、母集団と異なるとは言えない"
		End If
		
		Exit Sub
' Reached only through On Error. FileClose with no arguments closes every file opened with
' FileOpen, and the handler then ends without a message.
Errorhandler: 
		FileClose()
	End Sub
	
	
	' 分散の検定(F検定)
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Dim kk, kai1, kai2, kai3 As Double
		Dim i, j, k1, j1, i1, j2 As Integer
		Dim xx(10, 35), x1x1(10, 35) As Double
		' Errors go to the handler at the end, which only closes files. ix, di and sumx are
		' declared As Object, so under Option Strict Off their arithmetic is resolved late-bound.
		On Error GoTo Errorhandler
		' 母集団データ読込み
		Dim I2, Istep, Jtop, Jstep, itemp As Integer
		Dim ix As Object
		Dim di As Object
		Dim sumx As Object
		Dim a1, b1, v1, v2 As Double
		Dim a2, b2, sumprod As Double
		' In manual mode, Text1..Text3 are the mean, deviation and count of the first sample and
		' Text4..Text6 those of the second. Deviations are squared to give variances.
		If RecordFlag = - 1 Then
			a1 = Val(Text1.Text)
			b1 = Val(Text2.Text)
			i1 = Val(Text3.Text)
			a2 = Val(Text4.Text)
			b2 = Val(Text5.Text)
			j2 = Val(Text6.Text)
			v1 = b1 * b1
			v2 = b2 * b2
		Else 
			' Record mode compares row ix with row ix+1, so the highest allowed Form25 row number
			' is record.m-1. Each row's divide-by-n mean, variance and deviation are computed as
			' in the mean test and written back to the six text boxes.
			ix = Val(Form25.Text1.Text) - 1
			If (ix < 0) Or (ix > (record.m - 2)) Then
				UserError(45)
				FlagError = 1
				Exit Sub
			End If
			di = 0
			sumx = 0
			For j = 1 To record.n
				di = di + record.Xdata(ix, j)
				sumx = sumx + record.Xdata(ix, j) * record.Xdata(ix, j)
			Next 
			a1 = di / record.n
			v1 = sumx / record.n - a1 * a1
			b1 = System.Math.Sqrt(v1)
			i1 = record.n
			Text1.Text = CStr(a1)
			Text2.Text = CStr(b1)
			Text3.Text = CStr(i1)
			di = 0
			sumx = 0
			For j = 1 To record.n
				di = di + record.Xdata(ix + 1, j)
				sumx = sumx + record.Xdata(ix + 1, j) * record.Xdata(ix + 1, j)
			Next 
			a2 = di / record.n
			v2 = sumx / record.n - a2 * a2
			b2 = System.Math.Sqrt(v2)
			j2 = record.n
			Text4.Text = CStr(a2)
			Text5.Text = CStr(b2)
			Text6.Text = CStr(j2)
		End If
		' Counts must exceed 1 because the ratio below divides by count-1, and negative deviations
		' are rejected. Either case raises user error 46.
		If (b1 < 0 Or b2 < 0 Or i1 <= 1 Or j2 <= 1) Then
			Call UserError(46)
			FlagError = 1
			Exit Sub
		End If
		' 計算値を求める
		If b1 < b2 Then
			sumprod = v1
			v1 = v2
			v2 = sumprod
			itemp = i1
			i1 = j2
			j2 = itemp
		End If
		' Each variance is scaled by n/(n-1) before the ratio is taken. Example: v1 4, i1 11, v2
		' 1, j2 21 gives 11*4*20/(21*1*10) = 880/210, about 4.19.
		kk = i1 * v1 * (j2 - 1) / (j2 * v2 * (i1 - 1))
		' xx (AlphaFlag 1) and x1x1 (AlphaFlag 5) are two-dimensional threshold tables. The first
		' index follows k1, the degrees of freedom of the first, larger-variance sample, and the
		' second index follows j1 of the other sample. Rows 1..6 are read directly, and rows 7, 8
		' and 9 act as anchors at 8, 12 and 24. Columns follow the layout of the mean-test tables.
		xx(1, 1) = 4052
		xx(1, 2) = 98.49
		xx(1, 3) = 34.12
		xx(1, 4) = 21.2
		xx(1, 5) = 16.26
		xx(1, 6) = 13.74
		xx(1, 7) = 12.25
		xx(1, 8) = 11.26
		xx(1, 9) = 10.56
		xx(1, 10) = 10.04
		xx(1, 11) = 9.65
		xx(1, 12) = 9.33
		xx(1, 13) = 9.07
		xx(1, 14) = 8.86
		xx(1, 15) = 8.68
		xx(1, 16) = 8.53
		xx(1, 17) = 8.4
		xx(1, 18) = 8.28
		xx(1, 19) = 8.18
		xx(1, 20) = 8.1
		xx(1, 21) = 8.02
		xx(1, 22) = 7.94
		xx(1, 23) = 7.88
		xx(1, 24) = 7.82
		xx(1, 25) = 7.77
		xx(1, 26) = 7.72
		xx(1, 27) = 7.68
		xx(1, 28) = 7.64
		xx(1, 29) = 7.6
		xx(1, 30) = 7.56
		xx(1, 31) = 7.31
		xx(1, 32) = 7.08
		xx(1, 33) = 6.85
		xx(1, 34) = 6.64
		xx(2, 1) = 4999
		xx(2, 2) = 99.01
		xx(2, 3) = 30.81
		xx(2, 4) = 18
		xx(2, 5) = 13.27
		xx(2, 6) = 10.92
		xx(2, 7) = 9.55
		xx(2, 8) = 8.65
		xx(2, 9) = 8.02
		xx(2, 10) = 7.56
		xx(2, 11) = 7.2
		xx(2, 12) = 6.93
		xx(2, 13) = 6.7
		xx(2, 14) = 6.51
		xx(2, 15) = 6.36
		xx(2, 16) = 6.23
		xx(2, 17) = 6.11
		xx(2, 18) = 6.01
		xx(2, 19) = 5.93
		xx(2, 20) = 5.85
		xx(2, 21) = 5.78
		xx(2, 22) = 5.72
		xx(2, 23) = 5.66
		xx(2, 24) = 5.61
		xx(2, 25) = 5.57
		xx(2, 26) = 5.53
		xx(2, 27) = 5.49
		xx(2, 28) = 5.45
		xx(2, 29) = 5.42
		xx(2, 30) = 5.39
		xx(2, 31) = 5.18
		xx(2, 32) = 4.98
		xx(2, 33) = 4.79
		xx(2, 34) = 4.6
		xx(3, 1) = 5403
		xx(3, 2) = 99.17
		xx(3, 3) = 29.46
		xx(3, 4) = 16.69
		xx(3, 5) = 12.06
		xx(3, 6) = 9.78
		xx(3, 7) = 8.45
		xx(3, 8) = 7.59
		xx(3, 9) = 6.99
		xx(3, 10) = 6.55
		xx(3, 11) = 6.22
		xx(3, 12) = 5.95
		xx(3, 13) = 5.74
		xx(3, 14) = 5.56
		xx(3, 15) = 5.42
		xx(3, 16) = 5.29
		xx(3, 17) = 5.18
		xx(3, 18) = 5.09
		xx(3, 19) = 5.01
		xx(3, 20) = 4.94
		xx(3, 21) = 4.87
		xx(3, 22) = 4.82
		xx(3, 23) = 4.76
		xx(3, 24) = 4.72
		xx(3, 25) = 4.68
		xx(3, 26) = 4.64
		xx(3, 27) = 4.6
		xx(3, 28) = 4.57
		xx(3, 29) = 4.54
		xx(3, 30) = 4.51
		xx(3, 31) = 4.31
		xx(3, 32) = 4.13
		xx(3, 33) = 3.95
		xx(3, 34) = 3.78
		xx(4, 1) = 5625
		xx(4, 2) = 99.25
		xx(4, 3) = 28.71
		xx(4, 4) = 15.98
		xx(4, 5) = 11.39
		xx(4, 6) = 9.15
		xx(4, 7) = 7.85
		xx(4, 8) = 7.01
		xx(4, 9) = 6.42
		xx(4, 10) = 5.99
		xx(4, 11) = 5.67
		xx(4, 12) = 5.41
		xx(4, 13) = 5.2
		xx(4, 14) = 5.03
		xx(4, 15) = 4.89
		xx(4, 16) = 4.77
		xx(4, 17) = 4.67
		xx(4, 18) = 4.58
		xx(4, 19) = 4.5
		xx(4, 20) = 4.43
		xx(4, 21) = 4.37
		xx(4, 22) = 4.31
		xx(4, 23) = 4.26
		xx(4, 24) = 4.22
		xx(4, 25) = 4.18
		xx(4, 26) = 4.14
		xx(4, 27) = 4.11
		xx(4, 28) = 4.07
		xx(4, 29) = 4.04
		xx(4, 30) = 4.02
		xx(4, 31) = 3.83
		xx(4, 32) = 3.65
		xx(4, 33) = 3.48
		xx(4, 34) = 3.32
		xx(5, 1) = 5764
		xx(5, 2) = 99.3
		xx(5, 3) = 28.24
		xx(5, 4) = 15.52
		xx(5, 5) = 10.97
		xx(5, 6) = 8.75
		xx(5, 7) = 7.46
		xx(5, 8) = 6.63
		xx(5, 9) = 6.06
		xx(5, 10) = 5.64
		xx(5, 11) = 5.32
		xx(5, 12) = 5.06
		xx(5, 13) = 4.86
		xx(5, 14) = 4.69
		xx(5, 15) = 4.56
		xx(5, 16) = 4.44
		xx(5, 17) = 4.34
		xx(5, 18) = 4.25
		xx(5, 19) = 4.17
		xx(5, 20) = 4.1
		xx(5, 21) = 4.04
		xx(5, 22) = 3.99
		xx(5, 23) = 3.94
		xx(5, 24) = 3.9
		xx(5, 25) = 3.86
		xx(5, 26) = 3.82
		xx(5, 27) = 3.78
		xx(5, 28) = 3.75
		xx(5, 29) = 3.73
		xx(5, 30) = 3.7
		xx(5, 31) = 3.51
		xx(5, 32) = 3.34
		xx(5, 33) = 3.17
		xx(5, 34) = 3.02
		xx(6, 1) = 5859
		xx(6, 2) = 99.33
		xx(6, 3) = 27.91
		xx(6, 4) = 15.21
		xx(6, 5) = 10.67
		xx(6, 6) = 8.47
		xx(6, 7) = 7.19
		xx(6, 8) = 6.37
		xx(6, 9) = 5.8
		xx(6, 10) = 5.39
		xx(6, 11) = 5.07
		xx(6, 12) = 4.82
		xx(6, 13) = 4.62
		xx(6, 14) = 4.46
		xx(6, 15) = 4.32
		xx(6, 16) = 4.2
		xx(6, 17) = 4.1
		xx(6, 18) = 4.01
		xx(6, 19) = 3.94
		xx(6, 20) = 3.87
		xx(6, 21) = 3.81
		xx(6, 22) = 3.76
		xx(6, 23) = 3.71
		xx(6, 24) = 3.67
		xx(6, 25) = 3.63
		xx(6, 26) = 3.59
		xx(6, 27) = 3.56
		xx(6, 28) = 3.53
		xx(6, 29) = 3.5
		xx(6, 30) = 3.47
		xx(6, 31) = 3.29
		xx(6, 32) = 3.12
		xx(6, 33) = 2.96
		xx(6, 34) = 2.8
		xx(7, 1) = 5981
		xx(7, 2) = 99.36
		xx(7, 3) = 27.49
		xx(7, 4) = 14.8
		xx(7, 5) = 10.27
		xx(7, 6) = 8.1
		xx(7, 7) = 6.84
		xx(7, 8) = 6.03
		xx(7, 9) = 5.47
		xx(7, 10) = 5.06
		xx(7, 11) = 4.74
		xx(7, 12) = 4.5
		xx(7, 13) = 4.3
		xx(7, 14) = 4.14
		xx(7, 15) = 4
		xx(7, 16) = 3.89
		xx(7, 17) = 3.79
		xx(7, 18) = 3.71
		xx(7, 19) = 3.63
		xx(7, 20) = 3.56
		xx(7, 21) = 3.51
		xx(7, 22) = 3.45
		xx(7, 23) = 3.41
		xx(7, 24) = 3.36
		xx(7, 25) = 3.32
		xx(7, 26) = 3.29
		xx(7, 27) = 3.26
		xx(7, 28) = 3.23
		xx(7, 29) = 3.2
		xx(7, 30) = 3.17
		xx(7, 31) = 2.99
		xx(7, 32) = 2.82
		xx(7, 33) = 2.66
		xx(7, 34) = 2.51
		xx(8, 1) = 6106
		xx(8, 2) = 99.42
		xx(8, 3) = 27.05
		xx(8, 4) = 14.37
		xx(8, 5) = 9.89
		xx(8, 6) = 7.72
		xx(8, 7) = 6.47
		xx(8, 8) = 5.67
		xx(8, 9) = 5.11
		xx(8, 10) = 4.71
		xx(8, 11) = 4.4
		xx(8, 12) = 4.16
		xx(8, 13) = 3.96
		xx(8, 14) = 3.8
		xx(8, 15) = 3.67
		xx(8, 16) = 3.55
		xx(8, 17) = 3.45
		xx(8, 18) = 3.37
		xx(8, 19) = 3.3
		xx(8, 20) = 3.23
		xx(8, 21) = 3.17
		xx(8, 22) = 3.12
		xx(8, 23) = 3.07
		xx(8, 24) = 3.03
		xx(8, 25) = 2.99
		xx(8, 26) = 2.96
		xx(8, 27) = 2.93
		xx(8, 28) = 2.9
		xx(8, 29) = 2.87
		xx(8, 30) = 2.84
		xx(8, 31) = 2.66
		xx(8, 32) = 2.5
		xx(8, 33) = 2.34
		xx(8, 34) = 2.18
		xx(9, 1) = 6234
		xx(9, 2) = 99.46
		xx(9, 3) = 26.6
		xx(9, 4) = 13.93
		xx(9, 5) = 9.47
		xx(9, 6) = 7.31
		xx(9, 7) = 6.07
		xx(9, 8) = 5.28
		xx(9, 9) = 4.73
		xx(9, 10) = 4.33
		xx(9, 11) = 4.02
		xx(9, 12) = 3.78
		xx(9, 13) = 3.59
		xx(9, 14) = 3.43
		xx(9, 15) = 3.29
		xx(9, 16) = 3.18
		xx(9, 17) = 3.08
		xx(9, 18) = 3
		xx(9, 19) = 2.92
		xx(9, 20) = 2.86
		xx(9, 21) = 2.8
		xx(9, 22) = 2.75
		xx(9, 23) = 2.7
		xx(9, 24) = 2.66
		xx(9, 25) = 2.62
		xx(9, 26) = 2.58
		xx(9, 27) = 2.55
		xx(9, 28) = 2.52
		xx(9, 29) = 2.49
		xx(9, 30) = 2.47
		xx(9, 31) = 2.29
		xx(9, 32) = 2.12
		xx(9, 33) = 1.95
		xx(9, 34) = 1.79
		xx(10, 1) = 6366
		xx(10, 2) = 99.5
		xx(10, 3) = 26.12
		xx(10, 4) = 13.46
		xx(10, 5) = 9.02
		xx(10, 6) = 6.88
		xx(10, 7) = 5.65
		xx(10, 8) = 4.86
		xx(10, 9) = 4.31
		xx(10, 10) = 3.91
		xx(10, 11) = 3.6
		xx(10, 12) = 3.36
		xx(10, 13) = 3.16
		xx(10, 14) = 3
		xx(10, 15) = 2.87
		xx(10, 16) = 2.75
		xx(10, 17) = 2.65
		xx(10, 18) = 2.57
		xx(10, 19) = 2.49
		xx(10, 20) = 2.42
		xx(10, 21) = 2.36
		xx(10, 22) = 2.31
		xx(10, 23) = 2.26
		xx(10, 24) = 2.21
		xx(10, 25) = 2.17
		xx(10, 26) = 2.13
		xx(10, 27) = 2.1
		xx(10, 28) = 2.06
		xx(10, 29) = 2.03
		xx(10, 30) = 2.01
		xx(10, 31) = 1.8
		xx(10, 32) = 1.6
		xx(10, 33) = 1.38
		xx(10, 34) = 1
		x1x1(1, 1) = 161.4
		x1x1(1, 2) = 18.51
		x1x1(1, 3) = 10.13
		x1x1(1, 4) = 7.71
		x1x1(1, 5) = 6.61
		x1x1(1, 6) = 5.99
		x1x1(1, 7) = 5.59
		x1x1(1, 8) = 5.32
		x1x1(1, 9) = 5.12
		x1x1(1, 10) = 4.96
		x1x1(1, 11) = 4.84
		x1x1(1, 12) = 4.75
		x1x1(1, 13) = 4.67
		x1x1(1, 14) = 4.6
		x1x1(1, 15) = 4.54
		x1x1(1, 16) = 4.49
		x1x1(1, 17) = 4.45
		x1x1(1, 18) = 4.41
		x1x1(1, 19) = 4.38
		x1x1(1, 20) = 4.35
		x1x1(1, 21) = 4.32
		x1x1(1, 22) = 4.3
		x1x1(1, 23) = 4.28
		x1x1(1, 24) = 4.26
		x1x1(1, 25) = 4.24
		x1x1(1, 26) = 4.22
		x1x1(1, 27) = 4.21
		x1x1(1, 28) = 4.2
		x1x1(1, 29) = 4.18
		x1x1(1, 30) = 4.17
		x1x1(1, 31) = 4.08
		x1x1(1, 32) = 4
		x1x1(1, 33) = 3.92
		x1x1(1, 34) = 3.84
		x1x1(2, 1) = 199.5
		x1x1(2, 2) = 19
		x1x1(2, 3) = 9.55
		x1x1(2, 4) = 6.94
		x1x1(2, 5) = 5.79
		x1x1(2, 6) = 5.14
		x1x1(2, 7) = 4.74
		x1x1(2, 8) = 4.46
		x1x1(2, 9) = 4.26
		x1x1(2, 10) = 4.1
		x1x1(2, 11) = 3.98
		x1x1(2, 12) = 3.88
		x1x1(2, 13) = 3.8
		x1x1(2, 14) = 3.74
		x1x1(2, 15) = 3.68
		x1x1(2, 16) = 3.63
		x1x1(2, 17) = 3.59
		x1x1(2, 18) = 3.55
		x1x1(2, 19) = 3.52
		x1x1(2, 20) = 3.49
		x1x1(2, 21) = 3.47
		x1x1(2, 22) = 3.44
		x1x1(2, 23) = 3.42
		x1x1(2, 24) = 3.4
		x1x1(2, 25) = 3.38
		x1x1(2, 26) = 3.37
		x1x1(2, 27) = 3.35
		x1x1(2, 28) = 3.34
		x1x1(2, 29) = 3.33
		x1x1(2, 30) = 3.32
		x1x1(2, 31) = 3.23
		x1x1(2, 32) = 3.15
		x1x1(2, 33) = 3.07
		x1x1(2, 34) = 2.99
		x1x1(3, 1) = 215.7
		x1x1(3, 2) = 19.16
		x1x1(3, 3) = 9.28
		x1x1(3, 4) = 6.59
		x1x1(3, 5) = 5.41
		x1x1(3, 6) = 4.76
		x1x1(3, 7) = 4.35
		x1x1(3, 8) = 4.07
		x1x1(3, 9) = 3.86
		x1x1(3, 10) = 3.71
		x1x1(3, 11) = 3.59
		x1x1(3, 12) = 3.49
		x1x1(3, 13) = 3.41
		x1x1(3, 14) = 3.34
		x1x1(3, 15) = 3.29
		x1x1(3, 16) = 3.24
		x1x1(3, 17) = 3.2
		x1x1(3, 18) = 3.16
		x1x1(3, 19) = 3.13
		x1x1(3, 20) = 3.1
		x1x1(3, 21) = 3.07
		x1x1(3, 22) = 3.05
		x1x1(3, 23) = 3.03
		x1x1(3, 24) = 3.01
		x1x1(3, 25) = 2.99
		x1x1(3, 26) = 2.98
		x1x1(3, 27) = 2.96
		x1x1(3, 28) = 2.95
		x1x1(3, 29) = 2.93
		x1x1(3, 30) = 2.92
		x1x1(3, 31) = 2.84
		x1x1(3, 32) = 2.76
		x1x1(3, 33) = 2.68
		x1x1(3, 34) = 2.6
		x1x1(4, 1) = 224.6
		x1x1(4, 2) = 19.25
		x1x1(4, 3) = 9.12
		x1x1(4, 4) = 6.39
		x1x1(4, 5) = 5.19
		x1x1(4, 6) = 4.53
		x1x1(4, 7) = 4.12
		x1x1(4, 8) = 3.84
		x1x1(4, 9) = 3.63
		x1x1(4, 10) = 3.48
		x1x1(4, 11) = 3.36
		x1x1(4, 12) = 3.26
		x1x1(4, 13) = 3.18
		x1x1(4, 14) = 3.11
		x1x1(4, 15) = 3.06
		x1x1(4, 16) = 3.01
		x1x1(4, 17) = 2.96
		x1x1(4, 18) = 2.93
		x1x1(4, 19) = 2.9
		x1x1(4, 20) = 2.87
		x1x1(4, 21) = 2.84
		x1x1(4, 22) = 2.82
		x1x1(4, 23) = 2.8
		x1x1(4, 24) = 2.78
		x1x1(4, 25) = 2.76
		x1x1(4, 26) = 2.74
		x1x1(4, 27) = 2.73
		x1x1(4, 28) = 2.71
		x1x1(4, 29) = 2.7
		x1x1(4, 30) = 2.69
		x1x1(4, 31) = 2.61
		x1x1(4, 32) = 2.52
		x1x1(4, 33) = 2.45
		x1x1(4, 34) = 2.37
		x1x1(5, 1) = 230.2
		x1x1(5, 2) = 19.3
		x1x1(5, 3) = 9.01
		x1x1(5, 4) = 6.26
		x1x1(5, 5) = 5.05
		x1x1(5, 6) = 4.39
		x1x1(5, 7) = 3.97
		x1x1(5, 8) = 3.69
		x1x1(5, 9) = 3.48
		x1x1(5, 10) = 3.33
		x1x1(5, 11) = 3.2
		x1x1(5, 12) = 3.11
		x1x1(5, 13) = 3.02
		x1x1(5, 14) = 2.96
		x1x1(5, 15) = 2.9
		x1x1(5, 16) = 2.85
		x1x1(5, 17) = 2.81
		x1x1(5, 18) = 2.77
		x1x1(5, 19) = 2.74
		x1x1(5, 20) = 2.71
		x1x1(5, 21) = 2.68
		x1x1(5, 22) = 2.66
		x1x1(5, 23) = 2.64
		x1x1(5, 24) = 2.62
		x1x1(5, 25) = 2.6
		x1x1(5, 26) = 2.59
		x1x1(5, 27) = 2.57
		x1x1(5, 28) = 2.56
		x1x1(5, 29) = 2.54
		x1x1(5, 30) = 2.53
		x1x1(5, 31) = 2.45
		x1x1(5, 32) = 2.37
		x1x1(5, 33) = 2.29
		x1x1(5, 34) = 2.21
		x1x1(6, 1) = 234
		x1x1(6, 2) = 19.33
		x1x1(6, 3) = 8.94
		x1x1(6, 4) = 6.16
		x1x1(6, 5) = 4.95
		x1x1(6, 6) = 4.28
		x1x1(6, 7) = 3.87
		x1x1(6, 8) = 3.58
		x1x1(6, 9) = 3.37
		x1x1(6, 10) = 3.22
		x1x1(6, 11) = 3.09
		x1x1(6, 12) = 3
		x1x1(6, 13) = 2.92
		x1x1(6, 14) = 2.85
		x1x1(6, 15) = 2.79
		x1x1(6, 16) = 2.74
		x1x1(6, 17) = 2.7
		x1x1(6, 18) = 2.66
		x1x1(6, 19) = 2.63
		x1x1(6, 20) = 2.6
		x1x1(6, 21) = 2.57
		x1x1(6, 22) = 2.55
		x1x1(6, 23) = 2.53
		x1x1(6, 24) = 2.51
		x1x1(6, 25) = 2.49
		x1x1(6, 26) = 2.47
		x1x1(6, 27) = 2.46
		x1x1(6, 28) = 2.44
		x1x1(6, 29) = 2.43
		x1x1(6, 30) = 2.42
		x1x1(6, 31) = 2.34
		x1x1(6, 32) = 2.25
		x1x1(6, 33) = 2.17
		x1x1(6, 34) = 2.09
		x1x1(7, 1) = 238.9
		x1x1(7, 2) = 19.37
		x1x1(7, 3) = 8.84
		x1x1(7, 4) = 6.04
		x1x1(7, 5) = 4.82
		x1x1(7, 6) = 4.15
		x1x1(7, 7) = 3.73
		x1x1(7, 8) = 3.44
		x1x1(7, 9) = 3.23
		x1x1(7, 10) = 3.07
		x1x1(7, 11) = 2.95
		x1x1(7, 12) = 2.85
		x1x1(7, 13) = 2.77
		x1x1(7, 14) = 2.7
		x1x1(7, 15) = 2.64
		x1x1(7, 16) = 2.59
		x1x1(7, 17) = 2.55
		x1x1(7, 18) = 2.51
		x1x1(7, 19) = 2.48
		x1x1(7, 20) = 2.45
		x1x1(7, 21) = 2.42
		x1x1(7, 22) = 2.4
		x1x1(7, 23) = 2.38
		x1x1(7, 24) = 2.36
		x1x1(7, 25) = 2.34
		x1x1(7, 26) = 2.32
		x1x1(7, 27) = 2.3
		x1x1(7, 28) = 2.29
		x1x1(7, 29) = 2.28
		x1x1(7, 30) = 2.27
		x1x1(7, 31) = 2.18
		x1x1(7, 32) = 2.1
		x1x1(7, 33) = 2.02
		x1x1(7, 34) = 1.94
		x1x1(8, 1) = 243.9
		x1x1(8, 2) = 19.41
		x1x1(8, 3) = 8.74
		x1x1(8, 4) = 5.91
		x1x1(8, 5) = 4.68
		x1x1(8, 6) = 4
		x1x1(8, 7) = 3.57
		x1x1(8, 8) = 3.28
		x1x1(8, 9) = 3.07
		x1x1(8, 10) = 2.91
		x1x1(8, 11) = 2.79
		x1x1(8, 12) = 2.69
		x1x1(8, 13) = 2.6
		x1x1(8, 14) = 2.53
		x1x1(8, 15) = 2.48
		x1x1(8, 16) = 2.42
		x1x1(8, 17) = 2.38
		x1x1(8, 18) = 2.34
		x1x1(8, 19) = 2.31
		x1x1(8, 20) = 2.28
		x1x1(8, 21) = 2.25
		x1x1(8, 22) = 2.23
		x1x1(8, 23) = 2.2
		x1x1(8, 24) = 2.18
		x1x1(8, 25) = 2.16
		x1x1(8, 26) = 2.15
		x1x1(8, 27) = 2.13
		x1x1(8, 28) = 2.12
		x1x1(8, 29) = 2.1
		x1x1(8, 30) = 2.09
		x1x1(8, 31) = 2
		x1x1(8, 32) = 1.92
		x1x1(8, 33) = 1.83
		x1x1(8, 34) = 1.75
		x1x1(9, 1) = 249
		x1x1(9, 2) = 19.45
		x1x1(9, 3) = 8.64
		x1x1(9, 4) = 5.77
		x1x1(9, 5) = 4.53
		x1x1(9, 6) = 3.84
		x1x1(9, 7) = 3.41
		x1x1(9, 8) = 3.12
		x1x1(9, 9) = 2.9
		x1x1(9, 10) = 2.74
		x1x1(9, 11) = 2.61
		x1x1(9, 12) = 2.5
		x1x1(9, 13) = 2.42
		x1x1(9, 14) = 2.35
		x1x1(9, 15) = 2.29
		x1x1(9, 16) = 2.24
		x1x1(9, 17) = 2.19
		x1x1(9, 18) = 2.15
		x1x1(9, 19) = 2.11
		x1x1(9, 20) = 2.08
		x1x1(9, 21) = 2.05
		x1x1(9, 22) = 2.03
		x1x1(9, 23) = 2
		x1x1(9, 24) = 1.98
		x1x1(9, 25) = 1.96
		x1x1(9, 26) = 1.95
		x1x1(9, 27) = 1.93
		x1x1(9, 28) = 1.91
		x1x1(9, 29) = 1.9
		x1x1(9, 30) = 1.89
		x1x1(9, 31) = 1.79
		x1x1(9, 32) = 1.7
		x1x1(9, 33) = 1.61
		x1x1(9, 34) = 1.52
		x1x1(10, 1) = 254.3
		x1x1(10, 2) = 19.5
		x1x1(10, 3) = 8.53
		x1x1(10, 4) = 5.63
		x1x1(10, 5) = 4.36
		x1x1(10, 6) = 3.67
		x1x1(10, 7) = 3.23
		x1x1(10, 8) = 2.93
		x1x1(10, 9) = 2.71
		x1x1(10, 10) = 2.54
		x1x1(10, 11) = 2.4
		x1x1(10, 12) = 2.3
		x1x1(10, 13) = 2.21
		x1x1(10, 14) = 2.13
		x1x1(10, 15) = 2.07
		x1x1(10, 16) = 2.01
		x1x1(10, 17) = 1.96
		x1x1(10, 18) = 1.92
		x1x1(10, 19) = 1.88
		x1x1(10, 20) = 1.84
		x1x1(10, 21) = 1.81
		x1x1(10, 22) = 1.78
		x1x1(10, 23) = 1.76
		x1x1(10, 24) = 1.73
		x1x1(10, 25) = 1.71
		x1x1(10, 26) = 1.69
		x1x1(10, 27) = 1.67
		x1x1(10, 28) = 1.65
		x1x1(10, 29) = 1.64
		x1x1(10, 30) = 1.62
		x1x1(10, 31) = 1.51
		x1x1(10, 32) = 1.39
		x1x1(10, 33) = 1.25
		x1x1(10, 34) = 1
		' Degrees of freedom are the counts minus one, taken after the swap.
		k1 = i1 - 1
		j1 = j2 - 1
		If AlphaFlag = 1 Then
			' For k1 of 1..6, the row is indexed directly. For k1 of 7, 8..11 and 12..23, I2 is
			' set to the upper anchor value and Istep to the gap down to the lower anchor, for
			' interpolation between rows i and i+1. k1 from 24 up to the cut-off uses row 9 and
			' anything above uses row 10. Columns work the same way through Jtop and Jstep for j1
			' from 30 to 119; 120..199 use column 33 and 200 or more use column 34.
			If k1 >= 50 Then
				i = 10
			ElseIf k1 >= 24 Then 
				i = 9
			ElseIf k1 >= 12 Then 
				i = 8
				I2 = 24
				Istep = 12
			ElseIf k1 >= 8 Then 
				i = 7
				I2 = 12
				Istep = 4
			ElseIf k1 >= 7 Then 
				i = 6
				I2 = 8
				Istep = 2
			Else 
				i = k1
			End If
			If j1 >= 200 Then
				j = 34
			ElseIf j1 >= 120 Then 
				j = 33
			ElseIf j1 >= 60 Then 
				j = 32
				Jtop = 120
				Jstep = 60
			ElseIf j1 >= 40 Then 
				j = 31
				Jtop = 60
				Jstep = 20
			ElseIf j1 >= 30 Then 
				j = 30
				Jtop = 40
				Jstep = 10
			Else 
				j = j1
			End If
			' There are four cases: interpolate across both rows and columns, across rows only,
			' across columns only, or read one cell. Each interpolation counts back from the upper
			' anchor. A j1 of exactly 30 reads column 30 directly because the column test needs j1
			' above 30.
			If k1 > 6 And k1 < 24 And j1 > 30 And j1 < 120 Then
				kai2 = xx(i + 1, j) - (I2 - k1) * (xx(i + 1, j) - xx(i, j)) / Istep
				kai3 = xx(i + 1, j + 1) - (I2 - k1) * (xx(i + 1, j + 1) - xx(i, j + 1)) / Istep
				kai1 = kai3 - (Jtop - j1) * (kai3 - kai2) / Jstep
			ElseIf k1 > 6 And k1 < 24 And (j1 <= 30 Or j1 >= 120) Then 
				kai1 = xx(i + 1, j) - (I2 - k1) * (xx(i + 1, j) - xx(i, j)) / Istep
			ElseIf (k1 <= 6 Or k1 >= 24) And j1 > 30 And j1 < 120 Then 
				kai1 = xx(i, j + 1) - (Jtop - j1) * (xx(i, j + 1) - xx(i, j)) / Jstep
			Else 
				kai1 = xx(i, j)
			End If
		ElseIf AlphaFlag = 5 Then 
			' Same selection as the branch above, except that row 10 starts at k1 45 instead of
			' 50.
			If k1 >= 45 Then
				i = 10
			ElseIf k1 >= 24 Then 
				i = 9
			ElseIf k1 >= 12 Then 
				i = 8
				I2 = 24
				Istep = 12
			ElseIf k1 >= 8 Then 
				i = 7
				I2 = 12
				Istep = 4
			ElseIf k1 >= 7 Then 
				i = 6
				I2 = 8
				Istep = 2
			Else 
				i = k1
			End If
			If j1 >= 200 Then
				j = 34
			ElseIf j1 >= 120 Then 
				j = 33
			ElseIf j1 >= 60 Then 
				j = 32
				Jtop = 120
				Jstep = 60
			ElseIf j1 >= 40 Then 
				j = 31
				Jtop = 60
				Jstep = 20
			ElseIf j1 >= 30 Then 
				j = 30
				Jtop = 40
				Jstep = 10
			Else 
				j = j1
			End If
			' Example: k1 10 and j1 20 give i 7, I2 12, Istep 4 and j 20, which is the rows-only
			' case. That yields 2.28 - 2*(2.28 - 2.45)/4 = 2.365, and the ratio 4.19 from above
			' exceeds it.
			If k1 > 6 And k1 < 24 And j1 > 30 And j1 < 120 Then
				kai2 = x1x1(i + 1, j) - (I2 - k1) * (x1x1(i + 1, j) - x1x1(i, j)) / Istep
				kai3 = x1x1(i + 1, j + 1) - (I2 - k1) * (x1x1(i + 1, j + 1) - x1x1(i, j + 1)) / Istep
				kai1 = kai3 - (Jtop - j1) * (kai3 - kai2) / Jstep
			ElseIf k1 > 6 And k1 < 24 And (j1 <= 30 Or j1 >= 120) Then 
				kai1 = x1x1(i + 1, j) - (I2 - k1) * (x1x1(i + 1, j) - x1x1(i, j)) / Istep
			ElseIf (k1 <= 6 Or k1 >= 24) And j1 > 30 And j1 < 120 Then 
				kai1 = x1x1(i, j + 1) - (Jtop - j1) * (x1x1(i, j + 1) - x1x1(i, j)) / Jstep
			Else 
				kai1 = x1x1(i, j)
			End If
		End If
		
		Text7.Text = VB6.Format(kk, "###.#####")
		Text8.Text = VB6.Format(kai1, "###.#####")
		' The comparison is strict, so a ratio equal to the threshold reads as not different.
		If kk > kai1 Then
			Label8.Text = "２標本の分散は異なる"
		Else 
			Label8.Text = "２標本の分散は異なるとは言えない"
		End If
		
		Exit Sub
Errorhandler: 
		FileClose()
	End Sub
	' 適合度の試験
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		' kk is not assigned before the sum; as a local Double it starts at 0 on each click.
		Dim kk, kai1 As Double
		Dim i, k, j, m As Integer
		Dim xx(37), Alpha1(37) As Double
		On Error GoTo Errorhandler
		Dim n As Integer
		' This test always reads rows 0 and 1 of record.Xdata, whatever the check box says. It
		' therefore needs ReadFlag of at least 3 and at least two rows; otherwise it raises user
		' error 47.
		If (ReadFlag < 3) Then
			Call UserError(47)
			FlagError = 1
			Exit Sub
		End If
		If (record.m < 2) Then
			Call UserError(47)
			FlagError = 1
			Exit Sub
		End If
		' Text3 and Text6 give the category counts k and m, and the degrees of freedom are
		' (k-1)(m-1). A non-positive count is replaced by 1, so a single list uses k-1 or m-1; for
		' example, k 4 with m 0 gives 3. Both counts non-positive raise user error 48.
		k = Val(Text3.Text)
		m = Val(Text6.Text)
		If k > 0 And m <= 0 Then
			m = 1
			i = (k - 1) * m
		ElseIf k <= 0 And m > 0 Then 
			k = 1
			i = k * (m - 1)
		ElseIf k > 0 And m > 0 Then 
			i = (k - 1) * (m - 1)
		Else 
			Call UserError(48)
			FlagError = 1
			Exit Sub
		End If
		n = record.n
		' Row 0 supplies observed values and row 1 expected ones, and each column adds
		' (observed-expected)^2/expected. Example: observed 12 and 8 against expected 10 and 10
		' gives 0.4 + 0.4 = 0.8.
		For j = 1 To n
			kk = kk + (record.Xdata(0, j) - record.Xdata(1, j)) ^ 2 / record.Xdata(1, j)
		Next j
		' One-dimensional threshold tables, xx for AlphaFlag 1 and Alpha1 for AlphaFlag 5. Entries
		' 1..30 serve 1..30 degrees of freedom, and entries 30..37 are anchors ten apart covering
		' 30 to 100.
		xx(1) = 6.63
		xx(2) = 9.21
		xx(3) = 11.34
		xx(4) = 13.28
		xx(5) = 15.09
		xx(6) = 16.81
		xx(7) = 18.48
		xx(8) = 20.1
		xx(9) = 21.7
		xx(10) = 23.2
		xx(11) = 24.7
		xx(12) = 26.2
		xx(13) = 27.7
		xx(14) = 29.1
		xx(15) = 30.6
		xx(16) = 32
		xx(17) = 33.4
		xx(18) = 34.8
		xx(19) = 36.2
		xx(20) = 37.6
		xx(21) = 38.9
		xx(22) = 40.3
		xx(23) = 41.6
		xx(24) = 43
		xx(25) = 44.3
		xx(26) = 45.6
		xx(27) = 47
		xx(28) = 48.3
		xx(29) = 49.6
		xx(30) = 50.9
		xx(31) = 63.7
		xx(32) = 76.2
		xx(33) = 88.4
		xx(34) = 100.4
		xx(35) = 112.3
		xx(36) = 124.1
		xx(37) = 135.8
		Alpha1(1) = 3.84
		Alpha1(2) = 5.99
		Alpha1(3) = 7.81
		Alpha1(4) = 9.49
		Alpha1(5) = 11.07
		Alpha1(6) = 12.59
		Alpha1(7) = 14.07
		Alpha1(8) = 15.51
		Alpha1(9) = 16.92
		Alpha1(10) = 18.31
		Alpha1(11) = 19.68
		Alpha1(12) = 21
		Alpha1(13) = 22.4
		Alpha1(14) = 23.7
		Alpha1(15) = 25
		Alpha1(16) = 26.3
		Alpha1(17) = 27.6
		Alpha1(18) = 28.9
		Alpha1(19) = 30.1
		Alpha1(20) = 31.4
		Alpha1(21) = 32.7
		Alpha1(22) = 33.9
		Alpha1(23) = 35.2
		Alpha1(24) = 36.4
		Alpha1(25) = 37.7
		Alpha1(26) = 38.9
		Alpha1(27) = 40.1
		Alpha1(28) = 41.3
		Alpha1(29) = 42.6
		Alpha1(30) = 43.8
		Alpha1(31) = 55.8
		Alpha1(32) = 67.5
		Alpha1(33) = 79.1
		Alpha1(34) = 90.5
		Alpha1(35) = 101.9
		Alpha1(36) = 113.1
		Alpha1(37) = 124.3
		' Degrees of freedom from 30 to 99 interpolate between the anchors on either side, and 100
		' and above take entry 37. Values 1..29 index the table directly, and 0 or less (for
		' example k and m both 1) raises user error 46. Example with AlphaFlag 5 and i 45: 55.8 +
		' 5*(67.5 - 55.8)/10 = 61.65.
		If AlphaFlag = 1 Then
			If i >= 100 Then
				kai1 = xx(37)
			ElseIf i >= 90 Then 
				kai1 = xx(36) + (i - 90) * (xx(37) - xx(36)) / 10
			ElseIf i >= 80 Then 
				kai1 = xx(35) + (i - 80) * (xx(36) - xx(35)) / 10
			ElseIf i >= 70 Then 
				kai1 = xx(34) + (i - 70) * (xx(35) - xx(34)) / 10
			ElseIf i >= 60 Then 
				kai1 = xx(33) + (i - 60) * (xx(34) - xx(33)) / 10
			ElseIf i >= 50 Then 
				kai1 = xx(32) + (i - 50) * (xx(33) - xx(32)) / 10
			ElseIf i >= 40 Then 
				kai1 = xx(31) + (i - 40) * (xx(32) - xx(31)) / 10
			ElseIf i >= 30 Then 
				kai1 = xx(30) + (i - 30) * (xx(31) - xx(30)) / 10
			Else 
				If i > 0 Then
					kai1 = xx(i)
				Else 
					Call UserError(46)
					FlagError = 1
					Exit Sub
				End If
			End If
		ElseIf AlphaFlag = 5 Then 
			If i >= 100 Then
				kai1 = Alpha1(37)
			ElseIf i >= 90 Then 
				kai1 = Alpha1(36) + (i - 90) * (Alpha1(37) - Alpha1(36)) / 10
			ElseIf i >= 80 Then 
				kai1 = Alpha1(35) + (i - 80) * (Alpha1(36) - Alpha1(35)) / 10
			ElseIf i >= 70 Then 
				kai1 = Alpha1(34) + (i - 70) * (Alpha1(35) - Alpha1(34)) / 10
			ElseIf i >= 60 Then 
				kai1 = Alpha1(33) + (i - 60) * (Alpha1(34) - Alpha1(33)) / 10
			ElseIf i >= 50 Then 
				kai1 = Alpha1(32) + (i - 50) * (Alpha1(33) - Alpha1(32)) / 10
			ElseIf i >= 40 Then 
				kai1 = Alpha1(31) + (i - 40) * (Alpha1(32) - Alpha1(31)) / 10
			ElseIf i >= 30 Then 
				kai1 = Alpha1(30) + (i - 30) * (Alpha1(31) - Alpha1(30)) / 10
			Else 
				If i > 0 Then
					kai1 = Alpha1(i)
				Else 
					Call UserError(46)
					FlagError = 1
					Exit Sub
				End If
			End If
		End If
		Text7.Text = VB6.Format(kk, "###.#####")
		Text8.Text = VB6.Format(kai1, "###.#####")
		' A sum above the threshold reads as not fitting. The 0.8 example with i of 1 and
		' AlphaFlag 5 stays below 3.84, so it reads as fitting.
		If kk > kai1 Then
			Label8.Text = "適合するとは言えない"
		Else 
			Label8.Text = "適合すると言える"
		End If
		
		Exit Sub
Errorhandler: 
		FileClose()
	End Sub
	
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		Me.Close()
	End Sub
	
	Private Sub Form27_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Localization runs first, and then the defaults every test reads are set: threshold table
		' 5 and typed input.
		If FlagEJ = 2 Then EnglishJapanese()
		AlphaFlag = 5
		RecordFlag = - 1
	End Sub
	
	Private Sub Option1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option1.CheckedChanged
		' CheckedChanged fires for the button losing its check as well as for the one gaining it.
		' The late-bound test of eventSender.Checked acts only on the one gaining it. Option1 maps
		' to 5 and Option2 to 1, and the Option2 handler repeats this logic.
		If (eventSender.Checked) Then
			If Option1.Checked Then
				AlphaFlag = 5
			ElseIf Option2.Checked Then 
				AlphaFlag = 1
			End If
		End If
		
	End Sub
	
	Private Sub Option2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option2.CheckedChanged
		
		If (eventSender.Checked) Then
			If Option1.Checked Then
				AlphaFlag = 5
			ElseIf Option2.Checked Then 
				AlphaFlag = 1
			End If
		End If
		
	End Sub
End Class
