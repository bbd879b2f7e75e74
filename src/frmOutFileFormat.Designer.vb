<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutFileFormat
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form は、コンポーネント一覧をクリーンアップするために Dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents ExpFileFormat As System.Windows.Forms.ComboBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents LabelOutput As System.Windows.Forms.GroupBox
	Public WithEvents WithLabel As System.Windows.Forms.RadioButton
	Public WithEvents ExportFile As System.Windows.Forms.Label
	Public WithEvents WithoutLabel As System.Windows.Forms.RadioButton
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOutFileFormat))
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.ExpFileFormat = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.LabelOutput = New System.Windows.Forms.GroupBox
		Me.WithoutLabel = New System.Windows.Forms.RadioButton
		Me.WithLabel = New System.Windows.Forms.RadioButton
		Me.ExportFile = New System.Windows.Forms.Label
		Me.LabelOutput.SuspendLayout()
		Me.SuspendLayout()
		'
		'Command2
		'
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(365, 178)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(107, 30)
		Me.Command2.TabIndex = 7
		Me.Command2.Text = "キャンセル"
		Me.Command2.UseVisualStyleBackColor = False
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(254, 178)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(107, 30)
		Me.Command1.TabIndex = 5
		Me.Command1.Text = "ＯＫ"
		Me.Command1.UseVisualStyleBackColor = False
		'
		'ExpFileFormat
		'
		Me.ExpFileFormat.BackColor = System.Drawing.SystemColors.Window
		Me.ExpFileFormat.Cursor = System.Windows.Forms.Cursors.Default
		Me.ExpFileFormat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ExpFileFormat.Location = New System.Drawing.Point(38, 67)
		Me.ExpFileFormat.Name = "ExpFileFormat"
		Me.ExpFileFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ExpFileFormat.Size = New System.Drawing.Size(332, 20)
		Me.ExpFileFormat.TabIndex = 4
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(19, 45)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(351, 19)
		Me.Label1.TabIndex = 6
		Me.Label1.Text = "出力するファイルの形式を指定してください"
		'
		'LabelOutput
		'
		Me.LabelOutput.Controls.Add(Me.WithoutLabel)
		Me.LabelOutput.Controls.Add(Me.WithLabel)
		Me.LabelOutput.Location = New System.Drawing.Point(39, 107)
		Me.LabelOutput.Name = "LabelOutput"
		Me.LabelOutput.Size = New System.Drawing.Size(240, 52)
		Me.LabelOutput.TabIndex = 8
		Me.LabelOutput.TabStop = False
		Me.LabelOutput.Text = "訳語集プロパティの出力"
		'
		'WithoutLabel
		'
		Me.WithoutLabel.Location = New System.Drawing.Point(110, 22)
		Me.WithoutLabel.Name = "WithoutLabel"
		Me.WithoutLabel.Size = New System.Drawing.Size(88, 16)
		Me.WithoutLabel.TabIndex = 1
		Me.WithoutLabel.Text = "出力しない"
		'
		'WithLabel
		'
		Me.WithLabel.Location = New System.Drawing.Point(21, 22)
		Me.WithLabel.Name = "WithLabel"
		Me.WithLabel.Size = New System.Drawing.Size(72, 16)
		Me.WithLabel.TabIndex = 0
		Me.WithLabel.Text = "出力する"
		'
		'ExportFile
		'
		Me.ExportFile.AutoSize = True
		Me.ExportFile.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ExportFile.ForeColor = System.Drawing.Color.Blue
		Me.ExportFile.Location = New System.Drawing.Point(19, 9)
		Me.ExportFile.Name = "ExportFile"
		Me.ExportFile.Size = New System.Drawing.Size(61, 24)
		Me.ExportFile.TabIndex = 9
		Me.ExportFile.Text = "Label2"
		'
		'frmOutFileFormat
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(492, 228)
		Me.Controls.Add(Me.ExportFile)
		Me.Controls.Add(Me.LabelOutput)
		Me.Controls.Add(Me.Command2)
		Me.Controls.Add(Me.Command1)
		Me.Controls.Add(Me.ExpFileFormat)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOutFileFormat"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "出力ファイル形式の指定"
		Me.LabelOutput.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
