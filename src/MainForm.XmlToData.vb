' Reads a frame model saved as XML into the form's shared arrays of nodes, members, section
' records and load definitions, together with display and print settings. It also rebuilds the
' form after a load or a new file. XmlToData streams the file and keeps a small state of the
' current block (nKind), record indices, load case, load number and parameter, so each text value
' is stored in the right slot. ShowData runs it and refreshes lists, view and status only when it
' returns 1. SaveLoadType writes load entries in the shape that XmlToData and GetParamIndex read
' back.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '----- for XML -----

    '----- for DEFAULT -----

    Private Function XmlToData(ByVal aPath As String) As Integer
        Dim curTag As String = ""
        Dim tagChar As String = ""
        Dim nKind As Integer
        ' Record indices start at -1 so the first opening tag increments them to 0. At the end
        ' they hold the last used index, not a count.
        Dim nCurLoadCase As Integer = -1
        Dim nCurNode As Integer = -1
        Dim nCurMemb As Integer = -1
        Dim nCurMatList As Integer = -1
        Dim nCurLoadList As Integer = -1
        ' nCurLoad and nCurParam are 1-based, and 0 means none is open. They are only reset by end
        ' tags, so their starting value comes from the Integer default.
        Dim nCurLoad As Integer
        Dim nParam As Integer
        Dim nCurLoadType As Integer
        Dim nCurParam As Integer
        Dim i As Integer
        ' The position in ValSet is the column of Memb.datf2 for the current load case. For
        ' example "iQ" is index 3, so it goes to datf2(case, 3).
        Dim ValSet() As String = {"iC", "jC", "M0", "iQ", "jQ", "iN", "jN"}
        Dim nUnit As Integer

        ' These defaults are set before parsing, so a file that omits a setting keeps them. nUnit
        ' stays 1 unless LengthUnit is read, and only 0 triggers position scaling after the loop.
        nUnit = 1
        nZoom = 2
        DataChanged = 0
        ErrFlag = -1
        ValFormat = 1
        MomentCurve = 2
        LoadSet = 0
        DispCase = -1
        WeightCase = 0
        pr_scale = 100

        For i = 0 To 3
            UserName(i) = DEF_USER_NAME(i)
        Next
        ' All print flags are cleared here, so only the numbers listed in PrintItem and PrintLoad
        ' end up True.
        For i = 0 To MAX_PRN_ITEM
            bPrnItem(i) = False
        Next
        For i = 0 To 2
            bPrnLoad(i) = False
        Next

        Dim xmlr As System.Xml.XmlTextReader = Nothing
        Try
            xmlr = New System.Xml.XmlTextReader(aPath)
            ' With no resolver, the reader does not fetch external resources such as DTDs
            ' referenced by the file.
            xmlr.XmlResolver = Nothing
            Do While (xmlr.Read())
                If xmlr.NodeType = Xml.XmlNodeType.Element Then
                    ' curTag is kept after the start tag so that the next Text node can be routed
                    ' by the element it belongs to.
                    curTag = xmlr.Name
                    Select Case curTag
                        Case tagNode
                            nKind = 1
                            nCurNode += 1
                            InitNodeData(nCurNode)
                            ' Starting a new node or member forgets the previous load case. Force
                            ' and member values are then ignored until a LoadCase element sets the
                            ' row again.
                            nCurLoadCase = -1
                        Case tagMemb
                            nKind = 2
                            nCurMemb += 1
                            InitMembData(nCurMemb)
                            nCurLoadCase = -1
                        Case tagMatList
                            nKind = 3
                            nCurMatList += 1
                            InitMatData(nCurMatList)
                            ' MatList and LoadList keep their file ID in num, separately from
                            ' their array position.
                            MatList(nCurMatList).num = GetIntAttr(xmlr, "ID")
                        Case tagLoadList
                            nKind = 4
                            nCurLoadList += 1
                            InitLoadData(nCurLoadList)
                            LoadList(nCurLoadList).num = GetIntAttr(xmlr, "ID")
                        Case tagLoadCase
                            nParam = GetIntAttr(xmlr, "ID")
                            ' The LoadCase ID is 1-based: ID=2 selects row 1 of datf2. An ID of 0
                            ' or less leaves nCurLoadCase as it was, normally -1 after the
                            ' previous LoadCase end tag.
                            If nParam > 0 Then nCurLoadCase = nParam - 1
                        Case "Support"
                            If nKind = 1 And nCurNode > -1 Then
                                ' The Support element carries two values: the Value attribute goes
                                ' to datf1(4) here, and its text goes to dati1(1) in the Text
                                ' branch below.
                                Node(nCurNode).datf1(4) = GetFloatAttr(xmlr, "Value")
                            End If
                        Case "iCondition_y"
                            If nKind = 2 And nCurMemb > -1 Then
                                Memb(nCurMemb).datf1(5) = GetFloatAttr(xmlr, "Value")
                            End If
                        Case "jCondition_y"
                            If nKind = 2 And nCurMemb > -1 Then
                                Memb(nCurMemb).datf1(6) = GetFloatAttr(xmlr, "Value")
                            End If
                        Case "PLoad"
                            If nKind = 4 And nCurLoadList > -1 Then
                                LoadList(nCurLoadList).nload = GetIntAttr(xmlr, "n")
                            End If
                        Case tagLoad
                            ' The Num attribute picks the 1-based row of dati1 and datf1 in the
                            ' current load list that the following LoadName and Val elements fill.
                            If nKind = 4 Then nCurLoad = GetIntAttr(xmlr, "Num")
                        Case tagLoadName
                            If nKind = 4 And nCurLoadList > -1 And nCurLoad > 0 Then
                                LoadList(nCurLoadList).dati1(nCurLoad - 1, 0) = GetIntAttr(xmlr, "ID")
                                LoadList(nCurLoadList).dati1(nCurLoad - 1, 1) = GetIntAttr(xmlr, "Status")
                                ' The load type is kept so a later Val without a numeric ID can be
                                ' matched by parameter name.
                                nCurLoadType = LoadList(nCurLoadList).dati1(nCurLoad - 1, 0)
                            End If
                        Case tagVal
                            If nKind = 4 And nCurLoadList > -1 And nCurLoad > 0 Then
                                nCurParam = GetIntAttr(xmlr, "ID")
                                ' If a Val has no usable ID, its name attribute is looked up in
                                ' the load type's parameter list. A name that is not found yields
                                ' 0, and the Text branch then skips the value.
                                If nCurParam = 0 Then nCurParam = GetParamIndex(nCurLoadType, GetStrAttr(xmlr, tagValName))
                            End If
                    End Select
                ElseIf xmlr.NodeType = Xml.XmlNodeType.Text Then
                    tagChar = xmlr.Value
                    ' nKind is 0 outside any record, because it starts at 0 and record end tags
                    ' reset it. In that case the text is treated as a file-wide setting.
                    Select Case nKind
                        Case 1
                            Select Case curTag
                                Case "Number"
                                    Node(nCurNode).dati1(0) = StrToInt(tagChar)
                                Case "PositionX"
                                    Node(nCurNode).datf1(0) = StrToFloat(tagChar)
                                Case "PositionZ"
                                    Node(nCurNode).datf1(1) = StrToFloat(tagChar)
                                Case "Support"
                                    Node(nCurNode).dati1(1) = StrToInt(tagChar)
                                Case "FX"
                                    If nCurLoadCase > -1 Then Node(nCurNode).datf2(nCurLoadCase, 0) = StrToFloat(tagChar)
                                Case "FZ"
                                    If nCurLoadCase > -1 Then Node(nCurNode).datf2(nCurLoadCase, 1) = StrToFloat(tagChar)
                                Case "FRY"
                                    If nCurLoadCase > -1 Then Node(nCurNode).datf2(nCurLoadCase, 2) = StrToFloat(tagChar)
                                Case "DispX"
                                    ' Each prescribed displacement sets a flag in dati1. DispX and
                                    ' DispY also store their value in datf1(5) and datf1(6).
                                    Node(nCurNode).dati1(2) = 1
                                    Node(nCurNode).datf1(5) = StrToFloat(tagChar)
                                Case "DispY"
                                    Node(nCurNode).dati1(3) = 1
                                    Node(nCurNode).datf1(6) = StrToFloat(tagChar)
                                Case "DispR"
                                    Node(nCurNode).dati1(4) = 1
                            End Select
                        Case 2
                            Select Case curTag
                                Case "iNode"
                                    Memb(nCurMemb).dati1(0) = StrToInt(tagChar)
                                Case "jNode"
                                    Memb(nCurMemb).dati1(1) = StrToInt(tagChar)
                                Case "iCondition_y"
                                    Memb(nCurMemb).dati1(2) = StrToInt(tagChar)
                                Case "jCondition_y"
                                    Memb(nCurMemb).dati1(3) = StrToInt(tagChar)
                                Case "SectionNum"
                                    Memb(nCurMemb).dati1(4) = StrToInt(tagChar)
                                Case "LoadNum1"
                                    Memb(nCurMemb).dati1(5) = StrToInt(tagChar)
                                Case "LoadNum2"
                                    Memb(nCurMemb).dati1(6) = StrToInt(tagChar)
                                Case "LoadNum3"
                                    Memb(nCurMemb).dati1(7) = StrToInt(tagChar)
                                Case "Weight"
                                    Memb(nCurMemb).datf1(7) = StrToFloat(tagChar)
                            End Select
                            ' Inside a LoadCase, any member tag listed in ValSet is written to
                            ' that case's row. For example "jN" inside LoadCase ID=1 goes to
                            ' datf2(0, 6).
                            If nCurLoadCase > -1 Then
                                For i = 0 To 6
                                    If curTag = ValSet(i) Then Memb(nCurMemb).datf2(nCurLoadCase, i) = StrToFloat(tagChar)
                                Next
                            End If
                        Case 3
                            Select Case curTag
                                Case "Name"
                                    MatList(nCurMatList).name = tagChar
                                Case "E"
                                    MatList(nCurMatList).datf(0) = StrToFloat(tagChar)
                                Case "nu"
                                    MatList(nCurMatList).datf(1) = StrToFloat(tagChar)
                                Case "A"
                                    MatList(nCurMatList).datf(2) = StrToFloat(tagChar)
                                Case "As"
                                    MatList(nCurMatList).datf(3) = StrToFloat(tagChar)
                                Case "I"
                                    MatList(nCurMatList).datf(4) = StrToFloat(tagChar)
                            End Select
                        Case 4
                            Select Case curTag
                                Case "Name"
                                    LoadList(nCurLoadList).name = tagChar
                                Case "Dir"
                                    LoadList(nCurLoadList).dir = StrToInt(tagChar)
                                Case "WLoad"
                                    LoadList(nCurLoadList).wload = StrToFloat(tagChar)
                                Case "PLoad"
                                    LoadList(nCurLoadList).pload = StrToFloat(tagChar)
                                Case tagVal
                                    ' Both indices are 1-based in the file. Load Num=2 with Val
                                    ' ID=3 is stored at datf1(1, 2).
                                    If nCurLoad > 0 And nCurParam > 0 Then LoadList(nCurLoadList).datf1(nCurLoad - 1, nCurParam - 1) = StrToFloat(tagChar)
                            End Select
                        Case Else
                            Select Case curTag
                                Case "LengthUnit"
                                    nUnit = StrToInt(tagChar)
                                Case "ZoomNum"
                                    nZoom = StrToInt(tagChar)
                                Case "Format"
                                    ValFormat = StrToInt(tagChar)
                                Case "Moment"
                                    MomentCurve = StrToInt(tagChar)
                                Case "LoadSet"
                                    LoadSet = StrToInt(tagChar)
                                Case "LoadCaseName1"
                                    UserName(0) = tagChar
                                Case "LoadCaseName2"
                                    UserName(1) = tagChar
                                Case "LoadCaseName3"
                                    UserName(2) = tagChar
                                Case "DispCase"
                                    DispCase = StrToInt(tagChar)
                                Case "WeightCase"
                                    WeightCase = StrToInt(tagChar)
                                Case "PrintCaption"
                                    UserName(3) = tagChar
                                Case "PrintItem"
                                    SetPrnItem(tagChar)
                                Case "PrintLoad"
                                    SetPrnLoad(tagChar)
                                Case "PrintScale"
                                    pr_scale = StrToFloat(tagChar)
                            End Select
                    End Select
                ElseIf xmlr.NodeType = Xml.XmlNodeType.EndElement Then
                    Select Case xmlr.Name         '要素の終端の場合の処理
                        Case tagNode, tagMemb, tagMatList, tagLoadList
                            ' Closing a record block returns nKind to 0, so text that follows is
                            ' read as global settings rather than as data of the last record.
                            nKind = 0
                        Case tagLoadCase
                            nCurLoadCase = -1
                        Case tagLoad
                            nCurLoad = 0
                        Case tagVal
                            nCurParam = 0
                    End Select
                End If
            Loop
            xmlr.Close()

            ' Counts are stored as last indices. A file without nodes leaves nNode = -1, and the
            ' loops below then run zero times.
            nNode = nCurNode
            nMemb = nCurMemb
            nMatList = nCurMatList
            nLoadList = nCurLoadList
            NodeNum = 0
            nMatListNum = 0
            nLoadListNum = 0
            ' Members name their end nodes by node number. GetNodeIndex turns these into array
            ' positions, kept in dati2(1) and dati2(2).
            For i = 0 To nMemb
                Memb(i).dati2(1) = GetNodeIndex(Memb(i).dati1(0))
                Memb(i).dati2(2) = GetNodeIndex(Memb(i).dati1(1))
            Next
            ' The three loops find the highest node, section and load-list numbers in use.
            For i = 0 To nNode
                If Node(i).dati1(0) > NodeNum Then NodeNum = Node(i).dati1(0)
            Next
            For i = 0 To nMatList
                If MatList(i).num > nMatListNum Then nMatListNum = MatList(i).num
            Next
            For i = 0 To nLoadList
                If LoadList(i).num > nLoadListNum Then nLoadListNum = LoadList(i).num
            Next

            iNodeSel = -1
            jNodeSel = -1
            RecentNodeNum = 0
            RecentMemb = -1

            ' LengthUnit 0 scales node coordinates by 0.1. For example, a PositionX of 1500
            ' becomes 150.
            If nUnit = 0 Then
                For i = 0 To nNode
                    Node(i).datf1(0) *= 0.1
                    Node(i).datf1(1) *= 0.1
                Next
            End If

            XmlToData = 1
        Catch ex As Exception
            ' On any exception the reader is closed, two messages are shown and 0 is returned.
            ' Arrays may already hold part of the file, and ShowData then calls SetDefault.
            If xmlr IsNot Nothing Then xmlr.Close()
            ShowError(ex.Message)
            ShowError("ファイルの読み込みに失敗しました")
            XmlToData = 0
        End Try

    End Function

    Private Sub FileNew()
        ' Resets to defaults and empty lists, then syncs the controls with the default ValFormat
        ' and MomentCurve before the first view is set.
        SetDefault()

        InitNodeList()
        InitMembList()
        chkNodePos.Checked = True

        lnkNodeUndo.Enabled = False
        cboMatList.Items.Add(VOID_SECTION)
        cboFormat.SelectedIndex = ValFormat
        cboMomentCurve.SelectedIndex = MomentCurve
        chkAutoMemb.Checked = False
        UpdateLoadCase()
        SetFirstView()
        SetStatus()
        SetTitleBar()
        UpdateStatusBar()
    End Sub

    Private Sub ShowData(ByVal path As String)
        ' Drawing is suspended while the model and view state change. It is re-enabled on both the
        ' success and the failure path, before the single refresh at the end.
        bDraw = False
        If XmlToData(path) Then
            CurPath = path
            CurName = GetCurName("")
            SetTitleBar()
            SetFirstView()
            SetScale()
            SetStatus()
            InitNodeList()
            InitMembList()
            InitMatList()
            UpdateLoadCase()
            ' The combo boxes show the ValFormat and MomentCurve values that XmlToData read or
            ' defaulted.
            cboFormat.SelectedIndex = ValFormat
            cboMomentCurve.SelectedIndex = MomentCurve
            ' The canvas fills the scroll panel minus CANVAS_GAP on each side, before the outline
            ' and origin are computed from it.
            picCanvas.Width = PanelScroll.Width - 2 * CANVAS_GAP
            picCanvas.Height = PanelScroll.Height - 2 * CANVAS_GAP
            SetOutline()
            SetOrg()
            SetNodePos()
            UpdateStatusBar()
            ' The model has just been loaded, so it counts as unchanged even though the setup
            ' calls above ran.
            DataChanged = 0
            lvMessage.Items.Clear()

            txtPosX.Text = ""
            txtPosY.Text = ""
            txtPosX.Focus()

            SetRecentFile(path)

            lvMessage.Items.Clear()
            ShowMessage("ファイルを読み込みました. 計算結果を表示するには「計算」を実行してください", IMG_NORMAL)
        Else
            SetDefault()
        End If

        bDraw = True
        picCanvas.Refresh()
    End Sub

    ''' <summary>
    ''' Builds the XML text for one load entry. A Load element holds the 1-based row in Num, a
    ''' LoadName holds type ID and Status, and one Parameter/Val pair is written per parameter
    ''' defined for the type. load_def(nLoad, 0) is the parameter count, and param is 0-based, so
    ''' Val ID i carries param(i - 1).
    ''' </summary>
    Private Function SaveLoadType(ByVal nLoad As Integer, ByVal param() As Double, ByVal both As Integer, ByVal num As Integer) As String
        Dim Ret As String
        Dim tagAttr As String
        Dim i As Integer

        Ret = PutTagOpen(tagLoad, MakeAttr("Num", num))
        tagAttr = MakeAttr("ID", nLoad) & " " & MakeAttr("Status", both)
        Ret &= PutElement(tagLoadName, "", tagAttr, 0)

        For i = 1 To load_def(nLoad, 0)
            Ret &= PutTagOpen(tagParameter, "")
            ' Each Val carries both its parameter name and its 1-based position. XmlToData uses
            ' the position and falls back to the name when the ID is 0.
            tagAttr = MakeAttr(tagValName, dis_inp1(load_def(nLoad, i))) & " " & MakeAttr("ID", i)
            Ret &= PutElement(tagVal, FloatToStr(param(i - 1), 0), tagAttr, 0)
            Ret &= PutTagClose(tagParameter)
        Next

        Ret &= PutTagClose(tagLoad)

        SaveLoadType = Ret
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the named parameter within the load type's definition, or 0
    ''' when no name matches.
    ''' </summary>
    Private Function GetParamIndex(ByVal LoadType As Integer, ByVal ParamName As String) As Integer
        Dim i As Integer
        For i = 1 To load_def(LoadType, 0)
            If dis_inp1(load_def(LoadType, i)) = ParamName Then
                GetParamIndex = i
                Exit Function
            End If
        Next
        GetParamIndex = 0
    End Function

    ''' <summary>
    ''' Parses a comma list of 1-based print item numbers. For example "1, 3" sets bPrnItem(0) and
    ''' bPrnItem(2). Numbers outside 1 to MAX_PRN_ITEM + 1 are ignored.
    ''' </summary>
    Private Sub SetPrnItem(ByVal s As String)
        Dim params() As String = s.Split(","c)
        Dim i, nItem As Object
        If params.Count > 0 Then
            For i = 0 To params.Count - 1
                nItem = StrToInt(Trim(params(i))) - 1
                If nItem > -1 And nItem <= MAX_PRN_ITEM Then bPrnItem(nItem) = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same as SetPrnItem but for the three load print flags. For example "2" sets bPrnLoad(1), and
    ''' values above 3 or below 1 are ignored.
    ''' </summary>
    Private Sub SetPrnLoad(ByVal s As String)
        Dim params() As String = s.Split(","c)
        Dim i, nLoad As Object
        If params.Count > 0 Then
            For i = 0 To params.Count - 1
                nLoad = StrToInt(Trim(params(i))) - 1
                If nLoad > -1 And nLoad < 3 Then bPrnLoad(nLoad) = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies the five section values datf(0..4) into datf1(0..4) of each member whose section
    ''' number is positive and found by GetMatIndex. Other members keep their current values.
    ''' </summary>
    Private Sub SetMembSection()
        Dim i, j, index As Integer
        For i = 0 To nMemb
            If Memb(i).dati1(4) > 0 Then
                index = GetMatIndex(Memb(i).dati1(4))
                If index > -1 Then
                    For j = 0 To 4
                        Memb(i).datf1(j) = MatList(index).datf(j)
                    Next
                End If
            End If
        Next
    End Sub

End Class
