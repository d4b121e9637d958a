<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpening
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
        Me.lnkNew = New System.Windows.Forms.LinkLabel()
        Me.lnkRecent = New System.Windows.Forms.LinkLabel()
        Me.lvRecent = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lnkOpen = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lnkNew
        '
        Me.lnkNew.Image = My.Resources.Resources.new1_24
        Me.lnkNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkNew.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkNew.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkNew.Location = New System.Drawing.Point(14, 39)
        Me.lnkNew.Name = "lnkNew"
        Me.lnkNew.Size = New System.Drawing.Size(146, 25)
        Me.lnkNew.TabIndex = 48
        Me.lnkNew.TabStop = True
        Me.lnkNew.Text = "新しいデータを作成する"
        Me.lnkNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkRecent
        '
        Me.lnkRecent.Image = My.Resources.Resources.file3_24
        Me.lnkRecent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkRecent.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkRecent.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkRecent.Location = New System.Drawing.Point(16, 72)
        Me.lnkRecent.Name = "lnkRecent"
        Me.lnkRecent.Size = New System.Drawing.Size(192, 25)
        Me.lnkRecent.TabIndex = 48
        Me.lnkRecent.TabStop = True
        Me.lnkRecent.Text = "以下で選択したデータを読み込む"
        Me.lnkRecent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvRecent
        '
        Me.lvRecent.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvRecent.FullRowSelect = True
        Me.lvRecent.GridLines = True
        Me.lvRecent.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvRecent.HideSelection = False
        Me.lvRecent.Location = New System.Drawing.Point(16, 108)
        Me.lvRecent.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lvRecent.MultiSelect = False
        Me.lvRecent.Name = "lvRecent"
        Me.lvRecent.Size = New System.Drawing.Size(548, 209)
        Me.lvRecent.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.lvRecent.TabIndex = 49
        Me.lvRecent.UseCompatibleStateImageBehavior = False
        Me.lvRecent.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "使用日時"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ファイル名"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "ファイルの場所"
        Me.ColumnHeader3.Width = 300
        '
        'lnkOpen
        '
        Me.lnkOpen.Image = My.Resources.Resources.folder1_24
        Me.lnkOpen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkOpen.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkOpen.LinkColor = System.Drawing.Color.DarkBlue
        Me.lnkOpen.Location = New System.Drawing.Point(16, 328)
        Me.lnkOpen.Name = "lnkOpen"
        Me.lnkOpen.Size = New System.Drawing.Size(156, 25)
        Me.lnkOpen.TabIndex = 48
        Me.lnkOpen.TabStop = True
        Me.lnkOpen.Text = "その他のデータを読み込む"
        Me.lnkOpen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 15)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "最初に行う操作を選んでください"
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(496, 376)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(68, 24)
        Me.btnOk.TabIndex = 51
        Me.btnOk.Text = "閉じる"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(354, 15)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "初めてプログラムを操作する方はまず「例題」を作ってみることをお勧めします"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 388)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(237, 15)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "( メニューバーの 「ヘルプ」-「チュートリアルの表示」 )"
        '
        'frmOpening
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 413)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvRecent)
        Me.Controls.Add(Me.lnkOpen)
        Me.Controls.Add(Me.lnkRecent)
        Me.Controls.Add(Me.lnkNew)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpening"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "かんたん鉄骨造"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lnkNew As LinkLabel
    Friend WithEvents lnkRecent As LinkLabel
    Friend WithEvents lvRecent As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents lnkOpen As LinkLabel
    Friend WithEvents Label1 As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
End Class
