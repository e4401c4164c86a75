Public Class frmEditLoad
    Inherits Form
    Friend cboListNum As New ComboBox
    Friend cboDir As New ComboBox
    Public _num(MAX_LOAD_LIST), _dir(MAX_LOAD_LIST), _nload(MAX_LOAD_LIST) As Integer
    Public _name(MAX_LOAD_LIST) As String
    Public _wload(MAX_LOAD_LIST), _pload(MAX_LOAD_LIST) As Double
    Public _dati(MAX_LOAD_LIST, 2, 1) As Integer
    Public _datf(MAX_LOAD_LIST, 2, 4) As Double
    Public nMaxList, nLastNum, CurData As Integer
    Public Sub SetStat()
    End Sub
End Class
