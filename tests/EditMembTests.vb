''' <summary>
''' Tests the member dialog for one and for several selected members against the global Memb array.
''' Start and end codes go in dati1(2) and dati1(3), the section number in dati1(4), the case-1 load
''' list in dati1(5), the start spring in datf1(5), the weight in datf1(7) and the end loads in
''' datf2. With several members, items whose values differ show as -1 and are kept per member. OK is
''' refused while an input conflicts, and Cancel changes nothing.
''' </summary>
Public Class EditMembTests

    ''' <summary>
    ''' Opens data/editmemb.fst.xml and shows the member tab. Members 1-2, 2-3, 3-4; sections 柱 (1)
    ''' and 梁 (2), load list 等分布 (1). 1-2 and 3-4 have a start spring of 2.5; 1-2 has section 1
    ''' and list 1 in case 1, 2-3 section 2, 3-4 neither.
    ''' </summary>
    Private Function Open() As MainForm
        Dim m = Ui.Open("data/editmemb.fst.xml")
        Ui.Click(m.mnuEditMemb)
        Return m
    End Function

    <Fact>
    Public Sub EditLinkEditsOneMember()
        Dim m = Open()
        Dim shown As String = ""
        m.lstMemb.SetSelected(1, True)
        Ui.Expect(Of frmEditMemb)(Sub(d)
                                      ' Member 2-3 has start code 0, section 梁 and no load list,
                                      ' which shows as 指定なし.
                                      shown = d.cboPin1.SelectedIndex & " " & d.cboMat.Text & " " & d.cboLoad0.Text
                                      d.cboPin1.SelectedIndex = 1
                                      ' Index 1 of either combo gives number 1 in the assert
                                      ' below: 柱 for the section and 等分布 for the list.
                                      d.cboMat.SelectedIndex = 1
                                      d.cboLoad0.SelectedIndex = 1
                                      d.txtCmq02.Text = "12.5"
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.lnkMembEdit))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal("0 梁 指定なし", shown)
        Assert.Equal({0, 1, 1, 1}, {Memb(1).dati1(2), Memb(1).dati1(3), Memb(1).dati1(4), Memb(1).dati1(5)})
        Assert.Equal(12.5, Memb(1).datf2(0, 2))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub ContextMenuEditsSeveralMembersAndLeavesMixedItemsAlone()
        Dim m = Open()
        Dim shown As String = ""
        m.lstMemb.SetSelected(0, True)
        m.lstMemb.SetSelected(2, True)
        Ui.Expect(Of frmEditMemb)(Sub(d)
                                      ' Members 1-2 and 3-4 share the spring 2.5 but differ in
                                      ' section and list, so those two combos show -1.
                                      shown = d.txtBane0.Text & " " & d.cboMat.SelectedIndex & " " & d.cboLoad0.SelectedIndex
                                      d.txtWeight.Text = "1.5"
                                      d.txtCmq10.Text = "3"
                                      Ui.Click(d.btnOk) ' refused: the load lists are mixed
                                      d.txtCmq10.Text = ""
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.mnuEdit))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal({"部材荷重リストを選択してください"}, Ui.Messages)
        Assert.Equal("2.5 -1 -1", shown)
        ' Both selected members get the weight and keep spring 2.5 with start code 2. Their
        ' differing sections and lists stay per member, and 2-3, which is not selected, keeps
        ' weight 0.
        For Each n In {0, 2}
            Assert.Equal({1.5, 2.5}, {Memb(n).datf1(7), Memb(n).datf1(5)})
            Assert.Equal(2, Memb(n).dati1(2))
        Next
        Assert.Equal({1, 1, 0, 0}, {Memb(0).dati1(4), Memb(0).dati1(5), Memb(2).dati1(4), Memb(2).dati1(5)})
        Assert.Equal(0.0, Memb(1).datf1(7))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub SpringIsKeptOnlyWithCodeTwoAndCancelChangesNothing()
        Dim m = Open()
        m.lstMemb.SetSelected(0, True)
        Ui.Expect(Of frmEditMemb)(Sub(d)
                                      ' Member 1-2 has start code 2 with spring 2.5. An emptied
                                      ' value is refused while code 2 stays, and choosing code 0
                                      ' lets OK through and clears datf1(5).
                                      d.txtBane0.Text = ""
                                      Ui.Click(d.btnOk) ' refused: a spring needs its value
                                      d.cboPin0.SelectedIndex = 0
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.lnkMembEdit))
        Assert.Equal(0, Memb(0).dati1(2))
        Assert.Equal(0.0, Memb(0).datf1(5))

        m.lstMemb.SetSelected(0, True)
        Ui.Expect(Of frmEditMemb)(Sub(d)
                                      ' Cancel must drop code 2, spring 4 and section index 0
                                      ' alike.
                                      d.cboPin0.SelectedIndex = 2
                                      d.txtBane0.Text = "4"
                                      d.cboMat.SelectedIndex = 0
                                      Ui.Click(d.btnCancel)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.lnkMembEdit))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal({"入力値に誤りがあります"}, Ui.Messages)
        Assert.Equal({0, 1}, {Memb(0).dati1(2), Memb(0).dati1(4)})
        Assert.Equal(0.0, Memb(0).datf1(5))
        m.Dispose()
    End Sub

End Class
