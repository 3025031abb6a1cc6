
''' <summary>
''' Exercises Form6, the window that Form1's Command8 opens: the language switch, the version box,
''' registration and the manual. Every test runs with a temporary folder as the working directory
''' and no VBCALC.DEF in it at the start. The Japanese switch writes that file, and showing Form1
''' again reads it back. Answer is set before each button that raises a box, and LastBox is cleared
''' first wherever it is checked.
''' </summary>
Public Class HelpTests
    Implements IDisposable
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "vbcalc-help")
    ''' <summary>
    ''' Field initialisers run before the constructor body, so keep holds the directory from before
    ''' ChDir, and Dispose returns to it.
    ''' </summary>
    Private ReadOnly keep As String = CurDir()

    Public Sub New()
        Directory.CreateDirectory(folder)
        ChDir(folder)
        ' File.Delete does not throw for an absent file, so an empty folder needs no check.
        File.Delete(Path.Combine(folder, "VBCALC.DEF"))
    End Sub

    ''' <summary>Leaves no language file and closes the windows, so the next start is English.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Path.Combine(folder, "VBCALC.DEF"))
        Forms.Form17.Close()
        Forms.Form6.Close()
        Forms.Form1.Close()
        ChDir(keep)
    End Sub

    <Fact>
    Public Sub JapanSwitchesToJapaneseAndTheNextStartKeepsIt()
        Forms.Form1.Show()
        Assert.Equal("Calc", Forms.Form1.Command1.Text)
        Forms.Form1.Command8.PerformClick()
        Assert.True(Forms.Form6.Visible)
        ' The Yes answer is given before Command4 is pressed.
        Answer("Yes")
        Forms.Form6.Command4.PerformClick()
        Assert.Equal("計算", Forms.Form1.Command1.Text)
        Assert.Equal("説明書", Forms.Form6.Command5.Text)
        Assert.Equal("Japanese", File.ReadAllText(Path.Combine(folder, "VBCALC.DEF")).Trim())
        Forms.Form1.Close()
        ' Form1 is closed and shown again, so FlagEJ and the caption come from the VBCALC.DEF just
        ' written.
        Forms.Form1.Show()
        Assert.Equal(2, FlagEJ)
        Assert.Equal("計算", Forms.Form1.Command1.Text)
    End Sub

    <Fact>
    Public Sub VersionShowsTheVersion()
        ' LastBox is cleared so that a box from an earlier test cannot satisfy the assertion.
        LastBox = Nothing
        Forms.Form1.Show()
        Forms.Form1.Command8.PerformClick()
        Answer("OK")
        Forms.Form6.Command3.PerformClick()
        Assert.Equal("Version Number", LastBox)
    End Sub

    <Fact>
    Public Sub RegistWithoutAPasswordFileSaysSo()
        Forms.Form1.Show()
        Forms.Form1.Command8.PerformClick()
        Forms.Form6.Command1.PerformClick()
        Forms.Form17.Command1.PerformClick()
        ' With no VBCALC.PAS in the folder, Text1 names the missing file and FlagRegist stays -1.
        Assert.Equal("VBCALC.PASがありません", Forms.Form17.Text1.Text)
        Assert.Equal(-1, FlagRegist)
    End Sub

    <Fact>
    Public Sub ManualShowsTheManualUntilItsWindowCloses()
        ' This test runs from the parent of the test binaries. The next test stays in the
        ' temporary folder.
        ChDir(Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..")))
        Dim seen As Boolean
        ' Command5 is pressed on this thread. A second thread therefore polls every 200 ms, up to
        ' 100 times (20 s), for one Vbcalc.htm window and kills it with xdotool. seen is read only
        ' after Command5 returns, and the thread is joined.
        Dim closer As New Threading.Thread(Sub()
                                               For i = 1 To 100
                                                   Threading.Thread.Sleep(200)
                                                   If Windows("Vbcalc.htm") = 1 Then
                                                       seen = True
                                                       Xdotool("search --onlyvisible --name ^Vbcalc.htm$ windowkill")
                                                       Exit For
                                                   End If
                                               Next
                                           End Sub)
        closer.Start()
        Forms.Form1.Show()
        Forms.Form1.Command8.PerformClick()
        Forms.Form6.Command5.PerformClick()
        Assert.True(seen)
        closer.Join()
    End Sub

    <Fact>
    Public Sub ManualWithoutABrowserShowsAnErrorBox()
        LastBox = Nothing
        Forms.Form1.Show()
        Forms.Form1.Command8.PerformClick()
        Answer("OK")
        ' Run from the temporary folder, Command5 must leave a box in LastBox.
        Forms.Form6.Command5.PerformClick()
        Assert.NotNull(LastBox)
    End Sub
End Class
