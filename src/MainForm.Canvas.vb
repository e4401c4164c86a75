' Draws the frame model on picCanvas and keeps the node and member lists, selection flags and
' pixel positions in step with the model arrays. SetOrg fixes the pixel origin and canvas size
' from the model extents, and SetNodePos turns node coordinates into pixels. DrawMembData then
' draws each member from those pixels according to ViewMode, handing labels, arrows and moment
' curves to the smaller drawing routines. Selection lives both in the list boxes and in per-item
' flags (Node dati2(4), Memb dati2(0)); GetNodeSelect and GetMembSelect copy the first into the
' second before editing or deleting. DataChanged counts edits, and a nonzero ErrFlag stops result
' drawing.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '---- Canvas関係 ----

    Dim DataChanged As Integer
    ''' <summary>
    ''' Pixel position of the model origin on picCanvas; SetOrg may move it, and SetNodePos adds
    ''' each node's offset to it.
    ''' </summary>
    Dim OrgX As Integer                 'キャンバス上の原点位置
    Dim OrgY As Integer
    ''' <summary>
    ''' Model length per pixel: SetOrg and SetNodePos divide model coordinates by it, so a larger
    ''' value shrinks the drawing, and it must not be zero.
    ''' </summary>
    Dim LenPix As Single
    Dim ViewMode As Integer             '1=モデル図, 2=荷重図, 3=応力度図
    ''' <summary>
    ''' When nonzero, DrawMembData treats load cases with index 2 and above as calculated even if
    ''' LoadFlag(idx, 2) is zero.
    ''' </summary>
    Dim LoadSet As Integer              '荷重定義の有無
    Dim text_color As Color       '要素色, 選択要素色, 文字色


