' Saves and loads the building model as a binary file and rebuilds the form after a load. It also
' keeps a recent-files list in a separate binary file, reads and writes window and color settings
' under the current user's registry key, and runs two license checks. dataToFile and fileToData
' must keep the same field order: an id and a version number, the element counts, the shape
' record, the element arrays, the print and zoom settings, the per-floor grid, and a trailer.
' Every file routine here uses file number 1, so only one of them may have it open at a time.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the whole model to path, or to curPath when path is empty, and returns 1 on success
    ''' or 0 after showing an error. All counts are written before the arrays so that fileToData can
    ''' size each list from its count before reading the records.
    ''' </summary>
    Private Function dataToFile(Optional ByVal path As String = "") As Integer
        If path = "" Then path = curPath
        Try
            FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
            ' fileToData rejects any file whose first integer is not appId, and uses verNo to
            ' choose which later fields to read.
            Dim verCode As Integer = appId
            ' fileToData reads barNum and listBar only above version 4 and prnPageNum2 only above
            ' version 5. It applies the direction correction only below version 7, so files
            ' written with 7 skip it.
            Dim verNo As Integer = 7
            FilePut(1, verCode)
            FilePut(1, verNo)
            FilePut(1, listColumn.Count)
            FilePut(1, listBeam.Count)
            FilePut(1, listLoad.Count)
            FilePut(1, listSlab.Count)
            FilePut(1, listSubBeam.Count)
            FilePut(1, listSlabSet.Count)
            FilePut(1, listBrace.Count)
            FilePut(1, listWall.Count)
            FilePut(1, listUserLoad.Count)
            FilePut(1, listBar.Count)
            ' shape goes before the lists because fileToData needs its xnum, ynum and znum2 before
            ' it reaches the floor grid loop.
            FilePut(1, shape)
            FilePut(1, listColumn)
            FilePut(1, listBeam)
            FilePut(1, listLoad)
            FilePut(1, listSlab)
            FilePut(1, listSubBeam)
            FilePut(1, listSlabSet)
            FilePut(1, listBrace)
            FilePut(1, listWall)
            FilePut(1, listUserLoad)
            FilePut(1, listBar)
            FilePut(1, print)
            FilePut(1, zoomNum)
            Dim zoneSize As Integer = numPlanView '区域数
            FilePut(1, zoneSize)
            ' The grid is written floor by floor (shape.znum2 floors), then by x, then by y, then
            ' zone indexes 0 through zoneSize inclusive, so each cell holds zoneSize + 1 values.
            ' For example, 2 floors, a 3 by 4 grid and zoneSize 5 give 2*3*4*6 = 144 integers.
            ' fileToData loops in exactly this order.
            For j As Integer = 0 To shape.znum2 - 1
                For x = 0 To shape.xnum - 1
                    For y = 0 To shape.ynum - 1
                        For m As Integer = 0 To zoneSize
                            FilePut(1, listFloor(j).dati(x, y, m))
                        Next
                    Next
                Next
            Next
            FilePut(1, prnPageNum2)
            ' Three zero integers pad the end of the file, and fileToData never reads them.
            Dim iZero As Integer = 0
            FilePut(1, iZero)
            FilePut(1, iZero)
            FilePut(1, iZero)
            FileClose(1)

            dataToFile = 1 '正常書き出し
        Catch ex As Exception
            ' Closing here frees file number 1 for later file routines even when the write failed
            ' partway.
            FileClose(1)
            showError("ファイルの書き出し中にエラーが発生しました")
            dataToFile = 0
        End Try
    End Function
    ''' <summary>
    ''' Reads a file written by dataToFile into the model and returns 1 on success. It returns 0
    ''' after an error message for a wrong id, a version below 3 or any read failure. Each list is
    ''' grown to its stored count, through its init routine or ReDim Preserve, before its FileGet.
    ''' With a count of 0 the loop does nothing, and the list keeps whatever size it already had.
    ''' Older layouts are upgraded: version 3 beams go through beamOld, files up to version 4 get
    ''' only initBarList(0), and files up to version 5 get a page count of 1.
    ''' </summary>
    Private Function fileToData(ByVal path As String) As Integer
        Dim i, j As Integer
        Dim verCode, verNo As Integer
        Dim colNum, beamNum, loadNum, slabNum As Integer
        Dim subBeamNum, slabSetNum As Integer
        Dim braceNum, wallNum As Integer
        Dim userloadNum As Integer
        Dim barNum As Integer
        Dim beamOld() As OneBeam = Nothing

        Try
            FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
            FileGet(1, verCode)
            If verCode <> appId Then
                showError("ファイルの書式に誤りがあります")
                FileClose(1)
                fileToData = 0 'データ異常
                Exit Function
            End If
            FileGet(1, verNo)
            If verNo < 3 Then
                showError("旧バージョンのデータは読み込めません")
                FileClose(1)
                fileToData = 0 'データ異常
                Exit Function
            End If
            FileGet(1, colNum)
            FileGet(1, beamNum)
            FileGet(1, loadNum)
            FileGet(1, slabNum)
            FileGet(1, subBeamNum)
            FileGet(1, slabSetNum)
            FileGet(1, braceNum)
            FileGet(1, wallNum)
            FileGet(1, userloadNum)
            ' barNum exists only from version 5 on; for older files it stays 0 and is not used
            ' below.
            If verNo > 4 Then FileGet(1, barNum)

            FileGet(1, shape)
            For i = 0 To colNum - 1
                initColumnList(i)
            Next
            FileGet(1, listColumn)

            For i = 0 To beamNum - 1
                initBeamList(i)
            Next
            ' Only version 3 reaches this branch. Its beams use the older OneBeam layout, so each
            ' beamOld entry gets arrays of exactly 22 integers, 15 doubles and 5 shape values
            ' before FileGet reads them. The fields are then copied one by one into listBeam,
            ' which initBeamList has already allocated.
            If verNo < 4 Then
                For i = 0 To beamNum - 1
                    ReDim Preserve beamOld(i)
                    beamOld(i).dati = New Integer(21) {}
                    beamOld(i).datf = New Double(14) {}
                    beamOld(i).shape = New Double(4) {}
                Next
                FileGet(1, beamOld)
                For i = 0 To beamNum - 1
                    listBeam(i).name = beamOld(i).name
                    For j = 0 To 21
                        listBeam(i).dati(j) = beamOld(i).dati(j)
                    Next
                    For j = 0 To 14
                        listBeam(i).datf(j) = beamOld(i).datf(j)
                    Next
                    For j = 0 To 4
                        listBeam(i).shape(j) = beamOld(i).shape(j)
                    Next
                    listBeam(i).section = beamOld(i).section
                    listBeam(i).section2 = beamOld(i).section2
                    listBeam(i).section3 = beamOld(i).section3
                    listBeam(i).depth = beamOld(i).depth
                    listBeam(i).used = beamOld(i).used
                    listBeam(i).imgIndex = beamOld(i).imgIndex
                Next
            Else
                FileGet(1, listBeam)
            End If

            For i = 0 To loadNum - 1
                initLoadList(i)
            Next
            FileGet(1, listLoad)

            ' listSlab, listSubBeam and listBrace are only resized here; no init routine runs on
            ' their entries, unlike the other lists.
            For i = 0 To slabNum - 1
                ReDim Preserve listSlab(i)
            Next
            FileGet(1, listSlab)

            For i = 0 To subBeamNum - 1
                ReDim Preserve listSubBeam(i)
            Next
            FileGet(1, listSubBeam)

            For i = 0 To slabSetNum - 1
                initSlabSetList(i)
            Next
            FileGet(1, listSlabSet)

            For i = 0 To braceNum - 1
                ReDim Preserve listBrace(i)
            Next
            FileGet(1, listBrace)

            For i = 0 To wallNum - 1
                initWallList(i)
            Next
            FileGet(1, listWall)

            For i = 0 To userloadNum - 1
                initUserLoadList(i)
            Next
            FileGet(1, listUserLoad)

            If verNo > 4 Then
                For i = 0 To barNum - 1
                    initBarList(i)
                Next
                FileGet(1, listBar)
            Else
                initBarList(0)
            End If

            FileGet(1, print)

            FileGet(1, zoomNum)

            Dim zoneSize As Integer
            FileGet(1, zoneSize)
            ' Reads the grid in the same floor, x, y, zone order that dataToFile writes it.
            ' Nothing here resizes listFloor or its dati arrays, so they must already be big
            ' enough for the shape just read.
            For j = 0 To shape.znum2 - 1
                For x = 0 To shape.xnum - 1
                    For y = 0 To shape.ynum - 1
                        For m As Integer = 0 To zoneSize
                            FileGet(1, listFloor(j).dati(x, y, m))
                        Next
                    Next
                Next
            Next
            Call setMovez() 'フロアシフト量を求める

            If verNo > 5 Then
                FileGet(1, prnPageNum2)
            Else
                prnPageNum2 = 1
            End If

            ' This rule runs for every file version: a positive shape.dati(17) forces dati(15) to
            ' 0.
            If shape.dati(17) > 0 Then shape.dati(15) = 0 'Ver8.06.01
            If verNo < 7 Then
                ' With i running over 0 and 1, the correction touches dati(0), dati(1), resi(5)
                ' and resi(6), turning a stored 3 into 4.
                For i = 0 To 1
                    If shape.dati(i) = 3 Then shape.dati(i) = 4 'ver7.05以前の方向補正
                    If shape.resi(5 + i) = 3 Then shape.resi(5 + i) = 4 'ver7.05以前の方向補正
                Next
            End If

            FileClose(1)
            fileToData = 1 '正常読み込み
        Catch ex As Exception
            showError("ファイルの読み込み中にエラーが発生しました")
            FileClose(1)
            fileToData = 0 'データ異常
        End Try
    End Function
    ''' <summary>
    ''' On a successful load it makes path the current file and rebuilds the controls, status bar,
    ''' scale and title. It then clears the calculated and changed flags and records the path in the
    ''' recent list. On failure it resets the model instead. The canvas is redrawn in both cases.
    ''' </summary>
    Private Sub showData(ByVal path As String)
        If fileToData(path) > 0 Then
            curPath = path
            curName = System.IO.Path.GetFileNameWithoutExtension(curPath)
            plan = getPlanData(0) ' initControl's tab switch stores plan into the new floor 0
            Call initControl()
            Call setStatus() 'ステータスバー設定
            ' plan is fetched again after initControl, now for curFloor, so the displayed floor
            ' gets the loaded data.
            plan = getPlanData(curFloor) 'プラン配置データを設定
            Call setScale() '表示倍率初期設定
            Call initStatusBar()
            Call setTitleBar()
            ' Freshly loaded data has no results and no unsaved edits, so all three flags start at
            ' 0.
            calcDone = 0 '未計算
            calcChanged = 0
            saveChanged = 0
            lvInfo.Items.Clear()
            showInfo("ファイルを読み込みました. 計算結果を表示するには「計算」を実行してください", 1, -1, -1, -1)
            Call setRecentFile(path)
        Else
            ' After a failed read, shape may hold values partly read from the file, so its grid
            ' sizes are cleared before initData and initControl rebuild an empty model.
            shape.xnum = 0
            shape.ynum = 0
            shape.znum = 0
            Call initData()
            Call initControl()
        End If
        picCanvas.Refresh()
    End Sub
    ''' <summary>
    ''' Shows frmBldInfo with edited and updating set to 0. Only on OK does it pass dlg.edited to
    ''' setChanged, reset the model and refresh the plan, controls, scale, status bar, title and
    ''' canvas. The dialog is disposed whatever the result.
    ''' </summary>
    Private Sub fileNew()
        Dim dlg As New frmBldInfo
        dlg.edited = 0
        dlg.updating = 0
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            setChanged(dlg.edited)
            Call initData()
            plan = getPlanData(curFloor)
            Call initControl()
            setScale() '倍率表示更新
            Call initStatusBar()
            Call setTitleBar()
            picCanvas.Refresh()
        End If
        dlg.Dispose()

    End Sub
    ''' <summary>
    ''' Shows frmOpening modally and copies its first recent entries into the menu. It sets opening
    ''' to 1, then acts on dlg.job: 1 starts a new model, 2 loads dlg.path, and 3 asks for a file
    ''' through OpenFileDialog1. Any other job value does nothing.
    ''' </summary>
    Private Sub showOpening()
        Dim dlg As New frmOpening
        dlg.ShowDialog()

        For ii As Integer = 0 To dlg.lvRecent.Items.Count - 1
            ' setRecentMenu has menu items only for indexes 0 to 4, so at most five entries are
            ' copied.
            If ii > 4 Then Exit For
            Call setRecentMenu(ii, dlg.lvRecent.Items(ii).SubItems(1).Text, dlg.lvRecent.Items(ii).SubItems(2).Text) 'Menuに記録
        Next
        opening = 1
        Select Case dlg.job
            Case 1 '新規
                fileNew()
            Case 2 '最近
                showData(dlg.path)
            Case 3 '参照
                If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    showData(OpenFileDialog1.FileName)
                End If
        End Select
        dlg.Dispose()

    End Sub
    ''' <summary>
    ''' Makes the menu item for index 0 to 4 visible, with item2 in parentheses after item1; for
    ''' example, "A" and "B" give "A (B)". Any other index changes nothing.
    ''' </summary>
    Private Sub setRecentMenu(ByVal index As Integer, ByVal item1 As String, ByVal item2 As String)
        Dim xStr As String = item1 & " (" & item2 & ")"
        Select Case index
            Case 0
                mnuRecent0.Visible = True
                mnuRecent0.Text = xStr
            Case 1
                mnuRecent1.Visible = True
                mnuRecent1.Text = xStr
            Case 2
                mnuRecent2.Visible = True
                mnuRecent2.Text = xStr
            Case 3
                mnuRecent3.Visible = True
                mnuRecent3.Text = xStr
            Case 4
                mnuRecent4.Visible = True
                mnuRecent4.Text = xStr
        End Select
    End Sub
    ''' <summary>
    ''' Finds the entry whose filePath equals path, or appends a new one at the end, and stamps it
    ''' with the current time as yyyy/MM/dd HH:mm. Entries are never removed or reordered here, so
    ''' the list only grows.
    ''' </summary>
    Private Sub setRecentFile(ByVal path As String)
        Dim i As Integer = -1
        If listRecent Is Nothing Then
            i = 0
            ReDim listRecent(i)
        Else
            For ic As Integer = 0 To listRecent.Count - 1
                If listRecent(ic).filePath = path Then
                    i = ic
                    Exit For
                End If
            Next
            If i < 0 Then
                i = listRecent.Count
                ReDim Preserve listRecent(i)
            End If
        End If
        With listRecent(i)
            .fileTime = Now.ToString("yyyy/MM/dd HH:mm")
        End With
        listRecent(i).filePath = path
        listRecent(i).fileName = System.IO.Path.GetFileNameWithoutExtension(path)
    End Sub
    ''' <summary>
    ''' Deletes the old store, then writes the count followed by the array, the order readRecentFile
    ''' expects. When listRecent is Nothing only the delete happens. Write errors are ignored once
    ''' file number 1 is closed.
    ''' </summary>
    Private Sub saveRecentFile()
        If System.IO.File.Exists(pathRecent) Then System.IO.File.Delete(pathRecent)
        If Not listRecent Is Nothing Then
            Try
                FileOpen(1, pathRecent, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listRecent.Count)
                FilePut(1, listRecent)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Starts from Nothing and reads the count, then the array. If the file is missing or the count
    ''' is 0, listRecent stays Nothing. Read errors are ignored once file number 1 is closed.
    ''' </summary>
    Private Sub readRecentFile()
        listRecent = Nothing
        Dim i As Integer
        If System.IO.File.Exists(pathRecent) Then
            Try
                FileOpen(1, pathRecent, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, i)
                ' Each pass reallocates without Preserve, so only the last pass counts: it leaves
                ' i elements, indexes 0 to i - 1, for the FileGet below.
                For ic As Integer = 0 To i - 1
                    ReDim listRecent(ic)
                Next
                FileGet(1, listRecent)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Loads colorMode and winStat from keyStart. When the key is missing it creates the key and
    ''' sets both to 0; when reading fails it also sets both to 0. putRegistry writes Files as 1, so
    ''' if Files is absent or 0 the recent-file store is deleted and listRecent cleared, and a new
    ''' key starts with an empty recent list.
    ''' </summary>
    Private Sub getRegistry()
        Dim numFiles As Integer = 0
        Try
            Dim regkey As RegistryKey
            regkey = Registry.CurrentUser.OpenSubKey(keyStart, True)
            If regkey Is Nothing Then
                Registry.CurrentUser.CreateSubKey(keyStart)
                colorMode = 0
                winStat = 0
            Else
                colorMode = CInt(regkey.GetValue("ColorMode", 0))
                winStat = CInt(regkey.GetValue("Window", 0))
                numFiles = regkey.GetValue("Files", 0)
                regkey.Close()
            End If
        Catch ex As Exception
            colorMode = 0
            winStat = 0
        End Try
        If numFiles = 0 AndAlso System.IO.File.Exists(pathRecent) Then
            listRecent = Nothing
            System.IO.File.Delete(pathRecent)
        End If
    End Sub
    ''' <summary>
    ''' Writes colorMode, a window flag (1 when maximized, else 0), the Files marker that
    ''' getRegistry checks, and prnPageNum2. The key is opened but never created here, and
    ''' getRegistry creates it when missing. Any error is ignored, and the writes after the failing
    ''' one are skipped.
    ''' </summary>
    Private Sub putRegistry()
        Try
            Dim regkey As RegistryKey
            regkey = Registry.CurrentUser.OpenSubKey(keyStart, True)

            regkey.SetValue("ColorMode", colorMode)

            Dim winState As Integer = 0
            If WindowState = FormWindowState.Maximized Then winState = 1
            regkey.SetValue("Window", winState)

            regkey.SetValue("Files", 1)
            regkey.SetValue("PageNum2", prnPageNum2)

            regkey.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Values below 1 map to colorText and values of 1 or more to colorOrange; for example, 0.95
    ''' gives colorText and 1.0 gives colorOrange.
    ''' </summary>
    Private Function colorRatio(ByVal val As Double) As Color
        If val < 1 Then
            colorRatio = colorText
        Else
            colorRatio = colorOrange
        End If
    End Function

    ''' <summary>
    ''' Runs the executable in curDir with the -a argument through the shell and blocks until it
    ''' exits. It returns 1 only for exit code 13. A missing file, a start failure or any other exit
    ''' code returns -1.
    ''' </summary>
    Private Function keyFound() As Integer
        If System.IO.File.Exists(curDir & "RCS8_8.exe") Then
            Dim pi As New System.Diagnostics.ProcessStartInfo
            pi.UseShellExecute = True
            pi.FileName = curDir & "RCS8_8.exe"
            pi.Arguments = "-a"
            Try
                Dim Proc As System.Diagnostics.Process
                Proc = System.Diagnostics.Process.Start(pi)
                Proc.WaitForExit()
                If Proc.ExitCode = 13 Then
                    keyFound = 1
                Else
                    keyFound = -1
                End If
            Catch ex As Exception
                keyFound = -1
            End Try
        Else
            keyFound = -1
        End If

    End Function
    ''' <summary>
    ''' Returns 1 only when all of these hold: the Startup key exists; Product is 0, 1 or 3, or one
    ''' of the two marker files exists under the common documents folder; Code6 and Code3 are both
    ''' positive; Code6 is recent enough; and the value computed from Code6 equals Code3. In every
    ''' other case it returns -1.
    ''' </summary>
    Private Function licenseFound() As Integer
        licenseFound = -1
        Dim regkey As RegistryKey
        regkey = Registry.CurrentUser.OpenSubKey("Software\Structure\RCS8\Startup", False)
        If Not regkey Is Nothing Then
            Dim flagRCS8 As Integer = 0
            Dim flagRR8 As Integer = 0
            Dim product As Integer = regkey.GetValue("Product", -1)
            If product = 0 Or product = 1 Or product = 3 Then
                flagRCS8 = 1
            Else
                Dim myFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments)
                myFolder = myFolder & "\Structure"
                Dim pathC As String = myFolder & "\Product1.txt" 'RCS13i/16専用モード
                Dim pathR As String = myFolder & "\Product2.txt" 'RR13i/16専用モード
                If File.Exists(pathC) Or File.Exists(pathR) Then
                    flagRR8 = 1
                End If
            End If

            If flagRCS8 > 0 Or flagRR8 > 0 Then
                Dim afterCode6 As Integer = regkey.GetValue("Code6", 0)
                Dim beforeCode3 As Integer = regkey.GetValue("Code3", 0)
                If afterCode6 > 0 And beforeCode3 > 0 Then
                    Dim dt1 As Date = Now
                    Dim dt2 As New Date(1899, 12, 30)
                    ' DateDiff counts whole days from dt2 to now, so Code6 is read as a day number
                    ' on the same scale. A Code6 equal to today's count gives 0, one that is 30 or
                    ' more days older fails the test, and one later than today gives a negative
                    ' value that passes.
                    Dim timeDif As Integer = DateDiff(DateInterval.Day, dt2, dt1) - afterCode6
                    If timeDif < 30 Then
                        product = afterCode6 Mod 10000
                        product = afterCode6 + 3 * product - 1
                        If product = beforeCode3 Then licenseFound = 1
                    End If

                End If
            End If

            regkey.Close()
        Else
            licenseFound = -1
        End If

    End Function
End Class
