<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWarehouseProperty
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents FilePath As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents NoOfEntries As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents XmlComment As System.Windows.Forms.TextBox
    Public WithEvents GlossaryComment As System.Windows.Forms.RichTextBox
    Public WithEvents OriginalDocument As System.Windows.Forms.RichTextBox
    Public WithEvents Editors As System.Windows.Forms.RichTextBox
    Public WithEvents Publisher As System.Windows.Forms.RichTextBox
    Public WithEvents EditorsMemo As System.Windows.Forms.RichTextBox
    Public WithEvents GlossaryName As System.Windows.Forms.RichTextBox
    Public WithEvents ApplicationField As System.Windows.Forms.RichTextBox
    Public WithEvents History As System.Windows.Forms.RichTextBox
    Friend WithEvents GlossaryNameMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents OriginalDocumentMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ApplicationFieldMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents GlossaryCommentMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents EditorsMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents PublisherMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents HistoryMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents EditorsMemoMenu As System.Windows.Forms.ContextMenu
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWarehouseProperty))
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.ApplicationField = New System.Windows.Forms.RichTextBox()
        Me.GlossaryName = New System.Windows.Forms.RichTextBox()
        Me.OriginalDocument = New System.Windows.Forms.RichTextBox()
        Me.GlossaryComment = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.History = New System.Windows.Forms.RichTextBox()
        Me.EditorsMemo = New System.Windows.Forms.RichTextBox()
        Me.Publisher = New System.Windows.Forms.RichTextBox()
        Me.Editors = New System.Windows.Forms.RichTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.XmlComment = New System.Windows.Forms.TextBox()
        Me.FilePath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NoOfEntries = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Command1 = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GlossaryNameMenu = New System.Windows.Forms.ContextMenu()
        Me.OriginalDocumentMenu = New System.Windows.Forms.ContextMenu()
        Me.ApplicationFieldMenu = New System.Windows.Forms.ContextMenu()
        Me.GlossaryCommentMenu = New System.Windows.Forms.ContextMenu()
        Me.EditorsMenu = New System.Windows.Forms.ContextMenu()
        Me.PublisherMenu = New System.Windows.Forms.ContextMenu()
        Me.HistoryMenu = New System.Windows.Forms.ContextMenu()
        Me.EditorsMemoMenu = New System.Windows.Forms.ContextMenu()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSTab1
        '
        Me.SSTab1.Controls.AddRange(New System.Windows.Forms.Control() {Me._SSTab1_TabPage0, Me._SSTab1_TabPage1, Me._SSTab1_TabPage2})
        Me.SSTab1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(180, 22)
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
        Me._SSTab1_TabPage0.Controls.AddRange(New System.Windows.Forms.Control() {Me.ApplicationField, Me.GlossaryName, Me.OriginalDocument, Me.GlossaryComment, Me.Label1, Me.Label2, Me.Label17, Me.Label18})
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 26)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(541, 346)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "訳語集"
        '
        'ApplicationField
        '
        Me.ApplicationField.ContextMenu = Me.ApplicationFieldMenu
        Me.ApplicationField.Location = New System.Drawing.Point(60, 68)
        Me.ApplicationField.Name = "ApplicationField"
        Me.ApplicationField.Size = New System.Drawing.Size(476, 24)
        Me.ApplicationField.TabIndex = 3
        Me.ApplicationField.Text = ""
        '
        'GlossaryName
        '
        Me.GlossaryName.ContextMenu = Me.GlossaryNameMenu
        Me.GlossaryName.Location = New System.Drawing.Point(60, -1)
        Me.GlossaryName.Name = "GlossaryName"
        Me.GlossaryName.Size = New System.Drawing.Size(476, 24)
        Me.GlossaryName.TabIndex = 1
        Me.GlossaryName.Text = ""
        '
        'OriginalDocument
        '
        Me.OriginalDocument.ContextMenu = Me.OriginalDocumentMenu
        Me.OriginalDocument.Location = New System.Drawing.Point(60, 23)
        Me.OriginalDocument.Name = "OriginalDocument"
        Me.OriginalDocument.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.OriginalDocument.Size = New System.Drawing.Size(476, 45)
        Me.OriginalDocument.TabIndex = 2
        Me.OriginalDocument.Text = ""
        '
        'GlossaryComment
        '
        Me.GlossaryComment.ContextMenu = Me.GlossaryCommentMenu
        Me.GlossaryComment.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.GlossaryComment.Location = New System.Drawing.Point(60, 95)
        Me.GlossaryComment.Name = "GlossaryComment"
        Me.GlossaryComment.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.GlossaryComment.Size = New System.Drawing.Size(476, 248)
        Me.GlossaryComment.TabIndex = 4
        Me.GlossaryComment.Text = ""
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
        Me.Label2.Location = New System.Drawing.Point(0, 92)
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
        Me._SSTab1_TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.History, Me.EditorsMemo, Me.Publisher, Me.Editors, Me.Label12, Me.Label11, Me.Label10, Me.Label9})
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 26)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(541, 346)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "編　集"
        Me._SSTab1_TabPage1.Visible = False
        '
        'History
        '
        Me.History.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.History.ContextMenu = Me.HistoryMenu
        Me.History.Location = New System.Drawing.Point(61, 93)
        Me.History.Name = "History"
        Me.History.Size = New System.Drawing.Size(482, 65)
        Me.History.TabIndex = 7
        Me.History.Text = ""
        '
        'EditorsMemo
        '
        Me.EditorsMemo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EditorsMemo.ContextMenu = Me.EditorsMemoMenu
        Me.EditorsMemo.Location = New System.Drawing.Point(61, 158)
        Me.EditorsMemo.Name = "EditorsMemo"
        Me.EditorsMemo.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.EditorsMemo.Size = New System.Drawing.Size(482, 186)
        Me.EditorsMemo.TabIndex = 8
        Me.EditorsMemo.Text = ""
        '
        'Publisher
        '
        Me.Publisher.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Publisher.ContextMenu = Me.PublisherMenu
        Me.Publisher.Location = New System.Drawing.Point(61, 48)
        Me.Publisher.Name = "Publisher"
        Me.Publisher.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Publisher.Size = New System.Drawing.Size(482, 45)
        Me.Publisher.TabIndex = 6
        Me.Publisher.Text = ""
        '
        'Editors
        '
        Me.Editors.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Editors.ContextMenu = Me.EditorsMenu
        Me.Editors.Location = New System.Drawing.Point(61, 4)
        Me.Editors.Name = "Editors"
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
        Me._SSTab1_TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label15, Me.XmlComment, Me.FilePath, Me.Label4, Me.Label7, Me.NoOfEntries})
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 26)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(541, 346)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "ファイル"
        Me._SSTab1_TabPage2.Visible = False
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(24, 144)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(112, 16)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "XML コメント"
        '
        'XmlComment
        '
        Me.XmlComment.BackColor = System.Drawing.Color.White
        Me.XmlComment.Location = New System.Drawing.Point(24, 160)
        Me.XmlComment.Multiline = True
        Me.XmlComment.Name = "XmlComment"
        Me.XmlComment.ReadOnly = True
        Me.XmlComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.XmlComment.Size = New System.Drawing.Size(496, 160)
        Me.XmlComment.TabIndex = 34
        Me.XmlComment.Text = ""
        Me.XmlComment.WordWrap = False
        '
        'FilePath
        '
        Me.FilePath.AcceptsReturn = True
        Me.FilePath.AutoSize = False
        Me.FilePath.BackColor = System.Drawing.SystemColors.Control
        Me.FilePath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FilePath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FilePath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FilePath.Location = New System.Drawing.Point(143, 55)
        Me.FilePath.MaxLength = 0
        Me.FilePath.Multiline = True
        Me.FilePath.Name = "FilePath"
        Me.FilePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FilePath.Size = New System.Drawing.Size(336, 40)
        Me.FilePath.TabIndex = 31
        Me.FilePath.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(32, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "ファイルの場所 ："
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(32, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(104, 16)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "登録エントリ数 ："
        '
        'NoOfEntries
        '
        Me.NoOfEntries.BackColor = System.Drawing.SystemColors.Control
        Me.NoOfEntries.Cursor = System.Windows.Forms.Cursors.Default
        Me.NoOfEntries.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NoOfEntries.ForeColor = System.Drawing.Color.Maroon
        Me.NoOfEntries.Location = New System.Drawing.Point(140, 19)
        Me.NoOfEntries.Name = "NoOfEntries"
        Me.NoOfEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NoOfEntries.Size = New System.Drawing.Size(121, 21)
        Me.NoOfEntries.TabIndex = 16
        Me.NoOfEntries.Text = "Label14"
        Me.NoOfEntries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.Color.Maroon
        Me.Command1.Location = New System.Drawing.Point(347, 387)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(117, 29)
        Me.Command1.TabIndex = 9
        Me.Command1.Text = "ＯＫ"
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Command2.ForeColor = System.Drawing.Color.Maroon
        Me.Command2.Location = New System.Drawing.Point(467, 387)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(97, 29)
        Me.Command2.TabIndex = 10
        Me.Command2.TabStop = False
        Me.Command2.Text = "キャンセル"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(47, 394)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(288, 38)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "文書名、分類、編集、編集履歴については、項目が複数個あるときはパイプ（｜）で区切ってください。"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(17, 395)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 16)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "（注）"
        '
        'frmWarehouseProperty
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(576, 426)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label14, Me.Label13, Me.Command1, Me.Command2, Me.SSTab1})
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWarehouseProperty"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "訳語集プロパティ"
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
