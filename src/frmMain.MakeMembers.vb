' Places and removes beams, cantilever beams, slabs, cantilever slabs, walls and extra loads in
' the current floor's plan array, where the first two indices are grid node positions and the
' third picks a layer. Most routines read the selection in their list view: with the first list
' item selected they delete whatever that layer holds at the node, otherwise they store the
' selected entry's index, adjust its used counter and call setChanged. Beam edits then call
' setSlabSpan, which rebuilds the panel spans in layers 7 and 8 using getBeamSpanx and
' getBeamSpany. makeCantiSlab uses beamStatus to check end support, and setMovez turns the top
' floor's sloped beams into node height offsets.
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "関数"
    ''' <summary>
    ''' Returns the beam index after placing, 0 after deleting and -1 when nothing changed. Equal y
    ''' values give an x-direction beam (xy 0, id in layer 0 and span in layer 1); otherwise it is a
    ''' y-direction beam (xy 1, layers 2 and 3) at column x1.
    ''' </summary>
    Private Function makeBeam(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Integer
        Dim slp As Integer
        Dim ret As Integer = -1
        Dim xy, x, span As Integer
        ' The beam is always anchored at its lower-index end, so x or y1 becomes the smaller
        ' coordinate and span becomes the node count between the ends.
        If y1 = y2 Then
            xy = 0
            If x1 < x2 Then
                x = x1
                span = x2 - x1
            Else
                x = x2
                span = x1 - x2
            End If
        Else
            xy = 1
            If y1 < y2 Then
                span = y2 - y1
            Else
                span = y1 - y2
                y1 = y2
            End If
            x = x1
        End If
        ' The delete branch below overwrites this lookup with the id stored in the plan.
        Dim ib As Integer = findBeamName(lvBeam.SelectedItems(0).Text, 0)

        ' Delete mode: the stored span at the clicked start cell decides how many continuation
        ' cells are cleared.
        If lvBeam.Items(0).Selected Then
            ib = plan(x, y1, 2 * xy)
            If ib > 0 Then
                ' A beam placed with the repeat option stores span 1 in every cell, so deleting it
                ' this way clears only the clicked cell.
                For k As Integer = 1 To plan(x, y1, 2 * xy + 1) - 1
                    plan(x + k * (1 - xy), y1 + k * xy, 2 * xy) = 0 : plan(x + k * (1 - xy), y1 + k * xy, 2 * xy + 1) = 0
                Next
                plan(x, y1, 2 * xy) = 0
                plan(x, y1, 2 * xy + 1) = 0
                ' A wall in the start cell of the same direction goes with the beam, and its used
                ' count drops too.
                If plan(x, y1, xy + 4) > 0 Then listWall(plan(x, y1, xy + 4)).used -= 1
                plan(x, y1, xy + 4) = 0
                listBeam(ib).used -= 1
                ret = 0
                ' Layers 7 and 8 must be rebuilt before the next loop, which treats a cell with no
                ' span left as an open panel.
                setSlabSpan()
                setChanged(1)

                For i As Integer = 0 To shape.xnum - 2
                    For j As Integer = 0 To shape.ynum - 2
                        ' Any slab set in a panel that is no longer closed by beams is released.
                        If plan(i, j, 7) < 1 And plan(i, j, 8) < 1 And plan(i, j, 6) > 0 Then listSlabSet(plan(i, j, 6)).used -= 1 : plan(i, j, 6) = 0
                    Next
                Next

                ' Edge cantilever slab flags (15 and 16 for the y edges, 17 and 18 for the x
                ' edges) are cleared wherever the edge cell no longer holds a beam id.
                If xy = 0 Then
                    For i = 0 To shape.xnum - 2
                        If plan(i, 0, 0) = 0 Then plan(i, 0, 15) = 0
                        If plan(i, shape.ynum - 1, 0) = 0 Then plan(i, shape.ynum - 1, 16) = 0
                    Next
                Else
                    For j = 0 To shape.ynum - 2
                        If plan(0, j, 2) = 0 Then plan(0, j, 17) = 0
                        If plan(shape.xnum - 1, j, 2) = 0 Then plan(shape.xnum - 1, j, 18) = 0
                    Next
                End If

            End If
        Else
            ' Cantilever-type beams (dati(1) = 3) must go through makeCantiBeam.
            If listBeam(ib).dati(1) = 3 Then
                showError("片持梁が選択されています")
                GoTo Xit
            End If
            ' On the lowest floor only dati(0) values of 2 or more are allowed. On other floors
            ' dati(0) = 2 is refused.
            If curFloor = 0 Then
                If listBeam(ib).dati(0) < 2 Then
                    showError("最下階に鉄骨梁を配置することはできません")
                    GoTo Xit
                End If
            ElseIf listBeam(ib).dati(0) = 2 Then
                showError("最下階以外にRC梁を配置することはできません")
                GoTo Xit
            End If

            ' A sloped or gabled beam is allowed only on the top floor (index znum2 - 1).
            If beamSlope(ib, slp) > 0 Then
                If curFloor < shape.znum2 - 1 Then
                    showError("傾斜梁・山形梁を最上階以外に配置することはできません")
                    GoTo Xit
                End If
                ' Sloped beams may exist in only one direction, matching setMovez, which takes
                ' height offsets from one direction only. This counts sloped beams in the opposite
                ' layer.
                Dim cnt As Integer = 0
                If xy = 0 Then
                    For i = 0 To shape.xnum - 1
                        For j = 0 To shape.ynum - 2
                            If beamSlope(plan(i, j, 2), slp) > 0 Then cnt += 1
                        Next
                    Next
                Else
                    For j = 0 To shape.ynum - 1
                        For i = 0 To shape.xnum - 2
                            If beamSlope(plan(i, j, 0), slp) > 0 Then cnt += 1
                        Next
                    Next
                End If
                If cnt > 0 Then
                    showError("傾斜梁・山形梁をXY両方向に配置することはできません")
                    GoTo Xit
                End If

            End If


            ' Repeat mode splits the run into one-span beams, so each cell stores span 1 and adds
            ' one to the used count.
            If chkRepeat.Checked And span > 1 Then
                If xy = 0 Then
                    For i = x To x + span - 1
                        plan(i, y1, 0) = ib
                        plan(i, y1, 1) = 1
                        listBeam(ib).used += 1
                    Next
                Else
                    For j = y1 To y1 + span - 1
                        plan(x, j, 2) = ib
                        plan(x, j, 3) = 1
                        listBeam(ib).used += 1
                    Next
                End If
            Else
                ' Single-beam mode stores the full span at the start cell and a negative remaining
                ' distance in each later cell.
                plan(x, y1, 2 * xy) = ib
                plan(x, y1, 2 * xy + 1) = span
                If span > 1 Then
                    ' For span 3 the start cell gets 3, the next gets -2 and the one after gets
                    ' -1, so cell plus the absolute value always lands on the end node.
                    Dim cnt As Integer = -span
                    If xy = 0 Then
                        For i = x + 1 To x + span - 1
                            plan(i, y1, 0) = ib
                            cnt += 1
                            plan(i, y1, 1) = cnt
                        Next
                    Else
                        For j = y1 + 1 To y1 + span - 1
                            plan(x, j, 2) = ib
                            cnt += 1
                            plan(x, j, 3) = cnt
                        Next
                    End If
                End If
                listBeam(ib).used += 1
            End If

            ' The placed index is returned and the slab spans are rebuilt for the new layout.
            ret = ib
            setSlabSpan()
            setChanged(1)
        End If
Xit:
        Return ret
    End Function

    ''' <summary>
    ''' Returns 0 after deleting, the beam index after placing and -1 otherwise. The cantilever is
    ''' stored at node (x1,y1) in the layer for direction dir.
    ''' </summary>
    Private Function makeCantiBeam(ByVal x1 As Integer, ByVal y1 As Integer, ByVal dir As Integer) As Integer

        Dim ib, i, j As Integer
        Dim retDir As Integer = -1

        ' Cantilever beams live in layer 10 + dir, so dir 1 to 4 use layers 11 to 14. Dir 1
        ' points to lower x, 2 to higher x, 3 to lower y index, and 4 to higher y index.
        If lvBeam.Items(0).Selected Then
            ib = plan(x1, y1, 10 + dir)
            If ib > 0 Then
                plan(x1, y1, 10 + dir) = 0
                listBeam(ib).used -= 1
                retDir = 0
                setChanged(1)
            Else
                GoTo Xit
            End If

            ' After a deletion, edge cantilever slabs on that side lose their flag unless both
            ' ends of their supporting edge beam still carry a cantilever.
            Select Case dir
                Case 1
                    For i = 0 To shape.ynum - 2
                        If plan(0, i, 17) > 0 Then
                            ' The far end is found by adding the cell's y span from layer 3. Cases
                            ' 3 and 4 use the x span from layer 1.
                            If (plan(0, i, 11) = 0) Or
                                (plan(0, i + plan(0, i, 3), 11) = 0) Then plan(0, i, 17) = 0
                        End If
                    Next
                Case 2
                    i = shape.xnum - 1

                    For j = 0 To shape.ynum - 2
                        If plan(i, j, 18) > 0 Then
                            If (plan(i, j, 12) = 0) Or
                                (plan(i, j + plan(i, j, 3), 12) = 0) Then plan(i, j, 18) = 0
                        End If
                    Next
                Case 3
                    For i = 0 To shape.xnum - 2
                        If plan(i, 0, 15) > 0 Then
                            If (plan(i, 0, 13) = 0) Or
                            (plan(i + plan(i, 0, 1), 0, 13) = 0) Then plan(i, 0, 15) = 0
                        End If
                    Next
                Case 4
                    j = shape.ynum - 1

                    For i = 0 To shape.xnum - 2
                        If plan(i, j, 16) > 0 Then
                            If (plan(i, j, 14) = 0) Or
                                (plan(i + plan(i, j, 1), j, 14) = 0) Then plan(i, j, 16) = 0
                        End If
                    Next
            End Select

        Else
            ' Only cantilever-type entries (dati(1) = 3) are placed. Any other selection returns
            ' -1 without a message.
            ib = findBeamName(lvBeam.SelectedItems(0).Text, 0)
            If listBeam(ib).dati(1) = 3 Then
                If curFloor = 0 Then
                    showError("最下階に片持梁を配置することはできません")
                    GoTo Xit
                ElseIf listBeam(ib).dati(0) = 2 Then
                    showError("最下階以外にRC梁を配置することはできません")
                    GoTo Xit
                End If

                ' cnt counts existing beams on the same side of the node as the cantilever.
                Dim cnt As Integer = 0
                Select Case dir
                    Case 1
                        ' Toward lower x: an x beam starting left of x1 whose span reaches x1 or
                        ' beyond already occupies that side.
                        For i = 0 To x1 - 1
                            If (plan(i, y1, 0) > 0) And (plan(i, y1, 1) > 0) Then
                                If i + plan(i, y1, 1) >= x1 Then
                                    cnt += 1
                                End If
                            End If
                        Next
                    Case 2
                        ' Toward higher x: the cell holds a beam id, or it is a continuation cell
                        ' with a negative span.
                        If (plan(x1, y1, 0) > 0) Or
                        (plan(x1, y1, 1) < 0) Then cnt += 1
                    Case 3
                        ' The y-direction checks mirror the x ones, using layers 2 and 3.
                        For j = 0 To y1 - 1
                            If (plan(x1, j, 2) > 0) And (plan(x1, j, 3) > 0) Then
                                If (j + plan(x1, j, 3) >= y1) Then cnt += 1
                            End If
                        Next
                    Case Else
                        If (plan(x1, y1, 2) > 0) Or
                       (plan(x1, y1, 3) < 0) Then cnt += 1
                End Select
                If cnt > 0 Then
                    showError("既存の梁を削除してから片持梁を配置してください")
                    GoTo Xit
                Else
                    plan(x1, y1, 10 + dir) = ib
                    listBeam(ib).used += 1
                End If

                retDir = ib
                setChanged(1)
            End If
        End If
Xit:
        Return retDir
    End Function

    ''' <summary>
    ''' Returns 0 after removing a slab set from panel (x1,y1) in layer 6, the set index after
    ''' placing, and -1 otherwise, including when deleting an empty panel.
    ''' </summary>
    Private Function makeSlab(ByVal x1 As Integer, ByVal y1 As Integer) As Integer
        Dim ret As Integer = -1
        If lvSlabSet.Items(0).Selected = True Then
            If plan(x1, y1, 6) > 0 Then
                ' The index is looked up again by the stored entry's name before its used count is
                ' decremented.
                Dim i As Integer = findSlabSetName(listSlabSet(plan(x1, y1, 6)).name, 0)
                plan(x1, y1, 6) = 0
                listSlabSet(i).used -= 1

                setChanged(1)
                Return 0
            End If
        Else
            Dim ib As Integer = findSlabSetName(lvSlabSet.SelectedItems(0).Text, 0)
            ' dati(0) > 0 with dati(14) = 0 is refused on the lowest floor. dati(0) > 0 with
            ' dati(14) = 1 is refused on the others.
            If curFloor = 0 Then
                If listSlabSet(ib).dati(0) > 0 And listSlabSet(ib).dati(14) = 0 Then
                    showError("最下階に鉄骨小梁を配置することはできません")
                    GoTo Xit
                End If
            Else
                If listSlabSet(ib).dati(0) > 0 And listSlabSet(ib).dati(14) = 1 Then
                    showError("最下階以外にRC小梁を配置することはできません")
                    GoTo Xit
                End If
            End If
            ' Sets with dati(0) of 7 or more are refused here, with the cantilever-slab message.
            If listSlabSet(ib).dati(0) < 7 Then
                plan(x1, y1, 6) = ib
                listSlabSet(ib).used += 1

                setChanged(1)
                ret = ib
            Else
                showError("ここに片持床を配置することはできません")
            End If

        End If
Xit:
        Return ret
    End Function

    ''' <summary>
    ''' x and y are screen coordinates compared against xPos and yPos. The routine finds the nearest
    ''' grid line and flags a cantilever slab on one side of an edge beam along it, returning the
    ''' set index or -1.
    ''' </summary>
    Private Function makeCantiSlab(ByVal x As Integer, ByVal y As Integer) As Integer

        Dim ret As Integer = -1
        If curFloor = 0 Then
            showError("最下階に床を配置することはできません")
            GoTo Xit
        End If
        Dim ib As Integer = findSlabSetName(lvSlabSet.SelectedItems(0).Text, 0)
        ' Only slab sets of type 1 are accepted. Others return -1 silently.
        If listSlabSet(ib).type <> 1 Then GoTo Xit

        Dim wid1 As Integer = 2000 / lenPix
        Dim xi As Integer
        Dim yi As Integer

        ' The starting thresholds are the full grid extents, so a line is chosen only when it is
        ' strictly closer than that. yPos(0) is the largest y, so y pixels fall as the index
        ' rises.
        xi = xPos(shape.xnum - 1) - xPos(0)
        yi = yPos(0) - yPos(shape.ynum - 1)
        Dim xres, yres As Integer
        xres = -1
        yres = -1

        For i = 0 To shape.xnum - 1
            If Math.Abs(x - xPos(i)) < xi Then
                xi = Math.Abs(x - xPos(i))
                xres = i
            End If
        Next
        For j = 0 To shape.ynum - 1
            If Math.Abs(y - yPos(j)) < yi Then
                yi = Math.Abs(y - yPos(j))
                yres = j
            End If
        Next

        ' A larger x distance means the click is nearer a horizontal line yres, so an x-direction
        ' beam in that row is searched. Otherwise a y-direction beam in column xres is searched.
        If xi > yi Then
            For i = 0 To shape.xnum - 2
                ' Only start cells with a positive span are considered, and the click must fall
                ' strictly between the beam's end nodes.
                If (plan(i, yres, 0) > 0) And (plan(i, yres, 1) > 0) Then
                    Dim nx1 As Integer = i
                    Dim nx2 As Integer = i + plan(i, yres, 1)
                    If (xPos(nx1) < x) And (x < xPos(nx2)) Then
                        Dim yn As Integer
                        ' A y greater than yPos(yres) lies on the lower-index side, so support is
                        ' checked with beamStatus position 2 and the flag goes into layer 15. The
                        ' other side uses position 3 and layer 16.
                        If y > yPos(yres) Then
                            yn = beamStatus(nx1, yres, 2)
                            Dim yn1 = beamStatus(nx2, yres, 2)
                            ' The sum must be at least 3, so at least one end needs a cantilever
                            ' (2). For example, a cantilever plus a through beam gives 2 + 1 = 3
                            ' and passes, but two plain beams give 1 + 1 = 2 and fail.
                            If (yn + yn1) < 3 Then
                                GoTo nexti
                            Else
                                plan(nx1, yres, 15) = ib
                                ret = ib
                                Exit For
                            End If
                        Else
                            yn = beamStatus(nx1, yres, 3)
                            Dim yn1 = beamStatus(nx2, yres, 3)
                            If (yn + yn1) < 3 Then
                                GoTo nexti
                            Else
                                plan(nx1, yres, 16) = ib
                                ret = ib
                                Exit For
                            End If
                        End If
                    End If
                End If
