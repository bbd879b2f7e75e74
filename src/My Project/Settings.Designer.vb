Option Strict On
Option Explicit On

Namespace My

    ''' <summary>ユーザー設定（既定値は属性に記述）</summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("781, 653")> _
        Public Property LastClientSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("LastClientSize"), Global.System.Drawing.Size)
            End Get
            Set(ByVal value As Global.System.Drawing.Size)
                Me("LastClientSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("141")> _
        Public Property SpltDistance1() As String
            Get
                Return CType(Me("SpltDistance1"), String)
            End Get
            Set(ByVal value As String)
                Me("SpltDistance1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("226")> _
        Public Property SpltDistance2() As String
            Get
                Return CType(Me("SpltDistance2"), String)
            End Get
            Set(ByVal value As String)
                Me("SpltDistance2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("297")> _
        Public Property SpltDistance3() As String
            Get
                Return CType(Me("SpltDistance3"), String)
            End Get
            Set(ByVal value As String)
                Me("SpltDistance3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("\")> _
        Public Property LastDeposit() As String
            Get
                Return CType(Me("LastDeposit"), String)
            End Get
            Set(ByVal value As String)
                Me("LastDeposit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property LastPrimary() As Integer
            Get
                Return CType(Me("LastPrimary"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LastPrimary") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")> _
        Public Property LastSecondary() As Integer
            Get
                Return CType(Me("LastSecondary"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LastSecondary") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("\")> _
        Public Property LastConfirmTarget() As String
            Get
                Return CType(Me("LastConfirmTarget"), String)
            End Get
            Set(ByVal value As String)
                Me("LastConfirmTarget") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_FontSize() As Short
            Get
                Return CType(Me("optc_FontSize"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_FontSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_ListingJword() As Short
            Get
                Return CType(Me("optc_ListingJword"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_ListingJword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_Listinglevel() As Short
            Get
                Return CType(Me("optc_Listinglevel"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_Listinglevel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_ListingPart() As Short
            Get
                Return CType(Me("optc_ListingPart"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_ListingPart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_ListingKatuyou() As Short
            Get
                Return CType(Me("optc_ListingKatuyou"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_ListingKatuyou") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_ListingLetter() As Short
            Get
                Return CType(Me("optc_ListingLetter"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_ListingLetter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_ListingOriginal() As Short
            Get
                Return CType(Me("optc_ListingOriginal"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_ListingOriginal") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_ListingClass() As Short
            Get
                Return CType(Me("optc_ListingClass"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_ListingClass") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_ListingExample() As Short
            Get
                Return CType(Me("optc_ListingExample"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_ListingExample") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_ItemsIncluded() As Short
            Get
                Return CType(Me("optc_ItemsIncluded"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_ItemsIncluded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_EditItems() As Short
            Get
                Return CType(Me("optc_EditItems"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_EditItems") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_EditJword() As Short
            Get
                Return CType(Me("optc_EditJword"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_EditJword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_CR() As Short
            Get
                Return CType(Me("optc_CR"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_CR") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_DepositNumber() As Short
            Get
                Return CType(Me("optc_DepositNumber"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_DepositNumber") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_SourceFlection() As Short
            Get
                Return CType(Me("optc_SourceFlection"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_SourceFlection") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("\\")> _
        Public Property optc_SourceFlectionDic() As String
            Get
                Return CType(Me("optc_SourceFlectionDic"), String)
            End Get
            Set(ByVal value As String)
                Me("optc_SourceFlectionDic") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optc_Mark() As Short
            Get
                Return CType(Me("optc_Mark"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_Mark") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_EntrySelect() As Short
            Get
                Return CType(Me("optc_EntrySelect"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_EntrySelect") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_EntryMerge() As Short
            Get
                Return CType(Me("optc_EntryMerge"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_EntryMerge") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_ListingOrder() As Short
            Get
                Return CType(Me("optc_ListingOrder"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_ListingOrder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_MarkColorSource() As Short
            Get
                Return CType(Me("optc_MarkColorSource"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_MarkColorSource") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optc_MarkColorTitle() As Short
            Get
                Return CType(Me("optc_MarkColorTitle"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optc_MarkColorTitle") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_TransferCopiedEntry() As Short
            Get
                Return CType(Me("optt_TransferCopiedEntry"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_TransferCopiedEntry") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optt_LabelTransfer() As Short
            Get
                Return CType(Me("optt_LabelTransfer"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_LabelTransfer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optt_AutoPartGeneration() As Short
            Get
                Return CType(Me("optt_AutoPartGeneration"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_AutoPartGeneration") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optt_CommaToPipe() As Short
            Get
                Return CType(Me("optt_CommaToPipe"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_CommaToPipe") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optt_TransferUnit() As Short
            Get
                Return CType(Me("optt_TransferUnit"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_TransferUnit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property optt_EntryDuplicate() As Short
            Get
                Return CType(Me("optt_EntryDuplicate"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_EntryDuplicate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_InheritJword() As Short
            Get
                Return CType(Me("optt_InheritJword"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_InheritJword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_InheritPart() As Short
            Get
                Return CType(Me("optt_InheritPart"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_InheritPart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_InheritAbrv() As Short
            Get
                Return CType(Me("optt_InheritAbrv"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_InheritAbrv") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_InheritExample() As Short
            Get
                Return CType(Me("optt_InheritExample"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_InheritExample") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_OriginalDoc() As Short
            Get
                Return CType(Me("optt_OriginalDoc"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_OriginalDoc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_InheritClass() As Short
            Get
                Return CType(Me("optt_InheritClass"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_InheritClass") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_InheritLevel() As Short
            Get
                Return CType(Me("optt_InheritLevel"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_InheritLevel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_InheritCase() As Short
            Get
                Return CType(Me("optt_InheritCase"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_InheritCase") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_InheritTypeOrg() As Short
            Get
                Return CType(Me("optt_InheritTypeOrg"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_InheritTypeOrg") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property optt_InheritTypeCls() As Short
            Get
                Return CType(Me("optt_InheritTypeCls"), Short)
            End Get
            Set(ByVal value As Short)
                Me("optt_InheritTypeCls") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.TermEdit.My.MySettings
            Get
                Return Global.TermEdit.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
