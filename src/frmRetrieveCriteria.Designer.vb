Partial Class frmRetrieveCriteria
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents OptRetrieve As System.Windows.Forms.CheckBox
    Public WithEvents RetrieveButton As System.Windows.Forms.Button
    Public WithEvents TargetLevel As System.Windows.Forms.ComboBox
    Public WithEvents TargetPartLabel As System.Windows.Forms.Label
    Public WithEvents TargetLevelLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TargetEword As System.Windows.Forms.TextBox
    Friend WithEvents TargetJword As System.Windows.Forms.TextBox
    Friend WithEvents TargetExample As System.Windows.Forms.TextBox
    Friend WithEvents TargetClass As System.Windows.Forms.TextBox
    Friend WithEvents TargetOriginal As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TargetAbbr As System.Windows.Forms.TextBox
    Friend WithEvents TwhAll As System.Windows.Forms.RadioButton
    Friend WithEvents TwhPrimary As System.Windows.Forms.RadioButton
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Note As System.Windows.Forms.Label
    Public WithEvents TargetPart As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TargetCase As System.Windows.Forms.ComboBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OptRetrieve = New System.Windows.Forms.CheckBox
        Me.RetrieveButton = New System.Windows.Forms.Button
        Me.TargetPart = New System.Windows.Forms.ComboBox
        Me.TargetLevel = New System.Windows.Forms.ComboBox
        Me.TargetPartLabel = New System.Windows.Forms.Label
        Me.TargetLevelLabel = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TwhAll = New System.Windows.Forms.RadioButton
        Me.TwhPrimary = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.TargetEword = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TargetJword = New System.Windows.Forms.TextBox
        Me.TargetExample = New System.Windows.Forms.TextBox
        Me.TargetClass = New System.Windows.Forms.TextBox
        Me.TargetOriginal = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TargetAbbr = New System.Windows.Forms.TextBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Note = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.TargetCase = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptRetrieve
        '
        Me.OptRetrieve.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OptRetrieve.BackColor = System.Drawing.SystemColors.Control
        Me.OptRetrieve.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptRetrieve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptRetrieve.Location = New System.Drawing.Point(90, 406)
        Me.OptRetrieve.Name = "OptRetrieve"
        Me.OptRetrieve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptRetrieve.Size = New System.Drawing.Size(184, 16)
        Me.OptRetrieve.TabIndex = 37
        Me.OptRetrieve.TabStop = False
        Me.OptRetrieve.Text = "前回の検索結果を捨てる"
        Me.OptRetrieve.UseVisualStyleBackColor = False
        '
        'RetrieveButton
        '
        Me.RetrieveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RetrieveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RetrieveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RetrieveButton.ForeColor = System.Drawing.Color.Maroon
        Me.RetrieveButton.Location = New System.Drawing.Point(290, 406)
        Me.RetrieveButton.Name = "RetrieveButton"
        Me.RetrieveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RetrieveButton.Size = New System.Drawing.Size(141, 37)
        Me.RetrieveButton.TabIndex = 9
        Me.RetrieveButton.Text = "検  索　開　始"
        Me.RetrieveButton.UseVisualStyleBackColor = False
        '
        'TargetPart
        '
        Me.TargetPart.BackColor = System.Drawing.SystemColors.Window
        Me.TargetPart.Cursor = System.Windows.Forms.Cursors.Default
        Me.TargetPart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TargetPart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TargetPart.Location = New System.Drawing.Point(70, 185)
        Me.TargetPart.MaxDropDownItems = 9
        Me.TargetPart.Name = "TargetPart"
        Me.TargetPart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TargetPart.Size = New System.Drawing.Size(154, 20)
        Me.TargetPart.TabIndex = 2
        '
        'TargetLevel
        '
        Me.TargetLevel.BackColor = System.Drawing.SystemColors.Window
        Me.TargetLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TargetLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TargetLevel.Location = New System.Drawing.Point(70, 233)
        Me.TargetLevel.Name = "TargetLevel"
        Me.TargetLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TargetLevel.Size = New System.Drawing.Size(154, 20)
        Me.TargetLevel.TabIndex = 4
        '
        'TargetPartLabel
        '
        Me.TargetPartLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TargetPartLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TargetPartLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TargetPartLabel.Location = New System.Drawing.Point(24, 190)
        Me.TargetPartLabel.Name = "TargetPartLabel"
        Me.TargetPartLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TargetPartLabel.Size = New System.Drawing.Size(46, 16)
        Me.TargetPartLabel.TabIndex = 30
        Me.TargetPartLabel.Text = "品  詞"
        '
        'TargetLevelLabel
        '
        Me.TargetLevelLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TargetLevelLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TargetLevelLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TargetLevelLabel.Location = New System.Drawing.Point(24, 238)
        Me.TargetLevelLabel.Name = "TargetLevelLabel"
        Me.TargetLevelLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TargetLevelLabel.Size = New System.Drawing.Size(34, 16)
        Me.TargetLevelLabel.TabIndex = 27
        Me.TargetLevelLabel.Text = "レベル"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TwhAll)
        Me.GroupBox1.Controls.Add(Me.TwhPrimary)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(16, 69)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 40)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索対象倉庫"
        '
        'TwhAll
        '
        Me.TwhAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TwhAll.Location = New System.Drawing.Point(123, 16)
        Me.TwhAll.Name = "TwhAll"
        Me.TwhAll.Size = New System.Drawing.Size(229, 16)
        Me.TwhAll.TabIndex = 1
        Me.TwhAll.Text = "セカンダリ倉庫以外のすべての訳語倉庫"
        '
        'TwhPrimary
        '
        Me.TwhPrimary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TwhPrimary.Location = New System.Drawing.Point(13, 16)
        Me.TwhPrimary.Name = "TwhPrimary"
        Me.TwhPrimary.Size = New System.Drawing.Size(96, 16)
        Me.TwhPrimary.TabIndex = 0
        Me.TwhPrimary.Text = "プライマリ倉庫"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(24, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "原　語"
        '
        'TargetEword
        '
        Me.TargetEword.BackColor = System.Drawing.Color.White
        Me.TargetEword.Location = New System.Drawing.Point(70, 137)
        Me.TargetEword.Name = "TargetEword"
        Me.TargetEword.Size = New System.Drawing.Size(362, 19)
        Me.TargetEword.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(24, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "訳　語"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(24, 267)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "用　例"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(24, 316)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "分　類"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(24, 292)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "出　典"
        '
        'TargetJword
        '
        Me.TargetJword.BackColor = System.Drawing.Color.White
        Me.TargetJword.Location = New System.Drawing.Point(70, 161)
        Me.TargetJword.Name = "TargetJword"
        Me.TargetJword.Size = New System.Drawing.Size(362, 19)
        Me.TargetJword.TabIndex = 1
        '
        'TargetExample
        '
        Me.TargetExample.BackColor = System.Drawing.Color.White
        Me.TargetExample.Location = New System.Drawing.Point(70, 263)
        Me.TargetExample.Name = "TargetExample"
        Me.TargetExample.Size = New System.Drawing.Size(362, 19)
        Me.TargetExample.TabIndex = 6
        '
        'TargetClass
        '
        Me.TargetClass.BackColor = System.Drawing.Color.White
        Me.TargetClass.Location = New System.Drawing.Point(70, 311)
        Me.TargetClass.Name = "TargetClass"
        Me.TargetClass.Size = New System.Drawing.Size(362, 19)
        Me.TargetClass.TabIndex = 8
        '
        'TargetOriginal
        '
        Me.TargetOriginal.BackColor = System.Drawing.Color.White
        Me.TargetOriginal.Location = New System.Drawing.Point(70, 287)
        Me.TargetOriginal.Name = "TargetOriginal"
        Me.TargetOriginal.Size = New System.Drawing.Size(362, 19)
        Me.TargetOriginal.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(24, 215)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "略　語"
        '
        'TargetAbbr
        '
        Me.TargetAbbr.Location = New System.Drawing.Point(70, 209)
        Me.TargetAbbr.Name = "TargetAbbr"
        Me.TargetAbbr.Size = New System.Drawing.Size(154, 19)
        Me.TargetAbbr.TabIndex = 3
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(89, 427)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(190, 16)
        Me.ProgressBar1.TabIndex = 56
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(4, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(516, 55)
        Me.Label2.TabIndex = 57
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Font = New System.Drawing.Font("ＭＳ 明朝", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(23, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 29)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "検索"
        '
        'Note
        '
        Me.Note.BackColor = System.Drawing.Color.Black
        Me.Note.ForeColor = System.Drawing.Color.Yellow
        Me.Note.Location = New System.Drawing.Point(113, 9)
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(319, 47)
        Me.Note.TabIndex = 59
        Me.Note.Text = "説明"
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(70, 340)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 24)
        Me.Button1.TabIndex = 10
        Me.Button1.TabStop = False
        Me.Button1.Text = "検索条件をクリア"
        '
        'TargetCase
        '
        Me.TargetCase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TargetCase.Location = New System.Drawing.Point(332, 234)
        Me.TargetCase.Name = "TargetCase"
        Me.TargetCase.Size = New System.Drawing.Size(100, 20)
        Me.TargetCase.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(233, 237)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 16)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "大小文字の区別"
        '
        'frmRetrieveCriteria
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(520, 464)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TargetCase)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TargetAbbr)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TargetOriginal)
        Me.Controls.Add(Me.TargetClass)
        Me.Controls.Add(Me.TargetExample)
        Me.Controls.Add(Me.TargetJword)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TargetEword)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RetrieveButton)
        Me.Controls.Add(Me.TargetPart)
        Me.Controls.Add(Me.TargetLevel)
        Me.Controls.Add(Me.TargetPartLabel)
        Me.Controls.Add(Me.TargetLevelLabel)
        Me.Controls.Add(Me.OptRetrieve)
        Me.ForeColor = System.Drawing.Color.Aqua
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmRetrieveCriteria"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmRetrieveCriteria"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
