<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectTobOption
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents PermitList As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents DepositWitten As System.Windows.Forms.Label
    Public WithEvents PermitExtract As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectTobOption))
        Me.Cancel = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.PermitList = New System.Windows.Forms.CheckBox
        Me.PermitExtract = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.DepositWitten = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(352, 160)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(107, 33)
        Me.Cancel.TabIndex = 9
        Me.Cancel.TabStop = False
        Me.Cancel.Text = "キャンセル"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(208, 160)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(136, 33)
        Me.Command1.TabIndex = 3
        Me.Command1.Text = "OK"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'PermitList
        '
        Me.PermitList.BackColor = System.Drawing.SystemColors.Control
        Me.PermitList.Cursor = System.Windows.Forms.Cursors.Default
        Me.PermitList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PermitList.Location = New System.Drawing.Point(52, 114)
        Me.PermitList.Name = "PermitList"
        Me.PermitList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PermitList.Size = New System.Drawing.Size(254, 27)
        Me.PermitList.TabIndex = 1
        Me.PermitList.Text = "TOB全体リストの表示を許す"
        Me.PermitList.UseVisualStyleBackColor = False
        '
        'PermitExtract
        '
        Me.PermitExtract.BackColor = System.Drawing.SystemColors.Control
        Me.PermitExtract.Cursor = System.Windows.Forms.Cursors.Default
        Me.PermitExtract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PermitExtract.Location = New System.Drawing.Point(52, 91)
        Me.PermitExtract.Name = "PermitExtract"
        Me.PermitExtract.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PermitExtract.Size = New System.Drawing.Size(254, 28)
        Me.PermitExtract.TabIndex = 0
        Me.PermitExtract.Text = "訳語エントリの抽出を許す"
        Me.PermitExtract.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(36, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(392, 41)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "出力されたTOBファイルをTermViewで使用するときに許可される操作を指定してください。"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DepositWitten
        '
        Me.DepositWitten.AutoSize = True
        Me.DepositWitten.Location = New System.Drawing.Point(37, 18)
        Me.DepositWitten.Name = "DepositWitten"
        Me.DepositWitten.Size = New System.Drawing.Size(76, 12)
        Me.DepositWitten.TabIndex = 14
        Me.DepositWitten.Text = "DepositWitten"
        '
        'frmSelectTobOption
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(492, 212)
        Me.Controls.Add(Me.DepositWitten)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.PermitList)
        Me.Controls.Add(Me.PermitExtract)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectTobOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TOBファイルのオプション指定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
