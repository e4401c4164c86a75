''' <summary>
''' Shows the shared WeightCase setting as one of three radio buttons when the dialog loads, and
''' writes the choice back to WeightCase only when OK is clicked.
''' </summary>
Public Class frmWeightCase
    Private Sub frmWeightCase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case WeightCase
            Case 0
                radCase0.Checked = True
            Case 1
                radCase1.Checked = True
            ' Any value other than 0 or 1, including negative ones, selects the third button and
            ' becomes 2 after OK.
            Case Else
                radCase2.Checked = True
        End Select
        If dark_mode > 0 Then
            Me.BackColor = dark_color3
            Me.ForeColor = Color.White
            setButton(btnOk)
            setButton(btnCancel)
        End If

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If radCase0.Checked Then
            WeightCase = 0
        ElseIf radCase1.Checked Then
            WeightCase = 1
        Else
            WeightCase = 2
        End If
        ' Setting DialogResult closes a modally shown form and reports OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

End Class
