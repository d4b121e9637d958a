Module MainModule

    Structure BldInfo       '建物全体に関する構造体
        Dim xnum As Integer         '座標列数
        Dim ynum As Integer         '座標行数
        Dim znum As Integer         '階数（合計）
        Dim xlen() As Integer       'ｘ方向スパン(mm)
        Dim ylen() As Integer       'ｙ方向スパン(mm)
        Dim zlen() As Integer       '各階高さ(mm)
        Dim xname() As String      'ｘ方向通り名
        Dim yname() As String      'ｙ方向通り名
        Dim zname() As String      '階の名称（合計）
        '小屋裏を除いた階数（小屋裏は１階として処理）

        Dim zlen1() As Integer      '階高さ
        Dim zname1() As String     '階名

        '構造設計の単位として扱う層（構造上の層と床の高さが異なる）
        '小屋裏を除き下階と上階でレベルが異なる場合、低い方に上げる
        Dim znum2 As Integer        '層数
        Dim zlen2() As Integer      '各層の高さ
        Dim zstat() As Integer      '構造種類 0:RC造/SRC造 1～3:S造 4:地下
        Dim zname2() As String     '層の名称

        ''' <summary>
        ''' Indexed (x index, y index), as makeFrameView and slabAngle read it.
        ''' </summary>
        Dim zmove(,) As Integer     '床レベル（下端）のシフト量(mm)

        Dim dati() As Integer       '計算に用いるデータ（整数型）
        Dim resi() As Integer       '計算結果（整数型）
        Dim resf() As Double        '計算結果（実数型）

        Dim pent As Integer         '0:屋上 1:塔屋（床面積0の場合と異なる扱い）
        Dim moment As Double        '建物の重量辺りの大梁モーメント
        Dim format As Integer       '0:小数点表示 1:整数表示
    End Structure
    Structure OneColumn

        Dim name As String         '名称
        Dim dati() As Integer       'その他のデータ（整数型）
        Dim datf() As Double        'その他のデータ（実数型）
        Dim shape() As Double       '断面形状
        Dim section As String      '断面欄に表示する部材記号
        ''' <summary>
        ''' Negative means deleted and is skipped by every find, sort and sum function. Find calls
        ''' with used &gt; 0 raise this past 1.
        ''' </summary>
        Dim used As Integer         '0:作成中 1:確定 -1:削除
        Dim imgIndex As Integer     'ID for image index
    End Structure

    Structure OneBeam

        Dim name As String         '名称
        Dim dati() As Integer       'その他のデータ（整数型）
        Dim datf() As Double        'その他のデータ（実数型）
        Dim shape() As Double       '断面形状
        Dim section As String      '断面欄に表示する部材記号
        Dim section2 As String    'RC造の断面（下）
        Dim section3 As String    'RC造の断面（右）
        Dim depth As Integer        '梁せい
        Dim used As Integer         '0:作成中 1:確定 -1:削除
        Dim imgIndex As Integer     'ID for image index
    End Structure

    Structure OneBar

        Dim dati() As Integer       'その他のデータ（整数型）
    End Structure
    Structure OneLoad

        Dim name As String         '名称
        Dim loadName() As String   '構面名称（文字型）
        Dim dati() As Integer       '構面名称（整数型）
        Dim total() As Integer      '個数
        Dim used As Integer         '0:作成中 1:確定 -1:削除
    End Structure
    Structure OneSlab
        Dim name As String         '名称
        Dim loadIndex As Integer    '床荷重ID
        Dim used As Integer         '0:作成中 1:確定 -1:削除
    End Structure

    Structure OneSubBeam
        Dim name As String         '名称
        Dim section As String      '断面
        Dim area As Double          '負担床面積
        Dim rc As Integer           'バルコニー
        Dim used As Integer         '0:作成中 1:確定 -1:削除
    End Structure

    Structure OneSlabSet
        Dim name As String          '名称
        Dim memo As String          'メモ
        Dim dati() As Integer       'その他のデータ
        Dim type As Integer         '大梁算入:0, 地震用重量:1
        Dim imgIndex As Integer     'ID for image index
        Dim used As Integer         '0:作成中 1:確定 -1:削除
    End Structure

    Structure OneBrace
        Dim name As String        '名称
        Dim section As String      '断面
        Dim area1 As Double         '有効断面積 上段
        Dim area2 As Double         '有効断面積 中段
        Dim area3 As Double         '有効断面積 下段
        Dim web As Double           'ウェブornウェブ中心間隔
        Dim bolt As Integer         'ボルトサイズ
        Dim mat As Integer          '0:構造者規定 1:BCP325
        Dim ft As Integer           'ft(N/mm2)
        Dim used As Integer         '0:作成中 1:確定 -1:削除
    End Structure

    Structure OneWall
        Dim name As String         '名称
        Dim memo As String         'メモ
        Dim dati() As Integer       'その他のデータ
        Dim imgIndex As Integer     'ID for image index
        Dim used As Integer         '0:作成中 1:確定 -1:削除
    End Structure

    Structure OneUserLoad
        Dim name As String         '名称
        Dim memo As String         'メモ
        Dim type As Integer         '0:単位面積当たり 1:線荷重 2:集中荷重
        Dim param() As Double       '種別と荷重量
        Dim imgIndex As Integer     'ID for image index
        Dim used As Integer         '0:作成中 1:確定 -1:削除
    End Structure

    Structure OneFloor

        ''' <summary>
        ''' Indexed (x index, y index, item) for each grid node of one level. The item numbers are
        ''' those read by makeFrameView and written by updatePlanData.
        ''' </summary>
        Dim dati(,,) As Integer     'その他のデータ（整数型）
    End Structure

    Structure OneInfoFrame

        Dim dati(,,) As Integer     'その他のデータ（整数型）
        Dim datf(,,) As Double      'その他のデータ（実数型）
        Dim height() As Integer     '壁の高さ
        Dim stdBeam() As Integer    '標準的な梁
    End Structure

    Structure OneInfoNode

        Dim dati() As Integer       '各種整数データ
        Dim pload() As Double       '節点に作用する荷重
        Dim pload0 As Double        '階の総重量
        Dim dir As Integer          'X:1, Y:2, Z:4
        Dim resf(,) As Double       '節点位置, 節点重量
        Dim resi() As Integer       '各階の重量文字列
    End Structure

    Structure OneInfoMemb
        Dim dati() As Integer       '各種データ
        Dim dir As Integer          'dir
        Dim cmq0() As Double        '全長に作用する荷重
        Dim delta As Double         '変形量
        Dim rotate As Double        '回転量
        Dim area As Double          '負担面積
        Dim resf(,) As Double       '各階の応力図データ
        Dim resi() As Integer       '各階の応力図データ
        Dim ratio(,) As Double      '最大断面算定比
        Dim wind As Double          '地震時・風圧時
    End Structure

    Structure OneCmq
        Dim cmq() As Double         '各荷重による両端のモーメント
    End Structure

    Structure OneInfoFloor
        Dim datf(,,) As Double      '層ごとの総重量
    End Structure

    Structure OneResult
        Dim resf() As Double        '変形量、層間変形角等
        Dim stiff() As Double       '剛性率
        Dim ratio() As Double       '必要保有水平耐力(クライテリアに対する比)
    End Structure

    Structure OneInfo
        Dim message As String      '情報の内容
        Dim imgIndex As Integer         'アイコン
        Dim floor As Integer            '階No.
        Dim frame As Integer            '通りNo.
        Dim axis As Integer             '軸No.
    End Structure


    Structure PrintData
        Dim title As String         'タイトル
        Dim pageNum As Integer      '開始ページ
        Dim scale As Integer        '縮尺
        Dim prnItem() As Boolean    '印刷項目
    End Structure
    Structure OneFile                '最近使用したファイル

        Dim fileTime As String     'ファイル読込時間
        Dim fileName As String     'ファイル名
        Dim filePath As String     'ファイルパス
    End Structure

    Public listColumn() As OneColumn      '柱リスト
    Public listBeam() As OneBeam           '梁リスト
    Public listBar() As OneBar      '筋かい(小梁)
    Public listLoad() As OneLoad       '荷重リスト
    Public listSlab() As OneSlab       'スラブリスト
    Public listSubBeam() As OneSubBeam      '小梁リスト
    Public listSlabSet() As OneSlabSet    'スラブセットリスト
    Public listBrace() As OneBrace     'ブレースリスト
    Public listWall() As OneWall       '壁リスト
    Public listUserLoad() As OneUserLoad    '追加荷重リスト
    Public listFloor() As OneFloor      '各層データ
    Public infoFrame() As OneInfoFrame      '各通りに関する情報
    Public infoNode() As OneInfoNode        '節点に関する情報
    Public infoMemb() As OneInfoMemb        '部材に関する情報
    Public infoCmq() As OneCmq              '外力係数行列の積
    Public infoFloor() As OneInfoFloor      '各階に関する情報
    Public listResult() As OneResult        '解析結果
    Public listInfo() As OneInfo            '情報リスト
    Public print As PrintData               '印刷関係パラメータ
    Public listRecent() As OneFile          '最近使用したファイル
    Public nodeOrder(,) As Integer
    Public membOrder(,) As Integer
    Public pathBeam As String
    Public pathColumn As String
    Public pathCanti As String
    Public pathTruss As String
    Public pathWind As String
    Public pathRCBeam As String
    Public pathWork As String
    Public prevStat As Integer
    Public prevWidth As Integer
    Public prevHeight As Integer
    Public prevLeft As Integer
    Public prevTop As Integer
    Public prevZoom As Integer
    Public prevStyle As Integer
    Public Const route11 As Integer = 1
    Public Const route12 As Integer = 2
    Public Const route13 As Integer = 3
    Public Const route21 As Integer = 4
    Public Const maxAxis As Integer = 11
    Public Const maxSpan As Integer = 10
    Public Const maxFloor As Integer = 6
    Public Const maxStory As Integer = 5
    Public Const maxFloor2 As Integer = 7
    Public Const maxStory2 As Integer = 6
    Public Const maxPrnItem As Integer = 35
    Public Const usePrnItem As Integer = 32
    Public Const numPlanView As Integer = 25
    Public Const numFrameView As Integer = 21
    Public Const appId As Integer = 2100

    Public colorText As Color                  'テキストの色
    Public curDir As String                    '作業フォルダ
    Public shape As BldInfo                     '建物全体に関する情報
    Public colorMode As Object = 0           '使用する配色
    Public numInfo As Object = 0
    ''' <summary>
    ''' ReDim discards any earlier values, so this resets the whole building. Span arrays have one
    ''' element fewer than name arrays: 11 spans between 12 axes.
    ''' </summary>
    Public Sub initShape()
        ReDim shape.xlen(10), shape.ylen(10), shape.zlen(5)
        ReDim shape.xname(11), shape.yname(11), shape.zname(6)  '通り名
        ReDim shape.zlen1(5), shape.zname1(5)                       '各階の名称
        ReDim shape.zlen2(6), shape.zstat(7), shape.zname2(7)
        ReDim shape.zmove(11, 11)                                   '床レベル
        ReDim shape.dati(20), shape.resi(9), shape.resf(15)     '計算に用いるデータ
        shape.dati(6) = 20                     '１階平面を基準階とする（以下）
        shape.dati(10) = 30
        shape.dati(11) = 2
        shape.dati(12) = -40
        shape.dati(14) = 1
        shape.dati(16) = 1
        shape.dati(17) = 1
    End Sub

    Public Sub initColumnList(index As Integer)

        ' ReDim Preserve keeps earlier entries but drops any above index. The sub-arrays of entry
        ' index are recreated, wiping its data. The other init...List routines behave the same.
        ReDim Preserve MainModule.listColumn(index)

        ReDim listColumn(index).dati(7)
        ReDim listColumn(index).datf(13)
        ReDim listColumn(index).shape(4)
        listColumn(index).name = ""
        listColumn(index).section = ""
    End Sub

    Public Sub initBeamList(index As Integer)

        ReDim Preserve listBeam(index)

        ReDim listBeam(index).dati(24)
        ReDim listBeam(index).datf(18)
        ReDim listBeam(index).shape(4)
        listBeam(index).dati(22) = 21
        listBeam(index).dati(23) = 50
        listBeam(index).name = ""
        listBeam(index).section = ""
        listBeam(index).section2 = ""
    End Sub

    Public Sub initBarList(index As Integer)

        ReDim Preserve listBar(index)

        ' Even slots 0 to 10 start at 2.
        ReDim listBar(index).dati(19)
        For i = 0 To 10 Step 2
            listBar(index).dati(i) = 2
        Next
        listBar(index).dati(12) = 2
        listBar(index).dati(13) = 1
        listBar(index).dati(14) = 1
        listBar(index).dati(16) = 2
        listBar(index).dati(17) = 200
    End Sub

    Public Sub initFloorList(index As Integer)

        ReDim Preserve MainModule.listFloor(index)

        ReDim listFloor(index).dati(11, 11, 25)
    End Sub

    Public Sub initLoadList(index As Integer)

        ReDim Preserve MainModule.listLoad(index)

        ReDim listLoad(index).loadName(4)
        ReDim listLoad(index).dati(10)
        ReDim listLoad(index).total(5)
        listLoad(index).name = ""
        For i = 0 To 4
            listLoad(index).loadName(i) = ""
        Next
        listLoad(index).used = 0
    End Sub

    Public Sub initSlabSetList(index As Integer)

        ReDim Preserve MainModule.listSlabSet(index)

        ReDim listSlabSet(index).dati(15)
        listSlabSet(index).type = 0
        listSlabSet(index).imgIndex = 0     'init
        listSlabSet(index).used = 0         'init
    End Sub

    Public Sub initWallList(index As Integer)

        ReDim Preserve MainModule.listWall(index)

        ReDim listWall(index).dati(15)
        listWall(index).dati(0) = 1
        listWall(index).imgIndex = 0        'init
        listWall(index).used = 0            'init
    End Sub

    Public Sub initUserLoadList(index As Integer)

        ReDim Preserve MainModule.listUserLoad(index)

        ReDim listUserLoad(index).param(4)
        listUserLoad(index).imgIndex = 0    'init
        listUserLoad(index).used = 0        'init
    End Sub

    ''' <summary>
    ''' Sized from the current shape.xnum, shape.ynum and shape.znum2. The building must therefore
    ''' be set before this runs, and this must run again after those values change.
    ''' </summary>
    Public Sub initFrameInfo(index As Integer)
        Dim i As Integer

        i = System.Math.Max(shape.xnum, shape.ynum)

        ReDim Preserve infoFrame(index)

        ReDim infoFrame(index).dati(i, shape.znum2, 24)
        ReDim infoFrame(index).datf(i, shape.znum2, 9)
        ReDim infoFrame(index).height(shape.znum2 - 1)
        ReDim infoFrame(index).stdBeam(shape.znum2 - 1)
    End Sub

    Public Sub initNodeInfo(index As Integer)

        ReDim Preserve infoNode(index)

        ReDim infoNode(index).dati(9)
        ReDim infoNode(index).pload(6)
        ReDim infoNode(index).resf(5, 1)
        ReDim infoNode(index).resi(5)
        infoNode(index).dir = -1    'init
    End Sub

    Public Sub initMembInfo(index As Integer)

        ReDim Preserve infoMemb(index)

        ReDim infoMemb(index).dati(22)
        ReDim infoMemb(index).cmq0(4)
        ReDim infoMemb(index).resf(5, 6)
        ReDim infoMemb(index).resi(5)
        ReDim infoMemb(index).ratio(5, 3)
        infoMemb(index).dir = -1    'init
    End Sub

    Public Sub initCmqInfo(index As Integer)
        ReDim Preserve infoCmq(index)
        ReDim infoCmq(index).cmq(8)
    End Sub

    Public Sub initFloorInfo(index As Integer)
        ReDim Preserve infoFloor(index)
        ReDim infoFloor(index).datf(shape.xnum, shape.ynum, 25)
    End Sub

    Public Sub initResultList(index As Integer)
        ReDim Preserve listResult(index)
        ReDim listResult(index).resf(50)
        ReDim listResult(index).stiff(shape.xnum + shape.ynum - 1)
        ReDim listResult(index).ratio(shape.xnum + shape.ynum - 1)
    End Sub

    ''' <summary>
    ''' -1 for floor, frame and axis means no position; strInfo adds a place only when floor is not
    ''' -1.
    ''' </summary>
    Public Sub initInfoList(ByVal index As Integer, Optional ByVal message As String = "",
                            Optional ByVal imgIndex As Integer = -1, Optional ByVal floor As Integer = -1,
                            Optional ByVal frame As Integer = -1, Optional ByVal axis As Integer = -1)

        ReDim Preserve listInfo(index)
        listInfo(index).message = message
        listInfo(index).imgIndex = imgIndex
        listInfo(index).floor = floor
        listInfo(index).frame = frame
        listInfo(index).axis = axis
    End Sub

    Public Sub initPrint()
        ReDim print.prnItem(maxPrnItem)
        print.pageNum = 1
        print.scale = 100
    End Sub

    Public prnPageCount As Object = 0        'ページのカウント
    Public prnMaxPage As Object = 0          '印刷するページの最大数
    Public prnDocumentName As Object = "かんたん鉄骨造"   'document name
    ''' <summary>
    ''' 33 entries, indices 0 to usePrnItem (32); print.prnItem has room up to maxPrnItem.
    ''' </summary>
    Public prnContentsName() As Object = {"建物と計算の概要", "梁伏図", "軸組図", "床荷重リスト",
            "大梁リスト", "柱リスト", "ブレースリスト", "スラブリスト", "小梁リスト", "床組リスト", "壁リスト", "追加荷重リスト",
            "追加荷重の配置", "建物重量の内訳", "設計地震力", "設計風圧力",
            "荷重項 : 常時", "荷重項 : 積雪時", "荷重項 :風圧時1", "荷重項 : 風圧時2",
            "節点重量",
            "応力図 : 常時", "応力図 : 積雪時", "応力図 : 地震時1", "応力図 : 地震時2", "応力図 : 風圧時1", "応力図 : 風圧時2",
            "節点変位", "層間変形角", "剛性率", "偏心率", "ブレースの負担率", "終了メッセージ"}

    ''' <summary>
    ''' Blank input gives 0, and Val stops at the first character it cannot read, so "3.5m" gives
    ''' 3.5.
    ''' </summary>
    Public Function strToDbl(ByVal buf As String) As Double
        Dim f As Double

        f = 0
        buf = Trim(buf)
        If buf <> "" Then
            Try
                f = Val(buf)
            Catch ex As Exception
                f = 0
            End Try
        End If

        strToDbl = f
    End Function

    ''' <summary>
    ''' nOpt 1 rounds to a whole number with CInt (half to even) and nOpt 3 truncates; both give ""
    ''' for values within 0.001 of zero. Otherwise up to three decimals are shown with trailing
    ''' zeros dropped, and only nOpt 2 prints "0" for near-zero.
    ''' </summary>
    Public Function dblToStr(ByVal f As Double, Optional ByVal nOpt As Integer = 0) As String
        Dim buf As String, i As Integer

        buf = ""
        If nOpt = 1 Or nOpt = 3 Then
            If f > 0.001 Or f < -0.001 Then
                If nOpt = 1 Then
                    buf = CStr(CInt(f))
                Else
                    buf = CStr(Math.Truncate(f))
                End If
            End If
        Else
            If f > 0.001 Or f < -0.001 Then
                ' Example: f = 2.5 gives i = 2500, a multiple of 100 but not of 1000, so "2.5"; f
                ' = 1.25 gives "1.25". 1000 * f must fit in Integer, so |f| must stay under about
                ' 2147483.
                i = CInt(1000 * f)

                If (i Mod 1000) = 0 Then
                    buf = Format(f, "##########0")
                ElseIf (i Mod 100) = 0 Then
                    buf = Format(f, "##########0.0")
                ElseIf (i Mod 10) = 0 Then
                    buf = Format(f, "##########0.00")
                Else
                    buf = Format(f, "##########0.000")
                End If

            ElseIf nOpt = 2 Then
                buf = "0"
            End If
        End If

        dblToStr = buf
    End Function


    ''' <summary>
    ''' Val reads the leading number and ignores the rest, so "12abc" gives 12 and "abc" gives 0.
    ''' CInt rounds half to even ("2.5" gives 2, "3.5" gives 4). It sits outside the Try, so a value
    ''' beyond Integer range throws to the caller.
    ''' </summary>
    Public Function strToInt(ByVal buf As String) As Integer
        Dim d As Double

        d = 0#
        buf = Trim(buf)
        If buf <> "" Then
            Try
                d = Val(buf)
            Catch ex As Exception
                d = 0#
            End Try
        End If

        strToInt = CInt(d)
    End Function

    ''' <summary>
    ''' Zero becomes a blank string, the reverse of strToInt reading a blank as 0.
    ''' </summary>
    Public Function intToStr(ByVal n As Integer) As String
        Dim buf As String

        If n = 0 Then
            buf = ""
        Else
            buf = CStr(n)
        End If

        intToStr = buf
    End Function

    Public Sub showError(ByVal msg As String)
        MsgBox(msg, vbCritical, "エラー")
    End Sub
    Public Sub showInformation(ByVal msg As String)
        MsgBox(msg, vbInformation, "情報")
    End Sub

    ''' <summary>
    ''' Returns 1 for Yes and 0 for No; with a non-zero flag any other button gives -1.
    ''' </summary>
    Public Function showConfirm(ByVal msg As String, Optional ByVal flag As Integer = 0) As Integer
        Dim iAns As Integer

        Dim iRet As Integer = 1
        If flag = 0 Then
            iAns = MsgBox(msg, vbQuestion + vbYesNo, "確認")
            If iAns = vbYes Then
                iRet = 1
            Else
                iRet = 0
            End If
        Else
            iAns = MsgBox(msg, vbQuestion + vbYesNoCancel, "確認")
            If iAns = vbYes Then
                iRet = 1
            ElseIf iAns = vbNo Then
                iRet = 0
            Else
                iRet = -1
            End If
        End If

        Return iRet
    End Function

    Public Function invalidName(ByVal s As String) As Boolean
        Dim fFlag As Boolean

        If s.IndexOf("%") <> -1 Or s.IndexOf("+") <> -1 Then
            showError("名称に '%' '+' を含めることはできません")
            fFlag = True
        Else
            fFlag = False
        End If

        invalidName = fFlag
    End Function

    ''' <summary>
    ''' Slot 0 of every list is never searched, so a return of 0 means not found. Entries with used
    ''' = -1 are skipped and the first match wins. With used &gt; 0 the found entry's used field is
    ''' raised by one, so used can go above 1. The other find functions below follow the same rules.
    ''' </summary>
    Public Function findColumnName(ByVal target As String, Optional ByVal used As Integer = 0) As Integer
        Dim i As Integer

        findColumnName = 0

        For i = 1 To listColumn.Count - 1
            If listColumn(i).used >= 0 AndAlso listColumn(i).name = target Then

                findColumnName = i
                If used > 0 Then
                    listColumn(i).used += 1
                End If

                Exit For
            End If
        Next
    End Function
    Public Function findBeamName(ByVal target As String, Optional ByVal used As Integer = 0) As Integer
        Dim i As Integer

        findBeamName = 0

        For i = 1 To listBeam.Count - 1
            If listBeam(i).used >= 0 AndAlso listBeam(i).name = target Then

                findBeamName = i
                If used > 0 Then
                    listBeam(i).used += 1
                End If

                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns Nothing when the list holds only slot 0 or every entry is deleted. Otherwise it
    ''' returns the live names sorted in Array.Sort's default string order. The list must be
    ''' allocated, since Count is read on it. The other sort functions follow the same rules.
    ''' </summary>
    Public Function sortColumnName() As String()
        Dim i As Integer, j As Integer
        Dim s() As String

        sortColumnName = Nothing

        If listColumn.Count > 1 Then
            j = 0
            For i = 1 To listColumn.Count - 1
                If listColumn(i).used >= 0 Then
                    ReDim Preserve s(j)
                    s(j) = listColumn(i).name
                    j += 1
                End If
            Next

            If j > 0 Then
                Array.Sort(s)
            End If

            sortColumnName = s
        End If
    End Function

    Public Function sortBeamName() As String()
        Dim i As Integer, j As Integer
        Dim s() As String

        sortBeamName = Nothing

        If listBeam.Count > 1 Then
            j = 0
            For i = 1 To listBeam.Count - 1
                If listBeam(i).used >= 0 Then
                    ReDim Preserve s(j)
                    s(j) = listBeam(i).name
                    j += 1
                End If
            Next

            If j > 0 Then
                Array.Sort(s)
            End If

            sortBeamName = s
        End If
    End Function
    Public Function sortSubBeamName() As String()
        Dim i As Integer, j As Integer
        Dim s() As String

        sortSubBeamName = Nothing

        If listSubBeam.Count > 1 Then
            j = 0
            For i = 1 To listSubBeam.Count - 1
                If listSubBeam(i).used >= 0 Then
                    ReDim Preserve s(j)
                    s(j) = listSubBeam(i).name
                    j += 1
                End If
            Next

            If j > 0 Then
                Array.Sort(s)
            End If

            sortSubBeamName = s
        End If
    End Function

    Public Function sortSlabName() As String()
        Dim i As Integer, j As Integer
        Dim s() As String

        sortSlabName = Nothing

        If listSlab.Count > 1 Then
            j = 0
            For i = 1 To listSlab.Count - 1
                If listSlab(i).used >= 0 Then
                    ReDim Preserve s(j)
                    s(j) = listSlab(i).name
                    j += 1
                End If
            Next

            If j > 0 Then
                Array.Sort(s)
            End If

            sortSlabName = s
        End If
    End Function
    Public Function sortSlabSetName() As String()
        Dim i As Integer, j As Integer
        Dim s() As String

        sortSlabSetName = Nothing

        If listSlabSet.Count > 1 Then
            j = 0
            For i = 1 To listSlabSet.Count - 1
                If listSlabSet(i).used >= 0 Then
                    ReDim Preserve s(j)
                    s(j) = listSlabSet(i).name
                    j += 1
                End If
            Next

            If j > 0 Then
                Array.Sort(s)
            End If

            sortSlabSetName = s
        End If
    End Function

    Public Function sortBraceName() As String()
        Dim i As Integer, j As Integer
        Dim s() As String

        sortBraceName = Nothing

        If listBrace.Count > 1 Then
            j = 0
            For i = 1 To listBrace.Count - 1
                If listBrace(i).used >= 0 Then
                    ReDim Preserve s(j)
                    s(j) = listBrace(i).name
                    j += 1
                End If
            Next

            If j > 0 Then
                Array.Sort(s)
            End If

            sortBraceName = s
        End If
    End Function
    Public Function sortWallName() As String()
        Dim i As Integer, j As Integer
        Dim s() As String

        sortWallName = Nothing

        If listWall.Count > 1 Then
            j = 0
            For i = 1 To listWall.Count - 1
                If listWall(i).used >= 0 Then
                    ReDim Preserve s(j)
                    s(j) = listWall(i).name
                    j += 1
                End If
            Next

            If j > 0 Then
                Array.Sort(s)
            End If

            sortWallName = s
        End If
    End Function
    Public Function sortUserLoadName() As String()
        Dim i As Integer, j As Integer
        Dim s() As String

        sortUserLoadName = Nothing

        If listUserLoad.Count > 1 Then
            j = 0
            For i = 1 To listUserLoad.Count - 1
                If listUserLoad(i).used >= 0 Then
                    ReDim Preserve s(j)
                    s(j) = listUserLoad(i).name
                    j += 1
                End If
            Next

            If j > 0 Then
                Array.Sort(s)
            End If

            sortUserLoadName = s
        End If
    End Function
    Public Function findLoadName(ByVal target As String, Optional ByVal used As Integer = 0) As Integer
        Dim i As Integer

        findLoadName = 0

        For i = 1 To listLoad.Count - 1
            If listLoad(i).used >= 0 AndAlso listLoad(i).name = target Then

                findLoadName = i
                If used > 0 Then
                    listLoad(i).used += 1
                End If

                Exit For
            End If
        Next
    End Function

    Public Function findSlabName(ByVal target As String, Optional ByVal used As Integer = 0) As Integer
        Dim i As Integer

        findSlabName = 0

        For i = 1 To listSlab.Count - 1
            If listSlab(i).used >= 0 AndAlso listSlab(i).name = target Then

                findSlabName = i
                If used > 0 Then
                    listSlab(i).used += 1
                End If

                Exit For
            End If
        Next
    End Function
    Public Function findSubBeamName(ByVal target As String, Optional ByVal used As Integer = 0) As Integer
        Dim i As Integer

        findSubBeamName = 0

        For i = 1 To listSubBeam.Count - 1
            If listSubBeam(i).used >= 0 AndAlso listSubBeam(i).name = target Then

                findSubBeamName = i
                If used > 0 Then
                    listSubBeam(i).used += 1
                End If

                Exit For
            End If
        Next
    End Function
    Public Function findSlabSetName(ByVal target As String, Optional ByVal used As Integer = 0) As Integer
        Dim i As Integer

        findSlabSetName = 0

        For i = 1 To listSlabSet.Count - 1
            If listSlabSet(i).used >= 0 AndAlso listSlabSet(i).name = target Then

                findSlabSetName = i
                If used > 0 Then
                    listSlabSet(i).used += 1
                End If

                Exit For
            End If
        Next
    End Function

    Public Function findBraceName(ByVal target As String, Optional ByVal used As Integer = 0) As Integer
        Dim i As Integer

        findBraceName = 0

        For i = 1 To listBrace.Count - 1
            If listBrace(i).used >= 0 AndAlso listBrace(i).name = target Then

                findBraceName = i
                If used > 0 Then
                    listBrace(i).used += 1
                End If

                Exit For
            End If
        Next
    End Function
    Public Function findWallName(ByVal target As String, Optional ByVal used As Integer = 0) As Integer
        Dim i As Integer

        findWallName = 0

        For i = 1 To listWall.Count - 1
            If listWall(i).used >= 0 AndAlso listWall(i).name = target Then

                findWallName = i
                If used > 0 Then
                    listWall(i).used += 1
                End If

                Exit For
            End If
        Next
    End Function

    Public Function findUserLoadName(ByVal target As String, Optional ByVal used As Integer = 0) As Integer
        Dim i As Integer

        findUserLoadName = 0

        For i = 1 To listUserLoad.Count - 1
            If listUserLoad(i).used >= 0 AndAlso listUserLoad(i).name = target Then

                findUserLoadName = i
                If used > 0 Then
                    listUserLoad(i).used += 1
                End If

                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Counts entries from slot 1 with used &gt;= 0; slot 0 and deleted entries are excluded.
    ''' </summary>
    Public Function sumColumnList() As Integer
        Dim i As Integer, n As Integer

        n = 0
        For i = 1 To listColumn.Count - 1
            If listColumn(i).used >= 0 Then
                n += 1
            End If
        Next

        sumColumnList = n
    End Function

    Public Function sumBeamList() As Integer
        Dim i As Integer, n As Integer

        n = 0
        For i = 1 To listBeam.Count - 1
            If listBeam(i).used >= 0 Then
                n += 1
            End If
        Next

        sumBeamList = n
    End Function

    Public Function sumSlabSetList() As Integer
        Dim i As Integer, n As Integer

        n = 0
        For i = 1 To listSlabSet.Count - 1
            If listSlabSet(i).used >= 0 Then
                n += 1
            End If
        Next

        sumSlabSetList = n
    End Function

    Public Function sumWallList() As Integer
        Dim i As Integer, n As Integer

        n = 0
        For i = 1 To listWall.Count - 1
            If listWall(i).used >= 0 Then
                n += 1
            End If
        Next

        sumWallList = n
    End Function

    Public Function sumSlabList() As Integer
        Dim i As Integer, n As Integer

        n = 0
        For i = 1 To listSlab.Count - 1
            If listSlab(i).used >= 0 Then
                n += 1
            End If
        Next

        sumSlabList = n
    End Function

    Public Function sumSubBeamList() As Integer
        Dim i As Integer, n As Integer

        n = 0
        For i = 1 To listSubBeam.Count - 1
            If listSubBeam(i).used >= 0 Then
                n += 1
            End If
        Next

        sumSubBeamList = n
    End Function

    Public Function sumBraceList() As Integer
        Dim i As Integer, n As Integer

        n = 0
        For i = 1 To listBrace.Count - 1
            If listBrace(i).used >= 0 Then
                n += 1
            End If
        Next

        sumBraceList = n
    End Function

    Public Function sumUserLoadList() As Integer
        Dim i As Integer, n As Integer

        n = 0
        For i = 1 To listUserLoad.Count - 1
            If listUserLoad(i).used >= 0 Then
                n += 1
            End If
        Next

        sumUserLoadList = n
    End Function

    ''' <summary>
    ''' Builds the elevation table for one frame line into frame(axis, level, item) and returns the
    ''' last axis index. Targets below shape.ynum are x-direction frames at y row target. The rest
    ''' are y-direction frames at x column target - shape.ynum. frame must be at least (maxAxis, 6,
    ''' numFrameView). updatePlanData must have run first so the far-end markers in listFloor items
    ''' 20 and 21 are current.
    ''' </summary>
    Public Function makeFrameView(ByVal target As Integer, ByRef frame(,,) As Integer) As Integer
        Dim nend As Integer
        Dim nFlag As Integer         '0:ｘ方向 1:ｙ方向
        Dim i As Integer, j As Integer, k As Integer
        Dim ib As Integer, ip As Integer, nc As Integer

        ' Every slot the caller reads is cleared here, because later steps only set non-zero
        ' values and one step counts upward with +=.
        For i = 0 To maxAxis
            For j = 0 To 6
                For k = 0 To numFrameView
                    frame(i, j, k) = 0
                Next
            Next
        Next

        'x axis frame
        If target < shape.ynum Then

            ip = target
            nFlag = 0

            'frame(a axis)
            For a = 0 To shape.xnum - 1

                'b axis
                For b = 0 To shape.znum2 - 1

                    ' Item 21 counts members at this node that cross the frame: a
                    ' y-direction beam starting here with a span count, or one ending here as
                    ' recorded by updatePlanData in item 21. A non-zero count later stops a column
                    ' segment at this level.
                    If listFloor(b).dati(a, ip, 2) > 0 And listFloor(b).dati(a, ip, 3) > 0 Then
                        'brace
                        frame(a, b, 21) += 1
                    Else
                        If listFloor(b).dati(a, ip, 21) > 0 Then
                            'sub Beam
                            frame(a, b, 21) += 1
                        End If
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.xnum - 2

                'b axis
                For b = 0 To shape.znum2 - 1
                    ' Item 0 holds the beam id and item 1 its span count in axes. The node that
                    ' many axes along gets the same id in item 3, so a beam is found from either
                    ' end. a + span must stay within maxAxis.
                    If listFloor(b).dati(a, ip, 0) > 0 Then

                        'beam
                        frame(a, b, 0) = listFloor(b).dati(a, ip, 0)
                        frame(a, b, 1) = listFloor(b).dati(a, ip, 1)
                        If frame(a, b, 1) > 0 Then
                            frame(a + frame(a, b, 1), b, 3) = frame(a, b, 0)
                        End If

                        ' Item 2 takes shape(0) for beam types 0 and 3 and shape(1) for type 2;
                        ' other types leave it 0.
                        Select Case listBeam(frame(a, b, 0)).dati(0)
                            Case 0, 3
                                frame(a, b, 2) = CInt(listBeam(frame(a, b, 0)).shape(0))
                            Case 2
                                frame(a, b, 2) = CInt(listBeam(frame(a, b, 0)).shape(1))
                        End Select
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.xnum - 1

                'b axis
                For b = 0 To shape.znum2 - 1
                    If listFloor(b).dati(a, ip, 11) > 0 Then

                        'left column
                        frame(a, b, 19) = listFloor(b).dati(a, ip, 11)
                    End If

                    If listFloor(b).dati(a, ip, 12) > 0 Then

                        'right column
                        frame(a, b, 20) = listFloor(b).dati(a, ip, 12)
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.xnum - 1

                'b axis
                For b = 0 To shape.znum2 - 2
                    ' Item 4 is written even at levels the previous column already spans, but
                    ' those levels carry -1 in item 5 and are skipped. The -1 is set while
                    ' handling a lower level, which works only because b rises.
                    If listFloor(b).dati(a, ip, 19) > 0 Then

                        'column on this node
                        frame(a, b, 4) = listFloor(b).dati(a, ip, 19)
                        If frame(a, b, 5) >= 0 Then

                            'number of element of this column
                            ib = 0
                            ' Counts the levels up to the first one with a beam start, beam end or
                            ' crossing member, or up to the top level. Example: a column at level
                            ' 0, nothing at level 1 and a beam at level 2 give ib = 2; item 7 at
                            ' level 2 holds the column id and level 1 gets -1.
                            For c = b + 1 To shape.znum2 - 1
                                ib += 1
                                If frame(a, c, 0) > 0 Or frame(a, c, 3) > 0 Or frame(a, c, 21) > 0 Or c = shape.znum2 - 1 Then
                                    Exit For
                                End If
                            Next

                            frame(a, b, 5) = ib
                            frame(a, b + ib, 7) = frame(a, b, 4)

                            If ib > 1 Then
                                'is not end element
                                For c = b + 1 To b + ib - 1
                                    frame(a, c, 5) = -1
                                Next
                            End If

                            nc = frame(a, b, 4)
                            ' Column types 1 and 5 set the flag in item 9 for x frames; the y
                            ' branch uses types 0 and 4 and item 10. The beam-end step reads item
                            ' 9 + nFlag, so each direction sees only its own flag.
                            If listColumn(nc).dati(0) = 1 Or listColumn(nc).dati(0) = 5 Then
                                'cross
                                frame(a, b, 9) = 1
                                frame(a, b + ib, 9) = 1
                            End If
                        End If
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.xnum - 2

                'b axis
                For b = 0 To shape.znum2 - 2
                    If listFloor(b).dati(a, ip, 4) > 0 Then

                        'intermediate girder
                        frame(a, b, 15) = listFloor(b).dati(a, ip, 4)
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.xnum - 1
                ' Only the top level gets the floor shift, read from shape.zmove(x index, y
                ' index).
                frame(a, shape.znum2 - 1, 18) = shape.zmove(a, target)
            Next

            ' nend is the last axis index along this frame.
            nend = shape.xnum - 1

        Else

            'y axis frame
            nFlag = 1

            ip = target - shape.ynum

            'frame(a axis)
            For a = 0 To shape.ynum - 1

                'b axis
                For b = 0 To shape.znum2 - 1

                    ' In y frames the roles swap: items 0 and 1 are the crossing x-beam, 2 and 3
                    ' the frame's own beam, 13 and 14 the columns and 5 the intermediate girder.
                    If listFloor(b).dati(ip, a, 0) > 0 And listFloor(b).dati(ip, a, 1) > 0 Then
                        'brace
                        frame(a, b, 21) += 1
                    Else
                        If listFloor(b).dati(ip, a, 20) > 0 Then
                            'sub Beam
                            frame(a, b, 21) += 1
                        End If
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.ynum - 2

                'b axis
                For b = 0 To shape.znum2 - 1
                    If listFloor(b).dati(ip, a, 2) > 0 Then

                        'beam
                        frame(a, b, 0) = listFloor(b).dati(ip, a, 2)
                        frame(a, b, 1) = listFloor(b).dati(ip, a, 3)
                        If frame(a, b, 1) > 0 Then
                            frame(a + frame(a, b, 1), b, 3) = frame(a, b, 0)
                        End If

                        Select Case listBeam(frame(a, b, 0)).dati(0)
                            Case 0, 3
                                frame(a, b, 2) = CInt(listBeam(frame(a, b, 0)).shape(0))
                            Case 2
                                frame(a, b, 2) = CInt(listBeam(frame(a, b, 0)).shape(1))
                        End Select
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.ynum - 1

                'b axis
                For b = 0 To shape.znum2 - 1
                    If listFloor(b).dati(ip, a, 13) > 0 Then

                        'left column
                        frame(a, b, 19) = listFloor(b).dati(ip, a, 13)
                    End If

                    If listFloor(b).dati(ip, a, 14) > 0 Then

                        'right column
                        frame(a, b, 20) = listFloor(b).dati(ip, a, 14)
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.ynum - 1

                'b axis
                For b = 0 To shape.znum2 - 2
                    If listFloor(b).dati(ip, a, 19) > 0 Then

                        'column on this node
                        frame(a, b, 4) = listFloor(b).dati(ip, a, 19)
                        If frame(a, b, 5) >= 0 Then

                            'number of element of this column
                            ib = 0
                            For c = b + 1 To shape.znum2 - 1
                                ib += 1
                                If frame(a, c, 0) > 0 Or frame(a, c, 3) > 0 Or frame(a, c, 21) > 0 Or c = shape.znum2 - 1 Then
                                    Exit For
                                End If
                            Next

                            frame(a, b, 5) = ib
                            frame(a, b + ib, 7) = frame(a, b, 4)

                            If ib > 1 Then
                                'is not end element
                                For c = b + 1 To b + ib - 1
                                    frame(a, c, 5) = -1
                                Next
                            End If

                            nc = frame(a, b, 4)
                            If listColumn(nc).dati(0) = 0 Or listColumn(nc).dati(0) = 4 Then
                                'cross
                                frame(a, b, 10) = 1
                                frame(a, b + ib, 10) = 1
                            End If

                        End If
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.ynum - 2

                'b axis
                For b = 0 To shape.znum2 - 2
                    If listFloor(b).dati(ip, a, 5) > 0 Then

                        'intermediate girder
                        frame(a, b, 15) = listFloor(b).dati(ip, a, 5)
                    End If
                Next
            Next

            'frame(a axis)
            For a = 0 To shape.ynum - 1
                ' y frames read zmove(x column, axis), keeping the same (x, y) order.
                frame(a, shape.znum2 - 1, 18) = shape.zmove(target - shape.ynum, a)
            Next

            nend = shape.ynum - 1

        End If

        'pin base judgement
        For a = 0 To nend

            'base
            If frame(a, 0, 0) > 0 Or (frame(a, 0, 3)) > 0 Then
                ' Base-level item 8 is 1 when a beam starts or ends at the base node with a
                ' non-negative span value, and 2 when only a column stands there.
                If frame(a, 0, 1) >= 0 Then
                    frame(a, 0, 8) = 1
                End If
            End If

            If frame(a, 0, 4) > 0 And (frame(a, 0, 0)) = 0 And (frame(a, 0, 3)) = 0 Then
                frame(a, 0, 8) = 2
            End If

        Next

        'center beam terminal
        For a = 0 To nend - 1

            For b = 1 To shape.znum2 - 1
                ib = frame(a, b, 0)
                If ib > 0 And frame(a, b, 1) > 0 Then
                    ' Only beams with dati(1) = 0 get end flags here; the others keep items 11 and
                    ' 12 at 0.
                    If listBeam(ib).dati(1) = 0 Then

                        ' Beam types 1 and 4, or dati(2) = 1, flag both ends 11 and 12 whatever
                        ' the columns are. Otherwise, when shape.dati(16) = 1 (initShape's
                        ' default), each end copies the cross flag of the column at that axis.
                        If listBeam(ib).dati(0) = 1 Or listBeam(ib).dati(0) = 4 Or listBeam(ib).dati(2) = 1 Then
                            frame(a, b, 11) = 1
                            frame(a, b, 12) = 1
                        Else
                            If shape.dati(16) = 1 Then
                                If frame(a, b, 9 + nFlag) = 1 Then
                                    frame(a, b, 11) = 1
                                End If

                                If frame(a + frame(a, b, 1), b, 9 + nFlag) = 1 Then
                                    frame(a, b, 12) = 1
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Next

        'column terminal
        For a = 0 To nend
            For b = 0 To shape.znum2 - 2
                If frame(a, b, 4) > 0 And frame(a, b, 5) > 0 Then

                    'column terminal
                    ib = frame(a, b, 4)
                    ' A negative span count in item 1 is read as a flag. At the column's own level
                    ' it sets item 13; at the level where the column ends it sets item 14.
                    If frame(a, b, 1) < 0 Then
                        frame(a, b, 13) = 1        'left
                    End If

                    If frame(a, b + frame(a, b, 5), 1) < 0 Then
                        frame(a, b, 14) = 1        'right
                    End If

                    ' At the base, when the beam gave no flag, item 13 takes the column's dati(3)
                    ' instead.
                    If b = 0 And frame(a, b, 13) = 0 Then
                        frame(a, b, 13) = listColumn(ib).dati(3)    '柱脚レベル
                    End If

                End If
            Next
        Next

        'intermediate girder
        For a = 0 To nend - 1

            'b axis
            For b = 0 To shape.znum2 - 2
                If frame(a, b, 15) > 0 Then     '中間梁

                    ' ib and ip are reused here as the distance in axes to the next column at this
                    ' level and the number of levels up to the next beam on this axis. If either
                    ' is not found the girder entry is removed, so a non-zero item 15 after this
                    ' loop always has 16 and 17 set.
                    ib = 0      'intermidiate length

                    ip = 0      'intermidiate height

                    For c = a + 1 To nend
                        If frame(c, b, 4) > 0 Then
                            ib = c - a
                            Exit For
                        End If
                    Next

                    For c = b + 1 To shape.znum2 - 1
                        If frame(a, c, 0) > 0 Then
                            ip = c - b
                            Exit For
                        End If
                    Next

                    If ib > 0 And ip > 0 Then
                        'ok
                        frame(a, b, 16) = ib
                        frame(a, b, 17) = ip
                    Else
                        'invalid
                        frame(a, b, 15) = 0     '中間梁データを消去
                    End If

                End If
            Next
        Next

        makeFrameView = nend
    End Function

    ''' <summary>
    ''' Frame numbers 0 to ynum - 1 are x-direction frames, one per y line, and ynum onward are
    ''' y-direction frames, one per x line. This maps a node on one frame to the same node on the
    ''' crossing frame. Example: ynum = 4, frame1 = 2 and axis1 = 3 give frame2 = 7 and axis2 = 2.
    ''' </summary>
    Public Sub transFrame(ByVal frame1 As Integer, ByVal axis1 As Integer, ByRef frame2 As Integer, ByRef axis2 As Integer)
        If frame1 < shape.ynum Then
            frame2 = shape.ynum + axis1
            axis2 = frame1
        Else
            frame2 = axis1
            axis2 = frame1 - shape.ynum
        End If
    End Sub

    Public sumLenx() As Integer = New Integer(11) {}            'ｘ方向座標(mm)
    Public sumLeny() As Integer = New Integer(11) {}            'ｙ方向座標(mm)
    Public otherMemb() As Integer = New Integer(6) {}
    Public numRecord() As Integer = New Integer(5) {}

    ''' <summary>
    ''' Cumulative axis coordinates from the spans. Example: xlen = {6000, 5000} gives sumLenx = {0,
    ''' 6000, 11000}. The arrays hold 12 entries, so xnum and ynum must not exceed 12.
    ''' </summary>
    Public Sub setSumLen()
        Dim i As Integer
        sumLenx(0) = 0
        sumLeny(0) = 0
        For i = 1 To shape.xnum - 1
            sumLenx(i) = sumLenx(i - 1) + shape.xlen(i - 1)
        Next
        For i = 1 To shape.ynum - 1
            sumLeny(i) = sumLeny(i - 1) + shape.ylen(i - 1)
        Next
    End Sub

    ''' <summary>
    ''' tmp is a new array, so the caller's changes do not reach listFloor. The copy runs over
    ''' indices 0 to maxSpan in x and y and 0 to numPlanView in items.
    ''' </summary>
    Public Function getPlanData(ByVal numz As Integer) As Integer(,,)
        Dim tmp(11, 11, 25) As Integer

        For i = 0 To maxSpan
            For j = 0 To maxSpan
                For k = 0 To numPlanView
                    tmp(i, j, k) = listFloor(numz).dati(i, j, k)
                Next
            Next
        Next
        getPlanData = tmp
    End Function

    ''' <summary>
    ''' Rebuilds the far-end markers: item 20 at the node an x-beam reaches, and item 21
    ''' at the node a y-beam reaches. Example: x-beam id 5 at (2, j) with span 2 writes 5 into
    ''' dati(4, j, 20). Both items are cleared first so a removed beam leaves no stale marker.
    ''' </summary>
    Public Sub updatePlanData()
        For i = 0 To shape.znum2 - 1
            For j = 0 To shape.xnum - 1
                For k = 0 To shape.ynum - 1
                    listFloor(i).dati(j, k, 20) = 0
                    listFloor(i).dati(j, k, 21) = 0
                Next
            Next
            For j = 0 To shape.ynum - 1
                For k = 0 To shape.xnum - 2
                    If listFloor(i).dati(k, j, 0) > 0 And listFloor(i).dati(k, j, 1) > 0 Then
                        listFloor(i).dati(k + listFloor(i).dati(k, j, 1), j, 20) = listFloor(i).dati(k, j, 0)
                    End If
                Next
            Next
            For j = 0 To shape.xnum - 1
                For k = 0 To shape.ynum - 2
                    If listFloor(i).dati(j, k, 2) > 0 And listFloor(i).dati(j, k, 3) > 0 Then
                        listFloor(i).dati(j, k + listFloor(i).dati(j, k, 3), 21) = listFloor(i).dati(j, k, 2)
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Lays out one slab set inside the rectangle (x1, y1)-(x2, y2). Slab panels go into slab and
    ''' beam lines into beam, one row each as x1, y1, x2, y2 and a value from dati. Rows start at 1
    ''' and row 0 stays unused. ns = -1 means an offset falls outside the rectangle. The arrays are
    ''' then already resized and only partly filled, so callers must check ns first.
    ''' </summary>
    Public Sub infoSlabPlan(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer,
                            ByVal index As Integer, ByVal lenUnit As Single,
                            ByRef slab(,) As Integer, ByRef beam(,) As Integer, ByRef ns As Integer, ByRef nb As Integer)
        Dim np As Integer, nIn As Integer, ix As Integer, i As Integer, np2 As Integer, lx0 As Integer, lx As Integer

        Select Case listSlabSet(index).dati(0)      '形式
            Case 0
                nb = 0
                ns = 1
            Case 1, 2
                ' Example for types 1 and 2: dati(2) = 2 sub-beams and dati(3) = 1 cross beam per
                ' band give nb = 2 + 3 × 1 = 5 and ns = 3 × 2 = 6.
                nb = listSlabSet(index).dati(2) + (listSlabSet(index).dati(2) + 1) * listSlabSet(index).dati(3)
                ns = (listSlabSet(index).dati(2) + 1) * (listSlabSet(index).dati(3) + 1)
            Case 3, 4
                If listSlabSet(index).dati(1) = 0 Then
                    nb = 1
                    ns = 2
                Else
                    nb = 2
                    ns = 3
                End If

            Case 5, 6
                If listSlabSet(index).dati(1) = 0 Then
                    nb = 2
                    ns = 3
                Else
                    nb = 3
                    ns = 4
                End If
            Case Else
                nb = 1
                ns = 1
        End Select

        ReDim slab(ns, 4)
        ReDim beam(nb, 4)

        Select Case listSlabSet(index).dati(0)      '形式
            Case 0      '長方形

                slab(ns, 0) = x1
                slab(ns, 1) = y1
                slab(ns, 2) = x2
                slab(ns, 3) = y2
                slab(ns, 4) = listSlabSet(index).dati(9)
            Case 1      '小梁割：短辺方向
                ' Bands are equal widths rounded by CInt, so the last band may stop short of y2.
                ' Example: y1 = 0, y2 = 1000 and dati(2) = 2 give np = 333, beams at 333 and 666,
                ' and the last slab ending at 999.
                np = CInt((y2 - y1) / (listSlabSet(index).dati(2) + 1))

                lx0 = y1
                nIn = 0
                ix = 0
                For i = 1 To listSlabSet(index).dati(2)
                    lx0 = lx0 + np
                    nIn = nIn + 1
                    beam(nIn, 0) = x1
                    beam(nIn, 1) = lx0
                    beam(nIn, 2) = x2
                    beam(nIn, 3) = lx0
                    beam(nIn, 4) = listSlabSet(index).dati(7)
                Next

                If listSlabSet(index).dati(1) = 0 Then

                    lx0 = y1
                    For i = 0 To listSlabSet(index).dati(2)
                        ix = ix + 1
                        slab(ix, 0) = x1
                        slab(ix, 1) = lx0
                        slab(ix, 2) = x2
                        slab(ix, 3) = lx0 + np
                        slab(ix, 4) = listSlabSet(index).dati(9)
                        lx0 = lx0 + np
                    Next
                Else

                    np2 = CInt((x2 - x1) / (listSlabSet(index).dati(3) + 1))

                    lx0 = y1
                    For j = 0 To listSlabSet(index).dati(2)

                        lx = x1
                        For k = 1 To listSlabSet(index).dati(3)
                            lx = lx + np2
                            nIn = nIn + 1
                            beam(nIn, 0) = lx
                            beam(nIn, 1) = lx0 + np
                            beam(nIn, 2) = lx
                            beam(nIn, 3) = lx0
                            beam(nIn, 4) = listSlabSet(index).dati(8)
                        Next

                        lx = x1
                        For k = 0 To listSlabSet(index).dati(3)
                            ix = ix + 1
                            slab(ix, 0) = lx
                            slab(ix, 1) = lx0
                            slab(ix, 2) = lx + np2
                            slab(ix, 3) = lx0 + np
                            slab(ix, 4) = listSlabSet(index).dati(9)
                            lx = lx + np2
                        Next

                        lx0 = lx0 + np

                    Next
                End If

            Case 2      '小梁割：長辺方向
                np = CInt((x2 - x1) / (listSlabSet(index).dati(2) + 1))

                lx0 = x1
                nIn = 0
                ix = 0
                For i = 1 To listSlabSet(index).dati(2)
                    lx0 = lx0 + np
                    nIn = nIn + 1
                    beam(nIn, 0) = lx0
                    beam(nIn, 1) = y2
                    beam(nIn, 2) = lx0
                    beam(nIn, 3) = y1
                    beam(nIn, 4) = listSlabSet(index).dati(7)
                Next

                If listSlabSet(index).dati(1) = 0 Then

                    lx0 = x1
                    For i = 0 To listSlabSet(index).dati(2)
                        ix = ix + 1

                        slab(ix, 0) = lx0
                        slab(ix, 1) = y1
                        slab(ix, 2) = lx0 + np
                        slab(ix, 3) = y2
                        slab(ix, 4) = listSlabSet(index).dati(9)

                        lx0 = lx0 + np

                    Next
                Else

                    np2 = CInt((y2 - y1) / (listSlabSet(index).dati(3) + 1))

                    lx0 = x1
                    For j = 0 To listSlabSet(index).dati(2)

                        lx = y1
                        For k = 1 To listSlabSet(index).dati(3)
                            lx = lx + np2
                            nIn = nIn + 1
                            beam(nIn, 0) = lx0
                            beam(nIn, 1) = lx
                            beam(nIn, 2) = lx0 + np
                            beam(nIn, 3) = lx
                            beam(nIn, 4) = listSlabSet(index).dati(8)
                        Next

                        lx = y1
                        For k = 0 To listSlabSet(index).dati(3)
                            ix = ix + 1
                            slab(ix, 0) = lx0
                            slab(ix, 1) = lx
                            slab(ix, 2) = lx0 + np
                            slab(ix, 3) = lx + np2
                            slab(ix, 4) = listSlabSet(index).dati(9)
                            lx = lx + np2
                        Next

                        lx0 = lx0 + np

                    Next
                End If

            Case 3      '片側
                ' Offsets in dati(4) to dati(6) are divided by lenUnit to get drawing coordinates.
                ix = y2 - CInt(listSlabSet(index).dati(4) / lenUnit)
                If ix < y1 Then
                    ns = -1
                    Exit Sub
                End If

                beam(1, 0) = x1
                beam(1, 1) = ix
                beam(1, 2) = x2
                beam(1, 3) = ix
                beam(1, 4) = listSlabSet(index).dati(7)

                If listSlabSet(index).dati(1) = 0 Then

                    slab(1, 0) = x1
                    slab(1, 1) = ix
                    slab(1, 2) = x2
                    slab(1, 3) = y2
                    slab(1, 4) = listSlabSet(index).dati(9)

                    slab(2, 0) = x1
                    slab(2, 1) = y1
                    slab(2, 2) = x2
                    slab(2, 3) = ix
                    slab(2, 4) = listSlabSet(index).dati(10)
                Else

                    If listSlabSet(index).dati(1) = 2 Then      '小梁割
                        lx = x1 + CInt(listSlabSet(index).dati(6) / lenUnit)
                        If lx > x2 Then
                            ns = -1
                            Exit Sub
                        End If
                        beam(2, 0) = lx
                        beam(2, 1) = y2
                        beam(2, 2) = lx
                        beam(2, 3) = ix
                        beam(2, 4) = listSlabSet(index).dati(8)

                        slab(1, 0) = x1
                        slab(1, 1) = ix
                        slab(1, 2) = lx
                        slab(1, 3) = y2
                        slab(1, 4) = listSlabSet(index).dati(9)

                        slab(2, 0) = lx
                        slab(2, 1) = ix
                        slab(2, 2) = x2
                        slab(2, 3) = y2
                        slab(2, 4) = listSlabSet(index).dati(10)

                        slab(3, 0) = x1
                        slab(3, 1) = y1
                        slab(3, 2) = x2
                        slab(3, 3) = ix
                        slab(3, 4) = listSlabSet(index).dati(11)
                    Else        '小梁なし
                        lx = x1 + CInt(listSlabSet(index).dati(6) / lenUnit)
                        If lx > x2 Then
                            ns = -1
                            Exit Sub
                        End If
                        beam(2, 0) = lx
                        beam(2, 1) = ix
                        beam(2, 2) = lx
                        beam(2, 3) = y1
                        beam(2, 4) = listSlabSet(index).dati(8)

                        slab(1, 0) = x1
                        slab(1, 1) = ix
                        slab(1, 2) = x2
                        slab(1, 3) = y2
                        slab(1, 4) = listSlabSet(index).dati(9)

                        slab(2, 0) = x1
                        slab(2, 1) = y1
                        slab(2, 2) = lx
                        slab(2, 3) = ix
                        slab(2, 4) = listSlabSet(index).dati(10)

                        slab(3, 0) = lx
                        slab(3, 1) = y1
                        slab(3, 2) = x2
                        slab(3, 3) = ix
                        slab(3, 4) = listSlabSet(index).dati(11)
                    End If
                End If
            Case 4      '金庫タイプ
                ix = x1 + CInt(listSlabSet(index).dati(4) / lenUnit)
                If ix > x2 Then
                    ns = -1
                    Exit Sub
                End If
                beam(1, 0) = ix
                beam(1, 1) = y2
                beam(1, 2) = ix
                beam(1, 3) = y1
                beam(1, 4) = listSlabSet(index).dati(7)

                If listSlabSet(index).dati(1) = 0 Then

                    slab(1, 0) = x1
                    slab(1, 1) = y1
                    slab(1, 2) = ix
                    slab(1, 3) = y2
                    slab(1, 4) = listSlabSet(index).dati(9)

                    slab(2, 0) = ix
                    slab(2, 1) = y1
                    slab(2, 2) = x2
                    slab(2, 3) = y2
                    slab(2, 4) = listSlabSet(index).dati(10)
                Else

                    If listSlabSet(index).dati(1) = 2 Then      '小梁割
                        lx = y2 - CInt(listSlabSet(index).dati(6) / lenUnit)
                        If lx < y1 Then
                            ns = -1
                            Exit Sub
                        End If
                        beam(2, 0) = x1
                        beam(2, 1) = lx
                        beam(2, 2) = ix
                        beam(2, 3) = lx
                        beam(2, 4) = listSlabSet(index).dati(8)

                        slab(1, 0) = x1
                        slab(1, 1) = lx
                        slab(1, 2) = ix
                        slab(1, 3) = y2
                        slab(1, 4) = listSlabSet(index).dati(9)

                        slab(2, 0) = x1
                        slab(2, 1) = y1
                        slab(2, 2) = ix
                        slab(2, 3) = lx
                        slab(2, 4) = listSlabSet(index).dati(10)

                        slab(3, 0) = ix
                        slab(3, 1) = y1
                        slab(3, 2) = x2
                        slab(3, 3) = y2
                        slab(3, 4) = listSlabSet(index).dati(11)
                    Else        '小梁なし
                        lx = y2 - CInt(listSlabSet(index).dati(6) / lenUnit)
                        If lx < y1 Then
                            ns = -1
                            Exit Sub
                        End If
                        beam(2, 0) = ix
                        beam(2, 1) = lx
                        beam(2, 2) = x2
                        beam(2, 3) = lx
                        beam(2, 4) = listSlabSet(index).dati(8)

                        slab(1, 0) = x1
                        slab(1, 1) = y1
                        slab(1, 2) = ix
                        slab(1, 3) = y2
                        slab(1, 4) = listSlabSet(index).dati(9)

                        slab(2, 0) = ix
                        slab(2, 1) = lx
                        slab(2, 2) = x2
                        slab(2, 3) = y2
                        slab(2, 4) = listSlabSet(index).dati(10)

                        slab(3, 0) = ix
                        slab(3, 1) = y1
                        slab(3, 2) = x2
                        slab(3, 3) = lx
                        slab(3, 4) = listSlabSet(index).dati(11)
                    End If
                End If
            Case 5      'Ｚ型（大梁受け）
                Dim yy(3) As Integer, nx As Integer, nFrm As Integer, nx0 As Integer


                yy(0) = y2
                yy(1) = yy(0) - CInt(listSlabSet(index).dati(4) / lenUnit)
                yy(2) = yy(1) - CInt(listSlabSet(index).dati(5) / lenUnit)
                yy(3) = y1
                nx = x1 + CInt(listSlabSet(index).dati(6) / lenUnit)

                nFrm = 0
                nIn = 0

                ' All three offsets must land inside the rectangle before anything is written.
                If yy(1) < y1 Or yy(2) < y1 Or nx > x2 Then
                    ns = -1
                    Exit Sub
                End If

                For j = 0 To 2

                    '大梁
                    If j < 2 Then
                        nFrm = nFrm + 1
                        beam(nFrm, 0) = x1
                        beam(nFrm, 1) = yy(j + 1)
                        beam(nFrm, 2) = x2
                        beam(nFrm, 3) = yy(j + 1)
                        beam(nFrm, 4) = listSlabSet(index).dati(7)
                    End If

                    '小梁の付いている梁
                    nx0 = 0
                    ' dati(1) picks the band that gets the sub-beam at nx: 2 the top band, 4 the
                    ' middle, 3 the bottom. Only one band is ever split, matching nb = 3 and ns =
                    ' 4.
                    If j = 0 And listSlabSet(index).dati(1) = 2 Then nx0 = 1
                    If j = 1 And listSlabSet(index).dati(1) = 4 Then nx0 = 1
                    If j = 2 And listSlabSet(index).dati(1) = 3 Then nx0 = 1

                    ' lx is the ordinal of the next panel, so panel values come from dati(9)
                    ' upward in the order written. Example: with the top band split, its two parts
                    ' take dati(9) and dati(10), the middle band dati(11) and the bottom band
                    ' dati(12).
                    lx = nIn + 1
                    If nx0 = 0 Then
                        nIn = nIn + 1
                        slab(nIn, 0) = x1
                        slab(nIn, 1) = yy(j + 1)
                        slab(nIn, 2) = x2
                        slab(nIn, 3) = yy(j)
                        slab(nIn, 4) = listSlabSet(index).dati(8 + lx)
                    Else
                        nFrm = nFrm + 1
                        beam(nFrm, 0) = nx
                        beam(nFrm, 1) = yy(j)
                        beam(nFrm, 2) = nx
                        beam(nFrm, 3) = yy(j + 1)
                        beam(nFrm, 4) = listSlabSet(index).dati(8)

                        nIn = nIn + 1
                        slab(nIn, 0) = x1
                        slab(nIn, 1) = yy(j + 1)
                        slab(nIn, 2) = nx
                        slab(nIn, 3) = yy(j)
                        slab(nIn, 4) = listSlabSet(index).dati(8 + lx)

                        nIn = nIn + 1
                        slab(nIn, 0) = nx
                        slab(nIn, 1) = yy(j + 1)
                        slab(nIn, 2) = x2
                        slab(nIn, 3) = yy(j)
                        slab(nIn, 4) = listSlabSet(index).dati(9 + lx)

                    End If

                Next

            Case 6      'Ｚ型（小梁受け）
                Dim xx(3) As Integer, ny As Integer, nFrm As Integer, nx0 As Integer

                xx(0) = x1
                xx(1) = xx(0) + CInt(listSlabSet(index).dati(4) / lenUnit)
                xx(2) = xx(1) + CInt(listSlabSet(index).dati(5) / lenUnit)
                xx(3) = x2
                ny = y2 - CInt(listSlabSet(index).dati(6) / lenUnit)
                nFrm = 0
                nIn = 0

                If xx(1) > x2 Or xx(2) > x2 Or ny < y1 Then
                    ns = -1
                    Exit Sub
                End If

                For j = 0 To 2

                    '小梁
                    If j < 2 Then
                        nFrm = nFrm + 1
                        beam(nFrm, 0) = xx(j + 1)
                        beam(nFrm, 1) = y2
                        beam(nFrm, 2) = xx(j + 1)
                        beam(nFrm, 3) = y1
                        beam(nFrm, 4) = listSlabSet(index).dati(7)
                    End If

                    '大梁の付いている梁
                    nx0 = 0
                    ' Same band choice as type 5, mirrored in x; the split line runs at ny across
                    ' the chosen column band.
                    If j = 0 And listSlabSet(index).dati(1) = 2 Then nx0 = 1
                    If j = 1 And listSlabSet(index).dati(1) = 4 Then nx0 = 1
                    If j = 2 And listSlabSet(index).dati(1) = 3 Then nx0 = 1

                    lx = nIn + 1
                    If nx0 = 0 Then
                        nIn = nIn + 1
                        slab(nIn, 0) = xx(j)
                        slab(nIn, 1) = y1
                        slab(nIn, 2) = xx(j + 1)
                        slab(nIn, 3) = y2
                        slab(nIn, 4) = listSlabSet(index).dati(8 + lx)
                    Else
                        '大梁
                        nFrm = nFrm + 1
                        beam(nFrm, 0) = xx(j)
                        beam(nFrm, 1) = ny
                        beam(nFrm, 2) = xx(j + 1)
                        beam(nFrm, 3) = ny
                        beam(nFrm, 4) = listSlabSet(index).dati(8)

                        nIn = nIn + 1
                        slab(nIn, 0) = xx(j)
                        slab(nIn, 1) = ny
                        slab(nIn, 2) = xx(j + 1)
                        slab(nIn, 3) = y2
                        slab(nIn, 4) = listSlabSet(index).dati(8 + lx)

                        nIn = nIn + 1
                        slab(nIn, 0) = xx(j)
                        slab(nIn, 1) = y1
                        slab(nIn, 2) = xx(j + 1)
                        slab(nIn, 3) = ny
                        slab(nIn, 4) = listSlabSet(index).dati(9 + lx)

                    End If

                Next

        End Select


    End Sub

    ''' <summary>
    ''' Works out how a slab panel tilts. angle 0 is flat, 1 tilts along x over lx, 2 tilts along y
    ''' over ly, and -1 is a case not handled. rad is the tilt in radians. Corner shifts come from
    ''' shape.zmove and sloped edges from beamSlope.
    ''' </summary>
    Public Sub slabAngle(ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer,
                         ByVal y2 As Integer, ByVal lx As Integer, ByVal ly As Integer,
                         ByVal idBeamx1 As Integer, ByVal idBeamx2 As Integer,
                         ByVal idBeamy1 As Integer, ByVal idBeamy2 As Integer,
                         ByRef angle As Integer, ByRef rad As Double)
        Dim m1 As Integer, m2 As Integer, m3 As Integer, m4 As Integer
        Dim k1 As Integer, k2 As Integer, k3 As Integer, k4 As Integer
        Dim dz1 As Integer, dz2 As Integer, dz3 As Integer, dz4 As Integer

        angle = 0
        rad = 0

        ' m1 and m2 are rises along x at y1 and y2; m3 and m4 are rises along y at x1 and x2.
        m1 = shape.zmove(x2, y1) - shape.zmove(x1, y1)      '   2-1
        m2 = shape.zmove(x2, y2) - shape.zmove(x1, y2)      '   2-2
        m3 = shape.zmove(x1, y2) - shape.zmove(x1, y1)      '   1-2
        m4 = shape.zmove(x2, y2) - shape.zmove(x2, y1)      '   2-2

        k1 = 0 : k2 = 0 : k3 = 0
        k4 = 0 : dz1 = 0 : dz2 = 0
        dz3 = 0 : dz4 = 0

        If beamSlope(idBeamx1, dz1) = 2 Then k1 = 1
        If beamSlope(idBeamx2, dz2) = 2 Then k2 = 1
        If beamSlope(idBeamy1, dz3) = 2 Then k3 = 1
        If beamSlope(idBeamy2, dz4) = 2 Then k4 = 1

        If k1 + k2 + k3 + k4 = 0 Then

            If m1 = 0 And m2 = 0 And m3 = 0 And m4 = 0 Then       'no move

            ElseIf (m1 = m2) And (m3 = m4) Then '2 or 1 direction move

                ' With m1 = m2 and m1 + m2 = 0 both are 0, so only the y rise remains. Example: m3
                ' = 300 and ly = 6000 give rad = atan(0.05), about 0.05.
                If m1 + m2 = 0 Then             '1 direction move

                    angle = 2
                    rad = Math.Atan(m3 / ly)

                ElseIf m3 + m4 = 0 Then         '2 direction move

                    angle = 1
                    rad = Math.Atan(m1 / lx)

                Else
                    angle = -1
                End If

            Else
                angle = -1
            End If
        Else

            ' Sloped beams on edges in both directions, or on only one edge of a pair, give -1.
            If (k1 + k2) > 0 And (k3 + k4) > 0 Then
                angle = -1
            ElseIf (k1 + k2) = 2 Then

                angle = 1
                If dz1 <> dz2 Then
                    angle = -1
                Else
                    ' The rise is taken over half the span, so dz is the height at mid-span.
                    ' Example: dz1 = dz2 = 500 and lx = 6000 give atan(500 / 3000), about 0.165
                    ' rad. Both opposite edges must rise by the same amount.
                    rad = Math.Atan(dz1 / (0.5 * lx))
                End If

            ElseIf (k3 + k4) = 2 Then

                angle = 2
                If dz3 <> dz4 Then
                    angle = -1
                Else
                    rad = Math.Atan(dz3 / (0.5 * ly))
                End If
            Else
                angle = -1
            End If
        End If

    End Sub

    ''' <summary>
    ''' index 3 prefixes an error label, 2 a warning and 4 a caution; other values add none.
    ''' </summary>
    Public Function strInfo(ByVal msg As String, ByVal index As Integer,
                            Optional ByVal floor As Integer = -1,
                            Optional ByVal frame As Integer = -1,
                            Optional ByVal axis As Integer = -1) As String

        Dim sPos As String, buf As String

        sPos = ""
        If floor <> -1 Then
            sPos = placeName(floor, frame, axis)
        End If

        buf = " " & msg & sPos
        If index = 3 Then
            buf = " エラー ：" + buf
        ElseIf index = 2 Then
            buf = " 警告 ：" + buf
        ElseIf index = 4 Then
            buf = " 注意 ：" + buf
        End If

        strInfo = buf

    End Function

    ''' <summary>
    ''' Example: zname2(0) = "1", frame 1 with yname(1) = "B" and axis 2 with xname(2) = "3" give "
    ''' ( 1階 B通り 3軸 )".
    ''' </summary>
    Public Function placeName(ByVal floor As Integer, Optional ByVal frame As Integer = -1, Optional ByVal axis As Integer = -1) As String
        Dim buf As String

        buf = shape.zname2(floor) & "階"
        If frame <> -1 Then
            If frame < shape.ynum Then
                buf = buf & " " & shape.yname(frame)
            Else
                buf = buf & " " & shape.xname(frame - shape.ynum)
            End If

            buf = buf & "通り"
            If axis <> -1 Then
                If frame < shape.ynum Then
                    buf = buf & " " & shape.xname(axis)
                Else
                    buf = buf & " " + shape.yname(axis)
                End If
                buf = buf + "軸"
            End If
        End If

        buf = " ( " & buf & " )"

        placeName = buf

    End Function

    ''' <summary>
    ''' Uses the same frame numbering as transFrame to turn a frame and axis into plan indices.
    ''' </summary>
    Public Sub frameToPlan(ByVal target As Integer, ByVal nj As Integer, ByRef nx As Integer, ByRef ny As Integer)
        If target < shape.ynum Then
            nx = nj
            ny = target
        Else
            nx = target - shape.ynum
            ny = nj
        End If

    End Sub

    ''' <summary>
    ''' False for storeys with a non-zero zstat and, when shape.pent &gt; 0, for storey znum - 2;
    ''' True otherwise.
    ''' </summary>
    Public Function mainStory(ByVal story As Integer) As Boolean
        Dim fFlag As Boolean

        If shape.zstat(story) > 0 Then
            fFlag = False
        Else
            If story = shape.znum - 2 And shape.pent > 0 Then
                fFlag = False
            Else
                fFlag = True
            End If
        End If

        mainStory = fFlag

    End Function

    ''' <summary>
    ''' Gives the point at distance a from (x1, y1) toward (x2, y2). Axis-aligned lines are handled
    ''' without trigonometry, so no rounding enters. When the two points coincide, the result is a
    ''' to the left of (x1, y1).
    ''' </summary>
    Public Sub posOnLine(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer,
                         ByVal y2 As Integer, ByVal a As Integer, ByRef x3 As Integer, ByRef y3 As Integer)

        'work
        Dim dx As Integer, dy As Integer, lx As Double, ly As Double

        dx = x2 - x1
        dy = y2 - y1
        If dy = 0 Then
            If dx > 0 Then
                x3 = x1 + a
            Else
                x3 = x1 - a
            End If
            y3 = y1
        ElseIf dx = 0 Then
            If dy > 0 Then
                y3 = y1 + a
            Else
                y3 = y1 - a
            End If
            x3 = x1
        Else
            Dim t As Double = Math.Atan2(dy, dx)
            lx = a * Math.Cos(t)        'x axis
            ly = a * Math.Sin(t)        'y axis

            ' Each offset is rounded on its own. Example: a = 100 at 45 degrees gives 70.71 for
            ' both, so 71 and 71.
            x3 = x1 + CInt(lx)
            y3 = y1 + CInt(ly)
        End If
    End Sub

    Public Sub posOnLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single,
                         ByVal y2 As Single, ByVal a As Single, ByRef x3 As Single, ByRef y3 As Single)

        'work
        Dim dx As Single, dy As Single, lx As Single, ly As Single

        dx = x2 - x1
        dy = y2 - y1
        If dy = 0 Then
            If dx > 0 Then
                x3 = x1 + a
            Else
                x3 = x1 - a
            End If
            y3 = y1
        ElseIf dx = 0 Then
            If dy > 0 Then
                y3 = y1 + a
            Else
                y3 = y1 - a
            End If
            x3 = x1
        Else
            Dim t As Single = CSng(Math.Atan2(dy, dx))
            lx = CSng(a * Math.Cos(t))      'x axis
            ly = CSng(a * Math.Sin(t))      'y axis

            x3 = x1 + lx
            y3 = y1 + ly
        End If
    End Sub

    ''' <summary>
    ''' Returns y at x on the line through the two points. The / operator gives a Double even on
    ''' Integer operands, so the slope is not truncated. Example: (0, 0)-(100, 50) at x = 40 gives
    ''' 20. A vertical line returns y1.
    ''' </summary>
    Public Function posOnLine2(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer,
                                 ByVal y2 As Integer, ByVal x As Integer) As Integer


        Dim a As Double, b As Double, y3 As Integer

        If x = x1 Or x1 = x2 Then        'same x
            y3 = y1
        ElseIf x = x2 Then               'same x
            y3 = y2
        Else
            a = (y2 - y1) / (x2 - x1)
            b = y1 - a * x1
            y3 = CInt(a * x + b)
        End If

        posOnLine2 = y3

    End Function

    ''' <summary>
    ''' Returns x at y on the line. Horizontal and vertical lines return x1, which also keeps a from
    ''' being 0 in the division below.
    ''' </summary>
    Public Function posOnLine3(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer,
                                 ByVal y2 As Integer, ByVal y As Integer) As Integer


        Dim a As Double, b As Double, x3 As Integer

        If y = y1 Or x1 = x2 Or y1 = y2 Then       'same y
            x3 = x1
        ElseIf y = y2 Then                           'same y
            x3 = x2
        Else
            a = (y2 - y1) / (x2 - x1)
            b = y1 - a * x1
            x3 = CInt((y - b) / a)
        End If

        posOnLine3 = x3

    End Function

    Public Function posOnLine3(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single,
                                 ByVal y2 As Single, ByVal y As Single) As Single


        Dim x3 As Single

        If y = y1 Or x1 = x2 Or y1 = y2 Then       'same y
            x3 = x1
        ElseIf y = y2 Then                          'same y
            x3 = x2
        Else
            Dim a As Double = (y2 - y1) / (x2 - x1)
            Dim b As Double = y1 - a * x1
            x3 = CSng((y - b) / a)
        End If

        posOnLine3 = x3

    End Function

    ''' <summary>
    ''' Rotates (x2, y2) about (x1, y1) by t radians, keeping the distance. Positive t turns from +x
    ''' toward +y. dx * dx + dy * dy is Integer arithmetic and must fit in Integer.
    ''' </summary>
    Public Sub posRotate(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer,
                         ByVal t As Double, ByRef x3 As Integer, ByRef y3 As Integer)

        Dim m As Double
        Dim dx As Integer, dy As Integer

        dx = x2 - x1
        dy = y2 - y1

        If dx = 0 And dy = 0 Then
            x3 = x1
            y3 = y1
            Exit Sub
        End If

        'グラフの角度
        Dim at As Double

        at = Math.Atan2(dy, dx) 'atan2で正しく角度を求めることができる

        m = Math.Sqrt(dx * dx + dy * dy)


        '角度を回転
        at += t

        x3 = x1 + CInt(m * Math.Cos(at))
        y3 = y1 + CInt(m * Math.Sin(at))

    End Sub

    Public Sub posRotate(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single,
                         ByVal y2 As Single, ByVal t As Double, ByRef x3 As Single, ByRef y3 As Single)

        Dim m As Double
        Dim dx As Single, dy As Single

        dx = x2 - x1
        dy = y2 - y1

        ' Points within 0.1 of each other in both axes count as coincident, and the centre is
        ' returned unchanged.
        If Math.Abs(dx) < 0.1 And Math.Abs(dy) < 0.1 Then
            x3 = x1
            y3 = y1
            Exit Sub
        End If

        Dim at As Double

        at = Math.Atan2(dy, dx)
        m = Math.Sqrt(dx * dx + dy * dy)

        at += t

        x3 = CSng(x1 + m * Math.Cos(at))
        y3 = CSng(y1 + m * Math.Sin(at))

    End Sub

    ''' <summary>
    ''' shape.format 0 prints a rounded whole number and any other value one decimal. Math.Round
    ''' rounds half to even, so 2.5 prints as 2.
    ''' </summary>
    Public Function strResult(ByVal val As Double) As String

        If shape.format = 0 Then
            strResult = CStr(Math.Round(val))
        Else
            strResult = val.ToString("0.0")
        End If

    End Function

    ''' <summary>
    ''' num 0 gives a whole number, 1 one decimal, and anything else two decimals.
    ''' </summary>
    Public Function strVal(ByVal val As Double, Optional ByVal num As Integer = 0) As String

        If num = 0 Then
            strVal = CStr(Math.Round(val))
        ElseIf num = 1 Then
            strVal = val.ToString("0.0")
        Else
            strVal = val.ToString("0.00")
        End If

    End Function

    ''' <summary>
    ''' Returns 0 for no slope and 1 or 2 for the slope kinds, and sets move from beam dati(7),
    ''' dati(8) or dati(12). index 0 means no beam and returns 0 without touching listBeam.
    ''' slabAngle counts only kind 2 as a sloped edge.
    ''' </summary>
    Public Function beamSlope(ByVal index As Integer, ByRef move As Integer) As Integer
        Dim nslope As Integer, nAngle As Integer

        nslope = 0
        move = 0

        If index <> 0 Then
            nAngle = listBeam(index).dati(1)

            If nAngle = 1 Then
                nslope = 1
                move = listBeam(index).dati(7)
            ElseIf nAngle = 2 Then
                nslope = 2
                move = listBeam(index).dati(8)
            ElseIf nAngle = 4 And listBeam(index).dati(11) = 2 Then
                nslope = 2
                move = listBeam(index).dati(12)
            End If
        End If

        beamSlope = nslope

    End Function

    ''' <summary>
    ''' Starts the companion program from curDir, so curDir must end with a path separator. Jobs 1
    ''' to 6 pass the matching work file and any other job passes pathWork. The call waits for the
    ''' program to exit, blocking this thread until then.
    ''' </summary>
    Public Sub runMatExe(ByVal job As Integer)
        Dim pgmPath As String, dataPath As String

        pgmPath = curDir & "ezSteelMat.exe"

        If System.IO.File.Exists(pgmPath) Then

            Select Case job
                Case 1
                    dataPath = pathBeam
                Case 2
                    dataPath = pathColumn
                Case 3
                    dataPath = pathCanti
                Case 4
                    dataPath = pathTruss
                Case 5
                    dataPath = pathWind
                Case 6
                    dataPath = pathRCBeam
                Case Else
                    dataPath = pathWork
            End Select

            ' Jobs below 7 need the data file to exist; this includes 0 and negative jobs, which
            ' use pathWork.
            If job < 7 Then '材料強度の時は無視する
                If Not System.IO.File.Exists(dataPath) Then
                    showError("データファイルが見つかりません")
                    Exit Sub
                End If
            End If

            ' The quotes make a path with spaces reach the program as one argument.
            dataPath = """" & dataPath & """"   '空白が入る可能性があるので括る
            Try
                Using p As Process = Process.Start(pgmPath, dataPath)
                    p.WaitForExit()
                End Using

            Catch ex As Exception
                showError("プログラムの起動に失敗しました")
            End Try

        Else
            showError("実行ファイルが見つかりません")
        End If

    End Sub

    'TempColumn ->Tmp ----------------------------------------------------------------------
    Public Function tempColumnList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        ' nCount 0 saves the whole array, slot 0 included. Otherwise the list is rebuilt to nCount
        ' entries and filled from the file. Returns the list length, or 0 on any file error. File
        ' number 1 is fixed, so these routines must not overlap with another use of that number.
        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listColumn)
                FileClose(1)
            Catch ex As Exception
                ' Closes file 1 after a failure so the number is free for the next call.
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                ' FilePut writes no array bounds by default, so FileGet fills whatever shape is
                ' already allocated. Each entry and its inner arrays must be sized as when saved,
                ' which is why every entry is initialised first. nCount must equal the saved
                ' count.
                initColumnList(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listColumn)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listColumn.Count

    End Function
    Public Function tempBeamList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listBeam)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                initBeamList(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listBeam)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listBeam.Count

    End Function
    Public Function tempBarList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listBar)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                initBarList(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listBar)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listBar.Count

    End Function
    Public Function tempLoadList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listLoad)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                initLoadList(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listLoad)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listLoad.Count

    End Function
    Public Function tempSlabList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listSlab)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                ' OneSlab has no array fields, so resizing the list is enough before reading.
                ReDim Preserve listSlab(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listSlab)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listSlab.Count

    End Function
    Public Function tempSubBeamList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listSubBeam)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                ' OneSubBeam has no array fields, so resizing the list is enough.
                ReDim Preserve listSubBeam(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listSubBeam)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listSubBeam.Count

    End Function
    Public Function tempSlabSetList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listSlabSet)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                initSlabSetList(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listSlabSet)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listSlabSet.Count

    End Function
    Public Function tempBraceList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listBrace)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                ' OneBrace has no array fields, so resizing the list is enough.
                ReDim Preserve listBrace(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listBrace)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listBrace.Count

    End Function
    Public Function tempWallList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listWall)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                initWallList(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listWall)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listWall.Count

    End Function
    Public Function tempUserLoadList(ByVal path As String, Optional ByVal nCount As Integer = 0) As Integer
        'path = file full-path
        'nCount = current length of array ; 0=save array to file, other=array is initialized first and read from file
        '
        'return 0 in error, length of array

        Dim i As Integer

        If nCount = 0 Then

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Write)
                FilePut(1, listUserLoad)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        Else

            'データ件数と同じ数だけ初期化する
            For i = 0 To nCount - 1
                initUserLoadList(i)
            Next

            Try
                FileOpen(1, path, OpenMode.Binary, OpenAccess.Read)
                FileGet(1, listUserLoad)
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
                Return 0
            End Try

        End If

        Return listUserLoad.Count

    End Function
    '----------------------------------------------------------------------------------------


    '再帰関数でテキストボックスの一覧を得る
    Public Function allTextBox(ByVal target As Control) As ArrayList
        ' Depth-first: a control is added before the controls it contains. The other all...
        ' functions follow the same order.
        Dim al As New ArrayList
        'targetのすべてのコントロールをチェックする
        For Each c As Control In target.Controls
            'テキストボックスならリストに追加
            If TypeOf c Is TextBox Then
                al.Add(c)
            End If
            'コントロールを含んでいるか調べる
            If c.HasChildren Then
                '再帰（自分を呼び出す）処理を行う
                al.AddRange(allTextBox(c))
            End If
        Next
        Return al
    End Function

    Public Function allComboBox(ByVal target As Control) As ArrayList
        Dim al As New ArrayList
        'targetのすべてのコントロールをチェックする
        For Each c As Control In target.Controls
            'ComboBoxならリストに追加
            If TypeOf c Is ComboBox Then
                al.Add(c)
            End If
            'コントロールを含んでいるか調べる
            If c.HasChildren Then
                '再帰（自分を呼び出す）処理を行う
                al.AddRange(allComboBox(c))
            End If
        Next
        Return al
    End Function

    Public Function allLinkLabel(ByVal target As Control) As ArrayList
        Dim al As New ArrayList
        'targetのすべてのコントロールをチェックする
        For Each c As Control In target.Controls
            'LinkLabelならリストに追加
            If TypeOf c Is LinkLabel Then
                al.Add(c)
            End If
            'コントロールを含んでいるか調べる
            If c.HasChildren Then
                '再帰（自分を呼び出す）処理を行う
                al.AddRange(allLinkLabel(c))
            End If
        Next
        Return al
    End Function

    Public Function allListBox(ByVal target As Control) As ArrayList
        Dim al As New ArrayList
        'targetのすべてのコントロールをチェックする
        For Each c As Control In target.Controls
            'ListBoxならリストに追加
            If TypeOf c Is ListBox Then
                al.Add(c)
            End If
            'コントロールを含んでいるか調べる
            If c.HasChildren Then
                '再帰（自分を呼び出す）処理を行う
                al.AddRange(allListBox(c))
            End If
        Next
        Return al
    End Function

    Public Function allListView(ByVal target As Control) As ArrayList
        Dim al As New ArrayList
        'targetのすべてのコントロールをチェックする
        For Each c As Control In target.Controls
            'ListViewならリストに追加
            If TypeOf c Is ListView Then
                al.Add(c)
            End If
            'コントロールを含んでいるか調べる
            If c.HasChildren Then
                '再帰（自分を呼び出す）処理を行う
                al.AddRange(allListView(c))
            End If
        Next
        Return al
    End Function

    Public Sub setDarkButton(ByVal bt As Button)
        bt.FlatStyle = FlatStyle.Flat
        bt.BackColor = Color.FromArgb(64, 64, 64)
        bt.ForeColor = Color.White
    End Sub
    Public Function strVerInfo() As String
        ' Builds "Ver." followed by the four parts of the executable's file version.
        Dim verInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        Dim verStr = "Ver." & verInfo.FileMajorPart & "." & verInfo.FileMinorPart

        Return verStr & "." & verInfo.FileBuildPart & "." & verInfo.FilePrivatePart
    End Function

    'プラン配列 plan(x, y, k) の項目番号と部材リストの番号
    Friend Enum ListBN As Integer
        BExl = 0 : DatDSL1 = 1 : BEyt = 2 : DatDSL2 = 3 : DatWXY = 4 : DatWYX = 5 : DatSLin = 6
        DatUXY = 9 : DatUYX = 10 : BEC = 11 : BEJt = 14 : DatSlab = 15 : DatBrace2 = 18 : DatCF = 19 : DatNum = 26
        GC = 0 : GB = 1 : GSLs = 2 : GSLp = 3 : GSL = 4 : GSL2 = 5 : GBR = 6 : GW = 7 : GUL = 8 : ArrayNum = 9
    End Enum

End Module
