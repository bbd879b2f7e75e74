''' <summary>
''' Two buttons each set DialogResult, which closes the form when it is shown with ShowDialog and
''' returns OK or Cancel to the caller.
''' </summary>
Public Class frmOpenDeposit

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub


End Class
