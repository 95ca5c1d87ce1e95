''' <summary>
''' Attaches to a running Microsoft Project instance if objProject is unset, runs CheckForPastProfs,
''' shows the splash form modally, then releases and clears that COM reference.
''' </summary>
Public Class clsTaskReview


    Public AppInstance As Object
    Public Sub Show()
        Dim frm As New frmSplash
        If objProject Is Nothing Then
            objProject = System.Runtime.InteropServices.Marshal.GetActiveObject("MSProject.Application")
        End If
        CheckForPastProfs()
        frm.ShowDialog()
        frm.Dispose()
        If objProject IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(objProject) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objProject)
            ' Clearing objProject makes the next Show call attach to Project again.
            objProject = Nothing
        End If

    End Sub

End Class
