' Runs the main form's startup and shutdown and handles the toolbar buttons that change how the
' term list looks. The constructor calls MyStartup, which first checks that the settings file
' loads and then creates the manager objects. It restores the window, tab, list options, mark
' colours and splitter layout from My.Settings, and loads the project, term and abbreviation
' collections while a splash screen is shown for at least eight seconds. FormClosing does the
' reverse: it copies the current UI state back into My.Settings and writes the file only when
' clsViewManager.gCloseApp lets the close go ahead. Each list option is kept as the text of its
' toolbar button, which is both what gets persisted and what is passed to clsViewManager.
Imports xTerminology.TermBase
Imports xTerminology.LanguageDefine
Imports xTerminology.xtCommonSubroutine
Imports xTerminology.JobDefine

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------
    '表示設定関連定数
    '-----------------------------------------------------
    Protected MainSplitterDistance(2) As Integer     '主スプリッタ(0-上下、1-水平、3-垂直)距離記憶
    ''' <summary>
    ''' Both arrays have three elements, indices 0 to 2, indexed by CurrentSplitterIndex, so each of
    ''' the three layouts keeps its own remembered distance.
    ''' </summary>
    Protected SubSplitterDistance(2) As Integer     '副スプリッタ(0-上下、1-水平、3-垂直)距離記憶

