' Draws the frame elevation for one grid line onto a Graphics surface. initDrawFrame first builds
' pixel positions for the grid lines and levels of the selected frame. It then draws, in this
' order, the dotted grid, the axes with their labels, spans and story heights, the walls, beams,
' cantilevers, columns and supports, and last the result overlay that curResult selects. Later
' layers paint over earlier ones. Each helper reads the shared frame array, indexed by grid
' position, level and attribute slot, and looks up member data in listBeam, listColumn and
' listWall. Model lengths become pixels by dividing by lenPix.
Option Explicit On

Imports System.Drawing.Drawing2D

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "描画 - 軸組図"

    '============================================================================================================
    '軸組図を描く
    '============================================================================================================
    Private Sub initDrawFrame(ByVal g As Graphics)
        ' Nothing is drawn when isEmpty() reports an empty model.
        If isEmpty() Then Exit Sub
        Dim n2, zbp As Integer
        ' The fixed sizes allow at most 12 horizontal grid positions and 7 levels.
        Dim hPos(11) As Integer
        Dim vPos(6) As Integer
        Dim dirLC As Integer
        '座標の準備
        If curFrame < shape.ynum Then
            ' Frame numbers below shape.ynum run along the X grid (dirLC 0). Higher numbers run
            ' along the Y grid (dirLC 1). The choice of dirLC later decides which name and span
            ' lists label the axis.
            dirLC = 0
            n2 = shape.xnum - 1
            For i As Integer = 0 To n2
                hPos(i) = xPos(i)
            Next
        Else
            dirLC = 1
            n2 = shape.ynum - 1
            For i As Integer = 0 To n2
                hPos(i) = yPos(i)
            Next
        End If
        For k As Integer = 0 To shape.znum2 - 1
            If curResult = 0 Then
                vPos(k) = zPos(k)
            Else
                ' In result views each level line moves down by half of stdBeam for that level, in
                ' pixels. For example, 600 with lenPix 10 moves it 30 px, because screen y grows
                ' downward.
                vPos(k) = zPos(k) + CInt(0.5 * infoFrame(curFrame).stdBeam(k) / lenPix)
            End If
        Next k
        '座標線を描く
        Dim pn As New Pen(Color.LightGray)
        pn.DashStyle = DashStyle.Dot
        ' The horizontal axis sits 16 px above the canvas bottom and the vertical axis 16 px from
        ' the left edge.
        Dim y0 As Integer = picCanvas.Height - 16
        Dim x0 As Integer = 16
        For i As Integer = 0 To n2
            g.DrawLine(pn, hPos(i), 0, hPos(i), y0)
        Next i
        For k As Integer = 0 To shape.znum2 - 1
            g.DrawLine(pn, x0, vPos(k), picCanvas.Width, vPos(k))
        Next k
        ' The same pen is switched to solid so it can be reused for the axis lines.
        pn.DashStyle = DashStyle.Solid
        '座標軸を描く
        Dim sn As New SolidBrush(Color.LightGray)
        Dim sb As New SolidBrush(colorText)
        ' Each pass draws one segment and the dot at its start. The last grid point gets its dot
        ' after the loop because the loop stops one short.
        For i As Integer = 0 To n2 - 1
            g.DrawLine(pn, hPos(i), y0, hPos(i + 1), y0)
            g.FillEllipse(sn, hPos(i) - 2, y0 - 2, 4, 4)
        Next i
        g.FillEllipse(sn, hPos(n2) - 2, y0 - 2, 4, 4)
        ' The vertical axis follows the same pattern, with the top level's dot added after the
        ' loop.
        For k As Integer = 0 To shape.znum2 - 2
            g.DrawLine(pn, x0, vPos(k), x0, vPos(k + 1))
            g.FillEllipse(sn, x0 - 2, vPos(k) - 2, 4, 4)
        Next
        g.FillEllipse(sn, x0 - 2, vPos(shape.znum2 - 1) - 2, 4, 4)
        '通り名と層名を描く
        For i As Integer = 0 To n2
            Dim strname As String = If(dirLC = 0, shape.xname(i), shape.yname(i))
            ' Grid names sit just above the horizontal axis, shifted left by one font width so
            ' they centre roughly on the line.
            g.DrawString(strname, stdFont, sb, hPos(i) - wFont, y0 - hFont - 4)
        Next i
        For k As Integer = 0 To shape.znum2 - 1
            g.DrawString(shape.zname2(k), stdFont, sb, x0 + 4, vPos(k) - wFont)
        Next k
        'スパンを描く
        Dim xt As Integer
        sb.Color = Color.Gray
        For i As Integer = 0 To n2 - 1
            ' The Integer assignment rounds the midpoint. For example, (100+251)/2 = 175.5 becomes
            ' 176, and a .5 result rounds to the even integer.
            xt = (hPos(i) + hPos(i + 1)) / 2
            Dim strlen As String = If(dirLC = 0, shape.xlen(i), shape.ylen(i))
            g.DrawString(strlen, stdFont, sb, xt - hFont, y0 + 4)
        Next
        '層の高さを描く
        Dim yt As Integer
        For k As Integer = 0 To shape.znum2 - 2
            ' zPos is used rather than vPos, so height labels do not follow the result shift. The
            ' input view shows shape.zlen2, and the result views show infoFrame heights.
            yt = CInt((zPos(k) + zPos(k + 1)) / 2) + hFont
            Dim strlen As String = If(curResult = 0, CStr(shape.zlen2(k)), CStr(infoFrame(curFrame).height(k)))
            drawRotate90(g, strlen, stdFont, sb, x0, yt)
        Next k

        '壁を描く
        For i As Integer = 0 To n2 - 1
            For k As Integer = 0 To shape.znum2 - 2
                ' Slot 15 holds a wall index. Slot 16 gives how many grid spans the wall covers,
                ' and slot 17 how many levels, so the wall runs from level k to k+slot17.
                If frame(i, k, 15) > 0 Then
                    zbp = k + frame(i, k, 17)
                    drawWallFrame(g, hPos, vPos, i, i + frame(i, k, 16), k, zbp)
                End If
            Next k
        Next i
        '梁を描く
        For i As Integer = 0 To n2 - 1
            For k As Integer = 0 To shape.znum2 - 1
                ' A beam is drawn only when both its index (slot 0) and its span count (slot 1)
                ' are positive. And evaluates both sides.
                If frame(i, k, 0) > 0 And frame(i, k, 1) > 0 Then
                    drawBeamFrame(g, hPos, vPos, i, k)
                End If
            Next k
        Next i
        '片持梁を描く
        For i As Integer = 0 To n2
            For k As Integer = 0 To shape.znum2 - 1
                If frame(i, k, 19) > 0 Then drawCantiBeamFrame(g, hPos, vPos, i, k, 0, frame(i, k, 19))
                If frame(i, k, 20) > 0 Then drawCantiBeamFrame(g, hPos, vPos, i, k, 1, frame(i, k, 20))
            Next k
        Next i
        '柱を描く
        Dim rgd As Integer = 0
        ' The base extension is set only when results exist, a result view is active, dati(15)>0
        ' and dati(17)=0. Its length is half of stdBeam(0) in pixels, for example 0.5*800/10 = 40
        ' px.
        If calcDone > 0 And curResult <> 0 And shape.dati(15) > 0 And shape.dati(17) = 0 Then rgd = 0.5 * infoFrame(curFrame).stdBeam(0) / lenPix 'RGD
        For i As Integer = 0 To n2
            For k As Integer = 0 To shape.znum2 - 2
                ' Slot 4 is the column index and slot 5 the number of levels it spans.
                If frame(i, k, 4) > 0 And frame(i, k, 5) > 0 Then
                    drawColumnFrame(g, hPos, vPos, i, k, rgd)
                End If
            Next
        Next i
        '支点を描く
        For i As Integer = 0 To n2
            ' Support symbols sit on the lowest level line, and their type comes from slot 8 at
            ' level 0.
            drawSup(g, hPos(i), vPos(0), frame(i, 0, 8))
        Next i
        '計算結果を描く
        If curResult > 0 And calcDone > 0 Then
            Select Case curResult
                Case 1  '荷重項
                    If curLoad1 > -1 Then
                        drawFrameResult(g, hPos, vPos)
                    End If
                Case 2  '節点重量
                    drawFrameLoad(g, hPos, vPos)
                Case 3  '応力図
                    If curLoad3 > -1 Then
                        drawFrameResult(g, hPos, vPos)
                    End If
                Case 4  '節点変位
                    If curLoad4 > -1 Then
                        drawFrameDisp(g, hPos(0), vPos(0))
                    End If
                Case 5  '検定比
                    If curLoad5 > -1 Then
                        drawFrameResult(g, hPos, vPos)
                    End If
            End Select
        End If
        ' The pen and brushes created in this method are released here.
        pn.Dispose() : sn.Dispose() : sb.Dispose()
    End Sub


