' Keeps per-user settings under a current-version key in the current-user registry hive, with an
' Options subkey and a Profiles subkey that holds one subkey per profile. CheckForPastProfs does
' the first-run setup: if the current-version key is missing, it builds the tree with a default
' profile and then imports profiles and options from the newest older install it finds, through
' CopyPastProfiles. SaveRegSetting, GetRegSetting and DeleteRegProfile then work on paths relative
' to the current-version key. GetRegSetting returns the caller's fallback for a missing key or an
' empty value, and the migration's blanking of unrecognised flag values depends on that.
Imports Microsoft.Win32

Module RegistryManip

    ''' <summary>
    ''' Each name has a pipe on both sides, so searching for "|name|" matches only whole names. For
    ''' example, "optMD" finds "|optMD|", but "MD" finds no "|MD|".
    ''' </summary>
    Private Const IntToBoolSettings As String = "|ckPercCompText||optMD||optMEFName||optPD||optTaskMS|"

    Public Sub CheckForPastProfs()

        Dim rkTestKey As RegistryKey
        Dim sPath As String

        rkTestKey = Registry.CurrentUser
        sPath = "Software\OBTEREL\TaskReview"

        ' Setup and import run only while the current-version key is absent, so they happen once;
        ' later calls do nothing.
        If rkTestKey.OpenSubKey(sPath & "2020") Is Nothing Then

            ' Opened writable because subkeys are created under it. If the parent key does not
            ' exist yet, it is created.
            rkTestKey = rkTestKey.OpenSubKey("Software\OBTEREL", True)

            If rkTestKey Is Nothing Then

                rkTestKey = Registry.CurrentUser.CreateSubKey("Software\OBTEREL")

            End If

            rkTestKey = rkTestKey.CreateSubKey("TaskReview2020")

            rkTestKey.CreateSubKey("Options").Close()

            rkTestKey = rkTestKey.CreateSubKey("Profiles")

            rkTestKey.CreateSubKey("Default Profile").Close()

            rkTestKey = Nothing

            rkTestKey = Registry.CurrentUser

            ' The older keys are checked newest first, and only the first match is imported, so at
            ' most one older version is copied.
            If Not rkTestKey.OpenSubKey(sPath) Is Nothing Then
                'There is a section in the registry for TR 2016. For users who are upgrading from that version, copy over their past profs

                CopyPastProfiles("2016")

            ElseIf Not rkTestKey.OpenSubKey(sPath & "2013") Is Nothing Then

                CopyPastProfiles("2013")

            ElseIf Not rkTestKey.OpenSubKey(sPath & "2011") Is Nothing Then

                CopyPastProfiles("2011")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Assumes sVersion is one of the three handled values and that the old Profiles and Options
    ''' keys exist. Any other version leaves sOldPath empty.
    ''' </summary>
    Private Sub CopyPastProfiles(ByVal sVersion As String)

        Dim sOldPath As String = ""
        Dim sOldDefaultTemplates As String
        Dim sOldDefaultTemplates_x86 As String
        Dim sKey As String
        Dim rkNew, rkOld, rkPastSection As RegistryKey
        Dim sSettingName As String
        Dim rkNewSection As RegistryKey
        Dim sVal As String

        rkNew = Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Profiles", True)

        Select Case sVersion
            Case "2016"
                sOldPath = "Software\OBTEREL\TaskReview\"

            Case "2013"
                sOldPath = "Software\OBTEREL\TaskReview2013\"

            Case "2011"
                sOldPath = "Software\OBTEREL\TaskReview2011\"

        End Select

        rkOld = Registry.CurrentUser.OpenSubKey(sOldPath & "Profiles")

        For Each sKey In rkOld.GetSubKeyNames

            rkPastSection = rkOld.OpenSubKey(sKey)
            ' CreateSubKey opens a key that already exists, so an old "Default Profile" is merged
            ' into the one CheckForPastProfs just created.
            rkNew.CreateSubKey(sKey).Close()
            rkNewSection = rkNew.OpenSubKey(sKey, True)

            For Each sSettingName In rkPastSection.GetValueNames

                If sSettingName = "fldTemplateLocation" Then

                    ' These are the old version's install-default template folders under both
                    ' Program Files paths. A location equal to either is dropped instead of being
                    ' carried over as txtTemplateLoc.
                    sOldDefaultTemplates = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\OBTEREL Tools\Task Review " & sVersion & "\Templates"
                    sOldDefaultTemplates_x86 = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\OBTEREL Tools\Task Review " & sVersion & "\Templates"

                    If rkPastSection.GetValue(sSettingName) <> sOldDefaultTemplates And rkPastSection.GetValue(sSettingName) <> sOldDefaultTemplates_x86 Then

                        rkNewSection.SetValue("txtTemplateLoc", rkPastSection.GetValue(sSettingName))

                    End If

                Else

                    ' Only the listed flags are converted: "0" becomes "False" and "1" becomes
                    ' "True".
                    If InStr(IntToBoolSettings, "|" & sSettingName & "|") > 0 Then

                        'Used to be 0/1; now is True/False
                        If rkPastSection.GetValue(sSettingName) = "0" Then

                            sVal = "False"

                        ElseIf rkPastSection.GetValue(sSettingName) = "1" Then

                            sVal = "True"

                        ElseIf rkPastSection.GetValue(sSettingName) = "True" Or rkPastSection.GetValue(sSettingName) = "False" Then

                            ' Already stored as True/False, so kept as it is.
                            sVal = rkPastSection.GetValue(sSettingName)

                        Else

                            ' Other values become empty, which GetRegSetting reads as not found,
                            ' so the caller's default is used.
                            sVal = ""

                        End If

                        rkNewSection.SetValue(sSettingName, sVal)


                    Else

                        rkNewSection.SetValue(sSettingName, rkPastSection.GetValue(sSettingName))

                    End If

                End If

            Next

            rkPastSection.Close()
            rkNewSection.Close()

        Next

        rkNew.Close()
        rkOld.Close()

        rkNew = Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Options", True)

        rkOld = Registry.CurrentUser.OpenSubKey(sOldPath & "Options")

        For Each sSettingName In rkOld.GetValueNames

            ' Old option values overwrite any values with the same name in the new Options key.
            rkNew.SetValue(sSettingName, rkOld.GetValue(sSettingName))

        Next

        rkNew.Close()
        rkOld.Close()

        rkPastSection = Nothing
        rkNewSection = Nothing
        rkNew = Nothing
        rkOld = Nothing


    End Sub

    Public Sub SaveRegSetting(ByVal sSubFolder As String, ByVal sSettingName As String, ByVal Value As Object)

        Dim rkSubKey As RegistryKey

        ' Opened writable. The subfolder must already exist, because OpenSubKey returns Nothing
        ' when it does not.
        rkSubKey = Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\" & sSubFolder, True)

        'NOTE as of 12/16/10: Thus far, the only "0"/"1" I've seen are paired with checkboxes (?-perhaps radio
        'buttons, too), so the group and User Forms that were used to adjust the registry have been changed to use 
        'True/False instead of 0/1

        rkSubKey.SetValue(sSettingName, Value)

        rkSubKey.Close()

    End Sub

    Public Function GetRegSetting(ByVal sSubFolder As String, ByVal sSettingName As String, Optional ByVal sNotFound As String = "") As String

        Dim rkSubKey As RegistryKey
        Dim sValue As String

        rkSubKey = Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\" & sSubFolder)

        If rkSubKey Is Nothing Then

            sValue = sNotFound

        Else

            ' A missing value comes back as Nothing, which VB compares as equal to "". For
            ' example, GetRegSetting("Options", "x", "True") with no value named x returns "True".
            sValue = rkSubKey.GetValue(sSettingName)

            If sValue = "" Then

                sValue = sNotFound

            End If

            rkSubKey.Close()

        End If

        GetRegSetting = sValue

    End Function

    Public Sub DeleteRegProfile(ByVal sProfileName As String)

        Dim rkSubKey As RegistryKey

        rkSubKey = Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Profiles", True)

        If Not rkSubKey Is Nothing Then

            ' Passing False means a profile that does not exist is not treated as an error.
            rkSubKey.DeleteSubKey(sProfileName, False)

            rkSubKey.Close()

        End If

    End Sub

End Module
