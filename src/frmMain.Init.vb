' Sets up and paints the main form: setColor picks a light or dark palette, and initData and
' initControl reset the model lists and the controls that show them. initTarget fills the target
' combo with floor names in plan view or with axis names otherwise. setScale turns the grid span
' lengths in shape into pixel positions xPos, yPos and zPos at the current zoom. initDrawPlan then
' paints the grid and the members of the working plan array at those positions, so setScale must
' run before it. putPlanData copies the working plan array back into the floor record chosen by
' curFloor.
Option Strict Off
Option Explicit On 

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any mode other than 0 gets the dark palette, and the member colors set first are the same in
    ''' both modes. The chosen mode is stored in colorMode at the end.
    ''' </summary>
    Private Sub setColor(ByVal mode As Integer)
        colorBeam = Color.FromArgb(0, 148, 255)
        colorColumn = Color.FromArgb(255, 69, 0)
        colorWall = Color.FromArgb(255, 156, 81)
        colorOrange = Color.FromArgb(255, 106, 0)
        colorBlue = Color.FromArgb(0, 148, 255)
        ' These four colors only go to controls, while colorText, colorCanvas and the member
        ' colors are fields read by the drawing code, for example the label brush in initDrawPlan.
        Dim cback, cWin, cText, cHyper As Color
        If mode = 0 Then
            cback = SystemColors.Control
            cWin = SystemColors.Window
            cText = SystemColors.ControlText
            colorText = Color.Black
            colorCanvas = Color.White
            cHyper = Color.FromArgb(0, 0, 128)
            colorArea = Color.FromArgb(255, 240, 214)
            colorSubBeam = Color.FromArgb(128, 128, 128)
            colorSup = Color.FromArgb(107, 142, 35)
            colorNode = Color.FromArgb(163, 114, 255)
        Else
            cback = Color.FromArgb(56, 56, 56)
            cWin = Color.FromArgb(64, 64, 64)
            cText = Color.White
            colorText = cText
            ' In dark mode the canvas takes the same gray as the window background of the lists
            ' and combos.
            colorCanvas = cWin
            cHyper = Color.FromArgb(102, 158, 255)
            colorArea = Color.FromArgb(124, 109, 114)
            colorSubBeam = Color.FromArgb(211, 211, 211)
            colorSup = Color.FromArgb(154, 205, 50)
            colorNode = Color.FromArgb(255, 218, 185)
        End If

        BackColor = cback
        Me.ForeColor = cText
        TabPage1.BackColor = cback
        TabPage2.BackColor = cback
        TabPage3.BackColor = cback
        TabPage4.BackColor = cback
        TabPage5.BackColor = cback
        TabPage6.BackColor = cback
        picCanvas.BackColor = colorCanvas
        pnlScroll.BackColor = colorCanvas

        ' A new renderer object is assigned on every call, so switching modes repeatedly replaces
        ' it each time.
        ToolStrip1.Renderer = New CustomRenderer()
        ToolStrip1.BackColor = cback
        ToolStrip1.ForeColor = cText
        MenuStrip1.BackColor = cback
        MenuStrip1.ForeColor = cText
        StatusStrip1.BackColor = cback
        StatusStrip1.ForeColor = cText
        Dim p As ToolStripMenuItem
        Dim i, j As Integer
        ' Only the direct drop-down items of each top-level menu are recolored here, and each top
        ' item is treated as a ToolStripMenuItem. The mnuRecent items get their colors separately
        ' below.
        For i = 0 To MenuStrip1.Items.Count - 1
            p = MenuStrip1.Items(i)
            For j = 0 To p.DropDownItems.Count - 1
                p.DropDownItems(j).BackColor = cback
                p.DropDownItems(j).ForeColor = cText
            Next
        Next
        mnuRecent0.BackColor = cback
        mnuRecent0.ForeColor = cText
        mnuRecent1.BackColor = cback
        mnuRecent1.ForeColor = cText
        mnuRecent2.BackColor = cback
        mnuRecent2.ForeColor = cText
        mnuRecent3.BackColor = cback
        mnuRecent3.ForeColor = cText
        mnuRecent4.BackColor = cback
        mnuRecent4.ForeColor = cText

        Dim element As Control
        ' Combo boxes use flat style in dark mode and standard style in light mode. Each control
        ' from the helper is cast to ComboBox before its colors are set.
        For Each element In allComboBox(Me)
            CType(element, ComboBox).FlatStyle = If(mode = 0, FlatStyle.Standard, FlatStyle.Flat)
            CType(element, ComboBox).BackColor = cWin
            CType(element, ComboBox).ForeColor = cText
        Next
        Dim l As Control
        For Each l In allListView(Me)
            CType(l, ListView).BackColor = cWin
            CType(l, ListView).ForeColor = cText
        Next
        Dim linklabel As Control
        For Each linklabel In allLinkLabel(Me)
            CType(linklabel, LinkLabel).LinkColor = cHyper
        Next
        Dim bx As Control
        For Each bx In allListBox(Me)
            CType(bx, ListBox).BackColor = cWin
            CType(bx, ListBox).ForeColor = cText
        Next
        colorMode = mode
    End Sub

    ''' <summary>
    ''' Each list is reset through its init routine with argument 0, while the slab, sub-beam and
    ''' brace arrays are just redimensioned to the single index 0. Floor records 0 to 6, seven in
    ''' all, are reset. Clearing curName makes setTitleBar take its no-name branch.
    ''' </summary>
    Private Sub initData()
        Dim i As Integer
        initColumnList(0)
        initBeamList(0)
        initBarList(0)
        initLoadList(0)
        ReDim listSlab(0)
        ReDim listSubBeam(0)
        initSlabSetList(0)
        ReDim listBrace(0)
        initWallList(0)
        initUserLoadList(0)

        For i = 0 To 6
            initFloorList(i)
        Next
        initPrint()
        curPath = ""
        curName = ""
    End Sub

    ''' <summary>
    ''' The list views are rebuilt from the freshly reset lists, and initTarget runs after curFloor
    ''' is set to 0. A selected index of -1 clears the load list selections, and the matching
    ''' curLoad values are also set to -1 for no selection.
    ''' </summary>
    Private Sub initControl()
        curFloor = 0
        curFrame = 0
        tabContents.SelectedIndex = 0
        initColumnLv()
        initBeamLv()
        initSlabSetLv()
        initWallLv()
        initUserLoadLv()
        initTarget()
        radResult0.Checked = True
        lstLoad1.SelectedIndex = -1
        lstLoad2.SelectedIndex = -1
        lstLoad3.SelectedIndex = -1
        lstLoad4.SelectedIndex = -1
        curLoad1 = -1
        curLoad3 = -1
        curLoad4 = -1
        lstMatItem.SelectedIndex = 0
        ' These stay disabled until setResultStatus enables them according to calcDone.
        radResult1.Enabled = False
        radResult2.Enabled = False
        radResult3.Enabled = False
        radResult4.Enabled = False
        radResult5.Enabled = False
        lnkShowMat.Enabled = False
        lnkPrintMat.Enabled = False
        lstMatItem.Enabled = False
        lnkSubMemb.Enabled = False
    End Sub

    ''' <summary>
    ''' The view always begins with a fixed row using image 0, even when sumColumnList reports no
    ''' columns. Data rows follow in the order given by sortColumnName. A name that resolves to an
    ''' index of 0 or below is skipped, so entry 0 of listColumn never gets a row. For example,
    ''' sorted names resolving to 3 and 1 add listColumn(3) and then listColumn(1) after the fixed
    ''' row.
    ''' </summary>
    Private Sub initColumnLv()
        Dim i, j As Integer
        lvColumn.Items.Clear()
        Dim cur(1) As String
        cur(0) = "柱なし" : cur(1) = "( 削除用 )"
        lvColumn.Items.Add(New ListViewItem(cur, 0))
        If (sumColumnList() <= 0) Then Exit Sub
        Dim sortName() As String = sortColumnName()
        For i = 0 To sortName.Length - 1
            j = findColumnName(sortName(i), 0)
            If (j <= 0) Then Continue For
            cur(0) = listColumn(j).name : cur(1) = listColumn(j).section
            lvColumn.Items.Add(New ListViewItem(cur, listColumn(j).imgIndex))
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as initColumnLv over listBeam, with the section in the second
    ''' column.
    ''' </summary>
    Private Sub initBeamLv()
        Dim i, j As Integer
        lvBeam.Items.Clear()
        Dim cur(1) As String
        cur(0) = "梁なし" : cur(1) = "( 削除用 )"
        lvBeam.Items.Add(New ListViewItem(cur, 0))
        If (sumBeamList() <= 0) Then Exit Sub
        Dim sortName() As String = sortBeamName()
        For i = 0 To sortName.Length - 1
            j = findBeamName(sortName(i), 0)
            If (j <= 0) Then Continue For
            cur(0) = listBeam(j).name : cur(1) = listBeam(j).section
            lvBeam.Items.Add(New ListViewItem(cur, listBeam(j).imgIndex))
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as initColumnLv over listSlabSet, but the second column shows the
    ''' memo instead of a section.
    ''' </summary>
    Private Sub initSlabSetLv()
        Dim i, j As Integer
        lvSlabSet.Items.Clear()
        Dim cur(1) As String
        cur(0) = "床組なし" : cur(1) = "( 削除用 )"
        lvSlabSet.Items.Add(New ListViewItem(cur, 0))
        If (sumSlabSetList() <= 0) Then Exit Sub
        Dim sortName() As String = sortSlabSetName()
        For i = 0 To sortName.Length - 1
            j = findSlabSetName(sortName(i), 0)
            If (j <= 0) Then Continue For
            cur(0) = listSlabSet(j).name : cur(1) = listSlabSet(j).memo
            lvSlabSet.Items.Add(New ListViewItem(cur, listSlabSet(j).imgIndex))
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as initColumnLv over listWall, with the memo in the second column.
    ''' </summary>
    Private Sub initWallLv()
        Dim i, j As Integer
        lvWall.Items.Clear()
        Dim cur(1) As String
        cur(0) = "壁面なし" : cur(1) = "( 削除用 )"
        lvWall.Items.Add(New ListViewItem(cur, 0))
        If (sumWallList() <= 0) Then Exit Sub
        Dim sortName() As String = sortWallName()
        For i = 0 To sortName.Length - 1
            j = findWallName(sortName(i), 0)
            If (j <= 0) Then Continue For
            cur(0) = listWall(j).name : cur(1) = listWall(j).memo
            lvWall.Items.Add(New ListViewItem(cur, listWall(j).imgIndex))
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as initColumnLv over listUserLoad, with the memo in the second
    ''' column.
    ''' </summary>
    Private Sub initUserLoadLv()
        Dim i, j As Integer
        lvUserLoad.Items.Clear()
        Dim cur(1) As String
        cur(0) = "荷重なし" : cur(1) = "( 削除用 )"
        lvUserLoad.Items.Add(New ListViewItem(cur, 0))
        If (sumUserLoadList() <= 0) Then Exit Sub
        Dim sortName() As String = sortUserLoadName()
        For i = 0 To sortName.Length - 1
            j = findUserLoadName(sortName(i), 0)
            If (j <= 0) Then Continue For
            cur(0) = listUserLoad(j).name : cur(1) = listUserLoad(j).memo
            lvUserLoad.Items.Add(New ListViewItem(cur, listUserLoad(j).imgIndex))
        Next
    End Sub

    ''' <summary>
    ''' The grid counts as empty if any axis has a count of zero or a zero first span length. Only
    ''' index 0 of each length array is checked. setScale, initTarget and initDrawPlan use it as a
    ''' guard.
    ''' </summary>
    Private Function isEmpty() As Boolean
        If (shape.xnum = 0 Or shape.ynum = 0 Or shape.znum = 0) Then
            isEmpty = True
        ElseIf (shape.xlen(0) = 0 Or shape.ylen(0) = 0 Or shape.zlen(0) = 0) Then
            isEmpty = True
        Else
            isEmpty = False
        End If
    End Function

    Private Sub initTarget()
        Dim i As Integer
        cboTarget.Items.Clear()
        ' On an empty grid the combo is left cleared, and setStatus is not called.
        If (isEmpty()) Then Exit Sub
        ' In plan view the items are the znum2 floor names. Otherwise the y axis names come first
        ' and the x axis names follow. A combo index below ynum therefore means a y axis, and a
        ' higher index means x axis number index minus ynum. For example, with ynum 3 and xnum 4
        ' there are seven items, and index 4 is xname(1).
        If (isPlanView) Then
            lblTarget.Text = "階名"
            For i = 0 To shape.znum2 - 1
                cboTarget.Items.Add(shape.zname2(i))
            Next i
        Else
            lblTarget.Text = "軸名"
            For i = 0 To shape.ynum - 1
                cboTarget.Items.Add(shape.yname(i))
            Next i
            For i = 0 To shape.xnum - 1
                cboTarget.Items.Add(shape.xname(i))
            Next i
            updatePlanData()
        End If
        cboTarget.SelectedIndex = 0
        setStatus()
    End Sub

    ''' <summary>
    ''' Every cell from 0 to maxSpan and every layer from 0 to numPlanView is copied, with inclusive
    ''' bounds, into the dati array of the record at curFloor.
    ''' </summary>
    Private Sub putPlanData()
        Dim i, j, k As Integer
        For i = 0 To maxSpan
            For j = 0 To maxSpan
                For k = 0 To numPlanView
                    listFloor(CInt(curFloor)).dati(i, j, k) = plan(i, j, k)
                Next
            Next
        Next
        ' setMovez runs only when curFloor equals shape.znum2, and only after the copy.
        If (curFloor = shape.znum2) Then setMovez()
    End Sub

    Private Sub setStatus()
        ' With three items and index 0 selected, the previous link is off and the next link is on.
        lnkBefore.Enabled = (cboTarget.SelectedIndex > 0)
        lnkNext.Enabled = (cboTarget.SelectedIndex < cboTarget.Items.Count - 1)
        ' zoomNum is kept between 0 and maxZoom by disabling the button that would leave that
        ' range. The menu items mirror the buttons.
        btnZoomIn.Enabled = (zoomNum < maxZoom)
        btnZoomOut.Enabled = (zoomNum > 0)
        mnuZoomIn.Enabled = btnZoomIn.Enabled
        mnuZoomOut.Enabled = btnZoomOut.Enabled
        mnuEdit.Enabled = (isPlanView)
        ' Column and wall copy are disabled on floor 0 and on floor znum2 - 1.
        If curFloor = 0 Or curFloor = shape.znum2 - 1 Then
            lnkColumnCopy.Enabled = False
            lnkWallCopy.Enabled = False
        Else
            lnkColumnCopy.Enabled = True
            lnkWallCopy.Enabled = True
        End If
        ' Beam and slab copy are disabled on floors 0 and 1.
        If curFloor < 2 Then
            lnkBeamCopy.Enabled = False
            lnkSlabCopy.Enabled = False
        Else
            lnkBeamCopy.Enabled = True
            lnkSlabCopy.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Result options unlock in stages as calcDone grows. A value above 0 enables results 1 and 2,
    ''' above 1 also enables 3 and 4, and exactly 3 enables result 5 and the material controls. The
    ''' selection is reset to result 0 first.
    ''' </summary>
    Private Sub setResultStatus()
        radResult0.Checked = True
        radResult1.Enabled = (calcDone > 0)
        radResult2.Enabled = (calcDone > 0)
        radResult3.Enabled = (calcDone > 1)
        radResult4.Enabled = (calcDone > 1)
        radResult5.Enabled = (calcDone = 3)
        lnkShowMat.Enabled = (calcDone = 3)
        lnkPrintMat.Enabled = (calcDone = 3)
        lstMatItem.Enabled = (calcDone = 3)
        lnkSubMemb.Enabled = (calcDone = 3)
        lstLoad1.Enabled = False
        lstLoad2.Enabled = False
        lstLoad3.Enabled = False
        lstLoad4.Enabled = False
        lstLoad5.Enabled = False
    End Sub

    ''' <summary>
    ''' Any positive argument adds exactly 1 to both counters, whatever its size. Zero or a negative
    ''' argument changes nothing.
    ''' </summary>
    Private Sub setChanged(Optional ByVal changed As Integer = 1)
        If changed > 0 Then
            calcChanged += 1
            saveChanged += 1
        End If
    End Sub

    Private Sub setScale()
        Dim i As Integer
        If (isEmpty()) Then Exit Sub

        Dim lenX As Integer = 0
        ' Only xnum - 1 spans exist (indexes 0 to xnum - 2), so the total runs from the first axis
        ' to the last.
        For i = 0 To shape.xnum - 2
            lenX += shape.xlen(i)
        Next
        Dim lenY As Integer = 0
        For i = 0 To shape.ynum - 2
            lenY += shape.ylen(i)
        Next
        setLenPix()
        Dim leftMgn As Integer = 100
        Dim topMgn As Integer = 100
        If (isPlanView) Then
            ' lenPix is length units per pixel, and the margin of 100 is added on both sides. At
            ' zoomNum 0, lenPix is 75, so spans of 6000 and 6000 give 12000 / 75 = 160 and a width
            ' of 360. Because each span is rounded separately, the last xPos can differ by a pixel
            ' from the rounded total.
            picCanvas.Width = leftMgn + CInt(lenX / lenPix) + topMgn
            picCanvas.Height = leftMgn + CInt(lenY / lenPix) + topMgn
            ' Plan y grows upward on screen, so yPos(0) sits at the bottom and later axes subtract
            ' their span pixels.
            xPos(0) = leftMgn : yPos(0) = CInt(lenY / lenPix) + topMgn
            For i = 1 To shape.xnum - 1
                xPos(i) = xPos(i - 1) + CInt(shape.xlen(i - 1) / lenPix)
            Next i
            For i = 1 To shape.ynum - 1
                yPos(i) = yPos(i - 1) - CInt(shape.ylen(i - 1) / lenPix)
            Next i
        Else
            Dim lenZ As Integer = 0
            For i = 0 To shape.znum - 2
                lenZ += shape.zlen(i)
            Next

            ' The canvas width fits the longer of the two plan directions, because the elevation
            ' shows either an x frame or a y frame.
            Dim maxLen As Integer = If(lenX > lenY, lenX, lenY)
            picCanvas.Width = leftMgn + CInt(maxLen / lenPix) + topMgn
            ' The height includes maxMovez on top of the summed zlen. Levels are then placed
            ' upward from the bottom using zlen2 over znum2 levels.
            picCanvas.Height = leftMgn + CInt((lenZ + maxMovez) / lenPix) + topMgn
            zPos(0) = CInt((lenZ + maxMovez) / lenPix) + topMgn
            For i = 1 To shape.znum2 - 1
                zPos(i) = zPos(i - 1) - CInt(shape.zlen2(i - 1) / lenPix)
            Next
            xPos(0) = leftMgn
            For i = 1 To shape.xnum - 1
                xPos(i) = xPos(i - 1) + CInt(shape.xlen(i - 1) / lenPix)
            Next i
            ' In elevation both x and y axes run left to right from the same margin.
            yPos(0) = leftMgn
            For i = 1 To shape.ynum - 1
                yPos(i) = yPos(i - 1) + CInt(shape.ylen(i - 1) / lenPix)
            Next i
        End If
    End Sub

    Private Sub setLenPix()
        ' Each zoom step takes 5 units off the 75 units per pixel, so the drawing grows as zoomNum
        ' rises.
        lenPix = 75 - 5 * zoomNum
    End Sub

    Private Sub setTitleBar()
        ' An empty curName gives the fixed untitled form of the title. Otherwise the file name is
        ' followed by the same fixed suffix.
        If curName = "" Then
            Me.Text = "無題 - かんたん鉄骨造"
        Else
            Me.Text = curName & " - かんたん鉄骨造"
        End If
    End Sub

    ''' <summary>
    ''' Later layers paint over earlier ones. The order is the dotted grid, dimension lines, labels,
    ''' slabs, cantilever slabs, beams, cantilever beams, walls and columns, then nodes or user
    ''' loads. In plan, layer 0 holds the x beam value and layer 1 the number of grid steps it
    ''' spans, while layers 2 and 3 do the same for y.
    ''' </summary>
    Private Sub initDrawPlan(ByVal g As Graphics)
        If (isEmpty()) Then Exit Sub

        Dim planH As Integer
        Dim i, j, k As Integer
        Dim pen1 As New Pen(Color.LightGray)

        pen1.DashStyle = Drawing2D.DashStyle.Dot

        ' The x dimension line sits 16 pixels above the canvas bottom, and the y dimension line
        ' sits at x = 16.
        planH = picCanvas.Height - 16
        For i = 0 To shape.xnum - 1
            g.DrawLine(pen1, xPos(i), 0, xPos(i), planH)
        Next i

        Dim xpos1 As Integer = 16
        For i = 0 To shape.ynum - 1
            g.DrawLine(pen1, xpos1, yPos(i), picCanvas.Width, yPos(i))
        Next i

        pen1.DashStyle = Drawing2D.DashStyle.Solid

        Dim brush1 As New SolidBrush(Color.LightGray)
        For i = 0 To shape.xnum - 2
            g.DrawLine(pen1, xPos(i), planH, xPos(i + 1), planH)
            g.FillEllipse(brush1, xPos(i) - 2, planH - 2, 4, 4)
        Next i
        ' The loop places a dot only at the start of each span, so the last axis gets its dot
        ' here.
        g.FillEllipse(brush1, xPos(shape.xnum - 1) - 2, planH - 2, 4, 4)
        For i = 0 To shape.ynum - 2
            g.DrawLine(pen1, xpos1, yPos(i), xpos1, yPos(i + 1))
            g.FillEllipse(brush1, xpos1 - 2, yPos(i) - 2, 4, 4)
        Next i
        g.FillEllipse(brush1, xpos1 - 2, yPos(shape.ynum - 1) - 2, 4, 4)

        Dim brush2 As New SolidBrush(colorText)

        For i = 0 To shape.xnum - 1
            g.DrawString(shape.xname(i), stdFont, brush2, xPos(i) - wFont, planH - hFont - 4)
        Next i
        For i = 0 To shape.ynum - 1
            g.DrawString(shape.yname(i), stdFont, brush2, xpos1 + 4, yPos(i) - wFont)
        Next i

        brush2.Color = Color.Gray
        Dim posX, posY As Integer
        For i = 0 To shape.xnum - 2
            ' Span lengths are written at the span midpoint, and the y lengths are rotated by
            ' drawRotate90.
            posX = CInt((xPos(i) + xPos(i + 1)) / 2)
            g.DrawString(CStr(shape.xlen(i)), stdFont, brush2, posX - hFont, planH + 4)
        Next i
        For i = 0 To shape.ynum - 2
            posY = CInt((yPos(i) + yPos(i + 1)) / 2) + hFont
            drawRotate90(g, CStr(shape.ylen(i)), stdFont, brush2, xpos1, posY)
        Next i

        For i = 0 To shape.xnum - 2
            For j = 0 To shape.ynum - 2
                ' A cell between axes i and i+1 gets a slab only when layers 6, 7 and 8 are all
                ' positive, and layer 6 selects what is drawn.
                If (plan(i, j, 6) > 0 And plan(i, j, 7) > 0 And plan(i, j, 8) > 0) Then
                    Call drawSlab(g, i, j, plan(i, j, 6))
                End If
            Next j
        Next i

        For i = 0 To shape.xnum - 1
            For j = 0 To shape.ynum - 1
                ' A cantilever slab needs an x beam, and layer 15 (side 3) is tried before 16
                ' (side 4). The cantilever beam values are read at both beam ends. For example,
                ' with i 2 and span 2, layer 13 is read at (2, j) and at (4, j).
                If (plan(i, j, 0) > 0 And plan(i, j, 1) > 0) Then
                    If (plan(i, j, 15) > 0) Then
                        Call drawCantiSlab(g, i, j, (i + plan(i, j, 1)), j, 3, plan(i, j, 15), plan(i, j, 13), plan(i + plan(i, j, 1), j, 13))
                    ElseIf (plan(i, j, 16) > 0) Then
                        Call drawCantiSlab(g, i, j, (i + plan(i, j, 1)), j, 4, plan(i, j, 16), plan(i, j, 14), plan(i + plan(i, j, 1), j, 14))
                    End If
                End If
                ' Same as the x case above, for a y beam, using layers 17 and 18 with cantilever
                ' layers 11 and 12.
                If (plan(i, j, 2) > 0 And plan(i, j, 3) > 0) Then
                    If (plan(i, j, 17) > 0) Then
                        Call drawCantiSlab(g, i, j, i, (j + plan(i, j, 3)), 1, plan(i, j, 17), plan(i, j, 11), plan(i, j + plan(i, j, 3), 11))
                    ElseIf (plan(i, j, 18) > 0) Then
                        Call drawCantiSlab(g, i, j, i, (j + plan(i, j, 3)), 2, plan(i, j, 18), plan(i, j, 12), plan(i, j + plan(i, j, 3), 12))
                    End If
                End If
            Next j
        Next i

        For i = 0 To shape.xnum - 2
            For j = 0 To shape.ynum - 1
                If (plan(i, j, 0) > 0 And plan(i, j, 1) > 0) Then
                    ' The beam runs from axis i to i plus its span count, and layer 0 chooses what
                    ' is drawn.
                    Call drawBeam(g, i, j, i + plan(i, j, 1), j, plan(i, j, 0))
                End If
            Next j
        Next i
        For i = 0 To shape.xnum - 1
            For j = 0 To shape.ynum - 2
                If (plan(i, j, 2) > 0 And plan(i, j, 3) > 0) Then
                    Call drawBeam(g, i, j, i, (j + plan(i, j, 3)), plan(i, j, 2))
                End If
            Next j
        Next i

        For i = 0 To shape.xnum - 1
            For j = 0 To shape.ynum - 1
                ' Cantilever beams use indexes 11 to 14, one per side k.
                For k = 1 To 4
                    If (plan(i, j, 10 + k) > 0) Then Call drawCantiBeam(g, i, j, k, plan(i, j, 10 + k))
                Next
            Next j
        Next i

        For i = 0 To shape.xnum - 2
            For j = 0 To shape.ynum - 1
                ' A wall is drawn only where a beam value is present, with layer 4 for x walls
                ' (direction 0) and layer 5 for y walls (direction 1).
                If (plan(i, j, 0) > 0 And plan(i, j, 4) > 0) Then
                    Call drawWall(g, i, j, 0, plan(i, j, 4))
                End If
            Next j
        Next i
        For i = 0 To shape.xnum - 1
            For j = 0 To shape.ynum - 2
                If (plan(i, j, 2) > 0 And plan(i, j, 5) > 0) Then
                    Call drawWall(g, i, j, 1, plan(i, j, 5))
                End If
            Next j
        Next i

        For i = 0 To shape.xnum - 1
            For j = 0 To shape.ynum - 1
                ' Columns are drawn after all beams and walls, so they appear on top.
                If (plan(i, j, 19) > 0) Then Call drawColumn(g, i, j, plan(i, j, 19))
            Next j
        Next i

        ' viewContents 1 adds nodes at every grid point. viewContents 4 adds user loads: index 9
        ' for x members and index 10 for y members, each needing a positive span.
        If (viewContents = 1) Then
            For i = 0 To shape.xnum - 1
                For j = 0 To shape.ynum - 1
                    Call drawNode(g, i, j, 0)
                Next j
            Next i
        ElseIf (viewContents = 4) Then
            For i = 0 To shape.xnum - 2
                For j = 0 To shape.ynum - 1
                    If (plan(i, j, 1) > 0 And plan(i, j, 9) > 0) Then
                        drawUserLoad(g, i, j, 0, plan(i, j, 9))
                    End If
                Next
            Next
            For i = 0 To shape.xnum - 1
                For j = 0 To shape.ynum - 2
                    If (plan(i, j, 3) > 0 And plan(i, j, 10) > 0) Then
                        drawUserLoad(g, i, j, 1, plan(i, j, 10))
                    End If
                Next
            Next
        End If
        ' The pen and brushes are created on each call and disposed here.
        pen1.Dispose() : brush1.Dispose() : brush2.Dispose()
    End Sub

End Class
