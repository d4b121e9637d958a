<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSection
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstSize = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDim0 = New System.Windows.Forms.Label()
        Me.txtDim0 = New System.Windows.Forms.TextBox()
        Me.lblDim1 = New System.Windows.Forms.Label()
        Me.txtDim1 = New System.Windows.Forms.TextBox()
        Me.lblDim2 = New System.Windows.Forms.Label()
        Me.txtDim2 = New System.Windows.Forms.TextBox()
        Me.lblDim3 = New System.Windows.Forms.Label()
        Me.txtDim3 = New System.Windows.Forms.TextBox()
        Me.lblProp = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "断面種別"
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(80, 12)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(132, 23)
        Me.cboType.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "規格寸法 ( H x B x tw x tf )"
        '
        'lstSize
        '
        Me.lstSize.FormattingEnabled = True
        Me.lstSize.ItemHeight = 15
        Me.lstSize.Location = New System.Drawing.Point(12, 68)
        Me.lstSize.Name = "lstSize"
        Me.lstSize.Size = New System.Drawing.Size(200, 214)
        Me.lstSize.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(228, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "寸法 ( mm )"
        '
        'lblDim0
        '
        Me.lblDim0.AutoSize = True
        Me.lblDim0.Location = New System.Drawing.Point(228, 76)
        Me.lblDim0.Name = "lblDim0"
        Me.lblDim0.Size = New System.Drawing.Size(14, 15)
        Me.lblDim0.TabIndex = 5
        Me.lblDim0.Text = "H"
        '
        'txtDim0
        '
        Me.txtDim0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDim0.Location = New System.Drawing.Point(268, 72)
        Me.txtDim0.Name = "txtDim0"
        Me.txtDim0.Size = New System.Drawing.Size(80, 23)
        Me.txtDim0.TabIndex = 6
        '
        'lblDim1
        '
        Me.lblDim1.AutoSize = True
        Me.lblDim1.Location = New System.Drawing.Point(228, 106)
        Me.lblDim1.Name = "lblDim1"
        Me.lblDim1.Size = New System.Drawing.Size(14, 15)
        Me.lblDim1.TabIndex = 7
        Me.lblDim1.Text = "B"
        '
        'txtDim1
        '
        Me.txtDim1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDim1.Location = New System.Drawing.Point(268, 102)
        Me.txtDim1.Name = "txtDim1"
        Me.txtDim1.Size = New System.Drawing.Size(80, 23)
        Me.txtDim1.TabIndex = 8
        '
        'lblDim2
        '
        Me.lblDim2.AutoSize = True
        Me.lblDim2.Location = New System.Drawing.Point(228, 136)
        Me.lblDim2.Name = "lblDim2"
        Me.lblDim2.Size = New System.Drawing.Size(19, 15)
        Me.lblDim2.TabIndex = 9
        Me.lblDim2.Text = "tw"
        '
        'txtDim2
        '
        Me.txtDim2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDim2.Location = New System.Drawing.Point(268, 132)
        Me.txtDim2.Name = "txtDim2"
        Me.txtDim2.Size = New System.Drawing.Size(80, 23)
        Me.txtDim2.TabIndex = 10
        '
        'lblDim3
        '
        Me.lblDim3.AutoSize = True
        Me.lblDim3.Location = New System.Drawing.Point(228, 166)
        Me.lblDim3.Name = "lblDim3"
        Me.lblDim3.Size = New System.Drawing.Size(15, 15)
        Me.lblDim3.TabIndex = 11
        Me.lblDim3.Text = "tf"
        '
        'txtDim3
        '
        Me.txtDim3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDim3.Location = New System.Drawing.Point(268, 162)
        Me.txtDim3.Name = "txtDim3"
        Me.txtDim3.Size = New System.Drawing.Size(80, 23)
        Me.txtDim3.TabIndex = 12
        '
        'lblProp
        '
        Me.lblProp.AutoSize = True
        Me.lblProp.Location = New System.Drawing.Point(228, 200)
        Me.lblProp.Name = "lblProp"
        Me.lblProp.Size = New System.Drawing.Size(12, 15)
        Me.lblProp.TabIndex = 13
        Me.lblProp.Text = "-"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(225, 296)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 14
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(301, 296)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSection
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(380, 330)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblProp)
        Me.Controls.Add(Me.txtDim3)
        Me.Controls.Add(Me.lblDim3)
        Me.Controls.Add(Me.txtDim2)
        Me.Controls.Add(Me.lblDim2)
        Me.Controls.Add(Me.txtDim1)
        Me.Controls.Add(Me.lblDim1)
        Me.Controls.Add(Me.txtDim0)
        Me.Controls.Add(Me.lblDim0)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lstSize)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSection"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "断面形状"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cboType As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lstSize As ListBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lblDim0 As Label
    Friend WithEvents txtDim0 As TextBox
    Friend WithEvents lblDim1 As Label
    Friend WithEvents txtDim1 As TextBox
    Friend WithEvents lblDim2 As Label
    Friend WithEvents txtDim2 As TextBox
    Friend WithEvents lblDim3 As Label
    Friend WithEvents txtDim3 As TextBox
    Friend WithEvents lblProp As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
