''' <summary>
''' Tests the node dialog on one node and on two selected nodes against the global Node array. The
''' support code goes in dati1(1) with its spring in datf1(4), loads by case and component in datf2,
''' forced-displacement flags in dati1(2) to dati1(4) and the X value in datf1(5). A support that
''' differs between the nodes shows as -1 and is kept per node, and Cancel writes nothing.
''' </summary>
Public Class EditNodeTests

    ''' <summary>Starts with two nodes, the second typed in at X 300, both selected when sel is set.</summary>
    Private Function StartTwoNodes(Optional sel As Boolean = True) As MainForm
        Dim m = Ui.Start()
        MakeNodes(m, 300, 0)
        ' A single-line If takes both statements after Then, so neither selection happens when sel
        ' is False.
        If sel Then m.lstNode.SetSelected(0, True) : m.lstNode.SetSelected(1, True)
        Return m
    End Function

    <Fact>
    Public Sub EditOneNodeSetsSupportSpringAndLoad()
        Dim m = Ui.Start()
        m.lstNode.SetSelected(0, True)
        Ui.Expect(Of frmEditNode)(Sub(d)
                                      Assert.Equal(UserName(1), d.lblCase1.Text)
                                      d.cboSupport.SelectedIndex = 4
                                      d.txtBane.Text = "500"
                                      ' txtLoad ik is case i and component k. Row 1 is the second
                                      ' case, column 0 is X and column 2 is the moment, stored in
                                      ' datf2(1, 0) and datf2(1, 2).
                                      d.txtLoad10.Text = "12"
                                      d.txtLoad12.Text = "-3.5"
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.lnkNodeEdit))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal(4, Node(0).dati1(1))
        Assert.Equal(500.0, Node(0).datf1(4))
        Assert.Equal(12.0, Node(0).datf2(1, 0))
        Assert.Equal(-3.5, Node(0).datf2(1, 2))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub EditSeveralNodesSetsSupportLoadAndDisplacement()
        Dim m = StartTwoNodes()
        Ui.Expect(Of frmEditNode)(Sub(d)
                                      Assert.Equal(2, d.nSelect)
                                      Assert.False(d.txtLoad02.Enabled)
                                      d.cboSupport.SelectedIndex = 1
                                      d.txtLoad01.Text = "-10"
                                      d.chkDispX.Checked = True
                                      ' The X flag goes to dati1(2) and the 5 mm to datf1(5), on
                                      ' both nodes.
                                      d.txtDispX.Text = "5"
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.lnkNodeEdit))
        Assert.Empty(Ui.Unexpected)
        For n = 0 To 1
            Assert.Equal(1, Node(n).dati1(1))
            Assert.Equal(-10.0, Node(n).datf2(0, 1))
            Assert.Equal(1, Node(n).dati1(2))
            Assert.Equal(5.0, Node(n).datf1(5))
        Next
        m.Dispose()
    End Sub

    <Fact>
    Public Sub MixedSupportStaysUntouchedAndCancelChangesNothing()
        Dim m = StartTwoNodes(False)
        ' A pin on one node and a spring of 200 on the other make the shown support -1.
        Node(0).dati1(1) = 1 : Node(1).dati1(1) = 4 : Node(1).datf1(4) = 200
        m.lstNode.SetSelected(0, True) : m.lstNode.SetSelected(1, True)
        Ui.Expect(Of frmEditNode)(Sub(d)
                                      Assert.Equal(-1, d.dati(0))
                                      Assert.Equal(-1, d.cboSupport.SelectedIndex)
                                      ' Only the case-3 X load is typed, so each node keeps its
                                      ' own support code and spring.
                                      d.txtLoad20.Text = "7"
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.lnkNodeEdit))
        Assert.Equal(1, Node(0).dati1(1))
        Assert.Equal(4, Node(1).dati1(1))
        Assert.Equal(200.0, Node(1).datf1(4))
        Assert.Equal(7.0, Node(1).datf2(2, 0))

        m.lstNode.SetSelected(1, True)
        Ui.Expect(Of frmEditNode)(Sub(d)
                                      ' Cancel must leave code 4, load 7 and the rotation flag
                                      ' dati1(4) at 0.
                                      d.cboSupport.SelectedIndex = 3
                                      d.txtLoad20.Text = "9"
                                      d.chkDispR.Checked = True
                                      Ui.Click(d.btnCancel)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.lnkNodeEdit))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal(4, Node(1).dati1(1))
        Assert.Equal(7.0, Node(1).datf2(2, 0))
        Assert.Equal(0, Node(1).dati1(4))
        m.Dispose()
    End Sub

End Class
