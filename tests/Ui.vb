Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows for the tests. Each modal window that opens is handed, after the
''' timer's tick, to the next queued step; message boxes keep their text in Messages.
''' </summary>
Module Ui
    Private ReadOnly steps As New Queue(Of Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Unexpected As New List(Of String)
    Private WithEvents tick As Timer

    ''' <summary>Builds the main window as the program does and answers the opening dialog with "new",
    ''' or with the given step; "more" queues the steps that follow it.</summary>
    Public Function Start(Optional opening As Action(Of frmOpening) = Nothing, Optional more As Action(Of MainForm) = Nothing) As MainForm
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        steps.Clear() : handled.Clear() : Messages.Clear() : Unexpected.Clear()
        tick = New Timer With {.Interval = 20}
        tick.Start()
        Expect(If(opening, Sub(d) Click(d.lnkNew)))
        Dim m As New MainForm()
        If more IsNot Nothing Then more(m)
        m.Show()
        Pump()
        Return m
    End Function

    ''' <summary>Starts the program and opens a data file with File > Open.</summary>
    Public Function Open(path As String) As MainForm
        Dim m = Start()
        ExpectFile(m.OpenFileDialog1, IO.Path.GetFullPath(path))
        Act(Sub() Click(m.mnuOpen))
        Return m
    End Function

    ''' <summary>Queues a step for the next window, which must be a T.</summary>
    Public Sub Expect(Of T As Form)(act As Action(Of T))
        steps.Enqueue(Sub(f)
                          If TypeOf f Is T Then
                              act(DirectCast(f, T))
                          Else
                              Unexpected.Add(f.GetType().Name & " " & MessageText(f))
                              f.DialogResult = DialogResult.Cancel
                          End If
                      End Sub)
    End Sub

    ''' <summary>Queues the answer to a message box.</summary>
    Public Sub Answer(r As DialogResult)
        steps.Enqueue(Sub(f) f.DialogResult = r)
    End Sub

    ''' <summary>Queues the choice of a file in the program's open or save dialog.</summary>
    Public Sub ExpectFile(dlg As FileDialog, path As String)
        steps.Enqueue(Sub(f)
                          Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                          DirectCast(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = path
                          DirectCast(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dlg), Button).PerformClick()
                      End Sub)
    End Sub

    ''' <summary>Runs an action of the program and lets every queued step happen.</summary>
    Public Sub Act(a As Action)
        a()
        Pump()
    End Sub

    Public Sub Pump()
        Dim limit = DateTime.Now.AddSeconds(20)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While (steps.Count > 0 OrElse OpenModal() IsNot Nothing) AndAlso DateTime.Now < limit
        If steps.Count > 0 Then Unexpected.Add(steps.Count & " window(s) never opened") : steps.Clear()
        For i = 1 To 5 : Application.DoEvents() : Next
    End Sub

    Private Function OpenModal() As Form
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then Return f
        Next
        Return Nothing
    End Function

    Private Sub OnTick(sender As Object, e As EventArgs) Handles tick.Tick
        handled.RemoveWhere(Function(x) Not x.Visible)
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f) Then
                handled.Add(f)
                Dim txt As String = MessageText(f)
                If txt IsNot Nothing Then Messages.Add(txt)
                If steps.Count = 0 Then
                    Unexpected.Add(f.GetType().Name & " " & txt)
                    f.BeginInvoke(Sub() f.DialogResult = DialogResult.Cancel)
                Else
                    Dim s = steps.Dequeue()
                    f.BeginInvoke(Sub()
                                      Try
                                          s(f)
                                      Catch ex As Exception
                                          Unexpected.Add(ex.Message)
                                          f.DialogResult = DialogResult.Cancel
                                      End Try
                                  End Sub)
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>The text of a message box (Mono's MessageBoxForm), or Nothing for other windows.</summary>
    Public Function MessageText(f As Form) As String
        Dim fi = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If fi Is Nothing Then Return Nothing
        Return CStr(fi.GetValue(f))
    End Function

    ''' <summary>Clicks a button, menu item, tool button or link label as the user would.</summary>
    Public Sub Click(c As Object)
        If TypeOf c Is LinkLabel Then
            Dim l = DirectCast(c, LinkLabel)
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(l, {New LinkLabelLinkClickedEventArgs(If(l.Links.Count > 0, l.Links(0), New LinkLabel.Link()))})
        Else
            c.PerformClick()
        End If
    End Sub
End Module
