Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToPrimary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToSecondary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReadSource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveSource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWriteTOB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVerify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Trash As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu_Option As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_HelpIndex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListName As System.Windows.Forms.Label
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListOptionButton As System.Windows.Forms.Button
    Friend WithEvents DepositContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EntryContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEndApplication As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Capital As System.Windows.Forms.Button
    Friend WithEvents mnu_User As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バージョン情報AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents SourceText As System.Windows.Forms.RichTextBox
    Friend WithEvents ConfirmTermList As System.Windows.Forms.RichTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ConfUpward As System.Windows.Forms.Button
    Friend WithEvents ConfDownward As System.Windows.Forms.Button
    Friend WithEvents ConfirmOptionButton As System.Windows.Forms.Button
    Friend WithEvents Save As System.Windows.Forms.Button
    Friend WithEvents ConfirmInputButton As System.Windows.Forms.Button
    Friend WithEvents ConfirmListClear As System.Windows.Forms.Button
    Friend WithEvents ConFirmListAll As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents DepositCheckedList As System.Windows.Forms.CheckedListBox
    Friend WithEvents FlectionDic As System.Windows.Forms.Label
    Friend WithEvents SplitTransfer As System.Windows.Forms.SplitContainer
    Friend WithEvents TransferFrom As System.Windows.Forms.Label
    Friend WithEvents TransferSourceDeposit As System.Windows.Forms.Label

End Class
