''' <summary>
''' Stand-in for the user registration dialog: registration cannot be had here.
''' It only says so, with an OK button.
''' </summary>
Public Class frmUserRegistration
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim msg As New Label With {.Text = "ユーザー登録はこの版では利用できません。", .AutoSize = True, .Location = New Point(16, 16)}
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(120, 56)}
        Text = "ユーザー登録"
        ClientSize = New Size(320, 96)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(msg)
        Controls.Add(ok)
        AcceptButton = ok
    End Sub
End Class
