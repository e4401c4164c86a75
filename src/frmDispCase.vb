Public Class frmDispCase
    Inherits Form
End Class
