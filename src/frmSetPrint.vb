Public Class frmSetPrint
    ''' <summary>
    ''' calcDone of the caller: 0 offers items 0 to 12, 1 up to 20 and 2 or more all items, as
    ''' setPrnContents reads them.
    ''' </summary>
    Public done As Integer
    ''' <summary>
    ''' 0 完了, 1 印刷, 2 プレビュー. The caller reads it only after DialogResult OK.
    ''' </summary>
    Public job As Integer

    Private Sub frmSetPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtTitle.Text = print.title
        txtPageNum.Text = intToStr(print.pageNum)
        txtScale.Text = intToStr(print.scale)

        ' Items beyond the calculation are not listed; their stored ticks stay for a later run.
        Dim last As Integer = usePrnItem
        If done = 0 Then
            last = 12
        ElseIf done = 1 Then
            last = 20
        End If
        For i = 0 To last
            lstItem.Items.Add(prnContentsName(i), print.prnItem(i))
        Next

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
        For Each x As Control In allLinkLabel(Me)
            CType(x, System.Windows.Forms.LinkLabel).LinkColor = Color.FromArgb(102, 158, 255)
        Next

        setDarkButton(btnPrint)
        setDarkButton(btnPreview)
        setDarkButton(btnOk)
        setDarkButton(btnCancel)
    End Sub

    Private Sub lnkAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) _
            Handles lnkAll.LinkClicked, lnkNone.LinkClicked
        For i = 0 To lstItem.Items.Count - 1
            lstItem.SetItemChecked(i, sender Is lnkAll)
        Next
    End Sub

    ''' <summary>
    ''' 印刷, プレビュー and 完了 all store the settings; print is written only after the checks pass.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) _
            Handles btnOk.Click, btnPrint.Click, btnPreview.Click
        Dim _scale As Integer = strToInt(txtScale.Text)
        If _scale <= 0 Then
            showError("縮尺に誤りがあります")
            Exit Sub
        End If

        Dim _pageNum As Integer = strToInt(txtPageNum.Text)
        If _pageNum < 0 Then
            showError("開始ページに誤りがあります")
            Exit Sub
        End If

        print.title = txtTitle.Text
        print.pageNum = _pageNum
        print.scale = _scale
        For i = 0 To lstItem.Items.Count - 1
            print.prnItem(i) = lstItem.GetItemChecked(i)
        Next

        If sender Is btnPrint Then
            job = 1
        ElseIf sender Is btnPreview Then
            job = 2
        Else
            job = 0
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
