' Works on a one-variable function typed into Form1: scans an interval for roots or for crossings
' with a second function, finds all roots of a polynomial by Bairstow deflation, expands products
' of factors, divides out known roots, and plots sampled curves. Most commands parse and compile
' the text with shared routines, then evaluate it by setting the global valx and calling
' PolishEvalution. Form fields carry data between methods: coef and MaxJisu hold parsed
' coefficients, solution holds roots, cf and nf hold the polynomial being divided, and Gdata with
' the axis fields feeds the plot. Command6 can factor with roots Command4 left behind.
Option Strict Off
Option Explicit On
Friend Class Form9
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Upper bound of the fixed arrays here; Dim x(SolSize) gives indices 0 to 200. Degrees above
    ''' it are reported as error 54 and root counts above it as error 30, so the arrays are not
    ''' indexed past the end.
    ''' </summary>
    Const SolSize As Integer = 200
    '*************** グローバル変数の定義 **************************
    Dim FlagGraphSW As Integer 'グラフ表示
    Dim eps As Double '判定値
    ''' <summary>
    ''' Count of entries the interval scans (Command1, Command3 and SolutionSearch) wrote into
    ''' solution; each scan resets it to 0 before starting.
    ''' </summary>
    Dim nSol As Integer '解の個数
    ''' <summary>
    ''' 1-based root list shared by the interval scans, counted by nSol, and by Command4, counted by
    ''' nRoot; List1_DoubleClick and Command6 read whatever the last of these commands left.
    ''' </summary>
    Dim solution(SolSize) As Double '解x
    ''' <summary>
    ''' y value of the first function at each crossing, filled only by Command3 in step with
    ''' solution.
    ''' </summary>
    Dim solval(SolSize) As Double '解y
    Dim pow(SolSize) As Integer
    ''' <summary>
    ''' Set by SearchFactor to everything after the current term, starting with that term's sign; an
    ''' empty value ends the term loops in CoefExpand and CoefFactor.
    ''' </summary>
    Dim NextForm As String '次の項から後の式
    ''' <summary>
    ''' Raised by SearchFactor to the highest exponent seen; CoefExpand and CoefFactor reset it to 0
    ''' first and return it as the polynomial's degree.
    ''' </summary>
    Dim MaxJisu As Integer '最大次数
    ''' <summary>
    ''' Degree of the product CalcCoef builds; AnalizeExpand writes terms from this power down.
    ''' </summary>
    Dim MaxExpand As Integer '展開した最大次数
    ''' <summary>
    ''' Snapshot of coef taken by CoefFactor and by Command5. Factoring divides it in place, so it
    ''' loses one degree per linear factor removed and keeps that state between clicks of Command6.
    ''' </summary>
    Dim cf(SolSize) As Double '係数
    ''' <summary>
    ''' Number of entries Command4 wrote into solution and rootKind; a complex pair and a double
    ''' root each count as two.
    ''' </summary>
    Dim nRoot As Integer '求めた解の個数
    ''' <summary>
    ''' 1 for a simple real root, 0 for each copy of a double root, -1 for each member of a complex
    ''' pair, whose solution entry is left at 0.
    ''' </summary>
    Dim rootKind(SolSize) As Integer '各解の種類
    ''' <summary>
    ''' Flipped by Check2; while positive, CalcInt snaps roots and Bairstow's results to nearby
    ''' integers.
    ''' </summary>
    Dim FlagCut As Integer '整数化
    ''' <summary>
    ''' Read from Text7 by Command4 and Command6; CalcInt and Command6 treat any value within dif of
    ''' an integer as that integer.
    ''' </summary>
    Dim dif As Double '整数とみなすための差
    ''' <summary>
    ''' Factoring leaves the text of the linear factor just removed in answer, such as x-1, and the
    ''' remaining quotient in other, such as x-2.
    ''' </summary>
    Dim answer As String '因数
    Dim other As String '残りの商
    ''' <summary>
    ''' Degree still left in cf for Command6's value-by-value branch; 0 means start again from
    ''' MaxJisu, and Load and Command2 both reset it to 0.
    ''' </summary>
    Dim nf As Integer '因数分解のために次数を記憶しておく
    ''' <summary>
    ''' Flipped by Check3; while positive, Command6 searches for an integer multiplier of each root
    ''' and Factoring writes that multiplier in front of the factor text.
    ''' </summary>
    Dim FlagCoeff As Integer '1:係数を表示する
    ''' <summary>
    ''' Count of entries in factor; Command4 resets it and adds one per linear or quadratic factor
    ''' found.
    ''' </summary>
    Dim nFact As Integer '因数の個数
    ''' <summary>
    ''' Set directly from CheckBox1; while positive, listed roots and the value copied into Text6
    ''' are rounded to two decimals by Calc45.
    ''' </summary>
    Dim FlagRound As Integer '四捨五入
    '*************** 展開データ用の定義 **************************
    Dim expd(SolSize) As ExpandType '展開データ用変数
    Dim NowForm As String '現在の項の文字列
    '*************** 因数分解データ **************************
    Dim Vname As String '因数分解に用いる共通変数名
    Dim n_expand As Integer '展開した項の個数
    ''' <summary>
    ''' Working coefficients with index equal to power. Each parse, each CalcCoef and each Bairstow
    ''' step overwrites it, so a caller that needs the values later must copy them, as CoefFactor
    ''' does into cf.
    ''' </summary>
    Dim coef(SolSize) As Double '展開、多項式の係数
    ''' <summary>
    ''' Factors found by Command4, each stored as a*x^2+b*x+c with a set to 0 for a linear factor;
    ''' FactorForm reads only a, b and c to build the product text.
    ''' </summary>
    Dim factor(SolSize) As FactorType

    '*************** グラフデータ用の定義 **************************
    Dim valmin_x As Double '最小値x
    Dim valmax_x As Double '最大値x
    Dim interval_x As Double '幅のx
    Dim valmin_y As Double '最小値y
    Dim valmax_y As Double '最大値y
    Dim interval_y As Double '幅のy
    ''' <summary>
    ''' high and wide are the axis spans ymax-ymin and xmax-xmin once a frame routine has rounded
    ''' the axes outward; the curve drawers divide by them, so a frame routine must run before them.
    ''' </summary>
    Dim high As Object '縦軸の幅
    Dim wide As Double '横軸の幅
    Dim ndiff As Integer
    ''' <summary>
    ''' Samples 1 to ng+1 of the scanned function, written only while FlagGraphSW is positive; each
    ''' scan re-dimensions it to ng+10 slots.
    ''' </summary>
    Dim Gdata() As GraphTable '描画点(x,y)の座標点
    Dim Gdata2() As GraphTable '第2関数の描画点(x,y)の座標点
    '------------グラフ軸用の数値
    Dim xmin As Double '左端の値（x軸）
    Dim xmax As Double '右端の値（x軸）
    Dim ymin As Double '最小値（ｙ軸）
    Dim ymax As Double '最大値（y軸）

    '----------------------------------
    Dim h0 As Integer
    Dim w0 As Integer
    Dim h As Integer '埋め込みPicture用の高さ
    Dim w As Integer '埋め込みPicture用の横幅

    '関数の展開 -------------------------------------

    Private Function AnalizeExpand() As Integer
        '展開整理関数Analizeの改定版
        Dim il As Integer
        Dim new_form As String
        Dim BeforeForm, Aformula As String
        On Error GoTo L1

        new_form = FormMoji
        ' A copy of FormMoji is passed because ExpandTransfer consumes its argument one factor at
        ' a time.
        il = ExpandTransfer(new_form)
        If il < 0 Then
            AnalizeExpand = -1
            Exit Function
        End If
        new_form = ""
        ' Example: coefficients -3, -5, -1, 1 for powers 0 to 3 give x^3-x^2-5*x-3. A coefficient
        ' of 1 or -1 becomes the bare variable, zeros are skipped, and a plus is added only before
        ' positive non-leading terms because Str already supplies a minus.
        For il = MaxExpand To 1 Step -1
            If (coef(il) > 0 And il <> MaxExpand) Then
                new_form = new_form & "+"
            End If
            If coef(il) = 1 Then
                new_form = new_form & Vname
            ElseIf coef(il) = -1 Then
                new_form = new_form & "-" & Vname
            ElseIf coef(il) = 0 Then
            Else
                ' Str puts a leading space before a non-negative number; LTrim removes it so the
                ' formula has no blanks.
                new_form = new_form _
                & LTrim(Str(coef(il))) & "*" & Vname
            End If
            If il > 1 And coef(il) <> 0 Then
                new_form = new_form _
               & "^" & LTrim(Str(il))
            End If
        Next il
        ' A zero constant writes nothing; a positive one needs an explicit plus after the earlier
        ' terms.
        If coef(0) > 0 Then
            new_form = new_form & "+"
            new_form = new_form & LTrim(Str(coef(0)))
        ElseIf coef(0) < 0 Then
            new_form = new_form & LTrim(Str(coef(0)))
        End If
        If BeforeForm = "" Then
            Aformula = new_form
        Else
            new_form = "(" & new_form & ")"
            Aformula = BeforeForm & new_form & Aformula
        End If
        FormMoji = Aformula
        Text5.Text = FormMoji
        AnalizeExpand = 1
        Exit Function
L1:
        FileClose()

    End Function
    '-----------------------------------------------
    Private Sub Bairstow(ByVal n As Integer, ByRef p As Double, ByRef q As Double)
        Dim a(SolSize) As Double
        Dim b(SolSize) As Double
        Dim c(SolSize) As Double
        Dim l As Integer
        Dim dp As Double
        Dim dq As Double
        Dim r As Double

        On Error GoTo L0

        ' a holds coef in descending powers, so a(0) is the leading coefficient.
        For l = 0 To n
            a(n - l) = coef(l)
        Next l
        Randomize()
        ' Random starting values in [0,1) mean repeated clicks may find the quadratic factors in a
        ' different order.
        p = Rnd() : q = Rnd()
        Do
            System.Windows.Forms.Application.DoEvents()
            ' Example: a = 1, -6, 11, -6 (x^3-6x^2+11x-6) with p=-3, q=2 gives b = 1, -3, 0, 0;
            ' the last two b are the remainder, both corrections become 0, and the quotient b(0),
            ' b(1) is x-3.
            b(0) = a(0)
            b(1) = a(1) - p * b(0)
            For l = 2 To n
                b(l) = a(l) - p * b(l - 1) - q * b(l - 2)
            Next l
            c(0) = b(0)
            c(1) = b(1) - p * c(0)
            For l = 2 To n
                c(l) = b(l) - p * c(l - 1) - q * c(l - 2)
            Next l
            ' r is the determinant of the 2 by 2 Newton system in p and q; dp and dq solve that
            ' system to push the remainder b(n-1), b(n) toward zero.
            r = (c(n - 2) ^ 2 - c(n - 3) * (c(n - 1) - b(n - 1)))
            dp = (b(n - 1) * c(n - 2) - b(n) * c(n - 3)) / r
            dq = (b(n) * c(n - 2) - b(n - 1) * (c(n - 1) - b(n - 1))) / r
            p = p + dp : q = q + dq
        Loop Until (System.Math.Abs(dp) <= eps And System.Math.Abs(dq) <= eps)
        ' b(0..n-2) is the quotient in descending powers; writing it reversed keeps coef in
        ' ascending order. Entries above n-2 keep their old values.
        For l = 0 To n - 2
            coef(n - 2 - l) = b(l)
        Next l
        ' Snapping uses dif, which Command4 reads from Text7 before it first calls this.
        If FlagCut > 0 Then
            p = CalcInt(p)
            q = CalcInt(q)
            For l = 0 To n - 2
                coef(l) = CalcInt(coef(l))
            Next l
        End If
        '-----------------------------
        Exit Sub
L0:
        FileClose()
    End Sub
    ''' <summary>
    ''' Rounds x to two decimals with halves going away from zero: scale by 100, split off the
    ''' fraction with Fix, and move the integer part one step in the sign's direction when the
    ''' fraction is at least 0.5. Example: -1.236 becomes -123.6, the fraction -0.6 moves xfix from
    ''' -123 to -124, giving -1.24. The function name briefly holds the fraction; the Integer xfix
    ''' limits x to about 21 million in size.
    ''' </summary>
    Private Function Calc45(ByVal x As Double) As Double
        Dim xfix As Integer

        x = 100 * x
        xfix = Fix(x)
        Calc45 = x - xfix
        If Math.Abs(Calc45) >= 0.5 Then
            xfix = xfix + Math.Sign(x)
        End If
        Calc45 = xfix / 100
        Exit Function

    End Function
    ''' <summary>
    ''' Multiplies the factor polynomials expd(1..n_expand) together. Allcoef holds the running
    ''' product of degree Jisu; each factor is convolved into coef, copied back into Allcoef, and
    ''' Jisu grows by the factor's jisu. Example: expd(1) = 1, 1 (x+1) and expd(2) = -2, 1 (x-2)
    ''' give coef = -2, -1, 1 and MaxExpand 2. A product above SolSize reports error 54 and sets
    ''' FlagError.
    ''' </summary>
    Private Sub CalcCoef()
        Dim Jisu, JisuExp As Integer
        Dim i, j, k As Integer
        Dim Allcoef(SolSize) As Double
        ' Gives every expd entry's var array SolSize+1 slots before any is read.
        For i = 1 To SolSize
            ReDim Preserve expd(i).var(SolSize)
        Next
        On Error GoTo L0
        'グローバル変数の初期化
        For i = 0 To SolSize
            coef(i) = 0
            Allcoef(i) = 0
        Next i
        Jisu = expd(1).jisu
        MaxExpand = Jisu
        For i = 0 To Jisu
            Allcoef(i) = expd(1).var(i)
        Next i
        For k = 2 To n_expand '項ごとのforループ
            ' coef is cleared for each factor because the new product is built in it by
            ' accumulation.
            For i = 0 To SolSize
                coef(i) = 0
            Next i
            JisuExp = expd(k).jisu
            If Jisu + JisuExp > SolSize Then
                UserError(54)
                FlagError = 1
                Exit Sub
            End If
            ' Each pair of coefficients contributes to power i+j.
            For i = 0 To JisuExp
                For j = 0 To Jisu
                    coef(j + i) = coef(j + i) + Allcoef(j) * expd(k).var(i)
                Next j
            Next i
            For i = 0 To Jisu + JisuExp
                Allcoef(i) = coef(i)
            Next i
            Jisu = Jisu + JisuExp
        Next k
        MaxExpand = Jisu
        Exit Sub
L0:
        FileClose()
    End Sub
    ''' <summary>
    ''' Replaces x by the nearest integer when its magnitude is within dif of an integer, otherwise
    ''' returns it unchanged. Example: with dif 0.00001, 1.999996 becomes 2 and 1.9999 stays. CInt
    ''' rounds halves to even, which only matters when dif exceeds 0.5.
    ''' </summary>
    Private Function CalcInt(ByVal x As Double) As Double
        'dif:整数とするべき差。xが整数に近ければ整数に直す。
        If System.Math.Abs(Math.Abs(x) - CInt(System.Math.Abs(x))) < dif Then
            x = CInt(x)
        End If
        CalcInt = x
        Exit Function

    End Function
    ''' <summary>
    ''' Turns a sum of terms in one variable into coefficients: SearchFactor cuts off each term,
    ''' which is compiled and evaluated alone and added to coef at its exponent, then the whole
    ''' formula is evaluated once more to settle coef(0) and coef(1). Returns the degree, or -1
    ''' after an error. The argument is consumed term by term; FormMoji is put back to the original
    ''' formula on success.
    ''' </summary>
    Private Function CoefExpand(ByRef moji As String) As Integer

        Dim i, j, k, JisuExp As Integer
        Dim Save_form As String
        Dim Dpolish As Integer

        ' Gives every FormTable entry name, state and value arrays with upper bound Nsize before
        ' the parser fills them.
        For j = 1 To Msize
            ReDim Preserve FormTable(j).Fname(Nsize)
            ReDim Preserve FormTable(j).State(Nsize)
            ReDim Preserve FormTable(j).Value(Nsize)
        Next j
        '
        On Error GoTo L0
        'グローバル変数の初期化

        FlagError = 0
        FlagGraph = -1
        FlagEvent = 0
        FlagInteg = -1
        ' Every integration table entry is marked invalid, so nothing from an earlier command is
        ' reused while parsing.
        For i = 1 To Psize
            IntegTable(i).flag = -1 'すべてのﾃﾞｰﾀﾃｰﾌﾞﾙの無効化
        Next i
        '変数x用の関数f(x)の展開整理を行う関数Analizeの改定版
        'Save_formは展開前の式、
        'NextFormは次の項から後の式
        'NowFormは現在の項の文字列
        Save_form = moji
        For j = 0 To SolSize
            coef(j) = 0
        Next j
        MaxJisu = 0 '最大次数
        Do '項ごとの処理
            System.Windows.Forms.Application.DoEvents()
            ' Terms without ^, constants included, are reported with exponent 1, so the loop
            ' collects them all in coef(1); the final whole-formula pass is what separates the
            ' constant into coef(0).
            JisuExp = SearchFactor(moji)
            If JisuExp > SolSize Then
                UserError(54)
                FlagError = 1
                CoefExpand = -1
                Exit Function
            End If
            '現在の項はNowFormに格納されている
            FormMoji = NowForm
            ' FlagExpand is -1 while a term is parsed and 1 while it is evaluated; the final
            ' whole-formula evaluation uses 0.
            FlagExpand = -1
            FormulaAnalize()
            If FlagError = 1 Then
                CoefExpand = -1
                Exit Function
            End If
            '
            For k = 1 To FormTable(fmn).n
                If FormTable(fmn).State(k) = 3 And Not IsNumeric(FormTable(fmn).Fname(k)) Then
                    If Vname = "" Then
                        Vname = FormTable(fmn).Fname(k)
                    ElseIf Vname <> FormTable(fmn).Fname(k) Then
                        UserError(52)
                        FlagError = 1
                        CoefExpand = -1
                        Exit Function
                    End If
                End If
            Next k
            Dpolish = PolishTransfer(fmn)
            FlagExpand = 1
            coef(JisuExp) = coef(JisuExp) + PolishEvalution(Dpolish)
            If FlagError = 1 Then
                CoefExpand = -1
                Exit Function
            End If
            moji = NextForm
        Loop While NextForm <> "" '項の処理　終わり
        '最後に式全体を評価してcoef(0)とcoef(1)を計算する
        FormMoji = Save_form
        ' This pass comes after the loop because the subtraction below needs coef(1) already
        ' holding the sum of all exponent-1 and constant terms.
        FlagExpand = -1
        FormulaAnalize()
        If FlagError = 1 Then
            CoefExpand = -1
            Exit Function
        End If
        JisuExp = PolishTransfer(fmn)
        FlagExpand = 0
        coef(0) = coef(0) + PolishEvalution(JisuExp)
        coef(1) = coef(1) - coef(0)
        If FlagError = 1 Then
            CoefExpand = -1
            Exit Function
        End If
        FormMoji = Save_form
        CoefExpand = MaxJisu
        Exit Function
L0:
        FileClose()
    End Function
    ''' <summary>
    ''' Replaces the form title and the captions of the buttons, frames and check boxes with
    ''' Japanese labels; Form9_Load calls it only when FlagEJ is 2. The labels name Command1 start,
    ''' Command2 stop, Command3 intersection, Command4 find roots, Command5 arrange, Command6
    ''' factor, Command7 expand, Command8 copy and Command9 print.
    ''' </summary>
    Private Sub EnglishJapanese()
        Me.Text = "根"
        Me.Command1.Text = "開始"
        Me.Command2.Text = "中止"
        Me.Command3.Text = "交点"
        Me.Command4.Text = "求根"
        Me.Command5.Text = "整理"
        Me.Command6.Text = "因数"
        Me.Command7.Text = "展開"
        Me.Command8.Text = "ｺﾋﾟｰ"
        Me.Command9.Text = "印刷"
        Me.Frame1.Text = "始点"
        Me.Frame2.Text = "終点"
        Me.Frame3.Text = "分割数"
        Me.Frame4.Text = "判定値"
        Me.Frame5.Text = "第2関数"
        Me.Frame6.Text = "多項式"
        Me.Check1.Text = "ｸﾞﾗﾌ"
        Me.Check2.Text = "整数化"
        Me.Check3.Text = "係数"
        Me.CheckBox1.Text = "四捨五入"
    End Sub
    ''' <summary>
    ''' Does the same term-by-term coefficient extraction as CoefExpand, but it clears Vname first,
    ''' restores FormMoji rather than the argument, and copies coef(0..MaxJisu) into cf for later
    ''' factoring. Returns the degree, or -1 after an error.
    ''' </summary>
    Private Function CoefFactor(ByRef moji As String) As Integer

        Dim i, j, k, JisuExp As Integer
        Dim Save_form As String
        Dim Dpolish As Integer
        On Error GoTo L0
        'グローバル変数の初期化
        FlagError = 0
        FlagGraph = -1
        FlagEvent = 0
        FlagInteg = -1
        For i = 1 To Psize
            IntegTable(i).flag = -1 'すべてのﾃﾞｰﾀﾃｰﾌﾞﾙの無効化
        Next i
        Vname = ""
        '変数x用の関数f(x)の展開整理を行う関数Analizeの改定版
        'Save_formは展開前の式、
        'NextFormは次の項から後の式
        'NowFormは現在の項の文字列
        Save_form = FormMoji
        ' Save_form was taken before the loop because Command4 and Command5 pass FormMoji itself,
        ' so the argument and FormMoji both change while terms are consumed.
        For j = 0 To SolSize
            coef(j) = 0
        Next j
        MaxJisu = 0 '最大次数
        Do '項ごとの処理
            System.Windows.Forms.Application.DoEvents()
            JisuExp = SearchFactor(moji)
            If JisuExp > SolSize Then
                UserError(54)
                FlagError = 1
                CoefFactor = -1
                Exit Function
            End If
            '現在の項はNowFormに格納されている
            FormMoji = NowForm
            FlagExpand = -1
            FormulaAnalize()
            If FlagError = 1 Then
                CoefFactor = -1
                Exit Function
            End If
            '
            For k = 1 To FormTable(fmn).n
                If FormTable(fmn).State(k) = 3 And Not IsNumeric(FormTable(fmn).Fname(k)) Then
                    If Vname = "" Then
                        Vname = FormTable(fmn).Fname(k)
                    ElseIf Vname <> FormTable(fmn).Fname(k) Then
                        UserError(52)
                        FlagError = 1
                        CoefFactor = -1
                        Exit Function
                    End If
                End If
            Next k
            Dpolish = PolishTransfer(fmn)
            FlagExpand = 1
            coef(JisuExp) = coef(JisuExp) + PolishEvalution(Dpolish)
            If FlagError = 1 Then
                CoefFactor = -1
                Exit Function
            End If
            moji = NextForm
        Loop While NextForm <> "" '項の処理　終わり
        '最後に式全体を評価してcoef(0)とcoef(1)を計算する
        FormMoji = Save_form
        FlagExpand = -1
        FormulaAnalize()
        If FlagError = 1 Then
            CoefFactor = -1
            Exit Function
        End If
        JisuExp = PolishTransfer(fmn)
        FlagExpand = 0
        coef(0) = coef(0) + PolishEvalution(JisuExp)
        coef(1) = coef(1) - coef(0)
        If FlagError = 1 Then
            CoefFactor = -1
            Exit Function
        End If
        ' cf keeps this copy because Bairstow in Command4 overwrites coef.
        For j = 0 To MaxJisu
            cf(j) = coef(j)
        Next j
        FormMoji = Save_form
        CoefFactor = MaxJisu
        Exit Function
