Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents プロジェクトToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 訳語保管倉庫ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip

    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SubSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ListOrder As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ListItem As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents CharSize As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents MarkColor1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents MarkColor2 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RetKey As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents HH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 発生順 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents アルファベット順 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents すべての項目FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 限定項目LToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 中MToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 小ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 赤ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 緑ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 黒ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 赤ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 緑ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 黒ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermList As System.Windows.Forms.RichTextBox
    Friend WithEvents SourceText As System.Windows.Forms.RichTextBox
    Friend WithEvents SampleList As System.Windows.Forms.RichTextBox
    Friend WithEvents SharedContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
