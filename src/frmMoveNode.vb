''' <summary>
''' Dialog that reads X and Y offsets, checks them and sets their signs, then leaves them in MoveX
''' and MoveY for the caller to use when it returns OK.
''' </summary>
Public Class frmMoveNode

	Public MoveX As Double
	Public MoveY As Double

	Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
		MoveX = StrToFloat(txtMoveX.Text)
		MoveY = StrToFloat(txtMoveY.Text)

		' Out-of-range input keeps the dialog open, because DialogResult stays unset.
		If MoveX > 99999 Or MoveX < -99999 Or MoveY > 99999 Or MoveY < -99999 Then
            ShowError("入力値に誤りがあります")
            Exit Sub
        End If
        ' The second radio choice negates the offset, so 5 becomes -5.
        If radX2.Checked = True Then
            MoveX *= -1
        End If
        If radY2.Checked = True Then
            MoveY *= -1
        End If
		' When both offsets are under 0.1 in size, there is no move, so the dialog cancels.
		If Math.Abs(MoveX) < 0.1 And Math.Abs(MoveY) < 0.1 Then
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Exit Sub
		End If
		Me.DialogResult = System.Windows.Forms.DialogResult.OK

	End Sub

	Private Sub frmMoveNode_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		If dark_mode > 0 Then
			Me.BackColor = dark_color3
			Me.ForeColor = Color.White
			For Each c As Control In getTextBox(Me)
				setTextBox(c)
			Next

            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

End Class