L0:
        FileClose()
    End Function
    ''' <summary>
    ''' Expands a product of parenthesised factors, each optionally raised to a positive integer
    ''' power, such as (x+1)^2*(x-3). SearchExpand cuts off one factor at a time, CoefExpand turns
    ''' its inside into coefficients, these are stored in expd once per power, and CalcCoef
    ''' multiplies them. Returns 1 on success and -1 on an error; FormMoji is put back to the text
    ''' it held on entry.
    ''' </summary>
    Private Function ExpandTransfer(ByRef Emoji As String) As Integer
        Dim i, j, k, JisuExp, Jisu As Integer
        Dim Next_form As String
        Dim moji As String
        '展開も因数分解もできる関数
        For i = 1 To SolSize
            ReDim Preserve expd(i).var(SolSize)
        Next i
        On Error GoTo L0
        'グローバル変数の初期化
        FlagError = 0
        FlagGraph = -1
        FlagEvent = 0
        FlagInteg = -1
        For i = 1 To Psize
            IntegTable(i).flag = -1 'すべてのﾃﾞｰﾀﾃｰﾌﾞﾙの無効化
        Next i
        Vname = ""
        moji = FormMoji
        i = 0
        Do
            System.Windows.Forms.Application.DoEvents()
            JisuExp = SearchExpand(Emoji)
            If JisuExp > SolSize Then
                UserError(54)
                FlagError = 1
                ExpandTransfer = -1
                Exit Function
            ElseIf JisuExp < 0 Then
                FlagError = 1
                ExpandTransfer = -1
                Exit Function
            End If
            '
            Next_form = NowForm
            Jisu = CoefExpand(Next_form)
            If Jisu > SolSize Then
                UserError(54)
                FlagError = 1
                ExpandTransfer = -1
                Exit Function
            ElseIf Jisu < 0 Then
                FlagError = 1
                ExpandTransfer = -1
                Exit Function
            End If
            ' Example: (x+1)^2*(x-3) stores 1, 1 in expd(1) and expd(2) and -3, 1 in expd(3), so
            ' n_expand is 3 and CalcCoef yields x^3-x^2-5x-3.
            For k = 1 To JisuExp
                i = i + 1
                If i > SolSize Then
                    UserError(54)
                    FlagError = 1
                    ExpandTransfer = -1
                    Exit Function
                End If
                For j = 0 To Jisu
                    expd(i).var(j) = coef(j)
                Next j
                ' A degree-1 result with zero x coefficient is a constant factor; storing it with
                ' degree 0 makes it only scale the product.
                If (Jisu = 1 And coef(1) = 0) Then
                    expd(i).jisu = 0
                Else
                    expd(i).jisu = Jisu
                End If
            Next k
        Loop While Emoji <> ""
        n_expand = i
        ' coef is cleared so the last factor's coefficients do not leak into CalcCoef's result.
        For j = 0 To SolSize
            coef(j) = 0
        Next j
        CalcCoef()
        '多項式の展開式の終わり
        FormMoji = moji
        ExpandTransfer = 1
        Exit Function
L0:
        FileClose()
    End Function

    ''' <summary>
    ''' Writes the factor list as a product of parenthesised polynomials in Vname, leaving out zero
    ''' parts and writing unit coefficients as the bare variable. Example: a=1, b=-3, c=2 gives
    ''' (x^2-3*x+2); a linear factor with b=2, c=-1 gives (2*x-1). With no factors moji ends empty.
    ''' </summary>
    Private Sub FactorForm(ByRef moji As String)
        Dim k As Integer

        On Error GoTo L0
        moji = ""
        For k = 1 To nFact
            If k = 1 Then
                moji = "("
            Else
                moji = moji & "*("
            End If
            If factor(k).a <> 0 Then
                If factor(k).a = 1 Then
                    moji = moji & Vname & "^2"
                ElseIf factor(k).a = -1 Then
                    moji = moji & "-" & Vname & "^2"
                Else
                    moji = moji & LTrim(Str(factor(k).a)) & "*" & Vname & "^2"
                End If
            ElseIf factor(k).a = 0 Then
            End If
            ' A positive b needs an explicit plus only when an x^2 part precedes it; negative
            ' values carry their own minus from Str.
            If factor(k).b > 0 Then
                If factor(k).b = 1 Then
                    If factor(k).a = 0 Then
                        moji = moji & Vname
                    Else
                        moji = moji & "+" & Vname
                    End If
                Else
                    If factor(k).a = 0 Then
                        moji = moji & LTrim(Str(factor(k).b)) & "*" & Vname
                    Else
                        moji = moji & "+" & LTrim(Str(factor(k).b)) & "*" & Vname
                    End If
                End If
            ElseIf factor(k).b < 0 Then
                If factor(k).b = -1 Then
                    moji = moji & "-" & Vname
                Else
                    moji = moji & LTrim(Str(factor(k).b)) & "*" & Vname
                End If
            ElseIf factor(k).b = 0 Then
            End If
            If factor(k).c > 0 Then
                moji = moji & "+" & LTrim(Str(factor(k).c))
            ElseIf factor(k).c < 0 Then
                moji = moji & LTrim(Str(factor(k).c))
            ElseIf factor(k).c = 0 Then
            End If
            moji = moji & ")"
        Next
        Exit Sub