#Region "Canvas描画ルーチン"

    Private Sub DrawMembData(g As Graphics, n As Integer)
        '部材描画
        Dim pn As New Pen(elem_color)
        ' Member ends are stored as node numbers and mapped to array indices; a negative result
        ' for either end makes the member skip drawing entirely.
        Dim ni As Integer = GetNodeIndex(Memb(n).dati1(0))        '始点側節点番号
        Dim nj As Integer = GetNodeIndex(Memb(n).dati1(1))        '終点側節点番号
        Dim x1, y1, x2, y2 As Integer
        Dim xp As Integer
        Dim yp As Integer

        'データ整合性チェック
        If ni < 0 Or nj < 0 Then
            Exit Sub
        End If

        ' Uses the pixels stored by SetNodePos, so SetNodePos must run after any move, scale or
        ' origin change and before drawing.
        x1 = Node(ni).dati2(0)
        y1 = Node(ni).dati2(1)
        x2 = Node(nj).dati2(0)
        y2 = Node(nj).dati2(1)

        '部材
        If Memb(n).dati2(0) = 1 And ViewMode < 2 Then
            pn.Color = sel_color
        End If
        g.DrawLine(pn, x1, y1, x2, y2)

        Dim fbw As New SolidBrush(Color.White)
        Dim fb As New SolidBrush(elem_color)
        If Memb(n).dati2(0) = 1 And ViewMode < 2 Then
            fb.Color = sel_color
        End If
        ' dati1(2) marks the start end and dati1(3) the far end: 1 draws a hollow 6 px circle
        ' centred 7 px in from the node, and 2 adds a filled 4 px dot inside it.
        If Memb(n).dati1(2) > 0 Then
            PosOnLine(x1, y1, x2, y2, 7, xp, yp)
            g.FillEllipse(fbw, xp - 3, yp - 3, 6, 6)
            g.DrawEllipse(pn, xp - 3, yp - 3, 6, 6)
            If Memb(n).dati1(2) = 2 Then
                g.FillEllipse(fb, xp - 2, yp - 2, 4, 4)
            End If
        End If

        If Memb(n).dati1(3) > 0 Then
            PosOnLine(x2, y2, x1, y1, 7, xp, yp)
            g.FillEllipse(fbw, xp - 3, yp - 3, 6, 6)
            g.DrawEllipse(pn, xp - 3, yp - 3, 6, 6)
            If Memb(n).dati1(3) = 2 Then
                g.FillEllipse(fb, xp - 2, yp - 2, 4, 4)
            End If
        End If

        ' The / result is converted to Integer with round-half-to-even, e.g. (3+4)/2 = 3.5 gives 4
        ' but (1+4)/2 = 2.5 gives 2.
        Dim xc As Integer = (x1 + x2) / 2
        Dim yc As Integer = (y1 + y2) / 2

        Dim d As Integer
        Dim xd As Integer
        Dim yd As Integer
        Dim idx As Integer

        If ViewMode = 1 Then

            '部材コード表示
            If chkMembCode.Checked Then
                pn.Color = Color.Gray
                fbw.Color = Color.Gray
                ' DrawArrow sets pn.Width to 1 as a side effect, which does no harm because the
                ' member line is already drawn.
                PosOnLine(xc, yc, x2, y2, 30, xd, yd)
                DrawArrow(g, pn, fbw, xc, yc, xd, yd, 1)        '部材軸
                PosRotate(xc, yc, xd, yd, -Math.PI / 2, xp, yp)
                DrawArrow(g, pn, fbw, xc, yc, xp, yp, 1)        '時計回りに90度回転
            End If

            '部材名表示
            If chkMembName.Checked And Memb(n).dati1(4) > 0 Then
                ' dati1(4) holds a section number rather than a MatList index; a number with no
                ' match draws no name.
                idx = GetMatIndex(Memb(n).dati1(4))
                If idx > -1 Then
                    DrawMembStr(g, x1, y1, x2, y2, "", "", MatList(idx).name)
                End If
            End If

        ElseIf ViewMode = 2 Then

            ' The combo index selects both the load-definition slot dati1(5 + idx) and row idx of
            ' datf2, so the combo order must follow the load case numbering.
            idx = cboCase1.SelectedIndex
            If radLoadItem2.Checked And GetLoadIndex(Memb(n).dati1(5 + idx)) > -1 Then        '部材荷重
                d = GetLoadIndex(Memb(n).dati1(5 + idx))
                LoadArrow(g, xc, yc, x2, y2, LoadList(d).dir)
                DrawMembStr(g, x1, y1, x2, y2, "", "", LoadList(d).name)

            ElseIf radLoadItem3.Checked And Math.Abs(Memb(n).datf2(idx, 0)) + Math.Abs(Memb(n).datf2(idx, 1)) > 0.1 Then
                '等分布荷重
                DrawMembStr(g, x1, y1, x2, y2, FloatToStr(Memb(n).datf2(idx, 0), 0),
                            FloatToStr(Memb(n).datf2(idx, 1), 0), "")

            ElseIf radLoadItem5.Checked And Memb(n).datf1(7) > 0.01 And idx = WeightCase Then
                ' Self-weight is drawn only for the case WeightCase; direction 1 makes LoadArrow
                ' point straight down the screen from the midpoint.
                LoadArrow(g, xc, yc, x2, y2, 1)
                Dim ftmp As New Font(USE_FONT, 8)
                Dim fbt As New SolidBrush(text_color)
                g.DrawString(FloatToStr(Memb(n).datf1(7), 0), ftmp, fbt, xc + 4, yc + 4)
                ftmp.Dispose() : fbt.Dispose()
            End If

        ElseIf ViewMode = 3 Then

            idx = cboCase2.SelectedIndex
            ' Results are hidden while ErrFlag is nonzero, which EditNode1 sets after every
            ' accepted change.
            If ErrFlag <> 0 Or radResultItem0.Checked Then
                Exit Sub
            End If
            If LoadFlag(idx, 2) = 0 AndAlso Not (idx >= 2 AndAlso LoadSet <> 0) Then        '計算対象ケースかどうか
                Exit Sub
            End If

            If radResultItem2.Checked Then          'MC
                If MomentCurve > 0 Then
                    DrawMomentCurve(g, x1, y1, x2, y2, n, idx)
                End If

                ' Columns 0 and 2 go to the start and end and column 1 to the centre; DrawMembStr
                ' swaps labels together with ends, so each value stays beside its own node.
                DrawMembStr(g, x1, y1, x2, y2,
                            ResultVal(Memb(n).resf(idx, 0)),
                            ResultVal(Memb(n).resf(idx, 2)),
                            ResultVal(Memb(n).resf(idx, 1)))

            ElseIf radResultItem3.Checked Then      'Qs
                DrawMembStr(g, x1, y1, x2, y2,
                            ResultVal(Memb(n).resf(idx, 3)),
                            ResultVal(Memb(n).resf(idx, 4)), "")

            ElseIf radResultItem4.Checked Then      'CT
                If Math.Abs(Memb(n).resf(idx, 5)) + Math.Abs(Memb(n).resf(idx, 6)) < 0.01 Then   '値がゼロなら表示しない
                    Exit Sub
                End If

                If Math.Abs(Memb(n).resf(idx, 5) + Memb(n).resf(idx, 6)) < 0.01 Then    'N(i)=-N(j)の場合は符号付き表示
                    ' For example, 12.3 and -12.3 pass the test and show the magnitude of 12.3
                    ' followed by " C"; a start value at or below 0.01 gets T.
                    Dim str As String = ResultVal(Math.Abs(Memb(n).resf(idx, 5)))
                    If Memb(n).resf(idx, 5) > 0.01 Then
                        str &= " C"
                    Else
                        str &= " T"
                    End If
                    DrawMembStr(g, x1, y1, x2, y2, "", "", str)

                Else                                                                 'N(i)またはN(j)が0の場合
                    DrawMembStr(g, x1, y1, x2, y2,
                                ResultVal(Memb(n).resf(idx, 5)),
                                ResultVal(Memb(n).resf(idx, 6)), "")
                End If

            End If

        End If

    End Sub

    Private Sub DrawMembStr(g As Graphics, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, s1 As String, s2 As String, s3 As String)
        '部材端に複数の文字列を描画
        '文字列の向きは部材と平行（水平部材の場合は上側に配置）
        Dim f As New Font(USE_FONT, 8)
        ' fh sets how far labels sit off the line; w, half of it, is a rough width per character
        ' for right-aligning and centring.
        Dim fh As Integer = f.Height
        Dim w As Integer = f.Height \ 2        '文字幅
        Dim xc As Integer       '途中計算用
        Dim yc As Integer
        Dim xo As Integer       'オフセット量
        Dim yo As Integer
        Dim th As Double        '部材角度
        Dim fb As New SolidBrush(text_color)

        ' Swapping ends and labels together keeps x1 <= x2, so text reads left to right and the
        ' Atan angle below stays within ±90 degrees.
        If x1 > x2 Then         '左端を常に始点にする
            xc = x1 : yc = y1
            Dim st As String = s1
            x1 = x2 : y1 = y2 : x2 = xc : y2 = yc
            s1 = s2 : s2 = st
        End If

        xc = (x1 + x2) \ 2
        yc = (y1 + y2) \ 2

        If y1 = y2 Then     '水平部材

            ' Labels sit fh + 3 px above the line; e.g. with fh = 12, w = 6 and s2 = "123", s2
            ' starts 3 + 18 = 21 px left of the right end.
            yo = y1 - 3 - fh
            If s1 <> "" Then
                g.DrawString(s1, f, fb, x1 + 3, yo)
            End If
            If s2 <> "" Then
                g.DrawString(s2, f, fb, x2 - 3 - w * s2.Length, yo)
            End If
            If s3 <> "" Then
                ' \ binds looser than *, so this is (w * length) \ 2, half the estimated width.
                g.DrawString(s3, f, fb, xc - w * s3.Length \ 2, yo)
            End If

        Else
            'オフセット位置の計算
            If x1 = x2 Then
                If y1 > y2 Then
                    th = -Math.PI / 2
                Else
                    th = Math.PI / 2
                End If
            Else
                th = Math.Atan((y2 - y1) / (x2 - x1))
            End If

            If s1 <> "" Then
                xo = x1 + 3 * Math.Cos(th)
                yo = y1 + 3 * Math.Sin(th)
                DrawRotateStr(g, f, fh, th, xo, yo, s1)
            End If

            If s2 <> "" Then
                ' The end label is pulled back along the member by its estimated width plus 3 px
                ' so that it finishes near the far node.
                xo = x2 - (w * s2.Length + 3) * Math.Cos(th)
                yo = y2 - (w * s2.Length + 3) * Math.Sin(th)
                DrawRotateStr(g, f, fh, th, xo, yo, s2)
            End If

            If s3 <> "" Then
                xo = xc - w * (s3.Length \ 2) * Math.Cos(th)
                yo = yc - w * (s3.Length \ 2) * Math.Sin(th)
                DrawRotateStr(g, f, fh, th, xo, yo, s3)
            End If

        End If
        f.Dispose() : fb.Dispose()

    End Sub

    Private Sub DrawMomentCurve(g As Graphics, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, m As Integer, nLoad As Integer)
        '曲げモーメント図の描画
        If MomentCurve = 0 Or MaxMoment < 0.01 Then
            Exit Sub
        End If

        Dim Ratio As Double         '何ピクセル/kN*m
        Dim xc, yc As Integer
        Dim x1M, y1M, x2M, y2M As Integer
        ' Settings 1, 2 and 3 draw MaxMoment 20, 40 or 80 px tall; e.g. MaxMoment 50 with setting
        ' 2 gives 0.8 px per unit, so a moment of 25 lies 20 px off the member.
        Select Case MomentCurve
            Case 1
                Ratio = 20 / MaxMoment
            Case 2
                Ratio = 40 / MaxMoment
            Case 3
                Ratio = 80 / MaxMoment
            Case Else
                Exit Sub
        End Select

        Dim p As New Pen(Color.Silver)
        Dim mi As Double = Memb(m).resf(nLoad, 0)
        Dim mj As Double = Memb(m).resf(nLoad, 2)
        ' A point mp px along the member is turned 90 degrees about the end node, and the sign
        ' picks the side; under half a pixel rounds to 0 and no ordinate line is drawn.
        Dim mp As Integer = Ratio * Math.Abs(mi)
        If mp = 0 Then
            x1M = x1
            y1M = y1
        Else
            PosOnLine(x1, y1, x2, y2, mp, xc, yc)
            If mi < 0 Then
                PosRotate(x1, y1, xc, yc, -Math.PI / 2, x1M, y1M)
            Else
                PosRotate(x1, y1, xc, yc, Math.PI / 2, x1M, y1M)
            End If
            g.DrawLine(p, x1, y1, x1M, y1M)
        End If

        mp = Ratio * Math.Abs(mj)
        If mp = 0 Then
            x2M = x2
            y2M = y2
        Else
            PosOnLine(x2, y2, x1, y1, mp, xc, yc)
            If mj < 0 Then
                PosRotate(x2, y2, xc, yc, -Math.PI / 2, x2M, y2M)
            Else
                PosRotate(x2, y2, xc, yc, Math.PI / 2, x2M, y2M)
            End If
            g.DrawLine(p, x2, y2, x2M, y2M)
        End If

        ' When the two end values shown in the Qs view cancel, the end ordinates are joined by a
        ' straight line and no curve is computed.
        If Math.Abs(Memb(m).resf(nLoad, 3) + Memb(m).resf(nLoad, 4)) < 0.01 Then    '直線の場合
            If Math.Abs(mi) + Math.Abs(mj) > 0.01 Then
                g.DrawLine(p, x1M, y1M, x2M, y2M)
            End If
            Exit Sub
        End If

        '曲線図の描画
        Dim a, b, c, w, r As Double
        Dim xm, ym As Integer
        Dim wx, sinx, cosx As Double
        Dim s As Double
        Dim ds As Double

        ' The parabola meets mi (after the sign flip below) at s = 0, r at s = w/2 and mj at s =
        ' w: substituting s = w into a*s*s + b*s + c leaves exactly mj, and s = w/2 leaves r.
        r = -Memb(m).resf(nLoad, 1)          'M(x)=a*xx+b*x+c
        ' Pixel length, so s and the coefficients are in pixels and only Ratio scales the moment.
        w = Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))
        mi *= -1

        a = (2 * (mj - mi) + 4 * (mi - r)) / w / w
        b = (4 * r - 3 * mi - mj) / w
        c = mi

        ' Uses y1 - y2 because screen y grows downward; sinx and cosx lay each ordinate
        ' perpendicular to the member.
        wx = Math.Atan2(y1 - y2, x2 - x1)
        cosx = Math.Cos(wx)
        sinx = Math.Sin(wx)

        ' Ten steps of w/10, with x1M and y1M reused as the moving pen; once s passes w the last
        ' segment joins the j-end ordinate, so rounding in s can add or drop one short segment.
        ds = w / 10
        s = 0
        Do
            s += ds
            If s > w Then
                g.DrawLine(p, x1M, y1M, x2M, y2M)        '図の一番右
                Exit Do
            End If
            xm = CInt(x1 + s * cosx - Ratio * (a * s * s + b * s + c) * sinx)
            ym = CInt(y1 - s * sinx - Ratio * (a * s * s + b * s + c) * cosx)
            g.DrawLine(p, x1M, y1M, xm, ym)
            x1M = xm
            y1M = ym
        Loop

    End Sub

    Private Sub DrawRotateStr(g As Graphics, f As Font, h As Integer, r As Double, x1 As Integer, y1 As Integer, s As String)
        '文字列を角度r傾けて描画
        Dim fb As New SolidBrush(text_color)
        Dim xo, yo As Integer       'オフセット量

        ' Shifts (3 + h) px across the text direction; for r = 0 this gives (x1, y1 - 3 - h), the
        ' same place as the horizontal labels.
        xo = x1 + (3 + h) * Math.Sin(r)
        yo = y1 - (3 + h) * Math.Cos(r)
        g.TranslateTransform(xo, yo)
        ' RotateTransform takes degrees; ResetTransform then clears every transform on g,
        ' including any that the caller had set.
        g.RotateTransform(180 * r / Math.PI)
        g.DrawString(s, f, fb, 0, 0)
        g.ResetTransform()
        fb.Dispose()

    End Sub

    Private Sub LoadArrow(g As Graphics, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, nDir As Integer)
        '部材荷重の矢印
        Dim xp As Integer
        Dim yp As Integer
        Dim xrot As Integer
        Dim yrot As Integer

        ' 4 and 5 point 25 px across the member (rotated -90 and +90 degrees), 2 right, 3 left, 0
        ' up, and any other value down, with the head at the far point.
        If nDir = 4 Or nDir = 5 Then
            PosOnLine(x1, y1, x2, y2, 25, xp, yp)
            If nDir = 4 Then
                PosRotate(x1, y1, xp, yp, -Math.PI / 2, xrot, yrot)
            Else
                PosRotate(x1, y1, xp, yp, Math.PI / 2, xrot, yrot)
            End If
        ElseIf nDir = 2 Or nDir = 3 Then
            If nDir = 2 Then
                xrot = x1 + 25
            Else
                xrot = x1 - 25
            End If
            yrot = y1
        Else
            If nDir = 0 Then
                yrot = y1 - 25
            Else
                yrot = y1 + 25
            End If
            xrot = x1
        End If

        Dim p As New Pen(Color.Gray)
        Dim b As New SolidBrush(Color.Gray)
        DrawArrow(g, p, b, x1, y1, xrot, yrot, 2)
        p.Dispose() : b.Dispose()

    End Sub

    Private Sub DrawArrow(g As Graphics, sp As Pen, sb As SolidBrush, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, Optional line_w As Integer = 2)
        '三角矢印の描画
        Dim p(2) As Point
        Dim xp As Integer
        Dim yp As Integer

        sp.Width = line_w
        g.DrawLine(sp, x1, y1, x2, y2)

        p(0).X = x2
        p(0).Y = y2
        ' A point 5 px back from the tip is turned ±45 degrees about the tip, which gives the two
        ' base corners of the head.
        PosOnLine(x2, y2, x1, y1, 5, xp, yp)        '三角形の底部
        PosRotate(x2, y2, xp, yp, -Math.PI / 4, p(1).X, p(1).Y)
        PosRotate(x2, y2, xp, yp, Math.PI / 4, p(2).X, p(2).Y)
        g.FillPolygon(sb, p)

    End Sub

    Private Sub InitNodeList()
        '節点情報とコンボボックスの初期化
        Dim n As Integer
        ' Node numbers are added in array order, so list position i is Node(i); GetNodeSelect
        ' relies on this.
        lstNode.Items.Clear()
        cboNode1.Items.Clear()
        cboNode2.Items.Clear()

        For n = 0 To nNode
            lstNode.Items.Add(CStr(Node(n).dati1(0)))
            cboNode1.Items.Add(CStr(Node(n).dati1(0)))
            cboNode2.Items.Add(CStr(Node(n).dati1(0)))
            Node(n).dati2(4) = 0            'Select
        Next n

        lstNode.ClearSelected()
        ' Needs at least one node, because SelectedIndex 0 on an empty combo raises an exception.
        cboNode1.SelectedIndex = 0
        cboNode2.SelectedIndex = 0
        lnkNodeEdit.Enabled = False
        lnkNodeMove.Enabled = False
        lnkNodeDelete.Enabled = False

    End Sub

    Private Sub InitMembList()
        '部材情報の初期化
        Dim n As Integer
        lstMemb.Items.Clear()

        For n = 0 To nMemb
            ' Items are text such as "3 - 7"; GetMembSelect maps them back by parsing, not by
            ' position.
            lstMemb.Items.Add(GetMembMark(Memb(n).dati1(0), Memb(n).dati1(1)))
            Memb(n).dati2(0) = 0        'Select
        Next n

        lstMemb.ClearSelected()
        lnkMembEdit.Enabled = False
        lnkMembDivide.Enabled = False
        lnkMembReverse.Enabled = False
        lnkMembDelete.Enabled = False

    End Sub

    Private Sub InitMatList()
        '断面リストコンボボックスの初期化
        Dim n As Integer

        cboMatList.Items.Clear()
        ' Entry 0 stands for no section, so combo index k refers to MatList(k - 1).
        cboMatList.Items.Add(VOID_SECTION)          '無指定

        For n = 0 To nMatList
            cboMatList.Items.Add(MatList(n).name)
        Next n

        cboMatList.SelectedIndex = 0

    End Sub

    Private Function GetNodeSelect() As Integer
        '節点の選択配列を更新し、選択された個数を返す
        Dim i As Integer
        Dim n As Integer = 0

        For i = 0 To lstNode.Items.Count - 1
            If lstNode.GetSelected(i) Then
                Node(i).dati2(4) = 1
                n += 1
            Else
                Node(i).dati2(4) = 0
            End If
        Next i

        Return n

    End Function

    Private Function GetMembSelect() As Integer
        '部材の選択配列を更新し、選択された個数を返す
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer = 0

        ' Every flag is cleared first, including the value 2 that DeleteMemb reads as a delete
        ' mark.
        For i = 0 To nMemb
            Memb(i).dati2(0) = 0
        Next i

        For i = 0 To lstMemb.Items.Count - 1
            If lstMemb.GetSelected(i) Then
                ' Selected rows whose text matches no member are neither flagged nor counted.
                j = GetMembIndex(CStr(lstMemb.Items(i)))
                If j <> -1 Then
                    Memb(j).dati2(0) = 1
                    n += 1
                End If
            End If
        Next i

        Return n

    End Function

    Private Function GetMembMark(ni As Integer, nj As Integer) As String
        '部材コードを返す
        Return ni & " - " & nj
    End Function

    Private Function GetMembIndex(s As String) As Integer
        '部材コードから部材番号を返す
        '（注）「"1-3"」の逆も許容（終点始点逆でも検索可能）
        Dim val1 As String = ""
        Dim val2 As String = ""
        Dim f As Integer = -1
        Dim i As Integer
        Dim ni As Integer

        GetSubString(s, "-", val1, val2, 0)
        If val1 = "" Or val2 = "" Then
            Return -1
        End If

        ' Implicit string-to-Integer conversion; text that is not a number raises an exception
        ' rather than returning -1.
        ni = val1
        Dim nj As Integer = val2
        For i = 0 To nMemb
            ' The first match wins in either direction, so "7 - 3" finds a member stored 3 to 7,
            ' and duplicates always resolve to the lowest index.
            If (Memb(i).dati1(0) = ni And Memb(i).dati1(1) = nj) Or
                (Memb(i).dati1(0) = nj And Memb(i).dati1(1) = ni) Then            '始終点が逆の場合も
                f = i
                Exit For
            End If
        Next i

        Return f

    End Function

    Private Sub DeleteMemb()
        '削除指定された部材を削除
        Dim i As Integer
        Dim n As Integer
        Dim tmpMemb() As OneMemb = Nothing

        n = -1
        ' Members flagged 2 are dropped and the survivors keep their order; if all are flagged, n
        ' stays -1 and nMemb becomes -1.
        For i = 0 To nMemb
            If Memb(i).dati2(0) <> 2 Then
                n += 1
                ReDim Preserve tmpMemb(n)
                ReDim tmpMemb(n).dati1(A_MEMB_DATI1)
                ReDim tmpMemb(n).dati2(A_MEMB_DATI2)
                ReDim tmpMemb(n).datf1(A_MEMB_DATF1)
                ReDim tmpMemb(n).datf2(MAX_LOAD, A_MEMB_DATF2)
                ReDim tmpMemb(n).resf(MAX_LOAD, A_MEMB_RESF)
                tmpMemb(n) = Memb(i)
            End If
        Next i

        ' Entries above the new nMemb remain in the array; only nMemb bounds later loops.
        For i = 0 To n
            InitMembData(i)
            Memb(i) = tmpMemb(i)
        Next i

        nMemb = n
        UpdateStatusBar()

        DataChanged += 1
    End Sub

    Private Function SetOrg() As Integer
        '原点位置とキャンバスサイズの設定
        Dim ef As Integer = 0
        Dim HgtPanel As Integer
        Dim w As Integer

        HgtPanel = PanelScroll.Height - 2 * CANVAS_GAP
        ' If the left extent Outline(0) would fall left of the margin, OrgX moves right; e.g.
        ' Outline(0) = -2 with LenPix = 0.01 lies 200 px left of OrgX, so OrgX becomes
        ' CANVAS_MARGIN_X + 200.
        If OrgX + CInt(Outline(0) / LenPix) < CANVAS_MARGIN_X - 1 Then        '-1はOutline(0)近傍をわずかに確保し、切れるのを防ぐため
            OrgX = CANVAS_MARGIN_X - CInt(Outline(0) / LenPix)
            ef += 1
        End If

        picCanvas.Width = OrgX + CInt(Outline(1) / LenPix) + CANVAS_MARGIN_X * 2

        If OrgY - CInt(Outline(3) / LenPix) < CANVAS_MARGIN_Y - 1 Then
            OrgY = CANVAS_MARGIN_Y + CInt(Outline(3) / LenPix)
            ef += 1
        End If

        w = OrgY - CInt(Outline(2) / LenPix) + CANVAS_MARGIN_Y
        If w > picCanvas.Height Then
            picCanvas.Height = w
        End If

        ' If the model plus 100 px fits the panel, OrgY keeps its distance from the bottom: height
        ' 600 with OrgY 500 gives 100, so a 400 px panel moves OrgY to 300.
        w = CInt((Outline(3) - Outline(2)) / LenPix) + 100
        If w < HgtPanel Then
            w = picCanvas.Height - OrgY
            picCanvas.Height = HgtPanel
            OrgY = HgtPanel - w
            ef += 1
        End If

        ' Counts the origin or height adjustments; the width is rewritten on every call
        ' regardless.
        Return ef

    End Function

    Private Sub SetNodePos()
        '節点のキャンバス上における位置を設定
        Dim i As Integer
        For i = 0 To nNode
            ' Model y points up and screen y down, hence the minus; e.g. OrgX 50, LenPix 0.01 and
            ' x = 1.5 give 200.
            Node(i).dati2(0) = OrgX + CInt(Node(i).datf1(0) / LenPix)
            Node(i).dati2(1) = OrgY - CInt(Node(i).datf1(1) / LenPix)
        Next i
    End Sub

    Private Sub ResetNodeSelect()
        '節点選択の解除
        Dim i As Integer
        lstNode.ClearSelected()
        For i = 0 To nNode
            Node(i).dati2(4) = 0
        Next i

        lnkNodeEdit.Enabled = False
        lnkNodeMove.Enabled = False
        lnkNodeDelete.Enabled = False

    End Sub

    Private Sub ResetMembSelect()
        '部材選択の解除
        Dim i As Integer
        lstMemb.ClearSelected()
        For i = 0 To nMemb
            Memb(i).dati2(0) = 0
        Next i

        lnkMembEdit.Enabled = False
        lnkMembDivide.Enabled = False
        lnkMembReverse.Enabled = False
        lnkMembDelete.Enabled = False

    End Sub

    Private Sub EditNode()
        '節点データの編集
        Dim cn As Integer = GetNodeSelect()
        Select Case cn
            Case 1
                EditNode1()

            Case Is > 1
                EditNode2(cn)

        End Select

        ResetNodeSelect()
        picCanvas.Refresh()
    End Sub

    Private Sub EditNode1()
        Dim f As New frmEditNode
        f.nSelect = 1
        Dim k As Integer
        Dim i As Integer
        Dim n As Integer = 0
        Dim np As Integer = -1
        'ダイアログ起動とデータ受け渡し

        For i = 0 To nNode
            ' Only the first flagged node is edited, so GetNodeSelect must have set the flags.
            If Node(i).dati2(4) = 1 Then
                np = i
                Exit For
            End If
        Next i

        If np < 0 Then
            Exit Sub
        End If

        f.dati(0) = Node(np).dati1(1)
        f.dati(1) = Node(np).dati1(2)
        f.dati(2) = Node(np).dati1(3)
        f.dati(3) = Node(np).dati1(4)
        f.bane = Node(np).datf1(4)

        For i = 0 To 2
            For k = 0 To 2
                f.datf2(i, k) = Node(np).datf2(i, k)
            Next k
        Next i
        f.datf3(0) = Node(np).datf1(5)
        f.datf3(1) = Node(np).datf1(6)

        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            '節点データの変更
            If f.ChangedStat > 0 Then
                Node(np).dati1(1) = f.dati(0)
                Node(np).datf1(4) = f.bane
                n += 1
                DataChanged += 1
                ErrFlag = True
            End If

            '荷重データの変更
            If f.ChangedLoad > 0 Then
                For i = 0 To 2
                    For k = 0 To 2
                        Node(np).datf2(i, k) = f.datf2(i, k)
                    Next k
                Next i
                DataChanged += 1
                ErrFlag = True
            End If

            '表示設定
            If f.ChangedDisp > 0 Then
                Node(np).dati1(2) = f.dati(1)
                Node(np).dati1(3) = f.dati(2)
                Node(np).dati1(4) = f.dati(3)
                Node(np).datf1(5) = f.datf3(0)
                Node(np).datf1(6) = f.datf3(1)
                DataChanged += 1
                ErrFlag = True
            End If

            If n > 0 Then
                ClearCanvas()
            End If
        End If

        f.Dispose()
    End Sub

#End Region

End Class
