<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditUserLoad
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.radType1 = New System.Windows.Forms.RadioButton()
        Me.radType2 = New System.Windows.Forms.RadioButton()
        Me.radType3 = New System.Windows.Forms.RadioButton()
        Me.radType4 = New System.Windows.Forms.RadioButton()
        Me.radType5 = New System.Windows.Forms.RadioButton()
        Me.radType6 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblParam0 = New System.Windows.Forms.Label()
        Me.txtParam0 = New System.Windows.Forms.TextBox()
        Me.lblUnit0 = New System.Windows.Forms.Label()
        Me.lblParam1 = New System.Windows.Forms.Label()
        Me.txtParam1 = New System.Windows.Forms.TextBox()
        Me.lblUnit1 = New System.Windows.Forms.Label()
        Me.lblParam2 = New System.Windows.Forms.Label()
        Me.txtParam2 = New System.Windows.Forms.TextBox()
        Me.lblUnit2 = New System.Windows.Forms.Label()
        Me.lblParam3 = New System.Windows.Forms.Label()
        Me.txtParam3 = New System.Windows.Forms.TextBox()
        Me.lblUnit3 = New System.Windows.Forms.Label()
        Me.lblParam4 = New System.Windows.Forms.Label()
        Me.txtParam4 = New System.Windows.Forms.TextBox()
        Me.lblUnit4 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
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
        Me.lnkDelete.TabIndex = 17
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
        Me.lnkAdd.TabIndex = 16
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
        Me.lblDataNum.TabIndex = 20
        Me.lblDataNum.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(300, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 15)
        Me.Label4.TabIndex = 21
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
        Me.lnkNext.TabIndex = 15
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
        Me.lnkBefore.TabIndex = 14
        '
        'cboName
        '
        Me.cboName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName.FormattingEnabled = True
        Me.cboName.Location = New System.Drawing.Point(96, 12)
        Me.cboName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(124, 23)
        Me.cboName.TabIndex = 13
        Me.cboName.Tag = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 15)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "名称 ( 必須 )"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 15)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "名称の一覧"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 15)
        Me.Label6.TabIndex = 24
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 15)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "荷重の種類"
        '
        'radType1
        '
        Me.radType1.AutoSize = True
        Me.radType1.Checked = True
        Me.radType1.Location = New System.Drawing.Point(96, 116)
        Me.radType1.Name = "radType1"
        Me.radType1.Size = New System.Drawing.Size(67, 19)
        Me.radType1.TabIndex = 2
        Me.radType1.TabStop = True
        Me.radType1.Text = "集中荷重"
        Me.radType1.UseVisualStyleBackColor = True
        '
        'radType2
        '
        Me.radType2.AutoSize = True
        Me.radType2.Location = New System.Drawing.Point(196, 116)
        Me.radType2.Name = "radType2"
        Me.radType2.Size = New System.Drawing.Size(55, 19)
        Me.radType2.TabIndex = 3
        Me.radType2.Text = "等分布"
        Me.radType2.UseVisualStyleBackColor = True
        '
        'radType3
        '
        Me.radType3.AutoSize = True
        Me.radType3.Location = New System.Drawing.Point(296, 116)
        Me.radType3.Name = "radType3"
        Me.radType3.Size = New System.Drawing.Size(43, 19)
        Me.radType3.TabIndex = 4
        Me.radType3.Text = "台形"
        Me.radType3.UseVisualStyleBackColor = True
        '
        'radType4
        '
        Me.radType4.AutoSize = True
        Me.radType4.Location = New System.Drawing.Point(96, 140)
        Me.radType4.Name = "radType4"
        Me.radType4.Size = New System.Drawing.Size(43, 19)
        Me.radType4.TabIndex = 5
        Me.radType4.Text = "三角"
        Me.radType4.UseVisualStyleBackColor = True
        '
        'radType5
        '
        Me.radType5.AutoSize = True
        Me.radType5.Location = New System.Drawing.Point(196, 140)
        Me.radType5.Name = "radType5"
        Me.radType5.Size = New System.Drawing.Size(79, 19)
        Me.radType5.TabIndex = 6
        Me.radType5.Text = "二等辺三角"
        Me.radType5.UseVisualStyleBackColor = True
        '
        'radType6
        '
        Me.radType6.AutoSize = True
        Me.radType6.Location = New System.Drawing.Point(296, 140)
        Me.radType6.Name = "radType6"
        Me.radType6.Size = New System.Drawing.Size(67, 19)
        Me.radType6.TabIndex = 7
        Me.radType6.Text = "部分台形"
        Me.radType6.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 15)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "荷重データ"
        '
        'lblParam0
        '
        Me.lblParam0.AutoSize = True
        Me.lblParam0.Location = New System.Drawing.Point(96, 176)
        Me.lblParam0.Name = "lblParam0"
        Me.lblParam0.Size = New System.Drawing.Size(14, 15)
        Me.lblParam0.TabIndex = 27
        Me.lblParam0.Text = "A"
        '
        'txtParam0
        '
        Me.txtParam0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtParam0.Location = New System.Drawing.Point(130, 172)
        Me.txtParam0.Name = "txtParam0"
        Me.txtParam0.Size = New System.Drawing.Size(70, 23)
        Me.txtParam0.TabIndex = 8
        '
        'lblUnit0
        '
        Me.lblUnit0.AutoSize = True
        Me.lblUnit0.Location = New System.Drawing.Point(206, 176)
        Me.lblUnit0.Name = "lblUnit0"
        Me.lblUnit0.Size = New System.Drawing.Size(17, 15)
        Me.lblUnit0.TabIndex = 28
        Me.lblUnit0.Text = "m"
        '
        'lblParam1
        '
        Me.lblParam1.AutoSize = True
        Me.lblParam1.Location = New System.Drawing.Point(96, 204)
        Me.lblParam1.Name = "lblParam1"
        Me.lblParam1.Size = New System.Drawing.Size(14, 15)
        Me.lblParam1.TabIndex = 29
        Me.lblParam1.Text = "A"
        '
        'txtParam1
        '
        Me.txtParam1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtParam1.Location = New System.Drawing.Point(130, 200)
        Me.txtParam1.Name = "txtParam1"
        Me.txtParam1.Size = New System.Drawing.Size(70, 23)
        Me.txtParam1.TabIndex = 9
        '
        'lblUnit1
        '
        Me.lblUnit1.AutoSize = True
        Me.lblUnit1.Location = New System.Drawing.Point(206, 204)
        Me.lblUnit1.Name = "lblUnit1"
        Me.lblUnit1.Size = New System.Drawing.Size(17, 15)
        Me.lblUnit1.TabIndex = 30
        Me.lblUnit1.Text = "m"
        '
        'lblParam2
        '
        Me.lblParam2.AutoSize = True
        Me.lblParam2.Location = New System.Drawing.Point(96, 232)
        Me.lblParam2.Name = "lblParam2"
        Me.lblParam2.Size = New System.Drawing.Size(14, 15)
        Me.lblParam2.TabIndex = 31
        Me.lblParam2.Text = "A"
        '
        'txtParam2
        '
        Me.txtParam2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtParam2.Location = New System.Drawing.Point(130, 228)
        Me.txtParam2.Name = "txtParam2"
        Me.txtParam2.Size = New System.Drawing.Size(70, 23)
        Me.txtParam2.TabIndex = 10
        '
        'lblUnit2
        '
        Me.lblUnit2.AutoSize = True
        Me.lblUnit2.Location = New System.Drawing.Point(206, 232)
        Me.lblUnit2.Name = "lblUnit2"
        Me.lblUnit2.Size = New System.Drawing.Size(17, 15)
        Me.lblUnit2.TabIndex = 32
        Me.lblUnit2.Text = "m"
        '
        'lblParam3
        '
        Me.lblParam3.AutoSize = True
        Me.lblParam3.Location = New System.Drawing.Point(96, 260)
        Me.lblParam3.Name = "lblParam3"
        Me.lblParam3.Size = New System.Drawing.Size(14, 15)
        Me.lblParam3.TabIndex = 33
        Me.lblParam3.Text = "A"
        '
        'txtParam3
        '
        Me.txtParam3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtParam3.Location = New System.Drawing.Point(130, 256)
        Me.txtParam3.Name = "txtParam3"
        Me.txtParam3.Size = New System.Drawing.Size(70, 23)
        Me.txtParam3.TabIndex = 11
        '
        'lblUnit3
        '
        Me.lblUnit3.AutoSize = True
        Me.lblUnit3.Location = New System.Drawing.Point(206, 260)
        Me.lblUnit3.Name = "lblUnit3"
        Me.lblUnit3.Size = New System.Drawing.Size(17, 15)
        Me.lblUnit3.TabIndex = 34
        Me.lblUnit3.Text = "m"
        '
        'lblParam4
        '
        Me.lblParam4.AutoSize = True
        Me.lblParam4.Location = New System.Drawing.Point(96, 288)
        Me.lblParam4.Name = "lblParam4"
        Me.lblParam4.Size = New System.Drawing.Size(14, 15)
        Me.lblParam4.TabIndex = 35
        Me.lblParam4.Text = "A"
        '
        'txtParam4
        '
        Me.txtParam4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtParam4.Location = New System.Drawing.Point(130, 284)
        Me.txtParam4.Name = "txtParam4"
        Me.txtParam4.Size = New System.Drawing.Size(70, 23)
        Me.txtParam4.TabIndex = 12
        '
        'lblUnit4
        '
        Me.lblUnit4.AutoSize = True
        Me.lblUnit4.Location = New System.Drawing.Point(206, 288)
        Me.lblUnit4.Name = "lblUnit4"
        Me.lblUnit4.Size = New System.Drawing.Size(17, 15)
        Me.lblUnit4.TabIndex = 36
        Me.lblUnit4.Text = "m"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(280, 316)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 18
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(356, 316)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEditUserLoad
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 349)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblUnit4)
        Me.Controls.Add(Me.txtParam4)
        Me.Controls.Add(Me.lblParam4)
        Me.Controls.Add(Me.lblUnit3)
        Me.Controls.Add(Me.txtParam3)
        Me.Controls.Add(Me.lblParam3)
        Me.Controls.Add(Me.lblUnit2)
        Me.Controls.Add(Me.txtParam2)
        Me.Controls.Add(Me.lblParam2)
        Me.Controls.Add(Me.lblUnit1)
        Me.Controls.Add(Me.txtParam1)
        Me.Controls.Add(Me.lblParam1)
        Me.Controls.Add(Me.lblUnit0)
        Me.Controls.Add(Me.txtParam0)
        Me.Controls.Add(Me.lblParam0)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.radType6)
        Me.Controls.Add(Me.radType5)
        Me.Controls.Add(Me.radType4)
        Me.Controls.Add(Me.radType3)
        Me.Controls.Add(Me.radType2)
        Me.Controls.Add(Me.radType1)
        Me.Controls.Add(Me.Label1)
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
        Me.Name = "frmEditUserLoad"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "追加荷重リスト"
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
    Friend WithEvents Label1 As Label
    Friend WithEvents radType1 As RadioButton
    Friend WithEvents radType2 As RadioButton
    Friend WithEvents radType3 As RadioButton
    Friend WithEvents radType4 As RadioButton
    Friend WithEvents radType5 As RadioButton
    Friend WithEvents radType6 As RadioButton
    Friend WithEvents Label5 As Label
    Friend WithEvents lblParam0 As Label
    Friend WithEvents txtParam0 As TextBox
    Friend WithEvents lblUnit0 As Label
    Friend WithEvents lblParam1 As Label
    Friend WithEvents txtParam1 As TextBox
    Friend WithEvents lblUnit1 As Label
    Friend WithEvents lblParam2 As Label
    Friend WithEvents txtParam2 As TextBox
    Friend WithEvents lblUnit2 As Label
    Friend WithEvents lblParam3 As Label
    Friend WithEvents txtParam3 As TextBox
    Friend WithEvents lblUnit3 As Label
    Friend WithEvents lblParam4 As Label
    Friend WithEvents txtParam4 As TextBox
    Friend WithEvents lblUnit4 As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
