<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditWall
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
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.chkFinish = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWeight = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlSupport = New System.Windows.Forms.Panel()
        Me.radSup0 = New System.Windows.Forms.RadioButton()
        Me.radSup1 = New System.Windows.Forms.RadioButton()
        Me.radSup2 = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNumV = New System.Windows.Forms.TextBox()
        Me.cboColumn = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtNumH = New System.Windows.Forms.TextBox()
        Me.cboSubBeam = New System.Windows.Forms.ComboBox()
        Me.chkBrace = New System.Windows.Forms.CheckBox()
        Me.pnlShape = New System.Windows.Forms.Panel()
        Me.radShape0 = New System.Windows.Forms.RadioButton()
        Me.radShape1 = New System.Windows.Forms.RadioButton()
        Me.radShape2 = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboBrace = New System.Windows.Forms.ComboBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlSupport.SuspendLayout()
        Me.pnlShape.SuspendLayout()
        Me.SuspendLayout()
        '
        'lnkDelete
        '
        Me.lnkDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkDelete.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkDelete.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkDelete.Location = New System.Drawing.Point(368, 12)
        Me.lnkDelete.Name = "lnkDelete"
        Me.lnkDelete.Size = New System.Drawing.Size(56, 20)
        Me.lnkDelete.TabIndex = 22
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
        Me.lnkAdd.TabIndex = 21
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
        Me.lblDataNum.TabIndex = 25
        Me.lblDataNum.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(300, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 15)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "登録データ数 :"
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(96, 48)
        Me.txtName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(124, 23)
        Me.txtName.TabIndex = 0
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
        Me.lnkNext.TabIndex = 20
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
        Me.lnkBefore.TabIndex = 19
        '
        'cboName
        '
        Me.cboName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName.FormattingEnabled = True
        Me.cboName.Location = New System.Drawing.Point(96, 12)
        Me.cboName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(124, 23)
        Me.cboName.TabIndex = 18
        Me.cboName.Tag = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 15)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "名称 ( 必須 )"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 15)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "名称の一覧"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 15)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "メモ"
        '
        'txtMemo
        '
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemo.Location = New System.Drawing.Point(96, 82)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(328, 23)
        Me.txtMemo.TabIndex = 1
        '
        'chkFinish
        '
        Me.chkFinish.AutoSize = True
        Me.chkFinish.Location = New System.Drawing.Point(12, 114)
        Me.chkFinish.Name = "chkFinish"
        Me.chkFinish.Size = New System.Drawing.Size(79, 19)
        Me.chkFinish.TabIndex = 2
        Me.chkFinish.Text = "仕上材あり"
        Me.chkFinish.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(130, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 15)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "重量"
        '
        'txtWeight
        '
        Me.txtWeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeight.Location = New System.Drawing.Point(166, 112)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(56, 23)
        Me.txtWeight.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(226, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 15)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "kN/m2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 146)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 15)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "壁の支持材"
        '
        'pnlSupport
        '
        Me.pnlSupport.Controls.Add(Me.radSup0)
        Me.pnlSupport.Controls.Add(Me.radSup1)
        Me.pnlSupport.Controls.Add(Me.radSup2)
        Me.pnlSupport.Location = New System.Drawing.Point(90, 140)
        Me.pnlSupport.Name = "pnlSupport"
        Me.pnlSupport.Size = New System.Drawing.Size(334, 26)
        Me.pnlSupport.TabIndex = 4
        '
        'radSup0
        '
        Me.radSup0.AutoSize = True
        Me.radSup0.Checked = True
        Me.radSup0.Location = New System.Drawing.Point(6, 4)
        Me.radSup0.Name = "radSup0"
        Me.radSup0.Size = New System.Drawing.Size(43, 19)
        Me.radSup0.TabIndex = 5
        Me.radSup0.TabStop = True
        Me.radSup0.Text = "なし"
        Me.radSup0.UseVisualStyleBackColor = True
        '
        'radSup1
        '
        Me.radSup1.AutoSize = True
        Me.radSup1.Location = New System.Drawing.Point(60, 4)
        Me.radSup1.Name = "radSup1"
        Me.radSup1.Size = New System.Drawing.Size(138, 19)
        Me.radSup1.TabIndex = 6
        Me.radSup1.Text = "鉛直材 ( 柱で分割 )"
        Me.radSup1.UseVisualStyleBackColor = True
        '
        'radSup2
        '
        Me.radSup2.AutoSize = True
        Me.radSup2.Location = New System.Drawing.Point(196, 4)
        Me.radSup2.Name = "radSup2"
        Me.radSup2.Size = New System.Drawing.Size(138, 19)
        Me.radSup2.TabIndex = 7
        Me.radSup2.Text = "水平材 ( 梁で分割 )"
        Me.radSup2.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(30, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 15)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "鉛直材"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(90, 176)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 15)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "本数"
        '
        'txtNumV
        '
        Me.txtNumV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumV.Location = New System.Drawing.Point(126, 172)
        Me.txtNumV.Name = "txtNumV"
        Me.txtNumV.Size = New System.Drawing.Size(40, 23)
        Me.txtNumV.TabIndex = 8
        '
        'cboColumn
        '
        Me.cboColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumn.FormattingEnabled = True
        Me.cboColumn.Location = New System.Drawing.Point(180, 172)
        Me.cboColumn.Name = "cboColumn"
        Me.cboColumn.Size = New System.Drawing.Size(124, 23)
        Me.cboColumn.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 206)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 15)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "水平材"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(90, 206)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 15)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "本数"
        '
        'txtNumH
        '
        Me.txtNumH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumH.Location = New System.Drawing.Point(126, 202)
        Me.txtNumH.Name = "txtNumH"
        Me.txtNumH.Size = New System.Drawing.Size(40, 23)
        Me.txtNumH.TabIndex = 10
        '
        'cboSubBeam
        '
        Me.cboSubBeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubBeam.FormattingEnabled = True
        Me.cboSubBeam.Location = New System.Drawing.Point(180, 202)
        Me.cboSubBeam.Name = "cboSubBeam"
        Me.cboSubBeam.Size = New System.Drawing.Size(124, 23)
        Me.cboSubBeam.TabIndex = 11
        '
        'chkBrace
        '
        Me.chkBrace.AutoSize = True
        Me.chkBrace.Location = New System.Drawing.Point(12, 240)
        Me.chkBrace.Name = "chkBrace"
        Me.chkBrace.Size = New System.Drawing.Size(91, 19)
        Me.chkBrace.TabIndex = 12
        Me.chkBrace.Text = "ブレースあり"
        Me.chkBrace.UseVisualStyleBackColor = True
        '
        'pnlShape
        '
        Me.pnlShape.Controls.Add(Me.radShape0)
        Me.pnlShape.Controls.Add(Me.radShape1)
        Me.pnlShape.Controls.Add(Me.radShape2)
        Me.pnlShape.Location = New System.Drawing.Point(120, 236)
        Me.pnlShape.Name = "pnlShape"
        Me.pnlShape.Size = New System.Drawing.Size(220, 26)
        Me.pnlShape.TabIndex = 13
        '
        'radShape0
        '
        Me.radShape0.AutoSize = True
        Me.radShape0.Checked = True
        Me.radShape0.Location = New System.Drawing.Point(6, 4)
        Me.radShape0.Name = "radShape0"
        Me.radShape0.Size = New System.Drawing.Size(38, 19)
        Me.radShape0.TabIndex = 14
        Me.radShape0.TabStop = True
        Me.radShape0.Text = "X形"
        Me.radShape0.UseVisualStyleBackColor = True
        '
        'radShape1
        '
        Me.radShape1.AutoSize = True
        Me.radShape1.Location = New System.Drawing.Point(60, 4)
        Me.radShape1.Name = "radShape1"
        Me.radShape1.Size = New System.Drawing.Size(38, 19)
        Me.radShape1.TabIndex = 15
        Me.radShape1.Text = "V形"
        Me.radShape1.UseVisualStyleBackColor = True
        '
        'radShape2
        '
        Me.radShape2.AutoSize = True
        Me.radShape2.Location = New System.Drawing.Point(114, 4)
        Me.radShape2.Name = "radShape2"
        Me.radShape2.Size = New System.Drawing.Size(50, 19)
        Me.radShape2.TabIndex = 16
        Me.radShape2.Text = "逆V形"
        Me.radShape2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(30, 270)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 15)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "ブレース材"
        '
        'cboBrace
        '
        Me.cboBrace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBrace.FormattingEnabled = True
        Me.cboBrace.Location = New System.Drawing.Point(126, 266)
        Me.cboBrace.Name = "cboBrace"
        Me.cboBrace.Size = New System.Drawing.Size(124, 23)
        Me.cboBrace.TabIndex = 17
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(280, 304)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 23
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(356, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEditWall
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 337)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.cboBrace)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.pnlShape)
        Me.Controls.Add(Me.chkBrace)
        Me.Controls.Add(Me.cboSubBeam)
        Me.Controls.Add(Me.txtNumH)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cboColumn)
        Me.Controls.Add(Me.txtNumV)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.pnlSupport)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtWeight)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkFinish)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.Label6)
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
        Me.Name = "frmEditWall"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "壁リスト"
        Me.pnlSupport.ResumeLayout(False)
        Me.pnlSupport.PerformLayout()
        Me.pnlShape.ResumeLayout(False)
        Me.pnlShape.PerformLayout()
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
    Friend WithEvents Label6 As Label
    Friend WithEvents txtMemo As TextBox
    Friend WithEvents chkFinish As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtWeight As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents pnlSupport As Panel
    Friend WithEvents radSup0 As RadioButton
    Friend WithEvents radSup1 As RadioButton
    Friend WithEvents radSup2 As RadioButton
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtNumV As TextBox
    Friend WithEvents cboColumn As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtNumH As TextBox
    Friend WithEvents cboSubBeam As ComboBox
    Friend WithEvents chkBrace As CheckBox
    Friend WithEvents pnlShape As Panel
    Friend WithEvents radShape0 As RadioButton
    Friend WithEvents radShape1 As RadioButton
    Friend WithEvents radShape2 As RadioButton
    Friend WithEvents Label12 As Label
    Friend WithEvents cboBrace As ComboBox
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
