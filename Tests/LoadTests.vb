''' <summary>
''' Load (Form23, Form24), Rec (Form25) and the data window (Form29) with files made in a folder of
''' their own, browsed to through Form23's folder and file lists.
''' </summary>
Public Class LoadTests
    Implements IDisposable
    ''' <summary>
    ''' The constructor rebuilds this folder for every test and fills it with the files from Data
    ''' beside the test binaries.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "vbcalc-load")
    Private ReadOnly f As Vbcalc.Form23

    Public Sub New()
        CloseError()
        Initialize()
        ' Deleting first keeps earlier runs' copy.vbs and plane2.vbxy out of the exact list
        ' checked in TheListsBrowseThisMachinesFolders.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
        For Each book In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"))
            File.Copy(book, Path.Combine(folder, Path.GetFileName(book)))
        Next
        Forms.Form1.Show()
        ' Command18 opens Form23, which f then holds.
        Forms.Form1.Command18.PerformClick()
        f = Forms.Form23
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
        Forms.Form24.Close()
        Forms.Form25.Close()
        Forms.Form29.Close()
        CloseError()
    End Sub

    Private Sub Load(ByVal name As String)
        LoadFile(folder, name)
    End Sub

    Private Sub Write(ByVal name As String, ByVal ParamArray lines() As String)
        File.WriteAllLines(Path.Combine(folder, name), lines)
    End Sub

    Private Sub WriteWave(ByVal name As String, ByVal bits As Short, ByVal data() As Byte, Optional ByVal channels As Short = 1)
        Using w As New BinaryWriter(File.Create(Path.Combine(folder, name)))
            ' BinaryWriter writes an Integer as 4 little-endian bytes and a Short as 2. The RIFF
            ' size is 36 plus the data, the 36 being the header bytes after that field.
            w.Write("RIFF".ToCharArray()) : w.Write(36 + data.Length) : w.Write("WAVEfmt ".ToCharArray())
            ' The fmt chunk holds size 16, format 1, channels, 11025 samples a second and a byte
            ' rate of 11025 × channels × bits \ 8, which is 22050 for 16-bit mono.
            w.Write(16) : w.Write(1S) : w.Write(channels) : w.Write(11025) : w.Write(11025 * channels * bits \ 8)
            ' Block align is channels × bits \ 8 as a Short, followed by the data chunk and its
            ' length.
            w.Write(CShort(channels * bits \ 8)) : w.Write(bits) : w.Write("data".ToCharArray()) : w.Write(data.Length) : w.Write(data)
        End Using
    End Sub

    Private Shared Function Row(ByVal i As Integer) As Single()
        ' Rows are indexed from 0 and columns from 1 to record.n, so Row(1) of a two-row file is
        ' its second row.
        Return Enumerable.Range(1, Module1.record.n).Select(Function(j) Module1.record.Xdata(i, j)).ToArray()
    End Function

    <Fact>
    Public Sub TheListsBrowseThisMachinesFolders()
        Write("a.vbs", "VBSTAT")
        ' Setting Dir1.Path must move File1 to the same folder.
        f.Dir1.Path = folder
        Assert.Equal(folder, f.File1.Path)
        Assert.Contains("a.vbs", f.File1.Items.Cast(Of String))
        ' With Check1 ticked, File1 must list exactly a.vbs and the two books copied from Data.
        f.Check1.Checked = True
        Assert.Equal({"a.vbs", "matrix.xlsx", "stat.xlsx"}, f.File1.Items.Cast(Of String).ToArray())
        ' DirListIndex reads -1 here. Stepping the selection back one entry must make Dir1 show
        ' the parent folder, with File1 following.
        Assert.Equal(-1, f.Dir1.DirListIndex)
        f.Dir1.SelectedIndex = f.Dir1.SelectedIndex - 1
        Assert.Equal(Path.GetDirectoryName(folder), f.Dir1.Path)
        Assert.Equal(f.Dir1.Path, f.File1.Path)
    End Sub

    <Fact>
    Public Sub LoadReadsWaveFiles()
        WriteWave("eight.wav", 8, {0, 128, 255, 64})
        Load("eight.wav")
        Assert.Equal(1, ReadFlag)
        ' 8-bit samples count from 128: bytes 0, 128, 255 and 64 become -128, 0, 127 and -64.
        Assert.Equal({-128.0F, 0, 127, -64}, Row(0))
        WriteWave("sixteen.wav", 16, {0, 0, 0, 1, 0, 255, 255, 127})
        Load("sixteen.wav")
        Assert.Equal(1, ReadFlag)
        ' 16-bit pairs are little-endian signed values divided by 256. The pairs 00 00, 00 01, 00
        ' FF and FF 7F are 0, 256, -256 and 32767, so 0, 1, -1 and 32767/256.
        Assert.Equal({0.0F, 1, -1, CSng(32767 / 256)}, Row(0))
        ' Command4 opens Form25, which must show 1 and 4 in Label3 and Label4 for this file.
        Forms.Form1.Command4.PerformClick()
        Assert.Equal("WAVE形式のﾃﾞｰﾀです", Forms.Form25.Label14.Text)
        Assert.Equal("1", Forms.Form25.Label3.Text)
        Assert.Equal("4", Forms.Form25.Label4.Text)
        ' Stereo keeps the left channel.
        WriteWave("stereo.wav", 8, {0, 255, 128, 255, 64, 255}, 2)
        Load("stereo.wav")
        ' Frames alternate left and right, so the lefts 0, 128 and 64 become -128, 0 and -64, and
        ' every right 255 is dropped.
        Assert.Equal({-128.0F, 0, -64}, Row(0))
    End Sub

    <Fact>
    Public Sub LoadReadsTextFormats()
        ' After the header come 11025, 0 and 3, the 3 matching the three samples that follow.
        ' ReadFlag 2 marks this format.
        Write("tone.vbc", "VBCALC", "11025", "0", "3", "1.5", "2.5", "3.5")
        Load("tone.vbc")
        Assert.Equal(2, ReadFlag)
        Assert.Equal("VBCALC形式のﾃﾞｰﾀです", f.Text5.Text)
        Assert.Equal({1.5F, 2.5F, 3.5F}, Row(0))
        ' Two rows of three values are read row by row, so Row(1) is 20, 20, 20. ReadFlag reads 3.
        Write("two.vbs", "VBSTAT", "2", "3", "10", "20", "30", "20", "20", "20")
        Load("two.vbs")
        Assert.Equal(3, ReadFlag)
        Assert.Equal({"2", "3"}, {Forms.Form25.Label3.Text, Forms.Form25.Label4.Text})
        Assert.Equal({20.0F, 20, 20}, Row(1))
        Forms.Form1.Command4.PerformClick()
        ' After Command1 with 2 in Text1, reopening Form25 still shows 2 and 3 and the typed 2.
        Forms.Form25.Text1.Text = "2"
        Forms.Form25.Command1.PerformClick()
        Forms.Form1.Command4.PerformClick()
        Assert.Equal({"VBSTAT形式のﾃﾞｰﾀです", "2", "3", "2"}, {Forms.Form25.Label14.Text, Forms.Form25.Label3.Text, Forms.Form25.Label4.Text, Forms.Form25.Text1.Text})
        Forms.Form1.Command19.PerformClick()
        Forms.Form27.Check1.CheckState = CheckState.Checked
        Forms.Form27.Text2.Text = "-1"
        Forms.Form27.Command1.PerformClick()
        ' 20 and 0 match the mean and spread of the second row, 20, 20, 20.
        Assert.Equal({"20", "0"}, {Forms.Form27.Text4.Text, Forms.Form27.Text5.Text})
        Forms.Form27.Close()
        ' The header is followed by 3, 2, four numbers and one line per row. Row 2 lands in
        ' MatData(2, 1..3) with ReadFlag 7.
        Write("plane.vbxy", "VBCONT", "3", "2", "0", "1", "0", "1", "1 2 3 ", "4 5 6 ")
        Load("plane.vbxy")
        Assert.Equal(7, ReadFlag)
        Assert.Equal({4.0, 5, 6}, {MatData(2, 1), MatData(2, 2), MatData(2, 3)})
        ' The same layout without trailing spaces must read the second row as 7, 8, 9.
        Write("plane.vbxy", "VBCONT", "3", "2", "0", "1", "0", "1", "1 2 3", "7 8 9")
        Load("plane.vbxy")
        Assert.Equal({7.0, 8, 9}, {MatData(2, 1), MatData(2, 2), MatData(2, 3)})
    End Sub

    <Fact>
    Public Sub LoadReadsExcelSheetsInBothModes()
        ' Both books load through the same call: stat.xlsx into record with ReadFlag 5, and
        ' matrix.xlsx into MatData with ReadFlag 6.
        Load("stat.xlsx")
        Assert.Equal(5, ReadFlag)
        Assert.Equal({2, 3}, {Module1.record.m, Module1.record.n})
        Assert.Equal({4.0F, 5, 6}, Row(1))
        Load("matrix.xlsx")
        Assert.Equal(6, ReadFlag)
        Assert.Equal({2, 3}, {matDm, matDn})
        Assert.Equal({4.0, 5, 6}, {MatData(2, 1), MatData(2, 2), MatData(2, 3)})
    End Sub

    <Fact>
    Public Sub AWrongFirstLineIsRefused()
        Write("bad.vbs", "VBSTOT", "1", "1", "1")
        Load("bad.vbs")
        ' VBSTOT is not a recognised first line, so Message(39) is shown and ReadFlag becomes -1.
        Assert.Equal(Message(39), ErrorShown())
        Assert.Equal(-1, ReadFlag)
        ' A file that is gone by the time Load is pressed is not loaded.
        Write("tone.vbc", "VBCALC", "11025", "0", "1", "1")
        For Each name In {"gone.vbs", "gone.vbxy"}
            ' tone.vbc loads first so ReadFlag does not start at -1. Each name is written,
            ' selected in File1 and deleted before Command1, for both the .vbs and .vbxy branches.
            Load("tone.vbc")
            Write(name, "VBSTAT", "1", "1", "1")
            f.File1.Path = folder
            f.File1.SelectedItem = name
            File.Delete(Path.Combine(folder, name))
            f.Command1.PerformClick()
            Assert.Equal(-1, ReadFlag)
        Next
    End Sub

    <Fact>
    Public Sub GraphPlotsTheLoadedRow()
        Write("tone.vbc", "VBCALC", "11025", "0", "3", "1", "3", "2")
        Load("tone.vbc")
        ' Command3 opens Form24 on the loaded row.
        f.Command3.PerformClick()
        Assert.True(Forms.Form24.Visible)
        ' Flat data and a single sample still get axes.
        Write("flat.vbc", "VBCALC", "11025", "0", "3", "0", "0", "0")
        Write("one.vbc", "VBCALC", "11025", "0", "1", "5")
        For Each name In {"flat.vbc", "one.vbc"}
            Load(name)
            ' All-zero data has no spread and a single sample has no span. The loop passes if
            ' Command1 draws both without throwing.
            Forms.Form24.Command1.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub TheDataWindowSavesWhatLoadsBackEqual()
        Write("two.vbs", "VBSTAT", "2", "3", "10", "20", "30", "20", "20", "20.5")
        Load("two.vbs")
        Forms.Form29.Show()
        ' Form29 lists each row as its values, each followed by a space.
        Assert.Equal({"10 20 30 ", "20 20 20.5 "}, Forms.Form29.List1.Items.Cast(Of String).ToArray())
        ' No extension is typed, and the file loaded back is copy.vbs.
        Forms.Form29.Text1.Text = Path.Combine(folder, "copy")
        Forms.Form29.Command1.PerformClick()
        ' record.n is zeroed so that Row(1) can only show what the reload read.
        Module1.record.n = 0
        Load("copy.vbs")
        Assert.Equal({20.0F, 20, 20.5F}, Row(1))
        Write("plane.vbxy", "VBCONT", "3", "2", "0", "1", "0", "2", "1 2 3 ", "4 5 6 ")
        Load("plane.vbxy")
        ' The fields are set by hand, with row 0 holding 0, 1, 0, 2 as the file's four numbers do.
        ' The file saved through Form29 must then equal the written one line for line.
        matDm = 2 : matDn = 3 : MatData(0, 1) = 0 : MatData(0, 2) = 1 : MatData(0, 3) = 0 : MatData(0, 4) = 2
        Forms.Form29.Show()
        Forms.Form29.Text1.Text = Path.Combine(folder, "plane2.vbxy")
        Forms.Form29.Command1.PerformClick()
        Assert.Equal(File.ReadAllLines(Path.Combine(folder, "plane.vbxy")), File.ReadAllLines(Path.Combine(folder, "plane2.vbxy")))
    End Sub
End Class
