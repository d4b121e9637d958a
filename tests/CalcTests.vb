Public Class CalcTests

    ' One bay 6 m (x) x 4 m (y), one story 4 m: four square-tube columns, H beams along x on both
    ' y lines, one slab set of 4.8 kN/m2 (girders) carried one way by the x beams.
    Private Const Ac As Double = 50, Ic As Double = 20000, Ab As Double = 60, Ib As Double = 30000

    Private Sub portal()
        initShape()
        shape.xnum = 2 : shape.ynum = 2 : shape.znum = 2 : shape.znum2 = 2
        shape.xlen(0) = 6000 : shape.ylen(0) = 4000 : shape.zlen(0) = 4000 : shape.zlen2(0) = 4000
        shape.xname(0) = "1" : shape.xname(1) = "2" : shape.yname(0) = "A" : shape.yname(1) = "B"
        shape.zname2(0) = "1" : shape.zname2(1) = "R"
        initColumnList(0) : initColumnList(1)
        listColumn(1).dati(0) = 2 : listColumn(1).datf(0) = Ac : listColumn(1).datf(1) = Ic : listColumn(1).datf(2) = Ic
        initBeamList(0) : initBeamList(1)
        listBeam(1).shape(0) = 400 : listBeam(1).datf(0) = Ab : listBeam(1).datf(1) = Ib : listBeam(1).datf(2) = 2000
        initLoadList(0) : initLoadList(1)
        listLoad(1).total(0) = 3000 : listLoad(1).dati(5) = 1800 : listLoad(1).total(1) = 4800
        listLoad(1).dati(6) = 800 : listLoad(1).total(2) = 3800 : listLoad(1).dati(8) = 2
        ReDim listSlab(1) : listSlab(1).loadIndex = 1
        initSlabSetList(0) : initSlabSetList(1) : listSlabSet(1).dati(9) = 1
        ReDim listSubBeam(0) : ReDim listBrace(0)
        initWallList(0) : initUserLoadList(0)
        initFloorList(0) : initFloorList(1)
        For x = 0 To 1
            For y = 0 To 1
                listFloor(0).dati(x, y, 19) = 1
            Next
        Next
        For y = 0 To 1
            listFloor(1).dati(0, y, 0) = 1 : listFloor(1).dati(0, y, 1) = 1
        Next
        listFloor(1).dati(0, 0, 6) = 1 : listFloor(1).dati(0, 0, 7) = 1 : listFloor(1).dati(0, 0, 8) = 1
        numInfo = 0
        initInfoList(0)
    End Sub

    ' As btnCalc_Click runs them: TCalc, then TCalcStr. Hand values of a fixed-base portal
    ' (h = 4000 - half the 400 beam depth) under q = 4.8 x 4 / 2 + beam self-weight. Snow is
    ' set, but the slab's load takes none: that case has no load and is only noted.
    <Fact>
    Public Sub PortalFrameMomentsMatchHandCalculation()
        portal()
        shape.dati(4) = 1 : shape.dati(5) = 30 : shape.dati(6) = 20
        Assert.Equal(1, New TCalc().doCalc())
        Assert.Equal(1, New TCalcStr().doCalc())
        Assert.Equal(" 注意 ： 作用荷重がありません ( 積雪時 )", strInfo(listInfo(numInfo).message, listInfo(numInfo).imgIndex))
        Dim q As Double = 4.8 * 2 + TCalc.steelWeight * Ab, L As Double = 6, h As Double = 3.8
        Dim kc As Double = 4 * Ic / h, fem As Double = q * L * L / 12
        Dim mc As Double = fem * kc / (2 * Ib / L + kc)
        Dim beam As Integer = infoFrame(0).dati(0, 1, 1), col As Integer = infoFrame(0).dati(0, 0, 6)
        Assert.Equal(3800, infoNode(infoMemb(beam).dati(5)).dati(4))
        Assert.Equal(fem, infoCmq(infoMemb(beam).dati(11)).cmq(0) + infoCmq(infoMemb(beam).dati(12)).cmq(0), 3)
        ' within 2 % of the corner moment: the solver also has the beam's axial shortening
        Dim near = Sub(e As Double, v As Double) Assert.InRange(v, e - 0.02 * mc, e + 0.02 * mc)
        near(mc, -infoMemb(beam).resf(0, 0))
        near(mc, infoMemb(beam).resf(0, 1))
        near(q * L * L / 8 - mc, infoMemb(beam).resf(0, 2))
        near(mc / 2, Math.Abs(infoMemb(col).resf(0, 0)))
        near(mc, Math.Abs(infoMemb(col).resf(0, 1)))
    End Sub

    ' Level weight = seismic floor load x area + beams + upper halves of the columns; the node
    ' weights of the level add up to it.
    <Fact>
    Public Sub LevelWeightIsFloorLoadPlusSelfWeights()
        portal()
        Assert.Equal(1, New TCalc().doCalc())
        Dim w As Double = 3.8 * 24 + 2 * 6 * TCalc.steelWeight * Ab + 4 * 2 * TCalc.steelWeight * Ac
        Assert.Equal(w, listResult(1).resf(11), 3)
        Assert.Equal(3.8 * 24, listResult(1).resf(0) + listResult(1).resf(2), 3)
        Dim s As Double = 0
        For x = 0 To 1
            For y = 0 To 1
                s += infoFloor(1).datf(x, y, 19)
            Next
        Next
        Assert.Equal(w, s, 3)
    End Sub

    ' A roof bay with one raised corner, or two opposite ones, is tilted both ways (preCheck
    ' refuses it), though its edge rises add up to 0.
    <Fact>
    Public Sub SlabWithRaisedCornersIsNotFlat()
        portal()
        Dim ang As Integer, rad As Double
        shape.zmove(1, 0) = 300
        slabAngle(0, 1, 0, 1, 6000, 4000, 0, 0, 0, 0, ang, rad)
        Assert.Equal(-1, ang)
        shape.zmove(0, 1) = 300
        slabAngle(0, 1, 0, 1, 6000, 4000, 0, 0, 0, 0, ang, rad)
        Assert.Equal(-1, ang)
    End Sub

    ' A column without section properties stops the run with an error naming its place.
    <Fact>
    Public Sub ColumnWithoutSectionIsRefused()
        portal()
        listColumn(1).datf(0) = 0
        Assert.Equal(0, New TCalc().doCalc())
        Assert.Equal(3, listInfo(numInfo).imgIndex)
        Assert.Contains("柱", listInfo(numInfo).message)
        Assert.Equal(0, listInfo(numInfo).floor)
    End Sub

End Class
