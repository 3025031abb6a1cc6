
''' <summary>The graph window (Form18) as Form1's Graph button opens it.</summary>
Public Class Form18Tests
    Implements IDisposable

    Public Sub New()
        CloseError()
        Initialize()
        Forms.Form1.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Forms.Form18.Close()
        CloseError()
    End Sub

    Private Function Graph(ByVal formula As String) As Vbcalc.Form18
        Forms.Form1.Text1.Text = formula
        Forms.Form1.Command2.PerformClick()
        Dim f = Forms.Form18
        ShowSettled(f)
        ' Both axes span -2 to 2 with 21 in Text3 and Text6, so the unit circle x²+y² = 1 lies
        ' well inside the picture.
        f.Text1.Text = "-2" : f.Text2.Text = "2" : f.Text3.Text = "21"
        f.Text4.Text = "-2" : f.Text5.Text = "2" : f.Text6.Text = "21"
        f.Command1.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub GoDrawsTheCurve()
        Dim f = Graph("x^2+y^2-1")
        ' An empty ErrorShown is checked before the picture.
        Assert.Equal("", ErrorShown())
        AssertCircle(Screen(f.PictureBox1))
    End Sub

    <Fact>
    Public Sub OnlyXAndYAreVariables()
        ' t in place of y gives Message(32), as z does in the contour window.
        Graph("x^2+t^2-1")
        Assert.Equal(Message(32), ErrorShown())
    End Sub
End Class
