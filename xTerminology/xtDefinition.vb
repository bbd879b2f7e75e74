''' <summary>
''' Structures and enumerations shared by the editor and the library.
''' </summary>
Namespace xtDefinition

    ''' <summary>ワークベンチのデータ状態</summary>
    Public Enum DataStatus
        ''' <summary>
        ''' Each member has an explicit value, so the stored numbers stay fixed even if members are
        ''' reordered.
        ''' </summary>
        NoChange = 0
        BenchData = 1
    End Enum

    ''' <summary>移送時の動作</summary>
    Public Enum TransferActions
        NoTransfer_Action = 0
        Transfer_Action = 1
    End Enum

    ''' <summary>移送単位（0:訳語エントリ、1:訳語単位に分割）</summary>
    Public Enum TermTransferUnit
        TransferEntrywise = 0
        TransferJwordwise = 1
    End Enum

    ''' <summary>重複時の動作</summary>
    Public Enum DulicationActions
        ''' <summary>
        ''' An unset variable of this enum defaults to 0, which is NotTransfer.
        ''' </summary>
        NotTransfer = 0
        Add = 1
        Replace = 2
        Merge = 3
    End Enum

    ''' <summary>訳語倉庫（開かれている訳語集ひとつ）</summary>
    Public Structure TermDeposit
        ''' <summary>
        ''' A Structure is copied by value, but the ArrayList, DataGridView and array fields are
        ''' references, so a copied TermDeposit still shares those objects with the original.
        ''' ArrayList elements are Object and must be cast when read.
        ''' </summary>
        Public TerminologyItems As ArrayList
        Public DepositDataGrid As DataGridView
        Public Label As DicLabel
        Public KeyTable As ArrayList
        Public AlphabetIndex() As Integer
        Public SaveHit() As HitEntry
        Public CurrentIndex As Integer
        Public RetrievedEntryIndex() As Integer
        Public FileName As String
        Public FilePath As String
        Public TobPath As String
        Public ChangeStatus As String
        Public Usage As String
        Public Full As String
        Public LimitOver As String
        Public Format As Integer
        Public TopTermID As Integer
    End Structure

    ''' <summary>原文照合でヒットした訳語エントリ</summary>
    Public Structure HitEntry
        Public Index As Integer
        Public Eword As String
        Public Jword As String
        ''' <summary>
        ''' This field is a Boolean, while TerminologyItem_A.Abbreviation, which cMerge handles
        ''' through string selectors, is text.
        ''' </summary>
        Public Abbreviation As Boolean
        Public SourcePosition As Integer
        Public nChar As Integer
        Public nWord As Integer
        Public Entry As TerminologyItem_A
    End Structure

    ''' <summary>リッチテキスト上のマーク</summary>
    Public Structure MarkElement
        Public tag As String
        Public text As String
        ''' <summary>
        ''' cEditLineBlock sets StartPos and TagLength as character offsets from the start of an
        ''' entry's line block.
        ''' </summary>
        Public StartPos As Integer
        Public TagLength As Integer
        Public MarkColor As Color
        Public FixedColor As Boolean
        Public MarkFont As String
        Public MarkFontSizeInc As Integer
        Public MarkFontStyle As FontStyle
    End Structure

    ''' <summary>登録確認リストの1行</summary>
    Public Structure TermsListEntry
        ''' <summary>
        ''' cEditLineBlock rebuilds Lines, the Title_1 and Title_2 offsets, ExampleLink and
        ''' ExampleText from OriginalEntry, OriginalDic, TitleSeq and PartMarking. Because this is a
        ''' value type, such changes must be made on the array element itself, not on a copy.
        ''' </summary>
        Public OriginalEntry As TerminologyItem_A
        Public OriginalDic As String
        Public TOB As Integer
        Public Index As Integer
        Public AbbPattern As Boolean
        Public SourceMarking As MarkElement
        Public PartMarking As MarkElement
        Public Title_1 As MarkElement
        Public Title_2 As MarkElement
        Public ExampleTagMark As MarkElement
        Public ExampleLink() As MarkElement
        Public ExampleText As String
        Public Lines() As String
        Public LineTopPosition As Integer
        Public SortKey1 As Integer
        Public SortKey2 As String
        Public SortKey3 As String
        Public PartSeq As Integer
        ''' <summary>
        ''' cEditLineBlock appends TitleSeq to the title line only when it is greater than 0.
        ''' </summary>
        Public TitleSeq As Integer
    End Structure

    ''' <summary>原文の単語と語尾変化形</summary>
    Public Structure WordTableEntry
        Public OriginalString As String
        Public Flection() As String
        Public WordPos As Integer
        Public WordLen As Integer
        Public TermChr As String
    End Structure

    ''' <summary>キーテーブルの範囲</summary>
    Public Structure Range
        Public Top As Integer
        Public Bottom As Integer
    End Structure

    ''' <summary>確認対象の訳語倉庫とチェック状態</summary>
    Public Structure CheckedItem
        Public Deposit As Integer
        Public CheckState As Boolean
    End Structure

    ''' <summary>用例検索サイト（BaseURL の ??? を検索語で置き換える）</summary>
    Public Structure WebPage
        Public Name As String
        Public BaseURL As String
        Public TopPage As String
    End Structure

    Public Structure MatchedEntry
        Public Index As Integer
    End Structure

    Public Structure MarkingInfo
        Public StartPos As Integer
    End Structure

End Namespace

Namespace dictFormat
    ''' <summary>辞書ファイル形式（XML_XTERM = 0 のほかは TermFormat と同じ番号）</summary>
    Public Enum xDictFormat
        ''' <summary>
        ''' Numbers 1 and 2 are not members; a value of 1 or 2 still converts to this type but has
        ''' no name.
        ''' </summary>
        XML_XTERM = 0
        TAB_XTERM = 3
        TAB_SSD = 4
        CSV_XTERM = 5
        CSV_SSD = 6
        LOGOVISTA = 7
        PDIC = 8
    End Enum
End Namespace

Namespace Exceptions
    ''' <summary>TOBファイルの形式エラー</summary>
    Public Class TobFormatException
        Inherits ApplicationException
        ''' <summary>
        ''' The message is passed unchanged to ApplicationException.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace

''' <summary>共通変数・定数・標準フォルダ・変換（読み込み先としてのみ使われる）</summary>
Public Module xtCommonVariable
End Module

Public Module xtCommonConst
End Module

Public Module FileDirectory
End Module

Public Module TerminologyModule
End Module

Public Module TextConversion
End Module
