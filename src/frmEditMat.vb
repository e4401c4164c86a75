''' <summary>
''' Edits the section list, kept as slots 1..nMaxList of parallel arrays, with slot 0 as the new
''' entry. As in the member-load dialog, the caller fills the arrays and combo and sets Tag last,
''' and selecting an item shows its slot. Set validates and writes or appends a slot. Delete shifts
''' the later slots up and counts the deletion in nDeleted.
''' </summary>
Public Class frmEditMat
    ''' <summary>
    ''' Slots 1 to nMaxList hold the sections; slot 0 is the new entry, shown at combo index 0.
    ''' datf(0 to 4) are E, nu, A, As and I.
    ''' </summary>
    Public _num(MAX_MAT_LIST) As Integer
    Public _name(MAX_MAT_LIST) As String
    Public _datf(MAX_MAT_LIST, A_MAT_DATF) As Double
    ''' <summary>
    ''' nDeleted only grows, once per delete in this dialog.
    ''' </summary>
    Public nMaxList, nLastNum, CurData, nDeleted As Integer

    Private Function Boxes() As TextBox()
        ' Order matches _datf columns 0 to 4.
        Return {txtE, txtNu, txtA, txtAs, txtI}
    End Function

    Public Sub SetStat()
        txtName.Text = _name(CurData)
        For j = 0 To 4
            Boxes()(j).Text = FloatToStr(_datf(CurData, j), 2)
        Next
        btnSet.Text = If(CurData = 0, "登録", "変更")
        btnDelete.Enabled = CurData > 0
    End Sub

    Private Sub ShowSlot(ByVal n As Integer)
        ' CurData and SetStat are set here directly, so the slot is shown even when the selection
        ' event is skipped or the index does not change.
        cboListNum.SelectedIndex = n
        CurData = n
        SetStat()
    End Sub

    Private Sub frmEditMat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If dark_mode > 0 Then
            BackColor = dark_color3
            ForeColor = Color.White
            For Each c As Control In getTextBox(Me)
                setTextBox(c)
            Next
            setComboBox(cboListNum)
            setButton(btnSet)
            setButton(btnDelete)
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

    Private Sub cboListNum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboListNum.SelectedIndexChanged
        ' The caller sets Tag only after its own selection, so events during setup are ignored.
        If cboListNum.Tag Is Nothing Or cboListNum.SelectedIndex < 0 Then Return
        CurData = cboListNum.SelectedIndex
        SetStat()
    End Sub

    Private Sub btnSet_Click(sender As Object, e As EventArgs) Handles btnSet.Click
        Dim n As Integer = CurData
        If Trim(txtName.Text) = "" Then
            ShowError("断面の名称を入力してください")
            Return
        End If
        For Each t As TextBox In Boxes()
            ' Unlike the load dialog, a blank box is refused too, because IsNumeric is False for
            ' empty text.
            If Not IsNumeric(t.Text) Then
                ShowError("入力値に誤りがあります")
                Return
            End If
        Next
        ' A new section goes to slot nMaxList + 1 with number nLastNum + 1; e.g. 5 and 9 give slot
        ' 6, number 10.
        If n = 0 Then
            If nMaxList >= MAX_MAT_LIST Then
                ShowError("これ以上登録できません")
                Return
            End If
            nMaxList += 1
            nLastNum += 1
            n = nMaxList
            _num(n) = nLastNum
            cboListNum.Items.Add("")
        End If
        _name(n) = Trim(txtName.Text)
        For j = 0 To 4
            _datf(n, j) = StrToFloat(Boxes()(j).Text)
        Next
        cboListNum.Items(n) = _name(n)
        ShowSlot(n)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Later slots move up by one.
        For i = CurData To nMaxList - 1
            _num(i) = _num(i + 1)
            _name(i) = _name(i + 1)
            ' Every column up to A_MAT_DATF moves, not only the five shown.
            For j = 0 To A_MAT_DATF
                _datf(i, j) = _datf(i + 1, j)
            Next
        Next
        cboListNum.Items.RemoveAt(CurData)
        nMaxList -= 1
        nDeleted += 1
        ' After a delete the dialog returns to the new entry.
        ShowSlot(0)
    End Sub

End Class
