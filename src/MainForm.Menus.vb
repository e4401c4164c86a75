' Menu, link and control handlers for the main form. Most of them edit shared model arrays or
' settings, either in place or through modal dialogs, and then add to DataChanged. For the
' load-list and material-list editors, the global arrays are copied into the dialog's arrays
' shifted up by one slot, because slot 0 belongs to the "新規作成" entry; the edited values are copied
' back only when the dialog returns OK. A recent-files list is kept in RecentList and persisted to
' pathRecent as an Integer count followed by the array, read and written through file number 1.
' Further handlers reorient members, purge unused load lists, load the tutorial model and clear
' the node and member selection.
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Names are appended to it directly, as in strApp &amp; "history.htm", so the value must
    ''' already end with a directory separator.
    ''' </summary>
    Dim strApp As String    'アプリケーションパス

    Private Sub mnuHistory_Click(sender As Object, e As EventArgs) Handles mnuHistory.Click
        'HTML Helpファイルが存在すれば表示する，存在しなければメッセージをだす
        Dim strFile As String = strApp & "history.htm"
        ' Checking first means a missing file gives a message rather than an exception from
        ' Process.Start.
        If File.Exists(strFile) = False Then
            ShowError("history.htm が見つかりません")
            Exit Sub
        End If
        System.Diagnostics.Process.Start(strFile)
    End Sub

    Private Sub mnuEditLoadList_Click(sender As Object, e As EventArgs) Handles mnuEditLoadList.Click
        Dim frm As New frmEditLoad()
        Dim i As Integer, j As Integer, k As Integer

        ' Combo index 0 is the new-entry item, so existing list i appears at combo index i + 1 and
        ' in dialog slot i + 1.
        frm.cboListNum.Items.Add("新規作成")
        For i = 0 To 5
            frm.cboDir.Items.Add(LoadDir(i))
        Next i
        frm.cboDir.SelectedIndex = 1

        ' Every slot up to MAX_LOAD_LIST is zeroed, including slot 0 for a new entry, with the
        ' direction defaulting to 1; _num is not cleared here.
        For i = 0 To MAX_LOAD_LIST
            For j = 0 To 2
                For k = 0 To 1
                    frm._dati(i, j, k) = 0
                Next k
                For k = 0 To 4
                    frm._datf(i, j, k) = 0
                Next k
            Next j
            frm._name(i) = ""
            frm._dir(i) = 1
            frm._wload(i) = 0
            frm._pload(i) = 0
            frm._nload(i) = 0
        Next i

        ' nLoadList is the last used index and is -1 when there are no lists, so nMaxList is the
        ' entry count; for example, nLoadList = 2 gives nMaxList = 3 and fills slots 1 to 3.
        frm.nMaxList = nLoadList + 1
        frm.nLastNum = nLoadListNum
        If nLoadList > -1 Then
            For i = 0 To nLoadList
                frm.cboListNum.Items.Add(LoadList(i).name)
                For j = 0 To 2
                    For k = 0 To 1
                        frm._dati(i + 1, j, k) = LoadList(i).dati1(j, k)
                    Next k
                    For k = 0 To 4
                        frm._datf(i + 1, j, k) = LoadList(i).datf1(j, k)
                    Next k
                Next j
                frm._num(i + 1) = LoadList(i).num
                frm._name(i + 1) = LoadList(i).name
                frm._dir(i + 1) = LoadList(i).dir
                frm._wload(i + 1) = LoadList(i).wload
                frm._pload(i + 1) = LoadList(i).pload
                frm._nload(i + 1) = LoadList(i).nload
            Next i
        End If
        frm.CurData = 0
        frm.cboListNum.SelectedIndex = 0
        '*** 警告が発生するが）しかたない選択解除イベントを抑止するためのハック
        frm.cboListNum.Tag = 1
        frm.SetStat()
        ' On OK the dialog's count replaces the global one, and if it reports zero entries
        ' nLoadList becomes -1 and nothing is copied back; on Cancel the global lists are left as
        ' they were.
        If frm.ShowDialog() = DialogResult.OK Then
            nLoadList = frm.nMaxList - 1
            nLoadListNum = frm.nLastNum
            For i = 0 To nLoadList
                ' Each entry goes through InitLoadData before the dialog's values are written into
                ' it.
                InitLoadData(i)
                LoadList(i).num = frm._num(i + 1)
                LoadList(i).name = frm._name(i + 1)
                LoadList(i).dir = frm._dir(i + 1)
                LoadList(i).wload = frm._wload(i + 1)
                LoadList(i).pload = frm._pload(i + 1)
                LoadList(i).nload = frm._nload(i + 1)
                For j = 0 To 2
                    For k = 0 To 1
                        LoadList(i).dati1(j, k) = frm._dati(i + 1, j, k)
                    Next k
                    For k = 0 To 4
                        LoadList(i).datf1(j, k) = frm._datf(i + 1, j, k)
                    Next k
                Next j
            Next i
            ' DataChanged counts unsaved edits; any value above 0 makes mnuTutrialData ask about
            ' saving first.
            DataChanged += 1
        End If
        frm.Dispose()
    End Sub

    Private Sub lnkEditLoadList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEditLoadList.LinkClicked
        mnuEditLoadList_Click(sender, e)
    End Sub

    Private Sub ReadRecentFile()
        Dim i As Integer, j As Integer

        ' The list is cleared first, so a missing or unreadable file leaves no recent entries, or
        ' only an unfilled array if the read failed partway.
        RecentList = Nothing
        If File.Exists(pathRecent) Then
            Try
                FileOpen(1, pathRecent, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, i)
                ' Each ReDim discards the previous array, so the loop's only lasting effect is its
                ' last pass, which leaves i elements (upper bound i - 1); FileGet needs an array
                ' of that size to read into.
                For j = 0 To i - 1
                    ReDim RecentList(j) '配列の要素数を1増やす
                Next j
                FileGet(1, RecentList)
                FileClose(1)
            Catch ex As Exception
                ' Errors are swallowed after file number 1 is closed; that number is also used by
                ' SaveRecentFile, so it must not be open anywhere else when these run.
                FileClose(1)
            End Try
        End If
    End Sub

    Private Sub SaveRecentFile()
        ' The old file is deleted first so that no bytes from an earlier, longer list remain after
        ' the write; when RecentList is Nothing, the file is simply removed.
        If File.Exists(pathRecent) = True Then File.Delete(pathRecent)
        If RecentList Is Nothing = False Then
            Try
                FileOpen(1, pathRecent, OpenMode.Binary, OpenAccess.Write)
                ' The count is written ahead of the array, which is the layout ReadRecentFile
                ' expects.
                FilePut(1, RecentList.Count)
                FilePut(1, RecentList)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
            End Try
        End If
    End Sub

    Private Sub SetRecentFile(path As String)
        Dim i As Integer, index As Integer = -1

        If RecentList Is Nothing Then
            index = 0
            ReDim RecentList(index)
        Else
            ' Paths are matched by exact string comparison, so reopening a file updates its
            ' existing entry instead of adding a duplicate; the entry stays at its position and
            ' the list is not capped here.
            For i = 0 To RecentList.Count - 1
                If RecentList(i).filePath = path Then
                    index = i : Exit For
                End If
            Next i
            If index < 0 Then
                ' A new path is appended; for example, with three entries index becomes 3 and the
                ' array grows to four, keeping the old ones.
                index = RecentList.Count
                ReDim Preserve RecentList(index)
            End If
        End If
        With RecentList(index)
            .fileTime = DateTime.Now.ToString("yyyy/MM/dd HH:mm")
        End With
        RecentList(index).filePath = path
        RecentList(index).fileName = GetCurName(path)

    End Sub
    Private Function GetCurName(Optional ByVal path As String = "") As String
        Dim ret As String

        ' An empty argument means the current document, CurPath.
        If path = "" Then
            ret = System.IO.Path.GetFileName(CurPath)
        Else
            ret = System.IO.Path.GetFileName(path)
        End If
        ' Every occurrence of FILE_EXT in the file name is removed, not only a trailing one.
        Return ret.Replace(FILE_EXT, "")
    End Function

    Private Sub mnuCleanLoadList_Click(sender As Object, e As EventArgs) Handles mnuCleanLoadList.Click
        Dim nLoad(), k As Integer
        Dim i As Integer, j As Integer, num As Integer

        If nLoadList < 0 Then
            ShowInformation("部材荷重リストは登録されていません")
            Exit Sub
        End If
        ' Nothing is changed unless ShowConfirm returns 1.
        If ShowConfirm("使用されていない部材荷重リストを検索して削除します。よろしいですか？", 0) <> 1 Then
            Exit Sub
        End If
        ReDim nLoad(nLoadList)
        num = 0
        For i = 0 To nLoadList
            nLoad(i) = 0
            ' Slots 5 to 7 of a member's dati1 hold load-list numbers; Exit For leaves only the k
            ' loop, so each member adds at most 1 to a list's count.
            For j = 0 To nMemb
                For k = 0 To 2
                    If Memb(j).dati1(5 + k) = LoadList(i).num Then
                        nLoad(i) += 1
                        Exit For
                    End If
                Next k
            Next j
            If nLoad(i) = 0 Then num += 1
        Next i
        ' If every list is in use, the array is left untouched and DataChanged is not raised.
        If num = 0 Then Exit Sub

        Dim tmpLoad() As OneLoad = Nothing
        num = -1
        ' Used lists are packed in their original order, with their num kept, so the members'
        ' references stay valid; for example, counts [2,0,1,1] keep lists 0, 2 and 3 and give
        ' nLoadList = 2.
        For i = 0 To nLoadList
            If nLoad(i) > 0 Then '使われている
                num += 1
                ReDim Preserve tmpLoad(num)
                ReDim tmpLoad(num).dati1(2, 1)
                ReDim tmpLoad(num).datf1(2, 4)
                tmpLoad(num) = LoadList(i)
            End If
        Next i
        For i = 0 To num
            InitLoadData(i)
            LoadList(i) = tmpLoad(i)
        Next i
        ' Entries past the new last index stay in the array but are outside the range of
        ' nLoadList; if no list was used, nLoadList becomes -1.
        nLoadList = num
        DataChanged += 1
    End Sub

    Private Sub mnuSetMembDir_Click(sender As Object, e As EventArgs) Handles mnuSetMembDir.Click
        Dim ret As Integer, N1 As Integer, N2 As Integer
        Dim X1 As Double, Y1 As Double, X2 As Double, Y2 As Double
        Dim i As Integer

        ret = ShowConfirm("部材の始端・終端を一定のルールで再設定します。" &
                                "よろしいですか？", 0)
        If ret <> 1 Then Exit Sub 'キャンセル
        ' dati2(1) and dati2(2) hold node indexes into Node, and dati1(0) and dati1(1) hold the
        ' matching node numbers.
        For i = 0 To nMemb
            X1 = Node(Memb(i).dati2(1)).datf1(0)
            Y1 = Node(Memb(i).dati2(1)).datf1(1)
            X2 = Node(Memb(i).dati2(2)).datf1(0)
            Y2 = Node(Memb(i).dati2(2)).datf1(1)
            N1 = Memb(i).dati1(0)
            N2 = Memb(i).dati1(1)
            ' Start nodes are set to the smaller X when the ends differ by more than 0.01 in X,
            ' otherwise to the smaller Y; for example, X1 = 5 and X2 = 2 swap the ends, while X1 =
            ' 3.005 and X2 = 3 are treated as vertical and compared by Y.
            If Math.Abs(X2 - X1) > 0.01 Then
                If X1 > X2 Then
                    Memb(i).dati1(0) = N2
                    Memb(i).dati1(1) = N1
                End If
            Else
                If Y1 > Y2 Then
                    Memb(i).dati1(0) = N2
                    Memb(i).dati1(1) = N1
                End If
            End If
            ' The cached indexes are looked up again from the node numbers so that they follow any
            ' swap.
            Memb(i).dati2(1) = GetNodeIndex(Memb(i).dati1(0))
            Memb(i).dati2(2) = GetNodeIndex(Memb(i).dati1(1))
        Next i
        DataChanged += 1
        InitMembList()
        ' Only a member view that shows member codes displays start and end, so only then is the
        ' canvas redrawn.
        If ViewMode = 1 And chkMembCode.Checked Then picCanvas.Refresh()
    End Sub

    Private Sub lnkEditMatList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEditMatList.LinkClicked
        mnuEditMatList_Click(sender, e)
    End Sub

    Private Sub mnuEditMatList_Click(sender As Object, e As EventArgs) Handles mnuEditMatList.Click
        Dim Frm As New frmEditMat()
        Dim i As Integer, j As Integer, num As Integer

        ' The material dialog uses the same slot-shift scheme as the load-list dialog, with
        ' A_MAT_DATF as the inclusive upper bound of each material's values.
        Frm.cboListNum.Items.Add("新規作成")
        For i = 0 To MAX_MAT_LIST
            For j = 0 To A_MAT_DATF
                Frm._datf(i, j) = 0
            Next j
            Frm._name(i) = ""
        Next i

        Frm.nMaxList = nMatList + 1
        Frm.nLastNum = nMatListNum
        If nMatList > -1 Then
            For i = 0 To nMatList
                Frm.cboListNum.Items.Add(MatList(i).name)
                Frm._num(i + 1) = MatList(i).num
                Frm._name(i + 1) = MatList(i).name
                For j = 0 To A_MAT_DATF
                    Frm._datf(i + 1, j) = MatList(i).datf(j)
                Next j
            Next i
        End If

        ' The current material selection is saved so it can be restored after the combo is
        ' rebuilt.
        num = cboMatList.SelectedIndex
        Frm.CurData = 0
        Frm.cboListNum.SelectedIndex = 0
        '*** 警告が発生するが）しかたない選択解除イベントを抑止するためのハック
        Frm.cboListNum.Tag = CObj(1)
        Frm.nDeleted = 0
        Frm.SetStat()
        If Frm.ShowDialog() = DialogResult.OK Then
            nMatList = Frm.nMaxList - 1
            nMatListNum = Frm.nLastNum
            For i = 0 To nMatList
                InitMatData(i)
                MatList(i).num = Frm._num(i + 1)
                MatList(i).name = Frm._name(i + 1)
                For j = 0 To A_MAT_DATF
                    MatList(i).datf(j) = Frm._datf(i + 1, j)
                Next j
            Next i
            DataChanged += 1
            ' If the dialog deleted any list, the saved index may no longer exist or may point
            ' elsewhere, so the selection falls back to 0.
            If Frm.nDeleted > 0 Then num = 0
            ' The combo is refilled before the saved index is set on it.
            InitMatList()
            cboMatList.SelectedIndex = num '現在の番号に該当するリスト番号を選択
            If ViewMode = 1 And chkMembName.Checked Then picCanvas.Refresh()
        End If
        Frm.Dispose()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' iNodeSel and jNodeSel set to -1 mean no picked node; the menu reset and the Escape key
        ' do the same.
        ResetNodeSelect()
        ResetMembSelect()
        iNodeSel = -1  '選択節点のリセット
        jNodeSel = -1
        picCanvas.Refresh()
    End Sub

    Private Sub cboColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColor.SelectedIndexChanged
        SetColorMode(cboColor.SelectedIndex)
    End Sub

    Private Sub mnuEditNode_Click(sender As Object, e As EventArgs) Handles mnuEditNode.Click, mnuEditMemb.Click, mnuViewData.Click, mnuViewResult.Click
        ' Four menu items share this handler, and each one's Tag holds the tab index to show; the
        ' late-bound sender.Tag must convert to Integer.
        TabControl1.SelectedIndex = sender.Tag
    End Sub

    Private Sub mnuSelReset_Click(sender As Object, e As EventArgs) Handles mnuSelReset.Click
        ResetNodeSelect()
        ResetMembSelect()
        iNodeSel = -1
        jNodeSel = -1
        picCanvas.Refresh()
    End Sub

    Private Sub mnuMakeNode_Click(sender As Object, e As EventArgs) Handles mnuMakeNode.Click
        MakeNode()
    End Sub

    Private Sub mnuEdit_Click(sender As Object, e As EventArgs) Handles mnuEdit.Click
        ' ViewMode 0 edits nodes and 1 edits members; any other mode does nothing.
        If ViewMode = 0 Then 'nodes
            EditNode()
        ElseIf ViewMode = 1 Then
            EditMemb()
        End If
    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Call SetControls()
    End Sub

    Private Sub mnuDispCase_Click(sender As Object, e As EventArgs) Handles mnuDispCase.Click
        Dim frm As New frmDispCase()
        If frm.ShowDialog = DialogResult.OK Then
            DataChanged += 1
        End If
        frm.Dispose()
    End Sub

    Private Sub SetControls()
        ' The guards keep SplitterDistance from going negative, so the lower pane keeps about 180
        ' pixels and the right pane about 200 whenever the form is large enough.
        If Me.SplitContainer1.Height > 180 Then Me.SplitContainer1.SplitterDistance = Me.SplitContainer1.Height - 180
        If Me.SplitContainer2.Width > 200 Then Me.SplitContainer2.SplitterDistance = Me.SplitContainer2.Width - 200
        Me.PanelScroll.Dock = DockStyle.Fill
        Me.picCanvas.Left = CANVAS_GAP
        Me.picCanvas.Top = CANVAS_GAP
        ' The canvas leaves a CANVAS_GAP border on each side, hence twice it subtracted.
        Me.picCanvas.Width = Me.PanelScroll.Width - 2 * CANVAS_GAP
        Me.picCanvas.Height = Me.PanelScroll.Height - 2 * CANVAS_GAP
    End Sub

    Private Sub txtPosX_MouseDown(sender As Object, e As MouseEventArgs) Handles txtPosX.MouseDown
        txtPosX.SelectAll()
    End Sub

    Private Sub txtPosY_MouseDown(sender As Object, e As MouseEventArgs) Handles txtPosY.MouseDown
        txtPosY.SelectAll()
    End Sub

    Private Sub mnuTutrialData_Click(sender As Object, e As EventArgs) Handles mnuTutrialData.Click
        Dim strFile As String, ret As Integer

        ' ShowConfirm returning 1 saves first, -1 cancels the whole load, and any other value
        ' continues without saving.
        If DataChanged > 0 Then
            ret = ShowConfirm(MSG_SAVE, 1)
            If ret = 1 Then
                '上書き保存[Save]もしくは名前を付けて保存[SaveAs]
                Call mnuSave_Click(sender, e)
            ElseIf ret = -1 Then
                Exit Sub
            End If
        End If
        strFile = strApp & "tutrial_2d.fst.xml"
        If Not File.Exists(strFile) Then
            ShowError("データファイルが見つかりません")
        Else
            ' Drawing is switched off through bDraw while the model is rebuilt and switched back
            ' on before the final Refresh, whether or not the load succeeded.
            bDraw = False
            If XmlToData(strFile) Then
                'タイトルバーをクリア
                CurPath = "" : CurName = ""
                SetTitleBar()

                SetFirstView()   '初期設定（アイコンコンボリスト）
                SetScale()
                SetStatus()

                InitNodeList()
                InitMembList()
                InitMatList()
                Call UpdateLoadCase()
                cboFormat.SelectedIndex = ValFormat
                cboMomentCurve.SelectedIndex = MomentCurve
                ' The canvas is sized here, before the drawing range, origin and node positions
                ' are computed from it.
                picCanvas.Width = PanelScroll.Width - 2 * CANVAS_GAP   '枠を除く
                picCanvas.Height = PanelScroll.Height - 2 * CANVAS_GAP

                SetOutline()    '描画範囲
                SetOrg()
                SetNodePos()
                UpdateStatusBar()
                ' A freshly loaded model counts as unchanged.
                DataChanged = 0

                lvMessage.Items.Clear() '警告リスト消去
                txtPosX.Text = ""
                txtPosY.Text = ""
                txtPosX.Focus()
            Else
                ' A failed load falls back to the default model.
                SetDefault()
            End If
            bDraw = True
            picCanvas.Refresh()
        End If
    End Sub

    Private Sub mnuDeleteLoad_Click(sender As Object, e As EventArgs) Handles mnuDeleteLoad.Click
        Dim Frm As New frmDeleteLoad()
        Dim i As Integer

        If Frm.ShowDialog() = DialogResult.OK Then
            If ShowConfirm("選択された荷重条件を削除してもよろしいですか？", 0) = 1 Then
                ' The dialog offers three load cases, 0 to 2, and each selected one is deleted;
                ' deletion happens only after both the dialog's OK and the confirmation.
                For i = 0 To 2
                    If Frm.bSel(i) = True Then Call DeleteLoad(i)
                Next i
                ' The displayed case and load set are reset because the one being shown may have
                ' been deleted.
                DispCase = -1 : LoadSet = 0
                DataChanged += 1
            End If
        End If
        Frm.Dispose()
    End Sub

    Private Sub mnuRecent0_Click(sender As Object, e As EventArgs) Handles mnuRecent0.Click, mnuRecent1.Click, mnuRecent2.Click, mnuRecent3.Click, mnuRecent4.Click
        Dim strFile As String, msg As String
        Dim pos1 As Integer, pos2 As Integer

        ' ファイルパスを取得する
        msg = CType(sender, ToolStripMenuItem).Text      'ClassをCType
        ' The caption is "name (path)", and either may hold parentheses: the path is the text
        ' after the " (" whose preceding name is the path's own, up to the last ")". If the file no
        ' longer exists, the click does nothing.
        pos1 = msg.IndexOf(" (") : pos2 = msg.LastIndexOf(")")
        ' For example, caption "a (2) (C:\a (2))" first tries name "a" against the name "a (2)"
        ' taken from the path and fails, then the second " (" pairs name "a (2)" with path "C:\a
        ' (2)"; if no split matches, pos1 ends at -1 and nothing opens.
        Do While pos1 <> -1 AndAlso pos2 > pos1 + 1 AndAlso msg.Substring(0, pos1) <> GetCurName(msg.Substring(pos1 + 2, pos2 - pos1 - 2))
            pos1 = msg.IndexOf(" (", pos1 + 1)
        Loop
        If pos1 <> -1 And pos2 > pos1 + 1 Then
            strFile = msg.Substring(pos1 + 2, pos2 - pos1 - 2)
            If System.IO.File.Exists(strFile) Then
                ShowData(strFile)
            End If
        End If
    End Sub

    Private Sub MainForm_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Escape clears the selections in the same way as the Cancel button.
        If e.KeyCode = Keys.Escape Then
            ResetNodeSelect()
            ResetMembSelect()
            iNodeSel = -1
            jNodeSel = -1
            picCanvas.Refresh()
        End If
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Call mnuHelpFile_Click(sender, e)
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The opening screen appears only when opening is 0; Shown is raised once, the first time
        ' the form is displayed.
        If opening = 0 Then
            Call ShowOpening()
        End If
    End Sub

    Private Sub mnuWeightCase_Click(sender As Object, e As EventArgs) Handles mnuWeightCase.Click
        Dim frm As New frmWeightCase()
        ' As with the other case dialogs, DataChanged is raised only when the dialog returns OK.
        If frm.ShowDialog = DialogResult.OK Then
            DataChanged += 1
        End If
        frm.Dispose()
    End Sub

End Class
