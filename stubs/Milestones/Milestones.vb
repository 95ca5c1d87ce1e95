' Stand-in for Milestones Professional's automation object (ProgId "Milestones"): the members Task
' Review calls. A template (.MTP) is a text file, one column a line:
' ColumnTag<TAB>HeadingLine1<TAB>HeadingLine2. A saved chart is a text file, one row a line:
' name, start, finish and the text of the 20 columns, tab-separated.
<Runtime.InteropServices.ProgId("Milestones")>
Public Class Application
    Private columns As New List(Of String())
    Private ReadOnly rows As New SortedDictionary(Of Integer, String())

    Public Sub Use20Columns()
    End Sub

    Public Sub Template(ByVal FileName As String)
        columns = IO.File.ReadAllLines(FileName).Select(Function(l) l.Split(ControlChars.Tab)).ToList()
    End Sub

    Public Function GetColumnProperty(ByVal Column As Integer, ByVal PropertyName As String) As String
        Dim iPart As Integer = Array.IndexOf({"ColumnTag", "HeadingLine1", "HeadingLine2"}, PropertyName)
        If Column > columns.Count OrElse iPart >= columns(Column - 1).Length Then Return ""
        Return columns(Column - 1)(iPart)
    End Function

    Public Sub AddTask(ByVal Row As Integer, ByVal TaskName As String, ByVal StartDate As Object, ByVal EndDate As Object)
        Dim cells(22) As String
        cells(0) = TaskName
        cells(1) = CStr(StartDate)
        cells(2) = CStr(EndDate)
        rows(Row) = cells
    End Sub

    Public Sub SetColumnText(ByVal Row As Integer, ByVal Column As Integer, ByVal Text As String)
        rows(Row)(Column + 2) = Text
    End Sub

    Public Sub SaveAs(ByVal FileName As String)
        IO.File.WriteAllLines(FileName, rows.Values.Select(Function(r) String.Join(ControlChars.Tab, r)))
    End Sub

    Public Sub Close(Optional ByVal SaveOption As String = "NoSave")
        rows.Clear()
    End Sub
End Class
