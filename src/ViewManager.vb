' Drives the main window of a terminology viewer. gPerformListing takes the source text from the
' clipboard or the source box and loads it into the shared Source buffer. It gets matched entries
' from clsTobController, then builds ListTable through sCompleteListTable, sEditLine and
' sSortListTable, and paints all three RichTextBoxes with MarkElement tables through sMark. Every
' mark and lookup position is an offset into the text as sShowTermsList and sDisplaySource laid it
' out, so gAdjustTermList, gShowExampleAuxiriary and gLinkAuxiriary only work against the last
' completed listing. The Cancel flag links a running listing or sample search with a second button
' click that DoEvents lets through. The class also saves and restores settings, reopens the last
' project at startup, and keeps a back/forward list for the embedded browser in Uritbl and
' UriIndex.
Imports xTerminology
Imports xTerminology.xtCommonSubroutine
Imports xTerminology.xtDefinition
''' <summary>
''' Each control field is filled by the constructor from the frmMain it is given, so no other member
''' can run usefully before New has finished.
''' </summary>
Public Class ViewManager

    ' Properties
    '
    'プログラム名
    Public ReadOnly Property MyProgramName() As String
        Get
            ' Written only in New, from Application.ProductName; nothing else in this class
            ' changes it.
            Return m_ProgramName
        End Get
    End Property
    'バージョン情報
    Public Property CurrentVersion() As String
        Get
            Return m_Version
        End Get
        Set(ByVal Value As String)
            m_Version = Value
        End Set
    End Property
    'アプリケーション名
    Public Property MyApp() As String
        Get
            Return m_App
        End Get
        Set(ByVal Value As String)
            m_App = Value
        End Set
    End Property
    ' 実行プログラム格納フォルダの絶対パス
    Public Property MyDirectory() As String
        Get
            Return m_Dir
        End Get
        Set(ByVal Value As String)
            m_Dir = Value
        End Set
    End Property
    '稼働様式
    Public Property CurrentSupportTob() As String
        Get
            Return m_tob
        End Get
        Set(ByVal Value As String)
            m_tob = Value
        End Set
    End Property
    '対象エントリの型
    Public Property CurrentEntryType() As String
        Get
            Return m_EntryType
        End Get
        Set(ByVal Value As String)
            m_EntryType = Value
        End Set
    End Property
    '処理打切りフラグ
    Public ReadOnly Property Canceled() As Boolean
        Get
            ' Both gPerformListing and gShowSample write Cancel, so this reports whichever of the
            ' two runs set it last.
            Return Cancel
        End Get
    End Property
    Public ReadOnly Property WebPage() As WebPage()
        Get
            ' Returns the array that sGenerateWebPageTable filled in New (seven entries), not a
            ' copy, so a caller that changes an element changes the table gAccessInternet
            ' searches.
            Return WebPageTable
        End Get
    End Property
    ' Web page direction flag
    ' 0:No page  1:Last page  2:Top page  3:Others
    Public ReadOnly Property WebPageDirection() As Integer
        Get
            ' With three saved pages, index 2 gives 1 and index 0 gives 2, and index 1 gives 3.
            ' The one-page case is tested first, so a single page reports 0 even though its index
            ' is both first and last.
            If Uritbl.Length = 1 Then
                WebPageDirection = 0
            ElseIf UriIndex = Uritbl.Length - 1 Then
                WebPageDirection = 1
            ElseIf UriIndex = 0 Then
                WebPageDirection = 2
            Else
                WebPageDirection = 3
            End If
        End Get
    End Property

    ' 主要コントロール
    '
    Private MyForm As frmMain
    ''' <summary>
    ''' References to the form's own controls, copied in New; the view methods change these controls
    ''' directly instead of going through frmMain.
    ''' </summary>
    Private frmMainSplitter As SplitContainer
    Private frmSubSplitter As SplitContainer
    Private frmTabControl As TabControl
    Private frmToolStrip1 As ToolStrip
    Private frmToolStrip2 As ToolStrip
    Private frmExcButton As Button
    Private frmProgressBar As ToolStripProgressBar
    Private frmShopStatus As Label
    Private frmTwhIndicator As TextBox
    Private frmFontSizeLarge As MenuItem
    Private frmFontSizeMiddle As MenuItem
    Private frmFontSizeSmall As MenuItem
    Private frmStatusStrip As StatusStrip
    Private frmStatusLabel As ToolStripStatusLabel
    Private frmWebBrowser As WebBrowser
    '
    Private ViewSourceControl As RichTextBox
    ''' <summary>
    ''' The list text in this box must stay exactly as sShowTermsList built it, because every
    ''' LineTopPosition and mark offset is counted in its characters.
    ''' </summary>
    Private ViewTermControl As RichTextBox
    Private ViewSampleControl As RichTextBox
    Private ViewKeyEntryBar As ToolStrip
    Private ViewListScrollBar As ScrollBar
    ' Local variables
    ' 
    Private CurrentSequence As String = ""
    Private CurrentListType As Integer
    ''' <summary>
    ''' Entry whose note is currently in the sample window; gShowExampleAuxiriary sets it and
    ''' gLinkAuxiriary reads its ExampleLink offsets.
    ''' </summary>
    Private CurrentExample As TermsListEntry
    Private OptionMarkSwitch As Boolean
    Private SaveCursorPos As Integer
    Private SavePreviousCursor As Integer
    Private SaveDelimit As String
    Private DisplayedTermsList As String
    Private n_lines As Integer
    ''' <summary>
    ''' Number of distinct source marks, written by sDisplaySource; the status line after a listing
    ''' and the phase 2 cancel prompt both read it.
    ''' </summary>
    Private n_color As Integer
    Private n_cnt As Integer
    ''' <summary>
    ''' 1 while entries are being searched, 2 while they are edited and painted, 0 otherwise.
    ''' sProcCancel picks its prompt from it, and the Finally in gPerformListing shows the panels
    ''' again only when it is 0.
    ''' </summary>
    Private ListingPhase As Integer
    Private TobTransparent As Boolean
    'Others
    Private src As xTerminology.Source
    Private LV As New Logovista
    Private m_tob As String
    Private m_ProgramName As String
    Private m_Version As String
    Private m_App As String
    Private m_Dir As String
    Private m_EntryType As String
    Private Const cstProgress As Short = 300
    ''' <summary>
    ''' Marks for the source box: at most one per start position, sorted ascending by
    ''' sGenerateSourceMarkingTable. gAdjustTermList searches it by caret position.
    ''' </summary>
    Private SourceMarkingTable() As MarkElement
    Private SaveMarkingInfo() As MarkingInfo
    ''' <summary>
    ''' Marks for the term list box, rebuilt from ListTable by sDisplayList each time the list is
    ''' painted.
    ''' </summary>
    Private MarkItems() As MarkElement
    Private WordList() As WordTableEntry
    ''' <summary>
    ''' Entries of the last listing. The sorts reorder it in place, and each entry's Title, Part and
    ''' Example positions are relative to its own LineTopPosition.
    ''' </summary>
    Private ListTable() As TermsListEntry
    Private WebPageTable() As WebPage
    Private ListPtr As Integer
    ''' <summary>
    ''' Count of lines in the list text including the padding lines; gGetHeadPosition subtracts
    ''' nDummyLines to find where the real entries end.
    ''' </summary>
    Private nDispLines As Integer
    ''' <summary>
    ''' Blank padding lines that sShowTermsList appends after the last entry.
    ''' </summary>
    Private nDummyLines As Integer = 40
    ''' <summary>
    ''' Browser history: Uritbl holds visited pages and UriIndex points at the one shown.
    ''' gAccessInternet and gAccessInternetDirect reset it, and xgSaveURI and xgMoveWebPage move
    ''' through it.
    ''' </summary>
    Private Uritbl() As System.Uri
    Private UriIndex As Integer
    ''' <summary>
    ''' While True, xgSaveURI returns without recording anything; xgMoveWebPage sets it around its
    ''' own navigation.
    ''' </summary>
    Private DONTSAVE As Boolean
    Private Cancel As Boolean
    Private TwhDisplayed As Boolean
    Private Headsp1 As String = "  "
    Private Headsp2 As String = "    "
    Private TopMsg1 As String = "用例・解説" & ChrW(12288) & "【 "
    Private TopMsg2 As String = " 】" & vbCr & "    * * * *" & vbCr
    ' フォントスタイルワークエリア
    Private TermListFontType As String = "メイリオ"
    Private SourceListFontType As String = "Times New Roman"
    Private SampleListFontType As String = "Times New Roman"
    ''' <summary>
    ''' Set by gChangeFontSize to 18, 14 or 12. sActivateFont uses it directly for the source box
    ''' and one point smaller for the other two boxes, and sMark adds each mark's MarkFontSizeInc to
    ''' it.
    ''' </summary>
    Private MyFontSize As Integer
    Private MyFontStyle As FontStyle = FontStyle.Regular
    '現在表示されているマーキングカラー初期値
    Private MyMarkColor_Source As Color
    Private MyMarkColor_Title As Color
    Private MyMarkColor_Part As Color = Color.Black
    Private MyMarkColor_Link As Color = Color.Blue
    Private MyMarkColor_Example As Color = Color.BlueViolet
    'スプリッタ位置情報
    '
    Private CurrentSplitterIndex As Integer
    ''' <summary>
    ''' Dim (2) gives three slots, 0 to 2. gMainSplitterChanged and gSubSplitterChanged index them
    ''' with CurrentSplitterIndex - 1, so that index is taken as 1 to 3.
    ''' </summary>
    Private MainSplitterOrientation(2) As Integer
    Private MainSplitterDistance(2) As Integer
    Private SubSplitterOrientation(2) As Integer
    Private SubSplitterDistance(2) As Integer

    ' Initialization
    '
    Public Sub New(ByVal frm As frmMain)
        '
        On Error GoTo L0
        '
        Me.MyForm = frm
        ' The form's controls are taken once here; later methods rely on these fields and never
        ' look them up again.
        Me.frmMainSplitter = MyForm.MainSplitter
        Me.frmSubSplitter = MyForm.SubSplitter
        Me.frmTabControl = MyForm.TabControl1
        Me.frmToolStrip2 = MyForm.ToolStrip2
        Me.frmExcButton = MyForm.InputText
        Me.frmTwhIndicator = MyForm.WarehouseIndicator
        Me.frmStatusStrip = MyForm.StatusStrip1
        Me.frmStatusLabel = MyForm.StatusLabel
        Me.frmProgressBar = MyForm.ProgressBar
        Me.ViewSourceControl = MyForm.SourceText
        Me.ViewTermControl = MyForm.TermList
        Me.ViewSampleControl = MyForm.SampleList
        Me.frmWebBrowser = MyForm.WebBrowser1
        ' This Source buffer is shared. gPerformListing loads it, sDisplaySource rebuilds the
        ' source box from it, gGetTextFromSource reads words from it and sProcCancel reads its
        ' progress.
        Me.src = New Source
        Me.frmProgressBar.Visible = False
        OptionMarkSwitch = True
        m_App = "xTerminology"
        m_ProgramName = Application.ProductName
        m_Dir = Application.StartupPath
        ' Right("A", 1) evaluates to "A", so the operating mode starts as "A".
        m_tob = Right("A", 1)
        m_Version = "Version " & System.Diagnostics.FileVersionInfo.GetVersionInfo( _
            System.Reflection.Assembly.GetExecutingAssembly().Location).FileMajorPart & "." & System.Diagnostics.FileVersionInfo.GetVersionInfo( _
            System.Reflection.Assembly.GetExecutingAssembly().Location).FileMinorPart & "." & System.Diagnostics.FileVersionInfo.GetVersionInfo( _
            System.Reflection.Assembly.GetExecutingAssembly().Location).FileBuildPart
        ' Generate WebPage Table
        '
        Call sGenerateWebPageTable()
        '
        Exit Sub
