<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenDeposit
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenDeposit))
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ListOnly = New System.Windows.Forms.RadioButton
        Me.SecondaryPanel = New System.Windows.Forms.RadioButton
        Me.PrimaryPanel = New System.Windows.Forms.RadioButton
        Me.PreRead = New System.Windows.Forms.CheckBox
        Me.OpenDepoMessage = New System.Windows.Forms.Label
        Me.Guide1 = New System.Windows.Forms.Label
        Me.Guide2 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(236, 270)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(317, 270)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "キャンセル"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ListOnly)
        Me.GroupBox1.Controls.Add(Me.SecondaryPanel)
        Me.GroupBox1.Controls.Add(Me.PrimaryPanel)
        Me.GroupBox1.Location = New System.Drawing.Point(68, 123)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 91)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "訳語倉庫作成後の配置"
        '
        'ListOnly
        '
        Me.ListOnly.AutoSize = True
        Me.ListOnly.Checked = True
        Me.ListOnly.Location = New System.Drawing.Point(15, 62)
        Me.ListOnly.Name = "ListOnly"
        Me.ListOnly.Size = New System.Drawing.Size(201, 16)
        Me.ListOnly.TabIndex = 2
        Me.ListOnly.TabStop = True
        Me.ListOnly.Text = "訳語倉庫リストにエントリのみ作成する"
        Me.ListOnly.UseVisualStyleBackColor = True
        '
        'SecondaryPanel
        '
        Me.SecondaryPanel.AutoSize = True
        Me.SecondaryPanel.Location = New System.Drawing.Point(15, 40)
        Me.SecondaryPanel.Name = "SecondaryPanel"
        Me.SecondaryPanel.Size = New System.Drawing.Size(197, 16)
        Me.SecondaryPanel.TabIndex = 1
        Me.SecondaryPanel.Text = "セカンダリ訳語倉庫パネルに配置する"
        Me.SecondaryPanel.UseVisualStyleBackColor = True
        '
        'PrimaryPanel
        '
        Me.PrimaryPanel.AutoSize = True
        Me.PrimaryPanel.Location = New System.Drawing.Point(15, 18)
        Me.PrimaryPanel.Name = "PrimaryPanel"
        Me.PrimaryPanel.Size = New System.Drawing.Size(195, 16)
        Me.PrimaryPanel.TabIndex = 0
        Me.PrimaryPanel.Text = "プライマリ訳語倉庫パネルに配置する"
        Me.PrimaryPanel.UseVisualStyleBackColor = True
        '
        'PreRead
        '
        Me.PreRead.AutoSize = True
        Me.PreRead.Location = New System.Drawing.Point(68, 91)
        Me.PreRead.Name = "PreRead"
        Me.PreRead.Size = New System.Drawing.Size(291, 16)
        Me.PreRead.TabIndex = 3
        Me.PreRead.Text = "作成される訳語倉庫に既存の訳語集ファイルを読み込む"
        Me.PreRead.UseVisualStyleBackColor = True
        '
        'OpenDepoMessage
        '
        Me.OpenDepoMessage.AutoSize = True
        Me.OpenDepoMessage.Location = New System.Drawing.Point(27, 13)
        Me.OpenDepoMessage.Name = "OpenDepoMessage"
        Me.OpenDepoMessage.Size = New System.Drawing.Size(102, 12)
        Me.OpenDepoMessage.TabIndex = 4
        Me.OpenDepoMessage.Text = "OpenDepoMessage"
        '
        'Guide1
        '
        Me.Guide1.Location = New System.Drawing.Point(29, 38)
        Me.Guide1.Name = "Guide1"
        Me.Guide1.Size = New System.Drawing.Size(363, 41)
        Me.Guide1.TabIndex = 5
        Me.Guide1.Text = "作成した訳語倉庫は、後で訳語集ファイルを読み込み、プライマリまたはセカンダリ訳語倉庫パネルに配置して使いますが、下のオプションを選択すると直ちにそ" & _
            "れらを行うことができます。"
        '
        'Guide2
        '
        Me.Guide2.Location = New System.Drawing.Point(29, 227)
        Me.Guide2.Name = "Guide2"
        Me.Guide2.Size = New System.Drawing.Size(363, 29)
        Me.Guide2.TabIndex = 6
        Me.Guide2.Text = "（訳語倉庫リストの訳語倉庫はドラッグアンドドロップでプライマリまたはセカンダリ訳語倉庫パネル" & _
            "に配置することができます。）"
        '
        'frmOpenDeposit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 305)
        Me.Controls.Add(Me.Guide2)
        Me.Controls.Add(Me.Guide1)
        Me.Controls.Add(Me.OpenDepoMessage)
        Me.Controls.Add(Me.PreRead)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmOpenDeposit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "新規訳語倉庫の作成"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents PreRead As System.Windows.Forms.CheckBox
    Public WithEvents ListOnly As System.Windows.Forms.RadioButton
    Public WithEvents SecondaryPanel As System.Windows.Forms.RadioButton
    Public WithEvents PrimaryPanel As System.Windows.Forms.RadioButton
    Public WithEvents OpenDepoMessage As System.Windows.Forms.Label
    Friend WithEvents Guide1 As System.Windows.Forms.Label
    Friend WithEvents Guide2 As System.Windows.Forms.Label
End Class
