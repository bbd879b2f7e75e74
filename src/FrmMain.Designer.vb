Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents MainTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents P_ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents S_ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDepositList As System.Windows.Forms.ToolStrip
    Friend WithEvents NewDeposit As System.Windows.Forms.ToolStripButton
    Friend WithEvents CloseDeposit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TermDepositList As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents CommonMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CommonProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents T_Abbreviation As System.Windows.Forms.TextBox
    Friend WithEvents T_Eword As System.Windows.Forms.TextBox
    Public WithEvents T_Part As System.Windows.Forms.ComboBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CommandGobi As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExchangeWithNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExchangeWitPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Select_Renamed As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents T_Jword As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FormJword As System.Windows.Forms.ToolStripButton
    Friend WithEvents P_Capital As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents P_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents P_Delete As System.Windows.Forms.ToolStripButton
    Friend WithEvents S_Capital As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents S_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents S_Delete As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 訳語倉庫WToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_Trash As System.Windows.Forms.ToolStripButton
    Friend WithEvents AaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
