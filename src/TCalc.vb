Imports System.Collections.Generic

'-------------------------------------------------------------------------------
' TCalc 準備計算: model, gravity loads, level weights (TCalc.Lateral.vb holds the lateral loads).
' - Private names of this part start with m_.
' - Nodes are made per frame, level by level, axis by axis; the internal nodes of a beam follow
'   its start node, so infoFrame.dati(a,k,3)..(a,k,4) covers the beam's nodes only.
'   Truss top-chord nodes between the ends carry infoNode.dati(8) = 1.
' - infoNode.dati(7) = 1 for nodes off the floor plane: column nodes of knee braces and truss
'   bottom chords, gable ridge and tie-bar nodes, top-chord nodes of gable trusses.
' - Base nodes: dati(5) = fv item 8; a base node with item 8 = 0 (V brace foot) is a pin (1).
' - stdBeam(k) = largest fv item 2 on the level (stdBeam(0) = 0 when shape.dati(17) = 1).
' - Knee braces (type 4), tie bars (type 5), truss verticals (8) and diagonals (9), braces (2/3)
'   are pinned at both ends; truss bottom chords are pinned to the columns; dati(20) = 2 on the
'   last chord segment, 1 on web members.
' - Loads. Long-term set 1 (dati(11)) = floor loads through slabs and sub-beams, intensity
'   listLoad.total(1) (+0.7 S in heavy-snow regions when listLoad.dati(7) > 0);
'   set 2 (dati(12)) = self-weight of beams/chords, walls are node loads, user loads.
'   Snow (dati(14)) = S alone on panels with listLoad.dati(7) > 0, S = 0.001 dati(5) dati(6)
'   kN/m2 (x sqrt(cos 1.5 rad) when shape.dati(7) > 0).
'   Sub-beams pass half of their load to each end; loads are per horizontal length.
'   Self-weight: steel 0.0077 kN/m per cm2 of A, RC 24 kN/m3 (B x D), finishes (kN/m2) on the
'   perimeter 2(H+B). Columns and walls: half of a story to each level, as infoFloor datf(0) at
'   the grid node. Members without CMQ (webs, braces ...) put their weight as pload(0) at ends.
' - Weights: resf(0) dead, (1) girder live, (2) seismic live, (3) S, (4) sub-beams, (5) girders
'   and cantilevers, (6)/(7) columns above/below, (8)/(9) walls above/below, (10) user loads,
'   (11) = 0 + 2 + 4..10 (+0.35 S when shape.dati(4) = 2). datf(17/18/19): loads gathered at
'   the grid nodes by the lever rule (long-term / snow / seismic).
' - Cantilever slab sets: the strip (run x shorter cantilever) hangs on the cantilevers at the
'   two ends of the run, half each; the tip sub-beam gives half its weight at each tip.
'-------------------------------------------------------------------------------
Partial Public Class TCalc
    ''' <summary>
    ''' Example: 100 cm2 gives 0.77 kN/m. rcWeight × B × D in m2 gives kN/m for RC beams in m_beamW.
    ''' </summary>
    Friend Const steelWeight As Double = 0.0077     'kN/m per cm2
    Friend Const rcWeight As Double = 24.0          'kN/m3

    ''' <summary>
    ''' m_fv(a, k, item) is one frame's view, filled by makeFrameView. m_makeFrame and the wall loop
    ''' of m_loads each refill it for every frame.
    ''' </summary>
    Private m_fv(11, 7, 21) As Integer
    Private m_nNode As Integer, m_nMemb As Integer
    ''' <summary>
    ''' m_main(a, k) is the node at axis a, level k of the current frame, or 0 when there is none.
    ''' </summary>
    Private m_main(11, 7) As Integer
    ''' <summary>
    ''' m_pos(a) is the axis position along the frame and m_lvl(k) the node height of level k, both
    ''' in mm.
    ''' </summary>
    Private m_pos(11) As Integer, m_lvl(7) As Integer
    ''' <summary>
    ''' Index 0 of m_cm and m_beamOf is a placeholder added in m_reset, so both stay indexed by
    ''' member number as m_addMemb appends.
    ''' </summary>
    Private m_cm As New List(Of Double(,))          'memb → (set 0:長期1 1:長期2 2:積雪, 0..6)
    ''' <summary>
    ''' Items 4 and 5 bound the main chain's member numbers, and only those members get CMQ from
    ''' m_beamLoad.
    ''' </summary>
    Private m_beams As New List(Of Integer())       'f, a, k, n, first load member, last load member
    Private m_beamOf As New List(Of Integer)        'memb → index in m_beams (-1 none)
    ''' <summary>
    ''' The key is (f × 16 + a) × 8 + k. The listed nodes split the column on axis a that reaches
    ''' level k.
    ''' </summary>
    Private m_colSplit As New Dictionary(Of Integer, List(Of Integer))
    ''' <summary>
    ''' Maps each level to the x positions where a V brace needs a mid node; cleared for each frame.
    ''' </summary>
    Private m_extra As New Dictionary(Of Integer, List(Of Integer))

    Public Function doCalc() As Integer
        Dim nf As Integer = shape.xnum + shape.ynum
        updatePlanData()
        setSumLen()
        ' The order matters. m_reset zeroes the counters, each frame appends its nodes and members
        ' after the previous frame, m_check walks them all, m_loads needs the beam records, and
        ' calcLateral needs resf(11).
        m_reset(nf)
        For f = 0 To nf - 1
            If m_makeFrame(f) = 0 Then Return 0
        Next
        If m_check() = 0 Then Return 0
        m_loads()
        If calcLateral() = 0 Then Return 0
        Return 1
    End Function

    Private Sub m_reset(ByVal nf As Integer)
        For i = 0 To nf - 1 : initFrameInfo(i) : Next
        initNodeInfo(0) : initMembInfo(0) : initCmqInfo(0)
        For k = 0 To shape.znum2 - 1
            initFloorInfo(k) : initResultList(k)
        Next
        ' These hold each frame's first and last node and member numbers; a frame with none has
        ' last < first.
        ReDim nodeOrder(nf - 1, 1), membOrder(nf - 1, 1)
        m_nNode = 0 : m_nMemb = 0
        m_cm.Clear() : m_cm.Add(New Double(2, 6) {})
        m_beams.Clear() : m_beamOf.Clear() : m_beamOf.Add(-1)
    End Sub

    '--------------------------------------------------------------- model
    Private Function m_addNode(f As Integer, a As Integer, k As Integer, x As Integer, y As Integer, main As Integer) As Integer
        ' Numbering starts at 1 so that 0 can mean no node in m_main, in the lists and at member
        ' ends.
        m_nNode += 1
        initNodeInfo(m_nNode)
        With infoNode(m_nNode)
            .dati(0) = f : .dati(1) = a : .dati(2) = k : .dati(3) = x : .dati(4) = y : .dati(6) = main
            .dir = If(f < shape.ynum, 0, 1)
            ' Extra nodes on the base line get support code 1; main base nodes get theirs in
            ' m_makeFrame.
            If k = 0 And main = 0 And y = m_lvl(0) Then .dati(5) = 1
        End With
        Return m_nNode
    End Function

    Private Function m_addMemb(f As Integer, a As Integer, k As Integer, typ As Integer, ni As Integer, nj As Integer,
                               sec As Integer, e1 As Integer, e2 As Integer, Optional beam As Integer = -1) As Integer
        m_nMemb += 1
        initMembInfo(m_nMemb)
        With infoMemb(m_nMemb)
            .dati(0) = f : .dati(1) = a : .dati(2) = k : .dati(3) = typ : .dati(4) = ni : .dati(5) = nj
            .dati(6) = e1 : .dati(7) = e2 : .dati(8) = sec
            .dir = If(f < shape.ynum, 0, 1)
            ' Only beam-like members get these flags. dati(10) marks kind 2, which m_beamW weighs
            ' as RC. m_check uses dati(9) to choose datf(1) or datf(2), and m_column overwrites it
            ' for columns.
            If typ <> 1 And typ <> 2 And typ <> 3 Then
                If listBeam(sec).dati(0) = 1 Or listBeam(sec).dati(0) = 4 Then .dati(9) = 1
                If listBeam(sec).dati(0) = 2 Then .dati(10) = 1
            End If
        End With
        ' This keeps m_cm and m_beamOf aligned with the new member number.
        m_cm.Add(New Double(2, 6) {})
        m_beamOf.Add(beam)
        Return m_nMemb
    End Function

    Private Sub m_addSplit(f As Integer, a As Integer, k As Integer, nd As Integer)
        ' The axis must stay below 16 and the level below 8, as m_fv allows. Example: f = 2, a =
        ' 3, k = 1 gives 281.
        Dim key As Integer = (f * 16 + a) * 8 + k
        If Not m_colSplit.ContainsKey(key) Then m_colSplit(key) = New List(Of Integer)
        m_colSplit(key).Add(nd)
    End Sub

    Private Function m_y(a As Integer, k As Integer) As Integer
        ' Only the top level is offset by item 18 of its axis, so roof nodes on different axes can
        ' sit at different heights.
        Return m_lvl(k) + If(k = shape.znum2 - 1, m_fv(a, k, 18), 0)
    End Function

    Private Function m_makeFrame(ByVal f As Integer) As Integer
        Dim nz As Integer = shape.znum2
        ' nend is the last axis index of this frame.
        Dim nend As Integer = makeFrameView(f, m_fv)
        Dim fv = m_fv
        Dim need(11, 7) As Boolean
        ' m_levelSplit is not cleared here; m_brace picks its nodes by frame.
        m_colSplit.Clear() : m_extra.Clear()
        For a = 0 To nend
            ' Frames f < ynum run along X, so their positions come from sumLenx.
            m_pos(a) = If(f < shape.ynum, sumLenx(a), sumLeny(a))
        Next
        For k = 0 To nz - 1
            Dim sb As Integer = 0
            For a = 0 To nend
                If fv(a, k, 2) > sb Then sb = fv(a, k, 2)
            Next
            If k = 0 And shape.dati(17) = 1 Then sb = 0
            infoFrame(f).stdBeam(k) = sb
        Next
        m_lvl(0) = 0
        Dim fl As Integer = 0
        For k = 1 To nz - 1
            fl += shape.zlen2(k - 1)
            ' Example: zlen2(0) = 4000, stdBeam(0) = 400 and stdBeam(1) = 600 give m_lvl(1) = 4000
            ' + 200 − 300 = 3900.
            m_lvl(k) = fl + CInt(0.5 * infoFrame(f).stdBeam(0)) - CInt(0.5 * infoFrame(f).stdBeam(k))
            infoFrame(f).height(k - 1) = m_lvl(k) - m_lvl(k - 1)
        Next
        ' nodes required at grid points
        For a = 0 To nend
            For k = 0 To nz - 1
                ' need() marks grid points that must get a main node, and it is filled for all
                ' levels before any node is made.
                m_main(a, k) = 0
                ' A column spanning fv(a, k, 5) levels needs nodes at its foot and its head.
                If k < nz - 1 AndAlso fv(a, k, 4) > 0 And fv(a, k, 5) > 0 Then
                    need(a, k) = True : need(a, k + fv(a, k, 5)) = True
                End If
                If fv(a, k, 0) > 0 And fv(a, k, 1) > 0 Then
                    Dim n As Integer = fv(a, k, 1)
                    need(a, k) = True : need(a + n, k) = True
                    ' Plain beams also split at interior axes that have a column, item 7 or item
                    ' 21, so those axes need nodes.
                    If m_plain(fv(a, k, 0)) Then
                        For c = a + 1 To a + n - 1
                            If (fv(c, k, 4) > 0 And fv(c, k, 5) > 0) Or fv(c, k, 7) > 0 Or fv(c, k, 21) > 0 Then need(c, k) = True
                        Next
                    End If
                End If
                ' A braced wall w axes wide and h levels high needs its four corner nodes.
                If k < nz - 1 AndAlso fv(a, k, 15) > 0 AndAlso listWall(fv(a, k, 15)).dati(1) > 0 Then
                    Dim w As Integer = fv(a, k, 16), h As Integer = fv(a, k, 17)
                    need(a, k) = True : need(a + w, k) = True : need(a, k + h) = True : need(a + w, k + h) = True
                    Dim sh As Integer = listWall(fv(a, k, 15)).dati(10)
                    ' V bracing needs a mid node at the bottom level (kind 1) or the top level
                    ' (kind 2). Its x is the wall's midpoint, rounded down.
                    If sh = 1 Or sh = 2 Then
                        Dim key As Integer = If(sh = 1, k, k + h)
                        If Not m_extra.ContainsKey(key) Then m_extra(key) = New List(Of Integer)
                        m_extra(key).Add((m_pos(a) + m_pos(a + w)) \ 2)
                    End If
                End If
            Next
        Next
        ' nodes, level by level
        nodeOrder(f, 0) = m_nNode + 1
        Dim beamNodes As New Dictionary(Of Integer, List(Of Integer))
        For k = 0 To nz - 1
            ' Mid positions already made as beam interior nodes on this level are kept here, so
            ' they are not made twice.
            Dim extraDone As New List(Of Integer)
            For a = 0 To nend
                If need(a, k) And m_main(a, k) = 0 Then
                    m_main(a, k) = m_addNode(f, a, k, m_pos(a), m_y(a, k), 1)
                    ' Base main nodes take item 8 as their support code, or 1 when it is 0.
                    If k = 0 Then infoNode(m_main(a, k)).dati(5) = If(fv(a, 0, 8) > 0, fv(a, 0, 8), 1)
                End If
                If fv(a, k, 0) > 0 And fv(a, k, 1) > 0 Then
                    ' beamNodes keeps the list for m_beam, keyed a × 8 + k.
                    beamNodes(a * 8 + k) = m_beamNodes(f, a, k, extraDone)
                End If
            Next
            ' Mid nodes that no beam took are made alone at the level height. Each is attached to
            ' the last axis at or left of x.
            If m_extra.ContainsKey(k) Then
                For Each x In m_extra(k)
                    If Not extraDone.Contains(x) Then
                        Dim ax As Integer = 0
                        For a = 0 To nend
                            If m_pos(a) <= x Then ax = a
                        Next
                        Dim nd As Integer = m_addNode(f, ax, k, x, m_lvl(k), 0)
                        m_addSplitLevel(k, x, nd)
                    End If
                Next
            End If
        Next
        nodeOrder(f, 1) = m_nNode
        For a = 0 To nend
            For k = 0 To nz - 1
                infoFrame(f).dati(a, k, 0) = m_main(a, k)
            Next
        Next
        ' members
        membOrder(f, 0) = m_nMemb + 1
        For a = 0 To nend
            For k = 0 To nz - 2
                If fv(a, k, 4) > 0 And fv(a, k, 5) > 0 Then m_column(f, a, k)
            Next
        Next
        For k = 0 To nz - 1
            For a = 0 To nend - 1
                If fv(a, k, 0) > 0 And fv(a, k, 1) > 0 Then m_beam(f, a, k, beamNodes(a * 8 + k))
            Next
        Next
        For a = 0 To nend - 1
            For k = 0 To nz - 2
                If fv(a, k, 15) > 0 AndAlso listWall(fv(a, k, 15)).dati(1) > 0 Then m_brace(f, a, k)
            Next
        Next
        For a = 0 To nend
            For k = 1 To nz - 1
                infoFrame(f).dati(a, k, 10) = fv(a, k, 19)
                infoFrame(f).dati(a, k, 11) = fv(a, k, 20)
            Next
        Next
        membOrder(f, 1) = m_nMemb
        Return 1
    End Function

    ' plain beams are split at interior grid nodes: horizontal without knee brace, sloped, cantilever kind
    Private Function m_plain(id As Integer) As Boolean
        Dim s As Integer = listBeam(id).dati(1)
        Return (s = 0 And listBeam(id).dati(3) = 0) Or s = 1 Or s = 3
    End Function

    ''' <summary>
    ''' Maps each level to the V-brace mid nodes of every frame made so far; m_brace filters them by
    ''' frame.
    ''' </summary>
    Private m_levelSplit As New Dictionary(Of Integer, List(Of Integer))
    Private Sub m_addSplitLevel(k As Integer, x As Integer, nd As Integer)
        If Not m_levelSplit.ContainsKey(k) Then m_levelSplit(k) = New List(Of Integer)
        m_levelSplit(k).Add(nd)
    End Sub

    ' internal nodes of the beam starting at (a,k); list layout depends on the beam kind
    Private Function m_beamNodes(f As Integer, a As Integer, k As Integer, extraDone As List(Of Integer)) As List(Of Integer)
        Dim fv = m_fv
        Dim id As Integer = fv(a, k, 0), n As Integer = fv(a, k, 1), b As Integer = a + n
        ' End heights come from m_y, so at the top level they include the item 18 offset.
        Dim xA As Integer = m_pos(a), xB As Integer = m_pos(b), yA As Integer = m_y(a, k), yB As Integer = m_y(b, k)
        Dim L As New List(Of Integer)
        Dim bm = listBeam(id)
        ' yAt interpolates the straight line between the end nodes, rounded to whole mm.
        Dim yAt = Function(x As Double) As Integer
                      Return CInt(yA + (yB - yA) * (x - xA) / (xB - xA))
                  End Function
        Select Case bm.dati(1)
            Case 2      '山形
                ' For a gable beam, the ridge is at mid-span, dati(8) above the left end.
                Dim xm As Integer = (xA + xB) \ 2, yr As Integer = yA + bm.dati(8)
                Dim ridge As Integer = 0
                For c = a + 1 To b - 1
                    If m_pos(c) = xm And m_main(c, k) > 0 Then ridge = m_main(c, k)
                Next
                Dim tl As Integer = 0, tr As Integer = 0
                If bm.dati(3) > 0 And bm.dati(9) > 0 And bm.dati(8) > 0 Then
                    ' Tie nodes sit on each rafter at fraction t of the rise. Example: span 12000,
                    ' rise 1500, tie 600 gives t = 0.4, so the left tie is at xA + 2400.
                    Dim t As Double = bm.dati(9) / bm.dati(8)
                    tl = m_addNode(f, a, k, CInt(xA + (xm - xA) * t), yA + bm.dati(9), 0)
                    infoNode(tl).dati(7) = 1
                End If
                ' An existing grid node at the midpoint is reused and raised to the ridge.
                If ridge = 0 Then ridge = m_addNode(f, a, k, xm, yr, 0) Else infoNode(ridge).dati(4) = yr
                infoNode(ridge).dati(7) = 1
                If tl > 0 Then
                    Dim t As Double = bm.dati(9) / bm.dati(8)
                    tr = m_addNode(f, a, k, CInt(xB - (xB - xm) * t), yB + bm.dati(9), 0)
                    infoNode(tr).dati(7) = 1
                End If
                ' The layout for m_beam is ridge, left tie, right tie; a tie is 0 when there is
                ' none.
                L.Add(ridge) : L.Add(tl) : L.Add(tr)
            Case 4      'トラス
                ' There is at least one panel, and d is the depth of the bottom line below the top
                ' line.
                Dim np As Integer = Math.Max(bm.dati(13), 1), d As Integer = bm.dati(12)
                Dim xd As Double = (xB - xA) / np
                ' A parallel-chord truss lists its np − 1 interior top nodes first, then its np +
                ' 1 bottom nodes.
                If bm.dati(11) < 2 Then
                    ' list: top(1..np-1), bottom(0..np)
                    For j = 1 To np - 1
                        Dim x As Integer = CInt(xA + j * xd)
                        Dim nd As Integer = m_addNode(f, a, k, x, yAt(x), 0)
                        infoNode(nd).dati(8) = 1
                        L.Add(nd)
                    Next
                    For j = 0 To np
                        Dim x As Integer = CInt(xA + j * xd)
                        Dim nd As Integer = m_addNode(f, a, k, x, yAt(x) - d, 0)
                        infoNode(nd).dati(7) = 1
                        ' The bottom end nodes split the columns at both ends, so the chord meets
                        ' them below the beam level.
                        If j = 0 Then m_addSplit(f, a, k, nd)
                        If j = np Then m_addSplit(f, b, k, nd)
                        L.Add(nd)
                    Next
                Else
                    ' gable truss: top posts left of the centre, apex, posts right; bottom feet
                    Dim xm As Double = (xA + xB) / 2.0, half As Integer = np \ 2
                    Dim tops As New List(Of Double), bots As New SortedSet(Of Integer)
                    For j = 1 To np - 1
                        If j = half Then
                            tops.Add(xm)
                        ElseIf j < half Then
                            tops.Add(xA + j * xd) : bots.Add(CInt(xA + j * xd)) : bots.Add(CInt(xA + (j + 1) * xd))
                        Else
                            tops.Add(xm + (j - half) * xd) : bots.Add(CInt(xm + (j - half) * xd)) : bots.Add(CInt(xm + (j - half - 1) * xd))
                        End If
                    Next
                    ' np = 1 leaves the loop empty, so the apex is added here.
                    If half = 0 Then tops.Add(xm)
                    bots.Add(CInt(xm))
                    For Each x In tops
                        ' Top heights rise linearly from yA at the ends to yA + d at the apex.
                        Dim yy As Integer = CInt(yA + d * (1 - Math.Abs(x - xm) / (xm - xA)))
                        Dim nd As Integer = m_addNode(f, a, k, CInt(x), yy, 0)
                        infoNode(nd).dati(8) = 1 : infoNode(nd).dati(7) = 1
                        L.Add(nd)
                    Next
                    ' m_beam finds this −1 to split the list into top and bottom nodes.
                    L.Add(-1)   'separator
                    For Each x In bots
                        ' The end positions are left out because the main nodes serve as the
                        ' bottom chord ends.
                        If x > xA And x < xB Then L.Add(m_addNode(f, a, k, x, yAt(x), 0))
                    Next
                End If
            Case Else
                ' Knee braces get a column node h1 below each end and a beam node l1 from each
                ' end. The layout is column A, beam A, beam B, column B.
                If bm.dati(1) = 0 And bm.dati(3) > 0 Then   '方杖
                    Dim l1 As Integer = bm.dati(4), h1 As Integer = bm.dati(5)
                    Dim n1 As Integer = m_addNode(f, a, k, xA, yA - h1, 0)
                    infoNode(n1).dati(7) = 1 : m_addSplit(f, a, k, n1)
                    L.Add(n1)
                    L.Add(m_addNode(f, a, k, xA + l1, yAt(xA + l1), 0))
                    L.Add(m_addNode(f, a, k, xB - l1, yAt(xB - l1), 0))
                    Dim n2 As Integer = m_addNode(f, a, k, xB, yB - h1, 0)
                    infoNode(n2).dati(7) = 1 : m_addSplit(f, b, k, n2)
                    L.Add(n2)
                ElseIf m_extra.ContainsKey(k) Then
                    Dim xs As New List(Of Integer)(m_extra(k))
                    xs.Sort()
                    For Each x In xs
                        If x > xA And x < xB And Not extraDone.Contains(x) Then
                            L.Add(m_addNode(f, a, k, x, yAt(x), 0))
                            m_addSplitLevel(k, x, L(L.Count - 1))
                            extraDone.Add(x)
                        End If
                    Next
                End If
        End Select
        Return L
    End Function

    Private Sub m_column(f As Integer, a As Integer, k As Integer)
        Dim fv = m_fv
        ' top is the level of the column head.
        Dim top As Integer = k + fv(a, k, 5), id As Integer = fv(a, k, 4)
        Dim ns As New List(Of Integer)
        ns.Add(m_main(a, k))
        ' Split nodes were registered under the level of the beam that made them, so the key uses
        ' the head level.
        Dim key As Integer = (f * 16 + a) * 8 + top
        If m_colSplit.ContainsKey(key) Then
            Dim sp As New List(Of Integer)(m_colSplit(key))
            ' Sorting by height makes the segments run upward from foot to head.
            sp.Sort(Function(p, q) infoNode(p).dati(4).CompareTo(infoNode(q).dati(4)))
            ns.AddRange(sp)
        End If
        ns.Add(m_main(a, top))
        Dim dir As Integer = If(f < shape.ynum, 0, 1)
        For i = 0 To ns.Count - 2
            ' End codes apply only at the foot of the first segment and the head of the last;
            ' inner joints get 0.
            Dim e1 As Integer = If(i = 0, fv(a, k, 13), 0), e2 As Integer = If(i = ns.Count - 2, fv(a, k, 14), 0)
            Dim m As Integer = m_addMemb(f, a, k, 1, ns(i), ns(i + 1), id, e1, e2)
            ' Item 9 or 10 is chosen by frame direction; m_check then reads datf(1) when this is 0
            ' and datf(2) otherwise.
            infoMemb(m).dati(9) = fv(a, k, 9 + dir)
            If i = 0 Then
                ' The first segment is recorded as the frame's column.
                infoFrame(f).dati(a, k, 6) = m
                ' The stored value is half the base level's standard beam depth.
                If k = 0 And shape.dati(15) > 0 And shape.dati(17) = 0 Then infoMemb(m).dati(21) = CInt(0.5 * infoFrame(f).stdBeam(0))
            End If
        Next
        ' Item 9 records the head node.
        infoFrame(f).dati(a, k, 9) = m_main(a, top)
    End Sub

    Private Function m_chain(f As Integer, a As Integer, k As Integer, typ As Integer, id As Integer, ns As List(Of Integer),
                             e1 As Integer, e2 As Integer, bi As Integer) As Integer
        ' Returns the first member so the caller can record it in infoFrame.
        Dim first As Integer = 0
        For i = 0 To ns.Count - 2
            Dim m As Integer = m_addMemb(f, a, k, typ, ns(i), ns(i + 1), id, If(i = 0, e1, 0), If(i = ns.Count - 2, e2, 0), bi)
            If i = 0 Then first = m
            If typ >= 6 And i = ns.Count - 2 Then infoMemb(m).dati(20) = 2
        Next
        Return first
    End Function

    Private Sub m_beam(f As Integer, a As Integer, k As Integer, L As List(Of Integer))
        Dim fv = m_fv
        Dim id As Integer = fv(a, k, 0), n As Integer = fv(a, k, 1), b As Integer = a + n
        Dim nA As Integer = m_main(a, k), nB As Integer = m_main(b, k)
        Dim e1 As Integer = fv(a, k, 11), e2 As Integer = fv(a, k, 12)
        Dim bm = listBeam(id)
        ' rec is an array, so filling rec(4) and rec(5) below updates the record already stored in
        ' m_beams.
        Dim bi As Integer = m_beams.Count
        Dim rec() As Integer = {f, a, k, n, 0, 0}
        m_beams.Add(rec)
        Dim byX As Comparison(Of Integer) = Function(p, q) infoNode(p).dati(3).CompareTo(infoNode(q).dati(3))
        Dim chain As New List(Of Integer)
        infoFrame(f).dati(a, k, 3) = nA
        infoFrame(f).dati(a, k, 4) = nB
        ' rec(4)..rec(5) covers the main chain only. Ties, knee braces and webs come after rec(5)
        ' and get no floor load.
        rec(4) = m_nMemb + 1
        Select Case bm.dati(1)
            ' The gable chain runs start, left tie, ridge, right tie, end; missing ties are left
            ' out.
            Case 2
                chain.Add(nA)
                If L(1) > 0 Then chain.Add(L(1))
                chain.Add(L(0))
                If L(2) > 0 Then chain.Add(L(2))
                chain.Add(nB)
                infoFrame(f).dati(a, k, 1) = m_chain(f, a, k, 0, id, chain, e1, e2, bi)
                rec(5) = m_nMemb
                infoFrame(f).dati(a, k, 5) = L(0)
                ' The tie bar (type 5) joins the tie nodes, or the eaves nodes when there are no
                ' tie nodes.
                If bm.dati(3) > 0 Then
                    If L(1) > 0 Then
                        m_addMemb(f, a, k, 5, L(1), L(2), id, 1, 1)
                    Else
                        m_addMemb(f, a, k, 5, nA, nB, id, 1, 1)
                    End If
                End If
            Case 4
                Dim np As Integer = Math.Max(bm.dati(13), 1)
                If bm.dati(11) < 2 Then
                    ' The top chord has np + 1 nodes. The bottom list starts at L(np − 1) and also
                    ' holds np + 1 nodes.
                    chain.Add(nA)
                    For j = 0 To np - 2 : chain.Add(L(j)) : Next
                    chain.Add(nB)
                    Dim bot As List(Of Integer) = L.GetRange(np - 1, np + 1)
                    infoFrame(f).dati(a, k, 1) = m_chain(f, a, k, 6, id, chain, e1, e2, bi)
                    rec(5) = m_nMemb
                    infoFrame(f).dati(a, k, 18) = m_chain(f, a, k, 7, id, bot, 1, 1, bi)
                    infoFrame(f).dati(a, k, 20) = bot(0) : infoFrame(f).dati(a, k, 21) = bot(np)
                    ' This is the centre top node: np = 4 gives chain(2), at xA + 2xd.
                    infoFrame(f).dati(a, k, 5) = chain(np \ 2)
                    For j = 1 To np - 1
                        ' Verticals join the top and bottom nodes that share an x.
                        m_web(f, a, k, 8, bot(j), chain(j), id)
                    Next
                    For j = 0 To np - 1
                        ' Example, np = 4 and dati(11) = 1: panels 0 and 1 run from bot(j) to
                        ' chain(j + 1), panels 2 and 3 from bot(j + 1) to chain(j). dati(11) = 0
                        ' reverses this.
                        Dim up As Boolean = (j < np \ 2) = (bm.dati(11) = 1)
                        Dim m As Integer
                        If up Then
                            m = m_addMemb(f, a, k, 9, bot(j), chain(j + 1), id, 1, 1)
                        Else
                            m = m_addMemb(f, a, k, 9, bot(j + 1), chain(j), id, 1, 1)
                        End If
                        infoMemb(m).dati(20) = 1
                    Next
                Else
                    ' In a gable truss, both chords start at nA and end at nB, sorted by x.
                    Dim sep As Integer = L.IndexOf(-1)
                    chain.Add(nA) : chain.AddRange(L.GetRange(0, sep)) : chain.Add(nB)
                    chain.Sort(byX)
                    Dim bot As New List(Of Integer)
                    bot.Add(nA) : bot.AddRange(L.GetRange(sep + 1, L.Count - sep - 1)) : bot.Add(nB)
                    bot.Sort(byX)
                    infoFrame(f).dati(a, k, 1) = m_chain(f, a, k, 6, id, chain, e1, e2, bi)
                    rec(5) = m_nMemb
                    infoFrame(f).dati(a, k, 18) = m_chain(f, a, k, 7, id, bot, 1, 1, bi)
                    infoFrame(f).dati(a, k, 20) = nA : infoFrame(f).dati(a, k, 21) = nB
                    ' xm and xd are taken again from node positions; the 1 mm tolerance absorbs
                    ' CInt rounding.
                    Dim xm As Integer = (infoNode(nA).dati(3) + infoNode(nB).dati(3)) \ 2
                    Dim xd As Double = (infoNode(nB).dati(3) - infoNode(nA).dati(3)) / np
                    For j = 1 To chain.Count - 2
                        Dim t As Integer = chain(j), xt As Integer = infoNode(t).dati(3)
                        If Math.Abs(xt - xm) <= 1 Then infoFrame(f).dati(a, k, 5) = t
                        ' A vertical is made wherever a bottom node lies under a top node, the
                        ' apex included.
                        Dim bv As Integer = m_findX(bot, xt)
                        If bv > 0 Then m_web(f, a, k, 8, bv, t, id)
                        If Math.Abs(xt - xm) > 1 Then
                            ' The diagonal runs to the bottom node one panel nearer the centre.
                            ' With np = 4, the top node at xA + xd joins the bottom node at xm.
                            Dim bd As Integer = m_findX(bot, CInt(xt + If(xt < xm, xd, -xd)))
                            If bd > 0 Then m_web(f, a, k, 9, bd, t, id)
                        End If
                    Next
                End If
            Case Else
                chain.Add(nA)
                ' Knee-brace lists hold column nodes at positions 0 and 3, so only the two beam
                ' nodes enter the chain.
                If bm.dati(1) = 0 And bm.dati(3) > 0 Then
                    chain.Add(L(1)) : chain.Add(L(2))
                Else
                    chain.AddRange(L)
                End If
                If m_plain(id) Then
                    ' Interior grid nodes exist at this point because all nodes were made first.
                    For c = a + 1 To b - 1
                        If m_main(c, k) > 0 Then chain.Add(m_main(c, k))
                    Next
                End If
                chain.Add(nB)
                ' Sorting by x makes each segment join neighbouring nodes.
                chain.Sort(byX)
                infoFrame(f).dati(a, k, 1) = m_chain(f, a, k, 0, id, chain, e1, e2, bi)
                rec(5) = m_nMemb
                If bm.dati(1) = 0 And bm.dati(3) > 0 Then
                    ' Knee braces (type 4) run from the column nodes to the beam nodes.
                    m_addMemb(f, a, k, 4, L(0), L(1), id, 1, 1)
                    m_addMemb(f, a, k, 4, L(3), L(2), id, 1, 1)
                End If
        End Select
    End Sub

    Private Sub m_web(f As Integer, a As Integer, k As Integer, typ As Integer, ni As Integer, nj As Integer, id As Integer)
        Dim m As Integer = m_addMemb(f, a, k, typ, ni, nj, id, 1, 1)
        infoMemb(m).dati(20) = 1
    End Sub

    ''' <summary>
    ''' Matches within 1 mm. Returns 0 when none is found, and callers then make no member.
    ''' </summary>
    Private Function m_findX(ns As List(Of Integer), x As Integer) As Integer
        For Each nd In ns
            If Math.Abs(infoNode(nd).dati(3) - x) <= 1 Then Return nd
        Next
        Return 0
    End Function

    Private Sub m_brace(f As Integer, a As Integer, k As Integer)
        Dim fv = m_fv
        Dim wl As Integer = fv(a, k, 15), w As Integer = fv(a, k, 16), h As Integer = fv(a, k, 17)
        Dim sec As Integer = listWall(wl).dati(11)
        Dim bl As Integer = m_main(a, k), br As Integer = m_main(a + w, k)
        Dim tl As Integer = m_main(a, k + h), tr As Integer = m_main(a + w, k + h)
        Dim m1, m2 As Integer
        ' Kind 1 gives two braces from the bottom mid node up to the top corners. Kind 2 gives
        ' braces from the bottom corners up to the top mid node. Any other kind gives an X pair.
        Select Case listWall(wl).dati(10)
            Case 1, 2
                Dim kk As Integer = If(listWall(wl).dati(10) = 1, k, k + h)
                Dim xm As Integer = (m_pos(a) + m_pos(a + w)) \ 2, mid As Integer = 0
                If m_levelSplit.ContainsKey(kk) Then
                    For Each nd In m_levelSplit(kk)
                        ' mid stays 0 if no node of this frame sits at xm; m_check then rejects
                        ' the member's zero end.
                        If infoNode(nd).dati(0) = f And infoNode(nd).dati(3) = xm Then mid = nd
                    Next
                End If
                If listWall(wl).dati(10) = 1 Then
                    m1 = m_addMemb(f, a, k, 3, mid, tl, sec, 1, 1)
                    m2 = m_addMemb(f, a, k, 2, mid, tr, sec, 1, 1)
                Else
                    m1 = m_addMemb(f, a, k, 2, bl, mid, sec, 1, 1)
                    m2 = m_addMemb(f, a, k, 3, br, mid, sec, 1, 1)
                End If
            Case Else
                m1 = m_addMemb(f, a, k, 2, bl, tr, sec, 1, 1)
                m2 = m_addMemb(f, a, k, 3, br, tl, sec, 1, 1)
        End Select
        ' Items 14 and 15 keep the brace members so m_loads can add their weight to the wall.
        infoFrame(f).dati(a, k, 14) = m1
        infoFrame(f).dati(a, k, 15) = m2
    End Sub

    '--------------------------------------------------------------- checks
    Private Function m_err(msg As String, k As Integer, f As Integer, a As Integer) As Integer
        ' Returns 0 so callers can return it directly as the failure result.
        numInfo += 1
        initInfoList(numInfo, msg, 3, k, f, a)
        Return 0
    End Function

    Private Function m_check() As Integer
        For m = 1 To m_nMemb
            With infoMemb(m)
                ' Types 0, 6, 7 and the rest keep the beam label; only the message text depends on
                ' it.
                Dim ok As Boolean = True, what As String = "梁"
                Select Case .dati(3)
                    Case 1
                        what = "柱"
                        Dim c = listColumn(.dati(8))
                        ok = c.datf(0) > 0 And If(.dati(9) = 0, c.datf(1), c.datf(2)) > 0
                    Case 2, 3
                        what = "ブレース"
                        ' AndAlso keeps section 0 from being looked up.
                        ok = .dati(8) > 0 AndAlso listBrace(.dati(8)).area1 > 0
                    Case 0, 6, 7
                        Dim c = listBeam(.dati(8))
                        ok = c.datf(0) > 0 And If(.dati(9) = 0, c.datf(1), c.datf(2)) > 0
                    Case 4, 5, 8
                        ' Knee braces, ties and verticals need datf(8), the area that m_memWeight
                        ' also uses; diagonals need datf(10).
                        ok = listBeam(.dati(8)).datf(8) > 0
                    Case 9
                        ok = listBeam(.dati(8)).datf(10) > 0
                End Select
                If Not ok Then Return m_err(what & "の断面性能がありません", .dati(2), .dati(0), .dati(1))
                Dim ni = infoNode(.dati(4)), nj = infoNode(.dati(5))
                ' Rejects a missing end or two ends at the same point. Only the first bad member
                ' is reported.
                If .dati(4) = 0 Or .dati(5) = 0 OrElse (ni.dati(3) = nj.dati(3) And ni.dati(4) = nj.dati(4)) Then
                    Return m_err("部材の両端の節点が一致しています", .dati(2), .dati(0), .dati(1))
                End If
            End With
        Next
        For f = 0 To shape.xnum + shape.ynum - 1
            ' A frame with members needs at least one node with a support code.
            If membOrder(f, 1) < membOrder(f, 0) Then Continue For
            Dim sup As Boolean = False
            For nd = nodeOrder(f, 0) To nodeOrder(f, 1)
                If infoNode(nd).dati(5) > 0 Then sup = True
            Next
            If Not sup Then Return m_err("構面に支点がありません", 0, f, -1)
        Next
        Return 1
    End Function

    '--------------------------------------------------------------- loads
    ' one load piece along a line: point (p1 = p2) or linear segment; value per case 0 長期 1 積雪 2 地震用
    Private Structure m_Piece
        ''' <summary>
        ''' Positions are in mm along a line. Values are per metre, or totals for a point, with one
        ''' value each for long-term, snow and seismic.
        ''' </summary>
        Dim p1 As Double, p2 As Double, isPoint As Boolean
        Dim v1() As Double, v2() As Double
    End Structure

    Private Function m_seg(p1 As Double, p2 As Double, w1 As Double, w2 As Double, s() As Double) As m_Piece
        Dim pc As New m_Piece
        pc.p1 = p1 : pc.p2 = p2 : pc.isPoint = False
        ' The shape w1..w2 is scaled by the case factors s. {1, 0, 1} puts a load in long-term and
        ' seismic but not snow.
        pc.v1 = New Double() {w1 * s(0), w1 * s(1), w1 * s(2)}
        pc.v2 = New Double() {w2 * s(0), w2 * s(1), w2 * s(2)}
        Return pc
    End Function

    Private Function m_pt(p As Double, v() As Double) As m_Piece
        Dim pc As New m_Piece
        pc.p1 = p : pc.p2 = p : pc.isPoint = True
        ' The clone stops later changes to v from altering the piece; v1 and v2 share one array.
        pc.v1 = CType(v.Clone(), Double()) : pc.v2 = pc.v1
        Return pc
    End Function

    Private Function m_total(pc As m_Piece, c As Integer) As Double
        If pc.isPoint Then Return pc.v1(c)
        ' This is the trapezoid area with positions in mm: 0 to 6000 with 2 and 4 kN/m gives 18.
        Return 0.0005 * (pc.p2 - pc.p1) * (pc.v1(c) + pc.v2(c))
    End Function

    ' fixed-end terms of a transverse load q (per member length) and an axial load n on [s1,s2] of a
    ' member of length len (m), added to cm(0..6)
    Private Shared Sub m_fem(cm(,) As Double, st As Integer, len As Double, s1 As Double, s2 As Double, q1 As Double, q2 As Double,
                             n1 As Double, n2 As Double, isPoint As Boolean)
        ' For a point load P at s, b = len − s. Example: len 6, s 2, P 9 gives Mi 8, Mj 4, Qi 6,
        ' Qj 3 and M0 = 6 × 3 − 9 × 1 = 9. The axial load splits by the same lever rule.
        If isPoint Then
            Dim s As Double = s1, P As Double = q1, b As Double = len - s1
            cm(st, 0) += P * s * b * b / (len * len)
            cm(st, 1) += P * s * s * b / (len * len)
            cm(st, 3) += P * b / len : cm(st, 4) += P * s / len
            cm(st, 2) += P * b / len * len / 2 - If(s < len / 2, P * (len / 2 - s), 0)
            cm(st, 5) += n1 * b / len : cm(st, 6) += n1 * s / len
            Return
        End If
        ' A zero-length segment adds nothing.
        If s2 - s1 < 0.000001 Then Return
        ' Three-point Gauss-Legendre is exact up to degree 5. A linear load times these cubic
        ' kernels is degree 4, so the terms are exact.
        Dim gx() As Double = {-Math.Sqrt(0.6), 0, Math.Sqrt(0.6)}, gw() As Double = {5 / 9.0, 8 / 9.0, 5 / 9.0}
        Dim h As Double = (s2 - s1) / 2, qi As Double = 0
        For g = 0 To 2
            Dim s As Double = s1 + h * (1 + gx(g)), t As Double = (s - s1) / (s2 - s1)
            Dim q As Double = q1 + (q2 - q1) * t, nn As Double = n1 + (n2 - n1) * t, w As Double = gw(g) * h
            cm(st, 0) += w * q * s * (len - s) * (len - s) / (len * len)
            cm(st, 1) += w * q * s * s * (len - s) / (len * len)
            cm(st, 3) += w * q * (len - s) / len : cm(st, 4) += w * q * s / len
            cm(st, 5) += w * nn * (len - s) / len : cm(st, 6) += w * nn * s / len
            ' qi is the left reaction of this piece alone, which its M0 needs.
            qi += w * q * (len - s) / len
        Next
        ' M0 = Qi L/2 - moment of the load left of mid-span about mid-span
        cm(st, 2) += qi * len / 2
        ' e clips the load to the left half of the span, so a load wholly right of mid-span
        ' subtracts nothing.
        Dim e As Double = Math.Min(s2, len / 2)
        If e > s1 Then
            Dim h2 As Double = (e - s1) / 2
            For g = 0 To 2
                Dim s As Double = s1 + h2 * (1 + gx(g)), q As Double = q1 + (q2 - q1) * (s - s1) / (s2 - s1)
                cm(st, 2) -= gw(g) * h2 * q * (len / 2 - s)
            Next
        End If
    End Sub

    ' vertical load piece (horizontal frame coordinate, mm; per horizontal m) onto member m
    Private Function m_membLoad(m As Integer, pc As m_Piece, st As Integer, c As Integer) As Boolean
        Dim ni = infoNode(infoMemb(m).dati(4)), nj = infoNode(infoMemb(m).dati(5))
        Dim xi As Double = ni.dati(3), xj As Double = nj.dati(3)
        ' dx and dy are in m.
        Dim dx As Double = 0.001 * (xj - xi), dy As Double = 0.001 * (nj.dati(4) - ni.dati(4))
        Dim len As Double = Math.Sqrt(dx * dx + dy * dy)
        ' Vertical members take no vertical load, and False tells m_beamLoad that nothing was
        ' placed.
        If len <= 0 Or Math.Abs(dx) < 0.000001 Then Return False
        Dim lo As Double = Math.Min(xi, xj), hi As Double = Math.Max(xi, xj)
        ' The vertical load splits into a transverse part (× cos) and an axial part (× sin).
        Dim cs As Double = dx / len, sn As Double = dy / len
        If pc.isPoint Then
            If pc.p1 < lo Or pc.p1 > hi Then Return False
            ' This is the distance along the member from node i. Dividing by the signed dx also
            ' handles members drawn right to left.
            Dim s As Double = 0.001 * (pc.p1 - xi) / dx * len
            m_fem(m_cm(m), st, len, s, s, pc.v1(c) * cs, 0, pc.v1(c) * sn, 0, True)
            Return True
        End If
        ' Only the part over this member's horizontal range is placed, with intensities
        ' interpolated at the cuts.
        Dim a1 As Double = Math.Max(pc.p1, lo), a2 As Double = Math.Min(pc.p2, hi)
        If a2 <= a1 Then Return False
        Dim w1 As Double = pc.v1(c) + (pc.v2(c) - pc.v1(c)) * (a1 - pc.p1) / (pc.p2 - pc.p1)
        Dim w2 As Double = pc.v1(c) + (pc.v2(c) - pc.v1(c)) * (a2 - pc.p1) / (pc.p2 - pc.p1)
        Dim s1 As Double = 0.001 * (a1 - xi) / dx * len, s2 As Double = 0.001 * (a2 - xi) / dx * len
        ' A member drawn right to left gives s1 > s2, so both ends are swapped together.
        If s1 > s2 Then
            Dim t As Double = s1 : s1 = s2 : s2 = t
            t = w1 : w1 = w2 : w2 = t
        End If
        ' Example, slope 3:4 (dx 4, len 5): 10 kN/m horizontal becomes 8 kN/m along the member,
        ' 6.4 transverse and 4.8 axial. 8 × 5 = 10 × 4, so the total is kept.
        Dim k As Double = Math.Abs(dx) / len      'per horizontal m → per member m
        m_fem(m_cm(m), st, len, s1, s2, w1 * k * cs, w2 * k * cs, w1 * k * sn, w2 * k * sn, False)
        Return True
    End Function

    ' plan grid point of axis position a on frame f
    Private Sub m_plan(f As Integer, a As Integer, ByRef x As Integer, ByRef y As Integer)
        ' X frames lie on y index f with axis a as x index; Y frames are the other way round.
        If f < shape.ynum Then
            x = a : y = f
        Else
            x = f - shape.ynum : y = a
        End If
    End Sub

    Private Sub m_nodeW(k As Integer, x As Integer, y As Integer, v() As Double)
        For c = 0 To 2
            ' Adds to datf(17), (18) and (19), holding long-term, snow and seismic.
            infoFloor(k).datf(x, y, 17 + c) += v(c)
        Next
    End Sub

    ' piece on beam bi (frame coordinates): CMQ on its load members, lever rule to its end grid nodes
    Private Sub m_beamLoad(bi As Integer, pc As m_Piece, longSet As Integer)
        Dim r() As Integer = m_beams(bi)
        Dim f As Integer = r(0), a As Integer = r(1), k As Integer = r(2), b As Integer = r(1) + r(3)
        ' Long-term case 0 goes into longSet and snow case 1 into set 2. The seismic case reaches
        ' only the node weights below.
        For m = r(4) To r(5)
            Dim done As Boolean = m_membLoad(m, pc, longSet, 0)
            m_membLoad(m, pc, 2, 1)
            ' A point at a shared node is taken by the first member only, so it is not applied
            ' twice.
            If done And pc.isPoint Then Exit For
        Next
        Dim xa As Double = infoNode(infoFrame(f).dati(a, k, 3)).dati(3), xb As Double = infoNode(infoFrame(f).dati(a, k, 4)).dati(3)
        Dim pm As Double = If(pc.isPoint, pc.p1, 0)
        Dim tot(2) As Double
        For c = 0 To 2 : tot(c) = m_total(pc, c) : Next
        If Not pc.isPoint Then
            Dim l As Double = pc.p2 - pc.p1, sumw As Double = 0
            For c = 0 To 2 : sumw += pc.v1(c) + pc.v2(c) : Next
            ' This is the trapezoid centroid p1 + l (v1 + 2 v2) / 3 (v1 + v2), over all cases
            ' together. A uniform load gives l / 2 and 0 to w gives 2l / 3.
            pm = If(sumw = 0, (pc.p1 + pc.p2) / 2, pc.p1 + l * (1 / 3.0 + (pc.v2(0) + pc.v2(1) + pc.v2(2)) / sumw / 3.0))
        End If
        ' This is the lever rule: pm = 2000 on a beam from 0 to 6000 puts 1/3 at the far end and
        ' 2/3 at the near end.
        Dim t As Double = If(xb > xa, (pm - xa) / (xb - xa), 0.5)
        Dim x1, y1, x2, y2 As Integer
        m_plan(f, a, x1, y1) : m_plan(f, b, x2, y2)
        m_nodeW(k, x1, y1, {tot(0) * (1 - t), tot(1) * (1 - t), tot(2) * (1 - t)})
        m_nodeW(k, x2, y2, {tot(0) * t, tot(1) * t, tot(2) * t})
    End Sub

    ' the beam index whose span covers plan line position; dirX: beam along X at y index line
    Private Function m_findBeam(k As Integer, dirX As Boolean, line As Integer, p As Double) As Integer
        For bi = 0 To m_beams.Count - 1
            Dim r() As Integer = m_beams(bi)
            If r(2) <> k Then Continue For
            ' X beams are on frame line, and Y beams on frame ynum + line.
            If dirX And r(0) <> line Then Continue For
            If Not dirX And r(0) <> shape.ynum + line Then Continue For
            Dim p1 As Integer = If(dirX, sumLenx(r(1)), sumLeny(r(1))), p2 As Integer = If(dirX, sumLenx(r(1) + r(3)), sumLeny(r(1) + r(3)))
            ' Ends are inclusive, so a point at a shared column goes to the first beam found.
            If p >= p1 And p <= p2 Then Return bi
        Next
        Return -1
    End Function

    ' piece along a plan line onto the girders there (split at beam ends)
    Private Sub m_lineLoad(k As Integer, dirX As Boolean, line As Integer, pc As m_Piece, longSet As Integer)
        If pc.isPoint Then
            Dim bi As Integer = m_findBeam(k, dirX, line, pc.p1)
            ' A point off every beam is dropped.
            If bi >= 0 Then m_beamLoad(bi, pc, longSet)
            Return
        End If
        For bi = 0 To m_beams.Count - 1
            Dim r() As Integer = m_beams(bi)
            If r(2) <> k Then Continue For
            If dirX And r(0) <> line Then Continue For
            If Not dirX And r(0) <> shape.ynum + line Then Continue For
            Dim q1 As Integer = If(dirX, sumLenx(r(1)), sumLeny(r(1))), q2 As Integer = If(dirX, sumLenx(r(1) + r(3)), sumLeny(r(1) + r(3)))
            Dim a1 As Double = Math.Max(q1, pc.p1), a2 As Double = Math.Min(q2, pc.p2)
            ' Overlaps under 1 mm are ignored.
            If a2 - a1 < 1 Then Continue For
            Dim sub1 As New m_Piece
            sub1.p1 = a1 : sub1.p2 = a2 : sub1.isPoint = False
            ReDim sub1.v1(2) : ReDim sub1.v2(2)
            For c = 0 To 2
                ' Cut values come from linear interpolation of the original piece.
                sub1.v1(c) = pc.v1(c) + (pc.v2(c) - pc.v1(c)) * (a1 - pc.p1) / (pc.p2 - pc.p1)
                sub1.v2(c) = pc.v1(c) + (pc.v2(c) - pc.v1(c)) * (a2 - pc.p1) / (pc.p2 - pc.p1)
            Next
            m_beamLoad(bi, sub1, longSet)
        Next
    End Sub

    Private Function m_snow(rad As Double) As Double
        If shape.dati(4) > 0 And shape.dati(5) > 0 And shape.dati(6) > 0 Then
            Dim s As Double = 0.001 * shape.dati(5) * shape.dati(6)
            ' This is the slope factor √cos(1.5 θ), which is 0 from 60° up. 30° gives about 0.84.
            If shape.dati(7) > 0 Then s *= Math.Sqrt(Math.Max(Math.Cos(1.5 * rad), 0))
            Return s
        End If
        Return 0
    End Function

    ' per slab: intensities (長期, 積雪, 地震用) kN/m2 and the weight parts
    Private Function m_slabW(slab As Integer, rad As Double) As Double()
        Dim ld As Integer = If(slab > 0, listSlab(slab).loadIndex, 0)
        ' Without a load entry, all six values are 0.
        If ld <= 0 Then Return New Double() {0, 0, 0, 0, 0, 0}
        ' Only loads flagged with dati(7) > 0 take snow.
        Dim s As Double = If(listLoad(ld).dati(7) > 0, m_snow(rad), 0)
        ' When shape.dati(4) > 1, the long-term intensity includes 0.7 S.
        Dim wl As Double = 0.001 * listLoad(ld).total(1) + If(shape.dati(4) > 1, 0.7 * s, 0)
        ' Items 3..5 feed the level weights resf(0..2) in m_slabSet and m_cantilevers.
        Return New Double() {wl, s, 0.001 * listLoad(ld).total(2), 0.001 * listLoad(ld).total(0), 0.001 * listLoad(ld).dati(5), 0.001 * listLoad(ld).dati(6)}
    End Function

    Private Function m_memWeight(m As Integer) As Double
        Dim d = infoMemb(m).dati, len As Double = m_len(m)
        Select Case d(3)
            Case 1
                Return len * m_colW(d(8))
            Case 2, 3
                Return len * steelWeight * listBrace(d(8)).area1
            Case 4, 5, 8
                Return len * steelWeight * listBeam(d(8)).datf(8)
            Case 9
                Return len * steelWeight * listBeam(d(8)).datf(10)
            Case Else
                Return len * m_beamW(d(8))
        End Select
    End Function

    Private Function m_beamW(id As Integer) As Double
        Dim b = listBeam(id)
        ' Example: RC 300 × 600 mm gives 4.32 kN/m.
        Dim w As Double = If(b.dati(0) = 2, rcWeight * 0.000001 * b.shape(0) * b.shape(1), steelWeight * b.datf(0))
        ' Example: a finish of 0.5 on 300 × 600 adds 0.5 × 1.8 = 0.9 kN/m.
        Return w + b.datf(12) * 0.002 * (b.shape(0) + b.shape(1))
    End Function

    Private Function m_colW(id As Integer) As Double
        Dim c = listColumn(id)
        Return steelWeight * c.datf(0) + c.datf(10) * 0.002 * (c.shape(0) + c.shape(1))
    End Function

    Private Function m_len(m As Integer) As Double
        Dim ni = infoNode(infoMemb(m).dati(4)), nj = infoNode(infoMemb(m).dati(5))
        Dim dx As Double = ni.dati(3) - nj.dati(3), dy As Double = ni.dati(4) - nj.dati(4)
        Return 0.001 * Math.Sqrt(dx * dx + dy * dy)
    End Function

    Private Sub m_loads()
        Dim nz As Integer = shape.znum2
        ' self-weight of members (columns are taken from the plan below)
        For m = 1 To m_nMemb
            Dim d = infoMemb(m).dati
            ' Columns are weighed from the plan data further down.
            If d(3) = 1 Then Continue For
            Dim w As Double = m_memWeight(m)
            ' Braces are left out of resf(5) because they are weighed with their walls.
            If d(3) <> 2 And d(3) <> 3 Then listResult(d(2)).resf(5) += w
            ' Chain members of a beam carry their weight per horizontal metre, so a sloped member
            ' keeps its total. It goes to long-term set 1 and to the node weights, not to pload.
            If (d(3) = 0 Or d(3) = 6 Or d(3) = 7) And m_beamOf(m) >= 0 Then
                Dim ni = infoNode(d(4)), nj = infoNode(d(5))
                Dim q As Double = w / (0.001 * Math.Abs(nj.dati(3) - ni.dati(3)))
                If Math.Abs(nj.dati(3) - ni.dati(3)) > 0 Then
                    Dim pc = m_seg(Math.Min(ni.dati(3), nj.dati(3)), Math.Max(ni.dati(3), nj.dati(3)), q, q, {1, 0, 1})
                    m_membLoad(m, pc, 1, 0)
                    m_beamLoadNodes(m_beamOf(m), pc)
                    Continue For
                End If
            End If
            If d(3) <> 2 And d(3) <> 3 Then
                ' Members without a beam record also add half their weight to each end's grid-node
                ' weights.
                infoNode(d(4)).pload(0) += w / 2 : infoNode(d(5)).pload(0) += w / 2
                If m_beamOf(m) < 0 Then m_gridW(d(0), d(4), d(5), d(2), w)
            End If
        Next
        ' columns
        For k = 0 To nz - 2
            For x = 0 To shape.xnum - 1
                For y = 0 To shape.ynum - 1
                    ' Item 19 of listFloor is the column section at that grid point; 0 means no
                    ' column.
                    If listFloor(k).dati(x, y, 19) <= 0 Then Continue For
                    ' Story height in m times weight per m. Example: 4000 mm at 1 kN/m puts 2 on
                    ' each level.
                    Dim w As Double = 0.001 * shape.zlen2(k) * m_colW(listFloor(k).dati(x, y, 19))
                    listResult(k).resf(6) += w / 2 : listResult(k + 1).resf(7) += w / 2
                    infoFloor(k).datf(x, y, 0) += w / 2 : infoFloor(k + 1).datf(x, y, 0) += w / 2
                    m_nodeW(k, x, y, {w / 2, 0, w / 2}) : m_nodeW(k + 1, x, y, {w / 2, 0, w / 2})
                Next
            Next
        Next
        ' walls (finish + brace weight), half to each level, at the wall's end grid nodes
        For f = 0 To shape.xnum + shape.ynum - 1
            ' m_fv is reloaded because it still holds the last frame from m_makeFrame.
            Dim nend As Integer = makeFrameView(f, m_fv)
            For a = 0 To nend - 1
                For k = 0 To nz - 2
                    Dim wl As Integer = m_fv(a, k, 15)
                    If wl <= 0 Then Continue For
                    Dim w2 As Integer = m_fv(a, k, 16), h As Integer = m_fv(a, k, 17)
                    Dim p1 As Integer = If(f < shape.ynum, sumLenx(a), sumLeny(a)), p2 As Integer = If(f < shape.ynum, sumLenx(a + w2), sumLeny(a + w2))
                    Dim hh As Integer = 0
                    ' hh is the total height, in mm, of the stories the wall spans.
                    For s = k To k + h - 1 : hh += shape.zlen2(s) : Next
                    Dim w As Double = 0
                    ' Example: dati(2) = 1000 on 6000 × 4000 mm gives 24.
                    If listWall(wl).dati(0) > 0 Then w += 0.000000001 * listWall(wl).dati(2) * (p2 - p1) * hh
                    If infoFrame(f).dati(a, k, 14) > 0 Then w += m_memWeight(infoFrame(f).dati(a, k, 14))
                    If infoFrame(f).dati(a, k, 15) > 0 Then w += m_memWeight(infoFrame(f).dati(a, k, 15))
                    ' Half goes to the bottom level and half to the top, and each half is split
                    ' between the two end grid nodes.
                    listResult(k).resf(8) += w / 2 : listResult(k + h).resf(9) += w / 2
                    For Each kk In {k, k + h}
                        For Each aa In {a, a + w2}
                            Dim x, y As Integer
                            m_plan(f, aa, x, y)
                            infoFloor(kk).datf(x, y, 0) += w / 4
                            m_nodeW(kk, x, y, {w / 4, 0, w / 4})
                        Next
                    Next
                Next
            Next
        Next
        ' floors, cantilevers, user loads
        For k = 1 To nz - 1
            ' Only levels above the base get floor, cantilever and user loads.
            m_floorLoads(k)
            m_cantilevers(k)
            m_userLoads(k)
        Next
        ' weights
        For k = 0 To nz - 1
            With listResult(k)
                If k = 0 Then
                    ' Level 0 weights are cleared before the sum, so the base level has no seismic
                    ' weight.
                    For i = 0 To 10 : .resf(i) = 0 : Next
                End If
                ' Example: resf(0) = 500, resf(2) = 100, items 4..10 = 200, S = 80 and dati(4) = 2
                ' give 828.
                .resf(11) = .resf(0) + .resf(2)
                For i = 4 To 10 : .resf(11) += .resf(i) : Next
                If shape.dati(4) = 2 Then .resf(11) += 0.35 * .resf(3)
            End With
        Next
        ' CMQ records
        Dim nc As Integer = 0
        For m = 1 To m_nMemb
            Dim cm = m_cm(m)
            For st = 0 To 2
                Dim any As Boolean = False
                For j = 0 To 6
                    If Math.Abs(cm(st, j)) > 0.000001 Then any = True
                Next
                ' Empty sets get no record, except that set 0 is written, all zeros, when set 1
                ' has values. dati(12) of this member is written only in the following pass.
                If Not any And Not (st = 0 And infoMemb(m).dati(12) = 0 And m_has(cm, 1)) Then Continue For
                nc += 1
                initCmqInfo(nc)
                For j = 0 To 6 : infoCmq(nc).cmq(j) = cm(st, j) : Next
                ' Sets 0, 1 and 2 go to dati(11), dati(12) and dati(14).
                infoMemb(m).dati(If(st = 0, 11, If(st = 1, 12, 14))) = nc
            Next
        Next
    End Sub

    Private Function m_has(cm(,) As Double, st As Integer) As Boolean
        For j = 0 To 6
            If Math.Abs(cm(st, j)) > 0.000001 Then Return True
        Next
        Return False
    End Function

    ' node weights only (no CMQ) of a piece on a beam
    Private Sub m_beamLoadNodes(bi As Integer, pc As m_Piece)
        Dim r() As Integer = m_beams(bi)
        Dim f As Integer = r(0), a As Integer = r(1), k As Integer = r(2), b As Integer = r(1) + r(3)
        Dim xa As Double = infoNode(infoFrame(f).dati(a, k, 3)).dati(3), xb As Double = infoNode(infoFrame(f).dati(a, k, 4)).dati(3)
        ' The midpoint is the centroid for the uniform self-weight pieces passed here.
        Dim pm As Double = If(pc.isPoint, pc.p1, (pc.p1 + pc.p2) / 2)
        Dim t As Double = If(xb > xa, (pm - xa) / (xb - xa), 0.5)
        Dim x1, y1, x2, y2 As Integer
        m_plan(f, a, x1, y1) : m_plan(f, b, x2, y2)
        Dim tot(2) As Double
        For c = 0 To 2 : tot(c) = m_total(pc, c) : Next
        m_nodeW(k, x1, y1, {tot(0) * (1 - t), tot(1) * (1 - t), tot(2) * (1 - t)})
        m_nodeW(k, x2, y2, {tot(0) * t, tot(1) * t, tot(2) * t})
    End Sub

    ' weight of a member outside beams (brace ...): to the nearest grid nodes of its ends
    Private Sub m_gridW(f As Integer, n1 As Integer, n2 As Integer, k As Integer, w As Double)
        For Each nd In {n1, n2}
            Dim x, y As Integer
            ' Each end goes to the grid point of its own axis dati(1) and level dati(2).
            m_plan(f, infoNode(nd).dati(1), x, y)
            m_nodeW(infoNode(nd).dati(2), x, y, {w / 2, 0, w / 2})
        Next
    End Sub

    Private Sub m_floorLoads(k As Integer)
        ' Each panel is keyed by its lower-left grid point, and item 6 is its slab set.
        For x = 0 To shape.xnum - 2
            For y = 0 To shape.ynum - 2
                Dim id As Integer = listFloor(k).dati(x, y, 6)
                If id <= 0 Then Continue For
                ' Items 7 and 8 give the panel size in grid spans, at least 1. Panels running past
                ' the grid are skipped.
                Dim x2 As Integer = x + Math.Max(listFloor(k).dati(x, y, 7), 1), y2 As Integer = y + Math.Max(listFloor(k).dati(x, y, 8), 1)
                If x2 > shape.xnum - 1 Or y2 > shape.ynum - 1 Then Continue For
                Dim ang As Integer = 0, rad As Double = 0
                ' Only the top level takes a slope for snow, and a negative angle means flat.
                If k = shape.znum2 - 1 Then
                    slabAngle(x, x2, y, y2, sumLenx(x2) - sumLenx(x), sumLeny(y2) - sumLeny(y),
                              listFloor(k).dati(x, y, 0), listFloor(k).dati(x, y2, 0), listFloor(k).dati(x, y, 2), listFloor(k).dati(x2, y, 2), ang, rad)
                    If ang < 0 Then rad = 0
                End If
                Dim slab(,) As Integer = Nothing, beam(,) As Integer = Nothing, ns As Integer, nb As Integer
                ' screen orientation: pass -y so that y2 is the lower edge
                infoSlabPlan(sumLenx(x), -sumLeny(y2), sumLenx(x2), -sumLeny(y), id, 1, slab, beam, ns, nb)
                ' ns < 0 means there is no layout.
                If ns < 0 Then Continue For
                m_slabSet(k, slab, beam, ns, nb, rad, sumLenx(x), sumLenx(x2), sumLeny(y), sumLeny(y2), x, x2, y, y2)
            Next
        Next
    End Sub

    ' loads on sub-beam j (its own coordinate from its first end, mm)
    Private Sub m_slabSet(k As Integer, slab(,) As Integer, beam(,) As Integer, ns As Integer, nb As Integer, rad As Double,
                          X1 As Integer, X2 As Integer, Y1 As Integer, Y2 As Integer, ix1 As Integer, ix2 As Integer, iy1 As Integer, iy2 As Integer)
        ' sub-beam lines in world coordinates: (xa, ya, xb, yb, id) with xa<=xb, ya<=yb
        Dim bl(nb, 4) As Integer
        For j = 1 To nb
            ' y is negated back to world coordinates, and each line is stored with ascending ends.
            bl(j, 0) = Math.Min(beam(j, 0), beam(j, 2)) : bl(j, 2) = Math.Max(beam(j, 0), beam(j, 2))
            bl(j, 1) = Math.Min(-beam(j, 1), -beam(j, 3)) : bl(j, 3) = Math.Max(-beam(j, 1), -beam(j, 3))
            bl(j, 4) = beam(j, 4)
        Next
        ' subTot(j, case) collects the total load resting on sub-beam j.
        Dim subTot(nb, 2) As Double
        For i = 1 To ns
            Dim xa As Integer = Math.Min(slab(i, 0), slab(i, 2)), xb As Integer = Math.Max(slab(i, 0), slab(i, 2))
            Dim ya As Integer = Math.Min(-slab(i, 1), -slab(i, 3)), yb As Integer = Math.Max(-slab(i, 1), -slab(i, 3))
            ' Degenerate slabs are skipped.
            If xb - xa < 1 Or yb - ya < 1 Then Continue For
            Dim w() As Double = m_slabW(slab(i, 4), rad)
            Dim area As Double = 0.000001 * (xb - xa) * (yb - ya)
            ' Level weights are taken by area even for slabs whose load has no distribution below.
            listResult(k).resf(0) += area * w(3) : listResult(k).resf(1) += area * w(4)
            listResult(k).resf(2) += area * w(5) : listResult(k).resf(3) += area * w(1)
            Dim ld As Integer = If(slab(i, 4) > 0, listSlab(slab(i, 4)).loadIndex, 0)
            If ld <= 0 Then Continue For
            Dim lx As Integer = xb - xa, ly As Integer = yb - ya
            ' The distribution code means: 1 to the left and right edges, 2 to the bottom and top,
            ' 0 two-way. 3 picks the short span, so lx < ly gives 1.
            Dim j As Integer = listLoad(ld).dati(8)
            If j = 3 Then j = If(lx < ly, 1, 2)
            Dim sc() As Double = {w(0), w(1), w(2)}
            ' edges: 0 bottom, 1 top (along x); 2 left, 3 right (along y)
            For e = 0 To 3
                Dim alongX As Boolean = e < 2
                Dim len As Double = If(alongX, lx, ly), oth As Double = If(alongX, ly, lx)
                Dim p0 As Double = If(alongX, xa, ya)
                Dim pcs As New List(Of m_Piece)
                If (j = 2 And alongX) Or (j = 1 And Not alongX) Then
                    ' In one-way spans, each receiving edge takes half the other side as its
                    ' width: ly = 3000 gives 1.5 m.
                    pcs.Add(m_seg(p0, p0 + len, 0.0005 * oth, 0.0005 * oth, sc))
                ElseIf j = 0 Then
                    Dim sh As Double = Math.Min(lx, ly) / 2
                    ' Two-way example, lx 6000 and ly 4000: sh = 2000. Each long edge gets a
                    ' trapezoid peaking at 2.0 m (8 m2) and each short edge a triangle peaking at
                    ' 2.0 m (4 m2). 2 × 8 + 2 × 4 = 24 = 6 × 4.
                    If len <= oth Then  'triangle (square: four triangles)
                        pcs.Add(m_seg(p0, p0 + len / 2, 0, 0.0005 * len, sc))
                        pcs.Add(m_seg(p0 + len / 2, p0 + len, 0.0005 * len, 0, sc))
                    Else                'trapezoid
                        pcs.Add(m_seg(p0, p0 + sh, 0, 0.001 * sh, sc))
                        pcs.Add(m_seg(p0 + sh, p0 + len - sh, 0.001 * sh, 0.001 * sh, sc))
                        pcs.Add(m_seg(p0 + len - sh, p0 + len, 0.001 * sh, 0, sc))
                    End If
                End If
                If pcs.Count = 0 Then Continue For
                ' The edge end points are: bottom at y = ya, top at y = yb, left at x = xa, right
                ' at x = xb.
                Dim ex1 As Integer = If(alongX, xa, If(e = 2, xa, xb)), ey1 As Integer = If(alongX, If(e = 0, ya, yb), ya)
                Dim ex2 As Integer = If(alongX, xb, ex1), ey2 As Integer = If(alongX, ey1, yb)
                ' An edge lying on a sub-beam adds its totals to that sub-beam, and the shape is
                ' lost. Otherwise the shaped piece goes to the girder line.
                Dim sbj As Integer = m_onSub(bl, nb, ex1, ey1, ex2, ey2)
                For Each pc In pcs
                    If sbj > 0 Then
                        For c = 0 To 2 : subTot(sbj, c) += m_total(pc, c) : Next
                    Else
                        m_edgeLoad(k, alongX, If(alongX, ey1, ex1), pc, X1, X2, Y1, Y2, ix1, ix2, iy1, iy2)
                    End If
                Next
            Next
        Next
        ' sub-beams, last first: self-weight, then half to each end
        For j = nb To 1 Step -1
            ' Sub-beams are axis-aligned, so one of the two terms is 0.
            Dim ln As Double = 0.001 * ((bl(j, 2) - bl(j, 0)) + (bl(j, 3) - bl(j, 1)))
            If bl(j, 4) > 0 Then
                ' Steel self-weight goes to long-term, to seismic and to resf(4).
                Dim w As Double = steelWeight * listSubBeam(bl(j, 4)).area * ln
                listResult(k).resf(4) += w
                subTot(j, 0) += w : subTot(j, 2) += w
            End If
            For Each en In {0, 2}
                Dim px As Integer = bl(j, en), py As Integer = bl(j, en + 1)
                Dim v() As Double = {subTot(j, 0) / 2, subTot(j, 1) / 2, subTot(j, 2) / 2}
                Dim other As Integer = 0
                For i = 1 To j - 1
                    If m_onLine(bl, i, px, py) Then other = i
                Next
                If other > 0 Then
                    For c = 0 To 2 : subTot(other, c) += v(c) : Next
                Else
                    ' An end on the left or right border loads along Y at x = px; an end on the
                    ' bottom or top border loads along X at y = py. The y test comes last, so it
                    ' wins at a corner.
                    Dim alongX As Boolean = (py = Y1 Or py = Y2) And Not (px = X1 Or px = X2)
                    If px = X1 Or px = X2 Then alongX = False
                    If py = Y1 Or py = Y2 Then alongX = True
                    m_edgeLoad(k, alongX, If(alongX, py, px), m_pt(If(alongX, px, py), v), X1, X2, Y1, Y2, ix1, ix2, iy1, iy2)
                End If
            Next
        Next
    End Sub

    Private Function m_onLine(bl(,) As Integer, i As Integer, px As Integer, py As Integer) As Boolean
        ' This is a bounding box with 1 mm slack.
        Return px >= bl(i, 0) - 1 And px <= bl(i, 2) + 1 And py >= bl(i, 1) - 1 And py <= bl(i, 3) + 1
    End Function

    Private Function m_onSub(bl(,) As Integer, nb As Integer, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer) As Integer
        For i = 1 To nb
            ' Both edge ends must lie on the same sub-beam.
            If m_onLine(bl, i, x1, y1) And m_onLine(bl, i, x2, y2) Then Return i
        Next
        Return 0
    End Function

    ' load on the set's boundary: along X at world y = line (or along Y at world x = line)
    Private Sub m_edgeLoad(k As Integer, alongX As Boolean, line As Integer, pc As m_Piece,
                           X1 As Integer, X2 As Integer, Y1 As Integer, Y2 As Integer, ix1 As Integer, ix2 As Integer, iy1 As Integer, iy2 As Integer)
        Dim idx As Integer = -1
        If alongX Then
            For i = 0 To shape.ynum - 1
                ' Takes the grid line within 20 mm, with the last match winning; with no match the
                ' load is dropped.
                If Math.Abs(sumLeny(i) - line) <= 20 Then idx = i
            Next
        Else
            For i = 0 To shape.xnum - 1
                If Math.Abs(sumLenx(i) - line) <= 20 Then idx = i
            Next
        End If
        If idx < 0 Then Return
        ' Boundary loads go to long-term set 0.
        m_lineLoad(k, alongX, idx, pc, 0)
    End Sub

    Private Sub m_cantilevers(k As Integer)
        ' Each direction c has four datf items from slots(c): long-term Mo, snow Mo, long-term Sh,
        ' snow Sh.
        Dim slots() As Integer = {1, 5, 9, 13}
        For x = 0 To shape.xnum - 1
            For y = 0 To shape.ynum - 1
                For c = 0 To 3
                    Dim id As Integer = listFloor(k).dati(x, y, 11 + c)
                    If id <= 0 Then Continue For
                    Dim L As Double = 0.001 * listBeam(id).dati(10)
                    Dim w As Double = m_beamW(id)
                    ' Self-weight gives the root moment w L² / 2 and shear w L, for long-term and
                    ' seismic.
                    Dim Mo() As Double = {w * L * L / 2, 0, w * L * L / 2}, Sh() As Double = {w * L, 0, w * L}
                    listResult(k).resf(5) += w * L
                    ' slab strips hanging on this cantilever: runs starting or ending here
                    Dim cx As Boolean = c >= 2        'cantilever toward ±Y hangs X runs (items 15/16)
                    ' side picks one of the two slab-set items, 15/16 or 17/18.
                    Dim side As Integer = c Mod 2
                    ' r = 0 is a run starting at this point; r = 1 is a run ending here, found by
                    ' searching earlier points.
                    For r = 0 To 1
                        Dim sx As Integer = x, sy As Integer = y, run As Integer = 0
                        If cx Then
                            If r = 0 Then
                                If listFloor(k).dati(x, y, 0) > 0 And listFloor(k).dati(x, y, 1) > 0 Then run = listFloor(k).dati(x, y, 1)
                            Else
                                For a = 0 To x - 1
                                    If listFloor(k).dati(a, y, 0) > 0 And listFloor(k).dati(a, y, 1) > 0 And a + listFloor(k).dati(a, y, 1) = x Then sx = a : run = listFloor(k).dati(a, y, 1)
                                Next
                            End If
                        Else
                            If r = 0 Then
                                If listFloor(k).dati(x, y, 2) > 0 And listFloor(k).dati(x, y, 3) > 0 Then run = listFloor(k).dati(x, y, 3)
                            Else
                                For a = 0 To y - 1
                                    If listFloor(k).dati(x, a, 2) > 0 And listFloor(k).dati(x, a, 3) > 0 And a + listFloor(k).dati(x, a, 3) = y Then sy = a : run = listFloor(k).dati(x, a, 3)
                                Next
                            End If
                        End If
                        If run = 0 Then Continue For
                        Dim ss As Integer = listFloor(k).dati(sx, sy, If(cx, 15, 17) + side)
                        If ss <= 0 Then Continue For
                        ' The run width is in m.
                        Dim width As Double = 0.001 * If(cx, sumLenx(sx + run) - sumLenx(sx), sumLeny(sy + run) - sumLeny(sy))
                        Dim ex As Integer = If(cx, sx + run, sx), ey As Integer = If(cx, sy, sy + run)
                        Dim l2 As Double = listBeam(id).dati(10)
                        ' This is the same-direction cantilever at the other end of the run; the
                        ' shorter length sets the strip depth d.
                        Dim other As Integer = listFloor(k).dati(If(r = 0, ex, sx), If(r = 0, ey, sy), 11 + c)
                        If other > 0 Then l2 = Math.Min(l2, listBeam(other).dati(10))
                        Dim d As Double = 0.001 * l2
                        Dim sw() As Double = m_slabW(listSlabSet(ss).dati(9), 0)
                        Dim area As Double = width * d / 2       'half of the strip on this cantilever
                        listResult(k).resf(0) += area * sw(3) : listResult(k).resf(1) += area * sw(4)
                        listResult(k).resf(2) += area * sw(5) : listResult(k).resf(3) += area * sw(1)
                        For i = 0 To 2
                            ' Half the width acts as a line load over d. Example: sw 3, width 6, d
                            ' 1.5 gives Mo 10.125 and Sh 13.5.
                            Mo(i) += sw(i) * width / 2 * d * d / 2 : Sh(i) += sw(i) * width / 2 * d
                        Next
                        If listSlabSet(ss).dati(7) > 0 Then
                            ' The tip load acts on the full arm d.
                            Dim tw As Double = steelWeight * listSubBeam(listSlabSet(ss).dati(7)).area * width / 2
                            listResult(k).resf(4) += tw
                            Mo(0) += tw * d : Mo(2) += tw * d : Sh(0) += tw : Sh(2) += tw
                        End If
                    Next
                    Dim s0 As Integer = slots(c)
                    ' Seismic Mo and Sh are not stored, but all three shears go to the node
                    ' weights.
                    infoFloor(k).datf(x, y, s0) += Mo(0)
                    infoFloor(k).datf(x, y, s0 + 1) += Mo(1)
                    infoFloor(k).datf(x, y, s0 + 2) += Sh(0)
                    infoFloor(k).datf(x, y, s0 + 3) += Sh(1)
                    m_nodeW(k, x, y, Sh)
                Next
            Next
        Next
    End Sub

    Private Sub m_userLoads(k As Integer)
        For x = 0 To shape.xnum - 1
            For y = 0 To shape.ynum - 1
                For c = 0 To 1
                    Dim id As Integer = listFloor(k).dati(x, y, 9 + c)
                    ' ids outside listUserLoad are skipped.
                    If id <= 0 Or id > listUserLoad.Count - 1 Then Continue For
                    ' c = 0 uses the X beam items 0/1 and c = 1 the Y items 2/3; with no beam
                    ' there is no load.
                    If listFloor(k).dati(x, y, 2 * c) <= 0 Or listFloor(k).dati(x, y, 2 * c + 1) <= 0 Then Continue For
                    Dim alongX As Boolean = c = 0
                    Dim n As Integer = listFloor(k).dati(x, y, 2 * c + 1)
                    Dim p0 As Double = If(alongX, sumLenx(x), sumLeny(y)), p1 As Double = If(alongX, sumLenx(x + n), sumLeny(y + n))
                    Dim L As Double = p1 - p0
                    Dim u = listUserLoad(id), pr() As Double = u.param
                    Dim W As Double = 0
                    Dim one() As Double = {1, 0, 1}
                    Dim pcs As New List(Of m_Piece)
                    Select Case u.type
                        Case 1
                            ' Type 1 is a point pr(2) at pr(0) m from the start, with an optional
                            ' second point pr(3) at pr(1) m further on.
                            pcs.Add(m_pt(p0 + 1000 * pr(0), {pr(2), 0, pr(2)}))
                            If pr(3) <> 0 Then pcs.Add(m_pt(p0 + 1000 * (pr(0) + pr(1)), {pr(3), 0, pr(3)}))
                        Case 2
                            ' Type 2 is uniform. Type 3 is linear from pr(0) × pr(2) to pr(1) ×
                            ' pr(2).
                            pcs.Add(m_seg(p0, p1, pr(0) * pr(1), pr(0) * pr(1), one))
                        Case 3
                            pcs.Add(m_seg(p0, p1, pr(0) * pr(2), pr(1) * pr(2), one))
                        Case 4
                            ' Type 4 is a trapezoid: ramp length pr(0) m clipped to half the span,
                            ' height pr(0) × pr(1).
                            Dim r As Double = Math.Min(1000 * pr(0), L / 2), h As Double = pr(0) * pr(1)
                            pcs.Add(m_seg(p0, p0 + r, 0, h, one))
                            pcs.Add(m_seg(p0 + r, p1 - r, h, h, one))
                            pcs.Add(m_seg(p1 - r, p1, h, 0, one))
                        Case 5
                            ' Type 5 is a triangle with its apex pr(0) m from the start, clipped
                            ' to the end.
                            Dim ap As Double = Math.Min(p0 + 1000 * pr(0), p1), h As Double = pr(1) * pr(2)
                            pcs.Add(m_seg(p0, ap, 0, h, one))
                            pcs.Add(m_seg(ap, p1, h, 0, one))
                        Case 6
                            ' Type 6 is a partial linear load from pr(0) m over pr(1) m, clipped
                            ' to the end.
                            Dim s As Double = p0 + 1000 * pr(0), e As Double = Math.Min(s + 1000 * pr(1), p1)
                            pcs.Add(m_seg(s, e, pr(2) * pr(4), pr(3) * pr(4), one))
                    End Select
                    For Each pc In pcs
                        ' Segments under 1 mm are skipped, including reversed ones left by
                        ' clipping.
                        If Not pc.isPoint And pc.p2 - pc.p1 < 1 Then Continue For
                        listResult(k).resf(10) += m_total(pc, 0)
                        ' User loads go to long-term set 1.
                        m_lineLoad(k, alongX, If(alongX, y, x), pc, 1)
                    Next
                Next
            Next
        Next
    End Sub
End Class
