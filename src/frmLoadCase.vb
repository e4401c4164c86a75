Public Class frmLoadCase
    ''' <summary>
    ''' The three load-case names and LoadSet (0: three separate cases, 1: case 3 is the sum of
    ''' cases 1 and 2). MainForm sets them before showing and reads them back after OK.
    ''' </summary>
    Public name1, name2, name3 As String
    Public nSet As Integer

    Private Sub frmLoadCase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtName1.Text = name1
        txtName2.Text = name2
        txtName3.Text = name3
        chkSum.Checked = (nSet = 1)
        If dark_mode > 0 Then
            BackColor = dark_color3
            ForeColor = Color.White
            For Each c As Control In getTextBox(Me)
                setTextBox(c)
            Next
            setButton(btnOk)
            setButton(btnCancel)
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Empty names are handed back as they are; MainForm replaces them by the default names.
        name1 = txtName1.Text
        name2 = txtName2.Text
        name3 = txtName3.Text
        nSet = If(chkSum.Checked, 1, 0)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
