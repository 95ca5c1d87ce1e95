''' <summary>
''' Tests that the first run copies settings from an older version's registry key into the current
''' key, converts them on the way, and later reads them back through the add-in. StoreOld writes the
''' older values, and each test starts from ResetRegistry so that the current key is missing. The
''' copy is then triggered by a real start through RunAddin, or by calling CheckForPastProfs
''' directly. ReadSetting reads the current key to see what arrived. The second test shows the copy
''' happens only while the current key is absent, so the order reset, store, then run matters.
''' </summary>
Public Class MigrationTests

    ''' <summary>
    ''' Writes one string value under an older version's key. CreateSubKey also makes any missing
    ''' parent keys, and Using closes the handle before the add-in reads it.
    ''' </summary>
    Private Shared Sub StoreOld(ByVal sVersionKey As String, ByVal sSubKey As String, ByVal sName As String, ByVal sValue As String)
        Using k = Registry.CurrentUser.CreateSubKey("Software\OBTEREL\" & sVersionKey & "\" & sSubKey)
            k.SetValue(sName, sValue)
        End Using
    End Sub

    <Fact>
    Public Sub FirstRun_Carries2016ProfileOver_AndTheProfileUsesItsTemplatePath()
        ' Removes the current key so that the next start treats this as a first run and migrates.
        ResetRegistry()
        ' CreateDirectory returns the existing folder when it is already there, so repeated runs
        ' reuse it.
        Dim sOldTemplates = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "TR2016 Templates")).FullName
        ' The main window is expected to list this file by its name without the extension, "Old
        ' Chart", once its folder is carried over.
        File.WriteAllText(Path.Combine(sOldTemplates, "Old Chart.MTP"), "Name" & vbTab & "Task" & vbTab & "Name")
        StoreOld("TaskReview", "Profiles\Default Profile", "fldTemplateLocation", sOldTemplates)
        StoreOld("TaskReview", "Profiles\Default Profile", "optMD", "1")
        StoreOld("TaskReview", "Profiles\Default Profile", "optPD", "0")
        StoreOld("TaskReview", "Profiles\Default Profile", "optTaskMS", "False")
        StoreOld("TaskReview", "Profiles\Default Profile", "cbIPTField", "Text2")
        ' Values under Options are copied as well as the profiles.
        StoreOld("TaskReview", "Options", "0to10MonthBuffer", "3")

        Dim templates As String() = Nothing
        ' The migration runs during the add-in's own start, and the lambda copies the template
        ' list before the main window closes.
        RunAddin(OpenProject(SampleProject), Sub(f) templates = f.cbTemplate.Items.Cast(Of String)().ToArray())

        Assert.Contains("Old Chart", templates)
        Assert.Equal("True", ReadSetting("Profiles\Default Profile", "optMD"))
        Assert.Equal("False", ReadSetting("Profiles\Default Profile", "optPD"))
        Assert.Equal("False", ReadSetting("Profiles\Default Profile", "optTaskMS"))
        Assert.Equal("Text2", ReadSetting("Profiles\Default Profile", "cbIPTField"))
        Assert.Equal("3", ReadSetting("Options", "0to10MonthBuffer"))
    End Sub

    <Fact>
    Public Sub Migration_TakesTheNewestVersionOnce_AndDropsDefaultPathsAndOddFlags()
        ResetRegistry()
        Dim sDefaultPath = GetProgFiles() & "\OBTEREL Tools\Task Review 2013\Templates"
        StoreOld("TaskReview2013", "Profiles\Old", "fldTemplateLocation", sDefaultPath)
        StoreOld("TaskReview2013", "Profiles\Old", "ckPercCompText", "2")
        StoreOld("TaskReview2013", "Options", "UpdatePage", "")
        StoreOld("TaskReview2011", "Profiles\Older", "cbIPTField", "Text9")
        StoreOld("TaskReview2011", "Options", "UpdatePage", "")

        ' Called directly, so this test runs the migration without any window.
        CheckForPastProfs()

        Assert.Null(ReadSetting("Profiles\Old", "txtTemplateLoc"))
        Assert.Equal("", ReadSetting("Profiles\Old", "ckPercCompText"))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Profiles\Older"))

        ' The 2020 key now exists, so a later start copies nothing more.
        StoreOld("TaskReview2013", "Profiles\Later", "cbIPTField", "Text3")
        CheckForPastProfs()
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\OBTEREL\TaskReview2020\Profiles\Later"))
    End Sub

End Class