#Region "初期起動処理"

    ''' <summary>
    ''' InitializeComponent must come first because MyStartup sets properties on the
    ''' designer-created controls.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        'アプリ起動処理
        MyStartup()
    End Sub

    ''' <summary>
    ''' Any exception during startup shows its error number and description, and then End stops the
    ''' whole process, so the form never opens half-initialised.
    ''' </summary>
    Private Sub MyStartup()
        Try
            '設定ファイルの読込
            Call sCheckConfig()

            '各種マネージクラスをインスタンス
            clsViewManager = New ViewManager(Me)
            clsTobController = New TobController()
            clsTermListManager = New TermListManager(Me)
            clsAbbrevManager = New AbbrevManager(Me)

            Me.Text = "翻訳の小道具 xTerminology [訳語ビューワ TermView]"

            '前回のメイン画面サイズ、位置、タブ選択を復元
            clsViewManager.gRestoreMySettings()
            Me.ClientSize = My.Settings.LastClientSize
            ' StartPosition is set to Manual so that the restored Location is used when the form
            ' is shown, instead of a system-chosen position.
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = My.Settings.LastLocation
            CurrentTabIndex = My.Settings.LastTabIndex
            ' If the saved tab index is out of range, SelectTab throws, and the Catch below ends
            ' the application.
            TabControl1.SelectTab(CurrentTabIndex)
            '訳語表示順序復元
            ListOrder.Text = My.Settings.M0_ListOrder
            ' Each option is restored in the same two steps the click handlers use: the saved
            ' value goes into the button text, and that text is then handed to the view manager.
            clsViewManager.gChangeListOrder(ListOrder.Text)
            '訳語表示項目復元
            ListItem.Text = My.Settings.M0_ItemsIncluded
            clsViewManager.gChangeListType(ListItem.Text)
            '訳語表示項目サイズ復元
            CharSize.Text = My.Settings.M0_CharSize
            clsViewManager.gChangeFontSize(CharSize.Text)
            'メニューカラー1復元
            MarkColor1.ForeColor = My.Settings.M0_MarkColor1
            clsViewManager.gChangeListMarkColor(MarkColor1.ForeColor)
            'メニューカラー2復元
            MarkColor2.ForeColor = My.Settings.M0_MarkColor2
            clsViewManager.gChangeSourceMarkColor(MarkColor2.ForeColor)
            'スプリット位置復元
            MainSplitterDistance(0) = My.Settings.mSpltDistance1
            MainSplitterDistance(1) = My.Settings.mSpltDistance2
            MainSplitterDistance(2) = My.Settings.mSpltDistance3
            SubSplitterDistance(0) = My.Settings.sSpltDistance1
            SubSplitterDistance(1) = My.Settings.sSpltDistance2
            SubSplitterDistance(2) = My.Settings.sSpltDistance3
            ' All three layouts' distances are loaded, but sSetSplitter applies only the pair for
            ' the saved layout index; the other two are kept for when the layout changes.
            CurrentSplitterIndex = My.Settings.LastSplitterIndex
            Call sSetSplitter()
            'インターネットタグのネーム復元
            Call sSetInternetTag()
            '前進後退ボタンの初期設定
            Call sEnableMoveButton(0) '両方ディセイブル

            'リッチテキストボックスのUI言語設定
            TermList.LanguageOption = RichTextBoxLanguageOptions.UIFonts
            SourceText.LanguageOption = RichTextBoxLanguageOptions.UIFonts
            SampleList.LanguageOption = RichTextBoxLanguageOptions.UIFonts
            TermListWindow.LanguageOption = RichTextBoxLanguageOptions.UIFonts
            AbbListWindow.LanguageOption = RichTextBoxLanguageOptions.UIFonts

            'スプラッシュの表示（８秒間）
            Dim TimerStart As Date = Now
            ' The deadline is fixed before the slow loading below starts, so the loading time
            ' counts toward the eight seconds rather than being added to it.
            Dim TimerEnd As Date = DateAdd(DateInterval.Second, 8, TimerStart)
            frmSplashView.Show()

            'プロジェクト開始
            clsViewManager.gRestoreProject()
            clsProjectManager.gInitiatePanel()
            Call clsTermListManager.gInitializeTOB() '訳語集初期設定
            Call clsAbbrevManager.gInitializeTOB() '略語集初期設定

            '倉庫開設、作成（中央に表示されるようにする）
            Call clsViewManager.gOpenWarehouse(-1, 0, 0, 570, 500)
            Call clsViewManager.gOpenWarehouse(-1, 0, 0, 400, 380)

            'ファイナライズ
            Dim sec As TimeSpan
            sec = TimerEnd - Now
            ' Only the Seconds component is used. For example, if loading took 3.4 s, sec is 4.6 s
            ' and cWait receives 4. If loading took eight seconds or more, sec is zero or negative
            ' and there is no wait.
            If sec.Seconds > 0 Then
                Call cWait(sec.Seconds)
            End If

            ' The splash is closed only on the success path; an exception earlier leaves it to be
            ' torn down by End.
            frmSplashView.Close()

            '最後にユーザー誘導
            Call sInitialGuidance()

        Catch
            MsgBox("プログラムの起動中にエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
            End
        End Try

    End Sub

    ''' <summary>
    ''' Replaces TermList's whole text with the two guidance lines joined by CRLF.
    ''' </summary>
    Private Sub sInitialGuidance()
        Dim sg1 As String = "＊　クリップボードに英文をコピーして右下の「原文入力」ボタンをクリックしてください。"
        Dim sg2 As String = "＊　検索に使用される辞書・訳語集を知りたいときは、メインメニューで[プロジェクト]-[プロジェクト登録簿を開く]を選択してください。"

        TermList.Text = sg1 & vbCrLf & sg2
    End Sub

    ''' <summary>
    ''' Reading any setting forces the user settings file to load. The value read is discarded,
    ''' because only the exception matters. On failure, the user is shown the TermView folder under
    ''' LocalApplicationData to delete, and the process ends. This must run before any other
    ''' My.Settings access in MyStartup.
    ''' </summary>
    Private Sub sCheckConfig()
        Try
            Dim CR = My.Settings.CR
        Catch ex As Exception
            Dim SettingFolder As String = _
                Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & _
                "\TermView"
            MsgBox("設定ファイルが壊れているため" & vbCr & _
                   "次のフォルダー（""TermvView""）を削除してもう一度アプリを再起動して下さい。" & vbCr & _
                   vbCr & SettingFolder)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 makes both splitters horizontal, 1 makes the main one horizontal and the sub one
    ''' vertical, and 2 makes the main one vertical and the sub one horizontal. Any other value
    ''' leaves the orientations as they are.
    ''' </summary>
    Private Sub sSetSplitter()
        Select Case CurrentSplitterIndex
            Case 0 '上下
                MainSplitter.Orientation = Orientation.Horizontal
                SubSplitter.Orientation = Orientation.Horizontal
            Case 1 '水平
                MainSplitter.Orientation = Orientation.Horizontal
                SubSplitter.Orientation = Orientation.Vertical
            Case 2 '垂直
                MainSplitter.Orientation = Orientation.Vertical
                SubSplitter.Orientation = Orientation.Horizontal
        End Select
        ' Distances are applied after the orientation because SplitterDistance is measured along
        ' the current orientation. An index outside 0 to 2 throws here.
        MainSplitter.SplitterDistance = MainSplitterDistance(CurrentSplitterIndex)
        SubSplitter.SplitterDistance = SubSplitterDistance(CurrentSplitterIndex)

    End Sub

    ''' <summary>
    ''' Copies the names of WebPage entries 0 to 6 onto three parallel sets of controls (InternetN,
    ''' tab3InternetN, cMenuN), so clsViewManager.WebPage must hold at least seven entries.
    ''' </summary>
    Private Sub sSetInternetTag()
        Internet1.Text = clsViewManager.WebPage(0).Name
        tab3Internet1.Text = clsViewManager.WebPage(0).Name
        cMenu1.Text = clsViewManager.WebPage(0).Name
        Internet2.Text = clsViewManager.WebPage(1).Name
        tab3Internet2.Text = clsViewManager.WebPage(1).Name
        cMenu2.Text = clsViewManager.WebPage(1).Name
        Internet3.Text = clsViewManager.WebPage(2).Name
        tab3Internet3.Text = clsViewManager.WebPage(2).Name
        cMenu3.Text = clsViewManager.WebPage(2).Name
        Internet4.Text = clsViewManager.WebPage(3).Name
        tab3Internet4.Text = clsViewManager.WebPage(3).Name
        cMenu4.Text = clsViewManager.WebPage(3).Name
        Internet5.Text = clsViewManager.WebPage(4).Name
        tab3Internet5.Text = clsViewManager.WebPage(4).Name
        cMenu5.Text = clsViewManager.WebPage(4).Name
        Internet6.Text = clsViewManager.WebPage(5).Name
        tab3Internet6.Text = clsViewManager.WebPage(5).Name
        cMenu6.Text = clsViewManager.WebPage(5).Name
        Internet7.Text = clsViewManager.WebPage(6).Name
        tab3Internet7.Text = clsViewManager.WebPage(6).Name
        cMenu7.Text = clsViewManager.WebPage(6).Name
    End Sub

#End Region

    ''' <summary>
    ''' Enables or disables copy, cut and all seven internet context-menu entries together, so they
    ''' always share one state.
    ''' </summary>
    Private Sub sEnableMenuItem(ByVal sw As Boolean)
        CopyToolStripMenuItem.Enabled = sw
        CutToolStripMenuItem.Enabled = sw

        'インターネットメニュー
        cMenu1.Enabled = sw
        cMenu2.Enabled = sw
        cMenu3.Enabled = sw
        cMenu4.Enabled = sw
        cMenu5.Enabled = sw
        cMenu6.Enabled = sw
        cMenu7.Enabled = sw
    End Sub

    ''' <summary>
    ''' Values other than 0 to 3 match no Case and leave both buttons unchanged.
    ''' </summary>
    Private Sub sEnableMoveButton(ByVal val As Integer)
        '
        ' val = 0:両方ディセイブル、1:戻るのみイネーイブル、2:進むのみイネーイブル、3:両方イネーイブル
        '
        Select Case val
            Case 0: '　両方ディセイブル
                ForwardButton.Enabled = False
                BackButton.Enabled = False
            Case 1: '　戻るのみイネーイブル
                ForwardButton.Enabled = False
                BackButton.Enabled = True
            Case 2: '　進むのみイネーイブル
                ForwardButton.Enabled = True
                BackButton.Enabled = False
            Case 3: '両方イネーイブル
                ForwardButton.Enabled = True
                BackButton.Enabled = True
        End Select
    End Sub