L0:
        FileClose()
    End Sub
    ''' <summary>
    ''' Divides cf(0..n) by a linear factor with synthetic division, checks that the remainder is
    ''' within eps, then builds the factor text in answer and the quotient text in other. Passing
    ''' sol as minus a root divides by x minus that root. Returns n-1, or -1 with error 53 when the
    ''' remainder is too large; cf has already been changed by then.
    ''' </summary>
    Private Function Factoring(ByVal sol As Double, ByVal n As Integer, ByRef coeff As Integer) As Integer
        Dim i As Integer
        On Error GoTo L1
        ' Example with coeff 1: cf = 2, -3, 1 (x^2-3x+2) and sol -1 give cf(2)=1, cf(1)=-2,
        ' cf(0)=0; the remainder is 0, the shift leaves cf = -2, 1, answer is x-1 and other is
        ' x-2.
        cf(n) = cf(n) / coeff
        For i = n - 1 To 0 Step -1
            cf(i) = cf(i) - sol * cf(i + 1) : cf(i) = cf(i) / coeff
        Next i
        If System.Math.Abs(cf(0)) > eps Then
            UserError(53)
            FlagError = 1
            Factoring = -1
            Exit Function
        End If
        ' After the loop the quotient sits one slot too high and the remainder in cf(0), so
        ' everything moves down one place to keep index equal to power.
        For i = 0 To n - 1
            cf(i) = cf(i + 1)
        Next i
        n = n - 1
        If FlagCoeff > 0 Then
            If coeff = 1 Then
                answer = ""
            Else
                answer = LTrim(Str(coeff)) & "*"
            End If
        Else
            answer = ""
        End If
        If sol > 0 Then
            answer = answer & Vname & "+" & LTrim(Str(sol))
        ElseIf sol = 0 Then
            answer = Vname
        ElseIf sol < 0 Then
            answer = answer & Vname & LTrim(Str(sol))
        End If
        other = ""
        For i = n To 1 Step -1
            If cf(i) > 0 And i <> n Then other = other & "+"
            If cf(i) = 1 Then
                other = other & Vname
            ElseIf cf(i) = -1 Then
                other = other & "-" & Vname
            ElseIf cf(i) = 0 Then
            Else
                other = other & LTrim(Str(cf(i))) & "*" & Vname
            End If
            If i > 1 And cf(i) <> 0 Then
                other = other & "^" & LTrim(Str(i))
            End If
        Next i
        ' The constant is always written, even when it is 0, with an explicit plus when it is not
        ' negative.
        If cf(0) >= 0 Then
            other = other & "+"
        End If
        other = other & LTrim(Str(cf(0)))
        Factoring = n
        Exit Function
L1:
        FileClose()
        Exit Function

    End Function

    ''' <summary>
    ''' Cuts the leading parenthesised factor off moji, puts its inside into NowForm and returns its
    ''' power; moji keeps what follows the factor and its joining *. The factor must begin with (
    ''' and be followed by ^n, by *, or by the end of the text; otherwise error 22, or 14 for a
    ''' power of zero or less, and -1 is returned.
    ''' </summary>
    Private Function SearchExpand(ByRef moji As String) As Integer
        '展開用多項式の因数を取り出す
        Dim form_max, form_min, Jisu, k As Integer
        Dim st, ed, MojiKei As Integer
        Dim letter, next_letter, after_letter As String
        Dim Jisu_letter As String
        On Error GoTo L0
        ed = 1
        letter = Mid(moji, ed, 1)
        MojiKei = Len(moji)
        If letter = "(" Then
            st = ed + 1
            k = 1
            ' k counts open parentheses so nested ones inside the factor are passed over; running
            ' past the end means the factor never closes.
            Do
                ed = ed + 1
                If ed > MojiKei Then
                    UserError(22)
                    FlagError = 1
                    SearchExpand = -1
                    Exit Function
                End If
                letter = Mid(moji, ed, 1)
                Select Case letter
                Case ("(")
                    k = k + 1
                Case (")")
                    k = k - 1
                End Select
            Loop Until k = 0
            form_max = ed - 1
        Else
            UserError(22)
            FlagError = 1
            SearchExpand = -1
            Exit Function
        End If
        ' Example: for (x+1)^2*(x-3) the matching ) is character 5, NowForm is x+1, the text
        ' between ^ and * is 2, and moji becomes (x-3); the next call returns 1 and leaves moji
        ' empty.
        NowForm = Mid(moji, st, form_max - st + 1)
        after_letter = Mid(moji, form_max + 2, 1)
        '^を認識して次数を得る作業
        If after_letter = "^" Then
            form_min = form_max + 2
            ed = form_min
            Do
                ed = ed + 1
                If ed > MojiKei Then
                    Exit Do
                End If
            Loop Until Mid(moji, ed, 1) = "*"
            Jisu_letter = Mid(moji, form_max + 3, ed - form_min - 1)
            If Not IsNumeric(Jisu_letter) Then
                UserError(22)
                SearchExpand = -1
                Exit Function
            Else
                Jisu = CInt(Jisu_letter)
                If Jisu <= 0 Then
                    UserError(14)
                    SearchExpand = -1
                    Exit Function
                End If
            End If
        Else
            ed = form_max + 2
            If ed > MojiKei Then
                Jisu = 1
            Else
                next_letter = Mid(moji, ed, 1)
                If next_letter = "*" Then
                    Jisu = 1
                Else
                    UserError(22)
                    SearchExpand = -1
                    Exit Function
                End If
            End If
        End If
        If ed > MojiKei Then
            moji = ""
        Else
            moji = Mid(moji, ed + 1, MojiKei - ed)
        End If

        SearchExpand = Jisu
        Exit Function
L0:
        FileClose()
    End Function
    ''' <summary>
    ''' Splits off the first top-level term of moji, adding a leading plus if it has no sign, stores
    ''' it in NowForm without the plus and the rest, from its sign onward, in NextForm. Returns the
    ''' exponent written after ^ in the term, or 1 if there is none, and raises MaxJisu to it. Signs
    ''' inside parentheses do not end a term.
    ''' </summary>
    Private Function SearchFactor(ByRef moji As String) As Integer
        '現在の項NowFormと次の項以降NextFormを取り出し、次数を返す
        Dim min, max, go_k As Integer
        Dim go_min As Object
        Dim k As Object
        Dim form_max, Jisu, ky As Integer
        Dim ed, i_k As Integer
        Dim letter, letter0To9, Kaikou_letter As String
        On Error GoTo L0
        Kaikou_letter = Mid(moji, 1, 1)
        If Kaikou_letter <> "-" And Kaikou_letter <> "+" Then
            moji = "+" & moji
        End If

        '項の範囲 min, max の計算開始
        ed = 1
        letter = Mid(moji, ed, 1)
        Dim MojiKei As Integer
        MojiKei = Len(moji)
        If letter = "+" Or letter = "-" Then
            min = ed
            ky = 1 : i_k = 0
            ' ky counts signs found at depth 0; the second one marks where the next term begins.
            Do
                ed = ed + 1
                If ed > MojiKei Then
                    max = ed - 1
                    Exit Do
                End If
                letter = Mid(moji, ed, 1)
                Select Case letter
                Case ("(")
                    i_k = i_k + 1
                Case (")")
                    i_k = i_k - 1
                Case ("+")
                    If i_k = 0 Then
                        ky = ky + 1
                    End If
                Case ("-")
                    If i_k = 0 Then
                        ky = ky + 1
                    End If
                End Select
            Loop Until ky >= 2
            max = ed - 1
        Else
            UserError(22)
            FlagError = 1
            SearchFactor = -1
            Exit Function
        End If
        '項の範囲 min, max 計算終了
        NowForm = Trim(Mid(moji, min, max - min + 1))
        form_max = Len(NowForm)
        If Mid(NowForm, 1, 1) = "+" Then
            NowForm = Mid(NowForm, 2, form_max - 1)
        End If
        form_max = Len(NowForm)
        Jisu = 0
        ' Each ^ is followed by a run of digits taken as the exponent; with several ^ the last one
        ' wins.
        For k = 1 To form_max
            letter0To9 = Mid(NowForm, k, 1)
            If letter0To9 = "^" Then '「^」の後の次数を得る作業
                go_min = k
                go_k = go_min
                Do
                    go_k = go_k + 1
                    If go_k > form_max Then
                        Exit Do
                    End If
                    letter = Mid(NowForm, go_k, 1)
                Loop While IsNumeric(letter)
                letter = Mid(NowForm, go_min + 1, go_k - go_min - 1)
                If Not IsNumeric(letter) Then
                    UserError(22)
                    SearchFactor = -1
                    Exit Function
                Else
                    Jisu = CInt(letter)
                    If Jisu <= 0 Then
                        UserError(14)
                        SearchFactor = -1
                        Exit Function
                    End If
                End If
            End If
        Next k
        '次数計算
        If Jisu = 0 Then
            Jisu = 1
        End If
        If MaxJisu < Jisu Then
            MaxJisu = Jisu
        End If
        ' Example: 3*x^2-4*x+5 becomes +3*x^2-4*x+5, the term ends before the minus at character
        ' 7, NowForm is 3*x^2 with exponent 2, and NextForm is -4*x+5.
        NextForm = Mid(moji, max + 1, MojiKei - max)
        SearchFactor = Jisu
        Exit Function
