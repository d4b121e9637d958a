Imports System.Reflection

' Brace, wall and additional-load lists: frmEditBrace, frmEditWall, frmEditUserLoad.
Public Class WallTests

    ''' <summary>
    ''' Each test calls this first. The counts asserted later, such as listWall.Count = 1 after a
    ''' refused add, rely on these lists starting over.
    ''' </summary>
    Private Shared Sub ResetLists()
        initColumnList(0)
        ReDim listSubBeam(0)
        ReDim listBrace(0)
        initWallList(0)
        initUserLoadList(0)
    End Sub

    ' Clicks a LinkLabel of a dialog through its handler (LinkLabel has no PerformClick).
    Private Shared Sub ClickLink(f As Form, name As String)
        ' The "_LinkClicked" suffix is added to name. Sender and e are passed as Nothing.
        f.GetType().GetMethod(name & "_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
    End Sub

    ' Opens the dialog as frmMain's handlers do (edited = 0, ShowDialog) and runs act inside it.
    Private Shared Function RunDialog(Of T As Form)(f As T, act As Action) As DialogResult
        ' act is queued before ShowDialog blocks and ignores the dialog argument, working on the
        ' captured f instead. It has to close the dialog itself for ShowDialog to return.
        OnDialog(Of T)(Sub(d) act())
        Return f.ShowDialog()
    End Function

    <Fact>
    Public Sub BraceIsRegisteredAndSavedOnOk()
        ResetLists()
        Dim f As New frmEditBrace
        ' edited starts at 0 so the later edited > 0 check proves that OK recorded this session's
        ' change.
        f.edited = 0
        ' frmSection (target 5) is another dialog; its answer is set as it would fill the fields.
        Dim r = RunDialog(f, Sub()
                                 f.txtName.Text = "BR1"
                                 f.lblSection.Text = "M16"
                                 f.txtArea1.Text = "1.57"
                                 f.radMat1.Checked = True
                                 ' Add stores BR1 in listBrace, and OK then closes the dialog with
                                 ' DialogResult.OK.
                                 PressLink(f.lnkAdd)
                                 f.btnOk.PerformClick()
                             End Sub)
        Assert.Equal(DialogResult.OK, r)
        Assert.True(f.edited > 0)
        Assert.Equal(1, findBraceName("BR1", 0))
        Assert.Equal("M16", listBrace(1).section)
        Assert.Equal(1.57, listBrace(1).area1)
        Assert.Equal(1, listBrace(1).mat)
    End Sub

    ' Through frmMain's lnkWall handler: W1 reaches the wall tab on 完了, and 中止 restores the list.
    <Fact>
    Public Sub WallWithXBraceAndFinishReachesWallTab()
        OnDialog(Of frmOpening)(Sub(d) d.Close())
        Dim m As New frmMain
        m.Show()
        ' This pumps messages until no frmOpening is open, so the main window's start has finished
        ' before the lists are reset and seeded.
        WaitFor(Function() Not Application.OpenForms.OfType(Of frmOpening).Any())
        ResetLists()
        ' BR1 is seeded so frmEditWall's brace combo has a member to select.
        ReDim listBrace(1)
        listBrace(1).name = "BR1"
        listBrace(1).section = "M16"
        listBrace(1).area1 = 1.57
        OnDialog(Of frmEditWall)(Sub(f)
                                     f.txtName.Text = "W1"
                                     f.txtWeight.Text = "0.5"
                                     f.chkBrace.Checked = True
                                     f.radShape0.Checked = True
                                     f.cboBrace.SelectedItem = "BR1"
                                     PressLink(f.lnkAdd)
                                     f.btnOk.PerformClick()
                                 End Sub)
        ClickLink(m, "lnkWall")
        Dim w = listWall(findWallName("W1", 0))
        ' The whole 16-entry array is compared, so any field the dialog sets unexpectedly fails
        ' the test.
        Assert.Equal({1, 1, 500, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0}, w.dati)
        ' W1 is expected as the second row, with image 2 for the braced wall.
        Assert.Equal(2, m.lvWall.Items.Count)
        Assert.Equal("W1", m.lvWall.Items(1).Text)
        Assert.Equal(2, m.lvWall.Items(1).ImageIndex)

        OnDialog(Of frmEditWall)(Sub(f)
                                     f.txtName.Text = "W2"
                                     f.txtWeight.Text = "0.5"
                                     PressLink(f.lnkAdd)
                                     f.btnCancel.PerformClick()
                                 End Sub)
        ClickLink(m, "lnkWall")
        Assert.Equal(2, listWall.Count)
        ' A result of 0 means W2 was not found after Cancel.
        Assert.Equal(0, findWallName("W2", 0))
        Dim tm = AnswerMessages(DialogResult.No)   ' 変更を保存しますか: いいえ
        m.Close()
        tm.Stop()
    End Sub

    <Fact>
    Public Sub PointAndUniformLoadsAreSavedOnOk()
        ResetLists()
        Dim f As New frmEditUserLoad
        f.edited = 0
        ' Both loads are added in one session, with the type switched between the Adds. Fields
        ' left blank come back as 0 in param.
        Dim r = RunDialog(f, Sub()
                                 f.txtName.Text = "P10"
                                 f.radType1.Checked = True
                                 f.txtParam0.Text = "2"
                                 f.txtParam2.Text = "10"
                                 PressLink(f.lnkAdd)
                                 f.txtName.Text = "W3"
                                 f.radType2.Checked = True
                                 f.txtParam0.Text = "1"
                                 f.txtParam1.Text = "3"
                                 PressLink(f.lnkAdd)
                                 f.btnOk.PerformClick()
                             End Sub)
        Assert.Equal(DialogResult.OK, r)
        Dim p = listUserLoad(findUserLoadName("P10", 0))
        Assert.Equal(1, p.type)
        ' txtParam0 and txtParam2 come back as param(0) and param(2).
        Assert.Equal({2.0, 0, 10, 0, 0}, p.param)
        Dim u = listUserLoad(findUserLoadName("W3", 0))
        Assert.Equal(2, u.type)
        Assert.Equal({1.0, 3, 0, 0, 0}, u.param)
        Assert.Equal(2, u.imgIndex)
    End Sub

    <Fact>
    Public Sub WallWithBraceButNoBraceMemberIsRefused()
        ResetLists()
        Dim f As New frmEditWall
        ' Show rather than ShowDialog keeps the test on its own path. The refusal box opens inside
        ' the link handler and is answered by the timer.
        f.Show()
        f.txtName.Text = "W1"
        f.txtWeight.Text = "0.5"
        f.chkBrace.Checked = True
        Dim tm = AnswerMessages(DialogResult.OK)
        PressLink(f.lnkAdd)
        tm.Stop()
        Assert.Equal({"ブレース材を選択してください"}, Messages.ToArray())
        ' Only the starting entry remains, so the refused wall was not added.
        Assert.Equal(1, listWall.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub UniformLoadWithoutValueIsRefused()
        ResetLists()
        Dim f As New frmEditUserLoad
        f.Show()
        f.txtName.Text = "W3"
        f.radType2.Checked = True
        f.txtParam0.Text = "1"
        Dim tm = AnswerMessages(DialogResult.OK)
        PressLink(f.lnkAdd)
        tm.Stop()
        Assert.Equal({"荷重の値を入力してください"}, Messages.ToArray())
        ' Only the starting entry remains, so the load without a value was not added.
        Assert.Equal(1, listUserLoad.Count)
        f.Close()
    End Sub

End Class
