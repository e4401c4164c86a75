''' <summary>
''' Dialog with three check boxes whose states are copied into bSel on OK; the result is set to OK
''' only when at least one box is ticked.
''' </summary>
Public Class frmDeleteLoad
    ''' <summary>
    ''' An upper bound of 2 gives three slots, indexed 0 to 2, one per check box.
    ''' </summary>
    Public bSel(2) As Boolean
    Private Sub frmDeleteLoad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If dark_mode > 0 Then
            BackColor = dark_color3
            ForeColor = Color.White
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        bSel(0) = chkLoad1.Checked
        bSel(1) = chkLoad2.Checked
        bSel(2) = chkLoad3.Checked
        ' With no box ticked, this method leaves DialogResult unset.
        If bSel(0) Or bSel(1) Or bSel(2) Then Me.DialogResult = DialogResult.OK
    End Sub

End Class
