Imports System.Windows.Forms

''' <summary>
''' Editor for listLoad (床荷重) and listSlab (スラブ). Each list has its own combo whose item 0 is
''' the "新規作成" slot; useIndex / slabIndex map combo positions to list indices.
''' </summary>
Public Class frmEditLoad

    Dim ld As OneLoad           ' 画面の床荷重
    ''' <summary>
    ''' Working slab values; slabLoad is a listLoad index, and 0 means no load chosen.
    ''' </summary>
    Dim slabName As String
    Dim slabLoad As Integer

    ''' <summary>
    ''' Filled in Load so loops can address the five component rows; until then every element is
    ''' Nothing.
    ''' </summary>
    Dim txtCompName(4) As TextBox
    Dim txtComp(4) As TextBox

    Dim curIndex = 0
    Dim maxIndex As Integer
    Dim useIndex() As Integer

    ''' <summary>
    ''' Slab counterparts of curIndex, maxIndex and useIndex, for cboSlab.
    ''' </summary>
    Dim curSlab = 0
    Dim maxSlab As Integer
    Dim slabIndex() As Integer
    Dim loadIdx As New List(Of Integer)     ' cboSlabLoad の位置 → listLoad index

    Public edited = 0

    ''' <summary>
    ''' The textbox arrays are filled first, because initControl and showTotal index them;
    ''' initLoadCombo runs before initSlabIndex since showSlab looks up loadIdx.
    ''' </summary>
    Private Sub frmEditLoad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtCompName = {txtCompName0, txtCompName1, txtCompName2, txtCompName3, txtCompName4}
        txtComp = {txtComp0, txtComp1, txtComp2, txtComp3, txtComp4}

        initLoadCombo()
        initUseIndex()
        initSlabIndex()
        setStatus()

        edited = 0

        If colorMode = 1 Then setDarkMode()
    End Sub

    Private Sub setDarkMode()
        ' ダークモード
        Dim formBackColor = Color.FromArgb(56, 56, 56)
        Dim ctlBackColor = Color.FromArgb(64, 64, 64)
        Dim fore = Color.White
        Dim link = Color.FromArgb(102, 158, 255)

        Me.BackColor = formBackColor
        Me.ForeColor = fore
        grpLoad.ForeColor = fore
        grpSlab.ForeColor = fore

        For Each cntl As Control In allComboBox(Me)
            DirectCast(cntl, ComboBox).FlatStyle = FlatStyle.Flat
            DirectCast(cntl, ComboBox).BackColor = ctlBackColor
            DirectCast(cntl, ComboBox).ForeColor = fore
        Next

        For Each cntl As Control In allTextBox(Me)
            DirectCast(cntl, TextBox).BackColor = ctlBackColor
            DirectCast(cntl, TextBox).ForeColor = fore
        Next

        For Each cntl As Control In allLinkLabel(Me)
            DirectCast(cntl, LinkLabel).LinkColor = link
        Next

        setDarkButton(btnOk)
        setDarkButton(btnCancel)

    End Sub

    '---------------------------------------------------------------- 床荷重

    Private Sub initControl()
        ' Blanks the load side for the new-entry slot; clearing the component and live boxes
        ' raises showTotal, which recomputes the totals.
        txtName.Text = ""
        For i = 0 To 4
            txtCompName(i).Text = ""
            txtComp(i).Text = ""
        Next
        txtLive0.Text = ""
        txtLive1.Text = ""
        txtLive2.Text = ""
        chkSnow.Checked = False
        cboDir.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Both groups follow the same rule: add only on slot 0, delete on a stored entry, before from
    ''' position 2, next below the last. With maxIndex 0 only add is enabled.
    ''' </summary>
    Private Sub setStatus()

        lnkAdd.Enabled = (curIndex = 0)
        lnkDelete.Enabled = (curIndex > 0)
        lnkBefore.Enabled = (curIndex > 1)
        lnkNext.Enabled = (curIndex > 0 And curIndex < maxIndex)
        lblDataNum.Text = maxIndex

        lnkSlabAdd.Enabled = (curSlab = 0)
        lnkSlabDelete.Enabled = (curSlab > 0)
        lnkSlabBefore.Enabled = (curSlab > 1)
        lnkSlabNext.Enabled = (curSlab > 0 And curSlab < maxSlab)
        lblSlabNum.Text = maxSlab
    End Sub

    ''' <summary>
    ''' Reads the form into ld. Components with a value are packed from slot 0, because the report
    ''' stops at the first zero; the totals follow from them.
    ''' </summary>
    Private Sub controlToData()
        ' Fresh arrays on each call, so nothing from an earlier read survives; they hold 5, 11 and
        ' 6 elements.
        ReDim ld.loadName(4)
        ReDim ld.dati(10)
        ReDim ld.total(5)
        ld.name = txtName.Text

        ' n counts the non-zero components, negatives included. Values 100, 0, 50, 0, 20 become
        ' dati(0..2) = 100, 50, 20 with their names, total(0) = 170 and loadName(3..4) empty.
        Dim n = 0
        For i = 0 To 4
            Dim v = strToInt(txtComp(i).Text)
            If v <> 0 Then
                ld.loadName(n) = txtCompName(i).Text
                ld.dati(n) = v
                ld.total(0) += v
                n += 1
            End If
        Next
        ' Unused slots get empty strings rather than the Nothing left by ReDim.
        For i = n To 4
            ld.loadName(i) = ""
        Next

        ld.dati(9) = strToInt(txtLive0.Text)    '床・小梁用
        ld.dati(5) = strToInt(txtLive1.Text)    '大梁用
        ld.dati(6) = strToInt(txtLive2.Text)    '地震力用
        ld.dati(7) = If(chkSnow.Checked, 1, 0)
        ld.dati(8) = cboDir.SelectedIndex

        ' Each total adds the components to one live load: with total(0) 170 and dati(5) 130,
        ' total(1) is 300. total(4) and total(5) stay 0.
        ld.total(1) = ld.total(0) + ld.dati(5)
        ld.total(2) = ld.total(0) + ld.dati(6)
        ld.total(3) = ld.total(0) + ld.dati(9)
    End Sub

    ''' <summary>
    ''' Rows show the stored slots in order, so an entry saved here shows its components from the
    ''' top row.
    ''' </summary>
    Private Sub showData()
        If curIndex = 0 Then
            initControl()
            Return
        End If

        Dim index = useIndex(curIndex)
        txtName.Text = listLoad(index).name
        For i = 0 To 4
            txtCompName(i).Text = listLoad(index).loadName(i)
            txtComp(i).Text = intToStr(listLoad(index).dati(i))
        Next
        txtLive0.Text = intToStr(listLoad(index).dati(9))
        txtLive1.Text = intToStr(listLoad(index).dati(5))
        txtLive2.Text = intToStr(listLoad(index).dati(6))
        chkSnow.Checked = (listLoad(index).dati(7) <> 0)
        ' The direction is stored as the combo position and restored the same way.
        cboDir.SelectedIndex = listLoad(index).dati(8)
    End Sub

    ''' <summary>
    ''' Recomputes and shows the totals on every edit of a number box; every save path calls
    ''' controlToData again first, so rewriting ld here loses nothing.
    ''' </summary>
    Private Sub showTotal(sender As Object, e As EventArgs) Handles txtComp0.TextChanged, txtComp1.TextChanged,
        txtComp2.TextChanged, txtComp3.TextChanged, txtComp4.TextChanged,
        txtLive0.TextChanged, txtLive1.TextChanged, txtLive2.TextChanged
        ' TextChanged can fire before Load fills the arrays, while txtComp(4) is still Nothing;
        ' controlToData would fail then.
        If txtComp(4) Is Nothing Then Exit Sub
        controlToData()
        lblTotal0.Text = ld.total(0)
        lblTotal1.Text = ld.total(1)
        lblTotal2.Text = ld.total(2)
        lblTotal3.Text = ld.total(3)
    End Sub

    ''' <summary>
    ''' Shared by the load and slab sides: cbo is the combo to check and cur the position allowed to
    ''' keep its name, 0 for a new entry.
    ''' </summary>
    Private Function validName(name As String, cbo As ComboBox, cur As Integer) As Boolean
        validName = False
        If name = "" Then
            showError("名称を省略することはできません")
            Return validName
        End If

        If invalidName(name) = True Then Return validName

        ' Item 0 is the new-entry slot; the shown entry may keep its own name.
        For i = 1 To cbo.Items.Count - 1
            If i <> cur AndAlso name = cbo.Items(i) Then
                showError("この名称は重複しています")
                Return validName
            End If
        Next

        validName = True
    End Function

    ''' <summary>
    ''' Compares before each write, so edited counts only real changes; totals are copied uncounted
    ''' because they follow from dati.
    ''' </summary>
    Private Sub saveData(index As Integer)

        If listLoad(index).name <> ld.name Then
            edited += 1
            listLoad(index).name = ld.name
        End If

        For i = 0 To 4
            If listLoad(index).loadName(i) <> ld.loadName(i) Then
                edited += 1
                listLoad(index).loadName(i) = ld.loadName(i)
            End If
        Next

        ' dati(10) has no meaning here and is left as it is.
        For i = 0 To 9
            If listLoad(index).dati(i) <> ld.dati(i) Then
                edited += 1
                listLoad(index).dati(i) = ld.dati(i)
            End If
        Next

        For i = 0 To 3
            listLoad(index).total(i) = ld.total(i)
        Next

    End Sub

    Private Sub initUseIndex()
        ' There is no sortLoadName: live loads are listed in index order.
        cboName.Items.Clear()
        cboName.Items.Add("新規作成")
        ' useIndex grows by one per listed load, so position k maps to the k-th load whose used is
        ' 0 or more.
        ReDim useIndex(0)
        maxIndex = 0
        For i = 1 To listLoad.Count - 1
            If listLoad(i).used >= 0 Then
                maxIndex += 1
                ReDim Preserve useIndex(maxIndex)
                useIndex(maxIndex) = i
                cboName.Items.Add(listLoad(i).name)
            End If
        Next

        ' The change event sees curIndex = SelectedIndex and returns, so the form is cleared here.
        curIndex = 0
        cboName.SelectedIndex = 0
        showData()
    End Sub

    ''' <summary>
    ''' cur 0 makes every listed name a duplicate; initLoadList makes the new last entry that
    ''' saveData fills, and initLoadCombo then offers it to the slabs.
    ''' </summary>
    Private Sub lnkAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdd.LinkClicked
        controlToData()

        If validName(ld.name, cboName, 0) = False Then Exit Sub

        initLoadList(listLoad.Count)
        saveData(listLoad.Count - 1)

        initUseIndex()
        initLoadCombo()
        setStatus()

        edited += 1
        txtName.Focus()
    End Sub

    Private Sub cboName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboName.SelectedIndexChanged
        ' Putting the selection back after a refusal lands here again: nothing to do then.
        If cboName.SelectedIndex = curIndex Then Exit Sub

        If curIndex > 0 Then
            controlToData()

            If validName(ld.name, cboName, curIndex) = False Then
                cboName.SelectedIndex = curIndex
                setStatus()
                Exit Sub
            End If

            saveData(useIndex(curIndex))
            ' A rename reaches both combos: cboName's text here, and the slab load combo through a
            ' rebuild that keeps its selection by listLoad index.
            cboName.Items(curIndex) = ld.name
            initLoadCombo()
        End If

        ' The save used the old mapping, so curIndex moves only afterwards.
        curIndex = cboName.SelectedIndex
        showData()

        setStatus()
    End Sub

    Private Sub lnkBefore_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkBefore.MouseClick
        If curIndex > 1 Then cboName.SelectedIndex = curIndex - 1
    End Sub

    Private Sub lnkNext_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkNext.MouseClick
        If curIndex < maxIndex Then cboName.SelectedIndex = curIndex + 1
    End Sub

    Private Sub lnkDelete_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDelete.LinkClicked

        If curIndex <= 0 Then Exit Sub

        Dim index = useIndex(curIndex)

        ' A load is used through the slabs that point to it.
        Dim used = listLoad(index).used
        For i = 1 To listSlab.Count - 1
            ' Each slab not marked deleted that points to this load adds one to its stored count.
            If listSlab(i).used >= 0 And listSlab(i).loadIndex = index Then used += 1
        Next
        If used > 0 Then
            showError("このリストは使われています")
            Exit Sub
        End If

        If showConfirm("このリストを削除してもよろしいですか?", 0) <> 1 Then Exit Sub

        ' Deletion only marks used -1, so other listLoad indices, which slabs store, do not shift.
        ' If the shown slab had this load selected, the rebuilt combo no longer lists it and shows
        ' none.
        listLoad(index).used = -1
        initUseIndex()
        initLoadCombo()
        setStatus()

        edited += 1

    End Sub

    '---------------------------------------------------------------- スラブ

    ''' <summary>
    ''' Fills the slab's load combo with the live loads, keeping the selected load.
    ''' </summary>
    Private Sub initLoadCombo()
        ' sel is a listLoad index read before clearing, 0 with nothing selected; loadIdx holds
        ' indices from 1 up, so IndexOf(0) gives -1 and the combo stays empty.
        Dim sel = If(cboSlabLoad.SelectedIndex >= 0, loadIdx(cboSlabLoad.SelectedIndex), 0)
        cboSlabLoad.Items.Clear()
        loadIdx.Clear()
        For i = 1 To listLoad.Count - 1
            If listLoad(i).used >= 0 Then
                loadIdx.Add(i)
                cboSlabLoad.Items.Add(listLoad(i).name)
            End If
        Next
        cboSlabLoad.SelectedIndex = loadIdx.IndexOf(sel)
    End Sub

    ''' <summary>
    ''' A slab whose load is not listed, such as one marked deleted, shows no load selected.
    ''' </summary>
    Private Sub showSlab()
        If curSlab = 0 Then
            txtSlabName.Text = ""
            cboSlabLoad.SelectedIndex = -1
            Return
        End If

        Dim index = slabIndex(curSlab)
        txtSlabName.Text = listSlab(index).name
        cboSlabLoad.SelectedIndex = loadIdx.IndexOf(listSlab(index).loadIndex)
    End Sub

    Private Sub slabToData()
        slabName = txtSlabName.Text
        ' No selection gives 0, which validSlab rejects.
        slabLoad = If(cboSlabLoad.SelectedIndex >= 0, loadIdx(cboSlabLoad.SelectedIndex), 0)
    End Sub

    ''' <summary>
    ''' The name rules are shared with loads through validName; a slab also needs a load.
    ''' </summary>
    Private Function validSlab() As Boolean
        validSlab = False
        If validName(slabName, cboSlab, curSlab) = False Then Return validSlab

        If slabLoad <= 0 Then
            showError("床荷重を選択してください")
            Return validSlab
        End If

        validSlab = True
    End Function

    ''' <summary>
    ''' Compares before writing, so edited counts only real changes.
    ''' </summary>
    Private Sub saveSlab(index As Integer)
        If listSlab(index).name <> slabName Then
            edited += 1
            listSlab(index).name = slabName
        End If

        If listSlab(index).loadIndex <> slabLoad Then
            edited += 1
            listSlab(index).loadIndex = slabLoad
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds cboSlab from sortSlabName; showSlab is called here because, with curSlab already 0,
    ''' the change handler returns at once.
    ''' </summary>
    Private Sub initSlabIndex()
        cboSlab.Items.Clear()
        cboSlab.Items.Add("新規作成")
        Dim names() As String = sortSlabName()
        ReDim slabIndex(0)
        maxSlab = 0
        If names IsNot Nothing Then
            ReDim slabIndex(names.Count)
            For i As Integer = 0 To names.Count - 1
                cboSlab.Items.Add(names(i))
                maxSlab += 1
                slabIndex(maxSlab) = findSlabName(names(i), 0)
            Next
        End If

        curSlab = 0
        cboSlab.SelectedIndex = 0
        showSlab()
    End Sub

    Private Sub lnkSlabAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSlabAdd.LinkClicked
        slabToData()

        If validSlab() = False Then Exit Sub

        ' OneSlab holds no arrays, so growing the array is enough.
        ReDim Preserve listSlab(listSlab.Count)
        ' The new element is last; saveSlab fills it and counts its fields in edited.
        saveSlab(listSlab.Count - 1)

        ' Rebuilding sorts the new name in and returns to the blank slot.
        initSlabIndex()
        setStatus()

        edited += 1
        txtSlabName.Focus()
    End Sub

    ''' <summary>
    ''' Same pattern as cboName: the slab being left is validated and saved through its old mapping,
    ''' and the guard stops the re-entry caused by putting the selection back.
    ''' </summary>
    Private Sub cboSlab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSlab.SelectedIndexChanged
        If cboSlab.SelectedIndex = curSlab Then Exit Sub

        If curSlab > 0 Then
            slabToData()

            If validSlab() = False Then
                cboSlab.SelectedIndex = curSlab
                setStatus()
                Exit Sub
            End If

            saveSlab(slabIndex(curSlab))
        End If

        curSlab = cboSlab.SelectedIndex
        showSlab()

        setStatus()
    End Sub

    Private Sub lnkSlabBefore_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkSlabBefore.MouseClick
        If curSlab > 1 Then cboSlab.SelectedIndex = curSlab - 1
    End Sub

    Private Sub lnkSlabNext_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkSlabNext.MouseClick
        If curSlab < maxSlab Then cboSlab.SelectedIndex = curSlab + 1
    End Sub

    Private Sub lnkSlabDelete_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSlabDelete.LinkClicked

        If curSlab <= 0 Then Exit Sub

        Dim index = slabIndex(curSlab)

        ' A slab is used through the slab sets that name it.
        Dim used = listSlab(index).used
        For i = 1 To listSlabSet.Count - 1
            If listSlabSet(i).used >= 0 Then
                ' Slots dati(9) to dati(12) of each live slab set are compared; each matching slot
                ' adds one.
                For j = 9 To 12
                    If listSlabSet(i).dati(j) = index Then used += 1
                Next
            End If
        Next
        If used > 0 Then
            showError("このリストは使われています")
            Exit Sub
        End If

        If showConfirm("このリストを削除してもよろしいですか?", 0) <> 1 Then Exit Sub

        ' Deletion only marks used -1, keeping other listSlab indices in place.
        listSlab(index).used = -1
        initSlabIndex()
        setStatus()

        edited += 1

    End Sub

    ''' <summary>
    ''' Saves the shown load, then the shown slab; a failed check exits before DialogResult is set,
    ''' so the dialog stays open.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        If curIndex > 0 Then
            controlToData()
            If validName(ld.name, cboName, curIndex) = False Then Exit Sub
            saveData(useIndex(curIndex))
        End If

        ' A failure here comes after the load side has already been saved.
        If curSlab > 0 Then
            slabToData()
            If validSlab() = False Then Exit Sub
            saveSlab(slabIndex(curSlab))
        End If

        ' Reached only once the shown entries, if any, have been validated and saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
