Partial Class frmTobDetail
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

	'Form は Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTobDetail))
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.ApplicationField = New System.Windows.Forms.RichTextBox
        Me.GlossaryName = New System.Windows.Forms.RichTextBox
        Me.GlossaryComment = New System.Windows.Forms.RichTextBox
        Me.OriginalDocument = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.History = New System.Windows.Forms.RichTextBox
        Me.EditorsMemo = New System.Windows.Forms.RichTextBox
        Me.Publisher = New System.Windows.Forms.RichTextBox
        Me.Editors = New System.Windows.Forms.RichTextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me.TobType = New System.Windows.Forms.Label
        Me.GlossaryHeader = New System.Windows.Forms.Label
        Me.TermType = New System.Windows.Forms.Label
        Me.FileSize = New System.Windows.Forms.Label
        Me.CreationDate = New System.Windows.Forms.Label
        Me.FilePath = New System.Windows.Forms.TextBox
        Me.NoOfEntries = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Extract = New System.Windows.Forms.Label
        Me.TobList = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Command2 = New System.Windows.Forms.Button
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(135, 25)
        Me.SSTab1.Location = New System.Drawing.Point(12, 8)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(549, 376)
        Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.SSTab1.TabIndex = 7
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.Color.White
        Me._SSTab1_TabPage0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._SSTab1_TabPage0.Controls.Add(Me.ApplicationField)
        Me._SSTab1_TabPage0.Controls.Add(Me.GlossaryName)
        Me._SSTab1_TabPage0.Controls.Add(Me.GlossaryComment)
        Me._SSTab1_TabPage0.Controls.Add(Me.OriginalDocument)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label1)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label2)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label17)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label18)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 29)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(541, 343)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "訳語集"
        '
        'ApplicationField
        '
        Me.ApplicationField.BackColor = System.Drawing.Color.White
        Me.ApplicationField.Location = New System.Drawing.Point(60, 69)
        Me.ApplicationField.Name = "ApplicationField"
        Me.ApplicationField.ReadOnly = True
        Me.ApplicationField.Size = New System.Drawing.Size(476, 24)
        Me.ApplicationField.TabIndex = 3
        Me.ApplicationField.Text = ""
        '
        'GlossaryName
        '
        Me.GlossaryName.BackColor = System.Drawing.Color.White
        Me.GlossaryName.Location = New System.Drawing.Point(60, -1)
        Me.GlossaryName.Name = "GlossaryName"
        Me.GlossaryName.ReadOnly = True
        Me.GlossaryName.Size = New System.Drawing.Size(476, 24)
        Me.GlossaryName.TabIndex = 1
        Me.GlossaryName.Text = ""
        '
        'GlossaryComment
        '
        Me.GlossaryComment.BackColor = System.Drawing.Color.White
        Me.GlossaryComment.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.GlossaryComment.Location = New System.Drawing.Point(60, 93)
        Me.GlossaryComment.Name = "GlossaryComment"
        Me.GlossaryComment.ReadOnly = True
        Me.GlossaryComment.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.GlossaryComment.Size = New System.Drawing.Size(472, 248)
        Me.GlossaryComment.TabIndex = 4
        Me.GlossaryComment.Text = ""
        '
        'OriginalDocument
        '
        Me.OriginalDocument.BackColor = System.Drawing.Color.White
        Me.OriginalDocument.Location = New System.Drawing.Point(60, 24)
        Me.OriginalDocument.Name = "OriginalDocument"
        Me.OriginalDocument.ReadOnly = True
        Me.OriginalDocument.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.OriginalDocument.Size = New System.Drawing.Size(476, 45)
        Me.OriginalDocument.TabIndex = 2
        Me.OriginalDocument.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, -1)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(60, 24)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "訳語集名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(60, 252)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "内  容 "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(0, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(60, 24)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "分  類"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(0, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(60, 45)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "文 書 名"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me._SSTab1_TabPage1.Controls.Add(Me.History)
        Me._SSTab1_TabPage1.Controls.Add(Me.EditorsMemo)
        Me._SSTab1_TabPage1.Controls.Add(Me.Publisher)
        Me._SSTab1_TabPage1.Controls.Add(Me.Editors)
        Me._SSTab1_TabPage1.Controls.Add(Me.Label12)
        Me._SSTab1_TabPage1.Controls.Add(Me.Label11)
        Me._SSTab1_TabPage1.Controls.Add(Me.Label10)
        Me._SSTab1_TabPage1.Controls.Add(Me.Label9)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 29)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(541, 343)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "編　集"
        Me._SSTab1_TabPage1.Visible = False
        '
        'History
        '
        Me.History.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.History.Location = New System.Drawing.Point(60, 93)
        Me.History.Name = "History"
        Me.History.ReadOnly = True
        Me.History.Size = New System.Drawing.Size(482, 65)
        Me.History.TabIndex = 7
        Me.History.Text = ""
        '
        'EditorsMemo
        '
        Me.EditorsMemo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EditorsMemo.Location = New System.Drawing.Point(60, 158)
        Me.EditorsMemo.Name = "EditorsMemo"
        Me.EditorsMemo.ReadOnly = True
        Me.EditorsMemo.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.EditorsMemo.Size = New System.Drawing.Size(482, 186)
        Me.EditorsMemo.TabIndex = 8
        Me.EditorsMemo.Text = ""
        '
        'Publisher
        '
        Me.Publisher.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Publisher.Location = New System.Drawing.Point(60, 48)
        Me.Publisher.Name = "Publisher"
        Me.Publisher.ReadOnly = True
        Me.Publisher.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Publisher.Size = New System.Drawing.Size(482, 45)
        Me.Publisher.TabIndex = 6
        Me.Publisher.Text = ""
        '
        'Editors
        '
        Me.Editors.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Editors.Location = New System.Drawing.Point(60, 4)
        Me.Editors.Name = "Editors"
        Me.Editors.ReadOnly = True
        Me.Editors.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Editors.Size = New System.Drawing.Size(482, 45)
        Me.Editors.TabIndex = 5
        Me.Editors.Text = ""
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.ForeColor = System.Drawing.Color.Maroon
        Me.Label12.Location = New System.Drawing.Point(2, 158)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 186)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "編集メモ"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.ForeColor = System.Drawing.Color.Maroon
        Me.Label11.Location = New System.Drawing.Point(2, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 68)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "編集履歴"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.ForeColor = System.Drawing.Color.Maroon
        Me.Label10.Location = New System.Drawing.Point(2, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 45)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "発　行"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.ForeColor = System.Drawing.Color.Maroon
        Me.Label9.Location = New System.Drawing.Point(2, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 45)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "編　集"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me.TobType)
        Me._SSTab1_TabPage2.Controls.Add(Me.GlossaryHeader)
        Me._SSTab1_TabPage2.Controls.Add(Me.TermType)
        Me._SSTab1_TabPage2.Controls.Add(Me.FileSize)
        Me._SSTab1_TabPage2.Controls.Add(Me.CreationDate)
        Me._SSTab1_TabPage2.Controls.Add(Me.FilePath)
        Me._SSTab1_TabPage2.Controls.Add(Me.NoOfEntries)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 29)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(541, 343)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "ファイル"
        Me._SSTab1_TabPage2.Visible = False
        '
        'TobType
        '
        Me.TobType.ForeColor = System.Drawing.Color.Black
        Me.TobType.Location = New System.Drawing.Point(32, 87)
        Me.TobType.Name = "TobType"
        Me.TobType.Size = New System.Drawing.Size(384, 19)
        Me.TobType.TabIndex = 80
        Me.TobType.Text = "Label3"
        '
        'GlossaryHeader
        '
        Me.GlossaryHeader.BackColor = System.Drawing.SystemColors.Control
        Me.GlossaryHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.GlossaryHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GlossaryHeader.Location = New System.Drawing.Point(32, 49)
        Me.GlossaryHeader.Name = "GlossaryHeader"
        Me.GlossaryHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GlossaryHeader.Size = New System.Drawing.Size(384, 19)
        Me.GlossaryHeader.TabIndex = 78
        Me.GlossaryHeader.Text = "Label21"
        '
        'TermType
        '
        Me.TermType.BackColor = System.Drawing.SystemColors.Control
        Me.TermType.Cursor = System.Windows.Forms.Cursors.Default
        Me.TermType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TermType.Location = New System.Drawing.Point(32, 106)
        Me.TermType.Name = "TermType"
        Me.TermType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TermType.Size = New System.Drawing.Size(384, 19)
        Me.TermType.TabIndex = 79
        Me.TermType.Text = "Label21"
        '
        'FileSize
        '
        Me.FileSize.BackColor = System.Drawing.SystemColors.Control
        Me.FileSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.FileSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FileSize.Location = New System.Drawing.Point(33, 144)
        Me.FileSize.Name = "FileSize"
        Me.FileSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FileSize.Size = New System.Drawing.Size(384, 19)
        Me.FileSize.TabIndex = 74
        Me.FileSize.Text = "Label21"
        Me.FileSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CreationDate
        '
        Me.CreationDate.BackColor = System.Drawing.SystemColors.Control
        Me.CreationDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CreationDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CreationDate.Location = New System.Drawing.Point(32, 68)
        Me.CreationDate.Name = "CreationDate"
        Me.CreationDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CreationDate.Size = New System.Drawing.Size(384, 19)
        Me.CreationDate.TabIndex = 75
        Me.CreationDate.Text = "Label19"
        '
        'FilePath
        '
        Me.FilePath.AcceptsReturn = True
        Me.FilePath.BackColor = System.Drawing.SystemColors.Control
        Me.FilePath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FilePath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FilePath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FilePath.Location = New System.Drawing.Point(34, 125)
        Me.FilePath.MaxLength = 0
        Me.FilePath.Multiline = True
        Me.FilePath.Name = "FilePath"
        Me.FilePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FilePath.Size = New System.Drawing.Size(385, 13)
        Me.FilePath.TabIndex = 31
        Me.FilePath.Text = "Label20"
        '
        'NoOfEntries
        '
        Me.NoOfEntries.BackColor = System.Drawing.SystemColors.Control
        Me.NoOfEntries.Cursor = System.Windows.Forms.Cursors.Default
        Me.NoOfEntries.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NoOfEntries.ForeColor = System.Drawing.Color.Black
        Me.NoOfEntries.Location = New System.Drawing.Point(32, 30)
        Me.NoOfEntries.Name = "NoOfEntries"
        Me.NoOfEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NoOfEntries.Size = New System.Drawing.Size(384, 19)
        Me.NoOfEntries.TabIndex = 16
        Me.NoOfEntries.Text = "Label14"
        Me.NoOfEntries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Extract)
        Me.TabPage1.Controls.Add(Me.TobList)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(541, 343)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "許　可"
        '
        'Extract
        '
        Me.Extract.BackColor = System.Drawing.SystemColors.Control
        Me.Extract.Cursor = System.Windows.Forms.Cursors.Default
        Me.Extract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Extract.Location = New System.Drawing.Point(56, 63)
        Me.Extract.Name = "Extract"
        Me.Extract.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Extract.Size = New System.Drawing.Size(440, 19)
        Me.Extract.TabIndex = 90
        Me.Extract.Text = "Label19"
        '
        'TobList
        '
        Me.TobList.BackColor = System.Drawing.SystemColors.Control
        Me.TobList.Cursor = System.Windows.Forms.Cursors.Default
        Me.TobList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TobList.Location = New System.Drawing.Point(56, 144)
        Me.TobList.Name = "TobList"
        Me.TobList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TobList.Size = New System.Drawing.Size(432, 19)
        Me.TobList.TabIndex = 91
        Me.TobList.Text = "Label21"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(30, 120)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(146, 19)
        Me.Label16.TabIndex = 88
        Me.Label16.Text = "【TOB訳語一覧表の表示】"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(30, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(154, 19)
        Me.Label15.TabIndex = 86
        Me.Label15.Text = "【訳語エントリの抽出】"
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Command2.ForeColor = System.Drawing.Color.Maroon
        Me.Command2.Location = New System.Drawing.Point(454, 388)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(106, 29)
        Me.Command2.TabIndex = 37
        Me.Command2.TabStop = False
        Me.Command2.Text = "閉じる"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'frmTobDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(576, 426)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.SSTab1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTobDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "訳語集プロパティ"
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._SSTab1_TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents FilePath As System.Windows.Forms.TextBox
    Public WithEvents NoOfEntries As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Command2 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents GlossaryHeader As System.Windows.Forms.Label
    Public WithEvents FileSize As System.Windows.Forms.Label
    Public WithEvents CreationDate As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Extract As System.Windows.Forms.Label
    Public WithEvents TobList As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents TermType As System.Windows.Forms.Label
    Friend WithEvents TobType As System.Windows.Forms.Label
    Public WithEvents OriginalDocument As System.Windows.Forms.RichTextBox
    Public WithEvents Editors As System.Windows.Forms.RichTextBox
    Public WithEvents Publisher As System.Windows.Forms.RichTextBox
    Public WithEvents EditorsMemo As System.Windows.Forms.RichTextBox
    Public WithEvents GlossaryComment As System.Windows.Forms.RichTextBox
    Public WithEvents GlossaryName As System.Windows.Forms.RichTextBox
    Public WithEvents ApplicationField As System.Windows.Forms.RichTextBox
    Public WithEvents History As System.Windows.Forms.RichTextBox
#End Region
End Class
