' A window over a WarehouseKeeper that holds extracted term entries: it shows them in
' GlossaryWindow, switches the keeper between active and stopped, clears it, writes it to a
' glossary file and jumps the list to text typed in KeyEntry. FormInit builds the keeper around
' this form's list, key box and progress bar. gRefresh is the common repaint step, run after each
' status switch and after a clear: it sets the caption, the status radio button, the entry count
' and the indicator light. The TwhFull flag makes the "full" message box appear once, and only a
' successful write re-arms it. Closing the window is cancelled unless the application is ending.
Option Strict Off
Option Explicit On
Public Class frmTermWarehouse
	
	Public WarehouseKeeper As WarehouseKeeper
	''' <summary>
	''' Holds the list's SelectedIndex from the last selection change; -1 means nothing has been
	''' selected yet.
	''' </summary>
	Private MyListIdx As Integer
	''' <summary>
	''' Set once the full warning has been shown; only WriteButton_Click clears it, so clearing the
	''' warehouse does not re-arm the warning.
	''' </summary>
	Private TwhFull As Boolean

    Public Sub New()
        MyBase.New()
        '
        'フォーム デザイナをサポートするために必要です。
        '
        InitializeComponent()

        FormInit()
    End Sub

	Private Sub FormInit()
		
		On Error GoTo RTSError
		
        ' The keeper is given this form, the list, the key box and the progress bar, so it drives
        ' these controls directly.
        WarehouseKeeper = New WarehouseKeeper(Me, Nothing, GlossaryWindow, KeyEntry, Nothing, GlossaryProgress)

		WarehouseKeeper.Manager = TermViewMainModule.clsTobController

        GlossaryProgress.Dock = DockStyle.Bottom

        ' The form starts out showing the stopped state.
        TwhStop.Checked = True
        MyListIdx = -1
		
		Exit Sub
		
