' Help window for the calculator: lists its operators and built-in functions, shows a version box,
' opens a registration form and launches a browser on an HTML manual. The shared flag FlagEJ
' decides the language: 1 gives English texts and 2 gives Japanese. Load fills both lists from
' that flag. The language button flips FlagEJ, relabels this form and the main form Form1, and
' then writes the chosen language to VBCALC.DEF in the current directory.
Option Strict Off
Option Explicit On
Friend Class Form6
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches this form to Japanese captions and list texts. It leaves Form1 alone, so Command4
    ''' calls Form1.EnglishJapanese itself before calling this.
    ''' </summary>
    Public Sub EnglishJapanese()

        Me.Text = "ヘルプ"
        Command1.Text = "ﾚｼﾞｽﾄ"
        Command2.Text = "中止"
        Command3.Text = "ﾊﾞｰｼﾞｮﾝ"
        Command4.Text = "英語"
        Command5.Text = "説明書"
        Frame1.Text = "演算子"
        Frame2.Text = "定義関数"


        ' Both lists are cleared before refilling, so calling this more than once never leaves
        ' duplicate entries.
        List1.Items.Clear()
        List1.Items.Add(" +  足し算 ")
        List1.Items.Add(" -  引き算 ")
        List1.Items.Add(" *  掛け算 ")
        List1.Items.Add(" /   割り算 ")
        List1.Items.Add(" ^   累乗   ")
        List1.Items.Add(" !   階乗   ")


        List2.Items.Clear()
        List2.Items.Add(" sqr(x)     ﾙｰﾄ        ")
        List2.Items.Add(" abs(x)     絶対値     ")
        List2.Items.Add(" sin(x)      ｻｲﾝ        ")
        List2.Items.Add(" cos(x)     ｺｻｲﾝ       ")
        List2.Items.Add(" tan(x)     ﾀﾝｼﾞｪﾝﾄ    ")
        List2.Items.Add(" exp(x)     指数       ")
        List2.Items.Add(" ln(x)      自然対数   ")
        List2.Items.Add(" log(x)     常用対数  ")
        List2.Items.Add(" sinh(x)    双曲ｻｲﾝ   ")
        List2.Items.Add(" cosh(x)    双曲ｺｻｲﾝ   ")
        List2.Items.Add(" tanh(x)    双曲ﾀﾝｼﾞｪﾝﾄ")
        List2.Items.Add(" asin(x)     逆ｻｲﾝ     ")
        List2.Items.Add(" acos(x)    逆ｺｻｲﾝ     ")
        List2.Items.Add(" atan(x)     逆ﾀﾝｼﾞｪﾝﾄ  ")
        List2.Items.Add(" perm(n,r)  順列       ")
        List2.Items.Add(" comb(n,r)  組合わせ   ")
        List2.Items.Add(" random(a)  乱数(0～1) ")
        List2.Items.Add(" integ(x,a,b,n)  積分  ")
        List2.Items.Add(" sgm(x,a,b,x)   ｼｸﾞﾏ   ")
        List2.Items.Add(" repeat(x,a,b,n,+)  繰り返し")
        List2.Items.Add(" diff          1階微分 ")
        List2.Items.Add(" timestep(n)    遅延 　")
        List2.Items.Add(" erf(x)     誤差関数 ")
        List2.Items.Add(" Jn(n,x) 第1種ﾍﾞｯｾﾙ関数")
        List2.Items.Add(" Yn(n,x) 第2種ﾍﾞｯｾﾙ関数")
        List2.Items.Add(" Gamma(x)  ｶﾞﾝﾏ関数")
        List2.Items.Add(" Pn(n,x) ﾙｼﾞｬﾝﾄﾞﾙ関数")

    End Sub
    ''' <summary>
    ''' Switches to English. Unlike EnglishJapanese, this relabels the main form Form1 as well as
    ''' this form, so the caller needs no separate Form1 call.
    ''' </summary>
    Public Sub JapaneseEnglish()

        ' Form1 is the form's default instance here, so the main window's captions change without
        ' a reference being passed in.
        Form1.Text = "VBCALC"
        Form1.Command1.Text = "Calc"
        Form1.Command2.Text = "Graph"
        Form1.Command3.Text = "List"
        Form1.Command4.Text = "Rec"
        Form1.Command5.Text = "Clear"
        Form1.Command6.Text = "End"
        Form1.Command7.Text = "Integ"
        Form1.Command8.Text = "Help"
        Form1.Command9.Text = "Diff"
        Form1.Command10.Text = "Inter"
        Form1.Command11.Text = "Contr"
        Form1.Command12.Text = "Edit"
        Form1.Command13.Text = "Simult"
        Form1.Command14.Text = "Delay"
        Form1.Command15.Text = "Wave"
        Form1.Command16.Text = "Matrix"
        Form1.Command17.Text = "FFT"
        Form1.Command18.Text = "Load"
        Form1.Command19.Text = "Stat"
        Form1.Command20.Text = "Prime"


        Form1.Frame1.Text = "Function"
        Form1.Frame2.Text = "Answer"

        Me.Text = "Help"
        Command1.Text = "Regist"
        Command2.Text = "Close"
        Command3.Text = "Version"
        Command4.Text = "Japan"
        Command5.Text = "Manual"
        Frame1.Text = "Calculate"
        Frame2.Text = "Function"


        List1.Items.Clear()
        List1.Items.Add(" +  Addition ")
        List1.Items.Add(" -  Subtraction ")
        List1.Items.Add(" *  Multiplication ")
        List1.Items.Add(" /  Division ")
        List1.Items.Add(" ^  Power ")
        List1.Items.Add(" !  Factorial ")

        List2.Items.Clear()
        List2.Items.Add(" sqr(x)     Root       ")
        List2.Items.Add(" abs(x)     Abusolute  ")
        List2.Items.Add(" sin(x)     Sine       ")
        List2.Items.Add(" cos(x)     Cosine     ")
        List2.Items.Add(" tan(x)     Tangent    ")
        List2.Items.Add(" exp(x)     Exponent   ")
        List2.Items.Add(" ln(x)      Natural Logarithm")
        List2.Items.Add(" log(x)     Common Logarithm")
        List2.Items.Add(" sinh(x)    HyperbolicSine")
        List2.Items.Add(" cosh(x)    HyperbolicCosine")
        List2.Items.Add(" tanh(x)    HyperbolicTangent")
        List2.Items.Add(" asin(x)    ArcSine    ")
        List2.Items.Add(" acos(x)    ArcCosine  ")
        List2.Items.Add(" atan(x)    ArcTangent ")
        List2.Items.Add(" perm(n,r)  Permutation ")
        List2.Items.Add(" comb(n,r)  Combination ")
        List2.Items.Add(" random(a)  Random Numbers(0～1) ")
        List2.Items.Add(" integ(x,a,b,n)  Integration ")
        List2.Items.Add(" sgm(x,a,b,x)   Sigma ")
        List2.Items.Add(" repeat(x,a,b,n,+)  Repeat ")
        List2.Items.Add(" diff          First-order Differential ")
        List2.Items.Add(" timestep(n)    Delay 　")
        List2.Items.Add(" erf(x)     Error Function")
        List2.Items.Add(" Jn(n,x)  Bessel Function of the first kind")
        List2.Items.Add(" Yn(n,x)  Bessel Function of the second kind")
        List2.Items.Add(" Gamma(x)  Gammma Function")
        List2.Items.Add(" Pn(n,x)  Legendre Function")


    End Sub

	''' <summary>
	''' Opens Form17 without waiting; this help form stays usable behind it.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click

        'ユーザーフォーム作成

        Form17.Show()
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        '--------------------------------------------------------------------------------
        ''ユーザーフォーム終了

        Me.Close()

	End Sub
	
	''' <summary>
	''' Shows the version in the language given by FlagEJ. Any value other than 1 gets the Japanese
	''' box.
	''' </summary>
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        '--------------------------------------------------------------------------------

        If FlagEJ = 1 Then
            Dim varMsgBox3 As Object
            varMsgBox3 = MsgBox("Science Calculator  Ver.8.54", MsgBoxStyle.OkOnly, "Version Number")
        Else

            Dim varMsgBox2 As Object
            varMsgBox2 = MsgBox("科学関数電卓  Ver.8.54", MsgBoxStyle.OkOnly, "バージョン情報")

        End If


	End Sub
	
	''' <summary>
	''' Asks whether to switch language and, on Yes, flips FlagEJ and relabels the forms. It then
	''' saves the current language to VBCALC.DEF even when the answer was No, so the file always
	''' matches FlagEJ.
	''' </summary>
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
        '--------------------------------------------------------------------------------
        Dim varMsgBox1 As Object
        Dim inum As Integer
        Dim DefPath As String

        If FlagEJ = 1 Then

            varMsgBox1 = MsgBox("Japanese Transfer?", MsgBoxStyle.YesNo, "English To Japanese")

        Else

            varMsgBox1 = MsgBox("英語にしますか?", MsgBoxStyle.YesNo, "日本語を英語にする")

        End If

        ' MsgBox returns 6 for Yes.
        If varMsgBox1 = 6 Then


            ' FlagEJ is changed before the relabel calls, so the forms and the file written below
            ' both see the new language.
            If FlagEJ = 1 Then

                FlagEJ = 2
                Form1.EnglishJapanese()
                EnglishJapanese()


            ElseIf FlagEJ = 2 Then

                FlagEJ = 1

                JapaneseEnglish()

            End If

        End If

        ' FreeFile gives an unused file number for FileOpen below.
        inum = FreeFile()

        'ディレクトリーの最後に\が付いているか判定

        Dim fcd As String
        fcd = CurDir()

        ' Adds a separator only when one is missing. CurDir "C:\calc" gives "C:\calc\VBCALC.DEF",
        ' while a root such as "C:\" gives "C:\VBCALC.DEF" rather than a doubled backslash.
        If Microsoft.VisualBasic.Right(fcd, 1) <> "\" Then

            DefPath = CurDir() & "\VBCALC.DEF"

        Else

            DefPath = CurDir() & "VBCALC.DEF"

        End If


        On Error GoTo WriteErr


        ' Output mode creates or truncates the file. If FlagEJ is neither 1 nor 2, no line is
        ' printed and the file is left empty.
        FileOpen(inum, DefPath, OpenMode.Output)

        If FlagEJ = 1 Then
            PrintLine(inum, "English")
        ElseIf FlagEJ = 2 Then
            PrintLine(inum, "Japanese")
        End If


        ' FileClose with no argument closes every file opened with FileOpen, including inum.
        FileClose()

        Exit Sub

' Any open or write error jumps here. The handler resumes at L1, closes files and returns with no
' message, so a failed save goes unreported.
WriteErr:  'エラーの処理

        Resume L1
L1:
        FileClose()

        On Error GoTo 0

	End Sub
	
	''' <summary>
	''' Starts IEXPLORE.EXE on Vbcalc.htm in the current directory. A copy of IEXPLORE.EXE in the
	''' current directory is preferred; otherwise a fixed Program Files path is used.
	''' </summary>
	Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command5.Click
        '--------------------------------------------------------------------------------

        On Error GoTo g_kaiseki

        Dim retid As Integer
        Dim errnum As Object

        '起動すべきエクスロプラの名前とパスを設定
        Dim app_name, app_path As String
        Dim char1 As String


        app_path = CurDir() '現在のディレクトリを設定
        ' Mid takes the first character of CurDir, the drive letter, which later picks the drive
        ' for the fallback browser path.
        char1 = Mid(app_path, 1, 1) 'ディレクトリのドライブを取得


        'まずはディレクトリにIEXPLORE.EXEの同名のEXEがないか
        'チェックし、ある場合にはそれを起動する。

        If Microsoft.VisualBasic.Right(app_path, 1) <> "\" Then
            ' Dir returns the file name when the file exists and an empty string when it does not,
            ' so the test below decides which browser path is used.
            app_name = Dir(app_path & "\IEXPLORE.EXE", FileAttribute.Normal)
        Else
            app_name = Dir(app_path & "IEXPLORE.EXE", FileAttribute.Normal)
        End If


        ' The test is an exact string comparison with the name Dir returned.
        If app_name = "IEXPLORE.EXE" Then

            If Microsoft.VisualBasic.Right(app_path, 1) <> "\" Then
                ' With CurDir "C:\calc" this gives "C:\calc\IEXPLORE.EXE" "C:\calc\Vbcalc.htm", each
                ' path quoted so that spaces in it stay.
                app_path = Chr(34) + app_path + "\" + "IEXPLORE.EXE" + Chr(34) + " " + Chr(34) + app_path & "\" + "Vbcalc.htm" + Chr(34)
            Else
                ' CurDir already ends in a backslash here. With "C:\" the command is
                ' "C:\IEXPLORE.EXE" "C:\Vbcalc.htm".
                app_path = Chr(34) + app_path + "IEXPLORE.EXE" + Chr(34) + " " + Chr(34) + app_path & "" + "Vbcalc.htm" + Chr(34)
            End If


        Else

            ' Only two drive letters are mapped: B gives A, and D or any other letter gives C. So
            ' the fallback browser is on drive C unless the current drive is B, in which case it
            ' is looked for on A.
            If char1 = "B" Or char1 = "b" Then
                char1 = "A"
            ElseIf char1 = "D" Or char1 = "d" Then
                char1 = "C"
            Else
                char1 = "C"
            End If


            Dim app_name1 As String
            'ディレクトリーの最後に\が付いているか判定

            app_name1 = "" & "\Program Files\Internet Explorer\" & "IEXPLORE.EXE"


            If Microsoft.VisualBasic.Right(app_path, 1) <> "\" Then
                ' With CurDir "D:\calc" this gives "C:\Program Files\Internet
                ' Explorer\IEXPLORE.EXE" "D:\calc\Vbcalc.htm". The manual is still taken from the
                ' current directory.
                app_path = Chr(34) & char1 & ":" + app_name1 + Chr(34) + " " + Chr(34) & app_path & "" & "\" & "Vbcalc.htm" & Chr(34)
            Else
                ' Root directory case. CurDir "D:\" gives "C:\Program Files\Internet
                ' Explorer\IEXPLORE.EXE" "D:\Vbcalc.htm".
                app_path = Chr(34) & char1 & ":" + app_name1 + Chr(34) + " " + Chr(34) & app_path & "Vbcalc.htm" & Chr(34)
            End If

        End If

        'ファイルの実行
        retid = Shell(app_path, AppWinStyle.NormalFocus, True)

        ' The Shell call passes Wait as True, so this line is reached only after the launched
        ' browser process has ended, and the form does not respond until then.
        Exit Sub
g_kaiseki:

        ' ErrorToString turns the error number into its message text, for example when Shell
        ' cannot find the program.
        errnum = ErrorToString(Err.Number)

        MsgBox(errnum)

        ' Resuming at L1 clears the error state, and the handler then leaves the routine after the
        ' message.
        Resume L1
L1:
        On Error GoTo 0

    End Sub
	

    ''' <summary>
    ''' Fills the lists for the language in FlagEJ when the form opens. For Japanese it also calls
    ''' EnglishJapanese to set the captions. For English only the lists are refilled, and the
    ''' buttons and frames keep the captions they already have.
    ''' </summary>
    Private Sub Form6_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '------------------------------------------------------------------------------
        If FlagEJ = 2 Then

            EnglishJapanese()
        End If

        ' English lists, the same entries that JapaneseEnglish adds.
        If FlagEJ = 1 Then

            List1.Items.Clear()
            List1.Items.Add(" +  Addition ")
            List1.Items.Add(" -  Subtraction ")
            List1.Items.Add(" *  Multiplication ")
            List1.Items.Add(" /  Division ")
            List1.Items.Add(" ^  Power  ")
            List1.Items.Add(" !  Factorial ")

            List2.Items.Clear()
            List2.Items.Add(" sqr(x)     Root       ")
            List2.Items.Add(" abs(x)     Abusolute  ")
            List2.Items.Add(" sin(x)     Sine       ")
            List2.Items.Add(" cos(x)     Cosine     ")
            List2.Items.Add(" tan(x)     Tangent    ")
            List2.Items.Add(" exp(x)     Exponent   ")
            List2.Items.Add(" ln(x)      Natural Logarithm")
            List2.Items.Add(" log(x)     Common Logarithm")
            List2.Items.Add(" sinh(x)    HyperbolicSine")
            List2.Items.Add(" cosh(x)    HyperbolicCosine")
            List2.Items.Add(" tanh(x)    HyperbolicTangent")
            List2.Items.Add(" asin(x)    ArcSine    ")
            List2.Items.Add(" acos(x)    ArcCosine  ")
            List2.Items.Add(" atan(x)    ArcTangent ")
            List2.Items.Add(" perm(n,r)  Permutation ")
            List2.Items.Add(" comb(n,r)  Combination ")
            List2.Items.Add(" random(a)  Random Numbers(0～1) ")
            List2.Items.Add(" integ(x,a,b,n)  Integration ")
            List2.Items.Add(" sgm(x,a,b,x)   Sigma ")
            List2.Items.Add(" repeat(x,a,b,n,+)  Repeat ")
            List2.Items.Add(" diff          First-order Differential ")
            List2.Items.Add(" timestep(n)    Delay 　")
            List2.Items.Add(" erf(x)     Error Function")
            List2.Items.Add(" Jn(n,x)  Bessel Function of the first kind")
            List2.Items.Add(" Yn(n,x)  Bessel Function of the second kind")
            List2.Items.Add(" Gamma(x)  Gammma Function")
            List2.Items.Add(" Pn(n,x)  Legendre Function")


        ElseIf FlagEJ = 2 Then

            ' These Japanese entries repeat what EnglishJapanese has just added. Clearing first
            ' keeps each list to one copy.
            List1.Items.Clear()
            List1.Items.Add(" +  足し算 ")
            List1.Items.Add(" -  引き算 ")
            List1.Items.Add(" *  掛け算 ")
            List1.Items.Add(" /   割り算 ")
            List1.Items.Add(" ^   累乗   ")
            List1.Items.Add(" !   階乗   ")


            List2.Items.Clear()
            List2.Items.Add(" sqr(x)     ﾙｰﾄ        ")
            List2.Items.Add(" abs(x)     絶対値     ")
            List2.Items.Add(" sin(x)      ｻｲﾝ        ")
            List2.Items.Add(" cos(x)     ｺｻｲﾝ       ")
            List2.Items.Add(" tan(x)     ﾀﾝｼﾞｪﾝﾄ    ")
            List2.Items.Add(" exp(x)     指数       ")
            List2.Items.Add(" ln(x)      自然対数   ")
            List2.Items.Add(" log(x)     常用対数  ")
            List2.Items.Add(" sinh(x)    双曲ｻｲﾝ   ")
            List2.Items.Add(" cosh(x)    双曲ｺｻｲﾝ   ")
            List2.Items.Add(" tanh(x)    双曲ﾀﾝｼﾞｪﾝﾄ")
            List2.Items.Add(" asin(x)     逆ｻｲﾝ     ")
            List2.Items.Add(" acos(x)    逆ｺｻｲﾝ     ")
            List2.Items.Add(" atan(x)     逆ﾀﾝｼﾞｪﾝﾄ  ")
            List2.Items.Add(" perm(n,r)  順列       ")
            List2.Items.Add(" comb(n,r)  組合わせ   ")
            List2.Items.Add(" random(a)  乱数(0～1) ")
            List2.Items.Add(" integ(x,a,b,n)  積分  ")
            List2.Items.Add(" sgm(x,a,b,x)   ｼｸﾞﾏ   ")
            List2.Items.Add(" repeat(x,a,b,n,+) 繰り返し")
            List2.Items.Add(" diff          1階微分 ")
            List2.Items.Add(" timestep(n)    遅延 　")
            List2.Items.Add(" erf(x)     誤差関数 ")
            List2.Items.Add(" Jn(n,x) 第1種ﾍﾞｯｾﾙ関数")
            List2.Items.Add(" Yn(n,x) 第2種ﾍﾞｯｾﾙ関数")
            List2.Items.Add(" Gamma(x)  ｶﾞﾝﾏ関数")
            List2.Items.Add(" Pn(n,x) ﾙｼﾞｬﾝﾄﾞﾙ関数")

        End If

    End Sub
End Class
