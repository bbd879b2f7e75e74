Imports System.ComponentModel

''' <summary>
''' 訳語エントリ（1件）。原語（ハイフンを除き大小文字を区別しない）の昇順に並ぶ。
''' </summary>
<Serializable()> Public Class TerminologyItem_A
    Implements IComparable, ICloneable

    ''' <summary>インポート／エキスポートの形式コード（xTerminology = 1 のほかは xDictFormat と同じ番号）</summary>
    Public Enum TermFormat
        xTerminology = 1
        xtMulti = 3
        xtMonoTerm = 4
        xtDual = 5
        xtMono = 6
        LogoVistt = 7
        Pdic = 8
    End Enum

    ''' <summary>
    ''' Every string field starts as "", so none is Nothing on a new entry.
    ''' </summary>
    Public Eword As String = ""
    Public part As String = ""
    Public Jword As String = ""
    Public Abbreviation As String = ""
    Public Level As String = ""
    Public Letter As String = ""
    Public Flection1 As String = ""
    Public Flection2 As String = ""
    Public Flection3 As String = ""
    Public Flection4 As String = ""
    Public Original As String = ""
    Public TermClass As String = ""
    Public Example As String = ""
    Public Pattern As String = ""
    Public Priority As String = ""
    Public AnotherForm As String = ""
    Public Particle1 As String = ""
    Public Particle2 As String = ""
    Public Meaning1 As String = ""
    Public Meaning2 As String = ""
    Public Meaning3 As String = ""
    Public Stat1 As String = ""
    Public Stat2 As String = ""
    Public Stat3 As String = ""
    Public Stat4 As String = ""
    Public Stat5 As String = ""
    ''' <summary>
    ''' Neither constructor sets ID and Slots leaves it out, so the TOB and XML writers do not store
    ''' it.
    ''' </summary>
    Public ID As Integer

    Public Sub New()
    End Sub

    ''' <summary>fields の並び：0 原語, 1 品詞, 2 訳語, 3 略語, 4 レベル, 5 大小文字, 6-9 語尾変化,
    ''' 10 出典, 11 分類, 12 用例, 13 パターン, 14 優先度, 15 異表記, 16-17 可付属辞, 18-20 意味区分, 21-25 Stat</summary>
    Public Sub New(ByVal mode As Integer, ByVal fields() As String)
        ' Only the first 26 fields are copied; a short or Nothing array leaves the remaining slots
        ' "", and any Nothing element also becomes "".
        Dim v(25) As String
        If fields IsNot Nothing Then
            For i As Integer = 0 To Math.Min(25, fields.Length - 1)
                v(i) = fields(i)
            Next
        End If
        For i As Integer = 0 To 25
            If v(i) Is Nothing Then v(i) = ""
        Next
        Eword = v(0) : part = v(1) : Jword = v(2) : Abbreviation = v(3) : Level = v(4) : Letter = v(5)
        Flection1 = v(6) : Flection2 = v(7) : Flection3 = v(8) : Flection4 = v(9)
        Original = v(10) : TermClass = v(11) : Example = v(12) : Pattern = v(13) : Priority = v(14)
        AnotherForm = v(15) : Particle1 = v(16) : Particle2 = v(17)
        Meaning1 = v(18) : Meaning2 = v(19) : Meaning3 = v(20)
        Stat1 = v(21) : Stat2 = v(22) : Stat3 = v(23) : Stat4 = v(24) : Stat5 = v(25)
    End Sub

    ''' <summary>26 項目を New(mode, fields) の fields と同じスロット順で返す</summary>
    Friend Function Slots() As String()
        ' This order must match the constructor, because the TOB and XML code write through Slots
        ' and read back by fixed slot indexes.
        Return New String() {Eword, part, Jword, Abbreviation, Level, Letter, Flection1, Flection2, Flection3, Flection4,
            Original, TermClass, Example, Pattern, Priority, AnotherForm, Particle1, Particle2,
            Meaning1, Meaning2, Meaning3, Stat1, Stat2, Stat3, Stat4, Stat5}
    End Function

    ''' <summary>グリッドに表示する唯一の列</summary>
    Public ReadOnly Property Term() As String
        Get
            Return Eword
        End Get
    End Property

    Public Function Clone() As Object Implements ICloneable.Clone
        ' A member-wise copy is enough here, because every field is a string or an Integer.
        Return MemberwiseClone()
    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim other As TerminologyItem_A = TryCast(obj, TerminologyItem_A)
        ' Anything that is not an entry sorts before this one.
        If other Is Nothing Then Return 1
        ' Hyphens are dropped and case is ignored, so "e-mail" and "Email" both compare as "email"
        ' and are equal. ID plays no part, so entries with equal keys have no fixed order after a
        ' sort.
        Return StrComp(SortKey(Eword), SortKey(other.Eword), CompareMethod.Text)
    End Function

    Private Shared Function SortKey(ByVal s As String) As String
        ' & "" turns Nothing into "" before the hyphens are removed.
        Return LCase(Replace(s & "", "-", ""))
    End Function

End Class
