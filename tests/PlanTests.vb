Imports System.Reflection

' Plan editing through frmMain's own handlers, on a 3 x 2-bay building of three stories
' (levels 1F, 2F, 3F, RF = floors 0..3), with list entries as the list dialogs write them.
Public Class PlanTests

    Private Shared Function Run(f As frmMain, name As String, ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Private Shared Function Fld(f As frmMain, name As String) As Object
        Return GetType(frmMain).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function Plan(f As frmMain) As Integer(,,)
        Return DirectCast(Fld(f, "plan"), Integer(,,))
    End Function

    ' Runs act while answering every message box with answer; returns the messages shown.
    Private Shared Function Answer(answer1 As DialogResult, act As Action) As List(Of String)
        Dim tm = AnswerMessages(answer1)
        act()
        tm.Stop()
        Return New List(Of String)(Messages)
    End Function

    ' Shows frmMain (closing the opening dialog) and puts in the building and lists as
    ' frmBldInfo and the list dialogs leave them, then refreshes frmMain as fileNew does.
    Private Shared Function NewBuilding() As frmMain
        OnDialog(Of frmOpening)(Sub(d) d.Close())
        Dim f As New frmMain
        f.Show()
        WaitFor(Function() CInt(Fld(f, "opening")) = 1)
        initShape()
        With shape
            .xnum = 4 : .ynum = 3 : .znum = 4 : .znum2 = 4
            For i = 0 To 3
                .xname(i) = "X" & (i + 1)
                .zname(i) = (i + 1) & "F" : .zname2(i) = .zname(i)
            Next
            .zname(3) = "R" : .zname2(3) = "R"
            For i = 0 To 2
                .yname(i) = "Y" & (i + 1)
                .xlen(i) = 6000 : .zlen(i) = 3500 : .zlen2(i) = 3500
            Next
            .ylen(0) = 5000 : .ylen(1) = 5000
        End With
        Run(f, "initData")
        initColumnList(1) : listColumn(1).name = "C1" : listColumn(1).section = "200 x 200 x 9" : listColumn(1).dati(0) = 2
        initColumnList(2) : listColumn(2).name = "C2" : listColumn(2).section = "250 x 250 x 9" : listColumn(2).dati(0) = 2
        initBeamList(1) : listBeam(1).name = "G1" : listBeam(1).section = "400 x 200 x 8 x 13"
        initBeamList(2) : listBeam(2).name = "CG1" : listBeam(2).section = "300 x 150 x 6.5 x 9" : listBeam(2).dati(1) = 3
        initBeamList(3) : listBeam(3).name = "FG1" : listBeam(3).section = "400 x 800" : listBeam(3).dati(0) = 2
        initBeamList(4) : listBeam(4).name = "G2" : listBeam(4).section = "350 x 175 x 7 x 11"
        initLoadList(1) : listLoad(1).name = "事務室"
        ReDim Preserve listSlab(1) : listSlab(1).name = "DS1" : listSlab(1).loadIndex = 1
        initSlabSetList(1) : listSlabSet(1).name = "S1" : listSlabSet(1).memo = "デッキ" : listSlabSet(1).dati(9) = 1
        initSlabSetList(2) : listSlabSet(2).name = "CS1" : listSlabSet(2).type = 1 : listSlabSet(2).dati(9) = 1
        ReDim Preserve listSubBeam(1) : listSubBeam(1).name = "B1" : listSlabSet(2).dati(7) = 1
        initWallList(1) : listWall(1).name = "W1" : listWall(1).memo = "外壁"
        initUserLoadList(1) : listUserLoad(1).name = "U1" : listUserLoad(1).type = 1
        initUserLoadList(2) : listUserLoad(2).name = "U2" : listUserLoad(2).type = 2
        GetType(frmMain).GetField("plan", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, getPlanData(0))
        Run(f, "initControl")
        Run(f, "setScale")
        Return f
    End Function

    ' A click on the canvas at grid node (x, y), shifted by dx/dy pixels.
    Private Shared Sub Click(f As frmMain, x As Double, y As Double, Optional dx As Integer = 0, Optional dy As Integer = 0)
        Dim xp = DirectCast(Fld(f, "xPos"), Integer()), yp = DirectCast(Fld(f, "yPos"), Integer())
        Dim px = CInt(xp(CInt(Math.Floor(x))) + (x - Math.Floor(x)) * (xp(CInt(Math.Ceiling(x))) - xp(CInt(Math.Floor(x))))) + dx
        Dim py = CInt(yp(CInt(Math.Floor(y))) + (y - Math.Floor(y)) * (yp(CInt(Math.Ceiling(y))) - yp(CInt(Math.Floor(y))))) + dy
        Run(f, "picCanvas_MouseUp", f.picCanvas, New MouseEventArgs(MouseButtons.Left, 1, px, py, 0))
    End Sub

    Private Shared Sub Pick(lv As ListView, name As String)
        For Each it As ListViewItem In lv.Items
            it.Selected = (it.Text = name)
        Next
    End Sub

    ' Closes frmMain, answering いいえ to the unsaved-changes prompt.
    Private Shared Sub Quit(f As frmMain)
        Answer(DialogResult.No, Sub() f.Close())
        shape = New BldInfo() : initShape()    ' leaves no building behind for other tests
    End Sub

    Private Shared Sub Tab(f As frmMain, k As Integer)
        f.tabContents.SelectedIndex = k
    End Sub

    ' On floor 2F: columns, a two-span beam (G2), beams closing bay (0,0), a cantilever, a slab set,
    ' a wall and an additional load.
    Private Shared Sub PlaceFloor2(f As frmMain)
        f.cboTarget.SelectedIndex = 1
        Tab(f, 0) : Pick(f.lvColumn, "C1")
        Click(f, 0, 0) : Click(f, 1, 0) : Click(f, 2, 0)
        Tab(f, 1) : Pick(f.lvBeam, "G2")
        Click(f, 0, 0) : Click(f, 2, 0)          ' two spans X1-X3 on Y1
        Pick(f.lvBeam, "G1")
        Click(f, 0, 1) : Click(f, 1, 1)
        Click(f, 0, 0) : Click(f, 0, 1)
        Click(f, 1, 0) : Click(f, 1, 1)
        Pick(f.lvBeam, "CG1")
        Click(f, 3, 1) : Click(f, 3, 1, 30)      ' cantilever from X4 towards +X
        Tab(f, 2) : Pick(f.lvSlabSet, "S1")
        Click(f, 0.5, 0.5)
        Tab(f, 3) : Pick(f.lvWall, "W1")
        Click(f, 1, 0)
        Tab(f, 4) : Pick(f.lvUserLoad, "U1")
        Click(f, 0.5, 1)
    End Sub

    ' Answers the program's next file dialog (Mono's dialog form) with path.
    Private Shared Sub OnFileDialog(path As String)
        Dim tm As New Timer With {.Interval = 20}
        AddHandler tm.Tick, Sub()
                                For Each fm As Form In Application.OpenForms
                                    If fm.GetType().Name = "DialogForm" AndAlso fm.Visible Then
                                        tm.Stop()
                                        For Each c As Control In fm.Controls
                                            If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = path
                                        Next
                                        CType(fm.AcceptButton, Button).PerformClick()
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ' Every placement of PlaceFloor2 is on floor k.
    Private Shared Sub AssertFloor2(d As Integer(,,), Optional cantilever As Boolean = True)
        Assert.Equal({1, 1, 1}, {d(0, 0, 19), d(1, 0, 19), d(2, 0, 19)})
        Assert.Equal({4, 2, 4, -1}, {d(0, 0, 0), d(0, 0, 1), d(1, 0, 0), d(1, 0, 1)})
        Assert.Equal({1, 1, 1, 1}, {d(0, 1, 0), d(0, 0, 2), d(1, 0, 2), d(0, 0, 3)})
        If cantilever Then Assert.Equal(2, d(3, 1, 12))
        Assert.Equal({1, 1, 1}, {d(0, 0, 6), d(0, 0, 7), d(0, 0, 8)})
        Assert.Equal(1, d(0, 0, 4))
        Assert.Equal(1, d(0, 1, 9))
    End Sub

    <Fact>
    Public Sub PlaceAndEraseOnPlan()
        Dim f = NewBuilding()
        ' An additional load is refused on the lowest floor; the foundation beam is placed.
        Tab(f, 1) : Pick(f.lvBeam, "FG1") : Click(f, 0, 2) : Click(f, 1, 2)
        Tab(f, 4) : Pick(f.lvUserLoad, "U1")
        Assert.Equal({"最下階の梁に追加荷重を配置することはできません"}, Answer(DialogResult.OK, Sub() Click(f, 0.5, 2)))
        Assert.Equal(3, Plan(f)(0, 2, 0))
        Assert.Equal(0, Plan(f)(0, 2, 9))
        PlaceFloor2(f)
        AssertFloor2(Plan(f))
        ' Repeat splits a drag into single spans; lnkUndoNode forgets a picked start node.
        Tab(f, 1) : Pick(f.lvBeam, "G1") : f.chkRepeat.Checked = True
        Click(f, 0, 2) : Click(f, 3, 2)
        f.chkRepeat.Checked = False
        Click(f, 0, 1) : f.lnkUndoNode.Links(0).Enabled = True
        Run(f, "lnkUndoNode_LinkClicked", Nothing, Nothing)
        Click(f, 2, 1) : Click(f, 3, 1)
        ' A cantilever slab beside the Y beam on X4 between two cantilevers.
        Pick(f.lvBeam, "G1") : Click(f, 3, 0) : Click(f, 3, 1)
        Pick(f.lvBeam, "CG1") : Click(f, 3, 0) : Click(f, 3, 0, 30)
        Tab(f, 2) : Pick(f.lvSlabSet, "CS1")
        Click(f, 3, 0.5, 20)
        Assert.Equal(2, Plan(f)(3, 0, 18))
        Tab(f, 1)
        Dim p = Plan(f)
        Assert.Equal({1, 1, 1, 1, 1, 1}, {p(0, 2, 0), p(0, 2, 1), p(1, 2, 0), p(1, 2, 1), p(2, 2, 0), p(2, 2, 1)})
        Assert.Equal({1, 1, 1}, {p(2, 1, 0), p(2, 1, 1), p(1, 1, 0) + 1})
        ' Erasing: the counts go back (an additional load's too), and a two-span beam goes whole,
        ' with the wall on it.
        Tab(f, 4) : Pick(f.lvUserLoad, "U2") : Click(f, 0, 0.5)
        Pick(f.lvUserLoad, "荷重なし") : Click(f, 0, 0.5)
        Assert.Equal({0, 0}, {Plan(f)(0, 0, 10), listUserLoad(2).used})
        Dim used = listColumn(1).used
        Tab(f, 0) : Pick(f.lvColumn, "柱なし") : Click(f, 2, 0)
        Assert.Equal(0, Plan(f)(2, 0, 19))
        Assert.Equal(used - 1, listColumn(1).used)
        Tab(f, 1) : Pick(f.lvBeam, "梁なし") : Click(f, 0, 0) : Click(f, 2, 0)
        p = Plan(f)
        Assert.Equal({0, 0, 0, 0, 0, 0}, {p(0, 0, 0), p(0, 0, 1), p(1, 0, 0), p(1, 0, 1), p(0, 0, 4), p(0, 0, 6)})
        Assert.Equal(0, listBeam(4).used)
        Quit(f)
    End Sub

    <Fact>
    Public Sub FloorsElevationZoomAndColour()
        Dim f = NewBuilding()
        PlaceFloor2(f)
        Run(f, "lnkNext_MouseClick", Nothing, Nothing)
        Assert.Equal(2, f.cboTarget.SelectedIndex)
        Assert.Equal(0, Plan(f)(0, 0, 0))
        Run(f, "lnkBefore_MouseClick", Nothing, Nothing)
        AssertFloor2(Plan(f))
        ' Elevation: frames Y1, Y2, Y3, then X1..X4.
        Tab(f, 5)
        Assert.Equal(7, f.cboTarget.Items.Count)
        Assert.Equal("Y1", f.cboTarget.Text)
        Dim fr = DirectCast(Fld(f, "frame"), Integer(,,))
        Assert.Equal({4, 2, 1, 1}, {fr(0, 1, 0), fr(0, 1, 1), fr(0, 1, 4), fr(1, 1, 4)})
        Run(f, "lnkNext_MouseClick", Nothing, Nothing)
        Assert.Equal("Y2", f.cboTarget.Text)
        fr = DirectCast(Fld(f, "frame"), Integer(,,))
        Assert.Equal({1, 1, 0, 2}, {fr(0, 1, 0), fr(0, 1, 1), fr(0, 1, 4), fr(3, 1, 20)})
        ' Back on the plan the floors and their placements are as they were.
        Tab(f, 0)
        f.cboTarget.SelectedIndex = 1
        AssertFloor2(Plan(f))
        ' Zoom in and out, menu and toolbar, up to their limits.
        Dim xp = DirectCast(Fld(f, "xPos"), Integer())
        Dim w = xp(1) - xp(0)
        f.mnuZoomIn.PerformClick()
        Assert.True(xp(1) - xp(0) > w)
        For i = 1 To 10 : f.btnZoomIn.PerformClick() : Next
        Assert.False(f.mnuZoomIn.Enabled)
        For i = 1 To 12 : f.mnuZoomOut.PerformClick() : Next
        Assert.False(f.btnZoomOut.Enabled)
        Assert.True(xp(1) - xp(0) < w)
        ' Dark and light colour schemes.
        f.cboColor.SelectedIndex = 1
        Assert.Equal(Drawing.Color.FromArgb(64, 64, 64), f.picCanvas.BackColor)
        f.cboColor.SelectedIndex = 0
        Assert.Equal(Drawing.Color.White, f.picCanvas.BackColor)
        Quit(f)
    End Sub

    <Fact>
    Public Sub CopyFromFloorBelow()
        Dim f = NewBuilding()
        PlaceFloor2(f)
        f.cboTarget.SelectedIndex = 2
        Assert.True(f.lnkColumnCopy.Enabled And f.lnkBeamCopy.Enabled)
        CopyAll(f)
        AssertFloor2(Plan(f))
        Assert.Equal(2, listColumn(1).used \ 3)
        Assert.Equal(2, listBeam(2).used)
        ' Floor 2F keeps its own placements.
        f.cboTarget.SelectedIndex = 1
        AssertFloor2(Plan(f))
        Quit(f)
    End Sub

    ' Copies every kind from the floor below, as the user clicks the copy links per tab.
    Private Shared Sub CopyAll(f As frmMain)
        Tab(f, 0) : Run(f, "lnkColumnCopy_LinkClicked", Nothing, Nothing)
        Tab(f, 1) : Run(f, "lnkBeamCopy_LinkClicked", Nothing, Nothing)
        Tab(f, 2) : Run(f, "lnkSlabCopy_LinkClicked", Nothing, Nothing)
        Tab(f, 3) : Run(f, "lnkWallCopy_LinkClicked", Nothing, Nothing)
        Tab(f, 4) : Run(f, "lnkLoadCopy_LinkClicked", Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub DeleteFromFloorAndAll()
        Dim f = NewBuilding()
        PlaceFloor2(f)
        f.cboTarget.SelectedIndex = 2
        CopyAll(f)
        Dim p = Plan(f)
        Answer(DialogResult.Yes, Sub() f.mnuDelUserLoad.PerformClick())
        Assert.Equal({0, 1}, {p(0, 1, 9), listUserLoad(1).used})
        Answer(DialogResult.Yes, Sub() f.mnuDelWall.PerformClick())
        Assert.Equal({0, 1}, {p(0, 0, 4), listWall(1).used})
        Answer(DialogResult.Yes, Sub() f.mnuDelSlab.PerformClick())
        Assert.Equal({0, 1}, {p(0, 0, 6), listSlabSet(1).used})
        ' 大梁 on 2F: the beams and all that stands on them go, the columns stay.
        f.cboTarget.SelectedIndex = 1
        p = Plan(f)
        Answer(DialogResult.No, Sub() f.mnuDelBeam.PerformClick())
        Assert.Equal(4, p(0, 0, 0))
        Answer(DialogResult.Yes, Sub() f.mnuDelBeam.PerformClick())
        For Each k In {0, 1, 2, 3, 4, 6, 7, 9, 12}
            Assert.Equal(0, p(0, 0, k) + p(1, 0, k) + p(0, 1, k) + p(3, 1, k))
        Next
        Assert.Equal({1, 1, 1}, {p(0, 0, 19), listBeam(2).used, listBeam(4).used})
        ' 全削除 from a plan tab on 3F clears every floor.
        f.cboTarget.SelectedIndex = 2
        Tab(f, 1)
        Answer(DialogResult.Yes, Sub() f.mnuDelAll.PerformClick())
        Assert.Equal(0, f.tabContents.SelectedIndex)
        For k = 0 To 3
            f.cboTarget.SelectedIndex = k
            Assert.Equal(0, Plan(f)(0, 0, 19) + Plan(f)(0, 0, 0))
        Next
        Assert.Equal({0, 0}, {listColumn(1).used, listBeam(1).used})
        Quit(f)
    End Sub

    <Fact>
    Public Sub ListCleanupRemovesOnlyUnused()
        Dim f = NewBuilding()
        PlaceFloor2(f)
        ' The two-span beam goes, with its wall and the slab set of its bay.
        Tab(f, 1) : Pick(f.lvBeam, "梁なし") : Click(f, 0, 0) : Click(f, 2, 0)
        Tab(f, 4)
        Dim msgs = Answer(DialogResult.Yes, Sub() f.mnuListClean.PerformClick())
        Dim info = (From it As ListViewItem In f.lvInfo.Items Select it.Text.Trim()).ToArray()
        Assert.Equal({"計 1 個の柱リストを削除しました", "計 2 個の大梁リストを削除しました", "計 1 個の床荷重リストを削除しました",
                      "計 1 個のスラブリストを削除しました", "計 1 個の小梁リストを削除しました", "計 2 個の床組リストを削除しました",
                      "計 1 個の壁リストを削除しました", "計 1 個の追加荷重リストを削除しました"}, info)
        Assert.Equal({"C1", "G1", "CG1", "U1"}, {listColumn(1).name, listBeam(1).name, listBeam(2).name, listUserLoad(1).name}.Where(Function(n) True).ToArray())
        Assert.Equal({2, -1, -1, 1, -1, -1}, {f.lvColumn.Items.Count, listBeam(3).used, listBeam(4).used, listUserLoad(1).used, listUserLoad(2).used, listWall(1).used})
        Assert.Equal(2, f.lvUserLoad.Items.Count)
        Answer(DialogResult.Yes, Sub() f.mnuListClean.PerformClick())
        Assert.Equal("未使用の部材リストはありません", f.lvInfo.Items(0).Text.Trim())
        Quit(f)
    End Sub

    Private Shared Function TempFile() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), "plan" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".ezs")
    End Function

    <Fact>
    Public Sub SaveAndOpenRoundTrip()
        Dim f = NewBuilding()
        PlaceFloor2(f)
        f.cboTarget.SelectedIndex = 2
        CopyAll(f)
        Dim path = TempFile(), name = IO.Path.GetFileNameWithoutExtension(path)
        OnFileDialog(path) : f.mnuName.PerformClick()
        Assert.True(IO.File.Exists(path))
        Assert.Equal(name & " - かんたん鉄骨造", f.Text)
        ' A change, then いいえ/中止 at the prompts of new, open and close keeps it.
        Tab(f, 0) : Pick(f.lvColumn, "C2") : Click(f, 3, 2)
        Assert.Equal({"現在のデータを破棄して新規データを作成します. よろしいですか?"}, Answer(DialogResult.No, Sub() f.mnuNew.PerformClick()))
        OnFileDialog(path)
        Assert.Equal({"データが変更されています. 保存しますか?"}, Answer(DialogResult.Cancel, Sub() f.mnuOpen.PerformClick()))
        Answer(DialogResult.Cancel, Sub() f.Close())
        Assert.True(f.Visible)
        ' はい where the save fails (its folder is gone): neither the open nor the close goes on.
        Dim curPath = GetType(frmMain).GetField("curPath", BindingFlags.NonPublic Or BindingFlags.Instance)
        curPath.SetValue(f, IO.Path.Combine(path & ".gone", "x.ezs"))
        OnFileDialog(path)
        Assert.Equal({"データが変更されています. 保存しますか?", "ファイルの書き出し中にエラーが発生しました"}, Answer(DialogResult.Yes, Sub() f.mnuOpen.PerformClick()))
        Answer(DialogResult.Yes, Sub() f.Close())
        Assert.True(f.Visible)
        curPath.SetValue(f, path)
        Assert.Equal(2, Plan(f)(3, 2, 19))
        ' 開く with いいえ, from a plan tab on 3F: every placement is back, and only there.
        Tab(f, 1)
        OnFileDialog(path)
        Answer(DialogResult.No, Sub() f.mnuOpen.PerformClick())
        Assert.Equal(name & " - かんたん鉄骨造", f.Text)
        Assert.Equal({0, 0}, {Plan(f)(0, 0, 19), Plan(f)(3, 2, 19)})
        f.cboTarget.SelectedIndex = 1
        AssertFloor2(Plan(f))
        f.cboTarget.SelectedIndex = 2
        AssertFloor2(Plan(f))
        Assert.Equal({"C1", "G2", "W1", "U1", "事務室", "外壁"}, {listColumn(1).name, listBeam(4).name, listWall(1).name, listUserLoad(1).name, listLoad(1).name, listWall(1).memo})
        ' 上書き保存 after an erase writes the same file.
        Pick(f.lvColumn, "柱なし") : Click(f, 0, 0)
        f.mnuSave.PerformClick()
        OnFileDialog(path) : f.mnuOpen.PerformClick()
        f.cboTarget.SelectedIndex = 2
        Assert.Equal({0, 1}, {Plan(f)(0, 0, 19), Plan(f)(1, 0, 19)})
        Quit(f)
    End Sub

    <Fact>
    Public Sub RecentFileOpensAfterRestart()
        Dim f = NewBuilding()
        listRecent = Nothing
        PlaceFloor2(f)
        Dim path = TempFile(), name = IO.Path.GetFileNameWithoutExtension(path)
        OnFileDialog(path) : f.mnuName.PerformClick()
        Pick(f.lvColumn, "C2") : Click(f, 3, 2)
        Quit(f)
        ' Restart: the opening dialog lists the file and opens it.
        Dim listed = 0
        OnDialog(Of frmOpening)(Sub(d)
                                    listed = d.lvRecent.Items.Count
                                    d.lvRecent.Items(0).Selected = True
                                    GetType(frmOpening).GetMethod("lnkRecent_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, {Nothing, Nothing})
                                End Sub)
        Dim g As New frmMain
        g.Show()
        WaitFor(Function() CInt(Fld(g, "opening")) = 1)
        Assert.Equal(1, listed)
        Assert.Equal(name & " - かんたん鉄骨造", g.Text)
        g.cboTarget.SelectedIndex = 1
        AssertFloor2(Plan(g))
        Assert.Equal(0, Plan(g)(3, 2, 19))
        ' The recent menu holds it too; opening it again asks first about unsaved changes.
        Assert.Equal(name & " (" & path & ")", g.mnuRecent0.Text)
        Tab(g, 0) : Pick(g.lvColumn, "C2") : Click(g, 3, 2)
        Answer(DialogResult.Cancel, Sub() g.mnuRecent0.PerformClick())
        Assert.Equal(2, Plan(g)(3, 2, 19))
        Answer(DialogResult.No, Sub() g.mnuRecent0.PerformClick())
        Assert.Equal(0, Plan(g)(3, 2, 19) + CInt(Fld(g, "curFloor")))
        Quit(g)
    End Sub

End Class
