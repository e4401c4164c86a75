''' <summary>
''' Starts the program through Ui.Start, which answers the opening dialog with its new-file link,
''' then checks the fresh window's single node, counters and four tabs.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsMainWindowAndOpeningDialogNewLeavesOneNode()
        Dim m = Ui.Start()
        Assert.Empty(Ui.Unexpected)
        Assert.True(m.Visible)
        Assert.Equal(0, nNode)
        Assert.Equal(-1, nMemb)
        Assert.Equal(1, m.lstNode.Items.Count)
        Assert.Contains("節点数 1", m.StatusLabel2.Text)
        Assert.Contains("部材数 0", m.StatusLabel3.Text)
        Assert.Equal(4, m.TabControl1.TabPages.Count)
        m.Dispose()
    End Sub

End Class
