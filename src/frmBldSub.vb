''' <summary>
''' Dialog that edits a name, a positive distance and a chosen entry from a list of names. The
''' caller fills zname, target, subName and subPos before showing it. Load copies them into the
''' controls, and OK validates the input, writes it back into those same public fields and closes
''' with OK. On a failed check the dialog stays open, but subName and subPos may already hold the
''' new text.
''' </summary>
Public Class frmBldSub
    Public zname(4) As String
    Public target As Integer = -1
    Public subName As String = ""
    Public subPos As Integer = 0

    Private Sub frmBldSub_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stops at the first empty slot, so names after a gap never appear.
        For n As Integer = 0 To zname.Count - 1
            If zname(n) = "" Then Exit For
            lstZname.Items.Add(zname(n))
        Next

        txtSubName.Text = subName
        ' The default of -1 leaves nothing selected.
        lstZname.SelectedIndex = target
        ' A zero default leaves the distance box blank.
        If subPos > 0 Then
            txtSubPos.Text = subPos
        End If

        If colorMode = 1 Then setDarkMode()
    End Sub

    Private Sub setDarkMode()
        Dim bgD As Color = Color.FromArgb(56, 56, 56)
        Dim bgL As Color = Color.FromArgb(64, 64, 64)
        Dim fgL As Color = Color.White

        Me.BackColor = bgD
        Me.ForeColor = fgL
        For Each x As Control In allListBox(Me)
            CType(x, System.Windows.Forms.ListBox).BackColor = bgL
            CType(x, System.Windows.Forms.ListBox).ForeColor = fgL
        Next
        For Each x As Control In allTextBox(Me)
            CType(x, System.Windows.Forms.TextBox).BackColor = bgL
            CType(x, System.Windows.Forms.TextBox).ForeColor = fgL
        Next

        setDarkButton(btnOk)
        setDarkButton(btnCancel)
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        subName = txtSubName.Text
        If subName = "" Then
            showError("中間床の名称は省略できません")
            Exit Sub
        End If

        If invalidName(subName) Then
            Exit Sub
        End If

        subPos = strToInt(txtSubPos.Text)
        If subPos <= 0 Then
            showError("中間床の距離に誤りがあります")
            Exit Sub
        End If

        If lstZname.SelectedIndex < 0 Then
            showError("下階床の名称を選択してください")
            Exit Sub
        End If
        ' Target changes only after every check has passed.
        target = lstZname.SelectedIndex

        ' Setting DialogResult closes the dialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