L0:
        FileClose()
    End Function


    ''' <summary>
    ''' Solves a*x^2+b*x+c=0 from the discriminant, appends two roots to solution and rootKind, and
    ''' records the quadratic as one factor. Complex roots are stored as 0 with kind -1, a double
    ''' root twice with kind 0, and distinct real roots as (-b-sqrt d)/2a then (-b+sqrt d)/2a with
    ''' kind 1. Example: 1, -3, 2 give d=1 and roots 1 and 2. a must be nonzero for finite roots.
    ''' </summary>
    Private Function TwoEquation(ByVal a As Double, ByVal b As Double, ByVal c As Double) As Integer
        Dim d As Double
        On Error GoTo L0
        d = b ^ 2 - 4 * a * c
        If d < 0 Then
            '虚根
            nRoot = nRoot + 1
            solution(nRoot) = 0
            rootKind(nRoot) = -1
            nRoot = nRoot + 1
            solution(nRoot) = 0
            rootKind(nRoot) = -1
            '因数分解した因数のデータ
            nFact = nFact + 1
            factor(nFact).a = a
            factor(nFact).b = b
            factor(nFact).c = c
            factor(nFact).pRoot1 = -1
            factor(nFact).pRoot2 = -1
            Exit Function
        ElseIf d = 0 Then
            '重根
            nRoot = nRoot + 1
            If FlagCut > 0 Then
                solution(nRoot) = CalcInt(-b / (2 * a))
            Else
                solution(nRoot) = -b / (2 * a)
            End If
            rootKind(nRoot) = 0
            nRoot = nRoot + 1
            If FlagCut > 0 Then
                solution(nRoot) = CalcInt(-b / (2 * a))
            Else
                solution(nRoot) = -b / (2 * a)
            End If
            rootKind(nRoot) = 0
            '因数分解した因数のデータ
            nFact = nFact + 1
            factor(nFact).a = a
            factor(nFact).b = b
            factor(nFact).c = c
            factor(nFact).pRoot1 = 0
            factor(nFact).pRoot2 = nRoot
        Else
            nRoot = nRoot + 1
            If FlagCut > 0 Then
                solution(nRoot) = CalcInt((-b - System.Math.Sqrt(d)) / (2 * a))
            Else
                solution(nRoot) = (-b - System.Math.Sqrt(d)) / (2 * a)
            End If
            rootKind(nRoot) = 1
            nRoot = nRoot + 1
            If FlagCut > 0 Then
                solution(nRoot) = CalcInt((-b + System.Math.Sqrt(d)) / (2 * a))
            Else
                solution(nRoot) = (-b + System.Math.Sqrt(d)) / (2 * a)
            End If
            rootKind(nRoot) = 1
            '因数分解した因数のデータ
            nFact = nFact + 1
            factor(nFact).a = a
            factor(nFact).b = b
            factor(nFact).c = c
            factor(nFact).pRoot1 = nRoot - 1
            factor(nFact).pRoot2 = nRoot
        End If
        Exit Function
