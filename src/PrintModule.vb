''' <summary>
''' Lays out and draws a printed report of a model of nodes and members onto a System.Drawing
''' Graphics page. The report holds tables of coordinates, sections, springs, loads, displacements
''' and member forces, and figures showing supports, loads and results. PrintInit must run first,
''' because SetPrnNodePos and every layout step use the chrx, chry and origin values it sets.
''' SetPrnContents then picks the report slots, SetPrnNodePos maps node coordinates to figure
''' positions, and PrintData draws each slot while QueryPrint checks whether it fits. All output
''' moves the shared cursor cur_x/cur_y and is tested against output_height, and pr_start_index
''' carries an unfinished table onto the next page.
''' </summary>
Module PrintModule
    ''' <summary>
    ''' PrintPageNum prints pr_page_num + page_num - 1, so this is the number shown on the first
    ''' page.
    ''' </summary>
    Public pr_page_num As Integer = 1 ' 印刷開始ページ番号
    ''' <summary>
    ''' Page numbers are drawn only while this is greater than 0.
    ''' </summary>
    Public pr_page_print As Integer = 1
    Public pr_page_pos As Integer ' 1 ページへの印刷事項数
    ''' <summary>
    ''' SetPrnNodePos divides the model extent by this value. A larger value gives a smaller natural
    ''' figure before any shrinking to fit the page.
    ''' </summary>
    Public pr_scale As Double = 100 ' 印刷スケール
    ''' <summary>
    ''' chry is the height of the 8-point body font measured on the print Graphics, and chrx is half
    ''' of it; PrintInit sets both. Nearly every offset, column and symbol size in this module is a
    ''' multiple of them.
    ''' </summary>
    Public chrx As Single
    Public chry As Single
    ''' <summary>
    ''' For each load case, this holds the index of the last member whose seven datf2 values for
    ''' that case sum, in absolute value, to more than 0.01. SetPrnContents sets it and PrintMembCmq
    ''' ends its loop there.
    ''' </summary>
    Public pr_cmq_index(2) As Integer
    Private Const MM_TO_INCH = 3.937 ' mm to inch 変換定数

    Private Const PR_MINCHO As String = "ＭＳ 明朝"
    Private Const PR_GOTHIC As String = "ＭＳ ゴシック"
    ''' <summary>
    ''' FONT_SIZE1 is used for section headings and the caption. FONT_SIZE2 is used for all body
    ''' text and for measuring chry.
    ''' </summary>
    Private Const FONT_SIZE1 = 9 ' 標準の文字サイズ (ポイント)
    Private Const FONT_SIZE2 = 8

    Public origin_left As Single
    Public origin_top As Single
    ''' <summary>
    ''' origin_width and origin_height hold the page size passed to PrintInit. The page number, the
    ''' figure area and output_height are all placed from them.
    ''' </summary>
    Public origin_height As Single
    Public origin_width As Single
    ''' <summary>
    ''' Row step of the tables, equal to 1.5 times chry.
    ''' </summary>
    Public line_h As Single
    ''' <summary>
    ''' Margins set by PrintInit. The cursor starts here, and SetPrnNodePos takes each margin off
    ''' both sides of the figure area.
    ''' </summary>
    Public origin_x As Single
    Public origin_y As Single
    ''' <summary>
    ''' Pen position for the current section. PrintText, PrintCell, PrintLine and PrintBox draw
    ''' relative to it, and figure points in Node(i).dati2 are added to it. Only cur_y moves after
    ''' PrintInit, and it grows down the page.
    ''' </summary>
    Public cur_x As Single
    Public cur_y As Single
    ''' <summary>
    ''' Base pen width; arrows and heavy lines use multiples of it.
    ''' </summary>
    Public pr_line_width As Single
    Public pr_page_count As Integer ' 複数ページの場合の現在までのページ数
    '-----------------------------------------------------------------------------
    ' 印刷項目選択用

    Public Const MAX_PRN_ITEM As Integer = 15
    ''' <summary>
    ''' bPrnItem(k) switches on one report section in SetPrnContents; for example, index 14 is the
    ''' member end spring table and index 8 the moment figures.
    ''' </summary>
    Public bPrnItem(MAX_PRN_ITEM) As Boolean '印刷項目選択フラグ
    ''' <summary>
    ''' bPrnLoad(i) switches on load case i in SetPrnContents. A case left False adds no slots at
    ''' all.
    ''' </summary>
    Public bPrnLoad(2) As Boolean ' 印刷する荷重

    Public Const USE_PRN_ITEM As Integer = 15
    Public pr_data_count As Integer
    ''' <summary>
    ''' Lowest cur_y a row may reach. PrintInit sets it, and every table writer and QueryPrint check
    ''' against it.
    ''' </summary>
    Public output_height As Integer '数値入力の制限
    '
    Public Const MAX_PRN_CONTENTS As Integer = 36
    ''' <summary>
    ''' One entry per report slot, 0 to 36. A value of 0 skips the slot, -1 marks a figure or
    ''' free-form section, and a positive value is the expected row count that QueryPrint uses. From
    ''' slot 7 on, slots come in runs of three, one per load case, so slot = base + case (for
    ''' example 25, 26 and 27 for moments).
    ''' </summary>
    Public PrnContents(MAX_PRN_CONTENTS) As Integer
    Public max_page As Integer
    ''' <summary>
    ''' Height of a figure: 3 * chry of room at the top plus the scaled model height. SetPrnNodePos
    ''' sets it, and PrintShape adds it to cur_y.
    ''' </summary>
    Public shape_height As Integer
    '複数ページ出力用
    Public pr_start_index As Integer 'ページ内の印刷開始番号
    ''' <summary>
    ''' Index of the last member with end condition 2 at either end, or -1 when there is none.
    ''' PrintMembBane loops only up to it.
    ''' </summary>
    Public pr_bane_index As Integer
    '初期化
    Public Sub SetPrnContents(ByVal LoadFlag(,) As Integer, ByVal LoadSet As Integer, ByVal MaxLoad As Integer, ByRef FirstIndex As Integer, ByRef LastIndex As Integer)
        ' Fills PrnContents from the bPrnItem and bPrnLoad switches and the model. It then returns
        ' the first and last non-zero slots in FirstIndex and LastIndex, or -1 for both when
        ' nothing is selected. For load case i, LoadFlag(i, 0), (i, 1) and (i, 2) gate the
        ' node-load figure, the member-load scan and the result sections. Node tables print two
        ' nodes per row and use n1 rows; member tables use n2 = nMemb + 1 rows. pr_bane_index and
        ' pr_cmq_index are also set here, and they later bound the spring and direct-input loops.
        Dim i As Integer, j As Integer, k As Integer, n1 As Integer, n2 As Integer
        ' PrnContents の初期化
        For i = 0 To MAX_PRN_CONTENTS
            PrnContents(i) = 0
        Next
        '
        'LoadFlag の定義  0: 部材荷重入力なし 1: CMQ[0]非 0: CMQ[1]非ゼロ
        'LoadSet:0 未設定 1 一般荷重設定済み、2 自重設定済み
        ' MaxLoad: 1 2ケース、2 3ケース
        n1 = nNode + 1
        ' n1 is (nNode + 1) / 2 rounded up. For example, nNode = 4 means 5 nodes, so n1 = 3 rows,
        ' with one node on the last row.
        If n1 Mod 2 = 0 Then
            n1 = n1 \ 2
        Else
            n1 = (n1 + 1) \ 2
        End If
        n2 = nMemb + 1
        '
        ' 全体図と節点番号
        If bPrnItem(0) Then PrnContents(0) = -1
        '節点座標と支点バネ  ' 正確には配列数 
        If bPrnItem(1) Then PrnContents(1) = n1
        ' 部材リストの配置
        If bPrnItem(2) Then PrnContents(2) = -1
        ' 部材断面リスト  部材数
        If bPrnItem(3) Then PrnContents(3) = n2
        ' 部材端の回転バネ
        pr_bane_index = -1
        ' Each member with end condition 2 at its start or end adds one row to slot 4, and the
        ' last such member is remembered.
        If bPrnItem(14) Then
            For i = 0 To nMemb
                If Memb(i).dati1(2) = 2 Or Memb(i).dati1(3) = 2 Then
                    PrnContents(4) += 1
                    pr_bane_index = i
                End If
            Next
        End If
        ' 荷重リスト
        If bPrnItem(12) And (nLoadList > -1) Then PrnContents(5) = -1
        ' 強制変位 
        If bPrnItem(15) And (DispCase > -1) Then PrnContents(6) = -1
        ' 荷重の図あるいは等分布荷重の一覧
        Dim p(2) As Integer, w(2) As Integer ' 集中荷重があるか
        Dim x As Double
        ' Loops over load cases 0 to MaxLoad. Each slot below is base + i, so each case gets its
        ' own run of slots.
        For i = 0 To MaxLoad
            If bPrnLoad(i) Then
                ' Node-load figure for case i, set only when that case has node loads and item 4
                ' is on.
                If (LoadFlag(i, 0) > 0) And bPrnItem(4) Then PrnContents(7 + i) = -1
                If LoadFlag(i, 1) > 0 Then
                    p(i) = 0
                    w(i) = 0
                    For k = 0 To nMemb
                        ' A member counts as a direct-input row when its seven datf2 values for
                        ' case i sum, in absolute value, to more than 0.01. PrintMembCmq uses the
                        ' same test, so this count matches the rows it prints.
                        x = 0.0
                        For j = 0 To 6
                            x = x + System.Math.Abs(Memb(k).datf2(i, j))
                        Next
                        If x > 0.01 Then
                            p(i) += 1
                            pr_cmq_index(i) = k
                        End If
                        ' A positive dati1(5 + i) is a load list reference for case i;
                        ' PrintMembData looks it up with GetLoadIndex.
                        If Memb(k).dati1(5 + i) > 0 Then
                            w(i) += 1 ' 分布荷重
                        End If
                    Next
                    ' Slot 16 + i gets the row count of the direct-input table; slot 19 + i marks
                    ' the load-list figure.
                    If bPrnItem(6) And p(i) > 0 Then PrnContents(16 + i) = p(i)
                    If bPrnItem(13) And w(i) > 0 Then PrnContents(19 + i) = -1
                End If
                '------------------------
                If (LoadFlag(i, 2) <> 0) Or (LoadSet <> 0 And i >= 2) Then
                    ' Result sections for case i appear when LoadFlag(i, 2) is non-zero, or, for
                    ' the third case (i = 2), when LoadSet is non-zero. Tables get their row
                    ' counts (n1 for node displacements, n2 for member forces) so QueryPrint can
                    ' size them; figures get -1.
                    If bPrnItem(7) Then PrnContents(22 + i) = n1 ' 節点変位
                    If bPrnItem(8) Then PrnContents(25 + i) = -1 ' 曲げモーメント
                    If bPrnItem(9) Then PrnContents(28 + i) = -1 ' せん断力
                    If bPrnItem(10) Then PrnContents(31 + i) = -1 ' 軸方力
                    If bPrnItem(11) Then PrnContents(34 + i) = n2 ' 部材応力
                End If
            End If
        Next
        ' Finds the range of slots the caller has to walk. Slots inside that range may still be 0.
        FirstIndex = -1
        LastIndex = -1 ' 0 < LastIndex < MAX_PRN_CONTENTS
        For i = 0 To MAX_PRN_CONTENTS
            If PrnContents(i) <> 0 Then
                LastIndex = i
                If FirstIndex < 0 Then FirstIndex = i
            End If
        Next
    End Sub
    ''' <summary>
    ''' Maps each node's model coordinates datf1(0) and datf1(1) to figure coordinates in dati2(2)
    ''' and dati2(3), relative to the cursor at draw time, and sets shape_height. Outline(0) and
    ''' Outline(2) are subtracted as the x and y origin, and the spans |Outline(1) - Outline(0)| and
    ''' |Outline(3) - Outline(2)| set the scale. It must run after PrintInit and before PrintShape
    ''' or QueryPrint read shape_height.
    ''' </summary>
    Public Sub SetPrnNodePos(ByVal Outline() As Double)
        Dim n_w As Integer
        Dim n_h As Integer
        Dim w_max As Integer, h_max As Integer, w1 As Integer
        Dim dist As Double
        Dim rate As Double
        Dim rate_w As Double
        Dim rate_h As Double
        Dim i As Integer

        dist = System.Math.Abs(Outline(1) - Outline(0))
        ' Natural size at pr_scale, rounded to whole units by the Integer assignment. For example,
        ' a span of 10000 at pr_scale 100 gives 3937.
        n_w = 39.37 * dist / pr_scale
        n_h = 39.37 * System.Math.Abs(Outline(3) - Outline(2)) / pr_scale
        ' Usable figure area: the page less both margins and four character cells on each axis.
        w_max = origin_width - 2 * origin_x - 4 * chrx
        h_max = origin_height - 2 * origin_y - 4 * chry
        ' Clamping to 1 keeps the divisions below from dividing by zero when the model is flat or
        ' the page is tiny.
        If n_w < 1 Then n_w = 1
        If n_h < 1 Then n_h = 1
        If w_max < 1 Then w_max = 1
        If h_max < 1 Then h_max = 1
        ' rate is model units per drawing unit. A span that fits keeps its natural size; a span
        ' that does not fit is squeezed into the available room.
        If n_w < w_max Then
            rate_w = dist / n_w
        Else
            rate_w = dist / w_max
        End If
        If n_h < h_max Then
            rate_h = System.Math.Abs(Outline(3) - Outline(2)) / n_h
        Else
            rate_h = System.Math.Abs(Outline(3) - Outline(2)) / h_max
        End If
        ' The larger rate wins, so both spans fit. Example: a width of 10000 gives n_w 3937
        ' against w_max 700, so rate_w is about 14.3; a height of 3000 gives n_h 1181 against
        ' h_max 900, so rate_h is about 3.3. The result is rate 14.3, a figure 700 wide and 210
        ' high.
        If rate_w > rate_h Then
            rate = rate_w
        Else
            rate = rate_h
        End If
        w1 = dist / rate
        ' shape_height puts the highest node 3 * chry below the figure top. This leaves room for
        ' the section heading that PrintData writes there.
        shape_height = 3 * chry + System.Math.Abs(Outline(3) - Outline(2)) / rate
        ' w1 becomes half the unused width, which centres the figure within w_max.
        w1 = (w_max - w1) \ 2
        '計算データは単位は mm で原点は左下だから
        'canvas の座標は 左上が原点 x は単位変換して下向きを正にする
        For i = 0 To nNode
            Node(i).dati2(2) = CInt((Node(i).datf1(0) - Outline(0)) / rate) + w1 ' X
            ' Model y grows upward while page y grows downward, so y is measured back up from
            ' shape_height. The lowest node lands on shape_height.
            Node(i).dati2(3) = shape_height - CInt((Node(i).datf1(1) - Outline(2)) / rate) ' Y
        Next

    End Sub
    '---------------------------------------------------
    ' 印刷初期設定
    Public Sub PrintInit(ByRef g As Drawing.Graphics, ByVal page_width As Single, ByVal page_height As Single, Optional ByVal opt1 As Integer = 0)

        ' Sets up the page metrics for g. chry is measured from the 8-point body font on g, so all
        ' sizes follow the device's page units, and chrx is half of chry. It also sets the margins
        ' and the page size. output_height keeps the same 59.055 margin at the bottom as origin_y
        ' keeps at the top. The cursor goes back to the top-left margin.
        Dim fnt As New System.Drawing.Font(PR_MINCHO, FONT_SIZE2)
        chry = fnt.GetHeight(g)
        chrx = chry / 2
        line_h = 1.5 * chry
        pr_line_width = 0.7 ' 実描画幅
        origin_width = page_width ' 仮に入力 用紙をA4にすると　一応 .15mm 単位
        origin_height = page_height
        origin_x = 59.055
        origin_y = 59.055
        cur_x = origin_x
        cur_y = origin_y
        output_height = CInt(origin_height - 59.055)
    End Sub
    '------------------------------------------------------------------------------
    ' 部材データ図以外
    Public Function PrintData(ByRef g As System.Drawing.Graphics, ByVal nContents As Integer) As Integer
        ' Prints report slot nContents at the cursor. It returns 1 when the slot is finished, or 0
        ' when a table ran off the page and must continue on the next page from pr_start_index.
        ' The heading and its unit line print only while pr_start_index is 0, that is, when the
        ' section is starting rather than continuing. Non-table slots go to PrintShape, which has
        ' no page test, so they keep this default of 1.
        Dim i As Integer = 1 ' 節点位置配置リストの場合は 終了値を正に
        Dim s1 As String
        Dim s2 As String
        Dim fnt1 As Font
        Dim n As Integer
        Dim nLoad As Integer = -1
        Dim fnt2 As Font
        ' Load case from the slot number. From slot 7 on, slots are base + case with bases 7, 10,
        ' ..., 34, which are all equal modulo 3. So (slot - 7) Mod 3 gives the case; for example,
        ' slot 29 gives 22 Mod 3 = 1.
        If nContents >= 7 Then nLoad = (nContents - 7) Mod 3 ' 強制変位 正確に荷重ケース番号か鑑別番号か
        '
        If pr_start_index = 0 Then ' 0 の時は見出しを印刷
            s1 = ""
            s2 = ""
            Select Case nContents
                Case 0
                    s1 = "全体図と節点番号"
                Case 1
                    s1 = "節点座標・支点バネ"
                    s2 = "単位 座標値 : cm, 鉛直支点バネ : N/mm"
                Case 2
                    s1 = "部材断面リストの配置"
                Case 3
                    s1 = "部材の断面性能と自重"
                    s2 = "単位 E : N/mm2,  A･As : cm2,  I : 1.0E4 cm4,  自重 : kN/m"
                Case 4
                    s1 = "部材端の回転バネ常数"
                    s2 = "単位 N･m/rad"
                Case 5
                    s1 = "部材荷重リストの一覧"
                Case 6
                    s1 = "強制変位"
                    s2 = "単位 mm"
                    ' Forced displacement uses its own case number for the name in the heading.
                    nLoad = DispCase
                Case 7 To 9
                    s1 = "節点荷重"
                    s2 = "単位 kN, kN･m"
                Case 10 To 12
                    s1 = "等分布荷重"
                    s2 = "単位 kN/m"
                Case 13 To 15
                    s1 = "等間隔に作用する集中荷重"
                    s2 = "単位 kN"
                Case 16 To 18
                    s1 = "荷重項の直接入力値"
                    s2 = "単位 kN･m, kN"
                Case 19 To 21
                    s1 = "部材荷重リストの配置"
                Case 22 To 24
                    s1 = "節点変位"
                    s2 = "単位 mm"
                Case 25 To 27
                    s1 = "曲げモーメント"
                    s2 = "単位 kN･m"
                Case 28 To 30
                    s1 = "せん断力"
                    s2 = "単位 kN"
                Case 31 To 33 ' index 表示だけ
                    s1 = "軸力・支点反力"
                    s2 = "単位 kN"
                Case 34 To 36
                    s1 = "部材応力の一覧"
                    s2 = "単位 kN･m, kN"
            End Select
            ' Any slot with a case number gets UserName of that case appended to its heading.
            If nLoad <> -1 Then '強制変位
                s1 = s1 & "：" & UserName(nLoad)
            End If
            fnt1 = New Font(PR_GOTHIC, FONT_SIZE1)
            PrintText(g, fnt1, 0, 0, s1, 0)
            If s2 <> "" Then
                ' Places the unit line after the heading, using the heading's Shift_JIS byte count
                ' (full-width characters count 2, ASCII 1) plus 4 spare. For example, 8 full-width
                ' characters give 20, so the unit line starts at 22.5 * chrx.
                n = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s1) + 4
                fnt2 = New Font(PR_MINCHO, FONT_SIZE2)
                PrintText(g, fnt2, CInt(n * 1.125 * chrx), 0, s2, 0)
            End If
            ' Only table slots step down past the heading here. Figures (-1) keep the heading
            ' inside the 3 * chry room that SetPrnNodePos leaves at the top of each figure.
            ' PrintLoadList steps down by itself.
            If PrnContents(nContents) <> -1 Then
                cur_y += 2 * chry   ' 見出し分
            End If
        End If
        '===========================================================================
        Select Case nContents
            Case 1
                i = PrintNodePos(g)
            Case 3
                i = PrintMembSection(g)
            Case 4
                i = PrintMembBane(g)
            Case 5
                i = PrintLoadList(g)
            Case 16 To 18
                i = PrintMembCmq(g, nLoad)
            Case 22 To 24
                i = PrintNodeDisp(g, nLoad)
            Case 34 To 36
                i = PrintMembStress(g, nLoad)
            Case Else
                PrintShape(g, nContents, nLoad)
        End Select
        Return i
    End Function
    ' 以上は図なし
    ' ==========================================================================================

    ' 部材図と部材データを含む PrintData の一部
    Private Sub PrintShape(ByVal g As System.Drawing.Graphics, ByVal nContents As Integer, ByVal nLoad As Integer)
        ' Draws the whole model as one figure at the cursor. Each member is a line between its
        ' nodes' figure points, with end markers, and each node gets its support symbol.
        ' Per-member labels come from PrintMembData and per-node labels from PrintNodeData,
        ' depending on the slot. The figure is drawn whole, with no page test.
        Dim i As Integer
        Dim j As Integer
        Dim r As Integer
        Dim d As Integer
        Dim x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer ' 部材両端の座標値
        Dim sp As System.Drawing.Pen
        Dim px As Integer, py As Integer
        sp = New System.Drawing.Pen(System.Drawing.Color.Black)
        sp.Width = pr_line_width
        For i = 0 To nMemb
            ' 部材図，節点荷重か、支点図
            x1 = cur_x + Node(Memb(i).dati2(1)).dati2(2) ' 図の座標を右にシフトして加算
            y1 = cur_y + Node(Memb(i).dati2(1)).dati2(3)
            x2 = cur_x + Node(Memb(i).dati2(2)).dati2(2)
            y2 = cur_y + Node(Memb(i).dati2(2)).dati2(3)
            g.DrawLine(sp, x1, y1, x2, y2)
            ' Integer division sets the marker sizes; for example, chrx 12 gives a circle radius
            ' of 4 and a pin dot radius of 2.
            r = chrx \ 3 '部材端の円
            d = chrx \ 6
            ' dati1(2) is the start-end condition. Any positive value draws an open circle set 2 *
            ' r in from the node along the member, placed with PosOnLine; a value of 2 also adds a
            ' black dot.
            If Memb(i).dati1(2) > 0 Then ' 支点
                PosOnLine(x1, y1, x2, y2, 2 * r, px, py)
                ' Filling white first blanks out the member line under the circle before its
                ' outline is drawn.
                g.FillEllipse(Brushes.White, px - r, py - r, 2 * r, 2 * r)
                g.DrawEllipse(sp, px - r, py - r, 2 * r, 2 * r)
                If Memb(i).dati1(2) = 2 Then ' ピン
                    g.FillEllipse(Brushes.Black, px - d, py - d, 2 * d, 2 * d)
                End If
            End If
            ' Same marker for the far end, measured back from node dati2(2) toward the start.
            If Memb(i).dati1(3) > 0 Then
                PosOnLine(x2, y2, x1, y1, 2 * r, px, py)
                g.FillEllipse(Brushes.White, px - r, py - r, 2 * r, 2 * r)
                g.DrawEllipse(sp, px - r, py - r, 2 * r, 2 * r)
                If Memb(i).dati1(3) = 2 Then ' ピン
                    g.FillEllipse(Brushes.Black, px - d, py - d, 2 * d, 2 * d)
                End If
            End If
            ' Member labels are added for every figure except the overall view (slot 0) and the
            ' node-load figures (7 to 9).
            If nContents <> 0 And nContents <> 7 And nContents <> 8 And nContents <> 9 Then
                PrintMembData(g, nContents, nLoad, i, x1, y1, x2, y2)
            End If
        Next
        '--------------------------支点記号
        Dim pts(2) As Point
        For i = 0 To nNode
            ' dati1(1) is the node's support type: 1 and 2 draw a triangle, 3 a base line with
            ' ticks, 4 stacked lines, and other values draw nothing.
            If Node(i).dati1(1) = 1 Or Node(i).dati1(1) = 2 Then
                ' 支点
                r = 0.75 * chrx
                pts(0) = New Point(cur_x + Node(i).dati2(2), cur_y + Node(i).dati2(3))
                ' Triangle with its apex on the node and a base 2 * r wide, r below it, where r =
                ' 0.75 * chrx.
                pts(1).X = pts(0).X - r
                pts(1).Y = pts(0).Y + r
                pts(2).X = pts(0).X + r
                pts(2).Y = pts(1).Y
                g.DrawPolygon(sp, pts)
                If Node(i).dati1(1) = 2 Then ' ピン
                    ' Type 2 adds a bar 0.75 * r below the triangle base.
                    pts(1).Y += CInt(0.75 * r)
                    pts(2).Y = pts(1).Y
                    g.DrawLine(sp, pts(1).X, pts(1).Y, pts(2).X, pts(2).Y)
                End If
            ElseIf Node(i).dati1(1) = 3 Then
                ' ローラー 中心原点
                r = 1.5 * chrx : x1 = cur_x + Node(i).dati2(2) - r : x2 = cur_x + Node(i).dati2(2) + r
                y1 = cur_y + Node(i).dati2(3) : y2 = y1 + r
                g.DrawLine(sp, x1, y1, x2, y1)
                For j = 1 To 6 ' for reflection
                    g.DrawLine(sp, x1, y1, x1, y2) ' from Head to Bottom
                    x1 += chrx \ 2
                Next
            ElseIf Node(i).dati1(1) = 4 Then
                r = 1.25 * chrx : x1 = cur_x + Node(i).dati2(2) - r : x2 = cur_x + Node(i).dati2(2) + r
                y1 = cur_y + Node(i).dati2(3)
                For j = 1 To 3
                    g.DrawLine(sp, x1, y1, x2, y1) ' from Front to Tail
                    y1 += CInt(0.5 * chrx) ' from Top to Bottom
                Next 'j
            End If
            ' Node labels: numbers for the overview, arrows for forced displacements and node
            ' loads, and reaction values for slots 31 to 33.
            Select Case nContents
                Case 0, 6 To 9, 31 To 33
                    PrintNodeData(g, nContents, nLoad, i)
            End Select
        Next
        '
        '-------------------------- 
        cur_y += shape_height + 3 * chry
        ' cur_y has just stepped past the figure plus a 3 * chry gap, which is the same amount
        ' QueryPrint tests before a figure starts. Clearing pr_start_index makes the next section
        ' start with its heading.
        pr_start_index = 0 ' 初期化
    End Sub

    '------------------------------------------------------------
    Private Function PrintNodePos(ByVal g As System.Drawing.Graphics) As Integer
        ' Writes the node coordinate table two nodes per row, with the left block at 0 and the
        ' right block at 50 * chrx, starting from pr_start_index. Only even indices start a row,
        ' and each row prints node i and node i + 1 if it exists. The column header is drawn on
        ' every call, so a continued table repeats it even though PrintData skips the section
        ' heading.
        Dim i As Integer
        Dim fnt1 As System.Drawing.Font = New System.Drawing.Font(PR_MINCHO, FONT_SIZE2)
        Dim s1 As String
        s1 = "節点番号    X座標      Y座標    支点バネ"
        PrintText(g, fnt1, 0, 0, s1, 0)
        PrintText(g, fnt1, 50 * chrx, 0, s1, 0)
        For i = pr_start_index To nNode ' 節点座標データ
            If i Mod 2 = 0 Then
                cur_y += line_h ' y 座標は上向きを正にする shape との関係
                ' The row is stepped before the test, so the row that fails is not printed.
                ' pr_start_index keeps its even index, and the next page resumes at that row.
                If cur_y > output_height Then
                    pr_start_index = i
                    Return 0
                End If
                PrintText(g, fnt1, 0, 0, AddSpace(Node(i).dati1(0), 5), 0) ' 節点番号
                PrintText(g, fnt1, 8 * chrx, 0, AddSpace(Node(i).datf1(0).ToString("F1"), 9), 0) ' x
                PrintText(g, fnt1, 19 * chrx, 0, AddSpace(Node(i).datf1(1).ToString("F1"), 9), 0) ' y
                s1 = "-  "
                ' Support type 4 shows datf1(4) scaled by 10^7 in E3 form; for example, 0.00015
                ' gives 1.500E+003. Other nodes show a dash.
                If Node(i).dati1(1) = 4 Then s1 = (10000000 * Node(i).datf1(4)).ToString("E3")
                PrintText(g, fnt1, 30 * chrx, 0, AddSpace(s1, 11), 0) ' 、支点バネ N/mm
                ' An odd number of nodes leaves the right half of the last row empty.
                If i < nNode Then
                    PrintText(g, fnt1, 50 * chrx, 0, AddSpace(Node(i + 1).dati1(0), 5), 0)
                    PrintText(g, fnt1, 58 * chrx, 0, AddSpace(Node(i + 1).datf1(0).ToString("F1"), 9), 0)
                    PrintText(g, fnt1, 69 * chrx, 0, AddSpace(Node(i + 1).datf1(1).ToString("F1"), 9), 0)
                    s1 = "-  "
                    If Node(i + 1).dati1(1) = 4 Then s1 = (10000000 * Node(i + 1).datf1(4)).ToString("E3")
                    PrintText(g, fnt1, 80 * chrx, 0, AddSpace(s1, 9), 0)
                End If
            End If
        Next
        ' Adds a 3 * chry gap after the table, then resets pr_start_index for the next section.
        cur_y += 3 * chry
        pr_start_index = 0
        Return 1
    End Function
    '------------------------------------------------------------
    Private Function PrintNodeDisp(ByVal g As System.Drawing.Graphics, ByVal nLoad As Integer) As Integer
        ' Writes node displacements for case nLoad two nodes per row, with blocks at 0 and 35 *
        ' chrx and the X and Y columns 11 * chrx apart. It uses the same row stepping and
        ' page-break rule as PrintNodePos, and each value comes from GetNodeDisp.
        Dim i As Integer
        Dim j As Integer
        Dim fnt1 As System.Drawing.Font = New System.Drawing.Font(PR_MINCHO, FONT_SIZE2)
        Dim s1 As String
        s1 = "節点番号    X方向      Y方向"
        PrintText(g, fnt1, 0, 0, s1, 0)
        PrintText(g, fnt1, 35 * chrx, 0, s1, 0)
        For i = pr_start_index To nNode
            If (i Mod 2 = 0) Then
                cur_y += line_h
                If cur_y > output_height Then
                    pr_start_index = i
                    Return 0
                End If
                PrintText(g, fnt1, 0, 0, AddSpace(Node(i).dati1(0), 5), 0) ' 節点番号
                For j = 0 To 1
                    s1 = GetNodeDisp(i, j, nLoad)
                    PrintText(g, fnt1, (8 + 11 * j) * chrx, 0, s1, 0)
                Next
                If i < nNode Then
                    PrintText(g, fnt1, 35 * chrx, 0, AddSpace(Node(i + 1).dati1(0), 5), 0)
                    For j = 0 To 1
                        s1 = GetNodeDisp(i + 1, j, nLoad)
                        PrintText(g, fnt1, (43 + 11 * j) * chrx, 0, s1, 0)
                    Next
                End If
            End If
        Next
        cur_y += 3 * chry
        pr_start_index = 0
        Return 1
    End Function
    ''' <summary>
    ''' Returns resf(nLoad, dir) of node n as F1 text padded to 9, or a dash when b stays 0. b
    ''' depends on the support type dati1(1): type 0 shows both directions. Types 1 and 3 show a
    ''' direction when dati1(2 + dir) is positive. Type 2 shows X, and shows Y when dati1(3) is
    ''' positive. Type 4 shows Y only, and other types show neither.
    ''' </summary>
    Private Function GetNodeDisp(ByVal n As Integer, ByVal dir As Integer, ByVal nLoad As Integer) As String
        Dim s1 As String = "      -"
        Dim b As Integer = 0
        Select Case Node(n).dati1(1)
            Case 0
                b = 1
            Case 1, 3
                If Node(n).dati1(2 + dir) > 0 Then b = 1
            Case 2
                If dir = 0 Then
                    b = 1
                ElseIf Node(n).dati1(3) > 0 Then
                    b = 1
                End If
            Case 4
                If dir = 1 Then
                    b = 1
                End If
        End Select
        If b > 0 Then
            s1 = AddSpace(Node(n).resf(nLoad, dir).ToString("F1"), 9)
        End If
        Return s1
    End Function
    ''' <summary>
    ''' Writes one row per member from pr_start_index: its end numbers, datf1 values 0 to 4,
    ''' material name and datf1(7). It breaks to a new page by the same rule as the other tables.
    ''' </summary>
    Private Function PrintMembSection(ByVal g As System.Drawing.Graphics)
        Dim i As Integer
        Dim s As String
        Dim fnt1 As System.Drawing.Font = New System.Drawing.Font(PR_MINCHO, FONT_SIZE2)
        Dim j As Integer
        s = "始端 - 終端     E         ν        A          As        I               識別名            自重"
        PrintText(g, fnt1, 0, 0, s, 0)
        For i = pr_start_index To nMemb
            cur_y += line_h
            If cur_y > output_height Then
                pr_start_index = i
                Return 0
            End If
            ' 始端、終端
            s = AddSpace(Memb(i).dati1(0), 4)
            s = s & " -" & AddSpace(Memb(i).dati1(1), 4)
            PrintText(g, fnt1, 0, 0, s, 0)
            ' The #######0 format prints a whole number with no grouping; for example, 205000.4
            ' prints as 205000.
            PrintText(g, fnt1, 13 * chrx, 0, AddSpace(Memb(i).datf1(0).ToString("#######0"), 8), 0)
            ' datf1(1) is printed only when it is above 0.1; otherwise its column stays blank.
            If Memb(i).datf1(1) > 0.1 Then _
            PrintText(g, fnt1, 26 * chrx, 0, Memb(i).datf1(1).ToString("0.00"), 0)
            PrintText(g, fnt1, 32 * chrx, 0, AddSpace(FloatToStr(Memb(i).datf1(2), 2), 8), 0)
            PrintText(g, fnt1, 43 * chrx, 0, AddSpace(FloatToStr(Memb(i).datf1(3), 2), 8), 0)
            PrintText(g, fnt1, 54 * chrx, 0, AddSpace(FloatToStr(Memb(i).datf1(4), 2), 8), 0)
            ' GetMatIndex turns the dati1(4) code into a MatList index, and -1 leaves the name
            ' blank.
            j = GetMatIndex(Memb(i).dati1(4))
            If j > -1 Then
                PrintText(g, fnt1, 74 * chrx, 0, MatList(j).name, 0)
            End If
            s = "-"
            ' Values of 0.01 or less print as a dash.
            If Memb(i).datf1(7) > 0.01 Then
                s = Memb(i).datf1(7).ToString("F2")
            End If
            PrintText(g, fnt1, 94 * chrx, 0, s, 0)
        Next
        cur_y += 3 * chry
        pr_start_index = 0
        Return 1
    End Function
    ''' <summary>
    ''' Lists members with end condition 2 at either end, from pr_start_index up to pr_bane_index.
    ''' Other members are skipped without using a row. An end with condition 2 shows datf1(5) or
    ''' datf1(6) times 10^6 in E3 form; an end without it shows a dash.
    ''' </summary>
    Private Function PrintMembBane(ByVal g As System.Drawing.Graphics)
        Dim i As Integer
        Dim s As String
        Dim fnt1 As System.Drawing.Font = New System.Drawing.Font(PR_MINCHO, FONT_SIZE2)
        s = "始端-終端     始端のバネ常数      終端のバネ常数"
        PrintText(g, fnt1, 0, 0, s, 0)
        For i = pr_start_index To pr_bane_index
            If Memb(i).dati1(2) = 2 Or Memb(i).dati1(3) = 2 Then ' 部材端が回転ばね
                cur_y += line_h
                If cur_y > output_height Then
                    pr_start_index = i
                    Return 0
                End If
                ' 始端、終端
                s = AddSpace(Memb(i).dati1(0), 4)
                s = s & " -" & AddSpace(Memb(i).dati1(1), 4)
                PrintText(g, fnt1, 0, 0, s, 0)
                s = "-"
                If Memb(i).dati1(2) = 2 Then s = (Memb(i).datf1(5) * 1000000).ToString("E3")
                PrintText(g, fnt1, 15 * chrx, 0, s, 0)
                s = "-"
                If Memb(i).dati1(3) = 2 Then s = (Memb(i).datf1(6) * 1000000).ToString("E3")
                PrintText(g, fnt1, 36 * chrx, 0, s, 0)
            End If
        Next
        cur_y += 3 * chry
        pr_start_index = 0
        Return 1
    End Function
    ''' <summary>
    ''' Writes the seven datf2 values of case nLoad for each member up to pr_cmq_index(nLoad).
    ''' Members whose values sum, in absolute value, to 0.01 or less are skipped, which is the same
    ''' filter SetPrnContents used for the row count. Values print as F2 padded to 11, in columns 11
    ''' * chrx apart starting at 11 * chrx.
    ''' </summary>
    Private Function PrintMembCmq(ByVal g As System.Drawing.Graphics, ByVal nLoad As Integer)
        Dim i As Integer
        Dim x As Double
        Dim k As Integer
        Dim s As String
        Dim fnt1 As System.Drawing.Font = New System.Drawing.Font(PR_MINCHO, FONT_SIZE2)
        s = "始端 - 終端       Ci         Cj         M0         Qi         Qj         Ni         Nj"
        PrintText(g, fnt1, 0, 0, s, 0)
        For i = pr_start_index To pr_cmq_index(nLoad)
            x = 0
            For k = 0 To 6
                x += System.Math.Abs(Memb(i).datf2(nLoad, k))
            Next
            If x > 0.01 Then
                cur_y += line_h
                If cur_y > output_height Then
                    pr_start_index = i
                    Return 0
                End If
                ' 始端、終端
                s = AddSpace(Memb(i).dati1(0), 4)
                s = s & " -" & AddSpace(Memb(i).dati1(1), 4)
                PrintText(g, fnt1, 0, 0, s, 0)
                For k = 0 To 6
                    s = AddSpace(Memb(i).datf2(nLoad, k).ToString("F2"), 11)
                    PrintText(g, fnt1, 11 * (k + 1) * chrx, 0, s, 0)
                Next
            End If
        Next
        cur_y += 3 * chry
        pr_start_index = 0
        Return 1
    End Function
    ''' <summary>
    ''' Writes the seven resf values of case nLoad for every member from pr_start_index, formatted
    ''' by ResultVal and padded to 11. It uses the same column grid as PrintMembCmq and the same
    ''' page-break rule.
    ''' </summary>
    Private Function PrintMembStress(ByVal g As System.Drawing.Graphics, ByVal nLoad As Integer)
        Dim i As Integer
        Dim k As Integer
        Dim s As String
        Dim fnt1 As System.Drawing.Font = New System.Drawing.Font(PR_MINCHO, FONT_SIZE2)
        s = "始端 - 終端        Mi         Mc         Mj        Qi         Qj         Ni         Nj"
        PrintText(g, fnt1, 0, 0, s, 0)
        For i = pr_start_index To nMemb
            cur_y += line_h
            If cur_y > output_height Then
                pr_start_index = i
                Return 0
            End If
            ' 始端、終端
            s = AddSpace(Memb(i).dati1(0), 4)
            s = s & " -" & AddSpace(Memb(i).dati1(1), 4)
            PrintText(g, fnt1, 0, 0, s, 0)
            For k = 0 To 6
                s = AddSpace(ResultVal(Memb(i).resf(nLoad, k)), 11)
                PrintText(g, fnt1, 11 * (k + 1) * chrx, 0, s, 0)
            Next
        Next
        cur_y += 3 * chry
        pr_start_index = 0
        Return 1
    End Function
    ' おおよその印刷予定数
    Public Function QueryPrint(ByVal nContents As Integer) As Boolean
        ' Returns False when the slot's estimated height does not fit between cur_y and
        ' output_height. This is only an estimate made before drawing; a table that still
        ' overflows is split by its own writer.
        Dim bFlag As Boolean = True
        Select Case nContents
            Case 1, 3, 16 To 18, 22 To 24, 34 To 36
                ' Tables need 2 * chry for the heading plus one line_h per row and one more for
                ' the column header. For example, chry 14, line_h 21 and 10 rows need 28 + 231 =
                ' 259 below cur_y.
                If cur_y + 2 * chry + line_h * (PrnContents(nContents) + 1) > output_height Then bFlag = False
            Case 5
                ' The load list is checked against a fixed 25 * chry, the same reserve
                ' PrintLoadList tests between entries.
                If cur_y + 25 * chry > output_height Then bFlag = False
            Case Else
                ' Figures need shape_height + 3 * chry, exactly what PrintShape adds to cur_y.
                If cur_y + shape_height + 3 * chry > output_height Then bFlag = False
        End Select
        Return bFlag
    End Function
    ''' <summary>
    ''' Draws the label for node n in a figure, chosen by slot. Slot 0 gets the node number, slot 6
    ''' forced displacement arrows, and slots 7 to 9 node load arrows and a moment arc for case
    ''' nLoad. The remaining slots that reach here (31 to 33) get support reaction values. Arrows
    ''' are gray and two pen widths thick; values print as absolute numbers, and the arrow direction
    ''' shows the sign.
    ''' </summary>
    Private Sub PrintNodeData(ByVal g As System.Drawing.Graphics, ByVal nContents As Integer, ByVal nLoad As Integer, ByVal n As Integer)
        Dim s As String
        Dim fnt As System.Drawing.Font = New Font(PR_MINCHO, FONT_SIZE2)
        Dim sp As System.Drawing.Pen
        Dim x1 As Integer
        Dim y1 As Integer
        Dim r As Integer
        sp = New System.Drawing.Pen(System.Drawing.Color.Gray)
        Dim b As SolidBrush
        b = New SolidBrush(System.Drawing.Color.Gray)

        ' 仮処理
        r = chrx \ 3 ' オフセット
        ' Node point on the page: the cursor plus the figure offset from SetPrnNodePos.
        x1 = cur_x + Node(n).dati2(2)
        y1 = cur_y + Node(n).dati2(3)
        If nContents = 0 Then
            ' The number sits up and to the right of the node so it clears the member lines.
            x1 = x1 + r ' オフセット
            y1 = y1 - chry - r
            g.DrawString(Node(n).dati1(0), fnt, Brushes.Black, x1, y1)
        ElseIf nContents = 6 Then
            ' 強制変位
            sp.Width = 2 * pr_line_width : r = chrx \ 2
            Dim x1a As Integer, y1a As Integer, x2a As Integer, y2a As Integer
            ' X
            If Node(n).dati1(2) > 0 And System.Math.Abs(Node(n).datf1(5)) > 0.01 Then
                ' The X arrow is drawn only when dati1(2) is positive and datf1(5) exceeds 0.01
                ' either way. It lies left of the node with its near end chrx away. A positive
                ' value points the head at the node; a negative value points it away.
                x2a = x1 - chrx : y2a = y1 ' 先端
                x1a = x2a - 4 * chrx
                y1a = y1 ' 角度固定   部材方向とは無関係
                If Node(n).datf1(5) > 0.01 Then
                    PrintArrow(g, sp, b, x1a, y1a, x2a, y2a)
                Else
                    PrintArrow(g, sp, b, x2a, y2a, x1a, y1a)
                End If
                ' The value label goes above the arrow's far end.
                g.DrawString(FloatToStr(System.Math.Abs(Node(n).datf1(5)), 0), fnt, Brushes.Black, x1a + r, y1a - r - chry)
            End If
            ' Y 
            If Node(n).dati1(3) > 0 And System.Math.Abs(Node(n).datf1(6)) > 0.01 Then
                ' The Y arrow stands above the node. A positive value puts the head at the top,
                ' pointing up; a negative one points it down at the node.
                x2a = x1 : y2a = y1 - chrx ' 先端
                x1a = x2a
                y1a = y1 - 4 * chrx
                If Node(n).datf1(6) > 0.01 Then
                    PrintArrow(g, sp, b, x2a, y2a, x1a, y1a)
                Else
                    PrintArrow(g, sp, b, x1a, y1a, x2a, y2a)
                End If
                g.DrawString(FloatToStr(System.Math.Abs(Node(n).datf1(6)), 0), fnt, Brushes.Black, x1a + r, y1a + r)
            End If
        ElseIf nContents <= 9 Then ' 節点荷重
            ' datf2(nLoad, 0) and datf2(nLoad, 1) are drawn the same way as the forced
            ' displacement arrows, without the dati1 test. datf2(nLoad, 2) is drawn as an arc.
            sp.Width = 2 * pr_line_width : r = chrx \ 2
            Dim x1a As Integer, y1a As Integer, x2a As Integer, y2a As Integer
            ' X
            If System.Math.Abs(Node(n).datf2(nLoad, 0)) > 0.01 Then
                x2a = x1 - chrx : y2a = y1 ' 先端
                x1a = x2a - 4 * chrx
                y1a = y1
                If Node(n).datf2(nLoad, 0) > 0.01 Then
                    PrintArrow(g, sp, b, x1a, y1a, x2a, y2a)
                Else
                    PrintArrow(g, sp, b, x2a, y2a, x1a, y1a)
                End If
                g.DrawString(FloatToStr(System.Math.Abs(Node(n).datf2(nLoad, 0)), 0), fnt, Brushes.Black, x1a + r, y1a - r - chry)
            End If
            ' Y 
            If System.Math.Abs(Node(n).datf2(nLoad, 1)) > 0.01 Then
                x2a = x1 : y2a = y1 - chrx ' 先端
                x1a = x2a
                y1a = y1 - 4 * chrx
                If Node(n).datf2(nLoad, 1) > 0.01 Then
                    PrintArrow(g, sp, b, x2a, y2a, x1a, y1a)
                Else
                    PrintArrow(g, sp, b, x1a, y1a, x2a, y2a)
                End If
                g.DrawString(FloatToStr(System.Math.Abs(Node(n).datf2(nLoad, 1)), 0), fnt, Brushes.Black, x1a + r, y1a + r)
            End If
            ' The moment is drawn as a 270-degree arc of radius 2 * chrx around the node, only
            ' when its size is above 0.1. GDI+ angles run clockwise on the page, so a sweep from 0
            ' ends at the top, where the head points right to show clockwise.
            If System.Math.Abs(Node(n).datf2(nLoad, 2)) > 0.1 Then
                Dim pts(2) As Point
                x1a = x1 - 2 * chrx : y1a = y1 - 2 * chrx
                If Node(n).datf2(nLoad, 2) > 0.1 Then
                    g.DrawArc(sp, x1a, y1a, 4 * chrx, 4 * chrx, 0, 270) ' 時計方向
                    pts(0).X = x1 + chrx : pts(0).Y = y1a
                    pts(1).X = x1 : pts(1).Y = y1a - chrx
                    pts(2).X = pts(1).X : pts(2).Y = y1a + chrx
                    g.FillPolygon(b, pts)
                Else
                    ' The negative case sweeps from 180 (left). Its head sits at that start point
                    ' pointing down, so the arc reads counterclockwise.
                    g.DrawArc(sp, x1a, y1a, 4 * chrx, 4 * chrx, 180, 270)
                    pts(0).X = x1a : pts(0).Y = y1 + chrx
                    pts(1).X = x1a - chrx : pts(1).Y = y1
                    pts(2).X = x1a + chrx : pts(2).Y = pts(1).Y
                    g.FillPolygon(b, pts)
                End If
                g.DrawString(FloatToStr(System.Math.Abs(Node(n).datf2(nLoad, 2)), 0), fnt, Brushes.Black, x1 + r, y1 - chry - r)
            End If
        Else ' 変位 表示 
            ' Reactions are printed only for nodes with a support type. The vertical value comes
            ' from resf(nLoad, 3), with an up or down arrow chosen by its sign.
            If Node(n).dati1(1) > 0 Then
                If Node(n).resf(nLoad, 3) < -0.01 Then
                    s = "↓"
                Else
                    s = "↑"
                End If
                g.DrawString(s, fnt, Brushes.Black, x1 + chrx, y1 + r)
                s = ResultVal(System.Math.Abs(Node(n).resf(nLoad, 3)))
                g.DrawString(s, fnt, Brushes.Black, x1 + 4 * chrx, y1 + r)
                ' Types 1, 3 and 4 also get a horizontal value from resf(nLoad, 2) on the line
                ' below.
                If Node(n).dati1(1) = 1 Or Node(n).dati1(1) = 3 Or Node(n).dati1(1) = 4 Then
                    If Node(n).resf(nLoad, 2) < -0.01 Then
                        s = "←"
                    Else
                        s = "→"
                    End If
                    g.DrawString(s, fnt, Brushes.Black, x1 + chrx, y1 + chry + 2 * r)
                    s = ResultVal(System.Math.Abs(Node(n).resf(nLoad, 2)))
                    g.DrawString(s, fnt, Brushes.Black, x1 + 4 * chrx, y1 + chry + 2 * r)
                End If
            End If
        End If ' if 節点データ 支持条件 
        fnt.Dispose() : sp.Dispose() : b.Dispose()
    End Sub
    ''' <summary>
    ''' Adds the slot's text or symbol to member n, whose page end points are (x1, y1) and (x2, y2).
    ''' (x, y) is the midpoint, used as the base of load arrows.
    ''' </summary>
    Private Sub PrintMembData(ByVal g As System.Drawing.Graphics, ByVal nContents As Integer, ByVal nLoad As Integer, ByVal n As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        ' プロパティの数は切り替えに合わす
        Dim i As Integer
        Dim x As Integer
        Dim y As Integer
        x = (x1 + x2) / 2
        y = (y1 + y2) / 2
        Select Case nContents
            Case 2  ' 材質名
                i = GetMatIndex(Memb(n).dati1(4))
                ' Material name, centred on the member.
                If i > -1 Then PrintMembStr(g, x1, y1, x2, y2, "", "", MatList(i).name)
            Case 19 To 21
                ' Applies only to members with a load list reference for this case; the arrow
                ' direction and load name come from that LoadList entry.
                If Memb(n).dati1(5 + nLoad) > 0 Then
                    i = GetLoadIndex(Memb(n).dati1(5 + nLoad))
                    If i > -1 Then
                        PrintLoadArrow(g, x, y, x2, y2, LoadList(i).dir)
                        PrintMembStr(g, x1, y1, x2, y2, "", "", LoadList(i).name)
                    End If
                End If
            Case 25 To 27 ' M
                ' End moments resf 0 and 2 go at the ends and resf 1 at the middle. When
                ' MomentCurve is set, the curve is drawn first.
                If MomentCurve > 0 Then PrintMomentCurve(g, x1, y1, x2, y2, n, nLoad)
                PrintMembStr(g, x1, y1, x2, y2, ResultVal(Memb(n).resf(nLoad, 0)), ResultVal(Memb(n).resf(nLoad, 2)), ResultVal(Memb(n).resf(nLoad, 1)))
            Case 28 To 30 ' Q
                PrintMembStr(g, x1, y1, x2, y2, ResultVal(Memb(n).resf(nLoad, 3)), ResultVal(Memb(n).resf(nLoad, 4)), "")
            Case 31 To 33 ' N
                ' Nothing is drawn when the two axial end values together are under 0.01.
                If System.Math.Abs(Memb(n).resf(nLoad, 5)) + System.Math.Abs(Memb(n).resf(nLoad, 6)) < 0.01 Then Exit Sub
                ' Equal and opposite ends (sum under 0.01) get a single middle label: C when resf
                ' 5 is above 0.01, otherwise T. For example, 12.3 and -12.3 print ResultVal(12.3)
                ' followed by C. Other pairs print each end value at its own end.
                If System.Math.Abs(Memb(n).resf(nLoad, 5) + Memb(n).resf(nLoad, 6)) < 0.01 Then
                    Dim s As String
                    s = ResultVal(System.Math.Abs(Memb(n).resf(nLoad, 5)))
                    If Memb(n).resf(nLoad, 5) > 0.01 Then
                        s += " C"
                    Else
                        s += " T"
                    End If
                    PrintMembStr(g, x1, y1, x2, y2, "", "", s)
                Else
                    PrintMembStr(g, x1, y1, x2, y2, ResultVal(Memb(n).resf(nLoad, 5)), ResultVal(Memb(n).resf(nLoad, 6)), "")
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Writes s1 near the start, s2 near the end and s3 at the middle of a member line, skipping
    ''' empty strings. Text width is estimated as chrx per character.
    ''' </summary>
    Private Sub PrintMembStr(ByVal g As System.Drawing.Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal s1 As String, ByVal s2 As String, ByVal s3 As String)
        Dim r As Integer = chrx \ 2
        Dim f As Font = New Font(PR_MINCHO, FONT_SIZE2)
        Dim h As Integer = chry
        Dim w As Integer = chrx
        Dim x As Integer
        Dim y As Integer
        Dim xa As Integer
        Dim ya As Integer, as1 As String
        Dim th As Double = 0
        Dim b As SolidBrush
        b = New SolidBrush(System.Drawing.Color.Black)

        ' Swaps the ends so that x1 is left of x2. s1 and s2 swap too, so each stays at its own
        ' node and the text reads left to right.
        If x1 > x2 Then ' 始端 終端を入れ替え
            x = x1 : y = y1 : as1 = s1
            x1 = x2 : y1 = y2 : x2 = x : y2 = y
            s1 = s2 : s2 = as1
        End If
        x = (x1 + x2) \ 2
        y = (y1 + y2) \ 2
        ' y2 = y1 なので 水平 
        If y1 = y2 Then
            ' Horizontal member: all text goes on one line, r + h above the member, with s2
            ' right-aligned to end r short of x2.
            ya = y1 - r - h
            If s1 <> "" Then g.DrawString(s1, f, b, x1 + r, ya)
            If s2 <> "" Then g.DrawString(s2, f, b, x2 - r - w * s2.Length, ya)
            If s3 <> "" Then g.DrawString(s3, f, b, x - w * s3.Length \ 2, ya)
        Else
            ' Vertical members get plus or minus 90 degrees; other members get Atan of the slope,
            ' which stays between -90 and 90 degrees, so text is not turned past vertical.
            If x1 = x2 Then ' 垂直
                If y1 > y2 Then ' 上向き
                    th = -System.Math.PI / 2
                Else
                    th = System.Math.PI / 2
                End If
            Else
                th = System.Math.Atan((y2 - y1) / (x2 - x1)) '角度 ラジアン
            End If
            If s1 <> "" Then
                xa = x1 + r * System.Math.Cos(th) : ya = y1 + r * System.Math.Sin(th)
                PrintRotateStr(g, f, h, th, xa, ya, s1)
            End If ' 始端
            If s2 <> "" Then
                ' s2 starts back from x2 along the member by its estimated width plus r. For
                ' example, 5 characters with chrx 12 and r 6 start 66 back.
                xa = x2 - (w * s2.Length + r) * System.Math.Cos(th) : ya = y2 - (w * s2.Length + r) * System.Math.Sin(th)
                PrintRotateStr(g, f, h, th, xa, ya, s2)
            End If ' 終端
            If s3 <> "" Then
                ' s3 is centred by stepping back along the member by half its character count
                ' times chrx.
                xa = x - w * (s3.Length \ 2) * System.Math.Cos(th) : ya = y - w * (s3.Length \ 2) * System.Math.Sin(th)
                PrintRotateStr(g, f, h, th, xa, ya, s3)
            End If
        End If
        f.Dispose() : b.Dispose()
    End Sub
    ' 図用
    Private Sub PrintLoadArrow(ByVal g As System.Drawing.Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal nDir As Integer) ' 部材荷重の場合 終点への矢印方向
        ' Draws a gray arrow 3 * chrx long from (x1, y1) in the direction coded by nDir. For 4 and
        ' 5, a point 3 * chrx toward (x2, y2) is turned -90 or +90 degrees about (x1, y1) by
        ' PosRotate. 2 and 3 point right and left, and 0 points up the page (y decreases). 1 and
        ' any other code point down.
        Dim r As Integer = CInt(3 * chrx)
        Dim xa As Integer, ya As Integer, xa1 As Integer, ya1 As Integer
        Dim sp As System.Drawing.Pen
        Dim b As SolidBrush
        sp = New System.Drawing.Pen(System.Drawing.Color.Gray)
        b = New SolidBrush(System.Drawing.Color.Gray)
        sp.Width = 2 * pr_line_width
        If nDir = 4 Or nDir = 5 Then  ' 軸方向荷重
            PosOnLine(x1, y1, x2, y2, r, xa, ya)
            If nDir = 4 Then
                PosRotate(x1, y1, xa, ya, -System.Math.PI / 2, xa1, ya1)
            Else
                PosRotate(x1, y1, xa, ya, System.Math.PI / 2, xa1, ya1)
            End If
        ElseIf nDir = 2 Or nDir = 3 Then ' x 軸方向荷重
            If nDir = 2 Then
                xa1 = x1 + r
            Else
                xa1 = x1 - r
            End If
            ya1 = y1
        Else ' y 軸方向荷重     ' nDir = 0, 1
            If nDir = 0 Then
                ya1 = y1 - r
            Else
                ya1 = y1 + r
            End If
            xa1 = x1
        End If
        PrintArrow(g, sp, b, x1, y1, xa1, ya1)
    End Sub
    ''' <summary>
    ''' Draws a line from (x1, y1) to (x2, y2) with a filled head at (x2, y2). The point chrx back
    ''' along the shaft is turned -45 and +45 degrees about the tip to give the two barbs. The head
    ''' therefore keeps its size whatever the arrow's length.
    ''' </summary>
    Private Sub PrintArrow(ByVal g As System.Drawing.Graphics, ByVal sp As System.Drawing.Pen, ByVal sb As SolidBrush, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Dim pts(2) As Point
        Dim xx As Integer, yy As Integer
        Dim r As Integer = chrx
        g.DrawLine(sp, x1, y1, x2, y2)
        pts(0).X = x2 : pts(0).Y = y2
        PosOnLine(x2, y2, x1, y1, r, xx, yy)
        PosRotate(x2, y2, xx, yy, -System.Math.PI / 4, pts(1).X, pts(1).Y)
        PosRotate(x2, y2, xx, yy, System.Math.PI / 4, pts(2).X, pts(2).Y)
        g.FillPolygon(sb, pts) ' 矢印の矢じりを印刷
    End Sub
    ''' <summary>
    ''' Draws member m's moment diagram for case nLoad in gray, scaled so MaxMoment appears 2, 4 or
    ''' 8 chrx from the member for MomentCurve 1, 2 or 3. End ordinates stand square to the member,
    ''' on a side set by their sign. When the two shear values resf 3 and 4 cancel, the ordinates
    ''' are joined by a straight line. Otherwise a parabola through the end values and the middle
    ''' value is traced in ten steps.
    ''' </summary>
    Private Sub PrintMomentCurve(ByVal g As System.Drawing.Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal m As Integer, ByVal nLoad As Integer)
        Dim sp As System.Drawing.Pen
        Dim e As Double
        If MomentCurve = 0 Or MaxMoment < 0.01 Then Exit Sub ' 曲率が正で無ければ終了
        Select Case MomentCurve ' 曲率の大きさ倍数
            Case 1 ' 標準
                e = 2 * chrx / MaxMoment
            Case 2
                e = 4 * chrx / MaxMoment
            Case 3
                e = 8 * chrx / MaxMoment
            Case Else
                Exit Sub
        End Select
        sp = New System.Drawing.Pen(System.Drawing.Color.Gray) ' 曲線の色を 灰に
        sp.Width = pr_line_width
        Dim xd As Integer, yd As Integer, x0 As Integer, y0 As Integer, x5 As Integer, y5 As Integer
        Dim mi As Double = Memb(m).resf(nLoad, 0), mj As Double = Memb(m).resf(nLoad, 2)
        Dim u As Integer = (e * System.Math.Abs(mi))
        ' A zero end ordinate starts the diagram on the node itself, with no ordinate line.
        If u = 0 Then ' 分かり難いので
            x0 = x1 : y0 = y1
        Else
            ' Ordinate of length u: a point u along the member is turned 90 degrees about the end,
            ' in the direction set by the sign of mi.
            PosOnLine(x1, y1, x2, y2, u, xd, yd)
            If mi < 0 Then
                PosRotate(x1, y1, xd, yd, -System.Math.PI / 2, x0, y0)
            Else
                PosRotate(x1, y1, xd, yd, System.Math.PI / 2, x0, y0)
            End If
            g.DrawLine(sp, x1, y1, x0, y0)
        End If
        u = (e * System.Math.Abs(mj))
        If u = 0 Then
            x5 = x2 : y5 = y2
        Else
            PosOnLine(x2, y2, x1, y1, u, xd, yd)
            If mj < 0 Then
                PosRotate(x2, y2, xd, yd, -System.Math.PI / 2, x5, y5)
            Else
                PosRotate(x2, y2, xd, yd, System.Math.PI / 2, x5, y5)
            End If
            g.DrawLine(sp, x2, y2, x5, y5)
        End If
        ' Straight-line case. The line is left out when both end moments are about zero.
        If System.Math.Abs(Memb(m).resf(nLoad, 3) + Memb(m).resf(nLoad, 4)) < 0.01 Then
            If System.Math.Abs(mi) + System.Math.Abs(mj) > 0.01 Then g.DrawLine(sp, x0, y0, x5, y5)
            Exit Sub
        End If
        ' 荷重がある場合
        Dim mc As Double = -Memb(m).resf(nLoad, 1)
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim L As Double
        Dim xp As Integer
        Dim yp As Integer
        Dim S As Double
        Dim th As Double
        Dim p As Double
        Dim q As Double
        Dim x As Double

        L = System.Math.Sqrt(CDbl((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))) ' 距離
        mi = -mi
        ' Parabola a x² + b x + c over member length L, with f(0) = -Mi, f(L/2) = mc and f(L) =
        ' mj. For example, L 100, start 0, mc 5 and end 0 give a = -0.002 and b = 0.2, so f(50) =
        ' 5.
        a = (2 * (mj - mi) + 4 * (mi - mc)) / L / L
        b = (4 * mc - 3 * mi - mj) / L
        c = mi

        ' Member angle with y flipped to point upward; p and q are its cosine and sine.
        th = System.Math.Atan2(y1 - y2, x2 - x1) ' 角度を求める
        p = System.Math.Cos(th)
        q = System.Math.Sin(th)
        ' Ten equal steps. Each point joins the previous one, starting from the start ordinate,
        ' and the final line closes onto the end ordinate.
        S = L / 10
        x = 0
        Do
            x = x + S
            If x > L Then Exit Do
            ' Point x along the member, offset e * f(x) square to it. Page y subtracts because y
            ' runs downward.
            xp = x1 + x * p - e * (a * x * x + b * x + c) * q
            yp = y1 - x * q - e * (a * x * x + b * x + c) * p
            g.DrawLine(sp, x0, y0, xp, yp)
            x0 = xp : y0 = yp
        Loop
        '-------------------------------------------------
        g.DrawLine(sp, x0, y0, x5, y5)
    End Sub
    ''' <summary>
    ''' Draws s rotated by r radians, with its origin moved chrx \ 2 + h square to the member from
    ''' (x1, y1) so the text sits beside the line. The transform g had before is put back.
    ''' </summary>
    Private Sub PrintRotateStr(ByVal g As System.Drawing.Graphics, ByVal f As Font, ByVal h As Integer, ByVal r As Double, ByVal x1 As Integer, ByVal y1 As Integer, ByVal s As String)
        Dim x2 As Integer = chrx \ 2
        Dim xa As Integer, ya As Integer
        xa = x1 + (x2 + h) * System.Math.Sin(r)
        ya = y1 - (x2 + h) * System.Math.Cos(r)
        Dim t As Drawing2D.Matrix = g.Transform
        g.TranslateTransform(xa, ya)
        ' RotateTransform takes degrees, so r is converted; for example, PI / 4 gives 45.
        g.RotateTransform(180 * r / Math.PI)
        g.DrawString(s, f, Brushes.Black, 0, 0)
        g.Transform = t
    End Sub
    '--------------------------------------------------------------------------------------------------------
    ' 印刷指定のキャプションを印刷
    Public Sub PrintCaption(ByVal g As System.Drawing.Graphics)
        ' Prints UserName(3) as a caption in the heading font at the cursor and steps down 2 *
        ' chry. An empty name prints nothing and leaves cur_y unchanged.
        If UserName(3) <> "" Then
            Dim fnt As Font
            fnt = New Font(PR_GOTHIC, FONT_SIZE1)
            g.DrawString(UserName(3), fnt, Brushes.Black, cur_x, cur_y)
            cur_y += 2 * chry
        End If
    End Sub
    '------------------------------------------------------------------------------
    ' 印刷指定 ページ 番号を 印刷
    Public Sub PrintPageNum(ByRef g As System.Drawing.Graphics, ByVal page_num As Integer)
        ' Prints "- n -" near the foot of the page, with n = pr_page_num + page_num - 1; for
        ' example, pr_page_num 5 on the third page prints 7. The text starts 3 * chrx left of the
        ' page centre and 39.37 + chry above the page bottom, independent of the cursor.
        If pr_page_print > 0 Then
            Dim s As String = "- " & (pr_page_num + page_num - 1) & " -" ' 頁数の印刷
            Dim fnt2 As Font
            Dim x As Single, y As Single
            fnt2 = New Font(PR_MINCHO, FONT_SIZE2)
            x = 0.5 * origin_width - 3 * chrx
            y = origin_height - 39.37 - chry
            g.DrawString(s, fnt2, Brushes.Black, x, y)
        End If
    End Sub
    '----------------------------------------------------------------------------------------
    ' 長方形 の枠
    Private Sub PrintBox(ByRef g As System.Drawing.Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, Optional ByVal nWidth As Integer = 1)
        ' Outlines a rectangle relative to the cursor, with (x1, y1) as its corner and the
        ' absolute differences as its size. The pen is nWidth times pr_line_width.
        Dim sp As System.Drawing.Pen
        Dim w As Integer
        Dim h As Integer
        sp = New System.Drawing.Pen(System.Drawing.Color.Black)
        w = System.Math.Abs(x2 - x1)
        h = System.Math.Abs(y2 - y1)
        sp.Width = nWidth * pr_line_width
        g.DrawRectangle(sp, CInt(cur_x + x1), CInt(cur_y + y1), w, h)
    End Sub
    ' nStyle : 0 = 実線  1 = 破線  2 = 点線
    Private Sub PrintLine(ByRef g As System.Drawing.Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, Optional ByVal nStyle As Integer = 0, Optional ByVal nWidth As Integer = 1)
        ' Draws a black line relative to the cursor: solid, dashed or dotted by nStyle, with any
        ' other value solid, and nWidth times pr_line_width thick. Coordinates are rounded by CInt
        ' after the cursor is added.
        Dim sp As System.Drawing.Pen
        sp = New System.Drawing.Pen(System.Drawing.Color.Black)
        If nStyle = 1 Then
            sp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        ElseIf nStyle = 2 Then
            sp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        End If
        sp.Width = nWidth * pr_line_width
        g.DrawLine(sp, CInt(cur_x + x1), CInt(cur_y + y1), CInt(cur_x + x2), CInt(cur_y + y2))
        sp.Dispose()
    End Sub
    ' x, y : 印刷開始位置  s : 文字列  deg : 文字列の回転角度 度
    Private Sub PrintText(ByRef g As System.Drawing.Graphics, ByVal f As Font, ByVal x As Single, ByVal y As Single, ByVal s As String, Optional ByVal deg As Integer = 0)
        ' Draws s in black at (x, y) from the cursor. A rotated string is drawn at a moved origin,
        ' and ResetTransform then leaves g with the identity transform.
        If deg = 0 Then
            g.DrawString(s, f, Brushes.Black, cur_x + x, cur_y + y)
        Else
            g.TranslateTransform(cur_x + x, cur_y + y)
            g.RotateTransform(deg)
            g.DrawString(s, f, Brushes.Black, 0, 0)
            g.ResetTransform()
        End If
    End Sub

    ''' <summary>
    ''' Unlike PrintText, y counts rows of line_h and x1 counts character widths of chrx.
    ''' </summary>
    Private Sub PrintCell(ByRef g As System.Drawing.Graphics, ByVal fnt As Font, ByVal y As Single, ByVal x1 As Single, ByVal buf As String)
        ' 行位置 数値位置 に指定された  変数 文字列を印刷 加える追加文字列  
        g.DrawString(buf, fnt, Brushes.Black, cur_x + x1 * chrx, cur_y + y * line_h)
    End Sub
    ''' <summary>
    ''' Pads s on the left with spaces to nLen characters; for example, 12 and 5 give three spaces
    ''' followed by 12. A string already nLen or longer comes back unchanged. Callers also pass
    ''' integers, which VB converts to text.
    ''' </summary>
    Private Function AddSpace(ByVal s As String, ByVal nLen As Integer) As String
        Dim i As Integer, j As Integer
        j = s.Length
        For i = 1 To nLen - j
            s = " " & s
        Next
        AddSpace = s
    End Function
    ''' <summary>
    ''' Writes each load list entry from pr_start_index: its name, its direction through LoadDir,
    ''' its uniform and repeated point loads, and up to three load-shape sketches side by side, 32 *
    ''' chrx apart. Unlike the row tables, it tests the page after a whole entry.
    ''' </summary>
    Private Function PrintLoadList(ByVal g As System.Drawing.Graphics)
        Dim i As Integer
        Dim s As String
        Dim fnt1 As System.Drawing.Font = New System.Drawing.Font(PR_MINCHO, FONT_SIZE2)
        ' X
        Dim x As Single
        Dim j As Integer
        Dim a As Double() = New Double(5) {}
        s = ""
        ' PrintData does not step past the heading for this slot, so the list steps down 2 * chry
        ' itself.
        cur_y += 2 * chry
        For i = pr_start_index To nLoadList ' 番号を追加した 荷重リストの名前 文字列
            PrintCell(g, fnt1, 0, 0, "* 名称 : " & LoadList(i).name)
            cur_y += line_h
            PrintText(g, fnt1, 2 * chrx, 0, "荷重の作用方向 : " & LoadDir(LoadList(i).dir), 0)
            s = ""
            ' Uniform and point loads share one line, joined by a comma when both are present.
            If System.Math.Abs(LoadList(i).wload) > 0.01 Then
                s = "等分布荷重 : " & FloatToStr(LoadList(i).wload, 0) & " kN/m"
            End If
            ' A point load needs both a value over 0.01 and a positive count, and prints as count
            ' x value.
            If System.Math.Abs(LoadList(i).pload) > 0.01 And LoadList(i).nload > 0 Then
                If s <> "" Then s += ", "
                s = s & "等間隔に作用する集中荷重 : " & LoadList(i).nload & " x " & FloatToStr(LoadList(i).pload, 0) & " kN"
            End If
            If s <> "" Then
                cur_y += line_h
                PrintText(g, fnt1, 2 * chrx, 0, s, 0)
            End If
            s = "荷重形による指定"
            ' When the three slots have no shape codes in dati1(j, 0), a single "none" line is
            ' printed.
            If LoadList(i).dati1(0, 0) + LoadList(i).dati1(1, 0) + LoadList(i).dati1(2, 0) = 0 Then
                cur_y += line_h
                PrintText(g, fnt1, 2 * chrx, 0, s & " : なし", 0)
                cur_y += 2 * line_h
            Else
                ' 両側 が 対象の荷重
                cur_y += line_h
                PrintText(g, fnt1, 2 * chrx, 0, s & " ( A・B・C・D : m, P・P1・P2 : kN, w : kN/m2 )", 0)
                x = 10 * chrx
                For j = 0 To 2
                    If LoadList(i).dati1(j, 0) <> 0 Then
                        Dim k As Integer
                        ' Copies datf1(j, 0 to 4) into a(1 to 5), because PrintLoadShape reads its
                        ' values from index 1.
                        For k = 0 To 4
                            a(k + 1) = LoadList(i).datf1(j, k)
                        Next
                        PrintLoadShape(g, LoadList(i).dati1(j, 0), LoadList(i).dati1(j, 1), a, x)
                        x += 32 * chrx
                    End If
                Next
                ' 荷重形状データは 自動指定では一段で全荷重形状を作る
                cur_y += 20 * chry
            End If
            ' After the fixed 20 * chry of sketch room, an entry that leaves less than 25 * chry
            ' moves the list to the next page. The list resumes at entry i + 1, and 0 is returned.
            If cur_y + 25 * chry > output_height Then
                pr_start_index = i + 1 ' 次ページの先頭
                Return 0
            End If
        Next
        cur_y += 3 * chry
        pr_start_index = 0
        Return 1
    End Function
    ' parf(j) は j ＝ 1 始まり
    Private Sub PrintLoadShape(ByRef g As System.Drawing.Graphics, ByVal nType As Integer, ByVal nBoth As Integer, ByVal parf() As Double, ByVal x As Single)
        ' Sketches load shape nType 20 * chrx wide on a baseline 8 * chry down, adds dimension
        ' guides, then lists its values and the load factor beneath. The sketch proportions are
        ' fixed and do not follow the values.
        Dim fnt As System.Drawing.Font = New System.Drawing.Font(PR_MINCHO, FONT_SIZE2)
        Dim W As Single
        Dim y As Single, i As Single, a As Single, b As Single, c As Single, d As Single
        Dim h As Integer
        Dim s As String
        Dim s_list() As String
        Dim chrxg As Single = chrx : Dim chryg As Single = chry

        ' The baseline pen is twice pr_line_width. All shape coordinates are relative to the
        ' cursor, through PrintLine and PrintText.
        W = 20 * chrx
        y = 8 * chry
        PrintLine(g, x, y, x + W, y, 0, 2)
        Select Case nType ' parf(3) は　等間隔の集中荷重の時の幅　　分割数第1
            Case 1 ' 中央集中荷重
                PrintShapeArrow(g, fnt, x + W / 2, y, "P", chrxg, chryg) ' On Terget
                PrintGuide(g, fnt, 1, x, y, x + W / 2, y, "L/2", chrxg, chryg)
            Case 2 ' CLWx2分割
                a = W / 3 ' 間隔
                PrintShapeArrow(g, fnt, x + a, y, "", chrxg, chryg)
                PrintShapeArrow(g, fnt, x + a + a, y, "P", chrxg, chryg)
                PrintGuide(g, fnt, 1, x, y, x + a, y, "L/3", chrxg, chryg)
                PrintGuide(g, fnt, 1, x + a, y, x + a + a, y, "", chrxg, chryg)
            Case 3 ' CLW x3 分割
                ' For type 3, parf(2) is the arrow count, defaulting to 3 when it is not positive.
                ' Arrows split W into h + 1 gaps: with h 3, each gap is 5 * chrx and arrows sit at
                ' 5, 10 and 15 chrx, the last labelled P. Only the first gap carries the L/4
                ' guide.
                h = CInt(parf(2))
                If h <= 0 Then h = 3
                b = W / (h + 1)
                a = 0
                For i = 1 To h ' 分割数
                    a = a + b
                    If i < h Then
                        PrintShapeArrow(g, fnt, x + a, y, "", chrxg, chryg)
                    Else
                        PrintShapeArrow(g, fnt, x + a, y, "P", chrxg, chryg)
                    End If
                Next
                s = "L/" & h + 1
                a = 0
                For i = 1 To h
                    c = a + b
                    If i = 1 Then
                        PrintGuide(g, fnt, 1, x + a, y, x + c, y, s, chrxg, chryg)
                    Else
                        PrintGuide(g, fnt, 1, x + a, y, x + c, y, "", chrxg, chryg)
                    End If
                    a = a + b
                Next
            Case 4 ' 2 CL
                a = 0.33 * W
                c = 0.33 * W
                PrintShapeArrow(g, fnt, x + a, y, "P1", chrxg, chryg)
                PrintGuide(g, fnt, 1, x, y, x + a, y, "A", chrxg, chryg)
                ' The second load P2 and its B guide appear only when parf(4) is non-zero.
                If System.Math.Abs(parf(4)) > 0.001 Then
                    PrintShapeArrow(g, fnt, x + a + c, y, "P2", chrxg, chryg)
                    PrintGuide(g, fnt, 1, x + a, y, x + a + c, y, "B", chrxg, chryg)
                End If
            Case 5 ' CLW 等分布 A
                a = 0.25 * W
                PrintW(g, fnt, x + W / 2, y - a / 2, "w", chrxg, chryg)
                PrintLine(g, x, y, x, y - a, 0, 1)
                PrintLine(g, x, y - a, x + W, y - a, 0, 1)
                PrintLine(g, x + W, y, x + W, y - a, 0, 1)
                PrintGuide(g, fnt, 2, x, y, x, y - a, "A", chrxg, chryg)
            Case 6 ' 台形 荷重 A, B
                ' W と a と c はプリントサイズだけ指定
                a = 0.25 * W
                c = 0.4 * W
                PrintW(g, fnt, x + W / 2, y - a / 2, "w", chrxg, chryg)
                PrintLine(g, x, y, x, y - a, 0, 1)
                PrintLine(g, x + W, y - c, x, y - a, 0, 1)
                PrintLine(g, x + W, y, x + W, y - c, 0, 1)
                ' Height guides for types 6 and 7 appear only when the matching value is positive.
                If parf(1) > 0.001 Then PrintGuide(g, fnt, 2, x, y, x, y - a, "A", chrxg, chryg)
                If parf(2) > 0.001 Then PrintGuide(g, fnt, 3, x + W, y, x + W, y - c, "B", chrxg, chryg)
            Case 7 ' w の台形 荷重2
                a = 0.33 * W
                b = a
                c = 0.25 * W
                d = 0.4 * W
                PrintW(g, fnt, x + a + b / 2, y - c / 2, "w", chrxg, chryg)
                PrintLine(g, x + a, y, x + a, y - c, 0, 1)
                PrintLine(g, x + a + b, y - d, x + a, y - c, 0, 1)
                PrintLine(g, x + a + b, y, x + a + b, y - d, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + a, y, "A", chrxg, chryg)
                PrintGuide(g, fnt, 1, x + a, y, x + a + b, y, "B", chrxg, chryg)
                If parf(3) > 0.001 Then PrintGuide(g, fnt, 2, x, y, x, y - c, "C", chrxg, chryg)
                If parf(4) > 0.001 Then PrintGuide(g, fnt, 3, x + W, y, x + W, y - d, "D", chrxg, chryg)
                ' 三角形 W？
            Case 8
                PrintW(g, fnt, x + W / 2, y - W / 4 + 4, "w", chrxg, chryg)
                PrintLine(g, x + W / 2, y - W / 2, x, y, 0, 1)
                PrintLine(g, x + W / 2, y - W / 2, x + W, y, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + W / 2, y, "L/2", chrxg, chryg)
                PrintGuide(g, fnt, 2, x, y, x, y - W / 2, "L/2", chrxg, chryg)
            Case 9
                a = 0.7 * W
                c = 0.3 * W
                PrintW(g, fnt, x + W / 2, y - c / 2 + chry / 2, "w", chrxg, chryg)
                PrintLine(g, x + a, y - c, x, y, 0, 1)
                PrintLine(g, x + a, y - c, x + W, y, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + a, y, "A", chrxg, chryg)
                PrintGuide(g, fnt, 2, x, y, x, y - c, "B", chrxg, chryg)
            Case 10
                a = 0.2 * W
                b = 0.3 * W
                c = 0.2 * W
                d = 0.3 * W
                PrintW(g, fnt, x + a + b, y - d / 2 + chry / 2, "w", chrxg, chryg)
                PrintLine(g, x + a + b, y - d, x + a, y, 0, 1)
                PrintLine(g, x + a + b, y - d, x + a + b + c, y, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + a, y, "A", chrxg, chryg)
                PrintGuide(g, fnt, 1, x + a, y, x + a + b, y, "B", chrxg, chryg)
                PrintGuide(g, fnt, 1, x + a + b, y, x + a + b + c, y, "C", chrxg, chryg)
                PrintGuide(g, fnt, 2, x, y, x, y - d, "D", chrxg, chryg)
            Case 11 ' 等 勾配 荷重について一般性を持たせる
                a = 0.3 * W
                PrintW(g, fnt, x + W / 2, y - a / 2, "w", chrxg, chryg)
                PrintLine(g, x + a, y - a, x, y, 0, 1)
                PrintLine(g, x + a, y - a, x + W - a, y - a, 0, 1)
                PrintLine(g, x + W - a, y - a, x + W, y, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + a, y, "A", chrxg, chryg)
                PrintGuide(g, fnt, 2, x, y, x, y - a, "A", chrxg, chryg)
            Case 12 '    Y     ___X__       A/a = 2/3, 平行間隔 1.5 m
                a = 0.2 * W
                b = 0.3 * W
                c = 0.3 * W
                d = 0.4 * W
                PrintW(g, fnt, x + W / 2, y - c / 2, "w", chrxg, chryg)
                PrintLine(g, x, y, x + a, y - c, 0, 1)
                PrintLine(g, x + W - b, y - d, x + a, y - c, 0, 1)
                PrintLine(g, x + W - b, y - d, x + W, y, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + a, y, "A", chrxg, chryg)
                PrintGuide(g, fnt, 1, x + W - b, y, x + W, y, "B", chrxg, chryg)
                PrintGuide(g, fnt, 2, x, y, x, y - c, "C", chrxg, chryg)
                PrintGuide(g, fnt, 3, x + W, y, x + W, y - d, "D", chrxg, chryg)
            Case 13
                a = 0.5 * W
                b = W / 4
                PrintW(g, fnt, x + W / 2, y - a / 2, "w", chrxg, chryg)
                PrintLine(g, x + b, y - b, x, y, 0, 1)
                PrintLine(g, x + b, y - b, x + b, y - a, 0, 1)
                PrintLine(g, x + b, y - a, x + W - b, y - a, 0, 1)
                PrintLine(g, x + W - b, y - a, x + W - b, y - b, 0, 1)
                PrintLine(g, x + W - b, y - b, x + W, y, 0, 1)
                PrintLine(g, x + b, y - b, x + 2 * b, y, 0, 1)
                PrintLine(g, x + W - b, y - b, x + 2 * b, y, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + W / 2, y, "L/2", chrxg, chryg)
                PrintGuide(g, fnt, 2, x, y, x, y - a, "A", chrxg, chryg)
            Case 14
                a = 0.7 * W
                b = 0.5 * W
                c = W - a
                PrintW(g, fnt, x + W / 2, y - b / 2, "w", chrxg, chryg)
                PrintLine(g, x + a / 2, y - a / 2, x, y, 0, 1)
                PrintLine(g, x + a / 2, y - a / 2, x + a / 2, y - b, 0, 1)
                PrintLine(g, x + a / 2, y - b, x + W - c / 2, y - b, 0, 1)
                PrintLine(g, x + W - c / 2, y - b, x + W - c / 2, y - c / 2, 0, 1)
                PrintLine(g, x + W - c / 2, y - c / 2, x + W, y, 0, 1)
                PrintLine(g, x + a / 2, y - a / 2, x + a, y, 0, 1)
                PrintLine(g, x + W - c / 2, y - c / 2, x + a, y, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + a, y, "A", chrxg, chryg)
                PrintGuide(g, fnt, 2, x, y, x, y - b, "B", chrxg, chryg)
            Case 15
                a = 0.5 * W
                b = W / 6
                PrintW(g, fnt, x + W / 2, y - a / 2, "w", chrxg, chryg)
                PrintLine(g, x + b, y - b, x, y, 0, 1)
                PrintLine(g, x + b, y - b, x + b, y - a, 0, 1)
                PrintLine(g, x + b, y - a, x + 5 * b, y - a, 0, 1)
                PrintLine(g, x + 5 * b, y - a, x + 5 * b, y - b, 0, 1)
                PrintLine(g, x + 5 * b, y - b, x + 6 * b, y, 0, 1)
                PrintLine(g, x + b, y - b, x + 2 * b, y, 0, 1)
                PrintLine(g, x + 3 * b, y - b, x + 4 * b, y, 0, 1)
                PrintLine(g, x + 3 * b, y - b, x + 2 * b, y, 0, 1)
                PrintLine(g, x + 5 * b, y - b, x + 4 * b, y, 0, 1)
                PrintLine(g, x + 3 * b, y - b, x + 3 * b, y - a, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + W / 3, y, "L/3", chrxg, chryg)
                PrintGuide(g, fnt, 2, x, y, x, y - a, "A", chrxg, chryg)
            Case 16 '    Y     ___X__       A/a , 平行間隔 1.5 m
                a = 0.5 * W
                b = 0.3 * W
                c = 0.5 * W
                d = W - a - b
                PrintW(g, fnt, x + W / 2, y - c / 2, "w", chrxg, chryg)
                PrintLine(g, x + a / 2, y - a / 2, x, y, 0, 1)
                PrintLine(g, x + a / 2, y - a / 2, x + a / 2, y - c, 0, 1)
                PrintLine(g, x + a / 2, y - c, x + W - d / 2, y - c, 0, 1)
                PrintLine(g, x + W - d / 2, y - c, x + W - d / 2, y - d / 2, 0, 1)
                PrintLine(g, x + W - d / 2, y - d / 2, x + W, y, 0, 1)
                PrintLine(g, x + a / 2, y - a / 2, x + a, y, 0, 1)
                PrintLine(g, x + a + b / 2, y - b / 2, x + a, y, 0, 1)
                PrintLine(g, x + a + b / 2, y - b / 2, x + a + b, y, 0, 1)
                PrintLine(g, x + W - d / 2, y - d / 2, x + a + b, y, 0, 1)
                PrintLine(g, x + a + b / 2, y - b / 2, x + a + b / 2, y - c, 0, 1)
                PrintGuide(g, fnt, 1, x, y, x + a, y, "A", chrxg, chryg)
                PrintGuide(g, fnt, 1, x + a, y, x + a + b, y, "B", chrxg, chryg)
                PrintGuide(g, fnt, 2, x, y, x, y - c, "C", chrxg, chryg)
        End Select
        '-------------------------------------------------
        ' 数値を印刷
        s_list = New String(2) {}
        For i = 0 To 2
            s_list(i) = ""
            Select Case nType
                Case 1, 2, 3, 18
                    s_list(0) = "P = " & parf(1).ToString("###0.0") ' nType 3 parf(3) は　等間隔の集中荷重の時の幅
                Case 4
                    s_list(0) = "A = " & parf(1).ToString("###0.00") ' ラフ
                    s_list(1) = "P1 = " & parf(3).ToString("###0.0")
                    If System.Math.Abs(parf(4)) > 0.001 Then
                        s_list(0) = s_list(0) & ", B = " & parf(2).ToString("###0.00")
                        s_list(1) = s_list(1) & ", P2 = " & parf(4).ToString("###0.0")
                    End If
                Case 5, 11, 13, 15
                    s_list(0) = "A = " & parf(1).ToString("###0.00")
                    s_list(0) = s_list(0) & ", w = " & parf(2).ToString("###0.0")
                Case 6, 9, 14
                    s_list(0) = "A = " & parf(1).ToString("###0.00")
                    s_list(0) = s_list(0) & ", B = " & parf(2).ToString("###0.00")
                    s_list(1) = "w = " & parf(3).ToString("###0.0")
                Case 7, 10, 12
                    s_list(0) = "A = " & parf(1).ToString("###0.00")
                    s_list(0) = s_list(0) & ", B = " & parf(2).ToString("###0.00")
                    s_list(1) = "C = " & parf(3).ToString("###0.00")
                    s_list(1) = s_list(1) & ", D = " & parf(4).ToString("###0.00")
                    s_list(2) = "w = " & parf(5).ToString("###0.0")
                Case 8
                    s_list(0) = "w = " & parf(1).ToString("###0.0")
                Case 16
                    s_list(0) = "A = " & parf(1).ToString("###0.00")
                    s_list(0) = s_list(0) & ", B = " & parf(2).ToString("###0.00")
                    s_list(1) = "C = " & parf(3).ToString("###0.00")
                    s_list(1) = s_list(1) & ", w = " & parf(4).ToString("###0.0")
            End Select
        Next
        ' Load factor text: 1 when nBoth is 0, otherwise 2.
        s = "荷重倍率 "
        If nBoth = 0 Then
            s = s & "1"
        Else
            s = s & "2"
        End If
        c = y + 3 * chry
        ' Value lines go 3 * chry below the baseline, 1.5 * chry apart. The factor takes the first
        ' empty line, or follows the third line when all three are used.
        For i = 0 To 2
            If s_list(i) <> "" Then
                PrintText(g, fnt, x, c, s_list(i), 0)
                c += 1.5 * chry
            Else
                PrintText(g, fnt, x, c, s, 0)
                Exit For
            End If
            If i = 2 Then PrintText(g, fnt, x, c, s, 0) ' 荷重タイプに関わりなく最後に荷重倍率
        Next
    End Sub
    ''' <summary>
    ''' Draws a small downward arrow ending just above (x, y), with its label to the upper right.
    ''' Its sizes are fixed offsets in page units, not multiples of chrx.
    ''' </summary>
    Private Sub PrintShapeArrow(ByRef g As System.Drawing.Graphics, ByVal fnt As Font, ByVal x As Single, ByVal y As Single, ByVal s As String, ByVal chrxg As Single, ByVal chryg As Single)
        PrintText(g, fnt, x + 4, y - 16 - chryg / 2, s, 0)
        PrintLine(g, x, y - 2, x, y - 16, 0, 2)
        PrintLine(g, x, y - 2, x - 4, y - 5, 0, 2)
        PrintLine(g, x + 4, y - 5, x, y - 2, 0, 2)
    End Sub
    ' tp : 1=水平  2=左端垂直  3=右端垂直   4=始端→終端
    ' 始端 終端の x y 座標は固定     tp=1の時 始端は原点　ラフ
    Private Sub PrintGuide(ByRef g As System.Drawing.Graphics, ByVal f As Font, ByVal tp As Integer, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal s As String, ByVal chrxg As Single, ByVal chryg As Single)
        ' Draws a dimension line with end ticks and label s, set 8 units off the span on the side
        ' tp selects. Other tp values draw nothing, and spans under 0.001 in total length are
        ' skipped.
        Dim h As Integer, xa As Single
        If System.Math.Abs(x1 - x2) + System.Math.Abs(y1 - y2) < 0.001 Then Exit Sub
        h = s.Length
        Select Case tp
            Case 1
                PrintText(g, f, (x1 + x2) / 2 - chrxg * h / 2, y1 + 12, s, 0)
                PrintLine(g, x1, y1 + 8, x2, y2 + 8, 0, 0)
                PrintLine(g, x1, y1 + 8, x1, y1 + 4, 0, 0)
                PrintLine(g, x2, y2 + 8, x2, y2 + 4, 0, 0)
            Case 2
                ' The left label's width is estimated at chrx per character, and its start is
                ' clamped so it does not begin left of the cursor.
                xa = x1 - 16 - chrx * h
                If xa < 0 Then xa = 0
                PrintText(g, f, xa, (y1 + y2) / 2 - chryg / 2, s, 0)
                PrintLine(g, x1 - 8, y1, x1 - 8, y2, 0, 0)
                PrintLine(g, x1 - 8, y1, x1 - 4, y1, 0, 0)
                PrintLine(g, x1 - 8, y2, x1 - 4, y2, 0, 0)
            Case 3
                PrintText(g, f, x1 + 12, (y1 + y2) / 2 - chryg / 2, s, 0)
                PrintLine(g, x1 + 8, y1, x1 + 8, y2, 0, 0)
                PrintLine(g, x1 + 4, y1, x1 + 8, y1, 0, 0)
                PrintLine(g, x1 + 4, y2, x1 + 8, y2, 0, 0)
            Case 4
                PrintText(g, f, x2 + 4, y1 - 8, s, 0)
                PrintLine(g, x1, y1 - 8, x2, y2 - 8, 0, 0)
                PrintLine(g, x1, y1 - 8, x1, y1 - 4, 0, 0)
                PrintLine(g, x2, y2 - 8, x2, y2 - 4, 0, 0)
        End Select
    End Sub

    ' 座標(x,y) は w の中央位置
    Private Sub PrintW(ByRef g As System.Drawing.Graphics, ByVal f As Font, ByVal x As Single, ByVal y As Single, ByVal s As String, ByVal chrxg As Single, ByVal chryg As Single)
        ' Width is estimated as chrxg per character, so the centring is only approximate for
        ' proportional text.
        PrintText(g, f, x - chrxg * s.Length / 2, y - chryg / 2, s, 0)
    End Sub
End Module
