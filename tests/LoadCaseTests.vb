''' <summary>
''' Runs the load case menus on the fixture model and checks both the dialogs' starting state and
''' the shared globals they change. Each test queues dialog handlers with Ui.Expect and message box
''' answers with Ui.Answer before the Ui.Act click that opens them. It then reads the shared arrays
''' Memb, Node and UserName and the DispCase and WeightCase values. Calc runs the solver and asserts
''' its closing message, so checks on resf only follow a successful run.
''' </summary>
Public Class LoadCaseTests
    ''' <summary>Two members, loads in cases 1 and 2, self-weight on member 1, node 3 with a forced Y displacement of 2.</summary>
    Private Shared ReadOnly Fixture As String = "data/loadcase.fst.xml"

    Private Shared Sub Calc(m As MainForm)
        Ui.Act(Sub() Ui.Click(m.mnuCalc))
        ' The trimmed last row of the message list must be the solver's completion line, or the
        ' test stops before any result is read.
        Assert.Equal("処理は正常終了しました", m.lvMessage.Items(m.lvMessage.Items.Count - 1).SubItems(0).Text.Trim())
    End Sub

    <Fact>
    Public Sub LoadSetRenamesCasesSavesThemAndSumsCase3()
        Dim m = Ui.Open(Fixture)
        Dim shown As String = Nothing
        Ui.Expect(Of frmLoadCase)(Sub(d)
                                      ' Read before the rename, so case 1's default name is
                                      ' checked as it was on opening.
                                      shown = d.txtName1.Text
                                      d.txtName1.Text = "固定"
                                      d.txtName2.Text = "地震"
                                      ' A blank name is not stored: case 3 keeps its default, as
                                      ' the UserName assert below shows.
                                      d.txtName3.Text = ""
                                      ' Ticking this makes case 3 the sum of cases 1 and 2, which
                                      ' the loop after Calc checks.
                                      d.chkSum.Checked = True
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuLoadSet))
        Assert.Equal("荷重条件1", shown)
        Assert.Equal({"固定", "地震", "荷重条件3"}, UserName.Take(3))
        Assert.Equal("固定", m.cboCase1.Items(0))
        Assert.Equal("地震", m.cboCase2.Items(1))
        ' A fresh temp name keeps runs from sharing the file, and it is deleted once reopened, so
        ' the later checks read the reloaded model.
        Dim saved = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".fst.xml")
        Ui.ExpectFile(m.SaveFileDialog1, saved)
        Ui.Act(Sub() Ui.Click(m.mnuName))
        m.Dispose()
        m = Ui.Open(saved)
        IO.File.Delete(saved)
        Assert.Equal("地震", m.cboCase1.Items(1))
        Calc(m)
        ' For each member index 0 to nMemb and each of the 7 components, case index 2 must equal
        ' case 0 plus case 1 to 6 decimals, e.g. 1.5 and -0.5 give 1.0.
        For i = 0 To nMemb
            For j = 0 To 6
                Assert.Equal(Memb(i).resf(0, j) + Memb(i).resf(1, j), Memb(i).resf(2, j), 6)
            Next
        Next
        ' These nonzero checks keep the sum test from passing with every result zero.
        Assert.NotEqual(0.0, Memb(0).resf(0, 5))
        Assert.NotEqual(0.0, Memb(1).resf(1, 3))
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub DispCaseRunsThatCaseFromForcedDisplacements()
        Dim m = Ui.Open(Fixture)
        Dim shown = ""
        Ui.Expect(Of frmDispCase)(Sub(d)
                                      ' Joining the boolean and the label makes one string: no
                                      ' case is preselected, and the third radio carries
                                      ' UserName(2).
                                      shown = d.radNone.Checked & d.radCase2.Text
                                      d.radCase2.Checked = True
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuDispCase))
        Assert.Equal("True" & UserName(2), shown)
        Assert.Equal(2, DispCase)
        Calc(m)
        ' Node index 2 is the fixture's node 3; its Y result in case index 2 equals the forced
        ' displacement of 2.
        Assert.Equal(2.0, Node(2).resf(2, 1), 2)
        Assert.NotEqual(0.0, Memb(1).resf(2, 0))
        Assert.NotEqual(0.0, Node(1).resf(0, 0))
        ' In case 1 the displacement alone acts: its X load at node 2 is ignored, as warned.
        Ui.Expect(Of frmDispCase)(Sub(d)
                                      d.radCase0.Checked = True
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuDispCase))
        Calc(m)
        Assert.Equal(2.0, Node(2).resf(0, 1), 2)
        ' Node(1) had a nonzero X result in case index 0 before; with the displacement moved into
        ' that case it must now be zero.
        Assert.Equal(0.0, Node(1).resf(0, 0), 6)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub WeightCaseTakesSelfWeightIntoThatCase()
        Dim m = Ui.Open(Fixture)
        Ui.Expect(Of frmWeightCase)(Sub(d)
                                        d.radCase2.Checked = True
                                        Ui.Click(d.btnOk)
                                    End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuWeightCase))
        Calc(m)
        ' Member 1's component 2 appears in case index 2 and is gone from case index 0, so the
        ' self-weight moves rather than being copied.
        Assert.NotEqual(0.0, Memb(0).resf(2, 2))
        Assert.Equal(0.0, Memb(0).resf(0, 2), 6)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub DeleteLoadClearsThatCase()
        Dim m = Ui.Open(Fixture)
        Ui.Expect(Of frmDeleteLoad)(Sub(d)
                                        d.chkLoad1.Checked = True
                                        Ui.Click(d.btnOk)
                                    End Sub)
        Ui.Answer(DialogResult.Yes)
        Ui.Act(Sub() Ui.Click(m.mnuDeleteLoad))
        ' Only case 1's loads go: node 2's case index 0 value is zero while its case index 1 value
        ' of -5 stays.
        Assert.Equal(0.0, Node(1).datf2(0, 0))
        Assert.Equal(-5.0, Node(1).datf2(1, 1))
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub CancelChangesNothing()
        Dim m = Ui.Open(Fixture)
        Dim shown = False
        Ui.Expect(Of frmLoadCase)(Sub(d)
                                      d.txtName1.Text = "固定"
                                      d.chkSum.Checked = True
                                      Ui.Click(d.btnCancel)
                                  End Sub)
        ' The two frmDispCase handlers are used in the order queued, so the second dialog opens
        ' showing the first one's choice.
        Ui.Expect(Of frmDispCase)(Sub(d)
                                      d.radCase1.Checked = True
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Expect(Of frmDispCase)(Sub(d)
                                      shown = d.radCase1.Checked
                                      d.radNone.Checked = True
                                      Ui.Click(d.btnCancel)
                                  End Sub)
        Ui.Act(Sub()
                   Ui.Click(m.mnuLoadSet)
                   Ui.Click(m.mnuDispCase)
                   Ui.Click(m.mnuDispCase)
               End Sub)
        ' Cancel leaves the names and the combo unchanged despite the typed name and the ticked
        ' sum.
        Assert.Equal("荷重条件1", UserName(0))
        Assert.Equal("荷重条件1", m.cboCase1.Items(0))
        Assert.True(shown)
        Assert.Equal(1, DispCase)
        Calc(m)
        ' Without the sum, member 1 has no component 5 result in case index 2.
        Assert.Equal(0.0, Memb(0).resf(2, 5))
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub NewDataDropsThePreviousDispAndWeightCase()
        Dim m = Ui.Open(Fixture)
        Ui.Expect(Of frmDispCase)(Sub(d)
                                      d.radCase1.Checked = True
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Expect(Of frmWeightCase)(Sub(d)
                                        d.radCase2.Checked = True
                                        Ui.Click(d.btnOk)
                                    End Sub)
        Ui.Answer(DialogResult.No)
        Ui.Act(Sub()
                   Ui.Click(m.mnuDispCase)
                   Ui.Click(m.mnuWeightCase)
                   Ui.Click(m.mnuNew)
               End Sub)
        ' New data resets DispCase to -1 and WeightCase to 0, whatever was chosen before.
        Assert.Equal(-1, DispCase)
        Assert.Equal(0, WeightCase)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

End Class
