''' <summary>
''' Turns the formula typed in Form1 into a sampled sound. Command1_Click parses the formula,
''' evaluates it once per sample over the x range in Text1 and Text2 at the chosen sampling rate,
''' and stores the results in wave(1) to wave(ng). The same click then writes either a plain-text
''' VBCALC file through MakeVBcalcFile or an 8-bit mono PCM WAV file through MakeWaveFile, chosen by
''' Check1. Both writers read state left by Command1_Click (wave, ng, valmin, valmax, flagWave), and
''' MakeWaveFile also reuses its Fnum and Fname. Command3_Click plays whatever path Fname last held.
''' </summary>
Friend Class Form21
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caps the samples one run may produce; Command1_Click shortens the x range when the request
    ''' would need this many or more.
    ''' </summary>
    Const Wsize As Integer = 500000         ' 波形データの大きさ

    ''' <summary>
    ''' Samples occupy indexes 1 through ng, and ng never exceeds Wsize; index 0 is not written.
    ''' </summary>
    Dim wave(Wsize + 10) As Single          ' 波形データ
    ''' <summary>
    ''' Fname is the full path of the last file written, Sname just its name, which is shown back in
    ''' Text3 when writing ends.
    ''' </summary>
    Dim Fname, Sname As String              '  出力ファイル名
    Dim Fnum As Integer                     ' 出力ファイル番号

    ''' <summary>
    ''' valmin and valmax are the x range read from Text1 and Text2; interval is the spacing between
    ''' samples, 1/freq.
    ''' </summary>
    Dim valmin, valmax, interval As Double

    ''' <summary>
    ''' 1 when Check1 is checked (VBCALC text output), -1 otherwise (WAV output); Form21_Load starts
    ''' it at -1.
    ''' </summary>
    Dim VBcalcFlag As Integer
    ''' <summary>
    ''' 1, 2 or 3 for 11025, 22050 or 44100 Hz; selects the rate bytes in the WAV header and the
    ''' rate line in the VBCALC file.
    ''' </summary>
    Dim flagWave As Integer

    Const SND_SYNC As Integer = 0
    Const SND_ASYNC As Integer = 1
    Const SND_NODEFAULT As Integer = 2
    Const SND_MEMORY As Integer = 4
    Const SND_LOOP As Integer = 8
    Const SND_NOSTOP As Integer = 16

    ''' <summary>
    ''' Binds the ANSI entry point of the winmm sound API, which takes a file path and the SND_
    ''' flags above.
    ''' </summary>
    Private Declare Function sndPlaySound Lib "winmm.dll" Alias "sndPlaySoundA" (ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer

    ''' <summary>
    ''' Replaces the captions with Japanese text; Form21_Load calls it only when FlagEJ is 2.
    ''' </summary>
    Private Sub EnglishJapanese()
        Me.Text = "音作成"          '"Wave make"
        Command1.Text = "開始"      '"GO"
        Command2.Text = "中止"      '"Cansel"
        Command3.Text = "ﾃｽﾄ"       '"Test"
        Frame1.Text = "時間"        '"Time"
        Frame2.Text = "ﾌｧｲﾙ名"      '"File name"
        Label2.Text = "秒"          'sec
        Label3.Text = "ｻﾝﾌﾟﾘﾝｸﾞ周波数"  'Sampling Frequency
    End Sub

    ' VBが作成したファイルかどうかのチェックボックス
    Private Sub Check1_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Check1.CheckStateChanged

        ' Only Checked selects the VBCALC format; Unchecked and Indeterminate both fall back to
        ' WAV.
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
            VBcalcFlag = 1
        Else
            VBcalcFlag = -1
        End If

    End Sub

    '--------------------------------------
    '   作成開始
    '--------------------------------------
    Private Sub Command1_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command1.Click
        ' Snapshot of the Box, BoxState, BoxValue and Link tables after conversion, restored
        ' before every later sample so each one starts from the same postfix sequence.
        Dim State(Nsize) As Object, BS(Nsize), B(Nsize), By(Nsize) As Integer

        ' FlagEvent starts at 0 so the sample loop can run; FlagGraph is set to -1 on every later
        ' failure.
        FlagError = 0 : FlagEvent = 0 : FlagInteg = -1 : FlagGraph = 1                '初期設定

        '---------------------------------------
        '   数式の解析
        '---------------------------------------
        FCmoji = Form1.Text1.Text : FCmoji = LTrim(FCmoji)
        ' Each stage runs only if the previous one succeeded: the integration and Σ/Π stages
        ' report failure with a negative return, the last two with FlagError = 1, and any failure
        ' leaves before a file is touched.
        Call Analize()                  ' 前処理
        Dim s1 As Integer = AnalizeIntegration()       ' 積分の解析
        If s1 < 0 Then : Exit Sub : End If
        s1 = AnalizeSgma()              ' Σ・Πの解析
        If s1 < 0 Then : Exit Sub : End If
        Call FunctionAnalize()          ' 関数記号の解析
        If FlagError = 1 Then : Exit Sub : End If
        Call FormulaAnalize()           ' 関数の解析
        If FlagError = 1 Then : Exit Sub : End If

        '---------- iの計算式のReversePoland変換
        Dim ln, lnp, freq As Double, ln1 As Integer
        Dim it, it1, vl As Integer, kd, i1, i99 As Integer
        ' ln1 is the length of the postfix sequence for formula fmn; this first snapshot is
        ' overwritten by the one taken after IntegTransfer.
        ln1 = PolishTransfer(fmn)
        For it = 1 To ln1                        ' 一時保存
            State(it) = Box(it)
            BS(it) = BoxState(it)
            By(it) = BoxValue(it)
            B(it) = Link(it)
        Next it
        ln1 = IntegTransfer(ln1)        ' 変数Iの後置記法変換
        If ln1 < 0 Then : Exit Sub : End If
        For it = 1 To ln1                        ' 一時保存
            State(it) = Box(it)
            BS(it) = BoxState(it)
            By(it) = BoxValue(it)
            B(it) = Link(it)
        Next it

        '------------------------------------
        '    int.fn(x)dx のチェック
        ' 不定積分なら不定積分名のチェック
        '------------------------------------
        If FuncMoji = "" Then        ' 不定積分名の自動作成
            AutoFunctionName()
        Else
            CheckParameter()      ' 不定積分名決定の時，変数名値との一致のチェック
            If FlagError = 1 Then : Exit Sub : End If
        End If

        ' 作成時にはパラメーターが 1つしか許可していない。
        ' （作成したファイルを読み込んで作成たファイルを見た場合には、
        '   整関数（xの１次関数、２次関数など）パラメーター３つが示される。）
        i99 = FuncTable(fmn).npara
        If i99 > 1 Then
            UserError(24)         ' 24 エラー
            FlagError = 1 : FlagGraph = -1 : Exit Sub
        End If

        '------------ 変数Xの変域をチェックする ------
        Dim minx, maxx As Object
        minx = Text1.Text
        maxx = Text2.Text
        ' InputCheck turns the range text into numbers.
        valmin = InputCheck(CStr(minx))
        valmax = InputCheck(CStr(maxx))

        '---------------------------
        '   インターバルを計算する
        '    音の場合は、1秒間の区間に分け、さらに1秒間の音で分ける
        '---------------------------
        freq = Val(Mid(ComboBox1.Text, 1, 5))   '  ０以上の整数
        ' When FlagRegist is -1, rates above 11025 are cut to 11025 and error 110 is shown, before
        ' the header's rate is chosen.
        If freq > 11025 And FlagRegist = -1 Then
            freq = 11025 : ComboBox1.Text = LTrim(Str(freq)) & "Hz"
            UserError(110)
        End If
        ' A rate other than these three leaves flagWave as it was.
        If freq = 11025 Then
            flagWave = 1
        ElseIf freq = 22050 Then
            flagWave = 2
        ElseIf freq = 44100 Then
            flagWave = 3
        End If

        interval = 1 / freq                   ' 時間間隔
        ' Example: x from 0 to 2 at 11025 Hz gives kd = 2 × 11025 = 22050 samples; the Double
        ' result is rounded into the Integer.
        kd = (valmax - valmin) / interval       ' 分点数　= int.fn(x)dx 点数
        If kd >= Wsize Then                     ' 分点数（点数）が Wsizeを超える場合
            ng = Wsize                          '  分点数を Wsizeに変更
            ln = ng / freq                      ' 音のズレの秒数

            ' Example: 0 to 60 at 11025 Hz needs 661500 samples, so ng becomes 500000, ln =
            ' 500000/11025 ≈ 45.35, and valmax becomes 0 + Int(453.5)/10 = 45.3, shown back in
            ' Text2.
            valmax = valmin + Int(10 * ln) / 10
            Text2.Text = valmax
        Else
            ng = kd                             ' 音波の数　intとイコールぐらい
        End If
        ' An empty or reversed range ends the run before any file name is built.
        If valmax <= valmin Then
            FlagGraph = -1                      ' 最大値 ≦ 最小値の場合
            Exit Sub
        End If

        ' From here on any runtime error jumps to errexit and ends the run through errskip.
        On Error GoTo errexit

        '----------- ファイル名をセットする ------
        Dim fo1
        fo1 = Text3.Text
        ' An empty name becomes vbcsound.wav; a name not ending in .wav in any letter case gets it
        ' appended, so "tone" becomes tone.wav and "TONE.WAV" stays.
        If fo1 = "" Then
            fo1 = "vbcsound.wav"
        ElseIf LCase(Microsoft.VisualBasic.Right(fo1, 4)) <> ".wav" Then
            fo1 = fo1 + ".wav"
        End If
        ' This file number is the one MakeWaveFile opens; MakeVBcalcFile reserves its own.
        Fnum = FreeFile()                    '　ファイルオープン
        ' Avoids a doubled backslash when the current directory is a drive root such as C:\.
        If Microsoft.VisualBasic.Right(CurDir(), 1) <> "\" Then
            Fname = CurDir() & "\" + fo1        ' 作成するファイルのフルパス
        Else
            Fname = CurDir() + fo1
        End If
        Sname = fo1

        '-----  変域の最初の値 -----
        Text3.Text = "作成中"
        ' fmn is raised by one only while SgmaTransfer runs and lowered right after; valx holds
        ' the current sample's x around both the transfer and the evaluation.
        valx = valmin : ln = valx : fmn = fmn + 1
        it1 = SgmaTransfer(ln1)                    ' Σのための後置記法変換
        If it1 < 0 Then : Exit Sub : End If
        fmn = fmn - 1
        valx = valmin

        lnp = PolishEvalution(it1)   ' 本計算を行う　結果が lnpに入ってかえる

        If FlagError = 1 Then               ' エラーがあった場合
            FlagGraph = -1 : Exit Sub
        End If
        wave(1) = lnp

        '----- 変域の２番目以後 -------

        For i1 = 1 To ng - 2
            ' Samples 2 to ng−1 are computed here; the tables are reset from the snapshot before
            ' each one.
            For vl = 1 To ln1
                Box(vl) = State(vl) : BoxState(vl) = BS(vl)
                BoxValue(vl) = By(vl) : Link(vl) = B(vl)
            Next vl

            ' Example: at 11025 Hz, i1 = 11025 gives x = valmin + 1.
            valx = valmin + interval * i1 : ln = valx
            fmn = fmn + 1

            it1 = SgmaTransfer(ln1)                    ' Σのための後置記法変換
            If it1 < 0 Then : Exit Sub : End If
            fmn = fmn - 1

            valx = valmin + interval * i1 : lnp = PolishEvalution(it1)

            If FlagError = 1 Then
                FlagGraph = -1 : Exit Sub
            End If
            wave(i1 + 1) = lnp
            ' DoEvents keeps the form responsive during long runs; the loop stops without writing
            ' a file if FlagEvent has become 1.
            System.Windows.Forms.Application.DoEvents()
            If FlagEvent = 1 Then
                Exit Sub
            End If
        Next i1


        '----- 変域の最後の値 -----
        For vl = 1 To ln1
            ' The last sample also starts from the snapshot.
            Box(vl) = State(vl) : BoxState(vl) = BS(vl)
            BoxValue(vl) = By(vl) : Link(vl) = B(vl)
        Next vl

        ' The last sample is taken at valmax itself, so with 0 to 2 at 11025 Hz wave(22049) is at
        ' x = 22048/11025 ≈ 1.99982 and wave(22050) at exactly 2.
        valx = valmax : ln = valx : fmn = fmn + 1
        it1 = SgmaTransfer(ln1)                'Σのための後置記法変換
        If it1 < 0 Then : Exit Sub : End If
        fmn = fmn - 1
        valx = valmax

        lnp = PolishEvalution(it1)        ' 本計算を行う　結果が lnpに入ってかえる

        If FlagError = 1 Then : FlagGraph = -1 : Exit Sub : End If
        wave(ng) = lnp

        '----------- ファイルを作る -----------
        If VBcalcFlag = 1 Then
            ' Text3 still holds the in-progress text, so the name goes back without its .wav for
            ' MakeVBcalcFile.
            Text3.Text = Microsoft.VisualBasic.Left(fo1, Len(fo1) - 4)
            MakeVBcalcFile()                    ' vbcalcが作成するファイル形式にする
        Else
            MakeWaveFile()                      ' Waveファイル形式にする
        End If

        Exit Sub

