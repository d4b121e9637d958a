Imports System.Windows.Forms

''' <summary>
''' Editor for listColumn, in the pattern of frmEditSubBeam. Combo item 0 is the "新規作成" slot;
''' useIndex maps each combo position to its listColumn index.
''' </summary>
Public Class frmEditColumn

    ''' <summary>
    ''' Working values for the shown column: controlToData and the event handlers fill them,
    ''' validData checks them and saveData writes them into listColumn.
    ''' </summary>
    Dim colName As String
    Dim section As String
    ''' <summary>
    ''' Section dimensions from frmSection; saveData copies all five into listColumn.shape without
    ''' counting them in edited.
    ''' </summary>
    Dim shp(4) As Double
    Dim prop(9) As Double           ' frmSection.result: A, I strong, I weak, ...
    Dim kind As Integer             ' dati(0): 0 H 強軸X, 1 H 強軸Y, 2 角形鋼管, 3 円形鋼管 (4/5 kept from files)
    Dim steel As Integer            ' dati(1)
    Dim base As Integer             ' dati(3): 0 固定, 1 ピン, 2 バネ
    ''' <summary>
    ''' Stored in datf(8), datf(9) and datf(10).
    ''' </summary>
    Dim springX, springY, finish As Double

    Dim curIndex = 0
    Dim maxIndex As Integer
    Dim useIndex() As Integer
    ''' <summary>
    ''' True while code fills the controls, so radKind_CheckedChanged ignores the radio changes it
    ''' causes and does not clear the section.
    ''' </summary>
    Dim showing As Boolean

    Public edited As Integer = 0

    Private Sub frmEditColumn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
    ''' showing guards the radio assignment, so kind, shp and prop are reset directly instead;
    ''' setEnable runs last, once showing is false again.
    ''' </summary>
    Private Sub initControl()
        showing = True
        txtName.Text = ""
        lblSection.Text = ""
        radKind0.Checked = True
        cboSteel.SelectedIndex = 0
        radBase0.Checked = True
        txtSpringX.Text = ""
        txtSpringY.Text = ""
        txtFinish.Text = ""
        kind = 0
        ReDim shp(4)
        ReDim prop(9)
        showing = False
        setEnable()
    End Sub

    ''' <summary>
    ''' The X spring needs a spring base; the Y spring also needs an H section, kind Mod 4 below 2.
    ''' Kind 5 gives 1, so Y is enabled; kind 2 leaves it disabled.
    ''' </summary>
    Private Sub setEnable()
        txtSpringX.Enabled = radBase2.Checked
        txtSpringY.Enabled = radBase2.Checked And kind Mod 4 < 2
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

    Private Sub controlToData()
        colName = txtName.Text
        section = lblSection.Text
        steel = cboSteel.SelectedIndex
        base = If(radBase1.Checked, 1, If(radBase2.Checked, 2, 0))
        ' Zeroed first, so a fixed or pinned base stores 0 for both springs and a tube stores 0
        ' for Y, whatever the boxes hold.
        springX = 0 : springY = 0
        If base = 2 Then
            springX = strToDbl(txtSpringX.Text)
            If kind Mod 4 < 2 Then springY = strToDbl(txtSpringY.Text)
        End If
        finish = strToDbl(txtFinish.Text)
    End Sub

    ''' <summary>
    ''' Kinds 4 and 5 show the H radios but kind keeps the stored value, so saving writes it back
    ''' unless a different radio is picked.
    ''' </summary>
    Private Sub showData()
        If curIndex = 0 Then
            initControl()
            Return
        End If

        showing = True
        Dim index = useIndex(curIndex)
        With listColumn(index)
            txtName.Text = .name
            lblSection.Text = .section
            kind = .dati(0)
            Select Case kind
                Case 0, 4 : radKind0.Checked = True
                Case 1, 5 : radKind1.Checked = True
                Case 2 : radKind2.Checked = True
                Case Else : radKind3.Checked = True
            End Select
            cboSteel.SelectedIndex = .dati(1)
            Select Case .dati(3)
                Case 1 : radBase1.Checked = True
                Case 2 : radBase2.Checked = True
                Case Else : radBase0.Checked = True
            End Select
            txtSpringX.Text = dblToStr(.datf(8), 0)
            txtSpringY.Text = dblToStr(.datf(9), 0)
            txtFinish.Text = dblToStr(.datf(10), 0)
            ' A copy, so the form's dimensions stay apart from the stored array until saveData
            ' copies them back.
            shp = .shape.Clone()
            ' prop gets ten zeros and only 0..7 come from datf, since datf(8) to datf(10) hold the
            ' springs and finish.
            ReDim prop(9)
            For i = 0 To 7
                prop(i) = .datf(i)
            Next
        End With
        showing = False
        setEnable()
    End Sub

    Private Function validData()
        validData = False
        If colName = "" Then
            showError("名称を省略することはできません")
            Return validData
        End If

        If invalidName(colName) = True Then Return validData

        ' The duplicate check asks findColumnName; a result above 0 is treated as a match, allowed
        ' only when it is the entry being edited. Editing a position mapped to index 5, a match at
        ' 5 passes and one at 3 fails; for a new entry any match fails.
        Dim i = findColumnName(colName, 0)
        If i > 0 And (curIndex = 0 OrElse i <> useIndex(curIndex)) Then
            showError("この名称は重複しています")
            Return validData
        End If

        If section = "" Then
            showError("断面形状に誤りがあります")
            Return validData
        End If

        ' A spring base needs a positive X constant; the Y constant is not checked.
        If base = 2 And springX <= 0 Then
            showError("柱脚の回転バネ常数を入力してください")
            Return validData
        End If

        validData = True
    End Function

    ''' <summary>
    ''' Each field is compared before writing, so edited grows only by real changes; shape and
    ''' imgIndex are written without counting.
    ''' </summary>
    Private Sub saveData(index As Integer)
        With listColumn(index)
            If .name <> colName Then edited += 1 : .name = colName
            If .section <> section Then edited += 1 : .section = section
            If .dati(0) <> kind Then edited += 1 : .dati(0) = kind
            If .dati(1) <> steel Then edited += 1 : .dati(1) = steel
            If .dati(3) <> base Then edited += 1 : .dati(3) = base
            If .datf(8) <> springX Then edited += 1 : .datf(8) = springX
            If .datf(9) <> springY Then edited += 1 : .datf(9) = springY
            If .datf(10) <> finish Then edited += 1 : .datf(10) = finish
            For i = 0 To 7
                If .datf(i) <> prop(i) Then edited += 1 : .datf(i) = prop(i)
            Next
            For i = 0 To 4
                .shape(i) = shp(i)
            Next
            ' imgIndex follows the section family: kind 5 gives 5 Mod 4 + 1 = 2, kind 3 gives 4.
            .imgIndex = kind Mod 4 + 1
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds cboName from sortColumnName with useIndex beside it; position i + 1 shows names(i),
    ''' and curIndex returns to 0 before the selection so nothing is saved into a remapped position.
    ''' </summary>
    Private Sub initUseIndex()
        '--- combo設定
        cboName.Items.Clear()
        cboName.Items.Add("新規作成")
        Dim names() As String = sortColumnName()
        maxIndex = 0
        If names Is Nothing Then
            ReDim useIndex(0)
        Else
            ReDim useIndex(names.Count)
            For i As Integer = 0 To names.Count - 1
                cboName.Items.Add(names(i))
                useIndex(i + 1) = findColumnName(names(i), 0)
            Next
            maxIndex = names.Count
        End If

        curIndex = 0
        cboName.SelectedIndex = 0
    End Sub

    Private Sub lnkAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdd.LinkClicked
        controlToData()

        If validData() = False Then Exit Sub

        ' initColumnList allocates the sub-arrays of the new last entry.
        initColumnList(listColumn.Count)
        ' The new entry is last; saveData fills it and counts its fields in edited.
        saveData(listColumn.Count - 1)

        initUseIndex()
        initControl()
        setStatus()

        edited += 1
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' The entry being left is validated and saved through its old mapping before curIndex moves;
    ''' on failure the selection is put back.
    ''' </summary>
    Private Sub cboName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboName.SelectedIndexChanged
        If curIndex > 0 Then

            controlToData()

            If validData() = False Then
                Me.cboName.SelectedIndex = curIndex
                setStatus()
                Exit Sub
            End If

            saveData(useIndex(curIndex))
        End If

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

    ' Walls count their studs in listColumn.used only through listCleanup, so they are searched.
    Private Function columnInUse(index As Integer) As Boolean
        If listColumn(index).used > 0 Then Return True
        For i = 1 To listWall.Count - 1
            ' Only walls not marked deleted are compared, by dati(6).
            If listWall(i).used >= 0 And listWall(i).dati(6) = index Then Return True
        Next
        Return False
    End Function

    Private Sub lnkDelete_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDelete.LinkClicked

        If curIndex <= 0 Then Exit Sub

        Dim index = useIndex(curIndex)

        If columnInUse(index) Then
            showError("このリストは使われています")
            Exit Sub
        End If

        If showConfirm("このリストを削除してもよろしいですか?", 0) <> 1 Then Exit Sub

        ' Deletion only marks used -1, so the other listColumn indices do not shift.
        listColumn(index).used = -1
        initUseIndex()

        edited += 1
    End Sub

    ''' <summary>
    ''' A failed check leaves DialogResult unset and the dialog open; new-entry content is not
    ''' added.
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
    ''' Each radio in the group fires; the one being unchecked and changes made while showing are
    ''' skipped, so one pass runs per click. k is 0..3, so a stored kind 4 or 5 becomes 0 or 1 once
    ''' another radio is picked.
    ''' </summary>
    Private Sub radKind_CheckedChanged(sender As Object, e As EventArgs) Handles radKind0.CheckedChanged, radKind1.CheckedChanged, radKind2.CheckedChanged, radKind3.CheckedChanged
        If showing Or DirectCast(sender, RadioButton).Checked = False Then Exit Sub
        Dim k As Integer = If(radKind1.Checked, 1, If(radKind2.Checked, 2, If(radKind3.Checked, 3, 0)))
        ' H X <-> H Y keeps the section; another section family needs a new section.
        If family(k) <> family(kind) Then
            ' Clearing the section makes validData reject the entry until a new one is picked in
            ' frmSection. Kind 0 to 1 keeps it; kind 0 to 2 clears it.
            lblSection.Text = ""
            ReDim shp(4)
            ReDim prop(9)
        End If
        kind = k
        setEnable()
    End Sub

    ' 0 H形鋼, 2 角形鋼管, 3 円形鋼管
    Private Function family(k As Integer) As Integer
        ' Kind 5 gives 0, kind 3 gives 3.
        Return If(k Mod 4 < 2, 0, k Mod 4)
    End Function

    Private Sub radBase_CheckedChanged(sender As Object, e As EventArgs) Handles radBase0.CheckedChanged, radBase1.CheckedChanged, radBase2.CheckedChanged
        setEnable()
    End Sub

    ''' <summary>
    ''' frmSection gets kind with target 0; on OK, shp and prop take its shape and result arrays,
    ''' which saveData then copies into the entry.
    ''' </summary>
    Private Sub lnkSection_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSection.LinkClicked
        Dim secFrm As New frmSection

        secFrm.target = 0
        secFrm.kind = kind
        secFrm.section = lblSection.Text

        If secFrm.ShowDialog() = DialogResult.OK Then
            Me.lblSection.Text = secFrm.section
            shp = secFrm.shape
            prop = secFrm.result
        End If
        secFrm.Dispose()

    End Sub

End Class
