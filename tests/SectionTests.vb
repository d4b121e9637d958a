' frmSection, frmEditColumn and frmEditBeam, driven as frmMain's list links open them.
Public Class SectionTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. It resets
    ''' colorMode and the shared column, beam, bar, wall and sub-beam lists. The counts asserted
    ''' later (2 columns after seeding C1, 1 beam after a refused truss) depend on this common
    ''' starting point.
    ''' </summary>
    Public Sub New()
        colorMode = 0
        initColumnList(0)
        initBeamList(0)
        initBarList(0)
        initWallList(0)
        ReDim listSubBeam(0)
    End Sub

    ' Raises a LinkLabel's LinkClicked handler, as a click on the link does.
    Private Shared Sub ClickLink(f As Form, handler As String)
        ' The handler is found by name and invoked with Nothing for both sender and e, so this
        ' only suits handlers that ignore their arguments.
        f.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
    End Sub

    ' Answers the next frmSection by picking the rolled H section s.
    Private Shared Sub PickH(s As String)
        ' This must be queued before the link that opens frmSection, because that link blocks
        ' until the picker closes. If s is not in lstSize, IndexOf gives -1 and the selection is
        ' cleared.
        OnDialog(Of frmSection)(Sub(d)
                                    d.lstSize.SelectedIndex = d.lstSize.Items.IndexOf(s)
                                    d.btnOk.PerformClick()
                                End Sub)
    End Sub

    <Fact>
    Public Sub ColumnAddedThroughDialog()
        ' The whole script is queued before ShowDialog, because ShowDialog blocks. The 20 ms timer
        ' then finds the dialog once it is visible and runs these steps inside its modal loop.
        OnDialog(Of frmEditColumn)(Sub(d)
                                       d.txtName.Text = "C1"
                                       PickH("300 x 300 x 10 x 15")
                                       ' This opens frmSection modally and returns only after the
                                       ' queued PickH presses OK, so the section is filled in
                                       ' before the base and spring fields are set.
                                       ClickLink(d, "lnkSection_LinkClicked")
                                       d.radBase2.Checked = True
                                       d.txtSpringX.Text = "20"
                                       ' PressLink sends mouse down and up at the middle of the
                                       ' link text, reaching LinkClicked the way a real click
                                       ' does.
                                       PressLink(d.lnkAdd)
                                       d.btnOk.PerformClick()
                                   End Sub)
        Dim inst As New frmEditColumn
        ' edited is reset as the main window does, so the check that follows only sees changes
        ' made in this session.
        inst.edited = 0
        Assert.Equal(DialogResult.OK, inst.ShowDialog())
        Assert.True(inst.edited > 0)
        ' The constructor left only entry 0, so the first column added lands at index 1.
        Dim i = findColumnName("C1", 0)
        Assert.Equal(1, i)
        With listColumn(i)
            Assert.Equal("300 x 300 x 10 x 15", .section)
            Assert.Equal(0, .dati(0))
            ' radBase2 is read back as dati(3) = 2, and the spring value typed as "20" comes back
            ' as datf(8).
            Assert.Equal(2, .dati(3))
            Assert.Equal(20.0, .datf(8))
            Assert.InRange(.datf(0), 118.3, 118.5)    ' JIS: 118.4 cm2
            Assert.InRange(.datf(1), 20100, 20300)    ' JIS: Ix 20,200 cm4
            Assert.InRange(.datf(2), 6700, 6800)      ' JIS: Iy 6,750 cm4
            Assert.Equal(300.0, .shape(0))
        End With
    End Sub

    <Fact>
    Public Sub ColumnDuplicateNameRefused()
        ' Seeding entry 1 as C1 makes the dialog's Add meet an existing name.
        initColumnList(1)
        listColumn(1).name = "C1"
        ' The answering timer starts before the dialog opens so the duplicate-name box is closed
        ' with OK and its text recorded. Stop afterwards ends the polling.
        Dim msg = AnswerMessages(DialogResult.OK)
        OnDialog(Of frmEditColumn)(Sub(d)
                                       d.txtName.Text = "C1"
                                       ' The section label is set directly, without the picker,
                                       ' since only the name check matters here.
                                       d.lblSection.Text = "200 x 200 x 8 x 12"
                                       PressLink(d.lnkAdd)
                                       d.btnCancel.PerformClick()
                                   End Sub)
        Dim inst As New frmEditColumn
        Assert.Equal(DialogResult.Cancel, inst.ShowDialog())
        msg.Stop()
        Assert.Equal({"この名称は重複しています"}, Messages.ToArray())
        ' Entry 0 plus the seeded C1: the refused add appended nothing.
        Assert.Equal(2, listColumn.Count)
    End Sub

    ' frmEditSubBeam's 断面 link (target 3, kind 1) reads back section and result(0) = area. B1
    ' renamed B3 on leaving it: B2 can't take that name too.
    <Fact>
    Public Sub SubBeamSectionFromPicker()
        OnDialog(Of frmEditSubBeam)(Sub(d)
                                        d.txtName.Text = "B1"
                                        PickH("198 x 99 x 4.5 x 7")
                                        ClickLink(d, "lnkSection_LinkClicked")
                                        PressLink(d.lnkAdd)
                                        d.txtName.Text = "B2" : d.lblSection.Text = "150 x 75 x 5 x 7"
                                        PressLink(d.lnkAdd)
                                        ' Moving the selection away from entry 1 keeps the name B3
                                        ' that was typed for it.
                                        d.cboName.SelectedIndex = 1 : d.txtName.Text = "B3"
                                        d.cboName.SelectedIndex = 2 : d.txtName.Text = "B3"
                                        ' Recording starts here, and AnswerMessages clears
                                        ' Messages, so only the duplicate warning raised by the
                                        ' next selection change is kept.
                                        Dim tm = AnswerMessages(DialogResult.OK)
                                        d.cboName.SelectedIndex = 1
                                        ' The name is set back to B2 so OK can close the dialog.
                                        d.txtName.Text = "B2"
                                        d.btnOk.PerformClick()
                                        tm.Stop()
                                        ' If OK did not close the dialog, Cancel does, so
                                        ' ShowDialog returns and the test fails on its assertions
                                        ' instead of hanging.
                                        If d.DialogResult <> DialogResult.OK Then d.btnCancel.PerformClick()
                                    End Sub)
        Dim inst As New frmEditSubBeam
        Assert.Equal(DialogResult.OK, inst.ShowDialog())
        Assert.Contains("この名称は重複しています", Messages)
        Assert.Equal({"B3", "B2"}, {listSubBeam(1).name, listSubBeam(2).name})
        Assert.Equal("198 x 99 x 4.5 x 7", listSubBeam(1).section)
        ' The area is compared to two decimal places.
        Assert.Equal(22.69, listSubBeam(1).area, 2)  ' JIS: 22.69 cm2
    End Sub

    ' The main window's 大梁リストの編集: 完了 keeps the beam added, 中止 puts the list back as it was,
    ' even when another copy of the program stashes its own list in the temp folder meanwhile.
    <Fact>
    Public Sub GableBeamAddedThroughDialogAndCancelRestores()
        ' frmMain opens frmOpening when it shows, so closing it is queued first.
        OnDialog(Of frmOpening)(Sub(o) o.Close())
        Dim m As New frmMain
        m.Show()
        ' This calls the main window's own beam-list handler through reflection, with Nothing
        ' arguments; each call blocks until frmEditBeam closes.
        Dim beamList = Sub() GetType(frmMain).GetMethod("lnkBeamList_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {Nothing, Nothing})
        OnDialog(Of frmEditBeam)(Sub(d)
                                     d.txtName.Text = "G2"
                                     PickH("400 x 200 x 8 x 13")
                                     ClickLink(d, "lnkSection_LinkClicked")
                                     ' Gable form 2 with height 1000 is read back as dati(1) = 2
                                     ' and dati(8) = 1000.
                                     d.radForm2.Checked = True
                                     d.txtGableH1.Text = "1000"
                                     PressLink(d.lnkAdd)
                                     d.btnOk.PerformClick()
                                 End Sub)
        beamList()
        Dim i = findBeamName("G2", 0)
        Assert.Equal(1, i)
        With listBeam(i)
            Assert.Equal("400 x 200 x 8 x 13", .section)
            Assert.Equal(0, .dati(0))
            Assert.Equal(2, .dati(1))
            Assert.Equal(1000, .dati(8))
            Assert.Equal(0, .dati(3))
            Assert.Equal(83.37, .datf(0), 2)       ' JIS: 83.37 cm2
            Assert.Equal(400.0, .shape(0))
            Assert.Equal(400, .depth)
        End With
        ' The bar list is expected to grow together with the beam list.
        Assert.Equal(listBeam.Count, listBar.Count)

        OnDialog(Of frmEditBeam)(Sub(d)
                                     d.txtName.Text = "G4"
                                     d.lblSection.Text = "250 x 125 x 6 x 9"
                                     PressLink(d.lnkAdd)
                                     ' This file is written while the dialog is still open. The
                                     ' asserts that follow check that Cancel still brings back G2
                                     ' alone, with its 1000.
                                     tempColumnList(IO.Path.GetTempPath() & "ezsList1.bin", 0)
                                     d.btnCancel.PerformClick()
                                 End Sub)
        beamList()
        ' Skip(1) passes over entry 0.
        Assert.Equal({"G2"}, listBeam.Skip(1).Select(Function(b) b.name).ToArray())
        Assert.Equal(1000, listBeam(1).dati(8))
        Dim tm = AnswerMessages(DialogResult.No)
        m.Close()
        tm.Stop()
        Assert.Equal(1, Messages.Count)     ' 完了 reported the edit, so closing asks to save
    End Sub

    <Fact>
    Public Sub TrussWithoutPanelsRefused()
        Dim msg = AnswerMessages(DialogResult.OK)
        OnDialog(Of frmEditBeam)(Sub(d)
                                     d.txtName.Text = "T1"
                                     d.lblSection.Text = "400 x 200 x 8 x 13"
                                     ' Truss form with both chord sections set but no panel count,
                                     ' which triggers the division-count message.
                                     d.radForm4.Checked = True
                                     d.txtTrussH1.Text = "1500"
                                     d.lblSection2.Text = "L-65 x 65 x 6"
                                     d.lblSection3.Text = "L-65 x 65 x 6"
                                     PressLink(d.lnkAdd)
                                     d.btnCancel.PerformClick()
                                 End Sub)
        Dim inst As New frmEditBeam
        Assert.Equal(DialogResult.Cancel, inst.ShowDialog())
        msg.Stop()
        Assert.Equal({"ラチス材の分割数に誤りがあります"}, Messages.ToArray())
        ' Only entry 0 remains, so the refused truss was not added.
        Assert.Equal(1, listBeam.Count)
    End Sub

End Class
