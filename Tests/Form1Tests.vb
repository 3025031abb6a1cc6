
''' <summary>
''' Drives Form1's formula box through Calc and checks the answers and messages it gives. The tests
''' cover plain evaluation, defining and calling user functions with the right and wrong argument
''' counts, unbalanced parentheses and division by zero, the refusal of integ, the cap on registered
''' functions and Form1's Command5. Each test is preceded by CloseError and Initialize and followed
''' by CloseError.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Public Sub New()
        CloseError()
        Initialize()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseError()
    End Sub

    <Fact>
    Public Sub CalcEvaluatesAFormula()
        Assert.Equal("14", Calc("2+3*4"))
        Assert.Equal("0.479425538604203", Calc("sin(0.5)"))
        Assert.Equal("", ErrorShown())
    End Sub

    <Fact>
    Public Sub CalcRegistersAUserFunction()
        Calc("fa(x)=x^2+1")
        Assert.Equal("", ErrorShown())
        Assert.Equal("10", Calc("fa(3)"))
    End Sub

    <Fact>
    Public Sub CalcRefusesAWrongArgumentCount()
        Calc("ga(a,b)=a*b+1")
        ' ga was defined with two parameters, so a call with one gives no answer and Message(8).
        Assert.Equal("", Calc("ga(2)"))
        Assert.Equal(Message(8), ErrorShown())
    End Sub

    <Fact>
    Public Sub CalcRefusesUnbalancedParentheses()
        Assert.Equal("", Calc("(2+3"))
        Assert.Equal(Message(23), ErrorShown())
        ' The open error window shows each new message.
        Calc("1/0")
        Assert.Equal(Message(11), ErrorShown())
    End Sub

    <Fact>
    Public Sub IntegIsNotComputedInTheRestrictedVersion()
        ' integ gives no answer and Message(4).
        Assert.Equal("", Calc("integ(x^2,0,1,10)"))
        Assert.Equal(Message(4), ErrorShown())
    End Sub

    <Fact>
    Public Sub TheRestrictedVersionRegistersTenFunctions()
        Dim i As Integer
        For i = 1 To 10
            Calc("hk" & i & "(x)=x+" & i)
        Next
        Assert.Equal("", ErrorShown())
        ' The eleventh definition gives Message(101). fmn then reads 11 and FlagRegist reads -1.
        Calc("hk11(x)=x")
        Assert.Equal(Message(101), ErrorShown())
        Assert.Equal(11, fmn)
        Assert.Equal(-1, FlagRegist)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheFormulaAndTheAnswer()
        Calc("1+1")
        ' Command5 empties both Text1 and Label1.
        Forms.Form1.Command5.PerformClick()
        Assert.Equal("", Forms.Form1.Text1.Text)
        Assert.Equal("", Forms.Form1.Label1.Text)
    End Sub
End Class
