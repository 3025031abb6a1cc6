''' <summary>The double-integral window (Form15) as Form1's Integ button opens it.</summary>
Public Class Form15Tests
    Implements IDisposable

    Public Sub New()
        CloseError()
        Initialize()
        Forms.Form1.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Integrate opens Form15 anew through Command7 on every call, and Dispose closes it.
        Forms.Form15.Close()
        CloseError()
    End Sub

    ''' <summary>Opens the window for a formula over x0..x1 by y0..y1 and presses a button.</summary>
    Private Function Integrate(ByVal formula As String, ByVal y1 As String, ByVal button As Func(Of Vbcalc.Form15, Button)) As String
        Forms.Form1.Text1.Text = formula
        Forms.Form1.Command7.PerformClick()
        Dim f = Forms.Form15
        ' x always spans 0 to 1 and only the upper y limit varies. Text3 and Text6 are not typed.
        f.Text1.Text = "0" : f.Text2.Text = "1"
        f.Text4.Text = "0" : f.Text5.Text = y1
        button(f).PerformClick()
        Return Forms.Form1.Label1.Text
    End Function

    <Fact>
    Public Sub GoIntegratesOverTheRectangle()
        ' xy over the unit square gives ½ × ½ = 0.25. x²+y² over 0..1 by 0..2 gives 2/3 + 8/3 =
        ' 10/3.
        Assert.Equal(0.25, CDbl(Integrate("x*y", "1", Function(f) f.Command1)), 6)
        Assert.Equal(3.333333, CDbl(Integrate("x^2+y^2", "2", Function(f) f.Command1)), 6)
    End Sub

    <Fact>
    Public Sub SurfaceGivesTheAreaOfTheSurface()
        ' z = x+y has slope 1 both ways, so the area over the unit square is √(1+1+1) = √3.
        Assert.Equal(1.7320508, CDbl(Integrate("x+y", "1", Function(f) f.Command3)), 6)
    End Sub

    <Fact>
    Public Sub AFormulaOfOneVariableIsRefused()
        ' x^2 has one variable, so Form1's label stays empty and Message(33) is shown.
        Assert.Equal("", Integrate("x^2", "1", Function(f) f.Command1))
        Assert.Equal(Message(33), ErrorShown())
    End Sub
End Class
