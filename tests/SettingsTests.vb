''' <summary>
''' Drives the settings window and checks what it stores in the registry. RunSettings registers the
''' actions on the settings window, closes that window, and answers the input box that SaveAs shows
''' with "Second". Only then does it run the main-window action, after the settings window has
''' closed. The constructor resets the registry, so every test starts from a first run. The last
''' test calls ProfileData.CheckSettings directly, after setting the objProject and WorkingProfile
''' globals it relies on.
''' </summary>
Public Class SettingsTests
    ''' <summary>
    ''' CreateDirectory returns the folder even when it already exists, so every instance shares it.
    ''' </summary>
    Private ReadOnly sSaveDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "TR2020 Settings")).FullName

    Public Sub New()
        ResetRegistry()
    End Sub

    ''' <summary>Fills the window with settings that suit the sample project.</summary>
    Private Sub Fill(ByVal s As frmSettings)
        s.txtTemplateLoc.Text = SampleDir
        s.txtSaveLoc.Text = sSaveDir
        s.cbMSIDField.Text = "Text1"
        s.cbTargetField.Text = "Date1"
        s.cbIPTField.Text = "Text2"
        s.cbFloatField.Text = "Text3"
        s.cbEmptyTextField.Text = "Text4"
        s.cbEmptyNumberField.Text = "Number2"
        s.cbCAMPercField.Text = "Number1"
        s.cbProgressType.Text = "% Complete"
        s.txtThresh_Impact.Text = "5"
        s.txtThresh_Risk.Text = "-10"
    End Sub

    Private Function RunSettings(ByVal settingsAction As Action(Of frmSettings), Optional ByVal mainAction As Action(Of frmMain) = Nothing) As List(Of String)
        Dim ui As New UiDriver()
        ui.OnForm(Of frmSettings)(Sub(s)
                                      settingsAction(s)
                                      ' Closing with unsaved changes asks a question, which the
                                      ' driver answers with its default "No".
                                      s.btnClose.PerformClick()
                                  End Sub)
        ' UiDriver matches a window's exact runtime type, so this action reaches only windows of
        ' the plain Form type, here the input box shown by SaveAs.
        ui.OnForm(Of Form)(Sub(inputBox)
                               inputBox.Controls.OfType(Of TextBox)().First().Text = "Second"
                               inputBox.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                           End Sub)
        ' The menu click shows the settings window modally and returns only once it is closed, so
        ' mainAction sees the main window as refreshed by the saved settings.
        Return RunAddin(OpenProject(SampleProject), Sub(f)
                                                        f.SettingsToolStripMenuItem.PerformClick()
                                                        If mainAction IsNot Nothing Then mainAction(f)
                                                    End Sub, ui)
    End Function

    <Fact>
    Public Sub Save_StoresTheSettings_AndTheMainWindowListsTheNewTemplates()
        Dim templates As String() = Nothing
        Dim messages = RunSettings(Sub(s)
                                       Fill(s)
                                       s.btnSave.PerformClick()
                                   End Sub, Sub(f) templates = f.cbTemplate.Items.Cast(Of String)().ToArray())
        Assert.Empty(messages)
        Assert.Contains("Task Review Sample", templates)
        Assert.Equal(SampleDir, ReadSetting("Profiles\Default Profile", "txtTemplateLoc"))
        Assert.Equal("Number2", ReadSetting("Profiles\Default Profile", "cbEmptyNumberField"))
        Assert.Equal("10", ReadSetting("Profiles\Default Profile", "fldTARThresh"))
    End Sub

    <Fact>
    Public Sub Save_WithProblems_ListsThemAllAndStoresNothing_AndCloseAsks()
        Dim messages = RunSettings(Sub(s)
                                       Fill(s)
                                       ' Three problems at once: a missing folder, an empty IPT
                                       ' field, and a float field that repeats the milestone field
                                       ' "Text1".
                                       s.txtTemplateLoc.Text = "/no/such/folder"
                                       s.cbIPTField.Text = ""
                                       s.cbFloatField.Text = "Text1"
                                       s.btnSave.PerformClick()
                                       ' After the first save is refused, this value is expected
                                       ' to raise an error from Check_Settings rather than a list
                                       ' of problems.
                                       s.cbFloatField.Text = "Baseline Finish"
                                       s.txtTemplateLoc.Text = SampleDir
                                       s.cbIPTField.Text = "Text2"
                                       s.btnSave.PerformClick()
                                   End Sub)
        Assert.Equal(vbCr & "-- The Milestones Professional template location entered is not valid" & vbCr & "-- IPT or Organization field is invalid" &
                     vbCr & "-- The field ""Text1"" is used more than once", messages(0))
        Assert.StartsWith("An error occurred in frmSettings.Check_Settings", messages(1))
        Assert.Equal("Do you want to save the changes to this profile?", messages(2))
        ' Neither save stored anything, so the save location key stays unset.
        Assert.Null(ReadSetting("Profiles\Default Profile", "txtSVLoc"))
    End Sub

    <Fact>
    Public Sub SaveAs_MakeDefault_AndDelete()
        Dim inSettings As String = "", inMain As String = ""
        RunSettings(Sub(s)
                        ' The input box is answered with "Second", and both the settings window
                        ' and the main window are expected to show that profile.
                        s.btnSaveAs.PerformClick()
                        inSettings = s.cbProfile.Text
                    End Sub, Sub(f) inMain = f.cbProfile.Text)
        Assert.Equal({"Second", "Second"}, {inSettings, inMain})
        Assert.Equal("Second", ReadSetting("Options", "DefaultProfile"))

        RunSettings(Sub(s)
                        s.cbProfile.SelectedItem = "Default Profile"
                        s.btnMakeDefault.PerformClick()
                    End Sub)
        Assert.Equal("Default Profile", ReadSetting("Options", "DefaultProfile"))

        Dim messages = RunSettings(Sub(s)
                                       ' FindStringExact finds the index of "Second" so that this
                                       ' profile can be selected for deletion.
                                       s.cbProfile.SelectedIndex = s.cbProfile.FindStringExact("Second")
                                       s.btnDelete.PerformClick()
                                       ' After the deletion the list is expected to fall back to
                                       ' "Default Profile", so the next delete is refused.
                                       inSettings = s.cbProfile.Text
                                       s.btnDelete.PerformClick()
                                   End Sub)
        Assert.Equal({"Profile Deleted", "You cannot delete the default profile"}, messages)
        Assert.Equal("Default Profile", inSettings)
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Profiles\Second"))
    End Sub

    <Fact>
    Public Sub CheckSettings_ListsEveryProblem_ResolvesFieldIDs_AndMakesTheRiskThresholdPositive()
        Dim sProject = Path.Combine(sSaveDir, "physical.txt")
        ' The project file holds a status date and a header line, giving CheckSettings a project
        ' to check the chosen fields against.
        File.WriteAllLines(sProject, {"Status Date" & vbTab & "2026-03-01", "Name" & vbTab & "PhysicalPercentComplete"})
        ' CheckSettings reads the global objProject, so it must be set before the check.
        objProject = OpenProject(sProject)
        CheckForPastProfs()
        WorkingProfile = New ProfileData()
        Dim bEmptyOk, bFilledOk As Boolean
        ' An empty save location, together with fields left unset, makes the first check fail with
        ' one message that lists every problem.
        WorkingProfile.txtSaveLoc = ""
        ' The driver records the message box that CheckSettings shows and presses OK on it.
        Using ui As New UiDriver()
            bEmptyOk = WorkingProfile.CheckSettings()
            WorkingProfile.txtTemplateLoc = SampleDir
            WorkingProfile.txtSaveLoc = sSaveDir
            WorkingProfile.cbMSIDField = "Text1"
            WorkingProfile.cbTargetField = "Date1"
            WorkingProfile.cbIPTField = "Text2"
            WorkingProfile.cbFloatField = "Text3"
            WorkingProfile.cbEmptyTextField = "Text4"
            WorkingProfile.cbEmptyNumberField = "Number2"
            WorkingProfile.cbCAMPercField = "Phy % Complete"
            WorkingProfile.cbProgressType = "% Complete"
            WorkingProfile.txtThresh_Risk = -10
            bFilledOk = WorkingProfile.CheckSettings()
            Assert.False(bEmptyOk)
            ' The message starts with vbCr, so the first element after the split is empty.
            Assert.Equal({"", "-- The Milestones Professional template location entered is not valid", "-- The save location entered is not valid",
                          "-- Field identifying the milestone is invalid", "-- Target Date field for the milestone is invalid", "-- IPT or Organization field is invalid",
                          "-- You must identify the CAM % Complete field for the Tasks at Risk", "-- You must select the progress method to use",
                          "-- You must select a text field to store hand-off's", "-- You must select a number field NOT used in your project",
                          "-- Text field to store calculated float is invalid"}, ui.Messages.Single().Split(vbCr))
        End Using
        Assert.True(bFilledOk)
        Assert.Equal(2, iCAMPercFieldID)
        Assert.Equal(1003, iFloatFieldID)
        Assert.Equal(10, WorkingProfile.txtThresh_Risk)
        Assert.Equal("10", ReadSetting("Profiles\Default Profile", "fldTARThresh"))
    End Sub

End Class
