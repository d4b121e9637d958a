<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditBrace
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
        Me.lnkSection = New System.Windows.Forms.LinkLabel()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtArea1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtArea2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtArea3 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboBolt = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.radMat0 = New System.Windows.Forms.RadioButton()
        Me.radMat1 = New System.Windows.Forms.RadioButton()
        Me.radMat2 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFt = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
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
        Me.lnkDelete.TabIndex = 15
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
        Me.lnkAdd.TabIndex = 14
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
        Me.lblDataNum.TabIndex = 18
        Me.lblDataNum.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(300, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 15)
        Me.Label4.TabIndex = 19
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
        Me.lnkNext.TabIndex = 13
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
        Me.lnkBefore.TabIndex = 12
        '
        'cboName
        '
        Me.cboName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName.FormattingEnabled = True
        Me.cboName.Location = New System.Drawing.Point(96, 12)
        Me.cboName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(124, 23)
        Me.cboName.TabIndex = 11
        Me.cboName.Tag = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 15)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "名称 ( 必須 )"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 15)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "名称の一覧"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 15)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "断面形状"
        '
        'lnkSection
        '
        Me.lnkSection.AutoSize = True
        Me.lnkSection.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSection.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkSection.Location = New System.Drawing.Point(72, 86)
        Me.lnkSection.Name = "lnkSection"
        Me.lnkSection.Size = New System.Drawing.Size(24, 15)
        Me.lnkSection.TabIndex = 1
        Me.lnkSection.TabStop = True
        Me.lnkSection.Text = "設定"
        '
        'lblSection
        '
        Me.lblSection.AutoSize = True
        Me.lblSection.Location = New System.Drawing.Point(112, 86)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(12, 15)
        Me.lblSection.TabIndex = 23
        Me.lblSection.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 15)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "有効断面積"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(96, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 15)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "上段"
        '
        'txtArea1
        '
        Me.txtArea1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArea1.Location = New System.Drawing.Point(126, 114)
        Me.txtArea1.Name = "txtArea1"
        Me.txtArea1.Size = New System.Drawing.Size(50, 23)
        Me.txtArea1.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(184, 118)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 15)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "中段"
        '
        'txtArea2
        '
        Me.txtArea2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArea2.Location = New System.Drawing.Point(214, 114)
        Me.txtArea2.Name = "txtArea2"
        Me.txtArea2.Size = New System.Drawing.Size(50, 23)
        Me.txtArea2.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(272, 118)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 15)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "下段"
        '
        'txtArea3
        '
        Me.txtArea3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArea3.Location = New System.Drawing.Point(302, 114)
        Me.txtArea3.Name = "txtArea3"
        Me.txtArea3.Size = New System.Drawing.Size(50, 23)
        Me.txtArea3.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(356, 118)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(21, 15)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "cm2"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 150)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 15)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "ウェブ間隔"
        '
        'txtWeb
        '
        Me.txtWeb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeb.Location = New System.Drawing.Point(96, 146)
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.Size = New System.Drawing.Size(50, 23)
        Me.txtWeb.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(150, 150)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 15)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "mm"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(214, 150)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 15)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "ボルト"
        '
        'cboBolt
        '
        Me.cboBolt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBolt.FormattingEnabled = True
        Me.cboBolt.Items.AddRange(New Object() {"なし", "M12", "M16", "M20", "M22", "M24"})
        Me.cboBolt.Location = New System.Drawing.Point(260, 146)
        Me.cboBolt.Name = "cboBolt"
        Me.cboBolt.Size = New System.Drawing.Size(80, 23)
        Me.cboBolt.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 182)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 15)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "鋼材"
        '
        'radMat0
        '
        Me.radMat0.AutoSize = True
        Me.radMat0.Checked = True
        Me.radMat0.Location = New System.Drawing.Point(60, 180)
        Me.radMat0.Name = "radMat0"
        Me.radMat0.Size = New System.Drawing.Size(59, 19)
        Me.radMat0.TabIndex = 7
        Me.radMat0.TabStop = True
        Me.radMat0.Text = "400N級"
        Me.radMat0.UseVisualStyleBackColor = True
        '
        'radMat1
        '
        Me.radMat1.AutoSize = True
        Me.radMat1.Location = New System.Drawing.Point(130, 180)
        Me.radMat1.Name = "radMat1"
        Me.radMat1.Size = New System.Drawing.Size(59, 19)
        Me.radMat1.TabIndex = 8
        Me.radMat1.Text = "490N級"
        Me.radMat1.UseVisualStyleBackColor = True
        '
        'radMat2
        '
        Me.radMat2.AutoSize = True
        Me.radMat2.Location = New System.Drawing.Point(200, 180)
        Me.radMat2.Name = "radMat2"
        Me.radMat2.Size = New System.Drawing.Size(67, 19)
        Me.radMat2.TabIndex = 9
        Me.radMat2.Text = "直接入力"
        Me.radMat2.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(286, 182)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 15)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "F ="
        '
        'txtFt
        '
        Me.txtFt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFt.Location = New System.Drawing.Point(314, 178)
        Me.txtFt.Name = "txtFt"
        Me.txtFt.Size = New System.Drawing.Size(50, 23)
        Me.txtFt.TabIndex = 10
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(368, 182)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 15)
        Me.Label15.TabIndex = 34
        Me.Label15.Text = "N/mm2"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(280, 214)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 16
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(356, 214)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEditBrace
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 247)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtFt)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.radMat2)
        Me.Controls.Add(Me.radMat1)
        Me.Controls.Add(Me.radMat0)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cboBolt)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtWeb)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtArea3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtArea2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtArea1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.lnkSection)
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
        Me.Name = "frmEditBrace"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ブレースリスト"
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
    Friend WithEvents lnkSection As LinkLabel
    Friend WithEvents lblSection As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtArea1 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtArea2 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtArea3 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtWeb As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents cboBolt As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents radMat0 As RadioButton
    Friend WithEvents radMat1 As RadioButton
    Friend WithEvents radMat2 As RadioButton
    Friend WithEvents Label14 As Label
    Friend WithEvents txtFt As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
