<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditColumn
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
        Me.radKind0 = New System.Windows.Forms.RadioButton()
        Me.radKind1 = New System.Windows.Forms.RadioButton()
        Me.radKind2 = New System.Windows.Forms.RadioButton()
        Me.radKind3 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lnkSection = New System.Windows.Forms.LinkLabel()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboSteel = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.radBase0 = New System.Windows.Forms.RadioButton()
        Me.radBase1 = New System.Windows.Forms.RadioButton()
        Me.radBase2 = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSpringX = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSpringY = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFinish = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlBase.SuspendLayout()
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
        'radKind0
        '
        Me.radKind0.AutoSize = True
        Me.radKind0.Checked = True
        Me.radKind0.Location = New System.Drawing.Point(76, 84)
        Me.radKind0.Name = "radKind0"
        Me.radKind0.Size = New System.Drawing.Size(76, 19)
        Me.radKind0.TabIndex = 11
        Me.radKind0.TabStop = True
        Me.radKind0.Text = "H 強軸 X"
        Me.radKind0.UseVisualStyleBackColor = True
        '
        'radKind1
        '
        Me.radKind1.AutoSize = True
        Me.radKind1.Location = New System.Drawing.Point(160, 84)
        Me.radKind1.Name = "radKind1"
        Me.radKind1.Size = New System.Drawing.Size(76, 19)
        Me.radKind1.TabIndex = 12
        Me.radKind1.Text = "H 強軸 Y"
        Me.radKind1.UseVisualStyleBackColor = True
        '
        'radKind2
        '
        Me.radKind2.AutoSize = True
        Me.radKind2.Location = New System.Drawing.Point(244, 84)
        Me.radKind2.Name = "radKind2"
        Me.radKind2.Size = New System.Drawing.Size(73, 19)
        Me.radKind2.TabIndex = 13
        Me.radKind2.Text = "角形鋼管"
        Me.radKind2.UseVisualStyleBackColor = True
        '
        'radKind3
        '
        Me.radKind3.AutoSize = True
        Me.radKind3.Location = New System.Drawing.Point(328, 84)
        Me.radKind3.Name = "radKind3"
        Me.radKind3.Size = New System.Drawing.Size(73, 19)
        Me.radKind3.TabIndex = 14
        Me.radKind3.Text = "円形鋼管"
        Me.radKind3.UseVisualStyleBackColor = True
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
        Me.cboSteel.Items.AddRange(New Object() {"400N級", "490N級", "BCR295", "BCP235", "BCP325"})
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
        Me.Label7.Size = New System.Drawing.Size(31, 15)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "柱脚"
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.radBase0)
        Me.pnlBase.Controls.Add(Me.radBase1)
        Me.pnlBase.Controls.Add(Me.radBase2)
        Me.pnlBase.Location = New System.Drawing.Point(72, 166)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(200, 26)
        Me.pnlBase.TabIndex = 21
        '
        'radBase0
        '
        Me.radBase0.AutoSize = True
        Me.radBase0.Checked = True
        Me.radBase0.Location = New System.Drawing.Point(4, 3)
        Me.radBase0.Name = "radBase0"
        Me.radBase0.Size = New System.Drawing.Size(49, 19)
        Me.radBase0.TabIndex = 22
        Me.radBase0.TabStop = True
        Me.radBase0.Text = "固定"
        Me.radBase0.UseVisualStyleBackColor = True
        '
        'radBase1
        '
        Me.radBase1.AutoSize = True
        Me.radBase1.Location = New System.Drawing.Point(64, 3)
        Me.radBase1.Name = "radBase1"
        Me.radBase1.Size = New System.Drawing.Size(49, 19)
        Me.radBase1.TabIndex = 23
        Me.radBase1.Text = "ピン"
        Me.radBase1.UseVisualStyleBackColor = True
        '
        'radBase2
        '
        Me.radBase2.AutoSize = True
        Me.radBase2.Location = New System.Drawing.Point(124, 3)
        Me.radBase2.Name = "radBase2"
        Me.radBase2.Size = New System.Drawing.Size(49, 19)
        Me.radBase2.TabIndex = 24
        Me.radBase2.Text = "バネ"
        Me.radBase2.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(28, 202)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 15)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "回転バネ 強軸"
        '
        'txtSpringX
        '
        Me.txtSpringX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSpringX.Location = New System.Drawing.Point(124, 198)
        Me.txtSpringX.Name = "txtSpringX"
        Me.txtSpringX.Size = New System.Drawing.Size(70, 23)
        Me.txtSpringX.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(204, 202)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 15)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "弱軸"
        '
        'txtSpringY
        '
        Me.txtSpringY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSpringY.Location = New System.Drawing.Point(244, 198)
        Me.txtSpringY.Name = "txtSpringY"
        Me.txtSpringY.Size = New System.Drawing.Size(70, 23)
        Me.txtSpringY.TabIndex = 28
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(320, 202)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 15)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "x 1E6 N･m/rad"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 234)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 15)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "仕上材の重量"
        '
        'txtFinish
        '
        Me.txtFinish.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFinish.Location = New System.Drawing.Point(124, 230)
        Me.txtFinish.Name = "txtFinish"
        Me.txtFinish.Size = New System.Drawing.Size(70, 23)
        Me.txtFinish.TabIndex = 31
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(200, 234)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 15)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "kN/m2"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(280, 266)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 33
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(356, 266)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEditColumn
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(435, 300)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtFinish)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtSpringY)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtSpringX)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.pnlBase)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboSteel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.lnkSection)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.radKind3)
        Me.Controls.Add(Me.radKind2)
        Me.Controls.Add(Me.radKind1)
        Me.Controls.Add(Me.radKind0)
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
        Me.Name = "frmEditColumn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "柱リスト"
        Me.pnlBase.ResumeLayout(False)
        Me.pnlBase.PerformLayout()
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
    Friend WithEvents radKind0 As RadioButton
    Friend WithEvents radKind1 As RadioButton
    Friend WithEvents radKind2 As RadioButton
    Friend WithEvents radKind3 As RadioButton
    Friend WithEvents Label6 As Label
    Friend WithEvents lnkSection As LinkLabel
    Friend WithEvents lblSection As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents cboSteel As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents pnlBase As Panel
    Friend WithEvents radBase0 As RadioButton
    Friend WithEvents radBase1 As RadioButton
    Friend WithEvents radBase2 As RadioButton
    Friend WithEvents Label8 As Label
    Friend WithEvents txtSpringX As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtSpringY As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtFinish As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
