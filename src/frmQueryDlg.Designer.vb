<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryDlg
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Label1 = New Label()
        chkNoQuery = New CheckBox()
        btnCancel = New Button()
        btnOk = New Button()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 12)
        Label1.Name = "Label1"
        Label1.Size = New Size(281, 12)
        Label1.TabIndex = 0
        Label1.Text = "この変更を確定しますか？（中止すると元に戻します）"
        ' 
        ' chkNoQuery
        ' 
        chkNoQuery.AutoSize = True
        chkNoQuery.Location = New Point(14, 40)
        chkNoQuery.Name = "chkNoQuery"
        chkNoQuery.Size = New Size(168, 16)
        chkNoQuery.TabIndex = 1
        chkNoQuery.Text = "次回からは確認しない"
        chkNoQuery.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.FlatStyle = FlatStyle.System
        btnCancel.Location = New Point(244, 72)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(68, 24)
        btnCancel.TabIndex = 3
        btnCancel.Text = "中止"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' btnOk
        ' 
        btnOk.DialogResult = DialogResult.OK
        btnOk.FlatStyle = FlatStyle.System
        btnOk.Location = New Point(168, 72)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(68, 24)
        btnOk.TabIndex = 2
        btnOk.Text = "完了"
        btnOk.UseVisualStyleBackColor = True
        ' 
        ' frmQueryDlg
        ' 
        AcceptButton = btnOk
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = btnCancel
        ClientSize = New Size(323, 108)
        Controls.Add(btnCancel)
        Controls.Add(btnOk)
        Controls.Add(chkNoQuery)
        Controls.Add(Label1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmQueryDlg"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "確認"
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents chkNoQuery As CheckBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOk As Button
End Class