L0:
        FileClose()
    End Function

    ''' <summary>
    ''' Each state change flips the sign of FlagGraphSW from the -1 that Load sets, so the flag
    ''' follows the box as long as every change raises this event.
    ''' </summary>
    Private Sub Check1_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Check1.CheckStateChanged
        FlagGraphSW = -FlagGraphSW
    End Sub

    ''' <summary>
    ''' The same sign flip, for FlagCut.
    ''' </summary>
    Private Sub Check2_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Check2.CheckStateChanged
        FlagCut = -FlagCut
    End Sub

    ''' <summary>
    ''' The same sign flip, for FlagCoeff.
    ''' </summary>
    Private Sub Check3_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Check3.CheckStateChanged
        FlagCoeff = -FlagCoeff
    End Sub

    ''' <summary>
    ''' Scans Form1's function from the start to the end value in ng equal steps for roots. A grid
    ''' point whose value is within eps is recorded directly; when the sign differs from the last
    ''' reference sign, SolutionSearch bisects that step. Roots go to solution and List1, samples to
    ''' Gdata for the plot.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command1.Click
        Dim AllBox, next_box, i, j, k, i1 As Integer
        Dim Save_Box(Nsize) As Object
        Dim Save_State(Nsize), Save_Value(Nsize), Save_link(Nsize) As Integer
        Dim next_point, Solution_x, val_x, next_val, distance As Double
        Dim moji As String
        Dim JyoKaimin, JyoKaimax, Jyou_ng, Kaikou_eps As Object
        'グラフは計算をした後で最後に書く
        FlagEvent = 0
        FlagGraph = 1
        nSol = 0
        'Analizeを実行する前にtext１をFCMOJIに移す
        FCmoji = Form1.Text1.Text
        FCmoji = LTrim(FCmoji)
        ' The formula passes through the shared analysis stages in order; any of them may report
        ' an error and end the command.
        Analize()
        AllBox = AnalizeIntegration()
        If AllBox < 0 Then
            Exit Sub
        End If
        FunctionAnalize()
        If FlagError = 1 Then
            Exit Sub
        End If
        FormulaAnalize()
        If FlagError = 1 Then
            Exit Sub
        End If
        ' PolishTransfer returns the number of compiled entries; Box, BoxState, BoxValue and Link
        ' are saved so every evaluation can start from the same compiled state. The save is
        ' repeated after IntegTransfer because that step can change both the count and the
        ' entries.
        next_box = PolishTransfer(fmn)
        For i = 1 To next_box
            Save_Box(i) = Box(i)
            Save_State(i) = BoxState(i)
            Save_Value(i) = BoxValue(i)
            Save_link(i) = Link(i)
        Next i
        next_box = IntegTransfer(next_box)
        If next_box < 0 Then
            Exit Sub
        End If
        For i = 1 To next_box
            Save_Box(i) = Box(i)
            Save_State(i) = BoxState(i)
            Save_Value(i) = BoxValue(i)
            Save_link(i) = Link(i)
        Next i
        If FuncMoji = "" Then
            AutoFunctionName()
        Else
            CheckParameter()
            If FlagError = 1 Then
                Exit Sub
            End If
        End If
        i = FuncTable(fmn).npara
        ' The function may take at most one parameter, the x being scanned.
        If i > 1 Or i < 0 Then 'check numbers of parameters
            UserError(28)
            FlagError = 1
            Exit Sub
        End If
        JyoKaimin = Text1.Text '計算開始
        JyoKaimax = Text2.Text '計算終了
        Jyou_ng = Text3.Text
        Kaikou_eps = Text4.Text
        moji = JyoKaimin
        JyoKaimin = InputCheck(moji)
        moji = JyoKaimax
        JyoKaimax = InputCheck(moji)
        If Not IsNumeric(Jyou_ng) Then Exit Sub
        ng = Val(Jyou_ng) '分割数
        If ng < 1 Or JyoKaimin >= JyoKaimax Then
            Exit Sub
        End If
        ' ng is capped at 5999 while Text3 shows 6000; when FlagRegist is -1 it is capped at 100
        ' with message 104.
        If ng >= 6000 Then
            ng = 5999
            Text3.Text = ng + 1
        End If
        If ng > 100 And FlagRegist = -1 Then
            ng = 100
            Text3.Text = ng
            UserError(104)
        End If
        ReDim Gdata(ng + 10)
        If Not IsNumeric(Kaikou_eps) Then Exit Sub
        eps = Val(Kaikou_eps)
        If JyoKaimax <= JyoKaimin Then
            FlagGraph = -1
            Exit Sub
        End If
        On Error GoTo L3
        ' Example: start 0, end 3 and ng 3 give distance 1; for x^2-2 the values at 0, 1, 2, 3 are
        ' -2, -1, 2, 7, so only the step from 1 to 2 changes sign and is bisected to about
        ' 1.41421.
        distance = (JyoKaimax - JyoKaimin) / ng
        ' An eps larger than one step is rejected with error 29.
        If eps > distance Then
            UserError(29)
            FlagError = 1
            Exit Sub
        End If
        ' valx is what the evaluator reads as x; val_x keeps the same point locally for storing
        ' roots and samples.
        valx = JyoKaimin
        val_x = valx
        next_val = PolishEvalution(next_box)
        i1 = Math.Sign(next_val)
        If FlagError = 0 And Math.Abs(next_val) <= eps Then
            nSol = nSol + 1
            solution(nSol) = val_x
            i1 = Math.Sign(next_val)
        End If
        If FlagError = 1 Then
            FlagGraph = -1
            Exit Sub
        End If
        ' Index 1 is the start point; later points fill 2 to ng+1.
        If FlagGraphSW > 0 Then
            Gdata(1).x = val_x
            Gdata(1).y = next_val
        End If
        '---------------------
        '次の区間
        For j = 1 To ng - 1
            For i = 1 To next_box
                Box(i) = Save_Box(i)
                BoxState(i) = Save_State(i)
                BoxValue(i) = Save_Value(i)
                Link(i) = Save_link(i)
            Next i
            next_point = val_x '前の区間終端
            valx = JyoKaimin + distance * j
            val_x = valx
            valx = JyoKaimin + distance * j
            next_val = PolishEvalution(next_box)
            If FlagError = 0 And Math.Abs(next_val) <= eps Then
                nSol = nSol + 1
                If nSol > SolSize Then
                    UserError(30)
                    FlagError = 1
                    GoTo L2
                End If
                solution(nSol) = val_x
                i1 = Math.Sign(next_val)
            Else
                ' i1 is 0 after a root landed exactly on a grid point; the next value's sign
                ' becomes the reference instead of starting a search.
                If i1 = 0 Then
                    i1 = Math.Sign(next_val)
                ElseIf next_val * i1 > 0 Then
                    ' Same sign means no crossing in this step, but the sample is still stored at
                    ' L0.
                    GoTo L0
                ElseIf next_val * i1 < 0 Then '符号が変わったので区間内で解を探す
                    k = i1
                    ' The reference sign becomes the sign at the new point, so the next step
                    ' compares against it.
                    i1 = -i1
                    For i = 1 To next_box
                        Box(i) = Save_Box(i)
                        BoxState(i) = Save_State(i)
                        BoxValue(i) = Save_Value(i)
                        Link(i) = Save_link(i)
                    Next i
                    AllBox = SolutionSearch(next_point, k, val_x, i1, next_box)
                End If
            End If
L0:
            ' An evaluation error or too many roots; its message is already shown.
            If FlagError = 1 Then
                FlagGraph = -1
                GoTo L2
            End If
            If FlagGraphSW > 0 Then
                Gdata(j + 1).x = val_x
                Gdata(j + 1).y = next_val
            End If
            ' DoEvents lets other controls run during a long scan; if any of them sets FlagEvent
            ' to 1 the command ends without listing roots or drawing.
            System.Windows.Forms.Application.DoEvents()
            If FlagEvent = 1 Then
                Exit Sub
            End If
        Next j
        '最後の区段
        For i = 1 To next_box
            Box(i) = Save_Box(i)
            BoxState(i) = Save_State(i)
            BoxValue(i) = Save_Value(i)
            Link(i) = Save_link(i)
        Next i
        next_point = val_x
        valx = JyoKaimax
        val_x = valx
        next_val = PolishEvalution(next_box)
        If FlagError = 0 And Math.Abs(next_val) <= eps Then
            nSol = nSol + 1
            If nSol > SolSize Then
                UserError(30)
                FlagError = 1
                GoTo L2
            End If
            solution(nSol) = val_x
        Else
            If next_val * i1 > 0 Then
                GoTo L1
            ElseIf next_val * i1 < 0 Then
                k = i1
                i1 = -i1
                For i = 1 To next_box
                    Box(i) = Save_Box(i)
                    BoxState(i) = Save_State(i)
                    BoxValue(i) = Save_Value(i)
                    Link(i) = Save_link(i)
                Next i
                AllBox = SolutionSearch(next_point, k, val_x, i1, next_box)
            End If
        End If
L1:
        If FlagError = 1 Then
            FlagGraph = -1
            Exit Sub
        End If
        If FlagGraphSW > 0 Then
            Gdata(ng + 1).x = val_x
            Gdata(ng + 1).y = next_val
        End If
' L2 is reached after a normal scan and after errors that end the scan early; roots found so far
' are listed, rounded when FlagRound is positive.
L2:
        List1.Items.Clear()
        For i = 1 To nSol
            If FlagRound > 0 Then
                Solution_x = Calc45(solution(i))
                moji = "x=" & Str(Solution_x)
                List1.Items.Add(moji)
            Else
                moji = "x=" & Str(solution(i))
                List1.Items.Add(moji)
            End If
        Next i
        If FlagGraphSW > 0 Then
            'グラフの枠の作成
            GraphPictureFrame()

            ' グラフの描画
            GraphPictureSol()
        End If

        Exit Sub
' Any runtime error after On Error GoTo L3 arrives here; Resume clears the error, and the flags
' are set so no graph is drawn.
L3:
        Resume L4
L4:
        FlagGraph = -1
        FlagEvent = 1
    End Sub


    ''' <summary>
    ''' Resets nf and the graph and expand flags before closing, so the next opening starts
    ''' value-by-value factoring over.
    ''' </summary>
    Private Sub Command2_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command2.Click
        nf = 0
        FlagGraph = -1
        FlagExpand = -1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Finds crossings of Form1's function and the second function in Text5 by scanning their
    ''' difference. The first function, the second and the difference f1-(f2) are compiled in turn
    ''' and each saved at once, because each compilation overwrites the shared Box arrays. The scan
    ''' evaluates the two functions separately for y values and samples, and bisection runs on the
    ''' saved difference.
    ''' </summary>
    Private Sub Command3_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command3.Click
        Dim AllBox As Integer
        Dim Save_Box1(Nsize) As Object
        Dim Save_State1(Nsize), Save_Value1(Nsize), Save_Link1(Nsize) As Integer
        Dim Save_Box2(Nsize) As Object
        Dim Save_State2(Nsize), Save_Value2(Nsize), Save_Link2(Nsize) As Integer
        Dim Save_Box3(Nsize) As Object
        Dim Save_State3(Nsize), Save_Value3(Nsize), Save_Link3(Nsize) As Integer
        Dim i, j, next_box1, next_box2, mid_box As Integer
        Dim next_point, distance, val_x, next1_val, Binary1_val, Binary2_val As Double
        Dim Solution_x, Solution_y1 As Double
        Dim moji As String
        Dim JyoKaimin, JyoKaimax, Jyou_ng, Kaikou_eps As Object
        Dim i1, idiff As Integer
        ' Runs only when FlagRegist is not -1; otherwise error 100.
        If FlagRegist = -1 Then
            UserError(100)
            FlagError = 1
            Exit Sub
        End If
        'グラフは計算をした後で最後に書く
        FlagEvent = 0
        FlagGraph = 1
        nSol = 0
        '第1関数
        FCmoji = Form1.Text1.Text
        FCmoji = LTrim(FCmoji)
        Analize()
        AllBox = AnalizeIntegration()
        If AllBox < 0 Then
            Exit Sub
        End If
        ' Unlike Command1, each function here also passes through AnalizeSgma.
        AllBox = AnalizeSgma()
        If AllBox < 0 Then
            Exit Sub
        End If
        FunctionAnalize()
        If FlagError = 1 Then
            Exit Sub
        End If
        FormulaAnalize()
        If FlagError = 1 Then
            Exit Sub
        End If
        next_box1 = PolishTransfer(fmn)
        For i = 1 To next_box1
            Save_Box1(i) = Box(i)
            Save_State1(i) = BoxState(i)
            Save_Value1(i) = BoxValue(i)
            Save_Link1(i) = Link(i)
        Next i
        next_box1 = IntegTransfer(next_box1)
        If next_box1 < 0 Then
            Exit Sub
        End If
        For i = 1 To next_box1
            Save_Box1(i) = Box(i)
            Save_State1(i) = BoxState(i)
            Save_Value1(i) = BoxValue(i)
            Save_Link1(i) = Link(i)
        Next i
        If FuncMoji = "" Then
            AutoFunctionName()
        Else
            CheckParameter()
            If FlagError = 1 Then
                Exit Sub
            End If
        End If
        i = FuncTable(fmn).npara
        If i > 1 Or i < 0 Then 'check numbers of parameters
            UserError(28)
            FlagError = 1
            Exit Sub
        End If
        '第2関数
        FCmoji = Text5.Text
        FCmoji = LTrim(FCmoji)
        Analize()
        AllBox = AnalizeIntegration()
        If AllBox < 0 Then
            Exit Sub
        End If
        AllBox = AnalizeSgma()
        If AllBox < 0 Then
            Exit Sub
        End If
        FunctionAnalize()
        If FlagError = 1 Then
            Exit Sub
        End If
        FormulaAnalize()
        If FlagError = 1 Then
            Exit Sub
        End If
        next_box2 = PolishTransfer(fmn)
        For i = 1 To next_box2
            Save_Box2(i) = Box(i)
            Save_State2(i) = BoxState(i)
            Save_Value2(i) = BoxValue(i)
            Save_Link2(i) = Link(i)
        Next i
        next_box2 = IntegTransfer(next_box2)
        If next_box2 < 0 Then
            Exit Sub
        End If
        For i = 1 To next_box2
            Save_Box2(i) = Box(i)
            Save_State2(i) = BoxState(i)
            Save_Value2(i) = BoxValue(i)
            Save_Link2(i) = Link(i)
        Next i
        If FuncMoji = "" Then
            AutoFunctionName()
        Else
            CheckParameter()
            If FlagError = 1 Then
                Exit Sub
            End If
        End If
        i = FuncTable(fmn).npara
        If i > 1 Or i < 0 Then 'check numbers of parameters
            UserError(28)
            FlagError = 1
            Exit Sub
        End If
        '第1関数-第2関数
        FCmoji = Form1.Text1.Text
        FCmoji = LTrim(FCmoji)
        moji = Text5.Text
        moji = LTrim(moji)
        ' Wrapping the second function in parentheses keeps its signs from merging with the minus:
        ' x^2 and x+2 give x^2-(x+2).
        FCmoji = FCmoji & "-(" & moji & ")"
        Analize()
        AllBox = AnalizeIntegration()
        If AllBox < 0 Then
            Exit Sub
        End If
        AllBox = AnalizeSgma()
        If AllBox < 0 Then
            Exit Sub
        End If
        FunctionAnalize()
        If FlagError = 1 Then
            Exit Sub
        End If
        FormulaAnalize()
        If FlagError = 1 Then
            Exit Sub
        End If
        mid_box = PolishTransfer(fmn)
        For i = 1 To mid_box
            Save_Box3(i) = Box(i)
            Save_State3(i) = BoxState(i)
            Save_Value3(i) = BoxValue(i)
            Save_Link3(i) = Link(i)
        Next i
        mid_box = IntegTransfer(mid_box)
        If mid_box < 0 Then
            Exit Sub
        End If
        For i = 1 To mid_box
            Save_Box3(i) = Box(i)
            Save_State3(i) = BoxState(i)
            Save_Value3(i) = BoxValue(i)
            Save_Link3(i) = Link(i)
        Next i
        JyoKaimin = Text1.Text '計算開始
        JyoKaimax = Text2.Text '計算終了
        Jyou_ng = Text3.Text
        Kaikou_eps = Text4.Text
        moji = JyoKaimin
        JyoKaimin = InputCheck(moji)
        moji = JyoKaimax
        JyoKaimax = InputCheck(moji)
        If Not IsNumeric(Jyou_ng) Then Exit Sub
        ng = Val(Jyou_ng) '分割数
        If ng < 1 Or JyoKaimin >= JyoKaimax Then
            Exit Sub
        End If
        ' ng is capped at 2999 here while Text3 shows 3000.
        If ng >= 3000 Then
            ng = 2999
            Text3.Text = ng + 1
        End If
        ReDim Gdata(ng + 10)
        ReDim Gdata2(ng + 10)
        If Not IsNumeric(Kaikou_eps) Then Exit Sub
        eps = Val(Kaikou_eps)
        If JyoKaimax <= JyoKaimin Then
            FlagGraph = -1
            Exit Sub
        End If
        On Error GoTo L3
        distance = (JyoKaimax - JyoKaimin) / ng
        If eps > distance Then
            UserError(29)
            FlagError = 1
            Exit Sub
        End If
        '始端での値
        valx = JyoKaimin
        val_x = valx

        For i = 1 To next_box1
            Box(i) = Save_Box1(i)
            BoxState(i) = Save_State1(i)
            BoxValue(i) = Save_Value1(i)
            Link(i) = Save_Link1(i)
        Next i
        Binary1_val = PolishEvalution(next_box1)
        For i = 1 To next_box2
            Box(i) = Save_Box2(i)
            BoxState(i) = Save_State2(i)
            BoxValue(i) = Save_Value2(i)
            Link(i) = Save_Link2(i)
        Next i
        Binary2_val = PolishEvalution(next_box2)
        next1_val = Binary1_val - Binary2_val
        i1 = Math.Sign(next1_val)
        If FlagError = 0 And Math.Abs(next1_val) <= eps Then
            nSol = nSol + 1
            solution(nSol) = val_x
            solval(nSol) = Binary1_val
            i1 = Math.Sign(next1_val)
        End If
        If FlagError = 1 Then
            FlagGraph = -1
            Exit Sub
        End If
        If FlagGraphSW > 0 Then
            Gdata(1).x = val_x
            Gdata(1).y = Binary1_val

            Gdata2(1).x = val_x
            Gdata2(1).y = Binary2_val
        End If
        '次の区間
        For j = 1 To ng - 1
            next_point = val_x '前の区間終端
            valx = JyoKaimin + distance * j
            val_x = valx
            For i = 1 To next_box1
                Box(i) = Save_Box1(i)
                BoxState(i) = Save_State1(i)
                BoxValue(i) = Save_Value1(i)
                Link(i) = Save_Link1(i)
            Next i
            Binary1_val = PolishEvalution(next_box1)
            For i = 1 To next_box2
                Box(i) = Save_Box2(i)
                BoxState(i) = Save_State2(i)
                BoxValue(i) = Save_Value2(i)
                Link(i) = Save_Link2(i)
            Next i
            Binary2_val = PolishEvalution(next_box2)
            next1_val = Binary1_val - Binary2_val
            If FlagError = 0 And Math.Abs(next1_val) <= eps Then
                nSol = nSol + 1
                If nSol > SolSize Then
                    UserError(30)
                    FlagError = 1
                    GoTo L2
                End If
                solution(nSol) = val_x
                solval(nSol) = Binary1_val
                i1 = Math.Sign(next1_val)
            Else
                If i1 = 0 Then
                    i1 = Math.Sign(next1_val)
                ElseIf next1_val * i1 > 0 Then
                    GoTo L0
                ElseIf next1_val * i1 < 0 Then '符号が変わったので区間内で交点を探す
                    idiff = i1
                    i1 = -i1
                    For i = 1 To mid_box
                        Box(i) = Save_Box3(i)
                        BoxState(i) = Save_State3(i)
                        BoxValue(i) = Save_Value3(i)
                        Link(i) = Save_Link3(i)
                    Next i
                    AllBox = SolutionSearch(next_point, idiff, val_x, i1, mid_box)
                    ' SolutionSearch leaves valx at the crossing it recorded, so evaluating the
                    ' first function now gives that crossing's y.
                    If AllBox > 0 Then
                        For i = 1 To next_box1
                            Box(i) = Save_Box1(i)
                            BoxState(i) = Save_State1(i)
                            BoxValue(i) = Save_Value1(i)
                            Link(i) = Save_Link1(i)
                        Next i
                        solval(nSol) = PolishEvalution(next_box1)
                    End If
                End If
            End If
