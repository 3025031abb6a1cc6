''' <summary>The contour window (Form10) as Form1's Contr button opens it, drawing on Form11.</summary>
Public Class ContourTests
    Implements IDisposable
    ''' <summary>
    ''' The Form10 that Form1's Command11 opened in the constructor; every test drives this one
    ''' window.
    ''' </summary>
    Private ReadOnly f As Vbcalc.Form10

    Public Sub New()
        CloseError()
        Initialize()
        Forms.Form1.Show()
        Forms.Form1.Command11.PerformClick()
        f = Forms.Form10
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' CloseClosesTheDrawingWindow shows that Command2 also hides Form11, so each test ends
        ' with the drawing window hidden. Form29 and Form23 are closed as well, since the data
        ' test opens them.
        f.Command2.PerformClick()
        Forms.Form29.Close()
        Forms.Form23.Close()
        CloseError()
    End Sub

    ''' <summary>Types the formula and the grid, -1..1 on both axes, and presses Calc.</summary>
    Private Sub Calc(ByVal formula As String, Optional ByVal divisions As String = "10")
        Forms.Form1.Text1.Text = formula
        ' For x^2+y^2 on this square the values run from 0 at the origin to 1+1 = 2 at the
        ' corners, which is the range that PlotDrawsTheLevels reads from Label5.
        f.Text1.Text = "-1" : f.Text2.Text = "1" : f.Text3.Text = divisions
        f.Text4.Text = "-1" : f.Text5.Text = "1" : f.Text6.Text = divisions
        f.Command1.PerformClick()
    End Sub

    Private Function Plot(ByVal low As String, ByVal high As String, ByVal stepping As String) As Bitmap
        ' The levels run from low to high by stepping, so Plot("0", "2", "1") asks for the levels
        ' 0, 1 and 2.
        f.Text7.Text = low : f.Text8.Text = high : f.Text9.Text = stepping
        ' Form11 is shown and settled before Command3 draws on it, and the capture is taken after
        ' the press.
        ShowSettled(Forms.Form11)
        f.Command3.PerformClick()
        Return Screen(Forms.Form11.PictureBox1)
    End Function

    <Fact>
    Public Sub PlotDrawsTheLevels()
        Calc("x^2+y^2")
        Assert.Equal("0 ～ 2", f.Label5.Text)
        ' Level 1 is the unit circle.
        AssertCircle(Plot("0", "2", "1"))
    End Sub

    <Fact>
    Public Sub CubeDrawsTheSurface()
        Calc("x^2+y^2")
        ShowSettled(Forms.Form11)
        ' Command4 draws the surface on Form11's PictureBox1. More than 200 blue pixels shows that
        ' it drew something.
        f.Command4.PerformClick()
        Dim shot = Screen(Forms.Form11.PictureBox1)
        Assert.True(BluePixels(shot).Count > 200)
        ' The bowl's rim is higher than its bottom: its lowest blue pixel in the middle column lies
        ' below the rim's highest one.
        Dim middle = BluePixels(shot).Where(Function(p) Math.Abs(p.X - shot.Width \ 2) < 3).Select(Function(p) p.Y).ToArray()
        ' Only pixels with |X − Width\2| < 3, five columns around the centre, are kept. A spread
        ' of more than 20 rows among them is asserted.
        Assert.True(middle.Max() - middle.Min() > 20)
        ' A constant function gives a flat surface.
        Calc("0*x*y+1")
        ' Multiplying by zero keeps x and y in the formula while every grid value is 1. Form11 is
        ' still shown from the first drawing.
        f.Command4.PerformClick()
        Assert.True(BluePixels(Screen(Forms.Form11.PictureBox1)).Count > 200)
    End Sub

    <Fact>
    Public Sub TheRestrictedVersionRefusesColourAndCapsTheGrid()
        Calc("x^2+y^2")
        ' Command5, Command6 and ticking Check1 are each answered with Message(100).
        f.Command5.PerformClick()
        Assert.Equal(Message(100), ErrorShown())
        CloseError()
        f.Command6.PerformClick()
        Assert.Equal(Message(100), ErrorShown())
        CloseError()
        f.Check1.CheckState = CheckState.Checked
        Assert.Equal(Message(100), ErrorShown())
        ' The refused tick is undone, so Check1 reads unchecked.
        Assert.False(f.Check1.Checked)
        CloseError()
        Calc("x^2+y^2", "20")
        ' Asking for 20 divisions puts Text3 back to 10 and shows Message(106). Only Text3 is
        ' checked, though Calc also typed 20 into Text6.
        Assert.Equal("10", f.Text3.Text)
        Assert.Equal(Message(106), ErrorShown())
    End Sub

    <Fact>
    Public Sub OnlyXAndYAreVariables()
        Calc("x^2+z^2")
        Assert.Equal(Message(32), ErrorShown())
    End Sub

    <Fact>
    Public Sub ReadDataNeedsLoadedData()
        ' -1 is the ReadFlag that LoadTests sees after a refused load.
        ReadFlag = -1
        f.Button1.PerformClick()
        Assert.Equal("データが読み込まれていません。", ErrorShown())
    End Sub

    <Fact>
    Public Sub WrittenDataLoadsBackTheSamePicture()
        Calc("x+2*y")
        Dim before = BluePixels(Plot("0", "2", "1"))
        Assert.NotEmpty(before)
        ' Form29's Command1 saves to the path in Text1, here plane.vbxy in a temporary folder that
        ' is kept between runs.
        f.Button2.PerformClick()
        Dim folder = Path.Combine(Path.GetTempPath(), "vbcalc-contour")
        Directory.CreateDirectory(folder)
        Forms.Form29.Text1.Text = Path.Combine(folder, "plane.vbxy")
        Forms.Form29.Command1.PerformClick()
        LoadFile(folder, "plane.vbxy")
        ' The other windows are closed so that none hides the drawing.
        Forms.Form23.Close()
        Forms.Form29.Close()
        ' Button1 reads the loaded file into Form10. Plotting the same levels must then give
        ' exactly the pixels drawn before saving.
        f.Button1.PerformClick()
        Assert.Equal(before, BluePixels(Plot("0", "2", "1")))
    End Sub

    <Fact>
    Public Sub CloseClosesTheDrawingWindow()
        Calc("x^2+y^2")
        Plot("0", "2", "1")
        Assert.True(Forms.Form11.Visible)
        ' Dispose presses Command2 again after this.
        f.Command2.PerformClick()
        Assert.False(Forms.Form11.Visible)
    End Sub
End Class
