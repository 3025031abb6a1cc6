' Computes, from the two-variable function typed on Form1, either a double integral by composite
' Simpson's rule or an approximate surface area built from triangles, and writes the number to
' Form1.Label1. Both routines parse the expression into the shared arrays Box, BoxState, BoxValue
' and Link, keep a snapshot, and then for each x restore the snapshot, write x into it with
' Integ2Transfer and park the result in the Bag arrays. For each y they restore from Bag before
' evaluating. Application.DoEvents between x strips lets the stop button set FlagEvent and end the
' loops.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class Form15
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Module-level copy of the token arrays; after x is substituted the tokens are stored here so
    ''' every y evaluation for that x can begin again from the same list.
    ''' </summary>
    Private Bag() As Object = New Object(Nsize) {} '袋宣言
    Private BagState() As Integer = New Integer(Nsize) {}
    Private BagValue() As Integer = New Integer(Nsize) {}
    Private BagLink() As Integer = New Integer(Nsize) {}

    '言語切替
    Private Sub EnglishJapanese()
        ' Sets the window, button and frame captions in Japanese; Form15_Load calls this only when
        ' FlagEJ is 2.
        Text = "重積分"
        Command1.Text = "開始"
        Command2.Text = "中止"
        Command3.Text = "表面積"
        Frame1.Text = "変数"
        Frame2.Text = "始点"
        Frame3.Text = "終点"
        Frame4.Text = "分割数"
        Frame5.Text = "変数"
        Frame6.Text = "始点"
        Frame7.Text = "終点"
        Frame8.Text = "分割数"

    End Sub
    'Go
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' Clears the previous result first, so a run that exits early leaves the label empty.
        Form1.Label1.Text = "" 'Form1に表示を削除
        Call Integration2()
    End Sub
    '中止
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        ' The running loops see FlagEvent through Application.DoEvents; a value of 1 makes the
        ' next strip check leave the calculation.
        FlagGraph = -1 'Form1解放
        FlagEvent = 1
        Close()
    End Sub
    '表面積
    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        Form1.Label1.Text = ""
        Call SurfaceArea()
    End Sub
    '
    Private Sub Form15_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If FlagEJ = 2 Then
            EnglishJapanese()
        End If
        ' Default division count of 20 for each variable, an even value as Integration2 needs.
        Text3.Text = 20
        Text6.Text = 20
        ' Shows the names of the current function's two parameters, the first used as x and the
        ' second as y.
        If FuncTable(fmn).npara = 2 Then
            Label1.Text = FuncTable(fmn).para(1)
            Label2.Text = FuncTable(fmn).para(2)
        End If
    End Sub
    '
    Private Sub Integ2Transfer(ByVal v As Double, ByVal nsp As Integer)
        ' Over tokens 1 to nsp, each token equal to the first parameter name is rewritten as the
        ' Str text of v with state 3, value 4 and link 0; the second parameter is not touched
        ' here.
        Dim i As Integer
        For i = 1 To nsp
            If Box(i) = FuncTable(fmn).para(1) Then
                Box(i) = Str(v)
                BoxState(i) = 3 : BoxValue(i) = 4 : Link(i) = 0
            End If
        Next i
    End Sub
    '
    Private Sub Integration2()
        ' A dimension of 3 gives the 3 by 3 point grid of one Simpson block, two steps wide in
        ' each direction.
        Const dimension As Integer = 3
        Dim xa, xb As Double
        Dim i, j, nsp As Integer
        Dim Box1(Nsize) As Object
        Dim BoxState1(Nsize) As Integer
        Dim BoxValue1(Nsize) As Integer
        Dim Link1(Nsize) As Integer
        Dim h, k As Double
        Dim y3, y4, ze, t_x02, t_y01 As Double
        Dim m, tt1, np3 As Integer
        Dim array(dimension, dimension) As Double
        Dim val1 As Object
        Dim np1, np2 As Integer
        FlagError = 0 : FlagGraph = 1 : FlagEvent = 0  'エラーフラグオフ : グラフ実行フラグセット : イベント処理実行フラグオフ
        FlagInteg = -1 'クリエア
        ' Every IntegTable entry is marked -1 before parsing, so the table starts cleared for this
        ' run.
        For i = 1 To Psize
            IntegTable(i).flag = -1 'フラグクリア
        Next
        '
        FCmoji = Form1.Text1.Text 'Form1から関数を呼ぶ
        FCmoji = LTrim(FCmoji) '先頭のスペースを削除
        Analize() '構文解析
        ' Each analysis step ends the run on a negative return or when FlagError becomes 1.
        val1 = AnalizeIntegration() : If val1 < 0 Then Exit Sub
        val1 = AnalizeSgma() : If val1 < 0 Then Exit Sub
        FunctionAnalize()
        If FlagError = 1 Then Exit Sub
        FormulaAnalize()
        If FlagError = 1 Then Exit Sub
        '逆ポーランド変換
        nsp = PolishTransfer(fmn)
        For i = 1 To nsp
            Bag(i) = Box(i) : BagState(i) = BoxState(i) : BagValue(i) = BoxValue(i) : BagLink(i) = Link(i)
        Next

        ' IntegTransfer returns the new token count; a negative count ends the run.
        nsp = IntegTransfer(nsp)
        If nsp < 0 Then Exit Sub
        For i = 1 To nsp
            Bag(i) = Box(i) : BagState(i) = BoxState(i) : BagValue(i) = BoxValue(i) : BagLink(i) = Link(i)
        Next
        'テンポラリー記憶
        For i = 1 To nsp
            ' Box1 to Link1 keep the parsed token list so each x value starts from the expression
            ' before any substitution.
            Box1(i) = Box(i) : BoxState1(i) = BoxState(i) : BoxValue1(i) = BoxValue(i) : Link1(i) = Link(i)
        Next
        'パラメータチェック
        If FuncMoji = "" Then
            ' With no function name entered one is assigned automatically; otherwise the entered
            ' parameters are checked.
            AutoFunctionName()
        Else
            CheckParameter() : If FlagError = 1 Then Exit Sub '入力されている関数のパラメータチェック
        End If

        '*** Numeric Integration ***
        Dim p As Integer
        Dim formula As String
        ' The function must have exactly two parameters, otherwise UserError(33) is raised; np2 is
        ' reused below as the y division count.
        np2 = FuncTable(fmn).npara
        If np2 <> 2 Then
            UserError(33) : FlagError = 1 : FlagGraph = -1 : Exit Sub
        End If

        '*** 表示分離 ***
        If FuncTable(fmn).npara = 2 Then
            Label1.Text = FuncTable(fmn).para(1)
            Label2.Text = FuncTable(fmn).para(2)
        End If

        '***** 範囲及び分割数設定 *****
        Dim w1, w2, w3, w4, w5, w6, val2 As Object
        w1 = Text1.Text : w2 = Text2.Text : w3 = Text3.Text
        w4 = Text4.Text : w5 = Text5.Text : w6 = Text6.Text

        '範囲設定
        formula = w1 : xa = InputCheck(formula)
        formula = w2 : xb = InputCheck(formula)

        ' A non-numeric count, a count below 2 or a start not below its end ends the run with no
        ' result.
        If IsNumeric(w3) = 0 Then Exit Sub
        np1 = CInt(Val(w3))
        If np1 < 2 Or xa >= xb Then Exit Sub
        '分割数が奇数ならば偶数にする
        If (np1 Mod 2) <> 0 Then
            ' Simpson's rule pairs steps, so odd counts are raised to the next even number: for 7,
            ' Fix(7 / 2) = 3 and np1 = 2 * (3 + 1) = 8.
            np2 = Fix(np1 / 2) : np1 = 2 * (np2 + 1)
        End If
        ' The cap is applied after rounding and written back to the box so the user sees the count
        ' actually used.
        If np1 > 10000 Then
            np1 = 10000
            Text3.Text = np1
        End If
        '範囲設定
        formula = w4 : y3 = InputCheck(formula)
        formula = w5 : y4 = InputCheck(formula)

        If IsNumeric(w6) = 0 Then Exit Sub
        np2 = CInt(Val(w6))
        If np2 < 2 Or y3 >= y4 Then Exit Sub
        '分割数が奇数ならば偶数にする
        If (np2 Mod 2) <> 0 Then
            ' Same rounding for y, so 21 becomes 22.
            p = Fix(np2 / 2) : np2 = 2 * (p + 1)
        End If
        If np2 > 10000 Then
            np2 = 10000
            Text6.Text = np2
        End If
        '
        On Error GoTo PutError
        ' h and k are the step widths; t_x03 and t_y hold the lower-left corner of the current 2h
        ' by 2k block.
        h = (xb - xa) / np1
        Dim t_x03 As Double = xa
        k = (y4 - y3) / np2
        Dim t_y As Double = y3
        ze = 0 : p = 0 : j = 0
        ' The outer loop walks x two steps at a time (j) and the inner loop walks y two steps at a
        ' time (p); each pass evaluates x = t_x03 + h*i, y = t_y + k*m for i and m from 0 to 2.
        Do
            Do
                For i = 0 To dimension - 1
                    For m = 1 To nsp
                        ' Restoring the saved tokens lets Integ2Transfer find the parameter name
                        ' again rather than the previous x value.
                        Box(m) = Box1(m) : BoxState(m) = BoxState1(m) : BoxValue(m) = BoxValue1(m) : Link(m) = Link1(m)
                    Next
                    ' After i = 2, t_x02 is t_x03 + 2h, which becomes the next block's left edge.
                    val2 = (t_x03 + (h * i)) : t_x02 = val2
                    Integ2Transfer(val2, nsp)
                    'パック
                    For m = 1 To nsp
                        Bag(m) = Box(m) : BagState(m) = BoxState(m) : BagValue(m) = BoxValue(m) : BagLink(m) = Link(m)
                    Next

                    For m = 0 To dimension - 1
                        For tt1 = 1 To nsp
                            ' Reloads the x-substituted tokens from Bag for each y point.
                            Box(tt1) = Bag(tt1) : BoxState(tt1) = BagState(tt1) : BoxValue(tt1) = BagValue(tt1) : Link(tt1) = BagLink(tt1)
                        Next

                        ' valx carries the y coordinate; fmn is raised by one only around
                        ' SgmaTransfer and then lowered, so FuncTable(fmn) afterwards names the
                        ' same entry as before.
                        valx = t_y + (k * m)
                        t_y01 = valx
                        fmn = fmn + 1
                        np3 = SgmaTransfer(nsp)
                        If np3 < 0 Then Exit Sub
                        fmn = fmn - 1
                        valx = t_y + (k * m)
                        ' array(i, m) holds the function value at the i-th x and m-th y point of
                        ' the block.
                        array(i, m) = PolishEvalution(np3)
                        If FlagError = 1 Then
                            FlagGraph = -1 : Exit Sub
                        End If

                    Next m
                Next i
                ' Simpson weights 1 4 1 / 4 16 4 / 1 4 1, the outer product of 1 4 1 with itself;
                ' the total is scaled by h*k/9 once all blocks are summed.
                ze = ze + array(0, 0) + (4 * array(0, 1)) + array(0, 2)
                ze = ze + (4 * array(1, 0)) + (16 * array(1, 1)) + (4 * array(1, 2))
                ze = ze + array(2, 0) + (4 * array(2, 1)) + array(2, 2)
                p = p + 2
                ' After m = 2, t_y01 is t_y + 2k, so the next block starts at the top edge of this
                ' one.
                t_y = t_y01
            Loop Until p >= np2
            ' Resets y to its start and moves x to the next block's left edge.
            p = 0 : j = j + 2 : t_y = y3 : t_x03 = t_x02

            ' Runs pending UI events once per x strip so Command2 can set FlagEvent and stop the
            ' loop here.
            Application.DoEvents()
            If FlagEvent = 1 Then Exit Sub
        Loop Until j >= np1
        ' Check: for f = 1 each block sums to 36, and h*k*36/9 = 4hk, the area of one 2h by 2k
        ' block.
        ze = h * k * ze / 9
        FlagGraph = -1
        Form1.Label1.Text = ze
        Exit Sub
