<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBldInfo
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpX = New System.Windows.Forms.GroupBox()
        Me.lblXnum = New System.Windows.Forms.Label()
        Me.cboXnum = New System.Windows.Forms.ComboBox()
        Me.lnkXauto = New System.Windows.Forms.LinkLabel()
        Me.lblXname = New System.Windows.Forms.Label()
        Me.txtXname0 = New System.Windows.Forms.TextBox()
        Me.txtXname1 = New System.Windows.Forms.TextBox()
        Me.txtXname2 = New System.Windows.Forms.TextBox()
        Me.txtXname3 = New System.Windows.Forms.TextBox()
        Me.txtXname4 = New System.Windows.Forms.TextBox()
        Me.txtXname5 = New System.Windows.Forms.TextBox()
        Me.txtXname6 = New System.Windows.Forms.TextBox()
        Me.txtXname7 = New System.Windows.Forms.TextBox()
        Me.txtXname8 = New System.Windows.Forms.TextBox()
        Me.txtXname9 = New System.Windows.Forms.TextBox()
        Me.txtXname10 = New System.Windows.Forms.TextBox()
        Me.lblXlen = New System.Windows.Forms.Label()
        Me.txtXlen0 = New System.Windows.Forms.TextBox()
        Me.txtXlen1 = New System.Windows.Forms.TextBox()
        Me.txtXlen2 = New System.Windows.Forms.TextBox()
        Me.txtXlen3 = New System.Windows.Forms.TextBox()
        Me.txtXlen4 = New System.Windows.Forms.TextBox()
        Me.txtXlen5 = New System.Windows.Forms.TextBox()
        Me.txtXlen6 = New System.Windows.Forms.TextBox()
        Me.txtXlen7 = New System.Windows.Forms.TextBox()
        Me.txtXlen8 = New System.Windows.Forms.TextBox()
        Me.txtXlen9 = New System.Windows.Forms.TextBox()
        Me.lblXmm = New System.Windows.Forms.Label()
        Me.grpY = New System.Windows.Forms.GroupBox()
        Me.lblYnum = New System.Windows.Forms.Label()
        Me.cboYnum = New System.Windows.Forms.ComboBox()
        Me.lnkYauto = New System.Windows.Forms.LinkLabel()
        Me.lblYname = New System.Windows.Forms.Label()
        Me.txtYname0 = New System.Windows.Forms.TextBox()
        Me.txtYname1 = New System.Windows.Forms.TextBox()
        Me.txtYname2 = New System.Windows.Forms.TextBox()
        Me.txtYname3 = New System.Windows.Forms.TextBox()
        Me.txtYname4 = New System.Windows.Forms.TextBox()
        Me.txtYname5 = New System.Windows.Forms.TextBox()
        Me.txtYname6 = New System.Windows.Forms.TextBox()
        Me.txtYname7 = New System.Windows.Forms.TextBox()
        Me.txtYname8 = New System.Windows.Forms.TextBox()
        Me.txtYname9 = New System.Windows.Forms.TextBox()
        Me.txtYname10 = New System.Windows.Forms.TextBox()
        Me.lblYlen = New System.Windows.Forms.Label()
        Me.txtYlen0 = New System.Windows.Forms.TextBox()
        Me.txtYlen1 = New System.Windows.Forms.TextBox()
        Me.txtYlen2 = New System.Windows.Forms.TextBox()
        Me.txtYlen3 = New System.Windows.Forms.TextBox()
        Me.txtYlen4 = New System.Windows.Forms.TextBox()
        Me.txtYlen5 = New System.Windows.Forms.TextBox()
        Me.txtYlen6 = New System.Windows.Forms.TextBox()
        Me.txtYlen7 = New System.Windows.Forms.TextBox()
        Me.txtYlen8 = New System.Windows.Forms.TextBox()
        Me.txtYlen9 = New System.Windows.Forms.TextBox()
        Me.lblYmm = New System.Windows.Forms.Label()
        Me.grpZ = New System.Windows.Forms.GroupBox()
        Me.lblZnum = New System.Windows.Forms.Label()
        Me.cboZnum = New System.Windows.Forms.ComboBox()
        Me.lnkZauto = New System.Windows.Forms.LinkLabel()
        Me.lblZname = New System.Windows.Forms.Label()
        Me.txtZname0 = New System.Windows.Forms.TextBox()
        Me.txtZname1 = New System.Windows.Forms.TextBox()
        Me.txtZname2 = New System.Windows.Forms.TextBox()
        Me.txtZname3 = New System.Windows.Forms.TextBox()
        Me.txtZname4 = New System.Windows.Forms.TextBox()
        Me.txtZname5 = New System.Windows.Forms.TextBox()
        Me.lblZlen = New System.Windows.Forms.Label()
        Me.txtZlen0 = New System.Windows.Forms.TextBox()
        Me.txtZlen1 = New System.Windows.Forms.TextBox()
        Me.txtZlen2 = New System.Windows.Forms.TextBox()
        Me.txtZlen3 = New System.Windows.Forms.TextBox()
        Me.txtZlen4 = New System.Windows.Forms.TextBox()
        Me.lblZmm = New System.Windows.Forms.Label()
        Me.lblZnote = New System.Windows.Forms.Label()
        Me.lblSubTitle = New System.Windows.Forms.Label()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.lnkSub = New System.Windows.Forms.LinkLabel()
        Me.lnkSubDel = New System.Windows.Forms.LinkLabel()
        Me.chkPent = New System.Windows.Forms.CheckBox()
        Me.lblFormat = New System.Windows.Forms.Label()
        Me.cboFormat = New System.Windows.Forms.ComboBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpX.SuspendLayout()
        Me.grpY.SuspendLayout()
        Me.grpZ.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpX
        '
        Me.grpX.Controls.Add(Me.lblXnum)
        Me.grpX.Controls.Add(Me.cboXnum)
        Me.grpX.Controls.Add(Me.lnkXauto)
        Me.grpX.Controls.Add(Me.lblXname)
        Me.grpX.Controls.Add(Me.txtXname0)
        Me.grpX.Controls.Add(Me.txtXname1)
        Me.grpX.Controls.Add(Me.txtXname2)
        Me.grpX.Controls.Add(Me.txtXname3)
        Me.grpX.Controls.Add(Me.txtXname4)
        Me.grpX.Controls.Add(Me.txtXname5)
        Me.grpX.Controls.Add(Me.txtXname6)
        Me.grpX.Controls.Add(Me.txtXname7)
        Me.grpX.Controls.Add(Me.txtXname8)
        Me.grpX.Controls.Add(Me.txtXname9)
        Me.grpX.Controls.Add(Me.txtXname10)
        Me.grpX.Controls.Add(Me.lblXlen)
        Me.grpX.Controls.Add(Me.txtXlen0)
        Me.grpX.Controls.Add(Me.txtXlen1)
        Me.grpX.Controls.Add(Me.txtXlen2)
        Me.grpX.Controls.Add(Me.txtXlen3)
        Me.grpX.Controls.Add(Me.txtXlen4)
        Me.grpX.Controls.Add(Me.txtXlen5)
        Me.grpX.Controls.Add(Me.txtXlen6)
        Me.grpX.Controls.Add(Me.txtXlen7)
        Me.grpX.Controls.Add(Me.txtXlen8)
        Me.grpX.Controls.Add(Me.txtXlen9)
        Me.grpX.Controls.Add(Me.lblXmm)
        Me.grpX.Location = New System.Drawing.Point(12, 8)
        Me.grpX.Name = "grpX"
        Me.grpX.Size = New System.Drawing.Size(700, 112)
        Me.grpX.TabIndex = 1
        Me.grpX.TabStop = False
        Me.grpX.Text = "X方向"
        '
        'lblXnum
        '
        Me.lblXnum.AutoSize = True
        Me.lblXnum.Location = New System.Drawing.Point(12, 24)
        Me.lblXnum.Name = "lblXnum"
        Me.lblXnum.Size = New System.Drawing.Size(31, 15)
        Me.lblXnum.TabIndex = 0
        Me.lblXnum.Text = "軸数"
        '
        'cboXnum
        '
        Me.cboXnum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXnum.FormattingEnabled = True
        Me.cboXnum.Location = New System.Drawing.Point(72, 20)
        Me.cboXnum.Name = "cboXnum"
        Me.cboXnum.Size = New System.Drawing.Size(52, 23)
        Me.cboXnum.TabIndex = 2
        '
        'lnkXauto
        '
        Me.lnkXauto.AutoSize = True
        Me.lnkXauto.Location = New System.Drawing.Point(140, 24)
        Me.lnkXauto.Name = "lnkXauto"
        Me.lnkXauto.Size = New System.Drawing.Size(150, 15)
        Me.lnkXauto.TabIndex = 3
        Me.lnkXauto.TabStop = True
        Me.lnkXauto.Text = "軸名称とスパン長の一括作成"
        '
        'lblXname
        '
        Me.lblXname.AutoSize = True
        Me.lblXname.Location = New System.Drawing.Point(12, 56)
        Me.lblXname.Name = "lblXname"
        Me.lblXname.Size = New System.Drawing.Size(43, 15)
        Me.lblXname.TabIndex = 0
        Me.lblXname.Text = "軸名称"
        '
        'txtXname0
        '
        Me.txtXname0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname0.Location = New System.Drawing.Point(72, 52)
        Me.txtXname0.Name = "txtXname0"
        Me.txtXname0.Size = New System.Drawing.Size(52, 23)
        Me.txtXname0.TabIndex = 4
        '
        'txtXname1
        '
        Me.txtXname1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname1.Location = New System.Drawing.Point(128, 52)
        Me.txtXname1.Name = "txtXname1"
        Me.txtXname1.Size = New System.Drawing.Size(52, 23)
        Me.txtXname1.TabIndex = 5
        '
        'txtXname2
        '
        Me.txtXname2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname2.Location = New System.Drawing.Point(184, 52)
        Me.txtXname2.Name = "txtXname2"
        Me.txtXname2.Size = New System.Drawing.Size(52, 23)
        Me.txtXname2.TabIndex = 6
        '
        'txtXname3
        '
        Me.txtXname3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname3.Location = New System.Drawing.Point(240, 52)
        Me.txtXname3.Name = "txtXname3"
        Me.txtXname3.Size = New System.Drawing.Size(52, 23)
        Me.txtXname3.TabIndex = 7
        '
        'txtXname4
        '
        Me.txtXname4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname4.Location = New System.Drawing.Point(296, 52)
        Me.txtXname4.Name = "txtXname4"
        Me.txtXname4.Size = New System.Drawing.Size(52, 23)
        Me.txtXname4.TabIndex = 8
        '
        'txtXname5
        '
        Me.txtXname5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname5.Location = New System.Drawing.Point(352, 52)
        Me.txtXname5.Name = "txtXname5"
        Me.txtXname5.Size = New System.Drawing.Size(52, 23)
        Me.txtXname5.TabIndex = 9
        '
        'txtXname6
        '
        Me.txtXname6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname6.Location = New System.Drawing.Point(408, 52)
        Me.txtXname6.Name = "txtXname6"
        Me.txtXname6.Size = New System.Drawing.Size(52, 23)
        Me.txtXname6.TabIndex = 10
        '
        'txtXname7
        '
        Me.txtXname7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname7.Location = New System.Drawing.Point(464, 52)
        Me.txtXname7.Name = "txtXname7"
        Me.txtXname7.Size = New System.Drawing.Size(52, 23)
        Me.txtXname7.TabIndex = 11
        '
        'txtXname8
        '
        Me.txtXname8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname8.Location = New System.Drawing.Point(520, 52)
        Me.txtXname8.Name = "txtXname8"
        Me.txtXname8.Size = New System.Drawing.Size(52, 23)
        Me.txtXname8.TabIndex = 12
        '
        'txtXname9
        '
        Me.txtXname9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname9.Location = New System.Drawing.Point(576, 52)
        Me.txtXname9.Name = "txtXname9"
        Me.txtXname9.Size = New System.Drawing.Size(52, 23)
        Me.txtXname9.TabIndex = 13
        '
        'txtXname10
        '
        Me.txtXname10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXname10.Location = New System.Drawing.Point(632, 52)
        Me.txtXname10.Name = "txtXname10"
        Me.txtXname10.Size = New System.Drawing.Size(52, 23)
        Me.txtXname10.TabIndex = 14
        '
        'lblXlen
        '
        Me.lblXlen.AutoSize = True
        Me.lblXlen.Location = New System.Drawing.Point(12, 84)
        Me.lblXlen.Name = "lblXlen"
        Me.lblXlen.Size = New System.Drawing.Size(50, 15)
        Me.lblXlen.TabIndex = 0
        Me.lblXlen.Text = "スパン長"
        '
        'txtXlen0
        '
        Me.txtXlen0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen0.Location = New System.Drawing.Point(100, 80)
        Me.txtXlen0.Name = "txtXlen0"
        Me.txtXlen0.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen0.TabIndex = 15
        Me.txtXlen0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXlen1
        '
        Me.txtXlen1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen1.Location = New System.Drawing.Point(156, 80)
        Me.txtXlen1.Name = "txtXlen1"
        Me.txtXlen1.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen1.TabIndex = 16
        Me.txtXlen1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXlen2
        '
        Me.txtXlen2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen2.Location = New System.Drawing.Point(212, 80)
        Me.txtXlen2.Name = "txtXlen2"
        Me.txtXlen2.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen2.TabIndex = 17
        Me.txtXlen2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXlen3
        '
        Me.txtXlen3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen3.Location = New System.Drawing.Point(268, 80)
        Me.txtXlen3.Name = "txtXlen3"
        Me.txtXlen3.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen3.TabIndex = 18
        Me.txtXlen3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXlen4
        '
        Me.txtXlen4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen4.Location = New System.Drawing.Point(324, 80)
        Me.txtXlen4.Name = "txtXlen4"
        Me.txtXlen4.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen4.TabIndex = 19
        Me.txtXlen4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXlen5
        '
        Me.txtXlen5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen5.Location = New System.Drawing.Point(380, 80)
        Me.txtXlen5.Name = "txtXlen5"
        Me.txtXlen5.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen5.TabIndex = 20
        Me.txtXlen5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXlen6
        '
        Me.txtXlen6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen6.Location = New System.Drawing.Point(436, 80)
        Me.txtXlen6.Name = "txtXlen6"
        Me.txtXlen6.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen6.TabIndex = 21
        Me.txtXlen6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXlen7
        '
        Me.txtXlen7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen7.Location = New System.Drawing.Point(492, 80)
        Me.txtXlen7.Name = "txtXlen7"
        Me.txtXlen7.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen7.TabIndex = 22
        Me.txtXlen7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXlen8
        '
        Me.txtXlen8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen8.Location = New System.Drawing.Point(548, 80)
        Me.txtXlen8.Name = "txtXlen8"
        Me.txtXlen8.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen8.TabIndex = 23
        Me.txtXlen8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXlen9
        '
        Me.txtXlen9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtXlen9.Location = New System.Drawing.Point(604, 80)
        Me.txtXlen9.Name = "txtXlen9"
        Me.txtXlen9.Size = New System.Drawing.Size(52, 23)
        Me.txtXlen9.TabIndex = 24
        Me.txtXlen9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblXmm
        '
        Me.lblXmm.AutoSize = True
        Me.lblXmm.ForeColor = System.Drawing.Color.Gray
        Me.lblXmm.Location = New System.Drawing.Point(660, 84)
        Me.lblXmm.Name = "lblXmm"
        Me.lblXmm.Size = New System.Drawing.Size(27, 15)
        Me.lblXmm.TabIndex = 0
        Me.lblXmm.Text = "mm"
        '
        'grpY
        '
        Me.grpY.Controls.Add(Me.lblYnum)
        Me.grpY.Controls.Add(Me.cboYnum)
        Me.grpY.Controls.Add(Me.lnkYauto)
        Me.grpY.Controls.Add(Me.lblYname)
        Me.grpY.Controls.Add(Me.txtYname0)
        Me.grpY.Controls.Add(Me.txtYname1)
        Me.grpY.Controls.Add(Me.txtYname2)
        Me.grpY.Controls.Add(Me.txtYname3)
        Me.grpY.Controls.Add(Me.txtYname4)
        Me.grpY.Controls.Add(Me.txtYname5)
        Me.grpY.Controls.Add(Me.txtYname6)
        Me.grpY.Controls.Add(Me.txtYname7)
        Me.grpY.Controls.Add(Me.txtYname8)
        Me.grpY.Controls.Add(Me.txtYname9)
        Me.grpY.Controls.Add(Me.txtYname10)
        Me.grpY.Controls.Add(Me.lblYlen)
        Me.grpY.Controls.Add(Me.txtYlen0)
        Me.grpY.Controls.Add(Me.txtYlen1)
        Me.grpY.Controls.Add(Me.txtYlen2)
        Me.grpY.Controls.Add(Me.txtYlen3)
        Me.grpY.Controls.Add(Me.txtYlen4)
        Me.grpY.Controls.Add(Me.txtYlen5)
        Me.grpY.Controls.Add(Me.txtYlen6)
        Me.grpY.Controls.Add(Me.txtYlen7)
        Me.grpY.Controls.Add(Me.txtYlen8)
        Me.grpY.Controls.Add(Me.txtYlen9)
        Me.grpY.Controls.Add(Me.lblYmm)
        Me.grpY.Location = New System.Drawing.Point(12, 128)
        Me.grpY.Name = "grpY"
        Me.grpY.Size = New System.Drawing.Size(700, 112)
        Me.grpY.TabIndex = 25
        Me.grpY.TabStop = False
        Me.grpY.Text = "Y方向"
        '
        'lblYnum
        '
        Me.lblYnum.AutoSize = True
        Me.lblYnum.Location = New System.Drawing.Point(12, 24)
        Me.lblYnum.Name = "lblYnum"
        Me.lblYnum.Size = New System.Drawing.Size(31, 15)
        Me.lblYnum.TabIndex = 0
        Me.lblYnum.Text = "軸数"
        '
        'cboYnum
        '
        Me.cboYnum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYnum.FormattingEnabled = True
        Me.cboYnum.Location = New System.Drawing.Point(72, 20)
        Me.cboYnum.Name = "cboYnum"
        Me.cboYnum.Size = New System.Drawing.Size(52, 23)
        Me.cboYnum.TabIndex = 26
        '
        'lnkYauto
        '
        Me.lnkYauto.AutoSize = True
        Me.lnkYauto.Location = New System.Drawing.Point(140, 24)
        Me.lnkYauto.Name = "lnkYauto"
        Me.lnkYauto.Size = New System.Drawing.Size(150, 15)
        Me.lnkYauto.TabIndex = 27
        Me.lnkYauto.TabStop = True
        Me.lnkYauto.Text = "軸名称とスパン長の一括作成"
        '
        'lblYname
        '
        Me.lblYname.AutoSize = True
        Me.lblYname.Location = New System.Drawing.Point(12, 56)
        Me.lblYname.Name = "lblYname"
        Me.lblYname.Size = New System.Drawing.Size(43, 15)
        Me.lblYname.TabIndex = 0
        Me.lblYname.Text = "軸名称"
        '
        'txtYname0
        '
        Me.txtYname0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname0.Location = New System.Drawing.Point(72, 52)
        Me.txtYname0.Name = "txtYname0"
        Me.txtYname0.Size = New System.Drawing.Size(52, 23)
        Me.txtYname0.TabIndex = 28
        '
        'txtYname1
        '
        Me.txtYname1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname1.Location = New System.Drawing.Point(128, 52)
        Me.txtYname1.Name = "txtYname1"
        Me.txtYname1.Size = New System.Drawing.Size(52, 23)
        Me.txtYname1.TabIndex = 29
        '
        'txtYname2
        '
        Me.txtYname2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname2.Location = New System.Drawing.Point(184, 52)
        Me.txtYname2.Name = "txtYname2"
        Me.txtYname2.Size = New System.Drawing.Size(52, 23)
        Me.txtYname2.TabIndex = 30
        '
        'txtYname3
        '
        Me.txtYname3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname3.Location = New System.Drawing.Point(240, 52)
        Me.txtYname3.Name = "txtYname3"
        Me.txtYname3.Size = New System.Drawing.Size(52, 23)
        Me.txtYname3.TabIndex = 31
        '
        'txtYname4
        '
        Me.txtYname4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname4.Location = New System.Drawing.Point(296, 52)
        Me.txtYname4.Name = "txtYname4"
        Me.txtYname4.Size = New System.Drawing.Size(52, 23)
        Me.txtYname4.TabIndex = 32
        '
        'txtYname5
        '
        Me.txtYname5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname5.Location = New System.Drawing.Point(352, 52)
        Me.txtYname5.Name = "txtYname5"
        Me.txtYname5.Size = New System.Drawing.Size(52, 23)
        Me.txtYname5.TabIndex = 33
        '
        'txtYname6
        '
        Me.txtYname6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname6.Location = New System.Drawing.Point(408, 52)
        Me.txtYname6.Name = "txtYname6"
        Me.txtYname6.Size = New System.Drawing.Size(52, 23)
        Me.txtYname6.TabIndex = 34
        '
        'txtYname7
        '
        Me.txtYname7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname7.Location = New System.Drawing.Point(464, 52)
        Me.txtYname7.Name = "txtYname7"
        Me.txtYname7.Size = New System.Drawing.Size(52, 23)
        Me.txtYname7.TabIndex = 35
        '
        'txtYname8
        '
        Me.txtYname8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname8.Location = New System.Drawing.Point(520, 52)
        Me.txtYname8.Name = "txtYname8"
        Me.txtYname8.Size = New System.Drawing.Size(52, 23)
        Me.txtYname8.TabIndex = 36
        '
        'txtYname9
        '
        Me.txtYname9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname9.Location = New System.Drawing.Point(576, 52)
        Me.txtYname9.Name = "txtYname9"
        Me.txtYname9.Size = New System.Drawing.Size(52, 23)
        Me.txtYname9.TabIndex = 37
        '
        'txtYname10
        '
        Me.txtYname10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYname10.Location = New System.Drawing.Point(632, 52)
        Me.txtYname10.Name = "txtYname10"
        Me.txtYname10.Size = New System.Drawing.Size(52, 23)
        Me.txtYname10.TabIndex = 38
        '
        'lblYlen
        '
        Me.lblYlen.AutoSize = True
        Me.lblYlen.Location = New System.Drawing.Point(12, 84)
        Me.lblYlen.Name = "lblYlen"
        Me.lblYlen.Size = New System.Drawing.Size(50, 15)
        Me.lblYlen.TabIndex = 0
        Me.lblYlen.Text = "スパン長"
        '
        'txtYlen0
        '
        Me.txtYlen0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen0.Location = New System.Drawing.Point(100, 80)
        Me.txtYlen0.Name = "txtYlen0"
        Me.txtYlen0.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen0.TabIndex = 39
        Me.txtYlen0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYlen1
        '
        Me.txtYlen1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen1.Location = New System.Drawing.Point(156, 80)
        Me.txtYlen1.Name = "txtYlen1"
        Me.txtYlen1.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen1.TabIndex = 40
        Me.txtYlen1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYlen2
        '
        Me.txtYlen2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen2.Location = New System.Drawing.Point(212, 80)
        Me.txtYlen2.Name = "txtYlen2"
        Me.txtYlen2.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen2.TabIndex = 41
        Me.txtYlen2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYlen3
        '
        Me.txtYlen3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen3.Location = New System.Drawing.Point(268, 80)
        Me.txtYlen3.Name = "txtYlen3"
        Me.txtYlen3.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen3.TabIndex = 42
        Me.txtYlen3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYlen4
        '
        Me.txtYlen4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen4.Location = New System.Drawing.Point(324, 80)
        Me.txtYlen4.Name = "txtYlen4"
        Me.txtYlen4.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen4.TabIndex = 43
        Me.txtYlen4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYlen5
        '
        Me.txtYlen5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen5.Location = New System.Drawing.Point(380, 80)
        Me.txtYlen5.Name = "txtYlen5"
        Me.txtYlen5.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen5.TabIndex = 44
        Me.txtYlen5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYlen6
        '
        Me.txtYlen6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen6.Location = New System.Drawing.Point(436, 80)
        Me.txtYlen6.Name = "txtYlen6"
        Me.txtYlen6.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen6.TabIndex = 45
        Me.txtYlen6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYlen7
        '
        Me.txtYlen7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen7.Location = New System.Drawing.Point(492, 80)
        Me.txtYlen7.Name = "txtYlen7"
        Me.txtYlen7.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen7.TabIndex = 46
        Me.txtYlen7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYlen8
        '
        Me.txtYlen8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen8.Location = New System.Drawing.Point(548, 80)
        Me.txtYlen8.Name = "txtYlen8"
        Me.txtYlen8.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen8.TabIndex = 47
        Me.txtYlen8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYlen9
        '
        Me.txtYlen9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYlen9.Location = New System.Drawing.Point(604, 80)
        Me.txtYlen9.Name = "txtYlen9"
        Me.txtYlen9.Size = New System.Drawing.Size(52, 23)
        Me.txtYlen9.TabIndex = 48
        Me.txtYlen9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblYmm
        '
        Me.lblYmm.AutoSize = True
        Me.lblYmm.ForeColor = System.Drawing.Color.Gray
        Me.lblYmm.Location = New System.Drawing.Point(660, 84)
        Me.lblYmm.Name = "lblYmm"
        Me.lblYmm.Size = New System.Drawing.Size(27, 15)
        Me.lblYmm.TabIndex = 0
        Me.lblYmm.Text = "mm"
        '
        'grpZ
        '
        Me.grpZ.Controls.Add(Me.lblZnum)
        Me.grpZ.Controls.Add(Me.cboZnum)
        Me.grpZ.Controls.Add(Me.lnkZauto)
        Me.grpZ.Controls.Add(Me.lblZname)
        Me.grpZ.Controls.Add(Me.txtZname0)
        Me.grpZ.Controls.Add(Me.txtZname1)
        Me.grpZ.Controls.Add(Me.txtZname2)
        Me.grpZ.Controls.Add(Me.txtZname3)
        Me.grpZ.Controls.Add(Me.txtZname4)
        Me.grpZ.Controls.Add(Me.txtZname5)
        Me.grpZ.Controls.Add(Me.lblZlen)
        Me.grpZ.Controls.Add(Me.txtZlen0)
        Me.grpZ.Controls.Add(Me.txtZlen1)
        Me.grpZ.Controls.Add(Me.txtZlen2)
        Me.grpZ.Controls.Add(Me.txtZlen3)
        Me.grpZ.Controls.Add(Me.txtZlen4)
        Me.grpZ.Controls.Add(Me.lblZmm)
        Me.grpZ.Controls.Add(Me.lblZnote)
        Me.grpZ.Location = New System.Drawing.Point(12, 248)
        Me.grpZ.Name = "grpZ"
        Me.grpZ.Size = New System.Drawing.Size(700, 112)
        Me.grpZ.TabIndex = 49
        Me.grpZ.TabStop = False
        Me.grpZ.Text = "階"
        '
        'lblZnum
        '
        Me.lblZnum.AutoSize = True
        Me.lblZnum.Location = New System.Drawing.Point(12, 24)
        Me.lblZnum.Name = "lblZnum"
        Me.lblZnum.Size = New System.Drawing.Size(31, 15)
        Me.lblZnum.TabIndex = 0
        Me.lblZnum.Text = "階数"
        '
        'cboZnum
        '
        Me.cboZnum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZnum.FormattingEnabled = True
        Me.cboZnum.Location = New System.Drawing.Point(72, 20)
        Me.cboZnum.Name = "cboZnum"
        Me.cboZnum.Size = New System.Drawing.Size(52, 23)
        Me.cboZnum.TabIndex = 50
        '
        'lnkZauto
        '
        Me.lnkZauto.AutoSize = True
        Me.lnkZauto.Location = New System.Drawing.Point(140, 24)
        Me.lnkZauto.Name = "lnkZauto"
        Me.lnkZauto.Size = New System.Drawing.Size(150, 15)
        Me.lnkZauto.TabIndex = 51
        Me.lnkZauto.TabStop = True
        Me.lnkZauto.Text = "階名称と階高の一括作成"
        '
        'lblZname
        '
        Me.lblZname.AutoSize = True
        Me.lblZname.Location = New System.Drawing.Point(12, 56)
        Me.lblZname.Name = "lblZname"
        Me.lblZname.Size = New System.Drawing.Size(43, 15)
        Me.lblZname.TabIndex = 0
        Me.lblZname.Text = "階名称"
        '
        'txtZname0
        '
        Me.txtZname0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZname0.Location = New System.Drawing.Point(72, 52)
        Me.txtZname0.Name = "txtZname0"
        Me.txtZname0.Size = New System.Drawing.Size(52, 23)
        Me.txtZname0.TabIndex = 52
        '
        'txtZname1
        '
        Me.txtZname1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZname1.Location = New System.Drawing.Point(128, 52)
        Me.txtZname1.Name = "txtZname1"
        Me.txtZname1.Size = New System.Drawing.Size(52, 23)
        Me.txtZname1.TabIndex = 53
        '
        'txtZname2
        '
        Me.txtZname2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZname2.Location = New System.Drawing.Point(184, 52)
        Me.txtZname2.Name = "txtZname2"
        Me.txtZname2.Size = New System.Drawing.Size(52, 23)
        Me.txtZname2.TabIndex = 54
        '
        'txtZname3
        '
        Me.txtZname3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZname3.Location = New System.Drawing.Point(240, 52)
        Me.txtZname3.Name = "txtZname3"
        Me.txtZname3.Size = New System.Drawing.Size(52, 23)
        Me.txtZname3.TabIndex = 55
        '
        'txtZname4
        '
        Me.txtZname4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZname4.Location = New System.Drawing.Point(296, 52)
        Me.txtZname4.Name = "txtZname4"
        Me.txtZname4.Size = New System.Drawing.Size(52, 23)
        Me.txtZname4.TabIndex = 56
        '
        'txtZname5
        '
        Me.txtZname5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZname5.Location = New System.Drawing.Point(352, 52)
        Me.txtZname5.Name = "txtZname5"
        Me.txtZname5.Size = New System.Drawing.Size(52, 23)
        Me.txtZname5.TabIndex = 57
        '
        'lblZlen
        '
        Me.lblZlen.AutoSize = True
        Me.lblZlen.Location = New System.Drawing.Point(12, 84)
        Me.lblZlen.Name = "lblZlen"
        Me.lblZlen.Size = New System.Drawing.Size(50, 15)
        Me.lblZlen.TabIndex = 0
        Me.lblZlen.Text = "階高"
        '
        'txtZlen0
        '
        Me.txtZlen0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZlen0.Location = New System.Drawing.Point(100, 80)
        Me.txtZlen0.Name = "txtZlen0"
        Me.txtZlen0.Size = New System.Drawing.Size(52, 23)
        Me.txtZlen0.TabIndex = 58
        Me.txtZlen0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtZlen1
        '
        Me.txtZlen1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZlen1.Location = New System.Drawing.Point(156, 80)
        Me.txtZlen1.Name = "txtZlen1"
        Me.txtZlen1.Size = New System.Drawing.Size(52, 23)
        Me.txtZlen1.TabIndex = 59
        Me.txtZlen1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtZlen2
        '
        Me.txtZlen2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZlen2.Location = New System.Drawing.Point(212, 80)
        Me.txtZlen2.Name = "txtZlen2"
        Me.txtZlen2.Size = New System.Drawing.Size(52, 23)
        Me.txtZlen2.TabIndex = 60
        Me.txtZlen2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtZlen3
        '
        Me.txtZlen3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZlen3.Location = New System.Drawing.Point(268, 80)
        Me.txtZlen3.Name = "txtZlen3"
        Me.txtZlen3.Size = New System.Drawing.Size(52, 23)
        Me.txtZlen3.TabIndex = 61
        Me.txtZlen3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtZlen4
        '
        Me.txtZlen4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZlen4.Location = New System.Drawing.Point(324, 80)
        Me.txtZlen4.Name = "txtZlen4"
        Me.txtZlen4.Size = New System.Drawing.Size(52, 23)
        Me.txtZlen4.TabIndex = 62
        Me.txtZlen4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblZmm
        '
        Me.lblZmm.AutoSize = True
        Me.lblZmm.ForeColor = System.Drawing.Color.Gray
        Me.lblZmm.Location = New System.Drawing.Point(380, 84)
        Me.lblZmm.Name = "lblZmm"
        Me.lblZmm.Size = New System.Drawing.Size(27, 15)
        Me.lblZmm.TabIndex = 0
        Me.lblZmm.Text = "mm"
        '
        'lblZnote
        '
        Me.lblZnote.AutoSize = True
        Me.lblZnote.ForeColor = System.Drawing.Color.Gray
        Me.lblZnote.Location = New System.Drawing.Point(330, 24)
        Me.lblZnote.Name = "lblZnote"
        Me.lblZnote.Size = New System.Drawing.Size(150, 15)
        Me.lblZnote.TabIndex = 0
        Me.lblZnote.Text = "( 最上階の床 = 屋根 を含む )"
        '
        'lblSubTitle
        '
        Me.lblSubTitle.AutoSize = True
        Me.lblSubTitle.Location = New System.Drawing.Point(24, 376)
        Me.lblSubTitle.Name = "lblSubTitle"
        Me.lblSubTitle.Size = New System.Drawing.Size(43, 15)
        Me.lblSubTitle.TabIndex = 0
        Me.lblSubTitle.Text = "中間床"
        '
        'lblSub
        '
        Me.lblSub.AutoSize = True
        Me.lblSub.Location = New System.Drawing.Point(84, 376)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(27, 15)
        Me.lblSub.TabIndex = 0
        Me.lblSub.Text = "なし"
        '
        'lnkSub
        '
        Me.lnkSub.AutoSize = True
        Me.lnkSub.Location = New System.Drawing.Point(24, 400)
        Me.lnkSub.Name = "lnkSub"
        Me.lnkSub.Size = New System.Drawing.Size(72, 15)
        Me.lnkSub.TabIndex = 63
        Me.lnkSub.TabStop = True
        Me.lnkSub.Text = "中間床の設定"
        '
        'lnkSubDel
        '
        Me.lnkSubDel.AutoSize = True
        Me.lnkSubDel.Location = New System.Drawing.Point(120, 400)
        Me.lnkSubDel.Name = "lnkSubDel"
        Me.lnkSubDel.Size = New System.Drawing.Size(72, 15)
        Me.lnkSubDel.TabIndex = 64
        Me.lnkSubDel.TabStop = True
        Me.lnkSubDel.Text = "中間床の削除"
        '
        'chkPent
        '
        Me.chkPent.AutoSize = True
        Me.chkPent.Location = New System.Drawing.Point(24, 428)
        Me.chkPent.Name = "chkPent"
        Me.chkPent.Size = New System.Drawing.Size(130, 19)
        Me.chkPent.TabIndex = 65
        Me.chkPent.Text = "最上階を塔屋とする"
        Me.chkPent.UseVisualStyleBackColor = True
        '
        'lblFormat
        '
        Me.lblFormat.AutoSize = True
        Me.lblFormat.Location = New System.Drawing.Point(24, 460)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(103, 15)
        Me.lblFormat.TabIndex = 0
        Me.lblFormat.Text = "計算結果の数値表示"
        '
        'cboFormat
        '
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.FormattingEnabled = True
        Me.cboFormat.Location = New System.Drawing.Point(140, 456)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(120, 23)
        Me.cboFormat.TabIndex = 66
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(568, 456)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 67
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(644, 456)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 68
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmBldInfo
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 493)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.cboFormat)
        Me.Controls.Add(Me.lblFormat)
        Me.Controls.Add(Me.chkPent)
        Me.Controls.Add(Me.lnkSubDel)
        Me.Controls.Add(Me.lnkSub)
        Me.Controls.Add(Me.lblSub)
        Me.Controls.Add(Me.lblSubTitle)
        Me.Controls.Add(Me.grpZ)
        Me.Controls.Add(Me.grpY)
        Me.Controls.Add(Me.grpX)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBldInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "建物の基本情報"
        Me.grpX.ResumeLayout(False)
        Me.grpX.PerformLayout()
        Me.grpY.ResumeLayout(False)
        Me.grpY.PerformLayout()
        Me.grpZ.ResumeLayout(False)
        Me.grpZ.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpX As GroupBox
    Friend WithEvents lblXnum As Label
    Friend WithEvents cboXnum As ComboBox
    Friend WithEvents lnkXauto As LinkLabel
    Friend WithEvents lblXname As Label
    Friend WithEvents txtXname0 As TextBox
    Friend WithEvents txtXname1 As TextBox
    Friend WithEvents txtXname2 As TextBox
    Friend WithEvents txtXname3 As TextBox
    Friend WithEvents txtXname4 As TextBox
    Friend WithEvents txtXname5 As TextBox
    Friend WithEvents txtXname6 As TextBox
    Friend WithEvents txtXname7 As TextBox
    Friend WithEvents txtXname8 As TextBox
    Friend WithEvents txtXname9 As TextBox
    Friend WithEvents txtXname10 As TextBox
    Friend WithEvents lblXlen As Label
    Friend WithEvents txtXlen0 As TextBox
    Friend WithEvents txtXlen1 As TextBox
    Friend WithEvents txtXlen2 As TextBox
    Friend WithEvents txtXlen3 As TextBox
    Friend WithEvents txtXlen4 As TextBox
    Friend WithEvents txtXlen5 As TextBox
    Friend WithEvents txtXlen6 As TextBox
    Friend WithEvents txtXlen7 As TextBox
    Friend WithEvents txtXlen8 As TextBox
    Friend WithEvents txtXlen9 As TextBox
    Friend WithEvents lblXmm As Label
    Friend WithEvents grpY As GroupBox
    Friend WithEvents lblYnum As Label
    Friend WithEvents cboYnum As ComboBox
    Friend WithEvents lnkYauto As LinkLabel
    Friend WithEvents lblYname As Label
    Friend WithEvents txtYname0 As TextBox
    Friend WithEvents txtYname1 As TextBox
    Friend WithEvents txtYname2 As TextBox
    Friend WithEvents txtYname3 As TextBox
    Friend WithEvents txtYname4 As TextBox
    Friend WithEvents txtYname5 As TextBox
    Friend WithEvents txtYname6 As TextBox
    Friend WithEvents txtYname7 As TextBox
    Friend WithEvents txtYname8 As TextBox
    Friend WithEvents txtYname9 As TextBox
    Friend WithEvents txtYname10 As TextBox
    Friend WithEvents lblYlen As Label
    Friend WithEvents txtYlen0 As TextBox
    Friend WithEvents txtYlen1 As TextBox
    Friend WithEvents txtYlen2 As TextBox
    Friend WithEvents txtYlen3 As TextBox
    Friend WithEvents txtYlen4 As TextBox
    Friend WithEvents txtYlen5 As TextBox
    Friend WithEvents txtYlen6 As TextBox
    Friend WithEvents txtYlen7 As TextBox
    Friend WithEvents txtYlen8 As TextBox
    Friend WithEvents txtYlen9 As TextBox
    Friend WithEvents lblYmm As Label
    Friend WithEvents grpZ As GroupBox
    Friend WithEvents lblZnum As Label
    Friend WithEvents cboZnum As ComboBox
    Friend WithEvents lnkZauto As LinkLabel
    Friend WithEvents lblZname As Label
    Friend WithEvents txtZname0 As TextBox
    Friend WithEvents txtZname1 As TextBox
    Friend WithEvents txtZname2 As TextBox
    Friend WithEvents txtZname3 As TextBox
    Friend WithEvents txtZname4 As TextBox
    Friend WithEvents txtZname5 As TextBox
    Friend WithEvents lblZlen As Label
    Friend WithEvents txtZlen0 As TextBox
    Friend WithEvents txtZlen1 As TextBox
    Friend WithEvents txtZlen2 As TextBox
    Friend WithEvents txtZlen3 As TextBox
    Friend WithEvents txtZlen4 As TextBox
    Friend WithEvents lblZmm As Label
    Friend WithEvents lblZnote As Label
    Friend WithEvents lblSubTitle As Label
    Friend WithEvents lblSub As Label
    Friend WithEvents lnkSub As LinkLabel
    Friend WithEvents lnkSubDel As LinkLabel
    Friend WithEvents chkPent As CheckBox
    Friend WithEvents lblFormat As Label
    Friend WithEvents cboFormat As ComboBox
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
