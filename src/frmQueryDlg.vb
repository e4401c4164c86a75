Public Class frmQueryDlg

    ' OK keeps the change and Cancel undoes it. MainForm reads chkNoQuery after either answer.
    Private Sub frmQueryDlg_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If dark_mode > 0 Then
            Me.BackColor = dark_color3
            Me.ForeColor = Color.White
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

End Class
