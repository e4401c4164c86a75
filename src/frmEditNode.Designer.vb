<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditNode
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
        lblCount = New Label()
        Label1 = New Label()
        cboSupport = New ComboBox()
        Label2 = New Label()
        txtBane = New TextBox()
        Label3 = New Label()
        Label4 = New Label()
        Label5 = New Label()
        Label6 = New Label()
        Label7 = New Label()
        lblCase0 = New Label()
        txtLoad00 = New TextBox()
        txtLoad01 = New TextBox()
        txtLoad02 = New TextBox()
        lblCase1 = New Label()
        txtLoad10 = New TextBox()
        txtLoad11 = New TextBox()
        txtLoad12 = New TextBox()
        lblCase2 = New Label()
        txtLoad20 = New TextBox()
        txtLoad21 = New TextBox()
        txtLoad22 = New TextBox()
        Label8 = New Label()
        chkDispX = New CheckBox()
        txtDispX = New TextBox()
        Label9 = New Label()
        chkDispY = New CheckBox()
        txtDispY = New TextBox()
        Label10 = New Label()
        chkDispR = New CheckBox()
        btnOk = New Button()
        btnCancel = New Button()
        SuspendLayout()
        ' 
        ' lblCount
        ' 
        lblCount.AutoSize = True
        lblCount.Location = New Point(12, 12)
        lblCount.Name = "lblCount"
        lblCount.Size = New Size(56, 12)
        lblCount.TabIndex = 0
        lblCount.Text = "選択された節点数"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 44)
        Label1.Name = "Label1"
        Label1.Size = New Size(28, 12)
        Label1.TabIndex = 1
        Label1.Text = "支点条件"
        ' 
        ' cboSupport
        ' 
        cboSupport.DropDownStyle = ComboBoxStyle.DropDownList
        cboSupport.Items.AddRange(New Object() {"自由", "ピン支点", "ローラー支点", "固定支点", "鉛直バネ支点"})
        cboSupport.Location = New Point(96, 40)
        cboSupport.Name = "cboSupport"
        cboSupport.Size = New Size(112, 20)
        cboSupport.TabIndex = 2
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(220, 44)
        Label2.Name = "Label2"
        Label2.Size = New Size(14, 12)
        Label2.TabIndex = 3
        Label2.Text = "バネ"
        ' 
        ' txtBane
        ' 
        txtBane.BorderStyle = BorderStyle.FixedSingle
        txtBane.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtBane.ImeMode = ImeMode.Off
        txtBane.Location = New Point(256, 40)
        txtBane.Name = "txtBane"
        txtBane.Size = New Size(68, 22)
        txtBane.TabIndex = 4
        txtBane.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.ForeColor = Color.Gray
        Label3.Location = New Point(328, 44)
        Label3.Name = "Label3"
        Label3.Size = New Size(62, 12)
        Label3.TabIndex = 5
        Label3.Text = "×10⁷ N/mm"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(12, 80)
        Label4.Name = "Label4"
        Label4.Size = New Size(28, 12)
        Label4.TabIndex = 6
        Label4.Text = "節点荷重"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(112, 80)
        Label5.Name = "Label5"
        Label5.Size = New Size(56, 12)
        Label5.TabIndex = 7
        Label5.Text = "X方向 (kN)"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(188, 80)
        Label6.Name = "Label6"
        Label6.Size = New Size(56, 12)
        Label6.TabIndex = 8
        Label6.Text = "Y方向 (kN)"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New Point(264, 80)
        Label7.Name = "Label7"
        Label7.Size = New Size(84, 12)
        Label7.TabIndex = 9
        Label7.Text = "モーメント (kN･m)"
        ' 
        ' lblCase0
        ' 
        lblCase0.AutoEllipsis = True
        lblCase0.Location = New Point(24, 104)
        lblCase0.Name = "lblCase0"
        lblCase0.Size = New Size(84, 16)
        lblCase0.TabIndex = 10
        lblCase0.Text = "荷重条件1"
        ' 
        ' txtLoad00
        ' 
        txtLoad00.BorderStyle = BorderStyle.FixedSingle
        txtLoad00.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtLoad00.ImeMode = ImeMode.Off
        txtLoad00.Location = New Point(112, 100)
        txtLoad00.Name = "txtLoad00"
        txtLoad00.Size = New Size(68, 22)
        txtLoad00.TabIndex = 11
        txtLoad00.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtLoad01
        ' 
        txtLoad01.BorderStyle = BorderStyle.FixedSingle
        txtLoad01.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtLoad01.ImeMode = ImeMode.Off
        txtLoad01.Location = New Point(188, 100)
        txtLoad01.Name = "txtLoad01"
        txtLoad01.Size = New Size(68, 22)
        txtLoad01.TabIndex = 12
        txtLoad01.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtLoad02
        ' 
        txtLoad02.BorderStyle = BorderStyle.FixedSingle
        txtLoad02.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtLoad02.ImeMode = ImeMode.Off
        txtLoad02.Location = New Point(264, 100)
        txtLoad02.Name = "txtLoad02"
        txtLoad02.Size = New Size(68, 22)
        txtLoad02.TabIndex = 13
        txtLoad02.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblCase1
        ' 
        lblCase1.AutoEllipsis = True
        lblCase1.Location = New Point(24, 132)
        lblCase1.Name = "lblCase1"
        lblCase1.Size = New Size(84, 16)
        lblCase1.TabIndex = 14
        lblCase1.Text = "荷重条件2"
        ' 
        ' txtLoad10
        ' 
        txtLoad10.BorderStyle = BorderStyle.FixedSingle
        txtLoad10.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtLoad10.ImeMode = ImeMode.Off
        txtLoad10.Location = New Point(112, 128)
        txtLoad10.Name = "txtLoad10"
        txtLoad10.Size = New Size(68, 22)
        txtLoad10.TabIndex = 15
        txtLoad10.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtLoad11
        ' 
        txtLoad11.BorderStyle = BorderStyle.FixedSingle
        txtLoad11.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtLoad11.ImeMode = ImeMode.Off
        txtLoad11.Location = New Point(188, 128)
        txtLoad11.Name = "txtLoad11"
        txtLoad11.Size = New Size(68, 22)
        txtLoad11.TabIndex = 16
        txtLoad11.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtLoad12
        ' 
        txtLoad12.BorderStyle = BorderStyle.FixedSingle
        txtLoad12.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtLoad12.ImeMode = ImeMode.Off
        txtLoad12.Location = New Point(264, 128)
        txtLoad12.Name = "txtLoad12"
        txtLoad12.Size = New Size(68, 22)
        txtLoad12.TabIndex = 17
        txtLoad12.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblCase2
        ' 
        lblCase2.AutoEllipsis = True
        lblCase2.Location = New Point(24, 160)
        lblCase2.Name = "lblCase2"
        lblCase2.Size = New Size(84, 16)
        lblCase2.TabIndex = 18
        lblCase2.Text = "荷重条件3"
        ' 
        ' txtLoad20
        ' 
        txtLoad20.BorderStyle = BorderStyle.FixedSingle
        txtLoad20.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtLoad20.ImeMode = ImeMode.Off
        txtLoad20.Location = New Point(112, 156)
        txtLoad20.Name = "txtLoad20"
        txtLoad20.Size = New Size(68, 22)
        txtLoad20.TabIndex = 19
        txtLoad20.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtLoad21
        ' 
        txtLoad21.BorderStyle = BorderStyle.FixedSingle
        txtLoad21.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtLoad21.ImeMode = ImeMode.Off
        txtLoad21.Location = New Point(188, 156)
        txtLoad21.Name = "txtLoad21"
        txtLoad21.Size = New Size(68, 22)
        txtLoad21.TabIndex = 20
        txtLoad21.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtLoad22
        ' 
        txtLoad22.BorderStyle = BorderStyle.FixedSingle
        txtLoad22.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtLoad22.ImeMode = ImeMode.Off
        txtLoad22.Location = New Point(264, 156)
        txtLoad22.Name = "txtLoad22"
        txtLoad22.Size = New Size(68, 22)
        txtLoad22.TabIndex = 21
        txtLoad22.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Location = New Point(12, 192)
        Label8.Name = "Label8"
        Label8.Size = New Size(28, 12)
        Label8.TabIndex = 22
        Label8.Text = "強制変位"
        ' 
        ' chkDispX
        ' 
        chkDispX.AutoSize = True
        chkDispX.Location = New Point(24, 214)
        chkDispX.Name = "chkDispX"
        chkDispX.Size = New Size(52, 16)
        chkDispX.TabIndex = 23
        chkDispX.Text = "X方向"
        chkDispX.UseVisualStyleBackColor = True
        ' 
        ' txtDispX
        ' 
        txtDispX.BorderStyle = BorderStyle.FixedSingle
        txtDispX.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtDispX.ImeMode = ImeMode.Off
        txtDispX.Location = New Point(112, 212)
        txtDispX.Name = "txtDispX"
        txtDispX.Size = New Size(68, 22)
        txtDispX.TabIndex = 24
        txtDispX.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.ForeColor = Color.Gray
        Label9.Location = New Point(184, 216)
        Label9.Name = "Label9"
        Label9.Size = New Size(14, 12)
        Label9.TabIndex = 25
        Label9.Text = "mm"
        ' 
        ' chkDispY
        ' 
        chkDispY.AutoSize = True
        chkDispY.Location = New Point(24, 240)
        chkDispY.Name = "chkDispY"
        chkDispY.Size = New Size(52, 16)
        chkDispY.TabIndex = 26
        chkDispY.Text = "Y方向"
        chkDispY.UseVisualStyleBackColor = True
        ' 
        ' txtDispY
        ' 
        txtDispY.BorderStyle = BorderStyle.FixedSingle
        txtDispY.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtDispY.ImeMode = ImeMode.Off
        txtDispY.Location = New Point(112, 238)
        txtDispY.Name = "txtDispY"
        txtDispY.Size = New Size(68, 22)
        txtDispY.TabIndex = 27
        txtDispY.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.ForeColor = Color.Gray
        Label10.Location = New Point(184, 242)
        Label10.Name = "Label10"
        Label10.Size = New Size(14, 12)
        Label10.TabIndex = 28
        Label10.Text = "mm"
        ' 
        ' chkDispR
        ' 
        chkDispR.AutoSize = True
        chkDispR.Location = New Point(24, 266)
        chkDispR.Name = "chkDispR"
        chkDispR.Size = New Size(76, 16)
        chkDispR.TabIndex = 29
        chkDispR.Text = "回転を拘束"
        chkDispR.UseVisualStyleBackColor = True
        ' 
        ' btnOk
        ' 
        btnOk.FlatStyle = FlatStyle.System
        btnOk.Location = New Point(240, 296)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(68, 24)
        btnOk.TabIndex = 30
        btnOk.Text = "完了"
        btnOk.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.FlatStyle = FlatStyle.System
        btnCancel.Location = New Point(316, 296)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(68, 24)
        btnCancel.TabIndex = 31
        btnCancel.Text = "中止"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' frmEditNode
        ' 
        AcceptButton = btnOk
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = btnCancel
        ClientSize = New Size(396, 332)
        Controls.Add(lblCount)
        Controls.Add(Label1)
        Controls.Add(cboSupport)
        Controls.Add(Label2)
        Controls.Add(txtBane)
        Controls.Add(Label3)
        Controls.Add(Label4)
        Controls.Add(Label5)
        Controls.Add(Label6)
        Controls.Add(Label7)
        Controls.Add(lblCase0)
        Controls.Add(txtLoad00)
        Controls.Add(txtLoad01)
        Controls.Add(txtLoad02)
        Controls.Add(lblCase1)
        Controls.Add(txtLoad10)
        Controls.Add(txtLoad11)
        Controls.Add(txtLoad12)
        Controls.Add(lblCase2)
        Controls.Add(txtLoad20)
        Controls.Add(txtLoad21)
        Controls.Add(txtLoad22)
        Controls.Add(Label8)
        Controls.Add(chkDispX)
        Controls.Add(txtDispX)
        Controls.Add(Label9)
        Controls.Add(chkDispY)
        Controls.Add(txtDispY)
        Controls.Add(Label10)
        Controls.Add(chkDispR)
        Controls.Add(btnOk)
        Controls.Add(btnCancel)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmEditNode"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "節点データの編集"
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents lblCount As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cboSupport As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtBane As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblCase0 As Label
    Friend WithEvents txtLoad00 As TextBox
    Friend WithEvents txtLoad01 As TextBox
    Friend WithEvents txtLoad02 As TextBox
    Friend WithEvents lblCase1 As Label
    Friend WithEvents txtLoad10 As TextBox
    Friend WithEvents txtLoad11 As TextBox
    Friend WithEvents txtLoad12 As TextBox
    Friend WithEvents lblCase2 As Label
    Friend WithEvents txtLoad20 As TextBox
    Friend WithEvents txtLoad21 As TextBox
    Friend WithEvents txtLoad22 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents chkDispX As CheckBox
    Friend WithEvents txtDispX As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents chkDispY As CheckBox
    Friend WithEvents txtDispY As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents chkDispR As CheckBox
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
