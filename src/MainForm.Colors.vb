Imports System.Drawing.Drawing2D

Partial Public Class MainForm

    ''' <summary>
    ''' Both Color fields start as Color.Empty until some code assigns them.
    ''' </summary>
    Private sup_color As System.Drawing.Color
    Private arrow_color As System.Drawing.Color

End Class
