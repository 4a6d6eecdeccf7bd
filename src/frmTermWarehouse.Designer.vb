<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTermWarehouse
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GlossaryWindow As System.Windows.Forms.ListBox
    Friend WithEvents OpeSwitch As System.Windows.Forms.GroupBox
    Friend WithEvents TwhActive As System.Windows.Forms.RadioButton
    Friend WithEvents TwhStop As System.Windows.Forms.RadioButton
    Friend WithEvents WriteButton As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents KeyEntry As System.Windows.Forms.TextBox
    Public WithEvents nEntries As System.Windows.Forms.Label
    Public WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents EntryContent As System.Windows.Forms.RichTextBox
    Public WithEvents Command3 As System.Windows.Forms.Button
    Friend WithEvents Message2 As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GlossaryProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTermWarehouse))
        Me.GlossaryWindow = New System.Windows.Forms.ListBox
        Me.OpeSwitch = New System.Windows.Forms.GroupBox
        Me.TwhStop = New System.Windows.Forms.RadioButton
        Me.TwhActive = New System.Windows.Forms.RadioButton
        Me.WriteButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.KeyEntry = New System.Windows.Forms.TextBox
        Me.nEntries = New System.Windows.Forms.Label
        Me.ClearButton = New System.Windows.Forms.Button
        Me.EntryContent = New System.Windows.Forms.RichTextBox
        Me.Command3 = New System.Windows.Forms.Button
        Me.Message2 = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.GlossaryProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.OpeSwitch.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GlossaryWindow
        '
        Me.GlossaryWindow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GlossaryWindow.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GlossaryWindow.ForeColor = System.Drawing.Color.Maroon
        Me.GlossaryWindow.ItemHeight = 23
        Me.GlossaryWindow.Location = New System.Drawing.Point(284, 44)
        Me.GlossaryWindow.Name = "GlossaryWindow"
        Me.GlossaryWindow.Size = New System.Drawing.Size(235, 165)
        Me.GlossaryWindow.TabIndex = 0
        Me.GlossaryWindow.TabStop = False
        '
        'OpeSwitch
        '
        Me.OpeSwitch.Controls.Add(Me.TwhStop)
        Me.OpeSwitch.Controls.Add(Me.TwhActive)
        Me.OpeSwitch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.OpeSwitch.Location = New System.Drawing.Point(22, 12)
        Me.OpeSwitch.Name = "OpeSwitch"
        Me.OpeSwitch.Size = New System.Drawing.Size(236, 70)
        Me.OpeSwitch.TabIndex = 1
        Me.OpeSwitch.TabStop = False
        Me.OpeSwitch.Text = "倉庫の稼動切替"
        '
        'TwhStop
        '
        Me.TwhStop.Location = New System.Drawing.Point(125, 24)
        Me.TwhStop.Name = "TwhStop"
        Me.TwhStop.Size = New System.Drawing.Size(100, 30)
        Me.TwhStop.TabIndex = 1
        Me.TwhStop.Text = "停止"
        '
        'TwhActive
        '
        Me.TwhActive.Location = New System.Drawing.Point(28, 24)
        Me.TwhActive.Name = "TwhActive"
        Me.TwhActive.Size = New System.Drawing.Size(90, 30)
        Me.TwhActive.TabIndex = 0
        Me.TwhActive.Text = "稼動"
        '
        'WriteButton
        '
        Me.WriteButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.WriteButton.Location = New System.Drawing.Point(22, 121)
        Me.WriteButton.Name = "WriteButton"
        Me.WriteButton.Size = New System.Drawing.Size(236, 51)
        Me.WriteButton.TabIndex = 3
        Me.WriteButton.Text = "訳語集出力"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(347, 238)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(79, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "登録数 ："
        '
        'KeyEntry
        '
        Me.KeyEntry.AcceptsReturn = True
        Me.KeyEntry.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KeyEntry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.KeyEntry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyEntry.Location = New System.Drawing.Point(284, 14)
        Me.KeyEntry.MaxLength = 0
        Me.KeyEntry.Name = "KeyEntry"
        Me.KeyEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KeyEntry.Size = New System.Drawing.Size(235, 22)
        Me.KeyEntry.TabIndex = 17
        '
        'nEntries
        '
        Me.nEntries.BackColor = System.Drawing.Color.Transparent
        Me.nEntries.Cursor = System.Windows.Forms.Cursors.Default
        Me.nEntries.ForeColor = System.Drawing.Color.White
        Me.nEntries.Location = New System.Drawing.Point(430, 238)
        Me.nEntries.Name = "nEntries"
        Me.nEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nEntries.Size = New System.Drawing.Size(74, 16)
        Me.nEntries.TabIndex = 18
        Me.nEntries.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClearButton
        '
        Me.ClearButton.BackColor = System.Drawing.Color.Gray
        Me.ClearButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClearButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClearButton.Location = New System.Drawing.Point(22, 172)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClearButton.Size = New System.Drawing.Size(236, 60)
        Me.ClearButton.TabIndex = 19
        Me.ClearButton.Text = "保管倉庫を空にする"
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'EntryContent
        '
        Me.EntryContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EntryContent.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EntryContent.Location = New System.Drawing.Point(22, 262)
        Me.EntryContent.Name = "EntryContent"
        Me.EntryContent.Size = New System.Drawing.Size(504, 80)
        Me.EntryContent.TabIndex = 20
        Me.EntryContent.Text = ""
        '
        'Command3
        '
        Me.Command3.BackColor = System.Drawing.Color.Gray
        Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Command3.Location = New System.Drawing.Point(414, 358)
        Me.Command3.Name = "Command3"
        Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command3.Size = New System.Drawing.Size(112, 50)
        Me.Command3.TabIndex = 22
        Me.Command3.Text = "閉じる"
        Me.Command3.UseVisualStyleBackColor = False
        '
        'Message2
        '
        Me.Message2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Message2.Location = New System.Drawing.Point(22, 360)
        Me.Message2.Name = "Message2"
        Me.Message2.Size = New System.Drawing.Size(381, 40)
        Me.Message2.TabIndex = 24
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "doc1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GlossaryProgress})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 427)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(553, 31)
        Me.ToolStrip1.TabIndex = 25
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'GlossaryProgress
        '
        Me.GlossaryProgress.Name = "GlossaryProgress"
        Me.GlossaryProgress.Size = New System.Drawing.Size(140, 28)
        '
        'frmTermWarehouse
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(553, 458)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Message2)
        Me.Controls.Add(Me.Command3)
        Me.Controls.Add(Me.EntryContent)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.KeyEntry)
        Me.Controls.Add(Me.nEntries)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.WriteButton)
        Me.Controls.Add(Me.OpeSwitch)
        Me.Controls.Add(Me.GlossaryWindow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTermWarehouse"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "抽出訳語保管倉庫"
        Me.TopMost = True
        Me.OpeSwitch.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
