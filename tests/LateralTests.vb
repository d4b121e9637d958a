' TCalc's lateral part (calcLateral): routes, seismic factors and wind loads. The expected numbers are
' worked out by hand from the standard's formulas (Ai distribution, 平12建告1454).
Public Class LateralTests

    ' A two-story, one-bay X by one-bay Y building: story heights 4000 / 3500 mm, spans X 6000,
    ' Y 8000, level weights 300 / 200 kN, heights as preCheck writes them into resi(0..4).
    Private Shared Sub SetUp(h0 As Integer, eaves As Integer)
        initShape()
        shape.xnum = 2 : shape.ynum = 2 : shape.znum = 3 : shape.znum2 = 3
        shape.xlen(0) = 6000 : shape.ylen(0) = 8000
        shape.zlen2(0) = 4000 : shape.zlen2(1) = 3500
        shape.resi(0) = h0 : shape.resi(1) = eaves : shape.resi(2) = eaves
        shape.resi(3) = 6000 : shape.resi(4) = 8000
        setSumLen()
        numInfo = 0 : initInfoList(0, "", 0)
        initNodeInfo(0) : initMembInfo(0) : initCmqInfo(0)
        For k = 0 To 2
            initFloorInfo(k) : initResultList(k)
        Next
        For f = 0 To 3 : initFrameInfo(f) : Next
        ReDim membOrder(3, 1)
        For f = 0 To 3 : membOrder(f, 0) = 1 : Next      'no members: calcLateral alone
        listResult(1).resf(11) = 300 : listResult(2).resf(11) = 200
    End Sub

    Private Shared Function CalcLateral() As Integer
        Dim mi = GetType(TCalc).GetMethod("calcLateral", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return CInt(mi.Invoke(New TCalc, Nothing))
    End Function

    <Fact>
    Public Sub SeismicFactorsFollowAiDistribution()
        SetUp(7500, 7500)
        shape.dati(1) = 4          'Y: ルート2 直接指定 → Co = 0.2
        ' Level 1 as a non-rigid floor: its force goes to the nodes by their seismic weights 1 : 3.
        shape.zstat(1) = 1
        infoFloor(1).datf(0, 0, 19) = 100 : infoFloor(1).datf(1, 0, 19) = 300
        Assert.Equal(1, CalcLateral())
        Assert.Equal(1, shape.resi(5))   'X: 自動 → ルート1-1 (Co = 0.3)
        Assert.Equal(4, shape.resi(6))
        ' T = 0.03 × 7.5 = 0.225 s, Rt = 1, α2 = 0.4, A2 = 1.31732
        Assert.Equal(0.225, shape.resf(0), 6)
        Assert.Equal(1.31732, listResult(2).resf(14), 5)
        Assert.Equal(0.395196, listResult(2).resf(12), 5)
        Assert.Equal(0.236536, listResult(1).resf(12), 5)
        Assert.Equal(0.263464, listResult(2).resf(13), 5)
        Assert.Equal(0.157691, listResult(1).resf(13), 5)
        ' The base shear equals Co × ΣW.
        Assert.Equal(150.0, 300 * listResult(1).resf(12) + 200 * listResult(2).resf(12), 6)
        Assert.Equal(0.25 * 70.961, infoFloor(1).datf(0, 0, 20), 3)
        Assert.Equal(0.75 * 47.3072, infoFloor(1).datf(1, 0, 21), 3)
    End Sub

    <Fact>
    Public Sub SeismicWithoutWeightIsRefused()
        SetUp(7500, 7500)
        listResult(1).resf(11) = 0 : listResult(2).resf(11) = 0
        Assert.Equal(0, CalcLateral())
        Assert.Equal(3, listInfo(numInfo).imgIndex)
    End Sub

    <Fact>
    Public Sub RouteSwitchesToRoute2Over13m()
        SetUp(12900, 8000)
        CalcLateral()
        Assert.Equal(1, shape.resi(5))   'X span 6 m: 1-1
        Assert.Equal(2, shape.resi(6))   'Y span 8 m: 1-2
        SetUp(13100, 8000)
        CalcLateral()
        Assert.Equal(4, shape.resi(5))
        Assert.Equal(4, shape.resi(6))
    End Sub

    ' frmShowResult 設計地震力: per direction and level W, Ai, Ci, Qi, k and the force W × k.
    <Fact>
    Public Sub ShowEloadListsForcePerLevel()
        SetUp(7500, 7500)
        shape.zname2(0) = "1" : shape.zname2(1) = "2"
        CalcLateral()
        Using f As New frmShowResult With {.done = 1}
            f.Show()
            f.radEload.Checked = True
            Assert.Equal(4, f.lvResult.Items.Count)
            Dim top = f.lvResult.Items(0)
            Assert.Equal(" 2 階", top.Text)
            Assert.Equal("79.0", top.SubItems(4).Text)     'Q2 = 0.3 × 1.31732 × 200
            Assert.Equal("79.0", top.SubItems(6).Text)
            Assert.Equal("71.0", f.lvResult.Items(1).SubItems(6).Text)   '150 - 79.0
        End Using
    End Sub

    ' A sample building as btnCalc_Click runs it: two stories, 2 x 2 bays, slab sets on every bay,
    ' X braces on grid line A (first bay, both stories), V0 = 34 m/s. TCalc then TCalcStr.
    <Fact>
    Public Sub TwoStoryBuildingSolvesSeismicAndWind()
        initShape()
        shape.xnum = 3 : shape.ynum = 3 : shape.znum = 3 : shape.znum2 = 3
        shape.xlen(0) = 6000 : shape.xlen(1) = 6000 : shape.ylen(0) = 5000 : shape.ylen(1) = 5000
        shape.zlen(0) = 4000 : shape.zlen(1) = 3500 : shape.zlen2(0) = 4000 : shape.zlen2(1) = 3500
        shape.dati(10) = 34
        shape.resi(0) = 7500 : shape.resi(1) = 7500 : shape.resi(2) = 7500 : shape.resi(3) = 6000 : shape.resi(4) = 5000
        initColumnList(0) : initColumnList(1)
        listColumn(1).dati(0) = 2 : listColumn(1).datf(0) = 80 : listColumn(1).datf(1) = 20000 : listColumn(1).datf(2) = 20000
        initBeamList(0) : initBeamList(1)
        listBeam(1).shape(0) = 400 : listBeam(1).datf(0) = 60 : listBeam(1).datf(1) = 30000 : listBeam(1).datf(2) = 2000
        initLoadList(0) : initLoadList(1)
        listLoad(1).total(0) = 3000 : listLoad(1).total(1) = 4800 : listLoad(1).total(2) = 3800
        ReDim listSlab(1) : listSlab(1).loadIndex = 1
        initSlabSetList(0) : initSlabSetList(1) : listSlabSet(1).dati(9) = 1
        ReDim listSubBeam(0) : ReDim listBrace(1) : listBrace(1).area1 = 5
        initWallList(0) : initWallList(1) : listWall(1).dati(1) = 1 : listWall(1).dati(11) = 1
        initUserLoadList(0)
        For k = 0 To 2 : initFloorList(k) : Next
        For x = 0 To 2
            For y = 0 To 2
                listFloor(0).dati(x, y, 19) = 1 : listFloor(1).dati(x, y, 19) = 1
                For k = 1 To 2
                    If x < 2 Then listFloor(k).dati(x, y, 0) = 1 : listFloor(k).dati(x, y, 1) = 1
                    If y < 2 Then listFloor(k).dati(x, y, 2) = 1 : listFloor(k).dati(x, y, 3) = 1
                    If x < 2 And y < 2 Then listFloor(k).dati(x, y, 6) = 1 : listFloor(k).dati(x, y, 7) = 1 : listFloor(k).dati(x, y, 8) = 1
                Next
            Next
        Next
        listFloor(0).dati(0, 0, 4) = 1 : listFloor(1).dati(0, 0, 4) = 1
        numInfo = 0 : initInfoList(0)
        Assert.Equal(1, New TCalc().doCalc())
        Assert.Equal(1, New TCalcStr().doCalc())
        ' Route 1-1 both ways (Co = 0.3, T = 0.225 s, Rt = 1): the level forces add up to 0.3 ΣW.
        Dim sw As Double = listResult(1).resf(11) + listResult(2).resf(11), p As Double = 0
        For k = 1 To 2 : p += listResult(k).resf(11) * listResult(k).resf(12) : Next
        Assert.Equal(0.3 * sw, p, 6)
        ' The braces of frame A take seismic axial force; the windward column of frame A bends under 風1.
        Dim br As Integer = infoFrame(0).dati(0, 0, 14), col As Integer = infoFrame(0).dati(0, 0, 6)
        Assert.True(Math.Abs(infoMemb(br).resf(2, 5)) > 1)
        Assert.True(Math.Abs(infoMemb(col).resf(4, 1)) > 1)
        ' 風1 pushes toward +axis both ways: the windward first-story column of frame B (X) bends
        ' as that of frame 1 (Y).
        Dim cx As Integer = infoFrame(1).dati(0, 0, 6), cy As Integer = infoFrame(3).dati(0, 0, 6)
        Assert.Equal(Math.Sign(infoMemb(cx).resf(4, 1)), Math.Sign(infoMemb(cy).resf(4, 1)))
        ' Wind: H = 7.5 m, 粗度区分Ⅲ (default): Er = 1.7 (7.5/450)^0.2 = 0.74958, Gf = 2.5,
        ' q = 0.6 Er² Gf V0² = 974.29 N/m2; kz = (5/7.5)^0.4 = 0.85028 in the first story.
        Assert.Equal(0.74958, shape.resf(7), 5)
        Assert.Equal(974.29, shape.resf(10), 2)
        Assert.Equal(0.85028, listResult(0).resf(22), 5)
        ' Upper-story column of frame A on the windward face: Cf = 0.8, width 2.5 m (half a bay),
        ' Q = q Cf b L / 2; the second wind reverses the load of the opposite face.
        Dim c2 As Integer = infoFrame(0).dati(0, 1, 6)
        Dim l As Double = 0.001 * (infoNode(infoMemb(c2).dati(5)).dati(4) - infoNode(infoMemb(c2).dati(4)).dati(4))
        Assert.Equal(0.8, infoCmq(infoMemb(c2).dati(15)).cmq(8), 6)
        Assert.Equal(0.97429 * 0.8 * 2.5 * l / 2, infoCmq(infoMemb(c2).dati(15)).cmq(3), 3)
        Assert.Equal(-0.97429 * 0.8 * 2.5 * l / 2, infoCmq(infoMemb(infoFrame(0).dati(2, 1, 6)).dati(16)).cmq(3), 3)
        ' The roof beam on the windward half is lifted (Cf = -1.0).
        Dim rb As Integer = infoFrame(0).dati(0, 2, 1)
        Assert.Equal(-1.0, infoCmq(infoMemb(rb).dati(15)).cmq(8), 6)
        Assert.True(infoCmq(infoMemb(rb).dati(15)).cmq(3) < 0)
    End Sub

End Class
