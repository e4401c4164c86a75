Public Class frmEditMemb
    Inherits Form
    Public nSelect As Integer
    Public dati(5) As Integer
    Public datf1(2) As Double
    Public datf2(2, 6) As Double
    Public ChangedPin, ChangedMat, ChangedLoad, ChangedWeight As Integer
End Class
