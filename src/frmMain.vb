' Lets the user pick a report type, a look-ahead date, a chart template and up to three sort keys,
' keeps those choices in WorkingProfile, and on Run scans the active Microsoft Project schedule to
' build a chart in the Milestones application. Load and profile changes go through
' Load_FormMain_Settings, which restores saved choices, seeds registry defaults, fills the
' template and sort lists through Populate_Template_Options and checks for Milestones in the
' registry. Each report-type radio button routes its choice through SetReportType, which saves it
' and reloads the template options. GetandCheck_Template_Fields reads the template's twenty
' columns into the shared vColumns array, and btnRun_Click relies on that array to fill every
' chart row.
Imports Microsoft.Office.Interop.MSProject
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.AccessControl
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmMain
    ''' <summary>
    ''' Set True by Load_FormMain_Settings and cleared on the next activation; no branch in this
    ''' class acts on its value.
    ''' </summary>
    Dim bFromLoad As Boolean

    ''' <summary>
    ''' Looked for in the folder of the add-in assembly by the Documentation menu item.
    ''' </summary>
    Private Const USERGUIDEFILENAME As String = "Task Review 2020 Help Documentation.pdf"

    Public AppInstance As Object

    Public Sub New()
        InitializeComponent()
        ' btnRun_Click carries no Handles clause, so this line is the only link between the Run
        ' button and its handler; without it the button does nothing.
        AddHandler btnRun.Click, AddressOf btnRun_Click
    End Sub

    ''' <summary>
    ''' Returns the Tag of the checked top-level report option as the report number, or -1 when
    ''' nothing is checked. Tags are strings and are converted implicitly to the Integer result.
    ''' This function has no error handler, so a conversion failure surfaces in the caller's
    ''' handler.
    ''' </summary>
    Private Function GetSelectedReport() As Integer
        Dim ctl As Control = Nothing
        Dim rbtn As RadioButton

        ' -1 is the "nothing chosen" value that btnRun_Click tests before doing any work.
        GetSelectedReport = -1

        ' Only direct children of grpReportType are visited; the two Slipped Activities
        ' sub-options sit in grpSubSlippedAct and are read by name below, not through this loop.
        For Each ctl In grpReportType.Controls
            ' The name prefix keeps labels and other controls out, so the CType below only meets
            ' controls named as radio buttons.
            If Microsoft.VisualBasic.Left(ctl.Name, 4) = "rbtn" Then
                rbtn = CType(ctl, RadioButton)
                'if statement to loop for group box because statement date and look ahead are included in it

                If rbtn.Checked Then
                    ' A tag of "0" marks the option whose real choice is one of the two
                    ' sub-options, so the sub-option's tag is returned instead; if neither
                    ' sub-option is checked the result stays unchanged.
                    If rbtn.Tag = "0" Then
                        If rbtnStatDate.Checked Then
                            GetSelectedReport = rbtnStatDate.Tag
                        ElseIf rbtnIncLA.Checked Then
                            GetSelectedReport = rbtnIncLA.Tag
                        End If
                    Else
                        GetSelectedReport = rbtn.Tag
                    End If
                End If
            End If
        Next
    End Function

    Private Sub txtLADate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLADate.TextChanged
        ' Captions follow every keystroke, so a partly typed date shows the placeholders until
        ' IsDate accepts the text.
        UpdateDateControlText()
    End Sub

    ''' <summary>
    ''' Rebuilds the captions of the five date-dependent options from two inputs: the active
    ''' project's status date, formatted M/d/yy, and the look-ahead text exactly as typed. With no
    ''' project open the status date reads "NA"; when the text is not a date, every look-ahead
    ''' caption shows "xx/xx/xxxx". The captions are display only; btnRun_Click reads both dates
    ''' again itself.
    ''' </summary>
    Private Sub UpdateDateControlText()
10:     On Error GoTo Error_Handler

20:     If objProject.Projects.Count > 0 Then
30:         rbtnStatDate.Text = "From Status Date of " & Format(objProject.ActiveProject.StatusDate, "M/d/yy")
40:     Else
50:         rbtnStatDate.Text = "From Status Date of NA"
60:     End If

70:     If IsDate(txtLADate.Text) Then
80:         rbtnIncLA.Text = "Include Look Ahead to " & txtLADate.Text
90:         rbtnInterfaces.Text = "Interfaces to " & txtLADate.Text
100:        rbtnCompActs.Text = "Completed Activities from " & txtLADate.Text
110:        If objProject.Projects.Count > 0 Then
120:            rbtnLookAhead.Text = "Look Ahead from Status Date of " & Format(objProject.ActiveProject.StatusDate, "M/d/yy") & " to " & txtLADate.Text
130:        Else
140:            rbtnLookAhead.Text = "Look Ahead from Status Date of NA to " & txtLADate.Text
150:        End If
160:    Else
170:        rbtnIncLA.Text = "Include Look Ahead to xx/xx/xxxx"
180:        rbtnInterfaces.Text = "Interfaces to xx/xx/xxxx"
190:        rbtnCompActs.Text = "Completed Activities from xx/xx/xxxx"
200:        If objProject.Projects.Count > 0 Then
210:            rbtnLookAhead.Text = "Look Ahead from Status Date of " & Format(objProject.ActiveProject.StatusDate, "M/d/yy") & " to xx/xx/xxxx"
220:        Else
230:            rbtnLookAhead.Text = "Look Ahead from Status Date of NA to xx/xx/xxxx"
240:        End If
250:    End If

260:    On Error GoTo 0
270:    Exit Sub

' Erl() returns the label of the last numbered statement reached, so ShowError can say which step
' failed; the labels have to stay on the statements for that to work.
Error_Handler:
280:    ShowError(Erl(), Err.Number & "-" & Err.Description, "UpdateDateControlText", "frmMain", "")
    End Sub

    ''' <summary>
    ''' Runs every time the form becomes active, not only once: it attaches to Project when
    ''' objProject is still unset, clears bFromLoad and calls LoadProfiles again on each activation.
    ''' </summary>
    Private Sub Form_Activate() Handles MyBase.Activated