L0:
            ' An evaluation error or too many roots; its message is already shown.
            If FlagError = 1 Then
                FlagGraph = -1
                GoTo L2
            End If
            If FlagGraphSW > 0 Then
                Gdata(j + 1).x = val_x
                Gdata(j + 1).y = Binary1_val
                Gdata2(j + 1).x = val_x
                Gdata2(j + 1).y = Binary2_val
            End If
            System.Windows.Forms.Application.DoEvents()
            If FlagEvent = 1 Then
                Exit Sub
            End If
        Next j
        '最後の区間
        next_point = val_x
        valx = JyoKaimax
        val_x = valx
        For i = 1 To next_box1
            Box(i) = Save_Box1(i)
            BoxState(i) = Save_State1(i)
            BoxValue(i) = Save_Value1(i)
            Link(i) = Save_Link1(i)
        Next i
        Binary1_val = PolishEvalution(next_box1)
        For i = 1 To next_box2
            Box(i) = Save_Box2(i)
            BoxState(i) = Save_State2(i)
            BoxValue(i) = Save_Value2(i)
            Link(i) = Save_Link2(i)
        Next i
        Binary2_val = PolishEvalution(next_box2)
        next1_val = Binary1_val - Binary2_val
        If FlagError = 0 And Math.Abs(next1_val) <= eps Then
            nSol = nSol + 1
            If nSol > SolSize Then
                UserError(30)
                FlagError = 1
                GoTo L2
            End If
            solution(nSol) = val_x
            solval(nSol) = Binary1_val
        ElseIf next1_val * i1 > 0 Then
            GoTo L1
        ElseIf next1_val * i1 < 0 Then
            idiff = i1
            i1 = -i1
            For i = 1 To mid_box
                Box(i) = Save_Box3(i)
                BoxState(i) = Save_State3(i)
                BoxValue(i) = Save_Value3(i)
                Link(i) = Save_Link3(i)
            Next i

            AllBox = SolutionSearch(next_point, idiff, val_x, i1, mid_box)
            If AllBox > 0 Then
                For i = 1 To next_box1
                    Box(i) = Save_Box1(i)
                    BoxState(i) = Save_State1(i)
                    BoxValue(i) = Save_Value1(i)
                    Link(i) = Save_Link1(i)
                Next i
                solval(nSol) = PolishEvalution(next_box1)
            End If
        End If
L1:
        If FlagError = 1 Then
            FlagGraph = -1
            Exit Sub
        End If
        If FlagGraphSW > 0 Then
            Gdata(ng + 1).x = val_x
            Gdata(ng + 1).y = Binary1_val
            Gdata2(ng + 1).x = val_x
            Gdata2(ng + 1).y = Binary2_val
        End If
' With rounding each crossing takes one line x= y=; without it x and y take separate lines, which
' List1_DoubleClick allows for.
L2:
        List1.Items.Clear()
        For i = 1 To nSol
            If FlagRound > 0 Then '四捨五入指定
                Solution_x = Calc45(solution(i))
                moji = "x=" & Str(Solution_x)
                Solution_y1 = Calc45(solval(i))
                moji = moji & "  y=" & Str(Solution_y1)
                List1.Items.Add(moji)
            Else
                moji = "x=" & Str(solution(i))
                List1.Items.Add(moji)
                moji = "y=" & Str(solval(i))
                List1.Items.Add(moji)
            End If
        Next i
        If FlagGraphSW > 0 Then
            GraphPictureFrame2()

            GraphPictureSol()
            ' second function
            GraphPictureSol2()

        End If

        Exit Sub
L3:
        Resume L4
L4:
        FlagGraph = -1
        FlagEvent = 1
    End Sub


    ''' <summary>
    ''' Finds all roots of the polynomial in Form1 and splits it into linear and quadratic factors.
    ''' The loop works down from the top degree: Bairstow removes a quadratic from degree 3 or more
    ''' and leaves the quotient in coef, TwoEquation solves that quadratic, and a final degree 1 or
    ''' 2 remainder is solved directly. Roots are listed as real, complex or double, and the factor
    ''' product goes to Text5.
    ''' </summary>
    Private Sub Command4_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command4.Click
        Dim i, k As Integer
        ' This local answer hides the form field of the same name, so Factoring's text is not
        ' touched here.
        Dim answer As Object
        Dim moji As String
        Dim b, b1, b2 As Double
        On Error GoTo L0
        FlagExpand = -1
        FCmoji = Form1.Text1.Text
        FCmoji = LTrim(FCmoji)
        Analize()

        answer = CoefFactor(FormMoji)
        If answer <= 0 Then
            FlagExpand = -1
            Exit Sub
        End If
        If Not IsNumeric(Text7.Text) Then
            FlagExpand = -1
            Exit Sub
        End If
        dif = Val(Text7.Text)
        nRoot = 0
        ' The degree drops by two per pass, so an odd degree ends at 1 and an even one at 2.
        ' Example: x^3-6x^2+11x-6 may give p=-3, q=2 from Bairstow, roots 1 and 2, and x-3 left in
        ' coef; the next pass, at degree 1, gives root 3.
        i = MaxJisu
        nFact = 0
        Do
            If i = 1 Then
                nRoot = nRoot + 1
                ' A linear factor stores a=0 so FactorForm writes it without an x^2 part.
                b = -coef(0) / coef(1)
                If FlagCut > 0 Then
                    solution(nRoot) = CalcInt(b)
                Else
                    solution(nRoot) = b
                End If
                rootKind(nRoot) = 1 '実解
                '1次の因数データ
                nFact = nFact + 1
                factor(nFact).a = 0
                factor(nFact).b = coef(1)
                factor(nFact).c = coef(0)
                factor(nFact).pRoot1 = -1
                factor(nFact).pRoot2 = nRoot
                Exit Do
            ElseIf i = 2 Then
                k = TwoEquation(coef(2), coef(1), coef(0))
                Exit Do '2次方程式
            Else
                Bairstow(i, b1, b2)
                k = TwoEquation(1, b1, b2)
            End If
            i = i - 2
        Loop

        List1.Items.Clear()
        For i = 1 To nRoot
            b = solution(i)
            If rootKind(i) = 1 Then
                moji = "x=" & Str(b)
                List1.Items.Add(moji)
            ElseIf rootKind(i) = -1 Then
                moji = "x= 虚根"
                List1.Items.Add(moji)
            ElseIf rootKind(i) = 0 Then
                moji = "x=" & Str(b) & " 重根"
                List1.Items.Add(moji)
            End If
        Next i
        FactorForm(moji)
        Text5.Text = moji

        FlagExpand = -1
        Exit Sub
L0:
        FileClose()
    End Sub

    ''' <summary>
    ''' Rewrites Form1's polynomial in descending powers into Text5, then, if Text6 holds a number,
    ''' divides cf by x minus that number through Factoring. Unlike AnalizeExpand it writes every
    ''' coefficient, zeros included, with a plus before each non-negative one.
    ''' </summary>
    Private Sub Command5_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command5.Click
        Dim k1 As Integer
        Dim tempmoji As Object
        Dim moji As String
        Dim Jyoken As Double
        On Error GoTo L0
        FlagExpand = -1
        FCmoji = Form1.Text1.Text
        FCmoji = LTrim(FCmoji)
        Analize()
        tempmoji = CoefFactor(FormMoji)
        moji = ""
        For k1 = MaxJisu To 1 Step -1
            '符号の処理
            If coef(k1) >= 0 And k1 <> MaxJisu Then
                moji = moji & "+"
            End If
            If coef(k1) = 1 Then
                moji = moji & Vname
            ElseIf coef(k1) = -1 Then
                moji = moji & "-" & Vname
            Else
                moji = moji _
                & LTrim(Str(coef(k1))) & "*" & Vname
            End If
            If k1 > 1 Then
                moji = moji _
                & "^" & LTrim(Str(k1))
            End If
        Next k1
        If coef(0) >= 0 Then
            moji = moji & "+"
        End If
        moji = moji & LTrim(Str(coef(0)))
        Text5.Text = moji
        If Not IsNumeric(Text6.Text) Then
            Exit Sub
        End If
        Jyoken = Val(Text6.Text)
        For k1 = MaxJisu To 0 Step -1
            cf(k1) = coef(k1)
        Next k1
        tempmoji = MaxJisu
        ' Parentheses around 1 pass a copy to the ByRef parameter. Factoring reports error 53 if
        ' the value in Text6 is not a root within eps; otherwise cf drops one degree and answer
        ' and other hold the texts.
        tempmoji = Factoring(-Jyoken, tempmoji, (1))
        FlagExpand = -1
        Exit Sub
L0:
        FileClose()
    End Sub

    ''' <summary>
    ''' Divides the polynomial in cf into linear pieces. With Text6 empty it divides out each real
    ''' or double root Command4 left in solution, in list order, skipping complex ones, until degree
    ''' 1 remains. With a value in Text6 it divides out that one value per click, keeping the degree
    ''' in nf and the factors so far in the Static heikiMoji, so repeated clicks build the product.
    ''' </summary>
    Private Sub Command6_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command6.Click
        Dim ba, cqt, cqm As Double
        Dim ecode, i, j, cc, Jisu As Integer
        Dim moji As String
        Static heikiMoji As String
        On Error GoTo L0
        FlagExpand = -1
        'xによる因数分解
        If Not IsNumeric(Text7.Text) Then
            FlagExpand = -1
            Exit Sub
        End If
        dif = Val(Text7.Text)
        If Text6.Text <> "" Then
            GoTo Heiki
        End If
        moji = ""
        Jisu = MaxJisu
        For i = 1 To nRoot
            ' With FlagCoeff on, looks for the smallest j up to the leading coefficient for which
            ' j times the root is within dif of an integer, replaces the root by that integer and
            ' passes j as coeff. Example: root 0.5 with leading coefficient 2 gives j=2 and root
            ' 1.
            If FlagCoeff > 0 Then
                cc = cf(MaxJisu)
                For j = 1 To cc
                    cqt = j * solution(i)
                    cqm = Math.Abs(cqt)
                    If Math.Abs(cqm - CInt(cqm)) < dif Then
                        solution(i) = CInt(cqt)
                        cc = CInt(cc / j)
                        Exit For
                    End If
                Next j
            Else
                j = 1
            End If
            If Jisu = 1 Then
                Exit For
            End If
            If rootKind(i) = -1 Then
                GoTo kurikaeshi
            End If
            If rootKind(i) = 0 Then
                ecode = Factoring(-solution(i), Jisu, j)
                If ecode < 0 Then
                    FlagExpand = -1
                    Exit Sub
                End If
                Jisu = Jisu - 1
                ' Text5 shows the factors taken so far times the remaining quotient; moji then
                ' keeps only the factors for the next pass.
                Text5.Text = moji & "(" & answer & _
                ")*(" & other & ")"
                moji = moji & "(" & answer & ")*"
            ElseIf rootKind(i) = 1 Then
                ecode = Factoring(-solution(i), Jisu, j)
                If ecode < 0 Then
                    FlagExpand = -1
                    Exit Sub
                End If
                Jisu = Jisu - 1
                Text5.Text = moji & "(" & answer & _
                ")*(" & other & ")"
                moji = moji & "(" & answer & ")*"
            End If
kurikaeshi:
        Next i
        FlagExpand = -1
        Exit Sub
Heiki:
        '指定された値による分割
        If Not IsNumeric(Text6.Text) Then
            Exit Sub
        End If
        ba = Val(Text6.Text)
        If FlagCoeff > 0 Then
            cc = cf(MaxJisu)
            For j = 1 To cc
                cqt = j * ba
                cqm = Math.Abs(cqt)
                If Math.Abs(cqm - CInt(cqm)) < dif Then
                    ba = CInt(cqt)
                    cc = CInt(cc / j)
                    Exit For
                End If
            Next j
        Else
            j = 1
        End If
        ' nf=0 begins a new sequence from MaxJisu; at 1 nothing is left to divide.
        If nf = 0 Then
            nf = MaxJisu
            heikiMoji = ""
        ElseIf nf = 1 Then
            FlagExpand = -1
            Exit Sub
        End If
        ecode = Factoring(-ba, nf, j)
        If ecode < 0 Then
            FlagExpand = -1
            Exit Sub
        End If
        nf = nf - 1
        Text5.Text = heikiMoji & "(" & answer & ")*(" & other & ")"
        heikiMoji = heikiMoji & "(" & answer & ")*"
        FlagExpand = -1
        Exit Sub
