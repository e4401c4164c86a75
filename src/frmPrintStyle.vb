Public Class frmPrintStyle
    ''' <summary>
    ''' Set when the dialog closes with OK: 1 prints and 2 previews the stored choice, 0 only keeps it.
    ''' </summary>
    Public job As Integer

    ''' <summary>
    ''' The check boxes are named after their index: chkItem4 stands for bPrnItem(4) and chkLoad2
    ''' for bPrnLoad(2). bPrnItem(5) has no page in SetPrnContents and no box.
    ''' </summary>
    Private Sub frmPrintStyle_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each c As CheckBox In grpItem.Controls
            c.Checked = bPrnItem(CInt(c.Name.Substring(7)))
        Next
        For Each c As CheckBox In grpLoad.Controls
            c.Checked = bPrnLoad(CInt(c.Name.Substring(7)))
            c.Text = UserName(CInt(c.Name.Substring(7)))
        Next
        txtCaption.Text = UserName(3)
        txtScale.Text = FloatToStr(pr_scale)
        chkPageNum.Checked = pr_page_print > 0
        txtPageNum.Text = CStr(pr_page_num)
        If dark_mode > 0 Then
            BackColor = dark_color3
            ForeColor = Color.White
            For Each c As Control In getTextBox(Me)
                setTextBox(c)
            Next
            setButton(btnPreview)
            setButton(btnPrint)
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click, btnPrint.Click, btnPreview.Click
        Dim s As Double = StrToFloat(txtScale.Text)
        Dim n As Integer = StrToInt(txtPageNum.Text)
        ' The scale divides the drawing size, and pages are numbered from 1.
        If s <= 0 Or n < 1 Then
            ShowError("入力値に誤りがあります")
            Exit Sub
        End If
        For Each c As CheckBox In grpItem.Controls
            bPrnItem(CInt(c.Name.Substring(7))) = c.Checked
        Next
        For Each c As CheckBox In grpLoad.Controls
            bPrnLoad(CInt(c.Name.Substring(7))) = c.Checked
        Next
        UserName(3) = txtCaption.Text
        pr_scale = s
        pr_page_print = BoolToInt(chkPageNum.Checked)
        pr_page_num = n
        job = 0
        If sender Is btnPrint Then job = 1
        If sender Is btnPreview Then job = 2
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
