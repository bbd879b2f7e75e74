''' <summary>
''' Stand-in for the registration (licence) check, which cannot be had here.
''' XTSM is the licence flag: it always answers False (unregistered). Nothing may make it True.
''' </summary>
Public Class RegistryInfo
    Private m_Version As String

    Public Sub New(ByVal version As String)
        m_Version = version
    End Sub

    Public ReadOnly Property Version() As String
        Get
            Return m_Version
        End Get
    End Property

    ''' <summary>登録済みかどうか（常に未登録）</summary>
    Public ReadOnly Property XTSM() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
