''' <summary>
''' Tests the file commands through the main form. It covers New asking to save changed data,
''' opening from the start dialog, the menu and the tool button, Save As and Save, a failed write, a
''' broken file, the recent-file list and the tutorial data. Model turns the kept parts of the
''' global model into lines with J, so a save and a reopen can be compared as one string. Temp
''' returns a path in the temporary folder after removing any file of that name.
''' </summary>
Public Class FileTests
    ''' <summary>
    ''' Resolved once, when the class loads, against the working directory.
    ''' </summary>
    Private Shared ReadOnly Frame As String = IO.Path.GetFullPath("data/frame.fst.xml")

    Private Shared Function Temp(name As String) As String
        Dim p = IO.Path.Combine(IO.Path.GetTempPath(), name)
        ' Only a file is deleted here, so a folder left at the path would stay.
        If IO.File.Exists(p) Then IO.File.Delete(p)
        Return p
    End Function

    Private Shared Sub MakeBeam(m As MainForm)
        ' With chkAutoMemb set, entering the second node also makes the member between the two
        ' nodes, which Save As requires.
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 300, 0)
    End Sub

    Private Shared Function J(ParamArray v() As Object) As String
        Dim parts As New List(Of String)
        For Each x In v
            ' Arrays, two-dimensional ones included, are flattened element by element in storage
            ' order, and every value goes through CStr. Each call yields one line.
            If TypeOf x Is Array Then parts.AddRange(DirectCast(x, Array).Cast(Of Object).Select(Function(y) CStr(y))) Else parts.Add(CStr(x))
        Next
        Return String.Join(" ", parts) & vbLf
    End Function

    ''' <summary>Every kind of data the file keeps, as text.</summary>
    Private Shared Function Model() As String
        ' Only the listed entries take part: datf1 entries 0, 1 and 4 to 6 of a node, 5 to 7 of a
        ' member, and five values per section.
        Dim s As String = J(UserName, DispCase, WeightCase, ValFormat, MomentCurve, pr_scale, bPrnItem, bPrnLoad)
        For i = 0 To nNode
            s &= J(Node(i).dati1.Take(5).ToArray(), Node(i).datf1(0), Node(i).datf1(1), Node(i).datf1(4), Node(i).datf1(5), Node(i).datf1(6), Node(i).datf2)
        Next
        For i = 0 To nMemb
            s &= J(Memb(i).dati1.Take(8).ToArray(), Memb(i).datf1(5), Memb(i).datf1(6), Memb(i).datf1(7), Memb(i).datf2)
        Next
        For i = 0 To nMatList
            s &= J(MatList(i).num, MatList(i).name, MatList(i).datf.Take(5).ToArray())
        Next
        For i = 0 To nLoadList
            With LoadList(i)
                s &= J(.num, .name, .dir, .wload, .pload, .nload, .dati1, .datf1)
            End With
        Next
        Return s
    End Function

    <Fact>
    Public Sub NewAsksFirstWhenChanged()
        Dim m = Ui.Start()
        MakeBeam(m)
        Ui.Answer(DialogResult.Cancel)
        Ui.Act(Sub() Ui.Click(m.mnuNew))
        ' Cancel keeps the model, so both nodes remain; nNode is a last index.
        Assert.Equal(1, nNode)
        Dim p = Temp("new.fst.xml")
        Ui.Answer(DialogResult.Yes)
        Ui.ExpectFile(m.SaveFileDialog1, p)
        Ui.Act(Sub() Ui.Click(m.mnuNew))
        Assert.True(IO.File.Exists(p))
        ' The model is saved first with Yes, then emptied to one node and no member.
        Assert.Equal({0, -1}, {nNode, nMemb})
        Assert.Equal("無題 - かんたん平面骨組", m.Text)
        Assert.Equal({MSG_SAVE_TEXT, MSG_SAVE_TEXT}, Ui.Messages.ToArray())
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub
    Private Const MSG_SAVE_TEXT As String = "データが変更されています。保存しますか？"

    <Fact>
    Public Sub OpenByOpeningDialogMenuAndToolButton()
        Dim m = Ui.Start(Sub(d) Ui.Click(d.lnkOpen), Sub(f) Ui.ExpectFile(f.OpenFileDialog1, Frame))
        ' nNode and nMemb are last indexes, and lstMemb holds one item per member: 3 items for
        ' nMemb 2. The title drops both extensions of frame.fst.xml.
        Assert.Equal({3, 2, 4}, {nNode, nMemb, m.lstMemb.Items.Count + 1})
        Assert.Equal("frame - かんたん平面骨組", m.Text)
        Assert.Equal({"H-200", "等分布"}, {MatList(0).name, LoadList(0).name})
        Assert.Equal("固定荷重", m.cboCase1.Items(0))
        Assert.Contains("ファイルを読み込みました", m.lvMessage.Items(0).Text)
        Ui.Act(Sub() Ui.Click(m.mnuNew))
        Ui.ExpectFile(m.OpenFileDialog1, Frame)
        Ui.Act(Sub() Ui.Click(m.mnuOpen))
        Assert.Equal(3, nNode)
        Ui.Act(Sub() Ui.Click(m.mnuNew))
        Ui.ExpectFile(m.OpenFileDialog1, Frame)
        Ui.Act(Sub() Ui.Click(m.btnOpen))
        Assert.Equal(4, m.lstNode.Items.Count)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub SaveAsRefusesWithoutMemberAndSaveWritesTheFile()
        Dim m = Ui.Start()
        Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.mnuName))
        Assert.Equal({"部材が一つもありません"}, Ui.Messages.ToArray())
        MakeBeam(m)
        Dim p = Temp("beam.fst.xml")
        Ui.ExpectFile(m.SaveFileDialog1, p)
        Ui.Act(Sub() Ui.Click(m.mnuName))
        Assert.Equal("beam - かんたん平面骨組", m.Text)
        ' The new node at Z 200 changes the data, and Save writes again to p.
        MakeNodes(m, 300, 200)
        Ui.Act(Sub() Ui.Click(m.btnSave))
        Assert.Contains("<PositionZ>200</PositionZ>", IO.File.ReadAllText(p))
        ' A save that cannot be written keeps the changes marked, so File > New still asks.
        IO.File.Delete(p) : IO.Directory.CreateDirectory(p)
        MakeNodes(m, 600, 200)
        Ui.Answer(DialogResult.OK)
        ' A folder at the file's path makes the write fail. OK closes the failure message, and
        ' Cancel closes the save prompt of the New that follows.
        Ui.Act(Sub() Ui.Click(m.btnSave))
        Ui.Answer(DialogResult.Cancel)
        Ui.Act(Sub() Ui.Click(m.mnuNew))
        ' The folder is removed before the asserts, since Temp deletes only files.
        IO.Directory.Delete(p)
        Assert.Equal({"部材が一つもありません", "ファイルの書き出しに失敗しました", MSG_SAVE_TEXT}, Ui.Messages.ToArray())
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub SavedFileReadsBackAsTheSameModel()
        Dim m = Ui.Start(Sub(d) Ui.Click(d.lnkOpen), Sub(f) Ui.ExpectFile(f.OpenFileDialog1, Frame))
        ' Taken right after the open, so the comparison covers exactly what was read and then
        ' written back.
        Dim before = Model()
        Dim p = Temp("copy.fst.xml")
        Ui.ExpectFile(m.SaveFileDialog1, p)
        Ui.Act(Sub() Ui.Click(m.mnuName))
        Ui.Act(Sub() Ui.Click(m.mnuNew))
        Ui.ExpectFile(m.OpenFileDialog1, p)
        Ui.Act(Sub() Ui.Click(m.mnuOpen))
        Assert.Equal(before, Model())
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub BrokenFileIsRefused()
        Dim m = Ui.Start()
        Ui.ExpectFile(m.OpenFileDialog1, IO.Path.GetFullPath("data/broken.fst.xml"))
        Ui.Answer(DialogResult.OK)
        Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.mnuOpen))
        Assert.Equal("ファイルの読み込みに失敗しました", Ui.Messages.Last())
        Assert.Equal({0, -1}, {nNode, nMemb})
        Assert.Equal("無題 - かんたん平面骨組", m.Text)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub RecentFilesAreKeptAcrossStarts()
        ' The space and parentheses in the name must survive the recent list and come back in the
        ' title.
        Dim p = Temp("recent (1).fst.xml")
        IO.File.Copy(Frame, p)
        Dim m = Ui.Start(Sub(d) Ui.Click(d.lnkOpen), Sub(f) Ui.ExpectFile(f.OpenFileDialog1, p))
        m.Close()
        Dim listed As New List(Of String)
        m = Ui.Start(Sub(d)
                         For Each it As ListViewItem In d.lvRecent.Items
                             ' SubItems(2) of each recent entry holds the full path.
                             listed.Add(it.SubItems(2).Text)
                         Next
                         Ui.Click(d.lnkNew)
                     End Sub)
        Assert.Contains(p, listed)
        ' The menu entry is found by its text, whichever of the five slots it took.
        Dim item = {m.mnuRecent0, m.mnuRecent1, m.mnuRecent2, m.mnuRecent3, m.mnuRecent4}.First(Function(x) x.Text.Contains(p))
        Assert.True(item.Available)
        Ui.Act(Sub() Ui.Click(item))
        Assert.Equal("recent (1) - かんたん平面骨組", m.Text)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub
    <Fact>
    Public Sub TutorialDataOpensFromTheProgramsFolder()
        Dim m = Ui.Start()
        Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.mnuTutrialData))
        Assert.Equal({"データファイルが見つかりません"}, Ui.Messages)
        ' Under the test host the executable is the host's; point the program at its own folder.
        GetType(MainForm).GetField("strApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            SetValue(m, Environment.CurrentDirectory & "\")
        Ui.Act(Sub() Ui.Click(m.mnuTutrialData))
        Assert.Equal({3, 2, 0, 0}, {nNode, nMemb, nMatList, nLoadList})
        Assert.Equal("無題 - かんたん平面骨組", m.Text)
        Ui.Act(Sub() Ui.Click(m.mnuCalc))
        ' The item text begins with a space. The status appears as the item's image index, which
        ' the Messages helper in CalcTests joins to the text.
        Assert.Equal(" 処理は正常終了しました", m.lvMessage.Items(1).Text)
        Assert.Empty(Ui.Unexpected)
    End Sub
End Class
