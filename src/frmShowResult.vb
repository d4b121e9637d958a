''' <summary>
''' Builds the results window, which fills one ListView (lvResult) and the lblInfo caption with a
''' table picked by a radio button. Each radio button's Tag routes its CheckedChanged event to one
''' show routine. Each routine clears the list, writes its caption, adds its columns, then reads
''' per-level values from listResult(level).resf and building-wide values from shape. On Load the
''' buttons are enabled according to the stage in done and the route codes in shape.resi(5) and
''' shape.resi(6). At stage 3 the member list and link are enabled, and the link hands a one-based
''' item number to runMatExe.
''' </summary>
Public Class frmShowResult

    ''' <summary>
    ''' Stage value read only in Load. 1 or more enables the route, weight, seismic and wind tables.
    ''' 2 or more adds the route-dependent tables. Exactly 3 enables the member link and list.
    ''' </summary>
    Public done As Integer

    ''' <summary>
    ''' Lists load components per level, from the top level (znum2 - 1) down to 1. Each level gets a
    ''' header row labelled with the name of the story below it, followed by one row per component
    ''' above 0.1 kN.
    ''' </summary>
    Private Sub showWeight()
        Dim item As String()
        Dim iti As String() = {"床の固定荷重", "床の積載荷重", "床の積雪荷重", "小梁の重量", "大梁の重量", "上階の柱の重量",
                               "下階の柱の重量", "上階の壁の重量", "下階の壁の重量", "追加荷重", "合計値"}
        Dim ia, ii As Integer

        lvResult.Clear()
        lblInfo.Text = "荷重の値 kN.  壁の重量 : 仕上材・支持材・ブレース材の重量を含む"
        lvResult.Columns.Add("階", 120, HorizontalAlignment.Left)
        lvResult.Columns.Add("荷重の種類", 120, HorizontalAlignment.Left)
        lvResult.Columns.Add("荷重の値", 80, HorizontalAlignment.Left)
        ReDim item(2)
        For ia = shape.znum2 - 1 To 1 Step -1
            ' Loads for listResult(ia) are labelled with zname2(ia - 1), one position lower, and
            ' marked with image 2 as a group header.
            item(0) = " " & shape.zname2(ia - 1) & " 階用"
            item(1) = ""
            item(2) = ""
            lvResult.Items.Add(New ListViewItem(item, 2))

            item(0) = ""
            ' The 11 labels map to resf indices 0, 2, 3, … 11, because ii = 0 reads resf(0) and
            ' later ii read resf(ii + 1). So resf(1) is never shown, and "合計値" (ii = 10) reads
            ' resf(11).
            For ii = 0 To 10
                Dim load As Double
                If ii = 0 Then
                    load = listResult(ia).resf(0)
                Else
                    load = listResult(ia).resf(ii + 1)
                End If
                ' Snow (ii = 2, resf(3)) is scaled to 35 % when dati(4) = 2 and zeroed otherwise.
                ' For example, resf(3) = 20 gives 7.0 when scaled; a zeroed value is then dropped
                ' by the 0.1 test below.
                If ii = 2 Then
                    If shape.dati(4) = 2 Then
                        load *= 0.35
                    Else
                        load = 0.0
                    End If
                End If
                ' Values of 0.1 or less produce no row, so a level header can stand with few or no
                ' component rows beneath it.
                If load > 0.1 Then
                    item(1) = iti(ii)
                    item(2) = load.ToString("0.0")
                    lvResult.Items.Add(New ListViewItem(item, -1))
                End If
            Next ii
        Next ia
    End Sub

    ''' <summary>
    ''' Shows the route and span setting for two direction indices (0 and 1) and puts building
    ''' heights in the caption.
    ''' </summary>
    Private Sub showRoute()
        Dim itm As String()
        Dim itr As String() = {"", "1-1", "1-2", "1-3", "2"}
        Dim ii As Integer
        Dim msg0 As String

        ' Heights in resi are stored in thousandths of the unit shown, so 0.001 converts them. For
        ' example, resi(2) = 12500 prints "12.50".
        msg0 = "建物の高さ " & (0.001 * shape.resi(2)).ToString("0.00")
        msg0 &= " m.  最高高さ " & (0.001 * shape.resi(0)).ToString("0.00") & "m.  軒高 " & (0.001 * shape.resi(1)).ToString("0.00")
        msg0 &= " m.  最大スパン長 m"
        lblInfo.Text = msg0

        lvResult.Clear()
        lvResult.Columns.Add("計算ルート", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("設定方法", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("最大スパン長", 80, HorizontalAlignment.Left)
        ReDim itm(2)
        For ii = 0 To 1
            ' The route code in resi(5 + ii) indexes itr: 1 → "1-1", 2 → "1-2", 3 → "1-3", 4 →
            ' "2", and 0 gives a blank.
            itm(0) = " " & itr(shape.resi(5 + ii))
            ' dati(ii) = 0 means the span was set automatically; any other value means it was
            ' entered directly.
            If shape.dati(ii) = 0 Then
                itm(1) = "自動設定"
            Else
                itm(1) = "直接指定"
            End If
            itm(2) = (0.001 * shape.resi(3 + ii)).ToString("0.00")
            lvResult.Items.Add(New ListViewItem(itm, ii))
        Next ii
    End Sub

    ''' <summary>
    ''' Lists seismic weight, distribution and force per level, first for direction 0 and then for
    ''' direction 1. The image index ii tells the two blocks apart.
    ''' </summary>
    Private Sub showEload()
        Dim item(6) As String
        Dim msg0 As String
        Dim ii, ia As Integer

        lvResult.Clear()
        ' Z and Tc have no input: the standard's base values are used and named here.
        msg0 = "地震力 kN.  Z = " & shape.resf(2).ToString("0.0") & " ( 基準値 ),  第2種地盤 Tc = " & shape.resf(4).ToString("0.0")
        msg0 &= " s,  T = " & shape.resf(0).ToString("0.000") & " s,  Rt = " & shape.resf(1).ToString("0.00")
        msg0 &= ",  Co  X " & shape.resf(5).ToString("0.0") & " / Y " & shape.resf(6).ToString("0.0")
        lblInfo.Text = msg0
        lvResult.Columns.Add("階", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("重量 W", 70, HorizontalAlignment.Left)
        lvResult.Columns.Add("Ai", 50, HorizontalAlignment.Left)
        lvResult.Columns.Add("Ci", 50, HorizontalAlignment.Left)
        lvResult.Columns.Add("Qi", 70, HorizontalAlignment.Left)
        lvResult.Columns.Add("係数 k", 60, HorizontalAlignment.Left)
        lvResult.Columns.Add("地震力 W×k", 80, HorizontalAlignment.Left)
        For ii = 0 To 1
            ' listResult(ia) is the level above story ia-1, labelled as in showWeight.
            For ia = shape.znum2 - 1 To 1 Step -1
                item(0) = " " & shape.zname2(ia - 1) & " 階"
                item(1) = listResult(ia).resf(11).ToString("0.0")
                ' Ai (resf(14)) is shared by both directions. Ci, Qi and k sit in direction pairs
                ' at 15/16, 17/18 and 12/13.
                item(2) = listResult(ia).resf(14).ToString("0.000")
                item(3) = listResult(ia).resf(15 + ii).ToString("0.000")
                item(4) = listResult(ia).resf(17 + ii).ToString("0.0")
                item(5) = listResult(ia).resf(12 + ii).ToString("0.000")
                ' The force is computed here rather than stored: W × k. For example, W = 1000 and
                ' k = 0.2 give "200.0".
                item(6) = (listResult(ia).resf(11) * listResult(ia).resf(12 + ii)).ToString("0.0")
                lvResult.Items.Add(New ListViewItem(item, ii))
            Next ia
        Next ii
    End Sub

    ''' <summary>
    ''' Lists the height factor and the windward and leeward force coefficients per level, with the
    ''' wind parameters from shape.resf(3) and resf(7)–resf(10) in the caption.
    ''' </summary>
    Private Sub showWindLoad()
        Dim msg0 As String
        Dim item(3) As String
        Dim ia As Integer

        lvResult.Clear()
        msg0 = "各階の風力係数 Cf.   H = " & shape.resf(3).ToString("0.00") & " m,  Er = " & shape.resf(7).ToString("0.00")
        msg0 &= ",  Gf = " & shape.resf(8).ToString("0.00") & ",  E = " & shape.resf(9).ToString("0.00")
        msg0 &= ",  q = " & shape.resf(10).ToString("0.0") & " N/m2"
        lblInfo.Text = msg0
        lvResult.Columns.Add("階", 100, HorizontalAlignment.Left)
        lvResult.Columns.Add("kz", 60, HorizontalAlignment.Left)
        lvResult.Columns.Add("Cf 風上側", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("Cf 風下側", 80, HorizontalAlignment.Left)

        ' Unlike the weight and seismic tables, this indexes listResult and zname2 with the same
        ' ia, running from znum2 - 2 down to 0.
        For ia = shape.znum2 - 2 To 0 Step -1
            item(0) = " " & shape.zname2(ia) & " 階"
            item(1) = listResult(ia).resf(22).ToString("0.000")
            item(2) = listResult(ia).resf(23).ToString("0.00")
            item(3) = listResult(ia).resf(24).ToString("0.00")
            lvResult.Items.Add(New ListViewItem(item, 2))
        Next ia
    End Sub

    ''' <summary>
    ''' Lists storey drift and drift angle for each direction whose route code is route13 or higher,
    ''' main stories only.
    ''' </summary>
    Private Sub showDisp()
        Dim item(3) As String
        Dim ii, ia As Integer

        lvResult.Clear()
        lblInfo.Text = "各階の層間変形角 ( 計算ルート 1-3 / 2 )  層間変位 mm"
        lvResult.Columns.Add("階", 100, HorizontalAlignment.Left)
        lvResult.Columns.Add("層間変位", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("層間変形角", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("判定", 80, HorizontalAlignment.Left)
        ReDim item(3)
        For ii = 0 To 1
            If shape.resi(5 + ii) >= route13 Then
                For ia = shape.znum2 - 2 To 0 Step -1
                    If (mainStory(ia)) Then
                        item(0) = " " & shape.zname2(ia) & " 階"
                        item(1) = listResult(ia).resf(48 + ii).ToString("0.0")
                        ' resf(25 + ii) holds the denominator of the drift angle, and CInt rounds
                        ' it for display.
                        item(2) = " 1 / " & CInt(listResult(ia).resf(25 + ii))
                        ' A larger denominator is a smaller angle. For example, 250 shows "1 /
                        ' 250" and " < 1 / 200"; a value of exactly 200 falls to " > 1 / 200".
                        If listResult(ia).resf(25 + ii) > 200 Then
                            item(3) = " < 1 / 200"
                        Else
                            item(3) = " > 1 / 200"
                        End If
                        lvResult.Items.Add(New ListViewItem(item, ii))
                    End If
                Next ia
            End If
        Next ii
    End Sub

    ''' <summary>
    ''' Lists rs, its average and the stiffness ratio Rs per main story, only for directions whose
    ''' route code equals route21.
    ''' </summary>
    Private Sub showRs()
        Dim item(4) As String
        Dim ib, ii, ia As Integer

        lvResult.Clear()
        lblInfo.Text = "各階の剛性率 ( 計算ルート 2 )"
        lvResult.Columns.Add("階", 100, HorizontalAlignment.Left)
        lvResult.Columns.Add("rs", 70, HorizontalAlignment.Left)
        lvResult.Columns.Add("rs 平均値", 70, HorizontalAlignment.Left)
        lvResult.Columns.Add("Rs", 60, HorizontalAlignment.Left)
        lvResult.Columns.Add("判定", 60, HorizontalAlignment.Left)
        For ii = 0 To 1
            If shape.resi(5 + ii) = route21 Then
                ' ib counts the rows written for this direction so the average, a single
                ' building-wide value in shape.resf(11 + ii), appears only on the first row.
                ib = 0
                For ia = shape.znum2 - 2 To 0 Step -1
                    If (mainStory(ia)) Then
                        item(0) = " " & shape.zname2(ia) & " 階"
                        ' rs is read from the same resf slot that showDisp uses as the drift-angle
                        ' denominator.
                        item(1) = listResult(ia).resf(25 + ii).ToString("0.0")
                        If ib = 0 Then
                            item(2) = shape.resf(11 + ii).ToString("0.0")
                        Else
                            item(2) = ""
                        End If
                        item(3) = listResult(ia).resf(27 + ii).ToString("0.00")
                        ' Rs is judged against 0.6; exactly 0.6 is shown as " < 0.6".
                        If listResult(ia).resf(27 + ii) > 0.6 Then
                            item(4) = " > 0.6"
                        Else
                            item(4) = " < 0.6"
                        End If
                        lvResult.Items.Add(New ListViewItem(item, ii))
                        ib = ib + 1
                    End If
                Next ia
            End If
        Next ii
    End Sub

    ''' <summary>
    ''' Lists the column and brace shares of seismic force for directions on route route13. Each
    ''' direction uses a block of four slots starting at 29 + 4 × ii: Qc, Qb, β and the stress
    ''' factor.
    ''' </summary>
    Private Sub showBeta()
        Dim item(5) As String
        Dim msg0 As String
        Dim ii, ia As Integer

        lvResult.Clear()
        msg0 = "ブレースの地震力負担率.  Qc : 柱の負担力 kN.  Qb : ブレースの負担力 kN.  β : ブレースの負担率"
        lblInfo.Text = msg0
        lvResult.Columns.Add("階", 100, HorizontalAlignment.Left)
        lvResult.Columns.Add("Qc", 60, HorizontalAlignment.Left)
        lvResult.Columns.Add("Qb", 60, HorizontalAlignment.Left)
        lvResult.Columns.Add("ΣQ", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("β", 60, HorizontalAlignment.Left)
        lvResult.Columns.Add("応力割増率", 80, HorizontalAlignment.Left)
        For ii = 0 To 1
            If shape.resi(5 + ii) = route13 Then
                For ia = shape.znum2 - 2 To 0 Step -1
                    ' When shape.pent is nonzero, the topmost level (ia = znum2 - 2) is left out;
                    ' every other level is listed.
                    If ia < shape.znum2 - 2 Or shape.pent = 0 Then
                        item(0) = " " & shape.zname2(ia) & " 階"
                        item(1) = listResult(ia).resf(29 + 4 * ii).ToString("0.0")
                        item(2) = listResult(ia).resf(30 + 4 * ii).ToString("0.0")
                        ' ΣQ is computed as Qc + Qb rather than read from listResult.
                        item(3) = (listResult(ia).resf(29 + 4 * ii) + listResult(ia).resf(30 + 4 * ii)).ToString("0.0")
                        item(4) = listResult(ia).resf(31 + 4 * ii).ToString("0.00")
                        item(5) = listResult(ia).resf(32 + 4 * ii).ToString("0.00")
                        lvResult.Items.Add(New ListViewItem(item, ii))
                    End If
                Next ia
            End If
        Next ii
    End Sub

    ''' <summary>
    ''' Lists centre of mass, centre of rigidity, eccentric distance and eccentricity ratio per main
    ''' story. Unlike the other tables it uses znum and zname.
    ''' </summary>
    Private Sub showRe()
        Dim item(9) As String
        Dim msg0 As String
        Dim ia, ii As Integer

        lvResult.Clear()
        msg0 = "各階の剛性率 ( 計算ルート 1-3 / 2 )  gx gy : 重心位置 m. lx ly : 剛心位置 m. ex ey : 偏心距離 m. Rex Rey : 偏心率"
        lblInfo.Text = msg0
        lvResult.Columns.Add("階", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("gx", 40, HorizontalAlignment.Left)
        lvResult.Columns.Add("gy", 40, HorizontalAlignment.Left)
        lvResult.Columns.Add("lx", 40, HorizontalAlignment.Left)
        lvResult.Columns.Add("ly", 40, HorizontalAlignment.Left)
        lvResult.Columns.Add("ex", 40, HorizontalAlignment.Left)
        lvResult.Columns.Add("ey", 40, HorizontalAlignment.Left)
        lvResult.Columns.Add("Rex", 45, HorizontalAlignment.Left)
        lvResult.Columns.Add("Rey", 45, HorizontalAlignment.Left)
        lvResult.Columns.Add("判定", 55, HorizontalAlignment.Left)

        For ia = shape.znum - 2 To 0 Step -1
            If (mainStory(ia)) Then
                item(0) = " " & shape.zname(ia)
                For ii = 0 To 3
                    item(1 + ii) = listResult(ia).resf(37 + ii).ToString("0.00")
                Next ii
                For ii = 0 To 1
                    item(5 + ii) = listResult(ia).resf(41 + ii).ToString("0.00")
                    ' The ratio columns show values only where that direction's route code is
                    ' above route11, otherwise "-".
                    If shape.resi(5 + ii) > route11 Then
                        item(7 + ii) = listResult(ia).resf(46 + ii).ToString("0.000")
                    Else
                        item(7 + ii) = "-"
                    End If
                Next ii
                ' The judgement takes the larger of both ratios even when a column shows "-". For
                ' example, 0.12 and 0.18 give " > 0.15".
                If Math.Max(listResult(ia).resf(46), listResult(ia).resf(47)) > 0.15 Then
                    item(9) = " > 0.15"
                Else
                    item(9) = " < 0.15"
                End If
                lvResult.Items.Add(New ListViewItem(item, 2))
            End If
        Next ia
    End Sub

    ''' <summary>
    ''' Lists the torsion correction factor for each grid line and main story where that line's
    ''' stiffness is over 0.1. Y lines (image 0) come first, then X lines (image 1).
    ''' </summary>
    Private Sub showRatio()
        Dim msg0 As String
        Dim item(2) As String
        Dim ii, ia As Integer

        lvResult.Clear()
        msg0 = "偏心を考慮した各通りのねじれ補正係数 ( 参考値 )"
        lblInfo.Text = msg0
        lvResult.Columns.Add("通り", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("階", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("ねじれ補正係数", 120, HorizontalAlignment.Left)

        For ia = 0 To shape.ynum - 1
            item(0) = " " & shape.yname(ia)
            For ii = shape.znum2 - 2 To 0 Step -1
                If (mainStory(ii)) And listResult(ii).stiff(ia) > 0.1 Then
                    item(1) = shape.zname2(ii)
                    item(2) = listResult(ii).ratio(ia).ToString("0.00")
                    lvResult.Items.Add(New ListViewItem(item, 0))
                End If
            Next ii
        Next ia

        For ia = 0 To shape.xnum - 1
            item(0) = " " & shape.xname(ia)
            For ii = shape.znum2 - 2 To 0 Step -1
                If (mainStory(ii)) And listResult(ii).stiff(ia + shape.ynum) > 0.1 Then
                    item(1) = shape.zname2(ii)
                    item(2) = listResult(ii).ratio(ia + shape.ynum).ToString("0.00")
                    lvResult.Items.Add(New ListViewItem(item, 1))
                End If
            Next ii
        Next ia
    End Sub

    ''' <summary>
    ''' Recolours the form, the member list, every ListView and LinkLabel returned by the helper
    ''' searches, and the close button.
    ''' </summary>
    Private Sub setDarkMode()
        Dim c0 As Color = Color.FromArgb(56, 56, 56)
        Dim c1 As Color = Color.FromArgb(64, 64, 64)
        Dim c2 As Color = Color.White
        Dim c3 As Color = Color.FromArgb(102, 158, 255)

        BackColor = c0
        ForeColor = c2
        lstMatItem.BackColor = c1
        lstMatItem.ForeColor = c2

        For Each ct As Control In allListView(Me)
            CType(ct, ListView).BackColor = c1
            CType(ct, ListView).ForeColor = c2
        Next
        For Each ct As Control In allLinkLabel(Me)
            CType(ct, LinkLabel).LinkColor = c3
        Next
        setDarkButton(btnClose)
    End Sub

    ''' <summary>
    ''' One handler serves all ten radio buttons. It does not test Checked, so it also runs for the
    ''' button being cleared. Every branch begins with lvResult.Clear, so only the rows of the last
    ''' call remain.
    ''' </summary>
    Private Sub radNothing_CheckedChanged(sender As Object, e As EventArgs) _
         Handles radNothing.CheckedChanged, radWeight.CheckedChanged _
         , radEload.CheckedChanged, radWindLoad.CheckedChanged, radRoute.CheckedChanged _
         , radDisp.CheckedChanged, radRs.CheckedChanged, radRe.CheckedChanged _
         , radBeta.CheckedChanged, radRatio.CheckedChanged

        ' Tag is read late-bound. Tags 1–9 pick a table, and any other tag, such as radNothing's,
        ' just empties the list.
        Select Case sender.tag
            Case 1
                showRoute()
            Case 2
                showWeight()
            Case 3
                showEload()
            Case 4
                showWindLoad()
            Case 5
                showDisp()
            Case 6
                showRs()
            Case 7
                showRe()
            Case 8
                showBeta()
            Case 9
                showRatio()
            Case Else
                lvResult.Clear()
        End Select
    End Sub


    ''' <summary>
    ''' Starts with every table button, the link and the list disabled, then enables them stage by
    ''' stage, so a lower done leaves later tables unreachable.
    ''' </summary>
    Private Sub frmShowResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        radRoute.Enabled = False
        radWeight.Enabled = False
        radEload.Enabled = False
        radWindLoad.Enabled = False
        radDisp.Enabled = False
        radRs.Enabled = False
        radRe.Enabled = False
        radBeta.Enabled = False
        radRatio.Enabled = False
        lnkShowMat.Enabled = False
        lstMatItem.Enabled = False
        ' Selects the first member item so the link always has a valid index; this needs
        ' lstMatItem to hold at least one item.
        lstMatItem.SelectedIndex = 0

        If done >= 1 Then
            radRoute.Enabled = True
            radWeight.Enabled = True
            radEload.Enabled = True
            radWindLoad.Enabled = True
        End If

        If done >= 2 Then
            ' Displacement and brace tables open when either direction's route code is route13 or
            ' higher.
            If shape.resi(5) >= route13 Or shape.resi(6) >= route13 Then
                radDisp.Enabled = True
                radBeta.Enabled = True
            End If
            ' The stiffness-ratio table tests direction 0 for equality with route21 and direction
            ' 1 for route21 or higher.
            If shape.resi(5) = route21 Or shape.resi(6) >= route21 Then
                radRs.Enabled = True
            End If
            If shape.resi(5) >= route12 Or shape.resi(6) >= route12 Then
                radRe.Enabled = True
                radRatio.Enabled = True
            End If
            ' radBeta is enabled for any stage 2 or higher, whatever the routes. showBeta then
            ' lists only directions on route13, so it may show no rows.
            radBeta.Enabled = True
        End If

        If done = 3 Then
            lnkShowMat.Enabled = True
            lstMatItem.Enabled = True
        End If

        If colorMode = 1 Then
            setDarkMode()
        End If
    End Sub

    ''' <summary>
    ''' Opens the selected member group through runMatExe when it has records. An empty group gets
    ''' an information message instead.
    ''' </summary>
    Private Sub lnkShowMat_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkShowMat.LinkClicked
        Dim no As Integer = lstMatItem.SelectedIndex
        If numRecord(no) = 0 Then
            showInformation("該当する部材がありません")
            Exit Sub
        End If
        ' runMatExe receives the one-based item number, while numRecord is indexed from zero.
        Call runMatExe(no + 1)
    End Sub
End Class
