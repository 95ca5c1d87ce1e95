Public Class frmSplash

    Private Sub frmSplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim oInfo As New ApplicationServices.AssemblyInfo(GetType(frmSplash).Assembly)

        lblProduct.Text = oInfo.ProductName
        lblVersion.Text = "Version " & oInfo.Version.ToString()

        WorkingProfile = New ProfileData()
        sUpdatePage = GetRegSetting("Options", "UpdatePage", "")
    End Sub

    ''' <summary>
    ''' The splash stays behind the main window and closes when the main window closes.
    ''' </summary>
    Private Sub frmSplash_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim frmM As New frmMain()

        Refresh()
        frmM.ShowDialog(Me)
        frmM.Dispose()
        Close()
    End Sub

End Class
