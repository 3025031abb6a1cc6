''' <summary>
''' Samples a user formula over an x range, or takes previously loaded data, into the fft buffer. It
''' then runs a Hanning-windowed radix-2 FFT on blocks of ngg samples and plots Fourier
''' coefficients, power-spectrum magnitudes or a lagged-product correlation on PictureBox1. Command1
''' (or ReadDataFFT through it) must succeed first: it fills fft, ngg, delta and ndata and sets
''' FFTsw to 1, which every analysis handler checks. Each analysis fills Gdata, then
''' GraphPictureFrame or GraphPictureFrameX computes the axis limits xmin/xmax/ymin/ymax/wide/high
''' that GraphPictureFFT needs to map points to pixels. Continuous power spectra also fill data3D,
''' which Command7 hands to Form28.
''' </summary>
Friend Class Form22
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Sample buffer: Command1 stores formula values from index 1 upward, and ReadDataFFT stores
	''' record.Xdata(0, 1..n). The analysis handlers read block b as indices ngg*b to ngg*b+ngg-1.
	''' The continuous power spectrum also writes magnitudes into the Im parts, which Command7
	''' scans.
	''' </summary>
	Dim fft(Rsize) As DComplex
	''' <summary>
	''' Snapshot of the parsed token arrays Box/BoxState/BoxValue/Link, copied back before each
	''' sample so every evaluation starts from the same parsed expression.
	''' </summary>
	Dim Bag(Nsize) As Object
	Dim BagState(Nsize) As Integer
	Dim BagValue(Nsize) As Integer
	Dim BagLink(Nsize) As Integer
	''' <summary>
	''' Block length used by every analysis handler; 1024 at load, then replaced by the rounded
	''' point count after a successful sampling or read.
	''' </summary>
	Dim ngg As Integer
	''' <summary>
	''' Block duration in seconds, so bin i sits at i/delta Hz; e.g. 128 points at 11025 Hz give
	''' delta ≈ 0.01161 and bin 1 ≈ 86.1 Hz.
	''' </summary>
	Dim delta As Double
	''' <summary>
	''' 1 plots the real part of the coefficients, -1 the imaginary part; Command3 flips it after
	''' each plot.
	''' </summary>
	Dim FourierFlag As Integer
	''' <summary>
	''' Data source: 0 is the formula, 1 or 2 is loaded data chosen by Check1/Check2, and it must
	''' equal ReadFlag in ReadDataFFT.
	''' </summary>
	Dim FFTflag As Integer
	''' <summary>
	''' 0 analyses one block, 1 averages all blocks, 2 redraws each block in turn; chosen from
	''' Check3/Check4 at each analysis.
	''' </summary>
	Dim FFTWay As Integer
	''' <summary>
	''' Selects what FFTAnalize writes back into the real array: 1 coefficients, 2 magnitudes, 3
	''' lagged products.
	''' </summary>
	Dim FFTMenu As Integer
	''' <summary>
	''' 1 once samples are ready; while 0 the analysis buttons only raise error 50.
	''' </summary>
	Dim FFTsw As Integer
	Dim ng As Integer

	''' <summary>
	''' Sampling rate in Hz, used for the sample step, delta and the Nyquist label on the frequency
	''' axis.
	''' </summary>
	Dim frequency As Double

	''' <summary>
	''' Blocks counted by the power-spectrum block loop; Command7 passes it as the row count of
	''' data3D.
	''' </summary>
	Dim spectfft As Integer
	''' <summary>
	''' Bins per block (ngg/2), passed to Form28 as the column count.
	''' </summary>
	Dim freqfft As Integer
	''' <summary>
	''' Running count of magnitudes appended to fft().Im in the continuous power spectrum; Command7
	''' scans indices below it.
	''' </summary>
	Dim nfft As Integer


	''' <summary>
	''' Total samples; the block loops stop once the next block would end past it.
	''' </summary>
	Dim ndata As Integer

	''' <summary>
	''' fft_n, fft_top, fft_last and fft_data cache record so that ReadDataFFT can restore loaded
	''' data after GraphFFT has reused record.
	''' </summary>
	Dim fft_n As Integer
	Dim fft_top As Integer
	Dim fft_last As Integer

	Dim fft_data(Rsize) As Double

	''' <summary>
	''' Window selector for wf; every analysis handler sets it to 2 (Hanning).
	''' </summary>
	Dim Wfn As Integer

	Dim amp As Double
	Dim ResFrequency As Double

	''' <summary>
	''' Power-spectrum grid: row = block index, column = bin index.
	''' </summary>
	Dim data3D(,) As Double

    ''' <summary>
    ''' 1 when the custom rate in TextBox1 should be used instead of the combo box value.
    ''' </summary>
    Dim FlagFrequency As Integer
    ''' <summary>
    ''' Set to 1 by Button2; only the continuous power-spectrum loop polls it.
    ''' </summary>
    Dim FlagStop As Integer
	'3Dグラフ

	'グラフに関する変数
	'グラフ用
	Dim valmin_x As Double
	''' <summary>
	''' Raw extremes of the plotted Gdata, found by the frame routines before rounding to tick
	''' steps.
	''' </summary>
	Dim valmax_x As Double
	Dim interval_x As Double
	Dim valmin_y As Double
	Dim valmax_y As Double
	Dim interval_y As Double

	'枠用
	Dim high As Double
	''' <summary>
	''' wide and high first hold the data spans, then the rounded axis spans that GraphPictureFFT
	''' divides by.
	''' </summary>
	Dim wide As Double
	Dim wides As Double
	Dim nf As Integer
	''' <summary>
	''' Plot points, used from index 1; the frame and curve routines read Gdata(1..n).
	''' </summary>
	Dim Gdata() As GraphTable

	''' <summary>
	''' Axis limits rounded to tick steps by the frame routines and read by GraphPictureFFT; they
	''' must be set before any curve is drawn.
	''' </summary>
	Dim xmin As Double
	Dim xmax As Double
	Dim ymin As Double
	Dim ymax As Double

	''' <summary>
	''' Replaces the captions with Japanese text; the load handler calls it only when FlagEJ = 2.
	''' </summary>
	Private Sub EnglishJapanese()
		Me.Text = "ＦＦＴ"
		Command1.Text = "開始"
		Command2.Text = "中止"
		Command3.Text = "ﾌｰﾘｴ"
		Command4.Text = "ﾊﾟﾜｰ"
		Command5.Text = "自己"
		Command6.Text = "印刷"
		Command8.Text = "ﾃﾞｰﾀ"
		Label2.Text = "秒"
		Check3.Text = "平均"
		Check4.Text = "連続"

        Label4.Text = "ｻﾝﾌﾟﾘﾝｸﾞ周波数"
        Label5.Text = "ﾎﾟｲﾝﾄ数"
        Button1.Text = "周波数"
		Button2.Text = "停止"
	End Sub

	''' <summary>
	''' Returns the largest fft().Re over indices 0 to record.n-1 by a linear scan starting from
	''' fft(0).
	''' </summary>
	Private Function Max3DGraph() As Double
		Dim val(4), valx(4) As Double
		Dim i As Integer

		val(0) = fft(0).Re
		For i = 1 To record.n - 1
			If val(0) < fft(i).Re Then
				val(0) = fft(i).Re
			End If
		Next i

		val(1) = val(0)
		valx(0) = 0
		valx(1) = 0

		Max3DGraph = val(0)
	End Function

	Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
	End Sub

	Private Sub Check2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check2.CheckStateChanged
	End Sub

	Private Sub Check3_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check3.CheckStateChanged
	End Sub

	Private Sub Check4_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check4.CheckStateChanged
	End Sub

	''' <summary>
	''' Samples the formula (or loads data) into fft. On success it sets FFTsw = 1 and commits ngg;
	''' every failure path leaves FFTsw = 0.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		' Clears the shared flags; FlagEvent is polled inside the sampling loop, so a stale 1
		' would abort it at once.
		FlagError = 0
		FlagEvent = 0
		FlagInteg = -1
		FlagGraph = 1

		Dim i1, i2 As Integer
		Dim val1, dx As Double
		Dim cnt As Object
		Dim nt As Integer
		Dim npara, nfmn As Integer
		Dim tmax As Double
		Dim xdata, xdata2, ndata2 As Object
		' These locals hide the form-level xmin/xmax, so the sampling range never disturbs the
		' axis limits that GraphPictureFFT uses.
		Dim xmin, xmax As Double
		Dim nsg As Integer

		' Loaded-data path: ReadDataFFT fills fft, ngg, delta and ndata, and the duration is
		' shown; e.g. 22050 samples at 11025 Hz give 2 seconds.
		If FFTflag >= 1 Then
			ReadDataFFT()
			If FlagError = 1 Then Exit Sub
			ComboBox1.Text = Str(frequency) & "Hz"
			tmax = record.n / frequency
			Text2.Text = tmax
			FFTsw = 1
			Exit Sub

		End If

		' The custom rate applies only when CheckBox1 is ticked and Button1 has set FlagFrequency
		' = 1. Otherwise the first five characters of the combo text are used, e.g. "22050Hz"
		' gives 22050.
		If CheckBox1.Checked And FlagFrequency = 1 Then
			frequency = Val(Trim(TextBox1.Text))
		Else
			frequency = Val(Mid(Trim(ComboBox1.Text), 1, 5))
		End If

		' Without registration the rate is capped at 11025 Hz, the combo box is updated and error
		' 110 is reported.
		If frequency > 11025 And FlagRegist = -1 Then
			frequency = 11025
			ComboBox1.Text = Str(frequency) & "Hz"
			Call UserError(110)
		End If

        If FlagEJ = 2 Then
            Label3.Text = "計算中です"
        Else
            Label3.Text = "Now Calculating"
        End If

		' The formula comes from Form1's input box with leading blanks removed.
		FCmoji = Form1.Text1.Text
		FCmoji = LTrim(FCmoji)

		'解析　積分記号
        Analize()

        ' Parsing runs in stages; each stage reports failure by a negative result or FlagError =
        ' 1, and any failure clears FFTsw so the analyses refuse stale samples.
        Select Case AnalizeIntegration()

            Case Is < 0

                FFTsw = 0
                Exit Sub

        End Select

        'シグマ記号

        Select Case AnalizeSgma()

            Case Is < 0

                FFTsw = 0
                Exit Sub

        End Select

        Call FunctionAnalize()
        If FlagError = 1 Then
            FFTsw = 0
            Exit Sub
        End If

        Call FormulaAnalize()
        If FlagError = 1 Then
            FFTsw = 0
            Exit Sub
        End If


        ' PolishTransfer returns the token count, and the token arrays are snapshotted into Bag so
        ' they can be reloaded before every sample.
        nfmn = PolishTransfer(fmn)

        For i1 = 1 To nfmn
            Bag(i1) = Box(i1)
            BagState(i1) = BoxState(i1)
            BagValue(i1) = BoxValue(i1)
            BagLink(i1) = Link(i1)
        Next i1

        '積分記号に関するマトリックス作成
        nfmn = IntegTransfer(nfmn)

        If nfmn < 0 Then
            FFTsw = 0
            Exit Sub
        End If

        For i1 = 1 To nfmn
            Bag(i1) = Box(i1)
            BagState(i1) = BoxState(i1)
            BagValue(i1) = BoxValue(i1)
            BagLink(i1) = Link(i1)
        Next i1


        ' Without a function name one is generated; otherwise the parameters are checked.
        If FuncMoji = "" Then
            Call AutoFunctionName()
        Else
            Call CheckParameter()
            If FlagError = 1 Then
                FFTsw = 0
                Exit Sub
            End If
        End If

        npara = FuncTable(fmn).npara


        ' Only one-variable formulas can be sampled; more parameters raise error 24.
        If npara > 1 Then
            Call UserError(24)
            FlagError = 1
            FlagGraph = -1
            FFTsw = 0
            Exit Sub
        End If


		xdata = Text1.Text
		xdata2 = Text2.Text

		ndata2 = Val(ComboBox2.Text)

		' The rate is read again here because the earlier read may have been capped or changed
		' while the formula was parsed.
		If CheckBox1.Checked And FlagFrequency = 1 Then
			frequency = Val(Trim(TextBox1.Text))
		Else
			frequency = Val(Mid(Trim(ComboBox1.Text), 1, 5))
		End If

		xmin = InputCheck(CStr(xdata))
		xmax = InputCheck(CStr(xdata2))

		If Not IsNumeric(ndata2) Then
			FFTsw = 0
			Exit Sub
		End If

		ng = Val(ndata2)

		If ng < 1 Or xmin >= xmax Then
			FFTsw = 0
			Exit Sub
		End If

		' Rounds the point count to the nearest power of two in log scale: 200 gives log2 ≈ 7.64,
		' then 8, then 256; 150 gives 7.23, then 7, then 128.
		nt = CInt(Math.Log(ng) / Math.Log(2))
		ng = 2 ^ nt

		' The hard cap is 1024 points; unregistered use is capped at 128 with error 107.
		If ng > 1024 Then
			ng = 1024
		End If

		If ng > 128 And FlagRegist = -1 Then
			ng = 128
			Call UserError(107)
		End If

		ComboBox2.Text = ng

		If xmax <= xmin Then
			FlagGraph = -1
			FFTsw = 0
			Exit Sub
		End If

		' Any runtime error below jumps to equeue1, which resumes at equeue2 to mark the run as
		' failed.
		On Error GoTo equeue1

		' dx is the sample step, delta is the block duration, and ndata is the sample count; e.g.
		' 0 to 1 s at 11025 Hz gives ndata = 11025.
		dx = 1 / frequency

		delta = ng / frequency
		ndata = (xmax - xmin) * frequency

		cnt = 0
		valx = xmin
		val1 = valx

		' fmn is raised only around SgmaTransfer and lowered again afterwards, so later code sees
		' the original value.
		fmn = fmn + 1
		nsg = SgmaTransfer(nfmn)

		If nsg < 0 Then
			FFTsw = 0
			Exit Sub
		End If

		fmn = fmn - 1

		' valx is set to the sample position just before PolishEvalution.
		valx = xmin
		val1 = PolishEvalution(nsg)
		If FlagError = 1 Then
			FlagGraph = -1
			FFTsw = 0
			Exit Sub
		End If

		cnt = cnt + 1

		' The first sample, at xmin, lands in fft(1).
		fft(cnt).Re = val1
		fft(cnt).Im = 0


		' Samples 2 to ndata, at xmin + dx·i1; the token arrays are reloaded from Bag before each
		' one.
		For i1 = 1 To ndata - 1

			For i2 = 1 To nfmn
				Box(i2) = Bag(i2)
				BoxState(i2) = BagState(i2)
				BoxValue(i2) = BagValue(i2)
				Link(i2) = BagLink(i2)
			Next i2

			valx = xmin + dx * i1
			val1 = valx

			fmn = fmn + 1
			nsg = SgmaTransfer(nfmn)

			If nsg < 0 Then
				FFTsw = 0
				Exit Sub
			End If

			fmn = fmn - 1

			valx = xmin + dx * i1
			val1 = PolishEvalution(nsg)
			If FlagError = 1 Then
				FlagGraph = -1
				FFTsw = 0
				Exit Sub
			End If

			cnt = cnt + 1

			fft(cnt).Re = val1
			fft(cnt).Im = 0
            ' DoEvents lets other controls run during long sampling; if FlagEvent becomes 1 the
            ' run aborts with FFTsw = 0.
            System.Windows.Forms.Application.DoEvents()
            If FlagEvent = 1 Then
                FFTsw = 0
                Exit Sub
            End If

		Next i1

		For i2 = 1 To nfmn
			Box(i2) = Bag(i2)
			BoxState(i2) = BagState(i2)
			BoxValue(i2) = BagValue(i2)
			Link(i2) = BagLink(i2)
		Next i2

		' The final sample is taken exactly at xmax; for 0 to 1 s at 11025 Hz, cnt ends at 11026.
		valx = xmax
		val1 = valx

		fmn = fmn + 1
		nsg = SgmaTransfer(nfmn)

		If nsg < 0 Then
			FFTsw = 0
			Exit Sub
		End If

		fmn = fmn - 1

		valx = xmax
		val1 = PolishEvalution(nsg)
		If FlagError = 1 Then
			FlagGraph = -1
			FFTsw = 0
			Exit Sub
		End If

		cnt = cnt + 1

		fft(cnt).Re = val1
		fft(cnt).Im = 0

        If FlagEJ = 2 Then
            Label3.Text = "計算終了"
        Else
            Label3.Text = "Calculation Finished"
        End If

		' ngg is committed only after all samples succeed, so a failed run keeps the previous
		' block length.
		ngg = ng
		FFTsw = 1
		Exit Sub

