' The host example: stands in for Microsoft Project loading the Task Review add-in.
' Usage: ProjectHost.exe [/editmode] [project file]
' It opens the project file (none: an empty project), registers Milestones Professional under
' HKLM\Software\Classes as its installer would, creates AddinModule and presses its Task Review
' button. /editmode starts Project with a cell being edited.
Imports Microsoft.Win32

Module ProjectHost

    Sub Main(ByVal args() As String)
        Dim app As New Microsoft.Office.Interop.MSProject.Application()
        Dim addin As New TaskReview2020.AddinModule()

        app.EditMode = args.Contains("/editmode")
        Dim files = args.Where(Function(a) a <> "/editmode").ToArray()
        If files.Length > 0 Then app.FileOpen(files(0)) Else app.FileNew()

        Registry.LocalMachine.CreateSubKey("Software\Classes\Milestones").Close()
        Registry.LocalMachine.CreateSubKey("Software\Classes\.mlh").Close()

        System.Windows.Forms.Application.EnableVisualStyles()
        addin.OnConnection(app)
        addin.TaskReviewButton_Click(Nothing, EventArgs.Empty)
    End Sub

End Module
