''' <summary>
''' Puts the saved Milestones charts of a folder into a PowerPoint presentation, one slide each.
''' </summary>
Public Class frmExport

    ''' <summary>
    ''' Setting these two controls fires the chart-listing handler only when a value actually
    ''' changes, so ListCharts is also called directly to fill the list on first show.
    ''' </summary>
    Private Sub frmExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtLookIn.Text = WorkingProfile.txtLookIn
        chkSubDir.Checked = WorkingProfile.chkSubDir
        ListCharts()
    End Sub

    ''' <summary>
    ''' Lists the files in the look-in folder, and its subfolders when checked, that end in the
    ''' Milestones chart extension.
    ''' </summary>
    Private Sub ListCharts()
10:     On Error GoTo Error_Handler

20:     lstCharts.Items.Clear()
30:     If Directory.Exists(txtLookIn.Text) Then
40:         For Each sFile As String In Directory.GetFiles(txtLookIn.Text, "*", IIf(chkSubDir.Checked, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
50:             If sFile.EndsWith(sMilesVersion, StringComparison.OrdinalIgnoreCase) Then lstCharts.Items.Add(sFile)
60:         Next
70:     End If
80:     Exit Sub

' GetFiles builds its whole array before anything is added, so a failing scan, such as a folder
' that cannot be read, leaves the list empty after the Clear.
Error_Handler:
90:     ShowError(Erl(), Err.Number & "-" & Err.Description, "ListCharts", "frmExport", "")
    End Sub

    ''' <summary>
    ''' Each keystroke in the path rescans the folder, and a partly typed path that does not exist
    ''' just gives an empty list.
    ''' </summary>
    Private Sub txtLookIn_TextChanged(sender As Object, e As EventArgs) Handles txtLookIn.TextChanged, chkSubDir.CheckedChanged
        ListCharts()
    End Sub

    Private Sub btnLookIn_Click(sender As Object, e As EventArgs) Handles btnLookIn.Click
        Using dlgFolder As New FolderBrowserDialog()
            dlgFolder.SelectedPath = txtLookIn.Text
            If dlgFolder.ShowDialog(Me) = DialogResult.OK Then txtLookIn.Text = dlgFolder.SelectedPath
        End Using
    End Sub

    ''' <summary>
    ''' The folder choices are stored before the empty check, so they are kept even when nothing
    ''' gets exported.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
10:     On Error GoTo Error_Handler

        ' List items count from 0 and slide positions from 1, so item 0 becomes slide 1 and each
        ' new slide goes after the last one.
        Dim iCntr As Integer
        ' Named with today's date inside the look-in folder, so two exports on the same day use
        ' the same path.
        Dim sPresentation As String
        Dim oPPApp
        Dim oPresentation

20:     WorkingProfile.txtLookIn = txtLookIn.Text
30:     WorkingProfile.chkSubDir = chkSubDir.Checked
40:     WorkingProfile.saveExportOptions()

50:     If lstCharts.Items.Count = 0 Then
60:         ShowMessage("No Milestones charts were found in " & txtLookIn.Text)
70:         Exit Sub
80:     End If

90:     oPPApp = CreateObject("PowerPoint.Application")
100:    oPresentation = oPPApp.Presentations.Add()
110:    For iCntr = 0 To lstCharts.Items.Count - 1
            'a blank slide holding the chart as an embedded object
120:        oPresentation.Slides.Add(iCntr + 1, 12).Shapes.AddOLEObject(0, 0, -1, -1, "", lstCharts.Items(iCntr))
130:    Next iCntr
140:    sPresentation = Path.Combine(txtLookIn.Text, "Task Review " & Format(Now, "yyyy-MM-dd") & ".pptx")
150:    oPresentation.SaveAs(sPresentation)
160:    oPresentation.Close()
170:    oPPApp.Quit()
        oPPApp = Nothing

180:    ShowMessage(lstCharts.Items.Count & " charts exported to " & sPresentation)
190:    Exit Sub

' oPPApp starts as Nothing, so PowerPoint is quit only when it was started, and the partly built
' presentation is not saved.
Error_Handler:
200:    ShowError(Erl(), Err.Number & "-" & Err.Description, "btnExport_Click", "frmExport", "")
210:    If oPPApp IsNot Nothing Then oPPApp.Quit()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
