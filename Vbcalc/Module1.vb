''' <summary>
''' Parses, converts and evaluates the formulas of a calculator, and holds the global state the rest
''' of the program reads. Analize splits the input into a function heading and a body. The Analize*
''' routines lift every integ, sgm and repeat call into IntegTable and leave only its index.
''' FormulaAnalize tokenizes the body into FormTable(fmn), and PolishTransfer reorders the tokens
''' into postfix in Box, BoxState and BoxValue. The *Transfer routines replace each lifted call with
''' its computed value, and PolishEvalution runs the postfix on a value stack, calling Calculation
''' for each operator or function. User functions live in matching slots of FormTable and FuncTable
''' indexed by fmn, and errors are reported through UserError plus FlagError = 1, which callers test
''' after each step.
''' </summary>
Module Module1
    ''' <summary>
    ''' One tokenized formula. Fname holds each token's text and State its kind: 0 bracket, 1
    ''' one-argument function or !, 2 binary operator or two-argument function, 3 operand, 4 comma,
    ''' 5 and above a call with State-4 arguments, and 100 for a free name in Table from
    ''' IfParameterAnalize. Value holds the token's priority for the postfix conversion, where
    ''' smaller binds tighter, and n is the count of tokens in slots 1..n.
    ''' </summary>
    Public Structure FormulaTable
        Dim Fname() As String
        Dim State() As Integer
        Dim Value() As Integer
        Dim n As Integer
        ''' <summary>
        ''' Allocates the three token arrays with indices 0..Nsize. Several routines instead
        ''' allocate them with ReDim Preserve loops before use, which gives the same sizes.
        ''' </summary>
        Public Sub Initialize()
            ReDim Fname(Nsize)
            ReDim State(Nsize)
            ReDim Value(Nsize)
        End Sub
    End Structure
    ''' <summary>
    ''' Name and parameter list of one user function; the entry at index fmn pairs with
    ''' FormTable(fmn). para(1..npara) holds the parameter names in declaration order, or, for a
    ''' generated name, the free names in the order AutoFunctionName met them.
    ''' </summary>
    Public Structure FunctionTable
        Dim Fname As String
        Dim npara As Integer
        Dim para() As String
        Public Sub Initialize()
            ReDim para(Isize)
        End Sub
    End Structure
    ''' <summary>
    ''' Records, during one sgm calculation, each outer name that SgmaCalculation fixed to a number,
    ''' so that SgmaTransfer can put the same number into the enclosing formula. Entries
    ''' 1..nVarConst are used; flag becomes 1 once an entry exists and is reset to -1 before each
    ''' fresh sgm calculation.
    ''' </summary>
    Public Structure VarConstTable
        Dim VarString() As Object
        Dim ConstString() As Object
        Dim State() As Integer
        Dim Value() As Integer
        Dim flag As Integer
        Public Sub Initialize()
            ReDim VarString(Isize)
            ReDim ConstString(Isize)
            ReDim State(Isize)
            ReDim Value(Isize)
        End Sub
    End Structure
    ''' <summary>
    ''' FormTable and FuncTable each have Msize+1 slots indexed by fmn, and several routines
    ''' allocate the arrays of every slot up to this bound.
    ''' </summary>
    Public Const Msize As Integer = 500
    ''' <summary>
    ''' Capacity of one tokenized formula and of the shared arrays Box, Boox, Link and their
    ''' companions; FormulaAnalize reports error 10 when a formula would need more tokens.
    ''' </summary>
    Public Const Nsize As Integer = 1000
    ''' <summary>
    ''' Shared limit on the integ, sgm and repeat entries in IntegTable (error 25 beyond it) and on
    ''' the names SgmaCalculation records in VarConst (error 5).
    ''' </summary>
    Public Const Psize As Integer = 50
    ''' <summary>
    ''' Upper index of each function's parameter array and of VarConst's arrays; FunctionAnalize
    ''' reports error 5 when a heading declares more parameters than this.
    ''' </summary>
    Public Const Isize As Integer = 50
    ''' <summary>
    ''' Largest sample index DataRecord stores; samples with a higher index are dropped.
    ''' </summary>
    Public Const Rsize As Integer = 500000
    Public Const Fsize As Integer = 2
    ''' <summary>
    ''' Sizes the Bessel work array ypa in Calculation (indices 0..Esize) and, divided by 20, the
    ''' coefficient array t (indices 0..10).
    ''' </summary>
    Public Const Esize As Integer = 200
    Public Const Asize As Integer = 5000
    Public Const Bsize As Integer = 200
    ''' <summary>
    ''' Full input line before Analize splits it. FuncMoji receives the heading left of the first =
    ''' and FormMoji the body, which the parsing routines read and rewrite in place.
    ''' </summary>
    Public FCmoji As String
    Public FuncMoji As String
    Public FormMoji As String
    ''' <summary>
    ''' Index of the formula/function slot currently being analysed or evaluated. Calls can reach
    ''' user functions only in slots 1..fmn-1, so a function may use those defined before it.
    ''' </summary>
    Public fmn As Integer
    Public n_sp As Integer
    ''' <summary>
    ''' Current value of the free variable. PolishEvalution substitutes it for unresolved names in
    ''' graph, integ, sgm, repeat and If-condition evaluation, and the loops of IntegCalculation,
    ''' SgmaCalculation and RepeatCalculation step it.
    ''' </summary>
    Public valx As Double
    Public Umsg As String
    ''' <summary>
    ''' Set to 1 by any step that reports an error, and callers test it after each step and stop on
    ''' 1. Calculation, PolishEvalution, FormulaAnalize and others reset it to 0 on entry, so it
    ''' reflects only the most recent step.
    ''' </summary>
    Public FlagError As Integer
    ''' <summary>
    ''' When 1, PolishEvalution gives free names the value valx and CheckName skips its duplicate
    ''' test; SgmaCalculation uses valx for outer names when it is positive. Initialize sets it to
    ''' -1.
    ''' </summary>
    Public FlagGraph As Integer
    Public ng As Integer
    Public Const pi As Double = 3.14159265358979
    Public Const E As Double = 2.71828182845905
    ''' <summary>
    ''' Token list per slot, written by FormulaAnalize at index fmn and read by PolishTransfer,
    ''' AutoFunctionName, CheckParameter, ErrorSyntax and the user-function path of Calculation.
    ''' </summary>
    Public FormTable(Msize) As FormulaTable
    ''' <summary>
    ''' Token list for prompt answers and If conditions, filled by InputAnalize or
    ''' IfParameterAnalize. Its n is -1 after InputAnalize rejects the text.
    ''' </summary>
    Public Table As FormulaTable
    ''' <summary>
    ''' Postfix program shared by PolishTransfer (writer), the *Transfer routines (rewriters) and
    ''' PolishEvalution (reader); BoxState and BoxValue hold each entry's State and Value. Nested
    ''' evaluations overwrite these arrays, so routines that evaluate repeatedly keep a local copy
    ''' and reload it before every PolishEvalution.
    ''' </summary>
    Public Box(Nsize) As Object
    Public BoxState(Nsize), BoxValue(Nsize) As Integer
    ''' <summary>
    ''' Function heading per slot, paired with FormTable at the same index.
    ''' </summary>
    Public FuncTable(Msize) As FunctionTable
    ''' <summary>
    ''' For each postfix operand, the index of the first earlier operand with identical text, or 0.
    ''' LinkInfomation builds it so that a name answered once at a prompt is reused for its repeats.
    ''' </summary>
    Public Link(Nsize) As Integer
    ''' <summary>
    ''' Postfix form of Table, written by InputTransfer and read by InputEvalution. It is separate
    ''' from Box, so evaluating a prompt answer in the middle of PolishEvalution leaves Box as it
    ''' was.
    ''' </summary>
    Public Boox(Nsize) As Object
    Public BooxState(Nsize), BooxValue(Nsize) As Integer
    Public val_min, val_max As Object
    ''' <summary>
    ''' Set to 0 by the error handlers of IntegCalculation, SgmaCalculation and RepeatCalculation.
    ''' </summary>
    Public FlagParameter As Integer
    Public FlagSelect As Integer
    ''' <summary>
    ''' Abort request polled after Application.DoEvents in the integ, sgm and repeat loops; at 1
    ''' those loops return fail, and their error handlers set it to 1 themselves. While it is 1,
    ''' PolishEvalution neither prompts for nor assigns free names.
    ''' </summary>
    Public FlagEvent As Integer
    ''' <summary>
    ''' When 0, CheckFunction classifies integ and sgm as four-argument calls (State 8) and repeat
    ''' as five-argument (9), and ErrorSyntax forces repeat to 8. Otherwise all three are
    ''' one-argument functions whose argument is their IntegTable index.
    ''' </summary>
    Public flagInit As Integer
    Public Structure GraphTable
        Dim x As Double
        Dim y As Double
        Dim z As Double
    End Structure
    ''' <summary>
    ''' One integ, sgm or repeat call lifted out of a formula. Form is the inner formula text and
    ''' Smin and Smax are the bounds. Sn is the interval count for integ, the index variable for
    ''' sgm, or the step for repeat, and Scalc is repeat's accumulation operator. flag &gt; 0 means
    ''' Value already holds the result, which the *Transfer routines reuse; Initialize sets every
    ''' flag to -1.
    ''' </summary>
    Public Structure IntegrationTable
        Dim Form As String
        Dim Smin As String
        Dim Smax As String
        Dim Sn As String
        Dim Scalc As String
        Dim flag As Integer
        Dim Value As Double
    End Structure
    ''' <summary>
    ''' Number of IntegTable entries in use. AnalizeIntegration resets it and AnalizeSgma and
    ''' AnalizeRepeat keep appending, so within one pass the three must run in that order.
    ''' </summary>
    Public nInteg As Integer
    ''' <summary>
    ''' 1 while IntegTransfer or SgmaTransfer runs, which makes PolishEvalution give free names the
    ''' value valx; -1 otherwise.
    ''' </summary>
    Public FlagInteg As Integer
    ''' <summary>
    ''' 1 while RepeatTransfer runs, with the same effect on free names as FlagInteg.
    ''' </summary>
    Public FlagRepeat As Integer
    Public IntegTable(Psize) As IntegrationTable
    Public VarConst As VarConstTable
    ''' <summary>
    ''' Count of VarConst entries filled by the current sgm calculation.
    ''' </summary>
    Public nVarConst As Integer
    Public FlagDiff As Integer
    Public total As Double
    ''' <summary>
    ''' At -1, IntegTransfer, SgmaTransfer and RepeatTransfer return their input length unchanged
    ''' and calculate nothing.
    ''' </summary>
    Public FlagRegist As Integer
    Public FlagTimer As Integer
    Public alph, beta As Double
    Public XLength, YLength, ZLength As Double
    Public AngleX As Object
    Public AngleY As Double
    Public MatData(Bsize, Asize) As Double
    Public g As Graphics
    Public mypen As Pen
    Public myFont As Font
    Public myBrush As SolidBrush
    Public myBrush2 As SolidBrush
    Public SystemPaletteFlag As Integer
    Public ColorFlag As Integer
    Public Color256_16Flag As Integer
    Public PaletteFlag As Integer
    Public Const RASTERCAPS As Integer = 38
    Public Const RC_PALETTE As Integer = 256
    Public Const SIZEPALETTE As Integer = 104
    Public Const VBM_GETPALETTE As Integer = 4124
    Public Const CF_PALETTE As Integer = 9
    Public Const PC_RESERVED As Integer = 1
    Public Structure LOGPALETTE
        Dim Version As Integer
        Dim NumEntry As Integer
        Dim PalEntry() As PALETTEENTRY
        Public Sub Initialize()
            ReDim PalEntry(1)
        End Sub
    End Structure
    Public Structure PALETTEENTRY
        Dim Red As Byte
        Dim Green As Byte
        Dim Blue As Byte
        Dim Flags As Byte
    End Structure
    Public Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure
    ''' <summary>
    ''' Win32 call that moves, resizes or reorders a window; the SWP_ values below are its flag bits
    ''' and the HWND_ values its insert-after handles.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Const SRCCOPY As Integer = &HCC0020
    Public Const SRCAND As Integer = &H8800C6
    Public PalSize As Integer
    Public hPal As Integer
    Public hPalNew As Integer
    Public hWndDeskTop As Integer
    Public hDCDeskTop As Integer
    Public pal() As PALETTEENTRY
    Public lplgpal As LOGPALETTE
    Public RedFlag As Integer
    Public GreenFlag As Integer
    Public BlueFlag As Integer
    Public YellowFlag As Integer
    Public RGBFlag As Integer
    Public MatFlag As Integer
    ''' <summary>
    ''' Recorded samples: Xdata row 0 is the x value and rows 1 and 2 are two data values, with one
    ''' column per sample index, and n is the last index stored.
    ''' </summary>
    Public Structure RecType
        Dim n As Integer
        Dim m As Integer
        Dim top As Double
        Dim last As Double
        Dim Xdata(,) As Single
    End Structure
    Public record As RecType
    Public ReadFlag As Integer
    Public wavefrequency As Integer
    Public matDm, matDn As Integer
    Public TimeCount As Integer
    Public FlagEJ As Integer
    Public Const SWP_NOSIZE As Integer = 1
    Public Const SWP_NOMOVE As Integer = 2
    Public Const SWP_NOZORDER As Integer = 4
    Public Const SWP_NOREDRAW As Integer = 8
    Public Const SWP_NOACTIVATE As Integer = 16
    Public Const SWP_FRAMECHANGED As Integer = 32
    Public Const SWP_SHOWWINDOW As Integer = 64
    Public Const SWP_HIDEWINDOW As Integer = 128
    Public Const SWP_NOCOPYBITS As Integer = 256
    Public Const SWP_NOOWNERZORDER As Integer = 512
    Public Const HWND_TOP As Integer = 0
    Public Const HWND_BOTTOM As Integer = 1
    Public Const HWND_TOPMOST As Integer = -1
    Public Const HWND_NOTOPMOST As Integer = -2
    ''' <summary>
    ''' Initialize gives var the indices 0..Nsize \ 5, which is 0..200 with the present Nsize.
    ''' </summary>
    Public Structure ExpandType
        Dim var() As Double
        Dim jisu As Integer
        Public Sub Initialize()
            ReDim Me.var(Nsize \ 5)
        End Sub
    End Structure
    ''' <summary>
    ''' At 0 or 1, PolishEvalution gives every free name that value instead of prompting; Initialize
    ''' sets it to -1.
    ''' </summary>
    Public FlagExpand As Integer
    Public Structure DComplex
        Dim Re As Double
        Dim Im As Double
    End Structure
    Public Structure FactorType
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim pRoot1 As Integer
        Dim pRoot2 As Integer
    End Structure
    ''' <summary>
    ''' Condition text between the braces of an If formula, e.g. x&gt;0 in If{x&gt;0}sqr(x).
    ''' </summary>
    Public IfMoji As String
    ''' <summary>
    ''' 1 when the current formula is an If formula. The integ, sgm and repeat loops and
    ''' PolishEvalution then test points with IfCheck.
    ''' </summary>
    Public FlagIf As Integer
    ''' <summary>
    ''' Left side of the If comparison; Condition2 is the right side.
    ''' </summary>
    Public Condition1 As String
    Public Condition2 As String
    ''' <summary>
    ''' Comparison kind: 1 =, 2 &gt;, 3 &lt;, 4 &gt;=, 5 &lt;=, 6 not equal; IfCheck treats any
    ''' other value as an error.
    ''' </summary>
    Public IfCode As Integer
    ''' <summary>
    ''' 1 while IfCheck evaluates the two sides, which makes PolishEvalution give free names the
    ''' value valx.
    ''' </summary>
    Public FlagIfCond As Integer
    ''' <summary>
    ''' Last value entered at a prompt for the If variable; the count mode of RepeatCalculation
    ''' tests the condition with it.
    ''' </summary>
    Public valxif As Double
    ''' <summary>
    ''' -1 before a run. A tested point that fails sets it to 1 unless an earlier point already
    ''' passed, and a passing point sets it to 0. IfCalculation hides the result when it ends at 1.
    ''' </summary>
    Public FlagIfEffect As Integer
    ''' <summary>
    ''' Number of points that passed the condition; If formulas read it through the name ifCount.
    ''' </summary>
    Public IfCount As Integer
    ''' <summary>
    ''' The one free name of the If condition; InVar is the index variable of an sgm in the formula,
    ''' which must match it.
    ''' </summary>
    Public IfVar As String
    Public InVar As String
    '////////////////////////////////////////////////////////////
    '数式の分析
    '////////////////////////////////////////////////////////////
    Public Sub Analize()
        ' Splits FCmoji at its first = into FuncMoji (heading) and FormMoji (body), and sets
        ' FlagIf to 1 for an If formula or -1 for a misplaced If. Example: f(x)=x^2+1 gives
        ' FuncMoji f(x) and FormMoji x^2+1. Plain x^2+1 gives an empty FuncMoji, which
        ' FunctionAnalize later replaces with a generated name.
        Dim p, i, m As Integer
        Dim moji As String
        On Error GoTo Dialog

        FlagIf = 0
        ' CompareMethod.Text lets the search match any capitalisation; the comparison of the two
        ' characters found there with If then decides whether the match counts.
        p = InStr(1, FCmoji, "If", CompareMethod.Text)
        If p > 0 Then
            moji = Mid(FCmoji, p, 2)
            If moji = "If" Then
                ' An If at the very start makes the whole text the If formula, with no heading.
                If p = 1 Then
                    FuncMoji = ""
                    FormMoji = FCmoji
                    FlagIf = 1
                    Exit Sub
                ElseIf p > 1 Then
                    ' With a heading, both halves are trimmed and the body must itself begin with
                    ' If; otherwise error 58 is reported and FlagIf becomes -1.
                    m = Len(FCmoji)
                    For i = 1 To m
                        moji = Mid(FCmoji, i, 1)
                        If moji = "=" Then
                            FuncMoji = Trim$(Mid$(FCmoji, 1, i - 1))
                            FormMoji = Trim$(Mid$(FCmoji, i + 1, m - i))
                            Exit For
                        End If
                    Next
                    p = InStr(1, FormMoji, "If", CompareMethod.Text)
                    If p = 1 Then
                        FlagIf = 1
                    Else
                        UserError(58)
                        FlagIf = -1
                    End If
                    Exit Sub
                End If
            End If
        End If
        ' Without If the halves are not trimmed, and with no = at all the whole text becomes the
        ' body.
        m = Len(FCmoji)
        For i = 1 To m
            moji = Mid(FCmoji, i, 1)
            If moji = "=" Then
                FuncMoji = Mid$(FCmoji, 1, i - 1)
                FormMoji = Mid$(FCmoji, i + 1, m - i)
                GoTo aaa
            End If
        Next
        FuncMoji = ""
        FormMoji = FCmoji

aaa:
        Exit Sub
