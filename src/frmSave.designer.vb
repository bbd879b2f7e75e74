<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSave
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SaveDeposit = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.OptDuplicatedEntry = New System.Windows.Forms.GroupBox()
        Me.OptDupMerge = New System.Windows.Forms.RadioButton()
        Me.OptDupReplace = New System.Windows.Forms.RadioButton()
        Me.OptDupAdd = New System.Windows.Forms.RadioButton()
        Me.OptDupNotSave = New System.Windows.Forms.RadioButton()
        Me.optReplaceGroup = New System.Windows.Forms.GroupBox()
        Me.optAdd = New System.Windows.Forms.RadioButton()
        Me.optReplace = New System.Windows.Forms.RadioButton()
        Me.WarningMessage1 = New System.Windows.Forms.Label()
        Me.WarningMessage2 = New System.Windows.Forms.Label()
        Me.OptDuplicatedEntry.SuspendLayout()
        Me.optReplaceGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Button1.Location = New System.Drawing.Point(244, 283)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(113, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "実行"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SaveDeposit
        '
        Me.SaveDeposit.FormattingEnabled = True
        Me.SaveDeposit.Location = New System.Drawing.Point(40, 30)
        Me.SaveDeposit.Name = "SaveDeposit"
        Me.SaveDeposit.Size = New System.Drawing.Size(213, 20)
        Me.SaveDeposit.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(26, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "保存先訳語倉庫を指定してください"
        '
        'Button3
        '
        Me.Button3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button3.Location = New System.Drawing.Point(363, 283)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "キャンセル"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'OptDuplicatedEntry
        '
        Me.OptDuplicatedEntry.Controls.Add(Me.OptDupMerge)
        Me.OptDuplicatedEntry.Controls.Add(Me.OptDupReplace)
        Me.OptDuplicatedEntry.Controls.Add(Me.OptDupAdd)
        Me.OptDuplicatedEntry.Controls.Add(Me.OptDupNotSave)
        Me.OptDuplicatedEntry.Location = New System.Drawing.Point(28, 177)
        Me.OptDuplicatedEntry.Name = "OptDuplicatedEntry"
        Me.OptDuplicatedEntry.Size = New System.Drawing.Size(293, 100)
        Me.OptDuplicatedEntry.TabIndex = 50
        Me.OptDuplicatedEntry.TabStop = False
        Me.OptDuplicatedEntry.Text = "重複訳語エントリ（原語と品詞が同じもの）の取り扱い"
        '
        'OptDupMerge
        '
        Me.OptDupMerge.AutoSize = True
        Me.OptDupMerge.Location = New System.Drawing.Point(17, 78)
        Me.OptDupMerge.Name = "OptDupMerge"
        Me.OptDupMerge.Size = New System.Drawing.Size(104, 16)
        Me.OptDupMerge.TabIndex = 3
        Me.OptDupMerge.TabStop = True
        Me.OptDupMerge.Text = "項目をマージする"
        Me.OptDupMerge.UseVisualStyleBackColor = True
        '
        'OptDupReplace
        '
        Me.OptDupReplace.AutoSize = True
        Me.OptDupReplace.Location = New System.Drawing.Point(17, 58)
        Me.OptDupReplace.Name = "OptDupReplace"
        Me.OptDupReplace.Size = New System.Drawing.Size(74, 16)
        Me.OptDupReplace.TabIndex = 2
        Me.OptDupReplace.TabStop = True
        Me.OptDupReplace.Text = "置き換える"
        Me.OptDupReplace.UseVisualStyleBackColor = True
        '
        'OptDupAdd
        '
        Me.OptDupAdd.AutoSize = True
        Me.OptDupAdd.Location = New System.Drawing.Point(17, 38)
        Me.OptDupAdd.Name = "OptDupAdd"
        Me.OptDupAdd.Size = New System.Drawing.Size(66, 16)
        Me.OptDupAdd.TabIndex = 1
        Me.OptDupAdd.TabStop = True
        Me.OptDupAdd.Text = "追加する"
        Me.OptDupAdd.UseVisualStyleBackColor = True
        '
        'OptDupNotSave
        '
        Me.OptDupNotSave.AutoSize = True
        Me.OptDupNotSave.Location = New System.Drawing.Point(17, 18)
        Me.OptDupNotSave.Name = "OptDupNotSave"
        Me.OptDupNotSave.Size = New System.Drawing.Size(76, 16)
        Me.OptDupNotSave.TabIndex = 0
        Me.OptDupNotSave.TabStop = True
        Me.OptDupNotSave.Text = "保存しない"
        Me.OptDupNotSave.UseVisualStyleBackColor = True
        '
        'optReplaceGroup
        '
        Me.optReplaceGroup.Controls.Add(Me.optAdd)
        Me.optReplaceGroup.Controls.Add(Me.optReplace)
        Me.optReplaceGroup.Location = New System.Drawing.Point(28, 100)
        Me.optReplaceGroup.Name = "optReplaceGroup"
        Me.optReplaceGroup.Size = New System.Drawing.Size(293, 61)
        Me.optReplaceGroup.TabIndex = 51
        Me.optReplaceGroup.TabStop = False
        Me.optReplaceGroup.Text = "現在保存先にある訳語エントリの取扱い"
        '
        'optAdd
        '
        Me.optAdd.AutoSize = True
        Me.optAdd.Location = New System.Drawing.Point(17, 39)
        Me.optAdd.Name = "optAdd"
        Me.optAdd.Size = New System.Drawing.Size(142, 16)
        Me.optAdd.TabIndex = 1
        Me.optAdd.TabStop = True
        Me.optAdd.Text = "そのまま残す（追加保存）"
        Me.optAdd.UseVisualStyleBackColor = True
        '
        'optReplace
        '
        Me.optReplace.AutoSize = True
        Me.optReplace.Location = New System.Drawing.Point(17, 19)
        Me.optReplace.Name = "optReplace"
        Me.optReplace.Size = New System.Drawing.Size(156, 16)
        Me.optReplace.TabIndex = 0
        Me.optReplace.TabStop = True
        Me.optReplace.Text = "すべて削除（入れ替え保存）"
        Me.optReplace.UseVisualStyleBackColor = True
        '
        'WarningMessage1
        '
        Me.WarningMessage1.AutoSize = True
        Me.WarningMessage1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WarningMessage1.Location = New System.Drawing.Point(43, 57)
        Me.WarningMessage1.Name = "WarningMessage1"
        Me.WarningMessage1.Size = New System.Drawing.Size(38, 12)
        Me.WarningMessage1.TabIndex = 52
        Me.WarningMessage1.Text = "Label2"
        '
        'WarningMessage2
        '
        Me.WarningMessage2.AutoSize = True
        Me.WarningMessage2.Location = New System.Drawing.Point(43, 76)
        Me.WarningMessage2.Name = "WarningMessage2"
        Me.WarningMessage2.Size = New System.Drawing.Size(38, 12)
        Me.WarningMessage2.TabIndex = 53
        Me.WarningMessage2.Text = "Label2"
        '
        'frmSave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 318)
        Me.Controls.Add(Me.WarningMessage2)
        Me.Controls.Add(Me.WarningMessage1)
        Me.Controls.Add(Me.optReplaceGroup)
        Me.Controls.Add(Me.OptDuplicatedEntry)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.SaveDeposit)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSave"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "保存方法"
        Me.OptDuplicatedEntry.ResumeLayout(False)
        Me.OptDuplicatedEntry.PerformLayout()
        Me.optReplaceGroup.ResumeLayout(False)
        Me.optReplaceGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SaveDeposit As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents OptDuplicatedEntry As System.Windows.Forms.GroupBox
    Friend WithEvents OptDupMerge As System.Windows.Forms.RadioButton
    Friend WithEvents OptDupReplace As System.Windows.Forms.RadioButton
    Friend WithEvents OptDupAdd As System.Windows.Forms.RadioButton
    Friend WithEvents OptDupNotSave As System.Windows.Forms.RadioButton
    Friend WithEvents optReplaceGroup As System.Windows.Forms.GroupBox
    Friend WithEvents optAdd As System.Windows.Forms.RadioButton
    Friend WithEvents optReplace As System.Windows.Forms.RadioButton
    Friend WithEvents WarningMessage1 As System.Windows.Forms.Label
    Friend WithEvents WarningMessage2 As System.Windows.Forms.Label
End Class
