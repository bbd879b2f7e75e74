''' <summary>
''' 起動中に表示するスプラッシュ画面。LoadingMessage に読み込み中の訳語集を表示する。
''' It is shown before the message loop runs, so it repaints itself when the message changes.
''' </summary>
Public Class frmSplashScreen
    Inherits System.Windows.Forms.Form

    Friend WithEvents LoadingMessage As System.Windows.Forms.Label

    Public Sub New()
        LoadingMessage = New System.Windows.Forms.Label With {.Dock = DockStyle.Bottom, .Height = 24}
        Dim title As New System.Windows.Forms.Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
            .Font = New Font("メイリオ", 14), .Text = "翻訳の小道具 xTerminology" & vbCrLf & "訳語エディタ TermEdit"}
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        ClientSize = New Size(400, 180)
        BackColor = Color.White
        ' The order matters. Docking is laid out from the back of the z-order, so LoadingMessage,
        ' added last, takes its 24-pixel strip at the bottom first. The filled title then gets the
        ' remaining 156 of the 180 client pixels.
        Controls.Add(title)
        Controls.Add(LoadingMessage)
    End Sub

    Private Sub LoadingMessage_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LoadingMessage.TextChanged
        ' Refresh invalidates the whole form and paints it at once, so each new message is drawn
        ' immediately.
        Me.Refresh()
    End Sub
End Class