errexit:
        ' Resume clears the error so errskip can record the failure in the shared flags; no file
        ' is closed here.
        Resume errskip
errskip:
        FlagGraph = -1 : FlagParameter = 0 : FlagEvent = 1

    End Sub

    Private Sub Command2_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command2.Click
        Me.Close()
    End Sub

    Private Sub Command3_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command3.Click
        ' Plays Fname asynchronously and returns at once; with SND_NODEFAULT nothing sounds if the
        ' file cannot be played, and after a VBCALC run Fname names the .vbc file.
        Dim rc As Object = sndPlaySound(Fname, SND_ASYNC Or SND_NODEFAULT)
    End Sub


    Private Sub Form21_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load


        If FlagEJ = 2 Then EnglishJapanese()

        ' Keeps WAV output as the default until Check1 is changed.
        VBcalcFlag = -1         ' 未定義状態

        ' Entries follow the "<rate>Hz" pattern that Command1_Click reads back with Val.
        ComboBox1.Items.Add("11025Hz")
        ComboBox1.Items.Add("22050Hz")
        ComboBox1.Items.Add("44100Hz")

    End Sub

    ''' <summary>
    ''' Writes the samples as text: "VBCALC", the rate, valmin, valmax, then one line per sample
    ''' from wave(1) to wave(ng).
    ''' </summary>
    Private Sub MakeVBcalcFile()

        Dim kHz As Integer


        ' kHz stays 0 if flagWave is none of 1, 2 or 3.
        If flagWave = 1 Then
            kHz = 11025
        ElseIf flagWave = 2 Then
            kHz = 22050
        ElseIf flagWave = 3 Then
            kHz = 44100
        End If

        ' 出力するファイル名をテキストボックスからもらう
        Dim fo1
        fo1 = Text3.Text
        ' Command1_Click stripped the .wav, so "tone.wav" is written as tone.vbc; an empty box
        ' gives vbcsound.vbc.
        If fo1 = "" Then
            fo1 = "vbcsound.vbc"
        ElseIf LCase(Microsoft.VisualBasic.Right(fo1, 4)) <> ".vbc" Then
            fo1 = fo1 + ".vbc"
        End If
        Fnum = FreeFile()                    '　ファイルオープン
        If Microsoft.VisualBasic.Right(CurDir(), 1) <> "\" Then
            Fname = CurDir() & "\" + fo1        ' 作成するファイルのフルパス
        Else
            Fname = CurDir() + fo1
        End If
        Sname = fo1

        Dim st As String
        Dim k As Integer

        Text3.Text = "作成中"
        FileOpen(Fnum, Fname, OpenMode.Output, OpenAccess.Write)          'VBファイル書き込みオープン
        PrintLine(Fnum, "VBCALC")                 ' １行目

        ' Str puts a leading space before non-negative numbers, so 11025 is written as " 11025".
        st = Str(kHz)
        PrintLine(Fnum, st)

        st = Str(valmin)
        PrintLine(Fnum, st)

        st = Str(valmax)
        PrintLine(Fnum, st)

        For k = 1 To ng
            st = Str(wave(k))
            PrintLine(Fnum, st)
        Next
        ' FileClose with no argument closes every file opened with FileOpen.
        FileClose()
        Text3.Text = Sname                  ' 出力したファイル名をテキストボックスに書く

    End Sub

    ''' <summary>
    ''' Writes a 44-byte RIFF/WAVE header and then the samples scaled to unsigned 8-bit, using Fnum
    ''' and Fname from Command1_Click.
    ''' </summary>
    Private Sub MakeWaveFile()

        On Error GoTo errexit


        ' データの最大値、最小値を記録

        Dim maxValue As Double = wave(1)
        Dim minValue As Double = wave(1)
        Dim k As Integer
        ' Finds the sample range used later to scale every value into 0–255.
        For k = 2 To ng
            If wave(k) > maxValue Then
                maxValue = wave(k)
            End If
            If wave(k) < minValue Then
                minValue = wave(k)
            End If
        Next

        ' ファイルへの書き込み開始
        FileOpen(Fnum, Fname, OpenMode.Binary, OpenAccess.Write)          'バイナリファイル書き込みオープン

        ' FilePut writes a Byte as one byte, an Integer as four and a Short as two, little-endian,
        ' at the given 1-based byte position.
        Dim wav As Byte
        Dim szw As Integer
        Dim szw2 As Short
        '------- RIFFの書き込み --------
        wav = 82                                        ' R
        FilePut(Fnum, wav, 1)
        wav = 73                                        ' I
        FilePut(Fnum, wav, 2)
        wav = 70                                        ' F
        FilePut(Fnum, wav, 3)
        wav = 70                                        ' F
        FilePut(Fnum, wav, 4)

        ' Holds the length of everything after byte 8; the file ends at byte ng + 45, so this is
        ' ng + 37.
        szw = ng + 1 + 36
        FilePut(Fnum, szw, 5)

        wav = 87                                        ' W
        FilePut(Fnum, wav, 9)
        wav = 65                                        ' A
        FilePut(Fnum, wav, 10)
        wav = 86                                        ' V
        FilePut(Fnum, wav, 11)
        wav = 69                                        ' E
        FilePut(Fnum, wav, 12)

        wav = 102                                       ' f
        FilePut(Fnum, wav, 13)
        wav = 109                                       ' m
        FilePut(Fnum, wav, 14)
        wav = 116                                       ' t
        FilePut(Fnum, wav, 15)
        wav = 32                                        ' ' '
        FilePut(Fnum, wav, 16)

        ' Bytes 17–20 hold the fmt chunk length 16 as a four-byte value.
        wav = 16                                        ' 16 （fmtチャンクのバイト数)
        FilePut(Fnum, wav, 17)
        wav = 0
        FilePut(Fnum, wav, 18)
        wav = 0
        FilePut(Fnum, wav, 19)
        wav = 0
        FilePut(Fnum, wav, 20)

        wav = 1                                        ' 1 (整数PCM)
        FilePut(Fnum, wav, 21)
        wav = 0
        FilePut(Fnum, wav, 22)

        wav = 1                                        '1  モノラル
        FilePut(Fnum, wav, 23)
        wav = 0
        FilePut(Fnum, wav, 24)


        ' Two low bytes of the sample rate: 17 + 43×256 = 11025, 34 + 86×256 = 22050, 68 + 172×256
        ' = 44100.
        If flagWave = 1 Then
            wav = 17                         ' 11025 （Hz)
            FilePut(Fnum, wav, 25)
            wav = 43
            FilePut(Fnum, wav, 26)
        ElseIf flagWave = 2 Then
            wav = 34                         ' （Hz)
            FilePut(Fnum, wav, 25)
            wav = 86
            FilePut(Fnum, wav, 26)
        ElseIf flagWave = 3 Then
            wav = 68                         ' （Hz)
            FilePut(Fnum, wav, 25)
            wav = 172
            FilePut(Fnum, wav, 26)
        End If

        wav = 0
        FilePut(Fnum, wav, 27)
        wav = 0
        FilePut(Fnum, wav, 28)

        ' For 8-bit mono one sample is one byte, so bytes per second equal the sample rate; the
        ' Else branch covers flagWave = 1.
        If flagWave = 2 Then                 ' 1秒あたりのバイト数   22050
            wav = 34
            FilePut(Fnum, wav, 29)
            wav = 86
            FilePut(Fnum, wav, 30)
        ElseIf flagWave = 3 Then             ' 1秒あたりのバイト数   44100
            wav = 68
            FilePut(Fnum, wav, 29)
            wav = 172
            FilePut(Fnum, wav, 30)
        Else
            wav = 17                         ' 1秒あたりのバイト数   11025
            FilePut(Fnum, wav, 29)
            wav = 43
            FilePut(Fnum, wav, 30)
        End If

        wav = 0
        FilePut(Fnum, wav, 31)
        wav = 0
        FilePut(Fnum, wav, 32)

        ' Block align: one byte per sample frame.
        wav = 1                            ' 量子化の結果
        FilePut(Fnum, wav, 33)
        wav = 0
        FilePut(Fnum, wav, 34)

        wav = 8                            ' 8 ビット
        FilePut(Fnum, wav, 35)
        wav = 0
        FilePut(Fnum, wav, 36)

        ' data のチャンク
        wav = 100
        FilePut(Fnum, wav, 37)                          ' d
        wav = 97
        FilePut(Fnum, wav, 38)                          ' a
        wav = 116
        FilePut(Fnum, wav, 39)                          ' t
        wav = 97
        FilePut(Fnum, wav, 40)                          ' a

        ' Data chunk length, one byte per sample.
        szw = ng
        FilePut(Fnum, szw, 41)

        '-----  波の書き込み  v データを 0～ 255の範囲に収める  -----
        Dim iys As Double = maxValue - minValue
        ' A constant signal would divide by zero; with 1 every sample maps to 0.
        If iys = 0 Then iys = 1
        For k = 1 To ng
            ' Example: min −1, max 1 and a sample of 0 give 1 × 255 / 2 = 127.5, rounded to even
            ' 128; −1 gives 0 and 1 gives 255.
            szw2 = (wave(k) - minValue) * 255 / iys
            ' Each Short puts the sample in its low byte and a zero in the next; the next write
            ' overwrites that zero, so only the last sample leaves a trailing zero byte.
            FilePut(Fnum, szw2, k + 44)
        Next

        FileClose(Fnum)

        Text3.Text = Sname                  ' 出力したファイル名をテキストボックスに書く
        Exit Sub

errexit:
        ' Any write error closes all open files and is not reported; Text3 keeps the in-progress
        ' text.
        FileClose()  'エラー処理  ' 上記以外のエラー

    End Sub

    Private Sub Check1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Check1.CheckedChanged
        '省略可能です。
    End Sub

End Class
