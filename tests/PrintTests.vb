Imports System.Drawing

Public Class PrintTests

    ' Two stories of 3.5 m over two 6 m bays (x) and one 4 m bay (y): square-tube columns, H beams
    ' on every grid line of levels 1 and R, slab sets on both levels, an X brace in the first story
    ' of line A and a user load on a beam of level 1. Calculated through TCalc and TCalcStr.
    Friend Shared Sub sample()
        initShape() : initPrint()
        shape.xnum = 3 : shape.ynum = 2 : shape.znum = 3 : shape.znum2 = 3
        shape.xlen(0) = 6000 : shape.xlen(1) = 6000 : shape.ylen(0) = 4000
        shape.xname(0) = "1" : shape.xname(1) = "2" : shape.xname(2) = "3" : shape.yname(0) = "A" : shape.yname(1) = "B"
        For k = 0 To 2
            shape.zname(k) = {"1", "2", "R"}(k) : shape.zname2(k) = shape.zname(k)
            If k < 2 Then shape.zlen(k) = 3500 : shape.zlen2(k) = 3500
        Next
        initColumnList(0) : initColumnList(1)
        listColumn(1).name = "C1" : listColumn(1).section = "□-200x200x9" : listColumn(1).used = 1
        listColumn(1).dati(0) = 2 : listColumn(1).datf(0) = 66 : listColumn(1).datf(1) = 4000 : listColumn(1).datf(2) = 4000
        initBeamList(0) : initBeamList(1)
        listBeam(1).name = "G1" : listBeam(1).section = "H-400x200x8x13" : listBeam(1).used = 1
        listBeam(1).shape(0) = 400 : listBeam(1).datf(0) = 84 : listBeam(1).datf(1) = 23700 : listBeam(1).datf(2) = 1740
        initLoadList(0) : initLoadList(1)
        listLoad(1).name = "事務所" : listLoad(1).used = 1
        listLoad(1).total(0) = 3000 : listLoad(1).dati(5) = 1800 : listLoad(1).total(1) = 4800
        listLoad(1).dati(6) = 800 : listLoad(1).total(2) = 3800 : listLoad(1).dati(8) = 2
        ReDim listSlab(1) : listSlab(1).name = "S1" : listSlab(1).loadIndex = 1 : listSlab(1).used = 1
        ReDim listSubBeam(1) : listSubBeam(1).name = "B1" : listSubBeam(1).section = "H-200x100x5.5x8" : listSubBeam(1).area = 26.7 : listSubBeam(1).used = 1
        initSlabSetList(0) : initSlabSetList(1) : listSlabSet(1).name = "F1" : listSlabSet(1).dati(9) = 1 : listSlabSet(1).used = 1
        ReDim listBrace(1) : listBrace(1).name = "V1" : listBrace(1).section = "M16" : listBrace(1).area1 = 1.57 : listBrace(1).used = 1
        initWallList(0) : initWallList(1) : listWall(1).name = "W1" : listWall(1).dati(1) = 1 : listWall(1).dati(11) = 1 : listWall(1).used = 1
        initUserLoadList(0) : initUserLoadList(1)
        listUserLoad(1).name = "P1" : listUserLoad(1).type = 1 : listUserLoad(1).used = 1
        listUserLoad(1).param(0) = 2 : listUserLoad(1).param(1) = 4 : listUserLoad(1).param(2) = 5 : listUserLoad(1).param(3) = 5
        For k = 0 To 2
            initFloorList(k)
            For x = 0 To 2
                For y = 0 To 1
                    If k < 2 Then listFloor(k).dati(x, y, 19) = 1
                    If k = 0 Then Continue For
                    If x < 2 Then listFloor(k).dati(x, y, 0) = 1 : listFloor(k).dati(x, y, 1) = 1
                    If y < 1 Then listFloor(k).dati(x, y, 2) = 1 : listFloor(k).dati(x, y, 3) = 1
                Next
            Next
            If k > 0 Then listFloor(k).dati(0, 0, 6) = 1 : listFloor(k).dati(0, 0, 7) = 2 : listFloor(k).dati(0, 0, 8) = 1
        Next
        listFloor(0).dati(0, 0, 4) = 1
        listFloor(1).dati(1, 1, 9) = 1
        numInfo = 0
        initInfoList(0)
        Assert.Equal(1, New TCalc().doCalc())
        Assert.Equal(1, New TCalcStr().doCalc())
        shape.resi(5) = route21 : shape.resi(6) = route13
    End Sub

    ' Renders the selected items through TPrint as PrintDocument1_PrintPage does, one A4 page
    ' (1/100 inch) per bitmap.
    Private Shared Function render(done As Integer) As List(Of Bitmap)
        Dim tp As New TPrint, pages As New List(Of Bitmap)
        Assert.True(tp.setPrnContents(done) >= 0)
        tp.done = done
        prnPageCount = 1
        Do
            Dim bmp As New Bitmap(827, 1169)
            bmp.SetResolution(100, 100)
            pages.Add(bmp)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                If prnPageCount = 1 Then tp.initPrint(g, 827, 1169)
                If tp.printOnePage(g) = 1 Then Exit Do
            End Using
            prnPageCount += 1
            Assert.True(pages.Count < 20)
        Loop
        prnPageCount = 0
        Return pages
    End Function

    ' Dark pixels of a page between the heading lines (or the top) and the page number.
    Private Shared Function inked(bmp As Bitmap, Optional top As Integer = 110) As Integer
        Dim r As New Rectangle(0, top, bmp.Width, 1100 - top)
        Dim d = bmp.LockBits(r, Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Dim px(r.Width * r.Height - 1) As Integer
        Runtime.InteropServices.Marshal.Copy(d.Scan0, px, 0, px.Length)
        bmp.UnlockBits(d)
        Return px.Count(Function(v) (v And &HFF) < 128)
    End Function

    ' Every item of the report, chosen alone after a stress calculation, prints its pages
    ' without an exception and draws below its heading.
    <Fact>
    Public Sub EveryPageKindRendersWithContent()
        sample()
        For i = 0 To usePrnItem
            For j = 0 To usePrnItem
                print.prnItem(j) = (i = j)
            Next
            Dim pages = render(2)
            Assert.True(inked(pages(0)) > 20, prnContentsName(i))
        Next
    End Sub

    ' The dialog lists items only as far as the calculation went, and what it stores is what
    ' setPrnContents selects: 13 items before a calculation, all 33 after the stress analysis.
    <Fact>
    Public Sub SetPrintChoicesDriveSetPrnContents()
        sample()
        print.prnItem(25) = True    ' ticked after an earlier calculation
        Dim f As New frmSetPrint With {.done = 0}
        f.Show()
        Assert.Equal(13, f.lstItem.Items.Count)
        f.lstItem.SetItemChecked(1, True)
        f.lstItem.SetItemChecked(3, True)
        f.txtPageNum.Text = ""
        f.txtScale.Text = "200"
        f.btnPreview.PerformClick()
        Assert.Equal(DialogResult.OK, f.DialogResult)
        Assert.Equal(2, f.job)
        Assert.Equal(0, print.pageNum)
        Assert.Equal(200, print.scale)
        Assert.True(print.prnItem(25))
        Dim tp As New TPrint
        Assert.Equal(3, tp.setPrnContents(0))
        f.Close()

        f = New frmSetPrint With {.done = 2}
        f.Show()
        Assert.Equal(usePrnItem + 1, f.lstItem.Items.Count)
        Assert.True(f.lstItem.GetItemChecked(25))
        f.lstItem.SetItemChecked(3, False)
        f.lstItem.SetItemChecked(30, True)
        f.btnPrint.PerformClick()
        Assert.Equal(1, f.job)
        Assert.Equal(30, tp.setPrnContents(2))
        Assert.Equal(1, tp.setPrnContents(0))
        f.Close()
    End Sub

    ' 床荷重リスト over pages: every entry is printed, also the one at a page break (blanking its
    ' name takes ink off). 風圧力: the internal pressure coefficient 0.2 is not rounded to 0.
    <Fact>
    Public Sub PagedListAndFractionsPrintInFull()
        sample()
        For i = 2 To 20
            initLoadList(i) : listLoad(i).name = "荷重" & i
        Next
        For j = 0 To usePrnItem : print.prnItem(j) = (j = 3) : Next
        Dim ink = Function() render(2).Sum(Function(p) inked(p, 0))
        Dim all = ink()
        For i = 1 To 20
            Dim name = listLoad(i).name
            listLoad(i).name = ""
            Assert.True(ink() < all, name)
            listLoad(i).name = name
        Next
        For j = 0 To usePrnItem : print.prnItem(j) = (j = 15) : Next
        shape.dati(13) = 0 : all = ink()
        shape.dati(13) = 20
        Assert.NotEqual(all, ink())
    End Sub

    ' 印刷プレビュー reopens with the layout it was closed with (two pages).
    <Fact>
    Public Sub PreviewReopensWithItsLayout()
        Using p As New frmPreview
            p.Show() : p.cboStyle.SelectedIndex = 1 : p.Close()
        End Using
        Using p As New frmPreview
            p.Show()
            Assert.Equal(2, p.PrintPreviewControl1.Columns)
        End Using
    End Sub

    ' 印刷プレビュー with no item chosen stops at the code's message.
    <Fact>
    Public Sub PreviewWithNothingSelectedIsRefused()
        OnDialog(Of frmOpening)(Sub(d) d.Close())
        sample()
        Dim m As New frmMain
        m.Show()
        WaitFor(Function() Application.OpenForms.OfType(Of frmOpening)().Count = 0 And m.Visible)
        sample()
        Dim tm = AnswerMessages(DialogResult.OK)
        m.btnPreview.PerformClick()
        tm.Stop()
        Assert.Equal({"印刷する項目がありません"}, Messages.ToArray())
        Assert.Empty(Application.OpenForms.OfType(Of frmPreview)())
        m.Close()
    End Sub

End Class