' Any run-time error closes the files opened with FileOpen and ends the routine.
Dialog:
        FileClose()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '積分だけの場合の関数パラメータを抽出
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function AnalizeIntegration() As Integer
        ' Lifts every integ(form, min, max, n) call in FormMoji into a new IntegTable entry and
        ' rewrites the call as integ(index). Returns 0 when FormMoji holds no integ, 1 after
        ' lifting all of them, and -1 after reporting error 22, 25 or 26. Example:
        ' 2*integ(x^2,0,1,10) becomes 2*integ(1), with Form x^2, Smin 0, Smax 1 and Sn 10.
        Dim sp, i, j, m, k As Integer
        Dim moji1, left, right, moji As String
        Dim list, sp1 As Integer
        Dim lp, rp As Integer
        On Error GoTo Dialog
        '--------------------------------------------
        nInteg = 0
        sp = 1
        ' A first search separates the no-integ result 0 from the loop, whose own failed search
        ' means every call is done and returns 1.
        i = InStr(sp, FormMoji, "integ", CompareMethod.Binary)
        If i = 0 Then
            AnalizeIntegration = 0
            Exit Function
        End If
        sp = 1
        Do
            i = InStr(sp, FormMoji, "integ", CompareMethod.Binary)
            If i = 0 Then
                AnalizeIntegration = 1
                Exit Function
            End If
            m = Len(FormMoji)
            ' Moves past the five letters of integ; the next character must be ( or the text is a
            ' syntax error.
            i = i + 5
            If i > m Then
                UserError(22)
                FlagError = 1
                AnalizeIntegration = -1
                Exit Function
            End If
            moji = Mid$(FormMoji, i, 1)
            If moji = "(" Then
                lp = i + 1
                ' k is the bracket depth, and the scan stops on the ) that brings it back to 0, so
                ' nested brackets as in integ(sin(x),0,1,4) stay inside the call. Running off the
                ' end of the text means the call is unclosed (error 22).
                k = 1
                Do
                    i = i + 1
                    If i > m Then
                        UserError(22)
                        FlagError = 1
                        AnalizeIntegration = -1
                        Exit Function
                    End If
                    moji = Mid(FormMoji, i, 1)
                    Select Case moji
                        Case "("
                            k = k + 1
                        Case ")"
                            k = k - 1
                    End Select
                Loop While k <> 0
                ' lp and rp now mark the first and last characters of the argument text, without
                ' the brackets.
                rp = i - 1
            Else
                UserError(22)
                FlagError = 1
                AnalizeIntegration = -1
                Exit Function
            End If
            ' The counter is shared with sgm and repeat entries, so all three kinds together are
            ' limited to Psize.
            nInteg = nInteg + 1
            If nInteg > Psize Then
                UserError(25)
                FlagError = 1
                AnalizeIntegration = -1
                Exit Function
            End If
            ' moji1 is the argument list with both brackets, which SearchParameter needs to count
            ' top-level arguments; a count other than 4 sets FlagError through error 8.
            moji1 = Mid$(FormMoji, lp - 1, rp - lp + 3)
            SearchParameter(moji1, 4)
            ' Arguments are peeled from the right: the text after the last comma is Sn, then Smax,
            ' then Smin, and everything left of the third comma from the right becomes Form, so
            ' commas inside the inner formula remain in Form.
            i = rp
            list = 0
            sp1 = i
            Do
                moji = Mid$(FormMoji, i, 1)
                If moji = "," Then
                    list = list + 1
                    j = i + 1
                    Select Case list
                        Case 1
                            IntegTable(nInteg).Sn = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                        Case 2
                            IntegTable(nInteg).Smax = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                        Case 3
                            IntegTable(nInteg).Smin = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                            j = lp
                            IntegTable(nInteg).Form = Mid$(FormMoji, j, sp1 - j + 1)
                            Exit Do

                    End Select
                End If
                i = i - 1
            Loop While i >= lp

            ' Fewer than three commas means too few arguments for integ (error 26).
            If list < 3 Then
                UserError(26)
                FlagError = 1
                AnalizeIntegration = -1
                Exit Function
            End If

            ' Replaces the argument text with the entry number; LTrim drops the leading blank that
            ' Str gives positive numbers, so integ(1) rather than integ( 1).
            left = Mid$(FormMoji, 1, lp - 1)
            right = Mid$(FormMoji, rp + 1, m - rp)
            FormMoji = left & LTrim$(Str(nInteg)) & right

            ' The search resumes inside the rewritten call, which now holds only digits, so the
            ' next match is the following integ. The loop test uses the length before the rewrite.
            sp = lp
        Loop Until sp > m
        AnalizeIntegration = 1
        Exit Function
' Closes files and ends; the function value stays 0.
Dialog:
        FileClose()

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'シグマ関数の場合の関数パラメータを抽出
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function AnalizeSgma() As Integer
        ' Lifts sgm(form, min, max, index) calls the same way as AnalizeIntegration and returns 0,
        ' 1 or -1 likewise. nInteg is not reset here, so entries continue the numbering from the
        ' integ pass. Example: with one integ already lifted, sgm(k^2,1,3,k) becomes sgm(2), with
        ' Form k^2, Smin 1, Smax 3 and Sn k, the index variable.
        Dim sp, i, j, m, k As Integer
        Dim moji1, left, right, moji As String
        Dim list, sp1 As Integer
        Dim lp, rp As Integer
        On Error GoTo Dialog
        '--------------------------------------------
        sp = 1
        i = InStr(sp, FormMoji, "sgm", CompareMethod.Binary)
        If i = 0 Then
            AnalizeSgma = 0
            Exit Function
        End If
        sp = 1
        Do
            i = InStr(sp, FormMoji, "sgm", CompareMethod.Binary)
            If i = 0 Then
                AnalizeSgma = 1
                Exit Function
            End If
            m = Len(FormMoji)
            ' Moves past the three letters of sgm to the expected opening bracket.
            i = i + 3
            If i > m Then
                UserError(22)
                FlagError = 1
                AnalizeSgma = -1
                Exit Function
            End If
            moji = Mid$(FormMoji, i, 1)
            If moji = "(" Then
                lp = i + 1
                k = 1
                Do
                    i = i + 1
                    If i > m Then
                        UserError(22)
                        FlagError = 1
                        AnalizeSgma = -1
                        Exit Function
                    End If
                    moji = Mid(FormMoji, i, 1)
                    Select Case moji
                        Case "("
                            k = k + 1
                        Case ")"
                            k = k - 1
                    End Select
                Loop While k <> 0
                rp = i - 1
            Else
                UserError(22)
                FlagError = 1
                AnalizeSgma = -1
                Exit Function
            End If
            nInteg = nInteg + 1
            If nInteg > Psize Then
                UserError(25)
                FlagError = 1
                AnalizeSgma = -1
                Exit Function
            End If
            ' SearchParameter must find four top-level arguments here as well.
            moji1 = Mid$(FormMoji, lp - 1, rp - lp + 3)
            SearchParameter(moji1, 4)
            i = rp
            list = 0
            sp1 = i
            Do
                moji = Mid$(FormMoji, i, 1)
                If moji = "," Then
                    list = list + 1
                    j = i + 1
                    Select Case list
                        Case 1
                            ' For sgm the last argument is the name of the summation index, stored
                            ' in Sn.
                            IntegTable(nInteg).Sn = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                        Case 2
                            IntegTable(nInteg).Smax = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                        Case 3
                            IntegTable(nInteg).Smin = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                            j = lp
                            IntegTable(nInteg).Form = Mid$(FormMoji, j, sp1 - j + 1)
                            Exit Do
                    End Select
                End If
                i = i - 1
            Loop While i >= lp
            If list < 3 Then
                UserError(26)
                FlagError = 1
                AnalizeSgma = -1
                Exit Function
            End If

            left = Mid$(FormMoji, 1, lp - 1)
            right = Mid$(FormMoji, rp + 1, m - rp)
            ' After the rewrite only the entry number remains between the brackets, which
            ' PolishTransfer later places right before the sgm token in postfix.
            FormMoji = left & LTrim$(Str(nInteg)) & right

            sp = lp
        Loop Until sp > m
        AnalizeSgma = 1
        Exit Function
Dialog:
        FileClose()

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '繰り返し関数の場合の関数パラメータを抽出
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function AnalizeRepeat() As Integer
        ' Lifts repeat(form, min, max, step, op) calls, five arguments, continuing the numbering
        ' after the integ and sgm entries. Example: repeat(x,1,3,1,+) becomes repeat(n), with Form
        ' x, Smin 1, Smax 3, Sn 1 and Scalc +, and RepeatCalculation later adds x over 1, 2 and 3.
        Dim sp, i, j, m, k As Integer
        Dim moji1, left, right, moji As String
        Dim list, sp1 As Integer
        Dim lp, rp As Integer
        On Error GoTo Dialog
        '--------------------------------------------
        sp = 1
        i = InStr(sp, FormMoji, "repeat", CompareMethod.Binary)
        If i = 0 Then
            AnalizeRepeat = 0
            Exit Function
        End If
        sp = 1
        Do
            i = InStr(sp, FormMoji, "repeat", CompareMethod.Binary)
            If i = 0 Then
                AnalizeRepeat = 1
                Exit Function
            End If
            m = Len(FormMoji)
            ' Moves past the six letters of repeat.
            i = i + 6
            If i > m Then
                UserError(22)
                FlagError = 1
                AnalizeRepeat = -1
                Exit Function
            End If
            moji = Mid$(FormMoji, i, 1)
            If moji = "(" Then
                lp = i + 1
                k = 1
                Do
                    i = i + 1
                    If i > m Then
                        UserError(22)
                        FlagError = 1
                        AnalizeRepeat = -1
                        Exit Function
                    End If
                    moji = Mid(FormMoji, i, 1)
                    Select Case moji
                        Case "("
                            k = k + 1
                        Case ")"
                            k = k - 1
                    End Select
                Loop While k <> 0
                rp = i - 1
            Else
                UserError(22)
                FlagError = 1
                AnalizeRepeat = -1
                Exit Function
            End If
            nInteg = nInteg + 1
            If nInteg > Psize Then
                UserError(25)
                FlagError = 1
                AnalizeRepeat = -1
                Exit Function
            End If
            moji1 = Mid$(FormMoji, lp - 1, rp - lp + 3)
            ' Five top-level arguments are expected, so four commas separate them.
            SearchParameter(moji1, 5)
            i = rp
            list = 0
            sp1 = i
            Do
                moji = Mid$(FormMoji, i, 1)
                If moji = "," Then
                    list = list + 1
                    j = i + 1
                    Select Case list
                        Case 1
                            ' The rightmost argument is the accumulation operator, which goes to
                            ' Scalc; the step then goes to Sn.
                            IntegTable(nInteg).Scalc = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                        Case 2
                            IntegTable(nInteg).Sn = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                        Case 3
                            IntegTable(nInteg).Smax = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                        Case 4
                            IntegTable(nInteg).Smin = Mid$(FormMoji, j, sp1 - j + 1)
                            sp1 = i - 1
                            j = lp
                            IntegTable(nInteg).Form = Mid$(FormMoji, j, sp1 - j + 1)
                            Exit Do
                    End Select
                End If
                i = i - 1
            Loop While i >= lp
            ' Fewer than four commas is reported as a repeat parameter error (55).
            If list < 4 Then
                UserError(55)
                FlagError = 1
                AnalizeRepeat = -1
                Exit Function
            End If

            left = Mid$(FormMoji, 1, lp - 1)
            right = Mid$(FormMoji, rp + 1, m - rp)
            FormMoji = left & LTrim$(Str(nInteg)) & right

            sp = lp
        Loop Until sp > m
        AnalizeRepeat = 1
        Exit Function
Dialog:
        FileClose()

    End Function
    '//////////////////////////////////////////////////////////////////
    'ユーザ関数名を設定する。
    '//////////////////////////////////////////////////////////////////
    Public Sub AutoFunctionName()
        ' Fills FuncTable(fmn).para with the distinct free names of slot fmn in first-seen order
        ' and sets npara to their count. Free names are operand tokens (State 3) other than PI, E
        ' and numbers. Example: a*x+a yields para(1) = a, para(2) = x and npara 2. It supplies the
        ' parameters of a formula without a heading and finds the single variable of integ, sgm
        ' and repeat bodies.
        Dim i, j, m, k As Integer
        Dim ident(Nsize) As Integer
        Dim n_ident As Integer = 0
        ' Array members of structure elements start as Nothing, so each slot's arrays are
        ' allocated (ReDim Preserve keeps any contents) before indexing.
        For i = 1 To Msize
            ReDim Preserve FormTable(i).Fname(Nsize)
            ReDim Preserve FormTable(i).State(Nsize)
            ReDim Preserve FormTable(i).Value(Nsize)
        Next
        For i = 1 To Msize
            ReDim Preserve FuncTable(i).para(Isize)
        Next
        On Error GoTo Dialog

        m = FormTable(fmn).n
        For i = 1 To m
            ident(i) = 0
        Next
        ' ident(j) = -1 marks a later repeat of a name already collected, so each name enters para
        ' once.
        For i = 1 To m
            If (FormTable(fmn).State(i) = 3) And (ident(i) = 0) Then
                Dim alpha As Object = FormTable(fmn).Fname(i)
                If alpha <> "PI" And alpha <> "E" Then
                    If Not IsNumeric(alpha) Then
                        For j = i + 1 To m
                            If (FormTable(fmn).State(i) = 3) And (ident(j) = 0) Then
                                k = StrComp(FormTable(fmn).Fname(i), FormTable(fmn).Fname(j), CompareMethod.Binary)
                                If k = 0 Then
                                    ident(j) = -1
                                End If
                            End If
                        Next
                        n_ident = n_ident + 1
                        ' Parameters are numbered from 1 in the order the names first occur in the
                        ' token list.
                        FuncTable(fmn).para(n_ident) = FormTable(fmn).Fname(i)
                    End If
                End If
            End If
        Next
        FuncTable(fmn).npara = n_ident
        Exit Sub
