Partial Class frmWelcome
#Region "Windows フォーム デザイナによって生成されたコード "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents StartStopButton As System.Windows.Forms.Button
	Public WithEvents Note As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents RegistrationButton As System.Windows.Forms.Button
    Public WithEvents Remains As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    '  Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWelcome))
        Me.StartStopButton = New System.Windows.Forms.Button
        Me.Note = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Remains = New System.Windows.Forms.Label
        Me.RegistrationButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'StartStopButton
        '
        Me.StartStopButton.BackColor = System.Drawing.SystemColors.Control
        Me.StartStopButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.StartStopButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StartStopButton.Location = New System.Drawing.Point(200, 201)
        Me.StartStopButton.Name = "StartStopButton"
        Me.StartStopButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartStopButton.Size = New System.Drawing.Size(122, 32)
        Me.StartStopButton.TabIndex = 4
        Me.StartStopButton.Text = "Start"
        Me.StartStopButton.UseVisualStyleBackColor = False
        '
        'Note
        '
        Me.Note.BackColor = System.Drawing.Color.Transparent
        Me.Note.Cursor = System.Windows.Forms.Cursors.Default
        Me.Note.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Note.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Note.Location = New System.Drawing.Point(19, 62)
        Me.Note.Name = "Note"
        Me.Note.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Note.Size = New System.Drawing.Size(461, 129)
        Me.Note.TabIndex = 5
        Me.Note.Text = "Note"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ 明朝", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(31, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(401, 31)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Welcome to TermEdit !"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(20, 211)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "試用期間残り日数 ："
        '
        'Remains
        '
        Me.Remains.ForeColor = System.Drawing.Color.Red
        Me.Remains.Location = New System.Drawing.Point(127, 209)
        Me.Remains.Name = "Remains"
        Me.Remains.Size = New System.Drawing.Size(32, 16)
        Me.Remains.TabIndex = 7
        Me.Remains.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RegistrationButton
        '
        Me.RegistrationButton.BackColor = System.Drawing.SystemColors.Control
        Me.RegistrationButton.Location = New System.Drawing.Point(343, 201)
        Me.RegistrationButton.Name = "RegistrationButton"
        Me.RegistrationButton.Size = New System.Drawing.Size(121, 32)
        Me.RegistrationButton.TabIndex = 8
        Me.RegistrationButton.Text = "ユーザー登録"
        Me.RegistrationButton.UseVisualStyleBackColor = False
        '
        'frmWelcome
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(492, 248)
        Me.Controls.Add(Me.RegistrationButton)
        Me.Controls.Add(Me.Remains)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.StartStopButton)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWelcome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "翻訳の小道具　xTerminology [訳語エディタ TermEdit] "
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
