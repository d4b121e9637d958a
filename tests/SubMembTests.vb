Imports System.IO
Imports System.Xml.Linq

' frmSubMemb (小梁の設計 / 間柱の設計) on the two-story sample of LateralTests, after TCalc + TCalcStr.
Public Class SubMembTests

    ' 2 x 2 bays of 6000 (x) by 5000 (y), stories 4000 / 3500, V0 = 34. Every bay on both levels
    ' holds slab set 1: type 1 (X方向 等間隔), one sub-beam B1 (H-198x99x4.5x7) at mid-width,
    ' floor load 3000 + 1800 (床・小梁用) N/m2 carried one way onto the x-direction beams.
    ' Wall 1 on grid A, first bay of both stories: 2 studs of column 2 (H-125x125x6.5x9).
    Private Shared Sub Building(withSubBeam As Boolean)
        initShape()
        shape.xnum = 3 : shape.ynum = 3 : shape.znum = 3 : shape.znum2 = 3
        shape.xlen(0) = 6000 : shape.xlen(1) = 6000 : shape.ylen(0) = 5000 : shape.ylen(1) = 5000
        shape.zlen(0) = 4000 : shape.zlen(1) = 3500 : shape.zlen2(0) = 4000 : shape.zlen2(1) = 3500
        shape.xname(0) = "1" : shape.xname(1) = "2" : shape.xname(2) = "3"
        shape.yname(0) = "A" : shape.yname(1) = "B" : shape.yname(2) = "C"
        shape.zname2(0) = "1" : shape.zname2(1) = "2" : shape.zname2(2) = "R"
        shape.dati(10) = 34
        shape.resi(0) = 7500 : shape.resi(1) = 7500 : shape.resi(2) = 7500 : shape.resi(3) = 6000 : shape.resi(4) = 5000
        initColumnList(0) : initColumnList(1) : initColumnList(2)
        listColumn(1).dati(0) = 2 : listColumn(1).datf(0) = 80 : listColumn(1).datf(1) = 20000 : listColumn(1).datf(2) = 20000
        listColumn(2).name = "P1" : listColumn(2).section = "125 x 125 x 6.5 x 9"
        listColumn(2).datf(0) = 30 : listColumn(2).datf(1) = 840 : listColumn(2).datf(2) = 290
        initBeamList(0) : initBeamList(1)
        listBeam(1).shape(0) = 400 : listBeam(1).datf(0) = 60 : listBeam(1).datf(1) = 30000 : listBeam(1).datf(2) = 2000
        initLoadList(0) : initLoadList(1)
        listLoad(1).dati(0) = 3000 : listLoad(1).total(0) = 3000 : listLoad(1).dati(5) = 1800 : listLoad(1).total(1) = 4800
        listLoad(1).dati(6) = 800 : listLoad(1).total(2) = 3800 : listLoad(1).dati(8) = 2 : listLoad(1).dati(9) = 1800
        ReDim listSlab(1) : listSlab(1).name = "S1" : listSlab(1).loadIndex = 1
        ReDim listSubBeam(1) : listSubBeam(1).name = "B1" : listSubBeam(1).section = "198 x 99 x 4.5 x 7" : listSubBeam(1).area = 22.69
        initSlabSetList(0) : initSlabSetList(1) : listSlabSet(1).dati(9) = 1
        If withSubBeam Then
            listSlabSet(1).dati(0) = 1 : listSlabSet(1).dati(2) = 1 : listSlabSet(1).dati(7) = 1
        Else
            ReDim listSubBeam(0)
        End If
        ReDim listBrace(0)
        initWallList(0) : initWallList(1)
        listWall(1).dati(2) = 500 : listWall(1).dati(3) = 1 : listWall(1).dati(4) = 2 : listWall(1).dati(6) = 2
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
    End Sub

    ' Opens frmSubMemb as lnkSubMemb does, clicks btn, types path into the save dialog and answers
    ' the closing message. Returns the messages shown.
    Private Shared Function Export(btn As Func(Of frmSubMemb, Button), path As String) As List(Of String)
        If File.Exists(path) Then File.Delete(path)
        Dim tm = AnswerMessages(DialogResult.OK)
        Using f As New frmSubMemb
            f.Show()
            Dim bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim save As New Timer With {.Interval = 20}
            AddHandler save.Tick, Sub()
                                      For Each d As Form In Application.OpenForms
                                          If d.GetType().Name = "DialogForm" AndAlso d.Visible Then
                                              save.Stop()
                                              CType(GetType(FileDialog).GetField("fileNameComboBox", bf).GetValue(f.SaveFileDialog1), ComboBox).Text = path
                                              CType(GetType(FileDialog).GetField("openSaveButton", bf).GetValue(f.SaveFileDialog1), Button).PerformClick()
                                              Exit For
                                          End If
                                      Next
                                  End Sub
            save.Start()
            btn(f).PerformClick()
        End Using
        tm.Stop()
        Return Messages
    End Function

    ' B1 spans 6 m along x between the girders; the bay's 5 m width is halved, so each side gives
    ' A = 2.5 / 2 = 1.25 m of one-way strip (Status 1: both sides) at w = 3.0 + 1.8 = 4.8 kN/m2.
    <Fact>
    Public Sub SubBeamRecordCarriesItsTributaryStrip()
        Building(True)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "submemb.s01.xml")
        Dim msg = Export(Function(f) f.btnBeam, path)
        Assert.Contains("計 1 個のデータを書き出しました", msg)
        Dim rec = XDocument.Load(path).Root.Elements("Record").First()
        Assert.Equal("B1 :  R階/1-2軸/A-B軸", rec.Element("Name").Value)
        Assert.Equal("H-198 x 99 x 4.5 x 7", rec.Element("部材").Value)
        Assert.Equal("6.00", rec.Element("L").Value)
        Dim load = rec.Element("Load")
        Assert.Equal("5", load.Element("LoadName").Attribute("ID").Value)
        Assert.Equal("1", load.Element("LoadName").Attribute("Status").Value)
        Dim vals = load.Elements("Parameter").Select(Function(p) p.Element("Val").Value).ToList()
        Assert.Equal({"1.25", "4.80"}, vals)
    End Sub

    ' No sub-beam in the building: the code's message, and no file.
    <Fact>
    Public Sub NoSubBeamWritesNothing()
        Building(False)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "submemb-empty.s01.xml")
        Dim msg = Export(Function(f) f.btnBeam, path)
        Assert.Equal({"該当する部材がありません"}, msg)
        Assert.False(File.Exists(path))
    End Sub

End Class
