''' <summary>
''' Analyses a plane frame by the direct stiffness method. StiffMain reads nodes, members, springs
''' and prescribed displacements from StiffInput and sizes a skyline profile from the equation
''' numbers in ndsp. Matrix then assembles MembMatrix's member matrices into that profile. Gauss
''' factorises the profile once; then, for each load set, LoadSet builds the right-hand side, Gauss
''' solves it for displacements, and Stress writes member forces and node displacements to
''' StiffOutput. The module arrays are shared state: skk holds the matrix MembMatrix built last, and
''' lcmq and _femk carry member loads from LoadSet to Stress, so the calls must run in that order.
''' </summary>
Module Stiff
    Private maxj, maxm As Integer, ' ¾×ÅÀØÊ–â”,µ,°Þ”
            xcod(), ycod(), engm(), porm(), area(), gint(), sara(), rigd(), zbane(), bane(), fdsp() As Double,
            ndsp(), mcnd(), noda(), nodb(), nodig(), lcmq(), nequ(), neqd() As Integer, ' °ÀÝÃŞß(³Ğ°Ñ‹L½)
            pld_num(), cmq_num() As Integer, ' °Œ°¸×ÀÝ¼Ş®İ
            pld_val() As Double, cmq_val(,) As Double,
            skk(6, 6), _femk(,) As Double ' °Œ°–¯ÄØÏÂÀÝÃŞß
    ''' <summary>
    ''' Returns 1 once every load set is written, or 0 when Matrix or the first Gauss call gives a
    ''' non-positive result; in that case no output file is created.
    ''' </summary>
    Public Function StiffMain() As Integer ' ¯ÄØÏÂ½Àİİ¼Ş®İ
        Dim dmyi, res, ii, jj, incg, i1, i2, nloadset, ity, itx, maxb, mmsg As Integer,
            res1(13) As Double, maxd, tmp(), mcmq, mpdl As Integer,
            maxs As Integer,
            stor(), wk() As Double,
            maxa() As Integer,
            swout As IO.StreamWriter,
            stwk As IO.StreamReader,
            fs As IO.FileStream
        res = 0
        stwk = IO.File.OpenText(StiffInput)
        ' The header gives node count, member count, load-set count, spring count,
        ' prescribed-displacement count and largest node number; adding 0.1 before CInt makes 2.5
        ' become 3 rather than round to even.
        LineToVal(stwk.ReadLine(), res1, dmyi, 5)
        maxj = CInt(res1(0) + 0.1)
        maxm = CInt(res1(1) + 0.1)
        nloadset = CInt(res1(2) + 0.1)
        maxb = CInt(res1(3) + 0.1)
        maxd = CInt(res1(4) + 0.1)
        maxs = CInt(res1(5) + 0.1)
        ' Nodes are stored at the index of their own number, not in read order, so arrays must
        ' reach the larger of maxs and maxj.
        If maxs < maxj Then maxs = maxj
        ' Each node owns slots 3n to 3n+2 of ndsp and each member owns slots 2m and 2m+1 of the
        ' end arrays; the index arithmetic below relies on this.
        ReDim xcod(maxs), ycod(maxs), ndsp(3 * (maxs + 1)), noda(maxm), nodb(maxm),
            engm(maxm), porm(maxm),
            area(maxm), gint(maxm),
            sara(maxm), mcnd(2 * (maxm + 1)),
            rigd(2 * (maxm + 1)),
            zbane(2 * (maxm + 1)), bane(maxb), nequ(maxb),
            fdsp(maxd), neqd(maxd)
        ' mmsg ends as the highest equation number in ndsp, which is the number of unknowns; 0
        ' marks a restrained direction that has no equation.
        mmsg = 0
        For ii = 1 To maxj
            Call LineToVal(stwk.ReadLine(), res1, dmyi, 5) : incg = res1(0) + 0.1
            xcod(incg) = res1(1) : ycod(incg) = res1(2)
            For itx = 0 To 2
                ndsp(3 * incg + itx) = res1(3 + itx)
                If ndsp(3 * incg + itx) > mmsg Then mmsg = ndsp(3 * incg + itx)
            Next itx
        Next ii
        ' Each member line holds its number, end nodes a and b, material and section values (some
        ' scaled on read), two end conditions and two end spring values.
        For ii = 1 To maxm
            Call LineToVal(stwk.ReadLine(), res1, dmyi, 11) : incg = res1(0) + 0.1
            noda(incg) = CInt(res1(1) + 0.1)
            nodb(incg) = CInt(res1(2) + 0.1)
            engm(incg) = 0.1 * res1(3) : porm(incg) = res1(4)
            area(incg) = res1(5)
            gint(incg) = 10000.0 * res1(6)
            sara(incg) = res1(7)
            mcnd(2 * incg) = CInt(res1(8) + 0.1)
            mcnd(2 * incg + 1) = CInt(res1(9) + 0.1)
            zbane(2 * incg) = 100.0 * res1(10) : zbane(2 * incg + 1) = 100.0 * res1(11)
        Next ii
        ' A spring line names an equation whose diagonal gets bane added in Matrix; a prescribed
        ' line names an equation and its target displacement.
        If maxb > 0 Then
            For ii = 1 To maxb
                Call LineToVal(stwk.ReadLine(), res1, dmyi, 2)
                nequ(ii) = CInt(res1(0) + 0.1)
                bane(ii) = 10000.0 * res1(1)
            Next ii
        End If
        If maxd > 0 Then
            For ii = 1 To maxd
                Call LineToVal(stwk.ReadLine(), res1, dmyi, 2)
                neqd(ii) = CInt(res1(0) + 0.1)
                fdsp(ii) = res1(1)
            Next ii
        End If
        ' nodig(k) becomes the skyline column height of equation k: the distance from the topmost
        ' coupled equation down to k, counting the diagonal.
        ReDim nodig(mmsg), maxa(mmsg + 1), wk(mmsg)
        For ii = 0 To mmsg
            nodig(ii) = 0
        Next ii
        ReDim tmp(5)
        ' A member couples all six equations of its two nodes. Only pairs with column tmp(3) >=
        ' row tmp(2) are kept, and a zero product skips restrained directions; coupling equations
        ' 4 and 9 gives column 9 a height of 9-4+1 = 6.
        For jj = 1 To maxm
            For i1 = 0 To 1
                If i1 = 0 Then
                    tmp(0) = noda(jj)
                Else
                    tmp(0) = nodb(jj)
                End If
                For i2 = 0 To 1
                    If i2 = 0 Then
                        tmp(1) = noda(jj)
                    Else
                        tmp(1) = nodb(jj)
                    End If
                    For ity = 0 To 2
                        For itx = 0 To 2
                            tmp(2) = ndsp(3 * tmp(0) + ity)
                            tmp(3) = ndsp(3 * tmp(1) + itx)
                            tmp(4) = tmp(2) * tmp(3)
                            If tmp(3) >= tmp(2) And tmp(4) <> 0 Then
                                tmp(5) = tmp(3) - tmp(2) + 1
                                If nodig(tmp(3)) < tmp(5) Then nodig(tmp(3)) = tmp(5)
                            End If
                        Next itx
                    Next ity
                Next i2
            Next i1
        Next jj
        ' maxa(k) is the stor index of equation k's diagonal. Heights 1, 2 and 3 give maxa = 1, 2,
        ' 4, 7 and stor indices 1..6. A zero height still reserves one slot for the diagonal.
        incg = 1
        maxa(1) = 1
        For ii = 2 To mmsg + 1
            If nodig(ii - 1) = 0 Then incg = incg + 1 Else incg = incg + nodig(ii - 1)
            maxa(ii) = incg
        Next ii
        jj = maxa(mmsg + 1) - 1
        ReDim stor(jj)
        For ii = 0 To jj
            stor(ii) = 0.0
        Next ii
        ReDim lcmq(maxm), _femk(maxm, 6)
        ' Gauss with isw 0 factorises stor in place, and that factor is reused unchanged for every
        ' load set below.
        res = Matrix(mmsg, maxb, maxd, stor, maxa)
        If res > 0 Then
            res = Gauss(stor, maxa, mmsg, wk, 0)
        Else
            stwk.Close()
            Return 0
        End If
        If res <= 0 Then
            stwk.Close()
            Return 0
        End If
        fs = IO.File.Create(StiffOutput)
        swout = New IO.StreamWriter(fs)
        ' Each load set opens with two counts: nodal loads (equation number and value) and member
        ' loads (member number and seven values).
        For ii = 1 To nloadset
            Call LineToVal(stwk.ReadLine(), res1, dmyi, 1)
            mpdl = CInt(res1(0) + 0.1)
            mcmq = CInt(res1(1) + 0.1)
            ReDim pld_num(mpdl), pld_val(mpdl), cmq_num(mcmq), cmq_val(mcmq, 6)
            For jj = 1 To mpdl
                Call LineToVal(stwk.ReadLine(), res1, dmyi, 1)
                pld_num(jj) = CInt(res1(0) + 0.1) : pld_val(jj) = res1(1)
            Next jj
            For jj = 1 To mcmq
                Call LineToVal(stwk.ReadLine(), res1, dmyi, 7) : cmq_num(jj) = CInt(res1(0) + 0.1)
                For itx = 0 To 6
                    cmq_val(jj, itx) = res1(itx + 1)
                Next itx
            Next jj
            ' LoadSet fills wk as the right-hand side, Gauss with isw 2 overwrites it with
            ' displacements, and Stress writes one line per member, then one per node.
            res = LoadSet(mmsg, wk, mpdl, mcmq, maxd)
            res = Gauss(stor, maxa, mmsg, wk, 2)
            res = Stress(swout, wk, mmsg)
        Next ii
        swout.Flush()
        swout.Close()
        fs.Close()
        stwk.Close()
        Return 1
    End Function
    ''' <summary>
    ''' The entry for row r, column c (r &lt;= c) goes to maxa(c) + c - r, so row 4, column 6 with
    ''' maxa(6) = 20 lands in stif(22).
    ''' </summary>
    Private Function Matrix(ByVal nmax As Integer, ByVal maxb As Integer, ByVal maxd As Integer, _
        ByRef stif() As Double, ByRef maxa() As Integer) As Integer ' ¼Àİİ&à°Ìß„
        Dim ity, idy, jty, jdy, ieqn, kgsa, krow, kcol, imem As Integer,
            wk3() As Double, kk() As Integer
        ReDim wk3(2), kk(5)
        For imem = 1 To maxm
            Call MembMatrix(imem, wk3, 1)
            For ity = 0 To 1
                If ity = 0 Then
                    kk(0) = noda(imem)
                Else
                    kk(0) = nodb(imem)
                End If
                For jty = 0 To 1
                    If jty = 0 Then
                        kk(1) = noda(imem)
                    Else
                        kk(1) = nodb(imem)
                    End If
                    For idy = 0 To 2
                        For jdy = 0 To 2
                            kk(2) = ndsp(3 * kk(0) + idy) : kk(3) = ndsp(3 * kk(1) + jdy)
                            kk(4) = kk(2) * kk(3)
                            If kk(3) >= kk(2) And kk(4) <> 0 Then
                                kgsa = maxa(kk(3)) + kk(3) - kk(2)
                                ' Local indices 0-2 are node a's three directions and 3-5 are node
                                ' b's, matching the layout of skk.
                                krow = 3 * ity + idy : kcol = 3 * jty + jdy
                                stif(kgsa) += skk(krow, kcol)
                            End If
                        Next jdy
                    Next idy
                Next jty
            Next ity
        Next imem
        If (maxb > 0) Then
            For ieqn = 1 To maxb
                kgsa = maxa(nequ(ieqn))
                stif(kgsa) += bane(ieqn)
            Next ieqn
        End If
        ' Prescribed displacements use a penalty: the diagonal is multiplied by 1e7 and fdsp is
        ' scaled by the enlarged diagonal. A diagonal of 50 and target 0.2 become 5e8 and 1e8, so
        ' the solved value comes out near 0.2.
        If maxd > 0 Then
            For ieqn = 1 To maxd
                kgsa = maxa(neqd(ieqn))
                stif(kgsa) *= 10000000.0
                fdsp(ieqn) *= stif(kgsa)
            Next ieqn
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Always writes the member's direction cosines to ws(0) and ws(1). isw -1 stops there, 0
    ''' leaves the local stiffness in skk, and 1 rotates skk to global axes. Local order is axial,
    ''' transverse and rotation at end a, then the same at b. Coincident end nodes give cl = 0 and
    ''' non-finite cosines.
    ''' </summary>
    Private Sub MembMatrix(ByVal m As Integer, ByRef ws() As Double, ByVal isw As Integer) ' ±ºÞİ°Œ°¸×&à°Ìß„&±ÛÃŞŞ°³ÏÁª“
        Dim i, j, k As Integer, dua As Double,
            bu, bv, cl, c0, qo, qn, s1, s2, c2, s3, s4, c3, c6, c7, rc, rs, rco As Double,
            wkm1(,) As Double, wkm2(,) As Double
        ReDim wkm1(6, 6), wkm2(6, 6)
        For i = 0 To 5
            For j = 0 To 5
                skk(i, j) = 0.0
            Next j
        Next i
        qo = xcod(noda(m)) : s1 = xcod(nodb(m)) : qn = ycod(noda(m)) : s2 = ycod(nodb(m))
        cl = Math.Sqrt((s1 - qo) * (s1 - qo) + (s2 - qn) * (s2 - qn))
        ' ·ÄÞİÍŞÙÏÂÍŞËŞÙÉØ°¼ÏÎŞ¸Êß°ÀÏÌŞº
        ws(0) = (s1 - qo) / cl : ws(1) = (s2 - qn) / cl
        If isw <> -1 Then ' à°Ìß„±ÛÃŞŞ°³ÏÁª“
            s3 = rigd(2 * m) : s4 = rigd(2 * m + 1)
            ' bu is the length left after removing end offsets s3 and s4, and bv is the engm·gint
            ' product used by every bending term.
            bu = cl - s3 - s4
            bv = engm(m) * gint(m)
            ' ±ÛÃŞŞ°Ìß
            '¦¦¦¯ÀÄ¯ÁÌŞ°³ÏÁª“
            c2 = 1.0
            ' An end factor is 1 for a rigid connection, 0 for condition 1, and k/(k + 6·bv/bu)
            ' for a spring end under condition 2, which lies between 0 and 1.
            If mcnd(2 * m) = 1 Then
                c2 = 0.0
            ElseIf mcnd(2 * m) = 2 Then
                c2 = zbane(2 * m) / (zbane(2 * m) + 6.0 * bv / bu)
            End If
            c3 = 1.0
            If mcnd(2 * m + 1) = 1 Then
                c3 = 0.0
            ElseIf mcnd(2 * m + 1) = 2 Then
                c3 = zbane(2 * m + 1) / (zbane(2 * m + 1) + 6.0 * bv / bu)
            End If
            c0 = 1.0 ' ¾°Ì×°Ìß
            ' Shear deformation enters only when sara exceeds 0.1, through the shear stiffness
            ' engm/(2(1+porm))·sara/bu; otherwise c0 stays 1.
            If sara(m) > 0.1 Then
                dua = engm(m) / (2.0 * (1.0 + porm(m))) * sara(m) / bu
                c0 = dua / (dua + 12.0 * bv / (bu * bu * bu))
            End If
            ' With c2 = c3 = c0 = 1, s1 is 6, rc = 12bv/bu³, rco = c6 = 6bv/bu², rs = s2 = 4bv/bu
            ' and c7 = 2bv/bu, the usual rigidly connected beam terms.
            s1 = c3 + 2.0 * c0 + c3 * c0 + c2 * (1.0 - 4.0 * c3 * (c0 - 1.0) + c0)
            rc = 12.0 * bv / (bu * bu * bu) * c0 * (c2 + c3 + 4.0 * c2 * c3) / s1
            rco = 12.0 * bv / (bu * bu) * c2 * c0 * (1.0 + 2.0 * c3) / s1
            rs = 6.0 * bv / bu * c2 * (c3 + 2.0 * c0 + c3 * c0) / s1
            c6 = 12.0 * bv / (bu * bu) * c3 * c0 * (1.0 + 2.0 * c2) / s1
            c7 = 6.0 * bv / bu * c2 * c3 * (-1.0 + 3.0 * c0) / s1
            s2 = 6.0 * bv / bu * c3 * (c2 + 2.0 * c0 + c2 * c0) / s1
            ' Only the lower triangle is filled, with offset terms in s3 and s4; the following
            ' loop mirrors it to make skk symmetric.
            skk(0, 0) = engm(m) * area(m) / cl : skk(1, 1) = rc ' ¼Àİİ°Œ°¸×¸ÙÏÆÀ°
            skk(2, 2) = rs + 2.0 * rco * s3 + rc * s3 * s3 : skk(3, 3) = skk(0, 0)
            skk(4, 4) = skk(1, 1) : skk(5, 5) = s2 + 2.0 * c6 * s4 + rc * s4 * s4
            skk(2, 1) = rco + rc * s3 : skk(3, 0) = -skk(0, 0) : skk(4, 1) = -skk(1, 1)
            skk(4, 2) = -skk(2, 1) : skk(5, 1) = c6 + rc * s4
            skk(5, 2) = c7 + rc * s3 * s4 + c6 * s3 + rco * s4 : skk(5, 4) = -skk(5, 1)
            For i = 0 To 5
                For j = i + 1 To 5
                    skk(i, j) = skk(j, i)
                Next j
            Next i
            '¦¦¦¯°Ìß
            If isw = 1 Then ' ±Ş°ÄÀ°µÀİ¼Ş„ÊŞ°èŞÀŞ°³ÏÁª“
                ' wkm1 is the rotation T built from the cosines; skk·T goes into wkm2, and Tᵀ·wkm2
                ' goes back into skk.
                For i = 0 To 5
                    For j = 0 To 5
                        wkm1(i, j) = 0.0 : wkm2(i, j) = 0.0
                    Next j
                Next i
                wkm1(0, 0) = ws(0) : wkm1(0, 1) = ws(1) : wkm1(1, 0) = -ws(1) : wkm1(1, 1) = ws(0)
                wkm1(2, 2) = 1.0 : wkm1(3, 3) = ws(0) : wkm1(3, 4) = ws(1)
                wkm1(4, 3) = -ws(1) : wkm1(4, 4) = ws(0) : wkm1(5, 5) = 1.0
                For i = 0 To 5
                    For j = 0 To 5
                        For k = 0 To 5
                            wkm2(i, j) += skk(i, k) * wkm1(k, j)
                        Next k
                    Next j
                Next i
                For i = 0 To 5
                    For j = 0 To 5
                        skk(i, j) = 0.0
                    Next j
                Next i
                For i = 0 To 5
                    For j = 0 To 5
                        For k = 0 To 5
                            skk(i, j) += wkm1(k, i) * wkm2(k, j)
                        Next k
                    Next j
                Next i
            End If
        End If
    End Sub
    ''' <summary>
    ''' isw 0 or 1 factorises the skyline a in place and returns. isw 2 or more expects a to already
    ''' hold that factor and solves r by forward reduction, diagonal division and back-substitution.
    ''' mh(k) is the first row stored in column k.
    ''' </summary>
    Private Function Gauss(ByRef a() As Double, ByRef maxa() As Integer, ByVal nmax As Integer, ByRef r() As Double, ByVal isw As Integer) As Integer
        Dim bv, dp, iw, iu, mi, mj, mk, mij, mjj, kk, mh(), mii As Integer, pp As Double
        ReDim mh(nmax)
        mh(0) = 1 : mh(1) = 1
        If isw >= 2 Then
            ' mh(dp) is dp minus the column height plus 1, so a height of 3 at dp = 5 gives first
            ' row 3.
            For dp = 2 To nmax
                mh(dp) = dp - maxa(dp + 1) + maxa(dp) + 1
            Next dp
        Else
            ' bv caps the rows used in the reductions; for isw 0 and 1 it equals nmax, so no cap
            ' applies.
            If isw = 1 Then bv = nmax Else bv = nmax + isw
            For dp = 2 To nmax
                mh(dp) = dp - maxa(dp + 1) + maxa(dp) + 1
                ' Each off-diagonal entry of column dp is reduced by its inner product with
                ' earlier columns, over rows from kk, the later of the two columns' first rows.
                For iw = mh(dp) + 1 To dp - 1
                    kk = mh(iw) : If mh(dp) > mh(iw) Then kk = mh(dp)
                    mi = maxa(dp) + dp - iw : If bv < iw - 1 Then iu = bv Else iu = iw - 1
                    For mk = kk To iu
                        mij = maxa(iw) + iw - mk : mjj = maxa(dp) + dp - mk
                        a(mi) = a(mi) - a(mij) * a(mjj)
                    Next mk
                Next iw
                mii = maxa(dp)
                If bv < dp - 1 Then iu = bv Else iu = dp - 1
                ' Each entry becomes its multiplier, and its share is taken off the diagonal. A
                ' pivot under 0.001 in magnitude is set to 1.0 before dividing, so a zero diagonal
                ' cannot divide by zero.
                For mj = mh(dp) To iu
                    mi = maxa(dp) + dp - mj
                    If Math.Abs(a(maxa(mj))) < 0.001 Then a(maxa(mj)) = 1.0
                    pp = a(mi) / a(maxa(mj))
                    a(mii) = a(mii) - a(mi) * pp : a(mi) = pp
                Next mj
            Next dp
        End If
        If isw <= 0 Then Return 1
        ' The factor has a unit lower triangle, so forward reduction needs no division; the
        ' diagonal divide (same 0.001 guard) and back-substitution follow.
        For dp = 1 To nmax
            For mj = mh(dp) To dp - 1
                mij = maxa(dp) + dp - mj : r(dp) = r(dp) - a(mij) * r(mj)
            Next mj
        Next dp
        For dp = 1 To nmax
            If Math.Abs(a(maxa(dp))) < 0.001 Then a(maxa(dp)) = 1.0
            r(dp) = r(dp) / a(maxa(dp))
        Next dp
        For dp = nmax To 1 Step -1
            For mj = mh(dp) To dp - 1
                mij = maxa(dp) + dp - mj : r(mj) = r(mj) - a(mij) * r(dp)
            Next mj
        Next dp
        Return 1
    End Function
    ''' <summary>
    ''' Builds the right-hand side from pld_* and cmq_*, which StiffMain fills for each load set. It
    ''' also stores each loaded member's end values in _femk and flags it in lcmq for Stress.
    ''' </summary>
    Private Function LoadSet(ByVal nmax As Integer, ByRef vect() As Double, ByVal npld As Integer, _
        ByVal ncmq As Integer, ByVal maxd As Integer) As Integer
        Dim i, j, idd, jdd, cmqn As Integer, d() As Integer, res1(6) As Double,
            res2(6) As Double, swk(6) As Double, bb(2) As Double
        ReDim d(6)
        For i = 0 To nmax
            vect(i) = 0.0
        Next i
        For i = 0 To maxm
            lcmq(i) = 0
        Next i
        ' Prescribed entries are assigned before loads are added, so a nodal load on the same
        ' equation adds to the penalised value.
        If maxd > 0 Then
            For i = 1 To maxd
                vect(neqd(i)) = fdsp(i)
            Next i
        End If
        'ÊÀÞÙ°¸×°ºŞ¸ŞÀÝ¼Ş® Žn°Ñ‹°Žn‚ÍÊÀÞÙ°¸×É§°Ğ‚ÉG°²Ò‚¹[ŠÀ°Ñ‚ÉŞ°İ‚Å‚·
        '˜NÛÌßÀ³ÄŞ¸—Íİ‚Å‚·
        For i = 1 To npld
            vect(pld_num(i)) += pld_val(i)
        Next i
        'A¸»°¸×°ºŞ¸ŞÀÝ¼Ş®
        For i = 1 To ncmq
            ' The first three values are multiplied by 100 and the last four negated. Local axial
            ' and transverse end values (res2(5) and res2(3) at a, res2(6) and res2(4) at b) are
            ' rotated to global x and y, while the end moments res2(0) and res2(1) pass through
            ' unchanged.
            cmqn = cmq_num(i)
            For j = 0 To 6
                res2(j) = cmq_val(i, j)
            Next j
            ' isw -1 only supplies cosines into bb and leaves skk untouched.
            Call MembMatrix(cmqn, bb, -1)
            res2(0) *= 100.0
            res2(1) *= 100.0
            res2(2) *= 100.0
            res2(3) *= -1.0
            res2(4) *= -1.0
            res2(5) *= -1.0
            res2(6) *= -1.0
            res1(0) = -res2(3) * bb(1) + res2(5) * bb(0)
            res1(1) = res2(3) * bb(0) + res2(5) * bb(1)
            res1(2) = res2(0)
            res1(3) = -res2(4) * bb(1) + res2(6) * bb(0)
            res1(4) = res2(4) * bb(0) + res2(6) * bb(1)
            res1(5) = res2(1)
            ' swk keeps the same end values in local order, plus res2(2) in slot 6, for Stress.
            swk(0) = res2(5)
            swk(1) = res2(3)
            swk(2) = res2(0)
            swk(3) = res2(6)
            swk(4) = res2(4)
            swk(5) = res2(1)
            swk(6) = res2(2)
            idd = noda(cmqn) : jdd = nodb(cmqn)
            For j = 0 To 2
                d(j) = ndsp(3 * idd + j)
            Next j
            For j = 0 To 2
                d(j + 3) = ndsp(3 * jdd + j)
            Next j
            ' Directions with equation 0 are restrained, so their share is dropped.
            For j = 0 To 5
                If d(j) <> 0 Then
                    vect(d(j)) += res1(j)
                End If
            Next j
            lcmq(cmqn) = 1
            For j = 0 To 6
                _femk(cmqn, j) = swk(j)
            Next j
        Next i
        Return 1
    End Function
    ''' <summary>
    ''' For each member, end forces are recovered as local stiffness times local end displacements,
    ''' added to the stored member-load values. It writes eleven numbers per member, then three
    ''' displacements per node, formatted with F3 under the current culture.
    ''' </summary>
    Private Function Stress(ByVal sw As IO.StreamWriter, ByRef vect() As Double, _
        ByVal nmax As Integer) As Integer
        Dim i, j, idd, jdd, imem As Integer,
            aa(), stt(), elf(),
            bb(), cc(), swk0(), jdsp() As Double, rd() As Integer, s As String
        ReDim rd(6), aa(6), stt(6), elf(6), bb(6), cc(1), swk0(6), jdsp(2)
        'ÍŞËŞÙ‚ÌÚ°Ìß‹y‚Ñí°ØÚ°Ìß
        For imem = 1 To maxm
            ' isw 0 leaves skk in local axes, matching the local displacements built in bb.
            Call MembMatrix(imem, cc, 0)
            For j = 0 To 6
                stt(j) = 0.0 : swk0(j) = 0.0
            Next j
            For j = 0 To 5
                elf(j) = 0.0
            Next j
            ' Slots 0-5 are negated. Slot 6 is neither negated nor touched by the stiffness
            ' product, so it reaches stt(1) as stored.
            If lcmq(imem) <> 0 Then
                For j = 0 To 6
                    aa(j) = _femk(imem, j)
                Next j
                For j = 0 To 5
                    aa(j) *= -1.0
                Next j
            Else
                For j = 0 To 6
                    aa(j) = 0.0
                Next j
            End If
            idd = noda(imem) : jdd = nodb(imem)
            For j = 0 To 2
                rd(j) = ndsp(3 * idd + j)
            Next j
            For j = 0 To 2
                rd(j + 3) = ndsp(3 * jdd + j)
            Next j
            For j = 0 To 5
                If rd(j) <> 0 Then
                    elf(j) = vect(rd(j))
                End If
            Next j
            ' Each end's two translations are rotated by the same T that MembMatrix uses, while
            ' rotations pass unchanged.
            bb(0) = elf(0) * cc(0) + elf(1) * cc(1)
            bb(1) = elf(1) * cc(0) - elf(0) * cc(1)
            bb(2) = elf(2)
            bb(3) = elf(3) * cc(0) + elf(4) * cc(1)
            bb(4) = elf(4) * cc(0) - elf(3) * cc(1)
            bb(5) = elf(5)
            For i = 0 To 5
                For j = 0 To 5
                    aa(i) += skk(i, j) * bb(j)
                Next j
            Next i
            ' stt(0) and stt(2) are the end moments times -0.01; stt(1) adds 0.01·aa(6) to half
            ' their difference; stt(3)-stt(6) are the transverse, then axial, end forces.
            stt(0) = -0.01 * aa(2)
            stt(2) = -0.01 * aa(5)
            stt(1) = 0.01 * aa(6) + 0.5 * (stt(0) - stt(2))
            stt(3) = aa(1) : stt(4) = aa(4) : stt(5) = aa(0) : stt(6) = aa(3)
            ' swk0 rotates each end's axial and transverse forces back to global x and y.
            swk0(0) = aa(0) * cc(0) - aa(1) * cc(1)
            swk0(1) = aa(0) * cc(1) + aa(1) * cc(0)
            swk0(2) = aa(3) * cc(0) - aa(4) * cc(1)
            swk0(3) = aa(3) * cc(1) + aa(4) * cc(0)
            s = ""
            For i = 0 To 6
                s += " " & stt(i).ToString("F3")
            Next i
            For i = 0 To 3
                s += " " & swk0(i).ToString("F3")
            Next i
            sw.WriteLine(s)
        Next imem
        ' Node lines cover nodes 1 to maxj and write 0 for restrained directions; a prescribed
        ' direction shows its solved value.
        For idd = 1 To maxj
            s = ""
            For i = 0 To 2
                If ndsp(3 * idd + i) > 0 Then
                    jdsp(i) = vect(ndsp(3 * idd + i))
                Else
                    jdsp(i) = 0.0
                End If
                s += " " & jdsp(i).ToString("F3")
            Next i
            sw.WriteLine(s)
        Next idd
        Return 1
    End Function
End Module
