Public Class frmDivideMemb

    ''' <summary>
    ''' Set by MainForm: the member's start and end node numbers and its length in cm. On OK,
    ''' method is 0 for the midpoint, 1 for dist from ni, 2 for dist from nj.
    ''' </summary>
    Public ni, nj, method As Integer
    Public span, dist As Double

    Private Sub frmDivideMemb_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblMemb.Text = "部材 " & ni & " - " & nj & "　　部材長 " & FloatToStr(span) & " cm"
        radMethod1.Text = "始端（節点 " & ni & "）からの距離"
        radMethod2.Text = "終端（節点 " & nj & "）からの距離"
        If dark_mode > 0 Then
            Me.BackColor = dark_color3
            Me.ForeColor = Color.White
            setTextBox(txtDist)
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        If radMethod0.Checked Then
            method = 0
        ElseIf radMethod1.Checked Then
            method = 1
        Else
            method = 2
        End If
        If method > 0 Then
            dist = StrToFloat(txtDist.Text)
            ' Nodes closer than 0.1 count as one, so the new node keeps 0.1 from both ends. Text
            ' that is not a number reads as 0 and is refused here too.
            If dist < 0.1 Or dist > span - 0.1 Then
                ShowError("距離は部材長の範囲内で入力してください")
                Exit Sub
            End If
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
