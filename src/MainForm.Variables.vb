Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Reflection            'xml_serialize用

Partial Public Class MainForm

    '*/メインとなるメンバ変数
    '===========================================================
    Private strHelp As String
    '
    '
    '節点、部材のカウント用
    '描画用

    '
    '解析用

    '入力ダイアログから

#Region "プログレスバー"
    '
#End Region

#Region "データAPI"

    ' ユーザの解析条件名
#End Region

End Class
