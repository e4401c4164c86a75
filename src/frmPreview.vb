' Shows a print preview window with page stepping, five fixed zoom steps and a one- or two-column
' layout, and returns OK when the user chooses to print or Cancel when the user closes it. The
' load handler restores size, position, zoom step and column count from the shared prev_ values.
' On first use it instead centres the window at 80% of the working area, and the close handler
' writes these values back. Each button handler moves page_num or zoom_num by one and then calls
' SetStatus, which pushes the value to PrintPreviewControl1 and enables or disables buttons so the
' indexes stay inside their ranges.
Imports System.Windows.Forms
Imports System.Drawing
Public Class frmPreview

    Const MAX_ZOOM As Integer = 4
    ''' <summary>
    ''' Indexed by zoom_num; MAX_ZOOM is the last index, so the array and the constant must change
    ''' together.
    ''' </summary>
    Dim zoom_value() As Single = {0.2, 0.3, 0.5, 0.7, 1.0}
    Dim page_num As Integer
    Dim zoom_num As Integer
    Dim column_num As Integer
    ''' <summary>
    ''' nAct 0 refreshes the page view and its buttons, and any other value refreshes zoom; only the
    ''' buttons of that mode are touched.
    ''' </summary>
    Private Sub SetStatus(ByVal nAct As Integer)
        Dim status As Boolean

        If nAct = 0 Then
            ' ページ
            PrintPreviewControl1.StartPage = page_num

            ' max_page is the page at which Next turns off; while pr_page_count is 0 it is raised
            ' to page_num whenever page_num passes it.
            If pr_page_count = 0 Then
                If max_page < page_num Then max_page = page_num
            Else
                max_page += 1
            End If

            If page_num = 0 Then
                status = False
            Else
                status = True
            End If
            btnBefore.Enabled = status

            If page_num = max_page Then
                status = False
            Else
                status = True
            End If
            btnNext.Enabled = status

            lblPage.Text = " Page : " & (page_num + 1)
        Else
            ' ズーム
            PrintPreviewControl1.Zoom = zoom_value(zoom_num)

            ' Disabling the buttons at the ends keeps zoom_num within 0 to MAX_ZOOM, so no click
            ' can index outside zoom_value; for example, at index 4 (zoom 1.0) Zoom In turns off.
            If zoom_num = MAX_ZOOM Then
                status = False
            Else
                status = True
            End If
            btnZoomIn.Enabled = status

            If zoom_num = 0 Then
                status = False
            Else
                status = True
            End If
            btnZoomOut.Enabled = status
        End If
    End Sub

    Private Sub frmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ウィンドウ位置取得
        If prev_stat = 0 Then
            ' First opening: the window is 80% of the working area each way, with a 10% margin at
            ' the top and left, so it sits centred.
            Me.Height = CInt(Screen.GetWorkingArea(Me).Height * 0.8)
            Me.Width = CInt(Screen.GetWorkingArea(Me).Width * 0.8)
            Me.Top = CInt(Screen.GetWorkingArea(Me).Height * 0.1)
            Me.Left = CInt(Screen.GetWorkingArea(Me).Width * 0.1)

            ' Index 2 starts the preview at zoom 0.5.
            zoom_num = 2
            column_num = 1
        Else
            Me.Height = prev_height
            Me.Width = prev_width
            Me.Top = prev_top
            Me.Left = prev_left

            zoom_num = prev_zoom
            column_num = prev_style
        End If

        ' Setting SelectedIndex raises SelectedIndexChanged. Tag 0 makes the handler ignore it, so
        ' column_num keeps the value just loaded, and the columns are set from it here.
        cboStyle.Tag = 0
        PrintPreviewControl1.Columns = column_num

        If column_num = 1 Then
            cboStyle.SelectedIndex = 0
        Else
            cboStyle.SelectedIndex = 1
        End If

        cboStyle.Tag = 1

        ' Page buttons are not run through SetStatus here; Previous starts disabled because
        ' page_num is 0 on a new form.
        PrintPreviewControl1.StartPage = page_num
        PrintPreviewControl1.Zoom = zoom_value(zoom_num)
        btnBefore.Enabled = False

        Call SetStatus(1)

        If dark_mode > 0 Then Call setDarkMode()

    End Sub
    Private Sub setDarkMode()
        Dim DarkColor1 As Color = Color.FromArgb(56, 56, 56)
        Dim DarkColor2 As Color = Color.FromArgb(64, 64, 64)
        ToolStrip1.Renderer = New CustomRenderer()
        ToolStrip1.BackColor = DarkColor1
        ToolStrip1.ForeColor = Color.White
        cboStyle.FlatStyle = FlatStyle.Flat
        cboStyle.BackColor = dark_color2
        cboStyle.ForeColor = Color.White
        PrintPreviewControl1.BackColor = DarkColor2
        StatusStrip1.BackColor = DarkColor1
        StatusStrip1.ForeColor = Color.White

    End Sub
    Private Sub frmPreview_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The bounds of a maximized window are not saved, so the next preview reopens with the
        ' last saved normal size, zoom and columns, or with the defaults if none were saved.
        If Me.WindowState <> FormWindowState.Maximized Then
            prev_stat = 1
            prev_height = Me.Height
            prev_width = Me.Width
            prev_top = Me.Top
            prev_left = Me.Left
            prev_zoom = zoom_num
            prev_style = column_num
        End If
    End Sub

    Private Sub cboStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStyle.SelectedIndexChanged
        If cboStyle.Tag = 1 Then
            ' Index 0 means one column and index 1 means two, matching how the load handler picks
            ' the index.
            column_num = cboStyle.SelectedIndex + 1
            PrintPreviewControl1.Columns = column_num
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Setting DialogResult lets the caller of ShowDialog tell printing apart from closing.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBefore.Click
        page_num -= 1
        SetStatus(0)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        page_num += 1
        SetStatus(0)
    End Sub

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        zoom_num += 1
        SetStatus(1)
    End Sub

    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        zoom_num -= 1
        SetStatus(1)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
