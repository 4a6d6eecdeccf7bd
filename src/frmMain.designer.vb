Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.プロジェクトToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.プロジェクト登録簿を開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.プロジェクト登録簿を閉じるCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.終了XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.訳語保管倉庫ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.訳語保管倉庫を開くOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.訳語保管倉庫を閉じるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSetOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuShowHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUserGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuVerjon = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.TermList = New System.Windows.Forms.RichTextBox()
        Me.SharedContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.line30 = New System.Windows.Forms.ToolStripSeparator()
        Me.cMenu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cMenu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.line40 = New System.Windows.Forms.ToolStripSeparator()
        Me.cMenu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cMenu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cMenu7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubSplitter = New System.Windows.Forms.SplitContainer()
        Me.SourceText = New System.Windows.Forms.RichTextBox()
        Me.SampleList = New System.Windows.Forms.RichTextBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.HH = New System.Windows.Forms.ToolStripMenuItem()
        Me.HV = New System.Windows.Forms.ToolStripMenuItem()
        Me.VH = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOrder = New System.Windows.Forms.ToolStripSplitButton()
        Me.発生順 = New System.Windows.Forms.ToolStripMenuItem()
        Me.アルファベット順 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListItem = New System.Windows.Forms.ToolStripSplitButton()
        Me.すべての項目FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.限定項目LToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CharSize = New System.Windows.Forms.ToolStripSplitButton()
        Me.LToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.中MToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.小ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkColor1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.赤ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.緑ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.黒ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkColor2 = New System.Windows.Forms.ToolStripSplitButton()
        Me.赤ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.緑ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.黒ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RetKey = New System.Windows.Forms.ToolStripTextBox()
        Me.GetExample = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GetExample1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetExample2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Internet1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Internet2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.line10 = New System.Windows.Forms.ToolStripSeparator()
        Me.Internet3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Internet4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.line20 = New System.Windows.Forms.ToolStripSeparator()
        Me.Internet5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Internet6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Internet7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TobResetButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TermScroll = New System.Windows.Forms.VScrollBar()
        Me.TermListWindow = New System.Windows.Forms.RichTextBox()
        Me.InputCaption = New System.Windows.Forms.TextBox()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.KeyEntry = New System.Windows.Forms.ComboBox()
        Me.TobSelection = New System.Windows.Forms.GroupBox()
        Me.AllCount = New System.Windows.Forms.Label()
        Me.TlistAllTob = New System.Windows.Forms.RadioButton()
        Me.SelCount = New System.Windows.Forms.Label()
        Me.TlistSelectedTob = New System.Windows.Forms.RadioButton()
        Me.RetrvButton = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RetrieveMethod = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RetrieveItem = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TOBlist = New System.Windows.Forms.ListBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.AbrvResult = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.AbbAllCount = New System.Windows.Forms.Label()
        Me.AbbAllTob = New System.Windows.Forms.RadioButton()
        Me.AbbSelCount = New System.Windows.Forms.Label()
        Me.AbbSelectedTob = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.AbbTobList = New System.Windows.Forms.ListBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.AbbListWindow = New System.Windows.Forms.RichTextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.BackButton = New System.Windows.Forms.ToolStripButton()
        Me.ForwardButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RetKey2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSplitButton2 = New System.Windows.Forms.ToolStripSplitButton()
        Me.tab3Internet1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tab3Internet2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.line1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tab3Internet3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tab3Internet4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.line2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tab3Internet5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tab3Internet6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tab3Internet7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.InputText = New System.Windows.Forms.Button()
        Me.WarehouseIndicator = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitter.Panel1.SuspendLayout()
        Me.MainSplitter.Panel2.SuspendLayout()
        Me.MainSplitter.SuspendLayout()
        Me.SharedContextMenu.SuspendLayout()
        CType(Me.SubSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubSplitter.Panel1.SuspendLayout()
        Me.SubSplitter.Panel2.SuspendLayout()
        Me.SubSplitter.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TobSelection.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.プロジェクトToolStripMenuItem, Me.訳語保管倉庫ToolStripMenuItem, Me.設定ToolStripMenuItem, Me.ヘルプToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(645, 28)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'プロジェクトToolStripMenuItem
        '
        Me.プロジェクトToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.プロジェクト登録簿を開くToolStripMenuItem, Me.プロジェクト登録簿を閉じるCToolStripMenuItem, Me.ToolStripMenuItem2, Me.終了XToolStripMenuItem})
        Me.プロジェクトToolStripMenuItem.Name = "プロジェクトToolStripMenuItem"
        Me.プロジェクトToolStripMenuItem.Size = New System.Drawing.Size(103, 24)
        Me.プロジェクトToolStripMenuItem.Text = "プロジェクト(&P)"
        '
        'プロジェクト登録簿を開くToolStripMenuItem
        '
        Me.プロジェクト登録簿を開くToolStripMenuItem.Name = "プロジェクト登録簿を開くToolStripMenuItem"
        Me.プロジェクト登録簿を開くToolStripMenuItem.Size = New System.Drawing.Size(260, 26)
        Me.プロジェクト登録簿を開くToolStripMenuItem.Text = "プロジェクト登録簿を開く(&O)"
        '
        'プロジェクト登録簿を閉じるCToolStripMenuItem
        '
        Me.プロジェクト登録簿を閉じるCToolStripMenuItem.Name = "プロジェクト登録簿を閉じるCToolStripMenuItem"
        Me.プロジェクト登録簿を閉じるCToolStripMenuItem.Size = New System.Drawing.Size(260, 26)
        Me.プロジェクト登録簿を閉じるCToolStripMenuItem.Text = "プロジェクト登録簿を閉じる(&C)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(257, 6)
        '
        '終了XToolStripMenuItem
        '
        Me.終了XToolStripMenuItem.Name = "終了XToolStripMenuItem"
        Me.終了XToolStripMenuItem.Size = New System.Drawing.Size(260, 26)
        Me.終了XToolStripMenuItem.Text = "終了(&X)"
        '
        '訳語保管倉庫ToolStripMenuItem
        '
        Me.訳語保管倉庫ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.訳語保管倉庫を開くOToolStripMenuItem, Me.訳語保管倉庫を閉じるToolStripMenuItem})
        Me.訳語保管倉庫ToolStripMenuItem.Name = "訳語保管倉庫ToolStripMenuItem"
        Me.訳語保管倉庫ToolStripMenuItem.Size = New System.Drawing.Size(135, 24)
        Me.訳語保管倉庫ToolStripMenuItem.Text = "訳語保管倉庫(&W)"
        '
        '訳語保管倉庫を開くOToolStripMenuItem
        '
        Me.訳語保管倉庫を開くOToolStripMenuItem.Name = "訳語保管倉庫を開くOToolStripMenuItem"
        Me.訳語保管倉庫を開くOToolStripMenuItem.Size = New System.Drawing.Size(241, 26)
        Me.訳語保管倉庫を開くOToolStripMenuItem.Text = "訳語保管倉庫を開く(&O)"
        '
        '訳語保管倉庫を閉じるToolStripMenuItem
        '
        Me.訳語保管倉庫を閉じるToolStripMenuItem.Name = "訳語保管倉庫を閉じるToolStripMenuItem"
        Me.訳語保管倉庫を閉じるToolStripMenuItem.Size = New System.Drawing.Size(241, 26)
        Me.訳語保管倉庫を閉じるToolStripMenuItem.Text = "訳語保管倉庫を閉じる(&C)"
        '
        '設定ToolStripMenuItem
        '
        Me.設定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSetOption})
        Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
        Me.設定ToolStripMenuItem.Size = New System.Drawing.Size(69, 24)
        Me.設定ToolStripMenuItem.Text = "設定(&S)"
        '
        'MenuSetOption
        '
        Me.MenuSetOption.Name = "MenuSetOption"
        Me.MenuSetOption.Size = New System.Drawing.Size(189, 26)
        Me.MenuSetOption.Text = "検索オプション(O)"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuShowHelp, Me.MenuUserGroup, Me.MenuVerjon})
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(77, 24)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'MenuShowHelp
        '
        Me.MenuShowHelp.Name = "MenuShowHelp"
        Me.MenuShowHelp.Size = New System.Drawing.Size(187, 26)
        Me.MenuShowHelp.Text = "目次(&C)"
        '
        'MenuUserGroup
        '
        Me.MenuUserGroup.Name = "MenuUserGroup"
        Me.MenuUserGroup.Size = New System.Drawing.Size(187, 26)
        Me.MenuUserGroup.Text = "ユーザー会(&U)"
        '
        'MenuVerjon
        '
        Me.MenuVerjon.Name = "MenuVerjon"
        Me.MenuVerjon.Size = New System.Drawing.Size(187, 26)
        Me.MenuVerjon.Text = "バージョン情報(&V)"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(110, 24)
        Me.TabControl1.Location = New System.Drawing.Point(0, 28)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(645, 483)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.MainSplitter)
        Me.TabPage1.Controls.Add(Me.ToolStrip2)
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(637, 451)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "一括訳語検索"
        '
        'MainSplitter
        '
        Me.MainSplitter.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.Location = New System.Drawing.Point(4, 41)
        Me.MainSplitter.Margin = New System.Windows.Forms.Padding(4)
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'MainSplitter.Panel1
        '
        Me.MainSplitter.Panel1.Controls.Add(Me.TermList)
        Me.MainSplitter.Panel1MinSize = 50
        '
        'MainSplitter.Panel2
        '
        Me.MainSplitter.Panel2.Controls.Add(Me.SubSplitter)
        Me.MainSplitter.Size = New System.Drawing.Size(629, 406)
        Me.MainSplitter.SplitterDistance = 121
        Me.MainSplitter.SplitterWidth = 1
        Me.MainSplitter.TabIndex = 1
        '
        'TermList
        '
        Me.TermList.ContextMenuStrip = Me.SharedContextMenu
        Me.TermList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TermList.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TermList.Location = New System.Drawing.Point(0, 0)
        Me.TermList.Margin = New System.Windows.Forms.Padding(4)
        Me.TermList.Name = "TermList"
        Me.TermList.Size = New System.Drawing.Size(629, 121)
        Me.TermList.TabIndex = 0
        Me.TermList.Text = ""
        '
        'SharedContextMenu
        '
        Me.SharedContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.SharedContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripMenuItem1, Me.cMenu1, Me.cMenu2, Me.line30, Me.cMenu3, Me.cMenu4, Me.line40, Me.cMenu5, Me.cMenu6, Me.cMenu7})
        Me.SharedContextMenu.Name = "SharedContextMenu"
        Me.SharedContextMenu.Size = New System.Drawing.Size(131, 262)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.CutToolStripMenuItem.Text = "切り取り"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.CopyToolStripMenuItem.Text = "コピー"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(130, 24)
        Me.PasteToolStripMenuItem.Text = "貼り付け"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(127, 6)
        '
        'cMenu1
        '
        Me.cMenu1.Name = "cMenu1"
        Me.cMenu1.Size = New System.Drawing.Size(130, 24)
        Me.cMenu1.Text = "1"
        '
        'cMenu2
        '
        Me.cMenu2.Name = "cMenu2"
        Me.cMenu2.Size = New System.Drawing.Size(130, 24)
        Me.cMenu2.Text = "2"
        '
        'line30
        '
        Me.line30.Name = "line30"
        Me.line30.Size = New System.Drawing.Size(127, 6)
        '
        'cMenu3
        '
        Me.cMenu3.Name = "cMenu3"
        Me.cMenu3.Size = New System.Drawing.Size(130, 24)
        Me.cMenu3.Text = "3"
        '
        'cMenu4
        '
        Me.cMenu4.Name = "cMenu4"
        Me.cMenu4.Size = New System.Drawing.Size(130, 24)
        Me.cMenu4.Text = "4"
        '
        'line40
        '
        Me.line40.Name = "line40"
        Me.line40.Size = New System.Drawing.Size(127, 6)
        '
        'cMenu5
        '
        Me.cMenu5.Name = "cMenu5"
        Me.cMenu5.Size = New System.Drawing.Size(130, 24)
        Me.cMenu5.Text = "5"
        '
        'cMenu6
        '
        Me.cMenu6.Name = "cMenu6"
        Me.cMenu6.Size = New System.Drawing.Size(130, 24)
        Me.cMenu6.Text = "6"
        '
        'cMenu7
        '
        Me.cMenu7.Name = "cMenu7"
        Me.cMenu7.Size = New System.Drawing.Size(130, 24)
        Me.cMenu7.Text = "7"
        '
        'SubSplitter
        '
        Me.SubSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubSplitter.Location = New System.Drawing.Point(0, 0)
        Me.SubSplitter.Margin = New System.Windows.Forms.Padding(4)
        Me.SubSplitter.Name = "SubSplitter"
        Me.SubSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SubSplitter.Panel1
        '
        Me.SubSplitter.Panel1.Controls.Add(Me.SourceText)
        Me.SubSplitter.Panel1MinSize = 4
        '
        'SubSplitter.Panel2
        '
        Me.SubSplitter.Panel2.Controls.Add(Me.SampleList)
        Me.SubSplitter.Panel2MinSize = 4
        Me.SubSplitter.Size = New System.Drawing.Size(629, 284)
        Me.SubSplitter.SplitterDistance = 147
        Me.SubSplitter.SplitterWidth = 1
        Me.SubSplitter.TabIndex = 0
        '
        'SourceText
        '
        Me.SourceText.ContextMenuStrip = Me.SharedContextMenu
        Me.SourceText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourceText.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SourceText.Location = New System.Drawing.Point(0, 0)
        Me.SourceText.Margin = New System.Windows.Forms.Padding(4)
        Me.SourceText.Name = "SourceText"
        Me.SourceText.Size = New System.Drawing.Size(629, 147)
        Me.SourceText.TabIndex = 0
        Me.SourceText.Text = ""
        '
        'SampleList
        '
        Me.SampleList.ContextMenuStrip = Me.SharedContextMenu
        Me.SampleList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SampleList.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SampleList.Location = New System.Drawing.Point(0, 0)
        Me.SampleList.Margin = New System.Windows.Forms.Padding(4)
        Me.SampleList.Name = "SampleList"
        Me.SampleList.Size = New System.Drawing.Size(629, 136)
        Me.SampleList.TabIndex = 0
        Me.SampleList.Text = ""
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButton1, Me.ListOrder, Me.ListItem, Me.CharSize, Me.MarkColor1, Me.MarkColor2, Me.ToolStripSeparator1, Me.RetKey, Me.GetExample, Me.ToolStripDropDownButton2})
        Me.ToolStrip2.Location = New System.Drawing.Point(4, 4)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(629, 37)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "インターネットアクセス"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HH, Me.HV, Me.VH})
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(39, 34)
        Me.ToolStripSplitButton1.Text = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.ToolTipText = "分割線の変更"
        '
        'HH
        '
        Me.HH.Name = "HH"
        Me.HH.Size = New System.Drawing.Size(116, 26)
        Me.HH.Text = "H+H"
        '
        'HV
        '
        Me.HV.Name = "HV"
        Me.HV.Size = New System.Drawing.Size(116, 26)
        Me.HV.Text = "H+V"
        '
        'VH
        '
        Me.VH.Name = "VH"
        Me.VH.Size = New System.Drawing.Size(116, 26)
        Me.VH.Text = "V+H"
        '
        'ListOrder
        '
        Me.ListOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ListOrder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.発生順, Me.アルファベット順})
        Me.ListOrder.Image = CType(resources.GetObject("ListOrder.Image"), System.Drawing.Image)
        Me.ListOrder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ListOrder.Name = "ListOrder"
        Me.ListOrder.Size = New System.Drawing.Size(39, 34)
        Me.ListOrder.Text = "O"
        Me.ListOrder.ToolTipText = "表示順序"
        '
        '発生順
        '
        Me.発生順.Name = "発生順"
        Me.発生順.ShortcutKeyDisplayString = ""
        Me.発生順.Size = New System.Drawing.Size(194, 26)
        Me.発生順.Tag = ""
        Me.発生順.Text = "発生順(O)"
        Me.発生順.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'アルファベット順
        '
        Me.アルファベット順.Name = "アルファベット順"
        Me.アルファベット順.Size = New System.Drawing.Size(194, 26)
        Me.アルファベット順.Text = "アルファベット順(A)"
        Me.アルファベット順.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ListItem
        '
        Me.ListItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ListItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.すべての項目FToolStripMenuItem, Me.限定項目LToolStripMenuItem})
        Me.ListItem.Image = CType(resources.GetObject("ListItem.Image"), System.Drawing.Image)
        Me.ListItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ListItem.Name = "ListItem"
        Me.ListItem.Size = New System.Drawing.Size(35, 34)
        Me.ListItem.Text = "L"
        Me.ListItem.ToolTipText = "表示項目"
        '
        'すべての項目FToolStripMenuItem
        '
        Me.すべての項目FToolStripMenuItem.Name = "すべての項目FToolStripMenuItem"
        Me.すべての項目FToolStripMenuItem.Size = New System.Drawing.Size(191, 26)
        Me.すべての項目FToolStripMenuItem.Text = "すべての項目(F)"
        '
        '限定項目LToolStripMenuItem
        '
        Me.限定項目LToolStripMenuItem.Name = "限定項目LToolStripMenuItem"
        Me.限定項目LToolStripMenuItem.Size = New System.Drawing.Size(191, 26)
        Me.限定項目LToolStripMenuItem.Text = "限定表示項目(L)"
        '
        'CharSize
        '
        Me.CharSize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CharSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LToolStripMenuItem, Me.中MToolStripMenuItem, Me.小ToolStripMenuItem})
        Me.CharSize.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CharSize.Image = CType(resources.GetObject("CharSize.Image"), System.Drawing.Image)
        Me.CharSize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CharSize.Name = "CharSize"
        Me.CharSize.Size = New System.Drawing.Size(44, 34)
        Me.CharSize.Text = "中"
        Me.CharSize.ToolTipText = "文字サイズ"
        '
        'LToolStripMenuItem
        '
        Me.LToolStripMenuItem.Name = "LToolStripMenuItem"
        Me.LToolStripMenuItem.Size = New System.Drawing.Size(101, 28)
        Me.LToolStripMenuItem.Text = "大"
        '
        '中MToolStripMenuItem
        '
        Me.中MToolStripMenuItem.Name = "中MToolStripMenuItem"
        Me.中MToolStripMenuItem.Size = New System.Drawing.Size(101, 28)
        Me.中MToolStripMenuItem.Text = "中"
        '
        '小ToolStripMenuItem
        '
        Me.小ToolStripMenuItem.Name = "小ToolStripMenuItem"
        Me.小ToolStripMenuItem.Size = New System.Drawing.Size(101, 28)
        Me.小ToolStripMenuItem.Text = "小"
        '
        'MarkColor1
        '
        Me.MarkColor1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MarkColor1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.赤ToolStripMenuItem, Me.緑ToolStripMenuItem, Me.黒ToolStripMenuItem})
        Me.MarkColor1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MarkColor1.Image = CType(resources.GetObject("MarkColor1.Image"), System.Drawing.Image)
        Me.MarkColor1.ImageTransparentColor = System.Drawing.Color.Red
        Me.MarkColor1.Name = "MarkColor1"
        Me.MarkColor1.Size = New System.Drawing.Size(52, 34)
        Me.MarkColor1.Text = "■"
        Me.MarkColor1.ToolTipText = "訳語一覧表マークカラー"
        '
        '赤ToolStripMenuItem
        '
        Me.赤ToolStripMenuItem.Name = "赤ToolStripMenuItem"
        Me.赤ToolStripMenuItem.Size = New System.Drawing.Size(112, 34)
        Me.赤ToolStripMenuItem.Text = "赤"
        '
        '緑ToolStripMenuItem
        '
        Me.緑ToolStripMenuItem.Name = "緑ToolStripMenuItem"
        Me.緑ToolStripMenuItem.Size = New System.Drawing.Size(112, 34)
        Me.緑ToolStripMenuItem.Text = "緑"
        '
        '黒ToolStripMenuItem
        '
        Me.黒ToolStripMenuItem.Name = "黒ToolStripMenuItem"
        Me.黒ToolStripMenuItem.Size = New System.Drawing.Size(112, 34)
        Me.黒ToolStripMenuItem.Text = "黒"
        '
        'MarkColor2
        '
        Me.MarkColor2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MarkColor2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.赤ToolStripMenuItem1, Me.緑ToolStripMenuItem1, Me.黒ToolStripMenuItem1})
        Me.MarkColor2.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MarkColor2.Image = CType(resources.GetObject("MarkColor2.Image"), System.Drawing.Image)
        Me.MarkColor2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MarkColor2.Name = "MarkColor2"
        Me.MarkColor2.Size = New System.Drawing.Size(52, 34)
        Me.MarkColor2.Text = "●"
        Me.MarkColor2.ToolTipText = "原文マークカラー"
        '
        '赤ToolStripMenuItem1
        '
        Me.赤ToolStripMenuItem1.Name = "赤ToolStripMenuItem1"
        Me.赤ToolStripMenuItem1.Size = New System.Drawing.Size(112, 34)
        Me.赤ToolStripMenuItem1.Text = "赤"
        '
        '緑ToolStripMenuItem1
        '
        Me.緑ToolStripMenuItem1.Name = "緑ToolStripMenuItem1"
        Me.緑ToolStripMenuItem1.Size = New System.Drawing.Size(112, 34)
        Me.緑ToolStripMenuItem1.Text = "緑"
        '
        '黒ToolStripMenuItem1
        '
        Me.黒ToolStripMenuItem1.Name = "黒ToolStripMenuItem1"
        Me.黒ToolStripMenuItem1.Size = New System.Drawing.Size(112, 34)
        Me.黒ToolStripMenuItem1.Text = "黒"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 37)
        '
        'RetKey
        '
        Me.RetKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RetKey.Name = "RetKey"
        Me.RetKey.Size = New System.Drawing.Size(133, 37)
        Me.RetKey.ToolTipText = "検索キー"
        Me.RetKey.TextBox.MinimumSize = New System.Drawing.Size(133, 0)
        '
        'GetExample
        '
        Me.GetExample.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GetExample.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetExample1, Me.GetExample2})
        Me.GetExample.Image = CType(resources.GetObject("GetExample.Image"), System.Drawing.Image)
        Me.GetExample.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetExample.Name = "GetExample"
        Me.GetExample.Size = New System.Drawing.Size(34, 34)
        Me.GetExample.ToolTipText = "用例検索"
        '
        'GetExample1
        '
        Me.GetExample1.Name = "GetExample1"
        Me.GetExample1.Size = New System.Drawing.Size(265, 26)
        Me.GetExample1.Text = "単語を先頭に含む用例"
        '
        'GetExample2
        '
        Me.GetExample2.Name = "GetExample2"
        Me.GetExample2.Size = New System.Drawing.Size(265, 26)
        Me.GetExample2.Text = "単語を先頭以外にも含む用例"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Internet1, Me.Internet2, Me.line10, Me.Internet3, Me.Internet4, Me.line20, Me.Internet5, Me.Internet6, Me.Internet7})
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(34, 34)
        Me.ToolStripDropDownButton2.ToolTipText = "Webサイト選択"
        '
        'Internet1
        '
        Me.Internet1.Name = "Internet1"
        Me.Internet1.Size = New System.Drawing.Size(92, 26)
        Me.Internet1.Text = "1"
        '
        'Internet2
        '
        Me.Internet2.Name = "Internet2"
        Me.Internet2.Size = New System.Drawing.Size(92, 26)
        Me.Internet2.Text = "2"
        '
        'line10
        '
        Me.line10.Name = "line10"
        Me.line10.Size = New System.Drawing.Size(89, 6)
        '
        'Internet3
        '
        Me.Internet3.Name = "Internet3"
        Me.Internet3.Size = New System.Drawing.Size(92, 26)
        Me.Internet3.Text = "3"
        '
        'Internet4
        '
        Me.Internet4.Name = "Internet4"
        Me.Internet4.Size = New System.Drawing.Size(92, 26)
        Me.Internet4.Text = "4"
        '
        'line20
        '
        Me.line20.Name = "line20"
        Me.line20.Size = New System.Drawing.Size(89, 6)
        '
        'Internet5
        '
        Me.Internet5.Name = "Internet5"
        Me.Internet5.Size = New System.Drawing.Size(92, 26)
        Me.Internet5.Text = "5"
        '
        'Internet6
        '
        Me.Internet6.Name = "Internet6"
        Me.Internet6.Size = New System.Drawing.Size(92, 26)
        Me.Internet6.Text = "6"
        '
        'Internet7
        '
        Me.Internet7.Name = "Internet7"
        Me.Internet7.Size = New System.Drawing.Size(92, 26)
        Me.Internet7.Text = "7"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.TobResetButton)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.TermScroll)
        Me.TabPage2.Controls.Add(Me.TermListWindow)
        Me.TabPage2.Controls.Add(Me.InputCaption)
        Me.TabPage2.Controls.Add(Me.SelectButton)
        Me.TabPage2.Controls.Add(Me.KeyEntry)
        Me.TabPage2.Controls.Add(Me.TobSelection)
        Me.TabPage2.Controls.Add(Me.RetrvButton)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.RetrieveMethod)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.RetrieveItem)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.TOBlist)
        Me.TabPage2.ForeColor = System.Drawing.Color.Black
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(637, 451)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = " 項目別検索 "
        '
        'TobResetButton
        '
        Me.TobResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TobResetButton.BackColor = System.Drawing.Color.White
        Me.TobResetButton.ForeColor = System.Drawing.Color.Maroon
        Me.TobResetButton.Location = New System.Drawing.Point(511, 396)
        Me.TobResetButton.Name = "TobResetButton"
        Me.TobResetButton.Size = New System.Drawing.Size(95, 29)
        Me.TobResetButton.TabIndex = 51
        Me.TobResetButton.Text = "リセット"
        Me.TobResetButton.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 23)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "先頭文字"
        '
        'TermScroll
        '
        Me.TermScroll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TermScroll.Location = New System.Drawing.Point(369, 39)
        Me.TermScroll.Name = "TermScroll"
        Me.TermScroll.Size = New System.Drawing.Size(17, 408)
        Me.TermScroll.TabIndex = 49
        '
        'TermListWindow
        '
        Me.TermListWindow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TermListWindow.BackColor = System.Drawing.SystemColors.Window
        Me.TermListWindow.ContextMenuStrip = Me.SharedContextMenu
        Me.TermListWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.TermListWindow.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TermListWindow.Location = New System.Drawing.Point(8, 39)
        Me.TermListWindow.Margin = New System.Windows.Forms.Padding(4)
        Me.TermListWindow.Name = "TermListWindow"
        Me.TermListWindow.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.TermListWindow.Size = New System.Drawing.Size(361, 404)
        Me.TermListWindow.TabIndex = 46
        Me.TermListWindow.Text = ""
        '
        'InputCaption
        '
        Me.InputCaption.BackColor = System.Drawing.Color.White
        Me.InputCaption.Location = New System.Drawing.Point(81, 6)
        Me.InputCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.InputCaption.Name = "InputCaption"
        Me.InputCaption.Size = New System.Drawing.Size(100, 30)
        Me.InputCaption.TabIndex = 45
        '
        'SelectButton
        '
        Me.SelectButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectButton.BackColor = System.Drawing.Color.White
        Me.SelectButton.ForeColor = System.Drawing.Color.Maroon
        Me.SelectButton.Location = New System.Drawing.Point(413, 396)
        Me.SelectButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(95, 29)
        Me.SelectButton.TabIndex = 37
        Me.SelectButton.Text = "絞り込み"
        Me.SelectButton.UseVisualStyleBackColor = False
        '
        'KeyEntry
        '
        Me.KeyEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeyEntry.FormattingEnabled = True
        Me.KeyEntry.Location = New System.Drawing.Point(500, 302)
        Me.KeyEntry.Margin = New System.Windows.Forms.Padding(4)
        Me.KeyEntry.Name = "KeyEntry"
        Me.KeyEntry.Size = New System.Drawing.Size(107, 31)
        Me.KeyEntry.TabIndex = 36
        '
        'TobSelection
        '
        Me.TobSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TobSelection.Controls.Add(Me.AllCount)
        Me.TobSelection.Controls.Add(Me.TlistAllTob)
        Me.TobSelection.Controls.Add(Me.SelCount)
        Me.TobSelection.Controls.Add(Me.TlistSelectedTob)
        Me.TobSelection.Location = New System.Drawing.Point(412, 147)
        Me.TobSelection.Margin = New System.Windows.Forms.Padding(4)
        Me.TobSelection.Name = "TobSelection"
        Me.TobSelection.Padding = New System.Windows.Forms.Padding(4)
        Me.TobSelection.Size = New System.Drawing.Size(197, 82)
        Me.TobSelection.TabIndex = 35
        Me.TobSelection.TabStop = False
        Me.TobSelection.Text = "検索対象TOBファイル"
        '
        'AllCount
        '
        Me.AllCount.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.AllCount.AutoSize = True
        Me.AllCount.Location = New System.Drawing.Point(87, 52)
        Me.AllCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AllCount.Name = "AllCount"
        Me.AllCount.Size = New System.Drawing.Size(58, 23)
        Me.AllCount.TabIndex = 46
        Me.AllCount.Text = "Label9"
        '
        'TlistAllTob
        '
        Me.TlistAllTob.AutoSize = True
        Me.TlistAllTob.Location = New System.Drawing.Point(17, 50)
        Me.TlistAllTob.Margin = New System.Windows.Forms.Padding(4)
        Me.TlistAllTob.Name = "TlistAllTob"
        Me.TlistAllTob.Size = New System.Drawing.Size(76, 27)
        Me.TlistAllTob.TabIndex = 1
        Me.TlistAllTob.TabStop = True
        Me.TlistAllTob.Text = "すべて"
        Me.TlistAllTob.UseVisualStyleBackColor = True
        '
        'SelCount
        '
        Me.SelCount.AutoSize = True
        Me.SelCount.Location = New System.Drawing.Point(87, 25)
        Me.SelCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SelCount.Name = "SelCount"
        Me.SelCount.Size = New System.Drawing.Size(58, 23)
        Me.SelCount.TabIndex = 45
        Me.SelCount.Text = "Label8"
        '
        'TlistSelectedTob
        '
        Me.TlistSelectedTob.AutoSize = True
        Me.TlistSelectedTob.Location = New System.Drawing.Point(17, 22)
        Me.TlistSelectedTob.Margin = New System.Windows.Forms.Padding(4)
        Me.TlistSelectedTob.Name = "TlistSelectedTob"
        Me.TlistSelectedTob.Size = New System.Drawing.Size(61, 27)
        Me.TlistSelectedTob.TabIndex = 0
        Me.TlistSelectedTob.TabStop = True
        Me.TlistSelectedTob.Text = "選択"
        Me.TlistSelectedTob.UseVisualStyleBackColor = True
        '
        'RetrvButton
        '
        Me.RetrvButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RetrvButton.BackColor = System.Drawing.Color.White
        Me.RetrvButton.ForeColor = System.Drawing.Color.Maroon
        Me.RetrvButton.Location = New System.Drawing.Point(413, 357)
        Me.RetrvButton.Margin = New System.Windows.Forms.Padding(4)
        Me.RetrvButton.Name = "RetrvButton"
        Me.RetrvButton.Size = New System.Drawing.Size(193, 35)
        Me.RetrvButton.TabIndex = 33
        Me.RetrvButton.Text = "検索開始"
        Me.RetrvButton.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(412, 273)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 19)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "検索方法"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RetrieveMethod
        '
        Me.RetrieveMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RetrieveMethod.FormattingEnabled = True
        Me.RetrieveMethod.ItemHeight = 20
        Me.RetrieveMethod.Location = New System.Drawing.Point(501, 270)
        Me.RetrieveMethod.Margin = New System.Windows.Forms.Padding(4)
        Me.RetrieveMethod.Name = "RetrieveMethod"
        Me.RetrieveMethod.Size = New System.Drawing.Size(107, 31)
        Me.RetrieveMethod.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(412, 306)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 19)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "検索キー"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(412, 241)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 19)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "検索項目"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RetrieveItem
        '
        Me.RetrieveItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RetrieveItem.FormattingEnabled = True
        Me.RetrieveItem.ItemHeight = 20
        Me.RetrieveItem.Location = New System.Drawing.Point(501, 237)
        Me.RetrieveItem.Margin = New System.Windows.Forms.Padding(4)
        Me.RetrieveItem.Name = "RetrieveItem"
        Me.RetrieveItem.Size = New System.Drawing.Size(107, 31)
        Me.RetrieveItem.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(411, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 22)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "TOBファイルの選択"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TOBlist
        '
        Me.TOBlist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TOBlist.BackColor = System.Drawing.Color.White
        Me.TOBlist.ItemHeight = 23
        Me.TOBlist.Location = New System.Drawing.Point(409, 34)
        Me.TOBlist.Margin = New System.Windows.Forms.Padding(4)
        Me.TOBlist.Name = "TOBlist"
        Me.TOBlist.Size = New System.Drawing.Size(201, 96)
        Me.TOBlist.TabIndex = 24
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.AbrvResult)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Button28)
        Me.TabPage3.Controls.Add(Me.Button29)
        Me.TabPage3.Controls.Add(Me.Button30)
        Me.TabPage3.Controls.Add(Me.Button19)
        Me.TabPage3.Controls.Add(Me.Button20)
        Me.TabPage3.Controls.Add(Me.Button21)
        Me.TabPage3.Controls.Add(Me.Button22)
        Me.TabPage3.Controls.Add(Me.Button23)
        Me.TabPage3.Controls.Add(Me.Button24)
        Me.TabPage3.Controls.Add(Me.Button13)
        Me.TabPage3.Controls.Add(Me.Button14)
        Me.TabPage3.Controls.Add(Me.Button15)
        Me.TabPage3.Controls.Add(Me.Button16)
        Me.TabPage3.Controls.Add(Me.Button17)
        Me.TabPage3.Controls.Add(Me.Button18)
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.Button8)
        Me.TabPage3.Controls.Add(Me.Button9)
        Me.TabPage3.Controls.Add(Me.Button10)
        Me.TabPage3.Controls.Add(Me.Button11)
        Me.TabPage3.Controls.Add(Me.Button12)
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Controls.Add(Me.Button5)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.AbbTobList)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.AbbListWindow)
        Me.TabPage3.Location = New System.Drawing.Point(4, 28)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(637, 451)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = " 略語検索  　"
        '
        'AbrvResult
        '
        Me.AbrvResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AbrvResult.BackColor = System.Drawing.SystemColors.ControlLight
        Me.AbrvResult.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.AbrvResult.Location = New System.Drawing.Point(40, 8)
        Me.AbrvResult.Margin = New System.Windows.Forms.Padding(4)
        Me.AbrvResult.Name = "AbrvResult"
        Me.AbrvResult.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.AbrvResult.Size = New System.Drawing.Size(369, 42)
        Me.AbrvResult.TabIndex = 78
        Me.AbrvResult.Text = ""
        Me.AbrvResult.WordWrap = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.AbbAllCount)
        Me.GroupBox1.Controls.Add(Me.AbbAllTob)
        Me.GroupBox1.Controls.Add(Me.AbbSelCount)
        Me.GroupBox1.Controls.Add(Me.AbbSelectedTob)
        Me.GroupBox1.Location = New System.Drawing.Point(432, 132)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(187, 82)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索対象TOBファイル"
        '
        'AbbAllCount
        '
        Me.AbbAllCount.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.AbbAllCount.AutoSize = True
        Me.AbbAllCount.Location = New System.Drawing.Point(87, 52)
        Me.AbbAllCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AbbAllCount.Name = "AbbAllCount"
        Me.AbbAllCount.Size = New System.Drawing.Size(58, 23)
        Me.AbbAllCount.TabIndex = 46
        Me.AbbAllCount.Text = "Label9"
        '
        'AbbAllTob
        '
        Me.AbbAllTob.AutoSize = True
        Me.AbbAllTob.Location = New System.Drawing.Point(17, 50)
        Me.AbbAllTob.Margin = New System.Windows.Forms.Padding(4)
        Me.AbbAllTob.Name = "AbbAllTob"
        Me.AbbAllTob.Size = New System.Drawing.Size(76, 27)
        Me.AbbAllTob.TabIndex = 1
        Me.AbbAllTob.TabStop = True
        Me.AbbAllTob.Text = "すべて"
        Me.AbbAllTob.UseVisualStyleBackColor = True
        '
        'AbbSelCount
        '
        Me.AbbSelCount.AutoSize = True
        Me.AbbSelCount.Location = New System.Drawing.Point(87, 25)
        Me.AbbSelCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AbbSelCount.Name = "AbbSelCount"
        Me.AbbSelCount.Size = New System.Drawing.Size(58, 23)
        Me.AbbSelCount.TabIndex = 45
        Me.AbbSelCount.Text = "Label8"
        '
        'AbbSelectedTob
        '
        Me.AbbSelectedTob.AutoSize = True
        Me.AbbSelectedTob.Location = New System.Drawing.Point(17, 22)
        Me.AbbSelectedTob.Margin = New System.Windows.Forms.Padding(4)
        Me.AbbSelectedTob.Name = "AbbSelectedTob"
        Me.AbbSelectedTob.Size = New System.Drawing.Size(61, 27)
        Me.AbbSelectedTob.TabIndex = 0
        Me.AbbSelectedTob.TabStop = True
        Me.AbbSelectedTob.Text = "選択"
        Me.AbbSelectedTob.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Black
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(432, 4)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(137, 22)
        Me.Label8.TabIndex = 76
        Me.Label8.Text = "TOBファイルの選択"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button28
        '
        Me.Button28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button28.ForeColor = System.Drawing.Color.Maroon
        Me.Button28.Location = New System.Drawing.Point(491, 361)
        Me.Button28.Margin = New System.Windows.Forms.Padding(0)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(125, 29)
        Me.Button28.TabIndex = 75
        Me.Button28.Text = "記号・数字"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button29.ForeColor = System.Drawing.Color.Maroon
        Me.Button29.Location = New System.Drawing.Point(460, 361)
        Me.Button29.Margin = New System.Windows.Forms.Padding(0)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(33, 29)
        Me.Button29.TabIndex = 74
        Me.Button29.Text = "Z"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button30.ForeColor = System.Drawing.Color.Maroon
        Me.Button30.Location = New System.Drawing.Point(429, 361)
        Me.Button30.Margin = New System.Windows.Forms.Padding(0)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(33, 29)
        Me.Button30.TabIndex = 73
        Me.Button30.Text = "Y"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button19.ForeColor = System.Drawing.Color.Maroon
        Me.Button19.Location = New System.Drawing.Point(583, 332)
        Me.Button19.Margin = New System.Windows.Forms.Padding(0)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(33, 29)
        Me.Button19.TabIndex = 72
        Me.Button19.Text = "X"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button20.ForeColor = System.Drawing.Color.Maroon
        Me.Button20.Location = New System.Drawing.Point(552, 332)
        Me.Button20.Margin = New System.Windows.Forms.Padding(0)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(33, 29)
        Me.Button20.TabIndex = 71
        Me.Button20.Text = "W"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button21.ForeColor = System.Drawing.Color.Maroon
        Me.Button21.Location = New System.Drawing.Point(521, 332)
        Me.Button21.Margin = New System.Windows.Forms.Padding(0)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(33, 29)
        Me.Button21.TabIndex = 70
        Me.Button21.Text = "V"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button22.ForeColor = System.Drawing.Color.Maroon
        Me.Button22.Location = New System.Drawing.Point(491, 332)
        Me.Button22.Margin = New System.Windows.Forms.Padding(0)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(33, 29)
        Me.Button22.TabIndex = 69
        Me.Button22.Text = "U"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button23.ForeColor = System.Drawing.Color.Maroon
        Me.Button23.Location = New System.Drawing.Point(460, 332)
        Me.Button23.Margin = New System.Windows.Forms.Padding(0)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(33, 29)
        Me.Button23.TabIndex = 68
        Me.Button23.Text = "T"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button24.ForeColor = System.Drawing.Color.Maroon
        Me.Button24.Location = New System.Drawing.Point(429, 332)
        Me.Button24.Margin = New System.Windows.Forms.Padding(0)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(33, 29)
        Me.Button24.TabIndex = 67
        Me.Button24.Text = "S"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.Maroon
        Me.Button13.Location = New System.Drawing.Point(583, 304)
        Me.Button13.Margin = New System.Windows.Forms.Padding(0)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(33, 29)
        Me.Button13.TabIndex = 66
        Me.Button13.Text = "R"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Maroon
        Me.Button14.Location = New System.Drawing.Point(552, 304)
        Me.Button14.Margin = New System.Windows.Forms.Padding(0)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(33, 29)
        Me.Button14.TabIndex = 65
        Me.Button14.Text = "Q"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Maroon
        Me.Button15.Location = New System.Drawing.Point(521, 304)
        Me.Button15.Margin = New System.Windows.Forms.Padding(0)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(33, 29)
        Me.Button15.TabIndex = 64
        Me.Button15.Text = "P"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.Maroon
        Me.Button16.Location = New System.Drawing.Point(491, 304)
        Me.Button16.Margin = New System.Windows.Forms.Padding(0)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(33, 29)
        Me.Button16.TabIndex = 63
        Me.Button16.Text = "O"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Maroon
        Me.Button17.Location = New System.Drawing.Point(460, 304)
        Me.Button17.Margin = New System.Windows.Forms.Padding(0)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(33, 29)
        Me.Button17.TabIndex = 62
        Me.Button17.Text = "N"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button18.ForeColor = System.Drawing.Color.Maroon
        Me.Button18.Location = New System.Drawing.Point(429, 304)
        Me.Button18.Margin = New System.Windows.Forms.Padding(0)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(33, 29)
        Me.Button18.TabIndex = 61
        Me.Button18.Text = "M"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Maroon
        Me.Button7.Location = New System.Drawing.Point(583, 275)
        Me.Button7.Margin = New System.Windows.Forms.Padding(0)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(33, 29)
        Me.Button7.TabIndex = 60
        Me.Button7.Text = "L"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Maroon
        Me.Button8.Location = New System.Drawing.Point(552, 275)
        Me.Button8.Margin = New System.Windows.Forms.Padding(0)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(33, 29)
        Me.Button8.TabIndex = 59
        Me.Button8.Text = "K"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Maroon
        Me.Button9.Location = New System.Drawing.Point(521, 275)
        Me.Button9.Margin = New System.Windows.Forms.Padding(0)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(33, 29)
        Me.Button9.TabIndex = 58
        Me.Button9.Text = "J"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Maroon
        Me.Button10.Location = New System.Drawing.Point(491, 275)
        Me.Button10.Margin = New System.Windows.Forms.Padding(0)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(33, 29)
        Me.Button10.TabIndex = 57
        Me.Button10.Text = "I"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Maroon
        Me.Button11.Location = New System.Drawing.Point(460, 275)
        Me.Button11.Margin = New System.Windows.Forms.Padding(0)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(33, 29)
        Me.Button11.TabIndex = 56
        Me.Button11.Text = "H"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.ForeColor = System.Drawing.Color.Maroon
        Me.Button12.Location = New System.Drawing.Point(429, 275)
        Me.Button12.Margin = New System.Windows.Forms.Padding(0)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(33, 29)
        Me.Button12.TabIndex = 55
        Me.Button12.Text = "G"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Maroon
        Me.Button6.Location = New System.Drawing.Point(583, 246)
        Me.Button6.Margin = New System.Windows.Forms.Padding(0)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(33, 29)
        Me.Button6.TabIndex = 54
        Me.Button6.Text = "F"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Maroon
        Me.Button5.Location = New System.Drawing.Point(552, 246)
        Me.Button5.Margin = New System.Windows.Forms.Padding(0)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(33, 29)
        Me.Button5.TabIndex = 53
        Me.Button5.Text = "E"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Maroon
        Me.Button4.Location = New System.Drawing.Point(521, 246)
        Me.Button4.Margin = New System.Windows.Forms.Padding(0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(33, 29)
        Me.Button4.TabIndex = 52
        Me.Button4.Text = "D"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Maroon
        Me.Button3.Location = New System.Drawing.Point(491, 246)
        Me.Button3.Margin = New System.Windows.Forms.Padding(0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(33, 29)
        Me.Button3.TabIndex = 51
        Me.Button3.Text = "C"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Maroon
        Me.Button2.Location = New System.Drawing.Point(460, 246)
        Me.Button2.Margin = New System.Windows.Forms.Padding(0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(33, 29)
        Me.Button2.TabIndex = 50
        Me.Button2.Text = "B"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Maroon
        Me.Button1.Location = New System.Drawing.Point(429, 246)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(33, 29)
        Me.Button1.TabIndex = 49
        Me.Button1.Text = "A"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'AbbTobList
        '
        Me.AbbTobList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AbbTobList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AbbTobList.ItemHeight = 23
        Me.AbbTobList.Location = New System.Drawing.Point(432, 30)
        Me.AbbTobList.Margin = New System.Windows.Forms.Padding(4)
        Me.AbbTobList.Name = "AbbTobList"
        Me.AbbTobList.Size = New System.Drawing.Size(173, 73)
        Me.AbbTobList.TabIndex = 48
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(429, 222)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(156, 21)
        Me.Label9.TabIndex = 47
        Me.Label9.Text = "略語先頭文字"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AbbListWindow
        '
        Me.AbbListWindow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.AbbListWindow.BackColor = System.Drawing.SystemColors.Window
        Me.AbbListWindow.ContextMenuStrip = Me.SharedContextMenu
        Me.AbbListWindow.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.AbbListWindow.Location = New System.Drawing.Point(0, 54)
        Me.AbbListWindow.Margin = New System.Windows.Forms.Padding(4)
        Me.AbbListWindow.Name = "AbbListWindow"
        Me.AbbListWindow.Size = New System.Drawing.Size(423, 393)
        Me.AbbListWindow.TabIndex = 9
        Me.AbbListWindow.Text = ""
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Transparent
        Me.TabPage4.Controls.Add(Me.WebBrowser1)
        Me.TabPage4.Controls.Add(Me.ToolStrip1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 28)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(637, 451)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = " Internet  "
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 27)
        Me.WebBrowser1.Margin = New System.Windows.Forms.Padding(10)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(27, 25)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(637, 424)
        Me.WebBrowser1.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackButton, Me.ForwardButton, Me.ToolStripSeparator2, Me.RetKey2, Me.ToolStripSplitButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(637, 27)
        Me.ToolStrip1.TabIndex = 0
        '
        'BackButton
        '
        Me.BackButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BackButton.Image = CType(resources.GetObject("BackButton.Image"), System.Drawing.Image)
        Me.BackButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(24, 24)
        Me.BackButton.ToolTipText = "戻る"
        '
        'ForwardButton
        '
        Me.ForwardButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ForwardButton.Image = CType(resources.GetObject("ForwardButton.Image"), System.Drawing.Image)
        Me.ForwardButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ForwardButton.Name = "ForwardButton"
        Me.ForwardButton.Size = New System.Drawing.Size(24, 24)
        Me.ForwardButton.ToolTipText = "進む"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'RetKey2
        '
        Me.RetKey2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RetKey2.Name = "RetKey2"
        Me.RetKey2.Size = New System.Drawing.Size(159, 27)
        Me.RetKey2.ToolTipText = "検索キー"
        Me.RetKey2.TextBox.MinimumSize = New System.Drawing.Size(159, 0)
        '
        'ToolStripSplitButton2
        '
        Me.ToolStripSplitButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tab3Internet1, Me.tab3Internet2, Me.line1, Me.tab3Internet3, Me.tab3Internet4, Me.line2, Me.tab3Internet5, Me.tab3Internet6, Me.tab3Internet7})
        Me.ToolStripSplitButton2.Image = CType(resources.GetObject("ToolStripSplitButton2.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton2.Name = "ToolStripSplitButton2"
        Me.ToolStripSplitButton2.Size = New System.Drawing.Size(39, 24)
        Me.ToolStripSplitButton2.ToolTipText = "Webサイト選択"
        '
        'tab3Internet1
        '
        Me.tab3Internet1.Name = "tab3Internet1"
        Me.tab3Internet1.Size = New System.Drawing.Size(92, 26)
        Me.tab3Internet1.Text = "1"
        '
        'tab3Internet2
        '
        Me.tab3Internet2.Name = "tab3Internet2"
        Me.tab3Internet2.Size = New System.Drawing.Size(92, 26)
        Me.tab3Internet2.Text = "2"
        '
        'line1
        '
        Me.line1.Name = "line1"
        Me.line1.Size = New System.Drawing.Size(89, 6)
        '
        'tab3Internet3
        '
        Me.tab3Internet3.Name = "tab3Internet3"
        Me.tab3Internet3.Size = New System.Drawing.Size(92, 26)
        Me.tab3Internet3.Text = "3"
        '
        'tab3Internet4
        '
        Me.tab3Internet4.Name = "tab3Internet4"
        Me.tab3Internet4.Size = New System.Drawing.Size(92, 26)
        Me.tab3Internet4.Text = "4"
        '
        'line2
        '
        Me.line2.Name = "line2"
        Me.line2.Size = New System.Drawing.Size(89, 6)
        '
        'tab3Internet5
        '
        Me.tab3Internet5.Name = "tab3Internet5"
        Me.tab3Internet5.Size = New System.Drawing.Size(92, 26)
        Me.tab3Internet5.Text = "5"
        '
        'tab3Internet6
        '
        Me.tab3Internet6.Name = "tab3Internet6"
        Me.tab3Internet6.Size = New System.Drawing.Size(92, 26)
        Me.tab3Internet6.Text = "6"
        '
        'tab3Internet7
        '
        Me.tab3Internet7.Name = "tab3Internet7"
        Me.tab3Internet7.Size = New System.Drawing.Size(92, 26)
        Me.tab3Internet7.Text = "7"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.ProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 515)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(645, 65)
        Me.StatusStrip1.TabIndex = 28
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusLabel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(20, 20, 0, 0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(0, 45)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProgressBar
        '
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(1, 15, 1, 15)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(180, 35)
        '
        'InputText
        '
        Me.InputText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InputText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.InputText.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InputText.ForeColor = System.Drawing.Color.Maroon
        Me.InputText.Location = New System.Drawing.Point(480, 522)
        Me.InputText.Margin = New System.Windows.Forms.Padding(4)
        Me.InputText.Name = "InputText"
        Me.InputText.Size = New System.Drawing.Size(124, 45)
        Me.InputText.TabIndex = 29
        Me.InputText.Text = "原文入力"
        Me.InputText.UseVisualStyleBackColor = False
        '
        'WarehouseIndicator
        '
        Me.WarehouseIndicator.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WarehouseIndicator.Location = New System.Drawing.Point(612, 522)
        Me.WarehouseIndicator.Margin = New System.Windows.Forms.Padding(4)
        Me.WarehouseIndicator.Multiline = True
        Me.WarehouseIndicator.Name = "WarehouseIndicator"
        Me.WarehouseIndicator.Size = New System.Drawing.Size(20, 45)
        Me.WarehouseIndicator.TabIndex = 30
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(645, 580)
        Me.Controls.Add(Me.WarehouseIndicator)
        Me.Controls.Add(Me.InputText)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(600, 600)
        Me.Name = "frmMain"
        Me.Text = "Form3"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.MainSplitter.Panel1.ResumeLayout(False)
        Me.MainSplitter.Panel2.ResumeLayout(False)
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitter.ResumeLayout(False)
        Me.SharedContextMenu.ResumeLayout(False)
        Me.SubSplitter.Panel1.ResumeLayout(False)
        Me.SubSplitter.Panel2.ResumeLayout(False)
        CType(Me.SubSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubSplitter.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TobSelection.ResumeLayout(False)
        Me.TobSelection.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