RTSError: 
		Dim LmsgtxtA As String
		' VB runtime error 7 is "Out of memory", which gets its own message.
		If Err.Number = 7 Then
			LmsgtxtA = "メモリ不足のためこれ以上訳語倉庫は開けません。"
		Else 
			LmsgtxtA = "訳語倉庫のForm_Initializeで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description
		End If 
		MsgBox(LmsgtxtA)
	End Sub
	
    Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command3.Click
        clsViewManager.gDisplayWarehouse()
    End Sub

	Private Sub TwhActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TwhActive.Click
		
		Try 
			
			' gActivateWarehouse is called here only when status is 2; TwhStop_Click calls the
			' same method only when status is 1, so clicking the radio button for the current
			' state makes no call.
			If WarehouseKeeper.twhStatus = 2 Then WarehouseKeeper.gActivateWarehouse()
			
			gRefresh()
			
		Catch E_Warehouse As System.Exception
			
			MsgBox("「保管倉庫を稼動に切り替える」で予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
		End Try
	End Sub
	
    Private Sub TwhStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TwhStop.Click

        Try

            If WarehouseKeeper.twhStatus = 1 Then WarehouseKeeper.gActivateWarehouse()

            gRefresh()

        Catch E_Warehouse As System.Exception

            MsgBox("「保管倉庫を停止に切り替える」で予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Public Sub gRefresh()

        On Error GoTo RTSError

        Dim LmsgtxtA As String = ""

        Dim LlightC As System.Drawing.Color
        Dim LmaxNt As Integer

        Me.Text = Me.WarehouseKeeper.GlossaryNameDisplay
        GlossaryWindow.Refresh()
        ' Sets the nearly-full threshold at 80% of Max. With Option Strict Off the Double result
        ' is rounded into an Integer, e.g. Max 1000 gives 800 and Max 3 gives 2.4, stored as 2.
        LmaxNt = WarehouseKeeper.Max * 8 / 10
        If WarehouseKeeper.twhStatus = 1 Then
            TwhActive.Checked = True
            ' A Max of 0 or -1 (no limit) never counts as full, nor as nearly full.
            If WarehouseKeeper.Max > 0 AndAlso WarehouseKeeper.nEntry >= WarehouseKeeper.Max Then
                LmsgtxtA = "警告!! 倉庫が満杯になりました。必要であれば訳語集ファイルに書き出した後、倉庫を空にしてください。"
                ' The message box appears only on the first refresh that finds the warehouse full;
                ' later refreshes just keep the red light.
                If Not TwhFull Then
                    MsgBox(LmsgtxtA, MsgBoxStyle.ApplicationModal, "倉庫が満杯!")
                End If
                TwhFull = True
                LlightC = System.Drawing.Color.DarkRed
            ElseIf WarehouseKeeper.Max > 0 AndAlso WarehouseKeeper.nEntry >= LmaxNt Then 
                LlightC = System.Drawing.Color.Yellow
                LmsgtxtA = "警告!! 倉庫がもうすぐ満杯になります。"
            Else 
                LlightC = System.Drawing.Color.GreenYellow
                LmsgtxtA = ""
            End If 
        Else 
            ' Any status other than 1 is shown as stopped with a gray light.
            TwhStop.Checked = True
            LlightC = Color.Gray
        End If 
        nEntries.Text = CStr(WarehouseKeeper.nEntry)
        clsViewManager.gLightIndicator(LlightC)

        Exit Sub

RTSError:
        LmsgtxtA = "訳語倉庫のgRefreshで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description
        MsgBox(LmsgtxtA)
    End Sub

    Private Sub frmTermWarehouse_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' CShort(True) is -1, and True assigned to a Short is also -1; the nonzero value converts
        ' back to True when it is given to e.Cancel.
        Dim WCancel As Short = CShort(e.Cancel)

        On Error GoTo RTSError

        ' Unless the application is ending, the close is cancelled and gDisplayWarehouse is called
        ' in its place, the same call Command3 makes.
        If Not CBool(clsTobController.ApEnd) Then
            clsViewManager.gDisplayWarehouse()
            WCancel = True
        End If

        e.Cancel = WCancel

        Exit Sub

RTSError:
        MsgBox("訳語倉庫のForm_QueryUnloadで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)

    End Sub

	Private Sub GlossaryWindow_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlossaryWindow.SelectedIndexChanged
		
		Try 
			
			MyListIdx = GlossaryWindow.SelectedIndex
			EntryContent.Text = xTerminology.xtCommonSubroutine.cEditListEntryFull(WarehouseKeeper.gReffByIndex(MyListIdx, 0))
			' Focus goes back to the list so that the arrow keys keep moving the selection.
			GlossaryWindow.Focus()
			
		Catch E_Handler As System.Exception
			
			MsgBox("抽出訳語保管倉庫のGlossaryWindow_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
		End Try
	End Sub

	Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click
		
		Try 
			
			
			Dim Lbuttons As Short
			Dim Lanswer As MsgBoxResult
			Dim LmsgtxtA As String
			
			LmsgtxtA = "現在保管しているすべての訳語エントリを削除します。よろしいですか。"
			' The style flags are added together. DefaultButton2 makes "No" the default answer.
			Lbuttons = MsgBoxStyle.ApplicationModal + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo
			
			Lanswer = MsgBox(LmsgtxtA, CType(Lbuttons, MsgBoxStyle), "削除の確認")
			
			If Lanswer = MsgBoxResult.No Then Exit Sub
			
			' The list and the detail box are emptied before the keeper discards its entries;
			' gRefresh then resets the count and the light.
			GlossaryWindow.Items.Clear()
			EntryContent.Text = ""
			WarehouseKeeper.gDiscardAll()
			gRefresh()
			
		Catch E_Clear As System.Exception
			
			MsgBox("訳語倉庫のmnu_ClearButton_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
		End Try
	End Sub
	
    Private Sub WriteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteButton.Click

        Dim filename As String

        Try

            If WarehouseKeeper.nEntry = 0 Then
                MsgBox("出力する訳語エントリがまだ保管されていません。")
                Exit Sub
            End If

            SaveFileDialog1.Filter = "訳語集ファイル(*.tsc)|*.tsc|訳語集ファイル(*.xml)|*.xml|すべてのファイル(*.*)|*.*"
            SaveFileDialog1.DefaultExt = "tsc"
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.RestoreDirectory = True

            If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            filename = Me.SaveFileDialog1.FileName

            ' Passing Hidden and System to Dir lets it find hidden and system files as well; a
            ' non-empty result means the file already exists.
            If FileSystem.Dir(filename, FileAttribute.Hidden Or FileAttribute.System) <> "" Then
                ' Option Strict Off lets the Integer result of And act as a Boolean, so any of
                ' these attribute bits blocks the write.
                If FileSystem.GetAttr(filename) And (FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System Or FileAttribute.Directory) Then
                    MsgBox("ファイル： " & filename & vbLf & vbLf & "このファイルには書き込むことができません。")
                    Exit Sub
                End If
            End If

            ' DoEvents lets the form repaint after the dialog closes, before the write starts.
            System.Windows.Forms.Application.DoEvents()

            WarehouseKeeper.gWriteXmlSource(filename, True)
            TwhFull = False

        Catch E_Write As System.Exception

            MsgBox("「訳語集出力」で予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub KeyEntry_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyEntry.TextChanged

        Try

            ' Each change to the key text repositions the list through the keeper.
            WarehouseKeeper.gSetDispPosition(KeyEntry.Text)

        Catch E_Write As System.Exception
            MsgBox("「訳語集出力」で予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub frmTermWarehouse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
