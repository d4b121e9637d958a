Imports System.Windows.Forms

''' <summary>
''' Section picker. The caller sets target (and kind, and optionally section to preselect),
''' calls ShowDialog, and on OK reads section, shape() and result().
''' target: 0 柱, 1 鉄骨大梁, 2 RC大梁, 3 鉄骨小梁, 4 RC小梁, 5 ブレース, 6 大梁の補助部材
''' (方杖・タイバー・ラチス材). kind is read for target 0 only: the column kind listColumn.dati(0)
''' (2 角形鋼管, 3 円形鋼管, any other value H形鋼).
''' section: targets 0-4 give the bare numbers joined by " x " ("198 x 99 x 4.5 x 7", "600 x 900");
''' targets 5 and 6 prefix the kind ("L-65 x 65 x 6", "M16").
''' shape(): the dimensions in mm in the order of the string (H: H, B, tw, tf, r).
''' result(): 0 A cm2, 1 I strong axis cm4, 2 I weak axis cm4, 3 Z strong cm3, 4 Z weak cm3,
''' 5 i strong cm, 6 i weak cm.
''' </summary>
Public Class frmSection

    Public target As Integer
    Public kind As Integer
    Public section As String = ""
    Public shape(4) As Double
    Public result(9) As Double

    ' 圧延H形鋼 H, B, tw, tf, r (mm). 細幅, 中幅, 広幅 in the order of frmSubMemb's table.
    Private Shared ReadOnly hTable() As String = {
        "100,50,5,7,8", "125,60,6,8,8", "150,75,5,7,8", "175,90,5,8,8", "198,99,4.5,7,8",
        "200,100,5.5,8,8", "248,124,5,8,8", "250,125,6,9,8", "298,149,5.5,8,13", "300,150,6.5,9,13",
        "346,174,6,9,13", "350,175,7,11,13", "396,199,7,11,13", "400,200,8,13,13", "446,199,8,12,13",
        "450,200,9,14,13", "496,199,9,14,13", "500,200,10,16,13", "506,201,11,19,13", "596,199,10,15,13",
        "600,200,11,17,13", "606,201,12,20,13", "612,202,13,23,13",
        "148,100,6,9,8", "194,150,6,9,8", "244,175,7,11,13", "294,200,8,12,13", "298,201,9,14,13",
        "336,249,8,12,13", "340,250,9,14,13", "386,299,9,14,13", "390,300,10,16,13", "434,299,10,15,13",
        "440,300,11,18,13", "482,300,11,15,13", "488,300,11,18,13", "582,300,12,17,13", "588,300,12,20,13",
        "594,302,14,23,13", "692,300,13,20,18", "700,300,13,24,18", "708,302,15,28,18", "792,300,14,22,18",
        "800,300,14,26,18", "808,302,16,30,18", "890,299,15,23,18", "900,300,16,28,18", "912,302,18,34,18",
        "100,100,6,8,8", "125,125,6.5,9,8", "150,150,7,10,8", "175,175,7.5,11,13", "200,200,8,12,13",
        "200,204,12,12,13", "208,202,10,16,13", "244,252,11,11,13", "248,249,8,13,13", "250,250,9,14,13",
        "250,255,14,14,13", "294,302,12,12,13", "298,299,9,14,13", "300,300,10,15,13", "300,305,15,15,13",
        "338,351,13,13,13", "344,348,10,16,13", "344,354,16,16,13", "350,350,12,19,13", "350,357,19,19,13",
        "388,402,15,15,22", "394,398,11,18,22", "394,405,18,18,22", "400,400,13,21,22", "400,408,21,21,22"}

    ' Section types: 0 H形鋼, 1 角形鋼管, 2 円形鋼管, 3 RC, 4 山形鋼, 5 溝形鋼, 6 丸鋼, 7 平鋼
    Private ReadOnly typeName() As String = {"H形鋼", "角形鋼管", "円形鋼管", "RC 矩形断面", "山形鋼", "溝形鋼", "丸鋼", "平鋼"}
    Private ReadOnly prefix() As String = {"H-", "□-", "○-", "", "L-", "[-", "M", "FB-"}
    Private ReadOnly dimName()() As String = {
        New String() {"H", "B", "tw", "tf"}, New String() {"D", "B", "t"}, New String() {"D", "t"},
        New String() {"B", "D"}, New String() {"A", "B", "t"}, New String() {"H", "B", "tw", "tf"},
        New String() {"d"}, New String() {"t", "b"}}

    Dim types() As Integer
    Dim curType As Integer
    Dim dims(4) As Double
    Dim txtDim() As TextBox
    Dim lblDim() As Label

    Private Sub frmSection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtDim = {txtDim0, txtDim1, txtDim2, txtDim3}
        lblDim = {lblDim0, lblDim1, lblDim2, lblDim3}

        Select Case target
            Case 0
                If kind = 2 Then
                    types = {1}
                ElseIf kind = 3 Then
                    types = {2}
                Else
                    types = {0}
                End If
            Case 2, 4
                types = {3}
            Case 5
                types = {4, 5, 6, 7, 1, 2}
            Case 6
                types = {4, 5, 6, 7, 1, 2, 0}
            Case Else
                types = {0}
        End Select

        For Each s As String In hTable
            lstSize.Items.Add(hString(s.Split(","c)))
        Next

        ' A preset section selects its type by its prefix (targets 5, 6) and fills its sizes.
        Dim t As Integer = 0
        Dim body As String = section
        If target >= 5 Then
            For i = 0 To types.Count - 1
                If section.StartsWith(prefix(types(i))) Then
                    t = i
                    body = section.Substring(prefix(types(i)).Length)
                    Exit For
                End If
            Next
        End If
        For Each x As Integer In types
            cboType.Items.Add(typeName(x))
        Next
        cboType.SelectedIndex = t

        If section <> "" Then
            If curType = 0 Then
                lstSize.SelectedIndex = lstSize.Items.IndexOf(body)
            Else
                Dim v() As String = body.Split("x"c)
                For i = 0 To Math.Min(v.Count, dimName(curType).Count) - 1
                    txtDim(i).Text = v(i).Trim()
                Next
            End If
        End If

        If colorMode = 1 Then setDarkMode()
    End Sub

    Private Sub setDarkMode()
        ' ダークモード
        Dim formBackColor = Color.FromArgb(56, 56, 56)
        Dim ctlBackColor = Color.FromArgb(64, 64, 64)
        Dim fore = Color.White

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

        For Each cntl As Control In allListBox(Me)
            DirectCast(cntl, ListBox).BackColor = ctlBackColor
            DirectCast(cntl, ListBox).ForeColor = fore
        Next

        setDarkButton(btnOk)
        setDarkButton(btnCancel)
    End Sub

    ' "H x B x tw x tf" as frmSubMemb builds it.
    Private Function hString(v() As String) As String
        Dim s As String = ""
        For i = 0 To 3
            s &= dblToStr(Val(v(i)), 0)
            If i < 3 Then s &= " x "
        Next
        Return s
    End Function

    Private Sub cboType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboType.SelectedIndexChanged
        curType = types(cboType.SelectedIndex)
        lstSize.SelectedIndex = -1
        lstSize.Enabled = (curType = 0)
        For i = 0 To 3
            lblDim(i).Text = If(i < dimName(curType).Count, dimName(curType)(i), "")
            txtDim(i).Text = ""
            txtDim(i).Visible = (i < dimName(curType).Count)
            txtDim(i).ReadOnly = (curType = 0)
        Next
        showProp()
    End Sub

    Private Sub lstSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSize.SelectedIndexChanged
        If lstSize.SelectedIndex < 0 Then Exit Sub
        Dim v() As String = hTable(lstSize.SelectedIndex).Split(","c)
        For i = 0 To 3
            txtDim(i).Text = v(i)
        Next
        showProp()
    End Sub

    Private Sub txtDim_TextChanged(sender As Object, e As EventArgs) Handles txtDim0.TextChanged, txtDim1.TextChanged, txtDim2.TextChanged, txtDim3.TextChanged
        If txtDim Is Nothing Then Exit Sub
        showProp()
    End Sub

    Private Sub showProp()
        Dim res(9) As Double
        If calcSection(res) Then
            lblProp.Text = "A = " & strVal(res(0), 2) & " cm2" & vbCrLf &
                           "I = " & strVal(res(1), 1) & " / " & strVal(res(2), 1) & " cm4" & vbCrLf &
                           "Z = " & strVal(res(3), 1) & " / " & strVal(res(4), 1) & " cm3"
        Else
            lblProp.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Reads the sizes of the current type into dims and computes res() (cm units). False when a
    ''' size is missing or the sizes do not make a section.
    ''' </summary>
    Private Function calcSection(res() As Double) As Boolean
        Dim n As Integer = dimName(curType).Count
        ReDim dims(4)
        If curType = 0 Then
            If lstSize.SelectedIndex < 0 Then Return False
            Dim v() As String = hTable(lstSize.SelectedIndex).Split(","c)
            For i = 0 To 4
                dims(i) = Val(v(i))
            Next
        Else
            For i = 0 To n - 1
                dims(i) = strToDbl(txtDim(i).Text)
                If dims(i) <= 0 Then Return False
            Next
        End If

        Dim a, ix, iy, zx, zy As Double
        Dim d0 = dims(0), d1 = dims(1), d2 = dims(2), d3 = dims(3)
        Select Case curType
            Case 0 ' H: H, B, tw, tf, r
                Dim r = dims(4), hw = d0 - 2 * d3
                a = 2 * d1 * d3 + hw * d2 + (4 - Math.PI) * r * r
                ix = (d1 * d0 ^ 3 - (d1 - d2) * hw ^ 3) / 12 + 4 * (1 - Math.PI / 4) * r * r * (d0 / 2 - d3 - 0.2234 * r) ^ 2
                iy = (2 * d3 * d1 ^ 3 + hw * d2 ^ 3) / 12
                zx = 2 * ix / d0 : zy = 2 * iy / d1
            Case 1 ' 角形鋼管: D, B, t
                If 2 * d2 >= d0 Or 2 * d2 >= d1 Then Return False
                a = d0 * d1 - (d0 - 2 * d2) * (d1 - 2 * d2)
                ix = (d1 * d0 ^ 3 - (d1 - 2 * d2) * (d0 - 2 * d2) ^ 3) / 12
                iy = (d0 * d1 ^ 3 - (d0 - 2 * d2) * (d1 - 2 * d2) ^ 3) / 12
                zx = 2 * ix / d0 : zy = 2 * iy / d1
            Case 2 ' 円形鋼管: D, t
                If 2 * d1 >= d0 Then Return False
                a = Math.PI / 4 * (d0 ^ 2 - (d0 - 2 * d1) ^ 2)
                ix = Math.PI / 64 * (d0 ^ 4 - (d0 - 2 * d1) ^ 4)
                iy = ix : zx = 2 * ix / d0 : zy = zx
            Case 6 ' 丸鋼: d
                a = Math.PI / 4 * d0 ^ 2
                ix = Math.PI / 64 * d0 ^ 4
                iy = ix : zx = 2 * ix / d0 : zy = zx
            Case Else ' RC, 山形鋼, 溝形鋼, 平鋼 as rectangles (x, y, w, h)
                Dim rc(,) As Double
                Select Case curType
                    Case 3 ' B, D
                        rc = {{0, 0, d0, d1}}
                    Case 4 ' A, B, t
                        If d2 >= d0 Or d2 >= d1 Then Return False
                        rc = {{0, 0, d1, d2}, {0, d2, d2, d0 - d2}}
                    Case 5 ' H, B, tw, tf
                        If 2 * d3 >= d0 Or d2 >= d1 Then Return False
                        rc = {{0, 0, d2, d0}, {d2, 0, d1 - d2, d3}, {d2, d0 - d3, d1 - d2, d3}}
                    Case Else ' t, b
                        rc = {{0, 0, d0, d1}}
                End Select
                Dim sx = 0.0, sy = 0.0, xmax = 0.0, ymax = 0.0
                For i = 0 To rc.GetUpperBound(0)
                    Dim ai = rc(i, 2) * rc(i, 3)
                    a += ai
                    sx += ai * (rc(i, 0) + rc(i, 2) / 2)
                    sy += ai * (rc(i, 1) + rc(i, 3) / 2)
                    xmax = Math.Max(xmax, rc(i, 0) + rc(i, 2))
                    ymax = Math.Max(ymax, rc(i, 1) + rc(i, 3))
                Next
                Dim cx = sx / a, cy = sy / a
                For i = 0 To rc.GetUpperBound(0)
                    Dim ai = rc(i, 2) * rc(i, 3)
                    ix += rc(i, 2) * rc(i, 3) ^ 3 / 12 + ai * (rc(i, 1) + rc(i, 3) / 2 - cy) ^ 2
                    iy += rc(i, 3) * rc(i, 2) ^ 3 / 12 + ai * (rc(i, 0) + rc(i, 2) / 2 - cx) ^ 2
                Next
                zx = ix / Math.Max(cy, ymax - cy)
                zy = iy / Math.Max(cx, xmax - cx)
        End Select

        ' mm -> cm
        res(0) = a / 100
        res(1) = ix / 10000
        res(2) = iy / 10000
        res(3) = zx / 1000
        res(4) = zy / 1000
        res(5) = Math.Sqrt(res(1) / res(0))
        res(6) = Math.Sqrt(res(2) / res(0))
        Return True
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim res(9) As Double
        If calcSection(res) = False Then
            showError("断面形状に誤りがあります")
            Exit Sub
        End If

        Dim s As String = ""
        For i = 0 To dimName(curType).Count - 1
            s &= dblToStr(dims(i), 0)
            If i < dimName(curType).Count - 1 Then s &= " x "
        Next
        If target >= 5 Then s = prefix(curType) & s

        section = s
        shape = dims
        result = res
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
