''' <summary>
''' Performs a linear static analysis of a plane frame by the direct stiffness method and writes
''' member end forces and node displacements back into infoMemb and infoNode. stiffMain runs
''' everything in a fixed order: node and member setup, skyline profile, Matrix assembly, Gauss
''' factorization (isw 0), load vector, Gauss back-substitution (isw 2), then setStress. The class
''' arrays are re-dimensioned at the start of every stiffMain call and shared by all helpers.
''' ndsp(3*n+j) holds the equation number of node n, degree of freedom j (x, y, rotation), with 0
''' meaning restrained. skk is a scratch 6x6 member matrix that each MembMatrix call overwrites.
''' </summary>
Public Class TStiff
    Dim maxn, maxm As Integer
    Dim xcod, ycod, engm, porm, area, gint, sara As Double()
    Dim rigd, zbane As Double()
    Dim ndsp, mcnd As Integer()
    Dim noda, nodb, nodig, lcmq, membid As Integer()
    Dim skk(6, 6) As Double
    Dim _femk As Double(,)
    ''' <summary>
    ''' Returns 1 only when Matrix and Gauss both report success and results have been written,
    ''' otherwise 0. membLoad holds seven values for each entry of membLoadNum, membVoid &gt; 0
    ''' excludes a member, and loadCase selects the result slot and the direction filter used in
    ''' setStress.
    ''' </summary>
    Function stiffMain(numFree As Integer(,), nodeLoadNum As Integer(), nodeLoad As Double(), membLoadNum As Integer(),
                       membLoad As Double(), membVoid As Integer(), loadCase As Integer) As Integer
        Dim i, mdis As Integer
        Dim cnst, nsup As Double()
        Dim ism, kmod As Integer()

        ' Index 0 of the node and member lists is never analysed; all loops run from 1 to maxn or
        ' maxm.
        maxn = infoNode.Count - 1
        maxm = infoMemb.Count - 1
        ReDim xcod(maxn), ycod(maxn), ndsp(3 * (maxn + 1))
        ReDim noda(maxm), nodb(maxm)
        ReDim engm(maxm), porm(maxm), area(maxm), gint(maxm), sara(maxm)
        ReDim mcnd(2 * (maxm + 1)), rigd(2 * (maxm + 1)), zbane(2 * (maxm + 1)), membid(maxm)
        '
        For i = 1 To maxm
            ' membid -1 keeps the member out of assembly and stress recovery, and setMembInfo
            ' preserves that mark for columns.
            If membVoid(i) > 0 Then membid(i) = -1
        Next
        '
        mdis = setNodeInfo(numFree)
        Call setMembInfo()
        '
        ReDim nodig(mdis), ism(mdis + 1), nsup(mdis)
        For i = 0 To mdis
            nodig(i) = 0
        Next
        ReDim kmod(5)
        ' For every end pair and DOF pair of a member, the row kmod(2) and the column kmod(3) of a
        ' coupling term are found. nodig(column) keeps the largest column height, counting the
        ' diagonal, and only the upper triangle is stored. Example: equation 5 coupled to equation
        ' 3 gives a height of 5-3+1 = 3. Void members also count toward the profile here.
        For i = 1 To maxm
            For l = 0 To 1
                If l = 0 Then
                    kmod(0) = noda(i)
                Else
                    kmod(0) = nodb(i)
                End If
                For j = 0 To 1
                    If j = 0 Then
                        kmod(1) = noda(i)
                    Else
                        kmod(1) = nodb(i)
                    End If
                    For k = 0 To 2
                        For m = 0 To 2
                            kmod(2) = ndsp(3 * kmod(0) + k)
                            kmod(3) = ndsp(3 * kmod(1) + m)
                            kmod(4) = kmod(2) * kmod(3)
                            ' A restrained DOF has equation 0, so the product is zero and the term
                            ' is never stored.
                            If kmod(3) >= kmod(2) And kmod(4) <> 0 Then
                                kmod(5) = kmod(3) - kmod(2) + 1
                                If nodig(kmod(3)) < kmod(5) Then nodig(kmod(3)) = kmod(5)
                            End If
                        Next
                    Next
                Next
            Next
        Next
        '
        kmod(0) = 1
        ' ism(i) is the 1-based address of column i's diagonal in the packed array, and each
        ' column takes nodig entries, or one if it has no coupling. Example: ism(5)=9 and
        ' nodig(5)=3 give ism(6)=12, with rows 5, 4 and 3 of column 5 at addresses 9, 10 and 11.
        ism(1) = 1
        For i = 2 To mdis + 1
            If nodig(i - 1) = 0 Then
                kmod(0) = kmod(0) + 1
            Else
                kmod(0) = kmod(0) + nodig(i - 1)
            End If
            ism(i) = kmod(0)
        Next
        '
        kmod(1) = ism(mdis + 1) - 1
        ReDim cnst(kmod(1))
        For i = 0 To kmod(1)
            cnst(i) = 0
        Next
        '
        ReDim lcmq(maxm), _femk(maxm, 6)
        '
        If Matrix(mdis, cnst, ism) > 0 Then
            ' isw 0 only factorizes cnst in place and leaves nsup untouched. nsup is then cleared
            ' so it can serve as the load vector.
            If Gauss(cnst, ism, mdis, nsup, 0) > 0 Then
                For i = 0 To mdis
                    nsup(i) = 0
                Next
                'setNodeLoad:
                Call setNodeLoad(mdis, nsup, nodeLoadNum, nodeLoad)
                'setMembLoad:
                Call setMembLoad(nsup, membLoadNum, membLoad)
                'Gauss Back
                Call Gauss(cnst, ism, mdis, nsup, 2)
                ' nsup now holds the solved displacement for each equation number.
                Call setStress(nsup, loadCase)
                Return 1
            End If
            Return 0
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Copies node coordinates, scaled by 0.1, and the equation numbers into ndsp, and returns the
    ''' largest equation number. Node 0 keeps zero entries.
    ''' </summary>
    Private Function setNodeInfo(numFree As Integer(,)) As Integer
        Dim i, j, imax As Integer
        imax = 0
        For i = 1 To maxn
            xcod(i) = 0.1 * infoNode(i).dati(3)
            ycod(i) = 0.1 * infoNode(i).dati(4)
            For j = 0 To 2
                ndsp(3 * i + j) = numFree(i, j)
                If numFree(i, j) > imax Then imax = numFree(i, j)
            Next
        Next
        Return imax
    End Function

    ''' <summary>
    ''' Fills end nodes, end conditions, modulus, area and inertia for each member from
    ''' infoMemb.dati and the section list entry chosen by dati(8), with dati(3) selecting the
    ''' member type. Only the a-end entries (index 2*i) of zbane and rigd are set here, so the b-end
    ''' entries stay zero.
    ''' </summary>
    Private Sub setMembInfo()
        Dim iEMod() As Integer = {205000, 21000}
        '
        For i = 1 To maxm
            noda(i) = infoMemb(i).dati(4)
            nodb(i) = infoMemb(i).dati(5)
            mcnd(2 * i) = infoMemb(i).dati(6)
            mcnd(2 * i + 1) = infoMemb(i).dati(7)
            engm(i) = 0.1 * iEMod(infoMemb(i).dati(10))
            '
            Select Case infoMemb(i).dati(3)
                Case 0, 6, 7 'beam, rigid link
                    area(i) = listBeam(infoMemb(i).dati(8)).datf(0)
                    ' dati(9) chooses between datf(1) and datf(2) as the moment of inertia.
                    Select Case infoMemb(i).dati(9)
                        Case 0
                            gint(i) = listBeam(infoMemb(i).dati(8)).datf(1)
                        Case Else
                            gint(i) = listBeam(infoMemb(i).dati(8)).datf(2)
                    End Select
                Case 1 'column
                    ' membid 1 makes setStress double the axial term, so stress recovery uses the
                    ' full area while assembly uses the half area set below.
                    If membid(i) >= 0 Then membid(i) = 1
                    area(i) = 0.5 * listColumn(infoMemb(i).dati(8)).datf(0)
                    Select Case infoMemb(i).dati(9)
                        Case 0
                            gint(i) = listColumn(infoMemb(i).dati(8)).datf(1)
                            ' A spring end (condition 2) needs a spring constant above 0.1, which
                            ' is then scaled by 100. Otherwise the end becomes a pin (condition
                            ' 1).
                            If mcnd(2 * i) = 2 Then
                                If listColumn(infoMemb(i).dati(8)).datf(8) > 0.1 Then
                                    zbane(2 * i) = 100.0 * listColumn(infoMemb(i).dati(8)).datf(8)
                                Else
                                    mcnd(2 * i) = 1
                                End If
                            End If
                        Case Else
                            gint(i) = listColumn(infoMemb(i).dati(8)).datf(2)
                            If mcnd(2 * i) = 2 Then
                                If listColumn(infoMemb(i).dati(8)).datf(9) > 0.1 Then
                                    zbane(2 * i) = 100.0 * listColumn(infoMemb(i).dati(8)).datf(9)
                                Else
                                    mcnd(2 * i) = 1
                                End If
                            End If
                    End Select
                    ' dati(21) gives the rigid zone length at the a-end, scaled by 0.1 like the
                    ' coordinates.
                    If infoMemb(i).dati(21) > 0 Then
                        rigd(2 * i) = 0.1 * infoMemb(i).dati(21)
                    End If
                ' For these types only the area is set and gint stays zero, so et is zero in
                ' MembMatrix.
                Case 2, 3 'brace
                    area(i) = listBrace(infoMemb(i).dati(8)).area1
                Case 4, 5, 8 'girder
                    area(i) = listBeam(infoMemb(i).dati(8)).datf(8)
                Case 9 'wall
                    area(i) = listBeam(infoMemb(i).dati(8)).datf(10)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Adds each load to its equation. Numbers outside 1..nmax are skipped, and repeated numbers
    ''' accumulate.
    ''' </summary>
    Private Sub setNodeLoad(nmax As Integer, ByRef vect As Double(), nodeLoadNum As Integer(), nodeLoad As Double())
        For i = 0 To nodeLoadNum.Count - 1
            If nodeLoadNum(i) <= nmax And nodeLoadNum(i) > 0 Then
                vect(nodeLoadNum(i)) += nodeLoad(i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Converts the seven local fixed-end values of each loaded member into global equivalent nodal
    ''' loads added to vect. It also keeps those values in _femk for setStress, with lcmq flagging
    ''' which members have them.
    ''' </summary>
    Private Sub setMembLoad(ByRef vect As Double(), membLoadNum As Integer(), membLoad As Double())
        Dim kwd(6), i, m, nde, nds As Integer
        Dim fsig(6), cmq(6), foff(6), ws(2) As Double
        For i = 0 To maxm
            lcmq(i) = 0
        Next
        For i = 0 To membLoadNum.Count - 1
            m = membLoadNum(i)
            If m <= maxm And m > 0 Then
                For j = 0 To 6
                    cmq(j) = membLoad(7 * i + j)
                Next
                '
                Call MembMatrix(m, ws, -1)
                ' Values 0 to 2 are moments (end a, end b, and a third one passed through to
                ' setStress) and are scaled by 100. Values 3 to 6 are transverse and axial forces
                ' whose sign is reversed.
                cmq(0) *= 100.0
                cmq(1) *= 100.0
                cmq(2) *= 100.0
                cmq(3) *= -1.0
                cmq(4) *= -1.0
                cmq(5) *= -1.0
                cmq(6) *= -1.0
                ' Rotation to global axes uses x = axial*cos - transverse*sin and y = axial*sin +
                ' transverse*cos, with cmq(5)/cmq(3) at end a and cmq(6)/cmq(4) at end b. Example:
                ' a vertical member (cos 0, sin 1) with transverse 2 gives fsig(0) = -2 and
                ' fsig(1) = 0.
                fsig(0) = -cmq(3) * ws(1) + cmq(5) * ws(0)
                fsig(1) = cmq(3) * ws(0) + cmq(5) * ws(1)
                fsig(2) = cmq(0)
                fsig(3) = -cmq(4) * ws(1) + cmq(6) * ws(0)
                fsig(4) = cmq(4) * ws(0) + cmq(6) * ws(1)
                fsig(5) = cmq(1)
                ' foff follows skk's local DOF order (axial, transverse, moment at a, then the
                ' same at b) plus the seventh value.
                foff(0) = cmq(5)
                foff(1) = cmq(3)
                foff(2) = cmq(0)
                foff(3) = cmq(6)
                foff(4) = cmq(4)
                foff(5) = cmq(1)
                foff(6) = cmq(2)
                nde = noda(m)
                nds = nodb(m)
                For k = 0 To 2
                    kwd(k) = ndsp(3 * nde + k)
                    kwd(k + 3) = ndsp(3 * nds + k)
                Next
                '
                For k = 0 To 5
                    If kwd(k) <> 0 Then vect(kwd(k)) += fsig(k)
                Next
                '
                lcmq(m) = 1
                For k = 0 To 6
                    _femk(m, k) = foff(k)
                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' Adds the global 6x6 matrix of each active member into the skyline array stif. Only terms
    ''' with column &gt;= row and both DOFs free are added, and term (row, col) goes to
    ''' maxa(col)+col-row. Example: row 3, column 5 with maxa(5)=9 goes to address 11. m1 and n1 are
    ''' local indices, 0 to 2 for end a and 3 to 5 for end b.
    ''' </summary>
    Private Function Matrix(nmax As Integer, ByRef stif As Double(), ByRef maxa As Integer()) As Integer
        Dim ai, m1, n1 As Integer
        Dim a(2) As Double
        Dim i, j, l, m, n, kwd(5) As Integer
        '
        For i = 1 To maxm
            If membid(i) >= 0 Then
                Call MembMatrix(i, a, 1)
                For m = 0 To 1
                    If m = 0 Then
                        kwd(0) = noda(i)
                    Else
                        kwd(0) = nodb(i)
                    End If
                    For n = 0 To 1
                        If n = 0 Then
                            kwd(1) = noda(i)
                        Else
                            kwd(1) = nodb(i)
                        End If
                        For l = 0 To 2
                            For j = 0 To 2
                                kwd(2) = ndsp(3 * kwd(0) + l)
                                kwd(3) = ndsp(3 * kwd(1) + j)
                                kwd(4) = kwd(2) * kwd(3)
                                If kwd(3) >= kwd(2) And kwd(4) <> 0 Then
                                    ai = maxa(kwd(3)) + kwd(3) - kwd(2)
                                    m1 = 3 * m + l
                                    n1 = 3 * n + j
                                    stif(ai) += skk(m1, n1)
                                End If
                            Next
                        Next
                    Next
                Next
            End If
        Next
        Return 1
    End Function

    ''' <summary>
    ''' Builds the local member stiffness in skk with end releases, end springs, shear flexibility
    ''' and rigid end zones. isw 1 rotates it to global axes, isw 0 leaves it local, and isw -1
    ''' stops after the direction cosines. A void member leaves skk all zero and ws unchanged.
    ''' </summary>
    Private Sub MembMatrix(m As Integer, ByRef ws As Double(), isw As Integer, Optional column As Integer = 0)

        Dim l, xi, xj, yi, yj, chk, chk1 As Double
        Dim L0, et, gt1, gt2, sarp, ppp As Double
        Dim ami(6, 6), amp(6, 6) As Double
        '
        For i = 0 To 5
            For j = 0 To 5
                skk(i, j) = 0.0
            Next
        Next
        If membid(m) < 0 Then Exit Sub
        '
        xi = xcod(noda(m))
        xj = xcod(nodb(m))
        yi = ycod(noda(m))
        yj = ycod(nodb(m))
        l = Math.Sqrt((xj - xi) * (xj - xi) + (yj - yi) * (yj - yi))
        ws(0) = (xj - xi) / l
        ws(1) = (yj - yi) / l
        If isw = -1 Then Exit Sub
        gt1 = rigd(2 * m)
        gt2 = rigd(2 * m + 1)
        ' L0 is the flexible length between the rigid zones, while the axial term uses the full
        ' length l.
        L0 = l - gt1 - gt2
        et = engm(m) * gint(m)
        ' chk and chk1 are fixity factors at ends a and b: 1 for fixed, 0 for pinned, and
        ' k/(k+6EI/L0) for a spring. For example, k = 6EI/L0 gives 0.5.
        chk = 1.0
        If mcnd(2 * m) = 1 Then
            chk = 0.0
        ElseIf mcnd(2 * m) = 2 Then
            chk = zbane(2 * m) / (zbane(2 * m) + 6.0 * et / L0)
        End If
        chk1 = 1.0
        If mcnd(2 * m + 1) = 1 Then
            chk1 = 0.0
        ElseIf mcnd(2 * m + 1) = 2 Then
            chk1 = zbane(2 * m + 1) / (zbane(2 * m + 1) + 6.0 * et / L0)
        End If

        ' sarp is a shear flexibility factor, and a value of 1 ignores shear deformation.
        sarp = 1.0
        If sara(m) > 0.1 Then
            Dim gsa As Double = engm(m) / (2.0 * (1.0 + porm(m))) * sara(m) / L0
            sarp = gsa / (gsa + 12.0 * et / (L0 * L0 * L0))
        End If

        ' With chk = chk1 = sarp = 1, ppp is 6 and the terms below are 12EI/L0³, 6EI/L0², 4EI/L0,
        ' 6EI/L0², 2EI/L0 and 4EI/L0. With chk = 0 and chk1 = 1, ppp is 4, which gives 3EI/L0³ and
        ' a b-end rotational stiffness of 3EI/L0.
        ppp = chk1 + 2.0 * sarp + chk1 * sarp + chk * (1.0 - 4.0 * chk1 * (sarp - 1.0) + sarp)

        amp(0, 0) = 12.0 * et / (L0 * L0 * L0) * sarp * (chk + chk1 + 4.0 * chk * chk1) / ppp
        amp(1, 1) = 12.0 * et / (L0 * L0) * chk * sarp * (1.0 + 2.0 * chk1) / ppp
        amp(2, 2) = 6.0 * et / L0 * chk * (chk1 + 2.0 * sarp + chk1 * sarp) / ppp
        amp(3, 3) = 12.0 * et / (L0 * L0) * chk1 * sarp * (1.0 + 2.0 * chk) / ppp
        amp(4, 4) = 6.0 * et / L0 * chk * chk1 * (-1.0 + 3.0 * sarp) / ppp
        amp(5, 5) = 6.0 * et / L0 * chk1 * (chk + 2.0 * sarp + chk * sarp) / ppp

        skk(0, 0) = engm(m) * area(m) / l
        If column = 1 Then skk(0, 0) *= 2.0
        skk(1, 1) = amp(0, 0)
        ' The rigid zone offsets gt1 and gt2 carry shear into the node moments, which adds the
        ' offset and offset-squared terms.
        skk(2, 2) = amp(2, 2) + 2.0 * amp(1, 1) * gt1 + amp(0, 0) * gt1 * gt1
        skk(3, 3) = skk(0, 0)
        skk(4, 4) = skk(1, 1)
        skk(5, 5) = amp(5, 5) + 2.0 * amp(3, 3) * gt2 + amp(0, 0) * gt2 * gt2
        skk(2, 1) = amp(1, 1) + amp(0, 0) * gt1
        skk(3, 0) = -skk(0, 0)
        skk(4, 1) = -skk(1, 1)
        skk(4, 2) = -skk(2, 1)
        skk(5, 1) = amp(3, 3) + amp(0, 0) * gt2
        skk(5, 2) = amp(4, 4) + amp(0, 0) * gt1 * gt2 + amp(3, 3) * gt1 + amp(1, 1) * gt2
        skk(5, 4) = -skk(5, 1)
        '
        For i = 0 To 5
            For j = i + 1 To 5
                skk(i, j) = skk(j, i)
            Next
        Next
        ' Forms Tᵀ·k·T with the rotation matrix T in ami, reusing amp to hold k·T.
        If isw = 1 Then
            For i = 0 To 5
                For j = 0 To 5
                    ami(i, j) = 0.0
                    amp(i, j) = 0.0
                Next
            Next
            ami(0, 0) = ws(0)
            ami(0, 1) = ws(1)
            ami(1, 0) = -ws(1)
            ami(1, 1) = ws(0)
            ami(2, 2) = 1.0
            ami(3, 3) = ws(0)
            ami(3, 4) = ws(1)
            ami(4, 3) = -ws(1)
            ami(4, 4) = ws(0)
            ami(5, 5) = 1.0

            For j = 0 To 5
                For k = 0 To 5
                    For l = 0 To 5
                        amp(j, k) += skk(j, l) * ami(l, k)
                    Next
                Next
            Next


            For j = 0 To 5
                For k = 0 To 5
                    skk(j, k) = 0.0
                Next
            Next
            For j = 0 To 5
                For k = 0 To 5
                    For l = 0 To 5
                        skk(j, k) += ami(l, j) * amp(l, k)
                    Next
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Factorizes the skyline matrix a column by column as LDLᵀ in place. isw 0 factorizes only,
    ''' isw 1 factorizes and solves, and isw 2 only rebuilds rec and solves, leaving the solution in
    ''' r. It always returns 1.
    ''' </summary>
    Private Function Gauss(ByRef a As Double(), ByRef maxa As Integer(), nmax As Integer, ByRef r As Double(), isw As Integer) As Integer

        Dim rec(nmax) As Integer
        Dim i, j, k, k1, naj, nai, n3, n4, n5, im As Integer
        Dim akkinv As Double
        rec(0) = 1
        rec(1) = 1

        If isw < 2 Then
            If isw = 1 Then
                n3 = nmax
            Else
                n3 = nmax + isw
            End If
            For k = 2 To nmax
                ' The column height is maxa(k+1)-maxa(k), so rec(k) is the first stored row of
                ' column k.
                rec(k) = k - maxa(k + 1) + maxa(k) + 1
                ' Each off-diagonal term of column k is reduced by its dot product with earlier
                ' columns over their shared rows.
                For i = rec(k) + 1 To k - 1
                    naj = rec(i)
                    If rec(k) > rec(i) Then naj = rec(k)
                    nai = maxa(k) + k - i
                    n4 = n3
                    If n3 >= i - 1 Then n4 = i - 1
                    For j = naj To n4
                        n5 = maxa(i) + i - j
                        im = maxa(k) + k - j
                        k1 = maxa(j)
                        a(nai) -= a(n5) * a(im)
                    Next
                Next
                im = maxa(k)
                n4 = n3
                If n3 >= k - 1 Then n4 = k - 1
                For j = rec(k) To n4
                    nai = maxa(k) + k - j
                    ' A diagonal whose magnitude is below 0.001 is set to 1.0 first, so a DOF
                    ' without stiffness causes no division by zero.
                    If Math.Abs(a(maxa(j))) < 0.001 Then a(maxa(j)) = 1.0
                    akkinv = a(nai) / a(maxa(j))
                    ' akkinv is the multiplier L(j,k). The diagonal of column k loses a(nai)*L,
                    ' and the multiplier replaces the off-diagonal term.
                    a(im) -= a(nai) * akkinv
                    a(nai) = akkinv
                Next
            Next
        Else
            For k = 2 To nmax
                rec(k) = k - maxa(k + 1) + maxa(k) + 1
            Next
        End If

        If isw > 0 Then
            ' Forward reduction with L comes first, then division by D, then back-substitution
            ' with Lᵀ.
            For k = 1 To nmax
                For i = rec(k) To k - 1
                    im = maxa(k) + k - i
                    r(k) -= a(im) * r(i)
                Next
            Next
            For i = 1 To nmax
                r(i) /= a(maxa(i))
            Next
            For k = nmax To 1 Step -1
                For i = rec(k) To k - 1
                    im = maxa(k) + k - i
                    r(i) -= a(im) * r(k)
                Next
            Next
        End If
        Return 1
    End Function
    ''' <summary>
    ''' For each active member, turns the end displacements to local axes, multiplies them by the
    ''' local stiffness and adds the negated fixed-end forces. Moments, shears and axial forces go
    ''' to infoMemb.resf, and node x and y displacements go to infoNode.resf. shape.moment keeps the
    ''' largest moment magnitude seen.
    ''' </summary>
    Private Sub setStress(ByRef vect As Double(), load As Integer)
        Dim kwd(6), i, j, nds, nde, ido As Integer
        Dim valF(6), valP(6), fsig(6), rfs(6), fr(6), foff(2), ws(1) As Double
        Dim sigf As Double
        '
        sigf = shape.moment
        ' Cases 0 and 1 cover everything, while from case 2 on, even cases use dir 0 and odd cases
        ' use dir 1.
        If load < 2 Then
            ido = -1
        Else
            ido = load Mod 2
        End If
        ' Cases 2-3, 4-5, 6-7 and 8-9 share result slots 2 to 5, so load must lie between 0 and 9.
        Dim loadID() As Integer = {0, 1, 2, 2, 3, 3, 4, 4, 5, 5}
        For i = 1 To maxm
            If membid(i) >= 0 Then
                If ido <= -1 OrElse infoMemb(i).dir = ido Then
                    Call MembMatrix(i, ws, 0, membid(i))
                    For j = 0 To 6
                        rfs(j) = 0.0
                        fr(j) = 0.0
                    Next
                    For j = 0 To 5
                        valP(j) = 0.0
                    Next
                    If lcmq(i) <> 0 Then
                        For j = 0 To 6
                            valF(j) = _femk(i, j)
                        Next
                        ' Only the six end values are negated, and the seventh keeps its sign.
                        For j = 0 To 5
                            valF(j) *= -1.0
                        Next
                    Else
                        For j = 0 To 6
                            valF(j) = 0.0
                        Next
                    End If
                    '
                    nde = noda(i)
                    nds = nodb(i)
                    For k = 0 To 2
                        kwd(k) = ndsp(3 * nde + k)
                    Next
                    For k = 0 To 2
                        kwd(k + 3) = ndsp(3 * nds + k)
                    Next
                    For k = 0 To 5
                        If kwd(k) <> 0 Then valP(k) = vect(kwd(k))
                    Next
                    ' Global to local: axial = ux*cos + uy*sin and transverse = uy*cos - ux*sin.
                    fsig(0) = valP(0) * ws(0) + valP(1) * ws(1)
                    fsig(1) = valP(1) * ws(0) - valP(0) * ws(1)
                    fsig(2) = valP(2)
                    fsig(3) = valP(3) * ws(0) + valP(4) * ws(1)
                    fsig(4) = valP(4) * ws(0) - valP(3) * ws(1)
                    fsig(5) = valP(5)
                    For j = 0 To 5
                        For k = 0 To 5
                            valF(j) += skk(j, k) * fsig(k)
                        Next
                    Next
                    ' Moments are scaled back by 0.01. Example: valF(2) = -200, valF(5) = 100 and
                    ' valF(6) = 0 give rfs(0) = 2, rfs(1) = -1 and rfs(2) = 0.5*(2+1) = 1.5.
                    rfs(0) = -0.01 * valF(2)
                    rfs(1) = -0.01 * valF(5)
                    rfs(2) = 0.01 * valF(6) + 0.5 * (rfs(0) - rfs(1))
                    rfs(3) = valF(1)
                    rfs(4) = valF(4)
                    rfs(5) = valF(0)
                    rfs(6) = valF(3)
                    For j = 0 To 2
                        If Math.Abs(rfs(j)) > sigf Then sigf = Math.Abs(rfs(j))
                    Next
                    fr(0) = valF(0) * ws(0) - valF(1) * ws(1)
                    fr(1) = valF(0) * ws(1) + valF(1) * ws(0)
                    fr(2) = valF(3) * ws(0) - valF(4) * ws(1)
                    fr(3) = valF(3) * ws(1) + valF(4) * ws(0)
                    '
                    For j = 0 To 6
                        infoMemb(i).resf(loadID(load), j) = rfs(j)
                    Next
                    infoMemb(i).resi(loadID(load)) = 1
                End If
            End If
        Next
        '
        For i = 1 To maxn
            If ido <= -1 OrElse infoNode(i).dir = ido Then
                For j = 0 To 2
                    If ndsp(3 * i + j) > 0 Then
                        foff(j) = vect(ndsp(3 * i + j))
                    Else
                        foff(j) = 0.0
                    End If
                Next
                For j = 0 To 1
                    infoNode(i).resf(loadID(load), j) = foff(j) * 10.0
                Next
                infoNode(i).resi(loadID(load)) = 1
            End If
        Next
        shape.moment = sigf
    End Sub
End Class