10:     On Error GoTo Error_Handler

        'in Debug mode launched from settings screen - Activate is called when set to invisible
        'which causes a caught fault error to occur in main mode no set is required when in main
20:     If objProject Is Nothing Then
            ' GetActiveObject binds to an already running Project instance and starts none; with
            ' no instance running it raises an error that lands in Error_Handler.
            objProject = Marshal.GetActiveObject("MSProject.Application")
        End If

30:     If bFromLoad = True Then
40:         bFromLoad = False
            'Code moved to frmBase
50:     End If
60:     LoadProfiles(Me)
70:     On Error GoTo 0
80:     Exit Sub

Error_Handler:
90:     ShowError(Erl(), Err.Number & "-" & Err.Description, "Form_Activate", "frmMain", "")
    End Sub

    ''' <summary>
    ''' Edit mode is tested before the task count is read; if reading ActiveProject.Tasks fails, the
    ''' handler runs and Load_FormMain_Settings is skipped. Otherwise settings load even when Run is
    ''' disabled, so the form still shows the saved choices. The update menu item is enabled only
    ''' when sUpdatePage is not empty.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
10:     On Error GoTo Error_Handler

20:     If InEditMode() Then
30:         ShowMessage("This tool cannot be utilized while Microsoft project is in edit mode.")
40:         btnRun.Enabled = False
50:     ElseIf objProject.ActiveProject.Tasks.Count < 1 Then
60:         ShowMessage("This tool cannot be utilized without a valid schedule loaded.")
70:         btnRun.Enabled = False
80:     Else
90:         btnRun.Enabled = True
100:    End If

110:    Load_FormMain_Settings()

120:    DownloadUpdateToolStripMenuItem.Enabled = sUpdatePage <> ""

130:    Refresh()

140:    Exit Sub

Error_Handler:
150:    ShowError(Erl(), Err.Number & "-" & Err.Description, "Form_Load", "frmMain", "")
    End Sub

    ''' <summary>
    ''' Restores the window from WorkingProfile: the look-ahead date only when it parses as a date,
    ''' then the report type by checking the radio button whose Tag equals the saved number,
    ''' searching both group boxes and also checking rbtnSlippedActs when the match is a sub-option.
    ''' Checking a button whose state changes fires its CheckedChanged handler, which saves the type
    ''' and reloads the template lists. It then fills the template and sort lists, records in
    ''' bMilesInstalled whether Milestones is usable (btnRun_Click checks it later), and refreshes
    ''' the captions.
    ''' </summary>
    Public Sub Load_FormMain_Settings()
10:     On Error GoTo Error_Handler

20:     Dim ctl As Control = Nothing
30:     Dim rbtn As RadioButton

        'Moved to frmBase
40:     LoadProfiles(Me)

50:     bFromLoad = True
60:     If GetRegSetting("Options", "0to10MonthBuffer", "") = "" Then
            ' Each of the four defaults is written only when GetRegSetting returns its fallback
            ' for that name, so values already set survive every reload.
            SaveRegSetting("Options", "0to10MonthBuffer", 2)
        End If
70:     If GetRegSetting("Options", "10to20MonthBuffer", "") = "" Then
            SaveRegSetting("Options", "10to20MonthBuffer", 4)
        End If
80:     If GetRegSetting("Options", "20to30MonthBuffer", "") = "" Then
            SaveRegSetting("Options", "20to30MonthBuffer", 6)
        End If
90:     If GetRegSetting("Options", "30plusMonthBuffer", "") = "" Then
            SaveRegSetting("Options", "30plusMonthBuffer", 7)
        End If

        'get last look ahead date
100:    sLADate = WorkingProfile.txtLADate
110:    If IsDate(sLADate) Then
120:        txtLADate.Text = sLADate
130:    Else
140:        txtLADate.Text = ""
150:    End If

        'get last report type selection
160:    iOptRptType = WorkingProfile.optRptType

        'mark selected report type; the Slipped Activities sub-options sit in their own group box
170:    For Each ctl In grpReportType.Controls.Cast(Of Control).Concat(grpSubSlippedAct.Controls.Cast(Of Control))
180:        If Microsoft.VisualBasic.Left(ctl.Name, 4) = "rbtn" AndAlso CInt(ctl.Tag) = iOptRptType Then
190:            rbtn = CType(ctl, RadioButton)
195:            If rbtn.Parent Is grpSubSlippedAct Then rbtnSlippedActs.Checked = True
200:            rbtn.Checked = True
210:        End If
220:    Next

230:    Populate_Template_Options()

240:    If isMilesProInstalled() = False Then
250:        ShowMessage("Milestones Professional was not detected. Milestones must be installed to create charts.")
260:        bMilesInstalled = False
270:    Else
280:        bMilesInstalled = True
290:        If sMilesVersion = "TOO OLD" Then
300:            ShowMessage("Milestones Professional version 2006 or later is required.")
310:            bMilesInstalled = False
320:        End If
330:    End If

340:    UpdateDateControlText()

350:    Exit Sub

