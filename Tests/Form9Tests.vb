''' <summary>The Inter window (Form9) as Form1's Inter button opens it, in the restricted version.</summary>
Public Class Form9Tests
    Implements IDisposable

    ''' <summary>
    ''' The Form9 that Form1's Command10 opened in the constructor.
    ''' </summary>
    Private ReadOnly f As Vbcalc.Form9

    Public Sub New()
        CloseError()
        Initialize()
        Forms.Form1.Show()
        Forms.Form1.Command10.PerformClick()
        f = Forms.Form9
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
        CloseError()
    End Sub

    Private Function Go(ByVal formula As String, ByVal min As String, ByVal max As String, ByVal num As String) As String()
        Forms.Form1.Text1.Text = formula
        f.Text1.Text = min
        f.Text2.Text = max
        f.Text3.Text = num
        f.Command1.PerformClick()
        ' Each found root is one line of List1.
        Return f.List1.Items.Cast(Of String).ToArray()
    End Function

    Private Shared Function X(ByVal line As String) As Double
        ' Substring(2) drops the leading "x=", and Val skips the space that follows. "x= 1.414213"
        ' gives 1.414213.
        Return Val(line.Substring(2))
    End Function

    <Fact>
    Public Sub GoFindsTheRootsOnTheRange()
        ' √2 ≈ 1.414213 is the only root of x²−2 on 0..3.
        Assert.StartsWith("x= 1.414213", Go("x^2-2", "0", "3", "100").Single())
        ' The cubic is (x−1)(x−2)(x−3), and the roots must come back as 1, 2 and 3 in that order.
        Dim roots = Go("x^3-6*x^2+11*x-6", "0", "4", "100").Select(AddressOf X).ToArray()
        Assert.Equal(3, roots.Length)
        For i = 0 To 2
            Assert.Equal(i + 1, roots(i), 5)
        Next
        Assert.Equal("", ErrorShown())
    End Sub

    <Fact>
    Public Sub SeekFactorAndExpandWorkOnPolynomials()
        Forms.Form1.Text1.Text = "x^2-3*x+2"
        f.Check2.Checked = True
        ' Command4 fills List1 with the roots and Text5 with the formula in brackets.
        f.Command4.PerformClick()
        Assert.Equal({"x= 1", "x= 2"}, f.List1.Items.Cast(Of String).ToArray())
        Assert.Equal("(x^2-3*x+2)", f.Text5.Text)
        f.Command6.PerformClick()
        ' Command6 rewrites Text5 as a product of linear factors.
        Assert.Equal("(x-1)*(x-2)", f.Text5.Text)
        Forms.Form1.Text1.Text = "(x+1)*(x-2)"
        f.Command7.PerformClick()
        Assert.Equal("x^2-x-2", f.Text5.Text)
        ' Command8 copies Text5 back into Form1's formula box.
        f.Command8.PerformClick()
        Assert.Equal("x^2-x-2", Forms.Form1.Text1.Text)
    End Sub

    <Fact>
    Public Sub TheRestrictedVersionRefusesInterAndCapsNum()
        Forms.Form1.Text1.Text = "x^2-2"
        ' Command3 gives Message(100). 200 in Text3 is then cut to 100 with Message(104).
        f.Command3.PerformClick()
        Assert.Equal(Message(100), ErrorShown())
        CloseError()
        Go("x^2-2", "0", "3", "200")
        Assert.Equal("100", f.Text3.Text)
        Assert.Equal(Message(104), ErrorShown())
    End Sub

    <Fact>
    Public Sub GoTakesOneVariable()
        ' x*y has two variables, so Go gives Message(28).
        Go("x*y", "0", "3", "100")
        Assert.Equal(Message(28), ErrorShown())
    End Sub

    <Fact>
    Public Sub AnEvaluationErrorIsNoRoot()
        ' 1/x changes sign across 0 without a root. Message(11) is shown and List1 stays empty.
        Assert.Empty(Go("1/x", "-1", "1", "2"))
        Assert.Equal(Message(11), ErrorShown())
    End Sub

    <Fact>
    Public Sub DoubleClickCopiesTheChosenRoot()
        Go("x^2-3*x+2", "0", "3", "100")
        f.List1.SelectedIndex = 1
        ' OnDoubleClick is protected on Control, so it is invoked by reflection with the second
        ' line selected.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.List1, {EventArgs.Empty})
        ' Index 1 is the root 2, which must arrive in Text6.
        Assert.Equal(2, CDbl(f.Text6.Text), 6)
    End Sub

    <Fact>
    Public Sub ArrangeDividesByAGivenRoot()
        Forms.Form1.Text1.Text = "x^2-3*x+2"
        ' 1 is a root of x²−3x+2, so Command5 with 1 in Text6 shows no error.
        f.Text6.Text = "1"
        f.Command5.PerformClick()
        Assert.Equal("", ErrorShown())
    End Sub
End Class
