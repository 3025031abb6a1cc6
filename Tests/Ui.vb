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
