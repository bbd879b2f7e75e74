<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAboutMe
#Region "Windows フォーム デザイナで生成されたコード "
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

#Region "  画面　物理組織　"

    Public WithEvents ProgramName As System.Windows.Forms.TextBox
    Public WithEvents OKbutton As System.Windows.Forms.Button
    Public WithEvents ProductLabel As System.Windows.Forms.Label
    Public WithEvents Line1 As System.Windows.Forms.Label
    Public WithEvents Version As System.Windows.Forms.Label
    Public WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents RunTime As System.Windows.Forms.Label
#End Region

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAboutMe))
        Me.ProgramName = New System.Windows.Forms.TextBox()
        Me.OKbutton = New System.Windows.Forms.Button()
        Me.ProductLabel = New System.Windows.Forms.Label()
        Me.Line1 = New System.Windows.Forms.Label()
        Me.Version = New System.Windows.Forms.Label()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.RunTime = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ProgramName
        '
        Me.ProgramName.AcceptsReturn = True
        Me.ProgramName.BackColor = System.Drawing.SystemColors.Window
        Me.ProgramName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProgramName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProgramName.Font = New System.Drawing.Font("Times New Roman", 24.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgramName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProgramName.Location = New System.Drawing.Point(33, 48)
        Me.ProgramName.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.ProgramName.MaxLength = 0
        Me.ProgramName.Name = "ProgramName"
        Me.ProgramName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProgramName.Size = New System.Drawing.Size(742, 46)
        Me.ProgramName.TabIndex = 14
        Me.ProgramName.Text = "Text1"
        Me.ProgramName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'OKbutton
        '
        Me.OKbutton.BackColor = System.Drawing.SystemColors.Control
        Me.OKbutton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKbutton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKbutton.Location = New System.Drawing.Point(664, 175)
        Me.OKbutton.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.OKbutton.Name = "OKbutton"
        Me.OKbutton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKbutton.Size = New System.Drawing.Size(111, 68)
        Me.OKbutton.TabIndex = 12
        Me.OKbutton.Text = "OK"
        Me.OKbutton.UseVisualStyleBackColor = False
        '
        'ProductLabel
        '
        Me.ProductLabel.BackColor = System.Drawing.Color.Gray
        Me.ProductLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProductLabel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ProductLabel.ForeColor = System.Drawing.Color.Yellow
        Me.ProductLabel.Location = New System.Drawing.Point(40, 15)
        Me.ProductLabel.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.ProductLabel.Name = "ProductLabel"
        Me.ProductLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProductLabel.Size = New System.Drawing.Size(554, 37)
        Me.ProductLabel.TabIndex = 16
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.White
        Me.Line1.Location = New System.Drawing.Point(26, 255)
        Me.Line1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(748, 1)
        Me.Line1.TabIndex = 17
        '
        'Version
        '
        Me.Version.BackColor = System.Drawing.Color.Gray
        Me.Version.Cursor = System.Windows.Forms.Cursors.Default
        Me.Version.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Version.ForeColor = System.Drawing.Color.White
        Me.Version.Location = New System.Drawing.Point(554, 128)
        Me.Version.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Version.Name = "Version"
        Me.Version.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Version.Size = New System.Drawing.Size(192, 28)
        Me.Version.TabIndex = 15
        Me.Version.Text = "version"
        '
        'Copyright
        '
        Me.Copyright.BackColor = System.Drawing.Color.Gray
        Me.Copyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.Copyright.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Copyright.ForeColor = System.Drawing.Color.White
        Me.Copyright.Location = New System.Drawing.Point(40, 311)
        Me.Copyright.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Copyright.Size = New System.Drawing.Size(720, 33)
        Me.Copyright.TabIndex = 13
        Me.Copyright.Text = "copyright"
        '
        'RunTime
        '
        Me.RunTime.AutoSize = True
        Me.RunTime.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RunTime.ForeColor = System.Drawing.Color.White
        Me.RunTime.Location = New System.Drawing.Point(40, 277)
        Me.RunTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RunTime.Name = "RunTime"
        Me.RunTime.Size = New System.Drawing.Size(148, 20)
        Me.RunTime.TabIndex = 18
        Me.RunTime.Text = "RunTime Library"
        '
        'frmAboutMe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(843, 360)
        Me.Controls.Add(Me.RunTime)
        Me.Controls.Add(Me.ProgramName)
        Me.Controls.Add(Me.OKbutton)
        Me.Controls.Add(Me.ProductLabel)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.Copyright)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAboutMe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バージョン情報"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
