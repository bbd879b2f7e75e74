' Dialog that stores a caller-supplied main form and records, in a numeric flag, which of its two
' buttons closed it.
Partial Public Class frmInputFileFormat
	Inherits System.Windows.Forms.Form

	Dim MyForm As FrmMain

    ''' <summary>
    ''' Write-only, so callers can set the owning form but not read it back.
    ''' </summary>
    Public WriteOnly Property FormParent() As FrmMain
        Set(ByVal Value As FrmMain)
            MyForm = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays 0 unless a button closes the form: 1 for Command1, -1 for Command2.
    ''' </summary>
    Dim ButtonCancel As Integer

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ButtonCancel = 1
        Close()
    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        ButtonCancel = -1
        Close()
    End Sub


    Private Sub frmInputFileFormat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
