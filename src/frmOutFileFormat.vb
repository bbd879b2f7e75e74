' Modal dialog whose two buttons close it, Command1 reporting OK and Command2 reporting Cancel to
' the code that called ShowDialog.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Public Class frmOutFileFormat
	Inherits System.Windows.Forms.Form
	
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		' Setting DialogResult on a modally shown form closes it, and ShowDialog returns this
		' value, so no Close call is needed.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		
	End Sub
	
	Private Sub frmOutFileFormat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
	End Sub
	
End Class
