''' <summary>
''' Edits the working profile: every control is named after the ProfileData property it edits, and
''' ProfileData does the checking and storing.
''' </summary>
Public Class frmSettings

    ''' <summary>
    ''' The lists offer Text1 to 30, Date1 to 10 and Number1 to 20, with Phy % Complete first for
    ''' CAM percent. LoadProfiles runs before ShowSettings and raises bSettingProfile while it
    ''' selects the working profile, so that selection does not reload the controls.
    ''' </summary>
    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim iCntr As Integer

        For iCntr = 1 To 30
            cbMSIDField.Items.Add("Text" & iCntr)
            cbIPTField.Items.Add("Text" & iCntr)
            cbFloatField.Items.Add("Text" & iCntr)
            cbEmptyTextField.Items.Add("Text" & iCntr)
        Next iCntr
        For iCntr = 1 To 10
            cbTargetField.Items.Add("Date" & iCntr)
        Next iCntr
        cbCAMPercField.Items.Add("Phy % Complete")
        For iCntr = 1 To 20
            cbEmptyNumberField.Items.Add("Number" & iCntr)
            cbCAMPercField.Items.Add("Number" & iCntr)
        Next iCntr
        cbProgressType.Items.AddRange({"% Complete", "% Work Complete", "Physical % Complete"})

        LoadProfiles(Me)
        ShowSettings()
    End Sub

    ''' <summary>
    ''' Copies profile to controls; it runs after load, a profile switch, a save that passes the
    ''' check and a delete, so the controls show what WorkingProfile holds at that moment.
    ''' </summary>
    Private Sub ShowSettings()
        txtTemplateLoc.Text = WorkingProfile.txtTemplateLoc
        txtSaveLoc.Text = WorkingProfile.txtSaveLoc
        cbMSIDField.Text = WorkingProfile.cbMSIDField
        cbIPTField.Text = WorkingProfile.cbIPTField
        cbTargetField.Text = WorkingProfile.cbTargetField
        cbFloatField.Text = WorkingProfile.cbFloatField
        cbEmptyTextField.Text = WorkingProfile.cbEmptyTextField
        cbEmptyNumberField.Text = WorkingProfile.cbEmptyNumberField
        cbCAMPercField.Text = WorkingProfile.cbCAMPercField
        cbProgressType.Text = WorkingProfile.cbProgressType
        txtThresh_Impact.Text = WorkingProfile.txtThresh_Impact
        txtThresh_Risk.Text = WorkingProfile.txtThresh_Risk
    End Sub

    ''' <summary>
    ''' A threshold that is not a number raises an error here, which the caller reports.
    ''' </summary>
    Private Sub CopySettings()
        ' Controls to profile, the reverse of ShowSettings; every save path and the closing check
        ' run it first, so the profile's checks and its changed test see what is on screen.
        WorkingProfile.txtTemplateLoc = txtTemplateLoc.Text
        WorkingProfile.txtSaveLoc = txtSaveLoc.Text
        WorkingProfile.cbMSIDField = cbMSIDField.Text
        WorkingProfile.cbIPTField = cbIPTField.Text
        WorkingProfile.cbTargetField = cbTargetField.Text
        WorkingProfile.cbFloatField = cbFloatField.Text
        WorkingProfile.cbEmptyTextField = cbEmptyTextField.Text
        WorkingProfile.cbEmptyNumberField = cbEmptyNumberField.Text
        WorkingProfile.cbCAMPercField = cbCAMPercField.Text
        WorkingProfile.cbProgressType = cbProgressType.Text
        WorkingProfile.txtThresh_Impact = txtThresh_Impact.Text
        WorkingProfile.txtThresh_Risk = txtThresh_Risk.Text
    End Sub

    ''' <summary>
    ''' LoadProfiles raises bSettingProfile while it refills and selects, so only a user's pick
    ''' renames the working profile and refreshes the controls from it.
    ''' </summary>
    Private Sub cbProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbProfile.SelectedIndexChanged
        If Not bSettingProfile Then
            WorkingProfile.ProfileName = cbProfile.Text
            ShowSettings()
        End If
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnTemplateLoc.Click, btnSaveLoc.Click
        ' One handler serves both Browse buttons: the sender picks which text box gets the folder,
        ' and Cancel leaves the text as it was.
        Dim txtFolder As TextBox = IIf(sender Is btnTemplateLoc, txtTemplateLoc, txtSaveLoc)

        Using dlgFolder As New FolderBrowserDialog()
            dlgFolder.SelectedPath = txtFolder.Text
            If dlgFolder.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = dlgFolder.SelectedPath
        End Using
    End Sub

    ''' <summary>
    ''' A non-numeric threshold makes CopySettings raise, so control jumps to the handler before
    ''' CheckSettings runs; when CheckSettings returns False the controls keep what was typed.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
10:     On Error GoTo Error_Handler
20:     CopySettings()
        'the stored values are shown again, the risk threshold made positive
30:     If WorkingProfile.CheckSettings() Then ShowSettings()
40:     Exit Sub

Error_Handler:
50:     ShowError(Erl(), Err.Number & "-" & Err.Description, "btnSave_Click", "frmSettings", "")
    End Sub

    ''' <summary>
    ''' InputBox returns an empty string both on Cancel and on an empty entry, so either does
    ''' nothing; after saving, LoadProfiles lists the new name and selects the working profile.
    ''' </summary>
    Private Sub btnSaveAs_Click(sender As Object, e As EventArgs) Handles btnSaveAs.Click
10:     On Error GoTo Error_Handler
        Dim sName As String
20:     sName = InputBox("Enter the name of the new profile:", APPTITLE)
30:     If sName <> "" Then
40:         CopySettings()
50:         WorkingProfile.SaveAs(sName)
60:         LoadProfiles(Me)
70:     End If
80:     Exit Sub

Error_Handler:
90:     ShowError(Erl(), Err.Number & "-" & Err.Description, "btnSaveAs_Click", "frmSettings", "")
    End Sub

    ''' <summary>
    ''' The message returned by Delete is shown, then the list and the controls are refilled from
    ''' whatever WorkingProfile holds afterwards.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ShowMessage(WorkingProfile.Delete())
        LoadProfiles(Me)
        ShowSettings()
    End Sub

    Private Sub btnMakeDefault_Click(sender As Object, e As EventArgs) Handles btnMakeDefault.Click
        WorkingProfile.MakeDefault()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Unsaved changes are saved on Yes (the window stays open when the check fails) and dropped on
    ''' No.
    ''' </summary>
    Private Sub frmSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
10:     On Error GoTo Error_Handler
20:     CopySettings()
30:     If WorkingProfile.HasChanged Then
40:         If MsgBox("Do you want to save the changes to this profile?", vbQuestion + vbYesNo, APPTITLE) = vbYes Then
50:             e.Cancel = Not WorkingProfile.CheckSettings()
60:         Else
70:             WorkingProfile.Retrieve()
80:         End If
90:     End If
100:    Exit Sub

' Any error while closing cancels the close, so the window stays open with the edits still on
' screen.
Error_Handler:
110:    e.Cancel = True
120:    ShowError(Erl(), Err.Number & "-" & Err.Description, "frmSettings_FormClosing", "frmSettings", "")
    End Sub

    ''' <summary>
    ''' The main window shows the profile as it now stands: its list, choices and templates.
    ''' </summary>
    Private Sub frmSettings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' OpenForms returns Nothing when no main window is open, and then the refresh is skipped.
        Dim frmM As frmMain = Application.OpenForms("frmMain")
        If frmM IsNot Nothing Then frmM.Load_FormMain_Settings()
    End Sub

End Class
