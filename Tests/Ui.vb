<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the calculator's own windows, as a user does, through their default instances.
''' </summary>
Friend Module Ui
    ''' <summary>The title of the last box that Answer answered.</summary>
    Friend LastBox As String
    Friend ReadOnly Forms As Vbcalc.My.MyProject.MyForms = Vbcalc.My.MyProject.Forms

    ''' <summary>Types text into Form1.Text1, presses Calc and returns Label1.</summary>
    Friend Function Calc(ByVal formula As String) As String
        Dim f = Forms.Form1
        f.Show()
        f.Text1.Text = formula
        f.Command1.PerformClick()
        Return f.Label1.Text
    End Function

    ''' <summary>
    ''' Shows a window that is drawn on and lets its first paint pass, which on X11 comes late and
    ''' would wipe drawing done before it.
    ''' </summary>
    Friend Sub ShowSettled(ByVal window As Form)
        window.Show()
        For i = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(30)
        Next
    End Sub

    ''' <summary>Opens Load (Form23) from Form1 and loads a file chosen in its folder and file lists.</summary>
    Friend Sub LoadFile(ByVal folder As String, ByVal name As String)
        Forms.Form1.Command18.PerformClick()
        Forms.Form23.Dir1.Path = folder
        Forms.Form23.File1.Path = folder
        Forms.Form23.File1.SelectedItem = name
        Forms.Form23.Command1.PerformClick()
    End Sub

    ''' <summary>The message the error window shows, or "" while it is closed.</summary>
    Friend Function ErrorShown() As String
        If Not Forms.Form3.Visible Then Return ""
        Return Forms.Form3.Label1.Text
    End Function

    Friend Sub CloseError()
        If Forms.Form3.Visible Then Forms.Form3.Command1.PerformClick()
    End Sub

    ''' <summary>The message UserError gives for a code, without showing it.</summary>
    Friend Function Message(ByVal code As Integer) As String
        Dim keep = Umsg
        Dim shown = Forms.Form3.Visible
        UserError(code)
        Dim m = Umsg
        Umsg = keep
        If Not shown Then Forms.Form3.Close()
        Return m
    End Function

    ''' <summary>
    ''' Answers the next modal box (MsgBox or InputBox) that opens on this thread: types text into
    ''' its text box, if any, and presses the button with the given caption.
    ''' </summary>
    Friend Sub Answer(ByVal button As String, Optional ByVal text As String = Nothing)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each box As Form In Application.OpenForms
                                   If Not box.Modal Then Continue For
                                   t.Stop()
                                   LastBox = box.Text
                                   For Each c As Control In All(box)
                                       If text IsNot Nothing AndAlso TypeOf c Is TextBox Then c.Text = text
                                   Next
                                   For Each c As Control In All(box)
                                       If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = button Then CType(c, Button).PerformClick()
                                   Next
                                   Exit For
                               Next
                           End Sub
        t.Start()
    End Sub

    Friend Function Xdotool(ByVal command As String) As String
        Dim p = Process.Start(New ProcessStartInfo("xdotool", command) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output
    End Function

    ''' <summary>How many visible windows of this display have the given title.</summary>
    Friend Function Windows(ByVal title As String) As Integer
        Return Xdotool("search --onlyvisible --name . getwindowname %@").Split({ControlChars.Lf}).Count(Function(n) n.Trim() = title)
    End Function

    Private Iterator Function All(ByVal parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each d In All(c)
                Yield d
            Next
        Next
    End Function
End Module

Friend Module Pictures
    ''' <summary>What the screen shows of a control.</summary>
    Friend Function Screen(ByVal c As Control) As Bitmap
        Application.DoEvents()
        Dim shot As New Bitmap(c.ClientSize.Width, c.ClientSize.Height)
        Using g = Graphics.FromImage(shot)
            g.CopyFromScreen(c.PointToScreen(Point.Empty), Point.Empty, shot.Size)
        End Using
        Return shot
    End Function

    ''' <summary>
    ''' The bluish pixels form a ring around the middle of a plot whose axes run symmetrically
    ''' about 0, as the circle x^2+y^2=1 does.
    ''' </summary>
    Friend Sub AssertCircle(ByVal shot As Bitmap)
        Dim cx = shot.Width / 2, cy = shot.Height / 2
        Dim radii = BluePixels(shot).Select(Function(p) Math.Sqrt((p.X - cx) ^ 2 + (p.Y - cy) ^ 2)).ToArray()
        Assert.True(radii.Length > 50)
        Assert.InRange(radii.Min() / radii.Max(), 0.8, 1)
    End Sub

    ''' <summary>The places of the bluish pixels of a picture.</summary>
    Friend Function BluePixels(ByVal shot As Bitmap) As List(Of Point)
        Dim found As New List(Of Point)
        For x = 0 To shot.Width - 1
            For y = 0 To shot.Height - 1
                Dim p = shot.GetPixel(x, y)
                If p.B > 150 And p.R < 100 And p.G < 100 Then found.Add(New Point(x, y))
            Next
        Next
        Return found
    End Function
End Module
