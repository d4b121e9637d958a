Imports System.Windows.Forms

''' <summary>
''' Editor for listWall, in frmEditSubBeam's pattern. dati(0) finish, (1) brace, (2) finish
''' weight N/m2, (3) support 0 なし 1 鉛直材 2 水平材, (4)/(5) counts, (6) listColumn index,
''' (7) listSubBeam index, (10) brace shape 0 X 1 V 2 逆V, (11) listBrace index.
''' </summary>
Public Class frmEditWall

    ''' <summary>
    ''' Position in cboName of the shown entry. 0 is the 新規作成 slot, and useIndex maps the other
    ''' positions to listWall indices.
    ''' </summary>
    Dim curIndex = 0
    Dim maxIndex As Integer
    Dim useIndex() As Integer

    ''' <summary>
    ''' Form contents as controlToData reads them; validData checks them and saveData copies them.
    ''' </summary>
    Dim datName As String
    Dim datMemo As String
    ''' <summary>
    ''' 16 slots, dati(0) to dati(15), laid out as the class summary gives.
    ''' </summary>
    Dim dati(15) As Integer

    Public edited = 0

    Private Sub frmEditWall_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These combos hold names only. controlToData turns the chosen text back into a list index
        ' by name, and showData finds the position of a stored index's name.
        initCombo(cboColumn, sortColumnName())
        initCombo(cboSubBeam, sortSubBeamName())
        initCombo(cboBrace, sortBraceName())

        ' Sets the defaults before the entries are listed.
        initControl()
        initUseIndex()
        cboName.SelectedIndex = 0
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
    ''' Leaves the combo empty when there are no names.
    ''' </summary>
    Private Sub initCombo(cbo As ComboBox, names() As String)
        cbo.Items.Clear()
        If names IsNot Nothing Then cbo.Items.AddRange(names)
    End Sub

    ''' <summary>
    ''' Defaults for a new entry: finish on with no support, no brace, and shape X.
    ''' </summary>
    Private Sub initControl()
        txtName.Text = ""
        txtMemo.Text = ""
        chkFinish.Checked = True
        txtWeight.Text = ""
        radSup0.Checked = True
        txtNumV.Text = ""
        txtNumH.Text = ""
        cboColumn.SelectedIndex = -1
        cboSubBeam.SelectedIndex = -1
        chkBrace.Checked = False
        radShape0.Checked = True
        cboBrace.SelectedIndex = -1
        enableControl()
    End Sub

    ' Support members need the finish; counts and members need a support; shape and member need
    ' the brace.
    Private Sub enableControl()
        txtWeight.Enabled = chkFinish.Checked
        pnlSupport.Enabled = chkFinish.Checked
        ' sup is True only when the finish is on and a support other than なし is chosen.
        Dim sup = chkFinish.Checked And Not radSup0.Checked
        txtNumV.Enabled = sup
        cboColumn.Enabled = sup
        txtNumH.Enabled = sup
        cboSubBeam.Enabled = sup
        pnlShape.Enabled = chkBrace.Checked
        cboBrace.Enabled = chkBrace.Checked
    End Sub

    ''' <summary>
    ''' Only radSup0 is watched, because the enable state only asks whether it is checked. Moving
    ''' between radSup1 and radSup2 changes nothing.
    ''' </summary>
    Private Sub option_CheckedChanged(sender As Object, e As EventArgs) Handles chkFinish.CheckedChanged, chkBrace.CheckedChanged, radSup0.CheckedChanged
        enableControl()
    End Sub

    Private Sub setStatus()

        Me.lnkAdd.Enabled = False
        Me.lnkDelete.Enabled = False
        Me.lnkBefore.Enabled = False
        Me.lnkNext.Enabled = False

        If curIndex = 0 Then
            Me.lnkAdd.Enabled = True
        Else
            Me.lnkDelete.Enabled = True
            If curIndex > 1 Then Me.lnkBefore.Enabled = True
            If curIndex < maxIndex Then Me.lnkNext.Enabled = True
        End If

        Me.lblDataNum.Text = maxIndex
    End Sub

    ''' <summary>
    ''' Fields of options that are off are stored as 0, because the readers test them for &gt; 0.
    ''' </summary>
    Private Sub controlToData()
        datName = txtName.Text
        datMemo = txtMemo.Text
        ' A fresh zero-filled array on each call, so values from options switched off since the
        ' last read cannot reach the entry.
        ReDim dati(15)

        If chkFinish.Checked Then
            dati(0) = 1
            ' The box holds thousandths of dati(2)'s unit, so "1.25" is stored as 1250. CInt
            ' rounds whatever fraction is left after scaling.
            dati(2) = CInt(1000 * strToDbl(txtWeight.Text))
            dati(3) = If(radSup1.Checked, 1, If(radSup2.Checked, 2, 0))
            ' Counts and members are read only when a support is chosen.
            If dati(3) > 0 Then
                dati(4) = strToInt(txtNumV.Text)
                dati(5) = strToInt(txtNumH.Text)
                ' A member is looked up only when its count is above 0, so an unused member stays
                ' 0.
                If dati(4) > 0 Then dati(6) = findColumnName(cboColumn.Text, 0)
                If dati(5) > 0 Then dati(7) = findSubBeamName(cboSubBeam.Text, 0)
            End If
        End If

        If chkBrace.Checked Then
            dati(1) = 1
            ' X (0) unless one of the other two shapes is checked.
            dati(10) = If(radShape1.Checked, 1, If(radShape2.Checked, 2, 0))
            dati(11) = findBraceName(cboBrace.Text, 0)
        End If
    End Sub

    Private Sub showData()
        If curIndex = 0 Then
            initControl()
            Return
        End If

        Dim index = useIndex(curIndex)
        Dim d() As Integer = listWall(index).dati
        txtName.Text = listWall(index).name
        txtMemo.Text = listWall(index).memo
        chkFinish.Checked = d(0) > 0
        ' Reverses the scaling in controlToData, so 1250 shows as 1.25.
        txtWeight.Text = dblToStr(0.001 * d(2))
        Select Case d(3)
            Case 1
                radSup1.Checked = True
            Case 2
                radSup2.Checked = True
            Case Else
                radSup0.Checked = True
        End Select
        txtNumV.Text = intToStr(d(4))
        txtNumH.Text = intToStr(d(5))
        ' Goes from the stored list index to its name, then to that name's position in the combo.
        ' 0, or a name not in the combo, gives -1 and an empty combo.
        cboColumn.SelectedIndex = If(d(6) > 0, cboColumn.Items.IndexOf(listColumn(d(6)).name), -1)
        cboSubBeam.SelectedIndex = If(d(7) > 0, cboSubBeam.Items.IndexOf(listSubBeam(d(7)).name), -1)
        chkBrace.Checked = d(1) > 0
        Select Case d(10)
            Case 1
                radShape1.Checked = True
            Case 2
                radShape2.Checked = True
            Case Else
                radShape0.Checked = True
        End Select
        cboBrace.SelectedIndex = If(d(11) > 0, cboBrace.Items.IndexOf(listBrace(d(11)).name), -1)
        ' Called after every value is in place, so the enable state matches the loaded flags.
        enableControl()
    End Sub

    ''' <summary>
    ''' Reads dati and datName, so controlToData must run first. The checks run in this order, and
    ''' only the first failure is shown.
    ''' </summary>
    Private Function validData()
        validData = False
        If datName = "" Then
            showError("名称を省略することはできません")
            Return validData
        End If

        If invalidName(datName) = True Then Return validData

        For i = 1 To Me.cboName.Items.Count - 1
            If i <> curIndex Then
                If datName = cboName.Items(i) Then
                    showError("この名称は重複しています")
                    Return validData
                End If
            End If
        Next

        ' With the finish on, the weight must be positive.
        If dati(0) > 0 And dati(2) <= 0 Then
            showError("仕上材の重量を入力してください")
            Return validData
        End If

        ' A support needs at least one vertical or horizontal member.
        If dati(3) > 0 And dati(4) + dati(5) <= 0 Then
            showError("支持材の本数を入力してください")
            Return validData
        End If

        ' The drawing and the print look these members up whenever their counts or flags are set.
        If dati(4) > 0 And dati(6) = 0 Then
            showError("鉛直材を選択してください")
            Return validData
        End If

        If dati(5) > 0 And dati(7) = 0 Then
            showError("水平材を選択してください")
            Return validData
        End If

        ' With the brace on, a brace member is required.
        If dati(1) > 0 And dati(11) = 0 Then
            showError("ブレース材を選択してください")
            Return validData
        End If

        validData = True
    End Function

    ''' <summary>
    ''' Compares all 16 slots and adds 1 to edited for each that differs. The icon set after is not
    ''' counted; with brace and support it is 1 + 1 + 2 = 4.
    ''' </summary>
    Private Sub saveData(index As Integer)

        If listWall(index).name <> datName Then
            edited += 1
            listWall(index).name = datName
        End If

        If listWall(index).memo <> datMemo Then
            edited += 1
            listWall(index).memo = datMemo
        End If

        For i = 0 To 15
            If listWall(index).dati(i) <> dati(i) Then
                edited += 1
                listWall(index).dati(i) = dati(i)
            End If
        Next

        ' Icon: 1 plain, 2 with brace, 3 with supports, 4 with both.
        listWall(index).imgIndex = 1 + If(dati(1) > 0, 1, 0) + If(dati(3) > 0, 2, 0)

    End Sub

    ''' <summary>
    ''' Rebuilds cboName and useIndex from findWallName. Item k (k ≥ 1) is entry useIndex(k).
    ''' </summary>
    Private Sub initUseIndex()
        '--- combo設定
        cboName.Items.Clear()
        cboName.Items.Add("新規作成")
        Dim names() As String = sortWallName()
        maxIndex = 0
        If names Is Nothing Then
            ReDim useIndex(0)
        Else
            ReDim useIndex(names.Count)
            For i As Integer = 0 To names.Count - 1
                cboName.Items.Add(names(i))
                maxIndex = i + 1
                useIndex(maxIndex) = findWallName(names(i), 0)
            Next
        End If

        ' Set before the selection, so the change handler finds nothing to save and only clears
        ' the form.
        curIndex = 0
        cboName.SelectedIndex = 0

    End Sub

    Private Sub lnkAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdd.LinkClicked
        controlToData()

        If validData() = False Then Exit Sub

        ' initWallList grows the list and allocates dati of the new entry.
        initWallList(listWall.Count)
        ' Writes into the entry that initWallList added at the end.
        saveData(listWall.Count - 1)

        initUseIndex()
        ' Leaves the form cleared for the next new entry.
        initControl()
        setStatus()

        ' Counts the addition itself, on top of the fields saveData counted.
        edited += 1
        txtName.Focus()
    End Sub

    Private Sub cboName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboName.SelectedIndexChanged
        ' The entry being left is validated and saved first. Nothing is saved from the new-entry
        ' slot.
        If curIndex > 0 Then

            controlToData()

            If validData() = False Then
                ' Putting the old position back raises this event again.
                Me.cboName.SelectedIndex = curIndex
                setStatus()
                Exit Sub
            End If

            saveData(useIndex(curIndex))
            ' Keeps the shown name in step with a rename, without re-sorting.
            cboName.Items(curIndex) = datName
        End If

        ' Updated only after the save, which needs the old entry's useIndex.
        curIndex = cboName.SelectedIndex
        Call showData()

        setStatus()

    End Sub

    Private Sub lnkBefore_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkBefore.MouseClick
        ' Goes through cboName, so its handler saves the current entry first.
        If curIndex > 1 Then cboName.SelectedIndex = curIndex - 1
    End Sub

    Private Sub lnkNext_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkNext.MouseClick
        If curIndex < maxIndex Then cboName.SelectedIndex = curIndex + 1
    End Sub

    Private Sub lnkDelete_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDelete.LinkClicked

        If curIndex <= 0 Then Exit Sub

        Dim index = useIndex(curIndex)

        ' An entry in use cannot be deleted.
        If listWall(index).used > 0 Then
            showError("このリストは使われています")
            Exit Sub
        End If

        If showConfirm("このリストを削除してもよろしいですか?", 0) <> 1 Then Exit Sub

        ' The entry stays in the list, flagged -1, rather than being removed.
        listWall(index).used = -1
        initUseIndex()

        edited += 1

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        ' Nothing is saved on the new-entry slot when OK is pressed.
        If curIndex > 0 Then

            controlToData()

            If validData() = False Then Exit Sub

            saveData(useIndex(curIndex))
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
