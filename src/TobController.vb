' Keeps two sets of parallel tables and routes the program's glossary work through them. One set
' has a row per loaded glossary slot: the TobFileManager object plus cached status, order, flags,
' path and title. The other has a row per term-warehouse form. Together they serve opening
' projects, inserting, deleting and reordering slots, seeking source text for matching terms,
' listing, abbreviation grouping, sample merging and key searches into warehouse 1. The managers
' and warehouse keepers hold the real state; gCurrentTCT and gCurrentTWCT copy it back into the
' arrays, so methods that change a manager call gCurrentTCT before returning. Listing keeps a
' shared range and window in OffsetTop/OffsetBottom and PtrStart/PtrEnd, so gSetListRange or
' gSetRetrievedListRange must run before gGetListEntry.
Imports xTerminology.xtDefinition
Imports xTerminology.xtCommonSubroutine
Imports xTerminology.TerminologyCommonDefinition
Public Class TobController
    ''' <summary>
    ''' Set True by gEndApp only when glossaries were loaded and then released; read through ApEnd.
    ''' </summary>
    Private m_end As Boolean
    ''' <summary>
    ''' Stop flag for gSeekTob: it is set when the search button is pressed while it shows 中止, and
    ''' it is polled after each Application.DoEvents in the scan loop.
    ''' </summary>
    Private Cancel As Boolean
    '-----フォームopen用宣言
    Private EntryForm As System.Windows.Forms.Form

    '-----用語ファイル管理テーブル宣言
    '----現在のプロジェクトのパス、ファイル名
    Private CurPrjPath As String
    Private CurPrjFile As String

    '----リストアップポインタ
    Private CurrentListPosition As Integer

    '----プロジェクトがオープンされている場合 True
    Private ProjectOpened As Boolean

    '----現在オープンできる TOB(最大)の数
    Private NumTOB As Integer

    '----現在の各 TOB に対する管理項目
    Private TCT_TOB() As xTerminology.TobFileManager    '--TOB の実体
    ''' <summary>
    ''' All TCT_ arrays are indexed by slot number 0..NumTOB-1 and are resized together by
    ''' sMakeTCTentry; TCT_Refer alone is indexed by order and keeps two extra elements.
    ''' </summary>
    Private TCT_Stat() As Integer                       '--TOBの状態置き場(1:通常、0:休止、-1:*破壊中*)
    Private TCT_Open() As Boolean                       '--開閉の状態
    Private TCT_Order() As Integer                      '--順序
    ''' <summary>
    ''' Filled by gCurrentTCT as TCT_Refer(order) = slot; orders set by gOpenTOB and sRefreshOrder
    ''' start at 1, so element 0 is not written there.
    ''' </summary>
    Private TCT_Refer() As Integer                      '--順序,インデックスの逆参照
    Private TCT_File() As String
    Private TCT_Path() As String
    Private TCT_Date() As String                        '--(TOBファイル参照時)
    Private TCT_Title() As String                       '--(TOBファイル参照時)

    ''' <summary>
    ''' Any True here makes TransparentMode True; in gGetSeekedEntries a transparent slot uses
    ''' gSeekTransparent only while some slot is also a flection source.
    ''' </summary>
    Private TCT_Transparent() As Boolean                '--変形有りTOB
    Private TCT_FlectionSource() As Boolean             '--変形原TOB

    '----現在のTOB制御情報置き場
    Private CurOrder As Integer
    Private CurName As String
    Private CurIdx As Integer
    Private CurAuto As Short
    Private CurPropertyOrder As Integer
    Private CurEntry As New xTerminology.TerminologyItem_A
    Private CurDispMode As Integer

    '-----訳語保管倉庫(TermWarehouse)管理テーブル宣言
    '----現在オープンされている訳語保管倉庫の数
    Private n_Form As Integer

    '----訳語保管倉庫(TermWarehouse)テーブル
    Private TWCT_Form() As frmTermWarehouse
    ''' <summary>
    ''' Status is copied from each keeper; a row holding 3 is not refreshed by gCurrentTWCT, and
    ''' gFindWarehouse skips rows holding 2 or 3.
    ''' </summary>
    Private TWCT_Stat() As Integer
    Private TWCT_Open() As Boolean
    Private TWCT_Usage() As Integer
    Private TWCT_Type() As Integer
    Private TWCT_Order() As Integer
    ''' <summary>
    ''' Maps a warehouse order back to its row; it is written only by gCurrentTWCT and read by
    ''' gCloseWarehouse.
    ''' </summary>
    Private TWCT_Refer() As Integer
    Private TWCT_Path() As String

    '-----メソッド宣言
    '----プロセス関連
    Private sstring() As String

    '------Seekエントリ保存テーブル宣言(sMatchEntryの管理)
    Private SvMatch() As xTerminology.TerminologyItem_A    '--保存テーブル
    ''' <summary>
    ''' Together with SvTwhNum this forms the duplicate key that sSaveListingEntry checks.
    ''' </summary>
    Private SvTwhIndex() As Integer    '--発見されたTWHのインデックス
    Private SvTwhNum() As Integer      '--発見されたTWHの番号
    '------マージ作業テーブル宣言(gMergeMatchedEntry関連)
    Private SvMatch_m() As xTerminology.TerminologyItem_A   '--保存テーブル
    Private SvTwhNum_m() As Integer     '--発見されたTWHの番号
    ''' <summary>
    ''' Number of filled rows in SvMatch; zeroed by sResetMatch and recounted at the end of
    ''' gMergeMatchedEntry.
    ''' </summary>
    Private n_Match As Integer          '--発見された通数
    Private CurMatchTWH As Integer      '--保存の対象訳語倉庫

    '------リスト作業テーブル宣言
    Private ListIdx As Integer  '--訳語保管倉庫(TermWarehouse)テーブルのインデックス
    Private CurrentListCapital As String '--そのときの見出し
    ''' <summary>
    ''' OffsetTop up to OffsetBottom is the absolute entry range of the current capital; PtrStart
    ''' and PtrEnd are a window relative to OffsetTop that gGetListEntry widens in either direction.
    ''' </summary>
    Private OffsetTop As Integer
    Private OffsetBottom As Integer '--OffsetBottom は含めない
    Private PtrStart As Integer
    Private PtrEnd As Integer
    Private SeekPointer As Integer  '--Seek終了マーク

    '-----変形対応のためのテーブル
    Private SaveSameEword() As Integer
    ''' <summary>
    ''' Holds one pending sample per slot: gSeekSample fills it, and gGetNextSample takes the
    ''' smallest head and refills that slot.
    ''' </summary>
    Private RoundRobinTable() As xTerminology.TerminologyItem_A

    Public ReadOnly Property nTWH() As Integer
        Get
            Return n_Form
        End Get
    End Property
    ''' <summary>
    ''' m_end is Boolean, so callers get the text "True" or "False" through implicit conversion.
    ''' </summary>
    Public ReadOnly Property ApEnd() As String
        Get
            Return m_end
        End Get
    End Property

    Public ReadOnly Property nTOB() As Integer
        Get
            Return NumTOB
        End Get
    End Property

    Public Property CurrentProjectPath() As String
        Get
            Return CurPrjPath
        End Get
        Set(ByVal Value As String)
            CurPrjPath = Value
        End Set
    End Property

    Public Property CurrentProjectFile() As String
        Get
            Return CurPrjFile
        End Get
        Set(ByVal Value As String)
            CurPrjFile = Value
        End Set
    End Property

    Public ReadOnly Property NewProject() As Boolean
        '----新しいプロジェクト設定時(プロジェクトがオープンされている)に True
        Get
            Return ProjectOpened
        End Get
    End Property

    ''' <summary>
    ''' Default indexer: controller(n) gives slot n's cached status as of the last gCurrentTCT.
    ''' </summary>
    Default Public ReadOnly Property tobStatus(ByVal n As Integer) As Integer
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_Stat(n)
        End Get
    End Property

    ''' <summary>
    ''' Returns on the first transparent slot; TCT_Transparent must exist, so read this only after a
    ''' glossary has been opened.
    ''' </summary>
    Public ReadOnly Property TransparentMode() As Boolean
        Get
            Dim n As Integer
            TransparentMode = False
            For n = 0 To TCT_Transparent.Length - 1
                If TCT_Transparent(n) Then
                    TransparentMode = True
                    Exit Property
                End If
            Next
        End Get
    End Property

    Public ReadOnly Property tobOpen(ByVal n As Integer) As Boolean
        Get
            Return TCT_Open(n)
        End Get
    End Property

    Public ReadOnly Property tobTransparent(ByVal n As Integer) As Boolean
        Get
            Return TCT_Transparent(n)
        End Get
    End Property

    Public ReadOnly Property tobFlectionSource(ByVal n As Integer) As Boolean
        Get
            Return TCT_FlectionSource(n)
        End Get
    End Property

    Public ReadOnly Property tobFile(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_File(n)
        End Get
    End Property

    Public ReadOnly Property TobPath(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_Path(n)
        End Get
    End Property

    Public ReadOnly Property tobVersion(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            ' Keeps the text before the first "/", so "2.5/x" gives "2.5"; the manager's Version
            ' must contain a "/".
            Return Mid(TCT_TOB(n).Version, 1, InStr(1, TCT_TOB(n).Version, "/") - 1)
        End Get
    End Property

    Public ReadOnly Property tobProductType(ByVal n As Integer) As Boolean
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).ProductType
        End Get
    End Property

    Public ReadOnly Property tobtype(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).TobType
        End Get
    End Property

    Public ReadOnly Property termtype(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).TermType
        End Get
    End Property

    Public ReadOnly Property tobDate(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_Date(n)
        End Get
    End Property

    Public ReadOnly Property tobTitle(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_Title(n)
        End Get
    End Property

    Public ReadOnly Property tobOriginalDocument(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).OriginalDocument
        End Get
    End Property

    Public ReadOnly Property tobApplicationField(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).ApplicationField
        End Get
    End Property

    Public ReadOnly Property tobGlossaryComment(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).GlossaryComment
        End Get
    End Property

    Public ReadOnly Property tobNoEntry(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).nEntry
        End Get
    End Property

    Public ReadOnly Property Editors(ByVal n As Integer) As String
        Get
            Return TCT_TOB(n).Editors
        End Get
    End Property

    Public ReadOnly Property Publisher(ByVal n As Integer) As String
        Get
            Return TCT_TOB(n).Publisher
        End Get
    End Property

    Public ReadOnly Property History(ByVal n As Integer) As String
        Get
            Return TCT_TOB(n).History
        End Get
    End Property

    Public ReadOnly Property EditorsMemo(ByVal n As Integer) As String
        Get
            Return TCT_TOB(n).EditorsMemoHD2
        End Get
    End Property

    Public ReadOnly Property tobFileSize(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).FileSize
        End Get
    End Property

    Public ReadOnly Property tobAbbreviation(ByVal n As Integer) As String
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).Abbreviation
        End Get
    End Property

    Public ReadOnly Property tobExtract(ByVal n As Integer) As Boolean
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).PermitExtract
        End Get
    End Property

    Public ReadOnly Property TOBlist(ByVal n As Integer) As Boolean
        '----用語ファイル管理テーブル読み出し
        Get
            Return TCT_TOB(n).PermitList
        End Get
    End Property

    Public Sub gChangeStatus(ByRef ord As Integer, ByRef newstat As Integer)
        '----< TERM VIEW >メニューの "TOBを休止させる" が選択されたときの処理
        '       旧ソース(SetAcStatus) 転換
    End Sub

    ''' <summary>
    ''' Returns -1 when the user answers No to either question, and 0 otherwise; warehouse 0 must
    ''' exist because its keeper is read unconditionally.
    ''' </summary>
    Public Function gEndApp() As Integer
        '----ソフトウェアの終了処理(MainForm$Activated内)
        Dim n As Integer

        '----プロジェクト変更に関するメッセージ
        If TermViewMainModule.clsProjectManager.ProjectChanged Then
            If (MsgBox("現在のプロジェクトが変更されています。変更を無視して終了しますか。", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "現在のプロジェクト")) = MsgBoxResult.No Then
                gEndApp = -1
                Exit Function
            End If
        End If

        '----訳語保管倉庫の内容に関するメッセージ
        If TWCT_Form(0).WarehouseKeeper.nEntry > 0 AndAlso TWCT_Form(0).WarehouseKeeper.Changed Then
            ' Asked only when warehouse 0 holds entries with unsaved changes; an empty or
            ' unchanged warehouse closes without a question.
            If (MsgBox("訳語保管倉庫に訳語エントリが残っています。" & vbLf & "必要であれば訳語集ファイルに保存したあとプログラムを終了してください。" & vbLf & vbLf & "保管倉庫の訳語を捨てて終了しますか。", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "保管倉庫の状況")) = MsgBoxResult.No Then
                gEndApp = -1
                Exit Function
            End If
        End If

        '----訳語保管倉庫の破壊
        If NumTOB <> 0 Then
            ' The end flag and the release of warehouses 0 and 1 happen only when at least one
            ' glossary slot exists.
            m_end = True
            For n = 0 To NumTOB - 1
                TCT_TOB(n) = Nothing
            Next
            TWCT_Form(0) = Nothing  '--< TERM WAREHOUSE >の破壊
            TWCT_Form(1) = Nothing  '--< TERM LIST > の破壊
        End If
    End Function

    '****************************************************
    ' TOB ファイルコントローラーテーブルの内容をサブシステムに"押し付ける"処理
    '****************************************************
    Public Sub gCurrentTCT()
        ' Copies each manager's status, open flag, order, flags, split path and metadata into the
        ' slot tables, which the other methods read instead of asking the managers; call it after
        ' any change to a TobFileManager.
        Dim n As Integer

        If NumTOB = 0 Then Exit Sub
        '----用語ファイル管理テーブルの内容と TOB ファイルの内容の整合を取る
        For n = 0 To NumTOB - 1
            TCT_Stat(n) = TCT_TOB(n).tobStatus
            TCT_Open(n) = TCT_TOB(n).tobOpen
            TCT_Order(n) = TCT_TOB(n).tobOrder
            ' Builds the reverse lookup by order; for example, slot 0 with order 2 sets
            ' TCT_Refer(2) = 0.
            TCT_Refer(TCT_Order(n)) = n
            ' Path and file name are split from GlossaryPath so gIsExist can compare folder and
            ' name separately.
            TCT_Path(n) = xTerminology.xtCommonSubroutine.cExtractPath(TCT_TOB(n).GlossaryPath)
            TCT_File(n) = xTerminology.xtCommonSubroutine.cExtractFileName(TCT_TOB(n).GlossaryPath)
            TCT_Date(n) = TCT_TOB(n).DateWritten
            TCT_Title(n) = TCT_TOB(n).GlossaryName
            TCT_Transparent(n) = TCT_TOB(n).Transparent
            TCT_FlectionSource(n) = TCT_TOB(n).FlectionSource
        Next
    End Sub

    ''' <summary>
    ''' Does the same copy-back for warehouse rows; TWCT_Refer is filled here, so gCloseWarehouse
    ''' depends on this having run after a warehouse was opened.
    ''' </summary>
    Public Sub gCurrentTWCT()
        Dim n As Integer
        If n_Form = 0 Then Exit Sub
        For n = 0 To n_Form - 1
            If TWCT_Stat(n) <> 3 Then
                TWCT_Stat(n) = TWCT_Form(n).WarehouseKeeper.twhStatus
                TWCT_Open(n) = TWCT_Form(n).WarehouseKeeper.twhHideStatus
                TWCT_Usage(n) = TWCT_Form(n).WarehouseKeeper.twhUsage
                TWCT_Path(n) = TWCT_Form(n).WarehouseKeeper.GlossaryPath
                TWCT_Order(n) = TWCT_Form(n).WarehouseKeeper.twhOrder
                TWCT_Refer(TWCT_Order(n)) = n
            End If
        Next
    End Sub
    '****************************************************
    ' プロジェクトをリストからオープンする処理
    '****************************************************
    Public Function gOpenProject(ByVal path As String) As Integer
        ' Returns -1 when the project file cannot be read, -2 when any listed glossary fails to
        ' open, and 0 otherwise. Each project row is tab-separated as file, folder, open flag,
        ' transparent flag and flection flag.
        Dim n As Integer
        Dim prj() As String = Nothing
        Dim fp() As String = Nothing

        '----現在オープンされている TOB ファイルを閉じる
        Call gResetTCT()

        '----Project ファイルの読み込み
        Dim SaveCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Set after gResetTCT, which clears the project path and name, because gOpenTOB builds
        ' full paths from CurPrjPath when a row's folder is empty.
        CurPrjPath = xTerminology.xtCommonSubroutine.cExtractPath(path)
        CurPrjFile = xTerminology.xtCommonSubroutine.cExtractFileName(path)
        Try
            prj = TermViewMainModule.clsXmlDocument.gReadProjectFile(path)
        Catch
            MsgBox("不正なプロジェクトファイルです。", , "プロジェクトファイル　エラー")
            gOpenProject = -1
        End Try

        '----TOB ファイルのオープン
        If prj IsNot Nothing Then
            For n = 0 To prj.Length - 1
                fp = Split(prj(n), vbTab)
                ' Passing NumTOB as the slot appends each glossary after the ones already opened,
                ' so slots keep the project file's order.
                If gOpenTOB(fp(0), fp(1), fp(2), fp(3), fp(4), NumTOB) <> 0 Then
                    '---TOB ファイルのオープンに失敗した場合
                    gOpenProject = -2
                End If
            Next
        Else
            gOpenProject = -1
        End If

        '----プロジェクトファイルを開いた事の設定
        ProjectOpened = True
        ' ProjectOpened is set and the tables are refreshed on every path, so NewProject reads
        ' True afterwards whatever the result.
        Call gCurrentTCT()
        TermViewMainModule.clsViewManager.gResetMessage()
        System.Windows.Forms.Cursor.Current = SaveCursor
    End Function

    ''' <summary>
    ''' Releases each manager and refreshes the tables after each release, so the cached status
    ''' follows the managers.
    ''' </summary>
    Public Sub gReleaseAllTOB()
        Dim n As Integer
        For n = 0 To NumTOB - 1
            TCT_TOB(n).gRelease()
            gCurrentTCT()
        Next
    End Sub
    ''' <summary>
    ''' Grows every warehouse table by one row (TWCT_Refer by two extra), creates a hidden form with
    ''' usage 3, and returns the new warehouse count; for example, the first call fills row 0 with
    ''' order 1 and returns 1.
    ''' </summary>
    Public Function gOpenWarehouse(ByVal maxent As Integer, ByVal top As Integer, ByVal lft As Integer, ByVal wd As Integer, ByVal ht As Integer) As Integer
        '----新しい訳語保管倉庫を生成し、リストに登録する
        ReDim Preserve TWCT_Form(n_Form + 1)
        ReDim Preserve TWCT_Stat(n_Form + 1)
        ReDim Preserve TWCT_Open(n_Form + 1)
        ReDim Preserve TWCT_Usage(n_Form + 1)
        ReDim Preserve TWCT_Type(n_Form + 1)
        ReDim Preserve TWCT_Path(n_Form + 1)
        ReDim Preserve TWCT_Order(n_Form + 1)
        ReDim Preserve TWCT_Refer(n_Form + 2)
        TWCT_Form(n_Form) = New frmTermWarehouse
        With TWCT_Form(n_Form)
            .WarehouseKeeper.gChangeWindowPosition(top, lft, wd, ht)
            With .WarehouseKeeper
                .ProgramName = TermViewMainModule.clsViewManager.MyProgramName
                .ProgramVersion = TermViewMainModule.clsViewManager.CurrentVersion
                .EntryType = TermViewMainModule.clsViewManager.CurrentEntryType
                .twhOrder = n_Form
                .twhStatus = 2
                .twhUsage = 3
                .Max = maxent
                .twhHideStatus = True
            End With
        End With
        ' The table starts at 0 while the keeper holds status 2; the next gCurrentTWCT overwrites
        ' it with 2, so gFindWarehouse skips a new warehouse until its keeper's status changes.
        TWCT_Stat(n_Form) = 0
        TWCT_Open(n_Form) = TWCT_Form(n_Form).WarehouseKeeper.twhHideStatus
        TWCT_Usage(n_Form) = 3
        ' The 1-based order replaces the row number given to twhOrder above; gCurrentTWCT later
        ' maps it back through TWCT_Refer.
        TWCT_Order(n_Form) = n_Form + 1
        '----TermWarehouse の呼び出し順序指定
        TWCT_Form(n_Form).WarehouseKeeper.twhOrder = TWCT_Order(n_Form)
        TWCT_Form(n_Form).WarehouseKeeper.GlossaryNameDisplay = "訳語保管倉庫"
        '----WarehouseKeeper (データベース部エントリテーブル)の生成
        TWCT_Form(n_Form).WarehouseKeeper.gRefresh()
        '----変更警告の消去
        TWCT_Form(n_Form).WarehouseKeeper.Changed = False
        n_Form = n_Form + 1
        ' CurOrder follows the newest warehouse, so gCloseWarehouse acts on the last one opened.
        CurOrder = n_Form
        gOpenWarehouse = n_Form
    End Function

    ''' <summary>
    ''' Does nothing while CurOrder is 0, that is, before any warehouse has been opened.
    ''' </summary>
    Public Sub gCloseWarehouse()
        If CurOrder <> 0 Then TWCT_Form(TWCT_Refer(CurOrder)).WarehouseKeeper.gCloseWarehouse()
    End Sub

    ''' <summary>
    ''' Returns how many warehouses of usage usg are searchable and puts their row indices in
    ''' opened, or returns -1 when there are none; refreshing first keeps status and usage current.
    ''' </summary>
    Public Function gFindWarehouse(ByVal usg As Integer, ByRef opened() As Integer) As Integer
        Dim n As Integer
        Dim m As Integer = 0

        '----現在の順序を事前にサブシステムから拾ってくる(この中でもっとも重要!!!)
        Call gCurrentTWCT()

        '----配列を破棄して再定義
        opened = Nothing

        '----対象となる訳語保管倉庫の探索とインデックスの配列への登録
        If n_Form = 0 Then
            gFindWarehouse = -1
            Exit Function
        End If
        For n = 0 To n_Form - 1
            If (TWCT_Stat(n) <> 3 And TWCT_Stat(n) <> 2) Then
                If usg = TWCT_Form(n).WarehouseKeeper.twhUsage Then
                    ' Each growth leaves one spare element past the last index, so callers loop to
                    ' the returned count, not to opened.Length.
                    ReDim Preserve opened(m + 1)
                    opened(m) = n
                    m = m + 1
                End If
            End If
        Next

        '----結果の記録
        If m = 0 Then
            gFindWarehouse = -1
        Else
            gFindWarehouse = m
        End If
    End Function

    Public Sub gRefreshTwh(ByVal ord As Integer)
        ' ord is a row index, not an order.
        Call TWCT_Form(ord).gRefresh()
    End Sub

    ''' <summary>
    ''' Loads a glossary into slot r and returns the gOpenOld result. The path argument is ByRef, so
    ''' the caller gets back the full file path. st (open) and tr (transparent) are True unless
    ''' "OFF" (callers pass "ON" or ""), and fl (flection source) is True when empty.
    ''' </summary>
    Public Function gOpenTOB(ByVal fname As String, ByRef path As String, ByVal st As String, ByVal tr As String, ByVal fl As String, ByVal r As Integer) As Integer
        ' Grows the tables by one slot, shifts slots up to free slot r, creates the manager,
        ' applies the flags, loads the file and refreshes the tables.
        Dim m As Integer
        Dim n As Integer

        '---通常の設定値の場合
        Call sMakeTCTentry(1)

        '----必要ならば介在するTOBファイル管理テーブルの拡大を行い位置を代入
        If r < NumTOB - 1 Then
            ' For example, with 3 slots grown to 4 and r = 1, the loop moves slot 2 to 3 and then
            ' slot 1 to 2; when r is the new last slot, as on an append, nothing moves.
            For m = NumTOB - 1 To (r + 1) Step -1
                Call sMoveTCT((m - 1), m)
            Next
        End If

        '----TOB 本体の生成
        TCT_TOB(r) = New xTerminology.TobFileManager

        '----TOB ファイルの情報入手
        If path = "" Then
            ' An empty folder means the project folder; either way, path now holds the full file
            ' path for the caller.
            path = CurPrjPath & "\" & fname
        Else
            path = path & "\" & fname

        End If

        If st <> "OFF" Then
            TCT_TOB(r).tobOpen = True
        Else
            TCT_TOB(r).tobOpen = False
        End If

        If tr <> "OFF" Then
            TCT_TOB(r).Transparent = True
        Else
            TCT_TOB(r).Transparent = False
        End If

        If fl = "" Then
            TCT_TOB(r).FlectionSource = True
        Else
            TCT_TOB(r).FlectionSource = False
        End If

        TermViewMainModule.clsViewManager.gPutMessage("TOBファイル ローディング中")
        ' The gOpenOld result is returned unchanged; gOpenProject treats any nonzero value as a
        ' failed glossary.
        n = TCT_TOB(r).gOpenOld(path)

        TermViewMainModule.clsViewManager.gPutMessage("")

        ' Orders are 1-based, one above the slot index.
        TCT_TOB(r).tobOrder = r + 1

        Call gCurrentTCT()

        gOpenTOB = n
    End Function

    ''' <summary>
    ''' Releases the slot's manager, shifts later slots down over it, drops the last slot, renumbers
    ''' orders 1..NumTOB and refreshes the tables.
    ''' </summary>
    Public Sub gDeleteTOB(ByVal n As Integer)
        Dim m As Integer

        '----該当TOBのオブジェクトを破壊する
        TCT_TOB(n).gRelease()

        '----TCT を前につめる
        For m = n + 1 To NumTOB - 1
            ' After the loop the last two slots hold the same values; sMakeTCTentry(-1) cuts the
            ' trailing copy.
            Call sMoveTCT(m, (m - 1))
        Next

        '----TCT を1つ縮める
        Call sMakeTCTentry(-1)

        '----順序指定の更新
        Call sRefreshOrder()

        '----TCT --> TOB の転送
        Call gCurrentTCT()

    End Sub

    ''' <summary>
    ''' True when a slot holds file fn in folder pt; False when no glossary is loaded.
    ''' </summary>
    Public Function gIsExist(ByVal fn As String, ByVal pt As String) As Boolean
        Dim n As Integer
        Dim m As Integer

        ' The tables are Nothing before any glossary is loaded and after gResetTCT.
        If Not (TCT_File Is Nothing) Then
            For n = 0 To TCT_File.Length - 1
                If TCT_File(n) = fn AndAlso TCT_Path(n) = pt Then
                    For m = 0 To TCT_Path.Length - 1
                        If TCT_Path(m) = pt Then
                            Return True
                        End If
                    Next
                    Return False
                End If
            Next
        End If
        Return False
    End Function


    ''' <summary>
    ''' Swaps slot r with slot r + direction and returns 0, or returns -1 when either index is out
    ''' of range or fewer than two slots exist; orders are renumbered and tables refreshed in both
    ''' cases.
    ''' </summary>
    Public Function gChangeTOBorder(ByVal r As Integer, ByVal direction As Integer) As Integer
        '----TOB の順序を内部的に(source と dest を)交換する
        If NumTOB > 1 And r >= 0 And (r + direction) >= 0 And (r + direction) < NumTOB Then
            ' A temporary extra slot serves as the swap buffer; for example, r = 2 with direction
            ' = -1 moves slot 1 to the buffer, slot 2 to 1, and then the buffer to 2.
            Call sMakeTCTentry(1)
            Call sMoveTCT((r + direction), NumTOB - 1)   '--1つ戻して対象をスライドに待避
            Call sMoveTCT(r, (r + direction))   '--対象をひとつずらす
            Call sMoveTCT(NumTOB - 1, r)
            Call sMakeTCTentry(-1)
            gChangeTOBorder = 0
        Else
            gChangeTOBorder = -1
        End If
        sRefreshOrder()

        '----TOB ファイル管理テーブルの更新
        Call gCurrentTCT()
    End Function

    ''' <summary>
    ''' State is set on the manager first and then copied into the tables by gCurrentTCT, the same
    ''' as in gSetFlectionOption.
    ''' </summary>
    Public Sub gActivateTOB(ByVal r As Integer, ByVal sw As Boolean)
        '----開閉状態の設定
        TCT_TOB(r).tobOpen = sw
        Call gCurrentTCT()
    End Sub

    Public Sub gSetFlectionOption(ByVal r As Integer, ByVal tr As Boolean, ByVal fl As Boolean)
        TCT_TOB(r).Transparent = tr
        TCT_TOB(r).FlectionSource = fl
        Call gCurrentTCT()
    End Sub

    ''' <summary>
    ''' Loads file f into a fresh manager in slot r; only the old order is carried over, so the open
    ''' and flection flags are those of a new TobFileManager.
    ''' </summary>
    Public Sub gReplaceTOB(ByVal r As Integer, ByVal f As String)
        Dim OrderA As Integer

        OrderA = TCT_TOB(r).tobOrder
        TCT_TOB(r) = Nothing
        TCT_TOB(r) = New xTerminology.TobFileManager
        Call TCT_TOB(r).gOpenOld(f)
        TCT_TOB(r).tobOrder = OrderA

        Call gCurrentTCT()
    End Sub

    ''' <summary>
    ''' Drops all managers and slot tables and clears the project path and name; ProjectOpened is
    ''' left as it was.
    ''' </summary>
    Public Sub gResetTCT()
        Dim n As Integer

        '----用語ファイル管理テーブルのリセット
        For n = 0 To NumTOB - 1
            TCT_TOB(n) = Nothing
        Next
        TCT_TOB = Nothing
        TCT_Stat = Nothing
        TCT_Open = Nothing
        TCT_Transparent = Nothing
        TCT_FlectionSource = Nothing
        TCT_Order = Nothing
        TCT_Refer = Nothing
        TCT_File = Nothing
        TCT_Path = Nothing
        TCT_Date = Nothing
        TCT_Title = Nothing
        NumTOB = 0
        CurPrjPath = ""
        CurPrjFile = ""
    End Sub

    Public Function gFindTOBTop(ByVal tob As Integer, ByVal txt As String) As Integer
        Return TCT_TOB(tob).gFindTop(txt)
    End Function

    ''' <summary>
    ''' gSearchStart's result is returned as a non-negative index: a negative value is negated, so
    ''' -7 gives 7.
    ''' </summary>
    Public Function gFindTopIndex(ByVal tob As Integer, ByVal txt As String) As Integer
        Dim n As Integer

        n = TCT_TOB(tob).gSearchStart(txt, 0)
        If n < 0 Then
            Return n * -1
        Else
            Return n
        End If
    End Function

    Public Function gFindTWHTop(ByVal txt As String) As Integer
        ' Row 1 is the list warehouse that gEndApp releases as < TERM LIST >; it is also the
        ' target of gSeekTob and the retrieved list.
        Return TWCT_Form(1).WarehouseKeeper.gFindTop(txt)
    End Function

    Public Function gGetKeyRange(ByVal tob As Integer, ByVal txt As String) As Range
        Return TCT_TOB(tob).gGetKeyRange(txt)
    End Function

    ''' <summary>
    ''' From each allowed slot, collects entries whose abbreviation starts with capital, keyed as
    ''' abbreviation, a space and the Eword. It sorts them and drops repeated keys. Within each
    ''' abbreviation it numbers the distinct keys in seq, and the group's first entry gets the group
    ''' size in total.
    ''' </summary>
    Public Function gGetAbbreviation(ByVal tob() As Integer, ByVal capital As Char) As ArrayList
        Dim m As Integer
        Dim n As Integer
        Dim g As Integer
        Dim entrykey As String = ""
        Dim listEntry As xTerminology.AbbreviationListEntry
        Dim groupFirst As xTerminology.AbbreviationListEntry
        Dim top As Integer
        Dim bot As Integer
        Dim EntryA As xTerminology.TerminologyItem_A
        Dim RangeA As xTerminology.xtDefinition.Range
        Dim nAdded As Integer
        Dim LastKey As String = ""
        Dim LastAbb As String = ""
        Dim EntryIndex As Integer
        Dim ItemList As New ArrayList
        Dim ResultList As New ArrayList

        ItemList.Clear()

        For n = 0 To tob.Length - 1
            ' -1 marks a glossary that may not be listed.
            If tob(n) < 0 Then Continue For
            RangeA = TCT_TOB(tob(n)).gGetRangeAlphabet(capital)
            top = RangeA.Top
            bot = RangeA.Bottom
            '----同一の略語の探査
            For m = top To bot
                EntryA = TCT_TOB(tob(n)).gReffByIndex(m)
                ' A missing entry ends the scan of that slot's range.
                If EntryA Is Nothing Then Exit For
                If Not (EntryA.Abbreviation = "") Then
                    ' Chr(0) stands for an abbreviation starting with a symbol or digit.
                    If StrComp(Left(EntryA.Abbreviation, 1), capital, CompareMethod.Text) = 0 OrElse (capital = Chr(0) AndAlso Not UCase(EntryA.Abbreviation) Like "[A-Z]*") Then
                        entrykey = EntryA.Abbreviation & " " & EntryA.Eword
                        listEntry = New xTerminology.AbbreviationListEntry(entrykey, tob(n), 0, EntryA)
                        ItemList.Add(listEntry)
                    End If
                End If
            Next
        Next

        ' The grouping below compares each entry only with the previous one, so it depends on the
        ' sort placing equal keys and equal abbreviations together.
        ItemList.Sort()

        g = 1
        For m = 0 To ItemList.Count - 1
            listEntry = CType(ItemList(m), xTerminology.AbbreviationListEntry)
            ' For example, keys "ABC alpha", "ABC alpha", "ABC beta" and "ACK x" give three
            ' results: ABC alpha with seq 1 and total 2, ABC beta with seq 2, and ACK x with seq 1
            ' and total 1.
            If listEntry.entrykey <> LastKey Then
                LastKey = listEntry.entrykey
                If listEntry.entry.Abbreviation = LastAbb Then
                    g = g + 1
                Else
                    If ResultList.Count > 0 Then
                        ' A new abbreviation closes the previous group: its first entry gets g as
                        ' total, and it is removed and reinserted at the same position so the list
                        ' holds the updated value.
                        groupFirst = CType(ResultList(EntryIndex), xTerminology.AbbreviationListEntry)
                        groupFirst.total = g
                        ResultList.RemoveAt(EntryIndex)
                        ResultList.Insert(EntryIndex, groupFirst)
                    End If
                    g = 1
                    LastAbb = listEntry.entry.Abbreviation
                End If
                listEntry.seq = g
                ResultList.Add(listEntry)
                If g = 1 Then
                    ' nAdded counts the items added so far, so it is this entry's position in
                    ' ResultList.
                    EntryIndex = nAdded
                End If
                nAdded = nAdded + 1
            End If
        Next
        ' Closes the last group, which the loop leaves open.
        If ResultList.Count > 0 Then
            groupFirst = CType(ResultList(EntryIndex), xTerminology.AbbreviationListEntry)
            groupFirst.total = g
            ResultList.RemoveAt(EntryIndex)
            ResultList.Insert(EntryIndex, groupFirst)
        End If
        Return ResultList
    End Function

    ''' <summary>
    ''' Returns 0 when ins lies inside the current window and -3 when it lies outside, after the
    ''' window has been moved to it. Returns -2 when a new capital range with entries was set, and
    ''' -1 for no glossaries, no match or an empty range. newpos is the position relative to
    ''' PtrStart.
    ''' </summary>
    Public Function gSetListRange(ByVal tob As Integer, ByVal ins As String, ByRef newpos As Integer) As Integer
        ' ---- 初期設定
        If nTOB = 0 Then
            gSetListRange = -1
            Exit Function
        End If
        Dim n As Integer
        Dim list As Integer
        Dim capital As String
        Dim EntrNum As Integer

        '----Capital名の取得
        capital = Left(LCase(ins), 1)

        '---上段の比較
        If CurrentListCapital = capital And Len(ins) > 1 Then
            If OffsetTop = -1 Then
                '----パラメータが異常
                gSetListRange = -1
            Else
                '----通常時の処理
                list = TCT_TOB(tob).gListPosition(ins, OffsetTop, OffsetBottom)

                '-----引数の内容見出しが存在しない場合
                If list = -1 Then
                    newpos = 0
                    gSetListRange = -1

                    '-----引数の内容見出しが現在のレンジの中にある場合
                ElseIf list >= PtrStart And list < PtrEnd Then
                    newpos = list - PtrStart
                    gSetListRange = 0

                Else '----- 引数の内容見出しが現在のレンジの上または下にある場合
                    ' The window collapses to the found entry, so newpos is 0 and gGetListEntry
                    ' fills the list around it.
                    PtrStart = list
                    PtrEnd = list
                    newpos = list - PtrStart
                    gSetListRange = -3
                End If
            End If
        Else
            '----レンジポインターの初期化
            CurrentListCapital = capital
            PtrStart = 0
            PtrEnd = 0
            newpos = 0

            '----Capital（見出し）番号を求める（０～２７)
            If ins = "" Then
                list = 0
            Else
                ' Letters map to 1..26, so "apple" gives Asc("a") - 96 = 1; characters below "a",
                ' such as digits, give 0.
                list = Asc(LCase(Left(capital, 1))) - 96
                If list < 0 Then list = 0    '--記号・数値等の場合
            End If

            '----Range 範囲の設定
            If list = 0 Then
                '--------------------------------------------------
                '----用語集一覧を新たに求める場合
                '-------------------------------------------------
                '----必ず見出しは存在するので、１つは一致するはず
                For n = 0 To 27
                    ' For capital 0 the range starts at the first capital that has a start and
                    ' spans all nEntry entries.
                    OffsetTop = TCT_TOB(tob).tobListStart(n * 2)
                    If OffsetTop <> -1 Then
                        Exit For
                    End If
                Next

                '---すでに、英和用語集一覧を求めている場合
                EntrNum = TCT_TOB(tob).nEntry
                OffsetBottom = OffsetTop + EntrNum

                If EntrNum = 0 Then
                    gSetListRange = -1

                Else  '---すでに、用語集一覧を求めている場合
                    gSetListRange = -2
                End If
            Else
                '----Range 範囲の取得
                OffsetTop = TCT_TOB(tob).tobListStart(list * 2)
                If OffsetTop = -1 Then
                    ' A capital without entries becomes an empty range at 0.
                    OffsetTop = 0       '---設定値の抑制
                    EntrNum = 0
                Else
                    EntrNum = TCT_TOB(tob).tobCapital(list)
                End If
                OffsetBottom = OffsetTop + EntrNum

                '---まず指定された見出し語が指定されている場合

                If Len(ins) > 1 Then  '---片側チェック
                    ' Only the range of this capital is searched.
                    list = TCT_TOB(tob).gListPosition(ins, OffsetTop, OffsetBottom)


                    If list = -1 Then
                        gSetListRange = -1

                    ElseIf list <= PtrStart And list < PtrEnd Then
                        newpos = list - PtrStart
                        gSetListRange = 0

                    Else
                        PtrStart = list
                        PtrEnd = PtrStart
                        newpos = list - PtrStart
                        gSetListRange = -3
                    End If
                Else

                    '-----見出し記号を指定されていない場合
                    If EntrNum = 0 Then
                        gSetListRange = -1
                    Else
                        gSetListRange = -2
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Same steps as gSetListRange, but over warehouse 1. twhListStart takes the capital number
    ''' directly, without doubling it.
    ''' </summary>
    Public Function gSetRetrievedListRange(ByVal ins As String, ByRef newpos As Integer) As Integer
        ' ---- 初期設定
        Dim n As Integer
        ' Unlike gSetListRange, there is no check for loaded glossaries; warehouse row 1 must
        ' exist.
        Dim list As Integer
        Dim capital As String
        Dim EntrNum As Integer

        '----Capital名の取得
        capital = Left(LCase(ins), 1)

        '---上段の比較
        If CurrentListCapital = capital And Len(ins) > 1 Then
            If OffsetTop = -1 Then
                '----パラメータが異常
                gSetRetrievedListRange = -1
            Else
                '----通常時の処理
                list = TWCT_Form(1).WarehouseKeeper.gListPosition(ins, OffsetTop, OffsetBottom)

                '-----引数の内容見出しが存在しない場合
                If list = -1 Then
                    newpos = 0
                    gSetRetrievedListRange = -1

                    '-----引数の内容見出しが現在のレンジの中にある場合
                ElseIf list >= PtrStart And list < PtrEnd Then
                    newpos = list - PtrStart
                    gSetRetrievedListRange = 0

                Else '----- 引数の内容見出しが現在のレンジの上または下にある場合
                    PtrStart = list
                    PtrEnd = list
                    newpos = list - PtrStart
                    gSetRetrievedListRange = -3
                End If
            End If
        Else
            '----レンジポインターの初期化
            CurrentListCapital = capital
            PtrStart = 0
            PtrEnd = 0
            newpos = 0

            '----Capital（見出し）番号を求める（０～２７)
            If ins = "" Then
                list = 0
            Else
                list = Asc(LCase(Left(capital, 1))) - 96
                If list < 0 Then list = 0    '--記号・数値等の場合
            End If

            '----Range 範囲の設定
            If list = 0 Then
                '--------------------------------------------------
                '----用語集一覧を新たに求める場合
                '-------------------------------------------------
                '----必ず見出しは存在するので、１つは一致するはず
                For n = 0 To 27
                    OffsetTop = TWCT_Form(1).WarehouseKeeper.twhListStart(n)
                    If OffsetTop <> -1 Then
                        Exit For
                    End If
                Next

                '---すでに、英和用語集一覧を求めている場合
                EntrNum = TWCT_Form(1).WarehouseKeeper.nEntry
                OffsetBottom = OffsetTop + EntrNum

                If EntrNum = 0 Then
                    gSetRetrievedListRange = -1

                Else  '---すでに、用語集一覧を求めている場合
                    gSetRetrievedListRange = -2
                End If
            Else
                '----Range 範囲の取得
                OffsetTop = TWCT_Form(1).WarehouseKeeper.twhListStart(list)
                ' OffsetTop stays -1 here, so OffsetBottom is also -1, and a later call for the
                ' same capital takes the fast path and returns -1.
                If OffsetTop = -1 Then
                    EntrNum = 0
                Else
                    EntrNum = TWCT_Form(1).WarehouseKeeper.twhCapital(list)
                End If
                OffsetBottom = OffsetTop + EntrNum

                '---まず指定された見出し語が指定されている場合

                If Len(ins) > 1 Then  '---片側チェック
                    list = TWCT_Form(1).WarehouseKeeper.gListPosition(ins, OffsetTop, OffsetBottom)


                    If list = -1 Then
                        gSetRetrievedListRange = -1

                    ElseIf list <= PtrStart And list < PtrEnd Then
                        newpos = list - PtrStart
                        gSetRetrievedListRange = 0

                    Else
                        PtrStart = list
                        PtrEnd = PtrStart
                        newpos = list - PtrStart
                        gSetRetrievedListRange = -3
                    End If
                Else

                    '-----見出し記号を指定されていない場合
                    If EntrNum = 0 Then
                        gSetRetrievedListRange = -1
                    Else
                        gSetRetrievedListRange = -2
                    End If
                End If
            End If
        End If
    End Function


    Public Function gGetEntryByIndex(ByVal tob As Integer, ByVal idx As Integer) As xTerminology.TerminologyItem_A
        Return TCT_TOB(tob).gItem(idx)
    End Function

    ''' <summary>
    ''' Extends the window. A negative inc moves PtrStart back by inc and returns the entry at the
    ''' new start. A zero or positive inc returns the entry at PtrEnd and moves PtrEnd forward by
    ''' inc. At either edge it returns Nothing and leaves the window unchanged.
    ''' </summary>
    Public Function gGetListEntry(ByVal tob As Integer, ByVal inc As Integer) As xTerminology.TerminologyItem_A
        Dim Pointer As Integer

        If inc < 0 Then
            Pointer = PtrStart + inc
            If Pointer < 0 Then
                gGetListEntry = Nothing
            Else
                ' For example, OffsetTop 100, PtrStart 5 and inc -1 read entry 104 and leave
                ' PtrStart at 4.
                gGetListEntry = TCT_TOB(tob).gItem(OffsetTop + Pointer)
                ' Translations separated by "|" are shown joined with "、".
                If gGetListEntry IsNot Nothing Then gGetListEntry.Jword = sChangeConcatenation(gGetListEntry.Jword)
                PtrStart = PtrStart + inc
            End If
        Else
            Pointer = PtrEnd
            If (OffsetTop + Pointer) >= OffsetBottom Then
                gGetListEntry = Nothing
            Else
                gGetListEntry = TCT_TOB(tob).gItem(OffsetTop + Pointer)
                If gGetListEntry IsNot Nothing Then gGetListEntry.Jword = sChangeConcatenation(gGetListEntry.Jword)
                PtrEnd = PtrEnd + inc
            End If
        End If
    End Function

    Public Function gGetRetrievedListEntry(ByVal idx As Integer) As xTerminology.TerminologyItem_A
        ' idx is an absolute index in warehouse row 1.
        Return TWCT_Form(1).WarehouseKeeper.gReffByIndex(idx, 0)
    End Function

    Public Function gGetSeekedEntries(ByVal src As xTerminology.Source, ByVal WordList() As xTerminology.xtDefinition.WordTableEntry, ByVal optcr As Short, ByRef st As Boolean, ByVal frmProgressBar As System.Windows.Forms.ToolStripProgressBar) As xTerminology.xtDefinition.TermsListEntry()
        ' Walks the source word by word until src.Terminator is Nothing. Every open slot seeks the
        ' word and the slot with the longest match wins. Hits with the same number of words are
        ' gathered as TermsListEntry records and fed to the warehouses, and the source skips past
        ' the match. st becomes True on cancel, and the result is Nothing when nothing matched.
        Dim word As String = ""
        Dim m As Integer
        Dim n As Integer
        Dim k As Integer
        Dim matchLen As Integer
        Dim pos As Integer
        Dim tgt As Integer
        Dim fromWD As Integer
        Dim toWD As Integer
        Dim length As Integer
        Dim oldmaxl As String
        Dim maxl As String
        Dim fromx As Integer
        Dim entryA As xTerminology.TerminologyItem_A
        Dim tlemEntry() As xTerminology.xtDefinition.TermsListEntry = Nothing

        '---前回の情報を消去
        Call sResetMatch()
        ' Refreshed so that the open and transparent flags read below match the managers.
        Call gCurrentTCT()

        '--プロセスバー設定
        frmProgressBar.Minimum = 1
        ' The extra margin lets Value follow src.NextPos; the check at the end of the loop keeps
        ' it under Maximum.
        frmProgressBar.Maximum = frmProgressBar.Minimum + src.length + 1
        frmProgressBar.Visible = True
        frmProgressBar.Value = frmProgressBar.Minimum

        Do While Not IsNothing(src.Terminator)
            ' Lets the window process input, so a cancel request can set clsViewManager.Canceled
            ' between words.
            Application.DoEvents()
            '-----中止かの確認
            If TermViewMainModule.clsViewManager.Canceled Then
                frmProgressBar.Visible = False
                st = True
                Exit Do
            End If

            '----文頭単語の検出
            pos = src.NextPos
            word = src.gGetNextWord()
            ' length is the number of characters gGetNextWord consumed.
            length = src.NextPos - pos

            '----登録単語の抽出
            If word <> "" Then
                '---TOBファイルの処理
                For m = 0 To NumTOB - 1
                    If TCT_Open(m) Then
                        ' A slot uses the transparent search only when it is transparent and some
                        ' slot is a flection source; the word index passed is the first word at or
                        ' after src.StartPos.
                        If TCT_Transparent(m) = False OrElse sFlectionSource() = False Then
                            Call TCT_TOB(m).gSeek(word, src, optcr)
                        Else
                            Dim wordIdx As Integer
                            '----変形を転送する
                            '----変形規約中、頭位置に改行があった場合、対象外とされるのを防止するため訳語集の全ての語を渡す
                            For wordIdx = 0 To WordList.Length - 1
                                ' wordIdx ends at the first word at or after StartPos, or at
                                ' WordList.Length when there is none.
                                If WordList(wordIdx).WordPos >= src.StartPos Then Exit For
                            Next
                            Call TCT_TOB(m).gSeekTransparent(src, WordList, wordIdx, optcr)
                        End If
                        Call TCT_TOB(m).gMoveFirst(1)
                    End If
                Next m

                '----原文頭子と一致する用語箇所の決定
                '-----プライオリティ決定子の初期設定
                tgt = -1
                ' The winner is the open slot with the longest match, counting the abbreviation's
                ' length on an abbreviation hit and Elength otherwise; ties keep the lower slot.
                ' For example, slot 0 matching 5 and slot 2 matching 9 give tgt 2.
                m = 0
                matchLen = 0
                oldmaxl = ""
                maxl = ""
                '-----優先プライオリティの選定
                For k = 0 To NumTOB - 1
                    If TCT_Open(k) Then
                        If TCT_TOB(k).EOE <> -1 Then
                            If TCT_TOB(k).HitAbbreviation Then
                                m = TCT_TOB(k).SeekedEntry.Abbreviation.Length
                                maxl = TCT_TOB(k).SeekedEntry.Abbreviation
                            Else
                                m = TCT_TOB(k).Elength
                                maxl = TCT_TOB(k).Eword
                            End If
                            If m > 0 Then
                                If m > matchLen Then
                                    tgt = k
                                    matchLen = m
                                    oldmaxl = maxl
                                End If
                            End If
                        End If
                    End If
                Next

                '-----Seek対象が存在する場合、ポインタを文末に進め
                '     各TOBのエントリーの中で原文の一番頭と一致するものを一時的に副作用ファイルに保存
                If tgt <> -1 Then
                    ' matchLen is reused here for the characters the winning match extends past the
                    ' word just read. For example, a word length of 4 and an Elength of 9 advance
                    ' the source by 5.
                    matchLen = TCT_TOB(tgt).Elength - length
                    ' Word count of the winning key, so "term bank" gives 2.
                    fromWD = oldmaxl.Split(" ").Length
                    ' With option 1 all slots contribute entries; otherwise only slot 0 is read.
                    ' The For bound is evaluated once when the loop starts, so reusing toWD inside
                    ' the loop does not change which slots are visited.
                    Select Case TermViewMainModule.clsTermViewOption.EntrySelect
                        Case 1
                            fromx = 0
                            toWD = TCT_TOB.Length - 1
                        Case Else
                            fromx = 0
                            toWD = 0
                    End Select
                    For m = fromx To toWD
                        If TCT_Open(m) Then
                            Do While TCT_TOB(m).EOE <> -1
                                entryA = TCT_TOB(m).SeekedEntry
                                toWD = entryA.Eword.Split(" ").Length
                                ' An entry is kept when the same abbreviation as the winner hit
                                ' it, or when its Eword has the same number of words as the
                                ' winner's.
                                If (TCT_TOB(m).HitAbbreviation AndAlso entryA.Abbreviation = oldmaxl) OrElse fromWD = toWD Then
                                    '--- 中身を読み込んだ後に移動
                                    If TCT_TOB(m).PermitExtract Then
                                        ' Only glossaries that permit extraction feed the
                                        ' warehouses, but every kept entry goes into the returned
                                        ' list.
                                        Call sPutMatch(entryA)
                                    End If
                                    ReDim Preserve tlemEntry(n)
                                    Dim te As New xTerminology.xtDefinition.TermsListEntry
                                    ' StartPos is one less than the manager's SourcePosition, and
                                    ' the tag covers that slot's own Elength.
                                    te.SourceMarking.StartPos = TCT_TOB(m).SourcePosition - 1
                                    te.SourceMarking.TagLength = TCT_TOB(m).Elength
                                    te.AbbPattern = TCT_TOB(m).HitAbbreviation
                                    te.TOB = TCT_TOB(m).tobOrder
                                    te.Index = TCT_TOB(m).SeekedEntryIndex
                                    te.OriginalDic = TCT_TOB(m).GlossaryName
                                    te.OriginalEntry = entryA
                                    tlemEntry(n) = te
                                    n = n + 1
                                    entryA = Nothing
                                End If
                                ' Steps to the next hit; the loop ends when EOE reaches -1.
                                TCT_TOB(m).gMoveNext(1)
                            Loop
                        End If
                    Next m

                    '-----残っていたら余分文字列をソースの先頭から削除!!
                    If matchLen > 0 Then src.gAdvance(matchLen)

                End If  '---Not(Tgt = -1)
            End If '---Word <> "" )
            If src.NextPos < frmProgressBar.Maximum Then frmProgressBar.Value = src.NextPos
        Loop
        frmProgressBar.Visible = False
        Return tlemEntry
    End Function

    ''' <summary>
    ''' Returns the fixed-phrase expansion from cIsSpecifiedWord when there is one. Otherwise it
    ''' gathers the inflected forms of s from every slot with status 0; each form is passed through
    ''' cCutOut for "-" and for the double quote, then added by cSaveWord. With no forms at all it
    ''' returns s alone.
    ''' </summary>
    Public Function gGetAllFliction(ByVal s As String) As String()
        Dim n As Integer
        Dim s1() As String = Nothing
        Dim s2() As String = Nothing

        '----定型文章処理(これより優先)
        s1 = cIsSpecifiedWord(s)
        If Not IsNothing(s1) Then
            Return s1
        End If

        '----用言の変形展開
        For n = 0 To NumTOB - 1
            If TCT_Stat(n) = 0 Then
                '----単語の変形を検索
                s1 = TCT_TOB(n).gGetFlection(s)
                If Not (IsNothing(s1)) Then
                    For Each word As String In s1
                        cSaveWord(xTerminology.xtCommonSubroutine.cCutOut(xTerminology.xtCommonSubroutine.cCutOut(word, "-"), """"), s2)
                    Next
                    s1 = Nothing
                End If
            End If
        Next

        '----単語の変形が存在しない場合
        If IsNothing(s2) Then
            ReDim s2(0)
            s2(0) = s
        End If
        gGetAllFliction = s2
    End Function

    Public Function gSeekSample(ByVal s() As String, ByVal md As String) As Integer
        Dim n As Integer
        ' One head per slot, so the index matches the slot; NumTOB 0 gives an empty table.
        ReDim RoundRobinTable(NumTOB - 1)    '--実働の用語集数と TOB の total が異なる
        '-----用語集別に用例を検索
        For n = 0 To NumTOB - 1
            ' Only open slots with status 0 are searched; md "通常用例検索" selects the normal search,
            ' and any other text selects the extended one.
            If TCT_Open(n) AndAlso (TCT_Stat(n) = 0) Then
                If md = "通常用例検索" Then
                    TCT_TOB(n).gSeekSampleNormal(s)
                Else
                    TCT_TOB(n).gSeekSampleExtended(s)
                End If
                RoundRobinTable(n) = TCT_TOB(n).gGetNextSample()
            End If
        Next
    End Function

    ''' <summary>
    ''' Merges the per-glossary sample streams: it returns a clone of the head with the smallest
    ''' Eword, ignoring case as the glossaries sort them, and refills that glossary's head. On
    ''' equal Ewords the lower slot wins. It returns Nothing when every head is empty.
    ''' </summary>
    Public Function gGetNextSample() As xTerminology.TerminologyItem_A
        Dim m As Integer
        Dim idx As Integer
        Dim ent As xTerminology.TerminologyItem_A = Nothing
        For m = 0 To NumTOB - 1
            If TCT_Open(m) AndAlso (TCT_Stat(m) = 0) Then
                If RoundRobinTable(m) IsNot Nothing Then
                    If ent Is Nothing Then
                        ent = RoundRobinTable(m).Clone
                        idx = m
                    Else
                        If String.Compare(RoundRobinTable(m).Eword, ent.Eword, StringComparison.OrdinalIgnoreCase) < 0 Then
                            ent = RoundRobinTable(m).Clone
                            idx = m
                        End If
                    End If
                End If
            End If
        Next
        RoundRobinTable(idx) = TCT_TOB(idx).gGetNextSample()
        Return ent
    End Function

    ''' <summary>
    ''' Refreshes the rows first, then calls gHide on the keeper of row twh.
    ''' </summary>
    Public Sub gDisplayWarehouse(ByVal twh As Integer)

        '----用語保管倉庫の表示
        If n_Form = 0 Then Exit Sub

        '----現在の順序を事前にサブシステムから拾ってくる(この中で重要!!!)
        Call gCurrentTWCT()

        '----訳語保管倉庫の表示
        TWCT_Form(twh).WarehouseKeeper.gHide()
    End Sub

    ''' <summary>
    ''' Combines saved hits that share an Eword and part of speech into one entry through
    ''' sMakeMergeTable, then copies the merged table back into SvMatch and SvTwhNum.
    ''' </summary>
    Public Sub gMergeMatchedEntry()
        Dim n As Integer
        If SvMatch Is Nothing Then
            '----最後に行われた検索がシングルTOBだった場合
            Exit Sub
        End If

        '----一致エントリーのマージ
        '-----マージ作業用テーブルの暫定設定
        ReDim SvMatch_m(0)              '--保存テーブル
        ReDim SvTwhNum_m(0)     '--発見されたTWHの番号
        '-----マージ処理
        For n = 0 To SvMatch.Length - 1
            '----マージテーブルの設定
            Call sMakeMergeTable(SvMatch(n), SvTwhNum(n))
        Next
        ' The Nothing call flushes the last buffered group and resets the static state for the
        ' next merge.
        Call sMakeMergeTable(Nothing, 0)

        '----マージ後のテーブル書き換え
        '-----検索テーブルの暫定設定
        ReDim SvMatch(0)              '--保存テーブル
        ReDim SvTwhNum(0)     '--発見されたTWHの番号
        '-----検索テーブルの設定
        For n = 0 To SvMatch_m.Length - 1
            ReDim Preserve SvMatch(n)
            ReDim Preserve SvTwhNum(n)
            SvMatch(n) = SvMatch_m(n)
            SvTwhNum(n) = SvTwhNum_m(n)
        Next
        n_Match = SvMatch.Length
    End Sub

    ''' <summary>
    ''' Resizes every slot table by n, keeping contents, so +1 adds an empty last slot and -1 drops
    ''' the last one; for example, NumTOB 3 with n 1 gives 4 slots and a TCT_Refer upper bound of 5.
    ''' </summary>
    Private Sub sMakeTCTentry(ByVal n As Integer)
        ReDim Preserve TCT_TOB(NumTOB + n - 1)
        ReDim Preserve TCT_Stat(NumTOB + n - 1)
        ReDim Preserve TCT_Open(NumTOB + n - 1)
        ReDim Preserve TCT_Transparent(NumTOB + n - 1)
        ReDim Preserve TCT_FlectionSource(NumTOB + n - 1)
        ReDim Preserve TCT_Order(NumTOB + n - 1)
        ReDim Preserve TCT_Refer(NumTOB + n + 1)
        ReDim Preserve TCT_File(NumTOB + n - 1)
        ReDim Preserve TCT_Path(NumTOB + n - 1)
        ReDim Preserve TCT_Date(NumTOB + n - 1)
        ReDim Preserve TCT_Title(NumTOB + n - 1)
        NumTOB = NumTOB + n
    End Sub

    ''' <summary>
    ''' Copies every cached value of slot Source to dest, including the manager reference. Source
    ''' keeps its values, so callers overwrite or cut it, and gCurrentTCT later rebuilds TCT_Refer
    ''' by order.
    ''' </summary>
    Private Sub sMoveTCT(ByVal Source As Integer, ByVal dest As Integer)
        TCT_TOB(dest) = TCT_TOB(Source)
        TCT_Stat(dest) = TCT_Stat(Source)
        TCT_Open(dest) = TCT_Open(Source)
        TCT_Transparent(dest) = TCT_Transparent(Source)
        TCT_FlectionSource(dest) = TCT_FlectionSource(Source)
        TCT_Order(dest) = TCT_Order(Source)
        TCT_Refer(dest) = TCT_Refer(Source)
        TCT_File(dest) = TCT_File(Source)
        TCT_Path(dest) = TCT_Path(Source)
        TCT_Date(dest) = TCT_Date(Source)
        TCT_Title(dest) = TCT_Title(Source)
    End Sub
    ''' <summary>
    ''' Orders follow slot positions after any move, starting at 1.
    ''' </summary>
    Private Sub sRefreshOrder()
        Dim n As Integer
        For n = 0 To NumTOB - 1
            TCT_TOB(n).tobOrder = n + 1
        Next
    End Sub

    ''' <summary>
    ''' Shifts the manager, status, open, flag, order and refer tables down over slot ent and
    ''' shrinks them; the file, path, date and title tables are not touched.
    ''' </summary>
    Private Sub sDeleteTctEntry(ByVal ent As Integer)
        Dim n As Integer
        For n = ent + 1 To NumTOB - 1
            TCT_TOB(n - 1) = TCT_TOB(n)
            TCT_Stat(n - 1) = TCT_Stat(n)
            TCT_Open(n - 1) = TCT_Open(n)
            TCT_Transparent(n - 1) = TCT_Transparent(n)
            TCT_FlectionSource(n - 1) = TCT_FlectionSource(n)
            TCT_Order(n - 1) = TCT_Order(n)
            TCT_Refer(n - 1) = TCT_Refer(n)
        Next
        NumTOB = NumTOB - 1
        ReDim Preserve TCT_TOB(NumTOB + 1)
        ReDim Preserve TCT_Stat(NumTOB + 1)
        ReDim Preserve TCT_Open(NumTOB + 1)
        ReDim Preserve TCT_Transparent(NumTOB + 1)
        ReDim Preserve TCT_FlectionSource(NumTOB + 1)
        ReDim Preserve TCT_Order(NumTOB + 1)
        ReDim Preserve TCT_Refer(NumTOB + 2)
    End Sub

    ''' <summary>
    ''' True when any slot is a flection source.
    ''' </summary>
    Private Function sFlectionSource() As Boolean
        For n As Integer = 0 To NumTOB - 1
            If TCT_FlectionSource(n) = True Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Saves a clone of entry unless the same index and warehouse number were already saved, so a
    ''' hit found twice is stored once.
    ''' </summary>
    Private Sub sSaveListingEntry(ByVal entry As xTerminology.TerminologyItem_A, ByVal idx As Integer, ByVal twh As Integer)
        Dim kari As xTerminology.TerminologyItem_A = CType(entry.Clone, xTerminology.TerminologyItem_A)
        Dim n As Integer
        '----重複性チェック
        For n = 0 To (n_Match - 1)
            If idx = SvTwhIndex(n) And twh = SvTwhNum(n) Then Exit Sub
        Next
        '----配列の拡張
        n_Match = n_Match + 1
        ReDim Preserve SvMatch(n_Match - 1)
        ReDim Preserve SvTwhIndex(n_Match - 1)
        ReDim Preserve SvTwhNum(n_Match - 1)
        '----登録
        SvMatch(n_Match - 1) = kari
        SvTwhIndex(n_Match - 1) = idx
        SvTwhNum(n_Match - 1) = twh
    End Sub

    ''' <summary>
    ''' Static state carries, across calls, one buffered group of entries sharing an Eword. An entry
    ''' whose part matches a buffered one is merged into it with cMerge, and its number is set to
    ''' -9; otherwise the entry is appended. A new Eword or Nothing first moves the buffer to
    ''' SvMatch_m.
    ''' </summary>
    Private Sub sMakeMergeTable(ByVal entry As xTerminology.TerminologyItem_A, ByVal twh As Integer)
        Dim n As Integer
        Static CurWord As String
        Static Buf_M() As xTerminology.TerminologyItem_A    '--作業用保存テーブル
        Static Px_M() As Integer      '--作業用TWH番号保存テーブル
        Static ptrK_M As Integer      '--作業用テーブルの件数
        Static ptrMrg As Integer      '--マージテーブルのポインタ
        Dim merged As Boolean = False

        '----指定された原語が現在のテーブルの項目とは異なる場合
        If entry Is Nothing OrElse entry.Eword <> CurWord Then
            '-----蜜柑箱テーブルの更新
            For n = 0 To ptrK_M - 1
                ' For example, (apple, noun), (apple, noun), (apple, verb), (bean, noun) buffer
                ' one merged apple noun and one apple verb; bean flushes both to SvMatch_m, and
                ' the final Nothing flushes bean.
                ReDim Preserve SvMatch_m(ptrMrg)
                ReDim Preserve SvTwhNum_m(ptrMrg)
                SvMatch_m(ptrMrg) = Buf_M(n)
                SvTwhNum_m(ptrMrg) = Px_M(n)
                ptrMrg = ptrMrg + 1
            Next n
            '----テーブルの初期化
            Buf_M = New xTerminology.TerminologyItem_A(0) {}
            Px_M = New Integer(0) {}
            ptrK_M = 0
            ' Nothing marks the end of a run: it also clears CurWord and the merge pointer, so the
            ' next gMergeMatchedEntry starts at row 0.
            If entry Is Nothing Then
                CurWord = ""
                ptrMrg = 0
                Exit Sub
            End If

            '----指定された原語が現在のテーブルの項目と一致している場合
        Else
            For n = 0 To ptrK_M - 1
                '----品詞が一致しているか(一致していれば、マージ)
                If entry.part = Buf_M(n).part Then
                    Buf_M(n) = cMerge(Buf_M(n), entry)
                    Px_M(n) = -9        '-- -9 はマージ実績
                    merged = True
                End If
            Next
        End If
        ' After a flush for a new Eword, merged is still False, so the entry starts the new
        ' buffer.
        If merged = False Then
            '----配列の拡張
            ReDim Preserve Buf_M(ptrK_M)
            ReDim Preserve Px_M(ptrK_M)
            Buf_M(ptrK_M) = entry.Clone()
            Px_M(ptrK_M) = twh
            ptrK_M += 1
            CurWord = entry.Eword
        End If
    End Sub

    '****************************************************
    ' 見出し記号内 全 TOB + 訳語保管倉庫 BoxOne から、
    ' 原語に一致する単語を訳語保管倉庫 No2 にコピーする処理
    '****************************************************
    Public Function gSeekTob(ByVal idx As Integer, ByVal key As String, ByVal tob As Integer, ByVal item As String, ByVal method As String, ByVal bt As System.Windows.Forms.Button, ByVal pbar As System.Windows.Forms.ToolStripProgressBar) As Integer
        ' The same button starts and stops the search: pressed while showing 中止, it sets Cancel
        ' and returns -1. Otherwise warehouse row 1 is emptied and filled with non-duplicate
        ' entries that match sMatchSeekKeys. They come from slots that allow listing, only the
        ' chosen one or all when tob is -1. The result is the warehouse's entry count.
        Dim t As Integer
        Dim r As Integer
        Dim n As Integer
        Dim total As Integer = 0
        Dim u As Integer = 0
        Dim m As Integer = 0

        Dim entryA As xTerminology.TerminologyItem_A
        Dim dicList() As Integer
        Dim ret As Integer

        '----中止処理
        If bt.Text = "中止" Then
            Cancel = True
            bt.Text = "検索開始"
            Return -1
        End If

        '-----見出し記号内の総数をプログレスバー・通数カウンタ用にカウント
        ReDim dicList(NumTOB - 1)
        ' dicList marks each slot -1 (skipped) or 0 (scanned), and total sums the scanned entries
        ' for the progress bar.
        For r = 0 To dicList.Length - 1
            dicList(r) = -1
            If TCT_TOB(r).PermitList Then
                If tob = -1 OrElse r = tob Then
                    dicList(r) = 0
                    total += TCT_TOB(r).nEntry
                End If
            End If
        Next
        pbar.Minimum = 1
        pbar.Maximum = (pbar.Minimum + total + 1)
        pbar.Visible = True
        pbar.Value = pbar.Minimum

        bt.Text = "中止"
        Cancel = False

        '----訳語保管倉庫の整理
        TWCT_Form(1).WarehouseKeeper.gDiscardAll()

        '-----TOBによる自由空間の検索
        m = 0
        For t = 0 To NumTOB - 1
            If dicList(t) = 0 Then
                For r = 0 To TCT_TOB(t).nEntry - 1
                    Application.DoEvents()
                    If Cancel Then
                        '-----検索の打ち切り
                        t = NumTOB - 1
                        Exit For
                    End If

                    m += 1
                    entryA = TCT_TOB(t).gItem(r)
                    '----一致の判定
                    If sMatchSeekKeys(entryA, key, item, method) Then
                        u += 1
                        '----重複チェック
                        If Not TWCT_Form(1).WarehouseKeeper.gIsDuplicated(1, entryA, Nothing) Then
                            ret = TWCT_Form(1).WarehouseKeeper.gInsert(entryA, True)
                            ' A failed insert stops the scan of this slot only.
                            If ret = -1 Then
                                Exit For
                            End If
                            n += 1
                        End If
                    End If
                    pbar.Value = m
                Next
            End If
        Next t
        ' The alphabet index is rebuilt once, after all inserts.
        TWCT_Form(1).WarehouseKeeper.gGenAlphabetIndex()
        bt.Text = "検索開始"
        gSeekTob = TWCT_Form(1).WarehouseKeeper.nEntry
    End Function

    ''' <summary>
    ''' Filters warehouse row 1 in place, deleting entries that fail sMatchSeekKeys and returning
    ''' how many remain. rx advances only on a kept entry, so after a delete the next entry is read
    ''' at the same rx; for example, five entries where the second and fourth fail return 3.
    ''' </summary>
    Public Function gSeekTwh(ByVal idx As Integer, ByVal key As String, ByVal tob As Integer, ByVal item As String, ByVal method As String, ByVal bt As System.Windows.Forms.Button, ByVal pbar As System.Windows.Forms.ToolStripProgressBar) As Integer
        Dim rx As Integer
        Dim r As Integer
        Dim total As Integer = 0

        Dim entryA As xTerminology.TerminologyItem_A

        '-----見出し記号内の総数をプログレスバー・通数カウンタ用にカウント
        total = TWCT_Form(1).WarehouseKeeper.nEntry
        pbar.Minimum = 1
        pbar.Maximum = total
        pbar.Visible = True
        pbar.Value = pbar.Minimum

        '-----保管倉庫に於ける削除検索
        For r = 0 To total - 1
            entryA = TWCT_Form(1).WarehouseKeeper.gReffByIndex(rx, 0)
            If Not sMatchSeekKeys(entryA, key, item, method) Then
                TWCT_Form(1).WarehouseKeeper.gDelete(rx)
            Else
                rx = rx + 1
            End If
            pbar.Value = (r + 1)
        Next

        TWCT_Form(1).WarehouseKeeper.gGenAlphabetIndex()
        gSeekTwh = rx
    End Function

    ''' <summary>
    ''' Returns the open slot with the longest Elength, or -1 when no slot has a hit. For every slot
    ''' tied at that length it records slot + 1 in SaveSameEword; for example, lengths 4, 7, 7
    ''' return 1 and leave {0, 2, 3}.
    ''' </summary>
    Private Function sSelectEntry() As Integer
        '----訳語エントリの有った中から選出
        Dim n As Integer
        Dim prio As Integer = -1
        Dim m As Integer
        Dim n_max As Integer

        For n = 0 To NumTOB - 1
            If TCT_Open(n) Then
                m = TCT_TOB(n).Elength
                If m > 0 Then
                    If m > n_max Then
                        prio = n
                        n_max = m
                        SaveSameEword = Nothing
                        ReDim SaveSameEword(NumTOB - 1)
                        SaveSameEword(n) = n + 1
                    ElseIf m = n_max Then
                        SaveSameEword(n) = n + 1
                    End If
                End If
            End If
        Next

        sSelectEntry = prio
    End Function

    ''' <summary>
    ''' Walks every remaining hit of slot EntryNo, feeding the warehouses when extraction is allowed
    ''' and saving each hit with its index and order for the list; returns how many hits were
    ''' walked.
    ''' </summary>
    Private Function sSaveEntryForList(ByVal EntryNo As Integer) As Integer
        Dim count As Integer
        Do While TCT_TOB(EntryNo).EOE <> -1
            count = count + 1
            Dim entryA As xTerminology.TerminologyItem_A = TCT_TOB(EntryNo).SeekedEntry
            Dim idx As Integer = TCT_TOB(EntryNo).SeekedEntryIndex
            If TCT_TOB(EntryNo).PermitExtract Then
                Call sPutMatch(entryA)
            End If
            Dim ord As Integer = TCT_TOB(EntryNo).tobOrder
            Call sSaveListingEntry(entryA, idx, ord)
            entryA = Nothing
            TCT_TOB(EntryNo).gMoveNext(1)
        Loop

        sSaveEntryForList = count
    End Function

    Private Sub sPutMatch(ByVal ent As xTerminology.TerminologyItem_A)
        Dim n As Integer
        Dim top As Integer
        Dim opened() As Integer = Nothing

        ' Goes through the shared clsTobController instance rather than Me, so that instance's
        ' warehouse tables decide where entries go.
        top = TermViewMainModule.clsTobController.gFindWarehouse(3, opened)
        If top = -1 Then Exit Sub

        '----順次書き込み
        For n = 0 To top - 1
            '----訳語倉庫の容量の検証
            If TWCT_Form(opened(n)).WarehouseKeeper.Max >= 0 AndAlso TWCT_Form(opened(n)).WarehouseKeeper.nEntry >= TWCT_Form(opened(n)).WarehouseKeeper.Max Then Continue For   '--最大エントリ数に異常となったとき(Maxが-1で無期限)

            '----重複チェック
            If TWCT_Form(opened(n)).WarehouseKeeper.gIsDuplicated(1, ent, Nothing) Then Continue For

            '----書き込み
            Call TWCT_Form(opened(n)).WarehouseKeeper.gInsert(ent, True)
        Next n
        opened = Nothing
    End Sub

    ''' <summary>
    ''' Clears the saved hits before a new seek, so the duplicate check in sSaveListingEntry starts
    ''' empty.
    ''' </summary>
    Public Sub sResetMatch() '--<Warehouse led by TOB>の初期化
        SvMatch = Nothing                    '--保存テーブル
        SvTwhIndex = Nothing    '--発見されたTWHのインデックス
        SvTwhNum = Nothing      '--発見されたTWHの番号
        n_Match = 0
    End Sub

    ''' <summary>
    ''' Trims each part and joins them with "、", so "a | b|c" gives "a、b、c".
    ''' </summary>
    Private Function sChangeConcatenation(ByVal ins As String) As String
        Dim sv() As String
        Dim n As Integer
        Dim paste As String = ""

        sv = Split(ins, "|")
        For n = 0 To UBound(sv, 1)
            If n = 0 Then
                paste = paste & Trim(sv(n))
            Else
                paste = paste & "、" & Trim(sv(n))
            End If
        Next
        sChangeConcatenation = paste
    End Function

    ''' <summary>
    ''' Compares key with the field named by item. Fields holding "|"-separated lists are checked
    ''' part by part, each part trimmed and lowercased, and the first part that matches returns
    ''' True.
    ''' </summary>
    Private Function sMatchSeekKeys(ByVal ent As xTerminology.TerminologyItem_A, ByVal key As String, ByVal item As String, ByVal method As String) As Boolean
        Dim sv() As String = New String(0) {}
        Dim sw As Boolean
        Dim cmp As Integer

        '----エントリ内容の束ね
        Select Case item
            Case "原語"
                sv(0) = ent.Eword
            Case "訳語"
                sv = ent.Jword.Split("|")
            Case "略語"
                sv(0) = ent.Abbreviation
            Case "用例・解説"
                sv(0) = ent.Example
            Case "出典"
                sv = ent.Original.Split("|")
            Case "分類"
                sv = ent.TermClass.Split("|")
            Case "品詞"
                sv(0) = cGetPartName(ent.part)
            Case "レベル"
                sv(0) = ent.Level
        End Select

        '----一致判定
        For Each sword As String In sv
            sword = Trim(LCase(sword))
            '---正規表現の場合
            If method = "正規表現" Then
                ' In regular-expression mode the key is passed as given while the field is
                ' lowercased; a failing part moves on to the next one.
                If cEvaluateRegExp(sword, key, sw) Then
                    Return True
                Else
                    Continue For
                End If
            End If
            ' The key is lowercased too, so matching ignores case. For example, "data bank" with
            ' "Bank" finds 5, which passes 後方一致 and 部分一致 but not 前方一致 or 完全一致.
            cmp = sword.IndexOf(LCase(key))
            If cmp <> -1 Then
                '---マッチング
                Select Case method
                    Case "前方一致"
                        If cmp = 0 Then
                            Return True
                        Else
                            Continue For
                        End If
                    Case "後方一致"
                        ' IndexOf found the key, so the field is at least as long as the key and
                        ' the tail Substring stays in range.
                        If LCase(key) = sword.Substring(sword.Length - key.Length, key.Length) Then
                            Return True
                        Else
                            Continue For
                        End If
                    Case "部分一致"
                        If cmp >= 0 Then
                            Return True
                        Else
                            Continue For
                        End If
                    Case "完全一致"
                        If cmp = 0 AndAlso sword.Length = key.Length Then
                            Return True
                        Else
                            Continue For
                        End If
                    Case "正規表現"
                        If cEvaluateRegExp(sword, key, sw) Then Return True
                End Select
            End If
        Next
        Return False
    End Function

End Class
