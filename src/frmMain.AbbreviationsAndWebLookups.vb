' Handles events on the main form for the term list, the abbreviation list, the sample list, the
' menus and the internet lookups, and passes each action to the manager classes clsViewManager,
' clsTermListManager and clsAbbrevManager. Most handlers wrap their call in Try/Catch and show
' Err.Number and Err.Description in a message box, so the error does not leave the event handler.
' Mouse wheel turns on the term list move the list and TermScroll together, one step per event.
' The letter buttons send one capital letter, or an empty string, together with the AbbSelectedTob
' check state. Lookups get their text from RetKey or from the selection in the control that opened
' SharedContextMenu, and afterwards write the searched text back into RetKey and RetKey2.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '訳語一覧表のリンククリック処理
    Private Sub TermListWindow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles TermListWindow.LinkClicked
        ' Any error raised while opening the link becomes a message box, and the handler then
        ' returns normally, so the click has no further effect.
        Try
            ' An empty link text is skipped, so gAccessInternetDirect is only called with some
            ' target text.
            If e.LinkText <> "" Then
                clsViewManager.gAccessInternetDirect(e.LinkText)
            End If
        Catch
            MsgBox("TermList_LinkClicked で予期しないエラーが発生しました。。" & vbCr _
                & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    '訳語一覧表で右クリックが検出された場合の処理（反転選択中の文字列があればメニュー項目を使用可に）
    Private Sub TermListWindow_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TermListWindow.MouseDown
        ' Only the right button changes the menu state; a left or middle press leaves the items as
        ' they were.
        If e.Button = MouseButtons.Right Then
            ' The enabled state follows the selection at the moment of the press: no selected text
            ' disables the items and any selection enables them.
            If TermListWindow.SelectedText.Length = 0 Then
                sEnableMenuItem(False)
            Else
                sEnableMenuItem(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resting the pointer over the list gives focus to TermScroll; the wheel handler below gives
    ''' focus back to the list after each step.
    ''' </summary>
    Private Sub TermListWindow_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TermListWindow.MouseHover
        TermScroll.Focus()
    End Sub

    '訳語一覧表でマウスホイール回転が検出された場合の処理
    Private Sub TermListWindow_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TermListWindow.MouseWheel
        Try
            ' The position before the wheel step is kept so that gScrollList receives both the new
            ' value and the old one.
            Dim OldValue As Integer
            OldValue = TermScroll.Value
            ' A positive Delta scrolls up by one row, and zero or a negative Delta scrolls down;
            ' the size of Delta does not matter, since each event moves exactly one step.
            If e.Delta > 0 Then
                ' At Minimum, further upward turns are ignored. For example, Value 5 gives
                ' gScrollList(0, 4, 5) and then Value 4.
                If (OldValue - 1) >= TermScroll.Minimum Then
                    ' The list is told about the step before the bar's Value is changed, so
                    ' gScrollList sees the new position as an argument while TermScroll still
                    ' holds the old one.
                    clsTermListManager.gScrollList(ScrollEventType.SmallDecrement, OldValue - 1, OldValue)
                    TermScroll.Value -= 1
                End If
            Else
                ' At Maximum, further downward turns are ignored; with Maximum 20 and Value 19 the
                ' call is gScrollList(SmallIncrement, 20, 19) and Value becomes 20.
                If (OldValue + 1) <= TermScroll.Maximum Then
                    clsTermListManager.gScrollList(ScrollEventType.SmallIncrement, OldValue + 1, OldValue)
                    TermScroll.Value += 1
                End If
            End If
            ' Focus returns to the list after every wheel event, including the ones ignored at
            ' either end of the range.
            TermListWindow.Focus()
        Catch
            MsgBox("「訳語一覧表のMouseWheel処理」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    '略語一覧表の対象リストが選択された場合の処理
    Private Sub AbbTobList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbbTobList.SelectedIndexChanged
        Try
            ' SelectedIndex is passed unchanged, including -1 when the ListBox has nothing
            ' selected.
            clsAbbrevManager.gChangeList(AbbTobList.SelectedIndex)
        Catch
            MsgBox("「略語一覧表対象リストの変更」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    '略語一覧表先頭の文字選択の各ボタンが押された場合の処理
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Every letter button calls gList with its own letter and with AbbSelectedTob.Checked,
            ' which gList receives as its second argument; Button1 through Button6 send A to F in
            ' order.
            clsAbbrevManager.gList("A", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            clsAbbrevManager.gList("B", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            clsAbbrevManager.gList("C", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            clsAbbrevManager.gList("D", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            clsAbbrevManager.gList("E", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            clsAbbrevManager.gList("F", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Button numbers do not follow the alphabet: Button12 down to Button7 send G to L, which runs
    ''' in the opposite order to the button numbers.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Try
            clsAbbrevManager.gList("G", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Try
            clsAbbrevManager.gList("H", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Try
            clsAbbrevManager.gList("I", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Try
            clsAbbrevManager.gList("J", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            clsAbbrevManager.gList("K", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            clsAbbrevManager.gList("L", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Button18 down to Button13 send M to R, again counting the button numbers downward.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Try
            clsAbbrevManager.gList("M", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Try
            clsAbbrevManager.gList("N", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Try
            clsAbbrevManager.gList("O", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Try
            clsAbbrevManager.gList("P", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Try
            clsAbbrevManager.gList("Q", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Try
            clsAbbrevManager.gList("R", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Button24 down to Button19 send S to X.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Try
            clsAbbrevManager.gList("S", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Try
            clsAbbrevManager.gList("T", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        Try
            clsAbbrevManager.gList("U", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Try
            clsAbbrevManager.gList("V", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Try
            clsAbbrevManager.gList("W", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Try
            clsAbbrevManager.gList("X", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Button30 sends Y and Button29 sends Z, so each of the 26 letters has exactly one button.
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        Try
            clsAbbrevManager.gList("Y", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        Try
            clsAbbrevManager.gList("Z", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        Try
            ' Button28 is the only button that passes an empty string instead of a letter; what
            ' that lists is left to gList.
            clsAbbrevManager.gList("", AbbSelectedTob.Checked)
        Catch
            MsgBox("「略語先頭文字入力」で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' The cursor shape is updated on every move over the sample list, depending on whether the
    ''' character under the pointer counts as a link.
    ''' </summary>
    Private Sub SampleList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SampleList.MouseMove
        Dim IndexPoint As Point
        Dim CharIndex As Integer
        ' While clsProjectManager.PanelOpen is True the handler does nothing, so the cursor and
        ' the focus stay as they are.
        If clsProjectManager.PanelOpen = False Then
            IndexPoint.X = e.X
            IndexPoint.Y = e.Y
            ' GetCharIndexFromPosition returns the index of the character nearest to the pointer,
            ' so a point past the end of a line still maps to a character.
            CharIndex = SampleList.GetCharIndexFromPosition(IndexPoint)
            ' gLinkAuxiriary is called with False as its second argument and is used here only for
            ' its result: True shows the hand cursor and False shows the arrow.
            If clsViewManager.gLinkAuxiriary(CharIndex, False) = True Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Hand
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
            End If
            SampleList.Focus()  'ちらつき対策
        End If
    End Sub

    Private Sub MenuShowHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuShowHelp.Click
        ' The help file name is joined with a backslash, so MyDirectory is expected to have no
        ' trailing separator; there is no Try here, so a failure is not caught locally.
        System.Windows.Forms.Help.ShowHelp(Me, clsViewManager.MyDirectory & "\TermViewHelp.chm")
    End Sub

    Private Sub MenuUserGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuUserGroup.Click
        ' A fixed address goes straight to gAccessInternetDirect with no Try, unlike the link
        ' click handler above.
        clsViewManager.gAccessInternetDirect("http://www.usergroup.example/")
    End Sub

    Private Sub MenuSetOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSetOption.Click
        Try
            ' Showing and applying the options is left to gSetOption; any error it raises is
            ' reported here under the options label.
            clsViewManager.gSetOption()
        Catch
            MsgBox("「オプションの表示/設定」で予期しないエラーが発生しました。" & vbCr _
                & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    'インターネットアクセス処理関連（渡し部分）
    Private Sub Internet1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Internet1.Click
        ' Each of the seven lookup buttons passes the current RetKey text and its own caption; the
        ' caption becomes the TagText that gAccessInternet receives and that labels the error
        ' message.
        sAccessInternetFromBox(RetKey.Text, Internet1.Text)
    End Sub

    Private Sub Internet2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Internet2.Click
        sAccessInternetFromBox(RetKey.Text, Internet2.Text)
    End Sub

    Private Sub Internet3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Internet3.Click
        sAccessInternetFromBox(RetKey.Text, Internet3.Text)
    End Sub

    Private Sub Internet4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Internet4.Click
        sAccessInternetFromBox(RetKey.Text, Internet4.Text)
    End Sub

    Private Sub Internet5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Internet5.Click
        sAccessInternetFromBox(RetKey.Text, Internet5.Text)
    End Sub

    Private Sub Internet6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Internet6.Click
        sAccessInternetFromBox(RetKey.Text, Internet6.Text)
    End Sub

    Private Sub Internet7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Internet7.Click
        sAccessInternetFromBox(RetKey.Text, Internet7.Text)
    End Sub

    'インターネットアクセス処理関連
    Private Sub cMenu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMenu1.Click
        ' The seven context menu handlers pass sender through, so the helper can read which item
        ' was clicked from that item's own caption.
        sAccessInternetFromCmenu(sender)
    End Sub

    Private Sub cMenu2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMenu2.Click
        sAccessInternetFromCmenu(sender)
    End Sub

    Private Sub cMenu3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMenu3.Click
        sAccessInternetFromCmenu(sender)
    End Sub

    Private Sub cMenu4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMenu4.Click
        sAccessInternetFromCmenu(sender)
    End Sub

    Private Sub cMenu5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMenu5.Click
        sAccessInternetFromCmenu(sender)
    End Sub

    Private Sub cMenu6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMenu6.Click
        sAccessInternetFromCmenu(sender)
    End Sub

    Private Sub cMenu7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMenu7.Click
        sAccessInternetFromCmenu(sender)
    End Sub

    ''' <summary>
    ''' Both text boxes are updated only after gAccessInternet returns without error; if it fails,
    ''' the catch runs first and neither box changes.
    ''' </summary>
    Private Sub sAccessInternetFromBox(ByVal MyText As String, ByVal TagText As String)
        Try
            clsViewManager.gAccessInternet(MyText, TagText)
            RetKey.Text = MyText
            ' Because MyText comes from RetKey.Text, writing it back to RetKey changes nothing for
            ' the box buttons, and the real effect is to copy the text into RetKey2.
            RetKey2.Text = MyText
        Catch
            ' The caption of the pressed button starts the message, so the user can see which
            ' lookup failed.
            MsgBox(TagText & "で予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' The search text is the selected text of the control that opened SharedContextMenu, not the
    ''' text in RetKey.
    ''' </summary>
    Private Sub sAccessInternetFromCmenu(ByVal sender As Object)
        Dim RTB As RichTextBox
        Dim mnu As ToolStripMenuItem

        ' SourceControl holds the control that opened the menu; this code treats it as a
        ' RichTextBox so that it can read SelectedText.
        RTB = SharedContextMenu.SourceControl
        ' With no source control the method returns without a lookup and without a message.
        If RTB Is Nothing Then
            Exit Sub
        End If
        ' CType expects sender to be a ToolStripMenuItem; each of the seven cMenu handlers passes
        ' its own item, so the caption is always available.
        mnu = CType(sender, ToolStripMenuItem)
        Try
            ' The selection is passed as it stands, even when it is empty; any check on empty text
            ' is left to gAccessInternet.
            clsViewManager.gAccessInternet(RTB.SelectedText, mnu.Text)
            ' As in sAccessInternetFromBox, the searched text is copied into RetKey and RetKey2
            ' only after the lookup succeeds, so the next box lookup starts from it.
            RetKey.Text = RTB.SelectedText
            RetKey2.Text = RTB.SelectedText
        Catch
            MsgBox(mnu.Text & "で予期しないエラーが発生しました。" & vbCr _
                    & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

End Class
'NNNNNNNNNNNNN(終了)NNNNNNNNNNNNN
