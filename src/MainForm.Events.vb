' Handles the main form's events for editing a plane frame model made of nodes and members,
' running the stress calculation, saving and opening files, and printing. Node and Memb are shared
' arrays whose last indexes are nNode and nMemb. A member stores its end node numbers in dati1(0)
' and dati1(1), and the array indexes of those nodes in dati2(1) and dati2(2). Any step that
' shifts or renumbers nodes has to rebuild those indexes. An edit raises DataChanged, which drives
' the save prompts, and sets ErrFlag to -1, which marks results as stale until mnuCalc_Click
' succeeds. Most handlers finish by calling ClearCanvas and then picCanvas.Refresh to redraw.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Removes the nodes whose dati2(4) is nonzero and moves the kept nodes to the front. Members
	''' that touch a removed node are marked with dati2(0) = 2 and then removed by DeleteMemb.
	''' </summary>
	Private Sub lnkNodeDelete_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkNodeDelete.LinkClicked
		Dim sel As Integer = GetNodeSelect()
		If sel = 0 Then Return
		' nNode is the last index, so a count of nNode + 1 means every node is selected.
		If sel = nNode + 1 Then
			ShowError("すべての節点を削除することはできません")
			Return
		End If
		If ShowConfirm("選択された節点とそれに接続する部材を削除します。よろしいですか？", 0) <> 1 Then Return
		Dim i, j As Integer
		Dim BackupNode() As OneNode = Nothing
		Dim nDelMemb As Integer = 0
		' sel is reused here as the last index of the kept-node backup. It starts at -1 so that
		' the first kept node lands at 0.
		sel = -1
		For i = 0 To nNode
			If Node(i).dati2(4) = 0 Then
				sel = sel + 1
				ReDim Preserve BackupNode(sel)
				ReDim BackupNode(sel).dati1(A_NODE_DATI1)
				ReDim BackupNode(sel).dati2(A_NODE_DATI2)
				ReDim BackupNode(sel).datf1(A_NODE_DATF1)
				ReDim BackupNode(sel).datf2(MAX_LOAD, A_NODE_DATF2)
				ReDim BackupNode(sel).resf(MAX_LOAD, A_NODE_RESF)
				BackupNode(sel) = Node(i)
			Else
				' 節点を削除すれる場合は関連する部材も削除する
				For j = 0 To nMemb
					' Member ends hold node numbers, not indexes. A member joining two removed
					' nodes is counted twice, which is harmless because nDelMemb only decides
					' whether DeleteMemb runs.
					If Memb(j).dati1(0) = Node(i).dati1(0) Or Memb(j).dati1(1) = Node(i).dati1(0) Then
						Memb(j).dati2(0) = 2
						nDelMemb = nDelMemb + 1
					End If
				Next
			End If
		Next
		' Kept nodes are copied back in their original order, so slot i is reset with InitNodeData
		' before it takes the backup.
		For i = 0 To sel
			InitNodeData(i)
			Node(i) = BackupNode(i)
		Next
		nNode = sel
		InitNodeList()
		If nDelMemb > 0 Then
			DeleteMemb()
			InitMembList()
		End If
		' Compaction shifts node indexes, so each member's end indexes are looked up again by
		' number. Example: nodes 1, 2, 3 sit at indexes 0 to 2; after node 2 is removed, node 3
		' moves to index 1, so a member from 1 to 3 gets dati2(2) = 1.
		For i = 0 To nMemb
			For j = 0 To nNode
				If Memb(i).dati1(0) = Node(j).dati1(0) Then
					Memb(i).dati2(1) = j
				ElseIf Memb(i).dati1(1) = Node(j).dati1(0) Then
					Memb(i).dati2(2) = j
				End If
			Next
		Next
		ClearCanvas()
		picCanvas.Refresh()
		UpdateStatusBar()
		DataChanged += 1
		ErrFlag = -1
	End Sub
	
	Private Sub lnkNodeUndo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkNodeUndo.LinkClicked
		' Undo only works when the last node created is still the newest number and still sits at
		' the end of the array, and, as with deletion, it never removes the only node left.
		If RecentNodeNum <> NodeNum Or Node(nNode).dati1(0) <> NodeNum Or nNode = 0 Then Return
		' nKeep is the last member index that must not touch the node being undone.
		Dim i, nKeep As Integer
		If nMemb >= 0 Then
			nKeep = nMemb
			' If the newest member runs from NodeNum - 1 to NodeNum, it is taken to have been
			' drawn with this node and is dropped with it. Example: nodes 4 and 5 are added with
			' member 4 to 5 last, so undoing node 5 removes that member too, while any other
			' member on node 5 blocks the undo.
			If Memb(nMemb).dati1(1) = NodeNum And Memb(nMemb).dati1(0) = NodeNum - 1 Then nKeep = nMemb - 1
			For i = 0 To nKeep
				If Memb(i).dati1(0) = NodeNum Or Memb(i).dati1(1) = NodeNum Then
					ShowError("この節点に関連付けられた部材があるため操作を続行できません")
					Return
				End If
			Next
			If nKeep < nMemb Then
				nMemb = nKeep
				InitMembList()
			End If
		End If
		' NodeNum is the last number handed out, so the next new node reuses the undone number.
		' Clearing RecentNodeNum makes a second click fail the first test.
		NodeNum -= 1
		RecentNodeNum = 0
		nNode = nNode - 1
		InitNodeList()
		lnkNodeUndo.Enabled = False
		ClearCanvas()
		picCanvas.Refresh()
		UpdateStatusBar()
		DataChanged += 1
		ErrFlag = -1
	End Sub
	
	Private Sub lstNode_DoubleClick(sender As Object, e As System.EventArgs) Handles lstNode.DoubleClick
		' Editing by double-click needs exactly one selected node.
		If GetNodeSelect() <> 1 Then Return
		EditNode1()
	End Sub
	
	Private Sub lstNode_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstNode.SelectedIndexChanged
		' The edit links are only switched on here; clearing the selection does not switch them
		' off.
		If GetNodeSelect() <= 0 Then Return
		picCanvas.Refresh()
		lnkNodeEdit.Enabled = True
		lnkNodeMove.Enabled = True
		lnkNodeDelete.Enabled = True
	End Sub
	
	Private Sub lstMemb_DoubleClick(sender As Object, e As System.EventArgs) Handles lstMemb.DoubleClick
		' Editing by double-click needs exactly one selected member.
		If GetMembSelect() <> 1 Then Return
		EditMemb1()
	End Sub
	
	Private Sub lstMemb_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstMemb.SelectedIndexChanged
		If GetMembSelect() <= 0 Then Return
		picCanvas.Refresh()
		lnkMembEdit.Enabled = True
		lnkMembDivide.Enabled = True
		lnkMembReverse.Enabled = True
		lnkMembDelete.Enabled = True
	End Sub
	
	Private Sub lnkMakeMemb_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMakeMemb.LinkClicked
		MakeMemb(0)
	End Sub
	
	Private Sub lnkMembUndo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMembUndo.LinkClicked
		' RecentMemb is the index of the member made last, and the undo only applies while that
		' member is still the final entry. After the decrement, RecentMemb no longer equals nMemb,
		' so a repeat click does nothing.
		If RecentMemb < 0 Then Return
		If RecentMemb <> nMemb Then Return
		nMemb = nMemb - 1
		InitMembList()
		ClearCanvas()
		picCanvas.Refresh()
		UpdateStatusBar()
		DataChanged += 1
		ErrFlag = -1
	End Sub
	
	Private Sub lnkMembDivide_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMembDivide.LinkClicked
		If GetMembSelect() <> 1 Then
			ShowError("単一の部材を選択してください")
			Return
		End If
		Dim i, ni, nj, iSel As Integer
		Dim xi, yi, xj, yj, xAdd, yAdd, span As Double
		Dim dlg As frmDivideMemb
		' Only the first selected member, found by dati2(0) = 1, is divided.
		iSel = -1
		For i = 0 To nMemb
			If Memb(i).dati2(0) = 1 Then
				iSel = i
				Exit For
			End If
		Next
		If iSel = -1 Then Return
		ni = Memb(iSel).dati1(0)
		nj = Memb(iSel).dati1(1)
		' The coordinates of both ends are found by matching node numbers.
		For i = 0 To nNode
			If Node(i).dati1(0) = ni Then
				xi = Node(i).datf1(0)
				yi = Node(i).datf1(1)
			ElseIf Node(i).dati1(0) = nj Then
				xj = Node(i).datf1(0)
				yj = Node(i).datf1(1)
			End If
		Next
		span = Math.Sqrt((xj - xi) * (xj - xi) + (yj - yi) * (yj - yi))
		dlg = New frmDivideMemb()
		dlg.ni = ni
		dlg.nj = nj
		dlg.span = span
		If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
			' Method 0 splits the member at its midpoint; for example, ends at (0,0) and (6,0)
			' give (3,0). Method 1 places the point dist from the i end, and any other method
			' measures from the j end by calling PosOnLine with the ends swapped.
			If dlg.method = 0 Then
				xAdd = 0.5 * (xi + xj)
				yAdd = 0.5 * (yi + yj)
			Else
				Dim dist As Double = dlg.dist
				If dlg.method = 1 Then
					PosOnLine(xi, yi, xj, yj, dist, xAdd, yAdd)
				Else
					PosOnLine(xj, yj, xi, yi, dist, xAdd, yAdd)
				End If
			End If
			' add node
			MakeOneNode(xAdd, yAdd)
			' The original member now ends at the new node, which MakeOneNode gave the number
			' NodeNum. The new member runs from that node to the old j end and uses the same
			' dati1(4) section number.
			Memb(iSel).dati1(1) = NodeNum
			Memb(iSel).dati2(2) = GetNodeIndex(NodeNum)
			' add memb
			MakeOneMemb(NodeNum, nj, Memb(iSel).dati1(4), 1)
			' The new member copies dati1(2..7) and datf1(5..6) from the original so both halves
			' share its properties.
			For i = 2 To 7
				Memb(nMemb).dati1(i) = Memb(iSel).dati1(i)
			Next
			For i = 5 To 6
				Memb(nMemb).datf1(i) = Memb(iSel).datf1(i)
			Next
			SetNodePos()
			ClearCanvas()
			picCanvas.Refresh()
			Dim bUndo As Boolean = False
			' When bNoQuery is set, the keep-or-cancel question is skipped, and the dialog's
			' checkbox can turn it off for later divisions.
			If bNoQuery = False Then
				Dim dlg1 As New frmQueryDlg()
				If dlg1.ShowDialog = DialogResult.Cancel Then
					bUndo = True
				End If
				bNoQuery = dlg1.chkNoQuery.Checked
				dlg1.Dispose()
			End If
			' The rollback drops the last node and the last member, so it relies on both being
			' appended at the ends of their arrays, and it restores the original j end. Only a
			' kept division counts as a data change.
			If bUndo Then
				nNode = nNode - 1
				NodeNum -= 1
				nMemb = nMemb - 1
				Memb(iSel).dati1(0) = ni
				Memb(iSel).dati1(1) = nj
				Memb(iSel).dati2(2) = GetNodeIndex(nj)
				ClearCanvas()
			Else
				InitNodeList()
				InitMembList()
				DataChanged += 1
				ErrFlag = -1
			End If
			ResetMembSelect()
			UpdateStatusBar()
		End If
		dlg.Dispose()
	End Sub
	
	Private Sub lnkMembReverse_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMembReverse.LinkClicked
		If GetMembSelect() <= 0 Then Return
		If ShowConfirm("選択された部材の始端・終端を反転します。よろしいですか？", 0) <> 1 Then Return
		Dim i, ntmp As Integer
		For i = 0 To nMemb
			' Swapping the end numbers also swaps the cached end indexes, which are fetched again
			' with GetNodeIndex.
			If Memb(i).dati2(0) = 1 Then
				' reverse i <=> j
				ntmp = Memb(i).dati1(0)
				Memb(i).dati1(0) = Memb(i).dati1(1)
				Memb(i).dati1(1) = ntmp
				Memb(i).dati2(1) = GetNodeIndex(Memb(i).dati1(0))
				Memb(i).dati2(2) = GetNodeIndex(Memb(i).dati1(1))
			End If
		Next
		InitMembList()
		' The canvas is redrawn only when member codes are shown.
		If chkMembCode.Checked Then
			ClearCanvas()
			picCanvas.Refresh()
		End If
		ResetMembSelect()
		DataChanged += 1
		ErrFlag = -1
	End Sub
	
	Private Sub lnkMembDelete_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMembDelete.LinkClicked
		' Selected members are marked with 2, the same mark DeleteMemb removes, as when nodes are
		' deleted.
		If GetMembSelect() = 0 Then Return
		If ShowConfirm("選択された部材を削除します。よろしいですか？", 0) <> 1 Then Return
		Dim i As Integer
		For i = 0 To nMemb
			If Memb(i).dati2(0) = 1 Then Memb(i).dati2(0) = 2
		Next
		DeleteMemb()
		InitMembList()
		ClearCanvas()
		picCanvas.Refresh()
		UpdateStatusBar()
		DataChanged += 1
		ErrFlag = -1
	End Sub
	
	Private Sub lnkMembEdit_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMembEdit.LinkClicked
		EditMemb()
	End Sub
	
	Private Sub lnkNodeEdit_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkNodeEdit.LinkClicked
		EditNode()
	End Sub
	
	Private Sub chkNodePos_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkNodePos.CheckedChanged
		ClearCanvas()
		picCanvas.Refresh()
		UpdateStatusBar()
	End Sub
	
	Private Sub chkMembCode_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkMembCode.CheckedChanged
		ClearCanvas()
		picCanvas.Refresh()
	End Sub
	
	Private Sub chkMembName_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkMembName.CheckedChanged
		ClearCanvas()
		picCanvas.Refresh()
	End Sub
	
	''' <summary>
	''' One handler serves all six load item buttons, and each change redraws the canvas.
	''' </summary>
	Private Sub radLoadItem0_CheckedChanged(sender As Object, e As System.EventArgs) Handles radLoadItem3.CheckedChanged, radLoadItem2.CheckedChanged, radLoadItem1.CheckedChanged, radLoadItem0.CheckedChanged, radLoadItem4.CheckedChanged, radLoadItem5.CheckedChanged
		UpdateStatusBar()
		ClearCanvas()
		picCanvas.Refresh()
	End Sub
	
	Private Sub cboCase1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboCase1.SelectedIndexChanged
		ClearCanvas()
		picCanvas.Refresh()
	End Sub
	
	Private Sub radResultItem0_CheckedChanged(sender As Object, e As System.EventArgs) Handles radResultItem4.CheckedChanged, radResultItem3.CheckedChanged, radResultItem2.CheckedChanged, radResultItem1.CheckedChanged, radResultItem0.CheckedChanged
		UpdateStatusBar()
		ClearCanvas()
		picCanvas.Refresh()
	End Sub
	
	Private Sub cboCase2_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboCase2.SelectedIndexChanged
		ClearCanvas()
		picCanvas.Refresh()
	End Sub
	
	Private Sub cboFormat_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboFormat.SelectedIndexChanged
		' ValFormat keeps the combo index as the number format used when values are drawn.
		ValFormat = cboFormat.SelectedIndex
		ClearCanvas()
		picCanvas.Refresh()
	End Sub
	
	Private Sub btnZoomIn_Click(sender As Object, e As System.EventArgs) Handles btnZoomIn.Click
		' nZoom stays within 0 to MAX_ZOOM. Scale, origin and node screen positions are set again
		' before the redraw.
		If nZoom >= MAX_ZOOM Then Return
		nZoom += 1
		SetScale()
		SetOrg()
		SetNodePos()
		ClearCanvas()
		picCanvas.Refresh()
		SetStatus()
	End Sub
	
	Private Sub btnZoomOut_Click(sender As Object, e As System.EventArgs) Handles btnZoomOut.Click
		If nZoom <= 0 Then Return
		nZoom -= 1
		SetScale()
		SetOrg()
		SetNodePos()
		ClearCanvas()
		picCanvas.Refresh()
		SetStatus()
	End Sub
	
	Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
		' The tab index becomes ViewMode: 0 is node editing, 1 is member editing, 2 is data view,
		' and higher values show results.
		ViewMode = TabControl1.SelectedIndex
		ClearCanvas()
		picCanvas.Refresh()
		UpdateStatusBar()
		ResetNodeSelect()
		ResetMembSelect()
		' Clearing the pending node picks and the undo markers, RecentNodeNum = 0 and RecentMemb =
		' -1, stops either undo handler from acting across a tab switch.
		iNodeSel = -1
		jNodeSel = -1
		RecentNodeNum = 0
		RecentMemb = -1
		radLoadItem0.Checked = True
		radResultItem0.Checked = True
		mnuEditNode.Checked = False
		mnuEditMemb.Checked = False
		mnuViewData.Checked = False
		mnuViewResult.Checked = False
		mnuNode.Enabled = False
		mnuMemb.Enabled = False
		mnuLoadCase.Enabled = False
		Select Case ViewMode
			Case 0
				mnuEditNode.Checked = True
				mnuNode.Enabled = True
				mnuLoadCase.Enabled = True
			Case 1
				mnuEditMemb.Checked = True
				mnuMemb.Enabled = True
				mnuLoadCase.Enabled = True
			Case 2
				mnuViewData.Checked = True
			Case Else
				mnuViewResult.Checked = True
				' On the results tab, stale or failed results (ErrFlag not 0) bring up a prompt to
				' run the calculation.
				If ErrFlag <> 0 Then
					ShowInformation("計算を実行してください")
				End If
		End Select
	End Sub

	Private Sub cboMomentCurve_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboMomentCurve.SelectedIndexChanged
		MomentCurve = cboMomentCurve.SelectedIndex
		' Only the display selected by radResultItem2 depends on the curve choice, so only then is
		' the canvas redrawn.
		If radResultItem2.Checked Then
			ClearCanvas()
			picCanvas.Refresh()
		End If
	End Sub

	Private Sub mnuCalc_Click(sender As Object, e As System.EventArgs) Handles mnuCalc.Click
		Dim i, ip, j As Integer

		lvMessage.Items.Clear()
		ShowMessage("処理を開始します", IMG_INFO)

		' Member sections are set before CheckData. A nonzero ErrFlag from the check stops the run
		' before any results are cleared.
		SetMembSection()

		ErrFlag = CheckData()
		If ErrFlag <> 0 Then Exit Sub

		' Results for all three cases are zeroed: node columns 0 to 3 and member columns 0 to 6.
		' This keeps old values from mixing with a failed or partial run.
		For i = 0 To nNode
			For ip = 0 To 2
				For j = 0 To 3
					Node(i).resf(ip, j) = 0.0
				Next
			Next
		Next
		For i = 0 To nMemb
			For ip = 0 To 2
				For j = 0 To 6
					Memb(i).resf(ip, j) = 0.0
				Next
			Next
		Next

		' With no case chosen, a single DoCalc run uses LoadFlag for every case. A return of 0
		' means failure.
		If DispCase < 0 Then
			' Case(0), Case(1), (Case(0) + Case(1))による計6ケース検討
			j = DoCalc(nNode, nMemb, LoadFlag, MAX_LOAD, NodeIndex, MaxNodeNum, nSupBane, 0)
			If j = 0 Then
				ErrFlag = 1
			End If
		Else
			' Case(指定), Case(0 + 1 + 指定)による計2ケース検討
			Dim fac(2, 2) As Integer
			Dim nadd As Integer = 0
			For i = 0 To 2
				For j = 0 To 2
					fac(i, j) = 0
				Next
				' nadd counts the other cases that have LoadFlag(i, 2) > 0. Example: with DispCase
				' = 1, LoadFlag(0, 2) = 3 and LoadFlag(2, 2) = 0, nadd is 1, so a second run
				' follows.
				If i <> DispCase And LoadFlag(i, 2) > 0 Then nadd = nadd + 1
			Next
			' The first run takes only the chosen case, with no loads, as CheckData warns: column 2
			' takes LoadFlag(DispCase, 0), the count of forced displacements, and columns 0 and 1
			' are zero.
			fac(DispCase, 0) = 0
			fac(DispCase, 1) = 0
			fac(DispCase, 2) = LoadFlag(DispCase, 0)
			If DoCalc(nNode, nMemb, fac, MAX_LOAD, NodeIndex, MaxNodeNum, nSupBane, LoadFlag(DispCase, 0)) > 0 Then
				If nadd > 0 Then
					' The second run passes every other case's flags unchanged and zeroes the
					' chosen case's row.
					For i = 0 To 2
						For j = 0 To 2
							If i = DispCase Then
								fac(i, j) = 0
							Else
								fac(i, j) = LoadFlag(i, j)
							End If
						Next
					Next
					If DoCalc(nNode, nMemb, fac, MAX_LOAD, NodeIndex, MaxNodeNum, nSupBane, 0) = 0 Then
						ErrFlag = 1
					End If
				End If
			Else
				ErrFlag = 1
			End If
		End If
		' With LoadSet = 1, case 2 is filled as the sum of cases 0 and 1; for example, 1.5 and 2.0
		' give 3.5. This is skipped when case 2 was the chosen case.
		If ErrFlag = 0 And DispCase <> 2 And LoadSet = 1 Then
			For i = 0 To nNode
				For j = 0 To 3
					Node(i).resf(2, j) = Node(i).resf(0, j) + Node(i).resf(1, j)
				Next
			Next
			For i = 0 To nMemb
				For j = 0 To 6
					Memb(i).resf(2, j) = Memb(i).resf(0, j) + Memb(i).resf(1, j)
				Next
			Next
		End If

		If ErrFlag = 0 Then
			ShowMessage("処理は正常終了しました", IMG_NORMAL)
			' Selecting tab 3 fires TabControl1_SelectedIndexChanged, which redraws. When tab 3 is
			' already shown, only a refresh is needed.
			If TabControl1.SelectedIndex = 3 Then
				picCanvas.Refresh()
			Else
				TabControl1.SelectedIndex = 3
			End If
		Else
			ShowMessage("応力計算時にエラーが発生しました", IMG_ERROR)
		End If

	End Sub

	''' <summary>
	''' The toolbar button and the second menu item run the same calculation.
	''' </summary>
	Private Sub btnCalc_Click(sender As Object, e As System.EventArgs) Handles btnCalc.Click, mnuCalc1.Click
		mnuCalc_Click(sender, e)
	End Sub
	
	Private Sub mnuNew_Click(sender As Object, e As System.EventArgs) Handles mnuNew.Click
		Dim ret As Integer
		If DataChanged > 0 Then
			' ShowConfirm returning 1 saves first, -1 cancels the new file, and any other value
			' goes on without saving.
			ret = ShowConfirm(MSG_SAVE, 1)
			If ret = 1 Then
				mnuSave_Click(sender, e)
			ElseIf ret = -1 Then
				Return
			End If
		End If
		FileNew()
	End Sub
	
	Private Sub mnuName_Click(sender As Object, e As System.EventArgs) Handles mnuName.Click
		' Saving needs at least one member, and nMemb = -1 means there are none.
		If nMemb < 0 Then
			ShowError("部材が一つもありません")
			Return
		End If
		If SaveFileDialog1.ShowDialog = DialogResult.OK Then
			' CurPath, the title and DataChanged change only when DataToXml reports success.
			If DataToXml(SaveFileDialog1.FileName) Then
				CurPath = SaveFileDialog1.FileName
				CurName = GetCurName("")
				SetTitleBar()
				DataChanged = 0
				SetRecentFile(SaveFileDialog1.FileName)
			End If
		End If
	End Sub
	
	Private Sub mnuSave_Click(sender As Object, e As System.EventArgs) Handles mnuSave.Click
		' With no current path, saving falls back to Save As. Otherwise DataToXml gets an empty
		' name rather than a chosen file.
		If CurPath = "" Then
			mnuName_Click(sender, e)
		Else
			If DataToXml("") Then
				SetRecentFile(CurPath)
				DataChanged = 0
			End If
		End If
	End Sub
	
	Private Sub mnuOpen_Click(sender As Object, e As System.EventArgs) Handles mnuOpen.Click
		' The file is picked before the save prompt, and cancelling that prompt drops the open.
		If OpenFileDialog1.ShowDialog = DialogResult.OK Then
			If DataChanged > 0 Then
				Dim ret As Integer = ShowConfirm(MSG_SAVE, 1)
				If ret = 1 Then
					mnuSave_Click(sender, e)
				ElseIf ret = -1 Then
					Return
				End If
			End If
			ShowData(OpenFileDialog1.FileName)
		End If
	End Sub
	
	Private Sub mnuExit_Click(sender As Object, e As System.EventArgs) Handles mnuExit.Click
		Me.Close()
	End Sub
	
	Private Sub btnOpen_Click(sender As Object, e As System.EventArgs) Handles btnOpen.Click
		mnuOpen_Click(sender, e)
	End Sub
	
	Private Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
		mnuSave_Click(sender, e)
	End Sub
	
	Private Sub mnuPreview_Click(sender As Object, e As System.EventArgs) Handles mnuPreview.Click
		Dim i As Integer
		' Print items 7 to 11 need calculated results, so they are blocked while ErrFlag is not 0.
		' Other items print without a calculation.
		If ErrFlag <> 0 Then
			For i = 7 To 11
				If bPrnItem(i) Then
					ShowError("計算を実行してください")
					Return
				End If
			Next
		End If
		' pr_page_count = 1 tells PrintDocument1_PrintPage to start a fresh layout. The same setup
		' steps run before printing in mnuPrint_Click.
		pr_page_count = 1
		SetMembSection()
		SetLoadFlag()
		SortMembNum()
		SetOutline()
		SetPrnContents(LoadFlag, LoadSet, MAX_LOAD, pr_cur_contents, pr_max_contents)
		If CurName = "" Then
			PrintDocument1.DocumentName = TITLE_NONE
		Else
			PrintDocument1.DocumentName = CurName
		End If
		Dim dlg As New frmPreview()
		dlg.PrintPreviewControl1.Document = PrintDocument1
		' Mono's PrintPreviewControl leaves its preview controller on the document, and previews
		' through the document's own controller when that one shows a status dialog, so the
		' preview starts from a plain controller and the printer's is put back afterwards.
		Dim pc As PrintController = PrintDocument1.PrintController
		PrintDocument1.PrintController = New StandardPrintController()
		Dim res As Integer = 0
		' Choosing OK in the preview goes on to the print path, which shows its own printer
		' dialog.
		If dlg.ShowDialog = DialogResult.OK Then res = 1
		PrintDocument1.PrintController = pc
		dlg.Dispose()
		If res > 0 Then
			mnuPrint_Click(sender, e)
		End If
	End Sub
	
	Private Sub mnuPrint_Click(sender As Object, e As System.EventArgs) Handles mnuPrint.Click
		Dim i As Integer
		If ErrFlag <> 0 Then
			For i = 7 To 11
				If bPrnItem(i) Then
					ShowError("計算を実行してください")
					Return
				End If
			Next
		End If
		pr_page_count = 1
		SetMembSection()
		SetLoadFlag()
		SortMembNum()
		SetOutline()
		SetPrnContents(LoadFlag, LoadSet, MAX_LOAD, pr_cur_contents, pr_max_contents)
		' Fresh printer settings are created each time, so a printer chosen earlier is not offered
		' again.
		PrintDialog1.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
		PrintDialog1.Document = PrintDocument1
		If PrintDialog1.ShowDialog = DialogResult.OK Then
			' The page counter is reset again just before Print so that the page handler starts
			' from its first page.
			pr_page_count = 1
			PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
			If CurName = "" Then
				PrintDocument1.DocumentName = TITLE_NONE
			Else
				PrintDocument1.DocumentName = CurName
			End If
			PrintDocument1.Print()
		End If
	End Sub
	
	Private Sub mnuPageSetup_Click(sender As Object, e As System.EventArgs) Handles mnuPageSetup.Click
		' Page setup also starts from new default settings, and only an OK result is applied to
		' the document.
		PageSetupDialog1.PageSettings = New System.Drawing.Printing.PageSettings()
		PageSetupDialog1.Document = PrintDocument1
		If PageSetupDialog1.ShowDialog = DialogResult.OK Then
			PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
		End If
	End Sub
	
	Private Sub mnuPrnStyle_Click(sender As Object, e As System.EventArgs) Handles mnuPrnStyle.Click
		Dim dlg As New frmPrintStyle()
		If dlg.ShowDialog = DialogResult.OK Then
			' job 1 prints and job 2 previews. Any other value just closes the dialog.
			If dlg.job = 1 Then
				mnuPrint_Click(sender, e)
			ElseIf dlg.job = 2 Then
				mnuPreview_Click(sender, e)
			End If
		End If
		dlg.Dispose()
	End Sub

	Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
		' A counter of 0 means the job has finished, so stray page calls are ignored.
		If pr_page_count = 0 Then Return
		' The first page resets max_page and lays out the node positions. Later pages only draw.
		If pr_page_count = 1 Then
			max_page = 0
			PrintInit(e.Graphics, e.PageBounds.Width, e.PageBounds.Height, 0)
			SetPrnNodePos(Outline)
		End If
		' Mono's printer Graphics (libgdiplus) places and sizes text in points whatever the page
		' unit, while lines follow the unit; in points both agree, scaled to the layout's 1/100 inch.
		If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not PrintDocument1.PrintController.IsPreview Then
			e.Graphics.PageUnit = GraphicsUnit.Point
			e.Graphics.Transform = New Drawing2D.Matrix(0.72, 0, 0, 0.72, 0, 0)
		End If
		' PrintControl returns 1 after the last page. Example: a three-page job calls this with
		' counts 1, 2 and 3, then the counter goes back to 0 and max_page ends at 2.
		If PrintControl(e.Graphics) = 1 Then
			pr_page_count = 0
			e.HasMorePages = False
		Else
			pr_page_count += 1
			max_page += 1
			e.HasMorePages = True
		End If
	End Sub

	Private Sub btnPreview_Click(sender As Object, e As System.EventArgs) Handles btnPreview.Click
		mnuPreview_Click(sender, e)
	End Sub

	Private Sub btnPrint_Click(sender As Object, e As System.EventArgs) Handles btnPrint.Click
		mnuPrint_Click(sender, e)
	End Sub

	Private Sub btnPrnStyle_Click(sender As Object, e As System.EventArgs) Handles btnPrnStyle.Click
		mnuPrnStyle_Click(sender, e)
	End Sub

	Private Sub mnuLoadSet_Click(sender As Object, e As System.EventArgs) Handles mnuLoadSet.Click
		Dim dlg As New frmLoadCase()
		dlg.name1 = UserName(0)
		dlg.name2 = UserName(1)
		dlg.name3 = UserName(2)
		dlg.nSet = LoadSet
		If dlg.ShowDialog() = DialogResult.OK Then
			' Renaming a case only marks the data changed. Changing LoadSet also marks results as
			' stale.
			If UserName(0) <> dlg.name1 Or UserName(1) <> dlg.name2 Or _
			UserName(2) <> dlg.name3 Or LoadSet <> dlg.nSet Then
				DataChanged += 1
				If LoadSet <> dlg.nSet Then
					ErrFlag = -1
				End If
			End If
			UserName(0) = dlg.name1
			UserName(1) = dlg.name2
			UserName(2) = dlg.name3
			Dim i As Integer
			For i = 0 To 2
				' A blank name becomes the default label plus its number; for example, the third
				' blank name ends in 3.
				If UserName(i) = "" Then
					UserName(i) = "荷重条件" & CStr(i + 1)
				End If
			Next
			LoadSet = dlg.nSet
			For i = 0 To 2
				' Both case combos show the same three names at the same positions.
				cboCase1.Items(i) = UserName(i)
				cboCase2.Items(i) = UserName(i)
			Next
		End If
		dlg.Dispose()
	End Sub

	Private Sub mnuCleanMatList_Click(sender As Object, e As System.EventArgs) Handles mnuCleanMatList.Click
		' nMatList = -1 means no section list entries.
		If nMatList < 0 Then
			ShowInformation("部材断面リストは登録されていません")
			Return
		End If
		If ShowConfirm("使用されていない部材断面リストを検索して削除します。よろしいですか？", 0) <> 1 Then Return
		Dim i, j As Integer
		Dim nDel As Integer = 0
		Dim nBack() As Integer = New Integer(nMatList) {}
		Dim Backup() As OneMat = Nothing

		' nBack(i) becomes 1 as soon as any member's dati1(4) matches the section number. The Exit
		' For keeps it from going higher.
		For i = 0 To nMatList
			nBack(i) = 0
			For j = 0 To nMemb
				If Memb(j).dati1(4) = MatList(i).num Then
					nBack(i) += 1
					Exit For
				End If
			Next
			If nBack(i) = 0 Then
				nDel += 1
			End If
		Next

		If nDel <> 0 Then
			Dim sel As Integer = -1
			' Used sections move to the front in their original order. Example: sections 10, 20
			' and 30 with only 10 and 30 used leave 10 at index 0 and 30 at index 1. Members refer
			' to sections by number, so they need no update.
			For i = 0 To nMatList
				If nBack(i) > 0 Then
					sel += 1
					ReDim Preserve Backup(sel)
					ReDim Backup(sel).datf(A_MAT_DATF)
					Backup(sel) = MatList(i)
				End If
			Next
			For i = 0 To sel
				InitMatData(i)
				MatList(i) = Backup(i)
			Next
			nMatList = sel
			InitMatList()
			DataChanged += 1
		End If

	End Sub

	Private Sub mnuCleanNode_Click(sender As Object, e As System.EventArgs) Handles mnuCleanNode.Click
		' With a single node there is nothing to renumber, and lists with more than 1000 nodes are
		' refused.
		If nNode = 0 Then Return
		If nNode > 999 Then
			ShowInformation("節点数が多すぎるためこの機能は使えません")
			Return
		End If
		If ShowConfirm("節点番号を座標値の小さい順に振りなおします。よろしいですか？", 0) <> 1 Then Return
		' SortNodeNum renumbers the nodes. The member list is refreshed too because it shows node
		' numbers.
		SortNodeNum()
		InitNodeList()
		InitMembList()
		DataChanged += 1
		ErrFlag = -1
		ClearCanvas()
		picCanvas.Refresh()
	End Sub

	Private Sub mnuAbout_Click(sender As Object, e As System.EventArgs) Handles mnuAbout.Click
		Dim dlg As New frmAbout()
		dlg.ShowDialog()
		dlg.Dispose()
	End Sub

	Private Sub mnuTutrial_Click(sender As Object, e As System.EventArgs) Handles mnuTutrial.Click
		' The tutorial document has to sit in the application folder strApp. It is opened with the
		' system's default handler.
		Dim cmd As String = strApp & "Tutrial2.pdf"
		If Not File.Exists(cmd) Then
			ShowError("Tutrial2.pdf が見つかりません")
			Return
		End If
		Process.Start(cmd)
	End Sub

	Private Sub mnuHelpFile_Click(sender As Object, e As System.EventArgs) Handles mnuHelpFile.Click
		' The manual is a web page, opened with the default handler.
		Dim cmd As String = "https://www.help-site.example/manual/index.html"
		Process.Start(cmd)
	End Sub

	Private Sub mnuUpdate_Click(sender As Object, e As System.EventArgs) Handles mnuUpdate.Click
		' The updater is run only if it exists in the application folder.
		Dim cmd As String = strApp & "wiseupdt.exe"
		If Not File.Exists(cmd) Then
			ShowError("wiseupdt.exe が見つかりません")
			Return
		End If
		Process.Start(cmd)
	End Sub
End Class
