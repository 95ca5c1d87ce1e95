''' <summary>
''' Drives the main window through RunAddin with the sample project and checks what it shows and
''' what it stores in the registry. Each test starts with ResetRegistry so profiles and options from
''' earlier tests do not carry over, seeds values with StoreSetting and reads stored ones back with
''' ReadSetting. The callback given to RunAddin acts on the open main window, and RunAddin's result
''' is compared with the message texts the run showed. A UiDriver callback registered with OnForm
''' answers a window opened from the main window, such as the About box.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub SwitchingProfile_ReloadsThatProfilesChoices()
        ResetRegistry()
        ' The two profiles get different dates, so the date shown proves the second profile's
        ' values were loaded; optRptType 5 is the stored choice expected to leave Interfaces
        ' checked.
        StoreSetting("Profiles\Default Profile", "fldLADate", "2026-04-01")
        StoreSetting("Profiles\Second", "fldLADate", "2026-05-15")
        StoreSetting("Profiles\Second", "optRptType", "5")
        Dim sDate As String = "", interfaces As Boolean
        RunAddin(OpenProject(SampleProject), Sub(f)
                                                  ' FindStringExact ignores case, so Second is found
                                                  ' even if the registry hands the key name back in
                                                  ' lower case.
                                                  f.cbProfile.SelectedIndex = f.cbProfile.FindStringExact("Second")
                                                  sDate = f.txtLADate.Text
                                                  interfaces = f.rbtnInterfaces.Checked
                                              End Sub)
        Assert.Equal("2026-05-15", sDate)
        Assert.True(interfaces)
    End Sub

    <Fact>
    Public Sub TypingTheDate_UpdatesTheCaptions()
        ResetRegistry()
        Dim captions As New List(Of String)
        RunAddin(OpenProject(SampleProject), Sub(f)
                                                  f.txtLADate.Text = "2026-04-01"
                                                  captions.AddRange({f.rbtnIncLA.Text, f.rbtnInterfaces.Text, f.rbtnCompActs.Text, f.rbtnLookAhead.Text})
                                                  ' A text that is not a date shows as xx/xx/xxxx in
                                                  ' the look-ahead caption, while the status date
                                                  ' there comes from the sample project.
                                                  f.txtLADate.Text = "soon"
                                                  captions.Add(f.rbtnLookAhead.Text)
                                              End Sub)
        Assert.Equal({"Include Look Ahead to 2026-04-01", "Interfaces to 2026-04-01", "Completed Activities from 2026-04-01",
                      "Look Ahead from Status Date of 3/1/26 to 2026-04-01", "Look Ahead from Status Date of 3/1/26 to xx/xx/xxxx"}, captions)
    End Sub

    <Fact>
    Public Sub ChosenReportType_IsSelectedAgainOnTheNextStart()
        ResetRegistry()
        RunAddin(OpenProject(SampleProject), Sub(f) f.rbtnIncLA.Checked = True)
        Dim slipped, incLA As Boolean
        ' The second run reads its choices back from the registry, so both buttons being checked
        ' shows that Include Look Ahead was stored and that it goes with Slipped Activities.
        RunAddin(OpenProject(SampleProject), Sub(f)
                                                  slipped = f.rbtnSlippedActs.Checked
                                                  incLA = f.rbtnIncLA.Checked
                                              End Sub)
        Assert.True(slipped)
        Assert.True(incLA)
        Assert.Equal("2", ReadSetting("Profiles\Default Profile", "optRptType"))

        RunAddin(OpenProject(SampleProject), Sub(f)
                                                  f.rbtnLookAhead.Checked = True
                                                  f.rbtnSlippedActs.Checked = True
                                              End Sub)
        ' Ending on Slipped Activities after Look Ahead stores 1, where Slipped Activities with
        ' Include Look Ahead stored 2.
        Assert.Equal("1", ReadSetting("Profiles\Default Profile", "optRptType"))
    End Sub

    <Fact>
    Public Sub HelpMenu_DocumentationUpdateAndAbout()
        ResetRegistry()
        ' Starts True so the False check proves the run disabled the update item while no update
        ' page is stored.
        Dim updateEnabled As Boolean = True
        Dim about As String = ""
        Dim ui As New UiDriver()
        ' Registered before the run, so the About window opened from the Help menu is read and
        ' closed by this callback.
        ui.OnForm(Of frmAbout)(Sub(a)
                                   about = a.lblProduct.Text & " " & a.lblVersion.Text
                                   a.btnOK.PerformClick()
                               End Sub)
        Dim messages = RunAddin(OpenProject(SampleProject), Sub(f)
                                                                 updateEnabled = f.DownloadUpdateToolStripMenuItem.Enabled
                                                                 f.DocumentationToolStripMenuItem.PerformClick()
                                                                 f.AboutToolStripMenuItem.PerformClick()
                                                             End Sub, ui)
        Assert.False(updateEnabled)
        Dim sPdf = Path.Combine(Path.GetDirectoryName(GetType(AddinModule).Assembly.Location), "Task Review 2020 Help Documentation.pdf")
        Assert.Equal({"Could not find the offline help documentation installed on your computer. The tool expects the file to be installed here:" & vbNewLine & vbNewLine & sPdf}, messages)
        Assert.Equal("Task Review 2020 Version 20.0.0.0", about)

        ' Storing an update page enables the update item, and after it is clicked the
        ' product-update flag is back to False.
        StoreSetting("Options", "UpdatePage", "taskreview2020.html")
        messages = RunAddin(OpenProject(SampleProject), Sub(f)
                                                             updateEnabled = f.DownloadUpdateToolStripMenuItem.Enabled
                                                             f.DownloadUpdateToolStripMenuItem.PerformClick()
                                                         End Sub)
        Assert.True(updateEnabled)
        Assert.Single(messages, Function(m) m.StartsWith("An update for your product is available for download."))
        Assert.False(bProductUpdate)
    End Sub

End Class
