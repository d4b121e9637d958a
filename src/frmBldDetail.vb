''' <summary>
''' Design conditions kept in shape.dati (route, snow, wind, analysis options, GL offset).
''' shape is written only in btnOk_Click; edited counts the changed slots.
''' </summary>
Public Class frmBldDetail
    ''' <summary>
    ''' Incremented once by setValue for each dati slot whose value actually changes, so a value
    ''' above zero after 完了 means shape.dati was modified.
    ''' </summary>
    Public edited As Integer

    Private Sub frmBldDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each combo's item index is the value stored in dati, with 0 meaning 自動設定 for the routes
        ' and なし for snow.
        For Each cbo As ComboBox In {cboRouteX, cboRouteY}
            cbo.Items.AddRange({"自動設定", "ルート 1-1", "ルート 1-2", "ルート 1-3", "ルート 2"})
        Next
        cboSnow.Items.AddRange({"なし", "一般区域", "多雪区域"})
        cboRough.Items.AddRange({"Ⅰ", "Ⅱ", "Ⅲ", "Ⅳ"})

        ' SelectedIndex is taken straight from dati, so stored values must lie within the item
        ' ranges (0–4 for routes, 0–2 for snow, 0–3 for roughness), or the assignment raises
        ' ArgumentOutOfRangeException.
        cboRouteX.SelectedIndex = shape.dati(0)
        cboRouteY.SelectedIndex = shape.dati(1)
        cboSnow.SelectedIndex = shape.dati(4)
        txtSnowDepth.Text = intToStr(shape.dati(5))
        txtSnowWeight.Text = intToStr(shape.dati(6))
        chkSnowSlope.Checked = (shape.dati(7) <> 0)
        txtGL.Text = intToStr(shape.dati(8))
        txtV0.Text = intToStr(shape.dati(10))
        cboRough.SelectedIndex = shape.dati(11)
        ' dati(13) holds the coefficient times 100.
        txtCpi.Text = (0.01 * shape.dati(13)).ToString("0.00")
        chkRigid.Checked = (shape.dati(15) <> 0)
        chkPin.Checked = (shape.dati(16) <> 0)
        ' dati(17) is 0 for the radBase0 choice and any nonzero value for radBase1.
        radBase0.Checked = (shape.dati(17) = 0)
        radBase1.Checked = (shape.dati(17) <> 0)
        chkBrace.Checked = (shape.dati(18) <> 0)
        ' Runs after every control is loaded so the enabled state matches the stored values,
        ' whatever order the change events fired in above.
        setStatus()

        If colorMode = 1 Then setDarkMode()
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
        setDarkButton(btnOk)
        setDarkButton(btnCancel)
    End Sub

    Private Sub setStatus()
        ' The snow depth, weight and slope inputs apply only when a snow region other than なし is
        ' chosen.
        txtSnowDepth.Enabled = (cboSnow.SelectedIndex > 0)
        txtSnowWeight.Enabled = (cboSnow.SelectedIndex > 0)
        chkSnowSlope.Enabled = (cboSnow.SelectedIndex > 0)
        ' The base rigid zone applies only when the grade-beam depth is considered.
        chkRigid.Enabled = radBase0.Checked
    End Sub

    Private Sub control_Changed(sender As Object, e As EventArgs) Handles cboSnow.SelectedIndexChanged, radBase0.CheckedChanged
        setStatus()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim snow As Integer = cboSnow.SelectedIndex
        Dim depth As Integer = strToInt(txtSnowDepth.Text)
        Dim weight As Integer = strToInt(txtSnowWeight.Text)
        Dim v0 As Integer = strToInt(txtV0.Text)
        Dim gl As Integer = strToInt(txtGL.Text)
        ' Depth and weight are checked only when snow is chosen; with なし their boxes may hold
        ' anything.
        If snow > 0 And depth <= 0 Then
            showError("最深積雪量に誤りがあります")
            Exit Sub
        End If
        If snow > 0 And weight <= 0 Then
            showError("雪の単位重量に誤りがあります")
            Exit Sub
        End If
        ' Zero is accepted for the wind speed and the GL distance; a wind speed of 0 switches the
        ' wind case off through resi(8) below.
        If v0 < 0 Then
            showError("基準風速に誤りがあります")
            Exit Sub
        End If
        If gl < 0 Then
            showError("GLから1階床までの距離に誤りがあります")
            Exit Sub
        End If

        setValue(0, cboRouteX.SelectedIndex)
        setValue(1, cboRouteY.SelectedIndex)
        setValue(4, snow)
        ' With なし, slots 5–7 keep their previous values, so choosing a snow region again later
        ' restores them; resi(7) still becomes 0 because dati(4) is 0.
        If snow > 0 Then
            setValue(5, depth)
            setValue(6, weight)
            setValue(7, If(chkSnowSlope.Checked, 1, 0))
        End If
        setValue(8, gl)
        setValue(10, v0)
        setValue(11, cboRough.SelectedIndex)
        ' The text is scaled back to hundredths; for example "0.25" gives 25. Val reads only the
        ' leading numeric part, so non-numeric text stores 0.
        setValue(13, CInt(Val(txtCpi.Text) * 100))
        setValue(17, If(radBase0.Checked, 0, 1))
        ' The load path also clears the rigid zone when the floor level is the base line.
        setValue(15, If(chkRigid.Checked And radBase0.Checked, 1, 0))
        setValue(16, If(chkPin.Checked, 1, 0))
        setValue(18, If(chkBrace.Checked, 1, 0))

        ' Snow and wind cases run on resi(7)/resi(8); a directly given route is the effective one.
        shape.resi(7) = If(shape.dati(4) > 0 And shape.dati(5) > 0 And shape.dati(6) > 0, 1, 0)
        ' Wind is active only for a positive reference wind speed.
        shape.resi(8) = If(shape.dati(10) > 0, 1, 0)
        ' A route picked directly (index above 0) is copied to resi(5) for X or resi(6) for Y; for
        ' example ルート 1-2 (index 2) in X sets resi(5) = 2. 自動設定 leaves resi unchanged.
        For i As Integer = 0 To 1
            If shape.dati(i) > 0 Then shape.resi(5 + i) = shape.dati(i)
        Next

        ' Setting DialogResult closes the modal dialog with OK; 中止 never reaches this method, so
        ' shape stays as it was.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Writes a slot only when the value differs, so edited counts real changes, not every field.
    ''' </summary>
    Private Sub setValue(ByVal index As Integer, ByVal value As Integer)
        If shape.dati(index) <> value Then
            shape.dati(index) = value
            edited += 1
        End If
    End Sub

End Class
