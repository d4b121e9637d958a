' Event handlers on the main form that clear one kind of placement data from the current floor,
' copy added loads from the floor below, remove unused member lists, and open a sub-member dialog
' and an external print run. Each clear handler asks for confirmation, walks the shared plan array
' by grid x, grid y and a ListBN slot, lowers the used count of the list entry a slot points to,
' and zeroes the slot. The used counters on listBeam, listSlabSet, listWall and listUserLoad are
' changed together with the plan slots that reference them. Every handler that edits plan ends by
' repainting picCanvas and calling setChanged(1).
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '表示最大倍率

    '平面表示かどうか

    '表示中の階

    '平面プラン２次元配列データ（各階の配置部材番号データ）

    'プリント番号


    Private Sub mnuDelBeam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelBeam.Click
        Dim i, j, k As Integer

        ' Only a return of 1 from showConfirm goes ahead; any other value leaves plan and the
        ' counters untouched.
        If showConfirm("この階の大梁の配置データをすべて削除します. よろしいですか?") = 1 Then
            'プラン上の大梁等を削除
            For i = 0 To shape.xnum - 1
                For j = 0 To shape.ynum - 1
                    ' A slot value of 0 means empty, so only positive entries are looked up, and a
                    ' counter is only lowered while above zero so it never goes negative.
                    If plan(i, j, ListBN.BExl) > 0 Then
                        If listBeam(plan(i, j, ListBN.BExl)).used > 0 Then listBeam(plan(i, j, ListBN.BExl)).used -= 1
                    End If
                    If plan(i, j, ListBN.BEyt) > 0 Then
                        If listBeam(plan(i, j, ListBN.BEyt)).used > 0 Then listBeam(plan(i, j, ListBN.BEyt)).used -= 1
                    End If
                    ' Slots BEC through BEJt are handled without the > 0 check, so an empty slot
                    ' looks up entry 0 of listBeam.
                    For k = ListBN.BEC To ListBN.BEJt
                        If listBeam(plan(i, j, k)).used > 0 Then listBeam(plan(i, j, k)).used -= 1
                    Next k
                    ' Clears every slot of the cell, not only the beam slots, except DatCF, which
                    ' keeps its value.
                    For k = 0 To ListBN.DatNum - 1
                        If k <> ListBN.DatCF Then plan(i, j, k) = 0
                    Next k
                Next j
            Next i

            picCanvas.Refresh()
            setChanged(1)
        End If
    End Sub

    Private Sub mnuDelSlab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelSlab.Click
        Dim i, j, k As Integer

        If showConfirm("この階の床組の配置データをすべて削除します. よろしいですか?") = 1 Then
            'プラン上のスラブセット等を削除
            For i = 0 To shape.xnum - 2
                For j = 0 To shape.ynum - 2
                    If plan(i, j, ListBN.DatSLin) > 0 Then
                        If listSlabSet(plan(i, j, ListBN.DatSLin)).used > 0 Then listSlabSet(plan(i, j, ListBN.DatSLin)).used -= 1
                        plan(i, j, ListBN.DatSLin) = 0
                    End If
                    ' Each slot from DatSlab to DatBrace2 is counted against listSlabSet and
                    ' zeroed, with no > 0 check on the slot.
                    For k = ListBN.DatSlab To ListBN.DatBrace2
                        If listSlabSet(plan(i, j, k)).used > 0 Then listSlabSet(plan(i, j, k)).used -= 1
                        plan(i, j, k) = 0
                    Next k
                Next j
            Next i

            picCanvas.Refresh()
            setChanged(1)
        End If
    End Sub

    Private Sub mnuDelWall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelWall.Click
        Dim i, j As Integer

        If showConfirm("この階の壁面の配置データをすべて削除します. よろしいですか?") = 1 Then
            '壁面基本データをすべて削除
            For i = 0 To shape.xnum - 1
                For j = 0 To shape.ynum - 1
                    ' Walls are stored in two slots per cell, DatWXY and DatWYX, and each is
                    ' released on its own.
                    If plan(i, j, ListBN.DatWXY) > 0 Then
                        If listWall(plan(i, j, ListBN.DatWXY)).used > 0 Then listWall(plan(i, j, ListBN.DatWXY)).used -= 1
                        plan(i, j, ListBN.DatWXY) = 0
                    End If
                    If plan(i, j, ListBN.DatWYX) > 0 Then
                        If listWall(plan(i, j, ListBN.DatWYX)).used > 0 Then listWall(plan(i, j, ListBN.DatWYX)).used -= 1
                        plan(i, j, ListBN.DatWYX) = 0
                    End If
                Next j
            Next i

            picCanvas.Refresh()
            setChanged(1)
        End If
    End Sub

    Private Sub lnkLoadCopy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadCopy.LinkClicked
        'すぐ下の階の追加荷重配置データをコピー
        Dim i, j As Integer

        ' On the first floor nothing happens; from the second floor up, listFloor(curFloor - 1)
        ' holds the floor below.
        If curFloor > 1 Then

            'X方向小梁への追加荷重
            For i = 0 To shape.ynum - 1
                ' Here the outer loop runs over y and the inner over x, so plan is indexed (j, i);
                ' a load is copied only where this floor has a BExl beam and a DatDSL1 entry and
                ' the floor below has a load.
                For j = 0 To shape.xnum - 2
                    'PlanData.ListFloorメンバ変数
                    If plan(j, i, ListBN.BExl) > 0 And plan(j, i, ListBN.DatDSL1) > 0 And listFloor(curFloor - 1).dati(j, i, ListBN.DatUXY) > 0 Then
                        ' Example: if this cell holds load 2 and the floor below holds 3,
                        ' listUserLoad(2).used drops by one and listUserLoad(3).used rises by one.
                        If plan(j, i, ListBN.DatUXY) > 0 Then listUserLoad(plan(j, i, ListBN.DatUXY)).used -= 1
                        plan(j, i, ListBN.DatUXY) = listFloor(curFloor - 1).dati(j, i, ListBN.DatUXY)
                        ' Each copied load adds one use, and the load it replaces gives one back, so a
                        ' later delete or list cleanup counts it.
                        listUserLoad(plan(j, i, ListBN.DatUXY)).used += 1
                    End If
                Next j
            Next i

            'Y方向小梁への追加荷重
            For i = 0 To shape.xnum - 1
                For j = 0 To shape.ynum - 2
                    'PlanData.ListFloorメンバ変数
                    If plan(i, j, ListBN.BEyt) > 0 And plan(i, j, ListBN.DatDSL2) > 0 And listFloor(curFloor - 1).dati(i, j, ListBN.DatUYX) > 0 Then
                        If plan(i, j, ListBN.DatUYX) > 0 Then listUserLoad(plan(i, j, ListBN.DatUYX)).used -= 1
                        plan(i, j, ListBN.DatUYX) = listFloor(curFloor - 1).dati(i, j, ListBN.DatUYX)
                        listUserLoad(plan(i, j, ListBN.DatUYX)).used += 1
                    End If
                Next j
            Next i

            ' setSlabSpan runs after both passes and before the repaint.
            Call setSlabSpan()
            setChanged(1)
            picCanvas.Refresh()
        End If
    End Sub

    Private Sub mnuDelUserLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelUserLoad.Click
        Dim i, j As Integer

        If showConfirm("この階の追加荷重の配置データをすべて削除します. よろしいですか?") = 1 Then
            '追加荷重基本データをすべて削除
            For i = 0 To shape.xnum - 1
                For j = 0 To shape.ynum - 1
                    If plan(i, j, ListBN.DatUXY) > 0 Then
                        If listUserLoad(plan(i, j, ListBN.DatUXY)).used > 0 Then listUserLoad(plan(i, j, ListBN.DatUXY)).used -= 1
                        plan(i, j, ListBN.DatUXY) = 0
                    End If
                    If plan(i, j, ListBN.DatUYX) > 0 Then
                        If listUserLoad(plan(i, j, ListBN.DatUYX)).used > 0 Then listUserLoad(plan(i, j, ListBN.DatUYX)).used -= 1
                        plan(i, j, ListBN.DatUYX) = 0
                    End If
                Next j
            Next i

            picCanvas.Refresh()
            setChanged(1)
        End If
    End Sub

    Private Sub mnuListClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuListClean.Click
        Dim num(), total, i As Integer

        If showConfirm("使われていない部材リストを削除します. よろしいですか?") = 1 Then
            ' In plan view, putPlanData runs first, so the plan being edited is stored before
            ' listCleanup counts what is unused.
            If (isPlanView) Then Call putPlanData()

            ' listCleanup returns one removed-entry count per ListBN group index; the counts are
            ' summed to decide whether anything was removed.
            num = listCleanup

            total = 0
            For i = 0 To ListBN.ArrayNum - 1
                total += num(i)
            Next i

            lvInfo.Items.Clear()

            If total = 0 Then
                showInfo("未使用の部材リストはありません", 1, -1, -1, -1)
                Exit Sub
            End If

            ' Labels used only in the messages below; group indices not assigned stay Nothing.
            Dim LName(ListBN.ArrayNum - 1) As String

            LName(ListBN.GC) = "柱"
            LName(ListBN.GB) = "大梁"
            LName(ListBN.GSLs) = "床荷重"
            LName(ListBN.GSLp) = "スラブ"
            LName(ListBN.GSL) = "小梁"
            LName(ListBN.GSL2) = "床組"
            LName(ListBN.GBR) = "ブレース"
            LName(ListBN.GW) = "壁"
            LName(ListBN.GUL) = "追加荷重"

            For i = 0 To ListBN.ArrayNum - 1
                If num(i) > 0 Then
                    ' Only the column, beam, slab-set, wall and user-load groups get their list
                    ' views rebuilt; other groups only get a message.
                    Select Case i
                        Case ListBN.GC : Call initColumnLv()
                        Case ListBN.GB : Call initBeamLv()
                        Case ListBN.GSL2 : Call initSlabSetLv()
                        Case ListBN.GW : Call initWallLv()
                        Case ListBN.GUL : Call initUserLoadLv()
                    End Select

                    showInfo("計 " & num(i) & " 個の" & LName(i) & "リストを削除しました", 1, -1, -1, -1)
                End If
            Next i

            ' Reached only when total is above zero, because the empty case exits early without
            ' marking a change.
            setChanged(1)

        End If
    End Sub

    Private Sub lnkSubMemb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSubMemb.LinkClicked
        Dim Frm As New frmSubMemb

        ' The dialog is modal, so Dispose runs only after it closes.
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub lnkPrintMat_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPrintMat.LinkClicked
        Dim reg As Microsoft.Win32.RegistryKey

        'レジストリ格納
        Call putRegistry()

        '別プロセス印刷実行
        Call runMatExe(99)

        '印刷番号レジストリチェック
        Try
            ' If the key is missing, the value is absent or any exception occurs, prnPageNum2
            ' falls back to 1.
            reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keyStart, True)

            If reg Is Nothing Then
                prnPageNum2 = 1
            Else
                prnPageNum2 = CInt(reg.GetValue("PageNum2", 1))
                reg.Close()
            End If

        Catch ex As Exception
            prnPageNum2 = 1
        End Try

    End Sub

End Class
