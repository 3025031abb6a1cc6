' Loads a chosen file's numbers into the shared record structure, or into MatData for matrix data,
' and reports what was loaded. The user picks the file with the drive, directory and file list
' controls, and selecting a file builds the full path in Fname. The load button picks a reader
' from the extension text found in that path: WAVE, VBSTAT text, VBCONT text or spreadsheet. Any
' other file is parsed here as VBCALC text. Each reader sets ReadFlag to a format code (1 WAVE, 2
' VBCALC, 3 VBSTAT, 5 or 6 spreadsheet, 7 VBCONT) or to -1 on failure, and the graph button opens
' Form24 only when that flag is at least 1.
Option Strict Off
Option Explicit On
Friend Class Form23
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Full path of the file last selected in File1, read by Command1_Click and every reader; until
	''' a file is selected it holds no path, so opening it raises an error and ends in the error
	''' handler.
	''' </summary>
	Dim Fname As String
	'**********************************************
	'*    データのロード
	'**********************************************
	Private Sub EnglishJapanese()
		Me.Text = "ファイル"
		Command1.Text = "ﾛｰﾄﾞ"
		Command2.Text = "中止"
		Command3.Text = "ｸﾞﾗﾌ"
		Check1.Text = "選択"
	End Sub
	Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
		' Unchecked shows every file; checked limits the list to the extensions Command1_Click
		' knows how to load.
		If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			File1.Pattern = "*.*"
		Else
			File1.Pattern = "*.wav;*.vbc;*.vbs;*.xls;*.vbxy"
		End If
	End Sub
	''' <summary>
	''' InStr searches the whole path, so the extension may appear anywhere, and the first test that
	''' matches wins: "a.xlsx" goes to the spreadsheet reader because it contains ".xls". Only
	''' all-lowercase or all-uppercase extensions match, and any other file falls through to the
	''' VBCALC parser below.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		On Error GoTo ErrorHandler
		Dim FileExt, i As Integer
		Dim FileLine As String
		FileExt = InStr(Fname, ".wav")
		If FileExt <> 0 Then
			'wave file
			Call ReadWaveFile()
			Exit Sub
		End If
		FileExt = InStr(Fname, ".WAV")
		If FileExt <> 0 Then
			'wave file
			Call ReadWaveFile()
			Exit Sub
		End If
		
		FileExt = InStr(Fname, ".vbs")
		If FileExt <> 0 Then
			'vbstat file
			Call ReadVbsFile()
			Exit Sub
		End If
		FileExt = InStr(Fname, ".VBS")
		If FileExt <> 0 Then
			'vbstat file
			Call ReadVbsFile()
			Exit Sub
		End If
		FileExt = InStr(Fname, ".vbxy")
		If FileExt <> 0 Then
			'vbxy file
			Call ReadVbxyFile()
			Exit Sub
		End If
		FileExt = InStr(Fname, ".VBXY")
		If FileExt <> 0 Then
			'vbxy file
			Call ReadVbxyFile()
			Exit Sub
		End If

		FileExt = InStr(Fname, ".xls")
		If FileExt <> 0 Then
			'excel file
			Call ReadExcelFile()
			Exit Sub
		End If
		FileExt = InStr(Fname, ".XLS")
		If FileExt <> 0 Then
			'excel file
			Call ReadExcelFile()
			Exit Sub
		End If
		
		' Makes sure Xdata has rows 0 to 2 and columns up to Rsize before any value is stored;
		' Preserve keeps the values already there.
		ReDim Preserve record.Xdata(2, Rsize)
		Dim FR As New System.IO.StreamReader(Fname)
		Dim thread As String
		thread = FR.ReadLine
		' VBCALC layout: a header line, the sampling frequency, top, last, then one value per
		' line. The top and last read here are replaced by 0 and n once the values are counted.
		If thread <> "VBCALC" Then
			UserError(39)
			FR.Close()
			FlagError = 1
			ReadFlag = -1
			Exit Sub
		End If
		thread = FR.ReadLine
		wavefrequency = Val(thread)
		thread = FR.ReadLine
		record.top = Val(thread)
		thread = FR.ReadLine
		record.last = Val(thread)
		record.m = 1
		' Values go into row 0 from index 1 on, so index 0 is never filled. Reading stops once the
		' count reaches Rsize, which caps record.n at Rsize.
		i = 0
		While FR.Peek > -1
			thread = FR.ReadLine
			i = i + 1
			If i >= Rsize Then
				record.n = Rsize
				Exit While
			End If
				record.Xdata(0, i) = Val(thread)
		End While
		record.n = i
		'display 
		record.top = 0
		record.last = record.n
		Text2.Text = CStr(record.n)
		Text3.Text = CStr(record.top)
		Text4.Text = CStr(record.last)
		Text5.Text = "VBCALC形式のﾃﾞｰﾀです"
		ReadFlag = 2
		FR.Close()
		' ReadFlag was set to 2 just above, so this chain shows the VBCALC text and the counts on
		' Form25.
		If ReadFlag < 1 Then
			Form25.Label14.Text = "ﾃﾞｰﾀが記録関数に読み込まれていません"
		ElseIf ReadFlag = 1 Then
			Form25.Label14.Text = "WAVE形式のﾃﾞｰﾀです"
			Form25.Label3.Text = CStr(record.m)
			Form25.Label4.Text = CStr(record.n)
		ElseIf ReadFlag = 2 Then
			Form25.Label14.Text = "VBCALC形式のﾃﾞｰﾀです"
			Form25.Label3.Text = CStr(record.m)
			Form25.Label4.Text = CStr(record.n)
		ElseIf ReadFlag = 3 Then
			Form25.Label14.Text = "VBSTAT形式のﾃﾞｰﾀです"
			Form25.Label3.Text = CStr(record.m)
			Form25.Label4.Text = CStr(record.n)
		ElseIf ReadFlag = 5 Then
			Form25.Label14.Text = "EXCEL形式のﾃﾞｰﾀです"
			Form25.Label3.Text = CStr(record.m)
			Form25.Label4.Text = CStr(record.n)
		Else
			Form25.Label14.Text = "ﾃﾞｰﾀの形式が違います"
		End If
		Exit Sub
