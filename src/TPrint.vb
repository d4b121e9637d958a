' Renders a structural calculation report onto a Graphics one page per call: floor plans, frame
' elevations, input lists and result tables. initPrint must run first; it measures the character
' size on the Graphics, sets margins and pen widths, and calls setAxisPos to pick the drawing
' scale prnUnit and the grid offsets. setPrnContents turns the item selection into prnContents and
' sets the first, last and current section. printOnePage resets cur_y and lets printContents
' dispatch on curContents to a page routine. That routine returns 0 with its resume point kept in
' startIndex (and its rows in strData) when the page fills, or 1 when its section is done.
Partial Public Class TPrint
    ''' <summary>
    ''' Read by printFrame together with two shape.dati settings to decide whether a rigid zone is
    ''' drawn at column bases; only a value above zero allows it.
    ''' </summary>
    Public done As Integer
    ''' <summary>
    ''' Layout metrics in page units. chry is the height of the fontMincho 8-point font measured in
    ''' initPrint, chrx is half of it and serves as the horizontal cell for putString1 and prnPos,
    ''' and line_h is 1.5 text heights. origin_width and origin_height are the page size passed to
    ''' initPrint.
    ''' </summary>
    Private chrx, chry, origin_height, origin_width,
        line_h As Single
    ''' <summary>
    ''' origin_x and origin_y are the left and top margins. bottom_y is the lowest y a page routine
    ''' may fill: the page height minus the top margin. cur_y is the running vertical pen position
    ''' that page routines advance and usually reset to origin_y when they finish or break a page.
    ''' pr_line_width is the pen width of the dimension guide lines.
    ''' </summary>
    Private origin_x, origin_y, bottom_y, cur_y, pr_line_width As Single
    ''' <summary>
    ''' Route labels indexed directly by the route numbers held in shape.resi(5) and shape.resi(6);
    ''' index 0 is blank.
    ''' </summary>
    Private strRoute() As String = {"", "1-1", "1-2", "1-3", "2"}
    ''' <summary>
    ''' 3.937 is 100 / 25.4, so a length in millimetres times this value gives hundredths of an
    ''' inch. setAxisPos and prnPageNum use it to turn millimetre lengths into page coordinates.
    ''' </summary>
    Private Const mmToInch As Double = 3.937
    '
    '   for Axis Plot
    Private Const fontMincho As String = "ＭＳ 明朝"
    Private Const fontGothic As String = "ＭＳ ゴシック"
    Private Const fontSize1 As Integer = 9 '  for contents title
    ''' <summary>
    ''' Used for headings, list text and guide-line dimensions. initPrint measures chry from this
    ''' size with fontMincho, so changing it rescales the whole layout.
    ''' </summary>
    Private Const fontSize2 As Integer = 8
    Private Const fontSize3 As Integer = 7 '  for axis, load, result
    ''' <summary>
    ''' Joins the fields of one strData row in the table pages, which later split the row on it. A
    ''' field value that contains this character would split into extra columns.
    ''' </summary>
    Private Const separate As String = "%"
    ''' <summary>
    ''' Drawing geometry set by setAxisPos and initPrint. xOrg, yOrg and zOrg are grid-line offsets
    ''' from the first line in page units; they have 12 slots, so there can be at most 12 lines per
    ''' axis. prnUnit is millimetres per page unit, and hPlan and hFrame are the band heights one
    ''' plan or one frame takes. rpin is the pin-circle radius, and wBold and wNormal are the member
    ''' and detail pen widths.
    ''' </summary>
    Private xOrg(11), yOrg(11), zOrg(11), prnUnit _
        , hPlan, hFrame, rpin, wBold, wNormal As Single
    ''' <summary>
    ''' Row list of the section being printed. It is built or sorted on the section's first page
    ''' (startIndex = 0) and reused while later pages continue from startIndex.
    ''' </summary>
    Private strData() As String
    ''' <summary>
    ''' colorGray1 fills walls and load sketches; colorGray2 draws moment curves and load arrows.
    ''' </summary>
    Private colorGray1 As Color = Color.FromArgb(216, 216, 216), colorGray2 As Color = Color.FromArgb(112, 112, 112)
    ''' <summary>
    ''' Section bookkeeping. firstContents and lastContents are the lowest and highest selected item
    ''' numbers, and curContents is the section being printed. startIndex is the position inside
    ''' that section where the next page resumes; 0 means the section has not started.
    ''' </summary>
    Private firstContents, lastContents, startIndex, curContents As Integer
    ''' <summary>
    ''' One entry per report item, 0 to usePrnItem, filled by setPrnContents. printOnePage treats
    ''' any non-zero value as selected when it searches for the next section.
    ''' </summary>
    Private prnContents(usePrnItem) As Integer
    '
    Public Function setPrnContents(ByVal calc As Integer) As Integer

        ' Rebuilds the selection from print.prnItem. Items above 12 are dropped when calc is 0 and
        ' items above 20 when calc is 1; any other calc keeps all items. A selected item records
        ' -1 or -2 for drawings, the last list index for lists, a 0 or 1 route test for items 28
        ' to 31, and 1 otherwise. A list holding only entry 0 therefore records 0, which the
        ' next-section search passes over. Returns lastContents, which is -1 when nothing is
        ' selected.
        firstContents = -1
        lastContents = -1
        For i = 0 To usePrnItem
            prnContents(i) = 0
            If Not (calc = 0 And i > 12) Then
                If Not (calc = 1 And i > 20) Then
                    If print.prnItem(i) = True Then
                        Select Case i
                            Case 1
                                prnContents(i) = -1
                            Case 2, 16, 17, 18, 19, 21, 22, 23, 24, 25, 26
                                prnContents(i) = -2
                            Case 3
                                prnContents(i) = listLoad.Count - 1
                            Case 4
                                prnContents(i) = listBeam.Count - 1
                            Case 5
                                prnContents(i) = listColumn.Count - 1
                            Case 6
                                prnContents(i) = listBrace.Count - 1
                            Case 7
                                prnContents(i) = listSlab.Count - 1
                            Case 8
                                prnContents(i) = listSubBeam.Count - 1
                            Case 9
                                prnContents(i) = listSlabSet.Count - 1
                            Case 10
                                prnContents(i) = listWall.Count - 1
                            Case 11
                                prnContents(i) = listUserLoad.Count - 1
                            Case 28, 29
                                ' Items 28 and 29 print only when at least one direction reaches
                                ' route13; if both shape.resi(5) and shape.resi(6) are below it,
                                ' the item records 0.
                                If (shape.resi(5) < route13 And shape.resi(6) < route13) Then prnContents(i) = 0 Else prnContents(i) = 1
                            Case 30, 31
                                ' Items 30 and 31 apply the same test against route12.
                                If (shape.resi(5) < route12 And shape.resi(6) < route12) Then prnContents(i) = 0 Else prnContents(i) = 1
                            Case Else
                                prnContents(i) = 1
                        End Select
                        ' The bounds follow the selection itself, not the value recorded, so a
                        ' selected item whose count is 0 still sets firstContents or lastContents.
                        If firstContents < 0 Then firstContents = i
                        lastContents = i
                    End If
                End If
            End If
        Next
        ' Printing starts at the lowest selected item. With nothing selected, both bounds stay -1
        ' and curContents becomes -1.
        curContents = firstContents
        Return lastContents

    End Function
    ''' <summary>
    ''' Draws one page and returns 1 when the report is finished, or 0 when another call is needed.
    ''' The caption is drawn only when prnPageCount is 1; this routine reads that counter but does
    ''' not change it. When the current section completes, the next item with a non-zero prnContents
    ''' becomes curContents and 0 is returned, so each following section starts at the top of a new
    ''' page. A section that filled the page also returns 0 with curContents unchanged, and the next
    ''' call resumes it at startIndex.
    ''' </summary>
    Public Function printOnePage(ByVal g As Graphics) As Integer

        ' Every page starts at the top margin; page routines that returned 0 rely on this reset.
        cur_y = origin_y
        If prnPageCount = 1 Then prnCaption(g)
        prnPageNum(g)
        If printContents(g) = 1 Then
            If curContents = lastContents Then Return 1
            Dim nextIndex As Integer = -1
            For i = curContents + 1 To lastContents
                ' An Integer used as a condition, so -1, -2, a list count or 1 all count as
                ' selected; only 0 entries are skipped.
                If prnContents(i) Then
                    nextIndex = i
                    Exit For
                End If
            Next
            If nextIndex < 0 Then Return 1
            curContents = nextIndex
        End If
        Return 0

    End Function
    ''' <summary>
    ''' Prints one page of the current section and returns that section routine's result, 1 when the
    ''' section is complete. The heading, and for result sections a unit note, are drawn only while
    ''' startIndex is 0, that is on the section's first page. Continuation pages begin directly with
    ''' content.
    ''' </summary>
    Private Function printContents(ByVal g As Graphics) As Integer

        Dim retVal As Integer = 1

        If startIndex = 0 Then
            Dim fntGothic8 As New Font(fontGothic, fontSize2)
            '
            putString1(g, fntGothic8, 0, 0, prnContentsName(curContents))
            ' Two character heights separate the heading from what follows.
            cur_y += 2 * chry
            '
            Dim fntMincho8 As New Font(fontMincho, fontSize2)
            '
            Select Case curContents
                ' Sections 16 to 27 are the result drawings and tables, and each gets a one-line
                ' unit note after its heading. The grouping mirrors the dispatch below, where 16
                ' to 19 and 21 to 26 all go to pageFrame in result mode.
                Case 16, 17
                    Dim s As String = _
                        "単位 kN･m, kN. 末尾の * は部材の最大せん断力"
                    putString1(g, fntMincho8, 0, 2, s)
                    cur_y += line_h
                Case 18, 19
                    Dim s As String
                    s = "単位 kN･m, kN.  末尾の * は部材の最大せん断力" _
                         & ".  矢印は風圧力の方向と風力係数の値"
                    putString1(g, fntMincho8, 0, 2, s)
                    cur_y += line_h
                Case 20
                    putString1(g, fntMincho8, 0, 2, "単位 kN")
                    cur_y += line_h
                Case 21, 22, 23, 24, 25, 26
                    Dim s As String = _
                        "単位 kN･m, kN. 末尾の * は部材の最大せん断力" _
                        & "・C は圧縮力・T は引張力"
                    putString1(g, fntMincho8, 0, 2, s)
                    cur_y += line_h
                Case 27
                    putString1(g, fntMincho8, 0, 2, "単位 mm")
                    cur_y += line_h
            End Select
        End If
        ' Dispatch by section number. A number with no case leaves retVal at 1, so that section
        ' counts as finished.
        Select Case curContents
            Case 0
                retVal = printBasic(g)
            Case 1
                retVal = pagePlan(g)
            Case 2
                ' Section 2 draws the input frames with result 0. The result sections reuse
                ' pageFrame with result 1, and printFrameResult then decides from curContents what
                ' to write on each member.
                retVal = pageFrame(g, 0)
            Case 3
                retVal = pageLoadList(g)
            Case 4
                retVal = pageBeamList(g)
            Case 5
                retVal = pageColumnList(g)
            Case 6
                retVal = pageBraceList(g)
            Case 7
                retVal = pageSlabList(g)
            Case 8
                retVal = pageSubBeamList(g)
            Case 9
                retVal = pageSlabSetList(g)
            Case 10
                retVal = pageWallList(g)
            Case 11
                retVal = pageUserLoadList(g)
            Case 12
                retVal = pageUserLoad(g)
            Case 13
                retVal = pageBldWeight(g)
            Case 14
                retVal = pageEload(g)
            Case 15
                retVal = pageWindLoad(g)
            Case 16, 17, 18, 19, 21, 22, 23, 24, 25, 26
                retVal = pageFrame(g, 1)
            Case 20
                retVal = pageNodeWeight(g)
            Case 27
                retVal = pageNodeDisp(g)
            Case 28
                retVal = pageBldDisp(g)
            Case 29
                retVal = pageRs(g)
            Case 30
                retVal = pageRe(g)
            Case 31
                retVal = pageBeta(g)
            Case 32
                retVal = pageInfo(g)
        End Select

        Return retVal

    End Function
    ''' <summary>
    ''' Chooses the one scale shared by all plan and frame drawings. Grid spans in millimetres are
    ''' summed per axis, widened by the longest cantilever or roof rise plus 2000 mm, and compared
    ''' with the printable area. prnUnit becomes the larger of the horizontal and vertical
    ''' millimetres-per-page-unit ratios, so the tighter direction sets the scale for both.
    ''' </summary>
    Private Sub setAxisPos()

        ' Spans lie between consecutive grid lines, hence xnum - 2 as the last index; the totals
        ' are in millimetres.
        Dim totalX As Integer = 0
        For i = 0 To shape.xnum - 2
            totalX += shape.xlen(i)
        Next
        Dim totalY As Integer = 0
        For i = 0 To shape.ynum - 2
            totalY += shape.ylen(i)
        Next
        Dim totalZ As Integer = 0
        For i = 0 To shape.znum - 2
            totalZ += shape.zlen(i)
        Next

        Dim maxRise As Integer = 0
        ' maxRise collects the largest rise above the floor line: dati(7) of sloped beams, dati(8)
        ' of gable beams and dati(12) of gable trusses, as labelled in printBeamList. maxCanti
        ' collects the longest cantilever (dati(10)). Both only enlarge the area reserved for
        ' drawings.
        Dim maxCanti As Integer = 0
        ' Index 0 of listBeam is not read, and only beams with used above 0 count.
        For j = 1 To listBeam.Count - 1
            If listBeam(j).used > 0 Then
                Select Case listBeam(j).dati(1)
                    Case 1
                        If listBeam(j).dati(7) > maxRise Then _
                            maxRise = listBeam(j).dati(7)
                    Case 2
                        If listBeam(j).dati(8) > maxRise Then _
                            maxRise = listBeam(j).dati(8)
                    Case 3
                        If listBeam(j).dati(10) > maxCanti Then _
                            maxCanti = listBeam(j).dati(10)
                    Case 4
                        If listBeam(j).dati(11) = 2 Then
                            If listBeam(j).dati(12) > maxRise Then _
                                maxRise = listBeam(j).dati(12)
                        End If
                End Select
            End If
        Next
        ' Cantilevers can stick out along either plan axis while rises only add height, so
        ' maxCanti pads X and Y and maxRise pads Z. Each total also gets 2000 mm of margin.
        totalX += maxCanti + 2000
        totalY += maxCanti + 2000
        totalZ += maxRise + 2000

        Const pageAxes As Integer = 12
        ' Width left for drawing after both side margins and 12 character cells, and height left
        ' after both margins and four character heights.
        Dim hPage As Single = origin_width - 2 * origin_x - pageAxes * chrx
        Dim vPage As Single = origin_height - 2 * origin_y - 4 * chry

        ' Plans run along X with depth Y, and frames run along X or Y with height Z. The
        ' horizontal need is therefore the larger of X and Y, and the vertical need the larger of
        ' Y and Z.
        Dim MaxH As Integer = Math.Max(totalX, totalY)
        Dim MaxV As Integer = Math.Max(totalY, totalZ)
        ' Page length of the drawing at the user's print.scale. Example: MaxH 20000 mm at scale
        ' 200 gives 3.937 * 20000 / 200 = 393.7 page units.
        Dim inchH As Single = CSng(mmToInch * MaxH / print.scale)
        Dim inchV As Single = CSng(mmToInch * MaxV / print.scale)
        Dim ratioH As Single
        Dim ratioV As Single

        ' If the drawing fits, the ratio equals print.scale / mmToInch, e.g. 20000 / 393.7 = about
        ' 50.8 mm per unit at scale 200. Otherwise the extent is spread over the whole width:
        ' 40000 mm over 600 units gives about 66.7, a smaller drawing than the scale asked for.
        If inchH < hPage Then
            ratioH = MaxH / inchH
        Else
            ratioH = MaxH / hPage
        End If
        If inchV < vPage Then
            ratioV = MaxV / inchV
        Else
            ratioV = MaxV / vPage
        End If
        ' The larger ratio gives the smaller drawing, so both directions fit at one common scale.
        prnUnit = Math.Max(ratioH, ratioV)

        'X On Plan
        xOrg(0) = 0
        ' Offsets are measured from the first grid line. X grows rightward, while Y and Z go
        ' negative because page y grows downward and higher lines are drawn above.
        For i = 0 To shape.xnum - 2
            xOrg(i + 1) = xOrg(i) + shape.xlen(i) / prnUnit
        Next
        'Y
        yOrg(0) = 0
        For i = 0 To shape.ynum - 2
            yOrg(i + 1) = yOrg(i) - shape.ylen(i) / prnUnit
        Next
        'Z
        zOrg(0) = 0
        ' Vertical offsets use znum2 and zlen2, the same level lists that the plan and frame loops
        ' run over, not the znum and zlen used in the totals.
        For i = 0 To shape.znum2 - 2
            zOrg(i + 1) = zOrg(i) - shape.zlen2(i) / prnUnit
        Next
        ' Band height for one floor plan: the padded Y extent plus 3000 mm, scaled, plus two
        ' character heights. hFrame likewise takes the padded Z extent plus 2000 mm and five
        ' character heights for its title and labels.
        hPlan = (totalY + 3000) / prnUnit + 2 * chry
        hFrame = (totalZ + 2000) / prnUnit + 5 * chry

    End Sub
    ''' <summary>
    ''' Draws one plan per level, stacking bands of height hPlan down the page. When the next band
    ''' plus two character heights would pass bottom_y, it stores the level index in startIndex and
    ''' returns 0, so the next page starts with that level. After the last level it clears
    ''' startIndex and returns 1.
    ''' </summary>
    Private Function pagePlan(ByVal g As Graphics) As Integer

        ' A 3500 mm left margin at drawing scale leaves room for the Y grid labels and dimension
        ' lines, which are drawn 2500 mm left of the first X line.
        Dim margin_x As Single = origin_x + 3500 / prnUnit
        Dim xp(11) As Single
        For i = 0 To shape.xnum - 1
            xp(i) = xOrg(i) + margin_x
        Next
        ' The first Y line (yOrg 0) is placed at the band bottom minus this margin, so the X
        ' labels drawn 2500 mm below it stay inside the band.
        Dim margin_y As Single = 3500 / prnUnit - 2 * chry
        Dim yp(11) As Single
        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        For i = startIndex To shape.znum2 - 1
            ' Requires a full band plus two character heights. The level index is kept so the next
            ' page redraws from this level.
            If cur_y + hPlan + 2 * chry > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            For j = 0 To shape.ynum - 1
                yp(j) = yOrg(j) + cur_y + hPlan - margin_y
            Next
            ' Level title at row 2, column 2 relative to cur_y, which falls near the top of the
            ' band above the plan.
            putString1(g, fntGothic8, 2, 2, shape.zname2(i) & " 階")

            ' listFloor(i).dati is the level's plan table, indexed by X grid, Y grid and a slot
            ' number that printPlan decodes.
            printPlan(g, xp, yp, listFloor(i).dati)

            cur_y += hPlan

        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Draws one floor plan from the plan table in this order: grid labels and dimensions, slab
    ''' sets, cantilever slabs, beams along X and Y, cantilever beams, and finally columns. Slots 0
    ''' and 2 hold the beam ids along X and Y, and 1 and 3 their span counts. Slots 6 to 8 hold a
    ''' slab set and its X and Y span counts, 11 to 14 cantilever beams in four directions, 15 to 18
    ''' cantilever slab sets, and 19 the column id. Columns come last because their white-filled
    ''' symbols must cover the beam lines.
    ''' </summary>
    Private Sub printPlan _
    (ByVal g As Graphics, ByVal xpos() As Single, ByVal ypos() As Single _
    , ByVal plan(,,) As Integer)

        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho7 As New Font(fontMincho, fontSize3)

        'gind
        Dim xg As Single
        ' X grid labels and spans are placed 2500 mm below the first Y line, since larger page y
        ' is lower.
        Dim yg As Single = ypos(0) + 2500 / prnUnit
        For i = 0 To shape.xnum - 1
            Dim p As Point = prnPos(shape.xname(i), xpos(i), yg, 0)
            g.DrawString(shape.xname(i), fntGothic8, Brushes.Black _
                , p.X, p.Y + 2 * chrx)
            If i < shape.xnum - 1 Then
                prnGuideLine(g, fntMincho8, xpos(i), yg, xpos(i + 1), yg _
                            , 0, shape.xlen(i))
            End If
        Next
        ' Y grid labels and spans are placed 2500 mm left of the first X line and drawn
        ' vertically.
        xg = xpos(0) - 2500 / prnUnit
        For j = 0 To shape.ynum - 1
            Dim p As Point = prnPos(shape.yname(j), xg, ypos(j), 0, 2)
            g.DrawString(shape.yname(j), fntGothic8, Brushes.Black _
                , p.X - 2 * chrx, p.Y - chrx)
            If j < shape.ynum - 1 Then
                prnGuideLine(g, fntMincho8, xg, ypos(j), xg, ypos(j + 1) _
                             , 1, shape.ylen(j))
            End If
        Next
        'slab and sabset
        For i = 0 To shape.xnum - 2
            For j = 0 To shape.ynum - 2
                ' A slab set is drawn only when its id and both of its span counts are set.
                If plan(i, j, 6) > 0 And plan(i, j, 7) > 0 And plan(i, j, 8) > 0 Then
                    prnSlabSet(g, xpos, ypos, plan, fntMincho7, i, j, plan(i, j, 6))
                End If
            Next
        Next
        'nidicall alpha
        For i = 0 To shape.xnum - 1
            For j = 0 To shape.ynum - 1
                ' A cantilever slab hangs off a beam along X (slots 15 or 16, with cantilever
                ' lengths taken from slots 13 or 14 at both ends) or along Y (slots 17 or 18 with
                ' slots 11 or 12). The first non-zero slot of each pair wins.
                If plan(i, j, 0) > 0 And plan(i, j, 1) > 0 Then '    i to i+1, j
                    If plan(i, j, 15) > 0 Then
                        prnCantiSlab(g, xpos, ypos, fntMincho7 _
                             , i, j, i + plan(i, j, 1), j, 3 _
                             , plan(i, j, 15), plan(i, j, 13), plan(i + plan(i, j, 1), j, 13))
                    ElseIf plan(i, j, 16) > 0 Then
                        prnCantiSlab(g, xpos, ypos, fntMincho7 _
                             , i, j, i + plan(i, j, 1), j, 4 _
                             , plan(i, j, 16), plan(i, j, 14), plan(i + plan(i, j, 1), j, 14))
                    End If
                End If
                If plan(i, j, 2) > 0 And plan(i, j, 3) > 0 Then '    i, j to j+1
                    If plan(i, j, 17) > 0 Then
                        prnCantiSlab(g, xpos, ypos, fntMincho7 _
                             , i, j, i, j + plan(i, j, 3), 1 _
                             , plan(i, j, 17), plan(i, j, 11), plan(i, j + plan(i, j, 3), 11))
                    ElseIf plan(i, j, 18) > 0 Then
                        prnCantiSlab(g, xpos, ypos, fntMincho7 _
                             , i, j, i, j + plan(i, j, 3), 2 _
                             , plan(i, j, 18), plan(i, j, 12), plan(i, j + plan(i, j, 3), 12))
                    End If
                End If
            Next
        Next

        For i = 0 To shape.xnum - 2
            For j = 0 To shape.ynum - 1
                ' A beam runs from grid i to grid i plus its span count, so one beam can cross
                ' several grid lines.
                If plan(i, j, 0) > 0 And plan(i, j, 1) > 0 Then '     i to i+1, j
                    prnBeamPlan(g, fntMincho7, xpos(i), ypos(j) _
                                , xpos(i + plan(i, j, 1)), ypos(j) _
                                , 0, listBeam(plan(i, j, 0)).name)
                End If
            Next
        Next
        For i = 0 To shape.xnum - 1
            For j = 0 To shape.ynum - 2
                If plan(i, j, 2) > 0 And plan(i, j, 3) > 0 Then '     i to i, j+1
                    prnBeamPlan(g, fntMincho7, xpos(i), ypos(j) _
                                , xpos(i), ypos(j + plan(i, j, 3)) _
                                , 1, listBeam(plan(i, j, 2)).name)
                End If
            Next
        Next
        '   cantilever
        For i = 0 To shape.xnum - 1
            For j = 0 To shape.ynum - 1
                ' k from 1 to 4 reads slots 11 to 14: leftward, rightward, downward on the page
                ' (toward lower Y) and upward. Each length is listBeam dati(10) in mm.
                For k = 1 To 4
                    Dim ncant As Integer = plan(i, j, 10 + k)
                    If ncant > 0 Then
                        Dim lenBeam As Single = listBeam(ncant).dati(10) / prnUnit
                        Select Case k
                            Case 1
                                prnBeamPlan(g, fntMincho7 _
                                      , xpos(i) - lenBeam, ypos(j), xpos(i), ypos(j) _
                                      , 0, listBeam(ncant).name)
                            Case 2
                                prnBeamPlan(g, fntMincho7 _
                                      , xpos(i), ypos(j), xpos(i) + lenBeam, ypos(j) _
                                      , 0, listBeam(ncant).name)
                            Case 3
                                prnBeamPlan(g, fntMincho7 _
                                      , xpos(i), ypos(j) + lenBeam, xpos(i), ypos(j) _
                                      , 1, listBeam(ncant).name)
                            Case 4
                                prnBeamPlan(g, fntMincho7 _
                                      , xpos(i), ypos(j), xpos(i), ypos(j) - lenBeam _
                                      , 1, listBeam(ncant).name)
                        End Select
                    End If
                Next
            Next
        Next
        For i = 0 To shape.xnum - 1
            For j = 0 To shape.ynum - 1
                ' Drawn last so the white column symbols cover the ends of the beam lines.
                If plan(i, j, 19) > 0 Then
                    prnColumnPlan(g, fntMincho7 _
                             , xpos(i), ypos(j), plan(i, j, 19) _
                             , listColumn(plan(i, j, 19)).name)
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Draws a beam line and its name. xy 0 marks a horizontal line with the name centred above it;
    ''' any other value labels a vertical line with text rotated by putRotate90 beside its midpoint.
    ''' A non-zero subBeam thins the pen from 0.3 to 0.1 character widths. An empty name is skipped
    ''' only for horizontal lines.
    ''' </summary>
    Private Sub prnBeamPlan _
        (ByVal g As Graphics, ByVal fnt As Font, ByVal x1 As Single, ByVal y1 As Single _
        , ByVal x2 As Single, ByVal y2 As Single, ByVal xy As Integer, ByVal name As String _
        , Optional ByVal subBeam As Integer = 0)
        Dim cy As Single = chry
        Dim cx As Single = chrx / 2
        Dim wd As Single = If(subBeam = 0, 0.3 * chrx, 0.1 * chrx)
        Dim pen As New Pen(Color.Black)
        pen.Width = wd
        g.DrawLine(pen, x1, y1, x2, y2)
        If xy = 0 Then
            If name <> "" Then
                Dim pos As Point = prnPos(name, (x1 + x2) / 2, y1, 0)
                g.DrawString(name, fnt, Brushes.Black, pos.X, pos.Y - cy - cx)
            End If
        Else
            Dim pos As Point = prnPos(name, x1, (y1 + y2) / 2, 1, 0)
            putRotate90(g, name, fnt, pos.X, pos.Y)
        End If
    End Sub
    ''' <summary>
    ''' Draws a column symbol centred on the node, chosen by listColumn dati(0). 0 is an H whose web
    ''' runs along X, 1 the same turned, 2 a square outline and 3 a circle, matching the section
    ''' kinds printColumnList names. The white fill hides beam lines underneath; any other value
    ''' draws no symbol but still writes the name.
    ''' </summary>
    Private Sub prnColumnPlan _
        (ByVal g As Graphics, ByVal fnt As Font, ByVal x As Single, ByVal y As Single _
        , ByVal index As Integer, ByVal name As String)
        Dim brush As New SolidBrush(Color.White)
        Dim pen As New Pen(Color.Black, 0.3 * chrx)
        Dim x1, x2, y1, y2 As Single
        Select Case listColumn(index).dati(0)
            Case 0
                x1 = x - 0.4 * chry : x2 = x + 0.4 * chry
                y1 = y - 0.25 * chry : y2 = y + 0.25 * chry
                g.FillRectangle(brush, x1, y1, x2 - x1, y2 - y1)
                g.DrawLine(pen, x1, y, x2, y)
                g.DrawLine(pen, x1, y1, x1, y2)
                g.DrawLine(pen, x2, y1, x2, y2)
            Case 1
                x1 = x - 0.25 * chry : x2 = x + 0.25 * chry
                y1 = y - 0.4 * chry : y2 = y + 0.4 * chry
                g.FillRectangle(brush, x1, y1, x2 - x1, y2 - y1)
                g.DrawLine(pen, x, y1, x, y2)
                g.DrawLine(pen, x1, y1, x2, y1)
                g.DrawLine(pen, x1, y2, x2, y2)
            Case 2
                x1 = x - 0.4 * chry : x2 = x + 0.4 * chry
                y1 = y - 0.4 * chry : y2 = y + 0.4 * chry
                g.FillRectangle(brush, x1, y1, x2 - x1, y2 - y1)
                g.DrawRectangle(pen, x1, y1, x2 - x1, y2 - y1)
            Case 3
                x1 = x - 0.4 * chry : x2 = x + 0.4 * chry
                y1 = y - 0.4 * chry : y2 = y + 0.4 * chry
                g.FillRectangle(brush, x1, y1, x2 - x1, y2 - y1)
                g.DrawEllipse(pen, x1, y1, x2 - x1, y2 - y1)
        End Select
        g.DrawString(name, fnt, Brushes.Black, x + 0.5 * chry, y + 0.5 * chry)
    End Sub
    ''' <summary>
    ''' Labels the slabs and draws the sub beams inside one slab set, returning at once when the
    ''' set's slab slot dati(9) is 0. The panel corners are converted to Integer page coordinates
    ''' and passed to infoSlabPlan. It fills sld with slab rectangles (columns 0 to 3) and slab ids
    ''' (4), and sub1 with sub-beam endpoints (0 to 3) and ids (4), both counted from row 1. A sub
    ''' beam whose two y values match is drawn as horizontal.
    ''' </summary>
    Private Sub prnSlabSet _
        (ByVal g As Graphics, ByVal xpos() As Single, ByVal ypos() As Single _
        , ByVal plan(,,) As Integer, ByVal fnt As Font, ByVal x0 As Integer, ByVal y0 As Integer _
        , ByVal index As Integer)
        If listSlabSet(index).dati(9) = 0 Then Exit Sub
        Dim x1 As Integer = xpos(x0)
        ' (x1, y1) is the left end of the far Y line and (x2, y2) the right end of the first one,
        ' i.e. the top-left and bottom-right corners on the page.
        Dim y1 As Integer = ypos(y0 + plan(x0, y0, 8))
        Dim x2 As Integer = xpos(x0 + plan(x0, y0, 7))
        Dim y2 As Integer = ypos(y0)
        Dim nslab As Integer = 0
        Dim nsub As Integer = 0
        Dim sld(,) As Integer = Nothing
        Dim sub1(,) As Integer = Nothing
        Call infoSlabPlan(x1, y1, x2, y2, index, prnUnit, sld, sub1, nslab, nsub)
        For i = 1 To nslab
            If sld(i, 4) > 0 Then
                Dim p As Point = prnPos(listSlab(sld(i, 4)).name _
                        , (sld(i, 0) + sld(i, 2)) \ 2, (sld(i, 1) + sld(i, 3)) \ 2, 0)
                g.DrawString(listSlab(sld(i, 4)).name, fnt, Brushes.Black, p.X, p.Y - chry)
            End If
        Next
        If nsub > 0 Then
            For i = 1 To nsub
                If sub1(i, 1) = sub1(i, 3) Then
                    prnBeamPlan(g, fnt, sub1(i, 0), sub1(i, 1), sub1(i, 2), sub1(i, 3), 0 _
                                , listSubBeam(sub1(i, 4)).name, 1)
                Else
                    prnBeamPlan(g, fnt, sub1(i, 0), sub1(i, 1), sub1(i, 2), sub1(i, 3), 1 _
                                , listSubBeam(sub1(i, 4)).name, 1)
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Draws the free-edge sub beam and the slab name of a cantilever slab hanging from the beam
    ''' between nodes (nx1, ny1) and (nx2, ny2). The overhang is the dati(10) cantilever length of
    ''' the beams at the two ends: the shorter when both exist, otherwise the one present (1500 and
    ''' 1200 mm give 1200). dir 1 and 2 move the edge left and right, so it is vertical (xy 1); 3
    ''' moves it down the page and 4 up. The edge takes sub beam dati(7) and slab dati(9) of the
    ''' slab set.
    ''' </summary>
    Private Sub prnCantiSlab _
        ( _
        ByVal g As Graphics, ByVal xpos() As Single, ByVal ypos() As Single _
        , ByVal fnt As Font _
        , ByVal nx1 As Integer, ByVal ny1 As Integer, ByVal nx2 As Integer, ByVal ny2 As Integer _
        , ByVal dir As Integer, ByVal idSlab As Integer _
        , ByVal idBeam1 As Integer, ByVal idBeam2 As Integer _
        )

        Dim x0 As Single = xpos(nx1)
        Dim y0 As Single = ypos(ny1)
        Dim x3 As Single = xpos(nx2)
        Dim y3 As Single = ypos(ny2)
        Dim len1 As Integer = If(idBeam1 > 0, listBeam(idBeam1).dati(10), 0)
        Dim len2 As Integer = If(idBeam2 > 0, listBeam(idBeam2).dati(10), 0)
        Dim len0 As Integer
        ' When neither end has a cantilever beam, len0 stays 0 and the edge line lies on the
        ' supporting beam itself.
        If len1 > 0 And len2 > 0 Then
            len0 = Math.Min(len1, len2)
        ElseIf len1 > 0 Then
            len0 = len1
        Else
            len0 = len2
        End If
        Dim sizeCanti As Single = len0 / prnUnit
        Dim x1, y1, x2, y2, xc, yc As Single
        Dim xy As Integer = If(dir <= 2, 1, 0)
        Select Case dir
            Case 1
                x1 = x0 - sizeCanti : y1 = y0 : x2 = x3 - sizeCanti : y2 = y3
                xc = x0 - 0.5 * sizeCanti : yc = (y0 + y3) / 2
            Case 2
                x1 = x0 + sizeCanti : y1 = y0 : x2 = x3 + sizeCanti : y2 = y3
                xc = x0 + 0.5 * sizeCanti : yc = (y0 + y3) / 2
            Case 3
                x1 = x0 : y1 = y0 + sizeCanti : x2 = x3 : y2 = y3 + sizeCanti
                xc = (x0 + x3) / 2 : yc = y0 + 0.5 * sizeCanti
            Case Else
                x1 = x0 : y1 = y0 - sizeCanti : x2 = x3 : y2 = y3 - sizeCanti
                xc = (x0 + x3) / 2 : yc = y0 - 0.5 * sizeCanti
        End Select
        Call prnBeamPlan(g, fnt, x1, y1, x2, y2 _
                         , xy _
                         , listSubBeam(listSlabSet(idSlab).dati(7)).name _
                         , 1)    '   cantilever sub beam
        Dim p As Point = prnPos( _
              listSlab(listSlabSet(idSlab).dati(9)).name, xc, yc, 0)
        g.DrawString(listSlab(listSlabSet(idSlab).dati(9)).name _
                     , fnt, Brushes.Black, p.X, p.Y)


    End Sub
    ''' <summary>
    ''' Draws frame elevations in bands of height hFrame. Frames 0 to ynum - 1 run along X, one per
    ''' Y grid line, using horizontal positions xp; frames from ynum onward run along Y, using yp.
    ''' result 0 draws the input members and any other value the analysis model with results. Page
    ''' breaks work as in pagePlan, with the frame number kept in startIndex when the next band does
    ''' not fit.
    ''' </summary>
    Private Function pageFrame(ByVal g As Graphics, Optional ByVal result As Integer = 0) As Integer

        Dim margin_x As Single = origin_x + 3500 / prnUnit
        Dim xp(11) As Single
        ' xp and yp are rebuilt here from the spans rather than taken from xOrg, and both start at
        ' the same left margin.
        xp(0) = margin_x
        For i = 1 To shape.xnum - 1
            xp(i) = xp(i - 1) + shape.xlen(i - 1) / prnUnit
        Next
        Dim yp(11) As Single
        yp(0) = margin_x
        For j = 1 To shape.ynum - 1
            yp(j) = yp(j - 1) + shape.ylen(j - 1) / prnUnit
        Next
        Dim zp(6) As Single
        Dim zlen(6) As Double
        Dim fntGothic8r As New Font(fontGothic, fontSize2)
        Dim margin_y As Single = 3500 / prnUnit - 2 * chrx
        For n = startIndex To shape.ynum + shape.xnum - 1
            If cur_y + hFrame + 2 * chry > bottom_y Then
                startIndex = n
                cur_y = origin_y
                Return 0
            End If
            ' Level positions are recomputed for each frame because, in result mode, storey
            ' heights come from that frame's own analysis model.
            setFrameZpos(n, margin_y, result, zlen, zp)

            If n < shape.ynum Then
                putString1(g, fntGothic8r, 2, 2, shape.yname(n) & " 通")
                printFrame(g, xp, zp, zlen, n, result)
            Else
                putString1(g, fntGothic8r, 2, 2, shape.xname(n - shape.ynum) & " 通")
                printFrame(g, yp, zp, zlen, n, result)
            End If

            cur_y += hFrame

        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Fills zlen with storey heights in mm and zpos with the page y of each level for one frame.
    ''' result 0 takes the shared input heights zlen2 and the offsets zOrg; otherwise the heights
    ''' come from infoFrame(target).height and the offsets are rebuilt from them. Either way the
    ''' base level lands at cur_y + hFrame - marginy, so cur_y must already point at the top of the
    ''' band.
    ''' </summary>
    Private Sub setFrameZpos _
            (ByVal target As Integer, ByVal marginy As Single, ByVal result As Integer _
             , ByRef zlen() As Double, ByRef zpos() As Single)
        If result = 0 Then
            For j = 0 To shape.znum2 - 2
                zlen(j) = shape.zlen2(j)
            Next
            For j = 0 To shape.znum2 - 1
                zpos(j) = zOrg(j) + cur_y + hFrame - marginy
            Next
        Else
            zpos(0) = 0
            For j = 0 To shape.znum2 - 2
                zlen(j) = infoFrame(target).height(j)
                zpos(j + 1) = zpos(j) - zlen(j) / prnUnit
            Next
            For j = 0 To shape.znum2 - 1
                zpos(j) = zpos(j) + cur_y + hFrame - marginy
            Next
        End If
    End Sub
    ''' <summary>
    ''' Draws one frame elevation. makeFrameView fills frame(grid, level, slot) and returns the last
    ''' grid index, xmax. After the grid labels it either hands off to printFrameResult (result
    ''' above 0) or draws the input members in layers: walls first as gray fills, then beams,
    ''' columns, cantilevers and supports, so lines stay on top. Slots: 0 beam id, 1 beam span
    ''' count, 4 column id, 5 column storey count, 8 support type, 11 to 14 pin flags, 15 to 17 wall
    ''' id, width and height, 18 top-level height offset, 19 and 20 left and right cantilevers.
    ''' </summary>
    Private Sub printFrame _
    (ByVal g As Graphics, ByVal xpos() As Single, ByVal ypos() As Single _
     , ByVal zlen() As Double, ByVal target As Integer _
     , Optional ByVal result As Integer = 0)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim xmax As Integer
        Dim frame(11, 6, 21) As Integer
        xmax = makeFrameView(target, frame)
        Dim xg, yg As Single
        xg = xpos(0) - 2500 / prnUnit
        ' Grid labels go 2000 mm below the base level, and level labels 2500 mm left of the first
        ' grid line.
        yg = ypos(0) + 2000 / prnUnit
        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho7 As New Font(fontMincho, fontSize3)

        Dim i, j As Integer
        For i = 0 To xmax
            ' Frames along X are labelled with X grid names and spans, frames along Y with Y
            ' names; here ypos holds the level positions.
            If target < shape.ynum Then
                Dim p As Point = prnPos(shape.xname(i), xpos(i), yg, 0)
                g.DrawString(shape.xname(i), fntGothic8, Brushes.Black _
                    , p.X, p.Y + 2 * chrx)
                If i < xmax Then
                    prnGuideLine(g, fntMincho8, xpos(i), yg, xpos(i + 1), yg _
                                , 0, shape.xlen(i))
                End If
            Else
                Dim p As Point = prnPos(shape.yname(i), xpos(i), yg, 0)
                g.DrawString(shape.yname(i), fntGothic8, Brushes.Black _
                    , p.X, p.Y + 2 * chrx)
                If i < xmax Then
                    prnGuideLine(g, fntMincho8, xpos(i), yg, xpos(i + 1), yg _
                                , 0, shape.ylen(i))
                End If
            End If
        Next
        For j = 0 To shape.znum2 - 1
            Dim p As Point = prnPos(shape.zname2(j), xg, ypos(j), 0, 2)
            g.DrawString(shape.zname2(j), fntGothic8, Brushes.Black _
                , p.X - 2 * chrx, p.Y - chrx)
            If j < shape.znum2 - 1 Then
                prnGuideLine(g, fntMincho8, xg, ypos(j), xg, ypos(j + 1) _
                    , 1, zlen(j))
            End If
        Next

        If result > 0 Then
            printFrameResult(g, target, xpos(0), ypos(0))
            Exit Sub
        End If
        '       wall
        Dim roomHeight As Integer
        For k = 0 To xmax - 1
            For j = 0 To shape.znum2 - 2
                ' A wall covers frame(k, j, 16) grid intervals and frame(k, j, 17) storeys,
                ' starting at its lower-left cell.
                If frame(k, j, 15) > 0 Then
                    roomHeight = frame(k, j, 17)
                    prnWallFrame(g, xpos, ypos, fntMincho7, frame, k, k + frame(k, j, 16) _
                                 , j, j + roomHeight)
                End If
            Next
        Next

        For i = 0 To xmax - 1
            For j = 0 To shape.znum2 - 1
                If frame(i, j, 0) > 0 And frame(i, j, 1) > 0 Then ' from i to i+1, j
                    prnBeamFrame(g, xpos, ypos, fntMincho7, frame, i, j)
                End If
            Next
        Next

        Dim rigid As Integer = 0
        ' A rigid zone at column bases is shown only after analysis (done above 0), when
        ' shape.dati(15) is set and shape.dati(17) is 0. printBasic labels these as the base
        ' rigid-zone option and as taking the lowest storey height from the ground-beam depth. The
        ' zone length is half of infoFrame(target).stdBeam(0) in mm.
        If done > 0 And shape.dati(15) > 0 And shape.dati(17) = 0 Then
            rigid = CInt(0.5 * infoFrame(target).stdBeam(0))
        End If
        For i = 0 To xmax
            For j = 0 To shape.znum2 - 2
                ' A column runs from level j up to level j + frame(i, j, 5).
                If frame(i, j, 4) > 0 And frame(i, j, 5) > 0 Then ' i,j to j+1)
                    prnColumnFrame(g, xpos, ypos, fntMincho7, frame, i, j, rigid)
                End If
            Next
        Next

        For i = 0 To xmax
            For j = 0 To shape.znum2 - 1
                If frame(i, j, 19) > 0 Then '   cantilever
                    prnCantiFrame(g, xpos, ypos, fntMincho7, i, j, 0, frame(i, j, 19))
                ElseIf frame(i, j, 20) > 0 Then
                    prnCantiFrame(g, xpos, ypos, fntMincho7, i, j, 1, frame(i, j, 20))
                End If
            Next
        Next
        '       support
        For i = 0 To xmax
            ' One support symbol per grid line on the base level; type 0 draws nothing.
            prnSup(g, xpos(i), ypos(0), frame(i, 0, 8))
        Next

    End Sub
    ''' <summary>
    ''' Draws the beam that starts at grid n1 on level nz, by its kind listBeam dati(1). 0 is
    ''' horizontal with optional knee braces (dati(3) on; dati(4) and dati(5) their reach). 1 is
    ''' sloped. 2 is a gable with apex rise dati(8) and an optional tie whose height is dati(9), 0
    ''' meaning eaves to eaves. 4 is a truss of depth dati(12) with dati(13) panels. Kind 3, the
    ''' cantilever, draws nothing here; prnCantiFrame handles it. On the top level each end moves up
    ''' by slot 18 of its own grid.
    ''' </summary>
    Private Sub prnBeamFrame _
            (ByVal g As Graphics, ByVal xpos() As Single, ByVal ypos() As Single _
             , ByVal fnt As Font, ByVal frame(,,) As Integer, ByVal n1 As Integer _
             , ByVal nz As Integer)

        Dim n2 As Integer = n1 + frame(n1, nz, 1)
        Dim x1 As Single = xpos(n1)
        Dim x2 As Single = xpos(n2)
        Dim y1, y2 As Single
        y1 = ypos(nz)
        y2 = ypos(nz)
        If nz = shape.znum2 - 1 Then
            y1 -= frame(n1, nz, 18) / prnUnit
            y2 -= frame(n2, nz, 18) / prnUnit
        End If
        Dim penBold As New Pen(Color.Black, wBold)
        Dim penNormal As New Pen(Color.Black, wNormal)
        Dim n As Integer = frame(n1, nz, 0)
        Dim dy As Double = 0.25 * chrx
        Select Case listBeam(n).dati(1)
            Case 0
                g.DrawLine(penBold, x1, y1, x2, y2)
                ' Pin circles sit one radius inside each end that slots 11 and 12 flag as pinned.
                If frame(n1, nz, 11) = 1 Then prnPin(g, x1 + rpin, y1, 1)
                If frame(n1, nz, 12) = 1 Then prnPin(g, x2 - rpin, y2, 1)
                If listBeam(n).dati(3) > 0 Then
                    Dim dx As Single = listBeam(n).dati(4) / prnUnit
                    Dim dz As Single = listBeam(n).dati(5) / prnUnit
                    ' Each knee brace runs from dz below its end to dx along the beam.
                    g.DrawLine(penNormal, x1, y1 + dz, x1 + dx, y1)
                    g.DrawLine(penNormal, x2 - dx, y2, x2, y2 + dz)
                End If
                Dim pb As Point = prnPos(listBeam(n).name, (x1 + x2) / 2, y1, 0)
                g.DrawString(listBeam(n).name, fnt, Brushes.Black _
                             , pb.X, pb.Y - chry - dy)
            Case 1
                g.DrawLine(penBold, x1, y1, x2, y2)
                Dim pb As Point = prnPos(listBeam(n).name _
                                         , (x1 + x2) / 2, (y1 + y2) / 2, 0)
                g.DrawString(listBeam(n).name, fnt, Brushes.Black _
                             , pb.X, pb.Y - chry - dy)
            Case 2
                Dim xc As Single = (x1 + x2) / 2
                Dim yc As Single = y1 - listBeam(n).dati(8) / prnUnit
                g.DrawLine(penBold, x1, y1, xc, yc)
                g.DrawLine(penBold, xc, yc, x2, y2)
                If listBeam(n).dati(3) > 0 Then
                    If listBeam(n).dati(9) = 0 Then
                        g.DrawLine(penNormal, x1, y1, x2, y2)
                    Else
                        Dim z As Single = y1 - listBeam(n).dati(9) / prnUnit
                        ' posOnLine3 gives the x on each rafter at the tie height z, and the tie
                        ' is drawn between those two points.
                        Dim x8 As Single = posOnLine3(x1, y1, xc, yc, z)
                        Dim x9 As Single = posOnLine3(xc, yc, x2, y2, z)
                        g.DrawLine(penNormal, x8, z, x9, z)
                    End If
                End If
                Dim pb As Point = prnPos(listBeam(n).name, (xc + x1) / 2, (yc + y1) / 2, 0)
                g.DrawString(listBeam(n).name, fnt, Brushes.Black _
                             , pb.X - chrx, pb.Y - chry - dy)
            Case 4
                ' dati(11) 0 or 1 is a parallel-chord truss whose bottom chord lies dati(12) below
                ' the top one (larger page y); 2 is the gable truss in the Else branch.
                If listBeam(n).dati(11) < 2 Then '  horizontal
                    g.DrawLine(penBold, x1, y1, x2, y2)
                    Dim z As Single = y1 + listBeam(n).dati(12) / prnUnit
                    g.DrawLine(penBold, x1, z, x2, z)
                    Dim dx As Single = (x2 - x1) / listBeam(n).dati(13)
                    Dim x As Single = x1
                    ' Verticals stand at each panel point from the left end. Diagonals in the left
                    ' half slope one way and in the right half the other, and dati(11) 0 and 1
                    ' swap the two. With 4 panels, i 0 and 1 form the left half and 2 and 3 the
                    ' right.
                    For i = 0 To listBeam(n).dati(13) - 1
                        g.DrawLine(penNormal, x, z, x, y1)
                        Dim x8 As Single = x + dx
                        If i < listBeam(n).dati(13) \ 2 Then
                            If listBeam(n).dati(11) = 0 Then
                                g.DrawLine(penNormal, x, y1, x8, z)
                            Else
                                g.DrawLine(penNormal, x, z, x8, y1)
                            End If
                        Else
                            If listBeam(n).dati(11) = 0 Then
                                g.DrawLine(penNormal, x, z, x8, y1)
                            Else
                                g.DrawLine(penNormal, x, y1, x8, z)
                            End If
                        End If
                        x += dx
                    Next
                    Dim pb As Point = prnPos(listBeam(n).name, (x1 + x2) / 2, y1, 0)
                    g.DrawString(listBeam(n).name, fnt, Brushes.Black _
                                 , pb.X, pb.Y - chry - dy)
                Else '  mountaineous
                    g.DrawLine(penBold, x1, y1, x2, y2)
                    Dim y0 As Single = y1 - listBeam(n).dati(12) / prnUnit
                    Dim xc As Single = (x1 + x2) / 2
                    g.DrawLine(penBold, x1, y1, xc, y0)
                    g.DrawLine(penBold, xc, y0, x2, y2)
                    Dim dx As Single = (x2 - x1) / listBeam(n).dati(13)
                    ' dz is the rafter rise per page unit of x, used to find the rafter height
                    ' above each panel point.
                    Dim dz As Single = (y1 - y0) / (xc - x1)
                    Dim x As Single = 0
                    ' Panel points 1 to n - 1. The middle one (i = n \ 2) draws the king post and
                    ' restarts x at the ridge; left points measure x from x1 and right ones from
                    ' xc. With 6 panels, i 1 and 2 are on the left, 3 is the centre, and 4 and 5
                    ' fall at xc + dx and xc + 2 dx.
                    For i = 1 To listBeam(n).dati(13) - 1
                        If i = listBeam(n).dati(13) \ 2 Then
                            g.DrawLine(penNormal, xc, y1, xc, y0)
                            x = 0
                        ElseIf i < listBeam(n).dati(13) \ 2 Then
                            x += dx
                            Dim z As Single = y1 - dz * x
                            g.DrawLine(penNormal, x1 + x, y1, x1 + x, z)
                            g.DrawLine(penNormal, x1 + x, z, x1 + x + dx, y1)
                        Else
                            x += dx
                            Dim z As Single = y0 + dz * x
                            g.DrawLine(penNormal, xc + x, y1, xc + x, z)
                            g.DrawLine(penNormal, xc + x, z, xc + x - dx, y1)
                        End If
                    Next
                    Dim pb As Point = prnPos(listBeam(n).name, (x1 + xc) / 2, (y1 + y0) / 2, 0)
                    g.DrawString(listBeam(n).name, fnt, Brushes.Black _
                            , pb.X - chrx - dy, pb.Y - chry - dy)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Draws the column at grid n1 from level k1 up frame(n1, k1, 5) storeys, raising its top by
    ''' slot 18 when it reaches the top level. Slot 13 gives the bottom pin and slot 14 the top pin;
    ''' a pin value of 2 adds a filled centre in prnPin.
    ''' </summary>
    Private Sub prnColumnFrame _
            (ByVal g As Graphics, ByVal xpos() As Single, ByVal ypos() As Single _
             , ByVal fnt As Font, ByVal frame(,,) As Integer, ByVal n1 As Integer _
             , ByVal k1 As Integer _
             , Optional ByVal rgd As Integer = 0)

        Dim k2 As Integer = k1 + frame(n1, k1, 5)
        Dim x1 As Single = xpos(n1)
        Dim y1 As Single = ypos(k1)
        Dim y2 As Single = ypos(k2)
        If k2 = shape.znum2 - 1 Then
            y2 -= frame(n1, k2, 18) / prnUnit
        End If
        Dim pen As New Pen(Color.Black, wBold)
        g.DrawLine(pen, x1, y1, x1, y2)
        Dim yt As Single = y1
        ' Only on the base level, a positive rgd draws the first rgd millimetres at twice the
        ' width, and the bottom pin then sits above that zone instead of at the foot.
        If k1 = 0 And rgd > 0 Then
            yt = y1 - rgd / prnUnit
            pen.Width = wBold * 2
            g.DrawLine(pen, x1, y1, x1, yt)
        End If
        If frame(n1, k1, 13) > 0 Then prnPin(g, x1, yt - rpin, frame(n1, k1, 13))
        If frame(n1, k1, 14) > 0 Then prnPin(g, x1, y2 + rpin, frame(n1, k1, 14))
        Dim dx As Double = 0.5 * chrx
        Dim n As Integer = frame(n1, k1, 4)
        Dim p As Point = prnPos(listColumn(n).name, x1, (y1 + y2) \ 2, 1)
        g.DrawString(listColumn(n).name, fnt, Brushes.Black, p.X + dx, p.Y - chry)

    End Sub
    ''' <summary>
    ''' Draws a cantilever of listBeam(index) dati(10) mm from grid ni on level nz, leftward for
    ''' side 0 and rightward otherwise, with its name centred above it.
    ''' </summary>
    Private Sub prnCantiFrame _
    (ByVal g As Graphics, ByVal xpos() As Single, ByVal ypos() As Single _
    , ByVal fnt As Font, ByVal ni As Integer, ByVal nz As Integer _
    , ByVal side As Integer, ByVal index As Integer)

        Dim x1 As Single = xpos(ni)
        Dim z As Single = ypos(nz)
        Dim size As Single = listBeam(index).dati(10) / prnUnit
        Dim x2 As Single = If(side = 0, x1 - size, x1 + size)
        Dim pen As New Pen(Color.Black, wBold)
        Dim dy As Double = 0.25 * chrx
        g.DrawLine(pen, x1, z, x2, z)
        Dim p As Point = prnPos(listBeam(index).name, (x1 + x2) / 2, z, 0)
        g.DrawString(listBeam(index).name, fnt, Brushes.Black _
                     , p.X, p.Y - chry - dy)

    End Sub
    ''' <summary>
    ''' Draws a wall panel between grids n1 and n2 and levels k1 and k2, choosing the outline from
    ''' the beam on top of it, frame(n1, k2, 0): flat (0), sloped (1), gable (2) or truss (4). For
    ''' sloped and gable tops, horizontal members are spaced up to y0, half the rise above the top
    ''' level. The wall name goes one character height below the top-left corner.
    ''' </summary>
    Private Sub prnWallFrame _
        (ByVal g As Graphics, ByVal xpos() As Single, ByVal ypos() As Single _
         , ByVal fnt As Font, ByVal frame(,,) As Integer _
         , ByVal n1 As Integer, ByVal n2 As Integer _
         , ByVal k1 As Integer, ByVal k2 As Integer)

        Dim x1 As Single = xpos(n1)
        Dim x2 As Single = xpos(n2)
        Dim y1 As Single = ypos(k1)
        Dim y2 As Single = ypos(k2)
        Dim y3 As Single = ypos(k2)
        If k2 = shape.znum2 - 1 Then
            y2 -= frame(n1, k2, 18) / prnUnit
            y3 -= frame(n2, k2, 18) / prnUnit
        End If
        Dim s As String

        Select Case listBeam(frame(n1, k2, 0)).dati(1)
            Case 0
                wallFrame0(g, fnt, x1, x2, y1, y2 _
                        , frame(n1, k1, 15), 0, 0)
            Case 1
                Dim hh As Double = listBeam(frame(n1, k2, 0)).dati(7) / 2
                Dim y0 As Double = ypos(k2) - hh / prnUnit
                wallFrame1(g, fnt, x1, x2, y2, y3, y1, y0 _
                           , frame(n1, k1, 15), 0)
            Case 2
                Dim hh As Double = listBeam(frame(n1, k2, 0)).dati(8) / 2
                Dim y0 As Double = ypos(k2) - hh / prnUnit
                ' A gable whose two ends carry no top offset is split at mid-span into two half
                ' panels meeting at the apex y4; otherwise it is drawn as one sloped panel.
                If frame(n1, k2, 18) = 0 And frame(n2, k2, 18) = 0 Then
                    Dim x0 As Long = (x1 + x2) \ 2
                    Dim y4 As Single = y2 - listBeam(frame(n1, k2, 0)).dati(8) / prnUnit
                    wallFrame1(g, fnt, x1, x0, y2, y4, y1, y0 _
                               , frame(n1, k1, 15), 1)
                    wallFrame1(g, fnt, x0, x2, y4, y3, y1, y0 _
                               , frame(n1, k1, 15), 2)
                Else
                    wallFrame1(g, fnt, x1, x2, y2, y3, y1, y0 _
                               , frame(n1, k1, 15), 0)
                End If
            Case 4
                Dim th As Single _
                        = listBeam(frame(n1, k2, 0)).dati(12) / prnUnit
                wallFrame0(g, fnt, x1, x2, y1, y2 _
                        , frame(n1, k1, 15), th, listBeam(frame(n1, k2, 0)).dati(11))
        End Select
        s = listWall(frame(n1, k1, 15)).name
        g.DrawString(s, fnt, Brushes.Black, x1 + chry, y2 + chry)

    End Sub
    ''' <summary>
    ''' Draws a rectangular wall with top y2 and bottom y1; page y grows downward, so y1 is larger.
    ''' The gray fill and all support members are drawn only when listWall dati(0) is non-zero, so a
    ''' wall with dati(0) 0 shows at most its brace. dati(3) 1 runs dati(4) verticals (named by
    ''' column dati(6)) full height, with dati(5) horizontals (sub beam dati(7)) between them.
    ''' dati(3) 2 runs the horizontals full width, with the verticals between them.
    ''' </summary>
    Private Sub wallFrame0 _
    (ByVal g As Graphics, ByVal fnt As Font, ByVal x1 As Single, ByVal x2 As Single _
    , ByVal y1 As Single, ByVal y2 As Single, ByVal wall As Integer _
    , Optional ByVal th As Single = 0 _
    , Optional ByVal truss As Integer = 0)

        'Render solid fill
        Dim brush As New SolidBrush(colorGray1)
        Dim pen As New Pen(Brushes.Black, wNormal)
        Dim wd As Single = x2 - x1
        Dim ht As Single = y1 - y2
        Dim y4 As Single = y2
        ' Under a parallel-chord truss (truss below 2) the members stop at its bottom chord, th
        ' below the top. Truss 2 instead adds a triangular fill of height th above the top.
        If th > 0 And truss < 2 Then y4 += th
        If listWall(wall).dati(0) > 0 Then
            g.FillRectangle(brush, x1, y2, wd, ht)
            If truss = 2 Then '  山形トラス
                Dim p1 As New Point(CInt(x1), CInt(y2))
                Dim p3 As New Point(CInt(x2), CInt(y2))
                Dim p2 As New Point(CInt((x1 + x2) \ 2), CInt(y2 - th))
                Dim pointArray1 As Point() = {p1, p3, p2}
                g.FillPolygon(brush, pointArray1)
            End If
            If listWall(wall).dati(3) = 1 Then '   include column
                ' n verticals divide the width into n + 1 equal bays; dati(4) of 2 places them at
                ' a third and two thirds of the width.
                Dim dx As Single = wd / (listWall(wall).dati(4) + 1)
                Dim x As Single = x1
                Dim name As String = listColumn(listWall(wall).dati(6)).name
                For i = 1 To listWall(wall).dati(4)
                    x += dx
                    g.DrawLine(pen, x, y1, x, y4)
                    Dim p As Point = prnPos(name, x, (y1 + y4) / 2, 1, 0)
                    putRotate90(g, name, fnt, p.X, p.Y)
                Next
                If listWall(wall).dati(5) > 0 Then '   include subbeam
                    ' Horizontals are drawn bay by bay over dati(4) + 1 bays, so each one stops at
                    ' the verticals.
                    Dim dy As Integer = CInt((y1 - y4) / (listWall(wall).dati(5) + 1))
                    x = x1
                    name = listSubBeam(listWall(wall).dati(7)).name
                    For j = 0 To listWall(wall).dati(4)
                        Dim y As Single = y1
                        For k = 1 To listWall(wall).dati(5)
                            y -= dy
                            g.DrawLine(pen, x, y, x + dx, y)
                            Dim p As Point = prnPos(name, x + dx / 2, y, 0)
                            g.DrawString(name, fnt, Brushes.Black, p.X, p.Y - chry)
                        Next
                        x += dx
                    Next
                End If
            ElseIf listWall(wall).dati(3) = 2 Then ' include subbeam
                Dim dy As Single = (y1 - y4) / (listWall(wall).dati(5) + 1)
                Dim name As String = listSubBeam(listWall(wall).dati(7)).name
                Dim y As Single = y1
                For k = 1 To listWall(wall).dati(5)
                    y -= dy
                    g.DrawLine(pen, x1, y, x2, y)
                    Dim p As Point = prnPos(name, (x1 + x2) / 2, y, 0)
                    g.DrawString(name, fnt, Brushes.Black, p.X, p.Y - chry)
                Next
                If listWall(wall).dati(4) > 0 Then '   include column
                    Dim dx As Single = wd / (listWall(wall).dati(4) + 1)
                    y = y1
                    name = listColumn(listWall(wall).dati(6)).name
                    For j = 0 To listWall(wall).dati(5)
                        Dim x As Single = x1
                        For i = 1 To listWall(wall).dati(4)
                            x += dx
                            g.DrawLine(pen, x, y, x, y - dy)
                            Dim p As Point = prnPos(name, x, y - dy / 2, 1, 0)
                            putRotate90(g, name, fnt, p.X, p.Y)
                        Next
                        y -= dy
                    Next
                End If
            End If
        End If
        ' The brace spans the full panel from y1 to y2, ignoring any truss depth. dati(10) 0 is an
        ' X from corner to corner, 1 a V from the top corners to mid-bottom, and 2 an inverted V
        ' from the bottom corners to mid-top. dati(11) gives the brace name.
        If listWall(wall).dati(1) > 0 Then '   include brace
            Dim xc As Single = x1 + wd / 2
            Dim name As String = listBrace(listWall(wall).dati(11)).name
            Select Case listWall(wall).dati(10)
                Case 0  '   X
                    g.DrawLine(pen, x1, y1, x2, y2)
                    g.DrawLine(pen, x1, y2, x2, y1)
                    Dim xp As Single = x2 - wd / 2
                    Dim yp As Single = y2 + ht / 2
                    g.DrawString(name, fnt, Brushes.Black, xp + chrx, yp - chrx)
                Case 1 '    V
                    g.DrawLine(pen, x1, y2, xc, y1)
                    g.DrawLine(pen, x2, y2, xc, y1)
                    Dim xp As Single = x2 - wd / 4
                    Dim yp As Single = y2 + ht / 2
                    g.DrawString(name, fnt, Brushes.Black, xp, yp)
                Case 2 '    inverse V
                    g.DrawLine(pen, x1, y1, xc, y2)
                    g.DrawLine(pen, x2, y1, xc, y2)
                    Dim xp As Single = x2 - wd / 4
                    Dim yp As Single = y2 + ht / 2
                    g.DrawString(name, fnt, Brushes.Black, xp, yp - chry)
            End Select
        End If


    End Sub
    ''' <summary>
    ''' Draws a wall under a sloped top. y1 and y2 are the top at x1 and x2, y0 is the bottom, and
    ''' yav is the height that horizontal members are spaced up to. half 0 draws the whole panel, 1
    ''' the left half of a gable and 2 the right half.
    ''' </summary>
    Private Sub wallFrame1 _
    (ByVal g As Graphics, ByVal fnt As Font, ByVal x1 As Single, ByVal x2 As Single _
     , ByVal y1 As Single, ByVal y2 As Single, ByVal y0 As Single _
     , ByVal yav As Single, ByVal wall As Integer, Optional ByVal half As Integer = 0)

        'Render solid fill
        Dim brush As New SolidBrush(colorGray1)
        Dim pen As New Pen(Brushes.Black, wNormal)
        ' As in wallFrame0, the fill and every support member depend on dati(0). The fill is the
        ' quadrilateral from the bottom y0 at both ends up to the sloped top.
        If listWall(wall).dati(0) > 0 Then

            Dim p1 As New Point(CInt(x1), CInt(y0))
            Dim p2 As New Point(CInt(x2), CInt(y0))
            Dim p3 As New Point(CInt(x2), CInt(y2))
            Dim p4 As New Point(CInt(x1), CInt(y1))
            Dim pointArray() As Point = {p1, p2, p3, p4}
            g.FillPolygon(brush, pointArray)

            '           wall
            Dim vert As Integer = listWall(wall).dati(4)
            ' Each half of a gable takes half the verticals by integer division, so 3 becomes 1.
            If half > 0 Then vert \= 2
            Dim yc As Single = (y1 + y2) / 2
            If listWall(wall).dati(3) = 1 Then '   include column
                Dim dx As Single = (x2 - x1) / (vert + 1)
                Dim x As Single = x1
                Dim name As String = listColumn(listWall(wall).dati(6)).name
                ' Verticals stop at the sloped top. The i-th one rises to y1 - i * dy,
                ' interpolated between y1 and y2 across vert + 1 bays.
                Dim dy As Single = (y1 - y2) / (vert + 1)
                For i = 1 To vert
                    x += dx
                    Dim y As Single = y1 - i * dy
                    g.DrawLine(pen, x, y0, x, y)
                    Dim p As Point = prnPos(name, x, (y0 + yc) / 2, 1, 0)
                    putRotate90(g, name, fnt, p.X, p.Y)
                Next
                ' The right half also draws a vertical at its left edge, the apex, so the ridge
                ' member is drawn once rather than by both halves.
                If half = 2 Then
                    g.DrawLine(pen, x1, y0, x1, y1)
                    Dim p As Point = prnPos(name, x1, (y0 + yc) / 2, 1, 0)
                    putRotate90(g, name, fnt, p.X, p.Y)
                End If

                If listWall(wall).dati(5) > 0 Then '   include subbeam
                    name = listSubBeam(listWall(wall).dati(7)).name
                    ' Horizontals divide the height from y0 up to yav, not up to the sloped top;
                    ' with dati(5) 2 they sit at a third and two thirds of that height.
                    Dim dy1 As Single = (y0 - yav) / (listWall(wall).dati(5) + 1)
                    x = x1
                    For j = 0 To vert
                        Dim y As Single = y0
                        For k = 1 To listWall(wall).dati(5)
                            y -= dy1
                            g.DrawLine(pen, x, y, x + dx, y)
                            Dim p As Point = prnPos(name, x + dx / 2, y, 0)
                            g.DrawString(name, fnt, Brushes.Black, p.X, p.Y - chry)
                        Next
                        x += dx
                    Next
                End If
            ElseIf listWall(wall).dati(3) = 2 Then ' include subbeam
                Dim dy1 As Single = (y0 - yav) / (listWall(wall).dati(5) + 1)
                Dim name As String = listSubBeam(listWall(wall).dati(7)).name
                Dim y As Single = y0
                For k = 1 To listWall(wall).dati(5)
                    y -= dy1
                    g.DrawLine(pen, x1, y, x2, y)
                    ' A whole panel is labelled at its centre. Of a split gable only the right
                    ' half writes labels, at its left end (the apex), so each row is named once.
                    If half = 0 Then
                        Dim p As Point = prnPos(name, (x1 + x2) / 2, y, 0)
                        g.DrawString(name, fnt, Brushes.Black, p.X, p.Y - chry)
                    ElseIf half = 2 Then
                        Dim p As Point = prnPos(name, x1, y, 0)
                        g.DrawString(name, fnt, Brushes.Black, p.X, p.Y - chry)
                    End If
                Next
                If vert > 0 Then '   include column
                    Dim dx As Single = (x2 - x1) / (vert + 1)
                    y = y0
                    name = listColumn(listWall(wall).dati(6)).name
                    Dim dz As Single = (y1 - y2) / (vert + 1)
                    For j = 0 To listWall(wall).dati(5)
                        ' Vertical segments run between horizontals, and the last segment (j =
                        ' dati(5)) rises to the sloped top. Bay edge i 0 is skipped except in the
                        ' right half, where it is the apex.
                        For i = 0 To vert
                            Dim x As Single = x1 + i * dx
                            If i > 0 Or half = 2 Then
                                Dim y9 As Integer
                                If j < listWall(wall).dati(5) Then _
                                    y9 = y - dy1 _
                                Else y9 = y1 - i * dz
                                g.DrawLine(pen, x, y, x, y9)
                                Dim p As Point = prnPos(name, x, y - dy1 / 2, 1, 0)
                                putRotate90(g, name, fnt, p.X, p.Y)
                            End If
                        Next
                        y -= dy1
                    Next
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Draws the analysis model of one frame for the result sections and labels each member.
    ''' Members membOrder(target, 0) to membOrder(target, 1) are placed from node coordinates
    ''' dati(3) (horizontal) and dati(4) (vertical) in mm, relative to (x0, y0), the first grid line
    ''' at the base. Member kinds 0, 1, 6 and 7 are drawn bold and the rest with the normal pen; the
    ''' rest get values only in sections above 20. Cantilevers come from infoFrame slots 10 and 11
    ''' and get values only in sections 21 and 22.
    ''' </summary>
    Private Sub printFrameResult(ByVal g As Graphics, ByVal target As Integer _
                                 , ByVal x0 As Single, ByVal y0 As Single)
        Dim m1, m2 As Integer
        m1 = membOrder(target, 0)
        m2 = membOrder(target, 1)
        For m = m1 To m2
            Dim x1 As Single = x0 + infoNode(infoMemb(m).dati(4)).dati(3) / prnUnit
            Dim x2 As Single = x0 + infoNode(infoMemb(m).dati(5)).dati(3) / prnUnit
            Dim y1 As Single = y0 - infoNode(infoMemb(m).dati(4)).dati(4) / prnUnit
            Dim y2 As Single = y0 - infoNode(infoMemb(m).dati(5)).dati(4) / prnUnit
            Dim pen As New Pen(Color.Black)
            Select Case infoMemb(m).dati(3)
                Case 0, 1, 6, 7
                    pen.Width = wBold
                Case Else
                    pen.Width = wNormal
            End Select
            g.DrawLine(pen, x1, y1, x2, y2)
            Select Case infoMemb(m).dati(3)
                Case 0
                    prnBeamResult(g, m, x1, y1, x2, y2)
                Case 1
                    If infoMemb(m).dati(21) > 0 Then
                        ' dati(21) is the length of the base rigid zone, drawn at double width
                        ' upward from the column foot as in prnColumnFrame.
                        Dim yt As Single = y1 - infoMemb(m).dati(21) / prnUnit
                        pen.Width = wBold * 2
                        g.DrawLine(pen, x1, y1, x1, yt)
                    End If
                    prnColumnResult(g, m, x1, y1, x2, y2)
                Case 6, 7
                    prnTrussBeamResult(g, m, x1, y1, x2, y2)
                Case Else
                    If curContents > 20 Then prnTrussResult(g, m, x1, y1, x2, y2)
            End Select
        Next

        Dim xmax As Integer
        ' xmax is the last grid index along this frame.
        If target < shape.ynum Then xmax = shape.xnum - 1 Else xmax = shape.ynum - 1
        For j = 1 To shape.znum2 - 1
            For i = 0 To xmax
                For k = 0 To 1
                    If infoFrame(target).dati(i, j, 10 + k) > 0 Then
                        Dim x1 As Single = _
                                x0 + infoNode(infoFrame(target).dati(i, j, 0)).dati(3) / prnUnit
                        Dim y1 As Single = _
                                y0 - infoNode(infoFrame(target).dati(i, j, 0)).dati(4) / prnUnit
                        Dim size As Single = _
                            listBeam(infoFrame(target).dati(i, j, 10 + k)).dati(10) / prnUnit
                        Dim x2 As Single = If(k = 0, x1 - size, x1 + size)
                        Dim pen As New Pen(Color.Black, wBold)
                        g.DrawLine(pen, x1, y1, x2, y1)
                        If curContents = 21 Or curContents = 22 Then
                            ' load is 0 for section 21 and 1 for section 22; k selects the left or
                            ' right side.
                            prnCantiResult(g, target, i, j, k, curContents - 21, x1, y1)
                        End If
                    End If
                Next
            Next
        Next

    End Sub
    ''' <summary>
    ''' Labels a beam for the current result section. Sections 16 to 19 read load terms from
    ''' infoCmq: 16 sums the entries named by dati(11) and dati(12), while 17 to 19 use dati(14) to
    ''' dati(16). Sections 21 to 26 read stress set curContents - 21 from resf and draw the moment
    ''' curve. The end values q(0) and q(1) go at the two ends, q(2) below mid-span, and the larger
    ''' shear of q(3) and q(4) with a * above it. A missing entry (id 0 or resi 0) draws nothing.
    ''' </summary>
    Private Sub prnBeamResult _
            (ByVal g As Graphics, ByVal m As Integer _
             , ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim q(8) As Double
        Dim st() As String = New String(6) {}
        Select Case curContents
            Case 16, 17, 18, 19
                Dim n As Integer
                If curContents = 16 Then
                    n = 11
                Else
                    n = curContents - 3
                End If
                If infoMemb(m).dati(n) > 0 Then
                    For j = 0 To 8
                        q(j) = infoCmq(infoMemb(m).dati(n)).cmq(j)
                        If n = 11 Then q(j) += infoCmq(infoMemb(m).dati(12)).cmq(j)
                    Next
                    ' The start moment is printed with its sign reversed.
                    q(0) *= -1
                    If curContents = 18 Or curContents = 19 Then
                        Dim s As String = q(8).ToString("0.00")
                        ' In sections 18 and 19, q(8) is drawn as an arrow. On a level beam it
                        ' points up (3) for negative q(8) and down (4) otherwise. On a sloped beam
                        ' the angle is the member slope turned 90 degrees, with the side again
                        ' chosen by the sign.
                        If Math.Abs(y1 - y2) < 0.1 Then
                            Dim dir As Integer = If(q(8) < 0, 3, 4)
                            prnArrow(g, (x1 + x2) / 2 + chry, (y1 + y2) / 2 _
                                             , dir, s)
                        Else
                            Dim rad As Double = Math.Atan((y1 - y2) / (x2 - x1))
                            If q(8) < 0 Then
                                rad += Math.PI / 2
                            Else
                                rad -= Math.PI / 2
                            End If
                            prnArrow(g, (x1 + x2) / 2 + chry, (y1 + y2) / 2 _
                                             , 0, s, rad)
                        End If
                    End If
                Else
                    Exit Sub
                End If
            Case 21, 22, 23, 24, 25, 26
                Dim n As Integer
                n = curContents - 21
                If infoMemb(m).resi(n) > 0 Then
                    For j = 0 To 6
                        q(j) = infoMemb(m).resf(n, j)
                    Next
                    prnMomentCurve(g, x1, y1, x2, y2, q)
                Else
                    Exit Sub
                End If
        End Select
        For j = 0 To 2
            st(j) = strResult(q(j))
        Next
        st(3) = strValq(q(3), q(4))

        Dim fntMincho7 As New Font(fontMincho, fontSize3)
        Dim dx As Double = 0.5 * chrx
        Dim p As Point

        p = prnPos(st(0), x1, y1, 0, 1)
        g.DrawString(st(0), fntMincho7, Brushes.Black _
                     , p.X + dx, p.Y + dx)
        p = prnPos(st(1), x2, y2, 0, 2)
        g.DrawString(st(1), fntMincho7, Brushes.Black _
                     , p.X - dx, p.Y - chry - dx)
        p = prnPos(st(2), (x1 + x2) / 2, (y1 + y2) / 2, 0, 0)
        g.DrawString(st(2), fntMincho7, Brushes.Black _
                     , p.X, p.Y + dx)
        p = prnPos(st(3), (x1 + x2) / 2, (y1 + y2) / 2, 0, 0)
        g.DrawString(st(3), fntMincho7, Brushes.Black _
                     , p.X, p.Y - chry - dx)

    End Sub
    ''' <summary>
    ''' Labels a truss-type member. Sections 18 and 19 draw the q(8) load term of the infoCmq entry
    ''' in dati(15) or dati(16) as an arrow, as prnBeamResult does. Sections 21 to 26 use resf row
    ''' curContents - 21. They print the start moment when dati(6) is 0 and the end moment when
    ''' dati(20) is 2 and dati(7) is 0. The axial force in column 5 gets C when positive and T when
    ''' negative, written above the member for kind 6 and below it otherwise.
    ''' </summary>
    Private Sub prnTrussBeamResult _
            (ByVal g As Graphics, ByVal m As Integer _
             , ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim q(8) As Double
        Dim st() As String = New String(6) {}

        Dim n, dir As Integer
        Select Case curContents
            Case 18, 19
                n = If(curContents = 18, infoMemb(m).dati(15), infoMemb(m).dati(16))
                If n <= 0 Then Exit Sub
                Dim q0 As Double = infoCmq(n).cmq(8)
                Dim s As String = q0.ToString("0.00")
                If Math.Abs(y1 - y2) < 0.1 Then
                    dir = If(q0 < 0, 3, 4)
                    prnArrow(g, (x1 + x2) / 2 + chry, (y1 + y2) / 2 _
                             , dir, s)
                Else
                    Dim rad As Double = Math.Atan((y1 - y2) / (x2 - x1))
                    If q0 < 0 Then
                        rad += Math.PI / 2
                    Else
                        rad -= Math.PI / 2
                    End If
                    prnArrow(g, (x1 + x2) / 2 + chry, (y1 + y2) / 2 _
                             , 0, s, rad)
                End If
            Case 21, 22, 23, 24, 25, 26
                Dim n3 As Integer
                n3 = curContents - 21
                If infoMemb(m).resi(n3) > 0 Then
                    Dim s As String
                    Dim fnt As New Font(fontMincho, fontSize3)
                    Dim dx As Double = 0.5 * chrx
                    Dim p As Point
                    If infoMemb(m).dati(6) = 0 Then
                        s = strResult(infoMemb(m).resf(n3, 0))
                        p = prnPos(st(0), x1, y1, 0, 1)
                        g.DrawString(s, fnt, Brushes.Black _
                                     , p.X + dx, p.Y + dx)
                    End If
                    If infoMemb(m).dati(20) = 2 And infoMemb(m).dati(7) = 0 Then
                        s = strResult(infoMemb(m).resf(n3, 1))
                        p = prnPos(s, x2, y2, 0, 2)
                        g.DrawString(s, fnt, Brushes.Black _
                                     , p.X - dx, p.Y - chry - dx)
                    End If
                    s = strResult(infoMemb(m).resf(n3, 5))
                    If s <> "0" Then
                        If infoMemb(m).resf(n3, 5) > 0 Then
                            s = s & "C"
                        Else
                            s = s & "T"
                        End If
                    End If
                    p = prnPos(s, (x1 + x2) / 2, (y1 + y2) / 2, 0, 0)
                    If infoMemb(m).dati(3) = 6 Then
                        g.DrawString(s, fnt, Brushes.Black _
                            , p.X, p.Y - chry - dx)
                    Else
                        g.DrawString(s, fnt, Brushes.Black _
                            , p.X, p.Y + dx)
                    End If
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Labels a column with text rotated to read upward. Sections 18 and 19 draw the q(8) term as a
    ''' horizontal arrow a character above mid-height, pointing right for 18 and left for 19.
    ''' Sections 21 to 26 take resf row curContents - 21 and draw the moment curve. Then come the
    ''' bottom moment, the top moment and the larger shear with a *. The middle label is q(2) before
    ''' section 20 and the axial force with C or T from strValf after it.
    ''' </summary>
    Private Sub prnColumnResult _
            (ByVal g As Graphics, ByVal m As Integer _
             , ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim q(8) As Double
        Dim st() As String = New String(3) {}
        Select Case curContents
            Case 18, 19
                Dim n As Integer
                n = curContents - 3
                If infoMemb(m).dati(n) > 0 Then
                    For j = 0 To 8
                        q(j) = infoCmq(infoMemb(m).dati(n)).cmq(j)
                    Next
                    q(0) *= -1
                    Dim s As String = q(8).ToString("0.00")
                    Dim k As Integer
                    k = If(curContents = 18, 1, 2)
                    prnArrow(g, x1, (y1 + y2) / 2 - chry _
                             , k, s)
                Else
                    Exit Sub
                End If
            Case 21, 22, 23, 24, 25, 26
                Dim n As Integer
                n = curContents - 21
                If infoMemb(m).resi(n) > 0 Then
                    For j = 0 To 6
                        q(j) = infoMemb(m).resf(n, j)
                    Next
                    prnMomentCurve(g, x1, y1, x2, y2, q)
                Else
                    Exit Sub
                End If
        End Select
        st(0) = strResult(q(0))
        st(1) = strResult(q(1))
        If curContents < 20 Then
            st(2) = strResult(q(2))
        Else
            st(2) = strValf(q(5))
        End If
        st(3) = strValq(q(3), q(4))
        Dim fntMincho7 As New Font(fontMincho, fontSize3)
        Dim dx As Double = 0.5 * chrx
        Dim p As Point
        p = prnPos(st(0), x1, y1, 1, 1)
        putRotate90(g, st(0), fntMincho7, p.X + chry + chrx, p.Y - dx)
        p = prnPos(st(1), x2, y2, 1, 2)
        putRotate90(g, st(1), fntMincho7, p.X, p.Y + dx)
        p = prnPos(st(2), x1, (y1 + y2) / 2, 1, 0)
        putRotate90(g, st(2), fntMincho7, p.X + chry + chrx, p.Y + dx)
        p = prnPos(st(3), x1, (y1 + y2) / 2, 1, 0)
        putRotate90(g, st(3), fntMincho7, p.X, p.Y + dx)

    End Sub
    ''' <summary>
    ''' Prints the end value of a cantilever from infoFloor(nz).datf. For frames along X (target
    ''' below ynum) the index is (grid, frame, 1 + load + 4 * side); for frames along Y it is (frame
    ''' - ynum, grid, 9 + load + 4 * side). Example: a Y frame, right side (1), load 1 reads slot 9
    ''' + 1 + 4 = 14. Values of 0.1 or less are skipped. The left-side label ends at x1, and the
    ''' right-side one starts just after it.
    ''' </summary>
    Private Sub prnCantiResult _
            (ByVal g As Graphics, ByVal target As Integer _
             , ByVal ni As Integer, ByVal nz As Integer _
             , ByVal side As Integer, ByVal load As Integer _
             , ByVal x1 As Single, ByVal y1 As Single)
        Dim f As Double
        If target < shape.ynum Then
            f = infoFloor(nz).datf(ni, target, 1 + load + 4 * side)
        Else
            f = infoFloor(nz).datf(target - shape.ynum, ni, 9 + load + 4 * side)
        End If
        If f > 0.1 Then
            Dim s As String = strResult(f)
            Dim fnt As New Font(fontMincho, fontSize3)
            Dim dx As Double = 0.5 * chrx
            If side = 0 Then
                Dim p As Point = prnPos(s, x1, y1, 0, 2)
                g.DrawString(s, fnt, Brushes.Black _
                             , p.X - dx, p.Y - chry - dx)
            Else
                g.DrawString(s, fnt, Brushes.Black _
                             , x1 + dx, y1 + dx)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Prints the axial force of a brace or truss member for stress set curContents - 21, and skips
    ''' the member when resi is 0. The anchor lies 45 per cent of the way along each axis from the
    ''' smaller x and smaller y of the two ends. Member kind dati(3) then picks the offset, and kind
    ''' 8 is written rotated beside the member instead.
    ''' </summary>
    Private Sub prnTrussResult _
            (ByVal g As Graphics, ByVal m As Integer _
             , ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim n As Integer
        n = curContents - 21
        If infoMemb(m).resi(n) = 0 Then Exit Sub
        Dim s As String = strValf(infoMemb(m).resf(n, 5))
        Dim dx As Single = 0.45 * Math.Abs(x2 - x1)
        Dim dy As Single = 0.45 * Math.Abs(y2 - y1)
        Dim x9, y9 As Single
        x9 = If(x2 > x1, x1 + dx, x2 + dx)
        y9 = If(y2 > y1, y1 + dy, y2 + dy)
        Dim p As Point = prnPos(s, x9, y9, 0)
        Dim fntMincho7 As New Font(fontMincho, fontSize3)
        Dim dz As Single = 0.5 * chrx
        Select Case infoMemb(m).dati(3)
            Case 2 '   half truss
                g.DrawString(s, fntMincho7, Brushes.Black _
                         , p.X, p.Y + dz)
            Case 3 '   king truss
                g.DrawString(s, fntMincho7, Brushes.Black _
                         , p.X, p.Y - chry)
            Case 5 '   Q truss
                g.DrawString(s, fntMincho7, Brushes.Black _
                         , p.X + dz, p.Y + dz)
            Case 8 '   beam truss
                p = prnPos(s, x1, (y1 + y2) / 2, 1, 0)
                putRotate90(g, s, fntMincho7, p.X + chry + chrx, p.Y - dz)
            Case Else
                g.DrawString(s, fntMincho7, Brushes.Black _
                         , p.X, p.Y)
        End Select

    End Sub
    ''' <summary>
    ''' Returns the larger magnitude of two shears, formatted by strResult, with a * appended.
    ''' Example: -12.3 and 8.0 give strResult(12.3) &amp; "*"; equal magnitudes take q2.
    ''' </summary>
    Private Function strValq(ByVal q1 As Double, ByVal q2 As Double) As String
        Dim s As String
        If Math.Abs(q1) > Math.Abs(q2) Then
            s = strResult(Math.Abs(q1))
        Else
            s = strResult(Math.Abs(q2))
        End If
        s &= "*"
        Return s
    End Function
    ''' <summary>
    ''' Formats an axial force by its magnitude, with C for positive values and T for negative ones,
    ''' the letters the section notes describe; anything smaller than 0.1 in size prints as 0.
    ''' Example: -5.2 gives strResult(5.2) &amp; "T".
    ''' </summary>
    Private Function strValf(ByVal force As Double) As String
        Dim s As String
        If Math.Abs(force) < 0.1 Then
            s = "0"
        ElseIf force > 0.1 Then
            s = strResult(force) & "C"
        Else
            s = strResult(-force) & "T"
        End If
        Return s
    End Function
    ''' <summary>
    ''' Draws a light gray dimension line with dots at both ends, plus its text s. xy 0 centres s
    ''' below a horizontal line. Otherwise side 0 writes s rotated beside a vertical line, side 1
    ''' right-aligned to its left and side 2 to its right, which the load sketches use for left and
    ''' right heights.
    ''' </summary>
    Private Sub prnGuideLine _
            (ByVal g As Graphics, ByVal fnt As Font, ByVal x1 As Single, ByVal y1 As Single _
         , ByVal x2 As Single, ByVal y2 As Single, ByVal xy As Integer, ByVal s As String _
         , Optional ByVal side As Integer = 0)
        Dim color1 As Color = Color.FromArgb(192, 192, 192)
        Dim pen As New Pen(color1, pr_line_width)
        g.DrawLine(pen, x1, y1, x2, y2)
        Dim sbrush As New SolidBrush(color1)
        Dim dr As Single = 0.5 * chrx
        g.FillEllipse(sbrush, x1 - dr, y1 - dr, 2 * dr, 2 * dr)
        g.FillEllipse(sbrush, x2 - dr, y2 - dr, 2 * dr, 2 * dr)
        If xy = 0 Then
            Dim p As Point = prnPos(s, (x1 + x2) / 2, y1, 0)
            g.DrawString(s, fnt, Brushes.Black, p.X, p.Y + chrx)
        Else
            If side = 0 Then '    originally
                Dim p As Point = prnPos(s, x1, (y1 + y2) / 2, 1, 0)
                putRotate90(g, s, fnt, p.X, p.Y)
            ElseIf side = 1 Then
                Dim p As Point = prnPos(s, x1, (y1 + y2) / 2, 0, 2)
                g.DrawString(s, fnt, Brushes.Black, p.X - chrx, p.Y - chrx)
            Else
                Dim p As Point = prnPos(s, x1, (y1 + y2) / 2, 0, 1)
                g.DrawString(s, fnt, Brushes.Black, p.X + 0.5 * chrx, p.Y - chrx)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Draws a member's moment diagram in gray, offset perpendicular to the member; a moment of
    ''' shape.moment is drawn three character heights off, and nothing is drawn when that value is
    ''' under 0.1. vals(0) and vals(1) are the end moments, vals(2) the mid-span value, and vals(3)
    ''' and vals(4) the end shears. End ordinates are found with posOnLine along the member and
    ''' turned ±90 degrees by posRotate, the side set by the sign. When vals(3) + vals(4) is about 0
    ''' the two ends are joined by a straight line; otherwise a parabola is drawn.
    ''' </summary>
    Private Sub prnMomentCurve _
            (ByVal g As Graphics, ByVal x1 As Single, ByVal y1 As Single _
             , ByVal x2 As Single, ByVal y2 As Single, ByVal vals() As Double)
        If shape.moment < 0.1 Then Exit Sub
        Dim unit As Double = 3 * chry / shape.moment
        Dim pen As New Pen(colorGray2, wNormal)
        Dim m1 As Double = vals(0)
        Dim m2 As Double = vals(1)
        Dim x, y As Single
        Dim xv, yv As Single
        Dim xw, yw As Single
        Dim err As Single = 0.01
        Dim len As Single = unit * Math.Abs(m1)
        If len < err Then
            xv = x1 : yv = y1
        Else
            posOnLine(x1, y1, x2, y2, len, x, y)
            If m1 < 0 Then
                posRotate(x1, y1, x, y, -Math.PI / 2, xv, yv)
            Else
                posRotate(x1, y1, x, y, Math.PI / 2, xv, yv)
            End If
            g.DrawLine(pen, x1, y1, xv, yv)
        End If
        len = unit * Math.Abs(m2)
        If len = 0 Then
            xw = x2 : yw = y2
        Else
            posOnLine(x2, y2, x1, y1, len, x, y)
            If m2 < 0 Then
                posRotate(x2, y2, x, y, -Math.PI / 2, xw, yw)
            Else
                posRotate(x2, y2, x, y, Math.PI / 2, xw, yw)
            End If
            g.DrawLine(pen, x2, y2, xw, yw)
        End If
        If Math.Abs(vals(3) + vals(4)) < 0.01 Then
            If Math.Abs(m1) + Math.Abs(m2) > 0.01 Then _
                g.DrawLine(pen, xv, yv, xw, yw)
        Else
            ' The parabola f(t) = a t^2 + b t + c passes through m1 (sign reversed) at t 0, qave =
            ' -vals(2) at t = l / 2, and m2 at t = l. Example: l 100, m1 10, qave -20 and m2 6
            ' give a 0.0112, b -1.16 and c 10, so f(50) = 28 - 58 + 10 = -20.
            Dim qave As Double = -vals(2)
            Dim l As Double = Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))
            Dim a, b, c As Double
            m1 *= -1
            a = (2 * (m2 - m1) + 4 * (m1 - qave)) / l / l
            b = (4 * qave - 3 * m1 - m2) / l
            c = m1
            Dim phi As Double = Math.Atan2(y1 - y2, x2 - x1)
            Dim cos, sin As Double
            cos = Math.Cos(phi)
            sin = Math.Sin(phi)
            ' Chords of length l / 10 are drawn on from the start ordinate; once the step passes
            ' l, the curve is closed to the end ordinate (xw, yw).
            Dim da As Double = l / 10
            Dim a1 As Double = 0
            Do
                a1 += da
                If a1 > l Then
                    g.DrawLine(pen, xv, yv, xw, yw)
                    Exit Do
                Else
                    ' (cos, sin) is the member direction with page y flipped. Subtracting unit * f
                    ' times (sin, cos) moves the point perpendicular to the member by the scaled
                    ' moment.
                    x = x1 + a1 * cos - unit * (a * a1 * a1 + b * a1 + c) * sin
                    y = y1 - a1 * sin - unit * (a * a1 * a1 + b * a1 + c) * cos
                    g.DrawLine(pen, xv, yv, x, y)
                    xv = x : yv = y
                End If
            Loop

        End If

    End Sub
    ''' <summary>
    ''' Draws a load arrow two character heights long with a filled head, and writes its value str
    ''' near the tip. For positive dir, 1 points right, 2 left, 3 up and 4 down, each starting just
    ''' beside (x1, y1). Negative 1, 3 and 4 keep the same direction but end at the point. Any other
    ''' dir points along rad, measured counter-clockwise with page y flipped.
    ''' </summary>
    Private Sub prnArrow _
            (ByVal g As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal dir As Integer _
             , Optional ByVal str As String = "", Optional ByVal rad As Double = 0.0)
        Dim pen As New Pen(colorGray2, wBold)
        Dim sbrush As New SolidBrush(colorGray2)
        Dim fnt As New Font(fontMincho, fontSize3)
        Dim len As Single = 2 * chry
        Dim xs, xe, ys, ye As Single
        Dim dr As Single = 0.2 * chrx
        Select Case dir
            Case -1, 1
                If dir > 0 Then
                    xs = x1 + dr
                    xe = xs + len
                Else
                    xe = x1 - dr
                    xs = xe - len
                End If
                ys = y1
                ye = y1
                Dim p As Point = prnPos(str, xe, ye, 0, 1)
                g.DrawString(str, fnt, Brushes.Black, p.X + dr, p.Y - chry)
            Case -2, 2
                If dir > 0 Then
                    xs = x1 - dr
                    xe = xs - len
                Else
                    xe = xs + dr
                    xs = xe - len
                End If
                ys = y1
                ye = y1
                Dim p As Point = prnPos(str, xe - dr, ye, 0, 2)
                g.DrawString(str, fnt, Brushes.Black, p.X - dr, p.Y - chry)
            Case -3, 3
                If dir > 0 Then
                    ys = y1 - dr
                    ye = ys - len
                Else
                    ye = y1 + dr
                    ys = ye + len
                End If
                xs = x1
                xe = x1
                Dim p As Point = prnPos(str, xe, ye, 0, 0)
                g.DrawString(str, fnt, Brushes.Black, p.X, p.Y - chry - dr)
            Case -4, 4
                If dir > 0 Then
                    ys = y1 + 2
                    ye = ys + len
                Else
                    ye = y1 - 2
                    ys = ye - len
                End If
                xs = x1
                xe = x1
                Dim p As Point = prnPos(str, xe, ye, 0, 0)
                g.DrawString(str, fnt, Brushes.Black, p.X, p.Y + dr)
            Case Else '    for trust
                xs = x1 : ys = y1
                xe = xs + CInt(len * Math.Cos(rad))
                ye = ys - CInt(len * Math.Sin(rad))
                Dim p As Point = prnPos(str, xe, ye, 0, 0)
                If y1 > ye Then
                    g.DrawString(str, fnt, Brushes.Black, p.X, p.Y - chry - dr)
                Else
                    g.DrawString(str, fnt, Brushes.Black, p.X, p.Y + 4)
                End If
        End Select
        g.DrawLine(pen, xs, ys, xe, ye)
        Dim pointArray(2) As Point
        pointArray(0).X = xe
        pointArray(0).Y = ye
        Dim arrowleng As Single = chrx
        Dim xv, yv As Single
        ' The head is a triangle: a point one character width back from the tip along the shaft,
        ' turned -45 and +45 degrees about the tip.
        posOnLine(xe, ye, xs, ys, arrowleng, xv, yv)
        Dim xs1, ys1 As Single
        posRotate(xe, ye, xv, yv, -Math.PI / 4, xs1, ys1)
        pointArray(1).X = xs1
        pointArray(1).Y = ys1
        posRotate(xe, ye, xv, yv, Math.PI / 4, xs1, ys1)
        pointArray(2).X = xs1
        pointArray(2).Y = ys1
        g.FillPolygon(sbrush, pointArray)

    End Sub
    ''' <summary>
    ''' Writes the building summary as labelled lines: storeys, heights, maximum spans, the storey
    ''' table from the top down, the intermediate floor, snow conditions, calculation routes,
    ''' analysis options and program details. Lengths stored in mm are shown in metres via 0.001 *
    ''' value. Each line first advances cur_y by line_h. Unlike the other section routines this one
    ''' has no page-break check and leaves cur_y for printOnePage to reset, so it returns 1 in one
    ''' call.
    ''' </summary>
    Private Function printBasic(ByVal g As Graphics) As Integer
        Dim bodySet As Integer = 4
        Dim fnt As New Font(fontMincho, fontSize2)

        putString1(g, fnt, 0, 0, "・建物の規模")

        Dim bld, bld1, bld2 As String
        Dim nzmax As Integer = shape.znum - 1
        bld = "鉄骨造 地上"
        ' A non-zero shape.pent means one of the znum - 1 levels is a penthouse, so the storey
        ' count drops by one.
        If shape.pent = 0 Then
            bld &= nzmax & "階建"
        Else
            bld &= nzmax - 1 & "階建 塔屋1階"
        End If
        cur_y += line_h
        putString1(g, fnt, 0, bodySet, bld)
        bld = "軒高 " & strVal(0.001 * shape.resi(1), 2) & " m"
        bld2 = "最高高さ " & strVal(0.001 * shape.resi(0), 2) & " m"
        cur_y += line_h
        putString1(g, fnt, 0, bodySet, bld & "   " & bld2)
        bld = "梁の最大スパン長 X方向 : " & strVal(0.001 * shape.resi(3), 2) & " m"
        bld1 = "Y方向 : " & strVal(0.001 * shape.resi(4), 2) & " m"
        cur_y += line_h
        putString1(g, fnt, 0, bodySet, bld & "   " & bld1)
        cur_y += line_h

        putString1(g, fnt, 0, 0, "・階名称  階高 mm")
        For i = nzmax To 0 Step -1
            bld = shape.zname(i)
            ' The top level has no storey height. The lowest line also gives shape.dati(8), the
            ' distance from ground level to the first floor.
            If i = shape.znum - 1 Then
                bld1 = ""
            Else
                bld1 = shape.zlen(i)
            End If
            If i = 0 Then bld1 &= "    GLから1階床までの距離 : " & shape.dati(8)
            cur_y += line_h
            putString2(g, fnt, 0, bodySet, bld, 12, bld1)
        Next
        cur_y += line_h
        putString1(g, fnt, 0, 0, "・中間床 ( 非剛床 )")
        Dim strFlr As String = ""
        Dim strZpos As String = ""
        ' Later levels overwrite earlier ones, so when several levels have a non-zero zlen1 only
        ' the highest index is printed.
        For i = 0 To shape.znum - 2
            If shape.zlen1(i) > 0 Then
                strFlr = shape.zname(i)
                strZpos = shape.zname(i) & " + " & shape.zlen1(i) & " mm"
            End If
        Next
        cur_y += line_h
        If strFlr = "" Then
            putString1(g, fnt, 0, bodySet, "なし")
        Else
            strFlr = "名称 : " & strFlr & "   高さ : " & strZpos
            putString1(g, fnt, 0, bodySet, strFlr)
        End If
        cur_y += line_h
        putString1(g, fnt, 0, 0, "・積雪荷重")
        ' shape.dati(4) is 0 for no snow, 1 for a general area and any other value for a
        ' heavy-snow area. dati(5) is the depth in cm, dati(6) the weight per cm in N/m2 and
        ' dati(7) the roof-slope reduction flag.
        If shape.dati(4) = 0 Then
            cur_y += line_h
            putString1(g, fnt, 0, bodySet, "なし")
        Else
            bld = "最深積雪量 : " & shape.dati(5) & " cm"
            bld1 = If(shape.dati(4) = 1, "( 一般区域 )", "( 多雪区域 )")
            bld2 = "雪の単位重量 : 積雪1cmにつき " & shape.dati(6) & " N/m2"
            cur_y += line_h
            putString1(g, fnt, 0, bodySet, bld & " " & bld1 & "   " & bld2)
            bld = If(shape.dati(7) = 0, "なし", "あり")
            bld = "屋根勾配による荷重の低減 : " & bld
            cur_y += line_h
            putString1(g, fnt, 0, bodySet, bld)
        End If
        cur_y += line_h
        bld = "・計算ルート"
        ' A note is appended when either direction's route is below route21.
        If shape.resi(5) < route21 Or shape.resi(6) < route21 Then bld &= " ( 延床面積による検証は省略 )"
        putString1(g, fnt, 0, 0, bld)
        ' strRoute is indexed directly by the route values, so they must lie between 0 and 4.
        bld = strRoute(shape.resi(5))
        bld1 = strRoute(shape.resi(6))
        cur_y += line_h
        putString2(g, fnt, 0, bodySet, "X方向 : ", 14 _
                   , bld)
        cur_y += line_h
        putString2(g, fnt, 0, bodySet, "Y方向 : ", 14 _
            , bld1)
        cur_y += line_h

        putString1(g, fnt, 0, 0, "・応力計算の条件")
        bld = "ブレース材の圧縮力の負担 : "
        bld1 = If(shape.dati(18) = 0, "なし", "あり")
        cur_y += line_h
        putString1(g, fnt, 0, bodySet, bld & bld1)
        bld = "最下階の構造階高芯 : "
        bld1 = If(shape.dati(17) = 0, "地中梁のせいを考慮", "床位置")
        cur_y += line_h
        putString1(g, fnt, 0, bodySet, bld & bld1)
        ' The rigid-zone option is listed only when shape.dati(17) is 0, the case in which
        ' printFrame can apply it.
        If shape.dati(17) = 0 Then
            bld = "最下階の柱脚の剛域の考慮 : "
            bld1 = If(shape.dati(15) = 0, "なし", "あり")
            cur_y += line_h
            putString1(g, fnt, 0, bodySet, bld & bld1)
        End If
        cur_y += line_h
        putString1(g, fnt, 0, 0, "・使用プログラム")
        cur_y += line_h
        putString1(g, fnt, 0, bodySet, "かんたん鉄骨造 " & strVerInfo)
        cur_y += line_h
        putString1(g, fnt, 0, 0, "・計算理論の詳細")
        cur_y += line_h
        putString1(g, fnt, 0, bodySet, "https://docs.example/ezsteel/manual.pdf")

        Return 1
    End Function
    ''' <summary>
    ''' Lists loads from index 1 upward (entry 0 is not listed), reserving 11 lines per load.
    ''' startIndex holds the last load printed rather than the next one, which is why the loop
    ''' restarts at startIndex + 1.
    ''' </summary>
    Private Function pageLoadList(ByVal g As Graphics) As Integer

        For i = startIndex + 1 To listLoad.Count - 1
            If cur_y + 11 * line_h > bottom_y Then
                startIndex = i - 1
                cur_y = origin_y
                Return 0
            End If
            printLoadList(g, i)
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Prints one load: up to five components until the first zero value, the dead-load total, live
    ''' loads for beams and for seismic weight with their totals, then the snow flag and the
    ''' load-transfer direction. Values are stored in N/m2 and shown in kN/m2 via 0.001. addSpace
    ''' right-aligns them in six characters, so 2450 becomes "  2.45".
    ''' </summary>
    Private Sub printLoadList(ByVal g As Graphics, ByVal index As Integer)

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim s1, s2 As String
        Dim val1 As Double

        cur_y += line_h
        putString1(g, fntGothic8, 0, 0, listLoad(index).name)
        For i = 0 To 4
            If listLoad(index).dati(i) = 0 Then Exit For
            s1 = listLoad(index).loadName(i)
            val1 = 0.001 * listLoad(index).dati(i)
            s2 = addSpace(val1.ToString("0.00"), 6)
            cur_y += line_h
            putString2(g, fntMincho8, 0, 2, s1, 26, s2)
        Next

        cur_y += line_h
        s1 = "固定荷重の合計"
        val1 = 0.001 * listLoad(index).total(0)
        s2 = addSpace(val1.ToString("0.00"), 6)
        putString2(g, fntMincho8, 0, 2, s1, 26, s2)
        putString1(g, fntMincho8, 0, 33, "kN/m2")

        For i = 0 To 1
            cur_y += line_h
            s1 = If(i = 0, "積載荷重  大梁用", "積載荷重  地震力用")
            val1 = 0.001 * listLoad(index).dati(5 + i)
            s2 = addSpace(val1.ToString("0.00"), 6)
            putString2(g, fntMincho8, 0, 2, s1, 26, s2)
            s1 = "→   合計荷重"
            val1 = 0.001 * listLoad(index).total(1 + i)
            s2 = addSpace(val1.ToString("0.00"), 6)
            putString2(g, fntMincho8, 0, 35, s1, 48, s2)
            putString1(g, fntMincho8, 0, 55, "kN/m2")
        Next

        s1 = "積雪荷重 : "
        s2 = If(listLoad(index).dati(7) = 0, "なし", "あり")
        s1 &= s2
        Dim s3() As String = {"両方向", "X方向", "Y方向", "短辺方向"}
        ' dati(8) indexes four transfer options: both directions, X, Y and the short side.
        s2 = "荷重伝達 : " & s3(listLoad(index).dati(8))
        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, s1 & "   " & s2)

    End Sub
    ''' <summary>
    ''' Lists beams in the order from sortBeamName, built when the section starts and reused on
    ''' later pages; each name is looked up again with findBeamName. Eight lines of room are
    ''' required per beam.
    ''' </summary>
    Private Function pageBeamList(ByVal g As Graphics) As Integer

        If startIndex = 0 Then strData = sortBeamName()
        For i = startIndex To strData.Count - 1
            If cur_y + 8 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            printBeamList(g, findBeamName(strData(i), 0))
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Prints one beam. A dati(0) below 2 is a steel H section (1 meaning weak axis) with grade
    ''' dati(15) from two names. It is followed by kind-specific lines from dati(1), the same kinds
    ''' prnBeamFrame draws, joint data dati(16) and dati(17), and the finish weight datf(12). Other
    ''' dati(0) values are RC sections. Their concrete grade and cover are shown only when
    ''' shape.dati(14) and dati(21) are both positive.
    ''' </summary>
    Private Sub printBeamList(ByVal g As Graphics, ByVal index As Integer)

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim s1, s2 As String
        cur_y += line_h
        putString1(g, fntGothic8, 0, 0, listBeam(index).name)
        s1 = "断面形状 : "
        If listBeam(index).dati(0) < 2 Then
            Dim stsn() As String = {"400N級", "490N級"}
            s1 &= "H - " & listBeam(index).section
            If listBeam(index).dati(0) = 1 Then s1 &= " ( 弱軸方向 )"
            s2 = "鋼材 : " & stsn(listBeam(index).dati(15))
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, s1)
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, s2)

            Dim str2 As String = ""
            Select Case listBeam(index).dati(1)
                Case 0
                    s1 = "水平梁"
                    s2 = "方杖 : "
                    If listBeam(index).dati(3) = 0 Then
                        s2 &= "なし"
                    Else
                        s2 &= listBeam(index).section2
                        s2 &= " ( L1 = " & listBeam(index).dati(4) _
                              & "  H1 = " & listBeam(index).dati(5) & " mm )"
                    End If
                Case 1
                    s1 = "傾斜梁  H1 = " & listBeam(index).dati(7) & " mm"
                    s2 = ""
                Case 2
                    s1 = "山形梁  H1 = " & listBeam(index).dati(8) & " mm"
                    s2 = "タイバー : "
                    If listBeam(index).dati(3) = 0 Then
                        s2 &= "なし"
                    Else
                        s2 &= listBeam(index).section2
                        s2 &= " ( H2 = " & listBeam(index).dati(9) & " mm )"
                    End If
                Case 3
                    s1 = "片持梁  L1 = " & listBeam(index).dati(10) & " mm"
                    s2 = ""
                Case 4
                    s1 = If(listBeam(index).dati(11) < 2 _
                            , "平行弦トラス", "山形トラス")
                    s1 &= "  H1 = " & listBeam(index).dati(12) & " mm"
                    s2 = "ラチス材の分割数 : " & listBeam(index).dati(13)
                    str2 = "鉛直ラチス材 " & listBeam(index).section2 _
                            & "  斜めラチス材 " & listBeam(index).section3
            End Select
            cur_y += line_h
            putString2(g, fntMincho8, 0, 2, "部材種別 :", 13, s1 & "  " & s2)
            If str2 <> "" Then
                cur_y += line_h
                putString1(g, fntMincho8, 0, 13, str2)
            End If
            If listBeam(index).dati(16) = 0 Then
                s1 = "継手なし" : s2 = ""
            Else
                s1 = "継手長 : "
                s2 = strVal(0.001 * listBeam(index).dati(16), 2) & " mm"
                If listBeam(index).dati(17) > 0 Then
                    s2 &= " ( 継手部のボルト径 " & listBeam(index).dati(17) & " )"
                End If
            End If
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, s1 & s2)
            If listBeam(index).datf(12) < 0.01 Then
                s1 = "仕上材なし"
            Else
                s1 = "仕上材の重量 : " & strVal(listBeam(index).datf(12), 2) & " kN/m2"
            End If
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, s1)
        Else
            s1 &= "RC断面 B x D = " & listBeam(index).section & " mm"
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, s1)
            If shape.dati(14) > 0 And listBeam(index).dati(21) > 0 Then
                s2 = "コンクリート Fc" & listBeam(index).dati(22)
                s2 &= "  スタラップ筋のかぶり厚 " & listBeam(index).dati(23) & " mm"
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, s2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as pageBeamList, in sortColumnName order with six lines of room per column.
    ''' </summary>
    Private Function pageColumnList(ByVal g As Graphics) As Integer

        If startIndex = 0 Then strData = sortColumnName()
        For i = startIndex To strData.Count - 1
            If cur_y + 6 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            printColumnList(g, findColumnName(strData(i), 0))
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Prints one column: section kind dati(0) (H with strong axis X or Y, square or round tube)
    ''' and steel grade dati(1) from five names. The base rotational spring datf(8), in units of 1E6
    ''' N·m/rad, is shown when above 0.01, and H sections add the weak-axis value datf(9). The
    ''' finish weight datf(10) comes last.
    ''' </summary>
    Private Sub printColumnList(ByVal g As Graphics, ByVal index As Integer)

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim s1, s2 As String
        cur_y += line_h
        putString1(g, fntGothic8, 0, 0, listColumn(index).name)

        Dim stsn() As String = {"400N級", "490N級", "BCR295", "BCP235", "BCP325"}

        Select Case listColumn(index).dati(0)
            Case 0
                s1 = "H - " & listColumn(index).section & " ( 強軸方向 X )"
            Case 1
                s1 = "H - " & listColumn(index).section & " ( 強軸方向 Y )"
            Case 2
                s1 = "角形鋼管 " & listColumn(index).section
            Case Else
                s1 = "円形鋼管 " & listColumn(index).section
        End Select
        s1 = "断面形状 : " & s1
        s2 = "鋼材 : " & stsn(listColumn(index).dati(1))
        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, s1)
        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, s2)
        If listColumn(index).datf(8) > 0.01 Then
            s1 = "最下階柱脚の回転バネ常数  "
            s2 = dblToStr(listColumn(index).datf(8), 0) & " x 1E6 N･m/rad"
            If listColumn(index).dati(0) < 2 Then
                s2 = "強軸 " & s2
                If listColumn(index).datf(9) > 0.01 Then _
                    s2 &= " 弱軸 " & dblToStr(listColumn(index).datf(9), 0) & " x 1E6 N･m/rad"
            End If
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, s1 & s2)
        End If

        If listColumn(index).datf(10) < 0.01 Then
            s1 = "仕上材なし"
        Else
            s1 = "仕上材の重量 : " & strVal(listColumn(index).datf(10), 2) & " kN/m2"
        End If
        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, s1)

    End Sub
    ''' <summary>
    ''' Same scheme as pageBeamList, in sortBraceName order with four lines of room per brace.
    ''' </summary>
    Private Function pageBraceList(ByVal g As Graphics) As Integer

        If startIndex = 0 Then strData = sortBraceName()
        For i = startIndex To strData.Count - 1
            If cur_y + 4 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            printBraceList(g, findBraceName(strData(i), 0))
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Prints one brace: its section with area area1 in cm2, then grade mat 0 or 1, or for any
    ''' other mat the strength ft given directly in N/mm2.
    ''' </summary>
    Private Sub printBraceList(ByVal g As Graphics, ByVal index As Integer)

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim s1 As String

        cur_y += line_h
        putString1(g, fntGothic8, 0, 0, listBrace(index).name)

        s1 = listBrace(index).section & " ( 断面積 " _
             & strVal(listBrace(index).area1, 1) & " cm2 )"
        s1 = "断面形状 : " & s1
        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, s1)

        Select Case listBrace(index).mat
            Case 0
                s1 = "400N級"
            Case 1
                s1 = "490N級"
            Case Else
                s1 = "直接入力 F = " & strVal(listBrace(index).ft, 0) & " N/mm2"
        End Select
        s1 = "鋼材 : " & s1
        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, s1)
    End Sub
    ''' <summary>
    ''' Prints a header row on every page, then one line per slab with its load name found through
    ''' listSlab loadIndex; each row needs two lines of room.
    ''' </summary>
    Private Function pageSlabList(ByVal g As Graphics) As Integer

        If startIndex = 0 Then strData = sortSlabName()

        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        cur_y += line_h
        putString2(g, fntMincho8, 0, 0, "スラブ名称", 16, "床荷重名称")
        For i = startIndex To strData.Count - 1
            If cur_y + 2 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            Dim k As Integer
            k = findSlabName(strData(i), 0)
            cur_y += line_h
            putString2(g, fntMincho8, 0, 2, listSlab(k).name _
                , 16, listLoad(listSlab(k).loadIndex).name)
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Same layout as pageSlabList, listing each sub beam with its H section.
    ''' </summary>
    Private Function pageSubBeamList(ByVal g As Graphics) As Integer

        If startIndex = 0 Then strData = sortSubBeamName()

        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        cur_y += line_h
        putString2(g, fntMincho8, 0, 0, "小梁名称", 16, "断面形状")
        For i = startIndex To strData.Count - 1
            If cur_y + 2 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            Dim k As Integer
            k = findSubBeamName(strData(i), 0)
            cur_y += line_h
            Dim st As String = "H - " & listSubBeam(k).section
            putString2(g, fntMincho8, 0, 2, listSubBeam(k).name, 16, st)
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Same scheme as pageBeamList, in sortSlabSetName order with five lines of room per slab set.
    ''' </summary>
    Private Function pageSlabSetList(ByVal g As Graphics) As Integer

        If startIndex = 0 Then strData = sortSlabSetName()
        For i = startIndex To strData.Count - 1
            If cur_y + 5 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            printSlabSetList(g, findSlabSetName(strData(i), 0))
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Prints a slab set by layout d(0). 0 has no sub beams. 1 or 2 has equally spaced primary sub
    ''' beams along X or Y (count d(2)), with optional secondary ones (d(1) on, count d(3)). 3 or 4
    ''' has one primary at distance d(4) and an optional secondary at d(6); 5 or 6 has two primaries
    ''' at d(4) and d(5); 7 is a cantilever floor. Slab names come from d(9) to d(12) and sub-beam
    ''' names from d(7) and d(8), with zero ids printed as -. The number of slab names listed
    ''' follows the number of panels the layout creates.
    ''' </summary>
    Private Sub printSlabSetList(ByVal g As Graphics, ByVal index As Integer)

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim d(12) As Integer
        cur_y += line_h
        putString1(g, fntGothic8, 0, 0, listSlabSet(index).name)
        For j = 0 To 12
            d(j) = listSlabSet(index).dati(j)
        Next
        Dim strSlabName() As String = {"-", "-", "-", "-"}
        Dim substr() As String = {"-", "-"}
        For j = 0 To 3
            If d(9 + j) > 0 Then strSlabName(j) = listSlab(d(9 + j)).name
        Next
        For j = 0 To 1
            If d(7 + j) > 0 Then substr(j) = listSubBeam(d(7 + j)).name
        Next
        Dim st As String
        Select Case d(0)
            Case 0
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, "小梁 : なし")
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, "スラブ名称 : " & strSlabName(0))
            Case 1, 2
                If d(0) = 1 Then
                    st = "1次小梁 : X方向 等間隔 "
                Else
                    st = "1次小梁 : Y方向 等間隔 "
                End If
                st &= "本数 " & d(2) & " 名称 " & substr(0)
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, st)
                If d(1) = 0 Then
                    st = "2次小梁 : なし"
                Else
                    st = "2次小梁 : 等間隔 本数 " & d(3) & " 名称 " & substr(1)
                End If
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, st)
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, "スラブ名称 : " & strSlabName(0))
            Case 3, 4
                If d(0) = 3 Then
                    st = "1次小梁 : X方向 不等間隔 ( 下辺からの距離 "
                Else
                    st = "1次小梁 : Y方向 不等間隔 ( 左辺からの距離 "
                End If
                st &= d(4) & " mm )  本数 1  名称 " & substr(0)
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, st)
                Dim slb As String
                If d(1) = 0 Then
                    st = "2次小梁: なし"
                    slb = strSlabName(0) & "  " & strSlabName(1)
                Else
                    If d(0) = 3 Then
                        st = "2次小梁 : 不等間隔 ( 左辺からの距離 "
                    Else
                        st = "2次小梁 : 不等間隔 ( 下辺からの距離 "
                    End If
                    st &= d(6) & " mm )  本数 1  名称 " & substr(1)
                    slb = strSlabName(0) & "  " & strSlabName(1) _
                          & "  " & strSlabName(2)
                End If
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, st)
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, "スラブ名称 : " & slb)
            Case 5, 6
                If d(0) = 5 Then
                    st = "1次小梁 : X方向 不等間隔 ( 下辺からの距離 "
                Else
                    st = "1次小梁 : Y方向 不等間隔 ( 左辺からの距離 "
                End If
                Dim bld As String = d(4) & " + " & d(5)
                st &= bld & " mm )  本数 2  名称 " & substr(0)
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, st)
                Dim slb As String
                If d(1) = 0 Then
                    st = "2次小梁 : なし"
                    slb = strSlabName(0) & "  " & strSlabName(1) _
                          & "  " & strSlabName(2)
                Else
                    If d(0) = 5 Then
                        st = "2次小梁 : 不等間隔 ( 左辺からの距離 "
                    Else
                        st = "2次小梁 : 不等間隔 ( 下辺からの距離 "
                    End If
                    st &= d(6) & " mm )  本数 1  名称 " & substr(1)
                    slb = strSlabName(0) & "  " & strSlabName(1) _
                          & "  " & strSlabName(2) _
                          & "  " & strSlabName(3)
                End If
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, st)
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, "スラブ名称 : " & slb)
            Case 7
                st = "片持床  先端小梁 : " & substr(0) _
                     & "  スラブ名称 : " & strSlabName(0)
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, st)
        End Select

    End Sub

    ''' <summary>
    ''' Same scheme as pageBeamList, in sortWallName order with five lines of room per wall.
    ''' </summary>
    Private Function pageWallList(ByVal g As Graphics) As Integer

        If startIndex = 0 Then strData = sortWallName()
        For i = startIndex To strData.Count - 1
            If cur_y + 5 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            printWallList(g, findWallName(strData(i), 0))
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function

    ''' <summary>
    ''' Prints one wall, using the same slots wallFrame0 draws. The finish weight d(2) (N/m2, shown
    ''' in kN/m2) appears when d(0) is set. The support members appear when d(3) is set: vertical
    ''' count d(4) with column d(6), and horizontal count d(5) with sub beam d(7). The brace shape
    ''' d(10) with name d(11) appears when d(1) is set.
    ''' </summary>
    Private Sub printWallList(ByVal g As Graphics, ByVal index As Integer)

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim d(12) As Integer
        cur_y += line_h
        putString1(g, fntGothic8, 0, 0, listWall(index).name)
        For j = 0 To 12
            d(j) = listWall(index).dati(j)
        Next
        Dim strText As String
        Dim strSub As String
        If d(0) = 0 Then
            strText = "仕上材なし"
        Else
            strText = "仕上材の重量 " & strVal(0.001 * d(2), 2) & " kN/m2"
        End If
        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, strText)
        If d(3) = 0 Then
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, "壁の支持材 : なし")
        Else
            strText = "壁の支持材"
            strSub = "鉛直材 : "
            If d(4) = 0 Then
                strSub &= "なし"
            Else
                strSub &= "本数 " & d(4)
                If d(6) > 0 Then strSub &= "  名称 " & listColumn(d(6)).name
            End If
            cur_y += line_h
            putString2(g, fntMincho8, 0, 2, strText, 16, strSub)
            strSub = "水平材 : "
            If d(5) = 0 Then
                strSub &= "なし"
            Else
                strSub &= "本数 " & d(5)
                If d(7) > 0 Then strSub &= "  名称 " & listSubBeam(d(7)).name
            End If
            cur_y += line_h
            putString1(g, fntMincho8, 0, 16, strSub)
        End If
        If d(1) = 0 Then
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, "ブレース材 : なし")
        Else
            Dim st() As String = {"X形", "V形", "逆V形"}
            strText = "ブレース材 : 形状 " & st(d(10))
            If d(11) > 0 Then strText &= "  名称 " & listBrace(d(11)).name
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, strText)
        End If

    End Sub
    ''' <summary>
    ''' Lists additional loads, each with a sketch. printUserloadList moves cur_y only past the name
    ''' line, so six more lines are added here to clear the sketch and its parameter rows; six lines
    ''' of room are checked before each entry.
    ''' </summary>
    Private Function pageUserLoadList(ByVal g As Graphics) As Integer

        If startIndex = 0 Then strData = sortUserLoadName()
        For i = startIndex To strData.Count - 1
            If cur_y + 6 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            printUserloadList(g, findUserLoadName(strData(i), 0))
            cur_y += 6 * line_h
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' st(type, k) names the parameter held in param(k) for load types 1 to 6 and is blank where a
    ''' slot is unused; type 0 prints no parameters. P values are shown in kN, W in kN/m2 and all
    ''' other lengths in m.
    ''' </summary>
    Private Sub printUserloadList(ByVal g As Graphics, ByVal index As Integer)

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        cur_y += line_h
        putString1(g, fntGothic8, 0, 0, listUserLoad(index).name)

        Dim st(6, 4) As String
        st(0, 0) = "" : st(0, 1) = "" : st(0, 2) = "" : st(0, 3) = "" : st(0, 4) = ""
        st(1, 0) = "A" : st(1, 1) = "B" : st(1, 2) = "P1" : st(1, 3) = "P2" : st(1, 4) = ""
        st(2, 0) = "A" : st(2, 1) = "W" : st(2, 2) = "" : st(2, 3) = "" : st(2, 4) = ""
        st(3, 0) = "A" : st(3, 1) = "B" : st(3, 2) = "W" : st(3, 3) = "" : st(3, 4) = ""
        st(4, 0) = "A" : st(4, 1) = "W" : st(4, 2) = "" : st(4, 3) = "" : st(4, 4) = ""
        st(5, 0) = "A" : st(5, 1) = "B" : st(5, 2) = "W" : st(5, 3) = "" : st(5, 4) = ""
        st(6, 0) = "A" : st(6, 1) = "B" : st(6, 2) = "C" : st(6, 3) = "D" : st(6, 4) = "W"
        shapeUserLoad(g, listUserLoad(index).type)

        Dim i1 As Integer = listUserLoad(index).type
        Dim col, row As Single
        col = 40 : row = 0
        For i = 0 To 4
            If st(i1, i) <> "" Then
                Dim s As String = st(i1, i) & " = "
                Select Case st(i1, i)
                    Case "P1", "P2"
                        s &= listUserLoad(index).param(i).ToString("0.0") & " kN"
                    Case "W"
                        s &= listUserLoad(index).param(i).ToString("0.0") & " kN/m2"
                    Case Else
                        s &= listUserLoad(index).param(i).ToString("0.00") & " m"
                End Select
                row += 1
                ' The parameters stack at column 40 beside the sketch, the first one shown on row 1
                ' below cur_y, the next on row 2.
                putString1(g, fntMincho8, row, col, s)
            End If
        Next
    End Sub
    Private Sub shapeUserLoad _
        (ByVal g As Graphics, ByVal loadType As Integer)

        Dim x0, x2, y0 As Single
        x0 = origin_x + 10 * chrx
        x2 = origin_x + 30 * chrx
        y0 = cur_y + 10 * chrx
        Dim pen As New Pen(Color.Black, wNormal)
        Dim brush As New SolidBrush(colorGray1)
        Dim fntMincho7 As New Font(fontMincho, fontSize3)
        Select Case loadType
            Case 1
                g.DrawLine(pen, x0, y0, x2, y0)
                Dim x1 As Single = x0 + 8 * chrx
                Dim x3 As Single = x1 + 6 * chrx
                Dim y1 As Single = y0 - chrx / 4
                Dim y2 As Single = y0 - 4 * chrx
                Dim dx As Single = chrx / 4
                g.DrawLine(pen, x1, y2, x1, y0)
                g.DrawLine(pen, x1 - dx, y1 - dx, x1, y1)
                g.DrawLine(pen, x1 + dx, y1 - dx, x1, y1)
                g.DrawLine(pen, x3, y2, x3, y0)
                g.DrawLine(pen, x3 - dx, y1 - dx, x3, y1)
                g.DrawLine(pen, x3 + dx, y1 - dx, x3, y1)
                prnGuideLine(g, fntMincho7, x0, y0 + chry, x1, y0 + chry, 0, "A")
                prnGuideLine(g, fntMincho7, x1, y0 + chry, x3, y0 + chry, 0, "B")
                g.DrawString("P1", fntMincho7, Brushes.Black, x1 - 3.5 * chrx, y2 - chrx)
                g.DrawString("P2", fntMincho7, Brushes.Black, x3 - 3.5 * chrx, y2 - chrx)
            Case 2
                Dim pointArray() As Point =
                    {
                     New Point(CInt(x0), CInt(y0)), New Point(CInt(x2), CInt(y0)),
                     New Point(CInt(x2), CInt(y0 - 4 * chrx)), New Point(CInt(x0), CInt(y0 - 4 * chrx))
                     }
                g.FillPolygon(brush, pointArray)
                prnGuideLine(g, fntMincho7, x0 - 2 * chrx, y0, x0 - 2 * chrx, y0 - 4 * chrx, 1, "A", 1)
                g.DrawString("W", fntMincho7, Brushes.Black, x0 + 9 * chrx, y0 - 3 * chrx)
                g.DrawLine(pen, x0, y0, x2, y0)
            Case 3
                Dim pointArray() As Point =
                    {
                     New Point(CInt(x0), CInt(y0)), New Point(CInt(x2), CInt(y0)),
                     New Point(CInt(x2), CInt(y0 - 6 * chrx)), New Point(CInt(x0), CInt(y0 - 4 * chrx))
                     }
                g.FillPolygon(brush, pointArray)
                prnGuideLine(g, fntMincho7, x0 - 2 * chrx, y0, x0 - 2 * chrx, y0 - 4 * chrx, 1, "A", 1)
                prnGuideLine(g, fntMincho7, x2 + 2 * chrx, y0, x2 + 2 * chrx, y0 - 6 * chrx, 1, "B", 2)
                g.DrawString("W", fntMincho7, Brushes.Black, x0 + 9 * chrx, y0 - 3.5 * chrx)
                g.DrawLine(pen, x0, y0, x2, y0)
            Case 4
                Dim pointArray() As Point =
                    {
                     New Point(CInt(x0), CInt(y0)), New Point(CInt(x2), CInt(y0)),
                     New Point(CInt(x2 - 4 * chrx), CInt(y0 - 4 * chrx)), New Point(CInt(x0 + 4 * chrx), CInt(y0 - 4 * chrx))
                     }
                g.FillPolygon(brush, pointArray)
                prnGuideLine(g, fntMincho7, x0 - 2 * chrx, y0, x0 - 2 * chrx, y0 - 4 * chrx, 1, "A", 1)
                prnGuideLine(g, fntMincho7, x0, y0 + chry, x0 + 4 * chrx, y0 + chry, 0, "A", 0)
                g.DrawString("W", fntMincho7, Brushes.Black, x0 + 9 * chrx, y0 - 3 * chrx)
                g.DrawLine(pen, x0, y0, x2, y0)
            Case 5
                Dim pointArray() As Point =
                    {
                     New Point(CInt(x0), CInt(y0)), New Point(CInt(x2), CInt(y0)),
                     New Point(CInt(x0 + 14 * chrx), CInt(y0 - 5 * chrx))
                     }
                g.FillPolygon(brush, pointArray)
                prnGuideLine(g, fntMincho7, x0 - 2 * chrx, y0, x0 - 2 * chrx, y0 - 5 * chrx, 1, "B", 1)
                prnGuideLine(g, fntMincho7, x0, y0 + chry, x0 + 14 * chrx, y0 + chry, 0, "A", 0)
                g.DrawString("W", fntMincho7, Brushes.Black, x0 + 12 * chrx, y0 - 3 * chrx)
                g.DrawLine(pen, x0, y0, x2, y0)
            Case 6
                Dim pointArray() As Point =
                    {
                     New Point(CInt(x0 + 8 * chrx), CInt(y0)), New Point(CInt(x0 + 14 * chrx), CInt(y0)),
                     New Point(CInt(x0 + 14 * chrx), CInt(y0 - 5 * chrx)), New Point(CInt(x0 + 8 * chrx), CInt(y0 - 4 * chrx))
                     }
                g.FillPolygon(brush, pointArray)
                prnGuideLine(g, fntMincho7, x0, y0 + chry, x0 + 8 * chrx, y0 + chry, 0, "A", 0)
                prnGuideLine(g, fntMincho7, x0 + 8 * chrx, y0 + chry, x0 + 14 * chrx, y0 + chry, 0, "B", 0)
                prnGuideLine(g, fntMincho7, x0 - 2 * chrx, y0, x0 - 2 * chrx, y0 - 4 * chrx, 1, "C", 1)
                prnGuideLine(g, fntMincho7, x2 + 2 * chrx, y0, x2 + 2 * chrx, y0 - 5 * chrx, 1, "D", 2)
                g.DrawString("W", fntMincho7, Brushes.Black, x0 + 10 * chrx, y0 - 3 * chrx)
                g.DrawLine(pen, x0, y0, x2, y0)
        End Select
    End Sub

    ''' <summary>
    ''' Lists where additional loads are placed. On the first page it scans every level (znum) and
    ''' grid node for loads on X beams (slot 9, which needs a next X line) and Y beams (slot 10).
    ''' For each it stores level, frame line, grid name and load name joined by separate. With no
    ''' placements it prints a notice and finishes. The column header is printed on every page.
    ''' </summary>
    Private Function pageUserLoad(ByVal g As Graphics) As Integer

        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        If startIndex = 0 Then
            Dim k As Integer = -1
            For i = 0 To shape.znum - 1
                For x = 0 To shape.xnum - 1
                    For y = 0 To shape.ynum - 1
                        If x < shape.xnum - 1 And listFloor(i).dati(x, y, 9) > 0 Then ' X beam
                            Dim st As String = shape.zname(i)
                            st &= separate & shape.yname(y) & separate & shape.xname(x)
                            st &= separate & listUserLoad(listFloor(i).dati(x, y, 9)).name
                            k += 1
                            ' Grows strData by one slot at a time while keeping earlier rows; k is
                            ' the last index in use.
                            ReDim Preserve strData(k)
                            strData(k) = st
                        End If
                        If y < shape.ynum - 1 And listFloor(i).dati(x, y, 10) > 0 Then ' Y beam
                            Dim st As String = shape.zname(i)
                            st &= separate & shape.xname(x) & separate & shape.yname(y)
                            st &= separate & listUserLoad(listFloor(i).dati(x, y, 10)).name
                            k += 1
                            ReDim Preserve strData(k)
                            strData(k) = st
                        End If
                    Next
                Next
            Next
            ' Returning here matters because strData still holds the previous section's rows when
            ' nothing was found.
            If k < 0 Then
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, "配置データがありません")
                startIndex = 0
                cur_y = origin_y
                Return 1
            End If
        End If
        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, "階名")
        putString1(g, fntMincho8, 0, 14, "通り名")
        putString1(g, fntMincho8, 0, 26, "軸名")
        putString1(g, fntMincho8, 0, 38, "追加荷重の名称")

        For i = startIndex To strData.Count - 1
            If cur_y + 2 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            Dim st() As String = strData(i).Split(separate)
            cur_y += line_h
            putString1(g, fntMincho8, 0, 3, st(0))
            putString1(g, fntMincho8, 0, 15, st(1))
            putString1(g, fntMincho8, 0, 27, st(2))
            putString1(g, fntMincho8, 0, 39, st(3))
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1
    End Function
    ''' <summary>
    ''' Tabulates weights by storey from the top down. On the first page it builds strData: a
    ''' heading per level, named after level i - 1, followed by up to eleven rows. Row 0 reads
    ''' listResult(i).resf(0) and row j from 1 up reads resf(j + 1), so resf(1) is not listed. Rows
    ''' of 0.1 or less are dropped. A row with no separate is a heading and takes two lines.
    ''' </summary>
    Private Function pageBldWeight(ByVal g As Graphics) As Integer
        If startIndex = 0 Then
            Dim strRow() As String = _
                {
                 "床の固定荷重", "床の積載荷重", "積雪荷重",
                 "小梁の重量",
                 "大梁の重量",
                 "上階の柱の重量", "下階の柱の重量",
                 "上階の壁の重量", "下階の壁の重量",
                 "追加荷重",
                 "合計値"
                }
            Dim k As Integer = -1
            For i = shape.znum2 - 1 To 1 Step -1
                k += 1
                ReDim Preserve strData(k)
                strData(k) = shape.zname2(i - 1) & " 階用"
                For j = 0 To 10
                    Dim f As Double
                    f = If(j = 0, listResult(i).resf(0), listResult(i).resf(j + 1))
                    If j = 2 Then
                        ' Snow weight is listed only for heavy-snow areas (shape.dati(4) = 2), at
                        ' 35 per cent of the stored value.
                        If shape.dati(4) = 2 Then
                            f *= 0.35
                        Else
                            f = 0
                        End If
                    End If
                    If f > 0.1 Then
                        Dim st As String = strRow(j) & separate & f.ToString("0.0")
                        k += 1
                        ReDim Preserve strData(k)
                        strData(k) = st
                    End If
                Next
            Next
        End If
        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        For i = startIndex To strData.Count - 1
            If cur_y + 2 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            If strData(i).IndexOf(separate) = -1 Then '   int row
                cur_y += 2 * line_h
                putString1(g, fntGothic8, 0, 0, strData(i))
                putString1(g, fntMincho8, 0, 12, "荷重の種類")
                putString1(g, fntMincho8, 0, 36, "荷重 kN")
            Else
                Dim st() As String = strData(i).Split(separate)
                cur_y += line_h
                putString1(g, fntMincho8, 0, 12, st(0))
                putString1(g, fntMincho8, 0, 30, addSpace(st(1), 10))
            End If
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1
    End Function
    ''' <summary>
    ''' Prints the seismic load table for X and Y, one row per storey from the top, reading
    ''' listResult(i) for level i - 1. The columns are W resf(11), Ai resf(14), Ci resf(15 + ii), Qi
    ''' resf(17 + ii), factor k resf(12 + ii) and the force W × k. Example: W 1200.0 and k 0.180
    ''' print 216.0. There is no page-break check, so the section finishes in one call.
    ''' </summary>
    Private Function pageEload(ByVal g As Graphics) As Integer

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        ' Z and Tc have no input: the standard's base values are used and printed here.
        Dim s As String = "地域係数 Z = " & shape.resf(2).ToString("0.0") & " ( 基準値 ), 地盤種別 第2種 Tc = " _
                    & shape.resf(4).ToString("0.0") & " s"
        s &= ", 設計用一次固有周期 T = " & shape.resf(0).ToString("0.000") & " s, Rt = " & shape.resf(1).ToString("0.00")

        cur_y += 2 * chry
        putString1(g, fntMincho8, 0, 2, s)
        s = "W:地震用重量 kN, Ci = Z Rt Ai Co, Qi = Ci ΣW kN, 地震力 = W × k kN"
        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, s)
        For ii = 0 To 1
            cur_y += 2 * line_h
            putString1(g, fntGothic8, 0, 0, If(ii = 0, "X方向", "Y方向") & " ( 計算ルート " & strRoute(shape.resi(5 + ii)) _
                       & ", Co = " & shape.resf(5 + ii).ToString("0.0") & " )")
            cur_y += line_h
            putString1(g, fntMincho8, 0, 16, "W")
            putString1(g, fntMincho8, 0, 24, "Ai")
            putString1(g, fntMincho8, 0, 32, "Ci")
            putString1(g, fntMincho8, 0, 42, "Qi")
            putString1(g, fntMincho8, 0, 50, "係数 k")
            putString1(g, fntMincho8, 0, 60, "地震力")
            For i = shape.znum2 - 1 To 1 Step -1
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, shape.zname2(i - 1) & " 階")
                putString1(g, fntMincho8, 0, 12, addSpace(listResult(i).resf(11).ToString("0.0"), 8))
                putString1(g, fntMincho8, 0, 22, listResult(i).resf(14).ToString("0.000"))
                putString1(g, fntMincho8, 0, 30, listResult(i).resf(15 + ii).ToString("0.000"))
                putString1(g, fntMincho8, 0, 38, addSpace(listResult(i).resf(17 + ii).ToString("0.0"), 8))
                putString1(g, fntMincho8, 0, 50, listResult(i).resf(12 + ii).ToString("0.000"))
                putString1(g, fntMincho8, 0, 58, addSpace((listResult(i).resf(11) * listResult(i).resf(12 + ii)).ToString("0.0"), 8))
            Next
        Next

        startIndex = 0
        cur_y = origin_y

        Return 1
    End Function

    ''' <summary>
    ''' Prints the wind parameters and a per-storey table of kz and the windward and leeward Cf from
    ''' listResult(i).resf(22) to resf(24). rom maps the roughness category shape.dati(11), 0 to 3.
    ''' The internal pressure coefficient is stored times 100, so dati(13) of 20 prints 0.20. One
    ''' call, no page break.
    ''' </summary>
    Private Function pageWindLoad(ByVal g As Graphics) As Integer

        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim rom() As String = {"Ⅰ", "Ⅱ", "Ⅲ", "Ⅳ"}
        Dim s As String = "基準風速 " & shape.dati(10) _
                    & " m/sec, 地表面粗度区分 " & rom(shape.dati(11)) _
                    & ", 内圧係数 "
        s &= strVal(0.01 * shape.dati(13), 2)

        cur_y += 2 * chry
        putString1(g, fntMincho8, 0, 2, s)
        s = "Cf:風力係数, H = " & shape.resf(3).ToString("0.00") _
            & " m,  Er = " & shape.resf(7).ToString("0.00")
        s &= ",  Gf = " & shape.resf(8).ToString("0.00") _
            & ",  E = " & shape.resf(9).ToString("0.00")
        s &= ",  速度圧 q = " & shape.resf(10).ToString("0.0") & " N/m2"

        cur_y += line_h
        putString1(g, fntMincho8, 0, 2, s)
        cur_y += 2 * chry
        putString1(g, fntMincho8, 0, 18, "kz")
        putString1(g, fntMincho8, 0, 26, "Cf 風上側")
        putString1(g, fntMincho8, 0, 38, "Cf 風下側")

        For i = shape.znum2 - 2 To 0 Step -1
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, shape.zname2(i) & " 階")
            putString1(g, fntMincho8, 0, 16, listResult(i).resf(22).ToString("0.000"))
            putString1(g, fntMincho8, 0, 28, listResult(i).resf(23).ToString("0.00"))
            putString1(g, fntMincho8, 0, 40, listResult(i).resf(24).ToString("0.00"))
        Next

        startIndex = 0
        cur_y = origin_y

        Return 1
    End Function
    ''' <summary>
    ''' Tabulates node weights by frame line, level (top down) and grid point, taking three values
    ''' from infoFloor(j).datf slots 17 to 19 under the normal, snow and seismic headings. datf is
    ''' indexed (X grid, Y grid, slot), hence the swapped indices for frames along Y. A node whose
    ''' three values are all 0.1 or less is skipped, and a single small value prints as -.
    ''' </summary>
    Private Function pageNodeWeight(ByVal g As Graphics) As Integer
        If startIndex = 0 Then
            Dim t As String
            Dim st(5) As String
            Dim val(2) As Double
            Dim i1 As Integer
            Dim k As Integer = -1
            For i = 0 To shape.xnum + shape.ynum - 1
                If i < shape.ynum Then
                    st(0) = shape.yname(i)
                    i1 = shape.xnum - 1
                Else
                    st(0) = shape.xname(i - shape.ynum)
                    i1 = shape.ynum - 1
                End If
                For j = shape.znum2 - 1 To 1 Step -1
                    st(1) = shape.zname2(j)
                    For h = 0 To i1
                        Dim k0, k1 As Integer
                        If i < shape.ynum Then
                            st(2) = shape.xname(h)
                            For k0 = 0 To 2
                                val(k0) = infoFloor(j).datf(h, i, 17 + k0)
                            Next
                        Else
                            st(2) = shape.yname(h)
                            For k0 = 0 To 2
                                val(k0) = infoFloor(j).datf(i - shape.ynum, h, 17 + k0)
                            Next
                        End If
                        k1 = 0
                        For k0 = 0 To 2
                            If val(k0) > 0.1 Then
                                st(k0 + 3) = val(k0).ToString("0.0")
                                k1 += 1
                            Else
                                st(k0 + 3) = "-"
                            End If
                        Next
                        If k1 > 0 Then
                            t = st(0)
                            For u = 1 To 5
                                t &= separate & st(u)
                            Next
                            k += 1
                            ReDim Preserve strData(k)
                            strData(k) = t
                        End If
                    Next
                Next
            Next
        End If

        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        cur_y += 2 * line_h
        putString1(g, fntMincho8, 0, 2, "通り")
        putString1(g, fntMincho8, 0, 10, "階")
        putString1(g, fntMincho8, 0, 20, "軸")
        putString1(g, fntMincho8, 0, 36, "常時")
        putString1(g, fntMincho8, 0, 44, "積雪時")
        putString1(g, fntMincho8, 0, 54, "地震時")
        Dim stY As String = ""
        Dim stZ As String = ""
        For i = startIndex To strData.Count - 1
            If cur_y + 3 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            Dim st() As String = strData(i).Split(separate)
            cur_y += line_h
            ' Line and level names print only when they change. stY and stZ start empty on each
            ' page, so the first row of each page repeats them.
            If st(0) <> stY Then putString1(g, fntMincho8, 0, 3, st(0))
            If st(1) <> stZ Then putString1(g, fntMincho8, 0, 10, st(1))
            putString1(g, fntMincho8, 0, 20, st(2))
            For j = 0 To 2
                putString1(g, fntMincho8, 0, 30 + 10 * j, addSpace(st(3 + j), 10))
            Next
            stY = st(0)
            stZ = st(1)
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Tabulates displacements for each node present in infoFrame (slot 0 non-zero) under six load
    ''' cases: resf(n, 0) on a horizontal row and resf(n, 1) on a vertical row below it, with -
    ''' where resi(n) is 0. Each node takes two lines, so three lines of room are checked.
    ''' </summary>
    Private Function pageNodeDisp(ByVal g As Graphics) As Integer
        Dim strTitle() As String = New String(5) {}
        If startIndex = 0 Then
            Dim st As String
            Dim st1() As String = New String(14) {}
            Dim h As Integer
            Dim k As Integer = -1
            For i = 0 To shape.xnum + shape.ynum - 1
                If i < shape.ynum Then
                    st1(0) = shape.yname(i)
                    h = shape.xnum - 1
                Else
                    st1(0) = shape.xname(i - shape.ynum)
                    h = shape.ynum - 1
                End If
                For j = shape.znum2 - 1 To 1 Step -1
                    st1(1) = shape.zname2(j)
                    For q = 0 To h
                        Dim k0 As Integer = infoFrame(i).dati(q, j, 0)
                        If k0 <> 0 Then
                            If i < shape.ynum Then
                                st1(2) = shape.xname(q)
                            Else
                                st1(2) = shape.yname(q)
                            End If
                            For n = 0 To 5
                                If infoNode(k0).resi(n) > 0 Then
                                    st1(3 + n) = infoNode(k0).resf(n, 0).ToString("0.0")
                                    st1(9 + n) = infoNode(k0).resf(n, 1).ToString("0.0")
                                Else
                                    st1(3 + n) = "-"
                                    st1(9 + n) = "-"
                                End If
                            Next
                            st = st1(0)
                            For u = 1 To 14
                                st &= separate & st1(u)
                            Next
                            k += 1
                            ReDim Preserve strData(k)
                            strData(k) = st
                        End If
                    Next
                Next
            Next
        End If
        strTitle(0) = "  常時" : strTitle(1) = " 積雪時" : strTitle(2) = "地震時1"
        strTitle(3) = "地震時2" : strTitle(4) = "風圧時1" : strTitle(5) = "風圧時2"
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        cur_y += 2 * line_h
        putString1(g, fntMincho8, 0, 2, "通り")
        putString1(g, fntMincho8, 0, 10, "階")
        putString1(g, fntMincho8, 0, 20, "軸")
        putString1(g, fntMincho8, 0, 30, "方向")
        For j = 0 To 5
            putString1(g, fntMincho8, 0, 42 + j * 10, strTitle(j))
        Next
        Dim stY As String = ""
        Dim stZ As String = ""
        For i = startIndex To strData.Count - 1
            If cur_y + 3 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            Dim st() As String = strData(i).Split(separate)
            Dim j As Integer
            cur_y += line_h
            If st(0) <> stY Then putString1(g, fntMincho8, 0, 3, st(0))
            If st(1) <> stZ Then putString1(g, fntMincho8, 0, 10, st(1))
            putString1(g, fntMincho8, 0, 20, st(2))
            putString1(g, fntMincho8, 0, 30, "水平")
            For j = 0 To 5
                putString1(g, fntMincho8, 0, 38 + 10 * j, addSpace(st(3 + j), 10))
            Next
            cur_y += line_h
            putString1(g, fntMincho8, 0, 30, "鉛直")
            For j = 0 To 5
                putString1(g, fntMincho8, 0, 38 + 10 * j, addSpace(st(9 + j), 10))
            Next
            stY = st(0)
            stZ = st(1)
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Prints storey drift per direction for main storeys, or a not-applicable note with the route
    ''' when the route is below route13. The drift is resf(48 + j) in mm and the drift angle is 1 /
    ''' resf(25 + j); a value above 200 is judged smaller than 1/200. Example: 350 prints 1/350 and
    ''' &lt; 1/200.
    ''' </summary>
    Private Function pageBldDisp(ByVal g As Graphics) As Integer

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        For j = 0 To 1
            cur_y += 2 * line_h
            Dim st As String = If(j = 0, "X方向", "Y方向")
            putString1(g, fntGothic8, 0, 2, st)
            If shape.resi(5 + j) < route13 Then
                st = "該当しない : 計算ルート " & strRoute(shape.resi(5 + j))
                putString1(g, fntMincho8, 0, 8, st)
            Else
                cur_y += line_h
                putString1(g, fntMincho8, 0, 4, "階")
                putString1(g, fntMincho8, 0, 12, "層間変位 mm")
                putString1(g, fntMincho8, 0, 26, "層間変形角")
                putString1(g, fntMincho8, 0, 42, "判定")
                For i = shape.znum2 - 2 To 0 Step -1
                    If mainStory(i) Then
                        cur_y += line_h
                        putString1(g, fntMincho8, 0, 4, shape.zname2(i))
                        st = listResult(i).resf(48 + j).ToString("0.0")
                        putString1(g, fntMincho8, 0, 13, st)
                        st = " 1/" & CInt(listResult(i).resf(25 + j))
                        putString1(g, fntMincho8, 0, 26, st)
                        If listResult(i).resf(25 + j) > 200 Then
                            st = " < 1/200"
                        Else
                            st = " > 1/200"
                        End If
                        putString1(g, fntMincho8, 0, 40, st)
                    End If
                Next
            End If
        Next

        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Prints rs resf(25 + j) and Rs resf(27 + j), judged against 0.6, for each main storey.
    ''' Directions whose route is below route21 get the note instead.
    ''' </summary>
    Private Function pageRs(ByVal g As Graphics) As Integer

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        For j = 0 To 1
            cur_y += 2 * line_h
            Dim st As String = If(j = 0, "X方向", "Y方向")
            putString1(g, fntGothic8, 0, 2, st)
            If shape.resi(5 + j) < route21 Then
                st = "該当しない : 計算ルート " & strRoute(shape.resi(5 + j))
                putString1(g, fntMincho8, 0, 8, st)
            Else
                cur_y += line_h
                putString1(g, fntMincho8, 0, 4, "階")
                putString1(g, fntMincho8, 0, 15, "rs")
                putString1(g, fntMincho8, 0, 24, "rs 平均値")
                putString1(g, fntMincho8, 0, 39, "Rs")
                putString1(g, fntMincho8, 0, 50, "判定")
                Dim k As Integer = 0
                For i = shape.znum2 - 2 To 0 Step -1
                    If mainStory(i) Then
                        cur_y += line_h
                        putString1(g, fntMincho8, 0, 4, shape.zname2(i))
                        putString1(g, fntMincho8, 0, 12 _
                                    , addSpace(listResult(i).resf(25 + j).ToString("0.0"), 7))
                        ' The mean shape.resf(11 + j) is written only on the first main-storey
                        ' row, counted by k.
                        If k = 0 Then
                            putString1(g, fntMincho8, 0, 26 _
                                    , shape.resf(11 + j).ToString("0.0"))
                        End If
                        putString1(g, fntMincho8, 0, 36 _
                                   , addSpace(listResult(i).resf(27 + j).ToString("0.00"), 6))
                        If listResult(i).resf(27 + j) > 0.6 Then
                            st = " > 0.6"
                        Else
                            st = " < 0.6"
                        End If
                        putString1(g, fntMincho8, 0, 48, st)
                        k += 1
                    End If
                Next
            End If
        Next

        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function
    ''' <summary>
    ''' Prints, per main storey, the centre of mass, centre of rigidity, eccentricity and
    ''' eccentricity ratio from resf(37) to resf(42) and resf(46) to resf(47). Only route11 is
    ''' excluded, by exact match.
    ''' </summary>
    Private Function pageRe(ByVal g As Graphics) As Integer

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim st As String
        st = "gx gy:重心位置 m, lx ly:剛心位置 m, " _
             & "ex ey:偏心距離 m, Rex Rey:偏心率"
        cur_y += 2 * chry
        putString1(g, fntMincho8, 0, 2, st)
        Dim str(7) As String
        For j = 0 To 1
            cur_y += 2 * line_h
            st = If(j = 0, "X方向", "Y方向")
            putString1(g, fntGothic8, 0, 2, st)
            If shape.resi(5 + j) = route11 Then
                putString1(g, fntMincho8, 0, 8, "該当しない : 計算ルート 1-1")
            Else
                cur_y += line_h
                putString1(g, fntMincho8, 0, 4, "階")
                putString1(g, fntMincho8, 0, 19, "gx")
                putString1(g, fntMincho8, 0, 27, "gy")
                putString1(g, fntMincho8, 0, 35, "lx")
                putString1(g, fntMincho8, 0, 43, "ly")
                putString1(g, fntMincho8, 0, 51, "ex")
                putString1(g, fntMincho8, 0, 59, "ey")
                putString1(g, fntMincho8, 0, 66, "Rex")
                putString1(g, fntMincho8, 0, 74, "Rey")
                putString1(g, fntMincho8, 0, 82, "判定")
                For i = shape.znum2 - 2 To 0 Step -1
                    If mainStory(i) Then
                        cur_y += line_h
                        putString1(g, fntMincho8, 0, 4, shape.zname2(i))
                        For k = 0 To 3
                            str(k) = addSpace(listResult(i).resf(37 + k).ToString("0.00"), 8)
                        Next
                        For k = 0 To 1
                            str(4 + k) = addSpace(listResult(i).resf(41 + k).ToString("0.00"), 8)
                            str(6 + k) = addSpace(listResult(i).resf(46 + k).ToString("0.000"), 8)
                        Next
                        For k = 0 To 7
                            putString1(g, fntMincho8, 0, 14 + 8 * k, str(k))
                        Next
                        ' The judgement uses the larger of the two eccentricity ratios against
                        ' 0.15.
                        If Math.Max(listResult(i).resf(46), listResult(i).resf(47)) > 0.15 Then
                            st = " > 0.15"
                        Else
                            st = " < 0.15"
                        End If
                        putString1(g, fntMincho8, 0, 80, st)
                    End If
                Next
            End If
        Next

        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function

    ''' <summary>
    ''' Prints the column and brace storey shears Qc resf(29 + 4j) and Qb resf(30 + 4j), their sum,
    ''' the brace share β resf(31 + 4j) and the seismic stress factor resf(32 + 4j). Unlike the
    ''' drift and rs pages it lists every storey, not only main storeys. Directions with a route
    ''' below route13 get the note.
    ''' </summary>
    Private Function pageBeta(ByVal g As Graphics) As Integer

        Dim fntGothic8 As New Font(fontGothic, fontSize2)
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        Dim st As String
        st = "Qc:柱の地震時負担力 kN, Qb:ブレースの地震時負担力 kN, " _
             & " β:ブレースの負担率"
        cur_y += 2 * chry
        putString1(g, fntMincho8, 0, 2, st)
        Dim str(4) As String
        For j = 0 To 1
            cur_y += 2 * line_h
            st = If(j = 0, "X方向", "Y方向")
            putString1(g, fntGothic8, 0, 2, st)
            If shape.resi(5 + j) < route13 Then
                st = "該当しない : 計算ルート " & strRoute(shape.resi(5 + j))
                putString1(g, fntMincho8, 0, 8, st)
            Else
                cur_y += line_h
                putString1(g, fntMincho8, 0, 4, "階")
                putString1(g, fntMincho8, 0, 22, "Qc")
                putString1(g, fntMincho8, 0, 32, "Qb")
                putString1(g, fntMincho8, 0, 41, "ΣQ")
                putString1(g, fntMincho8, 0, 52, "β")
                putString1(g, fntMincho8, 0, 59, "地震時応力割増率")
                For i = shape.znum2 - 2 To 0 Step -1
                    cur_y += line_h
                    putString1(g, fntMincho8, 0, 4, shape.zname2(i))
                    str(0) = addSpace(listResult(i).resf(29 + 4 * j).ToString("0.0"), 10)
                    str(1) = addSpace(listResult(i).resf(30 + 4 * j).ToString("0.0"), 10)
                    str(2) = addSpace((listResult(i).resf(29 + 4 * j) _
                                      + listResult(i).resf(30 + 4 * j)).ToString("0.0"), 10)
                    str(3) = addSpace(listResult(i).resf(31 + 4 * j).ToString("0.00"), 6)
                    str(4) = addSpace(listResult(i).resf(32 + 4 * j).ToString("0.00"), 6)
                    For k = 0 To 2
                        putString1(g, fntMincho8, 0, 15 + 10 * k, str(k))
                    Next
                    putString1(g, fntMincho8, 0, 49, str(3))
                    putString1(g, fntMincho8, 0, 59, str(4))
                Next
            End If
        Next

        startIndex = 0
        cur_y = origin_y

        Return 1
    End Function

    ''' <summary>
    ''' Lists messages from listInfo starting at index 1, each formatted by strInfo on the section's
    ''' first page. A list holding only entry 0 produces the no-message line instead.
    ''' </summary>
    Private Function pageInfo(ByVal g As Graphics) As Integer
        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        If startIndex = 0 Then
            If listInfo.Count > 1 Then
                Dim k As Integer = -1
                For i = 1 To listInfo.Count - 1
                    Dim st As String = strInfo(listInfo(i).message _
                                               , listInfo(i).imgIndex _
                                               , listInfo(i).floor _
                                               , listInfo(i).frame _
                                               , listInfo(i).axis)
                    k += 1
                    ReDim Preserve strData(k)
                    strData(k) = st
                Next
            Else
                cur_y += line_h
                putString1(g, fntMincho8, 0, 2, "メッセージはありません")
                startIndex = 0
                cur_y = origin_y
                Return 1
            End If
        End If
        For i = startIndex To strData.Count - 1
            If cur_y + 2 * line_h > bottom_y Then
                startIndex = i
                cur_y = origin_y
                Return 0
            End If
            cur_y += line_h
            putString1(g, fntMincho8, 0, 2, strData(i))
        Next
        startIndex = 0
        cur_y = origin_y

        Return 1

    End Function

    '
    Private Sub prnPin(ByVal g As Graphics, ByVal x As Single _
                       , ByVal y As Single, ByVal pin As Integer)
        ' A white disk with an outline covers the member line; pin value 2 adds a black centre of
        ' half the radius.
        g.FillEllipse(Brushes.White, x - rpin, y - rpin, 2 * rpin, 2 * rpin)
        Dim pen As New Pen(Color.Black, wNormal)
        g.DrawEllipse(pen, x - rpin, y - rpin, 2 * rpin, 2 * rpin)
        If pin = 2 Then
            Dim r As Single = 0.5 * rpin
            g.FillEllipse(Brushes.Black, x - r, y - r, 2 * r, 2 * r)
        End If
    End Sub
    ''' <summary>
    ''' Draws the support symbol below the base point: 1 is an outlined triangle one character width
    ''' high, 2 a hatched block under a bold line, and other values draw nothing.
    ''' </summary>
    Private Sub prnSup(ByVal g As Graphics, ByVal x As Single _
                       , ByVal y As Single, ByVal sup As Integer)
        If sup = 1 Then
            Dim r As Single = chrx
            Dim p(2) As Point
            p(0).X = CInt(x) : p(0).Y = CInt(y)
            p(1).X = CInt(x - r) : p(1).Y = CInt(y + r)
            p(2).X = CInt(x + r) : p(2).Y = CInt(y + r)
            Dim pen As New Pen(Brushes.Black, wNormal)
            g.DrawPolygon(pen, p)
        ElseIf sup = 2 Then
            Dim hBrush As New System.Drawing.Drawing2D.HatchBrush( _
                                System.Drawing.Drawing2D.HatchStyle.NarrowVertical _
                                , Color.Black, Color.White)
            Dim r As Single = 1.5 * chrx
            g.FillRectangle(hBrush, x - r, y, 2 * r, r)
            Dim pen As New Pen(Brushes.Black, wBold)
            g.DrawLine(pen, x - r, y, x + r, y)
        End If
    End Sub
    ''' <summary>
    ''' Must run before any page is printed. Every layout unit derives from the height of the
    ''' 8-point fontMincho font measured on g, in g's units. Margins are fixed, bottom_y mirrors the
    ''' top margin, and the pin radius and pen widths scale with chrx. setAxisPos runs last because
    ''' it needs the character sizes and page size set here.
    ''' </summary>
    Public Sub initPrint _
            (ByVal g As Graphics, ByVal page_width As Single, ByVal page_height As Single)

        Dim fntMincho8 As New Font(fontMincho, fontSize2)
        chry = fntMincho8.GetHeight(g)
        chrx = chry / 2
        line_h = 1.5 * chry

        pr_line_width = 0.3
        origin_width = page_width
        origin_height = page_height
        origin_x = 59.055
        origin_y = 59.055

        cur_y = origin_y
        bottom_y = origin_height - origin_y

        rpin = 0.4 * chrx
        wBold = 0.3 * chrx
        wNormal = 0.1 * chrx
        startIndex = 0
        setAxisPos()

    End Sub
    ''' <summary>
    ''' Prints print.title and leaves two character heights below it; nothing is drawn when the
    ''' title is empty.
    ''' </summary>
    Private Sub prnCaption(ByVal g As Graphics)
        If print.title <> "" Then
            Dim fnt As New Font(fontGothic, fontSize1)
            putString1(g, fnt, 0, 0, print.title)
            cur_y += 2 * chry
        End If
    End Sub
    ''' <summary>
    ''' The page number is print.pageNum + prnPageCount - 1, so pageNum is the first page's number;
    ''' 5 on the third page prints - 7 -. A value of 0 or less turns numbering off. The number sits
    ''' 10 mm above the bottom edge, shifted three character widths left of centre.
    ''' </summary>
    Private Sub prnPageNum(ByVal g As Graphics)

        If print.pageNum > 0 Then
            Dim mgn As Single = 10 'mm
            Dim st As String = "- " & print.pageNum + prnPageCount - 1 & " -"
            Dim y As Single = origin_height - mgn * mmToInch - chry
            Dim x As Single = 0.5 * origin_width - 3 * chrx
            Dim fnt As New Font(fontMincho, fontSize2)
            g.DrawString(st, fnt, Brushes.Black, x, y)
        End If

    End Sub

    ''' <summary>
    ''' y counts lines of line_h below cur_y, and x counts cells of chrx from the left margin, so
    ''' column 40 lies 20 character heights in.
    ''' </summary>
    Private Sub putString1(ByVal g As Graphics, ByVal fnt As Font _
                 , ByVal y As Single, ByVal x As Single, ByVal s As String)
        g.DrawString(s, fnt, Brushes.Black, origin_x + x * chrx, cur_y + y * line_h)
    End Sub
    ''' <summary>
    ''' Draws two strings on the same row at columns x1 and x2, used for label and value pairs.
    ''' </summary>
    Private Sub putString2(ByVal g As Graphics, ByVal fnt As Font _
                 , ByVal y As Single, ByVal x1 As Single, ByVal s1 As String _
                 , ByVal x2 As Single, ByVal s2 As String)
        g.DrawString(s1, fnt, Brushes.Black, origin_x + x1 * chrx, cur_y + y * line_h)
        g.DrawString(s2, fnt, Brushes.Black, origin_x + x2 * chrx, cur_y + y * line_h)
    End Sub
    ''' <summary>
    ''' Draws text rotated -90 degrees so it reads upward, shifted left by half a character plus one
    ''' line height. The transform g had before is saved and restored around it.
    ''' </summary>
    Private Sub putRotate90(ByVal g As Graphics, ByVal s As String _
                 , ByVal fnt As Font, ByVal x1 As Single, ByVal y1 As Single)
        Dim x2 As Single
        Dim y2 As Single
        x2 = x1 - chrx / 2 - chry
        y2 = y1
        Dim gs = g.Save()    ' a printer's Graphics under Mono has no identity transform to reset to
        g.TranslateTransform(x2, y2)
        g.RotateTransform(-90)
        g.DrawString(s, fnt, Brushes.Black, 0, 0)
        g.Restore(gs)
    End Sub
    ''' <summary>
    ''' Returns the top-left point for drawing s so that it is anchored at (x, y), estimating its
    ''' width as chrx per character; Nothing counts as empty. xy 0 is horizontal text: pos 0 centres
    ''' it on x, 1 starts it at x and 2 ends it at x. Otherwise the text is vertical and pos shifts
    ''' y down by half the length or the whole length. Example: "G12" with chrx 5 at x 100 gives
    ''' 92.5, which CInt rounds to the even 92.
    ''' </summary>
    Private Function prnPos _
        (ByVal s As String, ByVal x As Single, ByVal y As Single, ByVal xy As Integer _
         , Optional ByVal pos As Integer = 0) As Point
        Dim p As Point = New Point()
        Dim lgth As Single = If(s Is Nothing, 0, chrx * s.Length)
        If xy = 0 Then
            If pos = 0 Then
                p.X = CInt(x - lgth / 2)
            ElseIf pos = 1 Then
                p.X = CInt(x)
            Else
                p.X = CInt(x - lgth)
            End If
            p.Y = CInt(y)
        Else
            p.X = x
            If pos = 0 Then
                p.Y = y + lgth / 2
            ElseIf pos = 1 Then
                p.Y = y
            Else
                p.Y = y + lgth
            End If
        End If
        Return p
    End Function
    ''' <summary>
    ''' Left-pads s with spaces to nLen characters so numbers right-align in fixed columns; a longer
    ''' s comes back unchanged because the loop does not run. Example: "3.5" with 6 gives "   3.5".
    ''' </summary>
    Private Function addSpace(ByVal s As String, ByVal nLen As Integer) As String
        Dim t As String = s
        Dim nLen0 As Integer = s.Length
        For i = 1 To nLen - nLen0
            t = " " & t
        Next
        Return t
    End Function
End Class
