' Keeps the term-deposit list, the term-list captions and the current deposit on screen, and looks
' up deposit entries that match text at a source position. gRefleshDepositList rebuilds the
' deposit grid, and gRefreshTermList rewrites the captions and lists for the current, primary and
' secondary deposits. gSwitchDeposit changes m_CurrentDeposit and m_CurrentIndex and passes the
' deposit or entry to the workbench. sSeek scans keys one by one, while sSeekTransparent matches
' word tables word by word. Both start scanning where gSearchStart points, stop once keys sort
' past the text, save hits through sSaveEntryInfomation, sort them with sSortHitEntries and return
' sv_Count.
Imports xTerminology.xtCommonSubroutine
Imports xTerminology.xtDefinition

Partial Public Class TermDepositKeeper

    '倉庫の重複をチェックする
    Private Function sDupCheck(ByRef strg As String, ByRef dupout() As String, ByRef n As Integer) As Integer
        Dim i As Integer
        For i = 0 To n - 1
            ' Uses CompareMethod.Text, so entries differing only in case count as duplicates. An
            ' empty strg is refused only inside the loop, so with n = 0 it is still stored.
            If strg = "" OrElse StrComp(strg, dupout(i), CompareMethod.Text) = 0 Then
                Exit Function
            End If
        Next
        ' The new value is written at dupout(n), so the caller must size dupout past the current
        ' count. n is ByRef and comes back as the new count. The function result is never
        ' assigned, so callers get 0.
        dupout(n) = strg
        n = n + 1
    End Function

    '処理している倉庫を切り替える
    Public Sub gSwitchDeposit(ByVal depo As Integer, ByVal idx As Integer)
        ' Both deposit-number labels are reset before the -1 check, so depo = -1 only clears their
        ' Coral highlight and changes nothing else.
        uiForm.S_DepositNo.BackColor = Color.LightSteelBlue
        uiForm.P_DepositNo.BackColor = Color.LightSteelBlue
        If depo = -1 Then Exit Sub
        ' The entry shown (Nothing for none); the selection handlers copy its 原語 into RetKey.
        CurEntry = gReffByIndex(depo, idx)
        ' EventDisabled stays True until the end of the method, while the selection and focus
        ' below are changed from code.
        EventDisabled = True
        Dim i As Integer
        '現在倉庫の色を消す
        For i = 0 To TermDeposit.Length - 1
            TermDeposit(i).DepositDataGrid.BackgroundColor = Color.LightSteelBlue
            TermDeposit(i).DepositDataGrid.DefaultCellStyle.BackColor = Color.LightSteelBlue
        Next
        If depo = CurrentPrimary OrElse depo = CurrentSecondary Then
            TermDeposit(depo).DepositDataGrid.BackgroundColor = Color.White
            TermDeposit(depo).DepositDataGrid.DefaultCellStyle.BackColor = Color.White
        End If
        ' Row depo of the deposit list is deposit depo, because gRefleshDepositList adds one row
        ' per deposit in index order.
        uiDepositList.CurrentCell = uiDepositList.Item(0, depo)
        uiDepositList.CurrentCell.Selected = True
        m_CurrentDeposit = depo

        If (m_CurrentPrimary <> -1) AndAlso (m_CurrentPrimary = depo) Then uiForm.P_DepositNo.BackColor = Color.Coral
        If (m_CurrentSecondary <> -1) AndAlso (m_CurrentSecondary = depo) Then uiForm.S_DepositNo.BackColor = Color.Coral

        m_CurrentIndex = idx
        ' idx = -1 means no entry is chosen: the deposit goes to the workbench through
        ' gAcceptFromWorkbench, and focus moves to T_Eword.
        If idx = -1 Then
            '作業台へおくる
            clsBenchWorker.gAcceptFromWorkbench(depo)
            uiForm.T_Eword.Focus()
        Else
            '作業台へおくる
            If (depo = m_CurrentPrimary) OrElse (depo = m_CurrentSecondary) Then
                clsBenchWorker.gDisplayEntry(gReffByIndex(m_CurrentDeposit, m_CurrentIndex))
            End If
            clsBenchWorker.gEnableInput()
            If m_CurrentMode = "編集" Then sPutMessage("作業台：訳語エントリ表示中 訳語倉庫＃" & (m_CurrentDeposit + 1))
            TermDeposit(depo).DepositDataGrid.Focus()
        End If
        EventDisabled = False
    End Sub

    'リストボックスの更新
    Public Sub gRefleshDepositList()
        EventDisabled = True
        ' cellcursor carries the selected row across the rebind. With no current row it stays 0,
        ' so the first row is selected afterwards.
        Dim cellcursor As Integer
        If uiDepositList.CurrentRow IsNot Nothing Then
            cellcursor = uiDepositList.CurrentRow.Index
        End If
        ' The old binding and rows are dropped before the grid is bound to the newly built
        ' DepositList array.
        uiDepositList.DataSource = Nothing
        uiDepositList.Rows.Clear()
        Dim depno As String
        Dim depuse As String
        Dim depful As String
        Dim defdepname As String
        Dim depcon As String
        Dim depfullpath As String
        uiForm.P_DepositNo.Text = ""
        uiForm.S_DepositNo.Text = ""
        If TermDeposit IsNot Nothing Then
            DepositList = Nothing
            ReDim DepositList(TermDeposit.Length - 1)
            Dim i As Integer
            Dim pn As String
            For i = 0 To TermDeposit.Length - 1
                ' A negative m_MaxEntries turns the limit off. Otherwise a deposit whose item
                ' count in clsDepositKeeper has reached it gets a leading ! in its full column,
                ' e.g. 500 items with m_MaxEntries = 500.
                If (m_MaxEntries >= 0) AndAlso (TermEditMainModule.clsDepositKeeper.Deposit(i).TerminologyItems.Count >= m_MaxEntries) Then
                    pn = "!"
                Else
                    pn = ""
                End If
                depno = CStr(i + 1)
                depuse = TermDeposit(i).Usage
                depful = pn & TermDeposit(i).Full & TermDeposit(i).ChangeStatus
                defdepname = TermDeposit(i).FileName
                depcon = TermDeposit(i).Label.GlossaryName
                depfullpath = TermDeposit(i).FilePath
                DepositList(i) = New xTerminology.DepositList(depno, depuse, depful, defdepname, depcon, depfullpath)
            Next i
            uiDepositList.DataSource = DepositList
            ' Columns 0 to 2 get fixed narrow widths that the user cannot resize, and columns 3 to
            ' 5 size to their content.
            uiDepositList.Columns(0).Width = 20
            uiDepositList.Columns(0).Resizable = DataGridViewTriState.False
            uiDepositList.Columns(1).Width = 22
            uiDepositList.Columns(1).Resizable = DataGridViewTriState.False
            uiDepositList.Columns(2).Width = 24
            uiDepositList.Columns(2).Resizable = DataGridViewTriState.False
            uiDepositList.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            uiDepositList.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            uiDepositList.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' The saved row is restored only if it still exists; e.g. row 4 is dropped once the
            ' list has shrunk to 3 deposits.
            If (cellcursor < DepositList.Length) Then uiDepositList.CurrentCell = uiDepositList.Item(0, cellcursor)
            ' Labels show 1-based numbers and stay empty, as cleared above, when no primary or
            ' secondary is placed.
            If (m_CurrentPrimary <> -1) Then uiForm.P_DepositNo.Text = CStr(m_CurrentPrimary + 1)
            If (m_CurrentSecondary <> -1) Then uiForm.S_DepositNo.Text = CStr(m_CurrentSecondary + 1)
        End If
        EventDisabled = False
    End Sub

    'リストボックスの表題を表示する
    Public Sub gRefreshTermList(ByVal depo As Integer)
        ' depo = -1 refreshes every view, and any other value refreshes only the views showing
        ' that deposit. The なし texts for an unplaced primary or secondary are set either way.
        If Deposit IsNot Nothing Then
            If (depo = -1) OrElse (depo = CurrentDeposit) Then
                ' The index is held in a String, so the 1-based caption converts it back with
                ' CDbl, and Deposit(idepo) relies on implicit conversion.
                Dim idepo As String = CurrentDeposit
                Dim name As String = Deposit(idepo).FileName
                Dim cnt As String = Deposit(idepo).TerminologyItems.Count
                uiForm.ListName.Text = "訳語倉庫＃" & CStr(CDbl(idepo) + 1) & " " & name & "  (" & cnt & ")"
                Dim wd As String = ""
                ' The list is positioned on the current entry's Eword only when the deposit has
                ' items and an entry is selected; otherwise it gets an empty string.
                If (Deposit(CurrentDeposit).TerminologyItems.Count > 0) AndAlso (CurrentIndex <> -1) Then wd = gReffByIndex(CurrentDeposit, CurrentIndex).Eword
                TermEditMainModule.clsListContents.gList(CurrentDeposit, wd)
                uiForm.ListCaption.Text = ""
            End If
        Else
            uiForm.ListName.Text = "現在一覧表は利用できません"
        End If
        If CurrentPrimary = -1 Then
            uiForm.TransferFrom.Text = "なし"
            uiForm.TransferPrimaryList.Text = "プライマリ訳語倉庫は配置されていません。"
        Else
            ' The primary caption and list are rebuilt with no word to position on, unlike the
            ' current-deposit list above.
            If (depo = -1) OrElse (depo = CurrentPrimary) Then
                Dim idepo As String = CurrentPrimary
                Dim name As String = Deposit(idepo).FileName
                Dim cnt As String = Deposit(idepo).TerminologyItems.Count
                uiForm.TransferFrom.Text = "訳語倉庫＃" & CStr(CDbl(idepo) + 1) & "　" & name & "  (" & cnt & ")"
                TermEditMainModule.clsListTransferPrimary.gList(CurrentPrimary, "")
                uiForm.TransferPrimaryCaption.Text = ""
            End If
        End If
        If CurrentSecondary = -1 Then
            uiForm.TransferTo.Text = "なし"
            uiForm.TransferSecondaryList.Text = "セカンダリ訳語倉庫は配置されていません。"
        Else
            If (depo = -1) OrElse (depo = CurrentSecondary) Then
                Dim idepo As String = CurrentSecondary
                Dim name As String = Deposit(idepo).FileName
                Dim cnt As String = Deposit(idepo).TerminologyItems.Count
                uiForm.TransferTo.Text = "訳語倉庫＃" & CStr(CDbl(idepo) + 1) & "　" & name & "  (" & cnt & ")"
                TermEditMainModule.clsListTransferSecondary.gList(CurrentSecondary, "")
                uiForm.TransferSecondaryCaption.Text = ""
            End If
        End If
        If Deposit IsNot Nothing Then
            If (depo = -1) OrElse (depo = CurrentDeposit) Then
                ' The retrieval view follows the current deposit, like the term list above.
                uiForm.RetrievedDeposit.Text = "訳語倉庫＃" & CStr(CurrentDeposit + 1) & " " & TermEditMainModule.clsDepositKeeper.Deposit(CurrentDeposit).FileName & " (" & Deposit(CurrentDeposit).TerminologyItems.Count & ")"
                TermEditMainModule.clsRetrieve.gList(CurrentDeposit, "")
            End If
        End If
    End Sub

    'ファイルがすでに倉庫で使用されているか調べる
    Private Function sAskFileUsed(ByVal p As String) As Integer
        Dim i As Integer
        ' Each deposit's path is built as FilePath, a backslash and FileName, then compared with p
        ' using =. A match returns the 1-based number, e.g. index 0 gives 1, so -1 means unused
        ' and 0 never occurs.
        For i = 0 To TermDeposit.Length - 1
            If TermDeposit(i).FilePath & "\" & TermDeposit(i).FileName = p Then
                sAskFileUsed = i + 1
                Exit Function
            End If
        Next i
        sAskFileUsed = -1
    End Function

    Private Function sIsSameEntry(ByVal ent1 As xTerminology.TerminologyItem_A, ByVal ent2 As xTerminology.TerminologyItem_A, ByVal ptn As Integer) As Boolean
        ' Diff holds one flag per field, 21 in all, in the order of the checks below; a 1 marks a
        ' field that differs.
        Dim Diff$ = "000000000000000000000"
        '綴り
        If StrComp(ent1.Eword, ent2.Eword, vbTextCompare) = 0 Then
            ' Spelling is compared ignoring case, but when either entry has Letter = "1", a
            ' case-only difference also sets the flag. For example, Apple against apple differs
            ' only then.
            If (ent1.Letter = "1") Or (ent2.Letter = "1") Then
                If ent1.Eword <> ent2.Eword Then Mid(Diff, 1, 1) = "1"
            End If
        Else
            Mid(Diff, 1, 1) = "1"
        End If
        '訳語
        If (ent1.Jword <> ent2.Jword) Then Mid(Diff, 2, 1) = "1"
        '属性
        If (ent1.part <> ent2.part) Then Mid(Diff, 3, 1) = "1"
        '先頭大文字化
        If (ent1.Letter <> ent2.Letter) Then Mid(Diff, 4, 1) = "1"
        '屈折1
        If (ent1.Flection1 <> ent2.Flection1) Then Mid(Diff, 5, 1) = "1"
        '屈折2
        If (ent1.Flection2 <> ent2.Flection2) Then Mid(Diff, 6, 1) = "1"
        '屈折3
        If (ent1.Flection3 <> ent2.Flection3) Then Mid(Diff, 7, 1) = "1"
        '部品1
        If (ent1.Flection4 <> ent2.Flection4) Then Mid(Diff, 8, 1) = "1"
        '語源
        If (ent1.Original <> ent2.Original) Then Mid(Diff, 9, 1) = "1"
        '用語類
        If (ent1.TermClass <> ent2.TermClass) Then Mid(Diff, 10, 1) = "1"
        '用例
        If (ent1.Example <> ent2.Example) Then Mid(Diff, 11, 1) = "1"
        'レベル
        If (ent1.Level <> ent2.Level) Then Mid(Diff, 12, 1) = "1"
        '略語
        If (ent1.Abbreviation <> ent2.Abbreviation) Then Mid(Diff, 13, 1) = "1"
        'パターン
        If (ent1.Pattern <> ent2.Pattern) Then Mid(Diff, 14, 1) = "1"
        '優先度
        If (ent1.Priority <> ent2.Priority) Then Mid(Diff, 15, 1) = "1"
        '異表記
        If (ent1.AnotherForm <> ent2.AnotherForm) Then Mid(Diff, 16, 1) = "1"
        '可付属辞1
        If (ent1.Particle1 <> ent2.Particle1) Then Mid(Diff, 17, 1) = "1"
        '可付属辞2
        If (ent1.Particle2 <> ent2.Particle2) Then Mid(Diff, 18, 1) = "1"
        '付与訳語1
        If (ent1.Meaning1 <> ent2.Meaning1) Then Mid(Diff, 19, 1) = "1"
        '付与訳語2
        If (ent1.Meaning2 <> ent2.Meaning2) Then Mid(Diff, 20, 1) = "1"
        '付与訳語3
        If (ent1.Meaning3 <> ent2.Meaning3) Then Mid(Diff, 21, 1) = "1"
        'すべてを調べる
        sIsSameEntry = False
        ' ptn 1 needs every field equal. ptn 2 ignores only Jword, which is flag 2. ptn 3 checks
        ' spelling, Jword, part and Pattern, which are flags 1 to 3 and 14. ptn 4 checks spelling
        ' and part only. Any other ptn gives False. For example, entries differing only in Jword
        ' pass 2 and 4 but fail 1 and 3.
        Select Case ptn
            Case 1
                If Diff.IndexOf("1") = -1 Then sIsSameEntry = True
            Case 2
                If (Left(Diff, 1) = "0") And (Right(Diff, 19) = "0000000000000000000") Then sIsSameEntry = True
            Case 3
                If (Left(Diff, 3) = "000") And (Mid(Diff, 14, 1) = "0") Then sIsSameEntry = True
            Case 4
                If (Left(Diff, 1) = "0") And (Mid(Diff, 3, 1) = "0") Then sIsSameEntry = True
        End Select
    End Function


    '検索をする
    Public Function sSeek(ByVal depo As Integer, ByVal wd As String, ByVal src As xTerminology.Source, ByVal cr As Short) As Integer
        Dim key$ = ""
        Dim lkey As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim hit As String
        Dim BaseForm As String = ""
        Dim dmax As Integer
        Dim idx As Integer
        Dim dent As xTerminology.TerminologyItem_A
        Dim wlen As Integer
        Dim baseLen As Integer
        Dim posflg As Boolean
        Dim baseAc As Boolean
        Dim sdp As Integer = src.StartPos
        Dim ch As Integer
        ' SaveHit and sv_Count are cleared first, so every exit below reports only this search's
        ' hits.
        TermDeposit(depo).SaveHit = Nothing
        sv_Count = 0
        If TermDeposit(depo).TerminologyItems.Count = 0 Then
            sSeek = sv_Count
            Exit Function
        End If
        ' Hyphens and double quotes are removed before lookup. If nothing is left, the search
        ' returns 0.
        Dim s As String = cCutOut(wd, "-")
        s = cCutOut(s, """")
        If s = "" Then sSeek = 0 : Exit Function
        Dim SearchStart_A As Integer = -1
        Dim SearchStart_B As Integer = -1
        Dim SearchStart_C As Integer = -1
        SearchStart_A = gSearchStart(depo, s)
        'アポストロフィー／ピリオド／スラッシュの扱い・・・ 
        If (src.Terminator = "'s") _
        Or (src.Terminator = "'") _
        Or (src.Terminator = "/") _
        Or (src.Terminator = ".") _
        Then
            ' For these terminators the word is looked up again with the terminator attached, e.g.
            ' John with 's becomes John's, and that key's start is kept in SearchStart_B.
            s = s & src.Terminator
            SearchStart_B = gSearchStart(depo, s)
        End If

        If (SearchStart_A < 0) AndAlso (SearchStart_B < 0) Then
            sSeek = 0 : Exit Function
        End If

        ' The scan starts at A when it exists, otherwise at B.
        If SearchStart_A >= 0 Then
            k = SearchStart_A
        ElseIf SearchStart_B >= 0 Then
            ' Starting at B spends it, so the loop does not jump back to it and save its hits again.
            k = SearchStart_B
            SearchStart_B = -1
        End If

        '合致検査
        For i = k To TermDeposit(depo).KeyTable.Count - 1 'key
            hit = TermDeposit(depo).KeyTable(i).entrykey
            wlen = hit.Length
            ' Each key reads as many source characters from StartPos as the key is long, so keys
            ' of different length are compared with different spans of text. gGetString also sets
            ' ch.
            key = src.gGetString(src.StartPos, wlen, cr, ch, "-")
            lkey = LCase(key)
            ' A result of -1 means the source text sorts before this key, so the current run of
            ' candidate keys is over.
            Dim d As Integer = StrComp(lkey, hit, CompareMethod.Text)
            If (d = -1) Then
                ' With no start left, the scan ends. A live A is spent and the scan moves on. A
                ' live B makes the loop jump there, since i = B - 1 and then Next adds 1, and B is
                ' spent so it is scanned only once.
                If ((SearchStart_A < 0) AndAlso (SearchStart_B < 0)) Then
                    Exit For
                Else
                    If SearchStart_A >= 0 Then
                        SearchStart_A = -1
                    End If
                    If SearchStart_B >= 0 Then
                        i = SearchStart_B - 1
                        SearchStart_B = -1
                    End If
                End If
            ElseIf (d = 0) And (ch <> 0) Then
                ' A key that equals the text ignoring case, with a nonzero ch, is a candidate;
                ' entryid leads from the key to its entry.
                dent = TermDeposit(depo).TerminologyItems.Item(TermDeposit(depo).KeyTable(i).entryid)
                ' When m_Abbreviation is on, a key equal to the entry's Abbreviation, or to
                ' Abbreviation plus s, must match the source case exactly, and then posflg is set.
                ' Otherwise an entry with Letter = "1" must match Eword case exactly. Other
                ' entries keep d = 0 from the text compare.
                If m_Abbreviation Then
                    posflg = False
                    If (StrComp(hit, dent.Abbreviation, vbTextCompare) = 0) Then
                        'キーは略語と一致する
                        d = StrComp(key, dent.Abbreviation, vbBinaryCompare)
                        If (d = 0) Then
                            posflg = True
                        End If
                    ElseIf (StrComp(hit, dent.Abbreviation & "s", vbTextCompare) = 0) Then
                        'キーは略語+sと一致する
                        d = StrComp(key, dent.Abbreviation & "s", vbBinaryCompare)
                        If (d = 0) Then
                            posflg = True
                        End If
                    ElseIf (dent.Letter = "1") Then
                        '先頭大文字化
                        d = StrComp(key, dent.Eword, vbBinaryCompare)
                    End If
                Else
                    ' Without abbreviation handling, only the Letter = "1" exact-case check
                    ' applies.
                    If (dent.Letter = "1") Then
                        d = StrComp(key, dent.Eword, vbBinaryCompare)
                    End If
                End If
                If d = 0 Then
                    ' A single-word Eword that differs from the matched text means the key is
                    ' another form of that word, e.g. key ran on an entry whose Eword is run. That
                    ' Eword goes into BaseForm for a second pass. Abbreviation hits never set it,
                    ' and a later match overwrites it.
                    If dent.Eword.Split(New Char() {" "c}).Length = 1 AndAlso _
                       StrComp(lkey, dent.Eword, vbTextCompare) <> 0 AndAlso _
                       Not posflg Then
                        BaseForm = dent.Eword
                        baseAc = True
                    End If
                    ' Each hit records the source start and the matched length. baseLen keeps the
                    ' last matched length so that base-form hits cover the same source span.
                    sSaveEntryInfomation(depo, dent, TermDeposit(depo).KeyTable(i).entryid, sdp, wlen, posflg)
                    baseLen = wlen
                End If
            End If
        Next i
        ' BaseForm is the base form found above. Hyphens and quotes are stripped as in the search
        ' word so it lines up with the key table. The scan stops at the first key that differs.
        If baseAc Then
            posflg = False
            BaseForm = cCutOut(BaseForm, "-")
            BaseForm = cCutOut(BaseForm, """")
            dmax = BaseForm.Length
            SearchStart_C = gSearchStart(depo, BaseForm)
            ' Every key equal to BaseForm, by =, has its entry saved with posflg False and the
            ' length of the earlier match.
            For k = SearchStart_C To TermDeposit(depo).KeyTable.Count - 1
                hit = TermDeposit(depo).KeyTable(k).entrykey
                If hit <> BaseForm Then Exit For
                dent = TermDeposit(depo).TerminologyItems.Item(TermDeposit(depo).KeyTable(k).entryid)
                sSaveEntryInfomation(depo, dent, TermDeposit(depo).KeyTable(k).entryid, sdp, baseLen, posflg)
            Next k
        End If
        ' Hits are sorted before the count is returned.
        sSortHitEntries(depo)
        sSeek = sv_Count
    End Function

    '訳語倉庫内をしらべ、条件を満たすすべてのエントリを抽出する
    ''depo: 倉庫番号
    ''src:  検索語
    ''idx:  入力翻訳文字列の中でのsrcの開始位置
    Private Function sSeekTransparent(ByVal depo As Integer _
                                , ByVal src As xTerminology.Source _
                                , ByVal wdtbl() As WordTableEntry _
                                , ByVal idx As Integer, ByVal Tb As Integer) As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim w As Integer
        Dim p As Integer
        Dim marked As Integer
        Dim ptbl() As WordTableEntry
        Dim wstr As String
        Dim tm As String
        Dim ent As xTerminology.TerminologyItem_A
        Dim F() As String
        Dim hopeLen As Integer
        Dim AbbreviationHit As Boolean
        Dim bni As Integer
        Dim cr As Integer
        Dim cr2 As Integer
        Dim sdp As Integer = src.StartPos
        TermDeposit(depo).SaveHit = Nothing
        sv_Count = 0
        If TermDeposit(depo).TerminologyItems.Count = 0 Then sSeekTransparent = sv_Count : Exit Function
        ' F lists the forms of the word at idx. When that word has a TermChr, its OriginalString
        ' is added as one more form. ReDim Preserve builds a new array, so wdtbl(idx).Flection
        ' itself does not grow.
        F = wdtbl(idx).Flection
        If wdtbl(idx).TermChr IsNot Nothing Then
            ReDim Preserve F(F.Length)
            F(F.Length - 1) = wdtbl(idx).OriginalString
        End If
        For i = 0 To F.Length - 1
            ' Empty forms and forms that have no start in the key table are skipped.
            If F(i) = "" Then Continue For
            j = gSearchStart(depo, F(i))
            If j < 0 Then Continue For
            For k = j To TermDeposit(depo).KeyTable.Count - 1 'key
                wstr = TermDeposit(depo).KeyTable(k).entrykey
                ' Each key is split into its own word table so that it can be matched word by word
                ' against the source from idx.
                ptbl = sTrsMakeWordTable(wstr)
                '相手のワードが自分のワードを超えていればブレイク
                Dim d As Integer = StrComp(ptbl(0).Flection(0), F(i), CompareMethod.Text)
                ' The scan for this form ends once the key's first word sorts after the form,
                ' ignoring case.
                If d > 0 Then Exit For
                w = sTrsCompareWords(ptbl, wdtbl, idx)
                If w <= 0 Then Continue For
                ' hopeLen is the source span from the start of word idx to the end of the last
                ' matched word. For example, words at 10 (length 5) and 16 (length 4) with w = 2
                ' give 16 + 4 - 10 = 10.
                hopeLen = wdtbl(idx + w - 1).WordPos + wdtbl(idx + w - 1).WordLen - wdtbl(idx).WordPos
                ' marked is the largest word count saved so far, starting at 0, so matches with
                ' fewer words are skipped.
                If w < marked Then Continue For
                ent = gReffByIndex(depo, TermDeposit(depo).KeyTable(k).entryid)
                ' The entry's own Eword is split for the case check. p starts equal to w, and the
                ' hit is kept only if w still equals p after the checks below.
                ptbl = sTrsMakeWordTable(ent.Eword)
                p = w
                AbbreviationHit = False
                '略語処理
                If (StrComp(wstr, ent.Abbreviation, CompareMethod.Text) = 0) _
                OrElse (StrComp(wstr, ent.Abbreviation & "s", CompareMethod.Text) = 0) Then
                    ' For an abbreviation key, the source text of key length at the word's
                    ' position must match the abbreviation, or the abbreviation plus s, exactly.
                    ' Otherwise w becomes 0, which can no longer equal p, so the entry is dropped.
                    tm = src.gGetString(wdtbl(idx).WordPos, wstr.Length, cr, cr2, "")
                    If (StrComp(tm, ent.Abbreviation, CompareMethod.Binary) = 0) _
                    OrElse (StrComp(tm, ent.Abbreviation & "s", CompareMethod.Binary) = 0) Then
                        AbbreviationHit = True
                    Else
                        w = 0
                    End If
                ElseIf ent.Letter = "1" Then
                    ' For Letter = "1", the Eword must match the source word by word with exact
                    ' case over the same number of words.
                    p = sTrsCompareWordsBinary(ptbl, wdtbl, idx)
                End If
                If w = p Then
                    ' A match with more words discards the hits saved so far before this one is
                    ' saved. An equally long match is added beside them.
                    If w > marked Then
                        TermDeposit(depo).SaveHit = Nothing
                        sv_Count = 0
                    End If
                    marked = w
                    sSaveEntryInfomation(depo, ent, TermDeposit(depo).KeyTable(k).entryid, sdp, hopeLen, AbbreviationHit)
                End If
            Next k
        Next i
        sSortHitEntries(depo)
        sSeekTransparent = sv_Count
    End Function

    Private Function sTrsCompareWords(ByVal s() As WordTableEntry, ByVal tbl() As WordTableEntry, ByVal idx As Integer) As Integer
        Dim Ret As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        ' A key with more words than remain from idx cannot match, so it gives 0.
        If s.Length > tbl.Length - idx Then sTrsCompareWords = 0 : Exit Function
        For i = 0 To s.Length - 1
            ' k counts matched words and indexes the source table, so the result is s.Length or 0.
            ' Words match when sTrsFlectionMatch accepts their forms and their TermChr values are
            ' equal. The only exception is a key's last word without TermChr, which accepts any
            ' TermChr in the source.
            If sTrsFlectionMatch(s(i).Flection, _
                                 tbl(idx + k).Flection) _
            Then
                k = k + 1
                If s(i).TermChr = tbl(idx + k - 1).TermChr Then
                ElseIf s(i).TermChr Is Nothing _
                AndAlso s.Length = k _
                Then
                    Exit For
                Else
                    k = 0
                    Exit For
                End If
            Else
                k = 0
                Exit For
            End If
        Next
        sTrsCompareWords = k
    End Function

    Private Function sTrsCompareWordsBinary(ByVal s() As WordTableEntry, ByVal tbl() As WordTableEntry, ByVal idx As Integer) As Integer
        Dim Ret As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        If s.Length > tbl.Length - idx Then sTrsCompareWordsBinary = 0 : Exit Function
        For i = 0 To s.Length - 1
            ' Follows the rules of sTrsCompareWords, but compares only each word's first form,
            ' with exact case.
            If StrComp(s(i).Flection(0), tbl(idx + k).Flection(0), CompareMethod.Binary) = 0 Then
                k = k + 1
                If s(i).TermChr = tbl(idx + k - 1).TermChr Then
                ElseIf s(i).TermChr Is Nothing _
                AndAlso s.Length = k _
                Then
                    Exit For
                Else
                    k = 0
                    Exit For
                End If
            Else
                k = 0
                Exit For
            End If
        Next
        sTrsCompareWordsBinary = k
    End Function
End Class
