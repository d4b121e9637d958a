''' <summary>
''' Start dialog that lets the user pick one action, records it in job, and closes itself. The
''' caller reads job after the form closes: 1 means new, 2 means a recent file whose path is in
''' path, and 3 means open. Load fills the recent list from listRecent and applies dark colours when
''' colorMode is 1.
''' </summary>
Public Class frmOpening
    Public job = 0
    Public path = ""
    Private Sub frmOpening_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Entries whose file no longer exists are skipped. Columns are time, name and path, so
        ' SubItems(2) in the handlers below is the full path.
        If (listRecent IsNot Nothing) Then
            Dim content() As String = {"", "", ""}
            For i = 0 To listRecent.Count - 1
                If IO.File.Exists(listRecent(i).filePath) Then
                    content(0) = listRecent(i).fileTime
                    content(1) = listRecent(i).fileName
                    content(2) = listRecent(i).filePath
                    Dim lView As New ListViewItem(content)
                    Me.lvRecent.Items.Add(lView)
                End If
            Next
        End If

        '結果の初期値
        job = 0

        If colorMode = 1 Then
            setDarkMode()
        End If

    End Sub

    Private Sub setDarkMode()
        Dim bgClr = Color.FromArgb(56, 56, 56)
        Dim gridClr = Color.FromArgb(64, 64, 64)
        Dim whClr = Color.White
        Dim link = Color.FromArgb(102, 158, 255)

        Me.BackColor = bgClr : Me.ForeColor = whClr
        Me.lvRecent.BackColor = gridClr : Me.lvRecent.ForeColor = whClr

        ' Each item from allLinkLabel is cast to LinkLabel, so it must return only link labels.
        For Each one As Control In allLinkLabel(Me)
            CType(one, LinkLabel).LinkColor = link
        Next

        setDarkButton(Me.btnOk)
    End Sub


    Private Sub lnkNew_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNew.LinkClicked
        job = 1
        Close()
    End Sub

    Private Sub lnkRecent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRecent.LinkClicked
        ' With no row selected, the click does nothing and the form stays open.
        If (lvRecent.SelectedItems.Count > 0) Then
            path = lvRecent.SelectedItems(0).SubItems(2).Text
            job = 2
            Close()
        End If
    End Sub

    Private Sub lnkOpen_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpen.LinkClicked
        job = 3
        Close()
    End Sub

    Private Sub lvRecent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRecent.DoubleClick
        If (lvRecent.SelectedItems.Count > 0) Then
            path = lvRecent.SelectedItems(0).SubItems(2).Text
            job = 2
            Close()
        End If
    End Sub

End Class
