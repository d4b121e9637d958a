Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides Dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuName = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrnStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRecentFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDelBeam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelSlab = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelWall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelUserLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuListClean = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBld = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBldInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBldDetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResult = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDraw = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTutrial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnPrnStyle = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnPreview = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.btnZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCalc = New System.Windows.Forms.ToolStripButton()
        Me.btnResult = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cboColor = New System.Windows.Forms.ToolStripComboBox()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblTarget = New System.Windows.Forms.Label()
        Me.cboTarget = New System.Windows.Forms.ComboBox()
        Me.lnkBefore = New System.Windows.Forms.LinkLabel()
        Me.lnkNext = New System.Windows.Forms.LinkLabel()
        Me.tabContents = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lnkColumnList = New System.Windows.Forms.LinkLabel()
        Me.lnkColumnCopy = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lvColumn = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgListColumn = New System.Windows.Forms.ImageList(Me.components)
        Me.lblContents0 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lnkBeamList = New System.Windows.Forms.LinkLabel()
        Me.lnkBeamCopy = New System.Windows.Forms.LinkLabel()
        Me.lnkUndoNode = New System.Windows.Forms.LinkLabel()
        Me.chkRepeat = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvBeam = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgListBeam = New System.Windows.Forms.ImageList(Me.components)
        Me.lblContents1 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lnkSlabSet = New System.Windows.Forms.LinkLabel()
        Me.lnkSubBeam = New System.Windows.Forms.LinkLabel()
        Me.lnkLoadList = New System.Windows.Forms.LinkLabel()
        Me.lnkSlabCopy = New System.Windows.Forms.LinkLabel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lvSlabSet = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgListSlab = New System.Windows.Forms.ImageList(Me.components)
        Me.lblContents2 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lnkWall = New System.Windows.Forms.LinkLabel()
        Me.lnkBrace = New System.Windows.Forms.LinkLabel()
        Me.lnkWallCopy = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lvWall = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgListWall = New System.Windows.Forms.ImageList(Me.components)
        Me.lblContents3 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lnkUserLoadList = New System.Windows.Forms.LinkLabel()
        Me.lnkLoadCopy = New System.Windows.Forms.LinkLabel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lvUserLoad = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgListUserLoad = New System.Windows.Forms.ImageList(Me.components)
        Me.lblContents4 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.radResult0 = New System.Windows.Forms.RadioButton()
        Me.radResult1 = New System.Windows.Forms.RadioButton()
        Me.lstLoad1 = New System.Windows.Forms.ListBox()
        Me.radResult2 = New System.Windows.Forms.RadioButton()
        Me.lstLoad2 = New System.Windows.Forms.ListBox()
        Me.radResult3 = New System.Windows.Forms.RadioButton()
        Me.lstLoad3 = New System.Windows.Forms.ListBox()
        Me.radResult4 = New System.Windows.Forms.RadioButton()
        Me.lstLoad4 = New System.Windows.Forms.ListBox()
        Me.radResult5 = New System.Windows.Forms.RadioButton()
        Me.lstLoad5 = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lstMatItem = New System.Windows.Forms.ListBox()
        Me.lnkShowMat = New System.Windows.Forms.LinkLabel()
        Me.lnkPrintMat = New System.Windows.Forms.LinkLabel()
        Me.lnkSubMemb = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.pnlScroll = New System.Windows.Forms.Panel()
        Me.picCanvas = New System.Windows.Forms.PictureBox()
        Me.lvInfo = New System.Windows.Forms.ListView()
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgListInfo = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tabContents.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.pnlScroll.SuspendLayout()
        CType(Me.picCanvas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuBld, Me.mnuRun, Me.mnuView, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuName, Me.mnuSave, Me.ToolStripMenuItem1, Me.mnuPrnStyle, Me.mnuPageSetup, Me.mnuPrint, Me.mnuPreview, Me.ToolStripMenuItem2, Me.mnuRecentFile, Me.mnuEnd})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Text = "新規作成(&N)"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpen.Text = "開く(&O)..."
        '
        'mnuName
        '
        Me.mnuName.Name = "mnuName"
        Me.mnuName.Text = "名前を付けて保存(&A)..."
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Text = "上書き保存(&S)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'mnuPrnStyle
        '
        Me.mnuPrnStyle.Name = "mnuPrnStyle"
        Me.mnuPrnStyle.Text = "印刷の設定(&T)..."
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Name = "mnuPageSetup"
        Me.mnuPageSetup.Text = "ページ設定(&U)..."
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrint.Text = "印刷(&P)..."
        '
        'mnuPreview
        '
        Me.mnuPreview.Name = "mnuPreview"
        Me.mnuPreview.Text = "印刷プレビュー(&V)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'mnuRecentFile
        '
        Me.mnuRecentFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecent0, Me.mnuRecent1, Me.mnuRecent2, Me.mnuRecent3, Me.mnuRecent4})
        Me.mnuRecentFile.Name = "mnuRecentFile"
        Me.mnuRecentFile.Text = "最近使ったファイル(&J)"
        '
        'mnuRecent0
        '
        Me.mnuRecent0.Name = "mnuRecent0"
        Me.mnuRecent0.Text = "1"
        Me.mnuRecent0.Visible = False
        '
        'mnuRecent1
        '
        Me.mnuRecent1.Name = "mnuRecent1"
        Me.mnuRecent1.Text = "2"
        Me.mnuRecent1.Visible = False
        '
        'mnuRecent2
        '
        Me.mnuRecent2.Name = "mnuRecent2"
        Me.mnuRecent2.Text = "3"
        Me.mnuRecent2.Visible = False
        '
        'mnuRecent3
        '
        Me.mnuRecent3.Name = "mnuRecent3"
        Me.mnuRecent3.Text = "4"
        Me.mnuRecent3.Visible = False
        '
        'mnuRecent4
        '
        Me.mnuRecent4.Name = "mnuRecent4"
        Me.mnuRecent4.Text = "5"
        Me.mnuRecent4.Visible = False
        '
        'mnuEnd
        '
        Me.mnuEnd.Name = "mnuEnd"
        Me.mnuEnd.Text = "終了(&X)"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDelAll, Me.ToolStripSeparator3, Me.mnuDelBeam, Me.mnuDelSlab, Me.mnuDelWall, Me.mnuDelUserLoad, Me.ToolStripMenuItem4, Me.mnuListClean})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Text = "編集(&E)"
        '
        'mnuDelAll
        '
        Me.mnuDelAll.Name = "mnuDelAll"
        Me.mnuDelAll.Text = "すべての階の配置を削除"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'mnuDelBeam
        '
        Me.mnuDelBeam.Name = "mnuDelBeam"
        Me.mnuDelBeam.Text = "この階の大梁を削除"
        '
        'mnuDelSlab
        '
        Me.mnuDelSlab.Name = "mnuDelSlab"
        Me.mnuDelSlab.Text = "この階の床組を削除"
        '
        'mnuDelWall
        '
        Me.mnuDelWall.Name = "mnuDelWall"
        Me.mnuDelWall.Text = "この階の壁面を削除"
        '
        'mnuDelUserLoad
        '
        Me.mnuDelUserLoad.Name = "mnuDelUserLoad"
        Me.mnuDelUserLoad.Text = "この階の追加荷重を削除"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'mnuListClean
        '
        Me.mnuListClean.Name = "mnuListClean"
        Me.mnuListClean.Text = "未使用の部材リストを削除"
        '
        'mnuBld
        '
        Me.mnuBld.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBldInfo, Me.mnuBldDetail})
        Me.mnuBld.Name = "mnuBld"
        Me.mnuBld.Text = "建物(&B)"
        '
        'mnuBldInfo
        '
        Me.mnuBldInfo.Name = "mnuBldInfo"
        Me.mnuBldInfo.Text = "建物の基本情報(&I)..."
        '
        'mnuBldDetail
        '
        Me.mnuBldDetail.Name = "mnuBldDetail"
        Me.mnuBldDetail.Text = "建物と計算の条件(&D)..."
        '
        'mnuRun
        '
        Me.mnuRun.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalc, Me.mnuResult})
        Me.mnuRun.Name = "mnuRun"
        Me.mnuRun.Text = "計算(&R)"
        '
        'mnuCalc
        '
        Me.mnuCalc.Name = "mnuCalc"
        Me.mnuCalc.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuCalc.Text = "計算の実行(&C)"
        '
        'mnuResult
        '
        Me.mnuResult.Name = "mnuResult"
        Me.mnuResult.Text = "計算結果(&K)..."
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuZoomIn, Me.mnuZoomOut, Me.ToolStripMenuItem3, Me.mnuDraw})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Text = "表示(&V)"
        '
        'mnuZoomIn
        '
        Me.mnuZoomIn.Name = "mnuZoomIn"
        Me.mnuZoomIn.Text = "拡大(&I)"
        '
        'mnuZoomOut
        '
        Me.mnuZoomOut.Name = "mnuZoomOut"
        Me.mnuZoomOut.Text = "縮小(&O)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'mnuDraw
        '
        Me.mnuDraw.Name = "mnuDraw"
        Me.mnuDraw.Text = "再描画(&R)"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuManual, Me.mnuShowHelp, Me.ToolStripMenuItem5, Me.mnuTutrial, Me.ToolStripMenuItem6, Me.mnuHistory, Me.mnuUpdate, Me.ToolStripMenuItem7, Me.mnuAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuManual
        '
        Me.mnuManual.Name = "mnuManual"
        Me.mnuManual.Text = "操作マニュアル(&M)"
        '
        'mnuShowHelp
        '
        Me.mnuShowHelp.Name = "mnuShowHelp"
        Me.mnuShowHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuShowHelp.Text = "ヘルプの表示(&H)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        '
        'mnuTutrial
        '
        Me.mnuTutrial.Name = "mnuTutrial"
        Me.mnuTutrial.Text = "チュートリアル(&T)"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        '
        'mnuHistory
        '
        Me.mnuHistory.Name = "mnuHistory"
        Me.mnuHistory.Text = "更新履歴(&Y)"
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Name = "mnuUpdate"
        Me.mnuUpdate.Text = "アップデートの確認(&U)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Text = "バージョン情報(&A)..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOpen, Me.btnSave, Me.btnPrnStyle, Me.btnPrint, Me.btnPreview, Me.ToolStripSeparator1, Me.btnZoomIn, Me.btnZoomOut, Me.ToolStripSeparator2, Me.btnCalc, Me.btnResult, Me.ToolStripLabel1, Me.cboColor, Me.btnHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 25)
        Me.ToolStrip1.TabIndex = 1
        '
        'btnOpen
        '
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Text = "開く"
        '
        'btnSave
        '
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "上書き保存"
        '
        'btnPrnStyle
        '
        Me.btnPrnStyle.Name = "btnPrnStyle"
        Me.btnPrnStyle.Text = "印刷の設定"
        '
        'btnPrint
        '
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "印刷"
        '
        'btnPreview
        '
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Text = "印刷プレビュー"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Text = "拡大"
        '
        'btnZoomOut
        '
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Text = "縮小"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'btnCalc
        '
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Text = "計算の実行"
        '
        'btnResult
        '
        Me.btnResult.Name = "btnResult"
        Me.btnResult.Text = "計算結果"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "  画面の色"
        '
        'cboColor
        '
        Me.cboColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboColor.Items.AddRange(New Object() {"標準", "ダーク"})
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(80, 25)
        '
        'btnHelp
        '
        Me.btnHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "ヘルプ"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 678)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1000, 22)
        Me.StatusStrip1.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Spring = True
        Me.lblStatus.Text = "-"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblTarget)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboTarget)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lnkBefore)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lnkNext)
        Me.SplitContainer1.Panel1.Controls.Add(Me.tabContents)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 629)
        Me.SplitContainer1.SplitterDistance = 360
        Me.SplitContainer1.TabIndex = 2
        '
        'lblTarget
        '
        Me.lblTarget.AutoSize = True
        Me.lblTarget.Location = New System.Drawing.Point(6, 10)
        Me.lblTarget.Name = "lblTarget"
        Me.lblTarget.Size = New System.Drawing.Size(31, 15)
        Me.lblTarget.TabIndex = 0
        Me.lblTarget.Text = "階名"
        '
        'cboTarget
        '
        Me.cboTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTarget.Location = New System.Drawing.Point(50, 6)
        Me.cboTarget.Name = "cboTarget"
        Me.cboTarget.Size = New System.Drawing.Size(130, 23)
        Me.cboTarget.TabIndex = 1
        '
        'lnkBefore
        '
        Me.lnkBefore.AutoSize = True
        Me.lnkBefore.Enabled = False
        Me.lnkBefore.Location = New System.Drawing.Point(192, 10)
        Me.lnkBefore.Name = "lnkBefore"
        Me.lnkBefore.Size = New System.Drawing.Size(31, 15)
        Me.lnkBefore.TabIndex = 2
        Me.lnkBefore.TabStop = True
        Me.lnkBefore.Text = "< 前"
        '
        'lnkNext
        '
        Me.lnkNext.AutoSize = True
        Me.lnkNext.Enabled = False
        Me.lnkNext.Location = New System.Drawing.Point(236, 10)
        Me.lnkNext.Name = "lnkNext"
        Me.lnkNext.Size = New System.Drawing.Size(31, 15)
        Me.lnkNext.TabIndex = 3
        Me.lnkNext.TabStop = True
        Me.lnkNext.Text = "次 >"
        '
        'tabContents
        '
        Me.tabContents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabContents.Controls.Add(Me.TabPage1)
        Me.tabContents.Controls.Add(Me.TabPage2)
        Me.tabContents.Controls.Add(Me.TabPage3)
        Me.tabContents.Controls.Add(Me.TabPage4)
        Me.tabContents.Controls.Add(Me.TabPage5)
        Me.tabContents.Controls.Add(Me.TabPage6)
        Me.tabContents.Location = New System.Drawing.Point(3, 36)
        Me.tabContents.Name = "tabContents"
        Me.tabContents.SelectedIndex = 0
        Me.tabContents.Size = New System.Drawing.Size(354, 590)
        Me.tabContents.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lnkColumnList)
        Me.TabPage1.Controls.Add(Me.lnkColumnCopy)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lvColumn)
        Me.TabPage1.Controls.Add(Me.lblContents0)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(346, 562)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "柱"
        '
        'lnkColumnList
        '
        Me.lnkColumnList.AutoSize = True
        Me.lnkColumnList.Location = New System.Drawing.Point(8, 10)
        Me.lnkColumnList.Name = "lnkColumnList"
        Me.lnkColumnList.TabIndex = 0
        Me.lnkColumnList.TabStop = True
        Me.lnkColumnList.Text = "柱リストの編集"
        '
        'lnkColumnCopy
        '
        Me.lnkColumnCopy.AutoSize = True
        Me.lnkColumnCopy.Location = New System.Drawing.Point(8, 32)
        Me.lnkColumnCopy.Name = "lnkColumnCopy"
        Me.lnkColumnCopy.TabIndex = 1
        Me.lnkColumnCopy.TabStop = True
        Me.lnkColumnCopy.Text = "下の階の柱の配置をコピー"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "配置する柱"
        '
        'lvColumn
        '
        Me.lvColumn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvColumn.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvColumn.FullRowSelect = True
        Me.lvColumn.HideSelection = False
        Me.lvColumn.Location = New System.Drawing.Point(8, 80)
        Me.lvColumn.MultiSelect = False
        Me.lvColumn.Name = "lvColumn"
        Me.lvColumn.Size = New System.Drawing.Size(300, 370)
        Me.lvColumn.SmallImageList = Me.imgListColumn
        Me.lvColumn.TabIndex = 3
        Me.lvColumn.UseCompatibleStateImageBehavior = False
        Me.lvColumn.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "名称"
        Me.ColumnHeader1.Width = 110
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "断面"
        Me.ColumnHeader2.Width = 170
        '
        'imgListColumn
        '
        Me.imgListColumn.ImageSize = New System.Drawing.Size(16, 16)
        '
        'lblContents0
        '
        Me.lblContents0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContents0.Location = New System.Drawing.Point(8, 460)
        Me.lblContents0.Name = "lblContents0"
        Me.lblContents0.Size = New System.Drawing.Size(300, 90)
        Me.lblContents0.TabIndex = 4
        Me.lblContents0.Text = "配置する柱を選択して , グリッドの交点をクリックします ( 最上階には配置できません )"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lnkBeamList)
        Me.TabPage2.Controls.Add(Me.lnkBeamCopy)
        Me.TabPage2.Controls.Add(Me.lnkUndoNode)
        Me.TabPage2.Controls.Add(Me.chkRepeat)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.lvBeam)
        Me.TabPage2.Controls.Add(Me.lblContents1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(346, 562)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "大梁"
        '
        'lnkBeamList
        '
        Me.lnkBeamList.AutoSize = True
        Me.lnkBeamList.Location = New System.Drawing.Point(8, 10)
        Me.lnkBeamList.Name = "lnkBeamList"
        Me.lnkBeamList.TabIndex = 0
        Me.lnkBeamList.TabStop = True
        Me.lnkBeamList.Text = "大梁リストの編集"
        '
        'lnkBeamCopy
        '
        Me.lnkBeamCopy.AutoSize = True
        Me.lnkBeamCopy.Location = New System.Drawing.Point(8, 32)
        Me.lnkBeamCopy.Name = "lnkBeamCopy"
        Me.lnkBeamCopy.TabIndex = 1
        Me.lnkBeamCopy.TabStop = True
        Me.lnkBeamCopy.Text = "下の階の大梁の配置をコピー"
        '
        'lnkUndoNode
        '
        Me.lnkUndoNode.AutoSize = True
        Me.lnkUndoNode.Location = New System.Drawing.Point(180, 10)
        Me.lnkUndoNode.Name = "lnkUndoNode"
        Me.lnkUndoNode.TabIndex = 2
        Me.lnkUndoNode.TabStop = True
        Me.lnkUndoNode.Text = "始端の選択を解除"
        '
        'chkRepeat
        '
        Me.chkRepeat.AutoSize = True
        Me.chkRepeat.Location = New System.Drawing.Point(180, 31)
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.TabIndex = 3
        Me.chkRepeat.Text = "連続して配置"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "配置する大梁"
        '
        'lvBeam
        '
        Me.lvBeam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvBeam.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvBeam.FullRowSelect = True
        Me.lvBeam.HideSelection = False
        Me.lvBeam.Location = New System.Drawing.Point(8, 80)
        Me.lvBeam.MultiSelect = False
        Me.lvBeam.Name = "lvBeam"
        Me.lvBeam.Size = New System.Drawing.Size(300, 370)
        Me.lvBeam.SmallImageList = Me.imgListBeam
        Me.lvBeam.TabIndex = 5
        Me.lvBeam.UseCompatibleStateImageBehavior = False
        Me.lvBeam.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "名称"
        Me.ColumnHeader3.Width = 110
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "断面"
        Me.ColumnHeader4.Width = 170
        '
        'imgListBeam
        '
        Me.imgListBeam.ImageSize = New System.Drawing.Size(16, 16)
        '
        'lblContents1
        '
        Me.lblContents1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContents1.Location = New System.Drawing.Point(8, 460)
        Me.lblContents1.Name = "lblContents1"
        Me.lblContents1.Size = New System.Drawing.Size(300, 90)
        Me.lblContents1.TabIndex = 6
        Me.lblContents1.Text = "配置する大梁を選択して , 始端の節点と同じ軸上の終端の節点を順にクリックします ( 終端の先の軸外をクリックすると片持梁になります )"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lnkSlabSet)
        Me.TabPage3.Controls.Add(Me.lnkSubBeam)
        Me.TabPage3.Controls.Add(Me.lnkLoadList)
        Me.TabPage3.Controls.Add(Me.lnkSlabCopy)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.lvSlabSet)
        Me.TabPage3.Controls.Add(Me.lblContents2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(346, 562)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "床組"
        '
        'lnkSlabSet
        '
        Me.lnkSlabSet.AutoSize = True
        Me.lnkSlabSet.Location = New System.Drawing.Point(8, 10)
        Me.lnkSlabSet.Name = "lnkSlabSet"
        Me.lnkSlabSet.TabIndex = 0
        Me.lnkSlabSet.TabStop = True
        Me.lnkSlabSet.Text = "床組リストの編集"
        '
        'lnkSubBeam
        '
        Me.lnkSubBeam.AutoSize = True
        Me.lnkSubBeam.Location = New System.Drawing.Point(8, 32)
        Me.lnkSubBeam.Name = "lnkSubBeam"
        Me.lnkSubBeam.TabIndex = 1
        Me.lnkSubBeam.TabStop = True
        Me.lnkSubBeam.Text = "小梁リストの編集"
        '
        'lnkLoadList
        '
        Me.lnkLoadList.AutoSize = True
        Me.lnkLoadList.Location = New System.Drawing.Point(160, 10)
        Me.lnkLoadList.Name = "lnkLoadList"
        Me.lnkLoadList.TabIndex = 2
        Me.lnkLoadList.TabStop = True
        Me.lnkLoadList.Text = "荷重・床リストの編集"
        '
        'lnkSlabCopy
        '
        Me.lnkSlabCopy.AutoSize = True
        Me.lnkSlabCopy.Location = New System.Drawing.Point(160, 32)
        Me.lnkSlabCopy.Name = "lnkSlabCopy"
        Me.lnkSlabCopy.TabIndex = 3
        Me.lnkSlabCopy.TabStop = True
        Me.lnkSlabCopy.Text = "下の階の床組をコピー"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "配置する床組"
        '
        'lvSlabSet
        '
        Me.lvSlabSet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvSlabSet.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvSlabSet.FullRowSelect = True
        Me.lvSlabSet.HideSelection = False
        Me.lvSlabSet.Location = New System.Drawing.Point(8, 80)
        Me.lvSlabSet.MultiSelect = False
        Me.lvSlabSet.Name = "lvSlabSet"
        Me.lvSlabSet.Size = New System.Drawing.Size(300, 370)
        Me.lvSlabSet.SmallImageList = Me.imgListSlab
        Me.lvSlabSet.TabIndex = 5
        Me.lvSlabSet.UseCompatibleStateImageBehavior = False
        Me.lvSlabSet.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "名称"
        Me.ColumnHeader5.Width = 110
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "メモ"
        Me.ColumnHeader6.Width = 170
        '
        'imgListSlab
        '
        Me.imgListSlab.ImageSize = New System.Drawing.Size(16, 16)
        '
        'lblContents2
        '
        Me.lblContents2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContents2.Location = New System.Drawing.Point(8, 460)
        Me.lblContents2.Name = "lblContents2"
        Me.lblContents2.Size = New System.Drawing.Size(300, 90)
        Me.lblContents2.TabIndex = 6
        Me.lblContents2.Text = "配置する床組を選択して , 大梁で囲まれた区画の内側をクリックします ( 区画の外側をクリックすると片持床になります )"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lnkWall)
        Me.TabPage4.Controls.Add(Me.lnkBrace)
        Me.TabPage4.Controls.Add(Me.lnkWallCopy)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.lvWall)
        Me.TabPage4.Controls.Add(Me.lblContents3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(346, 562)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "壁面"
        '
        'lnkWall
        '
        Me.lnkWall.AutoSize = True
        Me.lnkWall.Location = New System.Drawing.Point(8, 10)
        Me.lnkWall.Name = "lnkWall"
        Me.lnkWall.TabIndex = 0
        Me.lnkWall.TabStop = True
        Me.lnkWall.Text = "壁面リストの編集"
        '
        'lnkBrace
        '
        Me.lnkBrace.AutoSize = True
        Me.lnkBrace.Location = New System.Drawing.Point(8, 32)
        Me.lnkBrace.Name = "lnkBrace"
        Me.lnkBrace.TabIndex = 1
        Me.lnkBrace.TabStop = True
        Me.lnkBrace.Text = "ブレースリストの編集"
        '
        'lnkWallCopy
        '
        Me.lnkWallCopy.AutoSize = True
        Me.lnkWallCopy.Location = New System.Drawing.Point(160, 10)
        Me.lnkWallCopy.Name = "lnkWallCopy"
        Me.lnkWallCopy.TabIndex = 2
        Me.lnkWallCopy.TabStop = True
        Me.lnkWallCopy.Text = "下の階の壁面をコピー"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "配置する壁面"
        '
        'lvWall
        '
        Me.lvWall.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvWall.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lvWall.FullRowSelect = True
        Me.lvWall.HideSelection = False
        Me.lvWall.Location = New System.Drawing.Point(8, 80)
        Me.lvWall.MultiSelect = False
        Me.lvWall.Name = "lvWall"
        Me.lvWall.Size = New System.Drawing.Size(300, 370)
        Me.lvWall.SmallImageList = Me.imgListWall
        Me.lvWall.TabIndex = 4
        Me.lvWall.UseCompatibleStateImageBehavior = False
        Me.lvWall.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "名称"
        Me.ColumnHeader7.Width = 110
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "メモ"
        Me.ColumnHeader8.Width = 170
        '
        'imgListWall
        '
        Me.imgListWall.ImageSize = New System.Drawing.Size(16, 16)
        '
        'lblContents3
        '
        Me.lblContents3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContents3.Location = New System.Drawing.Point(8, 460)
        Me.lblContents3.Name = "lblContents3"
        Me.lblContents3.Size = New System.Drawing.Size(300, 90)
        Me.lblContents3.TabIndex = 5
        Me.lblContents3.Text = "配置する壁面を選択して , 大梁をクリックします"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lnkUserLoadList)
        Me.TabPage5.Controls.Add(Me.lnkLoadCopy)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.lvUserLoad)
        Me.TabPage5.Controls.Add(Me.lblContents4)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(346, 562)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "追加荷重"
        '
        'lnkUserLoadList
        '
        Me.lnkUserLoadList.AutoSize = True
        Me.lnkUserLoadList.Location = New System.Drawing.Point(8, 10)
        Me.lnkUserLoadList.Name = "lnkUserLoadList"
        Me.lnkUserLoadList.TabIndex = 0
        Me.lnkUserLoadList.TabStop = True
        Me.lnkUserLoadList.Text = "追加荷重リストの編集"
        '
        'lnkLoadCopy
        '
        Me.lnkLoadCopy.AutoSize = True
        Me.lnkLoadCopy.Location = New System.Drawing.Point(8, 32)
        Me.lnkLoadCopy.Name = "lnkLoadCopy"
        Me.lnkLoadCopy.TabIndex = 1
        Me.lnkLoadCopy.TabStop = True
        Me.lnkLoadCopy.Text = "下の階の追加荷重をコピー"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "配置する追加荷重"
        '
        'lvUserLoad
        '
        Me.lvUserLoad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvUserLoad.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11})
        Me.lvUserLoad.FullRowSelect = True
        Me.lvUserLoad.HideSelection = False
        Me.lvUserLoad.Location = New System.Drawing.Point(8, 80)
        Me.lvUserLoad.MultiSelect = False
        Me.lvUserLoad.Name = "lvUserLoad"
        Me.lvUserLoad.Size = New System.Drawing.Size(300, 370)
        Me.lvUserLoad.SmallImageList = Me.imgListUserLoad
        Me.lvUserLoad.TabIndex = 3
        Me.lvUserLoad.UseCompatibleStateImageBehavior = False
        Me.lvUserLoad.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "名称"
        Me.ColumnHeader10.Width = 110
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "メモ"
        Me.ColumnHeader11.Width = 170
        '
        'imgListUserLoad
        '
        Me.imgListUserLoad.ImageSize = New System.Drawing.Size(16, 16)
        '
        'lblContents4
        '
        Me.lblContents4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContents4.Location = New System.Drawing.Point(8, 460)
        Me.lblContents4.Name = "lblContents4"
        Me.lblContents4.Size = New System.Drawing.Size(300, 90)
        Me.lblContents4.TabIndex = 4
        Me.lblContents4.Text = "配置する追加荷重を選択して , 大梁をクリックします"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label5)
        Me.TabPage6.Controls.Add(Me.radResult0)
        Me.TabPage6.Controls.Add(Me.radResult1)
        Me.TabPage6.Controls.Add(Me.lstLoad1)
        Me.TabPage6.Controls.Add(Me.radResult2)
        Me.TabPage6.Controls.Add(Me.lstLoad2)
        Me.TabPage6.Controls.Add(Me.radResult3)
        Me.TabPage6.Controls.Add(Me.lstLoad3)
        Me.TabPage6.Controls.Add(Me.radResult4)
        Me.TabPage6.Controls.Add(Me.lstLoad4)
        Me.TabPage6.Controls.Add(Me.radResult5)
        Me.TabPage6.Controls.Add(Me.lstLoad5)
        Me.TabPage6.Controls.Add(Me.Label7)
        Me.TabPage6.Controls.Add(Me.lstMatItem)
        Me.TabPage6.Controls.Add(Me.lnkShowMat)
        Me.TabPage6.Controls.Add(Me.lnkPrintMat)
        Me.TabPage6.Controls.Add(Me.lnkSubMemb)
        Me.TabPage6.Controls.Add(Me.Label2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(346, 562)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "軸組/結果"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "表示する内容"
        '
        'radResult0
        '
        Me.radResult0.AutoSize = True
        Me.radResult0.Location = New System.Drawing.Point(8, 32)
        Me.radResult0.Name = "radResult0"
        Me.radResult0.TabIndex = 1
        Me.radResult0.TabStop = True
        Me.radResult0.Text = "軸組図"
        '
        'radResult1
        '
        Me.radResult1.AutoSize = True
        Me.radResult1.Enabled = False
        Me.radResult1.Location = New System.Drawing.Point(8, 56)
        Me.radResult1.Name = "radResult1"
        Me.radResult1.TabIndex = 2
        Me.radResult1.Text = "荷重項"
        '
        'lstLoad1
        '
        Me.lstLoad1.Enabled = False
        Me.lstLoad1.ItemHeight = 15
        Me.lstLoad1.Items.AddRange(New Object() {"常時", "積雪時", "風圧時1", "風圧時2"})
        Me.lstLoad1.Location = New System.Drawing.Point(24, 78)
        Me.lstLoad1.Name = "lstLoad1"
        Me.lstLoad1.Size = New System.Drawing.Size(130, 68)
        Me.lstLoad1.TabIndex = 3
        '
        'radResult2
        '
        Me.radResult2.AutoSize = True
        Me.radResult2.Enabled = False
        Me.radResult2.Location = New System.Drawing.Point(8, 152)
        Me.radResult2.Name = "radResult2"
        Me.radResult2.TabIndex = 4
        Me.radResult2.Text = "節点重量"
        '
        'lstLoad2
        '
        Me.lstLoad2.Enabled = False
        Me.lstLoad2.ItemHeight = 15
        Me.lstLoad2.Items.AddRange(New Object() {"常時", "積雪時", "地震時"})
        Me.lstLoad2.Location = New System.Drawing.Point(24, 174)
        Me.lstLoad2.Name = "lstLoad2"
        Me.lstLoad2.Size = New System.Drawing.Size(130, 53)
        Me.lstLoad2.TabIndex = 5
        '
        'radResult3
        '
        Me.radResult3.AutoSize = True
        Me.radResult3.Enabled = False
        Me.radResult3.Location = New System.Drawing.Point(8, 233)
        Me.radResult3.Name = "radResult3"
        Me.radResult3.TabIndex = 6
        Me.radResult3.Text = "応力図"
        '
        'lstLoad3
        '
        Me.lstLoad3.Enabled = False
        Me.lstLoad3.ItemHeight = 15
        Me.lstLoad3.Items.AddRange(New Object() {"常時", "積雪時", "地震時1", "地震時2", "風圧時1", "風圧時2"})
        Me.lstLoad3.Location = New System.Drawing.Point(24, 255)
        Me.lstLoad3.Name = "lstLoad3"
        Me.lstLoad3.Size = New System.Drawing.Size(130, 98)
        Me.lstLoad3.TabIndex = 7
        '
        'radResult4
        '
        Me.radResult4.AutoSize = True
        Me.radResult4.Enabled = False
        Me.radResult4.Location = New System.Drawing.Point(160, 32)
        Me.radResult4.Name = "radResult4"
        Me.radResult4.TabIndex = 8
        Me.radResult4.Text = "節点変位"
        '
        'lstLoad4
        '
        Me.lstLoad4.Enabled = False
        Me.lstLoad4.ItemHeight = 15
        Me.lstLoad4.Items.AddRange(New Object() {"常時", "積雪時", "地震時1", "地震時2", "風圧時1", "風圧時2"})
        Me.lstLoad4.Location = New System.Drawing.Point(172, 54)
        Me.lstLoad4.Name = "lstLoad4"
        Me.lstLoad4.Size = New System.Drawing.Size(110, 98)
        Me.lstLoad4.TabIndex = 9
        '
        'radResult5
        '
        Me.radResult5.AutoSize = True
        Me.radResult5.Enabled = False
        Me.radResult5.Location = New System.Drawing.Point(160, 160)
        Me.radResult5.Name = "radResult5"
        Me.radResult5.TabIndex = 10
        Me.radResult5.Text = "検定比"
        '
        'lstLoad5
        '
        Me.lstLoad5.Enabled = False
        Me.lstLoad5.ItemHeight = 15
        Me.lstLoad5.Items.AddRange(New Object() {"常時", "積雪時", "地震時1", "地震時2", "風圧時1", "風圧時2"})
        Me.lstLoad5.Location = New System.Drawing.Point(172, 182)
        Me.lstLoad5.Name = "lstLoad5"
        Me.lstLoad5.Size = New System.Drawing.Size(110, 98)
        Me.lstLoad5.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 368)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "断面計算書"
        '
        'lstMatItem
        '
        Me.lstMatItem.Enabled = False
        Me.lstMatItem.ItemHeight = 15
        Me.lstMatItem.Items.AddRange(New Object() {"大梁", "柱", "片持梁", "トラス材 ( ブレース等 )", "耐風梁", "地中梁"})
        Me.lstMatItem.Location = New System.Drawing.Point(8, 390)
        Me.lstMatItem.Name = "lstMatItem"
        Me.lstMatItem.Size = New System.Drawing.Size(150, 98)
        Me.lstMatItem.TabIndex = 13
        '
        'lnkShowMat
        '
        Me.lnkShowMat.AutoSize = True
        Me.lnkShowMat.Enabled = False
        Me.lnkShowMat.Location = New System.Drawing.Point(164, 390)
        Me.lnkShowMat.Name = "lnkShowMat"
        Me.lnkShowMat.TabIndex = 14
        Me.lnkShowMat.TabStop = True
        Me.lnkShowMat.Text = "計算書を表示"
        '
        'lnkPrintMat
        '
        Me.lnkPrintMat.AutoSize = True
        Me.lnkPrintMat.Enabled = False
        Me.lnkPrintMat.Location = New System.Drawing.Point(164, 414)
        Me.lnkPrintMat.Name = "lnkPrintMat"
        Me.lnkPrintMat.TabIndex = 15
        Me.lnkPrintMat.TabStop = True
        Me.lnkPrintMat.Text = "計算書をすべて印刷"
        '
        'lnkSubMemb
        '
        Me.lnkSubMemb.AutoSize = True
        Me.lnkSubMemb.Enabled = False
        Me.lnkSubMemb.Location = New System.Drawing.Point(164, 438)
        Me.lnkSubMemb.Name = "lnkSubMemb"
        Me.lnkSubMemb.TabIndex = 16
        Me.lnkSubMemb.TabStop = True
        Me.lnkSubMemb.Text = "小梁の設計"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 500)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(300, 60)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "計算の結果は , 計算の実行後に選べるようになります"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlScroll)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.lvInfo)
        Me.SplitContainer2.Size = New System.Drawing.Size(636, 629)
        Me.SplitContainer2.SplitterDistance = 500
        Me.SplitContainer2.TabIndex = 0
        '
        'pnlScroll
        '
        Me.pnlScroll.AutoScroll = True
        Me.pnlScroll.Controls.Add(Me.picCanvas)
        Me.pnlScroll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlScroll.Location = New System.Drawing.Point(0, 0)
        Me.pnlScroll.Name = "pnlScroll"
        Me.pnlScroll.Size = New System.Drawing.Size(636, 500)
        Me.pnlScroll.TabIndex = 0
        '
        'picCanvas
        '
        Me.picCanvas.Location = New System.Drawing.Point(0, 0)
        Me.picCanvas.Name = "picCanvas"
        Me.picCanvas.Size = New System.Drawing.Size(640, 480)
        Me.picCanvas.TabIndex = 0
        Me.picCanvas.TabStop = False
        '
        'lvInfo
        '
        Me.lvInfo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9})
        Me.lvInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvInfo.FullRowSelect = True
        Me.lvInfo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvInfo.Location = New System.Drawing.Point(0, 0)
        Me.lvInfo.MultiSelect = False
        Me.lvInfo.Name = "lvInfo"
        Me.lvInfo.Size = New System.Drawing.Size(636, 125)
        Me.lvInfo.SmallImageList = Me.imgListInfo
        Me.lvInfo.TabIndex = 0
        Me.lvInfo.UseCompatibleStateImageBehavior = False
        Me.lvInfo.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "メッセージ"
        Me.ColumnHeader9.Width = 1200
        '
        'imgListInfo
        '
        Me.imgListInfo.ImageSize = New System.Drawing.Size(16, 16)
        '
        'blank placeholder images
        '
        Dim blank As New System.Drawing.Bitmap(16, 16)
        For Each il As System.Windows.Forms.ImageList In New System.Windows.Forms.ImageList() {Me.imgListColumn, Me.imgListBeam, Me.imgListSlab, Me.imgListWall, Me.imgListUserLoad, Me.imgListInfo}
            For i As Integer = 0 To 7
                il.Images.Add(blank)
            Next
        Next
        For Each b As System.Windows.Forms.ToolStripButton In New System.Windows.Forms.ToolStripButton() {Me.btnOpen, Me.btnSave, Me.btnPrnStyle, Me.btnPrint, Me.btnPreview, Me.btnZoomIn, Me.btnZoomOut, Me.btnCalc, Me.btnResult, Me.btnHelp}
            b.Image = blank
        Next
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "ezSteel"
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "かんたん鉄骨造"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.tabContents.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.pnlScroll.ResumeLayout(False)
        CType(Me.picCanvas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
