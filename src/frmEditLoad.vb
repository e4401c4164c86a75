''' <summary>
''' Edits the member-load lists, which are held in parallel arrays indexed by slot. The caller fills
''' the arrays, nMaxList and nLastNum, and fills cboListNum so that combo index equals slot. It sets
''' Tag last, so selecting an item only then shows that slot through SetStat. StoreData validates
''' the shown controls and writes them into the current slot or appends a new slot; Set and OK both
''' use it. Delete shifts the later slots up. Each list holds three shapes, and each shape's type
''' combo decides which of its five parameter boxes are shown, labelled and stored.
''' </summary>
Public Class frmEditLoad

    ''' <summary>
    ''' Slot 0 is the new entry and slots 1..nMaxList are the lists, in the order of cboListNum.
    ''' _dati(, j, 0) is the type of shape j (0 = none), _dati(, j, 1) the both-sides flag (load
    ''' factor 2) and _datf(, j, 0..4) its parameters.
    ''' </summary>
    Public _num(MAX_LOAD_LIST), _dir(MAX_LOAD_LIST), _nload(MAX_LOAD_LIST) As Integer
    Public _name(MAX_LOAD_LIST) As String
    Public _wload(MAX_LOAD_LIST), _pload(MAX_LOAD_LIST) As Double
    Public _dati(MAX_LOAD_LIST, 2, 1) As Integer
    Public _datf(MAX_LOAD_LIST, 2, 4) As Double
    ''' <summary>
    ''' nMaxList is the highest used slot and nLastNum the last list number handed out; delete
    ''' lowers nMaxList but never nLastNum, so numbers are not reused here.
    ''' </summary>
    Public nMaxList, nLastNum, CurData As Integer

    ''' <summary>
    ''' Index into this array is the shape type code kept in _dati(, j, 0) and used as the row of
    ''' load_def.
    ''' </summary>
    Private ReadOnly TypeNames() As String = {"なし", "中央集中荷重", "3等分点集中荷重", "等間隔集中荷重",
        "2点集中荷重", "等分布荷重", "台形荷重", "部分台形荷重", "三角形荷重", "三角形荷重 (頂点任意)",
        "部分三角形荷重", "等勾配台形荷重", "台形荷重 (任意)", "小梁1本 (中央)", "小梁1本 (位置任意)",
        "小梁2本 (3等分)", "小梁2本 (位置任意)"}
    Private cboType() As ComboBox, chkBoth() As CheckBox, picType() As PictureBox
    ''' <summary>
    ''' First index is the shape j (0..2), second the parameter k (0..4).
    ''' </summary>
    Private txtPar(2, 4) As TextBox, lblPar(2, 4) As Label

    Public Sub New()
        InitializeComponent()
        cboType = {cboType1, cboType2, cboType3}
        chkBoth = {chkBoth1, chkBoth2, chkBoth3}
        picType = {picType1, picType2, picType3}
        For j = 0 To 2
            For k = 0 To 4
                ' Names join shape and parameter numbers from 1, e.g. j = 1, k = 2 finds txtPar23;
                ' Find searches nested containers too.
                txtPar(j, k) = Controls.Find("txtPar" & (j + 1) & (k + 1), True)(0)
                lblPar(j, k) = Controls.Find("lblPar" & (j + 1) & (k + 1), True)(0)
            Next
            ' Every combo gets the full list, so SelectedIndex equals the type code.
            cboType(j).Items.AddRange(TypeNames)
        Next
    End Sub

    ''' <summary>Shows the entry of slot CurData.</summary>
    Public Sub SetStat()
        txtName.Text = _name(CurData)
        cboDir.SelectedIndex = _dir(CurData)
        txtWLoad.Text = FloatToStr(_wload(CurData))
        txtPLoad.Text = FloatToStr(_pload(CurData))
        txtNLoad.Text = FloatToStr(_nload(CurData))
        For j = 0 To 2
            ' Changing the index raises cboType_SelectedIndexChanged, which sets visibility and
            ' labels before the parameter texts below are filled.
            cboType(j).SelectedIndex = _dati(CurData, j, 0)
            chkBoth(j).Checked = _dati(CurData, j, 1) = 1
            For k = 0 To 4
                txtPar(j, k).Text = FloatToStr(_datf(CurData, j, k))
            Next
        Next
        ' Slot 0 is the unsaved new entry and cannot be deleted.
        btnDelete.Enabled = CurData > 0
    End Sub

    Private Function ParCount(j As Integer) As Integer
        Dim t As Integer = cboType(j).SelectedIndex
        ' load_def column 0 is the parameter count of type t; none (0) or no selection (-1) gives
        ' 0.
        Return If(t > 0, load_def(t, 0), 0)
    End Function

    Private Sub cboType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboType1.SelectedIndexChanged, cboType2.SelectedIndexChanged, cboType3.SelectedIndexChanged
        Dim j As Integer = Array.IndexOf(cboType, sender)
        ' For example t = 6 gives Cmq22, t = 4 gives Cmq14 and t = 5 gives Cmq21.
        Dim t As Integer = cboType(j).SelectedIndex
        ' Type t shows the picture Cmq & row & column, four types to a row; none shows Cmq00.
        picType(j).Image = My.Resources.ResourceManager.GetObject(
            If(t > 0, "Cmq" & ((t - 1) \ 4 + 1) & ((t - 1) Mod 4 + 1), "Cmq00"))
        chkBoth(j).Enabled = t > 0
        For k = 0 To 4
            ' Boxes beyond the type's count are hidden, and StoreData neither checks nor keeps
            ' them.
            Dim show As Boolean = k < ParCount(j)
            txtPar(j, k).Visible = show
            lblPar(j, k).Visible = show
            If show Then
                ' load_def(t, k + 1) indexes the label texts; dis_inp2 is appended in parentheses
                ' only when not empty.
                Dim n As Integer = load_def(t, k + 1)
                lblPar(j, k).Text = dis_inp1(n) & If(dis_inp2(n) = "", "", " (" & dis_inp2(n) & ")")
            End If
        Next
    End Sub

    Private Sub cboListNum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboListNum.SelectedIndexChanged
        ' Tag stays Nothing while MainForm sets the dialog up.
        If cboListNum.Tag Is Nothing Or cboListNum.SelectedIndex < 0 Then Exit Sub
        CurData = cboListNum.SelectedIndex
        SetStat()
    End Sub

    ''' <summary>
    ''' Stores the shown entry in its slot, or as a new list numbered nLastNum + 1 when it is the
    ''' new entry. A missing name or a value that is not a number is refused.
    ''' </summary>
    Private Function StoreData() As Boolean
        ' Distributed load, point load and count are always checked; parameter boxes only up to
        ' ParCount.
        Dim txt As New List(Of TextBox) From {txtWLoad, txtPLoad, txtNLoad}
        If Trim(txtName.Text) = "" Then
            ShowError("名称を入力してください")
            Return False
        End If
        For j = 0 To 2
            For k = 0 To ParCount(j) - 1
                txt.Add(txtPar(j, k))
            Next
        Next
        For Each t In txt
            ' Blank boxes pass; only non-blank text that IsNumeric rejects stops the store, with
            ' focus on that box.
            If Trim(t.Text) <> "" And Not IsNumeric(t.Text) Then
                ShowError("入力値に誤りがあります")
                t.Focus()
                Return False
            End If
        Next
        Dim n As Integer = CurData
        ' The new entry is appended; e.g. with nMaxList 3 and nLastNum 7 it goes to slot 4 as list
        ' 8. Slot 0 itself is left as it was.
        If n = 0 Then
            ' The arrays run from 0 to MAX_LOAD_LIST, so slot MAX_LOAD_LIST is the last one
            ' usable.
            If nMaxList >= MAX_LOAD_LIST Then
                ShowError("これ以上部材荷重リストを登録できません")
                Return False
            End If
            nMaxList += 1
            nLastNum += 1
            n = nMaxList
            _num(n) = nLastNum
            cboListNum.Items.Add("")
        End If
        _name(n) = Trim(txtName.Text)
        _dir(n) = cboDir.SelectedIndex
        _wload(n) = StrToFloat(txtWLoad.Text)
        _pload(n) = StrToFloat(txtPLoad.Text)
        _nload(n) = StrToInt(txtNLoad.Text)
        For j = 0 To 2
            _dati(n, j, 0) = cboType(j).SelectedIndex
            ' The both-sides flag is dropped for a shape whose type is none.
            _dati(n, j, 1) = If(chkBoth(j).Checked And _dati(n, j, 0) > 0, 1, 0)
            For k = 0 To 4
                ' Unused parameters are stored as 0, so hidden leftover text is not kept.
                _datf(n, j, k) = If(k < ParCount(j), StrToFloat(txtPar(j, k).Text), 0)
            Next
        Next
        cboListNum.Items(n) = _name(n)
        ' Selecting slot n makes the event handler reload it through SetStat when the index
        ' changes.
        cboListNum.SelectedIndex = n
        Return True
    End Function

    Private Sub btnSet_Click(sender As Object, e As EventArgs) Handles btnSet.Click
        StoreData()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Slots CurData+1..nMaxList move up one; the old last slot keeps its data but lies beyond
        ' the new count.
        For i = CurData To nMaxList - 1
            _num(i) = _num(i + 1) : _name(i) = _name(i + 1) : _dir(i) = _dir(i + 1)
            _wload(i) = _wload(i + 1) : _pload(i) = _pload(i + 1) : _nload(i) = _nload(i + 1)
            For j = 0 To 2
                For k = 0 To 4
                    ' _dati has only two columns, k = 0 and 1.
                    If k < 2 Then _dati(i, j, k) = _dati(i + 1, j, k)
                    _datf(i, j, k) = _datf(i + 1, j, k)
                Next
            Next
        Next
        ' Removing the combo item keeps combo index equal to slot after the shift.
        cboListNum.Items.RemoveAt(CurData)
        nMaxList -= 1
        cboListNum.SelectedIndex = 0
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The shown entry is kept as well; an untouched empty new entry is left out.
        If CurData > 0 Or Trim(txtName.Text) <> "" Then
            ' A refused store keeps the dialog open.
            If Not StoreData() Then Exit Sub
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmEditLoad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If dark_mode > 0 Then
            BackColor = dark_color3
            ForeColor = Color.White
            For Each c As Control In getTextBox(Me)
                setTextBox(c)
            Next
            For Each c As Control In getComboBox(Me)
                setComboBox(c)
            Next
            setButton(btnSet)
            setButton(btnDelete)
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

End Class
