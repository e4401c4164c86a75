Public Class frmPrintStyle
    Inherits Form
    Public job As Integer
End Class
