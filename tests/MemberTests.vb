''' <summary>
''' Builds members through the member tab and checks the global arrays as well as the list box text.
''' In Memb, dati1(0) and dati1(1) hold one-based end node numbers and dati2(1) and dati2(2)
''' zero-based node indices. nMemb and nNode hold the last index, so -1 means none. The Divide
''' helper queues the divide dialog, any refusal boxes and the confirming query, all before the one
''' click that opens them.
''' </summary>
Public Class MemberTests

    ''' <summary>Selects member i on the member tab and divides it with the dialogs driven.</summary>
    Private Sub Divide(m As MainForm, i As Integer, setDlg As Action(Of frmDivideMemb), keep As Boolean, Optional refusals As Integer = 0)
        m.lstMemb.SetSelected(i, True)
        Ui.Expect(Of frmDivideMemb)(Sub(d)
                                        setDlg(d)
                                        Ui.Click(d.btnOk)
                                    End Sub)
        ' One OK per refused distance, since each rejected OK inside setDlg raises one message
        ' box.
        For k = 1 To refusals : Ui.Answer(DialogResult.OK) : Next
        ' keep chooses OK to accept the divided model, or Cancel to roll it back.
        Ui.Expect(Of frmQueryDlg)(Sub(d) Ui.Click(If(keep, d.btnOk, d.btnCancel)))
        Ui.Act(Sub() Ui.Click(m.lnkMembDivide))
    End Sub

    <Fact>
    Public Sub ClickingTwoNodesOnCanvasMakesMember()
        Dim m = Ui.Start()
        MakeNodes(m, 300, 0)
        m.TabControl1.SelectedIndex = 1
        ClickNode(m, 1)
        ClickNode(m, 0)
        Assert.Empty(Ui.Unexpected)
        ' Clicking node 2 first and then node 1 sets the member's direction as 2 to 1.
        Assert.Equal({"2 - 1"}, ListItems(m.lstMemb))
        Assert.Equal({1, 0}, {Memb(0).dati2(1), Memb(0).dati2(2)})
        m.Dispose()
    End Sub

    <Fact>
    Public Sub MakeMembFromListsWithSectionRefusesDuplicateAndUndoes()
        Dim m = Ui.Start()
        MakeNodes(m, 300, 0)
        m.TabControl1.SelectedIndex = 1
        nMatList = 0 : ReDim MatList(0) : MatList(0).num = 7
        ' Index 1 is the added S7 entry and maps to MatList(0), whose num of 7 becomes the
        ' member's dati1(4).
        m.cboMatList.Items.Add("S7") : m.cboMatList.SelectedIndex = 1
        m.cboNode1.SelectedIndex = 0 : m.cboNode2.SelectedIndex = 1
        Ui.Act(Sub() Ui.Click(m.lnkMakeMemb))
        Assert.Equal({1, 2, 7}, {Memb(0).dati1(0), Memb(0).dati1(1), Memb(0).dati1(4)})
        m.cboNode1.SelectedIndex = 1 : m.cboNode2.SelectedIndex = 0
        Ui.Answer(DialogResult.OK)
        ' The swapped ends 2 and 1 still name the existing member, so the member is refused.
        Ui.Act(Sub() Ui.Click(m.lnkMakeMemb))
        Assert.Equal({"既存の部材があります"}, Ui.Messages)
        Assert.Equal({"1 - 2"}, ListItems(m.lstMemb))
        Ui.Act(Sub() Ui.Click(m.lnkMembUndo))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal(-1, nMemb)
        Assert.Empty(ListItems(m.lstMemb))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub DivideAtMidpointKeepsAttributes()
        Dim m = Ui.Start()
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 400, 200)
        Memb(0).dati1(4) = 7 : Memb(0).dati1(5) = 3
        m.TabControl1.SelectedIndex = 1
        Divide(m, 0, Sub(d) Assert.Contains("部材 1 - 2", d.lblMemb.Text), True)
        Assert.Empty(Ui.Unexpected)
        ' Node 1 at the origin and node 2 at (400, 200) give the midpoint (200, 100) as the new
        ' node 3.
        Assert.Equal({200.0, 100.0}, {Node(2).datf1(0), Node(2).datf1(1)})
        Assert.Equal({"1 - 3", "3 - 2"}, ListItems(m.lstMemb))
        Assert.Equal({7, 3}, {Memb(1).dati1(4), Memb(1).dati1(5)})
        m.Dispose()
    End Sub

    <Fact>
    Public Sub DivideAtDistanceFromEitherEndRefusesBadDistance()
        Dim m = Ui.Start()
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 300, 0)
        m.TabControl1.SelectedIndex = 1
        Divide(m, 0, Sub(d)
                         d.radMethod1.Checked = True
                         ' Text that is not a number and a distance equal to the 300 length both
                         ' get the same range message.
                         d.txtDist.Text = "abc" : Ui.Click(d.btnOk)
                         d.txtDist.Text = "300" : Ui.Click(d.btnOk)
                         d.txtDist.Text = "100"
                     End Sub, True, 2)
        Divide(m, 1, Sub(d)
                         d.radMethod2.Checked = True
                         ' Member 3 - 2 runs from x 100 to 300, so 50 from its far end puts node 4
                         ' at x 250.
                         d.txtDist.Text = "50"
                     End Sub, True)
        Assert.Empty(Ui.Unexpected)
        Assert.Equal({"距離は部材長の範囲内で入力してください", "距離は部材長の範囲内で入力してください"}, Ui.Messages)
        Assert.Equal({100.0, 250.0}, {Node(2).datf1(0), Node(3).datf1(0)})
        Assert.Equal({"1 - 3", "3 - 4", "4 - 2"}, ListItems(m.lstMemb))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub CancelledQueryRollsBackDivision()
        Dim m = Ui.Start()
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 300, 0)
        m.TabControl1.SelectedIndex = 1
        Divide(m, 0, Sub(d)
                     End Sub, False)
        ' Cancel restores the two nodes and the one member, with their original end numbers and
        ' indices.
        Assert.Equal({1, 0}, {nNode, nMemb})
        Assert.Equal({1, 2, 0, 1}, {Memb(0).dati1(0), Memb(0).dati1(1), Memb(0).dati2(1), Memb(0).dati2(2)})
        m.TabControl1.SelectedIndex = 0
        ' A node added after the rollback is numbered 3 and auto-joined as 2 - 3, so the counts
        ' and the lists still agree.
        MakeNodes(m, 600, 0)
        Assert.Empty(Ui.Unexpected)
        Assert.Equal({"1", "2", "3"}, ListItems(m.lstNode))
        Assert.Equal({"1 - 2", "2 - 3"}, ListItems(m.lstMemb))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub ReverseThenSetMembDirRestoresRule()
        Dim m = Ui.Start()
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 300, 0, 300, 300)
        m.TabControl1.SelectedIndex = 1
        m.lstMemb.SetSelected(0, True) : m.lstMemb.SetSelected(1, True)
        Ui.Answer(DialogResult.Yes)
        Ui.Act(Sub() Ui.Click(m.lnkMembReverse))
        Assert.Equal({"2 - 1", "3 - 2"}, ListItems(m.lstMemb))
        ' Run twice: the second pass must leave the lower-to-higher ends unchanged.
        For k = 1 To 2
            Ui.Answer(DialogResult.Yes)
            Ui.Act(Sub() Ui.Click(m.mnuSetMembDir))
            Assert.Equal({1, 2, 2, 3}, {Memb(0).dati1(0), Memb(0).dati1(1), Memb(1).dati1(0), Memb(1).dati1(1)})
        Next
        Assert.Empty(Ui.Unexpected)
        Assert.Equal({"1 - 2", "2 - 3"}, ListItems(m.lstMemb))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub DeleteRemovesSelectedMembers()
        Dim m = Ui.Start()
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 300, 0, 600, 0)
        m.TabControl1.SelectedIndex = 1
        m.lstMemb.SetSelected(1, True)
        Ui.Answer(DialogResult.Yes)
        Ui.Act(Sub() Ui.Click(m.lnkMembDelete))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal(0, nMemb)
        Assert.Equal({"1 - 2"}, ListItems(m.lstMemb))
        m.Dispose()
    End Sub

End Class
