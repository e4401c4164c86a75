Imports System.Text.RegularExpressions

''' <summary>
''' Print style, preview, print and page setup on tests/data/print.fst.xml, a portal frame whose
''' file chooses only the overall figure (one page). With the tables and results added it takes
''' three A4 pages, or five A5 pages. The printer is CUPS's PDF printer (.ci/printer).
''' </summary>
Public Class PrintTests

    ''' <summary>
    ''' cups-pdf writes each job into this folder under the user's home, where Printed looks for it.
    ''' </summary>
    Private ReadOnly PdfDir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    Private Function Open(calc As Boolean) As MainForm
        Dim m = Ui.Open("data/print.fst.xml")
        ' Only a calculated model can print result items, so the last test opens without calc to
        ' get that refusal.
        If calc Then Ui.Act(Sub() Ui.Click(m.mnuCalc))
        Return m
    End Function

    Private Sub TickTablesAndResults(d As frmPrintStyle)
        ' Nine items are ticked, leaving out 0, 5 and 6; item 0 is already on from the file.
        For Each c In {d.chkItem1, d.chkItem2, d.chkItem3, d.chkItem4, d.chkItem7, d.chkItem8, d.chkItem9, d.chkItem10, d.chkItem11}
            c.Checked = True
        Next
    End Sub

    ''' <summary>The pages the preview rendered: its control shows no start page past the last one.</summary>
    Private Function Rendered(p As frmPreview) As Integer
        p.PrintPreviewControl1.Refresh()
        ' A StartPage past the end is clamped to the last zero-based page, so adding 1 gives the
        ' count; with three pages, 99 becomes 2 and the result is 3.
        p.PrintPreviewControl1.StartPage = 99
        Rendered = p.PrintPreviewControl1.StartPage + 1
        p.PrintPreviewControl1.StartPage = 0
    End Function

    ''' <summary>Answers Mono's print or page setup dialog with its OK button.</summary>
    Private Sub ExpectPrinterDialog(Optional act As Action(Of Form) = Nothing)
        ' The printer dialogs are matched only as Form, and AcceptButton reaches their OK button
        ' without knowing its name.
        Ui.Expect(Of Form)(Sub(f)
                               If act IsNot Nothing Then act(f)
                               f.AcceptButton.PerformClick()
                           End Sub)
    End Sub

    Private Function PdfFiles() As String()
        ' An empty array when the folder is missing keeps Except in Printed working before the
        ' first job.
        Return If(IO.Directory.Exists(PdfDir), IO.Directory.GetFiles(PdfDir, "*.pdf"), New String() {})
    End Function

    ''' <summary>The PDF that cups-pdf writes for the job a moment after the program hands it over (then removed).</summary>
    Private Function Printed(before As String()) As String
        ' Polls up to 150 times at 100 ms, about 15 seconds, for a PDF that was not there before.
        For i = 1 To 150
            For Each f In PdfFiles().Except(before)
                Dim s = IO.File.ReadAllText(f, Text.Encoding.ASCII)
                ' %%EOF marks a finished PDF, so a file still being written is skipped until the
                ' next poll.
                If s.Contains("%%EOF") Then IO.File.Delete(f) : Return s
            Next
            Threading.Thread.Sleep(100)
        Next
        ' An empty result makes the callers' /Count assertion fail.
        Return ""
    End Function

    ' The steps only note what the dialogs show; the asserts come after they have closed.
    <Fact>
    Public Sub PrintStyleChangesPreviewAndPrintFromPreviewWritesItsPages()
        Dim m = Open(True)
        Dim before = PdfFiles()
        Dim seen As New List(Of Object)
        Ui.Expect(Of frmPreview)(Sub(p)
                                     seen.Add(Rendered(p))
                                     Ui.Click(p.btnClose)
                                 End Sub)
        Ui.Act(Sub() Ui.Click(m.btnPreview))
        Ui.Expect(Of frmPrintStyle)(Sub(d)
                                        ' One boolean records the starting ticks, which come from
                                        ' the file, before TickTablesAndResults changes them.
                                        seen.Add(d.chkItem0.Checked And d.chkLoad0.Checked And Not (d.chkItem8.Checked Or d.chkLoad1.Checked))
                                        TickTablesAndResults(d)
                                        Ui.Click(d.btnPreview)
                                    End Sub)
        Ui.Expect(Of frmPreview)(Sub(p)
                                     seen.Add(Rendered(p))
                                     ' From page 1, two Next clicks reach page 3 of 3, so Next is
                                     ' disabled there.
                                     Ui.Click(p.btnNext) : Ui.Click(p.btnNext)
                                     seen.Add(p.lblPage.Text) : seen.Add(p.btnNext.Enabled)
                                     Ui.Click(p.btnBefore)
                                     ' After one Back, the zero-based StartPage is 1, that is page
                                     ' 2.
                                     seen.Add(p.PrintPreviewControl1.StartPage)
                                     Dim z = p.PrintPreviewControl1.Zoom
                                     Ui.Click(p.btnZoomIn)
                                     seen.Add(p.PrintPreviewControl1.Zoom > z)
                                     Ui.Click(p.btnZoomOut)
                                     Ui.Click(p.btnPrint)
                                 End Sub)
        ExpectPrinterDialog()
        ' One click opens the style dialog, and its preview and the printer dialog open from
        ' inside it, so all three handlers are queued first.
        Ui.Act(Sub() Ui.Click(m.mnuPrnStyle))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal(New Object() {1, True, 3, " Page : 3", False, 1, True}, seen)
        Assert.Contains("/Count 3", Printed(before))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub PageSetupChangesThePaperOfPreviewAndPrint()
        Dim m = Open(True)
        Dim before = PdfFiles()
        Dim seen As New List(Of Object)
        Ui.Expect(Of frmPrintStyle)(Sub(d)
                                        TickTablesAndResults(d)
                                        Ui.Click(d.btnOk)
                                    End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuPrnStyle))
        Ui.Expect(Of frmPreview)(Sub(p)
                                     seen.Add(Rendered(p))
                                     p.cboStyle.SelectedIndex = 1
                                     Ui.Click(p.btnClose)
                                 End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuPreview))
        ' combobox_size is the paper size combo inside the page setup dialog.
        ExpectPrinterDialog(Sub(f) DirectCast(f.Controls.Find("combobox_size", True)(0), ComboBox).SelectedItem = "A5")
        Ui.Act(Sub() Ui.Click(m.mnuPageSetup))
        ' A second preview shows the two pages a side chosen before, and counts its pages afresh,
        ' so paging stops at the last A5 page.
        Ui.Expect(Of frmPreview)(Sub(p)
                                     seen.Add(p.PrintPreviewControl1.Columns)
                                     p.cboStyle.SelectedIndex = 0
                                     seen.Add(Rendered(p))
                                     ' Four Next clicks go from page 1 to page 5, the last A5
                                     ' page.
                                     For i = 1 To 4 : Ui.Click(p.btnNext) : Next
                                     seen.Add(p.btnNext.Enabled)
                                     Ui.Click(p.btnClose)
                                 End Sub)
        Ui.Act(Sub() Ui.Click(m.mnuPreview))
        ExpectPrinterDialog()
        Ui.Act(Sub() Ui.Click(m.btnPrint))
        Assert.Empty(Ui.Unexpected)
        Assert.Equal(New Object() {3, 2, 5, False}, seen)
        Dim pdf = Printed(before)
        Assert.Contains("/Count 5", pdf)
        ' A5 is 148 by 210 mm, about 419.5 by 595.3 points, so the box is 420 wide and 594 or 595
        ' high, depending on rounding.
        Assert.Matches("/MediaBox \[0 0 420 59[45]\]", pdf)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub PrintStyleKeepsChoiceOnCancelAndRefusesBadScaleAndResultsBeforeCalculation()
        Dim m = Open(False)
        Ui.Expect(Of frmPrintStyle)(Sub(d)
                                        d.chkItem0.Checked = False
                                        d.txtScale.Text = "0"
                                        ' Scale 0 is refused with a message, answered by the OK
                                        ' queued below, and the dialog stays open for the Cancel.
                                        Ui.Click(d.btnOk)
                                        Ui.Click(d.btnCancel)
                                    End Sub)
        Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.btnPrnStyle))
        ' Cancel discards both the unticked item 0 and the scale, which stays at 100.
        Assert.True(bPrnItem(0))
        Assert.Equal(100, pr_scale)
        Ui.Expect(Of frmPrintStyle)(Sub(d)
                                        d.chkItem8.Checked = True
                                        d.txtCaption.Text = "門型ラーメン"
                                        ' Printing results before any calculation is refused, yet
                                        ' the ticked item and the caption are kept.
                                        Ui.Click(d.btnPrint)
                                    End Sub)
        Ui.Answer(DialogResult.OK)
        Ui.Act(Sub() Ui.Click(m.mnuPrnStyle))
        Assert.True(bPrnItem(8))
        ' The caption is held in UserName(3), after the three case names.
        Assert.Equal("門型ラーメン", UserName(3))
        Assert.Equal({"入力値に誤りがあります", "計算を実行してください"}, Ui.Messages)
        Assert.Empty(Ui.Unexpected)
        m.Dispose()
    End Sub

End Class
