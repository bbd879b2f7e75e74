' Converts between a tab-separated LogoVista user dictionary text file and
' xTerminology.TerminologyItem_A entries held by a TermDepositKeeper. On import, one header line
' is skipped, and sApartElement turns each later line into a 27-slot field array. It maps the
' part-of-speech column against PatternTbl and turns lists of meaning names into 27-character '@'
' masks, setting flags in the shared LvErr string for the log. On export, sPackLvEntry reverses
' this, writing one line per '|'-separated Japanese translation and turning masks back into names
' through gGetMeaningString. The constructor has to run first, because it fills PatternTbl and
' nPattern, which sApartElement and gGetPattern scan.
Option Strict Off
Option Explicit On

Public Class Logovista

    '
    '   T-Code語コード定数 : 大文字の J, Eは日本語、英語を表す
    '
    Dim Mtable() As String = {"具体物", _
        "動物", "人間", "人名", "組織", "企業", "植物", "無生物", "自然物", "場所", _
        "物質", "食物", "人工物", "書類", "乗り物", "金銭・資産", _
        "抽象物", "動作・行動", "自然現象", "状態", "認知作用", "精神作用", "伝達", _
        "言明", "言語", "時間", "数量"}

    ''' <summary>
    ''' Holds the same 27 categories as Mtable in the same order, so an index found in one names the
    ''' same category in the other. That index is also the position of the category in the
    ''' 27-character meaning masks that sApartElement builds and gGetMeaningString reads.
    ''' </summary>
    Dim Mtable_E() As String = {"entity", _
        "animate", "human", "personname", "organization", "business", _
        "plant", "inanimate", "natural_object", "place", "substance", _
        "food", "artifact", "document", "vehicle", "possession", _
        "abstract", "action", "nat_phenom", "state", "cognition", _
        "mental_object", "communication", "statement", "language", _
        "time", "quantity"}

    '
    '   LogoVistaテキストファイルのフォーマット定義
    '
    '	部分品詞の登録内容と外部フォーマットとの相関は、gGetPattern()にて対応
    '	hensu : PatternTbl() = LogoVistaテキストファイルのレコードフォーマットに対応するカラム名を定義
    '	列挙し、同じ行頭語の品詞のもの(同じ品詞名のレコードを集め)をデータベース上のレコード単位とする
    '	フィールド名はレコードフォーマットと対応(ヘッダ部分に記述の形構成は別途記述してある)
    '
    Dim xtCsvFormatter As New xTerminology.CsvFormatter

    '' 品詞名 句型テーブル
    'G_TBL.PatternTBL  文法
    'G_DESC.エントリーフォーマット
    'G_TYPE.型式
    'G_CDIC.語類コード
    Public Const cstLvNone As String = "//0000000////"
    ''' <summary>
    ''' Each pattern constant holds '/'-separated fields. This class reads only field 0, the name
    ''' matched against the part-of-speech column of the file, and field 1, the text gGetPattern
    ''' returns.
    ''' </summary>
    Public Const cstLvNoun As String = "NOUN//0000200////"
    ''' <summary>
    ''' The '(指定なし)' rows have an empty name field and appear only in the per-part tables from
    ''' gGetLvTable, not in PatternTbl.
    ''' </summary>
    Public Const cstLvVnone As String = "/(指定なし)/1000000////"
    ' show : Vi    show the time that we had/C0/N1/N1  
    Public Const cstLvVi As String = "VI/N1 sleep/1111100/N1*C0/N1*が*JW//"
    ' concentrate : Vi    concentrate on a task with effort and continuous attention/C1*P*N2/N1*が*N2*JP1*JW/に/
    Public Const cstLvViprep As String = "VI_prep/N1 depend on N2/1111110/N1*C1*P*N2/N1*が*N2*JP1*JW/に/"
    ' swing : Vi    move back and forth/C1*F/N1/N1   brush up : Vi to improve one's knowledge or skill in science by studying again
    Public Const cstLvVipart As String = "VI_part/N1 go out/1111100/N1*C1*P/N1*が*JW//"
    ' dust : Vi    wipe the dust from the furniture, etc to keep it clean/N1*C2*F*P*N2/N1*が*N2*JP1*JW/を/
    Public Const cstLvVipartprep As String = "VI_part_prep/N1 put up with N2/1111110/N1*C2*F*P*N2/N1*が*N2*JP1*JW/を/"
    ' mend : Vt    repaireing/C0*N2/N1*が*N2*JP1*JW/を/
    Public Const cstLvVt As String = "VT/N1 buy N2/1111110/N1*C0*N2/N1*が*N2*JP1*JW/を/"
    ' contrast : Vt    (on subject)/C1*N2*P*N3/N1*が*N2*JP1*N3*JP2*JW/を/に
    Public Const cstLvVtprep As String = "VT_prep/N1 give N2 to N3/1111111/N1*C1*N2*P*N3/N1*が*N2*JP1*N3*JP2*JW/を/に"
    ' raise : Vt    cause to go up/C1*N2*F/N1*が*N2*JP1*JW/を/
    Public Const cstLvVtpart As String = "VT_part/N1 call N2 up/1111110/N1*C1*N2*F/N1*が*N2*JP1*JW/を/"
    Public Const cstLvVtpartprep As String = "VT_part_prep/N1 send N2 out to N3/1111111/N1*C2*N2*F*P*N3/N1*が*N2*JP1*N3*JP2*JW/を/に"
    Public Const cstLvVtr As String = "VTR/N1 say (that...)/1111130/N1*C0*that*S/N1*が*S*JP1*JW/と/"

    Public Const cstLvAnone As String = "/(指定なし)/1000000////"
    Public Const cstLvAdj As String = "ADJ/N1 (that is) beautiful/1211400/N1*T2*C0/JW*N1//"
    ' prone "が,に,から", "N1*Ts2*Cs(に)*Cs(から)*Ts1", "は,は,から", "N1*JP1*JP2*JP3*JW"
    Public Const cstLvAdjprep As String = "ADJ_prep/N1 (that is) fond of N2/1211410/N1*T2*C1*P*N2/N2*JP1*JW*N1/を/"
    ''' <summary>
    ''' NOUN, ADV, CONJ and PP rows have an empty field 1, so gGetPattern returns "" for them, the
    ''' same result as for an unknown name.
    ''' </summary>
    Public Const cstLvAdv As String = "ADV//0000000//"

    Public Const cstLvPnone As String = "/(指定なし)/1000000////"
    Public Const cstLvPrepa As String = "PREPA/形容詞的用法/1011400/C0*N1/N1*JW//"
    Public Const cstLvPrepv As String = "PREPV/副詞的用法/1111400/C0*N1/N1*JW//"

    Public Const cstLvConj As String = "CONJ//0000000//"
    Public Const cstLvPP As String = "PP//0200000//"

    ''' <summary>
    ''' Set once by the constructor to the 17 rows of the design table; the scans in gGetPattern and
    ''' sApartElement run from 0 to nPattern - 1.
    ''' </summary>
    Public nPattern As Short
    ''' <summary>
    ''' Row positions matter: sApartElement maps rows 1 to 9 to VERB, 10 and 11 to ADJ, and 13 and
    ''' 14 to PREP, so reordering case 99 in gGetLvTable changes how parts are read.
    ''' </summary>
    Public PatternTbl() As String

    ''' <summary>
    ''' Four-character flag string that gReadFile resets to "0000" before each line. sApartElement
    ''' sets character 1 for an unknown part, 3 for a bad value in column 8, and 4 for an unknown or
    ''' excess meaning name; any change causes a log entry.
    ''' </summary>
    Private LvErr As String

    Public Sub New()

        ' Part 99 yields the combined 17-row table that sApartElement relies on; the return value
        ' is its length.
        nPattern = gGetLvTable(99, PatternTbl)

    End Sub

    ''' <summary>
    ''' Linear search for the row whose name field equals pat. It returns that row's field 1, or ""
    ''' when nothing matches; for example, "VT" returns "N1 buy N2".
    ''' </summary>
    Public Function gGetPattern(ByVal pat As String) As String

        gGetPattern = ""

        For ix As Integer = 0 To nPattern - 1
            Dim pater() As String = Split(PatternTbl(ix), "/")
            If pat = pater(0) Then
                gGetPattern = pater(1)
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Replaces tbl with a fresh array for the given part code and returns its length; part 2, for
    ''' example, gives 10 verb rows with the unspecified row at index 0. For a code not listed, tbl
    ''' is left as passed and its current length is returned.
    ''' </summary>
    Public Function gGetLvTable(ByVal part As Integer, ByRef tbl() As String) As Short

        Select Case part

            Case 0                      'none
                ReDim tbl(0)
                tbl(0) = cstLvNone

            Case 1                      'noun
                ReDim tbl(0)
                tbl(0) = cstLvNoun

            Case 2                      'verb
                ReDim tbl(9)
                tbl(0) = cstLvVnone
                tbl(1) = cstLvVi
                tbl(2) = cstLvViprep
                tbl(3) = cstLvVipart
                tbl(4) = cstLvVipartprep
                tbl(5) = cstLvVt
                tbl(6) = cstLvVtprep
                tbl(7) = cstLvVtpart
                tbl(8) = cstLvVtpartprep
                tbl(9) = cstLvVtr

            Case 3                      'adj
                ReDim tbl(2)
                tbl(0) = cstLvAnone
                tbl(1) = cstLvAdj
                tbl(2) = cstLvAdjprep

            Case 4                      'adv
                ReDim tbl(0)
                tbl(0) = cstLvAdv

            Case 5                      'prep
                ReDim tbl(2)
                tbl(0) = cstLvPnone
                tbl(1) = cstLvPrepa
                tbl(2) = cstLvPrepv

            Case 6                      'Conjugation
                ReDim tbl(0)
                tbl(0) = cstLvConj

            Case 7                      'Particle(助詞)
                ReDim tbl(0)
                tbl(0) = cstLvPP

            Case 99     ' Design version : 汎用リストレコードの設計のために
                ReDim tbl(16)           ' まだ実在しない語を含む抜粋

                tbl(0) = cstLvNoun
                tbl(1) = cstLvVi
                tbl(2) = cstLvViprep
                tbl(3) = cstLvVipart
                tbl(4) = cstLvVipartprep
                tbl(5) = cstLvVt
                tbl(6) = cstLvVtprep
                tbl(7) = cstLvVtpart
                tbl(8) = cstLvVtpartprep
                tbl(9) = cstLvVtr
                tbl(10) = cstLvAdj
                tbl(11) = cstLvAdjprep
                tbl(12) = cstLvAdv
                tbl(13) = cstLvPrepa
                tbl(14) = cstLvPrepv
                tbl(15) = cstLvConj
                tbl(16) = cstLvPP

        End Select

        gGetLvTable = tbl.Length

    End Function

    '	gGetMeaning() : 意味コードの変換
    '
    Public Sub gGetMeaning(ByVal req As String, _
                           ByRef mncode As Integer, _
                           ByRef mnstr As String)

        ' "J" and "E" read mncode as an index into the Japanese or English list and write the name
        ' to mnstr. "JC" and "EC" do the reverse, setting mncode to the first matching index or
        ' -1; for example, "EC" with "human" gives 2. Any other req leaves both arguments
        ' unchanged.
        Select Case req                             '' from Logovista Code
            Case "J"
                ' mncode has to lie in 0 to 26 for these lookups.
                mnstr = Mtable(mncode)
            Case "E"
                mnstr = Mtable_E(mncode)

            Case "JC"
                ' Set before the search so that a name with no match comes back as -1, which
                ' sApartElement treats as flag 4.
                mncode = -1
                For ix As Integer = 0 To Mtable.GetUpperBound(0)
                    If mnstr = Mtable(ix) Then
                        mncode = ix
                        Exit For
                    End If
                Next ix
            Case "EC"
                mncode = -1
                For ix As Integer = 0 To Mtable_E.GetUpperBound(0)
                    If mnstr = Mtable_E(ix) Then
                        mncode = ix
                        Exit For
                    End If
                Next ix

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Turns a meaning mask into names: each '@' at position n adds category n from the list chosen
    ''' by tbl, joined by sep, and other characters are ignored. For mask "x@x@" followed by x's,
    ''' with tbl "E" and sep " ", the result is "animate personname".
    ''' </summary>
    Public Function gGetMeaningString(ByVal tbl As String, ByVal mcode As String, ByVal sep As String) As String

        Dim wkstr As String = ""
        Dim mean As String = ""
        Dim ix As Integer
        Dim mn As Char

        For ix = 0 To mcode.Length - 1
            mn = mcode(ix)
            If CType(mn, String) = "@" Then
                ' ix is passed ByRef, but with tbl "J" or "E" the called branch only reads it, so
                ' the loop position is not disturbed.
                gGetMeaning(tbl, ix, wkstr)
                mean = mean & sep & wkstr
            End If
        Next ix

        ' Every name was added with a leading separator, so the first sep.Length characters are
        ' dropped: " animate personname" becomes "animate personname".
        If mean <> "" Then
            mean = Right(mean, mean.Length - sep.Length)
        End If

        gGetMeaningString = mean
    End Function

    '
    '	gReadFile() : ファイルから読み込み
    '		引数 :  デポジットキーパー
    '				デポジットＩＤ
    '				ファイル名
    '		返値 :
    '
    Public Function gReadFile(ByVal MyKeeper As TermDepositKeeper, _
                              ByVal depo As Integer, _
                              ByVal fname As String, _
                              ByVal prg As System.Windows.Forms.ToolStripProgressBar) As Integer

        Dim InputString As String
        Dim lvstr() As String

        Dim ix, wkL As Integer
        Dim iy As Integer
        Dim max As Integer

        Dim ent As xTerminology.TerminologyItem_A

        ' The bar's range is the file size in bytes, and it advances by each line's character
        ' count without its line break, as a rough measure of progress.
        max = FileLen(fname)

        prg.Minimum = 1
        prg.Maximum = prg.Minimum + max + 1
        prg.Visible = True

        prg.Value = prg.Minimum
        iy = 1

        Dim lg As New xTerminology.Logger
        lg.gLogReady(fname)

        ' FreeFile picks an unused file number for the VB file functions; the same number is
        ' closed after the loop.
        Dim LvxNum As Integer = FreeFile()
        FileOpen(LvxNum, fname, OpenMode.Input)

        ' ヘッダー読み飛ばし
        InputString = LineInput(LvxNum)

        ' The line read just before this loop is discarded as the header, matching the single
        ' header line that gWriteFile writes.
        While Not EOF(LvxNum)
            InputString = LineInput(LvxNum)
            ' Reset for each line, so each logged code reflects only the flags sApartElement set
            ' for that line.
            LvErr = "0000"
            wkL = InputString.Length

            lvstr = sApartElement(InputString)

            ent = New xTerminology.TerminologyItem_A(0, lvstr)

            If LvErr <> "0000" Then
                ' ix counts the lines already added, so ix + 1 is the 1-based record number after
                ' the header.
                lg.gPutLog(LvErr, ix + 1, ent.Eword, ent.Jword)
            End If

            ' A return of -1 from gAdd ends the import, and that line is not counted, so the
            ' function returns the number of entries actually added.
            If MyKeeper.gAdd(depo, ent) = -1 Then
                Exit While
            End If

            ent = Nothing
            iy = iy + wkL
            prg.Value = iy
            ix = ix + 1
        End While


        ' 後処理
        prg.Visible = False
        FileClose(LvxNum)
        lg.gCloseLog()

        gReadFile = ix

    End Function

    '
    '   gWriteFile() : ファイルへの書き出し
    '       指定項目を書きだし
    '
    Public Sub gWriteFile(ByVal items As ArrayList, _
                          ByVal fname As String, _
                          ByVal prg As System.Windows.Forms.ToolStripProgressBar, _
                          Optional ByVal sel As Boolean = False)

        Dim ix As Integer

        Dim partstr() As String = Nothing
        Dim ent As xTerminology.TerminologyItem_A

        Dim Appending As Integer = FreeFile()
        ' OpenMode.Output creates fname or replaces its contents.
        FileOpen(Appending, fname, OpenMode.Output)

        prg.Minimum = 1
        prg.Maximum = prg.Minimum + items.Count + 1
        prg.Visible = True

        prg.Value = prg.Minimum
        Application.DoEvents()


        Cursor.Current = Cursors.WaitCursor
        ' This header is the one line that gReadFile skips on import.
        PrintLine(Appending, ";;LVEJ User Dictionary Text File Format version A.1")

        For ix = 0 To items.Count - 1
            ent = CType(items(ix), xTerminology.TerminologyItem_A)

            Dim num As Integer
            ' partstr にリスト化
            If Not sel Then
                num = sPackLvEntry(ent, partstr)

                For iz As Integer = 0 To num
                    PrintLine(Appending, partstr(iz))
                Next
            Else
                ' With sel set, only entries whose part is exactly "NOUN" are written; the others
                ' are skipped but still advance the bar.
                If ent.part = "NOUN" Then
                    num = sPackLvEntry(ent, partstr)

                    For iz As Integer = 0 To num
                        PrintLine(Appending, partstr(iz))
                    Next

                End If

            End If
            prg.Value = ix + 1
        Next ix

        ' 後処理
        prg.Visible = False
        FileClose(Appending)
    End Sub

    '
    '	sApartElement() : 1行をフィールドごとに分割
    '
    Private Function sApartElement(ByVal strg As String) As System.Array

        ' Produces the 27-slot field array for TerminologyItem_A from file columns 0 to 18, read
        ' in the order sPackLvEntry writes them; problems found are recorded in LvErr.
        Dim pool() As String
        Dim wokstr(26) As String

        Dim extra As String
        Dim ix As Integer
        Dim STrm As String = """"

        ' 最初にcsv形式のタグを含む部分をはずす
        extra = vbTab
        ' Splits the line on tabs, with a double quote passed to gUnpack as the quoting character.
        pool = xtCsvFormatter.gUnpack(strg, extra, STrm)
        ' Sizing to 21 slots lets short lines be read without index errors: missing columns are
        ' Nothing, which compares equal to "" in the tests below, and columns past index 20 are
        ' dropped.
        ReDim Preserve pool(20)

        wokstr(0) = Trim(pool(0))
        wokstr(2) = Trim(pool(1))

        '' 品詞名のフィールド長チェック必要(pattbr)
        For ix = 0 To nPattern - 1
            Dim pater() As String = Split(PatternTbl(ix), "/")

            ' The matching row's position decides the part. Rows 1 to 9 become VERB, rows 10 and
            ' 11 ADJ, and rows 13 and 14 PREP, each keeping the file name as the pattern in slot
            ' 13; NOUN, ADV, CONJ and PP are stored as the part with no pattern. For example,
            ' "VT_prep" matches row 6 and gives part "VERB" with pattern "VT_prep".
            If pool(2) = pater(0) Then
                If ix > 0 And ix < 10 Then
                    wokstr(13) = pool(2)
                    wokstr(1) = "VERB"
                    Exit For
                ElseIf ix = 10 Or ix = 11 Then
                    wokstr(13) = pool(2)
                    wokstr(1) = "ADJ"
                    Exit For
                ElseIf ix = 13 Or ix = 14 Then
                    wokstr(13) = pool(2)
                    wokstr(1) = "PREP"
                    Exit For
                Else
                    wokstr(1) = pool(2)
                    Exit For
                End If
            End If
        Next

        ' After a loop with no match, ix equals nPattern. Unmatched parts, including an empty one,
        ' set flag 1; "VERB" (a verb written with no pattern) is not flagged and reads as a verb.
        If ix = nPattern AndAlso pool(2) <> "VERB" Then
            Mid(LvErr, 1, 1) = "1"
            wokstr(1) = ""
            wokstr(13) = ""
        ElseIf ix = nPattern Then
            wokstr(1) = "VERB"
        End If

        wokstr(3) = ""                '語幹(Stem 1-3)
        wokstr(4) = ""
        wokstr(5) = ""

        ' Columns 3 to 6 are the four flection fields that sPackLvEntry writes.
        wokstr(6) = pool(3)     ' 同格(flth)
        wokstr(7) = pool(4)
        wokstr(8) = pool(5)
        wokstr(9) = pool(6)
        wokstr(10) = ""               ' 助詞
        wokstr(11) = ""
        wokstr(12) = ""

        ' sPackLvEntry writes ent.Particle1 in column 7.
        wokstr(16) = pool(7)          ' 句型(pattern)

        ' 構文タイプ(ctype)
        If pool(8) = "" Or pool(8) = "P" Or pool(8) = "A" Then
            ' sPackLvEntry writes "N" in column 8 for an empty priority, and that "N" is stored
            ' here as "". The values "", "P" and "A" are kept, and any other value sets flag 3 and
            ' is stored as "".
            wokstr(14) = pool(8)
        ElseIf pool(8) = "N" Then
            wokstr(14) = ""
        Else
            Mid(LvErr, 3, 1) = "1"
            wokstr(14) = ""
        End If

        wokstr(15) = pool(9)          ' AnotherForm

        ' Column 10 pairs with Stat1, which sPackLvEntry fills with "0" when empty; an empty value
        ' read here defaults to "0" as well.
        If IsDBNull(pool(10)) OrElse pool(10) = "" Then
            wokstr(21) = "0"
        Else
            wokstr(21) = pool(10)
        End If

        ' Columns 11 to 14 pair with Stat2 to Stat5, and column 15 pairs with Particle2 in the
        ' written line.
        wokstr(22) = pool(11)
        wokstr(23) = pool(12)
        wokstr(24) = pool(13)
        wokstr(25) = pool(14)

        ' 文型その他
        wokstr(17) = pool(15)

        Dim syub As String
        Dim Sint As Integer
        ' Each meaning mask starts as 27 'x' characters, one per category in Mtable_E.
        syub = StrDup(27, "x")

        '// 意味1からの変換
        If pool(16) <> "" Then
            Dim spl() As String
            Dim p As Integer
            ' Column 16 holds space-separated English category names, and each found name sets '@'
            ' at its index + 1 because Mid is 1-based; "animate human" gives "x@@" followed by 24
            ' 'x'. An unknown name sets flag 4, including an empty piece produced by two adjacent
            ' spaces.
            spl = Split(pool(16), " ")
            p = UBound(spl)
            ' More than 27 names sets flag 4, and only the first 27 are read; a repeated name sets
            ' the same position again.
            If p > 26 Then
                Mid(LvErr, 4, 1) = "1"
                p = 26
            End If

            For ix = 0 To p
                gGetMeaning("EC", Sint, spl(ix))
                If Sint <> -1 Then
                    Mid(syub, Sint + 1, 1) = "@"
                Else
                    Mid(LvErr, 4, 1) = "1"
                End If
            Next
        End If
        wokstr(18) = syub

        ' Columns 17 and 18 go through the same conversion into slots 19 and 20. Reusing ix works
        ' because the part lookup above is finished with it.
        syub = StrDup(27, "x")
        '// 意味2からの変換
        If pool(17) <> "" Then
            Dim spl() As String
            Dim p As Integer
            spl = Split(pool(17), " ")
            p = UBound(spl)
            If p > 26 Then
                Mid(LvErr, 4, 1) = "1"
                p = 26
            End If

            For ix = 0 To p
                gGetMeaning("EC", Sint, spl(ix))
                If Sint <> -1 Then
                    Mid(syub, Sint + 1, 1) = "@"
                Else
                    Mid(LvErr, 4, 1) = "1"
                End If
            Next ix
        End If
        wokstr(19) = syub

        syub = StrDup(27, "x")
        '// 意味3からの変換
        If pool(18) <> "" Then
            Dim spl() As String
            Dim p As Integer
            spl = Split(pool(18), " ")
            p = UBound(spl)
            If p > 26 Then
                Mid(LvErr, 4, 1) = "1"
                p = 26
            End If

            For ix = 0 To p
                gGetMeaning("EC", Sint, spl(ix))
                If Sint <> -1 Then
                    Mid(syub, Sint + 1, 1) = "@"
                Else
                    Mid(LvErr, 4, 1) = "1"
                End If
            Next
        End If
        wokstr(20) = syub

        ' Fills the slots not assigned above with "", which covers slot 13 for parts without a
        ' pattern and slot 26 on every line, so every returned slot holds a string.
        For ix = 0 To wokstr.Length - 1             ' おまじない
            If wokstr(ix) Is Nothing Then
                wokstr(ix) = ""
            End If
        Next
        pool = Nothing
        Return wokstr
    End Function

    ''' <summary>
    ''' Builds the output lines for one entry in lvstr and returns the last index used. It also
    ''' writes defaults into ent itself: Stat1 to Stat5 become "0" when empty, an empty Priority
    ''' becomes "N", and an ADJ loses its four flections, so the caller's item changes too.
    ''' </summary>
    Private Function sPackLvEntry(ByRef ent As xTerminology.TerminologyItem_A, ByRef lvstr() As String) As Integer

        Dim Limit As Integer
        Dim ix As Integer
        Dim jword() As String
        Dim ptn As String
        Dim mn1 As String
        Dim mn2 As String
        Dim mn3 As String

        ' 必要でも設定されない属性のデフォルト設定
        If ent.Stat1 = "" Then ent.Stat1 = "0"
        If ent.Stat2 = "" Then ent.Stat2 = "0"
        If ent.Stat3 = "" Then ent.Stat3 = "0"
        If ent.Stat4 = "" Then ent.Stat4 = "0"
        If ent.Stat5 = "" Then ent.Stat5 = "0"

        ' One line is written per '|'-separated translation; Jword "a|b" gives two lines that
        ' differ only in column 1, and a return value of 1.
        jword = Split(ent.Jword, "|")
        Limit = UBound(jword)
        ' If Split returns no elements, one empty translation is used so that at least one line is
        ' produced.
        If Limit = -1 Then
            ReDim jword(1)
            jword(0) = ""
            Limit = 0
        End If

        ' 品詞の設定
        Select Case ent.part
            ' Column 2 carries the pattern name, which sApartElement maps back to a part. A VERB
            ' with no pattern writes "VERB", which the reader accepts; an ADJ writes "ADJ", itself
            ' a PatternTbl row; and a PREP writes "PREPA".
            Case "VERB"
                If ent.Pattern = "" Then
                    ptn = "VERB"
                Else
                    ptn = ent.Pattern
                End If
            Case "ADJ"
                If ent.Pattern = "" Then
                    ''' !!!!! education:1 の処理:f1, f2, f3, f4 = "" への強制上書き 品詞= "",
                    ptn = "ADJ"
                Else
                    ptn = ent.Pattern
                End If
                ' For every ADJ the flections are cleared on ent itself, so the values are lost
                ' from the item as well as from the file.
                ent.Flection1 = ""
                ent.Flection4 = ""
                ent.Flection2 = ""
                ent.Flection3 = ""
            Case "PREP"
                If ent.Pattern = "" Then
                    ptn = "PREPA"
                Else
                    ptn = ent.Pattern
                End If
            Case Else
                ptn = ent.part
        End Select

        ' The reader turns "N" back into an empty priority.
        If ent.Priority = "" Then
            ent.Priority = "N"
        End If

        ' 意味コードから訳語の生成
        mn1 = gGetMeaningString("E", ent.Meaning1, " ")
        ' Masks become space-separated English names, the form that sApartElement splits on spaces
        ' and looks up with "EC".
        mn2 = gGetMeaningString("E", ent.Meaning2, " ")
        mn3 = gGetMeaningString("E", ent.Meaning3, " ")

        '' 複数 日本語訳が設定されている場合は その複数行を生成
        For ix = 0 To Limit
            ' 行レコードの生成
            ReDim Preserve lvstr(ix + 1)
            ' ReDim Preserve keeps the earlier lines and leaves one spare slot beyond ix. The 19
            ' tab-joined columns are in the order sApartElement reads them.
            lvstr(ix) = ent.Eword & _
                        vbTab & Trim(jword(ix)) & _
                        vbTab & ptn & _
                        vbTab & ent.Flection1 & _
                        vbTab & ent.Flection2 & _
                        vbTab & ent.Flection3 & _
                        vbTab & ent.Flection4 & _
                        vbTab & ent.Particle1 & _
                        vbTab & ent.Priority & _
                        vbTab & ent.AnotherForm & _
                        vbTab & ent.Stat1 & _
                        vbTab & ent.Stat2 & _
                        vbTab & ent.Stat3 & _
                        vbTab & ent.Stat4 & _
                        vbTab & ent.Stat5 & _
                        vbTab & ent.Particle2 & _
                        vbTab & mn1 & _
                        vbTab & mn2 & _
                        vbTab & mn3
        Next ix
        sPackLvEntry = Limit

    End Function

End Class