#Region "メインメニューイベント"

    Private Sub 終了XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了XToolStripMenuItem.Click
        Try
            ' Closing the window asks gCloseApp's questions and saves the settings in FormClosing.
            Me.Close()
        Catch ex As Exception
            ' An error here is only reported. The form stays open and nothing is saved.
            MsgBox("「TermViewの終了」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' A minimized window is first returned to its previous state, so ClientSize and
            ' Location are saved as normal-window values rather than minimized ones.
            If WindowState = FormWindowState.Minimized Then
                WindowState = preWindowState
            End If

            '現在の画面状態を記憶
            clsViewManager.gSaveMySettings()
            My.Settings.LastTabIndex = TabControl1.SelectedIndex
            ' Only the current layout's live distances are read back; the other two layouts keep
            ' the values loaded at startup.
            MainSplitterDistance(CurrentSplitterIndex) = MainSplitter.SplitterDistance
            SubSplitterDistance(CurrentSplitterIndex) = SubSplitter.SplitterDistance

            My.Settings.LastClientSize = Me.ClientSize
            My.Settings.LastLocation = Me.Location
            My.Settings.mSpltDistance1 = MainSplitterDistance(0)
            My.Settings.sSpltDistance1 = SubSplitterDistance(0)
            My.Settings.mSpltDistance2 = MainSplitterDistance(1)
            My.Settings.sSpltDistance2 = SubSplitterDistance(1)
            My.Settings.mSpltDistance3 = MainSplitterDistance(2)
            My.Settings.sSpltDistance3 = SubSplitterDistance(2)
            My.Settings.LastSplitterIndex = CurrentSplitterIndex
            '訳語表示順序保留
            My.Settings.M0_ListOrder = ListOrder.Text
            '訳語表示項目保留
            My.Settings.M0_ItemsIncluded = ListItem.Text
            '訳語表示項目サイズ保留
            My.Settings.M0_CharSize = CharSize.Text
            'メニューカラー1保留
            My.Settings.M0_MarkColor1 = MarkColor1.ForeColor
            'メニューカラー2保留
            My.Settings.M0_MarkColor2 = MarkColor2.ForeColor

            ' When gCloseApp returns True, the close is cancelled and the file is not written.
            ' My.Settings has already been updated in memory, so those values are written by a
            ' later successful close.
            If clsViewManager.gCloseApp() Then
                e.Cancel = True
                Exit Sub
            Else
                '設定ファイルを書き込み
                My.Settings.Save()
            End If

        Catch
            ' An exception skips My.Settings.Save without setting Cancel, so the form closes with
            ' the file left unwritten.
            MsgBox("「プログラムの終了」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

#End Region

#Region "訳語検索表メニューイベント"

    ''' <summary>
    ''' Toggles between "O" and "A"; any other text becomes "O". The new text is then passed to the
    ''' view manager and later saved as M0_ListOrder.
    ''' </summary>
    Private Sub ListOrder_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListOrder.ButtonClick
        Try
            If ListOrder.Text = "O" Then
                ListOrder.Text = "A"
            Else
                ListOrder.Text = "O"
            End If
            clsViewManager.gChangeListOrder(ListOrder.Text)
        Catch
            MsgBox("「訳語検索表表示順序の変更」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles between "F" and "L"; any other text becomes "F".
    ''' </summary>
    Private Sub ListItem_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListItem.ButtonClick
        Try
            If ListItem.Text = "F" Then
                ListItem.Text = "L"
                clsViewManager.gChangeListType(ListItem.Text)
            Else
                ListItem.Text = "F"
                clsViewManager.gChangeListType(ListItem.Text)
            End If
        Catch
            MsgBox("「訳語検索表表示項目の変更」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Sets "F" directly, whatever the current state, keeping the button text and the view manager
    ''' in step.
    ''' </summary>
    Private Sub すべての項目FToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles すべての項目FToolStripMenuItem.Click
        Try
            ListItem.Text = "F"
            clsViewManager.gChangeListType(ListItem.Text)
        Catch
            MsgBox("「すべての項目を表示」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Sets "L" directly, the same way the "F" menu item does.
    ''' </summary>
    Private Sub 限定項目LToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 限定項目LToolStripMenuItem.Click
        Try
            ListItem.Text = "L"
            clsViewManager.gChangeListType(ListItem.Text)
        Catch
            MsgBox("「限定項目を表示」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Cycles 大 to 中 to 小 and back to 大; any unrecognised text restarts at 大.
    ''' </summary>
    Private Sub CharSize_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CharSize.ButtonClick
        Try
            If CharSize.Text = "大" Then
                CharSize.Text = "中"
                clsViewManager.gChangeFontSize("中")
            ElseIf CharSize.Text = "中" Then
                CharSize.Text = "小"
                clsViewManager.gChangeFontSize("小")
            Else
                CharSize.Text = "大"
                clsViewManager.gChangeFontSize("大")
            End If
        Catch
            MsgBox("「訳語検索表文字サイズの変更」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Sets 大 directly, so the next button click moves to 中.
    ''' </summary>
    Private Sub LToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LToolStripMenuItem.Click
        Try
            CharSize.Text = "大"
            clsViewManager.gChangeFontSize("大")
        Catch
            MsgBox("「フォントサイズ大」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub 中MToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中MToolStripMenuItem.Click
        Try
            CharSize.Text = "中"
            clsViewManager.gChangeFontSize("中")
        Catch
            MsgBox("「フォントサイズ中」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub 小ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 小ToolStripMenuItem.Click
        Try
            CharSize.Text = "小"
            clsViewManager.gChangeFontSize("小")
        Catch
            MsgBox("「フォントサイズ小」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Cycles Red to Green to Black and back to Red; any other colour, such as one restored from
    ''' settings, becomes Red.
    ''' </summary>
    Private Sub MarkColor1_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkColor1.ButtonClick
        Try
            ' The caret is saved before the recolouring and restored afterwards, then focus goes
            ' back to TermList, so the list keeps its position after the change.
            Dim CaretPosition As Integer = TermList.SelectionStart
            If MarkColor1.ForeColor = System.Drawing.Color.Red Then
                MarkColor1.ForeColor = System.Drawing.Color.Green
                clsViewManager.gChangeListMarkColor(System.Drawing.Color.Green)
            ElseIf MarkColor1.ForeColor = System.Drawing.Color.Green Then
                MarkColor1.ForeColor = System.Drawing.Color.Black
                clsViewManager.gChangeListMarkColor(System.Drawing.Color.Black)
            Else
                MarkColor1.ForeColor = System.Drawing.Color.Red
                clsViewManager.gChangeListMarkColor(System.Drawing.Color.Red)
            End If
            TermList.SelectionStart = CaretPosition
            TermList.Focus()
        Catch
            MsgBox("「訳語検索表マークカラーの変更」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Red directly without the caret save and restore that the button handler does; the next
    ''' button click then moves to Green.
    ''' </summary>
    Private Sub 赤ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 赤ToolStripMenuItem.Click
        Try
            MarkColor1.ForeColor = System.Drawing.Color.Red
            clsViewManager.gChangeListMarkColor(MarkColor1.ForeColor)
        Catch
            MsgBox("「訳語検索表のマークカラーを赤にする」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

#End Region

End Class
