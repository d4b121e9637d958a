''' <summary>
''' Building grid: axes, floors, the intermediate floor (frmBldSub), penthouse and result format.
''' updating = 0 builds a new shape from initShape; updating = 1 edits the current one with the
''' counts and the intermediate floor's lower level locked, since the caller then only rescales.
''' shape is written only in btnOk_Click, so 中止 discards everything.
''' </summary>
Public Class frmBldInfo
    ''' <summary>
    ''' Counts the shape fields changed by 完了, plus one when a new shape is created, so even a new
    ''' shape identical to the old one counts as edited.
    ''' </summary>
    Public edited As Integer
    ''' <summary>
    ''' Set by the caller before ShowDialog; Load reads it to choose between new-shape and update
    ''' mode.
    ''' </summary>
    Public updating As Integer

    ''' <summary>
    ''' Filled in Load; each name array has one more box than its length array, because lengths are
    ''' the spans or stories between consecutive names.
    ''' </summary>
    Dim txtXname(), txtXlen(), txtYname(), txtYlen(), txtZname(), txtZlen() As TextBox
    ' Intermediate floor held by the dialog: lower level index (-1 = none), name, height above it.
    Dim subLower As Integer = -1
    Dim subName As String = ""
    Dim subPos As Integer = 0
    ''' <summary>
    ''' Set when update mode is requested with a zero count; Shown then reports it and cancels the
    ''' dialog.
    ''' </summary>
    Dim emptyShape As Boolean = False

    Private Sub frmBldInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtXname = {txtXname0, txtXname1, txtXname2, txtXname3, txtXname4, txtXname5, txtXname6, txtXname7, txtXname8, txtXname9, txtXname10}
        txtXlen = {txtXlen0, txtXlen1, txtXlen2, txtXlen3, txtXlen4, txtXlen5, txtXlen6, txtXlen7, txtXlen8, txtXlen9}
        txtYname = {txtYname0, txtYname1, txtYname2, txtYname3, txtYname4, txtYname5, txtYname6, txtYname7, txtYname8, txtYname9, txtYname10}
        txtYlen = {txtYlen0, txtYlen1, txtYlen2, txtYlen3, txtYlen4, txtYlen5, txtYlen6, txtYlen7, txtYlen8, txtYlen9}
        txtZname = {txtZname0, txtZname1, txtZname2, txtZname3, txtZname4, txtZname5}
        txtZlen = {txtZlen0, txtZlen1, txtZlen2, txtZlen3, txtZlen4}

        ' Item i−2 holds count i, so SelectedIndex + 2 converts back to a count everywhere in this
        ' form.
        For i As Integer = 2 To maxAxis
            cboXnum.Items.Add(i)
            cboYnum.Items.Add(i)
        Next
        For i As Integer = 2 To maxFloor
            cboZnum.Items.Add(i)
        Next
        ' strResult prints 0 as a rounded whole number and anything else with one decimal.
        cboFormat.Items.Add("整数")
        cboFormat.Items.Add("小数点以下1桁")

        If updating = 0 Then
            Me.Text = "建物の基本情報 (新規作成)"
            cboXnum.SelectedIndex = 0
            cboYnum.SelectedIndex = 0
            cboZnum.SelectedIndex = 0
            cboFormat.SelectedIndex = 0
        ElseIf shape.xnum = 0 Or shape.ynum = 0 Or shape.znum = 0 Then
            emptyShape = True
        Else
            showShape()
            ' In update mode the counts cannot change, so the existing arrays keep their size.
            cboXnum.Enabled = False
            cboYnum.Enabled = False
            cboZnum.Enabled = False
        End If
        setStatus()

        If colorMode = 1 Then setDarkMode()
    End Sub

    Private Sub frmBldInfo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' There is nothing to update before a building exists.
        If emptyShape Then
            showError("建物の基本情報 (新規作成) を入力してください")
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub showShape()
        Dim i As Integer
        cboXnum.SelectedIndex = shape.xnum - 2
        cboYnum.SelectedIndex = shape.ynum - 2
        cboZnum.SelectedIndex = shape.znum - 2
        For i = 0 To shape.xnum - 1
            txtXname(i).Text = shape.xname(i)
            ' The last axis has no span after it, so lengths stop one short of the name count.
            If i < shape.xnum - 1 Then txtXlen(i).Text = intToStr(shape.xlen(i))
        Next
        For i = 0 To shape.ynum - 1
            txtYname(i).Text = shape.yname(i)
            If i < shape.ynum - 1 Then txtYlen(i).Text = intToStr(shape.ylen(i))
        Next
        For i = 0 To shape.znum - 1
            txtZname(i).Text = shape.zname(i)
            If i < shape.znum - 1 Then
                txtZlen(i).Text = intToStr(shape.zlen(i))
                ' btnOk_Click writes a nonzero zlen1 on at most one story; if several were set,
                ' the highest one found here would be taken.
                If shape.zlen1(i) > 0 Then
                    subLower = i : subName = shape.zname1(i) : subPos = shape.zlen1(i)
                End If
            End If
        Next
        chkPent.Checked = (shape.pent = 1)
        cboFormat.SelectedIndex = If(shape.format = 0, 0, 1)
    End Sub

    Private Sub setStatus()
        Dim i As Integer
        Dim xnum As Integer = cboXnum.SelectedIndex + 2
        Dim ynum As Integer = cboYnum.SelectedIndex + 2
        Dim znum As Integer = cboZnum.SelectedIndex + 2
        ' Enables only the boxes within the chosen counts; length boxes are limited by maxSpan and
        ' maxStory, since there are fewer of them than name boxes.
        For i = 0 To maxAxis - 1
            txtXname(i).Enabled = (i < xnum)
            txtYname(i).Enabled = (i < ynum)
            If i < maxSpan Then
                txtXlen(i).Enabled = (i < xnum - 1)
                txtYlen(i).Enabled = (i < ynum - 1)
            End If
        Next
        For i = 0 To maxFloor - 1
            txtZname(i).Enabled = (i < znum)
            If i < maxStory Then txtZlen(i).Enabled = (i < znum - 1)
        Next
        ' A penthouse needs at least three floors; btnOk_Click applies the same znum >= 3 test
        ' before storing pent.
        chkPent.Enabled = (znum >= 3)

        If subLower < 0 Then
            lblSub.Text = "なし"
        Else
            ' Shows the lower level's current box text, so renaming that floor updates the label;
            ' for example lower level 2F and subPos 1500 show "2F + 1500 mm".
            lblSub.Text = "名称 : " & subName & "   高さ : " & txtZname(subLower).Text & " + " & subPos & " mm"
        End If
        ' An update may rename or move the existing intermediate floor only (see the summary).
        lnkSub.Enabled = (updating = 0 Or subLower >= 0)
        lnkSubDel.Enabled = (updating = 0 And subLower >= 0)
    End Sub

    Private Sub setDarkMode()
        Me.BackColor = Color.FromArgb(56, 56, 56)
        Me.ForeColor = Color.White
        For Each x As Control In allTextBox(Me)
            CType(x, TextBox).BackColor = Color.FromArgb(64, 64, 64)
            CType(x, TextBox).ForeColor = Color.White
        Next
        For Each x As Control In allComboBox(Me)
            CType(x, ComboBox).FlatStyle = FlatStyle.Flat
            CType(x, ComboBox).BackColor = Color.FromArgb(64, 64, 64)
            CType(x, ComboBox).ForeColor = Color.White
        Next
        For Each x As Control In allLinkLabel(Me)
            CType(x, LinkLabel).LinkColor = Color.FromArgb(102, 158, 255)
        Next
        setDarkButton(btnOk)
        setDarkButton(btnCancel)
    End Sub

    Private Sub cboNum_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cboXnum.SelectedIndexChanged, cboYnum.SelectedIndexChanged, cboZnum.SelectedIndexChanged
        ' setStatus indexes the text box arrays, so it is skipped while Load has not built them
        ' yet.
        If txtZname IsNot Nothing Then setStatus()
    End Sub

    ''' <summary>
    ''' Fills the form's boxes only; shape is untouched until 完了.
    ''' </summary>
    Private Sub lnkAuto_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) _
        Handles lnkXauto.LinkClicked, lnkYauto.LinkClicked, lnkZauto.LinkClicked
        ' target 0, 1 or 2 selects X, Y or Z. The dialog's names must have at least as many
        ' entries as the name boxes, and a positive f.value is written into every length box.
        Using f As New frmAutoName
            Dim names() As TextBox, lens() As TextBox
            If sender Is lnkXauto Then
                f.target = 0 : names = txtXname : lens = txtXlen
            ElseIf sender Is lnkYauto Then
                f.target = 1 : names = txtYname : lens = txtYlen
            Else
                f.target = 2 : names = txtZname : lens = txtZlen
            End If
            If f.ShowDialog() <> DialogResult.OK Then Exit Sub
            For i As Integer = 0 To names.Length - 1
                names(i).Text = f.names(i)
                ' f.value is assigned to Text, which converts the number to a string; lengths are
                ' left alone when the dialog returns 0.
                If i < lens.Length And f.value > 0 Then lens(i).Text = f.value
            Next
            setStatus()
        End Using
    End Sub

    Private Sub lnkSub_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSub.LinkClicked
        ' Only floors 0 to znum−2 are passed, because the top floor has no story above it to hold
        ' an intermediate floor.
        Using f As New frmBldSub
            Dim znum As Integer = cboZnum.SelectedIndex + 2
            ' frmBldSub lists names up to the first blank one.
            For i As Integer = 0 To znum - 2
                If txtZname(i).Text = "" Then
                    showError("階名称は省略できません")
                    Exit Sub
                End If
                f.zname(i) = txtZname(i).Text
            Next
            ' The current setting is handed over only while its lower level still exists under the
            ' chosen floor count; otherwise the dialog starts from its own defaults.
            If subLower < znum - 1 Then
                f.target = subLower : f.subName = subName : f.subPos = subPos
            End If
            If f.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' In update mode the shape is only rescaled, so the intermediate floor may be renamed
            ' or moved within its story but not attached to another level.
            If updating = 1 And f.target <> subLower Then
                showError("中間床の下階床は変更できません")
                Exit Sub
            End If
            subLower = f.target : subName = f.subName : subPos = f.subPos
            setStatus()
        End Using
    End Sub

    Private Sub lnkSubDel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSubDel.LinkClicked
        subLower = -1 : subName = "" : subPos = 0
        setStatus()
    End Sub

    ''' <summary>
    ''' Checks names (given, no '%' '+', unique) and lengths (positive) of the used boxes; returns
    ''' the lengths, or Nothing after showing the first error.
    ''' </summary>
    Private Function readAxis(names() As TextBox, lens() As TextBox, num As Integer, nameMsg As String, lenMsg As String) As Integer()
        ' v holds num−1 lengths. Names are all checked before any length, so a name error is
        ' reported first; any failure returns Nothing at once.
        Dim i, j As Integer
        Dim v(num - 2) As Integer
        For i = 0 To num - 1
            If names(i).Text = "" Then
                showError(nameMsg)
                Return Nothing
            End If
            If invalidName(names(i).Text) Then Return Nothing
            ' Each name is compared with every earlier one, so the second occurrence of a
            ' duplicate is the one reported.
            For j = 0 To i - 1
                If names(i).Text = names(j).Text Then
                    showError("この名称は重複しています")
                    Return Nothing
                End If
            Next
        Next
        For i = 0 To num - 2
            v(i) = strToInt(lens(i).Text)
            If v(i) <= 0 Then
                showError(lenMsg)
                Return Nothing
            End If
        Next
        Return v
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim i, k As Integer
        Dim xnum As Integer = cboXnum.SelectedIndex + 2
        Dim ynum As Integer = cboYnum.SelectedIndex + 2
        Dim znum As Integer = cboZnum.SelectedIndex + 2

        Dim xlen() As Integer = readAxis(txtXname, txtXlen, xnum, "軸名称は省略できません", "スパン長に誤りがあります")
        If xlen Is Nothing Then Exit Sub
        Dim ylen() As Integer = readAxis(txtYname, txtYlen, ynum, "軸名称は省略できません", "スパン長に誤りがあります")
        If ylen Is Nothing Then Exit Sub
        Dim zlen() As Integer = readAxis(txtZname, txtZlen, znum, "階名称は省略できません", "階高に誤りがあります")
        If zlen Is Nothing Then Exit Sub

        ' The lower level can be out of range after the floor count was lowered in new-shape mode;
        ' the user must pick it again.
        If subLower >= znum - 1 Then
            showError("下階床の名称を選択してください")
            Exit Sub
        End If
        If subLower >= 0 Then
            ' The intermediate floor must lie strictly inside its story; for example a 3500 mm
            ' story accepts 1 to 3499.
            If subPos <= 0 Or subPos >= zlen(subLower) Then
                showError("中間床の距離に誤りがあります")
                Exit Sub
            End If
            For i = 0 To znum - 1
                ' The intermediate floor's name must also differ from every floor name, since both
                ' go into the same zname2 list.
                If subName = txtZname(i).Text Then
                    showError("この名称は重複しています")
                    Exit Sub
                End If
            Next
        End If

        ' initShape resets the whole shape, so a new building starts from empty arrays before the
        ' counts are stored.
        If updating = 0 Then
            initShape()
            shape.xnum = xnum : shape.ynum = ynum : shape.znum = znum
            edited += 1
        End If
        ' setName and setValue take the array elements ByRef and write them in place, counting
        ' only actual changes.
        For i = 0 To xnum - 1
            setName(shape.xname(i), txtXname(i).Text)
            If i < xnum - 1 Then setValue(shape.xlen(i), xlen(i))
        Next
        For i = 0 To ynum - 1
            setName(shape.yname(i), txtYname(i).Text)
            If i < ynum - 1 Then setValue(shape.ylen(i), ylen(i))
        Next
        For i = 0 To znum - 1
            setName(shape.zname(i), txtZname(i).Text)
            If i < znum - 1 Then
                setValue(shape.zlen(i), zlen(i))
                ' Every other story's zlen1 and zname1 are cleared, so only the chosen story keeps
                ' an intermediate floor.
                setValue(shape.zlen1(i), If(i = subLower, subPos, 0))
                setName(shape.zname1(i), If(i = subLower, subName, ""))
            End If
        Next
        setValue(shape.pent, If(chkPent.Checked And znum >= 3, 1, 0))
        setValue(shape.format, cboFormat.SelectedIndex)

        ' Structural levels: the floor levels with the intermediate floor inserted above its lower
        ' level, which takes the lower part of that story's height (zstat 1 = non-rigid level).
        For i = 0 To maxFloor2 - 1
            ' All slots are cleared first, so entries left over from an earlier, larger level list
            ' cannot survive.
            shape.zname2(i) = "" : shape.zstat(i) = 0
            If i < maxStory2 Then shape.zlen2(i) = 0
        Next
        ' Example: three floors with story heights 4000 and 3500 and an intermediate floor M at
        ' 1500 above 1F give zname2 1F, M, 2F, 3F, zlen2 1500, 2500, 3500, zstat(1) = 1 and znum2
        ' = 4.
        k = 0
        For i = 0 To znum - 1
            shape.zname2(k) = shape.zname(i)
            If i <= znum - 2 Then
                If shape.zlen1(i) > 0 Then
                    shape.zlen2(k) = shape.zlen1(i)
                    k += 1
                    shape.zname2(k) = shape.zname1(i)
                    shape.zstat(k) = 1
                    shape.zlen2(k) = shape.zlen(i) - shape.zlen1(i)
                Else
                    shape.zlen2(k) = shape.zlen(i)
                End If
            End If
            k += 1
        Next
        ' The list is rebuilt on every 完了, including updates, but it does not change edited.
        shape.znum2 = k

        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Counts a change only when the text differs, in the same way as setValue below.
    ''' </summary>
    Private Sub setName(ByRef dst As String, ByVal src As String)
        If dst <> src Then
            dst = src
            edited += 1
        End If
    End Sub

    Private Sub setValue(ByRef dst As Integer, ByVal src As Integer)
        If dst <> src Then
            dst = src
            edited += 1
        End If
    End Sub

End Class