#End Region

    ''' <summary>
    ''' Draws the beam that starts at grid n1 on level nz and ends slot 1 spans to the right. The
    ''' shape comes from listBeam(...).dati(1): level, sloped, gable or truss.
    ''' </summary>
    Private Sub drawBeamFrame(ByVal g As Graphics, ByVal hPos() As Integer, ByVal vPos() As Integer, ByVal n1 As Integer, ByVal nz As Integer)
        Dim n2 As Integer = n1 + frame(n1, nz, 1)
        Dim x1 As Integer = hPos(n1)
        Dim x2 As Integer = hPos(n2)
        Dim y1 As Integer = vPos(nz)
        Dim y2 As Integer = vPos(nz)
        ' On the top level each end is raised by its own slot 18 value. The two ends can therefore
        ' differ, which gives a sloped or stepped roof line that sloped beams follow.
        If nz = shape.znum2 - 1 Then
            y1 = y1 - CInt(frame(n1, nz, 18) / lenPix)
            y2 = y2 - CInt(frame(n2, nz, 18) / lenPix)
        End If
        Dim i As Integer = frame(n1, nz, 0)
        Select Case listBeam(i).dati(1)
            Case 0  '水平梁
                Dim dy As Integer = 1
                Dim sb As New SolidBrush(colorBeam)
                g.FillRectangle(sb, x1, y1 - dy, x2 - x1, 2 * dy)
                ' Slots 11 and 12 flag a pin at the start or end, drawn 3 px inside the beam end.
                If frame(n1, nz, 11) = 1 Then drawPin(g, x1 + 3, y1, 1)
                If frame(n1, nz, 12) = 1 Then drawPin(g, x2 - 3, y2, 1)
                '方杖
                If listBeam(i).dati(3) > 0 Then
                    Dim pn As New Pen(colorBeam, 1.0!)
                    Dim xd As Integer = listBeam(i).dati(4) / lenPix
                    Dim yd As Integer = listBeam(i).dati(5) / lenPix
                    g.DrawLine(pn, x1, y1 + yd, x1 + xd, y1)
                    g.DrawLine(pn, x2 - xd, y2, x2, y2 + yd)
                End If
                ' Member names appear only in the input view (curResult 0), positioned by
                ' posString.
                If curResult = 0 Then
                    Dim p As Point = posString(listBeam(i).name, (x1 + x2) \ 2, y1, 0, 0)
                    Dim sb1 As New SolidBrush(colorText)
                    g.DrawString(listBeam(i).name, stdFont, sb1, p.X, p.Y - hFont - 4)
                End If
            Case 1  '傾斜梁
                Dim pn As New Pen(colorBeam, 2)
                Dim sb As New SolidBrush(colorText)
                g.DrawLine(pn, x1, y1, x2, y2)
                If curResult = 0 Then
                    Dim p As Point = posString(listBeam(i).name, (x1 + x2) \ 2, (y1 + y2) \ 2, 0, 0)
                    g.DrawString(listBeam(i).name, stdFont, sb, p.X, p.Y - hFont - 4)
                End If
            Case 2  '山形梁
                ' The gable apex is at the horizontal midpoint, raised by dati(8) above the start
                ' height.
                Dim x3 As Integer = (x1 + x2) \ 2
                Dim y3 As Integer = y1 - CInt(listBeam(i).dati(8) / lenPix)
                Dim pn As New Pen(colorBeam, 2)
                g.DrawLine(pn, x1, y1, x3, y3)
                g.DrawLine(pn, x3, y3, x2, y2)
                'タイバー
                If listBeam(i).dati(3) > 0 Then
                    Dim pn3 As New Pen(colorBeam, 1)
                    ' With dati(9)=0 the tie runs straight between the beam ends. Otherwise it is
                    ' horizontal at dati(9) above y1, and posOnLine3 gives its end points on each
                    ' rafter.
                    If listBeam(i).dati(9) = 0 Then  'タイバーの高さ指定なし
                        g.DrawLine(pn3, x1, y1, x2, y2)
                    Else  'タイバーの高さ指定あり
                        Dim yi As Integer = y1 - CInt(listBeam(i).dati(9) / lenPix)
                        Dim xi1 As Integer = posOnLine3(x1, y1, x3, y3, yi)
                        Dim xi2 As Integer = posOnLine3(x3, y3, x2, y2, yi)
                        g.DrawLine(pn3, xi1, yi, xi2, yi)
                    End If
                End If
                If curResult = 0 Then
                    Dim sb As New SolidBrush(colorText)
                    Dim p As Point = posString(listBeam(i).name, (x3 + x1) \ 2, (y3 + y1) \ 2, 0, 0)
                    g.DrawString(listBeam(i).name, stdFont, sb, p.X - wFont, p.Y - hFont - 4)
                End If
            Case 4  'トラス梁
                Dim n As Integer = 1
                Dim sb1 As New SolidBrush(colorBeam)
                ' dati(11) values 0 and 1 give a parallel-chord truss whose two types mirror the
                ' diagonals, with the lower chord dati(12) below. Larger values give the
                ' triangular truss in the Else branch. dati(13) is the panel count.
                If listBeam(i).dati(11) < 2 Then
                    Dim yn As Integer = y1 + CInt(listBeam(i).dati(12) / lenPix)    '下弦のy座標
                    g.FillRectangle(sb1, x1, y1 - n, x2 - x1, 2 * n)
                    g.FillRectangle(sb1, x1, yn - n, x2 - x1, 2 * n)
                    Dim pn As New Pen(colorBeam, 1)
                    ' The panel width is a Single so panels do not drift. For example, (500-100)/8
                    ' gives 50 px each.
                    Dim xd As Single = (x2 - x1) / listBeam(i).dati(13)
                    Dim x0 As Single = x1
                    For j As Integer = 0 To listBeam(i).dati(13) - 1
                        g.DrawLine(pn, x0, yn, x0, y1)
                        Dim x0_Next As Single = x0 + xd
                        ' Diagonals flip direction at the middle panel. With 8 panels, panels 0 to
                        ' 3 use one direction and panels 4 to 7 the mirror image.
                        If j < listBeam(i).dati(13) \ 2 Then
                            If listBeam(i).dati(11) = 0 Then
                                g.DrawLine(pn, x0, y1, x0_Next, yn)
                            Else
                                g.DrawLine(pn, x0, yn, x0_Next, y1)
                            End If
                        Else
                            If listBeam(i).dati(11) = 0 Then
                                g.DrawLine(pn, x0, yn, x0_Next, y1)
                            Else
                                g.DrawLine(pn, x0, y1, x0_Next, yn)
                            End If
                        End If
                        x0 = x0_Next
                    Next j
                    ' The loop draws only the left vertical of each panel, so the closing vertical
                    ' at x2 is added here.
                    g.DrawLine(pn, x2, yn, x2, y1)
                    If curResult = 0 Then
                        Dim p As Point = posString(listBeam(i).name, (x1 + x2) \ 2, y1, 0, 0)
                        Dim sb2 As New SolidBrush(colorText)
                        g.DrawString(listBeam(i).name, stdFont, sb2, p.X, p.Y - hFont - 4)
                    End If
                Else
                    ' This is the triangular truss: two rafters meet at an apex raised dati(12)
                    ' above the bottom chord at y1.
                    Dim x3 As Integer = (x1 + x2) \ 2
                    Dim y3 As Integer = y1 - CInt(listBeam(i).dati(12) / lenPix)
                    Dim pn2 As New Pen(colorBeam, 2)
                    g.DrawLine(pn2, x1, y1, x3, y3)
                    g.DrawLine(pn2, x3, y3, x2, y2)
                    g.FillRectangle(sb1, x1, y1 - n, x2 - x1, 2 * n)
                    Dim pn1 As New Pen(colorBeam, 1)
                    Dim xd As Single = (x2 - x1) / listBeam(i).dati(13)  'x方向の間隔
                    Dim x0 As Single = 0  'x方向の累積幅
                    ' slope is the rise per pixel of the left rafter. The right half reuses it
                    ' from the apex downward, which assumes the apex is centred.
                    Dim slope As Single = (y1 - y3) / (x3 - x1)      'y方向の勾配
                    For j As Integer = 1 To listBeam(i).dati(13) - 1
                        ' At the middle panel point a king post joins chord and apex, and x0
                        ' resets so the right half measures from x3. With 6 panels, j=1,2 are
                        ' left, j=3 is the post, and j=4,5 are right.
                        If j = listBeam(i).dati(13) \ 2 Then
                            g.DrawLine(pn1, x3, y1, x3, y3)
                            x0 = 0
                        ElseIf j < listBeam(i).dati(13) \ 2 Then
                            x0 = x0 + xd
                            Dim y0 As Single = y1 - slope * x0
                            g.DrawLine(pn1, x1 + x0, y1, x1 + x0, y0)
                            ' Each diagonal runs from the top of the current vertical down to the
                            ' bottom chord one panel width toward the nearest support. It goes
                            ' rightward here and leftward (x3+x0-xd) in the right half.
                            g.DrawLine(pn1, x1 + x0, y0, x1 + x0 + xd, y1)
                        Else
                            x0 = x0 + xd
                            Dim y0 As Single = y3 + slope * x0
                            g.DrawLine(pn1, x3 + x0, y1, x3 + x0, y0)
                            g.DrawLine(pn1, x3 + x0, y0, x3 + x0 - xd, y1)
                        End If
                    Next j
                    If curResult = 0 Then
                        Dim sb2 As New SolidBrush(colorText)
                        Dim p As Point = posString(listBeam(i).name, (x3 + x1) \ 2, (y3 + y1) \ 2, 0, 0)
                        g.DrawString(listBeam(i).name, stdFont, sb2, p.X - wFont, p.Y - hFont - 4)
                    End If
                End If
            ' Cantilever beams draw nothing here. initDrawFrame draws them through
            ' drawCantiBeamFrame from slots 19 and 20.
            Case 3  '片持梁
        End Select
    End Sub

    Private Sub drawCantiBeamFrame(ByVal g As Graphics, ByVal hPos() As Integer, ByVal vPos() As Integer, ByVal n1 As Integer, ByVal nz As Integer, ByVal dir As Integer, ByVal index As Integer)
        Dim x2 As Integer
        Dim x1 As Integer
        Dim y1 As Integer = vPos(nz)
        ' dir 0 extends the cantilever left of the grid line and any other value extends it right,
        ' over dati(10) in pixels.
        If dir = 0 Then     '通りの左側へ出す
            x2 = hPos(n1)
            x1 = x2 - CInt(listBeam(index).dati(10) / lenPix)
        Else
            x1 = hPos(n1)
            x2 = x1 + CInt(listBeam(index).dati(10) / lenPix)
        End If
        Dim d As Integer = 1
        Dim sb As New SolidBrush(colorBeam)
        g.FillRectangle(sb, x1, y1 - d, x2 - x1, 2 * d)
        If curResult = 0 Then
            Dim sb1 As New SolidBrush(colorText)
            Dim p As Point = posString(listBeam(index).name, (x1 + x2) \ 2, y1, 0, 0)
            g.DrawString(listBeam(index).name, stdFont, sb1, p.X, p.Y - hFont - 4)
        End If
    End Sub

    Private Sub drawColumnFrame(ByVal g As Graphics, ByVal hPos() As Integer, ByVal vPos() As Integer, ByVal n1 As Integer, ByVal k1 As Integer, Optional ByVal rgd As Integer = 0)
        ' The column runs from level k1 up to k1 plus slot 5. Its top is raised by slot 18 on the
        ' top level, matching the beam ends there.
        Dim k2 As Integer = k1 + frame(n1, k1, 5)
        Dim x0 As Integer = hPos(n1)
        Dim y1 As Integer = vPos(k1)
        Dim y2 As Integer = vPos(k2)
        If k2 = shape.znum2 - 1 Then y2 = y2 - CInt(frame(n1, k2, 18) / lenPix)
        Dim d As Integer = 1
        Dim sb As New SolidBrush(colorBeam)
        Dim i As Integer = frame(n1, k1, 4)
        ' The y values grow downward, so y1 (lower level) exceeds y2 and y1-y2 is a positive
        ' height.
        g.FillRectangle(sb, x0 - d, y2, 2 * d, y1 - y2)
        Dim y1_Rgd As Integer = y1
        ' The base extension is drawn only under first-level columns, in the support colour, and
        ' it moves the bottom pin down to its lower end.
        If k1 = 0 And rgd > 0 Then   '基礎梁を描く
            y1_Rgd = y1 - rgd
            sb.Color = colorSup
            g.FillRectangle(sb, x0 - d, y1_Rgd, 2 * d, y1 - y1_Rgd)
        End If
        ' Slots 13 and 14 carry the pin type for the bottom and top ends. Type 2 adds a filled
        ' centre in drawPin.
        If frame(n1, k1, 13) > 0 Then drawPin(g, x0, y1_Rgd - 3, frame(n1, k1, 13))
        If frame(n1, k1, 14) > 0 Then drawPin(g, x0, y2 + 3, frame(n1, k1, 14))
        If curResult = 0 Then
            Dim sb1 As New SolidBrush(colorText)
            Dim p As Point = posString(listColumn(i).name, x0, (y1 + y2) \ 2, 1, 0)
            g.DrawString(listColumn(i).name, stdFont, sb1, p.X + 4, p.Y - hFont - 4)
        End If
    End Sub

    Private Sub drawSup(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal sup As Integer)
        ' Type 1 draws a triangle outline and type 2 a hatched block with a top line. Any other
        ' value draws nothing.
        If sup = 1 Then
            Dim p(2) As Point
            p(0).X = x : p(0).Y = y + 2
            p(1).X = x - 4 : p(1).Y = y + 8
            p(2).X = x + 4 : p(2).Y = y + 8
            Dim pn As New Pen(colorSup, 2.0!)
            g.DrawPolygon(pn, p)
        ElseIf sup = 2 Then
            Dim y1 As Integer = y + 2
            Dim xb As New HatchBrush(HatchStyle.NarrowVertical, colorSup, colorCanvas)
            g.FillRectangle(xb, x - 8, y1, 16, 8)
            Dim pn As New Pen(colorSup, 2.0!)
            g.DrawLine(pn, x - 8, y1, x + 8, y1)
        End If
    End Sub

    Private Sub drawPin(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal pin As Integer)
        Dim d As Single = 3
        Dim sb As New SolidBrush(colorCanvas)
        ' The circle is filled with the canvas colour first so it hides the member beneath it,
        ' then outlined.
        g.FillEllipse(sb, x - d, y - d, 2 * d, 2 * d)
        Dim pn As New Pen(colorBeam)
        g.DrawEllipse(pn, x - d, y - d, 2 * d, 2 * d)
        If pin = 2 Then
            d = 1.5
            Dim sb1 As New SolidBrush(colorBeam)
            g.FillEllipse(sb1, x - d, y - d, 2 * d, 2 * d)
        End If
    End Sub

    Private Sub drawArrow(ByVal g As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal dir As Integer, ByVal sp As Pen, ByVal sb As SolidBrush, Optional ByVal str As String = "", Optional ByVal rad As Double = 0)
        Dim r As Integer = 20                            'radius
        Dim x0, y0, x2, y2 As Integer               '座標
        ' The sign selects whether the arrow starts 2 px from the point and points away (positive)
        ' or ends 2 px from it (negative). ±4 point down, ±3 up, ±2 left and ±1 right, each 20 px
        ' long.
        Select Case dir
            Case -4, 4
                If dir > 0 Then
                    y0 = y1 + 2
                    y2 = y0 + r
                Else
                    y2 = y1 - 2
                    y0 = y2 - r
                End If
                x0 = x1
                x2 = x1
                Dim ps As Point = posString(str, x2, y2, 0, 0)
                g.DrawString(str, stdFont, sb, ps.X, ps.Y + 4)
            Case -3, 3
                If dir > 0 Then
                    y0 = y1 - 2
                    y2 = y0 - r
                Else
                    y2 = y1 + 2
                    y0 = y2 + r
                End If
                x0 = x1
                x2 = x1
                Dim ps As Point = posString(str, x2, y2, 0, 0)
                g.DrawString(str, stdFont, sb, ps.X, ps.Y - hFont - 4)
            Case -2, 2
                If dir > 0 Then
                    x0 = x1 - 2
                    x2 = x0 - r
                Else
                    x2 = x1 + 2
                    x0 = x2 + r
                End If
                y0 = y1
                y2 = y1
                Dim ps As Point = posString(str, x2 - 2, y2, 0, 2)
                g.DrawString(str, stdFont, sb, ps.X - 2, ps.Y - 8)
            Case -1, 1
                If dir > 0 Then
                    x0 = x1 + 2
                    x2 = x0 + r
                Else
                    x2 = x1 - 2
                    x0 = x2 - r
                End If
                y0 = y1
                y2 = y1
                Dim ps As Point = posString(str, x2 + 2, y2, 0, 1)
                g.DrawString(str, stdFont, sb, ps.X + 2, ps.Y - 8)
            Case 0
                x0 = x1
                y0 = y1
                ' For dir 0 the tip lies at angle rad from the point, with y subtracted because
                ' screen y grows downward. For example, rad=π/2 puts the tip 20 px straight above.
                x2 = x0 + CInt(r * Math.Cos(rad))
                y2 = y0 - CInt(r * Math.Sin(rad))
                Dim ps As Point = posString(str, x2, y2, 0, 0)
                If y1 > y2 Then
                    g.DrawString(str, stdFont, sb, ps.X, ps.Y - hFont - 4)
                Else
                    g.DrawString(str, stdFont, sb, ps.X, ps.Y + 4)
                End If
        End Select
        g.DrawLine(sp, x0, y0, x2, y2)
        Dim p(2) As Point
        p(0).X = x2 : p(0).Y = y2
        Dim xt, yt As Integer           '先端から戻った点
        ' posOnLine fills xt, yt from the tip toward the tail. posRotate turns that point by -π/4
        ' and +π/4 about the tip, giving the two remaining arrowhead corners.
        posOnLine(x2, y2, x0, y0, 5, xt, yt)
        posRotate(x2, y2, xt, yt, -Math.PI / 4, p(1).X, p(1).Y)
        posRotate(x2, y2, xt, yt, Math.PI / 4, p(2).X, p(2).Y)
        g.FillPolygon(sb, p)
    End Sub

    ''' <summary>
    ''' Draws the wall that spans grids n1 to n2 and levels k1 to k2. Its top edge follows the beam
    ''' found at level k2 on grid n1.
    ''' </summary>
    Private Sub drawWallFrame(ByVal g As Graphics, ByVal hPos() As Integer, ByVal vPos() As Integer, ByVal n1 As Integer, ByVal n2 As Integer, ByVal k1 As Integer, ByVal k2 As Integer)
        Dim x1 As Integer = hPos(n1)
        Dim x2 As Integer = hPos(n2)
        Dim y1 As Integer = vPos(k1)
        Dim y2 As Integer = vPos(k2)
        Dim y3 As Integer = vPos(k2)
        ' On the top level each side of the wall top is raised by that grid's slot 18, as for
        ' beams.
        If k2 = shape.znum2 - 1 Then
            y2 = y2 - CInt(frame(n1, k2, 18) / lenPix)
            y3 = y3 - CInt(frame(n2, k2, 18) / lenPix)
        End If
        Dim i As Integer = frame(n1, k2, 0)
        Select Case listBeam(i).dati(1)
            Case 0  '水平梁
                wallFrame0(g, x1, x2, y1, y2, frame(n1, k1, 15), 0, 0)
            Case 1  '傾斜梁
                ' For sloped beams y4 is the top level line raised by half of dati(7).
                Dim d As Double = listBeam(i).dati(7) / 2
                Dim y4 As Integer = vPos(k2) - CInt(d / lenPix)
                wallFrame1(g, x1, x2, y2, y3, y1, y4, frame(n1, k1, 15), 0)
            Case 2  '山形梁
                Dim d As Double = listBeam(i).dati(8) / 2  'd=depth of peak point from k2
                Dim y4 As Integer = vPos(k2) - CInt(d / lenPix)
                ' When neither end is raised, the gable wall is split at the centre into two
                ' pieces meeting at the apex, passed as part codes 1 and 2. Otherwise it is drawn
                ' as one piece.
                If frame(n1, k2, 18) = 0 And frame(n2, k2, 18) = 0 Then    '中央で分ける
                    Dim x0 As Integer = (x1 + x2) \ 2           '中央のx座標
                    Dim y0 As Integer = y2 - CInt(listBeam(i).dati(8) / lenPix)
                    wallFrame1(g, x1, x0, y2, y0, y1, y4, frame(n1, k1, 15), 1)
                    wallFrame1(g, x0, x2, y0, y3, y1, y4, frame(n1, k1, 15), 2)
                Else
                    wallFrame1(g, x1, x2, y2, y3, y1, y4, frame(n1, k1, 15), 0)
                End If
            Case 4  'トラス梁
                ' For trusses the depth dati(12) in pixels and the truss type dati(11) are passed
                ' on to wallFrame0.
                Dim x3 As Integer = listBeam(i).dati(12) / lenPix
                wallFrame0(g, x1, x2, y1, y2, frame(n1, k1, 15), x3, listBeam(i).dati(11))
        End Select
        If curResult = 0 Then
            ' The wall name is drawn in gray, or dark gray when colorMode is not 0, just above the
            ' lower level line near the left edge.
            Dim gy As Color = If(colorMode = 0, Color.Gray, Color.DarkGray)
            Dim sb1 As New SolidBrush(gy)
            g.DrawString(listWall(frame(n1, k1, 15)).name, stdFont, sb1, x1 + 8, y1 - hFont - 8)
        End If
    End Sub

End Class
