' Event handlers of the main form that turn menu clicks, mouse actions on the rich text boxes,
' splitter drags, tab changes, search buttons and list scrolling into calls on the shared
' clsViewManager, clsProjectManager and clsTermListManager objects. A few form fields carry state
' between handlers. ShiftKeyPressed is set by the InputText key handlers and read once by its
' click. CurrentSplitterIndex, together with the MainSplitterDistance and SubSplitterDistance
' arrays, remembers one pair of splitter positions per layout. RestoringSplitter and
' SplitterMoving decide whether a SplitterMoved event snaps the bar back. Most menu and button
' handlers catch any error and show Err.Number and Err.Description in a message box; the mouse,
' splitter, clipboard and layout-menu handlers have no Try/Catch.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "フォームを飾るメニュー、コントロールのイベント処理"
#Region "メニュー展開項目"

    ''' <summary>
    ''' Stores green in MarkColor1.ForeColor and then hands that same property value to
    ''' gChangeListMarkColor, so the indicator and the list mark color passed on always come from
    ''' one value.
    ''' </summary>
    Private Sub 緑ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 緑ToolStripMenuItem.Click
        Try

            MarkColor1.ForeColor = Color.Green
            clsViewManager.gChangeListMarkColor(MarkColor1.ForeColor)

        Catch
            ' A Catch with no exception variable still fills the legacy Err object, which is read
            ' here; Str gives a leading space for non-negative numbers, so error 5 shows as " 5".
            MsgBox("「訳語検索表のマークカラーを緑にする」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the green item, with black as the list mark color.
    ''' </summary>
    Private Sub 黒ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 黒ToolStripMenuItem.Click
        Try

            MarkColor1.ForeColor = Color.Black
            clsViewManager.gChangeListMarkColor(MarkColor1.ForeColor)

        Catch
            MsgBox("「訳語検索表のマークカラーを黒にする」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub MarkColor2_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MarkColor2.ButtonClick
        Try

            ' Cycles the source mark color red -> green -> black -> red on each click; any color
            ' other than red or green goes to the Else branch and becomes red, so starting from
            ' blue the first click gives red and the next gives green.
            If MarkColor2.ForeColor = Color.Red Then
                MarkColor2.ForeColor = Color.Green
                clsViewManager.gChangeSourceMarkColor(Color.Green)
            ElseIf MarkColor2.ForeColor = Color.Green Then
                MarkColor2.ForeColor = Color.Black
                clsViewManager.gChangeSourceMarkColor(Color.Black)
            Else
                MarkColor2.ForeColor = Color.Red
                clsViewManager.gChangeSourceMarkColor(Color.Red)
            End If

        Catch
            MsgBox("「原文マークカラーの変更」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Sets red directly, bypassing the cycle; the next split-button click continues from whatever
    ''' color these menu items chose.
    ''' </summary>
    Private Sub 赤ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 赤ToolStripMenuItem1.Click
        Try

            MarkColor2.ForeColor = Color.Red
            clsViewManager.gChangeSourceMarkColor(MarkColor2.ForeColor)

        Catch
            MsgBox("「原文マークカラーを赤にする」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub 緑ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 緑ToolStripMenuItem1.Click
        Try

            MarkColor2.ForeColor = Color.Green
            clsViewManager.gChangeSourceMarkColor(MarkColor2.ForeColor)

        Catch
            MsgBox("「原文マークカラーを緑にする」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub 黒ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 黒ToolStripMenuItem1.Click
        Try

            MarkColor2.ForeColor = Color.Black
            clsViewManager.gChangeSourceMarkColor(MarkColor2.ForeColor)

        Catch
            MsgBox("「原文マークカラーを黒にする」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

#End Region

#Region "関連語句"

    '----------------------------------------------------------
    '　原文入力ボタンのクリック処理
    '----------------------------------------------------------
    Private Sub InputText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputText.Click
        Try

            ' Switches to the first tab before listing if another tab is selected; the tab change
            ' also runs TabControl1_Selected, which updates CurrentTabIndex and resets the
            ' message.
            If TabControl1.SelectedIndex <> 0 Then
                TabControl1.SelectTab(0)
            End If
            ' Passes the Shift state captured by the key handlers, then clears it, so a later
            ' click made without Shift is not treated as shifted.
            clsViewManager.gPerformListing(ShiftKeyPressed)
            ShiftKeyPressed = False

        Catch
            MsgBox("「原文入力」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    '----------------------------------------------------------
    '　シフトキーが押されているか
    '----------------------------------------------------------
    Private Sub InputText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles InputText.KeyDown
        ' Only ever sets the flag; any key release clears it again in InputText_KeyUp, and
        ' InputText_Click clears it after using it.
        If e.Shift Then ShiftKeyPressed = True
    End Sub

    Private Sub InputText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles InputText.KeyUp
        ShiftKeyPressed = False
    End Sub

#End Region

#Region "メニュー展開項目"

    Private Sub 発生順_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 発生順.Click
        Try

            ' The order code written into ListOrder is the value passed on: "O" here and "A" in
            ' the alphabetical handler, so the label always shows the last order sent.
            ListOrder.Text = "O"
            clsViewManager.gChangeListOrder(ListOrder.Text)

        Catch
            MsgBox("「表示順序発生順」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub アルファベット順_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles アルファベット順.Click
        Try

            ListOrder.Text = "A"
            clsViewManager.gChangeListOrder(ListOrder.Text)

        Catch
            MsgBox("「表示順序アルファベット順」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub ToolStripSplitButton1_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton1.ButtonClick
        ' The current splitter positions are saved into the slot of the layout being left before
        ' CurrentSplitterIndex changes, so coming back to that layout later can use them; doing
        ' this after the index change would overwrite the wrong slot.
        MainSplitterDistance(CurrentSplitterIndex) = MainSplitter.SplitterDistance
        SubSplitterDistance(CurrentSplitterIndex) = SubSplitter.SplitterDistance
        Try
            ' Cycles the layout index 0 -> 1 -> 2 -> 0; any value other than 0 or 1 resets to 0,
            ' so an index of 2 wraps back to the first layout.
            If CurrentSplitterIndex = 0 Then
                CurrentSplitterIndex = 1
                sSetSplitter()
            ElseIf CurrentSplitterIndex = 1 Then
                CurrentSplitterIndex = 2
                sSetSplitter()
            Else
                CurrentSplitterIndex = 0
                sSetSplitter()
            End If
        Catch
            MsgBox("「フレーム分割線の配置」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Selects layout 0 directly, saving the current positions first just as the split button does;
    ''' HV and VH do the same for indexes 1 and 2, and none of the three has a Try/Catch around
    ''' sSetSplitter.
    ''' </summary>
    Private Sub HH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HH.Click
        MainSplitterDistance(CurrentSplitterIndex) = MainSplitter.SplitterDistance
        SubSplitterDistance(CurrentSplitterIndex) = SubSplitter.SplitterDistance
        CurrentSplitterIndex = 0
        sSetSplitter()
    End Sub

    Private Sub HV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HV.Click
        MainSplitterDistance(CurrentSplitterIndex) = MainSplitter.SplitterDistance
        SubSplitterDistance(CurrentSplitterIndex) = SubSplitter.SplitterDistance
        CurrentSplitterIndex = 1
        sSetSplitter()
    End Sub

    Private Sub VH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VH.Click
        MainSplitterDistance(CurrentSplitterIndex) = MainSplitter.SplitterDistance
        SubSplitterDistance(CurrentSplitterIndex) = SubSplitter.SplitterDistance
        CurrentSplitterIndex = 2
        sSetSplitter()
    End Sub

#End Region

#Region "フォーム下の各テキストボックス、ラベル"
    '----------------------------------------------------------
    '　訳語検索表のリンク欄をクリックして、既定のブラウザを表示する。
    '----------------------------------------------------------
    Private Sub TermList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles TermList.LinkClicked
        Try
            ' Empty link text is ignored; any other text goes to gAccessInternetDirect unchanged.
            If e.LinkText <> "" Then clsViewManager.gAccessInternetDirect(e.LinkText)
        Catch
            MsgBox("TermList_LinkClicked で予期しないエラーが発生しました。。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' A right click only enables or disables the shared context menu items, depending on whether
    ''' TermList has a selection. Any other button resolves the character under the pointer and
    ''' calls gShowExampleAuxiriary with True.
    ''' </summary>
    Private Sub TermList_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TermList.MouseDown
        Dim IndexPoint As System.Drawing.Point
        Dim CharIndex As Integer
        '右クリックの処理
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If TermList.SelectedText.Length = 0 Then
                sEnableMenuItem(False)
            Else
                sEnableMenuItem(True)
            End If
            '左クリックの処理
        Else
            IndexPoint.X = e.X
            IndexPoint.Y = e.Y
            ' GetCharIndexFromPosition returns the index of the character nearest the point, so a
            ' click past the end of a line still maps to a character.
            CharIndex = TermList.GetCharIndexFromPosition(IndexPoint)
            clsViewManager.gShowExampleAuxiriary(CharIndex, True)
        End If
    End Sub

    Private Sub TermList_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TermList.MouseMove
        Dim IndexPoint As System.Drawing.Point
        Dim CharIndex As Integer

        ' Hover tracking runs only while clsProjectManager.PanelOpen is False; the Boolean from
        ' gShowExampleAuxiriary called with False picks the Hand or the Arrow cursor.
        If clsProjectManager.PanelOpen = False Then
            IndexPoint.X = e.X
            IndexPoint.Y = e.Y
            CharIndex = TermList.GetCharIndexFromPosition(IndexPoint)
            If clsViewManager.gShowExampleAuxiriary(CharIndex, False) = True Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Hand
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
            End If
            ' Focus is taken on every mouse move, so merely crossing the list with the pointer
            ' pulls keyboard focus to it while the panel is closed.
            TermList.Focus()
        End If
    End Sub
    '----------------------------------------------------------
    '　訳語検索表のリンク欄をクリックして、既定のブラウザを表示する。
    '----------------------------------------------------------
    Private Sub SourceText_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles SourceText.LinkClicked
        Try
            If e.LinkText <> "" Then clsViewManager.gAccessInternetDirect(e.LinkText)
        Catch
            MsgBox("SourceText_LinkClicked で予期しないエラーが発生しました。。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Right click mirrors TermList_MouseDown; unlike TermList, focus is returned to SourceText at
    ''' the end for either button.
    ''' </summary>
    Private Sub SourceText_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SourceText.MouseDown
        Dim IndexPoint As System.Drawing.Point
        Dim CharIndex As Integer

        If e.Button = Windows.Forms.MouseButtons.Right Then
            If SourceText.SelectedText.Length = 0 Then
                sEnableMenuItem(False)
            Else
                sEnableMenuItem(True)
            End If
        Else
            IndexPoint.X = e.X
            IndexPoint.Y = e.Y
            CharIndex = SourceText.GetCharIndexFromPosition(IndexPoint)
            ' gAdjustTermList runs before the empty-text check, so it is called even when
            ' SourceText is empty; only the sample lookup below is skipped in that case.
            clsViewManager.gAdjustTermList(CharIndex, True)
            If SourceText.Text.Length = 0 Then Exit Sub
            ' The text found at the clicked character is put into RetKey, which gShowSample then
            ' uses with the "Normal" mode, the same call GetExample1 makes.
            RetKey.Text = clsViewManager.gGetTextFromSource(CharIndex)
            clsViewManager.gShowSample("Normal", RetKey, GetExample)
        End If
        SourceText.Focus()
    End Sub

    Private Sub SourceText_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SourceText.MouseMove
        Dim IndexPoint As System.Drawing.Point
        Dim CharIndex As Integer
        If clsProjectManager.PanelOpen = False Then
            IndexPoint.X = e.X
            IndexPoint.Y = e.Y
            CharIndex = SourceText.GetCharIndexFromPosition(IndexPoint)
            ' Same hover logic as TermList_MouseMove, but the cursor choice comes from
            ' gAdjustTermList called with False.
            If clsViewManager.gAdjustTermList(CharIndex, False) = True Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Hand
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
            End If
            SourceText.Focus()
        End If
    End Sub
    '----------------------------------------------------------
    '　訳語検索表のリンク欄をクリックして、既定のブラウザを表示する。
    '----------------------------------------------------------
    Private Sub SampleList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles SampleList.LinkClicked
        Try
            If e.LinkText <> "" Then clsViewManager.gAccessInternetDirect(e.LinkText)
        Catch
            MsgBox("SampleList_LinkClicked で予期しないエラーが発生しました。。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub SampleList_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SampleList.MouseDown
        Dim IndexPoint As System.Drawing.Point
        Dim CharIndex As Integer

        '右クリックの処理
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If SampleList.SelectedText.Length = 0 Then
                sEnableMenuItem(False)
            Else
                sEnableMenuItem(True)
            End If
            '左クリックの処理
        Else
            IndexPoint.X = e.X
            IndexPoint.Y = e.Y
            CharIndex = SampleList.GetCharIndexFromPosition(IndexPoint)
            clsViewManager.gLinkAuxiriary(CharIndex, True)
        End If
    End Sub

#End Region

#Region "まとめて各テキストボックス用　右クリックメニュー処理"
    '※右クリックメニューは一つだけ存在し、すべてのテキストボックスで共有している
    ''右クリックメニュー処理
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        ' One context menu is shared by all the text boxes, and SourceControl names the control
        ' that opened it. CType to RichTextBox throws if that control is some other type, and the
        ' Nothing check covers the case where no source control is recorded.
        Dim RchTextBox As RichTextBox
        Dim menu As String
        RchTextBox = CType(SharedContextMenu.SourceControl, RichTextBox)
        If RchTextBox IsNot Nothing Then
            ' The item's Text must match the literal exactly; if the menu caption differs, the
            ' click does nothing. Cut runs only when something is selected.
            menu = CType(sender, ToolStripMenuItem).Text
            If menu = "切り取り" Then
                If RchTextBox.SelectionLength > 0 Then RchTextBox.Cut()
            End If
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        ' Same shape as the Cut handler; Copy also requires a non-empty selection.
        Dim RchTextBox As RichTextBox
        Dim menu As String
        RchTextBox = CType(SharedContextMenu.SourceControl, RichTextBox)
        If RchTextBox IsNot Nothing Then
            menu = CType(sender, ToolStripMenuItem).Text
            If menu = "コピー" Then
                If RchTextBox.SelectionLength > 0 Then RchTextBox.Copy()
            End If
        End If
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        ' Unlike Cut and Copy, Paste has no selection check; it inserts at the caret or replaces
        ' any selected text.
        Dim RchTextBox As RichTextBox
        Dim menu As String
        RchTextBox = CType(SharedContextMenu.SourceControl, RichTextBox)
        If RchTextBox IsNot Nothing Then
            menu = CType(sender, ToolStripMenuItem).Text
            If menu = "貼り付け" Then
                RchTextBox.Paste()
            End If
        End If
    End Sub

#End Region

#Region "フレーム分割（スプリッター）"
    ''' <summary>
    ''' Skips while a restore is in progress or once SplitterMoving has been set by a drag.
    ''' Otherwise the bar is put back to the distance saved for the current layout, so a move not
    ''' started by the user does not change the stored position.
    ''' </summary>
    Private Sub MainSplitter_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
        If RestoringSplitter Or SplitterMoving Then
            Exit Sub
        End If
        ' Setting SplitterDistance raises SplitterMoved again, so RestoringSplitter is set first; the
        ' nested call then exits at the check above instead of recursing.
        RestoringSplitter = True
        MainSplitter.SplitterDistance = MainSplitterDistance(CurrentSplitterIndex)
        RestoringSplitter = False
        Exit Sub
    End Sub

    Private Sub SubSplitter_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SubSplitter.SplitterMoved
        ' Same snap-back logic as MainSplitter, reading SubSplitterDistance for the current layout
        ' and guarding the nested event with RestoringSplitter.
        If RestoringSplitter Or SplitterMoving Then
            Exit Sub
        End If
        RestoringSplitter = True
        SubSplitter.SplitterDistance = SubSplitterDistance(CurrentSplitterIndex)
        RestoringSplitter = False
        Exit Sub
    End Sub

    Private Sub MainSplitter_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterCancelEventArgs) Handles MainSplitter.SplitterMoving
        ' Raised while the user drags a bar; the flag makes both SplitterMoved handlers return
        ' early instead of snapping the bar back.
        SplitterMoving = True
    End Sub

    Private Sub SubSplitter_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterCancelEventArgs) Handles SubSplitter.SplitterMoving
        SplitterMoving = True
    End Sub

#End Region

#Region "タブ選択"
    Private Sub TabControl1_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
        ' Records the selected tab in CurrentTabIndex and clears the status message; this also
        ' runs when InputText_Click switches to the first tab.
        CurrentTabIndex = TabControl1.SelectedIndex
        clsViewManager.gResetMessage()
    End Sub

#End Region

#Region "単語を先頭に含む用例、語句を先頭以外に含む用例"
    '----------------------------------------------------------
    '　単語を先頭に含む用例
    '----------------------------------------------------------
    Private Sub GetExample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetExample.Click
        ' GetExample acts here only while its caption is "中止"; it then calls gShowSample with an
        ' empty mode string, and clicks under any other caption do nothing in this handler.
        If GetExample.Text = "中止" Then
            clsViewManager.gShowSample("", RetKey, GetExample)
        End If
    End Sub
    Private Sub GetExample1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetExample1.Click
        Try

            ' "Normal" and "Extended" are the two mode strings passed to gShowSample; both pass
            ' RetKey and the GetExample button along.
            clsViewManager.gShowSample("Normal", RetKey, GetExample)

        Catch
            MsgBox("「単語を先頭に含む用例」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub GetExample2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetExample2.Click
        Try

            clsViewManager.gShowSample("Extended", RetKey, GetExample)

        Catch
            MsgBox("「単語を先頭以外にもに含む用例」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

#End Region

#Region "プロジェクト登録簿"
    Private Sub プロジェクト登録簿を開くToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles プロジェクト登録簿を開くToolStripMenuItem.Click
        Try
            ' Opening and closing the project register go through clsProjectManager; its PanelOpen
            ' flag is what the mouse-move handlers check before tracking the pointer.
            clsProjectManager.gShowPanel()
        Catch
            MsgBox("「プロジェクト登録簿を開く」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub プロジェクト登録簿を閉じるCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles プロジェクト登録簿を閉じるCToolStripMenuItem.Click
        Try
            clsProjectManager.gHidePanel()
        Catch
            MsgBox("「プロジェクト登録簿を閉じる」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub 訳語保管倉庫を開くOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 訳語保管倉庫を開くOToolStripMenuItem.Click
        Try
            ' Both the open and the close warehouse items call gDisplayWarehouse with no
            ' arguments; the only difference between them is the text of the error message.
            clsViewManager.gDisplayWarehouse()
        Catch
            MsgBox("「訳語保管倉庫を開く」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub 訳語保管倉庫を閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 訳語保管倉庫を閉じるToolStripMenuItem.Click
        Try
            clsViewManager.gDisplayWarehouse()
        Catch
            MsgBox("「訳語保管倉庫を閉じる」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

#End Region

#Region "訳語一覧表の検索"
    Private Sub RetrvButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrvButton.Click
        Dim Msg As String
        Dim RetrieveCount As Integer
        Msg = ""
        Try
            ' Exit Sub inside Try still runs the Finally block, so even with an empty key
            ' InputCaption gets cleared and focused.
            If KeyEntry.Text = "" Then
                MsgBox("検索キーが入力されていません。")
                Exit Sub
            End If
            ProgressBar.Visible = True
            StatusLabel.Text = ""
            ' Mode 0 is passed first; the remaining arguments are the selected TOB index, the key,
            ' the TlistSelectedTob check state, the item and method texts, both buttons and the
            ' progress bar.
            RetrieveCount = clsTermListManager.gRetrieve(0, TOBlist.SelectedIndex, KeyEntry.Text, _
                                                        TlistSelectedTob.Checked, RetrieveItem.Text, RetrieveMethod.Text, _
                                                        RetrvButton, SelectButton, ProgressBar)

            ' The count is reported through gPutMessage; SelectButton_Click instead writes its
            ' count straight to StatusLabel.
            Msg = "検索数：　" & RetrieveCount
            clsViewManager.gPutMessage(Msg)

        Catch
            Msg = "「検索の開始」で予期しないエラーが発生しました。" & vbCr & _
                  "エラー番号：" & Str(Err.Number) & "   " & Err.Description
            MsgBox(Msg)
        Finally
            ProgressBar.Visible = False
            InputCaption.ImeMode = ImeMode.Off
            InputCaption.Focus()
            ' Clearing InputCaption raises its TextChanged event, so gListAllEntry is called again
            ' with an empty string after every search, whether it succeeded or failed.
            InputCaption.Text = ""
        End Try

    End Sub

    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        Dim RetrieveCount As Integer
        Try
            If KeyEntry.Text = "" Then
                MsgBox("検索キーが入力されていません。")
                Exit Sub
            End If
            ProgressBar.Visible = True
            ' Same as RetrvButton_Click but with mode 1; StatusLabel is not cleared beforehand and
            ' is only overwritten when gRetrieve returns.
            RetrieveCount = clsTermListManager.gRetrieve(1, TOBlist.SelectedIndex, KeyEntry.Text, _
                                                        TlistSelectedTob.Checked, RetrieveItem.Text, RetrieveMethod.Text, _
                                                        RetrvButton, SelectButton, ProgressBar)

            StatusLabel.Text = "検索数：　" & RetrieveCount

        Catch
            MsgBox("「検索の開始」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Finally
            ProgressBar.Visible = False
            InputCaption.ImeMode = ImeMode.Off
            InputCaption.Focus()
            InputCaption.Text = ""
        End Try
    End Sub

#End Region

#Region "リスト対象TOBの個別選択"
    Private Sub TOBlist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TOBlist.SelectedIndexChanged
        Try
            ' A new TOB selection rebuilds the list through gChangeList and hides SelectButton
            ' before focus returns to InputCaption.
            clsTermListManager.gChangeList(TOBlist.SelectedIndex)
            SelectButton.Visible = False
            InputCaption.Focus()
        Catch
            MsgBox("「リスト対象TOBの変更」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

#End Region

#Region "訳語一覧表内のジャンプ"
    '----------------------------------------------------------
    '　キーエントリー欄にマウスが乗ったとき、キーエントリー欄をフォーカスする
    '----------------------------------------------------------
    Private Sub InputCaption_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputCaption.MouseHover
        ' Focus follows the mouse here, so typing after hovering goes into InputCaption.
        InputCaption.Focus()
    End Sub
    '----------------------------------------------------------
    '　キーエントリーに文字を入れたとき、その文字から該当の用語を抽出・表示する
    '----------------------------------------------------------
    Private Sub InputCaption_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputCaption.TextChanged
        ' Returns early while clsTermListManager is Nothing. Every text change, including the
        ' clearing done in the search handlers' Finally blocks, re-lists entries for the whole
        ' current text.
        Try
            ' JIS-SJIS変換が発生した際にも、このイベントは発生する
            If clsTermListManager Is Nothing Then Exit Sub
            clsTermListManager.gListAllEntry(InputCaption.Text)
            InputCaption.Focus()

        Catch
            MsgBox("「訳語一覧表のキー入力」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    '----------------------------------------------------------
    '　一覧表のスクロールバーにマウスが乗ったとき、スクロールバーをフォーカスする
    '----------------------------------------------------------
    Private Sub TermScroll_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TermScroll.MouseHover
        ' Focus follows the mouse so that wheel events reach TermScroll.
        TermScroll.Focus()
    End Sub

    Private Sub TermScroll_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TermScroll.MouseWheel
        ' Wheel movement over the scroll bar is handed to the list window's wheel handler, so both
        ' behave the same way.
        Call TermListWindow_MouseWheel(sender, e)
    End Sub

    Private Sub TermScroll_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles TermScroll.Scroll
        Try
            ' The scroll type and the new and old values go to gScrollList unchanged, and focus
            ' then moves to TermListWindow.
            clsTermListManager.gScrollList(e.Type, e.NewValue, e.OldValue)
            TermListWindow.Focus()
        Catch
            MsgBox("「TOBリストのスクロール処理」で予期しないエラーが発生しました。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

#End Region

#End Region

End Class
