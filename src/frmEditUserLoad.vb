Imports System.Windows.Forms

''' <summary>
''' Editor for listUserLoad, in frmEditSubBeam's pattern. type 1..6 selects the load shape and
''' param(i) is the value labelled as TPrint's printUserloadList labels it (lengths m, P kN,
''' W kN/m2).
''' </summary>
Public Class frmEditUserLoad

    ''' <summary>
    ''' Position in cboName of the shown entry. 0 is the 新規作成 slot, and useIndex maps the other
    ''' positions to listUserLoad indices.
    ''' </summary>
    Dim curIndex = 0
    Dim maxIndex As Integer
    Dim useIndex() As Integer

    ''' <summary>
    ''' Form contents as controlToData reads them; validData checks these and saveData copies them.
    ''' </summary>
    Dim datName As String
    Dim datMemo As String
    Dim datType As Integer
    ''' <summary>
    ''' The five values, in the order of the five boxes. Slots the type leaves unlabelled hold 0.
    ''' </summary>
    Dim param(4) As Double

    ' Labels per type, as printUserloadList prints them; "" = the slot is not used.
    ReadOnly paramLabel(,) As String = {
        {"", "", "", "", ""},
        {"A", "B", "P1", "P2", ""},
        {"A", "W", "", "", ""},
        {"A", "B", "W", "", ""},
        {"A", "W", "", "", ""},
        {"A", "B", "W", "", ""},
        {"A", "B", "C", "D", "W"}}
    ' The length that gives each shape its size (type 1 has none, type 3 needs A or B).
    ReadOnly sizeIndex() As Integer = {-1, -1, 0, 0, 0, 1, 1}

    ''' <summary>
    ''' Filled in Load so that box i, its label and its unit match param(i) and column i of
    ''' paramLabel.
    ''' </summary>
    Dim txtParam() As TextBox
    Dim lblParam() As Label
    Dim lblUnit() As Label
    Dim radType() As RadioButton

    Public edited = 0

    Private Sub frmEditUserLoad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtParam = {txtParam0, txtParam1, txtParam2, txtParam3, txtParam4}
        lblParam = {lblParam0, lblParam1, lblParam2, lblParam3, lblParam4}
        lblUnit = {lblUnit0, lblUnit1, lblUnit2, lblUnit3, lblUnit4}
        ' Slot 0 is Nothing so that radType(t) is the button for type t.
        radType = {Nothing, radType1, radType2, radType3, radType4, radType5, radType6}

        ' Clears the boxes and picks type 1 before the entries are listed.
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

    Private Sub initControl()
        txtName.Text = ""
        txtMemo.Text = ""
        For i = 0 To 4
            txtParam(i).Text = ""
        Next
        radType1.Checked = True
        setLabels()
    End Sub

    Private Function curType() As Integer
        For i = 1 To 6
            If radType(i).Checked Then Return i
        Next
        ' Falls back to type 1 when no button is checked.
        Return 1
    End Function

    ' Relabels the five boxes for the chosen type; unused boxes are disabled and saved as 0.
    Private Sub setLabels()
        Dim t = curType()
        For i = 0 To 4
            Dim s = paramLabel(t, i)
            lblParam(i).Text = s
            ' A W label gets kN/m2, a label starting with P gets kN, and any other label gets m.
            ' Type 1 thus shows A and B in m, P1 and P2 in kN, and the fifth box disabled.
            lblUnit(i).Text = If(s = "", "", If(s = "W", "kN/m2", If(s.StartsWith("P"), "kN", "m")))
            txtParam(i).Enabled = s <> ""
        Next
    End Sub

    Private Sub radType_CheckedChanged(sender As Object, e As EventArgs) Handles radType1.CheckedChanged, radType2.CheckedChanged, radType3.CheckedChanged, radType4.CheckedChanged, radType5.CheckedChanged, radType6.CheckedChanged
        ' CheckedChanged also fires for the button that loses the check, so only the newly checked
        ' one relabels. Events raised before Load builds radType are skipped.
        If radType IsNot Nothing AndAlso DirectCast(sender, RadioButton).Checked Then setLabels()
    End Sub

    Private Sub setStatus()

        ' All links start off; only those valid for the shown position are turned on.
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
        datName = txtName.Text
        datMemo = txtMemo.Text
        datType = curType()
        For i = 0 To 4
            ' A disabled box is saved as 0, whatever text it still holds.
            param(i) = If(paramLabel(datType, i) = "", 0, strToDbl(txtParam(i).Text))
        Next
    End Sub

    Private Sub showData()
        If curIndex = 0 Then
            initControl()
            Return
        End If

        Dim index = useIndex(curIndex)
        txtName.Text = listUserLoad(index).name
        txtMemo.Text = listUserLoad(index).memo
        ' A stored type outside 1..6 is clamped to the nearest button, so it shows as type 1 or
        ' type 6.
        radType(Math.Min(Math.Max(listUserLoad(index).type, 1), 6)).Checked = True
        setLabels()
        For i = 0 To 4
            ' All five values are shown, including those the type leaves disabled.
            txtParam(i).Text = dblToStr(listUserLoad(index).param(i))
        Next
    End Sub

    ''' <summary>
    ''' Reads the dat fields, so controlToData must run first. The first failing check shows its
    ''' message and returns False.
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

        ' Load values: P1 or P2 for point loads, W for the others.
        Dim load As Boolean = False
        For i = 0 To 4
            Dim s = paramLabel(datType, i)
            If (s = "W" Or s.StartsWith("P")) And param(i) <> 0 Then load = True
            If s <> "" And s <> "W" And Not s.StartsWith("P") And param(i) < 0 Then
                showError("寸法に誤りがあります")
                Return validData
            End If
        Next
        If Not load Then
            showError("荷重の値を入力してください")
            Return validData
        End If

        ' A type without a size length passes; otherwise that length must be positive. Type 3
        ' passes with either A or B, type 6 needs B and also C + D above 0, and type 1 always
        ' passes.
        Dim size As Boolean = sizeIndex(datType) < 0 OrElse param(sizeIndex(datType)) > 0
        If datType = 3 Then size = param(0) + param(1) > 0
        If datType = 6 Then size = size And param(2) + param(3) > 0
        If Not size Then
            showError("寸法を入力してください")
            Return validData
        End If

        validData = True
    End Function

    ''' <summary>
    ''' Copies the form values into the entry and adds 1 to edited for each field that differs. The
    ''' icon set at the end is not counted.
    ''' </summary>
    Private Sub saveData(index As Integer)

        If listUserLoad(index).name <> datName Then
            edited += 1
            listUserLoad(index).name = datName
        End If

        If listUserLoad(index).memo <> datMemo Then
            edited += 1
            listUserLoad(index).memo = datMemo
        End If

        If listUserLoad(index).type <> datType Then
            edited += 1
            listUserLoad(index).type = datType
        End If

        For i = 0 To 4
            If listUserLoad(index).param(i) <> param(i) Then
                edited += 1
                listUserLoad(index).param(i) = param(i)
            End If
        Next

        ' Icon = load type.
        listUserLoad(index).imgIndex = datType

    End Sub

    ''' <summary>
    ''' Rebuilds cboName from the sorted names and useIndex from findUserLoadName. Item k (k ≥ 1) is
    ''' entry useIndex(k).
    ''' </summary>
    Private Sub initUseIndex()
        '--- combo設定
        cboName.Items.Clear()
        cboName.Items.Add("新規作成")
        Dim names() As String = sortUserLoadName()
        maxIndex = 0
        If names Is Nothing Then
            ReDim useIndex(0)
        Else
            ' Count + 1 slots, where 0 is the new-entry slot.
            ReDim useIndex(names.Count)
            For i As Integer = 0 To names.Count - 1
                cboName.Items.Add(names(i))
                maxIndex = i + 1
                useIndex(maxIndex) = findUserLoadName(names(i), 0)
            Next
        End If

        ' Set before the selection, so the change handler finds no entry to save and only clears
        ' the form.
        curIndex = 0
        cboName.SelectedIndex = 0

    End Sub

    Private Sub lnkAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdd.LinkClicked
        controlToData()

        If validData() = False Then Exit Sub

        ' initUserLoadList grows the list and allocates param of the new entry.
        initUserLoadList(listUserLoad.Count)
        ' Writes into the entry that initUserLoadList added at the end.
        saveData(listUserLoad.Count - 1)

        initUseIndex()
        ' Leaves the boxes empty for the next new entry.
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
        If listUserLoad(index).used > 0 Then
            showError("このリストは使われています")
            Exit Sub
        End If

        If showConfirm("このリストを削除してもよろしいですか?", 0) <> 1 Then Exit Sub

        ' The entry stays in the list, flagged -1, rather than being removed.
        listUserLoad(index).used = -1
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
