''' <summary>
''' Modal option prompt whose two buttons only set DialogResult to OK or Cancel. Setting
''' DialogResult on a modal form closes it, so the caller reads the choice from ShowDialog's return
''' value.
''' </summary>
Public Class frmSelectTobOption

    Private Sub frmSelectTobOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
