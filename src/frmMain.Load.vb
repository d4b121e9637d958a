' Sets up the main form when it loads. It builds paths in three places: the recent-file list in a
' per-user application-data folder, the work and list files in the temp folder, and the program's
' own folder. It then reads the saved settings, sizes the window, initialises the shape data and
' controls, fetches the current floor's plan, sets the title and status bars, and loads the
' recent-file history.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim curDir As String

        curDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        If Microsoft.VisualBasic.Right(curDir, 1) <> "\" Then curDir = curDir & "\"
        curDir = curDir & "Structure\ezSteel"
        If System.IO.Directory.Exists(curDir) = False Then _
            System.IO.Directory.CreateDirectory(curDir)
        pathRecent = curDir & "\files.bin"

        ' The local curDir is reused from here, so the work files and list stashes go to the temp
        ' folder.
        curDir = System.IO.Path.GetTempPath()
        If Microsoft.VisualBasic.Right(curDir, 1) <> "\" Then curDir = curDir & "\"

        ' MainModule.curDir is a separate variable that holds the program's own folder, with a
        ' trailing backslash.
        MainModule.curDir = Application.ExecutablePath
        MainModule.curDir = System.IO.Path.GetDirectoryName(MainModule.curDir)
        If Microsoft.VisualBasic.Right(MainModule.curDir, 1) <> "\" Then MainModule.curDir = MainModule.curDir & "\"

        '作業用データのロード
        pathBeam = curDir & "ezsteel.wr1"           '梁
        pathColumn = curDir & "ezsteel.wr2"         '柱
        pathCanti = curDir & "ezsteel.wr3"          'キャンチ
        pathTruss = curDir & "ezsteel.wr4"          'トラス
        pathWind = curDir & "ezsteel.wr5"           '筋かい
        pathRCBeam = curDir & "ezsteel.wr6"         'RC梁

        ' The list stashes are this process's own, so another running copy can't overwrite them.
        pathList1 = curDir & "ezsList1_" & Process.GetCurrentProcess().Id & ".bin"
        pathList2 = curDir & "ezsList2_" & Process.GetCurrentProcess().Id & ".bin"
        pathWork = curDir

        'レジストリから前回の設定を読み込み
        getRegistry()

        'ウインドウ状態の設定
        If winStat = 0 Then
            ' Uses 90% of the working area with a 5% margin at the top and left, so the window is
            ' centred; a 1000-pixel-high area gives height 900 and top 50.
            Me.Height = Screen.GetWorkingArea(Me).Height * 0.9
            Me.Width = Screen.GetWorkingArea(Me).Width * 0.9
            Me.Top = Screen.GetWorkingArea(Me).Height * 0.05
            Me.Left = Screen.GetWorkingArea(Me).Width * 0.05
        Else
            WindowState = FormWindowState.Maximized
        End If

        cboColor.SelectedIndex = colorMode

        '形鋼形状データの初期化
        Call MainModule.initShape()
        Call initData()

        'フォントサイズの取得
        hFont = stdFont.Height
        ' Integer division, so a font height of 15 gives 7.
        wFont = hFont \ 2

        'コントロールの初期化
        initControl()
        plan = getPlanData(curFloor)
        Call setScale()

        'タイトルバー，ステータスバーの設定
        Call setTitleBar()
        Call initStatusBar()

        OpenFileDialog1.Filter = defFilter
        SaveFileDialog1.Filter = defFilter

        '履歴を更新
        Call readRecentFile()
    End Sub

End Class
