''' <summary>
''' すべての訳語エントリを廃棄する前の確認。OK で廃棄、ClearProperty で訳語集プロパティも初期化する。
''' </summary>
Public Class frmDiscard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Left without text here; because it is Public, the code that opens the dialog can fill it in
    ''' before showing it.
    ''' </summary>
    Public WithEvents msg As System.Windows.Forms.Label
    ''' <summary>
    ''' This is Public so the opener can read Checked once ShowDialog returns OK. It starts
    ''' unchecked.
    ''' </summary>
    Public WithEvents ClearProperty As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

    Public Sub New()
        msg = New System.Windows.Forms.Label With {.Location = New Point(12, 12), .Size = New Size(420, 36)}
        ClearProperty = New System.Windows.Forms.CheckBox With {.Text = "訳語集プロパティも初期化する", .Location = New Point(12, 56), .AutoSize = True}
        ' Setting DialogResult on both buttons lets a click close the modal dialog with OK or
        ' Cancel, with no Click handler needed.
        OK_Button = New System.Windows.Forms.Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(256, 88)}
        Cancel_Button = New System.Windows.Forms.Button With {.Text = "キャンセル", .DialogResult = DialogResult.Cancel, .Location = New Point(344, 88)}
        Text = "すべての訳語エントリを廃棄する"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(440, 124)
        Controls.AddRange(New Control() {msg, ClearProperty, OK_Button, Cancel_Button})
        ' Enter presses OK and Esc presses Cancel.
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub
End Class