' Failures are reported and swallowed, so the form stays open with whatever was restored before
' the error.
Error_Handler:
360:    ShowError(Erl(), Err.Number & "-" & Err.Description, "Load_FormMain_Settings", "frmMain", "")
    End Sub

    ''' <summary>
    ''' Walks every subkey name under HKLM\Software\Classes. A key named "milestones" in any letter
    ''' case marks the application as installed, and each recognised file-extension key stores its
    ''' name in sMilesVersion, so the last match in enumeration order wins. When it is not installed
    ''' the function returns False and sMilesVersion stays "NA".
    ''' </summary>
    Private Function isMilesProInstalled() As Boolean
        ' Opened read-only; the handle is closed once the scan finishes.
        Dim rkClasses As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Classes")

        '10/9/13 - This function was failing on some systems. It was modified to
        'reflect the version number of Milestone Prof.
        isMilesProInstalled = False
        ' Reset on each call so a version found by an earlier scan is never reused.
        sMilesVersion = "NA"
        ' The loop never stops early, because the version keys can appear anywhere in the
        ' enumeration.
        For Each s In rkClasses.GetSubKeyNames

            ' LCase makes the match case-insensitive; the flag only ever goes from False to True.
            If LCase(s) = "milestones" Then
                isMilesProInstalled = True
            End If

            '10/8/13 - This was needed because the version of miles installed for testing
            'had a "days version" which held a newer file structure but was still using 7.8d
            'installation code.
            Select Case s.ToLower
                ' Each listed extension becomes the version string itself; any other key leaves
                ' sMilesVersion as it was.
                Case ".mlh" 'Milestones 7.9K for Windows, Service Release 5, Build 63 (8/23/2007)
                    sMilesVersion = s.ToLower
                Case ".mlg" 'Milestones 7.9H for Windows, Build 2 (6/28/2007)
                    sMilesVersion = s.ToLower
                Case ".mlf" 'Milestones 7.9E for Windows, Build 4
                    sMilesVersion = s.ToLower
                Case ".mle" 'Milestones 7.9E for Windows
                    sMilesVersion = s.ToLower
                Case ".mld" 'Milestones 7.9D for Windows
                    sMilesVersion = s.ToLower
                Case ".mlb" 'Milestones 7.8d for Windows [8/7/2003]
                    sMilesVersion = s.ToLower
                Case Else
            End Select
        Next

        rkClasses.Close()

        ' Installed but with none of the listed extensions counts as too old; the function still
        ' returns True, so the caller tells the user the version is too old.
        If isMilesProInstalled = True And sMilesVersion = "NA" Then
            sMilesVersion = "TOO OLD"
        End If
    End Function

''' <summary>
''' Fills cbTemplate with the .MTP file names from the profile's template folder, without the
''' extension, under a placeholder first item, and restores the saved template name. It then fills
''' the three sort-field boxes from WorkingProfile.SortFieldList, a "^"-separated list that
''' GetandCheck_Template_Fields writes with "None" first, and restores the saved indices for sort
''' fields, sort types and sort order. With no saved list every sort box holds only "None". If the
''' folder does not exist, the template list is left as it was.
''' </summary>
Public Sub Populate_Template_Options()
100:    On Error GoTo Error_Handler

        Dim iCntr As Integer
110:    Dim sTemplateFileDir As String = WorkingProfile.txtTemplateLoc
        Dim sFileName As String
        ' While the saved template name is applied, errors jump to the statement that falls back
        ' to the placeholder text instead of going to the handler.
        Dim sSavedValue As String
        Dim sTemplateColumns As String
        ' Item data is the position in the list, which equals the template column number because
        ' "None" comes first; for example "None^1: Task^2: No Name Assigned" gives data 0, 1 and
        ' 2.
        Dim vSortFieldList As Object
        Dim iListVal As Integer
        ' The sort boxes are looked up by name (cbSortField1 to 3 and cbSortType1 to 3) inside
        ' grpTemplateOpts; renaming them or moving them out of that group breaks the lookup.
        Dim cbSort As ComboBox
        Dim cbSortType As ComboBox

