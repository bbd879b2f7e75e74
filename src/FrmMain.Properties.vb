' Main Windows Forms window whose constructor builds the form's controls and then runs MyStartup,
' and whose properties give callers startup values and form state. Most properties are read-only
' wrappers over backing fields, while FormResponse can also be set so callers can store a response
' code on the form.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents TransferStart As System.Windows.Forms.Button
    Public WithEvents T_Level As System.Windows.Forms.ComboBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label

    Dim MyPart As New xTerminology.Part
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so it can be appended to or compared without
    ''' a null check.
    ''' </summary>
    Dim StartupMessage As String = ""

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the form's controls already exist when MyStartup
        ' executes.
        MyStartup()
    End Sub

#Region "Loading form and programm setup"
    Public ReadOnly Property ProgramName As String
        Get
            Return m_ProgramName
        End Get
    End Property

    Public ReadOnly Property CurrentVersion As String
        Get
            Return m_CurrentVersion
        End Get
    End Property

    Public ReadOnly Property CurrentSupport As String
        Get
            Return m_CurrentSupport
        End Get
    End Property

    Public ReadOnly Property CurrentSupportTob As String
        Get
            Return m_CurrentSupportTob
        End Get
    End Property

    Public Property FormResponse As Integer
        Get
            Return MyFormResponse
        End Get
        Set(value As Integer)
            MyFormResponse = value
        End Set
    End Property

    Public ReadOnly Property ProgramDirectory As Integer
        Get
            ' CInt converts MyDirectory to an Integer and throws if the value cannot be converted.
            Return CInt(MyDirectory)
        End Get
    End Property

    Public ReadOnly Property SelectedListEntry As Integer
        Get
            ' Reads DropTargetIndex each time, so the result reflects that field's latest
            ' assignment.
            Return DropTargetIndex
        End Get
    End Property

#End Region

End Class
