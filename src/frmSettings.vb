Public Class frmSettings
    Inherits Form
End Class
