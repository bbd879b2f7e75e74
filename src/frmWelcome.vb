' Welcome form that either closes at once or, from its registration button, opens the registration
' form modally and then closes itself.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Public Class frmWelcome
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StartStopButton.Click
        Me.Close()

    End Sub

    Private Sub Welcome_sm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Registration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrationButton.Click
        Dim RegistrationDialog As New frmUserRegistration()
        ' ShowDialog blocks until the registration form is dismissed, so this form closes only
        ' afterwards, whatever result that dialog returns.
        RegistrationDialog.ShowDialog()
        Me.Close()
    End Sub
End Class