L0:
        FileClose()
    End Sub
    ''' <summary>
    ''' Expands the product in Form1 through AnalizeExpand, which writes the result to Text5. The
    ''' expansion code changes FlagExpand, so it is set back to -1 on every path.
    ''' </summary>
    Private Sub Command7_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command7.Click
        Dim ExpandBox As Object
        FlagEvent = 0
        FlagGraph = 1
        FlagExpand = -1
        FCmoji = Form1.Text1.Text
        FCmoji = LTrim(FCmoji)
        Analize()
        FlagExpand = -1
        ExpandBox = AnalizeExpand()
        If FlagExpand >= 0 Or ExpandBox < 0 Then
            FlagExpand = -1
            Exit Sub
        End If
        FlagExpand = -1
    End Sub

    ''' <summary>
    ''' Copies the result in Text5 into Form1's input so it can be processed further.
    ''' </summary>
    Private Sub Command8_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command8.Click
        Form1.Text1.Text = Text5.Text
    End Sub

    Private Sub Command9_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command9.Click

    End Sub
    ''' <summary>
    ''' Sets the defaults: every toggle at -1, 100 divisions, eps 1e-7 and dif 1e-5, each shown in
    ''' its text box, and nf 0.
    ''' </summary>
    Private Sub Form9_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        If FlagEJ = 2 Then
            Call EnglishJapanese()
        End If
        FlagGraphSW = -1
        FlagCut = -1
        FlagCoeff = -1
        FlagExpand = -1
        FlagRound = -1
        ng = 100 '分割数
        Text3.Text = ng
        eps = 0.0000001 '判定値の初期値
        Text4.Text = eps
        dif = 0.00001  '整数化のための差
        Text7.Text = dif
        nf = 0
    End Sub
    ''' <summary>
    ''' Draws Gdata(1..ng+1) in blue as ng segments. Each point is mapped with the frame routine's
    ''' axis values: x to w*(x-xmin)/wide and y to h*(ymax-y)/high, so larger y is higher, both
    ''' shifted by the 20 pixel margin. Example: xmin -1, wide 5 and w 400 put x=1.5 at pixel 220.
    ''' </summary>
    Private Sub GraphPictureSol()
        ' グラフの描画
        Dim p2 As System.Drawing.Pen, gr2 As System.Drawing.Graphics
        Dim i As Integer
        Dim dataXb, dataXa, dataX1, dataX2, dataY1, dataY2 As Double
        Dim gx1, gx2, gy1, gy2 As Integer

        '描画設定
        p2 = New System.Drawing.Pen(System.Drawing.Color.Blue, 1)
        ' The frame routines call Refresh before drawing the grid, which would erase these lines,
        ' so they must run first.
        gr2 = PictureBox1.CreateGraphics
        'グラフの枠の大きさを決める定数
        h0 = 20
        w0 = 20
        h = PictureBox1.Height - 2 * h0
        w = PictureBox1.Width - 2 * w0

        '実際の描画
        For i = 1 To ng
            dataXa = Gdata(i).x
            dataY1 = Gdata(i).y

            dataXb = Gdata(i + 1).x
            dataY2 = Gdata(i + 1).y

            dataX1 = (dataXa - xmin) / wide
            dataX2 = (dataXb - xmin) / wide

            dataY1 = (-dataY1 + ymax) / high
            dataY2 = (-dataY2 + ymax) / high

            gx1 = Math.Abs(w * dataX1) + w0
            gy1 = Math.Abs(h * dataY1) + h0
            gx2 = Math.Abs(w * dataX2) + w0
            gy2 = Math.Abs(h * dataY2) + h0
            gr2.DrawLine(p2, gx1, gy1, gx2, gy2)
        Next i

    End Sub
    ''' <summary>
    ''' Draws Gdata2 in green with the same mapping, using the h, w and margins already set in the
    ''' form fields.
    ''' </summary>
    Private Sub GraphPictureSol2()
        ' 第2関数のグラフの描画
        Dim p2 As System.Drawing.Pen, gr2 As System.Drawing.Graphics
        Dim i As Integer
        Dim dataXb, dataXa, dataX1, dataX2, dataY1, dataY2 As Double
        Dim gx1, gx2, gy1, gy2 As Integer

        '描画設定
        p2 = New System.Drawing.Pen(System.Drawing.Color.Green, 1)
        gr2 = PictureBox1.CreateGraphics

        '実際の描画
        For i = 1 To ng

            dataXa = Gdata2(i).x
            dataY1 = Gdata2(i).y
            dataXb = Gdata2(i + 1).x
            dataY2 = Gdata2(i + 1).y

            dataX1 = (dataXa - xmin) / wide
            dataX2 = (dataXb - xmin) / wide

            dataY1 = (-dataY1 + ymax) / high
            dataY2 = (-dataY2 + ymax) / high

            gx1 = Math.Abs(w * dataX1) + w0
            gy1 = Math.Abs(h * dataY1) + h0
            gx2 = Math.Abs(w * dataX2) + w0
            gy2 = Math.Abs(h * dataY2) + h0
            gr2.DrawLine(p2, gx1, gy1, gx2, gy2)
        Next i

    End Sub
    '2分法で区間内の解を探す
    Private Function SolutionSearch( _
            ByVal LeftX As Double, _
            ByVal LeftSign As Integer, _
            ByVal RightX As Double, _
            ByVal RightSign As Integer, _
            ByVal nsp As Integer) _
            As Integer
        ' Bisects between LeftX and RightX, where the left end has sign LeftSign, until the value
        ' at the midpoint is within eps, and appends that midpoint to solution. Returns 1 on
        ' success, -1 when the root table is full or the value times LeftSign is exactly 0. The
        ' stop test is on the function value, not on the width of the interval.
        Dim next_point, next_val As Double
        Dim Save_Box(Nsize) As Object
        Dim Save_State(Nsize), Save_Value(Nsize), Save_Link(Nsize) As Integer
        Dim i As Integer
        '区間の終端での保存
        On Error GoTo L0
        ' The caller has restored the compiled expression; it is saved here and restored after
        ' every evaluation.
        For i = 1 To nsp
            Save_Box(i) = Box(i)
            Save_State(i) = BoxState(i)
            Save_Value(i) = BoxValue(i)
            Save_Link(i) = Link(i)
        Next i

        While True
            ' Example: x^2-2 between 1 and 2 with LeftSign -1: midpoint 1.5 gives 0.25, opposite
            ' sign, so RightX becomes 1.5; 1.25 gives -0.4375, same sign, so LeftX becomes 1.25.
            next_point = (LeftX + RightX) / 2
            valx = next_point
            next_val = PolishEvalution(nsp)
            If FlagError = 0 And Math.Abs(next_val) <= eps Then
                nSol = nSol + 1
                If nSol > SolSize Then
                    UserError(30)
                    FlagError = 1
                    Return -1
                End If
                solution(nSol) = next_point
                Return 1
            ElseIf next_val * LeftSign > 0 Then
                LeftX = next_point
            ElseIf next_val * LeftSign < 0 Then
                RightX = next_point
            Else
                SolutionSearch = -1 : Exit Function
            End If
            For i = 1 To nsp
                Box(i) = Save_Box(i)
                BoxState(i) = Save_State(i)
                BoxValue(i) = Save_Value(i)
                Link(i) = Save_Link(i)
            Next i
        End While
        Exit Function
