' Handles the main form's file commands, list-editing dialogs, canvas painting, tab switching,
' grid clicks that place members, and zoom. Saving goes through putPlanData when the plan view is
' active, then dataToFile; only a positive result clears saveChanged and updates the recent-file
' list, and Open and New consult saveChanged or isEmpty first. Each list dialog calls its
' temp...List routine with 0 before showing, and on any result other than OK passes the returned
' value back to restore the lists; on OK, setChanged receives the dialog's edited flag. Mouse-up
' turns pixel positions into grid indexes through xPos, yPos and plan, then calls the make routine
' for the active tab. listCleanup recounts how often each list entry is referenced and marks
' unreferenced entries with used = -1.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '描画関連

    '編集項目

    '矩形,片持ち梁・床の仮の端点座標

    '下端枝番付き
    'X,Y,Z=XYZDirection = 0,1,2

    'リストファイル

    Private Function listCleanup() As Integer()
        ' Every loop in this function starts at index 1, so entry 0 of each list is never counted
        ' or marked, and a grid or dati value of 0 means an empty slot. The result holds nine
        ' counts of newly marked entries, in the order given by the Listcleanup(n) headers below.
        Dim i, j, k As Integer
        '初期化
        For i = 1 To listColumn.Count - 1
            ' The reset clears only positive counts; entries holding 0 or a negative value keep it
            ' going into the counting pass.
            If listColumn(i).used > 0 Then listColumn(i).used = 0
        Next
        For i = 1 To listBeam.Count - 1
            If listBeam(i).used > 0 Then listBeam(i).used = 0
        Next
        For i = 1 To listLoad.Count - 1
            If listLoad(i).used > 0 Then listLoad(i).used = 0
        Next
        For i = 1 To listSlab.Count - 1
            If listSlab(i).used > 0 Then listSlab(i).used = 0
        Next
        For i = 1 To listSubBeam.Count - 1
            If listSubBeam(i).used > 0 Then listSubBeam(i).used = 0
        Next
        For i = 1 To listSlabSet.Count - 1
            If listSlabSet(i).used > 0 Then listSlabSet(i).used = 0
        Next
        For i = 1 To listBrace.Count - 1
            If listBrace(i).used > 0 Then listBrace(i).used = 0
        Next
        For i = 1 To listWall.Count - 1
            If listWall(i).used > 0 Then listWall(i).used = 0
        Next
        For i = 1 To listUserLoad.Count - 1
            If listUserLoad(i).used > 0 Then listUserLoad(i).used = 0
        Next

        '使用回数を数える
        For k = 0 To shape.znum2 - 1
            ' The counting pass walks every floor from 0 to shape.znum2 - 1 and every grid node.
            ' The third dati index selects a slot: 19 holds a column, 0, 2 and 11–14 beams, 6 and
            ' 15–18 slab sets, 4–5 walls, and 9–10 user loads. Each positive value is a list
            ' index, and each occurrence adds one to that entry's used.
            For i = 0 To shape.xnum - 1
                For j = 0 To shape.ynum - 1
                    If listFloor(k).dati(i, j, 19) > 0 Then
                        listColumn(listFloor(k).dati(i, j, 19)).used += 1
                    End If

                    ' A beam named from several nodes or slots is counted once per occurrence, so
                    ' used is a reference count and not a yes/no flag.
                    If listFloor(k).dati(i, j, 0) > 0 Then
                        listBeam(listFloor(k).dati(i, j, 0)).used += 1
                    End If
                    If listFloor(k).dati(i, j, 2) > 0 Then
                        listBeam(listFloor(k).dati(i, j, 2)).used += 1
                    End If
                    For a = 11 To 14
                        If listFloor(k).dati(i, j, a) > 0 Then
                            listBeam(listFloor(k).dati(i, j, a)).used += 1
                        End If
                    Next

                    If listFloor(k).dati(i, j, 6) > 0 Then
                        listSlabSet(listFloor(k).dati(i, j, 6)).used += 1
                    End If
                    For a = 15 To 18
                        If listFloor(k).dati(i, j, a) > 0 Then
                            listSlabSet(listFloor(k).dati(i, j, a)).used += 1
                        End If
                    Next

                    For a = 4 To 5
                        If listFloor(k).dati(i, j, a) > 0 Then
                            listWall(listFloor(k).dati(i, j, a)).used += 1
                        End If
                    Next

                    For a = 9 To 10
                        ' Every id above 0 indexes listUserLoad, as in the other readers of these slots.
                        If listFloor(k).dati(i, j, a) > 0 Then
                            listUserLoad(listFloor(k).dati(i, j, a)).used += 1
                        End If
                    Next
                Next
            Next
        Next

        'オプション(下げ,段違い梁)
        For i = 1 To listSlabSet.Count - 1
            ' Slab sets are counted only by the grid pass, so this pass must come after it. Only
            ' slab sets found in use pass references on: dati 7–8 name sub-beams and 9–12 name
            ' slabs. A sub-beam or slab reached only through an unused slab set therefore stays at
            ' 0 and is marked below.
            If listSlabSet(i).used > 0 Then
                For j = 7 To 8
                    If listSlabSet(i).dati(j) > 0 Then
                        listSubBeam(listSlabSet(i).dati(j)).used += 1
                    End If
                Next
                For j = 9 To 12
                    If listSlabSet(i).dati(j) > 0 Then
                        listSlab(listSlabSet(i).dati(j)).used += 1
                    End If
                Next
            End If
        Next
        ' Slabs reach their count only in the slab-set pass above, so this step must follow it;
        ' each used slab adds one to the load at its loadIndex.
        For i = 1 To listSlab.Count - 1
            If listSlab(i).used > 0 Then
                listLoad(listSlab(i).loadIndex).used += 1 '床荷重
            End If
        Next
        ' Walls in use pass references to a column (dati 6), a sub-beam (dati 7) and a brace (dati
        ' 11). Braces receive counts only here, so a brace is marked unused unless a used wall
        ' names it.
        For i = 1 To listWall.Count - 1
            If listWall(i).used > 0 Then
                If listWall(i).dati(6) > 0 Then
                    listColumn(listWall(i).dati(6)).used += 1 '柱
                End If
                If listWall(i).dati(7) > 0 Then
                    listSubBeam(listWall(i).dati(7)).used += 1 '大梁
                End If
                If listWall(i).dati(11) > 0 Then
                    listBrace(listWall(i).dati(11)).used += 1 '筋違
                End If
            End If
        Next

        '未使用項目を削除
        Dim res(8) As Integer
        ' Arrays are reference types, so handing res to the return value before it is filled still
        ' returns the counts added below. Example: if listBeam entries 3 and 5 are never
        ' referenced, res(1) ends at 2 and both entries get used = -1.
        listCleanup = res

        'Listcleanup(0)...柱
        For i = 1 To listColumn.Count - 1
            ' Marking only sets used to -1; no entry is removed, so the indexes stored in the
            ' grids stay valid.
            If listColumn(i).used = 0 Then
                res(0) += 1
                listColumn(i).used = -1
            End If
        Next

        'Listcleanup(1)...大梁
        For i = 1 To listBeam.Count - 1
            If listBeam(i).used = 0 Then
                res(1) += 1
                listBeam(i).used = -1
            End If
        Next

        'Listcleanup(2)...荷重
        For i = 1 To listLoad.Count - 1
            If listLoad(i).used = 0 Then
                res(2) += 1
                listLoad(i).used = -1
            End If
        Next

        'Listcleanup(3)...床
        For i = 1 To listSlab.Count - 1
            If listSlab(i).used = 0 Then
                res(3) += 1
                listSlab(i).used = -1
            End If
        Next

        'Listcleanup(4)...副梁
        For i = 1 To listSubBeam.Count - 1
            If listSubBeam(i).used = 0 Then
                res(4) += 1
                listSubBeam(i).used = -1
            End If
        Next

        'Listcleanup(5)...床組
        For i = 1 To listSlabSet.Count - 1
            If listSlabSet(i).used = 0 Then
                res(5) += 1
                listSlabSet(i).used = -1
            End If
        Next

        'Listcleanup(6)...筋違
        For i = 1 To listBrace.Count - 1
            If listBrace(i).used = 0 Then
                res(6) += 1
                listBrace(i).used = -1
            End If
        Next

        'Listcleanup(7)...壁
        For i = 1 To listWall.Count - 1
            If listWall(i).used = 0 Then
                res(7) += 1
                listWall(i).used = -1
            End If
        Next

        'Listcleanup(8)...追加荷重
        For i = 1 To listUserLoad.Count - 1
            If listUserLoad(i).used = 0 Then
                res(8) += 1
                listUserLoad(i).used = -1
            End If
        Next
    End Function

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuNew.Click
        ' New data is created without asking when isEmpty is true; otherwise only when showConfirm
        ' returns something other than 0.
        If isEmpty() OrElse showConfirm("現在のデータを破棄して新規データを作成します. よろしいですか?", 0) <> 0 Then
            fileNew()
        End If
    End Sub

    '保存(名前を付けて保存)
    Private Sub mnuName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuName.Click

        ' Save As refuses to write empty data and shows msgEmpty instead.
        If isEmpty() Then
            showError(msgEmpty)
            Exit Sub
        End If

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' putPlanData runs whenever the plan view is active before data is written. The same
            ' step comes before dataToFile in mnuSave_Click and before the tab changes.
            If isPlanView Then
                putPlanData()
            End If
            ' Only a positive result from dataToFile counts as success: then the path, name, title
            ' bar, dirty flag and recent list are updated. On any other result curPath keeps its
            ' old value.
            If dataToFile(SaveFileDialog1.FileName) > 0 Then
                curPath = SaveFileDialog1.FileName
                curName = System.IO.Path.GetFileNameWithoutExtension(curPath)
                setTitleBar()
                saveChanged = 0
                setRecentFile(SaveFileDialog1.FileName)
            End If
        End If
    End Sub

    '保存(上書き)
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuSave.Click
        ' With no current path, Save falls back to Save As. Otherwise dataToFile gets an empty
        ' name here, while Save As passes the chosen file name.
        If curPath = "" Then
            '未保存の場合
            mnuName_Click(sender, e)
            Exit Sub
        End If

        If isPlanView Then
            putPlanData()
        End If
        If dataToFile("") > 0 Then
            saveChanged = 0
            setRecentFile(curPath)
        End If
    End Sub

    'Save (Icon)
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSave.Click
        ' The toolbar icon shares the whole Save path, including the fallback to Save As.
        mnuSave_Click(sender, e)
    End Sub

    'データファイルを開く (中で新規作成に移る場合)
    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuOpen.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The file is picked before the dirty check. Answer 1 saves and then opens (a save that
            ' is cancelled or fails cancels the open), 0 discards changes, -1 cancels the open.
            If saveChanged > 0 Then
                Select Case showConfirm(msgSave, 1)
                    Case 1
                        mnuSave_Click(sender, e)
                        If saveChanged > 0 Then Exit Sub
                    Case 0

                    Case -1
                        Exit Sub
                End Select
            End If

            ' Loading starts only after the dialog returns OK and the dirty check lets it through;
            ' showData receives the full chosen path.
            showData(OpenFileDialog1.FileName)
        End If
    End Sub

    'Open (Icon)
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnOpen.Click
        mnuOpen_Click(sender, e)
    End Sub

    'Building Info
    Private Sub mnuBldInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuBldInfo.Click
        ' edited starts at 0 and updating is set to 1 before the dialog opens. On OK, setChanged
        ' gets edited, and the scale is recomputed before the redraw. The form is disposed
        ' whatever the result.
        Dim inst As frmBldInfo
        inst = New frmBldInfo
        inst.edited = 0
        inst.updating = 1
        If inst.ShowDialog() = Windows.Forms.DialogResult.OK Then
            setChanged(inst.edited)
            setScale()
            picCanvas.Refresh()
        End If
        inst.Dispose()
    End Sub

    '柱断面(List)
    Private Sub lnkColumnList_LinkClicked(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles lnkColumnList.LinkClicked
        Dim ret1 As Integer
        Dim inst As frmEditColumn
        ' The call with 0 runs before the dialog opens. If the dialog closes without OK and the
        ' returned value is positive, that value is passed back as the second argument, which the
        ' code marks as restoring the list.
        ret1 = tempColumnList(pathList1, 0)
        inst = New frmEditColumn
        inst.edited = 0
        If inst.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If inst.edited > 0 Then
                ' The column list view is reloaded only when something was edited, but setChanged
                ' is called after every OK, with edited possibly 0.
                initColumnLv()
                picCanvas.Refresh()
            End If
            setChanged(inst.edited)
        Else
            If ret1 > 0 Then
                tempColumnList(pathList1, ret1) '復元
            End If
        End If
        inst.Dispose()
    End Sub

    '梁断面(List)
    Private Sub lnkBeamList_LinkClicked(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles lnkBeamList.LinkClicked
        Dim ret1, ret2 As Integer
        Dim inst As frmEditBeam
        ' Two lists are saved before the beam dialog opens: the beam list under pathList1 and the
        ' bar list under pathList2. Each one is restored on its own, depending on its own return
        ' value.
        ret1 = tempBeamList(pathList1, 0)
        ret2 = tempBarList(pathList2, 0)
        inst = New frmEditBeam
        inst.edited = 0
        If inst.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If inst.edited > 0 Then
                initBeamLv()
                ' Beam edits also run setMovez; the code's comment ties this to changes in return
                ' sections.
                setMovez() '戻り断面の変更をカバー
                picCanvas.Refresh()
            End If
            setChanged(inst.edited)
        Else
            If ret1 > 0 Then
                tempBeamList(pathList1, ret1) '復元
            End If
            If ret2 > 0 Then
                tempBarList(pathList2, ret2) '復元
            End If
        End If
        inst.Dispose()
    End Sub

    '荷重 (List)
    Private Sub lnkLoadList_LinkClicked(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles lnkLoadList.LinkClicked
        Dim ret1, ret2 As Integer
        Dim inst As frmEditLoad
        ' The load dialog saves the load list and the slab list. On OK there is no list view
        ' reload, only setChanged and a redraw.
        ret1 = tempLoadList(pathList1, 0)
        ret2 = tempSlabList(pathList2, 0)
        inst = New frmEditLoad
        inst.edited = 0
        If inst.ShowDialog() = Windows.Forms.DialogResult.OK Then
            setChanged(inst.edited)
            picCanvas.Refresh()
        Else
            If ret1 > 0 Then
                tempLoadList(pathList1, ret1) '復元
            End If
            If ret2 > 0 Then
                tempSlabList(pathList2, ret2) '復元
            End If
        End If
        inst.Dispose()
    End Sub

    '段違い梁 (List)
    Private Sub lnkSubBeam_LinkClicked(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles lnkSubBeam.LinkClicked
        Dim ret As Integer
        Dim inst As frmEditSubBeam
        ' For sub-beams the canvas is redrawn after every OK, whether edited is set or not.
        ret = tempSubBeamList(pathList1, 0)
        inst = New frmEditSubBeam
        inst.edited = 0
        If inst.ShowDialog() = Windows.Forms.DialogResult.OK Then
            picCanvas.Refresh()
            setChanged(inst.edited)
        Else
            If ret > 0 Then
                tempSubBeamList(pathList1, ret) '復元
            End If
        End If
        inst.Dispose()
    End Sub

    '床組(List)
    Private Sub lnkSlabSet_LinkClicked(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles lnkSlabSet.LinkClicked
        Dim ret As Integer
        Dim inst As frmEditSlabSet
        ' The slab-set dialog follows the column pattern: initSlabSetLv and a redraw only when
        ' edited is positive.
        ret = tempSlabSetList(pathList1, 0)
        inst = New frmEditSlabSet
        inst.edited = 0
        If inst.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If inst.edited > 0 Then
                initSlabSetLv()
                picCanvas.Refresh()
            End If
            setChanged(inst.edited)
        Else
            If ret > 0 Then
                tempSlabSetList(pathList1, ret) '復元
            End If
        End If
        inst.Dispose()
    End Sub

    '色/太さ切り替え
    Private Sub cboColor_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles cboColor.SelectedIndexChanged
        ' The combo box's selected index is passed straight to setColor, so the order of its items
        ' must match what setColor expects.
        setColor(cboColor.SelectedIndex)
    End Sub

    '描画
    Private Sub picCanvas_Paint(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles picCanvas.Paint
        ' Every picCanvas.Refresh in this file ends here. isPlanView chooses between the plan
        ' drawing and the frame drawing, both on the event's Graphics.
        If isPlanView Then
            initDrawPlan(e.Graphics)  '平面
        Else
            initDrawFrame(e.Graphics) '立面
        End If
    End Sub

    Private Sub tabContents_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles tabContents.SelectedIndexChanged
        Dim prev As Object
        ' Plan data is stored and setMovez runs while the old tab's state is still current, before
        ' viewContents changes.
        If isPlanView Then
            putPlanData()
            setMovez() '床移動の戻り
        End If
        prev = isPlanView
        viewContents = tabContents.SelectedIndex
        ' Tabs with an index below viewFrame count as plan views. setScale and initTarget run only
        ' when the view kind flips. Example: moving from tab 1 to tab 2, both plan views, gives
        ' only the save step, a redraw and a status refresh.
        isPlanView = (viewContents < viewFrame)
        If isPlanView <> prev Then
            setScale() '平面用マウス移動描画スケールを設定
            initTarget()
        End If

        ' Frame views always rerun setMovez and setScale, even when the change was between two
        ' frame tabs.
        If Not isPlanView Then
            setMovez()
            setScale() '立面用マウス移動描画スケールを設定
        End If
        picCanvas.Refresh() '描画
        initStatusBar()
    End Sub

    'マウスをクリックした時の処理 (部材の作成)
    'This is NOT MouseClick event 
    Private Sub picCanvas_MouseUp(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles picCanvas.MouseUp
        ' The handler is driven by MouseUp and chooses by viewContents: 0 columns, 1 beams, 2
        ' slabs, 3 walls, 4 user loads. Clicks in frame views do nothing. Coordinates are raw
        ' picCanvas pixels.
        Dim xMouse As Integer
        Dim yMouse As Integer

        If isPlanView Then
            xMouse = e.X
            yMouse = e.Y
            If viewContents = 0 Then
                Dim x2 As Integer = -1
                Dim y2 As Integer = -1
                Dim pix As Integer = 6
                Dim retc As Integer

                '座標補正
                For i = 0 To shape.xnum - 1
                    ' Snapping takes the first grid line whose pixel lies strictly within 6 px,
                    ' and the loop stops at that match. Example: with xPos(0) = 100 and xPos(1) =
                    ' 108, a click at x = 105 is in range of both and resolves to index 0.
                    If xMouse > xPos(i) - pix And xMouse < xPos(i) + pix Then
                        x2 = i
                        Exit For
                    End If
                Next

                '座標補正
                For j = 0 To shape.ynum - 1
                    If yMouse > yPos(j) - pix And yMouse < yPos(j) + pix Then
                        y2 = j
                        Exit For
                    End If
                Next

                '柱作成処理
                If x2 <> -1 And y2 <> -1 Then
                    '選択中の柱リストを取得
                    If lvColumn.SelectedItems.Count = 0 Then
                        ' A column needs both axes snapped. The selection check and the top-floor
                        ' check (curFloor = shape.znum2 - 1) both come before makeColumn.
                        showError("柱リストが選択されていません")
                        Exit Sub
                    End If
                    If curFloor = shape.znum2 - 1 Then
                        showError("最上階に柱を配置することはできません")
                        Exit Sub
                    End If
                    retc = makeColumn(x2, y2)
                    ' Any result from makeColumn that is not negative marks the data changed and
                    ' redraws; a negative result leaves both untouched.
                    If retc >= 0 Then setChanged(1)

                    If retc = 0 Then
                        picCanvas.Refresh()
                    ElseIf retc > 0 Then
                        picCanvas.Refresh()
                    End If
                End If

            ElseIf viewContents = 1 Then '大梁
                ' A beam takes two clicks. The form fields xNode and yNode hold the start node
                ' between clicks, and -1 means no start node is pending.
                Dim x2 As Integer = -1
                Dim y2 As Integer = -1
                Dim pix As Integer = 6
                Dim reta As Integer

                '座標補正
                For i = 0 To shape.xnum - 1
                    If xMouse > xPos(i) - pix And xMouse < xPos(i) + pix Then
                        x2 = i
                        Exit For
                    End If
                Next

                '座標補正
                For j = 0 To shape.ynum - 1
                    If yMouse > yPos(j) - pix And yMouse < yPos(j) + pix Then
                        y2 = j
                        Exit For
                    End If
                Next

                ' A click with neither axis snapped is ignored and keeps any pending start node.
                If Not (x2 = -1 And y2 = -1) Then
                    If xNode = -1 Or yNode = -1 Then
                        '始点
                        If x2 <> -1 And y2 <> -1 Then
                            ' The start node must snap on both axes. It is drawn at once on a
                            ' temporary Graphics from CreateGraphics, with no full refresh.
                            Using gNode As Graphics = picCanvas.CreateGraphics
                                drawNode(gNode, x2, y2, 1)
                            End Using
                            xNode = x2
                            yNode = y2
                        End If
                    Else '終点

                        '選択中の梁リストを取得
                        If lvBeam.SelectedItems.Count = 0 Then
                            showError("大梁リストが選択されていません")

                        ElseIf xNode <> x2 And yNode <> y2 Then
                            ' On the end click the checks run in order. With both axes snapped,
                            ' the end must share an X or a Y index with the start. Example: start
                            ' (2,3), click snapped only on y = 3 with x off the grid gives x2 =
                            ' -1; it passes the first three checks, fails the fourth, and ends in
                            ' the cantilever branch.
                            showError("同一軸上にない梁は作成できません")

                        ElseIf xNode = x2 And yNode = y2 Then
                            showError("始端と終端が同じになっています")

                        ElseIf x2 <> -1 And y2 <> -1 Then
                            reta = makeBeam(xNode, yNode, x2, y2)
                            '未使用の柱の場合も追加
                        Else '片持ち梁

                            ' dir 1 or 2 depends on whether the mouse is left or right of the
                            ' start node's pixel X. dir 3 or 4 depends on whether the mouse pixel
                            ' Y is greater than the node's. If neither case matches, dir stays 0
                            ' and no beam is made.
                            Dim dir As Integer = 0 '方向 0(中) 1(左) 2(右) 3(上) 4(下)
                            '始端のみ
                            If y2 = yNode And x2 = -1 Then
                                If xMouse < xPos(xNode) Then
                                    dir = 1
                                Else
                                    dir = 2
                                End If
                                '終端のみ
                            ElseIf x2 = xNode And y2 = -1 Then
                                If yMouse > yPos(yNode) Then
                                    dir = 3 ' 上
                                Else
                                    dir = 4 ' 下
                                End If
                            End If

                            If dir > 0 Then
                                reta = makeCantiBeam(xNode, yNode, dir)
                            End If
                        End If

                        ' The pending start node is cleared after every end click, including those
                        ' that showed an error, so the next click starts a new beam.
                        xNode = -1
                        yNode = -1
                        picCanvas.Refresh()
                    End If
                End If

            ElseIf viewContents = 2 Then '床

                Dim reta As Integer
                Dim x2 As Integer = -1
                Dim y2 As Integer = -1

                ' plan slots 7 and 8 give a bay's span in grid steps along X and Y from node (i,
                ' j). The Y test can only pass when yPos falls as the index rises. Example:
                ' plan(1,0,7) = 2 means the bay runs from xPos(1) to xPos(3). Exit For leaves only
                ' the inner loop; the check after it ends the outer loop.
                For i = 0 To shape.xnum - 2
                    For j = 0 To shape.ynum - 2
                        '梁間
                        If plan(i, j, 7) > 0 And plan(i, j, 8) > 0 Then
                            If xMouse > xPos(i) And xMouse < xPos(i + plan(i, j, 7)) Then
                                If yMouse < yPos(j) And yMouse > yPos(j + plan(i, j, 8)) Then
                                    x2 = i '中心点を取得
                                    y2 = j
                                    Exit For
                                End If
                            End If
                        End If
                    Next

                    If x2 > -1 And y2 > -1 Then
                        Exit For
                    End If
                Next

                '選択中の床組リストを取得
                If lvSlabSet.SelectedItems.Count = 0 Then
                    ' The selection check runs after the search but before either make call, so it
                    ' also guards cantilever slabs.
                    showError("床組リストが選択されていません")
                    Exit Sub
                End If

                If x2 > -1 And y2 > -1 Then
                    reta = makeSlab(x2, y2)
                    If reta >= 0 Then
                        picCanvas.Refresh()
                    End If
                Else '片持床
                    ' A click outside every bay goes to makeCantiSlab with the raw pixel
                    ' coordinates rather than grid indexes.
                    reta = makeCantiSlab(xMouse, yMouse)
                    If reta >= 0 Then
                        picCanvas.Refresh()
                    End If
                End If

            ElseIf viewContents = 3 Or viewContents = 4 Then '壁,追加荷重
                '選択中の壁・荷重リストを取得
                Dim retc As Integer
                Dim x2 As Integer = -1
                Dim y2 As Integer = -1
                Dim xy As Integer = -1
                Dim pix As Integer = 4

                ' X-direction beams are tested first (xy = 0): a ±4 px band around the grid
                ' line. Clicks within 4 px after the start node are excluded.
                For i = 0 To shape.xnum - 2
                    For j = 0 To shape.ynum - 1
                        ' plan slot 0 flags an X beam and slot 1 holds its span; slots 2 and 3 do
                        ' the same for Y. Example: xPos(0) = 50, a span of 1 reaching xPos(1) =
                        ' 150, and yPos(2) = 300 make a click at (120, 302) give xy = 0, x2 = 0,
                        ' y2 = 2.
                        If plan(i, j, 0) > 0 And plan(i, j, 1) > 0 Then '大梁
                            If xPos(i) + pix < xMouse And xMouse < xPos(i + plan(i, j, 1)) Then
                                If yPos(j) - pix < yMouse And yMouse < yPos(j) + pix Then
                                    xy = 0
                                    x2 = i
                                    y2 = j
                                    Exit For
                                End If
                            End If
                        End If
                    Next

                    If xy <> -1 Then
                        Exit For
                    End If
                Next

                ' Y-direction beams (xy = 1) are tried only when no X beam was hit, so an X beam
                ' wins where the two overlap.
                If xy = -1 Then
                    For i = 0 To shape.xnum - 1
                        For j = 0 To shape.ynum - 2
                            If plan(i, j, 2) > 0 And plan(i, j, 3) > 0 Then '大梁
                                ' The Y band runs from yPos(j) + 4 down to yPos(j + span),
                                ' exclusive at both ends, and again relies on yPos falling as j
                                ' rises.
                                If yPos(j) + pix > yMouse And yMouse > yPos(j + plan(i, j, 3)) Then
                                    If xPos(i) - pix < xMouse And xMouse < xPos(i) + pix Then
                                        xy = 1
                                        x2 = i
                                        y2 = j
                                        Exit For
                                    End If
                                End If
                            End If
                        Next

                        If xy <> -1 Then
                            Exit For
                        End If
                    Next
                End If

                ' Walls and user loads share the hit test. Walls add a selection check and a
                ' top-floor check, user loads only a selection check, and xy passes the direction
                ' (0 = X, 1 = Y) to the make routine.
                If xy <> -1 Then
                    If viewContents = 3 Then '壁
                        If lvWall.SelectedItems.Count = 0 Then
                            showError("壁リストが選択されていません")
                            Exit Sub
                        End If
                        If curFloor = shape.znum2 - 1 Then
                            showError("最上階に壁を配置することはできません")
                            Exit Sub
                        End If

                        retc = makeWall(x2, y2, xy)

                        If retc >= 0 Then
                            picCanvas.Refresh()
                        End If
                    Else
                        '選択中の壁・荷重リストを取得
                        If lvUserLoad.SelectedItems.Count = 0 Then
                            showError("追加荷重リストが選択されていません")
                            Exit Sub
                        End If

                        retc = makeUserLoad(x2, y2, xy)

                        If retc >= 0 Then
                            picCanvas.Refresh()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    'Zoom In
    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnZoomIn.Click
        ' zoomNum stays within 0 to maxZoom, and a click at either limit does nothing. Each step
        ' runs setLenPix and then setScale in that order, before the redraw and the status update.
        If zoomNum < maxZoom Then
            zoomNum += 1
            setLenPix()
            setScale()
            picCanvas.Refresh()
            setStatus()
        End If
    End Sub

    'Zoom Out
    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnZoomOut.Click
        ' Zoom out mirrors zoom in, stopping at 0, with the same order of recalculation.
        If zoomNum > 0 Then
            zoomNum -= 1
            setLenPix()
            setScale()
            picCanvas.Refresh()
            setStatus()
        End If
    End Sub

End Class
