' Runs the search side of the glossary store. It builds each glossary's sorted key table and its
' letter index, and runs prefix and binary searches over the keys, the item list and the
' retrieved-entry index. It also collects matched items into a per-glossary hit list with a
' cursor. sGenerateKeyTable must run before gSearchStart, because sGetIndex narrows the search to
' one letter bucket of AlphabetIndex, and that index only fits the sorted KeyTable it was built
' from. Hits are appended by sSaveEntryInfomation at position sv_Count, which sSetPosition also
' resets to the hit count, and CurrentIndex uses -1 for no current hit.
Imports xTerminology
Imports xTerminology.xtCommonSubroutine
Imports xTerminology.xtDefinition

Partial Public Class TermDepositKeeper


#Region "  英文一致語比較  "
    ''' <summary>
    ''' Only the first element of s1 is compared, against every element of s2, using
    ''' case-insensitive text comparison; an empty s2 gives False, and s1 must hold at least one
    ''' element.
    ''' </summary>
    Private Function sTrsFlectionMatch(ByVal s1() As String, ByVal s2() As String) As Boolean

        Dim sidx As Integer

        For sidx = 0 To s2.Length - 1
            If StrComp(s1(0), s2(sidx), CompareMethod.Text) = 0 Then Return True
        Next
        Return False

    End Function
#End Region

    ''' <summary>
    ''' Splits s into words with the Source tokenizer and returns one entry per non-empty word, or
    ''' Nothing when no word is found. Each stored word has hyphens and double quotes removed, and
    ''' its single Flection is that same word. WordPos, WordLen and TermChr are read from the
    ''' tokenizer right after gGetNextWord, so they describe the token as the tokenizer saw it, not
    ''' the trimmed text.
    ''' </summary>
    Private Function sTrsMakeWordTable(ByVal s As String) As WordTableEntry()

        Dim autoSrc As New Source
        Dim swd As String = ""

        Dim aC As WordTableEntry
        Dim aCs() As WordTableEntry = Nothing

        Dim Ex As Integer, sID As Integer
        Dim aBuf() As Byte

        autoSrc.gLoadBuffer(s, 0)

        Do Until IsNothing(autoSrc.Terminator)

            swd = autoSrc.gGetNextWord()
            If swd <> "" Then

                swd = cCutOut(swd, "-")
                swd = cCutOut(swd, Chr(&H22&))

                ' The array grows by one element per word, so Ex always equals the number of words
                ' stored so far.
                ReDim Preserve aCs(Ex)
                aCs(Ex).OriginalString = swd
                ReDim Preserve aCs(Ex).Flection(0)
                aCs(Ex).Flection(0) = swd
                aCs(Ex).WordPos = autoSrc.StartPos
                aCs(Ex).WordLen = autoSrc.Nchar
                aCs(Ex).TermChr = autoSrc.Terminator
                Ex = Ex + 1

            End If

        Loop

        Return aCs

    End Function

    ''' <summary>
    ''' Binary-searches the KeyTable slice for wd's first letter and, on a hit, returns the first
    ''' position in the run that matches wd. A miss returns the negated bottom of the remaining
    ''' range, so callers tell hits from misses by sign. An empty letter bucket (Top -1) returns the
    ''' negated bucket end at once.
    ''' </summary>
    Public Function gSearchStart(ByVal depo As Integer, ByVal wd As String) As Integer

        Dim itx As xtDefinition.Range = sGetIndex(depo, wd)
        ' htx keeps the bucket's original bottom, which is the start of the next non-empty bucket
        ' or KeyTable.Count, so the upward search can stop there.
        Dim htx As Integer = itx.Bottom
        If itx.Top = -1 Then Return itx.Bottom * -1

        Dim Key As String
        Dim keyLen As Integer
        Key = LCase(wd)
        keyLen = Key.Length

        Dim Edx As Integer
        Dim Etr As String
        Dim Sen As Boolean = False

        Do Until itx.Top > itx.Bottom
            ' Int floors the midpoint: Top 10 and Bottom 15 give Int(12.5) = 12.
            Edx = Int((itx.Top + itx.Bottom) / 2)
            Etr = cTopWord(TermDeposit(depo).KeyTable(Edx).entrykey)
            Select Case StrComp(Key, Etr, CompareMethod.Text)
                Case -1
                    itx.Bottom = Edx - 1
                Case 1
                    itx.Top = Edx + 1
                    If itx.Top >= htx Then Exit Do
                Case Else
                    ' Keys that begin with wd sit next to each other in the sorted table, so
                    ' walking back while the previous key's first keyLen characters equal wd ends
                    ' on the earliest key of that run.
                    Do While Edx > 0
                        If StrComp(Key, Left(TermDeposit(depo).KeyTable(Edx - 1).entrykey, keyLen), CompareMethod.Text) <> 0 Then Exit Do
                        Edx -= 1
                    Loop
                    Sen = True
                    Exit Do
            End Select
        Loop

        If Sen Then
            Return Edx
        Else
            Return itx.Bottom * -1
        End If

    End Function


    ''' <summary>
    ''' Maps wd's first character to a slice of KeyTable. Top is the first key with that initial, or
    ''' -1 if there is none; Bottom is the start of the next non-empty bucket, or KeyTable.Count.
    ''' Proper case upper-cases the first letter, so "cache" gives Asc("C") - 64 = 3, Top from
    ''' AlphabetIndex(7), and Bottom from the first non-empty slot at 9 or above.
    ''' </summary>
    Private Function sGetIndex(ByVal depo As Integer, ByVal wd As String) As Range

        Dim rC As Range

        Dim indz As Short
        Dim tdx As Integer

        ' 先頭の１文字を取得
        indz = Asc(StrConv(wd, vbProperCase)) - 64

        ' 開始インデックス
        If indz < 1 Then
            ' Characters that sort below "A", such as digits, share slot 1, and the search for the
            ' next bucket begins at slot 3, the slot for "A".
            rC.Top = TermDeposit(depo).AlphabetIndex(1)
            tdx = sNextPlus(depo, 3)
            If tdx = -1 Then
                rC.Bottom = TermDeposit(depo).KeyTable.Count
            Else
                rC.Bottom = tdx
            End If

        ElseIf indz > 26 Then
            ' Characters above "Z" share slot 55, the last bucket, which always ends at
            ' KeyTable.Count.
            rC.Top = TermDeposit(depo).AlphabetIndex(55)
            rC.Bottom = TermDeposit(depo).KeyTable.Count
        Else
            rC.Top = TermDeposit(depo).AlphabetIndex((indz * 2) + 1)
            tdx = sNextPlus(depo, (indz * 2) + 3)
            If tdx = -1 Then
                rC.Bottom = TermDeposit(depo).KeyTable.Count
            Else
                rC.Bottom = tdx
            End If

        End If

        ' 提示レンジ
        Return rC

    End Function

    ''' <summary>
    ''' Scans odd AlphabetIndex slots upward from idx in steps of 2 and returns the first start that
    ''' is not -1. It returns -1 when every later slot is empty: from 55, an empty slot 55 moves idx
    ''' to 57 and returns the -1 last read. Because idx is ByRef, a variable passed in is left at
    ''' the slot where the scan stopped.
    ''' </summary>
    Private Function sNextPlus(ByVal depo As Integer, ByRef idx As Integer) As Integer

        Dim ix As Integer

        Do Until idx >= 56
            ix = TermDeposit(depo).AlphabetIndex(idx)
            If ix <> -1 Then Exit Do
            idx += 2
        Loop

        Return ix

    End Function

    ' 訳語キーテーブル検索
    Public Function gFindTopDeposit(ByVal depo As Integer, ByVal cap As String) As Integer
        ' 引数 depo = 訳語集番号
        '      cap  = 検索語
        Dim zIdx As Integer
        Dim ix As Integer
        Dim hx As Integer
        Dim ux As Integer

        Dim conc As String
        Dim detector As String
        Dim cmpr As Integer

        ' Binary search over TerminologyItems by Eword, lower-cased with hyphens removed, so items
        ' must be kept in that order. After the loop, cmpr holds the last comparison. On a match
        ' or a smaller key, it walks back over equal words to the first one. On a larger key, it
        ' walks forward to the first larger word, capped at the last index. An empty list skips
        ' the loop and returns 0.
        hx = TermDeposit(depo).TerminologyItems.Count - 1
        conc = cCutOut(LCase(cap), "-")
        zIdx = 0
        ux = hx
        Do While zIdx <= ux
            ' Assigning the quotient to an Integer rounds to even instead of truncating: (0 + 3) /
            ' 2 = 1.5 gives 2, and (0 + 5) / 2 = 2.5 also gives 2.
            ix = (zIdx + ux) / 2
            detector = cCutOut(LCase(gReffByIndex(depo, ix).Eword), "-")
            cmpr = StrComp(conc, detector, CompareMethod.Text)
            Select Case cmpr
                Case -1
                    ux = ix - 1
                Case 0
                    Exit Do
                Case 1
                    zIdx = ix + 1
            End Select
        Loop

        Select Case cmpr

            Case -1, 0
                Do While ix > 0
                    detector = cCutOut(LCase(gReffByIndex(depo, ix - 1).Eword), "-")
                    If StrComp(conc, detector, CompareMethod.Text) <> 0 Then Return ix
                    ix -= 1
                Loop
                Return 0
            Case 1
                Do While ix < hx
                    detector = cCutOut(LCase(gReffByIndex(depo, ix + 1).Eword), "-")
                    If StrComp(conc, detector, CompareMethod.Text) < 0 Then Return ix + 1
                    ix += 1
                Loop
                Return hx

        End Select

    End Function

    Public Function gFindTopRetrieval(ByVal depo As Integer, ByVal cap As String) As Integer

        Dim lower As Integer
        Dim pos As Integer
        Dim limit As Integer
        Dim upper As Integer

        Dim conc As String
        Dim detector As String
        Dim judgement As Integer

        ' Same search as gFindTopDeposit, but over the items listed in RetrievedEntryIndex, in
        ' that array's order. The result is a position in RetrievedEntryIndex, not an item index,
        ' and an empty index returns 0.
        limit = TermDeposit(depo).RetrievedEntryIndex.Length - 1
        conc = cCutOut(LCase(cap), "-")

        lower = 0
        upper = limit
        Do While lower <= upper
            pos = (lower + upper) / 2
            ' Each probe reaches its item through RetrievedEntryIndex(pos), so that array must be
            ' ordered by the items' normalized Eword.
            detector = cCutOut(LCase(gReffByIndex(depo, TermDeposit(depo).RetrievedEntryIndex(pos)).Eword), "-")
            judgement = StrComp(conc, detector, CompareMethod.Text)
            Select Case judgement
                Case -1
                    upper = pos - 1
                Case 0
                    Exit Do
                Case 1
                    lower = pos + 1
            End Select
        Loop

        Select Case judgement

            Case -1, 0
                Do While pos > 0
                    detector = cCutOut(LCase(gReffByIndex(depo, TermDeposit(depo).RetrievedEntryIndex(pos - 1)).Eword), "-")
                    If StrComp(conc, detector, CompareMethod.Text) <> 0 Then Return pos
                    pos -= 1
                Loop
                Return 0
            Case 1
                Do While pos < limit
                    detector = cCutOut(LCase(gReffByIndex(depo, TermDeposit(depo).RetrievedEntryIndex(pos + 1)).Eword), "-")
                    If StrComp(conc, detector, CompareMethod.Text) < 0 Then Return pos + 1
                    pos += 1
                Loop
                Return limit

        End Select

    End Function


    ''' <summary>
    ''' Moves one glossary's hit cursor: req 0 goes to the first hit, 1 to the last, 2 forward and 3
    ''' back, with -1 meaning the cursor ran off either end. A nonzero flg changes the start: req 0
    ''' uses sGetFirstPosition, and req 3 stops at that stored start instead of 0. With nonzero flg,
    ''' a req 3 therefore needs an earlier req 0 for the same glossary.
    ''' </summary>
    Private Sub sSetPosition(ByVal depo As Integer, ByVal flg As Integer, ByVal req As Integer)

        ' Holds, for each glossary, the start stored by its latest req 0 call, so req 3 compares
        ' with that glossary's own start.
        Static firstIndex As New Dictionary(Of Integer, Integer)

        ' With no hits, the cursor is set to -1 and sv_Count is left unchanged.
        If TermDeposit(depo).SaveHit Is Nothing OrElse TermDeposit(depo).SaveHit.Length = 0 Then
            TermDeposit(depo).CurrentIndex = -1
            Exit Sub
        End If

        ' sv_Count is also the append position used by sSaveEntryInfomation, so any later hit
        ' lands at the end of SaveHit.
        sv_Count = TermDeposit(depo).SaveHit.Length

        If flg = 0 Then
            Select Case req
                Case 0
                    TermDeposit(depo).CurrentIndex = 0
                Case 1
                    TermDeposit(depo).CurrentIndex = sv_Count - 1
                Case 2
                    ' Stepping past the last hit gives -1 rather than wrapping; with 3 hits, index
                    ' 2 and req 2 give -1.
                    If TermDeposit(depo).CurrentIndex = sv_Count - 1 Then
                        TermDeposit(depo).CurrentIndex = -1
                    Else
                        TermDeposit(depo).CurrentIndex = TermDeposit(depo).CurrentIndex + 1
                    End If
                Case 3
                    If TermDeposit(depo).CurrentIndex = 0 Then
                        TermDeposit(depo).CurrentIndex = -1
                    Else
                        TermDeposit(depo).CurrentIndex = TermDeposit(depo).CurrentIndex - 1
                    End If
            End Select
        Else
            Select Case req
                Case 0
                    TermDeposit(depo).CurrentIndex = sGetFirstPosition(depo)
                    firstIndex(depo) = TermDeposit(depo).CurrentIndex
                Case 1
                    TermDeposit(depo).CurrentIndex = sv_Count - 1
                Case 2
                    If TermDeposit(depo).CurrentIndex = sv_Count - 1 Then
                        TermDeposit(depo).CurrentIndex = -1
                    Else
                        TermDeposit(depo).CurrentIndex = TermDeposit(depo).CurrentIndex + 1
                    End If
                Case 3
                    ' Example: hits with nWord 1, 2, 2 under m_Transparent start at 1, so req 3
                    ' from 1 gives -1, and hit 0 is never reached by stepping back.
                    If TermDeposit(depo).CurrentIndex = firstIndex(depo) Then
                        TermDeposit(depo).CurrentIndex = -1
                    Else
                        TermDeposit(depo).CurrentIndex = TermDeposit(depo).CurrentIndex - 1
                    End If
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Picks the cursor start from the word count of the last hit. A one-word hit gives 0, and with
    ''' m_Transparent off the result is the last hit. Otherwise it is the first hit of the trailing
    ''' run with the same nWord: for nWord values 1, 2, 3, 3, ptr is 3 and nW is 3, the scan stops
    ''' at index 1, and 2 is returned. If every hit shares nW, the loop ends with ix = -1 and 0 is
    ''' returned. SaveHit must hold at least one hit.
    ''' </summary>
    Private Function sGetFirstPosition(ByVal depo As Integer) As Integer

        Dim ptr As Integer
        Dim ix As Integer
        Dim nW As Integer

        ptr = TermDeposit(depo).SaveHit.Length - 1
        nW = TermDeposit(depo).SaveHit(ptr).nWord

        If nW = 1 Then Return 0
        If Not m_Transparent Then Return ptr

        For ix = ptr - 1 To 0 Step -1
            If TermDeposit(depo).SaveHit(ix).nWord <> nW Then
                Exit For
            End If
        Next

        Return ix + 1

    End Function


    ' 訳語エントリの並べ替え
    Private Sub sSortHitEntries(ByVal depo As Integer)

        Dim arr() As String = Nothing
        Dim ix As Integer

        ' Sorts SaveHit in place by Eword through the parallel key array, using the default string
        ' comparison; fewer than two hits are left alone. Array.Sort is not stable, so hits with
        ' equal Eword may change order.
        If TermDeposit(depo).SaveHit IsNot Nothing Then
            If TermDeposit(depo).SaveHit.Length >= 2 Then
                For ix = 0 To TermDeposit(depo).SaveHit.Length - 1
                    ReDim Preserve arr(ix)
                    arr(ix) = TermDeposit(depo).SaveHit(ix).Eword
                Next

                Array.Sort(arr, TermDeposit(depo).SaveHit)
            End If
        End If

    End Sub


    ' 訳語リスト項目の並べ替え
    Private Sub sSortListTable(ByVal ord As Short, ByRef tbl() As TermsListEntry)

        ' Sorts tbl in place by the key chosen by ord. For 0, SortKey1 has PartSeq appended as
        ' text, so PartSeq breaks ties between equal SortKey1 values; 1 uses SortKey2 and 2 uses
        ' SortKey3. A Nothing table returns at once, and an empty one leaves nothing to move.
        Dim ix As Integer
        Dim key() As String

        If tbl Is Nothing Then Exit Sub
        ReDim key(tbl.Length - 1)

        Select Case ord
            Case 0
                For ix = 0 To tbl.Length - 1
                    key(ix) = tbl(ix).SortKey1 & tbl(ix).PartSeq
                Next
            Case 1
                For ix = 0 To tbl.Length - 1
                    key(ix) = tbl(ix).SortKey2
                Next
            Case 2
                For ix = 0 To tbl.Length - 1
                    key(ix) = tbl(ix).SortKey3
                Next
        End Select


        Array.Sort(key, tbl)
        key = Nothing

    End Sub


    Private Sub sSaveEntryInfomation(ByVal depo As Integer, ByVal ent As TerminologyItem_A,
                                     ByVal idx As Integer, ByVal pos As Integer, ByVal leng As Integer, ByVal abb As Boolean)

        ' Appends one hit for item ent, found at item index idx and source position pos with
        ' length leng; abb marks a match on the abbreviation. nWord counts the space-separated
        ' words of the matched text, so Eword "hard disk drive" gives 3; sGetFirstPosition uses
        ' this to pick the cursor start.
        Dim hTmp As New HitEntry
        Dim flc() As String
        If abb Then
            flc = ent.Abbreviation.Split(Chr(&H20))
        Else
            flc = ent.Eword.Split(Chr(&H20))
        End If

        With hTmp
            .Index = idx
            .Eword = ent.Eword
            .Abbreviation = abb
            .Jword = ent.Jword
            .SourcePosition = pos
            .nChar = leng
            .nWord = flc.Length
            .Entry = ent
        End With

        ' sv_Count must equal SaveHit's current length; when SaveHit is Nothing and sv_Count is 0,
        ' ReDim Preserve creates a one-element array.
        ReDim Preserve TermDeposit(depo).SaveHit(sv_Count)
        TermDeposit(depo).SaveHit(sv_Count) = hTmp
        sv_Count += 1
        m_LastEntry = idx

    End Sub


#Region "  探索テンポラリ消去  "

    Public Sub sResetMatch(ByVal depos() As Integer)

        Dim ix As Integer
        ' Clears the hit list and cursor of each listed glossary; sv_Count is left as it is.
        For ix = 0 To depos.Length - 1
            TermDeposit(depos(ix)).SaveHit = Nothing
            TermDeposit(depos(ix)).CurrentIndex = -1
        Next

    End Sub
#End Region


    ' テーブルの登録と検索
    Private Function sMatchSeekKeys(ByVal ent As TerminologyItem_A, ByVal key As String, ByVal item As String, ByVal method As String) As Boolean

        Dim ok As Boolean
        Dim st(0) As String
        Dim ix As Integer
        Dim s As String
        Dim i As Integer
        Dim ip As Boolean    ' IsPartMatch

        ' item picks the field to test. 訳語, 出典 and 分類 are split at "|", so each alternative is
        ' tested on its own; the other fields give a single candidate.
        Select Case item

            Case "原語"
                st(0) = ent.Eword
            Case "訳語"
                st = ent.Jword.Split(Chr(&H7C))
            Case "略語"
                st(0) = ent.Abbreviation
            Case "用例・解説"
                st(0) = ent.Example
            Case "出典"
                st = ent.Original.Split(Chr(&H7C))
            Case "分類"
                st = ent.TermClass.Split(Chr(&H7C))
            Case "品詞"
                st(0) = cGetPartName(ent.part)
            Case "レベル"
                st(0) = ent.Level

        End Select

        For Each s In st
            ' Candidates are trimmed and lower-cased, but key is only lower-cased, so any spaces
            ' around key take part in the match.
            s = Trim(LCase(s))
            If method = "正規表現" Then
                If cEvaluateRegExp(s, key, ip) Then Return True
            Else
                ' An empty key matches only an empty candidate, whatever the method.
                If key = "" Then
                    If key = s Then Return True
                Else
                    ' Example: key "ram" and candidate "dram" give i = 1, so 部分一致 and 後方一致 succeed
                    ' while 前方一致 and 完全一致 fail. The tail test runs only after IndexOf found key,
                    ' so the candidate is at least as long as key and Substring stays in range.
                    i = s.IndexOf(LCase(key))
                    If i <> -1 Then
                        Select Case method
                            Case "前方一致"
                                If i = 0 Then Return True
                            Case "後方一致"
                                If LCase(key) = s.Substring(s.Length - key.Length, key.Length) Then Return True
                            Case "部分一致"
                                If i >= 0 Then Return True
                            Case "完全一致"
                                If i = 0 Then If s.Length = key.Length Then Return True
                        End Select
                    End If
                End If
            End If

        Next

        Return False

    End Function

    ' 訳語エントリの選択
    Private Function sSelectEntry(ByVal depos() As Integer) As Integer

        Dim dy As Integer ' Result
        Dim dx As Integer
        Dim n As Integer
        Dim p As Integer ' Length
        Dim d As Integer

        ' Returns a glossary number, not a hit index: the glossary whose current hit has the
        ' longest matched text, taken from the abbreviation or the Eword according to the hit's
        ' Abbreviation flag. The comparison is strict, so on equal lengths the earlier glossary in
        ' depos wins. p starts at 0, so empty texts never win, and -1 means no glossary qualified.
        dy = -1 : p = Nothing
        For n = 0 To depos.Length - 1
            d = TermDeposit(depos(n)).CurrentIndex
            If d <> -1 Then
                If TermDeposit(depos(n)).SaveHit(d).Abbreviation Then
                    dx = TermDeposit(depos(n)).SaveHit(d).Entry.Abbreviation.Length
                Else
                    dx = TermDeposit(depos(n)).SaveHit(d).Entry.Eword.Length
                End If
                If dx > 0 Then
                    If dx > p Then
                        dy = depos(n)
                        p = dx
                    End If
                End If
            End If
        Next

        Return dy

    End Function


    ''' <summary>
    ''' Rebuilds KeyTable from every item and then rebuilds AlphabetIndex. The sort must come first,
    ''' because the index stores the first position of each initial and is only correct for sorted
    ''' keys; ArrayList.Sort uses the ListEntry items' own comparison.
    ''' </summary>
    Private Sub sGenerateKeyTable(ByVal depo As Integer)

        Dim ix As Integer
        TermDeposit(depo).KeyTable = New ArrayList

        For ix = 0 To TermDeposit(depo).TerminologyItems.Count - 1
            sAddKeyToTable(depo, TermDeposit(depo).TerminologyItems(ix), ix)
        Next

        TermDeposit(depo).KeyTable.Sort()
        sGenerateAlphabetIndex(depo)

    End Sub


    ''' <summary>
    ''' Sizes AlphabetIndex to 57 slots, all -1, then lets each key claim its slot. Only odd slots
    ''' are written: 1, then 3 to 53 for A to Z, then 55. Even slots stay -1, and sGetIndex reads
    ''' only odd slots.
    ''' </summary>
    Private Sub sGenerateAlphabetIndex(ByVal depo As Integer)

        Dim ix As Integer
        ReDim TermDeposit(depo).AlphabetIndex(56)

        For ix = 0 To TermDeposit(depo).AlphabetIndex.Length - 1
            TermDeposit(depo).AlphabetIndex(ix) = -1
        Next

        For ix = 0 To TermDeposit(depo).KeyTable.Count - 1
            sStoreAlphabetIndex(depo, TermDeposit(depo).KeyTable(ix).entrykey, ix)
        Next

    End Sub


    ''' <summary>
    ''' Adds one key per searchable form of an item, each pointing back to item index idx. These are
    ''' the Eword (always, even when empty), each non-empty Flection1 to Flection4, and for a
    ''' non-empty abbreviation both the abbreviation and the same text with "s" appended. Eword and
    ''' inflections are lower-cased with hyphens and double quotes removed, but the abbreviation
    ''' keeps its case, so "CPU" gives "CPU" and "CPUs".
    ''' </summary>
    Private Sub sAddKeyToTable(ByVal depo As Integer, ByVal ent As TerminologyItem_A, ByVal idx As Integer)

        Dim s As String
        Dim k As String
        Dim kTmp As ListEntry

        s = LCase(cCutOut(cCutOut(ent.Eword, "-"), Chr(&H22&)))
        kTmp = New ListEntry(s, idx)
        TermDeposit(depo).KeyTable.Add(kTmp)

        If ent.Flection1 <> "" Then
            s = LCase(cCutOut(cCutOut(ent.Flection1, "-"), Chr(&H22&)))
            kTmp = New ListEntry(s, idx)
            TermDeposit(depo).KeyTable.Add(kTmp)
        End If

        If ent.Flection2 <> "" Then
            s = LCase(cCutOut(cCutOut(ent.Flection2, "-"), Chr(&H22&)))
            kTmp = New ListEntry(s, idx)
            TermDeposit(depo).KeyTable.Add(kTmp)
        End If

        If ent.Flection3 <> "" Then
            s = LCase(cCutOut(cCutOut(ent.Flection3, "-"), Chr(&H22&)))
            kTmp = New ListEntry(s, idx)
            TermDeposit(depo).KeyTable.Add(kTmp)
        End If

        If ent.Flection4 <> "" Then
            s = LCase(cCutOut(cCutOut(ent.Flection4, "-"), Chr(&H22&)))
            kTmp = New ListEntry(s, idx)
            TermDeposit(depo).KeyTable.Add(kTmp)
        End If

        If ent.Abbreviation <> "" Then
            s = cCutOut(cCutOut(ent.Abbreviation, "-"), Chr(&H22&))
            kTmp = New ListEntry(s, idx)
            TermDeposit(depo).KeyTable.Add(kTmp)
            s = s & "s"
            kTmp = New ListEntry(s, idx)
            TermDeposit(depo).KeyTable.Add(kTmp)
        End If

    End Sub


    Private Sub sStoreAlphabetIndex(ByVal depo As Integer, ByVal key As String, ByVal adrs As Integer)

        Dim cods As Integer

        ' An empty key (an entry without 原語) has no letter to index.
        If key = "" Then Exit Sub
        ' Proper case upper-cases the first letter, so A to Z map to odd slots (code - 64) * 2 +
        ' 1: "byte" gives 66 and slot 5. Anything below "A" goes to slot 1, and anything above "Z"
        ' to slot 55.
        cods = Asc(StrConv(key, vbProperCase))
        If cods < 65 Then
            cods = 1
        ElseIf cods > 90 Then
            cods = 55
        Else
            cods = ((cods - 64) * 2) + 1
        End If

        ' Keys arrive in sorted order, so keeping only the first write stores the start of each
        ' bucket.
        If TermDeposit(depo).AlphabetIndex(cods) = -1 Then TermDeposit(depo).AlphabetIndex(cods) = adrs

    End Sub

    Private Function sTransferBeginningMessage(ByVal depofrom As Integer, ByVal depoto As Integer, ByVal opt As TermEditTransferOption) As String

        ' Builds the confirmation text shown before moving entries between glossaries, one line
        ' per option group. Glossary numbers are shown 1-based with their current item counts. The
        ' inheritance line reports all fields only when every Inherit flag is nonzero.
        Dim sBmsg As String = "以下の要領で訳語エントリを移送します（変更はオプションで）。" & vbCrLf & vbCrLf
        Dim sTmsg As String = "移送元：　　　　　　　　　訳語倉庫＃" & depofrom + 1 & "（" & clsDepositKeeper.Deposit(depofrom).TerminologyItems.Count & "）" & vbCrLf
        Dim sUmsg As String = "移送先：　　　　　　　　　訳語倉庫＃" & depoto + 1 & "（" & clsDepositKeeper.Deposit(depoto).TerminologyItems.Count & "）" & vbCrLf
        Dim sVmsg As String = "移送単位：　　　　　　　　"
        Dim sWmsg As String = "項目の継承：　　　　　　　"
        Dim sXmsg As String = "重複エントリの取扱い：　　"
        Dim sYmsg As String = "その他：" & vbCrLf

        If opt.TransferUnit = TermTransferUnit.TransferEntrywise Then
            sVmsg &= "訳語エントリ" & vbCrLf
        Else
            sVmsg &= "訳語単位に分割" & vbCrLf
        End If

        If opt.InheritJword <> 0 AndAlso
           opt.InheritAbrv <> 0 AndAlso
           opt.InheritPart <> 0 AndAlso
           opt.InheritExample <> 0 AndAlso
           opt.InheritLevel <> 0 AndAlso
           opt.InheritCase <> 0 AndAlso
           opt.InheritOriginal <> 0 AndAlso
           opt.InheritClass <> 0 Then
            sWmsg &= "すべての項目" & vbCrLf
        Else
            sWmsg &= "継承されない項目あり" & vbCrLf
        End If


        ' An EntryDuplicate value not listed here leaves the label with no value.
        Select Case opt.EntryDuplicate

            Case DulicationActions.NotTransfer : sXmsg &= "移送しない" & vbCrLf
            Case DulicationActions.Replace : sXmsg &= "置き換える" & vbCrLf
            Case DulicationActions.Add : sXmsg &= "追加する" & vbCrLf
            Case DulicationActions.Merge : sXmsg &= "項目をマージする" & vbCrLf

        End Select


        If opt.TransferCopiedEntry = TransferActions.Transfer_Action Then
            sYmsg &= "　　複写した訳語エントリを移送する" & vbCrLf
        End If

        If opt.LabelTransfer = TransferActions.Transfer_Action Then
            sYmsg &= "　　訳語集プロパティ情報を移す" & vbCrLf
        End If

        If opt.AutoPartGeneration = TransferActions.Transfer_Action Then
            sYmsg &= "　　品詞情報を自動的に生成する" & vbCrLf
        End If

        If opt.CommaToPipe = TransferActions.Transfer_Action Then
            sYmsg &= "　　訳語の中のコンマをパイプ（｜）に変換する" & vbCrLf
        End If

        ' A value of 0 here, rather than a set action, adds the line about taking 分類 and 出典 from
        ' the glossary properties.
        If opt.SourceClass = 0 Then
            sYmsg &= "　　「分類」を訳語集プロパティ情報の「分類」より継承する" & vbCrLf
        End If

        If opt.SourceOriginalDoc = 0 Then
            sYmsg &= "　　「出典」を訳語集プロパティ情報の「文書名」より継承する" & vbCrLf
        End If

        Return sBmsg & sTmsg & sUmsg & sVmsg & sWmsg & sXmsg & sYmsg

    End Function

    Private Function sProcCancel() As Boolean

        Dim ProcProgress As Integer
        Dim sTmsg As String
        Dim sBtln As Integer
        Dim sEM As String

        ' Shows progress as a whole percentage of the shared progress bar, so Value 30 of Maximum
        ' 120 gives 25. No is the default button and returns False, so the caller carries on; Yes
        ' posts a message and returns True.
        ProcProgress = (uiForm.CommonProgressBar.Value / uiForm.CommonProgressBar.Maximum) * 100
        sTmsg = "これまでの進捗状況：　" & ProcProgress & "%"
        sTmsg &= vbCrLf & "ここで処理を打切りますか。"
        sBtln = MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2
        sEM = "処理の中止"

        If MsgBox(sTmsg, sBtln, sEM) = vbNo Then Return False

        sPutMessage("処理が打ち切られました。")
        Return True

    End Function

End Class
