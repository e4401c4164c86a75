<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDivideMemb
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
        lblMemb = New Label()
        radMethod0 = New RadioButton()
        radMethod1 = New RadioButton()
        radMethod2 = New RadioButton()
        Label1 = New Label()
        txtDist = New TextBox()
        Label2 = New Label()
        btnCancel = New Button()
        btnOk = New Button()
        SuspendLayout()
        ' 
        ' lblMemb
        ' 
        lblMemb.AutoSize = True
        lblMemb.Location = New Point(12, 12)
        lblMemb.Name = "lblMemb"
        lblMemb.Size = New Size(29, 12)
        lblMemb.TabIndex = 0
        lblMemb.Text = "部材"
        ' 
        ' radMethod0
        ' 
        radMethod0.AutoSize = True
        radMethod0.Checked = True
        radMethod0.Location = New Point(24, 36)
        radMethod0.Name = "radMethod0"
        radMethod0.Size = New Size(83, 16)
        radMethod0.TabIndex = 1
        radMethod0.TabStop = True
        radMethod0.Text = "中央で分割"
        radMethod0.UseVisualStyleBackColor = True
        ' 
        ' radMethod1
        ' 
        radMethod1.AutoSize = True
        radMethod1.Location = New Point(24, 58)
        radMethod1.Name = "radMethod1"
        radMethod1.Size = New Size(107, 16)
        radMethod1.TabIndex = 2
        radMethod1.Text = "始端からの距離"
        radMethod1.UseVisualStyleBackColor = True
        ' 
        ' radMethod2
        ' 
        radMethod2.AutoSize = True
        radMethod2.Location = New Point(24, 80)
        radMethod2.Name = "radMethod2"
        radMethod2.Size = New Size(107, 16)
        radMethod2.TabIndex = 3
        radMethod2.Text = "終端からの距離"
        radMethod2.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(132, 110)
        Label1.Name = "Label1"
        Label1.Size = New Size(29, 12)
        Label1.TabIndex = 4
        Label1.Text = "距離"
        ' 
        ' txtDist
        ' 
        txtDist.BorderStyle = BorderStyle.FixedSingle
        txtDist.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtDist.ImeMode = ImeMode.Off
        txtDist.Location = New Point(168, 106)
        txtDist.Name = "txtDist"
        txtDist.Size = New Size(80, 22)
        txtDist.TabIndex = 5
        txtDist.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.ForeColor = Color.Gray
        Label2.Location = New Point(252, 110)
        Label2.Name = "Label2"
        Label2.Size = New Size(20, 12)
        Label2.TabIndex = 6
        Label2.Text = "cm"
        ' 
        ' btnCancel
        ' 
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.FlatStyle = FlatStyle.System
        btnCancel.Location = New Point(244, 144)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(68, 24)
        btnCancel.TabIndex = 8
        btnCancel.Text = "中止"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' btnOk
        ' 
        btnOk.FlatStyle = FlatStyle.System
        btnOk.Location = New Point(168, 144)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(68, 24)
        btnOk.TabIndex = 7
        btnOk.Text = "完了"
        btnOk.UseVisualStyleBackColor = True
        ' 
        ' frmDivideMemb
        ' 
        AcceptButton = btnOk
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = btnCancel
        ClientSize = New Size(323, 180)
        Controls.Add(btnCancel)
        Controls.Add(btnOk)
        Controls.Add(Label2)
        Controls.Add(txtDist)
        Controls.Add(Label1)
        Controls.Add(radMethod2)
        Controls.Add(radMethod1)
        Controls.Add(radMethod0)
        Controls.Add(lblMemb)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmDivideMemb"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "部材の分割"
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents lblMemb As Label
    Friend WithEvents radMethod0 As RadioButton
    Friend WithEvents radMethod1 As RadioButton
    Friend WithEvents radMethod2 As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents txtDist As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOk As Button
End Class
