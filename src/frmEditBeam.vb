Imports System.Windows.Forms

''' <summary>
''' Editor for listBeam (and listBar, kept one entry per beam), in the pattern of frmEditSubBeam.
''' Combo item 0 is the "新規作成" slot; useIndex maps each combo position to its listBeam index.
''' </summary>
Public Class frmEditBeam

    ''' <summary>
    ''' Working copy of the entry being edited, filled by controlToData and the section pickers, and
    ''' written to listBeam only by saveData.
    ''' </summary>
    Dim beamName, sec1, sec2, sec3 As String
    ''' <summary>
    ''' Section dimensions from frmSection; saveData takes the depth from shp(0) for steel and from
    ''' shp(1) for RC.
    ''' </summary>
    Dim shp(4) As Double
    Dim prop(9) As Double           ' frmSection.result of the section
    Dim area2, area3 As Double      ' areas of section2 / section3
    Dim kind As Integer             ' dati(0) as loaded: 0 H, 1 H 弱軸, 2 RC (3/4 kept from files)
    ''' <summary>
    ''' Cleared by ReDim on each controlToData, so any slot not set for the current material and
    ''' form is 0.
    ''' </summary>
    Dim dati(24) As Integer
    Dim finish As Double

    ''' <summary>
    ''' Combo position of the shown entry; 0 is the 新規作成 slot, which has no listBeam entry yet.
    ''' </summary>
    Dim curIndex = 0
    Dim maxIndex As Integer
    ''' <summary>
    ''' useIndex(k) is the listBeam index of combo item k; slot 0 is not used.
    ''' </summary>
    Dim useIndex() As Integer
    ''' <summary>
    ''' True while code fills the controls, so the change handlers do not reset sections or enable
    ''' states halfway through.
    ''' </summary>
    Dim showing As Boolean

    ''' <summary>
    ''' Counts changed listBeam fields plus one for each add and each delete.
    ''' </summary>
    Public edited As Integer = 0

    Private Sub frmEditBeam_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' listBar follows listBeam index for index.
        For i = listBar.Count To listBeam.Count - 1
            initBarList(i)
        Next

        ' initUseIndex selects combo item 0, which shows the new slot through
        ' cboName_SelectedIndexChanged.
        initControl()
        initUseIndex()
        cboName.SelectedIndex = 0
        setStatus()

        ' The count starts at 0 for this session, whatever value the caller left in it.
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
        ' Suppresses options_Changed and radMat_CheckedChanged while the defaults are set;
        ' setEnable runs once at the end instead.
        showing = True
        txtName.Text = ""
        radMat0.Checked = True
        chkWeak.Checked = False
        lblSection.Text = "" : lblSection2.Text = "" : lblSection3.Text = ""
        cboSteel.SelectedIndex = 0
        radForm0.Checked = True
        chkKnee.Checked = False : chkPin.Checked = False : chkTie.Checked = False
        For Each t In {txtKneeL1, txtKneeH1, txtSlopeH1, txtGableH1, txtTieH2, txtCantiL1, txtTrussH1, txtTrussN, txtJoint, txtBolt, txtFinish}
            t.Text = ""
        Next
        cboSlopeDir.SelectedIndex = 0
        cboTruss.SelectedIndex = 0
        chkRcDetail.Checked = False
        txtFc.Text = "21"
        txtCover.Text = "50"
        kind = 0
        ' Clearing shp and prop makes a new entry start without section data.
        ReDim shp(4)
        ReDim prop(9)
        area2 = 0 : area3 = 0
        showing = False
        setEnable()
    End Sub

    ' Shows the inputs of the chosen material and form.
    Private Sub setEnable()
        ' RC disables the steel-only options and forces form 0, so an RC beam never keeps another
        ' form.
        Dim rc As Boolean = radMat1.Checked
        chkWeak.Enabled = Not rc
        cboSteel.Enabled = Not rc
        pnlForm.Enabled = Not rc
        If rc Then radForm0.Checked = True
        Dim f As Integer = form()
        pnlForm0.Visible = (f = 0) : pnlForm1.Visible = (f = 1) : pnlForm2.Visible = (f = 2)
        pnlForm3.Visible = (f = 3) : pnlForm4.Visible = (f = 4)
        txtKneeL1.Enabled = chkKnee.Checked : txtKneeH1.Enabled = chkKnee.Checked
        chkKnee.Enabled = Not rc : chkPin.Enabled = Not rc
        txtTieH2.Enabled = chkTie.Checked
        ' The second section is needed for a knee brace (steel, form 0), a tie (form 2) or a truss
        ' (form 4); the third section only for a truss.
        lnkSection2.Enabled = (f = 0 And chkKnee.Checked And Not rc) Or (f = 2 And chkTie.Checked) Or f = 4
        lnkSection3.Enabled = (f = 4)
        txtJoint.Enabled = Not rc : txtBolt.Enabled = Not rc : txtFinish.Enabled = Not rc
        chkRcDetail.Enabled = rc : txtFc.Enabled = rc : txtCover.Enabled = rc
    End Sub

    ''' <summary>
    ''' Converts the radio buttons to the form code stored in dati(1), with form 0 as the default.
    ''' </summary>
    Private Function form() As Integer
        If radForm1.Checked Then Return 1
        If radForm2.Checked Then Return 2
        If radForm3.Checked Then Return 3
        If radForm4.Checked Then Return 4
        Return 0
    End Function

    Private Sub setStatus()

        Me.lnkAdd.Enabled = False
        Me.lnkDelete.Enabled = False
        Me.lnkBefore.Enabled = False
        Me.lnkNext.Enabled = False

        ' The new slot allows only 追加; a listed entry allows 削除, and 前/次 move within items 1 to
        ' maxIndex.
        If curIndex = 0 Then
            Me.lnkAdd.Enabled = True
        Else
            Me.lnkDelete.Enabled = True
            If curIndex > 1 Then Me.lnkBefore.Enabled = True
            If curIndex < maxIndex Then Me.lnkNext.Enabled = True
        End If

        Me.lblDataNum.Text = maxIndex
    End Sub

    ' Reads the form into dati(); the slots of options not in use stay 0, since readers test > 0.
    Private Sub controlToData()
        beamName = txtName.Text
        sec1 = lblSection.Text
        sec2 = "" : sec3 = ""
        ReDim dati(24)
        finish = 0

        ' An RC beam stores code 2 plus the detail flag, Fc and cover only, and returns early, so
        ' the form, steel and finish values stay 0.
        If radMat1.Checked Then
            dati(0) = 2
            dati(21) = If(chkRcDetail.Checked, 1, 0)
            dati(22) = strToInt(txtFc.Text)
            dati(23) = strToInt(txtCover.Text)
            Return
        End If

        dati(0) = If(chkWeak.Checked, 1, 0)
        ' Codes 3 and 4 read from files survive only while the weak-axis box matches them; for
        ' example a loaded 3 with 弱軸 checked becomes 1.
        If kind = 3 And dati(0) = 0 Then dati(0) = 3
        If kind = 4 And dati(0) = 1 Then dati(0) = 4
        dati(15) = cboSteel.SelectedIndex
        ' The joint value is stored in thousandths; "1.5" becomes 1500, and showData divides by
        ' 1000 again.
        dati(16) = CInt(1000 * strToDbl(txtJoint.Text))
        dati(17) = strToInt(txtBolt.Text)
        finish = strToDbl(txtFinish.Text)

        dati(1) = form()
        ' dati(3) marks that a second section is in use: knee brace for form 0, tie for form 2,
        ' and always for a truss.
        Select Case dati(1)
            Case 0
                dati(2) = If(chkPin.Checked, 1, 0)
                If chkKnee.Checked Then
                    dati(3) = 1
                    dati(4) = strToInt(txtKneeL1.Text)
                    dati(5) = strToInt(txtKneeH1.Text)
                    sec2 = lblSection2.Text
                End If
            Case 1
                dati(6) = cboSlopeDir.SelectedIndex
                dati(7) = strToInt(txtSlopeH1.Text)
            Case 2
                dati(8) = strToInt(txtGableH1.Text)
                If chkTie.Checked Then
                    dati(3) = 1
                    dati(9) = strToInt(txtTieH2.Text)
                    sec2 = lblSection2.Text
                End If
            Case 3
                dati(10) = strToInt(txtCantiL1.Text)
            Case 4
                dati(3) = 1
                dati(11) = cboTruss.SelectedIndex
                dati(12) = strToInt(txtTrussH1.Text)
                dati(13) = strToInt(txtTrussN.Text)
                sec2 = lblSection2.Text
                sec3 = lblSection3.Text
        End Select
    End Sub

    Private Sub showData()
        If curIndex = 0 Then
            initControl()
            Return
        End If

        showing = True
        Dim index = useIndex(curIndex)
        With listBeam(index)
            txtName.Text = .name
            kind = .dati(0)
            ' Code 2 is the only RC value; codes 0, 1, 3 and 4 all show as steel.
            radMat0.Checked = (kind <> 2)
            radMat1.Checked = (kind = 2)
            chkWeak.Checked = (kind = 1 Or kind = 4)
            lblSection.Text = .section
            lblSection2.Text = .section2
            ' section3 may be Nothing, so it is replaced by an empty string for display.
            lblSection3.Text = If(.section3, "")
            cboSteel.SelectedIndex = .dati(15)
            Select Case .dati(1)
                Case 1 : radForm1.Checked = True
                Case 2 : radForm2.Checked = True
                Case 3 : radForm3.Checked = True
                Case 4 : radForm4.Checked = True
                Case Else : radForm0.Checked = True
            End Select
            chkPin.Checked = (.dati(2) = 1)
            ' dati(3) is shared, so it means a knee brace only for form 0 and a tie only for form
            ' 2.
            chkKnee.Checked = (.dati(1) = 0 And .dati(3) > 0)
            chkTie.Checked = (.dati(1) = 2 And .dati(3) > 0)
            txtKneeL1.Text = intToStr(.dati(4))
            txtKneeH1.Text = intToStr(.dati(5))
            ' Any nonzero direction is shown as item 1.
            cboSlopeDir.SelectedIndex = If(.dati(6) = 0, 0, 1)
            txtSlopeH1.Text = intToStr(.dati(7))
            txtGableH1.Text = intToStr(.dati(8))
            txtTieH2.Text = intToStr(.dati(9))
            txtCantiL1.Text = intToStr(.dati(10))
            ' Truss types above 2 are shown as item 2.
            cboTruss.SelectedIndex = Math.Min(.dati(11), 2)
            txtTrussH1.Text = intToStr(.dati(12))
            txtTrussN.Text = intToStr(.dati(13))
            txtJoint.Text = dblToStr(0.001 * .dati(16), 0)
            txtBolt.Text = intToStr(.dati(17))
            txtFinish.Text = dblToStr(.datf(12), 0)
            chkRcDetail.Checked = (.dati(21) > 0)
            txtFc.Text = intToStr(.dati(22))
            txtCover.Text = intToStr(.dati(23))
            ' A clone, so later section picks change the form's copy and never the listBeam entry
            ' directly.
            shp = .shape.Clone()
            ReDim prop(9)
            ' Only datf(0–7) are section properties; prop(8) and prop(9) stay 0 after the ReDim.
            For i = 0 To 7
                prop(i) = .datf(i)
            Next
            area2 = .datf(8)
            area3 = .datf(10)
        End With
        showing = False
        setEnable()
    End Sub

    ''' <summary>
    ''' Checks the data read by controlToData in a fixed order and returns False after showing the
    ''' first error.
    ''' </summary>
    Private Function validData()
        validData = False
        If beamName = "" Then
            showError("名称を省略することはできません")
            Return validData
        End If

        If invalidName(beamName) = True Then Return validData

        ' A name match counts as a duplicate unless it is the entry being edited; for the new slot
        ' any match is a duplicate.
        Dim i = findBeamName(beamName, 0)
        If i > 0 And (curIndex = 0 OrElse i <> useIndex(curIndex)) Then
            showError("この名称は重複しています")
            Return validData
        End If

        ' The auxiliary sections are required wherever their option is on.
        If sec1 = "" Or (dati(3) > 0 And sec2 = "") Or (dati(1) = 4 And sec3 = "") Then
            showError("断面形状に誤りがあります")
            Return validData
        End If

        Dim lengthOk As Boolean = True
        Select Case dati(1)
            Case 0
                ' Each form needs its own positive dimension; form 0 needs the knee length and
                ' height only when a knee brace is set.
                If dati(3) > 0 Then lengthOk = dati(4) > 0 And dati(5) > 0
            Case 1
                lengthOk = dati(7) > 0
            Case 2
                lengthOk = dati(8) > 0
            Case 3
                lengthOk = dati(10) > 0
            Case 4
                lengthOk = dati(12) > 0
        End Select
        If lengthOk = False Then
            showError("寸法に誤りがあります")
            Return validData
        End If

        ' The drawing divides the span by the panel count.
        If dati(1) = 4 And dati(13) < 1 Then
            showError("ラチス材の分割数に誤りがあります")
            Return validData
        End If

        validData = True
    End Function

    ''' <summary>
    ''' Each field that differs bumps edited and is overwritten; the shape, depth and image index
    ''' are always written and are not counted.
    ''' </summary>
    Private Sub saveData(index As Integer)
        With listBeam(index)
            If .name <> beamName Then edited += 1 : .name = beamName
            If .section <> sec1 Then edited += 1 : .section = sec1
            If .section2 <> sec2 Then edited += 1 : .section2 = sec2
            If If(.section3, "") <> sec3 Then edited += 1 : .section3 = sec3
            For i = 0 To 24
                ' 22/23 (Fc, かぶり厚) keep their values for steel beams.
                If dati(0) <> 2 And (i = 22 Or i = 23) Then Continue For
                If .dati(i) <> dati(i) Then edited += 1 : .dati(i) = dati(i)
            Next
            ' Areas of auxiliary sections that are not in use are stored as 0.
            Dim a2 As Double = If(sec2 = "", 0, area2)
            Dim a3 As Double = If(sec3 = "", 0, area3)
            For i = 0 To 7
                If .datf(i) <> prop(i) Then edited += 1 : .datf(i) = prop(i)
            Next
            If .datf(8) <> a2 Then edited += 1 : .datf(8) = a2
            If .datf(10) <> a3 Then edited += 1 : .datf(10) = a3
            If .datf(12) <> finish Then edited += 1 : .datf(12) = finish
            For i = 0 To 4
                .shape(i) = shp(i)
            Next
            ' Steel takes the depth from shp(0) and RC from shp(1); CInt rounds the result to the
            ' nearest integer.
            .depth = CInt(If(dati(0) = 2, shp(1), shp(0)))
            ' RC uses image 6; steel uses 1 to 5 by form.
            .imgIndex = If(dati(0) = 2, 6, 1 + dati(1))
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the combo from the sorted names. useIndex gets names.Count + 1 slots so that item k
    ''' maps to useIndex(k).
    ''' </summary>
    Private Sub initUseIndex()
        '--- combo設定
        cboName.Items.Clear()
        cboName.Items.Add("新規作成")
        Dim names() As String = sortBeamName()
        maxIndex = 0
        If names Is Nothing Then
            ReDim useIndex(0)
        Else
            ReDim useIndex(names.Count)
            For i As Integer = 0 To names.Count - 1
                cboName.Items.Add(names(i))
                useIndex(i + 1) = findBeamName(names(i), 0)
            Next
            maxIndex = names.Count
        End If

        ' curIndex is reset before the selection so that the change handler does not save the old
        ' entry under a stale index.
        curIndex = 0
        cboName.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The form's data is validated and appended as a new entry; nothing is written if validation
    ''' fails.
    ''' </summary>
    Private Sub lnkAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdd.LinkClicked
        controlToData()

        If validData() = False Then Exit Sub

        ' initBeamList allocates the sub-arrays of the new last entry; listBar gets its twin.
        initBeamList(listBeam.Count)
        ' Appends the matching listBar entry so both lists keep the same length.
        If listBar.Count < listBeam.Count Then initBarList(listBeam.Count - 1)
        saveData(listBeam.Count - 1)

        ' Rebuilds the combo so the new name takes its sorted place, then clears the form for the
        ' next new entry.
        initUseIndex()
        initControl()
        setStatus()

        edited += 1
        txtName.Focus()
    End Sub

    Private Sub cboName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboName.SelectedIndexChanged
        ' Leaving a listed entry saves it first; if it is invalid, the combo is put back so that
        ' entry stays shown.
        If curIndex > 0 Then

            controlToData()

            If validData() = False Then
                Me.cboName.SelectedIndex = curIndex
                setStatus()
                Exit Sub
            End If

            saveData(useIndex(curIndex))
        End If

        ' curIndex changes only after the save, so the save uses the previous entry's index.
        curIndex = cboName.SelectedIndex
        showData()

        setStatus()
    End Sub

    Private Sub lnkBefore_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkBefore.MouseClick
        ' Moving through the combo saves the current entry through cboName_SelectedIndexChanged.
        If curIndex > 1 Then cboName.SelectedIndex = curIndex - 1
    End Sub

    Private Sub lnkNext_MouseClick(sender As Object, e As MouseEventArgs) Handles lnkNext.MouseClick
        If curIndex < maxIndex Then cboName.SelectedIndex = curIndex + 1
    End Sub

    Private Sub lnkDelete_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDelete.LinkClicked

        If curIndex <= 0 Then Exit Sub

        Dim index = useIndex(curIndex)

        ' An entry with used above 0 is referenced elsewhere and cannot be deleted.
        If listBeam(index).used > 0 Then
            showError("このリストは使われています")
            Exit Sub
        End If

        ' Only a return value of 1 from showConfirm goes ahead with the delete.
        If showConfirm("このリストを削除してもよろしいですか?", 0) <> 1 Then Exit Sub

        ' The entry is marked −1 and stays in listBeam, so its index and its listBar entry do not
        ' change. The rebuild returns the form to the new slot.
        listBeam(index).used = -1
        initUseIndex()

        edited += 1
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        ' Only a listed entry is saved; data typed into the new slot without 追加 is not stored.
        If curIndex > 0 Then

            controlToData()

            If validData() = False Then Exit Sub

            saveData(useIndex(curIndex))
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub options_Changed(sender As Object, e As EventArgs) Handles radForm0.CheckedChanged, radForm1.CheckedChanged, radForm2.CheckedChanged, radForm3.CheckedChanged, radForm4.CheckedChanged, chkKnee.CheckedChanged, chkTie.CheckedChanged
        ' Ignored while code is filling the controls.
        If showing Then Exit Sub
        setEnable()
    End Sub

    Private Sub radMat_CheckedChanged(sender As Object, e As EventArgs) Handles radMat0.CheckedChanged, radMat1.CheckedChanged
        ' Acts only for the radio that became checked, so a switch of material is handled once.
        If showing Or DirectCast(sender, RadioButton).Checked = False Then Exit Sub
        ' H and RC B x D need different sections.
        lblSection.Text = ""
        ReDim shp(4)
        ReDim prop(9)
        ' kind follows the new material, so controlToData does not keep codes 3 or 4 after a
        ' change to RC.
        kind = If(radMat1.Checked, 2, 0)
        setEnable()
    End Sub

    ''' <summary>
    ''' On cancel this returns the current name and leaves res and dims untouched. On OK, res and
    ''' dims are replaced by frmSection's arrays through ByRef, so passing prop and shp updates
    ''' those fields directly.
    ''' </summary>
    Private Function pickSection(target As Integer, current As String, ByRef res() As Double, ByRef dims() As Double) As String
        Using secFrm As New frmSection
            secFrm.target = target
            secFrm.kind = 1
            secFrm.section = current
            If secFrm.ShowDialog() <> DialogResult.OK Then Return current
            res = secFrm.result
            dims = secFrm.shape
            Return secFrm.section
        End Using
    End Function

    Private Sub lnkSection_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSection.LinkClicked
        ' frmSection target 2 is used for RC and target 1 for steel.
        lblSection.Text = pickSection(If(radMat1.Checked, 2, 1), lblSection.Text, prop, shp)
    End Sub

    Private Sub lnkSection2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSection2.LinkClicked
        ' res is seeded with the current area so that cancelling keeps it; on OK, element 0 of the
        ' section's result becomes the new area.
        Dim res() As Double = {area2}, dims(4) As Double
        lblSection2.Text = pickSection(6, lblSection2.Text, res, dims)
        area2 = res(0)
    End Sub

    Private Sub lnkSection3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSection3.LinkClicked
        Dim res() As Double = {area3}, dims(4) As Double
        lblSection3.Text = pickSection(6, lblSection3.Text, res, dims)
        area3 = res(0)
    End Sub

End Class
