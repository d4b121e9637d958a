' The DesignerGenerated attribute marks this class as maintained by the Windows Forms designer, so
' the designer may regenerate the member declarations in the region below, and hand edits there
' can be overwritten.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form デザイナで生成されたコード "

    'Windows フォーム デザイナで必要です。

    Friend WithEvents radResult1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Each control field is declared WithEvents, so any method whose Handles clause names the
    ''' field is attached automatically. Assigning a new control to the field moves those handlers
    ''' onto the new instance.
    ''' </summary>
    Friend WithEvents radResult0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lstLoad4 As System.Windows.Forms.ListBox
    Friend WithEvents lstLoad3 As System.Windows.Forms.ListBox
    Friend WithEvents lstLoad1 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' The radio series runs from radResult0 to radResult5, which is six buttons. The list series
    ''' runs from lstLoad1 to lstLoad5, which is five boxes. Equal suffix numbers therefore do not
    ''' pair the two series one to one.
    ''' </summary>
    Friend WithEvents radResult4 As System.Windows.Forms.RadioButton
    Friend WithEvents radResult3 As System.Windows.Forms.RadioButton
    Friend WithEvents radResult2 As System.Windows.Forms.RadioButton
    Friend WithEvents lstLoad2 As System.Windows.Forms.ListBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblContents4 As System.Windows.Forms.Label
    Friend WithEvents lnkUserLoadList As System.Windows.Forms.LinkLabel
    Friend WithEvents lvUserLoad As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents imgListUserLoad As System.Windows.Forms.ImageList
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstLoad5 As System.Windows.Forms.ListBox
    Friend WithEvents radResult5 As System.Windows.Forms.RadioButton
    Friend WithEvents lnkShowMat As System.Windows.Forms.LinkLabel
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' No filter is set on the open and save dialogs in these declarations; defFilter below holds
    ''' text in the form these dialogs accept.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lnkBeamCopy As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSlabCopy As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkWallCopy As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelBeam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelSlab As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelWall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkLoadCopy As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuDelUserLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstMatItem As System.Windows.Forms.ListBox
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuListClean As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkSubMemb As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkPrintMat As System.Windows.Forms.LinkLabel

#End Region

#Region " 定数宣言 "

    Private Const appName As String = "かんたん鉄骨造"
    ''' <summary>
    ''' The filter is made of pairs, each a display text and a wildcard pattern separated by "|".
    ''' The first pair shows only .ezs files and the second shows every file. With the default
    ''' FilterIndex of 1, the .ezs pair is selected when a dialog opens.
    ''' </summary>
    Private Const defFilter As String = "かんたん鉄骨造 (*.ezs)|*.ezs|すべてのファイル(*.*)|*.*"
    Private Const titleNone As String = "無題"
    ''' <summary>
    ''' msgSave asks whether to save data that has changed, and msgEmpty asks for the building's
    ''' basic information to be entered as a new file.
    ''' </summary>
    Private Const msgSave As String = "データが変更されています. 保存しますか?"
    Private Const msgEmpty As String = "建物の基本情報 (新規作成) を入力してください"
#End Region

#Region " 変数定義 "

    '-- 作業情報

    '-- 建物情報

    '-- 表示情報
    ' 注意: 拡大は表示できる領域を過度に桁上げすると，ビットイメージの生成 (他のアプリケーションも同じ) で
    ' エラーが発生する場合があり (開発時にたまたま確認からかも; 環境により確認すること)．上限は 10 程度であった．
    Private Const maxZoom As Integer = 10       'ズーム最大値
    ''' <summary>
    ''' lenPix is a Double, so values derived from it keep their fractions instead of being
    ''' truncated the way the Integer font sizes would be.
    ''' </summary>
    Private lenPix As Double
    ''' <summary>
    ''' Color is a structure, so each of these fields holds its own copy. Assigning one colour field
    ''' to another does not link them, and later changes to one leave the other as it was.
    ''' </summary>
    Private colorCanvas As Color
    Private colorColumn As Color
    Private colorBeam As Color
    Private colorArea As Color
    Private colorSubBeam As Color
    Private colorWall As Color
    Private colorNode As Color
    Private colorSup As Color
    Private colorBlue As Color
    Private colorOrange As Color
    '-- モジュールでの設定
    Private hFont As Integer, wFont As Integer  'フォント・サイズ・半角-2/全角-1
    ''' <summary>
    ''' The plan views are viewContents 0 to 4; the tab switch takes any code from viewFrame up as
    ''' an elevation. Adding a plan view means raising this value with it.
    ''' </summary>
    Private Const viewFrame As Integer = 5  '表示項目数の設定

    '-- 作業表示の状態

    '-- 作業モード状態

    '-- 作業状態 (Boolean型だが動的に通知されている)

    '-- レジストリ設定
    Private Const keyStart As String = "Software\Structure\ezSteel\Startup"
    ''' <summary>
    ''' urlRoot ends in "/", so a page name appended by plain string concatenation resolves inside
    ''' that folder rather than replacing its last segment.
    ''' </summary>
    Private Const urlRoot As String = "https://www.steelsoft.example/ezsteel/"

    '-- サブルーチン内での使用
    Private pathRecent As String            '最近使用したファイルパスの取得変数
    ''' <summary>
    ''' These String fields hold Nothing until code assigns them. The Visual Basic = operator treats
    ''' Nothing and "" as equal, but calling a member such as Length on Nothing throws.
    ''' </summary>
    Private pathList1 As String             'ファイル・リストの格納領域
    Private pathList2 As String

#End Region
End Class
