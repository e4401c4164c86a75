''' <summary>Builds a model as the user does: types X and Y and clicks the make link.</summary>
Module NodeSteps
    Public Sub MakeNodes(m As MainForm, ParamArray xy() As Double)
        ' Reads X,Y pairs, so xy needs an even length, and each pair gets its own Act, as one
        ' typed entry and click per node.
        For i = 0 To xy.Length - 1 Step 2
            m.txtPosX.Text = CStr(xy(i))
            m.txtPosY.Text = CStr(xy(i + 1))
            Ui.Act(Sub() Ui.Click(m.lnkMakeNode))
        Next
    End Sub

    ''' <summary>A left click on the canvas at node index i.</summary>
    Public Sub ClickNode(m As MainForm, i As Integer)
        ' OnMouseUp is protected, so reflection raises it on the canvas with one left click at the
        ' node's pixel position, held in Node(i).dati2(0) and dati2(1).
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(m.picCanvas, {New MouseEventArgs(MouseButtons.Left, 1, Node(i).dati2(0), Node(i).dati2(1), 0)})
        Ui.Pump()
    End Sub

    Public Function ListItems(l As ListBox) As String()
        ' Each item must be a String, or Cast throws.
        Return l.Items.Cast(Of String)().ToArray()
    End Function
End Module