PutError:
        ' A run-time error inside the grid loop is cleared here, and the flags are reset without a
        ' result being written.
        Resume ErrorEnd
ErrorEnd:
        FlagGraph = -1 : FlagParameter = 0 : FlagEvent = 1
    End Sub
    '***** Showing the surface area *****
    Public Sub SurfaceArea()
        ' A dimension of 2 gives the four corners of one cell; cells advance one step at a time,
        ' so odd division counts are accepted.
        Const dimension As Integer = 2
        Dim xa, xb As Double
        Dim i, j, nsp As Integer
        Dim Box1(Nsize) As Object
        Dim BoxState1(Nsize) As Integer
        Dim BoxValue1(Nsize) As Integer
        Dim Link1(Nsize) As Integer
        Dim h, k As Double
        Dim y3, y4, ze, t_x02, t_y01 As Double
        Dim m, tt1, np3 As Integer
        Dim array(dimension, dimension) As Double
        Dim val1 As Object
        Dim np1, np2 As Integer
        FlagError = 0 : FlagGraph = 1 : FlagEvent = 0  'エラーフラグオフ : グラフ実行フラグセット : イベント処理実行フラグオフ
        FlagInteg = -1 'クリエア
        For i = 1 To Psize
            IntegTable(i).flag = -1 'フラグクリア
        Next
        '
        FCmoji = Form1.Text1.Text 'Form1から関数を呼ぶ
        FCmoji = LTrim(FCmoji) '先頭のスペースを削除
        Analize() '構文解析
        val1 = AnalizeIntegration() : If val1 < 0 Then Exit Sub
        val1 = AnalizeSgma() : If val1 < 0 Then Exit Sub
        FunctionAnalize()
        If FlagError = 1 Then Exit Sub
        FormulaAnalize()
        If FlagError = 1 Then Exit Sub
        '逆ポーランド変換
        nsp = PolishTransfer(fmn)
        For i = 1 To nsp
            Bag(i) = Box(i) : BagState(i) = BoxState(i) : BagValue(i) = BoxValue(i) : BagLink(i) = Link(i)
        Next

        nsp = IntegTransfer(nsp)
        If nsp < 0 Then Exit Sub
        For i = 1 To nsp
            Bag(i) = Box(i) : BagState(i) = BoxState(i) : BagValue(i) = BoxValue(i) : BagLink(i) = Link(i)
        Next

        'テンポラリー記憶
        For i = 1 To nsp
            Box1(i) = Box(i) : BoxState1(i) = BoxState(i) : BoxValue1(i) = BoxValue(i) : Link1(i) = Link(i)
        Next

        'パラメータチェック
        If FuncMoji = "" Then
            AutoFunctionName()
        Else
            CheckParameter() : If FlagError = 1 Then Exit Sub '入力されている関数のパラメータチェック
        End If


        '*** Numeric Integration ***
        Dim formula As String
        Dim p As Integer
        Dim x, y As Double
        Dim length1, length2, length3, length4, s As Double
        np2 = FuncTable(fmn).npara
        If np2 <> 2 Then
            UserError(33) : FlagError = 1 : FlagGraph = -1 : Exit Sub
        End If

        '*** 表示分離 ***
        If FuncTable(fmn).npara = 2 Then
            Label1.Text = FuncTable(fmn).para(1)
            Label2.Text = FuncTable(fmn).para(2)
        End If

        '***** 範囲及び分割数設定 *****
        Dim w1, w2, w3, w4, w5, w6, val2 As Object
        w1 = Text1.Text : w2 = Text2.Text : w3 = Text3.Text
        w4 = Text4.Text : w5 = Text5.Text : w6 = Text6.Text

        '範囲設定
        formula = w1 : xa = InputCheck(formula)
        formula = w2 : xb = InputCheck(formula)

        If IsNumeric(w3) = 0 Then Exit Sub
        np1 = CInt(Val(w3))
        If np1 < 2 Or xa >= xb Then Exit Sub
        If np1 > 10000 Then
            np1 = 10000
            Text3.Text = np1
        End If
        '範囲設定
        formula = w4 : y3 = InputCheck(formula)
        formula = w5 : y4 = InputCheck(formula)

        If IsNumeric(w6) = 0 Then Exit Sub
        np2 = CInt(Val(w6))
        If np2 < 2 Or y3 >= y4 Then Exit Sub
        If np2 > 10000 Then
            np2 = 10000
            Text6.Text = np2
        End If
        '
        On Error GoTo PutError

        h = (xb - xa) / np1
        Dim t_x03 As Double = xa
        k = (y4 - y3) / np2
        Dim t_y As Double = y3
        ze = 0 : p = 0 : j = 0
        Do
            Do
                For i = 0 To dimension - 1
                    For m = 1 To nsp
                        Box(m) = Box1(m) : BoxState(m) = BoxState1(m) : BoxValue(m) = BoxValue1(m) : Link(m) = Link1(m)
                    Next
                    ' After i = 1, t_x02 is t_x03 + h, so t_x02 - t_x03 below is the cell width h;
                    ' likewise t_y01 - t_y is k.
                    val2 = (t_x03 + (h * i)) : t_x02 = val2
                    Integ2Transfer(val2, nsp)


                    'パック
                    For m = 1 To nsp
                        Bag(m) = Box(m) : BagState(m) = BoxState(m) : BagValue(m) = BoxValue(m) : BagLink(m) = Link(m)
                    Next

                    For m = 0 To dimension - 1
                        For tt1 = 1 To nsp
                            Box(tt1) = Bag(tt1) : BoxState(tt1) = BagState(tt1) : BoxValue(tt1) = BagValue(tt1) : Link(tt1) = BagLink(tt1)
                        Next
                        valx = t_y + (k * m)
                        t_y01 = valx
                        fmn = fmn + 1
                        np3 = SgmaTransfer(nsp)
                        If np3 < 0 Then Exit Sub
                        fmn = fmn - 1
                        valx = t_y + (k * m)
                        array(i, m) = PolishEvalution(np3)

                        If FlagError = 1 Then
                            FlagGraph = -1 : Exit Sub

                        End If

                    Next m
                Next i

                ' 3D edge lengths of the cell's surface: length1 and length2 run from (x0,y0) up
                ' to (x0,y1) then across to (x1,y1); length3 and length4 run from (x0,y0) across
                ' to (x1,y0) then up to (x1,y1).
                length1 = Math.Sqrt((t_y01 - t_y) ^ 2 + (array(0, 1) - array(0, 0)) ^ 2)
                length2 = Math.Sqrt((t_x02 - t_x03) ^ 2 + (array(1, 1) - array(0, 1)) ^ 2)
                length3 = Math.Sqrt((t_x02 - t_x03) ^ 2 + (array(1, 0) - array(0, 0)) ^ 2)
                length4 = Math.Sqrt((t_y01 - t_y) ^ 2 + (array(1, 1) - array(1, 0)) ^ 2)

                ' Diagonal from (x0,y0) to (x1,y1), shared by the two triangles the cell is split
                ' into.
                s = Math.Sqrt((t_x02 - t_x03) ^ 2 + (t_y01 - t_y) ^ 2 + (array(1, 1) - array(0, 0)) ^ 2)

                ' Semi-perimeters for Heron's formula, one per triangle.
                x = (length1 + length2 + s) / 2
                y = (length3 + length4 + s) / 2

                ' Adds both triangle areas; for a flat cell with h = k = 1 the sides are 1, 1 and
                ' 1.414, the semi-perimeter is 1.707 and each triangle gives
                ' sqrt(1.707*0.707*0.707*0.293) = 0.5, so 1 in all.
                ze = ze + Math.Sqrt(x * (x - length1) * (x - length2) * (x - s)) + Math.Sqrt(y * (y - length3) * (y - length4) * (y - s))
                p = p + 1
                t_y = t_y01
            Loop Until p >= np2
            ' Moves to the next column of cells, starting again from the lowest y.
            p = 0 : j = j + 1 : t_y = y3 : t_x03 = t_x02
            Application.DoEvents()
            If FlagEvent = 1 Then Exit Sub
        Loop Until j >= np1
        FlagGraph = -1
        ' The summed triangle areas are shown as they are; unlike the integral there is no final
        ' scaling.
        Form1.Label1.Text = ze
        Exit Sub
PutError:
        Resume ErrorEnd
ErrorEnd:
        FlagGraph = -1 : FlagParameter = 0 : FlagEvent = 1
    End Sub
End Class
