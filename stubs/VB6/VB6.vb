' Stand-in for the members of the VB6 compatibility library that the calculator uses, which is
' not to be had here: drive, folder and file lists of this machine, fixed-length strings and
' Format. Written from the calculator's calls only.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    <HideModuleName()>
    Public Module Support
        Public Function Format(ByVal expression As Object, Optional ByVal style As String = "") As String
            Return Strings.Format(expression, style)
        End Function
    End Module

    ''' <summary>A string that always holds exactly its length in characters.</summary>
    Public Class FixedLengthString
        Private ReadOnly length As Integer
        Private text As String

        Public Sub New(ByVal length As Integer)
            Me.length = length
            text = New String(" "c, length)
        End Sub

        Public Property Value As String
            Get
                Return text
            End Get
            Set(ByVal v As String)
                text = Strings.Left(v & New String(" "c, length), length)
            End Set
        End Property
    End Class

    ''' <summary>The drives (mount points) of this machine; Drive is the chosen one.</summary>
    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            For Each d In DriveInfo.GetDrives()
                Items.Add(d.Name)
            Next
            Drive = Directory.GetCurrentDirectory()
        End Sub

        ''' <summary>Setting it chooses the listed drive that holds the path; an unknown one is ignored.</summary>
        Public Property Drive As String
            Get
                Return CStr(SelectedItem)
            End Get
            Set(ByVal value As String)
                Dim best = Items.Cast(Of String)().Where(Function(d) value.StartsWith(d, StringComparison.OrdinalIgnoreCase)).
                    OrderByDescending(Function(d) d.Length).FirstOrDefault()
                If best IsNot Nothing Then SelectedItem = best
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The folders from the root down to Path, then Path's subfolders. DirListIndex numbers them as
    ''' VB6 does: Path is -1, its parents below that, its subfolders from 0.
    ''' </summary>
    Public Class DirListBox
        Inherits ListBox

        Public Event Change As EventHandler
        Private folders As New List(Of String)
        Private above As Integer
        Private current As String
        Private filling As Boolean

        Public Sub New()
            Path = Directory.GetCurrentDirectory()
        End Sub

        Public Property Path As String
            Get
                Return current
            End Get
            Set(ByVal value As String)
                Dim full = IO.Path.GetFullPath(value)
                If Not Directory.Exists(full) Then Throw New DirectoryNotFoundException(value)
                If full = current Then Return
                current = full
                folders.Clear()
                Dim d = New DirectoryInfo(full)
                While d IsNot Nothing
                    folders.Insert(0, d.FullName)
                    d = d.Parent
                End While
                above = folders.Count
                Try
                    folders.AddRange(Directory.GetDirectories(full).OrderBy(Function(f) f, StringComparer.Ordinal))
                Catch ex As UnauthorizedAccessException
                End Try
                filling = True
                Items.Clear()
                For i = 0 To folders.Count - 1
                    Dim name = IO.Path.GetFileName(folders(i))
                    Items.Add(New String(" "c, 2 * Math.Min(i, above)) & If(name = "", folders(i), name))
                Next
                SelectedIndex = above - 1
                filling = False
                RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property DirList(ByVal index As Integer) As String
            Get
                Return folders(index + above)
            End Get
        End Property

        Public ReadOnly Property DirListIndex As Integer
            Get
                Return SelectedIndex - above
            End Get
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If Not filling Then MyBase.OnSelectedIndexChanged(e)
        End Sub
    End Class

    ''' <summary>The files of Path that match Pattern, masks separated by ";", as on Windows without regard to case.</summary>
    Public Class FileListBox
        Inherits ListBox

        Private folder As String = Directory.GetCurrentDirectory()
        Private masks As String = "*.*"

        Public Sub New()
            Fill()
        End Sub

        Public Property Path As String
            Get
                Return folder
            End Get
            Set(ByVal value As String)
                folder = value
                Fill()
            End Set
        End Property

        Public WriteOnly Property Pattern As String
            Set(ByVal value As String)
                masks = value
                Fill()
            End Set
        End Property

        Public ReadOnly Property FileName As String
            Get
                Return If(SelectedItem Is Nothing, "", CStr(SelectedItem))
            End Get
        End Property

        Private Sub Fill()
            Items.Clear()
            If Not Directory.Exists(folder) Then Return
            Dim wanted = masks.ToLowerInvariant().Split(";"c).Select(Function(m) m.Trim().Replace("*.*", "*"))
            For Each f In Directory.GetFiles(folder).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n, StringComparer.Ordinal)
                Dim name = f.ToLowerInvariant()
                If wanted.Any(Function(m) name Like m) Then Items.Add(f)
            Next
        End Sub
    End Class
End Namespace