Dialog:
        FileClose()
    End Sub

    '//////////////////////////////////////////////////////////////////
    '数式を計算する。
    '//////////////////////////////////////////////////////////////////
    Public Function Calculation(ByRef code As Object, ByRef q() As Double, ByVal sp As Integer, ByVal np As Integer) As Double
        ' Applies one operator or function to operands in q. a is q(sp), the last one pushed, and
        ' b is q(sp-1) when np > 1, so b is the left operand of a binary operator. Built-in names
        ' are computed directly; any other code is searched among user functions in slots 1..fmn-1
        ' with np parameters and evaluated by re-running the full pipeline on its tokens with
        ' q(1..np) as arguments. On a domain error it reports the code, sets FlagError and returns
        ' 0, which is Nothing as a Double.
        Dim i, j, m, jj, st As Integer
        Dim fi, fj, m1 As Integer
        Dim a, b, c, d, s, t3, t4, fac, cons, xjt, xxx1, jt As Double
        Dim t(Esize \ 20) As Double
        Dim ajs(7), bjs(7), ajy(7), bjy(7) As Double
        Dim ypa(Esize) As Double
        Dim tmp3(Nsize) As Object
        Dim tmp5(Nsize), tmp6(Nsize), tmp7(Nsize) As Integer
        Dim yn, ypri, jn, jprim As Double
        Dim jsn, ysn, jsp, ysp As Double
        Dim tiny, eulerconst, pio As Double
        Dim moji1, msg As String
        Dim ie As Integer = 0

        a = q(sp)
        If np > 1 Then b = q(sp - 1)
        On Error GoTo Dialog
        FlagError = 0
        Select Case code
            Case "+"
                c = a + b
            ' Stack 7, 2 gives b - a = 7 - 2 = 5; division likewise computes b / a, and a zero
            ' divisor is error 11.
            Case "-"
                c = b - a
            Case "*"
                c = a * b
            Case "/"
                If a = 0 Then
                    UserError(11)
                    FlagError = 1
                    Return Nothing
                End If
                c = b / a
            ' A zero exponent gives 1 even for base 0, because it is tested before the zero base,
            ' which gives 0. Whole exponents multiply b by itself |a| times and take the
            ' reciprocal when negative, e.g. 2^-3 = 1/8. Other exponents use exp(a·ln b), which
            ' needs b > 0 (error 14).
            Case "^"
                If a = 0 Then
                    c = 1
                ElseIf b = 0 Then
                    c = 0
                Else
                    If a - Fix(a) = 0 Then
                        If a < 0 Then
                            fac = -a
                        Else
                            fac = a
                        End If
                        m = Fix(fac)
                        c = 1
                        For i = 1 To m
                            c = c * b
                        Next
                        If a < 0 Then
                            c = 1 / c
                        End If
                    Else
                        If b <= 0 Then
                            UserError(14)
                            FlagError = 1
                            Return Nothing
                        End If
                        c = Math.Exp(a * Math.Log(b))
                    End If
                End If
            Case "abs"
                If a < 0 Then
                    c = -a
                Else
                    c = a
                End If
            ' Negative arguments to sqr are error 12.
            Case "sqr"
                If a < 0 Then
                    UserError(12)
                    FlagError = 1
                    Return Nothing
                End If
                c = Math.Sqrt(a)
            Case "sin"
                c = Math.Sin(a)
            Case "cos"
                c = Math.Cos(a)
            Case "tan"
                c = Math.Tan(a)
            Case "exp"
                c = Math.Exp(a)
            ' ln and log both reject a <= 0 with error 13; log divides by ln 10, so log(1000) = 3.
            Case "ln"
                If a <= 0 Then
                    UserError(13)
                    FlagError = 1
                    Return Nothing
                End If
                c = Math.Log(a)
            Case "log"
                If a <= 0 Then
                    UserError(13)
                    FlagError = 1
                    Return Nothing
                End If
                c = Math.Log(a) / Math.Log(10)
            ' The hyperbolic functions are built from Math.Exp: sinh = (e^a - e^-a)/2, cosh = (e^a
            ' + e^-a)/2, and tanh is their ratio.
            Case "sinh"
                c = (Math.Exp(a) - Math.Exp(-a)) / 2
            Case "cosh"
                c = (Math.Exp(a) + Math.Exp(-a)) / 2
            Case "tanh"
                c = (Math.Exp(a) - Math.Exp(-a)) / (Math.Exp(a) + Math.Exp(-a))
            ' asin rejects |a| > 1 (error 15). It evaluates a fixed seven-term polynomial in |a|,
            ' multiplies it by sqrt(1-|a|), subtracts the product from pi/2 and restores the sign
            ' of a. At |a| = 1 the square root is 0, so asin(1) = pi/2 exactly.
            Case "asin"
                If a > 1 Or a < -1 Then
                    UserError(15)
                    FlagError = 1
                    Return Nothing
                End If
                t(0) = 1.570796305
                t(1) = -0.2145988016
                t(2) = 0.0889789874
                t(3) = -0.0501743046
                t(4) = 0.030891881
                t(5) = -0.0170881256
                t(6) = 0.0066700901
                t(7) = -0.0012624911
                cons = Math.Abs(a)
                c = t(0)
                xjt = 1
                For i = 1 To 7
                    xjt = xjt * cons
                    c = c + t(i) * xjt
                Next
                c = (pi / 2) - Math.Sqrt(1 - cons) * c
                If a < 0 Then
                    c = -c
                End If
            ' acos repeats the asin computation on |a| and takes pi/2 minus it, then pi minus that
            ' for negative a. For acos(-1) the asin part is pi/2, c becomes 0 and the result is
            ' pi.
            Case "acos"
                If a > 1 Or a < -1 Then
                    UserError(15)
                    FlagError = 1
                    Return Nothing
                End If
                t(0) = 1.570796305
                t(1) = -0.2145988016
                t(2) = 0.0889789874
                t(3) = -0.0501743046
                t(4) = 0.030891881
                t(5) = -0.0170881256
                t(6) = 0.0066700901
                t(7) = -0.0012624911
                cons = Math.Abs(a)
                c = t(0)
                xjt = 1
                For i = 1 To 7
                    xjt = xjt * cons
                    c = c + t(i) * xjt
                Next
                c = (pi / 2) - Math.Sqrt(1 - cons) * c
                c = (pi / 2) - c
                If a < 0 Then
                    c = pi - c
                End If
            Case "atan"
                c = Math.Atan(a)
            ' perm rounds both arguments with CInt and multiplies fi down to fi-fj+1 in Integer
            ' arithmetic: perm(5,2) = 5·4 = 20. When fj is 0 the loop does not run and the result
            ' is 1.
            Case "perm"
                fi = CInt(b)
                fj = CInt(a)
                m = 1
                For i = fi To fi - fj + 1 Step -1
                    m = m * i
                Next
                c = m
            ' comb divides the same product by fj!: comb(5,2) = 20/2 = 10.
            Case "comb"
                fi = CInt(b)
                fj = CInt(a)
                m = 1
                For i = fi To fi - fj + 1 Step -1
                    m = m * i
                Next
                m1 = 1
                For i = 1 To fj
                    m1 = m1 * i
                Next
                c = m / m1
            ' power(b, a) computes exp(a·ln b) with no domain test: power(2,3) = 8.
            Case "power"
                c = Math.Exp(a * Math.Log(b))
            ' ! rounds its operand with CInt and multiplies 1..fi as Integer: 5! = 120, and 0!
            ' gives 1 because the loop does not run.
            Case "!"
                fi = CInt(a)
                m = 1
                For i = 1 To fi
                    m = m * i
                Next
                c = m
            ' random uses its argument only to decide reseeding: a value of 0 or more reseeds from
            ' the system timer before Rnd draws a value in [0, 1).
            Case "random"
                If a >= 0 Then
                    Randomize()
                End If
                c = Rnd()
            ' erf rejects negative arguments (error 16). It scales a by sqrt 2, forms c = 1 plus
            ' the sum of t(i)·a^i for i = 1..6, takes 1 - 0.5/c^16 and maps it to 2c - 1. For a =
            ' 0, c = 1, then 0.5, then 0.
            Case "erf"
                If a < 0 Then
                    UserError(16)
                    FlagError = 1
                    Return Nothing
                End If
                t(1) = 0.049867347
                t(2) = 0.0211410061
                t(3) = 0.0032776263
                t(4) = 0.0000380036
                t(5) = 0.0000488966
                t(6) = 0.000005383
                a = Math.Sqrt(2) * a
                xjt = 1
                c = 1
                For i = 1 To 6
                    xjt = xjt * a
                    c = c + t(i) * xjt
                Next
                c = 1 - 0.5 / (c ^ 16)
                c = (2 * c) - 1
            ' Jn takes its order from b, rounded, and its argument from a; a must lie in [0, 100]
            ' and the order must be at most 100, else error 16.
            Case "Jn"
                tiny = 1.0E-20
                fi = CInt(b)
                If a < 0 Or a > 100 Or fi > 100 Then
                    UserError(16)
                    FlagError = 1
                    Return Nothing
                End If
                ' For a < 0.0001 it uses the leading term (a/2)^n / n!. Order 0 gives 1, and a at
                ' or below tiny gives 0; for order 1 with a = 0.00005 the result is 0.000025.
                If a < 0.0001 Then
                    If fi = 0 Then
                        c = 1
                    ElseIf a <= tiny Then
                        c = 0
                    Else
                        jn = 0.5 * a
                        c = 1
                        For i = 1 To fi
                            jprim = jn / i
                            c = c * jprim
                        Next
                    End If
                Else
                    ' Otherwise m, the starting order of a downward recurrence, grows with a and
                    ' is rounded on assignment to Integer. a = 0.5 gives 9.5, rounded to 10; a = 2
                    ' gives 14; a = 100 gives 146, inside ypa's range. If m is below the requested
                    ' order the result is error 16.
                    If a < 0.1 Then
                        m = 5
                    ElseIf a < 1.0 Then
                        m = 7 * a + 6
                    ElseIf (a < 10) Then
                        m = 2 * a + 10
                    Else
                        m = 1.3 * a + 16
                    End If

                    If m < fi Then
                        UserError(16)
                        FlagError = 1
                        Return Nothing
                    End If

                    ' Seeds ypa(m) = 0 and ypa(m-1) = tiny, then runs ypa(i-1) = 2i·ypa(i)/a -
                    ' ypa(i+1) down to ypa(0); the entries come out proportional to the Bessel
                    ' values of orders 0..m.
                    ypa(m) = 0.0
                    ypa(m - 1) = tiny
                    yn = tiny
                    ypri = 0.0
                    For i = m - 1 To 1 Step -1
                        st = 2 * i
                        ypa(i - 1) = st * yn / a - ypri
                        ypri = yn
                        yn = ypa(i - 1)
                    Next

                    ' Normalizes with the identity J0 + 2(J2 + J4 + ...) = 1. Dividing every entry
                    ' by ypa(0) + 2·(sum of even entries) turns them into absolute values, and
                    ' ypa(fi) is the result.
                    xxx1 = 0
                    For i = 2 To m Step 2
                        xxx1 = xxx1 + 2.0 * ypa(i)
                    Next

                    xxx1 = xxx1 + ypa(0)

                    For i = 1 To m + 1
                        ypa(i - 1) = ypa(i - 1) / xxx1
                    Next

                    c = ypa(fi)
                End If

            ' Yn rejects a outside [0, 100] with error 16; its order comes from b, rounded.
            Case "Yn"
                eulerconst = 0.5772156649
                pio = 3.141592654
                fi = CInt(b)

                If a < 0 Or a > 100 Then
                    UserError(16)
                    FlagError = 1
                    Return Nothing
                End If

                ' For a < 0.0001 only orders 0 and 1 assign c, using a logarithmic small-argument
                ' form; other orders leave c at 0.
                If a < 0.0001 Then
                    yn = 1.0
                    ypri = a / 2.0
                    jn = 2.0 * (Math.Log(a / 2.0) + eulerconst) * yn / pio
                    jprim = (ypri * jn - 2.0 / (pio * a)) / yn

                    If fi = 0 Then
                        c = jn
                    ElseIf fi = 1 Then
                        c = jprim
                    End If
                Else
                    ' For a <= 3 the four coefficient sets are summed as polynomials in (a/3)^2 in
                    ' one loop and combined with log(a/2) terms; yn then holds the order-0 value
                    ' and jprim the order-1 value.
                    If (a <= 3.0) Then
                        ajs(1) = 0.5
                        ajs(2) = -0.56249985
                        ajs(3) = 0.21093573
                        ajs(4) = -0.03954289
                        ajs(5) = 0.00443319
                        ajs(6) = -0.00031761
                        ajs(7) = 0.00001109
                        bjs(1) = -0.6366198
                        bjs(2) = 0.2212091
                        bjs(3) = 2.1682709
                        bjs(4) = -1.3164827
                        bjs(5) = 0.3123951
                        bjs(6) = -0.0400976
                        bjs(7) = 0.0027873
                        ajy(1) = 1.0
                        ajy(2) = -2.2499997
                        ajy(3) = 1.2656208
                        ajy(4) = -0.3163866
                        ajy(5) = 0.0444479
                        ajy(6) = -0.0039444
                        ajy(7) = 0.00021
                        bjy(1) = 0.36746691
                        bjy(2) = 0.60559366
                        bjy(3) = -0.74350384
                        bjy(4) = 0.25300117
                        bjy(5) = -0.04261214
                        bjy(6) = 0.00427916
                        bjy(7) = -0.00024846
                        cons = a / 3.0
                        cons = cons * cons
                        jt = 1
                        jsn = ajs(1)
                        ysn = ajy(1)
                        jsp = bjs(1)
                        ysp = bjy(1)
                        For i = 1 To 6
                            j = i + 1
                            jt = jt * cons
                            jsn = jsn + ajs(j) * jt
                            ysn = ysn + ajy(j) * jt
                            jsp = jsp + bjs(j) * jt
                            ysp = ysp + bjy(j) * jt
                        Next
                        jn = jsn * a
                        ypri = ysn
                        jprim = jsp / a + (2.0 * jn * Math.Log(a / 2.0) / pio)
                        yn = ysp + (2.0 * ypri * Math.Log(a / 2.0) / pio)

                        If fi = 0 Then
                            c = yn
                        ElseIf fi = 1 Then
                            c = jprim
                        Else
                            ' Higher orders step Y(k+1) = 2k·Y(k)/a - Y(k-1) upward from k = 1;
                            ' for order 2 a single step gives t4 = 2·jprim/a - yn.
                            For i = 1 To fi - 1
                                t4 = 2 * i * jprim / a - yn
                                yn = jprim
                                jprim = t4
                            Next

                            c = t4
                        End If
                    Else
                        ajs(1) = 0.79788456
                        ajs(2) = 0.00000156
                        ajs(3) = 0.01659667
                        ajs(4) = 0.00017105
                        ajs(5) = -0.00249511
                        ajs(6) = 0.00113653
                        ajs(7) = -0.00020033
                        bjs(1) = 0.78539816
                        bjs(2) = -0.12499612
                        bjs(3) = -0.0000565
                        bjs(4) = 0.00637879
                        bjs(5) = -0.000743348
                        bjs(6) = -0.00079824
                        bjs(7) = 0.00029166
                        ajy(1) = 0.79788456
                        ajy(2) = -0.00000077
                        ajy(3) = -0.0055275
                        ajy(4) = -0.00009512
                        ajy(5) = 0.00137237
                        ajy(6) = -0.00072805
                        ajy(7) = 0.00014476
                        bjy(1) = 0.78539816
                        bjy(2) = 0.04166397
                        bjy(3) = 0.00003954
                        bjy(4) = -0.00262573
                        bjy(5) = 0.00054125
                        bjy(6) = 0.00029333
                        bjy(7) = -0.00013558
                        cons = 3.0 / a
                        jt = 1
                        jsn = ajs(1)
                        ysn = ajy(1)
                        jsp = bjs(1)
                        ysp = bjy(1)
                        For i = 1 To 6
                            j = i + 1
                            jt = jt * cons
                            jsn = jsn + ajs(j) * jt
                            ysn = ysn + ajy(j) * jt
                            jsp = jsp + bjs(j) * jt
                            ysp = ysp + bjy(j) * jt
                        Next
                        jn = jsn * Math.Sin(a - jsp) / Math.Sqrt(a)
                        ypri = ysn * Math.Cos(a - ysp) / Math.Sqrt(a)
                        jprim = -jsn * Math.Cos(a - jsp) / Math.Sqrt(a)
                        yn = ysn * Math.Sin(a - ysp) / Math.Sqrt(a)
                        If fi = 0 Then
                            c = yn
                        ElseIf fi = 1 Then
                            c = jprim
                        Else
                            For i = 1 To fi - 1
                                t4 = 2 * i * jprim / a - yn
                                yn = jprim
                                jprim = t4
                            Next

                            c = t4
                        End If

                    End If

                End If

            ' Gamma accepts 0 < a < 34, else error 16. The argument is shifted into [0.5, 1.5]
            ' while the factor collects in d, a ten-term polynomial s in b - 1 handles the
            ' remainder b, and the result is d / (s·b). Example a = 3: b steps to 2 then 1 with d
            ' = 2·1 = 2, cons = 0 gives s = 1, and c = 2/(1·1) = 2.
            Case "Gamma"
                'call function gamma
                If a <= 0 Or a >= 34 Then

                    UserError(16)
                    FlagError = 1
                    Return Nothing
                End If
                t(1) = -0.4227843
                t(2) = -0.2330937
                t(3) = 0.191091
                t(4) = -0.0245525
                t(5) = -0.0176452
                t(6) = 0.00802327
                t(7) = -0.00080433
                t(8) = -0.000360839
                t(9) = 0.000145596
                t(10) = -0.0000175459
                If a > 1.5 Then
                    d = 1
                    b = a
                    Do
                        b = b - 1
                        d = d * b
                    Loop While Not (b >= 0.5 And b <= 1.5)
                ElseIf a < 0.5 Then
                    d = 1
                    b = a

                    Do
                        d = d / b
                        b = b + 1
                    Loop While Not (b >= 0.5 And b <= 1.5)
                Else
                    b = a
                    d = 1
                End If
                cons = b - 1
                s = 1
                t3 = 1
                For i = 1 To 10
                    t3 = t3 * cons
                    s = s + t(i) * t3
                Next
                c = d / (s * b)

            ' Pn starts from P0 = 1 and P1 = a and steps (i+1)·P(i+1) = (2i+1)·a·P(i) - i·P(i-1).
            ' Example: order 2 at a = 0.5 gives c = 3·0.5·0.5/2 - 1/2 = -0.125. Negative a or an
            ' order above 100 is error 16.
            Case "Pn"
                'call function Legendre
                fi = CInt(b)

                If (a < 0 Or fi > 100) Then
                    UserError(16)
                    FlagError = 1
                    Return Nothing
                End If

                d = 1
                t3 = a
                If fi = 0 Then
                    c = d
                Else
                    c = t3
                End If

                For i = 1 To fi - 1
                    c = ((2 * i + 1) * a * t3 / (i + 1)) - (i * d / (i + 1))
                    d = t3
                    t3 = c
                Next
            ' ie = 1 marks a name that is not built in and sends control to the user-function
            ' lookup below.
            Case Else
                ie = 1
        End Select
        If ie = 0 Then
            Calculation = c
            Exit Function
        End If
        ' Saves the shared postfix arrays, because evaluating the user function rebuilds them;
        ' they are put back once its value is found.
        For i = 1 To Nsize
            tmp3(i) = Box(i)
            tmp5(i) = BoxState(i)
            tmp6(i) = BoxValue(i)
            tmp7(i) = Link(i)
        Next
        ' A user function matches only if both the name (case-sensitive) and the argument count np
        ' agree, and only slots before fmn are searched; no match is error 4.
        For jj = 1 To fmn - 1
            If StrComp(code, FuncTable(jj).Fname, CompareMethod.Binary) = 0 Then
                If np = FuncTable(jj).npara Then
                    ' Rebuilds the function's body text by joining its stored tokens, so x, ^, 2
                    ' gives x^2. It then runs the same lifting, tokenizing and postfix steps as a
                    ' top-level formula, writing into slot fmn.
                    moji1 = ""
                    For j = 1 To FormTable(jj).n
                        moji1 = moji1 & FormTable(jj).Fname(j)
                    Next
                    FormMoji = moji1
                    ie = AnalizeIntegration()
                    ie = AnalizeSgma()
                    ie = AnalizeRepeat()
                    FormulaAnalize()
                    st = PolishTransfer(fmn)
                    ' Each postfix operand equal to the j-th parameter name becomes the text of
                    ' q(j), so g(x,y) called with 2 and 5 evaluates with x = 2 and y = 5.
                    For j = 1 To np
                        For i = 1 To st
                            If StrComp(Box(i), FuncTable(jj).para(j), CompareMethod.Binary) = 0 Then
                                Box(i) = Str(q(j))
                            End If
                        Next
                    Next
                    ' Bounds and counts of lifted integ, sgm and repeat calls may also name a
                    ' parameter, and they are replaced the same way so the inner calculations
                    ' receive numbers.
                    For j = 1 To np
                        For i = 1 To nInteg
                            If StrComp(IntegTable(i).Smin, FuncTable(jj).para(j), CompareMethod.Binary) = 0 Then
                                IntegTable(i).Smin = Str(q(j))
                            End If
                            If StrComp(IntegTable(i).Smax, FuncTable(jj).para(j), CompareMethod.Binary) = 0 Then
                                IntegTable(i).Smax = Str(q(j))
                            End If
                            If StrComp(IntegTable(i).Sn, FuncTable(jj).para(j), CompareMethod.Binary) = 0 Then
                                IntegTable(i).Sn = Str(q(j))
                            End If
                        Next
                    Next
                    ' Lifted calls are calculated in the order integ, sgm, repeat. fmn is raised
                    ' by one around SgmaTransfer and RepeatTransfer so the analysis they run on
                    ' the inner formula writes to the next slot.
                    st = IntegTransfer(st)
                    If st < 0 Then
                        Exit Function
                    End If
                    fmn = fmn + 1
                    st = SgmaTransfer(st)
                    If st < 0 Then
                        Exit Function
                    End If
                    fmn = fmn - 1
                    fmn = fmn + 1
                    st = RepeatTransfer(st)
                    If st < 0 Then
                        Exit Function
                    End If
                    fmn = fmn - 1
                    ' Evaluates the substituted postfix; on success the saved arrays are restored
                    ' and the value returned.
                    c = PolishEvalution(st)
                    If FlagError = 1 Then Exit Function
                    For i = 1 To Nsize
                        Box(i) = tmp3(i)
                        BoxState(i) = tmp5(i)
                        BoxValue(i) = tmp6(i)
                        Link(i) = tmp7(i)
                    Next
                    Calculation = c
                    Exit Function
                End If
            End If
        Next
        UserError(4)
        FlagError = 1
        Exit Function
' An unexpected run-time error is shown in a message box with its standard text, and the function
' returns 0.
Dialog:
        msg = ErrorToString(Err.Number)
        MsgBox(msg)
        Resume Finish
