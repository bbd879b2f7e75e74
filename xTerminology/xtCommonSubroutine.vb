Imports System.Text.RegularExpressions

''' <summary>
''' 共通サブルーチン（パス、文字列、品詞、語尾変化、一覧表の編集）。
''' String 引数の Nothing は "" として扱う。パスの区切りは "\" と "/" の両方。
''' </summary>
Public Module xtCommonSubroutine

    '==================================================================
    ' パス
    '==================================================================

    ''' <summary>フォルダ部分（末尾の区切りなし）。区切りがなければ ""</summary>
    Public Function cExtractPath(ByVal p As String) As String
        ' Appending "" turns Nothing into "", so the search below never runs on a null reference.
        p &= ""
        ' Both separator kinds are searched together, so a mixed path like "C:\a/b.txt" splits at
        ' whichever separator comes last.
        Dim i As Integer = p.LastIndexOfAny(New Char() {"\"c, "/"c})
        If i < 0 Then Return ""
        ' Math.Max keeps at least one character when the only separator comes first: "/x" gives
        ' "/" rather than "", while "a/b" gives "a" and "C:\x" gives "C:".
        Return p.Substring(0, Math.Max(i, 1))
    End Function

    ''' <summary>最後の区切りより後（ファイル名）</summary>
    Public Function cExtractFileName(ByVal p As String) As String
        p &= ""
        ' When no separator is found LastIndexOfAny returns -1, so the +1 makes Substring start at
        ' 0 and the whole input is returned as the file name.
        Return p.Substring(p.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
    End Function

    ''' <summary>ファイル名の拡張子（ドットなし、小文字）。なければ ""</summary>
    Public Function cFileExpander(ByVal p As String) As String
        ' Only the file-name part is searched, so a dot in a folder name such as "a.b\c" is not
        ' taken for an extension; the last dot wins, so "x.tar.gz" yields "gz".
        Dim n As String = cExtractFileName(p)
        Dim i As Integer = n.LastIndexOf(".")
        If i < 0 Then Return ""
        Return LCase(n.Substring(i + 1))
    End Function

    ''' <summary>ファイル名から最後の拡張子を除く。拡張子がなければ ""</summary>
    Public Function cOmitExpansion(ByVal name As String) As String
        ' Works on the name only, so folder components are dropped from the result too: "d\x.txt"
        ' gives "x".
        Dim n As String = cExtractFileName(name)
        Dim i As Integer = n.LastIndexOf(".")
        ' A name without a dot yields "" rather than the name itself, so callers must handle that
        ' empty result.
        If i < 0 Then Return ""
        Return n.Substring(0, i)
    End Function

    '==================================================================
    ' 文字列
    '==================================================================

    ''' <summary>c をすべて取り除く</summary>
    Public Function cCutOut(ByVal s As String, ByVal c As String) As String
        Return (s & "").Replace(c, "")
    End Function

    ''' <summary>末尾の CR/LF を取り除く</summary>
    Public Function cCutTrailingCR(ByVal s As String) As String
        ' Any number of CR and LF characters in any order are stripped from the end, so "a"
        ' followed by CR LF CR LF becomes "a"; line breaks inside the text are kept.
        Return (s & "").TrimEnd(ChrW(13), ChrW(10))
    End Function

    ''' <summary>oldStr をすべて newStr に置き換える（英字の大文字小文字は区別しない。UrlEncode は "/" を "%2f" と返す）</summary>
    Public Function cReplaceChr(ByVal s As String, ByVal oldStr As String, ByVal newStr As String) As String
        ' Escape makes oldStr match literally, and the lambda evaluator returns newStr as is, so
        ' "$" sequences in newStr are not read as group substitutions. With IgnoreCase, an oldStr
        ' of "%2F" also matches "%2f".
        Return Regex.Replace(s & "", Regex.Escape(oldStr), Function(m) newStr, RegexOptions.IgnoreCase)
    End Function

    ''' <summary>タブを「→」に置き換える（引数を書き換える）</summary>
    Public Sub cReplaceTab(ByRef s As String)
        ' ByRef: the caller's variable is replaced, and Nothing comes back as "".
        s = (s & "").Replace(vbTab, "→")
    End Sub

    ''' <summary>最初の空白より前（空白がなければ全体）</summary>
    Public Function cTopWord(ByVal s As String) As String
        s &= ""
        ' Only a half-width space is looked for; a tab or full-width space does not split the
        ' word.
        Dim i As Integer = s.IndexOf(" ")
        If i < 0 Then Return s
        Return s.Substring(0, i)
    End Function

    ''' <summary>
    ''' 整形。"N"：CR/LF/タブを空白に、連続する空白を1つに、前後の空白を除く。
    ''' "Y"（訳語）：さらに「｜」を "|" にし、"|" で分けた各訳語を整えて " | " でつなぐ（空の訳語は除く）。
    ''' </summary>
    Public Function cFormat(ByVal s As String, ByVal mode As String) As String
        ' Every run of half-width spaces, tabs, CR and LF collapses to one space; full-width
        ' spaces are left in place.
        Dim r As String = Regex.Replace(s & "", "[ \t\r\n]+", " ").Trim(" "c)
        If mode <> "Y" Then Return r
        Dim l As New List(Of String)
        ' Example in mode "Y": "a｜ b |  |c" splits into "a", " b ", " " and "c"; the blank piece
        ' is dropped and the result is "a | b | c".
        For Each w As String In r.Replace("｜", "|").Split("|"c)
            If Trim(w) <> "" Then l.Add(Trim(w))
        Next
        Return String.Join(" | ", l.ToArray())
    End Function

    ''' <summary>指定秒数、イベントを処理しながら待つ</summary>
    Public Sub cWait(ByVal seconds As Integer)
        ' The deadline is fixed up front, so zero or negative seconds skip the loop entirely.
        Dim t As DateTime = Now.AddSeconds(seconds)
        Do While Now < t
            ' DoEvents keeps the form processing messages while waiting, so event handlers can run
            ' re-entrantly during the wait.
            Application.DoEvents()
            ' The short sleep keeps the loop from spinning the CPU between message checks.
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' 正規表現の評価（大小文字を区別しない）。一致すれば True、一致部分が s より短ければ isPartial = True。
    ''' 不正なパターンは False（メッセージなし）。
    ''' </summary>
    Public Function cEvaluateRegExp(ByVal s As String, ByVal pattern As String, ByRef isPartial As Boolean) As Boolean
        ' Reset first so every False return also leaves isPartial False.
        isPartial = False
        Try
            ' Regex.Match finds the first match anywhere in s, not a whole-string match: pattern
            ' "cat" against "Concat" succeeds.
            Dim m As Match = Regex.Match(s & "", pattern & "", RegexOptions.IgnoreCase)
            If Not m.Success Then Return False
            ' Example: s "cats" with pattern "cat" gives a match of length 3 against 4, so
            ' isPartial is True; pattern "^cats$" leaves it False.
            isPartial = m.Length < (s & "").Length
            Return True
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>活用語尾取得用辞書（TOB）のエラーメッセージ</summary>
    Public Function cTobErrorMessage(ByVal status As Integer) As String
        ' Index 0 is "", so status 0 yields an empty message; indexes 1 to 6 hold the fixed texts.
        Dim m() As String = {"", "活用語尾取得用辞書が指定されていません。", "活用語尾取得用辞書が見つかりません。", _
            "活用語尾取得用辞書を読み込めません。", "TOBファイルではありません。", _
            "このTOBファイルの形式はサポートされていません。", "TOBファイルが壊れています。"}
        If status >= 0 AndAlso status < m.Length Then Return m(status)
        ' Any status outside 0 to 6, for example 7 or -1, gets a generic message carrying the
        ' number.
        Return "TOBファイルのエラー（コード" & status & "）"
    End Function

    '==================================================================
    ' 品詞（表は Part.NameE / Part.NameJ）
    '==================================================================

    ''' <summary>品詞コード（"" 0, NOUN 1, VERB 2, ADJ 3, ADV 4, PREP 5, CONJ 6, PP 7、その他 0）</summary>
    Public Function cGetPartCode(ByVal p As String) As Integer
        ' Array.IndexOf does an exact, case-sensitive match and returns -1 when the name is
        ' absent; Math.Max folds that into code 0, the same code as "".
        Return Math.Max(Array.IndexOf(Part.NameE, p & ""), 0)
    End Function

    ''' <summary>品詞名（和）。"" と不明な品詞は ""</summary>
    Public Function cGetPartName(ByVal p As String) As String
        ' Relies on Part.NameJ being indexed by the same codes as Part.NameE; unknown parts fall
        ' back to index 0.
        Return Part.NameJ(cGetPartCode(p))
    End Function

    ''' <summary>品詞（英）→ 品詞名（和）。不明ならそのまま</summary>
    Public Function cTransPartEJ(ByVal p As String) As String
        Dim i As Integer = Array.IndexOf(Part.NameE, p & "")
        ' Unlike cGetPartName, an unknown value is returned unchanged, including Nothing.
        If i < 0 Then Return p
        Return Part.NameJ(i)
    End Function

    ''' <summary>品詞名（和）→ 品詞（英）。不明ならそのまま</summary>
    Public Function cTransPartJE(ByVal j As String) As String
        ' The reverse lookup of cTransPartEJ over the same two parallel arrays.
        Dim i As Integer = Array.IndexOf(Part.NameJ, j & "")
        If i < 0 Then Return j
        Return Part.NameE(i)
    End Function

    ''' <summary>登録確認一覧の品詞表示（noun, verb, adj. …）。"" は ""</summary>
    Public Function cGetPartName_E(ByVal p As String) As String
        Dim i As Integer = cGetPartCode(p)
        If i = 0 Then Return ""
        ' Codes 1 and 2 are printed without a period and every higher code gets one, so with the
        ' codes in the summary NOUN gives "noun" and ADJ gives "adj.".
        Return LCase(Part.NameE(i)) & If(i > 2, ".", "")
    End Function

    '==================================================================
    ' 語尾変化
    '==================================================================

    ''' <summary>複数形（3人称単数形）。複数語の場合は最後の語を変化させる</summary>
    Public Function cAppend_S(ByVal word As String, ByVal p As String) As String
        Dim s As String = Trim(word & "")
        If s = "" Then Return ""
        ' With no space i is -1, so head is "" and w is the whole word; otherwise head keeps the
        ' earlier words and their trailing space.
        Dim i As Integer = s.LastIndexOf(" ")
        Dim head As String = s.Substring(0, i + 1)
        Dim w As String = s.Substring(i + 1)
        ' Suffix tests run on a lower-cased copy, but the suffix is appended to w in its original
        ' case, so "BOX" becomes "BOXes".
        Dim l As String = LCase(w)
        If l.EndsWith("s") OrElse l.EndsWith("x") OrElse l.EndsWith("z") OrElse l.EndsWith("ch") OrElse l.EndsWith("sh") Then
            w &= "es"
        ElseIf l Like "*[!aeiou]y" Then
            w = w.Substring(0, w.Length - 1) & "ies"
        Else
            w &= "s"
        End If
        Return head & w
    End Function

    ''' <summary>
    ''' 動詞の変化形（3人称単数、過去、過去分詞、-ing）。不規則動詞は表から、それ以外は規則変化。
    ''' 句動詞は最初の語を変化させる。
    ''' </summary>
    Public Sub cVerb(ByVal word As String, ByRef s As String, ByRef past As String, ByRef pp As String, ByRef ing As String)
        Dim w As String = Trim(word & "")
        Dim rest As String = ""
        ' The word is trimmed, so a space can never be at index 0, and i > 0 means a multi-word
        ' phrase.
        Dim i As Integer = w.IndexOf(" ")
        If i > 0 Then
            ' rest keeps its leading space and is appended unchanged to every form: "look up"
            ' gives "looks up", "looked up", "looked up" and "looking up".
            rest = w.Substring(i)
            w = w.Substring(0, i)
        End If
        ' All outputs are cleared so an empty word returns four "" values rather than whatever the
        ' caller passed in.
        s = "" : past = "" : pp = "" : ing = ""
        If w = "" Then Return
        Dim l As String = LCase(w)
        ' 原形 3単現 過去 過去分詞 -ing
        Dim tbl() As String = { _
            "be is was been being", "have has had had having", "do does did done doing", "go goes went gone going", _
            "make makes made made making", "take takes took taken taking", "get gets got got getting", _
            "give gives gave given giving", "come comes came come coming", "see sees saw seen seeing", _
            "know knows knew known knowing", "say says said said saying", "run runs ran run running", _
            "set sets set set setting", "put puts put put putting", "cut cuts cut cut cutting", _
            "let lets let let letting", "write writes wrote written writing", "find finds found found finding", _
            "keep keeps kept kept keeping", "hold holds held held holding", "bring brings brought brought bringing", _
            "build builds built built building", "buy buys bought bought buying", "send sends sent sent sending", _
            "think thinks thought thought thinking", "leave leaves left left leaving", "read reads read read reading", _
            "tell tells told told telling", "begin begins began begun beginning", "break breaks broke broken breaking", _
            "choose chooses chose chosen choosing", "drive drives drove driven driving", "fall falls fell fallen falling", _
            "feel feels felt felt feeling", "lead leads led led leading", "lose loses lost lost losing", _
            "mean means meant meant meaning", "meet meets met met meeting", "pay pays paid paid paying", _
            "sell sells sold sold selling", "show shows showed shown showing", "speak speaks spoke spoken speaking", _
            "spend spends spent spent spending", "stand stands stood stood standing", "teach teaches taught taught teaching", _
            "understand understands understood understood understanding", "win wins won won winning"}
        ' Lookup uses the lower-cased first word, so "Go" matches the "go" row; the row's forms
        ' are returned as stored.
        For Each t As String In tbl
            Dim f() As String = t.Split(" "c)
            If f(0) = l Then
                s = f(1) & rest : past = f(2) & rest : pp = f(3) & rest : ing = f(4) & rest
                Return
            End If
        Next
        ' 1音節で 子音＋母音＋子音 で終わる語は最後の子音を重ねる
        Dim cvc As Boolean = Regex.IsMatch(l, "^[^aeiou]*[aeiou][^aeiouwxy]$")
        ' A word ending in e only adds d: "hope" gives "hoped".
        If l.EndsWith("e") Then
            past = w & "d"
        ElseIf l Like "*[!aeiou]y" Then
            past = w.Substring(0, w.Length - 1) & "ied"
        ElseIf cvc Then
            past = w & Right(w, 1) & "ed"
        Else
            past = w & "ed"
        End If
        ' "ie" is tested before the general e rule, so "die" gives "dying".
        If l.EndsWith("ie") Then
            ing = w.Substring(0, w.Length - 2) & "ying"
        ElseIf l.EndsWith("e") AndAlso l.Length > 2 AndAlso Not (l.EndsWith("ee") OrElse l.EndsWith("ye") OrElse l.EndsWith("oe")) Then
            ing = w.Substring(0, w.Length - 1) & "ing"
        ElseIf cvc Then
            ing = w & Right(w, 1) & "ing"
        Else
            ing = w & "ing"
        End If
        ' The third-person form reuses the plural rules on the single first word, with rest added
        ' after it.
        s = cAppend_S(w, "VERB") & rest
        past &= rest
        ' For regular verbs the past participle is always the same as the past.
        pp = past
        ing &= rest
    End Sub

    ''' <summary>重複部分を除去する（前の値と大小文字を区別せず同じ値は "" にする）</summary>
    Public Sub cOmitDup(ByRef v1 As String, ByRef v2 As String, ByRef v3 As String, ByRef v4 As String)
        ' The values are copied into an array so the pairwise loop can index the four ByRef
        ' arguments.
        Dim v() As String = {v1, v2, v3, v4}
        For i As Integer = 1 To 3
            For j As Integer = 0 To i - 1
                ' Each value is compared with every earlier non-empty one, ignoring case, so v1 is
                ' never cleared. Example: ("make", "makes", "made", "Made") ends as ("make",
                ' "makes", "made", "").
                If v(j) <> "" AndAlso StrComp(v(i), v(j), CompareMethod.Text) = 0 Then v(i) = ""
            Next
        Next
        ' Written back so the caller's four variables see the cleared entries.
        v1 = v(0) : v2 = v(1) : v3 = v(2) : v4 = v(3)
    End Sub

    ''' <summary>語尾変化しない語（空、英字以外を含む語、機能語）</summary>
    Public Function cIsNoFlectionWord(ByVal w As String) As Boolean
        Dim l As String = LCase(w & "")
        ' The empty string, hyphens, digits, apostrophes and non-Latin letters all fail ^[a-z]+$,
        ' so such words count as non-inflecting.
        If Not Regex.IsMatch(l, "^[a-z]+$") Then Return True
        ' Both the list and the probe are padded with spaces, so only whole entries match: "an" is
        ' found, but "ant" does not hit the "an" entry.
        Return InStr(" a an the this that these those and or but nor so yet if than as of in on at to for from by with" & _
            " into onto upon about above below over under between among through during without within against" & _
            " not no i you he she it we they me him her us them my your his its our their ", " " & l & " ") > 0
    End Function

    ''' <summary>
    ''' 特別に登録した語（be, have, do, go）の変化形。要素0は w のまま、続いて他の形。該当しなければ Nothing
    ''' </summary>
    Public Function cIsSpecifiedWord(ByVal w As String) As String()
        Dim r() As String = Nothing
        For Each g As String In New String() {"be am is are was were been being", "have has had having", _
                                              "do does did done doing", "go goes went gone going"}
            ' A whole-word test against the space-padded group, ignoring the case of w; an empty w
            ' becomes a double space, which never occurs in the groups, so "" returns Nothing.
            If InStr(" " & g & " ", " " & LCase(w & "") & " ") > 0 Then
                ' w goes in first with its original casing, so element 0 is exactly the input, and
                ' any group form equal to it ignoring case is skipped. Example: "Was" gives
                ' {"Was", "be", "am", "is", "are", "were", "been", "being"}.
                cSaveWord(w, r)
                For Each f As String In g.Split(" "c)
                    cSaveWord(f, r)
                Next
                Return r
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>w を list に追加する（"" と、大小文字を区別せず既にある語は追加しない）</summary>
    Public Sub cSaveWord(ByVal w As String, ByRef list() As String)
        ' A Nothing string also compares equal to "" in VB, so Nothing is ignored as well.
        If w = "" Then Return
        If list IsNot Nothing Then
            For Each x As String In list
                If StrComp(x, w, CompareMethod.Text) = 0 Then Return
            Next
        End If
        ' A Nothing list starts as a new one-element array.
        Dim n As Integer = If(list Is Nothing, 0, list.Length)
        ' The array grows by exactly one slot per added word and keeps its earlier elements.
        ReDim Preserve list(n)
        list(n) = w
    End Sub

    ''' <summary>キーテーブルの元になる項目（原語、語尾変化1～4、略語）がすべて同じなら True</summary>
    Public Function cIsIdenticalFlections(ByVal a As TerminologyItem_A, ByVal b As TerminologyItem_A) As Boolean
        ' If either side is Nothing the result is False, even when both are Nothing.
        If a Is Nothing OrElse b Is Nothing Then Return False
        ' String = in VB treats Nothing and "" as equal, so an unset field matches an empty one.
        Return a.Eword = b.Eword AndAlso a.Flection1 = b.Flection1 AndAlso a.Flection2 = b.Flection2 AndAlso _
            a.Flection3 = b.Flection3 AndAlso a.Flection4 = b.Flection4 AndAlso a.Abbreviation = b.Abbreviation
    End Function

    '==================================================================
    ' 訳語エントリと一覧表示
    '==================================================================

    ''' <summary>
    ''' マージする（原語と品詞が同じ2つのエントリ）。新しいエントリを返す。原語・品詞は a から。
    ''' 訳語・出典・分類は " | " でつないだ和集合、用例は a ＋ LF ＋ b、その他は a（空なら b）。
    ''' </summary>
    Public Function cMerge(ByVal a As TerminologyItem_A, ByVal b As TerminologyItem_A) As TerminologyItem_A
        ' With no a, a copy of b is returned, so the result never shares the object b.
        If a Is Nothing Then Return CType(b.Clone(), TerminologyItem_A)
        ' r starts as a copy of a, so fields not assigned below, such as Eword and part, keep a's
        ' values.
        Dim r As TerminologyItem_A = CType(a.Clone(), TerminologyItem_A)
        ' Nothing counts as "" in this test, so a Nothing in a yields b's value.
        Dim pick As Func(Of String, String, String) = Function(x, y) If(x = "", y, x)
        Dim union As Func(Of String, String, String) = _
            Function(x, y)
                ' When one side is empty or both are identical, the value is returned without
                ' splitting or reformatting.
                If x = "" OrElse y = "" OrElse x = y Then Return pick(x, y)
                Dim l As New List(Of String)
                ' Example: "犬 | 猫" and "猫|鳥" give "犬 | 猫 | 鳥". Pieces are trimmed, blanks are
                ' dropped, and duplicates are removed by exact case-sensitive comparison, keeping
                ' first-seen order.
                For Each w As String In (x & "|" & y).Split("|"c)
                    If Trim(w) <> "" AndAlso Not l.Contains(Trim(w)) Then l.Add(Trim(w))
                Next
                Return String.Join(" | ", l.ToArray())
            End Function
        r.Jword = union(a.Jword, b.Jword)
        r.Original = union(a.Original, b.Original)
        r.TermClass = union(a.TermClass, b.TermClass)
        ' Two different non-empty examples are both kept, a's first, separated by LF; equal
        ' examples are not doubled.
        If a.Example <> "" AndAlso b.Example <> "" AndAlso a.Example <> b.Example Then
            r.Example = a.Example & vbLf & b.Example
        Else
            r.Example = pick(a.Example, b.Example)
        End If
        r.Abbreviation = pick(a.Abbreviation, b.Abbreviation) : r.Level = pick(a.Level, b.Level)
        r.Letter = pick(a.Letter, b.Letter)
        r.Flection1 = pick(a.Flection1, b.Flection1) : r.Flection2 = pick(a.Flection2, b.Flection2)
        r.Flection3 = pick(a.Flection3, b.Flection3) : r.Flection4 = pick(a.Flection4, b.Flection4)
        r.Pattern = pick(a.Pattern, b.Pattern) : r.Priority = pick(a.Priority, b.Priority)
        r.AnotherForm = pick(a.AnotherForm, b.AnotherForm)
        r.Particle1 = pick(a.Particle1, b.Particle1) : r.Particle2 = pick(a.Particle2, b.Particle2)
        r.Meaning1 = pick(a.Meaning1, b.Meaning1) : r.Meaning2 = pick(a.Meaning2, b.Meaning2)
        r.Meaning3 = pick(a.Meaning3, b.Meaning3)
        r.Stat1 = pick(a.Stat1, b.Stat1) : r.Stat2 = pick(a.Stat2, b.Stat2) : r.Stat3 = pick(a.Stat3, b.Stat3)
        r.Stat4 = pick(a.Stat4, b.Stat4) : r.Stat5 = pick(a.Stat5, b.Stat5)
        Return r
    End Function

    ''' <summary>重複確認ダイアログ用の全項目表示（「項目名：値」を LF でつなぐ）</summary>
    Public Function cEditListEntryFull(ByVal ent As TerminologyItem_A) As String
        If ent Is Nothing Then Return ""
        ' Empty inflections are removed so the joined list has no empty entries between commas.
        Dim fl As New List(Of String)(New String() {ent.Flection1, ent.Flection2, ent.Flection3, ent.Flection4})
        fl.RemoveAll(Function(x) x = "")
        ' Only Letter "1" is shown as case-sensitive; any other value, including "", reads as not
        ' case-sensitive. The part goes through cTransPartEJ, so an unknown code is printed as it
        ' is.
        Return "原語：" & ent.Eword & vbLf & "略語：" & ent.Abbreviation & vbLf & _
            "品詞：" & cTransPartEJ(ent.part) & vbLf & "訳語：" & ent.Jword & vbLf & _
            "語尾変化：" & String.Join(", ", fl.ToArray()) & vbLf & "レベル：" & ent.Level & vbLf & _
            "大小文字の区別：" & If(ent.Letter = "1", "する", "しない") & vbLf & _
            "出典：" & ent.Original & vbLf & "分類：" & ent.TermClass & vbLf & "用例・解説：" & ent.Example
    End Function

    ''' <summary>
    ''' 訳語一覧表の1エントリ。行の区切りは vbCr だけで、末尾に vbCr を1つ付ける（Nothing は ""）。
    ''' 原語（略語）を先頭に、オプションで選んだ空でない項目を続ける。
    ''' EditItems = 0 は全角空白でつなぎ、1 は項目ごとに改行する。
    ''' </summary>
    Public Function cEditLineSingle(ByVal ent As TerminologyItem_A, ByVal opt As TermEditListOption) As String
        If ent Is Nothing Then Return ""
        ' ItemsIncluded = 0 overrides every per-item Listing flag and shows all items.
        Dim all As Boolean = (opt.ItemsIncluded = 0)
        Dim fl As New List(Of String)(New String() {ent.Flection1, ent.Flection2, ent.Flection3, ent.Flection4})
        fl.RemoveAll(Function(x) x = "")
        Dim jw As String = ent.Jword
        ' The replaced "\n" is the two characters backslash and n, not a line break. Each "|" and
        ' its surrounding spaces then become "、", so "犬 | 猫" becomes "犬、猫".
        If opt.EditJword = 1 Then jw = Regex.Replace(Trim(jw.Replace("\n", " ")), " *\| *", "、")
        Dim it As New List(Of String)
        ' The original word always comes first; the abbreviation is appended in parentheses only
        ' when present.
        it.Add(ent.Eword & If(ent.Abbreviation = "", "", " (" & ent.Abbreviation & ")"))
        If (all OrElse opt.ListingPart = 1) AndAlso ent.part <> "" Then it.Add("〔" & cTransPartEJ(ent.part) & "〕")
        If (all OrElse opt.ListingKatuyou = 1) AndAlso fl.Count > 0 Then it.Add("[" & String.Join(", ", fl.ToArray()) & "]")
        If (all OrElse opt.Listinglevel = 1) AndAlso ent.Level <> "" Then it.Add("Lv " & ent.Level)
        If (all OrElse opt.ListingLetter = 1) AndAlso ent.Letter = "1" Then it.Add("大小区別")
        ' The translation is added even when empty; the empty item is removed further down.
        If all OrElse opt.ListingJword = 1 Then it.Add(jw)
        If (all OrElse opt.ListingOriginal = 1) AndAlso ent.Original <> "" Then it.Add("出典：" & ent.Original)
        If (all OrElse opt.ListingClass = 1) AndAlso ent.TermClass <> "" Then it.Add("分類：" & ent.TermClass)
        If (all OrElse opt.ListingExample = 1) AndAlso ent.Example <> "" Then it.Add("用例：" & ent.Example)
        For k As Integer = 0 To it.Count - 1
            ' Line breaks inside any item become spaces, so the only line breaks in the result
            ' come from the separator and the final vbCr.
            it(k) = Trim(Regex.Replace(it(k), "[\r\n]+", " "))
        Next
        ' Items that are empty after trimming, such as a blank translation, are removed so no
        ' doubled separators appear.
        it.RemoveAll(Function(x) x = "")
        ' With EditItems = 1 each item gets its own CR-terminated line; otherwise the items are
        ' joined by a full-width space into one line.
        Return String.Join(If(opt.EditItems = 1, vbCr, "　"), it.ToArray()) & vbCr
    End Function

    ''' <summary>
    ''' 登録確認一覧の各行を編集する（Lines, Title_1/Title_2 の StartPos・TagLength は行ブロック先頭からの位置）。
    ''' 1行目はタイトル［ (略語/原語)］［ 番号］［  品詞］、続いて cEditLineSingle と同じ項目、
    ''' depoNumber ≠ 0 なら最後に訳語集名。
    ''' </summary>
    Public Sub cEditLineBlock(ByRef tbl() As xtDefinition.TermsListEntry, ByVal opt As TermEditListOption, ByVal depoNumber As Short)
        If tbl Is Nothing Then Return
        For i As Integer = 0 To tbl.Length - 1
            ' With on an array element of a structure edits that element directly, so the
            ' assignments below persist in tbl.
            With tbl(i)
                ' A Nothing tag is treated as "".
                Dim t As String = .Title_1.tag & ""
                .Title_1.StartPos = 0 : .Title_1.TagLength = t.Length
                .Title_2.StartPos = 0 : .Title_2.TagLength = 0
                If .Title_2.tag <> "" Then
                    ' The +2 skips the " (" inserted before the tag: Title_1 "abc" and Title_2
                    ' "ABC" give "abc (ABC)", with Title_2 at 5 and length 3.
                    .Title_2.StartPos = t.Length + 2 : .Title_2.TagLength = .Title_2.tag.Length
                    t &= " (" & .Title_2.tag & ")"
                End If
                ' TitleSeq is shown only when positive, after a single space.
                If .TitleSeq > 0 Then t &= " " & .TitleSeq
                If .PartMarking.tag <> "" Then t &= "  " & .PartMarking.tag
                Dim ln As New List(Of String)
                ln.Add(t)
                If .OriginalEntry IsNot Nothing Then
                    ' A copy is edited so the stored entry keeps its word, abbreviation and part.
                    Dim e As TerminologyItem_A = CType(.OriginalEntry.Clone(), TerminologyItem_A)
                    ' Blanking these fields makes cEditLineSingle leave out the word and part it
                    ' would otherwise repeat, since the title line already carries them.
                    e.Eword = "" : e.Abbreviation = "" : e.part = ""
                    ' cEditLineSingle ends its output with vbCr, so splitting on CR yields a
                    ' trailing "" that the RemoveAll below drops.
                    ln.AddRange(cEditLineSingle(e, opt).Split(ChrW(13)))
                End If
                ' The dictionary-name line is added only when depoNumber is non-zero.
                If depoNumber <> 0 Then ln.Add(.OriginalDic & "")
                ln.RemoveAll(Function(x) x = "")
                ' Guarantees Lines has at least one element even when the title and all items are
                ' empty.
                If ln.Count = 0 Then ln.Add("")
                .Lines = ln.ToArray()
                ' The example link marks and text are cleared on every rebuild.
                .ExampleLink = Nothing
                .ExampleText = ""
            End With
        Next
    End Sub

End Module
