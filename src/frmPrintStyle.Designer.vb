<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintStyle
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
        Me.grpItem = New System.Windows.Forms.GroupBox()
        Me.chkItem0 = New System.Windows.Forms.CheckBox()
        Me.chkItem1 = New System.Windows.Forms.CheckBox()
        Me.chkItem2 = New System.Windows.Forms.CheckBox()
        Me.chkItem3 = New System.Windows.Forms.CheckBox()
        Me.chkItem14 = New System.Windows.Forms.CheckBox()
        Me.chkItem12 = New System.Windows.Forms.CheckBox()
        Me.chkItem15 = New System.Windows.Forms.CheckBox()
        Me.chkItem4 = New System.Windows.Forms.CheckBox()
        Me.chkItem6 = New System.Windows.Forms.CheckBox()
        Me.chkItem13 = New System.Windows.Forms.CheckBox()
        Me.chkItem7 = New System.Windows.Forms.CheckBox()
        Me.chkItem8 = New System.Windows.Forms.CheckBox()
        Me.chkItem9 = New System.Windows.Forms.CheckBox()
        Me.chkItem10 = New System.Windows.Forms.CheckBox()
        Me.chkItem11 = New System.Windows.Forms.CheckBox()
        Me.grpLoad = New System.Windows.Forms.GroupBox()
        Me.chkLoad0 = New System.Windows.Forms.CheckBox()
        Me.chkLoad1 = New System.Windows.Forms.CheckBox()
        Me.chkLoad2 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCaption = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtScale = New System.Windows.Forms.TextBox()
        Me.chkPageNum = New System.Windows.Forms.CheckBox()
        Me.txtPageNum = New System.Windows.Forms.TextBox()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpItem.SuspendLayout()
        Me.grpLoad.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpItem
        '
        Me.grpItem.Controls.Add(Me.chkItem0)
        Me.grpItem.Controls.Add(Me.chkItem1)
        Me.grpItem.Controls.Add(Me.chkItem2)
        Me.grpItem.Controls.Add(Me.chkItem3)
        Me.grpItem.Controls.Add(Me.chkItem14)
        Me.grpItem.Controls.Add(Me.chkItem12)
        Me.grpItem.Controls.Add(Me.chkItem15)
        Me.grpItem.Controls.Add(Me.chkItem4)
        Me.grpItem.Controls.Add(Me.chkItem6)
        Me.grpItem.Controls.Add(Me.chkItem13)
        Me.grpItem.Controls.Add(Me.chkItem7)
        Me.grpItem.Controls.Add(Me.chkItem8)
        Me.grpItem.Controls.Add(Me.chkItem9)
        Me.grpItem.Controls.Add(Me.chkItem10)
        Me.grpItem.Controls.Add(Me.chkItem11)
        Me.grpItem.Location = New System.Drawing.Point(12, 8)
        Me.grpItem.Name = "grpItem"
        Me.grpItem.Size = New System.Drawing.Size(372, 204)
        Me.grpItem.TabIndex = 0
        Me.grpItem.TabStop = False
        Me.grpItem.Text = "印刷項目"
        '
        'chkItem0
        '
        Me.chkItem0.AutoSize = True
        Me.chkItem0.Location = New System.Drawing.Point(12, 20)
        Me.chkItem0.Name = "chkItem0"
        Me.chkItem0.Size = New System.Drawing.Size(150, 17)
        Me.chkItem0.TabIndex = 1
        Me.chkItem0.Text = "全体図と節点番号"
        Me.chkItem0.UseVisualStyleBackColor = True
        '
        'chkItem1
        '
        Me.chkItem1.AutoSize = True
        Me.chkItem1.Location = New System.Drawing.Point(12, 42)
        Me.chkItem1.Name = "chkItem1"
        Me.chkItem1.Size = New System.Drawing.Size(150, 17)
        Me.chkItem1.TabIndex = 2
        Me.chkItem1.Text = "節点座標・支点バネ"
        Me.chkItem1.UseVisualStyleBackColor = True
        '
        'chkItem2
        '
        Me.chkItem2.AutoSize = True
        Me.chkItem2.Location = New System.Drawing.Point(12, 64)
        Me.chkItem2.Name = "chkItem2"
        Me.chkItem2.Size = New System.Drawing.Size(150, 17)
        Me.chkItem2.TabIndex = 3
        Me.chkItem2.Text = "部材断面リストの配置"
        Me.chkItem2.UseVisualStyleBackColor = True
        '
        'chkItem3
        '
        Me.chkItem3.AutoSize = True
        Me.chkItem3.Location = New System.Drawing.Point(12, 86)
        Me.chkItem3.Name = "chkItem3"
        Me.chkItem3.Size = New System.Drawing.Size(150, 17)
        Me.chkItem3.TabIndex = 4
        Me.chkItem3.Text = "部材の断面性能と自重"
        Me.chkItem3.UseVisualStyleBackColor = True
        '
        'chkItem14
        '
        Me.chkItem14.AutoSize = True
        Me.chkItem14.Location = New System.Drawing.Point(12, 108)
        Me.chkItem14.Name = "chkItem14"
        Me.chkItem14.Size = New System.Drawing.Size(150, 17)
        Me.chkItem14.TabIndex = 5
        Me.chkItem14.Text = "部材端の回転バネ常数"
        Me.chkItem14.UseVisualStyleBackColor = True
        '
        'chkItem12
        '
        Me.chkItem12.AutoSize = True
        Me.chkItem12.Location = New System.Drawing.Point(12, 130)
        Me.chkItem12.Name = "chkItem12"
        Me.chkItem12.Size = New System.Drawing.Size(150, 17)
        Me.chkItem12.TabIndex = 6
        Me.chkItem12.Text = "部材荷重リストの一覧"
        Me.chkItem12.UseVisualStyleBackColor = True
        '
        'chkItem15
        '
        Me.chkItem15.AutoSize = True
        Me.chkItem15.Location = New System.Drawing.Point(12, 152)
        Me.chkItem15.Name = "chkItem15"
        Me.chkItem15.Size = New System.Drawing.Size(150, 17)
        Me.chkItem15.TabIndex = 7
        Me.chkItem15.Text = "強制変位"
        Me.chkItem15.UseVisualStyleBackColor = True
        '
        'chkItem4
        '
        Me.chkItem4.AutoSize = True
        Me.chkItem4.Location = New System.Drawing.Point(12, 174)
        Me.chkItem4.Name = "chkItem4"
        Me.chkItem4.Size = New System.Drawing.Size(150, 17)
        Me.chkItem4.TabIndex = 8
        Me.chkItem4.Text = "節点荷重"
        Me.chkItem4.UseVisualStyleBackColor = True
        '
        'chkItem6
        '
        Me.chkItem6.AutoSize = True
        Me.chkItem6.Location = New System.Drawing.Point(192, 20)
        Me.chkItem6.Name = "chkItem6"
        Me.chkItem6.Size = New System.Drawing.Size(150, 17)
        Me.chkItem6.TabIndex = 9
        Me.chkItem6.Text = "荷重項の直接入力値"
        Me.chkItem6.UseVisualStyleBackColor = True
        '
        'chkItem13
        '
        Me.chkItem13.AutoSize = True
        Me.chkItem13.Location = New System.Drawing.Point(192, 42)
        Me.chkItem13.Name = "chkItem13"
        Me.chkItem13.Size = New System.Drawing.Size(150, 17)
        Me.chkItem13.TabIndex = 10
        Me.chkItem13.Text = "部材荷重リストの配置"
        Me.chkItem13.UseVisualStyleBackColor = True
        '
        'chkItem7
        '
        Me.chkItem7.AutoSize = True
        Me.chkItem7.Location = New System.Drawing.Point(192, 64)
        Me.chkItem7.Name = "chkItem7"
        Me.chkItem7.Size = New System.Drawing.Size(150, 17)
        Me.chkItem7.TabIndex = 11
        Me.chkItem7.Text = "節点変位"
        Me.chkItem7.UseVisualStyleBackColor = True
        '
        'chkItem8
        '
        Me.chkItem8.AutoSize = True
        Me.chkItem8.Location = New System.Drawing.Point(192, 86)
        Me.chkItem8.Name = "chkItem8"
        Me.chkItem8.Size = New System.Drawing.Size(150, 17)
        Me.chkItem8.TabIndex = 12
        Me.chkItem8.Text = "曲げモーメント"
        Me.chkItem8.UseVisualStyleBackColor = True
        '
        'chkItem9
        '
        Me.chkItem9.AutoSize = True
        Me.chkItem9.Location = New System.Drawing.Point(192, 108)
        Me.chkItem9.Name = "chkItem9"
        Me.chkItem9.Size = New System.Drawing.Size(150, 17)
        Me.chkItem9.TabIndex = 13
        Me.chkItem9.Text = "せん断力"
        Me.chkItem9.UseVisualStyleBackColor = True
        '
        'chkItem10
        '
        Me.chkItem10.AutoSize = True
        Me.chkItem10.Location = New System.Drawing.Point(192, 130)
        Me.chkItem10.Name = "chkItem10"
        Me.chkItem10.Size = New System.Drawing.Size(150, 17)
        Me.chkItem10.TabIndex = 14
        Me.chkItem10.Text = "軸力・支点反力"
        Me.chkItem10.UseVisualStyleBackColor = True
        '
        'chkItem11
        '
        Me.chkItem11.AutoSize = True
        Me.chkItem11.Location = New System.Drawing.Point(192, 152)
        Me.chkItem11.Name = "chkItem11"
        Me.chkItem11.Size = New System.Drawing.Size(150, 17)
        Me.chkItem11.TabIndex = 15
        Me.chkItem11.Text = "部材応力の一覧"
        Me.chkItem11.UseVisualStyleBackColor = True
        '
        'grpLoad
        '
        Me.grpLoad.Controls.Add(Me.chkLoad0)
        Me.grpLoad.Controls.Add(Me.chkLoad1)
        Me.grpLoad.Controls.Add(Me.chkLoad2)
        Me.grpLoad.Location = New System.Drawing.Point(12, 218)
        Me.grpLoad.Name = "grpLoad"
        Me.grpLoad.Size = New System.Drawing.Size(372, 46)
        Me.grpLoad.TabIndex = 16
        Me.grpLoad.TabStop = False
        Me.grpLoad.Text = "印刷する荷重条件"
        '
        'chkLoad0
        '
        Me.chkLoad0.AutoSize = True
        Me.chkLoad0.Location = New System.Drawing.Point(12, 20)
        Me.chkLoad0.Name = "chkLoad0"
        Me.chkLoad0.Size = New System.Drawing.Size(100, 17)
        Me.chkLoad0.TabIndex = 17
        Me.chkLoad0.UseVisualStyleBackColor = True
        '
        'chkLoad1
        '
        Me.chkLoad1.AutoSize = True
        Me.chkLoad1.Location = New System.Drawing.Point(132, 20)
        Me.chkLoad1.Name = "chkLoad1"
        Me.chkLoad1.Size = New System.Drawing.Size(100, 17)
        Me.chkLoad1.TabIndex = 18
        Me.chkLoad1.UseVisualStyleBackColor = True
        '
        'chkLoad2
        '
        Me.chkLoad2.AutoSize = True
        Me.chkLoad2.Location = New System.Drawing.Point(252, 20)
        Me.chkLoad2.Name = "chkLoad2"
        Me.chkLoad2.Size = New System.Drawing.Size(100, 17)
        Me.chkLoad2.TabIndex = 19
        Me.chkLoad2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 277)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "表題"
        '
        'txtCaption
        '
        Me.txtCaption.Location = New System.Drawing.Point(80, 274)
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(304, 21)
        Me.txtCaption.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 305)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "縮尺  1 /"
        '
        'txtScale
        '
        Me.txtScale.Location = New System.Drawing.Point(80, 302)
        Me.txtScale.Name = "txtScale"
        Me.txtScale.Size = New System.Drawing.Size(60, 21)
        Me.txtScale.TabIndex = 23
        '
        'chkPageNum
        '
        Me.chkPageNum.AutoSize = True
        Me.chkPageNum.Location = New System.Drawing.Point(160, 304)
        Me.chkPageNum.Name = "chkPageNum"
        Me.chkPageNum.Size = New System.Drawing.Size(155, 17)
        Me.chkPageNum.TabIndex = 24
        Me.chkPageNum.Text = "ページ番号を印刷  開始番号"
        Me.chkPageNum.UseVisualStyleBackColor = True
        '
        'txtPageNum
        '
        Me.txtPageNum.Location = New System.Drawing.Point(324, 302)
        Me.txtPageNum.Name = "txtPageNum"
        Me.txtPageNum.Size = New System.Drawing.Size(60, 21)
        Me.txtPageNum.TabIndex = 25
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPreview.Location = New System.Drawing.Point(12, 336)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 24)
        Me.btnPreview.TabIndex = 26
        Me.btnPreview.Text = "プレビュー"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(98, 336)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(68, 24)
        Me.btnPrint.TabIndex = 27
        Me.btnPrint.Text = "印刷"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(240, 336)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 28
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(316, 336)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 29
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmPrintStyle
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 370)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.txtPageNum)
        Me.Controls.Add(Me.chkPageNum)
        Me.Controls.Add(Me.txtScale)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCaption)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grpLoad)
        Me.Controls.Add(Me.grpItem)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintStyle"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "印刷スタイル"
        Me.grpItem.ResumeLayout(False)
        Me.grpItem.PerformLayout()
        Me.grpLoad.ResumeLayout(False)
        Me.grpLoad.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpItem As GroupBox
    Friend WithEvents chkItem0 As CheckBox
    Friend WithEvents chkItem1 As CheckBox
    Friend WithEvents chkItem2 As CheckBox
    Friend WithEvents chkItem3 As CheckBox
    Friend WithEvents chkItem14 As CheckBox
    Friend WithEvents chkItem12 As CheckBox
    Friend WithEvents chkItem15 As CheckBox
    Friend WithEvents chkItem4 As CheckBox
    Friend WithEvents chkItem6 As CheckBox
    Friend WithEvents chkItem13 As CheckBox
    Friend WithEvents chkItem7 As CheckBox
    Friend WithEvents chkItem8 As CheckBox
    Friend WithEvents chkItem9 As CheckBox
    Friend WithEvents chkItem10 As CheckBox
    Friend WithEvents chkItem11 As CheckBox
    Friend WithEvents grpLoad As GroupBox
    Friend WithEvents chkLoad0 As CheckBox
    Friend WithEvents chkLoad1 As CheckBox
    Friend WithEvents chkLoad2 As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtCaption As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtScale As TextBox
    Friend WithEvents chkPageNum As CheckBox
    Friend WithEvents txtPageNum As TextBox
    Friend WithEvents btnPreview As Button
    Friend WithEvents btnPrint As Button
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
