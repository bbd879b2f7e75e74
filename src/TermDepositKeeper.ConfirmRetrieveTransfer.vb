' Manages the numbered terminology stores in TermDeposit. Each store holds a TerminologyItems list
' bound to a grid, a hit list (SaveHit) walked through CurrentIndex, and a Label. gConfirm reads a
' source word by word, looks each word up in the listed stores, keeps the longest hit, turns
' qualifying hits into confirmed-list entries and moves the source past the matched phrase.
' gRetrieve records the indices of items that match a key, and gTransfer copies items from the
' primary store into the secondary one, handling duplicates and sorting. sReadLabel reads label
' header lines from a text file. The long loops share uiCommonProgressBar, call DoEvents and poll
' cancel flags, and each grid is unbound while its list is being changed.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports System.IO
Imports xTerminology.TerminologyItem_A
Imports xTerminology.Exceptions

Imports System.Windows.Forms.Control
Imports System.Reflection

Partial Public Class TermDepositKeeper

    'Properties member'

    '--- Event Drop source holding member---'

    Public Sub gDiscardAllEntries(ByVal depo As Integer, ByVal prop As Boolean)
        'prop=trueの場合は項目プロパティも初期化する'
        EventDisabled = True
        With TermDeposit(depo)
            ' The grid is detached before the list is cleared and reattached only after the whole
            ' With block, so it never sees the list while it is changing.
            .DepositDataGrid.DataSource = Nothing
            .TerminologyItems.Clear()
            ' Mono keeps the list's old binding position, which the next rebind with entries trips over.
            CType(uiForm.BindingContext(.TerminologyItems), CurrencyManager).Refresh()
            ' A Nothing KeyTable is what gCheckKeyTable looks for when it rebuilds tables, so an
            ' emptied store gets a new table there.
            .KeyTable = Nothing
            .RetrievedEntryIndex = Nothing
            If prop Then
                .Label.GlossaryName = ""
                .Label.OriginalDocument = ""
                .Label.ApplicationField = ""
                .Label.GlossaryComment = ""
                .Label.Editors = ""
                .Label.Publisher = ""
                .Label.History = ""
                .Label.EditorsMemo = ""
                .Label.XmlComment = Nothing
            End If
        End With
        TermDeposit(depo).DepositDataGrid.DataSource = TermDeposit(depo).TerminologyItems '2013.06.24 一旦nothingにしないとOLE例外'
        ' EventDisabled stays True for the whole reset and goes back to False only after the grid
        ' is rebound.
        TermDeposit(depo).TopTermID = 0
        EventDisabled = False
    End Sub
    ''' <summary>
    ''' Any index outside 0 to Count-1 gives Nothing instead of an exception. Otherwise the caller
    ''' gets the result of the item's clone() rather than the list element itself.
    ''' </summary>
    Public Function gReffByIndex(ByVal depo As Integer, ByVal IDX As Integer) As xTerminology.TerminologyItem_A
        If IDX < 0 OrElse IDX >= TermDeposit(depo).TerminologyItems.Count Then
            gReffByIndex = Nothing : Exit Function
        End If
        gReffByIndex = TermDeposit(depo).TerminologyItems(IDX).clone()
    End Function
    ''' <summary>
    ''' Selects the first-column cell of row idx. idx must be an existing row of that store's grid.
    ''' </summary>
    Public Sub gSelectDepositCell(ByVal depo As Integer, ByVal idx As Integer)
        TermDeposit(depo).DepositDataGrid(0, idx).Selected = True
    End Sub
    ''' <summary>
    ''' For each source word, looks it up in every store listed in deposit and keeps the longest
    ''' current hit. Hits whose word count matches that hit become TermsListEntry items. The result
    ''' is Nothing when the user cancels or when nothing is confirmed.
    ''' </summary>
    Public Function gConfirm(ByVal deposit() As Integer, ByVal src As xTerminology.Source,
                             ByVal WordList() As xTerminology.xtDefinition.WordTableEntry,
                             ByVal opttransparent As Boolean) As xTerminology.xtDefinition.TermsListEntry()
        'V1.40: Acceptable() に対応'
        Dim word As String = ""
        Dim idx_of_deposit As Integer 'index of current deposit working'
        Dim hitpt As Integer '1 = primary, 2= sub, etc..
        Dim n_hit As Integer
        Dim hitpos As Integer
        Dim cx, nc, nw As Integer
        Dim AcceptablePos As Integer
        Dim conf_entry() As xTerminology.xtDefinition.TermsListEntry = Nothing 'confirmed entry: temporary buffer of confirmed list
        Dim confirmed_entry As xTerminology.xtDefinition.TermsListEntry
        Dim cnt As Integer = 0
        ' confirm_option is passed unchanged to both seek routines for every word.
        Dim confirm_option As Short = clsConfirmOption.CR 'Combination of Deposit.Hits(n).Abbreviation and confirm_opiton' 
        Dim hitDeposit As Integer 'Deposit number of the hit entry'
        Dim DepositIndex As Integer 'index of Deposit'
        Dim nMatch As Integer   'matching chearacter count'
        Dim nMaxMatch As Integer    'Max matching count'
        Dim strMatch As String 'Matching string'
        Dim strMaxMatch As String 'Max matched string'
        Dim idxDepositKey As Integer 'Index of Max matching Deposit'
        Dim EwordWordCount As Integer
        Dim ConfWordCount As Integer
        Dim Acceptable As xTerminology.TerminologyItem_A

        ' The transparent flag is also kept in m_Transparent, so other members can read the mode
        ' of the current run.
        m_Transparent = opttransparent
        sResetMatch(deposit)
        uiCommonProgressBar.Minimum = 1
        ' The range runs from 1 to src.length + 2, and the bar follows src.NextPos (see the end of
        ' the loop). A 100-character source gives Maximum 102.
        uiCommonProgressBar.Maximum = uiCommonProgressBar.Minimum + src.length + 1
        uiCommonProgressBar.Visible = True
        uiCommonProgressBar.Value = uiCommonProgressBar.Minimum
        ' The scan ends when src.Terminator becomes Nothing, not when a word comes back empty.
        ' Empty words just skip the lookup and matching.
        Do Until IsNothing(src.Terminator)
            System.Windows.Forms.Application.DoEvents()
            ' Cancelling discards entries already confirmed, so the caller gets Nothing, never a
            ' partial list.
            If clsConfirm.Canceled = True Then conf_entry = Nothing : Exit Do '20160113 return nothing to ensure cancel'
            cx = src.NextPos
            word = src.gGetNextWord()
            ' cx is the number of characters gGetNextWord consumed. For example, NextPos 10 before
            ' and 15 after gives cx = 5.
            cx = src.NextPos - cx   'character position of the word advanced'
            If word <> "" Then
                For Each idx_of_deposit In deposit
                    If opttransparent = False Then
                        sSeek(idx_of_deposit, word, src, confirm_option)
                    Else
                        ''--- transparent option search: as of V2.6, overall preceding code stream is modified'' 
                        For nw = 0 To WordList.Length - 1
                            'the word here is shorter from WordList due to morphology anlysis
                            If WordList(nw).WordPos >= src.StartPos Then Exit For
                        Next
                        ' The loop above leaves nw at the first WordList entry whose WordPos is at
                        ' or past src.StartPos, or at WordList.Length if there is none.
                        ' Transparent lookup starts from that entry, and WordList is used only in
                        ' this mode.
                        sSeekTransparent(idx_of_deposit, src, WordList, nw, confirm_option)
                        ''--- end of modified stream
                    End If 'transparent/non-transparent search
                    'V1.4: here so low priority:cancel function'
                    sSetPosition(idx_of_deposit, 1, 0)
                Next

                'matching the longest hit from hittable'
                hitpos = -1
                ' For each store, the match length is the Abbreviation length when the current hit
                ' matched as an abbreviation, otherwise the Eword length. Because the test is a
                ' strict >, a tie keeps the earlier store. Example: "data" (4) in store 0 and
                ' "data set" (8) in store 2 gives hitpos = 2.
                nMaxMatch = 0   'initialize'
                nMatch = 0
                strMatch = ""
                strMaxMatch = ""
                For idx_of_deposit = 0 To deposit.Length - 1
                    DepositIndex = TermDeposit(deposit(idx_of_deposit)).CurrentIndex
                    ' A CurrentIndex of -1 means that store has no pending hit for this word.
                    If DepositIndex = -1 Then Continue For '20160522 error handling'
                    If TermDeposit(deposit(idx_of_deposit)).SaveHit(DepositIndex).Abbreviation Then
                        nMatch = TermDeposit(deposit(idx_of_deposit)).SaveHit(DepositIndex).Entry.Abbreviation.Length
                        strMatch = TermDeposit(deposit(idx_of_deposit)).SaveHit(DepositIndex).Entry.Abbreviation
                    Else
                        nMatch = TermDeposit(deposit(idx_of_deposit)).SaveHit(DepositIndex).Entry.Eword.Length
                        strMatch = TermDeposit(deposit(idx_of_deposit)).SaveHit(DepositIndex).Entry.Eword
                    End If
                    If nMatch > 0 AndAlso nMatch > nMaxMatch Then    'pick up longest matchin in hittable'20160803
                        ' hitpos holds the store number taken from deposit(), not the position
                        ' within the deposit array.
                        hitpos = deposit(idx_of_deposit)
                        nMaxMatch = nMatch
                        strMaxMatch = strMatch
                    End If
                Next

                'V1.31: strange to be hitpos = -1. It is not invalid'
                If hitpos <> -1 Then
                    ' cx becomes the part of the longest hit's nChar that the word read above did
                    ' not cover. A hit of 8 characters after a 4-character word gives cx = 4, so
                    ' the next word starts after the whole phrase.
                    cx = TermDeposit(hitpos).SaveHit(TermDeposit(hitpos).CurrentIndex).nChar - cx
                    ' ConfWordCount counts the space-separated parts of the longest match. "data
                    ' set" gives 2.
                    ConfWordCount = strMaxMatch.Split(" ").Length   'count temporal conf entry words 'V2.5.03
                    ' When EntrySelect is 1, confirmed entries come from every listed deposit.
                    ' Otherwise they come only from the deposit of the longest hit (hitpos).
                    If clsConfirmOption.EntrySelect = 1 Then
                        'matching any'
                        nc = 0
                        nw = deposit.Length - 1
                    Else
                        'and searching'
                        nc = Array.IndexOf(deposit, hitpos)
                        ' nw now serves as the upper bound of the store range, replacing the
                        ' WordList index it held earlier. hitpos came from deposit(), so IndexOf
                        ' finds it.
                        nw = nc
                    End If
                    For idx_of_deposit = nc To nw
                        hitDeposit = deposit(idx_of_deposit)
                        ' Drains every pending hit of the store. The loop ends only when
                        ' CurrentIndex becomes -1, and this code leaves that step to
                        ' sSetPosition(…, 1, 2) at the bottom.
                        Do Until TermDeposit(hitDeposit).CurrentIndex = -1
                            n_hit = TermDeposit(hitDeposit).CurrentIndex
                            Acceptable = TermDeposit(hitDeposit).SaveHit(n_hit).Entry
                            ''---V1.4: acceptable is existing'
                            EwordWordCount = Acceptable.Eword.Split(" ").Length '2.3.02'
                            ' AndAlso binds tighter than OrElse. A hit is accepted when it is an
                            ' abbreviation hit equal to strMaxMatch, or when its Eword has as many
                            ' words as the longest match. With "data set" as the longest match, a
                            ' plain hit "data" (1 word) is dropped, but "file set" (2 words) is
                            ' kept.
                            If TermDeposit(hitDeposit).SaveHit(n_hit).Abbreviation = True AndAlso
                                Acceptable.Abbreviation = strMaxMatch OrElse ConfWordCount = EwordWordCount Then
                                ' The entry is reset to its defaults before each fill, so no field
                                ' carries over from the previous hit.
                                confirmed_entry = Nothing
                                ' StartPos is set to one less than the hit's SourcePosition, and
                                ' TagLength covers the hit's nChar characters.
                                confirmed_entry.SourceMarking.StartPos = TermDeposit(hitDeposit).SaveHit(n_hit).SourcePosition - 1
                                confirmed_entry.SourceMarking.TagLength = TermDeposit(hitDeposit).SaveHit(n_hit).nChar
                                confirmed_entry.AbbPattern = TermDeposit(hitDeposit).SaveHit(n_hit).Abbreviation
                                confirmed_entry.TOB = hitDeposit
                                confirmed_entry.Index = TermDeposit(hitDeposit).SaveHit(n_hit).Index
                                If TermDeposit(hitDeposit).Label.GlossaryName <> "" Then
                                    confirmed_entry.OriginalDic = "#" & hitDeposit + 1 & "：　" & TermDeposit(hitDeposit).Label.GlossaryName
                                Else
                                    confirmed_entry.OriginalDic = "#" & hitDeposit + 1 & "：　" & TermDeposit(hitDeposit).FileName
                                End If
                                confirmed_entry.OriginalEntry = Acceptable
                                ' The array grows by one slot for each confirmed entry, and cnt
                                ' always equals its length.
                                ReDim Preserve conf_entry(cnt)
                                conf_entry(cnt) = confirmed_entry
                                cnt += 1
                            End If
                            Acceptable = Nothing
                            sSetPosition(hitDeposit, 1, 2)
                        Loop 'end of n_hit loop'
                    Next 'end of idx_of_deposit'
                    ' The source advances past the matched phrase only when the hit extends beyond
                    ' the word already read.
                    If cx > 0 Then src.gAdvance(cx)  'advancing the source position'
                End If 'hitpos <> -1, end of mathing/advance src position'
            End If 'não eh word vazio'
            ' The bar stops updating once NextPos reaches Maximum, so Value never goes past its
            ' range.
            If src.NextPos < uiCommonProgressBar.Maximum Then uiCommonProgressBar.Value = src.NextPos
        Loop

        uiCommonProgressBar.Visible = False
        Return conf_entry 'copy confirmed list data to the confirmed list'
    End Function
    ''' <summary>
    ''' Unlike gConfirm, every pending hit is collected without any longest-match or word-count
    ''' filter. The entry labels and positions are built the same way.
    ''' </summary>
    Private Function sCropSeekedEntries(ByVal n As Integer) As xTerminology.xtDefinition.TermsListEntry()
        'Crops seeking entries of the deposit n (n>=0) or All Deposits (n<0) and 
        'returns confirmation list'
        Dim idx_of_deposit As Integer
        Dim n_hit As Integer
        Dim cnt As Integer = 0
        Dim Acceptable As xTerminology.TerminologyItem_A
        Dim conf_entry() As xTerminology.xtDefinition.TermsListEntry = Nothing 'confirmed entry: temporary buf of confirmed list
        Dim confirmed_entry As xTerminology.xtDefinition.TermsListEntry
        Dim FirstDeposit As Integer
        Dim LastDeposit As Integer

        ' A negative n covers stores 0 to TermDeposit.Length - 1. Otherwise only store n is
        ' drained.
        If n < 0 Then
            FirstDeposit = 0
            LastDeposit = TermDeposit.Length - 1
        Else
            FirstDeposit = n
            LastDeposit = n
        End If

        For idx_of_deposit = FirstDeposit To LastDeposit
            Do Until TermDeposit(idx_of_deposit).CurrentIndex = -1
                n_hit = TermDeposit(idx_of_deposit).CurrentIndex
                ' cnt is incremented before the entry is stored, so the newest slot is cnt - 1.
                cnt = cnt + 1
                Acceptable = TermDeposit(idx_of_deposit).SaveHit(n_hit).Entry
                confirmed_entry = Nothing
                confirmed_entry.SourceMarking.StartPos = TermDeposit(idx_of_deposit).SaveHit(n_hit).SourcePosition - 1
                confirmed_entry.SourceMarking.TagLength = TermDeposit(idx_of_deposit).SaveHit(n_hit).nChar
                confirmed_entry.AbbPattern = TermDeposit(idx_of_deposit).SaveHit(n_hit).Abbreviation
                confirmed_entry.TOB = idx_of_deposit
                confirmed_entry.Index = TermDeposit(idx_of_deposit).SaveHit(n_hit).Index
                If TermDeposit(idx_of_deposit).Label.GlossaryName <> "" Then
                    confirmed_entry.OriginalDic = "#" & idx_of_deposit + 1 & "：　" & TermDeposit(idx_of_deposit).Label.GlossaryName
                Else
                    confirmed_entry.OriginalDic = "#" & idx_of_deposit + 1 & "：　" & TermDeposit(idx_of_deposit).FileName
                End If
                confirmed_entry.OriginalEntry = Acceptable
                ReDim Preserve conf_entry(cnt - 1)
                conf_entry(cnt - 1) = confirmed_entry
                Acceptable = Nothing
                sSetPosition(idx_of_deposit, 1, 2)
            Loop
        Next
        Return conf_entry   'copy confirmed list data to the confirmed list'
    End Function
    ''' <summary>
    ''' Enables or disables every store's grid together. It does nothing while TermDeposit is
    ''' Nothing.
    ''' </summary>
    Public Sub gEnableDeposit(ByVal st As Boolean) 'V1.4'
        Dim I As Integer
        If TermDeposit Is Nothing Then Exit Sub
        For I = 0 To TermDeposit.Length - 1
            TermDeposit(I).DepositDataGrid.Enabled = st
        Next
    End Sub
    Public Function gRetrieve(ByVal depo As Integer, ByVal key As String, ByVal item As String, ByVal method As String) As Integer
        'Retrieve placed in deposit specified by 'depo' by the keyfield specified by the 'key', 'item' and
        'method'. Retrieve Key (key), item (item), and method are the members of the enumerated type,
        'sughet manipulating 'Retrieved' channel and counts retrieved items by each call, operation
        'can take place in any time with any number of times.
        Dim i, c As Integer

        With uiCommonProgressBar
            .Minimum = 1
            ' The bar runs from 1 to Count + 2, and Value is set to i + 1 after each item is
            ' checked.
            .Maximum = .Minimum + TermDeposit(depo).TerminologyItems.Count + 1
            .Visible = True
            .Value = .Minimum
            .Visible = True
        End With

        ' Each call starts with an empty index list. Matching items are appended in list order,
        ' and the function returns their number.
        TermDeposit(depo).RetrievedEntryIndex = Nothing
        Dim Acceptable As xTerminology.TerminologyItem_A
        Dim ic As Integer = 0   'M.Count for retreved deposit'
        Dim j As Integer

        'V1.4 new loop ending: to cope with gConfirm() stream simulation'
        For i = 0 To TermDeposit(depo).TerminologyItems.Count - 1

            System.Windows.Forms.Application.DoEvents()
            ' Cancelling keeps the indices found so far, and ic still returns how many there are.
            If clsRetrieve.Canceled Then
                Exit For
            End If

            ' i stays below Count, so gReffByIndex returns an item here, not Nothing.
            Acceptable = gReffByIndex(depo, i)
            If sMatchSeekKeys(Acceptable, key, item, method) Then
                ReDim Preserve TermDeposit(depo).RetrievedEntryIndex(ic)
                TermDeposit(depo).RetrievedEntryIndex(ic) = i
                ic = ic + 1
                Acceptable = Nothing
            End If

            uiCommonProgressBar.Value = i + 1
        Next
        uiCommonProgressBar.Visible = False
        Return ic
    End Function
    Public Sub gCheckKeyTable()
        'Reconstruct missing key tables'
        If TermDeposit Is Nothing Then Exit Sub '20160606 guard: TermDeposit undefined'
        sPutMessage("登録確認のためのキーが変更されたためキーテーブルを再作成しています。") '20160606'
        Dim c As Integer
        For c = 0 To TermDeposit.Length - 1
            ' Only stores whose KeyTable is Nothing are rebuilt. The status message shown before
            ' the loop is cleared afterwards.
            If TermDeposit(c).KeyTable Is Nothing Then sGenerateKeyTable(c)
        Next
        sPutMessage("") '20160606
    End Sub
    Public Sub gTransfer(ByVal Opt As xTerminology.TermEditTransferOption)

        Dim I, I1, I2, I3 As Integer
        Dim n, c, d As Integer
        Dim entries() As xTerminology.TerminologyItem_A
        Dim Acceptable, SerArg, Entry As xTerminology.TerminologyItem_A
        Dim DupEntryStatus As String = ""
        Dim DelSts As Boolean
        Dim PreviousEword As String = ""
        Dim SpliJword, gyou() As String

        ' The button caption doubles as the running flag. Because the transfer loop calls
        ' DoEvents, a click while "中止" is shown re-enters this method. That call only stores
        ' sProcCancel's result in Cancel, and the running loop acts on Cancel at its next pass.
        If uiForm.TransferStart.Text = "中止" Then
            Cancel = sProcCancel() '20160410'

            Exit Sub
        End If
        Cancel = False

        Dim ConfirmTransfer As Integer

        Dim j, m, SplitEntryCount As Integer
        Dim PrimaryDeposit As Integer = m_CurrentPrimary
        Dim SecondaryDeposit As Integer = m_CurrentSecondary
        ' Both counts are taken before anything changes. They set the loop length and the
        ' before/after figures in the final report.
        Dim TransferingCount As Integer = TermDeposit(PrimaryDeposit).TerminologyItems.Count
        Dim InitialCount As Integer = TermDeposit(SecondaryDeposit).TerminologyItems.Count
        Dim FinalCounts As Integer
        Dim TransferJword As String = "" 'Jword for label contents transferring decision'
        Dim NeedsSort As Boolean

        ' Entries are inserted at their BinarySearch positions, so an empty secondary store needs
        ' a final sort only when the primary entries arrive out of order.
        If TermDeposit(SecondaryDeposit).TerminologyItems.Count > 0 Then NeedsSort = True '新設項目は全て転送'
        Dim LabelContents As Boolean = sLabelContents(PrimaryDeposit)
        ' The transfer is refused only when the primary store has neither entries nor label text.
        If TransferingCount = 0 AndAlso LabelContents = False Then
            MsgBox("プライマリ訳語倉庫には移送する訳語エントリはありません")
            Exit Sub
        End If

        Dim CursorSave As Cursor = System.Windows.Forms.Cursor.Current
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'confirm the transfer method'
        Dim msg As String = sTransferBeginningMessage(PrimaryDeposit, SecondaryDeposit, Opt)
        Dim mstyle As MsgBoxStyle = MsgBoxStyle.Exclamation +
                                    MsgBoxStyle.YesNo +
                                    MsgBoxStyle.DefaultButton2
        ConfirmTransfer = MsgBox(msg, mstyle, "移送方法の確認") '20160302'
        ' Answering No restores the cursor and returns before any store or grid has been touched.
        If ConfirmTransfer = MsgBoxResult.No Then Windows.Forms.Cursor.Current = CursorSave : Exit Sub

        If Opt.LabelTransfer = xtDefinition.TransferActions.Transfer_Action Then
            ' The label is copied only when label transfer is requested and the primary label has
            ' text.
            If LabelContents Then TermDeposit(SecondaryDeposit).Label = TermDeposit(PrimaryDeposit).Label.Clone()
        End If

        ' The caption is switched before the loop starts, so any click during the loop's DoEvents
        ' calls becomes a cancel.
        uiForm.TransferStart.Text = "中止"
        ' Both grids stay unbound while TerminologyItems is changed and are rebound after the
        ' sort, or on a cancel.
        TermDeposit(PrimaryDeposit).DepositDataGrid.DataSource = Nothing '2013.06.20'
        TermDeposit(SecondaryDeposit).DepositDataGrid.DataSource = Nothing '2013.06.20'
        With uiCommonProgressBar
            .Minimum = 1
            .Maximum = TransferingCount + 1
            .Visible = True
            .Value = .Minimum
        End With
        sPutMessage("移送中")

        Dim YakuryoSourceDocName, ApplicationFieldName As String
        ' The primary's source document and field are read once and passed to sGetInheritant for
        ' every split entry.
        YakuryoSourceDocName = TermDeposit(PrimaryDeposit).Label.OriginalDocument
        ApplicationFieldName = TermDeposit(PrimaryDeposit).Label.ApplicationField

        For I = 0 To TransferingCount - 1

            System.Windows.Forms.Application.DoEvents()
            ' On cancel, the grids are rebound and the cursor is restored. Entries already
            ' inserted stay in the secondary store, and the sort and key-table rebuild below are
            ' skipped.
            If Cancel = True Then
                sPutMessage("処理が打ち切られました。")
                uiForm.TransferStart.Text = "移送開始"
                uiCommonProgressBar.Visible = False
                TermDeposit(PrimaryDeposit).DepositDataGrid.DataSource = TermDeposit(PrimaryDeposit).TerminologyItems
                TermDeposit(SecondaryDeposit).DepositDataGrid.DataSource = TermDeposit(SecondaryDeposit).TerminologyItems
                Windows.Forms.Cursor.Current = CursorSave
                Exit Sub
            End If

            serArg = gReffByIndex(PrimaryDeposit, I)

            'effectivelly adapted only when sorted by English Word'
            'V1.5 correction

            If StrComp(serArg.Eword, PreviousEword, CompareMethod.Text) = -1 Then
                ' The comparison ignores case. Eword "beta" followed by "Alpha" returns -1 and
                ' forces the final sort, while "Alpha" followed by "beta" does not.
                NeedsSort = True
            End If
            PreviousEword = serArg.Eword

            'Suppressing the pronunciation comma of Jword as Option'
            sGenPartInfo(serArg, Opt)
            ' This runs when CommaToPipe differs from its type's default. After the loop, m equals
            ' gyou.Length - 1, so the last part is appended without a separator. Example: "cat,
            ' dog、bird" becomes "cat | dog | bird". A Jword with no separator is left as it was.
            If Not Opt.CommaToPipe = Nothing Then
                serArg.Jword = serArg.Jword.Replace("、", "|")
                serArg.Jword = serArg.Jword.Replace(",", "|")
                gyou = Split(serArg.Jword, "|", , CompareMethod.Binary)
                SpliJword = ""
                If gyou.Length > 1 Then
                    For m = 0 To gyou.Length - 2
                        SpliJword = SpliJword & Trim(gyou(m)) & " | "
                    Next
                    serArg.Jword = SpliJword & Trim(gyou(m))
                End If
            End If
            ' These three replacements turn a full-width yen sign or full-width n, in any
            ' combination, into the two-character sequence \n.
            serArg.Jword = serArg.Jword.Replace("￥n", "\n")
            serArg.Jword = serArg.Jword.Replace("\ｎ", "\n")
            serArg.Jword = serArg.Jword.Replace("￥ｎ", "\n")


            'V1.4a: スプリットワード出力対応'
            entries = sSplitJword(serArg, Opt.TransferUnit)
            ' sSplitJword may return several entries for one source item. SplitEntryCount counts
            ' them for the summary.
            SplitEntryCount += entries.Length
            ' Each split entry is checked separately for a duplicate in the secondary store.
            ' gIsDuplicatedEntry gives the duplicate's index, or -1 if there is none.
            For j = 0 To entries.Length - 1
                Acceptable = entries(j)
                sGetInheritant(Acceptable, YakuryoSourceDocName, Opt, ApplicationFieldName)
                n = gIsDuplicatedEntry(SecondaryDeposit, 4, Acceptable, Nothing)
                If n <> -1 Then
                    'deposit has a duplicatedd entry (some conditions)'
                    d = d + 1 'DupEntry count increment'
                    Select Case Opt.EntryDuplicate
                        Case xtDefinition.DulicationActions.NotTransfer 'No transfer'
                            DupEntryStatus = "移送しない"
                        Case xtDefinition.DulicationActions.Replace 'replace'
                            DupEntryStatus = "置き換える"
                            ' A negative BinarySearch result is the bitwise complement of the
                            ' insertion point, and -I2 - 1 recovers it. For example, -4 gives
                            ' position 3. The position is found before the old entry at n is
                            ' removed.
                            I2 = Deposit(SecondaryDeposit).TerminologyItems.BinarySearch(Acceptable)
                            If I2 < 0 Then I2 = I2 * -1 - 1 'I2>0の時はソートキーの重複'
                            TermDeposit(SecondaryDeposit).TerminologyItems.RemoveAt(n) 'この場合削除排除を行う'
                            I1 = gInsert(SecondaryDeposit, Acceptable, I2, False)
                        Case xtDefinition.DulicationActions.Add 'Insert unconditiionally'
                            DupEntryStatus = "追加する"
                            I2 = Deposit(SecondaryDeposit).TerminologyItems.BinarySearch(Acceptable)
                            If I2 < 0 Then I2 = I2 * -1 - 1 'I2>0の時はソートキーの重複'
                            I1 = gInsert(SecondaryDeposit, Acceptable, I2, False)
                        ' NotTransfer inserts nothing and leaves I1 at its value from the previous
                        ' insert, so the -1 check below does not stop the loop.
                        Case xtDefinition.DulicationActions.Merge 'merge'
                            DupEntryStatus = "項目をマージする"
                            ' The existing entry is deleted first, and the merged entry is
                            ' inserted at the position found for Acceptable.
                            gDeleteTerm(SecondaryDeposit, n, False)
                            Entry = xTerminology.xtCommonSubroutine.cMerge(DupEntry, Acceptable)
                            I2 = Deposit(SecondaryDeposit).TerminologyItems.BinarySearch(Acceptable)
                            If I2 < 0 Then I2 = I2 * -1 - 1
                            I1 = gInsert(SecondaryDeposit, Entry, I2, False)
                    End Select
                Else
                    'terminology item is offered by acceptable'
                    I2 = Deposit(SecondaryDeposit).TerminologyItems.BinarySearch(Acceptable)
                    If I2 < 0 Then I2 = I2 * -1 - 1 'I2>0の時はソートキーの重複'
                    I1 = gInsert(SecondaryDeposit, Acceptable, I2, False)
                End If
                ' A -1 from gInsert ends both loops. The remaining primary items are not
                ' transferred, but the sort and key-table rebuild below still run.
                If I1 = -1 Then Exit For
            Next
            If I1 = -1 Then Exit For

            uiCommonProgressBar.Value = I + 1
        Next
        uiCommonProgressBar.Visible = False

        If NeedsSort Then
            sPutMessage("ソート中")
            TermDeposit(SecondaryDeposit).TerminologyItems.Sort()
        End If

        ' The key table is rebuilt on every completed transfer, because inserts, removals and the
        ' sort change the secondary list.
        sGenerateKeyTable(SecondaryDeposit)
        FinalCounts = TermDeposit(SecondaryDeposit).TerminologyItems.Count

        'deposit original deleted When continuous transfer is off'
        If Opt.TransferCopiedEntry = xtDefinition.TransferActions.NoTransfer_Action Then
            ' When copied entries are not kept, the primary store is emptied but keeps its label
            ' (prop False) and is marked as changed.
            gDiscardAllEntries(PrimaryDeposit, False)
            TermDeposit(PrimaryDeposit).ChangeStatus = "*"
        End If
        TermDeposit(PrimaryDeposit).DepositDataGrid.DataSource = TermDeposit(PrimaryDeposit).TerminologyItems
        TermDeposit(SecondaryDeposit).DepositDataGrid.DataSource = TermDeposit(SecondaryDeposit).TerminologyItems
        uiForm.TransferStart.Text = "移送開始"
        TermDeposit(SecondaryDeposit).ChangeStatus = "*"
        Windows.Forms.Cursor.Current = CursorSave

        ' The report shows the number of primary items, the number after splitting, the secondary
        ' count before and after, and the number of duplicates handled.
        Dim s1 As String = "移送元：　　　　　　　　　訳語倉庫＃" & PrimaryDeposit + 1 & vbCrLf
        Dim s2 As String = "移送数：　　　　　　　　　" & TransferingCount & vbCrLf
        Dim s21 As String = "（訳語分割後）：　　　　　" & SplitEntryCount & vbCrLf
        Dim s3 As String = "移送先：　　　　　　　　　訳語倉庫＃" & SecondaryDeposit + 1 & vbCrLf
        Dim s4 As String = "移送先移送前：　　　　　　" & InitialCount & vbCrLf
        Dim s5 As String = "　　　移送後：　　　　　　" & FinalCounts & vbCrLf
        Dim s6 As String = "処理された重複エントリ：　" & d & vbCrLf
        Dim s66 As String = "重複エントリの処理方法：　" & DupEntryStatus
        MsgBox(s1 & s2 & s21 & s3 & s4 & s5 & s6 & s66, MsgBoxStyle.OkOnly, "移送結果")
        sPutMessage("移送完了")
    End Sub
    'V1.4ラベル項目があるかどうか検索する'
    Private Function sLabelContents(ByVal depo As Integer) As Boolean
        sLabelContents = False
        If TermDeposit(depo).Label.GlossaryName <> "" Then sLabelContents = True
        If TermDeposit(depo).Label.OriginalDocument <> "" Then sLabelContents = True
        If TermDeposit(depo).Label.ApplicationField <> "" Then sLabelContents = True
        If TermDeposit(depo).Label.GlossaryComment <> "" Then sLabelContents = True
        If TermDeposit(depo).Label.Editors <> "" Then sLabelContents = True
        If TermDeposit(depo).Label.Publisher <> "" Then sLabelContents = True
        If TermDeposit(depo).Label.History <> "" Then sLabelContents = True
        If TermDeposit(depo).Label.EditorsMemo <> "" Then sLabelContents = True
    End Function
    ''' <summary>
    ''' Reads the label lines at the top of m_TxtFilePath and stops at the first line that is not a
    ''' label. Returns the number of label lines read, or -1 for an unknown record format or when
    ''' the user declines an unsupported entry type.
    ''' </summary>
    Private Function sReadLabel(ByVal depo As Integer, ByVal recfmt As Integer, ByVal hd As Boolean) As Integer
        Dim Label(), spt() As String
        Dim l, m, fno As Integer
        Dim line As String
        Dim UnpackDelimiter As String
        Dim NotImported As Integer 'Count of undirectlly imported items

        ' The properties are cleared only when the file's labels replace them (hd); an append
        ' (いいえ) keeps the store's own.
        If hd Then
        ' When hd is set, all eight label text fields are cleared before the file is read. When hd
        ' is not set, the store keeps its own label fields.
        With TermDeposit(depo).Label
            .GlossaryName = ""
            .OriginalDocument = ""
            .ApplicationField = ""
            .GlossaryComment = ""
            .Editors = ""
            .Publisher = ""
            .History = ""
            .EditorsMemo = ""
        End With
        End If

        ' xtMulti and LogoVistt are tab-separated and xtDual is comma-separated. Returning here
        ' happens before any file is opened.
        If recfmt = TermFormat.xtMulti Or recfmt = TermFormat.LogoVistt Then
            ' xtMulti and LogoVistt files are tab-separated, and xtDual files are comma-separated.
            ' Any other format returns -1 before a file is opened.
            UnpackDelimiter = vbTab
        ElseIf recfmt = TermFormat.xtDual Then
            UnpackDelimiter = ","
        Else
            MsgBox("不正なレコード形式です。")
            Return -1
        End If
        Dim qt As String = """"
        'Load label item''
        fno = FreeFile()
        FileOpen(fno, m_TxtFilePath, OpenMode.Input)
        m = 0
        Do Until EOF(fno) = True
            line = LineInput(fno)
            ' 14 is the length of ";;xTerminology". The line is unpacked with the chosen delimiter
            ' and double quotes, and its first field is split on "/". For example,
            ' ";;xTerminology/TAB/2/n" gives spt(1) = "TAB", spt(2) = "2" and spt(3) = "n".
            If Microsoft.VisualBasic.Left(line, 14) = ";;xTerminology" Then
                Label = clsCsvFormatter.gUnpack(line, UnpackDelimiter, qt)
                spt = Split(Label(0), "/")
                ' Only the first label line replaces XmlComment, as a one-element array.
                If m = 0 Then 'this aplies if neighter xTerminology nor another label data is detected yet
                    ReDim TermDeposit(depo).Label.XmlComment(0)
                    TermDeposit(depo).Label.XmlComment(0) = line
                End If
            ElseIf recfmt = TermFormat.LogoVistt And Microsoft.VisualBasic.Left(line, 6) = ";;LVEJ" Then '//2017.10.31
                ' In LogoVistt files, a ";;LVEJ" line becomes the only XmlComment and ends reading
                ' with a count of 1.
                ReDim TermDeposit(depo).Label.XmlComment(0) '//2017.10.31
                TermDeposit(depo).Label.XmlComment(0) = line '//2017.10.31
                m = 1           '//2017.10.31
                Exit Do '//2017.10.31
            Else
                Exit Do
            End If

            l = UBound(spt)
            ' A first field with no "/" ends the read and counts as one line not imported.
            If l < 1 Then NotImported = NotImported + 1 : Exit Do 'No valid label line'
            ' Label values are applied only when hd is set. Otherwise label lines are counted but
            ' not applied.
            If hd Then 'Labeling processing for mode header 
                If spt(1) = "TAB" Or spt(1) = "CSV" Then
                    'ここは旧ＴＣＭ用スイッチング||２０１７．０５．０５'
                    If l >= 2 Then m_TwhVersion = spt(2) 'version disclosed: contents vertion max 2 elements')
                    If l >= 3 Then
                        m_EntryType = spt(3) '訳語倉庫の種類：n' 2017.07.18
                        ' An entry type different from uiForm.CurrentSupport asks whether to go
                        ' on. Answering No closes the file and returns -1, after the label fields
                        ' have already been cleared.
                        If m_EntryType <> uiForm.CurrentSupport Then
                            Dim lmsg1 As String = "指定された訳語集ファイルに含まれる訳語エントリの形式（" & m_EntryType &
                                                  "）はこのプログラムではサポートされていないため、情報が失われる可能性があります。" & vbCr &
                                                  "読み込みを継続しますか。"
                            Dim lttitle As String = "訳語エントリの形式"
                            Dim lmstyle As MsgBoxStyle = MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation +
                                                MsgBoxStyle.DefaultButton2 '20160302'
                            If MsgBox(lmsg1, lmstyle, lttitle) = MsgBoxResult.No Then 'n' 2017.07.18
                                FileClose(fno)
                                Return -1
                            End If
                        End If
                    End If
                Else
                    ' A label needs a value field after the key field. "<作成日>" lines are appended
                    ' whole to XmlComment, and any other key counts as not imported.
                    If Label.Length > 1 Then
                        With TermDeposit(depo).Label
                            Select Case spt(1)
                                Case "<訳語集名>"
                                    .GlossaryName = Label(1)
                                Case "<文書名>"
                                    .OriginalDocument = Label(1)
                                Case "<分類>"
                                    .ApplicationField = Label(1)
                                Case "<内容>"
                                    .GlossaryComment = Label(1)
                                Case "<編集>"
                                    .Editors = Label(1)
                                Case "<発行>"
                                    .Publisher = Label(1)
                                Case "<編集履歴>"
                                    .History = Label(1)
                                Case "<編集メモ>"
                                    .EditorsMemo = Label(1)
                                Case "<作成日>"
                                    ReDim Preserve .XmlComment(.XmlComment.Length)
                                    .XmlComment(.XmlComment.Length - 1) = line
                                Case Else
                                    NotImported = NotImported + 1
                            End Select
                        End With
                    End If
                End If
            End If
            m = m + 1 'at least 1 label line detected'
        Loop
        ' Unknown keys and lines with no "/" both trigger this one message after the loop.
        If NotImported > 0 Then MsgBox("未知のラベル項目がありました。")

        FileClose(fno)
        Return m
    End Function
End Class
