<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainOption
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OptionTabControl = New System.Windows.Forms.TabControl()
        Me.PageList = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optJWD = New System.Windows.Forms.CheckBox()
        Me.optLVL = New System.Windows.Forms.CheckBox()
        Me.optPAT = New System.Windows.Forms.CheckBox()
        Me.optKAT = New System.Windows.Forms.CheckBox()
        Me.optLET = New System.Windows.Forms.CheckBox()
        Me.optORG = New System.Windows.Forms.CheckBox()
        Me.optCLS = New System.Windows.Forms.CheckBox()
        Me.optEXP = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.OptJword = New System.Windows.Forms.GroupBox()
        Me.OptEditJword = New System.Windows.Forms.RadioButton()
        Me.OptNoEditJword = New System.Windows.Forms.RadioButton()
        Me.OptItemIncluded = New System.Windows.Forms.GroupBox()
        Me.OptLimitedItems = New System.Windows.Forms.RadioButton()
        Me.OptAllItems = New System.Windows.Forms.RadioButton()
        Me.OptEditItem = New System.Windows.Forms.GroupBox()
        Me.OptSeperateItems = New System.Windows.Forms.RadioButton()
        Me.OptLinkItems = New System.Windows.Forms.RadioButton()
        Me.OptCharSize = New System.Windows.Forms.GroupBox()
        Me.OptCharSmall = New System.Windows.Forms.RadioButton()
        Me.OptCharMiddle = New System.Windows.Forms.RadioButton()
        Me.OptCharLarge = New System.Windows.Forms.RadioButton()
        Me.PageConfirm = New System.Windows.Forms.TabPage()
        Me.optMerge = New System.Windows.Forms.CheckBox()
        Me.FlictionDicError = New System.Windows.Forms.Label()
        Me.optDepoNumber = New System.Windows.Forms.CheckBox()
        Me.OptMarkColorTitle = New System.Windows.Forms.GroupBox()
        Me.OptTitleBlack = New System.Windows.Forms.RadioButton()
        Me.OptTitleGreen = New System.Windows.Forms.RadioButton()
        Me.OptTitleRed = New System.Windows.Forms.RadioButton()
        Me.OptMarkColorSource = New System.Windows.Forms.GroupBox()
        Me.OptSourceBlack = New System.Windows.Forms.RadioButton()
        Me.OptSourceGreen = New System.Windows.Forms.RadioButton()
        Me.OptSourceRed = New System.Windows.Forms.RadioButton()
        Me.optDisplayUnit = New System.Windows.Forms.GroupBox()
        Me.optSelectAll = New System.Windows.Forms.RadioButton()
        Me.optHighest = New System.Windows.Forms.RadioButton()
        Me.OptMark = New System.Windows.Forms.CheckBox()
        Me.OptListOrder = New System.Windows.Forms.GroupBox()
        Me.OptOrderAlphabet = New System.Windows.Forms.RadioButton()
        Me.OptOrderOccurence = New System.Windows.Forms.RadioButton()
        Me.OptFlectionDic = New System.Windows.Forms.TextBox()
        Me.DicChangeButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OptFliction = New System.Windows.Forms.GroupBox()
        Me.OptBuiltIn = New System.Windows.Forms.RadioButton()
        Me.OptTergetDeposit = New System.Windows.Forms.RadioButton()
        Me.OptCR = New System.Windows.Forms.CheckBox()
        Me.PageTransfer = New System.Windows.Forms.TabPage()
        Me.CheckInheritCase = New System.Windows.Forms.CheckBox()
        Me.CheckCommaToPipe = New System.Windows.Forms.CheckBox()
        Me.EntryDuplicate = New System.Windows.Forms.GroupBox()
        Me.OptionMerge = New System.Windows.Forms.RadioButton()
        Me.OptionAdd = New System.Windows.Forms.RadioButton()
        Me.OptionReplace = New System.Windows.Forms.RadioButton()
        Me.OptionNotTransfer = New System.Windows.Forms.RadioButton()
        Me.TransferUnit = New System.Windows.Forms.GroupBox()
        Me.OptionEachJword = New System.Windows.Forms.RadioButton()
        Me.OptionEachEntry = New System.Windows.Forms.RadioButton()
        Me.CheckInheritAbrv = New System.Windows.Forms.CheckBox()
        Me.CheckInheritLevel = New System.Windows.Forms.CheckBox()
        Me.CheckInheritClass = New System.Windows.Forms.CheckBox()
        Me.CheckInheritOriginal = New System.Windows.Forms.CheckBox()
        Me.CheckInheritExample = New System.Windows.Forms.CheckBox()
        Me.CheckInheritPart = New System.Windows.Forms.CheckBox()
        Me.CheckInheritJword = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CheckAutoPartGeneration = New System.Windows.Forms.CheckBox()
        Me.FrameClass = New System.Windows.Forms.GroupBox()
        Me.OptionClassDoc = New System.Windows.Forms.RadioButton()
        Me.OptionClassEntry = New System.Windows.Forms.RadioButton()
        Me.FrameOriginal = New System.Windows.Forms.GroupBox()
        Me.OptionOriginalDoc = New System.Windows.Forms.RadioButton()
        Me.OptionOriginalEntry = New System.Windows.Forms.RadioButton()
        Me.CheckLabelTransfer = New System.Windows.Forms.CheckBox()
        Me.CheckTransferCopiedEntry = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ResetOption = New System.Windows.Forms.Button()
        Me.OptionTabControl.SuspendLayout()
        Me.PageList.SuspendLayout()
        Me.OptJword.SuspendLayout()
        Me.OptItemIncluded.SuspendLayout()
        Me.OptEditItem.SuspendLayout()
        Me.OptCharSize.SuspendLayout()
        Me.PageConfirm.SuspendLayout()
        Me.OptMarkColorTitle.SuspendLayout()
        Me.OptMarkColorSource.SuspendLayout()
        Me.optDisplayUnit.SuspendLayout()
        Me.OptListOrder.SuspendLayout()
        Me.OptFliction.SuspendLayout()
        Me.PageTransfer.SuspendLayout()
        Me.EntryDuplicate.SuspendLayout()
        Me.TransferUnit.SuspendLayout()
        Me.FrameClass.SuspendLayout()
        Me.FrameOriginal.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptionTabControl
        '
        Me.OptionTabControl.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.OptionTabControl.Controls.Add(Me.PageList)
        Me.OptionTabControl.Controls.Add(Me.PageConfirm)
        Me.OptionTabControl.Controls.Add(Me.PageTransfer)
        Me.OptionTabControl.Location = New System.Drawing.Point(0, 6)
        Me.OptionTabControl.Name = "OptionTabControl"
        Me.OptionTabControl.SelectedIndex = 0
        Me.OptionTabControl.Size = New System.Drawing.Size(559, 350)
        Me.OptionTabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.OptionTabControl.TabIndex = 0
        '
        'PageList
        '
        Me.PageList.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PageList.Controls.Add(Me.Label2)
        Me.PageList.Controls.Add(Me.optJWD)
        Me.PageList.Controls.Add(Me.optLVL)
        Me.PageList.Controls.Add(Me.optPAT)
        Me.PageList.Controls.Add(Me.optKAT)
        Me.PageList.Controls.Add(Me.optLET)
        Me.PageList.Controls.Add(Me.optORG)
        Me.PageList.Controls.Add(Me.optCLS)
        Me.PageList.Controls.Add(Me.optEXP)
        Me.PageList.Controls.Add(Me.Label8)
        Me.PageList.Controls.Add(Me.OptJword)
        Me.PageList.Controls.Add(Me.OptItemIncluded)
        Me.PageList.Controls.Add(Me.OptEditItem)
        Me.PageList.Controls.Add(Me.OptCharSize)
        Me.PageList.ForeColor = System.Drawing.Color.Black
        Me.PageList.Location = New System.Drawing.Point(4, 25)
        Me.PageList.Name = "PageList"
        Me.PageList.Padding = New System.Windows.Forms.Padding(3)
        Me.PageList.Size = New System.Drawing.Size(551, 321)
        Me.PageList.TabIndex = 0
        Me.PageList.Text = "訳語一覧表"
        Me.PageList.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(19, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(428, 12)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "◎この訳語一覧表オプションはTermEdit内のすべての訳語一覧表の編集に適用されます。"
        '
        'optJWD
        '
        Me.optJWD.BackColor = System.Drawing.Color.Transparent
        Me.optJWD.Cursor = System.Windows.Forms.Cursors.Default
        Me.optJWD.ForeColor = System.Drawing.Color.Black
        Me.optJWD.Location = New System.Drawing.Point(308, 155)
        Me.optJWD.Name = "optJWD"
        Me.optJWD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optJWD.Size = New System.Drawing.Size(65, 21)
        Me.optJWD.TabIndex = 78
        Me.optJWD.Text = "訳語"
        Me.optJWD.UseVisualStyleBackColor = False
        '
        'optLVL
        '
        Me.optLVL.BackColor = System.Drawing.Color.Transparent
        Me.optLVL.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLVL.ForeColor = System.Drawing.Color.Black
        Me.optLVL.Location = New System.Drawing.Point(403, 157)
        Me.optLVL.Name = "optLVL"
        Me.optLVL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLVL.Size = New System.Drawing.Size(70, 21)
        Me.optLVL.TabIndex = 79
        Me.optLVL.Text = "レベル"
        Me.optLVL.UseVisualStyleBackColor = False
        '
        'optPAT
        '
        Me.optPAT.BackColor = System.Drawing.Color.Transparent
        Me.optPAT.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPAT.ForeColor = System.Drawing.Color.Black
        Me.optPAT.Location = New System.Drawing.Point(308, 176)
        Me.optPAT.Name = "optPAT"
        Me.optPAT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPAT.Size = New System.Drawing.Size(70, 21)
        Me.optPAT.TabIndex = 80
        Me.optPAT.Text = "品詞"
        Me.optPAT.UseVisualStyleBackColor = False
        '
        'optKAT
        '
        Me.optKAT.BackColor = System.Drawing.Color.Transparent
        Me.optKAT.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKAT.ForeColor = System.Drawing.Color.Black
        Me.optKAT.Location = New System.Drawing.Point(308, 200)
        Me.optKAT.Name = "optKAT"
        Me.optKAT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKAT.Size = New System.Drawing.Size(80, 16)
        Me.optKAT.TabIndex = 81
        Me.optKAT.Text = "語尾変化"
        Me.optKAT.UseVisualStyleBackColor = False
        '
        'optLET
        '
        Me.optLET.BackColor = System.Drawing.Color.Transparent
        Me.optLET.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLET.ForeColor = System.Drawing.Color.Black
        Me.optLET.Location = New System.Drawing.Point(403, 179)
        Me.optLET.Name = "optLET"
        Me.optLET.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLET.Size = New System.Drawing.Size(121, 20)
        Me.optLET.TabIndex = 82
        Me.optLET.Text = "大小文字の区別"
        Me.optLET.UseVisualStyleBackColor = False
        '
        'optORG
        '
        Me.optORG.BackColor = System.Drawing.Color.Transparent
        Me.optORG.Cursor = System.Windows.Forms.Cursors.Default
        Me.optORG.ForeColor = System.Drawing.Color.Black
        Me.optORG.Location = New System.Drawing.Point(403, 200)
        Me.optORG.Name = "optORG"
        Me.optORG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optORG.Size = New System.Drawing.Size(65, 21)
        Me.optORG.TabIndex = 83
        Me.optORG.Text = "出典"
        Me.optORG.UseVisualStyleBackColor = False
        '
        'optCLS
        '
        Me.optCLS.BackColor = System.Drawing.Color.Transparent
        Me.optCLS.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCLS.ForeColor = System.Drawing.Color.Black
        Me.optCLS.Location = New System.Drawing.Point(403, 221)
        Me.optCLS.Name = "optCLS"
        Me.optCLS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCLS.Size = New System.Drawing.Size(65, 21)
        Me.optCLS.TabIndex = 84
        Me.optCLS.Text = "分類"
        Me.optCLS.UseVisualStyleBackColor = False
        '
        'optEXP
        '
        Me.optEXP.BackColor = System.Drawing.Color.Transparent
        Me.optEXP.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEXP.ForeColor = System.Drawing.Color.Black
        Me.optEXP.Location = New System.Drawing.Point(308, 222)
        Me.optEXP.Name = "optEXP"
        Me.optEXP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEXP.Size = New System.Drawing.Size(89, 21)
        Me.optEXP.TabIndex = 85
        Me.optEXP.Text = "用例・解説"
        Me.optEXP.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(283, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(170, 24)
        Me.Label8.TabIndex = 86
        Me.Label8.Text = "訳語エントリ限定表示項目"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OptJword
        '
        Me.OptJword.Controls.Add(Me.OptEditJword)
        Me.OptJword.Controls.Add(Me.OptNoEditJword)
        Me.OptJword.Location = New System.Drawing.Point(21, 189)
        Me.OptJword.Name = "OptJword"
        Me.OptJword.Size = New System.Drawing.Size(245, 86)
        Me.OptJword.TabIndex = 77
        Me.OptJword.TabStop = False
        Me.OptJword.Text = "訳語の編集"
        '
        'OptEditJword
        '
        Me.OptEditJword.Location = New System.Drawing.Point(13, 45)
        Me.OptEditJword.Name = "OptEditJword"
        Me.OptEditJword.Size = New System.Drawing.Size(226, 36)
        Me.OptEditJword.TabIndex = 1
        Me.OptEditJword.TabStop = True
        Me.OptEditJword.Text = "編集する（パイプー>コンマ変換と" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "編集）"
        Me.OptEditJword.UseVisualStyleBackColor = True
        '
        'OptNoEditJword
        '
        Me.OptNoEditJword.Location = New System.Drawing.Point(13, 21)
        Me.OptNoEditJword.Name = "OptNoEditJword"
        Me.OptNoEditJword.Size = New System.Drawing.Size(217, 27)
        Me.OptNoEditJword.TabIndex = 0
        Me.OptNoEditJword.TabStop = True
        Me.OptNoEditJword.Text = "編集しない（登録内容をそのまま表示）"
        Me.OptNoEditJword.UseVisualStyleBackColor = True
        '
        'OptItemIncluded
        '
        Me.OptItemIncluded.Controls.Add(Me.OptLimitedItems)
        Me.OptItemIncluded.Controls.Add(Me.OptAllItems)
        Me.OptItemIncluded.Location = New System.Drawing.Point(283, 31)
        Me.OptItemIncluded.Name = "OptItemIncluded"
        Me.OptItemIncluded.Size = New System.Drawing.Size(241, 79)
        Me.OptItemIncluded.TabIndex = 76
        Me.OptItemIncluded.TabStop = False
        Me.OptItemIncluded.Text = "行に編集する訳語エントリの項目"
        '
        'OptLimitedItems
        '
        Me.OptLimitedItems.AutoSize = True
        Me.OptLimitedItems.Location = New System.Drawing.Point(14, 46)
        Me.OptLimitedItems.Name = "OptLimitedItems"
        Me.OptLimitedItems.Size = New System.Drawing.Size(202, 16)
        Me.OptLimitedItems.TabIndex = 1
        Me.OptLimitedItems.TabStop = True
        Me.OptLimitedItems.Text = "下の訳語エントリ限定表示項目に従う"
        Me.OptLimitedItems.UseVisualStyleBackColor = True
        '
        'OptAllItems
        '
        Me.OptAllItems.AutoSize = True
        Me.OptAllItems.Location = New System.Drawing.Point(14, 22)
        Me.OptAllItems.Name = "OptAllItems"
        Me.OptAllItems.Size = New System.Drawing.Size(86, 16)
        Me.OptAllItems.TabIndex = 0
        Me.OptAllItems.TabStop = True
        Me.OptAllItems.Text = "すべての項目"
        Me.OptAllItems.UseVisualStyleBackColor = True
        '
        'OptEditItem
        '
        Me.OptEditItem.Controls.Add(Me.OptSeperateItems)
        Me.OptEditItem.Controls.Add(Me.OptLinkItems)
        Me.OptEditItem.Location = New System.Drawing.Point(21, 90)
        Me.OptEditItem.Name = "OptEditItem"
        Me.OptEditItem.Size = New System.Drawing.Size(245, 76)
        Me.OptEditItem.TabIndex = 74
        Me.OptEditItem.TabStop = False
        Me.OptEditItem.Text = "項目単位の改行"
        '
        'OptSeperateItems
        '
        Me.OptSeperateItems.AutoSize = True
        Me.OptSeperateItems.Location = New System.Drawing.Point(36, 46)
        Me.OptSeperateItems.Name = "OptSeperateItems"
        Me.OptSeperateItems.Size = New System.Drawing.Size(66, 16)
        Me.OptSeperateItems.TabIndex = 1
        Me.OptSeperateItems.TabStop = True
        Me.OptSeperateItems.Text = "改行する"
        Me.OptSeperateItems.UseVisualStyleBackColor = True
        '
        'OptLinkItems
        '
        Me.OptLinkItems.AutoSize = True
        Me.OptLinkItems.Location = New System.Drawing.Point(36, 22)
        Me.OptLinkItems.Name = "OptLinkItems"
        Me.OptLinkItems.Size = New System.Drawing.Size(136, 16)
        Me.OptLinkItems.TabIndex = 0
        Me.OptLinkItems.TabStop = True
        Me.OptLinkItems.Text = "改行しない（圧縮リスト）"
        Me.OptLinkItems.UseVisualStyleBackColor = True
        '
        'OptCharSize
        '
        Me.OptCharSize.Controls.Add(Me.OptCharSmall)
        Me.OptCharSize.Controls.Add(Me.OptCharMiddle)
        Me.OptCharSize.Controls.Add(Me.OptCharLarge)
        Me.OptCharSize.ForeColor = System.Drawing.Color.Black
        Me.OptCharSize.Location = New System.Drawing.Point(21, 31)
        Me.OptCharSize.Name = "OptCharSize"
        Me.OptCharSize.Size = New System.Drawing.Size(245, 45)
        Me.OptCharSize.TabIndex = 67
        Me.OptCharSize.TabStop = False
        Me.OptCharSize.Text = "文字サイズ"
        '
        'OptCharSmall
        '
        Me.OptCharSmall.AutoSize = True
        Me.OptCharSmall.Location = New System.Drawing.Point(154, 20)
        Me.OptCharSmall.Name = "OptCharSmall"
        Me.OptCharSmall.Size = New System.Drawing.Size(35, 16)
        Me.OptCharSmall.TabIndex = 2
        Me.OptCharSmall.TabStop = True
        Me.OptCharSmall.Text = "小"
        Me.OptCharSmall.UseVisualStyleBackColor = True
        '
        'OptCharMiddle
        '
        Me.OptCharMiddle.AutoSize = True
        Me.OptCharMiddle.Location = New System.Drawing.Point(95, 20)
        Me.OptCharMiddle.Name = "OptCharMiddle"
        Me.OptCharMiddle.Size = New System.Drawing.Size(35, 16)
        Me.OptCharMiddle.TabIndex = 1
        Me.OptCharMiddle.TabStop = True
        Me.OptCharMiddle.Text = "中"
        Me.OptCharMiddle.UseVisualStyleBackColor = True
        '
        'OptCharLarge
        '
        Me.OptCharLarge.AutoSize = True
        Me.OptCharLarge.Location = New System.Drawing.Point(36, 20)
        Me.OptCharLarge.Name = "OptCharLarge"
        Me.OptCharLarge.Size = New System.Drawing.Size(35, 16)
        Me.OptCharLarge.TabIndex = 0
        Me.OptCharLarge.TabStop = True
        Me.OptCharLarge.Text = "大"
        Me.OptCharLarge.UseVisualStyleBackColor = True
        '
        'PageConfirm
        '
        Me.PageConfirm.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PageConfirm.Controls.Add(Me.optMerge)
        Me.PageConfirm.Controls.Add(Me.FlictionDicError)
        Me.PageConfirm.Controls.Add(Me.optDepoNumber)
        Me.PageConfirm.Controls.Add(Me.OptMarkColorTitle)
        Me.PageConfirm.Controls.Add(Me.OptMarkColorSource)
        Me.PageConfirm.Controls.Add(Me.optDisplayUnit)
        Me.PageConfirm.Controls.Add(Me.OptMark)
        Me.PageConfirm.Controls.Add(Me.OptListOrder)
        Me.PageConfirm.Controls.Add(Me.OptFlectionDic)
        Me.PageConfirm.Controls.Add(Me.DicChangeButton)
        Me.PageConfirm.Controls.Add(Me.Label1)
        Me.PageConfirm.Controls.Add(Me.OptFliction)
        Me.PageConfirm.Controls.Add(Me.OptCR)
        Me.PageConfirm.Location = New System.Drawing.Point(4, 25)
        Me.PageConfirm.Name = "PageConfirm"
        Me.PageConfirm.Padding = New System.Windows.Forms.Padding(3)
        Me.PageConfirm.Size = New System.Drawing.Size(551, 321)
        Me.PageConfirm.TabIndex = 1
        Me.PageConfirm.Text = "登録確認"
        Me.PageConfirm.UseVisualStyleBackColor = True
        '
        'optMerge
        '
        Me.optMerge.AutoSize = True
        Me.optMerge.Location = New System.Drawing.Point(18, 190)
        Me.optMerge.Name = "optMerge"
        Me.optMerge.Size = New System.Drawing.Size(245, 16)
        Me.optMerge.TabIndex = 79
        Me.optMerge.Text = "同じ原語・品詞の訳語エントリの項目をまとめる"
        Me.optMerge.UseVisualStyleBackColor = True
        '
        'FlictionDicError
        '
        Me.FlictionDicError.AutoSize = True
        Me.FlictionDicError.ForeColor = System.Drawing.Color.Red
        Me.FlictionDicError.Location = New System.Drawing.Point(311, 195)
        Me.FlictionDicError.Name = "FlictionDicError"
        Me.FlictionDicError.Size = New System.Drawing.Size(85, 12)
        Me.FlictionDicError.TabIndex = 78
        Me.FlictionDicError.Text = "FlictionDicError"
        '
        'optDepoNumber
        '
        Me.optDepoNumber.BackColor = System.Drawing.Color.Transparent
        Me.optDepoNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDepoNumber.ForeColor = System.Drawing.Color.Black
        Me.optDepoNumber.Location = New System.Drawing.Point(18, 71)
        Me.optDepoNumber.Name = "optDepoNumber"
        Me.optDepoNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDepoNumber.Size = New System.Drawing.Size(271, 32)
        Me.optDepoNumber.TabIndex = 77
        Me.optDepoNumber.Text = "訳語エントリが登録されている訳語集の名前を行に編集する"
        Me.optDepoNumber.UseVisualStyleBackColor = False
        '
        'OptMarkColorTitle
        '
        Me.OptMarkColorTitle.Controls.Add(Me.OptTitleBlack)
        Me.OptMarkColorTitle.Controls.Add(Me.OptTitleGreen)
        Me.OptMarkColorTitle.Controls.Add(Me.OptTitleRed)
        Me.OptMarkColorTitle.ForeColor = System.Drawing.Color.Black
        Me.OptMarkColorTitle.Location = New System.Drawing.Point(154, 268)
        Me.OptMarkColorTitle.Name = "OptMarkColorTitle"
        Me.OptMarkColorTitle.Size = New System.Drawing.Size(146, 38)
        Me.OptMarkColorTitle.TabIndex = 75
        Me.OptMarkColorTitle.TabStop = False
        Me.OptMarkColorTitle.Text = "訳語一覧表マークカラー"
        '
        'OptTitleBlack
        '
        Me.OptTitleBlack.AllowDrop = True
        Me.OptTitleBlack.AutoSize = True
        Me.OptTitleBlack.Location = New System.Drawing.Point(92, 15)
        Me.OptTitleBlack.Name = "OptTitleBlack"
        Me.OptTitleBlack.Size = New System.Drawing.Size(35, 16)
        Me.OptTitleBlack.TabIndex = 2
        Me.OptTitleBlack.TabStop = True
        Me.OptTitleBlack.Text = "黒"
        Me.OptTitleBlack.UseVisualStyleBackColor = True
        '
        'OptTitleGreen
        '
        Me.OptTitleGreen.AutoSize = True
        Me.OptTitleGreen.Location = New System.Drawing.Point(52, 15)
        Me.OptTitleGreen.Name = "OptTitleGreen"
        Me.OptTitleGreen.Size = New System.Drawing.Size(35, 16)
        Me.OptTitleGreen.TabIndex = 1
        Me.OptTitleGreen.TabStop = True
        Me.OptTitleGreen.Text = "緑"
        Me.OptTitleGreen.UseVisualStyleBackColor = True
        '
        'OptTitleRed
        '
        Me.OptTitleRed.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.OptTitleRed.AutoSize = True
        Me.OptTitleRed.Location = New System.Drawing.Point(10, 15)
        Me.OptTitleRed.Name = "OptTitleRed"
        Me.OptTitleRed.Size = New System.Drawing.Size(35, 16)
        Me.OptTitleRed.TabIndex = 0
        Me.OptTitleRed.TabStop = True
        Me.OptTitleRed.Text = "赤"
        Me.OptTitleRed.UseVisualStyleBackColor = True
        '
        'OptMarkColorSource
        '
        Me.OptMarkColorSource.Controls.Add(Me.OptSourceBlack)
        Me.OptMarkColorSource.Controls.Add(Me.OptSourceGreen)
        Me.OptMarkColorSource.Controls.Add(Me.OptSourceRed)
        Me.OptMarkColorSource.ForeColor = System.Drawing.Color.Black
        Me.OptMarkColorSource.Location = New System.Drawing.Point(18, 268)
        Me.OptMarkColorSource.Name = "OptMarkColorSource"
        Me.OptMarkColorSource.Size = New System.Drawing.Size(134, 38)
        Me.OptMarkColorSource.TabIndex = 76
        Me.OptMarkColorSource.TabStop = False
        Me.OptMarkColorSource.Text = "原文マークカラー"
        '
        'OptSourceBlack
        '
        Me.OptSourceBlack.AutoSize = True
        Me.OptSourceBlack.Location = New System.Drawing.Point(84, 15)
        Me.OptSourceBlack.Name = "OptSourceBlack"
        Me.OptSourceBlack.Size = New System.Drawing.Size(35, 16)
        Me.OptSourceBlack.TabIndex = 2
        Me.OptSourceBlack.TabStop = True
        Me.OptSourceBlack.Text = "黒"
        Me.OptSourceBlack.UseVisualStyleBackColor = True
        '
        'OptSourceGreen
        '
        Me.OptSourceGreen.AutoSize = True
        Me.OptSourceGreen.Location = New System.Drawing.Point(46, 15)
        Me.OptSourceGreen.Name = "OptSourceGreen"
        Me.OptSourceGreen.Size = New System.Drawing.Size(35, 16)
        Me.OptSourceGreen.TabIndex = 1
        Me.OptSourceGreen.TabStop = True
        Me.OptSourceGreen.Text = "緑"
        Me.OptSourceGreen.UseVisualStyleBackColor = True
        '
        'OptSourceRed
        '
        Me.OptSourceRed.AutoSize = True
        Me.OptSourceRed.Location = New System.Drawing.Point(8, 15)
        Me.OptSourceRed.Name = "OptSourceRed"
        Me.OptSourceRed.Size = New System.Drawing.Size(35, 16)
        Me.OptSourceRed.TabIndex = 0
        Me.OptSourceRed.TabStop = True
        Me.OptSourceRed.Text = "赤"
        Me.OptSourceRed.UseVisualStyleBackColor = True
        '
        'optDisplayUnit
        '
        Me.optDisplayUnit.BackColor = System.Drawing.Color.Transparent
        Me.optDisplayUnit.Controls.Add(Me.optSelectAll)
        Me.optDisplayUnit.Controls.Add(Me.optHighest)
        Me.optDisplayUnit.ForeColor = System.Drawing.Color.Black
        Me.optDisplayUnit.Location = New System.Drawing.Point(18, 109)
        Me.optDisplayUnit.Name = "optDisplayUnit"
        Me.optDisplayUnit.Size = New System.Drawing.Size(282, 66)
        Me.optDisplayUnit.TabIndex = 74
        Me.optDisplayUnit.TabStop = False
        Me.optDisplayUnit.Text = "表示対象訳語エントリの選択"
        '
        'optSelectAll
        '
        Me.optSelectAll.AutoSize = True
        Me.optSelectAll.ForeColor = System.Drawing.Color.Black
        Me.optSelectAll.Location = New System.Drawing.Point(15, 40)
        Me.optSelectAll.Name = "optSelectAll"
        Me.optSelectAll.Size = New System.Drawing.Size(119, 16)
        Me.optSelectAll.TabIndex = 1
        Me.optSelectAll.TabStop = True
        Me.optSelectAll.Text = "すべての訳語エントリ"
        Me.optSelectAll.UseVisualStyleBackColor = True
        '
        'optHighest
        '
        Me.optHighest.AutoSize = True
        Me.optHighest.ForeColor = System.Drawing.Color.Black
        Me.optHighest.Location = New System.Drawing.Point(15, 18)
        Me.optHighest.Name = "optHighest"
        Me.optHighest.Size = New System.Drawing.Size(239, 16)
        Me.optHighest.TabIndex = 0
        Me.optHighest.TabStop = True
        Me.optHighest.Text = "最も優先順位の高い訳語倉庫の訳語エントリ"
        Me.optHighest.UseVisualStyleBackColor = True
        '
        'OptMark
        '
        Me.OptMark.BackColor = System.Drawing.Color.Transparent
        Me.OptMark.ForeColor = System.Drawing.Color.Black
        Me.OptMark.Location = New System.Drawing.Point(18, 36)
        Me.OptMark.Name = "OptMark"
        Me.OptMark.Size = New System.Drawing.Size(271, 32)
        Me.OptMark.TabIndex = 73
        Me.OptMark.Text = "最も優先順位の高い訳語倉庫の訳語エントリを原文の中で青色でマークする"
        Me.OptMark.UseVisualStyleBackColor = False
        '
        'OptListOrder
        '
        Me.OptListOrder.Controls.Add(Me.OptOrderAlphabet)
        Me.OptListOrder.Controls.Add(Me.OptOrderOccurence)
        Me.OptListOrder.ForeColor = System.Drawing.Color.Black
        Me.OptListOrder.Location = New System.Drawing.Point(18, 220)
        Me.OptListOrder.Name = "OptListOrder"
        Me.OptListOrder.Size = New System.Drawing.Size(282, 42)
        Me.OptListOrder.TabIndex = 72
        Me.OptListOrder.TabStop = False
        Me.OptListOrder.Text = "訳語一覧表表示順序"
        '
        'OptOrderAlphabet
        '
        Me.OptOrderAlphabet.AutoSize = True
        Me.OptOrderAlphabet.Location = New System.Drawing.Point(130, 18)
        Me.OptOrderAlphabet.Name = "OptOrderAlphabet"
        Me.OptOrderAlphabet.Size = New System.Drawing.Size(94, 16)
        Me.OptOrderAlphabet.TabIndex = 1
        Me.OptOrderAlphabet.TabStop = True
        Me.OptOrderAlphabet.Text = "アルファベット順"
        Me.OptOrderAlphabet.UseVisualStyleBackColor = True
        '
        'OptOrderOccurence
        '
        Me.OptOrderOccurence.AutoSize = True
        Me.OptOrderOccurence.Location = New System.Drawing.Point(30, 18)
        Me.OptOrderOccurence.Name = "OptOrderOccurence"
        Me.OptOrderOccurence.Size = New System.Drawing.Size(59, 16)
        Me.OptOrderOccurence.TabIndex = 0
        Me.OptOrderOccurence.TabStop = True
        Me.OptOrderOccurence.Text = "発生順"
        Me.OptOrderOccurence.UseVisualStyleBackColor = True
        '
        'OptFlectionDic
        '
        Me.OptFlectionDic.Enabled = False
        Me.OptFlectionDic.Location = New System.Drawing.Point(313, 121)
        Me.OptFlectionDic.Multiline = True
        Me.OptFlectionDic.Name = "OptFlectionDic"
        Me.OptFlectionDic.Size = New System.Drawing.Size(218, 70)
        Me.OptFlectionDic.TabIndex = 53
        '
        'DicChangeButton
        '
        Me.DicChangeButton.Location = New System.Drawing.Point(479, 92)
        Me.DicChangeButton.Name = "DicChangeButton"
        Me.DicChangeButton.Size = New System.Drawing.Size(52, 23)
        Me.DicChangeButton.TabIndex = 52
        Me.DicChangeButton.Text = "参照"
        Me.DicChangeButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(315, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 12)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "語尾変化取得用辞書"
        '
        'OptFliction
        '
        Me.OptFliction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptFliction.Controls.Add(Me.OptBuiltIn)
        Me.OptFliction.Controls.Add(Me.OptTergetDeposit)
        Me.OptFliction.Location = New System.Drawing.Point(313, 15)
        Me.OptFliction.Name = "OptFliction"
        Me.OptFliction.Size = New System.Drawing.Size(218, 71)
        Me.OptFliction.TabIndex = 50
        Me.OptFliction.TabStop = False
        Me.OptFliction.Text = "検索に使用する語尾変化の取得"
        '
        'OptBuiltIn
        '
        Me.OptBuiltIn.AutoSize = True
        Me.OptBuiltIn.Location = New System.Drawing.Point(22, 42)
        Me.OptBuiltIn.Name = "OptBuiltIn"
        Me.OptBuiltIn.Size = New System.Drawing.Size(171, 16)
        Me.OptBuiltIn.TabIndex = 3
        Me.OptBuiltIn.TabStop = True
        Me.OptBuiltIn.Text = "下の語尾変化取得用辞書から"
        Me.OptBuiltIn.UseVisualStyleBackColor = True
        '
        'OptTergetDeposit
        '
        Me.OptTergetDeposit.AutoSize = True
        Me.OptTergetDeposit.Location = New System.Drawing.Point(22, 19)
        Me.OptTergetDeposit.Name = "OptTergetDeposit"
        Me.OptTergetDeposit.Size = New System.Drawing.Size(135, 16)
        Me.OptTergetDeposit.TabIndex = 2
        Me.OptTergetDeposit.TabStop = True
        Me.OptTergetDeposit.Text = "確認対象の訳語集から"
        Me.OptTergetDeposit.UseVisualStyleBackColor = True
        '
        'OptCR
        '
        Me.OptCR.BackColor = System.Drawing.Color.Transparent
        Me.OptCR.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptCR.ForeColor = System.Drawing.Color.Black
        Me.OptCR.Location = New System.Drawing.Point(18, 15)
        Me.OptCR.Name = "OptCR"
        Me.OptCR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptCR.Size = New System.Drawing.Size(193, 20)
        Me.OptCR.TabIndex = 49
        Me.OptCR.Text = "入力原文中のCRを空白とみなす"
        Me.OptCR.UseVisualStyleBackColor = False
        '
        'PageTransfer
        '
        Me.PageTransfer.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PageTransfer.Controls.Add(Me.CheckInheritCase)
        Me.PageTransfer.Controls.Add(Me.CheckCommaToPipe)
        Me.PageTransfer.Controls.Add(Me.EntryDuplicate)
        Me.PageTransfer.Controls.Add(Me.TransferUnit)
        Me.PageTransfer.Controls.Add(Me.CheckInheritAbrv)
        Me.PageTransfer.Controls.Add(Me.CheckInheritLevel)
        Me.PageTransfer.Controls.Add(Me.CheckInheritClass)
        Me.PageTransfer.Controls.Add(Me.CheckInheritOriginal)
        Me.PageTransfer.Controls.Add(Me.CheckInheritExample)
        Me.PageTransfer.Controls.Add(Me.CheckInheritPart)
        Me.PageTransfer.Controls.Add(Me.CheckInheritJword)
        Me.PageTransfer.Controls.Add(Me.Label19)
        Me.PageTransfer.Controls.Add(Me.CheckAutoPartGeneration)
        Me.PageTransfer.Controls.Add(Me.FrameClass)
        Me.PageTransfer.Controls.Add(Me.FrameOriginal)
        Me.PageTransfer.Controls.Add(Me.CheckLabelTransfer)
        Me.PageTransfer.Controls.Add(Me.CheckTransferCopiedEntry)
        Me.PageTransfer.Controls.Add(Me.Label20)
        Me.PageTransfer.Location = New System.Drawing.Point(4, 25)
        Me.PageTransfer.Name = "PageTransfer"
        Me.PageTransfer.Size = New System.Drawing.Size(551, 321)
        Me.PageTransfer.TabIndex = 2
        Me.PageTransfer.Text = "移　送"
        Me.PageTransfer.UseVisualStyleBackColor = True
        '
        'CheckInheritCase
        '
        Me.CheckInheritCase.BackColor = System.Drawing.Color.Transparent
        Me.CheckInheritCase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CheckInheritCase.Location = New System.Drawing.Point(268, 107)
        Me.CheckInheritCase.Name = "CheckInheritCase"
        Me.CheckInheritCase.Size = New System.Drawing.Size(131, 24)
        Me.CheckInheritCase.TabIndex = 138
        Me.CheckInheritCase.Text = "大小文字を区別する"
        Me.CheckInheritCase.UseVisualStyleBackColor = False
        '
        'CheckCommaToPipe
        '
        Me.CheckCommaToPipe.ForeColor = System.Drawing.Color.Black
        Me.CheckCommaToPipe.Location = New System.Drawing.Point(17, 81)
        Me.CheckCommaToPipe.Name = "CheckCommaToPipe"
        Me.CheckCommaToPipe.Size = New System.Drawing.Size(171, 32)
        Me.CheckCommaToPipe.TabIndex = 133
        Me.CheckCommaToPipe.Text = "訳語の中のコンマをパイプ（｜）に変換する"
        '
        'EntryDuplicate
        '
        Me.EntryDuplicate.BackColor = System.Drawing.Color.Transparent
        Me.EntryDuplicate.Controls.Add(Me.OptionMerge)
        Me.EntryDuplicate.Controls.Add(Me.OptionAdd)
        Me.EntryDuplicate.Controls.Add(Me.OptionReplace)
        Me.EntryDuplicate.Controls.Add(Me.OptionNotTransfer)
        Me.EntryDuplicate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EntryDuplicate.Location = New System.Drawing.Point(12, 203)
        Me.EntryDuplicate.Name = "EntryDuplicate"
        Me.EntryDuplicate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EntryDuplicate.Size = New System.Drawing.Size(176, 110)
        Me.EntryDuplicate.TabIndex = 124
        Me.EntryDuplicate.TabStop = False
        Me.EntryDuplicate.Text = "重複訳語エントリ（原語と品詞が同じもの）の取扱い"
        '
        'OptionMerge
        '
        Me.OptionMerge.BackColor = System.Drawing.Color.Transparent
        Me.OptionMerge.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionMerge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionMerge.Location = New System.Drawing.Point(12, 82)
        Me.OptionMerge.Name = "OptionMerge"
        Me.OptionMerge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionMerge.Size = New System.Drawing.Size(112, 16)
        Me.OptionMerge.TabIndex = 26
        Me.OptionMerge.TabStop = True
        Me.OptionMerge.Text = "項目をマージする"
        Me.OptionMerge.UseVisualStyleBackColor = False
        '
        'OptionAdd
        '
        Me.OptionAdd.BackColor = System.Drawing.Color.Transparent
        Me.OptionAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionAdd.Location = New System.Drawing.Point(12, 44)
        Me.OptionAdd.Name = "OptionAdd"
        Me.OptionAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionAdd.Size = New System.Drawing.Size(72, 17)
        Me.OptionAdd.TabIndex = 6
        Me.OptionAdd.TabStop = True
        Me.OptionAdd.Text = "追加する"
        Me.OptionAdd.UseVisualStyleBackColor = False
        '
        'OptionReplace
        '
        Me.OptionReplace.BackColor = System.Drawing.Color.Transparent
        Me.OptionReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionReplace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionReplace.Location = New System.Drawing.Point(12, 63)
        Me.OptionReplace.Name = "OptionReplace"
        Me.OptionReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionReplace.Size = New System.Drawing.Size(80, 17)
        Me.OptionReplace.TabIndex = 5
        Me.OptionReplace.TabStop = True
        Me.OptionReplace.Text = "置き換える"
        Me.OptionReplace.UseVisualStyleBackColor = False
        '
        'OptionNotTransfer
        '
        Me.OptionNotTransfer.BackColor = System.Drawing.Color.Transparent
        Me.OptionNotTransfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionNotTransfer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionNotTransfer.Location = New System.Drawing.Point(12, 28)
        Me.OptionNotTransfer.Name = "OptionNotTransfer"
        Me.OptionNotTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionNotTransfer.Size = New System.Drawing.Size(84, 15)
        Me.OptionNotTransfer.TabIndex = 4
        Me.OptionNotTransfer.TabStop = True
        Me.OptionNotTransfer.Text = "移送しない"
        Me.OptionNotTransfer.UseVisualStyleBackColor = False
        '
        'TransferUnit
        '
        Me.TransferUnit.BackColor = System.Drawing.Color.Transparent
        Me.TransferUnit.Controls.Add(Me.OptionEachJword)
        Me.TransferUnit.Controls.Add(Me.OptionEachEntry)
        Me.TransferUnit.ForeColor = System.Drawing.Color.Black
        Me.TransferUnit.Location = New System.Drawing.Point(12, 129)
        Me.TransferUnit.Name = "TransferUnit"
        Me.TransferUnit.Size = New System.Drawing.Size(176, 58)
        Me.TransferUnit.TabIndex = 123
        Me.TransferUnit.TabStop = False
        Me.TransferUnit.Text = "移送単位"
        '
        'OptionEachJword
        '
        Me.OptionEachJword.Location = New System.Drawing.Point(15, 35)
        Me.OptionEachJword.Name = "OptionEachJword"
        Me.OptionEachJword.Size = New System.Drawing.Size(128, 16)
        Me.OptionEachJword.TabIndex = 1
        Me.OptionEachJword.Text = "訳語単位に分割"
        '
        'OptionEachEntry
        '
        Me.OptionEachEntry.Location = New System.Drawing.Point(15, 18)
        Me.OptionEachEntry.Name = "OptionEachEntry"
        Me.OptionEachEntry.Size = New System.Drawing.Size(104, 16)
        Me.OptionEachEntry.TabIndex = 0
        Me.OptionEachEntry.Text = "訳語エントリ"
        '
        'CheckInheritAbrv
        '
        Me.CheckInheritAbrv.BackColor = System.Drawing.Color.Transparent
        Me.CheckInheritAbrv.ForeColor = System.Drawing.Color.Black
        Me.CheckInheritAbrv.Location = New System.Drawing.Point(268, 75)
        Me.CheckInheritAbrv.Name = "CheckInheritAbrv"
        Me.CheckInheritAbrv.Size = New System.Drawing.Size(80, 16)
        Me.CheckInheritAbrv.TabIndex = 131
        Me.CheckInheritAbrv.Text = "略語"
        Me.CheckInheritAbrv.UseVisualStyleBackColor = False
        '
        'CheckInheritLevel
        '
        Me.CheckInheritLevel.BackColor = System.Drawing.Color.Transparent
        Me.CheckInheritLevel.ForeColor = System.Drawing.Color.Black
        Me.CheckInheritLevel.Location = New System.Drawing.Point(268, 92)
        Me.CheckInheritLevel.Name = "CheckInheritLevel"
        Me.CheckInheritLevel.Size = New System.Drawing.Size(80, 16)
        Me.CheckInheritLevel.TabIndex = 130
        Me.CheckInheritLevel.Text = "レベル"
        Me.CheckInheritLevel.UseVisualStyleBackColor = False
        '
        'CheckInheritClass
        '
        Me.CheckInheritClass.BackColor = System.Drawing.Color.Transparent
        Me.CheckInheritClass.ForeColor = System.Drawing.Color.Black
        Me.CheckInheritClass.Location = New System.Drawing.Point(268, 165)
        Me.CheckInheritClass.Name = "CheckInheritClass"
        Me.CheckInheritClass.Size = New System.Drawing.Size(80, 16)
        Me.CheckInheritClass.TabIndex = 129
        Me.CheckInheritClass.Text = "分類"
        Me.CheckInheritClass.UseVisualStyleBackColor = False
        '
        'CheckInheritOriginal
        '
        Me.CheckInheritOriginal.BackColor = System.Drawing.Color.Transparent
        Me.CheckInheritOriginal.ForeColor = System.Drawing.Color.Black
        Me.CheckInheritOriginal.Location = New System.Drawing.Point(268, 148)
        Me.CheckInheritOriginal.Name = "CheckInheritOriginal"
        Me.CheckInheritOriginal.Size = New System.Drawing.Size(80, 16)
        Me.CheckInheritOriginal.TabIndex = 128
        Me.CheckInheritOriginal.Text = "出典"
        Me.CheckInheritOriginal.UseVisualStyleBackColor = False
        '
        'CheckInheritExample
        '
        Me.CheckInheritExample.BackColor = System.Drawing.Color.Transparent
        Me.CheckInheritExample.ForeColor = System.Drawing.Color.Black
        Me.CheckInheritExample.Location = New System.Drawing.Point(268, 130)
        Me.CheckInheritExample.Name = "CheckInheritExample"
        Me.CheckInheritExample.Size = New System.Drawing.Size(72, 16)
        Me.CheckInheritExample.TabIndex = 127
        Me.CheckInheritExample.Text = "用例"
        Me.CheckInheritExample.UseVisualStyleBackColor = False
        '
        'CheckInheritPart
        '
        Me.CheckInheritPart.BackColor = System.Drawing.Color.Transparent
        Me.CheckInheritPart.ForeColor = System.Drawing.Color.Black
        Me.CheckInheritPart.Location = New System.Drawing.Point(268, 58)
        Me.CheckInheritPart.Name = "CheckInheritPart"
        Me.CheckInheritPart.Size = New System.Drawing.Size(80, 16)
        Me.CheckInheritPart.TabIndex = 126
        Me.CheckInheritPart.Text = "品詞情報"
        Me.CheckInheritPart.UseVisualStyleBackColor = False
        '
        'CheckInheritJword
        '
        Me.CheckInheritJword.BackColor = System.Drawing.Color.Transparent
        Me.CheckInheritJword.ForeColor = System.Drawing.Color.Black
        Me.CheckInheritJword.Location = New System.Drawing.Point(268, 41)
        Me.CheckInheritJword.Name = "CheckInheritJword"
        Me.CheckInheritJword.Size = New System.Drawing.Size(80, 16)
        Me.CheckInheritJword.TabIndex = 125
        Me.CheckInheritJword.Text = "訳語"
        Me.CheckInheritJword.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(252, 33)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(186, 152)
        Me.Label19.TabIndex = 137
        '
        'CheckAutoPartGeneration
        '
        Me.CheckAutoPartGeneration.BackColor = System.Drawing.Color.Transparent
        Me.CheckAutoPartGeneration.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckAutoPartGeneration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckAutoPartGeneration.Location = New System.Drawing.Point(17, 59)
        Me.CheckAutoPartGeneration.Name = "CheckAutoPartGeneration"
        Me.CheckAutoPartGeneration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckAutoPartGeneration.Size = New System.Drawing.Size(185, 22)
        Me.CheckAutoPartGeneration.TabIndex = 132
        Me.CheckAutoPartGeneration.Text = "品詞情報を自動的に生成する"
        Me.CheckAutoPartGeneration.UseVisualStyleBackColor = False
        '
        'FrameClass
        '
        Me.FrameClass.BackColor = System.Drawing.Color.Transparent
        Me.FrameClass.Controls.Add(Me.OptionClassDoc)
        Me.FrameClass.Controls.Add(Me.OptionClassEntry)
        Me.FrameClass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameClass.Location = New System.Drawing.Point(252, 255)
        Me.FrameClass.Name = "FrameClass"
        Me.FrameClass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameClass.Size = New System.Drawing.Size(225, 58)
        Me.FrameClass.TabIndex = 135
        Me.FrameClass.TabStop = False
        Me.FrameClass.Text = "分類の継承元"
        '
        'OptionClassDoc
        '
        Me.OptionClassDoc.BackColor = System.Drawing.Color.Transparent
        Me.OptionClassDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionClassDoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionClassDoc.Location = New System.Drawing.Point(12, 12)
        Me.OptionClassDoc.Name = "OptionClassDoc"
        Me.OptionClassDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionClassDoc.Size = New System.Drawing.Size(199, 22)
        Me.OptionClassDoc.TabIndex = 16
        Me.OptionClassDoc.TabStop = True
        Me.OptionClassDoc.Text = "訳語集プロパティ情報の「分類」より"
        Me.OptionClassDoc.UseVisualStyleBackColor = False
        '
        'OptionClassEntry
        '
        Me.OptionClassEntry.BackColor = System.Drawing.Color.Transparent
        Me.OptionClassEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionClassEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionClassEntry.Location = New System.Drawing.Point(12, 32)
        Me.OptionClassEntry.Name = "OptionClassEntry"
        Me.OptionClassEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionClassEntry.Size = New System.Drawing.Size(105, 19)
        Me.OptionClassEntry.TabIndex = 17
        Me.OptionClassEntry.TabStop = True
        Me.OptionClassEntry.Text = "訳語エントリより"
        Me.OptionClassEntry.UseVisualStyleBackColor = False
        '
        'FrameOriginal
        '
        Me.FrameOriginal.BackColor = System.Drawing.Color.Transparent
        Me.FrameOriginal.Controls.Add(Me.OptionOriginalDoc)
        Me.FrameOriginal.Controls.Add(Me.OptionOriginalEntry)
        Me.FrameOriginal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameOriginal.Location = New System.Drawing.Point(252, 191)
        Me.FrameOriginal.Name = "FrameOriginal"
        Me.FrameOriginal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameOriginal.Size = New System.Drawing.Size(225, 58)
        Me.FrameOriginal.TabIndex = 134
        Me.FrameOriginal.TabStop = False
        Me.FrameOriginal.Text = "出典の継承元"
        '
        'OptionOriginalDoc
        '
        Me.OptionOriginalDoc.BackColor = System.Drawing.Color.Transparent
        Me.OptionOriginalDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionOriginalDoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionOriginalDoc.Location = New System.Drawing.Point(12, 12)
        Me.OptionOriginalDoc.Name = "OptionOriginalDoc"
        Me.OptionOriginalDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionOriginalDoc.Size = New System.Drawing.Size(208, 25)
        Me.OptionOriginalDoc.TabIndex = 14
        Me.OptionOriginalDoc.TabStop = True
        Me.OptionOriginalDoc.Text = "訳語集プロパティ情報の「文書名」より"
        Me.OptionOriginalDoc.UseVisualStyleBackColor = False
        '
        'OptionOriginalEntry
        '
        Me.OptionOriginalEntry.BackColor = System.Drawing.Color.Transparent
        Me.OptionOriginalEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionOriginalEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionOriginalEntry.Location = New System.Drawing.Point(12, 34)
        Me.OptionOriginalEntry.Name = "OptionOriginalEntry"
        Me.OptionOriginalEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionOriginalEntry.Size = New System.Drawing.Size(147, 18)
        Me.OptionOriginalEntry.TabIndex = 15
        Me.OptionOriginalEntry.TabStop = True
        Me.OptionOriginalEntry.Text = "訳語エントリより"
        Me.OptionOriginalEntry.UseVisualStyleBackColor = False
        '
        'CheckLabelTransfer
        '
        Me.CheckLabelTransfer.BackColor = System.Drawing.Color.Transparent
        Me.CheckLabelTransfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckLabelTransfer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckLabelTransfer.Location = New System.Drawing.Point(17, 41)
        Me.CheckLabelTransfer.Name = "CheckLabelTransfer"
        Me.CheckLabelTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckLabelTransfer.Size = New System.Drawing.Size(171, 17)
        Me.CheckLabelTransfer.TabIndex = 122
        Me.CheckLabelTransfer.Text = "訳語集プロパティ情報を移す"
        Me.CheckLabelTransfer.UseVisualStyleBackColor = False
        '
        'CheckTransferCopiedEntry
        '
        Me.CheckTransferCopiedEntry.BackColor = System.Drawing.Color.Transparent
        Me.CheckTransferCopiedEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckTransferCopiedEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckTransferCopiedEntry.Location = New System.Drawing.Point(17, 16)
        Me.CheckTransferCopiedEntry.Name = "CheckTransferCopiedEntry"
        Me.CheckTransferCopiedEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckTransferCopiedEntry.Size = New System.Drawing.Size(185, 24)
        Me.CheckTransferCopiedEntry.TabIndex = 121
        Me.CheckTransferCopiedEntry.Text = "複写した訳語エントリを移送する"
        Me.CheckTransferCopiedEntry.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(253, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(87, 16)
        Me.Label20.TabIndex = 136
        Me.Label20.Text = "【項目の継承】"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(356, 359)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(86, 32)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(448, 359)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(76, 32)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'ResetOption
        '
        Me.ResetOption.Location = New System.Drawing.Point(47, 362)
        Me.ResetOption.Name = "ResetOption"
        Me.ResetOption.Size = New System.Drawing.Size(108, 23)
        Me.ResetOption.TabIndex = 3
        Me.ResetOption.Text = "標準に戻す"
        Me.ResetOption.UseVisualStyleBackColor = True
        '
        'frmMainOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 402)
        Me.Controls.Add(Me.ResetOption)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.OptionTabControl)
        Me.Name = "frmMainOption"
        Me.Text = "TermEditオプション"
        Me.OptionTabControl.ResumeLayout(False)
        Me.PageList.ResumeLayout(False)
        Me.PageList.PerformLayout()
        Me.OptJword.ResumeLayout(False)
        Me.OptItemIncluded.ResumeLayout(False)
        Me.OptItemIncluded.PerformLayout()
        Me.OptEditItem.ResumeLayout(False)
        Me.OptEditItem.PerformLayout()
        Me.OptCharSize.ResumeLayout(False)
        Me.OptCharSize.PerformLayout()
        Me.PageConfirm.ResumeLayout(False)
        Me.PageConfirm.PerformLayout()
        Me.OptMarkColorTitle.ResumeLayout(False)
        Me.OptMarkColorTitle.PerformLayout()
        Me.OptMarkColorSource.ResumeLayout(False)
        Me.OptMarkColorSource.PerformLayout()
        Me.optDisplayUnit.ResumeLayout(False)
        Me.optDisplayUnit.PerformLayout()
        Me.OptListOrder.ResumeLayout(False)
        Me.OptListOrder.PerformLayout()
        Me.OptFliction.ResumeLayout(False)
        Me.OptFliction.PerformLayout()
        Me.PageTransfer.ResumeLayout(False)
        Me.EntryDuplicate.ResumeLayout(False)
        Me.TransferUnit.ResumeLayout(False)
        Me.FrameClass.ResumeLayout(False)
        Me.FrameOriginal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OptionTabControl As System.Windows.Forms.TabControl
    Friend WithEvents PageList As System.Windows.Forms.TabPage
    Friend WithEvents PageConfirm As System.Windows.Forms.TabPage
    Friend WithEvents PageTransfer As System.Windows.Forms.TabPage
    Friend WithEvents OptCharSize As System.Windows.Forms.GroupBox
    Public WithEvents OptCharSmall As System.Windows.Forms.RadioButton
    Public WithEvents OptCharMiddle As System.Windows.Forms.RadioButton
    Public WithEvents OptCharLarge As System.Windows.Forms.RadioButton
    Friend WithEvents OptJword As System.Windows.Forms.GroupBox
    Friend WithEvents OptEditJword As System.Windows.Forms.RadioButton
    Friend WithEvents OptNoEditJword As System.Windows.Forms.RadioButton
    Friend WithEvents OptItemIncluded As System.Windows.Forms.GroupBox
    Friend WithEvents OptLimitedItems As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllItems As System.Windows.Forms.RadioButton
    Friend WithEvents OptEditItem As System.Windows.Forms.GroupBox
    Public WithEvents OptSeperateItems As System.Windows.Forms.RadioButton
    Public WithEvents OptLinkItems As System.Windows.Forms.RadioButton
    Public WithEvents optJWD As System.Windows.Forms.CheckBox
    Public WithEvents optLVL As System.Windows.Forms.CheckBox
    Public WithEvents optPAT As System.Windows.Forms.CheckBox
    Public WithEvents optKAT As System.Windows.Forms.CheckBox
    Public WithEvents optLET As System.Windows.Forms.CheckBox
    Public WithEvents optORG As System.Windows.Forms.CheckBox
    Public WithEvents optCLS As System.Windows.Forms.CheckBox
    Public WithEvents optEXP As System.Windows.Forms.CheckBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents OptFlectionDic As System.Windows.Forms.TextBox
    Friend WithEvents DicChangeButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OptFliction As System.Windows.Forms.GroupBox
    Public WithEvents OptBuiltIn As System.Windows.Forms.RadioButton
    Public WithEvents OptTergetDeposit As System.Windows.Forms.RadioButton
    Public WithEvents OptCR As System.Windows.Forms.CheckBox
    Friend WithEvents optDisplayUnit As System.Windows.Forms.GroupBox
    Public WithEvents optSelectAll As System.Windows.Forms.RadioButton
    Public WithEvents optHighest As System.Windows.Forms.RadioButton
    Public WithEvents OptMark As System.Windows.Forms.CheckBox
    Friend WithEvents OptListOrder As System.Windows.Forms.GroupBox
    Public WithEvents OptOrderAlphabet As System.Windows.Forms.RadioButton
    Public WithEvents OptOrderOccurence As System.Windows.Forms.RadioButton
    Friend WithEvents OptMarkColorTitle As System.Windows.Forms.GroupBox
    Public WithEvents OptTitleBlack As System.Windows.Forms.RadioButton
    Public WithEvents OptTitleGreen As System.Windows.Forms.RadioButton
    Public WithEvents OptTitleRed As System.Windows.Forms.RadioButton
    Friend WithEvents OptMarkColorSource As System.Windows.Forms.GroupBox
    Public WithEvents OptSourceBlack As System.Windows.Forms.RadioButton
    Public WithEvents OptSourceGreen As System.Windows.Forms.RadioButton
    Public WithEvents OptSourceRed As System.Windows.Forms.RadioButton
    Friend WithEvents CheckInheritCase As System.Windows.Forms.CheckBox
    Friend WithEvents CheckCommaToPipe As System.Windows.Forms.CheckBox
    Public WithEvents EntryDuplicate As System.Windows.Forms.GroupBox
    Public WithEvents OptionMerge As System.Windows.Forms.RadioButton
    Public WithEvents OptionAdd As System.Windows.Forms.RadioButton
    Public WithEvents OptionReplace As System.Windows.Forms.RadioButton
    Public WithEvents OptionNotTransfer As System.Windows.Forms.RadioButton
    Friend WithEvents TransferUnit As System.Windows.Forms.GroupBox
    Friend WithEvents OptionEachJword As System.Windows.Forms.RadioButton
    Friend WithEvents OptionEachEntry As System.Windows.Forms.RadioButton
    Friend WithEvents CheckInheritAbrv As System.Windows.Forms.CheckBox
    Friend WithEvents CheckInheritLevel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckInheritClass As System.Windows.Forms.CheckBox
    Friend WithEvents CheckInheritOriginal As System.Windows.Forms.CheckBox
    Friend WithEvents CheckInheritExample As System.Windows.Forms.CheckBox
    Friend WithEvents CheckInheritPart As System.Windows.Forms.CheckBox
    Friend WithEvents CheckInheritJword As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents CheckAutoPartGeneration As System.Windows.Forms.CheckBox
    Public WithEvents FrameClass As System.Windows.Forms.GroupBox
    Public WithEvents OptionClassDoc As System.Windows.Forms.RadioButton
    Public WithEvents OptionClassEntry As System.Windows.Forms.RadioButton
    Public WithEvents FrameOriginal As System.Windows.Forms.GroupBox
    Public WithEvents OptionOriginalDoc As System.Windows.Forms.RadioButton
    Public WithEvents OptionOriginalEntry As System.Windows.Forms.RadioButton
    Public WithEvents CheckLabelTransfer As System.Windows.Forms.CheckBox
    Public WithEvents CheckTransferCopiedEntry As System.Windows.Forms.CheckBox
    Public WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ResetOption As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents optDepoNumber As System.Windows.Forms.CheckBox
    Friend WithEvents FlictionDicError As System.Windows.Forms.Label
    Friend WithEvents optMerge As System.Windows.Forms.CheckBox
End Class
