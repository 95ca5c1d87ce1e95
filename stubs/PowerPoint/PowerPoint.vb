' Stand-in for PowerPoint's automation object (ProgId "PowerPoint.Application"): the members the
' export calls to make a presentation, add a slide holding a chart as an embedded object and save
' it. A saved presentation is a text file, one slide a line naming the file embedded in it.
<Runtime.InteropServices.ProgId("PowerPoint.Application")>
Public Class Application
    Public ReadOnly Presentations As New Presentations()

    Public Sub Quit()
    End Sub
End Class

Public Class Presentations
    Public Function Add() As Presentation
        Return New Presentation()
    End Function
End Class

Public Class Presentation
    Public ReadOnly Slides As New Slides()

    Public Sub SaveAs(ByVal FileName As String)
        IO.File.WriteAllLines(FileName, Slides.Items.Select(Function(s, i) "Slide " & (i + 1) & ": " & String.Join(", ", s.Shapes.Embedded)))
    End Sub

    Public Sub Close()
    End Sub
End Class

Public Class Slides
    Friend ReadOnly Items As New List(Of Slide)

    Public Function Add(ByVal Index As Integer, ByVal Layout As Integer) As Slide
        Dim oSlide As New Slide()
        Items.Insert(Index - 1, oSlide)
        Return oSlide
    End Function
End Class

Public Class Slide
    Public ReadOnly Shapes As New Shapes()
End Class

Public Class Shapes
    Friend ReadOnly Embedded As New List(Of String)

    Public Sub AddOLEObject(ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single, ByVal ClassName As String, ByVal FileName As String)
        Embedded.Add(FileName)
    End Sub
End Class
