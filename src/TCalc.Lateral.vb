Imports System.Math

''' <summary>
''' 準備計算の後半: 計算ルート, 地震力 (Ai 分布), 風圧力 (平12建告1454) を求める.
''' doCalc が架構モデル, 鉛直荷重, 各階の重量 listResult(k).resf(11) を作った後に呼ぶ.
''' </summary>
Partial Public Class TCalc
    ''' <summary>
    ''' 地域係数 Z と地盤種別は入力の欄がないため, 告示の基準値 (Z = 1.0, 第2種地盤 Tc = 0.6 s) を用いる.
    ''' 値は shape.resf(2) と resf(4) に残し, 設計地震力の表示と印刷に出す.
    ''' </summary>
    Private Const zoneZ As Double = 1.0
    ''' <summary>
    ''' soilTc sets the Rt breakpoints in calcSeismic. T below 0.6 s gives Rt = 1, T from 0.6 to 1.2
    ''' s gives the quadratic drop, and above that Rt = 1.6 × 0.6 / T. Both formulas give 0.8 at T =
    ''' 1.2 s.
    ''' </summary>
    Private Const soilTc As Double = 0.6

    '-------------------------------------------------------------------------------
    Private Function calcLateral() As Integer    'returnは計算成功失敗 1/0
    '-------------------------------------------------------------------------------
        For i = 0 To 1
            ' dati(0/1) > 0 は直接指定, 0 は自動設定
            shape.resi(5 + i) = If(shape.dati(i) > 0, shape.dati(i), autoRoute(i))
        Next
        ' resi(5/6) now hold the route for each direction. resi(7) flags snow with the same
        ' three-input test m_snow uses before it returns a nonzero S, so a zero in any of
        ' dati(4..6) means no snow.
        shape.resi(7) = If(shape.dati(4) > 0 And shape.dati(5) > 0 And shape.dati(6) > 0, 1, 0)
        ' dati(10) is the speed squared into the velocity pressure in calcWind. The flag gates
        ' only setWindLoad, so calcWind still stores its coefficients.
        shape.resi(8) = If(shape.dati(10) > 0, 1, 0)
        ' calcSeismic fails only when the total weight is zero; wind is then skipped and doCalc
        ' gets 0.
        If calcSeismic() = 0 Then Return 0
        calcWind()
        ' setWindLoad numbers its CMQ records from infoCmq.Count, after the ones m_loads wrote
        ' from 1 upward. It also reads resf(10) and the Cf values calcWind just stored, so it has
        ' to come last.
        If shape.resi(8) > 0 Then setWindLoad()
        Return 1
    End Function
    '-------------------------------------------------------------------------------
    Private Function autoRoute(ByVal dir As Integer) As Integer
    '-------------------------------------------------------------------------------
        ' 令36条の2, 平19国交告593号: 高さ13m以下かつ軒高9m以下で
        '   階数3以下・スパン6m以下 → ルート1-1, 階数2以下・スパン12m以下 → ルート1-2, それ以外 → ルート2
        ' 延床面積による判定は行わない. ルート1-3 は直接指定のみ.
        Dim nStory As Integer = shape.znum - 1 - shape.pent
        ' nStory counts the levels above the base without penthouse levels: znum = 4 with pent = 1
        ' gives 2 stories. Heights are in mm.
        Dim h As Integer = If(shape.pent = 0, shape.resi(0), shape.resi(2))  '塔屋は高さに含めない
        ' Exceeding either limit gives route21, whatever the story count or span.
        If h > 13000 Or shape.resi(1) > 9000 Then Return route21
        ' resi(3 + dir) is the span in this direction. 3 stories with 6000 mm give route11; 3
        ' stories with 8000 mm fail both tests and end in route21.
        If nStory <= 3 And shape.resi(3 + dir) <= 6000 Then Return route11
        ' Reached only when the previous test failed: 2 stories with a 10000 mm span give route12.
        If nStory <= 2 And shape.resi(3 + dir) <= 12000 Then Return route12
        Return route21
    End Function
    '-------------------------------------------------------------------------------
    Private Function calcSeismic() As Integer
    '-------------------------------------------------------------------------------
        ' Ci = Z Rt Ai C0, Qi = Ci ΣWi, 各階の水平力 Pk = Qk - Qk+1 を resf(12+dir) = Pk / Wk で渡す
        ' listResult(k): resf(14) Ai, resf(15/16) Ci X/Y, resf(17/18) Qi X/Y, resf(19) ΣWi, resf(20) αi
        ' shape.resf: (0) T, (1) Rt, (2) Z, (4) Tc, (5/6) C0 X/Y
        Dim n As Integer = shape.znum2 - 1
        ' wsum(k) is the weight of level k and every level above it. The extra slot wsum(n + 1)
        ' stays 0 as the start of the sum from the top.
        Dim wsum(n + 1) As Double
        For k = n To 1 Step -1
            ' Example: level weights 300, 200, 100 for k = 1..3 give wsum = 600, 300, 100.
            wsum(k) = wsum(k + 1) + listResult(k).resf(11)
        Next
        ' wsum(1) divides every αi below, so a zero total must stop here.
        If wsum(1) <= 0.0# Then
            numInfo += 1
            initInfoList(numInfo, "建物の重量がないため地震力を計算できません", 3, -1, -1, -1)
            Return 0
        End If
        ' resi(2) is in mm: 12000 gives T = 0.36 s.
        Dim t As Double = 0.03 * 0.001 * shape.resi(2)   'T = h (0.02 + 0.01α), 鉄骨造 α = 1
        Dim rt As Double
        ' With Tc = 0.6: T = 0.36 gives Rt = 1.0; T = 0.9 gives 1 − 0.2 × 0.5² = 0.95; T = 1.5
        ' gives 0.96 / 1.5 = 0.64.
        If t < soilTc Then
            rt = 1.0#
        ElseIf t < 2 * soilTc Then
            rt = 1 - 0.2 * (t / soilTc - 1) ^ 2
        Else
            rt = 1.6 * soilTc / t
        End If
        shape.resf(0) = t : shape.resf(1) = rt : shape.resf(2) = zoneZ : shape.resf(4) = soilTc
        For d = 0 To 1
            ' Every route value other than route21 gets 0.3, including a directly given one.
            Dim c0 As Double = If(shape.resi(5 + d) = route21, 0.2, 0.3)   'ルート1 は C0 = 0.3
            shape.resf(5 + d) = c0
            ' qUp carries the shear of the level above. It restarts at 0 for each direction
            ' because levels are walked from the top down.
            Dim qUp As Double = 0.0#
            For k = n To 1 Step -1
                ' a = 1 at level 1, where Ai comes out as exactly 1.
                Dim a As Double = wsum(k) / wsum(1)
                Dim ai As Double = 1.0#
                ' a is 0 only for weightless upper levels, which keep Ai = 1 instead of dividing
                ' by zero. Example: a = 0.5, T = 0.36 gives 1 + 0.914 × 0.72 / 2.08 ≈ 1.32.
                If a > 0 Then ai = 1 + (1 / Sqrt(a) - a) * 2 * t / (1 + 3 * t)
                Dim ci As Double = zoneZ * rt * ai * c0
                ' The top level's Ci ignores Rt, Ai and C0 in both directions, so its shear equals
                ' wsum(n).
                If shape.pent > 0 And k = n Then ci = zoneZ * 1.0   '塔屋は水平震度 1.0
                With listResult(k)
                    .resf(14) = ai : .resf(19) = wsum(k) : .resf(20) = a
                    .resf(15 + d) = ci
                    .resf(17 + d) = ci * wsum(k)
                    ' A level with no weight gets 0. Example: Q3 = 40, Q2 = 70 and W2 = 200 give
                    ' P2 = 30 and resf(12) = 0.15. The nodal loop below multiplies this back by
                    ' resf(11).
                    .resf(12 + d) = If(.resf(11) > 0, (.resf(17 + d) - qUp) / .resf(11), 0.0#)
                    qUp = .resf(17 + d)
                End With
            Next k
        Next d
        ' 非剛床の階は節点ごとの水平力 datf(20/21) を地震用重量 datf(19) の比で与える
        For k = 1 To n
            ' Only levels with zstat(k) ≥ 1 get nodal forces; other levels keep just the level
            ' force.
            If shape.zstat(k) < 1 Then Continue For
            ' ws sums the seismic weights that m_nodeW gathered at this level's grid nodes.
            Dim ws As Double = 0.0#
            For x = 0 To shape.xnum - 1
                For y = 0 To shape.ynum - 1
                    ws += infoFloor(k).datf(x, y, 19)
                Next
            Next
            ' With no gathered weight there is nothing to share by, so the nodal forces stay as
            ' they were.
            If ws <= 0 Then Continue For
            For x = 0 To shape.xnum - 1
                For y = 0 To shape.ynum - 1
                    For d = 0 To 1
                        ' Each node gets Pk × its share. Pk = 30 with a node holding 50 of ws =
                        ' 200 gives 7.5. The shares add up to Pk even when ws differs from
                        ' resf(11).
                        infoFloor(k).datf(x, y, 20 + d) = listResult(k).resf(11) * listResult(k).resf(12 + d) * infoFloor(k).datf(x, y, 19) / ws
                    Next
                Next
            Next
        Next k
        Return 1
    End Function
    '-------------------------------------------------------------------------------
    Private Sub calcWind()
    '-------------------------------------------------------------------------------
        ' 平12建告1454: 地表面粗度区分 Ⅰ～Ⅳ の Zb, ZG, α と Gf (H≦10m, H≧40m)
        Dim zb() As Double = {5, 5, 5, 10}, zg() As Double = {250, 350, 450, 550}
        Dim al() As Double = {0.1, 0.15, 0.2, 0.27}
        Dim g10() As Double = {2.0, 2.2, 2.5, 3.1}, g40() As Double = {1.8, 2.0, 2.1, 2.3}
        ' dati(11) is used directly as index 0..3 into each table.
        Dim r As Integer = shape.dati(11)
        ' Example: resi(0) = 12000 and resi(1) = 9000 give H = 10.5 m.
        Dim h As Double = 0.0005 * (shape.resi(0) + shape.resi(1))   'H = (最高高さ + 軒高) / 2
        ' Heights below Zb use Zb. With index 2 (Zb 5, ZG 450, α 0.2) and H = 10.5, Er = 1.7 ×
        ' (10.5 / 450)^0.2 ≈ 0.80.
        Dim er As Double = 1.7 * (Max(h, zb(r)) / zg(r)) ^ al(r)
        ' Gf is linear between H = 10 and 40 m and held at the end values outside that range.
        ' Index 2 with H = 10.5 gives about 2.49.
        Dim gf As Double = g10(r) + (g40(r) - g10(r)) * (Min(Max(h, 10), 40) - 10) / 30
        shape.resf(3) = h : shape.resf(7) = er : shape.resf(8) = gf
        ' E = Er² Gf, about 0.64 × 2.49 ≈ 1.60 in the example.
        shape.resf(9) = er * er * gf
        ' V = dati(10), and setWindLoad scales the result by 0.001 to kN/m2. V = 34 gives about
        ' 1110.
        shape.resf(10) = 0.6 * shape.resf(9) * shape.dati(10) ^ 2
        ' 各層の kz は層の上端の高さ Z で求める. Cf = Cpe - Cpi, 風下側の Cpe は dati(12)/100
        Dim cpi As Double = 0.01 * shape.dati(13)
        ' z starts at dati(8) in mm and grows by each story height, so each story's kz is taken at
        ' its top.
        Dim z As Double = 0.001 * shape.dati(8)
        For s = 0 To shape.znum2 - 2
            z += 0.001 * shape.zlen2(s)
            ' Example: H = 10.5, index 2, story top at 4 m. Z is raised to Zb = 5, so kz = (5 /
            ' 10.5)^0.4 ≈ 0.74.
            Dim kz As Double = If(h <= zb(r), 1.0#, (Max(z, zb(r)) / h) ^ (2 * al(r)))
            listResult(s).resf(22) = kz
            ' The windward Cf varies with kz by story; the leeward Cf below is the same for every
            ' story.
            listResult(s).resf(23) = 0.8 * kz - cpi
            listResult(s).resf(24) = 0.01 * shape.dati(12) - cpi
        Next s
    End Sub
    '-------------------------------------------------------------------------------
    Private Sub setWindLoad()
    '-------------------------------------------------------------------------------
        ' 風1 (+軸方向) を dati(15), 風2 (-軸方向) を dati(16) に入れる. 荷重方向の構面だけが対象.
        ' 外壁: 各層の両端の柱に q Cf × 負担幅の等分布荷重. 屋根: 最上階の梁に同じく法線方向の荷重,
        ' トラスの上弦材は節点荷重 pload(3/4) とし, 表示用に Cf だけの記録を持たせる.
        Dim q As Double = 0.001 * shape.resf(10)   'kN/m2
        Dim ns As Integer = shape.znum2 - 2
        For f = 0 To shape.xnum + shape.ynum - 1
            ' A frame that made no members has membOrder(f, 0) = membOrder(f, 1) + 1 and is
            ' skipped.
            If membOrder(f, 0) > membOrder(f, 1) Then Continue For
            Dim b As Double   '負担幅 m
            If f < shape.ynum Then
                ' The width is half the distance between the neighbouring grid lines, clamped at
                ' the edges. With sumLeny = 0, 6000, 12000, f = 0 gets 3 m and f = 1 gets 6 m.
                b = 0.0005 * (sumLeny(Min(f + 1, shape.ynum - 1)) - sumLeny(Max(f - 1, 0)))
            Else
                Dim i As Integer = f - shape.ynum
                b = 0.0005 * (sumLenx(Min(i + 1, shape.xnum - 1)) - sumLenx(Max(i - 1, 0)))
            End If
            ' lv(k) is the height of level k above level 0 in mm. It is built from the story
            ' heights m_makeFrame stored, so it matches node y values.
            Dim lv(ns + 1) As Integer
            For k = 1 To ns + 1
                lv(k) = lv(k - 1) + infoFrame(f).height(k - 1)
            Next
            Dim xmin(ns), xmax(ns) As Integer
            ' These seeds let the first column set both bounds.
            For s = 0 To ns : xmin(s) = Integer.MaxValue : xmax(s) = Integer.MinValue : Next
            Dim rx0 As Integer = Integer.MaxValue, rx1 As Integer = Integer.MinValue
            ' First pass: find the outermost column x per story and the horizontal extent of the
            ' roof. The second pass needs these complete.
            For m = membOrder(f, 0) To membOrder(f, 1)
                Dim x1 As Integer = infoNode(infoMemb(m).dati(4)).dati(3)
                Dim x2 As Integer = infoNode(infoMemb(m).dati(5)).dati(3)
                If infoMemb(m).dati(3) = 1 Then
                    Dim s As Integer = storyOf(m, lv)
                    xmin(s) = Min(xmin(s), x1) : xmax(s) = Max(xmax(s), x1)
                ElseIf isRoof(m) Then
                    rx0 = Min(rx0, Min(x1, x2)) : rx1 = Max(rx1, Max(x1, x2))
                End If
            Next m
            For m = membOrder(f, 0) To membOrder(f, 1)
                Dim n1 As Integer = infoMemb(m).dati(4), n2 As Integer = infoMemb(m).dati(5)
                Dim dx As Integer = infoNode(n2).dati(3) - infoNode(n1).dati(3)
                Dim dy As Integer = infoNode(n2).dati(4) - infoNode(n1).dati(4)
                Dim xm As Double = infoNode(n1).dati(3) + 0.5 * dx
                ' loadKind is 0 for no load, 1 for CMQ on the member and 2 for nodal loads on a
                ' truss top chord.
                Dim cf(1) As Double, w(1) As Double, sgn As Integer, loadKind As Integer = 0
                If infoMemb(m).dati(3) = 1 Then
                    Dim s As Integer = storyOf(m, lv)
                    ' A column drawn downward flips the sign, so the record still means +x.
                    sgn = If(dy > 0, 1, -1)   '柱の荷重は +x 向きを正
                    ' Exact equality works because a column's midpoint x equals its node x.
                    If xm = xmin(s) Then
                        cf(0) = listResult(s).resf(23) : w(0) = q * cf(0) * b          '風1 風上
                        ' With a single column line, wind 2 stays 0 but a record is still written.
                        If xmin(s) < xmax(s) Then cf(1) = listResult(s).resf(24) : w(1) = q * cf(1) * b   '風2 風下
                        loadKind = 1
                    ElseIf xm = xmax(s) Then
                        ' The minus sign turns leeward suction into a +x load, outward. A positive
                        ' windward Cf for wind 2 pushes toward −x.
                        cf(0) = listResult(s).resf(24) : w(0) = -q * cf(0) * b          '風1 風下
                        cf(1) = listResult(s).resf(23) : w(1) = -q * cf(1) * b          '風2 風上
                        loadKind = 1
                    End If
                ElseIf isRoof(m) Then
                    sgn = If(dx > 0, 1, -1)   '屋根の荷重は屋根面を押す向きを正
                    Dim th As Double = Atan2(Abs(dy), Abs(dx)) * 180 / PI
                    Dim cpe As Double   '風上側の屋根面 (負の値)
                    ' Cpe by slope is continuous at 10° and 30°: 20° gives −0.65, 35° gives −0.2,
                    ' and 45° or steeper gives 0.
                    If th < 10 Then
                        cpe = -1.0
                    ElseIf th < 30 Then
                        cpe = -1.0 + 0.7 * (th - 10) / 20
                    ElseIf th < 45 Then
                        cpe = -0.3 + 0.3 * (th - 30) / 15
                    Else
                        cpe = 0.0#
                    End If
                    Dim cpi As Double = 0.01 * shape.dati(13)
                    Dim rxm As Double = 0.5 * (rx0 + rx1)
                    ' Members centred at or left of the roof centre are windward for wind 1, and
                    ' the rest are leeward at −0.5. Wind 2 is the mirror image. A member centred
                    ' exactly on the middle is windward for both.
                    cf(0) = If(xm <= rxm, cpe, -0.5) - cpi
                    cf(1) = If(xm >= rxm, cpe, -0.5) - cpi
                    w(0) = q * cf(0) * b : w(1) = q * cf(1) * b
                    loadKind = If(infoMemb(m).dati(3) = 6, 2, 1)
                End If
                If loadKind = 0 Then Continue For
                ' Length is in m. CDbl keeps dx × dx in mm from overflowing Integer on long
                ' members.
                Dim l As Double = 0.001 * Sqrt(CDbl(dx) * dx + CDbl(dy) * dy)
                For c = 0 To 1
                    Dim nc As Integer = infoCmq.Count
                    initCmqInfo(nc)
                    With infoCmq(nc)
                        If loadKind = 1 Then
                            ' wl is the total load. With w = 1 kN/m and l = 6 m: end moments 3,
                            ' mid-span 4.5, shears 3.
                            Dim wl As Double = sgn * w(c) * l
                            .cmq(0) = wl * l / 12 : .cmq(1) = wl * l / 12 : .cmq(2) = wl * l / 8
                            .cmq(3) = wl / 2 : .cmq(4) = wl / 2
                        Else
                            ' トラス上弦材: 鉛直成分を dati(8) > 0 の節点へ半分ずつ (正は下向き).
                            ' 端の節点は隣の梁と共有されるため dati(8) = 0 で, 柱に直接伝わる.
                            For Each nd In {n1, n2}
                                ' Each interior node gets half of w times the horizontal
                                ' projection; each wind case has its own pload slot.
                                If infoNode(nd).dati(8) > 0 Then infoNode(nd).pload(3 + c) += 0.0005 * w(c) * Abs(dx)
                            Next
                        End If
                        .cmq(8) = cf(c)
                    End With
                    infoMemb(m).dati(15 + c) = nc
                Next c
            Next m
        Next f
    End Sub
    '-------------------------------------------------------------------------------
    Private Function isRoof(ByVal m As Integer) As Boolean
    '-------------------------------------------------------------------------------
        '最上階の大梁 (山形・勾配梁を含む) とトラスの上弦材
        Return (infoMemb(m).dati(3) = 0 Or infoMemb(m).dati(3) = 6) And infoMemb(m).dati(2) = shape.znum2 - 1
    End Function
    '-------------------------------------------------------------------------------
    Private Function storyOf(ByVal m As Integer, lv() As Integer) As Integer
    '-------------------------------------------------------------------------------
        '部材の中央の高さが含まれる層
        Dim ym As Double = 0.5 * (infoNode(infoMemb(m).dati(4)).dati(4) + infoNode(infoMemb(m).dati(5)).dati(4))
        Dim s As Integer = 0
        ' Example: lv = 0, 4000, 8000, 12000 with ym = 6000 gives story 1. s never passes
        ' lv.Length − 2, so members above the top level stay in the top story.
        While s < lv.Length - 2 AndAlso ym >= lv(s + 1)
            s += 1
        End While
        Return s
    End Function
End Class
