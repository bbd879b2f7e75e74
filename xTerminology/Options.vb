''' <summary>訳語一覧表のオプション（値は CheckState と同じ 0/1）</summary>
Public Class TermEditListOption
    Public FontSize As Short
    Public ListingJword As Short
    Public Listinglevel As Short
    Public ListingPart As Short
    Public ListingKatuyou As Short
    Public ListingLetter As Short
    Public ListingOriginal As Short
    Public ListingClass As Short
    Public ListingExample As Short
    Public ItemsIncluded As Short
    Public EditItems As Short
    Public EditJword As Short

    ''' <summary>
    ''' Calling gReset here means a new object always starts with the standard values.
    ''' </summary>
    Public Sub New()
        gReset()
    End Sub

    ''' <summary>標準に戻す</summary>
    Public Sub gReset()
        ' By default every listing column is on, FontSize is 1 and the three editing flags are
        ' off.
        FontSize = 1
        ListingJword = 1 : Listinglevel = 1 : ListingPart = 1 : ListingKatuyou = 1
        ListingLetter = 1 : ListingOriginal = 1 : ListingClass = 1 : ListingExample = 1
        ItemsIncluded = 0 : EditItems = 0 : EditJword = 0
    End Sub
End Class

''' <summary>登録確認のオプション</summary>
Public Class TermEditConfirmOption
    ''' <summary>
    ''' Mixes Short flags with one String path; gReset sets every field, the path included.
    ''' </summary>
    Public CR As Short
    Public DepositNumber As Short
    Public SourceFlection As Short
    Public SourceFlectionDic As String
    Public Mark As Short
    Public EntrySelect As Short
    Public EntryMerge As Short
    Public ListingOrder As Short
    Public MarkColorSource As Short
    Public MarkColorTitle As Short

    Public Sub New()
        gReset()
    End Sub

    ''' <summary>標準に戻す</summary>
    Public Sub gReset()
        CR = 0 : DepositNumber = 1 : SourceFlection = 0
        ' The default dictionary path is rebuilt from the all-users application data folder at
        ' every reset; this code does not check that the file exists.
        SourceFlectionDic = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\xTerminology\TermViewData\基礎単語.tob"
        ' Marking starts at 1 and each of the remaining choices starts at 0.
        Mark = 1 : EntrySelect = 0 : EntryMerge = 0 : ListingOrder = 0
        MarkColorSource = 0 : MarkColorTitle = 0
    End Sub
End Class

''' <summary>移送のオプション</summary>
Public Class TermEditTransferOption
    Public TransferCopiedEntry As Short
    Public LabelTransfer As Short
    Public AutoPartGeneration As Short
    Public CommaToPipe As Short
    Public TransferUnit As Short
    Public EntryDuplicate As Short
    Public InheritJword As Short
    Public InheritPart As Short
    Public InheritAbrv As Short
    Public InheritExample As Short
    Public InheritOriginal As Short
    Public InheritClass As Short
    Public InheritLevel As Short
    Public InheritCase As Short
    Public SourceOriginalDoc As Short
    Public SourceClass As Short

    Public Sub New()
        ' Defaults come only from gReset, so a changed default needs only one edit.
        gReset()
    End Sub

    ''' <summary>標準に戻す</summary>
    Public Sub gReset()
        ' The transfer choices, the unit and the duplicate rule take xtDefinition enum values;
        ' only copied-entry transfer defaults to the transfer action, and the other three choices
        ' default to no transfer.
        TransferCopiedEntry = xtDefinition.TransferActions.Transfer_Action
        LabelTransfer = xtDefinition.TransferActions.NoTransfer_Action
        AutoPartGeneration = xtDefinition.TransferActions.NoTransfer_Action
        CommaToPipe = xtDefinition.TransferActions.NoTransfer_Action
        TransferUnit = xtDefinition.TermTransferUnit.TransferEntrywise
        EntryDuplicate = xtDefinition.DulicationActions.NotTransfer
        ' Every inherit flag and both source flags start at 1.
        InheritJword = 1 : InheritPart = 1 : InheritAbrv = 1 : InheritExample = 1
        InheritOriginal = 1 : InheritClass = 1 : InheritLevel = 1 : InheritCase = 1
        SourceOriginalDoc = 1 : SourceClass = 1
    End Sub
End Class
