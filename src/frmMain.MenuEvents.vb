' Handles the main form's menu, link and button events: switching floors or frames, opening editor
' dialogs, running the staged calculation, choosing which result is drawn, printing and
' previewing, opening help and recent files, and copying or clearing member placements. Most
' handlers end by passing an edit count to setChanged and repainting picCanvas, which draws from
' shared form state such as plan, curFloor, curFrame, curResult and the curLoad fields. In plan
' view the grid being edited lives in plan, and putPlanData is called before another floor is
' loaded, before calculating and before printing. Printing runs in two steps: btnPrint or
' btnPreview prepares the printing object and sets prnPageCount to 1, then PrintDocument1 raises
' PrintPage once per page until printOnePage reports the last one. Closing the form asks about
' unsaved work, then stores settings and deletes the two working files.
Option Explicit On
Imports System.IO

Partial Public Class frmMain

    ''' <summary>
    ''' cboTarget lists floors in plan view and frames otherwise, and its index is used directly as
    ''' curFloor or curFrame.
    ''' </summary>
    Private Sub cboTarget_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTarget.SelectedIndexChanged

        If isPlanView Then
            ' putPlanData is called while curFloor still names the old floor, so its edits are
            ' kept before getPlanData loads the newly chosen floor into plan.
            If curFloor <> cboTarget.SelectedIndex Then
                putPlanData()
                curFloor = cboTarget.SelectedIndex
                plan = getPlanData(curFloor)
                picCanvas.Refresh()
                setStatus()
            End If
        Else
            ' Frame view has no edit buffer to save, so the chosen frame is simply rebuilt into
            ' frame by makeFrameView each time.
            curFrame = cboTarget.SelectedIndex
            makeFrameView(curFrame, frame)
            picCanvas.Refresh()
            setStatus()
        End If

    End Sub

    Private Sub lnkBefore_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkBefore.MouseClick
        ' Changing the index raises cboTarget_SelectedIndexChanged, so stepping between floors or
        ' frames is handled in one place.
        cboTarget.SelectedIndex = cboTarget.SelectedIndex - 1
    End Sub

    Private Sub lnkNext_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkNext.MouseClick
        cboTarget.SelectedIndex = cboTarget.SelectedIndex + 1
    End Sub

    Private Sub mnuBldDetail_Click(sender As Object, e As EventArgs) Handles mnuBldDetail.Click

        Using _form As New frmBldDetail

            ' edited starts at 0 and is read back only after OK, so a cancelled dialog never
            ' reaches setChanged.
            _form.edited = 0

            If _form.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            setChanged(_form.edited)
        End Using

    End Sub

    Private Sub lnkBrace_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBrace.LinkClicked
        ' The pointer returned by the call with 0 is kept so that, on cancel, a positive value can
        ' be handed back with the same working file pathList1; a result of 0 or less passes
        ' nothing back.
        Dim _orgPointer As Integer = tempBraceList(pathList1, 0)
        Using _form As New frmEditBrace
            _form.edited = 0
            If _form.ShowDialog <> Windows.Forms.DialogResult.OK Then
                If _orgPointer > 0 Then tempBraceList(pathList1, _orgPointer)
                Exit Sub
            Else
                setChanged(_form.edited)
            End If
        End Using
    End Sub

    Private Sub lnkWall_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkWall.LinkClicked
        ' Follows the same save-and-restore pattern as the brace editor, using tempWallList.
        Dim _orgPointer As Integer = tempWallList(pathList1, 0)
        Using _form As New frmEditWall
            _form.edited = 0
            If _form.ShowDialog <> Windows.Forms.DialogResult.OK Then
                If _orgPointer > 0 Then tempWallList(pathList1, _orgPointer)
                Exit Sub
            Else
                setChanged(_form.edited)
                ' Walls are drawn on the canvas, so after real edits the wall list view is rebuilt
                ' and the canvas repainted.
                If _form.edited > 0 Then
                    initWallLv()
                    picCanvas.Refresh()
                End If
            End If
        End Using
    End Sub

    Private Sub lnkUserLoadList_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkUserLoadList.LinkClicked
        ' Same pattern as the brace and wall editors; after edits only the user load list view is
        ' rebuilt, with no repaint.
        Dim _orgPointer As Integer = tempUserLoadList(pathList1, 0)
        Using _form As New frmEditUserLoad
            _form.edited = 0
            If _form.ShowDialog <> Windows.Forms.DialogResult.OK Then
                If _orgPointer > 0 Then tempUserLoadList(pathList1, _orgPointer)
                Exit Sub
            Else
                setChanged(_form.edited)
                If _form.edited > 0 Then
                    initUserLoadLv()
                End If
            End If
        End Using
    End Sub

    Private Sub lnkUndoNode_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkUndoNode.LinkClicked
        ' Setting both coordinates to -1 drops the node picked so far, and the repaint draws the
        ' plan without it.
        xNode = -1
        yNode = -1
        picCanvas.Refresh()
    End Sub

    Private Sub btnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click

        ' keyFound is tried first and licenseFound only when it returns a negative value; a
        ' positive flag later allows the section stage.
        Dim _licenseFlag As Integer = keyFound()
        If _licenseFlag < 0 Then _licenseFlag = licenseFound()

        ' The current floor's grid is stored first so that its unsaved edits are part of the
        ' calculation.
        If isPlanView Then putPlanData()

        initInfoList(0, "", -1, -1, -1, -1)

        Dim _first As New TCalc
        Dim _second As TCalcStr
        Dim _third As TCalcMat
        Dim _ret As Integer

        lvInfo.Items.Clear()
        ' calcDone records the last stage that succeeded: 0 none, 1 preparation, 2 stress, 3
        ' section. For example, if the stress stage returns 0, calcDone stays 1 and _ret is 0, so
        ' the run is reported as interrupted.
        calcDone = 0

        If preCheck() Then

            showInfo("準備計算を行っています", 0, -1, -1, -1)
            ' Each doCalc returns a positive value on success, and each stage runs only when the
            ' one before it succeeded.
            _ret = _first.doCalc()

            If _ret > 0 Then
                calcDone = 1
                showInfo("応力計算を行っています", 0, -1, -1, -1)
                _second = New TCalcStr
                _ret = _second.doCalc()
                If _ret > 0 Then
                    calcDone = 2
                    ' Without a license _ret keeps the stress stage's positive value, so the run
                    ' still counts as finished with calcDone 2; numInfo is raised before
                    ' initInfoList so the notice goes into the next slot.
                    If _licenseFlag > 0 Then
                        showInfo("断面計算を行っています", 0, -1, -1, -1)
                        _third = New TCalcMat
                        _ret = _third.doCalc()
                        If _ret > 0 Then calcDone = 3
                    Else
                        numInfo += 1
                        initInfoList(numInfo, "断面計算は行いません ( ライセンスキーが見つからないため )", 2, -1, -1, -1)
                    End If
                End If
            End If

            ' _ret holds the result of the last stage that ran, so success here means every stage
            ' that was attempted succeeded.
            If _ret > 0 Then
                setAlert()
                If numInfo = 0 Then
                    showInfo("計算を終了しました", 1, -1, -1, -1)
                Else
                    showInfo("計算を終了しました. 以下のメッセージがあります", 1, -1, -1, -1)
                    showInfoList()
                End If
            Else
                showInfo("以下のエラーのために計算を中断しました", 0, -1, -1, -1)
                showInfoList()
            End If

        Else
            showInfo("以下のエラーのために計算を実行できません", 0, -1, -1, -1)
            showInfoList()
        End If

        ' Clearing calcChanged lets btnResult accept these results; the view returns to result 0
        ' on the first tab.
        calcChanged = 0
        radResult0.Checked = True
        tabContents.SelectedIndex = 0
        setResultStatus()

    End Sub

    Private Sub btnResult_Click(sender As Object, e As EventArgs) Handles btnResult.Click
        ' Results open only after at least one stage succeeded and nothing has changed since the
        ' last calculation.
        If calcDone > 0 And calcChanged = 0 Then
            putRegistry()
            Dim _form As New frmShowResult
            _form.done = calcDone
            _form.ShowDialog()
            _form.Dispose()
        Else
            showError("計算を実行してください")
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all six radio buttons; the sender's name picks curResult and the one load
    ''' list left enabled.
    ''' </summary>
    Private Sub radResult0_CheckedChanged(sender As Object, e As EventArgs) Handles radResult0.CheckedChanged, radResult1.CheckedChanged, radResult2.CheckedChanged, radResult3.CheckedChanged, radResult4.CheckedChanged, radResult5.CheckedChanged

        ' Every load list is disabled and cleared first, and the curLoad fields set to -1 mean no
        ' load case is chosen.
        lstLoad1.Enabled = False
        lstLoad2.Enabled = False
        lstLoad3.Enabled = False
        lstLoad4.Enabled = False
        lstLoad5.Enabled = False
        lstLoad1.SelectedIndex = -1
        lstLoad2.SelectedIndex = -1
        lstLoad3.SelectedIndex = -1
        lstLoad4.SelectedIndex = -1
        lstLoad5.SelectedIndex = -1
        curLoad1 = -1
        curLoad3 = -1
        curLoad4 = -1
        curLoad5 = -1

        ' For example radResult3 sets curResult 3 and enables lstLoad3; radResult0 matches no case
        ' and falls to Case Else, giving 0.
        Select Case CType(sender, RadioButton).Name
            Case "radResult1"
                curResult = 1
                lstLoad1.Enabled = True
            Case "radResult2"
                curResult = 2
                lstLoad2.Enabled = True
            Case "radResult3"
                curResult = 3
                lstLoad3.Enabled = True
            Case "radResult4"
                curResult = 4
                lstLoad4.Enabled = True
            Case "radResult5"
                curResult = 5
                lstLoad5.Enabled = True
            Case Else
                curResult = 0
        End Select

        picCanvas.Refresh()

        initStatusBar()

    End Sub

    Private Sub lstLoad1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLoad1.SelectedIndexChanged
        ' Clearing the lists in radResult0_CheckedChanged also lands here with SelectedIndex -1,
        ' which stores -1 again.
        curLoad1 = lstLoad1.SelectedIndex
        picCanvas.Refresh()
    End Sub

    Private Sub lstLoad2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLoad2.SelectedIndexChanged
        curLoad2 = lstLoad2.SelectedIndex
        picCanvas.Refresh()
    End Sub

    Private Sub lstLoad3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLoad3.SelectedIndexChanged
        curLoad3 = lstLoad3.SelectedIndex
        picCanvas.Refresh()
    End Sub

    Private Sub lstLoad4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLoad4.SelectedIndexChanged
        curLoad4 = lstLoad4.SelectedIndex
        picCanvas.Refresh()
    End Sub
    Private Sub lstLoad5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLoad5.SelectedIndexChanged
        curLoad5 = lstLoad5.SelectedIndex
        picCanvas.Refresh()
    End Sub

    Private Sub lnkShowMat_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkShowMat.LinkClicked

        ' The list index is 0-based for numRecord but passed 1-based to runMatExe, so index 0 runs
        ' item 1.
        Dim _item As Integer = lstMatItem.SelectedIndex
        ' A count of 0 means no member falls under the chosen item, so nothing is launched.
        If numRecord(_item) = 0 Then
            showInformation("該当する部材がありません")
            Exit Sub
        End If

        putRegistry()
        runMatExe(_item + 1)

    End Sub

    Private Sub btnPrnStyle_Click(sender As Object, e As EventArgs) Handles btnPrnStyle.Click

        If isEmpty() Then
            showError(msgEmpty)
            Exit Sub
        End If

        Using _form As New frmSetPrint
            ' done tells the print settings dialog which calculation stages have results
            ' available.
            _form.done = calcDone

            If _form.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' After OK, job 1 prints and job 2 previews; any other value just closes the dialog.
            If _form.job = 1 Then
                btnPrint_Click(sender, e)
            ElseIf _form.job = 2 Then
                btnPreview_Click(sender, e)
            End If
        End Using

    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' A count of 0 means no job is prepared, and it is also reset to 0 after the last page, so
        ' a stray call draws nothing.
        If prnPageCount = 0 Then Exit Sub

        ' Only the first page sets up the printing object with the page size; later pages reuse
        ' that setup.
        If prnPageCount = 1 Then
            printing.initPrint(e.Graphics, e.PageBounds.Width, e.PageBounds.Height)
        End If
        ' Mono's printer Graphics puts text in points but lines in 1/100 inch: draw all in points scaled to 1/100 inch.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not PrintDocument1.PrintController.IsPreview Then
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)   ' the same Graphics serves every page
        End If

        ' printOnePage returns 1 for the last page, which ends the job and resets the counter.
        If printing.printOnePage(e.Graphics) = 1 Then
            prnPageCount = 0
            e.HasMorePages = False
        Else
            prnPageCount += 1
            ' prnMaxPage rises only for pages that have a successor; with three pages it goes 1, 2
            ' and stays 2, the 0-based index of the last page.
            prnMaxPage += 1
            e.HasMorePages = True
        End If

    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click

        If isEmpty() Then
            showError(msgEmpty)
            Exit Sub
        End If

        ' A negative result means no print items are selected for the results available.
        If printing.setPrnContents(calcDone) < 0 Then
            showError("印刷する項目がありません")
            Exit Sub
        End If

        If isPlanView Then putPlanData()

        printing.done = calcDone
        ' PrintPage skips everything while prnPageCount is 0, so it has to be 1 before the preview
        ' control renders.
        prnPageCount = 1
        prnMaxPage = 0      ' the preview's last page index, counted afresh by PrintPage
        Using _form As New frmPreview
            ' Mono's preview control leaves its own controller on the document; restore the printer's.
            Dim _controller = PrintDocument1.PrintController
            AddHandler _form.FormClosed, Sub() PrintDocument1.PrintController = _controller
            _form.PrintPreviewControl1.Document = Me.PrintDocument1
            ' OK in the preview leads to btnPrint_Click, which repeats the checks and shows the
            ' printer dialog.
            If _form.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            btnPrint_Click(sender, e)
        End Using

    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click

        If isEmpty() Then
            showError(msgEmpty)
            Exit Sub
        End If

        If printing.setPrnContents(calcDone) < 0 Then
            showError("印刷する項目がありません")
            Exit Sub
        End If

        If isPlanView Then putPlanData()

        printing.done = calcDone

        ' A fresh PrinterSettings is used each time, so the dialog starts from defaults rather
        ' than the last choice; the chosen settings are then copied to the document.
        PrintDialog1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        PrintDialog1.Document = Me.PrintDocument1
        If PrintDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' The counter is set only after the dialog returns OK, so a cancelled dialog leaves no job
        ' prepared.
        prnPageCount = 1
        PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
        PrintDocument1.Print()

    End Sub

    Private Sub mnuPrnStyle_Click(sender As Object, e As EventArgs) Handles mnuPrnStyle.Click
        btnPrnStyle_Click(sender, e)
    End Sub

    Private Sub mnuPageSetup_Click(sender As Object, e As EventArgs) Handles mnuPageSetup.Click
        ' The dialog starts from new page settings, and only OK makes its result the document's
        ' default for printing and preview.
        PageSetupDialog1.PageSettings = New System.Drawing.Printing.PageSettings
        PageSetupDialog1.Document = Me.PrintDocument1
        If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub

    Private Sub mnuPrint_Click(sender As Object, e As EventArgs) Handles mnuPrint.Click
        btnPrint_Click(sender, e)
    End Sub

    Private Sub mnuPreview_Click(sender As Object, e As EventArgs) Handles mnuPreview.Click
        btnPreview_Click(sender, e)
    End Sub

    Private Sub mnuEnd_Click(sender As Object, e As EventArgs) Handles mnuEnd.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        openUrl("https://www.vendor.example/ezsteel/ezsteel.html")
    End Sub

    Private Sub mnuShowHelp_Click(sender As Object, e As EventArgs) Handles mnuShowHelp.Click
        openUrl("https://www.vendor.example/ezsteel/ezsteel.html")
    End Sub

    Private Sub mnuManual_Click(sender As Object, e As EventArgs) Handles mnuManual.Click
        openUrl("https://www.vendor.example/ezsteel/manual.pdf")
    End Sub

    ' Mono's shell execute does not hand a URL to the desktop's handler (Win32Exception); xdg-open does.
    Private Sub openUrl(ByVal url As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", url)
        Else
            System.Diagnostics.Process.Start(url)
        End If
    End Sub

    Private Sub mnuRecent0_Click(sender As Object, e As EventArgs) Handles mnuRecent0.Click, mnuRecent1.Click, mnuRecent2.Click, mnuRecent3.Click, mnuRecent4.Click

        ' The path is the text between the first "(" and the last ")". For example, "1
        ' (C:\a.dat)" gives "C:\a.dat". Items without both characters, or whose file no longer
        ' exists, are ignored without a message.
        Dim _str As String = CType(sender, ToolStripMenuItem).Text
        Dim _pos1 As Integer = _str.IndexOf("(")
        Dim _pos2 As Integer = _str.LastIndexOf(")")
        If _pos1 = -1 Or _pos2 = -1 Then Exit Sub

        ' In "1 (C:\a.dat)" the "(" is at 2 and the ")" at 11, so the length is 11 - 2 - 1 = 8,
        ' exactly "C:\a.dat".
        Dim _filename As String = _str.Substring(_pos1 + 1, _pos2 - _pos1 - 1)
        If File.Exists(_filename) = False Then Exit Sub
        ' A reply of 1 saves first, -1 cancels the open, and any other reply opens without saving.
        Dim _ans As Integer = If(saveChanged > 0, showConfirm(msgSave, 1), 0) ' as mnuOpen asks
        If _ans = -1 Then Exit Sub
        If _ans = 1 Then mnuSave_Click(sender, e)
        ' saveChanged still positive after the save means the save was cancelled or failed, so the
        ' other file is not opened.
        If _ans = 1 And saveChanged > 0 Then Exit Sub

        showData(_filename)

    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' showOpening runs only while opening is 0.
        If opening = 0 Then showOpening()
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If saveChanged > 0 Then
            ' A reply of 1 saves and then closes, unless the save is cancelled or fails; -1 cancels
            ' the close. Any other reply closes without saving.
            Select Case showConfirm(msgSave, 1)
                Case 1
                    mnuSave_Click(sender, e)
                    e.Cancel = saveChanged > 0
                Case -1
                    e.Cancel = True
                    Exit Sub
            End Select
        End If

    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Settings and the recent file list are stored after the form has closed, then the working
        ' files pathList1 and pathList2 are removed if they exist.
        putRegistry()
        saveRecentFile()
        For Each p In {pathList1, pathList2}
            If File.Exists(p) Then File.Delete(p)
        Next
    End Sub

    Private Sub mnuTutrial_Click(sender As Object, e As EventArgs) Handles mnuTutrial.Click
        ' curDir is joined by plain concatenation, so it must already end with a path separator.
        Dim _filename As String = curDir & "docs\tutrial.pdf"
        If File.Exists(_filename) = True Then
            System.Diagnostics.Process.Start(_filename)
        Else
            showError("ファイルが見つかりません")
        End If
    End Sub

    Private Sub mnuHistory_Click(sender As Object, e As EventArgs) Handles mnuHistory.Click
        Dim _filename As String = curDir & "docs\history.htm"
        If File.Exists(_filename) = True Then
            System.Diagnostics.Process.Start(_filename)
        Else
            showError("ファイルが見つかりません")
        End If
    End Sub

    Private Sub mnuUpdate_Click(sender As Object, e As EventArgs) Handles mnuUpdate.Click
        ' Same concatenation rule as the tutorial path; the program is started only if it exists.
        Dim _filename As String = curDir & "wiseupdt.exe"
        If File.Exists(_filename) = True Then
            System.Diagnostics.Process.Start(_filename)
        Else
            showError("ファイルが見つかりません")
        End If
    End Sub

    Private Sub mnuCalc_Click(sender As Object, e As EventArgs) Handles mnuCalc.Click
        btnCalc_Click(sender, e)
    End Sub
    Private Sub mnuResult_Click(sender As Object, e As EventArgs) Handles mnuResult.Click
        btnResult_Click(sender, e)
    End Sub
    Private Sub mnuDraw_Click(sender As Object, e As EventArgs) Handles mnuDraw.Click
        picCanvas.Refresh()
    End Sub
    Private Sub mnuZoomIn_Click(sender As Object, e As EventArgs) Handles mnuZoomIn.Click
        btnZoomIn_Click(sender, e)
    End Sub
    Private Sub mnuZoomOut_Click(sender As Object, e As EventArgs) Handles mnuZoomOut.Click
        btnZoomOut_Click(sender, e)
    End Sub

    Private Sub mnuAbout_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
        Dim _form As New frmAbout
        _form.ShowDialog()
        _form.Dispose()
    End Sub

    Private Sub lnkColumnCopy_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkColumnCopy.LinkClicked
        ' Copies column placements (slot 19) from the floor below (curFloor - 1). Valid only for
        ' floors 1 to znum2 - 2. Only non-zero cells are copied, and each copy raises the column's
        ' used count and lowers that of the column it replaces.
        If curFloor > 0 And curFloor < shape.znum2 - 1 Then
            For _ix As Integer = 0 To shape.xnum - 1
                For _iy As Integer = 0 To shape.ynum - 1
                    If listFloor(curFloor - 1).dati(_ix, _iy, 19) > 0 Then
                        ' Lowering the old column's count before overwriting keeps each used count
                        ' equal to the cells referring to it; if a cell held column 2 and the
                        ' floor below has column 5, column 2 drops by one and column 5 rises by
                        ' one.
                        If plan(_ix, _iy, 19) > 0 Then listColumn(plan(_ix, _iy, 19)).used -= 1
                        plan(_ix, _iy, 19) = listFloor(curFloor - 1).dati(_ix, _iy, 19)
                        listColumn(plan(_ix, _iy, 19)).used += 1
                    End If
                Next
            Next
            setChanged(1)
            picCanvas.Refresh()
        End If
    End Sub

    Private Sub lnkBeamCopy_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBeamCopy.LinkClicked
        ' Beams are copied only from floor 2 up; x spans use slots 0 and 1, y spans slots 2 and 3,
        ' and cantilevers slots 11 to 14, with only the ids in slots 0, 2 and 11 to 14 counted in
        ' listBeam.
        If curFloor > 1 Then
            For _iy As Integer = 0 To shape.ynum - 1
                ' n grid lines give n - 1 spans, so with xnum 4 the loop covers spans 0 to 2.
                For _ix As Integer = 0 To shape.xnum - 2
                    If listFloor(curFloor - 1).dati(_ix, _iy, 0) > 0 Then
                        plan(_ix, _iy, 0) = listFloor(curFloor - 1).dati(_ix, _iy, 0)
                        plan(_ix, _iy, 1) = listFloor(curFloor - 1).dati(_ix, _iy, 1)
                        listBeam(plan(_ix, _iy, 0)).used += 1
                    End If
                Next
            Next
            For _ix As Integer = 0 To shape.xnum - 1
                For _iy As Integer = 0 To shape.ynum - 2
                    If listFloor(curFloor - 1).dati(_ix, _iy, 2) > 0 Then
                        plan(_ix, _iy, 2) = listFloor(curFloor - 1).dati(_ix, _iy, 2)
                        plan(_ix, _iy, 3) = listFloor(curFloor - 1).dati(_ix, _iy, 3)
                        listBeam(plan(_ix, _iy, 2)).used += 1
                    End If
                Next
            Next
            For _ix As Integer = 0 To shape.xnum - 1
                For _iy As Integer = 0 To shape.ynum - 1
                    For _k As Integer = 11 To 14 ' cantilever beams
                        If listFloor(curFloor - 1).dati(_ix, _iy, _k) > 0 Then plan(_ix, _iy, _k) = listFloor(curFloor - 1).dati(_ix, _iy, _k) : listBeam(plan(_ix, _iy, _k)).used += 1
                    Next
                Next
            Next
            ' setSlabSpan runs once, after every beam slot has been copied.
            setSlabSpan()
            setChanged(1)
            picCanvas.Refresh()
        End If
    End Sub

    Private Sub lnkSlabCopy_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSlabCopy.LinkClicked
        If curFloor > 1 Then
            For _ix As Integer = 0 To shape.xnum - 2
                For _iy As Integer = 0 To shape.ynum - 2
                    ' A panel takes the lower floor's slab from slot 6 only when the current floor
                    ' has both slot 7 and slot 8 set; panels run over xnum - 1 by ynum - 1.
                    If plan(_ix, _iy, 7) > 0 And plan(_ix, _iy, 8) > 0 And listFloor(curFloor - 1).dati(_ix, _iy, 6) > 0 Then
                        If plan(_ix, _iy, 6) > 0 Then listSlabSet(plan(_ix, _iy, 6)).used -= 1
                        plan(_ix, _iy, 6) = listFloor(curFloor - 1).dati(_ix, _iy, 6)
                        listSlabSet(plan(_ix, _iy, 6)).used += 1
                    End If
                Next
            Next
            setChanged(1)
            picCanvas.Refresh()
        End If
    End Sub

    Private Sub lnkWallCopy_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkWallCopy.LinkClicked
        If curFloor > 0 And curFloor < shape.znum2 - 1 Then
            For _iy As Integer = 0 To shape.ynum - 1
                For _ix As Integer = 0 To shape.xnum - 2
                    ' An x-span wall in slot 4 is copied only where the current floor already has
                    ' an x beam in slot 0; the y loop below ties slot 5 to slot 2 in the same way.
                    If plan(_ix, _iy, 0) > 0 And listFloor(curFloor - 1).dati(_ix, _iy, 4) > 0 Then
                        If plan(_ix, _iy, 4) > 0 Then listWall(plan(_ix, _iy, 4)).used -= 1
                        plan(_ix, _iy, 4) = listFloor(curFloor - 1).dati(_ix, _iy, 4)
                        listWall(plan(_ix, _iy, 4)).used += 1
                    End If
                Next
            Next
            For _ix As Integer = 0 To shape.xnum - 1
                For _iy As Integer = 0 To shape.ynum - 2
                    If plan(_ix, _iy, 2) > 0 And listFloor(curFloor - 1).dati(_ix, _iy, 5) > 0 Then
                        If plan(_ix, _iy, 5) > 0 Then listWall(plan(_ix, _iy, 5)).used -= 1
                        plan(_ix, _iy, 5) = listFloor(curFloor - 1).dati(_ix, _iy, 5)
                        listWall(plan(_ix, _iy, 5)).used += 1
                    End If
                Next
            Next
            setChanged(1)
            picCanvas.Refresh()
        End If
    End Sub

    Private Sub mnuDelAll_Click(sender As Object, e As EventArgs) Handles mnuDelAll.Click

        If isEmpty() Then
            Exit Sub
        End If

        ' Only a reply of 1 goes on to delete.
        If showConfirm("すべての階の部材配置データを削除します. よろしいですか?", 0) <> 1 Then Exit Sub

        ' Floor slots 0 to 6 are all cleared, whatever the building's floor count.
        For _i As Integer = 0 To 6
            initFloorList(_i)
        Next
        plan = getPlanData(curFloor) ' the switches below store plan back into the current floor

        ' Loops start at 1 because plan cells use 0 for empty, and only positive counts are set to
        ' 0.
        For _i As Integer = 1 To listColumn.Count - 1
            If listColumn(_i).used > 0 Then listColumn(_i).used = 0
        Next
        For _i As Integer = 1 To listBeam.Count - 1
            If listBeam(_i).used > 0 Then listBeam(_i).used = 0
        Next
        For _i As Integer = 1 To listSlabSet.Count - 1
            If listSlabSet(_i).used > 0 Then listSlabSet(_i).used = 0
        Next
        For _i As Integer = 1 To listWall.Count - 1
            If listWall(_i).used > 0 Then listWall(_i).used = 0
        Next
        For _i As Integer = 1 To listUserLoad.Count - 1
            If listUserLoad(_i).used > 0 Then listUserLoad(_i).used = 0
        Next

        tabContents.SelectedIndex = 0

        ' The current floor was reloaded as empty, so any save made by the index change keeps it
        ' empty; getPlanData(0) then loads floor 0 even when the index was already 0 and no change
        ' event fired.
        cboTarget.SelectedIndex = 0
        plan = getPlanData(0)
        picCanvas.Refresh()
        setChanged(1)

    End Sub

End Class