Finish:
        On Error GoTo 0
    End Function
    '//////////////////////////////////////////////////////////////////
    '関数名が適正かどうか判定する。
    '//////////////////////////////////////////////////////////////////
    Public Function CheckFunction(ByRef Fname As String) As Integer
        ' Classifies a name for the tokenizer: 1 for one-argument built-ins, 2 for two-argument
        ' built-ins, 4 + npara for a user function in an earlier slot, and 3 for anything else,
        ' such as variables and numbers. With flagInit = 0, integ and sgm give 8 and repeat gives
        ' 9, which is the argument count plus 4. Example: a user function g(x,y) gives 6.
        Dim jj As Integer
        For jj = 1 To Msize
            ReDim Preserve FuncTable(jj).para(Isize)
        Next
        Select Case Fname
            Case "sin", "cos", "tan", "log", "ln", "exp", "sqr", "abs"
                CheckFunction = 1
            Case "sinh", "cosh", "tanh", "asin", "acos", "atan"
                CheckFunction = 1
            Case "comb", "perm", "power"
                CheckFunction = 2
            Case "integ"
                CheckFunction = 1
                If flagInit = 0 Then CheckFunction = 8
                Exit Function
            Case "sgm"
                CheckFunction = 1
                If flagInit = 0 Then CheckFunction = 8
                Exit Function
            Case "repeat"
                CheckFunction = 1
                If flagInit = 0 Then CheckFunction = 9
                Exit Function
            Case "random"
                CheckFunction = 1
                Exit Function
            Case "timestep"
                CheckFunction = 1
                Exit Function
            Case "erf"
                CheckFunction = 1
                Exit Function
            Case "Jn"
                CheckFunction = 2
                Exit Function
            Case "Yn"
                CheckFunction = 2
                Exit Function
            Case "Gamma"
                CheckFunction = 1
                Exit Function
            Case "Pn"
                CheckFunction = 2
                Exit Function
            Case "expand"
                CheckFunction = 1
                Exit Function
            Case Else
                ' User functions are compared case-sensitively and searched only in slots
                ' 1..fmn-1, so the function being defined cannot match itself.
                For jj = 1 To fmn - 1
                    If StrComp(Fname, FuncTable(jj).Fname, CompareMethod.Binary) = 0 Then
                        CheckFunction = 4 + FuncTable(jj).npara
                        Exit Function
                    End If
                Next
                CheckFunction = 3
                Exit Function

        End Select

    End Function
    '//////////////////////////////////////////////////////////////////
    '関数名が重複していないかかチェックする。
    '//////////////////////////////////////////////////////////////////
    Public Sub CheckName(ByRef Fname As String)
        ' Reports error 7 when Fname equals, case-sensitively, a user function already defined in
        ' slots 1..fmn-1. The test is skipped while FlagGraph is 1.
        Dim i, m As Integer

        If FlagGraph = 1 Then
        Else
            For i = 1 To fmn - 1
                If StrComp(Fname, FuncTable(i).Fname, CompareMethod.Binary) = 0 Then
                    m = 7
                    UserError(m)
                    FlagError = 1
                    Exit Sub
                End If
            Next
        End If
    End Sub
    '//////////////////////////////////////////////////////////////////
    '機能：関数のパラメータが適正かどうか判定する。            
    '///////////////////////////////////////////////////////////////////
    Public Sub CheckParameter()
        ' Checks that the declared parameters of slot fmn and the free names of its formula match,
        ' ignoring case. Each parameter must appear as a free name or inside a lifted integ, sgm
        ' or repeat call, else error 2; any free name left without a parameter is error 3.
        ' Example: f(x)=x+y fails with 3, and f(x,y)=x fails with 2.
        Dim i, m, k, count, ip, ne As Integer
        Dim ident(Nsize) As Integer
        Dim moji As String
        Dim ntot As Integer
        Dim alpha As Object
        For i = 1 To Msize
            ReDim Preserve FormTable(i).Fname(Nsize)
            ReDim Preserve FormTable(i).State(Nsize)
            ReDim Preserve FormTable(i).Value(Nsize)
        Next
        For i = 1 To Msize
            ReDim Preserve FuncTable(i).para(Isize)
        Next
        FlagError = 0
        ne = FormTable(fmn).n
        For i = 1 To ne
            ' ident(i) = 1 marks a free name still waiting for a matching parameter; constants,
            ' numbers and non-operands start at 0.
            If FormTable(fmn).State(i) = 3 Then
                alpha = FormTable(fmn).Fname(i)
                If alpha = "PI" Or alpha = "E" Then
                    ident(i) = 0
                ElseIf IsNumeric(alpha) Then
                    ident(i) = 0
                Else
                    ident(i) = 1
                End If
            Else
                ident(i) = 0
            End If
        Next
        ip = FuncTable(fmn).npara
        For k = 1 To ip
            moji = FuncTable(fmn).para(k)
            count = 0
            For i = 1 To ne
                If ident(i) = 1 Then
                    ' One parameter clears every occurrence of its name, so a name used several
                    ' times needs only one parameter.
                    If StrComp(moji, FormTable(fmn).Fname(i), CompareMethod.Text) = 0 Then
                        ident(i) = 0
                        count = 1
                    End If
                End If
            Next
            ' A parameter also counts as used when it equals a bound or count of a lifted call, or
            ' occurs anywhere in its inner formula text as a plain substring.
            For i = 1 To nInteg
                If StrComp(moji, IntegTable(i).Smin, CompareMethod.Text) = 0 Then
                    count = 1
                ElseIf StrComp(moji, IntegTable(i).Smax, CompareMethod.Text) = 0 Then
                    count = 1
                ElseIf StrComp(moji, IntegTable(i).Sn, CompareMethod.Text) = 0 Then
                    count = 1
                ElseIf InStr(IntegTable(i).Form, moji, CompareMethod.Binary) > 0 Then
                    count = 1
                End If
            Next
            If count = 0 Then
                m = 2
                UserError(m)
                FlagError = 1
                Exit Sub
            End If
        Next
        ' Any free name still marked after all parameters are matched is an extra variable.
        ntot = 0
        For i = 1 To ne
            ntot = ntot + ident(i)
        Next
        If ntot > 0 Then
            m = 3
            UserError(m)
            FlagError = 1
        End If
        Exit Sub
    End Sub
    '//////////////////////////////////////////////////////////////////
    '変数名・関数名の文字をチェックする。
    '//////////////////////////////////////////////////////////////////
    Public Sub ErrorName(ByRef Fname As String)
        ' Reports error 21 for a name that starts with a digit or contains a character outside
        ' 0-9, A-Z, a-z, [, _, { and ~. Numeric text such as 1.5 is tested with IsNumeric first
        ' and passes whole.
        Dim i, m, k, code As Integer
        Dim moji As String

        If IsNumeric(Fname) Then
        Else
            moji = Mid(Fname, 1, 1)
            k = Asc(moji)
            If k >= 48 And k <= 57 Then
                code = 21
                UserError(code)
                FlagError = 1
            Else
                m = Len(Fname)
                For i = 1 To m
                    moji = Mid(Fname, i, 1)
                    k = Asc(moji)
                    ' Codes below 48 or above 123 are rejected except 126 (~); the two tests below
                    ' then reject 58-64 and 92-94 and 96 from the remaining range.
                    If k < 48 Or k > 123 Then
                        If k = 126 Then
                        Else
                            code = 21
                            UserError(code)
                            FlagError = 1
                            Exit Sub
                        End If
                    End If
                    If k > 57 And k < 65 Then
                        code = 21
                        UserError(code)
                        FlagError = 1
                        Exit Sub
                    End If
                    If k > 91 And k < 95 Or k = 96 Then
                        code = 21
                        UserError(code)
                        FlagError = 1
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub
    '//////////////////////////////////////////////////////////////////
    '数式の文法をチェックする。
    '//////////////////////////////////////////////////////////////////
    Public Sub ErrorSyntax()
        ' Checks slot fmn for operand count and bracket balance. Operands (State 3) must number
        ' one more than the binary operators plus the extra arguments of calls (State - 5 each),
        ' else error 22; unequal counts of ( and ) give error 23. Example: a+b*c has 2 operators,
        ' so it needs 3 operands, while sin(x) adds no requirement.
        Dim i, nop, ncon, nleft, nright, code As Integer
        For i = 1 To Msize
            ReDim Preserve FormTable(i).Fname(Nsize)
            ReDim Preserve FormTable(i).State(Nsize)
            ReDim Preserve FormTable(i).Value(Nsize)
        Next
        nop = 0
        ncon = 0
        For i = 1 To FormTable(fmn).n
            ' With flagInit = 0, repeat is forced to State 8, so it counts as 3 extra arguments in
            ' the operand test.
            If flagInit = 0 And FormTable(fmn).Fname(i) = "repeat" Then FormTable(fmn).State(i) = 8
            If FormTable(fmn).State(i) = 2 Then nop = nop + 1
            If FormTable(fmn).State(i) >= 5 Then nop = nop + FormTable(fmn).State(i) - 5
            If FormTable(fmn).State(i) = 3 Then ncon = ncon + 1
        Next
        nop = nop + 1
        If nop <> ncon Then
            code = 22
            UserError(code)
            FlagError = 1
        Else
            nleft = 0
            nright = 0
            For i = 1 To FormTable(fmn).n
                If FormTable(fmn).Fname(i) = "(" Then nleft = nleft + 1
                If FormTable(fmn).Fname(i) = ")" Then nright = nright + 1
            Next
            If nleft <> nright Then
                code = 23
                UserError(code)
                FlagError = 1
            End If
        End If
    End Sub
    '//////////////////////////////////////////////////////////////////
    '数式を要素に分割する。
    '//////////////////////////////////////////////////////////////////
    Public Sub FormulaAnalize()
        ' Tokenizes FormMoji into FormTable(fmn), giving each token its State and priority Value
        ' (1 for functions, ^ and !; 2 for * and /; 3 for + and -; 4 for brackets, commas and the
        ' final operand), then runs ErrorSyntax. The text between delimiters becomes one token,
        ' classified by CheckFunction and checked by ErrorName. Example: 2*sin(x) gives 2, *, sin,
        ' (, x, ).
        Dim i, j, m, k, ib As Integer
        Dim moji1, moji As String
        For i = 1 To Msize
            ReDim Preserve FormTable(i).Fname(Nsize)
            ReDim Preserve FormTable(i).State(Nsize)
            ReDim Preserve FormTable(i).Value(Nsize)
        Next
        On Error GoTo Dialog
        FlagError = 0
        ' A leading - gets a 0 in front, so -x is read as 0-x, and a leading + is dropped.
        moji1 = Left(FormMoji, 1)
        If moji1 = "-" Then
            FormMoji = "0" & FormMoji
        ElseIf moji1 = "+" Then
            FormMoji = Mid$(FormMoji, 2, Len(FormMoji) - 1)
        End If
        m = Len(FormMoji)
        k = 0
        ib = 1
        For i = 1 To m
            ' Stops with error 10 before a token could be written past Nsize.
            If k >= Nsize Then
                UserError(10)
                FlagError = 1
                Exit Sub
            End If
            moji1 = Mid(FormMoji, i, 1)
            Select Case moji1
                Case "+", "-"
                    If ib < i Then
                        k = k + 1
                        FormTable(fmn).Fname(k) = Trim(Mid(FormMoji, ib, i - ib))
                        j = CheckFunction(FormTable(fmn).Fname(k))
                        FormTable(fmn).State(k) = j
                        ErrorName(FormTable(fmn).Fname(k))
                        If FlagError = 1 Then Exit Sub
                        ' j >= 5 marks a call with j-4 arguments, whose list SearchParameter
                        ' checks from the current character. The call then gets priority 1 like
                        ' other functions while keeping its State; two-argument built-ins likewise
                        ' get priority 1.
                        If j >= 5 Then
                            moji = Mid(FormMoji, i, m - i + 1)
                            SearchParameter(moji, j - 4)
                            If FlagError = 1 Then Exit Sub
                            j = 1
                        ElseIf j = 2 Then
                            j = 1
                        End If
                        FormTable(fmn).Value(k) = j
                    ElseIf LTrim(FormTable(fmn).Fname(k)) = "(" Or LTrim(FormTable(fmn).Fname(k)) = "," Then
                        k = k + 1
                        FormTable(fmn).Fname(k) = "0"
                        FormTable(fmn).State(k) = 3
                        FormTable(fmn).Value(k) = 4
                    End If
                    k = k + 1
                    FormTable(fmn).Fname(k) = moji1
                    FormTable(fmn).State(k) = 2
                    FormTable(fmn).Value(k) = 3
                    ib = i + 1
                Case "*", "/", "^", "!"
                    If ib < i Then
                        k = k + 1
                        FormTable(fmn).Fname(k) = Trim(Mid(FormMoji, ib, i - ib))
                        j = CheckFunction(FormTable(fmn).Fname(k))
                        FormTable(fmn).State(k) = j
                        ErrorName(FormTable(fmn).Fname(k))
                        If FlagError = 1 Then Exit Sub
                        If j >= 5 Then
                            moji = Mid(FormMoji, i, m - i + 1)
                            SearchParameter(moji, j - 4)
                            If FlagError = 1 Then Exit Sub
                            j = 1
                        ElseIf j = 2 Then
                            j = 1
                        End If
                        FormTable(fmn).Value(k) = j
                    End If
                    k = k + 1
                    FormTable(fmn).Fname(k) = moji1
                    FormTable(fmn).State(k) = 2
                    FormTable(fmn).Value(k) = 2
                    ' ^ gets the tightest operator priority. ! is entered as a one-argument
                    ' function (State 1) that follows its operand, so 3! becomes 3 ! in postfix
                    ' and evaluates to 6.
                    If moji1 = "^" Then
                        FormTable(fmn).Value(k) = 1
                    End If
                    If moji1 = "!" Then
                        FormTable(fmn).State(k) = 1
                        FormTable(fmn).Value(k) = 1
                    End If
                    ib = i + 1
                ' Brackets are State 0, which PolishTransfer uses to group; they never reach the
                ' postfix.
                Case "(", ")"
                    If ib < i Then
                        k = k + 1
                        FormTable(fmn).Fname(k) = Trim(Mid(FormMoji, ib, i - ib))
                        j = CheckFunction(FormTable(fmn).Fname(k))
                        FormTable(fmn).State(k) = j
                        ErrorName(FormTable(fmn).Fname(k))
                        If FlagError = 1 Then Exit Sub
                        If j >= 5 Then
                            moji = Mid(FormMoji, i, m - i + 1)
                            SearchParameter(moji, j - 4)
                            If FlagError = 1 Then Exit Sub
                            j = 1
                        ElseIf j = 2 Then
                            j = 1
                        End If
                        FormTable(fmn).Value(k) = j
                    End If
                    k = k + 1
                    FormTable(fmn).Fname(k) = moji1
                    FormTable(fmn).State(k) = 0
                    FormTable(fmn).Value(k) = 4
                    ib = i + 1
                ' A comma is State 4, which PolishTransfer uses to close off one argument of a
                ' call.
                Case ","
                    If ib < i Then
                        k = k + 1
                        FormTable(fmn).Fname(k) = Trim(Mid(FormMoji, ib, i - ib))
                        j = CheckFunction(FormTable(fmn).Fname(k))
                        FormTable(fmn).State(k) = j
                        ErrorName(FormTable(fmn).Fname(k))
                        If FlagError = 1 Then Exit Sub
                        If j >= 5 Then
                            moji = Mid(FormMoji, i, m - i + 1)
                            SearchParameter(moji, j - 4)
                            If FlagError = 1 Then Exit Sub
                            j = 1
                        ElseIf j = 2 Then
                            j = 1
                        End If
                        FormTable(fmn).Value(k) = j
                    End If
                    k = k + 1
                    FormTable(fmn).Fname(k) = moji1
                    FormTable(fmn).State(k) = 4
                    FormTable(fmn).Value(k) = 4
                    ib = i + 1
            End Select
        Next
        ' Text after the last delimiter becomes an operand without CheckFunction or ErrorName.
        If ib <= m Then
            k = k + 1
            If k > Nsize Then
                UserError(10)
                FlagError = 1
                Exit Sub
            End If
            FormTable(fmn).Fname(k) = Mid(FormMoji, ib, m - ib + 1)
            FormTable(fmn).State(k) = 3
            FormTable(fmn).Value(k) = 4
        End If
        ' n is stored before ErrorSyntax, which reads it.
        FormTable(fmn).n = k
        ErrorSyntax()
        If FlagError = 1 Then Exit Sub
        Exit Sub
Dialog:
        FileClose()
    End Sub
    '//////////////////////////////////////////////////////////////////
    '関数名を分析時に設定する。
    '//////////////////////////////////////////////////////////////////
    Public Sub FunctionAnalize()
        ' Fills FuncTable(fmn) from the heading in FuncMoji. With no heading it takes the first of
        ' f_1, f_2, ... not used in slots 1..fmn-1. Otherwise the text before ( is the name,
        ' checked by CheckName and ErrorName, and the texts ended by commas and ) are the
        ' parameters in order. Example: g(x,y) gives name g, parameters x and y, and npara 2.
        Dim i, m, k, ib, j As Integer
        Dim Fname As String
        Dim ifpara As Integer
        Dim js As Integer
        Dim moji As String
        Dim tmp_f As Object
        For i = 1 To Msize
            ReDim Preserve FuncTable(i).para(Isize)
        Next
        On Error GoTo Dialog
        FlagError = 0
        FuncTable(fmn).npara = 0
        If FuncMoji = "" Then
            For i = 1 To Nsize
                ifpara = 0
                Fname = "f_" & LTrim$(Str(i))
                For js = 1 To fmn - 1
                    If StrComp(Fname, FuncTable(js).Fname, CompareMethod.Binary) = 0 Then
                        ifpara = 1
                        Exit For
                    End If
                Next
                If ifpara = 1 Then
                ElseIf ifpara = 0 Then
                    FuncTable(fmn).Fname = Fname
                    Exit For
                End If
            Next
        Else
            m = Len(FuncMoji)
            k = 0
            ib = 1
            For i = 1 To Len(FuncMoji)
                moji = Mid(FuncMoji, i, 1)
                Select Case moji
                    Case "("
                        If ib < i Then
                            FuncTable(fmn).Fname = Mid(FuncMoji, ib, i - ib)
                            ib = i + 1
                            CheckName(FuncTable(fmn).Fname)
                            If FlagError = 1 Then
                                Exit Sub
                            End If
                            ErrorName(FuncTable(fmn).Fname)
                            If FlagError = 1 Then
                                Exit Sub
                            End If
                        End If
                    Case ","
                        If ib < i Then
                            tmp_f = Mid(FuncMoji, ib, i - ib)
                            ' A numeric parameter such as g(2) is error 1.
                            If IsNumeric(tmp_f) Then
                                j = 1
                                UserError(j)
                                FlagError = 1
                                Exit Sub
                            End If
                            k = k + 1
                            FuncTable(fmn).para(k) = tmp_f
                            ib = i + 1
                        End If
                    Case ")"
                        If ib < i Then
                            tmp_f = Mid(FuncMoji, ib, i - ib)
                            If IsNumeric(tmp_f) Then
                                j = 1
                                UserError(j)
                                FlagError = 1
                                Exit Sub
                            End If
                            k = k + 1
                            FuncTable(fmn).para(k) = tmp_f
                            ib = i + 1
                        End If
                End Select

            Next
            ' More than Isize parameters is error 5.
            If k > Isize Then
                j = 5
                UserError(j)
                FlagError = 1
                Exit Sub
            End If
            FuncTable(fmn).npara = k
            ' ib still at 1 means the heading had no (, so the whole heading is the name, with no
            ' parameters.
            If ib = 1 Then
                FuncTable(fmn).Fname = Mid(FuncMoji, ib, m)
                CheckName(FuncTable(fmn).Fname)
                If FlagError = 1 Then
                    Exit Sub
                End If
                ErrorName(FuncTable(fmn).Fname)
                If FlagError = 1 Then
                    Exit Sub
                End If
            End If
        End If
        Exit Sub
