Public Class frmEditMemb
    ''' <summary>
    ''' Number of members being edited; above 1 the values of differing members come in as -1
    ''' (codes and lists) or 0 (values).
    ''' </summary>
    Public nSelect As Integer
    ''' <summary>
    ''' 0..1: end codes at start and end (0 rigid, 1 pin, 2 rotation spring); 2: section as MatList
    ''' index plus 1; 3..5: member-load list of load case 0..2 as LoadList index plus 1. 0 is none
    ''' and -1 a mixed selection.
    ''' </summary>
    Public dati(5) As Integer
    ''' <summary>
    ''' 0..1: spring values (MN･m/rad) for code 2, 0 with any other code; 2: self-weight (kN/m).
    ''' </summary>
    Public datf1(2) As Double
    ''' <summary>
    ''' Directly given end values Ci, Cj, M0, Qi, Qj, Ni, Nj of each load case.
    ''' </summary>
    Public datf2(2, 6) As Double
    ''' <summary>
    ''' Above 0 for each group of values that the user changed; only these are written back.
    ''' </summary>
    Public ChangedPin, ChangedMat, ChangedLoad, ChangedWeight As Integer

    Private cboPin(), cboLoad() As ComboBox

    Private Sub frmEditMemb_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i, j As Integer

        cboPin = {cboPin0, cboPin1}
        cboLoad = {cboLoad0, cboLoad1, cboLoad2}
        If nSelect > 1 Then Text &= " (" & nSelect & " 本)"
        For i = 0 To 1
            cboPin(i).SelectedIndex = dati(i)
            If dati(i) = 2 Then Controls("txtBane" & i).Text = FloatToStr(datf1(i))
        Next
        ' Entry 0 is "none", so the list index is the MatList or LoadList index plus 1.
        cboMat.Items.Add("指定なし")
        For i = 0 To nMatList
            cboMat.Items.Add(MatList(i).name)
        Next
        cboMat.SelectedIndex = dati(2)
        txtWeight.Text = FloatToStr(datf1(2))
        For i = 0 To 2
            Controls("lblCase" & i).Text = UserName(i)
            cboLoad(i).Items.Add("指定なし")
            For j = 0 To nLoadList
                cboLoad(i).Items.Add(LoadList(j).name)
            Next
            cboLoad(i).SelectedIndex = dati(3 + i)
            For j = 0 To 6
                Controls("txtCmq" & i & j).Text = FloatToStr(datf2(i, j))
            Next
        Next

        If dark_mode > 0 Then
            BackColor = dark_color3
            ForeColor = Color.White
            For Each c As Control In getTextBox(Me)
                setTextBox(c)
            Next
            For Each c As Control In getComboBox(Me)
                setComboBox(c)
            Next
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

    Private Sub cboPin_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPin0.SelectedIndexChanged, cboPin1.SelectedIndexChanged
        txtBane0.Enabled = cboPin0.SelectedIndex = 2
        txtBane1.Enabled = cboPin1.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' The number in t, or d itself while t still shows d, so that an untouched value keeps its
    ''' digits beyond those shown.
    ''' </summary>
    Private Function GetVal(t As Control, d As Double) As Double
        Dim v As Double = StrToFloat(t.Text)
        Return If(FloatToStr(v) = FloatToStr(d), d, v)
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim di(5) As Integer
        Dim d1(2), d2(2, 6) As Double
        Dim i, j As Integer

        ChangedPin = 0
        ChangedLoad = 0
        For i = 0 To 1
            di(i) = cboPin(i).SelectedIndex
            ' The spring value is kept only with code 2 and is 0 otherwise.
            If di(i) = 2 Then d1(i) = GetVal(Controls("txtBane" & i), datf1(i))
            If di(i) <> dati(i) Or (di(i) = 2 And d1(i) <> datf1(i)) Then ChangedPin = 1
        Next
        di(2) = cboMat.SelectedIndex
        ChangedMat = If(di(2) <> dati(2), 1, 0)
        For i = 0 To 2
            di(3 + i) = cboLoad(i).SelectedIndex
            If di(3 + i) <> dati(3 + i) Then ChangedLoad = 1
            For j = 0 To 6
                d2(i, j) = GetVal(Controls("txtCmq" & i & j), datf2(i, j))
                If d2(i, j) <> datf2(i, j) Then ChangedLoad = 1
            Next
        Next
        d1(2) = GetVal(txtWeight, datf1(2))
        ChangedWeight = If(d1(2) <> datf1(2), 1, 0)

        ' A changed group is written whole to every member, so a mixed (blank) choice in it must
        ' be made first.
        If ChangedPin > 0 And (di(0) < 0 Or di(1) < 0) Then
            ShowError("部材端の条件を選択してください")
        ElseIf ChangedLoad > 0 And (di(3) < 0 Or di(4) < 0 Or di(5) < 0) Then
            ShowError("部材荷重リストを選択してください")
        ElseIf ChangedPin > 0 And (di(0) = 2 And d1(0) <= 0 Or di(1) = 2 And d1(1) <= 0) Or d1(2) < 0 Then
            ShowError("入力値に誤りがあります")
        Else
            dati = di
            datf1 = d1
            datf2 = d2
            DialogResult = DialogResult.OK
        End If
    End Sub

End Class
