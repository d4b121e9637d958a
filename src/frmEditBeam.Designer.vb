<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditBeam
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
        Me.lnkDelete = New System.Windows.Forms.LinkLabel()
        Me.lnkAdd = New System.Windows.Forms.LinkLabel()
        Me.lblDataNum = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lnkNext = New System.Windows.Forms.LinkLabel()
        Me.lnkBefore = New System.Windows.Forms.LinkLabel()
        Me.cboName = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlMat = New System.Windows.Forms.Panel()
        Me.radMat0 = New System.Windows.Forms.RadioButton()
        Me.radMat1 = New System.Windows.Forms.RadioButton()
        Me.chkWeak = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lnkSection = New System.Windows.Forms.LinkLabel()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboSteel = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlForm = New System.Windows.Forms.Panel()
        Me.radForm0 = New System.Windows.Forms.RadioButton()
        Me.radForm1 = New System.Windows.Forms.RadioButton()
        Me.radForm2 = New System.Windows.Forms.RadioButton()
        Me.radForm3 = New System.Windows.Forms.RadioButton()
        Me.radForm4 = New System.Windows.Forms.RadioButton()
        Me.pnlForm0 = New System.Windows.Forms.Panel()
        Me.chkKnee = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtKneeL1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtKneeH1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkPin = New System.Windows.Forms.CheckBox()
        Me.pnlForm1 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSlopeH1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboSlopeDir = New System.Windows.Forms.ComboBox()
        Me.pnlForm2 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtGableH1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkTie = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtTieH2 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlForm3 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCantiL1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.pnlForm4 = New System.Windows.Forms.Panel()
        Me.cboTruss = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtTrussH1 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtTrussN = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lnkSection2 = New System.Windows.Forms.LinkLabel()
        Me.lblSection2 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lnkSection3 = New System.Windows.Forms.LinkLabel()
        Me.lblSection3 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtJoint = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtBolt = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtFinish = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkRcDetail = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtFc = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtCover = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlMat.SuspendLayout()
        Me.pnlForm.SuspendLayout()
        Me.pnlForm0.SuspendLayout()
        Me.pnlForm1.SuspendLayout()
        Me.pnlForm2.SuspendLayout()
        Me.pnlForm3.SuspendLayout()
        Me.pnlForm4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lnkDelete
        '
        Me.lnkDelete.Image = Global.ezSteel.My.Resources.Resources.delete_24
        Me.lnkDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkDelete.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkDelete.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkDelete.Location = New System.Drawing.Point(368, 12)
        Me.lnkDelete.Name = "lnkDelete"
        Me.lnkDelete.Size = New System.Drawing.Size(56, 20)
        Me.lnkDelete.TabIndex = 0
        Me.lnkDelete.TabStop = True
        Me.lnkDelete.Text = "削除"
        Me.lnkDelete.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkAdd
        '
        Me.lnkAdd.Image = Global.ezSteel.My.Resources.Resources.list2_20
        Me.lnkAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkAdd.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAdd.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkAdd.Location = New System.Drawing.Point(304, 12)
        Me.lnkAdd.Name = "lnkAdd"
        Me.lnkAdd.Size = New System.Drawing.Size(56, 20)
        Me.lnkAdd.TabIndex = 1
        Me.lnkAdd.TabStop = True
        Me.lnkAdd.Text = "登録"
        Me.lnkAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDataNum
        '
        Me.lblDataNum.AutoSize = True
        Me.lblDataNum.Location = New System.Drawing.Point(380, 44)
        Me.lblDataNum.Name = "lblDataNum"
        Me.lblDataNum.Size = New System.Drawing.Size(13, 15)
        Me.lblDataNum.TabIndex = 2
        Me.lblDataNum.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(300, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "登録データ数 :"
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(96, 48)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(124, 23)
        Me.txtName.TabIndex = 4
        '
        'lnkNext
        '
        Me.lnkNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkNext.Image = Global.ezSteel.My.Resources.Resources.forward5_24
        Me.lnkNext.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkNext.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkNext.Location = New System.Drawing.Point(264, 8)
        Me.lnkNext.Name = "lnkNext"
        Me.lnkNext.Size = New System.Drawing.Size(28, 30)
        Me.lnkNext.TabIndex = 5
        '
        'lnkBefore
        '
        Me.lnkBefore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkBefore.Image = Global.ezSteel.My.Resources.Resources.goback5_24
        Me.lnkBefore.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkBefore.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkBefore.Location = New System.Drawing.Point(231, 8)
        Me.lnkBefore.Name = "lnkBefore"
        Me.lnkBefore.Size = New System.Drawing.Size(28, 30)
        Me.lnkBefore.TabIndex = 6
        '
        'cboName
        '
        Me.cboName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName.FormattingEnabled = True
        Me.cboName.Location = New System.Drawing.Point(96, 12)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(124, 23)
        Me.cboName.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "名称 ( 必須 )"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "名称の一覧"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "断面種別"
        '
        'pnlMat
        '
        Me.pnlMat.Controls.Add(Me.radMat0)
        Me.pnlMat.Controls.Add(Me.radMat1)
        Me.pnlMat.Location = New System.Drawing.Point(72, 80)
        Me.pnlMat.Name = "pnlMat"
        Me.pnlMat.Size = New System.Drawing.Size(140, 26)
        Me.pnlMat.TabIndex = 11
        '
        'radMat0
        '
        Me.radMat0.AutoSize = True
        Me.radMat0.Checked = True
        Me.radMat0.Location = New System.Drawing.Point(4, 3)
        Me.radMat0.Name = "radMat0"
        Me.radMat0.Size = New System.Drawing.Size(63, 19)
        Me.radMat0.TabIndex = 12
        Me.radMat0.TabStop = True
        Me.radMat0.Text = "鉄骨 H"
        Me.radMat0.UseVisualStyleBackColor = True
        '
        'radMat1
        '
        Me.radMat1.AutoSize = True
        Me.radMat1.Location = New System.Drawing.Point(76, 3)
        Me.radMat1.Name = "radMat1"
        Me.radMat1.Size = New System.Drawing.Size(42, 19)
        Me.radMat1.TabIndex = 13
        Me.radMat1.Text = "RC"
        Me.radMat1.UseVisualStyleBackColor = True
        '
        'chkWeak
        '
        Me.chkWeak.AutoSize = True
        Me.chkWeak.Location = New System.Drawing.Point(224, 84)
        Me.chkWeak.Name = "chkWeak"
        Me.chkWeak.Size = New System.Drawing.Size(74, 19)
        Me.chkWeak.TabIndex = 14
        Me.chkWeak.Text = "弱軸方向"
        Me.chkWeak.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 15)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "断面形状"
        '
        'lnkSection
        '
        Me.lnkSection.AutoSize = True
        Me.lnkSection.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSection.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkSection.Location = New System.Drawing.Point(72, 112)
        Me.lnkSection.Name = "lnkSection"
        Me.lnkSection.Size = New System.Drawing.Size(31, 15)
        Me.lnkSection.TabIndex = 16
        Me.lnkSection.TabStop = True
        Me.lnkSection.Text = "設定"
        '
        'lblSection
        '
        Me.lblSection.AutoSize = True
        Me.lblSection.Location = New System.Drawing.Point(112, 112)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(12, 15)
        Me.lblSection.TabIndex = 17
        Me.lblSection.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 15)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "鋼材"
        '
        'cboSteel
        '
        Me.cboSteel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSteel.FormattingEnabled = True
        Me.cboSteel.Items.AddRange(New Object() {"400N級", "490N級"})
        Me.cboSteel.Location = New System.Drawing.Point(96, 138)
        Me.cboSteel.Name = "cboSteel"
        Me.cboSteel.Size = New System.Drawing.Size(124, 23)
        Me.cboSteel.TabIndex = 19
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 15)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "部材種別"
        '
        'pnlForm
        '
        Me.pnlForm.Controls.Add(Me.radForm0)
        Me.pnlForm.Controls.Add(Me.radForm1)
        Me.pnlForm.Controls.Add(Me.radForm2)
        Me.pnlForm.Controls.Add(Me.radForm3)
        Me.pnlForm.Controls.Add(Me.radForm4)
        Me.pnlForm.Location = New System.Drawing.Point(72, 166)
        Me.pnlForm.Name = "pnlForm"
        Me.pnlForm.Size = New System.Drawing.Size(380, 26)
        Me.pnlForm.TabIndex = 21
        '
        'radForm0
        '
        Me.radForm0.AutoSize = True
        Me.radForm0.Checked = True
        Me.radForm0.Location = New System.Drawing.Point(4, 3)
        Me.radForm0.Name = "radForm0"
        Me.radForm0.Size = New System.Drawing.Size(61, 19)
        Me.radForm0.TabIndex = 22
        Me.radForm0.TabStop = True
        Me.radForm0.Text = "水平梁"
        Me.radForm0.UseVisualStyleBackColor = True
        '
        'radForm1
        '
        Me.radForm1.AutoSize = True
        Me.radForm1.Location = New System.Drawing.Point(78, 3)
        Me.radForm1.Name = "radForm1"
        Me.radForm1.Size = New System.Drawing.Size(61, 19)
        Me.radForm1.TabIndex = 23
        Me.radForm1.Text = "傾斜梁"
        Me.radForm1.UseVisualStyleBackColor = True
        '
        'radForm2
        '
        Me.radForm2.AutoSize = True
        Me.radForm2.Location = New System.Drawing.Point(152, 3)
        Me.radForm2.Name = "radForm2"
        Me.radForm2.Size = New System.Drawing.Size(61, 19)
        Me.radForm2.TabIndex = 24
        Me.radForm2.Text = "山形梁"
        Me.radForm2.UseVisualStyleBackColor = True
        '
        'radForm3
        '
        Me.radForm3.AutoSize = True
        Me.radForm3.Location = New System.Drawing.Point(226, 3)
        Me.radForm3.Name = "radForm3"
        Me.radForm3.Size = New System.Drawing.Size(61, 19)
        Me.radForm3.TabIndex = 25
        Me.radForm3.Text = "片持梁"
        Me.radForm3.UseVisualStyleBackColor = True
        '
        'radForm4
        '
        Me.radForm4.AutoSize = True
        Me.radForm4.Location = New System.Drawing.Point(300, 3)
        Me.radForm4.Name = "radForm4"
        Me.radForm4.Size = New System.Drawing.Size(73, 19)
        Me.radForm4.TabIndex = 26
        Me.radForm4.Text = "トラス梁"
        Me.radForm4.UseVisualStyleBackColor = True
        '
        'pnlForm0
        '
        Me.pnlForm0.Controls.Add(Me.chkKnee)
        Me.pnlForm0.Controls.Add(Me.Label8)
        Me.pnlForm0.Controls.Add(Me.txtKneeL1)
        Me.pnlForm0.Controls.Add(Me.Label9)
        Me.pnlForm0.Controls.Add(Me.txtKneeH1)
        Me.pnlForm0.Controls.Add(Me.Label10)
        Me.pnlForm0.Controls.Add(Me.chkPin)
        Me.pnlForm0.Location = New System.Drawing.Point(12, 196)
        Me.pnlForm0.Name = "pnlForm0"
        Me.pnlForm0.Size = New System.Drawing.Size(440, 58)
        Me.pnlForm0.TabIndex = 27
        '
        'chkKnee
        '
        Me.chkKnee.AutoSize = True
        Me.chkKnee.Location = New System.Drawing.Point(0, 2)
        Me.chkKnee.Name = "chkKnee"
        Me.chkKnee.Size = New System.Drawing.Size(50, 19)
        Me.chkKnee.TabIndex = 28
        Me.chkKnee.Text = "方杖"
        Me.chkKnee.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(84, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 15)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "L1"
        '
        'txtKneeL1
        '
        Me.txtKneeL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKneeL1.Location = New System.Drawing.Point(108, 0)
        Me.txtKneeL1.Name = "txtKneeL1"
        Me.txtKneeL1.Size = New System.Drawing.Size(60, 23)
        Me.txtKneeL1.TabIndex = 30
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(180, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 15)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "H1"
        '
        'txtKneeH1
        '
        Me.txtKneeH1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKneeH1.Location = New System.Drawing.Point(204, 0)
        Me.txtKneeH1.Name = "txtKneeH1"
        Me.txtKneeH1.Size = New System.Drawing.Size(60, 23)
        Me.txtKneeH1.TabIndex = 32
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(270, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 15)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "mm"
        '
        'chkPin
        '
        Me.chkPin.AutoSize = True
        Me.chkPin.Location = New System.Drawing.Point(0, 32)
        Me.chkPin.Name = "chkPin"
        Me.chkPin.Size = New System.Drawing.Size(74, 19)
        Me.chkPin.TabIndex = 34
        Me.chkPin.Text = "両端ピン"
        Me.chkPin.UseVisualStyleBackColor = True
        '
        'pnlForm1
        '
        Me.pnlForm1.Controls.Add(Me.Label11)
        Me.pnlForm1.Controls.Add(Me.txtSlopeH1)
        Me.pnlForm1.Controls.Add(Me.Label12)
        Me.pnlForm1.Controls.Add(Me.cboSlopeDir)
        Me.pnlForm1.Location = New System.Drawing.Point(12, 196)
        Me.pnlForm1.Name = "pnlForm1"
        Me.pnlForm1.Size = New System.Drawing.Size(440, 58)
        Me.pnlForm1.TabIndex = 35
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(0, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 15)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "H1"
        '
        'txtSlopeH1
        '
        Me.txtSlopeH1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSlopeH1.Location = New System.Drawing.Point(24, 0)
        Me.txtSlopeH1.Name = "txtSlopeH1"
        Me.txtSlopeH1.Size = New System.Drawing.Size(60, 23)
        Me.txtSlopeH1.TabIndex = 37
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(90, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 15)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "mm"
        '
        'cboSlopeDir
        '
        Me.cboSlopeDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlopeDir.FormattingEnabled = True
        Me.cboSlopeDir.Items.AddRange(New Object() {"終点側が高い", "始点側が高い"})
        Me.cboSlopeDir.Location = New System.Drawing.Point(140, 0)
        Me.cboSlopeDir.Name = "cboSlopeDir"
        Me.cboSlopeDir.Size = New System.Drawing.Size(140, 23)
        Me.cboSlopeDir.TabIndex = 39
        '
        'pnlForm2
        '
        Me.pnlForm2.Controls.Add(Me.Label13)
        Me.pnlForm2.Controls.Add(Me.txtGableH1)
        Me.pnlForm2.Controls.Add(Me.Label14)
        Me.pnlForm2.Controls.Add(Me.chkTie)
        Me.pnlForm2.Controls.Add(Me.Label15)
        Me.pnlForm2.Controls.Add(Me.txtTieH2)
        Me.pnlForm2.Controls.Add(Me.Label16)
        Me.pnlForm2.Location = New System.Drawing.Point(12, 196)
        Me.pnlForm2.Name = "pnlForm2"
        Me.pnlForm2.Size = New System.Drawing.Size(440, 58)
        Me.pnlForm2.TabIndex = 40
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(0, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(19, 15)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "H1"
        '
        'txtGableH1
        '
        Me.txtGableH1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGableH1.Location = New System.Drawing.Point(24, 0)
        Me.txtGableH1.Name = "txtGableH1"
        Me.txtGableH1.Size = New System.Drawing.Size(60, 23)
        Me.txtGableH1.TabIndex = 42
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(90, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 15)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "mm"
        '
        'chkTie
        '
        Me.chkTie.AutoSize = True
        Me.chkTie.Location = New System.Drawing.Point(0, 32)
        Me.chkTie.Name = "chkTie"
        Me.chkTie.Size = New System.Drawing.Size(74, 19)
        Me.chkTie.TabIndex = 44
        Me.chkTie.Text = "タイバー"
        Me.chkTie.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(84, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(19, 15)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "H2"
        '
        'txtTieH2
        '
        Me.txtTieH2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTieH2.Location = New System.Drawing.Point(108, 30)
        Me.txtTieH2.Name = "txtTieH2"
        Me.txtTieH2.Size = New System.Drawing.Size(60, 23)
        Me.txtTieH2.TabIndex = 46
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(174, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 15)
        Me.Label16.TabIndex = 47
        Me.Label16.Text = "mm"
        '
        'pnlForm3
        '
        Me.pnlForm3.Controls.Add(Me.Label17)
        Me.pnlForm3.Controls.Add(Me.txtCantiL1)
        Me.pnlForm3.Controls.Add(Me.Label18)
        Me.pnlForm3.Location = New System.Drawing.Point(12, 196)
        Me.pnlForm3.Name = "pnlForm3"
        Me.pnlForm3.Size = New System.Drawing.Size(440, 58)
        Me.pnlForm3.TabIndex = 48
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(0, 4)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(18, 15)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "L1"
        '
        'txtCantiL1
        '
        Me.txtCantiL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCantiL1.Location = New System.Drawing.Point(24, 0)
        Me.txtCantiL1.Name = "txtCantiL1"
        Me.txtCantiL1.Size = New System.Drawing.Size(60, 23)
        Me.txtCantiL1.TabIndex = 50
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(90, 4)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 15)
        Me.Label18.TabIndex = 51
        Me.Label18.Text = "mm"
        '
        'pnlForm4
        '
        Me.pnlForm4.Controls.Add(Me.cboTruss)
        Me.pnlForm4.Controls.Add(Me.Label19)
        Me.pnlForm4.Controls.Add(Me.txtTrussH1)
        Me.pnlForm4.Controls.Add(Me.Label20)
        Me.pnlForm4.Controls.Add(Me.Label21)
        Me.pnlForm4.Controls.Add(Me.txtTrussN)
        Me.pnlForm4.Location = New System.Drawing.Point(12, 196)
        Me.pnlForm4.Name = "pnlForm4"
        Me.pnlForm4.Size = New System.Drawing.Size(440, 58)
        Me.pnlForm4.TabIndex = 52
        '
        'cboTruss
        '
        Me.cboTruss.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTruss.FormattingEnabled = True
        Me.cboTruss.Items.AddRange(New Object() {"平行弦トラス 1", "平行弦トラス 2", "山形トラス"})
        Me.cboTruss.Location = New System.Drawing.Point(0, 0)
        Me.cboTruss.Name = "cboTruss"
        Me.cboTruss.Size = New System.Drawing.Size(130, 23)
        Me.cboTruss.TabIndex = 53
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(140, 4)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(19, 15)
        Me.Label19.TabIndex = 54
        Me.Label19.Text = "H1"
        '
        'txtTrussH1
        '
        Me.txtTrussH1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrussH1.Location = New System.Drawing.Point(164, 0)
        Me.txtTrussH1.Name = "txtTrussH1"
        Me.txtTrussH1.Size = New System.Drawing.Size(60, 23)
        Me.txtTrussH1.TabIndex = 55
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(228, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 15)
        Me.Label20.TabIndex = 56
        Me.Label20.Text = "mm"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(140, 34)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 15)
        Me.Label21.TabIndex = 57
        Me.Label21.Text = "ラチス材の分割数"
        '
        'txtTrussN
        '
        Me.txtTrussN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrussN.Location = New System.Drawing.Point(244, 30)
        Me.txtTrussN.Name = "txtTrussN"
        Me.txtTrussN.Size = New System.Drawing.Size(50, 23)
        Me.txtTrussN.TabIndex = 58
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 262)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(175, 15)
        Me.Label22.TabIndex = 59
        Me.Label22.Text = "方杖・タイバー・鉛直ラチス材"
        '
        'lnkSection2
        '
        Me.lnkSection2.AutoSize = True
        Me.lnkSection2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSection2.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkSection2.Location = New System.Drawing.Point(196, 262)
        Me.lnkSection2.Name = "lnkSection2"
        Me.lnkSection2.Size = New System.Drawing.Size(31, 15)
        Me.lnkSection2.TabIndex = 60
        Me.lnkSection2.TabStop = True
        Me.lnkSection2.Text = "設定"
        '
        'lblSection2
        '
        Me.lblSection2.AutoSize = True
        Me.lblSection2.Location = New System.Drawing.Point(236, 262)
        Me.lblSection2.Name = "lblSection2"
        Me.lblSection2.Size = New System.Drawing.Size(12, 15)
        Me.lblSection2.TabIndex = 61
        Me.lblSection2.Text = "-"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 288)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(79, 15)
        Me.Label23.TabIndex = 62
        Me.Label23.Text = "斜めラチス材"
        '
        'lnkSection3
        '
        Me.lnkSection3.AutoSize = True
        Me.lnkSection3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSection3.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkSection3.Location = New System.Drawing.Point(196, 288)
        Me.lnkSection3.Name = "lnkSection3"
        Me.lnkSection3.Size = New System.Drawing.Size(31, 15)
        Me.lnkSection3.TabIndex = 63
        Me.lnkSection3.TabStop = True
        Me.lnkSection3.Text = "設定"
        '
        'lblSection3
        '
        Me.lblSection3.AutoSize = True
        Me.lblSection3.Location = New System.Drawing.Point(236, 288)
        Me.lblSection3.Name = "lblSection3"
        Me.lblSection3.Size = New System.Drawing.Size(12, 15)
        Me.lblSection3.TabIndex = 64
        Me.lblSection3.Text = "-"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 318)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(43, 15)
        Me.Label24.TabIndex = 65
        Me.Label24.Text = "継手長"
        '
        'txtJoint
        '
        Me.txtJoint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtJoint.Location = New System.Drawing.Point(96, 314)
        Me.txtJoint.Name = "txtJoint"
        Me.txtJoint.Size = New System.Drawing.Size(60, 23)
        Me.txtJoint.TabIndex = 66
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(162, 318)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 15)
        Me.Label25.TabIndex = 67
        Me.Label25.Text = "mm"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(212, 318)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(103, 15)
        Me.Label26.TabIndex = 68
        Me.Label26.Text = "継手部のボルト径"
        '
        'txtBolt
        '
        Me.txtBolt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBolt.Location = New System.Drawing.Point(324, 314)
        Me.txtBolt.Name = "txtBolt"
        Me.txtBolt.Size = New System.Drawing.Size(50, 23)
        Me.txtBolt.TabIndex = 69
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(12, 348)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(79, 15)
        Me.Label27.TabIndex = 70
        Me.Label27.Text = "仕上材の重量"
        '
        'txtFinish
        '
        Me.txtFinish.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFinish.Location = New System.Drawing.Point(96, 344)
        Me.txtFinish.Name = "txtFinish"
        Me.txtFinish.Size = New System.Drawing.Size(60, 23)
        Me.txtFinish.TabIndex = 71
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(162, 348)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(38, 15)
        Me.Label28.TabIndex = 72
        Me.Label28.Text = "kN/m2"
        '
        'chkRcDetail
        '
        Me.chkRcDetail.AutoSize = True
        Me.chkRcDetail.Location = New System.Drawing.Point(12, 376)
        Me.chkRcDetail.Name = "chkRcDetail"
        Me.chkRcDetail.Size = New System.Drawing.Size(104, 19)
        Me.chkRcDetail.TabIndex = 73
        Me.chkRcDetail.Text = "RC詳細を出力"
        Me.chkRcDetail.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(130, 378)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 15)
        Me.Label29.TabIndex = 74
        Me.Label29.Text = "コンクリート Fc"
        '
        'txtFc
        '
        Me.txtFc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFc.Location = New System.Drawing.Point(212, 374)
        Me.txtFc.Name = "txtFc"
        Me.txtFc.Size = New System.Drawing.Size(50, 23)
        Me.txtFc.TabIndex = 75
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(272, 378)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(91, 15)
        Me.Label30.TabIndex = 76
        Me.Label30.Text = "かぶり厚"
        '
        'txtCover
        '
        Me.txtCover.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCover.Location = New System.Drawing.Point(330, 374)
        Me.txtCover.Name = "txtCover"
        Me.txtCover.Size = New System.Drawing.Size(50, 23)
        Me.txtCover.TabIndex = 77
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(386, 378)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 15)
        Me.Label31.TabIndex = 78
        Me.Label31.Text = "mm"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(315, 410)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 79
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(391, 410)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 80
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEditBeam
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(470, 446)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.txtCover)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.txtFc)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.chkRcDetail)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txtFinish)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txtBolt)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtJoint)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.lblSection3)
        Me.Controls.Add(Me.lnkSection3)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.lblSection2)
        Me.Controls.Add(Me.lnkSection2)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.pnlForm4)
        Me.Controls.Add(Me.pnlForm3)
        Me.Controls.Add(Me.pnlForm2)
        Me.Controls.Add(Me.pnlForm1)
        Me.Controls.Add(Me.pnlForm0)
        Me.Controls.Add(Me.pnlForm)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboSteel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.lnkSection)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkWeak)
        Me.Controls.Add(Me.pnlMat)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboName)
        Me.Controls.Add(Me.lnkBefore)
        Me.Controls.Add(Me.lnkNext)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblDataNum)
        Me.Controls.Add(Me.lnkAdd)
        Me.Controls.Add(Me.lnkDelete)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditBeam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "大梁リスト"
        Me.pnlMat.ResumeLayout(False)
        Me.pnlMat.PerformLayout()
        Me.pnlForm.ResumeLayout(False)
        Me.pnlForm.PerformLayout()
        Me.pnlForm0.ResumeLayout(False)
        Me.pnlForm0.PerformLayout()
        Me.pnlForm1.ResumeLayout(False)
        Me.pnlForm1.PerformLayout()
        Me.pnlForm2.ResumeLayout(False)
        Me.pnlForm2.PerformLayout()
        Me.pnlForm3.ResumeLayout(False)
        Me.pnlForm3.PerformLayout()
        Me.pnlForm4.ResumeLayout(False)
        Me.pnlForm4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lnkDelete As LinkLabel
    Friend WithEvents lnkAdd As LinkLabel
    Friend WithEvents lblDataNum As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents lnkNext As LinkLabel
    Friend WithEvents lnkBefore As LinkLabel
    Friend WithEvents cboName As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents pnlMat As Panel
    Friend WithEvents radMat0 As RadioButton
    Friend WithEvents radMat1 As RadioButton
    Friend WithEvents chkWeak As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents lnkSection As LinkLabel
    Friend WithEvents lblSection As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents cboSteel As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents pnlForm As Panel
    Friend WithEvents radForm0 As RadioButton
    Friend WithEvents radForm1 As RadioButton
    Friend WithEvents radForm2 As RadioButton
    Friend WithEvents radForm3 As RadioButton
    Friend WithEvents radForm4 As RadioButton
    Friend WithEvents pnlForm0 As Panel
    Friend WithEvents chkKnee As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtKneeL1 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtKneeH1 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents chkPin As CheckBox
    Friend WithEvents pnlForm1 As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents txtSlopeH1 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents cboSlopeDir As ComboBox
    Friend WithEvents pnlForm2 As Panel
    Friend WithEvents Label13 As Label
    Friend WithEvents txtGableH1 As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents chkTie As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtTieH2 As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents pnlForm3 As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents txtCantiL1 As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents pnlForm4 As Panel
    Friend WithEvents cboTruss As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtTrussH1 As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents txtTrussN As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents lnkSection2 As LinkLabel
    Friend WithEvents lblSection2 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents lnkSection3 As LinkLabel
    Friend WithEvents lblSection3 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents txtJoint As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents txtBolt As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents txtFinish As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents chkRcDetail As CheckBox
    Friend WithEvents Label29 As Label
    Friend WithEvents txtFc As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents txtCover As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
