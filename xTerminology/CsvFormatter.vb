''' <summary>
''' CSV／TAB の1行の組み立てと分解。フィールド内の改行は2文字の \n で書き、読むと LF に戻す。
''' Packs and unpacks one CSV/TAB line; line breaks in a field are written as the two characters \n.
''' </summary>
Public Class CsvFormatter

    ''' <summary>
    ''' すべてのフィールドを sep でつなぐ（Nothing は ""）。sep か quote を含むフィールドだけを
    ''' quote で囲み、中の quote は二重にする。
    ''' </summary>
    Public Function gPack(ByVal fields() As String, ByVal sep As String, ByVal quote As String) As String
        Dim s(fields.Length - 1) As String
        For i As Integer = 0 To fields.Length - 1
            Dim f As String = (fields(i) & "").Replace(vbCrLf, "\n").Replace(vbCr, "\n").Replace(vbLf, "\n")
            If quote <> "" AndAlso (f.Contains(sep) OrElse f.Contains(quote)) Then
                f = quote & f.Replace(quote, quote & quote) & quote
            End If
            s(i) = f
        Next
        Return String.Join(sep, s)
    End Function

    ''' <summary>
    ''' 1行を sep で分ける。quote で始まるフィールドは囲みを外し、二重の quote を戻す。
    ''' quote が "" なら単純な分割。要素は必ず1つ以上。
    ''' </summary>
    Public Function gUnpack(ByVal line As String, ByVal sep As String, ByVal quote As String) As String()
        line = line & ""
        If quote = "" Then Return Split(line, sep)
        Dim res As New List(Of String)
        Dim f As String = ""
        Dim inQuote As Boolean = False
        Dim atStart As Boolean = True
        Dim i As Integer = 0
        Do While i < line.Length
            If inQuote Then
                If String.CompareOrdinal(line, i, quote, 0, quote.Length) = 0 Then
                    If String.CompareOrdinal(line, i + quote.Length, quote, 0, quote.Length) = 0 Then
                        f &= quote : i += quote.Length * 2
                    Else
                        inQuote = False : i += quote.Length
                    End If
                Else
                    f &= line.Chars(i) : i += 1
                End If
            ElseIf String.CompareOrdinal(line, i, sep, 0, sep.Length) = 0 Then
                res.Add(f.Replace("\n", vbLf)) : f = "" : atStart = True : i += sep.Length
            ElseIf atStart AndAlso String.CompareOrdinal(line, i, quote, 0, quote.Length) = 0 Then
                inQuote = True : atStart = False : i += quote.Length
            Else
                f &= line.Chars(i) : atStart = False : i += 1
            End If
        Loop
        res.Add(f.Replace("\n", vbLf))
        Return res.ToArray()
    End Function
End Class