' Jumping here just moves on to the next candidate beam.
nexti:
            Next
        Else
            For j = 0 To shape.ynum - 2
                If (plan(xres, j, 2) > 0) And (plan(xres, j, 3) > 0) Then
                    Dim ny1 As Integer = j
                    Dim ny2 As Integer = j + plan(xres, j, 3)
                    ' Because yPos decreases with index, the far node ny2 has the smaller pixel y.
                    If (yPos(ny2) < y) And (y < yPos(ny1)) Then
                        Dim xn As Integer
                        ' Clicks left of the column check beamStatus position 0 and set layer 17.
                        ' Clicks to the right check position 1 and set layer 18.
                        If x < xPos(xres) Then
                            xn = beamStatus(xres, ny1, 0)
                            Dim xn1 = beamStatus(xres, ny2, 0)
                            If (xn + xn1) < 3 Then
                                GoTo nextj1
                            Else
                                plan(xres, ny1, 17) = ib
                                ret = ib
                                Exit For
                            End If
                        Else
                            xn = beamStatus(xres, ny1, 1)
                            Dim xn1 = beamStatus(xres, ny2, 1)
                            If (xn + xn1) < 3 Then
                                GoTo nextj1
                            Else
                                plan(xres, ny1, 18) = ib
                                ret = ib
                                Exit For
                            End If
                        End If
                    End If
                End If
