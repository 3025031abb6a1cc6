
''' <summary>
''' Runs the launcher as its own process on the test display: it ends itself, so it cannot run
''' inside the test process. Ui.Xdotool reads and clicks its windows.
''' </summary>
Public Class LauncherTests
    ''' <summary>
    ''' Start runs the launcher from the test binaries' folder unless another working directory is
    ''' given.
    ''' </summary>
    Private ReadOnly bin As String = AppDomain.CurrentDomain.BaseDirectory

    Private Function Start(ByVal folder As String) As Process
        ' It runs under mono with both output streams redirected, and WorkingDirectory sets where
        ' it looks for the calculator.
        Dim info As New ProcessStartInfo("mono", Path.Combine(bin, "WindowsApplication1.exe")) With {
            .WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Return Process.Start(info)
    End Function

    Private Shared Function Calculators() As Integer()
        Dim ids As New List(Of Integer)
        ' Each numeric folder under /proc is a process whose cmdline is searched. Folders that
        ' vanish or have no readable cmdline are skipped by the empty Catch.
        For Each d In Directory.GetDirectories("/proc")
            Try
                If File.ReadAllText(Path.Combine(d, "cmdline")).Contains("vbcalcS.exe") Then ids.Add(CInt(Path.GetFileName(d)))
            Catch
            End Try
        Next
        Return ids.ToArray()
    End Function

    <Fact>
    Public Sub StartsTheCalculatorAfterItsSplash()
        Dim p = Start(bin)
        Threading.Thread.Sleep(2000)
        ' Two seconds in, one splash window with this title is up and no calculator runs yet. The
        ' launcher must end within ten seconds, leaving exactly one.
        Assert.Equal(1, Windows("VBCalc  ver.8.54"))
        Assert.Empty(Calculators())
        Assert.True(p.WaitForExit(10000))
        Dim started = Calculators()
        For Each id In started
            ' Every calculator found is killed before Assert.Single, so none outlives a failed
            ' count.
            Process.GetProcessById(id).Kill()
        Next
        Assert.Single(started)
    End Sub

    <Fact>
    Public Sub ItsButtonEndsItAtOnce()
        Dim p = Start(bin)
        Threading.Thread.Sleep(2000)
        Dim w = Xdotool("search --onlyvisible --name ""^VBCalc  ver""").Split(ControlChars.Lf)(0)
        ' The button's centre, scaled as the window is scaled from its designed 407 pixels.
        Dim geometry = Xdotool("getwindowgeometry --shell " & w)
        ' The width comes from xdotool's WIDTH= line. A window shown 814 pixels wide gives a scale
        ' of 2 and a click at (694, 240).
        Dim scale = CInt(geometry.Split({"WIDTH="}, StringSplitOptions.None)(1).Split(ControlChars.Lf)(0)) / 407
        Xdotool(String.Format("mousemove --window {0} {1} {2} click 1", w, CInt(347 * scale), CInt(120 * scale)))
        ' The launcher must end within 1.5 s, and three seconds later no calculator may be
        ' running.
        Assert.True(p.WaitForExit(1500))
        Threading.Thread.Sleep(3000)
        Assert.Empty(Calculators())
    End Sub

    <Fact>
    Public Sub WithoutTheCalculatorItShowsOneErrorBox()
        Dim folder = Path.Combine(Path.GetTempPath(), "vbcalc-launcher")
        Directory.CreateDirectory(folder)
        Dim p = Start(folder)
        Try
            ' From an empty folder, the launcher is still running after nine seconds with one
            ' window of this title. Finally kills it whatever the asserts found.
            Threading.Thread.Sleep(9000)
            Assert.False(p.HasExited)
            Assert.Equal(1, Windows("エラー"))
        Finally
            p.Kill()
        End Try
    End Sub
End Class
