' Windows Forms form whose constructor runs the designer's InitializeComponent and whose Dispose
' frees the designer's components before disposing the base form. The fields hold form-wide state
' (selection, zoom, drawing flags, load counters, XML tag names, default load-case names and
' drawing colours) shared by the class's members.
Option Explicit On
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Xml.Schema

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call (disposing True), not from
            ' a finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。

#End Region

    Dim DataID As Integer = 9014         'データ管理用ID
    Dim NodeNum As Integer = 1           '節点の個数(互換性のため残す）
    Dim RecentMemb As Integer = -1       '最後にクリックした要素番号
    ''' <summary>
    ''' VB bounds are upper indices, so this holds four Doubles, 0 to 3.
    ''' </summary>
    Dim Outline(3) As Double
    Dim bDraw As Boolean = True          'Paintイベントの待避用
    Dim nZoom As Integer = 5             '描画拡大率
    ''' <summary>
    ''' A 3 by 3 array, indices 0 to 2 in each dimension.
    ''' </summary>
    Dim LoadFlag(2, 2) As Integer        '節点荷重用のカウンター
    Dim ErrFlag As Integer = -1          'ファイル入出力関数のエラー用フラグ
    Dim bNoQuery As Boolean = False      'MouseDown時にモードを確認するかどうか
    Dim opening As Integer = 0           ' =3のとき工程の一部がオープン中
    Dim iNodeSel As Integer = -1         '部材関連
    Dim jNodeSel As Integer = -1

    '拡張入出力用XMLタグの定数
    Dim tagNode As String = "Node"
    Dim tagLoadCase As String = "LoadCase"
    Dim tagMemb As String = "Member"
    Dim tagMatList As String = "MatList"
    Dim tagLoadList As String = "LoadList"
    Dim tagLoad As String = "Load"
    Dim tagLoadName As String = "LoadName"
    Dim tagParameter As String = "Parameter"
    Dim tagVal As String = "Val"
    Dim tagValName As String = "Name"
    Dim DEF_USER_NAME() As String = {"荷重条件1", "荷重条件2", "荷重条件3", ""}

    ''' <summary>
    ''' FromArgb with three arguments gives a fully opaque colour.
    ''' </summary>
    Dim elem_color As Color = Color.FromArgb(0, 160, 233)
    Dim sel_color As Color = Color.FromArgb(255, 107, 0)

End Class