' Any runtime error in the VBCALC path lands here. Resume clears the error, FileClose with no
' argument closes every file opened through FileOpen, and ReadFlag -1 marks that nothing is
' loaded.
ErrorHandler: 
		Resume Recover
Recover:
		FileClose()
		ReadFlag = -1
		On Error GoTo 0
	End Sub
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		' Every successful reader sets a flag of 1 or more, including the matrix formats 6 and 7,
		' so any successful load enables the graph.
		If ReadFlag >= 1 Then
			Form24.Show()
		End If
	End Sub
	Private Sub Dir1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Dir1.Change
		File1.Path = Dir1.Path
	End Sub
	Private Sub Dir1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Dir1.SelectedIndexChanged
		' Setting Path to the entry picked in the list raises Dir1.Change, which points File1 at
		' the same folder.
		Dir1.Path = Dir1.DirList(Dir1.DirListIndex)
	End Sub
	Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
		' Setting Dir1.Path to a drive that is not ready raises an error. The handler warns and
		' sets Drive1 back to the first two characters of the old path, so "C:\data" gives "C:".
		On Error GoTo ErrorHandler
		Dim OldPath As Object
		OldPath = Dir1.Path
		Dir1.Path = Drive1.Drive
		Exit Sub
ErrorHandler: 
		Call MsgBox("ﾄﾞﾗｲﾌﾞが用意されていません", MsgBoxStyle.Exclamation, "エラー")
		Resume Recover