' Any error above shows its number and description, and Resume Next then continues with the
' statement after the one that failed, so the remaining fields are still set.
L0:
        MsgBox("ViewManagerの初期化でエラーが発生しました。" & vbCr & _
        "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Resume Next
    End Sub
    '
    ' Restore Project
    '
    Public Sub gRestoreProject()
        '
        Dim savedList As String = ""
        Dim projectFile As String = ""
        Dim argv() As String
        Dim oldproject(9) As String
        Dim PATH As String
        Dim direct As Boolean = False
        Dim param As String

        ' 環境変数
        '
        param = Command()
        '
        If (param <> "") Then
            ' 起動時パラメータ指定あり
            argv = (New CsvFormatter).gUnpack(param, " ", """")
            ' A first argument whose cFileExpander value is "prj" in any case is opened as a
            ' project by full path. "tob" hands the whole argument list to gDirectInitiation.
            ' Anything else shows a message and End stops the program.
            If StrComp(cFileExpander(argv(0)), "prj", vbTextCompare) = 0 Then
                projectFile = IO.Path.GetFullPath(argv(0))
            ElseIf StrComp(cFileExpander(argv(0)), "tob", vbTextCompare) = 0 Then
                Call clsProjectManager.gDirectInitiation(argv)
                direct = True        'set Flag
            Else
                MsgBox("プロジェクトファイルまたはTOBファイル以外のファイルが指定されました。")
                End
            End If
        Else
            ' 起動時パラメータなし
            '
            Array.Clear(oldproject, 0, 10)
            ' OldProject holds the comma-joined history that gSaveMySettings wrote at the last
            ' exit.
            savedList = My.Settings.OldProject
            If savedList = "" Then
                ' With no saved history, the first candidate is BaseProject.prj in the
                ' xTerminology\TermViewData folder under the common application data folder.
                PATH = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\xTerminology" & "\TermViewData\"
                oldproject(0) = PATH & "BaseProject.prj"
            Else
                ' Split can give any number of names. ReDim Preserve (9) keeps ten slots, padding
                ' with Nothing or dropping the surplus: "a.prj,b.prj" leaves eight empty slots
                ' after the two names.
                oldproject = savedList.Split(","c)
                ReDim Preserve oldproject(9)
            End If
            ' 確認して直前に使用していたプロジェクト名を返す
            '
            projectFile = oldproject(0)
            ' Dir returns "" for a missing file. The method then flags NoProject and leaves before
            ' Projects is assigned, so the project history is not replaced.
            If Dir(projectFile, FileAttribute.Normal) = "" Then
                '
                ' disp error message and make Flag True
                '
                MsgBox("プロジェクトファイル" & projectFile & "が見つかりません。このあと「プロジェクト登録簿」" & _
                    "を開いて新しいプロジェクトを作成するか、既存のプロジェクトファイルを開いてください。")
                projectFile = ""
                clsProjectManager.NoProject = True
                Call gPutMessage("現在プロジェクトファイルが開かれていません。")
                Exit Sub
            End If
        End If
        ' On the command-line path oldproject was never filled, so Projects becomes ten empty
        ' slots; on the saved-list path it keeps the restored history.
        clsProjectManager.Projects = oldproject
        frmSplashView.LoadingMessage.Text = ""
        '
        If projectFile <> "" AndAlso Not direct Then
            '
            frmSplashView.LoadingMessage.Text = "前回のプロジェクトを復元しています" & ChrW(12288)
            ' Runs only for a project file from the command line or the saved list; after a "tob"
            ' argument, gDirectInitiation has already done the start-up.
            Call clsProjectManager.gOpenProject(projectFile)
        End If
        '
    End Sub
    '
    ' save settings on My.Settings
    '
    Public Sub gSaveMySettings()
        '
        Dim i As Integer
        Dim wk As String
        Dim fm() As String
        ' Each option maps to a setting of the same name, except that IncludeDicName goes to
        ' Warehouse; gRestoreMySettings must mirror this mapping field for field.
        With clsTermViewOption
            My.Settings.CR = .CR
            My.Settings.Mark = .Mark
            My.Settings.Warehouse = .IncludeDicName
            My.Settings.EditItems = .EditItems
            My.Settings.EntrySelect = .EntrySelect
            My.Settings.MergeItem = .MergeItem
            My.Settings.ListingJword = .ListingJword
            My.Settings.ListingPart = .ListingPart
            My.Settings.ListingKatuyou = .ListingKatuyou
            My.Settings.ListingExample = .ListingExample
            My.Settings.ListingLevel = .Listinglevel
            My.Settings.ListingLetter = .ListingLetter
            My.Settings.ListingOriginal = .ListingOriginal
            My.Settings.ListingClass = .ListingClass
            My.Settings.ItemsIncluded = .ItemsIncluded
            My.Settings.OtherFrame = .OtherFrame

        End With
        'save Project Table
        wk = ""
        ' The names are joined with commas until the first empty or Nothing slot, so anything
        ' after a gap is lost: {"a", "b", "", "d"} saves "a,b".
        fm = clsProjectManager.Projects
        For i = 0 To UBound(fm, 1)
            '
            If fm(i) = "" Then
                Exit For
            End If
            If i = 0 Then
                wk = fm(i)
            Else
                wk = wk & "," & fm(i)
            End If
        Next i
        My.Settings.OldProject = wk

    End Sub
    '
    ' Restore settings from My.Settings
    '
    Public Sub gRestoreMySettings()

        ' Reverse of the copy in gSaveMySettings, with the same Warehouse to IncludeDicName
        ' mapping.
        With clsTermViewOption
            .CR = My.Settings.CR
            .Mark = My.Settings.Mark
            .IncludeDicName = My.Settings.Warehouse
            .EditItems = My.Settings.EditItems
            .EntrySelect = My.Settings.EntrySelect
            .MergeItem = My.Settings.MergeItem
            .ListingJword = My.Settings.ListingJword
            .ListingPart = My.Settings.ListingPart
            .ListingKatuyou = My.Settings.ListingKatuyou
            .ListingExample = My.Settings.ListingExample
            .Listinglevel = My.Settings.ListingLevel
            .ListingLetter = My.Settings.ListingLetter
            .ListingOriginal = My.Settings.ListingOriginal
            .ListingClass = My.Settings.ListingClass
            .ItemsIncluded = My.Settings.ItemsIncluded
            .OtherFrame = My.Settings.OtherFrame
        End With

    End Sub
    '
    ' Status display
    '
    Public Sub gPutMessage(ByVal msg As String)

        ' DoEvents repaints the label at once, and it also dispatches pending clicks. That is how
        ' a second press of the run buttons reaches gPerformListing or gShowSample while a long
        ' loop is still running.
        frmStatusLabel.Text = msg & "    "
        Application.DoEvents()
    End Sub
    '
    ' Display System Default Message
    '
    Public Sub gResetMessage()
        ' Goes through the global clsViewManager instance instead of Me, and shows the current
        ' project file and the number of TOBs.
        Call clsViewManager.gPutMessage("プロジェクト：" & clsTobController.CurrentProjectFile & ChrW(12288) & _
                ChrW(12288) & "参照されるTOBの数：" & clsTobController.nTOB)

    End Sub

    ' Clear All Deta on the Window
    '
    Public Sub gClearAllWindows()

        ' Only the text is cleared; the mark tables stay as they were, and gPerformListing resets
        ' them itself.
        Me.ViewSourceControl.Text = ""
        Me.ViewTermControl.Text = ""
        Me.ViewSampleControl.Text = ""
    End Sub
    ''
    '' Open different project
    ''
    Public Sub xgOpenProject()

    End Sub
    ''
    '' Initialize data on memory accordding to current project
    ''
    Public Sub gUpdateProject()

        ' Both managers rebuild their TOB data for the project that is now current.
        Call clsTermListManager.gInitializeTOB()
        Call clsAbbrevManager.gInitializeTOB()

    End Sub
    ''
    '' Set Option like as Display with brank lines
    ''
    Public Sub gSetOption()

        ' The dialog is held as Object, so ShowDialog is bound late at run time.
        Dim opt As Object = New frmMainOption

        ' On OK, the full entry list is rebuilt, and the listing is redone with shift True so the
        ' text already in the source box is used instead of the clipboard.
        If opt.ShowDialog = Windows.Forms.DialogResult.OK Then
            Call clsTermListManager.gListAllEntry("")
            Call gPerformListing(True)
        End If
    End Sub
    '
    ' End Application
    '
    Public Function gCloseApp() As Boolean
        '
        On Error GoTo L0
        Dim ret As Integer
        '
        ret = clsTobController.gEndApp
        '
        ' not terminate
        gCloseApp = False
        ' -1 from gEndApp (the user chose to stay) keeps the application open; any other value allows closing.
        If ret = -1 Then gCloseApp = True
        Exit Function
L0:
        MsgBox("「プログラムの終了」でエラーが発生しました。" & vbCr & _
        "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Resume Next

    End Function
    '
    ' Perform Listing 
    '
    Public Sub gPerformListing(ByVal shift As Boolean)

        ' shift False replaces the source box with the clipboard text; shift True lists whatever
        ' the box already holds.
        Dim sourceText As String
        Dim interrupt As Boolean
        ' Set only in the re-entrant cancel branch, so the Finally leaves the running pass's
        ' caption and panels alone.
        Dim nested As Boolean
        Dim maxr As Integer
        '
        Dim currentcursor As Cursor = System.Windows.Forms.Cursor.Current
        '
        Try
            ' The button caption doubles as the run state. While a listing runs, DoEvents calls
            ' let a second click reach this method. A caption of "中止" marks that case: only the
            ' confirmation dialog runs here, and its answer goes into Cancel for the pass already
            ' in progress to see. The button and the panels stay the running pass's.
            If frmExcButton.Text = "中止" Then
                ' in processing Phase1   interrupt button has clicked
                Cancel = sProcCancel()
                nested = True
                Exit Sub
            Else
                ' new process
                If clsTobController.CurrentProjectFile = "" Then
                    ' Project has not loaded
                    MsgBox("一括訳語検索を実行するためのプロジェクトが指定されていません。")
                    ' Both guards leave before any state changes; the Finally still runs with
                    ' ListingPhase 0, so the panels are shown and the caption reset.
                    Exit Sub
                ElseIf clsTobController.nTOB = 0 Then
                    ' TOB has not specified
                    MsgBox("プロジェクトに一括訳語検索を実行するためのメンバーTOBファイルが指定されていません。")
                    Exit Sub
                End If
            End If
            ' cursor on wait 
            '
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' hide frame 
            Call sShowFrame(False)
            ' reset expansion button
            If frmExcButton.Text = "原文入力" Then
                frmExcButton.Text = "中止できません"
                Cancel = False
            End If
            'Get source
            If Not shift Then
                ' Only Unicode text is taken, with conversion allowed. With nothing usable on the
                ' clipboard the source box is emptied, and the run goes on with empty text.
                Dim ido As IDataObject = Clipboard.GetDataObject
                If ido IsNot Nothing AndAlso ido.GetDataPresent(DataFormats.UnicodeText, True) Then
                    ' Clipboard has data
                    currentcursor = System.Windows.Forms.Cursor.Current
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    Call gPutMessage("クリップボード読込み中")
                    ViewSourceControl.Text = CStr(ido.GetData(DataFormats.UnicodeText, True))
                Else
                    ' no data
                    ViewSourceControl.Text = ""
                End If
            End If
            ' The text is captured before gClearAllWindows empties the box; sDisplaySource later
            ' refills the box from src.
            sourceText = ViewSourceControl.Text
            ' Reset Each window
            Call gClearAllWindows()
            ' The previous mark tables are dropped so that a run that stops early leaves no old
            ' positions for gAdjustTermList or gChangeSourceMarkColor to use.
            SourceMarkingTable = Nothing
            'Clear marking Table
            MarkItems = Nothing
            ' The buffer is loaded with the CR option; gGetSeekedEntries scans it, and sProcCancel
            ' reports its NextPos as progress.
            src.gLoadBuffer(sourceText, TermViewMainModule.clsTermViewOption.CR)
            frmExcButton.Text = "中止"
            Call gPutMessage("訳語集を検索中")
            '
            '   Convert original Text into wordTable
            '   only 逐語訳支援
            '
            If clsTobController.TransparentMode Then
                ' WordList is rebuilt only in transparent mode; otherwise the value from an
                ' earlier run is passed on unchanged.
                WordList = sMakeWordTable(sourceText)
            End If
            '
            '   Get terms which matched
            '
            ListingPhase = 1
            ' gGetSeekedEntries is given the shared buffer, the word table, the CR option, the
            ' interrupt flag and the progress bar, and its result becomes the new ListTable.
            ListTable = clsTobController.gGetSeekedEntries(src, WordList, TermViewMainModule.clsTermViewOption.CR, interrupt, frmProgressBar)

            ' An interruption reported by the search leaves empty panels and a status message.
            ' ListingPhase returns to 0 so the Finally shows the panels again.
            If interrupt Then
                ' user cancel 
                '
                ListingPhase = 0
                Call gClearAllWindows()
                Call gPutMessage("処理が打ち切られました。")
                Exit Sub
            End If
            '
            '   Edit primitive term list
            '
            ListingPhase = 2
            ' Make marking table
            sCompleteListTable(ListTable)
            ' edit display items
            sEditLine(ListTable, clsTermViewOption)
            'Sort primitive term list
            Call sSortListTable(Me.CurrentSequence, Me.ListTable)
            '
            ' Show terms list
            sShowTermsList()
            'display source 
            sDisplaySource()
            ' この処理完了も処理中と見なす
            ListingPhase = 0
            '
            ' interruption accept
            If Cancel Then
                ' user cancel
                '
                Call gClearAllWindows()
                ' Cancel is only tested here, after the list and source have been built and
                ' painted. A stop confirmed during phase 2 therefore takes effect only once that
                ' work is done, and then clears the result.
                Call gPutMessage("処理が打ち切られました。")
                Exit Sub
            End If
            ' guide Terms into Term Warehouse
            '
            Call clsTobController.gRefreshTwh(0)
            '
            ' Set accuireration list of condition
            ' 

            If Not ListTable Is Nothing Then
                ' maxr stays 0 without entries. With 12 entries and 9 distinct source positions,
                ' the status line reads 12 items and 9 marks.
                maxr = ListTable.Length
            End If
            ' n_color was set by sDisplaySource a few steps earlier in this run.
            Call gPutMessage("訳語一覧表項目数 ：  " & CStr(maxr) & "   原文マーク数　：　" & CStr(n_color))
            ViewTermControl.Focus()
        Catch
            ' Resetting ListingPhase lets the Finally show the panels again after an error in any
            ' phase.
            MsgBox("訳語検索でエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
            Call gPutMessage("訳語検索でエラーが発生")
            ListingPhase = 0
            Exit Sub
        Finally
            ' show frame
            If ListingPhase = 0 AndAlso Not nested Then
                ' An Exit Sub inside Try still passes through here. ListingPhase returns to 0 on
                ' completion, an interrupted search or an error.
                Call sShowFrame(True)
            End If
            ' Runs on every exit, including the guard exits, so the button is back to 原文入力 unless
            ' this call was the nested cancel click.
            If Not nested Then frmExcButton.Text = "原文入力"
            ' cursor return
            System.Windows.Forms.Cursor.Current = currentcursor
        End Try

    End Sub
    ''
    '' Execute A Sample Seek
    ''
    Public Sub gShowSample(ByVal type As String, ByVal tx As ToolStripTextBox, ByVal bt As ToolStripDropDownButton)

        ' type "Normal" selects the normal sample search; any other value selects the extended
        ' one. Samples are appended to buf and shown once the loop ends.
        Dim buf As String = ""
        Dim p As Integer
        Dim displaymode As String = ""
        Dim i As Integer
        Dim currentcursor As Cursor
        Dim ent As TerminologyItem_A
        Dim flection() As String
        Dim nested As Boolean
        '
        currentcursor = Cursor.Current
        '
        Try
            If clsTobController.nTOB = 0 Then
                ' system has not TOB files
                MsgBox("検索の対象となるTOBがありません。")
                Exit Sub
            End If
            ' clear target window
            '
            ViewSampleControl.Text = buf
            ' The sample window no longer shows a note, so gLinkAuxiriary must find no links from
            ' the previous one.
            CurrentExample = Nothing
            ' set indention
            '
            sSetIndent(ViewSampleControl, 0, 40)
            ' let's Confirm word which be specified
            '
            If tx.Text = "" Then
                ' An empty word box leaves before the button changes; the Finally still restores
                ' the caption and icon.
                Exit Sub
            End If
            '
            If type = "Normal" Then
                displaymode = "通常用例検索"
            Else
                displaymode = "拡張用例検索"
            End If
            ' making response is waiting
            '
            Cursor.Current = Cursors.WaitCursor
            '
            '  If in process of A-Samle then its button is ACTION STOP button
            '
            If bt.Text = "中止" Then
                ' Data taking is performing and It need to stop 
                Cancel = True
                ' A second click while samples are being read only sets Cancel. The running loop
                ' sees it after its next DoEvents and stops; the button stays the running search's.
                nested = True
                Exit Sub
            End If
            ' Cleared only for a new search, after the 中止 branch has had its chance to set it.
            Cancel = False
            'Start 用例検索処理
            ' Change button to execute button
            '
            bt.DisplayStyle = ToolStripItemDisplayStyle.Text
            ' While the caption reads 中止, a second click takes the cancel branch above instead of
            ' starting another search.
            bt.Text = "中止"
            ' Initialize TOBs
            '
            clsTobController.gCurrentTCT()
            '
            'Data Retrieve
            '
            Call gPutMessage("用例検索実行中")
            ' including concating word
            '
            Dim items() As String = tx.Text.Split()
            ' Only the first space-separated word is searched: "running fast" uses "running". The
            ' box is then rewritten with the first form gGetAllFliction returns.
            flection = clsTobController.gGetAllFliction(items(0))
            tx.Text = flection(0)       ' motoformed text restore
            ' initializing
            '
            clsTobController.gCurrentTCT()
            ' Search key
            '
            Call clsTobController.gSeekSample(flection, displaymode)
            ' The samples are pulled one at a time until gGetNextSample returns Nothing. DoEvents
            ' runs before each one is formatted, so an entry fetched just before a cancel is
            ' dropped.
            ent = clsTobController.gGetNextSample
            While Not IsNothing(ent)
                ' rearange format
                '
                Application.DoEvents()
                If Cancel = True Then
                    Exit While
                End If
                ' cChangeConcatenation is given the Japanese text and a width of 6, the length of
                ' the six-space indent used throughout the lists.
                ent.Jword = cChangeConcatenation(ent.Jword, "      ".Length)
                buf = buf + cEditSampleEntry(ent)
                i = i + 1
                ent = clsTobController.gGetNextSample()
            End While
            '
            ' construct 用例訳語リストのタイトル
            '
            Dim title As String = ""
            ' p is never changed from 0, so the title names flection(0), the form written back to
            ' the word box.
            If Not flection(p) = "" Then
                title = "【" & flection(p) & "の用例】" & vbCr
            End If
            ' A cancelled search shows the stop notice even when some samples were found; the
            ' none-found line appears only for a complete search with i = 0.
            If Cancel Then
                title = title & "  >>> 検索は打ち切りました。" & vbCr & vbCr
            ElseIf (i = 0) Then
                title = title & "  >>> 該当する用例はありません。"
            End If
            ' The lines are broken with vbCr; Mono's RichTextBox breaks lines at vbLf only.
            ViewSampleControl.Text = (title & buf).Replace(vbCr, vbLf)
            ' reactivate font
            '
            Call sActivateFont(False, False, True)
            Call gPutMessage("")
            '
        Catch
            MsgBox(displaymode & "でエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & _
            "   " & Err.Description)
            Call gPutMessage(displaymode & "でエラーが発生")
            Exit Sub
        Finally
            ' The icon style and caption go back to idle unless this call was only the nested
            ' cancel click.
            If Not nested Then
                bt.DisplayStyle = ToolStripItemDisplayStyle.Image
                bt.Text = "用例検索"
            End If
            ' cursor recover
            Cursor.Current = currentcursor
        End Try
        '
    End Sub
    ''
    '' Access Internet Site
    ''
    '' parameter txt : word
    ''           Object : web site name

    Public Sub gAccessInternet(ByVal txt As String, ByVal turget As String)

        Dim uri As String = ""
        Dim i As Integer
        Dim word As String

        ' The trimmed word is URL-encoded, then cReplaceChr is given "+" to "%20" and "%2F" to
        ' "/". For example, "heat sink" encodes to "heat+sink" and leaves as "heat%20sink".
        word = System.Web.HttpUtility.UrlEncode(txt.Trim)
        word = cReplaceChr(word, "+", "%20")
        word = cReplaceChr(word, "%2F", "/")
        ' Every entry is checked and the last name match wins. An empty word uses TopPage;
        ' otherwise each "???" in BaseURL is replaced, including the second one in the last entry.
        ' With no match, uri stays "".
        For i = 0 To WebPageTable.Length - 1
            If turget = WebPageTable(i).Name Then
                If txt = "" Then
                    uri = WebPageTable(i).TopPage
                Else
                    uri = WebPageTable(i).BaseURL.Replace("???", word)
                End If
            End If
        Next

        ' A new search starts a fresh history, and the fourth tab (index 3) is selected before
        ' navigation.
        Me.Uritbl = Nothing
        DONTSAVE = False
        frmTabControl.SelectTab(3)
        Call gPutMessage("接続中・・・・・")
        frmWebBrowser.Navigate(uri)

    End Sub
    ''
    '' Direct Access to specified Internet Site
    ''
    Public Sub gAccessInternetDirect(ByVal url As String)

        ' Same history reset and tab switch as gAccessInternet, but the URL is used exactly as
        ' given.
        Me.Uritbl = Nothing
        DONTSAVE = False
        frmTabControl.SelectTab(3)
        Call gPutMessage("接続中・・・・・")
        frmWebBrowser.Navigate(url)

    End Sub
    ''
    ''  Save GO Process List cleared when arrive at same site
    ''
    Public Sub xgSaveURI(ByVal u As Uri)

        ' The first page creates a one-slot table. A page with the same AbsoluteUri as the current
        ' one is ignored, so a reload adds nothing.
        If DONTSAVE Then Exit Sub

        If Me.Uritbl Is Nothing Then
            ReDim Me.Uritbl(0)
            Me.Uritbl(0) = u
            UriIndex = 0
        Else
            ' At the end of the table the page is appended. Otherwise every page after the current
            ' one is dropped and the new page takes slot UriIndex + 1.
            If u.AbsoluteUri <> Uritbl(Me.UriIndex).AbsoluteUri Then
                If UriIndex = Uritbl.Length - 1 Then
                    ReDim Preserve Me.Uritbl(Uritbl.Length)
                    Me.Uritbl(Uritbl.Length - 1) = u
                Else
                    ' With pages A, B, C and UriIndex 0 after going back twice, visiting D leaves
                    ' A, D with UriIndex 1.
                    ReDim Preserve Me.Uritbl(UriIndex + 1)
                    Me.Uritbl(Uritbl.Length - 1) = u
                End If
                UriIndex = Uritbl.Length - 1
            End If
        End If

    End Sub
    ''
    ''  Move current page to designated page
    ''
    Public Sub xgMoveWebPage(ByVal val As Integer)

        ' The sign alone matters: any negative value steps back one page, and zero or more steps
        ' forward one. The index is not range-checked here; WebPageDirection reports which moves
        ' stay inside Uritbl.
        If val < 0 Then
            Me.UriIndex -= 1
        Else
            Me.UriIndex += 1
        End If
        ' DONTSAVE keeps xgSaveURI from treating this history move as a new visit.
        DONTSAVE = True
        '
        '
        Me.frmWebBrowser.Navigate(Me.Uritbl(Me.UriIndex).AbsoluteUri)
        DONTSAVE = False

    End Sub
    ' Get a word from source I/O Control
    '
    Public Function gGetTextFromSource(ByVal pos As Integer) As String

        ' An empty buffer returns "" without scanning.
        If src.length = 0 Then
            Return ""
        End If
        ' The scan state is reset so the lookup does not depend on where an earlier read of the
        ' shared buffer stopped.
        src.gReset()
        Return (src.gGetWordFromPosition(pos))

    End Function
    '
    ' Term Warehouseを開く
    '
    Public Sub gOpenWarehouse(ByVal maxent As Integer, ByVal top As Integer, ByVal lft As Integer, ByVal wd As Integer, ByVal ht As Integer)

        ' The warehouse is opened at the given size and place, marked as displayed, and then
        ' refreshed with argument 0.
        Call clsTobController.gOpenWarehouse(maxent, top, lft, wd, ht)
        TwhDisplayed = True

        Call clsTobController.gRefreshTwh(0)

    End Sub
    ''
    '' Close Term Warehouse
    ''
    Public Sub gCloseWarehouse()

        Call clsTobController.gCloseWarehouse()

    End Sub
    ''
    '' Display Term Warehouse
    ''
    Public Sub gDisplayWarehouse()

        Call clsTobController.gDisplayWarehouse(0)

    End Sub

    ''
    '' Adjust The term suitable for source text position
    ''    return True if that 
    ''
    Public Function gAdjustTermList(ByVal pos As Integer, ByVal disp As Boolean) As Boolean
        ' display args TRUE: display
        ' 
        Dim i As Integer
        Dim ix As Integer

        ' if no data then quit
        '
        If SourceMarkingTable Is Nothing Or ListTable Is Nothing Then
            gAdjustTermList = False
            Exit Function
        End If

        ' A caret matches a mark from its start to its end, both ends included: a mark at 10 with
        ' length 4 matches positions 10 to 14. The first matching mark is used.
        For i = 0 To SourceMarkingTable.Length - 1
            If SourceMarkingTable(i).StartPos <= pos AndAlso _
            SourceMarkingTable(i).StartPos + SourceMarkingTable(i).TagLength >= pos Then
                '
                For ix = 0 To ListTable.Length - 1
                    ' seek same word
                    If SourceMarkingTable(i).tag = ListTable(ix).OriginalEntry.Eword OrElse _
                        SourceMarkingTable(i).tag = ListTable(ix).OriginalEntry.Abbreviation Then

                        ' The box is hidden while the caret moves to the start of the entry's
                        ' first title, LineTopPosition + Title_1.StartPos, then shown again with
                        ' that line scrolled into view.
                        If disp Then
                            ViewTermControl.Visible = False
                            ViewTermControl.SelectionStart = ListTable(ix).LineTopPosition + _
                            ListTable(ix).Title_1.StartPos
                            ViewTermControl.ScrollToCaret()
                            ViewTermControl.Focus()
                            ViewTermControl.Visible = True
                        End If
                        gAdjustTermList = True
                        Exit Function
                    End If
                Next ix
            End If
        Next
        ' No source mark under the caret, or no list entry whose Eword or Abbreviation equals that
        ' mark's tag.
        gAdjustTermList = False
    End Function
    ''
    '' Show X-Sample like as normal sample when select item in the Stword List
    '' arguments: pos = current cursor positon
    ''            disp = display status False: adjustment only
    ''                                       True:  adjustment and Sample window change
    Public Function gShowExampleAuxiriary(ByVal pos As Integer, ByVal disp As Boolean) As Boolean

        Dim i As Integer
        Dim j As Integer
        Dim pp As Integer
        Dim msg As String = ""

        ' Positions here are offsets in the term list text, because each test adds the entry's
        ' LineTopPosition.
        If ListTable Is Nothing Then
            gShowExampleAuxiriary = False
            Exit Function
        End If
        ' Entries are tested in list order, and within an entry its links before its 《解説》 tag; the
        ' first hit wins. The links are in the list only when the note is inline (OtherFrame 0).
        For i = 0 To ListTable.Length - 1
            With ListTable(i)
                If clsTermViewOption.OtherFrame = 0 AndAlso .ExampleLink IsNot Nothing AndAlso .ExampleLink.Length > 0 Then
                    '
                    ' link contains
                    '
                    For j = 0 To .ExampleLink.Length - 1
                        ' The absolute offset adds three levels: LineTopPosition 120, note start
                        ' 35 and link offset 8 give 163. The five-character 《リンク》 tag then covers
                        ' 163 to 168.
                        pp = .LineTopPosition + .ExampleTagMark.StartPos + _
                            .ExampleLink(j).StartPos
                        If pp <= pos AndAlso pp + .ExampleLink(j).TagLength >= pos Then
                            ' condition satisfied
                            If disp Then
                                Call gAccessInternetDirect(.ExampleLink(j).text)
                            End If
                            gShowExampleAuxiriary = True
                            Exit Function
                        End If
                    Next
                End If
                ' link not contains
                If Not .ExampleText = "" Then
                    ' Example Entry Processing
                    pp = .LineTopPosition + .ExampleTagMark.StartPos
                    ' In inline mode ExampleTagMark has TagLength 0, so only the exact note start
                    ' matches; in other-frame mode the whole 《解説》 tag does.
                    If pp <= pos AndAlso pp + .ExampleTagMark.TagLength >= pos Then
                        ' condition ok
                        If disp Then
                            'display
                            ViewSampleControl.Text = msg & .ExampleText
                            Call sActivateFont(False, False, True)
                            Call sSetIndent(ViewSampleControl, 0, -1)
                            ' Links are painted at their offsets within ExampleText, which suit
                            ' this window since the text starts at 0.
                            Call sMark(ViewSampleControl, .ExampleLink)
                            ' CurrentExample keeps for gLinkAuxiriary the links that are in the
                            ' sample window.
                            CurrentExample = ListTable(i)
                        End If
                        gShowExampleAuxiriary = True
                        Exit Function
                    End If
                End If

            End With
        Next
        ' return no satisfy condtion ,return
        gShowExampleAuxiriary = False

    End Function
    ''
    '' Link To secified Site
    ''
    Public Function gLinkAuxiriary(ByVal pos As Integer, ByVal disp As Boolean) As Boolean

        Dim i As Integer
        Dim cpos As Integer

        ' Only the links of CurrentExample are tested; ListTable must still exist, even though its
        ' entries are not read here.
        If ListTable Is Nothing Then
            gLinkAuxiriary = False
            Exit Function
        End If
        ' Positions here are in the sample window, where ExampleText starts at 0, so only the link
        ' offsets are used. Before any note is shown CurrentExample has no links.
        With CurrentExample
            If .ExampleLink IsNot Nothing AndAlso .ExampleLink.Length > 0 Then
                '
                ' link contains
                '
                For i = 0 To .ExampleLink.Length - 1
                    ' Link offsets are used as they stand, because the sample window holds
                    ' ExampleText alone.
                    cpos = .ExampleLink(i).StartPos
                    If cpos <= pos AndAlso cpos + .ExampleLink(i).TagLength >= pos Then
                        ' condition satisfied
                        If disp Then
                            Call gAccessInternetDirect(.ExampleLink(i).text)
                        End If
                        gLinkAuxiriary = True
                        Exit Function
                    End If
                Next
            End If
            gLinkAuxiriary = False
        End With

    End Function
    '
    '   Get Head Relative Positon
    '
    Public Function gGetHeadPosition(ByVal nl As Integer) As Integer
        ' Sums line length plus one break character for the first nl lines, stopping before the
        ' padding. Lines "ab", "cde" and "f" with nl 2 give 3 + 4 = 7.
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim pos As Integer

        For i = 0 To ListTable.Length - 1
            With ListTable(i)
                For j = 0 To .Lines.Length - 1
                    ' With 10 real lines and 40 padding lines nDispLines is 50, so counting stops
                    ' after 50 - 40 - 1 = 9 lines even if nl is larger.
                    If n >= nl OrElse n >= nDispLines - nDummyLines - 1 Then
                        Exit For
                    End If
                    pos = pos + (.Lines(j).Length + 1)
                    n = n + 1
                Next
            End With
            If n >= nl OrElse n >= nDispLines - nDummyLines - 1 Then
                Exit For
            End If
        Next

        gGetHeadPosition = pos

    End Function
    ''
    '' Change TextBox color as warning
    ''
    Public Sub gLightIndicator(ByVal col As System.Drawing.Color)

        ' Only the indicator's background colour changes.
        frmTwhIndicator.BackColor = col

    End Sub
    ''
    '' Change Font size
    ''
    Public Sub gChangeFontSize(ByVal sz As String)

        ' The panels are hidden and the old marks are reset to black in the base font before the
        ' new size is applied.
        Call sShowFrame(False)
        Call sResetMark(ViewTermControl)
        Call sResetMark(ViewSourceControl)
        ' "大" gives 18 and "中" gives 14; any other text gives 12.
        Select Case sz
            Case "大"
                MyFontSize = 18
            Case "中"
                MyFontSize = 14
            Case Else
                MyFontSize = 12
        End Select

        ' All three boxes get the new font before the source and list are redrawn, because sMark
        ' then applies mark fonts on top of it.
        Call sActivateFont(True, True, True)

        If Not ListTable Is Nothing Then
            sDisplaySource()
            sDisplayList()
        End If
        Call sShowFrame(True)

        ' The other two managers get the sample font at full size, while sActivateFont gives the
        ' sample box one point less.
        Call clsTermListManager.gChangeFont(Me.SampleListFontType, Me.MyFontSize, Me.MyFontStyle)
        Call clsAbbrevManager.gChangeFont(Me.SampleListFontType, Me.MyFontSize, Me.MyFontStyle)

    End Sub
    ''
    '' Change Mark Color of SOURCE
    ''
    Public Sub gChangeSourceMarkColor(ByVal col As Color)

        ' Only marks without FixedColor take the new colour, so fixed blue old-term marks stay
        ' blue.
        MyMarkColor_Source = col
        If Not SourceMarkingTable Is Nothing Then
            Dim x As Integer
            For x = 0 To SourceMarkingTable.Length - 1
                ' The table is changed in place, so the new colour also persists for a later
                ' gChangeFontSize redraw.
                If SourceMarkingTable(x).FixedColor = False Then
                    SourceMarkingTable(x).MarkColor = Me.MyMarkColor_Source
                End If
            Next

            Call sMark(ViewSourceControl, SourceMarkingTable)
        End If

    End Sub
    ''
    ''　change List order 
    ''
    Public Sub gChangeListOrder(ByVal ord As String)

        ' The order is stored even with no listing, so the next listing's re-sort in
        ' gPerformListing uses it.
        CurrentSequence = ord
        If Not ListTable Is Nothing Then
            Call sSortListTable(CurrentSequence, ListTable)
            '
            ' Show terms list
            sShowTermsList()
        End If

    End Sub
    ''
    '' change list type
    ''
    Public Sub gChangeListType(ByVal type As String)

        ' "F" selects the full listing (ItemsIncluded 0) and "L" the selected items (1); any other
        ' value leaves the option unchanged.
        Select Case type
            Case "F"
                clsTermViewOption.ItemsIncluded = 0
            Case "L"
                clsTermViewOption.ItemsIncluded = 1
        End Select
        If Not Me.ListTable Is Nothing Then
            Call sEditLine(ListTable, clsTermViewOption)
            sShowTermsList()
        End If
        ' The full entry list is rebuilt even when there is no listing on screen.
        Call clsTermListManager.gListAllEntry("")

    End Sub
    ''
    '' Change term list color 
    ''
    Public Sub gChangeListMarkColor(ByVal col As Color)

        ' sDisplayList rebuilds MarkItems from ListTable, and the title marks take this colour
        ' then.
        MyMarkColor_Title = col
        Call sDisplayList()

    End Sub
    ''
    '' Reserve position when main  splitter changed
    ''
    Public Sub gMainSplitterChanged(ByVal pos As Integer)

        ' Stores the distance for the current layout; see the note on the array fields about the
        ' index range.
        MainSplitterDistance(CurrentSplitterIndex - 1) = pos

    End Sub
    ''
    '' Reserve position when sub splitter changed
    ''
    Public Sub gSubSplitterChanged(ByVal pos As Integer)

        SubSplitterDistance(CurrentSplitterIndex - 1) = pos

    End Sub
    '
    ' Web検索ページテーブルを生成する
    '
    Private Sub sGenerateWebPageTable()

        ' ReDim (6) gives seven entries. gAccessInternet matches their Name against its target and
        ' replaces "???" in BaseURL with the encoded word.
        ReDim WebPageTable(6)

        WebPageTable(0).Name = "Wikipedia(英語)"
        WebPageTable(0).BaseURL = "http://en.wikipedia.org/w/wiki.phtml?search=???"
        WebPageTable(0).TopPage = "http://en.wikipedia.org/w/wiki.phtml?search=Main_Page"
        WebPageTable(1).Name = "Wikipedia(日本語)"
        WebPageTable(1).BaseURL = "http://ja.wikipedia.org/wiki/wiki.phtml?search=???"
        WebPageTable(1).TopPage = "http://ja.wikipedia.org/wiki/wiki.phtml?search=%E3%82%A6%E3%82%A3%E3%82%AD%E3%83%9A%E3%83%87%E3%82%A3%E3%82%A2"
        WebPageTable(2).Name = "Wiktionary(英語)"
        WebPageTable(2).BaseURL = "http://en.wiktionary.org/wiki/Special:Search?search=???"
        WebPageTable(2).TopPage = "http://en.wiktionary.org/wiki/Special:Search?search=Main_Page"
        WebPageTable(3).Name = "Wiktionary(日本語)"
        WebPageTable(3).BaseURL = "http://ja.wiktionary.org/wiki/Special:Search?search=???"
        WebPageTable(3).TopPage = "http://ja.wiktionary.org/wiki/Special:Search?search=%E3%83%A1%E3%82%A4%E3%83%B3%E3%83%9A%E3%83%BC%E3%82%B8"
        WebPageTable(4).Name = "Yahoo!辞書(英和)"
        WebPageTable(4).BaseURL = "http://dic.yahoo.co.jp/dsearch?enc=UTF-8&p=???&stype=0&dtype=1"
        WebPageTable(4).TopPage = "http://dic.yahoo.co.jp/"
        WebPageTable(5).Name = "Yahoo!辞書(和英)"
        WebPageTable(5).BaseURL = "http://dic.yahoo.co.jp/dsearch?enc=UTF-8&p=???&stype=0&dtype=3"
        WebPageTable(5).TopPage = "http://dic.yahoo.co.jp/"
        WebPageTable(6).Name = "Yahoo!検索"
        WebPageTable(6).BaseURL = "http://search.yahoo.co.jp/search?p=???&search.x=1&fr=top_ga1_sa&tid=top_ga1_sa&ei=UTF-8&aq=-1&oq=???"
        WebPageTable(6).TopPage = "http://www.yahoo.co.jp/"

    End Sub
    '
    '　Font setting
    '
    Private Sub sActivateFont(ByVal c1 As Boolean, ByVal c2 As Boolean, ByVal c3 As Boolean)
        '
        ' call from change fonntsize
        '
        If c1 Then
            ' The source box uses MyFontSize as it is. The list and sample boxes below use one
            ' point less: size 14 gives 13.
            With ViewSourceControl
                .SelectionStart = 0
                .SelectionLength = .Text.Length
                .Font = New Font(Me.SourceListFontType, Me.MyFontSize, Me.MyFontStyle)
                .SelectionLength = 0
            End With
        End If
        If c2 Then
            With ViewTermControl
                .SelectionStart = 0
                .SelectionLength = .Text.Length
                ' Setting Font replaces every run's font in the box, so this must come before
                ' sMark paints any mark fonts.
                .Font = New Font(Me.TermListFontType, Me.MyFontSize - 1, Me.MyFontStyle)
                .SelectionLength = 0
            End With
        End If
        If c3 Then
            With ViewSampleControl
                .SelectionStart = 0
                .SelectionLength = .Text.Length
                .Font = New Font(Me.SampleListFontType, Me.MyFontSize - 1, Me.MyFontStyle)
                .SelectionLength = 0
            End With
        End If

    End Sub

    ' Show Frames
    '
    Private Sub sShowFrame(ByVal opt As Boolean)
        '
        ' show or conceal ?
        ViewSourceControl.Visible = opt
        ' Hiding the three boxes during a rebuild keeps the many selection changes from showing on
        ' screen.
        ViewTermControl.Visible = opt
        ViewSampleControl.Visible = opt


    End Sub
    '
    '　cancel data and interrupt the process
    '
    Private Function sProcCancel() As Boolean

        Dim mssgText As String
        Dim OnePer As Integer


        mssgText = "大変お待たせしております。" & vbLf
        ' With ListingPhase 0 neither branch runs, and the prompt holds only the opening line.
        If Me.ListingPhase = 1 Then
            ' Phase 1
            OnePer = Me.src.NextPos / Me.src.length * 100
            ' The percentage is NextPos / length * 100 rounded to an Integer: 250 of 1000
            ' characters gives 25.
            mssgText = mssgText & "全部で "
            mssgText = mssgText & src.length & " 文字のデータをお預かりいたしておりますが、" & vbLf
            mssgText = mssgText & "現在までに処理が終了しているのはそのうちの約 " & _
                OnePer & " %です。" & vbLf & vbLf
            mssgText = mssgText & "処理を打切ってよろしいでしょうか。 "

        ElseIf Me.ListingPhase = 2 Then
            ' n_color is only refreshed by sDisplaySource, so in phase 2 it may still hold the
            ' count from the previous listing.
            mssgText = mssgText & "全部で " & _
            Me.ListTable.Length & _
            " 個の検索結果をマーキング中です。" & vbLf
            mssgText = mssgText & "現在までに処理が終了しているのはそのうちの " & _
            n_color & " 個です。" & vbLf & vbLf
            mssgText = mssgText & "ここで処理を打切りますか。 "
        End If
        ' The default button is No, so pressing Enter keeps the run going.
        ' Any answer other than No cancels.
        If MsgBox(mssgText, vbYesNo + vbExclamation + vbDefaultButton2, "処理の取消") = vbNo Then
            Return (False)
        Else
            Return (True)
        End If

    End Function
    ''
    '' Display Source Text
    ''
    Private Sub sDisplaySource()

        Dim nmark As Integer

        ' The box is refilled from the whole buffer, 1 to src.length.
        ViewSourceControl.Text = src.gGetString(1, src.length, 0, nmark, "")
        ' The base font is applied before sMark, because setting Font afterwards would wipe the
        ' mark fonts.
        Call sActivateFont(True, False, False)
        ' doing Marking and tagging
        Call sMark(ViewSourceControl, Me.SourceMarkingTable)
        ' number of marking object accumrate
        If SourceMarkingTable Is Nothing Then
            ' n_color counts distinct marked positions, not list entries, because duplicates were
            ' merged when the table was built.
            n_color = 0
        Else
            n_color = SourceMarkingTable.Length
        End If
        '
        Application.DoEvents()
        ' The caret goes back to the start of the text.
        ViewSourceControl.SelectionStart = 0


    End Sub
    '
    '　Display Terms list
    '
    Private Sub sDisplayList()
        '
        ViewTermControl.Visible = False
        ' clear marking
        sResetMark(ViewTermControl)
        '
        'initialize
        '
        ViewTermControl.Text = DisplayedTermsList
        '
        'Activate font
        '
        Call sActivateFont(False, True, False)
        '
        ' Set indention
        Call sSetIndent(ViewTermControl, 0, 20)
        '
        ' marking
        '
        MarkItems = sGenerateTitleMarkingTable(ListTable)
        ' MarkItems is rebuilt from ListTable after the text, font and indent are set. The marks
        ' use LineTopPosition offsets and must be painted last so that nothing overwrites their
        ' fonts.
        sMark(ViewTermControl, MarkItems)
        ViewTermControl.SelectionStart = 0

        ViewTermControl.Visible = True
        '
        '
        Application.DoEvents()

    End Sub
    '
    ' Generating Marking Table for source
    '
    Private Function sGenerateSourceMarkingTable(ByVal tbl() As TermsListEntry) As MarkElement()

        Dim i As Integer
        Dim ix As Integer
        Dim MarkTable() As MarkElement = Nothing
        Dim SrcTable() As Integer = Nothing
        Dim EditTable() As MarkElement = Nothing

        ' Each entry adds its SourceMarking, with a parallel array of start positions to sort by.
        For i = 0 To tbl.Length - 1
            ReDim Preserve MarkTable(i)
            ReDim Preserve SrcTable(i)
            MarkTable(i) = tbl(i).SourceMarking
            SrcTable(i) = tbl(i).SourceMarking.StartPos
        Next
        '
        'sourcePositon ascending order sort
        '
        Array.Sort(SrcTable, MarkTable)
        ' Array.Sort orders the marks by start position. Equal starts end up next to each other,
        ' but their order among themselves is not fixed.
        SrcTable = Nothing

        If MarkTable.Length > 0 Then
            ReDim Preserve EditTable(0)
            EditTable(0) = MarkTable(0)
        End If
        If MarkTable.Length > 1 Then
            For i = 1 To MarkTable.Length - 1
                ' Keeps the first mark of each run of equal starts, with ix pointing at the last
                ' kept mark. Starts 5, 5 and 12 give two marks.
                If MarkTable(i).StartPos <> MarkTable(i - 1).StartPos Then
                    ReDim Preserve EditTable(ix + 1)
                    EditTable(ix + 1) = MarkTable(i)
                    ix = ix + 1
                Else
                    ' A blue duplicate passes its colour and FixedColor to the kept mark, so an
                    ' old-term colour is not lost to a general one at the same place.
                    If MarkTable(i).MarkColor = Color.Blue Then
                        EditTable(ix).MarkColor = Color.Blue
                        EditTable(ix).FixedColor = True
                    End If
                End If
            Next i
        End If

        Return (EditTable)
    End Function
    '
    '　judge all character are capital
    '
    Private Function sIsAllCapital(ByVal s As String) As Boolean

        ' Letters are found with a case-insensitive A to Z test, and any lowercase one returns
        ' False. "ABC" gives True and "AbC" gives False; "123" has no letters and gives False.
        sIsAllCapital = False
        Dim i As Integer
        Dim ss As String

        ' Non-letters are skipped without changing the result, so "A-1" gives True.
        For i = 1 To Len(s)
            ss = Mid(s, i, 1)
            If StrComp(ss, "A", vbTextCompare) >= 0 AndAlso StrComp(ss, "Z", vbTextCompare) <= 0 Then
                ' within a ~ z 
                If StrComp(ss, "a", vbBinaryCompare) >= 0 AndAlso StrComp(ss, "z", vbBinaryCompare) <= 0 Then
                    ' small character exists
                    sIsAllCapital = False
                    Exit For
                Else
                    ' not judged befire
                    sIsAllCapital = True
                End If
            End If
        Next i

    End Function
    '
    '   delete marking 
    '
    Private Sub sResetMark(ByRef panel As RichTextBox)

        Dim l As Integer

        ' An empty box is left as it is.
        l = panel.Text.Length
        If l = 0 Then
            Exit Sub
        End If

        With panel
            .SelectionStart = 0
            .SelectionLength = l
            ' Both the colour and the font are reset over the whole text; the font is
            ' SourceListFontType at MyFontSize, even when the box is the term list.
            .SelectionColor = Color.Black
            .SelectionStart = 0
            .SelectionLength = l
            .SelectionFont = New Font(SourceListFontType, MyFontSize, MyFontStyle)
        End With

    End Sub
    ''
    '' Show Terms List
    ''
    Private Sub sShowTermsList()

        ' When merging is chosen, gMergeMatchedEntry runs on the controller before the text is
        ' assembled.
        Dim line As String = ""
        '
        If clsTermViewOption.MergeItem = 1 Then
            ' confidence According to merge option if merge option was selected
            '
            Call clsTobController.gMergeMatchedEntry()
        End If
        Dim i As Integer
        Dim j As Integer
        Dim nLines As Integer
        ' The box is emptied at once; sDisplayList later fills it from DisplayedTermsList.
        ViewTermControl.Text = ""
        ' With no ListTable, DisplayedTermsList becomes "" and nDispLines keeps its old value.
        If Not ListTable Is Nothing Then

            ' LineTopPosition is the character offset of an entry's first line in the whole list
            ' text. Each line adds its length plus one for vbLf, which matches the single
            ' character RichTextBox keeps per line break (Mono's breaks lines at vbLf only, not at a
            ' lone vbCr). Lines "ab" and "cde" put the next entry at 7.
            For i = 0 To ListTable.Length - 1
                ' Setting lines
                ListTable(i).LineTopPosition = line.Length
                For j = 0 To ListTable(i).Lines.Length - 1
                    ' line text accumulating
                    line = line & ListTable(i).Lines(j) & vbLf
                    nLines = nLines + 1
                Next
            Next
            ' adding dummy lines 
            '
            For i = 0 To nDummyLines - 1
                ' Each padding line is a single space followed by vbLf.
                line = line & " " & vbLf
                nLines = nLines + 1
            Next
            ' The total includes the 40 padding lines; gGetHeadPosition subtracts them.
            nDispLines = nLines
        End If
        DisplayedTermsList = line
        Call sDisplayList()
        Call gPutMessage("")
        '
    End Sub

    ' Rearange List Table to adding display key etc.
    '
    Private Sub sCompleteListTable(ByRef tbl() As TermsListEntry)
        '
        If tbl Is Nothing Then
            ' The order below matters. Sort keys come first, since SortKey1 is the original index.
            ' Source marks are built before duplicates are removed, so every hit in the text is
            ' marked. Numbering then needs the deduplicated table, and part grouping rewrites
            ' SortKey1 before the final sort.
            Exit Sub
        End If

        ' make key to sort
        Call sMakeSortKey(tbl)

        '　Edit title from original entry according to list des of Current terms list options.
        Call sEditTitle(tbl)

        ' create marking table for source I/O control
        SourceMarkingTable = sGenerateSourceMarkingTable(tbl)
        '
        ' Delete duplicate entry
        Call sOmitDuplicate(tbl)
        '　
        ' Numbering
        Call sNumbering(tbl)
        '
        ' partgrouping
        sArrangeByPart(tbl)
        '
        'Sort
        If clsTermViewOption.ListingOrder = 0 Then
            ' the ORGINAL order
            '
            Call sSortListTable("O", tbl)
        Else
            ' In alphabetical order
            Call sSortListTable("A", tbl)
        End If

    End Sub
    '
    ' edit contents of terml list
    '
    Private Sub sEditLine(ByRef tbl() As TermsListEntry, ByVal opt As TermViewOption)

        Dim i As Integer
        Dim fc As Char
        Dim itemAll As Boolean
        Dim itemNothing As Boolean
        ' editchar separates the items of an entry. Two spaces keep them on one line (EditItems
        ' 0), and vbCr puts each on its own line, since the finished text is later split on vbCr
        ' into Lines.
        Dim editchar As String = "  "
        Dim strLevel As String = ""
        Dim jword As String = ""
        Dim catw As String = ""
        Dim Tag1 As String = " ( "
        Dim MarkSpace As String = "  "
        Dim Atusi() As String = New String() {"①", "②", "③", "④", "⑤", "⑥", "⑦", "⑧", "⑨", "⑩"}

        ' A ByRef Nothing table is left as Nothing.
        If tbl Is Nothing Then Exit Sub
        ' item preselection
        '
        If opt.ItemsIncluded = 0 Then
            ' ItemsIncluded 0 is the full listing: itemAll makes every item below appear
            ' whatever the single Listing flags say.
            itemAll = True
        Else
            ' itemNothing is set only for the selected-items listing when every single Listing
            ' flag is 0. Each entry is then reduced to its title and bracketed second title.
            With opt
                If .ListingPart = 0 AndAlso _
                    .ListingJword = 0 AndAlso _
                    .ListingKatuyou = 0 AndAlso _
                    .ListingExample = 0 AndAlso _
                    .ListingLetter = 0 AndAlso _
                    .Listinglevel = 0 AndAlso _
                    .ListingClass = 0 AndAlso _
                    .ListingOriginal = 0 _
                    Then
                    ' If nothing item is selected
                    '
                    itemNothing = True
                End If
            End With
        End If
        ' items seperate format
        '
        If opt.EditItems = 0 Then
            ' dianjo
            editchar = "  "
        Else
            ' Offsets computed on catw stay valid in the list box: each vbCr becomes one line in
            ' Lines, and sShowTermsList joins the lines with one vbLf each.
            editchar = vbCr
        End If
        '
        For i = 0 To tbl.Length - 1
            With tbl(i)
                Dim indexline As String = ""
                Dim Tag2 As String = ""
                Dim part_s As String = "  "
                Dim title As String = ""
                Dim topspace As String = ""

                ' Make Title
                indexline = .Title_1.tag & "  "
                ' With title "PCB" and abbreviation tag X, indexline is "PCB  " (5 characters) and
                ' Tag2 is " ( X ) "; Title_2 then starts at 5 + 3 = 8.
                If Not .Title_2.tag = "" Then
                    Tag2 = Tag1 & .Title_2.tag & " ) "
                End If
                '
                ' item preselection
                If itemNothing = True Then
                    ' if nothing options then set jterm
                    catw = indexline & Tag2
                    ' In the title-only case, positions count from the start of catw, which is the
                    ' entry's first line.
                    .Title_1.StartPos = 0
                    .Title_1.TagLength = indexline.Length
                    .Title_2.StartPos = indexline.Length + Tag1.Length
                    .Title_2.TagLength = .Title_2.tag.Length
                Else
                    ' key line
                    If .TitleSeq > 1 AndAlso itemNothing = False Then
                        ' A title repeated in a run (TitleSeq 2 or more) is replaced by two
                        ' spaces, so only the first entry of the run shows it.
                        indexline = MarkSpace
                    End If

                    ' part_s stays "  " unless parts are listed. An empty part becomes "" inline
                    ' or Headsp2 when rearranged. A numbered part gets "-PartSeq.", so if
                    ' cGetPartName_E returns P, PartSeq 2 gives "P-2.  ".
                    If opt.ListingPart = 1 Then
                        part_s = cGetPartName_E(.OriginalEntry.part)

                        If .OriginalEntry.part = "" OrElse itemNothing Then
                            If opt.EditItems = 0 Then
                                part_s = ""
                            Else
                                part_s = Headsp2
                            End If
                        ' PartSeq is set by sNumbering for runs of the same title and part; 0
                        ' means the part occurs once under that title.
                        ElseIf .PartSeq > 0 Then
                            part_s = part_s & "-" & _
                                .PartSeq & ".  "
                        Else
                            part_s = part_s & ".  "

                        End If
                    End If

                    ' seting spaceline codition
                    '
                    If .TitleSeq = 0 Then
                        ' if term was alone use and diferent case
                        If opt.EditItems = 1 Then
                            ' A new line with a two-space indent goes before the part label for a
                            ' lone title in rearranged mode, and for the first entry of a repeated
                            ' title in either mode.
                            topspace = vbCr & MarkSpace
                        End If
                    ElseIf .TitleSeq = 1 Then
                        ' if first term of repeat
                        topspace = vbCr & MarkSpace
                    End If
                    ' title is always "" here, so catw starts with the title text.
                    catw = title & indexline & Tag2 & topspace & part_s
                    ' Set Title Position
                    .Title_1.StartPos = 0
                    .Title_1.TagLength = indexline.Length
                    .Title_2.StartPos = indexline.Length + Tag1.Length
                    .Title_2.TagLength = .Title_2.tag.Length
                    ' set partmarking position
                    .PartMarking.StartPos = (title & indexline & Tag2 & topspace).Length
                    ' PartMarking.StartPos counts the vbCr in topspace as one character, matching
                    ' the single vbLf it becomes in the list box.
                    .PartMarking.TagLength = part_s.Length
                    '
                    '  Generate Term string
                    '
                    ' Jword
                    If .OriginalEntry.Jword <> "" Then
                        If (itemAll = True) Or opt.ListingJword = 1 Then
                            ' cChangeConcatenation is given the Japanese text and a width of 6,
                            ' matching the six-space item indent.
                            jword = cChangeConcatenation(.OriginalEntry.Jword, "      ".Length)
                            If opt.EditItems = 0 Then
                                ' Inline, the line breaks are removed and the text trimmed so the
                                ' Japanese terms stay on the title line.
                                jword = Trim(jword.Replace(vbCr, ""))
                            Else
                                ' 項目の再配置は頭のスペースを残す
                                '
                                If .PartSeq = 0 Then
                                    ' 項目群の先頭
                                    fc = jword.Chars(0)
                                    ' The first entry of a part group (PartSeq 0) whose Japanese
                                    ' text starts with a line break gets six spaces in front, so
                                    ' the break starts at the indent.
                                    If jword.Length >= 1 Then
                                        If fc = vbCr OrElse _
                                            fc = vbLf OrElse _
                                            fc = vbCrLf Then
                                            ' 先頭が改行記号
                                            jword = "      " & jword
                                        End If
                                    End If
                                End If
                            End If
                            catw = catw & jword
                        End If
                    End If

                    ' Example 
                    If Not .OriginalEntry.Example = "" Then
                        If itemAll OrElse opt.ListingExample = 1 Then
                            ' sEditExample receives where its text will start in catw: the current
                            ' length plus the separator plus six spaces. For example, 40 + 1 + 6 =
                            ' 47 with a vbCr separator.
                            catw = catw & editchar _
                                   & "      " & _
                                       Me.sEditExample(tbl(i), opt, _
                                       catw.Length + (editchar.Length + "      ".Length))
                        End If
                    End If
                    ' level
                    If Not .OriginalEntry.Level = "" Then
                        If itemAll OrElse opt.Listinglevel = 1 Then
                            ' A numeric level n becomes n asterisks: "3" gives "◎レベル ***  ". Any
                            ' other text is shown as it is.
                            If IsNumeric(.OriginalEntry.Level) Then
                                ' Numeric type
                                strLevel = "◎レベル " & New String("*"c, CShort(.OriginalEntry.Level)) & "  "
                            Else
                                'non numeric type
                                strLevel = "◎レベル " & .OriginalEntry.Level & "  "
                            End If
                            catw = catw & editchar & Headsp2 & strLevel & " "
                        End If
                    End If
                    ' letter
                    If itemAll OrElse opt.ListingLetter = 1 Then
                        ' Only the exact value "1" adds the case-sensitivity line.
                        If .OriginalEntry.Letter = "1" Then
                            catw = catw & editchar & _
                            "      ◎大小文字を区別"
                        End If
                    End If
                    ' katuyou
                    If itemAll OrElse opt.ListingKatuyou = 1 Then
                        If (.OriginalEntry.Flection1 <> "" OrElse _
                            .OriginalEntry.Flection2 <> "" OrElse _
                            .OriginalEntry.Flection3 <> "" OrElse _
                            .OriginalEntry.Flection4 <> "") Then

                            ' A multi-word English term (one containing a space) separates its
                            ' four inflected forms with three spaces; a single word uses one.
                            If InStr(1, .OriginalEntry.Eword, " ", vbBinaryCompare) Then
                                catw = catw & editchar & Headsp2 & "【語尾変化】 " & .OriginalEntry.Flection1 & "   " _
                                    & .OriginalEntry.Flection2 & "   " & .OriginalEntry.Flection3 & "   " & _
                                    .OriginalEntry.Flection4
                            Else
                                catw = catw & editchar & Headsp2 & "【語尾変化】 " & .OriginalEntry.Flection1 & " " _
                                    & .OriginalEntry.Flection2 & " " & .OriginalEntry.Flection3 & " " & _
                                    .OriginalEntry.Flection4
                            End If
                        End If
                    End If

                    ' Original
                    If Not .OriginalEntry.Original = "" Then
                        If itemAll OrElse opt.ListingOriginal = 1 Then
                            catw = catw & editchar & Headsp2 & "【出典】 " & .OriginalEntry.Original & " "
                        End If
                    End If
                    ' class
                    If Not .OriginalEntry.TermClass = "" Then
                        If itemAll OrElse opt.ListingClass = 1 Then
                            catw = catw & editchar & Headsp2 & "【分類】 " & .OriginalEntry.TermClass & " "
                        End If
                    End If
                End If
                '　TOB name or Dic name
                '
                If opt.IncludeDicName = 1 Then
                    ' An empty dictionary name shows "#" and the TOB number instead.
                    If .OriginalDic <> "" Then
                        ' The literal is two backslash characters, which VB strings keep
                        ' unescaped; it is shown as 複数.
                        If .OriginalDic = "\\" Then
                            catw = catw & editchar & Headsp2 & "【登録訳語集】" & ChrW(12288) & "複数"
                        Else
                            catw = catw & editchar & Headsp2 & "【登録訳語集】" & .OriginalDic
                        End If
                    Else
                        catw = catw & editchar & Headsp2 & "【登録訳語集】" & "#" & .TOB
                    End If
                End If
                ' ReEdit multiline to lines table
                .Lines = catw.Split(vbCr)


            End With
        Next i

    End Sub
    '
    ' Rearange List contents 
    '
    Private Sub xsEditListContents(ByRef tbl() As TermsListEntry, ByVal type As String)

        ' Builds each entry's Lines in a second layout with ＜…＞ labels, tested against a type
        ' argument as well as the Listing options.
        Dim i As Integer
        Dim linePos As Integer
        Dim oldtitle As String = ""
        Dim itemText As String = ""
        Dim Tag2 As String = ""
        Dim titletext As String = ""
        Dim Tag1 As String = "  ( "

        If tbl Is Nothing Then Exit Sub

        For i = 0 To tbl.Length - 1

            With tbl(i)
                '
                '　Title processing
                If StrComp(.Title_1.tag, oldtitle, vbTextCompare) = 0 Then
                    ' A title equal to the previous entry's title, ignoring case, is blanked, so
                    ' only the first of a run is shown.
                    .Title_1.tag = ""
                Else
                    oldtitle = .Title_1.tag
                End If
                titletext = .Title_1.tag
                .Title_1.StartPos = 0
                .Title_1.TagLength = .Title_1.tag.Length

                Tag2 = Tag1 & .Title_2.tag & " ) "
                ' With AbbPattern, the bracketed English term moves to a new line for the first
                ' entry of a repeat (PartSeq or TitleSeq 1), and its StartPos is moved one further
                ' to allow for the break.
                If .AbbPattern Then
                    ' Title 1 is Abbrviation,2 is EnglishTerm and you already knows that
                    .Title_2.StartPos = titletext.Length + Tag1.Length
                    .Title_2.TagLength = .Title_2.tag.Length
                    If .PartSeq = 0 OrElse .TitleSeq = 0 Then
                        titletext = titletext & Tag2
                    ElseIf .PartSeq = 1 OrElse .TitleSeq = 1 Then
                        .Title_2.StartPos += 1
                        titletext = titletext & vbCr & Tag2
                    Else
                        titletext = titletext & Tag2
                    End If
                Else
                    ' Title 1 is EnglishTerm and Title 2 is Abbreviation 
                    If Not .Title_2.tag = "" Then
                        '
                        .Title_2.StartPos = titletext.Length + Tag1.Length
                        .Title_2.TagLength = .Title_2.tag.Length
                        titletext = titletext & Tag2
                    End If
                End If
                '　part processing
                '
                If Not .OriginalEntry.part = "" AndAlso _
                    (type = 0 Or _
                    type = 1 Or _
                    clsTermViewOption.ListingPart = 1) Then
                    If .PartSeq = 0 Then
                        itemText = cGetPartName_E(.OriginalEntry.part) & ".  "
                    Else
                        itemText = cGetPartName_E(.OriginalEntry.part) & "-" & _
                            .PartSeq & ".  "
                    End If
                    .PartMarking.StartPos = titletext.Length
                    .PartMarking.TagLength = itemText.Length
                Else
                    itemText = ""
                End If
                '　jword
                '
                If type = 0 Or _
                    type = 1 Or _
                    clsTermViewOption.ListingJword = 1 Then
                    If titletext <> "" Then
                        If itemText <> "" Then
                            titletext = titletext & vbCr & Headsp1 & itemText & _
                                cChangeConcatenation(.OriginalEntry.Jword, "      ".Length)
                        Else
                            titletext = titletext & "  " & _
                                cChangeConcatenation(.OriginalEntry.Jword, "      ".Length)
                        End If
                    Else
                        titletext = titletext & Headsp1 & itemText & _
                            cChangeConcatenation(.OriginalEntry.Jword, "      ".Length)
                    End If
                Else
                    If titletext <> "" Then
                        titletext = titletext & vbCr & Headsp1 & itemText
                    Else
                        titletext = titletext & Headsp1 & itemText
                    End If

                End If
                itemText = ""
                '　dictionary name
                '
                If clsTermViewOption.IncludeDicName = 1 And .OriginalDic <> "" Then
                    titletext = titletext & vbCr & Headsp2 & "＜登録訳語集＞" & ChrW(12288) & .OriginalDic
                End If

                '　level
                '
                Dim strLevel As String = .OriginalEntry.Level
                If Not .OriginalEntry.Level = "" Then
                    If type = 0 Or _
                        type = 1 Or _
                        clsTermViewOption.Listinglevel = 1 Then
                        If Not strLevel = "" Then
                            If IsNumeric(strLevel) Then
                                ' Numeric type
                                itemText = "＜レベル＞" & ChrW(12288) & New String("*"c, CShort(strLevel))
                            Else
                                'non numeric type
                                itemText = "＜レベル＞" & ChrW(12288) & strLevel
                            End If

                        Else
                            itemText = ""
                        End If
                    End If
                End If

                'letter
                '
                If Not .OriginalEntry.Letter = "" Then
                    If type = 0 Or _
                        type = 1 Or _
                        clsTermViewOption.ListingLetter = 1 Then
                        If .OriginalEntry.Letter = "1" Then
                            itemText = itemText & " " & "◎大小文字を区別"
                        End If
                    End If
                End If

                If Not itemText = "" Then
                    titletext = titletext & vbCr & Headsp2 & itemText
                End If
                ' 語尾変化
                If type = 0 Or _
                    type = 1 Or _
                    clsTermViewOption.ListingKatuyou = 1 Then
                    If .OriginalEntry.Flection1 <> "" OrElse _
                        .OriginalEntry.Flection2 <> "" OrElse _
                        .OriginalEntry.Flection3 <> "" OrElse _
                        .OriginalEntry.Flection4 <> "" Then
                        If InStr(1, .OriginalEntry.Eword, " ", vbBinaryCompare) Then
                            itemText = "＜語尾変化＞ " & .OriginalEntry.Flection1 & "   " & _
                            .OriginalEntry.Flection2 & "   " & .OriginalEntry.Flection3 & "   " & _
                            .OriginalEntry.Flection4
                        Else
                            itemText = "＜語尾変化＞ " & .OriginalEntry.Flection1 & " " & _
                            .OriginalEntry.Flection2 & " " & .OriginalEntry.Flection3 & " " & _
                            .OriginalEntry.Flection4
                        End If


                        titletext = titletext & vbCr & Headsp2 & itemText

                    End If
                End If
                If Not .OriginalEntry.Original = "" Then
                    If type = 0 Or _
                        type = 1 Or _
                        clsTermViewOption.ListingOriginal = 1 Then
                        titletext = titletext & vbCr & Headsp2 & "＜出   典＞ " & .OriginalEntry.Original & " "
                    End If
                End If
                If Not .OriginalEntry.TermClass = "" Then
                    If type = 0 Or _
                        type = 1 Or _
                        clsTermViewOption.ListingClass = 1 Then
                        titletext = titletext & vbCr & Headsp2 & "＜分   類＞ " & .OriginalEntry.TermClass & " "
                    End If
                End If
                ' base position コールバック for 用例訳語の配置
                '
                linePos = linePos + (titletext.Length + 1)
                ' ReEdit multiline to lines table
                .Lines = titletext.Split(vbCr)


            End With
        Next i

    End Sub
    ''
    ''   Sort Primitive entry table 
    ''
    Private Sub sSortListTable(ByVal ord As String, ByRef tbl() As TermsListEntry)

        Dim i As Integer
        Dim key() As String
        '
        If tbl Is Nothing Then
            Exit Sub
        End If

        ' Keys are built in a parallel array, and Array.Sort(key, tbl) reorders the entries by
        ' them, comparing the keys as strings.
        ReDim key(tbl.Length - 1)

        ' "O" appends PartSeq to SortKey1: SortKey1 "100003" and PartSeq 0 give "1000030", so
        ' entries that sNumbering gave one shared SortKey1 are split by part number.
        Select Case ord

            Case "O"    '独自順
                For i = 0 To tbl.Length - 1
                    key(i) = tbl(i).SortKey1 & CStr(tbl(i).PartSeq)
                Next i
            Case "A"    'アルファベット順
                For i = 0 To tbl.Length - 1
                    key(i) = tbl(i).SortKey2
                Next
            Case "I"    'SortIndex順
                For i = 0 To tbl.Length - 1
                    key(i) = tbl(i).SortKey3
                Next

        End Select

        ' sort
        '
        Array.Sort(key, tbl)
        ' delete key table
        key = Nothing

    End Sub
    '
    '　TermsListTableSortキーの生成
    '
    Private Sub sMakeSortKey(ByRef tbl() As TermsListEntry)
        '
        Dim i As Integer
        Dim pc As String = ""

        ' Make sort key
        '
        For i = 0 To tbl.Length - 1
            ' SortKey1 is 100000 plus the original position, six digits for up to 900000 entries,
            ' so string order equals numeric order.
            With tbl(i)
                ' 用例訳語表独自順
                .SortKey1 = CStr(100000 + i)
                ' シソーラス訳語表用Key
                pc = cGetPartCode(.OriginalEntry.part) * 10000 + CDbl(.SortKey1)
                ' pc adds the part code times 10000 to SortKey1: code 3 and position 5 give 30000
                ' + 100005 = 130005. SortKey2 is then the term, a space and "130005".
                If .AbbPattern Then
                    ' 項目が略号の時
                    .SortKey2 = .OriginalEntry.Abbreviation & " " & pc
                Else
                    ' SortKey3 joins ((TOB * 100000) + Index) * 1000 with SortKey1. TOB 2, Index
                    ' 45 and SortKey1 "100005" give "200045000100005", so entries group by TOB and
                    ' then index.
                    .SortKey2 = .OriginalEntry.Eword & " " & pc
                End If
                '訳語登録簿からの検索用訳語ソートキー
                .SortKey3 = CStr(((.TOB * 100000) + .Index) * 1000) & .SortKey1
            End With
        Next i

    End Sub
    ''
    ''   Edit Idex Title
    '''
    Private Sub sEditTitle(ByRef tbl() As TermsListEntry)

        Dim i As Integer

        ' With AbbPattern, the abbreviation is the first title and the English term the second;
        ' otherwise the English term is first and the abbreviation, if any, second. The source
        ' mark tag is whichever form was matched.
        For i = 0 To tbl.Length - 1
            With tbl(i)
                'title
                If .AbbPattern Then
                    ' flag was true
                    .Title_1.tag = .OriginalEntry.Abbreviation
                    .Title_2.tag = .OriginalEntry.Eword
                Else
                    .Title_1.tag = .OriginalEntry.Eword
                    If .OriginalEntry.Abbreviation = "" Then
                        .Title_2.tag = ""
                    Else
                        .Title_2.tag = .OriginalEntry.Abbreviation
                    End If
                End If
                'part 
                .PartMarking.tag = cGetPartName_E(.OriginalEntry.part)
                ' Marking on Source
                If .AbbPattern Then
                    ' abbviation processing
                    .SourceMarking.tag = .OriginalEntry.Abbreviation
                Else
                    ' direct word entry
                    .SourceMarking.tag = .OriginalEntry.Eword
                End If
                '
                'old entry changed mark color
                '
                If clsTermViewOption.Mark = 1 AndAlso .TOB = 1 Then
                    ' old term 
                    .SourceMarking.MarkColor = Color.Blue
                    ' With the Mark option on, entries from TOB 1 get a fixed blue that
                    ' gChangeSourceMarkColor will not recolour.
                    .SourceMarking.FixedColor = True
                Else
                    ' general term
                    .SourceMarking.MarkColor = Me.MyMarkColor_Source
                End If
                .SourceMarking.MarkFont = SourceListFontType
                .SourceMarking.MarkFontSizeInc = 0
                ' A multi-word English term is underlined in the source box; a single word is not.
                If InStr(1, .OriginalEntry.Eword, " ", vbBinaryCompare) > 0 Then
                    .SourceMarking.MarkFontStyle = FontStyle.Underline
                Else
                    .SourceMarking.MarkFontStyle = FontStyle.Regular
                End If

            End With
        Next i


    End Sub
    '''
    '''   Edit Example 
    '''
    Private Function sEditExample(ByRef tbl As TermsListEntry, ByVal opt As TermViewOption, ByVal pos As Integer) As String

        Dim linkPos As Integer
        Dim i As Integer
        Dim t As String = ""
        Dim c As Integer
        Dim s As String = ""
        Dim ch As Char
        Dim di As String = "《リンク》"

        '
        If opt.EditItems = 0 Then
            ' Inline, each line feed becomes an ideographic space, ⏎ and another ideographic
            ' space, so the note stays on the entry's line.
            t = tbl.OriginalEntry.Example.Replace(vbLf, ChrW(12288) & "⏎" & ChrW(12288))
        Else
            t = tbl.OriginalEntry.Example
        End If
        ' Inline mode puts a 【解説】 heading before the text. Other-frame mode titles the note with
        ' the English term for the sample window.
        If opt.OtherFrame = 0 Then
            ' same frame
            '
            If opt.EditItems = 0 Then
                t = vbLf & "      " & "【解説】" & ChrW(12288) & ChrW(12288) & t
            Else
                t = cPadSpace(t, "      ".Length)
                t = "【解説】" & vbLf & "      " & t
            End If
        Else
            If opt.EditItems = 0 Then
                t = "【" & tbl.OriginalEntry.Eword & "の解説】" & vbLf & t
            Else
                t = "【" & tbl.OriginalEntry.Eword & "の解説】" & vbLf & t
            End If

        End If

        ' linkPos starts at 0, so the loop runs at least once. Each pass searches from the start
        ' again, because each link already found has been replaced by 《リンク》 and no longer contains
        ' "http:".
        While linkPos <> -1
            ' search and defined
            '
            linkPos = t.IndexOf("http:", 0)
            ' The link runs until the first character cCharsInURL rejects.
            If Not linkPos = -1 Then
                '
                ' link has setting
                '
                For i = linkPos To t.Length - 1
                    ch = t.Chars(i)
                    If cCharsInURL(ch) = False Then
                        Exit For
                    End If
                    s = s & ch
                Next
                'Link set
                ReDim Preserve tbl.ExampleLink(c)
                ' StartPos is the offset in t as it stands after the earlier replacements. A
                ' 12-character link replaced by the five-character tag moves the text after it 7
                ' places left.
                tbl.ExampleLink(c).StartPos = linkPos
                tbl.ExampleLink(c).tag = di
                tbl.ExampleLink(c).TagLength = di.Length
                tbl.ExampleLink(c).MarkColor = Me.MyMarkColor_Example
                tbl.ExampleLink(c).text = s
                ' eliminate
                t = t.Remove(linkPos, s.Length)
                ' The tag takes the link's place, so the offset and TagLength recorded above cover
                ' exactly the 《リンク》 text.
                t = t.Insert(linkPos, di)
                '
                c = c + 1
                s = ""
            End If
        End While
        ' ExampleText keeps the whole edited note, with its links replaced, in both modes.
        tbl.ExampleText = t
        ' Inline, the note text is returned into the list line and its start is recorded with no
        ' tag, so link offsets add to it. Otherwise only 《解説》 goes into the list, and the text is
        ' shown later in the sample window.
        If opt.OtherFrame = 0 Then
            '  same frame
            tbl.ExampleTagMark.tag = ""
            tbl.ExampleTagMark.TagLength = 0
            tbl.ExampleTagMark.StartPos = pos
            Return (tbl.ExampleText)
        Else
            tbl.ExampleTagMark.tag = "《解説》"
            tbl.ExampleTagMark.TagLength = tbl.ExampleTagMark.tag.Length
            tbl.ExampleTagMark.StartPos = pos
            tbl.ExampleTagMark.MarkColor = Me.MyMarkColor_Example
            Return (tbl.ExampleTagMark.tag)
        End If
    End Function
    ''''
    ''''  Make Terms index List
    ''''
    Private Sub sOmitDuplicate(ByRef tbl() As TermsListEntry)
        '
        ' if different entry but same TOBEntry
        ' omit duplicate entry
        Dim tbll() As TermsListEntry = Nothing
        ' Removes entries that refer to the same TOB entry, keeping one of each.
        Dim i As Integer
        Dim ei As Integer
        Dim entrykey As Integer
        Dim lastkey As Integer
        '
        sSortListTable("I", tbl)
        For i = 0 To tbl.Length - 1
            ' The "I" sort brings entries with equal TOB and Index together, so only the previous
            ' key needs comparing. TOB 2 and Index 45 give key 2000045.
            entrykey = tbl(i).TOB * 1000000 + tbl(i).Index
            If entrykey <> lastkey Then
                ReDim Preserve tbll(ei)
                tbll(ei) = tbl(i)
                lastkey = entrykey
                ei = ei + 1

            End If
        Next i
        ' tbl is ByRef, so the caller's array variable is replaced by the shorter copy.
        ReDim tbl(tbll.Length - 1)
        Array.Copy(tbll, tbl, tbll.Length)

    End Sub
    '''
    '''   Origianl order Numbering
    '''
    Private Sub sNumbering(ByRef tbl() As TermsListEntry)

        Dim i As Integer
        Dim j As Integer
        Dim lastpos As Integer

        Dim cnt() As Integer = Nothing
        Dim sskey() As Integer = Nothing
        Dim partno As String = ""
        Dim ino As String = ""
        Dim oldpart As String = ""
        Dim oldtitle As String = ""

        ' ascending order sort
        '
        sSortListTable("A", tbl)
        ' With merging on, same-term, same-part entries are merged while the table is in
        ' alphabetical order, which keeps equal keys next to each other.
        If Not clsTermViewOption.MergeItem = 0 Then
            ' merge processing
            ' 同一原語でかつ品詞が違う項目の統合処理
            Call sMergeEntries(ListTable)
        End If
        For i = 0 To tbl.Length - 1
            With tbl(i)
                ' An abbreviation entry is grouped by abbreviation plus English term; other
                ' entries by the English term alone.
                If .AbbPattern Then
                    ' abbreviation title
                    ino = .OriginalEntry.Abbreviation & .OriginalEntry.Eword
                Else
                    'weighted title
                    ino = .OriginalEntry.Eword
                End If
                ' A new title group starts when the title differs, ignoring case, or at the first
                ' entry. cnt counts the group's members and sskey keeps its smallest SortKey1.
                If StrComp(ino, oldtitle, vbTextCompare) <> 0 OrElse lastpos = 0 Then
                    '
                    ' new entry insert
                    oldtitle = ino
                    ReDim Preserve cnt(lastpos)
                    ReDim Preserve sskey(lastpos)
                    cnt(lastpos) += 1
                    sskey(lastpos) = CInt(.SortKey1)
                    lastpos += 1
                Else
                    ' same title continued
                    '
                    If tbl(i - 1).TitleSeq = 0 Then
                        ' A run of three equal titles gets TitleSeq 1, 2 and 3; a title that
                        ' occurs once keeps 0, and sEditLine relies on that difference.
                        tbl(i - 1).TitleSeq = 1
                    End If
                    tbl(i).TitleSeq = tbl(i - 1).TitleSeq + 1
                    ' increase ent
                    cnt(lastpos - 1) += 1
                    ' The string key is converted for a numeric comparison, so sskey ends with the
                    ' group's earliest original position.
                    If .SortKey1 < sskey(lastpos - 1) Then
                        sskey(lastpos - 1) = CInt(.SortKey1)
                    End If
                End If
                ' getting part
                ' 品詞の連続通し番号付与
                '
                partno = ino & .OriginalEntry.part
                ' Within a title, consecutive entries with the same part are numbered 1, 2, …, and
                ' their part tags get "-n" appended.
                If StrComp(partno, oldpart, vbTextCompare) <> 0 Then
                    ' different part
                    oldpart = partno
                Else
                    ' same part continued

                    If tbl(i - 1).PartSeq = 0 Then
                        ' The first member of a part run is renumbered 1 only once the second
                        ' member is found.
                        tbl(i - 1).PartSeq = 1
                        If Not tbl(i - 1).PartMarking.tag = "" Then
                            tbl(i - 1).PartMarking.tag &= "-" & tbl(i - 1).PartSeq
                        End If
                    End If
                    tbl(i).PartSeq = tbl(i - 1).PartSeq + 1
                    If Not tbl(i).PartMarking.tag = "" Then
                        tbl(i).PartMarking.tag &= "-" & tbl(i).PartSeq

                    End If

                End If

            End With
        Next i

        ' Every member of a group with more than one entry gets the group's smallest SortKey1.
        ' This relies on tbl still being in the order the groups were counted in, so the members
        ' stay together in original order.
        lastpos = 0
        For i = 0 To cnt.Length - 1
            If cnt(i) > 1 Then
                ' 括弧ナンバーを付けるもの
                For j = 0 To cnt(i) - 1
                    tbl(lastpos + j).SortKey1 = CStr(sskey(i))
                Next
            End If
            lastpos += cnt(i)
        Next
        '
    End Sub
    ''
    '' Merge Entries if the same term enterd by multiplr ₜob
    ''
    Private Sub sMergeEntries(ByRef tbl() As TermsListEntry)

        Dim tbll() As TermsListEntry = Nothing
        Dim i As Integer
        Dim lastpos As Integer
        Dim k As String = ""
        Dim lastkey As String = ""

        ' Equal Eword plus part values must be next to each other, which the alphabetical sort in
        ' sNumbering arranges. Each later one is folded into the first kept entry with cMerge.
        For i = 0 To tbl.Length - 1
            ' getting
            k = tbl(i).OriginalEntry.Eword & tbl(i).OriginalEntry.part
            ' Keys are compared exactly, including case.
            If Not k = lastkey Then
                ' new entry
                '
                ReDim Preserve tbll(lastpos)
                tbll(lastpos) = tbl(i)
                lastkey = k
                lastpos += 1
            Else
                ' same entry asigned 
                tbll(lastpos - 1).OriginalEntry = cMerge(tbll(lastpos - 1).OriginalEntry, tbl(i).OriginalEntry)
                ' The TOB is compared with the previous input entry; a difference marks the merged
                ' entry as coming from several dictionaries.
                If Not tbl(i).TOB = tbl(i - 1).TOB Then
                    ' different tob merged set plurar -> Many!
                    tbll(lastpos - 1).OriginalDic = "複数"
                End If
            End If
        Next
        ' tbl is ByRef, so the caller gets the merged, shorter array.
        ReDim tbl(tbll.Length - 1)

        Array.Copy(tbll, tbl, tbll.Length)


    End Sub
    ''
    '' part grouping
    ''
    Private Sub sArrangeByPart(ByRef tbl() As TermsListEntry)

        Dim i As Integer

        'sort by word part
        sSortListTable("O", tbl)

        ' After the "O" sort, each SortKey1 becomes ten times itself plus the part code: "100002"
        ' with part code 3 gives "1000023". Entries under one title are then ordered by part.
        For i = 0 To tbl.Length - 1
            With tbl(i)
                ' The result is assigned back as a string, and it keeps equal widths while the
                ' part code stays a single digit.
                .SortKey1 = CDbl(.SortKey1) * 10 + cGetPartCode(.OriginalEntry.part)
            End With
        Next

    End Sub
    '''
    '''   Make relative position from 逐語訳支援　Screen
    '''
    Private Sub xMoveExample(ByRef tbl() As TermsListEntry)



    End Sub
    '''
    '''   Make Example link table
    '''
    Private Sub xsProcessExampleLink(ByRef tbl As TermsListEntry, ByVal s As String)
        '
        Dim i As Integer
        Dim ptr As Integer = 0
        Dim lastpos As Integer = 0
        Dim c As Integer = 0
        Dim ch As Char
        Dim url As String = ""
        Dim di As String = "《リンク》"

        ' Finds each "http:" run in s, replaces it with 《リンク》 and records its offset, the tag
        ' length and the address in tbl.ExampleLink, without setting a colour.
        Do While Not ptr = -1
            ' seach
            ptr = s.IndexOf("http:", lastpos)
            If Not ptr = -1 Then

                'make uri
                For i = ptr To s.Length - 1
                    ch = s.Chars(i)
                    If cCharsInURL(ch) = False Then
                        Exit For
                    End If
                    url = url & ch

                Next
                'set
                ReDim Preserve tbl.ExampleLink(c)
                tbl.ExampleLink(c).StartPos = ptr
                tbl.ExampleLink(c).tag = di
                tbl.ExampleLink(c).TagLength = di.Length
                tbl.ExampleLink(c).text = url
                ' eliminate
                s = s.Remove(ptr, url.Length)
                s = s.Insert(ptr, di)
                '
                c = c + 1
                lastpos = lastpos + url.Length
                url = ""
            End If
        Loop
        tbl.ExampleText = s

    End Sub
    ''
    ''  Extract URL from line
    ''
    Private Function xsExtractURL(ByVal s As String) As String()
        ' 
        Dim url As String = ""
        Dim i As Integer
        Dim ch As Char
        Dim ptr As Integer = 0
        Dim c As Integer = 0
        Dim lastpos As Integer = 0
        Dim genURL() As String = Nothing
        '
        Do While Not ptr = -1
            '
            ' searching
            '
            ptr = s.IndexOf("http:", lastpos)
            ' Collects the text of each link found, in order, and leaves s unchanged; text without
            ' "http:" returns Nothing.
            If Not ptr = -1 Then

                'make address
                For i = ptr To s.Length - 1
                    ch = s.Chars(i)
                    If Not cCharsInURL(ch) Then Exit For
                    url = url & CStr(ch)
                Next
                'set into table
                ReDim Preserve genURL(c)
                genURL(c) = url
                c += 1
                lastpos = lastpos + url.Length
                url = ""
            End If
        Loop
        '
        Return (genURL)
    End Function
    'Make Marking Table for Title
    Private Function sGenerateTitleMarkingTable(ByVal tbl() As TermsListEntry) As MarkElement()

        Dim i As Integer
        Dim ix As Integer
        Dim Table() As MarkElement = Nothing

        If ListTable Is Nothing Then
            Exit Function
        End If

        ' Each mark is copied from the entry and moved to an absolute offset by adding
        ' LineTopPosition: 120 plus Title_2.StartPos 8 gives 128.
        For Each t As TermsListEntry In tbl
            If Not t.Title_1.tag = "" Then
                ' Title no 1
                ReDim Preserve Table(ix)
                Table(ix) = t.Title_1
                ' Title marks are italic Times New Roman, two points above the box size.
                Table(ix).StartPos = t.LineTopPosition + t.Title_1.StartPos
                Table(ix).MarkColor = Me.MyMarkColor_Title
                Table(ix).MarkFont = "Times New Roman"
                Table(ix).MarkFontSizeInc = 2
                Table(ix).MarkFontStyle = FontStyle.Italic
                ix = ix + 1
            End If
            '
            ' titleno 2
            If Not t.Title_2.tag = "" Then

                ReDim Preserve Table(ix)
                Table(ix) = t.Title_2
                Table(ix).StartPos = t.LineTopPosition + t.Title_2.StartPos
                Table(ix).MarkColor = Me.MyMarkColor_Title
                Table(ix).MarkFont = "Times New Roman"
                Table(ix).MarkFontSizeInc = 2
                Table(ix).MarkFontStyle = FontStyle.Italic
                ix = ix + 1
            End If
            ' part tag
            If clsTermViewOption.ItemsIncluded = 0 OrElse clsTermViewOption.ListingPart = 1 Then
                ' Part marks are added only when the listing is full or parts are listed, and they
                ' are fixed in the part colour.
                If Not t.PartMarking.tag = "" Then
                    ReDim Preserve Table(ix)
                    Table(ix) = t.PartMarking
                    Table(ix).StartPos = t.LineTopPosition + t.PartMarking.StartPos
                    Table(ix).MarkColor = MyMarkColor_Part
                    Table(ix).FixedColor = True
                    Table(ix).MarkFont = "Times New Roman"
                    Table(ix).MarkFontSizeInc = 2
                    Table(ix).MarkFontStyle = FontStyle.Italic

                    ix = ix + 1
                End If
            End If
            ' link tag Is put in upstat of 《解説》
            '
            If Not t.ExampleLink Is Nothing Then
                ' exist
                If clsTermViewOption.OtherFrame = 0 Then
                    ' Inline links add three offsets: the entry's line start, the note start and
                    ' the link's place within the note.
                    For i = 0 To t.ExampleLink.Length - 1
                        ReDim Preserve Table(ix)
                        Table(ix) = t.ExampleLink(i)
                        'set position
                        Table(ix).StartPos = t.LineTopPosition + _
                            t.ExampleTagMark.StartPos + t.ExampleLink(i).StartPos
                        Table(ix).MarkColor = MyMarkColor_Link
                        ix += 1
                    Next
                End If

            End If
            ' ExampleTagMark has a tag only in other-frame mode, where the 《解説》 placeholder is
            ' marked for gShowExampleAuxiriary to find.
            If Not t.ExampleTagMark.tag = "" Then
                ReDim Preserve Table(ix)
                Table(ix) = t.ExampleTagMark
                Table(ix).StartPos = t.LineTopPosition + t.ExampleTagMark.StartPos
                Table(ix).MarkColor = MyMarkColor_Example
                ix = ix + 1
            End If
        Next
        '
        '  Input Marking Table from Terms
        '
        Return (Table)

    End Function
    '
    ' Markingのマーキング処理
    '
    Private Sub sMark(ByRef rtxt As RichTextBox, ByVal markitem() As MarkElement)

        Dim i As Integer

        ' if marking table is nothing then means no marking
        '
        If Not markitem Is Nothing Then

            ' Each mark gets its own selection, first for its font and then for its colour. A
            ' later mark over the same range overrides an earlier one.
            With rtxt
                For i = 0 To markitem.Length - 1
                    ' Font setting
                    '
                    .SelectionStart = markitem(i).StartPos
                    ' Offsets must fall inside the current text, so the table has to come from the
                    ' same layout that produced the text.
                    .SelectionLength = markitem(i).TagLength
                    .SelectionFont = New Font(markitem(i).MarkFont, MyFontSize + markitem(i).MarkFontSizeInc, _
                        markitem(i).MarkFontStyle)
                    .SelectionLength = 0

                    ' Marking
                    .SelectionStart = markitem(i).StartPos
                    .SelectionLength = markitem(i).TagLength
                    ' The colour is set with a fresh selection, after the font has been applied.
                    .SelectionColor = markitem(i).MarkColor
                    .SelectionLength = 0
                Next
            End With

        End If

    End Sub
    '''
    ''' セットインデック
    '''
    Private Sub sSetIndent(ByRef ct As RichTextBox, ByVal indent As Integer, ByVal hang As Integer)

        Dim jj As Integer

        ' A negative hang means no hanging indent. Otherwise it is widened by font size: +4 at 9,
        ' +8 at 12 and +18 at 16, so 40 at size 12 gives 48. At any other size the value is used
        ' as given.
        jj = hang
        If jj < 0 Then
            jj = 0
        Else
            ' hang settign
            Select Case MyFontSize
                ' Only sizes 9, 12 and 16 change the hang; the 18 and 14 that gChangeFontSize sets
                ' leave it as passed.
                Case 9
                    jj = hang + 4
                Case 12
                    jj = hang + 8
                Case 16
                    jj = hang + 18
            End Select
        End If
        With ct
            .SelectionStart = 0
            .SelectionLength = ct.Text.Length
            .SelectionIndent = indent
            .SelectionHangingIndent = jj
            .SelectionLength = 0

        End With

    End Sub
    '''
    '''   Make Source Word-table
    '''
    Private Function sMakeWordTable(ByVal s As String) As WordTableEntry()

        Dim w As String = ""
        Dim i As Integer
        ' A separate Source scans the words, so the shared buffer's scan state is left alone.
        Dim src As New Source
        Dim WordTable() As WordTableEntry = Nothing

        '
        Call src.gLoadBuffer(s, clsTermViewOption.CR)

        ' The loop runs until the scanner reports Nothing as its terminator; empty words are
        ' skipped.
        Do While Not IsNothing(src.Terminator)

            ' get a word
            w = src.gGetNextWord

            ' Hyphens and double quotes are removed from the word with cCutOut before it is
            ' stored.
            If Not w = "" Then
                ' edit original string
                w = cCutOut(w, "-")
                w = cCutOut(w, """")
                ReDim Preserve WordTable(i)
                ' A non-empty terminator is kept on the end of OriginalString.
                If Not src.Terminator = "" Then
                    WordTable(i).OriginalString = w & src.Terminator
                Else
                    WordTable(i).OriginalString = w
                End If
                'Converged check
                If cIsNoFlectionWord(w) Then
                    ' A word that takes no inflection has only its lowercase form. Otherwise a
                    ' form list from cIsSpecifiedWord is used, or, when that is Nothing, every
                    ' form from the controller.
                    ReDim WordTable(i).Flection(0)
                    WordTable(i).Flection(0) = w.ToLower
                Else
                    WordTable(i).Flection = cIsSpecifiedWord(w)
                    If IsNothing(WordTable(i).Flection) Then
                        WordTable(i).Flection = clsTobController.gGetAllFliction(w)
                    End If
                End If
                ' Flectionにもどす
                ' Porpotional's
                If src.Terminator = "'s" Then
                    ' For a possessive, the original string with "'s" is appended as one more
                    ' form.
                    ReDim Preserve WordTable(i).Flection(WordTable(i).Flection.Length)
                    WordTable(i).Flection(WordTable(i).Flection.Length - 1) = _
                    WordTable(i).OriginalString
                End If
                ' others
                WordTable(i).WordPos = src.StartPos
                WordTable(i).WordLen = src.Nchar
                WordTable(i).TermChr = src.Terminator
                i = i + 1

            End If
        Loop

        Return (WordTable)


    End Function

End Class