Dialog:
        FileClose()
    End Sub
    '//////////////////////////////////////////////////////////////////
    '初期化する。
    '//////////////////////////////////////////////////////////////////
    Public Sub Initialize()
        ' Resets the state for a new session: slot 1, no pending error, and graph, integ and
        ' expand modes off at -1. Every IntegTable entry is marked uncalculated so no cached
        ' result is reused, and the If state is cleared.
        Dim i As Integer

        fmn = 1
        ng = 20
        FlagError = 0
        FlagGraph = -1
        FlagParameter = 0
        FlagEvent = 0
        FlagInteg = -1
        nInteg = 0
        SystemPaletteFlag = -1
        For i = 1 To Psize
            IntegTable(i).flag = -1
        Next
        FlagExpand = -1
        FlagIf = 0
        IfCount = 0
    End Sub
    '//////////////////////////////////////////////////////////////////
    '数式を分析する。
    '//////////////////////////////////////////////////////////////////
    Public Sub InputAnalize(ByRef moji As String)
        ' Tokenizer for text typed into a prompt. It accepts only numbers, PI, E, + - * / ^ and
        ' parentheses; any other name ends it with Table.n = -1, which InputCheck reports.
        Dim i, m, k, ib As Integer
        Dim moji1, moji2 As String
        ' Table's arrays may still be unallocated, so they are sized, keeping contents, before
        ' tokenizing.
        ReDim Preserve Table.Fname(Nsize)
        ReDim Preserve Table.State(Nsize)
        ReDim Preserve Table.Value(Nsize)

        On Error GoTo Dialog
        moji1 = Left(moji, 1)
        If moji1 = "-" Then
            moji = "0" & moji
        ElseIf moji1 = "+" Then
            moji = Mid$(moji, 2, Len(moji) - 1)
        End If
        m = Len(moji)
        k = 0
        ib = 1
        For i = 1 To m
            ' Reaching Nsize tokens ends the scan without setting Table.n.
            If k >= Nsize Then
                Exit Sub
            End If
            moji1 = Mid(moji, i, 1)
            Select Case moji1
                Case "+", "-"
                    If ib < i Then
                        k = k + 1
                        Table.Fname(k) = Mid$(moji, ib, i - ib)
                        moji2 = Table.Fname(k)
                        If IsNumeric(moji2) Then
                            Table.State(k) = 3
                        ElseIf Table.Fname(k) = "PI" Or Table.Fname(k) = "E" Then
                            Table.State(k) = 3
                        Else
                            ' A name other than PI or E jumps to the handler, which closes files
                            ' and sets Table.n to -1.
                            GoTo Dialog
                        End If
                    ElseIf LTrim$(Table.Fname(k)) = "(" Then
                        k = k + 1
                        Table.Fname(k) = "0"
                        Table.State(k) = 3
                        Table.Value(k) = 4
                    End If
                    k = k + 1
                    Table.Fname(k) = moji1
                    Table.State(k) = 2
                    Table.Value(k) = 3
                    ib = i + 1

                Case "*", "/", "^"
                    If ib < i Then
                        k = k + 1
                        Table.Fname(k) = Mid$(moji, ib, i - ib)
                        moji2 = Table.Fname(k)
                        If IsNumeric(moji2) Then
                            Table.State(k) = 3
                        ElseIf Table.Fname(k) = "PI" Or Table.Fname(k) = "E" Then
                            Table.State(k) = 3
                        Else
                            GoTo Dialog
                        End If
                    End If
                    k = k + 1
                    Table.Fname(k) = moji1
                    Table.State(k) = 2
                    Table.Value(k) = 2
                    ib = i + 1
                Case "(", ")"
                    If ib < i Then
                        k = k + 1
                        Table.Fname(k) = LTrim$(Mid$(moji, ib, i - ib))
                        moji2 = Table.Fname(k)
                        If IsNumeric(moji2) Then
                            Table.State(k) = 3
                        ElseIf Table.Fname(k) = "PI" Or Table.Fname(k) = "E" Then
                            Table.State(k) = 3
                        Else
                            GoTo Dialog
                        End If
                    End If
                    k = k + 1
                    Table.Fname(k) = moji1
                    Table.State(k) = 0
                    Table.Value(k) = 4
                    ib = i + 1
            End Select
        Next
        If ib <= m Then
            k = k + 1
            If k > Nsize Then
                Exit Sub
            End If
            Table.Fname(k) = Mid$(moji, ib, m - ib + 1)
            ' The last piece must also be a number, PI or E, or the text is rejected the same way.
            If Not IsNumeric(Table.Fname(k)) And Table.Fname(k) <> "PI" And Table.Fname(k) <> "E" Then GoTo Dialog
            Table.State(k) = 3
            Table.Value(k) = 4
        End If
        Table.n = k
        Exit Sub
Dialog:
        FileClose()
        Table.n = -1

    End Sub
    '//////////////////////////////////////////////////////////////////
    '数式をチェックする。
    '//////////////////////////////////////////////////////////////////
    Public Function InputCheck(ByRef moji As String) As Double
        ' Evaluates prompt text as a numeric expression: tokenize into Table, convert to postfix
        ' in Boox, then run the stack. Rejected text is signalled only by FlagError = 1, which is
        ' set after the evaluation. Example: 2*PI returns about 6.283.
        Dim st As Integer
        Dim ret_val As Double
        InputAnalize(moji)
        st = InputTransfer()
        ret_val = InputEvalution(st)
        If Table.n < 0 Then FlagError = 1
        Return ret_val
    End Function
    '//////////////////////////////////////////////////////////////////
    '積分区間に数量関数が使えるかどうかのチェック。
    '//////////////////////////////////////////////////////////////////
    Public Function InputCheckInteg(ByVal va As Object) As Integer
        ' Returns 1 when every character is a letter, digit or underscore, the empty string
        ' included, and -1 otherwise. Callers use it to tell a bare name, which they prompt for,
        ' from an expression, which they evaluate with InputCheck: n gives 1 and n+1 gives -1.
        Dim moji As String
        Dim i, m, monji1 As Integer
        moji = va
        m = Len(moji)
        For i = 1 To m
            monji1 = Asc(Mid$(moji, i, 1))
            If monji1 >= 48 And monji1 <= 57 Then
            ElseIf monji1 >= 65 And monji1 <= 90 Then
            ElseIf monji1 >= 97 And monji1 <= 122 Then
            ElseIf monji1 = 95 Then
            Else
                Return -1
            End If
        Next
        Return 1

    End Function
    '//////////////////////////////////////////////////////////////////
    'ボタンの数式を評価する。
    '//////////////////////////////////////////////////////////////////
    Public Function InputEvalution(ByVal nsp As Integer) As Double
        ' Stack evaluation of the Boox postfix. Operands push PI, E or the Val of their text;
        ' one-argument functions replace the top; binary operators combine the top two into one.
        ' Example: 3 4 2 * + evaluates to 11. The local n_sp is the stack top and hides the
        ' module's n_sp.
        Dim i As Integer, n_sp As Integer
        Dim j, k As Integer
        Dim a As Double
        Dim value(Nsize), tqq(Nsize) As Double
        Dim code(Nsize) As Object
        Dim state(Nsize), valch(Nsize) As Integer
        On Error GoTo Dialog
        FlagError = 0
        '---------------------------------------


        For i = 1 To nsp
            code(i) = Boox(i)
            state(i) = BooxState(i)
            valch(i) = BooxValue(i)
        Next
        j = 1
        n_sp = 0

        Do While j <= nsp
            Select Case state(j)
                Case 0
                Case 1
                    k = 1
                    ' value goes in with n_sp as the top index, so Calculation reads value(n_sp)
                    ' and value(n_sp-1).
                    a = Calculation(code(j), value, n_sp, k)
                    If FlagError = 1 Then Return Nothing
                    value(n_sp) = a
                    j = j + 1
                Case 2
                    k = 2
                    a = Calculation(code(j), value, n_sp, k)
                    If FlagError = 1 Then Return Nothing
                    ' A binary result replaces its two operands, so the stack shrinks by one.
                    n_sp = n_sp - 1
                    value(n_sp) = a
                    j = j + 1
                Case 3
                    If code(j) = "PI" Then
                        a = pi
                    ElseIf code(j) = "E" Then
                        a = E
                    Else
                        a = Val(code(j))
                    End If
                    n_sp = n_sp + 1
                    value(n_sp) = a
                    j = j + 1
            End Select
        Loop

        Return value(n_sp)
Dialog:
        FileClose()

        Return Nothing
    End Function
    '//////////////////////////////////////////////////////////////////
    '数式を逆ポーランド記法に変換する。
    '//////////////////////////////////////////////////////////////////
    Public Function InputTransfer() As Integer
        ' Converts Table into postfix in Boox and returns its length. Operands go out at once.
        ' Before an operator is pushed, stacked operators whose priority value is at or below its
        ' own are emitted, so equal priorities group from the left. A ) emits back to the matching
        ' ( and drops it. Example: 3+4*2 gives 3 4 2 * +.
        Dim i_sp, np, j As Integer
        Dim tempcode(Nsize) As Object
        Dim tempvalue(Nsize), tempstate(Nsize) As Integer
        On Error GoTo Dialog


        i_sp = 0
        np = 0

        For j = 1 To Table.n
            Select Case Table.State(j)
                Case 0  '左右の括弧の場合
                    If Table.Fname(j) = "(" Then
                        np = np + 1
                        tempcode(np) = Table.Fname(j)
                        tempstate(np) = Table.State(j)
                        tempvalue(np) = Table.Value(j)
                    Else
                        ' Operators above the matching ( are emitted, and np then drops past the (
                        ' itself.
                        Do While np > 0 And tempcode(np) <> "("
                            i_sp = i_sp + 1
                            Boox(i_sp) = tempcode(np)
                            BooxState(i_sp) = tempstate(np)
                            BooxValue(i_sp) = tempvalue(np)
                            np = np - 1
                        Loop
                        np = np - 1
                    End If
                Case 1, 2 '四則演算子及び関数の場合
                    Do While np > 0 And tempcode(np) <> "("
                        If np > 0 And tempvalue(np) > 0 And tempvalue(np) <= Table.Value(j) Then
                            i_sp = i_sp + 1
                            Boox(i_sp) = tempcode(np)
                            BooxState(i_sp) = tempstate(np)
                            BooxValue(i_sp) = tempvalue(np)
                            np = np - 1
                        Else
                            Exit Do
                        End If
                    Loop
                    np = np + 1
                    tempcode(np) = Table.Fname(j)
                    tempstate(np) = Table.State(j)
                    tempvalue(np) = Table.Value(j)

                Case 3 '定数の場合
                    i_sp = i_sp + 1
                    Boox(i_sp) = Table.Fname(j)
                    BooxState(i_sp) = Table.State(j)
                    BooxValue(i_sp) = Table.Value(j)

            End Select
        Next

        ' Operators still stacked at the end are emitted last-in first.
        Do While np > 0
            i_sp = i_sp + 1
            Boox(i_sp) = tempcode(np)
            BooxState(i_sp) = tempstate(np)
            BooxValue(i_sp) = tempvalue(np)
            np = np - 1
        Loop

        Return i_sp
Dialog:
        FileClose()

        Return Nothing

    End Function
    '//////////////////////////////////////////////////////////////////
    '積分の数式を評価する。
    '//////////////////////////////////////////////////////////////////
    Public Function IntegCalculation(ByVal num As Integer) As Object
        ' Integrates one integ entry by Simpson's rule and returns the value, or the string fail.
        ' The inner formula is tokenized and converted once and its postfix saved locally; each
        ' sample reloads that copy into Box before PolishEvalution, because evaluation and IfCheck
        ' overwrite the shared arrays. The integrand may have at most one free name (error 24),
        ' which takes valx at each sample.
        Dim c, d, en As Object
        Dim a, b, h, s, s1, a1 As Double
        Dim jj, k, i, j, st, n, js As Integer
        Dim code(Nsize) As Object
        Dim value(Nsize), state(Nsize), lnk(Nsize) As Integer
        Dim m(2) As Double
        Dim ret_val As Object
        Dim moji As String
        '---------------------------------------
        FlagError = 0
        FlagEvent = 0
        '---------------------------------------
        FormMoji = IntegTable(num).Form
        FuncMoji = ""
        FormulaAnalize()
        If FlagError = 1 Then
            Return "fail"
        End If
        st = PolishTransfer(fmn)
        For i = 1 To st
            code(i) = Box(i)
            state(i) = BoxState(i)
            value(i) = BoxValue(i)
            lnk(i) = Link(i)
        Next

        ' FuncMoji was just cleared, so the integrand's free names are always collected here into
        ' FuncTable(fmn).
        If FuncMoji = "" Then
            AutoFunctionName()
        End If

        k = FuncTable(fmn).npara
        If k > 1 Then
            jj = 24
            UserError(jj)
            FlagError = 1
            Return "fail"
        End If


        ' Each bound is PI, E, a number, an expression evaluated by InputCheck, or a bare name the
        ' user is prompted for; a non-numeric answer is evaluated as an expression.
        c = IntegTable(num).Smin
        d = IntegTable(num).Smax
        en = IntegTable(num).Sn


        If c = "PI" Then
            a = pi
        ElseIf c = "E" Then
            a = E
        ElseIf IsNumeric(c) Then
            a = Val(c)
        Else
            k = InputCheckInteg(c)
            If k < 0 Then
                moji = c
                a = InputCheck(moji)
            Else
                ret_val = InputBox(c, "データ入力", "0")
                If IsNumeric(ret_val) = False Then
                    moji = ret_val
                    a = InputCheck(moji)
                Else
                    a = ret_val
                End If
            End If
        End If
        If d = "PI" Then
            b = pi
        ElseIf d = "E" Then
            b = E
        ElseIf IsNumeric(d) Then
            b = Val(d)
        Else
            k = InputCheckInteg(d)
            If k < 0 Then
                moji = d
                b = InputCheck(moji)
            Else
                moji = d
                ' An upper bound that names the integrand's free variable takes the current valx
                ' instead of a prompt.
                If moji = FuncTable(fmn).para(1) Then
                    b = valx
                Else
                    ret_val = InputBox(d, "データ入力", "0")
                    If IsNumeric(ret_val) = False Then
                        moji = ret_val
                        b = InputCheck(moji)
                    Else
                        b = ret_val
                    End If
                End If
            End If
        End If
        If IsNumeric(en) Then
            n = Val(en)
        Else
            k = InputCheckInteg(en)
            If k < 0 Then
                moji = en
                n = InputCheck(moji)
            Else
                ret_val = InputBox(en, "データ入力", "0")
                If IsNumeric(ret_val) = False Then
                    moji = ret_val
                    n = InputCheck(moji)
                Else
                    n = ret_val
                End If
            End If
        End If
        ' At least one interval and Smin < Smax are required. An odd count is raised to even,
        ' since Simpson's rule works on pairs, and the count is capped at 10000: n = 7 becomes 8.
        If n < 1 Or a >= b Then
            Return "fail"
        End If
        If n Mod 2 <> 0 Then
            n = n + 1
        End If
        If n > 10000 Then
            n = 10000
        End If

        On Error GoTo Dialog
        '---------------------------------------
        h = (b - a) / n
        FlagIfEffect = -1
        s = a
        js = 0
        Do
            ' With an If formula, a pass whose start point fails the condition is skipped whole,
            ' and s moves on by 2h.
            If FlagIf = 1 Then
                k = IfCheck(s)
                If k > 0 Then
                    If FlagIfEffect = 0 Then
                    Else
                        FlagIfEffect = 1
                    End If
                    valx = s + h * 2
                    GoTo continue1
                Else
                    FlagIfEffect = 0
                End If
            End If
            For j = 0 To 2
                For i = 1 To st
                    Box(i) = code(i)
                    BoxState(i) = state(i)
                    BoxValue(i) = value(i)
                    Link(i) = lnk(i)
                Next
                valx = s + h * j
                a1 = valx
                m(j) = PolishEvalution(st)
                ' valx is restored after each evaluation so a nested use cannot move the sample
                ' point; after the third sample it equals s + 2h, where the next pass starts.
                valx = a1
                If FlagError = 1 Then
                    Return "fail"
                End If
            Next
            s1 = s1 + m(0) + 4.0 * m(1) + m(2)
continue1:
            s = valx
            js = js + 2

            ' Lets pending UI messages run; anything that sets FlagEvent to 1 ends the integration
            ' with fail.
            Application.DoEvents()
            If FlagEvent = 1 Then
                Return "fail"
            End If
        Loop While js < n
        s1 = h * s1 / 3
        Return s1
' A run-time error ends the function with FlagParameter 0 and FlagEvent 1, returning Nothing.
Dialog:
        Resume Dialog1
