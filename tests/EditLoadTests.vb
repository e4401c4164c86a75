''' <summary>
''' Drives the member-load list dialog on a beam fixed at both ends and checks that a list made or
''' changed there reaches the global LoadList, the moments of member 1 after calculation and the
''' load drawing on the data tab. Each dialog script is set up before the menu or link click that
''' shows the dialog, and the results are then read from the globals. nLoadList is a last index, so
''' 1 means two lists and -1 means none.
''' </summary>
Public Class EditLoadTests

    ''' <summary>
    ''' Opens the fixture: a 6 m beam fixed at both ends (with an unloaded stub to a free node, as
    ''' the check wants one) that takes list 2 in case 1, and an unused list 1 "L1" (type 1, P = 5).
    ''' </summary>
    Private Function OpenBeam() As MainForm
        Return Ui.Open("data/editload.fst.xml")
    End Function

    ''' <summary>Makes list "W" (uniform 10 kN/m) through the dialog and keeps it.</summary>
    Private Sub MakeUniform(m As MainForm)
        Ui.Expect(Of frmEditLoad)(Sub(d)
                                       d.txtName.Text = "W"
                                       d.txtWLoad.Text = "10"
                                       Ui.Click(d.btnOk)
                                   End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuEditLoadList))
    End Sub

    <Fact>
    Public Sub ListReachesCalculationAndDataTab()
        Dim m = OpenBeam()
        MakeUniform(m)
        ' 1 is a last index: the fixture's L1 plus the new W, which takes the next free number 2.
        Assert.Equal(1, nLoadList)
        Assert.Equal(2, LoadList(1).num)
        Assert.Equal(10.0, LoadList(1).wload)
        Ui.Act(Sub() Ui.Click(m.mnuCalc))
        ' These are the end moments of a 6 m beam fixed at both ends under 10 kN/m: wL²/12 = 10 ×
        ' 36 / 12 = 30, with opposite signs at the two ends.
        Assert.Equal(-30.0, Memb(0).resf(0, 0), 1)
        Assert.Equal(30.0, Memb(0).resf(0, 2), 1)
        ' Changed to two centre loads of 8 kN, the second on both sides (factor 2): 3 x 8 kN, PL/8.
        Ui.Expect(Of frmEditLoad)(Sub(d)
                                       ' Index 2 is W, after the new-entry slot at 0 and L1 at 1.
                                       ' Clearing the uniform value leaves only the two point-load
                                       ' rows.
                                       d.cboListNum.SelectedIndex = 2
                                       d.txtWLoad.Text = ""
                                       d.cboType1.SelectedIndex = 1 : d.txtPar11.Text = "8"
                                       d.cboType2.SelectedIndex = 1 : d.txtPar21.Text = "8"
                                       d.chkBoth2.Checked = True
                                       Ui.Click(d.btnOk)
                                   End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuEditLoadList))
        Ui.Act(Sub() Ui.Click(m.mnuCalc))
        ' 24 kN × 6 m / 8 = 18 kN･m at the end.
        Assert.Equal(-18.0, Memb(0).resf(0, 0), 1)
        ' The same 24 kN as one equally spaced point load gives the same moments, midspan too.
        Dim shapes = {Memb(0).resf(0, 0), Memb(0).resf(0, 1), Memb(0).resf(0, 2)}
        Ui.Expect(Of frmEditLoad)(Sub(d)
                                       d.cboListNum.SelectedIndex = 2
                                       d.cboType1.SelectedIndex = 0 : d.cboType2.SelectedIndex = 0
                                       d.txtPLoad.Text = "24" : d.txtNLoad.Text = "1"
                                       Ui.Click(d.btnOk)
                                   End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuEditLoadList))
        Ui.Act(Sub() Ui.Click(m.mnuCalc))
        ' Both ends and the middle are compared, to one decimal, with the values of the three-load
        ' case.
        For j = 0 To 2
            Assert.Equal(shapes(j), Memb(0).resf(0, j), 1)
        Next
        Ui.Act(Sub()
                   m.TabControl1.SelectedIndex = 2
                   m.radLoadItem2.Checked = True
                   ' Refresh paints at once, so the drawing of the edited list runs inside this
                   ' action rather than later.
                   m.picCanvas.Refresh()
               End Sub)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub ChangeDeleteAndRefusedInput()
        Dim m = OpenBeam()
        MakeUniform(m)
        Ui.Expect(Of frmEditLoad)(Sub(d)
                                       d.cboListNum.SelectedIndex = 1
                                       Assert.Equal("L1", d.txtName.Text)
                                       Assert.True(d.txtPar11.Visible)
                                       Assert.False(d.txtPar12.Visible)
                                       d.cboType1.SelectedIndex = 5
                                       ' Type 5 takes two parameters, so txtPar12 is offered now.
                                       ' The "x" makes the first btnSet fail with the input error,
                                       ' the empty name makes the second fail with the name
                                       ' message, and only the third btnSet stores the list.
                                       d.txtPar11.Text = "2"
                                       d.txtPar12.Text = "x"
                                       Ui.Click(d.btnSet)
                                       d.txtPar12.Text = "3"
                                       d.chkBoth1.Checked = True
                                       d.txtName.Text = ""
                                       Ui.Click(d.btnSet)
                                       d.txtName.Text = "L1b"
                                       Ui.Click(d.btnSet)
                                       Ui.Click(d.btnOk)
                                   End Sub)
        ' The two OKs pair with the two refusals, in the order asserted below.
        Ui.Answer(DialogResult.OK)
        Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.lnkEditLoadList))
        Assert.Equal({"入力値に誤りがあります", "名称を入力してください"}, Ui.Messages)
        Assert.Equal("L1b", LoadList(0).name)
        ' This is row 0 of L1, now named L1b: dati1(0, 0) is its type and dati1(0, 1) its
        ' both-sides flag, while datf1 holds the two parameters and leaves the third at 0.
        Assert.Equal(5, LoadList(0).dati1(0, 0))
        Assert.Equal(1, LoadList(0).dati1(0, 1))
        Assert.Equal({2.0, 3.0, 0.0}, {LoadList(0).datf1(0, 0), LoadList(0).datf1(0, 1), LoadList(0).datf1(0, 2)})
        Ui.Expect(Of frmEditLoad)(Sub(d)
                                       d.cboListNum.SelectedIndex = 1
                                       ' Deleting L1 moves W up to index 1, so the second delete
                                       ' at the same index removes W as well.
                                       Ui.Click(d.btnDelete)
                                       Assert.Equal("W", d.cboListNum.Items(1))
                                       d.cboListNum.SelectedIndex = 1
                                       Ui.Click(d.btnDelete)
                                       Ui.Click(d.btnOk)
                                   End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuEditLoadList))
        Assert.Equal(-1, nLoadList)
        ' The member keeps the number of the deleted list; the data tab still draws.
        m.TabControl1.SelectedIndex = 2
        m.radLoadItem2.Checked = True
        Ui.Pump()
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub CleanRemovesOnlyUnusedList()
        Dim m = OpenBeam()
        MakeUniform(m)
        Ui.Answer(DialogResult.Yes)
        Ui.Act(Sub() Ui.Click(m.mnuCleanLoadList))
        ' Only the list the beam uses stays. L1 (number 1) is unused and removed, and W keeps its
        ' number 2 at index 0 instead of being renumbered.
        Assert.Equal(0, nLoadList)
        Assert.Equal(2, LoadList(0).num)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

End Class