' Error exit: Resume clears the error state before the failure flags are set.
equeue1:
		Resume equeue2
equeue2:
        FlagGraph = -1
        FlagEvent = 1
        FFTsw = 0
	End Sub

	''' <summary>
	''' Closes this form and the 3D chart form.
	''' </summary>
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
		Form28.Close()
	End Sub


	''' <summary>
	''' Plots the real or imaginary Fourier coefficients of one block, of the average of all blocks,
	''' or of each block in turn.
	''' </summary>
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		Dim s1(), s2() As Double
		Dim sx2(), sy2() As Double
		' Work arrays hold indices 0 to ngg; the loops use 0 to ngg-1.
		ReDim sx2(ngg)
		ReDim sy2(ngg)
		ReDim s1(ngg)
		ReDim s2(ngg)

		Dim i1 As Integer
		Dim s3 As Double
		Dim i2, i3 As Integer

		Dim sw As Integer
		Dim ctitle(4) As String

		On Error GoTo event1

		If FFTsw = 0 Then
			Call UserError(50)
			Exit Sub
		End If

		' Tells FFTAnalize to return the raw coefficients.
		FFTMenu = 1

		If FourierFlag = 1 Then
			If FlagEJ = 2 Then
                Label3.Text = "ﾌｰﾘｴ係数(実数)"
            Else
                Label3.Text = "Fourier Coefficient (Real)"
            End If

		Else
			If FourierFlag = -1 Then
				If FlagEJ = 2 Then
                    Label3.Text = "ﾌｰﾘｴ係数(虚数)"
                Else
                    Label3.Text = "Fourier Coefficient (Imaginary)"
                End If
			End If
		End If

		' Only bins below half the block length are plotted, i.e. up to the Nyquist frequency.
		i3 = ngg / 2

		ReDim Gdata(i3 + 10)

		nf = i3

		FlagGraph = 1

		For i1 = 0 To ngg - 1
			s1(i1) = 0
			s2(i1) = 0
		Next i1

		' Averaging takes precedence over continuous mode; the Check3/Check4 handlers also keep
		' the two from both being ticked.
		If Check3.CheckState = CheckState.Checked Then
			FFTWay = 1
		Else
			If Check4.CheckState = CheckState.Checked Then
				FFTWay = 2
			Else
				FFTWay = 0
			End If
		End If

		ctitle(1) = "方形窓"
		ctitle(2) = "ﾊﾆﾝｸﾞ窓"
		ctitle(3) = "ﾊﾐﾝｸﾞ窓"
		ctitle(4) = "ﾌﾞﾗｯｸﾏﾝ窓"

		Wfn = 2

		If FFTWay = 0 Then
			For i1 = 0 To ngg - 1
				sx2(i1) = fft(i1).Re
				sy2(i1) = 0
			Next i1

			sw = FFTAnalize(sx2, sy2, ngg)
			If sw = 0 Then
				FlagGraph = -1
				Exit Sub
			End If

			For i1 = 0 To i3 - 1

				' x is the bin frequency in Hz; e.g. bin 3 with delta 0.0929 gives about 32.3 Hz.
				s3 = i1 / delta
				If FourierFlag = 1 Then
					Call GraphFFT(i1 + 1, CInt(s3), sx2(i1))

					Gdata(i1 + 1).x = s3
					Gdata(i1 + 1).y = sx2(i1)
				ElseIf FourierFlag = -1 Then
					Call GraphFFT(i1 + 1, CInt(s3), sy2(i1))
					Gdata(i1 + 1).x = s3
					Gdata(i1 + 1).y = sy2(i1)

				End If

			Next i1

			Call GraphPictureFrame(i3)
			Call GraphPictureFFT(i3)
		Else
			' Block i2 covers fft(ngg·i2 ...). The loop runs at least once and stops when
			' (i2+1)·ngg > ndata; with ndata 11025 and ngg 1024 it processes blocks 0 to 9 and
			' leaves i2 = 10.
			If FFTWay > 0 Then
				i2 = 0
				Do
					For i1 = 0 To ngg - 1

						sx2(i1) = fft(ngg * i2 + i1).Re
						sy2(i1) = 0
					Next i1

					sw = FFTAnalize(sx2, sy2, ngg)

					If sw = 0 Then
						FlagGraph = -1
						Exit Sub
					End If

					' Averaging sums every block, while continuous mode redraws the frame and
					' curve for each block.
					If FFTWay = 1 Then
						For i1 = 0 To ngg - 1
							s1(i1) = s1(i1) + sx2(i1)
							s2(i1) = s2(i1) + sy2(i1)
						Next i1

					Else
						For i1 = 0 To i3 - 1
							s3 = i1 / delta
							If FourierFlag = 1 Then
								Call GraphFFT(i1 + 1, CInt(s3), sx2(i1))
								Gdata(i1 + 1).x = s3
								Gdata(i1 + 1).y = sx2(i1)
							Else
								If FourierFlag = -1 Then
									Call GraphFFT(i1 + 1, CInt(s3), sy2(i1))
									Gdata(i1 + 1).x = s3
									Gdata(i1 + 1).y = sy2(i1)
								End If
							End If
						Next i1
						Call GraphPictureFrame(i3)
						Call GraphPictureFFT(i3)
					End If
					i2 = i2 + 1
				Loop Until (i2 + 1) * ngg > ndata
			End If
		End If

		If FFTWay = 1 Then
			For i1 = 0 To ngg - 1
				' Divides the sums by the block count left in i2.
				sx2(i1) = s1(i1) / i2
				sy2(i1) = s2(i1) / i2
			Next i1
			For i1 = 0 To i3 - 1

				s3 = i1 / delta
				If FourierFlag = 1 Then
					Call GraphFFT(i1 + 1, CInt(s3), sx2(i1))
					Gdata(i1 + 1).x = s3
					Gdata(i1 + 1).y = sx2(i1)
				Else
					If FourierFlag = -1 Then
						Call GraphFFT(i1 + 1, CInt(s3), sy2(i1))
						Gdata(i1 + 1).x = s3
						Gdata(i1 + 1).y = sy2(i1)
					End If
				End If
			Next i1

			Call GraphPictureFrame(i3)
			Call GraphPictureFFT(i3)
		End If

		' The label names the part just drawn, then FourierFlag flips so the next press shows the
		' other part.
		If FourierFlag = 1 Then
			If FlagEJ = 2 Then
                Label3.Text = "ﾌｰﾘｴ係数(実数)"
            Else
                Label3.Text = "Fourier Coefficient (Real)"
            End If
			FourierFlag = -1
		Else
			If FourierFlag = -1 Then
				If FlagEJ = 2 Then
                    Label3.Text = "ﾌｰﾘｴ係数(虚数)"
                Else
                    Label3.Text = "Fourier Coefficient (Imaginary)"
                End If
				FourierFlag = 1
			End If
		End If

		' The 3D button is hidden because coefficient plots do not fill data3D.
		Command7.Enabled = False
		Command7.Visible = False

		Exit Sub
' Runtime errors end here with FileClose and no plot.
event1:
		FileClose()
	End Sub

	''' <summary>
	''' Plots the power spectrum: magnitudes per bin, from one block, averaged over all blocks, or
	''' block by block with the rows kept for the 3D chart.
	''' </summary>
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		Dim di() As Double

		Dim s1() As Double
		Dim sx() As Double

		Dim i1 As Integer
		Dim sc2 As Double
		Dim i4, i2, i3 As Integer

		Dim sw As Integer
		Dim ctitle(4) As String

		ReDim sx(ngg)
		ReDim di(ngg)
		ReDim s1(ngg)

		On Error GoTo event1
		' Clears any earlier Stop press so it cannot end this run early.
		FlagStop = -1
		If FFTsw = 0 Then
			Call UserError(50)
			Exit Sub
		End If

		FFTMenu = 2

        If FlagEJ = 2 Then
            Label3.Text = "ﾊﾟﾜｰｽﾍﾟｸﾄﾙ"
        Else
            Label3.Text = "Power Spectrum"
        End If

		i3 = ngg / 2

		ReDim Gdata(i3 + 10)

		nf = i3

        ' Estimates the block count to size data3D, e.g. 11025/1024 ≈ 10.77 rounds to 11, plus
        ' spare rows.
        i2 = ndata / ngg

		ReDim data3D(i2 + 10, i3 + 10)

		FlagGraph = 1

		For i1 = 0 To ngg - 1
			s1(i1) = 0
		Next i1


		If Check3.CheckState = CheckState.Checked Then
			FFTWay = 1
		Else
			If Check4.CheckState = CheckState.Checked Then
				FFTWay = 2
			Else
				FFTWay = 0
			End If
		End If

		ctitle(1) = "方形窓"
		ctitle(2) = "ﾊﾆﾝｸﾞ窓"
		ctitle(3) = "ﾊﾐﾝｸﾞ窓"
		ctitle(4) = "ﾌﾞﾗｯｸﾏﾝ窓"

		Wfn = 2


		' Bins per block, later passed to Form28 as the column count.
		freqfft = i3


		If FFTWay = 0 Then
			For i1 = 0 To ngg - 1
				sx(i1) = fft(i1).Re
				di(i1) = 0
			Next i1

			sw = FFTAnalize(sx, di, ngg)

			If sw = 0 Then
				FlagGraph = -1
				Exit Sub
			End If

			For i1 = 0 To i3 - 1
				sc2 = i1 / delta
				Gdata(i1 + 1).x = sc2
				Gdata(i1 + 1).y = sx(i1)


			Next i1

			Call GraphPictureFrame(i3)
			Call GraphPictureFFT(i3)

		Else
			If FFTWay > 0 Then

				i4 = 0
				nfft = 0
				spectfft = 0
				Do
					For i1 = 0 To ngg - 1
						sx(i1) = fft(ngg * i4 + i1).Re
						di(i1) = 0
					Next i1

					sw = FFTAnalize(sx, di, ngg)

					If sw = 0 Then
						FlagGraph = -1
						Exit Sub
					End If

					' Averaging sums the magnitudes and also records each block's row in data3D.
					If FFTWay = 1 Then
						For i1 = 0 To ngg - 1
							s1(i1) = s1(i1) + sx(i1)
						Next i1

						For i1 = 0 To i3 - 1
							data3D(i4, i1) = sx(i1)
						Next i1
					Else
						If FFTWay = 2 Then
							For i1 = 0 To i3 - 1
								sc2 = i1 / delta
								Gdata(i1 + 1).x = sc2
								Gdata(i1 + 1).y = sx(i1)
								' Each block's bins become one row of data3D.
								data3D(i4, i1) = sx(i1)

								' Magnitudes are appended to the Im parts of fft from index 1; the
								' sample values in Re are untouched, so later blocks read
								' unchanged data.
								nfft = nfft + 1
								fft(nfft).Im = sx(i1)


							Next i1


							Call GraphPictureFrame(i3)
							Call GraphPictureFFT(i3)
                            ' DoEvents lets Button2 set FlagStop; on stop the loop exits before
                            ' spectfft is increased, so the block just drawn is not counted.
                            System.Windows.Forms.Application.DoEvents()
                            If FlagStop = 1 Then
								Exit Do
							End If
						End If
					End If

					spectfft = spectfft + 1
					i4 = i4 + 1
				Loop Until (i4 + 1) * ngg > ndata
			End If

		End If

		If FFTWay = 1 Then
			For i1 = 0 To ngg - 1
				' Divides the sums by the block count left in i4.
				sx(i1) = s1(i1) / i4
			Next i1
			For i1 = 0 To i3 - 1

				sc2 = i1 / delta
				Gdata(i1 + 1).x = sc2
				Gdata(i1 + 1).y = sx(i1)


			Next i1

			Call GraphPictureFrame(i3)
			Call GraphPictureFFT(i3)
		End If

		' The 3D chart is offered only in the block modes, which fill data3D and spectfft.
		If FFTWay > 0 Then
			Command7.Enabled = True
			Command7.Visible = True
		Else
			Command7.Enabled = False
			Command7.Visible = False
		End If
		Exit Sub
event1:
		FileClose()
	End Sub

	''' <summary>
	''' Plots the averaged lagged products of one block, of the average of all blocks, or of each
	''' block in turn, against lag index.
	''' </summary>
	Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command5.Click
		Dim s1(), sx(), s7() As Double
		ReDim sx(ngg)
		ReDim s7(ngg)
		ReDim s1(ngg)

		Dim i1 As Integer

		Dim i2, i3 As Integer
		Dim sw As Integer
		Dim ctitle(4) As String


		On Error GoTo event1

		If FFTsw = 0 Then
			Call UserError(50)
			Exit Sub
		End If

		' Tells FFTAnalize to return the lagged products instead of spectral values.
		FFTMenu = 3

        If FlagEJ = 2 Then
            Label3.Text = "自己相関関数"
        Else
            Label3.Text = "Self Correlation Function"
        End If
		i3 = ngg / 2

		' All ngg lags are plotted, not half, with x = lag + 1.
		ReDim Gdata(ngg + 10)

		nf = ngg

		FlagGraph = 1

		For i1 = 0 To ngg - 1
			s1(i1) = 0
		Next i1

		If Check3.CheckState = CheckState.Checked Then
			FFTWay = 1
		Else
			If Check4.CheckState = CheckState.Checked Then
				FFTWay = 2
			Else
				FFTWay = 0
			End If
		End If

		ctitle(1) = "方形窓"
		ctitle(2) = "ﾊﾆﾝｸﾞ窓"
		ctitle(3) = "ﾊﾐﾝｸﾞ窓"
		ctitle(4) = "ﾌﾞﾗｯｸﾏﾝ窓"

		Wfn = 2

		If FFTWay = 0 Then
			For i1 = 0 To ngg - 1
				sx(i1) = fft(i1).Re
				s7(i1) = 0
			Next i1

			sw = FFTAnalize(sx, s7, ngg)
			If sw = 0 Then
				FlagGraph = -1
				Exit Sub
			End If
			For i1 = 0 To ngg - 1
				Call GraphFFT(i1 + 1, i1 + 1, sx(i1))
				Gdata(i1 + 1).x = i1 + 1
				Gdata(i1 + 1).y = sx(i1)
			Next i1

			' GraphPictureFrameX does not pin the x axis to 0 and labels both x limits.
			Call GraphPictureFrameX(ngg)
			Call GraphPictureFFT(ngg)
		Else
			If FFTWay > 0 Then
				i2 = 0
				Do
					For i1 = 0 To ngg - 1
						sx(i1) = fft(ngg * i2 + i1).Re
						s7(i1) = 0
					Next i1

					sw = FFTAnalize(sx, s7, ngg)

					If sw = 0 Then
						FlagGraph = -1
						Exit Sub
					End If

					If FFTWay = 1 Then
						For i1 = 0 To ngg - 1
							s1(i1) = s1(i1) + sx(i1)

						Next i1

					Else

						For i1 = 0 To ngg - 1
							Call GraphFFT(i1 + 1, i1 + 1, sx(i1))
							Gdata(i1 + 1).x = i1 + 1
							Gdata(i1 + 1).y = sx(i1)
						Next i1
						Call GraphPictureFrameX(ngg)
						Call GraphPictureFFT(ngg)
					End If
					i2 = i2 + 1
				Loop Until (i2 + 1) * ngg > ndata
			End If
		End If

		If FFTWay = 1 Then
			For i1 = 0 To ngg - 1
				' Divides the sums by the block count left in i2.
				sx(i1) = s1(i1) / i2

			Next i1
			For i1 = 0 To ngg - 1
				Call GraphFFT(i1 + 1, i1 + 1, sx(i1))
				Gdata(i1 + 1).x = i1 + 1
				Gdata(i1 + 1).y = sx(i1)
			Next i1
			Call GraphPictureFrameX(ngg)
			Call GraphPictureFFT(ngg)
		End If

		Command7.Enabled = False
		Command7.Visible = False


		Exit Sub
event1:
		FileClose()
	End Sub

	Private Sub Command6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command6.Click
	End Sub

	''' <summary>
	''' Shows Form28 and passes it the power-spectrum grid collected by Command4 in block mode.
	''' </summary>
	Public Sub Command7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command7.Click
		Dim d3 As Double
		On Error GoTo event0

		Form28.Show()


        ' DoEvents processes pending messages after Form28 is shown and before the chart call.
        System.Windows.Forms.Application.DoEvents()

		Dim i7, i6 As Integer

		' Scans the stored magnitudes fft(0..nfft-1).Im for their maximum and scales it by 1.1.
		d3 = fft(0).Im

		For i7 = 1 To nfft - 1
			If d3 < fft(i7).Im Then
				d3 = fft(i7).Im
			End If
		Next i7
		d3 = 1.1 * d3

		For i7 = 0 To 19
			For i6 = 0 To 99
			Next i6
		Next i7

		For i6 = 0 To spectfft - 1
			For i7 = 0 To freqfft - 1
			Next i7
		Next i6
        ' Passes the counted blocks and the bins per block with the grid; data3D has spare rows
        ' and columns beyond these counts.
        Form28.XYZChart(spectfft, freqfft, data3D, -1)

        Exit Sub


