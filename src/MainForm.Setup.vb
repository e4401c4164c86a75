' Sets up the main window and owns the shared in-memory model, and draws each node onto the
' canvas. On load it sizes and places the form, fills the controls, and builds the paths for the
' help and recent-file stores. It then resets the model to its defaults and puts the node, member
' and load-case views in their starting state. On close it asks whether to save, and after closing
' it writes out the recent files and user settings. The model lives in shared arrays (Node, Memb,
' MatList, LoadList) whose counters hold the highest used index, so -1 means empty. The Init*Data
' helpers grow those arrays one entry at a time, and MakeOneNode and MakeOneMemb append to them.
' ReDraw paints members and then nodes, and DrawNodeData changes what it shows according to
' ViewMode and the selected radio buttons.
Imports System.IO

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Runs only after FormClosing has let the close go ahead, so a cancelled close saves nothing
    ''' here.
    ''' </summary>
    Private Sub MainForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveRecentFile()
        PutUserData()
    End Sub

    ''' <summary>
    ''' The order of steps matters: the paths must exist before ReadRecentFile, and the defaults
    ''' must be set before the lists and views that read them are initialized.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Sizes the form to 90% of the working area with a 5% offset. For example, a 1920x1040
        ' area gives a 1728x936 window at Left 96, Top 52. The Double results are converted
        ' implicitly to the Integer properties.
        Me.Height = Screen.GetWorkingArea(Me).Height * 0.90
        Me.Width = Screen.GetWorkingArea(Me).Width * 0.90
        Me.Top = Screen.GetWorkingArea(Me).Height * 0.05
        Me.Left = Screen.GetWorkingArea(Me).Width * 0.05


        SetControls()   'コンボボックスのアイテムなど

        ' Computes LenPix from whatever nZoom holds at this point, which is before SetDefault
        ' assigns it.
        SetScale() '縮尺

        OpenFileDialog1.Filter = DEF_FILTER
        SaveFileDialog1.Filter = DEF_FILTER

        strApp = Application.ExecutablePath
        strApp = Path.GetDirectoryName(strApp)
        ' Adds a trailing separator so the help file name can be appended directly.
        If Strings.Right(strApp, 1) <> "\" Then
            strApp = strApp & "\"
        End If

        strHelp = strApp & "kantan12.chm"
        ' An empty help path marks that no help file sits next to the executable.
        If Not File.Exists(strHelp) Then
            strHelp = ""
        End If

        '最近使ったファイル
        Dim strData As String
        ' The recent-file store lives in a subfolder of the per-user application data folder,
        ' which is created on first run.
        strData = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        If Strings.Right(strData, 1) <> "\" Then strData = strData & "\"
        strData = strData & "Structure\ez2d"

        If Not Directory.Exists(strData) Then
            Directory.CreateDirectory(strData)
        End If

        ' strData has no trailing separator, so this append adds exactly one.
        pathRecent = strData & "\files.bin"

        ' OrgY depends on picCanvas.Height, so this call must come after the controls are laid
        ' out.
        SetDefault()

        InitNodeList()
        InitMembList()


        chkNodePos.Checked = True
        lnkNodeUndo.Enabled = False  '戻すリンク文字を選択不可とする
        ' Keeps the material list non-empty before SetFirstView selects index 0, which would
        ' otherwise throw.
        cboMatList.Items.Add(VOID_SECTION)

        ' Uses the values SetDefault just assigned (ValFormat 1, MomentCurve 2).
        cboFormat.SelectedIndex = ValFormat
        cboMomentCurve.SelectedIndex = MomentCurve

        chkAutoMemb.Checked = False

        UpdateLoadCase()  '荷重ケース
        SetFirstView()   '１番目のタブコントロールの初期コントロール表示

        mnuMemb.Enabled = False
        SetStatus()
        SetTitleBar()   'タイトルバー表示
        UpdateStatusBar()
        SetCmqDef()
        ' pathRecent was set above, so reading can find the store.
        ReadRecentFile()
        Me.ActiveControl = txtPosX

        GetUserData()
        ' Must follow GetUserData so the combo shows the loaded dark_mode value. SetColorMode
        ' treats 1 as dark and anything else as light.
        cboColor.SelectedIndex = dark_mode

    End Sub

    ''' <summary>
    ''' When there are unsaved changes, ShowConfirm's result picks the outcome: 1 saves and closes,
    ''' -1 cancels the close, and any other value closes without saving.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim ret As Integer
        If DataChanged > 0 Then
            ret = ShowConfirm(MSG_SAVE, 1)
            If ret = 1 Then
                mnuSave_Click(sender, e)
            ElseIf ret = -1 Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a light palette by default and overrides it when mode is 1. The global drawing colors
    ''' (sup_color, canvas_color, text_color, arrow_color) are set here too, and DrawNodeData reads
    ''' them on every paint.
    ''' </summary>
    Private Sub SetColorMode(mode As Integer)
        Dim bgColor As Color = SystemColors.Control
        Dim textColor As Color = SystemColors.ControlText
        Dim linkColor As Color = Color.DarkBlue
        Dim backColor2 As Color = SystemColors.Window


        sup_color = Color.Green
        canvas_color = Color.White
        text_color = Color.Black
        arrow_color = Color.FromArgb(255, 69, 0)

        If mode = 1 Then
            bgColor = Color.Black
            textColor = Color.White
            linkColor = dark_link_color
            backColor2 = dark_color2


            sup_color = Color.FromArgb(38, 255, 56)
            canvas_color = dark_color2
            text_color = Color.White
            arrow_color = Color.FromArgb(255, 92, 33)
        End If


        Me.BackColor = bgColor
        Me.ForeColor = textColor
        TabPage1.BackColor = bgColor  'タブページの背景色
        TabPage2.BackColor = bgColor
        TabPage3.BackColor = bgColor
        TabPage4.BackColor = bgColor

        ToolStrip1.BackColor = bgColor
        ToolStrip1.ForeColor = textColor

        MenuStrip1.BackColor = bgColor
        MenuStrip1.ForeColor = textColor
        ' Colors only the direct drop-down items of each top menu. Deeper submenu items get
        ' nothing from this loop. The cast assumes every top item is a ToolStripMenuItem.
        For i = 0 To MenuStrip1.Items.Count - 1
            Dim tsi As ToolStripMenuItem
            tsi = MenuStrip1.Items(i)
            For j = 0 To tsi.DropDownItems.Count - 1
                tsi.DropDownItems(j).BackColor = bgColor
                tsi.DropDownItems(j).ForeColor = textColor
            Next
        Next


        ' The five recent-file entries get their colors set individually.
        mnuRecent0.BackColor = bgColor
        mnuRecent0.ForeColor = textColor
        mnuRecent1.BackColor = bgColor
        mnuRecent1.ForeColor = textColor
        mnuRecent2.BackColor = bgColor
        mnuRecent2.ForeColor = textColor
        mnuRecent3.BackColor = bgColor
        mnuRecent3.ForeColor = textColor
        mnuRecent4.BackColor = bgColor
        mnuRecent4.ForeColor = textColor

        For i = 0 To ContextMenuStrip1.Items.Count - 1
            ContextMenuStrip1.Items(i).BackColor = bgColor
            ContextMenuStrip1.Items(i).ForeColor = textColor
        Next

        StatusStrip1.BackColor = bgColor
        StatusStrip1.ForeColor = textColor


        lvMessage.BackColor = backColor2
        lvMessage.ForeColor = textColor

        picCanvas.BackColor = canvas_color
        PanelScroll.BackColor = canvas_color

        ' The custom renderer is installed only for dark mode.
        If mode = 1 Then
            ToolStrip1.Renderer = New CustomRenderer
        End If

        'テキストボックスの背景色変更
        For Each ctl As Control In getTextBox(Me)
            DirectCast(ctl, TextBox).BackColor = backColor2
            DirectCast(ctl, TextBox).ForeColor = textColor
        Next
        'コンボボックスの背景色変更
        For Each ctl As Control In getComboBox(Me)
            DirectCast(ctl, ComboBox).FlatStyle = FlatStyle.Flat
            ' Light mode gives combos the Control color rather than backColor2 (Window).
            If mode = 0 Then
                DirectCast(ctl, ComboBox).BackColor = SystemColors.Control
            Else
                DirectCast(ctl, ComboBox).BackColor = backColor2
            End If

            DirectCast(ctl, ComboBox).ForeColor = textColor
        Next
        For Each ctl As Control In getLinkLabel(Me)
            DirectCast(ctl, LinkLabel).LinkColor = linkColor
        Next

        lstNode.BackColor = backColor2
        lstMemb.BackColor = backColor2

        lstNode.ForeColor = textColor
        lstMemb.ForeColor = textColor

        ' Records the applied mode so the user data and the color combo can read it back.
        dark_mode = mode
    End Sub

    ''' <summary>
    ''' Resets the model to a single node. Because the counters hold the highest index, nNode = 0
    ''' means one node (index 0, number 1) already exists, while nMemb = -1 means no members.
    ''' </summary>
    Private Sub SetDefault()

        ' The drawing origin sits near the canvas's bottom-left corner, offset by the margin
        ' constants.
        OrgX = CANVAS_MARGIN_X
        OrgY = picCanvas.Height - CANVAS_MARGIN_Y

        InitNodeData(0) '最初はデータの数は0
        ' Node 0 gets number 1 and a pixel position at the origin. Its model coordinates in datf1
        ' stay at the zeros that ReDim gave them.
        Node(0).dati1(0) = 1 '節点NO設定
        Node(0).dati2(0) = OrgX
        Node(0).dati2(1) = OrgY

        nNode = 0 '-の場合はデータ無し
        nMemb = -1 '同上
        ' NodeNum is the last number handed out, so the next MakeOneNode creates node number 2 at
        ' index 1.
        NodeNum = 1
        nMatList = -1
        nLoadList = -1
        nMatListNum = 0
        nLoadListNum = 0
        RecentNodeNum = 0
        RecentMemb = -1

        ViewMode = 0 'データモード
        nZoom = 4


        DataChanged = 0
        ' With ErrFlag at -1, result drawing in DrawNodeData stays hidden until something sets it
        ' to 0.
        ErrFlag = -1
        ValFormat = 1

        MomentCurve = 2
        'ヘッダー
        For i = 0 To 3
            Outline(i) = 0.0#
        Next

        For i = 0 To 3
            UserName(i) = DEF_USER_NAME(i)

        Next


        LoadSet = 0
        DispCase = -1 : WeightCase = 0
        pr_scale = 100
        CurName = "" '読み込まれたファイル名
        CurPath = "" 'ファイルパス

        'PrintModule内にあるデータ（globalに変更）
        '----------------------------------------------
        For i = 0 To MAX_PRN_ITEM '印刷項目
            bPrnItem(i) = False

        Next

        For i = 0 To 2
            '応力
            bPrnLoad(i) = False
        Next

        ' After the reset, only the first print item and the first load entry are enabled.
        bPrnItem(0) = True
        bPrnLoad(0) = True
        pr_page_print = 1
        pr_page_num = 1
        '------------------------------------------------

    End Sub

    ''' <summary>
    ''' Maps zoom steps 0 to 11 onto pixels per length unit, from 4.0 down to 0.25. The default
    ''' nZoom of 4 gives 2.0, and any value outside 0 to 11 falls back to 1.0.
    ''' </summary>
    Private Sub SetScale() 'LenPixのセット(GetUserData内でも呼ぶ)
        '縮尺の初期値
        '出力範囲を決めた後、節点削除および追加モードで更新
        Select Case nZoom
            Case 0
                LenPix = 4.0
            Case 1
                LenPix = 3.5
            Case 2
                LenPix = 3.0
            Case 3
                LenPix = 2.5
            Case 4
                LenPix = 2.0
            Case 5
                LenPix = 1.75
            Case 6
                LenPix = 1.5
            Case 7
                LenPix = 1.25
            Case 8
                LenPix = 1.0
            Case 9
                LenPix = 0.75
            Case 10
                LenPix = 0.5
            Case 11
                LenPix = 0.25
            Case Else
                LenPix = 1.0
        End Select

    End Sub

    Private Sub SetFirstView() '最初のタブコントロールの初期コントロール表示

        ' Each SelectedIndex = 0 here throws if its list is empty, so the combos must already hold
        ' items.
        TabControl1.SelectedIndex = 0 '節点のタブを選択
        cboCase1.SelectedIndex = 0 '部材荷重ケースの初期設定
        radLoadItem0.Checked = True '外力荷重を選択する
        cboMatList.SelectedIndex = 0
        lnkNodeUndo.Enabled = False
        lnkMembUndo.Enabled = False
        cboCase2.SelectedIndex = 0
        radResultItem0.Checked = True

        RecentNodeNum = 0
        RecentMemb = -1
        ViewMode = 0 'データモード
    End Sub


    Private Sub SetStatus() 'ステータスの設定
        ' Both zoom buttons stay enabled for steps 1 to MAX_ZOOM - 1. At each end of the range,
        ' only the button that would go past it is disabled.
        If nZoom = MAX_ZOOM Then
            btnZoomIn.Enabled = False
        Else
            btnZoomIn.Enabled = True
        End If
        If nZoom = 0 Then
            btnZoomOut.Enabled = False
        Else
            btnZoomOut.Enabled = True
        End If
    End Sub


    'リストの初期化(メインリストの追加用)
    Private Sub InitNodeData(ByVal n As Integer)
        '節点
        ReDim Preserve Node(n)

        ' ReDim Preserve keeps entries 0 to n-1, and these lines then give entry n fresh,
        ' zero-filled arrays. Callers pass the new highest index, and the bounds are inclusive
        ' upper indices.
        ReDim Node(n).dati1(A_NODE_DATI1) '整数型一次元配列
        ReDim Node(n).dati2(A_NODE_DATI2)
        ReDim Node(n).datf1(A_NODE_DATF1) '実数型一次元配列

        ' Loads and results are stored per load case, with the first dimension running from 0 to
        ' MAX_LOAD.
        ReDim Node(n).datf2(MAX_LOAD, A_NODE_DATF2)
        ReDim Node(n).resf(MAX_LOAD, A_NODE_RESF)
    End Sub

    ''' <summary>
    ''' Follows the same pattern as InitNodeData: it preserves earlier members and gives entry n
    ''' fresh, zeroed arrays.
    ''' </summary>
    Private Sub InitMembData(ByVal n As Integer)
        '部材
        ReDim Preserve Memb(n)

        ReDim Memb(n).dati1(A_MEMB_DATI1)
        ReDim Memb(n).dati2(A_MEMB_DATI2)
        ReDim Memb(n).datf1(A_MEMB_DATF1)

        ReDim Memb(n).datf2(MAX_LOAD, A_MEMB_DATF2)
        ReDim Memb(n).resf(MAX_LOAD, A_MEMB_RESF)
    End Sub

    Private Sub InitMatData(ByVal n As Integer)
        ReDim Preserve MatList(n)
        ReDim MatList(n).datf(A_MAT_DATF)
    End Sub

    ''' <summary>
    ''' Each load-list entry gets fixed 3x2 integer and 3x5 floating-point tables.
    ''' </summary>
    Private Sub InitLoadData(ByVal n As Integer)
        ReDim Preserve LoadList(n)
        ReDim LoadList(n).dati1(2, 1)
        ReDim LoadList(n).datf1(2, 4)
    End Sub

    ''' <summary>
    ''' Members are drawn first so node squares and labels paint over member lines. With a count of
    ''' -1, a loop draws nothing.
    ''' </summary>
    Private Sub ReDraw(ByVal g As Graphics)
        Dim i As Integer
        If bDraw Then
            For i = 0 To nMemb
                DrawMembData(g, i) '部材のデータ
            Next
            For i = 0 To nNode
                DrawNodeData(g, i) '節点のデータ
            Next
        End If
    End Sub
    ''' <summary>
    ''' Appends a node at model coordinates (x, y). The running number NodeNum is kept apart from
    ''' the array index, and the pixel position in dati2 is not set here.
    ''' </summary>
    Private Sub MakeOneNode(ByVal x As Double, ByVal y As Double)
        '節点追加
        nNode = nNode + 1
        NodeNum += 1
        InitNodeData(nNode)
        Node(nNode).dati1(0) = NodeNum
        Node(nNode).datf1(0) = x
        Node(nNode).datf1(1) = y
    End Sub
    ''' <summary>
    ''' ni and nj are node numbers, and GetNodeIndex turns them into array indices stored in dati2.
    ''' When nOpt &gt; 0, nMat is stored directly as a material number. Otherwise it is a MatList
    ''' index whose num is stored, so nMat 2 with MatList(2).num = 5 stores 5. A negative nMat
    ''' stores 0.
    ''' </summary>
    Private Sub MakeOneMemb(ByVal ni As Integer, ByVal nj As Integer, ByVal nMat As Integer, Optional ByVal nOpt As Integer = 0)
        '新しい部材を作成　nOpt=1の場合はnMatは部材番号　
        nMemb = nMemb + 1
        InitMembData(nMemb)
        Memb(nMemb).dati1(0) = ni
        Memb(nMemb).dati1(1) = nj

        Memb(nMemb).dati2(1) = GetNodeIndex(ni)
        Memb(nMemb).dati2(2) = GetNodeIndex(nj)
        If nOpt > 0 Then
            Memb(nMemb).dati1(4) = nMat
        Else
            If nMat > -1 Then
                '部材の材質
                Memb(nMemb).dati1(4) = MatList(nMat).num
            Else
                Memb(nMemb).dati1(4) = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws one node at its pixel position dati2(0), dati2(1): a 6x6 square, its number, and a
    ''' support glyph chosen by dati1(1). After that it adds coordinates, loads or results depending
    ''' on ViewMode.
    ''' </summary>
    Private Sub DrawNodeData(ByVal g As Graphics, ByVal n As Integer)  '接点のデータ
        '引数１：描画するグラフィック

        Dim strVal As String
        ' All six variables here are Integer.
        Dim i, j, dx, dy, xe, ye As Integer
        Dim aColor As New SolidBrush(elem_color)
        Dim aFont As New Font(USE_FONT, 8)
        Dim aFont2 As New Font("MS UI Gothic", 10)


        Dim hf, hf1 As Single
        ' hf is one text line height, used to stack labels below and above the node.
        hf = aFont.Height
        hf1 = hf / 2

        Dim aText As New SolidBrush(text_color)

        ' The selection highlight and the node number appear only in modes 0 and 1.
        If Node(n).dati2(4) = 1 And ViewMode < 2 Then
            aColor.Color = sel_color
        End If

        g.FillRectangle(aColor, Node(n).dati2(0) - 3, Node(n).dati2(1) - 3, 6, 6) '節点位置の表示
        strVal = CStr(Node(n).dati1(0)) '節点番号

        If ViewMode < 2 Then g.DrawString(strVal, aFont, aColor, Node(n).dati2(0) + 8, Node(n).dati2(1) - hf)

        Dim SupPoint(2) As Point
        Dim aPen As New Pen(sup_color)
        If Node(n).dati1(1) = 1 Or Node(n).dati1(1) = 2 Then
            '水平ピン支持
            SupPoint(0).X = Node(n).dati2(0)
            SupPoint(0).Y = Node(n).dati2(1) + 3
            SupPoint(1).X = Node(n).dati2(0) - 5
            SupPoint(1).Y = Node(n).dati2(1) + 8
            SupPoint(2).X = Node(n).dati2(0) + 5
            SupPoint(2).Y = Node(n).dati2(1) + 8
            g.DrawPolygon(aPen, SupPoint)
            If Node(n).dati1(1) = 2 Then
                '水平支持
                g.DrawLine(aPen, Node(n).dati2(0) - 5, Node(n).dati2(1) + 10, Node(n).dati2(0) + 5, Node(n).dati2(1) + 10)
            End If
        ElseIf Node(n).dati1(1) = 3 Then 'ローラー
            dy = Node(n).dati2(1) + 5
            ye = dy + 5
            dx = Node(n).dati2(0) - 5
            xe = dx + 10
            g.DrawLine(aPen, dx, dy, xe, dy)
            ' Draws six ticks 2 px apart, at x-5, x-3, x-1, x+1, x+3 and x+5.
            For i = 0 To 5
                g.DrawLine(aPen, dx, dy, dx, ye)
                dx = dx + 2
            Next
        ElseIf Node(n).dati1(1) = 4 Then 'ローラー
            dy = Node(n).dati2(1) + 5
            dx = Node(n).dati2(0) - 5
            xe = dx + 10
            ' Draws three horizontal lines spaced 3 px apart.
            For i = 0 To 2
                g.DrawLine(aPen, dx, dy, xe, dy)
                dy = dy + 3
            Next
        End If


        If ViewMode = 0 Then '入力モード
            If chkNodePos.Checked Then
                Dim axisLabel(1) As String
                axisLabel(0) = "X : "
                axisLabel(1) = "Y : "
                dx = Node(n).dati2(0) + 8
                dy = Node(n).dati2(1) + 5
                For j = 0 To 1
                    strVal = axisLabel(j) & Node(n).datf1(j).ToString("F1")
                    g.DrawString(strVal, aFont, Brushes.Gray, CSng(dx), CSng(dy))
                    dy = dy + hf
                Next
            End If
        ElseIf ViewMode = 2 Then '荷重モード
            Dim nLoad As Integer
            nLoad = cboCase1.SelectedIndex
            ' Shows nodal loads only when the absolute sum of the three components in the chosen
            ' case exceeds 0.1. Index 0 is horizontal, 1 is vertical and 2 is the moment.
            If radLoadItem1.Checked And (Math.Abs(Node(n).datf2(nLoad, 0)) + Math.Abs(Node(n).datf2(nLoad, 1)) + Math.Abs(Node(n).datf2(nLoad, 2))) > 0.1 Then

                aPen.Color = arrow_color
                aColor.Color = arrow_color
                '水平方向
                If Math.Abs(Node(n).datf2(nLoad, 0)) > 0.1 Then
                    dx = Node(n).dati2(0) - 5
                    dy = Node(n).dati2(1)
                    xe = Node(n).dati2(0) - 30
                    ye = dy
                    ' The endpoints are swapped for negative values, so the arrow reverses while
                    ' its position stays the same.
                    If Node(n).datf2(nLoad, 0) > 0.1 Then
                        DrawArrow(g, aPen, aColor, xe, ye, dx, dy, 2)
                    Else
                        DrawArrow(g, aPen, aColor, dx, dy, xe, ye, 2)
                    End If
                    g.DrawString(FloatToStr(Math.Abs(Node(n).datf2(nLoad, 0)), 0), aFont, aText, CSng(Node(n).dati2(0) - 30), CSng(Node(n).dati2(1) - 5 - 2 * hf1))
                End If

                If Math.Abs(Node(n).datf2(nLoad, 1)) > 0.1 Then
                    dx = Node(n).dati2(0)
                    dy = Node(n).dati2(1) - 5
                    xe = dx
                    ye = Node(n).dati2(1) - 30
                    If Node(n).datf2(nLoad, 1) > 0.1 Then
                        DrawArrow(g, aPen, aColor, dx, dy, xe, ye, 2)
                    Else
                        DrawArrow(g, aPen, aColor, xe, ye, dx, dy, 2)
                    End If
                    g.DrawString(FloatToStr(Math.Abs(Node(n).datf2(nLoad, 1)), 0), aFont, aText, CSng(Node(n).dati2(0) + 5), CSng(Node(n).dati2(1) - 20 - hf1))
                End If

                ' Draws a 270-degree arc on a 30 px circle centered on the node. A positive moment
                ' starts the arc at 0 degrees and a negative one at 180, and a small filled
                ' triangle marks the direction.
                If Math.Abs(Node(n).datf2(nLoad, 2)) > 0.1 Then
                    dx = Node(n).dati2(0) - 15
                    dy = Node(n).dati2(1) - 15
                    If Node(n).datf2(nLoad, 2) > 0.1 Then
                        g.DrawArc(aPen, dx, dy, 30, 30, 0, 270)  '円弧
                        SupPoint(0).X = Node(n).dati2(0) + 5
                        SupPoint(0).Y = dy
                        SupPoint(1).X = Node(n).dati2(0)
                        SupPoint(1).Y = dy - 5
                        SupPoint(2).X = SupPoint(1).X
                        SupPoint(2).Y = dy + 5
                        g.FillPolygon(aColor, SupPoint)  '矢印
                    Else
                        g.DrawArc(aPen, dx, dy, 30, 30, 180, 270)
                        SupPoint(0).X = dx
                        SupPoint(0).Y = Node(n).dati2(1) + 5
                        SupPoint(1).X = dx - 5
                        SupPoint(1).Y = Node(n).dati2(1)
                        SupPoint(2).X = dx + 5
                        SupPoint(2).Y = SupPoint(1).Y
                        g.FillPolygon(aColor, SupPoint)  '矢印
                    End If
                    g.DrawString(FloatToStr(Math.Abs(Node(n).datf2(nLoad, 2)), 0), aFont, aText, CSng(Node(n).dati2(0) + 5), CSng(Node(n).dati2(1) - 10 - hf1))
                End If

            ElseIf radLoadItem4.Checked And nLoad = DispCase Then
                aPen.Color = arrow_color
                aColor.Color = arrow_color
                '水平方向
                If Node(n).dati1(2) > 0 And Math.Abs(Node(n).datf1(5)) > 0.01 Then
                    dx = Node(n).dati2(0) - 5
                    dy = Node(n).dati2(1)
                    xe = Node(n).dati2(0) - 30
                    ye = dy
                    If Node(n).datf1(5) > 0.01 Then
                        DrawArrow(g, aPen, aColor, xe, ye, dx, dy, 2)
                    Else
                        DrawArrow(g, aPen, aColor, dx, dy, xe, ye, 2)
                    End If
                    g.DrawString(FloatToStr(Math.Abs(Node(n).datf1(5)), 0), aFont, aText, CSng(Node(n).dati2(0) - 30), CSng(Node(n).dati2(1) - 5 - 2 * hf1))
                End If

                If Node(n).dati1(3) > 0 And Math.Abs(Node(n).datf1(6)) > 0.01 Then
                    dx = Node(n).dati2(0)
                    dy = Node(n).dati2(1) - 5
                    xe = dx
                    ye = Node(n).dati2(1) - 30
                    If Node(n).datf1(6) > 0.01 Then
                        DrawArrow(g, aPen, aColor, dx, dy, xe, ye, 2)
                    Else
                        DrawArrow(g, aPen, aColor, xe, ye, dx, dy, 2)
                    End If
                    g.DrawString(FloatToStr(Math.Abs(Node(n).datf1(6)), 0), aFont, aText, CSng(Node(n).dati2(0) + 5), CSng(Node(n).dati2(1) - 20 - hf1))
                End If
            End If

        ElseIf ViewMode = 3 Then '計算結果モード
            Dim nLoad As Integer
            nLoad = cboCase2.SelectedIndex

            ' Nothing is drawn while ErrFlag is nonzero or the first result item is selected.
            If Not (ErrFlag <> 0 Or radResultItem0.Checked) Then
                '荷重等は表示 条件は 固定荷重、応力を表示
                If LoadFlag(nLoad, 2) = 0 AndAlso Not (nLoad >= 2 AndAlso LoadSet <> 0) Then
                    '何もしない
                ElseIf radResultItem1.Checked Then
                    '反力の表示
                    Dim strDisp As String
                    strDisp = GetNodeDisp(n, 0, nLoad)
                    If strDisp <> "" Then
                        ' The tie rules differ by direction. A horizontal value of exactly 0 gets
                        ' →, while a vertical 0 gets ↓ because the test is < 0.01.
                        If Node(n).resf(nLoad, 0) < -0.01 Then
                            strVal = " ←"
                        Else
                            strVal = " →"
                        End If
                        g.DrawString(strVal, aFont2, Brushes.Gray, CSng(Node(n).dati2(0) + 8), CSng(Node(n).dati2(1) + 5))
                        g.DrawString(strDisp, aFont, aText, CSng(Node(n).dati2(0) + 8 + 3 * hf1), CSng(Node(n).dati2(1) + 5))
                    End If
                    strDisp = GetNodeDisp(n, 1, nLoad)
                    If strDisp <> "" Then
                        If Node(n).resf(nLoad, 1) < 0.01 Then
                            strVal = " ↓"
                        Else
                            strVal = " ↑"
                        End If
                        g.DrawString(strVal, aFont2, Brushes.Gray, CSng(Node(n).dati2(0) + 8), CSng(Node(n).dati2(1) + 10 + hf))
                        g.DrawString(strDisp, aFont, aText, CSng(Node(n).dati2(0) + 8 + 3 * hf1), CSng(Node(n).dati2(1) + 10 + hf))
                    End If
                ElseIf radResultItem4.Checked Then
                    '節点含む部材の曲げモーメントtheta表示
                    '曲げモーメント
                    If Node(n).dati1(1) > 0 AndAlso Math.Abs(Node(n).resf(nLoad, 3)) > 0.1 Then
                        If Node(n).resf(nLoad, 3) > 0.1 Then
                            strVal = " ↑"
                        Else
                            strVal = " ↓"
                        End If

                        g.DrawString(strVal, aFont2, Brushes.Gray, CSng(Node(n).dati2(0) + 8), CSng(Node(n).dati2(1) + 5))
                        strVal = ResultVal(Math.Abs(Node(n).resf(nLoad, 3)))
                        g.DrawString(strVal, aFont, aText, CSng(Node(n).dati2(0) + 8 + 3 * hf1), CSng(Node(n).dati2(1) + 5))
                    End If

                    If Node(n).dati1(1) = 1 Or Node(n).dati1(1) = 3 Or Node(n).dati1(1) = 4 Then
                        If Math.Abs(Node(n).resf(nLoad, 2)) > 0.1 Then
                            If Node(n).resf(nLoad, 2) > 0.1 Then
                                strVal = " →"
                            Else
                                strVal = " ←"
                            End If
                            g.DrawString(strVal, aFont2, Brushes.Gray, CSng(Node(n).dati2(0) + 8), CSng(Node(n).dati2(1) + 10 + hf))
                            strVal = ResultVal(Math.Abs(Node(n).resf(nLoad, 2)))
                            g.DrawString(strVal, aFont, aText, CSng(Node(n).dati2(0) + 8 + 3 * hf1), CSng(Node(n).dati2(1) + 10 + hf))
                        End If
                    End If
                End If
            End If

        End If
        ' The brushes, fonts and pen are created on every call, once per node per paint, and
        ' released here.
        aColor.Dispose() : aFont.Dispose() : aFont2.Dispose() : aText.Dispose() : aPen.Dispose()
    End Sub

    ''' <summary>
    ''' Decides from the support type whether the value for direction dir is shown, and returns it
    ''' unsigned through ResultVal or as an empty string. The caller draws the sign as an arrow.
    ''' </summary>
    Private Function GetNodeDisp(ByVal n As Integer, ByVal dir As Integer, ByVal nLoad As Integer) As String 'dir=0:x, dir=1:y 変位(反力)の取得
        Dim ndat As String = "" '戻り値初期設定

        Dim iWrite As Integer = 0
        Select Case Node(n).dati1(1)
            ' A node with no support type always shows both directions.
            Case 0
                iWrite = 1
            Case 1, 3
                '節点に接続している部材のありなしを判定
                If Node(n).dati1(2 + dir) > 0 Then
                    iWrite = 1
                End If

            Case 2
                '材番が１個しかないので片方の節点　dir=0

                If dir = 0 Then
                    iWrite = 1
                ElseIf Node(n).dati1(3) > 0 Then
                    iWrite = 1
                End If

            Case 4
                '材番が1個しかないので片方の節点　dir=1
                If dir = 1 Then
                    iWrite = 1
                End If
        End Select
        If iWrite > 0 Then
            ndat = ResultVal(Math.Abs(Node(n).resf(nLoad, dir)))
        End If
        Return ndat

    End Function


End Class
