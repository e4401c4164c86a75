<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeleteLoad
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkLoad1 = New System.Windows.Forms.CheckBox()
        Me.chkLoad2 = New System.Windows.Forms.CheckBox()
        Me.chkLoad3 = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(325, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "選択した荷重条件のすべての荷重と強制変位のデータを削除します"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(161, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "部材荷重リストは削除されません"
        '
        'chkLoad1
        '
        Me.chkLoad1.AutoSize = True
        Me.chkLoad1.Location = New System.Drawing.Point(36, 56)
        Me.chkLoad1.Name = "chkLoad1"
        Me.chkLoad1.Size = New System.Drawing.Size(80, 17)
        Me.chkLoad1.TabIndex = 2
        Me.chkLoad1.Text = "荷重条件1"
        Me.chkLoad1.UseVisualStyleBackColor = True
        '
        'chkLoad2
        '
        Me.chkLoad2.AutoSize = True
        Me.chkLoad2.Location = New System.Drawing.Point(36, 80)
        Me.chkLoad2.Name = "chkLoad2"
        Me.chkLoad2.Size = New System.Drawing.Size(80, 17)
        Me.chkLoad2.TabIndex = 2
        Me.chkLoad2.Text = "荷重条件2"
        Me.chkLoad2.UseVisualStyleBackColor = True
        '
        'chkLoad3
        '
        Me.chkLoad3.AutoSize = True
        Me.chkLoad3.Location = New System.Drawing.Point(36, 104)
        Me.chkLoad3.Name = "chkLoad3"
        Me.chkLoad3.Size = New System.Drawing.Size(80, 17)
        Me.chkLoad3.TabIndex = 2
        Me.chkLoad3.Text = "荷重条件3"
        Me.chkLoad3.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(268, 128)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(192, 128)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 33
        Me.btnOk.Text = "実行"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'frmDeleteLoad
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 161)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.chkLoad3)
        Me.Controls.Add(Me.chkLoad2)
        Me.Controls.Add(Me.chkLoad1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDeleteLoad"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "荷重条件の削除"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents chkLoad1 As CheckBox
    Friend WithEvents chkLoad2 As CheckBox
    Friend WithEvents chkLoad3 As CheckBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOk As Button
End Class
