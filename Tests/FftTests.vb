''' <summary>The FFT window (Form22) as Form1's FFT button opens it, with its 3D window Form28.</summary>
Public Class FftTests
    Implements IDisposable
    ''' <summary>
    ''' The Form22 that Form1's Command17 opened in the constructor.
    ''' </summary>
    Private ReadOnly f As Vbcalc.Form22

    Public Sub New()
        CloseError()
        Initialize()
        Forms.Form1.Show()
        Forms.Form1.Command17.PerformClick()
        f = Forms.Form22
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Form22 and its 3D window Form28 are closed after every test.
        f.Close()
        Forms.Form28.Close()
        CloseError()
    End Sub

    Private Sub Go(ByVal formula As String, ByVal seconds As String, Optional ByVal points As String = "128")
        Forms.Form1.Text1.Text = formula
        ' The signal runs from 0 to seconds and is cut into the number of points in ComboBox2, 128
        ' unless given. At 11025 samples a second, one bin of 128 points spans 11025/128 =
        ' 86.1328125 Hz.
        f.Text1.Text = "0" : f.Text2.Text = seconds : f.ComboBox2.Text = points
        f.Command1.PerformClick()
    End Sub

    ''' <summary>The points the window plotted last.</summary>
    Private Function Plotted() As GraphTable()
        ' Gdata is a private instance field of Form22, so it is read by reflection.
        Return CType(GetType(Vbcalc.Form22).GetField("Gdata", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), GraphTable())
    End Function

    ''' <summary>The x of the highest plotted point.</summary>
    Private Function Peak() As Double
        Dim g = Plotted()
        ' OrderByDescending is stable, so among equal heights the first plotted point wins. An
        ' empty array makes First throw.
        Return g.OrderByDescending(Function(p) p.y).First().x
    End Function

    <Fact>
    Public Sub PowerPeaksAtTheTonesBin()
        Go("sin(2*PI*1000*x)", "2")
        f.Command4.PerformClick()
        ' 1000 Hz falls between bin 11 (947.46 Hz) and bin 12. The peak is asserted at bin 12: 12
        ' × 86.1328125 = 1033.59375.
        Assert.Equal(1033.59375, Peak(), 3)
    End Sub

    <Fact>
    Public Sub FourierPeaksAtTheTonesFrequency()
        Go("cos(2*PI*1378.125*x)", "1")
        f.Command3.PerformClick()
        ' 1378.125 is exactly 16 × 86.1328125, so the cosine lies on a bin.
        Assert.Equal(1378.125, Peak(), 3)
    End Sub

    <Fact>
    Public Sub SelfCorrelationShowsThePeriod()
        Go("sin(2*PI*1000*x)", "1")
        f.Command5.PerformClick()
        ' x is the lag plus one; the first maximum after lag 0 is one period of 11.025 samples.
        Dim lag = Plotted().Where(Function(p) p.x > 5 And p.x < 20).OrderByDescending(Function(p) p.y).First().x - 1
        ' The x window from 5 to 20 leaves out the lag-0 maximum and the second period near 22.
        ' 11.025 falls inside 10 to 12.
        Assert.InRange(lag, 10, 12)
    End Sub

    <Fact>
    Public Sub DataListsTheSamples()
        Go("x", "1")
        ' The test only checks that Command8 makes Form29 visible, then closes it.
        f.Command8.PerformClick()
        Assert.True(Forms.Form29.Visible)
        Forms.Form29.Close()
    End Sub

    <Fact>
    Public Sub TheRestrictedVersionCutsThePoints()
        Go("sin(2*PI*1000*x)", "1", "256")
        ' Asking for 256 points puts ComboBox2 back to 128 and shows Message(107).
        Assert.Equal("128", f.ComboBox2.Text)
        Assert.Equal(Message(107), ErrorShown())
    End Sub

    <Fact>
    Public Sub FourierNeedsGoFirst()
        ' Command3 pressed before any Command1 gives Message(50).
        f.Command3.PerformClick()
        Assert.Equal(Message(50), ErrorShown())
    End Sub

    <Fact>
    Public Sub ASignalTakesOneVariable()
        ' The only change from the passing formulas is lower-case pi, and the result is
        ' Message(24).
        Go("sin(2*pi*1000*x)", "1")
        Assert.Equal(Message(24), ErrorShown())
    End Sub

    <Fact>
    Public Sub AverageOfOneBlockIsThatBlock()
        ' 0.012 s at 11025 samples a second is about 132 samples, room for a single 128-point
        ' block. The averaged peak is therefore expected at the same 1033.59375.
        f.Check3.CheckState = CheckState.Checked
        Go("sin(2*PI*1000*x)", "0.012")
        f.Command4.PerformClick()
        Assert.Equal(1033.59375, Peak(), 3)
    End Sub

    <Fact>
    Public Sub AverageThen3DDrawsTheSlices()
        f.Check3.CheckState = CheckState.Checked
        ' The offset of 2 is added to the tone. Plotted()(1) is read before Command7 is pressed.
        Go("2+sin(2*PI*1000*x)", "1")
        f.Command4.PerformClick()
        Dim zeroHertz = Plotted()(1).y
        ShowSettled(Forms.Form28)
        f.Command7.PerformClick()
        Assert.True(Forms.Form28.Visible)
        Assert.True(BluePixels(Screen(Forms.Form28.PictureBox1)).Count > 100)
        ' The 0 Hz bin is the largest, and the height scale covers it.
        Dim cmax = CDbl(GetType(Vbcalc.Form28).GetField("Cmax", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Forms.Form28))
        Assert.True(cmax >= zeroHertz)
    End Sub

    <Fact>
    Public Sub TickingWaveAnalysesTheLoadedFile()
        Dim folder = Path.Combine(Path.GetTempPath(), "vbcalc-fft")
        Directory.CreateDirectory(folder)
        ' The working directory is saved, then set to the folder so that the wave written through
        ' Form21 lands there as vbcsound.wav. It is restored right after.
        Dim keep = CurDir()
        ChDir(folder)
        Forms.Form1.Text1.Text = "sin(2*PI*1000*x)"
        Forms.Form1.Command15.PerformClick()
        ' Form21 is given 0 to 0.5 s of the 1000 Hz tone.
        Forms.Form21.Text1.Text = "0" : Forms.Form21.Text2.Text = "0.5"
        Forms.Form21.Command1.PerformClick()
        Forms.Form21.Close()
        ChDir(keep)
        LoadFile(folder, "vbcsound.wav")
        Forms.Form23.Close()
        ' With Check2 and Check1 ticked, Command1 takes the loaded file, and Text2 must read the
        ' file's 0.5 s length.
        f.Check2.CheckState = CheckState.Checked
        f.Check1.CheckState = CheckState.Checked
        f.Command1.PerformClick()
        Assert.Equal(0.5, CDbl(f.Text2.Text), 3)
        f.Command4.PerformClick()
        ' The tone is again 1000 Hz, so the power peak is again bin 12 at 1033.59375.
        Assert.Equal(1033.59375, Peak(), 3)
    End Sub
End Class
