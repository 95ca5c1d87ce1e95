''' <summary>
''' Runs whole reports through the main window on the sample project and checks the chart files they
''' write. The constructor stores a profile that points the template location at the sample folder
''' and the save location at an emptied temp folder. Run picks the report type, template, sort keys,
''' order, date and IPT filter, presses Run, and reads the task names back from the chart. The tests
''' also check the status text, the values written back into the project, the choices restored on
''' the next start, and the export window, which is driven through UiDriver. xUnit makes a new
''' instance for each test, so every test gets a fresh registry and an empty folder.
''' </summary>
Public Class RunReportTests
    Private ReadOnly sSaveDir As String = Path.Combine(Path.GetTempPath(), "TR2020 Charts")
    ''' <summary>
    ''' Field initializers run before the constructor body, so this project is opened before the
    ''' registry is reset.
    ''' </summary>
    Private ReadOnly app As Microsoft.Office.Interop.MSProject.Application = OpenProject(SampleProject)

    ''' <summary>A profile set up for the sample project, its charts saved in an empty folder.</summary>
    Public Sub New()
        ResetRegistry()
        ' The folder is deleted with its contents so that the export tests list only the charts
        ' written by the current test.
        If Directory.Exists(sSaveDir) Then Directory.Delete(sSaveDir, True)
        Directory.CreateDirectory(sSaveDir)
        ' Holds name and value pairs in turn; the loop reads the value at i + 1, so the array must
        ' have an even length.
        Dim settings = {"txtTemplateLoc", SampleDir, "txtSVLoc", sSaveDir, "cbMSIDField", "Text1", "cbTargetField", "Date1",
                        "cbIPTField", "Text2", "cbFloatField", "Text3", "cbEmptyTextField", "Text4", "cbEmptyNumberField", "Number2",
                        "cbCAMPercField", "Number1", "txtThreshold", "5", "fldTARThresh", "-10", "cbProgressType", "% Complete"}
        For i = 0 To settings.Length - 1 Step 2
            StoreSetting("Profiles\Default Profile", settings(i), settings(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' Runs the report checked by rbtn with the sample template, sorted by the pairs of column and type
    ''' in sorts in the given order, and returns the task names of the chart (no chart: Nothing).
    ''' </summary>
    Private Function Run(ByVal f As frmMain, ByVal rbtn As RadioButton, ByVal sDate As String, Optional ByVal sIPT As String = "", Optional ByVal sorts As Integer() = Nothing, Optional ByVal iOrder As Integer = 1, Optional ByVal sTemplate As String = "Task Review Sample") As String()
        ' Names the file the tests expect a run to write for the sample project's status date,
        ' using the chosen template's name.
        Dim sChart As String = Path.Combine(sSaveDir, sTemplate & " 2026-03-01.mlh")
        ' A report type inside the slipped-activities group needs its parent option checked first.
        If rbtn.Parent Is f.grpSubSlippedAct Then f.rbtnSlippedActs.Checked = True
        rbtn.Checked = True
        f.cbTemplate.SelectedItem = sTemplate
        ' Refreshing fills the sort lists with the selected template's columns, so it must come
        ' before the sort indexes are set.
        f.btnRefreshTempCols.PerformClick()
        sorts = If(sorts, {2, 0})
        For i = 0 To sorts.Length - 1 Step 2
            ' The pairs go to the numbered combo boxes in turn; for example {3, 0, 6, 1} sets
            ' cbSortField1 to 3, cbSortType1 to 0, cbSortField2 to 6 and cbSortType2 to 1.
            CType(f.grpTemplateOpts.Controls("cbSortField" & (i \ 2 + 1)), ComboBox).SelectedIndex = sorts(i)
            CType(f.grpTemplateOpts.Controls("cbSortType" & (i \ 2 + 1)), ComboBox).SelectedIndex = sorts(i + 1)
        Next
        f.cbSortOrder.SelectedIndex = iOrder
        f.txtLADate.Text = sDate
        f.txtRunIPT.Text = sIPT
        ' Removes the previous chart so that a file existing afterwards proves this run wrote it;
        ' File.Delete does not throw when the file is missing.
        File.Delete(sChart)
        f.btnRun.PerformClick()
        If Not File.Exists(sChart) Then Return Nothing
        ' Each chart line is tab-separated, and its first field is the task name.
        Return File.ReadAllLines(sChart).Select(Function(l) l.Split(vbTab)(0)).ToArray()
    End Function

    <Fact>
    Public Sub GetTemplateColumns_FillsTheSortListsWithTheTemplatesColumns()
        Dim items As String() = Nothing
        Dim messages = RunAddin(app, Sub(f)
                                         f.btnRefreshTempCols.PerformClick()
                                         f.cbTemplate.SelectedItem = "Task Review Sample"
                                         f.btnRefreshTempCols.PerformClick()
                                         items = f.cbSortField3.Items.Cast(Of String)().ToArray()
                                     End Sub)
        Assert.Equal({"You must select a template file to use for the report"}, messages)
        ' The list holds 21 entries: "None" followed by 20 template columns.
        Assert.Equal(21, items.Length)
        Assert.Equal({"None", "1: Milestone ID", "2: Task Name", "3: IPT "}, items.Take(4))
        Assert.Equal("20: No Name Assigned", items(20))
    End Sub

    <Fact>
    Public Sub RunReport_WritesTheChart_AndKeepsTheChoices()
        Dim status As String = "", rows As String() = Nothing
        Dim messages = RunAddin(app, Sub(f)
                                         Run(f, f.rbtnIncLA, "2026-04-01", "", {6, 1})
                                         status = f.tsslStatus.Text
                                     End Sub)
        Assert.Empty(messages)
        Assert.Equal("3 tasks written to " & sSaveDir & "\Task Review Sample 2026-03-01.mlh", status)
        ' Trailing tabs are trimmed before comparing, because rows end with empty columns.
        Assert.Equal({"Vendor parts" & vbTab & "2026-01-15" & vbTab & "2026-03-12" & vbTab & "MS-09" & vbTab & "Vendor parts" & vbTab & "SYS" & vbTab & "2026-02-28" & vbTab & "2026-03-12" & vbTab & "-7" & vbTab & vbTab & "Yes",
                      "Design review" & vbTab & "2026-02-11" & vbTab & "2026-02-25" & vbTab & "MS-02" & vbTab & "Design review" & vbTab & "SYS" & vbTab & "2026-02-15" & vbTab & "2026-02-25" & vbTab & "13" & vbTab & "TEST",
                      "Prototype build" & vbTab & "2026-03-05" & vbTab & "2026-03-28" & vbTab & "MS-03" & vbTab & "Prototype build" & vbTab & "SYS" & vbTab & "2026-03-20" & vbTab & "2026-03-28" & vbTab & "18" & vbTab & "TEST"},
                     File.ReadAllLines(Path.Combine(sSaveDir, "Task Review Sample 2026-03-01.mlh")).Select(Function(l) l.TrimEnd(vbTab)))
        ' The run also writes values back into the project's tasks, which these three assertions
        ' read through GetField.
        Assert.Equal("TEST", app.ActiveProject.Tasks(3).GetField(1004))
        Assert.Equal("13", app.ActiveProject.Tasks(3).GetField(1003))
        Assert.Equal({"0", "1", "1", "0"}, {2, 3, 4, 5}.Select(Function(i) app.ActiveProject.Tasks(i).GetField(2002)))

        Dim choices As Object() = Nothing
        ' A second start on a freshly opened project shows the choices the previous run stored.
        RunAddin(OpenProject(SampleProject), Sub(f) choices = {f.cbTemplate.Text, f.cbSortField1.SelectedIndex, f.cbSortType1.SelectedIndex, f.cbSortOrder.SelectedIndex, f.txtLADate.Text, f.rbtnIncLA.Checked})
        Assert.Equal(New Object() {"Task Review Sample", 6, 1, 1, "2026-04-01", True}, choices)
    End Sub

    <Fact>
    Public Sub EachReportType_PicksTasksByItsRule_AndTheIPTFilter()
        Dim picked As New List(Of String())
        Dim messages = RunAddin(app, Sub(f)
                                         picked.Add(Run(f, f.rbtnStatDate, "2026-04-01"))
                                         picked.Add(Run(f, f.rbtnIncLA, "2026-04-01"))
                                         picked.Add(Run(f, f.rbtnLookAhead, "2026-04-01"))
                                         ' This report type is given an earlier date than the
                                         ' other runs.
                                         picked.Add(Run(f, f.rbtnCompActs, "2026-02-15"))
                                         picked.Add(Run(f, f.rbtnInterfaces, "2026-04-01"))
                                         picked.Add(Run(f, f.rbtnTasksAtRisk, "2026-04-01"))
                                         picked.Add(Run(f, f.rbtnLookAhead, "2026-04-01", "TEST"))
                                         ' An empty date is refused with a message and writes no
                                         ' chart, so this run returns Nothing.
                                         picked.Add(Run(f, f.rbtnLookAhead, ""))
                                         ' No task matches this filter, so the message "No tasks
                                         ' were found" appears and no chart is written.
                                         picked.Add(Run(f, f.rbtnCompActs, "2026-02-28", "TEST"))
                                     End Sub)
        Assert.Equal({"Design review", "Vendor parts"}, picked(0))
        Assert.Equal({"Design review", "Prototype build", "Vendor parts"}, picked(1))
        Assert.Equal({"Integration test", "Prototype build", "Test procedures", "Training material", "Vendor parts"}, picked(2))
        Assert.Equal({"Lab setup", "Site survey"}, picked(3))
        Assert.Equal({"Design review", "Prototype build"}, picked(4))
        Assert.Equal({"Test procedures", "Vendor parts"}, picked(5))
        Assert.Equal({"Integration test", "Test procedures"}, picked(6))
        Assert.Null(picked(7))
        Assert.Null(picked(8))
        ' Both messages are recorded in the order the runs met them.
        Assert.Equal({"You must enter a valid look to/from date for this report", "No tasks were found for the selected report."}, messages)
    End Sub

    <Fact>
    Public Sub Sort_ComparesByTypeAndOrder()
        Dim picked As New List(Of String())
        RunAddin(app, Sub(f)
                          picked.Add(Run(f, f.rbtnLookAhead, "2026-04-01", "", {6, 1}))
                          picked.Add(Run(f, f.rbtnLookAhead, "2026-04-01", "", {6, 0}))
                          ' Two sort keys are used here, and the order index 0 is the opposite of
                          ' Run's default of 1.
                          picked.Add(Run(f, f.rbtnLookAhead, "2026-04-01", "", {3, 0, 6, 1}, 0))
                      End Sub)
        Assert.Equal({"Vendor parts", "Training material", "Integration test", "Test procedures", "Prototype build"}, picked(0))
        ' Compared as text, "-7" sorts as "7".
        Assert.Equal({"Integration test", "Test procedures", "Prototype build", "Training material", "Vendor parts"}, picked(1))
        Assert.Equal({"Test procedures", "Integration test", "Prototype build", "Vendor parts", "Training material"}, picked(2))
    End Sub

    <Fact>
    Public Sub Export_PutsEachChartOnASlide_AndKeepsItsOptions()
        ' Two copies of the sample template give two charts to export.
        Dim sTemplates = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "TR2020 Templates")).FullName
        For Each sName In {"Chart A", "Chart B"}
            File.Copy(Path.Combine(SampleDir, "Task Review Sample.MTP"), Path.Combine(sTemplates, sName & ".MTP"), True)
        Next
        ' The profile must point at the new folder before the start so that the main window lists
        ' both copies.
        StoreSetting("Profiles\Default Profile", "txtTemplateLoc", sTemplates)
        Dim listed As String() = Nothing, options As Object() = Nothing
        Dim ui As New UiDriver()
        ' The export window is modal, so its actions are registered before RunAddin and run when
        ' the window appears.
        ui.OnForm(Of frmExport)(Sub(x)
                                    listed = x.lstCharts.Items.Cast(Of String)().ToArray()
                                    x.chkSubDir.Checked = True
                                    x.btnExport.PerformClick()
                                    x.btnClose.PerformClick()
                                End Sub)
        Dim messages = RunAddin(app, Sub(f)
                                         Run(f, f.rbtnIncLA, "2026-04-01", sTemplate:="Chart A")
                                         Run(f, f.rbtnIncLA, "2026-04-01", sTemplate:="Chart B")
                                         f.ExportToPowerPointToolStripMenuItem.PerformClick()
                                     End Sub, ui)
        Dim charts = {"Chart A", "Chart B"}.Select(Function(n) Path.Combine(sSaveDir, n & " 2026-03-01.mlh")).ToArray()
        ' The presentation is named after today's date and saved in the save folder.
        Dim sPresentation = Path.Combine(sSaveDir, "Task Review " & Format(Now, "yyyy-MM-dd") & ".pptx")
        ' The listing order is not assumed, so the names are sorted before comparing.
        Assert.Equal(charts, listed.OrderBy(Function(c) c))
        Assert.Equal({"2 charts exported to " & sPresentation}, messages)
        ' The presentation is read as text, with one line per slide in the order of the list.
        Assert.Equal(listed.Select(Function(c, i) "Slide " & (i + 1) & ": " & c), File.ReadAllLines(sPresentation))

        ' A new driver and a new start check that the export window restores its folder and
        ' subfolder choice.
        ui = New UiDriver()
        ui.OnForm(Of frmExport)(Sub(x)
                                    options = {x.txtLookIn.Text, x.chkSubDir.Checked}
                                    x.btnClose.PerformClick()
                                End Sub)
        RunAddin(OpenProject(SampleProject), Sub(f) f.ExportToPowerPointToolStripMenuItem.PerformClick(), ui)
        Assert.Equal(New Object() {sSaveDir, True}, options)
    End Sub

    <Fact>
    Public Sub Export_ListsSubfolderChartsOnlyWhenChecked_AndSaysSoWhenThereIsNone()
        ' This chart sits in a subfolder, so it should be listed only while chkSubDir is checked.
        Dim sOld = Path.Combine(Directory.CreateDirectory(Path.Combine(sSaveDir, "Older")).FullName, "Old 2026-01-01.mlh")
        File.WriteAllText(sOld, "")
        ' A file without the chart extension is never listed.
        File.WriteAllText(Path.Combine(sSaveDir, "notes.txt"), "")
        Dim sEmpty = Directory.CreateDirectory(Path.Combine(sSaveDir, "Empty")).FullName
        Dim topOnly As String() = Nothing, withSubfolders As String() = Nothing
        Dim ui As New UiDriver()
        ui.OnForm(Of frmExport)(Sub(x)
                                    topOnly = x.lstCharts.Items.Cast(Of String)().ToArray()
                                    x.chkSubDir.Checked = True
                                    withSubfolders = x.lstCharts.Items.Cast(Of String)().ToArray()
                                    ' Exporting from an empty folder is expected to show a message
                                    ' and create no file there.
                                    x.txtLookIn.Text = sEmpty
                                    x.btnExport.PerformClick()
                                    x.btnClose.PerformClick()
                                End Sub)
        Dim messages = RunAddin(app, Sub(f) f.ExportToPowerPointToolStripMenuItem.PerformClick(), ui)
        Assert.Empty(topOnly)
        Assert.Equal({sOld}, withSubfolders)
        Assert.Equal({"No Milestones charts were found in " & sEmpty}, messages)
        Assert.Empty(Directory.GetFiles(sEmpty))
    End Sub

End Class
