' Checks the text typed into Text1 against 13-character records in VBCALC.PAS in the current
' directory. On a match it writes two marker bytes after the record, so later checks see the
' password as registered. Command1 does the search and write, sets the shared FlagRegist and
' FlagTimer flags, and turns off Form1.Timer1. Form17_Load and Command1 both read those flags to
' report an existing registration. Messages follow FlagEJ: 1 for English, 2 for Japanese.
Option Strict Off
Option Explicit On
Friend Class Form17
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Called only from Form17_Load when FlagEJ is 2.
	''' </summary>
	Private Sub EnglishJapanese()
		Me.Text = "レジスト"
		Command1.Text = "ﾚｼﾞｽﾄ"
		Command2.Text = "中止"
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim Add(20) As Byte
		Dim ABC(20), Temp2 As Integer
		Dim Data(20) As Integer
		Dim PasD(20) As Integer
		Dim FilePathA As String
		Dim FileNumber As Integer
		Dim Taisyou As Integer
		Dim K As Integer
		Dim TempCheck As Integer
		Dim TempPos As Integer
		Dim LastData As Integer
		Dim TempText As String
		Dim TempChar As Char
		
		' FlagRegist 1 with FlagTimer -1 is the state left by a successful registration, because
		' the True stored in FlagTimer there converts to -1.
		If FlagRegist = 1 And FlagTimer = -1 Then
			If FlagEJ = 1 Then
				Text1.Text = "PassWord was Registered."
			ElseIf FlagEJ = 2 Then 
				Text1.Text = "パスワードは既に登録されています"
			End If
			Exit Sub
		End If

		' When a record does not match, the scan moves forward by the PasD entry whose position
		' holds an input character equal to the record's 13th value. If no input character
		' matches, it moves by PasD(13).
		PasD(1) = 12
		PasD(2) = 11
		PasD(3) = 10
		PasD(4) = 9
		PasD(5) = 8
		PasD(6) = 7
		PasD(7) = 6
		PasD(8) = 4
		PasD(9) = 4
		PasD(10) = 3
		PasD(11) = 2
		PasD(12) = 1
		PasD(13) = 13
		
		' Characters 1 to 13 of the trimmed input become code points in ABC(1..13).
		TempText = Trim(Text1.Text)
		K = 1
		Do 
			TempChar = Mid(TempText, K, 1)
			ABC(K) = AscW(TempChar)
			K = K + 1
		Loop While K <= 13
		
		FileNumber = FreeFile
		
		' Avoids a doubled separator when CurDir is a drive root.
		If Strings.Right(CurDir, 1) <> "\" Then
			FilePathA = CurDir & "\" & "VBCALC.PAS"
		Else
			FilePathA = CurDir & "VBCALC.PAS"
		End If
		
		If System.IO.File.Exists(FilePathA) = True Then
		Else
			Text1.Text = "VBCALC.PASがありません"
			FlagRegist = -1
			Exit Sub
		End If
		
		On Error GoTo HENKAN_ERR
		
		FileOpen(FileNumber, FilePathA, OpenMode.Binary, OpenAccess.Read)
		
		Taisyou = -1
		TempPos = 0
		
		' Each pass reads one record from the 1-based file positions TempPos+1 through TempPos+13.
		Do While Not EOF(FileNumber)
			
			For K = 1 To 13
				If EOF(FileNumber) Then Exit Do
				FileGet(FileNumber, Add(K), TempPos + K)
			Next 
			
			' Bytes are shifted down by 47 before comparing with the input codes. A byte below 47
			' leaves Data(K) at its previous value.
			For K = 1 To 13
				If Add(K) < 47 Then
				Else
					Data(K) = Add(K) - 47
				End If
			Next 
			
			LastData = Data(13)
			TempCheck = 0
			' Compares from the 13th character backwards and stops at the first difference, so
			' TempCheck reaches 13 only on a full match.
			For K = 13 To 1 Step -1
				If Not (Data(K) = ABC(K)) Then Exit For
				TempCheck = TempCheck + 1
			Next 
			
			If TempCheck = 13 Then Taisyou = 0
			
			If Taisyou = -1 Then
				Temp2 = 0
				For K = 1 To 12
					If LastData = ABC(K) Then
						Temp2 = PasD(K)
						Exit For
					End If
				Next 
				If Temp2 = 0 Then Temp2 = PasD(13)
			End If
			
			TempPos = TempPos + Temp2
			
			' Bytes 129 and 155 right after the matched record mean it was registered earlier.
			If Taisyou = 0 Then
				FileGet(FileNumber, Add(15), TempPos + 13)
				FileGet(FileNumber, Add(16), TempPos + 14)
				If Add(15) = 129 And Add(16) = 155 Then
					Taisyou = 1
					Exit Do
				End If
			End If
			
			If Taisyou = 0 Then Exit Do
			
		Loop 
		
		FileClose(FileNumber)
		If Taisyou = -1 Then
			If FlagEJ = 1 Then
				Text1.Text = "PassWord is a mistake."
			ElseIf FlagEJ = 2 Then 
				Text1.Text = "パスワードが違います"
			End If
			FlagRegist = -1
		End If
		
		' Reopens the file for writing to put the marker after the matched record.
		If Taisyou = 0 Then
			FileOpen(FileNumber, FilePathA, OpenMode.Binary, OpenAccess.Write)
			FilePut(FileNumber, 129, TempPos + 13)
			FilePut(FileNumber, 155, TempPos + 14)
			FileClose(FileNumber)
			If FlagEJ = 1 Then
				Text1.Text = "Registered Finish"
			ElseIf FlagEJ = 2 Then 
				Text1.Text = "登録しました"
			End If
			FlagRegist = 1
			Form1.Timer1.Enabled = False
			FlagTimer = True
		End If
		If Taisyou = 1 Then
			If FlagEJ = 1 Then
				Text1.Text = "PassWord was Registered."
			ElseIf FlagEJ = 2 Then 
				Text1.Text = "パスワードは既に登録されています"
			End If
			FlagRegist = 1
		End If
		Exit Sub
		
' Any error after the file is opened lands here. It closes every open file and shows the path in
' Text1.
HENKAN_ERR: 
		Resume HENKAN
HENKAN: 
		FileClose()
		Text1.Text = FilePathA
		On Error GoTo 0
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.Close()
	End Sub
	
	Private Sub Form17_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If FlagEJ = 2 Then EnglishJapanese()
		If FlagRegist = 1 And FlagTimer = -1 Then
			If FlagEJ = 1 Then
				Text1.Text = "Already registered."
			ElseIf FlagEJ = 2 Then 
				Text1.Text = "既に登録されています"
			End If
		End If
	End Sub
End Class
