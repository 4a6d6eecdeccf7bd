<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainOption
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainOption))
        Me.OptCR = New System.Windows.Forms.CheckBox
        Me.optJWD = New System.Windows.Forms.CheckBox
        Me.optIncludeDicName = New System.Windows.Forms.CheckBox
        Me.optLVL = New System.Windows.Forms.CheckBox
        Me.optPAT = New System.Windows.Forms.CheckBox
        Me.optKAT = New System.Windows.Forms.CheckBox
        Me.optLET = New System.Windows.Forms.CheckBox
        Me.optORG = New System.Windows.Forms.CheckBox
        Me.optCLS = New System.Windows.Forms.CheckBox
        Me.optEXP = New System.Windows.Forms.CheckBox
        Me.ResetOptionButton = New System.Windows.Forms.Button
        Me.CnclButton = New System.Windows.Forms.Button
        Me.OKbutton = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.OptMark = New System.Windows.Forms.CheckBox
        Me.optDisplayUnit = New System.Windows.Forms.GroupBox
        Me.optSelectAll = New System.Windows.Forms.RadioButton
        Me.optSelectTob = New System.Windows.Forms.RadioButton
        Me.OptMerge = New System.Windows.Forms.CheckBox
        Me.OptEditItem = New System.Windows.Forms.GroupBox
        Me.OptSeperateItems = New System.Windows.Forms.RadioButton
        Me.OptLinkItems = New System.Windows.Forms.RadioButton
        Me.OptOtherFrame = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.optDisplayUnit.SuspendLayout()
        Me.OptEditItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptCR
        '
        Me.OptCR.BackColor = System.Drawing.SystemColors.ControlLight
        Me.OptCR.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptCR.ForeColor = System.Drawing.Color.Black
        Me.OptCR.Location = New System.Drawing.Point(34, 24)
        Me.OptCR.Name = "OptCR"
        Me.OptCR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptCR.Size = New System.Drawing.Size(313, 25)
        Me.OptCR.TabIndex = 0
        Me.OptCR.Text = "入力原文中のCRを空白とみなす"
        Me.OptCR.UseVisualStyleBackColor = False
        '
        'optJWD
        '
        Me.optJWD.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optJWD.Cursor = System.Windows.Forms.Cursors.Default
        Me.optJWD.ForeColor = System.Drawing.Color.Black
        Me.optJWD.Location = New System.Drawing.Point(430, 56)
        Me.optJWD.Name = "optJWD"
        Me.optJWD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optJWD.Size = New System.Drawing.Size(91, 26)
        Me.optJWD.TabIndex = 3
        Me.optJWD.Text = "訳語"
        Me.optJWD.UseVisualStyleBackColor = False
        '
        'optIncludeDicName
        '
        Me.optIncludeDicName.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optIncludeDicName.Cursor = System.Windows.Forms.Cursors.Default
        Me.optIncludeDicName.ForeColor = System.Drawing.Color.Black
        Me.optIncludeDicName.Location = New System.Drawing.Point(34, 98)
        Me.optIncludeDicName.Name = "optIncludeDicName"
        Me.optIncludeDicName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optIncludeDicName.Size = New System.Drawing.Size(362, 43)
        Me.optIncludeDicName.TabIndex = 4
        Me.optIncludeDicName.Text = "訳語エントリが含まれる訳語集の名前を表示する"
        Me.optIncludeDicName.UseVisualStyleBackColor = False
        '
        'optLVL
        '
        Me.optLVL.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optLVL.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLVL.ForeColor = System.Drawing.Color.Black
        Me.optLVL.Location = New System.Drawing.Point(566, 56)
        Me.optLVL.Name = "optLVL"
        Me.optLVL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLVL.Size = New System.Drawing.Size(98, 26)
        Me.optLVL.TabIndex = 5
        Me.optLVL.Text = "レベル"
        Me.optLVL.UseVisualStyleBackColor = False
        '
        'optPAT
        '
        Me.optPAT.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optPAT.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPAT.ForeColor = System.Drawing.Color.Black
        Me.optPAT.Location = New System.Drawing.Point(430, 84)
        Me.optPAT.Name = "optPAT"
        Me.optPAT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPAT.Size = New System.Drawing.Size(98, 26)
        Me.optPAT.TabIndex = 6
        Me.optPAT.Text = "品詞"
        Me.optPAT.UseVisualStyleBackColor = False
        '
        'optKAT
        '
        Me.optKAT.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optKAT.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKAT.ForeColor = System.Drawing.Color.Black
        Me.optKAT.Location = New System.Drawing.Point(430, 114)
        Me.optKAT.Name = "optKAT"
        Me.optKAT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKAT.Size = New System.Drawing.Size(112, 20)
        Me.optKAT.TabIndex = 7
        Me.optKAT.Text = "語尾変化"
        Me.optKAT.UseVisualStyleBackColor = False
        '
        'optLET
        '
        Me.optLET.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optLET.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLET.ForeColor = System.Drawing.Color.Black
        Me.optLET.Location = New System.Drawing.Point(566, 84)
        Me.optLET.Name = "optLET"
        Me.optLET.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLET.Size = New System.Drawing.Size(169, 25)
        Me.optLET.TabIndex = 8
        Me.optLET.Text = "大小文字の区別"
        Me.optLET.UseVisualStyleBackColor = False
        '
        'optORG
        '
        Me.optORG.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optORG.Cursor = System.Windows.Forms.Cursors.Default
        Me.optORG.ForeColor = System.Drawing.Color.Black
        Me.optORG.Location = New System.Drawing.Point(566, 108)
        Me.optORG.Name = "optORG"
        Me.optORG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optORG.Size = New System.Drawing.Size(91, 26)
        Me.optORG.TabIndex = 9
        Me.optORG.Text = "出典"
        Me.optORG.UseVisualStyleBackColor = False
        '
        'optCLS
        '
        Me.optCLS.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optCLS.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCLS.ForeColor = System.Drawing.Color.Black
        Me.optCLS.Location = New System.Drawing.Point(566, 141)
        Me.optCLS.Name = "optCLS"
        Me.optCLS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCLS.Size = New System.Drawing.Size(91, 27)
        Me.optCLS.TabIndex = 10
        Me.optCLS.Text = "分類"
        Me.optCLS.UseVisualStyleBackColor = False
        '
        'optEXP
        '
        Me.optEXP.BackColor = System.Drawing.SystemColors.ControlLight
        Me.optEXP.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEXP.ForeColor = System.Drawing.Color.Black
        Me.optEXP.Location = New System.Drawing.Point(430, 141)
        Me.optEXP.Name = "optEXP"
        Me.optEXP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEXP.Size = New System.Drawing.Size(122, 27)
        Me.optEXP.TabIndex = 11
        Me.optEXP.Text = "用例・解説"
        Me.optEXP.UseVisualStyleBackColor = False
        '
        'ResetOptionButton
        '
        Me.ResetOptionButton.BackColor = System.Drawing.SystemColors.Control
        Me.ResetOptionButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ResetOptionButton.ForeColor = System.Drawing.Color.Blue
        Me.ResetOptionButton.Location = New System.Drawing.Point(76, 405)
        Me.ResetOptionButton.Name = "ResetOptionButton"
        Me.ResetOptionButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ResetOptionButton.Size = New System.Drawing.Size(145, 41)
        Me.ResetOptionButton.TabIndex = 22
        Me.ResetOptionButton.TabStop = False
        Me.ResetOptionButton.Text = "標準に戻す"
        Me.ResetOptionButton.UseVisualStyleBackColor = False
        '
        'CnclButton
        '
        Me.CnclButton.BackColor = System.Drawing.SystemColors.Control
        Me.CnclButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CnclButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CnclButton.ForeColor = System.Drawing.Color.Blue
        Me.CnclButton.Location = New System.Drawing.Point(622, 406)
        Me.CnclButton.Name = "CnclButton"
        Me.CnclButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CnclButton.Size = New System.Drawing.Size(131, 40)
        Me.CnclButton.TabIndex = 21
        Me.CnclButton.TabStop = False
        Me.CnclButton.Text = "キャンセル"
        Me.CnclButton.UseVisualStyleBackColor = False
        '
        'OKbutton
        '
        Me.OKbutton.BackColor = System.Drawing.SystemColors.Control
        Me.OKbutton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKbutton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKbutton.ForeColor = System.Drawing.Color.Blue
        Me.OKbutton.Location = New System.Drawing.Point(487, 406)
        Me.OKbutton.Name = "OKbutton"
        Me.OKbutton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKbutton.Size = New System.Drawing.Size(132, 40)
        Me.OKbutton.TabIndex = 13
        Me.OKbutton.Text = "OK"
        Me.OKbutton.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.Yellow
        Me.Label8.Location = New System.Drawing.Point(427, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(238, 30)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "訳語エントリ限定表示項目"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OptMark
        '
        Me.OptMark.ForeColor = System.Drawing.Color.Black
        Me.OptMark.Location = New System.Drawing.Point(34, 56)
        Me.OptMark.Name = "OptMark"
        Me.OptMark.Size = New System.Drawing.Size(354, 40)
        Me.OptMark.TabIndex = 37
        Me.OptMark.Text = "最も優先順位の高いTOBの訳語エントリを青色でマークする"
        '
        'optDisplayUnit
        '
        Me.optDisplayUnit.Controls.Add(Me.optSelectAll)
        Me.optDisplayUnit.Controls.Add(Me.optSelectTob)
        Me.optDisplayUnit.ForeColor = System.Drawing.Color.Black
        Me.optDisplayUnit.Location = New System.Drawing.Point(34, 251)
        Me.optDisplayUnit.Name = "optDisplayUnit"
        Me.optDisplayUnit.Size = New System.Drawing.Size(343, 85)
        Me.optDisplayUnit.TabIndex = 38
        Me.optDisplayUnit.TabStop = False
        Me.optDisplayUnit.Text = "表示対象訳語エントリの選択"
        '
        'optSelectAll
        '
        Me.optSelectAll.AutoSize = True
        Me.optSelectAll.ForeColor = System.Drawing.Color.Black
        Me.optSelectAll.Location = New System.Drawing.Point(21, 50)
        Me.optSelectAll.Name = "optSelectAll"
        Me.optSelectAll.Size = New System.Drawing.Size(149, 19)
        Me.optSelectAll.TabIndex = 1
        Me.optSelectAll.TabStop = True
        Me.optSelectAll.Text = "すべての訳語エントリ"
        Me.optSelectAll.UseVisualStyleBackColor = True
        '
        'optSelectTob
        '
        Me.optSelectTob.AutoSize = True
        Me.optSelectTob.ForeColor = System.Drawing.Color.Black
        Me.optSelectTob.Location = New System.Drawing.Point(21, 22)
        Me.optSelectTob.Name = "optSelectTob"
        Me.optSelectTob.Size = New System.Drawing.Size(267, 19)
        Me.optSelectTob.TabIndex = 0
        Me.optSelectTob.TabStop = True
        Me.optSelectTob.Text = "最も優先順位の高いTOBの訳語エントリ"
        Me.optSelectTob.UseVisualStyleBackColor = True
        '
        'OptMerge
        '
        Me.OptMerge.AutoSize = True
        Me.OptMerge.Location = New System.Drawing.Point(34, 355)
        Me.OptMerge.Name = "OptMerge"
        Me.OptMerge.Size = New System.Drawing.Size(303, 19)
        Me.OptMerge.TabIndex = 80
        Me.OptMerge.Text = "同じ原語・品詞の訳語エントリの項目をまとめる"
        Me.OptMerge.UseVisualStyleBackColor = True
        '
        'OptEditItem
        '
        Me.OptEditItem.Controls.Add(Me.OptSeperateItems)
        Me.OptEditItem.Controls.Add(Me.OptLinkItems)
        Me.OptEditItem.Location = New System.Drawing.Point(34, 149)
        Me.OptEditItem.Name = "OptEditItem"
        Me.OptEditItem.Size = New System.Drawing.Size(343, 83)
        Me.OptEditItem.TabIndex = 81
        Me.OptEditItem.TabStop = False
        Me.OptEditItem.Text = "項目単位の改行"
        '
        'OptSeperateItems
        '
        Me.OptSeperateItems.AutoSize = True
        Me.OptSeperateItems.Location = New System.Drawing.Point(21, 50)
        Me.OptSeperateItems.Name = "OptSeperateItems"
        Me.OptSeperateItems.Size = New System.Drawing.Size(82, 19)
        Me.OptSeperateItems.TabIndex = 1
        Me.OptSeperateItems.TabStop = True
        Me.OptSeperateItems.Text = "改行する"
        Me.OptSeperateItems.UseVisualStyleBackColor = True
        '
        'OptLinkItems
        '
        Me.OptLinkItems.AutoSize = True
        Me.OptLinkItems.Location = New System.Drawing.Point(21, 22)
        Me.OptLinkItems.Name = "OptLinkItems"
        Me.OptLinkItems.Size = New System.Drawing.Size(171, 19)
        Me.OptLinkItems.TabIndex = 0
        Me.OptLinkItems.TabStop = True
        Me.OptLinkItems.Text = "改行しない（圧縮リスト）"
        Me.OptLinkItems.UseVisualStyleBackColor = True
        '
        'OptOtherFrame
        '
        Me.OptOtherFrame.AutoSize = True
        Me.OptOtherFrame.Location = New System.Drawing.Point(428, 200)
        Me.OptOtherFrame.Name = "OptOtherFrame"
        Me.OptOtherFrame.Size = New System.Drawing.Size(204, 19)
        Me.OptOtherFrame.TabIndex = 82
        Me.OptOtherFrame.Text = "用例・解説を別枠に表示する"
        Me.OptOtherFrame.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(417, 174)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(303, 15)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "-------------------------------------"
        '
        'frmMainOption
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(786, 487)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OptOtherFrame)
        Me.Controls.Add(Me.OptEditItem)
        Me.Controls.Add(Me.OptMerge)
        Me.Controls.Add(Me.optDisplayUnit)
        Me.Controls.Add(Me.OptMark)
        Me.Controls.Add(Me.OptCR)
        Me.Controls.Add(Me.optJWD)
        Me.Controls.Add(Me.optIncludeDicName)
        Me.Controls.Add(Me.optLVL)
        Me.Controls.Add(Me.optPAT)
        Me.Controls.Add(Me.optKAT)
        Me.Controls.Add(Me.optLET)
        Me.Controls.Add(Me.optORG)
        Me.Controls.Add(Me.optCLS)
        Me.Controls.Add(Me.optEXP)
        Me.Controls.Add(Me.ResetOptionButton)
        Me.Controls.Add(Me.CnclButton)
        Me.Controls.Add(Me.OKbutton)
        Me.Controls.Add(Me.Label8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMainOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "検索オプション"
        Me.optDisplayUnit.ResumeLayout(False)
        Me.optDisplayUnit.PerformLayout()
        Me.OptEditItem.ResumeLayout(False)
        Me.OptEditItem.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents OptCR As System.Windows.Forms.CheckBox
	Public WithEvents optJWD As System.Windows.Forms.CheckBox
	Public WithEvents optIncludeDicName As System.Windows.Forms.CheckBox
	Public WithEvents optLVL As System.Windows.Forms.CheckBox
	Public WithEvents optPAT As System.Windows.Forms.CheckBox
	Public WithEvents optKAT As System.Windows.Forms.CheckBox
	Public WithEvents optLET As System.Windows.Forms.CheckBox
	Public WithEvents optORG As System.Windows.Forms.CheckBox
	Public WithEvents optCLS As System.Windows.Forms.CheckBox
    Public WithEvents optEXP As System.Windows.Forms.CheckBox
	Public WithEvents ResetOptionButton As System.Windows.Forms.Button
	Public WithEvents OKbutton As System.Windows.Forms.Button
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents CnclButton As System.Windows.Forms.Button
    Friend WithEvents optDisplayUnit As System.Windows.Forms.GroupBox
    Public WithEvents optSelectAll As System.Windows.Forms.RadioButton
    Public WithEvents optSelectTob As System.Windows.Forms.RadioButton
    Public WithEvents OptMerge As System.Windows.Forms.CheckBox
    Friend WithEvents OptEditItem As System.Windows.Forms.GroupBox
    Public WithEvents OptSeperateItems As System.Windows.Forms.RadioButton
    Public WithEvents OptLinkItems As System.Windows.Forms.RadioButton
    Public WithEvents OptOtherFrame As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents OptMark As System.Windows.Forms.CheckBox
#End Region 
End Class
