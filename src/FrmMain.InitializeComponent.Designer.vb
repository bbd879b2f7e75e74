Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.CommonMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CommonProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.P_ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.P_DepositNo = New System.Windows.Forms.ToolStripComboBox()
        Me.P_Capital = New System.Windows.Forms.ToolStripTextBox()
        Me.P_Add = New System.Windows.Forms.ToolStripButton()
        Me.P_Delete = New System.Windows.Forms.ToolStripButton()
        Me.P_Trash = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TermDepositList = New System.Windows.Forms.DataGridView()
        Me.DepositContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripDepositList = New System.Windows.Forms.ToolStrip()
        Me.NewDeposit = New System.Windows.Forms.ToolStripButton()
        Me.CloseDeposit = New System.Windows.Forms.ToolStripButton()
        Me.UsagePanel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToPrimary = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToSecondary = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadSource = New System.Windows.Forms.ToolStripButton()
        Me.SaveSource = New System.Windows.Forms.ToolStripButton()
        Me.SaveAs = New System.Windows.Forms.ToolStripButton()
        Me.WriteTob = New System.Windows.Forms.ToolStripButton()
        Me.FileProperty = New System.Windows.Forms.ToolStripButton()
        Me.S_ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.S_DepositNo = New System.Windows.Forms.ToolStripComboBox()
        Me.S_Capital = New System.Windows.Forms.ToolStripTextBox()
        Me.S_Add = New System.Windows.Forms.ToolStripButton()
        Me.S_Delete = New System.Windows.Forms.ToolStripButton()
        Me.S_Trash = New System.Windows.Forms.ToolStripButton()
        Me.MainTab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.T_TermClass = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.T_Original = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.T_Flection4 = New System.Windows.Forms.TextBox()
        Me.T_Flection3 = New System.Windows.Forms.TextBox()
        Me.T_Flection2 = New System.Windows.Forms.TextBox()
        Me.T_Flection1 = New System.Windows.Forms.TextBox()
        Me.T_Letter = New System.Windows.Forms.CheckBox()
        Me.T_Example = New System.Windows.Forms.RichTextBox()
        Me.SharedContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.T_Level = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Capital = New System.Windows.Forms.Button()
        Me.T_Jword = New System.Windows.Forms.RichTextBox()
        Me.JwordContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.T_Abbreviation = New System.Windows.Forms.TextBox()
        Me.T_Eword = New System.Windows.Forms.TextBox()
        Me.T_Part = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CommandGobi = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExchangeWithNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExchangeWitPrev = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Select_Renamed = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.FormJword = New System.Windows.Forms.ToolStripButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ListOptionButton = New System.Windows.Forms.Button()
        Me.ListName = New System.Windows.Forms.Label()
        Me.DepositTermListScroll = New System.Windows.Forms.VScrollBar()
        Me.DepositTermList = New System.Windows.Forms.RichTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ListCaption = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FlectionDic = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ConfUpward = New System.Windows.Forms.Button()
        Me.ConfDownward = New System.Windows.Forms.Button()
        Me.ConfirmOptionButton = New System.Windows.Forms.Button()
        Me.Save = New System.Windows.Forms.Button()
        Me.ConfirmInputButton = New System.Windows.Forms.Button()
        Me.ConfirmListClear = New System.Windows.Forms.Button()
        Me.ConFirmListAll = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DepositCheckedList = New System.Windows.Forms.CheckedListBox()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.SourceText = New System.Windows.Forms.RichTextBox()
        Me.ConfirmTermList = New System.Windows.Forms.RichTextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TransferOptionButton = New System.Windows.Forms.Button()
        Me.TransferStart = New System.Windows.Forms.Button()
        Me.SplitTransfer = New System.Windows.Forms.SplitContainer()
        Me.TransferFrom = New System.Windows.Forms.Label()
        Me.TransferSourceDeposit = New System.Windows.Forms.Label()
        Me.P_ScrollBar = New System.Windows.Forms.VScrollBar()
        Me.TransferPrimaryCaption = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TransferPrimaryList = New System.Windows.Forms.RichTextBox()
        Me.TransferTo = New System.Windows.Forms.Label()
        Me.TransferTargetDeposit = New System.Windows.Forms.Label()
        Me.S_ScrollBar = New System.Windows.Forms.VScrollBar()
        Me.TransferSecondaryCaption = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TransferSecondaryList = New System.Windows.Forms.RichTextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.RetrieveOptionButton = New System.Windows.Forms.Button()
        Me.SaveRetrieval = New System.Windows.Forms.Button()
        Me.KeyEntry = New System.Windows.Forms.ComboBox()
        Me.StartRetrieveButton = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.RetrieveMethod = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.RetrieveItem = New System.Windows.Forms.ComboBox()
        Me.RetrievalTermListScroll = New System.Windows.Forms.VScrollBar()
        Me.RetrievalTermList = New System.Windows.Forms.RichTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.RetrievedDeposit = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.RetrieveCaption = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.WebPage = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.BackButton = New System.Windows.Forms.ToolStripButton()
        Me.ForwardButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RetKey = New System.Windows.Forms.ToolStripTextBox()
        Me.Braws = New System.Windows.Forms.ToolStripButton()
        Me.SampleContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OriginalContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewDeposit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloseDeposit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToPrimary = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToSecondary = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuReadSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWriteTOB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVerify = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEndApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.訳語倉庫WToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Add = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Trash = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_Option = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_HelpIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_User = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョン情報AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BbToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoButton = New System.Windows.Forms.Button()
        Me.T_ButtonFrame = New System.Windows.Forms.TextBox()
        Me.EnterButton = New System.Windows.Forms.Button()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.EntryContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.P_ToolStrip.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.TermDepositList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripDepositList.SuspendLayout()
        Me.S_ToolStrip.SuspendLayout()
        Me.MainTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SharedContextMenu.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.SplitTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitTransfer.Panel1.SuspendLayout()
        Me.SplitTransfer.Panel2.SuspendLayout()
        Me.SplitTransfer.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommonMessage, Me.CommonProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 594)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(781, 59)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'CommonMessage
        '
        Me.CommonMessage.Name = "CommonMessage"
        Me.CommonMessage.Size = New System.Drawing.Size(41, 54)
        Me.CommonMessage.Text = "        "
        '
        'CommonProgressBar
        '
        Me.CommonProgressBar.Margin = New System.Windows.Forms.Padding(1, 8, 1, 8)
        Me.CommonProgressBar.Name = "CommonProgressBar"
        Me.CommonProgressBar.Size = New System.Drawing.Size(200, 43)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1MinSize = 80
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.MainTab)
        Me.SplitContainer1.Panel2MinSize = 150
        Me.SplitContainer1.Size = New System.Drawing.Size(781, 566)
        Me.SplitContainer1.SplitterDistance = 141
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 2
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.AllowDrop = True
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.Gray
        Me.SplitContainer2.Panel1.Controls.Add(Me.P_ToolStrip)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(781, 141)
        Me.SplitContainer2.SplitterDistance = 226
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 0
        '
        'P_ToolStrip
        '
        Me.P_ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.P_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.P_DepositNo, Me.P_Capital, Me.P_Add, Me.P_Delete, Me.P_Trash})
        Me.P_ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.P_ToolStrip.Name = "P_ToolStrip"
        Me.P_ToolStrip.Size = New System.Drawing.Size(226, 28)
        Me.P_ToolStrip.TabIndex = 0
        Me.P_ToolStrip.Text = "ToolStrip2"
        '
        'P_DepositNo
        '
        Me.P_DepositNo.AutoSize = False
        Me.P_DepositNo.DropDownWidth = 50
        Me.P_DepositNo.ForeColor = System.Drawing.Color.White
        Me.P_DepositNo.Name = "P_DepositNo"
        Me.P_DepositNo.Size = New System.Drawing.Size(47, 28)
        Me.P_DepositNo.ToolTipText = "プライマリ訳語倉庫"
        '
        'P_Capital
        '
        Me.P_Capital.AutoSize = False
        Me.P_Capital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Capital.Name = "P_Capital"
        Me.P_Capital.Size = New System.Drawing.Size(53, 27)
        Me.P_Capital.ToolTipText = "先頭文字の入力"
        '
        'P_Add
        '
        Me.P_Add.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.P_Add.Image = CType(resources.GetObject("P_Add.Image"), System.Drawing.Image)
        Me.P_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.P_Add.Name = "P_Add"
        Me.P_Add.Size = New System.Drawing.Size(24, 25)
        Me.P_Add.ToolTipText = "訳語エントリを追加する"
        '
        'P_Delete
        '
        Me.P_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.P_Delete.Image = CType(resources.GetObject("P_Delete.Image"), System.Drawing.Image)
        Me.P_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.P_Delete.Name = "P_Delete"
        Me.P_Delete.Size = New System.Drawing.Size(24, 25)
        Me.P_Delete.ToolTipText = "訳語エントリを削除する"
        '
        'P_Trash
        '
        Me.P_Trash.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.P_Trash.Image = CType(resources.GetObject("P_Trash.Image"), System.Drawing.Image)
        Me.P_Trash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.P_Trash.Name = "P_Trash"
        Me.P_Trash.Size = New System.Drawing.Size(24, 25)
        Me.P_Trash.ToolTipText = "すべての訳語エントリを廃棄する"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TermDepositList)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStripDepositList)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.AllowDrop = True
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.Color.Gray
        Me.SplitContainer3.Panel2.Controls.Add(Me.S_ToolStrip)
        Me.SplitContainer3.Size = New System.Drawing.Size(550, 141)
        Me.SplitContainer3.SplitterDistance = 297
        Me.SplitContainer3.SplitterWidth = 5
        Me.SplitContainer3.TabIndex = 0
        '
        'TermDepositList
        '
        Me.TermDepositList.AllowDrop = True
        Me.TermDepositList.ColumnHeadersHeight = 20
        Me.TermDepositList.ContextMenuStrip = Me.DepositContextMenuStrip
        Me.TermDepositList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TermDepositList.Location = New System.Drawing.Point(0, 27)
        Me.TermDepositList.Margin = New System.Windows.Forms.Padding(4)
        Me.TermDepositList.MinimumSize = New System.Drawing.Size(0, 62)
        Me.TermDepositList.MultiSelect = False
        Me.TermDepositList.Name = "TermDepositList"
        Me.TermDepositList.RowHeadersVisible = False
        Me.TermDepositList.RowTemplate.Height = 21
        Me.TermDepositList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TermDepositList.Size = New System.Drawing.Size(297, 114)
        Me.TermDepositList.TabIndex = 1
        '
        'DepositContextMenuStrip
        '
        Me.DepositContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.DepositContextMenuStrip.Name = "DepositContextMenuStrip"
        Me.DepositContextMenuStrip.Size = New System.Drawing.Size(61, 4)
        '
        'ToolStripDepositList
        '
        Me.ToolStripDepositList.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStripDepositList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewDeposit, Me.CloseDeposit, Me.UsagePanel, Me.ReadSource, Me.SaveSource, Me.SaveAs, Me.WriteTob, Me.FileProperty})
        Me.ToolStripDepositList.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripDepositList.Name = "ToolStripDepositList"
        Me.ToolStripDepositList.Size = New System.Drawing.Size(297, 27)
        Me.ToolStripDepositList.TabIndex = 0
        Me.ToolStripDepositList.Text = "ToolStrip3"
        '
        'NewDeposit
        '
        Me.NewDeposit.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.NewDeposit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewDeposit.Image = CType(resources.GetObject("NewDeposit.Image"), System.Drawing.Image)
        Me.NewDeposit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewDeposit.Name = "NewDeposit"
        Me.NewDeposit.Size = New System.Drawing.Size(24, 24)
        Me.NewDeposit.ToolTipText = "訳語倉庫を開く"
        '
        'CloseDeposit
        '
        Me.CloseDeposit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloseDeposit.Image = CType(resources.GetObject("CloseDeposit.Image"), System.Drawing.Image)
        Me.CloseDeposit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseDeposit.Name = "CloseDeposit"
        Me.CloseDeposit.Size = New System.Drawing.Size(24, 24)
        Me.CloseDeposit.ToolTipText = "訳語倉庫を閉じる"
        '
        'UsagePanel
        '
        Me.UsagePanel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UsagePanel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToPrimary, Me.ToSecondary})
        Me.UsagePanel.Image = CType(resources.GetObject("UsagePanel.Image"), System.Drawing.Image)
        Me.UsagePanel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UsagePanel.Name = "UsagePanel"
        Me.UsagePanel.Size = New System.Drawing.Size(34, 24)
        Me.UsagePanel.ToolTipText = "プライマリまたはセカンダリ訳語倉庫パネルに移動"
        '
        'ToPrimary
        '
        Me.ToPrimary.Image = CType(resources.GetObject("ToPrimary.Image"), System.Drawing.Image)
        Me.ToPrimary.Name = "ToPrimary"
        Me.ToPrimary.Size = New System.Drawing.Size(302, 26)
        Me.ToPrimary.Text = "プライマリ訳語倉庫パネルに配置する"
        Me.ToPrimary.ToolTipText = "プライマリ訳語倉庫パネルへ"
        '
        'ToSecondary
        '
        Me.ToSecondary.Image = CType(resources.GetObject("ToSecondary.Image"), System.Drawing.Image)
        Me.ToSecondary.Name = "ToSecondary"
        Me.ToSecondary.Size = New System.Drawing.Size(302, 26)
        Me.ToSecondary.Text = "セカンダリ訳語倉庫パネルに配置する"
        Me.ToSecondary.ToolTipText = "セカンダリ訳語倉庫パネルへ"
        '
        'ReadSource
        '
        Me.ReadSource.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ReadSource.Image = CType(resources.GetObject("ReadSource.Image"), System.Drawing.Image)
        Me.ReadSource.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReadSource.Name = "ReadSource"
        Me.ReadSource.Size = New System.Drawing.Size(24, 24)
        Me.ReadSource.ToolTipText = "訳語集ファイルを読み込む"
        '
        'SaveSource
        '
        Me.SaveSource.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveSource.Image = CType(resources.GetObject("SaveSource.Image"), System.Drawing.Image)
        Me.SaveSource.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveSource.Name = "SaveSource"
        Me.SaveSource.Size = New System.Drawing.Size(24, 24)
        Me.SaveSource.ToolTipText = "訳語集ファイルに上書き保存する"
        '
        'SaveAs
        '
        Me.SaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveAs.Image = CType(resources.GetObject("SaveAs.Image"), System.Drawing.Image)
        Me.SaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveAs.Name = "SaveAs"
        Me.SaveAs.Size = New System.Drawing.Size(24, 24)
        Me.SaveAs.ToolTipText = "訳語集ファイルを名前を付けて保存する"
        '
        'WriteTob
        '
        Me.WriteTob.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WriteTob.Image = CType(resources.GetObject("WriteTob.Image"), System.Drawing.Image)
        Me.WriteTob.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WriteTob.Name = "WriteTob"
        Me.WriteTob.Size = New System.Drawing.Size(24, 24)
        Me.WriteTob.ToolTipText = "TOBファイルを作成する"
        '
        'FileProperty
        '
        Me.FileProperty.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FileProperty.Image = CType(resources.GetObject("FileProperty.Image"), System.Drawing.Image)
        Me.FileProperty.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FileProperty.Name = "FileProperty"
        Me.FileProperty.Size = New System.Drawing.Size(24, 24)
        Me.FileProperty.ToolTipText = "訳語集プロパティを参照/設定する"
        '
        'S_ToolStrip
        '
        Me.S_ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.S_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.S_DepositNo, Me.S_Capital, Me.S_Add, Me.S_Delete, Me.S_Trash})
        Me.S_ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.S_ToolStrip.Name = "S_ToolStrip"
        Me.S_ToolStrip.Size = New System.Drawing.Size(248, 28)
        Me.S_ToolStrip.TabIndex = 2
        Me.S_ToolStrip.Text = "ToolStrip1"
        '
        'S_DepositNo
        '
        Me.S_DepositNo.AutoSize = False
        Me.S_DepositNo.DropDownWidth = 50
        Me.S_DepositNo.ForeColor = System.Drawing.Color.White
        Me.S_DepositNo.Name = "S_DepositNo"
        Me.S_DepositNo.Size = New System.Drawing.Size(47, 28)
        Me.S_DepositNo.ToolTipText = "セカンダリ訳語倉庫"
        '
        'S_Capital
        '
        Me.S_Capital.AutoSize = False
        Me.S_Capital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.S_Capital.Name = "S_Capital"
        Me.S_Capital.Size = New System.Drawing.Size(53, 27)
        Me.S_Capital.ToolTipText = "先頭文字の入力"
        '
        'S_Add
        '
        Me.S_Add.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.S_Add.Image = CType(resources.GetObject("S_Add.Image"), System.Drawing.Image)
        Me.S_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.S_Add.Name = "S_Add"
        Me.S_Add.Size = New System.Drawing.Size(24, 25)
        Me.S_Add.ToolTipText = "訳語エントリを追加する"
        '
        'S_Delete
        '
        Me.S_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.S_Delete.Image = CType(resources.GetObject("S_Delete.Image"), System.Drawing.Image)
        Me.S_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.S_Delete.Name = "S_Delete"
        Me.S_Delete.Size = New System.Drawing.Size(24, 25)
        Me.S_Delete.ToolTipText = "訳語エントリを削除する"
        '
        'S_Trash
        '
        Me.S_Trash.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.S_Trash.Image = CType(resources.GetObject("S_Trash.Image"), System.Drawing.Image)
        Me.S_Trash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.S_Trash.Name = "S_Trash"
        Me.S_Trash.Size = New System.Drawing.Size(24, 25)
        Me.S_Trash.ToolTipText = "すべての訳語エントリを廃棄する"
        '
        'MainTab
        '
        Me.MainTab.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.MainTab.Controls.Add(Me.TabPage1)
        Me.MainTab.Controls.Add(Me.TabPage3)
        Me.MainTab.Controls.Add(Me.TabPage2)
        Me.MainTab.Controls.Add(Me.TabPage4)
        Me.MainTab.Controls.Add(Me.TabPage5)
        Me.MainTab.Controls.Add(Me.TabPage6)
        Me.MainTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTab.ItemSize = New System.Drawing.Size(110, 21)
        Me.MainTab.Location = New System.Drawing.Point(0, 0)
        Me.MainTab.Margin = New System.Windows.Forms.Padding(4)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.SelectedIndex = 0
        Me.MainTab.Size = New System.Drawing.Size(781, 420)
        Me.MainTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.MainTab.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightGray
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.T_TermClass)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.T_Original)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.T_Letter)
        Me.TabPage1.Controls.Add(Me.T_Example)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.T_Level)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Capital)
        Me.TabPage1.Controls.Add(Me.T_Jword)
        Me.TabPage1.Controls.Add(Me.T_Abbreviation)
        Me.TabPage1.Controls.Add(Me.T_Eword)
        Me.TabPage1.Controls.Add(Me.T_Part)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.ToolStrip4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(773, 391)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "編　集"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'T_TermClass
        '
        Me.T_TermClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_TermClass.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_TermClass.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_TermClass.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_TermClass.Location = New System.Drawing.Point(541, 350)
        Me.T_TermClass.Margin = New System.Windows.Forms.Padding(4)
        Me.T_TermClass.Name = "T_TermClass"
        Me.T_TermClass.Size = New System.Drawing.Size(198, 23)
        Me.T_TermClass.TabIndex = 219
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(489, 347)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 26)
        Me.Label5.TabIndex = 220
        Me.Label5.Text = "分類"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T_Original
        '
        Me.T_Original.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Original.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Original.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Original.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_Original.Location = New System.Drawing.Point(541, 320)
        Me.T_Original.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Original.Name = "T_Original"
        Me.T_Original.Size = New System.Drawing.Size(198, 23)
        Me.T_Original.TabIndex = 217
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(489, 318)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 26)
        Me.Label2.TabIndex = 218
        Me.Label2.Text = "出典"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.T_Flection4)
        Me.GroupBox1.Controls.Add(Me.T_Flection3)
        Me.GroupBox1.Controls.Add(Me.T_Flection2)
        Me.GroupBox1.Controls.Add(Me.T_Flection1)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(499, 168)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(238, 140)
        Me.GroupBox1.TabIndex = 216
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "語尾変化"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(32, 110)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 15)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "4."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(32, 84)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 15)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "3."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(31, 58)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(18, 15)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "2."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 31)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "1."
        '
        'T_Flection4
        '
        Me.T_Flection4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Flection4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Flection4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Flection4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_Flection4.Location = New System.Drawing.Point(56, 108)
        Me.T_Flection4.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Flection4.Name = "T_Flection4"
        Me.T_Flection4.Size = New System.Drawing.Size(147, 20)
        Me.T_Flection4.TabIndex = 8
        '
        'T_Flection3
        '
        Me.T_Flection3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Flection3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Flection3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Flection3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_Flection3.Location = New System.Drawing.Point(56, 81)
        Me.T_Flection3.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Flection3.Name = "T_Flection3"
        Me.T_Flection3.Size = New System.Drawing.Size(147, 20)
        Me.T_Flection3.TabIndex = 7
        '
        'T_Flection2
        '
        Me.T_Flection2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Flection2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Flection2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Flection2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_Flection2.Location = New System.Drawing.Point(56, 55)
        Me.T_Flection2.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Flection2.Name = "T_Flection2"
        Me.T_Flection2.Size = New System.Drawing.Size(147, 20)
        Me.T_Flection2.TabIndex = 6
        '
        'T_Flection1
        '
        Me.T_Flection1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Flection1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Flection1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Flection1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_Flection1.Location = New System.Drawing.Point(56, 29)
        Me.T_Flection1.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Flection1.Name = "T_Flection1"
        Me.T_Flection1.Size = New System.Drawing.Size(147, 20)
        Me.T_Flection1.TabIndex = 5
        '
        'T_Letter
        '
        Me.T_Letter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T_Letter.AutoSize = True
        Me.T_Letter.Location = New System.Drawing.Point(249, 341)
        Me.T_Letter.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Letter.Name = "T_Letter"
        Me.T_Letter.Size = New System.Drawing.Size(154, 19)
        Me.T_Letter.TabIndex = 215
        Me.T_Letter.Text = "大小文字を区別する"
        Me.T_Letter.UseVisualStyleBackColor = True
        '
        'T_Example
        '
        Me.T_Example.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Example.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Example.ContextMenuStrip = Me.SharedContextMenu
        Me.T_Example.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Example.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.T_Example.Location = New System.Drawing.Point(23, 193)
        Me.T_Example.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Example.MinimumSize = New System.Drawing.Size(0, 25)
        Me.T_Example.Name = "T_Example"
        Me.T_Example.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.T_Example.Size = New System.Drawing.Size(438, 128)
        Me.T_Example.TabIndex = 212
        Me.T_Example.Text = ""
        '
        'SharedContextMenu
        '
        Me.SharedContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.SharedContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripMenuItem1, Me.cMenu1})
        Me.SharedContextMenu.Name = "SharedContextMenu"
        Me.SharedContextMenu.Size = New System.Drawing.Size(139, 106)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.CutToolStripMenuItem.Text = "切り取り"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.CopyToolStripMenuItem.Text = "コピー"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.PasteToolStripMenuItem.Text = "貼り付け"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(135, 6)
        '
        'cMenu1
        '
        Me.cMenu1.Name = "cMenu1"
        Me.cMenu1.Size = New System.Drawing.Size(138, 24)
        Me.cMenu1.Text = "用例検索"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(55, 168)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 21)
        Me.Label7.TabIndex = 214
        Me.Label7.Text = "(解説)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(14, 163)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 26)
        Me.Label6.TabIndex = 213
        Me.Label6.Text = "用例"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T_Level
        '
        Me.T_Level.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T_Level.BackColor = System.Drawing.Color.White
        Me.T_Level.Cursor = System.Windows.Forms.Cursors.Default
        Me.T_Level.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.T_Level.ForeColor = System.Drawing.SystemColors.WindowText
        Me.T_Level.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_Level.ItemHeight = 15
        Me.T_Level.Location = New System.Drawing.Point(104, 340)
        Me.T_Level.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Level.Name = "T_Level"
        Me.T_Level.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.T_Level.Size = New System.Drawing.Size(103, 23)
        Me.T_Level.TabIndex = 210
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(45, 340)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(51, 23)
        Me.Label15.TabIndex = 211
        Me.Label15.Text = "レベル"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Capital
        '
        Me.Capital.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Capital.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Capital.ForeColor = System.Drawing.Color.White
        Me.Capital.Location = New System.Drawing.Point(413, 12)
        Me.Capital.Margin = New System.Windows.Forms.Padding(4)
        Me.Capital.Name = "Capital"
        Me.Capital.Size = New System.Drawing.Size(33, 29)
        Me.Capital.TabIndex = 201
        Me.Capital.Text = "C"
        Me.Capital.UseVisualStyleBackColor = False
        '
        'T_Jword
        '
        Me.T_Jword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Jword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Jword.ContextMenuStrip = Me.JwordContextMenuStrip
        Me.T_Jword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.T_Jword.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Jword.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.T_Jword.Location = New System.Drawing.Point(92, 50)
        Me.T_Jword.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Jword.Name = "T_Jword"
        Me.T_Jword.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.T_Jword.Size = New System.Drawing.Size(657, 66)
        Me.T_Jword.TabIndex = 4
        Me.T_Jword.Text = ""
        '
        'JwordContextMenuStrip
        '
        Me.JwordContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.JwordContextMenuStrip.Name = "JwordContextMenuStrip"
        Me.JwordContextMenuStrip.Size = New System.Drawing.Size(61, 4)
        '
        'T_Abbreviation
        '
        Me.T_Abbreviation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Abbreviation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Abbreviation.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Abbreviation.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_Abbreviation.Location = New System.Drawing.Point(499, 15)
        Me.T_Abbreviation.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Abbreviation.Name = "T_Abbreviation"
        Me.T_Abbreviation.Size = New System.Drawing.Size(83, 25)
        Me.T_Abbreviation.TabIndex = 2
        '
        'T_Eword
        '
        Me.T_Eword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Eword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Eword.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Eword.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_Eword.Location = New System.Drawing.Point(91, 15)
        Me.T_Eword.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Eword.Name = "T_Eword"
        Me.T_Eword.Size = New System.Drawing.Size(320, 25)
        Me.T_Eword.TabIndex = 1
        '
        'T_Part
        '
        Me.T_Part.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_Part.BackColor = System.Drawing.Color.White
        Me.T_Part.Cursor = System.Windows.Forms.Cursors.Default
        Me.T_Part.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T_Part.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.T_Part.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_Part.ForeColor = System.Drawing.SystemColors.WindowText
        Me.T_Part.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.T_Part.ItemHeight = 15
        Me.T_Part.Location = New System.Drawing.Point(637, 15)
        Me.T_Part.Margin = New System.Windows.Forms.Padding(4)
        Me.T_Part.Name = "T_Part"
        Me.T_Part.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.T_Part.Size = New System.Drawing.Size(109, 23)
        Me.T_Part.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(35, 59)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(51, 26)
        Me.Label8.TabIndex = 186
        Me.Label8.Text = "訳 語"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(449, 15)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(52, 26)
        Me.Label9.TabIndex = 187
        Me.Label9.Text = "略 語"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(35, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(51, 26)
        Me.Label1.TabIndex = 179
        Me.Label1.Text = "原 語"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(584, 15)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(53, 26)
        Me.Label3.TabIndex = 180
        Me.Label3.Text = "品 詞"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip4
        '
        Me.ToolStrip4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.BackColor = System.Drawing.Color.Silver
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.CommandGobi, Me.ToolStripSeparator3, Me.ExchangeWithNext, Me.ToolStripSeparator4, Me.ExchangeWitPrev, Me.ToolStripSeparator5, Me.Select_Renamed, Me.ToolStripSeparator6, Me.SelNext, Me.ToolStripSeparator7, Me.FormJword})
        Me.ToolStrip4.Location = New System.Drawing.Point(17, 122)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(743, 31)
        Me.ToolStrip4.TabIndex = 154
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'CommandGobi
        '
        Me.CommandGobi.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.CommandGobi.AutoSize = False
        Me.CommandGobi.BackColor = System.Drawing.Color.DarkSlateGray
        Me.CommandGobi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CommandGobi.ForeColor = System.Drawing.Color.White
        Me.CommandGobi.Image = CType(resources.GetObject("CommandGobi.Image"), System.Drawing.Image)
        Me.CommandGobi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CommandGobi.Name = "CommandGobi"
        Me.CommandGobi.Size = New System.Drawing.Size(100, 22)
        Me.CommandGobi.Text = "語尾変化生成"
        Me.CommandGobi.ToolTipText = "品詞により語尾変化を生成する"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'ExchangeWithNext
        '
        Me.ExchangeWithNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ExchangeWithNext.AutoSize = False
        Me.ExchangeWithNext.BackColor = System.Drawing.Color.DarkSlateGray
        Me.ExchangeWithNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ExchangeWithNext.ForeColor = System.Drawing.Color.White
        Me.ExchangeWithNext.Image = CType(resources.GetObject("ExchangeWithNext.Image"), System.Drawing.Image)
        Me.ExchangeWithNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExchangeWithNext.Name = "ExchangeWithNext"
        Me.ExchangeWithNext.Size = New System.Drawing.Size(50, 22)
        Me.ExchangeWithNext.Text = ">>"
        Me.ExchangeWithNext.ToolTipText = "選択された訳語を左に移動する"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'ExchangeWitPrev
        '
        Me.ExchangeWitPrev.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ExchangeWitPrev.AutoSize = False
        Me.ExchangeWitPrev.BackColor = System.Drawing.Color.DarkSlateGray
        Me.ExchangeWitPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ExchangeWitPrev.ForeColor = System.Drawing.Color.White
        Me.ExchangeWitPrev.Image = CType(resources.GetObject("ExchangeWitPrev.Image"), System.Drawing.Image)
        Me.ExchangeWitPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExchangeWitPrev.Name = "ExchangeWitPrev"
        Me.ExchangeWitPrev.Size = New System.Drawing.Size(50, 22)
        Me.ExchangeWitPrev.Text = "<<"
        Me.ExchangeWitPrev.ToolTipText = "選択された訳語を右に移動する"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'Select_Renamed
        '
        Me.Select_Renamed.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Select_Renamed.AutoSize = False
        Me.Select_Renamed.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Select_Renamed.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Select_Renamed.ForeColor = System.Drawing.Color.White
        Me.Select_Renamed.Image = CType(resources.GetObject("Select_Renamed.Image"), System.Drawing.Image)
        Me.Select_Renamed.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Select_Renamed.Name = "Select_Renamed"
        Me.Select_Renamed.Size = New System.Drawing.Size(100, 22)
        Me.Select_Renamed.Text = "絞る"
        Me.Select_Renamed.ToolTipText = "訳語を一つに絞る"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator6.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'SelNext
        '
        Me.SelNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.SelNext.AutoSize = False
        Me.SelNext.BackColor = System.Drawing.Color.DarkSlateGray
        Me.SelNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SelNext.ForeColor = System.Drawing.Color.White
        Me.SelNext.Image = CType(resources.GetObject("SelNext.Image"), System.Drawing.Image)
        Me.SelNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelNext.Name = "SelNext"
        Me.SelNext.Size = New System.Drawing.Size(100, 22)
        Me.SelNext.Text = "選択"
        Me.SelNext.ToolTipText = "一つの訳語を選択する"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 31)
        '
        'FormJword
        '
        Me.FormJword.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.FormJword.AutoSize = False
        Me.FormJword.BackColor = System.Drawing.Color.DarkSlateGray
        Me.FormJword.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FormJword.ForeColor = System.Drawing.Color.White
        Me.FormJword.Image = CType(resources.GetObject("FormJword.Image"), System.Drawing.Image)
        Me.FormJword.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FormJword.Name = "FormJword"
        Me.FormJword.Size = New System.Drawing.Size(100, 22)
        Me.FormJword.Text = "整形"
        Me.FormJword.ToolTipText = "訳語全体を整形する"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.LightGray
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.ListOptionButton)
        Me.TabPage3.Controls.Add(Me.ListName)
        Me.TabPage3.Controls.Add(Me.DepositTermListScroll)
        Me.TabPage3.Controls.Add(Me.DepositTermList)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.ListCaption)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(773, 391)
        Me.TabPage3.TabIndex = 6
        Me.TabPage3.Text = "訳語一覧表"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.DimGray
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(12, 11)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(67, 22)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "対象"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListOptionButton
        '
        Me.ListOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListOptionButton.ForeColor = System.Drawing.Color.Maroon
        Me.ListOptionButton.Location = New System.Drawing.Point(657, 9)
        Me.ListOptionButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ListOptionButton.Name = "ListOptionButton"
        Me.ListOptionButton.Size = New System.Drawing.Size(100, 29)
        Me.ListOptionButton.TabIndex = 7
        Me.ListOptionButton.Text = "オプション"
        Me.ListOptionButton.UseVisualStyleBackColor = True
        '
        'ListName
        '
        Me.ListName.AutoSize = True
        Me.ListName.BackColor = System.Drawing.Color.Transparent
        Me.ListName.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListName.ForeColor = System.Drawing.Color.Black
        Me.ListName.Location = New System.Drawing.Point(100, 9)
        Me.ListName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ListName.Name = "ListName"
        Me.ListName.Size = New System.Drawing.Size(100, 25)
        Me.ListName.TabIndex = 6
        Me.ListName.Text = "ListDeposit"
        Me.ListName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DepositTermListScroll
        '
        Me.DepositTermListScroll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DepositTermListScroll.Location = New System.Drawing.Point(750, 44)
        Me.DepositTermListScroll.Margin = New System.Windows.Forms.Padding(5)
        Me.DepositTermListScroll.Name = "DepositTermListScroll"
        Me.DepositTermListScroll.Size = New System.Drawing.Size(20, 346)
        Me.DepositTermListScroll.TabIndex = 5
        '
        'DepositTermList
        '
        Me.DepositTermList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DepositTermList.ContextMenuStrip = Me.SharedContextMenu
        Me.DepositTermList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DepositTermList.Location = New System.Drawing.Point(0, 44)
        Me.DepositTermList.Margin = New System.Windows.Forms.Padding(4)
        Me.DepositTermList.Name = "DepositTermList"
        Me.DepositTermList.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.DepositTermList.Size = New System.Drawing.Size(749, 347)
        Me.DepositTermList.TabIndex = 4
        Me.DepositTermList.Text = ""
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(372, 19)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 15)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "先頭文字　："
        '
        'ListCaption
        '
        Me.ListCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListCaption.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListCaption.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListCaption.Location = New System.Drawing.Point(468, 11)
        Me.ListCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.ListCaption.Multiline = True
        Me.ListCaption.Name = "ListCaption"
        Me.ListCaption.Size = New System.Drawing.Size(164, 25)
        Me.ListCaption.TabIndex = 2
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FlectionDic)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.ConfirmOptionButton)
        Me.TabPage2.Controls.Add(Me.Save)
        Me.TabPage2.Controls.Add(Me.ConfirmInputButton)
        Me.TabPage2.Controls.Add(Me.ConfirmListClear)
        Me.TabPage2.Controls.Add(Me.ConFirmListAll)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.DepositCheckedList)
        Me.TabPage2.Controls.Add(Me.SplitContainer6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(773, 391)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "登録確認"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FlectionDic
        '
        Me.FlectionDic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FlectionDic.AutoSize = True
        Me.FlectionDic.ForeColor = System.Drawing.Color.Maroon
        Me.FlectionDic.Location = New System.Drawing.Point(290, 355)
        Me.FlectionDic.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FlectionDic.Name = "FlectionDic"
        Me.FlectionDic.Size = New System.Drawing.Size(117, 15)
        Me.FlectionDic.TabIndex = 103
        Me.FlectionDic.Text = "活用語尾の取得："
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 302)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(67, 15)
        Me.Label13.TabIndex = 102
        Me.Label13.Text = "訳語倉庫"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ConfUpward)
        Me.GroupBox2.Controls.Add(Me.ConfDownward)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(388, 284)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(120, 58)
        Me.GroupBox2.TabIndex = 101
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "優先順位"
        '
        'ConfUpward
        '
        Me.ConfUpward.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ConfUpward.Location = New System.Drawing.Point(17, 20)
        Me.ConfUpward.Margin = New System.Windows.Forms.Padding(4)
        Me.ConfUpward.Name = "ConfUpward"
        Me.ConfUpward.Size = New System.Drawing.Size(39, 30)
        Me.ConfUpward.TabIndex = 19
        Me.ConfUpward.Text = "▲"
        '
        'ConfDownward
        '
        Me.ConfDownward.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ConfDownward.Location = New System.Drawing.Point(64, 20)
        Me.ConfDownward.Margin = New System.Windows.Forms.Padding(4)
        Me.ConfDownward.Name = "ConfDownward"
        Me.ConfDownward.Size = New System.Drawing.Size(39, 30)
        Me.ConfDownward.TabIndex = 20
        Me.ConfDownward.Text = "▼"
        '
        'ConfirmOptionButton
        '
        Me.ConfirmOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmOptionButton.ForeColor = System.Drawing.Color.Maroon
        Me.ConfirmOptionButton.Location = New System.Drawing.Point(564, 325)
        Me.ConfirmOptionButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ConfirmOptionButton.Name = "ConfirmOptionButton"
        Me.ConfirmOptionButton.Size = New System.Drawing.Size(100, 29)
        Me.ConfirmOptionButton.TabIndex = 100
        Me.ConfirmOptionButton.Text = "オプション"
        Me.ConfirmOptionButton.UseVisualStyleBackColor = True
        '
        'Save
        '
        Me.Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Save.ForeColor = System.Drawing.Color.Maroon
        Me.Save.Location = New System.Drawing.Point(664, 325)
        Me.Save.Margin = New System.Windows.Forms.Padding(4)
        Me.Save.Name = "Save"
        Me.Save.Size = New System.Drawing.Size(100, 29)
        Me.Save.TabIndex = 99
        Me.Save.Text = "保存"
        Me.Save.UseVisualStyleBackColor = True
        '
        'ConfirmInputButton
        '
        Me.ConfirmInputButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmInputButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ConfirmInputButton.ForeColor = System.Drawing.Color.Maroon
        Me.ConfirmInputButton.Location = New System.Drawing.Point(564, 282)
        Me.ConfirmInputButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ConfirmInputButton.Name = "ConfirmInputButton"
        Me.ConfirmInputButton.Size = New System.Drawing.Size(200, 44)
        Me.ConfirmInputButton.TabIndex = 98
        Me.ConfirmInputButton.Text = "原文入力"
        Me.ConfirmInputButton.UseVisualStyleBackColor = False
        '
        'ConfirmListClear
        '
        Me.ConfirmListClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ConfirmListClear.Location = New System.Drawing.Point(281, 311)
        Me.ConfirmListClear.Margin = New System.Windows.Forms.Padding(4)
        Me.ConfirmListClear.Name = "ConfirmListClear"
        Me.ConfirmListClear.Size = New System.Drawing.Size(103, 30)
        Me.ConfirmListClear.TabIndex = 97
        Me.ConfirmListClear.Text = "すべてクリア"
        Me.ConfirmListClear.UseVisualStyleBackColor = True
        '
        'ConFirmListAll
        '
        Me.ConFirmListAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ConFirmListAll.Location = New System.Drawing.Point(281, 283)
        Me.ConFirmListAll.Margin = New System.Windows.Forms.Padding(4)
        Me.ConFirmListAll.Name = "ConFirmListAll"
        Me.ConFirmListAll.Size = New System.Drawing.Size(103, 29)
        Me.ConFirmListAll.TabIndex = 96
        Me.ConFirmListAll.Text = "すべて選択"
        Me.ConFirmListAll.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(20, 282)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 15)
        Me.Label14.TabIndex = 95
        Me.Label14.Text = "確認対象"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DepositCheckedList
        '
        Me.DepositCheckedList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DepositCheckedList.FormattingEnabled = True
        Me.DepositCheckedList.Location = New System.Drawing.Point(98, 279)
        Me.DepositCheckedList.Margin = New System.Windows.Forms.Padding(4)
        Me.DepositCheckedList.MinimumSize = New System.Drawing.Size(4, 55)
        Me.DepositCheckedList.Name = "DepositCheckedList"
        Me.DepositCheckedList.Size = New System.Drawing.Size(173, 89)
        Me.DepositCheckedList.TabIndex = 94
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer6.Location = New System.Drawing.Point(4, 0)
        Me.SplitContainer6.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.SourceText)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.ConfirmTermList)
        Me.SplitContainer6.Size = New System.Drawing.Size(765, 263)
        Me.SplitContainer6.SplitterDistance = 374
        Me.SplitContainer6.SplitterWidth = 5
        Me.SplitContainer6.TabIndex = 1
        '
        'SourceText
        '
        Me.SourceText.ContextMenuStrip = Me.SharedContextMenu
        Me.SourceText.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.SourceText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourceText.Location = New System.Drawing.Point(0, 0)
        Me.SourceText.Margin = New System.Windows.Forms.Padding(4)
        Me.SourceText.Name = "SourceText"
        Me.SourceText.Size = New System.Drawing.Size(374, 263)
        Me.SourceText.TabIndex = 0
        Me.SourceText.Text = ""
        '
        'ConfirmTermList
        '
        Me.ConfirmTermList.ContextMenuStrip = Me.SharedContextMenu
        Me.ConfirmTermList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConfirmTermList.Location = New System.Drawing.Point(0, 0)
        Me.ConfirmTermList.Margin = New System.Windows.Forms.Padding(4)
        Me.ConfirmTermList.Name = "ConfirmTermList"
        Me.ConfirmTermList.Size = New System.Drawing.Size(386, 263)
        Me.ConfirmTermList.TabIndex = 0
        Me.ConfirmTermList.Text = ""
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TransferOptionButton)
        Me.TabPage4.Controls.Add(Me.TransferStart)
        Me.TabPage4.Controls.Add(Me.SplitTransfer)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(773, 391)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "移　送"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TransferOptionButton
        '
        Me.TransferOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferOptionButton.ForeColor = System.Drawing.Color.Maroon
        Me.TransferOptionButton.Location = New System.Drawing.Point(443, 342)
        Me.TransferOptionButton.Margin = New System.Windows.Forms.Padding(4)
        Me.TransferOptionButton.Name = "TransferOptionButton"
        Me.TransferOptionButton.Size = New System.Drawing.Size(100, 29)
        Me.TransferOptionButton.TabIndex = 133
        Me.TransferOptionButton.Text = "オプション"
        Me.TransferOptionButton.UseVisualStyleBackColor = True
        '
        'TransferStart
        '
        Me.TransferStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TransferStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.TransferStart.ForeColor = System.Drawing.Color.Maroon
        Me.TransferStart.Location = New System.Drawing.Point(551, 328)
        Me.TransferStart.Margin = New System.Windows.Forms.Padding(4)
        Me.TransferStart.Name = "TransferStart"
        Me.TransferStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TransferStart.Size = New System.Drawing.Size(187, 44)
        Me.TransferStart.TabIndex = 132
        Me.TransferStart.Text = "移送開始"
        Me.TransferStart.UseVisualStyleBackColor = False
        '
        'SplitTransfer
        '
        Me.SplitTransfer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitTransfer.Location = New System.Drawing.Point(1, 2)
        Me.SplitTransfer.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitTransfer.MinimumSize = New System.Drawing.Size(760, 0)
        Me.SplitTransfer.Name = "SplitTransfer"
        '
        'SplitTransfer.Panel1
        '
        Me.SplitTransfer.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.SplitTransfer.Panel1.Controls.Add(Me.TransferFrom)
        Me.SplitTransfer.Panel1.Controls.Add(Me.TransferSourceDeposit)
        Me.SplitTransfer.Panel1.Controls.Add(Me.P_ScrollBar)
        Me.SplitTransfer.Panel1.Controls.Add(Me.TransferPrimaryCaption)
        Me.SplitTransfer.Panel1.Controls.Add(Me.Label17)
        Me.SplitTransfer.Panel1.Controls.Add(Me.TransferPrimaryList)
        Me.SplitTransfer.Panel1MinSize = 272
        '
        'SplitTransfer.Panel2
        '
        Me.SplitTransfer.Panel2.BackColor = System.Drawing.Color.LightGray
        Me.SplitTransfer.Panel2.Controls.Add(Me.TransferTo)
        Me.SplitTransfer.Panel2.Controls.Add(Me.TransferTargetDeposit)
        Me.SplitTransfer.Panel2.Controls.Add(Me.S_ScrollBar)
        Me.SplitTransfer.Panel2.Controls.Add(Me.TransferSecondaryCaption)
        Me.SplitTransfer.Panel2.Controls.Add(Me.Label19)
        Me.SplitTransfer.Panel2.Controls.Add(Me.TransferSecondaryList)
        Me.SplitTransfer.Panel2MinSize = 270
        Me.SplitTransfer.Size = New System.Drawing.Size(776, 304)
        Me.SplitTransfer.SplitterDistance = 381
        Me.SplitTransfer.SplitterWidth = 5
        Me.SplitTransfer.TabIndex = 1
        '
        'TransferFrom
        '
        Me.TransferFrom.AutoSize = True
        Me.TransferFrom.Location = New System.Drawing.Point(13, 39)
        Me.TransferFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TransferFrom.Name = "TransferFrom"
        Me.TransferFrom.Size = New System.Drawing.Size(31, 15)
        Me.TransferFrom.TabIndex = 129
        Me.TransferFrom.Text = "なし"
        '
        'TransferSourceDeposit
        '
        Me.TransferSourceDeposit.BackColor = System.Drawing.Color.DimGray
        Me.TransferSourceDeposit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TransferSourceDeposit.ForeColor = System.Drawing.Color.White
        Me.TransferSourceDeposit.Location = New System.Drawing.Point(4, 6)
        Me.TransferSourceDeposit.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TransferSourceDeposit.Name = "TransferSourceDeposit"
        Me.TransferSourceDeposit.Size = New System.Drawing.Size(206, 24)
        Me.TransferSourceDeposit.TabIndex = 128
        Me.TransferSourceDeposit.Text = " 移送元（プライマリ訳語倉庫）"
        Me.TransferSourceDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'P_ScrollBar
        '
        Me.P_ScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_ScrollBar.Location = New System.Drawing.Point(356, 62)
        Me.P_ScrollBar.Name = "P_ScrollBar"
        Me.P_ScrollBar.Size = New System.Drawing.Size(17, 208)
        Me.P_ScrollBar.TabIndex = 6
        '
        'TransferPrimaryCaption
        '
        Me.TransferPrimaryCaption.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TransferPrimaryCaption.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TransferPrimaryCaption.Location = New System.Drawing.Point(300, 6)
        Me.TransferPrimaryCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.TransferPrimaryCaption.Multiline = True
        Me.TransferPrimaryCaption.Name = "TransferPrimaryCaption"
        Me.TransferPrimaryCaption.Size = New System.Drawing.Size(73, 25)
        Me.TransferPrimaryCaption.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(227, 14)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 15)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "先頭文字"
        '
        'TransferPrimaryList
        '
        Me.TransferPrimaryList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferPrimaryList.ContextMenuStrip = Me.SharedContextMenu
        Me.TransferPrimaryList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TransferPrimaryList.Location = New System.Drawing.Point(-1, 62)
        Me.TransferPrimaryList.Margin = New System.Windows.Forms.Padding(4)
        Me.TransferPrimaryList.Name = "TransferPrimaryList"
        Me.TransferPrimaryList.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.TransferPrimaryList.Size = New System.Drawing.Size(350, 208)
        Me.TransferPrimaryList.TabIndex = 0
        Me.TransferPrimaryList.Text = ""
        '
        'TransferTo
        '
        Me.TransferTo.AllowDrop = True
        Me.TransferTo.AutoSize = True
        Me.TransferTo.Location = New System.Drawing.Point(13, 39)
        Me.TransferTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TransferTo.Name = "TransferTo"
        Me.TransferTo.Size = New System.Drawing.Size(31, 15)
        Me.TransferTo.TabIndex = 130
        Me.TransferTo.Text = "なし"
        '
        'TransferTargetDeposit
        '
        Me.TransferTargetDeposit.BackColor = System.Drawing.Color.DimGray
        Me.TransferTargetDeposit.ForeColor = System.Drawing.Color.White
        Me.TransferTargetDeposit.Location = New System.Drawing.Point(4, 6)
        Me.TransferTargetDeposit.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TransferTargetDeposit.Name = "TransferTargetDeposit"
        Me.TransferTargetDeposit.Size = New System.Drawing.Size(200, 25)
        Me.TransferTargetDeposit.TabIndex = 129
        Me.TransferTargetDeposit.Text = "移送先（セカンダリ訳語倉庫）"
        Me.TransferTargetDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'S_ScrollBar
        '
        Me.S_ScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.S_ScrollBar.Location = New System.Drawing.Point(357, 62)
        Me.S_ScrollBar.Name = "S_ScrollBar"
        Me.S_ScrollBar.Size = New System.Drawing.Size(17, 208)
        Me.S_ScrollBar.TabIndex = 6
        '
        'TransferSecondaryCaption
        '
        Me.TransferSecondaryCaption.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TransferSecondaryCaption.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TransferSecondaryCaption.Location = New System.Drawing.Point(292, 7)
        Me.TransferSecondaryCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.TransferSecondaryCaption.Multiline = True
        Me.TransferSecondaryCaption.Name = "TransferSecondaryCaption"
        Me.TransferSecondaryCaption.Size = New System.Drawing.Size(73, 25)
        Me.TransferSecondaryCaption.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(219, 15)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(67, 15)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "先頭文字"
        '
        'TransferSecondaryList
        '
        Me.TransferSecondaryList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferSecondaryList.ContextMenuStrip = Me.SharedContextMenu
        Me.TransferSecondaryList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TransferSecondaryList.Location = New System.Drawing.Point(4, 62)
        Me.TransferSecondaryList.Margin = New System.Windows.Forms.Padding(4)
        Me.TransferSecondaryList.Name = "TransferSecondaryList"
        Me.TransferSecondaryList.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.TransferSecondaryList.Size = New System.Drawing.Size(349, 208)
        Me.TransferSecondaryList.TabIndex = 0
        Me.TransferSecondaryList.Text = ""
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.RetrieveOptionButton)
        Me.TabPage5.Controls.Add(Me.SaveRetrieval)
        Me.TabPage5.Controls.Add(Me.KeyEntry)
        Me.TabPage5.Controls.Add(Me.StartRetrieveButton)
        Me.TabPage5.Controls.Add(Me.Label22)
        Me.TabPage5.Controls.Add(Me.RetrieveMethod)
        Me.TabPage5.Controls.Add(Me.Label23)
        Me.TabPage5.Controls.Add(Me.Label24)
        Me.TabPage5.Controls.Add(Me.RetrieveItem)
        Me.TabPage5.Controls.Add(Me.RetrievalTermListScroll)
        Me.TabPage5.Controls.Add(Me.RetrievalTermList)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.RetrievedDeposit)
        Me.TabPage5.Controls.Add(Me.Label25)
        Me.TabPage5.Controls.Add(Me.RetrieveCaption)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(773, 391)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "項目別検索"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'RetrieveOptionButton
        '
        Me.RetrieveOptionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RetrieveOptionButton.ForeColor = System.Drawing.Color.Maroon
        Me.RetrieveOptionButton.Location = New System.Drawing.Point(529, 346)
        Me.RetrieveOptionButton.Margin = New System.Windows.Forms.Padding(4)
        Me.RetrieveOptionButton.Name = "RetrieveOptionButton"
        Me.RetrieveOptionButton.Size = New System.Drawing.Size(93, 30)
        Me.RetrieveOptionButton.TabIndex = 105
        Me.RetrieveOptionButton.Text = "オプション"
        Me.RetrieveOptionButton.UseVisualStyleBackColor = True
        '
        'SaveRetrieval
        '
        Me.SaveRetrieval.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveRetrieval.ForeColor = System.Drawing.Color.Maroon
        Me.SaveRetrieval.Location = New System.Drawing.Point(622, 346)
        Me.SaveRetrieval.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveRetrieval.Name = "SaveRetrieval"
        Me.SaveRetrieval.Size = New System.Drawing.Size(93, 30)
        Me.SaveRetrieval.TabIndex = 104
        Me.SaveRetrieval.Text = "保存"
        Me.SaveRetrieval.UseVisualStyleBackColor = True
        '
        'KeyEntry
        '
        Me.KeyEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.KeyEntry.BackColor = System.Drawing.Color.White
        Me.KeyEntry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KeyEntry.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeyEntry.FormattingEnabled = True
        Me.KeyEntry.Location = New System.Drawing.Point(275, 345)
        Me.KeyEntry.Margin = New System.Windows.Forms.Padding(4)
        Me.KeyEntry.Name = "KeyEntry"
        Me.KeyEntry.Size = New System.Drawing.Size(149, 31)
        Me.KeyEntry.TabIndex = 103
        '
        'StartRetrieveButton
        '
        Me.StartRetrieveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StartRetrieveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.StartRetrieveButton.ForeColor = System.Drawing.Color.Maroon
        Me.StartRetrieveButton.Location = New System.Drawing.Point(529, 312)
        Me.StartRetrieveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.StartRetrieveButton.Name = "StartRetrieveButton"
        Me.StartRetrieveButton.Size = New System.Drawing.Size(186, 39)
        Me.StartRetrieveButton.TabIndex = 102
        Me.StartRetrieveButton.Text = "検索開始"
        Me.StartRetrieveButton.UseVisualStyleBackColor = False
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(161, 324)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(67, 15)
        Me.Label22.TabIndex = 101
        Me.Label22.Text = "検索方法"
        '
        'RetrieveMethod
        '
        Me.RetrieveMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RetrieveMethod.BackColor = System.Drawing.Color.White
        Me.RetrieveMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RetrieveMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RetrieveMethod.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RetrieveMethod.FormattingEnabled = True
        Me.RetrieveMethod.Location = New System.Drawing.Point(156, 345)
        Me.RetrieveMethod.Margin = New System.Windows.Forms.Padding(4)
        Me.RetrieveMethod.Name = "RetrieveMethod"
        Me.RetrieveMethod.Size = New System.Drawing.Size(109, 31)
        Me.RetrieveMethod.TabIndex = 100
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(276, 324)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(61, 15)
        Me.Label23.TabIndex = 99
        Me.Label23.Text = "検索キー"
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(31, 324)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(67, 15)
        Me.Label24.TabIndex = 98
        Me.Label24.Text = "検索項目"
        '
        'RetrieveItem
        '
        Me.RetrieveItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RetrieveItem.BackColor = System.Drawing.Color.White
        Me.RetrieveItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RetrieveItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RetrieveItem.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RetrieveItem.FormattingEnabled = True
        Me.RetrieveItem.ItemHeight = 23
        Me.RetrieveItem.Location = New System.Drawing.Point(27, 345)
        Me.RetrieveItem.Margin = New System.Windows.Forms.Padding(4)
        Me.RetrieveItem.Name = "RetrieveItem"
        Me.RetrieveItem.Size = New System.Drawing.Size(120, 31)
        Me.RetrieveItem.TabIndex = 97
        '
        'RetrievalTermListScroll
        '
        Me.RetrievalTermListScroll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RetrievalTermListScroll.Location = New System.Drawing.Point(751, 43)
        Me.RetrievalTermListScroll.Name = "RetrievalTermListScroll"
        Me.RetrievalTermListScroll.Size = New System.Drawing.Size(17, 245)
        Me.RetrievalTermListScroll.TabIndex = 96
        '
        'RetrievalTermList
        '
        Me.RetrievalTermList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RetrievalTermList.ContextMenuStrip = Me.SharedContextMenu
        Me.RetrievalTermList.Location = New System.Drawing.Point(4, 43)
        Me.RetrievalTermList.Margin = New System.Windows.Forms.Padding(4)
        Me.RetrievalTermList.Name = "RetrievalTermList"
        Me.RetrievalTermList.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RetrievalTermList.Size = New System.Drawing.Size(748, 244)
        Me.RetrievalTermList.TabIndex = 95
        Me.RetrievalTermList.Text = ""
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.DimGray
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(18, 10)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 25)
        Me.Label20.TabIndex = 94
        Me.Label20.Text = "検索対象"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RetrievedDeposit
        '
        Me.RetrievedDeposit.AutoSize = True
        Me.RetrievedDeposit.BackColor = System.Drawing.Color.Transparent
        Me.RetrievedDeposit.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RetrievedDeposit.ForeColor = System.Drawing.Color.Black
        Me.RetrievedDeposit.Location = New System.Drawing.Point(119, 10)
        Me.RetrievedDeposit.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RetrievedDeposit.Name = "RetrievedDeposit"
        Me.RetrievedDeposit.Size = New System.Drawing.Size(152, 25)
        Me.RetrievedDeposit.TabIndex = 93
        Me.RetrievedDeposit.Text = "RetrievedDeposit"
        Me.RetrievedDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(544, 15)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(85, 15)
        Me.Label25.TabIndex = 92
        Me.Label25.Text = "先頭文字　："
        '
        'RetrieveCaption
        '
        Me.RetrieveCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RetrieveCaption.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RetrieveCaption.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RetrieveCaption.Location = New System.Drawing.Point(640, 8)
        Me.RetrieveCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.RetrieveCaption.Multiline = True
        Me.RetrieveCaption.Name = "RetrieveCaption"
        Me.RetrieveCaption.Size = New System.Drawing.Size(86, 25)
        Me.RetrieveCaption.TabIndex = 91
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.WebPage)
        Me.TabPage6.Controls.Add(Me.ToolStrip1)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(773, 391)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "用例検索"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'WebPage
        '
        Me.WebPage.ContextMenuStrip = Me.SharedContextMenu
        Me.WebPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebPage.Location = New System.Drawing.Point(0, 27)
        Me.WebPage.Margin = New System.Windows.Forms.Padding(4)
        Me.WebPage.MinimumSize = New System.Drawing.Size(27, 25)
        Me.WebPage.Name = "WebPage"
        Me.WebPage.ScriptErrorsSuppressed = True
        Me.WebPage.Size = New System.Drawing.Size(773, 364)
        Me.WebPage.TabIndex = 2
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.LightGray
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackButton, Me.ForwardButton, Me.ToolStripSeparator1, Me.RetKey, Me.Braws})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(773, 27)
        Me.ToolStrip1.TabIndex = 1
        '
        'BackButton
        '
        Me.BackButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BackButton.Enabled = False
        Me.BackButton.Image = CType(resources.GetObject("BackButton.Image"), System.Drawing.Image)
        Me.BackButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(24, 24)
        Me.BackButton.ToolTipText = "戻る"
        '
        'ForwardButton
        '
        Me.ForwardButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ForwardButton.Enabled = False
        Me.ForwardButton.Image = CType(resources.GetObject("ForwardButton.Image"), System.Drawing.Image)
        Me.ForwardButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ForwardButton.Name = "ForwardButton"
        Me.ForwardButton.Size = New System.Drawing.Size(24, 24)
        Me.ForwardButton.ToolTipText = "進む"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'RetKey
        '
        Me.RetKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RetKey.Name = "RetKey"
        Me.RetKey.Size = New System.Drawing.Size(239, 27)
        Me.RetKey.ToolTipText = "検索キー"
        '
        'Braws
        '
        Me.Braws.AutoSize = False
        Me.Braws.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Braws.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Braws.ForeColor = System.Drawing.Color.White
        Me.Braws.Image = CType(resources.GetObject("Braws.Image"), System.Drawing.Image)
        Me.Braws.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Braws.Name = "Braws"
        Me.Braws.Size = New System.Drawing.Size(80, 22)
        Me.Braws.Text = "Web検索"
        Me.Braws.ToolTipText = "検索"
        '
        'SampleContextMenuStrip
        '
        Me.SampleContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.SampleContextMenuStrip.Name = "SampleContextMenuStrip"
        Me.SampleContextMenuStrip.Size = New System.Drawing.Size(61, 4)
        '
        'OriginalContextMenuStrip
        '
        Me.OriginalContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.OriginalContextMenuStrip.Name = "OriginalContextMenuStrip"
        Me.OriginalContextMenuStrip.Size = New System.Drawing.Size(61, 4)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.訳語倉庫WToolStripMenuItem, Me.mnu_Help})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(781, 28)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewDeposit, Me.mnuCloseDeposit, Me.ToolStripMenuItem3, Me.mnuToPrimary, Me.mnuToSecondary, Me.ToolStripMenuItem8, Me.mnuReadSource, Me.mnuSaveSource, Me.mnuSaveAs, Me.ToolStripMenuItem4, Me.mnuWriteTOB, Me.mnuVerify, Me.ToolStripMenuItem5, Me.mnuImport, Me.mnuExport, Me.ToolStripMenuItem7, Me.mnuFileProperty, Me.mnuEndApplication})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(80, 24)
        Me.ファイルToolStripMenuItem.Text = "ファイル(&F)"
        '
        'mnuNewDeposit
        '
        Me.mnuNewDeposit.Name = "mnuNewDeposit"
        Me.mnuNewDeposit.Size = New System.Drawing.Size(334, 26)
        Me.mnuNewDeposit.Text = "訳語倉庫を開く(&O)"
        '
        'mnuCloseDeposit
        '
        Me.mnuCloseDeposit.Name = "mnuCloseDeposit"
        Me.mnuCloseDeposit.Size = New System.Drawing.Size(334, 26)
        Me.mnuCloseDeposit.Text = "訳語倉庫を閉じる(&C)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(331, 6)
        '
        'mnuToPrimary
        '
        Me.mnuToPrimary.Name = "mnuToPrimary"
        Me.mnuToPrimary.Size = New System.Drawing.Size(334, 26)
        Me.mnuToPrimary.Text = "プライマリ訳語倉庫パネルに配置する(&L)"
        '
        'mnuToSecondary
        '
        Me.mnuToSecondary.Name = "mnuToSecondary"
        Me.mnuToSecondary.Size = New System.Drawing.Size(334, 26)
        Me.mnuToSecondary.Text = "セカンダリ訳語倉庫パネルに配置する(&M)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(331, 6)
        '
        'mnuReadSource
        '
        Me.mnuReadSource.Name = "mnuReadSource"
        Me.mnuReadSource.Size = New System.Drawing.Size(334, 26)
        Me.mnuReadSource.Text = "訳語集ファイルを読み込む(&R)"
        '
        'mnuSaveSource
        '
        Me.mnuSaveSource.Name = "mnuSaveSource"
        Me.mnuSaveSource.Size = New System.Drawing.Size(334, 26)
        Me.mnuSaveSource.Text = "訳語集ファイルに上書き保存する(&S)"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(334, 26)
        Me.mnuSaveAs.Text = "訳語集ファイルを名前を付けて保存する(&A)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(331, 6)
        '
        'mnuWriteTOB
        '
        Me.mnuWriteTOB.Name = "mnuWriteTOB"
        Me.mnuWriteTOB.Size = New System.Drawing.Size(334, 26)
        Me.mnuWriteTOB.Text = "TOBファイルを作成する(&T)"
        '
        'mnuVerify
        '
        Me.mnuVerify.Name = "mnuVerify"
        Me.mnuVerify.Size = New System.Drawing.Size(334, 26)
        Me.mnuVerify.Text = "訳語集ファイルを検証する(&V)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(331, 6)
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(334, 26)
        Me.mnuImport.Text = "インポート(&I)"
        '
        'mnuExport
        '
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(334, 26)
        Me.mnuExport.Text = "エキスポート(&E)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(331, 6)
        '
        'mnuFileProperty
        '
        Me.mnuFileProperty.Name = "mnuFileProperty"
        Me.mnuFileProperty.Size = New System.Drawing.Size(334, 26)
        Me.mnuFileProperty.Text = "訳語集プロパティを参照/設定する(&P)"
        '
        'mnuEndApplication
        '
        Me.mnuEndApplication.Name = "mnuEndApplication"
        Me.mnuEndApplication.Size = New System.Drawing.Size(334, 26)
        Me.mnuEndApplication.Text = "終了(&X)"
        '
        '訳語倉庫WToolStripMenuItem
        '
        Me.訳語倉庫WToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Add, Me.mnu_Delete, Me.mnu_Trash, Me.ToolStripMenuItem6, Me.mnu_Option})
        Me.訳語倉庫WToolStripMenuItem.Name = "訳語倉庫WToolStripMenuItem"
        Me.訳語倉庫WToolStripMenuItem.Size = New System.Drawing.Size(69, 24)
        Me.訳語倉庫WToolStripMenuItem.Text = "編集(&E)"
        '
        'mnu_Add
        '
        Me.mnu_Add.Name = "mnu_Add"
        Me.mnu_Add.Size = New System.Drawing.Size(287, 26)
        Me.mnu_Add.Text = "訳語エントリを追加する(&A)"
        '
        'mnu_Delete
        '
        Me.mnu_Delete.Name = "mnu_Delete"
        Me.mnu_Delete.Size = New System.Drawing.Size(287, 26)
        Me.mnu_Delete.Text = "訳語エントリを削除する(&D)"
        '
        'mnu_Trash
        '
        Me.mnu_Trash.Name = "mnu_Trash"
        Me.mnu_Trash.Size = New System.Drawing.Size(287, 26)
        Me.mnu_Trash.Text = "すべての訳語エントリを廃棄する(&C)"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(284, 6)
        '
        'mnu_Option
        '
        Me.mnu_Option.Name = "mnu_Option"
        Me.mnu_Option.Size = New System.Drawing.Size(287, 26)
        Me.mnu_Option.Text = "オプションを参照/設定する(&O)"
        '
        'mnu_Help
        '
        Me.mnu_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_HelpIndex, Me.ToolStripMenuItem2, Me.mnu_User, Me.バージョン情報AToolStripMenuItem})
        Me.mnu_Help.Name = "mnu_Help"
        Me.mnu_Help.Size = New System.Drawing.Size(77, 24)
        Me.mnu_Help.Text = "ヘルプ(&H)"
        '
        'mnu_HelpIndex
        '
        Me.mnu_HelpIndex.Name = "mnu_HelpIndex"
        Me.mnu_HelpIndex.Size = New System.Drawing.Size(188, 26)
        Me.mnu_HelpIndex.Text = "目次(&C)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(185, 6)
        '
        'mnu_User
        '
        Me.mnu_User.Name = "mnu_User"
        Me.mnu_User.Size = New System.Drawing.Size(188, 26)
        Me.mnu_User.Text = "ユーザー会(&U)"
        '
        'バージョン情報AToolStripMenuItem
        '
        Me.バージョン情報AToolStripMenuItem.Name = "バージョン情報AToolStripMenuItem"
        Me.バージョン情報AToolStripMenuItem.Size = New System.Drawing.Size(188, 26)
        Me.バージョン情報AToolStripMenuItem.Text = "バージョン情報(&A)"
        '
        'AaToolStripMenuItem
        '
        Me.AaToolStripMenuItem.Name = "AaToolStripMenuItem"
        Me.AaToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AaToolStripMenuItem.Text = "aa"
        '
        'BbToolStripMenuItem
        '
        Me.BbToolStripMenuItem.Name = "BbToolStripMenuItem"
        Me.BbToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BbToolStripMenuItem.Text = "bb"
        '
        'UndoButton
        '
        Me.UndoButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UndoButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.UndoButton.Location = New System.Drawing.Point(434, 618)
        Me.UndoButton.Margin = New System.Windows.Forms.Padding(4)
        Me.UndoButton.Name = "UndoButton"
        Me.UndoButton.Size = New System.Drawing.Size(105, 30)
        Me.UndoButton.TabIndex = 200
        Me.UndoButton.Text = "元に戻す"
        Me.UndoButton.UseVisualStyleBackColor = True
        '
        'T_ButtonFrame
        '
        Me.T_ButtonFrame.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_ButtonFrame.BackColor = System.Drawing.Color.DarkGray
        Me.T_ButtonFrame.Location = New System.Drawing.Point(551, 594)
        Me.T_ButtonFrame.Margin = New System.Windows.Forms.Padding(4)
        Me.T_ButtonFrame.Multiline = True
        Me.T_ButtonFrame.Name = "T_ButtonFrame"
        Me.T_ButtonFrame.Size = New System.Drawing.Size(205, 59)
        Me.T_ButtonFrame.TabIndex = 202
        '
        'EnterButton
        '
        Me.EnterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EnterButton.BackColor = System.Drawing.Color.White
        Me.EnterButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.EnterButton.Location = New System.Drawing.Point(582, 612)
        Me.EnterButton.Margin = New System.Windows.Forms.Padding(4)
        Me.EnterButton.Name = "EnterButton"
        Me.EnterButton.Size = New System.Drawing.Size(147, 32)
        Me.EnterButton.TabIndex = 203
        Me.EnterButton.Text = "登録"
        Me.EnterButton.UseVisualStyleBackColor = False
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer7.IsSplitterFixed = True
        Me.SplitContainer7.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer7.Name = "SplitContainer7"
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.SplitContainer8)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.SplitContainer7.Panel2.Controls.Add(Me.GroupBox3)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Button3)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Button4)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Button5)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Button6)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Label16)
        Me.SplitContainer7.Panel2.Controls.Add(Me.CheckedListBox1)
        Me.SplitContainer7.Size = New System.Drawing.Size(589, 313)
        Me.SplitContainer7.SplitterDistance = 414
        Me.SplitContainer7.TabIndex = 0
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.RichTextBox1)
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.Controls.Add(Me.RichTextBox2)
        Me.SplitContainer8.Size = New System.Drawing.Size(414, 313)
        Me.SplitContainer8.SplitterDistance = 145
        Me.SplitContainer8.TabIndex = 0
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(414, 145)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox2.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(414, 164)
        Me.RichTextBox2.TabIndex = 0
        Me.RichTextBox2.Text = ""
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(7, 178)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(80, 47)
        Me.GroupBox3.TabIndex = 33
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "優先順位"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(14, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(29, 24)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "▲"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(44, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(29, 24)
        Me.Button2.TabIndex = 20
        Me.Button2.Text = "▼"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(8, 231)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 23)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "検索オプション"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Button4.ForeColor = System.Drawing.Color.Maroon
        Me.Button4.Location = New System.Drawing.Point(29, 283)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(119, 27)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "原文入力"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Location = New System.Drawing.Point(89, 149)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(77, 23)
        Me.Button5.TabIndex = 3
        Me.Button5.Text = "すべてクリア"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.Location = New System.Drawing.Point(8, 149)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 23)
        Me.Button6.TabIndex = 2
        Me.Button6.Text = "すべて選択"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(20, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(138, 20)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "確認対象訳語集ファイル"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(20, 31)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(138, 106)
        Me.CheckedListBox1.TabIndex = 0
        '
        'EntryContextMenuStrip
        '
        Me.EntryContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.EntryContextMenuStrip.Name = "EntryContextMenuStrip"
        Me.EntryContextMenuStrip.Size = New System.Drawing.Size(61, 4)
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(781, 653)
        Me.Controls.Add(Me.EnterButton)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.UndoButton)
        Me.Controls.Add(Me.T_ButtonFrame)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(794, 700)
        Me.Name = "FrmMain"
        Me.Text = "Form1"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.P_ToolStrip.ResumeLayout(False)
        Me.P_ToolStrip.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.TermDepositList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripDepositList.ResumeLayout(False)
        Me.ToolStripDepositList.PerformLayout()
        Me.S_ToolStrip.ResumeLayout(False)
        Me.S_ToolStrip.PerformLayout()
        Me.MainTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SharedContextMenu.ResumeLayout(False)
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.SplitTransfer.Panel1.ResumeLayout(False)
        Me.SplitTransfer.Panel1.PerformLayout()
        Me.SplitTransfer.Panel2.ResumeLayout(False)
        Me.SplitTransfer.Panel2.PerformLayout()
        CType(Me.SplitTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitTransfer.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
