Imports Microsoft.Office.Interop

''' <summary>
''' Values shared by the windows and ProfileData for one run of the add-in.
''' </summary>
Public Module Globals
    Public Const APPTITLE As String = "OBTEREL Task Review 2020"

    Public objProject As MSProject.Application
    Public WorkingProfile As ProfileData
    ''' <summary>Rows 1 to 20: the template's column tag, "standard" or "custom", and the Project field ID.</summary>
    Public vColumns(,) As Object

    Public sMilesVersion As String
    Public sMilesTemplate As String
    Public sReportName As String
    Public sLADate As String
    Public iOptRptType As Integer
    Public bMilesInstalled As Boolean
    Public sUpdatePage As String = ""
    Public sCurrentProfile As String
    Public bProductUpdate As Boolean
    Public bSettingProfile As Boolean

    'Settings checked by ProfileData.CheckSettings
    Public sTemplateLocation As String
    Public sSaveLocation As String
    Public sMSIDField As String
    Public sTargetField As String
    Public sIPTField As String
    Public iPMThreshold As Integer
    Public sTARThresh As String
    Public sCAMPercField As String
    Public sProgressType As String
    Public sEmptyTextField As String
    Public sEmptyNumberField As String
    Public sFloatField As String
    Public iIPTFieldID As Integer
    Public iMSIDFieldID As Integer
    Public iEmptyTextFieldID As Integer
    Public iFloatFieldID As Integer
    Public iEmptyNumberFieldID As Integer
    Public iCAMPercFieldID As Integer

    Public Sub ShowMessage(ByVal sMessage As String)
        MsgBox(sMessage, MsgBoxStyle.OkOnly, APPTITLE)
    End Sub

    Public Sub ShowError(ByVal iLine As Integer, ByVal sError As String, ByVal sProcedure As String, ByVal sModule As String, ByVal sExtra As String)
        MsgBox("An error occurred in " & sModule & "." & sProcedure & " at line " & iLine & ":" & vbNewLine & sError & IIf(sExtra = "", "", vbNewLine & sExtra), MsgBoxStyle.Critical, APPTITLE)
    End Sub

    ''' <summary>
    ''' Fills the form's cbProfile with the stored profiles and selects the working one.
    ''' </summary>
    Public Sub LoadProfiles(ByVal frm As Form)
        Dim cbProfile As ComboBox = CType(frm.Controls.Find("cbProfile", True)(0), ComboBox)
        Dim rkProfiles As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Profiles")

        bSettingProfile = True
        cbProfile.Items.Clear()
        If rkProfiles IsNot Nothing Then
            For Each sName As String In rkProfiles.GetSubKeyNames()
                ' Mono's registry keeps key names in lower case: the names the add-in knows get their case back.
                For Each sKnown As String In {WorkingProfile.ProfileName, "Default Profile"}
                    If String.Equals(sName, sKnown, StringComparison.OrdinalIgnoreCase) Then sName = sKnown
                Next
                cbProfile.Items.Add(sName)
            Next
            rkProfiles.Close()
        End If
        cbProfile.SelectedItem = WorkingProfile.ProfileName
        bSettingProfile = False
    End Sub

    ''' <summary>
    ''' Shows the form modally, centred over the window that opened it.
    ''' </summary>
    Public Sub ShowAndPositionForm(ByVal frm As Form)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog(Form.ActiveForm)
    End Sub

    ''' <summary>
    ''' Project disables its commands while a cell is being edited.
    ''' </summary>
    Public Function InEditMode() As Boolean
        Return Not objProject.CommandBars.GetEnabledMso("FileNew")
    End Function

    ''' <summary>
    ''' Project's field constant for a template column tag, or 0 when Project knows no such field.
    ''' </summary>
    Public Function Get_MSP_FIELDID(ByVal sColumnTag As String) As Integer
        On Error GoTo Not_Found
        Return objProject.FieldNameToFieldConstant(sColumnTag, MSProject.PjFieldType.pjTask)
Not_Found:
        Return 0
    End Function

    ''' <summary>
    ''' The Program Files folder, the x86 one where it exists.
    ''' </summary>
    Public Function GetProgFiles() As String
        GetProgFiles = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86)
        If GetProgFiles = "" Then GetProgFiles = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
    End Function

End Module
