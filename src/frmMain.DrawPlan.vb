' Draws the plan view's members onto a Graphics surface: columns, nodes, girders, cantilever
' beams, walls, floor framing, cantilever slabs and user floor loads. Grid indices become pixels
' through xPos and yPos, and spans in grid steps come from plan(x, y, k). Member data is read by
' index from the form's lists, and stored lengths are turned into pixels by dividing by lenPix.
' Labels are placed with posString, and vertical members get their labels through drawRotate90.
' Each routine creates its own brushes and pens and disposes them at its end.
Imports System.Drawing.Drawing2D

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "=== 描画ロジック ==="

    '使用している変数
    'lenPix  Dim colorText  Dim colorNode
    'listSlabSet.dati()
    'listColumn.dati ,name

    '柱の描画
    Private Sub drawColumn(g As Drawing.Graphics, x1 As Integer, y1 As Integer, index As Integer)

        ' Half-size of the 12 by 12 canvas-coloured mask square, and also the offset of the name
        ' label to the lower right of the node.
        Dim dw As Integer = 6 '幅の調整   
        Dim sb As New SolidBrush(colorColumn)
        Dim sbc As New SolidBrush(colorCanvas)
        Dim pen As New Pen(colorColumn, 2)

        'マスク
        g.FillRectangle(sbc, xPos(x1) - dw, yPos(y1) - dw, 2 * dw, 2 * dw)

        '種類と方向
        Dim dir As Integer = listColumn(index).dati(0)
        ' The symbol depends only on dati(0); a value outside 0 to 5 draws no symbol, but the mask
        ' and the name are still drawn.
        Select Case dir
            ' H shape with its web along X: a 10 by 2 web and two 3 by 6 flanges at its left and
            ' right ends.
            Case 0, 4 'H YX
                g.FillRectangle(sb, xPos(x1) - 5, yPos(y1) - 1, 10, 2)
                g.FillRectangle(sb, xPos(x1) - 5, yPos(y1) - 3, 3, 6)
                g.FillRectangle(sb, xPos(x1) + 3, yPos(y1) - 3, 3, 6)

            ' The same H turned 90 degrees, with the web vertical and the flanges across its top
            ' and bottom ends.
            Case 1, 5 'H XY
                g.FillRectangle(sb, xPos(x1) - 1, yPos(y1) - 2, 2, 8)
                g.FillRectangle(sb, xPos(x1) - 3, yPos(y1) - 5, 6, 3)
                g.FillRectangle(sb, xPos(x1) - 3, yPos(y1) + 3, 6, 3)

            Case 2
                g.DrawRectangle(pen, xPos(x1) - 4, yPos(y1) - 4, 8, 8)

            Case 3
                g.DrawEllipse(pen, xPos(x1) - 4, yPos(y1) - 4, 8, 8)

        End Select

        '文字の描画
        Dim sbs As New SolidBrush(colorText)
        ' The label is drawn after the symbol, so text overlapping the mask stays visible.
        g.DrawString(listColumn(index).name, stdFont, sbs, xPos(x1) + dw, yPos(y1) + dw)
        sb.Dispose() : sbc.Dispose() : pen.Dispose() : sbs.Dispose()

    End Sub
    'ノードの描画
    Private Sub drawNode(g As Drawing.Graphics, xId As Integer, yId As Integer, Optional sel As Integer = 0)

        Dim px As Integer = xPos(xId)
        Dim py As Integer = yPos(yId)
        Dim R As Integer = 4 '円の半径
        Dim sb As SolidBrush
        ' Only sel = 1 gives a filled dot; every other value gives an outlined circle of the same
        ' 8 pixel box.
        If sel = 1 Then
            sb = New SolidBrush(colorNode)
            g.FillEllipse(sb, px - R, py - R, 2 * R, 2 * R)
            sb.Dispose()

        Else
            Dim pen As New Pen(colorNode, 2)
            g.DrawEllipse(pen, px - R, py - R, 2 * R, 2 * R)
            pen.Dispose()

        End If

    End Sub
    '大梁の描画
    Private Sub drawBeam(g As Drawing.Graphics, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, index As Integer)

        Dim px As Integer
        Dim py As Integer
        Dim x_len As Integer
        Dim y_len As Integer
        Dim dw As Integer = 2 '厚みの1/2
        Dim sb As New SolidBrush(colorBeam)
        Dim sbs As New SolidBrush(colorText)

        'x方向
        If y1 = y2 Then
            ' The fill starts at the smaller x index, so the beam draws the same whichever end is
            ' passed first.
            If x1 < x2 Then
                px = xPos(x1)
                x_len = xPos(x2) - xPos(x1)
            Else
                px = xPos(x2)
                x_len = xPos(x1) - xPos(x2)
            End If
            g.FillRectangle(sb, px, yPos(y1) - dw, x_len, 2 * dw)

            '文字の描画
            Dim ps As Point = posString(listBeam(index).name, px + x_len \ 2, yPos(y1), 0, 0)
            ' The label is centred on the beam's midpoint and lifted one font height plus 4
            ' pixels, which puts it above the bar.
            g.DrawString(listBeam(index).name, stdFont, sbs, ps.X, ps.Y - hFont - 4)

            'Y方向
        ElseIf x1 = x2 Then
            ' The rectangle starts at the larger y index and has height yPos(smaller) minus
            ' yPos(larger). The height is positive only when yPos falls as the index grows.
            If y1 < y2 Then
                py = yPos(y2)
                y_len = yPos(y1) - yPos(y2)
            Else
                py = yPos(y1)
                y_len = yPos(y2) - yPos(y1)
            End If
            g.FillRectangle(sb, xPos(x1) - dw, py, 2 * dw, y_len)

            '文字の描画
            Dim ps As Point = posString(listBeam(index).name, xPos(x1), py + y_len \ 2, 1, 0)
            ' Vertical beams get their labels turned 90 degrees, centred on the bar's midpoint.
            drawRotate90(g, listBeam(index).name, stdFont, sbs, ps.X, ps.Y)

        End If
        sb.Dispose() : sbs.Dispose()

    End Sub
    '片持ち梁の描画
    Private Sub drawCantiBeam(g As Drawing.Graphics, x1 As Integer, y1 As Integer, dir As Integer, index As Integer)

        ' dati(10) holds the cantilever length, and dividing by lenPix gives pixels. For example
        ' 2000 / 20 draws a 100 pixel bar.
        Dim len As Integer = CInt(listBeam(index).dati(10) / lenPix)
        Dim dw As Integer = 2 '厚みの1/2
        Dim px As Integer
        Dim py As Integer
        Dim wid As Integer
        Dim hei As Integer

        ' Cases 1 and 2 extend left and right from the node. Case 3 starts at the node's y and
        ' grows by len, while every other value ends at the node's y.
        Select Case dir
            Case 1 '左

                px = xPos(x1) - len
                py = yPos(y1) - dw
                wid = len
                hei = 2 * dw

            Case 2 '右
                px = xPos(x1)
                py = yPos(y1) - dw
                wid = len
                hei = 2 * dw

            Case 3 '上
                px = xPos(x1) - dw
                py = yPos(y1)
                wid = 2 * dw
                hei = len
            Case Else '下
                px = xPos(x1) - dw
                py = yPos(y1) - len
                wid = 2 * dw
                hei = len
        End Select

        Dim sb As New SolidBrush(colorBeam)
        Dim sbs As New SolidBrush(colorText)
        g.FillRectangle(sb, px, py, wid, hei)
        '文字の描画
        If dir < 3 Then
            ' Horizontal cantilevers (dir 1 or 2) get an upright label above the bar; the rest get
            ' a rotated label at mid-height.
            Dim ps As Point = posString(listBeam(index).name, px + wid \ 2, py, 0, 0)
            g.DrawString(listBeam(index).name, stdFont, sbs, ps.X, ps.Y - hFont - 4)
        Else
            Dim ps As Point = posString(listBeam(index).name, px, py + hei \ 2, 1, 0)
            drawRotate90(g, listBeam(index).name, stdFont, sbs, ps.X, ps.Y)
        End If
        sb.Dispose() : sbs.Dispose()

    End Sub

    '壁の描画
    Private Sub drawWall(g As Drawing.Graphics, x0 As Integer, y0 As Integer, xy As Integer, index As Integer)

        Dim sb As New SolidBrush(colorWall)
        Dim pen As New Pen(colorWall)
        ' Walls are shown as a dashed 1 pixel line in the wall colour, and their names use the
        ' same colour.
        pen.DashStyle = Drawing2D.DashStyle.Dash
        Dim xa As Integer
        Dim xb As Integer
        Dim ya As Integer
        Dim yb As Integer

        If xy = 0 Then  'X軸方向

            xa = xPos(x0)
            ' plan(x0, y0, 1) is the wall's span in X grid steps from x0, so the line runs to that
            ' grid line.
            xb = xPos(x0 + plan(x0, y0, 1))
            g.DrawLine(pen, xa, yPos(y0), xb, yPos(y0))

            '文字の描画
            Dim ps As Point = posString(listWall(index).name, (xa + xb) \ 2, yPos(y0), 0, 0)
            g.DrawString(listWall(index).name, stdFont, sb, ps.X, ps.Y + 4)

        Else
            'Y軸方向

            ya = yPos(y0)
            ' For Y walls the span is read from plan(x0, y0, 3) instead.
            yb = yPos(y0 + plan(x0, y0, 3))
            g.DrawLine(pen, xPos(x0), ya, xPos(x0), yb)

            '文字の描画
            Dim ps As Point = posString(listWall(index).name, xPos(x0), (ya + yb) \ 2, 1, 0)
            ' The rotated label is pushed 20 pixels right so it clears the dashed line.
            drawRotate90(g, listWall(index).name, stdFont, sb, ps.X + 20, ps.Y)

        End If
        sb.Dispose() : pen.Dispose()

    End Sub

    '床組の描画
    Private Sub drawSlab(g As Drawing.Graphics, x0 As Integer, y0 As Integer, index As Integer)

        ' Slab sets whose type is 7 are skipped here; drawCantiSlab draws them from its own
        ' arguments.
        If listSlabSet(index).dati(0) = 7 Then Exit Sub '片持ちスラブの場合処理なし
        Dim xa As Integer = xPos(x0)
        ' plan entries 7 and 8 give the framing's extent in X and Y grid steps. These set the four
        ' pixel edges passed to infoSlabPlan.
        Dim xb As Integer = xPos(x0 + plan(x0, y0, 7))
        Dim yb As Integer = yPos(y0 + plan(x0, y0, 8))
        Dim ya As Integer = yPos(y0)

        Dim nSlab As Integer = 0
        Dim nBeam As Integer = 0
        Dim mSlab(,) As Integer = Nothing
        Dim mBeam(,) As Integer = Nothing
        ' infoSlabPlan fills mSlab and mBeam with pixel rectangles in columns 0 to 3 and a list
        ' index in column 4. Rows run from 1 to nSlab and 1 to nBeam.
        infoSlabPlan(xa, yb, xb, ya, index, lenPix, mSlab, mBeam, nSlab, nBeam)

        ' A negative nSlab is the failure signal. The error names the X and Y grid lines, and the
        ' method returns before any brush is created.
        If nSlab < 0 Then
            Dim s As String = " ( " & shape.xname(x0) & " - " & shape.yname(y0) & " )"
            showError("データに問題があるため床組を描画できません" & s)
            Exit Sub
        End If

        Dim sb As New SolidBrush(colorArea)
        Dim sbs As New SolidBrush(colorText)

        'スラブ
        For i = 1 To nSlab
            ' Rows whose slab index is 0 or less get neither a fill nor a label.
            If mSlab(i, 4) > 0 Then
                g.FillRectangle(sb, mSlab(i, 0), mSlab(i, 1), mSlab(i, 2) - mSlab(i, 0), mSlab(i, 3) - mSlab(i, 1))
                '文字の描画
                Dim ps As Point = posString(listSlab(mSlab(i, 4)).name, (mSlab(i, 0) + mSlab(i, 2)) \ 2, (mSlab(i, 1) + mSlab(i, 3)) \ 2, 0, 0)
                g.DrawString(listSlab(mSlab(i, 4)).name, stdFont, sbs, ps.X, ps.Y - wFont)
            End If
        Next

        'スラブに沿う小梁
        If nBeam > 0 Then
            sb.Color = colorSubBeam
            For i = 1 To nBeam
                ' A sub-beam is horizontal when its two y values match, and it is then drawn as a
                ' 2 pixel strip centred on that y.
                If mBeam(i, 1) = mBeam(i, 3) Then '横方向

                    g.FillRectangle(sb, mBeam(i, 0), mBeam(i, 1) - 1, mBeam(i, 2) - mBeam(i, 0), 2)
                    '文字の描画
                    Dim ps As Point = posString(listSubBeam(mBeam(i, 4)).name, (mBeam(i, 0) + mBeam(i, 2)) \ 2, mBeam(i, 1), 0, 0)
                    g.DrawString(listSubBeam(mBeam(i, 4)).name, stdFont, sbs, ps.X, ps.Y - hFont - 4)

                Else '縦方向

                    ' Vertical sub-beams start at y value column 3, with height column 1 minus
                    ' column 3.
                    g.FillRectangle(sb, mBeam(i, 0) - 1, mBeam(i, 3), 2, mBeam(i, 1) - mBeam(i, 3))
                    '文字の描画
                    Dim ps As Point = posString(listSubBeam(mBeam(i, 4)).name, mBeam(i, 0), (mBeam(i, 1) + mBeam(i, 3)) \ 2, 1, 0)
                    drawRotate90(g, listSubBeam(mBeam(i, 4)).name, stdFont, sbs, ps.X, ps.Y)

                End If
            Next

        End If

        '床組名の描画
        If viewContents = 2 Then
            ' The framing name appears only when viewContents is 2. It is gray in colour mode 0
            ' and dark gray otherwise, at the framing's corner grid point.
            sbs.Color = If(colorMode = 0, Color.Gray, Color.DarkGray)
            g.DrawString(listSlabSet(index).name, stdFont, sbs, xPos(x0) + 8, yPos(y0) - hFont - 8)
        End If
        sb.Dispose() : sbs.Dispose()

    End Sub
    '片持ちスラブの描画
    Private Sub drawCantiSlab(g As Graphics, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, dir As Integer, idSlab As Integer, idBeam1 As Integer, idBeam2 As Integer)

        ' Length comes from the two edge cantilever beams' dati(10). An index of 0 or less counts
        ' as no beam.
        Dim len1 As Integer = If(idBeam1 > 0, listBeam(idBeam1).dati(10), 0)
        Dim len2 As Integer = If(idBeam2 > 0, listBeam(idBeam2).dati(10), 0)
        Dim len As Integer
        ' With both beams present the shorter one sets the slab's depth. For example 1500 and 1200
        ' at lenPix 10 give 120 pixels. With neither beam, len stays 0 and the fill has no width
        ' or height.
        If len1 > 0 And len2 > 0 Then
            len = Math.Min(len1, len2)
        ElseIf len1 > 0 Then
            len = len1
        Else
            len = len2
        End If
        len = CInt(len / lenPix)
        Dim px As Integer
        Dim py As Integer
        Dim wid As Integer
        Dim hei As Integer

        ' dir values 1 and 2 span y1 to y2 and extend sideways by len; 3 and 4 span x1 to x2 and
        ' extend vertically by len. Any other dir leaves the rectangle at zero size.
        Select Case dir
            Case 1 '左
                px = xPos(x1) - len
                py = yPos(y2)
                wid = len
                hei = yPos(y1) - yPos(y2)

            Case 2 '右
                px = xPos(x1)
                py = yPos(y2)
                wid = len
                hei = yPos(y1) - yPos(y2)

            Case 3 '上
                px = xPos(x1)
                py = yPos(y1)
                hei = len
                wid = xPos(x2) - xPos(x1)
            Case 4 '下
                px = xPos(x1)
                py = yPos(y1) - len
                hei = len
                wid = xPos(x2) - xPos(x1)
        End Select
        Dim sb As New SolidBrush(colorArea)
        Dim sbs As New SolidBrush(colorText)
        g.FillRectangle(sb, px, py, wid, hei)

        'スラブ名の描画
        Dim idSlabData As Integer = listSlabSet(idSlab).dati(9)
        ' The slab's data index is dati(9) of the slab set, and its name is centred in the filled
        ' area.
        Dim pc As Point = posString(listSlab(idSlabData).name, px + wid \ 2, py + hei \ 2, 0, 0)
        g.DrawString(listSlab(idSlabData).name, stdFont, sbs, pc.X, pc.Y - wFont)

        'スラブに沿う小梁の描画
        sb.Color = colorSubBeam
        ' dati(7) of the slab set selects the sub-beam drawn along the slab's free edge.
        Dim idSubBeam As Integer = listSlabSet(idSlab).dati(7)

        If dir <= 2 Then 'x軸方向
            ' For dir 2 the 2 pixel strip is moved to the far edge at px + len - 2; for dir 1 px
            ' is already the far left edge.
            If dir = 2 Then px += len - 2 '幅２の補正
            g.FillRectangle(sb, px, py, 2, hei)
            Dim ps As Point = posString(listSubBeam(idSubBeam).name, px, py + hei \ 2, 1, 0)
            ' For dir 2 the rotated label moves one font height plus 8 pixels further out, so it
            ' sits outside the edge.
            px = If(dir = 1, ps.X, ps.X + hFont + 8)
            drawRotate90(g, listSubBeam(idSubBeam).name, stdFont, sbs, px, ps.Y)
        Else 'y軸方向
            ' For dir 3 the strip moves to the edge len pixels from y1; for dir 4 py already lies
            ' on that edge.
            If dir = 3 Then py += len - 2 '幅２の補正
            g.FillRectangle(sb, px, py, wid, 2)
            Dim ps As Point = posString(listSubBeam(idSubBeam).name, px + wid \ 2, py, 0, 0)

            ' The label goes 4 pixels below the strip for dir 3 and one font height plus 4 above
            ' it for dir 4.
            py = If(dir = 3, ps.Y + 4, ps.Y - hFont - 4)
            g.DrawString(listSubBeam(idSubBeam).name, stdFont, sbs, ps.X, py)

        End If

        '床組名の描画
        If viewContents = 2 Then
            sbs.Color = If(colorMode = 0, Color.Gray, Color.DarkGray)
            ' The slab set name sits 8 pixels inside the corner nearest the supporting grid line,
            ' chosen by dir.
            Select Case dir
                Case 1
                    g.DrawString(listSlabSet(idSlab).name, stdFont, sbs, xPos(x1) - wid + 8, yPos(y2) + 8)
                Case 2
                    g.DrawString(listSlabSet(idSlab).name, stdFont, sbs, xPos(x1) + 8, yPos(y2) + 8)
                Case 3
                    g.DrawString(listSlabSet(idSlab).name, stdFont, sbs, xPos(x1) + 8, yPos(y1) + hei - hFont - 8)
                Case 4
                    g.DrawString(listSlabSet(idSlab).name, stdFont, sbs, xPos(x1) + 8, yPos(y1) - hFont - 8)
            End Select
        End If
        sb.Dispose() : sbs.Dispose()

    End Sub

    '床荷重の描画
    Private Sub drawUserLoad(g As Drawing.Graphics, x0 As Integer, y0 As Integer, xy As Integer, index As Integer)

        ' The plan entry at 2 * xy + 1 is entry 1 for X loads and 3 for Y loads. These are the
        ' same span entries drawWall uses.
        Dim nspan As Integer = plan(x0, y0, 2 * xy + 1)
        Dim xa As Integer = xPos(x0)
        Dim ya As Integer = yPos(y0)

        'データ配列の作成
        Dim val(4) As Integer
        For i = 0 To 4
            ' Parameters are scaled by 1000 and rounded, then divided by lenPix where they become
            ' pixels. For example 1.5 becomes 1500, which is 75 pixels at lenPix 20.
            val(i) = CInt(1000 * listUserLoad(index).param(i))
        Next

        Dim pts(3) As Point
        Dim yTmp As Integer
        Dim xTmp As Integer
        Dim xb As Integer
        Dim yb As Integer
        ' The load shapes are inset 4 pixels from the member line and, for types 2 to 5, from both
        ' span ends.
        Dim len As Integer = 4
        Dim pen As New Pen(Color.FromArgb(91, 170, 255), 2)
        Dim sb As New SolidBrush(Color.FromArgb(91, 170, 255))
        ' This semi-transparent fill, with alpha 48, keeps the members beneath visible.
        Dim sbl As New SolidBrush(Color.FromArgb(48, 127, 201, 255))
        Dim p1 As Integer
        Dim p2 As Integer

        '荷重の描画
        Select Case listUserLoad(index).type

            Case 1 '集中荷重
                ' val(2) and val(3) are the magnitudes of the two point loads. Since they are
                ' integers, the test means non-zero. The loads sit at val(0) and val(0) + val(1)
                ' from the start.
                If Math.Abs(val(2)) > 0.01 Then
                    If xy = 0 Then
                        drawArrow(g, xa + CInt(val(0) / lenPix), ya - 2, -4, pen, sb, "", 0.0)
                    Else
                        drawArrow(g, xa - 2, ya - CInt(val(0) / lenPix), -1, pen, sb, "", 0.0)
                    End If
                End If
                If Math.Abs(val(3)) > 0.01 Then
                    If xy = 0 Then
                        drawArrow(g, xa + CInt((val(0) + val(1)) / lenPix), ya - 2, -4, pen, sb, "", 0.0)
                    Else
                        drawArrow(g, xa - 2, ya - CInt((val(0) + val(1)) / lenPix), -1, pen, sb, "", 0.0)
                    End If
                End If

            Case 2 '等分布
                ' A uniform load is a band of height val(0) / lenPix along the whole inset span.
                p1 = CInt(val(0) / lenPix)
                If xy = 0 Then 'X方向
                    xb = xa + len
                    yTmp = ya - len
                    xTmp = xPos(x0 + nspan) - len
                    pts(0).X = xb : pts(0).Y = yTmp
                    pts(1).X = xTmp : pts(1).Y = yTmp
                    pts(2).X = xTmp : pts(2).Y = yTmp - p1
                    pts(3).X = xb : pts(3).Y = yTmp - p1
                Else 'Y方向
                    xTmp = xa - len
                    yTmp = ya - len
                    yb = yPos(y0 + nspan) + len
                    pts(0).X = xTmp : pts(0).Y = yTmp
                    pts(1).X = xTmp : pts(1).Y = yb
                    pts(2).X = xTmp - p1 : pts(2).Y = yb
                    pts(3).X = xTmp - p1 : pts(3).Y = yTmp
                End If
                g.FillPolygon(sbl, pts)

            Case 3 '台形
                ' A trapezoid rises from p1 at the start to p2 at the far end.
                p1 = CInt(val(0) / lenPix)
                p2 = CInt(val(1) / lenPix)
                If xy = 0 Then 'X方向
                    xb = xa + len
                    yTmp = ya - len
                    xTmp = xPos(x0 + nspan) - len
                    pts(0).X = xb : pts(0).Y = yTmp
                    pts(1).X = xTmp : pts(1).Y = yTmp
                    pts(2).X = xTmp : pts(2).Y = yTmp - p2
                    pts(3).X = xb : pts(3).Y = yTmp - p1
                Else 'Y方向
                    xTmp = xa - len
                    yTmp = ya - len
                    yb = yPos(y0 + nspan) + len
                    pts(0).X = xTmp : pts(0).Y = yTmp
                    pts(1).X = xTmp : pts(1).Y = yb
                    pts(2).X = xTmp - p2 : pts(2).Y = yb
                    pts(3).X = xTmp - p1 : pts(3).Y = yTmp
                End If
                g.FillPolygon(sbl, pts)

            Case 4 '三角
                ' The top corners are moved inward by p1 as well as up by p1, which gives sloping
                ' sides at 45 degrees.
                p1 = CInt(val(0) / lenPix)
                If xy = 0 Then 'X方向
                    xb = xa + len
                    yTmp = ya - len
                    xTmp = xPos(x0 + nspan) - len
                    pts(0).X = xb : pts(0).Y = yTmp
                    pts(1).X = xTmp : pts(1).Y = yTmp
                    pts(2).X = xTmp - p1 : pts(2).Y = yTmp - p1
                    pts(3).X = xb + p1 : pts(3).Y = yTmp - p1
                Else 'Y方向
                    xTmp = xa - len
                    yTmp = ya - len
                    yb = yPos(y0 + nspan) + len
                    pts(0).X = xTmp : pts(0).Y = yTmp
                    pts(1).X = xTmp : pts(1).Y = yb
                    pts(2).X = xTmp - p1 : pts(2).Y = yb + p1
                    pts(3).X = xTmp - p1 : pts(3).Y = yTmp - p1
                End If
                g.FillPolygon(sbl, pts)

            Case 5 '二等辺三角
                p1 = CInt(val(0) / lenPix)
                p2 = CInt(val(1) / lenPix)
                ' This shape needs three corners, so pts is reallocated to three points: the two
                ' span ends and an apex p1 along the span at height p2.
                ReDim pts(2)
                If xy = 0 Then 'X方向
                    xb = xa + len
                    yTmp = ya - len
                    xTmp = xPos(x0 + nspan) - len
                    pts(0).X = xb : pts(0).Y = yTmp
                    pts(1).X = xTmp : pts(1).Y = yTmp
                    pts(2).X = xb + p1 : pts(2).Y = yTmp - p2
                Else 'Y方向
                    xTmp = xa - len
                    yTmp = ya - len
                    yb = yPos(y0 + nspan) + len
                    pts(0).X = xTmp : pts(0).Y = yTmp
                    pts(1).X = xTmp : pts(1).Y = yb
                    pts(2).X = xTmp - p2 : pts(2).Y = yTmp - p1
                End If
                g.FillPolygon(sbl, pts)

            Case 6 '単純梁
                ' Here p1 is the start offset and p2 the loaded length along the member, while L1
                ' and L2 are the heights at its two ends. Unlike the other cases, this shape is
                ' not fitted to the span.
                p1 = CInt(val(0) / lenPix)
                p2 = CInt(val(1) / lenPix)
                Dim L1 As Integer = CInt(val(2) / lenPix)
                Dim L2 As Integer = CInt(val(3) / lenPix)
                If xy = 0 Then 'X方向
                    xb = xa + p1
                    yTmp = ya - len
                    pts(0).X = xb : pts(0).Y = yTmp
                    pts(1).X = xb + p2 : pts(1).Y = yTmp
                    pts(2).X = xb + p2 : pts(2).Y = yTmp - L2
                    pts(3).X = xb : pts(3).Y = yTmp - L1
                Else 'Y方向
                    xTmp = xa - len
                    yTmp = ya - p1
                    pts(0).X = xTmp : pts(0).Y = yTmp
                    pts(1).X = xTmp : pts(1).Y = yTmp - p2
                    pts(2).X = xTmp - L2 : pts(2).Y = yTmp - p2
                    pts(3).X = xTmp - L1 : pts(3).Y = yTmp
                End If
                g.FillPolygon(sbl, pts)

        End Select

        '文字の表示
        If xy = 0 Then
            ' The name is centred on the span's midpoint and drawn in the opaque load colour, 4
            ' pixels below the line for X loads.
            xa = (xa + xPos(x0 + nspan)) \ 2
            Dim ps As Point = posString(listUserLoad(index).name, xa, ya, 0, 0)
            g.DrawString(listUserLoad(index).name, stdFont, sb, ps.X, ps.Y + 4)
        Else
            ya = (ya + yPos(y0 + nspan)) \ 2
            Dim ps As Point = posString(listUserLoad(index).name, xa, ya, 1, 0)
            ' For Y loads the label is drawn rotated and 20 pixels to the right, which matches how
            ' wall labels are placed.
            drawRotate90(g, listUserLoad(index).name, stdFont, sb, ps.X + 20, ps.Y)
        End If
        pen.Dispose() : sb.Dispose() : sbl.Dispose()
    End Sub


#End Region

End Class
