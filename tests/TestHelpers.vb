Imports System.Reflection
Imports MSProject = Microsoft.Office.Interop.MSProject

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared set-up for the tests: a clean registry, the sample project and a driver that answers the
''' add-in's windows and message boxes while they are shown modally.
''' </summary>
Public Module TestHelpers
    Public ReadOnly RepoDir As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Public ReadOnly SampleDir As String = Path.Combine(RepoDir, "stubs", "Sample")
    Public ReadOnly SampleProject As String = Path.Combine(SampleDir, "Widget Program.txt")

    ''' <summary>Clears Software\OBTEREL and registers Milestones as its installer would.</summary>
    Public Sub ResetRegistry()
        Registry.CurrentUser.DeleteSubKeyTree("Software\OBTEREL", False)
        Registry.LocalMachine.CreateSubKey("Software\Classes\Milestones").Close()
        Registry.LocalMachine.CreateSubKey("Software\Classes\.mlh").Close()
    End Sub

    '''<summary>Stores a value under Software\OBTEREL\TaskReview2020 after the first run has made its keys.</summary>
    Public Sub StoreSetting(ByVal sSubKey As String, ByVal sName As String, ByVal sValue As String)
        CheckForPastProfs()
        Using k = Registry.CurrentUser.CreateSubKey("Software\OBTEREL\TaskReview2020\" & sSubKey)
            k.SetValue(sName, sValue)
        End Using
    End Sub

    Public Function ReadSetting(ByVal sSubKey As String, ByVal sName As String) As Object
        Using k = Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\" & sSubKey)
            Return If(k Is Nothing, Nothing, k.GetValue(sName))
        End Using
    End Function

    Public Function OpenProject(Optional ByVal sFile As String = Nothing) As MSProject.Application
        Dim app As New MSProject.Application()
        If sFile Is Nothing Then app.FileNew() Else app.FileOpen(sFile)
        Return app
    End Function

    ''' <summary>
    ''' Presses the Task Review button as Project does, runs mainAction on the main window and then
    ''' closes it. Returns the messages shown meanwhile.
    ''' </summary>
    Public Function RunAddin(ByVal app As MSProject.Application, ByVal mainAction As Action(Of frmMain), Optional ByVal ui As UiDriver = Nothing) As List(Of String)
        Dim addin As New AddinModule()
        If ui Is Nothing Then ui = New UiDriver()
        Using ui
            ui.OnForm(Of frmMain)(Sub(f)
                                      mainAction(f)
                                      If Not f.IsDisposed Then f.Close()
                                  End Sub)
            addin.OnConnection(app)
            addin.TaskReviewButton_Click(Nothing, EventArgs.Empty)
        End Using
        Return ui.Messages
    End Function
End Module

''' <summary>
''' Watches the open windows from a timer: the window on top is served: a message box is recorded and answered with the button
''' named by Answer (OK where it has no such button), and a window with a registered action gets
''' that action once, posted to its message queue so that nested dialogs are still served.
''' </summary>
Public Class UiDriver
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public Answer As String = "No"
    Private WithEvents tmr As New Timer With {.Interval = 50}
    Private ReadOnly actions As New Dictionary(Of Type, Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)

    Public Sub New()
        tmr.Start()
    End Sub

    Public Sub OnForm(Of T As Form)(ByVal act As Action(Of T))
        actions(GetType(T)) = Sub(f) act(CType(f, T))
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        ' Only the window on top is served: one still loading has a message box over it.
        Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault()
        If f IsNot Nothing AndAlso f.Visible AndAlso Not handled.Contains(f) Then
            If f.GetType().Name = "MessageBoxForm" Then
                handled.Add(f)
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim buttons = f.Controls.OfType(Of Button)()
                Dim btn = If(buttons.FirstOrDefault(Function(b) b.Text = Answer), buttons.First())
                btn.PerformClick()
            ElseIf actions.ContainsKey(f.GetType()) Then
                handled.Add(f)
                Dim act = actions(f.GetType())
                f.BeginInvoke(Sub() act(f))
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub
End Class
