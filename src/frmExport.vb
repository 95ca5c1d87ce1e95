Public Class frmExport
    Inherits Form
End Class
