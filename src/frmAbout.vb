''' <summary>
''' Shows the running executable's four-part file version on the about dialog and, when dark_mode is
''' above 0, recolors the form and its close button. The file also holds a tool strip renderer that
''' draws no border.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim fv As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        ' The version parts come from the executable's file version resource; for example 2, 1, 0
        ' and 5 give Ver.2.1.0.5.
        Dim sVer As String = "Ver." & fv.FileMajorPart & "." & fv.FileMinorPart
        sVer = sVer & "." & fv.FileBuildPart & "." & fv.FilePrivatePart
        LabelVer.Text = sVer

        If dark_mode > 0 Then
            BackColor = dark_color3
            ForeColor = Color.White
            setButton(btnClose)
        End If

    End Sub

End Class

Class CustomRenderer
    Inherits System.Windows.Forms.ToolStripProfessionalRenderer

    ''' <summary>
    ''' An empty override leaves the tool strip border undrawn.
    ''' </summary>
    Protected Overrides Sub OnRenderToolStripBorder(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)

    End Sub
End Class
