<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMoveNode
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
        txtMoveY = New TextBox()
        txtMoveX = New TextBox()
        Label3 = New Label()
        Label5 = New Label()
        Label4 = New Label()
        Label6 = New Label()
        Label7 = New Label()
        btnCancel = New Button()
        btnOk = New Button()
        Panel1 = New Panel()
        radX2 = New RadioButton()
        radX1 = New RadioButton()
        Panel2 = New Panel()
        radY2 = New RadioButton()
        radY1 = New RadioButton()
        Panel1.SuspendLayout()
        Panel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' txtMoveY
        ' 
        txtMoveY.BorderStyle = BorderStyle.FixedSingle
        txtMoveY.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtMoveY.ImeMode = ImeMode.Off
        txtMoveY.Location = New Point(228, 64)
        txtMoveY.Name = "txtMoveY"
        txtMoveY.Size = New Size(60, 22)
        txtMoveY.TabIndex = 5
        txtMoveY.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtMoveX
        ' 
        txtMoveX.BorderStyle = BorderStyle.FixedSingle
        txtMoveX.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtMoveX.ImeMode = ImeMode.Off
        txtMoveX.Location = New Point(228, 32)
        txtMoveX.Name = "txtMoveX"
        txtMoveX.Size = New Size(60, 22)
        txtMoveX.TabIndex = 2
        txtMoveX.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(4, 6)
        Label3.Name = "Label3"
        Label3.Size = New Size(53, 12)
        Label3.TabIndex = 0
        Label3.Text = "水平方向"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(4, 6)
        Label5.Name = "Label5"
        Label5.Size = New Size(53, 12)
        Label5.TabIndex = 0
        Label5.Text = "鉛直方向"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(12, 12)
        Label4.Name = "Label4"
        Label4.Size = New Size(235, 12)
        Label4.TabIndex = 0
        Label4.Text = "節点の現在位置からの移動量を入力してください"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.ForeColor = Color.Gray
        Label6.Location = New Point(292, 68)
        Label6.Name = "Label6"
        Label6.Size = New Size(20, 12)
        Label6.TabIndex = 6
        Label6.Text = "cm"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.ForeColor = Color.Gray
        Label7.Location = New Point(292, 36)
        Label7.Name = "Label7"
        Label7.Size = New Size(20, 12)
        Label7.TabIndex = 3
        Label7.Text = "cm"
        ' 
        ' btnCancel
        ' 
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.FlatStyle = FlatStyle.System
        btnCancel.Location = New Point(244, 104)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(68, 24)
        btnCancel.TabIndex = 8
        btnCancel.Text = "中止"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' btnOk
        ' 
        btnOk.FlatStyle = FlatStyle.System
        btnOk.Location = New Point(168, 104)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(68, 24)
        btnOk.TabIndex = 7
        btnOk.Text = "完了"
        btnOk.UseVisualStyleBackColor = True
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(radX2)
        Panel1.Controls.Add(radX1)
        Panel1.Controls.Add(Label3)
        Panel1.Location = New Point(8, 32)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(216, 24)
        Panel1.TabIndex = 1
        ' 
        ' radX2
        ' 
        radX2.AutoSize = True
        radX2.Location = New Point(140, 4)
        radX2.Name = "radX2"
        radX2.Size = New Size(61, 16)
        radX2.TabIndex = 2
        radX2.Text = "← 左へ"
        radX2.UseVisualStyleBackColor = True
        ' 
        ' radX1
        ' 
        radX1.AutoSize = True
        radX1.Checked = True
        radX1.Location = New Point(68, 4)
        radX1.Name = "radX1"
        radX1.Size = New Size(61, 16)
        radX1.TabIndex = 1
        radX1.TabStop = True
        radX1.Text = "→ 右へ"
        radX1.UseVisualStyleBackColor = True
        ' 
        ' Panel2
        ' 
        Panel2.Controls.Add(radY2)
        Panel2.Controls.Add(radY1)
        Panel2.Controls.Add(Label5)
        Panel2.Location = New Point(8, 64)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(216, 24)
        Panel2.TabIndex = 4
        ' 
        ' radY2
        ' 
        radY2.AutoSize = True
        radY2.Location = New Point(140, 4)
        radY2.Name = "radY2"
        radY2.Size = New Size(61, 16)
        radY2.TabIndex = 2
        radY2.Text = "↓ 下へ"
        radY2.UseVisualStyleBackColor = True
        ' 
        ' radY1
        ' 
        radY1.AutoSize = True
        radY1.Checked = True
        radY1.Location = New Point(68, 4)
        radY1.Name = "radY1"
        radY1.Size = New Size(61, 16)
        radY1.TabIndex = 1
        radY1.TabStop = True
        radY1.Text = "↑ 上へ"
        radY1.UseVisualStyleBackColor = True
        ' 
        ' frmMoveNode
        ' 
        AcceptButton = btnOk
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = btnCancel
        ClientSize = New Size(323, 140)
        Controls.Add(Panel2)
        Controls.Add(Panel1)
        Controls.Add(btnCancel)
        Controls.Add(btnOk)
        Controls.Add(txtMoveY)
        Controls.Add(txtMoveX)
        Controls.Add(Label4)
        Controls.Add(Label6)
        Controls.Add(Label7)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmMoveNode"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "節点の移動"
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents txtMoveY As TextBox
    Friend WithEvents txtMoveX As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOk As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents radX2 As RadioButton
    Friend WithEvents radX1 As RadioButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents radY2 As RadioButton
    Friend WithEvents radY1 As RadioButton
End Class
