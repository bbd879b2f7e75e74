''' <summary>訳語集プロパティ</summary>
<Serializable()> Public Class DicLabel
    Public GlossaryName As String = ""
    Public OriginalDocument As String = ""
    Public ApplicationField As String = ""
    Public GlossaryComment As String = ""
    Public Editors As String = ""
    Public Publisher As String = ""
    Public History As String = ""
    Public EditorsMemo As String = ""
    ''' <summary>
    ''' Left Nothing until assigned; unlike the string fields it has no empty default.
    ''' </summary>
    Public XmlComment() As String

    ''' <summary>複写（移送で別の訳語倉庫に移すプロパティが元の訳語倉庫と共有されないように）</summary>
    Public Function Clone() As DicLabel
        ' MemberwiseClone copies fields one level deep: the string fields need nothing more
        ' because strings are immutable, but XmlComment refers to the same array in the copy and
        ' in the original.
        Return CType(MemberwiseClone(), DicLabel)
    End Function
End Class

''' <summary>訳語倉庫リストの1行（プロパティの順が列の順）</summary>
Public Class DepositList
    Private m_No, m_Usage, m_Status, m_FileName, m_GlossaryName, m_FilePath As String

    ''' <summary>
    ''' Stores the six values as given with no checks, so a Nothing argument stays Nothing in its
    ''' property.
    ''' </summary>
    Public Sub New(ByVal no As String, ByVal usage As String, ByVal status As String, ByVal fileName As String, ByVal glossaryName As String, ByVal filePath As String)
        m_No = no : m_Usage = usage : m_Status = status
        m_FileName = fileName : m_GlossaryName = glossaryName : m_FilePath = filePath
    End Sub

    Public ReadOnly Property No() As String
        Get
            Return m_No
        End Get
    End Property
    Public ReadOnly Property Usage() As String
        Get
            Return m_Usage
        End Get
    End Property
    Public ReadOnly Property Status() As String
        Get
            Return m_Status
        End Get
    End Property
    Public ReadOnly Property FileName() As String
        Get
            Return m_FileName
        End Get
    End Property
    Public ReadOnly Property GlossaryName() As String
        Get
            Return m_GlossaryName
        End Get
    End Property
    Public ReadOnly Property FilePath() As String
        Get
            Return m_FilePath
        End Get
    End Property
End Class

''' <summary>キー文字列と番号（キーテーブルの要素、コンボボックスの項目）</summary>
Public Class ListEntry
    Implements IComparable
    Public entrykey As String
    Public entryid As Integer

    Public Sub New(ByVal key As String, ByVal id As Integer)
        entrykey = key
        entryid = id
    End Sub

    ''' <summary>
    ''' Orders by key without regard to case, then by id; anything that is not a ListEntry sorts
    ''' before this one. Example: ("apple", 1) against ("Apple", 3) is equal on key, so the id
    ''' decides and ("apple", 1) comes first.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim other As ListEntry = TryCast(obj, ListEntry)
        If other Is Nothing Then Return 1
        Dim c As Integer = StrComp(entrykey, other.entrykey, CompareMethod.Text)
        If c <> 0 Then Return c
        Return entryid.CompareTo(other.entryid)
    End Function

    ''' <summary>
    ''' A combo box shows this text for the item.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return entrykey
    End Function
End Class

''' <summary>品詞表（番号は cGetPartCode と同じ）</summary>
Public Class Part
    ''' <summary>
    ''' The two arrays are read by the same index; index 0 is the empty entry for no part.
    ''' </summary>
    Friend Shared ReadOnly NameE() As String = {"", "NOUN", "VERB", "ADJ", "ADV", "PREP", "CONJ", "PP"}
    Friend Shared ReadOnly NameJ() As String = {"", "名詞", "動詞", "形容詞", "副詞", "前置詞", "接続詞", "前置詞句"}

    Public Sub AddItems(ByVal cmb As ComboBox)
        ' Adding the no-part item first makes each combo index equal to the part number, as long
        ' as the box starts empty.
        cmb.Items.Add("（指定なし）")
        For i As Integer = 1 To NameJ.Length - 1
            cmb.Items.Add(NameJ(i))
        Next
    End Sub

    Public ReadOnly Property PartName_E(ByVal i As Integer) As String
        Get
            ' An out-of-range index gives "", the same as index 0.
            If i < 0 OrElse i >= NameE.Length Then Return ""
            Return NameE(i)
        End Get
    End Property

    Public ReadOnly Property PartName_J(ByVal i As Integer) As String
        Get
            If i < 0 OrElse i >= NameJ.Length Then Return ""
            Return NameJ(i)
        End Get
    End Property
End Class
