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
        setForce(3, 0, {-100, 100, 50, 60, -60, 0, 0})
        setForce(1, 0, {10, 10, 0, 5, 5, 60, 60})
        setForce(2, 0, {-10, -10, 0, -5, -5, 60, 60})
        ' 地震時1: sway moments and brace tension 30 kN.
        setForce(3, 2, {-80, -80, 0, 25, 25, 0, 0})
        setForce(1, 2, {40, 40, 0, 20, 20, -10, -10})
        setForce(2, 2, {40, 40, 0, 20, 20, 10, 10})
        setForce(4, 2, {0, 0, 0, 0, 0, -30, -30})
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
        ' Cases that were not solved stay empty, and columns have ratios at bottom and top.
        Assert.Equal(0.0, infoMemb(3).ratio(1, 0))
        Assert.True(infoMemb(1).ratio(2, 0) > 0 And infoMemb(1).ratio(2, 2) > 0)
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

    ' numRecord(k) counts the records written to file k+1: one beam in wr1, two columns in wr2,
    ' one brace in wr4, none elsewhere; a second run does not add to the counts.
    <Fact>
    Public Sub RecordsAreCountedAndWritten()
        setModel({400, 200, 8, 13}, {83.37, 23500})
        Call New TCalcMat().doCalc()
        Assert.Equal(1, New TCalcMat().doCalc())
        Assert.Equal({1, 2, 0, 1, 0, 0}, numRecord)
        Dim wr1 As String = File.ReadAllText(pathBeam)
        Dim wr2 As String = File.ReadAllText(pathColumn)
        Assert.StartsWith("<?xml version='1.0' encoding='UTF-8'?>", wr1.TrimStart(ChrW(&HFEFF)))
        Assert.Contains("<Name>G1 : A通/2階/1-2軸</Name>", wr1)
        Assert.Equal(2, (wr1.Length - wr1.Replace("<Record>", "").Length) \ 8)   ' one record + the closing empty one
        Assert.Equal(3, (wr2.Length - wr2.Replace("<Record>", "").Length) \ 8)
        Assert.Contains("<Name>C1 : A通/1階/2軸</Name><部材 ID='2'>角形鋼管 200 x 200 x 9</部材>", wr2)
    End Sub

End Class
