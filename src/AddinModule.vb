''' <summary>
''' The class Project loads: it keeps the host's application object and answers the Task Review
''' button of the ribbon.
''' </summary>
Public Class AddinModule
    Public Shared CurrentInstance As AddinModule

    ''' <summary>The host's application object, handed in when Project connects the add-in.</summary>
    Public HostApplication As Object

    Public Sub New()
        CurrentInstance = Me
    End Sub

    Public Sub OnConnection(ByVal Application As Object)
        HostApplication = Application
    End Sub

    Public Sub TaskReviewButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        objProject = HostApplication
        Dim oTaskReview As New clsTaskReview()
        oTaskReview.Show()
    End Sub
End Class
