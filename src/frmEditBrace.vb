Imports System.Windows.Forms

''' <summary>
''' Editor for listBrace, in frmEditSubBeam's pattern: combo item 0 is the "新規作成" slot and
''' useIndex maps each combo position to its listBrace index.
''' </summary>
Public Class frmEditBrace

    ''' <summary>
    ''' Combo position on the form; 0 is the new-entry slot, bound to no listBrace element, so
    ''' leaving it saves nothing.
    ''' </summary>
    Dim curIndex = 0
    ''' <summary>
    ''' Number of listed braces and so the last named position; setStatus stops the next link there.
    ''' </summary>
    Dim maxIndex As Integer
    ''' <summary>
    ''' Maps positions 1..maxIndex to listBrace indices; element 0 is never used as an index.
    ''' </summary>
    Dim useIndex() As Integer

    ''' <summary>
    ''' Scratch record filled by controlToData, checked by validData and copied field by field into
    ''' listBrace by saveData.
    ''' </summary>
    Dim dat As MainModule.OneBrace

    ''' <summary>
    ''' Change count for the caller: changed fields, additions and deletions all add to it.
    ''' </summary>
    Public edited = 0

    Private Sub frmEditBrace_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
    ''' New-entry state: bolt item 0, which controlToData stores as bolt 0, and material 0, with the
    ''' F-value box emptied and disabled because only material 2 uses it.
    ''' </summary>
    Private Sub initControl()
        txtName.Text = ""
        lblSection.Text = ""
        txtArea1.Text = ""
        txtArea2.Text = ""
        txtArea3.Text = ""
        txtWeb.Text = ""
        cboBolt.SelectedIndex = 0
        radMat0.Checked = True
        txtFt.Text = ""
        txtFt.Enabled = False
    End Sub

    ''' <summary>
    ''' Add is enabled only on the new-entry slot; a stored entry allows delete and moving within
    ''' 1..maxIndex. With maxIndex 3, curIndex 3 enables before but not next.
    ''' </summary>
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

    Private Sub controlToData()
        dat.name = txtName.Text
        dat.section = lblSection.Text
        dat.area1 = strToDbl(txtArea1.Text)
        dat.area2 = strToDbl(txtArea2.Text)
        dat.area3 = strToDbl(txtArea3.Text)
        dat.web = strToDbl(txtWeb.Text)
        ' "M16" -> 16, "なし" -> 0
        dat.bolt = If(cboBolt.SelectedIndex > 0, strToInt(Mid(cboBolt.Text, 2)), 0)

        ' 0:400N級 1:490N級 2:直接入力 (TPrint prints ft for any other value)
        If radMat1.Checked Then
            dat.mat = 1
        ElseIf radMat2.Checked Then
            dat.mat = 2
        Else
            dat.mat = 0
        End If
        ' The F-value is kept only for direct input; otherwise 0 is stored whatever the box still
        ' holds.
        dat.ft = If(dat.mat = 2, strToInt(txtFt.Text), 0)
    End Sub

    Private Sub showData()
        If curIndex = 0 Then
            initControl()
            Return
        End If

        Dim index = useIndex(curIndex)
        txtName.Text = listBrace(index).name
        lblSection.Text = listBrace(index).section
        txtArea1.Text = dblToStr(listBrace(index).area1)
        txtArea2.Text = dblToStr(listBrace(index).area2)
        txtArea3.Text = dblToStr(listBrace(index).area3)
        txtWeb.Text = dblToStr(listBrace(index).web)
        ' The stored size becomes its item text, "M" and the number; if no item matches, IndexOf
        ' gives -1 and Math.Max picks item 0.
        cboBolt.SelectedIndex = Math.Max(0, cboBolt.Items.IndexOf("M" & listBrace(index).bolt))

        Select Case listBrace(index).mat
            Case 0
                radMat0.Checked = True
            Case 1
                radMat1.Checked = True
            Case Else
                radMat2.Checked = True
        End Select
        txtFt.Text = intToStr(listBrace(index).ft)
    End Sub

    ''' <summary>
    ''' Checks dat in order and stops at the first failure with its message; returns True only when
    ''' all checks pass.
    ''' </summary>
    Private Function validData()
        validData = False
        If dat.name = "" Then
            showError("名称を省略することはできません")
            Return validData
        End If

        If invalidName(dat.name) = True Then Return validData

        ' Names are compared with the combo texts, skipping item 0 and the edited position so an
        ' entry keeps its own name; for a new entry, with curIndex 0, every listed name counts.
        For i = 1 To Me.cboName.Items.Count - 1
            If i <> curIndex Then
                If dat.name = cboName.Items(i) Then
                    showError("この名称は重複しています")
                    Return validData
                End If
            End If
        Next

        If dat.section = "" Then
            showError("断面形状に誤りがあります")
            Return validData
        End If

        If dat.area1 <= 0 Then
            showError("有効断面積を入力してください")
            Return validData
        End If

        If dat.mat = 2 And dat.ft <= 0 Then
            showError("F値を入力してください")
            Return validData
        End If

        validData = True
    End Function

    ''' <summary>
    ''' Comparing before each write means saving an unchanged entry leaves edited as it is.
    ''' </summary>
    Private Sub saveData(index As Integer)
        ' Every persisted field that changes counts once in edited.
        With listBrace(index)
            If .name <> dat.name Then edited += 1 : .name = dat.name
            If .section <> dat.section Then edited += 1 : .section = dat.section
            If .area1 <> dat.area1 Then edited += 1 : .area1 = dat.area1
            If .area2 <> dat.area2 Then edited += 1 : .area2 = dat.area2
            If .area3 <> dat.area3 Then edited += 1 : .area3 = dat.area3
            If .web <> dat.web Then edited += 1 : .web = dat.web
            If .bolt <> dat.bolt Then edited += 1 : .bolt = dat.bolt
            If .mat <> dat.mat Then edited += 1 : .mat = dat.mat
            If .ft <> dat.ft Then edited += 1 : .ft = dat.ft
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds cboName from sortBraceName with useIndex beside it, so positions change after each
    ''' add or delete.
    ''' </summary>
    Private Sub initUseIndex()
        '--- combo設定
        cboName.Items.Clear()
        cboName.Items.Add("新規作成")
        Dim names() As String = sortBraceName()
        maxIndex = 0
        If names Is Nothing Then
            ReDim useIndex(0)
        Else
            ' Size Count + 1: positions 1..Count line up with names(0..Count-1).
            ReDim useIndex(names.Count)
            For i As Integer = 0 To names.Count - 1
                cboName.Items.Add(names(i))
                maxIndex = i + 1
                useIndex(maxIndex) = findBraceName(names(i), 0)
            Next
        End If

        ' curIndex goes to 0 before the selection changes, so the change handler does not save the
        ' form into a position that now maps to another entry.
        curIndex = 0
        cboName.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' validData runs with curIndex 0 here, so the name must differ from every listed one.
    ''' </summary>
    Private Sub lnkAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdd.LinkClicked
        controlToData()

        If validData() = False Then Exit Sub

        ' OneBrace has no arrays, so growing the list is enough (as tempBraceList does).
        ReDim Preserve listBrace(listBrace.Count)
        ' The new element is last; saveData fills it, counting its fields in edited.
        saveData(listBrace.Count - 1)

        initUseIndex()
        initControl()
        setStatus()

        edited += 1
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' The entry being left is validated and saved first; on failure the selection is put back and
    ''' the user stays on it.
    ''' </summary>
    Private Sub cboName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboName.SelectedIndexChanged
        If curIndex > 0 Then

            controlToData()

            If validData() = False Then
                Me.cboName.SelectedIndex = curIndex
                setStatus()
                Exit Sub
            End If

            ' Saved through the old position's mapping, so curIndex changes only afterwards.
            saveData(useIndex(curIndex))
            ' The combo text follows a rename, because the duplicate check in validData reads
            ' names from the combo.
            cboName.Items(curIndex) = dat.name
        End If

        curIndex = cboName.SelectedIndex
        Call showData()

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

        ' used is counted only by listCleanup, so live walls that name this brace are checked too.
        Dim inUse As Boolean = listBrace(index).used > 0
        For i = 1 To listWall.Count - 1
            ' Only walls not marked deleted and with dati(1) above 0 are compared, by dati(11),
            ' with the listBrace index.
            If listWall(i).used >= 0 AndAlso listWall(i).dati(1) > 0 AndAlso listWall(i).dati(11) = index Then inUse = True
        Next
        If inUse Then
            showError("このリストは使われています")
            Exit Sub
        End If

        If showConfirm("このリストを削除してもよろしいですか?", 0) <> 1 Then Exit Sub

        ' Deletion only marks used -1; the element stays in listBrace, so other indices and
        ' references to them do not shift.
        listBrace(index).used = -1
        initUseIndex()

        edited += 1

    End Sub

    ''' <summary>
    ''' A failed check leaves DialogResult unset, so the dialog stays open; on the new-entry slot
    ''' the form content is not added.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        If curIndex > 0 Then

            controlToData()

            If validData() = False Then Exit Sub

            saveData(useIndex(curIndex))
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' On OK, the section from frmSection replaces the label and its result(0) overwrites the
    ''' effective area.
    ''' </summary>
    Private Sub lnkSection_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSection.LinkClicked
        Dim secFrm As New frmSection

        ' 5 = brace
        secFrm.target = 5
        secFrm.kind = 1
        secFrm.section = lblSection.Text

        If secFrm.ShowDialog() = DialogResult.OK Then
            Me.lblSection.Text = secFrm.section
            txtArea1.Text = dblToStr(secFrm.result(0))
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        secFrm.Dispose()

    End Sub

    Private Sub radMat2_CheckedChanged(sender As Object, e As EventArgs) Handles radMat2.CheckedChanged
        txtFt.Enabled = radMat2.Checked
    End Sub

End Class
