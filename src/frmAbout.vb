''' <summary>
''' Fills the About window on load from the attributes of the assembly holding this form, showing
''' the product name in both caption and label, and closes it on OK.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim oInfo As New ApplicationServices.AssemblyInfo(GetType(frmAbout).Assembly)

        Text = "About " & oInfo.ProductName
        lblProduct.Text = oInfo.ProductName
        lblVersion.Text = "Version " & oInfo.Version.ToString()
        lblCopyright.Text = oInfo.Copyright
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Close()
    End Sub

End Class
