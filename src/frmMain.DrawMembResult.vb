' Draws analysis results onto a frame elevation through a Graphics object: end and midspan member
' values, ratio labels colored by colorRatio, arrows, floor loads, node displacements and a scaled
' moment curve. A separate routine assigns or clears a column at a plan cell. Every drawing
' routine turns model node coordinates into pixels by dividing by lenPix and offsetting from the
' origin (x0, y0), with y subtracted so larger model y sits higher on screen. Labels are placed by
' posString, which turns an anchor and an alignment code into a top-left point, then nudged by
' hFont or a few pixels; vertical members use drawRotate90. Shared state such as curResult,
' curFrame and curLoad1 to curLoad5 chooses which values appear.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws three ratios for a beam: vals(0) at the start, vals(2) at the far end and vals(1) near
    ''' midspan, each colored by colorRatio. The end points come from the frame cell, not from the
    ''' member's own nodes.
    ''' </summary>
    Private Sub drawBeamRatio(g As Graphics, m As Integer, vals() As Double, x0 As Integer, y0 As Integer)

        Dim nF As Integer = infoMemb(m).dati(0)
        Dim ixy As Integer = infoMemb(m).dati(1)
        Dim iz As Integer = infoMemb(m).dati(2)
        ' Only the member stored in slot 1 of the frame cell draws these labels; any other member
        ' exits without drawing.
        If (infoFrame(nF).dati(ixy, iz, 1) <> m) Then Exit Sub
        Dim x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer
        Dim nI As Integer = infoFrame(nF).dati(ixy, iz, 3)
        Dim nJ As Integer = infoFrame(nF).dati(ixy, iz, 4)
        ' Example: a node x of 6000 with lenPix 20 lands 300 pixels right of x0; y is subtracted
        ' so the drawing is not upside down.
        x1 = x0 + CInt(infoNode(nI).dati(3) / lenPix)
        x2 = x0 + CInt(infoNode(nJ).dati(3) / lenPix)
        y1 = y0 - CInt(infoNode(nI).dati(4) / lenPix)
        y2 = y0 - CInt(infoNode(nJ).dati(4) / lenPix)

        Dim txts(2) As String, i As Integer
        Dim sb As New SolidBrush(colorText)
        Dim sbr As New SolidBrush(colorOrange)
        For i = 0 To 2
            txts(i) = vals(i).ToString("0.00")
        Next
        ' The start label is left-aligned at x1+2 and drawn 4 pixels below the line. The end label
        ' is right-aligned at x2-2 and lifted by hFont+4, so the two never share a side.
        Dim pos As Point = posString(txts(0), x1 + 2, y1, 0, 1)
        sb.Color = colorRatio(vals(0))
        g.DrawString(txts(0), stdFont, sb, pos.X, pos.Y + 4)
        pos = posString(txts(2), x2 - 2, y2, 0, 2)
        sb.Color = colorRatio(vals(2))
        g.DrawString(txts(2), stdFont, sb, pos.X - 4, pos.Y - hFont - 4)

        Dim iy As Integer
        ' A zero in slot 5 puts the middle label at the average height of the ends. Otherwise it
        ' uses the height of the node held in slot 5, while x stays at the midpoint.
        If infoFrame(nF).dati(ixy, iz, 5) = 0 Then
            iy = (y1 + y2) \ 2
        Else
            iy = y0 - CInt(infoNode(infoFrame(nF).dati(ixy, iz, 5)).dati(4) / lenPix)
        End If
        pos = posString(txts(1), (x1 + x2) \ 2, iy, 0)
        sb.Color = colorRatio(vals(1))
        g.DrawString(txts(1), stdFont, sb, pos.X, pos.Y + 4)
        sb.Dispose() : sbr.Dispose()
    End Sub
    ''' <summary>
    ''' Draws results for a member at its own end nodes, dati(4) and dati(5). With curResult 1 and a
    ''' load case above 1 it draws a gray arrow labeled with cmq(8). With curResult 3 it draws end
    ''' values and a signed axial label.
    ''' </summary>
    Private Sub drawTrussBeamResult(g As Graphics, m As Integer, x0 As Integer, y0 As Integer)

        Dim x1 As Integer = x0 + CInt(infoNode(infoMemb(m).dati(4)).dati(3) / lenPix)
        Dim x2 As Integer = x0 + CInt(infoNode(infoMemb(m).dati(5)).dati(3) / lenPix)
        Dim y1 As Integer = y0 - CInt(infoNode(infoMemb(m).dati(4)).dati(4) / lenPix)
        Dim y2 As Integer = y0 - CInt(infoNode(infoMemb(m).dati(5)).dati(4) / lenPix)

        Dim sb As New SolidBrush(colorText)
        Dim str As String
        If curResult = 1 And curLoad1 > 1 Then
            ' Load case 2 reads the entry index from dati(15), later cases from dati(16); an index
            ' of 0 draws nothing.
            Dim ic As Integer = If(curLoad1 = 2, infoMemb(m).dati(15), infoMemb(m).dati(16))
            If ic > 0 Then
                Dim p As New Pen(Color.Gray)
                Dim sbb As New SolidBrush(Color.Gray)
                str = infoCmq(ic).cmq(8).ToString("0.00")
                ' A horizontal member gets a fixed arrow direction code of 3. Otherwise the arrow
                ' is turned a quarter turn from the member's screen angle, to the side set by the
                ' sign of cmq(8). Example: rise 10 over run 10 gives π/4, and a positive value
                ' gives −π/4.
                If y1 = y2 Then
                    drawArrow(g, (x1 + x2) \ 2, y1, 3, p, sbb, str)
                Else
                    ' The subtraction y1 − y2 reverses screen y into model rise. When x1 equals
                    ' x2, this Double division gives ±Infinity and Atan returns ±π/2.
                    Dim ang As Double = Math.Atan((y1 - y2) / (x2 - x1))
                    If infoCmq(ic).cmq(8) < 0 Then
                        ang += Math.PI / 2
                    Else
                        ang -= Math.PI / 2
                    End If
                    drawArrow(g, (x1 + x2) \ 2, (y1 + y2) \ 2, 0, p, sbb, str, ang)
                End If
            End If
        ElseIf curResult = 3 Then
            ' Nothing is drawn unless resi is positive for the current load case.
            If infoMemb(m).resi(curLoad3) > 0 Then

                ' The start value appears only when dati(6) is 0. The end value appears only when
                ' dati(20) is 2 and dati(7) is 0.
                If infoMemb(m).dati(6) = 0 Then
                    str = strResult(infoMemb(m).resf(curLoad3, 0))
                    Dim pos1 As Point = posString(str, x1 + 2, y1, 0, 1)
                    g.DrawString(str, stdFont, sb, pos1.X, pos1.Y + 4)
                End If
                If infoMemb(m).dati(20) = 2 And infoMemb(m).dati(7) = 0 Then
                    str = strResult(infoMemb(m).resf(curLoad3, 1))
                    Dim pos2 As Point = posString(str, x2 - 2, y2, 0, 2)
                    g.DrawString(str, stdFont, sb, pos2.X - 4, pos2.Y - hFont - 4)
                End If

                Dim sbr As New SolidBrush(colorOrange)
                ' The magnitude of resf column 5 is shown with C for a positive value and T for a
                ' negative one; a "0" result gets no suffix.
                str = strResult(Math.Abs(infoMemb(m).resf(curLoad3, 5)))
                If str <> "0" Then
                    If infoMemb(m).resf(curLoad3, 5) > 0 Then
                        str = str & "C"
                    Else
                        str = str & "T"
                    End If
                End If
                Dim pos As Point = posString(str, (x1 + x2) \ 2, (y1 + y2) \ 2, 0)
                ' Type 6 members carry the axial label above the line, all other types below it.
                If infoMemb(m).dati(3) = 6 Then
                    g.DrawString(str, stdFont, sbr, pos.X, pos.Y - hFont - 4)
                Else
                    g.DrawString(str, stdFont, sbr, pos.X, pos.Y + 4)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Draws the three ratios for the current curLoad5 case. Type 6 takes its ends from frame slots
    ''' 3 and 4 and its middle point from the node in slot 5, and draws only when slot 1 holds m.
    ''' Type 7 uses slots 20 and 21, draws only when slot 18 holds m, and puts its middle label at
    ''' the midpoint x and at height y1.
    ''' </summary>
    Private Sub drawTrussBeamRatio(g As Graphics, m As Integer, x0 As Integer, y0 As Integer)

        Dim ie = infoMemb(m).dati(0)
        Dim ixy As Integer = infoMemb(m).dati(1)
        Dim iz As Integer = infoMemb(m).dati(2)
        Dim x1 As Integer, x2 As Integer, x0_1 As Integer
        Dim y1 As Integer, y2 As Integer, y0_1 As Integer
        If infoMemb(m).dati(3) = 6 Then
            If infoFrame(ie).dati(ixy, iz, 1) <> m Then Exit Sub
            x1 = x0 + CInt(infoNode(infoFrame(ie).dati(ixy, iz, 3)).dati(3) / lenPix)
            x2 = x0 + CInt(infoNode(infoFrame(ie).dati(ixy, iz, 4)).dati(3) / lenPix)
            y1 = y0 - CInt(infoNode(infoFrame(ie).dati(ixy, iz, 3)).dati(4) / lenPix)
            y2 = y0 - CInt(infoNode(infoFrame(ie).dati(ixy, iz, 4)).dati(4) / lenPix)
            x0_1 = x0 + CInt(infoNode(infoFrame(ie).dati(ixy, iz, 5)).dati(3) / lenPix)
            y0_1 = y0 - CInt(infoNode(infoFrame(ie).dati(ixy, iz, 5)).dati(4) / lenPix)
        ElseIf infoMemb(m).dati(3) = 7 Then
            If infoFrame(ie).dati(ixy, iz, 18) <> m Then Exit Sub
            x1 = x0 + CInt(infoNode(infoFrame(ie).dati(ixy, iz, 20)).dati(3) / lenPix)
            x2 = x0 + CInt(infoNode(infoFrame(ie).dati(ixy, iz, 21)).dati(3) / lenPix)
            y1 = y0 - CInt(infoNode(infoFrame(ie).dati(ixy, iz, 20)).dati(4) / lenPix)
            y2 = y0 - CInt(infoNode(infoFrame(ie).dati(ixy, iz, 21)).dati(4) / lenPix)
            x0_1 = (x1 + x2) \ 2
            y0_1 = y1
        End If
        ' Ratios are drawn only when resi is positive for the curLoad5 case.
        If infoMemb(m).resi(curLoad5) > 0 Then
            Dim sb As New SolidBrush(colorText)
            Dim vals(2) As Double, txt(2) As String
            Dim i As Integer
            For i = 0 To 2
                vals(i) = infoMemb(m).ratio(curLoad5, i)
                txt(i) = vals(i).ToString("0.00")
            Next
            Dim pos As Point = posString(txt(0), x1 + 2, y1, 0, 1)
            sb.Color = colorRatio(vals(0))
            g.DrawString(txt(0), stdFont, sb, pos.X, pos.Y + 4)
            pos = posString(txt(1), x0_1, y0_1, 0, 1)
            sb.Color = colorRatio(vals(1))
            g.DrawString(txt(1), stdFont, sb, pos.X, pos.Y + 4)
            pos = posString(txt(2), x2 - 2, y2, 0, 2)
            sb.Color = colorRatio(vals(2))
            g.DrawString(txt(2), stdFont, sb, pos.X - 4, pos.Y - hFont - 4)
        End If

    End Sub
    ''' <summary>
    ''' Draws the two end ratios of a column as rotated text; vals(1) is not shown. The ends come
    ''' from frame slots 0 and 9, and only the member stored in slot 6 draws.
    ''' </summary>
    Private Sub drawColumnRatio(g As Graphics, m As Integer, vals() As Double, x0 As Integer, y0 As Integer)

        Dim nF As Integer = infoMemb(m).dati(0)
        Dim ixy As Integer = infoMemb(m).dati(1)
        Dim iz As Integer = infoMemb(m).dati(2)
        If (infoFrame(nF).dati(ixy, iz, 6) <> m) Then Exit Sub
        Dim x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer
        x1 = x0 + CInt(infoNode(infoFrame(nF).dati(ixy, iz, 0)).dati(3) / lenPix)
        x2 = x0 + CInt(infoNode(infoFrame(nF).dati(ixy, iz, 9)).dati(3) / lenPix)
        y1 = y0 - CInt(infoNode(infoFrame(nF).dati(ixy, iz, 0)).dati(4) / lenPix)
        y2 = y0 - CInt(infoNode(infoFrame(nF).dati(ixy, iz, 9)).dati(4) / lenPix)

        Dim txts(2) As String, i As Integer
        Dim sb As New SolidBrush(colorText)
        For i = 0 To 2
            txts(i) = vals(i).ToString("0.00")
        Next
        ' With xy=1, alignment 1 keeps the anchor y, so the upward-reading text begins at the end.
        ' Alignment 2 shifts the anchor down by the text width, so the top label ends at y2+4.
        Dim pos As Point = posString(txts(0), x1, y1, 1, 1)
        sb.Color = colorRatio(vals(0))
        drawRotate90(g, txts(0), stdFont, sb, pos.X + hFont + 8, pos.Y - 4)

        pos = posString(txts(2), x1, y2 + 4, 1, 2)
        sb.Color = colorRatio(vals(2))
        drawRotate90(g, txts(2), stdFont, sb, pos.X, pos.Y + 4)
    End Sub
    ''' <summary>
    ''' Shows the column's end values vals(0) and vals(1) and vals(3) in blue at mid-height, all
    ''' rotated at x1; x2 is used only by the moment curve. For curResult 1 with a load case above 1
    ''' it adds an arrow. For curResult 3 it adds the axial label and the moment curve.
    ''' </summary>
    Private Sub drawColumnResult(g As Graphics, m As Integer, vals() As Double, x0 As Integer, y0 As Integer)

        Dim x1 As Integer = x0 + CInt(infoNode(infoMemb(m).dati(4)).dati(3) / lenPix)
        Dim x2 As Integer = x0 + CInt(infoNode(infoMemb(m).dati(5)).dati(3) / lenPix)
        Dim y1 As Integer = y0 - CInt(infoNode(infoMemb(m).dati(4)).dati(4) / lenPix)
        Dim y2 As Integer = y0 - CInt(infoNode(infoMemb(m).dati(5)).dati(4) / lenPix)

        Dim txts(3) As String
        Dim sb As New SolidBrush(colorText)
        Dim sbb As New SolidBrush(colorBlue)
        Dim sbr As New SolidBrush(colorOrange)
        If curResult = 1 Or curResult = 3 Then
            txts(0) = strResult(vals(0))
            txts(1) = strResult(vals(1))
            txts(2) = strResult(vals(3))
            Dim pos As Point = posString(txts(0), x1, y1, 1, 1)
            drawRotate90(g, txts(0), stdFont, sb, pos.X + hFont + 8, pos.Y - 4)

            pos = posString(txts(1), x1, y2 + 4, 1, 2)
            drawRotate90(g, txts(1), stdFont, sb, pos.X, pos.Y + 4)

            pos = posString(txts(2), x1, (y1 + y2) \ 2, 1)
            drawRotate90(g, txts(2), stdFont, sbb, pos.X, pos.Y + 8)

            If curResult = 1 Then
                If curLoad1 > 1 Then
                    Dim p As New Pen(Color.Gray)
                    Dim sbg As New SolidBrush(Color.Gray)
                    txts(3) = vals(5).ToString("0.00")
                    ' Load case 2 uses arrow direction 1, and any later case uses direction 2.
                    Dim pp As Integer = If(curLoad1 = 2, 1, 2)
                    drawArrow(g, x1, (y1 + y2) \ 2, pp, p, sbg, txts(3))
                End If
            Else
                ' Here vals(5) is shown as a magnitude with C when positive and T when negative,
                ' the same way as for beams.
                txts(3) = strResult(Math.Abs(vals(5)))
                If txts(3) <> "0" Then
                    If vals(5) > 0 Then
                        txts(3) = txts(3) & "C"
                    Else
                        txts(3) = txts(3) & "T"
                    End If
                End If
                pos = posString(txts(3), x1, (y1 + y2) \ 2, 1)
                drawRotate90(g, txts(3), stdFont, sbr, pos.X + hFont + 8, pos.Y + 4)
                drawMomentCurve(g, x1, y1, x2, y2, vals)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Puts one label at 45% of each coordinate span, measured from the smaller end. Example:
    ''' x1=100 and x2=300 give nn=90 and px=190.
    ''' </summary>
    Private Sub drawTrussResult(g As Graphics, m As Integer, vals() As Double, x0 As Integer, y0 As Integer)

        Dim x1 As Integer = x0 + CInt(infoNode(infoMemb(m).dati(4)).dati(3) / lenPix)
        Dim x2 As Integer = x0 + CInt(infoNode(infoMemb(m).dati(5)).dati(3) / lenPix)
        Dim y1 As Integer = y0 - CInt(infoNode(infoMemb(m).dati(4)).dati(4) / lenPix)
        Dim y2 As Integer = y0 - CInt(infoNode(infoMemb(m).dati(5)).dati(4) / lenPix)
        Dim sb As New SolidBrush(colorOrange)

        Dim nn As Integer = Math.Abs(x2 - x1) * 0.45
        Dim nm As Integer = Math.Abs(y2 - y1) * 0.45
        Dim px As Integer = If(x2 > x1, x1 + nn, x2 + nn)
        Dim py As Integer = If(y2 > y1, y1 + nm, y2 + nm)

        Dim str As String = ""
        If curResult = 3 Then       ' axial force
            str = strResult(Math.Abs(vals(5)))
            If str <> "0" Then
                If vals(5) > 0 Then
                    str = str & "C"
                Else
                    str = str & "T"
                End If
            End If
        ElseIf curResult = 5 Then   ' ratio
            ' Ratios show for types below 8, or for any type when dati(20) is nonzero; otherwise
            ' nothing is drawn. For curResult values other than 3 or 5, str stays empty.
            If infoMemb(m).dati(3) < 8 OrElse infoMemb(m).dati(20) <> 0 Then
                str = vals(3).ToString("0.00")
                sb.Color = colorRatio(vals(3))
            Else
                Exit Sub
            End If
        End If

        Dim pos As Point = posString(str, px, py, 0)
        ' Placement by type: 2 goes below, 3 goes above, and 5 is moved right and down. Type 8 is
        ' redrawn rotated at x1 at mid-height.
        Select Case infoMemb(m).dati(3)
            Case 2
                g.DrawString(str, stdFont, sb, pos.X, pos.Y + 4)
            Case 3
                g.DrawString(str, stdFont, sb, pos.X, pos.Y - hFont)
            Case 5
                g.DrawString(str, stdFont, sb, pos.X + 4, pos.Y + 4)
            Case 8
                pos = posString(str, x1, (y1 + y2) \ 2, 1)
                drawRotate90(g, str, stdFont, sb, pos.X + hFont + 8, pos.Y + 4)
            Case Else
                g.DrawString(str, stdFont, sb, pos.X, pos.Y)
        End Select

    End Sub
    ''' <summary>
    ''' Side 0 right-aligns the value just left of the point and above it; any other side
    ''' left-aligns it to the right and below.
    ''' </summary>
    Private Sub drawCantiResult(g As Graphics, x1 As Integer, y1 As Integer, side As Integer, mval As Double)

        Dim sb As New SolidBrush(colorText)
        Dim vstr As String = strResult(mval)
        If side = 0 Then
            Dim PT As Point = posString(vstr, x1 - 2, y1, 0, 2)
            g.DrawString(vstr, stdFont, sb, PT.X - 4, PT.Y - hFont - 4)
        Else
            Dim PT As Point = posString(vstr, x1 + 2, y1, 0, 1)
            g.DrawString(vstr, stdFont, sb, PT.X, PT.Y + 4)
        End If

    End Sub
    ''' <summary>
    ''' A curFrame below shape.ynum selects the direction with xnum grid lines, with the frame index
    ''' used as the second floor index. Otherwise it uses curFrame − ynum as the first index, across
    ''' ynum lines. Example: ynum 4 and curFrame 5 give n1=1.
    ''' </summary>
    Private Sub drawFrameLoad(g As Graphics, hPos() As Integer, vPos() As Integer)

        Dim xy As Integer = If(curFrame < shape.ynum, 0, 1)
        Dim nb As Integer = If(xy = 0, shape.xnum - 1, shape.ynum - 1)

        Dim n1 As Integer, n2 As Integer, sb As New SolidBrush(colorText)
        Dim i As Integer, j As Integer
        For i = 0 To shape.znum2 - 1
            For j = 0 To nb
                ' Row 0 is skipped for every load case except 0.
                If Not (i = 0 And curLoad2 > 0) Then
                    If xy = 0 Then
                        n1 = j : n2 = curFrame
                    Else
                        n1 = curFrame - shape.ynum : n2 = j
                    End If
                    ' The load is read from slot 17 + curLoad2. Values of 0.01 or less, negatives
                    ' included, are not drawn.
                    Dim pLoad As Double = infoFloor(i).datf(n1, n2, 17 + curLoad2)
                    If pLoad > 0.01 Then
                        Dim s As String = pLoad.ToString("0.0")
                        Dim PT As Point = posString(s, hPos(j) + 2, vPos(i), 0, 1)
                        g.DrawString(s, stdFont, sb, PT.X, PT.Y - hFont - 4)
                    End If
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Labels each node from nodeOrder(curFrame, 0) to nodeOrder(curFrame, 1) inclusive. Each has
    ''' resf columns 0 and 1 on two stacked lines, but only when resi is positive for curLoad4.
    ''' </summary>
    Private Sub drawFrameDisp(g As Graphics, x0 As Integer, y0 As Integer)

        Dim n1 As Integer = nodeOrder(curFrame, 0)
        Dim n2 As Integer = nodeOrder(curFrame, 1)
        Dim i As Integer
        For i = n1 To n2
            If infoNode(i).resi(curLoad4) > 0 Then
                Dim x As Integer = x0 + CInt(infoNode(i).dati(3) / lenPix)
                Dim y As Integer = y0 - CInt(infoNode(i).dati(4) / lenPix)
                Dim s1 As String = infoNode(i).resf(curLoad4, 0).ToString("0.0")
                Dim s2 As String = infoNode(i).resf(curLoad4, 1).ToString("0.0")
                Dim sb As New SolidBrush(colorText)
                g.DrawString(s1, stdFont, sb, x + 4, y + 4)
                g.DrawString(s2, stdFont, sb, x + 4, y + hFont + 8)
                sb.Dispose()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Plots a moment diagram beside a member, scaled so that shape.moment maps to 30 pixels. A
    ''' moment under 0.1 draws nothing. Example: shape.moment 150 and an end value of 75 give a
    ''' 15-pixel ordinate.
    ''' </summary>
    Private Sub drawMomentCurve(g As Graphics, x1 As Integer, y1 As Integer,
                    x2 As Integer, y2 As Integer, vals() As Double)

        If shape.moment < 0.1 Then Exit Sub

        Const w As Double = 30.0#
        Dim ratio As Double = w / shape.moment
        Dim p As New Pen(Color.Silver)
        Dim val1 As Double = vals(0), val2 As Double = vals(1)
        Dim h1 As Integer = Math.Abs(val1) * ratio
        Dim h2 As Integer = Math.Abs(val2) * ratio
        Dim ix As Integer, iy As Integer, ix1 As Integer, iy1 As Integer, ix2 As Integer, iy2 As Integer
        If h1 = 0 Then
            ix1 = x1 : iy1 = y1
        Else
            ' posOnLine finds the point h1 along the member. Rotating it a quarter turn about the
            ' end gives the ordinate tip, on the side picked by the sign.
            posOnLine(x1, y1, x2, y2, h1, ix, iy)
            If val1 < 0 Then
                posRotate(x1, y1, ix, iy, -Math.PI / 2, ix1, iy1)
            Else
                posRotate(x1, y1, ix, iy, Math.PI / 2, ix1, iy1)
            End If
            g.DrawLine(p, x1, y1, ix1, iy1)
        End If
        If h2 = 0 Then
            ix2 = x2 : iy2 = y2
        Else
            posOnLine(x2, y2, x1, y1, h2, ix, iy)
            If val2 < 0 Then
                posRotate(x2, y2, ix, iy, -Math.PI / 2, ix2, iy2)
            Else
                posRotate(x2, y2, ix, iy, Math.PI / 2, ix2, iy2)
            End If
            g.DrawLine(p, x2, y2, ix2, iy2)
        End If

        ' When vals(3)+vals(4) is near zero, the end tips are joined by a straight line, unless
        ' both end values are near zero.
        If (Math.Abs(vals(3) + vals(4)) < 0.01) Then
            If Math.Abs(val1) + Math.Abs(val2) > 0.01 Then
                g.DrawLine(p, ix1, iy1, ix2, iy2)
            End If
        Else
            Dim vm As Double = -vals(2)
            Dim len As Double = Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))
            val1 *= -1
            ' The parabola a·s²+b·s+c takes −vals(0) at s=0, −vals(2) at s=len/2 and vals(1) at
            ' s=len. This can be checked by substituting s=len, which gives val2.
            Dim a As Double = (2 * (val2 - val1) + 4 * (val1 - vm)) / len / len
            Dim b As Double = (4 * vm - 3 * val1 - val2) / len
            Dim c As Double = val1
            Dim ang As Double = Math.Atan2(y1 - y2, x2 - x1)
            Dim cosv As Double = Math.Cos(ang)
            Dim sinv As Double = Math.Sin(ang)

            ' The member is walked in ten steps, offsetting each point perpendicular to it by the
            ' scaled parabola. Once len2 passes len, the last segment joins the far ordinate tip.
            Dim len1 = len / 10
            Dim len2 As Double = 0
            Do
                len2 += len1
                If len2 > len Then
                    g.DrawLine(p, ix1, iy1, ix2, iy2)
                    Exit Do
                End If
                ix = x1 + len2 * cosv - ratio * (a * len2 * len2 + b * len2 + c) * sinv
                iy = y1 - len2 * sinv - ratio * (a * len2 * len2 + b * len2 + c) * cosv
                g.DrawLine(p, ix1, iy1, ix, iy)
                ix1 = ix : iy1 = iy
            Loop
        End If

    End Sub
    ''' <summary>
    ''' Estimates the text width as wFont times the character count. For xy=0, alignment 0 centers
    ''' on x, 1 starts at x and any other code ends at x. For xy=1, x is kept and y moves down by
    ''' half, none or all of the width. Example: five characters with wFont 7 centered give x − 17.
    ''' </summary>
    Private Function posString(s As String, x As Integer, y As Integer, xy As Integer, Optional pos As Integer = 0) As Point

        posString = New Point
        Dim hw As Integer = wFont * s.Length
        If xy = 0 Then
            If pos = 0 Then
                posString.X = x - hw \ 2
            ElseIf pos = 1 Then
                posString.X = x
            Else
                posString.X = x - hw
            End If
            posString.Y = y
        Else
            posString.X = x
            If pos = 0 Then
                posString.Y = y + hw \ 2
            ElseIf pos = 1 Then
                posString.Y = y
            Else
                posString.Y = y + hw
            End If
        End If

    End Function
    ''' <summary>
    ''' Draws the text rotated −90 degrees, reading upward from a point 4 pixels plus a font height
    ''' left of x1. ResetTransform then clears every transform on g, including any set before the
    ''' call.
    ''' </summary>
    Private Sub drawRotate90(g As Graphics, s As String, fn As Font, sb As SolidBrush, x1 As Integer, y1 As Integer)

        Dim x0 As Integer = x1 - 4 - fn.Height
        g.TranslateTransform(x0, y1)
        g.RotateTransform(-90)
        g.DrawString(s, fn, sb, 0, 0)
        g.ResetTransform()

    End Sub
    ''' <summary>
    ''' Returns −1 when nothing changes, 0 after erasing and the column index after placing one.
    ''' Plan slot 19 holds the column index, and listColumn(...).used is kept in step with it.
    ''' </summary>
    Private Function makeColumn(nx As Integer, ny As Integer) As Integer

        makeColumn = -1
        Dim cName As String

        ' Item 0 of the list acts as the eraser. The other branch reads SelectedItems(0), so some
        ' item must be selected.
        If lvColumn.Items(0).Selected Then
            ' eraser
            Dim icol As Integer = plan(nx, ny, 19)
            If icol > 0 Then
                plan(nx, ny, 19) = 0
                listColumn(icol).used -= 1
                makeColumn = 0
            End If
        Else
            ' column
            cName = lvColumn.SelectedItems(0).Text
            Dim ic As Integer = findColumnName(cName, 0)
            plan(nx, ny, 19) = ic
            listColumn(ic).used += 1
            makeColumn = ic
        End If

    End Function

End Class
