Public Class frmLoadCase
    Inherits Form
    Public name1, name2, name3 As String
    Public nSet As Integer
End Class
