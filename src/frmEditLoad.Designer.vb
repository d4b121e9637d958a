<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditLoad
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpLoad = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboName = New System.Windows.Forms.ComboBox()
        Me.lnkBefore = New System.Windows.Forms.LinkLabel()
        Me.lnkNext = New System.Windows.Forms.LinkLabel()
        Me.lnkAdd = New System.Windows.Forms.LinkLabel()
        Me.lnkDelete = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblDataNum = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCompName0 = New System.Windows.Forms.TextBox()
        Me.txtComp0 = New System.Windows.Forms.TextBox()
        Me.txtCompName1 = New System.Windows.Forms.TextBox()
        Me.txtComp1 = New System.Windows.Forms.TextBox()
        Me.txtCompName2 = New System.Windows.Forms.TextBox()
        Me.txtComp2 = New System.Windows.Forms.TextBox()
        Me.txtCompName3 = New System.Windows.Forms.TextBox()
        Me.txtComp3 = New System.Windows.Forms.TextBox()
        Me.txtCompName4 = New System.Windows.Forms.TextBox()
        Me.txtComp4 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblTotal0 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLive0 = New System.Windows.Forms.TextBox()
        Me.lblTotal3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLive1 = New System.Windows.Forms.TextBox()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtLive2 = New System.Windows.Forms.TextBox()
        Me.lblTotal2 = New System.Windows.Forms.Label()
        Me.chkSnow = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboDir = New System.Windows.Forms.ComboBox()
        Me.grpSlab = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboSlab = New System.Windows.Forms.ComboBox()
        Me.lnkSlabBefore = New System.Windows.Forms.LinkLabel()
        Me.lnkSlabNext = New System.Windows.Forms.LinkLabel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtSlabName = New System.Windows.Forms.TextBox()
        Me.lnkSlabAdd = New System.Windows.Forms.LinkLabel()
        Me.lnkSlabDelete = New System.Windows.Forms.LinkLabel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboSlabLoad = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblSlabNum = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpLoad.SuspendLayout()
        Me.grpSlab.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLoad
        '
        Me.grpLoad.Controls.Add(Me.Label2)
        Me.grpLoad.Controls.Add(Me.cboName)
        Me.grpLoad.Controls.Add(Me.lnkBefore)
        Me.grpLoad.Controls.Add(Me.lnkNext)
        Me.grpLoad.Controls.Add(Me.lnkAdd)
        Me.grpLoad.Controls.Add(Me.lnkDelete)
        Me.grpLoad.Controls.Add(Me.Label3)
        Me.grpLoad.Controls.Add(Me.txtName)
        Me.grpLoad.Controls.Add(Me.Label4)
        Me.grpLoad.Controls.Add(Me.lblDataNum)
        Me.grpLoad.Controls.Add(Me.Label5)
        Me.grpLoad.Controls.Add(Me.Label6)
        Me.grpLoad.Controls.Add(Me.Label7)
        Me.grpLoad.Controls.Add(Me.txtCompName0)
        Me.grpLoad.Controls.Add(Me.txtComp0)
        Me.grpLoad.Controls.Add(Me.txtCompName1)
        Me.grpLoad.Controls.Add(Me.txtComp1)
        Me.grpLoad.Controls.Add(Me.txtCompName2)
        Me.grpLoad.Controls.Add(Me.txtComp2)
        Me.grpLoad.Controls.Add(Me.txtCompName3)
        Me.grpLoad.Controls.Add(Me.txtComp3)
        Me.grpLoad.Controls.Add(Me.txtCompName4)
        Me.grpLoad.Controls.Add(Me.txtComp4)
        Me.grpLoad.Controls.Add(Me.Label8)
        Me.grpLoad.Controls.Add(Me.lblTotal0)
        Me.grpLoad.Controls.Add(Me.Label9)
        Me.grpLoad.Controls.Add(Me.Label14)
        Me.grpLoad.Controls.Add(Me.Label10)
        Me.grpLoad.Controls.Add(Me.txtLive0)
        Me.grpLoad.Controls.Add(Me.lblTotal3)
        Me.grpLoad.Controls.Add(Me.Label11)
        Me.grpLoad.Controls.Add(Me.txtLive1)
        Me.grpLoad.Controls.Add(Me.lblTotal1)
        Me.grpLoad.Controls.Add(Me.Label12)
        Me.grpLoad.Controls.Add(Me.txtLive2)
        Me.grpLoad.Controls.Add(Me.lblTotal2)
        Me.grpLoad.Controls.Add(Me.chkSnow)
        Me.grpLoad.Controls.Add(Me.Label13)
        Me.grpLoad.Controls.Add(Me.cboDir)
        Me.grpLoad.Location = New System.Drawing.Point(8, 4)
        Me.grpLoad.Name = "grpLoad"
        Me.grpLoad.Size = New System.Drawing.Size(430, 404)
        Me.grpLoad.TabIndex = 0
        Me.grpLoad.TabStop = False
        Me.grpLoad.Text = "床荷重リスト"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "名称の一覧"
        '
        'cboName
        '
        Me.cboName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName.FormattingEnabled = True
        Me.cboName.Location = New System.Drawing.Point(96, 20)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(124, 23)
        Me.cboName.TabIndex = 2
        '
        'lnkBefore
        '
        Me.lnkBefore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkBefore.Image = Global.ezSteel.My.Resources.Resources.goback5_24
        Me.lnkBefore.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkBefore.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkBefore.Location = New System.Drawing.Point(231, 16)
        Me.lnkBefore.Name = "lnkBefore"
        Me.lnkBefore.Size = New System.Drawing.Size(28, 30)
        Me.lnkBefore.TabIndex = 3
        '
        'lnkNext
        '
        Me.lnkNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkNext.Image = Global.ezSteel.My.Resources.Resources.forward5_24
        Me.lnkNext.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkNext.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkNext.Location = New System.Drawing.Point(264, 16)
        Me.lnkNext.Name = "lnkNext"
        Me.lnkNext.Size = New System.Drawing.Size(28, 30)
        Me.lnkNext.TabIndex = 4
        '
        'lnkAdd
        '
        Me.lnkAdd.Image = Global.ezSteel.My.Resources.Resources.list2_20
        Me.lnkAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkAdd.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAdd.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkAdd.Location = New System.Drawing.Point(300, 20)
        Me.lnkAdd.Name = "lnkAdd"
        Me.lnkAdd.Size = New System.Drawing.Size(56, 20)
        Me.lnkAdd.TabIndex = 5
        Me.lnkAdd.TabStop = True
        Me.lnkAdd.Text = "登録"
        Me.lnkAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkDelete
        '
        Me.lnkDelete.Image = Global.ezSteel.My.Resources.Resources.delete_24
        Me.lnkDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkDelete.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkDelete.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkDelete.Location = New System.Drawing.Point(364, 20)
        Me.lnkDelete.Name = "lnkDelete"
        Me.lnkDelete.Size = New System.Drawing.Size(56, 20)
        Me.lnkDelete.TabIndex = 6
        Me.lnkDelete.TabStop = True
        Me.lnkDelete.Text = "削除"
        Me.lnkDelete.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "名称 ( 必須 )"
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(96, 56)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(124, 23)
        Me.txtName.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(300, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "登録データ数 :"
        '
        'lblDataNum
        '
        Me.lblDataNum.AutoSize = True
        Me.lblDataNum.Location = New System.Drawing.Point(380, 60)
        Me.lblDataNum.Name = "lblDataNum"
        Me.lblDataNum.Size = New System.Drawing.Size(18, 15)
        Me.lblDataNum.TabIndex = 10
        Me.lblDataNum.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 15)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "固定荷重"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(96, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 15)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "名称"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(230, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 15)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "荷重 (N/m2)"
        '
        'txtCompName0
        '
        Me.txtCompName0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompName0.Location = New System.Drawing.Point(96, 112)
        Me.txtCompName0.Name = "txtCompName0"
        Me.txtCompName0.Size = New System.Drawing.Size(124, 23)
        Me.txtCompName0.TabIndex = 14
        '
        'txtComp0
        '
        Me.txtComp0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComp0.Location = New System.Drawing.Point(230, 112)
        Me.txtComp0.Name = "txtComp0"
        Me.txtComp0.Size = New System.Drawing.Size(80, 23)
        Me.txtComp0.TabIndex = 15
        Me.txtComp0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCompName1
        '
        Me.txtCompName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompName1.Location = New System.Drawing.Point(96, 138)
        Me.txtCompName1.Name = "txtCompName1"
        Me.txtCompName1.Size = New System.Drawing.Size(124, 23)
        Me.txtCompName1.TabIndex = 16
        '
        'txtComp1
        '
        Me.txtComp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComp1.Location = New System.Drawing.Point(230, 138)
        Me.txtComp1.Name = "txtComp1"
        Me.txtComp1.Size = New System.Drawing.Size(80, 23)
        Me.txtComp1.TabIndex = 17
        Me.txtComp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCompName2
        '
        Me.txtCompName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompName2.Location = New System.Drawing.Point(96, 164)
        Me.txtCompName2.Name = "txtCompName2"
        Me.txtCompName2.Size = New System.Drawing.Size(124, 23)
        Me.txtCompName2.TabIndex = 18
        '
        'txtComp2
        '
        Me.txtComp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComp2.Location = New System.Drawing.Point(230, 164)
        Me.txtComp2.Name = "txtComp2"
        Me.txtComp2.Size = New System.Drawing.Size(80, 23)
        Me.txtComp2.TabIndex = 19
        Me.txtComp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCompName3
        '
        Me.txtCompName3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompName3.Location = New System.Drawing.Point(96, 190)
        Me.txtCompName3.Name = "txtCompName3"
        Me.txtCompName3.Size = New System.Drawing.Size(124, 23)
        Me.txtCompName3.TabIndex = 20
        '
        'txtComp3
        '
        Me.txtComp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComp3.Location = New System.Drawing.Point(230, 190)
        Me.txtComp3.Name = "txtComp3"
        Me.txtComp3.Size = New System.Drawing.Size(80, 23)
        Me.txtComp3.TabIndex = 21
        Me.txtComp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCompName4
        '
        Me.txtCompName4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompName4.Location = New System.Drawing.Point(96, 216)
        Me.txtCompName4.Name = "txtCompName4"
        Me.txtCompName4.Size = New System.Drawing.Size(124, 23)
        Me.txtCompName4.TabIndex = 22
        '
        'txtComp4
        '
        Me.txtComp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComp4.Location = New System.Drawing.Point(230, 216)
        Me.txtComp4.Name = "txtComp4"
        Me.txtComp4.Size = New System.Drawing.Size(80, 23)
        Me.txtComp4.TabIndex = 23
        Me.txtComp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(96, 246)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(102, 15)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "固定荷重の合計"
        '
        'lblTotal0
        '
        Me.lblTotal0.AutoSize = True
        Me.lblTotal0.Location = New System.Drawing.Point(320, 246)
        Me.lblTotal0.Name = "lblTotal0"
        Me.lblTotal0.Size = New System.Drawing.Size(18, 15)
        Me.lblTotal0.TabIndex = 25
        Me.lblTotal0.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 272)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(158, 15)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "積載荷重 (N/m2)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(320, 272)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 15)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "合計荷重"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(96, 298)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 15)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "床・小梁用"
        '
        'txtLive0
        '
        Me.txtLive0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLive0.Location = New System.Drawing.Point(230, 294)
        Me.txtLive0.Name = "txtLive0"
        Me.txtLive0.Size = New System.Drawing.Size(80, 23)
        Me.txtLive0.TabIndex = 29
        Me.txtLive0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal3
        '
        Me.lblTotal3.AutoSize = True
        Me.lblTotal3.Location = New System.Drawing.Point(320, 298)
        Me.lblTotal3.Name = "lblTotal3"
        Me.lblTotal3.Size = New System.Drawing.Size(18, 15)
        Me.lblTotal3.TabIndex = 30
        Me.lblTotal3.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(96, 324)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 15)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "大梁用"
        '
        'txtLive1
        '
        Me.txtLive1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLive1.Location = New System.Drawing.Point(230, 320)
        Me.txtLive1.Name = "txtLive1"
        Me.txtLive1.Size = New System.Drawing.Size(80, 23)
        Me.txtLive1.TabIndex = 32
        Me.txtLive1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal1
        '
        Me.lblTotal1.AutoSize = True
        Me.lblTotal1.Location = New System.Drawing.Point(320, 324)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(18, 15)
        Me.lblTotal1.TabIndex = 33
        Me.lblTotal1.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(96, 350)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 15)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "地震力用"
        '
        'txtLive2
        '
        Me.txtLive2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLive2.Location = New System.Drawing.Point(230, 346)
        Me.txtLive2.Name = "txtLive2"
        Me.txtLive2.Size = New System.Drawing.Size(80, 23)
        Me.txtLive2.TabIndex = 35
        Me.txtLive2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal2
        '
        Me.lblTotal2.AutoSize = True
        Me.lblTotal2.Location = New System.Drawing.Point(320, 350)
        Me.lblTotal2.Name = "lblTotal2"
        Me.lblTotal2.Size = New System.Drawing.Size(18, 15)
        Me.lblTotal2.TabIndex = 36
        Me.lblTotal2.Text = "0"
        '
        'chkSnow
        '
        Me.chkSnow.AutoSize = True
        Me.chkSnow.Location = New System.Drawing.Point(12, 374)
        Me.chkSnow.Name = "chkSnow"
        Me.chkSnow.Size = New System.Drawing.Size(110, 19)
        Me.chkSnow.TabIndex = 37
        Me.chkSnow.Text = "積雪荷重を考慮"
        Me.chkSnow.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(180, 376)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 15)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "荷重伝達"
        '
        'cboDir
        '
        Me.cboDir.Items.AddRange(New Object() {"両方向", "X方向", "Y方向", "短辺方向"})
        Me.cboDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDir.FormattingEnabled = True
        Me.cboDir.Location = New System.Drawing.Point(240, 372)
        Me.cboDir.Name = "cboDir"
        Me.cboDir.Size = New System.Drawing.Size(100, 23)
        Me.cboDir.TabIndex = 39
        '
        'grpSlab
        '
        Me.grpSlab.Controls.Add(Me.Label15)
        Me.grpSlab.Controls.Add(Me.cboSlab)
        Me.grpSlab.Controls.Add(Me.lnkSlabBefore)
        Me.grpSlab.Controls.Add(Me.lnkSlabNext)
        Me.grpSlab.Controls.Add(Me.Label16)
        Me.grpSlab.Controls.Add(Me.txtSlabName)
        Me.grpSlab.Controls.Add(Me.lnkSlabAdd)
        Me.grpSlab.Controls.Add(Me.lnkSlabDelete)
        Me.grpSlab.Controls.Add(Me.Label17)
        Me.grpSlab.Controls.Add(Me.cboSlabLoad)
        Me.grpSlab.Controls.Add(Me.Label18)
        Me.grpSlab.Controls.Add(Me.lblSlabNum)
        Me.grpSlab.Location = New System.Drawing.Point(446, 4)
        Me.grpSlab.Name = "grpSlab"
        Me.grpSlab.Size = New System.Drawing.Size(338, 132)
        Me.grpSlab.TabIndex = 40
        Me.grpSlab.TabStop = False
        Me.grpSlab.Text = "スラブリスト"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(74, 15)
        Me.Label15.TabIndex = 41
        Me.Label15.Text = "名称の一覧"
        '
        'cboSlab
        '
        Me.cboSlab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlab.FormattingEnabled = True
        Me.cboSlab.Location = New System.Drawing.Point(96, 20)
        Me.cboSlab.Name = "cboSlab"
        Me.cboSlab.Size = New System.Drawing.Size(110, 23)
        Me.cboSlab.TabIndex = 42
        '
        'lnkSlabBefore
        '
        Me.lnkSlabBefore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkSlabBefore.Image = Global.ezSteel.My.Resources.Resources.goback5_24
        Me.lnkSlabBefore.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkSlabBefore.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkSlabBefore.Location = New System.Drawing.Point(214, 16)
        Me.lnkSlabBefore.Name = "lnkSlabBefore"
        Me.lnkSlabBefore.Size = New System.Drawing.Size(28, 30)
        Me.lnkSlabBefore.TabIndex = 43
        '
        'lnkSlabNext
        '
        Me.lnkSlabNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkSlabNext.Image = Global.ezSteel.My.Resources.Resources.forward5_24
        Me.lnkSlabNext.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkSlabNext.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkSlabNext.Location = New System.Drawing.Point(246, 16)
        Me.lnkSlabNext.Name = "lnkSlabNext"
        Me.lnkSlabNext.Size = New System.Drawing.Size(28, 30)
        Me.lnkSlabNext.TabIndex = 44
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 60)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(130, 15)
        Me.Label16.TabIndex = 45
        Me.Label16.Text = "名称 ( 必須 )"
        '
        'txtSlabName
        '
        Me.txtSlabName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSlabName.Location = New System.Drawing.Point(96, 56)
        Me.txtSlabName.Name = "txtSlabName"
        Me.txtSlabName.Size = New System.Drawing.Size(110, 23)
        Me.txtSlabName.TabIndex = 46
        '
        'lnkSlabAdd
        '
        Me.lnkSlabAdd.Image = Global.ezSteel.My.Resources.Resources.list2_20
        Me.lnkSlabAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSlabAdd.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSlabAdd.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkSlabAdd.Location = New System.Drawing.Point(214, 58)
        Me.lnkSlabAdd.Name = "lnkSlabAdd"
        Me.lnkSlabAdd.Size = New System.Drawing.Size(56, 20)
        Me.lnkSlabAdd.TabIndex = 47
        Me.lnkSlabAdd.TabStop = True
        Me.lnkSlabAdd.Text = "登録"
        Me.lnkSlabAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkSlabDelete
        '
        Me.lnkSlabDelete.Image = Global.ezSteel.My.Resources.Resources.delete_24
        Me.lnkSlabDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSlabDelete.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSlabDelete.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkSlabDelete.Location = New System.Drawing.Point(274, 58)
        Me.lnkSlabDelete.Name = "lnkSlabDelete"
        Me.lnkSlabDelete.Size = New System.Drawing.Size(56, 20)
        Me.lnkSlabDelete.TabIndex = 48
        Me.lnkSlabDelete.TabStop = True
        Me.lnkSlabDelete.Text = "削除"
        Me.lnkSlabDelete.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 96)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 15)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "床荷重"
        '
        'cboSlabLoad
        '
        Me.cboSlabLoad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlabLoad.FormattingEnabled = True
        Me.cboSlabLoad.Location = New System.Drawing.Point(96, 92)
        Me.cboSlabLoad.Name = "cboSlabLoad"
        Me.cboSlabLoad.Size = New System.Drawing.Size(110, 23)
        Me.cboSlabLoad.TabIndex = 50
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(214, 96)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(116, 15)
        Me.Label18.TabIndex = 51
        Me.Label18.Text = "登録データ数 :"
        '
        'lblSlabNum
        '
        Me.lblSlabNum.AutoSize = True
        Me.lblSlabNum.Location = New System.Drawing.Point(296, 96)
        Me.lblSlabNum.Name = "lblSlabNum"
        Me.lblSlabNum.Size = New System.Drawing.Size(18, 15)
        Me.lblSlabNum.TabIndex = 52
        Me.lblSlabNum.Text = "0"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(640, 384)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 53
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(716, 384)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 54
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEditLoad
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(792, 416)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grpSlab)
        Me.Controls.Add(Me.grpLoad)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditLoad"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "床荷重リスト"
        Me.grpLoad.ResumeLayout(False)
        Me.grpLoad.PerformLayout()
        Me.grpSlab.ResumeLayout(False)
        Me.grpSlab.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpLoad As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cboName As ComboBox
    Friend WithEvents lnkBefore As LinkLabel
    Friend WithEvents lnkNext As LinkLabel
    Friend WithEvents lnkAdd As LinkLabel
    Friend WithEvents lnkDelete As LinkLabel
    Friend WithEvents Label3 As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lblDataNum As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtCompName0 As TextBox
    Friend WithEvents txtComp0 As TextBox
    Friend WithEvents txtCompName1 As TextBox
    Friend WithEvents txtComp1 As TextBox
    Friend WithEvents txtCompName2 As TextBox
    Friend WithEvents txtComp2 As TextBox
    Friend WithEvents txtCompName3 As TextBox
    Friend WithEvents txtComp3 As TextBox
    Friend WithEvents txtCompName4 As TextBox
    Friend WithEvents txtComp4 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents lblTotal0 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtLive0 As TextBox
    Friend WithEvents lblTotal3 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtLive1 As TextBox
    Friend WithEvents lblTotal1 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtLive2 As TextBox
    Friend WithEvents lblTotal2 As Label
    Friend WithEvents chkSnow As CheckBox
    Friend WithEvents Label13 As Label
    Friend WithEvents cboDir As ComboBox
    Friend WithEvents grpSlab As GroupBox
    Friend WithEvents Label15 As Label
    Friend WithEvents cboSlab As ComboBox
    Friend WithEvents lnkSlabBefore As LinkLabel
    Friend WithEvents lnkSlabNext As LinkLabel
    Friend WithEvents Label16 As Label
    Friend WithEvents txtSlabName As TextBox
    Friend WithEvents lnkSlabAdd As LinkLabel
    Friend WithEvents lnkSlabDelete As LinkLabel
    Friend WithEvents Label17 As Label
    Friend WithEvents cboSlabLoad As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents lblSlabNum As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
