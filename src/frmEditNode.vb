Public Class frmEditNode
    Inherits Form
    Public nSelect As Integer
    Public dati(3) As Integer
    Public bane As Double
    Public datf2(2, 2) As Double
    Public datf3(1) As Double
    Public ChangedStat, ChangedLoad, ChangedDisp As Integer
End Class