event0:

		FileClose()


    End Sub

	''' <summary>
	''' Shows Form29 with a wait cursor on Form25 while it opens.
	''' </summary>
	Private Sub Command8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command8.Click

		Form25.Cursor = System.Windows.Forms.Cursors.WaitCursor

		Form29.Show()
		Form25.Cursor = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Resets the source, menu and mode flags so no analysis runs before Command1 succeeds.
	''' </summary>
	Private Sub Form22_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim vy As Double
		If FlagEJ = 2 Then
			Call EnglishJapanese()
		End If

		FourierFlag = 1

		FFTflag = 0
		FFTMenu = 0
		FFTsw = 0
		FlagFrequency = -1
		FlagStop = -1
		Label3.Text = ""

		Check1.CheckState = CheckState.Unchecked
		Check2.CheckState = CheckState.Unchecked
		Check3.CheckState = CheckState.Unchecked
		Check4.CheckState = CheckState.Unchecked

		Command7.Enabled = False
		Command7.Visible = False

		' The default block length until a run commits a new one.
		ngg = 1024
		ComboBox1.Items.Add("11025Hz")
		ComboBox1.Items.Add("22050Hz")
		ComboBox1.Items.Add("44100Hz")

		ComboBox2.Items.Add("128")
		ComboBox2.Items.Add("256")
		ComboBox2.Items.Add("512")
		ComboBox2.Items.Add("1024")

		' The default x range is 0 to 1.
		Text1.Text = 0
		Text2.Text = 1

	End Sub

	''' <summary>
	''' Stores one plot point through DataRecord. It sets ReadFlag = 4, which makes the next
	''' ReadDataFFT restore the loaded data from the fft_* cache instead of using record as changed
	''' here.
	''' </summary>
	Private Sub GraphFFT(ByVal k As Integer, ByVal GraphX As Integer, ByVal GraphVal As Double)

        ReadFlag = 4

        record.m = 2

		DataRecord(k, GraphX, GraphVal, 0)

	End Sub

	''' <summary>
	''' Draws line segments between consecutive Gdata points 1..n, so it must follow a frame routine
	''' that set xmin, wide, ymax and high.
	''' </summary>
	Private Sub GraphPictureFFT(ByVal n As Integer)
		Dim pencolor As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Blue, 1.0!)
		Dim PictureBox As System.Drawing.Graphics
		Dim vertpict, horgpict As Integer
		Dim hgt, wid As Integer


		Dim s_x0, s_y0, s_x1, s_y1 As Double
		Dim d_x0, d_y0, d_x1, d_y1 As Integer

		' Draws straight onto the control's surface; the drawing is not kept and is lost on the
		' next Refresh.
		PictureBox = Me.PictureBox1.CreateGraphics()


		'上と下に20ドットのマージンをとる
		vertpict = 20

		'左と右に20ドットのマージンをとる
		horgpict = 20

		'画像の高さ（-2*20)
		hgt = PictureBox1.Height - (2 * vertpict)

		'画像の幅（-2*20)
		wid = PictureBox1.Width - (2 * horgpict)

		Dim i As Integer
		For i = 1 To n - 1
			s_x0 = Gdata(i).x
			s_y0 = Gdata(i).y
			s_x1 = Gdata(i + 1).x
			s_y1 = Gdata(i + 1).y

			' Normalizes to 0..1 across the axis; y is measured from ymax so larger values plot
			' higher.
			s_x0 = (s_x0 - xmin) / wide
			s_x1 = (s_x1 - xmin) / wide

			s_y0 = (-s_y0 + ymax) / high
			s_y1 = (-s_y1 + ymax) / high


			' Maps to pixels inside a 20-pixel margin; e.g. a 440-pixel-wide box gives wid = 400,
			' and a point at half the span lands at x = 220.
			d_x0 = Math.Abs(wid * s_x0) + horgpict
			d_y0 = Math.Abs(hgt * s_y0) + vertpict
			d_x1 = Math.Abs(wid * s_x1) + horgpict
			d_y1 = Math.Abs(hgt * s_y1) + vertpict
			PictureBox.DrawLine(pencolor, d_x0, d_y0, d_x1, d_y1)

		Next i

	End Sub

	''' <summary>
	''' Fills fft from loaded data and sets ngg, delta and ndata. It keeps a copy in the fft_*
	''' fields so the data survives GraphFFT reusing record.
	''' </summary>
	Private Sub ReadDataFFT()
		Dim i As Integer
		Dim nt, ndata2 As Object

		' Widens record.Xdata to three rows by Rsize columns while keeping existing values.
		ReDim Preserve record.Xdata(2, Rsize)

		On Error GoTo event2

        If FlagEJ = 2 Then
            Label3.Text = "計算中です"

        Else
            Label3.Text = "Now Calculating"

        End If

        ' -1 means nothing is loaded, so the run fails.
        If ReadFlag = -1 Then
            FlagError = 1
            Exit Sub
        End If
        ' ReadFlag 4 means record was changed by plotting. The cache is restored and ReadFlag is
        ' set back to the current source so the check below passes.
        If ReadFlag = 4 Then

			record.n = fft_n
			record.top = fft_top
			record.last = fft_last

			For i = 1 To record.n
				record.Xdata(0, i) = fft_data(i)
			Next i

			ReadFlag = FFTflag

		ElseIf ReadFlag >= 1 And ReadFlag <= 3 Then

			' ReadFlag 1 to 3 means freshly loaded data, which is cached for later restores.
			fft_n = record.n
			fft_top = record.top
			fft_last = record.last

			For i = 1 To record.n
				fft_data(i) = record.Xdata(0, i)
			Next i

		End If

		' The loaded kind must match the source checkbox; otherwise error 40 is reported.
		If Not ReadFlag = FFTflag Then
			Call UserError(40)
			FlagError = 1
			Exit Sub
		End If


		' Samples go to fft(1..n) with zero imaginary parts.
		For i = 1 To record.n
			fft(i).Re = record.Xdata(0, i)
			fft(i).Im = 0
		Next i


		' Same power-of-two rounding and caps as the formula path.
		ndata2 = Val(ComboBox2.Text)


		If Not IsNumeric(ndata2) Then
			Exit Sub
		End If

		ng = Val(ndata2)

		If ng < 1 Then
			Exit Sub
		End If

		nt = CInt(Math.Log(ng) / Math.Log(2))

		ng = 2 ^ nt

		If ng > 1024 Then
			ng = 1024
		End If

		If ng > 128 And FlagRegist = -1 Then
			ng = 128
			Call UserError(107)
		End If

		ComboBox2.Text = ng

		ngg = ng

		' Source 1 uses the wave rate; source 2 uses ng times the mean spacing, e.g. top 0, last
		' 2, n 2000, ng 256 gives delta 0.256.
		If FFTflag = 1 Then
			delta = ng / wavefrequency
		ElseIf FFTflag = 2 Then
			delta = ng * (record.last - record.top) / record.n
		End If

		ndata = record.n

        If FlagEJ = 2 Then
            Label3.Text = "計算終了"
        Else
            Label3.Text = "Calculation Finished"
        End If

        Exit Sub

event2:
		FileClose()
    End Sub

	''' <summary>
	''' Computes the axis limits for a frequency plot, with x starting at 0, then draws the grid,
	''' axes and labels; GraphPictureFFT relies on the limits it leaves.
	''' </summary>
	Private Sub GraphPictureFrame(ByVal n As Integer)

		Dim di As Double
		Dim ax2, sx2, nhz As Integer
		Dim sx1, n2 As Double

		Dim pencolor As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Gray, 1.0!)
        Dim PictureBox As System.Drawing.Graphics
        Dim vertpict, horgpict As Integer
        Dim hgt, wid As Integer

        Dim font As System.Drawing.Font = New System.Drawing.Font("Arial", 8.0!)
        Dim bsBlack As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim bsMagenta As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Magenta)


		Dim d_x0, d_x1, d_y0, d_y1 As Integer

		Dim s_x, s_x0, s_x1, s_x2 As Double

		Dim s_y, s_y0, s_y1, s_y2 As Double

		PictureBox = Me.PictureBox1.CreateGraphics()

		'画像クリア
		PictureBox1.Refresh()

		'上と下に20ドットのマージンをとる
		vertpict = 20

		'左と右に20ドットのマージンをとる
		horgpict = 20

		'画像の高さ（-2*20)
		hgt = PictureBox1.Height - (2 * vertpict)

		'画像の幅（-2*20)
		wid = PictureBox1.Width - (2 * horgpict)

		' Scans Gdata(1..n) for the extremes of both coordinates.
		valmax_x = Gdata(1).x
		valmin_x = Gdata(1).x
		valmax_y = Gdata(1).y
		valmin_y = Gdata(1).y
		For ax2 = 2 To n
			If valmax_x < Gdata(ax2).x Then
				valmax_x = Gdata(ax2).x
			End If
			If valmin_x > Gdata(ax2).x Then
				valmin_x = Gdata(ax2).x
			End If
			If valmax_y < Gdata(ax2).y Then
				valmax_y = Gdata(ax2).y
			End If
			If valmin_y > Gdata(ax2).y Then
				valmin_y = Gdata(ax2).y
			End If

		Next ax2

        ' Frequency axes always start at 0.
        valmin_x = 0

		wide = valmax_x - valmin_x
		high = valmax_y - valmin_y

		'高さが低くなったら拡大
		If Math.Abs(high) < Math.Abs(valmax_y / 10) Then
			If valmax_y > 0 Then
				valmax_y = 1.5 * valmax_y
				valmin_y = 0
				high = Math.Abs(1.5 * valmax_y)
			Else
				valmax_y = 0
				valmin_y = 1.5 * valmin_y
				high = Math.Abs(1.5 * valmin_y)
			End If
		End If
		' All-zero values have no range; one unit gives the step search a start.
		If high = 0 Then high = 1


		' Searches for a tick step by powers of ten until wide/step gives 3 to 14 ticks; e.g. wide
		' 5512.5 yields 5 ticks at step 1000.
		sx1 = 1

10:
		ax2 = Fix(wide / sx1)
		If (ax2 >= 3 And ax2 <= 14) Then GoTo 20
		If ax2 >= 1 And ax2 < 3 Then GoTo 15
		If wide >= 1.5 Then
			sx1 = sx1 * 10
		Else
			sx1 = sx1 / 10
		End If
		GoTo 10
15:
		' If only 1 or 2 ticks fit, restarts at step 5 and scales by ten; e.g. wide 2 goes to step
		' 5, then 0.5, giving 4 ticks.
		sx1 = 5
40:
		ax2 = Fix(wide / sx1)
		If (ax2 >= 3 And ax2 <= 14) Then GoTo 20

		If ax2 >= 1 And ax2 < 3 Then GoTo 20

		If wide >= 15 Then
			sx1 = sx1 * 10
		Else
			sx1 = sx1 / 10
		End If
		GoTo 40
20:
		xmin = 0
		' Rounds the top up past the data; e.g. valmax 5512.5 with step 1000 gives
		' Fix(6.5125)·1000 = 6000.
		xmax = sx1 * Fix((valmax_x + sx1) / sx1)
		wide = xmax - xmin
		n2 = 1
30:
		ax2 = Fix(high / n2)
		If (ax2 >= 3 And ax2 <= 14) Then GoTo 60

		If ax2 >= 1 And ax2 < 3 Then GoTo 35

		If high >= 1.5 Then
			n2 = n2 * 10
		Else
			n2 = n2 / 10
		End If
		GoTo 30
35:
		n2 = 5

50:
		ax2 = Fix(high / n2)
		If (ax2 >= 3 And ax2 <= 14) Then GoTo 60

		If ax2 >= 1 And ax2 < 3 Then GoTo 60

		If high >= 15 Then
			n2 = n2 * 10
		Else
			n2 = n2 / 10
		End If
		GoTo 50
60:
		' Fix truncates toward zero: valmin -3.2 with step 1 gives ymin -4, valmin 0.5 gives 0,
		' and valmax 7.3 gives ymax 8.
		ymin = n2 * Fix((valmin_y - n2) / n2)
		ymax = n2 * Fix((valmax_y + n2) / n2)
		high = ymax - ymin

		'x座標最小値ｘmin最大値xmaxのとき　s_x0<s_x1に注意
		s_x0 = (xmin - xmin) / wide
		s_x1 = (xmax - xmin) / wide

		' Horizontal grid lines every n2 from ymin up to ymax.
		s_y = ymin
		Do

			s_y0 = (-s_y + ymax) / high
			d_x0 = Math.Abs(wid * s_x0) + horgpict
			d_y0 = Math.Abs(hgt * s_y0) + vertpict
			d_x1 = Math.Abs(wid * s_x1) + horgpict
			d_y1 = Math.Abs(hgt * s_y0) + vertpict
			PictureBox.DrawLine(pencolor, d_x0, d_y0, d_x1, d_y1)

			s_y = s_y + n2
		Loop Until s_y > ymax

		' Baseline pixel row used to place the x labels.
		s_y1 = (-ymin + ymax) / high
		d_y1 = Math.Abs(hgt * s_y1) + vertpict

		' The right label shows the Nyquist frequency, not xmax; 11025 Hz gives 5512 because the
		' conversion to Integer rounds half to even.
		nhz = frequency / 2


		' X軸に目盛り間隔の数値を出力
		PictureBox.DrawString(xmin, font, bsBlack, CSng(d_x0 - 5), d_y1)
		PictureBox.DrawString(nhz, font, bsBlack, CSng(d_x1 - 20), d_y1)
		PictureBox.DrawString("x", font, bsMagenta, CSng(d_x1 + 5), CSng(d_y1 - 5))
		PictureBox.DrawString("Hz", font, bsBlack, CSng(d_x0 + 5), d_y1)

		s_y0 = (ymin - ymin) / high
		s_y1 = (ymax - ymin) / high

		' Vertical grid lines every sx1 from xmin up to xmax.
		s_x = xmin
		Do
			s_x2 = (s_x - xmin) / wide
			d_x0 = Math.Abs(wid * s_x2) + horgpict
			d_y0 = Math.Abs(hgt * s_y0) + vertpict
			d_x1 = Math.Abs(wid * s_x2) + horgpict
			d_y1 = Math.Abs(hgt * s_y1) + vertpict
			PictureBox.DrawLine(pencolor, d_x0, d_y0, d_x1, d_y1)

			s_x = s_x + sx1
		Loop Until s_x > xmax

		s_x2 = (xmin - xmin) / wide
		'目盛り境界線のx座標を求める
		sx2 = Math.Abs(wid * s_x2) + horgpict
		'y軸の数値を出力
		PictureBox.DrawString(ymin, font, bsBlack, CSng(sx2 - 15), CSng(d_y1 - 10))
		PictureBox.DrawString(ymax, font, bsBlack, CSng(sx2 - 15), CSng(d_y0 - 5))
		PictureBox.DrawString("y", font, bsMagenta, CSng(sx2), CSng(d_y0 - 20))


		'x軸を描く
		pencolor = New System.Drawing.Pen(System.Drawing.Color.Red, 1.0!)
		' A red line at x = 0; since xmin is fixed at 0 here, the "0" label is never drawn.
		If xmax >= 0 And xmin <= 0 Then
			'0点がxmin,xmaxの間にある

			s_x2 = (0 - xmin) / wide
			d_x0 = Math.Abs(wid * s_x2) + horgpict
			d_y0 = Math.Abs(hgt * s_y0) + vertpict
			d_x1 = Math.Abs(wid * s_x2) + horgpict
			d_y1 = Math.Abs(hgt * s_y1) + vertpict
			PictureBox.DrawLine(pencolor, d_x0, d_y0, d_x1, d_y1)

			If xmax = 0 Or xmin = 0 Then
			Else
				PictureBox.DrawString("0", font, bsBlack, CSng(d_x0), CSng(d_y1))
			End If
		End If

		'y軸を描く
		If ymax >= 0 And ymin <= 0 Then
			'0点がymin,ymaxの間にある

			s_y2 = (0 + ymax) / high
			' A red line at y = 0, drawn only when zero lies in the y range; the "0" label is
			' drawn only when 0 lies strictly inside.
			d_x0 = Math.Abs(wid * s_x0) + horgpict
			d_y0 = Math.Abs(hgt * s_y2) + vertpict
			d_x1 = Math.Abs(wid * s_x1) + horgpict
			d_y1 = Math.Abs(hgt * s_y2) + vertpict
			PictureBox.DrawLine(pencolor, d_x0, d_y0, d_x1, d_y1)

			If ymax = 0 Or ymin = 0 Then
			Else
				PictureBox.DrawString("0", font, bsBlack, CSng(d_x0 - 15), CSng(d_y1 - 10))
			End If
		End If

	End Sub

	''' <summary>
	''' Same layout as GraphPictureFrame, but x is rounded at both ends like y, and the x labels
	''' show xmin and xmax instead of a frequency.
	''' </summary>
	Private Sub GraphPictureFrameX(ByVal n As Integer)

		Dim di As Double
		Dim ax2, sx2, nhz As Integer
		Dim sx1, n2 As Double

		Dim pencolor As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Gray, 1.0!)
        Dim PictureBox As System.Drawing.Graphics
        Dim vertpict, horgpict As Integer
        Dim hgt, wid As Integer

        Dim font As System.Drawing.Font = New System.Drawing.Font("Arial", 8.0!)
        Dim bsBlack As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim bsMagenta As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Magenta)


		Dim d_x0, d_x1, d_y0, d_y1 As Integer

		Dim s_x, s_x0, s_x1, s_x2 As Double

		Dim s_y, s_y0, s_y1, s_y2 As Double

		PictureBox = Me.PictureBox1.CreateGraphics()

		'画像クリア
		PictureBox1.Refresh()

		'上と下に20ドットのマージンをとる
		vertpict = 20

		'左と右に20ドットのマージンをとる
		horgpict = 20

		'画像の高さ（-2*20)
		hgt = PictureBox1.Height - (2 * vertpict)

		'画像の幅（-2*20)
		wid = PictureBox1.Width - (2 * horgpict)


		'実数値に変換したときの上限、下限を求める

		valmax_x = Gdata(1).x
		valmin_x = Gdata(1).x
		valmax_y = Gdata(1).y
		valmin_y = Gdata(1).y
		For ax2 = 2 To n
			If valmax_x < Gdata(ax2).x Then
				valmax_x = Gdata(ax2).x
			End If
			If valmin_x > Gdata(ax2).x Then
				valmin_x = Gdata(ax2).x
			End If
			If valmax_y < Gdata(ax2).y Then
				valmax_y = Gdata(ax2).y
			End If
			If valmin_y > Gdata(ax2).y Then
				valmin_y = Gdata(ax2).y
			End If

		Next ax2

		wide = valmax_x - valmin_x
		high = valmax_y - valmin_y

		'高さが低くなったら拡大
		If Math.Abs(high) < Math.Abs(valmax_y / 10) Then
			If valmax_y > 0 Then
				valmax_y = 1.5 * valmax_y
				valmin_y = 0
				high = Math.Abs(1.5 * valmax_y)
			Else
				valmax_y = 0
				valmin_y = 1.5 * valmin_y
				high = Math.Abs(1.5 * valmin_y)
			End If
		End If
		' All-zero values have no range; one unit gives the step search a start.
		If high = 0 Then high = 1


		sx1 = 1

64:
		ax2 = Fix(wide / sx1)
		If (ax2 >= 3 And ax2 <= 14) Then GoTo 70
		If ax2 >= 1 And ax2 < 3 Then GoTo 65
		If wide >= 1.5 Then
			sx1 = sx1 * 10
		Else
			sx1 = sx1 / 10
		End If
		GoTo 64
65:
		sx1 = 5
66:
		ax2 = Fix(wide / sx1)
		If (ax2 >= 3 And ax2 <= 14) Then GoTo 70

		If ax2 >= 1 And ax2 < 3 Then GoTo 70

		If wide >= 15 Then
			sx1 = sx1 * 10
		Else
			sx1 = sx1 / 10
		End If
		GoTo 66
70:
		' Rounds the x limits outward with Fix; e.g. lags 1 to 128 with step 10 give xmin 0 and
		' xmax 130.
		xmin = sx1 * Fix((valmin_x - sx1) / sx1)
		xmax = sx1 * Fix((valmax_x + sx1) / sx1)

		wide = xmax - xmin

		n2 = 1
80:
		ax2 = Fix(high / n2)
		If (ax2 >= 3 And ax2 <= 14) Then GoTo 90

		If ax2 >= 1 And ax2 < 3 Then GoTo 81

		If high >= 1.5 Then
			n2 = n2 * 10
		Else
			n2 = n2 / 10
		End If
		GoTo 80
81:
		n2 = 5

82:
		ax2 = Fix(high / n2)
		If (ax2 >= 3 And ax2 <= 14) Then GoTo 90

		If ax2 >= 1 And ax2 < 3 Then GoTo 90

		If high >= 15 Then
			n2 = n2 * 10
		Else
			n2 = n2 / 10
		End If
		GoTo 82
90:
		ymin = n2 * Fix((valmin_y - n2) / n2)
		ymax = n2 * Fix((valmax_y + n2) / n2)
		high = ymax - ymin

		'x座標最小値ｘmin最大値xmaxのとき　s_x0<s_x1に注意
		s_x0 = (xmin - xmin) / wide
		s_x1 = (xmax - xmin) / wide

		s_y = ymin
		Do

			s_y0 = (-s_y + ymax) / high
			d_x0 = Math.Abs(wid * s_x0) + horgpict
			d_y0 = Math.Abs(hgt * s_y0) + vertpict
			d_x1 = Math.Abs(wid * s_x1) + horgpict
			d_y1 = Math.Abs(hgt * s_y0) + vertpict
			PictureBox.DrawLine(pencolor, d_x0, d_y0, d_x1, d_y1)

			s_y = s_y + n2
		Loop Until s_y > ymax
		s_y1 = (-ymin + ymax) / high
		d_y1 = Math.Abs(hgt * s_y1) + vertpict

		nhz = frequency / 2


		' X軸に目盛り間隔の数値を出力
		PictureBox.DrawString(xmin, font, bsBlack, CSng(d_x0 - 5), d_y1)
		PictureBox.DrawString(xmax, font, bsBlack, CSng(d_x1 - 12), d_y1)

		s_y0 = (ymin - ymin) / high
		s_y1 = (ymax - ymin) / high

		s_x = xmin
		Do
			s_x2 = (s_x - xmin) / wide
			d_x0 = Math.Abs(wid * s_x2) + horgpict
			d_y0 = Math.Abs(hgt * s_y0) + vertpict
			d_x1 = Math.Abs(wid * s_x2) + horgpict
			d_y1 = Math.Abs(hgt * s_y1) + vertpict
			PictureBox.DrawLine(pencolor, d_x0, d_y0, d_x1, d_y1)

			s_x = s_x + sx1
		Loop Until s_x > xmax

		s_x2 = (xmin - xmin) / wide
		'目盛り境界線のx座標を求める
		sx2 = Math.Abs(wid * s_x2) + horgpict
		'y軸の数値を出力
		PictureBox.DrawString(ymin, font, bsBlack, CSng(sx2 - 15), CSng(d_y1 - 10))
		PictureBox.DrawString(ymax, font, bsBlack, CSng(sx2 - 15), CSng(d_y0 - 5))
		PictureBox.DrawString("y", font, bsMagenta, CSng(sx2), CSng(d_y0 - 20))


		'x軸を描く
		pencolor = New System.Drawing.Pen(System.Drawing.Color.Red, 1.0!)
		If xmax >= 0 And xmin <= 0 Then
			'0点がxmin,xmaxの間にある

			s_x2 = (0 - xmin) / wide
			d_x0 = Math.Abs(wid * s_x2) + horgpict
			d_y0 = Math.Abs(hgt * s_y0) + vertpict
			d_x1 = Math.Abs(wid * s_x2) + horgpict
			d_y1 = Math.Abs(hgt * s_y1) + vertpict
			PictureBox.DrawLine(pencolor, d_x0, d_y0, d_x1, d_y1)

			If xmax = 0 Or xmin = 0 Then
			Else
				PictureBox.DrawString("0", font, bsBlack, CSng(d_x0), CSng(d_y1))
			End If
		End If

		'y軸を描く
		If ymax >= 0 And ymin <= 0 Then
			'0点がymin,ymaxの間にある

			s_y2 = (0 + ymax) / high
			d_x0 = Math.Abs(wid * s_x0) + horgpict
			d_y0 = Math.Abs(hgt * s_y2) + vertpict
			d_x1 = Math.Abs(wid * s_x1) + horgpict
			d_y1 = Math.Abs(hgt * s_y2) + vertpict
			PictureBox.DrawLine(pencolor, d_x0, d_y0, d_x1, d_y1)

			If ymax = 0 Or ymin = 0 Then
			Else
				PictureBox.DrawString("0", font, bsBlack, CSng(d_x0 - 15), CSng(d_y1 - 10))
			End If
		End If

	End Sub

	''' <summary>
	''' Runs a radix-2 FFT on ngg samples. It overwrites zfftRe with the output chosen by FFTMenu
	''' and zfftIm with the imaginary parts. ngg must be a power of two.
	''' </summary>
	Private Function FFTAnalize(ByRef zfftRe() As Double, ByRef zfftIm() As Double, ByVal ngg As Long) As Long

		' Transform buffers are 1-based: element i+1 holds sample i.
		Dim zft1(ngg + 10) As Double
		Dim zft2(ngg + 10) As Double
		Dim zft3(ngg + 10) As Double
		Dim zft4(ngg + 10) As Double
		Dim i, j, k, i1, i2, i3 As Long
		Dim s1, s2, s3, s4 As Double
		Dim tp As Double
		Dim tx, ty As Double
		Dim m As Long
		Dim nt As Long
		Dim nsamp, lsamp As Long

		' The number of butterfly stages, e.g. 1024 points give 10.
		nt = CLng(Math.Log(ngg) / Math.Log(2))


		lsamp = 0


		' Applies the window while copying zfftRe(1..ngg) into the real buffer; the imaginary
		' input starts at zero.
		For i = 0 To ngg - 1
			zft3(i + 1) = zfftRe(i + 1) * wf(i + 1, ngg)
			zft4(i + 1) = 0
		Next

		' Bit-reversal reordering on 1-based positions, with m tracking the reversed partner. For
		' ngg = 8, position 2 (sample 1, binary 001) swaps with position 5 (sample 4, binary 100).
		m = 1
		For i = 1 To ngg - 1
			If i < m Then
				tp = zft3(i)
				zft3(i) = zft3(m)
				zft3(m) = tp
				tp = zft4(i)
				zft4(i) = zft4(m)
				zft4(m) = tp
			End If
			nsamp = ngg / 2
			Do While nsamp < m
				m = m - nsamp
				nsamp = nsamp / 2
			Loop

			m = m + nsamp
		Next i


		' Stage i3 combines pairs i1 = 2^(i3-1) apart; the twiddle angle falls by π/i1 per j,
		' giving e^(-jθ). For 8 points the spans are 2, 4 and 8.
		For i3 = 1 To nt

			i2 = 2 ^ i3
			i1 = i2 / 2
			s1 = (-pi) / i1
			s2 = 0

			For j = 1 To i1
				tx = Math.Cos(s2)
				ty = Math.Sin(s2)
				s2 = s2 + s1

				For i = j To ngg - 1 Step i2
					k = i + i1
					' Butterfly: the rotated lower element is subtracted from and added to the
					' upper one in place.
					s3 = zft3(k) * tx - zft4(k) * ty
					s4 = zft3(k) * ty + zft4(k) * tx
					zft3(k) = (zft3(i)) - s3
					zft4(k) = (zft4(i)) - s4
					zft3(i) = (zft3(i)) + s3
					zft4(i) = (zft4(i)) + s4
				Next i

			Next j

		Next i3

		amp = 1.0#

		' The magnitude per bin is sqrt(re² + im²).
		For i = 0 To ngg - 1
			zft1(i) = Math.Sqrt((zft3(i + 1) ^ 2) + (zft4(i + 1) ^ 2))
		Next i

		' Average lagged product of the unwindowed input: lag L sums x(i)·x(i+L) for i = 1 to
		' ngg-L-1 and divides by ngg-L; e.g. ngg 4, lag 1 gives (x1x2 + x2x3)/3.
		For i1 = 0 To ngg - 1
			zft2(i1) = 0
			For i = 1 To ngg - i1 - 1
				zft2(i1) = zft2(i1) + zfftRe(i) * zfftRe(i + i1)
			Next i
			zft2(i1) = zft2(i1) / (ngg - i1)
		Next i1

		lsamp = lsamp + ngg - 1
		' Outputs are shifted back to 0-based indices; zfftIm always receives the imaginary parts,
		' whatever FFTMenu is.
		For i = 0 To ngg - 1

			If FFTMenu = 1 Then
				zfftRe(i) = zft3(i + 1)

			ElseIf FFTMenu = 2 Then
				zfftRe(i) = zft1(i)

			ElseIf FFTMenu = 3 Then
				zfftRe(i) = zft2(i)
			End If
			zfftIm(i) = zft4(i + 1)

		Next i

		' Returns -1; callers treat 0 as failure.
		FFTAnalize = (-1)
	End Function

	''' <summary>
	''' Window weight for position k of ngg, with the phase 2πk/(ngg-1). E.g. Hanning with ngg 8 and
	''' k 1 gives 0.5 − 0.5·cos(2π/7) ≈ 0.188. Any other Wfn returns 0.
	''' </summary>
	Private Function wf(ByVal k As Integer, ByVal ngg As Integer) As Double

		If Wfn = 1 Then          '方形窓
			wf = 1.0#
		ElseIf Wfn = 2 Then     'ハニング窓
			wf = 0.5 - 0.5 * Math.Cos(2 * pi * k / (ngg - 1))
		ElseIf Wfn = 3 Then     'ハミング窓
			wf = 0.54 - 0.46 * Math.Cos(2 * pi * k / (ngg - 1))

		ElseIf Wfn = 4 Then     'ブラックマン窓
			wf = 0.42 - 0.5 * Math.Cos(2 * pi * k / (ngg - 1)) + 0.08 * Math.Cos(4 * pi * k / (ngg - 1))

		End If

	End Function

	Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
		If Check1.Checked Then
			' Clearing Check2 first: its handler resets the source to the formula.
			Check2.Checked = False
			' Selects loaded data of kind 1 and switches off the custom rate; if that kind is
			' loaded, its rate is shown.
			FFTflag = 1
			FlagFrequency = -1
			If ReadFlag = 1 Then
				frequency = wavefrequency
				ComboBox1.Text = Str(frequency) & "Hz"
			End If

		Else
			' Back to formula sampling, where the custom rate may apply.
			FFTflag = 0
			FlagFrequency = 1
		End If

	End Sub

	Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

	End Sub

	''' <summary>
	''' Check3 and Check4 clear each other, so averaging and continuous mode are never both ticked.
	''' </summary>
	Private Sub Check3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check3.CheckedChanged
		If Check3.Checked Then
			Check4.Checked = False
		End If
	End Sub

	Private Sub Check4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check4.CheckedChanged
		If Check4.Checked Then
			Check3.Checked = False
		End If
	End Sub

	Private Sub Check2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check2.CheckedChanged
		If Check2.Checked Then
			' Clearing Check1 first: its handler resets the source to the formula.
			Check1.Checked = False
			' Selects loaded data of kind 2; otherwise the same as Check1.
			FFTflag = 2
			FlagFrequency = -1
			If ReadFlag = 2 Then
				frequency = wavefrequency
				ComboBox1.Text = Str(frequency) & "Hz"
			End If
		Else
			FFTflag = 0
			FlagFrequency = 1
		End If
	End Sub


	''' <summary>
	''' Only the formula source accepts a custom rate. FlagFrequency = 1 makes Command1 read
	''' TextBox1, and other sources get a message and keep their own rate.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Dim ks As Integer

		If FFTflag = 0 Then
			If CheckBox1.Checked Then
				frequency = Val(Trim(TextBox1.Text))
				FlagFrequency = 1
			Else
				FlagFrequency = -1
			End If
		Else
			ks = MsgBox("関数のFFTのときしか周波数は変更できません。 ")
			FlagFrequency = -1
		End If
	End Sub

	''' <summary>
	''' Requests a stop; only the continuous power-spectrum loop checks this flag, after each drawn
	''' block.
	''' </summary>
	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		FlagStop = 1
	End Sub
End Class