Recover:
		Drive1.Drive = Strings.Left(OldPath, 2)
		On Error GoTo 0
	End Sub
	Private Sub File1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.SelectedIndexChanged
		' A root folder such as "C:\" already ends in a backslash, so no separator is added: "C:\"
		' gives "C:\a.wav", while "C:\data" gives "C:\data\a.wav".
		If Strings.Right(File1.Path, 1) <> "\" Then
			Fname = File1.Path & "\" & File1.FileName
		Else
			Fname = File1.Path & File1.FileName
		End If
		Text1.Text = File1.FileName
	End Sub
	Private Sub File1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.DoubleClick
		' Does the same as a single selection; the file is loaded only through Command1.
		If Strings.Right(File1.Path, 1) <> "\" Then
			Fname = File1.Path & "\" & File1.FileName
		Else
			Fname = File1.Path & File1.FileName
		End If
		Text1.Text = File1.FileName
	End Sub
	Private Sub Form23_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If FlagEJ = 2 Then
			EnglishJapanese()
		End If
		ReadFlag = -1
	End Sub
	''' <summary>
	''' VBSTAT layout: a header line, m (the number of columns, 1 to 3), n (the number of rows),
	''' then m blocks of n lines, one column after another. Each block is read into its own row of
	''' Xdata from index 1 on.
	''' </summary>
	Private Sub ReadVbsFile()
		ReDim Preserve record.Xdata(2, Rsize)
		On Error GoTo ErrorHandler
		Dim FR As New System.IO.StreamReader(Fname)
		Dim j, thread As String
		thread = FR.ReadLine
		' A wrong header is reported through UserError(39), and ReadFlag -1 marks that nothing is
		' loaded.
		If thread <> "VBSTAT" Then
			UserError(39)
			FlagError = 1
			ReadFlag = -1
			Exit Sub
		End If
		thread = FR.ReadLine
		record.m = Val(thread)
		thread = FR.ReadLine
		record.n = Val(thread)
		'read data
		If record.m < 1 Or record.m > 3 Then
			UserError(41)
			FlagError = 1
			ReadFlag = -1
			Exit Sub
		End If
		Dim k As Integer = 0
		' Each block stops after n lines, so the next block starts on its own first line. Lines
		' past index Rsize-1 are read but not stored.
		While FR.Peek > -1
			thread = FR.ReadLine
			k = k + 1
			If k < Rsize Then
				record.Xdata(0, k) = Val(thread)
			End If
			If k >= record.n Then
				Exit While
			End If
		End While
		' A block that ends before n lines is an error, unless Rsize capped it first. For example,
		' with n = 50 and only 30 lines left, k is 30 and UserError(43) follows.
		If k < Rsize And k < record.n Then
			UserError(43)
			FlagError = 1
			ReadFlag = -1
			Exit Sub
		End If
		If record.m = 1 Then
			GoTo DispV
		End If
		Dim L As Integer = 0
		While FR.Peek > -1
			thread = FR.ReadLine
			L = L + 1
			If L < Rsize Then
				record.Xdata(1, L) = Val(thread)
			End If
			If L >= record.n Then
				Exit While
			End If
		End While
		
		If L < Rsize And L < record.n Then
			UserError(43)
			FlagError = 1
			ReadFlag = -1
			Exit Sub
		End If
		' Every column must have read the same number of lines as the one before it.
		If k <> L Then
			UserError(43)
			FlagError = 1
			ReadFlag = -1
			Exit Sub
		End If
		If record.m = 2 Then
			GoTo DispV
		End If
		Dim M As Integer = 0
		While FR.Peek > -1
			thread = FR.ReadLine
			M = M + 1
			If M < Rsize Then
				record.Xdata(2, M) = Val(thread)
			End If
			If M >= record.n Then
				Exit While
			End If
		End While
		If M < Rsize And M < record.n Then
			UserError(43)
			FlagError = 1
			ReadFlag = -1
			Exit Sub
		End If
		If L <> M Then
			UserError(43)
			FlagError = 1
			ReadFlag = -1
			Exit Sub
		End If
' All column counts end here; n is capped to Rsize so the shown range stays inside Xdata.
DispV: 
		If record.n > Rsize Then
			record.n = Rsize
		End If
		'display 
		record.top = 0
		record.last = record.n
		Text2.Text = CStr(record.n)
		Text3.Text = CStr(record.top)
		Text4.Text = CStr(record.last)
		Text5.Text = "VBSTAT形式のﾃﾞｰﾀです"
		ReadFlag = 3
		FR.Close()
		Form25.Label14.Text = "VBSTAT形式のﾃﾞｰﾀです"
		Form25.Label3.Text = CStr(record.m)
		Form25.Label4.Text = CStr(record.n)
		Exit Sub
ErrorHandler: 
		Resume Recover
Recover:
		If FR IsNot Nothing Then FR.Close()
		ReadFlag = -1
		On Error GoTo 0
	End Sub
	''' <summary>
	''' Reads only 8-bit mono PCM WAVE files with the standard 44-byte header. Each field is read at
	''' a fixed 1-based byte position instead of walking the chunks.
	''' </summary>
	Private Sub ReadWaveFile8()
		Dim i As Integer
		Dim tstr As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
		Dim tstr1 As String
		Dim tb1 As Byte
		Dim tb2, bh2, bm2, bl2, tb3, bh3, bm3, bl3 As Byte
		Dim ival1 As Integer
		
		ReDim Preserve record.Xdata(2, Rsize)
		'Check whether the input file is Wave-file or not
		On Error GoTo ErrorHandler
		Dim FIP, filenum As Integer
		FIP = FreeFile()
		FileOpen(FIP, Fname, OpenMode.Binary)
		tstr1 = ""
		' Bytes 1 to 4 must spell "RIFF" and bytes 9 to 15 "WAVEfmt"; bytes 5 to 8, the RIFF size,
		' are skipped.
		FileGet(FIP, tstr.Value, 1)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 2)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 3)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 4)
		tstr1 = tstr1 & tstr.Value
		If tstr1 <> "RIFF" Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		tstr1 = ""
		FileGet(FIP, tstr.Value, 9)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 10)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 11)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 12)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 13)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 14)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 15)
		tstr1 = tstr1 & tstr.Value
		Text1.Text = tstr1
		If tstr1 <> "WAVEfmt" Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		'The character code  1=pcm, 6=A-law, 7= u-law 
		FileGet(FIP, tb1, 21)
		Text1.Text = CStr(tb1)
		If tb1 <> 1 Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		FileGet(FIP, tb1, 23)
		Text1.Text = CStr(tb1)
		If tb1 <> 1 Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		'the number of monoral=1, streo=2		mono
		'get frequency
		FileGet(FIP, bl2, 25)
		FileGet(FIP, bm2, 26)
		FileGet(FIP, bh2, 27)
		FileGet(FIP, tb2, 28)
		' Joins four little-endian bytes into one number: low byte 68 and next byte 172 give 68 +
		' 256 * 172 = 44100.
		ival1 = CInt(bl2 + 256 * (bm2 + 256 * (bh2 + 256 * tb2)))
		Text1.Text = CStr(ival1)
		wavefrequency = ival1
		FileGet(FIP, tb1, 35)
		Text1.Text = CStr(tb1)
		If tb1 <> 8 Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		tstr1 = ""
		FileGet(FIP, tstr.Value, 37)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 38)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 39)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 40)
		tstr1 = tstr1 & tstr.Value
		Text1.Text = tstr1
		If tstr1 <> "data" Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		'get number of data
		FileGet(FIP, bl2, 41)
		FileGet(FIP, bm2, 42)
		FileGet(FIP, bh2, 43)
		FileGet(FIP, tb2, 44)
		ival1 = CInt(bl2 + 256 * (bm2 + 256 * (bh2 + 256 * tb2)))
		' Bytes 41 to 44 hold the size of the data chunk in bytes; at 8 bits mono this equals the
		' sample count, and the samples begin at byte 45.
		Text2.Text = CStr(ival1)
		'change data size to data*1
		If ival1 > Rsize Then
			record.n = Rsize
		Else
			record.n = ival1
		End If
		record.top = 0
		record.last = record.n
		record.m = 1
		For i = 1 To record.n
			FileGet(FIP, tb1, i + 44)
			' 8-bit PCM samples are unsigned and centred on 128, so byte 200 becomes 72 and byte 0
			' becomes -128.
			record.Xdata(0, i) = tb1 - 128
		Next 
		ReadFlag = 1
		Text1.Text = Fname
		FileClose(FIP)
		Form25.Label14.Text = "WAVE形式のﾃﾞｰﾀです"
		Form25.Label3.Text = CStr(record.m)
		Form25.Label4.Text = CStr(record.n)
		Text2.Text = CStr(wavefrequency) 'sampling data per sec
		Text3.Text = CStr(0) 'omit time
		Text4.Text = CStr(record.last) 'sampling final
		Text5.Text = "WAVE形式のﾃﾞｰﾀです"
		Exit Sub
ErrorHandler: 
		FileClose()
	End Sub
	''' <summary>
	''' Reads PCM WAVE files that are mono or stereo and 8 or 16 bits, from the same fixed header
	''' positions as ReadWaveFile8. Only the first channel is kept, as row 0 of Xdata.
	''' </summary>
	Private Sub ReadWaveFile()
		Dim i, k As Integer
		Dim tstr As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
		Dim tstr1 As String
		Dim tb1 As Byte
		Dim tb2, bh2, bm2, bl2, tb3, bh3, bm3, bl3 As Byte
		Dim ival1 As Integer
		Dim [sbyte] As Integer
		Dim streo As Integer
		
		ReDim Preserve record.Xdata(2, Rsize)
		'Check whether the input file is Wave-file or not
		On Error GoTo ErrorHandler
		Dim FIP, filenum As Integer
		FIP = FreeFile()
		FileOpen(FIP, Fname, OpenMode.Binary)
		tstr1 = ""
		FileGet(FIP, tstr.Value, 1)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 2)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 3)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 4)
		tstr1 = tstr1 & tstr.Value
		If tstr1 <> "RIFF" Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		tstr1 = ""
		FileGet(FIP, tstr.Value, 9)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 10)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 11)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 12)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 13)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 14)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 15)
		tstr1 = tstr1 & tstr.Value
		Text1.Text = tstr1
		If tstr1 <> "WAVEfmt" Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		'The character code  1=pcm, 6=A-law, 7= u-law 
		FileGet(FIP, tb1, 21)
		Text1.Text = CStr(tb1)
		If tb1 <> 1 Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If

		FileGet(FIP, tb1, 23)
		Text1.Text = CStr(tb1)
		If tb1 <> 1 And tb1 <> 2 Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		'the number of monoral=1, streo=2		mono
		streo = tb1
		'get frequency
		FileGet(FIP, bl2, 25)
		FileGet(FIP, bm2, 26)
		FileGet(FIP, bh2, 27)
		FileGet(FIP, tb2, 28)
		ival1 = CInt(bl2 + 256 * (bm2 + 256 * (bh2 + 256 * tb2)))
		Text1.Text = CStr(ival1)
		wavefrequency = ival1
		FileGet(FIP, tb1, 35)
		Text1.Text = CStr(tb1)
		If tb1 <> 8 And tb1 <> 16 Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		[sbyte] = tb1
		tstr1 = ""
		FileGet(FIP, tstr.Value, 37)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 38)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 39)
		tstr1 = tstr1 & tstr.Value
		FileGet(FIP, tstr.Value, 40)
		tstr1 = tstr1 & tstr.Value
		Text1.Text = tstr1
		If tstr1 <> "data" Then
			ReadFlag = -1
			FileClose(FIP)
			Exit Sub
		End If
		'get number of data
		FileGet(FIP, bl2, 41)
		FileGet(FIP, bm2, 42)
		FileGet(FIP, bh2, 43)
		FileGet(FIP, tb2, 44)
		ival1 = CInt(bl2 + 256 * (bm2 + 256 * (bh2 + 256 * tb2)))
		Text2.Text = CStr(ival1)
		'change data size to data*1
		' The byte count becomes a sample count: 1 byte a sample at 8 bits and 2 at 16, twice that
		' in stereo.
		ival1 = ival1 \ (([sbyte] \ 8) * streo)
		If ival1 > Rsize Then
			record.n = Rsize
		Else
			record.n = ival1
		End If
		record.top = 0
		record.last = record.n
		record.m = 1
		If [sbyte] = 8 Then
			' In stereo each frame is two bytes, left first, and only the left one is kept.
			For i = 1 To record.n
				' Mono sample 3 is at byte 47; in stereo it is at 2 * 2 + 45 = 49.
				FileGet(FIP, tb1, streo * (i - 1) + 45)
				record.Xdata(0, i) = tb1 - 128
			Next 
		ElseIf ([sbyte] = 16) And (streo = 1) Then 
			k = 0
			' i moves over byte pairs (1, 3, 5, ...) and k counts samples. The low byte comes
			' first, and values over 32767 are wrapped to negative: bytes 255, 255 give 65535,
			' which is -1. Dividing by 256 brings the result into the 8-bit range of about -128 to
			' 128.
			For i = 1 To 2 * record.n Step 2
				FileGet(FIP, tb1, i + 44)
				FileGet(FIP, tb2, i + 45)
				ival1 = CInt(tb1 + 256 * tb2)
				If ival1 > 32767 Then ival1 = ival1 - 65536
				k = k + 1
				record.Xdata(0, k) = CSng(ival1 / 256)
			Next 
		ElseIf ([sbyte] = 16) And (streo = 2) Then 
			k = 0
			' Each stereo frame is four bytes, so only the first two of each frame are decoded.
			For i = 1 To 4 * record.n Step 4
				FileGet(FIP, tb1, i + 44)
				FileGet(FIP, tb2, i + 45)
				ival1 = CInt(tb1 + 256 * tb2)
				If ival1 > 32767 Then ival1 = ival1 - 65536
				k = k + 1
				record.Xdata(0, k) = CSng(ival1 / 256)
			Next 
		End If
		ReadFlag = 1
		Text1.Text = Fname
		FileClose(FIP)
		Form25.Label14.Text = "WAVE形式のﾃﾞｰﾀです"
		Form25.Label3.Text = CStr(record.m)
		Form25.Label4.Text = CStr(record.n)
		Text2.Text = CStr(wavefrequency) 'sampling data per sec
		Text3.Text = CStr(0) 'omit time
		Text4.Text = CStr(record.last) 'sampling final
		Text5.Text = "WAVE形式のﾃﾞｰﾀです"
		Exit Sub
' Closes every FileOpen file and marks that nothing is loaded.
ErrorHandler: 
		FileClose()
		ReadFlag = -1
	End Sub
	''' <summary>
	''' Drives the spreadsheet through late-bound COM automation, which works here because Option
	''' Strict is Off. Cell A1 chooses the layout: if it has a value, the sheet is read as a matrix
	''' into MatData; if it is blank, row 1 is skipped and the columns are read as statistics data
	''' into Xdata.
	''' </summary>
	Private Sub ReadExcelFile()
		Dim j, i As Integer
		Dim exObj As Object
		exObj = New Object
		Dim Strin As String
		ReDim Preserve record.Xdata(2, Rsize)
		On Error GoTo ErrorHandler
		exObj = CreateObject("EXcel.Application")
		exObj.Application.workbooks.Open(filename:=Fname) 
		Strin = exObj.cells(1, 1).value
		If Strin <> vbNullString Then
			' Matrix layout: MatData(i, j) takes column i and row j. Each column ends at its first
			' blank cell, and the columns end at the first blank cell in row 1. matDn is rewritten
			' for each column, so it keeps the row count of the last column read.
			i = 1
			Do 
				Strin = exObj.cells(1, i).value
				If Strin = vbNullString Then
					matDm = i - 1
					Exit Do
				End If
				j = 1
				Do 
					Strin = exObj.cells(j, i).value
					If Strin = vbNullString Then
						matDn = j - 1
						Exit Do
					End If
					MatData(i, j) = exObj.cells(j, i).value
					j = j + 1
				Loop Until j > 200
				i = i + 1
			Loop Until i > 5000
			ReadFlag = 6
			record.m = 0
			record.n = 0
			Text5.Text = "行列用EXCEL形式のﾃﾞｰﾀです"
		Else
			' Statistics layout: values start in row 2, and row 2 becomes Xdata index 1. Column i
			' goes to Xdata row i-1, so a fourth filled column indexes past Xdata and ends in the
			' error handler. record.n keeps the count of the last column read.
			i = 1
			Do 
				Strin = exObj.cells(2, i).value
				If Strin = vbNullString Then
					record.m = i - 1
					Exit Do
				End If
				j = 2
				Do 
					Strin = exObj.cells(j, i).value
					If Strin = vbNullString Then
						record.n = j - 2
						Exit Do
					End If
					record.Xdata(i - 1, j - 1) = exObj.cells(j, i).value
					j = j + 1
				Loop Until j > 5000
				i = i + 1
			Loop Until i > 200
			ReadFlag = 5
			Form25.Label14.Text = "EXCEL形式のﾃﾞｰﾀです"
			Form25.Label3.Text = CStr(record.m)
			Form25.Label4.Text = CStr(record.n)
			record.top = 0
			record.last = record.n
			Text2.Text = CStr(record.n)
			Text3.Text = CStr(record.top)
			Text4.Text = CStr(record.last)
			Text5.Text = "統計用EXCEL形式のﾃﾞｰﾀです"
		End If
		' Shuts down the automation instance. In the matrix branch record.n is 0, so the boxes
		' below show 0.
		exObj.Application.Quit()
		record.top = 0
		record.last = record.n
		Text2.Text = CStr(record.n)
		Text3.Text = CStr(record.top)
		Text4.Text = CStr(record.last)
		Exit Sub
' Quits the automation application and marks that nothing is loaded.
ErrorHandler: 
		Resume Recover
Recover:
		exObj.Application.Quit()
		ReadFlag = -1
		On Error GoTo 0
	End Sub
	''' <summary>
	''' VBCONT layout: a header line, n, m, four values stored at Xdata(1, 1) to Xdata(1, 4), then
	''' lines of numbers separated by spaces. Each such line becomes one row of MatData, starting at
	''' row 1 and column 1.
	''' </summary>
	Private Sub ReadVbxyFile()
		ReDim Preserve record.Xdata(2, Rsize)
		On Error GoTo ErrorHandler
		Dim i As Integer
		Dim j, str2 As String
		Dim L, M, n As Integer
		
		Dim FR As New System.IO.StreamReader(Fname)
		Dim thread As String
		thread = FR.ReadLine
		If thread <> "VBCONT" Then
			UserError(39)
			FR.Close()

			FlagError = 1
			ReadFlag = -1
			Exit Sub
		End If
		thread = FR.ReadLine
		record.n = Val(thread)
		thread = FR.ReadLine
		record.m = Val(thread)
		thread = FR.ReadLine
		record.Xdata(1, 1) = Val(thread)
		thread = FR.ReadLine
		record.Xdata(1, 2) = Val(thread)
		thread = FR.ReadLine
		record.Xdata(1, 3) = Val(thread)
		thread = FR.ReadLine
		record.Xdata(1, 4) = Val(thread)

		M = 0
		While FR.Peek > -1
			' The closing space ends the last value of a line like the others.
			thread = FR.ReadLine & " "
			i = 0
			M = M + 1
			' Each pass takes the text before the first space and then left-trims the rest, so
			' runs of spaces count as one. "1.5  2 3" gives 1.5, 2 and 3 in columns 1 to 3. A
			' leading space or a blank line stores an extra 0, because the first piece is empty.
			Do 
				L = Len(thread)
				n = InStr(thread, " ")
				j = Mid(thread, 1, n - 1)
				i = i + 1
				MatData(M, i) = Val(Trim(j))
				thread = LTrim(Mid(thread, n, L - n + 1))
				n = InStr(thread, " ")
			Loop Until n = 0
			If i < record.m Then
			End If
		End While
		If M < record.n Then
		End If
		Text5.Text = "VBCONT形式のﾃﾞｰﾀです"
		' A flag of 7 marks matrix data in MatData; record.n and record.m still hold the header
		' values.
		ReadFlag = 7
		FR.Close()
		Exit Sub
ErrorHandler: 
		Resume Recover
Recover:
		If FR IsNot Nothing Then FR.Close()
		ReadFlag = -1
		On Error GoTo 0
	End Sub
	
	Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
		
	End Sub
End Class
