''' <summary>
''' The fixtures use one section: E = 205000 N/mm2, A = 50 cm2, As = 0 (no shear deformation) and
''' I = 1 x 1.0E4 cm4, so EI = 20500 kN/cm2 x 10000 cm4.
''' </summary>
Public Class CalcTests
    Private Const EI As Double = 20500.0 * 10000.0

    Private Shared Function Messages(m As MainForm) As String()
        Return m.lvMessage.Items.Cast(Of ListViewItem).Select(Function(x) x.ImageIndex & x.Text).ToArray()
    End Function

    <Fact>
    Public Sub CantileverTipLoad()
        Dim m = Ui.Open("data/cantilever.fst.xml")
        Ui.Act(Sub() Ui.Click(m.mnuCalc))
        Assert.Equal({"0 処理を開始します", "1 処理は正常終了しました"}, Messages(m))
        Assert.Equal(3, m.TabControl1.SelectedIndex)
        Assert.Equal(-10 * 3.0, Memb(0).resf(0, 0), 2)             ' P L (kN m)
        Assert.Equal(-10 * 300.0 ^ 3 / (3 * EI) * 10, Node(1).resf(0, 1), 2)  ' P L^3 / 3EI (mm)
        Assert.Equal(10.0, Node(0).resf(0, 3), 2)
        m.radResultItem2.Checked = True
        Ui.Pump()
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub SimpleBeamMidspanLoad()
        Dim m = Ui.Open("data/simple.fst.xml")
        Ui.Act(Sub() Ui.Click(m.btnCalc))
        Assert.Equal(-20 * 6.0 / 4, Memb(0).resf(0, 2), 2)          ' P L / 4 under the load
        Assert.Equal(20 * 6.0 / 4, Memb(1).resf(0, 0), 2)
        Assert.Equal({10.0, 10.0}, {Node(0).resf(0, 3), Node(2).resf(0, 3)})
        Assert.Equal(-20 * 600.0 ^ 3 / (48 * EI) * 10, Node(1).resf(0, 1), 2)
        ' A pin at the roller's member end changes nothing.
        Memb(1).dati1(3) = 1
        Ui.Act(Sub() Ui.Click(m.btnCalc))
        Assert.Equal(-20 * 6.0 / 4, Memb(0).resf(0, 2), 2)
        Assert.Equal(-20 * 600.0 ^ 3 / (48 * EI) * 10, Node(1).resf(0, 1), 2)
        ' A load on a vertical spring support is ignored, as warned, and the other load still acts.
        Node(0).dati1(1) = 4 : Node(0).datf1(4) = 1 : Node(0).datf2(0, 1) = -5
        Node(2).dati1(1) = 1
        Ui.Act(Sub() Ui.Click(m.btnCalc))
        Assert.Contains("2 警告 ： 自由度のない方向に節点荷重が指定されています ( 節点番号 1 )", Messages(m))
        Assert.Equal(20.0, Node(0).resf(0, 3) + Node(2).resf(0, 3), 2)
    End Sub

    <Fact>
    Public Sub PortalHorizontalLoadIsBalanced()
        Dim m = Ui.Open("data/portal.fst.xml")
        Ui.Act(Sub() Ui.Click(m.mnuCalc1))
        Assert.Equal(-10.0, Node(0).resf(0, 2) + Node(3).resf(0, 2), 2)
        Assert.Equal(0.0, Node(0).resf(0, 3) + Node(3).resf(0, 3), 2)
        ' Moments about node 1: the load at 3 m against the vertical reaction at 4 m and the two
        ' base moments.
        Assert.Equal(10 * 3.0, Node(3).resf(0, 3) * 4 - Memb(0).resf(0, 0) - Memb(2).resf(0, 2), 2)
    End Sub

    <Theory>
    <InlineData("member", "3 エラー ： 部材が一つもありません")>
    <InlineData("support", "3 エラー ： X方向に関する変位の拘束がありません")>
    <InlineData("fixed", "3 エラー ： 節点の自由度が一つもありません")>
    <InlineData("load", "3 エラー ： 荷重が指定されていません")>
    <InlineData("loaddir", "2 警告 ： 自由度のない方向に節点荷重が指定されています ( 節点番号 2 )")>
    <InlineData("spring", "3 エラー ： 鉛直バネ支点のバネの値が入力されていません ( 節点番号 2 )")>
    <InlineData("section", "3 エラー ： 断面リストが指定されていません ( 部材 1 - 2 )")>
    <InlineData("free", "3 エラー ： 部材に関連づけられない節点があります ( 節点番号 3 )")>
    Public Sub FaultyModelIsRefused(fault As String, message As String)
        Dim m = Ui.Open("data/cantilever.fst.xml")
        Select Case fault
            Case "member" : nMemb = -1
            Case "support" : Node(0).dati1(1) = 2
            Case "fixed" : Node(1).dati1(1) = 3
            Case "load" : Node(1).datf2(0, 1) = 0
            Case "loaddir" : Node(1).dati1(1) = 2
            Case "spring" : Node(1).dati1(1) = 4
            Case "section" : Memb(0).dati1(4) = 0
            Case "free"
                MakeNodes(m, 600, 0)
        End Select
        Ui.Act(Sub() Ui.Click(m.mnuCalc))
        Assert.Contains(message, Messages(m))
        Assert.DoesNotContain("1 処理は正常終了しました", Messages(m))
        Assert.NotEqual(3, m.TabControl1.SelectedIndex)
    End Sub
End Class