Dialog1:
        FlagParameter = 0
        FlagEvent = 1
    End Function

    '//////////////////////////////////////////////////////////////////
    '繰り返し関数の数式を評価する。
    '//////////////////////////////////////////////////////////////////
    Public Function RepeatCalculation(ByVal num As Integer) As Object
        ' Evaluates one repeat entry by accumulating the inner formula with the operator in Scalc:
        ' + or 0+ adds, - or 0- subtracts, and * multiplies. With both bounds 0 it runs Sn passes;
        ' otherwise it steps the variable from Smin to Smax by Sn, including the end point.
        ' Returns the total or the string fail.
        Dim c, d, en As Object
        Dim a, b, h, s, s1, b0, fv, a1 As Double
        Dim jj, k, l, i, st, n, js, i1 As Integer
        Dim code(Nsize) As Object
        Dim value(Nsize), state(Nsize), lnk(Nsize) As Integer
        Dim ret_val As Object
        Dim op As String
        Dim moji As String
        '---------------------------------------
        FlagError = 0
        FlagEvent = 0
        FlagIfEffect = -1
        FormMoji = IntegTable(num).Form
        FuncMoji = ""
        FormulaAnalize()
        If FlagError = 1 Then
            Return "fail"
        End If
        st = PolishTransfer(fmn)
        For i = 1 To st
            code(i) = Box(i)
            state(i) = BoxState(i)
            value(i) = BoxValue(i)
            lnk(i) = Link(i)
        Next

        If FuncMoji = "" Then
            AutoFunctionName()
        End If

        ' As in IntegCalculation, the inner formula may have at most one free name.
        k = FuncTable(fmn).npara
        If k > 1 Then
            jj = 24
            UserError(jj)
            FlagError = 1
            Return "fail"
        End If


        c = IntegTable(num).Smin
        d = IntegTable(num).Smax
        en = IntegTable(num).Sn
        op = IntegTable(num).Scalc

        If c = "PI" Then
            a = pi
        ElseIf c = "E" Then
            a = E
        ElseIf IsNumeric(c) Then
            a = Val(c)
        Else
            l = InputCheckInteg(c)
            If l < 0 Then
                moji = c
                a = InputCheck(moji)
            Else
                ret_val = InputBox(c, "データ入力", "0")
                If IsNumeric(ret_val) = False Then
                    moji = ret_val
                    a = InputCheck(moji)
                Else
                    a = ret_val
                End If
            End If
        End If

        If d = "PI" Then
            b = pi
        ElseIf d = "E" Then
            b = E
        ElseIf IsNumeric(d) Then
            b = Val(d)
        Else
            l = InputCheckInteg(d)
            If l < 0 Then
                moji = d
                b = InputCheck(moji)
            Else
                moji = d
                If moji = FuncTable(fmn).para(1) Then
                    b = valx
                Else
                    ret_val = InputBox(d, "データ入力", "0")
                    If IsNumeric(ret_val) = False Then
                        moji = ret_val
                        b = InputCheck(moji)
                    Else
                        b = ret_val
                    End If
                End If
            End If
        End If

        ' Count mode: n passes, capped at 10000, each evaluated with valx set to b0. b0 starts at
        ' 0 and afterwards takes the value valx holds at the end of each pass.
        If a = 0.0 And b = 0.0 Then
            FlagRepeat = 0
            If IsNumeric(en) Then
                n = Val(en)
            Else
                l = InputCheckInteg(en)
                If l < 0 Then
                    moji = en
                    n = InputCheck(moji)
                Else
                    ret_val = InputBox(en, "データ入力", "0")
                    If IsNumeric(ret_val) = False Then
                        moji = ret_val
                        n = InputCheck(moji)
                    Else
                        n = ret_val
                    End If
                End If
            End If

            If n > 10000 Then
                n = 10000
            End If
            ' The total starts at 0 for sums and differences and at 1 for products; any other
            ' operator is error 56.
            If op = "+" Or op = "0+" Then
                s1 = 0.0
            ElseIf op = "-" Or op = "0-" Then
                s1 = 0.0
            ElseIf op = "*" Then
                s1 = 1.0
            Else
                jj = 56
                UserError(jj)
                Return "fail"
            End If

            FlagIfEffect = -1
            js = 1
            Do
                For i = 1 To st
                    Box(i) = code(i)
                    BoxState(i) = state(i)
                    BoxValue(i) = value(i)
                    Link(i) = lnk(i)
                Next
                valx = b0
                a1 = valx
                fv = PolishEvalution(st)
                valx = a1
                If FlagError = 1 Then
                    Return "fail"
                End If

                ' In count mode the If condition is tested after evaluating, with valxif, the last
                ' value entered for the If variable; a pass that fails is not accumulated.
                If FlagIf = 1 Then
                    k = IfCheck(valxif)
                    If k > 0 Then
                        If FlagIfEffect = 0 Then
                        Else
                            FlagIfEffect = 1
                        End If
                        GoTo continue2
                    Else
                        FlagIfEffect = 0
                    End If
                End If
                If op = "+" Or op = "0+" Then
                    s1 = s1 + fv
                ElseIf op = "-" Or op = "0-" Then
                    s1 = s1 - fv
                ElseIf op = "*" Then
                    s1 = s1 * fv
                ElseIf op = "/" Then
                    s1 = s1 / fv
                End If
continue2:
                b0 = valx

                js = js + 1
                Application.DoEvents()
                If FlagEvent = 1 Then
                    Return "fail"
                End If
            Loop While js <= n
            Return s1

        End If
        If IsNumeric(en) Then
            h = Val(en)
        Else
            l = InputCheckInteg(en)
            If l < 0 Then
                moji = en
                h = InputCheck(moji)
            Else
                ret_val = InputBox(en, "データ入力", "0")
                If IsNumeric(ret_val) = False Then
                    moji = ret_val
                    h = InputCheck(moji)
                Else
                    h = ret_val
                End If
            End If
        End If

        ' The step must be nonzero and point from Smin toward Smax, else error 55: from 1 to 3
        ' with step -1, (3-1)·(-1) < 0.
        If (b - a) * h <= 0.0 Then
            jj = 55
            UserError(jj)
            Return "fail"
        End If
        On Error GoTo Dialog
        If op = "+" Or op = "0+" Then
            s1 = 0.0
        ElseIf op = "-" Or op = "0-" Then
            s1 = 0.0
        ElseIf op = "*" Then
            s1 = 1.0
        Else
            jj = 56
            UserError(jj)
            Return "fail"
        End If

        ' i1 holds the sign of the step, so the end test works for rising and falling ranges
        ' alike.
        If h > 0.0 Then
            i1 = 1
        ElseIf h < 0.0 Then
            i1 = -1
        Else
            jj = 56
            UserError(jj)
            Return "fail"
        End If
        FlagIfEffect = -1
        IfCount = 0
        ' Range mode evaluates at s = Smin, Smin+h, ... while (Smax - s)·i1 >= 0, so Smax itself
        ' is included. Example: repeat(x,1,3,1,+) gives 1 + 2 + 3 = 6.
        s = a
        Do
            ' Points that fail the If condition are skipped, and IfCount counts the points that
            ' pass.
            If FlagIf = 1 Then
                k = IfCheck(s)
                If k > 0 Then
                    If FlagIfEffect = 0 Then
                    Else
                        FlagIfEffect = 1
                    End If
                    GoTo continue4
                Else
                    FlagIfEffect = 0
                    IfCount = IfCount + 1
                End If
            End If
            For i = 1 To st
                Box(i) = code(i)
                BoxState(i) = state(i)
                BoxValue(i) = value(i)
                Link(i) = lnk(i)
            Next
            valx = s
            a1 = valx
            fv = PolishEvalution(st)
            valx = a1
            If FlagError = 1 Then
                Return "fail"
            End If
            If op = "+" Or op = "0+" Then
                s1 = s1 + fv
            ElseIf op = "-" Or op = "0-" Then
                s1 = s1 - fv
            ElseIf op = "*" Then
                s1 = s1 * fv
            ElseIf op = "/" Then
                s1 = s1 / fv
            End If
continue4:
            ' The next point is taken from the restored valx, which equals s after evaluation,
            ' plus the step.
            s = valx + h

            Application.DoEvents()
            If FlagEvent = 1 Then
                Return "fail"
            End If
        Loop While (b - s) * i1 >= 0
        FlagRepeat = 0
        Return s1
' A run-time error ends the function with FlagParameter 0 and FlagEvent 1, returning Nothing.
Dialog:
        Resume Dialog1
Dialog1:
        FlagParameter = 0
        FlagEvent = 1
    End Function
    '//////////////////////////////////////////////////////////////////
    '式の逆ポーランド表示が未計算の場合、計算して置き換える。
    '//////////////////////////////////////////////////////////////////
    Public Function IntegTransfer(ByVal nsp As Integer) As Integer
        ' Replaces each integ in the Box postfix by its value and returns the new length, or -1
        ' when a calculation fails. The token before integ is its IntegTable index; it is
        ' overwritten by the result, and the integ token is removed by shifting the rest left.
        ' Example: 2 1 integ * becomes 2 v * with v the integral.
        Dim i, j, k As Integer
        Dim code(Nsize) As Object
        Dim state(Nsize) As Integer
        Dim lnk(Nsize) As Integer
        Dim value(Nsize) As Integer
        Dim ret_val As Object
        On Error GoTo Dialog

        ' FlagRegist -1 leaves the postfix as it is.
        If FlagRegist = -1 Then
            IntegTransfer = nsp
            Exit Function
        End If

        ' FlagInteg 1 makes free names in the integrand take valx while IntegCalculation evaluates
        ' it.
        FlagInteg = 1

        For i = 1 To nsp
            code(i) = Box(i)
            state(i) = BoxState(i)
            value(i) = BoxValue(i)
            lnk(i) = Link(i)
        Next
        For i = 1 To nsp
            If code(i) = "integ" Then
                k = Val(code(i - 1))
                ' A result already calculated is reused from the entry instead of integrating
                ' again.
                If IntegTable(k).flag > 0 Then
                    ret_val = IntegTable(k).Value
                Else
                    ret_val = IntegCalculation(k)
                    IntegTable(k).flag = 1
                    If IsNumeric(ret_val) Then
                        IntegTable(k).Value = ret_val
                    End If
                End If
                If IsNumeric(ret_val) = False Then
                    FlagInteg = -1
                    IntegTransfer = -1
                    Exit Function
                End If
                code(i - 1) = Str(ret_val)
                state(i - 1) = 3
                value(i - 1) = 4
                lnk(i - 1) = 0
                ' Removing one token shortens the program by one; entries past the new length keep
                ' stale copies that are not read.
                nsp = nsp - 1
                For j = i To nsp
                    code(j) = code(j + 1)
                    state(j) = state(j + 1)
                    value(j) = value(j + 1)
                    lnk(j) = lnk(j + 1)
                Next
            End If
        Next

        ' The rewritten program goes back into the shared arrays for the following transfer step
        ' and PolishEvalution.
        For i = 1 To nsp
            Box(i) = code(i)
            BoxState(i) = state(i)
            BoxValue(i) = value(i)
            Link(i) = lnk(i)
        Next
        FlagInteg = -1
        IntegTransfer = nsp
        Exit Function
Dialog:
        FileClose()
        Exit Function
    End Function
    '//////////////////////////////////////////////////////////////////
    '繰り返し式の逆ポーランド表示が未計算の場合、計算して置き換える。
    '//////////////////////////////////////////////////////////////////
    Public Function RepeatTransfer(ByVal nsp As Integer) As Integer
        ' Replaces each repeat in the Box postfix by its value, like IntegTransfer, using
        ' RepeatCalculation. FlagRepeat is 1 during the pass so free names in the inner formula
        ' take valx.
        Dim i, j, k As Integer
        Dim code(Nsize) As Object
        Dim state(Nsize) As Integer
        Dim lnk(Nsize) As Integer
        Dim value(Nsize) As Integer
        Dim ret_val As Object
        On Error GoTo Dialog

        If FlagRegist = -1 Then
            RepeatTransfer = nsp
            Exit Function
        End If
        FlagRepeat = 1

        For i = 1 To nsp
            code(i) = Box(i)
            state(i) = BoxState(i)
            value(i) = BoxValue(i)
            lnk(i) = Link(i)
        Next
        For i = 1 To nsp
            If code(i) = "repeat" Then
                k = Val(code(i - 1))
                If IntegTable(k).flag > 0 Then
                    ret_val = IntegTable(k).Value
                Else
                    ret_val = RepeatCalculation(k)
                    IntegTable(k).flag = 1
                    If IsNumeric(ret_val) Then
                        IntegTable(k).Value = ret_val
                    End If
                End If
                If IsNumeric(ret_val) = False Then
                    FlagInteg = -1
                    RepeatTransfer = -1
                    Exit Function
                End If
                code(i - 1) = Str(ret_val)
                state(i - 1) = 3
                value(i - 1) = 4
                lnk(i - 1) = 0
                nsp = nsp - 1
                For j = i To nsp
                    code(j) = code(j + 1)
                    state(j) = state(j + 1)
                    value(j) = value(j + 1)
                    lnk(j) = lnk(j + 1)
                Next
            End If
        Next

        For i = 1 To nsp
            Box(i) = code(i)
            BoxState(i) = state(i)
            BoxValue(i) = value(i)
            Link(i) = lnk(i)
        Next
        FlagRepeat = -1
        RepeatTransfer = nsp
        Exit Function
Dialog:
        FileClose()
        Exit Function
    End Function
    '//////////////////////////////////////////////////////////////////
    '逆ポーランド表示の要素が数字の場合単位に分割する。  
    '//////////////////////////////////////////////////////////////////
    Public Sub LinkInfomation(ByVal nsp As Integer)
        ' Builds Link for the first nsp postfix entries: each operand repeated later points to its
        ' first occurrence, so x y x * + gives Link 0 0 1 0 0. PolishEvalution then reads a
        ' repeated name from its first occurrence, which by then holds the number entered, so each
        ' name is asked for once.
        Dim i, m As Integer
        Dim code(Nsize) As Object
        Dim state(Nsize), value(Nsize), lnk(Nsize) As Integer
        For i = 1 To nsp
            code(i) = Box(i)
            state(i) = BoxState(i)
            value(i) = BoxValue(i)
        Next
        For i = 1 To nsp
            lnk(i) = 0
        Next
        For i = 1 To nsp
            If state(i) = 3 Then
                ' Only entries whose link is still 0 are set, and i rises, so every repeat points
                ' to the earliest occurrence, not the nearest.
                For m = i + 1 To nsp
                    If state(m) = 3 And lnk(m) = 0 Then
                        If StrComp(code(i), code(m), CompareMethod.Binary) = 0 Then
                            lnk(m) = i
                        End If
                    End If
                Next
            End If
        Next
        For i = 1 To nsp
            Link(i) = lnk(i)
        Next
    End Sub
    '//////////////////////////////////////////////////////////////////
    '逆ポーランド表示の数式を評価する。
    '//////////////////////////////////////////////////////////////////
    Public Function PolishEvalution(ByVal nsp As Integer) As Double
        ' Evaluates the first nsp postfix entries of Box on a value stack and returns the top.
        ' Free names are resolved in this order: an earlier occurrence through Link; valx in
        ' graph, integ, sgm or repeat mode; 0 or 1 in expand mode; valx for If conditions;
        ' otherwise a prompt. Operators and functions call Calculation; if it reports an error,
        ' the function returns 0 with FlagError 1.
        Dim i, j, n, m, k, ifk As Integer
        Dim value(Nsize), tqq(Nsize) As Double
        Dim code(Nsize) As String
        Dim state(Nsize), valch(Nsize), lnk(Nsize) As Integer
        Dim ret_val As Double
        Dim s As String
        On Error GoTo Dialog

        For i = 1 To nsp
            code(i) = Box(i)
            state(i) = BoxState(i)
            valch(i) = BoxValue(i)
            lnk(i) = Link(i)
        Next                    '元の値を保存

        FlagError = 0
        ' Links are recomputed for this program instead of relying on values left by earlier
        ' steps.
        LinkInfomation(nsp)
        For i = 1 To nsp
            lnk(i) = Link(i)
        Next
        j = 1
        k = 0
        Do While j <= nsp
            Select Case state(j)
                Case 0
                Case 1
                    n = 1
                    ' k is the stack top; a one-argument call overwrites value(k) in place.
                    ret_val = Calculation(code(j), value, k, n)
                    If FlagError = 1 Then Return Nothing

                    value(k) = ret_val
                    j = j + 1
                Case 2
                    n = 2
                    ret_val = Calculation(code(j), value, k, n)
                    If FlagError = 1 Then Return Nothing

                    ' A binary result replaces its two operands: stack 7 2 followed by - leaves 5
                    ' in the lower slot.
                    k = k - 1
                    value(k) = ret_val
                    j = j + 1
                Case 3
                    If code(j) = "PI" Then
                        ret_val = pi
                    ElseIf code(j) = "E" Then
                        ret_val = E
                    ElseIf code(j) = "ifCount" Then
                        If FlagIf = 1 Then
                            ret_val = IfCount
                        Else
                            GoTo gogo
                        End If
                    ElseIf IsNumeric(code(j)) Then
                        ret_val = Val(code(j))
                    Else
gogo:
                        ' A name already resolved earlier in this program reads the number written
                        ' into its first occurrence.
                        If lnk(j) > 0 Then
                            ret_val = Val(code(lnk(j)))
                        ElseIf FlagGraph = 1 Then
                            ret_val = valx
                            ' The value is written back as text so later occurrences linked to
                            ' this token read the same number.
                            code(j) = Str(valx)
                        ElseIf FlagInteg = 1 Then
                            ret_val = valx
                            code(j) = Str(valx)
                        ElseIf FlagRepeat = 1 Then
                            ret_val = valx
                            code(j) = Str(valx)
                        ElseIf FlagEvent = 1 Then
                        Else
                            If FlagExpand = 0 Then
                                ret_val = 0.0#
                                code(j) = Str(ret_val)
                            ElseIf FlagExpand = 1 Then
                                ret_val = 1.0#
                                code(j) = Str(ret_val)
                            ElseIf FlagIfCond = 1 Then
                                ret_val = valx
                                code(j) = Str(valx)
                            Else
                                ' Prompts with the name as the message and 0 as the default; a
                                ' non-numeric answer is evaluated as an expression through
                                ' InputCheck, e.g. 2*PI.
                                s = InputBox(code(j), "データ入力", "0")
                                If IsNumeric(s) = False Then
                                    Dim moji As String = s
                                    ret_val = InputCheck(moji)
                                    If FlagError = 1 Then Return Nothing
                                Else
                                    ret_val = s
                                End If
                                ' For the If variable the answer is tested. A passing value is
                                ' written back and counted in IfCount; a failing one sets
                                ' FlagIfEffect to 1, which IfCalculation uses to withhold the
                                ' result.
                                If FlagIf = 1 And IfVar = code(j) Then
                                    ifk = IfCheck(ret_val)
                                    If ifk = 0 Then
                                        code(j) = Str(ret_val)
                                        IfCount = IfCount + 1
                                    Else
                                        FlagIfEffect = 1
                                    End If
                                    valxif = ret_val
                                Else
                                    code(j) = Str(ret_val)
                                End If
                            End If
                        End If
                    End If
                    k = k + 1
                    value(k) = ret_val
                    j = j + 1
                Case 4
                Case Else
                    ' State 5 and above is a call with m = State-4 arguments. The top m values are
                    ' copied in order into tqq(1..m) and replaced by one result: with k = 5 and m
                    ' = 3, value(3..5) are copied and the result goes to value(3).
                    m = state(j) - 4
                    For i = 1 To m
                        tqq(i) = value(k - m + i)
                    Next
                    ret_val = Calculation(code(j), tqq, m, m)
                    If FlagError = 1 Then Return Nothing

                    k = k - m + 1
                    value(k) = ret_val
                    j = j + 1
            End Select
        Loop

        ' Writes back the code column with resolved names as numbers and the recomputed links, but
        ' the original Value column.
        For i = 1 To nsp
            Box(i) = code(i)
            BoxState(i) = state(i)
            BoxValue(i) = valch(i)
            Link(i) = lnk(i)
        Next
        Return value(k)
