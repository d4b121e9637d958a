' Runs a frame stiffness analysis for up to ten load cases, then the seismic checks on the
' results. For each case, doCalc first numbers the degrees of freedom with setFreeNum. That call
' also fills the class fields freeh, freev, nodex and nodey, which setNodeLoad then reads, so the
' two must run in that order for the same case. Member loads and member flags come from
' setMembLoad and setMembVoid, and all of these go to TStiff.stiffMain. The horizontal story
' displacements of the four seismic cases are collected for calcRs (drift angles and stiffness
' ratios). calcBeta, calcStiff and calcRe follow, and calcRe needs the per-frame stiffness that
' calcStiff adds into listResult.
Imports System.Math

Public Class TCalcStr
    ''' <summary>
    ''' freeh holds, per story, the single horizontal DOF number shared by the floor nodes in the
    ''' current lateral case. freev holds, per plan grid point and story, the vertical DOF shared by
    ''' the x and y frame nodes meeting there. Both are rebuilt by every setFreeNum call, and 0
    ''' means not yet assigned.
    ''' </summary>
    Private freeh() As Integer, freev(,,) As Integer
    ''' <summary>
    ''' For each plan grid point and story, nodex holds the id of the node at that point in the
    ''' x-direction frame and nodey the one in the y-direction frame. setFreeNum fills them and
    ''' setNodeLoad reads them to find rotation and horizontal DOFs.
    ''' </summary>
    Private nodex(,,) As Integer, nodey(,,) As Integer   '節点番号
    ''' <summary>
    ''' nodeLoadNum gives, per node load entry, the DOF it acts on. membLoadNum gives, per loaded
    ''' member k, the member index whose seven load terms sit at 7*k to 7*k+6 of the array returned
    ''' by setMembLoad. Both are reset for each case.
    ''' </summary>
    Private nodeLoadNum() As Integer, membLoadNum() As Integer
    '-------------------------------------------------------------------------------
    Public Function doCalc() As Integer    'returnは計算成功失敗 1/0
    '-------------------------------------------------------------------------------
        Dim i As Integer, ret As Integer
        ' One TStiff instance serves every load case in turn.
        Dim solver As New TStiff
        Dim disp As Double(,), caseName As String
        Dim id As Integer, jd As Integer

        shape.moment = 0
        ' disp(story, k) keeps the horizontal displacement of each story for seismic case k+2.
        ' Columns 0 and 2 are the x cases with opposite load signs, and columns 1 and 3 the y
        ' cases; row 0 is never filled.
        ReDim disp(shape.znum2 - 1, 3)
        For i = 0 To 9
            ' The snow case 1 runs only when shape.resi(7) is nonzero, and the wind cases 6 to 9
            ' only when shape.resi(8) is nonzero; the normal and seismic cases always run.
            If (i = 1 And shape.resi(7) = 0) Or (i > 5 And shape.resi(8) = 0) Then Continue For
            ' dir is -1 for cases 0 and 1, and otherwise follows the case number: 2, 4, 6 and 8
            ' give 0 (x direction), while 3, 5, 7 and 9 give 1 (y direction).
            Dim dir As Integer = If(i < 2, -1, i Mod 2)
            Select Case i
                Case 0      : caseName = "( 常時 )"
                Case 1      : caseName = "( 積雪時 )"
                Case Is < 6 : caseName = "( 地震時 )"
                Case Else   : caseName = "( 風荷重時 )"
            End Select

            ' The numbering depends on the case, because lateral cases tie floor nodes together,
            ' so it is rebuilt here before the loads that refer to it.
            Dim numFree(,) As Integer = setFreeNum(i, dir) '節点自由度割当て
            Dim nodeLoad() As Double = setNodeLoad(i, numFree, dir)   '節点荷重の割当て
            Dim membLoad As Double() = setMembLoad(i, dir)
            Dim membVoid As Integer() = setMembVoid(i, dir)
            ret = 0
            ' Node loads, member loads or both are enough to run the solver; a case with neither
            ' is only reported and does not end the run.
            If nodeLoad IsNot Nothing Or membLoad IsNot Nothing Then
                ' A nonzero return means the system was solved; 0 is reported as an unstable
                ' structure.
                ret = solver.stiffMain(numFree, nodeLoadNum, nodeLoad, membLoadNum, membLoad, membVoid, i)
                If ret <> 0 Then
                    If 2 <= i And i <= 5 Then '地震時の各層の水平変位を取り出す
                        ' Any node carrying a story's shared horizontal DOF gives that floor's
                        ' displacement, so the first match is taken. Cases 2 and 3 read row 2 of
                        ' the node's resf, and cases 4 and 5 read row 3.
                        For nstory As Integer = 1 To shape.znum2 - 1
                            If freeh(nstory) <= 0 Then Continue For
                            For id = 1 To infoNode.Count - 1
                                If numFree(id, 0) <> freeh(nstory) Then Continue For
                                jd = If(i < 4, 2, 3)
                                disp(nstory, i - 2) = infoNode(id).resf(jd, 0)
                                Exit For
                            Next id
                        Next nstory
                    End If
                Else
                    ' The first unstable case stops the whole run, so later cases are not solved
                    ' and the checks below are skipped.
                    numInfo += 1
                    initInfoList(numInfo, "構造体が不安定です " & caseName, 3, -1, -1, -1)
                    Return 0
                End If
            Else
                ' Level 4 is used for this message, against 3 for instability and 2 for check
                ' errors.
                numInfo += 1        '作用荷重なしはエラーとしない
                initInfoList(numInfo, "作用荷重がありません " & caseName, 4, -1, -1, -1)
            End If
        Next i
        ' The drift, beta and eccentricity checks run only if either direction's route setting is
        ' at least route12. The order matters: calcRs uses disp, and calcRe reads the frame
        ' stiffness that calcStiff adds into listResult.
        If shape.resi(5) >= route12 Or shape.resi(6) >= route12 Then
            If calcRs(disp) = 0 Then
                numInfo += 1
                initInfoList(numInfo, "層間変形角・剛性率の計算時にエラーが発生しました", 2, -1, -1, -1)
                Return 0
            End If
            ' calcBeta returns no status, so only calcRs and calcRe can stop the run here.
            calcBeta()
            calcStiff() '剛性を計算
            If calcRe() = 0 Then
                numInfo += 1
                initInfoList(numInfo, "偏心率の計算時にエラーが発生しました", 2, -1, -1, -1)
                Return 0
            End If
        End If
        ' 1 is returned only when no enabled case was unstable and neither check returned 0.
        Return 1
    End Function
    '-------------------------------------------------------------------------------
    Private Function setFreeNum(ByVal load As Integer, ByVal dir As Integer) As Integer(,)
    '-------------------------------------------------------------------------------
        '節点毎に自由度がどう割り当てられているか調べる
        'load=0[常時],1[積雪],2～5[地震],6～9[風]
        'dir [0]:x方向,[1]:y方向 (-1)=常時
        'setFreeNum=節点ごとの自由度 節点数,3(x,y,回転)
        Dim j As Integer, id As Integer, num As Integer
        Dim nFree As Integer, px As Integer, py As Integer
        '-----------------------------------------------------------------
        ReDim freeh(shape.znum2 - 1)
        ' All four arrays are sized from the grid and story counts and cleared on every call, so
        ' numbers from the previous case never carry into the new numbering.
        ReDim freev(shape.xnum - 1, shape.ynum - 1, shape.znum2 - 1)
        ReDim nodex(shape.xnum - 1, shape.ynum - 1, shape.znum2 - 1)
        ReDim nodey(shape.xnum - 1, shape.ynum - 1, shape.znum2 - 1)

        ' Row id holds the three DOF numbers of node id, and 0 means that DOF is not given a
        ' number. Rows never reached through nodeOrder stay all zero.
        Dim freeNum(infoNode.Count - 1, 2) As Integer
        'freeNum=節点数,節点ごとの自由度(x,y,回転)
        nFree = 0
        ' Frames 0 to ynum-1 have dirFrame 0 and the rest dirFrame 1. nodeOrder(j, 0) to
        ' nodeOrder(j, 1) is the node id range of frame j, so DOF numbers rise in frame order,
        ' then node order.
        For j = 0 To shape.xnum + shape.ynum - 1
            Dim dirFrame As Integer = If(j >= shape.ynum, 1, 0)
            For id = nodeOrder(j, 0) To nodeOrder(j, 1)
                Dim numf(2) As Integer
                px = 0 : py = 0
                ' Only nodes with dati(6) > 0 are mapped to a plan grid point. For the others px
                ' and py stay 0, and freev is read only when dati(6) is nonzero.
                If infoNode(id).dati(6) > 0 Then
                    frameToPlan(infoNode(id).dati(0), infoNode(id).dati(1), px, py)
                    If dirFrame = 0 Then
                        nodex(px, py, infoNode(id).dati(2)) = id
                    Else
                        nodey(px, py, infoNode(id).dati(2)) = id
                    End If
                End If
                ' In the normal and snow cases every node with dati(5) = 0 gets its own horizontal
                ' DOF, so no floor tying is applied.
                If load < 2 Then
                    ' For example, the first node with dati(5), dati(9) and dati(6) all 0 gets (1,
                    ' 2, 3). A later node with dati(6) > 0 at a plan point already numbered by a
                    ' crossing frame takes new horizontal and rotation numbers but reuses that
                    ' vertical number.
                    If infoNode(id).dati(5) = 0 Then
                        nFree += 1 : numf(0) = nFree
                        If infoNode(id).dati(9) = 0 Then
                            If infoNode(id).dati(6) = 0 Then
                                nFree += 1 : numf(1) = nFree
                            ElseIf freev(px, py, infoNode(id).dati(2)) = 0 Then
                                nFree += 1 : numf(1) = nFree
                                freev(px, py, infoNode(id).dati(2)) = nFree
                            Else
                                numf(1) = freev(px, py, infoNode(id).dati(2))
                            End If
                        End If
                    End If
                    ' A dati(5) below 2 gives a rotation DOF even when dati(5) is 1 and both
                    ' translations stay 0.
                    If infoNode(id).dati(5) < 2 Then nFree += 1 : numf(2) = nFree        '回転自由度
                Else
                    If infoNode(id).dati(5) = 0 Then
                        ' A node gets its own horizontal DOF when its frame runs across the load
                        ' direction, when its story has a nonzero zstat, or when dati(7) = 1.
                        ' Every other node of that story shares the one number kept in freeh, so
                        ' the floor moves as one in the load direction.
                        If dirFrame <> dir Or shape.zstat(infoNode(id).dati(2)) > 0 Or infoNode(id).dati(7) = 1 Then 'dati(7)=1:支点あり
                            nFree += 1 : numf(0) = nFree
                        ElseIf freeh(infoNode(id).dati(2)) = 0 Then
                            nFree += 1 : numf(0) = nFree
                            freeh(infoNode(id).dati(2)) = nFree
                        Else
                            ' For example, if the first tied node of a story got 4, every later
                            ' tied node on that story also gets 4 in column 0.
                            numf(0) = freeh(infoNode(id).dati(2))
                        End If
                        If infoNode(id).dati(9) = 0 Then
                            If infoNode(id).dati(6) = 0 Then
                                nFree += 1 : numf(1) = nFree
                            ElseIf freev(px, py, infoNode(id).dati(2)) = 0 Then
                                nFree += 1 : numf(1) = nFree
                                freev(px, py, infoNode(id).dati(2)) = nFree
                            Else
                                numf(1) = freev(px, py, infoNode(id).dati(2))
                            End If
                        End If
                    End If
                    If infoNode(id).dati(5) < 2 Then nFree += 1 : numf(2) = nFree '回転自由度
                End If
                For num = 0 To 2
                    freeNum(id, num) = numf(num)
                Next num
            Next id
        Next j
        Return freeNum
    End Function
    '-------------------------------------------------------------------------------
    Private Function setNodeLoad(ByVal ist As Integer, numFree(,) As Integer, ByVal dir As Integer) As Double()
    '-------------------------------------------------------------------------------
        '節点荷重を設定する ist=0[常時],1[積雪],2～5[地震],6～9[風]
        '１．床荷重による鉛直荷重とモーメント、節点集中荷重
        '２．地震時の層せん断力と外装面の集中荷重
        '３．風荷重時の節点荷重
        '以上をひとつの配列に格納する
        '-----------------------------------------------------------------
        ReDim nodeLoadNum(0)
        ' nodeLoad stays Nothing when no entry is added, which doCalc treats as no node load, and
        ' nodeLoadNum then stays a single 0.
        Dim nodeLoad() As Double = Nothing
        ' ngcount starts at -1 so the first entry added goes to index 0.
        Dim nstory As Integer, jx As Integer, jy As Integer, ngcount As Integer = -1
        If ist < 2 Then
            Dim dh As Double, tano(2) As Integer
            ' Each plan grid point is visited once from an x-direction frame and once from a
            ' y-direction frame. The vertical floor load is added only on the x-direction visit,
            ' so it is not counted twice, while each visit adds the moment for its own direction.
            For ixy = 0 To shape.xnum + shape.ynum - 1
                Dim dir1 As Integer = If(ixy < shape.ynum, 0, 1)   'x方向の梁
                Dim len1 As Integer = If(dir1 = 0, shape.xnum - 1, shape.ynum - 1)
                For nstory = shape.znum2 - 1 To 1 Step -1
                    For ixy1 = 0 To len1
                        frameToPlan(ixy, ixy1, tano(1), tano(2))
                        If dir1 = 0 Then
                            dh = 0.0#
                            ' The vertical load sums datf at 3+ist, 7+ist, 11+ist and 15+ist, plus
                            ' index 0 in the normal case only; for example, ist = 1 reads 4, 8, 12
                            ' and 16.
                            For jy = 0 To 3
                                dh += infoFloor(nstory).datf(tano(1), tano(2), 3 + ist + 4 * jy)
                            Next jy
                            If ist = 0 Then dh += infoFloor(nstory).datf(tano(1), tano(2), 0)
                            ' The load goes to the point's shared vertical DOF. It is skipped when
                            ' the total is 0.01 or less, or when the point has no vertical DOF.
                            If dh > 0.01 And freev(tano(1), tano(2), nstory) > 0 Then 'z方向
                                ngcount += 1
                                ' nodeLoadNum and nodeLoad grow together, so entry k pairs a DOF
                                ' number with its value.
                                ReDim Preserve nodeLoadNum(ngcount)
                                ReDim Preserve nodeLoad(ngcount)
                                nodeLoadNum(ngcount) = freev(tano(1), tano(2), nstory)
                                nodeLoad(ngcount) = -dh '向きは下向き
                            End If
                        End If
                        If dir1 = 0 Then 'x方向
                            ' The moment on the x-frame node is datf(1+ist) minus datf(5+ist),
                            ' times 100, e.g. 3.0 and 1.0 give 200. It is applied only if the node
                            ' named by nodex has a rotation DOF.
                            dh = (infoFloor(nstory).datf(tano(1), tano(2), 1 + ist) - infoFloor(nstory).datf(tano(1), tano(2), 5 + ist))
                            If Abs(dh) > 0.01 And numFree(nodex(tano(1), tano(2), nstory), 2) > 0 Then
                                ngcount += 1
                                ReDim Preserve nodeLoadNum(ngcount)
                                ReDim Preserve nodeLoad(ngcount)
                                nodeLoadNum(ngcount) = numFree(nodex(tano(1), tano(2), nstory), 2)
                                nodeLoad(ngcount) = 100 * dh 'モーメント
                            End If
                        Else
                            ' y-direction frames do the same with datf(9+ist) and datf(13+ist) and
                            ' the node from nodey.
                            dh = infoFloor(nstory).datf(tano(1), tano(2), 9 + ist) - infoFloor(nstory).datf(tano(1), tano(2), 13 + ist)
                            If Math.Abs(dh) > 0.01 And numFree(nodey(tano(1), tano(2), nstory), 2) > 0 Then 'Y方向
                                ngcount += 1
                                ReDim Preserve nodeLoadNum(ngcount)
                                ReDim Preserve nodeLoad(ngcount)
                                nodeLoadNum(ngcount) = numFree(nodey(tano(1), tano(2), nstory), 2)
                                nodeLoad(ngcount) = 100 * dh
                            End If
                        End If
                    Next ixy1
                Next nstory
            Next ixy
            ' Point loads come from pload(0) in the normal case and pload(1) in the snow case and
            ' are stored negated on the node's vertical DOF, so a positive input acts downward.
            For nd = 1 To infoNode.Count - 1
                If ist = 0 And infoNode(nd).pload(0) > 0.01 Then            '節点集中荷重
                    ngcount += 1 : ReDim Preserve nodeLoadNum(ngcount) : ReDim Preserve nodeLoad(ngcount)
                    nodeLoadNum(ngcount) = numFree(nd, 1)
                    nodeLoad(ngcount) = -infoNode(nd).pload(0)    '正は上向き
                ElseIf ist = 1 And infoNode(nd).pload(1) > 0.01 Then
                    ngcount += 1 : ReDim Preserve nodeLoadNum(ngcount) : ReDim Preserve nodeLoad(ngcount)
                    nodeLoadNum(ngcount) = numFree(nd, 1)
                    nodeLoad(ngcount) = -infoNode(nd).pload(1)    '正は上向き
                End If
            Next nd
        ElseIf ist < 6 Then    '地震力の場合
            ' Each story with a shared horizontal DOF gets resf(11) times resf(12+dir) of its
            ' listResult. Cases 4 and 5 flip the sign, so they push opposite to cases 2 and 3.
            For nstory = shape.znum2 - 1 To 1 Step -1
                If freeh(nstory) < 1 Then Continue For
                ngcount += 1 : ReDim Preserve nodeLoadNum(ngcount) : ReDim Preserve nodeLoad(ngcount)
                nodeLoadNum(ngcount) = freeh(nstory)
                nodeLoad(ngcount) = listResult(nstory).resf(11) * listResult(nstory).resf(12 + dir)
                If 3 < ist Then nodeLoad(ngcount) = nodeLoad(ngcount) * -1
            Next nstory
            ' Stories with nonzero zstat have no shared DOF, so datf(20+dir) values above 0.1 go
            ' to each node's own horizontal DOF, found through nodex or nodey by direction. Story
            ' 0 is included in this loop.
            For nstory = shape.znum2 - 1 To 0 Step -1  '外装面の集中荷重
                If shape.zstat(nstory) < 1 Then Continue For
                For jx = 0 To shape.xnum - 1
                    For jy = 0 To shape.ynum - 1
                        If infoFloor(nstory).datf(jx, jy, 20 + dir) > 0.1 Then
                            Dim nd As Integer = If(dir = 0, nodex(jx, jy, nstory), nodey(jx, jy, nstory))
                            If numFree(nd, 0) > 0 Then
                                ngcount += 1 : ReDim Preserve nodeLoadNum(ngcount) : ReDim Preserve nodeLoad(ngcount)
                                nodeLoadNum(ngcount) = numFree(nd, 0)
                                nodeLoad(ngcount) = infoFloor(nstory).datf(jx, jy, 20 + dir)
                                If 3 < ist Then nodeLoad(ngcount) = nodeLoad(ngcount) * -1
                            End If
                        End If
                    Next jy
                Next jx
            Next nstory
        Else
            ' Wind acts only on frames whose direction matches dir. Cases 6 and 7 use pload(3),
            ' and cases 8 and 9 use pload(4).
            For ixy = 0 To shape.xnum + shape.ynum - 1   '風荷重
                Dim dir1 As Integer = If(ixy < shape.ynum, 0, 1)
                If dir1 <> dir Then Continue For
                ' ixy1 here runs over one fewer position than the grid count used in the vertical
                ' loop above.
                Dim len1 As Integer = If(dir1 = 0, shape.xnum - 2, shape.ynum - 2)
                Dim load As Integer = If(ist < 8, 0, 1)
                For nstory = shape.znum2 - 1 To 1 Step -1
                    For ixy1 = 0 To len1
                        ' Entries of infoFrame whose dati(…, 1) is 0 or less are skipped.
                        ' Otherwise, every node from dati(…, 3) to dati(…, 4) with dati(8) > 0 and
                        ' a DOF in column 1 gets the negated pload value.
                        If infoFrame(ixy).dati(ixy1, nstory, 1) <= 0 Then Continue For
                        For nd = infoFrame(ixy).dati(ixy1, nstory, 3) To infoFrame(ixy).dati(ixy1, nstory, 4)
                            If infoNode(nd).dati(8) > 0 And numFree(nd, 1) > 0 Then
                                ngcount += 1 : ReDim Preserve nodeLoadNum(ngcount) : ReDim Preserve nodeLoad(ngcount)
                                nodeLoadNum(ngcount) = numFree(nd, 1)
                                nodeLoad(ngcount) = -infoNode(nd).pload(3 + load)
                            End If
                        Next nd
                    Next ixy1
                Next nstory
            Next ixy
        End If
        Return nodeLoad
    End Function
    '------------------------------------------------------------------------------
    Private Function setMembLoad(ByVal load As Integer, ByVal dir As Integer) As Double()
    '------------------------------------------------------------------------------
        '各部材に作用する荷重(Cmq)をまとめる
        'load
        '0          常時
        '1          積雪
        '2~5        地震時は部材荷重なし
        '6~9        風
        ReDim membLoadNum(0)   'ng=梁に作用する荷重の数
        Dim membLoad() As Double = Nothing
        ' The seismic cases 2 to 5 carry no member loads, so Nothing is returned at once.
        If 1 < load AndAlso load < 6 Then Return membLoad
        ' ng starts at -1 so the first loaded member fills indices 0 to 6.
        Dim ng As Integer = -1, ngFlg As Integer
        For nd = 1 To infoMemb.Count - 1
            ngFlg = 0 : Dim cmq1(6) As Double
            Select Case load
                Case 0
                    ' In the normal case the load set named by dati(11) is copied and the set
                    ' named by dati(12) is added term by term. dati(12) is ignored unless dati(11)
                    ' is positive.
                    If infoMemb(nd).dati(11) > 0 Then
                        For jcmq = 0 To 6 : cmq1(jcmq) = infoCmq(infoMemb(nd).dati(11)).cmq(jcmq) : Next
                        ngFlg += 1
                        If infoMemb(nd).dati(12) > 0 Then
                            For jcmq = 0 To 6 : cmq1(jcmq) += infoCmq(infoMemb(nd).dati(12)).cmq(jcmq) : Next
                        End If
                    End If
                Case 1
                    If infoMemb(nd).dati(14) > 0 Then
                        For jcmq = 0 To 6 : cmq1(jcmq) = infoCmq(infoMemb(nd).dati(14)).cmq(jcmq) : Next
                        ngFlg += 1
                    End If
                Case Else ' 風
                    ' Wind uses dati(15) for cases 6 and 7 and dati(16) for cases 8 and 9, and
                    ' only for members whose dir matches the case direction.
                    Dim lcmq As Integer = If(load < 8, infoMemb(nd).dati(15), infoMemb(nd).dati(16))
                    If dir = infoMemb(nd).dir And lcmq > 0 Then
                        ' A wind set whose cmq(4) + cmq(5) is at most 0.1 in size is skipped for
                        ' this member.
                        If Math.Abs(infoCmq(lcmq).cmq(4) + infoCmq(lcmq).cmq(5)) <= 0.1 Then Continue For
                        For j = 0 To 6 : cmq1(j) = infoCmq(lcmq).cmq(j) : Next
                        ngFlg += 1
                    End If
            End Select
            If ngFlg > 0 Then
                ' Terms are corrected for the end conditions before storage: dati(4) and dati(5)
                ' give the end nodes, and dati(6) and dati(7) the end conditions.
                Dim cmq As Double() = cmqConvert(cmq1, infoMemb(nd).dati(4), infoMemb(nd).dati(5), infoMemb(nd).dati(6), infoMemb(nd).dati(7))
                ng += 1      'ng = 荷重が作用する梁の数
                ' membLoad grows in blocks of seven, so the third loaded member (ng = 2) uses
                ' indices 14 to 20.
                ReDim Preserve membLoadNum(ng) : ReDim Preserve membLoad(7 * ng + 6)
                membLoadNum(ng) = nd
                For j = 0 To 6 : membLoad(7 * ng + j) = cmq(j) : Next
            End If
        Next nd
        '---------------------------------------------------------------------------------
        Return membLoad
    End Function
    '---------------------------------------------------------------------------------
    Private Function setMembVoid(ByVal load As Integer, ByVal dir As Integer) As Integer()
    '---------------------------------------------------------------------------------
        Dim membVoid() As Integer = New Integer(infoMemb.Count - 1) {}
        ' Flags are set only when shape.dati(18) is 0; otherwise every entry stays 0, including
        ' index 0.
        If shape.dati(18) = 0 Then
            For i = 1 To infoMemb.Count - 1
                ' Only members whose dati(3) is 2 or 3 can be marked, and the vertical cases mark
                ' both kinds.
                Select Case infoMemb(i).dati(3)
                    Case 2, 3
                        If dir < 0 Then
                            membVoid(i) = 1
                        ElseIf dir = infoMemb(i).dir Then
                            Select Case load
                                Case 2, 3, 6, 7
                                    If infoMemb(i).dati(3) = 3 Then membVoid(i) = 1
                                Case Else
                                    If infoMemb(i).dati(3) = 2 Then membVoid(i) = 1
                            End Select
                        End If
                End Select
            Next i
        End If
        Return membVoid
    End Function
    '------------------------------------------------------------------------------
    Private Function cmqConvert(ByVal cmq1 As Double(), ByVal node1 As Integer, ByVal node2 As Integer,
                               ByVal pin1 As Integer, ByVal pin2 As Integer) As Double()
    '------------------------------------------------------------------------------
        '部材のCmqを材端のピン条件に応じて補正する
        'INPUT cmq1(6) node1,node2=材端節点 pin1,pin2=材端条件
        'OUTPUT cmq(6)
        Dim cmq(6) As Double
        ' Only term 0 changes sign on entry; terms 1 to 6 are copied as given.
        cmq(0) = -cmq1(0)
        For i = 1 To 6 : cmq(i) = cmq1(i) : Next
        Dim len As Double = 0.0#
        Dim d_x1 As Integer = infoNode(node1).dati(3)
        Dim d_y1 As Integer = infoNode(node1).dati(4)
        Dim d_x2 As Integer = infoNode(node2).dati(3)
        Dim d_y2 As Integer = infoNode(node2).dati(4)
        If d_y1 = d_y2 Then
            len = 0.001 * (d_x2 - d_x1)
        ElseIf d_x1 = d_x2 Then
            len = 0.001 * (d_y2 - d_y1)
        Else
            ' len is the end distance in m. For members along one axis it
            ' keeps the sign of the coordinate difference, e.g. x from 0 to 6000 gives 6.
            len = 0.001 * Math.Sqrt((d_x2 - d_x1) * (d_x2 - d_x1) + (d_y2 - d_y1) * (d_y2 - d_y1))
        End If
        ' (cmq(0)+cmq(1))/len moves the end moments into the end shears cmq(3) and cmq(4).
        If pin1 = 0 And pin2 = 0 Then
            cmq(3) = cmq(3) - (cmq(0) + cmq(1)) / len
            cmq(4) = cmq(4) + (cmq(0) + cmq(1)) / len
        ElseIf Not pin1 = 2 And Not pin2 = 2 Then
            If pin1 = 1 Or pin2 = 1 Then
                cmq(3) = cmq(3) - (cmq(0) + cmq(1)) / len
                cmq(4) = cmq(4) + (cmq(0) + cmq(1)) / len
                ' With both ends 1, the end moments are dropped after the shear shift.
                If pin1 = 1 And pin2 = 1 Then
                    cmq(0) = 0
                    cmq(1) = 0
                ElseIf pin1 = 1 Then
                    ' Releasing end 1 carries half its moment to end 2 and moves 1.5 times it over
                    ' len into the shears. For example, cmq(0) = cmq(1) = 10, cmq(3) = cmq(4) = 15
                    ' and len 6 first give 11.67 and 18.33; dc = -10 then makes cmq(1) 5, cmq(0)
                    ' 0, cmq(3) 14.17 and cmq(4) 15.83.
                    Dim dc As Double = -cmq(0)
                    cmq(1) += dc / 2 : cmq(0) = 0
                    cmq(3) -= 1.5 * dc / len : cmq(4) += 1.5 * dc / len
                Else
                    ' Releasing end 2 mirrors this, with the carried half and the shear shifts
                    ' taking the opposite signs.
                    Dim dc As Double = -cmq(1)
                    cmq(0) -= dc / 2 : cmq(1) = 0.0#
                    cmq(3) += 1.5 * dc / len : cmq(4) -= 1.5 * dc / len
                End If
            End If
        End If
        Return cmq
    End Function
    '------------------------------------------------------------------------------
    Private Function calcRs(disp1(,) As Double) As Integer
    '------------------------------------------------------------------------------
        'INPUT disp1(nstory,0～3)=地震時(荷重2～5)の水平変位
        '層間変形角・剛性率の計算
        '       終了      成功=1 失敗=0
        '----------------------------------------------------------------------
        Dim dir(1) As String
        dir(0) = "X方向" : dir(1) = "Y方向"
        Dim i As Integer, nstory As Integer
        Dim ddisp As Double(,)
        ReDim ddisp(shape.znum2 - 1, 1)
        For nstory = 1 To shape.znum2 - 1
            ' Averaging the two sign cases removes the sign, e.g. x displacements of 12 and -10 in
            ' cases 2 and 4 give 11.
            ddisp(nstory, 0) = (disp1(nstory, 0) - disp1(nstory, 2)) / 2 'X方向
            ddisp(nstory, 1) = (disp1(nstory, 1) - disp1(nstory, 3)) / 2 'Y方向
        Next nstory
        Dim hb As Integer = 0, hz As Integer
        Dim drk(1) As Double
        ' Stories are taken from the top down, leaving out the top shape.pent levels. Only stories
        ' whose lower level ista has zstat 0 are checked, and hb counts them.
        For nstory = shape.znum2 - 1 - shape.pent To 1 Step -1
            Dim ista As Integer = nstory - 1
            If shape.zstat(ista) <> 0 Then Continue For  'shape.zstat(ista) = 0 で対象
            hb += 1   '対象層数をカウントする
            Dim top As Integer = ista
            ' top is the next level above ista with zstat 0, so levels with nonzero zstat in
            ' between are merged into this story and their heights added into hz.
            For i = ista + 1 To shape.znum2 - 1
                If shape.zstat(i) = 0 Then top = i : Exit For
            Next i
            hz = 0      '層高累積
            For i = ista To top - 1
                hz += shape.zlen2(i)
            Next i
            For i = 0 To 1   '0:x方向　1:y方向
                listResult(ista).resf(48 + i) = ddisp(top, i) - ddisp(ista, i)  '層間変位
                ' This is story height over story drift, e.g. hz 3500 and a drift of 10 give 350.
                ' A value under 200 warns when the route setting is at least route13.
                listResult(ista).resf(25 + i) = hz / listResult(ista).resf(48 + i)    '層間変形角の逆数= 層高/層間変位
                If shape.resi(5 + i) >= route13 And listResult(ista).resf(25 + i) < 200 Then
                    numInfo += 1
                    Dim str As String = dir(i) & "の層間変形角が規定値を上回ります"
                    Call initInfoList(numInfo, str, 2, ista, -1, -1)

                End If
                ' drk sums these inverse angles over the checked stories for the mean below.
                drk(i) += listResult(ista).resf(25 + i)
            Next i
        Next nstory
        For i = 0 To 1
            ' The stiffness ratio is formed only when the sum exceeds 0.1, at least one story was
            ' checked, and the route setting is strictly above route13.
            If drk(i) > 0.1 And hb > 0 And shape.resi(5 + i) > route13 Then
                Dim daver As Double = drk(i) / hb '平均値
                For nstory = 0 To shape.znum2 - 2
                    If Not mainStory(nstory) Then Continue For
                    ' Each main story's ratio is its inverse angle over the mean, e.g. 350 against
                    ' a mean of 300 gives 1.17. Below 0.6 a warning is added, and the mean is kept
                    ' in shape.resf(11+i).
                    listResult(nstory).resf(27 + i) = listResult(nstory).resf(25 + i) / daver
                    If listResult(nstory).resf(27 + i) < 0.6 Then
                        numInfo += 1
                        Dim str As String = dir(i) & "の剛性率が規定値を下回ります"
                        Call initInfoList(numInfo, str, 2, nstory, -1, -1)
                    End If
                Next nstory
                shape.resf(11 + i) = daver
            End If
        Next i
        ' This path returns 1 in every case.
        Return 1
    End Function
    '-------------------------------------------------------------------------------
    Private Sub calcBeta()
    '-------------------------------------------------------------------------------
        Dim frameView(11, 7, 21) As Integer
        For j = 0 To shape.xnum + shape.ynum - 1
            Dim dimFrame As Integer = If(j >= shape.ynum, 1, 0)
            Dim flamend As Integer = makeFrameView(j, frameView)
            For nstory = 0 To shape.znum2 - 2
                Dim wS As Double = 0.0#, maxQd As Double = 0.0#
                For n = 0 To flamend
                    ' A position counts only when frameView entries 4 and 5 are both positive. Its
                    ' member's resf(2, 3) goes into wS, and, unless this is the last position, the
                    ' braces at dati entries 14 and 15 add their horizontal forces.
                    If frameView(n, nstory, 4) > 0 And frameView(n, nstory, 5) > 0 Then
                        Dim imemb As Integer = infoFrame(j).dati(n, nstory, 6)
                        Dim A As Double = infoMemb(imemb).resf(2, 3)
                        Dim Qd = 0.0#
                        If n < flamend Then
                            Qd += braceForce(infoFrame(j).dati(n, nstory, 14))
                            Qd += braceForce(infoFrame(j).dati(n, nstory, 15))
                        End If
                        wS += A : maxQd += Qd
                    End If
                Next n
                ' The sums of all frames in one direction go into entries 29 and 30 for x
                ' (dimFrame 0) and 33 and 34 for y.
                listResult(nstory).resf(29 + 4 * dimFrame) += wS
                listResult(nstory).resf(30 + 4 * dimFrame) += maxQd
            Next nstory
        Next j
        For dimFrame = 0 To 1
            For nstory = 0 To shape.znum2 - 2
                ' beta stays 1 unless the route is at least route13, the total exceeds 0.1, and
                ' the story is not the top one of a building with a penthouse.
                Dim beta As Double = 1      '仮に１と置いて結果を求める
                listResult(nstory).resf(32 + 4 * dimFrame) = 1.0#
                If shape.resi(5 + dimFrame) >= route13 Then
                    Dim Sum As Double = listResult(nstory).resf(29 + 4 * dimFrame) + listResult(nstory).resf(30 + 4 * dimFrame)
                    If Sum > 0.1 AndAlso (nstory < shape.znum2 - 2 Or shape.pent = 0) Then
                        Dim Qd As Double = listResult(nstory).resf(30 + 4 * dimFrame) / Sum
                        ' With the brace share Qd = braces / (wS + braces), beta = 1 + 0.7 Qd, set
                        ' to 1.5 above 0.714, e.g. Qd = 0.5 gives 1.35.
                        If Qd > 0.714 Then beta = 1.5 Else beta = 1.0 + 0.7 * Qd
                        listResult(nstory).resf(31 + 4 * dimFrame) = Qd
                    End If
                End If
                listResult(nstory).resf(32 + 4 * dimFrame) = beta
            Next nstory
        Next dimFrame
    End Sub
    '--------------------------------------------------------------------------
    Private Function braceForce(ByVal id As Integer) As Double
    '--------------------------------------------------------------------------
        Dim Qd As Double = 0
        Dim j0 As Integer, i0 As Integer, i1 As Integer, kaku As Double
        ' An id of 0, or a member with resi(2) of 0 or less, contributes nothing.
        If id > 0 AndAlso infoMemb(id).resi(2) > 0 Then
            i1 = infoMemb(id).dati(4) : j0 = infoNode(i1).dati(3) : i0 = infoNode(i1).dati(4)
            ' kaku is the brace slope from its end coordinates, and the result is the absolute
            ' horizontal part of resf(2, 5). For example, a rise of 3 over a run of 4 gives cos
            ' 0.8, so a force of 100 gives 80.
            i1 = infoMemb(id).dati(5) : kaku = Atan((infoNode(i1).dati(4) - i0) / (infoNode(i1).dati(3) - j0))
            Qd = Abs(infoMemb(id).resf(2, 5) * Cos(kaku))
        End If
        Return Qd
    End Function
    '-------------------------------------------------------------------------------
    Private Sub calcStiff()
    '-------------------------------------------------------------------------------
        Dim frameView(11, 7, 21) As Integer
        For j = 0 To shape.xnum + shape.ynum - 1
            Dim flamend As Integer = makeFrameView(j, frameView)     'flamend=節点数 - 1
            For ray = 0 To flamend
                ' Kmod(n) gathers this column line's stiffness for story n, indexed from 1 by the
                ' level above the story, and is written to listResult(n - 1).
                Dim Kmod(shape.znum2 - 1) As Double
                For nstory = 0 To shape.znum2 - 2
                    If frameView(ray, nstory, 4) > 0 And frameView(ray, nstory, 5) > 0 Then
                        ' A member may span several stories, with frameView entry 5 as the count.
                        ' Its A over the height difference of its end nodes is added to every
                        ' story it crosses, e.g. A = 600 over 6 spanning two stories adds 100 to
                        ' both.
                        Dim nend As Integer = nstory + frameView(ray, nstory, 5)
                        Dim imemb As Integer = infoFrame(j).dati(ray, nstory, 6)
                        Dim A As Double = infoMemb(imemb).resf(2, 3)
                        Dim ndL As Integer = infoFrame(j).dati(ray, nstory, 0) 'この節点のID番号
                        Dim ndR As Integer = infoFrame(j).dati(ray, nend, 0)  'この節点のID番号
                        Dim len As Double = infoNode(ndR).resf(2, 0) - infoNode(ndL).resf(2, 0) '高さの差
                        For nst = nstory + 1 To nend
                            Kmod(nst) += A / len
                        Next nst
                        ' Braces are added the same way over frameView entry 17 stories. This
                        ' happens only when the line is not the last, frameView entry 15 is
                        ' positive, and their horizontal force exceeds 0.1.
                        If ray < flamend And frameView(ray, nstory, 15) > 0 Then
                            Dim Qd As Double = 0
                            Qd += braceForce(infoFrame(j).dati(ray, nstory, 14))
                            Qd += braceForce(infoFrame(j).dati(ray, nstory, 15))
                            If Qd > 0.1 Then
                                nend = nstory + frameView(ray, nstory, 17)
                                ndL = infoFrame(j).dati(ray, nstory, 0) : ndR = infoFrame(j).dati(ray, nend, 0)  'この節点のID番号
                                len = infoNode(ndR).resf(2, 0) - infoNode(ndL).resf(2, 0) '高さの差
                                For nst = nstory + 1 To nend
                                    Kmod(nst) += Qd / len
                                Next nst
                            End If
                        End If
                    End If
                Next nstory
                For nstory = 1 To shape.znum2 - 1
                    ' A level with nonzero zstat below the top combines the two stories around it
                    ' in series and gives both the result, so listResult(nstory - 1) and
                    ' listResult(nstory) each receive the combined value.
                    If nstory < shape.znum2 - 1 And shape.zstat(nstory) > 0 Then
                        Dim A As Double = convertStiff(Kmod(nstory), Kmod(nstory + 1))
                        Kmod(nstory) = A : Kmod(nstory + 1) = A
                    End If
                    listResult(nstory - 1).stiff(j) += Kmod(nstory)
                Next nstory
            Next ray
        Next j
    End Sub
    '-------------------------------------------------------------------------------
    Private Function convertStiff(ByVal k1 As Double, ByVal k2 As Double) As Double
    '-------------------------------------------------------------------------------
        '２本の剛性の直列合成剛度
        Dim stiffNew As Double = 0.0#
        ' Either stiffness at 0.01 or below gives 0. Otherwise the result is 1 / (1/k1 + 1/k2),
        ' e.g. 2 and 2 give 1.
        If k1 > 0.01 And k2 > 0.01 Then
            stiffNew = 1 / k1 + 1 / k2 : stiffNew = 1 / stiffNew
        End If
        Return stiffNew
    End Function
    '-------------------------------------------------------------------------------
    Private Function calcRe() As Integer     '偏心率計算
    '-------------------------------------------------------------------------------
        If setGxy() = 0 Then Return 0           '重心
        If setLxy() = 0 Then Return 0           '剛心

        ' The loop runs from shape.znum - 2 down to 0 and handles main stories only.
        For nstory = shape.znum - 2 To 0 Step -1
            If Not mainStory(nstory) Then Continue For
            Dim jwh As Double = 0.0#, iwv As Double = 0.0#, Jr As Double = 0.0#
            Dim Gx As Double = listResult(nstory).resf(37)                      '重心座標
            Dim Rx As Double = listResult(nstory).resf(39)                      '剛心座標
            Dim Gy As Double = listResult(nstory).resf(38)
            Dim Ry As Double = listResult(nstory).resf(40)
            ' Frames 0 to ynum-1 sit at y = 0.001 * sumLeny(j) and their stiffness sums into iwv.
            ' Frames from ynum on sit at x = 0.001 * sumLenx(i) and sum into Jr. jwh adds each
            ' frame's stiffness times its squared distance from the centre of rigidity.
            For j = 0 To shape.ynum - 1
                Dim len As Double = 0.001 * sumLeny(j) - Ry
                jwh += (listResult(nstory).stiff(j) * len * len) : iwv += listResult(nstory).stiff(j)
            Next j
            For i = 0 To shape.xnum - 1
                Dim len As Double = 0.001 * sumLenx(i) - Rx
                jwh += (listResult(nstory).stiff(i + shape.ynum) * len * len)
                Jr += listResult(nstory).stiff(i + shape.ynum)
            Next i
            ' The x-direction ratio divides the y offset by the first radius, and the y-direction
            ' ratio divides the x offset by the second. For example, edx = 1 with wv = 4 gives
            ' 0.25, which is over 0.15 and warns.
            Dim wh As Double = Sqrt(jwh / iwv), wv As Double = Sqrt(jwh / Jr)  '弾力半径
            Dim edx As Double = Abs(Gx - Rx), edy As Double = Abs(Gy - Ry)
            listResult(nstory).resf(41) = edx : listResult(nstory).resf(42) = edy
            listResult(nstory).resf(43) = jwh : listResult(nstory).resf(44) = wh : listResult(nstory).resf(45) = wv
            listResult(nstory).resf(46) = 0 : listResult(nstory).resf(47) = 0
            ' A ratio stays 0 when that direction's route setting is below route12.
            If shape.resi(5) >= route12 Then listResult(nstory).resf(46) = edy / wh 'x方向 e/r
            If shape.resi(6) >= route12 Then listResult(nstory).resf(47) = edx / wv 'y方向 e/r
            If listResult(nstory).resf(46) > 0.15 Or listResult(nstory).resf(47) > 0.15 Then
                numInfo += 1
                Call initInfoList(numInfo, "偏心率が規定値を上回ります", 2, nstory, -1, -1)
            End If
            'ねじれ補正係数
            For m = 0 To shape.xnum + shape.ynum - 1
                If listResult(nstory).stiff(m) < 0.1 Then
                    listResult(nstory).ratio(m) = 1
                ElseIf m < shape.ynum Then
                    listResult(nstory).ratio(m) = 1 + iwv / jwh * (Ry - Gy) * (Ry - 0.001 * sumLeny(m))
                Else
                    listResult(nstory).ratio(m) = 1 + Jr / jwh * (Rx - Gx) * (Rx - 0.001 * sumLenx(m - shape.ynum))
                End If
            Next m
        Next nstory
        Return 1
    End Function
    '-------------------------------------------------------------------------------
    Private Function setGxy() As Integer     '重心の計算
    '-------------------------------------------------------------------------------
        Dim zload(shape.xnum - 1, shape.ynum - 1) As Double
        For nstory = shape.znum2 - 1 To 1 Step -1
            For j = 0 To shape.xnum - 1
                For i = 0 To shape.ynum - 1
                    Dim A As Double = infoFloor(nstory).datf(j, i, 17)
                    ' At a level with nonzero zstat below the top, a point whose value on the
                    ' level above is under 0.1 adds nothing of its own.
                    If nstory < shape.znum2 - 1 And shape.zstat(nstory) > 0 AndAlso infoFloor(nstory + 1).datf(j, i, 17) < 0.1 Then A = 0
                    zload(j, i) += A    '上階からの累積荷重
                Next i
            Next j
            ' The top level is skipped when shape.pent is positive, but its load still stays in
            ' zload for the levels below.
            If nstory = shape.znum2 - 1 AndAlso shape.pent > 0 Then Continue For
            Dim wsx As Double = 0.0#, wmx As Double = 0.0#, wsy As Double, wmy As Double

            For j = 0 To shape.xnum - 1      'x方向
                Dim wz As Double = 0.0#
                For i = 0 To shape.ynum - 1
                    wz += zload(j, i)
                Next i
                ' Gx is the load-weighted mean of the column line positions, e.g. loads 100 at 0
                ' and 300 at 6000 give 0.001 * 300 * 6000 / 400 = 4.5. The result goes to
                ' listResult(nstory - 1).
                wsx += wz : wmx += 0.001 * wz * sumLenx(j)  '重心距離 Gx
            Next j
            ' Any level with a total load under 0.1 makes the whole calculation return 0.
            If wsx < 0.1 Then Return 0
            listResult(nstory - 1).resf(37) = wmx / wsx

            wsy = 0.0#
            wmy = 0.0#
            For i = 0 To shape.ynum - 1
                Dim wz As Double = 0.0#
                For j = 0 To shape.xnum - 1
                    wz += zload(j, i)
                Next j
                wsy += wz : wmy += 0.001 * wz * sumLeny(i) '重心距離 Gy
            Next i
            If wsy < 0.1 Then Return 0
            listResult(nstory - 1).resf(38) = wmy / wsy
        Next nstory
        Return 1
    End Function
    '-------------------------------------------------------------------------------
    Private Function setLxy() As Integer     '剛心
    '-------------------------------------------------------------------------------
        For ist = 0 To shape.znum2 - 2
            ' Rx is the stiffness-weighted mean x of the frames from ynum on, and Ry the mean y of
            ' frames 0 to ynum-1. For example, stiffness 10 at 0 and 30 at 8 gives 6. A stiffness
            ' total under 0.1 in either direction returns 0.
            If Not mainStory(ist) Then Continue For
            Dim A As Double = 0.0#, wmx As Double = 0.0#, wmy As Double = 0.0#
            For i = 0 To shape.xnum - 1
                A += listResult(ist).stiff(i + shape.ynum)
                wmx += 0.001 * sumLenx(i) * listResult(ist).stiff(i + shape.ynum)
            Next i
            If A < 0.1 Then Return 0
            listResult(ist).resf(39) = wmx / A 'X方向
            A = 0.0#
            For j = 0 To shape.ynum - 1
                A += listResult(ist).stiff(j)    'y方向 剛心計算
                wmy += 0.001 * sumLeny(j) * listResult(ist).stiff(j)
            Next j
            If A < 0.1 Then Return 0
            listResult(ist).resf(40) = wmy / A 'Y方向
        Next ist
        Return 1
    End Function
End Class 'TCalcStr