nextj1:
            Next
        End If

Xit:
        Return ret
    End Function


    ''' <summary>
    ''' Manages the wall in layer 4 + xy of cell (x1,y1). Returns 0 after a deletion, the wall index
    ''' after placing, and -1 when deleting an empty cell.
    ''' </summary>
    Private Function makeWall(ByVal x1 As Integer, ByVal y1 As Integer, ByVal xy As Integer) As Integer
        Dim ib As Integer
        Dim retm As Integer = -1
        If lvWall.Items(0).Selected = True Then
            If plan(x1, y1, 4 + xy) > 0 Then
                ib = findWallName(listWall(plan(x1, y1, 4 + xy)).name, 0)
                listWall(ib).used -= 1
                plan(x1, y1, 4 + xy) = 0
                setChanged(1)
                Return 0
            End If
        Else
            ' Placing writes the selected index and increments its count, whatever the cell held
            ' before.
            ib = findWallName(lvWall.SelectedItems(0).Text, 0)
            plan(x1, y1, 4 + xy) = ib
            listWall(ib).used += 1
            setChanged(1)
            retm = ib
        End If
        Return retm
    End Function

    ''' <summary>
    ''' Manages the extra load in layer 9 + xy. The return values follow makeWall.
    ''' </summary>
    Private Function makeUserLoad(ByVal x1 As Integer, ByVal y1 As Integer, ByVal xy As Integer) As Integer
        Dim ib As Integer = -1
        Dim retm As Integer = -1
        If lvUserLoad.Items(0).Selected = True Then
            If plan(x1, y1, 9 + xy) > 0 Then
                ib = findUserLoadName(listUserLoad(plan(x1, y1, 9 + xy)).name, 0)
                listUserLoad(ib).used -= 1
                plan(x1, y1, 9 + xy) = 0
                setChanged(1)
                Return 0
            End If
        Else
            ' Loads cannot be placed on the lowest floor. The error leaves the result at -1.
            If curFloor = 0 Then
                showError("最下階の梁に追加荷重を配置することはできません")
            Else
                ib = findUserLoadName(lvUserLoad.SelectedItems(0).Text, 0)
                plan(x1, y1, 9 + xy) = ib
                listUserLoad(ib).used += 1
                setChanged(1)

                retm = ib
            End If
        End If
        Return retm
    End Function

    ''' <summary>
    ''' Rebuilds layers 7 and 8 for every panel. A panel gets spans only when its bottom-left node
    ''' has beams in both directions and opposite edges are equally covered by beams.
    ''' </summary>
    Private Sub setSlabSpan()
        For i = 0 To shape.xnum - 2
            For j = 0 To shape.ynum - 2
                Dim nx1, ny1, nx2, ny2 As Integer
                plan(i, j, 7) = 0
                plan(i, j, 8) = 0
                ' Both the x and y beam layers must hold an id at this node. Continuation cells
                ' count as well.
                If (plan(i, j, 0) > 0) And (plan(i, j, 2) > 0) Then
                    nx1 = i
                    ny1 = j
                    nx2 = -1
                    ny2 = -1
                    ' nx2 is the next node to the right with a y beam, and ny2 is the next node
                    ' upward with an x beam. Either stays -1 when none is found.
                    For i1 = nx1 + 1 To shape.xnum - 1
                        If (plan(i1, ny1, 2) > 0) Then
                            nx2 = i1
                            Exit For
                        End If
                    Next
                    For j1 = ny1 + 1 To shape.ynum - 1
                        If (plan(nx1, j1, 0) > 0) Then
                            ny2 = j1
                            Exit For
                        End If
                    Next
                    If (nx2 > nx1) And (ny2 > ny1) Then
                        Dim xx1 As Integer = getBeamSpanx(ny1, nx1, nx2)
                        Dim xx2 As Integer = getBeamSpanx(ny2, nx1, nx2)
                        Dim yy1 As Integer = getBeamSpany(nx1, ny1, ny2)
                        Dim yy2 As Integer = getBeamSpany(nx2, ny1, ny2)
                        ' The spans are stored only when the bottom and top rows cover the same
                        ' length, and the left and right columns do too.
                        If (xx1 = xx2) And (yy1 = yy2) Then
                            plan(i, j, 7) = xx2
                            plan(i, j, 8) = yy2
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Walks row y from x1, jumping by the absolute span of each beam cell, until it reaches x2 or
    ''' finds an empty cell, then returns the covered length capped at x2 - x1. For x1 0 and x2 2, a
    ''' beam at 0 with span 3 gives 3, capped to 2. If only cell 0 holds a span-1 beam, the result
    ''' is 1.
    ''' </summary>
    Private Function getBeamSpanx(ByVal y As Integer, ByVal x1 As Integer, ByVal x2 As Integer) As Integer
        Dim rtn As Integer = x1
        Do
            If plan(rtn, y, 0) > 0 Then
                rtn += Math.Abs(plan(rtn, y, 1))
            Else
                Exit Do
            End If
        Loop While rtn < x2

        If rtn > x2 Then rtn = x2
        Return rtn - x1
    End Function

    ''' <summary>
    ''' Same walk as getBeamSpanx, along column x using the y beam layers 2 and 3.
    ''' </summary>
    Private Function getBeamSpany(ByVal x As Integer, ByVal y1 As Integer, ByVal y2 As Integer) As Integer
        Dim rtn As Integer = y1
        Do
            If plan(x, rtn, 2) > 0 Then
                rtn += Math.Abs(plan(x, rtn, 3))
            Else
                Exit Do
            End If
        Loop While rtn < y2

        If rtn > y2 Then rtn = y2
        Return rtn - y1
    End Function

    ''' <summary>
    ''' Reports the support at node (ni,nj) on one side: 2 for a cantilever in layer 11 + pos, 1 for
    ''' a beam on that side, 0 for nothing. Positions 0 and 2 look for a beam ending at the node
    ''' from lower indices, and positions 1 and 3 look for a beam starting there.
    ''' </summary>
    Private Function beamStatus(ByVal ni As Integer, ByVal nj As Integer, ByVal pos As Integer) As Integer
        Dim rtn As Integer = 0
        Select Case pos
            Case 0
                If plan(ni, nj, 11) > 0 Then
                    rtn = 2
                Else
                    For i1 = 0 To ni - 1
                        If (plan(i1, nj, 0) > 0) And (plan(i1, nj, 1) > 0) Then
                            If i1 + plan(i1, nj, 1) = ni Then
                                rtn = 1
                                Exit For
                            End If
                        End If
                    Next
                End If
            Case 1
                If plan(ni, nj, 12) > 0 Then
                    rtn = 2
                ElseIf (plan(ni, nj, 0) > 0) And (plan(ni, nj, 1) > 0) Then
                    rtn = 1
                End If

            Case 2
                If plan(ni, nj, 13) > 0 Then
                    rtn = 2
                Else
                    For j1 = 0 To nj - 1
                        If (plan(ni, j1, 2) > 0) And (plan(ni, j1, 3) > 0) Then
                            If j1 + plan(ni, j1, 3) = nj Then
                                rtn = 1
                                Exit For
                            End If
                        End If
                    Next
                End If

            Case Else
                If plan(ni, nj, 14) > 0 Then
                    rtn = 2
                ElseIf (plan(ni, nj, 2) > 0) And (plan(ni, nj, 3) > 0) Then
                    rtn = 1
                End If

        End Select
        Return rtn
    End Function

    ''' <summary>
    ''' Rebuilds shape.zmove, the per-node height offsets from the top floor's sloped or gabled
    ''' beams, and maxMovez, the largest mz that beamSlope reports for any beam walked.
    ''' </summary>
    Private Sub setMovez()
        Dim slp, mz, ip, jp, ipTo As Integer
        ' The whole fixed 12 by 12 table is reset before offsets are accumulated.
        For i = 0 To 11
            For j = 0 To 11
                shape.zmove(i, j) = 0
            Next
        Next

        maxMovez = 0

        Dim zz As Integer = 0

        ' x-direction slopes take precedence (zz = 1). y-direction beams are checked only when no
        ' x beam slopes (zz = 2).
        For j = 0 To shape.ynum - 1
            For i = 0 To shape.xnum - 2
                If beamSlope(listFloor(shape.znum2 - 1).dati(i, j, 0), mz) > 0 Then
                    zz = 1
                End If
            Next
        Next

        If zz = 0 Then
            For i = 0 To shape.xnum - 1
                For j = 0 To shape.ynum - 2
                    If beamSlope(listFloor(shape.znum2 - 1).dati(i, j, 2), mz) > 0 Then
                        zz = 2
                    End If
                Next
            Next
        End If

        ' Rows are walked with i rising, so a beam's start node already holds the height set by
        ' the beam before it.
        If zz = 1 Then
            For j = 0 To shape.ynum - 1
                For i = 0 To shape.xnum - 2
                    jp = listFloor(shape.znum2 - 1).dati(i, j, 0)
                    ipTo = listFloor(shape.znum2 - 1).dati(i, j, 1)

                    ' Only start cells qualify, since continuation cells hold negative spans.
                    If (jp >= 1) And (ipTo >= 1) Then
                        slp = beamSlope(jp, mz)
                        If mz > maxMovez Then maxMovez = mz

                        Select Case slp
                            Case 0
                                ' A flat beam (slope 0) carries its start height to its end node.
                                shape.zmove(i + ipTo, j) = shape.zmove(i, j)
                            Case 1
                                ' A sloped beam rises by mz when dati(6) is 0 and falls by mz
                                ' otherwise.
                                If listBeam(jp).dati(6) = 0 Then
                                    shape.zmove(i + ipTo, j) = shape.zmove(i, j) + mz
                                Else
                                    shape.zmove(i + ipTo, j) = shape.zmove(i, j) - mz
                                End If

                                ' Interior nodes get posOnLine2 of the start height, the total
                                ' length ix1, the end height and the running distance ix2 from the
                                ' start.
                                If ipTo > 1 Then
                                    Dim ix1 As Integer = 0
                                    For k = i To i + ipTo - 1
                                        ix1 += shape.xlen(k)
                                    Next
                                    Dim ix2 As Integer = 0
                                    For k = i + 1 To i + ipTo - 1
                                        ix2 += shape.xlen(k - 1)
                                        shape.zmove(k, j) += posOnLine2(0, shape.zmove(i, j), ix1, shape.zmove(i + ipTo, j), ix2)
                                    Next
                                End If
                            ' For a gable (slope 2) the end node keeps its height. Interior nodes
                            ' before the midpoint ix2 rise toward mz, a node exactly at the
                            ' midpoint gets mz, and later nodes fall back.
                            Case 2
                                If (ipTo > 1) Then
                                    Dim ix1 As Integer = 0
                                    For k = i To i + ipTo - 1
                                        ix1 += shape.xlen(k)
                                    Next
                                    ' With two cells of 3000 each, ix1 is 6000 and ix2 is 3000, so
                                    ' the single interior node is exactly at the midpoint and
                                    ' gains mz.
                                    Dim ix2 As Integer = ix1 \ 2
                                    Dim ix3 As Integer = 0
                                    For k = i + 1 To i + ipTo - 1
                                        ix3 += shape.xlen(k - 1)
                                        If ix3 = ix2 Then
                                            shape.zmove(k, j) += mz
                                        ElseIf ix3 < ix2 Then
                                            shape.zmove(k, j) += posOnLine2(0, 0, ix2, mz, ix3)
                                        Else
                                            shape.zmove(k, j) += posOnLine2(0, mz, ix2, 0, ix3 - ix2)
                                        End If
                                    Next
                                End If
                        End Select
                    End If
                Next
            Next

        ElseIf zz = 2 Then
            ' The y-direction pass mirrors the x pass, using layers 2 and 3 and the ylen lengths.
            For i = 0 To shape.xnum - 1
                For j = 0 To shape.ynum - 2
                    ip = listFloor(shape.znum2 - 1).dati(i, j, 2)
                    jp = listFloor(shape.znum2 - 1).dati(i, j, 3)

                    If (ip >= 1) And (jp >= 1) Then
                        slp = beamSlope(ip, mz)
                        If mz > maxMovez Then maxMovez = mz

                        Select Case slp
                            Case 0
                                shape.zmove(i, j + jp) = shape.zmove(i, j)
                            Case 1
                                If listBeam(ip).dati(6) = 0 Then
                                    shape.zmove(i, j + jp) = shape.zmove(i, j) + mz
                                Else
                                    shape.zmove(i, j + jp) = shape.zmove(i, j) - mz
                                End If

                                If jp > 1 Then
                                    Dim iy1 As Integer = 0
                                    For k = j To j + jp - 1
                                        iy1 += shape.ylen(k)
                                    Next

                                    Dim iy2 As Integer = 0
                                    For k = j + 1 To j + jp - 1
                                        iy2 += shape.ylen(k - 1)
                                        shape.zmove(i, k) += posOnLine2(0, shape.zmove(i, j), iy1, shape.zmove(i, j + jp), iy2)
                                    Next
                                End If
                            Case 2
                                If jp > 1 Then
                                    Dim iy1 As Integer = 0
                                    For k = j To j + jp - 1
                                        iy1 += shape.ylen(k)
                                    Next
                                    Dim iy2 As Integer = iy1 \ 2
                                    Dim iy3 As Integer = 0
                                    For k = j + 1 To j + jp - 1
                                        iy3 += shape.ylen(k - 1)
                                        If iy3 = iy2 Then
                                            shape.zmove(i, k) = mz
                                        ElseIf iy3 < iy2 Then
                                            shape.zmove(i, k) += posOnLine2(0, 0, iy2, mz, iy3)
                                        Else
                                            shape.zmove(i, k) += posOnLine2(0, mz, iy2, 0, iy3 - iy2)
                                        End If
                                    Next
                                End If
                        End Select
                    End If

                Next
            Next

        End If


    End Sub

#End Region

End Class
