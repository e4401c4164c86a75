<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditMemb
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
        Label2 = New Label()
        lblPin0 = New Label()
        cboPin0 = New ComboBox()
        txtBane0 = New TextBox()
        lblPin1 = New Label()
        cboPin1 = New ComboBox()
        txtBane1 = New TextBox()
        Label3 = New Label()
        cboMat = New ComboBox()
        Label4 = New Label()
        txtWeight = New TextBox()
        Label5 = New Label()
        Label6 = New Label()
        Label7 = New Label()
        lblCmq0 = New Label()
        lblCmq1 = New Label()
        lblCmq2 = New Label()
        lblCmq3 = New Label()
        lblCmq4 = New Label()
        lblCmq5 = New Label()
        lblCmq6 = New Label()
        lblCase0 = New Label()
        cboLoad0 = New ComboBox()
        txtCmq00 = New TextBox()
        txtCmq01 = New TextBox()
        txtCmq02 = New TextBox()
        txtCmq03 = New TextBox()
        txtCmq04 = New TextBox()
        txtCmq05 = New TextBox()
        txtCmq06 = New TextBox()
        lblCase1 = New Label()
        cboLoad1 = New ComboBox()
        txtCmq10 = New TextBox()
        txtCmq11 = New TextBox()
        txtCmq12 = New TextBox()
        txtCmq13 = New TextBox()
        txtCmq14 = New TextBox()
        txtCmq15 = New TextBox()
        txtCmq16 = New TextBox()
        lblCase2 = New Label()
        cboLoad2 = New ComboBox()
        txtCmq20 = New TextBox()
        txtCmq21 = New TextBox()
        txtCmq22 = New TextBox()
        txtCmq23 = New TextBox()
        txtCmq24 = New TextBox()
        txtCmq25 = New TextBox()
        txtCmq26 = New TextBox()
        btnOk = New Button()
        btnCancel = New Button()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 12)
        Label1.Name = "Label1"
        Label1.Size = New Size(73, 12)
        Label1.TabIndex = 0
        Label1.Text = "部材端の条件"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.ForeColor = Color.Gray
        Label2.Location = New Point(168, 12)
        Label2.Name = "Label2"
        Label2.Size = New Size(145, 12)
        Label2.TabIndex = 0
        Label2.Text = "回転バネ常数 (MN･m/rad)"
        ' 
        ' lblPin0
        ' 
        lblPin0.AutoSize = True
        lblPin0.Location = New Point(28, 36)
        lblPin0.Name = "lblPin0"
        lblPin0.Size = New Size(25, 12)
        lblPin0.TabIndex = 0
        lblPin0.Text = "始端"
        ' 
        ' cboPin0
        ' 
        cboPin0.DropDownStyle = ComboBoxStyle.DropDownList
        cboPin0.Items.AddRange(New Object() {"剛接合", "ピン接合", "回転バネ"})
        cboPin0.Location = New Point(64, 32)
        cboPin0.Name = "cboPin0"
        cboPin0.Size = New Size(96, 20)
        cboPin0.TabIndex = 1
        ' 
        ' txtBane0
        ' 
        txtBane0.BorderStyle = BorderStyle.FixedSingle
        txtBane0.Enabled = False
        txtBane0.ImeMode = ImeMode.Off
        txtBane0.Location = New Point(168, 32)
        txtBane0.Name = "txtBane0"
        txtBane0.Size = New Size(64, 19)
        txtBane0.TabIndex = 2
        txtBane0.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPin1
        ' 
        lblPin1.AutoSize = True
        lblPin1.Location = New Point(28, 64)
        lblPin1.Name = "lblPin1"
        lblPin1.Size = New Size(25, 12)
        lblPin1.TabIndex = 0
        lblPin1.Text = "終端"
        ' 
        ' cboPin1
        ' 
        cboPin1.DropDownStyle = ComboBoxStyle.DropDownList
        cboPin1.Items.AddRange(New Object() {"剛接合", "ピン接合", "回転バネ"})
        cboPin1.Location = New Point(64, 60)
        cboPin1.Name = "cboPin1"
        cboPin1.Size = New Size(96, 20)
        cboPin1.TabIndex = 3
        ' 
        ' txtBane1
        ' 
        txtBane1.BorderStyle = BorderStyle.FixedSingle
        txtBane1.Enabled = False
        txtBane1.ImeMode = ImeMode.Off
        txtBane1.Location = New Point(168, 60)
        txtBane1.Name = "txtBane1"
        txtBane1.Size = New Size(64, 19)
        txtBane1.TabIndex = 4
        txtBane1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(340, 36)
        Label3.Name = "Label3"
        Label3.Size = New Size(61, 12)
        Label3.TabIndex = 0
        Label3.Text = "断面リスト"
        ' 
        ' cboMat
        ' 
        cboMat.DropDownStyle = ComboBoxStyle.DropDownList
        cboMat.Location = New Point(412, 32)
        cboMat.Name = "cboMat"
        cboMat.Size = New Size(120, 20)
        cboMat.TabIndex = 5
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(340, 64)
        Label4.Name = "Label4"
        Label4.Size = New Size(49, 12)
        Label4.TabIndex = 0
        Label4.Text = "部材自重"
        ' 
        ' txtWeight
        ' 
        txtWeight.BorderStyle = BorderStyle.FixedSingle
        txtWeight.ImeMode = ImeMode.Off
        txtWeight.Location = New Point(412, 60)
        txtWeight.Name = "txtWeight"
        txtWeight.Size = New Size(64, 19)
        txtWeight.TabIndex = 6
        txtWeight.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.ForeColor = Color.Gray
        Label5.Location = New Point(480, 64)
        Label5.Name = "Label5"
        Label5.Size = New Size(25, 12)
        Label5.TabIndex = 0
        Label5.Text = "kN/m"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(96, 116)
        Label6.Name = "Label6"
        Label6.Size = New Size(85, 12)
        Label6.TabIndex = 0
        Label6.Text = "部材荷重リスト"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New Point(224, 96)
        Label7.Name = "Label7"
        Label7.Size = New Size(181, 12)
        Label7.TabIndex = 0
        Label7.Text = "荷重項の直接入力値 (kN･m, kN)"
        ' 
        ' lblCmq0
        ' 
        lblCmq0.AutoSize = True
        lblCmq0.ForeColor = Color.Gray
        lblCmq0.Location = New Point(240, 116)
        lblCmq0.Name = "lblCmq0"
        lblCmq0.Size = New Size(13, 12)
        lblCmq0.TabIndex = 0
        lblCmq0.Text = "Ci"
        ' 
        ' lblCmq1
        ' 
        lblCmq1.AutoSize = True
        lblCmq1.ForeColor = Color.Gray
        lblCmq1.Location = New Point(290, 116)
        lblCmq1.Name = "lblCmq1"
        lblCmq1.Size = New Size(13, 12)
        lblCmq1.TabIndex = 0
        lblCmq1.Text = "Cj"
        ' 
        ' lblCmq2
        ' 
        lblCmq2.AutoSize = True
        lblCmq2.ForeColor = Color.Gray
        lblCmq2.Location = New Point(340, 116)
        lblCmq2.Name = "lblCmq2"
        lblCmq2.Size = New Size(13, 12)
        lblCmq2.TabIndex = 0
        lblCmq2.Text = "M0"
        ' 
        ' lblCmq3
        ' 
        lblCmq3.AutoSize = True
        lblCmq3.ForeColor = Color.Gray
        lblCmq3.Location = New Point(390, 116)
        lblCmq3.Name = "lblCmq3"
        lblCmq3.Size = New Size(13, 12)
        lblCmq3.TabIndex = 0
        lblCmq3.Text = "Qi"
        ' 
        ' lblCmq4
        ' 
        lblCmq4.AutoSize = True
        lblCmq4.ForeColor = Color.Gray
        lblCmq4.Location = New Point(440, 116)
        lblCmq4.Name = "lblCmq4"
        lblCmq4.Size = New Size(13, 12)
        lblCmq4.TabIndex = 0
        lblCmq4.Text = "Qj"
        ' 
        ' lblCmq5
        ' 
        lblCmq5.AutoSize = True
        lblCmq5.ForeColor = Color.Gray
        lblCmq5.Location = New Point(490, 116)
        lblCmq5.Name = "lblCmq5"
        lblCmq5.Size = New Size(13, 12)
        lblCmq5.TabIndex = 0
        lblCmq5.Text = "Ni"
        ' 
        ' lblCmq6
        ' 
        lblCmq6.AutoSize = True
        lblCmq6.ForeColor = Color.Gray
        lblCmq6.Location = New Point(540, 116)
        lblCmq6.Name = "lblCmq6"
        lblCmq6.Size = New Size(13, 12)
        lblCmq6.TabIndex = 0
        lblCmq6.Text = "Nj"
        ' 
        ' lblCase0
        ' 
        lblCase0.AutoSize = True
        lblCase0.Location = New Point(28, 140)
        lblCase0.Name = "lblCase0"
        lblCase0.Size = New Size(55, 12)
        lblCase0.TabIndex = 0
        lblCase0.Text = "荷重条件1"
        ' 
        ' cboLoad0
        ' 
        cboLoad0.DropDownStyle = ComboBoxStyle.DropDownList
        cboLoad0.Location = New Point(96, 136)
        cboLoad0.Name = "cboLoad0"
        cboLoad0.Size = New Size(120, 20)
        cboLoad0.TabIndex = 7
        ' 
        ' txtCmq00
        ' 
        txtCmq00.BorderStyle = BorderStyle.FixedSingle
        txtCmq00.ImeMode = ImeMode.Off
        txtCmq00.Location = New Point(224, 136)
        txtCmq00.Name = "txtCmq00"
        txtCmq00.Size = New Size(46, 19)
        txtCmq00.TabIndex = 8
        txtCmq00.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq01
        ' 
        txtCmq01.BorderStyle = BorderStyle.FixedSingle
        txtCmq01.ImeMode = ImeMode.Off
        txtCmq01.Location = New Point(274, 136)
        txtCmq01.Name = "txtCmq01"
        txtCmq01.Size = New Size(46, 19)
        txtCmq01.TabIndex = 9
        txtCmq01.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq02
        ' 
        txtCmq02.BorderStyle = BorderStyle.FixedSingle
        txtCmq02.ImeMode = ImeMode.Off
        txtCmq02.Location = New Point(324, 136)
        txtCmq02.Name = "txtCmq02"
        txtCmq02.Size = New Size(46, 19)
        txtCmq02.TabIndex = 10
        txtCmq02.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq03
        ' 
        txtCmq03.BorderStyle = BorderStyle.FixedSingle
        txtCmq03.ImeMode = ImeMode.Off
        txtCmq03.Location = New Point(374, 136)
        txtCmq03.Name = "txtCmq03"
        txtCmq03.Size = New Size(46, 19)
        txtCmq03.TabIndex = 11
        txtCmq03.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq04
        ' 
        txtCmq04.BorderStyle = BorderStyle.FixedSingle
        txtCmq04.ImeMode = ImeMode.Off
        txtCmq04.Location = New Point(424, 136)
        txtCmq04.Name = "txtCmq04"
        txtCmq04.Size = New Size(46, 19)
        txtCmq04.TabIndex = 12
        txtCmq04.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq05
        ' 
        txtCmq05.BorderStyle = BorderStyle.FixedSingle
        txtCmq05.ImeMode = ImeMode.Off
        txtCmq05.Location = New Point(474, 136)
        txtCmq05.Name = "txtCmq05"
        txtCmq05.Size = New Size(46, 19)
        txtCmq05.TabIndex = 13
        txtCmq05.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq06
        ' 
        txtCmq06.BorderStyle = BorderStyle.FixedSingle
        txtCmq06.ImeMode = ImeMode.Off
        txtCmq06.Location = New Point(524, 136)
        txtCmq06.Name = "txtCmq06"
        txtCmq06.Size = New Size(46, 19)
        txtCmq06.TabIndex = 14
        txtCmq06.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblCase1
        ' 
        lblCase1.AutoSize = True
        lblCase1.Location = New Point(28, 168)
        lblCase1.Name = "lblCase1"
        lblCase1.Size = New Size(55, 12)
        lblCase1.TabIndex = 0
        lblCase1.Text = "荷重条件2"
        ' 
        ' cboLoad1
        ' 
        cboLoad1.DropDownStyle = ComboBoxStyle.DropDownList
        cboLoad1.Location = New Point(96, 164)
        cboLoad1.Name = "cboLoad1"
        cboLoad1.Size = New Size(120, 20)
        cboLoad1.TabIndex = 15
        ' 
        ' txtCmq10
        ' 
        txtCmq10.BorderStyle = BorderStyle.FixedSingle
        txtCmq10.ImeMode = ImeMode.Off
        txtCmq10.Location = New Point(224, 164)
        txtCmq10.Name = "txtCmq10"
        txtCmq10.Size = New Size(46, 19)
        txtCmq10.TabIndex = 16
        txtCmq10.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq11
        ' 
        txtCmq11.BorderStyle = BorderStyle.FixedSingle
        txtCmq11.ImeMode = ImeMode.Off
        txtCmq11.Location = New Point(274, 164)
        txtCmq11.Name = "txtCmq11"
        txtCmq11.Size = New Size(46, 19)
        txtCmq11.TabIndex = 17
        txtCmq11.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq12
        ' 
        txtCmq12.BorderStyle = BorderStyle.FixedSingle
        txtCmq12.ImeMode = ImeMode.Off
        txtCmq12.Location = New Point(324, 164)
        txtCmq12.Name = "txtCmq12"
        txtCmq12.Size = New Size(46, 19)
        txtCmq12.TabIndex = 18
        txtCmq12.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq13
        ' 
        txtCmq13.BorderStyle = BorderStyle.FixedSingle
        txtCmq13.ImeMode = ImeMode.Off
        txtCmq13.Location = New Point(374, 164)
        txtCmq13.Name = "txtCmq13"
        txtCmq13.Size = New Size(46, 19)
        txtCmq13.TabIndex = 19
        txtCmq13.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq14
        ' 
        txtCmq14.BorderStyle = BorderStyle.FixedSingle
        txtCmq14.ImeMode = ImeMode.Off
        txtCmq14.Location = New Point(424, 164)
        txtCmq14.Name = "txtCmq14"
        txtCmq14.Size = New Size(46, 19)
        txtCmq14.TabIndex = 20
        txtCmq14.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq15
        ' 
        txtCmq15.BorderStyle = BorderStyle.FixedSingle
        txtCmq15.ImeMode = ImeMode.Off
        txtCmq15.Location = New Point(474, 164)
        txtCmq15.Name = "txtCmq15"
        txtCmq15.Size = New Size(46, 19)
        txtCmq15.TabIndex = 21
        txtCmq15.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq16
        ' 
        txtCmq16.BorderStyle = BorderStyle.FixedSingle
        txtCmq16.ImeMode = ImeMode.Off
        txtCmq16.Location = New Point(524, 164)
        txtCmq16.Name = "txtCmq16"
        txtCmq16.Size = New Size(46, 19)
        txtCmq16.TabIndex = 22
        txtCmq16.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblCase2
        ' 
        lblCase2.AutoSize = True
        lblCase2.Location = New Point(28, 196)
        lblCase2.Name = "lblCase2"
        lblCase2.Size = New Size(55, 12)
        lblCase2.TabIndex = 0
        lblCase2.Text = "荷重条件3"
        ' 
        ' cboLoad2
        ' 
        cboLoad2.DropDownStyle = ComboBoxStyle.DropDownList
        cboLoad2.Location = New Point(96, 192)
        cboLoad2.Name = "cboLoad2"
        cboLoad2.Size = New Size(120, 20)
        cboLoad2.TabIndex = 23
        ' 
        ' txtCmq20
        ' 
        txtCmq20.BorderStyle = BorderStyle.FixedSingle
        txtCmq20.ImeMode = ImeMode.Off
        txtCmq20.Location = New Point(224, 192)
        txtCmq20.Name = "txtCmq20"
        txtCmq20.Size = New Size(46, 19)
        txtCmq20.TabIndex = 24
        txtCmq20.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq21
        ' 
        txtCmq21.BorderStyle = BorderStyle.FixedSingle
        txtCmq21.ImeMode = ImeMode.Off
        txtCmq21.Location = New Point(274, 192)
        txtCmq21.Name = "txtCmq21"
        txtCmq21.Size = New Size(46, 19)
        txtCmq21.TabIndex = 25
        txtCmq21.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq22
        ' 
        txtCmq22.BorderStyle = BorderStyle.FixedSingle
        txtCmq22.ImeMode = ImeMode.Off
        txtCmq22.Location = New Point(324, 192)
        txtCmq22.Name = "txtCmq22"
        txtCmq22.Size = New Size(46, 19)
        txtCmq22.TabIndex = 26
        txtCmq22.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq23
        ' 
        txtCmq23.BorderStyle = BorderStyle.FixedSingle
        txtCmq23.ImeMode = ImeMode.Off
        txtCmq23.Location = New Point(374, 192)
        txtCmq23.Name = "txtCmq23"
        txtCmq23.Size = New Size(46, 19)
        txtCmq23.TabIndex = 27
        txtCmq23.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq24
        ' 
        txtCmq24.BorderStyle = BorderStyle.FixedSingle
        txtCmq24.ImeMode = ImeMode.Off
        txtCmq24.Location = New Point(424, 192)
        txtCmq24.Name = "txtCmq24"
        txtCmq24.Size = New Size(46, 19)
        txtCmq24.TabIndex = 28
        txtCmq24.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq25
        ' 
        txtCmq25.BorderStyle = BorderStyle.FixedSingle
        txtCmq25.ImeMode = ImeMode.Off
        txtCmq25.Location = New Point(474, 192)
        txtCmq25.Name = "txtCmq25"
        txtCmq25.Size = New Size(46, 19)
        txtCmq25.TabIndex = 29
        txtCmq25.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtCmq26
        ' 
        txtCmq26.BorderStyle = BorderStyle.FixedSingle
        txtCmq26.ImeMode = ImeMode.Off
        txtCmq26.Location = New Point(524, 192)
        txtCmq26.Name = "txtCmq26"
        txtCmq26.Size = New Size(46, 19)
        txtCmq26.TabIndex = 30
        txtCmq26.TextAlign = HorizontalAlignment.Right
        ' 
        ' btnOk
        ' 
        btnOk.FlatStyle = FlatStyle.System
        btnOk.Location = New Point(428, 228)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(68, 24)
        btnOk.TabIndex = 31
        btnOk.Text = "完了"
        btnOk.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.FlatStyle = FlatStyle.System
        btnCancel.Location = New Point(504, 228)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(68, 24)
        btnCancel.TabIndex = 32
        btnCancel.Text = "中止"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' frmEditMemb
        ' 
        AcceptButton = btnOk
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = btnCancel
        ClientSize = New Size(582, 264)
        Controls.Add(Label1)
        Controls.Add(Label2)
        Controls.Add(lblPin0)
        Controls.Add(cboPin0)
        Controls.Add(txtBane0)
        Controls.Add(lblPin1)
        Controls.Add(cboPin1)
        Controls.Add(txtBane1)
        Controls.Add(Label3)
        Controls.Add(cboMat)
        Controls.Add(Label4)
        Controls.Add(txtWeight)
        Controls.Add(Label5)
        Controls.Add(Label6)
        Controls.Add(Label7)
        Controls.Add(lblCmq0)
        Controls.Add(lblCmq1)
        Controls.Add(lblCmq2)
        Controls.Add(lblCmq3)
        Controls.Add(lblCmq4)
        Controls.Add(lblCmq5)
        Controls.Add(lblCmq6)
        Controls.Add(lblCase0)
        Controls.Add(cboLoad0)
        Controls.Add(txtCmq00)
        Controls.Add(txtCmq01)
        Controls.Add(txtCmq02)
        Controls.Add(txtCmq03)
        Controls.Add(txtCmq04)
        Controls.Add(txtCmq05)
        Controls.Add(txtCmq06)
        Controls.Add(lblCase1)
        Controls.Add(cboLoad1)
        Controls.Add(txtCmq10)
        Controls.Add(txtCmq11)
        Controls.Add(txtCmq12)
        Controls.Add(txtCmq13)
        Controls.Add(txtCmq14)
        Controls.Add(txtCmq15)
        Controls.Add(txtCmq16)
        Controls.Add(lblCase2)
        Controls.Add(cboLoad2)
        Controls.Add(txtCmq20)
        Controls.Add(txtCmq21)
        Controls.Add(txtCmq22)
        Controls.Add(txtCmq23)
        Controls.Add(txtCmq24)
        Controls.Add(txtCmq25)
        Controls.Add(txtCmq26)
        Controls.Add(btnOk)
        Controls.Add(btnCancel)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmEditMemb"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "部材の編集"
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblPin0 As Label
    Friend WithEvents cboPin0 As ComboBox
    Friend WithEvents txtBane0 As TextBox
    Friend WithEvents lblPin1 As Label
    Friend WithEvents cboPin1 As ComboBox
    Friend WithEvents txtBane1 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cboMat As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtWeight As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblCmq0 As Label
    Friend WithEvents lblCmq1 As Label
    Friend WithEvents lblCmq2 As Label
    Friend WithEvents lblCmq3 As Label
    Friend WithEvents lblCmq4 As Label
    Friend WithEvents lblCmq5 As Label
    Friend WithEvents lblCmq6 As Label
    Friend WithEvents lblCase0 As Label
    Friend WithEvents cboLoad0 As ComboBox
    Friend WithEvents txtCmq00 As TextBox
    Friend WithEvents txtCmq01 As TextBox
    Friend WithEvents txtCmq02 As TextBox
    Friend WithEvents txtCmq03 As TextBox
    Friend WithEvents txtCmq04 As TextBox
    Friend WithEvents txtCmq05 As TextBox
    Friend WithEvents txtCmq06 As TextBox
    Friend WithEvents lblCase1 As Label
    Friend WithEvents cboLoad1 As ComboBox
    Friend WithEvents txtCmq10 As TextBox
    Friend WithEvents txtCmq11 As TextBox
    Friend WithEvents txtCmq12 As TextBox
    Friend WithEvents txtCmq13 As TextBox
    Friend WithEvents txtCmq14 As TextBox
    Friend WithEvents txtCmq15 As TextBox
    Friend WithEvents txtCmq16 As TextBox
    Friend WithEvents lblCase2 As Label
    Friend WithEvents cboLoad2 As ComboBox
    Friend WithEvents txtCmq20 As TextBox
    Friend WithEvents txtCmq21 As TextBox
    Friend WithEvents txtCmq22 As TextBox
    Friend WithEvents txtCmq23 As TextBox
    Friend WithEvents txtCmq24 As TextBox
    Friend WithEvents txtCmq25 As TextBox
    Friend WithEvents txtCmq26 As TextBox
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
