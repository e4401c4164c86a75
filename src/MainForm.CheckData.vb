' Checks the frame model held in the Node and Memb arrays before analysis, and counts node loads,
' member loads and forced displacements per load case into LoadFlag, writing errors and warnings
' to lvMessage. CheckData also builds NodeIndex and stores each member's end-node positions in
' Memb(i).dati2(1) and (2), which the canvas member hit test reads afterwards. The rest of the
' partial class handles form-level tasks: the page-by-page print loop, window and dark-mode
' settings kept under the current-user registry key, the opening dialog with its recent-file menu,
' mouse selection of nodes and members on the canvas, and moving selected nodes with a
' confirm-or-undo step. Node selection is shared through Node(i).dati2(4) = 1, and the drawing
' extent is shared through Outline.
Option Strict Off
Option Explicit On
Imports System.Math
Imports System.IO
Imports Microsoft.Win32
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps a node number (Node(i).dati1(0)) to that node's position in Node. CheckData sizes it to
    ''' MaxNodeNum, so every number in use is a valid index; slots for unused numbers stay 0.
    ''' </summary>
    Private NodeIndex() As Integer
    ''' <summary>
    ''' Largest node number seen in the last CheckData pass. It starts from 0, so node numbers below
    ''' 1 never raise it.
    ''' </summary>
    Private MaxNodeNum As Integer
    ''' <summary>
    ''' pr_cur_contents is the content item PrintControl is printing now; the page loop ends once it
    ''' equals pr_max_contents.
    ''' </summary>
    Private pr_cur_contents As Integer, pr_max_contents As Integer
    Private pathRecent As String
    ''' <summary>
    ''' Counts the code-4 nodes whose spring value passed the check; CheckData resets and recounts
    ''' it on every run.
    ''' </summary>
    Private nSupBane As Integer

    ''' <summary>
    ''' Recomputes LoadFlag without any messages. Column 0 counts node load entries per case, column
    ''' 1 counts loaded members and column 2 holds their sum. Unlike CheckData, it does not skip
    ''' loads in restrained directions or the third case when LoadSet = 1.
    ''' </summary>
    Private Sub SetLoadFlag()

        Dim i, j, k As Integer

        '節点荷重の指定の有無をチェック
        For i = 0 To 2
            ' Every cell is cleared first because the loops below only increment.
            For j = 0 To 2
                LoadFlag(i, j) = 0
            Next
        Next
        For j = 0 To nNode
            For i = 0 To 2
                For k = 0 To 2
                    ' Values of 0.01 or less count as zero. Each nonzero component adds one, so a
                    ' node with two nonzero components in case 0 adds 2 to LoadFlag(0, 0).
                    If Math.Abs(Node(j).datf2(i, k)) > 0.01 Then
                        LoadFlag(i, 0) += 1
                    End If
                Next
            Next
        Next

        '部材荷重の指定の有無をチェック
        For j = 0 To nMemb
            For i = 0 To 2
                Dim wf As Double
                wf = 0
                ' Sums the absolute values of the seven member load values for case i; the member
                ' counts as loaded if the sum is above 0.01.
                For k = 0 To 6
                    wf += Math.Abs(Memb(j).datf2(i, k))
                Next
                ' And binds tighter than Or, so the self-weight term only counts in case
                ' WeightCase. Example: a member with datf1(7) = 1.5, no other loads and WeightCase
                ' = 1 adds one to LoadFlag(1, 1) only. Each member adds at most one per case.
                If wf > 0.01 Or Memb(j).dati1(5 + i) > 0 _
                    Or Memb(j).datf1(7) > 0.01 And i = WeightCase Then
                    LoadFlag(i, 1) += 1
                End If
            Next
        Next

        For i = 0 To 2
            LoadFlag(i, 2) = LoadFlag(i, 0) + LoadFlag(i, 1)
        Next

        ' A nonnegative DispCase marks a forced-displacement case. Its ordinary loads are
        ' discarded and replaced by the number of node directions flagged in dati1(2 + i) whose
        ' amount exceeds 0.01. Column 1 stays zero, so the total equals column 0.
        If DispCase >= 0 Then
            LoadFlag(DispCase, 0) = 0
            LoadFlag(DispCase, 1) = 0
            For j = 0 To nNode
                For i = 0 To 1
                    If Node(j).dati1(2 + i) > 0 And Math.Abs(Node(j).datf1(5 + i)) > 0.01 Then
                        LoadFlag(DispCase, 0) += 1
                    End If
                Next
            Next
            LoadFlag(DispCase, 2) = LoadFlag(DispCase, 0)
        End If
    End Sub

    ''' <summary>
    ''' Returns the number of errors found; 0 means the model can be analysed, and warnings are not
    ''' counted. It also sets node dati2(5), MaxNodeNum, nSupBane, NodeIndex, member dati2(1) and
    ''' (2) and LoadFlag, and it may set LoadSet to 0.
    ''' </summary>
    Private Function CheckData() As Integer
        Dim i, j, k, LoadNum As Integer, ErrHit As Integer, nLoadCase, dire As Integer
        Dim xJ, yJ, xK, yK As Double, StrTemp As String, ldf As Double
        Dim LoadIdx, nWeight As Integer, nSupH, nSupV As Integer, nFreeNode As Integer
        Dim DirStr() As String

        ErrHit = 0
        For i = 0 To 2
            For j = 0 To 2
                LoadFlag(i, j) = 0
            Next
        Next

        ' nMemb is the last index, so -1 means no members. The function returns 1 at once, before
        ' any node checks, leaving LoadFlag at zero.
        If nMemb < 0 Then
            ShowMessage("部材が一つもありません", IMG_ERROR)
            CheckData = 1
            Exit Function
        End If

        nSupH = 0
        nSupV = 0
        MaxNodeNum = 0
        nSupBane = 0
        nFreeNode = 0
        For i = 0 To nNode
            ' dati2(5) will hold the number of member ends at this node. It is cleared here and
            ' filled in the member loop below.
            Node(i).dati2(5) = 0
            ' Codes 1 and 3 restrain both X and Y, and code 2 only Y. nFreeNode counts the nodes whose
            ' code is not 3.
            If Node(i).dati1(1) = 1 Or Node(i).dati1(1) = 3 Then
                nSupH += 1
                nSupV += 1
            ElseIf Node(i).dati1(1) = 2 Then
                nSupV += 1
            End If
            ' The largest node number sets the size of NodeIndex below.
            If Node(i).dati1(0) > MaxNodeNum Then
                MaxNodeNum = Node(i).dati1(0)
            End If
            If Node(i).dati1(1) <> 3 Then
                nFreeNode += 1
            End If

            '節点の拘束されている自由度方向に節点荷重が入力されていないかチェック
            For j = 0 To 2
                ' The three columns of datf2 row j are checked against different support codes.
                ' Column 0 warns for codes 1, 3 and 4, column 1 warns for any code above 0, and
                ' column 2 warns only for code 3. A warned load is not counted. When LoadSet = 1,
                ' loads in the third case (j = 2) are warned about and dropped.
                If Math.Abs(Node(i).datf2(j, 0)) > 0.01 Then
                    If Node(i).dati1(1) = 1 Or Node(i).dati1(1) = 3 Or Node(i).dati1(1) = 4 Then
                        StrTemp = "自由度のない方向に節点荷重が指定されています " _
                            & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                        ShowMessage(StrTemp, IMG_WARNING)
                    ElseIf j = 2 And LoadSet = 1 Then
                        StrTemp = "荷重条件3に指定された節点荷重は無視されます " _
                            & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                        ShowMessage(StrTemp, IMG_WARNING)
                    Else
                        LoadFlag(j, 0) += 1
                    End If
                End If
                If Math.Abs(Node(i).datf2(j, 1)) > 0.01 Then
                    If Node(i).dati1(1) > 0 Then
                        StrTemp = "自由度のない方向に節点荷重が指定されています " _
                            & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                        ShowMessage(StrTemp, IMG_WARNING)
                    ElseIf j = 2 And LoadSet = 1 Then
                        StrTemp = "荷重条件3に指定された節点荷重は無視されます " _
                            & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                        ShowMessage(StrTemp, IMG_WARNING)
                    Else
                        LoadFlag(j, 0) += 1
                    End If
                End If
                If Math.Abs(Node(i).datf2(j, 2)) > 0.01 Then
                    If Node(i).dati1(1) = 3 Then
                        StrTemp = "自由度のない方向に節点荷重が指定されています " _
                            & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                        ShowMessage(StrTemp, IMG_WARNING)
                    ElseIf j = 2 And LoadSet = 1 Then
                        StrTemp = "荷重条件3に指定された節点荷重は無視されます " _
                            & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                        ShowMessage(StrTemp, IMG_WARNING)
                    Else
                        LoadFlag(j, 0) += 1
                    End If
                End If
            Next

            '鉛直バネ支点のバネ値が設定されているかチェック
            If Node(i).dati1(1) = 4 Then
                ' A spring value below 0.001 is treated as missing and is an error; otherwise the
                ' support counts toward nSupBane.
                If Node(i).datf1(4) < 0.001 Then
                    ErrHit += 1
                    StrTemp = "鉛直バネ支点のバネの値が入力されていません " _
                        & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                    ShowMessage(StrTemp, IMG_ERROR)
                Else
                    nSupBane += 1
                End If
            End If

        Next

        ' At least one node with code 1 or 3 is needed for X, and one with code 1, 2 or 3 for Y.
        If nSupH = 0 Then
            ErrHit += 1
            ShowMessage("X方向に関する変位の拘束がありません", IMG_ERROR)
        End If
        If nSupV = 0 Then
            ErrHit += 1
            ShowMessage("Y方向に関する変位の拘束がありません", IMG_ERROR)
        End If
        ' nFreeNode = 0 means every node has code 3.
        If nFreeNode = 0 Then
            ErrHit += 1
            ShowMessage("節点の自由度が一つもありません", IMG_ERROR)
        End If

        ' ReDim gives indices 0 to MaxNodeNum. Example: nodes numbered 1, 5 and 12 give 13 slots,
        ' and NodeIndex(12) receives that node's array position.
        ReDim NodeIndex(MaxNodeNum)
        For i = 0 To nNode
            NodeIndex(Node(i).dati1(0)) = i
        Next

        ' Each member scans every node. Because of the ElseIf, a member whose two ends carry the
        ' same number adds only one to that node.
        For i = 0 To nMemb
            For j = 0 To nNode
                If Memb(i).dati1(0) = Node(j).dati1(0) Then
                    Node(j).dati2(5) += 1
                ElseIf Memb(i).dati1(1) = Node(j).dati1(0) Then
                    Node(j).dati2(5) += 1
                End If
            Next
            ' Because this is an ElseIf chain, only the first missing property is reported per
            ' member. The moment of inertia is only required when dati1(2) or dati1(3) is 0.
            If Memb(i).dati1(4) < 1 Then
                StrTemp = "断面リストが指定されていません " _
                    & "( 部材 " & GetMembMark(Memb(i).dati1(0), Memb(i).dati1(1)) & " )"
                ShowMessage(StrTemp, IMG_ERROR)
                ErrHit += 1
            ElseIf Memb(i).datf1(0) < 0.1 Then
                StrTemp = "ヤング係数が入力されていません " _
                    & "( 部材 " & GetMembMark(Memb(i).dati1(0), Memb(i).dati1(1)) & " )"
                ShowMessage(StrTemp, IMG_ERROR)
                ErrHit += 1
            ElseIf Memb(i).datf1(2) < 0.1 Then
                StrTemp = "断面積が入力されていません " _
                    & "( 部材 " & GetMembMark(Memb(i).dati1(0), Memb(i).dati1(1)) & " )"
                ShowMessage(StrTemp, IMG_ERROR)
                ErrHit += 1
            ElseIf Memb(i).datf1(4) < 0.0001 And (Memb(i).dati1(2) = 0 Or Memb(i).dati1(3) = 0) Then
                StrTemp = "断面2次モーメントが入力されていません " _
                    & "( 部材 " & GetMembMark(Memb(i).dati1(0), Memb(i).dati1(1)) & " )"
                ShowMessage(StrTemp, IMG_ERROR)
                ErrHit += 1
            End If

            ' Stores the array positions of both end nodes; the canvas member hit test reads
            ' these.
            Memb(i).dati2(1) = NodeIndex(Memb(i).dati1(0))
            Memb(i).dati2(2) = NodeIndex(Memb(i).dati1(1))
            xJ = Node(NodeIndex(Memb(i).dati1(0))).datf1(0)
            yJ = Node(NodeIndex(Memb(i).dati1(0))).datf1(1)
            xK = Node(NodeIndex(Memb(i).dati1(1))).datf1(0)
            yK = Node(NodeIndex(Memb(i).dati1(1))).datf1(1)
            '部材軸方向に作用する部材荷重や自重に対するチェック
            For j = 0 To 2
                ldf = 0
                ' dati1(5 + j) is the member's load number for case j. GetLoadIndex turns it into
                ' a LoadList position, and -1 skips the direction check.
                LoadNum = Memb(i).dati1(5 + j)
                For k = 0 To 6
                    ldf += Math.Abs(Memb(i).datf2(j, k))
                Next
                nWeight = 0
                If Memb(i).datf1(7) > 0.01 And j = WeightCase Then
                    nWeight += 1
                End If
                LoadIdx = GetLoadIndex(LoadNum)
                If LoadIdx > -1 Then
                    dire = LoadList(LoadIdx).dir
                    If dire = 2 Or dire = 3 Then '部材に対して全体X方向か全体Y方向に作用
                        ' For directions 2 and 3, a warning is given when the two ends' Y
                        ' coordinates differ by less than 0.1. For directions 0 and 1, the test at
                        ' the next branch warns when the X coordinates differ by less than 0.1.
                        If Math.Abs(yK - yJ) < 0.1 Then
                            StrTemp = "部材荷重の作用方向に誤りがあります " _
                                & "( 部材 " & GetMembMark(Memb(i).dati1(0), Memb(i).dati1(1)) & " )"
                            ShowMessage(StrTemp, IMG_WARNING)
                        End If
                    ElseIf dire = 0 Or dire = 1 Then '部材に対して部材座標X方向か部材座標Y方向に作用
                        If Math.Abs(xK - xJ) < 0.1 Then
                            StrTemp = "部材荷重の作用方向に誤りがあります " _
                                & "( 部材 " & GetMembMark(Memb(i).dati1(0), Memb(i).dati1(1)) & " )"
                            ShowMessage(StrTemp, IMG_WARNING)
                        End If
                    End If
                End If
                ' A member counts for case j if it has load values, a load number or self weight.
                ' The same LoadSet = 1 rule drops the third case.
                If ldf > 0.01 Or LoadNum > 0 Or nWeight > 0 Then
                    If j = 2 And LoadSet = 1 Then
                        StrTemp = "荷重条件3に指定された部材荷重は無視されます " _
                            & "( 部材 " & GetMembMark(Memb(i).dati1(0), Memb(i).dati1(1)) & " )"
                        ShowMessage(StrTemp, IMG_WARNING)
                    Else
                        LoadFlag(j, 1) += 1
                    End If
                End If
            Next
        Next

        '部材に作用していない節点があればチェック
        For i = 0 To nNode
            ' A node that no member end refers to is an error.
            If Node(i).dati2(5) = 0 Then
                StrTemp = "部材に関連づけられない節点があります " _
                    & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                ShowMessage(StrTemp, IMG_ERROR)
                ErrHit += 1
            End If
        Next

        ' nLoadCase is only used to demand at least one load when there is no forced-displacement
        ' case.
        nLoadCase = 0
        For i = 0 To 2
            LoadFlag(i, 2) = LoadFlag(i, 0) + LoadFlag(i, 1)
            If LoadFlag(i, 2) > 0 Then
                nLoadCase += 1
            End If
        Next
        If DispCase < 0 Then
            If nLoadCase = 0 Then
                ShowMessage("荷重が指定されていません", IMG_ERROR)
                ErrHit += 1
            End If
        Else
            ' Loads already counted in the forced-displacement case are reported once and then
            ' discarded.
            If LoadFlag(DispCase, 2) > 0 Then
                ShowMessage("強制変位の荷重条件にあるすべての荷重を無視します", IMG_WARNING)
            End If
            LoadFlag(DispCase, 0) = 0
            LoadFlag(DispCase, 1) = 0
            DirStr = New String() {"X方向", "Y方向"}
            For i = 0 To nNode
                For j = 0 To 1
                    ' dati1(2 + j) flags a forced displacement in X (j = 0) or Y (j = 1). An
                    ' amount in datf1(5 + j) below 0.01 is an error, and each valid one adds to
                    ' the case count.
                    If Node(i).dati1(2 + j) > 0 Then
                        If Math.Abs(Node(i).datf1(5 + j)) < 0.01 Then
                            StrTemp = DirStr(j) & "の強制変位量が指定されていません " _
                                & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                            ShowMessage(StrTemp, IMG_ERROR)
                            ErrHit += 1
                        Else
                            LoadFlag(DispCase, 0) += 1
                        End If
                    End If
                Next
                ' A code-4 node flagged for a Y forced displacement (dati1(3)) is an error.
                If Node(i).dati1(1) = 4 And Node(i).dati1(3) > 0 Then
                    ErrHit += 1
                    StrTemp = "鉛直バネ支点に強制変位を与えることはできません " _
                        & "( 節点番号 " & CStr(Node(i).dati1(0)) & " )"
                    ShowMessage(StrTemp, IMG_ERROR)
                End If
            Next
            If LoadFlag(DispCase, 0) = 0 Then
                ShowMessage("強制変位の荷重条件に強制変位量の指定がありません", IMG_ERROR)
                ErrHit += 1
            Else
                LoadFlag(DispCase, 2) = LoadFlag(DispCase, 0)
                ' When the forced-displacement case is the third case, LoadSet is reset to 0, so
                ' the rule that drops the third case stops applying.
                If DispCase = 2 Then
                    LoadSet = 0
                End If
            End If
        End If

        CheckData = ErrHit
    End Function
    ''' <summary>
    ''' Clears case nLoad: node load row nLoad, plus each member's load number and seven values for
    ''' that case. Node forced-displacement flags dati1(2..4) and amounts datf1(5..6) are cleared on
    ''' every node whatever nLoad is.
    ''' </summary>
    Private Sub DeleteLoad(ByVal nLoad As Integer)

        Dim i, j As Integer
        For i = 0 To nNode
            For j = 2 To 4
                Node(i).dati1(j) = 0
            Next
            For j = 5 To 6
                Node(i).datf1(j) = 0
            Next
            For j = 0 To 2
                Node(i).datf2(nLoad, j) = 0
            Next
        Next
        For i = 0 To nMemb
            Memb(i).dati1(5 + nLoad) = 0
            For j = 0 To 6
                Memb(i).datf2(nLoad, j) = 0
            Next
        Next

    End Sub

    ''' <summary>
    ''' Fills the node bounding box: Outline(0) and (1) are the minimum and maximum X, and (2) and
    ''' (3) the minimum and maximum Y. With no nodes the ±999999 start values remain, leaving each
    ''' minimum above its maximum.
    ''' </summary>
    Private Sub SetOutline()
        Dim i As Integer

        Outline(0) = 999999
        Outline(1) = -999999
        Outline(2) = 999999
        Outline(3) = -999999

        For i = 0 To nNode
            If Node(i).datf1(0) < Outline(0) Then
                Outline(0) = Node(i).datf1(0)
            End If
            If Node(i).datf1(0) > Outline(1) Then
                Outline(1) = Node(i).datf1(0)
            End If
            If Node(i).datf1(1) < Outline(2) Then
                Outline(2) = Node(i).datf1(1)
            End If
            If Node(i).datf1(1) > Outline(3) Then
                Outline(3) = Node(i).datf1(1)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Only the error and warning indices get a label prefix; any other index gets just the leading
    ''' space. nIndex is also used as the list item's image index.
    ''' </summary>
    Private Sub ShowMessage(ByVal msg As String, ByVal nIndex As Integer)
        msg = " " & msg
        If nIndex = IMG_ERROR Then
            msg = " エラー ：" & msg
        ElseIf nIndex = IMG_WARNING Then
            msg = " 警告 ：" & msg
        End If
        lvMessage.Items.Add(msg, nIndex)
    End Sub

    ''' <summary>
    ''' Prints one page and returns 1 when no content items remain, or 0 when another page is
    ''' needed. If PrintData returns anything other than 1, the page ends and pr_cur_contents stays
    ''' unchanged, so the next call resumes that item. If QueryPrint returns False, the page also
    ''' ends with 0, and the next item is already current.
    ''' </summary>
    Private Function PrintControl(ByVal g As Graphics) As Integer
        Dim Ret As Integer, j As Integer, nextitem As Integer
        Dim nResult As Integer

        Ret = 0
        ' Each page starts drawing from the origin.
        cur_x = origin_x
        cur_y = origin_y
        '表紙の出力
        If pr_page_count = 1 Then
            PrintCaption(g)
        End If
        PrintPageNum(g, pr_page_count)
        Do
            nResult = PrintData(g, pr_cur_contents)
            If nResult <> 1 Then
                Exit Do
            End If

            If pr_cur_contents = pr_max_contents Then
                Ret = 1
                Exit Do
            End If

            '印刷する次のデータにスキップし、そこの部分が印刷対象か印刷抑制しているかを判定
            nextitem = -1
            ' Items whose PrnContents entry is 0 are skipped; if none remain after the current
            ' one, printing is finished.
            For j = pr_cur_contents + 1 To pr_max_contents
                If PrnContents(j) <> 0 Then
                    nextitem = j
                    Exit For
                End If
            Next
            If nextitem = -1 Then
                Ret = 1
                Exit Do
            End If
            pr_cur_contents = nextitem
        Loop While QueryPrint(nextitem)
        PrintControl = Ret

    End Function

    ''' <summary>
    ''' Reads the settings under KEY_START, creating the key when it is missing or reading throws.
    ''' When Files is 0, which includes a freshly created key, the recent-file list is cleared and
    ''' its file deleted. PutUserData writes Files = 1, so the list survives later starts.
    ''' </summary>
    Private Sub GetUserData()
        Dim RegKey As Microsoft.Win32.RegistryKey
        Dim Files As Integer

        Files = 0
        Try
            RegKey = Registry.CurrentUser.OpenSubKey(KEY_START, True)
            If RegKey Is Nothing Then
                Registry.CurrentUser.CreateSubKey(KEY_START).Close()
            Else
                dark_mode = CInt(RegKey.GetValue("DarkMode", 0))
                ' A stored Window value of 1 restores the maximized state.
                If CInt(RegKey.GetValue("Window", 0)) = 1 Then
                    Me.WindowState = FormWindowState.Maximized
                End If
                Files = CInt(RegKey.GetValue("Files", 0))
                RegKey.Close()
            End If
        Catch ex As Exception
            Registry.CurrentUser.CreateSubKey(KEY_START).Close()
        End Try
        If Files = 0 AndAlso File.Exists(pathRecent) Then
            RecentList = Nothing
            File.Delete(pathRecent)
        End If
    End Sub
    ''' <summary>
    ''' Writes dark mode, the maximized flag and Files = 1. OpenSubKey returns Nothing for a missing
    ''' key, and the resulting exception is caught, so nothing is written in that case.
    ''' </summary>
    Private Sub PutUserData()
        Dim RegKey As Microsoft.Win32.RegistryKey
        Dim nWindow As Integer
        Try
            RegKey = Registry.CurrentUser.OpenSubKey(KEY_START, True)
            RegKey.SetValue("DarkMode", dark_mode)
            nWindow = 0
            If Me.WindowState = FormWindowState.Maximized Then
                nWindow = 1
            End If
            RegKey.SetValue("Window", nWindow)
            RegKey.SetValue("Files", 1)
            RegKey.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows the opening dialog modally, copies up to five of its recent entries into the menu,
    ''' then acts on job: 1 creates a new model, 2 opens the chosen path, 3 asks for a file. Any
    ''' other job does nothing beyond setting opening.
    ''' </summary>
    Private Sub ShowOpening()
        Dim openfrm As frmOpening = New frmOpening()
        openfrm.ShowDialog()
        Dim i As Integer
        For i = 0 To openfrm.lvRecent.Items.Count - 1
            ' Only five recent menu items exist, so entries from index 5 on are ignored.
            If i > 4 Then Exit For
            Call SetRecentMenu(i, openfrm.lvRecent.Items(i).SubItems(1).Text, openfrm.lvRecent.Items(i).SubItems(2).Text)
        Next
        opening = 1
        Select Case openfrm.job
            Case 1 '新規作成
                Call FileNew()
            Case 2 '最近使ったファイル
                Call ShowData(openfrm.path)
            Case 3 'ファイルを開く
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    Call ShowData(OpenFileDialog1.FileName)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' The caption is item1 followed by item2 in parentheses, for example "frame1 (folder)". An
    ''' index outside 0 to 4 changes nothing.
    ''' </summary>
    Private Sub SetRecentMenu(index As Integer, item1 As String, item2 As String)
        Dim caption As String
        caption = item1 & " (" & item2 & ")"
        Select Case index
            Case 0
                mnuRecent0.Visible = True
                mnuRecent0.Text = caption
            Case 1
                mnuRecent1.Visible = True
                mnuRecent1.Text = caption
            Case 2
                mnuRecent2.Visible = True
                mnuRecent2.Text = caption
            Case 3
                mnuRecent3.Visible = True
                mnuRecent3.Text = caption
            Case 4
                mnuRecent4.Visible = True
                mnuRecent4.Text = caption
        End Select
    End Sub

    ''' <summary>
    ''' Double-clicking the canvas or its scroll panel runs the same handler as the edit menu.
    ''' </summary>
    Private Sub picCanvas_DoubleClick(sender As Object, e As EventArgs) Handles picCanvas.DoubleClick, PanelScroll.DoubleClick
        Call mnuEdit_Click(sender, e)
    End Sub

    'キャンバスを左クリックした時の処理
    Private Sub picCanvas_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles picCanvas.MouseUp

        If ViewMode <= 1 Then '節点表示・部材表示の時
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Half-width of the node hit box around the node's screen position dati2(0) and
                ' (1). With strict comparisons, the box covers 9 by 9 pixels.
                Dim DD As Integer = 5
                Dim xx As Integer = e.X
                Dim yy As Integer = e.Y
                Dim index, idx, mem_i, jx, jy, kx, ky, mem_xmin As Integer, mem_xmax As Integer
                Dim mem_ymin As Integer, mem_ymax As Integer, count1 As Integer
                Dim mem_length As Double, mem_length1 As Double, mem_length2 As Double
                Dim strTemp As String
                ' Nodes are tested first, so a click near a node never selects a member, and the
                ' first node in array order wins.
                For index = 0 To nNode
                    If (Node(index).dati2(0) - DD < xx And xx < Node(index).dati2(0) + DD _
                            And Node(index).dati2(1) - DD < yy And yy < Node(index).dati2(1) + DD) Then

                        '節点選択処理
                        If ViewMode = 0 Then
                            '節点表示の時
                            lstNode.SetSelected(index, True)
                        ElseIf ViewMode = 1 Then
                            '部材表示の時
                            If iNodeSel < 0 Then
                                '最初の節点
                                iNodeSel = index

                                '選択キャンバスをアクティブにする
                                Node(index).dati2(4) = 1
                                ' In member view, the first node clicked is marked with dati2(4) =
                                ' 1 and drawn highlighted. A second click on a different node
                                ' makes a member between the two, while clicking the same node
                                ' again does nothing.
                                picCanvas.Refresh()

                            ElseIf index <> iNodeSel Then
                                '次の節点
                                jNodeSel = index

                                '部材を生成
                                Call MakeMemb(1)

                                '選択キャンバスを初期化
                                Call ResetNodeSelect()

                                ' Both selections return to -1 so the next click starts a new
                                ' pair.
                                iNodeSel = -1
                                jNodeSel = -1
                            End If
                        End If
                        Exit Sub
                    End If
                Next index
                ' Uses the end positions stored by CheckData. Horizontal and vertical members
                ' accept clicks within 2 pixels of the line and strictly between the ends.
                If ViewMode = 1 Then
                    For mem_i = 0 To nMemb
                        jx = Node(Memb(mem_i).dati2(1)).dati2(0)
                        jy = Node(Memb(mem_i).dati2(1)).dati2(1)
                        kx = Node(Memb(mem_i).dati2(2)).dati2(0)
                        ky = Node(Memb(mem_i).dati2(2)).dati2(1)
                        count1 = 0
                        If jy = ky Then
                            If jy - 2 < yy And yy < jy + 2 Then
                                If kx > jx And jx < xx And xx < kx Then
                                    count1 = 1
                                ElseIf jx > kx And kx < xx And xx < jx Then
                                    count1 = 1
                                End If
                            End If
                        ElseIf jx = kx Then
                            If jx - 2 < xx And xx < jx + 2 Then
                                If ky > jy And jy < yy And yy < ky Then
                                    count1 = 1
                                ElseIf jy > ky And ky < yy And yy < jy Then
                                    count1 = 1
                                End If
                            End If
                        Else
                            ' A sloped member needs the click inside its bounding box, and the
                            ' distances to the two ends must add up to the length within 0.1.
                            ' Example: with ends (0,0) and (30,40), a click at (16,20) gives 25.61
                            ' + 24.41, which is off by 0.02 and hits; a click at (18,20) is off by
                            ' 0.23 and misses.
                            If jx < kx Then
                                mem_xmin = jx
                                mem_xmax = kx
                            Else
                                mem_xmin = kx
                                mem_xmax = jx
                            End If
                            If jy < ky Then
                                mem_ymin = jy
                                mem_ymax = ky
                            Else
                                mem_ymin = ky
                                mem_ymax = jy
                            End If
                            If mem_xmin < xx And xx < mem_xmax Then
                                If mem_ymin < yy And yy < mem_ymax Then
                                    mem_length = Sqrt((kx - jx) * (kx - jx) + (ky - jy) * (ky - jy))
                                    mem_length1 = Sqrt((xx - jx) * (xx - jx) + (yy - jy) * (yy - jy))
                                    mem_length2 = Sqrt((xx - kx) * (xx - kx) + (yy - ky) * (yy - ky))
                                    If Abs(mem_length - mem_length1 - mem_length2) < 0.1 Then
                                        count1 = 1
                                    End If
                                End If
                            End If
                        End If
                        ' Selects every list item whose text equals the member mark; Exit For
                        ' stops at the first member hit.
                        If count1 > 0 Then
                            strTemp = GetMembMark(Memb(mem_i).dati1(0), Memb(mem_i).dati1(1))
                            For idx = 0 To lstMemb.Items.Count - 1
                                If lstMemb.Items(idx) = strTemp Then
                                    lstMemb.SetSelected(idx, True)
                                End If
                            Next idx
                            Exit For
                        End If
                    Next mem_i
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' All canvas drawing goes through ReDraw with the paint event's Graphics.
    ''' </summary>
    Private Sub picCanvas_Paint(sender As Object, e As PaintEventArgs) Handles picCanvas.Paint
        Call ReDraw(e.Graphics)
    End Sub

    Private Sub lnkMakeNode_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMakeNode.LinkClicked
        '節点を任意の位置に生成
        Call MakeNode()
    End Sub

    ''' <summary>
    ''' Moves the selected nodes (dati2(4) = 1) by the dialog's offsets. Trial positions are built
    ''' in datf1(2) and (3) for every node, and the move is rejected if any two nodes would
    ''' coincide. Otherwise it is applied and redrawn, then confirmed or undone through frmQueryDlg
    ''' unless bNoQuery is set.
    ''' </summary>
    Private Sub lnkNodeMove_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkNodeMove.LinkClicked
        Dim MoveData As frmMoveNode, moveX, moveY As Double, nx, ny As Integer, qd As frmQueryDlg
        Dim bak_outline() As Double
        Dim bUndo As Boolean = False

        ' Nothing happens unless GetNodeSelect returns a positive value.
        If GetNodeSelect() <= 0 Then
            Exit Sub
        End If
        MoveData = New frmMoveNode()
        If MoveData.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            '移動量の指定がない場合
            MoveData.Dispose()
            Exit Sub
        End If
        moveX = MoveData.MoveX
        moveY = MoveData.MoveY
        For nx = 0 To nNode
            For ny = 0 To 1
                ' Unselected nodes copy their current position, so the overlap test compares every
                ' node at its resulting place.
                Node(nx).datf1(2 + ny) = Node(nx).datf1(ny)
            Next
            If Node(nx).dati2(4) = 1 Then
                Node(nx).datf1(2) += moveX
                Node(nx).datf1(3) += moveY
            End If
        Next
        '移動した節点と他の節点が重なった場合
        '警告メッセージを表示して移動をキャンセルする
        For nx = 0 To nNode
            For ny = 0 To nNode
                If nx = ny Then Continue For
                ' Uses the sum of absolute differences. Example: (5.03, 2.0) against (5.0, 2.05)
                ' gives 0.03 + 0.05 = 0.08, below 0.1, so the move is refused. Every pair is
                ' tested, including pairs of nodes that did not move.
                If Abs(Node(nx).datf1(2) - Node(ny).datf1(2)) + Abs(Node(nx).datf1(3) - Node(ny).datf1(3)) < 0.1 Then
                    Call ShowError("移動先に別の節点が存在するため節点を移動できません")
                    MoveData.Dispose()
                    Exit Sub
                End If
            Next
        Next
        ' Outline is saved because SetOutline overwrites it and an undo must restore the old
        ' extent.
        ReDim bak_outline(3)
        For nx = 0 To 3
            bak_outline(nx) = Outline(nx)
        Next
        For nx = 0 To nNode
            If Node(nx).dati2(4) = 1 Then
                Node(nx).datf1(0) = Node(nx).datf1(2)
                Node(nx).datf1(1) = Node(nx).datf1(3)
            End If
        Next

        ' The bounding box must be updated before SetOrg and SetNodePos recompute screen positions
        ' for the redraw.
        Call SetOutline()
        Call SetOrg()
        Call SetNodePos()
        Call ClearCanvas()
        picCanvas.Refresh()

        bUndo = False
        ' With bNoQuery set, no dialog appears and the move is kept. The checkbox state is read
        ' back after the dialog closes.
        If bNoQuery = False Then
            qd = New frmQueryDlg()
            If qd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                '移動を元に戻す
                bUndo = True
            End If
            bNoQuery = qd.chkNoQuery.Checked
            qd.Dispose()
        End If
        If bUndo Then
            For nx = 0 To nNode
                If Node(nx).dati2(4) = 1 Then
                    ' Undo subtracts the offsets from the applied positions; datf1(2) and (3)
                    ' still hold the moved values.
                    Node(nx).datf1(0) -= moveX
                    Node(nx).datf1(1) -= moveY
                End If
            Next
            For nx = 0 To 3
                Outline(nx) = bak_outline(nx)
            Next
            Call SetOrg()
            Call SetNodePos()
            Call ClearCanvas()
            picCanvas.Refresh()
        Else
            '移動を確定する
            Call ResetNodeSelect()
            DataChanged += 1
            ErrFlag = -1
        End If

        MoveData.Dispose()
    End Sub
End Class
