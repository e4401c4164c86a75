' Holds the main form's fixed values: the job name, the file dialog filter and extension, canvas
' spacing, item counts for the node and member flat formats, the load case and zoom step limits,
' message state codes and a startup registry key.
Partial Public Class MainForm

#Region "定数"
    Private Const JOB_NAME As String = "かんたん平面骨組"
    ''' <summary>
    ''' The filter alternates description and pattern separated by "|", giving three choices, with
    ''' the first pattern matching FILE_EXT.
    ''' </summary>
    Private Const DEF_FILTER As String = _
    "かんたん平面骨組  iOS版フリーストラクチャー (*.fst.xml)|*.fst.xml|XMLファイル(*.xml)|*.xml|すべてのファイル(*.*)|*.*"
    Private Const TITLE_NONE As String = "無題"                                                  '未命名時に入力
    '
    '描画用
    Private Const CANVAS_GAP As Integer = 4                                                          '周囲の空白
    Private Const CANVAS_MARGIN_X As Integer = 60
    Private Const CANVAS_MARGIN_Y As Integer = 50
    '
    Private Const A_NODE_DATI1 As Integer = 5
    Private Const A_NODE_DATI2 As Integer = 9
    Private Const A_NODE_DATF1 As Integer = 9                                                     '入力用フラットフォーマットの項目数 node
    Private Const A_NODE_DATF2 As Integer = 7
    Private Const A_NODE_RESF As Integer = 9                                                   '出力用フラットフォーマットの項目数 node
    Private Const A_MEMB_DATI1 As Integer = 9
    Private Const A_MEMB_DATI2 As Integer = 5
    Private Const A_MEMB_DATI3 As Integer = 5
    Private Const A_MEMB_DATF1 As Integer = 11                                                     '入力用フラットフォーマットの項目数 memb
    Private Const A_MEMB_DATF2 As Integer = 13
    Private Const A_MEMB_RESF As Integer = 13                                                  '出力用フラットフォーマットの項目数 memb
    '
    Private Const MAX_LOAD As Integer = 2                                                              '=荷重ケース数
    Private Const MAX_ZOOM As Integer = 11                                                         '描画倍率の段階数
    Private Const VOID_SECTION As String = "指定なし"                                             '断面データ未設定の場合
    '
    Private Const IMG_INFO As Integer = 0                                                              'MSG状態
    Private Const IMG_NORMAL As Integer = 1                                                        'MSG状態
    Private Const IMG_WARNING As Integer = 2                                                       'MSG状態
    Private Const IMG_ERROR As Integer = 3                                                         'MSG状態
    '
    Private Const MSG_SAVE As String = "データが変更されています。保存しますか？"
    Private Const USE_FONT As String = "Tahoma"
    ''' <summary>
    ''' Relative key path with backslash separators, meant to be opened under a registry hive.
    ''' </summary>
    Private Const KEY_START As String = "Software\Structure\kantan12\Startup"
    ''' <summary>
    ''' The extension has two dots, so Path.GetExtension on such a file name returns only ".xml".
    ''' </summary>
    Private Const FILE_EXT As String = ".fst.xml"
#End Region

End Class
