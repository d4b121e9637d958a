<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowResult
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowResult))
        Me.radWeight = New System.Windows.Forms.RadioButton()
        Me.radEload = New System.Windows.Forms.RadioButton()
        Me.radNothing = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lvResult = New System.Windows.Forms.ListView()
        Me.imgListXY = New System.Windows.Forms.ImageList(Me.components)
        Me.radRoute = New System.Windows.Forms.RadioButton()
        Me.radWindLoad = New System.Windows.Forms.RadioButton()
        Me.radDisp = New System.Windows.Forms.RadioButton()
        Me.radRs = New System.Windows.Forms.RadioButton()
        Me.radRe = New System.Windows.Forms.RadioButton()
        Me.radBeta = New System.Windows.Forms.RadioButton()
        Me.radRatio = New System.Windows.Forms.RadioButton()
        Me.lnkShowMat = New System.Windows.Forms.LinkLabel()
        Me.lstMatItem = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'radWeight
        '
        Me.radWeight.AutoSize = True
        Me.radWeight.Location = New System.Drawing.Point(528, 104)
        Me.radWeight.Name = "radWeight"
        Me.radWeight.Size = New System.Drawing.Size(107, 19)
        Me.radWeight.TabIndex = 2
        Me.radWeight.Tag = "2"
        Me.radWeight.Text = "建物重量の内訳"
        Me.radWeight.UseVisualStyleBackColor = True
        '
        'radEload
        '
        Me.radEload.AutoSize = True
        Me.radEload.Location = New System.Drawing.Point(528, 128)
        Me.radEload.Name = "radEload"
        Me.radEload.Size = New System.Drawing.Size(85, 19)
        Me.radEload.TabIndex = 3
        Me.radEload.Tag = "3"
        Me.radEload.Text = "設計地震力"
        Me.radEload.UseVisualStyleBackColor = True
        '
        'radNothing
        '
        Me.radNothing.AutoSize = True
        Me.radNothing.Checked = True
        Me.radNothing.Location = New System.Drawing.Point(528, 56)
        Me.radNothing.Name = "radNothing"
        Me.radNothing.Size = New System.Drawing.Size(43, 19)
        Me.radNothing.TabIndex = 0
        Me.radNothing.TabStop = True
        Me.radNothing.Tag = "0"
        Me.radNothing.Text = "なし"
        Me.radNothing.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(524, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 15)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "表示項目"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(588, 396)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(16, 8)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(12, 15)
        Me.lblInfo.TabIndex = 16
        Me.lblInfo.Text = "-"
        '
        'lvResult
        '
        Me.lvResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvResult.GridLines = True
        Me.lvResult.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvResult.HideSelection = False
        Me.lvResult.Location = New System.Drawing.Point(12, 32)
        Me.lvResult.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lvResult.Name = "lvResult"
        Me.lvResult.Size = New System.Drawing.Size(500, 388)
        Me.lvResult.SmallImageList = Me.imgListXY
        Me.lvResult.TabIndex = 29
        Me.lvResult.UseCompatibleStateImageBehavior = False
        Me.lvResult.View = System.Windows.Forms.View.Details
        '
        'imgListXY
        '
        Me.imgListXY.ImageStream = CType(resources.GetObject("imgListXY.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListXY.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListXY.Images.SetKeyName(0, "x20.png")
        Me.imgListXY.Images.SetKeyName(1, "y20.png")
        Me.imgListXY.Images.SetKeyName(2, "xy20.png")
        '
        'radRoute
        '
        Me.radRoute.AutoSize = True
        Me.radRoute.Location = New System.Drawing.Point(528, 80)
        Me.radRoute.Name = "radRoute"
        Me.radRoute.Size = New System.Drawing.Size(75, 19)
        Me.radRoute.TabIndex = 1
        Me.radRoute.Tag = "1"
        Me.radRoute.Text = "計算ルート"
        Me.radRoute.UseVisualStyleBackColor = True
        '
        'radWindLoad
        '
        Me.radWindLoad.AutoSize = True
        Me.radWindLoad.Location = New System.Drawing.Point(528, 152)
        Me.radWindLoad.Name = "radWindLoad"
        Me.radWindLoad.Size = New System.Drawing.Size(85, 19)
        Me.radWindLoad.TabIndex = 4
        Me.radWindLoad.Tag = "4"
        Me.radWindLoad.Text = "設計風圧力"
        Me.radWindLoad.UseVisualStyleBackColor = True
        '
        'radDisp
        '
        Me.radDisp.AutoSize = True
        Me.radDisp.Location = New System.Drawing.Point(528, 176)
        Me.radDisp.Name = "radDisp"
        Me.radDisp.Size = New System.Drawing.Size(85, 19)
        Me.radDisp.TabIndex = 5
        Me.radDisp.Tag = "5"
        Me.radDisp.Text = "層間変形角"
        Me.radDisp.UseVisualStyleBackColor = True
        '
        'radRs
        '
        Me.radRs.AutoSize = True
        Me.radRs.Location = New System.Drawing.Point(528, 200)
        Me.radRs.Name = "radRs"
        Me.radRs.Size = New System.Drawing.Size(61, 19)
        Me.radRs.TabIndex = 6
        Me.radRs.Tag = "6"
        Me.radRs.Text = "剛性率"
        Me.radRs.UseVisualStyleBackColor = True
        '
        'radRe
        '
        Me.radRe.AutoSize = True
        Me.radRe.Location = New System.Drawing.Point(528, 224)
        Me.radRe.Name = "radRe"
        Me.radRe.Size = New System.Drawing.Size(61, 19)
        Me.radRe.TabIndex = 7
        Me.radRe.Tag = "7"
        Me.radRe.Text = "偏心率"
        Me.radRe.UseVisualStyleBackColor = True
        '
        'radBeta
        '
        Me.radBeta.AutoSize = True
        Me.radBeta.Location = New System.Drawing.Point(528, 248)
        Me.radBeta.Name = "radBeta"
        Me.radBeta.Size = New System.Drawing.Size(106, 19)
        Me.radBeta.TabIndex = 8
        Me.radBeta.Tag = "8"
        Me.radBeta.Text = "ブレースの負担率"
        Me.radBeta.UseVisualStyleBackColor = True
        '
        'radRatio
        '
        Me.radRatio.AutoSize = True
        Me.radRatio.Location = New System.Drawing.Point(528, 272)
        Me.radRatio.Name = "radRatio"
        Me.radRatio.Size = New System.Drawing.Size(104, 19)
        Me.radRatio.TabIndex = 9
        Me.radRatio.Tag = "9"
        Me.radRatio.Text = "ねじれ補正係数"
        Me.radRatio.UseVisualStyleBackColor = True
        '
        'lnkShowMat
        '
        Me.lnkShowMat.AutoSize = True
        Me.lnkShowMat.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkShowMat.LinkColor = System.Drawing.Color.Navy
        Me.lnkShowMat.Location = New System.Drawing.Point(528, 300)
        Me.lnkShowMat.Name = "lnkShowMat"
        Me.lnkShowMat.Size = New System.Drawing.Size(89, 15)
        Me.lnkShowMat.TabIndex = 10
        Me.lnkShowMat.TabStop = True
        Me.lnkShowMat.Text = "断面検定の詳細"
        '
        'lstMatItem
        '
        Me.lstMatItem.FormattingEnabled = True
        Me.lstMatItem.ItemHeight = 15
        Me.lstMatItem.Items.AddRange(New Object() {"大梁", "柱", "片持梁", "トラス材 ( ブレース等 )", "耐風梁", "地中梁"})
        Me.lstMatItem.Location = New System.Drawing.Point(528, 320)
        Me.lstMatItem.Name = "lstMatItem"
        Me.lstMatItem.Size = New System.Drawing.Size(132, 64)
        Me.lstMatItem.TabIndex = 38
        '
        'frmShowResult
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(671, 429)
        Me.Controls.Add(Me.lstMatItem)
        Me.Controls.Add(Me.lnkShowMat)
        Me.Controls.Add(Me.radWeight)
        Me.Controls.Add(Me.radRoute)
        Me.Controls.Add(Me.radRatio)
        Me.Controls.Add(Me.radBeta)
        Me.Controls.Add(Me.radRe)
        Me.Controls.Add(Me.radRs)
        Me.Controls.Add(Me.radDisp)
        Me.Controls.Add(Me.radWindLoad)
        Me.Controls.Add(Me.radEload)
        Me.Controls.Add(Me.radNothing)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lvResult)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShowResult"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "計算結果"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents radWeight As System.Windows.Forms.RadioButton
    Friend WithEvents radEload As System.Windows.Forms.RadioButton
    Friend WithEvents radNothing As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lvResult As System.Windows.Forms.ListView
    Friend WithEvents imgListXY As System.Windows.Forms.ImageList
    Friend WithEvents radRoute As System.Windows.Forms.RadioButton
    Friend WithEvents radWindLoad As System.Windows.Forms.RadioButton
    Friend WithEvents radDisp As System.Windows.Forms.RadioButton
    Friend WithEvents radRs As System.Windows.Forms.RadioButton
    Friend WithEvents radRe As System.Windows.Forms.RadioButton
    Friend WithEvents radBeta As System.Windows.Forms.RadioButton
    Friend WithEvents radRatio As System.Windows.Forms.RadioButton
    Friend WithEvents lnkShowMat As System.Windows.Forms.LinkLabel
    Friend WithEvents lstMatItem As System.Windows.Forms.ListBox
End Class
