<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditSlabSet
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
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.radRc0 = New System.Windows.Forms.RadioButton()
        Me.radRc1 = New System.Windows.Forms.RadioButton()
        Me.grpSub1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboSub1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNum1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDist1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDist2 = New System.Windows.Forms.TextBox()
        Me.grpSub2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboOpt = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNum2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboSub2 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDist3 = New System.Windows.Forms.TextBox()
        Me.grpSlab = New System.Windows.Forms.GroupBox()
        Me.cboSlab0 = New System.Windows.Forms.ComboBox()
        Me.cboSlab1 = New System.Windows.Forms.ComboBox()
        Me.cboSlab2 = New System.Windows.Forms.ComboBox()
        Me.cboSlab3 = New System.Windows.Forms.ComboBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpSub1.SuspendLayout()
        Me.grpSub2.SuspendLayout()
        Me.grpSlab.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "名称の一覧"
        '
        'cboName
        '
        Me.cboName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName.FormattingEnabled = True
        Me.cboName.Location = New System.Drawing.Point(96, 12)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(124, 23)
        Me.cboName.TabIndex = 1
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
        Me.lnkBefore.TabIndex = 2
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
        Me.lnkNext.TabIndex = 3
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
        Me.lnkAdd.TabIndex = 4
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
        Me.lnkDelete.Location = New System.Drawing.Point(368, 12)
        Me.lnkDelete.Name = "lnkDelete"
        Me.lnkDelete.Size = New System.Drawing.Size(56, 20)
        Me.lnkDelete.TabIndex = 5
        Me.lnkDelete.TabStop = True
        Me.lnkDelete.Text = "削除"
        Me.lnkDelete.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "名称 ( 必須 )"
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(96, 48)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(124, 23)
        Me.txtName.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(300, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "登録データ数 :"
        '
        'lblDataNum
        '
        Me.lblDataNum.AutoSize = True
        Me.lblDataNum.Location = New System.Drawing.Point(380, 52)
        Me.lblDataNum.Name = "lblDataNum"
        Me.lblDataNum.Size = New System.Drawing.Size(18, 15)
        Me.lblDataNum.TabIndex = 9
        Me.lblDataNum.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 15)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "メモ"
        '
        'txtMemo
        '
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemo.Location = New System.Drawing.Point(96, 80)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(328, 23)
        Me.txtMemo.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 15)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "床組形式"
        '
        'cboType
        '
        Me.cboType.Items.AddRange(New Object() {"小梁なし", "X方向 等間隔", "Y方向 等間隔", "X方向 1本 ( 下辺から )", "Y方向 1本 ( 左辺から )", "X方向 2本 ( Z型 大梁受け )", "Y方向 2本 ( Z型 小梁受け )", "片持床"})
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(96, 112)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(200, 23)
        Me.cboType.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 15)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "小梁の種別"
        '
        'radRc0
        '
        Me.radRc0.AutoSize = True
        Me.radRc0.Checked = True
        Me.radRc0.Location = New System.Drawing.Point(96, 146)
        Me.radRc0.Name = "radRc0"
        Me.radRc0.Size = New System.Drawing.Size(49, 19)
        Me.radRc0.TabIndex = 15
        Me.radRc0.TabStop = True
        Me.radRc0.Text = "鉄骨"
        Me.radRc0.UseVisualStyleBackColor = True
        '
        'radRc1
        '
        Me.radRc1.AutoSize = True
        Me.radRc1.Location = New System.Drawing.Point(152, 146)
        Me.radRc1.Name = "radRc1"
        Me.radRc1.Size = New System.Drawing.Size(42, 19)
        Me.radRc1.TabIndex = 16
        Me.radRc1.Text = "RC"
        Me.radRc1.UseVisualStyleBackColor = True
        '
        'grpSub1
        '
        Me.grpSub1.Controls.Add(Me.Label8)
        Me.grpSub1.Controls.Add(Me.cboSub1)
        Me.grpSub1.Controls.Add(Me.Label9)
        Me.grpSub1.Controls.Add(Me.txtNum1)
        Me.grpSub1.Controls.Add(Me.Label10)
        Me.grpSub1.Controls.Add(Me.txtDist1)
        Me.grpSub1.Controls.Add(Me.Label15)
        Me.grpSub1.Controls.Add(Me.txtDist2)
        Me.grpSub1.Location = New System.Drawing.Point(8, 176)
        Me.grpSub1.Name = "grpSub1"
        Me.grpSub1.Size = New System.Drawing.Size(424, 84)
        Me.grpSub1.TabIndex = 17
        Me.grpSub1.TabStop = False
        Me.grpSub1.Text = "1次小梁"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 15)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "名称"
        '
        'cboSub1
        '
        Me.cboSub1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSub1.FormattingEnabled = True
        Me.cboSub1.Location = New System.Drawing.Point(88, 20)
        Me.cboSub1.Name = "cboSub1"
        Me.cboSub1.Size = New System.Drawing.Size(124, 23)
        Me.cboSub1.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(228, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 15)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "本数"
        '
        'txtNum1
        '
        Me.txtNum1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNum1.Location = New System.Drawing.Point(268, 20)
        Me.txtNum1.Name = "txtNum1"
        Me.txtNum1.Size = New System.Drawing.Size(60, 23)
        Me.txtNum1.TabIndex = 21
        Me.txtNum1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 15)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "距離 (mm)"
        '
        'txtDist1
        '
        Me.txtDist1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDist1.Location = New System.Drawing.Point(88, 52)
        Me.txtDist1.Name = "txtDist1"
        Me.txtDist1.Size = New System.Drawing.Size(80, 23)
        Me.txtDist1.TabIndex = 23
        Me.txtDist1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(172, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(18, 15)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "+"
        '
        'txtDist2
        '
        Me.txtDist2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDist2.Location = New System.Drawing.Point(188, 52)
        Me.txtDist2.Name = "txtDist2"
        Me.txtDist2.Size = New System.Drawing.Size(80, 23)
        Me.txtDist2.TabIndex = 25
        Me.txtDist2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpSub2
        '
        Me.grpSub2.Controls.Add(Me.Label11)
        Me.grpSub2.Controls.Add(Me.cboOpt)
        Me.grpSub2.Controls.Add(Me.Label12)
        Me.grpSub2.Controls.Add(Me.txtNum2)
        Me.grpSub2.Controls.Add(Me.Label13)
        Me.grpSub2.Controls.Add(Me.cboSub2)
        Me.grpSub2.Controls.Add(Me.Label14)
        Me.grpSub2.Controls.Add(Me.txtDist3)
        Me.grpSub2.Location = New System.Drawing.Point(8, 266)
        Me.grpSub2.Name = "grpSub2"
        Me.grpSub2.Size = New System.Drawing.Size(424, 84)
        Me.grpSub2.TabIndex = 26
        Me.grpSub2.TabStop = False
        Me.grpSub2.Text = "2次小梁"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 15)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "配置"
        '
        'cboOpt
        '
        Me.cboOpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOpt.FormattingEnabled = True
        Me.cboOpt.Location = New System.Drawing.Point(88, 20)
        Me.cboOpt.Name = "cboOpt"
        Me.cboOpt.Size = New System.Drawing.Size(124, 23)
        Me.cboOpt.TabIndex = 28
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(228, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 15)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "本数"
        '
        'txtNum2
        '
        Me.txtNum2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNum2.Location = New System.Drawing.Point(268, 20)
        Me.txtNum2.Name = "txtNum2"
        Me.txtNum2.Size = New System.Drawing.Size(60, 23)
        Me.txtNum2.TabIndex = 30
        Me.txtNum2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 15)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "名称"
        '
        'cboSub2
        '
        Me.cboSub2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSub2.FormattingEnabled = True
        Me.cboSub2.Location = New System.Drawing.Point(88, 52)
        Me.cboSub2.Name = "cboSub2"
        Me.cboSub2.Size = New System.Drawing.Size(124, 23)
        Me.cboSub2.TabIndex = 32
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(228, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(102, 15)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "距離 (mm)"
        '
        'txtDist3
        '
        Me.txtDist3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDist3.Location = New System.Drawing.Point(300, 52)
        Me.txtDist3.Name = "txtDist3"
        Me.txtDist3.Size = New System.Drawing.Size(80, 23)
        Me.txtDist3.TabIndex = 34
        Me.txtDist3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpSlab
        '
        Me.grpSlab.Controls.Add(Me.cboSlab0)
        Me.grpSlab.Controls.Add(Me.cboSlab1)
        Me.grpSlab.Controls.Add(Me.cboSlab2)
        Me.grpSlab.Controls.Add(Me.cboSlab3)
        Me.grpSlab.Location = New System.Drawing.Point(8, 356)
        Me.grpSlab.Name = "grpSlab"
        Me.grpSlab.Size = New System.Drawing.Size(424, 56)
        Me.grpSlab.TabIndex = 35
        Me.grpSlab.TabStop = False
        Me.grpSlab.Text = "スラブ"
        '
        'cboSlab0
        '
        Me.cboSlab0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlab0.FormattingEnabled = True
        Me.cboSlab0.Location = New System.Drawing.Point(12, 22)
        Me.cboSlab0.Name = "cboSlab0"
        Me.cboSlab0.Size = New System.Drawing.Size(96, 23)
        Me.cboSlab0.TabIndex = 36
        '
        'cboSlab1
        '
        Me.cboSlab1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlab1.FormattingEnabled = True
        Me.cboSlab1.Location = New System.Drawing.Point(114, 22)
        Me.cboSlab1.Name = "cboSlab1"
        Me.cboSlab1.Size = New System.Drawing.Size(96, 23)
        Me.cboSlab1.TabIndex = 37
        '
        'cboSlab2
        '
        Me.cboSlab2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlab2.FormattingEnabled = True
        Me.cboSlab2.Location = New System.Drawing.Point(216, 22)
        Me.cboSlab2.Name = "cboSlab2"
        Me.cboSlab2.Size = New System.Drawing.Size(96, 23)
        Me.cboSlab2.TabIndex = 38
        '
        'cboSlab3
        '
        Me.cboSlab3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlab3.FormattingEnabled = True
        Me.cboSlab3.Location = New System.Drawing.Point(318, 22)
        Me.cboSlab3.Name = "cboSlab3"
        Me.cboSlab3.Size = New System.Drawing.Size(96, 23)
        Me.cboSlab3.TabIndex = 39
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(288, 424)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 40
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(364, 424)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 41
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEditSlabSet
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(440, 458)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grpSlab)
        Me.Controls.Add(Me.grpSub2)
        Me.Controls.Add(Me.grpSub1)
        Me.Controls.Add(Me.radRc1)
        Me.Controls.Add(Me.radRc0)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblDataNum)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lnkDelete)
        Me.Controls.Add(Me.lnkAdd)
        Me.Controls.Add(Me.lnkNext)
        Me.Controls.Add(Me.lnkBefore)
        Me.Controls.Add(Me.cboName)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditSlabSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "床組リスト"
        Me.grpSub1.ResumeLayout(False)
        Me.grpSub1.PerformLayout()
        Me.grpSub2.ResumeLayout(False)
        Me.grpSub2.PerformLayout()
        Me.grpSlab.ResumeLayout(False)
        Me.grpSlab.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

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
    Friend WithEvents txtMemo As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cboType As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents radRc0 As RadioButton
    Friend WithEvents radRc1 As RadioButton
    Friend WithEvents grpSub1 As GroupBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cboSub1 As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtNum1 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtDist1 As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtDist2 As TextBox
    Friend WithEvents grpSub2 As GroupBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cboOpt As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtNum2 As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents cboSub2 As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtDist3 As TextBox
    Friend WithEvents grpSlab As GroupBox
    Friend WithEvents cboSlab0 As ComboBox
    Friend WithEvents cboSlab1 As ComboBox
    Friend WithEvents cboSlab2 As ComboBox
    Friend WithEvents cboSlab3 As ComboBox
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
