''' <summary>The sound window (Form21) as Form1's Wave button opens it, writing into its own folder.</summary>
Public Class WaveTests
    Implements IDisposable
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "vbcalc-wave")
    Private ReadOnly keep As String = CurDir()
    Private ReadOnly f As Vbcalc.Form21

    Public Sub New()
        CloseError()
        Initialize()
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
        ChDir(folder)
        Forms.Form1.Show()
        Forms.Form1.Command15.PerformClick()
        f = Forms.Form21
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
        ChDir(keep)
        CloseError()
    End Sub

    Private Function Make(ByVal formula As String, ByVal seconds As String, Optional ByVal rate As String = "11025Hz") As Byte()
        Forms.Form1.Text1.Text = formula
        f.Text1.Text = "0" : f.Text2.Text = seconds : f.ComboBox1.Text = rate
        f.Command1.PerformClick()
        Dim made = Path.Combine(folder, "vbcsound.wav")
        Return If(File.Exists(made), File.ReadAllBytes(made), Nothing)
    End Function

    <Fact>
    Public Sub GoWritesAWaveFile()
        Dim wav = Make("x", "0.001")
        Assert.Equal(56, wav.Length)
        Assert.Equal({0, 23, 46}, wav.Skip(44).Take(3).Select(Function(b) CInt(b)).ToArray())
        Assert.Equal(255, CInt(wav(54)))
        Assert.Equal(11025, BitConverter.ToInt32(Make("sin(2*PI*440*x)", "1"), 40))
        Assert.Equal("vbcsound.wav", f.Text3.Text)
    End Sub

    <Fact>
    Public Sub GoTwiceKeepsTheName()
        f.Text3.Text = "tone"
        Make("x", "0.001")
        f.Command1.PerformClick()
        Assert.Equal({"tone.wav"}, Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).ToArray())
    End Sub

    <Fact>
    Public Sub VbcalcWritesTheTextFormat()
        f.Check1.CheckState = CheckState.Checked
        Make("x", "0.001")
        Assert.Equal("VBCALC", File.ReadAllLines(Path.Combine(folder, "vbcsound.vbc"))(0))
        f.Text3.Text = "tone"
        f.Command1.PerformClick()
        f.Command1.PerformClick()
        Assert.Equal("tone.vbc", f.Text3.Text)
        Assert.Equal({"tone.vbc", "vbcsound.vbc"}, Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n).ToArray())
    End Sub

    <Fact>
    Public Sub TheRestrictedVersionCutsTheRate()
        Dim wav = Make("x", "0.001", "22050Hz")
        Assert.Equal(Message(110), ErrorShown())
        Assert.Equal(11025, BitConverter.ToInt32(wav, 24))
        Assert.Equal(56, wav.Length)
        Assert.Equal("11025Hz", f.ComboBox1.Text)
    End Sub

    <Fact>
    Public Sub ASoundTakesOneVariable()
        Assert.Null(Make("x*y", "0.001"))
        Assert.Equal(Message(24), ErrorShown())
    End Sub

    <Fact>
    Public Sub TestPlaysTheFileMade()
        Make("x", "0.001")
        f.Command3.PerformClick()
    End Sub
End Class
