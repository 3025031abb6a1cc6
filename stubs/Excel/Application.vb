' Stand-in for the spreadsheet program that Form23 starts with CreateObject("Excel.Application"):
' not the program, only the calls Form23 makes. It opens a workbook (.xls or .xlsx) with
' ExcelDataReader and answers the cells of its first sheet.
<System.Runtime.InteropServices.ProgId("Excel.Application")>
Public Class Application
    Private rows As New List(Of Object())

    Public ReadOnly Property Application As Application
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return New Workbooks(Me)
        End Get
    End Property

    ''' <summary>The cell at a 1-based row and column; an empty cell's Value is Nothing.</summary>
    Public Function Cells(ByVal row As Integer, ByVal column As Integer) As Cell
        Dim value As Object = Nothing
        If row >= 1 And row <= rows.Count Then
            If column >= 1 And column <= rows(row - 1).Length Then value = rows(row - 1)(column - 1)
        End If
        If TypeOf value Is DBNull Then value = Nothing
        Return New Cell With {.Value = value}
    End Function

    Public Sub Quit()
        rows.Clear()
    End Sub

    Friend Sub Open(ByVal filename As String)
        rows.Clear()
        Using stream = System.IO.File.OpenRead(filename)
            Using reader = ExcelDataReader.ExcelReaderFactory.CreateReader(stream)
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    For i = 0 To row.Length - 1
                        row(i) = reader.GetValue(i)
                    Next
                    rows.Add(row)
                End While
            End Using
        End Using
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly owner As Application

    Friend Sub New(ByVal owner As Application)
        Me.owner = owner
    End Sub

    Public Sub Open(ByVal filename As String)
        owner.Open(filename)
    End Sub
End Class

Public Class Cell
    Public Property Value As Object
End Class
