' Lets the user create, edit, sort and renumber the nodes and members of a structural model kept
' in the form's Node and Memb arrays. Edit dialogs are filled from the first selected item. A
' field is blanked when the other selected items disagree on it. On OK, only the groups the dialog
' reports as changed are written back to every selected item. Every write bumps DataChanged and
' sets ErrFlag to -1. Members refer to nodes both by node number (dati1(0), dati1(1)) and by array
' index (dati2(1), dati2(2)), so the sort and renumber routines must keep the two in step.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty name makes SetTitleBar show TITLE_NONE instead.
    ''' </summary>
    Private CurName As String '// 現在のファイル名
    ''' <summary>
    ''' Set from NodeNum each time MakeNode succeeds.
    ''' </summary>
    Private RecentNodeNum As Integer '// 最後に作成された節点の節点番号
    ''' <summary>
    ''' ClearCanvas paints the canvas with this color.
    ''' </summary>
    Private canvas_color As Color '// 書込画面の色

    '// 複数の節点が選択されている時の節点編集
    Private Sub EditNode2(ByVal nSel As Integer)
        ' A node counts as selected when dati2(4) = 1. nSel is only passed on to the dialog; the
        ' loops below find the selected nodes themselves.
        Dim Dlg As New frmEditNode

        Dim Num As Integer = -1
        Dim n, i, j As Integer
        Dim flag As Integer

        With Dlg
            .nSelect = nSel
            ' nNode is the last index, not a count, so the loop is inclusive. If nothing is
            ' selected, Num stays -1 and the dialog is neither shown nor disposed.
            For n = 0 To nNode
                If Node(n).dati2(4) = 1 Then
                    Num = n
                    Exit For
                End If
            Next n

            If Num >= 0 Then

                ' The support code is in dati1(1). Only code 4 uses the spring value in datf1(4);
                ' the write-back below sets that value to zero for every other code.
                .dati(0) = Node(Num).dati1(1) '// 支持条件
                .dati(1) = Node(Num).dati1(2)
                .dati(2) = Node(Num).dati1(3)
                .dati(3) = Node(Num).dati1(4)
                .bane = Node(Num).datf1(4)
                For i = 0 To 2
                    For j = 0 To 2
                        .datf2(i, j) = Node(Num).datf2(i, j)
                    Next j
                Next i
                ' The forced displacement values datf1(5) and datf1(6) go with the flags
                ' dati1(2..4) loaded just above. The check below treats all five as one group.
                .datf3(0) = Node(Num).datf1(5)
                .datf3(1) = Node(Num).datf1(6) '// 強制変位
                ' Nodes before Num are not selected, so the checks start at Num + 1. The support
                ' differs when a code differs, or when the first code is 4 and a spring value
                ' differs by more than 0.1.
                flag = 0

                '// 選択された節点のうちに条件の異なるものがあるか
                For n = Num + 1 To nNode
                    If Node(n).dati2(4) = 1 Then
                        If Node(n).dati1(1) <> .dati(0) Then
                            flag = 1
                            Exit For
                        ElseIf Node(Num).dati1(1) = 4 Then
                            If Math.Abs(Node(n).datf1(4) - .bane) > 0.1 Then
                                flag = 1
                                Exit For
                            End If
                        End If
                    End If
                Next n
                ' The dialog gets -1 instead of a shared support code and a spring value of zero.
                If flag > 0 Then
                    .dati(0) = -1
                    .bane = 0.0#
                End If

                ' Exit For below leaves only the j loop. Once flag is 1 it stays 1, so the result
                ' is the same, just with extra comparisons.
                flag = 0
                '// 選択された節点のうちに節点荷重の異なるものがあるか調べる
                For n = Num + 1 To nNode
                    If Node(n).dati2(4) = 1 Then
                        For i = 0 To 2
                            For j = 0 To 2
                                If Math.Abs(Node(n).datf2(i, j) - .datf2(i, j)) > 0.1 Then
                                    flag = 1
                                    Exit For
                                End If
                            Next j
                        Next i
                    End If
                Next n
                ' All three columns are compared, but only columns 0 and 1 are cleared. This
                ' matches the write-back, which also copies only those two columns.
                If flag > 0 Then
                    For i = 0 To 2
                        For j = 0 To 1
                            .datf2(i, j) = 0.0#
                        Next j
                    Next i
                End If

                ' Displacement flags must match exactly. Displacement values must agree within
                ' 0.1. Any mismatch blanks the whole displacement group.
                flag = 0
                For n = Num + 1 To nNode
                    If Node(n).dati2(4) = 1 Then
                        For i = 0 To 2
                            If Node(n).dati1(2 + i) <> .dati(1 + i) Then
                                flag = 1
                                Exit For
                            End If
                        Next i
                        For i = 0 To 1
                            If Math.Abs(Node(n).datf1(5 + i) - .datf3(i)) > 0.1 Then
                                flag = 1
                                Exit For
                            End If
                        Next i
                    End If
                Next n
                If flag > 0 Then
                    For i = 0 To 2
                        .dati(1 + i) = 0
                    Next i
                    For i = 0 To 1
                        .datf3(i) = 0.0#
                    Next i
                End If

                ' Each group is applied on its own. Only support changes are counted in flag, so
                ' only they trigger ClearCanvas.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    flag = 0
                    For n = 0 To nNode
                        If Node(n).dati2(4) = 1 Then
                            If .ChangedStat > 0 Then
                                '// 支持条件が変わった
                                Node(n).dati1(1) = .dati(0)
                                If Node(n).dati1(1) = 4 Then
                                    Node(n).datf1(4) = .bane
                                Else
                                    Node(n).datf1(4) = 0.0#
                                End If
                                flag = flag + 1
                                ' DataChanged grows once per node per changed group, so one dialog
                                ' can add many counts.
                                DataChanged += 1 : ErrFlag = -1
                            End If

                            If .ChangedLoad > 0 Then
                                '// 節点荷重
                                For i = 0 To 2
                                    For j = 0 To 1
                                        Node(n).datf2(i, j) = .datf2(i, j)
                                    Next j
                                Next i
                                DataChanged += 1 : ErrFlag = -1
                            End If

                            If .ChangedDisp > 0 Then
                                Node(n).dati1(2) = .dati(1)
                                Node(n).dati1(3) = .dati(2)
                                Node(n).dati1(4) = .dati(3)
                                Node(n).datf1(5) = .datf3(0)
                                Node(n).datf1(6) = .datf3(1)
                                DataChanged += 1 : ErrFlag = -1
                            End If
                        End If
                    Next n
                    If flag > 0 Then
                        ClearCanvas()
                    End If
                End If
                ' Dispose is reached only inside the Num >= 0 branch.
                .Dispose()
            End If
        End With
    End Sub

    '// 部材属性を編集する
    Private Sub EditMemb()
        Dim nSel As Integer

        ' The selection count picks the single-member or multi-member dialog. A count of 0 opens
        ' nothing but still falls through to the reset and refresh.
        nSel = GetMembSelect()

        If nSel = 1 Then
            '// 1本の部材を選択
            EditMemb1()
        ElseIf nSel > 1 Then
            '// 複数の部材を選択
            EditMemb2(nSel)
        End If

        ' The selection is cleared whether the dialog was accepted or cancelled.
        ResetMembSelect() '// 選択解除
        picCanvas.Refresh()
    End Sub

    '// 部材を1本選択されている時の部材編集
    Private Sub EditMemb1()
        ' A member counts as selected when dati2(0) = 1. Only the first selected member is edited.
        Dim Dlg As New frmEditMemb
        Dim Num As Integer = -1

        With Dlg
            .nSelect = 1
            For n As Integer = 0 To nMemb
                If Memb(n).dati2(0) = 1 Then
                    Num = n
                    Exit For
                End If
            Next n
            If Num >= 0 Then
                '// 選択された部材が見つかった
                For i As Integer = 0 To 1
                    ' dati1(2) and dati1(3) are the start-end and finish-end pin flags. They pair
                    ' with the values in datf1(5) and datf1(6), which are written back together.
                    .dati(i) = Memb(Num).dati1(2 + i)
                Next i
                ' Materials are stored by number but shown by list position plus one. On
                ' write-back, position p > 0 stores MatList(p - 1).num, so p = 3 stores
                ' MatList(2).num. Any p of zero or less stores 0.
                .dati(2) = GetMatIndex(Memb(Num).dati1(4)) + 1
                For i As Integer = 0 To 2
                    ' There are three load-case slots, dati1(5..7), mapped through LoadList in the
                    ' same way as the material.
                    .dati(3 + i) = GetLoadIndex(Memb(Num).dati1(5 + i)) + 1
                Next i
                For i As Integer = 0 To 1
                    .datf1(i) = Memb(Num).datf1(5 + i)
                Next i
                .datf1(2) = Memb(Num).datf1(7)
                ' Each load slot i has seven values in datf2(i, 0..6).
                For i As Integer = 0 To 2
                    For j As Integer = 0 To 6
                        .datf2(i, j) = Memb(Num).datf2(i, j)
                    Next j
                Next i

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Pin changes always redraw. Load changes redraw only when ViewMode = 1.
                    ' Material and self-weight changes never clear the canvas.
                    Dim view_flag As Integer = 0 '// 再描画指示用変数

                    '// ピン変更をチェック
                    If .ChangedPin > 0 Then
                        For i As Integer = 0 To 1
                            Memb(Num).dati1(2 + i) = .dati(i)
                            Memb(Num).datf1(5 + i) = .datf1(i)
                        Next i
                        view_flag += 1
                        DataChanged += 1 : ErrFlag = -1
                    End If

                    '// 材料変更をチェック
                    If .ChangedMat > 0 Then
                        ' The continuation line makes this a single-line If with its Else on the
                        ' next line.
                        If .dati(2) > 0 Then Memb(Num).dati1(4) = MatList(.dati(2) - 1).num _
                        Else Memb(Num).dati1(4) = 0
                        DataChanged += 1 : ErrFlag = -1
                    End If

                    '// 荷重ケースの変更をチェック
                    If .ChangedLoad > 0 Then
                        For i As Integer = 0 To 2
                            ' The slot number and its seven values are written together for all
                            ' three slots whenever any load change is reported.
                            If .dati(3 + i) > 0 Then Memb(Num).dati1(5 + i) = LoadList(.dati(3 + i) - 1).num _
                            Else Memb(Num).dati1(5 + i) = 0
                            For j As Integer = 0 To 6
                                Memb(Num).datf2(i, j) = .datf2(i, j)
                            Next j
                        Next i
                        If ViewMode = 1 Then view_flag += 1
                        DataChanged += 1 : ErrFlag = -1
                    End If

                    '// 自重を変えた
                    If .ChangedWeight > 0 Then
                        Memb(Num).datf1(7) = .datf1(2)
                        DataChanged += 1 : ErrFlag = -1
                    End If

                    If view_flag > 0 Then
                        '// 再描画を指示する内容がある
                        ClearCanvas()
                    End If
                End If
                .Dispose()
            End If
        End With
    End Sub

    '// 複数の部材が選択されている時の部材編集
    Private Sub EditMemb2(ByVal nSel As Integer)
        ' Follows the same seed, compare and blank, then write-back scheme as EditMemb1, applied
        ' to every member with dati2(0) = 1.
        Dim Dlg As New frmEditMemb
        Dim Num As Integer = -1
        Dim n, i, j, flag As Integer

        With Dlg
            .nSelect = nSel

            For n = 0 To nMemb
                If Memb(n).dati2(0) = 1 Then
                    Num = n
                    Exit For
                End If
            Next n

            If Num >= 0 Then
                For i = 0 To 1
                    .dati(i) = Memb(Num).dati1(2 + i)
                Next i
                .dati(2) = GetMatIndex(Memb(Num).dati1(4)) + 1
                For i = 0 To 2
                    .dati(3 + i) = GetLoadIndex(Memb(Num).dati1(5 + i)) + 1
                Next i

                For i = 0 To 1
                    .datf1(i) = Memb(Num).datf1(5 + i)
                Next i
                .datf1(2) = Memb(Num).datf1(7)

                For i = 0 To 2
                    For j = 0 To 6
                        .datf2(i, j) = Memb(Num).datf2(i, j)
                    Next j
                Next i

                flag = 0

                '// 始端，終端の異なるものが選択されている
                For n = Num + 1 To nMemb
                    If Memb(n).dati2(0) = 1 Then
                        If Memb(n).dati1(2) <> .dati(0) Or _
                           Memb(n).dati1(3) <> .dati(1) Then
                            flag = 1
                            Exit For
                        End If
                    End If
                    ' The pin value for each end is zeroed on its own when it differs by more than
                    ' 0.1. This does not depend on flag.
                    For i = 0 To 1
                        If Memb(n).dati2(0) = 1 And Math.Abs(Memb(n).datf1(5 + i) - .datf1(i)) > 0.1 Then
                            .datf1(i) = 0.0#
                        End If
                    Next i
                Next n
                ' Both ends get -1 together, even if only one end differed.
                If flag > 0 Then
                    For i = 0 To 1
                        .dati(i) = -1
                    Next i
                End If
                flag = 0

                '// 材料の異なるものが選択されている
                For n = Num + 1 To nMemb
                    If Memb(n).dati2(0) = 1 Then
                        ' Materials are compared by list position, the same form the dialog was
                        ' given.
                        If GetMatIndex(Memb(n).dati1(4)) + 1 <> .dati(2) Then
                            flag = 1
                            Exit For
                        End If
                    End If
                Next n
                If flag > 0 Then .dati(2) = -1

                flag = 0

                '// 荷重ケースが異なるものが選択されている
                For n = Num + 1 To nMemb
                    If Memb(n).dati2(0) = 1 Then
                        For i = 0 To 2
                            ' Exit For leaves only the i loop. The outcome is the same, because
                            ' flag stays 1.
                            If GetLoadIndex(Memb(n).dati1(5 + i)) + 1 <> .dati(3 + i) Then
                                flag = 1
                                Exit For
                            End If
                        Next i
                    End If
                Next n
                ' If any slot differs on any member, all three slots are blanked.
                If flag > 0 Then
                    For i = 0 To 2
                        .dati(3 + i) = -1
                    Next i
                End If

                '// 荷重値が異なる
                flag = 0
                For n = Num + 1 To nMemb
                    If Memb(n).dati2(0) = 1 Then
                        For i = 0 To 2
                            For j = 0 To 6
                                ' All 21 load values must agree within 0.1. Otherwise the whole
                                ' table is zeroed.
                                If System.Math.Abs(Memb(n).datf2(i, j) - .datf2(i, j)) > 0.1 Then
                                    flag = 1
                                    Exit For
                                End If
                            Next j
                        Next i
                    End If
                Next n
                If flag > 0 Then
                    For i = 0 To 2
                        For j = 0 To 6
                            .datf2(i, j) = 0.0#
                        Next j
                    Next i
                End If

                ' flag counts pin changes, and load changes only in ViewMode 1. This gives the
                ' same redraw rule as the single-member edit.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    flag = 0

                    For n = 0 To nMemb
                        If Memb(n).dati2(0) = 1 Then

                            If .ChangedPin > 0 Then
                                '// ピンが変わった
                                For i = 0 To 1
                                    Memb(n).dati1(2 + i) = .dati(i)
                                    Memb(n).datf1(5 + i) = .datf1(i)
                                Next i
                                flag += 1
                                DataChanged += 1 : ErrFlag = -1
                            End If

                            If .ChangedMat > 0 Then
                                '// 材料が変わった
                                If .dati(2) > 0 Then
                                    Memb(n).dati1(4) = MatList(.dati(2) - 1).num
                                Else
                                    Memb(n).dati1(4) = 0
                                End If
                                DataChanged += 1 : ErrFlag = -1
                            End If

                            If .ChangedLoad > 0 Then
                                '// 荷重ケースが変わった
                                For i = 0 To 2
                                    If .dati(3 + i) > 0 Then
                                        Memb(n).dati1(5 + i) = LoadList(.dati(3 + i) - 1).num
                                    Else
                                        Memb(n).dati1(5 + i) = 0
                                    End If
                                    For j = 0 To 6
                                        Memb(n).datf2(i, j) = .datf2(i, j)
                                    Next j
                                Next i
                                If ViewMode = 1 Then flag += 1
                                DataChanged += 1 : ErrFlag = -1
                            End If

                            If .ChangedWeight > 0 Then
                                '// 自重が変わった
                                Memb(n).datf1(7) = .datf1(2)
                                DataChanged += 1 : ErrFlag = -1
                            End If

                        End If
                    Next n
                    If flag > 0 Then
                        ClearCanvas()
                    End If
                End If
                .Dispose()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws through a temporary Graphics from CreateGraphics. The clear is immediate and lasts
    ''' only until the canvas next repaints.
    ''' </summary>
    Private Sub ClearCanvas()
        With picCanvas.CreateGraphics
            .Clear(canvas_color)
            .Dispose()
        End With
    End Sub

    '// ファイル名に応じてタイトルバーを設定
    Private Sub SetTitleBar()
        If CurName = "" Then Me.Text = TITLE_NONE & " - " & JOB_NAME _
        Else Me.Text = CurName & " - " & JOB_NAME
    End Sub

    '// 節点番号で並び替え
    Private Sub SortNodeNum()
        ' Sorts nodes by position, renumbers them by their new index, then repoints every member
        ' at its nodes by both number and index.
        Dim strNum(nNode) As String
        Dim NewNode() As OneNode = Nothing
        Dim i, j, nnum, xnum, ynum As Integer

        For i = 0 To nNode

            ' MakeNode keeps coordinates within ±99999, so ten times a coordinate shifted by 99999
            ' is not negative and fits the seven-digit field.
            xnum = CType(10.0# * (Node(i).datf1(0) + 99999), Integer)
            ynum = CType(10.0# * (Node(i).datf1(1) + 99999), Integer)

            ' The key is "1", shifted Y×10 in seven digits, shifted X×10 in seven digits, then the
            ' array index in three digits. Sorting it orders nodes by Y, then by X, and equal
            ' positions keep their index order. Example: index 2 at X=150.0, Y=30.5 gives
            ' "110002951001490002".
            strNum(i) = "1" & ynum.ToString("0000000") _
            & xnum.ToString("0000000") _
            & i.ToString("000")

            ' Each NewNode entry gets sized arrays before the Node record is assigned into it.
            ReDim Preserve NewNode(i)
            ReDim NewNode(i).dati1(A_NODE_DATI1)
            ReDim NewNode(i).dati2(A_NODE_DATI2)
            ReDim NewNode(i).datf1(A_NODE_DATF1)
            ReDim NewNode(i).datf2(MAX_LOAD, A_NODE_DATF2)
            ReDim NewNode(i).resf(MAX_LOAD, A_NODE_RESF)

            NewNode(i) = Node(i)
            ' Stores the node number from before the sort so that members, which still hold old
            ' numbers, can be matched afterwards.
            NewNode(i).dati2(5) = NewNode(i).dati1(0)
        Next i

        ' Every key has the same length and only digits, so string order equals numeric order.
        Array.Sort(strNum)
        For i = 0 To nNode
            ' The last three digits give the index the node had before the sort.
            nnum = CType(Strings.Right(strNum(i), 3), Integer)
            Node(i) = NewNode(nnum)
            ' Node numbers become position plus one, so the first node after sorting is number 1.
            Node(i).dati1(0) = i + 1
        Next i
        For i = 0 To nMemb
            For j = 0 To nNode
                ' The member's end still holds the old number here. A match replaces it with the
                ' new number and caches the node's new index in dati2(1).
                If Node(j).dati2(5) = Memb(i).dati1(0) Then
                    Memb(i).dati1(0) = Node(j).dati1(0)
                    Memb(i).dati2(1) = j
                    Exit For
                End If
            Next j
            For j = 0 To nNode
                ' Same as above for the finishing end, with the index cached in dati2(2).
                If Node(j).dati2(5) = Memb(i).dati1(1) Then
                    Memb(i).dati1(1) = Node(j).dati1(0)
                    Memb(i).dati2(2) = j
                    Exit For
                End If
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Orders members by start node number, then end node number, with ties kept in index order.
    ''' For example, index 5 joining nodes 12 and 7 gives the key "1001200070005". Nothing is done
    ''' when either last index exceeds 9999.
    ''' </summary>
    Private Sub SortMembNum()
        Dim strNum(nMemb) As String
        Dim NewMemb() As OneMemb = Nothing
        Dim i, nnum As Integer

        If nNode > 9999 Or nMemb > 9999 Then Exit Sub
        For i = 0 To nMemb
            strNum(i) = "1" & Memb(i).dati1(0).ToString("0000") _
            & Memb(i).dati1(1).ToString("0000") _
            & i.ToString("0000")
            ReDim Preserve NewMemb(i)
            ReDim NewMemb(i).dati1(A_MEMB_DATI1)
            ReDim NewMemb(i).dati2(A_MEMB_DATI2)
            ReDim NewMemb(i).datf1(A_MEMB_DATF1)
            ReDim NewMemb(i).datf2(MAX_LOAD, A_MEMB_DATF2)
            ReDim NewMemb(i).resf(MAX_LOAD, A_MEMB_RESF)
            ' Each whole record moves, so cached node indices travel with their member.
            NewMemb(i) = Memb(i)
        Next i

        Array.Sort(strNum)
        For i = 0 To nMemb
            ' The last four digits give the member's index before the sort.
            nnum = CType(Strings.Right(strNum(i), 4), Integer)
            Memb(i) = NewMemb(nnum)
        Next i
    End Sub

    '// 節点番号の重複を除去
    Private Function CleanNodeNum() As Integer
        Dim i As Integer
        Dim count As Integer = 0

        For i = 0 To nNode
            If Node(i).dati1(0) <> i + 1 Then
                Node(i).dati1(0) = i + 1
                count += 1
            End If
        Next i

        If count > 0 Then
            For i = 0 To nMemb
                ' Member ends are rebuilt from the cached indices dati2(1) and dati2(2), so those
                ' must be current before this call.
                Memb(i).dati1(0) = Node(Memb(i).dati2(1)).dati1(0)
                Memb(i).dati1(1) = Node(Memb(i).dati2(2)).dati1(0)
            Next i
        End If

        Return count
    End Function

    Private Sub MakeNode()
        Dim x, y As Double
        Dim n As Integer

        x = StrToFloat(txtPosX.Text)
        y = StrToFloat(txtPosY.Text)
        ' The ±99999 limit keeps ten times a shifted coordinate within the seven digits that
        ' SortNodeNum uses.
        If x > 99999 Or y > 99999 Or x < -99999 Or y < -99999 Then
            ShowError("入力値に誤りがあります")
            Exit Sub
        End If
        ' The duplicate test uses the sum of the X and Y gaps. For example, (100, 0) against a new
        ' (100.05, 0.04) gives 0.09 and is rejected.
        For n = 0 To nNode
            If Math.Abs(Node(n).datf1(0) - x) +
            Math.Abs(Node(n).datf1(1) - y) < 0.1 Then
                ShowError("この位置には別の節点が存在します")
                txtPosX.Focus()
                Exit Sub
            End If
        Next n
        Call MakeOneNode(x, y)
        Call SetOutline()
        ' A positive result from SetOrg clears the canvas before the node positions and the list
        ' are rebuilt.
        If SetOrg() > 0 Then ClearCanvas()
        Call SetNodePos()
        Call InitNodeList()
        ' Records NodeNum for node undo.
        RecentNodeNum = NodeNum
        lnkNodeUndo.Enabled = True

        If chkAutoMemb.Checked = True Then
            ' A member is added automatically only when the node before the new one carries number
            ' NodeNum - 1. It joins that node to the new node at index nNode.
            If Node(nNode - 1).dati1(0) = NodeNum - 1 Then
                Call MakeOneMemb(Node(nNode - 1).dati1(0), _
                 Node(nNode).dati1(0), -1, 0)
                Call InitMembList()
                ' An automatic member turns member undo off, and RecentMemb is set to -1.
                lnkMembUndo.Enabled = False
                RecentMemb = -1
            End If
        End If

        picCanvas.Refresh()
        Call UpdateStatusBar()
        DataChanged += 1 : ErrFlag = -1

        txtPosX.Focus()
    End Sub

    Private Sub MakeMemb(Optional ByVal method As Integer = 0)
        Dim iNode, jNode As Integer

        ' Method 0 reads node numbers from the combo box text. Any other method uses the picked
        ' node indices iNodeSel and jNodeSel and converts them to numbers.
        If method = 0 Then
            iNode = CType(cboNode1.Text, Integer)
            jNode = CType(cboNode2.Text, Integer)
        Else
            iNode = Node(iNodeSel).dati1(0)
            jNode = Node(jNodeSel).dati1(0)
        End If

        '// 始端 = 終端ならエラー
        If iNode = jNode Then
            ShowError("始端と終端が同じ節点になっています")
            Exit Sub
        End If

        '// 同じ部材が既にあればエラー
        For n As Integer = 0 To nMemb
            ' A member between the same two nodes is rejected whichever way round it runs.
            If (Memb(n).dati1(0) = iNode And Memb(n).dati1(1) = jNode) Or
            (Memb(n).dati1(0) = jNode And Memb(n).dati1(1) = iNode) Then
                ShowError("既存の部材があります")
                Exit Sub
            End If
        Next n

        ' The material argument is the combo box position minus one.
        Call MakeOneMemb(iNode, jNode, cboMatList.SelectedIndex - 1, 0)
        lstMemb.Items.Add(GetMembMark(iNode, jNode))
        picCanvas.Refresh()
        Call UpdateStatusBar()
        DataChanged += 1 : ErrFlag = -1
        ' Records nMemb for member undo.
        RecentMemb = nMemb
        lnkMembUndo.Enabled = True
    End Sub

    '// 荷重ケースコンボボックスの内容を更新
    Private Sub UpdateLoadCase()
        ' Clearing Items resets the selection, so both indices are saved first and restored after
        ' the three load-case names are added again.
        Dim sel1 As Integer = cboCase1.SelectedIndex
        Dim sel2 As Integer = cboCase2.SelectedIndex
        cboCase1.Items.Clear()
        cboCase2.Items.Clear()
        For i As Integer = 0 To 2
            cboCase1.Items.Add(UserName(i))
            cboCase2.Items.Add(UserName(i))
        Next i
        cboCase1.SelectedIndex = sel1
        cboCase2.SelectedIndex = sel2
    End Sub

    '// ステータスバーの表示内容を更新
    Private Sub UpdateStatusBar()
        Dim msg As String = " "

        Dim sNode As String = "節点数 "
        Dim sMemb As String = "部材数 "

        ' ViewMode 1 and any other mode not listed leave msg as a single space.
        Select Case ViewMode
            Case 0
                '// 節点座標計画
                If chkNodePos.Checked Then
                    msg = "節点座標 (cm) 上 : X , 下 : Y"
                End If
            Case 2
                '// 荷重図
                If radLoadItem1.Checked Then
                    '// 節点荷重図
                    msg = "節点荷重 (kN, kN･m)"
                ElseIf radLoadItem2.Checked Then
                    '//部材荷重図
                    msg = "部材荷重リストの名称"
                ElseIf radLoadItem3.Checked Then
                    '// 固定端モーメント図
                    msg = "部材の固定端モーメント (kN･m)"
                ElseIf radLoadItem4.Checked Then
                    '// 強制変位図
                    msg = "強制変位量 (mm)"
                ElseIf radLoadItem5.Checked Then
                    '// 部材自重図
                    msg = "部材自重 (kN/m)"
                End If
            Case 3
                '// 結果図
                If radResultItem1.Checked Then
                    '// 節点変位
                    msg = "節点変位 (mm) 上 : X方向 , 下 : Y方向"
                ElseIf radResultItem2.Checked Then
                    '// 曲げモーメント図
                    msg = "部材端及び中央部の曲げモーメント (kN･m)"
                ElseIf radResultItem3.Checked Then
                    '// せん断力図
                    msg = "部材端のせん断力 (kN)"
                ElseIf radResultItem4.Checked Then
                    '// 軸力図
                    msg = "部材端の軸力 (kN) 及び支点反力 (kN)"
                End If
        End Select

        ' nNode and nMemb are last indices, so nNode = 9 shows 10 nodes.
        sNode = sNode & (nNode + 1).ToString
        sMemb = sMemb & (nMemb + 1).ToString

        StatusLabel1.Text = " " & msg & " "
        StatusLabel2.Text = " " & sNode & " "
        StatusLabel3.Text = " " & sMemb & " "
    End Sub

End Class
