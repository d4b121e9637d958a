Imports System.IO

' 断面計算 TCalcMat, called as btnCalc calls it after TCalc and TCalcStr: on a one-bay portal in
' frame A (columns 1-3 and 2-4, beam 3-4, brace 1-4) with the forces TCalcStr leaves in resf.
Public Class MatTests

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "ezSteelMatTests")

    Private Sub setModel(beamShape As Double(), beamDatf As Double())
        initShape()
        shape.xnum = 2 : shape.ynum = 1 : shape.znum2 = 2
        shape.xname(0) = "1" : shape.xname(1) = "2" : shape.yname(0) = "A"
        shape.zname2(0) = "1" : shape.zname2(1) = "2"
        listResult = Nothing : listInfo = Nothing : numInfo = 0
        initBeamList(0) : initBeamList(1)
        listBeam(1).name = "G1"
        listBeam(1).section = String.Join(" x ", beamShape)
        For j = 0 To 3
            listBeam(1).shape(j) = beamShape(j)
        Next
        listBeam(1).datf(0) = beamDatf(0) : listBeam(1).datf(1) = beamDatf(1)
        initColumnList(0) : initColumnList(1)
        listColumn(1).name = "C1" : listColumn(1).section = "200 x 200 x 9" : listColumn(1).dati(0) = 2
        ReDim listBrace(1)
        listBrace(1).name = "V1" : listBrace(1).section = "M16" : listBrace(1).area1 = 1.57
        initFrameInfo(0)
        Dim xy(,) As Integer = {{0, 0}, {0, 0}, {6000, 0}, {0, 4000}, {6000, 4000}}
        For n = 1 To 4
            initNodeInfo(n)
            infoNode(n).dati(1) = (n + 1) Mod 2 : infoNode(n).dati(2) = (n - 1) \ 2
            infoNode(n).dati(3) = xy(n, 0) : infoNode(n).dati(4) = xy(n, 1) : infoNode(n).dir = 0
        Next
        ' type, axis, level, node i, node j, list id
        Dim mb(,) As Integer = {{0, 0, 0, 0, 0}, {1, 0, 0, 1, 3}, {1, 1, 0, 2, 4}, {0, 0, 1, 3, 4}, {2, 0, 0, 1, 4}}
        For m = 1 To 4
            initMembInfo(m)
            infoMemb(m).dati(1) = mb(m, 1) : infoMemb(m).dati(2) = mb(m, 2) : infoMemb(m).dati(3) = mb(m, 0)
            infoMemb(m).dati(4) = mb(m, 3) : infoMemb(m).dati(5) = mb(m, 4) : infoMemb(m).dati(8) = 1
            infoMemb(m).dir = 0
        Next
        With infoFrame(0)
            .dati(0, 0, 0) = 1 : .dati(1, 0, 0) = 2 : .dati(0, 1, 0) = 3 : .dati(1, 1, 0) = 4
            .dati(0, 0, 6) = 1 : .dati(0, 0, 9) = 3 : .dati(1, 0, 6) = 2 : .dati(1, 0, 9) = 4
            .dati(0, 1, 1) = 3 : .dati(0, 1, 3) = 3 : .dati(0, 1, 4) = 4
        End With
        ReDim membOrder(0, 1)
        membOrder(0, 0) = 1 : membOrder(0, 1) = 4
        ' 常時: beam end moments 100 kN·m hogging (drawn), centre 50 sagging; columns N = 60 kN.
        setForce(3, 0, {-100, 100, 50, 60, 60, 0, 0})
        setForce(1, 0, {10, 10, 0, 5, -5, 60, -60})
        setForce(2, 0, {-10, -10, 0, -5, 5, 60, -60})
        ' 地震時1: sway moments and brace tension 30 kN.
        setForce(3, 2, {-80, -80, 0, 25, -25, 0, 0})
        setForce(1, 2, {40, 40, 0, 20, -20, -10, 10})
        setForce(2, 2, {40, 40, 0, 20, -20, 10, -10})
        setForce(4, 2, {0, 0, 0, 0, 0, -30, 30})
        Directory.CreateDirectory(dir)
        pathBeam = Path.Combine(dir, "ezsteel.wr1") : pathColumn = Path.Combine(dir, "ezsteel.wr2")
        pathCanti = Path.Combine(dir, "ezsteel.wr3") : pathTruss = Path.Combine(dir, "ezsteel.wr4")
        pathWind = Path.Combine(dir, "ezsteel.wr5") : pathRCBeam = Path.Combine(dir, "ezsteel.wr6")
    End Sub

    Private Sub setForce(m As Integer, k As Integer, f As Double())
        For s = 0 To 6
            infoMemb(m).resf(k, s) = f(s)
        Next
        infoMemb(m).resi(k) = 1
    End Sub

    ' Hand check, H-400x200x8x13 (A 83.37, Ix 23500 given), 400N級, lb = 6 m, equal end moments:
    ' Z = 2·23500/40 = 1175 cm3, σb = 100e3/1175 = 85.1; M2/M1 = -1 gives C = 1.0;
    ' i_T = √((1.3·20³/12 + 37.4·0.8³/72)/(20·1.3 + 37.4·0.8/6)) = 5.289 cm, Λ = 119.8,
    ' fb = max((1 - 0.4·(600/5.289)²/119.8²)·156.7, 89000/(600·40/26)) = max(100.5, 96.4) = 100.5,
    ' ratio 85.1/100.5 = 0.847. 地震時1 (常時 + case 2, short-term) at end i: 100 + 80 = 180 drawn,
    ' end j: 100 - 80 = 20, so M2/M1 = -20/180 and C = 1.64;
    ' fb = min(156.7, max((1 - 0.3587/1.64)·156.7, 96.4))·1.5 = 183.5, σb = 180e3/1175 = 153.2 → 0.835.
    <Fact>
    Public Sub BeamRatioMatchesHandCheck()
        setModel({400, 200, 8, 13}, {83.37, 23500})
        Assert.Equal(1, New TCalcMat().doCalc())
        Assert.InRange(infoMemb(3).ratio(0, 0), 0.844, 0.85)
        Assert.InRange(infoMemb(3).ratio(0, 2), 0.844, 0.85)
        Assert.InRange(infoMemb(3).ratio(2, 0), 0.83, 0.84)
        ' The brace in tension, short-term: 30·10/1.57 = 191.1 N/mm2 over ft = 235 gives 0.813.
        Assert.InRange(infoMemb(4).ratio(2, 3), 0.81, 0.816)
        ' Column top, 常時 (□-200x200x9: A 68.76, Z 419.0, i 7.81, lk 4 m): N = 60 kN compression at
        ' both ends (the j-end force is -60): 8.73/134.3 + 23.87/156.7 = 0.217.
        Assert.InRange(infoMemb(1).ratio(0, 2), 0.214, 0.22)
        ' Cases that were not solved stay empty.
        Assert.Equal(0.0, infoMemb(3).ratio(1, 0))
    End Sub

    ' A beam made too small (H-150x75x5x7, properties from its dimensions) is over-stressed: its
    ' ratio exceeds 1 and a warning names it; doCalc still succeeds.
    <Fact>
    Public Sub SmallBeamIsOverStressed()
        setModel({150, 75, 5, 7}, {0, 0})
        Assert.Equal(1, New TCalcMat().doCalc())
        Assert.True(infoMemb(3).ratio(0, 0) > 1.0)
        Assert.Contains(listInfo, Function(x) x.imgIndex = 2 AndAlso x.message.StartsWith("G1 の断面検定比が 1 を超えています"))
    End Sub

    ' An unreadable section stops the run with an error entry.
    <Fact>
    Public Sub MissingDimensionsAreAnError()
        setModel({0, 0, 0, 0}, {0, 0})
        listBeam(1).section = ""
        Assert.Equal(0, New TCalcMat().doCalc())
        Assert.Equal(3, listInfo(CInt(numInfo)).imgIndex)
    End Sub

    ' As btnCalc joins the stages: TCalc, TCalcStr, TCalcMat on a one-bay, one-story building
    ' (6 m x 4 m, H beams along x on lines A and B, four square-tube columns, one slab set).
    ' numRecord(k) counts the records of file k+1: one per beam cell in wr1, one per column cell
    ' of each frame in wr2 (4 columns x 2 frames); a second run does not add to the counts.
    <Fact>
    Public Sub RecordsAreCountedAndWritten()
        setModel({400, 200, 8, 13}, {83.37, 23500})
        shape.ynum = 2 : shape.znum = 2 : shape.yname(1) = "B" : shape.zname2(1) = "R"
        shape.xlen(0) = 6000 : shape.ylen(0) = 4000 : shape.zlen(0) = 4000 : shape.zlen2(0) = 4000
        listColumn(1).datf(0) = 66.67 : listColumn(1).datf(1) = 4020 : listColumn(1).datf(2) = 4020
        listBeam(1).datf(2) = 1740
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
            listFloor(1).dati(0, x, 0) = 1 : listFloor(1).dati(0, x, 1) = 1
        Next
        listFloor(1).dati(0, 0, 6) = 1 : listFloor(1).dati(0, 0, 7) = 1 : listFloor(1).dati(0, 0, 8) = 1
        initInfoList(0)
        Assert.Equal(1, New TCalc().doCalc())
        Assert.Equal(1, New TCalcStr().doCalc())
        Call New TCalcMat().doCalc()
        Assert.Equal(1, New TCalcMat().doCalc())
        Assert.Equal({2, 8, 0, 0, 0, 0}, numRecord)
        Dim beam As Integer = infoFrame(0).dati(0, 1, 1)
        Assert.True(infoMemb(beam).ratio(0, 0) > 0 And infoMemb(beam).ratio(0, 1) > 0)
        Dim wr1 As String = File.ReadAllText(pathBeam)
        Dim wr2 As String = File.ReadAllText(pathColumn)
        Assert.StartsWith("<?xml version='1.0' encoding='UTF-8'?>", wr1.TrimStart(ChrW(&HFEFF)))
        Assert.Contains("<Name>G1 : A通/R階/1-2軸</Name><部材 ID='0'>H-400 x 200 x 8 x 13</部材>", wr1)
        Assert.Equal(3, (wr1.Length - wr1.Replace("<Record>", "").Length) \ 8)   ' two records + the closing empty one
        Assert.Equal(9, (wr2.Length - wr2.Replace("<Record>", "").Length) \ 8)
        Assert.Contains("<Name>C1 : 2通/1階/B軸</Name><部材 ID='2'>角形鋼管 200 x 200 x 9</部材>", wr2)
    End Sub

End Class