120:    If Directory.Exists(sTemplateFileDir) Then
130:        sFileName = Dir(sTemplateFileDir & "\", vbNormal)

140:        cbTemplate.Items.Clear()
150:        cbTemplate.Items.Add("Please Select the Template to Use")
160:        Do Until sFileName = ""
                iCntr = 0
            'Get the file extension.
170:            If UCase(Microsoft.VisualBasic.Right(sFileName, 4)) = ".MTP" Then
180:                cbTemplate.Items.Add(Replace(Microsoft.VisualBasic.Left(sFileName, Len(sFileName) - 4), sTemplateFileDir, ""))
190:            End If
200:            sFileName = Dir()
            Loop
210:        cbTemplate.Text = "Please Select the Template to Use"

220:        sSavedValue = WorkingProfile.cbTemplate

230:        On Error GoTo 270
240:        If sSavedValue <> "" Then
250:            cbTemplate.Text = sSavedValue
260:        Else
270:            sSavedValue = ""
280:            cbTemplate.Text = "Please Select the Template to Use"
290:        End If
300:    End If

        'Get all the template columns to see if they exist
        'and define the list of columns we want to sort against
        'by IPT

        'populate sort field options for each combo box
310:    On Error GoTo Error_Handler

320:    sTemplateColumns = WorkingProfile.SortFieldList

330:    If sTemplateColumns <> "" Then

            'populate combo boxes
340:        For iCntr = 1 To 3
350:            cbSort = CType(grpTemplateOpts.Controls("cbSortField" & iCntr), ComboBox)
360:            cbSortType = CType(grpTemplateOpts.Controls("cbSortType" & iCntr), ComboBox)
370:            cbSort.Items.Clear()

380:            vSortFieldList = Split(sTemplateColumns, "^")

390:            For iListVal = 0 To UBound(vSortFieldList)
400:                cbSort.Items.Add(vSortFieldList(iListVal))
410:                SetItemData(cbSort, cbSort.Items.Count - 1, iListVal)
420:            Next iListVal

430:            sSavedValue = WorkingProfile.cbSortField(iCntr)
440:            If sSavedValue <> "" Then
450:                cbSort.SelectedIndex = sSavedValue
460:            Else
470:                cbSort.SelectedIndex = 0
480:            End If

490:            sSavedValue = WorkingProfile(iCntr)
500:            If sSavedValue <> "" Then
510:                cbSortType.SelectedIndex = sSavedValue
520:            Else
530:                cbSortType.SelectedIndex = 0
540:            End If
550:        Next iCntr

560:        sSavedValue = WorkingProfile.cbSortOrder
570:        If sSavedValue <> "" Then
580:            cbSortOrder.SelectedIndex = sSavedValue
590:        Else
600:            cbSortOrder.SelectedIndex = 0
610:        End If
620:    Else
630:        For iCntr = 1 To 3
640:            cbSort = CType(grpTemplateOpts.Controls("cbSortField" & iCntr), ComboBox)
650:            cbSortType = CType(grpTemplateOpts.Controls("cbSortType" & iCntr), ComboBox)

660:            If cbSort.Items.Count > 0 Then
                    cbSort.Items.Clear()
                End If
670:            cbSort.Items.Add("None")
680:            SetItemData(cbSort, cbSort.Items.Count - 1, 0)

690:            cbSort.SelectedIndex = 0
700:            cbSortType.SelectedIndex = 0
710:        Next iCntr

720:        cbSortOrder.SelectedIndex = 0
730:    End If

740:    On Error GoTo 0
750:    Exit Sub

Error_Handler:
760:    ShowError(Erl(), Err.Number & "-" & Err.Description, "Populate_Template_Options", "frmMain", "")
End Sub

    ''' <summary>
    ''' Opens the template in a new Milestones instance in 20-column mode and reads each column's
    ''' tag and two heading lines. Tags starting with "TR" are recorded as custom columns that
    ''' btnRun_Click fills itself; any other tag is mapped to a Project field ID through
    ''' Get_MSP_FIELDID, and a zero result blanks that row so the column stays empty in the chart.
    ''' Headings become "n: heading" or "n: No Name Assigned", are added to all three sort boxes
    ''' with the column number as item data, and are joined into SortFieldList. Returns False only
    ''' when an error reaches the handler.
    ''' </summary>
    Private Function GetandCheck_Template_Fields() As Boolean
        'this will open milestones once to collect records and look at defined columns
70:     On Error GoTo Error_Handler

        ' vColumns rows 1 to 20 match template columns and row 0 stays unused; slot 0 holds the
        ' tag, slot 1 "custom" or "standard" and slot 2 the field ID, so a column tagged "TRFloat"
        ' becomes ("TRFloat", "custom", "").
        Dim iCntr As Integer
        Dim iCntr2 As Integer
        Dim sColName As String
        Dim sFieldList As String 'holds the list of col names in Template and assigned Heading names

80:     ReDim vColumns(0 To 20, 0 To 2)
90:     GetandCheck_Template_Fields = True

        ' Late-bound, so every call on the Milestones object is resolved at run time.
        Dim oMilesApp
        'Creates Milestones application object and object based on templates
100:    oMilesApp = CreateObject("Milestones")
110:    With oMilesApp
120:        .Use20Columns()
130:        .Template(sMilesTemplate)

140:        For iCntr2 = 1 To 3
150:            Dim sortField As ComboBox = CType(Me.grpTemplateOpts.Controls("cbSortField" & iCntr2), ComboBox)
160:            sortField.Items.Clear()
170:            sortField.Items.Add("None")
180:            SetItemData(sortField, sortField.Items.Count - 1, 0)
190:        Next iCntr2

200:        sFieldList = "None"

210:        For iCntr = 1 To 20

220:            vColumns(iCntr, 0) = .GetColumnProperty(iCntr, "ColumnTag")
230:            sColName = .GetColumnProperty(iCntr, "HeadingLine1") & " " & .GetColumnProperty(iCntr, "HeadingLine2")
240:            If Trim(sColName) = "" Then
250:                sColName = iCntr & ": No Name Assigned"
260:            Else
270:                sColName = iCntr & ": " & sColName
280:            End If


290:            sFieldList = sFieldList & "^" & sColName

300:            For iCntr2 = 1 To 3
310:                Dim sortField As ComboBox = CType(Me.grpTemplateOpts.Controls("cbSortField" & iCntr2), ComboBox)
320:                sortField.Items.Add(sColName)
330:                SetItemData(sortField, sortField.Items.Count - 1, iCntr)
340:            Next iCntr2

350:            If Microsoft.VisualBasic.Left(vColumns(iCntr, 0), 2) = "TR" Then
360:                vColumns(iCntr, 1) = "custom"
370:                vColumns(iCntr, 2) = ""
380:            Else
390:                vColumns(iCntr, 1) = "standard"
400:                vColumns(iCntr, 2) = Get_MSP_FIELDID(vColumns(iCntr, 0))
410:                If vColumns(iCntr, 2) = 0 Then
420:                    vColumns(iCntr, 0) = ""
430:                    vColumns(iCntr, 1) = ""
440:                    vColumns(iCntr, 2) = ""
450:                Else
460:                    GetandCheck_Template_Fields = True
470:                End If
480:            End If

490:        Next iCntr

500:        .Close("NoSave")
510:    End With

        oMilesApp = Nothing

520:    WorkingProfile.SortFieldList = sFieldList

        'reset fields
        Dim sSavedValue As String
        ' The saved sort-field indices are reapplied to the rebuilt lists; each list now holds 21
        ' items ("None" plus 20 columns), and an index beyond that raises an error that goes to
        ' the handler.
        Dim cbSort As ComboBox
540:    For iCntr2 = 1 To 3
550:        sSavedValue = WorkingProfile.cbSortField(iCntr2)
560:        cbSort = CType(grpTemplateOpts.Controls("cbSortField" & iCntr2), ComboBox)
570:        If sSavedValue <> "" Then
580:            cbSort.SelectedIndex = sSavedValue
590:        Else
600:            cbSort.SelectedIndex = 0
610:        End If
620:    Next iCntr2

630:    On Error GoTo 0
640:    Exit Function

' Returning False makes btnRun_Click stop, and an open Milestones instance is closed without
' saving.
Error_Handler:
650:    GetandCheck_Template_Fields = False
660:    ShowError(Erl(), Err.Number & "-" & Err.Description, "GetandCheck_Template_Fields", "frmMain", "")
670:    If oMilesApp IsNot Nothing Then oMilesApp.Close("NoSave")
    End Function

    ''' <summary>
    ''' Searches the tags in vColumns rows 1 to 20: with bEqualTo the tag must equal sValue,
    ''' otherwise containing it is enough, so "TR" with bEqualTo False matches "TRFloat". Returns
    ''' True on the first hit and False when nothing matches or an error is reported, which includes
    ''' vColumns not being filled yet.
    ''' </summary>
    Private Function Field_Defined(ByVal sValue As String, ByVal bEqualTo As Boolean) As Boolean
20:     On Error GoTo Error_Handler

30:     Field_Defined = False

        Dim iCntr As Integer

40:     For iCntr = 1 To 20
50:         If bEqualTo And vColumns(iCntr, 0) = sValue Or Not bEqualTo And InStr(vColumns(iCntr, 0), sValue) <> 0 Then
60:             Field_Defined = True
70:             Exit Function
80:         End If
90:     Next iCntr

100:    On Error GoTo 0
110:    Exit Function

Error_Handler:
120:    ShowError(Erl(), Err.Number & "-" & Err.Description, "Field_Defined", "frmMain", "")
    End Function

    ''' <summary>
    ''' Persists the choice to the profile and the registry before the template options are reloaded
    ''' from it.
    ''' </summary>
    Private Sub SetReportType(ByVal iReportType As Integer)
        ' The module-level value and the profile are both updated, so later reads of either agree.
        iOptRptType = iReportType
        WorkingProfile.optRptType = iOptRptType
        ' Saved at once, so the choice persists even if Run is never pressed.
        WorkingProfile.SaveReportOptions()
        'Reload the template options (depending on selected report )
        Populate_Template_Options()
    End Sub

    Private Sub cbProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbProfile.SelectedIndexChanged
        ' Skipped while bSettingProfile is True; otherwise choosing a profile reloads every
        ' setting from it.
        If Not bSettingProfile Then
            sCurrentProfile = cbProfile.Text
            WorkingProfile.ProfileName = sCurrentProfile
            Load_FormMain_Settings()
            ' Load_FormMain_Settings already ends by refreshing the captions, so this call repeats
            ' that work.
            UpdateDateControlText()
        End If
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck. The sub-options live in their own group box, so checking
    ''' rbtnStatDate here does not clear the top-level choice. It fires
    ''' rbtnStatDate_CheckedChanged only when that option was not already checked; otherwise the
    ''' report type is set here.
    ''' </summary>
    Private Sub rbtnSlippedActs_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSlippedActs.CheckedChanged
        ' The sub-options are usable only while their parent option is checked.
        grpSubSlippedAct.Enabled = rbtnSlippedActs.Checked
        If rbtnSlippedActs.Checked And rbtnStatDate.Checked Then SetReportType(rbtnStatDate.Tag)
        rbtnStatDate.Checked = True
    End Sub

    Private Sub DocumentationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentationToolStripMenuItem.Click
        ' Built from the add-in assembly's folder, so the PDF has to be installed beside that
        ' assembly.
        Dim sDocumentationPath As String = Path.Combine(Path.GetDirectoryName(AddinModule.CurrentInstance.GetType().Assembly.Location), USERGUIDEFILENAME)
        If File.Exists(sDocumentationPath) Then 'Check if the file exists
            ' Opens the PDF with the viewer the shell associates with it.
            Process.Start(sDocumentationPath)
        Else
            ShowMessage("Could not find the offline help documentation installed on your computer. The tool expects the file to be installed here:" & vbNewLine & vbNewLine & sDocumentationPath)
        End If
    End Sub

    Private Sub DownloadUpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadUpdateToolStripMenuItem.Click
        Dim sUpdatePath As String

        'need to use this flag to disable the cbProfile_click event when form.visible = False
        bProductUpdate = True

        sUpdatePath = "https://www.vendor-site.example/" & sUpdatePage

        ' Only a Yes answer opens the browser; the flag is cleared either way.
        If MsgBox("An update for your product is available for download." & vbNewLine & vbNewLine & "Would you like to visit the download website now?", vbQuestion + vbYesNo, APPTITLE) = vbYes Then
            Process.Start(sUpdatePath)
        End If
        bProductUpdate = False
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        ' A new window on every click; nothing here reuses one that is already open.
        Dim frmM As New frmSettings()
        ShowAndPositionForm(frmM)
    End Sub

    Private Sub ExportToPowerPointToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToPowerPointToolStripMenuItem.Click
        Dim frmM As New frmExport
        ShowAndPositionForm(frmM)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button that loses the check as well as the one that gains it;
    ''' the Checked test makes only the newly chosen type get saved. The handlers below follow the
    ''' same pattern.
    ''' </summary>
    Private Sub rbtnInterfaces_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnInterfaces.CheckedChanged
        If rbtnInterfaces.Checked Then
            SetReportType(rbtnInterfaces.Tag)
        End If
    End Sub

    Private Sub rbtnLookAhead_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnLookAhead.CheckedChanged
        If rbtnLookAhead.Checked Then
            SetReportType(rbtnLookAhead.Tag)
        End If
    End Sub

    Private Sub rbtnStatDate_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnStatDate.CheckedChanged
        If rbtnStatDate.Checked Then
            SetReportType(rbtnStatDate.Tag)
        End If
    End Sub

    Private Sub rbtnTasksAtRisk_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnTasksAtRisk.CheckedChanged
        If rbtnTasksAtRisk.Checked Then
            SetReportType(rbtnTasksAtRisk.Tag)
        End If
    End Sub

    Private Sub rbtnIncLA_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnIncLA.CheckedChanged
        If rbtnIncLA.Checked Then
            SetReportType(rbtnIncLA.Tag)
        End If
    End Sub

    Private Sub rbtnCompActs_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnCompActs.CheckedChanged
        If rbtnCompActs.Checked Then
            SetReportType(rbtnCompActs.Tag)
        End If
    End Sub


    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        ShowAndPositionForm(New frmAbout())
    End Sub

    Private Sub btnRefreshTempCols_Click(sender As Object, e As EventArgs) Handles btnRefreshTempCols.Click
        ' Disabled while the template is read, so repeated clicks cannot start another Milestones
        ' session.
        btnRefreshTempCols.Enabled = False

        If cbTemplate.Text = "Please Select the Template to Use" Then
            ShowMessage("You must select a template file to use for the report")
        Else
            ' Same path as btnRun_Click builds, so a later Run with this template sees no change
            ' and reuses vColumns.
            sMilesTemplate = WorkingProfile.txtTemplateLoc & "\" & cbTemplate.Text & ".MTP"
            sReportName = cbTemplate.Text
            If Not File.Exists(sMilesTemplate) Then
                ShowMessage("Cannot find Milestone template " & sMilesTemplate)
            Else
                GetandCheck_Template_Fields()
            End If
        End If

        ' Lets pending messages run while the button is still disabled.
        System.Windows.Forms.Application.DoEvents()

        ' The window may close while messages are processed, so the button is touched only if it
        ' still exists.
        If Not btnRefreshTempCols.IsDisposed Then
            btnRefreshTempCols.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Picks the tasks of the active project by the report's rule, writes the calculated float, the
    ''' hand-offs and the pick flag back into the project, and puts the picked tasks, sorted as
    ''' chosen, into a Milestones chart built from the template, saved in the profile's save folder.
    ''' </summary>
    Private Sub btnRun_Click(sender As Object, e As EventArgs)
10:     On Error GoTo Error_Handler

        ' The run has four stages: copy and validate the choices, read the template columns if
        ' needed, scan tasks while writing results back into Project, then sort the rows and write
        ' them to a new chart. A validation failure shows a message and returns before Project or
        ' Milestones is touched.
        Dim iCntr As Integer
        ' Serves as the template column number 1 to 20 and, during sorting, as the position being
        ' compared.
        Dim iCol As Integer
        ' Index into lstRows; the chart task number is iRow + 1.
        Dim iRow As Integer
        ' Sign of comparing a placed row with the row being inserted; a later sort key is
        ' consulted only while earlier keys tie. Index 0 of cbSortOrder flips the sign for
        ' descending order. The placed row moves down only on a strictly positive result, so equal
        ' rows keep their scan order.
        Dim iCmp As Integer
        Dim oTask As Task
        ' Successor fetched by its number from the active project's Tasks collection.
        Dim oSucc As Task
        ' Status date of the project: lower bound of the look-ahead window and upper bound for
        ' completed work.
        Dim dStatus As Date
        ' Falls back to the status date when the text is not a date, which shrinks every
        ' look-ahead window to the status date itself.
        Dim dLA As Date
        ' Finish of the current task; every rule reads it and the float count starts from it.
        Dim dFinish As Date
        Dim sStart As String
        ' Read as text and tested with IsDate before any comparison, so a task without a parseable
        ' baseline finish is never picked as slipped.
        Dim sBaseline As String
        ' Only tasks at 100% or more reach the completed rule, which picks an actual finish
        ' between the look-ahead date and the status date, both ends included; here the look-ahead
        ' date is the earlier bound.
        Dim sActual As String
        ' When txtRunIPT is not empty, only tasks whose IPT value equals it exactly are
        ' considered.
        Dim sIPT As String
        ' Whole days from Finish to the date in the target field, as text, so a target 15 days
        ' after the finish gives "15" and a negative value means the finish is past the target; it
        ' stays empty when the target is not a date.
        Dim sFloat As String
        ' IPT values of successors that differ from the task's own, listed once each. For a task
        ' in "A" with successors "12,15FS+2 days,20", where 12 and 15 are in "B" and 20 is in "A",
        ' Val yields 12, 15 and 20 and the result is "B".
        Dim sHandoffs As String
        ' One comma-separated piece of the Successors text; Val keeps only the leading number, so
        ' link types and lags are dropped and a piece without a leading number is skipped.
        Dim sSucc As Object
        Dim sTarget As String
        ' Resolved once before the task loop; the progress and target fields are still resolved
        ' for each task inside it.
        Dim iStartID, iFinishID, iBaselineID, iActualID, iSuccessorsID, iPercentID, iNameID As Integer
        Dim sA As String
        Dim sB As String
        ' Saved under the profile's save folder from the report name, the status date as
        ' yyyy-MM-dd and sMilesVersion.
        Dim sChart As String
        ' Written into Project as "1" or "0" for every task scanned, summary tasks included,
        ' picked or not.
        Dim bPick As Boolean
        ' Computed before sMilesTemplate is overwritten; True forces a fresh column read.
        Dim bNewTemplate As Boolean
        ' One chart row of 23 strings: name, start and finish, then template column n at index n +
        ' 2. ReDim makes a new array for each picked task, so rows already in lstRows are not
        ' overwritten. Standard columns copy the Project field, TRFloat and TRHandoff take the
        ' computed values, TRImpact shows "Yes" when the float is below iPMThreshold, and every
        ' other column stays empty.
        Dim sRow() As String
        Dim lstRows As New List(Of String())
        ' Slots 1 to 3 are used; 0 means no sort key, since a "None" selection leaves the default,
        ' and any other value is a template column number taken from the item data.
        Dim iSortCol(3) As Integer
        ' Selected index of each sort-type box: 1 or 2 compare as numbers, 3 as dates, anything
        ' else as text.
        Dim iSortType(3) As Integer
        Dim cbSort As ComboBox
        ' If an error occurs after the instance exists, the handler closes it without saving.
        Dim oMilesApp

20:     iOptRptType = GetSelectedReport()
30:     If iOptRptType = -1 Then
40:         ShowMessage("You must select a report type")
50:         Exit Sub
60:     End If

        'copy the window's choices into the profile
70:     WorkingProfile.optRptType = iOptRptType
80:     WorkingProfile.txtLADate = txtLADate.Text
90:     WorkingProfile.cbTemplate = cbTemplate.Text
100:    For iCntr = 1 To 3
110:        WorkingProfile.cbSortField(iCntr) = CType(grpTemplateOpts.Controls("cbSortField" & iCntr), ComboBox).SelectedIndex
120:        WorkingProfile(iCntr) = CType(grpTemplateOpts.Controls("cbSortType" & iCntr), ComboBox).SelectedIndex
130:    Next iCntr
140:    WorkingProfile.cbSortOrder = cbSortOrder.SelectedIndex

150:    If Not WorkingProfile.LADateIsValid() Then
160:        ShowMessage("You must enter a valid look to/from date for this report")
170:        Exit Sub
180:    End If

190:    If cbTemplate.Text = "Please Select the Template to Use" Then
200:        ShowMessage("You must select a template file to use for the report")
210:        Exit Sub
220:    End If
230:    bNewTemplate = sMilesTemplate <> WorkingProfile.txtTemplateLoc & "\" & cbTemplate.Text & ".MTP"
240:    sMilesTemplate = WorkingProfile.txtTemplateLoc & "\" & cbTemplate.Text & ".MTP"
250:    sReportName = cbTemplate.Text
260:    If Not File.Exists(sMilesTemplate) Then
270:        ShowMessage("Cannot find Milestone template " & sMilesTemplate)
280:        Exit Sub
290:    End If

300:    If Not bMilesInstalled Then
310:        ShowMessage("Milestones Professional was not detected. Milestones must be installed to create charts.")
320:        Exit Sub
330:    End If

        'validates the settings and sets the field IDs
340:    If Not WorkingProfile.CheckSettings() Then Exit Sub
350:    WorkingProfile.SaveReportOptions()

        'read the template's columns unless vColumns already holds them
360:    If vColumns Is Nothing Or bNewTemplate Then
370:        If Not GetandCheck_Template_Fields() Then Exit Sub
380:    End If
390:    For iCntr = 1 To 3
400:        cbSort = CType(grpTemplateOpts.Controls("cbSortField" & iCntr), ComboBox)
410:        If cbSort.SelectedIndex > 0 Then iSortCol(iCntr) = GetItemData(cbSort, cbSort.SelectedIndex)
430:        iSortType(iCntr) = CType(grpTemplateOpts.Controls("cbSortType" & iCntr), ComboBox).SelectedIndex
440:    Next iCntr

450:    dStatus = CDate(objProject.ActiveProject.StatusDate)
460:    If IsDate(txtLADate.Text) Then
470:        dLA = CDate(txtLADate.Text)
480:    Else
490:        dLA = dStatus
500:    End If

        'the standard fields the rules read
501:    iStartID = objProject.FieldNameToFieldConstant("Start", PjFieldType.pjTask)
502:    iFinishID = objProject.FieldNameToFieldConstant("Finish", PjFieldType.pjTask)
503:    iBaselineID = objProject.FieldNameToFieldConstant("Baseline Finish", PjFieldType.pjTask)
504:    iActualID = objProject.FieldNameToFieldConstant("Actual Finish", PjFieldType.pjTask)
505:    iSuccessorsID = objProject.FieldNameToFieldConstant("Successors", PjFieldType.pjTask)
506:    iPercentID = objProject.FieldNameToFieldConstant("% Complete", PjFieldType.pjTask)
507:    iNameID = objProject.FieldNameToFieldConstant("Name", PjFieldType.pjTask)

510:    For Each oTask In objProject.ActiveProject.Tasks
520:        If oTask Is Nothing Then Continue For
530:        bPick = False
540:        sIPT = oTask.GetField(iIPTFieldID)
550:        If Not oTask.Summary And (txtRunIPT.Text = "" Or sIPT = txtRunIPT.Text) Then
560:            dFinish = CDate(oTask.GetField(iFinishID))
570:            sBaseline = oTask.GetField(iBaselineID)
580:            sActual = oTask.GetField(iActualID)

                'hand-offs: the other IPTs among the task's successors
590:            sHandoffs = ""
600:            For Each sSucc In Split(oTask.GetField(iSuccessorsID), ",")
610:                If Val(sSucc) > 0 Then
620:                    oSucc = objProject.ActiveProject.Tasks(CInt(Val(sSucc)))
630:                    If oSucc.GetField(iIPTFieldID) <> sIPT And InStr(", " & sHandoffs & ", ", ", " & oSucc.GetField(iIPTFieldID) & ", ") = 0 Then
640:                        sHandoffs = sHandoffs & IIf(sHandoffs = "", "", ", ") & oSucc.GetField(iIPTFieldID)
650:                    End If
660:                End If
670:            Next sSucc

680:            If Val(oTask.GetField(iPercentID)) < 100 Then
690:                Select Case iOptRptType
                        ' Baseline finish on or before the status date and current finish later
                        ' than that baseline; AndAlso keeps CDate away from a non-date baseline.
                        Case 1 'slipped from status date
700:                        bPick = IsDate(sBaseline) AndAlso CDate(sBaseline) <= dStatus And dFinish > CDate(sBaseline)
                        ' Same test with the look-ahead date as the cutoff, so baselines due up to
                        ' that later date count too.
                        Case 2 'slipped including look ahead
710:                        bPick = IsDate(sBaseline) AndAlso CDate(sBaseline) <= dLA And dFinish > CDate(sBaseline)
                        ' Picked when either the start or the finish falls inside the window from
                        ' the status date to the look-ahead date, both ends included.
                        Case 3 'look ahead
720:                        sStart = oTask.GetField(iStartID)
730:                        bPick = (CDate(sStart) >= dStatus And CDate(sStart) <= dLA) Or (dFinish >= dStatus And dFinish <= dLA)
                        ' Picked when the finish is on or before the look-ahead date and at least
                        ' one successor is in another IPT; there is no lower bound, so unfinished
                        ' tasks already past their finish count too.
                        Case 5 'interfaces
740:                        bPick = dFinish <= dLA And sHandoffs <> ""
                        ' The progress field named by sProgressType minus the field at
                        ' iCAMPercFieldID, both read with Val, must exceed sTARThresh; 60 against
                        ' 45 with a threshold of 10 gives 15, so the task is picked.
                        Case 6 'tasks at risk
750:                        bPick = Val(oTask.GetField(objProject.FieldNameToFieldConstant(sProgressType, PjFieldType.pjTask))) - Val(oTask.GetField(iCAMPercFieldID)) > CInt(sTARThresh)
760:                End Select
770:            ElseIf iOptRptType = 4 Then 'completed from the look to/from date
780:                bPick = IsDate(sActual) AndAlso CDate(sActual) >= dLA And CDate(sActual) <= dStatus
790:            End If
800:        End If

810:        oTask.SetField(iEmptyNumberFieldID, IIf(bPick, "1", "0"))
820:        If bPick Then
                'calculated float: days from Finish to the target date
830:            sFloat = ""
835:            sTarget = oTask.GetField(objProject.FieldNameToFieldConstant(sTargetField, PjFieldType.pjTask))
840:            If IsDate(sTarget) Then
850:                sFloat = CStr(DateDiff(DateInterval.Day, dFinish, CDate(sTarget)))
860:            End If
870:            oTask.SetField(iFloatFieldID, sFloat)
880:            oTask.SetField(iEmptyTextFieldID, sHandoffs)

                'the chart row: name, start, finish and the text of each template column
890:            ReDim sRow(22)
900:            sRow(0) = oTask.GetField(iNameID)
910:            sRow(1) = oTask.GetField(iStartID)
920:            sRow(2) = oTask.GetField(iFinishID)
930:            For iCol = 1 To 20
940:                If vColumns(iCol, 1) = "standard" Then
950:                    sRow(iCol + 2) = oTask.GetField(vColumns(iCol, 2))
960:                ElseIf vColumns(iCol, 0) = "TRFloat" Then
970:                    sRow(iCol + 2) = sFloat
980:                ElseIf vColumns(iCol, 0) = "TRHandoff" Then
990:                    sRow(iCol + 2) = sHandoffs
1000:               ElseIf vColumns(iCol, 0) = "TRImpact" And sFloat <> "" Then
1010:                   sRow(iCol + 2) = IIf(Val(sFloat) < iPMThreshold, "Yes", "")
1020:               Else
1030:                   sRow(iCol + 2) = ""
1040:               End If
1050:           Next iCol
1060:           lstRows.Add(sRow)
1070:       End If
1080:   Next oTask

1090:   If lstRows.Count = 0 Then
1100:       tsslStatus.Text = "No tasks found for the report"
1110:       ShowMessage("No tasks were found for the selected report.")
1120:       Exit Sub
1130:   End If

        'insertion sort by up to three columns, each compared as Text, Numeric, Currency or Date
1140:   For iRow = 1 To lstRows.Count - 1
1150:       sRow = lstRows(iRow)
1160:       iCol = iRow - 1
1170:       Do While iCol >= 0
1180:           iCmp = 0
1190:           For iCntr = 1 To 3
1200:               If iCmp = 0 And iSortCol(iCntr) > 0 Then
1210:                   sA = lstRows(iCol)(iSortCol(iCntr) + 2)
1220:                   sB = sRow(iSortCol(iCntr) + 2)
1230:                   Select Case iSortType(iCntr)
                            ' Compared as numbers, with non-numeric text counting as 0; "12"
                            ' against "9" gives a sign of 1, while a text comparison would put
                            ' "12" first.
                            Case 1, 2
1240:                           iCmp = Math.Sign(If(IsNumeric(sA), CDbl(sA), 0) - If(IsNumeric(sB), CDbl(sB), 0))
                            ' Text that is not a date sorts as Date.MinValue, so such rows gather
                            ' at the earliest end.
                            Case 3
1250:                           iCmp = Date.Compare(If(IsDate(sA), CDate(sA), Date.MinValue), If(IsDate(sB), CDate(sB), Date.MinValue))
                            ' Case-insensitive comparison through CompareMethod.Text.
                            Case Else
1260:                           iCmp = StrComp(sA, sB, CompareMethod.Text)
1270:                   End Select
1280:               End If
1290:           Next iCntr
1300:           If cbSortOrder.SelectedIndex = 0 Then iCmp = -iCmp 'Descending
1310:           If iCmp <= 0 Then Exit Do
1320:           lstRows(iCol + 1) = lstRows(iCol)
1330:           iCol = iCol - 1
1340:       Loop
1350:       lstRows(iCol + 1) = sRow
1360:   Next iRow

1370:   sChart = sSaveLocation & "\" & sReportName & " " & Format(dStatus, "yyyy-MM-dd") & sMilesVersion
1380:   oMilesApp = CreateObject("Milestones")
1390:   With oMilesApp
1400:       .Use20Columns()
1410:       .Template(sMilesTemplate)
1420:       For iRow = 0 To lstRows.Count - 1
1430:           .AddTask(iRow + 1, lstRows(iRow)(0), lstRows(iRow)(1), lstRows(iRow)(2))
1440:           For iCol = 1 To 20
1450:               If lstRows(iRow)(iCol + 2) <> "" Then .SetColumnText(iRow + 1, iCol, lstRows(iRow)(iCol + 2))
1460:           Next iCol
1470:       Next iRow
1480:       .SaveAs(sChart)
1490:       .Close("NoSave")
1500:   End With
        ' The chart was saved with SaveAs before Close("NoSave"), so the close leaves the saved
        ' file as written.
        oMilesApp = Nothing

1510:   tsslStatus.Text = lstRows.Count & " tasks written to " & sChart

1520:   On Error GoTo 0
1530:   Exit Sub

' Field values already written into Project during the scan stay in place; only the Milestones
' instance is closed here.
Error_Handler:
1540:   ShowError(Erl(), Err.Number & "-" & Err.Description, "btnRun_Click", "frmMain", "")
1550:   If oMilesApp IsNot Nothing Then oMilesApp.Close("NoSave")
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

End Class
