''' <summary>
''' Wires handlers to its Load event and to Button1 and Button4 clicks; none of them runs any
''' statements, so these events change nothing.
''' </summary>
Public Class frmDupSelect

    Private Sub frmDupSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

    End Sub
End Class
