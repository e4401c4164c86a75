''' <summary>
''' Start dialog that lists recent files that still exist and records the user's choice before
''' closing: new file, recent file, or open file. Load fills the list and applies dark mode. Each
''' link, or a double-click, sets job (and path for a recent file) and then closes the form, so both
''' public fields hold the result afterwards.
''' </summary>
Public Class frmOpening

    Public job = 0 '仕事内容　0:何もしない　1:新規作成　2:最近使ったデータ　3:ファイルを開く
    ''' <summary>
    ''' Set only for job 2, from the selected row's third column.
    ''' </summary>
    Public path = ""
    Private Sub frmOpening_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If RecentList IsNot Nothing Then
            Dim listStr() As String = {"", "", ""}
            For i = 0 To RecentList.Count - 1
                ' Missing files are left out of the view but stay in RecentList.
                If IO.File.Exists(RecentList(i).filePath) Then
                    listStr(0) = RecentList(i).fileTime
                    listStr(1) = RecentList(i).fileName
                    listStr(2) = RecentList(i).filePath
                    lvRecent.Items.Add(New ListViewItem(listStr))
                End If
            Next
        End If
        ' Closing the window any other way leaves job at 0.
        Me.job = 0
        If dark_mode = 1 Then
            setDarkMode()
        End If

    End Sub

    Private Sub setDarkMode()
        Dim backColor_ = Color.FromArgb(56, 56, 56)
        Dim backColor2_ = Color.FromArgb(64, 64, 64)
        Dim fontColor = Color.White
        Dim linkColor = Color.FromArgb(102, 158, 255)

        Me.BackColor = backColor_
        Me.ForeColor = fontColor
        lvRecent.BackColor = backColor2_
        lvRecent.ForeColor = fontColor

        For Each lkl As LinkLabel In getLinkLabel(Me)
            lkl.LinkColor = linkColor
        Next

        setButton(btnOk)

    End Sub

    Private Sub lnkNew_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkNew.LinkClicked
        Me.job = 1

        Me.Close()
    End Sub

    Private Sub lnkRecent_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkRecent.LinkClicked
        ' Without a selected row nothing happens and the dialog stays open.
        If lvRecent.SelectedItems.Count > 0 Then
            Me.path = lvRecent.SelectedItems(0).SubItems(2).Text
            Me.job = 2
            Me.Close()
        End If
    End Sub

    Private Sub lnkOpen_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkOpen.LinkClicked
        Me.job = 3
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same action as lnkRecent.
    ''' </summary>
    Private Sub lvRecent_DoubleClick(sender As Object, e As EventArgs) Handles lvRecent.DoubleClick
        If lvRecent.SelectedItems.Count > 0 Then
            Me.path = lvRecent.SelectedItems(0).SubItems(2).Text
            Me.job = 2
            Me.Close()
        End If
    End Sub

End Class
