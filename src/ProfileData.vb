' Keeps one named set of report settings in the current user's registry, with one subkey per
' profile under Profiles and the chosen name stored as DefaultProfile under Options. Assigning
' ProfileName, including from the constructor, reloads every field from that profile's key through
' Retrieve, so any unsaved edits are dropped. Save writes everything back and also makes the
' profile the default. Report options sit in arrays with one row per report type, 0 to 6, and the
' indexed properties use the row picked by optRptType, so that value must be set first. The
' settings setters raise HasChanged when a value differs ignoring case, and CheckSettings
' validates the WorkingProfile instance against objProject before saving it.
Imports Microsoft.Office.Interop
Imports OBTERELCommon.CheckFields
Imports Microsoft.Win32
Imports OBTERELCommon

Public Class ProfileData
    ''' <summary>
    ''' Template folder path; the txtTemplateLoc setter trims one trailing slash, but
    ''' RetrieveSettings loads the stored text as it is.
    ''' </summary>
    Private mvartxtTemplateLoc As String

    ''' <summary>
    ''' Save folder path; it is also the default for fldLookIn in RetrieveExportOptions, so it must
    ''' be loaded before that runs.
    ''' </summary>
    Private mvartxtSVLoc As String

    ''' <summary>
    ''' This and the following field fields hold field names picked for the project; CheckSettings
    ''' turns them into task field constants.
    ''' </summary>
    Private mvarcbMSIDField As String

    Private mvarcbTargetField As String

    Private mvarcbIPTField As String

    Private mvarcbFloatField As String

    Private mvarcbEmptyTextField As String

    Private mvarcbEmptyNumberField As String

    ''' <summary>
    ''' Impact threshold kept as text; txtThresh_Impact converts it with CInt on every read.
    ''' </summary>
    Private mvartxtThreshold As String

    Private mvarcbCamPercField As String

    ''' <summary>
    ''' Risk threshold, also kept as text and converted by txtThresh_Risk on every read.
    ''' </summary>
    Private mvarfldTARThresh As String

    Private mvarcbProgressType As String

    Private mvarfldLADate As String

    ''' <summary>
    ''' Current report type, 0 to 6, which selects the row used by every per-report property; a
    ''' stored -1 is read back as 0.
    ''' </summary>
    Private mvaroptRptType As Integer

    Private mvaroptSA As Integer

    ''' <summary>
    ''' One template name per report type; SaveReportOptions writes a row only when this entry is
    ''' non-empty.
    ''' </summary>
    Private mvarcbTemplate(6) As String

    ''' <summary>
    ''' Sort field by report type (first index 0 to 6) and sort slot (second index 0 to 3);
    ''' mvarcbSortType has the same shape.
    ''' </summary>
    Private mvarcbSortfield(6, 3) As Integer

    Private mvarcbSortType(6, 3) As Integer

    Private mvarcbsortOrder(6) As Integer

    Private mvarSortFieldList(6) As String

    Private mvarchkSubDir As Boolean

    Private mvarfldLookIn As String

    Private mvarProfileName As String

    ''' <summary>
    ''' Set by the settings setters when a value changes ignoring case, and cleared by
    ''' RetrieveSettings and SaveSettings; report and export options never set it.
    ''' </summary>
    Private mvarHasChanged As Boolean

    ''' <summary>
    ''' Holds "Profiles\" plus the name, rebuilt by Retrieve, Save and SaveSettings; the other load
    ''' and save helpers use whatever was built last.
    ''' </summary>
    Private sCurrProfKey As String

    ''' <summary>
    ''' Loads the stored default profile, or "Default Profile" when none is recorded; the
    ''' ProfileName setter then pulls every field from the registry.
    ''' </summary>
    Public Sub New()
        Dim sDefaultProf As String

        sDefaultProf = RegistryManip.GetRegSetting("Options", "DefaultProfile", "")

        If sDefaultProf = "" Then
            ProfileName = "Default Profile"

        Else
            ProfileName = sDefaultProf
        End If
    End Sub

    ''' <summary>
    ''' Repeats the constructor's steps so an existing instance can switch back to the stored
    ''' default, discarding unsaved edits.
    ''' </summary>
    Public Sub GetDefault()
        Dim sDefaultProf As String

        sDefaultProf = RegistryManip.GetRegSetting("Options", "DefaultProfile", "")

        If sDefaultProf = "" Then
            ProfileName = "Default Profile"

        Else
            ProfileName = sDefaultProf
        End If
    End Sub

    ''' <summary>
    ''' Tells whether the current report type and optSA choice need a date, and if so whether
    ''' txtLADate holds one.
    ''' </summary>
    Public Function LADateIsValid() As Boolean
        Dim bValid As Boolean


        ' And binds tighter than Or, so this reads as type 1, or type 0 without optSA = 1. Every
        ' other case needs a date that IsDate accepts.
        If optRptType = 1 Or optRptType = 0 And optSA <> 1 Then
            ' No date is needed here, so an empty or malformed txtLADate still passes.
            bValid = True
        Else
            ' For example optRptType 2 with txtLADate "" gives False.
            bValid = IsDate(txtLADate)
        End If

        Return bValid
    End Function

    ''' <summary>
    ''' Records the current name so the constructor and GetDefault load this profile next time.
    ''' </summary>
    Public Sub MakeDefault()
        RegistryManip.SaveRegSetting("Options", "DefaultProfile", ProfileName)
    End Sub

    ''' <summary>
    ''' Stores the in-memory settings under a new profile name and makes that name the default.
    ''' </summary>
    Public Sub SaveAs(ByVal NewName As String, Optional ByVal SaveNow As Boolean = True)
        Dim oProfilesKey As RegistryKey

        ' The Profiles key must already exist; OpenSubKey returns Nothing when it does not.
        oProfilesKey = Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Profiles", True)

        ' Assigns the field rather than ProfileName, so Retrieve does not run and the current
        ' values are kept for saving under the new name.
        mvarProfileName = NewName

        ' Creates an empty subkey, or opens the existing one if the name is already used; Close
        ' releases the handle at once.
        oProfilesKey.CreateSubKey(NewName).Close()
        oProfilesKey.Close()

        RegistryManip.SaveRegSetting("Options", "DefaultProfile", NewName)

        ' With SaveNow False only the empty key and the default pointer exist until Save is
        ' called.
        If SaveNow = True Then Save()
    End Sub

    ''' <summary>
    ''' Removes the current profile and falls back to "Default Profile", returning a message for the
    ''' user; the default profile itself is never removed.
    ''' </summary>
    Public Function Delete() As String
        Dim objParentKey As RegistryKey

        objParentKey = Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Options", True)

        If ProfileName <> "Default Profile" Then
            RegistryManip.DeleteRegProfile(ProfileName)
            ' Clears the pointer to the deleted profile; MakeDefault below writes it again with
            ' the fallback name.
            objParentKey.DeleteValue("DefaultProfile")
            ' Through the setter this reloads every field from the default profile's key.
            ProfileName = "Default Profile"
            MakeDefault()
            Delete = "Profile Deleted"

        Else
            Delete = "You cannot delete the default profile"
        End If

        ' Reached on both paths, so the Options key handle is released either way.
        objParentKey.Close()
    End Function

    ''' <summary>
    ''' Loads in a fixed order: RetrieveSettings must run before RetrieveExportOptions, whose
    ''' fldLookIn default is the save folder loaded first.
    ''' </summary>
    Public Sub Retrieve()
        sCurrProfKey = "Profiles\" & ProfileName

        RetrieveSettings()
        RetrieveReportOptions()
        RetrieveExportOptions()
    End Sub

    Public Sub RetrieveExportOptions()
        ' With no stored value the look-in folder starts as the save folder.
        mvarfldLookIn = RegistryManip.GetRegSetting(sCurrProfKey, "fldLookIn", mvartxtSVLoc)
        ' A missing value gives 0, which CBool turns into False.
        mvarchkSubDir = CBool(RegistryManip.GetRegSetting(sCurrProfKey, "chkSubDir", 0))
    End Sub

    ''' <summary>
    ''' Loads the report options for all seven report types, whatever optRptType currently is.
    ''' </summary>
    Public Sub RetrieveReportOptions()
        Dim counter As Integer
        Dim SubCtr As Integer

        mvarfldLADate = RegistryManip.GetRegSetting(sCurrProfKey, "fldLADate", "")
        mvaroptRptType = CInt(RegistryManip.GetRegSetting(sCurrProfKey, "optRptType", 0))
        mvaroptSA = CInt(RegistryManip.GetRegSetting(sCurrProfKey, "optSA", 0))

        For counter = 0 To 6
            For SubCtr = 0 To 3
                ' Value names put the report index in front and the slot at the end; report 2,
                ' slot 3 reads "2cbSortfield3". Missing values default to 0.
                mvarcbSortfield(counter, SubCtr) = CInt(RegistryManip.GetRegSetting(sCurrProfKey, counter & "cbSortfield" & SubCtr, 0))
                mvarcbSortType(counter, SubCtr) = CInt(RegistryManip.GetRegSetting(sCurrProfKey, counter & "cbSortType" & SubCtr, 0))
            Next SubCtr

            mvarcbTemplate(counter) = RegistryManip.GetRegSetting(sCurrProfKey, counter & "cbTemplate", "")
            mvarcbsortOrder(counter) = CInt(RegistryManip.GetRegSetting(sCurrProfKey, counter & "cbsortOrder", 0))
            mvarSortFieldList(counter) = RegistryManip.GetRegSetting(sCurrProfKey, counter & "SortFieldList", "")
        Next counter
    End Sub

    Public Sub RetrieveSettings()
        ' Defaults apply only when the profile key has no such value; values read here skip the
        ' setters, so there is no slash trimming and no change flag.
        mvartxtTemplateLoc = RegistryManip.GetRegSetting(sCurrProfKey, "txtTemplateLoc", GetProgFiles() & "\OBTEREL Tools\Task Review 2020\Templates")
        mvartxtSVLoc = RegistryManip.GetRegSetting(sCurrProfKey, "txtSVLoc", My.Computer.FileSystem.SpecialDirectories.MyDocuments)
        mvarcbMSIDField = RegistryManip.GetRegSetting(sCurrProfKey, "cbMSIDField", "")
        mvarcbTargetField = RegistryManip.GetRegSetting(sCurrProfKey, "cbTargetField", "")
        mvarcbIPTField = RegistryManip.GetRegSetting(sCurrProfKey, "cbIPTField", "")
        mvarcbFloatField = RegistryManip.GetRegSetting(sCurrProfKey, "cbFloatField", "")
        mvarcbEmptyTextField = RegistryManip.GetRegSetting(sCurrProfKey, "cbEmptyTextField", "")
        mvarcbEmptyNumberField = RegistryManip.GetRegSetting(sCurrProfKey, "cbEmptyNumberField", "")
        ' Defaults to 0 so the CInt in txtThresh_Impact succeeds on a new profile.
        mvartxtThreshold = RegistryManip.GetRegSetting(sCurrProfKey, "txtThreshold", 0)
        mvarcbCamPercField = RegistryManip.GetRegSetting(sCurrProfKey, "cbCAMPercField", "")
        mvarfldTARThresh = RegistryManip.GetRegSetting(sCurrProfKey, "fldTARThresh", 0)
        mvarcbProgressType = RegistryManip.GetRegSetting(sCurrProfKey, "cbProgressType", "")

        ' A freshly loaded profile counts as unchanged.
        mvarHasChanged = False
    End Sub

    ''' <summary>
    ''' Writes the whole profile under the current name; SaveReportOptions and SaveSettings each
    ''' also mark it as the default.
    ''' </summary>
    Public Sub Save()
        sCurrProfKey = "Profiles\" & ProfileName

        SaveReportOptions()
        SaveSettings()
        saveExportOptions()
    End Sub

    Public Sub saveExportOptions()
        ' Stored under fldLookIn, the name RetrieveExportOptions reads back.
        RegistryManip.SaveRegSetting(sCurrProfKey, "fldLookIn", txtLookIn)
        RegistryManip.SaveRegSetting(sCurrProfKey, "chkSubDir", chkSubDir)
    End Sub

    Public Sub SaveReportOptions()
        Dim counter As Integer
        Dim SubCtr As Integer

        RegistryManip.SaveRegSetting(sCurrProfKey, "fldLADate", txtLADate)

        'Save Report Options
        RegistryManip.SaveRegSetting(sCurrProfKey, "optRptType", optRptType)
        ' Written from the field; optRptType above goes through its getter, so a -1 is saved as 0.
        RegistryManip.SaveRegSetting(sCurrProfKey, "optSA", mvaroptSA)

        ' Rows whose template is empty are skipped, so values stored earlier for that report type
        ' stay in the registry and come back on the next Retrieve.
        For counter = 0 To 6
            If mvarcbTemplate(counter) <> "" Then
                RegistryManip.SaveRegSetting(sCurrProfKey, counter & "cbTemplate", mvarcbTemplate(counter))
                RegistryManip.SaveRegSetting(sCurrProfKey, counter & "cbsortOrder", mvarcbsortOrder(counter))
                RegistryManip.SaveRegSetting(sCurrProfKey, counter & "SortFieldList", mvarSortFieldList(counter))

                For SubCtr = 0 To 3
                    RegistryManip.SaveRegSetting(sCurrProfKey, counter & "cbSortfield" & SubCtr, mvarcbSortfield(counter, SubCtr))
                    RegistryManip.SaveRegSetting(sCurrProfKey, counter & "cbSortType" & SubCtr, mvarcbSortType(counter, SubCtr))
                Next SubCtr
            End If
        Next counter

        MakeDefault()
    End Sub

    ''' <summary>
    ''' Rebuilds the key path itself so that CheckSettings can call it on its own.
    ''' </summary>
    Public Sub SaveSettings()
        sCurrProfKey = "Profiles\" & ProfileName

        ' Reads through the getters, so the trimmed paths and the CInt-converted thresholds are
        ' what get written.
        RegistryManip.SaveRegSetting(sCurrProfKey, "txtTemplateLoc", txtTemplateLoc)
        RegistryManip.SaveRegSetting(sCurrProfKey, "txtSVLoc", txtSaveLoc)
        RegistryManip.SaveRegSetting(sCurrProfKey, "cbMSIDField", cbMSIDField)
        RegistryManip.SaveRegSetting(sCurrProfKey, "cbTargetField", cbTargetField)
        RegistryManip.SaveRegSetting(sCurrProfKey, "cbIPTField", cbIPTField)
        RegistryManip.SaveRegSetting(sCurrProfKey, "cbFloatField", cbFloatField)
        RegistryManip.SaveRegSetting(sCurrProfKey, "cbEmptyTextField", cbEmptyTextField)
        RegistryManip.SaveRegSetting(sCurrProfKey, "cbEmptyNumberField", cbEmptyNumberField)
        RegistryManip.SaveRegSetting(sCurrProfKey, "cbCAMPercField", cbCAMPercField)
        ' The impact threshold goes to "txtThreshold" and the risk threshold to "fldTARThresh",
        ' the names RetrieveSettings reads.
        RegistryManip.SaveRegSetting(sCurrProfKey, "txtThreshold", txtThresh_Impact)
        RegistryManip.SaveRegSetting(sCurrProfKey, "fldTARThresh", txtThresh_Risk)
        RegistryManip.SaveRegSetting(sCurrProfKey, "cbProgressType", cbProgressType)

        MakeDefault()
        ' Saving clears HasChanged.
        mvarHasChanged = False
    End Sub

    ''' <summary>
    ''' Validates the settings in WorkingProfile, copies them into shared variables, resolves each
    ''' chosen field name to its task field constant in objProject, then saves. Each failed check
    ''' appends a line starting with vbCr to outMsg, so ShowMessage shows every problem at once and
    ''' the result is False; outMsg starts as Nothing, which VB compares equal to "". Both folders
    ''' must exist and be non-empty, the risk threshold is stored as its absolute value (-5 becomes
    ''' 5), and DupFieldCk receives the seven fields in slots 1 to 7. "Phy % Complete" is looked up
    ''' as "PhysicalPercentComplete".
    ''' </summary>
    Public Function CheckSettings() As Boolean
10:     Dim outMsg As String
20:     Dim sDupCk As String
30:     Dim FieldName(7) As String
40:     On Error GoTo L0
50:     If IO.Directory.Exists(WorkingProfile.txtTemplateLoc) = True _
                    And WorkingProfile.txtTemplateLoc <> "" Then
60:         sTemplateLocation = WorkingProfile.txtTemplateLoc
70:     Else
80:         outMsg = outMsg & vbCr & "-- The Milestones Professional template location entered is not valid"
90:     End If
100:    If IO.Directory.Exists(WorkingProfile.txtSaveLoc) = True _
                    And WorkingProfile.txtSaveLoc <> "" Then
110:        sSaveLocation = WorkingProfile.txtSaveLoc
120:    Else
130:        outMsg = outMsg & vbCr & "-- The save location entered is not valid"
140:    End If
150:    sMSIDField = WorkingProfile.cbMSIDField
160:    sTargetField = WorkingProfile.cbTargetField
170:    sIPTField = WorkingProfile.cbIPTField
180:    If sMSIDField = "" Then
190:        outMsg = outMsg & vbCr & "-- Field identifying the milestone is invalid"
200:    End If
210:    If sTargetField = "" Then
220:        outMsg = outMsg & vbCr & "-- Target Date field for the milestone is invalid"
230:    End If
240:    If sIPTField = "" Then
250:        outMsg = outMsg & vbCr & "-- IPT or Organization field is invalid"
260:    End If
270:    iPMThreshold = WorkingProfile.txtThresh_Impact
280:    If IsNumeric(iPMThreshold) = False Then
290:        outMsg = outMsg & vbCr & "-- Program milestone impact threshold must be an integer"
300:    End If
310:    sTARThresh = WorkingProfile.txtThresh_Risk
320:    If IsNumeric(sTARThresh) = False Then
330:        outMsg = outMsg & vbCr & "-- You must enter a threshold for the Tasks at Risk"
340:    Else
350:        sTARThresh = Math.Abs(CInt(sTARThresh))
360:    End If
370:    sCAMPercField = WorkingProfile.cbCAMPercField
380:    If sCAMPercField = "" Then
390:        outMsg = outMsg & vbCr & "-- You must identify the CAM % Complete field for the Tasks at Risk"
400:    End If
410:    sProgressType = WorkingProfile.cbProgressType
420:    If sProgressType = "" Then
430:        outMsg = outMsg & vbCr & "-- You must select the progress method to use"
440:    Else
450:        WorkingProfile.cbProgressType = sProgressType
460:    End If
470:    sEmptyTextField = WorkingProfile.cbEmptyTextField
480:    If sEmptyTextField = "" Then
490:        outMsg = outMsg & vbCr & "-- You must select a text field to store hand-off's"
500:    Else
510:        objProject.CustomFieldProperties(objProject.FieldNameToFieldConstant(sEmptyTextField, MSProject.PjFieldType.pjTask))
520:    End If
530:    sEmptyNumberField = WorkingProfile.cbEmptyNumberField
540:    If sEmptyNumberField = "" Then
550:        outMsg = outMsg & vbCr & "-- You must select a number field NOT used in your project"
560:    Else
570:        objProject.CustomFieldProperties(objProject.FieldNameToFieldConstant(sEmptyNumberField, MSProject.PjFieldType.pjTask))
580:    End If
590:    sFloatField = WorkingProfile.cbFloatField
600:    If sFloatField = "" Then
610:        outMsg = outMsg & vbCr & "-- Text field to store calculated float is invalid"
620:    Else
630:        objProject.CustomFieldProperties(objProject.FieldNameToFieldConstant(sFloatField, MSProject.PjFieldType.pjTask))
640:    End If
650:    FieldName(1) = sMSIDField
660:    FieldName(2) = sTargetField
670:    FieldName(3) = sIPTField
680:    FieldName(4) = sEmptyNumberField
690:    FieldName(5) = sEmptyTextField
700:    FieldName(6) = sCAMPercField
710:    FieldName(7) = sFloatField
720:    sDupCk = DupFieldCk(FieldName)
730:    If sDupCk <> "" Then
740:        outMsg = outMsg & vbCr & sDupCk
750:    End If
760:    If outMsg = "" Then
770:        iIPTFieldID = objProject.FieldNameToFieldConstant(sIPTField, MSProject.PjFieldType.pjTask)
780:        iMSIDFieldID = objProject.FieldNameToFieldConstant(sMSIDField, MSProject.PjFieldType.pjTask)
790:        iEmptyTextFieldID = objProject.FieldNameToFieldConstant(sEmptyTextField, MSProject.PjFieldType.pjTask)
800:        iFloatFieldID = objProject.FieldNameToFieldConstant(sFloatField, MSProject.PjFieldType.pjTask)
810:        iEmptyNumberFieldID = objProject.FieldNameToFieldConstant(sEmptyNumberField, MSProject.PjFieldType.pjTask)
820:        If sCAMPercField = "Phy % Complete" Then
830:            iCAMPercFieldID = objProject.FieldNameToFieldConstant("PhysicalPercentComplete", MSProject.PjFieldType.pjTask)
840:        Else
850:            iCAMPercFieldID = objProject.FieldNameToFieldConstant(sCAMPercField, MSProject.PjFieldType.pjTask)
860:        End If
870:        WorkingProfile.cbMSIDField = sMSIDField
880:        WorkingProfile.cbTargetField = sTargetField
890:        WorkingProfile.cbIPTField = sIPTField
900:        WorkingProfile.txtThresh_Impact = iPMThreshold
910:        WorkingProfile.txtThresh_Risk = sTARThresh
920:        WorkingProfile.cbEmptyNumberField = sEmptyNumberField
930:        WorkingProfile.cbEmptyTextField = sEmptyTextField
940:        WorkingProfile.cbCAMPercField = sCAMPercField
950:        WorkingProfile.cbFloatField = sFloatField
960:    End If
970:    If outMsg = "" Then
980:        CheckSettings = True
990:        WorkingProfile.SaveSettings()
1000:   Else
1010:       ShowMessage(outMsg)
1020:       CheckSettings = False
1030:   End If
1040:   On Error GoTo 0
1050:   Exit Function
' Any runtime error lands here, including ones raised by the objProject calls made on the chosen
' text, number and float fields. Erl supplies the numeric label of the failing statement to
' ShowError, and the function returns whatever result was already assigned, which is False if none
' was.
L0:
1060:   ShowError(Erl(), Err().Number & "-" & Err().Description, "Check_Settings", "frmSettings", "")
    End Function

    ''' <summary>
    ''' Setting the name reloads every field from that profile's key, even when the name is
    ''' unchanged, so unsaved edits are lost; SaveAs assigns the field directly to avoid this.
    ''' </summary>
    Public Property ProfileName() As String
        Get
            ProfileName = mvarProfileName
        End Get
        Set(ByVal value As String)
            mvarProfileName = value
            Retrieve()
        End Set
    End Property

    ''' <summary>
    ''' True once a settings setter has received a value that differs ignoring case, until the next
    ''' RetrieveSettings or SaveSettings.
    ''' </summary>
    Public ReadOnly Property HasChanged() As Boolean
        Get
            HasChanged = mvarHasChanged
        End Get
    End Property

    ''' <summary>
    ''' Like cbSortOrder, cbTemplate, cbSortType and cbSortField, this uses the row chosen by
    ''' optRptType, so set the report type before reading or writing.
    ''' </summary>
    Public Property SortFieldList() As String
        Get
            SortFieldList = mvarSortFieldList(optRptType)
        End Get
        Set(ByVal value As String)
            mvarSortFieldList(optRptType) = value
        End Set
    End Property

    Public Property cbProgressType() As String
        Get
            cbProgressType = mvarcbProgressType
        End Get
        Set(ByVal value As String)

            ' The comparison ignores case, so a change of letter case alone does not set
            ' HasChanged, though the new text is still stored.
            If StrComp(value, mvarcbProgressType, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvarcbProgressType = value
        End Set
    End Property

    Public Property cbSortOrder() As Integer
        Get
            cbSortOrder = mvarcbsortOrder(optRptType)
        End Get
        Set(ByVal value As Integer)
            mvarcbsortOrder(optRptType) = value
        End Set
    End Property

    ''' <summary>
    ''' This is the default property, so profile(i) means cbSortType(i); CurrentSortOpt must be 0 to
    ''' 3 and optRptType 0 to 6, or the array access throws.
    ''' </summary>
    Default Public Property cbSortType(ByVal CurrentSortOpt As Integer) As Integer
        Get
            cbSortType = mvarcbSortType(optRptType, CurrentSortOpt)
        End Get
        Set(ByVal value As Integer)
            mvarcbSortType(optRptType, CurrentSortOpt) = value
        End Set
    End Property

    Public Property cbTemplate() As String
        Get
            'Record name of template to use
            cbTemplate = mvarcbTemplate(optRptType)
        End Get
        Set(ByVal value As String)
            mvarcbTemplate(optRptType) = value
        End Set
    End Property

    Public Property cbSortField(ByVal CurrentSortOpt As Integer) As Integer
        Get
            cbSortField = mvarcbSortfield(optRptType, CurrentSortOpt)
        End Get
        Set(ByVal value As Integer)
            mvarcbSortfield(optRptType, CurrentSortOpt) = value
        End Set
    End Property

    Public Property optSA() As Integer
        Get
            optSA = mvaroptSA
        End Get
        Set(ByVal value As Integer)
            mvaroptSA = value
        End Set
    End Property

    Public Property optRptType() As Integer
        Get
            ' A stored -1 is turned into 0 and kept, so the row lookups never use index -1.
            If mvaroptRptType = -1 Then mvaroptRptType = 0
            optRptType = mvaroptRptType
        End Get
        Set(ByVal value As Integer)
            mvaroptRptType = value
        End Set
    End Property

    Public Property txtLADate() As String
        Get
            txtLADate = mvarfldLADate
        End Get
        Set(ByVal value As String)
            mvarfldLADate = value
        End Set
    End Property

    Public Property txtThresh_Risk() As Integer
        Get
            'Records threshold to be used to identify a task at risk
            txtThresh_Risk = CInt(mvarfldTARThresh)
        End Get
        Set(ByVal value As Integer)

            ' The Integer is turned into text for the comparison, so a stored "5" and a new 5
            ' match and HasChanged stays as it was.
            If StrComp(value, mvarfldTARThresh, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvarfldTARThresh = value
        End Set
    End Property


    Public Property cbCAMPercField() As String
        Get
            'default field for Physical % Complete
            cbCAMPercField = mvarcbCamPercField
        End Get
        Set(ByVal value As String)

            If StrComp(value, mvarcbCamPercField, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvarcbCamPercField = value
        End Set
    End Property

    Public Property txtThresh_Impact() As Integer
        Get
            'threshold to be used to determine program milestone impact
            txtThresh_Impact = CInt(mvartxtThreshold)
        End Get
        Set(ByVal value As Integer)

            ' Same text comparison as txtThresh_Risk; a stored "0" and a new 0 leave HasChanged
            ' untouched.
            If StrComp(value, mvartxtThreshold, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvartxtThreshold = value
        End Set
    End Property

    Public Property cbEmptyNumberField() As String
        Get
            cbEmptyNumberField = mvarcbEmptyNumberField
        End Get
        Set(ByVal value As String)

            If StrComp(value, mvarcbEmptyNumberField, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvarcbEmptyNumberField = value
        End Set
    End Property

    Public Property cbEmptyTextField() As String
        Get
            'Identifies the field used to store hand-off information
            cbEmptyTextField = mvarcbEmptyTextField
        End Get
        Set(ByVal value As String)

            If StrComp(value, mvarcbEmptyTextField, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvarcbEmptyTextField = value
        End Set
    End Property

    Public Property cbFloatField() As String
        Get
            'store float value to a text field
            cbFloatField = mvarcbFloatField
        End Get
        Set(ByVal value As String)

            If StrComp(value, mvarcbFloatField, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvarcbFloatField = value
        End Set
    End Property

    Public Property cbIPTField() As String
        Get
            'text field containing the IPT field code
            cbIPTField = mvarcbIPTField
        End Get
        Set(ByVal value As String)

            If StrComp(value, mvarcbIPTField, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvarcbIPTField = value
        End Set
    End Property

    Public Property cbTargetField() As String
        Get
            'Default Target Date field to be used in the report(s)
            cbTargetField = mvarcbTargetField
        End Get
        Set(ByVal value As String)

            If StrComp(value, mvarcbTargetField, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvarcbTargetField = value
        End Set
    End Property

    Public Property cbMSIDField() As String
        Get
            'Text field used to display milestone IDs
            cbMSIDField = mvarcbMSIDField
        End Get
        Set(ByVal value As String)

            If StrComp(value, mvarcbMSIDField, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvarcbMSIDField = value
        End Set
    End Property

    Public Property txtSaveLoc() As String
        Get
            'Default location for where to save reports.
            txtSaveLoc = mvartxtSVLoc
        End Get
        Set(ByVal value As String)
            Dim fChar As String

            ' The comparison runs before trimming, so replacing "C:\Reports" with "C:\Reports\"
            ' sets HasChanged although the stored path ends up the same.
            If StrComp(value, mvartxtSVLoc, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvartxtSVLoc = value
            fChar = Right(mvartxtSVLoc, 1)

            ' Only one trailing slash is removed: "C:\Reports\\" becomes "C:\Reports\"; an empty
            ' value has no last character and stays empty.
            If fChar = "\" Or fChar = "/" Then
                mvartxtSVLoc = Left(mvartxtSVLoc, Len(mvartxtSVLoc) - 1)
            End If
        End Set
    End Property

    Public Property txtTemplateLoc() As String
        Get
            'Path to Milestone Templates
            txtTemplateLoc = mvartxtTemplateLoc
        End Get
        Set(ByVal value As String)
            Dim fChar As String

            If StrComp(value, mvartxtTemplateLoc, CompareMethod.Text) <> 0 Then
                mvarHasChanged = True
            End If

            mvartxtTemplateLoc = value
            fChar = Right(mvartxtTemplateLoc, 1)

            ' Same single-slash trim as txtSaveLoc, so CheckSettings and the saved profile see the
            ' path without a trailing separator.
            If fChar = "\" Or fChar = "/" Then
                mvartxtTemplateLoc = Left(mvartxtTemplateLoc, Len(mvartxtTemplateLoc) - 1)
            End If
        End Set
    End Property

    Public Property txtLookIn() As String
        Get
            txtLookIn = mvarfldLookIn
        End Get
        Set(ByVal value As String)
            ' Export options have no change tracking; they reach the registry only through
            ' saveExportOptions.
            mvarfldLookIn = value
        End Set
    End Property

    Public Property chkSubDir() As Boolean
        Get
            chkSubDir = mvarchkSubDir
        End Get
        Set(ByVal value As Boolean)
            ' Saved under chkSubDir and read back through CBool, so a missing value means False.
            mvarchkSubDir = value
        End Set
    End Property

End Class
