<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispCase
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.radNone = New System.Windows.Forms.RadioButton()
        Me.radCase0 = New System.Windows.Forms.RadioButton()
        Me.radCase1 = New System.Windows.Forms.RadioButton()
        Me.radCase2 = New System.Windows.Forms.RadioButton()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(237, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "強制変位を与える荷重条件を選択してください"
        '
        'radNone
        '
        Me.radNone.AutoSize = True
        Me.radNone.Checked = True
        Me.radNone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radNone.Location = New System.Drawing.Point(32, 36)
        Me.radNone.Name = "radNone"
        Me.radNone.Size = New System.Drawing.Size(79, 17)
        Me.radNone.TabIndex = 1
        Me.radNone.TabStop = True
        Me.radNone.Text = "強制変位なし"
        Me.radNone.UseVisualStyleBackColor = True
        '
        'radCase0
        '
        Me.radCase0.AutoSize = True
        Me.radCase0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radCase0.Location = New System.Drawing.Point(32, 60)
        Me.radCase0.Name = "radCase0"
        Me.radCase0.Size = New System.Drawing.Size(79, 17)
        Me.radCase0.TabIndex = 2
        Me.radCase0.Text = "荷重条件1"
        Me.radCase0.UseVisualStyleBackColor = True
        '
        'radCase1
        '
        Me.radCase1.AutoSize = True
        Me.radCase1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radCase1.Location = New System.Drawing.Point(32, 84)
        Me.radCase1.Name = "radCase1"
        Me.radCase1.Size = New System.Drawing.Size(79, 17)
        Me.radCase1.TabIndex = 3
        Me.radCase1.Text = "荷重条件2"
        Me.radCase1.UseVisualStyleBackColor = True
        '
        'radCase2
        '
        Me.radCase2.AutoSize = True
        Me.radCase2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radCase2.Location = New System.Drawing.Point(32, 108)
        Me.radCase2.Name = "radCase2"
        Me.radCase2.Size = New System.Drawing.Size(79, 17)
        Me.radCase2.TabIndex = 4
        Me.radCase2.Text = "荷重条件3"
        Me.radCase2.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(180, 136)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 26)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(104, 136)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 26)
        Me.btnOk.TabIndex = 10
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'frmDispCase
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(265, 172)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.radNone)
        Me.Controls.Add(Me.radCase0)
        Me.Controls.Add(Me.radCase1)
        Me.Controls.Add(Me.radCase2)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDispCase"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "強制変位の荷重条件"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents radNone As System.Windows.Forms.RadioButton
    Friend WithEvents radCase0 As System.Windows.Forms.RadioButton
    Friend WithEvents radCase1 As System.Windows.Forms.RadioButton
    Friend WithEvents radCase2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
