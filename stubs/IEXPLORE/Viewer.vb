' Stand-in for the web browser that Help's Manual button starts (IEXPLORE.EXE): not a browser.
' It opens the file named by its argument and shows its text, without the HTML tags, in a window
' that the user closes.
Module Viewer
    Sub Main(ByVal args() As String)
        Dim page As String = String.Join(" ", args)
        Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical,
            .Dock = DockStyle.Fill, .Text = System.Text.RegularExpressions.Regex.Replace(
                System.IO.File.ReadAllText(page), "<[^>]*>", "").Replace(vbLf, vbCrLf)}
        Dim window As New Form With {.Text = System.IO.Path.GetFileName(page.Replace("\", "/")), .Width = 480, .Height = 400}
        window.Controls.Add(box)
        Application.Run(window)
    End Sub
End Module
