' Draws the wall frame diagrams and the per-member result labels on a frame elevation using GDI+.
' wallFrame0 and wallFrame1 read a wall's settings from listWall(wall).dati to fill the panel and
' split it into studs and girts labelled with names from listColumn and listSubBeam; wallFrame0
' also draws bracing named from listBrace. drawFrameResult walks the members of curFrame and,
' depending on curResult and the chosen load case, gathers up to seven values per member into
' vals. It passes them to a beam, column or truss drawing routine, then adds cantilever values
' from infoFloor. drawBeamResult converts node coordinates to pixels through lenPix and places the
' value labels around the member, and the routines that create brushes and pens dispose them
' before returning.
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    '//色、フォント

    '//現在描かれている内容

    Private Sub wallFrame0(g As Graphics, x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer, wall As Integer, Optional th As Integer = 0, Optional truss As Integer = 0)
        ' The panel spans x1 to x2 with its base at y1 and its top at y2, so w and h below are
        ' positive only when x2 > x1 and y1 > y2. solid1 fills the area, while solid2 and pen1
        ' draw the studs, girts and their labels. solid2 is recoloured later for the brace label,
        ' so all three are disposed together at the end.
        Dim solid1 As SolidBrush = New SolidBrush(colorArea)
        Dim solid2 As SolidBrush = New SolidBrush(colorSubBeam)
        Dim pen1 As Pen = New Pen(colorSubBeam)

        Dim w = x2 - x1
        Dim h = y1 - y2
        Dim y3 = y2
        ' y3 is the top limit for studs and girts. With a thickness th and truss 0 or 1 it sits th
        ' pixels below y2, e.g. y2 = 100 and th = 20 give y3 = 120, so the divisions stop short of
        ' the top band. With truss = 2 the band is the triangle drawn above y2 instead, and y3
        ' stays at y2.
        If th > 0 And truss < 2 Then y3 += th

        '//色を塗る
        If listWall(wall).dati(0) > 0 And curResult = 0 Then
            ' The fill and all divisions are drawn only when dati(0) is positive and curResult is
            ' 0; the bracing further down is drawn in every result mode.
            g.FillRectangle(solid1, x1, y2, w, h)

            ' truss = 2 adds a gable triangle of height th with its apex centred above the panel,
            ' e.g. x1 = 0, x2 = 400, y2 = 100 and th = 50 give an apex at (200, 50).
            If truss = 2 Then
                Dim p1 As Point = New Point(x1, y2)
                Dim p2 As Point = New Point(x2, y2)
                Dim p3 As Point = New Point((x1 + x2) \ 2, y2 - th)
                Dim ary() As Point = {p1, p2, p3}
                g.FillPolygon(solid1, ary)
            End If

            ' dati(3) picks the division order. With 1, full-height studs are drawn first and then
            ' girts inside each bay. With 2, full-width girts are drawn first and then studs
            ' inside each band. Any other value leaves the panel undivided.
            If listWall(wall).dati(3) = 1 Then
                '//柱で分割の場合
                Dim w2 = CInt(w / (listWall(wall).dati(4) + 1))
                ' The stud spacing w2 is w split into dati(4) + 1 bays and rounded once by CInt,
                ' e.g. w = 300 and dati(4) = 2 put studs at x1 + 100 and x1 + 200. Each stud
                ' position is a running sum of that rounded step.
                Dim x4 = x1
                ' The stud label is the column name indexed by dati(6), drawn rotated at the mid
                ' height of each stud, between y1 and y3.
                Dim txt As String = listColumn(listWall(wall).dati(6)).name

                For i = 1 To listWall(wall).dati(4)
                    x4 += w2
                    g.DrawLine(pen1, x4, y1, x4, y3)
                    Dim pt1 = posString(txt, x4, (y1 + y3) \ 2, 1, 0)
                    drawRotate90(g, txt, stdFont, solid2, pt1.X, pt1.Y)
                Next

                If listWall(wall).dati(5) > 0 Then
                    ' The girt spacing divides the height from y1 up to y3 into dati(5) + 1 equal
                    ' parts. The j loop runs dati(4) + 1 times, so every bay, including the one
                    ' right of the last stud, gets its own girt segments, each labelled with the
                    ' listSubBeam name at dati(7).
                    Dim h2 = CInt((y1 - y3) / (listWall(wall).dati(5) + 1))
                    x4 = x1
                    txt = listSubBeam(listWall(wall).dati(7)).name
                    For j = 0 To listWall(wall).dati(4)
                        Dim y4 = y1
                        For k = 1 To listWall(wall).dati(5)
                            y4 -= h2
                            g.DrawLine(pen1, x4, y4, x4 + w2, y4)
                            Dim pt1 = posString(txt, x4 + w2 \ 2, y4, 0, 0)
                            ' Subtracting one font height plus 4 pixels lifts the label so it sits
                            ' above its girt line.
                            g.DrawString(txt, stdFont, solid2, pt1.X, pt1.Y - hFont - 4)
                        Next
                        x4 += w2
                    Next
                End If

            ElseIf listWall(wall).dati(3) = 2 Then
                '//梁で分割された場合
                Dim h2 = CInt((y1 - y3) / (listWall(wall).dati(5) + 1))
                ' Here the girts span the full width, so each girt gets one label centred at (x1 +
                ' x2) \ 2.
                Dim txt As String = listSubBeam(listWall(wall).dati(7)).name
                Dim y4 = y1
                For i = 1 To listWall(wall).dati(5)
                    y4 -= h2
                    g.DrawLine(pen1, x1, y4, x2, y4)
                    Dim pt1 = posString(txt, (x1 + x2) \ 2, y4, 0, 0)
                    g.DrawString(txt, stdFont, solid2, pt1.X, pt1.Y - hFont - 4)
                Next

                ' Studs are drawn per band, one set for each of the dati(5) + 1 bands. Each stud
                ' runs from the band's bottom y4 up h2 pixels, so it stops at the next girt
                ' instead of crossing it.
                If listWall(wall).dati(4) > 0 Then
                    Dim w2 = CInt(w / (listWall(wall).dati(4) + 1))
                    y4 = y1
                    txt = listColumn(listWall(wall).dati(6)).name
                    For j = 0 To listWall(wall).dati(5)
                        Dim x4 = x1
                        For k = 1 To listWall(wall).dati(4)
                            x4 += w2
                            g.DrawLine(pen1, x4, y4, x4, y4 - h2)
                            Dim pt1 = posString(txt, x4, y4 - h2 \ 2, 1, 0)
                            drawRotate90(g, txt, stdFont, solid2, pt1.X, pt1.Y)
                        Next
                        y4 -= h2
                    Next
                End If
            End If
        End If

        ' The bracing depends only on dati(1), not on dati(0) or curResult. dati(10) selects the
        ' layout, and dati(11) selects the listBrace entry whose name becomes the label. solid2 is
        ' recoloured to the beam colour for that label.
        If listWall(wall).dati(1) > 0 Then
            Dim pen2 As Pen = New Pen(colorBeam)
            solid2.Color = colorBeam
            Dim xm = x1 + w \ 2
            Dim txt As String = listBrace(listWall(wall).dati(11)).name
            Select Case listWall(wall).dati(10)
                ' Case 0 draws an X from corner to corner, with its label placed near the panel
                ' centre, 10 pixels right and 6 up.
                Case 0
                    '//両筋交の場合
                    g.DrawLine(pen2, x1, y1, x2, y2)
                    g.DrawLine(pen2, x1, y2, x2, y1)
                    If curResult = 0 Then
                        Dim xt As Integer = x2 - w \ 2
                        Dim yt As Integer = y2 + h \ 2
                        g.DrawString(txt, stdFont, solid2, xt + 10, yt - 6)
                    End If

                ' Case 1 joins both top corners (y2) to the bottom midpoint (xm, y1). Case 2 joins
                ' both bottom corners to the top midpoint. Both place their label a quarter of the
                ' width in from x2, e.g. w = 400 puts xt at x2 - 100.
                Case 1
                    '//片筋交(左)の場合
                    g.DrawLine(pen2, x1, y2, xm, y1)
                    g.DrawLine(pen2, x2, y2, xm, y1)
                    If curResult = 0 Then
                        Dim xt As Integer = x2 - w \ 4
                        Dim yt As Integer = y2 + h \ 2
                        g.DrawString(txt, stdFont, solid2, xt + 2, yt)
                    End If

                Case 2
                    '//片筋交(右)の場合
                    g.DrawLine(pen2, x1, y1, xm, y2)
                    g.DrawLine(pen2, x2, y1, xm, y2)
                    If curResult = 0 Then
                        Dim xt As Integer = x2 - w \ 4
                        Dim yt As Integer = y2 + h \ 2
                        g.DrawString(txt, stdFont, solid2, xt + 2, yt - hFont)
                    End If
            End Select
            pen2.Dispose()
        End If
        solid1.Dispose() : solid2.Dispose() : pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a wall panel with a sloping top: the base is at y0 from x1 to x2, and the top edge
    ''' runs from (x1, y1) to (x2, y2). Girt spacing uses the height from y0 to yav rather than the
    ''' sloped edge. half &gt; 0 halves the stud count, and half = 2 also puts a stud and labels on
    ''' the left edge x1.
    ''' </summary>
    Private Sub wallFrame1(g As Graphics, x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer, y0 As Integer, yav As Integer, wall As Integer, Optional half As Integer = 0)
        ' This uses the same brush and pen set as wallFrame0; with no bracing here, solid2 keeps
        ' the sub-beam colour throughout.
        Dim solid1 As SolidBrush = New SolidBrush(colorArea)
        Dim solid2 As SolidBrush = New SolidBrush(colorSubBeam)
        Dim pen1 As Pen = New Pen(colorSubBeam)

        '//色を塗る
        If listWall(wall).dati(0) > 0 And curResult = 0 Then
            ' The fill polygon runs base-left, base-right, top-right, top-left, so its top follows
            ' the slope from (x1, y1) to (x2, y2).
            Dim p0 As Point = New Point(x1, y0)
            Dim p1 As Point = New Point(x2, y0)
            Dim p2 As Point = New Point(x2, y2)
            Dim p3 As Point = New Point(x1, y1)
            Dim ary() As Point = {p0, p1, p2, p3}
            g.FillPolygon(solid1, ary)

            Dim vert As Integer = listWall(wall).dati(4)
            ' The halving is integer division, e.g. dati(4) = 5 gives vert = 2, so the stud
            ' spacing below becomes (x2 - x1) / 3.
            If half > 0 Then vert \= 2
            ' ym is the mid height of the slope. Stud labels are centred between the base y0 and
            ' ym, so all of them sit at one height whatever each stud's length.
            Dim ym = (y1 + y2) \ 2

            If listWall(wall).dati(3) = 1 Then
                '//柱で分割の場合
                Dim w2 = CInt((x2 - x1) / (vert + 1))
                Dim x3 = x1
                Dim txt As String = listColumn(listWall(wall).dati(6)).name
                Dim h2 = CInt((y1 - y2) / (vert + 1))
                For i = 1 To vert
                    x3 += w2
                    ' Each stud top steps up the slope by h2 as x steps by w2, so the tops lie on
                    ' the sloped edge apart from CInt rounding, e.g. y1 = 200, y2 = 140 and vert =
                    ' 2 give h2 = 20 and tops at 180 and 160.
                    Dim y3 = y1 - i * h2
                    g.DrawLine(pen1, x3, y0, x3, y3)
                    Dim pt1 = posString(txt, x3, (y0 + ym) \ 2, 1, 0)
                    drawRotate90(g, txt, stdFont, solid2, pt1.X, pt1.Y)
                Next

                ' half = 2 adds a stud on the left edge itself, reaching up to y1 and carrying the
                ' same label.
                If half = 2 Then
                    g.DrawLine(pen1, x1, y0, x1, y1)
                    Dim pt1 = posString(txt, x1, (y0 + ym) \ 2, 1, 0)
                    drawRotate90(g, txt, stdFont, solid2, pt1.X, pt1.Y)
                End If

                If listWall(wall).dati(5) > 0 Then
                    txt = listSubBeam(listWall(wall).dati(7)).name
                    ' The girt spacing uses y0 - yav rather than the sloped edge, so every bay has
                    ' the same girt heights. dati(5) + 1 steps of h3 from the base reach yav, e.g.
                    ' y0 = 300, yav = 150 and dati(5) = 2 give girts at 250 and 200.
                    Dim h3 = CInt((y0 - yav) / (listWall(wall).dati(5) + 1))
                    x3 = x1
                    ' The loop walks vert + 1 bays, starting at x1 and moving right by the stud
                    ' spacing w2.
                    For j = 0 To vert
                        Dim y3 = y0
                        For k = 1 To listWall(wall).dati(5)
                            y3 -= h3
                            g.DrawLine(pen1, x3, y3, x3 + w2, y3)
                            Dim pt1 = posString(txt, x3 + w2 \ 2, y3, 0, 0)
                            g.DrawString(txt, stdFont, solid2, pt1.X, pt1.Y - hFont - 4)
                        Next
                        x3 += w2
                    Next
                End If
            ElseIf listWall(wall).dati(3) = 2 Then
                '//梁で分割された場合
                Dim txt As String = listSubBeam(listWall(wall).dati(7)).name
                ' h2 is the girt spacing from y0 towards yav, and it also sets the band height for
                ' the studs drawn afterwards.
                Dim h2 = CInt((y0 - yav) / (listWall(wall).dati(5) + 1))
                Dim y3 = y0
                For i = 1 To listWall(wall).dati(5)
                    y3 -= h2
                    g.DrawLine(pen1, x1, y3, x2, y3)
                    ' With half = 1 the girt lines are drawn but not labelled.
                    If half = 0 Then
                        Dim pt1 = posString(txt, (x1 + x2) \ 2, y3, 0, 0)
                        g.DrawString(txt, stdFont, solid2, pt1.X, pt1.Y - hFont - 4)
                    ElseIf half = 2 Then
                        Dim pt1 = posString(txt, x1, y3, 0, 0)
                        g.DrawString(txt, stdFont, solid2, pt1.X, pt1.Y - hFont - 4)
                    End If
                Next

                If vert > 0 Then
                    ' w3 and h3 repeat the stud spacing and the slope step used in the stud-first
                    ' branch.
                    Dim w3 = CInt((x2 - x1) / (vert + 1))
                    y3 = y0
                    txt = listColumn(listWall(wall).dati(6)).name
                    Dim h3 = CInt((y1 - y2) / (vert + 1))
                    Dim y4 As Integer
                    ' Bands are walked from the base upwards: j runs dati(5) + 1 times, and y3 is
                    ' each band's bottom.
                    For j = 0 To listWall(wall).dati(5)
                        For k = 0 To vert
                            Dim x3 = x1 + k * w3
                            ' k = 0 is the left edge, which gets a stud only when half = 2.
                            If k > 0 Or half = 2 Then
                                ' In the lower bands a stud stops at the next girt, h2 higher. In
                                ' the top band, where j = dati(5), it runs to the sloped edge at
                                ' y1 - k * h3, e.g. k = 1, y1 = 200 and h3 = 20 give 180.
                                If j < listWall(wall).dati(5) Then
                                    y4 = y3 - h2
                                Else
                                    y4 = y1 - k * h3
                                End If

                                g.DrawLine(pen1, x3, y3, x3, y4)
                                Dim pt1 = posString(txt, x3, y3 - h2 \ 2, 1, 0)
                                drawRotate90(g, txt, stdFont, solid2, pt1.X, pt1.Y)
                            End If
                        Next
                        y3 -= h2
                    Next
                End If
            End If
        End If
        solid1.Dispose() : solid2.Dispose() : pen1.Dispose()
    End Sub

    Private Sub drawFrameResult(g As Graphics, hPos() As Integer, vPos() As Integer)
        ' The loop covers the member numbers stored for curFrame, from membOrder(curFrame, 0) to
        ' membOrder(curFrame, 1) inclusive, and dispatches on the member type in dati(3). Every
        ' member is placed against hPos(0) and vPos(0); the other grid positions are used only for
        ' the cantilever values at the end.
        For i = membOrder(curFrame, 0) To membOrder(curFrame, 1)
            ' vals is allocated fresh for each member with seven slots, indices 0 to 6, so any
            ' slot a branch does not fill stays 0.
            Dim vals(6) As Double
            Select Case infoMemb(i).dati(3)
                Case 0
                    '//梁要素部材の場合
                    If curResult = 1 Then
                        ' With curResult = 1 the design loads come from infoCmq records. curLoad1
                        ' 0 sums the records in dati(11) and dati(12), 1 uses dati(14), 2 uses
                        ' dati(15) and any other value uses dati(16). A record number of 0 means
                        ' no load, and Continue For skips the member.
                        If curLoad1 = 0 Then
                            '//固定荷重時
                            If infoMemb(i).dati(11) > 0 Then
                                For j = 0 To 4
                                    vals(j) = infoCmq(infoMemb(i).dati(11)).cmq(j)
                                    ' The second record is only added on top of the first; a
                                    ' member with dati(12) set but no dati(11) is skipped.
                                    If infoMemb(i).dati(12) > 0 Then
                                        vals(j) += infoCmq(infoMemb(i).dati(12)).cmq(j)
                                    End If
                                Next
                            Else
                                Continue For
                            End If
                        ElseIf curLoad1 = 1 Then
                            '//仮設時
                            If infoMemb(i).dati(14) > 0 Then
                                For j = 0 To 4
                                    vals(j) = infoCmq(infoMemb(i).dati(14)).cmq(j)
                                Next
                            Else
                                Continue For
                            End If
                        Else
                            Dim ino = If(curLoad1 = 2, infoMemb(i).dati(15), infoMemb(i).dati(16))
                            If ino > 0 Then
                                For j = 0 To 4
                                    vals(j) = infoCmq(ino).cmq(j)
                                Next
                                ' For curLoad1 of 2 or more, slot 5 also gets cmq(8), which
                                ' drawBeamResult shows as the arrow value.
                                vals(5) = infoCmq(ino).cmq(8)
                            Else
                                Continue For
                            End If
                        End If
                        ' Slot 0 is sign-flipped in every design case before drawing; columns do
                        ' the same below.
                        vals(0) *= -1
                        drawBeamResult(g, i, vals, hPos(0), vPos(0))
                    ElseIf curResult = 3 Then
                        ' With curResult = 3, all seven stored results for load curLoad3 are
                        ' copied, but only when resi for that load is positive.
                        If infoMemb(i).resi(curLoad3) > 0 Then
                            For j = 0 To 6
                                vals(j) = infoMemb(i).resf(curLoad3, j)
                            Next
                            drawBeamResult(g, i, vals, hPos(0), vPos(0))
                        End If
                    ElseIf curResult = 5 Then
                        ' With curResult = 5, the three ratio values for load curLoad5 are copied
                        ' and drawn by drawBeamRatio.
                        If infoMemb(i).resi(curLoad5) > 0 Then
                            For j = 0 To 2
                                vals(j) = infoMemb(i).ratio(curLoad5, j)
                            Next
                            drawBeamRatio(g, i, vals, hPos(0), vPos(0))
                        End If
                    End If
                Case 1
                    '//柱要素部材の場合
                    If curResult = 1 Then
                        ' Columns show design loads only for curLoad1 2 or 3, using the same
                        ' records and sign flip as beams; any other curLoad1 draws nothing for a
                        ' column.
                        If curLoad1 = 2 Or curLoad1 = 3 Then
                            Dim ino = If(curLoad1 = 2, infoMemb(i).dati(15), infoMemb(i).dati(16))
                            If ino > 0 Then
                                For j = 0 To 4
                                    vals(j) = infoCmq(ino).cmq(j)
                                Next
                                vals(5) = infoCmq(ino).cmq(8)
                                vals(0) *= -1
                                drawColumnResult(g, i, vals, hPos(0), vPos(0))
                            Else
                                Continue For
                            End If
                        End If
                    ElseIf curResult = 3 Then
                        If infoMemb(i).resi(curLoad3) > 0 Then
                            For j = 0 To 6
                                vals(j) = infoMemb(i).resf(curLoad3, j)
                            Next
                            drawColumnResult(g, i, vals, hPos(0), vPos(0))
                        End If
                    ElseIf curResult = 5 Then
                        If infoMemb(i).resi(curLoad5) > 0 Then
                            For j = 0 To 2
                                vals(j) = infoMemb(i).ratio(curLoad5, j)
                            Next
                            drawColumnRatio(g, i, vals, hPos(0), vPos(0))
                        End If
                    End If
                Case 6, 7
                    '//トラス部材の場合
                    If curResult = 1 Or curResult = 3 Then
                        ' Types 6 and 7 are passed by member number only, with no vals; curResult
                        ' 1 and 3 share one routine.
                        drawTrussBeamResult(g, i, hPos(0), vPos(0))
                    ElseIf curResult = 5 Then
                        drawTrussBeamRatio(g, i, hPos(0), vPos(0))
                    End If
                Case Else
                    ' Every other type draws nothing for curResult = 1. For curResult = 5 it
                    ' copies four ratio values, one more than beams and columns, and both modes go
                    ' through drawTrussResult.
                    If curResult = 3 Then
                        If infoMemb(i).resi(curLoad3) > 0 Then
                            For j = 0 To 6
                                vals(j) = infoMemb(i).resf(curLoad3, j)
                            Next
                            drawTrussResult(g, i, vals, hPos(0), vPos(0))
                        End If
                    ElseIf curResult = 5 Then
                        If infoMemb(i).resi(curLoad5) > 0 Then
                            For j = 0 To 3
                                vals(j) = infoMemb(i).ratio(curLoad5, j)
                            Next
                            drawTrussResult(g, i, vals, hPos(0), vPos(0))
                        End If
                    End If
            End Select
        Next

        ' Cantilever values are added only for curResult = 3 with curLoad3 0 or 1. curLoad3 shifts
        ' each pair of slots, e.g. curLoad3 = 1 reads slots 2 and 6 for the lower frame numbers
        ' and slots 10 and 14 for the others. Floors run from 1 to shape.znum2 - 1, and values
        ' within ±0.01 are skipped.
        If curResult = 3 And curLoad3 < 2 Then
            '//長期・短期の時
            ' Frame numbers below shape.ynum index the second dimension of datf and step through
            ' shape.xnum positions. Higher frame numbers, less shape.ynum, index the first
            ' dimension and step through shape.ynum positions.
            If curFrame < shape.ynum Then
                For k = 1 To shape.znum2 - 1
                    For j = 0 To shape.xnum - 1
                        If Math.Abs(infoFloor(k).datf(j, CInt(curFrame), 1 + curLoad3)) > 0.01 Then
                            drawCantiResult(g, hPos(j), vPos(k), 0, infoFloor(k).datf(j, CInt(curFrame), 1 + curLoad3))
                        End If
                        ' The second value of each pair is drawn negated, on side 1.
                        If Math.Abs(infoFloor(k).datf(j, CInt(curFrame), 5 + curLoad3)) > 0.01 Then
                            drawCantiResult(g, hPos(j), vPos(k), 1, -infoFloor(k).datf(j, CInt(curFrame), 5 + curLoad3))
                        End If
                    Next
                Next
            Else
                For k = 1 To shape.znum2 - 1
                    For j = 0 To shape.ynum - 1
                        If Math.Abs(infoFloor(k).datf(CInt(curFrame - shape.ynum), j, 9 + curLoad3)) > 0.01 Then
                            drawCantiResult(g, hPos(j), vPos(k), 0, infoFloor(k).datf(CInt(curFrame - shape.ynum), j, 9 + curLoad3))
                        End If
                        If Math.Abs(infoFloor(k).datf(CInt(curFrame - shape.ynum), j, 13 + curLoad3)) > 0.01 Then
                            drawCantiResult(g, hPos(j), vPos(k), 1, -infoFloor(k).datf(CInt(curFrame - shape.ynum), j, 13 + curLoad3))
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    '//梁要素の結果値を表示する関数
    Private Sub drawBeamResult(g As Graphics, m As Integer, vals As Double(), x0 As Integer, y0 As Integer)
        ' Each node's dati(3) and dati(4) are divided by lenPix and offset from the origin (x0,
        ' y0). The y value is subtracted because screen y grows downward, e.g. a node at 3000 with
        ' lenPix 10 lands 300 pixels above y0. The member's dati(4) and dati(5) are its two end
        ' nodes.
        Dim x1 = x0 + CInt(infoNode(infoMemb(m).dati(4)).dati(3) / lenPix)
        Dim x2 = x0 + CInt(infoNode(infoMemb(m).dati(5)).dati(3) / lenPix)
        Dim y1 = y0 - CInt(infoNode(infoMemb(m).dati(4)).dati(4) / lenPix)
        Dim y2 = y0 - CInt(infoNode(infoMemb(m).dati(5)).dati(4) / lenPix)
        Dim txt(6) As String
        Dim solid As SolidBrush = New SolidBrush(colorText)
        Dim solid2 As SolidBrush = New SolidBrush(colorBlue)
        ' Labels are drawn only for curResult 1 or 3; for any other value nothing is drawn.
        If curResult = 1 Or curResult = 3 Then
            For k = 0 To 6
                ' All seven slots are formatted through strResult, including slot 5, which the
                ' design branch reformats, and slot 6, which is not placed here.
                txt(k) = strResult(vals(k))
            Next

            ' Slot 0 goes just after the start node, with slot 3 in blue one line below it. Slot 1
            ' goes just before the end node, with slot 4 in blue one line above it. Slot 2 goes at
            ' the member's midpoint.
            Dim pt1 = posString(txt(0), x1 + 2, y1, 0, 1)
            Dim pt2 = posString(txt(1), x2 - 2, y2, 0, 2)
            g.DrawString(txt(0), stdFont, solid, pt1.X, pt1.Y + 4)
            g.DrawString(txt(3), stdFont, solid2, pt1.X, pt1.Y + hFont + 4)
            g.DrawString(txt(1), stdFont, solid, pt2.X - 4, pt2.Y - hFont - 4)
            ' pt2 is recomputed because posString takes the string being placed, and txt(4) is not
            ' txt(1).
            pt2 = posString(txt(4), x2 - 2, y2, 0, 2)
            g.DrawString(txt(4), stdFont, solid2, pt2.X - 4, pt2.Y - 2 * hFont - 4)

            Dim pt0 = posString(txt(2), (x1 + x2) \ 2, (y1 + y2) \ 2, 0, 0)
            g.DrawString(txt(2), stdFont, solid, pt0.X, pt0.Y + 4)
            If curResult = 1 Then
                '//設計の時
                If curLoad1 > 1 Then
                    ' The load arrow appears only for curLoad1 2 or 3, the cases where
                    ' drawFrameResult filled slot 5 from cmq(8), and its label has two decimals.
                    Dim pen1 As Pen = New Pen(Color.Gray)
                    Dim solid3 As SolidBrush = New SolidBrush(Color.Gray)
                    txt(5) = vals(5).ToString("0.00")
                    ' A horizontal member uses direction code 3 for a negative value and 4
                    ' otherwise. A sloped member passes code 0 with an explicit angle.
                    If y1 = y2 Then
                        Dim ar1 As Integer
                        If vals(5) < 0 Then ar1 = 3 Else ar1 = 4
                        drawArrow(g, (x1 + x2) \ 2, (y1 + y2) \ 2, ar1, pen1, solid3, txt(5), 0)
                    Else
                        ' xita is the member's angle, with y turned back to upward-positive, then
                        ' rotated 90 degrees towards the side given by the sign. For example, a
                        ' rise of 100 over a run of 100 gives π/4, which becomes 3π/4 for a
                        ' negative value. With x1 = x2 the Double division gives an infinity and
                        ' Atan returns ±π/2.
                        Dim xita = Math.Atan((y1 - y2) / (x2 - x1))
                        If vals(5) < 0 Then
                            xita += Math.PI / 2
                        Else
                            xita -= Math.PI / 2
                        End If

                        drawArrow(g, (x1 + x2) \ 2, (y1 + y2) \ 2, 0, pen1, solid3, txt(5), xita)
                    End If
                    pen1.Dispose() : solid3.Dispose()
                End If
            ElseIf curResult = 3 Then
                '//建築の時
                drawMomentCurve(g, x1, y1, x2, y2, vals)
            End If
        End If
        solid.Dispose() : solid2.Dispose()
    End Sub

End Class