Public Class NodeTests

    <Fact>
    Public Sub MakeNodeJoinsWithAutoMembAndRefusesOverlap()
        Dim m = Ui.Start()
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 300, 0, 300, 200)
        Ui.Answer(DialogResult.OK)
        ' 300.05 lies close enough to node 2 at (300, 0) to be refused as an overlap.
        MakeNodes(m, 300.05, 0)
        Assert.Empty(Ui.Unexpected)
        Assert.Equal({"この位置には別の節点が存在します"}, Ui.Messages)
        ' nNode is the last index, so 2 means three nodes.
        Assert.Equal(2, nNode)
        Assert.Equal({300.0, 200.0}, {Node(2).datf1(0), Node(2).datf1(1)})
        Assert.Equal({"1", "2", "3"}, ListItems(m.lstNode))
        Assert.Equal({"1 - 2", "2 - 3"}, ListItems(m.lstMemb))
        ' The canvas's context menu makes a node from the typed X and Y as well.
        Assert.Same(m.ContextMenuStrip1, m.mnuMakeNode.Owner)
        m.txtPosX.Text = "0" : m.txtPosY.Text = "200"
        Ui.Act(Sub() Ui.Click(m.mnuMakeNode))
        ' With auto member on, the new node 4 is joined to node 3.
        Assert.Equal({"1 - 2", "2 - 3", "3 - 4"}, ListItems(m.lstMemb))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub CanvasClickSelectsNodeAndMoveIsKept()
        Dim m = Ui.Start()
        MakeNodes(m, 300, 0)
        ' The canvas click selects node 2, so the move applies to it.
        ClickNode(m, 1)
        Ui.Expect(Of frmMoveNode)(Sub(d)
                                      d.txtMoveX.Text = "100" : d.txtMoveY.Text = "50"
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Expect(Of frmQueryDlg)(Sub(d) Ui.Click(d.btnOk))
        Ui.Act(Sub() Ui.Click(m.lnkNodeMove))
        Assert.Empty(Ui.Unexpected)
        ' Node 2 at (300, 0) shifted by (100, 50) ends at (400, 50), and node 1 stays at the
        ' origin.
        Assert.Equal({0.0, 0.0, 400.0, 50.0}, {Node(0).datf1(0), Node(0).datf1(1), Node(1).datf1(0), Node(1).datf1(1)})
        Assert.Empty(m.lstNode.SelectedIndices)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub MoveOntoAnotherNodeIsRefused()
        Dim m = Ui.Start()
        MakeNodes(m, 300, 0)
        m.lstNode.SetSelected(1, True)
        Ui.Expect(Of frmMoveNode)(Sub(d)
                                      d.txtMoveX.Text = "300" : d.radX2.Checked = True
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.lnkNodeMove))
        Assert.Empty(Ui.Unexpected)
        ' The move is refused without any query dialog, and node 2 keeps X 300.
        Assert.Equal({"移動先に別の節点が存在するため節点を移動できません"}, Ui.Messages)
        Assert.Equal(300.0, Node(1).datf1(0))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub CancelledMoveIsUndoneAndNoQueryStopsAsking()
        Dim m = Ui.Start()
        MakeNodes(m, 300, 0)
        m.lstNode.SetSelected(1, True)
        Ui.Expect(Of frmMoveNode)(Sub(d)
                                      d.txtMoveY.Text = "100"
                                      Ui.Click(d.btnOk)
                                  End Sub)
        Ui.Expect(Of frmQueryDlg)(Sub(d)
                                      d.chkNoQuery.Checked = True
                                      Ui.Click(d.btnCancel)
                                  End Sub)
        Ui.Act(Sub() Ui.Click(m.lnkNodeMove))
        Assert.Equal({300.0, 0.0}, {Node(1).datf1(0), Node(1).datf1(1)})
        ' A cancelled move keeps the node selected, while the accepted move above cleared the
        ' selection.
        Assert.True(m.lstNode.GetSelected(1))
        Ui.Expect(Of frmMoveNode)(Sub(d)
                                      d.txtMoveY.Text = "100"
                                      Ui.Click(d.btnOk)
                                  End Sub)
        ' No frmQueryDlg handler is queued here; the empty Unexpected list shows no query
        ' appeared, and the move was applied.
        Ui.Act(Sub() Ui.Click(m.lnkNodeMove))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal(100.0, Node(1).datf1(1))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub DeleteRemovesNodesAndTheirMembers()
        Dim m = Ui.Start()
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 300, 0, 600, 0)
        m.lstNode.SetSelected(0, True)
        Ui.Answer(DialogResult.Yes)
        Ui.Act(Sub() Ui.Click(m.lnkNodeDelete))
        Assert.Empty(Ui.Unexpected)
        ' The remaining nodes keep the labels 2 and 3, while the member's dati2 indices shift down
        ' to 0 and 1.
        Assert.Equal({"2", "3"}, ListItems(m.lstNode))
        Assert.Equal({"2 - 3"}, ListItems(m.lstMemb))
        Assert.Equal({0, 1}, {Memb(0).dati2(1), Memb(0).dati2(2)})
        m.Dispose()
    End Sub

    <Fact>
    Public Sub UndoRemovesLastNodeWithItsAutoMember()
        Dim m = Ui.Start()
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 300, 0)
        Ui.Act(Sub() Ui.Click(m.lnkNodeUndo))
        Assert.Equal({"1"}, ListItems(m.lstNode))
        Assert.Empty(ListItems(m.lstMemb))
        Assert.Equal(-1, nMemb)
        MakeNodes(m, 0, 300)
        ' After the undo, the next node takes number 2 again.
        Assert.Equal({"1", "2"}, ListItems(m.lstNode))
        ' With the other node deleted, undo leaves the only node in place.
        m.lstNode.SetSelected(0, True)
        Ui.Answer(DialogResult.Yes)
        Ui.Act(Sub() Ui.Click(m.lnkNodeDelete))
        Ui.Act(Sub() Ui.Click(m.lnkNodeUndo))
        Assert.Equal({"2"}, ListItems(m.lstNode))
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub CleanNodeRenumbersByCoordinate()
        Dim m = Ui.Start()
        m.chkAutoMemb.Checked = True
        MakeNodes(m, 300, 300, 300, 0)
        Ui.Answer(DialogResult.Yes)
        Ui.Act(Sub() Ui.Click(m.mnuCleanNode))
        Assert.Empty(Ui.Unexpected)
        ' The nodes (0,0), (300,300) and (300,0) are reordered so that (300,0) becomes index 1 and
        ' (300,300) index 2, and the labels restart from 1.
        Assert.Equal({300.0, 0.0, 300.0, 300.0}, {Node(1).datf1(0), Node(1).datf1(1), Node(2).datf1(0), Node(2).datf1(1)})
        Assert.Equal({"1", "2", "3"}, ListItems(m.lstNode))
        ' Each member keeps its geometry: 1 - 2 now reads 1 - 3, and 2 - 3 reads 3 - 2, with
        ' indices 2 and 1.
        Assert.Equal({"1 - 3", "3 - 2"}, ListItems(m.lstMemb))
        Assert.Equal({2, 1}, {Memb(1).dati2(1), Memb(1).dati2(2)})
        m.Dispose()
    End Sub

End Class
