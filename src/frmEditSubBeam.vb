' Provides a dialog for browsing, adding, editing and deleting the entries of the shared
' listSubBeam array. A combo box lists the entries by sorted name, and useIndex maps each combo
' position to its array index; position 0 stands for a new entry. Before the selection moves, the
' shown entry is read into dats, mat and area, checked by validData and written back by saveData.
' The edited counter goes up for each change, so a caller can tell whether anything was modified.
Imports System.Windows.Forms

Public Class frmEditSubBeam

    ''' <summary>
    ''' Element 0 holds the name and element 1 the section text, as read from the controls by
    ''' controlToData.
    ''' </summary>
    Dim dats(1) As String
    Dim area As Double
    Dim mat As Integer  ' 0=鉄骨 1=RC


    ''' <summary>
    ''' The combo position currently shown; 0 means the blank new-entry form.
    ''' </summary>
    Dim curIndex = 0
    ''' <summary>
    ''' The number of listed entries, which is also the highest valid combo position.
    ''' </summary>
    Dim maxIndex As Integer
    ''' <summary>
    ''' Slot 0 is unused; slots 1 to maxIndex hold listSubBeam indices in combo order.
    ''' </summary>
    Dim useIndex() As Integer

    Public edited = 0

    Private Sub frmEditSubBeam_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        initControl()
        initUseIndex()
        cboName.SelectedIndex = 0
        setStatus()

        ' Reset after setup so the counter starts from zero.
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


    Private Sub initControl()
        txtName.Text = ""
        lblSection.Text = ""
        radMat0.Checked = True
        area = 0
        mat = 0
    End Sub

    Private Sub setStatus()

        Me.lnkAdd.Enabled = False
        Me.lnkDelete.Enabled = False
        Me.lnkBefore.Enabled = False
        Me.lnkNext.Enabled = False

        ' Position 0 allows only Add; an existing entry allows Delete, plus Before or Next when a
        ' neighbour exists.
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
        dats(0) = txtName.Text
        dats(1) = lblSection.Text

        ' Any state other than radMat0 checked counts as RC.
        If radMat0.Checked = False Then
            mat = 1
        Else
            mat = 0
        End If

    End Sub

    Private Sub showData()
        If curIndex = 0 Then
            initControl()
            Return
        End If

        Dim index = useIndex(curIndex)
        txtName.Text = listSubBeam(index).name
        lblSection.Text = listSubBeam(index).section
        area = listSubBeam(index).area
        mat = listSubBeam(index).rc

        If mat = 0 Then
            radMat0.Checked = True
        Else
            radMat1.Checked = True
        End If

    End Sub


    ''' <summary>
    ''' Returns False at the first failed check, after showing a message where this method gives
    ''' one: empty name, a name rejected by invalidName, a duplicate name, or an empty section.
    ''' </summary>
    Private Function validData()
        validData = False
        If dats(0) = "" Then
            showError("名称を省略することはできません")
            Return validData
        End If

        If invalidName(dats(0)) = True Then Return validData

        ' Skips position 0 and the entry being edited, so a name may be kept unchanged. For a new
        ' entry (curIndex 0) every listed name is compared.
        For i = 1 To Me.cboName.Items.Count - 1
            If i <> curIndex Then
                If dats(0) = cboName.Items(i) Then
                    showError("この名称は重複しています")
                    Return validData
                End If
            End If
        Next

        If dats(1) = "" Then
            showError("断面形状に誤りがあります")
            Return validData
        End If

        validData = True
    End Function

    ''' <summary>
    ''' Only name and section changes raise edited; area and rc are written every time without being
    ''' counted.
    ''' </summary>
    Private Sub saveData(index As Integer)

        If listSubBeam(index).name <> dats(0) Then
            edited += 1
            listSubBeam(index).name = dats(0)
        End If

        If listSubBeam(index).section <> dats(1) Then
            edited += 1
            listSubBeam(index).section = dats(1)
        End If

        listSubBeam(index).area = area
        listSubBeam(index).rc = mat

    End Sub


    Private Sub initUseIndex()
        '--- combo設定
        cboName.Items.Clear()
        cboName.Items.Add("新規作成")
        ' For example, three names give combo items 0 to 3, useIndex(1) to useIndex(3), and
        ' maxIndex 3.
        Dim names() As String = sortSubBeamName()
        If names Is Nothing Then
            ReDim useIndex(0)
            maxIndex = 0

        Else
            ReDim useIndex(names.Count)
            Dim index = 0
            For i As Integer = 0 To names.Count - 1
                cboName.Items.Add(names(i))
                index += 1
                useIndex(index) = findSubBeamName(names(i), 0)
                maxIndex = index
            Next
        End If


        ' curIndex is cleared before the selection is set, so the selection-change handler treats
        ' this as leaving the new-entry form and saves nothing. After a delete, this keeps the
        ' removed entry from being written back.
        curIndex = 0
        cboName.SelectedIndex = 0

    End Sub

    Private Sub lnkAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdd.LinkClicked
        controlToData()

        If validData() = False Then Exit Sub

        ' The upper bound becomes the old count, which grows the array by exactly one slot, and
        ' saveData then fills that slot.
        ReDim Preserve listSubBeam(listSubBeam.Count)
        saveData(listSubBeam.Count - 1)

        initUseIndex()
        initControl()
        setStatus()

        edited += 1
        txtName.Focus()
    End Sub

    Private Sub cboName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboName.SelectedIndexChanged
        If curIndex > 0 Then

            controlToData()

            ' If the data is invalid, the selection goes back to the current position and the user
            ' stays on the entry.
            If validData() = False Then
                Me.cboName.SelectedIndex = curIndex
                setStatus()
                Exit Sub
            End If

            saveData(useIndex(curIndex))
            ' Keeps the combo text in step with a name that has been changed.
            cboName.Items(curIndex) = dats(0)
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

        If listSubBeam(index).used > 0 Then
            showError("このリストは使われています")
            Exit Sub
        End If

        If showConfirm("このリストを削除してもよろしいですか?", 0) <> 1 Then Exit Sub

        ' Marks the entry with -1 rather than removing it from the array, then rebuilds the combo
        ' from the names.
        listSubBeam(index).used = -1
        initUseIndex()

        edited += 1

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        ' Input on the new-entry form is not saved here; it is added only through Add.
        If curIndex > 0 Then

            controlToData()

            If validData() = False Then Exit Sub

            saveData(useIndex(curIndex))
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK


    End Sub

    Private Sub lnkSection_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSection.LinkClicked
        Dim secFrm As New frmSection

        ' The target value depends on the selected material.
        secFrm.target = If(radMat0.Checked, 3, 4)
        secFrm.kind = 1

        If secFrm.ShowDialog() = DialogResult.OK Then
            Me.lblSection.Text = secFrm.section
            ' The area is taken from the first element of the section form's result, and only when
            ' that form returns OK.
            area = secFrm.result(0)
        End If
        secFrm.Dispose()

    End Sub


End Class
