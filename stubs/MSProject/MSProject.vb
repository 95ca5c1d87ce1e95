' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): only the
' members Task Review calls. A project is a tab-separated text file: first line
' "Status Date<TAB>date", then a header of field names, then one task a line (an empty line is an
' empty row). Task IDs are row numbers.

Public Enum PjFieldType
    pjTask = 0
End Enum

Public Class Application
    ' Set by the host to stand for a cell being edited in Project.
    Public EditMode As Boolean
    Public ReadOnly Projects As New Projects()

    Public ReadOnly Property ActiveProject As Project
        Get
            Return Projects.Active
        End Get
    End Property

    Public ReadOnly Property CommandBars As CommandBars
        Get
            Return New CommandBars(Me)
        End Get
    End Property

    Public Sub FileOpen(ByVal Name As String)
        Projects.Active = New Project(IO.File.ReadAllLines(Name))
    End Sub

    Public Sub FileNew()
        Projects.Active = New Project({"Status Date" & vbTab & "NA", "Name"})
    End Sub

    Public Function FieldNameToFieldConstant(ByVal FieldName As String, Optional ByVal FieldType As PjFieldType = PjFieldType.pjTask) As Integer
        Dim id As Integer = FieldConstant(FieldName, If(ActiveProject Is Nothing, {}, ActiveProject.Header))
        If id = 0 Then Err.Raise(1101, "MSProject", "The field """ & FieldName & """ does not exist.")
        Return id
    End Function

    ' Text1-30, Number1-20 and Date1-10 are custom fields (1000 and up); any other name must be in
    ' the header. 0 for an unknown name.
    Friend Shared Function FieldConstant(ByVal FieldName As String, ByVal Header() As String) As Integer
        Dim families() As String = {"Text", "Number", "Date"}
        Dim limits() As Integer = {30, 20, 10}
        Dim n As Integer
        For i As Integer = 0 To 2
            If FieldName.StartsWith(families(i), StringComparison.OrdinalIgnoreCase) AndAlso Integer.TryParse(FieldName.Substring(families(i).Length), n) AndAlso n >= 1 AndAlso n <= limits(i) Then
                Return (i + 1) * 1000 + n
            End If
        Next
        Return Array.FindIndex(Header, Function(h) String.Equals(h, FieldName, StringComparison.OrdinalIgnoreCase)) + 1
    End Function

    Public Sub CustomFieldProperties(ByVal FieldID As Integer)
        If FieldID < 1000 Then Err.Raise(1101, "MSProject", "The field is not a custom field.")
    End Sub
End Class

Public Class CommandBars
    Private ReadOnly app As Application

    Friend Sub New(ByVal owner As Application)
        app = owner
    End Sub

    ' Project disables its commands while a cell is being edited.
    Public Function GetEnabledMso(ByVal idMso As String) As Boolean
        Return Not app.EditMode
    End Function
End Class

Public Class Projects
    Friend Active As Project

    Public ReadOnly Property Count As Integer
        Get
            Return If(Active Is Nothing, 0, 1)
        End Get
    End Property
End Class

Public Class Project
    Public ReadOnly StatusDate As Object
    Public ReadOnly Tasks As New Tasks()
    Friend ReadOnly Header() As String

    Friend Sub New(ByVal lines() As String)
        Dim sDate As String = lines(0).Split(ControlChars.Tab)(1)
        StatusDate = If(IsDate(sDate), CObj(CDate(sDate)), sDate)
        Header = lines(1).Split(ControlChars.Tab)
        For i As Integer = 2 To lines.Length - 1
            Tasks.Rows.Add(If(lines(i).Trim() = "", Nothing, New Task(Me, lines(i).Split(ControlChars.Tab))))
        Next
    End Sub
End Class

Public Class Tasks
    Implements IEnumerable
    Friend ReadOnly Rows As New List(Of Task)

    Public ReadOnly Property Count As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As Task
        Get
            Return Rows(Index - 1)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Rows.GetEnumerator()
    End Function
End Class

Public Class Task
    Private ReadOnly values As New Dictionary(Of Integer, String)
    Public ReadOnly Summary As Boolean

    Friend Sub New(ByVal owner As Project, ByVal cells() As String)
        For i As Integer = 0 To Math.Min(cells.Length, owner.Header.Length) - 1
            values(Application.FieldConstant(owner.Header(i), owner.Header)) = cells(i)
        Next
        Summary = GetField(Application.FieldConstant("Summary", owner.Header)) = "Yes"
    End Sub

    Public Function GetField(ByVal FieldID As Integer) As String
        Return If(values.ContainsKey(FieldID), values(FieldID), "")
    End Function

    Public Sub SetField(ByVal FieldID As Integer, ByVal Value As String)
        values(FieldID) = Value
    End Sub
End Class
