''' <summary>
''' A print preview window that shows pages in PrintPreviewControl1 and lets the user step through
''' pages, zoom through a fixed set of levels and switch between one and two columns. Each button
''' changes pageNum or zoomNum and then calls setStatus, which sends the new value to the control
''' and enables or disables the buttons at the limits. When the form closes while not maximized, it
''' copies its size, position, zoom step and column count into the prev* variables. On the next load
''' it restores them if prevStat is 1. Print and Close both close the form, returning OK and Cancel
''' respectively.
''' </summary>
Public Class frmPreview
    ''' <summary>
    ''' Last valid index of zoomValue, so the zoom buttons keep zoomNum in the range 0 to 4.
    ''' </summary>
    Private Const maxZoom As Integer = 4

    Private zoomValue() As Single = {0.2F, 0.3F, 0.5F, 0.7F, 1.0F}
    Private pageNum As Integer
    Private zoomNum As Integer
    Private columnNum As Integer

    Private Sub frmPreview_Load(sender As Object, e As EventArgs) Handles Me.Load
        '初期化
        If prevStat = 0 Then
            Me.Height = CInt(Screen.GetWorkingArea(Me).Height * 0.8)
            Me.Width = CInt(Screen.GetWorkingArea(Me).Width * 0.8)
            Me.Top = CInt(Screen.GetWorkingArea(Me).Height * 0.1)
            Me.Left = CInt(Screen.GetWorkingArea(Me).Width * 0.1)
            zoomNum = 2
            columnNum = 1
        Else
            Me.Height = prevHeight
            Me.Width = prevWidth
            Me.Top = prevTop
            Me.Left = prevLeft
            zoomNum = prevZoom
            columnNum = prevStyle
        End If

        ' Tag 0 makes the SelectedIndexChanged handler ignore this programmatic selection; Tag 1
        ' re-enables it for user changes.
        cboStyle.Tag = 0
        If columnNum = 1 Then
            cboStyle.SelectedIndex = 0
        Else
            cboStyle.SelectedIndex = 1
        End If
        cboStyle.Tag = 1
        PrintPreviewControl1.Columns = columnNum

        PrintPreviewControl1.StartPage = pageNum
        PrintPreviewControl1.Zoom = zoomValue(zoomNum)

        ' pageNum is still 0 here, so there is no earlier page.
        btnBefore.Enabled = False

        ' Passing 1 runs only the zoom branch, which sets the zoom buttons for the starting
        ' zoomNum.
        setStatus(1)

        If colorMode = 1 Then setDarkMode()
    End Sub

    Private Sub setDarkMode()
        Dim fcMenu As Color = Color.FromArgb(56, 56, 56)
        Dim fcData As Color = Color.FromArgb(64, 64, 64)

        ToolStrip1.Renderer = New CustomRenderer()
        ToolStrip1.BackColor = fcMenu
        ToolStrip1.ForeColor = Color.White

        For Each c As Control In allComboBox(Me)
            DirectCast(c, ComboBox).FlatStyle = FlatStyle.Flat
            DirectCast(c, ComboBox).BackColor = fcData
            DirectCast(c, ComboBox).ForeColor = Color.White
        Next

        PrintPreviewControl1.BackColor = fcData

        StatusStrip1.BackColor = fcMenu
        StatusStrip1.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' target 0 refreshes the page view and navigation buttons; any other value refreshes the zoom.
    ''' </summary>
    Private Sub setStatus(ByVal target As Integer)
        If target = 0 Then
            PrintPreviewControl1.StartPage = pageNum
            ' When prnPageCount is 0, prnMaxPage follows the highest page reached; otherwise every
            ' page update raises it by one.
            If prnPageCount = 0 Then
                If prnMaxPage < pageNum Then prnMaxPage = pageNum
            Else
                prnMaxPage += 1
            End If

            btnBefore.Enabled = Not (pageNum = 0)
            btnNext.Enabled = Not (pageNum = prnMaxPage)

            ' pageNum is zero-based, so the label shows it plus one.
            lblPage.Text = " Page : " & (pageNum + 1)
        Else
            PrintPreviewControl1.Zoom = zoomValue(zoomNum)
            btnZoomIn.Enabled = Not (zoomNum = maxZoom)
            btnZoomOut.Enabled = Not (zoomNum = 0)
        End If
    End Sub

    Private Sub frmPreview_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' A maximized size is not saved, so the next load restores a normal window.
        If Me.WindowState <> FormWindowState.Maximized Then
            prevStat = 1
            prevHeight = Me.Height
            prevWidth = Me.Width
            prevTop = Me.Top
            prevLeft = Me.Left
            prevZoom = zoomNum
            prevStyle = columnNum
        End If
    End Sub

    Private Sub cboStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStyle.SelectedIndexChanged
        If cboStyle.Tag = 1 Then
            ' Index 0 gives one column and index 1 gives two.
            columnNum = cboStyle.SelectedIndex + 1
            PrintPreviewControl1.Columns = columnNum
        End If
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' OK tells the code that opened this form to print; btnClose returns Cancel instead.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnBefore_Click(sender As Object, e As EventArgs) Handles btnBefore.Click
        pageNum -= 1
        setStatus(0)
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        pageNum += 1
        setStatus(0)
    End Sub

    Private Sub btnZoomIn_Click(sender As Object, e As EventArgs) Handles btnZoomIn.Click
        zoomNum += 1
        setStatus(1)
    End Sub

    Private Sub btnZoomOut_Click(sender As Object, e As EventArgs) Handles btnZoomOut.Click
        zoomNum -= 1
        setStatus(1)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
