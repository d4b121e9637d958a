<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBldDetail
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
        Me.grpRoute = New System.Windows.Forms.GroupBox()
        Me.lblRouteX = New System.Windows.Forms.Label()
        Me.cboRouteX = New System.Windows.Forms.ComboBox()
        Me.lblRouteY = New System.Windows.Forms.Label()
        Me.cboRouteY = New System.Windows.Forms.ComboBox()
        Me.lblRouteNote = New System.Windows.Forms.Label()
        Me.grpSnow = New System.Windows.Forms.GroupBox()
        Me.lblSnow = New System.Windows.Forms.Label()
        Me.cboSnow = New System.Windows.Forms.ComboBox()
        Me.lblSnowDepth = New System.Windows.Forms.Label()
        Me.txtSnowDepth = New System.Windows.Forms.TextBox()
        Me.lblSnowDepthUnit = New System.Windows.Forms.Label()
        Me.lblSnowWeight = New System.Windows.Forms.Label()
        Me.txtSnowWeight = New System.Windows.Forms.TextBox()
        Me.lblSnowWeightUnit = New System.Windows.Forms.Label()
        Me.chkSnowSlope = New System.Windows.Forms.CheckBox()
        Me.grpWind = New System.Windows.Forms.GroupBox()
        Me.lblV0 = New System.Windows.Forms.Label()
        Me.txtV0 = New System.Windows.Forms.TextBox()
        Me.lblV0Unit = New System.Windows.Forms.Label()
        Me.lblRough = New System.Windows.Forms.Label()
        Me.cboRough = New System.Windows.Forms.ComboBox()
        Me.lblCpi = New System.Windows.Forms.Label()
        Me.txtCpi = New System.Windows.Forms.TextBox()
        Me.grpCalc = New System.Windows.Forms.GroupBox()
        Me.chkBrace = New System.Windows.Forms.CheckBox()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.radBase0 = New System.Windows.Forms.RadioButton()
        Me.radBase1 = New System.Windows.Forms.RadioButton()
        Me.chkRigid = New System.Windows.Forms.CheckBox()
        Me.chkPin = New System.Windows.Forms.CheckBox()
        Me.lblGL = New System.Windows.Forms.Label()
        Me.txtGL = New System.Windows.Forms.TextBox()
        Me.lblGLUnit = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpRoute.SuspendLayout()
        Me.grpSnow.SuspendLayout()
        Me.grpWind.SuspendLayout()
        Me.grpCalc.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpRoute
        '
        Me.grpRoute.Controls.Add(Me.lblRouteX)
        Me.grpRoute.Controls.Add(Me.cboRouteX)
        Me.grpRoute.Controls.Add(Me.lblRouteY)
        Me.grpRoute.Controls.Add(Me.cboRouteY)
        Me.grpRoute.Controls.Add(Me.lblRouteNote)
        Me.grpRoute.Location = New System.Drawing.Point(12, 8)
        Me.grpRoute.Name = "grpRoute"
        Me.grpRoute.Size = New System.Drawing.Size(320, 124)
        Me.grpRoute.TabIndex = 1
        Me.grpRoute.TabStop = False
        Me.grpRoute.Text = "計算ルート"
        '
        'lblRouteX
        '
        Me.lblRouteX.AutoSize = True
        Me.lblRouteX.Location = New System.Drawing.Point(12, 28)
        Me.lblRouteX.Name = "lblRouteX"
        Me.lblRouteX.Size = New System.Drawing.Size(36, 15)
        Me.lblRouteX.TabIndex = 0
        Me.lblRouteX.Text = "X方向"
        '
        'cboRouteX
        '
        Me.cboRouteX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRouteX.FormattingEnabled = True
        Me.cboRouteX.Location = New System.Drawing.Point(124, 24)
        Me.cboRouteX.Name = "cboRouteX"
        Me.cboRouteX.Size = New System.Drawing.Size(160, 23)
        Me.cboRouteX.TabIndex = 2
        '
        'lblRouteY
        '
        Me.lblRouteY.AutoSize = True
        Me.lblRouteY.Location = New System.Drawing.Point(12, 60)
        Me.lblRouteY.Name = "lblRouteY"
        Me.lblRouteY.Size = New System.Drawing.Size(36, 15)
        Me.lblRouteY.TabIndex = 0
        Me.lblRouteY.Text = "Y方向"
        '
        'cboRouteY
        '
        Me.cboRouteY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRouteY.FormattingEnabled = True
        Me.cboRouteY.Location = New System.Drawing.Point(124, 56)
        Me.cboRouteY.Name = "cboRouteY"
        Me.cboRouteY.Size = New System.Drawing.Size(160, 23)
        Me.cboRouteY.TabIndex = 3
        '
        'lblRouteNote
        '
        Me.lblRouteNote.AutoSize = True
        Me.lblRouteNote.ForeColor = System.Drawing.Color.Gray
        Me.lblRouteNote.Location = New System.Drawing.Point(12, 88)
        Me.lblRouteNote.Name = "lblRouteNote"
        Me.lblRouteNote.Size = New System.Drawing.Size(190, 15)
        Me.lblRouteNote.TabIndex = 0
        Me.lblRouteNote.Text = "( 延床面積による判定は行いません )"
        '
        'grpSnow
        '
        Me.grpSnow.Controls.Add(Me.lblSnow)
        Me.grpSnow.Controls.Add(Me.cboSnow)
        Me.grpSnow.Controls.Add(Me.lblSnowDepth)
        Me.grpSnow.Controls.Add(Me.txtSnowDepth)
        Me.grpSnow.Controls.Add(Me.lblSnowDepthUnit)
        Me.grpSnow.Controls.Add(Me.lblSnowWeight)
        Me.grpSnow.Controls.Add(Me.txtSnowWeight)
        Me.grpSnow.Controls.Add(Me.lblSnowWeightUnit)
        Me.grpSnow.Controls.Add(Me.chkSnowSlope)
        Me.grpSnow.Location = New System.Drawing.Point(12, 140)
        Me.grpSnow.Name = "grpSnow"
        Me.grpSnow.Size = New System.Drawing.Size(320, 152)
        Me.grpSnow.TabIndex = 4
        Me.grpSnow.TabStop = False
        Me.grpSnow.Text = "積雪荷重"
        '
        'lblSnow
        '
        Me.lblSnow.AutoSize = True
        Me.lblSnow.Location = New System.Drawing.Point(12, 28)
        Me.lblSnow.Name = "lblSnow"
        Me.lblSnow.Size = New System.Drawing.Size(27, 15)
        Me.lblSnow.TabIndex = 0
        Me.lblSnow.Text = "区域"
        '
        'cboSnow
        '
        Me.cboSnow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSnow.FormattingEnabled = True
        Me.cboSnow.Location = New System.Drawing.Point(124, 24)
        Me.cboSnow.Name = "cboSnow"
        Me.cboSnow.Size = New System.Drawing.Size(100, 23)
        Me.cboSnow.TabIndex = 5
        '
        'lblSnowDepth
        '
        Me.lblSnowDepth.AutoSize = True
        Me.lblSnowDepth.Location = New System.Drawing.Point(12, 60)
        Me.lblSnowDepth.Name = "lblSnowDepth"
        Me.lblSnowDepth.Size = New System.Drawing.Size(62, 15)
        Me.lblSnowDepth.TabIndex = 0
        Me.lblSnowDepth.Text = "最深積雪量"
        '
        'txtSnowDepth
        '
        Me.txtSnowDepth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSnowDepth.Location = New System.Drawing.Point(124, 56)
        Me.txtSnowDepth.Name = "txtSnowDepth"
        Me.txtSnowDepth.Size = New System.Drawing.Size(52, 23)
        Me.txtSnowDepth.TabIndex = 6
        Me.txtSnowDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSnowDepthUnit
        '
        Me.lblSnowDepthUnit.AutoSize = True
        Me.lblSnowDepthUnit.ForeColor = System.Drawing.Color.Gray
        Me.lblSnowDepthUnit.Location = New System.Drawing.Point(180, 60)
        Me.lblSnowDepthUnit.Name = "lblSnowDepthUnit"
        Me.lblSnowDepthUnit.Size = New System.Drawing.Size(23, 15)
        Me.lblSnowDepthUnit.TabIndex = 0
        Me.lblSnowDepthUnit.Text = "cm"
        '
        'lblSnowWeight
        '
        Me.lblSnowWeight.AutoSize = True
        Me.lblSnowWeight.Location = New System.Drawing.Point(12, 92)
        Me.lblSnowWeight.Name = "lblSnowWeight"
        Me.lblSnowWeight.Size = New System.Drawing.Size(74, 15)
        Me.lblSnowWeight.TabIndex = 0
        Me.lblSnowWeight.Text = "雪の単位重量"
        '
        'txtSnowWeight
        '
        Me.txtSnowWeight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSnowWeight.Location = New System.Drawing.Point(124, 88)
        Me.txtSnowWeight.Name = "txtSnowWeight"
        Me.txtSnowWeight.Size = New System.Drawing.Size(52, 23)
        Me.txtSnowWeight.TabIndex = 7
        Me.txtSnowWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSnowWeightUnit
        '
        Me.lblSnowWeightUnit.AutoSize = True
        Me.lblSnowWeightUnit.ForeColor = System.Drawing.Color.Gray
        Me.lblSnowWeightUnit.Location = New System.Drawing.Point(180, 92)
        Me.lblSnowWeightUnit.Name = "lblSnowWeightUnit"
        Me.lblSnowWeightUnit.Size = New System.Drawing.Size(112, 15)
        Me.lblSnowWeightUnit.TabIndex = 0
        Me.lblSnowWeightUnit.Text = "N/m2 (積雪1cmにつき)"
        '
        'chkSnowSlope
        '
        Me.chkSnowSlope.AutoSize = True
        Me.chkSnowSlope.Location = New System.Drawing.Point(12, 120)
        Me.chkSnowSlope.Name = "chkSnowSlope"
        Me.chkSnowSlope.Size = New System.Drawing.Size(162, 19)
        Me.chkSnowSlope.TabIndex = 8
        Me.chkSnowSlope.Text = "屋根勾配による荷重の低減"
        Me.chkSnowSlope.UseVisualStyleBackColor = True
        '
        'grpWind
        '
        Me.grpWind.Controls.Add(Me.lblV0)
        Me.grpWind.Controls.Add(Me.txtV0)
        Me.grpWind.Controls.Add(Me.lblV0Unit)
        Me.grpWind.Controls.Add(Me.lblRough)
        Me.grpWind.Controls.Add(Me.cboRough)
        Me.grpWind.Controls.Add(Me.lblCpi)
        Me.grpWind.Controls.Add(Me.txtCpi)
        Me.grpWind.Location = New System.Drawing.Point(344, 8)
        Me.grpWind.Name = "grpWind"
        Me.grpWind.Size = New System.Drawing.Size(340, 124)
        Me.grpWind.TabIndex = 9
        Me.grpWind.TabStop = False
        Me.grpWind.Text = "風荷重"
        '
        'lblV0
        '
        Me.lblV0.AutoSize = True
        Me.lblV0.Location = New System.Drawing.Point(12, 28)
        Me.lblV0.Name = "lblV0"
        Me.lblV0.Size = New System.Drawing.Size(66, 15)
        Me.lblV0.TabIndex = 0
        Me.lblV0.Text = "基準風速 V0"
        '
        'txtV0
        '
        Me.txtV0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtV0.Location = New System.Drawing.Point(124, 24)
        Me.txtV0.Name = "txtV0"
        Me.txtV0.Size = New System.Drawing.Size(52, 23)
        Me.txtV0.TabIndex = 10
        Me.txtV0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblV0Unit
        '
        Me.lblV0Unit.AutoSize = True
        Me.lblV0Unit.ForeColor = System.Drawing.Color.Gray
        Me.lblV0Unit.Location = New System.Drawing.Point(180, 28)
        Me.lblV0Unit.Name = "lblV0Unit"
        Me.lblV0Unit.Size = New System.Drawing.Size(36, 15)
        Me.lblV0Unit.TabIndex = 0
        Me.lblV0Unit.Text = "m/sec"
        '
        'lblRough
        '
        Me.lblRough.AutoSize = True
        Me.lblRough.Location = New System.Drawing.Point(12, 60)
        Me.lblRough.Name = "lblRough"
        Me.lblRough.Size = New System.Drawing.Size(86, 15)
        Me.lblRough.TabIndex = 0
        Me.lblRough.Text = "地表面粗度区分"
        '
        'cboRough
        '
        Me.cboRough.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRough.FormattingEnabled = True
        Me.cboRough.Location = New System.Drawing.Point(124, 56)
        Me.cboRough.Name = "cboRough"
        Me.cboRough.Size = New System.Drawing.Size(52, 23)
        Me.cboRough.TabIndex = 11
        '
        'lblCpi
        '
        Me.lblCpi.AutoSize = True
        Me.lblCpi.Location = New System.Drawing.Point(12, 92)
        Me.lblCpi.Name = "lblCpi"
        Me.lblCpi.Size = New System.Drawing.Size(50, 15)
        Me.lblCpi.TabIndex = 0
        Me.lblCpi.Text = "内圧係数"
        '
        'txtCpi
        '
        Me.txtCpi.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtCpi.Location = New System.Drawing.Point(124, 88)
        Me.txtCpi.Name = "txtCpi"
        Me.txtCpi.Size = New System.Drawing.Size(52, 23)
        Me.txtCpi.TabIndex = 12
        Me.txtCpi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpCalc
        '
        Me.grpCalc.Controls.Add(Me.chkBrace)
        Me.grpCalc.Controls.Add(Me.lblBase)
        Me.grpCalc.Controls.Add(Me.radBase0)
        Me.grpCalc.Controls.Add(Me.radBase1)
        Me.grpCalc.Controls.Add(Me.chkRigid)
        Me.grpCalc.Controls.Add(Me.chkPin)
        Me.grpCalc.Location = New System.Drawing.Point(344, 140)
        Me.grpCalc.Name = "grpCalc"
        Me.grpCalc.Size = New System.Drawing.Size(340, 152)
        Me.grpCalc.TabIndex = 13
        Me.grpCalc.TabStop = False
        Me.grpCalc.Text = "応力計算の条件"
        '
        'chkBrace
        '
        Me.chkBrace.AutoSize = True
        Me.chkBrace.Location = New System.Drawing.Point(12, 24)
        Me.chkBrace.Name = "chkBrace"
        Me.chkBrace.Size = New System.Drawing.Size(186, 19)
        Me.chkBrace.TabIndex = 14
        Me.chkBrace.Text = "ブレース材の圧縮力を負担させる"
        Me.chkBrace.UseVisualStyleBackColor = True
        '
        'lblBase
        '
        Me.lblBase.AutoSize = True
        Me.lblBase.Location = New System.Drawing.Point(12, 52)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(110, 15)
        Me.lblBase.TabIndex = 0
        Me.lblBase.Text = "最下階の構造階高芯"
        '
        'radBase0
        '
        Me.radBase0.AutoSize = True
        Me.radBase0.Location = New System.Drawing.Point(140, 50)
        Me.radBase0.Name = "radBase0"
        Me.radBase0.Size = New System.Drawing.Size(122, 19)
        Me.radBase0.TabIndex = 15
        Me.radBase0.TabStop = True
        Me.radBase0.Text = "地中梁のせいを考慮"
        Me.radBase0.UseVisualStyleBackColor = True
        '
        'radBase1
        '
        Me.radBase1.AutoSize = True
        Me.radBase1.Location = New System.Drawing.Point(140, 72)
        Me.radBase1.Name = "radBase1"
        Me.radBase1.Size = New System.Drawing.Size(55, 19)
        Me.radBase1.TabIndex = 16
        Me.radBase1.TabStop = True
        Me.radBase1.Text = "床位置"
        Me.radBase1.UseVisualStyleBackColor = True
        '
        'chkRigid
        '
        Me.chkRigid.AutoSize = True
        Me.chkRigid.Location = New System.Drawing.Point(28, 98)
        Me.chkRigid.Name = "chkRigid"
        Me.chkRigid.Size = New System.Drawing.Size(174, 19)
        Me.chkRigid.TabIndex = 17
        Me.chkRigid.Text = "最下階の柱脚の剛域を考慮する"
        Me.chkRigid.UseVisualStyleBackColor = True
        '
        'chkPin
        '
        Me.chkPin.AutoSize = True
        Me.chkPin.Location = New System.Drawing.Point(12, 124)
        Me.chkPin.Name = "chkPin"
        Me.chkPin.Size = New System.Drawing.Size(242, 19)
        Me.chkPin.TabIndex = 18
        Me.chkPin.Text = "H形鋼柱の弱軸に取り付く梁端をピンとする"
        Me.chkPin.UseVisualStyleBackColor = True
        '
        'lblGL
        '
        Me.lblGL.AutoSize = True
        Me.lblGL.Location = New System.Drawing.Point(24, 312)
        Me.lblGL.Name = "lblGL"
        Me.lblGL.Size = New System.Drawing.Size(124, 15)
        Me.lblGL.TabIndex = 0
        Me.lblGL.Text = "GLから1階床までの距離"
        '
        'txtGL
        '
        Me.txtGL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtGL.Location = New System.Drawing.Point(164, 308)
        Me.txtGL.Name = "txtGL"
        Me.txtGL.Size = New System.Drawing.Size(52, 23)
        Me.txtGL.TabIndex = 19
        Me.txtGL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGLUnit
        '
        Me.lblGLUnit.AutoSize = True
        Me.lblGLUnit.ForeColor = System.Drawing.Color.Gray
        Me.lblGLUnit.Location = New System.Drawing.Point(220, 312)
        Me.lblGLUnit.Name = "lblGLUnit"
        Me.lblGLUnit.Size = New System.Drawing.Size(27, 15)
        Me.lblGLUnit.TabIndex = 0
        Me.lblGLUnit.Text = "mm"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(540, 308)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 20
        Me.btnOk.Text = "完了"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(616, 308)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "中止"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmBldDetail
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 344)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblGLUnit)
        Me.Controls.Add(Me.txtGL)
        Me.Controls.Add(Me.lblGL)
        Me.Controls.Add(Me.grpCalc)
        Me.Controls.Add(Me.grpWind)
        Me.Controls.Add(Me.grpSnow)
        Me.Controls.Add(Me.grpRoute)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBldDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "建物と計算の条件"
        Me.grpRoute.ResumeLayout(False)
        Me.grpRoute.PerformLayout()
        Me.grpSnow.ResumeLayout(False)
        Me.grpSnow.PerformLayout()
        Me.grpWind.ResumeLayout(False)
        Me.grpWind.PerformLayout()
        Me.grpCalc.ResumeLayout(False)
        Me.grpCalc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpRoute As GroupBox
    Friend WithEvents lblRouteX As Label
    Friend WithEvents cboRouteX As ComboBox
    Friend WithEvents lblRouteY As Label
    Friend WithEvents cboRouteY As ComboBox
    Friend WithEvents lblRouteNote As Label
    Friend WithEvents grpSnow As GroupBox
    Friend WithEvents lblSnow As Label
    Friend WithEvents cboSnow As ComboBox
    Friend WithEvents lblSnowDepth As Label
    Friend WithEvents txtSnowDepth As TextBox
    Friend WithEvents lblSnowDepthUnit As Label
    Friend WithEvents lblSnowWeight As Label
    Friend WithEvents txtSnowWeight As TextBox
    Friend WithEvents lblSnowWeightUnit As Label
    Friend WithEvents chkSnowSlope As CheckBox
    Friend WithEvents grpWind As GroupBox
    Friend WithEvents lblV0 As Label
    Friend WithEvents txtV0 As TextBox
    Friend WithEvents lblV0Unit As Label
    Friend WithEvents lblRough As Label
    Friend WithEvents cboRough As ComboBox
    Friend WithEvents lblCpi As Label
    Friend WithEvents txtCpi As TextBox
    Friend WithEvents grpCalc As GroupBox
    Friend WithEvents chkBrace As CheckBox
    Friend WithEvents lblBase As Label
    Friend WithEvents radBase0 As RadioButton
    Friend WithEvents radBase1 As RadioButton
    Friend WithEvents chkRigid As CheckBox
    Friend WithEvents chkPin As CheckBox
    Friend WithEvents lblGL As Label
    Friend WithEvents txtGL As TextBox
    Friend WithEvents lblGLUnit As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
End Class
