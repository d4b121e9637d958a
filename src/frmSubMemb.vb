' Turns the building model into design input for secondary members, beams carrying floor slabs and
' columns set in walls, each written to its own XML file. calcSubBeam scans every floor grid for
' each slab set's largest panel and picks a divide routine by slab type. Those routines convert
' the slab load from calcOneSlab or calcOneSlab2 into numbered load types and parameter lists on
' infoBeam records for writeSubBeam. calcColumn gathers wall panels per floor, and newInfoColumn
' turns each kept panel into an infoColumn record for writeColumn. Both writers format loads
' through xmlCmqData, which needs the cmqParam table and allSection list built when the form
' loads.
Option Explicit On

Imports System.IO

Public Class frmSubMemb

    ''' <summary>
    ''' One entry per listSlabSet index, rebuilt by calcSubBeam. maxLx and pos1 keep the cell with
    ''' the longest horizontal span, and maxLy and pos2 the one with the longest vertical span. used
    ''' counts the cells that fed the entry, and angle and rad hold the slope taken from the top
    ''' floor.
    ''' </summary>
    Dim infoSlabSet() As OneInfoSlabSet
    ''' <summary>
    ''' Beam records numbered 1 to sumBeam. Entry 0 is kept only as a placeholder, so an id of 0
    ''' from newInfoBeam can mean no record, which loadInfoBeam and loadInfoBeam2 then ignore.
    ''' </summary>
    Dim infoBeam() As OneInfoBeam
    ''' <summary>
    ''' Indexed like listWall and cleared for every floor in calcColumn. pos1 keeps the tallest
    ''' panel and pos2 the widest panel found for the wall that otherWall maps to.
    ''' </summary>
    Dim infoWall() As OneInfoWall
    ''' <summary>
    ''' Column records numbered 1 to sumColumn, each made by newInfoColumn; entry 0 is left empty by
    ''' calcColumn.
    ''' </summary>
    Dim infoColumn() As OneInfoColumn
    ''' <summary>
    ''' Entries 1 to 73 hold the section strings from getSectionString, and entry 0 is never filled.
    ''' sectionIndex returns a position in this array, so reordering it changes every membIndex and
    ''' membType written.
    ''' </summary>
    Dim allSection(73) As String
    ''' <summary>
    ''' Highest record index in use for infoBeam and infoColumn. Each calc routine resets its own
    ''' counter to 0 before adding records.
    ''' </summary>
    Dim sumBeam = 0, sumColumn = 0
    ''' <summary>
    ''' Looked up through the numbers in cmqParam to give each written parameter its Name attribute.
    ''' No cmqParam row points at the empty entries 0 and 8.
    ''' </summary>
    Dim paramName() = {"", "A", "B", "C", "D", "w", "P1", "P2", "", "P", "n"}
    ''' <summary>
    ''' Row n describes load type n for xmlCmqData. Column 0 is how many parameters the type has,
    ''' and columns 1 onward are paramName indices in the order the values sit in the load's
    ''' parameter array. Row 0 is unused. The counts must agree with iNum in loadInfoBeam, which
    ''' decides how many values get stored.
    ''' </summary>
    Dim cmqParam(16, 5) As Integer
    ''' <summary>
    ''' Element name that wraps each beam or column record, shared by both writers.
    ''' </summary>
    Dim tagRecord = "Record"


    ''' <summary>
    ''' Builds the tables that the calculations and writers rely on, so neither button gives correct
    ''' output before this has run.
    ''' </summary>
    Private Sub frmSubMemb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs first; the calculations later take every span and width as a difference of two
        ' sumLenx or sumLeny entries.
        Call setSumLen()
        ' Index 0 of allSection is skipped, matching getSectionString, which returns an empty
        ' string for any number outside 1 to 73.
        For i = 1 To 73
            allSection(i) = getSectionString(i)
        Next i

        ' Fills one row per load type. Example: row 4 holds count 4 then 1, 2, 6, 7, so a type 4
        ' load is written as A, B, P1 and P2 from parameter slots 0 to 3. calcOneSlab2 fills slots
        ' 0 and 2 of its type 4 loads, so they come out as A and P1 with B and P2 zero. Row 3
        ' holds P then n, the two values slabDivideX1 and slabDivideY1 store for type 3.
        cmqParam(1, 0) = 1
        cmqParam(1, 1) = 9
        cmqParam(2, 0) = 1
        cmqParam(2, 1) = 9
        cmqParam(3, 0) = 2
        cmqParam(3, 1) = 9
        cmqParam(3, 2) = 10
        cmqParam(4, 0) = 4
        cmqParam(4, 1) = 1
        cmqParam(4, 2) = 2
        cmqParam(4, 3) = 6
        cmqParam(4, 4) = 7
        cmqParam(5, 0) = 2
        cmqParam(5, 1) = 1
        cmqParam(5, 2) = 5
        cmqParam(6, 0) = 3
        cmqParam(6, 1) = 1
        cmqParam(6, 2) = 2
        cmqParam(6, 3) = 5
        cmqParam(7, 0) = 5
        cmqParam(7, 1) = 1
        cmqParam(7, 2) = 2
        cmqParam(7, 3) = 3
        cmqParam(7, 4) = 4
        cmqParam(7, 5) = 5
        cmqParam(8, 0) = 1
        cmqParam(8, 1) = 5
        cmqParam(9, 0) = 3
        cmqParam(9, 1) = 1
        cmqParam(9, 2) = 2
        cmqParam(9, 3) = 5
        cmqParam(10, 0) = 5
        cmqParam(10, 1) = 1
        cmqParam(10, 2) = 2
        cmqParam(10, 3) = 3
        cmqParam(10, 4) = 4
        cmqParam(10, 5) = 5
        cmqParam(11, 0) = 2
        cmqParam(11, 1) = 1
        cmqParam(11, 2) = 5
        cmqParam(12, 0) = 5
        cmqParam(12, 1) = 1
        cmqParam(12, 2) = 2
        cmqParam(12, 3) = 3
        cmqParam(12, 4) = 4
        cmqParam(12, 5) = 5
        cmqParam(13, 0) = 2
        cmqParam(13, 1) = 1
        cmqParam(13, 2) = 5
        cmqParam(14, 0) = 3
        cmqParam(14, 1) = 1
        cmqParam(14, 2) = 2
        cmqParam(14, 3) = 5
        cmqParam(15, 0) = 2
        cmqParam(15, 1) = 1
        cmqParam(15, 2) = 5
        cmqParam(16, 0) = 4
        cmqParam(16, 1) = 1
        cmqParam(16, 2) = 2
        cmqParam(16, 3) = 3
        cmqParam(16, 4) = 5

        ' colorMode 1 switches the form and its three buttons to the dark scheme; any other value
        ' keeps the designer colors.
        If colorMode = 1 Then
            Me.BackColor = System.Drawing.Color.FromArgb(56, 56, 56)
            Me.ForeColor = System.Drawing.Color.White
            setDarkButton(btnBeam)
            setDarkButton(btnColumn)
            setDarkButton(btnCancel)
        End If

    End Sub

    ''' <summary>
    ''' Builds infoBeam from scratch in two passes. A first pass over the grid cells, and a second
    ''' pass over cantilevered beams when any slab set has type 7, record for each slab set the cell
    ''' with its longest horizontal span and the cell with its longest vertical span. Each used slab
    ''' set is then divided once from pos1, and a second time from pos2 when the two cells differ,
    ''' so one slab set is divided at most twice.
    ''' </summary>
    Private Sub calcSubBeam()

        Dim index, numSlabCanti As Integer
        Dim i1, i2 As Integer
        Dim angle As Integer
        Dim rad As Double

        ' numSlabCanti only decides whether the cantilever pass runs at all.
        numSlabCanti = 0
        ' initInfoSlabSet grows the array one index at a time starting from 0. Its ReDim Preserve
        ' to index 0 first drops every higher entry, so entries 1 and up start each run with zero
        ' spans, zero used count and zero slope.
        For i = 0 To listSlabSet.Count - 1
            initInfoSlabSet(i)
            If listSlabSet(i).dati(0) = 7 Then numSlabCanti += 1
        Next i

        ' initInfoBeam(0) cuts infoBeam back to its placeholder, discarding the records of any
        ' earlier run. sumBeam restarts so that the first newInfoBeam returns 1.
        sumBeam = 0
        initInfoBeam(0)

        ' Floors are walked from the top down and grid cells from the low corner. The span checks
        ' below use a strict >, so among equal spans the first cell met on the highest floor is
        ' the one kept.
        For k = shape.znum2 - 1 To 1 Step -1
            For i1 = 0 To shape.xnum - 2
                For i2 = 0 To shape.ynum - 2
                    ' For a cell, listFloor dati 6 is read as the slab set index, and dati 7 and 8
                    ' as how many grid bays the slab covers along x and y. Cells with any of these
                    ' at 0 are skipped.
                    index = listFloor(k).dati(i1, i2, 6)
                    If index > 0 And listFloor(k).dati(i1, i2, 7) > 0 And listFloor(k).dati(i1, i2, 8) > 0 Then
                        ' Cells of slab sets with dati(0) 0 are skipped here, and the dispatch
                        ' below has no case for 0.
                        If listSlabSet(index).dati(0) <> 0 Then

                            Dim i1next As Integer = i1 + listFloor(k).dati(i1, i2, 7)
                            Dim i2next As Integer = i2 + listFloor(k).dati(i1, i2, 8)

                            ' Example: with sumLenx of 0, 6000, 12000, a cell at i1 = 0 covering 2
                            ' bays gives i1next = 2 and slabHorLen = 12000.
                            Dim slabHorLen As Integer = sumLenx(i1next) - sumLenx(i1)
                            Dim slabVerLen As Integer = sumLeny(i2next) - sumLeny(i2)

                            ' pos1 layout: 0 horizontal span, 1 vertical span, 2 floor, 3 and 4
                            ' first and last x grid lines, 5 and 6 first and last y grid lines;
                            ' slot 7 stays 0 in this pass.
                            If slabHorLen > infoSlabSet(index).maxLx Then
                                infoSlabSet(index).maxLx = slabHorLen
                                infoSlabSet(index).pos1(0) = slabHorLen
                                infoSlabSet(index).pos1(1) = slabVerLen
                                infoSlabSet(index).pos1(2) = k
                                infoSlabSet(index).pos1(3) = i1
                                infoSlabSet(index).pos1(4) = i1 + listFloor(k).dati(i1, i2, 7)
                                infoSlabSet(index).pos1(5) = i2
                                infoSlabSet(index).pos1(6) = i2 + listFloor(k).dati(i1, i2, 8)
                            End If
                            ' pos2 uses the same layout but is chosen by the longest vertical
                            ' span, so a slab set made of differently shaped cells can keep two
                            ' different cells.
                            If slabVerLen > infoSlabSet(index).maxLy Then
                                infoSlabSet(index).maxLy = slabVerLen
                                infoSlabSet(index).pos2(0) = slabHorLen
                                infoSlabSet(index).pos2(1) = slabVerLen
                                infoSlabSet(index).pos2(2) = k
                                infoSlabSet(index).pos2(3) = i1
                                infoSlabSet(index).pos2(4) = i1 + listFloor(k).dati(i1, i2, 7)
                                infoSlabSet(index).pos2(5) = i2
                                infoSlabSet(index).pos2(6) = i2 + listFloor(k).dati(i1, i2, 8)
                            End If

                            ' The slope is taken once, from the first top-floor cell of each slab
                            ' set. Slab sets not present on the top floor keep angle 0 and rad 0,
                            ' so no span is lengthened and getWload applies no slope factor.
                            If k = shape.znum2 - 1 And infoSlabSet(index).used = 0 Then
                                ' slabAngle receives the cell bounds, both spans, and listFloor
                                ' dati 0 and 2 at corner nodes. angle and rad are stored as they
                                ' stand after the call.
                                Call slabAngle(i1, i1next, i2, i2next, slabHorLen, slabVerLen, _
                                    listFloor(k).dati(i1, i2, 0), listFloor(k).dati(i1, i2next, 0), _
                                    listFloor(k).dati(i1, i2, 2), listFloor(k).dati(i1next, i2, 2), _
                                    angle, rad)
                                infoSlabSet(index).angle = angle
                                infoSlabSet(index).rad = rad
                            End If

                            ' Counts every matching cell on every floor; only used > 0 matters
                            ' below.
                            infoSlabSet(index).used += 1

                        End If
                    End If
                Next i2
            Next i1
        Next k

        ' For each beam on a grid node, records under the slab set named on the beam's side the
        ' listBeam dati(10) value and the beam length as spans. It uses the same strict > as the
        ' grid pass, so it replaces a grid entry only with a longer span.
        If numSlabCanti > 0 Then

            For k = shape.znum2 - 1 To 1 Step -1
                For i = 0 To shape.xnum - 1
                    For j = 0 To shape.ynum - 1

                        ' dati 0 and 1 on a node mark a beam whose extent along x is dati 1 bays.
                        ' For each of its two sides a, dati 13 + a names the listBeam member and
                        ' dati 15 + a the slab set.
                        If listFloor(k).dati(i, j, 0) > 0 And listFloor(k).dati(i, j, 1) > 0 Then
                            For a = 0 To 1
                                If listFloor(k).dati(i, j, a + 13) > 0 And listFloor(k).dati(i, j, a + 15) > 0 Then
                                    Dim memb As Integer = listFloor(k).dati(i, j, a + 13)
                                    ' Here pos(0) gets the listBeam dati(10) value and pos(1) the
                                    ' beam's length along x, which is the order slabCanti reads
                                    ' them in when pos(7) is 1.
                                    Dim slabHorLen As Integer = listBeam(memb).dati(10)
                                    Dim slabVerLen As Integer = sumLenx(i + listFloor(k).dati(i, j, 1)) - sumLenx(i)
                                    index = listFloor(k).dati(i, j, a + 15)

                                    If slabHorLen > infoSlabSet(index).maxLx Then
                                        infoSlabSet(index).maxLx = slabHorLen
                                        infoSlabSet(index).pos1(0) = slabHorLen
                                        infoSlabSet(index).pos1(1) = slabVerLen
                                        infoSlabSet(index).pos1(2) = k
                                        infoSlabSet(index).pos1(3) = i
                                        infoSlabSet(index).pos1(4) = i + listFloor(k).dati(i, j, 1)
                                        infoSlabSet(index).pos1(5) = j
                                        ' -1 in slot 6 makes newInfoBeam name a single y grid
                                        ' line, and slot 7 = 1 tells slabCanti the beam runs along
                                        ' x.
                                        infoSlabSet(index).pos1(6) = -1
                                        infoSlabSet(index).pos1(7) = 1
                                    End If
                                    If slabVerLen > infoSlabSet(index).maxLy Then
                                        infoSlabSet(index).maxLy = slabVerLen
                                        infoSlabSet(index).pos2(0) = slabHorLen
                                        infoSlabSet(index).pos2(1) = slabVerLen
                                        infoSlabSet(index).pos2(2) = k
                                        infoSlabSet(index).pos2(3) = i
                                        infoSlabSet(index).pos2(4) = i + listFloor(k).dati(i, j, 1)
                                        infoSlabSet(index).pos2(5) = j
                                        infoSlabSet(index).pos2(6) = -1
                                        infoSlabSet(index).pos2(7) = 1
                                    End If

                                    infoSlabSet(index).used += 1

                                End If
                            Next a
                        End If

                        ' Same for a beam along y described by dati 2 and 3, with members at dati
                        ' 11 + a and slab sets at dati 17 + a. Slot 4 gets -1 so the title names a
                        ' single x grid line, and slot 7 = 2.
                        If listFloor(k).dati(i, j, 2) > 0 And listFloor(k).dati(i, j, 3) > 0 Then
                            For a = 0 To 1
                                If listFloor(k).dati(i, j, a + 11) > 0 And listFloor(k).dati(i, j, a + 17) > 0 Then
                                    Dim memb As Integer = listFloor(k).dati(i, j, a + 11)
                                    Dim slabHorLen As Integer = listBeam(memb).dati(10)
                                    Dim slabVerLen As Integer = sumLeny(j + listFloor(k).dati(i, j, 3)) - sumLeny(j)
                                    index = listFloor(k).dati(i, j, a + 17)

                                    If slabHorLen > infoSlabSet(index).maxLx Then
                                        infoSlabSet(index).maxLx = slabHorLen
                                        infoSlabSet(index).pos1(0) = slabHorLen
                                        infoSlabSet(index).pos1(1) = slabVerLen
                                        infoSlabSet(index).pos1(2) = k
                                        infoSlabSet(index).pos1(3) = i
                                        infoSlabSet(index).pos1(4) = -1
                                        infoSlabSet(index).pos1(5) = j
                                        infoSlabSet(index).pos1(6) = j + listFloor(k).dati(i, j, 3)
                                        infoSlabSet(index).pos1(7) = 2
                                    End If
                                    If slabVerLen > infoSlabSet(index).maxLy Then
                                        infoSlabSet(index).maxLy = slabVerLen
                                        infoSlabSet(index).pos2(0) = slabHorLen
                                        infoSlabSet(index).pos2(1) = slabVerLen
                                        infoSlabSet(index).pos2(2) = k
                                        infoSlabSet(index).pos2(3) = i
                                        infoSlabSet(index).pos2(4) = -1
                                        infoSlabSet(index).pos2(5) = j
                                        infoSlabSet(index).pos2(6) = j + listFloor(k).dati(i, j, 3)
                                        infoSlabSet(index).pos2(7) = 2
                                    End If

                                    infoSlabSet(index).used += 1

                                End If
                            Next a
                        End If

                    Next j
                Next i
            Next k
        End If

        ' Both passes require a slab set index above 0, so entry 0 never gains a used count and
        ' the loop starts at 1.
        For idx = 1 To listSlabSet.Count - 1
            If infoSlabSet(idx).used > 0 Then

                ' Only slots 0 to 5 are compared, so pos1 and pos2 that differ only in the last y
                ' grid line or in slot 7 still count as one position.
                Dim regular = 1
                For i = 0 To 5
                    If infoSlabSet(idx).pos1(i) <> infoSlabSet(idx).pos2(i) Then
                        regular = 0
                        Exit For
                    End If
                Next i

                ' Types 1, 3 and 5 load main beams along x, types 2, 4 and 6 along y, and type 7
                ' works from a cantilever. Any other value produces no records.
                Select Case listSlabSet(idx).dati(0)
                    Case 1
                        Call slabDivideX1(idx, 0)
                        If regular = 0 Then Call slabDivideX1(idx, 1)
                    Case 2
                        Call slabDivideY1(idx, 0)
                        If regular = 0 Then Call slabDivideY1(idx, 1)
                    Case 3, 5
                        Call slabDivideX2(idx, 0)
                        If regular = 0 Then Call slabDivideX2(idx, 1)
                    Case 4, 6
                        Call slabDivideY2(idx, 0)
                        If regular = 0 Then Call slabDivideY2(idx, 1)
                    Case 7
                        Call slabCanti(idx, 0)
                        If regular = 0 Then Call slabCanti(idx, 1)
                End Select

            End If
        Next idx


    End Sub

    ''' <summary>
    ''' Makes records for a slab set whose main sub-beams (listSlabSet dati(7)) take the X result of
    ''' calcOneSlab. The slab is cut across y into dati(2) + 1 equal strips. When dati(1) is not 0,
    ''' each strip is further cut along x by dati(3) cross beams (dati(8)), which carry the Y
    ''' result. target 0 reads pos1, and any other value reads pos2.
    ''' </summary>
    Private Sub slabDivideX1(ByVal index As Integer, ByVal target As Integer)

        Dim xPos(6), iDir, nx, numLoadx, numLoady As Integer
        Dim w, slabx, slaby, outx, loadx(5), loady(5) As Double
        ' xPos has seven slots, so slot 7 of pos1 or pos2 is not copied.
        If target = 0 Then
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos1(i)
            Next i
        Else
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos2(i)
            Next i
        End If

        ' The load comes from the listSlab entry named by dati(9); getWload folds in the slope
        ' through rad.
        iDir = listSlab(listSlabSet(index).dati(9)).loadIndex
        w = getWload(iDir, infoSlabSet(index).rad)

        ReDim loadx(5)
        ReDim loady(5)
        ' The main beam span is the horizontal span, lengthened by 1/cos(rad) only when the slope
        ' runs along x (angle 1). Example: 6000 with rad 0.3 gives 6.0 / 0.955, about 6.28.
        slabx = 0.001 * xPos(0)
        If infoSlabSet(index).angle = 1 Then slabx /= Math.Cos(infoSlabSet(index).rad)
        ' Strip width in the same units as the spans. Example: vertical span 9000 with dati(2) = 2
        ' gives nx = 3000, three strips.
        nx = CInt(xPos(1) / (listSlabSet(index).dati(2) + 1))

        ' Without cross beams the whole strip, horizontal span by nx, is one panel. The main beam
        ' gets the X result with lb equal to its span, and the Y result is not used.
        If listSlabSet(index).dati(1) = 0 Then

            Call calcOneSlab(xPos(0), nx, infoSlabSet(index).angle, infoSlabSet(index).rad, _
                w, listLoad(iDir).dati(8), numLoadx, numLoady, loadx, loady, outx, slaby)

            If numLoadx > 0 Then
                ' newInfoBeam returns 0 when the section is not in allSection, and loadInfoBeam
                ' then stores nothing.
                Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slabx, slabx)
                Call loadInfoBeam(ii, numLoadx, 1, loadx)
            End If

        Else

            ' ny is the panel length along x between cross beams, and slabn, the main beam's lb,
            ' is the sloped span divided by the same count. Example: span 6000 with dati(3) = 2
            ' gives ny = 2000 and slabn = 2.0 when flat.
            Dim ny As Integer = CInt(xPos(0) / (listSlabSet(index).dati(3) + 1))
            Dim ny1 As Integer = listSlabSet(index).dati(3)
            Dim slabn = slabx / (ny1 + 1)

            ' calcOneSlab is given one panel, ny by nx. Its y output overwrites slaby with the
            ' cross beam span, 0.001 * nx sloped when angle is 2.
            Call calcOneSlab(ny, nx, infoSlabSet(index).angle, infoSlabSet(index).rad, w, listLoad(iDir).dati(8), numLoadx, numLoady, loadx, loady, outx, slaby)

            ' When listLoad dati(8) is 0 (the two-way split), a type 8 result is replaced. One or
            ' two cross beams give type 13 or 15 with A = half the spacing. More give type 3 with
            ' P from loady(5) and n from listSlabSet dati(3). The added 0.1 is dropped again when
            ' xmlCmqData writes n through CInt.
            If listLoad(iDir).dati(8) = 0 Then
                If numLoadx = 8 Then
                    If ny1 = 1 Then
                        numLoadx = 13
                        loadx(0) = 0.5 * slaby
                        loadx(1) = w
                    ElseIf ny1 = 2 Then
                        numLoadx = 15
                        loadx(0) = 0.5 * slaby
                        loadx(1) = w
                    Else
                        numLoadx = 3
                        loadx(0) = loady(5)
                        loadx(1) = listSlabSet(index).dati(3) + 0.1
                    End If
                End If
            Else
                ' When the panel puts no load on X, the main beam takes the cross-beam reactions
                ' instead: type 1 for one cross beam, 2 for two, 3 with a count for more; any
                ' non-zero X result is kept. Example: panel 2000 by 3000, w 5, listLoad dati(8) 1
                ' gives loady(5) = 5 x 2 x 3 / 2 = 15, so P is 15 with type 2 when dati(3) is 2.
                If numLoadx = 0 Then
                    loadx(0) = loady(5)
                    If ny1 = 1 Then
                        numLoadx = 1
                    ElseIf ny1 = 2 Then
                        numLoadx = 2
                    Else
                        numLoadx = 3
                        loadx(1) = listSlabSet(index).dati(3) + 0.1
                    End If
                End If
            End If

            If numLoadx > 0 Then
                ' The main beam's lb is the spacing between cross beams rather than its span.
                Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slabx, slabn)
                Call loadInfoBeam(ii, numLoadx, 1, loadx)
            End If

            If numLoady > 0 Then
                ' Cross beams get the Y result with lb left to default, so lb equals their span
                ' slaby.
                Dim ii = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slaby)
                Call loadInfoBeam(ii, numLoady, 1, loady)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Mirror of slabDivideX1 with the axes swapped. Main beams take the Y result, strips are cut
    ''' across x into dati(2) + 1, and dati(3) cross beams cut each strip along y and take the X
    ''' result.
    ''' </summary>
    Private Sub slabDivideY1(ByVal index As Integer, ByVal target As Integer)

        Dim xPos(6), iDir, ny, numLoadx, numLoady As Integer
        Dim w, slabx, slaby, outy, loadx(5), loady(5) As Double
        If target = 0 Then
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos1(i)
            Next i
        Else
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos2(i)
            Next i
        End If

        iDir = listSlab(listSlabSet(index).dati(9)).loadIndex
        w = getWload(iDir, infoSlabSet(index).rad)

        ReDim loadx(5)
        ReDim loady(5)
        slaby = 0.001 * xPos(1)
        ' Only a slope along y (angle 2) lengthens the main beam span here.
        If infoSlabSet(index).angle = 2 Then slaby /= Math.Cos(infoSlabSet(index).rad)
        ' ny here is the horizontal span divided by dati(2) + 1, the strip width across x.
        ny = CInt(xPos(0) / (listSlabSet(index).dati(2) + 1))

        ' Without cross beams the panel is the strip width by the full vertical span, and the main
        ' beam's lb equals its span.
        If listSlabSet(index).dati(1) = 0 Then

            Call calcOneSlab(ny, xPos(1), infoSlabSet(index).angle, infoSlabSet(index).rad, _
                w, listLoad(iDir).dati(8), numLoadx, numLoady, loadx, loady, slabx, outy)

            If numLoady > 0 Then
                Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slaby, slaby)
                Call loadInfoBeam(ii, numLoady, 1, loady)
            End If

        Else

            ' nx is the panel length along y between cross beams, and slabn is the main beam's lb.
            ' Example: vertical span 9000 with dati(3) = 2 gives nx = 3000 and slabn = 3.0 when
            ' flat.
            Dim nx As Integer = CInt(xPos(1) / (listSlabSet(index).dati(3) + 1))
            Dim nx1 As Integer = listSlabSet(index).dati(3)
            Dim slabn = slaby / (nx1 + 1)

            Call calcOneSlab(ny, nx, infoSlabSet(index).angle, infoSlabSet(index).rad, w, listLoad(iDir).dati(8), numLoadx, numLoady, loadx, loady, slabx, outy)

            ' Same replacement rules as in slabDivideX1 with X and Y swapped; the half width is
            ' taken from the panel's x output slabx.
            If listLoad(iDir).dati(8) = 0 Then
                If numLoady = 8 Then
                    If nx1 = 1 Then
                        numLoady = 13
                        loady(0) = 0.5 * slabx
                        loady(1) = w
                    ElseIf nx1 = 2 Then
                        numLoady = 15
                        loady(0) = 0.5 * slabx
                        loady(1) = w
                    Else
                        numLoady = 3
                        loady(0) = loadx(5)
                        loady(1) = listSlabSet(index).dati(3) + 0.1
                    End If
                End If
            Else
                If numLoady = 0 Then
                    loady(0) = loadx(5)
                    If nx1 = 1 Then
                        numLoady = 1
                    ElseIf nx1 = 2 Then
                        numLoady = 2
                    Else
                        numLoady = 3
                        loady(1) = listSlabSet(index).dati(3) + 0.1
                    End If
                End If
            End If

            If numLoady > 0 Then
                Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slaby, slabn)
                Call loadInfoBeam(ii, numLoady, 1, loady)
            End If

            ' Cross beams span slabx, the panel's x output from calcOneSlab, sloped when angle is
            ' 1.
            If numLoadx > 0 Then
                Dim ii = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slabx)
                Call loadInfoBeam(ii, numLoadx, 1, loadx)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles slab types 3 and 5, whose main beams (dati(7)) run along x and take X loads. The
    ''' vertical span is cut into strips whose widths come from dati(4) and, for type 5, dati(5);
    ''' each strip goes through calcOneSlab2. dati(1) chooses which strip, if any, is further split
    ''' along x at dati(6) by a secondary beam (dati(8)) that takes the Y loads.
    ''' </summary>
    Private Sub slabDivideX2(ByVal index As Integer, ByVal target As Integer)

        Dim xPos(6), iDir1, iDir2 As Integer
        Dim slabx As Double

        If target = 0 Then
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos1(i)
            Next i
        Else
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos2(i)
            Next i
        End If

        ' Result buffers for calcOneSlab2, three entries each: enough for two partial loads plus
        ' the point load on a split side.
        Dim wID1(2) As Integer
        Dim wID2(2) As Integer
        Dim wParam1(2, 4) As Double
        Dim wParam2(2, 4) As Double

        ' Main beam span, lengthened by 1/cos(rad) only when the slope runs along x.
        slabx = 0.001 * xPos(0)
        If infoSlabSet(index).angle = 1 Then slabx /= Math.Cos(infoSlabSet(index).rad)

        Dim numLoadx, numLoady, i1, i2 As Integer


        ' Type 3 has one main beam between two strips, of widths dati(4) and the vertical span
        ' minus dati(4).
        If listSlabSet(index).dati(0) = 3 Then

            Dim slabyTemp As Double = slabx
            ' When a strip is split, lb becomes the longer of the two pieces on either side of
            ' dati(6). Example: span 6000 with dati(6) = 4000 is past the integer midpoint 3000,
            ' so lb is 4.0; dati(6) = 2000 gives 6000 - 2000, again 4.0.
            If listSlabSet(index).dati(1) = 2 Or listSlabSet(index).dati(1) = 3 Then
                If listSlabSet(index).dati(6) > xPos(0) \ 2 Then
                    slabyTemp = 0.001 * listSlabSet(index).dati(6)
                Else
                    slabyTemp = 0.001 * (xPos(0) - listSlabSet(index).dati(6))
                End If
            End If

            Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slabx, slabyTemp)
            Dim jj As Integer = 0

            ' With no matching section nothing is added for this slab set, not even the secondary
            ' beams.
            If ii <> 0 Then

                ' The listSlab slots are taken in order: the first strip takes dati(9), the second
                ' the next free slot, and a split strip takes two. So mode 2 uses 9 and 10 on the
                ' first strip and 11 on the second, and mode 3 uses 9 on the first and 10 and 11
                ' on the second.
                iDir1 = listSlab(listSlabSet(index).dati(9)).loadIndex
                iDir2 = 0
                i1 = 0
                i2 = 0

                If listSlabSet(index).dati(1) = 2 Then
                    iDir2 = listSlab(listSlabSet(index).dati(10)).loadIndex
                    i1 = 2
                    i2 = listSlabSet(index).dati(6)
                    ' The secondary beam spans the first strip's width dati(4), with lb left equal
                    ' to its span.
                    jj = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * listSlabSet(index).dati(4))
                End If

                ' calcOneSlab2's X outputs land in numLoadx/wID1/wParam1 and go to the edge beam
                ' ii. Its Y outputs land in numLoady/wID2/wParam2 and go to the sub-beam jj.
                ' With i1=2 the strip is split along X at dati(6), and the sub-beam's end reaction
                ' reaches ii as the type 4 point load.
                Call calcOneSlab2(xPos(0), listSlabSet(index).dati(4), infoSlabSet(index).angle, infoSlabSet(index).rad, i1, i2, iDir1, iDir2, _
                    numLoadx, numLoady, wID1, wID2, wParam1, wParam2)

                ' Without a split the Y outputs are not used and jj is still 0.
                Call loadInfoBeam2(ii, numLoadx, wID1, wParam1)
                If i1 > 0 Then
                    Call loadInfoBeam2(jj, numLoady, wID2, wParam2)
                End If

                If listSlabSet(index).dati(1) <> 2 Then
                    iDir1 = listSlab(listSlabSet(index).dati(10)).loadIndex
                Else
                    iDir1 = listSlab(listSlabSet(index).dati(11)).loadIndex
                End If
                iDir2 = 0
                i1 = 0
                i2 = 0

                If listSlabSet(index).dati(1) = 3 Then
                    iDir2 = listSlab(listSlabSet(index).dati(11)).loadIndex
                    i1 = 2
                    i2 = listSlabSet(index).dati(6)
                    ' For mode 3 the secondary beam spans the second strip, the vertical span
                    ' minus dati(4).
                    jj = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * (xPos(1) - listSlabSet(index).dati(4)))
                End If

                ' The second strip reuses the same buffers; calcOneSlab2 clears them first, so
                ' nothing carries over from the first strip.
                Call calcOneSlab2(xPos(0), xPos(1) - listSlabSet(index).dati(4), infoSlabSet(index).angle, infoSlabSet(index).rad, _
                    i1, i2, iDir1, iDir2, numLoadx, numLoady, wID1, wID2, wParam1, wParam2)

                Call loadInfoBeam2(ii, numLoadx, wID1, wParam1)
                If i1 > 0 Then
                    Call loadInfoBeam2(jj, numLoady, wID2, wParam2)
                End If

            End If

        Else

            ' Type 5 has two main beams, ii and jj, both of section dati(7), and three strips of
            ' widths dati(4), dati(5) and the rest. The middle strip loads both beams, and each
            ' outer strip loads one. dati(1) of 2, 4 or 3 splits the first, middle or last strip.
            Dim slabyTemp1 As Double = slabx
            Dim slabyTemp2 As Double = slabx
            Dim slabyTemp As Double = slabx

            ' The longer-piece lb is computed once. It goes to ii when the split touches ii's
            ' strips (modes 2 and 4) and to jj for modes 3 and 4; otherwise lb stays the span.
            If listSlabSet(index).dati(1) >= 2 Then
                If listSlabSet(index).dati(6) > xPos(0) \ 2 Then
                    slabyTemp = 0.001 * listSlabSet(index).dati(6)
                Else
                    slabyTemp = 0.001 * (xPos(0) - listSlabSet(index).dati(6))
                End If
            End If

            If listSlabSet(index).dati(1) = 2 Or listSlabSet(index).dati(1) = 4 Then slabyTemp1 = slabyTemp
            If listSlabSet(index).dati(1) = 3 Or listSlabSet(index).dati(1) = 4 Then slabyTemp2 = slabyTemp

            Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slabx, slabyTemp1)
            Dim jj = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slabx, slabyTemp2)
            Dim kk = 0

            iDir1 = listSlab(listSlabSet(index).dati(9)).loadIndex
            iDir2 = 0
            i1 = 0
            i2 = 0
            If listSlabSet(index).dati(1) = 2 Then
                iDir2 = listSlab(listSlabSet(index).dati(10)).loadIndex
                i1 = 2
                i2 = listSlabSet(index).dati(6)
                kk = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * listSlabSet(index).dati(4))
            End If
            ' First strip: its X loads go only to ii, and kk is set only for a mode 2 split.
            Call calcOneSlab2(xPos(0), listSlabSet(index).dati(4), infoSlabSet(index).angle, infoSlabSet(index).rad, i1, i2, iDir1, iDir2, _
                numLoadx, numLoady, wID1, wID2, wParam1, wParam2)
            Call loadInfoBeam2(ii, numLoadx, wID1, wParam1)
            If i1 > 0 Then
                Call loadInfoBeam2(kk, numLoady, wID2, wParam2)
            End If

            kk = 0
            iDir1 = 0
            iDir2 = 0
            i1 = 0
            i2 = 0
            ' The middle strip uses dati(11) when a mode 2 split has taken dati(10), otherwise
            ' dati(10); a mode 4 split adds dati(11).
            If listSlabSet(index).dati(1) <> 2 Then
                iDir1 = listSlab(listSlabSet(index).dati(10)).loadIndex
            Else
                iDir1 = listSlab(listSlabSet(index).dati(11)).loadIndex
            End If
            If listSlabSet(index).dati(1) = 4 Then
                iDir2 = listSlab(listSlabSet(index).dati(11)).loadIndex
                i1 = 2
                i2 = listSlabSet(index).dati(6)
                kk = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * listSlabSet(index).dati(5))
            End If
            Call calcOneSlab2(xPos(0), listSlabSet(index).dati(5), infoSlabSet(index).angle, infoSlabSet(index).rad, i1, i2, iDir1, iDir2, numLoadx, numLoady, _
                wID1, wID2, wParam1, wParam2)
            ' The same X loads describe both x edges of the middle strip, so each main beam gets a
            ' copy.
            Call loadInfoBeam2(ii, numLoadx, wID1, wParam1)
            Call loadInfoBeam2(jj, numLoadx, wID1, wParam1)
            If i1 > 0 Then
                Call loadInfoBeam2(kk, numLoady, wID2, wParam2)
            End If

            kk = 0
            iDir1 = 0
            iDir2 = 0
            i1 = 0
            i2 = 0
            ' The last strip reads dati(11) in modes 0 and 3 and dati(12) otherwise; a mode 3
            ' split adds dati(12).
            If listSlabSet(index).dati(1) = 0 Or listSlabSet(index).dati(1) = 3 Then
                iDir1 = listSlab(listSlabSet(index).dati(11)).loadIndex
            Else
                iDir1 = listSlab(listSlabSet(index).dati(12)).loadIndex
            End If
            If listSlabSet(index).dati(1) = 3 Then
                iDir2 = listSlab(listSlabSet(index).dati(12)).loadIndex
                i1 = 2
                i2 = listSlabSet(index).dati(6)
                kk = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * (xPos(1) - listSlabSet(index).dati(4) - listSlabSet(index).dati(5)))
            End If
            Call calcOneSlab2(xPos(0), xPos(1) - listSlabSet(index).dati(4) - listSlabSet(index).dati(5), infoSlabSet(index).angle, infoSlabSet(index).rad, _
                i1, i2, iDir1, iDir2, numLoadx, numLoady, wID1, wID2, wParam1, wParam2)
            ' Last strip: its X loads go only to jj.
            Call loadInfoBeam2(jj, numLoadx, wID1, wParam1)
            If i1 > 0 Then
                Call loadInfoBeam2(kk, numLoady, wID2, wParam2)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Mirror of slabDivideX2 for types 4 and 6. Main beams run along y and take the Y outputs, and
    ''' strips of widths dati(4), dati(5) and the rest are cut across x. A split strip is divided
    ''' along y at dati(6) through calcOneSlab2 mode 1, with the secondary beam taking the X
    ''' outputs.
    ''' </summary>
    Private Sub slabDivideY2(ByVal index As Integer, ByVal target As Integer)

        Dim xPos(6), iDir1, iDir2 As Integer
        Dim slaby As Double

        If target = 0 Then
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos1(i)
            Next i
        Else
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos2(i)
            Next i
        End If

        Dim wID1(2) As Integer
        Dim wID2(2) As Integer
        Dim wParam1(2, 4) As Double
        Dim wParam2(2, 4) As Double

        ' Main beam span, lengthened by 1/cos(rad) only when the slope runs along y.
        slaby = 0.001 * xPos(1)
        If infoSlabSet(index).angle = 2 Then slaby /= Math.Cos(infoSlabSet(index).rad)

        Dim numLoadx, numLoady, i1, i2 As Integer

        If listSlabSet(index).dati(0) = 4 Then

            ' For type 4, as for type 6 below, the default lb is the sloped slaby.
            Dim slabxTemp As Double = slaby
            If listSlabSet(index).dati(1) = 2 Or listSlabSet(index).dati(1) = 3 Then
                ' Same longer-piece rule as slabDivideX2, measured along the vertical span.
                If listSlabSet(index).dati(6) > xPos(1) \ 2 Then
                    slabxTemp = 0.001 * listSlabSet(index).dati(6)
                Else
                    slabxTemp = 0.001 * (xPos(1) - listSlabSet(index).dati(6))
                End If
            End If

            Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slaby, slabxTemp)
            Dim jj As Integer = 0

            If ii <> 0 Then

                iDir1 = listSlab(listSlabSet(index).dati(9)).loadIndex
                iDir2 = 0
                i1 = 0
                i2 = 0

                If listSlabSet(index).dati(1) = 2 Then
                    iDir2 = listSlab(listSlabSet(index).dati(10)).loadIndex
                    ' Mode 1 in calcOneSlab2 splits the strip along y at dati(6), so the point
                    ' load lands in the Y outputs given to ii.
                    i1 = 1
                    i2 = listSlabSet(index).dati(6)
                    jj = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * listSlabSet(index).dati(4))
                End If

                ' lx is the strip width dati(4) and ly the full vertical span.
                Call calcOneSlab2(listSlabSet(index).dati(4), xPos(1), infoSlabSet(index).angle, infoSlabSet(index).rad, i1, i2, iDir1, iDir2, _
                    numLoadx, numLoady, wID1, wID2, wParam1, wParam2)

                Call loadInfoBeam2(ii, numLoady, wID2, wParam2)
                If i1 > 0 Then
                    Call loadInfoBeam2(jj, numLoadx, wID1, wParam1)
                End If

                If listSlabSet(index).dati(1) <> 2 Then
                    iDir1 = listSlab(listSlabSet(index).dati(10)).loadIndex
                Else
                    iDir1 = listSlab(listSlabSet(index).dati(11)).loadIndex
                End If
                iDir2 = 0
                i1 = 0
                i2 = 0

                If listSlabSet(index).dati(1) = 3 Then
                    iDir2 = listSlab(listSlabSet(index).dati(11)).loadIndex
                    i1 = 1
                    i2 = listSlabSet(index).dati(6)
                    jj = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * (xPos(0) - listSlabSet(index).dati(4)))
                End If

                Call calcOneSlab2(xPos(0) - listSlabSet(index).dati(4), xPos(1), infoSlabSet(index).angle, infoSlabSet(index).rad, _
                    i1, i2, iDir1, iDir2, numLoadx, numLoady, wID1, wID2, wParam1, wParam2)

                Call loadInfoBeam2(ii, numLoady, wID2, wParam2)
                If i1 > 0 Then
                    Call loadInfoBeam2(jj, numLoadx, wID1, wParam1)
                End If

            End If

        Else

            Dim slabxTemp1 As Double = slaby
            Dim slabxTemp2 As Double = slaby
            Dim slabxTemp As Double = slaby

            If listSlabSet(index).dati(1) >= 2 Then
                If listSlabSet(index).dati(6) > xPos(1) \ 2 Then
                    slabxTemp = 0.001 * listSlabSet(index).dati(6)
                Else
                    slabxTemp = 0.001 * (xPos(1) - listSlabSet(index).dati(6))
                End If
            End If

            If listSlabSet(index).dati(1) = 2 Or listSlabSet(index).dati(1) = 4 Then slabxTemp1 = slabxTemp
            If listSlabSet(index).dati(1) = 3 Or listSlabSet(index).dati(1) = 4 Then slabxTemp2 = slabxTemp

            ' ii and jj share section dati(7); the middle strip loads both and each outer strip
            ' loads one.
            Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slaby, slabxTemp1)
            Dim jj = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), slaby, slabxTemp2)
            Dim kk = 0

            iDir1 = listSlab(listSlabSet(index).dati(9)).loadIndex
            iDir2 = 0
            i1 = 0
            i2 = 0
            If listSlabSet(index).dati(1) = 2 Then
                iDir2 = listSlab(listSlabSet(index).dati(10)).loadIndex
                i1 = 1
                i2 = listSlabSet(index).dati(6)
                kk = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * listSlabSet(index).dati(4))
            End If
            Call calcOneSlab2(listSlabSet(index).dati(4), xPos(1), infoSlabSet(index).angle, infoSlabSet(index).rad, i1, i2, iDir1, iDir2, _
                numLoadx, numLoady, wID1, wID2, wParam1, wParam2)
            Call loadInfoBeam2(ii, numLoady, wID2, wParam2)
            If i1 > 0 Then
                Call loadInfoBeam2(kk, numLoadx, wID1, wParam1)
            End If

            kk = 0
            iDir1 = 0
            iDir2 = 0
            i1 = 0
            i2 = 0
            If listSlabSet(index).dati(1) <> 2 Then
                iDir1 = listSlab(listSlabSet(index).dati(10)).loadIndex
            Else
                iDir1 = listSlab(listSlabSet(index).dati(11)).loadIndex
            End If
            If listSlabSet(index).dati(1) = 4 Then
                iDir2 = listSlab(listSlabSet(index).dati(11)).loadIndex
                i1 = 1
                i2 = listSlabSet(index).dati(6)
                kk = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * listSlabSet(index).dati(5))
            End If
            Call calcOneSlab2(listSlabSet(index).dati(5), xPos(1), infoSlabSet(index).angle, infoSlabSet(index).rad, i1, i2, iDir1, iDir2, _
                numLoadx, numLoady, wID1, wID2, wParam1, wParam2)
            ' The middle strip's Y loads describe both y edges, so each main beam gets a copy.
            Call loadInfoBeam2(ii, numLoady, wID2, wParam2)
            Call loadInfoBeam2(jj, numLoady, wID2, wParam2)
            If i1 > 0 Then
                Call loadInfoBeam2(kk, numLoadx, wID1, wParam1)
            End If

            kk = 0
            iDir1 = 0
            iDir2 = 0
            i1 = 0
            i2 = 0
            If listSlabSet(index).dati(1) = 0 Or listSlabSet(index).dati(1) = 3 Then
                iDir1 = listSlab(listSlabSet(index).dati(11)).loadIndex
            Else
                iDir1 = listSlab(listSlabSet(index).dati(12)).loadIndex
            End If
            If listSlabSet(index).dati(1) = 3 Then
                iDir2 = listSlab(listSlabSet(index).dati(12)).loadIndex
                i1 = 1
                i2 = listSlabSet(index).dati(6)
                kk = newInfoBeam(listSlabSet(index).dati(8), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * (xPos(0) - listSlabSet(index).dati(4) - listSlabSet(index).dati(5)))
            End If
            Call calcOneSlab2(xPos(0) - listSlabSet(index).dati(4) - listSlabSet(index).dati(5), xPos(1), infoSlabSet(index).angle, infoSlabSet(index).rad, _
                i1, i2, iDir1, iDir2, numLoadx, numLoady, wID1, wID2, wParam1, wParam2)
            Call loadInfoBeam2(jj, numLoady, wID2, wParam2)
            If i1 > 0 Then
                Call loadInfoBeam2(kk, numLoadx, wID1, wParam1)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Handles type 7 slab sets, which only produce records when their kept position came from the
    ''' cantilever pass. pos(7) of 1 or 2 picks the beam direction, and a grid-pass position (pos(7)
    ''' 0) makes nothing. The tip beam takes the load of a panel whose sides are the beam length and
    ''' the listBeam dati(10) value, with status 0 and a fixed Japanese suffix on its title.
    ''' </summary>
    Private Sub slabCanti(ByVal index As Integer, ByVal target As Integer)

        Dim xPos(7), iDir, numLoadx, numLoady As Integer
        Dim w, slabx, slaby, loadx(5), loady(5) As Double
        If target = 0 Then
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos1(i)
            Next i
        Else
            For i = 0 To xPos.Count - 1
                xPos(i) = infoSlabSet(index).pos2(i)
            Next i
        End If

        iDir = listSlab(listSlabSet(index).dati(9)).loadIndex
        ' rad 0 keeps getWload from applying a slope factor, and calcOneSlab also gets angle 0, so
        ' cantilever panels are never lengthened.
        w = getWload(iDir, 0)

        ReDim loadx(5)
        ReDim loady(5)
        If xPos(7) = 1 Then
            ' lx is the beam length along x and ly the dati(10) value, so the X result belongs to
            ' the beam; its span is the beam length.
            Call calcOneSlab(xPos(1), xPos(0), 0, 0, w, listLoad(iDir).dati(8), numLoadx, numLoady, loadx, loady, slabx, slaby)
            If numLoadx > 0 Then
                Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * xPos(1))
                Call loadInfoBeam(ii, numLoadx, 0, loadx)
                infoBeam(ii).title &= " ( 片持梁の先端 )"
            End If
        ElseIf xPos(7) = 2 Then
            ' For a beam along y the arguments swap, so the Y result, with ly the beam length,
            ' belongs to the beam.
            Call calcOneSlab(xPos(0), xPos(1), 0, 0, w, listLoad(iDir).dati(8), numLoadx, numLoady, loadx, loady, slabx, slaby)
            If numLoady > 0 Then
                Dim ii = newInfoBeam(listSlabSet(index).dati(7), xPos(2), xPos(3), xPos(4), xPos(5), xPos(6), 0.001 * xPos(1))
                Call loadInfoBeam(ii, numLoady, 0, loady)
                infoBeam(ii).title &= " ( 片持梁の先端 )"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns one rectangular panel, lx by ly, with area load w into the load type and parameters
    ''' for the beams along its x edges (numx, loadx) and its y edges (numy, loady). Slot 5 of each
    ''' array is never copied by loadInfoBeam; it holds that edge's share of the panel load, which
    ''' callers use as a reaction. x and y return the scaled, slope-corrected sides.
    ''' </summary>
    Private Sub calcOneSlab(ByVal lx As Integer, ByVal ly As Integer, ByVal angle As Integer, ByVal rad As Double, ByVal w As Double, ByVal xy As Integer, _
                       ByRef numx As Integer, ByRef numy As Integer, ByRef loadx() As Double, ByRef loady() As Double, ByRef x As Double, ByRef y As Double)

        ' Both results start empty, so a w below 0.01 returns no loads and zero shares.
        numx = 0
        numy = 0
        For i = 0 To 5
            loadx(i) = 0
            loady(i) = 0
        Next i
        ' Sides are scaled by 0.001, and a slope lengthens only the side named by angle, by
        ' 1/cos(rad).
        x = 0.001 * lx
        y = 0.001 * ly
        If angle = 1 Then
            x /= Math.Cos(rad)
        ElseIf angle = 2 Then
            y /= Math.Cos(rad)
        End If

        If w >= 0.01 Then
            Dim j As Integer = xy
            ' xy is listLoad dati(8); 3 picks 1 when lx < ly and 2 otherwise, so a square panel
            ' goes to 2. Values 1 and 2 load one pair of edges only, each with half the panel, as
            ' type 5 with A equal to half the other side.
            If xy = 3 Then
                If lx < ly Then j = 1 Else j = 2
            End If
            Select Case j
                Case 1
                    numy = 5
                    loady(0) = x / 2
                    loady(1) = w
                    loady(5) = w * x * y / 2
                Case 2
                    numx = 5
                    loadx(0) = y / 2
                    loadx(1) = w
                    loadx(5) = w * x * y / 2
                ' Two-way split: x and y edges each get a share, and two of each add up to the
                ' whole panel. Example: lx 6000, ly 4000, w 5 gives x 6 and y 4. X is type 11 with
                ' A 2 and share (12 - 4) x 5 = 40, Y is type 8 with share 4 x 5 = 20, and 2 x 40 +
                ' 2 x 20 = 120 = 5 x 6 x 4. Equal sides give type 8 both ways, each a quarter.
                Case 0
                    If lx = ly Then
                        numx = 8
                        loadx(0) = w
                        loadx(5) = w * x * y / 4
                        numy = 8
                        loady(0) = w
                        loady(5) = w * x * y / 4
                    ElseIf lx > ly Then
                        numx = 11
                        loadx(0) = y / 2
                        loadx(1) = w
                        loadx(5) = (0.5 * y * x - 0.25 * y * y) * w
                        numy = 8
                        loady(0) = w
                        loady(5) = 0.25 * y * y * w
                    Else
                        numx = 8
                        loadx(0) = w
                        loadx(5) = 0.25 * x * x * w
                        numy = 11
                        loady(0) = x / 2
                        loady(1) = w
                        loady(5) = (0.5 * x * y - 0.25 * x * x) * w
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Runs calcOneSlab for a panel lx by ly and collects up to three loads per direction in the
    ''' ByRef arrays, with their counts in sumLoadx and sumLoady. sub2 0 keeps the panel whole; 1
    ''' splits ly at pos, and 2 or any other value splits lx at pos. Each part takes its own load
    ''' index, and on the split side the loads become partial loads placed by setLoadParam, plus a
    ''' type 4 point load at pos.
    ''' </summary>
    Private Sub calcOneSlab2(ByVal lx As Integer, ByVal ly As Integer, ByVal angle As Integer, ByVal rad As Double, _
                            ByVal sub2 As Integer, ByVal pos As Integer, ByVal idLoad1 As Integer, ByVal idLoad2 As Integer, _
                            ByRef sumLoadx As Integer, ByRef sumLoady As Integer, _
                            ByRef numLoadx() As Integer, ByRef numLoady() As Integer, _
                            ByRef paramx(,) As Double, ByRef paramy(,) As Double)

        Dim slabx, slaby, ll, lp As Double

        ' Everything is cleared, so rows not filled this call, and the B and P2 slots of a type 4
        ' load, are zero.
        sumLoadx = 0
        sumLoady = 0
        For j = 0 To 2
            numLoadx(j) = 0
            numLoady(j) = 0
            For k = 0 To 4
                paramx(j, k) = 0
                paramy(j, k) = 0
            Next k
        Next j
        Dim lx1(5) As Double
        Dim ly1(5) As Double

        Dim numx, numy As Integer
        If sub2 = 0 Then
            ' Unsplit: both results are copied unchanged, since setLoadParam with position and
            ' length 0 copies slots 0 to 4.
            Call calcOneSlab(lx, ly, angle, rad, getWload(idLoad1, rad), listLoad(idLoad1).dati(8), numx, numy, lx1, ly1, slabx, slaby)
            If numx > 0 Then
                sumLoadx = setLoadParam(sumLoadx, 0, 0, numx, numLoadx, lx1, paramx)
            End If
            If numy > 0 Then
                sumLoady = setLoadParam(sumLoady, 0, 0, numy, numLoady, ly1, paramy)
            End If
        ElseIf sub2 = 1 Then
            Call calcOneSlab(lx, pos, angle, rad, getWload(idLoad1, rad), listLoad(idLoad1).dati(8), numx, numy, lx1, ly1, slabx, slaby)
            ' ll is half the sum of the two X shares: the beam along the cut carries both, and
            ' each of its ends takes half.
            ll = 0.5 * lx1(5)
            If numx > 0 Then
                sumLoadx = setLoadParam(sumLoadx, 0, 0, numx, numLoadx, lx1, paramx)
            End If
            If numy > 0 Then
                sumLoady = setLoadParam(sumLoady, 0, pos, numy, numLoady, ly1, paramy)
            End If
            Call calcOneSlab(lx, ly - pos, angle, rad, getWload(idLoad2, rad), listLoad(idLoad2).dati(8), numx, numy, lx1, ly1, slabx, slaby)
            ll = ll + 0.5 * lx1(5)
            If numx > 0 Then
                sumLoadx = setLoadParam(sumLoadx, 0, 0, numx, numLoadx, lx1, paramx)
            End If
            If numy > 0 Then
                sumLoady = setLoadParam(sumLoady, pos, ly - pos, numy, numLoady, ly1, paramy)
            End If
            ' Below 0.01 no point load is added.
            If ll > 0.01 Then
                numLoady(sumLoady) = 4
                paramy(sumLoady, 0) = 0.001 * pos
                paramy(sumLoady, 2) = ll
                sumLoady += 1
            End If
        Else
            Call calcOneSlab(pos, ly, angle, rad, getWload(idLoad1, rad), listLoad(idLoad1).dati(8), numx, numy, lx1, ly1, slabx, slaby)
            lp = 0.5 * ly1(5)
            If numx > 0 Then
                sumLoadx = setLoadParam(sumLoadx, 0, pos, numx, numLoadx, lx1, paramx)
            End If
            If numy > 0 Then
                sumLoady = setLoadParam(sumLoady, 0, 0, numy, numLoady, ly1, paramy)
            End If
            Call calcOneSlab(lx - pos, ly, angle, rad, getWload(idLoad2, rad), listLoad(idLoad2).dati(8), numx, numy, lx1, ly1, slabx, slaby)
            lp = lp + 0.5 * ly1(5)
            If numx > 0 Then
                sumLoadx = setLoadParam(sumLoadx, pos, lx - pos, numx, numLoadx, lx1, paramx)
            End If
            If numy > 0 Then
                sumLoady = setLoadParam(sumLoady, 0, 0, numy, numLoady, ly1, paramy)
            End If
            If lp > 0.01 Then
                numLoadx(sumLoadx) = 4
                paramx(sumLoadx, 0) = 0.001 * pos
                paramx(sumLoadx, 2) = lp
                sumLoadx += 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores one load at row sumLoad of load and param2 and returns the next free row; numLoad 0
    ''' stores nothing and returns sumLoad unchanged. loadPos and loadLen, in unscaled units, place
    ''' the load on part of the beam.
    ''' </summary>
    Private Function setLoadParam(ByVal sumLoad As Integer, ByVal loadPos As Integer, ByVal loadLen As Integer, _
                                  ByVal numLoad As Integer, ByRef load() As Integer, _
                                  ByRef param1() As Double, ByRef param2(,) As Double) As Integer

        If numLoad = 0 Then
            setLoadParam = sumLoad
        Else
            Dim num As Integer = numLoad
            Dim x1(4) As Double
            ' Both 0 means the load covers the whole beam, and its five parameters are copied as
            ' they are.
            If loadPos = 0 And loadLen = 0 Then
                For i = 0 To 4
                    x1(i) = param1(i)
                Next i
            Else
                ' calcOneSlab only produces types 5, 8 and 11, all covered here. Type 8 becomes
                ' type 10 with A the start, B, C and D all half the length, and w from slot 0.
                ' Types 5 and 11 become type 7 with A the start, B the length, C and D the old A,
                ' and w from slot 1.
                Select Case numLoad
                    Case 8
                        num = 10
                        x1(0) = 0.001 * loadPos
                        x1(1) = 0.001 * loadLen / 2
                        x1(2) = x1(1)
                        x1(3) = x1(1)
                        x1(4) = param1(0)
                    Case 5, 11
                        num = 7
                        x1(0) = 0.001 * loadPos
                        x1(1) = 0.001 * loadLen
                        x1(2) = param1(0)
                        x1(3) = x1(2)
                        x1(4) = param1(1)
                End Select
            End If
            load(sumLoad) = num
            For i = 0 To 4
                param2(sumLoad, i) = x1(i)
            Next i
            setLoadParam = sumLoad + 1
        End If

    End Function

    ''' <summary>
    ''' Area load for listLoad entry index: 0.001 x (total(0) + dati(9)). An extra 0.7 x 0.001 x
    ''' shape.dati(5) x shape.dati(6) is added when listLoad dati(7) is positive, shape.dati(4) is
    ''' above 1 and both shape values are positive. Example: 3000 + 500 gives 3.5, and with shape
    ''' values 30 and 20 the extra is 0.7 x 0.6 = 0.42, giving 3.92 when flat.
    ''' </summary>
    Private Function getWload(ByVal index As Integer, ByVal rad As Double) As Double

        getWload = 0.001 * (listLoad(index).total(0) + listLoad(index).dati(9))
        If listLoad(index).dati(7) > 0 And shape.dati(4) > 1 And shape.dati(5) > 0 And shape.dati(6) > 0 Then
            Dim w As Double = 0.001 * shape.dati(5) * shape.dati(6)
            ' With shape.dati(7) set, the extra is scaled by sqrt(cos(1.5 rad)); at rad 0 this
            ' factor is 1.
            If shape.dati(7) > 0 Then
                w *= Math.Sqrt(Math.Cos(1.5 * rad))
            End If
            getWload += 0.7 * w
        End If
        ' A slope of 0.01 radian or less leaves the load as it is; otherwise it is multiplied by
        ' cos(rad).
        If Math.Abs(rad) > 0.01 Then getWload *= Math.Cos(rad)

    End Function

    ''' <summary>
    ''' Appends an infoBeam record for listSubBeam entry idBeam and returns its index, or returns 0
    ''' without adding anything when the section is not in allSection. nk is the floor, and ni1, ni2
    ''' and nj1, nj2 are the first and last x and y grid lines for the title; a negative last line
    ''' names one line only.
    ''' </summary>
    Private Function newInfoBeam(ByVal idBeam As Integer, ByVal nk As Integer, ByVal ni1 As Integer, ByVal ni2 As Integer, ByVal nj1 As Integer, ByVal nj2 As Integer, _
                                 ByVal span As Double, Optional ByVal lb As Double = 0) As Integer

        Dim title As String
        newInfoBeam = 0


        Dim membType, membIndex As Integer
        sectionIndex(listSubBeam(idBeam).section, membIndex, membType)
        If membIndex < 0 Or membType < 0 Then Exit Function

        ' The counter is raised before initInfoBeam, so the new record sits at index sumBeam with
        ' sumLoad 0 and four empty load rows.
        sumBeam += 1
        Call initInfoBeam(sumBeam)

        ' The title reads floor, then x lines, then y lines, each followed by a fixed Japanese
        ' label.
        title = shape.zname2(nk) & "階/"
        If ni2 < 0 Then
            title &= shape.xname(ni1) & "軸/"
        Else
            title &= shape.xname(ni1) & "-" & shape.xname(ni2) & "軸/"
        End If
        If nj2 < 0 Then
            title &= shape.yname(nj1) & "軸"
        Else
            title &= shape.yname(nj1) & "-" & shape.yname(nj2) & "軸"
        End If

        ' sectionIndex compared the bare listSubBeam section; the written section adds an H-
        ' prefix.
        infoBeam(sumBeam).title = listSubBeam(idBeam).name & " :  " & title
        infoBeam(sumBeam).section = "H-" & listSubBeam(idBeam).section
        infoBeam(sumBeam).membType = membType
        infoBeam(sumBeam).membIndex = membIndex
        infoBeam(sumBeam).span = span
        ' An lb at or below 0.01, including the default 0, falls back to the span.
        If lb > 0.01 Then
            infoBeam(sumBeam).lb = lb
        Else
            infoBeam(sumBeam).lb = span
        End If

        newInfoBeam = sumBeam

    End Function

    ''' <summary>
    ''' Appends one load of type loadNum to record idInfo, copying as many values from param as iNum
    ''' gives for that type; id 0 or type 0 adds nothing. initInfoBeam sizes the rows for four
    ''' loads, indices 0 to 3.
    ''' </summary>
    Private Sub loadInfoBeam(ByVal idInfo As Integer, ByVal loadNum As Integer, ByVal loadBoth As Integer, ByVal param() As Double)

        If idInfo > 0 And loadNum > 0 Then
            Dim ii As Integer
            ' iNum(n) equals cmqParam(n, 0), the number of values xmlCmqData writes for type n, so
            ' slot 5 of param is never copied.
            Dim iNum() As Integer = {0, 1, 1, 2, 4, 2, 3, 5, 1, 3, 5, 2, 5, 2, 3, 2, 4}
            infoBeam(idInfo).sumLoad += 1
            ii = infoBeam(idInfo).sumLoad - 1
            infoBeam(idInfo).loadStat(ii, 0) = loadNum
            ' loadBoth becomes the Status attribute written by xmlCmqData.
            infoBeam(idInfo).loadStat(ii, 1) = loadBoth
            For i = 0 To iNum(loadNum) - 1
                infoBeam(idInfo).loadData(ii, i) = param(i)
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Adds the first loadSum loads from a calcOneSlab2 result to record idInfo, one row of param2
    ''' per load, all with status 0.
    ''' </summary>
    Private Sub loadInfoBeam2(ByVal idInfo As Integer, _
                              ByVal loadSum As Integer, ByVal loadNum() As Integer, ByVal param2(,) As Double)

        If idInfo > 0 And loadSum > 0 Then
            Dim param1(4) As Double
            For i = 0 To loadSum - 1
                For j = 0 To 4
                    param1(j) = param2(i, j)
                Next j
                Call loadInfoBeam(idInfo, loadNum(i), 0, param1)
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Sets the array's upper bound to index and gives that entry fresh eight-slot pos1 and pos2
    ''' arrays. Called with 0 first, it drops all higher entries, which is how calcSubBeam clears
    ''' the table.
    ''' </summary>
    Private Sub initInfoSlabSet(ByVal index As Integer)
        ReDim Preserve infoSlabSet(index)
        ReDim infoSlabSet(index).pos1(7)
        ReDim infoSlabSet(index).pos2(7)
    End Sub

    ''' <summary>
    ''' Same pattern for infoBeam: sets the upper bound to index and gives that entry empty rows for
    ''' four loads of five values each.
    ''' </summary>
    Private Sub initInfoBeam(ByVal index As Integer)
        ReDim Preserve infoBeam(index)
        ReDim infoBeam(index).loadStat(3, 1)
        ReDim infoBeam(index).loadData(3, 4)
    End Sub

    ''' <summary>
    ''' Rebuilds infoColumn. For each floor it gathers, per wall, the tallest and the widest panel
    ''' found in the frame views where windColumn returns 1. It then makes one column record per
    ''' wall, or two when those panels differ.
    ''' </summary>
    Private Sub calcColumn()

        ' Cumulative floor heights: sumLen(k) is the sum of zlen2 below floor k. Example: zlen2 of
        ' 4000 and 3500 give 0, 4000, 7500. The array holds floors 0 to 7.
        Dim sumLen(7) As Integer
        sumLen(0) = 0
        For k = 1 To shape.znum2 - 1
            sumLen(k) = sumLen(k - 1) + shape.zlen2(k - 1)
        Next k

        ' otherWall(l) is 0 for walls that do not qualify; otherwise it is the first wall index
        ' whose dati 2 to 7 all match wall l, or l itself. A qualifying wall has dati(0) 1,
        ' dati(3) 1, dati(4) and dati(6) positive, and a listColumn entry at dati(6) whose dati(0)
        ' is below 2.
        Dim otherWall(listWall.Count - 1)
        For l = 1 To listWall.Count - 1
            Dim index = 0
            If listWall(l).dati(0) = 1 And listWall(l).dati(3) = 1 And listWall(l).dati(4) > 0 _
                And listWall(l).dati(6) > 0 Then
                If listColumn(listWall(l).dati(6)).dati(0) < 2 Then
                    index = l
                End If
            End If
            ' Walls with identical fields 2 to 7 share one infoWall entry, so their panels compete
            ' for one maximum instead of making separate columns.
            If index > 0 And l > 1 Then
                For m = 1 To l - 1
                    Dim count = 0
                    For n = 2 To 7
                        If listWall(l).dati(n) = listWall(m).dati(n) Then count += 1
                    Next n
                    If count = 6 Then
                        index = m
                        Exit For
                    End If
                Next m
            End If
            otherWall(l) = index
        Next l

        sumColumn = 0
        ReDim infoColumn(0)
        ' makeFrameView fills this per grid position y1 (up to 12), floor (up to 8) and field
        ' (22). Only fields 0, 1, 4, 5 and 15 to 17 are read here.
        Dim wdID(11, 7, 21) As Integer

        For k = 0 To shape.znum2 - 2

            ' infoWall is cleared at the start of every floor, so each floor's records come only
            ' from that floor's panels.
            For i = 0 To listWall.Count - 1
                Call initInfoWall(i)
            Next i

            ' Frames below ynum are read as y grid lines with positions along x, and the rest as x
            ' grid lines offset by ynum; xy picks sumLenx or sumLeny for the width accordingly.
            For i = 0 To shape.xnum + shape.ynum - 1
                Dim xy As Integer = 0
                If i >= shape.ynum Then xy = 1
                ' makeFrameView's return value, read once when the loop starts, bounds y1.
                For y1 = 0 To makeFrameView(i, wdID) - 1
                    ' Field 15 names the wall, and fields 4 and 5 must both be set. The wall must
                    ' also map through otherWall, and windColumn must return 1 for this frame,
                    ' floor and position.
                    If wdID(y1, k, 15) > 0 And wdID(y1, k, 4) > 0 And wdID(y1, k, 5) > 0 Then
                        Dim memb As Object = otherWall(wdID(y1, k, 15))
                        If memb <> 0 Then
                            If windColumn(i, k, y1) <> 0 Then
                                Dim horLen As Integer
                                If xy = 0 Then
                                    ' The width spans field 16 bays from position y1.
                                    horLen = sumLenx(y1 + wdID(y1, k, 16)) - sumLenx(y1)
                                Else
                                    horLen = sumLeny(y1 + wdID(y1, k, 16)) - sumLeny(y1)
                                End If
                                ' The height runs up field 17 floors, from k to kn.
                                Dim kn As Integer = k + wdID(y1, k, 17)
                                Dim vertLen As Integer = sumLen(kn) - sumLen(k)
                                ' If the frame has a beam at the upper floor kn, half of its
                                ' listBeam dati(7) or dati(8), chosen by that beam's dati(1) and
                                ' rounded down, is added to the height. Example: 4000 with dati(1)
                                ' 1 and dati(7) 600 gives 4300.
                                If wdID(y1, kn, 0) > 0 And wdID(y1, kn, 1) > 0 Then
                                    If listBeam(wdID(y1, kn, 0)).dati(1) = 1 Then
                                        vertLen += listBeam(wdID(y1, kn, 0)).dati(7) \ 2
                                    ElseIf listBeam(wdID(y1, kn, 0)).dati(1) = 2 Then
                                        vertLen += listBeam(wdID(y1, kn, 0)).dati(8) \ 2
                                    End If
                                End If
                                ' Strict > keeps the first panel met among equal heights or
                                ' widths. pos layout: 0 height, 1 width, 2 floor, 3 frame, 4
                                ' position, 5 upper floor.
                                If vertLen > infoWall(memb).maxh Then
                                    infoWall(memb).maxh = vertLen
                                    infoWall(memb).pos1(0) = vertLen
                                    infoWall(memb).pos1(1) = horLen
                                    infoWall(memb).pos1(2) = k
                                    infoWall(memb).pos1(3) = i
                                    infoWall(memb).pos1(4) = y1
                                    infoWall(memb).pos1(5) = kn
                                End If
                                If horLen > infoWall(memb).maxw Then
                                    infoWall(memb).maxw = horLen
                                    infoWall(memb).pos2(0) = vertLen
                                    infoWall(memb).pos2(1) = horLen
                                    infoWall(memb).pos2(2) = k
                                    infoWall(memb).pos2(3) = i
                                    infoWall(memb).pos2(4) = y1
                                    infoWall(memb).pos2(5) = kn
                                End If
                                infoWall(memb).used += 1
                            End If
                        End If
                    End If
                Next y1
            Next i

            For idx = 1 To listWall.Count - 1

                If infoWall(idx).used > 0 Then

                    ' All six slots are compared, so only an identical panel counts as one
                    ' position.
                    Dim regular = 1
                    For i = 0 To 5
                        If infoWall(idx).pos1(i) <> infoWall(idx).pos2(i) Then
                            regular = 0
                            Exit For
                        End If
                    Next i

                    ' Records are made per floor, so a wall spanning several floors can yield
                    ' columns on each.
                    Call newInfoColumn(idx, 0)
                    If regular = 0 Then Call newInfoColumn(idx, 1)

                End If

            Next idx

        Next k


    End Sub

    ''' <summary>
    ''' Appends one infoColumn record for the column in wall idWall's dati(6), sized from the panel
    ''' in pos1 (target 0) or pos2. It returns without adding when the section is not found.
    ''' </summary>
    Private Sub newInfoColumn(ByVal idWall As Integer, ByVal target As Integer)

        Dim index = listWall(idWall).dati(6)
        Dim membType, membNo As Integer
        sectionIndex(listColumn(index).section, membNo, membType)
        If membNo < 0 Or membType < 0 Then Exit Sub

        sumColumn += 1
        ReDim Preserve infoColumn(sumColumn)
        Dim wd() As Integer
        ReDim wd(5)
        Dim name As String

        If target = 0 Then
            For i = 0 To 5
                wd(i) = infoWall(idWall).pos1(i)
            Next i
        Else
            For i = 0 To 5
                wd(i) = infoWall(idWall).pos2(i)
            Next i
        End If

        ' The name reads frame line, floor and position line, each with a fixed Japanese label;
        ' which of yname and xname names the frame follows the split at ynum used in calcColumn.
        If wd(3) < shape.ynum Then
            name = shape.yname(wd(3)) & "通/" & shape.zname2(wd(2)) & "階/" & shape.xname(wd(4)) & "軸"
        Else
            name = shape.xname(wd(3) - shape.ynum) & "通/" & shape.zname2(wd(2)) & "階/" & shape.yname(wd(4)) & "軸"
        End If

        infoColumn(sumColumn).title = listColumn(index).name & " : " & name
        infoColumn(sumColumn).section = "H-" & listColumn(index).section
        infoColumn(sumColumn).membType = membType
        infoColumn(sumColumn).membIndex = membNo

        Dim hlen, wlen As Double
        hlen = 0.001 * wd(0)
        wlen = 0.001 * wd(1)
        ' lb is the height divided into dati(5) + 1 parts, and slen the width divided into dati(4)
        ' + 1 parts. Example: 4300 by 6000 with dati(5) 1 and dati(4) 2 gives lb 2.15 and slen
        ' 2.0.
        Dim hlenGrid = hlen / (listWall(idWall).dati(5) + 1)
        Dim slen = wlen / (listWall(idWall).dati(4) + 1)
        Dim qz, qz1 As Double
        ' The load w is the larger of resf(23) times qz and resf(24) times -qz from the listResult
        ' entry at kn - 1. Example: qz 1.5, resf(23) 1.2 and resf(24) -0.8 give 1.8 and 1.2, so w
        ' is 1.8.
        qz = 0.001 * shape.resf(10)
        qz1 = listResult(wd(5) - 1).resf(23) * qz
        Dim qz2 = listResult(wd(5) - 1).resf(24) * -qz


        infoColumn(sumColumn).hlen = hlen
        infoColumn(sumColumn).lb = hlenGrid
        ' Type 5 writes A and w, so loadParam1 becomes A and loadParam2 becomes w in
        ' oneColumnRecord.
        infoColumn(sumColumn).loadNum = 5
        infoColumn(sumColumn).loadParam1 = slen
        infoColumn(sumColumn).loadParam2 = Math.Max(qz1, qz2)
        ' Example: with dati(2) 500, slen 2.0 and hlen 4.3, weight is 0.5 x 2.0 x 4.3 / 2 = 2.15.
        infoColumn(sumColumn).weight = 0.001 * listWall(idWall).dati(2) * slen * hlen / 2

    End Sub

    ''' <summary>
    ''' Returns 1 when the member that infoFrame records for this frame position and floor has
    ''' resi(4) or resi(5) above 0, otherwise 0. transFrame supplies the infoFrame index and
    ''' position.
    ''' </summary>
    Private Function windColumn(ByVal target As Integer, ByVal nk As Integer, ByVal ni As Integer) As Integer

        windColumn = 0
        Dim iframe, nn As Integer
        transFrame(target, ni, iframe, nn)
        Dim idQ = infoFrame(iframe).dati(nn, nk, 6)
        If idQ > 0 Then
            If infoMemb(idQ).resi(4) > 0 Or infoMemb(idQ).resi(5) > 0 Then windColumn = 1
        End If

    End Function

    ''' <summary>
    ''' Same pattern as initInfoSlabSet with six-slot pos arrays; called from 0 upward, it clears
    ''' every entry above 0.
    ''' </summary>
    Private Sub initInfoWall(ByVal index As Integer)
        ReDim Preserve infoWall(index)
        ReDim infoWall(index).pos1(5)
        ReDim infoWall(index).pos2(5)
    End Sub

    ''' <summary>
    ''' pos1 and pos2 have slots 0 to 7: spans, floor, x start and end, y start and end, and a
    ''' direction slot (0 for grid cells, 1 or 2 for beams along x or y). An end of -1 means a
    ''' single grid line.
    ''' </summary>
    Private Structure OneInfoSlabSet
        Dim maxLx As Integer
        Dim maxLy As Integer
        Dim pos1() As Integer
        Dim pos2() As Integer
        Dim used As Integer
        Dim angle As Integer
        Dim rad As Double
    End Structure

    ''' <summary>
    ''' loadStat row i holds the type and status of load i, and loadData row i holds its up to five
    ''' values. sumLoad counts rows used, and rows exist for four loads.
    ''' </summary>
    Private Structure OneInfoBeam
        Dim title As String
        Dim section As String
        Dim membType As Integer
        Dim membIndex As Integer
        Dim sumLoad As Integer
        Dim span As Double
        Dim lb As Double
        Dim loadStat(,) As Integer
        Dim loadData(,) As Double
    End Structure

    ''' <summary>
    ''' One load per column: loadNum is the type, and loadParam1 and loadParam2 are its two values.
    ''' weight is written as N only when above 0.01.
    ''' </summary>
    Private Structure OneInfoColumn
        Dim title As String
        Dim section As String
        Dim membType As Integer
        Dim membIndex As Integer
        Dim hlen As Double
        Dim lb As Double
        Dim weight As Double
        Dim loadNum As Integer
        Dim loadParam1 As Double
        Dim loadParam2 As Double
    End Structure

    ''' <summary>
    ''' maxh and maxw are the largest height and width seen on the current floor; pos1 and pos2 have
    ''' six slots as filled in calcColumn.
    ''' </summary>
    Private Structure OneInfoWall
        Dim maxh As Integer
        Dim maxw As Integer
        Dim pos1() As Integer
        Dim pos2() As Integer
        Dim used As Integer
    End Structure

    ''' <summary>
    ''' Returns the section string for table index 1 to 73, or an empty string for any other value.
    ''' The four dimensions are joined with " x " after dblToStr, so the exact text of allSection
    ''' entries, which listSubBeam and listColumn sections must match, depends on dblToStr.
    ''' </summary>
    Private Function getSectionString(ByVal nIndex As Integer) As String

        Dim v(3) As Double
        getSectionString = ""
        Select Case nIndex
            Case 1
                '("H-100X50X5X7")
                v(0) = 100.0 : v(1) = 50.0 : v(2) = 5.0 : v(3) = 7.0
            Case 2
                '("H-125X60X6X8")
                v(0) = 125.0 : v(1) = 60.0 : v(2) = 6.0 : v(3) = 8.0
            Case 3
                '("H-150X75X5X7")
                v(0) = 150.0 : v(1) = 75.0 : v(2) = 5.0 : v(3) = 7.0
            Case 4
                '("H-175X90X5X8")
                v(0) = 175.0 : v(1) = 90.0 : v(2) = 5.0 : v(3) = 8.0
            Case 5
                '("H-198X99X4.5X7")
                v(0) = 198.0 : v(1) = 99.0 : v(2) = 4.5 : v(3) = 7.0
            Case 6
                '("H-200X100X5.5X8")
                v(0) = 200.0 : v(1) = 100.0 : v(2) = 5.5 : v(3) = 8.0
            Case 7
                '("H-248X124X5X8")
                v(0) = 248.0 : v(1) = 124.0 : v(2) = 5.0 : v(3) = 8.0
            Case 8
                '("H-250X125X6X9")
                v(0) = 250.0 : v(1) = 125.0 : v(2) = 6.0 : v(3) = 9.0
            Case 9
                '("H-298X149X5.5X8")
                v(0) = 298.0 : v(1) = 149.0 : v(2) = 5.5 : v(3) = 8.0
            Case 10
                '("H-300X150X6.5X9")
                v(0) = 300.0 : v(1) = 150.0 : v(2) = 6.5 : v(3) = 9.0
            Case 11
                '("H-346X174X6X9")
                v(0) = 346.0 : v(1) = 174.0 : v(2) = 6.0 : v(3) = 9.0
            Case 12
                '("H-350X175X7X11")
                v(0) = 350.0 : v(1) = 175.0 : v(2) = 7.0 : v(3) = 11.0
            Case 13
                '("H-396X199X7X11")
                v(0) = 396.0 : v(1) = 199.0 : v(2) = 7.0 : v(3) = 11.0
            Case 14
                '("H-400X200X8X13")
                v(0) = 400.0 : v(1) = 200.0 : v(2) = 8.0 : v(3) = 13.0
            Case 15
                '("H-446X199X8X12")
                v(0) = 446.0 : v(1) = 199.0 : v(2) = 8.0 : v(3) = 12.0
            Case 16
                '("H-450X200X9X14")
                v(0) = 450.0 : v(1) = 200.0 : v(2) = 9.0 : v(3) = 14.0
            Case 17
                '("H-496X199X9X14")
                v(0) = 496.0 : v(1) = 199.0 : v(2) = 9.0 : v(3) = 14.0
            Case 18
                '("H-500X200X10X16")
                v(0) = 500.0 : v(1) = 200.0 : v(2) = 10.0 : v(3) = 16.0
            Case 19
                '("H-506X201X11X19")
                v(0) = 506.0 : v(1) = 201.0 : v(2) = 11.0 : v(3) = 19.0
            Case 20
                '("H-596X199X10X15")
                v(0) = 596.0 : v(1) = 199.0 : v(2) = 10.0 : v(3) = 15.0
            Case 21
                '("H-600X200X11X17")
                v(0) = 600.0 : v(1) = 200.0 : v(2) = 11.0 : v(3) = 17.0
            Case 22
                '("H-606X201X12X20")
                v(0) = 606.0 : v(1) = 201.0 : v(2) = 12.0 : v(3) = 20.0
            Case 23
                '("H-612X202X13X23")
                v(0) = 612.0 : v(1) = 202.0 : v(2) = 13.0 : v(3) = 23.0
            Case 24
                '("H-148X100X6X9")
                v(0) = 148.0 : v(1) = 100.0 : v(2) = 6.0 : v(3) = 9.0
            Case 25
                '("H-194X150X6X9")
                v(0) = 194.0 : v(1) = 150.0 : v(2) = 6.0 : v(3) = 9.0
            Case 26
                '("H-244X175X7X11")
                v(0) = 244.0 : v(1) = 175.0 : v(2) = 7.0 : v(3) = 11.0
            Case 27
                '("H-294X200X8X12")
                v(0) = 294.0 : v(1) = 200.0 : v(2) = 8.0 : v(3) = 12.0
            Case 28
                '("H-298X201X9X14")
                v(0) = 298.0 : v(1) = 201.0 : v(2) = 9.0 : v(3) = 14.0
            Case 29
                '("H-336X249X8X12")
                v(0) = 336.0 : v(1) = 249.0 : v(2) = 8.0 : v(3) = 12.0
            Case 30
                '("H-340X250X9X14")
                v(0) = 340.0 : v(1) = 250.0 : v(2) = 9.0 : v(3) = 14.0
            Case 31
                '("H-386X299X9X14")
                v(0) = 386.0 : v(1) = 299.0 : v(2) = 9.0 : v(3) = 14.0
            Case 32
                '("H-390X300X10X16")
                v(0) = 390.0 : v(1) = 300.0 : v(2) = 10.0 : v(3) = 16.0
            Case 33
                '("H-434X299X10X15")
                v(0) = 434.0 : v(1) = 299.0 : v(2) = 10.0 : v(3) = 15.0
            Case 34
                '("H-440X300X11X18")
                v(0) = 440.0 : v(1) = 300.0 : v(2) = 11.0 : v(3) = 18.0
            Case 35
                '("H-482X300X11X15")
                v(0) = 482.0 : v(1) = 300.0 : v(2) = 11.0 : v(3) = 15.0
            Case 36
                '("H-488X300X11X18")
                v(0) = 488.0 : v(1) = 300.0 : v(2) = 11.0 : v(3) = 18.0
            Case 37
                '("H-582X300X12X17")
                v(0) = 582.0 : v(1) = 300.0 : v(2) = 12.0 : v(3) = 17.0
            Case 38
                '("H-588X300X12X20")
                v(0) = 588.0 : v(1) = 300.0 : v(2) = 12.0 : v(3) = 20.0
            Case 39
                '("H-594X302X14X23")
                v(0) = 594.0 : v(1) = 302.0 : v(2) = 14.0 : v(3) = 23.0
            Case 40
                '("H-692X300X13X20")
                v(0) = 692.0 : v(1) = 300.0 : v(2) = 13.0 : v(3) = 20.0
            Case 41
                '("H-700X300X13X24")
                v(0) = 700.0 : v(1) = 300.0 : v(2) = 13.0 : v(3) = 24.0
            Case 42
                '("H-708X302X15X28")
                v(0) = 708.0 : v(1) = 302.0 : v(2) = 15.0 : v(3) = 28.0
            Case 43
                '("H-792X300X14X22")
                v(0) = 792.0 : v(1) = 300.0 : v(2) = 14.0 : v(3) = 22.0
            Case 44
                '("H-800X300X14X26")
                v(0) = 800.0 : v(1) = 300.0 : v(2) = 14.0 : v(3) = 26.0
            Case 45
                '("H-808X302X16X30")
                v(0) = 808.0 : v(1) = 302.0 : v(2) = 16.0 : v(3) = 30.0
            Case 46
                '("H-890X299X15X23")
                v(0) = 890.0 : v(1) = 299.0 : v(2) = 15.0 : v(3) = 23.0
            Case 47
                '("H-900X300X16X28")
                v(0) = 900.0 : v(1) = 300.0 : v(2) = 16.0 : v(3) = 28.0
            Case 48
                '("H-912X302X18X34")
                v(0) = 912.0 : v(1) = 302.0 : v(2) = 18.0 : v(3) = 34.0
            Case 49
                '("H-100X100X6X8")
                v(0) = 100.0 : v(1) = 100.0 : v(2) = 6.0 : v(3) = 8.0
            Case 50
                '("H-125X125X6.5X9")
                v(0) = 125.0 : v(1) = 125.0 : v(2) = 6.5 : v(3) = 9.0
            Case 51
                '("H-150X150X7X10")
                v(0) = 150.0 : v(1) = 150.0 : v(2) = 7.0 : v(3) = 10.0
            Case 52
                '("H-175X175X7.5X11")
                v(0) = 175.0 : v(1) = 175.0 : v(2) = 7.5 : v(3) = 11.0
            Case 53
                '("H-200X200X8X12")
                v(0) = 200.0 : v(1) = 200.0 : v(2) = 8.0 : v(3) = 12.0
            Case 54
                '("H-200X204X12X12")
                v(0) = 200.0 : v(1) = 204.0 : v(2) = 12.0 : v(3) = 12.0
            Case 55
                '("H-208X202X10X16")
                v(0) = 208.0 : v(1) = 202.0 : v(2) = 10.0 : v(3) = 16.0
            Case 56
                '("H-244X252X11X11")
                v(0) = 244.0 : v(1) = 252.0 : v(2) = 11.0 : v(3) = 11.0
            Case 57
                '("H-248X249X8X13")
                v(0) = 248.0 : v(1) = 249.0 : v(2) = 8.0 : v(3) = 13.0
            Case 58
                '("H-250X250X9X14")
                v(0) = 250.0 : v(1) = 250.0 : v(2) = 9.0 : v(3) = 14.0
            Case 59
                '("H-250X255X14X14")
                v(0) = 250.0 : v(1) = 255.0 : v(2) = 14.0 : v(3) = 14.0
            Case 60
                '("H-294X302X12X12")
                v(0) = 294.0 : v(1) = 302.0 : v(2) = 12.0 : v(3) = 12.0
            Case 61
                '("H-298X299X9X14")
                v(0) = 298.0 : v(1) = 299.0 : v(2) = 9.0 : v(3) = 14.0
            Case 62
                '("H-300X300X10X15")
                v(0) = 300.0 : v(1) = 300.0 : v(2) = 10.0 : v(3) = 15.0
            Case 63
                '("H-300X305X15X15")
                v(0) = 300.0 : v(1) = 305.0 : v(2) = 15.0 : v(3) = 15.0
            Case 64
                '("H-338X351X13X13")
                v(0) = 338.0 : v(1) = 351.0 : v(2) = 13.0 : v(3) = 13.0
            Case 65
                '("H-344X348X10X16")
                v(0) = 344.0 : v(1) = 348.0 : v(2) = 10.0 : v(3) = 16.0
            Case 66
                '("H-344X354X16X16")
                v(0) = 344.0 : v(1) = 354.0 : v(2) = 16.0 : v(3) = 16.0
            Case 67
                '("H-350X350X12X19")
                v(0) = 350.0 : v(1) = 350.0 : v(2) = 12.0 : v(3) = 19.0
            Case 68
                '("H-350X357X19X19")
                v(0) = 350.0 : v(1) = 357.0 : v(2) = 19.0 : v(3) = 19.0
            Case 69
                '("H-388X402X15X15")
                v(0) = 388.0 : v(1) = 402.0 : v(2) = 15.0 : v(3) = 15.0
            Case 70
                '("H-394X398X11X18")
                v(0) = 394.0 : v(1) = 398.0 : v(2) = 11.0 : v(3) = 18.0
            Case 71
                '("H-394X405X18X18")
                v(0) = 394.0 : v(1) = 405.0 : v(2) = 18.0 : v(3) = 18.0
            Case 72
                '("H-400X400X13X21")
                v(0) = 400.0 : v(1) = 400.0 : v(2) = 13.0 : v(3) = 21.0
            Case 73
                '("H-400X408X21X21")
                v(0) = 400.0 : v(1) = 408.0 : v(2) = 21.0 : v(3) = 21.0
            Case Else
                Exit Function
        End Select
        ' Example: case 1 gives dblToStr(100, 0), " x ", dblToStr(50, 0) and so on for all four
        ' values.
        Dim section As String = ""
        For iSect = 0 To 3
            section &= dblToStr(v(iSect), 0)
            If iSect < 3 Then section &= " x "
        Next iSect
        getSectionString = section

    End Function

    ''' <summary>
    ''' Finds section in allSection by exact string compare and returns its position, with type 0
    ''' for positions below 24, 1 for 24 to 48 and 2 from 49. Both stay -1 when nothing matches, and
    ''' the first match wins.
    ''' </summary>
    Private Sub sectionIndex(ByVal section As String, ByRef nIndex As Integer, ByRef nType As Integer)
        nIndex = -1
        nType = -1
        For i = 0 To allSection.Count - 1
            If section = allSection(i) Then
                nIndex = i
                If i < 24 Then
                    nType = 0
                ElseIf i < 49 Then
                    nType = 1
                Else
                    nType = 2
                End If
                Exit Sub
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Writes every infoBeam record that has at least one load as a Record element inside the root
    ''' element, and returns how many were written.
    ''' </summary>
    Private Function writeSubBeam(ByVal aPath As String) As Integer

        ' File.OpenWrite does not truncate an existing file, so the old file is deleted first;
        ' otherwise a shorter output would leave old bytes at its end.
        If System.IO.File.Exists(aPath) = True Then
            System.IO.File.Delete(aPath)
        End If
        Dim streamWrite As FileStream
        streamWrite = System.IO.File.OpenWrite(aPath)
        Dim streamW As New StreamWriter(streamWrite, System.Text.Encoding.UTF8)
        Dim xmlTag = "小梁の設計"
        streamW.WriteLine("<?xml version='1.0' encoding='UTF-8'?>")
        streamW.WriteLine(xmlOpenTag(xmlTag))
        Dim numRecord = 0
        For i = 1 To sumBeam
            If infoBeam(i).sumLoad > 0 Then
                streamW.WriteLine(xmlOpenTag(tagRecord))
                streamW.WriteLine(oneBeamRecord(i))
                streamW.WriteLine(xmlCloseTag(tagRecord))
                numRecord += 1
            End If
        Next i
        ' After the records one empty Record element is added, only when at least one record was
        ' written, and it is not counted in the return value.
        If numRecord > 0 Then
            streamW.WriteLine(xmlOpenTag(tagRecord))
            streamW.WriteLine(xmlCloseTag(tagRecord))
        End If
        streamW.WriteLine(xmlCloseTag(xmlTag))
        streamW.Flush()
        streamW.Close()
        streamWrite.Close()

        writeSubBeam = numRecord

    End Function

    ''' <summary>
    ''' Builds the inner XML for one beam: name, section with its type as ID, span and lb to two
    ''' decimals, then each stored load numbered from 1.
    ''' </summary>
    Private Function oneBeamRecord(ByVal index As Integer) As String

        oneBeamRecord = ""

        oneBeamRecord &= xmlElement("Name", infoBeam(index).title)
        oneBeamRecord &= xmlElement("部材", infoBeam(index).section, xmlProp("ID", infoBeam(index).membType))
        oneBeamRecord &= xmlElement("L", infoBeam(index).span.ToString("0.00"))
        oneBeamRecord &= xmlElement("lb", infoBeam(index).lb.ToString("0.00"))

        Dim wload(4) As Double
        For i = 0 To infoBeam(index).sumLoad - 1
            For j = 0 To 4
                wload(j) = infoBeam(index).loadData(i, j)
            Next j
            oneBeamRecord &= xmlCmqData(i + 1, infoBeam(index).loadStat(i, 0), infoBeam(index).loadStat(i, 1), wload)
        Next i

    End Function

    ''' <summary>
    ''' Same layout as writeSubBeam for infoColumn. newInfoColumn sets loadNum 5 on every record, so
    ''' every column is written.
    ''' </summary>
    Private Function writeColumn(ByVal aPath As String) As Integer

        If System.IO.File.Exists(aPath) = True Then
            System.IO.File.Delete(aPath)
        End If
        Dim streamWrite As FileStream
        streamWrite = System.IO.File.OpenWrite(aPath)
        Dim streamW As New StreamWriter(streamWrite, System.Text.Encoding.UTF8)
        Dim xmlTag = "間柱の設計"
        streamW.WriteLine("<?xml version='1.0' encoding='UTF-8'?>")
        streamW.WriteLine(xmlOpenTag(xmlTag))
        Dim numRecord = 0
        For i = 1 To sumColumn
            If infoColumn(i).loadNum > 0 Then
                streamW.WriteLine(xmlOpenTag(tagRecord))
                streamW.WriteLine(oneColumnRecord(i))
                streamW.WriteLine(xmlCloseTag(tagRecord))
                numRecord += 1
            End If
        Next i
        If numRecord > 0 Then
            streamW.WriteLine(xmlOpenTag(tagRecord))
            streamW.WriteLine(xmlCloseTag(tagRecord))
        End If
        streamW.WriteLine(xmlCloseTag(xmlTag))
        streamW.Flush()
        streamW.Close()
        streamWrite.Close()

        writeColumn = numRecord

    End Function

    ''' <summary>
    ''' Writes name, section, L equal to the height, lkx equal to the height and lky equal to lb,
    ''' then a fixed load-kind element with ID 1. The weight follows as N when above 0.01, then one
    ''' type 5 load with A = loadParam1 and w = loadParam2.
    ''' </summary>
    Private Function oneColumnRecord(ByVal index As Integer) As String

        oneColumnRecord = ""

        oneColumnRecord &= xmlElement("Name", infoColumn(index).title)
        oneColumnRecord &= xmlElement("部材", infoColumn(index).section, xmlProp("ID", infoColumn(index).membType))
        oneColumnRecord &= xmlElement("L", infoColumn(index).hlen.ToString("0.00"))
        oneColumnRecord &= xmlElement("lkx", infoColumn(index).hlen.ToString("0.00"))
        oneColumnRecord &= xmlElement("lky", infoColumn(index).lb.ToString("0.00"))
        oneColumnRecord &= xmlElement("荷重種別", "短期", xmlProp("ID", "1"))
        If infoColumn(index).weight > 0.01 Then
            oneColumnRecord &= xmlElement("N", infoColumn(index).weight.ToString("0.0"))
        End If

        Dim wload(4) As Double
        wload(0) = infoColumn(index).loadParam1
        wload(1) = infoColumn(index).loadParam2
        oneColumnRecord &= xmlCmqData(1, 5, 0, wload)

    End Function

    ''' <summary>
    ''' strProp is appended as given, so it must bring its own leading space, as xmlProp's output
    ''' does.
    ''' </summary>
    Friend Shared Function xmlOpenTag(ByVal strTag As String, Optional strProp As String = "") As String

        xmlOpenTag = "<" & strTag
        If strProp <> "" Then xmlOpenTag &= strProp
        xmlOpenTag &= ">"

    End Function

    Friend Shared Function xmlCloseTag(ByVal strTag As String) As String

        xmlCloseTag = "</" & strTag & ">"

    End Function

    ''' <summary>
    ''' Builds one element with the value trimmed and escaped through SecurityElement.Escape; the
    ''' tag and properties are not escaped. With no value and no property it returns an empty
    ''' string, unless flag is non-zero, in which case the value becomes "0". A property with no
    ''' value gives a self-closing element.
    ''' </summary>
    Friend Shared Function xmlElement(ByVal strTag As String, ByVal strVal As String, Optional ByVal strProp As String = "", Optional ByVal flag As Integer = 0) As String

        xmlElement = ""

        Dim str = ""

        If strProp = "" And strVal = "" Then
            If flag = 0 Then
                Exit Function
            Else
                strVal = "0"
            End If
        End If

        If strProp = "" Then
            str = "<" & strTag
        Else
            str = "<" & strTag & strProp
        End If

        If strVal = "" Then
            str &= " />"
        Else
            str &= ">" & System.Security.SecurityElement.Escape(Trim(strVal)) & "</" & strTag & ">"
        End If

        xmlElement = str

    End Function

    ''' <summary>
    ''' Returns a leading space, the name, and the trimmed value in single quotes; the value is not
    ''' escaped.
    ''' </summary>
    Friend Shared Function xmlProp(ByVal strPropName As String, _
                             ByVal strPropVal As String) As String
        xmlProp = " " & strPropName & "='" & Trim(strPropVal) & "'"
    End Function

    ''' <summary>
    ''' Writes one Load element numbered order, with a LoadName element carrying the type ID and
    ''' Status. Then it writes one Parameter per entry of cmqParam's row for loadNum, taking
    ''' param(0), param(1) and so on in order.
    ''' </summary>
    Private Function xmlCmqData(ByVal order As Integer, ByVal loadNum As Integer, ByVal both As Integer, ByVal param() As Double) As String

        Dim tagLoad = "Load", tagParam = "Parameter", tagVal = "Val"
        xmlCmqData = xmlOpenTag(tagLoad, xmlProp("Num", order))
        Dim strProp = xmlProp("ID", loadNum) & xmlProp("Status", both)
        xmlCmqData &= xmlElement("LoadName", "床荷重", strProp)

        Dim s As String
        For j = 1 To cmqParam(loadNum, 0)
            xmlCmqData &= xmlOpenTag(tagParam)
            strProp = xmlProp("Name", paramName(cmqParam(loadNum, j)))
            ' A to D and w get two decimals, and P1, P2 and P get one. n is rounded through CInt,
            ' which rounds a value halfway between two integers to the even one.
            Select Case cmqParam(loadNum, j)
                Case 1, 2, 3, 4, 5
                    s = param(j - 1).ToString("0.00")
                Case 6, 7, 9
                    s = param(j - 1).ToString("0.0")
                Case Else
                    s = CStr(CInt(param(j - 1)))
            End Select
            xmlCmqData &= xmlElement(tagVal, s, strProp)
            xmlCmqData &= xmlCloseTag(tagParam)
        Next j
        xmlCmqData &= xmlCloseTag(tagLoad)

    End Function

    ''' <summary>
    ''' After a file is chosen, checks that at least one listSubBeam entry has rc 0 and one slab set
    ''' has a non-zero type with dati(14) 0. These counts only decide whether to proceed;
    ''' calcSubBeam then reads every slab set.
    ''' </summary>
    Private Sub btnBeam_Click(sender As Object, e As EventArgs) Handles btnBeam.Click

        SaveFileDialog1.Filter = "小梁の設計 (*.s01.xml)|*.s01.xml"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim sumSubBeam = 0
            For i = 1 To listSubBeam.Count - 1
                If listSubBeam(i).rc = 0 Then sumSubBeam += 1
            Next i

            Dim sumSlabSet = 0
            For i = 1 To listSlabSet.Count - 1
                If listSlabSet(i).dati(0) > 0 And listSlabSet(i).dati(14) = 0 Then sumSlabSet += 1
            Next i

            ' When the check fails the chosen file is neither created nor changed.
            If sumSubBeam = 0 Or sumSlabSet = 0 Then
                Call showError("該当する部材がありません")
                Exit Sub
            End If

            Call calcSubBeam()

            Dim nums = writeSubBeam(SaveFileDialog1.FileName)
            Call showInformation("計 " & CStr(nums) & " 個のデータを書き出しました")

        End If

    End Sub

    ''' <summary>
    ''' After a file is chosen, proceeds only if some wall has dati(3) 1 and a column in dati(6);
    ''' calcColumn then applies its own stricter selection through otherWall.
    ''' </summary>
    Private Sub btnColumn_Click(sender As Object, e As EventArgs) Handles btnColumn.Click

        SaveFileDialog1.Filter = "間柱の設計 (*.s02.xml)|*.s02.xml"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim sumSubColumn = 0
            For i = 1 To listWall.Count - 1
                If listWall(i).dati(3) = 1 And listWall(i).dati(6) > 0 Then sumSubColumn += 1
            Next i
            If sumSubColumn = 0 Then
                Call showError("該当する部材がありません")
                Exit Sub
            End If

            Call calcColumn()

            Dim nums = writeColumn(SaveFileDialog1.FileName)
            Call showInformation("計 " & CStr(nums) & " 個のデータを書き出しました")

        End If

    End Sub

End Class
