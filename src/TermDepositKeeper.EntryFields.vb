' Converts one delimited import line into a 27-slot string array of term attributes, marking
' rejected fields by writing "1" into fixed positions of the shared LvErr string. It prepares
' TerminologyItem_A entries for transfer: it generates inflections, clears or copies fields
' according to TermEditTransferOption flags, and clones an entry for each Jword segment. It also
' searches a deposit's TerminologyItems, starting from the index gFindTopDeposit returns and
' treating the items as ordered by Eword. One search moves the grid to a typed prefix. Two others
' find a duplicate and leave it in the shared DupEntry and m_DupIndex for the caller to read
' afterwards.
Option Strict Off
Option Explicit On

Imports xTerminology
Imports xTerminology.TerminologyModule
Imports xTerminology.TerminologyItem_A
Imports xTerminology.xtCommonSubroutine
Imports xTerminology.xtCommonVariable
Imports System.Data.OleDb
Imports xTerminology.xtDefinition
Imports TermEdit.TermEditMainModule
Imports System.Data.SqlClient

Partial Public Class TermDepositKeeper

    ''' <summary>
    ''' Splits the line with gUnpack, then copies the fields into strLvArr in a different order.
    ''' Input field 2 (part of speech) goes to slot 1, field 1 to slot 2, field 12 to slot 3 and
    ''' field 11 to slot 4. Fields 3 to 10 move up by two into slots 5 to 12, fields 13 to 20 keep
    ''' their index, and slots 21 to 26 are returned empty.
    ''' </summary>
    Private Function sApartElement(ByVal strg As String, ByVal recfmt As Integer) As Array
        '
        'ＣＳＶ形式の文字列を属性に分解し，ＴＥＲＭ形式に再編集する
        'RECFMT=  0: 英和電子辞書システム
        '         1: MBR形式登録
        '         2: ＣＳＶ一括登録 英数部分全角
        '         3: ＣＳＶ一括登録 英数部分半角（括弧も）
        '         4: ＣＳＶ一括登録 角かっこだけが全角
        '         5: ＣＳＶ一括登録 「，」形式 単語集の区切記号変更後
        '         6: ＣＳＶ一括登録 「，」形式 変更前
        '         7: ＣＳＶ一括登録 日本語書式
        '
        Dim dimFw(), strLvArr(26) As String
        Dim strDlmt As String
        Dim qq, k, kk As Integer
        Dim dimStr() As String
        Dim Sep As Char
        Dim charQuote As String

        charQuote = ControlChars.Quote
        ' Only the xtDual and xtMono formats are split on commas; every other recfmt value is
        ' split on tabs, with the double quote as the quoting character.
        If recfmt = TermFormat.xtDual OrElse recfmt = TermFormat.xtMono Then
            '「，」形式
            strDlmt = ","
        Else
            strDlmt = ControlChars.Tab
        End If
        dimFw = clsCsvFormatter.gUnpack(strg, strDlmt, charQuote)
        ' Pads or cuts the field list to exactly 21 entries (indexes 0 to 20), so a short line can
        ' be read up to index 20 without an index error, and fields past index 20 are dropped.
        ' Padded entries are Nothing, which VB compares equal to "" and which Trim and Len treat
        ' as empty.
        ReDim Preserve dimFw(20)

        '属性のシリアル番号を振る
        '０  見出し語を記録
        strLvArr(0) = Trim(dimFw(0))
        '１  品詞情報がないときの処理 2004/5/26 追加
        If strLvArr(0) = "" Then Mid(LvErr, 1, 1) = "1"

        ' LogoVistt takes English part names as they are, while every other format takes Japanese
        ' names and converts them. Both checks accept an empty part, so flag 2 is set only for an
        ' unrecognised non-empty name.
        If recfmt = TermFormat.LogoVistt Then
            If sCheckPart(dimFw(2)) = True Then
                strLvArr(1) = dimFw(2)
            Else
                Mid(LvErr, 2, 1) = "1"
                strLvArr(1) = ""
            End If
            '品詞が和訳語されていたら英訳語に変換
        ElseIf sCheckPartJ(dimFw(2)) = True Then
            ' For all other formats the Japanese name must pass sCheckPartJ before it is mapped by
            ' cTransPartJE; an empty part also passes and is handed to cTransPartJE.
            strLvArr(1) = cTransPartJE(dimFw(2))
        Else
            Mid(LvErr, 2, 1) = "1"
            strLvArr(1) = ""
        End If

        '2004/5/26 追加終わり
        '
        '
        strLvArr(2) = Trim(dimFw(1)) '８ レベル 2014/1/22    9:59:07Modified
        strLvArr(3) = Trim(dimFw(12)) '原語分離   2012/11/8    9:35:42Modified
        strLvArr(4) = dimFw(11) '３ 和訳語   2014/1/16   14:29:36Modified
        strLvArr(5) = dimFw(3) '呼称      2014/1/16   14:31:06Modified
        strLvArr(6) = dimFw(4) '定義      2014/1/16   14:31:35Modified
        strLvArr(7) = dimFw(5) '文脈      2014/1/16   14:32:05Modified
        strLvArr(8) = dimFw(6) '情報源      2014/1/16   14:33:47Modified
        strLvArr(9) = dimFw(7) '用例      2014/1/16   14:34:34Modified
        strLvArr(10) = dimFw(8) '参考情報      2014/1/16   14:35:08Modified
        strLvArr(11) = dimFw(9) '英訳2      2014/1/16   14:35:41Modified
        strLvArr(12) = dimFw(10) '英訳3      2014/1/16   14:36:10Modified

        ' Compares field 13 with the class name of each PatternTbl row, which is the text before
        ' the row's first "/". When no row matches, the loop ends with qq equal to nPattern, which
        ' the test below relies on. With nPattern zero the body never runs, so any non-empty class
        ' is rejected.
        For qq = 0 To clsLogovista.nPattern - 1
            'パターンテーブルから分類の読出し
            dimStr = Split(clsLogovista.PatternTbl(qq), "/")
            '分類のチェック
            If dimFw(13) = dimStr(0) Then Exit For
        Next
        '２  分類がパターンテーブルになければ登録
        If dimFw(13) <> "" And qq = clsLogovista.nPattern Then
            'nPattern=1の追加 3/15   15:36:05
            Mid(LvErr, 3, 1) = "1"
            ' An unknown class is dropped and sets flag position 3, while an empty class is kept
            ' unchanged.
            strLvArr(13) = ""
        Else
            strLvArr(13) = dimFw(13)
        End If

        '１  文字種別をチェック
        If dimFw(14) = "" Or dimFw(14) = "P" Or dimFw(14) = "A" Then
            strLvArr(14) = dimFw(14)
        Else
            Mid(LvErr, 4, 1) = "1"
            strLvArr(14) = ""
        End If

        strLvArr(15) = dimFw(15) '助辞１   2014/1/16   14:41:47Modified
        strLvArr(16) = dimFw(16) '別語系   2014/1/16   14:42:12Modified
        strLvArr(17) = dimFw(17) 'パターン   2014/1/16   14:42:34Modified

        '１  優先度をチェック
        If dimFw(18) <> "" Then
            kk = Len(dimFw(18))
            If kk > 27 Then
                Mid(LvErr, 5, 1) = "1"
                kk = 27
                dimFw(18) = Left(dimFw(18), kk)
            End If

            For k = 1 To kk
                ' CType on a one-character string yields that character; the Mid statement below
                ' overwrites it in place, so the field keeps its length.
                Sep = CType(Mid(dimFw(18), k, 1), Char)
                If Sep <> "x" And Sep <> "@" Then
                    Mid(LvErr, 5, 1) = "1"
                    Mid(dimFw(18), k, 1) = "x"
                End If
            Next
        End If
        strLvArr(18) = dimFw(18) '　優先度   2014/1/16   14:43:19Modified

        '１  意味区分1をチェック
        If dimFw(19) <> "" Then
            kk = Len(dimFw(19))
            If kk > 27 Then
                Mid(LvErr, 5, 1) = "1"
                kk = 27
                dimFw(19) = Left(dimFw(19), kk)
            End If

            For k = 1 To kk
                Sep = CType(Mid(dimFw(19), k, 1), Char)
                If Sep <> "x" And Sep <> "@" Then
                    Mid(LvErr, 5, 1) = "1"
                    Mid(dimFw(19), k, 1) = "x"
                End If
            Next
        End If
        strLvArr(19) = dimFw(19) '意味区分１   2014/1/16   14:44:36Modified

        '１  意味区分2をチェック
        If dimFw(20) <> "" Then
            kk = Len(dimFw(20))
            If kk > 27 Then
                Mid(LvErr, 5, 1) = "1"
                kk = 27
                dimFw(20) = Left(dimFw(20), kk)
            End If

            For k = 1 To kk
                Sep = CType(Mid(dimFw(20), k, 1), Char)
                If Sep <> "x" And Sep <> "@" Then
                    Mid(LvErr, 5, 1) = "1"
                    Mid(dimFw(20), k, 1) = "x"
                End If
            Next
        End If
        strLvArr(20) = dimFw(20) '意味区分２    2012/11/9   10:14:04Modified

        ' These five slots are never read from the input.
        strLvArr(21) = "" '変換区分 30/1/14/（火） 15:30:58 *****
        strLvArr(22) = "" '意味区分３ 2016/01/23
        strLvArr(23) = "" '意味区分４
        strLvArr(24) = "" '品詞２
        strLvArr(25) = "" '品詞３

        '属性に値がはいっていないものを空白にして返す
        For k = 0 To strLvArr.Length - 1
            If strLvArr(k) Is Nothing Then strLvArr(k) = ""
        Next

        dimFw = Nothing
        Return (strLvArr)

    End Function

    '品詞名チェック
    Private Function sCheckPart(ByVal p As String) As Boolean

        ' An empty part counts as valid, so a blank part of speech never raises the flag in
        ' sApartElement.
        If p = "" OrElse _
        p = "NOUN" OrElse _
        p = "VERB" OrElse _
        p = "ADJ" OrElse _
        p = "ADV" OrElse _
        p = "PREP" OrElse _
        p = "CONJ" OrElse _
        p = "PP" Then

            Return True
        Else
            Return False
        End If
    End Function


    '品詞名（和）チェック
    Private Function sCheckPartJ(ByVal p As String) As Boolean

        ' Accepts the empty string and the same seven parts as sCheckPart, written in Japanese.
        If p = "" OrElse _
        p = "名詞" OrElse _
        p = "動詞" OrElse _
        p = "形容詞" OrElse _
        p = "副詞" OrElse _
        p = "前置詞" OrElse _
        p = "接続詞" OrElse _
        p = "前置詞句" Then

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Acts only when AutoPartGeneration is Transfer_Action. A blank part becomes NOUN: Flection1
    ''' is replaced by the plural form from cAppend_S and Flection2 to Flection4 are cleared, even
    ''' if they held values. An existing NOUN or VERB is filled in only when all four inflections
    ''' are empty, and any other part is left as it is.
    ''' </summary>
    Private Sub sGenPartInfo(ByRef MyEntry As TerminologyItem_A, ByVal OptionTransfer As TermEditTransferOption)
        Dim ing, ed, Part, PartO As String
        ing = "" : ed = "" : Part = "" : PartO = ""

        '品詞が空白の場合代替語に複数形語尾をつけ品詞をNOUNとしてフレクションに登録する
        If OptionTransfer.AutoPartGeneration = TransferActions.Transfer_Action AndAlso MyEntry.part = "" Then
            MyEntry.part = "NOUN"
            MyEntry.Flection1 = cAppend_S(MyEntry.Eword, MyEntry.part)
            MyEntry.Flection2 = ""
            MyEntry.Flection3 = ""
            MyEntry.Flection4 = ""

            Exit Sub
        End If

        If OptionTransfer.AutoPartGeneration = TransferActions.Transfer_Action AndAlso MyEntry.part = "NOUN" Then
            If MyEntry.Flection1 = "" AndAlso MyEntry.Flection2 = "" AndAlso MyEntry.Flection3 = "" AndAlso MyEntry.Flection4 = "" Then

                'フレクションを取り除いた代替語が有効で品詞が空白の場合，複数形語尾を付けて名詞としてフレクションに登録する
                MyEntry.Flection1 = cAppend_S(MyEntry.Eword, MyEntry.part)
                MyEntry.Flection2 = ""
                MyEntry.Flection3 = ""
                MyEntry.Flection4 = ""

                Exit Sub
            End If
            '品詞がVERBで過去形が空白の場合に過去形を自動生成する
        ElseIf OptionTransfer.AutoPartGeneration = TransferActions.Transfer_Action AndAlso MyEntry.part = "VERB" Then
            If MyEntry.Flection1 = "" AndAlso MyEntry.Flection2 = "" AndAlso MyEntry.Flection3 = "" AndAlso MyEntry.Flection4 = "" Then

                '変換したフレクションが挿入されていないため従来どおり動詞の変化形語尾を生成する
                cVerb(MyEntry.Eword, Part, PartO, ed, ing)

                '重複部分を除去する
                cOmitDup(Part, PartO, ed, ing)

                MyEntry.Flection1 = Part
                MyEntry.Flection2 = PartO
                MyEntry.Flection3 = ed
                MyEntry.Flection4 = ing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each Inherit flag equal to 0 clears the matching fields of MyEntry, and any other value
    ''' keeps them. Clearing the part also clears the four inflections and the particle, other-form,
    ''' pattern, priority and meaning fields. For Original and TermClass, a nonzero Inherit flag
    ''' together with a zero Source flag replaces the kept value with od or af.
    ''' </summary>
    Sub sGetInheritant(ByRef MyEntry As TerminologyItem_A, ByVal od As String, _
    ByVal OptionTransfer As TermEditTransferOption, ByVal af As String)
        With MyEntry
            If OptionTransfer.InheritJword = 0 Then .Jword = ""

            If OptionTransfer.InheritPart = 0 Then
                .part = ""
                .Flection1 = "" : .Flection2 = "" : .Flection3 = "" : .Flection4 = ""
                .Particle1 = "" : .AnotherForm = "" : .Pattern = "" : .Particle2 = ""
                .Priority = "" : .Meaning1 = "" : .Meaning2 = "" : .Meaning3 = ""
            End If

            '用例を継承するかどうか判定
            If OptionTransfer.InheritExample = 0 Then .Example = ""

            '原文資料を継承するかどうか判定

            If OptionTransfer.InheritOriginal = 0 Then
                .Original = "" : End If

            ' The empty Then branch means od is only considered when the original is inherited.
            If OptionTransfer.InheritOriginal = 0 Then
            Else
                If OptionTransfer.SourceOriginalDoc = 0 Then
                    .Original = od
                End If
            End If

            '略称を継承するかどうか判定
            If OptionTransfer.InheritAbrv = 0 Then .Abbreviation = ""

            '分類を継承するかどうか判定

            If OptionTransfer.InheritClass = 0 Then
                .TermClass = "" : Else
                If OptionTransfer.SourceClass = 0 Then
                    .TermClass = af
                End If
            End If

            'レベルを継承するかどうか判定
            If OptionTransfer.InheritLevel = 0 Then .Level = ""
            'レターを継承するかどうか判定

            If OptionTransfer.InheritCase = 0 Then
                .Letter = ""
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns one clone of ent for each segment of its Jword, and each clone's Jword is set to
    ''' that segment trimmed.
    ''' </summary>
    Private Function sSplitJword(ByVal ent As TerminologyItem_A, ByVal opt As Short) As TerminologyItem_A()
        '---------------------------------------------------------------------------------
        ' 機能 : 対訳語を英訳語数と同じ数に分割してエントリーを作成し配列に返す
        '
        ' 形式 : object = sSplitJword( ent , opt )
        '
        ' 戻値 : object  （ Entry ）
        '
        ' 引数 : ent     - R   ,Entry    :基になるエントリー
        '        opt     - R   ,Short    :処理オプション 0=一般用語入力 1=対訳集
        '

        Dim k As Integer
        Dim sep As String = ""
        Dim ss() As String
        Dim o() As TerminologyItem_A

        '複数の単語ごとに同じ項目を複写（対訳集の場合は「|」で区切る）
        If opt = TermTransferUnit.TransferJwordwise Then
            sep = "|"
        End If

        ' Without the jword-wise option sep stays "", and VB Split with an empty delimiter returns
        ' the whole Jword as one element, so only one clone results. With the option, "a | b"
        ' yields two clones whose Jword is "a" and "b". An empty Jword still yields one clone with
        ' an empty Jword.
        ss = Split(ent.Jword, sep)

        ReDim o(ss.Length - 1)

        For k = 0 To ss.Length - 1
            '逆変換用のエントリを複製
            o(k) = ent.Clone

            o(k).Jword = Trim(ss(k))

        Next

        Return (o)

    End Function


    Sub gSetDisplayPosition(ByVal depo As Integer, ByVal wd As String)
        '---------------------------------------------------------------------------------
        ' 機能 : 専用コントロールのインターフェースと同期させる
        '
        ' 形式 : Call gSetDisplayPosition( depo, wd )
        '
        ' 戻値 : なし
        '
        ' 引数 : depo    - R   ,Integer  :訳語倉庫インデックス
        '
        '        wd      - R   ,String   :頭文字入力された検索語
        '

        Dim et As TerminologyItem_A = Nothing
        Dim tmp As String
        Dim i, II As Integer

        ' EventDisabled stays True while the deposit is switched and the grid is moved. The
        ' Finally block clears it again, even when the early Exit Sub or an error leaves the Try.
        Try
            EventDisabled = True
            If TermDeposit(depo).TerminologyItems.Count = 0 Then Exit Sub
            tmp = wd
            tmp = cCutOut(tmp, """")
            II = gFindTopDeposit(depo, tmp)
            ' Scanning from gFindTopDeposit's index, the loop stops at the first item whose Eword,
            ' cut to the length of the search word, compares equal to or after it, ignoring case.
            ' Example: searching "ab" over "aa" and "abc", the first item gives "aa", which sorts
            ' before "ab", and the second gives "ab" and is chosen. If no item qualifies,
            ' m_CurrentIndex ends on the last item scanned.
            For i = II To TermDeposit(depo).TerminologyItems.Count - 1
                m_CurrentIndex = i
                et = CType(TermDeposit(depo).TerminologyItems(m_CurrentIndex), TerminologyItem_A)

                If StrComp(tmp, Left(et.Eword, tmp.Length), CompareMethod.Text) <= 0 Then Exit For

            Next i
            ' gSwitchDeposit receives the chosen index before the grid's current cell is moved to
            ' the same row.
            Call gSwitchDeposit(depo, m_CurrentIndex)

            ' Set again after gSwitchDeposit so the selection and scroll below run with it set. The
            ' cell is made current, so the scroll and 削除/移送 (the current row) follow the jump.
            EventDisabled = True
            TermDeposit(depo).DepositDataGrid.CurrentCell = TermDeposit(depo).DepositDataGrid(0, m_CurrentIndex)
            TermDeposit(depo).DepositDataGrid.FirstDisplayedCell = TermDeposit(depo).DepositDataGrid.CurrentCell
            EventDisabled = False

            '選択された行のCurEntryのEwordでRetKeyを更新する
            If CurEntry IsNot Nothing Then
                ' RetKey shows the Eword of CurEntry as it stands after the switch.
                uiForm.RetKey.Text = CurEntry.Eword
            End If

        Catch

            ' The message joins the error number and description from the VB Err object; the
            ' Finally block still resets EventDisabled afterwards.
            MsgBox("訳語倉庫の「頭文字入力」で予期しないエラーが発生しました。" + Chr(13) + _
            "エラー番号：" & Str(Err.Number) & Space(3) & Err.Description)

        Finally
            EventDisabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Scans forward from gFindTopDeposit and stops with False as soon as ent's Eword sorts before
    ''' an item's Eword, ignoring case. A match stores the item in DupEntry and its index in
    ''' m_DupIndex. When ewd is passed, any item with an equal Eword is a duplicate; otherwise
    ''' sIsSameEntry decides, using checkitem.
    ''' </summary>
    Function gIsDuplicated(ByVal depo As Integer, ByRef checkitem As Integer, ByVal ent As TerminologyItem_A, Optional ByRef ewd As Object = Nothing) As Boolean
        '---------------------------------------------------------------------------------
        '　機能: 訳語情報項目checkitemをキーとして ent　が指定された訳語情報レコードと重複
        '       している個所を探す　checkitemがゼロの場合はすべての情報項目を比較してすべて同一の
        '       場合に重複とみなす。RANDOMANDだった時　すべての情報項目のOR条件で処理する。
        '
        '　形式: gIsDuplicated(depo,checkitem,ent,[ewd])
        '
        '　戻値: True  =　検索データが訳語情報と重複している False = 同一内容の全く含まれていない
        '　dupenent変数に重複した内容が戻される
        '　ewdには訳語情報ItmecomparerでedWordを指定しており、担当語と別語形、代替語で重複を確認
        '　する場合に前段で見つかっている_
        Dim c1 As TerminologyItem_A
        Dim LL, topsw, JJ As Integer
        gIsDuplicated = False
        ' These early exits come before DupEntry and m_DupIndex are reset. On an empty deposit or
        ' a negative start index, both keep whatever the previous search left.
        If TermDeposit(depo).TerminologyItems.Count() = 0 Then Exit Function

        topsw = gFindTopDeposit(depo, ent.Eword)
        If topsw < 0 Then Exit Function
        DupEntry = Nothing
        m_DupIndex = -1

        For JJ = topsw To TermDeposit(depo).TerminologyItems.Count - 1
            c1 = CType(TermDeposit(depo).TerminologyItems(JJ), TerminologyItem_A)
            If Not c1 Is Nothing Then
                'ディクショナリに登録された値とエントリーのeEwordを比較
                LL = StrComp(ent.Eword, c1.Eword, CompareMethod.Text)
                '比較結果がエントリーのほうが小さい場合，該当エントリーはないので帰る
                If LL = -1 Then GoTo GetOutOfGDI
                '
                If Not IsNothing(ewd) Then
                    If LL = 0 Then
                        DupEntry = c1
                        m_DupIndex = JJ
                        gIsDuplicated = True
                        GoTo GetOutOfGDI
                    End If
                End If
                ' An item with the same Eword that fails sIsSameEntry does not end the scan, so
                ' later items with an equal Eword are still checked.
                If sIsSameEntry(ent, c1, checkitem) = True Then
                    DupEntry = c1
                    m_DupIndex = JJ
                    gIsDuplicated = True
                    GoTo GetOutOfGDI
                End If

            End If
        Next

GetOutOfGDI:

    End Function

    ''' <summary>
    ''' Runs the same scan as gIsDuplicated but returns the matching index, or -1 when the scan runs
    ''' and finds no match. DupEntry and m_DupIndex are reset before the empty-deposit check, so an
    ''' empty deposit also returns -1.
    ''' </summary>
    Function gIsDuplicatedEntry(ByVal depo As Integer, ByRef checkitem As Integer, ByVal ent As TerminologyItem_A, Optional ByRef ewd As Object = Nothing) As Integer
        '---------------------------------------------------------------------------------

        Dim c1 As TerminologyItem_A
        Dim LL, tops, JJ As Integer
        DupEntry = Nothing
        m_DupIndex = -1
        If TermDeposit(depo).TerminologyItems.Count() = 0 Then Return m_DupIndex
        tops = gFindTopDeposit(depo, ent.Eword)
        If tops >= 0 Then
            For JJ = tops To TermDeposit(depo).TerminologyItems.Count - 1
                c1 = CType(TermDeposit(depo).TerminologyItems(JJ), TerminologyItem_A)
                If Not c1 Is Nothing Then
                    'ディクショナリに登録された値とエントリーのeEwordを比較
                    LL = StrComp(ent.Eword, c1.Eword, CompareMethod.Text)
                    '比較結果がエントリーのほうが小さい場合，該当エントリーはないので帰る
                    If LL = -1 Then GoTo GetOutOf
                    '
                    If Not IsNothing(ewd) Then
                        If LL = 0 Then
                            DupEntry = c1
                            m_DupIndex = JJ

                            Return m_DupIndex
                        End If
                    End If
                    If sIsSameEntry(ent, c1, checkitem) = True Then
                        DupEntry = c1
                        m_DupIndex = JJ
                        GoTo GetOutOf
                    End If
                End If
            Next

' Both a match and an item that sorts after ent end up here and return the current m_DupIndex.
GetOutOf:
            Return m_DupIndex
        End If

    End Function

End Class
