Imports System.Reflection

' Floor loads, slabs and slab sets, edited through frmEditLoad and frmEditSlabSet as the main
' window's list links open them.
Public Class LoadListTests

    ' The main window after its start (initData has run); the opening dialog is closed.
    Private Function OpenMain() As frmMain
        Dim opened As Boolean = False
        OnDialog(Of frmOpening)(Sub(d)
                                    opened = True
                                    d.Close()
                                End Sub)
        Dim f As New frmMain
        f.Show()
        ' Waits only until the opening dialog's handler has run.
        WaitFor(Function() opened)
        Return f
    End Function

    ' Closes the main window, answering its save prompt with No; returns whether it asked, which
    ' it does only when a dialog reported an edit.
    Private Function CloseMain(f As frmMain) As Boolean
        Dim tm = AnswerMessages(DialogResult.No)
        f.Close()
        tm.Stop()
        ' A count of 1 means exactly one prompt, the save question, was answered; with no reported
        ' edit the count is 0.
        Return Messages.Count = 1
    End Function

    ' Calls a private event handler (link click, button click) of a form.
    Private Sub Fire(target As Object, handler As String)
        ' Passes Nothing for both sender and e, so this suits only handlers that use neither.
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {Nothing, Nothing})
    End Sub

    <Fact>
    Public Sub LoadAndSlabAreDefinedAndCancelRestoresThem()
        Dim f = OpenMain()

        ' The handler is in place before Fire raises the list link, which opens the load dialog.
        OnDialog(Of frmEditLoad)(Sub(d)
                                     d.txtName.Text = "事務室"
                                     d.txtCompName0.Text = "仕上げ"
                                     d.txtComp0.Text = "600"
                                     d.txtCompName2.Text = "スラブ"    ' packed to slot 1
                                     d.txtComp2.Text = "2400"
                                     ' The assertions place live load 0 (2900) at dati(9), live
                                     ' load 1 (1800) at dati(5) and live load 2 (800) at dati(6).
                                     d.txtLive0.Text = "2900"
                                     d.txtLive1.Text = "1800"
                                     d.txtLive2.Text = "800"
                                     PressLink(d.lnkAdd)
                                     d.txtSlabName.Text = "S1"
                                     ' Combo index 0 is the first defined load, which is stored as
                                     ' loadIndex 1 because list entry 0 is unused.
                                     d.cboSlabLoad.SelectedIndex = 0
                                     PressLink(d.lnkSlabAdd)
                                     d.btnOk.PerformClick()
                                 End Sub)
        Fire(f, "lnkLoadList_LinkClicked")

        Assert.Equal(2, listLoad.Length)
        Dim ld = listLoad(1)
        Assert.Equal("事務室", ld.name)
        Assert.Equal({"仕上げ", "スラブ", "", "", ""}, ld.loadName)
        Assert.Equal({600, 2400, 0}, ld.dati.Take(3).ToArray())
        Assert.Equal({1800, 800, 0, 0, 2900}, ld.dati.Skip(5).Take(5).ToArray())
        ' The dead load is 600 + 2400 = 3000, and each further total adds one live load: 3000 +
        ' 1800 = 4800, 3000 + 800 = 3800 and 3000 + 2900 = 5900.
        Assert.Equal({3000, 4800, 3800, 5900}, ld.total.Take(4).ToArray())
        Assert.Equal("S1", listSlab(1).name)
        Assert.Equal(1, listSlab(1).loadIndex)

        ' 中止 throws away what the dialog added.
        Dim added As Integer
        OnDialog(Of frmEditLoad)(Sub(d)
                                     d.txtName.Text = "倉庫"
                                     PressLink(d.lnkAdd)
                                     d.txtSlabName.Text = "S2"
                                     d.cboSlabLoad.SelectedIndex = 1
                                     PressLink(d.lnkSlabAdd)
                                     ' Counted while the dialog is still open: entry 0, S1 and the
                                     ' new S2 make 3.
                                     added = listSlab.Length
                                     d.btnCancel.PerformClick()
                                 End Sub)
        Fire(f, "lnkLoadList_LinkClicked")

        Assert.Equal(3, added)
        Assert.Equal(2, listLoad.Length)
        Assert.Equal(2, listSlab.Length)
        Assert.Equal(3000, listLoad(1).total(0))
        ' The first dialog confirmed with OK and reported an edit, so closing asks to save.
        Assert.True(CloseMain(f))
    End Sub

    <Fact>
    Public Sub SlabSetWithEqualSubBeamsIsListed()
        Dim f = OpenMain()
        ' The load, slab and sub-beam are placed straight into the global lists, so the slab set
        ' dialog offers them in its combos.
        initLoadList(1)
        listLoad(1).name = "事務室"
        ReDim listSlab(1)
        listSlab(1).name = "S1"
        listSlab(1).loadIndex = 1
        ReDim listSubBeam(1)
        listSubBeam(1).name = "B1"
        listSubBeam(1).section = "198 x 99 x 4.5 x 7"

        OnDialog(Of frmEditSlabSet)(Sub(d)
                                        d.txtName.Text = "FS1"
                                        d.cboType.SelectedIndex = 1     ' X方向 等間隔
                                        d.txtNum1.Text = "2"
                                        d.cboSub1.SelectedIndex = 0
                                        d.cboSlab0.SelectedIndex = 0
                                        PressLink(d.lnkAdd)
                                        d.btnOk.PerformClick()
                                    End Sub)
        Fire(f, "lnkSlabSet_LinkClicked")

        Assert.Equal(2, listSlabSet.Length)
        Dim ss = listSlabSet(1)
        Assert.Equal({1, 0, 2, 0, 0, 0, 0, 1, 0, 1, 0}, ss.dati.Take(11).ToArray())
        Assert.Equal(0, ss.type)
        Assert.Equal(2, ss.imgIndex)
        Assert.Equal("FS1", f.lvSlabSet.Items(1).Text)

        ' The plan layout reads it as two sub-beams and three slab panels.
        Dim slab(,) As Integer = Nothing, beam(,) As Integer = Nothing, ns, nb As Integer
        ' Two equally spaced sub-beams across the 3000 x 3000 bay divide it into three slab
        ' panels.
        infoSlabPlan(0, 0, 3000, 3000, 1, 1, slab, beam, ns, nb)
        Assert.Equal(3, ns)
        Assert.Equal(2, nb)
        Assert.True(CloseMain(f))
    End Sub

    <Fact>
    Public Sub SlabSetWithoutSlabIsRefused()
        Dim f = OpenMain()

        OnDialog(Of frmEditSlabSet)(Sub(d)
                                        d.txtName.Text = "FS2"
                                        ' The answer is armed only around lnkAdd, where the
                                        ' missing slab is refused; btnOk then closes with nothing
                                        ' added.
                                        Dim tm = AnswerMessages(DialogResult.OK)
                                        PressLink(d.lnkAdd)
                                        tm.Stop()
                                        d.btnOk.PerformClick()
                                    End Sub)
        Fire(f, "lnkSlabSet_LinkClicked")

        Assert.Equal({"スラブを選択してください"}, Messages)
        ' Only the unused entry 0 remains.
        Assert.Equal(1, listSlabSet.Length)
        f.Close()
    End Sub

End Class
