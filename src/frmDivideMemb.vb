Public Class frmDivideMemb
    Inherits Form
    Public ni, nj, method As Integer
    Public span, dist As Double
End Class
