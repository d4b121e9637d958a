' Building dialogs: frmBldInfo (with frmAutoName and frmBldSub), frmBldDetail, frmAbout, help menu.
Public Class BldTests

    ' frmMain as the user starts it, with the opening dialog closed.
    Private Function OpenMain() As frmMain
        ' Set inside the handler and polled by WaitFor, so OpenMain returns only after the opening
        ' dialog has been dismissed.
        Dim closed As Boolean
        ' The handler is registered before frmMain is created and shown, so it is already waiting
        ' when the opening dialog appears.
        OnDialog(Of frmOpening)(Sub(d)
                                    d.Close()
                                    closed = True
                                End Sub)
        Dim f As New frmMain
        f.Show()
        WaitFor(Function() closed)
        ' Lets any window messages still queued from closing the dialog run before the caller
        ' starts using the form.
        Application.DoEvents()
        Return f
    End Function

    Private Sub ClickLink(l As LinkLabel)
        ' OnLinkClicked is protected, so it is reached by reflection with NonPublic and Instance;
        ' invoking it raises LinkClicked for the first link, as a user's click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(l, {New LinkLabelLinkClickedEventArgs(l.Links(0))})
    End Sub

    ' 3 X spans, 2 Y spans, 3 floor levels (2 stories) with an intermediate floor on the first.
    Private Sub FillNew(d As frmBldInfo)
        ' The assertions show the mapping: index 2 gives xnum 4, and index 1 gives ynum and znum
        ' 3, so each index is the span count minus 1, or the line count minus 2.
        d.cboXnum.SelectedIndex = 2
        d.cboYnum.SelectedIndex = 1
        d.cboZnum.SelectedIndex = 1
        ' The loop runs to 3 so that all four X line names are set, since xname(3) = "X4" is
        ' asserted; the guards keep the three X spans (5000, 6000, 7000) and the three Y names.
        For i = 0 To 3
            d.Controls.Find("txtXname" & i, True)(0).Text = "X" & (i + 1)
            If i < 3 Then d.Controls.Find("txtXlen" & i, True)(0).Text = CStr(5000 + 1000 * i)
            If i < 3 Then d.Controls.Find("txtYname" & i, True)(0).Text = "Y" & (i + 1)
        Next
        d.txtYlen0.Text = "4000" : d.txtYlen1.Text = "4500"
    End Sub

    <Fact>
    Public Sub NewBuildingFromMenuWithAutoNamesAndIntermediateFloor()
        Dim f = OpenMain()
        Dim subOk As Boolean
        ' The frmAutoName and frmBldSub handlers are registered inside the frmBldInfo handler,
        ' each just before the link click that opens that dialog.
        OnDialog(Of frmBldInfo)(
            Sub(d)
                FillNew(d)
                OnDialog(Of frmAutoName)(Sub(a)
                                             a.cboName.SelectedIndex = 1   ' 1F 2F 3F ...
                                             a.txtValue.Text = "3500"
                                             a.btnOk.PerformClick()
                                         End Sub)
                ' frmAutoName applies 3500 to every story, which gives zlen {3500, 3500} and the
                ' names 1F, 2F and 3F asserted below.
                ClickLink(d.lnkZauto)
                OnDialog(Of frmBldSub)(Sub(s)
                                           ' The count is recorded while the dialog is open and
                                           ' asserted only after the menu click returns.
                                           subOk = (s.lstZname.Items.Count = 2)
                                           s.txtSubName.Text = "M2"
                                           ' Placing M2 1500 above 1F (list index 0) splits the
                                           ' 3500 story into 1500 and 2000, as the zlen2 assertion
                                           ' shows.
                                           s.txtSubPos.Text = "1500"
                                           s.lstZname.SelectedIndex = 0
                                           s.btnOk.PerformClick()
                                       End Sub)
                ClickLink(d.lnkSub)
                d.btnOk.PerformClick()
            End Sub)
        ' This opens frmBldInfo, so every handler registered above runs inside this call.
        f.mnuNew.PerformClick()

        Assert.True(subOk)
        Assert.Equal({4, 3, 3}, {shape.xnum, shape.ynum, shape.znum})
        Assert.Equal({5000, 6000, 7000}, shape.xlen.Take(3))
        Assert.Equal("X4", shape.xname(3))
        Assert.Equal({"1F", "2F", "3F"}, shape.zname.Take(3))
        Assert.Equal({3500, 3500}, shape.zlen.Take(2))
        ' The intermediate floor is a level of its own between 1F and 2F.
        Assert.Equal(4, shape.znum2)
        Assert.Equal({"1F", "M2", "2F", "3F"}, shape.zname2.Take(4))
        Assert.Equal({1500, 2000, 3500}, shape.zlen2.Take(3))
        ' Only the inserted M2 level is marked with 1 in zstat.
        Assert.Equal({0, 1, 0, 0}, shape.zstat.Take(4))
        Assert.Equal({"1F", "M2", "2F", "3F"}, f.cboTarget.Items.Cast(Of String))
        Assert.Equal("無題 - かんたん鉄骨造", f.Text)
        ' Closing asks whether to save the new building; the answer No lets the window close.
        Dim tm = AnswerMessages(DialogResult.No)   ' the save prompt
        f.Close()
        tm.Stop()
    End Sub

    ' mnuBldInfo_Click's path: the counts are locked, a changed span is written and counted.
    <Fact>
    Public Sub UpdateShowsValuesAndChangesSpan()
        Using n As New frmBldInfo
            ' A first, confirmed dialog stores a complete building in shape, so the second dialog
            ' has values to show.
            n.Show() : FillNew(n) : n.txtZname0.Text = "1" : n.txtZname1.Text = "2" : n.txtZname2.Text = "R"
            n.txtZlen0.Text = "3000" : n.txtZlen1.Text = "3000" : n.btnOk.PerformClick()
        End Using

        Using d As New frmBldInfo
            ' Both fields are set before Show: updating puts the dialog in update mode, where the
            ' counts are locked, and edited starts at 0 so that only this dialog's changes are
            ' counted.
            d.edited = 0 : d.updating = 1
            d.Show()
            Assert.Equal("6000", d.txtXlen1.Text)
            Assert.Equal("R", d.txtZname2.Text)
            Assert.False(d.cboXnum.Enabled)
            d.txtXlen1.Text = "7200"
            d.btnOk.PerformClick()
            Assert.Equal(DialogResult.OK, d.DialogResult)
            ' Changing one span, 6000 to 7200, counts as one edit.
            Assert.Equal(1, d.edited)
            Assert.Equal(7200, shape.xlen(1))
            Assert.Equal(4, shape.xnum)
            Assert.Equal(3, shape.znum2)
        End Using
    End Sub

    ' An empty span or a name with '%' is refused with the code's message; the dialog stays open.
    <Fact>
    Public Sub RefusedInputKeepsDialogOpen()
        ' Resets shape so that a refusal can be seen: xname(0) stays Nothing when nothing is
        ' written.
        initShape()
        Using d As New frmBldInfo
            d.Show() : FillNew(d)
            d.txtZname0.Text = "1" : d.txtZname1.Text = "2" : d.txtZname2.Text = "R"
            ' The empty X span raises the first message; the next step restores the span and puts
            ' '%' in a Y name to raise the second.
            d.txtZlen0.Text = "3000" : d.txtZlen1.Text = "3000" : d.txtXlen1.Text = ""
            Dim tm = AnswerMessages(DialogResult.OK)
            d.btnOk.PerformClick()
            d.txtXlen1.Text = "6000" : d.txtYname1.Text = "Y%2"
            d.btnOk.PerformClick()
            tm.Stop()
            Assert.Equal({"スパン長に誤りがあります", "名称に '%' '+' を含めることはできません"}, Messages)
            Assert.Equal(DialogResult.None, d.DialogResult)
            Assert.True(d.Visible)
            Assert.Null(shape.xname(0))
        End Using
    End Sub

    ' mnuBldDetail_Click's path: initShape's defaults shown, snow and wind stored, changes counted.
    <Fact>
    Public Sub DetailShowsDefaultsAndStoresSnowAndWind()
        initShape()
        ' ShowDialog does not return until the dialog closes, so the handler must be registered
        ' before the ShowDialog call.
        Dim d As New frmBldDetail
        d.edited = 0
        Dim shown As String = ""
        OnDialog(Of frmBldDetail)(Sub(x)
                                      ' This captures the defaults before any edit: なし, 自動設定, Ⅲ,
                                      ' 20 and V0 30, joined in that order.
                                      shown = x.cboSnow.Text & x.cboRouteX.Text & x.cboRough.Text & x.txtSnowWeight.Text & "," & x.txtV0.Text
                                      x.cboSnow.SelectedIndex = 1
                                      x.txtSnowDepth.Text = "30"
                                      x.txtV0.Text = "34"
                                      x.cboRouteY.SelectedIndex = 4
                                      x.btnOk.PerformClick()
                                  End Sub)
        Assert.Equal(DialogResult.OK, d.ShowDialog())
        Assert.Equal("なし自動設定Ⅲ20,30", shown)
        ' The expected values are snow index 1, depth 30, the unchanged weight 20 and V0 34.
        Assert.Equal({1, 30, 20, 34}, {shape.dati(4), shape.dati(5), shape.dati(6), shape.dati(10)})
        Assert.Equal({4, 1, 1}, {shape.resi(6), shape.resi(7), shape.resi(8)})
        ' Four controls were changed (snow, depth, V0 and route Y), which gives 4.
        Assert.Equal(4, d.edited)
    End Sub

    <Fact>
    Public Sub DetailRefusesSnowWithoutDepth()
        initShape()
        Using d As New frmBldDetail
            d.Show()
            ' Index 2 turns snow on while the depth is left empty; the refusal leaves dati(4) at
            ' 0.
            d.cboSnow.SelectedIndex = 2
            Dim tm = AnswerMessages(DialogResult.OK)
            d.btnOk.PerformClick()
            tm.Stop()
            Assert.Equal({"最深積雪量に誤りがあります"}, Messages)
            Assert.Equal(DialogResult.None, d.DialogResult)
            Assert.Equal(0, shape.dati(4))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsVersion()
        Using d As New frmAbout
            d.Show()
            Assert.StartsWith("Ver.", d.lblVersion.Text)
            Assert.Equal(strVerInfo(), d.lblVersion.Text)
        End Using
    End Sub

    ' The program folder has no docs\tutrial.pdf here.
    <Fact>
    Public Sub MissingTutorialGivesMessage()
        Dim f = OpenMain()
        Dim tm = AnswerMessages(DialogResult.OK)
        ' The handler looks for the tutorial file and shows the not-found message, which is
        ' answered OK.
        f.mnuTutrial.PerformClick()
        tm.Stop()
        Assert.Equal({"ファイルが見つかりません"}, Messages)
        f.Close()
    End Sub

End Class
