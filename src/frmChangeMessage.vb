' Asks whether to overwrite, add or cancel, and returns the answer by writing a code into the
' owning FrmMain's FormResponse before closing itself. FormParent must be set before any button is
' clicked, because every click handler writes through the form it stores. DefInstance lazily
' supplies one shared instance and replaces it once disposed.
Option Strict Off
Option Explicit On
Friend Class frmChangeMessage
	Inherits System.Windows.Forms.Form
    '応答内容は FrmMain.FormResponse に格納 各ボタンの値は
    '下記のとおり
    '           0       キャンセル
    '           1       上書き
    '           2       追加

    Private Shared m_vb6FormDefInstance As frmChangeMessage
    ''' <summary>
    ''' True only while DefInstance is constructing a new instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    Dim MyForm As FrmMain

    Public Shared Property DefInstance() As frmChangeMessage
        Get
            ' A disposed form cannot be shown again, so a fresh instance is built in its place.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmChangeMessage()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmChangeMessage)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        MyForm.FormResponse = 1
        Me.Close()
    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        MyForm.FormResponse = 2
        Me.Close()
    End Sub

    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        MyForm.FormResponse = 0
        Me.Close()
    End Sub

    Private Sub frmChangeMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Public WriteOnly Property FormParent() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            ' Option Strict Off allows this implicit narrowing, so a form that is not a FrmMain
            ' throws here at run time.
            MyForm = Value
        End Set
    End Property
End Class
