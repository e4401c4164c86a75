<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナが必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCalc As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTutrial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrnStyle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrnStyle As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents mnuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PanelScroll As System.Windows.Forms.Panel
    Friend WithEvents picCanvas As System.Windows.Forms.PictureBox
    Friend WithEvents mnuRecentFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparateRecent As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lstNode As System.Windows.Forms.ListBox
    Friend WithEvents chkAutoMemb As System.Windows.Forms.CheckBox
    Friend WithEvents lnkNodeUndo As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNodeMove As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNodeDelete As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNodeEdit As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMakeNode As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPosY As System.Windows.Forms.TextBox
    Friend WithEvents txtPosX As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboMatList As System.Windows.Forms.ComboBox
    Friend WithEvents lstMemb As System.Windows.Forms.ListBox
    Friend WithEvents cboNode2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboNode1 As System.Windows.Forms.ComboBox
    Friend WithEvents lnkMembDelete As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMembDivide As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMembReverse As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMembEdit As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lnkMembUndo As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMakeMemb As System.Windows.Forms.LinkLabel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents radLoadItem3 As System.Windows.Forms.RadioButton
    Friend WithEvents radLoadItem2 As System.Windows.Forms.RadioButton
    Friend WithEvents radLoadItem1 As System.Windows.Forms.RadioButton
    Friend WithEvents radLoadItem0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboCase1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents cboMomentCurve As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents radResultItem4 As System.Windows.Forms.RadioButton
    Friend WithEvents radResultItem3 As System.Windows.Forms.RadioButton
    Friend WithEvents radResultItem2 As System.Windows.Forms.RadioButton
    Friend WithEvents radResultItem1 As System.Windows.Forms.RadioButton
    Friend WithEvents radResultItem0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboCase2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ServiceController1 As System.ServiceProcess.ServiceController
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lvMessage As System.Windows.Forms.ListView
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents lnkEditLoadList As System.Windows.Forms.LinkLabel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lnkEditMatList As System.Windows.Forms.LinkLabel
    Friend WithEvents chkNodePos As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkMembName As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkMembCode As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuNode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCleanNode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditMatList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditLoadList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCleanMatList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCleanLoadList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetMembDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoadCase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboColor As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEditNode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditMemb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewResult As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMakeNode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalc1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTutrialData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLoadSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoadName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDispCase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents radLoadItem4 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWeightCase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents radLoadItem5 As System.Windows.Forms.RadioButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrnStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRecentFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparateRecent = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMakeNode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCleanNode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetMembDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoadName = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditMatList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditLoadList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCleanMatList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCleanLoadList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoadCase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoadSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWeightCase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispCase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditNode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditMemb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewResult = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTutrial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTutrialData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalc1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnPrnStyle = New System.Windows.Forms.ToolStripButton()
        Me.btnPreview = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.btnZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCalc = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cboColor = New System.Windows.Forms.ToolStripComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPosX = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPosY = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lnkMakeNode = New System.Windows.Forms.LinkLabel()
        Me.chkAutoMemb = New System.Windows.Forms.CheckBox()
        Me.lnkNodeUndo = New System.Windows.Forms.LinkLabel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkNodePos = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lstNode = New System.Windows.Forms.ListBox()
        Me.lnkNodeEdit = New System.Windows.Forms.LinkLabel()
        Me.lnkNodeMove = New System.Windows.Forms.LinkLabel()
        Me.lnkNodeDelete = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboNode1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboNode2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboMatList = New System.Windows.Forms.ComboBox()
        Me.lnkMakeMemb = New System.Windows.Forms.LinkLabel()
        Me.lnkMembUndo = New System.Windows.Forms.LinkLabel()
        Me.lnkEditMatList = New System.Windows.Forms.LinkLabel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkMembName = New System.Windows.Forms.CheckBox()
        Me.chkMembCode = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lstMemb = New System.Windows.Forms.ListBox()
        Me.lnkMembEdit = New System.Windows.Forms.LinkLabel()
        Me.lnkMembDivide = New System.Windows.Forms.LinkLabel()
        Me.lnkMembReverse = New System.Windows.Forms.LinkLabel()
        Me.lnkMembDelete = New System.Windows.Forms.LinkLabel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboCase1 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.radLoadItem0 = New System.Windows.Forms.RadioButton()
        Me.radLoadItem1 = New System.Windows.Forms.RadioButton()
        Me.radLoadItem2 = New System.Windows.Forms.RadioButton()
        Me.radLoadItem3 = New System.Windows.Forms.RadioButton()
        Me.radLoadItem4 = New System.Windows.Forms.RadioButton()
        Me.radLoadItem5 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lnkEditLoadList = New System.Windows.Forms.LinkLabel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboCase2 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.radResultItem0 = New System.Windows.Forms.RadioButton()
        Me.radResultItem1 = New System.Windows.Forms.RadioButton()
        Me.radResultItem2 = New System.Windows.Forms.RadioButton()
        Me.radResultItem3 = New System.Windows.Forms.RadioButton()
        Me.radResultItem4 = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboFormat = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cboMomentCurve = New System.Windows.Forms.ComboBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.picCanvas = New System.Windows.Forms.PictureBox()
        Me.PanelScroll = New System.Windows.Forms.Panel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.lvMessage = New System.Windows.Forms.ListView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.ServiceController1 = New System.ServiceProcess.ServiceController()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.PanelScroll.SuspendLayout()
        CType(Me.picCanvas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuNode, Me.mnuMemb, Me.mnuLoadName, Me.mnuLoadCase, Me.mnuView, Me.mnuRun, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuName, Me.ToolStripSeparator4, Me.mnuPageSetup, Me.mnuPrnStyle, Me.mnuPreview, Me.mnuPrint, Me.ToolStripSeparator1, Me.mnuRecentFile, Me.SeparateRecent, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(220, 22)
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuNode
        '
        Me.mnuNode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCleanNode})
        Me.mnuNode.Name = "mnuNode"
        Me.mnuNode.Size = New System.Drawing.Size(220, 22)
        Me.mnuNode.Text = "節点(&N)"
        '
        'mnuMemb
        '
        Me.mnuMemb.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetMembDir})
        Me.mnuMemb.Name = "mnuMemb"
        Me.mnuMemb.Size = New System.Drawing.Size(220, 22)
        Me.mnuMemb.Text = "部材(&M)"
        '
        'mnuLoadName
        '
        Me.mnuLoadName.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditMatList, Me.mnuEditLoadList, Me.ToolStripMenuItem2, Me.mnuCleanMatList, Me.mnuCleanLoadList})
        Me.mnuLoadName.Name = "mnuLoadName"
        Me.mnuLoadName.Size = New System.Drawing.Size(220, 22)
        Me.mnuLoadName.Text = "リスト(&L)"
        '
        'mnuLoadCase
        '
        Me.mnuLoadCase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLoadSet, Me.mnuWeightCase, Me.mnuDispCase, Me.ToolStripMenuItem4, Me.mnuDeleteLoad})
        Me.mnuLoadCase.Name = "mnuLoadCase"
        Me.mnuLoadCase.Size = New System.Drawing.Size(220, 22)
        Me.mnuLoadCase.Text = "荷重条件(&C)"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditNode, Me.mnuEditMemb, Me.mnuViewData, Me.mnuViewResult})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(220, 22)
        Me.mnuView.Text = "表示(&V)"
        '
        'mnuRun
        '
        Me.mnuRun.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalc})
        Me.mnuRun.Name = "mnuRun"
        Me.mnuRun.Size = New System.Drawing.Size(220, 22)
        Me.mnuRun.Text = "計算(&R)"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpFile, Me.mnuTutrial, Me.mnuTutrialData, Me.ToolStripSeparator6, Me.mnuHistory, Me.mnuUpdate, Me.ToolStripMenuItem1, Me.mnuAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(220, 22)
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuNew
        '
        Me.mnuNew.Image = Global.Kantan12.My.Resources.Resources.new1_24
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(220, 22)
        Me.mnuNew.Text = "新規作成(&N)"
        '
        'mnuOpen
        '
        Me.mnuOpen.Image = Global.Kantan12.My.Resources.Resources.folder1_24
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpen.Size = New System.Drawing.Size(220, 22)
        Me.mnuOpen.Text = "開く(&O)..."
        '
        'mnuSave
        '
        Me.mnuSave.Image = Global.Kantan12.My.Resources.Resources.save1_24
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(220, 22)
        Me.mnuSave.Text = "上書き保存(&S)"
        '
        'mnuName
        '
        Me.mnuName.Name = "mnuName"
        Me.mnuName.Size = New System.Drawing.Size(220, 22)
        Me.mnuName.Text = "名前を付けて保存(&A)..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(217, 6)
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Name = "mnuPageSetup"
        Me.mnuPageSetup.Size = New System.Drawing.Size(220, 22)
        Me.mnuPageSetup.Text = "ページ設定(&U)..."
        '
        'mnuPrnStyle
        '
        Me.mnuPrnStyle.Image = Global.Kantan12.My.Resources.Resources.checks1_24
        Me.mnuPrnStyle.Name = "mnuPrnStyle"
        Me.mnuPrnStyle.Size = New System.Drawing.Size(220, 22)
        Me.mnuPrnStyle.Text = "印刷スタイル(&T)..."
        '
        'mnuPreview
        '
        Me.mnuPreview.Image = Global.Kantan12.My.Resources.Resources.preview1_24
        Me.mnuPreview.Name = "mnuPreview"
        Me.mnuPreview.Size = New System.Drawing.Size(220, 22)
        Me.mnuPreview.Text = "印刷プレビュー(&V)"
        '
        'mnuPrint
        '
        Me.mnuPrint.Image = Global.Kantan12.My.Resources.Resources.print1_24
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrint.Size = New System.Drawing.Size(220, 22)
        Me.mnuPrint.Text = "印刷(&P)..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(217, 6)
        '
        'mnuRecentFile
        '
        Me.mnuRecentFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecent0, Me.mnuRecent1, Me.mnuRecent2, Me.mnuRecent3, Me.mnuRecent4})
        Me.mnuRecentFile.Name = "mnuRecentFile"
        Me.mnuRecentFile.Size = New System.Drawing.Size(220, 22)
        Me.mnuRecentFile.Text = "最近使ったファイル(&R)"
        '
        'mnuRecent0
        '
        Me.mnuRecent0.Name = "mnuRecent0"
        Me.mnuRecent0.Size = New System.Drawing.Size(220, 22)
        Me.mnuRecent0.Text = "mnuRecent0"
        Me.mnuRecent0.Visible = False
        '
        'mnuRecent1
        '
        Me.mnuRecent1.Name = "mnuRecent1"
        Me.mnuRecent1.Size = New System.Drawing.Size(220, 22)
        Me.mnuRecent1.Text = "mnuRecent1"
        Me.mnuRecent1.Visible = False
        '
        'mnuRecent2
        '
        Me.mnuRecent2.Name = "mnuRecent2"
        Me.mnuRecent2.Size = New System.Drawing.Size(220, 22)
        Me.mnuRecent2.Text = "mnuRecent2"
        Me.mnuRecent2.Visible = False
        '
        'mnuRecent3
        '
        Me.mnuRecent3.Name = "mnuRecent3"
        Me.mnuRecent3.Size = New System.Drawing.Size(220, 22)
        Me.mnuRecent3.Text = "mnuRecent3"
        Me.mnuRecent3.Visible = False
        '
        'mnuRecent4
        '
        Me.mnuRecent4.Name = "mnuRecent4"
        Me.mnuRecent4.Size = New System.Drawing.Size(220, 22)
        Me.mnuRecent4.Text = "mnuRecent4"
        Me.mnuRecent4.Visible = False
        '
        'SeparateRecent
        '
        Me.SeparateRecent.Name = "SeparateRecent"
        Me.SeparateRecent.Size = New System.Drawing.Size(217, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(220, 22)
        Me.mnuExit.Text = "終了(&X)"
        '
        'mnuMakeNode
        '
        Me.mnuMakeNode.Name = "mnuMakeNode"
        Me.mnuMakeNode.Size = New System.Drawing.Size(220, 22)
        Me.mnuMakeNode.Text = "節点の作成(&A)"
        '
        'mnuCleanNode
        '
        Me.mnuCleanNode.Name = "mnuCleanNode"
        Me.mnuCleanNode.Size = New System.Drawing.Size(220, 22)
        Me.mnuCleanNode.Text = "節点番号の振りなおし(&R)..."
        '
        'mnuSetMembDir
        '
        Me.mnuSetMembDir.Name = "mnuSetMembDir"
        Me.mnuSetMembDir.Size = New System.Drawing.Size(220, 22)
        Me.mnuSetMembDir.Text = "部材の始端・終端の再設定(&D)..."
        '
        'mnuEditMatList
        '
        Me.mnuEditMatList.Name = "mnuEditMatList"
        Me.mnuEditMatList.Size = New System.Drawing.Size(220, 22)
        Me.mnuEditMatList.Text = "部材断面リストの編集(&S)..."
        '
        'mnuEditLoadList
        '
        Me.mnuEditLoadList.Name = "mnuEditLoadList"
        Me.mnuEditLoadList.Size = New System.Drawing.Size(220, 22)
        Me.mnuEditLoadList.Text = "部材荷重リストの編集(&L)..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(217, 6)
        '
        'mnuCleanMatList
        '
        Me.mnuCleanMatList.Name = "mnuCleanMatList"
        Me.mnuCleanMatList.Size = New System.Drawing.Size(220, 22)
        Me.mnuCleanMatList.Text = "使用されていない部材断面リストの削除(&C)..."
        '
        'mnuCleanLoadList
        '
        Me.mnuCleanLoadList.Name = "mnuCleanLoadList"
        Me.mnuCleanLoadList.Size = New System.Drawing.Size(220, 22)
        Me.mnuCleanLoadList.Text = "使用されていない部材荷重リストの削除(&D)..."
        '
        'mnuLoadSet
        '
        Me.mnuLoadSet.Name = "mnuLoadSet"
        Me.mnuLoadSet.Size = New System.Drawing.Size(220, 22)
        Me.mnuLoadSet.Text = "荷重条件の名称と組み合わせ(&S)..."
        '
        'mnuWeightCase
        '
        Me.mnuWeightCase.Name = "mnuWeightCase"
        Me.mnuWeightCase.Size = New System.Drawing.Size(220, 22)
        Me.mnuWeightCase.Text = "部材自重の荷重条件(&W)..."
        '
        'mnuDispCase
        '
        Me.mnuDispCase.Name = "mnuDispCase"
        Me.mnuDispCase.Size = New System.Drawing.Size(220, 22)
        Me.mnuDispCase.Text = "強制変位の荷重条件(&D)..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(217, 6)
        '
        'mnuDeleteLoad
        '
        Me.mnuDeleteLoad.Name = "mnuDeleteLoad"
        Me.mnuDeleteLoad.Size = New System.Drawing.Size(220, 22)
        Me.mnuDeleteLoad.Text = "荷重条件の削除(&X)..."
        '
        'mnuEditNode
        '
        Me.mnuEditNode.Name = "mnuEditNode"
        Me.mnuEditNode.Size = New System.Drawing.Size(220, 22)
        Me.mnuEditNode.Tag = 0
        Me.mnuEditNode.Text = "節点(&N)"
        '
        'mnuEditMemb
        '
        Me.mnuEditMemb.Name = "mnuEditMemb"
        Me.mnuEditMemb.Size = New System.Drawing.Size(220, 22)
        Me.mnuEditMemb.Tag = 1
        Me.mnuEditMemb.Text = "部材(&M)"
        '
        'mnuViewData
        '
        Me.mnuViewData.Name = "mnuViewData"
        Me.mnuViewData.Size = New System.Drawing.Size(220, 22)
        Me.mnuViewData.Tag = 2
        Me.mnuViewData.Text = "荷重(&L)"
        '
        'mnuViewResult
        '
        Me.mnuViewResult.Name = "mnuViewResult"
        Me.mnuViewResult.Size = New System.Drawing.Size(220, 22)
        Me.mnuViewResult.Tag = 3
        Me.mnuViewResult.Text = "計算結果(&R)"
        '
        'mnuCalc
        '
        Me.mnuCalc.Image = Global.Kantan12.My.Resources.Resources.calc2_24
        Me.mnuCalc.Name = "mnuCalc"
        Me.mnuCalc.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuCalc.Size = New System.Drawing.Size(220, 22)
        Me.mnuCalc.Text = "計算の実行(&C)"
        '
        'mnuHelpFile
        '
        Me.mnuHelpFile.Image = Global.Kantan12.My.Resources.Resources.help1_24
        Me.mnuHelpFile.Name = "mnuHelpFile"
        Me.mnuHelpFile.Size = New System.Drawing.Size(220, 22)
        Me.mnuHelpFile.Text = "オンラインマニュアル(&M)"
        '
        'mnuTutrial
        '
        Me.mnuTutrial.Name = "mnuTutrial"
        Me.mnuTutrial.Size = New System.Drawing.Size(220, 22)
        Me.mnuTutrial.Text = "チュートリアル(&T)"
        '
        'mnuTutrialData
        '
        Me.mnuTutrialData.Name = "mnuTutrialData"
        Me.mnuTutrialData.Size = New System.Drawing.Size(220, 22)
        Me.mnuTutrialData.Text = "チュートリアルデータ(&D)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(217, 6)
        '
        'mnuHistory
        '
        Me.mnuHistory.Name = "mnuHistory"
        Me.mnuHistory.Size = New System.Drawing.Size(220, 22)
        Me.mnuHistory.Text = "更新履歴(&H)"
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Name = "mnuUpdate"
        Me.mnuUpdate.Size = New System.Drawing.Size(220, 22)
        Me.mnuUpdate.Text = "アップデート(&U)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(217, 6)
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(220, 22)
        Me.mnuAbout.Text = "バージョン情報(&A)"
        '
        'mnuEdit
        '
        Me.mnuEdit.Image = Global.Kantan12.My.Resources.Resources.edit3_24
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(220, 22)
        Me.mnuEdit.Text = "編集(&E)"
        '
        'mnuSelReset
        '
        Me.mnuSelReset.Image = Global.Kantan12.My.Resources.Resources.cancel2_24
        Me.mnuSelReset.Name = "mnuSelReset"
        Me.mnuSelReset.Size = New System.Drawing.Size(220, 22)
        Me.mnuSelReset.Text = "選択の解除(&C)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(217, 6)
        '
        'mnuCalc1
        '
        Me.mnuCalc1.Image = Global.Kantan12.My.Resources.Resources.calc2_24
        Me.mnuCalc1.Name = "mnuCalc1"
        Me.mnuCalc1.Size = New System.Drawing.Size(220, 22)
        Me.mnuCalc1.Text = "計算の実行(&R)"
        '
        'btnOpen
        '
        Me.btnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpen.Image = Global.Kantan12.My.Resources.Resources.folder1_24
        Me.btnOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(28, 28)
        Me.btnOpen.Text = "開く"
        Me.btnOpen.ToolTipText = "開く"
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave.Image = Global.Kantan12.My.Resources.Resources.save1_24
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(28, 28)
        Me.btnSave.Text = "上書き保存"
        Me.btnSave.ToolTipText = "上書き保存"
        '
        'btnPrnStyle
        '
        Me.btnPrnStyle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrnStyle.Image = Global.Kantan12.My.Resources.Resources.checks1_24
        Me.btnPrnStyle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrnStyle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrnStyle.Name = "btnPrnStyle"
        Me.btnPrnStyle.Size = New System.Drawing.Size(28, 28)
        Me.btnPrnStyle.Text = "印刷スタイル"
        Me.btnPrnStyle.ToolTipText = "印刷スタイル"
        '
        'btnPreview
        '
        Me.btnPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPreview.Image = Global.Kantan12.My.Resources.Resources.preview1_24
        Me.btnPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(28, 28)
        Me.btnPreview.Text = "印刷プレビュー"
        Me.btnPreview.ToolTipText = "印刷プレビュー"
        '
        'btnPrint
        '
        Me.btnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrint.Image = Global.Kantan12.My.Resources.Resources.print1_24
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(28, 28)
        Me.btnPrint.Text = "印刷"
        Me.btnPrint.ToolTipText = "印刷"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(217, 6)
        '
        'btnZoomIn
        '
        Me.btnZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomIn.Image = Global.Kantan12.My.Resources.Resources.zoomIn1_24
        Me.btnZoomIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(28, 28)
        Me.btnZoomIn.Text = "拡大"
        Me.btnZoomIn.ToolTipText = "拡大"
        '
        'btnZoomOut
        '
        Me.btnZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomOut.Image = Global.Kantan12.My.Resources.Resources.zoomOut1_24
        Me.btnZoomOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(28, 28)
        Me.btnZoomOut.Text = "縮小"
        Me.btnZoomOut.ToolTipText = "縮小"
        '
        'btnCancel
        '
        Me.btnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCancel.Image = Global.Kantan12.My.Resources.Resources.cancel2_24
        Me.btnCancel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(28, 28)
        Me.btnCancel.Text = "選択の解除"
        Me.btnCancel.ToolTipText = "選択の解除"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(217, 6)
        '
        'btnCalc
        '
        Me.btnCalc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCalc.Image = Global.Kantan12.My.Resources.Resources.calc2_24
        Me.btnCalc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCalc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(28, 28)
        Me.btnCalc.Text = "計算の実行"
        Me.btnCalc.ToolTipText = "計算の実行"
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = Global.Kantan12.My.Resources.Resources.help1_24
        Me.btnHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(28, 28)
        Me.btnHelp.Text = "ヘルプ"
        Me.btnHelp.ToolTipText = "ヘルプ"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(43, 28)
        Me.ToolStripLabel1.Text = " 表示色"
        '
        'cboColor
        '
        Me.cboColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor.Items.AddRange(New Object() {"ライト", "ダーク"})
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(80, 31)
        Me.cboColor.ToolTipText = "表示色"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "節点の作成"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(8, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "X"
        '
        'txtPosX
        '
        Me.txtPosX.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPosX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPosX.Location = New System.Drawing.Point(32, 28)
        Me.txtPosX.Name = "txtPosX"
        Me.txtPosX.Size = New System.Drawing.Size(70, 19)
        Me.txtPosX.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(106, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "cm"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(8, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Y"
        '
        'txtPosY
        '
        Me.txtPosY.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPosY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPosY.Location = New System.Drawing.Point(32, 52)
        Me.txtPosY.Name = "txtPosY"
        Me.txtPosY.Size = New System.Drawing.Size(70, 19)
        Me.txtPosY.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(106, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "cm"
        '
        'lnkMakeNode
        '
        Me.lnkMakeNode.AutoSize = True
        Me.lnkMakeNode.Location = New System.Drawing.Point(16, 80)
        Me.lnkMakeNode.Name = "lnkMakeNode"
        Me.lnkMakeNode.Size = New System.Drawing.Size(62, 12)
        Me.lnkMakeNode.TabIndex = 8
        Me.lnkMakeNode.Text = "節点を作成"
        '
        'chkAutoMemb
        '
        Me.chkAutoMemb.AutoSize = True
        Me.chkAutoMemb.UseVisualStyleBackColor = True
        Me.chkAutoMemb.Location = New System.Drawing.Point(16, 100)
        Me.chkAutoMemb.Name = "chkAutoMemb"
        Me.chkAutoMemb.Size = New System.Drawing.Size(104, 16)
        Me.chkAutoMemb.TabIndex = 9
        Me.chkAutoMemb.Text = "部材を自動作成"
        '
        'lnkNodeUndo
        '
        Me.lnkNodeUndo.AutoSize = True
        Me.lnkNodeUndo.Location = New System.Drawing.Point(16, 124)
        Me.lnkNodeUndo.Name = "lnkNodeUndo"
        Me.lnkNodeUndo.Size = New System.Drawing.Size(98, 12)
        Me.lnkNodeUndo.TabIndex = 10
        Me.lnkNodeUndo.Text = "最後の節点を戻す"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 152)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 12)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "表示"
        '
        'chkNodePos
        '
        Me.chkNodePos.AutoSize = True
        Me.chkNodePos.UseVisualStyleBackColor = True
        Me.chkNodePos.Location = New System.Drawing.Point(16, 170)
        Me.chkNodePos.Name = "chkNodePos"
        Me.chkNodePos.Size = New System.Drawing.Size(68, 16)
        Me.chkNodePos.TabIndex = 12
        Me.chkNodePos.Text = "節点座標"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 198)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "節点リスト"
        '
        'lstNode
        '
        Me.lstNode.FormattingEnabled = True
        Me.lstNode.IntegralHeight = False
        Me.lstNode.ItemHeight = 12
        Me.lstNode.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstNode.Location = New System.Drawing.Point(16, 216)
        Me.lstNode.Name = "lstNode"
        Me.lstNode.Size = New System.Drawing.Size(80, 240)
        Me.lstNode.TabIndex = 14
        '
        'lnkNodeEdit
        '
        Me.lnkNodeEdit.AutoSize = True
        Me.lnkNodeEdit.Location = New System.Drawing.Point(104, 216)
        Me.lnkNodeEdit.Name = "lnkNodeEdit"
        Me.lnkNodeEdit.Size = New System.Drawing.Size(26, 12)
        Me.lnkNodeEdit.TabIndex = 15
        Me.lnkNodeEdit.Text = "編集"
        '
        'lnkNodeMove
        '
        Me.lnkNodeMove.AutoSize = True
        Me.lnkNodeMove.Location = New System.Drawing.Point(104, 240)
        Me.lnkNodeMove.Name = "lnkNodeMove"
        Me.lnkNodeMove.Size = New System.Drawing.Size(26, 12)
        Me.lnkNodeMove.TabIndex = 16
        Me.lnkNodeMove.Text = "移動"
        '
        'lnkNodeDelete
        '
        Me.lnkNodeDelete.AutoSize = True
        Me.lnkNodeDelete.Location = New System.Drawing.Point(104, 264)
        Me.lnkNodeDelete.Name = "lnkNodeDelete"
        Me.lnkNodeDelete.Size = New System.Drawing.Size(26, 12)
        Me.lnkNodeDelete.TabIndex = 17
        Me.lnkNodeDelete.Text = "削除"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "部材の作成"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "始端"
        '
        'cboNode1
        '
        Me.cboNode1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNode1.FormattingEnabled = True
        Me.cboNode1.Location = New System.Drawing.Point(56, 28)
        Me.cboNode1.Name = "cboNode1"
        Me.cboNode1.Size = New System.Drawing.Size(70, 20)
        Me.cboNode1.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 12)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "終端"
        '
        'cboNode2
        '
        Me.cboNode2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNode2.FormattingEnabled = True
        Me.cboNode2.Location = New System.Drawing.Point(56, 52)
        Me.cboNode2.Name = "cboNode2"
        Me.cboNode2.Size = New System.Drawing.Size(70, 20)
        Me.cboNode2.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 12)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "断面"
        '
        'cboMatList
        '
        Me.cboMatList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMatList.FormattingEnabled = True
        Me.cboMatList.Location = New System.Drawing.Point(56, 76)
        Me.cboMatList.Name = "cboMatList"
        Me.cboMatList.Size = New System.Drawing.Size(120, 20)
        Me.cboMatList.TabIndex = 7
        '
        'lnkMakeMemb
        '
        Me.lnkMakeMemb.AutoSize = True
        Me.lnkMakeMemb.Location = New System.Drawing.Point(16, 104)
        Me.lnkMakeMemb.Name = "lnkMakeMemb"
        Me.lnkMakeMemb.Size = New System.Drawing.Size(62, 12)
        Me.lnkMakeMemb.TabIndex = 8
        Me.lnkMakeMemb.Text = "部材を作成"
        '
        'lnkMembUndo
        '
        Me.lnkMembUndo.AutoSize = True
        Me.lnkMembUndo.Location = New System.Drawing.Point(16, 124)
        Me.lnkMembUndo.Name = "lnkMembUndo"
        Me.lnkMembUndo.Size = New System.Drawing.Size(98, 12)
        Me.lnkMembUndo.TabIndex = 9
        Me.lnkMembUndo.Text = "最後の部材を戻す"
        '
        'lnkEditMatList
        '
        Me.lnkEditMatList.AutoSize = True
        Me.lnkEditMatList.Location = New System.Drawing.Point(16, 144)
        Me.lnkEditMatList.Name = "lnkEditMatList"
        Me.lnkEditMatList.Size = New System.Drawing.Size(122, 12)
        Me.lnkEditMatList.TabIndex = 10
        Me.lnkEditMatList.Text = "部材断面リストの編集"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Gray
        Me.Label21.Location = New System.Drawing.Point(16, 164)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(188, 12)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "キャンバスでは節点を2つクリック"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 190)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(26, 12)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "表示"
        '
        'chkMembName
        '
        Me.chkMembName.AutoSize = True
        Me.chkMembName.UseVisualStyleBackColor = True
        Me.chkMembName.Location = New System.Drawing.Point(16, 208)
        Me.chkMembName.Name = "chkMembName"
        Me.chkMembName.Size = New System.Drawing.Size(56, 16)
        Me.chkMembName.TabIndex = 13
        Me.chkMembName.Text = "断面名"
        '
        'chkMembCode
        '
        Me.chkMembCode.AutoSize = True
        Me.chkMembCode.UseVisualStyleBackColor = True
        Me.chkMembCode.Location = New System.Drawing.Point(16, 228)
        Me.chkMembCode.Name = "chkMembCode"
        Me.chkMembCode.Size = New System.Drawing.Size(80, 16)
        Me.chkMembCode.TabIndex = 14
        Me.chkMembCode.Text = "部材コード"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 256)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 12)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "部材リスト"
        '
        'lstMemb
        '
        Me.lstMemb.FormattingEnabled = True
        Me.lstMemb.IntegralHeight = False
        Me.lstMemb.ItemHeight = 12
        Me.lstMemb.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstMemb.Location = New System.Drawing.Point(16, 274)
        Me.lstMemb.Name = "lstMemb"
        Me.lstMemb.Size = New System.Drawing.Size(90, 200)
        Me.lstMemb.TabIndex = 16
        '
        'lnkMembEdit
        '
        Me.lnkMembEdit.AutoSize = True
        Me.lnkMembEdit.Location = New System.Drawing.Point(112, 274)
        Me.lnkMembEdit.Name = "lnkMembEdit"
        Me.lnkMembEdit.Size = New System.Drawing.Size(26, 12)
        Me.lnkMembEdit.TabIndex = 17
        Me.lnkMembEdit.Text = "編集"
        '
        'lnkMembDivide
        '
        Me.lnkMembDivide.AutoSize = True
        Me.lnkMembDivide.Location = New System.Drawing.Point(112, 298)
        Me.lnkMembDivide.Name = "lnkMembDivide"
        Me.lnkMembDivide.Size = New System.Drawing.Size(26, 12)
        Me.lnkMembDivide.TabIndex = 18
        Me.lnkMembDivide.Text = "分割"
        '
        'lnkMembReverse
        '
        Me.lnkMembReverse.AutoSize = True
        Me.lnkMembReverse.Location = New System.Drawing.Point(112, 322)
        Me.lnkMembReverse.Name = "lnkMembReverse"
        Me.lnkMembReverse.Size = New System.Drawing.Size(26, 12)
        Me.lnkMembReverse.TabIndex = 19
        Me.lnkMembReverse.Text = "反転"
        '
        'lnkMembDelete
        '
        Me.lnkMembDelete.AutoSize = True
        Me.lnkMembDelete.Location = New System.Drawing.Point(112, 346)
        Me.lnkMembDelete.Name = "lnkMembDelete"
        Me.lnkMembDelete.Size = New System.Drawing.Size(26, 12)
        Me.lnkMembDelete.TabIndex = 20
        Me.lnkMembDelete.Text = "削除"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "荷重条件"
        '
        'cboCase1
        '
        Me.cboCase1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCase1.FormattingEnabled = True
        Me.cboCase1.Location = New System.Drawing.Point(16, 28)
        Me.cboCase1.Name = "cboCase1"
        Me.cboCase1.Size = New System.Drawing.Size(160, 20)
        Me.cboCase1.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 12)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "表示項目"
        '
        'radLoadItem0
        '
        Me.radLoadItem0.AutoSize = True
        Me.radLoadItem0.UseVisualStyleBackColor = True
        Me.radLoadItem0.Location = New System.Drawing.Point(16, 82)
        Me.radLoadItem0.Name = "radLoadItem0"
        Me.radLoadItem0.Size = New System.Drawing.Size(80, 16)
        Me.radLoadItem0.TabIndex = 4
        Me.radLoadItem0.Text = "表示しない"
        '
        'radLoadItem1
        '
        Me.radLoadItem1.AutoSize = True
        Me.radLoadItem1.UseVisualStyleBackColor = True
        Me.radLoadItem1.Location = New System.Drawing.Point(16, 104)
        Me.radLoadItem1.Name = "radLoadItem1"
        Me.radLoadItem1.Size = New System.Drawing.Size(68, 16)
        Me.radLoadItem1.TabIndex = 5
        Me.radLoadItem1.Text = "節点荷重"
        '
        'radLoadItem2
        '
        Me.radLoadItem2.AutoSize = True
        Me.radLoadItem2.UseVisualStyleBackColor = True
        Me.radLoadItem2.Location = New System.Drawing.Point(16, 126)
        Me.radLoadItem2.Name = "radLoadItem2"
        Me.radLoadItem2.Size = New System.Drawing.Size(104, 16)
        Me.radLoadItem2.TabIndex = 6
        Me.radLoadItem2.Text = "部材荷重リスト"
        '
        'radLoadItem3
        '
        Me.radLoadItem3.AutoSize = True
        Me.radLoadItem3.UseVisualStyleBackColor = True
        Me.radLoadItem3.Location = New System.Drawing.Point(16, 148)
        Me.radLoadItem3.Name = "radLoadItem3"
        Me.radLoadItem3.Size = New System.Drawing.Size(128, 16)
        Me.radLoadItem3.TabIndex = 7
        Me.radLoadItem3.Text = "荷重項の直接入力値"
        '
        'radLoadItem4
        '
        Me.radLoadItem4.AutoSize = True
        Me.radLoadItem4.UseVisualStyleBackColor = True
        Me.radLoadItem4.Location = New System.Drawing.Point(16, 170)
        Me.radLoadItem4.Name = "radLoadItem4"
        Me.radLoadItem4.Size = New System.Drawing.Size(68, 16)
        Me.radLoadItem4.TabIndex = 8
        Me.radLoadItem4.Text = "強制変位"
        '
        'radLoadItem5
        '
        Me.radLoadItem5.AutoSize = True
        Me.radLoadItem5.UseVisualStyleBackColor = True
        Me.radLoadItem5.Location = New System.Drawing.Point(16, 192)
        Me.radLoadItem5.Name = "radLoadItem5"
        Me.radLoadItem5.Size = New System.Drawing.Size(68, 16)
        Me.radLoadItem5.TabIndex = 9
        Me.radLoadItem5.Text = "部材自重"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 222)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 12)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "部材荷重リスト"
        '
        'lnkEditLoadList
        '
        Me.lnkEditLoadList.AutoSize = True
        Me.lnkEditLoadList.Location = New System.Drawing.Point(16, 240)
        Me.lnkEditLoadList.Name = "lnkEditLoadList"
        Me.lnkEditLoadList.Size = New System.Drawing.Size(122, 12)
        Me.lnkEditLoadList.TabIndex = 11
        Me.lnkEditLoadList.Text = "部材荷重リストの編集"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(50, 12)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "荷重条件"
        '
        'cboCase2
        '
        Me.cboCase2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCase2.FormattingEnabled = True
        Me.cboCase2.Location = New System.Drawing.Point(16, 28)
        Me.cboCase2.Name = "cboCase2"
        Me.cboCase2.Size = New System.Drawing.Size(160, 20)
        Me.cboCase2.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 62)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 12)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "表示項目"
        '
        'radResultItem0
        '
        Me.radResultItem0.AutoSize = True
        Me.radResultItem0.UseVisualStyleBackColor = True
        Me.radResultItem0.Location = New System.Drawing.Point(16, 82)
        Me.radResultItem0.Name = "radResultItem0"
        Me.radResultItem0.Size = New System.Drawing.Size(80, 16)
        Me.radResultItem0.TabIndex = 4
        Me.radResultItem0.Text = "表示しない"
        '
        'radResultItem1
        '
        Me.radResultItem1.AutoSize = True
        Me.radResultItem1.UseVisualStyleBackColor = True
        Me.radResultItem1.Location = New System.Drawing.Point(16, 104)
        Me.radResultItem1.Name = "radResultItem1"
        Me.radResultItem1.Size = New System.Drawing.Size(68, 16)
        Me.radResultItem1.TabIndex = 5
        Me.radResultItem1.Text = "節点変位"
        '
        'radResultItem2
        '
        Me.radResultItem2.AutoSize = True
        Me.radResultItem2.UseVisualStyleBackColor = True
        Me.radResultItem2.Location = New System.Drawing.Point(16, 126)
        Me.radResultItem2.Name = "radResultItem2"
        Me.radResultItem2.Size = New System.Drawing.Size(104, 16)
        Me.radResultItem2.TabIndex = 6
        Me.radResultItem2.Text = "曲げモーメント"
        '
        'radResultItem3
        '
        Me.radResultItem3.AutoSize = True
        Me.radResultItem3.UseVisualStyleBackColor = True
        Me.radResultItem3.Location = New System.Drawing.Point(16, 148)
        Me.radResultItem3.Name = "radResultItem3"
        Me.radResultItem3.Size = New System.Drawing.Size(68, 16)
        Me.radResultItem3.TabIndex = 7
        Me.radResultItem3.Text = "せん断力"
        '
        'radResultItem4
        '
        Me.radResultItem4.AutoSize = True
        Me.radResultItem4.UseVisualStyleBackColor = True
        Me.radResultItem4.Location = New System.Drawing.Point(16, 170)
        Me.radResultItem4.Name = "radResultItem4"
        Me.radResultItem4.Size = New System.Drawing.Size(104, 16)
        Me.radResultItem4.TabIndex = 8
        Me.radResultItem4.Text = "軸力・支点反力"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 200)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(86, 12)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "数値の表示桁数"
        '
        'cboFormat
        '
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.FormattingEnabled = True
        Me.cboFormat.Items.AddRange(New Object() {"整数", "小数点以下1桁", "小数点以下2桁", "小数点以下3桁"})
        Me.cboFormat.Location = New System.Drawing.Point(16, 218)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(160, 20)
        Me.cboFormat.TabIndex = 10
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 252)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(146, 12)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "曲げモーメント図の大きさ"
        '
        'cboMomentCurve
        '
        Me.cboMomentCurve.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMomentCurve.FormattingEnabled = True
        Me.cboMomentCurve.Items.AddRange(New Object() {"表示しない", "小", "中", "大"})
        Me.cboMomentCurve.Location = New System.Drawing.Point(16, 270)
        Me.cboMomentCurve.Name = "cboMomentCurve"
        Me.cboMomentCurve.Size = New System.Drawing.Size(160, 20)
        Me.cboMomentCurve.TabIndex = 12
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtPosX)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtPosY)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.lnkMakeNode)
        Me.TabPage1.Controls.Add(Me.chkAutoMemb)
        Me.TabPage1.Controls.Add(Me.lnkNodeUndo)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.chkNodePos)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.lstNode)
        Me.TabPage1.Controls.Add(Me.lnkNodeEdit)
        Me.TabPage1.Controls.Add(Me.lnkNodeMove)
        Me.TabPage1.Controls.Add(Me.lnkNodeDelete)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(192, 486)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "節点"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.cboNode1)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.cboNode2)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.cboMatList)
        Me.TabPage2.Controls.Add(Me.lnkMakeMemb)
        Me.TabPage2.Controls.Add(Me.lnkMembUndo)
        Me.TabPage2.Controls.Add(Me.lnkEditMatList)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.chkMembName)
        Me.TabPage2.Controls.Add(Me.chkMembCode)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.lstMemb)
        Me.TabPage2.Controls.Add(Me.lnkMembEdit)
        Me.TabPage2.Controls.Add(Me.lnkMembDivide)
        Me.TabPage2.Controls.Add(Me.lnkMembReverse)
        Me.TabPage2.Controls.Add(Me.lnkMembDelete)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(192, 486)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "部材"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.cboCase1)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.radLoadItem0)
        Me.TabPage3.Controls.Add(Me.radLoadItem1)
        Me.TabPage3.Controls.Add(Me.radLoadItem2)
        Me.TabPage3.Controls.Add(Me.radLoadItem3)
        Me.TabPage3.Controls.Add(Me.radLoadItem4)
        Me.TabPage3.Controls.Add(Me.radLoadItem5)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.lnkEditLoadList)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(192, 486)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "荷重"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.cboCase2)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.radResultItem0)
        Me.TabPage4.Controls.Add(Me.radResultItem1)
        Me.TabPage4.Controls.Add(Me.radResultItem2)
        Me.TabPage4.Controls.Add(Me.radResultItem3)
        Me.TabPage4.Controls.Add(Me.radResultItem4)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.cboFormat)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.cboMomentCurve)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(192, 486)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "計算結果"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(200, 512)
        Me.TabControl1.TabIndex = 0
        '
        'picCanvas
        '
        Me.picCanvas.BackColor = System.Drawing.Color.White
        Me.picCanvas.ContextMenuStrip = Me.ContextMenuStrip1
        Me.picCanvas.Location = New System.Drawing.Point(4, 4)
        Me.picCanvas.Name = "picCanvas"
        Me.picCanvas.Size = New System.Drawing.Size(700, 500)
        Me.picCanvas.TabIndex = 0
        Me.picCanvas.TabStop = False
        '
        'PanelScroll
        '
        Me.PanelScroll.AutoScroll = True
        Me.PanelScroll.BackColor = System.Drawing.Color.White
        Me.PanelScroll.Controls.Add(Me.picCanvas)
        Me.PanelScroll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelScroll.Location = New System.Drawing.Point(0, 0)
        Me.PanelScroll.Name = "PanelScroll"
        Me.PanelScroll.Size = New System.Drawing.Size(796, 512)
        Me.PanelScroll.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Panel1.Controls.Add(Me.PanelScroll)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer2.Size = New System.Drawing.Size(1000, 512)
        Me.SplitContainer2.SplitterDistance = 796
        Me.SplitContainer2.TabIndex = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "メッセージ"
        Me.ColumnHeader1.Width = 960
        '
        'lvMessage
        '
        Me.lvMessage.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvMessage.FullRowSelect = True
        Me.lvMessage.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvMessage.HideSelection = False
        Me.lvMessage.Location = New System.Drawing.Point(0, 0)
        Me.lvMessage.Name = "lvMessage"
        Me.lvMessage.Size = New System.Drawing.Size(1000, 120)
        Me.lvMessage.SmallImageList = Me.ImageList1
        Me.lvMessage.TabIndex = 0
        Me.lvMessage.UseCompatibleStateImageBehavior = False
        Me.lvMessage.View = System.Windows.Forms.View.Details
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 55)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lvMessage)
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 636)
        Me.SplitContainer1.SplitterDistance = 512
        Me.SplitContainer1.TabIndex = 2
        '
        'StatusLabel1
        '
        Me.StatusLabel1.Name = "StatusLabel1"
        Me.StatusLabel1.Size = New System.Drawing.Size(100, 17)
        Me.StatusLabel1.Spring = True
        Me.StatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusLabel2
        '
        Me.StatusLabel2.Name = "StatusLabel2"
        Me.StatusLabel2.Size = New System.Drawing.Size(100, 17)
        Me.StatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        '
        'StatusLabel3
        '
        Me.StatusLabel3.Name = "StatusLabel3"
        Me.StatusLabel3.Size = New System.Drawing.Size(100, 17)
        Me.StatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOpen, Me.btnSave, Me.btnPrnStyle, Me.btnPreview, Me.btnPrint, Me.ToolStripSeparator3, Me.btnZoomIn, Me.btnZoomOut, Me.btnCancel, Me.ToolStripSeparator5, Me.btnCalc, Me.btnHelp, Me.ToolStripLabel1, Me.cboColor})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 31)
        Me.ToolStrip1.TabIndex = 1
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel1, Me.StatusLabel2, Me.StatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 691)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1000, 22)
        Me.StatusStrip1.TabIndex = 3
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMakeNode, Me.mnuEdit, Me.mnuSelReset, Me.ToolStripMenuItem3, Me.mnuCalc1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 76)
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.Images.Add(Global.Kantan12.My.Resources.Resources.help_20)
        Me.ImageList1.Images.Add(Global.Kantan12.My.Resources.Resources.checks1_24)
        Me.ImageList1.Images.Add(Global.Kantan12.My.Resources.Resources.forward_24)
        Me.ImageList1.Images.Add(Global.Kantan12.My.Resources.Resources.cancel2_24)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Title = "ファイルを開く"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Title = "名前を付けて保存"
        '
        'SaveFileDialog2
        '
        '
        'PrintDocument1
        '
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PageSetupDialog1
        '
        '
        'ServiceController1
        '
        '
        'ToolTip1
        '
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 713)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "無題 - かんたん平面骨組"
        Me.PanelScroll.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.picCanvas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem

End Class