Dialog:
        FileClose()

    End Function
    '//////////////////////////////////////////////////////////////////
    '数式を逆ポーランド記法に変換する。
    '//////////////////////////////////////////////////////////////////
    Public Function PolishTransfer(ByVal num As Integer) As Integer
        ' Converts slot num of FormTable into postfix in Box, BoxState and BoxValue and returns
        ' its length; Link is not touched. Operands go out at once, and an operator or function
        ' first emits stacked entries whose priority value is at or below its own, so even ^
        ' groups from the left: 2^3^2 is (2^3)^2 = 64. Example: f(2,3)+1 gives 2 3 f 1 +.
        Dim i_sp, n_sp, j, np As Long
        Dim code(Nsize), tempcode(Nsize) As String
        Dim state(Nsize), value(Nsize), tempstate(Nsize), tempvalue(Nsize) As Integer
        '-------------------------------------------------------------

        For j = 1 To Msize
            ' Every slot's token arrays are allocated before indexing, since structure array
            ' members start as Nothing.
            ReDim Preserve FormTable(j).Fname(Nsize)
            ReDim Preserve FormTable(j).State(Nsize)
            ReDim Preserve FormTable(j).Value(Nsize)
        Next
        On Error GoTo Dialog

        '-------------------------------------------------------------

        i_sp = FormTable(num).n
        n_sp = 0
        np = 0

        For j = 1 To i_sp
            Select Case FormTable(num).State(j)
                Case 0 '左右の括弧の場合

                    If FormTable(num).Fname(j) = "(" Then
                        np = np + 1
                        tempcode(np) = FormTable(num).Fname(j)
                        tempstate(np) = FormTable(num).State(j)
                        tempvalue(np) = FormTable(num).Value(j)
                    Else
                        ' A ) emits everything above the matching ( and drops the ( itself.
                        Do While np > 0 And tempcode(np) <> "("
                            n_sp = n_sp + 1
                            code(n_sp) = tempcode(np)
                            state(n_sp) = tempstate(np)
                            value(n_sp) = tempvalue(np)
                            np = np - 1
                        Loop
                        np = np - 1
                        ' A call with State 5 or more waiting below the bracket is emitted at
                        ' once. Built-in functions stay stacked until an operator or the end pops
                        ' them, so sin(x)*2 becomes x sin 2 *.
                        If tempstate(np) >= 5 Then
                            n_sp = n_sp + 1
                            code(n_sp) = tempcode(np)
                            state(n_sp) = tempstate(np)
                            value(n_sp) = tempvalue(np)
                            np = np - 1
                        End If
                    End If
                Case 1, 2 '四則演算子及び関数の場合

                    Do While np > 0 And tempcode(np) <> "("
                        ' Stacked entries with priority 0 are never popped here; only positive
                        ' values at or below the incoming one are.
                        If np > 0 And tempvalue(np) > 0 And tempvalue(np) <= FormTable(num).Value(j) Then
                            n_sp = n_sp + 1
                            code(n_sp) = tempcode(np)
                            state(n_sp) = tempstate(np)
                            value(n_sp) = tempvalue(np)
                            np = np - 1
                        Else
                            Exit Do
                        End If
                    Loop
                    np = np + 1
                    tempcode(np) = FormTable(num).Fname(j)
                    tempstate(np) = FormTable(num).State(j)
                    tempvalue(np) = FormTable(num).Value(j)

                Case 3 '定数の場合

                    n_sp = n_sp + 1
                    code(n_sp) = FormTable(num).Fname(j)
                    state(n_sp) = FormTable(num).State(j)
                    value(n_sp) = FormTable(num).Value(j)

                Case 4 '符号の場合

                    ' A comma emits the current argument's operators but leaves the ( for the
                    ' closing bracket to remove.
                    Do While tempcode(np) <> "("
                        n_sp = n_sp + 1
                        code(n_sp) = tempcode(np)
                        state(n_sp) = tempstate(np)
                        value(n_sp) = tempvalue(np)
                        np = np - 1
                    Loop

                Case Else
                    ' User-function calls and four- or five-argument lifted calls are pushed
                    ' without popping anything.
                    np = np + 1
                    tempcode(np) = FormTable(num).Fname(j)
                    tempstate(np) = FormTable(num).State(j)
                    tempvalue(np) = FormTable(num).Value(j)

            End Select
        Next

        Do While np > 0
            n_sp = n_sp + 1
            code(n_sp) = tempcode(np)
            state(n_sp) = tempstate(np)
            value(n_sp) = tempvalue(np)
            np = np - 1
        Loop
        ' All Nsize entries are copied, so entries past the returned length become empty.
        For j = 1 To Nsize
            Box(j) = code(j)
            BoxState(j) = state(j)
            BoxValue(j) = value(j)
        Next
        Return n_sp
Dialog:
        FileClose()
        Return Nothing

    End Function
    '//////////////////////////////////////////////////////////////////
    '積分関数の引数を検索する。
    '//////////////////////////////////////////////////////////////////
    Public Sub SearchParameter(ByRef moji As String, ByVal np As Integer)
        ' Counts the top-level arguments of the first bracketed list in moji: commas at depth 1
        ' plus one for the closing bracket. A count different from np is error 8. Characters
        ' before the first ( are ignored. Example: (a,(b,c),d) counts 3.
        Dim jk, i, n1, m, j As Integer
        Dim moji1 As String

        m = Len(moji)
        jk = 0
        n1 = 0
        For i = 1 To m
            moji1 = Mid$(moji, i, 1)
            Select Case moji1
                Case "("

                    jk = jk + 1

                Case ","
                    If jk = 1 Then
                        n1 = n1 + 1
                    End If
                Case ")"
                    jk = jk - 1
                    If jk = 0 Then
                        n1 = n1 + 1
                        Exit For
                    End If

            End Select
        Next
        If n1 <> np Then
            j = 8
            UserError(j)
            FlagError = 1
            Exit Sub
        End If
    End Sub
    '//////////////////////////////////////////////////////////////////
    'シグマ内の数式を評価する。
    '//////////////////////////////////////////////////////////////////
    Public Function SgmaCalculation(ByVal num As Integer) As Object
        ' Sums the inner formula of one sgm entry as its index runs over the whole numbers from
        ' Smin to Smax inclusive. Other names in the formula are fixed first, to valx when
        ' graphing or by prompt otherwise, substituted into the local postfix, and recorded in
        ' VarConst so SgmaTransfer can use the same values outside. Returns the sum or the string
        ' fail.
        Dim f1, f2, d, m, a1 As Integer
        Dim k, i, i1, j, js, jf, ii, st As Integer
        Dim code(Nsize) As Object
        Dim value(Nsize), state(Nsize), lnk(Nsize) As Integer
        Dim moji As String
        Dim ret_val As Object
        Dim ne As Object, sos As Object, sok As Object
        Dim sou, f3, f5 As Double

        '---------------------------------------
        FlagError = 0
        FlagEvent = 0
        FormMoji = IntegTable(num).Form
        FuncMoji = ""
        FormulaAnalize()
        If FlagError = 1 Then
            Return "fail"
        End If
        st = PolishTransfer(fmn)
        For i = 1 To st
            code(i) = Box(i)
            state(i) = BoxState(i)
            value(i) = BoxValue(i)
            lnk(i) = Link(i)
        Next

        If FuncMoji = "" Then
            AutoFunctionName()
        End If
        sos = IntegTable(num).Sn
        ne = sos
        ' A token is fixed here only if it is not PI, E or a number, consists of letters, digits
        ' and underscores, gets 3 or more from CheckFunction (not a built-in), and is not the
        ' index name Sn.
        For i1 = 1 To st
            If Box(i1) = "PI" Then
                Continue For
            End If
            If Box(i1) = "E" Then
                Continue For
            End If
            If IsNumeric(Box(i1)) Then
                Continue For
            End If
            j = InputCheckInteg(Box(i1))
            moji = Box(i1)
            If j >= 0 Then
                j = CheckFunction(moji)
                If j < 3 Then
                    j = -1
                End If
            End If
            If j >= 0 Then
                If Box(i1) <> ne Then
                    If FlagGraph > 0 Then
                        sou = valx
                    Else
                        ret_val = InputBox(Box(i1), "データ入力", "0")
                        If IsNumeric(ret_val) = False Then
                            moji = ret_val
                            sou = InputCheck(moji)
                        Else
                            sou = ret_val
                        End If
                    End If
                    ' The substitution goes into the local copy, which is the one reloaded into
                    ' Box for every term.
                    code(i1) = LTrim$(Str(sou))
                    state(i1) = 3
                    value(i1) = 4
                    lnk(i1) = 0
                    ' More than Psize fixed names is error 5.
                    nVarConst = nVarConst + 1
                    If nVarConst > Psize Then
                        ii = 5
                        UserError(ii)
                        FlagError = 1
                        Exit Function
                    End If
                    VarConst.flag = 1
                    VarConst.VarString(nVarConst) = Box(i1)
                    VarConst.ConstString(nVarConst) = LTrim$(Str(sou))
                    VarConst.State(nVarConst) = 3
                    VarConst.Value(nVarConst) = 4
                End If
            End If
        Next
        sos = IntegTable(num).Smin
        sok = IntegTable(num).Smax
        If sos = "PI" Then
            sou = pi
        ElseIf sos = "E" Then
            sou = E
        ElseIf IsNumeric(sos) Then
            sou = Val(sos)
        Else
            k = InputCheckInteg(sos)
            If k < 0 Then
                moji = sos
                sou = InputCheck(moji)
            Else
                ret_val = InputBox(sos, "データ入力", "0")
                If IsNumeric(ret_val) = False Then
                    moji = ret_val
                    sou = InputCheck(moji)
                Else
                    sou = ret_val
                End If
            End If
        End If
        ' The bounds are held in Integer variables, so they are rounded on assignment: Smin 1.4
        ' becomes 1.
        f1 = sou
        If sok = "PI" Then
            sou = pi
        ElseIf sok = "E" Then
            sou = E
        ElseIf IsNumeric(sok) Then
            sou = Val(sok)
        Else
            ii = InputCheckInteg(sok)
            If ii < 0 Then
                moji = sok
                sou = InputCheck(moji)
            Else
                moji = sok
                If moji = FuncTable(fmn).para(1) Then
                    sou = valx
                Else
                    ret_val = InputBox(sok, "データ入力", "0")
                    If IsNumeric(ret_val) = False Then
                        moji = ret_val
                        sou = InputCheck(moji)
                    Else
                        sou = ret_val
                    End If
                End If
            End If
        End If
        f2 = sou

        On Error GoTo Dialog
        '---------------------------------------
        d = 1

        ' Smax must exceed Smin after rounding; equal bounds return fail.
        m = f2 - f1
        If m <= 0 Then
            Return "fail"
        End If

        FlagIfEffect = -1
        IfCount = 0
        valx = f1
        f5 = 0.0#
        js = 0
        ' The loop runs m + 1 times with valx = Smin, Smin+1, ..., Smax, so sgm(k^2,1,3,k) gives 1
        ' + 4 + 9 = 14. The index name stays free in the postfix and takes valx because
        ' SgmaTransfer set FlagInteg.
        Do
            ' Indices that fail the If condition are skipped, and IfCount counts those that pass.
            If FlagIf = 1 Then
                jf = IfCheck(valx)
                If jf > 0 Then
                    If FlagIfEffect = 0 Then
                    Else
                        FlagIfEffect = 1
                    End If
                    GoTo continue3
                Else
                    IfCount = IfCount + 1
                    FlagIfEffect = 0
                End If
            End If
            For j = 1 To st
                Box(j) = code(j)
                BoxState(j) = state(j)
                BoxValue(j) = value(j)
                Link(j) = lnk(j)
            Next
            a1 = valx
            f3 = PolishEvalution(st)
            valx = a1
            If FlagError = 1 Then
                Return "fail"
            End If
            f5 = f5 + f3
continue3:

            valx = valx + d
            js = js + 1
            Application.DoEvents()
            If FlagEvent = 1 Then
                Return "fail"
            End If
        Loop Until js > m

        Return f5
' A run-time error ends the function with FlagParameter 0 and FlagEvent 1, returning Nothing.
Dialog:
        Resume Dialog1
Dialog1:
        FlagParameter = 0
        FlagEvent = 1
        '-------------------------------------------
    End Function
    '//////////////////////////////////////////////////////////////////
    '式の逆ポーランド表示が未計算の場合、計算して置き換える。
    '//////////////////////////////////////////////////////////////////
    Public Function SgmaTransfer(ByVal nsp As Integer) As Integer
        ' Replaces each sgm in the Box postfix by its value, like IntegTransfer. VarConst is
        ' cleared before a fresh calculation; afterwards any names SgmaCalculation fixed are
        ' replaced by the same numbers throughout the outer postfix, so the outer formula does not
        ' prompt for them again. It stops at once when FlagError is set.
        Dim i, j, k, m As Integer
        Dim code(Nsize) As Object
        Dim state(Nsize) As Integer
        Dim lnk(Nsize) As Integer
        Dim value(Nsize) As Integer
        Dim ret_val As Object
        On Error GoTo Dialog

        If FlagRegist = -1 Then
            SgmaTransfer = nsp
            Exit Function
        End If

        FlagInteg = 1

        For i = 1 To nsp
            code(i) = Box(i)
            state(i) = BoxState(i)
            value(i) = BoxValue(i)
            lnk(i) = Link(i)
        Next
        For i = 1 To nsp
            If code(i) = "sgm" Then
                k = Val(code(i - 1))
                If IntegTable(k).flag > 0 Then
                    ret_val = IntegTable(k).Value
                Else
                    VarConst.flag = -1
                    nVarConst = 0
                    ret_val = SgmaCalculation(k)
                    IntegTable(k).flag = 1
                    If IsNumeric(ret_val) Then
                        IntegTable(k).Value = ret_val
                    End If
                End If
                ' An error from the sum ends the transfer here, before the postfix is rewritten.
                If FlagError > 0 Then
                    Exit Function
                End If
                ' Substitution applies to every outer token whose text equals a recorded name,
                ' wherever it stands relative to the sgm.
                If VarConst.flag > 0 Then
                    For j = 1 To nVarConst
                        For m = 1 To nsp
                            If code(m) = VarConst.VarString(j) Then
                                code(m) = VarConst.ConstString(j)
                                state(m) = VarConst.State(j)
                                value(m) = VarConst.Value(j)
                                lnk(m) = 0
                            End If
                        Next
                    Next
                End If
                If IsNumeric(ret_val) = False Then
                    FlagInteg = -1
                    SgmaTransfer = -1
                    Exit Function
                End If
                code(i - 1) = Str(ret_val)
                state(i - 1) = 3
                value(i - 1) = 4
                lnk(i - 1) = 0
                nsp = nsp - 1
                For j = i To nsp
                    code(j) = code(j + 1)
                    state(j) = state(j + 1)
                    value(j) = value(j + 1)
                    lnk(j) = lnk(j + 1)
                Next
            End If
        Next

        For i = 1 To nsp
            Box(i) = code(i)
            BoxState(i) = state(i)
            BoxValue(i) = value(i)
            Link(i) = lnk(i)
        Next
        FlagInteg = -1
        SgmaTransfer = nsp
        Exit Function
Dialog:
        FileClose()
        Exit Function
    End Function
    '//////////////////////////////////////////////////////////////////
    'エラーメッセージを作成する。
    '//////////////////////////////////////////////////////////////////
    Public Sub UserError(ByRef code As Integer)
        ' Puts the message text for an error code into Umsg and calls Form3.Show(); a code without
        ' a case leaves Umsg unchanged. It does not set FlagError, which callers set themselves.
        Select Case code
            Case 1
                Umsg = "関数のパラメータが定数はだめです"
            Case 2
                Umsg = "式の変数が不足です"
            Case 3
                Umsg = "式の変数が余分です"
            Case 4
                Umsg = "ユーザ関数が見つかりません"
            Case 5
                Umsg = "関数のパラメータの個数は10個までです"
            Case 6
                Umsg = "関数と式のパラメータの個数が違います"
            Case 7
                Umsg = "このユーザ関数は既に登録されています"
            Case 8
                Umsg = "ユーザ関数のパラメータの個数が違います"
            Case 9
                Umsg = "ユーザ関数はこれ以上登録できません"
            Case 10
                Umsg = "式が長すぎます"
            Case 11
                Umsg = "0で割ることは不可です"
            Case 12
                Umsg = "負の平方根は不可です"
            Case 13
                Umsg = "0,負のlogは不可です"
            Case 14
                Umsg = "0,負の累乗は不可です"
            Case 15
                Umsg = "逆ｻｲﾝ、ｺｻｲﾝの範囲は、-1～1です"
            Case 16
                Umsg = "変数が範囲外です"
            Case 21
                Umsg = "変数名または関数名が正しくありません"
            Case 22
                Umsg = "文法エラーです"
            Case 23
                Umsg = "括弧の個数が合いません"
            Case 24
                Umsg = "グラフおよび積分の変数は１個までです"
            Case 25
                Umsg = "積分とシグマ関数および繰り返し関数はこれ以上登録できません"
            Case 26
                Umsg = "積分関数のﾊﾟﾗﾒｰﾀが誤りです"
            Case 27
                Umsg = "微分および微分方程式の変数は１個までです"
            Case 28
                Umsg = "根の変数は１個までです"
            Case 29
                Umsg = "判定値が大きすぎます"
            Case 30
                Umsg = "根の個数は20個までです"
            Case 31
                Umsg = "等高線の変数は2個です"
            Case 32
                Umsg = "等高線の変数名はｘとｙだけです"
            Case 33
                Umsg = "２重積分の変数は２個です"
            Case 34
                Umsg = "遅延演算で変数は使えません"
            Case 35
                Umsg = "ﾃﾞｰﾀ関数がないか位置が不適正です"
            Case 36
                Umsg = "ﾃﾞｰﾀ関数のﾊﾟﾗﾒｰﾀが不適正です"
            Case 37
                Umsg = "ﾃﾞｰﾀ関数は３次元までです"
            Case 38
                Umsg = "ﾃﾞｰﾀ関数のﾃﾞｰﾀ数は1000個までです"
            Case 39
                Umsg = "ﾌｧｲﾙの形式が違います"
            Case 40
                Umsg = "記録関数と分析の形式が違います"
            Case 41
                Umsg = "記録関数は2次元までです"
            Case 42
                Umsg = "記録関数のﾃﾞｰﾀ数は5000個までです"
            Case 43
                Umsg = "記録関数のﾃﾞｰﾀ数がおかしい"
            Case 44
                Umsg = "回帰分析は２次元ﾃﾞｰﾀです"
            Case 45
                Umsg = "次元の数が多すぎます"
            Case 46
                Umsg = "入力ﾃﾞｰﾀがおかしい"
            Case 47
                Umsg = "記録関数の形式が違います"
            Case 48
                Umsg = "自由度がありません"
            Case 49
                Umsg = "重回帰は３次元ﾃﾞｰﾀです"
            Case 50
                Umsg = "先に計算を実行して下さい"
            Case 51
                Umsg = "展開の変数は1個しか使用できません"
            Case 52
                Umsg = "因数分解の変数は1個しか使用できません"
            Case 53
                Umsg = "因数分解の因子がおかしい"
            Case 54
                Umsg = "多項式の次数は50次までです"
            Case 55
                Umsg = "繰り返し関数のﾊﾟﾗﾒｰﾀが誤りです"
            Case 56
                Umsg = "繰り返し関数では計算できません"
            Case 57
                Umsg = "繰り返し関数はグラフにできません"
            Case 58
                Umsg = "If関数以外でIfが使用されています"
            Case 59
                Umsg = "If関数ではありません"
            Case 60
                Umsg = "警告！ 警告！"
            Case 61
                Umsg = "If関数の文法エラーです"
            Case 62
                Umsg = "If関数のパラメータは1個しか使用できません"
            Case 63
                Umsg = "If条件式とシグマ関数の内部変数が異なります"

                '以下制限版用のエラーメッセージ
            Case 100
                Umsg = "制限版では使用できません"
            Case 101
                Umsg = "制限版では10個までしか登録できません"
            Case 102
                Umsg = "制限版では区分数は100個までです"
            Case 103
                Umsg = "制限版では刻み幅は0.1までです"
            Case 104
                Umsg = "制限版では分割数は100個までです"
            Case 105
                Umsg = "制限版では次元は3元までです"
            Case 106
                Umsg = "制限版では分割数は10個までです"
            Case 107
                Umsg = "制限版では分割数は128個までです"
            Case 108
                Umsg = "制限版では次元は3元までです"
            Case 109
                Umsg = "制限版ではﾃﾞｰﾀ数は100個までです"
            Case 110
                Umsg = "制限版ではｻﾝﾌﾟﾘﾝｸﾞ周波数は11025Hzです"
                '----------------------------------------------------------
            Case 120
                Umsg = "今から3分間制限なしで使用できます"
            Case 121
                Umsg = "制限時間3分間が過ぎました"
                '----------------------------------------------------------------
        End Select
        Form3.Show()
    End Sub
    '//////////////////////////////////////////////////////////////////
    'データの記録機能。
    '//////////////////////////////////////////////////////////////////
    Public Sub DataRecord(ByVal k As Integer, ByVal x As Double, ByVal data1 As Double, ByVal data2 As Double)
        ' Stores sample k, an x value and two data values, in column k of record.Xdata and sets
        ' record.n to k; indices above Rsize are ignored. ReDim Preserve keeps the 3 by Rsize+1
        ' array, allocating it on first use.
        If k > Rsize Then
        Else
            ReDim Preserve record.Xdata(2, Rsize)
            record.n = k
            record.Xdata(0, k) = x
            record.Xdata(1, k) = data1
            record.Xdata(2, k) = data2
        End If
    End Sub

    ''' <summary>
    ''' Splits an If formula of the form If{condition}formula. The text before { must be If after
    ''' trimming (error 59); the text between the braces goes to IfMoji and the rest to FormMoji,
    ''' then IfParameterCheck validates them. Returns 1 on success, and -1 with error 61 when { or }
    ''' is missing or the check fails. Example: If{x&gt;0}sqr(x) gives IfMoji x&gt;0 and FormMoji
    ''' sqr(x).
    ''' </summary>
    Public Function IfAnalize(ByVal moji As String) As Integer
        Dim n, k, i, lp As Integer
        Dim mo1, mo2 As String
        On Error GoTo Dialog

        lp = -1
        n = Len(moji)
        For i = 1 To n
            mo1 = Mid(moji, i, 1)
            If mo1 = "{" Then
                mo2 = Trim$(Mid$(moji, i + 1, n - i))
                mo1 = Trim$(Mid$(moji, 1, i - 1))
                If mo1 <> "If" Then
                    k = 59
                    UserError(k)
                    Return lp
                Else
                    lp = 1
                    Exit For
                End If
            End If
        Next
        If lp < 0 Then
            k = 61
            UserError(k)
            Return lp
        End If

        lp = -1
        n = Len(mo2)
        For i = 1 To n
            mo1 = Mid(mo2, i, 1)
            ' Only the first } ends the condition; everything after it is the formula.
            If mo1 = "}" Then
                IfMoji = Trim$(Mid$(mo2, 1, i - 1))
                FormMoji = Trim$(Mid$(mo2, i + 1, n - i))
                k = IfParameterCheck()
                If k < 0 Then
                    lp = -1
                    Exit For
                Else
                    Return 1
                End If
            End If
        Next
        If lp < 0 Then
            k = 61
            UserError(k)
            Return lp
        End If

        Return -1
Dialog:
        FileClose()
        Return lp
    End Function
    Public Function IfParameterCheck() As Integer
        ' Reads the comparison from IfMoji at its first =, > or <, using the next character for
        ' two-character forms: => and >= give IfCode 4, =< and <= give 5, >< and <> give 6, and a
        ' single =, > or < gives 1, 2 or 3. It then requires at most one distinct free name in the
        ' condition (IfVar, error 62) and that any sgm index in the formula equals IfVar (error
        ' 63). Example: k<=10 gives IfCode 5 and IfVar k.
        Dim i, k, m, lp As Integer
        Dim m1, mm1, mm2 As String

        ' Table's arrays are allocated, keeping contents, before the tokenizer writes to them.
        ReDim Preserve Table.Fname(Nsize)
        ReDim Preserve Table.State(Nsize)
        ReDim Preserve Table.Value(Nsize)
        On Error GoTo Dialog
        k = -1

        m = Len(IfMoji)
        For i = 1 To m
            m1 = Mid(IfMoji, i, 1)
            Select Case m1
                Case "="
                    mm1 = Mid$(IfMoji, i + 1, 1)

                    If mm1 = ">" Then
                        IfCode = 4
                        lp = 2
                    ElseIf mm1 = "<" Then
                        IfCode = 5
                        lp = 2
                    Else
                        IfCode = 1
                        lp = 1
                    End If
                    Condition1 = Trim$(Mid$(IfMoji, 1, i - 1))
                    ' lp skips the one or two comparison characters, so for k<=10 Condition2
                    ' starts after <= and is 10.
                    Condition2 = Trim$(Mid$(IfMoji, i + lp, m - i - lp + 1))
                    k = 1
                    Exit For
                Case ">"
                    mm1 = Mid$(IfMoji, i + 1, 1)

                    If mm1 = "=" Then
                        IfCode = 4
                        lp = 2
                    ElseIf mm1 = "<" Then
                        IfCode = 6
                        lp = 2
                    Else
                        IfCode = 2
                        lp = 1
                    End If
                    Condition1 = Trim$(Mid$(IfMoji, 1, i - 1))
                    Condition2 = Trim$(Mid$(IfMoji, i + lp, m - i - lp + 1))
                    k = 1
                    Exit For
                Case "<"
                    mm1 = Mid$(IfMoji, i + 1, 1)
                    If mm1 = "=" Then
                        IfCode = 5
                        lp = 2
                    ElseIf mm1 = ">" Then
                        IfCode = 6
                        lp = 2
                    Else
                        IfCode = 3
                        lp = 1
                    End If
                    Condition1 = Trim$(Mid$(IfMoji, 1, i - 1))
                    Condition2 = Trim$(Mid$(IfMoji, i + lp, m - i - lp + 1))
                    k = 1
                    Exit For
            End Select
        Next
        '-------------------------------------------
        mm2 = Condition1 & "+" & Condition2
        ' Both sides are tokenized together, joined by +, so all their names are collected in one
        ' Table.
        IfParameterAnalize(mm2)
        IfVar = ""

        For i = 1 To Table.n
            If Table.State(i) = 100 Then
                IfVar = Table.Fname(i)
                Exit For
            End If
        Next

        ' lp counts names that differ from the first; any difference pushes it above 1.
        lp = 0
        For i = 1 To Table.n
            If Table.State(i) = 100 Then
                If IfVar <> Table.Fname(i) Then
                    lp = lp + 1
                End If
            End If
        Next
        lp = lp + 1
        If lp > 1 Then
            m = 62
            UserError(m)
            Return -1
        End If

        InVar = ""
        ' Tokenizing the formula sets InVar when it holds an sgm; the empty start value means no
        ' sgm was found.
        IfParameterAnalize(FormMoji)
        If InVar <> "" Then
            If InVar <> IfVar Then
                m = 63
                UserError(m)
                Return -1
            End If
        End If
        Return 1
Dialog:
        FileClose()
    End Function
    Public Sub IfParameterAnalize(ByRef moji As String)
        ' Tokenizes like InputAnalize, but any other name is kept with State 100 instead of being
        ' rejected. At each ) it marks the lifted-call argument of integ, sgm or repeat as an
        ' operand so it is not taken as a free name. For sgm it also stores the text after the
        ' last comma of the bracketed argument in InVar: sgm(x,1,5,k) gives k.
        Dim i, j, m, k, ib, m1 As Integer
        Dim moji1, moji2, moji3, mm1 As String
        ReDim Preserve Table.Fname(Nsize)
        ReDim Preserve Table.State(Nsize)
        ReDim Preserve Table.Value(Nsize)

        On Error GoTo Dialog
        moji1 = Left(moji, 1)
        If moji1 = "-" Then
            moji = "0" & moji
        ElseIf moji1 = "+" Then
            moji = Mid$(moji, 2, Len(moji) - 1)
        End If
        m = Len(moji)
        k = 0
        ib = 1
        For i = 1 To m
            If k >= Nsize Then
                Exit Sub
            End If
            moji1 = Mid(moji, i, 1)
            Select Case moji1
                Case "+", "-"
                    If ib < i Then
                        k = k + 1
                        Table.Fname(k) = Mid$(moji, ib, i - ib)
                        moji2 = Table.Fname(k)
                        If IsNumeric(moji2) Then
                            Table.State(k) = 3
                        ElseIf Table.Fname(k) = "PI" Or Table.Fname(k) = "E" Then
                            Table.State(k) = 3
                        Else
                            Table.State(k) = 100
                        End If
                    ElseIf LTrim(Table.Fname(k)) = "(" Then
                        k = k + 1
                        Table.Fname(k) = "0"
                        Table.State(k) = 3
                        Table.Value(k) = 4
                    End If
                    k = k + 1
                    Table.Fname(k) = moji1
                    Table.State(k) = 2
                    Table.Value(k) = 3
                    ib = i + 1

                Case "*", "/", "^"
                    If ib < i Then
                        k = k + 1
                        Table.Fname(k) = Mid$(moji, ib, i - ib)
                        moji2 = Table.Fname(k)
                        If IsNumeric(moji2) Then
                            Table.State(k) = 3
                        ElseIf Table.Fname(k) = "PI" Or Table.Fname(k) = "E" Then
                            Table.State(k) = 3
                        Else
                            Table.State(k) = 100
                        End If
                    End If
                    k = k + 1
                    Table.Fname(k) = moji1
                    Table.State(k) = 2
                    Table.Value(k) = 2
                    ib = i + 1
                Case "(", ")"
                    If ib < i Then
                        k = k + 1
                        Table.Fname(k) = LTrim(Mid$(moji, ib, i - ib))
                        ' Names before a bracket are classified with CheckFunction, and only a
                        ' result of 3 (not a function) becomes a number, constant or free name.
                        j = CheckFunction(Table.Fname(k))
                        If j = 3 Then
                            moji2 = Table.Fname(k)
                            If IsNumeric(moji2) Then
                                Table.State(k) = 3
                            ElseIf Table.Fname(k) = "PI" Or Table.Fname(k) = "E" Then
                                Table.State(k) = 3
                            Else
                                Table.State(k) = 100
                            End If
                        Else
                            Table.State(k) = j
                        End If
                    End If
                    If moji1 = ")" Then
                        ' Commas are not delimiters here, so an argument list without operators is
                        ' one token. For repeat, the trailing operator argument splits the list,
                        ' so the token to mark sits one place further back.
                        If Table.Fname(k - 3) = "repeat" Then
                            Table.State(k - 1) = 3
                        ElseIf Table.Fname(k - 2) = "integ" Then
                            Table.State(k) = 3
                        ElseIf Table.Fname(k - 2) = "sgm" Then
                            Table.State(k) = 3
                            moji3 = Mid$(moji, ib, i - ib)
                            m1 = Len(moji3)
                            For j = m1 To 1 Step -1
                                mm1 = Mid$(moji3, j, 1)
                                If mm1 = "," Then
                                    InVar = Mid$(moji3, j + 1, m1 - j)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                    k = k + 1
                    Table.Fname(k) = moji1
                    Table.State(k) = 0
                    Table.Value(k) = 4
                    ib = i + 1
            End Select
        Next
        If ib <= m Then
            k = k + 1
            If k > Nsize Then
                Exit Sub
            End If
            Table.Fname(k) = Mid$(moji, ib, m - ib + 1)
            moji1 = Table.Fname(k)
            If IsNumeric(moji1) Then
                Table.State(k) = 3
            ElseIf Table.Fname(k) = "PI" Or Table.Fname(k) = "E" Then
                Table.State(k) = 3
            Else
                ' A trailing name that is not a number or constant is also marked free.
                Table.State(k) = 100
            End If
            Table.Value(k) = 4
        End If
        Table.n = k
        Exit Sub
Dialog:
        FileClose()

    End Sub
    Public Sub IfCalculation()
        ' Runs an If formula typed at the top level. It splits the text with IfAnalize, parses the
        ' comparison, and lifts and evaluates the formula through the usual pipeline, with fmn
        ' raised around SgmaTransfer. It shows the value in Form1.Label1 unless FlagIfEffect ended
        ' at 1, which means the If variable failed the condition.
        Dim i, n, m, n1 As Integer
        Dim mo, mo2 As String
        Dim value As Double
        Dim lp As Integer

        On Error GoTo Dialog
        FlagIfEffect = -1
        i = IfAnalize(FormMoji)
        If i < 0 Then
            Exit Sub
        End If

        ' n stays -1 when the condition has no comparison operator, which ends the call without a
        ' result.
        n = -1
        m = Len(IfMoji)


        For i = 1 To m
            mo = Mid(IfMoji, i, 1)
            Select Case mo
                Case "="
                    mo2 = Mid$(IfMoji, i + 1, 1)

                    If mo2 = ">" Then
                        IfCode = 4
                        lp = 2
                    ElseIf mo2 = "<" Then
                        IfCode = 5
                        lp = 2
                    Else
                        IfCode = 1
                        lp = 1
                    End If
                    Condition1 = Trim$(Mid$(IfMoji, 1, i - 1))
                    Condition2 = Trim$(Mid$(IfMoji, i + lp, m - i - lp + 1))
                    n = 1
                    Exit For
                Case ">"
                    mo2 = Mid$(IfMoji, i + 1, 1)

                    If mo2 = "=" Then
                        IfCode = 4
                        lp = 2
                    ElseIf mo2 = "<" Then
                        IfCode = 6
                        lp = 2
                    Else
                        IfCode = 2
                        lp = 1
                    End If

                    Condition1 = Trim$(Mid$(IfMoji, 1, i - 1))
                    Condition2 = Trim$(Mid$(IfMoji, i + lp, m - i - lp + 1))
                    n = 1
                    Exit For
                Case "<"
                    mo2 = Mid$(IfMoji, i + 1, 1)
                    If mo2 = "=" Then
                        IfCode = 5
                        lp = 2
                    ElseIf mo2 = ">" Then
                        IfCode = 6
                        lp = 2
                    Else
                        IfCode = 3
                        lp = 1
                    End If
                    Condition1 = Trim$(Mid$(IfMoji, 1, i - 1))
                    Condition2 = Trim$(Mid$(IfMoji, i + lp, m - i - lp + 1))
                    n = 1
                    Exit For

            End Select
        Next
        If n < 0 Then
            Exit Sub
        End If

        ' Each lifting step must succeed before tokenizing; a negative result ends the call.
        n = AnalizeIntegration()
        If n < 0 Then
            Exit Sub
        End If
        n = AnalizeSgma()
        If n < 0 Then
            Exit Sub
        End If
        n = AnalizeRepeat()
        If n < 0 Then
            Exit Sub
        End If

        FormulaAnalize()

        If FlagError = 1 Then
            Exit Sub
        End If
        n1 = PolishTransfer(fmn)
        ' The transfer steps must run in the order integ, sgm, repeat, matching the order in which
        ' their entries were lifted.
        n1 = IntegTransfer(n1)
        If n1 < 0 Then
            Exit Sub
        End If
        fmn = fmn + 1
        n1 = SgmaTransfer(n1)
        If n1 < 0 Then
            Exit Sub
        End If
        fmn = fmn - 1
        n1 = RepeatTransfer(n1)
        If n1 < 0 Then
            Exit Sub
        End If

        value = PolishEvalution(n1)

        If FlagError = 1 Then
            Exit Sub
        End If
        ' A failing If variable withholds the result, and FlagIfEffect is reset for the next run.
        If FlagIfEffect = 1 Then
            FlagIfEffect = -1
            Exit Sub
        End If

        Form1.Label1.Text = value
        Exit Sub
Dialog:
        FileClose()

    End Sub
    Public Function IfCheck(ByVal x As Double) As Integer
        ' Returns 0 when the stored condition holds at x, 1 when it does not, and -1 with
        ' FlagError for an unknown IfCode. Each side is tokenized and evaluated with FlagIfCond 1
        ' and valx = x, so its free name takes x. Example: x>=0 at x = -1 gives -1 >= 0, false, so
        ' 1. It overwrites FormMoji, FormTable(fmn), Box and valx, so callers reload their postfix
        ' afterwards.
        Dim cond1, cond2 As Double
        Dim m As Integer
        On Error GoTo Dialog
        FlagIfCond = 1
        FormMoji = Condition1
        FormulaAnalize()
        If FlagError = 1 Then
            FlagIfCond = -1
            Exit Function
        End If
        m = PolishTransfer(fmn)
        valx = x
        cond1 = PolishEvalution(m)
        If FlagError = 1 Then
            FlagIfCond = -1
            Exit Function
        End If
        FormMoji = Condition2
        FormulaAnalize()
        If FlagError = 1 Then
            FlagIfCond = -1
            Exit Function
        End If
        m = PolishTransfer(fmn)
        valx = x
        cond2 = PolishEvalution(m)
        If FlagError = 1 Then
            FlagIfCond = -1
            Exit Function
        End If
        FlagIfCond = -1
        Select Case IfCode
            Case 1
                If cond1 = cond2 Then
                    Return 0
                Else
                    Return 1
                End If
            Case 2
                If cond1 > cond2 Then
                    Return 0
                Else
                    Return 1
                End If
            Case 3
                If cond1 < cond2 Then
                    Return 0
                Else
                    Return 1
                End If
            Case 4
                If cond1 >= cond2 Then
                    Return 0
                Else
                    Return 1
                End If
            Case 5
                If cond1 <= cond2 Then
                    Return 0
                Else
                    Return 1
                End If
            ' IfCode 6 is the not-equal test, so equal sides give 1 and unequal sides give 0.
            Case 6
                If cond1 = cond2 Then
                    Return 1
                Else
                    Return 0
                End If
            Case Else
                FlagError = 1
                Return -1
        End Select
Dialog:
        FileClose()

    End Function


End Module
