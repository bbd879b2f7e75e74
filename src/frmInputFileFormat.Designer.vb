<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmInputFileFormat
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInputFileFormat))
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.SecondRecord = New System.Windows.Forms.TextBox
        Me.ExpFileFormat = New System.Windows.Forms.ComboBox
        Me.FirstRecord = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(360, 178)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(118, 27)
        Me.Command2.TabIndex = 2
        Me.Command2.Text = "キャンセル"
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(240, 178)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(117, 27)
        Me.Command1.TabIndex = 1
        Me.Command1.Text = "OK"
        '
        'SecondRecord
        '
        Me.SecondRecord.AcceptsReturn = True
        Me.SecondRecord.AutoSize = False
        Me.SecondRecord.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SecondRecord.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SecondRecord.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SecondRecord.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SecondRecord.Location = New System.Drawing.Point(38, 132)
        Me.SecondRecord.MaxLength = 0
        Me.SecondRecord.Multiline = True
        Me.SecondRecord.Name = "SecondRecord"
        Me.SecondRecord.ReadOnly = True
        Me.SecondRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SecondRecord.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SecondRecord.Size = New System.Drawing.Size(445, 38)
        Me.SecondRecord.TabIndex = 13
        Me.SecondRecord.TabStop = False
        Me.SecondRecord.Text = ""
        '
        'ExpFileFormat
        '
        Me.ExpFileFormat.BackColor = System.Drawing.SystemColors.Window
        Me.ExpFileFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpFileFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ExpFileFormat.Location = New System.Drawing.Point(40, 30)
        Me.ExpFileFormat.Name = "ExpFileFormat"
        Me.ExpFileFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpFileFormat.Size = New System.Drawing.Size(391, 20)
        Me.ExpFileFormat.TabIndex = 0
        '
        'FirstRecord
        '
        Me.FirstRecord.AcceptsReturn = True
        Me.FirstRecord.AutoSize = False
        Me.FirstRecord.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FirstRecord.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FirstRecord.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FirstRecord.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FirstRecord.Location = New System.Drawing.Point(38, 89)
        Me.FirstRecord.MaxLength = 0
        Me.FirstRecord.Multiline = True
        Me.FirstRecord.Name = "FirstRecord"
        Me.FirstRecord.ReadOnly = True
        Me.FirstRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FirstRecord.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FirstRecord.Size = New System.Drawing.Size(445, 37)
        Me.FirstRecord.TabIndex = 12
        Me.FirstRecord.TabStop = False
        Me.FirstRecord.Text = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(11, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(25, 18)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "⇒"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(264, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(199, 14)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "(タブは→に置換えて表示しています)"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(23, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "(2)"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(23, 20)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "(1)"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(38, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(210, 20)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "読み込まれた先頭2レコードの内容"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(36, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(348, 21)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "入力ファイルの形式を指定してください。"
        '
        'frmInputFileFormat
        '
        Me.AcceptButton = Me.Command1
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.Command2
        Me.ClientSize = New System.Drawing.Size(492, 212)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Command2, Me.Command1, Me.SecondRecord, Me.ExpFileFormat, Me.FirstRecord, Me.Label7, Me.Label5, Me.Label4, Me.Label3, Me.Label2, Me.Label1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInputFileFormat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "入力ファイル形式の指定"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents SecondRecord As System.Windows.Forms.TextBox
    Public WithEvents ExpFileFormat As System.Windows.Forms.ComboBox
    Public WithEvents FirstRecord As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
