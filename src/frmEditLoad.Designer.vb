<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditLoad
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
        cboListNum = New ComboBox()
        Label2 = New Label()
        txtName = New TextBox()
        Label3 = New Label()
        cboDir = New ComboBox()
        Label4 = New Label()
        txtWLoad = New TextBox()
        Label5 = New Label()
        txtPLoad = New TextBox()
        Label6 = New Label()
        txtNLoad = New TextBox()
        GroupBox1 = New GroupBox()
        cboType1 = New ComboBox()
        picType1 = New PictureBox()
        chkBoth1 = New CheckBox()
        lblPar11 = New Label()
        txtPar11 = New TextBox()
        lblPar12 = New Label()
        txtPar12 = New TextBox()
        lblPar13 = New Label()
        txtPar13 = New TextBox()
        lblPar14 = New Label()
        txtPar14 = New TextBox()
        lblPar15 = New Label()
        txtPar15 = New TextBox()
        GroupBox2 = New GroupBox()
        cboType2 = New ComboBox()
        picType2 = New PictureBox()
        chkBoth2 = New CheckBox()
        lblPar21 = New Label()
        txtPar21 = New TextBox()
        lblPar22 = New Label()
        txtPar22 = New TextBox()
        lblPar23 = New Label()
        txtPar23 = New TextBox()
        lblPar24 = New Label()
        txtPar24 = New TextBox()
        lblPar25 = New Label()
        txtPar25 = New TextBox()
        GroupBox3 = New GroupBox()
        cboType3 = New ComboBox()
        picType3 = New PictureBox()
        chkBoth3 = New CheckBox()
        lblPar31 = New Label()
        txtPar31 = New TextBox()
        lblPar32 = New Label()
        txtPar32 = New TextBox()
        lblPar33 = New Label()
        txtPar33 = New TextBox()
        lblPar34 = New Label()
        txtPar34 = New TextBox()
        lblPar35 = New Label()
        txtPar35 = New TextBox()
        btnSet = New Button()
        btnDelete = New Button()
        btnOk = New Button()
        btnCancel = New Button()
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        GroupBox3.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 16)
        Label1.Name = "Label1"
        Label1.TabIndex = 0
        Label1.Text = "荷重リスト"
        ' 
        ' cboListNum
        ' 
        cboListNum.DropDownStyle = ComboBoxStyle.DropDownList
        cboListNum.Location = New Point(84, 12)
        cboListNum.Name = "cboListNum"
        cboListNum.Size = New Size(180, 20)
        cboListNum.TabIndex = 1
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(12, 44)
        Label2.Name = "Label2"
        Label2.TabIndex = 2
        Label2.Text = "名称"
        ' 
        ' txtName
        ' 
        txtName.BorderStyle = BorderStyle.FixedSingle
        txtName.Location = New Point(84, 40)
        txtName.Name = "txtName"
        txtName.Size = New Size(180, 19)
        txtName.TabIndex = 3
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(12, 72)
        Label3.Name = "Label3"
        Label3.TabIndex = 4
        Label3.Text = "作用方向"
        ' 
        ' cboDir
        ' 
        cboDir.DropDownStyle = ComboBoxStyle.DropDownList
        cboDir.Location = New Point(84, 68)
        cboDir.Name = "cboDir"
        cboDir.Size = New Size(180, 20)
        cboDir.TabIndex = 5
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(300, 16)
        Label4.Name = "Label4"
        Label4.TabIndex = 6
        Label4.Text = "等分布荷重 (kN/m)"
        ' 
        ' txtWLoad
        ' 
        txtWLoad.BorderStyle = BorderStyle.FixedSingle
        txtWLoad.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtWLoad.ImeMode = ImeMode.Off
        txtWLoad.Location = New Point(440, 12)
        txtWLoad.Name = "txtWLoad"
        txtWLoad.Size = New Size(60, 22)
        txtWLoad.TabIndex = 7
        txtWLoad.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(300, 44)
        Label5.Name = "Label5"
        Label5.TabIndex = 8
        Label5.Text = "等間隔集中荷重 (kN)"
        ' 
        ' txtPLoad
        ' 
        txtPLoad.BorderStyle = BorderStyle.FixedSingle
        txtPLoad.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPLoad.ImeMode = ImeMode.Off
        txtPLoad.Location = New Point(440, 40)
        txtPLoad.Name = "txtPLoad"
        txtPLoad.Size = New Size(60, 22)
        txtPLoad.TabIndex = 9
        txtPLoad.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(300, 72)
        Label6.Name = "Label6"
        Label6.TabIndex = 10
        Label6.Text = "集中荷重の数"
        ' 
        ' txtNLoad
        ' 
        txtNLoad.BorderStyle = BorderStyle.FixedSingle
        txtNLoad.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtNLoad.ImeMode = ImeMode.Off
        txtNLoad.Location = New Point(440, 68)
        txtNLoad.Name = "txtNLoad"
        txtNLoad.Size = New Size(60, 22)
        txtNLoad.TabIndex = 11
        txtNLoad.TextAlign = HorizontalAlignment.Right
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(txtPar15)
        GroupBox1.Controls.Add(lblPar15)
        GroupBox1.Controls.Add(txtPar14)
        GroupBox1.Controls.Add(lblPar14)
        GroupBox1.Controls.Add(txtPar13)
        GroupBox1.Controls.Add(lblPar13)
        GroupBox1.Controls.Add(txtPar12)
        GroupBox1.Controls.Add(lblPar12)
        GroupBox1.Controls.Add(txtPar11)
        GroupBox1.Controls.Add(lblPar11)
        GroupBox1.Controls.Add(chkBoth1)
        GroupBox1.Controls.Add(picType1)
        GroupBox1.Controls.Add(cboType1)
        GroupBox1.Location = New Point(12, 100)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(176, 276)
        GroupBox1.TabIndex = 12
        GroupBox1.Text = "荷重形1"
        ' 
        ' cboType1
        ' 
        cboType1.DropDownStyle = ComboBoxStyle.DropDownList
        cboType1.Location = New Point(8, 20)
        cboType1.Name = "cboType1"
        cboType1.Size = New Size(160, 20)
        cboType1.TabIndex = 13
        ' 
        ' picType1
        ' 
        picType1.BorderStyle = BorderStyle.FixedSingle
        picType1.Location = New Point(8, 46)
        picType1.Name = "picType1"
        picType1.Size = New Size(160, 72)
        picType1.SizeMode = PictureBoxSizeMode.Zoom
        ' 
        ' chkBoth1
        ' 
        chkBoth1.AutoSize = True
        chkBoth1.Location = New Point(8, 124)
        chkBoth1.Name = "chkBoth1"
        chkBoth1.TabIndex = 14
        chkBoth1.Text = "両側 (荷重倍率 2)"
        chkBoth1.UseVisualStyleBackColor = True
        ' 
        ' lblPar11
        ' 
        lblPar11.AutoSize = True
        lblPar11.Location = New Point(8, 154)
        lblPar11.Name = "lblPar11"
        lblPar11.TabIndex = 15
        lblPar11.Text = ""
        ' 
        ' txtPar11
        ' 
        txtPar11.BorderStyle = BorderStyle.FixedSingle
        txtPar11.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar11.ImeMode = ImeMode.Off
        txtPar11.Location = New Point(96, 150)
        txtPar11.Name = "txtPar11"
        txtPar11.Size = New Size(72, 22)
        txtPar11.TabIndex = 16
        txtPar11.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar12
        ' 
        lblPar12.AutoSize = True
        lblPar12.Location = New Point(8, 178)
        lblPar12.Name = "lblPar12"
        lblPar12.TabIndex = 17
        lblPar12.Text = ""
        ' 
        ' txtPar12
        ' 
        txtPar12.BorderStyle = BorderStyle.FixedSingle
        txtPar12.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar12.ImeMode = ImeMode.Off
        txtPar12.Location = New Point(96, 174)
        txtPar12.Name = "txtPar12"
        txtPar12.Size = New Size(72, 22)
        txtPar12.TabIndex = 18
        txtPar12.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar13
        ' 
        lblPar13.AutoSize = True
        lblPar13.Location = New Point(8, 202)
        lblPar13.Name = "lblPar13"
        lblPar13.TabIndex = 19
        lblPar13.Text = ""
        ' 
        ' txtPar13
        ' 
        txtPar13.BorderStyle = BorderStyle.FixedSingle
        txtPar13.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar13.ImeMode = ImeMode.Off
        txtPar13.Location = New Point(96, 198)
        txtPar13.Name = "txtPar13"
        txtPar13.Size = New Size(72, 22)
        txtPar13.TabIndex = 20
        txtPar13.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar14
        ' 
        lblPar14.AutoSize = True
        lblPar14.Location = New Point(8, 226)
        lblPar14.Name = "lblPar14"
        lblPar14.TabIndex = 21
        lblPar14.Text = ""
        ' 
        ' txtPar14
        ' 
        txtPar14.BorderStyle = BorderStyle.FixedSingle
        txtPar14.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar14.ImeMode = ImeMode.Off
        txtPar14.Location = New Point(96, 222)
        txtPar14.Name = "txtPar14"
        txtPar14.Size = New Size(72, 22)
        txtPar14.TabIndex = 22
        txtPar14.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar15
        ' 
        lblPar15.AutoSize = True
        lblPar15.Location = New Point(8, 250)
        lblPar15.Name = "lblPar15"
        lblPar15.TabIndex = 23
        lblPar15.Text = ""
        ' 
        ' txtPar15
        ' 
        txtPar15.BorderStyle = BorderStyle.FixedSingle
        txtPar15.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar15.ImeMode = ImeMode.Off
        txtPar15.Location = New Point(96, 246)
        txtPar15.Name = "txtPar15"
        txtPar15.Size = New Size(72, 22)
        txtPar15.TabIndex = 24
        txtPar15.TextAlign = HorizontalAlignment.Right
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(txtPar25)
        GroupBox2.Controls.Add(lblPar25)
        GroupBox2.Controls.Add(txtPar24)
        GroupBox2.Controls.Add(lblPar24)
        GroupBox2.Controls.Add(txtPar23)
        GroupBox2.Controls.Add(lblPar23)
        GroupBox2.Controls.Add(txtPar22)
        GroupBox2.Controls.Add(lblPar22)
        GroupBox2.Controls.Add(txtPar21)
        GroupBox2.Controls.Add(lblPar21)
        GroupBox2.Controls.Add(chkBoth2)
        GroupBox2.Controls.Add(picType2)
        GroupBox2.Controls.Add(cboType2)
        GroupBox2.Location = New Point(198, 100)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(176, 276)
        GroupBox2.TabIndex = 25
        GroupBox2.Text = "荷重形2"
        ' 
        ' cboType2
        ' 
        cboType2.DropDownStyle = ComboBoxStyle.DropDownList
        cboType2.Location = New Point(8, 20)
        cboType2.Name = "cboType2"
        cboType2.Size = New Size(160, 20)
        cboType2.TabIndex = 26
        ' 
        ' picType2
        ' 
        picType2.BorderStyle = BorderStyle.FixedSingle
        picType2.Location = New Point(8, 46)
        picType2.Name = "picType2"
        picType2.Size = New Size(160, 72)
        picType2.SizeMode = PictureBoxSizeMode.Zoom
        ' 
        ' chkBoth2
        ' 
        chkBoth2.AutoSize = True
        chkBoth2.Location = New Point(8, 124)
        chkBoth2.Name = "chkBoth2"
        chkBoth2.TabIndex = 27
        chkBoth2.Text = "両側 (荷重倍率 2)"
        chkBoth2.UseVisualStyleBackColor = True
        ' 
        ' lblPar21
        ' 
        lblPar21.AutoSize = True
        lblPar21.Location = New Point(8, 154)
        lblPar21.Name = "lblPar21"
        lblPar21.TabIndex = 28
        lblPar21.Text = ""
        ' 
        ' txtPar21
        ' 
        txtPar21.BorderStyle = BorderStyle.FixedSingle
        txtPar21.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar21.ImeMode = ImeMode.Off
        txtPar21.Location = New Point(96, 150)
        txtPar21.Name = "txtPar21"
        txtPar21.Size = New Size(72, 22)
        txtPar21.TabIndex = 29
        txtPar21.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar22
        ' 
        lblPar22.AutoSize = True
        lblPar22.Location = New Point(8, 178)
        lblPar22.Name = "lblPar22"
        lblPar22.TabIndex = 30
        lblPar22.Text = ""
        ' 
        ' txtPar22
        ' 
        txtPar22.BorderStyle = BorderStyle.FixedSingle
        txtPar22.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar22.ImeMode = ImeMode.Off
        txtPar22.Location = New Point(96, 174)
        txtPar22.Name = "txtPar22"
        txtPar22.Size = New Size(72, 22)
        txtPar22.TabIndex = 31
        txtPar22.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar23
        ' 
        lblPar23.AutoSize = True
        lblPar23.Location = New Point(8, 202)
        lblPar23.Name = "lblPar23"
        lblPar23.TabIndex = 32
        lblPar23.Text = ""
        ' 
        ' txtPar23
        ' 
        txtPar23.BorderStyle = BorderStyle.FixedSingle
        txtPar23.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar23.ImeMode = ImeMode.Off
        txtPar23.Location = New Point(96, 198)
        txtPar23.Name = "txtPar23"
        txtPar23.Size = New Size(72, 22)
        txtPar23.TabIndex = 33
        txtPar23.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar24
        ' 
        lblPar24.AutoSize = True
        lblPar24.Location = New Point(8, 226)
        lblPar24.Name = "lblPar24"
        lblPar24.TabIndex = 34
        lblPar24.Text = ""
        ' 
        ' txtPar24
        ' 
        txtPar24.BorderStyle = BorderStyle.FixedSingle
        txtPar24.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar24.ImeMode = ImeMode.Off
        txtPar24.Location = New Point(96, 222)
        txtPar24.Name = "txtPar24"
        txtPar24.Size = New Size(72, 22)
        txtPar24.TabIndex = 35
        txtPar24.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar25
        ' 
        lblPar25.AutoSize = True
        lblPar25.Location = New Point(8, 250)
        lblPar25.Name = "lblPar25"
        lblPar25.TabIndex = 36
        lblPar25.Text = ""
        ' 
        ' txtPar25
        ' 
        txtPar25.BorderStyle = BorderStyle.FixedSingle
        txtPar25.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar25.ImeMode = ImeMode.Off
        txtPar25.Location = New Point(96, 246)
        txtPar25.Name = "txtPar25"
        txtPar25.Size = New Size(72, 22)
        txtPar25.TabIndex = 37
        txtPar25.TextAlign = HorizontalAlignment.Right
        ' 
        ' GroupBox3
        ' 
        GroupBox3.Controls.Add(txtPar35)
        GroupBox3.Controls.Add(lblPar35)
        GroupBox3.Controls.Add(txtPar34)
        GroupBox3.Controls.Add(lblPar34)
        GroupBox3.Controls.Add(txtPar33)
        GroupBox3.Controls.Add(lblPar33)
        GroupBox3.Controls.Add(txtPar32)
        GroupBox3.Controls.Add(lblPar32)
        GroupBox3.Controls.Add(txtPar31)
        GroupBox3.Controls.Add(lblPar31)
        GroupBox3.Controls.Add(chkBoth3)
        GroupBox3.Controls.Add(picType3)
        GroupBox3.Controls.Add(cboType3)
        GroupBox3.Location = New Point(384, 100)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New Size(176, 276)
        GroupBox3.TabIndex = 38
        GroupBox3.Text = "荷重形3"
        ' 
        ' cboType3
        ' 
        cboType3.DropDownStyle = ComboBoxStyle.DropDownList
        cboType3.Location = New Point(8, 20)
        cboType3.Name = "cboType3"
        cboType3.Size = New Size(160, 20)
        cboType3.TabIndex = 39
        ' 
        ' picType3
        ' 
        picType3.BorderStyle = BorderStyle.FixedSingle
        picType3.Location = New Point(8, 46)
        picType3.Name = "picType3"
        picType3.Size = New Size(160, 72)
        picType3.SizeMode = PictureBoxSizeMode.Zoom
        ' 
        ' chkBoth3
        ' 
        chkBoth3.AutoSize = True
        chkBoth3.Location = New Point(8, 124)
        chkBoth3.Name = "chkBoth3"
        chkBoth3.TabIndex = 40
        chkBoth3.Text = "両側 (荷重倍率 2)"
        chkBoth3.UseVisualStyleBackColor = True
        ' 
        ' lblPar31
        ' 
        lblPar31.AutoSize = True
        lblPar31.Location = New Point(8, 154)
        lblPar31.Name = "lblPar31"
        lblPar31.TabIndex = 41
        lblPar31.Text = ""
        ' 
        ' txtPar31
        ' 
        txtPar31.BorderStyle = BorderStyle.FixedSingle
        txtPar31.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar31.ImeMode = ImeMode.Off
        txtPar31.Location = New Point(96, 150)
        txtPar31.Name = "txtPar31"
        txtPar31.Size = New Size(72, 22)
        txtPar31.TabIndex = 42
        txtPar31.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar32
        ' 
        lblPar32.AutoSize = True
        lblPar32.Location = New Point(8, 178)
        lblPar32.Name = "lblPar32"
        lblPar32.TabIndex = 43
        lblPar32.Text = ""
        ' 
        ' txtPar32
        ' 
        txtPar32.BorderStyle = BorderStyle.FixedSingle
        txtPar32.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar32.ImeMode = ImeMode.Off
        txtPar32.Location = New Point(96, 174)
        txtPar32.Name = "txtPar32"
        txtPar32.Size = New Size(72, 22)
        txtPar32.TabIndex = 44
        txtPar32.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar33
        ' 
        lblPar33.AutoSize = True
        lblPar33.Location = New Point(8, 202)
        lblPar33.Name = "lblPar33"
        lblPar33.TabIndex = 45
        lblPar33.Text = ""
        ' 
        ' txtPar33
        ' 
        txtPar33.BorderStyle = BorderStyle.FixedSingle
        txtPar33.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar33.ImeMode = ImeMode.Off
        txtPar33.Location = New Point(96, 198)
        txtPar33.Name = "txtPar33"
        txtPar33.Size = New Size(72, 22)
        txtPar33.TabIndex = 46
        txtPar33.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar34
        ' 
        lblPar34.AutoSize = True
        lblPar34.Location = New Point(8, 226)
        lblPar34.Name = "lblPar34"
        lblPar34.TabIndex = 47
        lblPar34.Text = ""
        ' 
        ' txtPar34
        ' 
        txtPar34.BorderStyle = BorderStyle.FixedSingle
        txtPar34.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar34.ImeMode = ImeMode.Off
        txtPar34.Location = New Point(96, 222)
        txtPar34.Name = "txtPar34"
        txtPar34.Size = New Size(72, 22)
        txtPar34.TabIndex = 48
        txtPar34.TextAlign = HorizontalAlignment.Right
        ' 
        ' lblPar35
        ' 
        lblPar35.AutoSize = True
        lblPar35.Location = New Point(8, 250)
        lblPar35.Name = "lblPar35"
        lblPar35.TabIndex = 49
        lblPar35.Text = ""
        ' 
        ' txtPar35
        ' 
        txtPar35.BorderStyle = BorderStyle.FixedSingle
        txtPar35.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPar35.ImeMode = ImeMode.Off
        txtPar35.Location = New Point(96, 246)
        txtPar35.Name = "txtPar35"
        txtPar35.Size = New Size(72, 22)
        txtPar35.TabIndex = 50
        txtPar35.TextAlign = HorizontalAlignment.Right
        ' 
        ' btnSet
        ' 
        btnSet.FlatStyle = FlatStyle.System
        btnSet.Location = New Point(12, 388)
        btnSet.Name = "btnSet"
        btnSet.Size = New Size(68, 24)
        btnSet.TabIndex = 51
        btnSet.Text = "登録"
        btnSet.UseVisualStyleBackColor = True
        ' 
        ' btnDelete
        ' 
        btnDelete.FlatStyle = FlatStyle.System
        btnDelete.Location = New Point(88, 388)
        btnDelete.Name = "btnDelete"
        btnDelete.Size = New Size(68, 24)
        btnDelete.TabIndex = 52
        btnDelete.Text = "削除"
        btnDelete.UseVisualStyleBackColor = True
        ' 
        ' btnOk
        ' 
        btnOk.FlatStyle = FlatStyle.System
        btnOk.Location = New Point(408, 388)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(68, 24)
        btnOk.TabIndex = 53
        btnOk.Text = "完了"
        btnOk.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.FlatStyle = FlatStyle.System
        btnCancel.Location = New Point(484, 388)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(68, 24)
        btnCancel.TabIndex = 54
        btnCancel.Text = "中止"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' frmEditLoad
        ' 
        AcceptButton = btnOk
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = btnCancel
        ClientSize = New Size(572, 424)
        Controls.Add(btnCancel)
        Controls.Add(btnOk)
        Controls.Add(btnDelete)
        Controls.Add(btnSet)
        Controls.Add(GroupBox3)
        Controls.Add(GroupBox2)
        Controls.Add(GroupBox1)
        Controls.Add(txtNLoad)
        Controls.Add(Label6)
        Controls.Add(txtPLoad)
        Controls.Add(Label5)
        Controls.Add(txtWLoad)
        Controls.Add(Label4)
        Controls.Add(cboDir)
        Controls.Add(Label3)
        Controls.Add(txtName)
        Controls.Add(Label2)
        Controls.Add(cboListNum)
        Controls.Add(Label1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmEditLoad"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "部材荷重リストの編集"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cboListNum As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cboDir As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtWLoad As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtPLoad As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtNLoad As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cboType1 As ComboBox
    Friend WithEvents picType1 As PictureBox
    Friend WithEvents chkBoth1 As CheckBox
    Friend WithEvents lblPar11 As Label
    Friend WithEvents txtPar11 As TextBox
    Friend WithEvents lblPar12 As Label
    Friend WithEvents txtPar12 As TextBox
    Friend WithEvents lblPar13 As Label
    Friend WithEvents txtPar13 As TextBox
    Friend WithEvents lblPar14 As Label
    Friend WithEvents txtPar14 As TextBox
    Friend WithEvents lblPar15 As Label
    Friend WithEvents txtPar15 As TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cboType2 As ComboBox
    Friend WithEvents picType2 As PictureBox
    Friend WithEvents chkBoth2 As CheckBox
    Friend WithEvents lblPar21 As Label
    Friend WithEvents txtPar21 As TextBox
    Friend WithEvents lblPar22 As Label
    Friend WithEvents txtPar22 As TextBox
    Friend WithEvents lblPar23 As Label
    Friend WithEvents txtPar23 As TextBox
    Friend WithEvents lblPar24 As Label
    Friend WithEvents txtPar24 As TextBox
    Friend WithEvents lblPar25 As Label
    Friend WithEvents txtPar25 As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents cboType3 As ComboBox
    Friend WithEvents picType3 As PictureBox
    Friend WithEvents chkBoth3 As CheckBox
    Friend WithEvents lblPar31 As Label
    Friend WithEvents txtPar31 As TextBox
    Friend WithEvents lblPar32 As Label
    Friend WithEvents txtPar32 As TextBox
    Friend WithEvents lblPar33 As Label
    Friend WithEvents txtPar33 As TextBox
    Friend WithEvents lblPar34 As Label
    Friend WithEvents txtPar34 As TextBox
    Friend WithEvents lblPar35 As Label
    Friend WithEvents txtPar35 As TextBox
    Friend WithEvents btnSet As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
