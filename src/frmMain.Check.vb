' Checks the building model before calculation and reports problems to the information list view.
' preCheck resets numInfo, then stops at once if the building data is empty, if a level has no
' columns or if a level has no beams. Past those checks it walks every frame built by
' makeFrameView and every floor panel. It records each problem through initInfoList and counts it
' in nStrgNG, so all remaining errors are listed in one pass. It returns True only when that count
' is zero, and on reaching the end it stores overall heights and maximum spans in shape.resi(0) to
' resi(4). setAlert adds level 4 notices, showInfoList and showInfo turn listInfo into list view
' rows, and initStatusBar sets the status text for the current view.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "初期入力チェック"

    ''' <summary>
    ''' Returns False unless every check passes. numInfo is set back to 0, so entry numbering
    ''' restarts on each run. The three early exits leave shape.resi untouched, because the height
    ''' and span values are stored only at the end.
    ''' </summary>
    Private Function preCheck() As Boolean
        Dim angle As Integer, rad As Double
        numInfo = 0
        preCheck = False
        Dim nStrgNG = 0
        If isEmpty() Then
            '建物の基本情報がありません
            numInfo += 1
            initInfoList(numInfo, "建物の基本情報がありません", 3)
            Exit Function
        End If
        '柱がない層がないかチェック
        For k = 0 To shape.znum2 - 2
            ' Columns are counted from index 19 on levels 0 to znum2-2, while beams are counted
            ' from indexes 0 and 2 on levels 1 to znum2-1. A single empty level ends the whole
            ' check.
            Dim nCol = 0
            For indX = 0 To shape.xnum - 1
                For indY = 0 To shape.ynum - 1
                    If listFloor(k).dati(indX, indY, 19) > 0 Then nCol += 1
                Next
            Next
            If nCol = 0 Then
                '柱が一つもありません
                numInfo += 1
                initInfoList(numInfo, "柱が一つもありません", 3, k)
                Exit Function
            End If
        Next
        '梁がない層がないかチェック
        For k = 1 To shape.znum2 - 1
            Dim nBeam = 0
            For indX = 0 To shape.xnum - 1
                For indY = 0 To shape.ynum - 1
                    If listFloor(k).dati(indX, indY, 0) > 0 Then nBeam += 1 'X方向
                    If listFloor(k).dati(indX, indY, 2) > 0 Then nBeam += 1 'Y方向
                Next
            Next
            If nBeam = 0 Then
                '梁が一つもありません
                numInfo += 1
                initInfoList(numInfo, "梁が一つもありません", 3, k)
                Exit Function
            End If
        Next
        ' setSumLen must run before the frame loop, which reads sumLenx and sumLeny. Span lengths
        ' are taken as their differences, such as sumLenx(indFrame + n2) - sumLenx(indFrame).
        setSumLen()
        For Ind As Integer = 0 To shape.ynum + shape.xnum - 1
            Dim nend = makeFrameView(Ind, frame)
            For indZ = 0 To shape.znum2 - 1
                For indFrame = 0 To nend - 1
                    Dim n1 = frame(indFrame, indZ, 0)
                    Dim n2 = frame(indFrame, indZ, 1)
                    ' frame slot 0 holds the beam number starting at a position and slot 1 its
                    ' span count n2, so the far end sits at indFrame + n2. Slot 7 is what the
                    ' end-column messages test. Level 0 is skipped here, which keeps zlen2(indZ -
                    ' 1) in range.
                    If indZ > 0 And n1 > 0 And n2 > 0 Then
                        If listBeam(n1).dati(1) = 0 Or listBeam(n1).dati(1) = 2 Or listBeam(n1).dati(1) = 4 Then
                            With listBeam(n1)
                                If .dati(3) > 0 Then
                                    ' Only interior positions 1 to n2-1 are tested, so a two-span
                                    ' beam checks just indFrame + 1. Each hit adds its own entry.
                                    For Ind1 As Integer = 1 To frame(indFrame, indZ, 1) - 1
                                        If frame(indFrame + Ind1, indZ, 7) > 0 Then
                                            numInfo += 1
                                            initInfoList(numInfo, "方杖・タイバー付き梁・トラス梁の中間に柱があります", 3, indZ, Ind, indFrame)
                                            nStrgNG += 1
                                        End If
                                    Next
                                End If
                            End With
                        End If
                        If listBeam(n1).dati(1) = 0 And listBeam(n1).dati(3) > 0 Then
                            If frame(indFrame, indZ, 7) = 0 Or frame(indFrame + n2, indZ, 7) = 0 Then
                                numInfo += 1
                                initInfoList(numInfo, "方杖付き梁の端部に柱がありません", 3, indZ, Ind, indFrame)
                                nStrgNG += 1
                            End If
                            Dim xLen As Integer
                            If Ind < shape.ynum Then
                                xLen = sumLenx(indFrame + n2) - sumLenx(indFrame)
                            Else
                                xLen = sumLeny(indFrame + n2) - sumLeny(indFrame)
                            End If
                            ' L1 is applied at both ends, so twice L1 must fit within the span.
                            ' With L1 = 3500 on a 6000 span, 7000 > 6000 is an error; L1 = 3000
                            ' passes.
                            If 2 * listBeam(n1).dati(4) > xLen Then
                                numInfo += 1
                                initInfoList(numInfo, "方杖付き梁の L1 の値に誤りがあります", 3, indZ, Ind, indFrame)
                                nStrgNG += 1
                            End If
                            If listBeam(n1).dati(5) > shape.zlen2(indZ - 1) Then
                                numInfo += 1
                                initInfoList(numInfo, "方杖付き梁の H1 の値に誤りがあります", 3, indZ, Ind, indFrame)
                                nStrgNG += 1
                            End If
                        ElseIf listBeam(n1).dati(1) = 4 Then
                            If frame(indFrame, indZ, 7) = 0 Or frame(indFrame + n2, indZ, 7) = 0 Then
                                numInfo += 1
                                initInfoList(numInfo, "トラス梁の端部に柱がありません", 3, indZ, Ind, indFrame)
                                nStrgNG += 1
                            End If
                            If listBeam(n1).dati(12) > shape.zlen2(indZ - 1) Then
                                numInfo += 1
                                initInfoList(numInfo, "トラス梁の H1 の値に誤りがあります", 3, indZ, Ind, indFrame)
                                nStrgNG += 1
                            End If
                        End If
                    End If
                    ' Applies only on the top level to type 0 beams. Slot 18 must hold the same
                    ' value at both ends of the beam.
                    If indZ = shape.znum2 - 1 And n1 > 0 And n2 > 0 Then
                        If listBeam(n1).dati(1) = 0 Then
                            If frame(indFrame, indZ, 18) <> frame(indFrame + n2, indZ, 18) Then
                                numInfo += 1
                                initInfoList(numInfo, "水平梁の両端の高さ位置が異なります", 3, indZ, Ind, indFrame)
                                nStrgNG += 1
                            End If
                        End If
                    End If
                    ' n1 is reused here for the wall number in slot 15. Slot 17 gives how many
                    ' levels up the beam over the wall lies, which yields indZZ.
                    n1 = frame(indFrame, indZ, 15)
                    If n1 > 0 Then
                        Dim indZZ = indZ + frame(indFrame, indZ, 17)
                        If frame(indFrame, indZZ, 0) = 0 Then
                            numInfo += 1
                            initInfoList(numInfo, "壁の上部に梁がありません", 3, indZ, Ind, indFrame)
                            nStrgNG += 1
                        Else
                            If listWall(n1).dati(1) > 0 Then
                                'ブレース
                                If Not (frame(indFrame, indZ, 1) = frame(indFrame, indZZ, 1)) And indZ > 0 Then
                                    numInfo += 1
                                    initInfoList(numInfo, "ブレース上下の梁のスパン数が一致しません", 3, indZ, Ind, indFrame)
                                    nStrgNG += 1
                                ElseIf frame(indFrame, indZ, 16) > 1 Then
                                    ' Slot 16 is the wall span count. Each interior position with
                                    ' slot 4 or slot 7 set adds its own entry, so one brace can
                                    ' produce several.
                                    For i = 1 To frame(indFrame, indZ, 16) - 1
                                        If frame(indFrame + i, indZ, 4) > 0 Or frame(indFrame + i, indZ, 7) > 0 Then
                                            numInfo += 1
                                            initInfoList(numInfo, "ブレースと柱が交差しています", 3, indZ, Ind, indFrame)
                                            nStrgNG += 1
                                        End If
                                    Next
                                End If
                                ' On the top level the beam above a brace must be type 0. The
                                ' knee-brace test in the ElseIf runs on any level, including the
                                ' top when the beam is type 0.
                                If indZZ = shape.znum2 - 1 And listBeam(frame(indFrame, indZZ, 0)).dati(1) <> 0 Then
                                    numInfo += 1
                                    initInfoList(numInfo, "ブレース上部の梁を傾斜梁・山形梁・トラス梁にすることはできません", 3, indZ, Ind, indFrame)
                                    nStrgNG += 1
                                ElseIf listBeam(frame(indFrame, indZZ, 0)).dati(1) = 0 And listBeam(frame(indFrame, indZZ, 0)).dati(3) > 0 Then
                                    numInfo += 1
                                    initInfoList(numInfo, "ブレース上部の梁を方杖付きにすることはできません", 3, indZ, Ind, indFrame)
                                    nStrgNG += 1
                                End If
                            End If
                        End If
                    End If
                Next
                ' The bound is nend itself, one past the last start position used above, so the
                ' last node of the frame is also checked; level 0 is skipped.
                For indFrameP = 0 To nend
                    ' Slot 5 above -1 gates the test. A position with slot 4 set but slot 7 at 0
                    ' is reported as a column with no column below it.
                    If indZ > 0 And frame(indFrameP, indZ, 5) > -1 Then
                        If frame(indFrameP, indZ, 4) > 0 And frame(indFrameP, indZ, 7) = 0 Then
                            numInfo += 1
                            initInfoList(numInfo, "柱の下部に接続する柱がありません", 3, indZ, Ind, indFrameP)
                            nStrgNG += 1
                        End If
                    End If
                Next
            Next

        Next

        ' These five values end up in shape.resi(0) to resi(4) at the end of the function.
        Dim Height1 = 0 'all scope
        Dim Height2 = 0
        Dim Width = 0 'x
        Dim Depth = 0 'y

        ' xlen is read as xlen(0) to xlen(xnum-2). Width starts as the largest single bay and is
        ' widened later by multi-span beams.
        For indX = 1 To shape.xnum - 1
            If shape.xlen(indX - 1) > Width Then Width = shape.xlen(indX - 1)
        Next
        For indY = 1 To shape.ynum - 1
            If shape.ylen(indY - 1) > Depth Then Depth = shape.ylen(indY - 1)
        Next
        For indZ = 0 To shape.znum - 2
            Height1 += shape.zlen(indZ)
            ' Height2 leaves out the last zlen when shape.pent is nonzero, while Height1 keeps it.
            ' For example, zlen values 4000, 3500 and 3000 with pent = 1 give Height1 = 10500 and
            ' Height2 = 7500.
            If indZ < shape.znum - 2 Or shape.pent = 0 Then Height2 += shape.zlen(indZ)
        Next
        ' Height3 is a copy taken before n10 is added, so it differs from Height1 only by n10.
        Dim Height3 As Integer = Height1
        '大梁・小梁チェック
        Dim vbeamGood(listSlabSet.Count - 1, 1) As Integer
        For indZ = 1 To shape.znum2 - 1
            For indX = 0 To shape.xnum - 2
                For indY = 0 To shape.ynum - 2
                    ' Slot 6 is the slab set number, and slots 7 and 8 are the panel's span counts
                    ' in X and Y. xLen and yLen are the panel sizes, and vbeamGood(n7, 0) counts
                    ' the panels that use set n7.
                    If listFloor(indZ).dati(indX, indY, 6) > 0 Then
                        Dim n7 = listFloor(indZ).dati(indX, indY, 6)
                        vbeamGood(n7, 0) += 1
                        Dim xLen = sumLenx(indX + listFloor(indZ).dati(indX, indY, 7)) - sumLenx(indX)
                        Dim yLen = sumLeny(indY + listFloor(indZ).dati(indX, indY, 8)) - sumLeny(indY)
                        Dim nErr As Integer = 0
                        ' Types 3 and 5 check offsets against yLen, types 4 and 6 against xLen; 5
                        ' and 6 add two offsets, e.g. 2000 + 1500 against a 3000 span is an error.
                        Select Case listSlabSet(n7).dati(0)
                            Case 3
                                If listSlabSet(n7).dati(4) > yLen Or listSlabSet(n7).dati(6) > xLen Then nErr += 1
                            Case 4
                                If listSlabSet(n7).dati(4) > xLen Or listSlabSet(n7).dati(6) > yLen Then nErr += 1
                            Case 5
                                If listSlabSet(n7).dati(4) + listSlabSet(n7).dati(5) > yLen Or listSlabSet(n7).dati(6) > xLen Then nErr += 1
                            Case 6
                                If listSlabSet(n7).dati(4) + listSlabSet(n7).dati(5) > xLen Or listSlabSet(n7).dati(6) > yLen Then nErr += 1
                        End Select
                        If nErr > 0 Then
                            numInfo += 1
                            initInfoList(numInfo, "床組の小梁位置がスパン長を超えています", 3, indZ, indY, indX)
                            nStrgNG += 1
                        End If
                        ' Slope is checked only on the top level.
                        If indZ = shape.znum2 - 1 Then
                            Dim indXX As Integer = indX + listFloor(indZ).dati(indX, indY, 7)
                            Dim indYY As Integer = indY + listFloor(indZ).dati(indX, indY, 8)
                            ' The four edges are passed as X beams at indY and indYY and Y beams
                            ' at indX and indXX. angle below zero means sloping both ways, above
                            ' zero one way.
                            slabAngle(indX, indXX, indY, indYY, xLen, yLen,
                                        listFloor(indZ).dati(indX, indY, 0),
                                        listFloor(indZ).dati(indX, indYY, 0),
                                        listFloor(indZ).dati(indX, indY, 2),
                                        listFloor(indZ).dati(indXX, indY, 2),
                                        angle, rad)
                            If angle < 0 Then
                                numInfo += 1
                                initInfoList(numInfo, "床組が両方向に傾斜しています", 3, indZ, indY, indX)
                                nStrgNG += 1
                            ElseIf angle > 0 Then
                                ' Set types 3 to 6, the types handled by the Select above, are
                                ' rejected when the panel slopes one way.
                                If listSlabSet(n7).dati(0) > 2 Then
                                    numInfo += 1
                                    initInfoList(numInfo, "傾斜した床組に不等分割の小梁は配置できません", 3, indZ, indY, indX)
                                    nStrgNG += 1
                                End If
                            End If
                            vbeamGood(n7, 1) = angle 'デフォルトは0
                        End If
                    End If
                    ' A beam spanning more than one bay can raise Width or Depth. For example, one
                    ' beam over two 3000 bays gives 6000.
                    If listFloor(indZ).dati(indX, indY, 0) > 0 Then
                        If listFloor(indZ).dati(indX, indY, 1) > 1 Then
                            Dim spanLen = sumLenx(indX + listFloor(indZ).dati(indX, indY, 1)) - sumLenx(indX)
                            If spanLen > Width Then Width = spanLen
                        End If
                    End If
                    If listFloor(indZ).dati(indX, indY, 2) > 0 Then
                        If listFloor(indZ).dati(indX, indY, 3) > 1 Then
                            Dim spanLen = sumLeny(indY + listFloor(indZ).dati(indX, indY, 3)) - sumLeny(indY)
                            If spanLen > Depth Then Depth = spanLen
                        End If
                    End If
                Next
            Next
        Next
        ' Top level only. X beams in slots 0 and 1 are checked first, then Y beams in slots 2 and
        ' 3.
        Dim indZ1 As Integer = shape.znum2 - 1
        For indX = 0 To shape.xnum - 2
            For indY = 0 To shape.ynum - 2
                Dim n7 As Integer = listFloor(indZ1).dati(indX, indY, 0)
                If n7 > 0 And listFloor(indZ1).dati(indX, indY, 1) > 1 Then
                    '山形・方杖
                    Dim np1 As Integer = 0
                    ' A beam of type 2 or 4, or of type 0 with dati(3) > 0, must have no cross
                    ' beam at any of its interior grid points.
                    If listBeam(n7).dati(1) = 2 Or listBeam(n7).dati(1) = 4 Then
                        np1 += 1
                    ElseIf listBeam(n7).dati(1) = 0 And listBeam(n7).dati(3) > 0 Then
                        np1 += 1
                    End If
                    If np1 > 0 Then
                        For i = 1 To listFloor(indZ1).dati(indX, indY, 1) - 1
                            If listFloor(indZ1).dati(indX + i, indY, 2) > 0 Then
                                numInfo += 1
                                initInfoList(numInfo, "山形梁・方杖梁・トラス梁の中間に大梁を配置することはできません", 3, indZ1, indY, indX)
                                nStrgNG += 1
                            End If
                        Next
                    End If
                End If
                n7 = listFloor(shape.znum2 - 1).dati(indX, indY, 2)
                If n7 > 0 And listFloor(indZ1).dati(indX, indY, 3) > 1 Then
                    Dim np1 = 0
                    If listBeam(n7).dati(1) = 2 Or listBeam(n7).dati(1) = 4 Then
                        np1 += 1
                    ElseIf listBeam(n7).dati(1) = 0 And listBeam(n7).dati(3) > 0 Then
                        np1 += 1
                    End If
                    If np1 > 0 Then
                        For i = 1 To listFloor(indZ1).dati(indX, indY, 3) - 1
                            If listFloor(indZ1).dati(indX, indY + i, 0) > 0 Then
                                numInfo += 1
                                ' A Y-direction problem is reported with frame shape.ynum + indX,
                                ' which matches how Ind numbers the frames in the frame loop.
                                ' X-direction problems use indY.
                                initInfoList(numInfo, "山形梁・方杖梁・トラス梁の中間に大梁を配置することはできません", 3, indZ1, shape.ynum + indX, indY)
                                nStrgNG += 1
                            End If
                        Next
                    End If
                End If
            Next
        Next
        Dim n10 = 0
        ' The largest zmove is taken only when dati(8) is 0, and it is added to Height1 alone.
        If shape.dati(8) = 0 Then
            For indX = 0 To shape.xnum - 1
                For indY = 0 To shape.ynum - 1
                    If shape.zmove(indX, indY) > n10 Then n10 = shape.zmove(indX, indY)
                Next
            Next
        End If
        Height1 += n10 + shape.dati(8)
        Height2 += shape.dati(8)
        Height3 += shape.dati(8)
        ' Lengths are in millimetres, as the 31m message shows. For example, 30000 plus a dati(8)
        ' of 1500 gives 31500, which is an error.
        If Height2 > 31000 Then
            numInfo += 1
            initInfoList(numInfo, "建物の高さが 31m を超えています", 3)
            nStrgNG += 1
        End If
        shape.resi(0) = Height1
        shape.resi(1) = Height3
        shape.resi(2) = Height2
        shape.resi(3) = Width
        shape.resi(4) = Depth

        ' Only nStrgNG decides the result; numInfo just numbers the entries.
        If nStrgNG = 0 Then preCheck = True

    End Function

    Private Sub showInfoList()
        ' Starts at 1, matching the numbering, since numInfo is incremented before each
        ' initInfoList call.
        For indx = 1 To listInfo.Count - 1
            showInfo(listInfo(indx).message, listInfo(indx).imgIndex, listInfo(indx).floor, listInfo(indx).frame, listInfo(indx).axis)
        Next

    End Sub

    Private Sub showInfo(ByVal msg As String, ByVal index As Integer, Optional ByVal floor As Integer = -1, Optional ByVal frame As Integer = -1, Optional ByVal axis As Integer = -1)
        'リストビューに項目を追加
        Dim newLine As New ListViewItem
        ' The level number also serves as the image index: 3 for errors and 4 for notices in this
        ' file. A value of -1 means that location part is absent.
        newLine.Text = MainModule.strInfo(msg, index, floor, frame, axis)
        newLine.ImageIndex = index
        lvInfo.Items.Add(newLine)

    End Sub
    ''' <summary>
    ''' Adds level 4 notices only, which never change the result of preCheck. The joint and
    ''' column-base notice is added only when calcDone is 3.
    ''' </summary>
    Private Sub setAlert()
        If shape.resi(7) = 0 Then
            numInfo += 1
            initInfoList(numInfo, "積雪荷重の指定がないため積雪時の計算は行いません", 4)
        End If
        If shape.resi(8) = 0 Then
            numInfo += 1
            initInfoList(numInfo, "基準風速重の指定がないため風荷重時の計算は行いません", 4)
        End If
        If shape.resi(5) < route13 Or shape.resi(6) < route13 Then
            numInfo += 1
            initInfoList(numInfo, "延床面積による計算ルートの判定は行っていません ( ルート 1-1 / 1-2 / 1-3 )", 4)
        End If
        If calcDone = 3 Then
            If shape.resi(5) > route11 Or shape.resi(6) > route11 Then
                numInfo += 1
                initInfoList(numInfo, "接合部や柱脚の破断防止の検討は行っていません ( ルート 1-2 / 1-3 / 2 )", 4)
            End If
        End If
    End Sub
    ''' <summary>
    ''' In plan view the text comes from the lblContents label matching viewContents. Otherwise it
    ''' is the legend for curResult, and any other value leaves "-".
    ''' </summary>
    Private Sub initStatusBar()
        Dim msg = "-"
        If isPlanView Then
            Select Case viewContents
                Case 0 : msg = lblContents0.Text
                Case 1 : msg = lblContents1.Text
                Case 2 : msg = lblContents2.Text
                Case 3 : msg = lblContents3.Text
                Case 4 : msg = lblContents4.Text
            End Select
        Else
            Select Case curResult
                Case 1 : msg = "標準色 : 固定端・中央曲げモーメント kN･m , 青色 : せん断力 kN , ( 風荷重時の場合 ) グレー : 風力係数と荷重方向"
                Case 2 : msg = "節点位置で集計した荷重 kN"
                Case 3 : msg = "標準色 : 曲げモーメント kN･m , 青色 : せん断力 kN , 赤色 : 軸力 kN ( 末尾 C : 圧縮 . T : 引張 )"
                Case 4 : msg = "節点変位 mm  上段 : 水平方向 ( 右向きが正 ) , 下段 : 鉛直方向 ( 上向きが正 )"
                Case 5 : msg = "大梁・柱の曲げ検定比 / ブレース等の軸力検定比 ( 値が1を超えるものは赤色で表示 )"
            End Select
        End If
        lblStatus.Text = msg
    End Sub

#End Region

End Class
