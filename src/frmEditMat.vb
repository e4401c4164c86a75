Public Class frmEditMat
    Inherits Form
    Friend cboListNum As New ComboBox
    Public _num(MAX_MAT_LIST) As Integer
    Public _name(MAX_MAT_LIST) As String
    Public _datf(MAX_MAT_LIST, A_MAT_DATF) As Double
    Public nMaxList, nLastNum, CurData, nDeleted As Integer
    Public Sub SetStat()
    End Sub
End Class
