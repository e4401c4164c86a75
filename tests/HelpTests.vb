''' <summary>
''' Checks two help menu paths on a fresh main form: the about box must show the executable's own
''' four-part file version, and each help item whose file is absent must report that file by name in
''' a message.
''' </summary>
Public Class HelpTests

    <Fact>
    Public Sub AboutShowsTheExecutablesVersion()
        Dim m = Ui.Start()
        Dim shown As String = Nothing
        Ui.Expect(Of frmAbout)(Sub(d)
                                   shown = d.LabelVer.Text
                                   Ui.Click(d.btnClose)
                               End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuAbout))
        Dim v = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        Assert.Equal($"Ver.{v.FileMajorPart}.{v.FileMinorPart}.{v.FileBuildPart}.{v.FilePrivatePart}", shown)
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub HelpItemsWithoutTheirFileSayWhatIsMissing()
        Dim m = Ui.Start()
        For Each item In {m.mnuTutrial, m.mnuHistory, m.mnuUpdate}
            Ui.Answer(DialogResult.OK)
            Ui.Act(Sub() Ui.Click(item))
        Next
        Assert.Equal({"Tutrial2.pdf が見つかりません", "history.htm が見つかりません", "wiseupdt.exe が見つかりません"}, Ui.Messages)
        Assert.Empty(Ui.Unexpected)
    End Sub
End Class
