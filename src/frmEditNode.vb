Public Class frmEditNode

    ''' <summary>
    ''' dati(0) is the support: 0 free, 1 pin, 2 roller, 3 fixed, 4 vertical spring with its value
    ''' in bane (×10⁷ N/mm, as PrintNodePos prints it), -1 when the selected nodes differ.
    ''' datf2(case, k) holds the nodal loads in X, Y (kN) and moment (kN･m); dati(1..3) flag forced
    ''' displacements in X, Y and rotation, and datf3(0..1) hold those in X and Y (mm).
    ''' Each Changed member is 1 when its group was edited.
    ''' </summary>
    Public nSelect As Integer
    Public dati(3) As Integer
    Public bane As Double
    Public datf2(2, 2) As Double
    Public datf3(1) As Double
    Public ChangedStat, ChangedLoad, ChangedDisp As Integer

    Private txtLoad(,) As TextBox
    Private chkDisp() As CheckBox

    Private Sub frmEditNode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i, k As Integer
        txtLoad = {{txtLoad00, txtLoad01, txtLoad02}, {txtLoad10, txtLoad11, txtLoad12}, {txtLoad20, txtLoad21, txtLoad22}}
        chkDisp = {chkDispX, chkDispY, chkDispR}
        lblCount.Text = "選択された節点数 : " & CStr(nSelect)
        lblCase0.Text = UserName(0)
        lblCase1.Text = UserName(1)
        lblCase2.Text = UserName(2)
        cboSupport.SelectedIndex = dati(0)
        txtBane.Text = FloatToStr(bane)
        For i = 0 To 2
            For k = 0 To 2
                txtLoad(i, k).Text = FloatToStr(datf2(i, k))
            Next
            ' EditNode2 applies only the X and Y loads to several nodes, so the moment is not offered.
            If nSelect > 1 Then
                txtLoad(i, 2).Text = ""
                txtLoad(i, 2).Enabled = False
            End If
            chkDisp(i).Checked = dati(1 + i) > 0
        Next
        txtDispX.Text = FloatToStr(datf3(0))
        txtDispY.Text = FloatToStr(datf3(1))
        SetEnabled(Nothing, Nothing)

        ' The shown texts are kept to tell which groups the user changed.
        For Each t As TextBox In getTextBox(Me)
            t.Tag = t.Text
            If dark_mode > 0 Then setTextBox(t)
        Next
        If dark_mode > 0 Then
            Me.BackColor = dark_color3
            Me.ForeColor = Color.White
            setComboBox(cboSupport)
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

    Private Sub SetEnabled(sender As Object, e As EventArgs) Handles cboSupport.SelectedIndexChanged, chkDispX.CheckedChanged, chkDispY.CheckedChanged
        txtBane.Enabled = cboSupport.SelectedIndex = 4
        txtDispX.Enabled = chkDispX.Checked
        txtDispY.Enabled = chkDispY.Checked
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim i, k As Integer
        For Each t As TextBox In getTextBox(Me)
            If Trim(t.Text) <> "" And Not IsNumeric(t.Text) Then
                ShowError("入力値に誤りがあります")
                t.Focus()
                Exit Sub
            End If
        Next

        ' A mixed selection (-1) left blank counts as unchanged and keeps each node's support.
        ' Supports are not checked against loads or displacements here; CheckData reports those.
        If cboSupport.SelectedIndex <> dati(0) Or txtBane.Text <> txtBane.Tag Then
            ChangedStat = 1
            dati(0) = cboSupport.SelectedIndex
            bane = If(dati(0) = 4, StrToFloat(txtBane.Text), 0.0)
        End If

        For i = 0 To 2
            For k = 0 To 2
                If txtLoad(i, k).Text <> txtLoad(i, k).Tag Then ChangedLoad = 1
            Next
            If chkDisp(i).Checked <> (dati(1 + i) > 0) Then ChangedDisp = 1
        Next
        If ChangedLoad > 0 Then
            For i = 0 To 2
                For k = 0 To 2
                    datf2(i, k) = StrToFloat(txtLoad(i, k).Text)
                Next
            Next
        End If
        If txtDispX.Text <> txtDispX.Tag Or txtDispY.Text <> txtDispY.Tag Then ChangedDisp = 1
        If ChangedDisp > 0 Then
            For i = 0 To 2
                dati(1 + i) = BoolToInt(chkDisp(i).Checked)
            Next
            datf3(0) = StrToFloat(txtDispX.Text)
            datf3(1) = StrToFloat(txtDispY.Text)
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
