''' <summary>
''' Lets the user mark one of three load cases, labelled by UserName(0..2), as the
''' forced-displacement case, or none of them. Load reads the shared DispCase to check a button, and
''' OK writes the choice back.
''' </summary>
Public Class frmDispCase
    Private Sub frmDispCase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        radCase0.Text = UserName(0)
        radCase1.Text = UserName(1)
        radCase2.Text = UserName(2)
        ' DispCase -1 means no forced-displacement case.
        Select Case DispCase
            Case 0
                radCase0.Checked = True
            Case 1
                radCase1.Checked = True
            Case 2
                radCase2.Checked = True
            ' Any value outside 0 to 2, not only -1, checks None.
            Case Else
                radNone.Checked = True
        End Select
        If dark_mode > 0 Then
            BackColor = dark_color3
            ForeColor = Color.White
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' radNone being checked falls through every branch to -1, the same value Load treats as
        ' none.
        If radCase0.Checked Then
            DispCase = 0
        ElseIf radCase1.Checked Then
            DispCase = 1
        ElseIf radCase2.Checked Then
            DispCase = 2
        Else
            DispCase = -1
        End If
        ' Cancel leaves DispCase unchanged.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
