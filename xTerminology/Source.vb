''' <summary>
''' 原文の読み取りと単語の切り出し。位置は 1 から数える。
''' Reader and tokeniser over the source text; positions are 1-based.
''' </summary>
Public Class Source
    Private m_Buffer As String = ""
    Private m_Cr As Integer
    Private m_StartPos As Integer = 1
    Private m_NextPos As Integer = 1
    Private m_Nchar As Integer
    Private m_Terminator As String

    ''' <summary>原文を読み込む。CRLF は LF ひとつにする。</summary>
    ''' <param name="s">原文</param>
    ''' <param name="cr">0 以外なら改行を空白とみなす</param>
    Public Sub gLoadBuffer(ByVal s As String, ByVal cr As Integer)
        ' Folding CRLF to LF makes a Windows line break a single position; a lone CR is kept as it
        ' is.
        m_Buffer = (s & "").Replace(vbCrLf, vbLf)
        m_Cr = cr
        m_StartPos = 1 : m_Nchar = 0
        ' NextPos always stands on the next word, so NextPos advanced = next word - StartPos.
        m_NextPos = sSkip(1)
        ' An empty text starts with Terminator Nothing, as if reading were already at its end.
        m_Terminator = If(m_Buffer = "", Nothing, "")
    End Sub

    ''' <summary>
    ''' 次の単語（英数字と「-」）を返す。単語がなければ "" を返し Terminator を Nothing にする。
    ''' Terminator: "'s"、空白は ""、cr = 0 の改行はその文字、他の記号はその文字、原文末は Nothing。
    ''' </summary>
    Public Function gGetNextWord() As String
        Dim p As Integer = sSkip(m_NextPos)
        m_StartPos = p : m_Nchar = 0
        ' With no word left, StartPos and NextPos both become length + 1 and Nchar stays 0.
        If p > m_Buffer.Length Then m_NextPos = p : m_Terminator = Nothing : Return ""
        ' Example: in "John's car" the word covers positions 1 to 4, so p stops at 5 and Nchar is
        ' 4. The apostrophe is followed by s and then a space, so Terminator is "'s", p moves to 7
        ' and NextPos becomes 8.
        Do While sIsWordChar(p) : p += 1 : Loop
        m_Nchar = p - m_StartPos
        If p > m_Buffer.Length Then
            m_Terminator = Nothing
        Else
            Dim c As String = m_Buffer.Chars(p - 1)
            If c = "'" AndAlso LCase(Mid(m_Buffer, p + 1, 1)) = "s" AndAlso Not sIsWordChar(p + 2) Then
                m_Terminator = "'s" : p += 2
            ElseIf (c = vbLf OrElse c = vbCr) AndAlso m_Cr = 0 Then
                m_Terminator = c
            ElseIf Char.IsWhiteSpace(c) Then
                m_Terminator = ""
            Else
                m_Terminator = c
            End If
        End If
        m_NextPos = sSkip(p)
        Return Mid(m_Buffer, m_StartPos, m_Nchar)
    End Function

    ''' <summary>
    ''' pos から n 文字を取り出す。skip の文字は飛ばして数えない。cr が 0 以外なら改行を空白で返す。
    ''' ch は n 文字そろい、かつ直後が単語の文字でない（または原文末）ときだけ 0 以外。
    ''' </summary>
    Public Function gGetString(ByVal pos As Integer, ByVal n As Integer, Optional ByVal cr As Integer = 0, _
                               Optional ByRef ch As Integer = 0, Optional ByVal skip As String = "") As String
        Dim sb As New System.Text.StringBuilder
        Dim p As Integer = pos
        Dim c As Char
        ' Skipped characters use up positions but do not count toward n. Example: "a-b c" from pos
        ' 1 with n = 2 and skip "-" gives "ab"; p ends at 4, which is a space, so ch is 1.
        Do While sb.Length < n AndAlso p <= m_Buffer.Length
            c = m_Buffer.Chars(p - 1) : p += 1
            If skip <> "" AndAlso skip.IndexOf(c) >= 0 Then Continue Do
            If cr <> 0 AndAlso (c = vbCr OrElse c = vbLf) Then c = " "c
            sb.Append(c)
        Loop
        ch = If(sb.Length = n AndAlso Not sIsWordChar(p), 1, 0)
        Return sb.ToString()
    End Function

    ''' <summary>読み取り位置を n 文字進め、次の単語の先頭に合わせる。</summary>
    Public Sub gAdvance(ByVal n As Integer)
        ' The position is clamped to length + 1; StartPos, Nchar and Terminator keep their values.
        m_NextPos = sSkip(Math.Min(m_NextPos + n, m_Buffer.Length + 1))
    End Sub

    ''' <summary>直前の単語の先頭位置</summary>
    Public ReadOnly Property StartPos() As Integer
        Get
            Return m_StartPos
        End Get
    End Property

    ''' <summary>次に読む位置（原文末では length + 1）</summary>
    Public ReadOnly Property NextPos() As Integer
        Get
            Return m_NextPos
        End Get
    End Property

    ''' <summary>直前の単語の文字数</summary>
    Public ReadOnly Property Nchar() As Integer
        Get
            Return m_Nchar
        End Get
    End Property

    ''' <summary>原文の文字数</summary>
    Public ReadOnly Property length() As Integer
        Get
            Return m_Buffer.Length
        End Get
    End Property

    ''' <summary>直前の単語に続く区切り（原文末・単語なしでは Nothing）</summary>
    Public ReadOnly Property Terminator() As String
        Get
            Return m_Terminator
        End Get
    End Property

    Private Function sIsWordChar(ByVal p As Integer) As Boolean
        If p < 1 OrElse p > m_Buffer.Length Then Return False
        Dim c As Char = m_Buffer.Chars(p - 1)
        Return Char.IsLetterOrDigit(c) OrElse c = "-"c
    End Function

    ''' <summary>
    ''' Returns length + 1 when no word character remains at or after p.
    ''' </summary>
    Private Function sSkip(ByVal p As Integer) As Integer
        Do While p <= m_Buffer.Length AndAlso Not sIsWordChar(p) : p += 1 : Loop
        Return p
    End Function
End Class
