' Dialog form that shows several rich text fields and lets the user open links embedded in them.
' Five LinkClicked handlers follow the same pattern: each passes the clicked link text to
' Process.Start and, on failure, shows a message box naming that handler. Command2 closes the
' dialog with a Cancel result. The handlers share no state, and each click is handled on its own.
<System.CLSCompliant(False)> Partial Public Class frmTobDetail
#Region "Windows フォーム デザイナ サポート コード "

    ''' <summary>
    ''' InitializeComponent must run here, since it creates the controls whose events the Handles
    ''' clauses below listen to.
    ''' </summary>
    Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
        
	End Sub
#End Region
    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
        ' On a form shown with ShowDialog, assigning DialogResult closes it, and the caller
        ' receives Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub frmWarehouseProperty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub TermType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TermType.Click

    End Sub

    Private Sub OriginalDocument_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OriginalDocument.TextChanged

    End Sub

    Private Sub OriginalDocument_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles OriginalDocument.LinkClicked
        ' The link text goes straight to Process.Start, so the operating system decides what opens
        ' it, such as a browser for a web address.
        Try
            'TextBoxに表示されているURLをクリックされたときはブラウザを起動
            If e.LinkText <> "" Then
                ' Nothing also compares equal to "" in Visual Basic, so an empty or missing link
                ' text is skipped rather than passed on.
                System.Diagnostics.Process.Start(e.LinkText)
            End If
        Catch
            ' The error is not rethrown, so the dialog stays open. Str gives a positive number a
            ' leading space, so an error number of 5 shows as " 5".
            MsgBox("OriginalDocument_LinkClicked で予期しないエラーが発生しました。。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & _
                   "   " & Err.Description)
        End Try
    End Sub

    Private Sub GlossaryComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlossaryComment.TextChanged

    End Sub

    ''' <summary>
    ''' Same pattern as the OriginalDocument handler, with this handler's name in the error message.
    ''' </summary>
    Private Sub GlossaryComment_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles GlossaryComment.LinkClicked
        Try
            'TextBoxに表示されているURLをクリックされたときはブラウザを起動
            If e.LinkText <> "" Then
                System.Diagnostics.Process.Start(e.LinkText)
            End If
        Catch
            MsgBox("GlossaryComment_LinkClicked で予期しないエラーが発生しました。。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & _
                   "   " & Err.Description)
        End Try
    End Sub

    Private Sub Editors_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Editors.TextChanged

    End Sub

    ''' <summary>
    ''' Same link-opening pattern for the Editors field.
    ''' </summary>
    Private Sub Editors_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles Editors.LinkClicked
        Try
            'TextBoxに表示されているURLをクリックされたときはブラウザを起動
            If e.LinkText <> "" Then
                System.Diagnostics.Process.Start(e.LinkText)
            End If
        Catch
            MsgBox("Editors_LinkClicked で予期しないエラーが発生しました。。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & _
                   "   " & Err.Description)
        End Try
    End Sub

    Private Sub Publisher_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Publisher.TextChanged

    End Sub

    ''' <summary>
    ''' Same link-opening pattern for the Publisher field.
    ''' </summary>
    Private Sub Publisher_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles Publisher.LinkClicked
        Try
            'TextBoxに表示されているURLをクリックされたときはブラウザを起動
            If e.LinkText <> "" Then
                System.Diagnostics.Process.Start(e.LinkText)
            End If
        Catch
            MsgBox("Publisher_LinkClicked で予期しないエラーが発生しました。。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & _
                   "   " & Err.Description)
        End Try
    End Sub

    Private Sub EditorsMemo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorsMemo.TextChanged

    End Sub

    ''' <summary>
    ''' Same link-opening pattern for the EditorsMemo field.
    ''' </summary>
    Private Sub EditorsMemo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles EditorsMemo.LinkClicked
        Try
            'TextBoxに表示されているURLをクリックされたときはブラウザを起動
            If e.LinkText <> "" Then
                System.Diagnostics.Process.Start(e.LinkText)
            End If
        Catch
            MsgBox("EditorsMemo_LinkClicked で予期しないエラーが発生しました。。" & vbCr & _
                   "エラー番号：" & Str(Err.Number) & _
                   "   " & Err.Description)
        End Try
    End Sub
End Class
