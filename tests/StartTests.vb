''' <summary>
''' Checks how the add-in starts and ends through RunAddin: the splash, the main window's lists and
''' captions, the refusal in edit mode or with an empty project, and the File Exit item. Each test
''' resets the registry first, so the add-in starts as on a first run.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_ShowsSplashThenMainWindow_AndEndsCleanly()
        ResetRegistry()
        Dim shown As Boolean
        ' The splash is expected to be still open while the main-window action runs.
        Dim messages = RunAddin(OpenProject(SampleProject), Sub(f) shown = Application.OpenForms.OfType(Of frmSplash)().Any())
        Assert.True(shown)
        Assert.Empty(messages)
        ' The objProject global is expected to be cleared once the add-in ends.
        Assert.Null(objProject)
    End Sub

    <Fact>
    Public Sub MainWindow_OpensOnTheSample_WithProfilesCaptionsAndTemplates()
        ResetRegistry()
        ' A stored template location is needed for the template list to contain the sample
        ' template.
        StoreSetting("Profiles\Default Profile", "txtTemplateLoc", SampleDir)
        Dim profiles As String() = Nothing, templates As String() = Nothing, caption As String = "", runEnabled As Boolean
        Dim messages = RunAddin(OpenProject(SampleProject), Sub(f)
                                                                profiles = f.cbProfile.Items.Cast(Of String)().ToArray()
                                                                templates = f.cbTemplate.Items.Cast(Of String)().ToArray()
                                                                caption = f.rbtnStatDate.Text
                                                                runEnabled = f.btnRun.Enabled
                                                            End Sub)
        Assert.Empty(messages)
        Assert.Equal({"Default Profile"}, profiles)
        ' The first entry is a prompt, and the templates follow it.
        Assert.Equal({"Please Select the Template to Use", "Task Review Sample"}, templates)
        ' The caption is built from the sample project's status date in short form.
        Assert.Equal("From Status Date of 3/1/26", caption)
        Assert.True(runEnabled)
    End Sub

    <Fact>
    Public Sub MainWindow_InEditModeOrWithoutSchedule_SaysSoAndDisablesRun()
        ResetRegistry()
        Dim app = OpenProject(SampleProject)
        ' With EditMode set, the add-in shows a message and disables Run.
        app.EditMode = True
        Dim runEnabled As Boolean = True
        Dim messages = RunAddin(app, Sub(f) runEnabled = f.btnRun.Enabled)
        Assert.Equal({"This tool cannot be utilized while Microsoft project is in edit mode."}, messages)
        Assert.False(runEnabled)

        runEnabled = True
        ' Called without a file, OpenProject makes an empty new project, which the add-in refuses.
        messages = RunAddin(OpenProject(), Sub(f) runEnabled = f.btnRun.Enabled)
        Assert.Equal({"This tool cannot be utilized without a valid schedule loaded."}, messages)
        Assert.False(runEnabled)
    End Sub

    <Fact>
    Public Sub FileExit_ClosesTheMainWindow()
        ResetRegistry()
        Dim closing As Boolean, closedByExit As Boolean
        RunAddin(OpenProject(SampleProject), Sub(f)
                                                  AddHandler f.FormClosing, Sub() closing = True
                                                  f.ExitToolStripMenuItem.PerformClick()
                                                  ' Read right after the click, so this holds only if
                                                  ' File Exit closes the window at once rather than
                                                  ' leaving it to RunAddin's own Close.
                                                  closedByExit = closing
                                              End Sub)
        Assert.True(closedByExit)
    End Sub

End Class
