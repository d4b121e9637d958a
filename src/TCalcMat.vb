Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' 断面計算 (stage 3). The allowable-stress check of every member from the forces TCalcStr left
''' in infoMemb().resf: the ratios go into infoMemb().ratio(case, position), the data for the
''' companion program into the work files ezsteel.wr1 to wr6, and numRecord(k) counts the records
''' of file k+1. Case 0 (常時) is checked long-term; cases 1 to 5 are 常時 plus the case and are
''' checked short-term (1.5 times the long-term allowable stresses).
''' </summary>
Public Class TCalcMat
    ''' <summary>
    ''' Young's modulus in the limiting slenderness Λ = √(π²E / 0.6F) of allowComp and of the
    ''' lateral-buckling check; for F = 235 this gives Λ ≈ 119.8.
    ''' </summary>
    Private Const E_STEEL As Double = 205000.0      'N/mm2
    ''' <summary>
    ''' Indexed by load case k, 0 to 5; the text goes into the Name property of each 応力 element.
    ''' </summary>
    Private ReadOnly caseName() As String = {"常時", "積雪時", "地震時1", "地震時2", "風圧時1", "風圧時2"}
    ''' <summary>
    ''' Indexed by work file k, 0 to 5, in the same order as recs and the paths array of doCalc.
    ''' </summary>
    Private ReadOnly rootTag() As String = {"大梁の設計", "柱の設計", "片持梁の設計", "トラス材の設計", "耐風梁の設計", "地中梁の設計"}
    ''' <summary>
    ''' Indexed by member type dati(3); only types 4, 5, 8 and 9 get a name appended by membName.
    ''' </summary>
    Private ReadOnly axialName() As String = {"", "", "", "", "方杖", "タイバー", "", "", "鉛直ラチス材", "斜めラチス材"}
    Private Const tagRecord As String = "Record"
    ''' <summary>
    ''' One record list per work file; doCalc clears them at each run, addRecord fills them, and
    ''' writeCantilevers adds to list 2 directly.
    ''' </summary>
    Private recs(5) As List(Of String)
    ''' <summary>
    ''' Set by sectError or writeCantilevers on an unreadable section; doCalc then returns 0 without
    ''' writing any file, and sectError reports only the first such member.
    ''' </summary>
    Private failed As Boolean

    ' Section properties in cm and N/mm2. F = 0 marks an RC member, which gets no ratio.
    Private Structure Sect
        ''' <summary>
        ''' A and Af in cm2, Z in cm3, i, iT and H in cm, F in N/mm2; Z stays 0 for axial members.
        ''' </summary>
        Dim A, Z, i, iT, H, Af, F As Double
        Dim lateral As Boolean      'H bent about its strong axis: fb with lateral buckling
        Dim text, grade As String
        ''' <summary>
        ''' Section type code from the member list, written as the ID property of 部材.
        ''' </summary>
        Dim kind As Integer
    End Structure

    ' A check point: node (0 inside the member), moment as drawn, shear (beam convention), axial
    ' force (+ compression), ratio.
    Private Structure Pt
        Dim node As Integer
        ''' <summary>
        ''' The unit factors of checkMemb imply M in kN·m and Q, N in kN; r stays 0 unless a check
        ''' sets it.
        ''' </summary>
        Dim M, Q, N, r As Double
    End Structure

    ''' <summary>
    ''' The steps run in a fixed order: per-member checks into pts and ratio, then one record per
    ''' labelled span, column cell or axial member, then the cantilevers, and only then the six
    ''' files, so a failure before the last step writes nothing.
    ''' </summary>
    Public Function doCalc() As Integer    'returnは計算成功失敗 1/0
        For k = 0 To 5
            numRecord(k) = 0
            recs(k) = New List(Of String)
        Next
        failed = False
        ' Index 0 of infoMemb is unused, so a count below 2 means no member at all.
        If infoMemb Is Nothing OrElse infoMemb.Count < 2 Then
            numInfo += 1
            initInfoList(numInfo, "断面計算の対象となる部材がありません", 3, -1, -1, -1)
            Return 0
        End If
        Dim nm As Integer = infoMemb.Count - 1
        ' pts(m, k) stays Nothing when case k has no result, and the grouping and axialRecord skip
        ' such entries.
        Dim pts(nm, 5)() As Pt

        ' Every member on its own first.
        For m = 1 To nm
            ' ratio(k, 0..2) are end i, centre and end j of a bending member, ratio(k, 3) the
            ' single value of an axial member; a fresh array keeps ratios of an earlier run out of
            ' the warnings.
            ReDim infoMemb(m).ratio(5, 3)
            For k = 0 To 5
                If infoMemb(m).resi(k) <= 0 Then Continue For
                pts(m, k) = checkMemb(m, k)
                ' checkMemb stops at the first unreadable section, and the whole calculation is
                ' abandoned.
                If failed Then Return 0
                If isAxial(m) Then
                    ' Only the two ends count for an axial member; its centre value is not used.
                    infoMemb(m).ratio(k, 3) = Math.Max(pts(m, k)(0).r, pts(m, k)(2).r)
                Else
                    For j = 0 To 2
                        infoMemb(m).ratio(k, j) = pts(m, k)(j).r
                    Next
                End If
            Next
        Next

        ' Then each beam, column and chord cell: the member the drawing labels gets the values of
        ' the whole span or column (start node, the largest inside, end node).
        For m = 1 To nm
            ' dati(0) to dati(3) are frame, axis, level and member type; together they identify
            ' the span or column cell the member lies in.
            Dim t As Integer = infoMemb(m).dati(3)
            Dim f As Integer = infoMemb(m).dati(0), a As Integer = infoMemb(m).dati(1), iz As Integer = infoMemb(m).dati(2)
            Dim sc As Sect = sectOf(m)
            If isAxial(m) Then
                addRecord(3, m, axialRecord(m, sc, pts))
                Continue For
            End If
            ' Frame slot holding the member the drawing labels: 6 for a column (type 1), 18 for
            ' type 7, 1 otherwise. Other members of the same cell write no record and only lend
            ' their check points below.
            Dim slot As Integer = If(t = 1, 6, If(t = 7, 18, 1))
            If infoFrame(f).dati(a, iz, slot) <> m Then Continue For
            Dim sN, eN As Integer
            ' sN and eN are the end nodes of the whole span or column cell, not of member m.
            Select Case t
                Case 1 : sN = infoFrame(f).dati(a, iz, 0) : eN = infoFrame(f).dati(a, iz, 9)
                Case 7 : sN = infoFrame(f).dati(a, iz, 20) : eN = infoFrame(f).dati(a, iz, 21)
                Case Else : sN = infoFrame(f).dati(a, iz, 3) : eN = infoFrame(f).dati(a, iz, 4)
            End Select
            Dim group As New List(Of Integer)
            Dim L As Double = 0
            ' Collects every member of the same type and cell, m included; L becomes the whole
            ' span length in cm, the sum of the pieces.
            For n = 1 To nm
                If infoMemb(n).dati(3) = t AndAlso infoMemb(n).dati(0) = f AndAlso infoMemb(n).dati(1) = a AndAlso infoMemb(n).dati(2) = iz Then
                    group.Add(n)
                    L += lenOf(infoMemb(n).dati(4), infoMemb(n).dati(5))
                End If
            Next
            Dim body As String = ""
            For k = 0 To 5
                If infoMemb(m).resi(k) <= 0 Then Continue For
                Dim c(2) As Pt
                Dim found(2) As Boolean
                For Each n In group
                    If pts(n, k) Is Nothing Then Continue For
                    For Each p In pts(n, k)
                        ' Example: a span from node 1 to node 9 split at node 5 into two members;
                        ' points at node 1 go to position 0, at node 9 to 2, and both node-5
                        ' points and both centres (node 0) compete for position 1.
                        Dim j As Integer = If(p.node <> 0 AndAlso p.node = sN, 0, If(p.node <> 0 AndAlso p.node = eN, 2, 1))
                        ' Keeps the point with the largest ratio per position; for an RC member
                        ' every r is 0, so the first point found is kept.
                        If Not found(j) OrElse p.r > c(j).r Then c(j) = p : found(j) = True
                    Next
                Next
                ' The labelled member now carries the span values; the other members of the group
                ' keep their own ratios from the first pass.
                For j = 0 To 2
                    infoMemb(m).ratio(k, j) = c(j).r
                Next
                ' Ratios are written only for steel (F > 0).
                body &= caseElement(k, c, sc.F > 0)
            Next
            Dim rec As String = frmSubMemb.xmlElement("Name", membName(m, sc) & " : " & placeText(f, a, iz, sN, eN))
            rec &= frmSubMemb.xmlElement("部材", sc.text, frmSubMemb.xmlProp("ID", sc.kind.ToString()))
            ' Beams (type 0) go to file 0, columns to file 1 and types 6 and 7 to file 3; an RC
            ' beam moves to file 5 below, and other non-steel members stay in their file without a
            ' 鋼材 element.
            Dim file As Integer = If(t = 1, 1, If(t = 0, 0, 3))
            If sc.F > 0 Then
                rec &= frmSubMemb.xmlElement("鋼材", sc.grade, frmSubMemb.xmlProp("F", sc.F.ToString()))
            ElseIf t = 0 Then
                file = 5
                ' Fc and かぶり come from dati(22) and dati(23) of the beam list entry.
                rec &= frmSubMemb.xmlElement("Fc", listBeam(infoMemb(m).dati(8)).dati(22).ToString())
                rec &= frmSubMemb.xmlElement("かぶり", listBeam(infoMemb(m).dati(8)).dati(23).ToString())
            End If
            ' L is in cm, so 0.01 gives m; the same span length is written as both buckling
            ' lengths of a column and as lb of the others.
            rec &= frmSubMemb.xmlElement("L", (0.01 * L).ToString("0.00"))
            If t = 1 Then
                rec &= frmSubMemb.xmlElement("lkx", (0.01 * L).ToString("0.00")) & frmSubMemb.xmlElement("lky", (0.01 * L).ToString("0.00"))
            Else
                rec &= frmSubMemb.xmlElement("lb", (0.01 * L).ToString("0.00"))
            End If
            ' Placed after the span ratios are set, so the warning in addRecord sees the values
            ' just written.
            addRecord(file, m, rec & body)
        Next

        ' Cantilever records go straight into recs(2) and so raise no ratio warning.
        writeCantilevers()
        If failed Then Return 0

        Dim paths() As String = {pathBeam, pathColumn, pathCanti, pathTruss, pathWind, pathRCBeam}
        For k = 0 To 5
            ' A path left unset falls back to ezsteel.wr1 to wr6 in the temp folder, numbered k +
            ' 1.
            If paths(k) Is Nothing Then paths(k) = Path.Combine(Path.GetTempPath(), "ezsteel.wr" & (k + 1).ToString())
            numRecord(k) = writeFile(paths(k), rootTag(k), recs(k))
        Next
        Return 1
    End Function

    ''' <summary>
    ''' Types 0, 1, 6 and 7 are checked in bending with axial force; every other type in axial force
    ''' only.
    ''' </summary>
    Private Function isAxial(m As Integer) As Boolean
        Select Case infoMemb(m).dati(3)
            Case 0, 1, 6, 7 : Return False
            Case Else : Return True
        End Select
    End Function

    ''' <summary>
    ''' Adds a record to file k (0-based) and a warning for a member whose ratio reaches 1.
    ''' </summary>
    Private Sub addRecord(k As Integer, m As Integer, rec As String)
        ' The largest ratio over all six cases and all four positions decides the warning, so the
        ' ratios of m must be final before this call.
        recs(k).Add(rec)
        Dim rmax As Double = 0
        For c = 0 To 5
            For j = 0 To 3
                rmax = Math.Max(rmax, infoMemb(m).ratio(c, j))
            Next
        Next
        ' Level-2 message carrying level, frame and axis of the member.
        If rmax >= 1.0 Then
            numInfo += 1
            initInfoList(numInfo, membName(m, sectOf(m)) & " の断面検定比が 1 を超えています ( " & rmax.ToString("0.00") & " )", 2,
                         infoMemb(m).dati(2), infoMemb(m).dati(0), infoMemb(m).dati(1))
        End If
    End Sub

    ''' <summary>
    ''' Design forces of case k: 常時 for k = 0, 常時 + case k otherwise, with the seismic increase
    ''' factor on cases 2 and 3 and, in 多雪区域, 0.7 snow added to 常時 and 0.35 snow to the
    ''' seismic cases.
    ''' </summary>
    Private Function designForce(m As Integer, k As Integer) As Double()
        ' Slots of resf as read here: 0 and 1 end moments at i and j, 2 the centre moment, 3 and 4
        ' end shears, 5 and 6 end axial forces.
        Dim d(6) As Double
        Dim snow As Double = 0
        ' shape.dati(4) = 2 is taken as 多雪区域; snow is only added where the snow case was
        ' calculated.
        If shape.dati(4) = 2 AndAlso infoMemb(m).resi(1) > 0 Then
            If k = 0 Then snow = 0.7
            If k = 2 Or k = 3 Then snow = 0.35
        End If
        ' Example in 多雪区域: case 2 gives 常時 + 0.35 × snow + fac × seismic, case 0 gives 常時 + 0.7 ×
        ' snow, and case 1 adds snow once, through resf(1), with factor 1.
        Dim fac As Double = If(k = 2 Or k = 3, seismicFactor(m), 1.0)
        For s = 0 To 6
            ' Without a 常時 result the sum starts from 0.
            If infoMemb(m).resi(0) > 0 Then d(s) = infoMemb(m).resf(0, s)
            d(s) += snow * infoMemb(m).resf(1, s)
            If k > 0 Then d(s) += fac * infoMemb(m).resf(k, s)
        Next
        Return d
    End Function

    ''' <summary>
    ''' 応力割増率 (1 + 0.7β) of TCalcStr. A column takes its own story; a beam the larger of the
    ''' stories below and above its level.
    ''' </summary>
    Private Function seismicFactor(m As Integer) As Double
        Dim fac As Double = 1.0
        ' dir 0 or 1 picks resf(32) or resf(36) of listResult; any other direction leaves the
        ' factor at 1.
        Dim dir As Integer = infoMemb(m).dir
        If listResult Is Nothing Or dir < 0 Or dir > 1 Then Return fac
        Dim iz As Integer = infoMemb(m).dati(2)
        ' A column (type 1) looks only at story iz, a beam at stories iz - 1 and iz; stories
        ' outside 0 to znum2 - 2 or without results are skipped, and the factor never drops below
        ' 1.
        Dim s1 As Integer = If(infoMemb(m).dati(3) = 1, iz, iz - 1)
        For s = s1 To iz
            If s >= 0 AndAlso s <= shape.znum2 - 2 AndAlso s <= UBound(listResult) AndAlso listResult(s).resf IsNot Nothing Then
                fac = Math.Max(fac, listResult(s).resf(32 + 4 * dir))
            End If
        Next
        Return fac
    End Function

    Private Function lenOf(n1 As Integer, n2 As Integer) As Double      'cm
        ' Node coordinates dati(3) and dati(4) are in mm, so 0.1 gives cm; e.g. dx = 3000, dy =
        ' 4000 gives 500 cm. Only these two coordinates enter the length.
        Dim dx As Double = infoNode(n2).dati(3) - infoNode(n1).dati(3)
        Dim dy As Double = infoNode(n2).dati(4) - infoNode(n1).dati(4)
        Return 0.1 * Math.Sqrt(dx * dx + dy * dy)
    End Function

    ''' <summary>
    ''' The three check points of member m in case k (end i, centre, end j) with their ratios.
    ''' Beams, columns and chords: bending with axial force. Other members: axial force only.
    ''' </summary>
    Private Function checkMemb(m As Integer, k As Integer) As Pt()
        Dim d() As Double = designForce(m, k)
        Dim p(2) As Pt
        ' End forces turned into the drawing and beam conventions: M at i is negated, Q and N at i
        ' are kept.
        p(0).node = infoMemb(m).dati(4) : p(0).M = -d(0) : p(0).Q = d(3) : p(0).N = d(5)
        ' resf 4 and 6 are end forces on the member at j: shear and axial force change sign there.
        p(1).M = -d(2) : p(1).Q = 0.5 * (d(3) - d(4)) : p(1).N = 0.5 * (d(5) - d(6))
        p(2).node = infoMemb(m).dati(5) : p(2).M = d(1) : p(2).Q = -d(4) : p(2).N = -d(6)
        Dim sc As Sect = sectOf(m)
        ' An RC member or an earlier failure returns the points with r = 0; their forces still go
        ' into the record.
        If failed OrElse sc.F <= 0 Then Return p
        Dim fl As Double = If(k = 0, 1.0, 1.5)
        ' Example: F = 235 gives ft = 156.7 long-term and 235 short-term.
        Dim ft As Double = sc.F / 1.5 * fl
        Dim L As Double = lenOf(infoMemb(m).dati(4), infoMemb(m).dati(5))
        If isAxial(m) Then
            For j = 0 To 2
                ' With N in kN and A in cm2, 10 × N / A gives N/mm2.
                Dim sig As Double = 10.0 * p(j).N / sc.A
                If sig < 0 Then
                    p(j).r = -sig / ft
                ElseIf infoMemb(m).dati(3) > 3 OrElse shape.dati(18) <> 0 Then
                    If sc.i <= 0 Then
                        sectError(m, sc)
                        Return p
                    End If
                    ' Buckling length is the member's own length with the least radius i.
                    p(j).r = sig / (allowComp(sc.F, L / sc.i) * fl)
                End If
            Next
            Return p
        End If
        ' A column buckles over its whole cell height.
        If infoMemb(m).dati(3) = 1 Then
            Dim fr As OneInfoFrame = infoFrame(infoMemb(m).dati(0))
            Dim n1 As Integer = fr.dati(infoMemb(m).dati(1), infoMemb(m).dati(2), 0)
            Dim n2 As Integer = fr.dati(infoMemb(m).dati(1), infoMemb(m).dati(2), 9)
            ' L stays the member length if either cell node is missing or both are the same.
            If n1 > 0 And n2 > 0 And n1 <> n2 Then L = lenOf(n1, n2)
        End If
        ' C from the end moments: M2/M1 > 0 for double curvature; 1 when the centre governs.
        Dim C As Double = 1.0
        Dim m1 As Double = p(0).M, m2 As Double = p(2).M
        ' m1 becomes the end moment of larger magnitude and m2 the other.
        If Math.Abs(m2) > Math.Abs(m1) Then m1 = p(2).M : m2 = p(0).M
        If Math.Abs(m1) > 0.000001 AndAlso Math.Abs(p(1).M) <= Math.Abs(m1) Then
            ' Example: end moments 100 and -50 as drawn give q = 0.5 and 1.75 + 0.525 + 0.075 =
            ' 2.35, capped at 2.3; two equal end moments give q = -1 and C = 1.
            Dim q As Double = -m2 / m1
            C = Math.Min(1.75 + 1.05 * q + 0.3 * q * q, 2.3)
        End If
        Dim fb As Double = ft
        If sc.lateral Then
            Dim lam As Double = Math.Sqrt(Math.PI ^ 2 * E_STEEL / (0.6 * sc.F))
            ' fb1 and fb2 both use lb = L; in fb2 L, H and Af are all in cm, so L·H/Af is a pure
            ' number. Example: L = 600, H = 40, Af = 26 gives L·H/Af ≈ 923 and fb2 ≈ 96.4 N/mm2.
            ' The larger governs, capped at F/1.5.
            Dim fb1 As Double = (1.0 - 0.4 * (L / sc.iT) ^ 2 / (C * lam * lam)) * sc.F / 1.5
            Dim fb2 As Double = 89000.0 / (L * sc.H / sc.Af)
            fb = Math.Min(sc.F / 1.5, Math.Max(fb1, fb2)) * fl
        End If
        ' For an H section i is the weak-axis radius, so buckling is taken about that axis
        ' whatever the bending axis.
        Dim fc As Double = allowComp(sc.F, L / sc.i) * fl
        For j = 0 To 2
            ' With M in kN·m and Z in cm3, 1000 × M / Z gives N/mm2.
            Dim sb As Double = 1000.0 * Math.Abs(p(j).M) / sc.Z
            Dim sn As Double = 10.0 * p(j).N / sc.A
            If sn >= 0 Then
                p(j).r = sn / fc + sb / fb
            Else
                ' In tension the tension side (sb + |sn|) is checked against ft and the
                ' compression side (sb - |sn|) against fb. Example: sb = 100, sn = -20, ft =
                ' 156.7, fb = 140 gives max(0.766, 0.571) = 0.766.
                p(j).r = Math.Max((sb - sn) / ft, (sb + sn) / fb)
            End If
        Next
        Return p
    End Function

    ''' <summary>Long-term fc for slenderness lam.</summary>
    Private Function allowComp(F As Double, lam As Double) As Double
        ' Both branches give about 0.277F at λ = Λ, so the curve is continuous there, and λ = 0
        ' gives F/1.5.
        Dim lim As Double = Math.Sqrt(Math.PI ^ 2 * E_STEEL / (0.6 * F))
        Dim q As Double = (lam / lim) ^ 2
        ' Example: F = 235, λ = 60: q ≈ 0.251 and fc ≈ 211.4 / 1.667 ≈ 126.8 N/mm2.
        If lam <= lim Then Return (1.0 - 0.4 * q) * F / (1.5 + 2.0 / 3.0 * q)
        Return 0.277 * F / q
    End Function

    ''' <summary>
    ''' Section of member m. Dimensions (mm) come from shape() or, when it is empty, from the numbers
    ''' of the section text; A and I from datf() where given.
    ''' </summary>
    Private Function sectOf(m As Integer) As Sect
        Dim sc As New Sect
        ' dati(8) indexes the member list of the type; dati(9) not 0 means bending about the weak
        ' axis.
        Dim id As Integer = infoMemb(m).dati(8)
        Dim weak As Boolean = infoMemb(m).dati(9) <> 0
        Select Case infoMemb(m).dati(3)
            Case 0, 6, 7
                Dim b As OneBeam = listBeam(id)
                sc.kind = b.dati(0)
                ' Non-steel kinds and members flagged in dati(10) return with only the text: F = 0
                ' leaves them unchecked, and the early return skips the section test at the end.
                If b.dati(0) >= 2 Or infoMemb(m).dati(10) = 1 Then
                    sc.text = b.section
                    Return sc
                End If
                sc.text = "H-" & b.section
                ' setH fills A, Z and i and returns the governing thickness, which picks the F
                ' value of the grade.
                Dim t As Double = setH(sc, dims(b.shape, b.section), b.datf(0), b.datf(1), b.datf(2), weak)
                sc.F = beamF(b.dati(15), t)
                sc.grade = If(b.dati(15) = 1, "490N級", "400N級")
            Case 1
                Dim c As OneColumn = listColumn(id)
                Dim dm() As Double = dims(c.shape, c.section)
                Dim t As Double
                sc.kind = c.dati(0)
                Select Case c.dati(0)
                    Case 2
                        sc.text = "角形鋼管 " & c.section
                        t = setTube(sc, dm, c.datf(0), c.datf(1), c.datf(2), weak, False)
                    Case 3
                        sc.text = "円形鋼管 " & c.section
                        t = setTube(sc, dm, c.datf(0), c.datf(1), c.datf(2), weak, True)
                    Case Else
                        sc.text = "H-" & c.section
                        t = setH(sc, dm, c.datf(0), c.datf(1), c.datf(2), weak)
                End Select
                ' The grade index is clamped to 0..4; for 400N級 and 490N級 F also depends on the
                ' thickness, the tube grades keep the fixed value.
                Dim g As Integer = Math.Max(0, Math.Min(4, c.dati(1)))
                sc.grade = {"400N級", "490N級", "BCR295", "BCP235", "BCP325"}(g)
                sc.F = {235.0, 325.0, 295.0, 235.0, 325.0}(g)
                If g < 2 Then sc.F = beamF(g, t)
            Case 2, 3
                ' Braces carry their area directly; i is only estimated from the section text.
                Dim br As OneBrace = listBrace(id)
                sc.kind = br.mat
                sc.text = br.section
                sc.A = br.area1
                sc.i = radiusOf(br.section)
                Select Case br.mat
                    Case 0 : sc.F = 235.0 : sc.grade = "400N級"
                    Case 1 : sc.F = 325.0 : sc.grade = "490N級"
                    Case Else : sc.F = br.ft : sc.grade = "直接入力"
                End Select
            Case Else
                Dim b As OneBeam = listBeam(id)
                ' Type 9 takes the third section and datf(10), every other axial type the second
                ' section and datf(8); with thickness 0 beamF gives the higher F.
                sc.text = If(infoMemb(m).dati(3) = 9, b.section3, b.section2)
                sc.A = If(infoMemb(m).dati(3) = 9, b.datf(10), b.datf(8))
                sc.i = radiusOf(sc.text)
                sc.F = beamF(b.dati(15), 0)
                sc.grade = If(b.dati(15) = 1, "490N級", "400N級")
        End Select
        ' Axial members need only A; bending members also need Z and i. A failure sets failed but
        ' the section is still returned, so callers must test failed.
        If sc.A <= 0 Or (Not isAxial(m) And (sc.Z <= 0 Or sc.i <= 0)) Then sectError(m, sc)
        Return sc
    End Function

    Private Sub sectError(m As Integer, sc As Sect)
        ' Only the first unreadable section is reported, as a level-3 message.
        If failed Then Exit Sub
        failed = True
        numInfo += 1
        initInfoList(numInfo, membName(m, sc) & " の断面寸法が読み取れません ( " & sc.text & " )", 3,
                     infoMemb(m).dati(2), infoMemb(m).dati(0), infoMemb(m).dati(1))
    End Sub

    Private Function beamF(grade As Integer, t As Double) As Double
        ' t is in cm, so above 4.0 means thicker than 40 mm: 490N級 drops from 325 to 295, 400N級
        ' from 235 to 215.
        If grade = 1 Then Return If(t > 4.0, 295.0, 325.0)
        Return If(t > 4.0, 215.0, 235.0)
    End Function

    Private Function dims(shp() As Double, section As String) As Double()
        If shp IsNot Nothing AndAlso shp(0) > 0 Then Return shp
        Dim d(4) As Double
        Dim n As Integer = 0
        ' Example: "400x200x8x13" gives 400, 200, 8, 13 and 0 for the fillet; at most five numbers
        ' are read and the rest stay 0.
        For Each mt As Match In Regex.Matches(If(section, ""), "[0-9]+(\.[0-9]+)?")
            If n > 4 Then Exit For
            d(n) = Val(mt.Value)
            n += 1
        Next
        Return d
    End Function

    ''' <summary>H section H x B x tw x tf (x r), mm. Returns the thickness for F, cm.</summary>
    Private Function setH(ByRef sc As Sect, d() As Double, a0 As Double, i1 As Double, i2 As Double, weak As Boolean) As Double
        ' Inputs in mm, converted to cm; r is the fillet radius and may be 0.
        Dim H As Double = 0.1 * d(0), B As Double = 0.1 * d(1), tw As Double = 0.1 * d(2), tf As Double = 0.1 * d(3), r As Double = 0.1 * d(4)
        ' A missing dimension returns 0 with A, Z and i left at 0, which sectOf or
        ' writeCantilevers then reports.
        If H <= 0 Or B <= 0 Or tw <= 0 Or tf <= 0 Then Return 0
        Dim hw As Double = H - 2 * tf
        ' A given area (a0) or inertia (i1, i2) wins over the computed one; (4 - π)r² is the area
        ' of the four fillets.
        sc.A = If(a0 > 0, a0, 2 * B * tf + hw * tw + (4 - Math.PI) * r * r)
        Dim ix As Double = If(i1 > 0, i1, (B * H ^ 3 - (B - tw) * hw ^ 3) / 12 + 4 * (1 - Math.PI / 4) * r * r * (H / 2 - tf - 0.2234 * r) ^ 2)
        Dim iy As Double = If(i2 > 0, i2, (2 * tf * B ^ 3 + hw * tw ^ 3) / 12)
        ' Weak-axis bending uses iy over half the width and switches lateral buckling off.
        sc.Z = If(weak, 2 * iy / B, 2 * ix / H)
        sc.lateral = Not weak
        sc.i = Math.Sqrt(iy / sc.A)
        ' iT is the radius of gyration of one flange plus one sixth of the web about the web axis,
        ' used as lb/iT in fb1.
        sc.iT = Math.Sqrt((tf * B ^ 3 / 12 + hw * tw ^ 3 / 72) / (B * tf + hw * tw / 6))
        sc.H = H
        sc.Af = B * tf
        ' The thicker plate decides the F reduction in beamF.
        Return Math.Max(tw, tf)
    End Function

    ''' <summary>角形鋼管 D x B x t (or D x t), 円形鋼管 D x t, mm. Returns t, cm.</summary>
    Private Function setTube(ByRef sc As Sect, dm() As Double, a0 As Double, i1 As Double, i2 As Double, weak As Boolean, round As Boolean) As Double
        Dim D As Double = 0.1 * dm(0), B As Double = 0.1 * dm(1), t As Double = 0.1 * dm(2)
        ' With two numbers (D x t) or a round tube the second number becomes t and B = D. Example:
        ' round 165.2 x 5 gives D = B = 16.52 cm and t = 0.5 cm.
        If round Or t <= 0 Then t = B : B = D
        If D <= 0 Or t <= 0 Then Return 0
        Dim ix, iy As Double
        If round Then
            sc.A = Math.PI * (D * D - (D - 2 * t) ^ 2) / 4
            ix = Math.PI * (D ^ 4 - (D - 2 * t) ^ 4) / 64
            iy = ix
        Else
            sc.A = D * B - (D - 2 * t) * (B - 2 * t)
            ix = (B * D ^ 3 - (B - 2 * t) * (D - 2 * t) ^ 3) / 12
            iy = (D * B ^ 3 - (D - 2 * t) * (B - 2 * t) ^ 3) / 12
        End If
        If a0 > 0 Then sc.A = a0
        If i1 > 0 Then ix = i1
        If i2 > 0 Then iy = i2
        sc.Z = If(weak, 2 * iy / B, 2 * ix / D)
        ' The least of ix and iy gives i, so buckling is checked about the weaker axis.
        sc.i = Math.Sqrt(Math.Min(ix, iy) / sc.A)
        Return t
    End Function

    ''' <summary>
    ''' Estimated least radius of gyration, cm, of a member stored by its area only: 0.2 times its
    ''' smallest outer dimension, i.e. the smallest number of the section text after any "-" that
    ''' is larger than its last number (the thickness); a single number is a bar diameter.
    ''' </summary>
    Private Function radiusOf(section As String) As Double
        Dim s As String = If(section, "")
        ' Only the part after the last "-" is read.
        If s.Contains("-") Then s = s.Substring(s.LastIndexOf("-"c) + 1)
        Dim v As New List(Of Double)
        For Each mt As Match In Regex.Matches(s, "[0-9]+(\.[0-9]+)?")
            v.Add(Val(mt.Value))
        Next
        If v.Count = 0 Then Return 0
        Dim b As Double = 0
        For Each x In v
            ' Example: "L-65x65x6" gives 65, 65, 6; the smallest number above 6 is 65, so the
            ' result is 1.3 cm.
            If x > v(v.Count - 1) AndAlso (b = 0 Or x < b) Then b = x
        Next
        ' With no number above the last one, as with a single number, the smallest is taken; "M16"
        ' gives 0.32 cm.
        If b = 0 Then b = v.Min()
        Return 0.02 * b
    End Function

    Private Function membName(m As Integer, sc As Sect) As String
        Dim id As Integer = infoMemb(m).dati(8)
        Select Case infoMemb(m).dati(3)
            Case 1 : Return listColumn(id).name
            Case 2, 3 : Return listBrace(id).name
            Case 0, 6, 7 : Return listBeam(id).name
            ' Math.Min keeps the index inside axialName for types above 9.
            Case Else : Return listBeam(id).name & " " & axialName(Math.Min(9, infoMemb(m).dati(3)))
        End Select
    End Function

    ''' <summary>Place in frmSubMemb's style, e.g. "A通/2階/1-2軸".</summary>
    Private Function placeText(f As Integer, a As Integer, iz As Integer, Optional n1 As Integer = 0, Optional n2 As Integer = 0) As String
        ' Frames below ynum lie on the lines named by yname and span the x axes; the others the
        ' reverse.
        Dim axes() As String = If(f < shape.ynum, shape.xname, shape.yname)
        Dim s As String = If(f < shape.ynum, shape.yname(f), shape.xname(f - shape.ynum)) & "通/" & shape.zname2(iz) & "階/" & axes(a)
        ' The second axis is added only when both end nodes are given and lie on different axes
        ' (dati(1)).
        If n1 > 0 And n2 > 0 AndAlso infoNode(n2).dati(1) <> infoNode(n1).dati(1) Then s &= "-" & axes(infoNode(n2).dati(1))
        Return s & "軸"
    End Function

    Private Function caseElement(k As Integer, c() As Pt, withRatio As Boolean) As String
        Dim s As String = frmSubMemb.xmlOpenTag("応力", frmSubMemb.xmlProp("Num", k.ToString()) & frmSubMemb.xmlProp("Name", caseName(k)))
        ' Case 0 is long-term (ID 0), every other case short-term (ID 1).
        s &= frmSubMemb.xmlElement("荷重種別", If(k = 0, "長期", "短期"), frmSubMemb.xmlProp("ID", If(k = 0, "0", "1")))
        ' Moments come from all three positions, shear from the two ends and N from position 0
        ' only.
        s &= frmSubMemb.xmlElement("Mi", c(0).M.ToString("0.0"), "", 1) & frmSubMemb.xmlElement("Mc", c(1).M.ToString("0.0"), "", 1) & frmSubMemb.xmlElement("Mj", c(2).M.ToString("0.0"), "", 1)
        s &= frmSubMemb.xmlElement("Qi", c(0).Q.ToString("0.0"), "", 1) & frmSubMemb.xmlElement("Qj", c(2).Q.ToString("0.0"), "", 1)
        s &= frmSubMemb.xmlElement("N", c(0).N.ToString("0.0"), "", 1)
        If withRatio Then
            For j = 0 To 2
                s &= frmSubMemb.xmlElement("検定比", c(j).r.ToString("0.00"), frmSubMemb.xmlProp("Pos", j.ToString()))
            Next
        End If
        Return s & frmSubMemb.xmlCloseTag("応力")
    End Function

    Private Function axialRecord(m As Integer, sc As Sect, pts(,)() As Pt) As String
        Dim s As String = frmSubMemb.xmlElement("Name", membName(m, sc) & " : " & placeText(infoMemb(m).dati(0), infoMemb(m).dati(1), infoMemb(m).dati(2)))
        s &= frmSubMemb.xmlElement("部材", sc.text, frmSubMemb.xmlProp("ID", sc.kind.ToString()))
        s &= frmSubMemb.xmlElement("鋼材", sc.grade, frmSubMemb.xmlProp("F", sc.F.ToString()))
        s &= frmSubMemb.xmlElement("A", sc.A.ToString("0.00"))
        s &= frmSubMemb.xmlElement("L", (0.01 * lenOf(infoMemb(m).dati(4), infoMemb(m).dati(5))).ToString("0.00"))
        For k = 0 To 5
            If pts(m, k) Is Nothing Then Continue For
            ' The end with the larger ratio supplies N; on a tie end i is used.
            Dim p As Pt = If(pts(m, k)(2).r > pts(m, k)(0).r, pts(m, k)(2), pts(m, k)(0))
            s &= frmSubMemb.xmlOpenTag("応力", frmSubMemb.xmlProp("Num", k.ToString()) & frmSubMemb.xmlProp("Name", caseName(k)))
            s &= frmSubMemb.xmlElement("荷重種別", If(k = 0, "長期", "短期"), frmSubMemb.xmlProp("ID", If(k = 0, "0", "1")))
            s &= frmSubMemb.xmlElement("N", p.N.ToString("0.0"), "", 1)
            ' The ratio written is ratio(k, 3), the larger of the two ends as set in doCalc.
            s &= frmSubMemb.xmlElement("検定比", infoMemb(m).ratio(k, 3).ToString("0.00"), frmSubMemb.xmlProp("Pos", "3"))
            s &= frmSubMemb.xmlCloseTag("応力")
        Next
        Return s
    End Function

    ''' <summary>
    ''' 片持梁 (file 3): not analysis members. Their root moment and shear are in infoFloor for
    ''' 常時 and 積雪; the root is checked in bending with lb = the length and C = 1.
    ''' </summary>
    Private Sub writeCantilevers()
        ' Loops over frames, levels from 1 and axes; slots 10 and 11 of infoFrame hold the beam id
        ' of the left and right cantilever.
        If infoFrame Is Nothing Or infoFloor Is Nothing Then Exit Sub
        For f = 0 To Math.Min(UBound(infoFrame), shape.xnum + shape.ynum - 1)
            Dim amax As Integer = If(f < shape.ynum, shape.xnum - 1, shape.ynum - 1)
            For iz = 1 To Math.Min(shape.znum2 - 1, UBound(infoFloor))
                For a = 0 To amax
                    For side = 0 To 1
                        Dim id As Integer = infoFrame(f).dati(a, iz, 10 + side)
                        If id <= 0 Then Continue For
                        Dim b As OneBeam = listBeam(id)
                        Dim sc As New Sect
                        ' Kinds 0 and 1 are steel; kind 1 is passed to setH as weak-axis bending,
                        ' which also switches off lateral buckling.
                        Dim steel As Boolean = b.dati(0) < 2
                        sc.text = If(steel, "H-", "") & b.section
                        sc.kind = b.dati(0)
                        If steel Then
                            sc.F = beamF(b.dati(15), setH(sc, dims(b.shape, b.section), b.datf(0), b.datf(1), b.datf(2), b.dati(0) = 1))
                            ' An unreadable steel cantilever stops the whole pass; doCalc sees
                            ' failed and returns 0.
                            If sc.Z <= 0 Then
                                failed = True
                                numInfo += 1
                                initInfoList(numInfo, b.name & " の断面寸法が読み取れません ( " & sc.text & " )", 3, iz, f, a)
                                Exit Sub
                            End If
                        End If
                        ' Length dati(10) in mm, converted to cm; it also serves as lb.
                        Dim L As Double = 0.1 * b.dati(10)
                        ' infoFloor slots slot to slot + 3 are read as 常時 moment, snow moment, 常時
                        ' shear and snow shear at the root: base 1 for frames below ynum, 9
                        ' otherwise, plus 4 for the right side.
                        Dim slot As Integer = If(f < shape.ynum, 1, 9) + 4 * side
                        ' x and y are the grid indexes of the cell in infoFloor, swapped between
                        ' the two frame directions.
                        Dim x As Integer = If(f < shape.ynum, a, f - shape.ynum), y As Integer = If(f < shape.ynum, f, a)
                        Dim rec As String = frmSubMemb.xmlElement("Name", b.name & " : " & placeText(f, a, iz) & If(side = 0, "/左", "/右"))
                        rec &= frmSubMemb.xmlElement("部材", sc.text, frmSubMemb.xmlProp("ID", sc.kind.ToString()))
                        If steel Then rec &= frmSubMemb.xmlElement("鋼材", If(b.dati(15) = 1, "490N級", "400N級"), frmSubMemb.xmlProp("F", sc.F.ToString()))
                        rec &= frmSubMemb.xmlElement("L", (0.01 * L).ToString("0.00")) & frmSubMemb.xmlElement("lb", (0.01 * L).ToString("0.00"))
                        ' Case 1 (積雪時) is written only when shape.resi(7) is not 0.
                        For k = 0 To If(shape.resi(7) <> 0, 1, 0)
                            Dim md As Double = infoFloor(iz).datf(x, y, slot), ms As Double = infoFloor(iz).datf(x, y, slot + 1)
                            Dim qd As Double = infoFloor(iz).datf(x, y, slot + 2), qs As Double = infoFloor(iz).datf(x, y, slot + 3)
                            ' Snow factor: 1 for case 1, 0.7 for 常時 in 多雪区域, else 0.
                            Dim fs As Double = If(k = 1, 1.0, If(shape.dati(4) = 2, 0.7, 0.0))
                            Dim c(2) As Pt
                            c(0).M = md + fs * ms
                            c(0).Q = qd + fs * qs
                            If steel Then
                                Dim lam As Double = Math.Sqrt(Math.PI ^ 2 * E_STEEL / (0.6 * sc.F))
                                Dim fb As Double = sc.F / 1.5
                                ' Same fb as checkMemb with C = 1: the larger of fb1 and fb2,
                                ' capped at F/1.5.
                                If sc.lateral Then fb = Math.Min(fb, Math.Max((1.0 - 0.4 * (L / sc.iT) ^ 2 / (lam * lam)) * fb, 89000.0 / (L * sc.H / sc.Af)))
                                ' Only the root (position 0) gets forces and a ratio; positions 1
                                ' and 2 stay 0 in the record.
                                c(0).r = 1000.0 * Math.Abs(c(0).M) / sc.Z / (fb * If(k = 0, 1.0, 1.5))
                            End If
                            rec &= caseElement(k, c, steel)
                        Next
                        ' A cantilever has no infoMemb entry, so its ratio raises no warning.
                        recs(2).Add(rec)
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes one work file as frmSubMemb writes its exports and returns the number of records.
    ''' 耐風梁 (file 5) has no member source, so it is written empty.
    ''' </summary>
    Private Function writeFile(aPath As String, xmlTag As String, list As List(Of String)) As Integer
        ' Any earlier file is deleted first, so no bytes of a longer old file remain.
        If File.Exists(aPath) Then File.Delete(aPath)
        Dim streamWrite As FileStream = File.OpenWrite(aPath)
        Dim streamW As New StreamWriter(streamWrite, System.Text.Encoding.UTF8)
        streamW.WriteLine("<?xml version='1.0' encoding='UTF-8'?>")
        streamW.WriteLine(frmSubMemb.xmlOpenTag(xmlTag))
        For Each rec In list
            streamW.WriteLine(frmSubMemb.xmlOpenTag(tagRecord))
            streamW.WriteLine(rec)
            streamW.WriteLine(frmSubMemb.xmlCloseTag(tagRecord))
        Next
        ' A non-empty list ends with one extra empty Record element, which the returned count
        ' leaves out.
        If list.Count > 0 Then
            streamW.WriteLine(frmSubMemb.xmlOpenTag(tagRecord))
            streamW.WriteLine(frmSubMemb.xmlCloseTag(tagRecord))
        End If
        streamW.WriteLine(frmSubMemb.xmlCloseTag(xmlTag))
        streamW.Flush()
        streamW.Close()
        streamWrite.Close()
        Return list.Count
    End Function
End Class
