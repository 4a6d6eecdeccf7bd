' Backs the project register window, where buttons create, open, save and reset a project and add,
' remove, reorder, toggle, inspect or re-reference its TOB members. Each handler hands the work to
' clsProjectManager and usually then asks clsViewManager to redraw the project view. Member
' actions act on the row selected in ctrlProjectMember. ctrlCurrentProject is enabled after new,
' open, save and reset, and disabled after adding, deleting, reordering or referencing a member.
' Closing the window only hides the panel unless clsTobController.ApEnd is set.
Option Strict Off
Option Explicit On

Public Class frmProject
    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click
        Dim sMsg, sTitle As String

        ' EventDisabled is a shared guard: while it is set, this handler and
        ' ctrlCurrentProject_SelectedIndexChanged both return at once, so list changes raised
        ' while the new project is built are ignored.
        If clsProjectManager.EventDisabled Then Exit Sub

        Try
            ' The Finally block clears the flag on every exit, including the early Exit Sub when
            ' the user declines, so the guard never stays stuck on.
            clsProjectManager.EventDisabled = True

            '3/15/10*****************
            If clsProjectManager.ProjectChanged Then
                ' Asks whether to discard the unsaved changes; answering No keeps the current
                ' project untouched.
                sMsg = "現在のプロジェクトが変更されています。変更を無視しますか。"
                sTitle = "現在のプロジェクト"
                If MsgBox(sMsg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.No Then _
                Exit Sub
            End If
            '**********************

            clsProjectManager.gNewProject()
            ' Redraws from the new project's state, so it must follow gNewProject.
            clsViewManager.gUpdateProject()
            ctrlCurrentProject.Enabled = True
            clsViewManager.gPutMessage("新規プロジェクト作成中")

        Catch ex As Exception
            ' In a VB Catch block, Err is filled from the caught exception, so Err.Number and
            ' Err.Description describe it; Str puts a leading space before a positive number.
            MsgBox("「新規プロジェクト」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Finally
            clsProjectManager.EventDisabled = False
        End Try
    End Sub
    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button2.Click
        Dim MyOpen As OpenFileDialog

        Try
            '   MyOpen 変数を新しいオブジェクトに初期化します。
            MyOpen = New OpenFileDialog

            ' FilterIndex is 1-based, so index 1 selects the first pair, the .tob filter, and
            ' index 2 would show all files.
            MyOpen.Filter = "TOBファイル(*.tob)|*.tob|すべてのファイル(*.*)|*.*"
            MyOpen.FileName = ""
            MyOpen.FilterIndex = 1 'デフォルトは .tob

            If MyOpen.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' Processes pending window messages so the form repaints after the dialog closes,
            ' before the slower add begins.
            System.Windows.Forms.Application.DoEvents()

            If MyOpen.FileName = "" Then Exit Sub

            ' Dir returns an empty string when the path does not exist, so a typed name for a
            ' missing file is rejected here.
            If Dir(MyOpen.FileName) = "" Then
                MsgBox("指定されたファイルがありません。" + vbCr + MyOpen.FileName)
                Exit Sub
            End If

            ' A return value of 0 is treated as success; any other value leaves the view, message
            ' line and project list as they were.
            If clsProjectManager.gAddTOB(MyOpen.FileName) = 0 Then
                clsViewManager.gUpdateProject()
                clsViewManager.gPutMessage("")
                ctrlCurrentProject.Enabled = False
            End If

        Catch ex As Exception
            MsgBox("「TOBの追加」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub ctrlProjectMember_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctrlProjectMember.Click

    End Sub
    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button10.Click

        Try
            clsProjectManager.gDetail(ctrlProjectMember.CurrentRowIndex)
        Catch ex As Exception
            MsgBox("TOBの「詳細表示」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button8.Click

        Try
            ' Deleting shifts the rows below it, so the view is redrawn at once to keep grid rows
            ' matched with members.
            clsProjectManager.gDeleteTOB(ctrlProjectMember.CurrentRowIndex)
            clsViewManager.gUpdateProject()
            ctrlCurrentProject.Enabled = False


        Catch ex As Exception
            MsgBox("TOBの「削除」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button12.Click
        Try
            clsProjectManager.gSaveAS()
            ' After a save-as the project file exists, so switching projects in the list is
            ' allowed again.
            ctrlCurrentProject.Enabled = True
            clsViewManager.gResetMessage()

        Catch ex As Exception
            MsgBox("TOBの「名前を付けて保存」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button11.Click
        Try
            ' The same save failure is reported with a plain "could not overwrite-save" message
            ' instead of the unexpected-error wording.
            clsProjectManager.gUpdateProject()
            ctrlCurrentProject.Enabled = True

        Catch ex As Exception
            MsgBox("上書き保存ができませんでした。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button5.Click
        Try
            ' No redraw or change to ctrlCurrentProject follows the toggle here.
            clsProjectManager.gSwitchTOB(ctrlProjectMember.CurrentRowIndex)


        Catch ex As Exception
            MsgBox("TOBの「ON/OFF切り替え」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button6.Click
        Try

            ' Restores the project, then redraws so the grid shows the restored members.
            clsProjectManager.gResetProject()
            clsViewManager.gUpdateProject()
            ctrlCurrentProject.Enabled = True

        Catch ex As Exception
            MsgBox("TOBの「元に戻す」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button3.Click
        Try
            ' Offset -1 moves the selected member one place up (raise priority); Button4 passes +1
            ' to move it down.
            clsProjectManager.gChangeTOBorder(ctrlProjectMember.CurrentRowIndex, -1)
            ctrlCurrentProject.Enabled = False

        Catch ex As Exception
            MsgBox("TOBの「優先順位を上げる」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    '/*====================================== */'
    '  3-1/18/06)   変数見直し
    '/*====================================== */'
    Private Sub Button4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button4.Click
        Try
            clsProjectManager.gChangeTOBorder(ctrlProjectMember.CurrentRowIndex, 1)
            ctrlCurrentProject.Enabled = False

        Catch ex As Exception
            MsgBox("TOBの「優先順位を下げる」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub frmProject_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The older On Error style works on a Short copy: Cancel = True stores -1, and the check
        ' below turns any nonzero value back into True.
        Dim Cancel As Short = e.Cancel
        On Error GoTo err_handler


        ' Unless the application is ending, a close request becomes a hide, the same path as
        ' Button13, and is cancelled. When ApEnd is set, e.Cancel keeps its incoming value.
        If Not CBool(clsTobController.ApEnd) Then
            clsViewManager.gResetMessage()
            clsProjectManager.gHidePanel()
            Cancel = True
            GoTo EXIT_SUB
        End If

EXIT_SUB:
        e.Cancel = (Cancel <> 0)
        Exit Sub

err_handler:
        ' Resume EXIT_SUB still writes Cancel back to e.Cancel after the error message.
        MsgBox("プロジェクト登録簿のfrmProject_FormClosingで予期しないエラーが発生しました。" + vbCr + "エラー番号：" + Str(Err.Number) + "   " + Err.Description)
        Resume EXIT_SUB

    End Sub

    Private Sub frmProject_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' With no project loaded, opening the window runs the full New Project path, including its
        ' guard and the discard prompt.
        If clsProjectManager.NoProject Then Button1.PerformClick()

    End Sub

    Private Sub Button9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button9.Click



        Try
            ' A True result from gReferTOB ends the handler without a redraw or change to
            ' ctrlCurrentProject.
            If clsProjectManager.gReferTOB(ctrlProjectMember.CurrentRowIndex) Then Exit Sub
            clsViewManager.gUpdateProject()
            ctrlCurrentProject.Enabled = False

        Catch ex As Exception
            MsgBox("TOBの「参照」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Button13_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button13.Click
        Try
            clsViewManager.gResetMessage()
            clsProjectManager.gHidePanel()

        Catch ex As Exception
            MsgBox("「プロジェクト登録簿を閉じる」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    Private Sub Button7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button7.Click
        Dim sMsg, sTitle As String

        Try
            ' Same discard prompt as Button1, but this path does not set EventDisabled.
            If clsProjectManager.ProjectChanged Then
                sMsg = "現在のプロジェクトが変更されています。変更を無視しますか。"
                sTitle = "現在のプロジェクト"
                If MsgBox(sMsg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.No Then Exit Sub
            End If

            '   MyOpen 変数を新しいオブジェクトに初期化します。
            Dim MyOpen As New OpenFileDialog

            ' The dialog starts in C:\; RestoreDirectory makes it reset the process's current
            ' directory after it closes.
            MyOpen.InitialDirectory = "c:\"
            MyOpen.Filter = "プロジェクトファイル(*.prj)|*.prj|すべてのファイル(*.*)|*.*"
            MyOpen.FileName = ""
            MyOpen.FilterIndex = 1
            MyOpen.RestoreDirectory = True

            If MyOpen.ShowDialog() <> DialogResult.OK Then Exit Sub
            System.Windows.Forms.Application.DoEvents()

            If MyOpen.FileName = "" Then Exit Sub

            clsProjectManager.gOpenProject(MyOpen.FileName)
            clsViewManager.gUpdateProject()
            ctrlCurrentProject.Enabled = True

            ' The status line shows the opened project file and the number of TOBs it references,
            ' both read back from clsTobController after the open.
            sMsg = "プロジェクト：" & clsTobController.CurrentProjectFile & "　　" & _
                   "参照されるTOBの数：" & clsTobController.nTOB
            clsViewManager.gPutMessage(sMsg)

        Catch ex As Exception
            sMsg = "「既存のプロジェクト」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description
            MsgBox(sMsg)
        End Try
    End Sub
    '3/3/10*********************************************************
    'プロジェクト変更は原則として、開いているプロジェクトを一度閉じて処理を完結させる。
    '不正終了に備える為。
    '****************************************************************
    Private Sub ctrlCurrentProject_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctrlCurrentProject.SelectedIndexChanged
        Dim sMsg As String
        Try
            ' Skips selection changes raised while Button1 holds the EventDisabled guard.
            If clsProjectManager.EventDisabled Then Exit Sub

            ' Setting SelectedIndex to -1 below raises this event again; that nested call skips
            ' this block and only posts the status message.
            If ctrlCurrentProject.SelectedIndex >= 0 Then
                ' The list text is a project file path; if the file is gone, the selection is
                ' cleared and a fresh project is started instead.
                If Dir(ctrlCurrentProject.Text) = "" Then
                    MsgBox("指定されたプロジェクトは削除または移動されています。新しいプロジェクトを登録してください。", , "プロジェクトの変更")
                    ctrlCurrentProject.SelectedIndex = -1
                    clsProjectManager.gNewProject()
                Else
                    clsProjectManager.gChangeCurProject(ctrlCurrentProject.SelectedIndex)
                    clsViewManager.gUpdateProject()
                    ' DropDownList stops free text from being typed into the project list after a
                    ' valid switch.
                    ctrlCurrentProject.DropDownStyle = ComboBoxStyle.DropDownList
                End If
            End If
            ' Posted whatever the branch, so even a cleared selection updates the status line with
            ' the current file and member count.
            sMsg = "プロジェクト：" & clsTobController.CurrentProjectFile & " (" & clsTobController.nTOB & "メンバー)"
            clsViewManager.gPutMessage(sMsg)
            Me.Focus()
        Catch ex As Exception
            sMsg = "「プロジェクトの変更」で予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description
            MsgBox(sMsg)
        End Try
    End Sub

    Private Sub Button14_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button14.Click
        ' Passes the selected member row with option value 1; no redraw, message or change to
        ' ctrlCurrentProject follows.
        clsProjectManager.gSetFlectionOption(ctrlProjectMember.CurrentRowIndex, 1)
    End Sub
End Class
