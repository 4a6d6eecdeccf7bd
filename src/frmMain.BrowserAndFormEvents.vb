' Handles the main window's events. Link clicks and right-clicks in the abbreviation list, the
' tab3Internet menu items, the search box, the TOB reset button and the embedded browser each pass
' their input to clsViewManager, clsTermListManager or local helpers. Load and SizeChanged share
' preWindowState, which holds the last window state that was not Minimized. The Back and Forward
' buttons are enabled from the browser's own history flags, so they follow its navigation.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub AbbListWindow_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles AbbListWindow.LinkClicked
        Try
            ' A click whose link text is empty is ignored, and any other text goes unchanged to
            ' gAccessInternetDirect.
            If e.LinkText <> "" Then
                TermViewMainModule.clsViewManager.gAccessInternetDirect(e.LinkText)
            End If
        Catch ex As Exception
            ' Err.Number and Err.Description here describe the exception just caught, so the
            ' message box shows that failure and the handler returns instead of letting it
            ' propagate.
            MsgBox("AbbListWindow_LinkClicked で予期しないエラーが発生しました。。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub AbbListWindow_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AbbListWindow.MouseDown
        ' Only the right button changes menu state, so the enabled items match the selection at
        ' the moment the context menu opens.
        If e.Button = MouseButtons.Right Then
            ' With no text selected the selection-dependent menu items are disabled, and any
            ' non-empty selection enables them.
            If AbbListWindow.SelectedText.Length = 0 Then
                sEnableMenuItem(False)
            Else
                sEnableMenuItem(True)
            End If
        End If
    End Sub

    Private Sub tab3Internet1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tab3Internet1.Click
        ' Each tab3Internet item passes the current search text in RetKey2 and its own caption, so
        ' the caption selects the target of the lookup.
        sAccessInternetFromBox(RetKey2.Text, tab3Internet1.Text)
    End Sub

    Private Sub tab3Internet2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tab3Internet2.Click
        sAccessInternetFromBox(RetKey2.Text, tab3Internet2.Text)
    End Sub

    ''' <summary>
    ''' This handler also receives line1.Click, so clicking line1 acts as if tab3Internet3 were
    ''' clicked.
    ''' </summary>
    Private Sub tab3Internet3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tab3Internet3.Click, line1.Click
        sAccessInternetFromBox(RetKey2.Text, tab3Internet3.Text)
    End Sub

    Private Sub tab3Internet4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tab3Internet4.Click
        sAccessInternetFromBox(RetKey2.Text, tab3Internet4.Text)
    End Sub

    Private Sub tab3Internet5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tab3Internet5.Click
        sAccessInternetFromBox(RetKey2.Text, tab3Internet5.Text)
    End Sub

    Private Sub tab3Internet6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tab3Internet6.Click
        sAccessInternetFromBox(RetKey2.Text, tab3Internet6.Text)
    End Sub

    Private Sub tab3Internet7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tab3Internet7.Click
        sAccessInternetFromBox(RetKey2.Text, tab3Internet7.Text)
    End Sub

    '*********************************************************************************
    '　処理概要：メニュー＞ヘルプ＞TermViewのバージョン
    '　消費資源：
    '　備　　考：
    '*********************************************************************************
    Private Sub MenuVerjon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuVerjon.Click
        Dim AboutForm As New frmAboutMe
        AboutForm.ShowDialog()

    End Sub

    '*********************************************************************************
    '　処理概要：フォームのロード処理
    '　　　　　　ウインドウ状態を記録します
    '　戻 り 値：なし
    '　機能説明：
    '　備　　考：20130305 Minimized状態でウインドウを開くと、通常サイズに復元できない
    '　　　　　　不具合を修正
    '*********************************************************************************
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A form that starts Minimized records Normal instead, so preWindowState never holds
        ' Minimized even on the first load.
        If Me.WindowState = FormWindowState.Minimized Then
            preWindowState = FormWindowState.Normal
        Else
            preWindowState = Me.WindowState
        End If
        ' The splitters are set again now that the window has its final size: in the constructor
        ' the split containers still have their designer size, and grow the distances with them.
        Call sSetSplitter()
    End Sub

    '*********************************************************************************
    '　処理概要：フォームのサイズが変更されたときの処理
    '　　　　　　最小化される前のウインドウ状態を記録します
    '　戻 り 値：なし
    '　機能説明：
    '　備　　考：20130305 Minimized状態でウインドウを開くと、通常サイズに復元できない
    '　　　　　　不具合を修正
    '*********************************************************************************
    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Minimizing leaves preWindowState unchanged. For example, Maximized followed by Minimized
        ' still keeps Maximized as the state to restore.
        If (Me.WindowState <> FormWindowState.Minimized) Then
            preWindowState = Me.WindowState
        End If
    End Sub

    Private Sub RetKey_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RetKey.MouseDown
        ' Any mouse press selects the whole box, so typed text replaces the previous key instead
        ' of being inserted into it.
        Me.RetKey.SelectAll()
    End Sub

    Private Sub TobResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TobResetButton.Click
        ' The reset is delegated with SelectButton, so clsTermListManager works on that button as
        ' part of the reset.
        TermViewMainModule.clsTermListManager.gResetTOB(Me.SelectButton)
    End Sub

    Private Sub WebBrowser1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        ' After each completed navigation the full absolute address of the new page is passed to
        ' gPutMessage.
        TermViewMainModule.clsViewManager.gPutMessage(Me.WebBrowser1.Url.AbsoluteUri)
    End Sub

    '20070321
    '20070503
    Private Sub BackButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackButton.Click
        WebBrowser1.GoBack()
    End Sub

    '20070503
    Private Sub ForwardButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ForwardButton.Click
        WebBrowser1.GoForward()
    End Sub

    '20070323
    Private Sub WebBrowser1_CanGoBackChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.CanGoBackChanged
        ' The button follows the browser's history flag, so GoBack is only reachable when there is
        ' a page to return to.
        BackButton.Enabled = WebBrowser1.CanGoBack
    End Sub

    Private Sub WebBrowser1_CanGoForwardChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.CanGoForwardChanged
        ' Forward is enabled the same way, from CanGoForward, so it becomes available only after
        ' going back.
        ForwardButton.Enabled = WebBrowser1.CanGoForward
    End Sub

End Class
