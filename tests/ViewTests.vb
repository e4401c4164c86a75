''' <summary>
''' Checks the main window's view controls: the status-bar legends for each load and result choice,
''' format settings, zoom limits, selection clearing, and a canvas colour kept across two starts.
''' Each test ends by asserting that Ui recorded no unexpected window.
''' </summary>
Public Class ViewTests

    <Fact>
    Public Sub ViewItemsLegendsZoomLimitsAndSelection()
        Dim m = Ui.Open("data/cantilever.fst.xml")
        Assert.Equal(" 節点座標 (cm) 上 : X , 下 : Y ", m.StatusLabel1.Text)
        m.chkNodePos.Checked = False
        Assert.Equal("   ", m.StatusLabel1.Text)
        m.TabControl1.SelectedIndex = 2
        Dim legends = {"節点荷重 (kN, kN･m)", "部材荷重リストの名称", "部材の固定端モーメント (kN･m)", "強制変位量 (mm)", "部材自重 (kN/m)"}
        Dim items = {m.radLoadItem1, m.radLoadItem2, m.radLoadItem3, m.radLoadItem4, m.radLoadItem5}
        For i = 0 To 4
            items(i).Checked = True
            Assert.Equal(" " & legends(i) & " ", m.StatusLabel1.Text)
        Next
        ' Runs the calculation through Ui.Act, so any modal window it opens is answered before the
        ' result radios are checked.
        Ui.Act(Sub() Ui.Click(m.btnCalc))
        legends = {"節点変位 (mm) 上 : X方向 , 下 : Y方向", "部材端及び中央部の曲げモーメント (kN･m)", "部材端のせん断力 (kN)", "部材端の軸力 (kN) 及び支点反力 (kN)"}
        items = {m.radResultItem1, m.radResultItem2, m.radResultItem3, m.radResultItem4}
        For i = 0 To 3
            items(i).Checked = True
            Assert.Equal(" " & legends(i) & " ", m.StatusLabel1.Text)
        Next
        m.cboFormat.SelectedIndex = 3
        m.cboMomentCurve.SelectedIndex = 0
        ' The combo indexes are expected to reach the shared ValFormat and MomentCurve, and format
        ' 3 shows Node(0).resf(0, 3) as 10.000.
        Assert.Equal({3, 0}, {ValFormat, MomentCurve})
        Assert.Equal("10.000", ResultVal(Node(0).resf(0, 3)))
        Ui.Pump()

        ' Zoom: a file without ZoomNum opens at step 2; in steps to 11, out to 0.
        Dim steps = 0
        While m.btnZoomIn.Enabled
            m.btnZoomIn.PerformClick() : steps += 1
        End While
        Assert.Equal(9, steps)
        steps = 0
        While m.btnZoomOut.Enabled
            m.btnZoomOut.PerformClick() : steps += 1
        End While
        Assert.Equal(11, steps)
        Assert.True(m.btnZoomIn.Enabled)

        ' Selection is cleared by Esc, by the cancel button and from the canvas menu.
        m.TabControl1.SelectedIndex = 0
        ' Esc is sent by invoking the protected OnKeyUp on the form through reflection, so no real
        ' keystroke is needed.
        For Each clear As Action In {Sub() GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {New KeyEventArgs(Keys.Escape)}),
                                     Sub() m.btnCancel.PerformClick(), Sub() m.mnuSelReset.PerformClick()}
            ' Each clearing route starts from the same selection of the second node, which enables
            ' its edit link; afterwards Node(1).dati2(4) must also read 0.
            m.lstNode.SetSelected(1, True)
            Assert.True(m.lnkNodeEdit.Enabled)
            clear()
            Assert.Equal({0, 0}, {m.lstNode.SelectedItems.Count, Node(1).dati2(4)})
            Assert.False(m.lnkNodeEdit.Enabled)
        Next
        Assert.Same(m.ContextMenuStrip1, m.picCanvas.ContextMenuStrip)
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub DarkColoursAreKeptAcrossStarts()
        Dim m = Ui.Start()
        m.cboColor.SelectedIndex = 1
        ' Index 1 gives the canvas dark_color2, and the second Start must come back with that
        ' index and colour.
        Assert.Equal(dark_color2, m.picCanvas.BackColor)
        m.Close()
        m = Ui.Start()
        Assert.Equal(1, m.cboColor.SelectedIndex)
        Assert.Equal(dark_color2, m.picCanvas.BackColor)
        m.cboColor.SelectedIndex = 0
        Assert.Equal(Drawing.Color.White, m.picCanvas.BackColor)
        m.Close()
        Assert.Empty(Ui.Unexpected)
    End Sub
End Class
