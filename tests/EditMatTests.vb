''' <summary>
''' Tests the section list MatList through its dialog and through the clean command. Entries keep
''' the number they were given, new numbers continue after the highest one, and nMatList is a last
''' index. One test follows a section from the dialog into a member's calculation data. The others
''' check that cleaning marks the data changed and that a missing name, a non-numeric value and a
''' full list are each refused with a message.
''' </summary>
Public Class EditMatTests

    <Fact>
    Public Sub SectionsAddedChangedDeletedReachMembersAndUnusedOnesAreRemoved()
        Dim m = Ui.Start()
        MakeNodes(m, 300, 0)
        Ui.Expect(Of frmEditMat)(Sub(d)
                                     For Each s In {"A", "B", "C"}
                                         d.cboListNum.SelectedIndex = 0
                                         d.txtName.Text = s : d.txtE.Text = "205000" : d.txtNu.Text = "0.3"
                                         ' Each pass starts at index 0, the new-entry slot. The
                                         ' area is the letter's place in the alphabet, from
                                         ' Asc("A") - 64 = 1 up to C = 3.
                                         d.txtA.Text = CStr(Asc(s) - 64) : d.txtAs.Text = "0" : d.txtI.Text = "0.5"
                                         Ui.Click(d.btnSet)
                                     Next
                                     ' Index 1 is A, renamed in place so it keeps number 1. Index
                                     ' 2 is B, and deleting it leaves number 2 unused.
                                     d.cboListNum.SelectedIndex = 1 : d.txtName.Text = "H-200" : Ui.Click(d.btnSet)
                                     d.cboListNum.SelectedIndex = 2 : Ui.Click(d.btnDelete)
                                     Ui.Click(d.btnOk)
                                 End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuEditMatList))
        Assert.Equal(1, nMatList)
        Assert.Equal({"H-200", "C"}, {MatList(0).name, MatList(1).name})
        Assert.Equal({1, 3}, {MatList(0).num, MatList(1).num})
        ' The member tab's combo holds one item more than the two sections.
        Assert.Equal(3, m.cboMatList.Items.Count)

        ' Reopened from the member tab: the list comes back and a new entry gets the next number.
        Dim shown As String = ""
        Ui.Expect(Of frmEditMat)(Sub(d)
                                     d.cboListNum.SelectedIndex = 2
                                     shown = d.txtName.Text & " " & d.txtA.Text
                                     d.cboListNum.SelectedIndex = 0
                                     ' Index 2 is now C. D is numbered 4 rather than reusing the
                                     ' freed number 2.
                                     d.txtName.Text = "D" : d.txtE.Text = "1" : Ui.Click(d.btnSet)
                                     Ui.Click(d.btnOk)
                                 End Sub)
        Ui.Act(Sub() Ui.Click(m.lnkEditMatList))
        Assert.Equal("C 3", shown)
        Assert.Equal(4, MatList(2).num)

        ' A member made with section C gets its values at calculation.
        m.cboMatList.SelectedIndex = 2
        m.cboNode1.SelectedIndex = 0 : m.cboNode2.SelectedIndex = 1
        Ui.Act(Sub() Ui.Click(m.lnkMakeMemb))
        Ui.Act(Sub() Ui.Click(m.mnuCalc))
        Assert.Equal(3, Memb(0).dati1(4))
        Assert.Equal({205000, 0.3, 3, 0, 0.5}, Memb(0).datf1.Take(5).ToArray())

        Ui.Answer(DialogResult.Yes)
        ' H-200 and D are unused, so only C stays and the combo drops to two items.
        Ui.Act(Sub() Ui.Click(m.mnuCleanMatList))
        Assert.Equal(0, nMatList)
        Assert.Equal("C", MatList(0).name)
        Assert.Equal(2, m.cboMatList.Items.Count)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub CleaningSectionsMarksTheDataChanged()
        Dim m = Ui.Start()
        ReDim MatList(0)
        MatList(0).num = 1 : MatList(0).name = "S" : ReDim MatList(0).datf(7)
        nMatList = 0 : nMatListNum = 1
        ' One unused section S is built directly. The No answers the save prompt that New shows
        ' for changed data, which the clean must have marked.
        Ui.Answer(DialogResult.Yes)
        Ui.Act(Sub() Ui.Click(m.mnuCleanMatList))
        Assert.Equal(-1, nMatList)
        Ui.Answer(DialogResult.No)
        Ui.Act(Sub() Ui.Click(m.mnuNew))
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub EmptyNameBadValueAndFullListAreRefused()
        Dim m = Ui.Start()
        ReDim MatList(MAX_MAT_LIST - 2)
        For i = 0 To MAX_MAT_LIST - 2
            MatList(i).num = i + 1 : MatList(i).name = "S" & i : ReDim MatList(i).datf(7)
        Next
        ' This makes MAX_MAT_LIST - 1 entries at indices 0 to MAX_MAT_LIST - 2, so one more add
        ' fits and the next one is refused.
        nMatList = MAX_MAT_LIST - 2 : nMatListNum = MAX_MAT_LIST - 1
        Ui.Expect(Of frmEditMat)(Sub(d)
                                     Ui.Click(d.btnSet)
                                     d.txtName.Text = "X" : d.txtE.Text = "abc" : Ui.Click(d.btnSet)
                                     d.txtE.Text = "1" : Ui.Click(d.btnSet)
                                     ' X was stored as the last entry, so Y meets the full list.
                                     ' Cancel then discards X, and the count stays as built.
                                     d.cboListNum.SelectedIndex = 0 : d.txtName.Text = "Y" : Ui.Click(d.btnSet)
                                     Ui.Click(d.btnCancel)
                                 End Sub)
        Ui.Answer(DialogResult.OK) : Ui.Answer(DialogResult.OK) : Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.mnuEditMatList))
        Assert.Equal({"断面の名称を入力してください", "入力値に誤りがあります", "これ以上登録できません"}, Ui.Messages)
        Assert.Equal(MAX_MAT_LIST - 2, nMatList)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

End Class
