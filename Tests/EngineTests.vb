''' <summary>Module1's functions, reached through Calc as the user reaches them.</summary>
Public Class EngineTests
    Public Sub New()
        CloseError()
        Initialize()
    End Sub

    <Fact>
    Public Sub BesselFunctionsOfTheSecondKind()
        Assert.Equal(0.088257, CDbl(Calc("Yn(0,1)")), 6)
        Assert.Equal(0.1478631, CDbl(Calc("Yn(1,5)")), 6)
        Assert.Equal(-63661.977, CDbl(Calc("Yn(1,0.00001)")), 2)
    End Sub

    <Fact>
    Public Sub InverseSineAndCosineOfANegativeArgument()
        Assert.Equal(-0.5235988, CDbl(Calc("asin(-0.5)")), 6)
        Assert.Equal(2.0943951, CDbl(Calc("acos(-0.5)")), 6)
    End Sub

    <Fact>
    Public Sub AnIfVariableTakesAnExpressionAtThePrompt()
        Answer("OK", "2*PI")
        Assert.Equal(39.4784176, CDbl(Calc("If{x>0}x^2")), 6)
        Answer("OK", "2+3")
        Assert.Equal("6", Calc("x+1"))
        ' An unknown name in the answer gives no value, not the previous answer's.
        Answer("OK", "y*2")
        Assert.Equal("", Calc("x+1"))
    End Sub
End Class