L0:
        FileClose()
    End Function

    Private Sub List1_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles List1.DoubleClick
        '選択した解をテキストボックスに移す
        Dim b As Double
        ' The list holds one line per root, or an x and a y line per intersection after Inter
        ' without Round; either line of a pair gives its x.
        If List1.Items.Count > 1 AndAlso Microsoft.VisualBasic.Left(List1.Items(1), 2) = "y=" Then
            ' Example: in x/y pairs, SelectedIndex 2 or 3 both map to solution(2).
            b = solution(List1.SelectedIndex \ 2 + 1)
        Else
            b = solution(List1.SelectedIndex + 1)
        End If
        ' Rounding matches what the list shows.
        If FlagRound > 0 Then '四捨五入指定
            Text6.Text = Calc45(b)
        Else
            Text6.Text = b
        End If
    End Sub
    ''' <summary>
    ''' Draws the same grid, labels and axes as GraphPictureFrame, but the bounds cover both Gdata
    ''' and Gdata2 so both curves fit, and it sets the form's h0, w0, h and w rather than local
    ''' copies.
    ''' </summary>
    Private Sub GraphPictureFrame2()
        Dim p As System.Drawing.Pen, gr As System.Drawing.Graphics
        Dim myf2 As System.Drawing.Font
        Dim myb As System.Drawing.SolidBrush
        Dim mybb As System.Drawing.SolidBrush
        Dim i, ndiff As Integer
        Dim stepx, stepy As Double
        Dim x3, x4, xb, xb1, xb2 As Double
        Dim yb, yb1, yb2, ybottom, ytop As Double
        Dim gx1, gx2, gy1, gy2, gyb, gxb As Integer

        '描画設定
        p = New System.Drawing.Pen(System.Drawing.Color.Gray, 1)
        myf2 = New System.Drawing.Font("Arial", 8)
        myb = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        mybb = New System.Drawing.SolidBrush(System.Drawing.Color.Magenta)
        gr = PictureBox1.CreateGraphics
        PictureBox1.Refresh()
        'グラフの枠の大きさを決める定数
        h0 = 20
        w0 = 20
        h = PictureBox1.Height - 2 * h0
        w = PictureBox1.Width - 2 * w0

        ' グラフの最大値・最小値を調べる。
        ' 最大値
        If Gdata(1).x > Gdata2(1).x Then
            valmax_x = Gdata(1).x
        Else
            valmax_x = Gdata2(1).x
        End If
        ' 最小値
        If Gdata(1).x < Gdata2(1).x Then
            valmin_x = Gdata(1).x
        Else
            valmin_x = Gdata2(1).x
        End If
        ' 最大値
        If Gdata(1).y > Gdata2(1).y Then
            valmax_y = Gdata(1).y
        Else
            valmax_y = Gdata2(1).y
        End If
        ' 最小値
        If Gdata(1).y < Gdata2(1).y Then
            valmin_y = Gdata(1).y
        Else
            valmin_y = Gdata2(1).y
        End If

        ' Each bound is checked against both sample arrays, so the axes enclose both curves.
        For i = 2 To ng + 1
            ' 最大値
            If valmax_x < Gdata(i).x Then
                valmax_x = Gdata(i).x
            End If
            If valmax_x < Gdata2(i).x Then
                valmax_x = Gdata2(i).x
            End If
            ' 最小値
            If valmin_x > Gdata(i).x Then
                valmin_x = Gdata(i).x
            End If
            If valmin_x > Gdata2(i).x Then
                valmin_x = Gdata2(i).x
            End If
            ' 最大値
            If valmax_y < Gdata(i).y Then
                valmax_y = Gdata(i).y
            End If
            If valmax_y < Gdata2(i).y Then
                valmax_y = Gdata2(i).y
            End If
            ' 最小値
            If valmin_y > Gdata(i).y Then
                valmin_y = Gdata(i).y
            End If
            If valmin_y > Gdata2(i).y Then
                valmin_y = Gdata2(i).y
            End If
        Next i

        wide = valmax_x - valmin_x
        high = valmax_y - valmin_y
        If System.Math.Abs(high) < System.Math.Abs(valmax_y / 10) Then

            If valmax_y > 0 Then
                valmax_y = 1.5 * valmax_y
                valmin_y = 0
                high = System.Math.Abs(1.5 * valmax_y)
            Else
                valmax_y = 0
                valmin_y = 1.5 * valmin_y
                high = System.Math.Abs(1.5 * valmin_y)
            End If

        End If

        'X軸の目盛幅
        stepx = 1
        While (True)
            ndiff = Fix(wide / stepx)
            If ndiff >= 3 And ndiff <= 14 Then
                Exit While
            ElseIf ndiff >= 1 And ndiff < 3 Then
                Exit While
            Else
                If wide >= 1.5 Then
                    stepx = stepx * 10
                Else
                    stepx = stepx / 10
                End If
            End If
        End While

        '目盛の数が少ない場合は5を単位とする
        If (ndiff < 3 Or ndiff > 14) Then
            stepx = 5
            While (True)
                ndiff = Fix(wide / stepx)
                If ndiff >= 3 And ndiff <= 14 Then
                    Exit While
                ElseIf ndiff >= 1 And ndiff < 3 Then
                    Exit While
                Else
                    If wide >= 15 Then
                        stepx = stepx * 10
                    Else
                        stepx = stepx / 10
                    End If
                End If
            End While
        End If
        xmin = stepx * Fix(((valmin_x - stepx) / stepx))
        xmax = stepx * Fix(((valmax_x + stepx) / stepx))
        wide = xmax - xmin
        'Y軸の目盛幅
        stepy = 1
        While (True)
            ndiff = Fix(high / stepy)
            If ndiff >= 3 And ndiff <= 14 Then
                Exit While
            ElseIf ndiff >= 1 And ndiff < 3 Then
                Exit While
            Else
                If high >= 1.5 Then
                    stepy = stepy * 10
                Else
                    stepy = stepy / 10
                End If
            End If
        End While
        '目盛の数が少ない場合は5を単位とする
        If (ndiff < 3 Or ndiff > 14) Then
            stepy = 5
            While (True)
                ndiff = Fix(high / stepy)
                If ndiff >= 3 And ndiff <= 14 Then
                    Exit While
                ElseIf ndiff >= 1 And ndiff < 3 Then
                    Exit While
                Else
                    If high >= 15 Then
                        stepy = stepy * 10
                    Else
                        stepy = stepy / 10
                    End If
                End If
            End While
        End If
        ymin = stepy * Fix(((valmin_y - stepy) / stepy))
        ymax = stepy * Fix(((valmax_y + stepy) / stepy))
        high = ymax - ymin

        '横の目盛線
        x3 = (xmin - xmin) / wide
        x4 = (xmax - xmin) / wide
        yb = ymin
        Do
            yb1 = (-yb + ymax) / high
            gx1 = Math.Abs(w * x3) + w0
            gy1 = Math.Abs(h * yb1) + h0
            gx2 = Math.Abs(w * x4) + w0
            gy2 = Math.Abs(h * yb1) + h0
            gr.DrawLine(p, gx1, gy1, gx2, gy2)
            yb += stepy
        Loop Until (yb > ymax)
        ' x軸の数字の表示
        yb2 = (-ymin + ymax) / high
        gyb = Math.Abs(h * yb2) + h0
        gr.DrawString(CStr(xmin), myf2, myb, gx1 - 5, gyb)
        gr.DrawString(CStr(xmax), myf2, myb, gx2 - 12, gyb)
        gr.DrawString("x", myf2, mybb, gx2 + 5, gyb - 5)
        '縦の目盛線
        ybottom = (ymin - ymin) / high
        ytop = (ymax - ymin) / high
        xb = xmin
        Do
            xb1 = (xb - xmin) / wide
            gx1 = Math.Abs(w * xb1) + w0
            gy1 = Math.Abs(h * ybottom) + h0
            gx2 = Math.Abs(w * xb1) + w0
            gy2 = Math.Abs(h * ytop) + h0
            gr.DrawLine(p, gx1, gy1, gx2, gy2)
            xb += stepx
        Loop Until (xb > xmax)
        ' y軸の数字の表示
        xb2 = (xmin - xmin) / wide
        gxb = Math.Abs(w * xb2) + w0
        gr.DrawString(CStr(ymin), myf2, myb, gxb - 15, gy2 - 10)
        gr.DrawString(CStr(ymax), myf2, myb, gxb - 15, gy1 - 5)
        gr.DrawString("y", myf2, mybb, gxb, gy1 - 20)
        '座標軸
        p = New System.Drawing.Pen(System.Drawing.Color.Red, 1)
        If xmax >= 0 And xmin <= 0 Then
            xb1 = (0 - xmin) / wide
            gx1 = Math.Abs(w * xb1) + w0
            gy1 = Math.Abs(h * ybottom) + h0
            gx2 = Math.Abs(w * xb1) + w0
            gy2 = Math.Abs(h * ytop) + h0
            gr.DrawLine(p, gx1, gy1, gx2, gy2)
            If xmax <> 0 And xmin <> 0 Then
                gr.DrawString("0", myf2, myb, gx1, gy2)
            End If
        End If
        If ymax >= 0 And ymin <= 0 Then
            yb1 = (0 + ymax) / high
            gx1 = Math.Abs(w * x3) + w0
            gy1 = Math.Abs(h * yb1) + h0
            gx2 = Math.Abs(w * x4) + w0
            gy2 = Math.Abs(h * yb1) + h0
            gr.DrawLine(p, gx1, gy1, gx2, gy2)
            If ymax <> 0 And ymin <> 0 Then
                gr.DrawString("0", myf2, myb, gx1 - 15, gy2 - 10)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clears PictureBox1 and draws a gray grid, end labels and red zero axes for Gdata, and sets
    ''' xmin, xmax, ymin, ymax, wide and high for the curve drawers. Tick steps are powers of ten,
    ''' or five times a power of ten when that gives too few ticks, and each axis end is pushed
    ''' outward to a whole step.
    ''' </summary>
    Private Sub GraphPictureFrame()
        Dim p As System.Drawing.Pen, gr As System.Drawing.Graphics
        Dim myf2 As System.Drawing.Font
        Dim myb As System.Drawing.SolidBrush
        Dim mybb As System.Drawing.SolidBrush
        Dim i, ndiff As Integer
        ' These locals hide the form fields, so this routine's layout values do not reach
        ' GraphPictureSol; that routine sets the fields itself with the same formulas.
        Dim h0, w0, h, w As Integer
        Dim stepx, stepy As Double
        Dim x3, x4, xb, xb1, xb2 As Double
        Dim yb, yb1, yb2, ybottom, ytop As Double
        Dim gx1, gx2, gy1, gy2, gyb, gxb As Integer

        '描画設定
        p = New System.Drawing.Pen(System.Drawing.Color.Gray, 1)
        myf2 = New System.Drawing.Font("Arial", 8)
        myb = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        mybb = New System.Drawing.SolidBrush(System.Drawing.Color.Magenta)
        gr = PictureBox1.CreateGraphics
        PictureBox1.Refresh()
        'グラフの枠の大きさを決める定数
        h0 = 20
        w0 = 20
        h = PictureBox1.Height - 2 * h0
        w = PictureBox1.Width - 2 * w0

        ' グラフの最大値・最小値を調べる。
        valmax_x = Gdata(1).x
        valmin_x = Gdata(1).x
        valmax_y = Gdata(1).y
        valmin_y = Gdata(1).y
        For i = 2 To ng + 1
            ' 最大値
            If valmax_x < Gdata(i).x Then
                valmax_x = Gdata(i).x
            End If
            ' 最小値
            If valmin_x > Gdata(i).x Then
                valmin_x = Gdata(i).x
            End If
            ' 最大値
            If valmax_y < Gdata(i).y Then
                valmax_y = Gdata(i).y
            End If
            ' 最小値
            If valmin_y > Gdata(i).y Then
                valmin_y = Gdata(i).y
            End If
        Next i

        wide = valmax_x - valmin_x
        high = valmax_y - valmin_y
        ' A nearly flat curve, whose y range is under a tenth of the top value, would give a tiny
        ' scale; the range is widened to run from 0 to 1.5 times the top, or from 1.5 times the
        ' bottom up to 0 when the top is not positive.
        If System.Math.Abs(high) < System.Math.Abs(valmax_y / 10) Then

            If valmax_y > 0 Then
                valmax_y = 1.5 * valmax_y
                valmin_y = 0
                high = System.Math.Abs(1.5 * valmax_y)
            Else
                valmax_y = 0
                valmin_y = 1.5 * valmin_y
                high = System.Math.Abs(1.5 * valmin_y)
            End If

        End If

        'X軸の目盛幅
        stepx = 1
        ' Tries steps 1, 10, 100 and so on, or 0.1, 0.01 and so on, until the span holds between 1
        ' and 14 steps. Example: a span of 2 stops at step 1 with 2 steps.
        While (True)
            ndiff = Fix(wide / stepx)
            If ndiff >= 3 And ndiff <= 14 Then
                Exit While
            ElseIf ndiff >= 1 And ndiff < 3 Then
                Exit While
            Else
                If wide >= 1.5 Then
                    stepx = stepx * 10
                Else
                    stepx = stepx / 10
                End If
            End If
        End While

        '目盛の数が少ない場合は5を単位とする
        If (ndiff < 3 Or ndiff > 14) Then
            ' Fewer than 3 steps retries from 5 by powers of ten: span 2 gives 0 steps of 5, then
            ' 4 steps of 0.5, which is kept.
            stepx = 5
            While (True)
                ndiff = Fix(wide / stepx)
                If ndiff >= 3 And ndiff <= 14 Then
                    Exit While
                ElseIf ndiff >= 1 And ndiff < 3 Then
                    Exit While
                Else
                    If wide >= 15 Then
                        stepx = stepx * 10
                    Else
                        stepx = stepx / 10
                    End If
                End If
            End While
        End If
        ' Fix truncates toward zero, which moves each end outward by at most one step: min 0 and
        ' max 3 with step 1 give xmin -1 and xmax 4.
        xmin = stepx * Fix(((valmin_x - stepx) / stepx))
        xmax = stepx * Fix(((valmax_x + stepx) / stepx))
        wide = xmax - xmin
        'Y軸の目盛幅
        stepy = 1
        While (True)
            ndiff = Fix(high / stepy)
            If ndiff >= 3 And ndiff <= 14 Then
                Exit While
            ElseIf ndiff >= 1 And ndiff < 3 Then
                Exit While
            Else
                If high >= 1.5 Then
                    stepy = stepy * 10
                Else
                    stepy = stepy / 10
                End If
            End If
        End While
        '目盛の数が少ない場合は5を単位とする
        If (ndiff < 3 Or ndiff > 14) Then
            stepy = 5
            While (True)
                ndiff = Fix(high / stepy)
                If ndiff >= 3 And ndiff <= 14 Then
                    Exit While
                ElseIf ndiff >= 1 And ndiff < 3 Then
                    Exit While
                Else
                    If high >= 15 Then
                        stepy = stepy * 10
                    Else
                        stepy = stepy / 10
                    End If
                End If
            End While
        End If
        ymin = stepy * Fix(((valmin_y - stepy) / stepy))
        ymax = stepy * Fix(((valmax_y + stepy) / stepy))
        high = ymax - ymin

        '横の目盛線
        x3 = (xmin - xmin) / wide
        x4 = (xmax - xmin) / wide
        yb = ymin
        ' Horizontal lines run from ymin upward every stepy; y is flipped so ymax sits at the top
        ' margin.
        Do
            yb1 = (-yb + ymax) / high
            gx1 = Math.Abs(w * x3) + w0
            gy1 = Math.Abs(h * yb1) + h0
            gx2 = Math.Abs(w * x4) + w0
            gy2 = Math.Abs(h * yb1) + h0
            gr.DrawLine(p, gx1, gy1, gx2, gy2)
            yb += stepy
        Loop Until (yb > ymax)
        ' x軸の数字の表示
        yb2 = (-ymin + ymax) / high
        ' Only the end values are labelled on each axis, placed from the pixel positions of the
        ' last line drawn.
        gyb = Math.Abs(h * yb2) + h0
        gr.DrawString(CStr(xmin), myf2, myb, gx1 - 5, gyb)
        gr.DrawString(CStr(xmax), myf2, myb, gx2 - 12, gyb)
        gr.DrawString("x", myf2, mybb, gx2 + 5, gyb - 5)
        '縦の目盛線
        ybottom = (ymin - ymin) / high
        ytop = (ymax - ymin) / high
        xb = xmin
        Do
            xb1 = (xb - xmin) / wide
            gx1 = Math.Abs(w * xb1) + w0
            gy1 = Math.Abs(h * ybottom) + h0
            gx2 = Math.Abs(w * xb1) + w0
            gy2 = Math.Abs(h * ytop) + h0
            gr.DrawLine(p, gx1, gy1, gx2, gy2)
            xb += stepx
        Loop Until (xb > xmax)
        ' y軸の数字の表示
        xb2 = (xmin - xmin) / wide
        gxb = Math.Abs(w * xb2) + w0
        gr.DrawString(CStr(ymin), myf2, myb, gxb - 15, gy2 - 10)
        gr.DrawString(CStr(ymax), myf2, myb, gxb - 15, gy1 - 5)
        gr.DrawString("y", myf2, mybb, gxb, gy1 - 20)
        '座標軸
        p = New System.Drawing.Pen(System.Drawing.Color.Red, 1)
        ' The red vertical axis appears only when x=0 lies in the range and the horizontal one
        ' only when y=0 does; a 0 label is added unless zero is already an end value.
        If xmax >= 0 And xmin <= 0 Then
            xb1 = (0 - xmin) / wide
            gx1 = Math.Abs(w * xb1) + w0
            gy1 = Math.Abs(h * ybottom) + h0
            gx2 = Math.Abs(w * xb1) + w0
            gy2 = Math.Abs(h * ytop) + h0
            gr.DrawLine(p, gx1, gy1, gx2, gy2)
            If xmax <> 0 And xmin <> 0 Then
                gr.DrawString("0", myf2, myb, gx1, gy2)
            End If
        End If
        If ymax >= 0 And ymin <= 0 Then
            yb1 = (0 + ymax) / high
            gx1 = Math.Abs(w * x3) + w0
            gy1 = Math.Abs(h * yb1) + h0
            gx2 = Math.Abs(w * x4) + w0
            gy2 = Math.Abs(h * yb1) + h0
            gr.DrawLine(p, gx1, gy1, gx2, gy2)
            If ymax <> 0 And ymin <> 0 Then
                gr.DrawString("0", myf2, myb, gx1 - 15, gy2 - 10)
            End If
        End If

    End Sub
    Private Sub Check2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check2.CheckedChanged

    End Sub
    ''' <summary>
    ''' Unlike the sign-flipping check boxes, this sets FlagRound straight from Checked.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            FlagRound = 1
        Else
            FlagRound = -1
        End If
    End Sub
End Class
