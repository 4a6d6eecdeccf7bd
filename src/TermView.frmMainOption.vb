''' <summary>
''' Dialog for editing the term view options held in clsTermViewOption. On opening, sShowOPtion
''' copies the object's values into check boxes and paired radio buttons. OK runs sGetOption to copy
''' the controls back, then closes with DialogResult.OK, so the object changes only on OK. The reset
''' button sends a freshly reset option object through the same display routine without replacing
''' the shared one. EditItems and EntrySelect are each stored as 0 or 1 and shown as a choice
''' between two radio buttons; every other option maps straight onto a check box state.
''' </summary>
Public Class frmMainOption
	'----------------------------------------------------------------------------------------------------
    'クラス名　　　：frmMainOption
    '機能　　　　　：シェルオプション画面
    '特記事項　　　：無し
    '
    '履歴　　　　　：2005/08/10　新規作成
    '              ：2006/01/24  一般専門の統合に伴い、名称・旧名称などの
    '                            画面上消去に対応
	'----------------------------------------------------------------------------------------------------

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' InitializeComponent must run first because it creates the controls that this call fills;
        ' called earlier, the control references would still be Nothing.
        sShowOPtion()
    End Sub

    '----------------------------------------------------------------------------------------------------
    'メソッド名　　：ResetOptionButton_Click
    '機能　　　　　：[標準に戻す]ボタン押下時処理
    '特記事項　　　：無し
    '
    '履歴　　　　　：2005/08/10　新規作成
    '
    '----------------------------------------------------------------------------------------------------
	Private Sub ResetOptionButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ResetOptionButton.Click

		' Only the controls show the defaults; OK stores them, キャンセル keeps the options.
		Dim kept As xTerminology.TermViewOption = clsTermViewOption
		' sShowOPtion reads only clsTermViewOption, so the field is briefly pointed at a new
		' object to make the controls display that object's reset values.
		clsTermViewOption = New xTerminology.TermViewOption
		clsTermViewOption.gReset()
		sShowOPtion()
		' Restoring the saved reference leaves the shared object untouched, so a later OK writes
		' the on-screen values into the original object and not into the temporary one.
		clsTermViewOption = kept
		
	End Sub
    '----------------------------------------------------------------------------------------------------
    'メソッド名　　：sShowOPtion
    '機能　　　　　：シェルオプション設定値表示
    '特記事項　　　：無し
    '
    '履歴　　　　　：2005/08/10　新規作成
    '              ：2006/09/21 【IS208】
    '                             表示モードによる不必要行の表示抑制を削除
    '                             TermView編のため、常にすべての行を表示する。
    '                             よって、チェックボックスのEnable設定も削除する。
    '
    '----------------------------------------------------------------------------------------------------
    Private Sub sShowOPtion()

        '各チェックボックスにチェックマーク設定
        With clsTermViewOption
            ' Property values go straight into CheckState, so they follow its numbering: 0 is
            ' unchecked, 1 is checked and 2 is indeterminate.
            OptCR.CheckState = .CR
            OptMark.CheckState = .Mark
            optIncludeDicName.CheckState = .IncludeDicName
            ' Only 0 selects the linked-items button. Any other value, such as 2, selects the
            ' separate-items button, and sGetOption would then store it back as 1.
            If .EditItems = 0 Then
                OptLinkItems.Checked = True
            Else
                OptSeperateItems.Checked = True
            End If
            If .EntrySelect = 0 Then
                optSelectTob.Checked = True
            Else
                optSelectAll.Checked = True
            End If
            OptMerge.CheckState = .MergeItem
            optJWD.CheckState = .ListingJword
            optPAT.CheckState = .ListingPart
            optKAT.CheckState = .ListingKatuyou
            optEXP.CheckState = .ListingExample
            optLVL.CheckState = .Listinglevel
            optLET.CheckState = .ListingLetter
            optORG.CheckState = .ListingOriginal
            optCLS.CheckState = .ListingClass
            OptOtherFrame.CheckState = .OtherFrame
        End With

    End Sub
    '----------------------------------------------------------------------------------------------------
    'メソッド名　　：sGetOption
    '機能　　　　　：シェルオプション設定値取得
    '特記事項　　　：無し
    '
    '履歴　　　　　：2005/08/10　新規作成
    '
    '----------------------------------------------------------------------------------------------------
    Private Sub sGetOption()

        '各シェルオプション設定値の設定
        With clsTermViewOption
            ' Each check box state is written back unchanged, as the inverse of sShowOPtion, so an
            ' indeterminate box stores 2.
            .CR = OptCR.CheckState
            .Mark = OptMark.CheckState
            .IncludeDicName = optIncludeDicName.CheckState
            If OptLinkItems.Checked = True Then
                .EditItems = 0
            Else
                .EditItems = 1
            End If

            ' Same rule as EditItems: 0 when optSelectTob is chosen, 1 for the other button.
            If optSelectTob.Checked = True Then
                .EntrySelect = 0
            Else
                .EntrySelect = 1
            End If

            .MergeItem = OptMerge.CheckState
            .ListingJword = optJWD.CheckState
            .ListingPart = optPAT.CheckState
            .ListingKatuyou = optKAT.CheckState
            .ListingExample = optEXP.CheckState
            .Listinglevel = optLVL.CheckState
            .ListingLetter = optLET.CheckState
            .ListingOriginal = optORG.CheckState
            .ListingClass = optCLS.CheckState
            .OtherFrame = OptOtherFrame.CheckState
        End With

    End Sub
    '----------------------------------------------------------------------------------------------------
    'メソッド名　　：OKbutton_Click
    '機能　　　　　：[OK]ボタン押下時処理
    '特記事項　　　：無し
    '
    '履歴　　　　　：2005/08/10　新規作成
    '              ：2006/09/21 【IS208】
    '                             表示モードによる不必要行の表示抑制を削除
    '                             TermView編のため、常にすべての行を表示する。
    '                             よって、設定値の格納処理を条件制御しない。
    '
    '----------------------------------------------------------------------------------------------------
    Private Sub OKbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKbutton.Click
        ' The controls are copied into the options before the dialog closes, so the caller sees
        ' the new values once the result is OK.
        sGetOption()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
