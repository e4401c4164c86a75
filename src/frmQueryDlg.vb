Public Class frmQueryDlg
    Inherits Form
    Friend chkNoQuery As New CheckBox
End Class
