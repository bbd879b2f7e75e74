''' <summary>
''' TOB 辞書ファイル。書き出し（gOpenNew / gAdd / gClose）と、活用語尾取得用辞書としての読み込み
''' （gOpenOld / gGetFlection）。
''' 形式："xTermTOB" | Int32 形式番号 1 | Version | ProductType, PermitList, PermitExtract, Abbreviation |
''' 訳語集プロパティ 8 項目 | Int32 エントリ数 | エントリごとに 26 項目（TerminologyItem_A のスロット順）。
''' 文字列は UTF-8、長さ前置き（BinaryWriter 形式）。
''' </summary>
Public Class TobFileManager
    ''' <summary>
    ''' Written as raw ASCII bytes with no length prefix and compared byte for byte on reading.
    ''' </summary>
    Private Const Magic As String = "xTermTOB"
    Private Const LayoutVersion As Integer = 1

    Public ProductType As Boolean
    Public Version As String = ""
    Public PermitExtract As Boolean
    Public PermitList As Boolean
    Public Abbreviation As Boolean
    Public GlossaryName As String = ""
    Public OriginalDocument As String = ""
    Public ApplicationField As String = ""
    Public GlossaryComment As String = ""
    Public Editors As String = ""
    Public Publisher As String = ""
    Public History As String = ""
    ''' <summary>
    ''' Written and read in the eighth header string slot, after History.
    ''' </summary>
    Public EditorsMemoHD2 As String = ""

    Private m_Writer As BinaryWriter
    Private m_CountPos As Long
    Private m_Count As Integer
    ''' <summary>弁別テーブル：小文字の語形 → その語形を持つエントリの語形一覧（原語と語尾変化形）</summary>
    Private m_Table As New Dictionary(Of String, List(Of String()))

    ''' <summary>TOB ファイルを新規作成（上書き）してヘッダを書く。戻り値：0 正常、-1 ファイル名なし</summary>
    Public Function gOpenNew(ByVal fname As String, ByVal count As Integer) As Integer
        If fname = "" Then Return -1
        ' FileMode.Create truncates any existing file. Strings are written as UTF-8 without a
        ' byte-order mark, each with BinaryWriter's length prefix.
        m_Writer = New BinaryWriter(New FileStream(fname, FileMode.Create, FileAccess.Write), New System.Text.UTF8Encoding(False))
        m_Writer.Write(System.Text.Encoding.ASCII.GetBytes(Magic))
        m_Writer.Write(LayoutVersion)
        ' & "" turns Nothing into "", because BinaryWriter.Write(String) throws on Nothing.
        m_Writer.Write(Version & "")
        m_Writer.Write(ProductType) : m_Writer.Write(PermitList) : m_Writer.Write(PermitExtract) : m_Writer.Write(Abbreviation)
        For Each s As String In {GlossaryName, OriginalDocument, ApplicationField, GlossaryComment, Editors, Publisher, History, EditorsMemoHD2}
            m_Writer.Write(s & "")
        Next
        ' The count's position is kept so that gClose can seek back and overwrite these four
        ' bytes.
        m_CountPos = m_Writer.BaseStream.Position
        m_Count = 0
        m_Writer.Write(count)                ' 仮の数（gClose で実際の数に直す）
        Return 0
    End Function

    ''' <summary>訳語エントリを1件書く。戻り値：書いたエントリ数</summary>
    Public Function gAdd(ByVal ent As TerminologyItem_A) As Integer
        ' Exactly 26 strings are written per entry with no per-entry length, so the reader must
        ' read the same number in the same order.
        For Each s As String In ent.Slots()
            m_Writer.Write(s & "")
        Next
        m_Count += 1
        Return m_Count
    End Function

    ''' <summary>エントリ数を書き直してファイルを閉じる</summary>
    Public Sub gClose()
        ' Calls must run gOpenNew, then gAdd as often as needed, then gClose once; after gClose
        ' the writer is Nothing and another gAdd throws.
        m_Writer.BaseStream.Position = m_CountPos
        m_Writer.Write(m_Count)
        m_Writer.Close()
        m_Writer = Nothing
    End Sub

    ''' <summary>
    ''' 活用語尾取得用辞書（TOB）を読み、ヘッダをプロパティに入れ、弁別テーブルを作成する。例外は出さない。
    ''' 戻り値：0 正常、1 ファイル名なし、2 ファイルがない、3 読み込みエラー、4 TOB ではない、
    ''' 5 サポートしない形式、6 壊れている
    ''' </summary>
    Public Function gOpenOld(ByVal fname As String) As Integer
        Dim data() As Byte
        ' Clearing first means every non-zero result leaves an empty table, and gGetFlection then
        ' returns just the word.
        m_Table.Clear()
        If fname = "" Then Return 1
        Try
            If Not File.Exists(fname) Then Return 2
            data = File.ReadAllBytes(fname)
        Catch
            Return 3
        End Try
        Try
            Using r As New BinaryReader(New MemoryStream(data), New System.Text.UTF8Encoding(False))
                If data.Length < Magic.Length OrElse System.Text.Encoding.ASCII.GetString(r.ReadBytes(Magic.Length)) <> Magic Then Return 4
                If r.ReadInt32() <> LayoutVersion Then Return 5
                Version = r.ReadString()
                ProductType = r.ReadBoolean() : PermitList = r.ReadBoolean() : PermitExtract = r.ReadBoolean() : Abbreviation = r.ReadBoolean()
                GlossaryName = r.ReadString() : OriginalDocument = r.ReadString() : ApplicationField = r.ReadString() : GlossaryComment = r.ReadString()
                Editors = r.ReadString() : Publisher = r.ReadString() : History = r.ReadString() : EditorsMemoHD2 = r.ReadString()
                Dim n As Integer = r.ReadInt32()
                ' A count larger than the data makes ReadString run past the end; that exception
                ' reaches the Catch and also gives 6, but header properties already read keep
                ' their values.
                If n < 0 Then Return 6
                For i As Integer = 1 To n
                    Dim v(25) As String
                    For k As Integer = 0 To 25
                        v(k) = r.ReadString()
                    Next
                    ' One array per entry is stored under the lowercase key of each of its
                    ' non-empty forms.
                    Dim forms() As String = {v(0), v(6), v(7), v(8), v(9)}    ' 原語、語尾変化1～4
                    For Each f As String In forms
                        If f <> "" Then
                            Dim key As String = f.ToLower()
                            If Not m_Table.ContainsKey(key) Then m_Table.Add(key, New List(Of String()))
                            ' Contains compares array references, so this only stops the same
                            ' entry from being listed twice under one key, as when Eword is "Run"
                            ' and Flection1 is "run".
                            If Not m_Table(key).Contains(forms) Then m_Table(key).Add(forms)
                        End If
                    Next
                Next
            End Using
        Catch
            m_Table.Clear()
            Return 6
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' word と語根を同じくする語形をすべて返す。要素 0 は word そのもの（大小文字もそのまま）、
    ''' 以下は大小文字を区別せずに重複を除いた語形。辞書になければ {word}。
    ''' </summary>
    Public Function gGetFlection(ByVal word As String) As String()
        Dim res As New List(Of String)
        res.Add(word)
        Dim hits As List(Of String()) = Nothing
        ' Example: with the entry run, runs, ran, running, "" in the table, "Ran" gives {"Ran",
        ' "run", "runs", "running"}; "ran" is dropped as a case-insensitive repeat of the first
        ' element. An empty or Nothing word returns an array holding only that word.
        If word <> "" AndAlso m_Table.TryGetValue(word.ToLower(), hits) Then
            For Each forms As String() In hits
                For Each f As String In forms
                    If f <> "" AndAlso Not res.Exists(Function(x) String.Compare(x, f, StringComparison.OrdinalIgnoreCase) = 0) Then res.Add(f)
                Next
            Next
        End If
        Return res.ToArray()
    End Function
End Class
