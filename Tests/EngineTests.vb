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
    End Sub

    <Fact>
    Public Sub AnIfVariableTakesAnExpressionAtThePrompt()
        Answer("OK", "2*PI")
        Assert.Equal(39.4784176, CDbl(Calc("If{x>0}x^2")), 6)
    End Sub
End Class
