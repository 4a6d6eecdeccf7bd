Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetExample As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents GetExample1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetExample2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Internet1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Internet2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents プロジェクト登録簿を開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents プロジェクト登録簿を閉じるCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 訳語保管倉庫を開くOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 訳語保管倉庫を閉じるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents KeyEntry As System.Windows.Forms.ComboBox
    Friend WithEvents TobSelection As System.Windows.Forms.GroupBox
    Friend WithEvents AllCount As System.Windows.Forms.Label
    Friend WithEvents TlistAllTob As System.Windows.Forms.RadioButton
    Friend WithEvents SelCount As System.Windows.Forms.Label
    Friend WithEvents TlistSelectedTob As System.Windows.Forms.RadioButton
    Friend WithEvents RetrvButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RetrieveMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RetrieveItem As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TOBlist As System.Windows.Forms.ListBox
    Friend WithEvents TermListWindow As System.Windows.Forms.RichTextBox
    Friend WithEvents InputCaption As System.Windows.Forms.TextBox
    Friend WithEvents AbbListWindow As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AbbAllCount As System.Windows.Forms.Label
    Friend WithEvents AbbAllTob As System.Windows.Forms.RadioButton
    Friend WithEvents AbbSelCount As System.Windows.Forms.Label
    Friend WithEvents AbbSelectedTob As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button

End Class
