''' <summary>The test window (Form27) as Form1's Stat button opens it.</summary>
Public Class StatTests
    Implements IDisposable
    ''' <summary>
    ''' The Form27 that Form1's Command19 opened. Unlike the other classes, the constructor does not
    ''' call Initialize.
    ''' </summary>
    Private ReadOnly f As Vbcalc.Form27

    Public Sub New()
        CloseError()
        Forms.Form1.Show()
        Forms.Form1.Command19.PerformClick()
        f = Forms.Form27
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
        CloseError()
    End Sub

    ''' <summary>Types the population and sample boxes, Text1 to Text6, and presses a test's button.</summary>
    Private Function Test(ByVal button As Button, ByVal ParamArray boxes() As String) As String()
        Dim texts = {f.Text1, f.Text2, f.Text3, f.Text4, f.Text5, f.Text6}
        For i = 0 To 5
            ' boxes needs six entries, one for each box in order; fewer makes boxes(i) throw.
            texts(i).Text = boxes(i)
        Next
        button.PerformClick()
        ' The tests compare whole arrays, so the order Text7, Text8, Label8 matters.
        Return {f.Text7.Text, f.Text8.Text, f.Label8.Text}
    End Function

    <Fact>
    Public Sub TTestComparesAMeanWithThePopulation()
        ' 2 equals (12 − 10) ÷ (3 ÷ √(10 − 1)), and 2.262 is the two-sided 5% t value for 9
        ' degrees of freedom.
        Assert.Equal({"2", "2.262", "標本の平均値は、母集団と異なるとは言えない"}, Test(f.Command1, "10", "-1", "", "12", "3", "10"))
    End Sub

    <Fact>
    Public Sub FTestComparesTwoVariances()
        ' 4.54545 equals (4² × 5/4) ÷ (2² × 11/10) = 20 ÷ 4.4, and 3.48 is the 5% F value for 4
        ' and 10 degrees of freedom.
        Assert.Equal({"4.54545", "3.48", "２標本の分散は異なる"}, Test(f.Command2, "", "4", "5", "", "2", "11"))
    End Sub

    ''' <summary>Loads the rows 10, 20, 30 and 20, 20, 20 through Load (Form23), as a user does.</summary>
    Private Sub LoadRows()
        Dim folder = Path.Combine(Path.GetTempPath(), "vbcalc-stat")
        Directory.CreateDirectory(folder)
        ' Two rows of three values in VBSTAT form, as LoadTests writes them.
        File.WriteAllLines(Path.Combine(folder, "rows.vbs"), {"VBSTAT", "2", "3", "10", "20", "30", "20", "20", "20"})
        LoadFile(folder, "rows.vbs")
        Forms.Form23.Close()
    End Sub

    <Fact>
    Public Sub ChiSquareTestsTheLoadedRows()
        LoadRows()
        ' Against expected 20s the sum is (10² + 0 + 10²) ÷ 20 = 10, above the 5.99 for 2 degrees
        ' of freedom.
        Assert.Equal({"10", "5.99", "適合するとは言えない"}, Test(f.Command3, "", "", "3", "", "", ""))
    End Sub

    <Fact>
    Public Sub TwoKnownDeviationsAreRefused()
        Test(f.Command1, "10", "1", "", "12", "3", "10")
        ' 1 in Text2, where the passing t-test has -1, gives Message(46).
        Assert.Equal(Message(46), ErrorShown())
    End Sub

    <Fact>
    Public Sub TablesInterpolateBetweenTheirEntries()
        ' 36 gives 35 degrees of freedom, halfway between the entries for 30 (2.042) and 40
        ' (2.021), hence 2.0315.
        Assert.Equal(2.0315, CDbl(Test(f.Command1, "10", "-1", "", "12", "3", "36")(1)), 3)
        ' 3.07 is the 5% F value for 8 and 10 degrees of freedom.
        Assert.Equal("3.07", Test(f.Command2, "", "4", "9", "", "2", "11")(1))
        LoadRows()
        ' For 35 degrees of freedom, 49.8 is likewise halfway between 43.8 and 55.8.
        Assert.Equal("49.8", Test(f.Command3, "", "", "36", "", "", "")(1))
        f.Option2.Checked = True
        ' With Option2 checked and 2 in Text6, the expected 63.657 is the two-sided 1% t value for
        ' 1 degree of freedom.
        Assert.Equal("63.657", Test(f.Command1, "10", "-1", "", "12", "3", "2")(1))
    End Sub
End Class
