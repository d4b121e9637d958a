Imports System.Windows.Forms

''' <summary>
''' Editor for listSlabSet (床組). Combo item 0 is the "新規作成" slot; useIndex maps combo positions
''' to listSlabSet indices. Sub-beams come from listSubBeam and slabs from listSlab.
''' </summary>
Public Class frmEditSlabSet

    ''' <summary>
    ''' Form contents as controlToData reads them; validData checks this copy and saveData writes it
    ''' into a listSlabSet entry.
    ''' </summary>
    Dim ss As OneSlabSet       ' 画面の床組

    ''' <summary>
    ''' Filled in Load with cboSlab0..3, so position i is the combo for panel i, which is stored in
    ''' dati(9 + i).
    ''' </summary>
    Dim cboSlab(3) As ComboBox
    ''' <summary>
    ''' One list serves both sub-beam combos, because fillCombo gives them the same names in the
    ''' same order.
    ''' </summary>
    Dim subIdx As New List(Of Integer)      ' cboSub1/cboSub2 の位置 → listSubBeam index
    Dim slabIdx As New List(Of Integer)     ' cboSlab0..3 の位置 → listSlab index

    ' dati(1) (2次小梁) for each pattern, in the order of cboOpt's items: 1/2 any band, 3/4 the
    ' first or second strip, 5/6 the first, middle or last strip.
    Dim optVal As Integer()() = {New Integer() {0}, New Integer() {0, 1}, New Integer() {0, 1},
        New Integer() {0, 2, 3}, New Integer() {0, 2, 3}, New Integer() {0, 2, 4, 3}, New Integer() {0, 2, 4, 3},
        New Integer() {0}}

    ''' <summary>
    ''' Position in cboName of the entry on screen. 0 is the 新規作成 slot, which has no listSlabSet
    ''' entry.
    ''' </summary>
    Dim curIndex = 0
    ''' <summary>
    ''' Number of listed entries, which is also the last valid cboName position.
    ''' </summary>
    Dim maxIndex As Integer
    ''' <summary>
    ''' useIndex(k) is the listSlabSet index of cboName item k, for k from 1 to maxIndex. Slot 0 is
    ''' unused.
    ''' </summary>
    Dim useIndex() As Integer

    ''' <summary>
    ''' Counts changed fields, additions and deletions. It is 0 after Load, so the caller can tell
    ''' whether anything changed.
    ''' </summary>
    Public edited = 0

    Private Sub frmEditSlabSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The array must hold the designer controls before fillCombo and the loops below index it.
        cboSlab = {cboSlab0, cboSlab1, cboSlab2, cboSlab3}

        fillCombo(New ComboBox() {cboSub1, cboSub2}, sortSubBeamName(), subIdx, AddressOf findSubBeamName)
        fillCombo(cboSlab, sortSlabName(), slabIdx, AddressOf findSlabName)

        ' Builds cboName and clears the form to the new-entry slot, so setStatus then sees
        ' curIndex 0 and the new maxIndex.
        initUseIndex()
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
        grpSub1.ForeColor = fore
        grpSub2.ForeColor = fore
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

    ''' <summary>
    ''' Builds idx in step with names: idx(k) is the list index that find gives for the k-th name.
    ''' Every combo gets the same items, so one idx maps the positions of all of them. For names
    ''' {"B1","B2"} found at 3 and 1, idx is {3,1}, and choosing the second item means list index 1.
    ''' With no names, both the combos and idx end up empty.
    ''' </summary>
    Private Sub fillCombo(cbos() As ComboBox, names() As String, idx As List(Of Integer),
                          find As Func(Of String, Integer, Integer))
        idx.Clear()
        If names IsNot Nothing Then
            For Each s In names
                idx.Add(find(s, 0))
            Next
        End If
        For Each cbo In cbos
            cbo.Items.Clear()
            If names IsNot Nothing Then cbo.Items.AddRange(names)
        Next
    End Sub

    ''' <summary>
    ''' Returns 0 when nothing is chosen. validData takes 0 to mean "not selected".
    ''' </summary>
    Private Function selected(cbo As ComboBox, idx As List(Of Integer)) As Integer
        Return If(cbo.SelectedIndex >= 0, idx(cbo.SelectedIndex), 0)
    End Function

    ''' <summary>Number of slab panels the pattern t names in dati(9..12).</summary>
    Private Function numSlab(t As Integer, opt As Integer) As Integer
        ' opt is only compared with 0, so it may be the option position (setEnable) or the dati(1)
        ' code (controlToData, validData). Pattern 5 with dati(1) = 4 gives 4 panels; pattern 3
        ' without the option gives 2.
        Select Case t
            Case 3, 4
                Return If(opt = 0, 2, 3)
            Case 5, 6
                Return If(opt = 0, 3, 4)
            Case Else
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' Setting cboType to 0 rebuilds cboOpt only when the index actually changes, because the
    ''' change handler does that work. setEnable at the end applies pattern 0's enable state either
    ''' way.
    ''' </summary>
    Private Sub initControl()
        txtName.Text = ""
        txtMemo.Text = ""
        cboType.SelectedIndex = 0
        txtNum1.Text = ""
        txtNum2.Text = ""
        txtDist1.Text = ""
        txtDist2.Text = ""
        txtDist3.Text = ""
        cboSub1.SelectedIndex = -1
        cboSub2.SelectedIndex = -1
        For i = 0 To 3
            cboSlab(i).SelectedIndex = -1
        Next
        radRc0.Checked = True
        setEnable()
    End Sub

    Private Sub setStatus()

        ' Add only on the new-entry slot; delete only on a real entry; before from the second
        ' entry on; next up to the one before the last.
        lnkAdd.Enabled = (curIndex = 0)
        lnkDelete.Enabled = (curIndex > 0)
        lnkBefore.Enabled = (curIndex > 1)
        lnkNext.Enabled = (curIndex > 0 And curIndex < maxIndex)

        lblDataNum.Text = maxIndex
    End Sub

    ''' <summary>Enables the inputs the chosen pattern and 2次小梁 option use.</summary>
    Private Sub setEnable()
        ' opt is True as soon as any choice other than なし is selected.
        Dim t = cboType.SelectedIndex
        Dim opt = (cboOpt.SelectedIndex > 0)

        ' Only patterns 1 to 6 use the RC choice and the 2次小梁 option. Pattern 7 still takes a
        ' first sub-beam.
        radRc0.Enabled = (t >= 1 And t <= 6)
        radRc1.Enabled = radRc0.Enabled
        cboSub1.Enabled = (t >= 1)
        txtNum1.Enabled = (t = 1 Or t = 2)
        txtDist1.Enabled = (t >= 3 And t <= 6)
        txtDist2.Enabled = (t = 5 Or t = 6)

        cboOpt.Enabled = (t >= 1 And t <= 6)
        cboSub2.Enabled = opt
        txtNum2.Enabled = opt And (t = 1 Or t = 2)
        ' For patterns 0 and 7 optVal has one entry, so cboOpt offers only なし and opt stays False.
        txtDist3.Enabled = opt And (t >= 3)

        ' The Boolean becomes 0 or 1, because numSlab only tells 0 from the rest.
        Dim n = numSlab(t, If(opt, 1, 0))
        For i = 0 To 3
            cboSlab(i).Enabled = (i < n)
        Next
    End Sub

    Private Sub cboType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboType.SelectedIndexChanged
        Dim t = cboType.SelectedIndex
        If t < 0 Then Exit Sub

        ' Rebuilds the option list from optVal(t). Pattern 1 or 2 gets なし and one あり; pattern 5
        ' gets なし, 1区画目, 2区画目 and 3区画目, because optVal(5) has four entries.
        cboOpt.Items.Clear()
        cboOpt.Items.Add("なし")
        For i = 1 To optVal(t).Length - 1
            cboOpt.Items.Add(If(t <= 2, "あり", i & "区画目"))
        Next
        ' Resets the option on every pattern change, which is why showData sets cboOpt only after
        ' cboType.
        cboOpt.SelectedIndex = 0
        setEnable()
    End Sub

    Private Sub cboOpt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOpt.SelectedIndexChanged
        setEnable()
    End Sub

    ''' <summary>
    ''' Reads the form into ss. Slots the pattern does not use stay 0, because listCleanup counts
    ''' dati(7..12) as they are and the readers test them for &gt; 0.
    ''' </summary>
    Private Sub controlToData()
        ' A fresh zero-filled array of 16 slots on each call, so values left from a previous
        ' pattern cannot reach the entry.
        ReDim ss.dati(15)
        ss.name = txtName.Text
        ss.memo = txtMemo.Text

        Dim t = cboType.SelectedIndex
        ' Turns the option position into the dati(1) code, and Max treats no selection as なし.
        ' Pattern 5 with the third choice gives optVal(5)(2) = 4.
        Dim opt = optVal(t)(Math.Max(cboOpt.SelectedIndex, 0))
        ss.dati(0) = t
        ss.dati(1) = opt

        If t = 1 Or t = 2 Then
            ss.dati(2) = strToInt(txtNum1.Text)
            If opt <> 0 Then ss.dati(3) = strToInt(txtNum2.Text)
        End If
        If t >= 3 And t <= 6 Then
            ss.dati(4) = strToInt(txtDist1.Text)
            If t >= 5 Then ss.dati(5) = strToInt(txtDist2.Text)
            If opt <> 0 Then ss.dati(6) = strToInt(txtDist3.Text)
        End If

        If t >= 1 Then ss.dati(7) = selected(cboSub1, subIdx)
        If opt <> 0 Then ss.dati(8) = selected(cboSub2, subIdx)
        ' Passes the dati(1) code, not the position; numSlab accepts either because it only
        ' compares with 0.
        For i = 0 To numSlab(t, opt) - 1
            ss.dati(9 + i) = selected(cboSlab(i), slabIdx)
        Next

        ss.dati(14) = If(radRc1.Checked, 1, 0)
        ' type is 1 for pattern 7 only.
        ss.type = If(t = 7, 1, 0)      '片持床
        ' Pattern 0 gets icon 1 and pattern 7 gets icon 8.
        ss.imgIndex = t + 1
    End Sub

    Private Sub showData()
        If curIndex = 0 Then
            initControl()
            Return
        End If

        ' curIndex is above 0 here, so useIndex holds a real list index.
        Dim index = useIndex(curIndex)
        Dim d() As Integer = listSlabSet(index).dati
        txtName.Text = listSlabSet(index).name
        txtMemo.Text = listSlabSet(index).memo
        ' Set first, because its change handler rebuilds cboOpt, which the next line then selects.
        cboType.SelectedIndex = d(0)
        ' Finds where the stored code sits in optVal for the pattern. Pattern 3 with dati(1) = 3
        ' selects position 2, and a code not in the table falls back to なし.
        cboOpt.SelectedIndex = Math.Max(Array.IndexOf(optVal(d(0)), d(1)), 0)
        txtNum1.Text = intToStr(d(2))
        txtNum2.Text = intToStr(d(3))
        txtDist1.Text = intToStr(d(4))
        txtDist2.Text = intToStr(d(5))
        txtDist3.Text = intToStr(d(6))
        ' An index not in subIdx, such as 0 for none, gives -1 and leaves the combo empty.
        cboSub1.SelectedIndex = subIdx.IndexOf(d(7))
        cboSub2.SelectedIndex = subIdx.IndexOf(d(8))
        For i = 0 To 3
            cboSlab(i).SelectedIndex = slabIdx.IndexOf(d(9 + i))
        Next
        If d(14) = 1 Then
            radRc1.Checked = True
        Else
            radRc0.Checked = True
        End If
        ' Called after every value is in place, so the enable state matches the loaded pattern and
        ' option.
        setEnable()
    End Sub

    ''' <summary>
    ''' Reads ss, so controlToData must run first. The checks run in this order, and only the first
    ''' failure is shown before False is returned.
    ''' </summary>
    Private Function validData() As Boolean
        validData = False
        If ss.name = "" Then
            showError("名称を省略することはできません")
            Return validData
        End If

        ' This method shows no message of its own for this check.
        If invalidName(ss.name) = True Then Return validData

        ' Item 0 is the new-entry slot; the shown entry may keep its own name.
        For i = 1 To cboName.Items.Count - 1
            If i <> curIndex AndAlso ss.name = cboName.Items(i) Then
                showError("この名称は重複しています")
                Return validData
            End If
        Next

        Dim d() As Integer = ss.dati
        ' Any pattern other than 0 needs the first sub-beam, and any option needs the second.
        If (d(0) >= 1 And d(7) = 0) Or (d(1) <> 0 And d(8) = 0) Then
            showError("小梁を選択してください")
            Return validData
        End If

        ' Patterns 1 and 2 need at least one beam, plus a second count of at least one when the
        ' option is on.
        If (d(0) = 1 Or d(0) = 2) And (d(2) < 1 Or (d(1) <> 0 And d(3) < 1)) Then
            showError("小梁の本数に誤りがあります")
            Return validData
        End If

        ' Patterns 3 to 6 need positive distances: the first always, the second for patterns 5 and
        ' 6, and the third with the option.
        If (d(0) >= 3 And d(0) <= 6) And (d(4) <= 0 Or (d(0) >= 5 And d(5) <= 0) Or (d(1) <> 0 And d(6) <= 0)) Then
            showError("小梁の位置に誤りがあります")
            Return validData
        End If

        ' Each panel the pattern and option call for must have a slab. Pattern 5 with an option
        ' needs dati(9) to dati(12).
        For i = 0 To numSlab(d(0), d(1)) - 1
            If d(9 + i) = 0 Then
                showError("スラブを選択してください")
                Return validData
            End If
        Next

        validData = True
    End Function

    ''' <summary>
    ''' Copies ss into listSlabSet(index) field by field and adds 1 to edited for each field that
    ''' differs, so an unchanged entry leaves edited as it was.
    ''' </summary>
    Private Sub saveData(index As Integer)

        If listSlabSet(index).name <> ss.name Then
            edited += 1
            listSlabSet(index).name = ss.name
        End If

        If listSlabSet(index).memo <> ss.memo Then
            edited += 1
            listSlabSet(index).memo = ss.memo
        End If

        ' dati(13) and dati(15) have no meaning here and are left as they are.
        For i = 0 To 14
            If i <> 13 AndAlso listSlabSet(index).dati(i) <> ss.dati(i) Then
                edited += 1
                listSlabSet(index).dati(i) = ss.dati(i)
            End If
        Next

        If listSlabSet(index).imgIndex <> ss.imgIndex Then
            edited += 1
            listSlabSet(index).imgIndex = ss.imgIndex
        End If
        ' Copied without counting, because it follows dati(0), whose change is already counted.
        listSlabSet(index).type = ss.type

    End Sub

    ''' <summary>
    ''' Rebuilds cboName from the sorted names and useIndex from findSlabSetName, so it has to run
    ''' again after every addition or deletion.
    ''' </summary>
    Private Sub initUseIndex()
        '--- combo設定
        cboName.Items.Clear()
        cboName.Items.Add("新規作成")
        Dim names() As String = sortSlabSetName()
        ReDim useIndex(0)
        maxIndex = 0
        If names IsNot Nothing Then
            ' Count + 1 slots: positions 1..Count are used and 0 is the new-entry slot.
            ReDim useIndex(names.Count)
            For i As Integer = 0 To names.Count - 1
                cboName.Items.Add(names(i))
                maxIndex += 1
                useIndex(maxIndex) = findSlabSetName(names(i), 0)
            Next
        End If

        ' The change event sees curIndex = SelectedIndex and returns, so the form is cleared here.
        curIndex = 0
        cboName.SelectedIndex = 0
        showData()
    End Sub

    Private Sub lnkAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdd.LinkClicked
        controlToData()

        If validData() = False Then Exit Sub

        ' saveData writes into the last entry next, so this call must leave a new entry at the
        ' end.
        initSlabSetList(listSlabSet.Count)
        saveData(listSlabSet.Count - 1)

        ' Puts the new name into cboName in sorted order and returns the form to a cleared
        ' new-entry slot.
        initUseIndex()
        setStatus()

        ' Counts the addition itself, on top of the fields saveData counted.
        edited += 1
        txtName.Focus()
    End Sub

    Private Sub cboName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboName.SelectedIndexChanged
        ' Putting the selection back after a refusal lands here again: nothing to do then.
        If cboName.SelectedIndex = curIndex Then Exit Sub

        ' The entry being left is validated and saved first. Input on the new-entry slot is simply
        ' left behind.
        If curIndex > 0 Then
            controlToData()

            If validData() = False Then
                ' This raises the event again, and the check at the top ends that call at once.
                cboName.SelectedIndex = curIndex
                setStatus()
                Exit Sub
            End If

            saveData(useIndex(curIndex))
            ' Keeps the shown name in step with a rename. cboName is not re-sorted here.
            cboName.Items(curIndex) = ss.name
        End If

        ' Changed only after saving, because saveData above must use the old entry's useIndex.
        curIndex = cboName.SelectedIndex
        showData()

        setStatus()
    End Sub

    Private Sub lnkBefore_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkBefore.MouseClick
        ' Moves through cboName, so the change handler saves the current entry before the next one
        ' is shown.
        If curIndex > 1 Then cboName.SelectedIndex = curIndex - 1
    End Sub

    Private Sub lnkNext_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkNext.MouseClick
        If curIndex < maxIndex Then cboName.SelectedIndex = curIndex + 1
    End Sub

    Private Sub lnkDelete_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDelete.LinkClicked

        If curIndex <= 0 Then Exit Sub

        Dim index = useIndex(curIndex)

        ' Placing a slab set on the plan raises used.
        If listSlabSet(index).used > 0 Then
            showError("このリストは使われています")
            Exit Sub
        End If

        ' Goes on only when showConfirm returns 1.
        If showConfirm("このリストを削除してもよろしいですか?", 0) <> 1 Then Exit Sub

        ' The entry stays in listSlabSet flagged -1 instead of being removed.
        listSlabSet(index).used = -1
        ' Rebuilds cboName and useIndex, which also returns the form to the new-entry slot.
        initUseIndex()
        setStatus()

        edited += 1

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        ' Nothing is saved on the new-entry slot, so input left there is dropped on OK.
        If curIndex > 0 Then
            controlToData()

            If validData() = False Then Exit Sub

            saveData(useIndex(curIndex))
        End If

        ' Reached only once the shown entry, if any, has been validated and saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
