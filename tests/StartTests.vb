Public Class StartTests

    ' The program's start: frmMain loads, shows the opening dialog in front, and after it is
    ' closed the user sees the empty main window.
    <Fact>
    Public Sub MainWindowStartsWithOpeningDialog()
        Dim opened As Boolean = False
        OnDialog(Of frmOpening)(Sub(d)
                                    opened = d.Modal
                                    d.Close()
                                End Sub)
        shape = New BldInfo()   ' a fresh start has no building
        Dim f As New frmMain
        f.Show()
        WaitFor(Function() opened)
        Assert.True(opened)
        Assert.Equal(6, f.tabContents.TabPages.Count)
        Assert.Equal(6, f.MenuStrip1.Items.Count)
        Assert.Equal("無題 - かんたん鉄骨造", f.Text)
        Assert.Equal(0, shape.xnum)
        Assert.Equal(0, f.cboTarget.Items.Count)
        f.cboColor.SelectedIndex = 1
        Assert.Equal(1, colorMode)
        Assert.NotEqual(Drawing.Color.White, f.picCanvas.BackColor)
        f.Close()
    End Sub

End Class
