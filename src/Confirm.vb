' Reads a source text, either from the clipboard or from the source box, and looks it up against
' the deposited glossaries through clsDepositKeeper.gConfirm. It then turns the returned
' TermsListEntry table into a glossary list and marks the matched words in both rich text boxes.
' gInit must run first, because every other member uses the form controls and the src buffer it
' stores. gPerformConfirmation fills the shared state: ListTable, SourceMarkingTable, MarkItems
' and DisplayedTermsList. It does this in a fixed order: sCompleteListTable, then sShowTermsList,
' then the marking routines. gAdjustTermList and gSaveResult only use what the last run left in
' ListTable and SourceMarkingTable.
Imports xTerminology.xtDefinition
Imports xTerminology.xtCommonSubroutine

Public Class Confirm

    ''' <summary>
    ''' Added in points to the list font size for each marked source word, because sMark adds
    ''' MarkFontSizeInc to sGetFontSize; with size code 1 that gives 12 + 2 = 14.
    ''' </summary>
    Const cstSourceFontInc As Integer = 2                ' Of Source Text Font 
    ''' <summary>
    ''' Used as a percentage of the list font size for title marks, so size 12 gives 12 * 20 / 100 =
    ''' 2.4 before it is stored. sDisplayList also passes it to sSetIndent as the base hanging
    ''' indent.
    ''' </summary>
    Const cstTitleFontInc As Integer = 20               ' % of Source Text Font

    Dim InitOpe As Boolean
    Private frmStatusLabel As ToolStripStatusLabel
    Private frmProgressBar As ToolStripProgressBar
    Private ConfirmButton As Button

    ''' <summary>
    ''' One MarkElement per distinct start position in the source text. sDisplaySource paints it,
    ''' and gAdjustTermList searches it to map a caret position back to a list entry.
    ''' </summary>
    Private SourceMarkingTable() As MarkElement
    Private SaveMarkingInfo() As MarkingInfo
    ''' <summary>
    ''' Title, link and example marks for the list box, with positions already shifted by each
    ''' entry's LineTopPosition. sDisplayList rebuilds it every time.
    ''' </summary>
    Private MarkItems() As MarkElement
    ''' <summary>
    ''' Assigned only when inflection mode is on and the inflection dictionary opened with status 0.
    ''' The local res flag tells gConfirm whether it was built during the current run.
    ''' </summary>
    Private WordList() As WordTableEntry
    ''' <summary>
    ''' Created in gInit and reloaded with each new source text. sDisplaySource reads the text back
    ''' from it, so the source box always shows what was actually searched.
    ''' </summary>
    Private src As xTerminology.Source
    Private MyForm As FrmMain
    Private MySourceList As RichTextBox
    Private MyRetrievalList As RichTextBox
    Private MyScrollBar As ScrollBar
    Private MyFontType As String
    Private MyFontSize As Integer
    Private MyFontStyle As FontStyle
    Private MyListType As Integer

    Private MyMarkColor_Part As Color = Color.Black
    Private MyMarkColor_Link As Color = Color.Blue
    Private MyMarkColor_Example As Color = Color.BlueViolet
    ''' <summary>
    ''' Set by sProcCancel when the user confirms an abort. The running search reads it after
    ''' gConfirm returns and then skips list building.
    ''' </summary>
    Private Cancel As Boolean
    Private m_CurrentDic As String
    ''' <summary>
    ''' Result of clsTobFileManager.gOpenOld. The code treats 0 as a usable dictionary: it builds
    ''' the word table only on 0 and shows the warning on any other value.
    ''' </summary>
    Private m_status As Integer

    ''' <summary>
    ''' Becomes True once the user answers Yes to the missing-dictionary warning, and stays True for
    ''' the life of this instance.
    ''' </summary>
    Private SUPRESS As Boolean

    Private ListTable() As TermsListEntry
    ''' <summary>
    ''' Set to 1 while gConfirm runs, 2 while the list is being completed, and 0 once the list is
    ''' shown.
    ''' </summary>
    Private ListingPhase As Integer
    ''' <summary>
    ''' CR-separated text of every non-blank entry line, followed by the dummy lines.
    ''' LineTopPosition values are character offsets into this string.
    ''' </summary>
    Private DisplayedTermsList As String                   ' Displayed Glossary Text
    Private Headsp1 As String = "  "                    ' Indent String for Part of Speech
    Private Headsp2 As String = "    "                  ' Indent String for Part of Speech
    Private SourceListFontType As String = "Times New Roman"        ' Font-type of Body Text
    Private RetrievalListFontType As String = "メイリオ"   ' Font-type of Title

    ''' <summary>
    ''' Count of the lines joined in sShowTermsList, dummy lines included.
    ''' </summary>
    Private nDispLines As Integer
    ''' <summary>
    ''' Number of single-space lines appended after the entries whenever the table is not Nothing.
    ''' </summary>
    Private nDummyLines As Integer = 40
    Private n_lines As Integer
    ''' <summary>
    ''' Number of marks painted on the source text; the final status message shows it.
    ''' </summary>
    Private n_color As Integer
    Private RetrievedDeposit As Integer

    Public ReadOnly Property Canceled As Boolean
        Get
            Canceled = Cancel
        End Get
    End Property

    Public ReadOnly Property Initial As Boolean
        Get
            Initial = InitOpe
        End Get
    End Property

    ''' <summary>
    ''' The deposit list passed to the last gSaveResult call, exposed through SaveDeposit.
    ''' </summary>
    Private svDepoList() As Integer
    Public ReadOnly Property SaveDeposit As Integer()
        Get
            SaveDeposit = svDepoList
        End Get
    End Property


    Public ReadOnly Property CurrentDic As String
        Get
            CurrentDic = m_CurrentDic
        End Get
    End Property

    Public ReadOnly Property Status As Integer
        Get
            Status = m_status
        End Get
    End Property


    '+-------------------------------------------------------------------+
    '| gInit 初期設定処理                                                |
    '+-------------------------------------------------------------------+
    Public Sub gInit(ByVal frm As FrmMain)

        Try

            ' Caches the form and its controls. Every later call writes through these references,
            ' so gInit has to come first. Any exception is reported in a message box with the
            ' error number, and the remaining assignments are skipped.
            MyForm = frm
            frmStatusLabel = frm.CommonMessage
            frmProgressBar = frm.CommonProgressBar
            ConfirmButton = frm.ConfirmInputButton

            MySourceList = frm.SourceText
            MyRetrievalList = frm.ConfirmTermList
            MyFontType = "メイリオ"
            ' One point below the list size (code 0 gives 14 - 1 = 13). Only sActivateFont uses
            ' it.
            MyFontSize = sGetFontSize(clsListOption.FontSize) - 1
            MyFontStyle = FontStyle.Regular
            ' Default save choices: replace mode, and duplicate code 1, which gSaveResult maps to
            ' the add-duplicates option.
            svReplace = True
            svDuplicate = 1

            '++++++++++++++++++++++++++++++++++++++
            '+ Create a Source Instance for Confirm
            '++++++++++++++++++++++++++++++++++++++
            src = New xTerminology.Source


        Catch
            MsgBox("クラスConfirmの初期化でエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try


    End Sub
    '*** End of gInit **************************************************


    ' ---------------------------------------------------------------------------------
    ' Public sub Name gPerformConfirmation Extract Key Words from Source Text and Display a Glossary List.
    '    Arguments : tbl()   Deemed Terms Table
    '                shift   CTRL-V for Rewritten Source Text
    '    Returnd   : NIL
    ' ----------------------------------------------------------------------------------
    '    Note : The original source string is sent to the retrieval process by xtDepositKeeper
    '+-------------------------------------------------------------------+
    '| gPerformConfirmation 訳語リスト検索                               |
    '| Arguments : shift      CTRL-V for Rewritten Source Text           |
    '| Returnd   : NIL                                                   |
    '| Note : The original source string is sent to the retrieval        |
    '|        process by xtDepositKeeper                                |
    '+-------------------------------------------------------------------+
    Public Sub gPerformConfirmation(ByVal tbl() As Integer, ByVal shift As Boolean)

        ' tbl is the deposit priority table; it goes to gConfirm, and tbl(0) is the deposit whose
        ' hits can be marked blue. When shift is True the clipboard is skipped and the text
        ' already in the source box is searched. The button caption doubles as the run state: it
        ' reads 中止 during a run and 原文入力 when idle.
        Dim i As Integer
        Dim dt As IDataObject
        Dim sourcestr As String = ""
        Dim cs As Cursor = Cursor.Current
        Dim res As Boolean

        Try

            '+++++++++++++++++++++++++++++++++++++
            '+ 中止の処理
            '+++++++++++++++++++++++++++++++++++++
            If ConfirmButton.Text = "中止" Then
                ' A call arriving while a run is active does not start a new search; it only asks
                ' whether to abort and stores the answer in Cancel.
                Cancel = sProcCancel()
                Exit Sub
            End If

            ' Cleared before each run so that an abort confirmed during an earlier run does not
            ' stop this one.
            Cancel = False

            '++++++++++++++++++++++++++++++++++++++++++++++++++
            '+ 活用語尾取得用辞書の適性検査
            '++++++++++++++++++++++++++++++++++++++++++++++++++
            If clsConfirmOption.SourceFlection = 1 Then
                ' The warning shows only in inflection mode, when the dictionary status is not 0,
                ' and when the user has not suppressed it. The search then continues without a
                ' word table either way.
                If m_status <> 0 _
                And Not SUPRESS Then
                    Dim sels As MsgBoxResult = MsgBox("指定された活用語尾取得用辞書が存在しない、またはエラーがあるため" & _
                                                "活用語尾透過モード検索はできません。" & vbCrLf & vbCrLf & _
                                                "【推奨】「翻訳の小道具 xTerminology シリーズ」の TermView " & _
                                                "をインストールし、その上で同梱されている「基礎単語.tob」を活用語尾取得用辞書" & _
                                                "としてオプション画面で指定してください。" & vbCrLf & vbCrLf & _
                                                "以後このメッセージを表示しないときは「はい」をクリックしてください。", _
                                                MsgBoxStyle.YesNo, _
                                                "活用語尾取得用辞書")
                    ' A No answer leaves SUPRESS False, so the warning appears again on the next
                    ' run.
                    SUPRESS = False
                    If sels = MsgBoxResult.Yes Then
                        SUPRESS = True
                    End If
                End If
            End If

            '++++++++++++++++++++++++++++++++++++++++++++++++++
            '+ 原文を求め，改行に変換
            '++++++++++++++++++++++++++++++++++++++++++++++++++
            Cursor.Current = Cursors.WaitCursor
            ' Both boxes stay hidden while their text and formatting are rebuilt, and the caption
            ' switches so a second press becomes an abort request.
            MySourceList.Visible = False
            MyRetrievalList.Visible = False
            ConfirmButton.Text = "中止"

            If Not shift Then
                ' The source box is replaced only when the clipboard holds Unicode text or data
                ' convertible to it. Otherwise the current box text is searched.
                dt = Clipboard.GetDataObject()
                If dt IsNot Nothing AndAlso dt.GetDataPresent(DataFormats.UnicodeText, True) Then
                    Cursor.Current = Cursors.WaitCursor

                    Call sPutMessage("クリップボード読込み中")
                    MySourceList.Visible = False
                    MySourceList.Text = dt.GetData(DataFormats.UnicodeText, True)
                End If
            End If

            ' The text is captured before the box is cleared. From here on src is the only copy,
            ' and sDisplaySource restores the box from it.
            sourcestr = MySourceList.Text
            MySourceList.Text = ""

            Call sResetMark(MySourceList)

            ' Cleared here so that an aborted or failed run paints no marks from a previous run.
            ' sMark returns at once on Nothing, and n_color becomes 0.
            SourceMarkingTable = Nothing
            MarkItems = Nothing
            ' clsConfirmOption.CR is handed to the buffer along with the text, so the line-break
            ' option is applied when the source is loaded.
            Call src.gLoadBuffer(sourcestr, clsConfirmOption.CR)

            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            '+ get the string of the source text and make an indexed word table if flection
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Call sPutMessage("訳語集を検索中")

            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            '+ 単語テーブルの作成
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            If clsConfirmOption.SourceFlection = 1 Then
                ' Both a dictionary name and status 0 are required. If either is missing, res
                ' stays False.
                If clsConfirmOption.SourceFlectionDic <> "" AndAlso _
                m_status = 0 Then
                    WordList = sMakeWordTable(sourcestr)
                    res = True
                End If
            End If


            '+++++++++++++++++++++++++++++++++++++
            '+ Perform Retrieval and Make a List
            '+++++++++++++++++++++++++++++++++++++
            ListingPhase = 1
            ' May return Nothing when nothing matched. Later steps check for that rather than
            ' assume a table.
            ListTable = clsDepositKeeper.gConfirm(tbl, src, WordList, res)

            '+++++++++++++++++++++++++++++++++++++
            '+  If There is No Input or a Input and 
            '+ ABORT Button is Pushed
            '+++++++++++++++++++++++++++++++++++++
            If Cancel Then
                ' Abort path: the source comes back unmarked and the controls return to their idle
                ' state without touching the list box.
                Call sPutMessage("処理が打ち切られました。")
                Call sDisplaySource()
                ConfirmButton.Text = "原文入力"
                MySourceList.Visible = True
                MyRetrievalList.Visible = True
                Cursor.Current = cs
                Exit Sub
            End If

            '+++++++++++++++++++++++++++++++++++++++++
            '+ Display the Results of Retrieval
            '+++++++++++++++++++++++++++++++++++++++++
            ListingPhase = 2
            ' Must run before cEditLineBlock and sShowTermsList, because it sets the sort keys,
            ' titles, numbering and the source marking table they depend on.
            Call sCompleteListTable(ListTable, tbl)

            '++++++++++++++++++++++++++
            ' Edit Block Indent
            '++++++++++++++++++++++++++
            Call cEditLineBlock(ListTable, clsListOption, clsConfirmOption.DepositNumber)

            ' Sorts again by the chosen listing order after the line blocks are edited, so the
            ' display follows that order.
            Call sSortListTable(clsConfirmOption.ListingOrder, ListTable)
            ' Must follow the final sort, because it records each entry's LineTopPosition in
            ' display order, and the title marks and gAdjustTermList rely on those offsets.
            Call sShowTermsList()
            ListingPhase = 0

            Call sDisplaySource()
            ' The item count in the status message is 0 when gConfirm found nothing.
            If ListTable Is Nothing Then
                i = 0
            Else
                i = ListTable.Length
            End If
            Call sPutMessage("登録確認訳語一覧表項目数 ：  " & i & "   原文マーク数　：　" & n_color)
            ConfirmButton.Text = "原文入力"
            MySourceList.Visible = True
            MyRetrievalList.Visible = True
            Cursor.Current = cs
            MyRetrievalList.Focus()

        Catch
            ' On any exception the user sees the error number, and the boxes, caption and cursor
            ' are restored. ListTable keeps whatever was last assigned to it.
            MsgBox("gPerformConfirmation予期しないエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
            Call sPutMessage("訳語検索でエラーが発生")
            ConfirmButton.Text = "原文入力"
            MySourceList.Visible = True
            MyRetrievalList.Visible = True
            Cursor.Current = cs
        End Try

    End Sub
    '*** End of gPerformConfirmation ************************************

    Private svReplace As Boolean = True
    ''' <summary>
    ''' Duplicate-handling code remembered between saves: 0 is don't save, 1 add, 2 replace, 3
    ''' merge, matching the four radio buttons.
    ''' </summary>
    Private svDuplicate As Integer = 1
    ''' <summary>
    ''' Index of the deposit chosen in the last save dialog; -1 means no save has been accepted yet.
    ''' </summary>
    Private svDepo As Integer = -1
    '+-----------------------------------------------------------------------+
    '| gSaveResult Save the Result.                                          |
    '| Arguments : depolist      Target Deposit List                         |
    '| Returnd   : NIL                                                       |
    '+-----------------------------------------------------------------------+
    Public Sub gSaveResult(ByVal depolist() As Integer)

        ' Shows the save dialog preset with the previous choices, stores the new choices, then
        ' hands ListTable to clsDepositKeeper.gSaveConfirm for the chosen deposit. Nothing happens
        ' if no search result exists or the dialog is cancelled.
        Dim i As Integer
        Dim sts() As String = {""}

        '++++++++++++++++++++++++++++++++++++++
        '+ ListTableの存在チェック 
        '++++++++++++++++++++++++++++++++++++++
        If ListTable Is Nothing Then
            MsgBox("保存するデータがありません。")
            Exit Sub
        End If

        ' Kept so that SaveDeposit can expose the list, and so that the chosen combo index can be
        ' turned back into a deposit number.
        svDepoList = depolist

        Dim frm As New frmSave
        frm.SaveDeposit.Items.Clear()
        frm.SaveDeposit.Text = ""

        ' Builds one label per deposit. Because + binds tighter than &, the deposit index is shown
        ' one-based: depolist {3, 0} gives "#4  name" and "#1  name".
        For i = 0 To depolist.Length - 1
            ReDim Preserve sts(i)
            sts(i) = "#" & svDepoList(i) + 1 & "  " & clsDepositKeeper.Deposit(svDepoList(i)).FileName
        Next i
        frm.SaveDeposit.Items.AddRange(sts)

        ' The previous selection is reused only if it still fits the current list length.
        ' Otherwise the first deposit is preselected.
        If svDepo >= 0 AndAlso svDepo < svDepoList.Length Then
            frm.SaveDeposit.SelectedIndex = svDepo
        Else
            frm.SaveDeposit.SelectedIndex = 0
        End If

        ' Restores the earlier replace/add and duplicate choices, so repeated saves keep the
        ' user's last settings.
        If svReplace Then
            frm.optReplace.Checked = True
        Else
            frm.optAdd.Checked = True
        End If

        Select Case svDuplicate
            Case 0
                frm.OptDupNotSave.Checked = True
            Case 1
                frm.OptDupAdd.Checked = True
            Case 2
                frm.OptDupReplace.Checked = True
            Case 3
                frm.OptDupMerge.Checked = True
        End Select

        ' Any result other than Cancel counts as accepted. The choices are read from the form's
        ' controls before the form is disposed.
        If frm.ShowDialog() <> DialogResult.Cancel Then
            svDepo = frm.SaveDeposit.SelectedIndex
            If frm.optReplace.Checked Then
                svReplace = True
            Else
                svReplace = False
            End If

            With frm
                If .OptDupNotSave.Checked Then
                    svDuplicate = 0
                ElseIf .OptDupAdd.Checked Then
                    svDuplicate = 1
                ElseIf .OptDupReplace.Checked Then
                    svDuplicate = 2
                Else
                    svDuplicate = 3
                End If
            End With
            ' svDepo is a combo index; svDepoList converts it to the real deposit number passed to
            ' the save.
            frm.Dispose()

            Call clsDepositKeeper.gSaveConfirm(svDepoList(svDepo), ListTable, svReplace, svDuplicate)
        Else
            frm.Dispose()
        End If
    End Sub
    '*** End of gSaveResult ********************************************

    '+-------------------------------------------------------------------+
    '| gOpenFlectionDictionary Open Flection Dictionary                  |
    '| Arguments : dic       Flection Dictionary Name                    |
    '| Returnd   : NIL                                                   |
    '+-------------------------------------------------------------------+
    Public Sub gOpenFlectionDictionary(ByVal dic As String)
        ' The name is recorded even when opening fails. gPerformConfirmation reads the status to
        ' decide between inflection lookup and the warning.
        m_status = clsTobFileManager.gOpenOld(dic)
        m_CurrentDic = dic
    End Sub
    '*** End of gOpenFlectionDictionary ********************************



    '+----------------------------------------------------------------+
    '| sShowTermsList   Create a Displayed Text of the Glossary List  |
    '| Arguments : NIL                                                |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sShowTermsList()

        ' Joins the list text and records where each entry starts in it. An entry whose only line
        ' is blank is skipped and keeps its old LineTopPosition. Blank lines inside an entry are
        ' dropped. With Nothing, only a guidance text is shown and nDispLines keeps its old value.
        Dim List As String = ""
        Dim i, j, k As Integer

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '+ If the Table Is Nothing，Display a Guidance Message and Exit
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If ListTable IsNot Nothing Then

            ' k counts joined lines across all entries and ends up in nDispLines.
            For i = 0 To ListTable.Length - 1
                If (ListTable(i).Lines.Length <> 1 OrElse _
                ListTable(i).Lines(0) <> "") Then                                 ' 項目がブランクでない場合

                    ' Offset of the entry's first character. For example, if the first entry joins
                    ' "x" and "y" as "x\ry\r", the next entry starts at 4. sDisplayList swaps CR
                    ' for LF one for one, so the offset still holds in the box.
                    ListTable(i).LineTopPosition = List.Length            ' 一覧表示の文字位置開始位置

                    For j = 0 To ListTable(i).Lines.Length - 1
                        If ListTable(i).Lines(j) <> "" Then                      ' 行がブランクでない場合
                            List = List & ListTable(i).Lines(j) & vbCr      ' 一覧に行を連結
                            k = k + 1                                             ' 行が連結されるたびに行番号を加算
                        End If
                    Next j
                End If
            Next i

            ' Dummy lines are added only after real entries, not after the guidance text.
            For i = 0 To nDummyLines - 1
                List = List & " " & vbCr                              ' Dummy Lines
                k = k + 1
            Next i

            nDispLines = k

        Else

            List = "　⇒　該当訳語エントリなし"

        End If                                                       ' End of Terms List Table Is Not E

        DisplayedTermsList = List                                    ' Set the Glossary List as a Global Variable

        Call sDisplayList()

    End Sub
    '*** End of sShowTermsList

    '+----------------------------------------------------------------------------+
    '| sCompleteListTable 表示用リストテーブルを完成する                     |
    '| Arguments : tbl()             Glossary List Table                          |
    '| Returnd   : NIL                                                            |
    '+----------------------------------------------------------------------------+
    Private Sub sCompleteListTable(ByRef tbl() As TermsListEntry, ByVal PriorityTable() As Integer)

        ' Order matters. Sort keys come first, because SortKey1 must reflect the order gConfirm
        ' returned. Titles come before the marking table, because sEditTitle sets each
        ' SourceMarking. The marking table is built before duplicates are removed, so every hit is
        ' marked. Numbering sorts by English word, sArrangeByPart then re-keys in source order,
        ' and the final sort applies the listing option.
        If tbl IsNot Nothing Then
            Call sMakeSortKey(tbl)
            Call sEditTitle(tbl, PriorityTable)
            SourceMarkingTable = sGenerateSourceMarkingTable(tbl)
            Call sOmitDuplicate(tbl)
            Call sNumbering(tbl)
            Call sArrangeByPart(tbl)
            Call sSortListTable(clsConfirmOption.ListingOrder, tbl)
        End If

    End Sub
    '*** End of sCompleteListTable *************************************************

    '+----------------------------------------------------------------+
    '| sMakeWordTable   Indexed Word Table from Original Sentence     |
    '| Arguments : s                  Original Sentence               |
    '| Returned  : WordTableEntry()   Indexed Word Table              |
    '+----------------------------------------------------------------+
    Private Function sMakeWordTable(ByVal s As String) As WordTableEntry()

        ' Uses its own Source instance so that src, which holds the searched text, is not
        ' disturbed. Each non-empty word becomes one entry with its original text plus terminator,
        ' its candidate forms, and its position and length in the buffer. Empty input returns
        ' Nothing.
        Dim ss As New xTerminology.Source
        Dim tstr As String = ""
        Dim i As Integer
        Dim tbl() As WordTableEntry = Nothing

        ' The loop runs until the buffer reports no terminator.
        Call ss.gLoadBuffer(s, clsConfirmOption.CR)
        While Not IsNothing(ss.Terminator)

            tstr = ss.gGetNextWord()

            If tstr <> "" Then

                '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                ' Delete all types of Quotes and Braces
                '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                tstr = cCutOut(tstr, "-")
                tstr = cCutOut(tstr, """")
                ' i counts only kept words, so the table has no gaps for empty reads.
                ReDim Preserve tbl(i)

                If ss.Terminator <> "" Then
                    tbl(i).OriginalString = tstr & ss.Terminator
                Else
                    tbl(i).OriginalString = tstr
                End If
                ' Words that do not inflect get just their lowercase form. Otherwise a
                ' specified-word list is tried first, and the dictionary's inflections are used
                ' only when that list is Nothing.
                If cIsNoFlectionWord(tstr) Then
                    ReDim tbl(i).Flection(0)
                    tbl(i).Flection(0) = tstr.ToLower
                Else
                    tbl(i).Flection = cIsSpecifiedWord(tstr)
                    If IsNothing(tbl(i).Flection) Then
                        tbl(i).Flection = sGetAllFlection(tstr)
                    End If
                End If
                ' For a possessive terminator, the original text including the terminator is
                ' appended as one more candidate form.
                If ss.Terminator = "'s" Then
                    ReDim Preserve tbl(i).Flection(tbl(i).Flection.Length)
                    tbl(i).Flection(tbl(i).Flection.Length - 1) = tbl(i).OriginalString
                End If
                ' Position, length and terminator come from the buffer's state for the word just
                ' read, so they must be copied before the next gGetNextWord call.
                tbl(i).WordPos = ss.StartPos
                tbl(i).WordLen = ss.Nchar
                tbl(i).TermChr = ss.Terminator
                i = i + 1
            End If

        End While

        Return tbl

    End Function
    '*** End of sMakeWordTable ******************************************

    '*********************************************************************
    ' sGetAllFlection()  Get all word that have a smae root as the 
    '                    original word. 
    ' Arguments : a word
    ' Returned  : a word array
    '*********************************************************************
    Private Function sGetAllFlection(ByVal s As String) As String()

        ' Returns the specified-word list if there is one. Otherwise it asks the inflection
        ' dictionary and runs each form through the same hyphen and quote removal used in
        ' sMakeWordTable before collecting it into flex. flex stays Nothing when the dictionary
        ' returns nothing.
        Dim swd() As String = Nothing
        Dim flex() As String = Nothing

        ' Return if a word is excluded as a headword.
        swd = cIsSpecifiedWord(s)
        If Not IsNothing(swd) Then
            Return swd
        End If

        ' Get flectional word
        swd = clsTobFileManager.gGetFlection(s)
        ' A Nothing result from the dictionary skips the loop, so the function returns Nothing.
        If Not IsNothing(swd) Then
            For Each w As String In swd
                Call cSaveWord(cCutOut(cCutOut(w, "-"), """"), flex)
            Next
            swd = Nothing
        End If

        Return flex
    End Function


    '+----------------------------------------------------------------+
    '| sMakeSortKey   ソート用キーを生成する             |
    '| Arguments : tbl()              Displayed Deposited Items Table |
    '| Returned  : NIL                                  |
    '+----------------------------------------------------------------+
    Private Sub sMakeSortKey(ByRef tbl() As TermsListEntry)

        ' Builds three string keys per entry. Key 1 is the position, key 2 the title word, key 3
        ' the deposit and index. Each key ends with the entry's position, so entries whose other
        ' parts are equal still get distinct keys.
        Dim i As Integer
        Dim tkey As String = ""

        '+++++++++++++++++++++++++++++++++++++++
        '+ ソートキーの生成
        '+++++++++++++++++++++++++++++++++++++++
        For i = 0 To tbl.Length - 1

            With tbl(i)

                ' Six digits for every index below 900000, so these keys sort as strings in the
                ' same order as numbers.
                .SortKey1 = 100000 + i

                ' Numeric sum, then a string. For part code 3 at i = 5: 3 * 10000 + 100005 =
                ' 130005, so an English word of apple gets the key "apple 130005".
                tkey = (cGetPartCode(.OriginalEntry.part) * 10000) + CDbl(.SortKey1)
                If .AbbPattern Then
                    .SortKey2 = .OriginalEntry.Abbreviation & " " & tkey
                Else
                    .SortKey2 = .OriginalEntry.Eword & " " & tkey
                End If
                ' For TOB 2, Index 17 and i = 5: (2 * 100000 + 17) * 1000 = 200017000, giving the
                ' key "200017000100005".
                .SortKey3 = (.TOB * 100000 + .Index) * 1000 & .SortKey1

            End With
        Next i

    End Sub
    '*** End of sMakeSortKey *******************************************************


    '+----------------------------------------------------------------+
    '| sSortListTable   Sort the Displayed Glossary List              |
    '| Arguments : ord                Sort Key
    '|             tbl()              Displayed Deposited Items Table |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sSortListTable(ByVal ord As Int16, ByRef tbl() As TermsListEntry)

        ' Builds a string key per entry for the chosen order and sorts the entries in place
        ' alongside it. Order 0 is source order with PartSeq appended, 1 is the English-word key,
        ' and 2 is the dictionary key. Nothing is left untouched.
        Dim i As Integer
        Dim sk() As String


        If tbl IsNot Nothing Then
            ' One key slot per entry, because Array.Sort(keys, items) pairs them by index.
            ReDim sk(tbl.Length - 1)
            Select Case ord
                Case 0             '-------- Source Order Default --------
                    For i = 0 To tbl.Length - 1
                        sk(i) = tbl(i).SortKey1 & tbl(i).PartSeq
                    Next i
                Case 1             '-------- English Word --------
                    For i = 0 To tbl.Length - 1
                        sk(i) = tbl(i).SortKey2
                    Next i
                Case 2             '-------- Dictionary --------
                    For i = 0 To tbl.Length - 1
                        sk(i) = tbl(i).SortKey3
                    Next i
            End Select                                                 ' End of Select for Key Type
            ' Array.Sort is not a stable sort, so entries with equal keys may swap. The position
            ' suffix added in sMakeSortKey keeps keys 2 and 3 distinct.
            Array.Sort(sk, tbl)                                        ' Sort the Deposited Items Table
            sk = Nothing
        End If

    End Sub
    '*** End of sSortListTable ()

    '+----------------------------------------------------------------+
    '| sEditTitle   翻訳語タイトルを供出する             |
    '| Arguments : PriorityTable  
    '| Arguments : tbl()              Displayed Deposited Items Table |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sEditTitle(ByRef tbl() As TermsListEntry, ByVal PriorityTable() As Integer)

        ' Fills the title, part and source marking fields of each entry. For abbreviation matches
        ' the abbreviation is the main title and the full word the second one. Otherwise the full
        ' word comes first, and the abbreviation is shown only when present.
        Dim i As Integer

        For i = 0 To tbl.Length - 1
            With tbl(i)
                If .AbbPattern Then
                    .Title_1.tag = .OriginalEntry.Abbreviation
                    .Title_2.tag = .OriginalEntry.Eword
                Else
                    .Title_1.tag = .OriginalEntry.Eword
                    If .OriginalEntry.Abbreviation = "" Then
                        .Title_2.tag = ""
                    Else
                        .Title_2.tag = .OriginalEntry.Abbreviation
                    End If
                End If
                .PartMarking.tag = cGetPartName_E(.OriginalEntry.part)

                '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                ' Set Source Marking Text from the Number 1 Retrieved Deposited Dictionary
                '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                If .AbbPattern Then
                    .SourceMarking.tag = .OriginalEntry.Abbreviation
                Else
                    .SourceMarking.tag = .OriginalEntry.Eword
                End If
                ' Hits from the top-priority deposit are painted blue and flagged fixed only when
                ' the mark option is 1. AndAlso keeps PriorityTable from being read otherwise.
                If clsConfirmOption.Mark = 1 AndAlso _
                    .TOB = PriorityTable(0) Then
                    .SourceMarking.MarkColor = Color.Blue
                    .SourceMarking.FixedColor = True
                Else
                    .SourceMarking.MarkColor = sGetColor(clsConfirmOption.MarkColorSource)
                End If
                .SourceMarking.MarkFont = SourceListFontType
                .SourceMarking.MarkFontSizeInc = cstSourceFontInc
                ' Multi-word terms, those whose English word contains a space, are underlined in
                ' the source.
                If InStr(1, .OriginalEntry.Eword, " ") > 0 Then
                    .SourceMarking.MarkFontStyle = FontStyle.Underline
                Else
                    .SourceMarking.MarkFontStyle = FontStyle.Regular
                End If

            End With

        Next

    End Sub
    '*** End of sEditTitle*********************************************************************

    '+----------------------------------------------------------------+
    '| sOmitDuplicate   Remove Duplicate Entries
    '| Arguments : tbl()              Displayed Deposited Items Table
    '| Returned  : NIL                                               
    '+----------------------------------------------------------------+
    Private Sub sOmitDuplicate(ByRef tbl() As TermsListEntry)

        ' Sorts by the dictionary key so that copies of the same deposited entry sit next to each
        ' other, then keeps the first of each run. For TOB 1 and Index 5 the check value is 1 *
        ' 1000000 + 5 = 1000005, and later entries with that value are dropped.
        Dim nwTbl() As TermsListEntry = Nothing
        Dim i, k, wtob As Integer
        Dim wIndex As Integer = -1

        ' Without this sort, copies that are not adjacent would survive the single pass.
        Call sSortListTable(2, tbl)

        For i = 0 To tbl.Length - 1

            ' wIndex starts at -1 so that the first entry is always kept.
            wtob = tbl(i).TOB * 1000000 + tbl(i).Index

            If wtob <> wIndex Then                          ' must differ both TOB & Index

                ReDim Preserve nwTbl(k)                     ' copy the entry
                nwTbl(k) = tbl(i)

                wIndex = wtob                               ' Save Check Field
                k = k + 1

            End If                                          ' End of Not wIndex Is wtob

        Next i
        ' Resizes the caller's array and copies the survivors back, so the shorter table replaces
        ' the original through the ByRef argument.
        ReDim tbl(nwTbl.Length - 1)
        Array.Copy(nwTbl, tbl, nwTbl.Length)

    End Sub
    '*** End of sOmitDuplicate ****************************************

    '+----------------------------------------------------------------+
    '| sNumbering   Numbering the Terminology Lists                  |
    '| Arguments : tbl()              Displayed Deposited Items Table |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sNumbering(ByRef tbl() As TermsListEntry)

        ' Sorts by English word, optionally merges entries, then numbers repeated titles
        ' (TitleSeq) and repeated title/part pairs (PartSeq). It finally gives every group of
        ' equal titles the smallest SortKey1 in the group, so the group stays together when sorted
        ' by source order.
        Dim j, i, s As Integer
        Dim cnt() As Integer = Nothing
        Dim seq() As Integer = Nothing
        Dim nseq As Integer = 0
        Dim sname As String = ""
        Dim tname As String = ""
        Dim sword As String = ""
        Dim tword As String = ""
        Dim ss As String = ""

        ' The grouping below compares each entry only with the one before it, so this sort is what
        ' brings equal titles together.
        Call sSortListTable(1, tbl)                 ' Sort the Deposited Items Table by the English Word

        ' In the shown call chain tbl refers to the ListTable field, so merging ListTable shrinks
        ' the same array this method goes on to walk.
        If clsConfirmOption.EntryMerge <> 0 Then     ' Perform Process if Item Designation is Other than 'Not Integrated'
            Call sMergeEntries(ListTable)
        End If

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Looking for the term that is equal to the foregoing term or not,
        ' and adding "Index Number" that indicate the number of the same term 
        ' to the beginning of the sort key. 
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        For i = 0 To tbl.Length - 1

            ' Abbreviation matches group by abbreviation plus full word, so the same abbreviation
            ' for different words counts as different titles. The comparison ignores case.
            With tbl(i)
                If .AbbPattern Then
                    ss = .OriginalEntry.Abbreviation & .OriginalEntry.Eword
                Else
                    ss = .OriginalEntry.Eword
                End If
                ' New each Index Number for each English Word is Different
                If StrComp(ss, tword, CompareMethod.Text) <> 0 _
                OrElse nseq = 0 Then

                    ' nseq = 0 forces a new group for the first entry even when its title equals
                    ' the initial empty tword. cnt holds each group's size and seq its smallest
                    ' SortKey1.
                    tword = ss                                          ' Save English Word
                    ReDim Preserve cnt(nseq)                            ' Extend the Table Length
                    ReDim Preserve seq(nseq)                            ' Extend the Table Length
                    cnt(nseq) += 1
                    seq(nseq) = .SortKey1
                    nseq += 1
                Else
                    ' Equal titles are numbered 1, 2, 3 in sort order. The first entry of a run
                    ' gets 1 only when a second one appears.
                    If tbl(i - 1).TitleSeq = 0 Then                     ' Initial the Sequence Number of the Foregoing 
                        tbl(i - 1).TitleSeq = 1                         ' Term if the Sequence Number of the Foregoing 
                    End If                                              ' Term is 0.
                    tbl(i).TitleSeq = tbl(i - 1).TitleSeq + 1           ' Add 1 to the Foregoing Term's Titel Sequence 
                    cnt(nseq - 1) += 1

                    '+++++++++++++++++++++++++++++++++++++++++++++++++
                    ' Set The Smaller Value of the Sort Key 1
                    '+++++++++++++++++++++++++++++++++++++++++++++++++
                    If .SortKey1 < seq(nseq - 1) Then
                        seq(nseq - 1) = .SortKey1
                    End If
                End If

                ' The same numbering for title plus part of speech, also shown in the part tag. A
                ' tag T on two equal entries becomes T-1 and T-2. Entries with an empty tag get a
                ' number but no visible suffix.
                sname = ss & .OriginalEntry.part
                If StrComp(sname, tname, CompareMethod.Text) <> 0 Then ' New each Index Number for each English Word is Different
                    tname = sname                                      ' Save Part of Speech String
                Else
                    If tbl(i - 1).PartSeq = 0 Then                     ' Initialize the Sequence Number of the Foregoing
                        tbl(i - 1).PartSeq = 1                         ' Term if the Sequence Number of the Foregoing
                        If tbl(i - 1).PartMarking.tag <> "" Then       ' Term is 0. & add the Sequence Number
                            tbl(i - 1).PartMarking.tag &= "-" & tbl(i - 1).PartSeq
                        End If
                    End If
                    tbl(i).PartSeq = tbl(i - 1).PartSeq + 1            ' Add 1 to the Foregoing Term's Titel Sequence
                    If tbl(i).PartMarking.tag <> "" Then               ' Number
                        tbl(i).PartMarking.tag &= "-" & tbl(i).PartSeq
                    End If
                End If

            End With

        Next i

        ' Walks the groups in the order they were counted, so tbl must still be in English-word
        ' order. A group with SortKey1 values 100007, 100002 and 100010 ends up with all three set
        ' to 100002.
        s = 0
        For i = 0 To cnt.Length - 1
            If cnt(i) > 1 Then                                     ' Setting Sort Key 1
                For j = 0 To cnt(i) - 1
                    tbl(s + j).SortKey1 = seq(i)
                Next
            End If
            s += cnt(i)
        Next i

    End Sub
    '*** End of sNumbering *******************************************************************


    '+----------------------------------------------------------------+
    '| sArrangeByPart   Sort the Displayed Glossary List by Part of Speech|
    '| Arguments : tbl()              Displayed Deposited Items Table |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sArrangeByPart(ByRef tbl() As TermsListEntry)

        ' Puts the entries in source order, then appends the part code as a final digit. For
        ' example, 100002 with part code 3 becomes 1000023, so entries sharing a position are
        ' ordered by part of speech in later sorts.
        Dim i As Integer

        ' Sorting first by the position key plus PartSeq fixes the order in which the new keys are
        ' assigned.
        Call sSortListTable(0, tbl)                                 ' Default Sort by the Source Order 

        For i = 0 To tbl.Length - 1
            With tbl(i)
                ' Widens every SortKey1 by one digit, so source-order keys from before this call
                ' cannot be compared with the new ones.
                .SortKey1 = .SortKey1 * 10 + cGetPartCode(.OriginalEntry.part)
            End With
        Next

    End Sub
    '*** End of sArrangeByPart *******************************************************************

    '+------------------------------------------------------+
    '| sGenerateSourceMarkingTable                          |
    '| Arguments : tbl() as TermsListEntry                  |
    '| Returned  : MarkElement()  a list of source element |
    '+------------------------------------------------------+
    Private Function sGenerateSourceMarkingTable(ByVal tbl() As TermsListEntry) As MarkElement()

        ' Takes each entry's source mark, orders the marks by start position and then by table
        ' index, and keeps one mark per start position. A later mark at the same position only
        ' passes on a blue colour. Marks that start at different positions are all kept, even if
        ' they overlap. An empty table returns Nothing.
        Dim i, k As Integer
        Dim str1, str2 As String
        Dim tMarking() As MarkElement = Nothing
        Dim tSort() As String = Nothing
        Dim SourceTable() As MarkElement = Nothing

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '+ Get a tMarking table in details. Sort it and resolve overlap.
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        For i = 0 To tbl.Length - 1
            ReDim Preserve tMarking(i)
            ReDim Preserve tSort(i)
            tMarking(i) = tbl(i).SourceMarking
            ' Adding 1000000 and dropping the first digit yields a zero-padded six-digit position;
            ' the index gets five digits the same way. StartPos 42 with index 7 gives "000042" &
            ' "00007" = "00004200007".
            str1 = 1000000 + tbl(i).SourceMarking.StartPos
            str2 = 100000 + i
            tSort(i) = str1.Substring(1, 6) & str2.Substring(1, 5)
        Next i
        Array.Sort(tSort, tMarking)
        tSort = Nothing

        ' The first mark after sorting always starts the table.
        If tMarking.Length > 0 Then
            ReDim Preserve SourceTable(0)
            SourceTable(0) = tMarking(0)
        End If
        If tMarking.Length > 1 Then
            For i = 1 To tMarking.Length - 1
                ' Compares with the previous sorted mark, not with the kept one. Ties at a
                ' position therefore fold into the mark kept for that position.
                If tMarking(i).StartPos <> tMarking(i - 1).StartPos Then
                    ReDim Preserve SourceTable(k + 1)
                    SourceTable(k + 1) = tMarking(i)
                    k += 1
                Else
                    ' Keeps the top-priority colour when any of the tied marks came from that
                    ' deposit.
                    If tMarking(i).MarkColor = Color.Blue Then
                        SourceTable(k).MarkColor = Color.Blue
                    End If
                End If
            Next i
        End If

        Return SourceTable

    End Function
    '*** End of sGenerateSourceMarkingTable *************************************************************************


    '+----------------------------------------------------------------------+
    '| sGenerateTitleMarkingTable [8010]                                    |
    '| Arguments : tbl() as TermsListEntry                                  |
    '| Returned  : MarkElement()  a list of marking elements of title line  |
    '+----------------------------------------------------------------------+
    Private Function sGenerateTitleMarkingTable(ByVal tbl() As TermsListEntry) As MarkElement()

        ' Builds the list box marks: up to two titles per entry, then link marks and an example
        ' mark. Each position is relative to its entry and is shifted by LineTopPosition into an
        ' offset in the list text. Titles use the title colour option in italic Times New Roman,
        ' sized up by cstTitleFontInc percent.
        Dim i As Integer
        Dim MarkTable() As MarkElement = Nothing
        Dim work As TermsListEntry
        Dim k As Integer

        ' Returns Nothing when there is no result table, so sMark paints nothing.
        If ListTable IsNot Nothing Then                                      ' リストテーブルに項目が存在する

            For Each work In tbl
                If work.Title_1.tag <> "" Then
                    ReDim Preserve MarkTable(k)
                    MarkTable(k) = work.Title_1
                    ' Title positions are stored relative to the entry's first line and are made
                    ' absolute here.
                    MarkTable(k).StartPos = work.LineTopPosition + work.Title_1.StartPos
                    MarkTable(k).MarkColor = sGetColor(clsConfirmOption.MarkColorTitle)
                    MarkTable(k).MarkFont = "Times New Roman"
                    MarkTable(k).MarkFontSizeInc = sGetFontSize(clsListOption.FontSize) * cstTitleFontInc / 100
                    MarkTable(k).MarkFontStyle = FontStyle.Italic
                    k += 1
                End If

                If work.Title_2.tag <> "" Then
                    ReDim Preserve MarkTable(k)
                    MarkTable(k) = work.Title_2
                    MarkTable(k).StartPos = work.LineTopPosition + work.Title_2.StartPos
                    MarkTable(k).MarkColor = sGetColor(clsConfirmOption.MarkColorTitle)
                    MarkTable(k).MarkFont = "Times New Roman"
                    MarkTable(k).MarkFontSizeInc = sGetFontSize(clsListOption.FontSize) * cstTitleFontInc / 100
                    MarkTable(k).MarkFontStyle = FontStyle.Italic
                    k += 1
                End If

                ' Link marks keep their own font settings; only the start position and the link
                ' colour are replaced.
                If work.ExampleLink IsNot Nothing Then                                  ' リンクマークの設定　[8008]
                    For i = 0 To work.ExampleLink.Length - 1
                        ReDim Preserve MarkTable(k)
                        MarkTable(k) = work.ExampleLink(i)
                        MarkTable(k).StartPos = work.LineTopPosition + _
                            work.ExampleLink(i).StartPos
                        MarkTable(k).MarkColor = MyMarkColor_Link
                        k += 1
                    Next
                End If

                ' The example mark is a fresh element: only its text, its absolute start position
                ' and its colour are set.
                If work.ExampleText <> "" Then                                         ' マーカーの設定　[8008]
                    ReDim Preserve MarkTable(k)
                    MarkTable(k).text = work.ExampleText
                    MarkTable(k).StartPos = work.LineTopPosition + _
                            work.ExampleTagMark.StartPos
                    MarkTable(k).MarkColor = MyMarkColor_Example
                    k += 1
                End If
            Next

        End If

        Return MarkTable

    End Function
    '*** End of sGenerateTitleMarkingTable **********************************************************************

    '+----------------------------------------------------------------+
    '| sMergeEntries   Merge entries of same Terms                    |
    '| Arguments : tbl()              Displayed Deposited Items Table |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sMergeEntries(ByRef tbl() As TermsListEntry)

        ' Folds runs of entries with the same English word and part into the first entry of the
        ' run, combining their deposited data with cMerge. It relies on the English-word sort done
        ' just before in sNumbering, which puts such entries next to each other. The comparison is
        ' an exact string match, not the case-insensitive one sNumbering uses.
        Dim ntbl() As TermsListEntry = Nothing
        Dim i, k As Integer
        Dim tstrA As String = ""
        Dim tstrB As String = ""

        For i = 0 To tbl.Length - 1

            tstrA = tbl(i).OriginalEntry.Eword & tbl(i).OriginalEntry.part

            If tstrA <> tstrB Then

                ReDim Preserve ntbl(k)
                ntbl(k) = tbl(i)
                tstrB = tstrA
                k = k + 1

            Else

                ' A merged entry's dictionary name is set to "\\", so it no longer names a single
                ' source dictionary.
                ntbl(k - 1).OriginalEntry = cMerge(ntbl(k - 1).OriginalEntry, _
                                                           tbl(i).OriginalEntry)
                ntbl(k - 1).OriginalDic = "\\"

            End If
        Next i

        ReDim tbl(ntbl.Length - 1)
        Array.Copy(ntbl, tbl, ntbl.Length)

    End Sub
    '*** End of sMergeEntries *******************************************************

    '+-------------------------------------------------------------------+
    '| sGetColor   Get the Specified Color about Marking                 |
    '| Arguments : v             Code                                    |
    '| Returnd   : NIL                                                   |
    '+-------------------------------------------------------------------+
    Private Function sGetColor(ByVal v As Int16) As Color

        ' Maps a colour option code to a colour: 0 is red, 1 is green, and any other value is
        ' black.
        Select Case v
            Case 0                 ' Red
                sGetColor = Color.Red
            Case 1                 ' Green
                sGetColor = Color.Green
            Case Else              ' Black
                sGetColor = Color.Black
        End Select

    End Function
    '*** End of sGetColor **********************************************

    '+-------------------------------------------------------------------+
    '| sGetFontSize   Get the Font Size
    '| Arguments : n             Code
    '| Returnd   : NIL
    '+-------------------------------------------------------------------+
    Private Function sGetFontSize(ByVal n As Integer) As Integer

        ' Maps the list font option code to points: 0 is 14, 1 is 12, and any other value is 10.
        ' Every font size in this class is derived from it.
        Select Case n
            Case 0
                sGetFontSize = 14
            Case 1
                sGetFontSize = 12
            Case Else
                sGetFontSize = 10
        End Select

    End Function
    '*** End of sGetFontSize *******************************************


    '+-------------------------------------------------------------------------+
    '| sProcCancel Process Cancel                                              |
    '| Arguments : NIL                                                         |
    '| Returnd   : False                                                       |
    '|               1. if the ABORT button is pushed in the Confirm Input of |
    '|                  the Main Task                                          |
    '+-------------------------------------------------------------------------+
    Private Function sProcCancel() As Boolean

        ' Asks whether to stop and shows the progress bar percentage. A Yes answer clears both
        ' boxes and returns True; a No answer returns False and changes nothing.
        Dim txt As String
        Dim hdr As String
        Dim ans As Integer
        Dim pos As Integer

        ' The bar's value is taken as a percentage of its maximum and rounded by CInt, so 37 of 80
        ' gives 46.25, shown as 46.
        pos = CInt(MyForm.CommonProgressBar.Value / MyForm.CommonProgressBar.Maximum * 100)

        txt = "これまでの進捗状況：　" & pos & "%" & vbCrLf & _
              "ここで処理を打切りますか。"
        hdr = "処理の中止"

        ' DefaultButton2 makes No the default, so pressing Enter does not abort.
        ans = MsgBox(txt, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation Or MsgBoxStyle.DefaultButton2, hdr)

        If ans = MsgBoxResult.No Then
            sProcCancel = False
        Else

            MySourceList.Text = ""
            MyRetrievalList.Text = ""
            Call sPutMessage("処理が打ち切られました。")
            sProcCancel = True
        End If
    End Function
    '*** End Of sProcCancel *******************************************

    '+----------------------------------------------------------------+
    '| sDisplaySource   サンプル文の表示                              |
    '| Arguments : NIL                                                |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sDisplaySource()

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '+ サンプル文を表示する
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Call sResetMark(MySourceList)
        ' Rewrites the source box from src, applies the base font to all of it, then paints
        ' SourceMarkingTable. n_color records how many marks were applied. The mark positions are
        ' used directly as character indices into this text.
        With MySourceList
            ' Takes the whole buffer from position 1 through src.length.
            .Text = src.gGetString(1, src.length)

            '++++++++++++++++++++++++++++++++++++++++++
            '+ 本文中の用語にマークをつける
            '++++++++++++++++++++++++++++++++++++++++++
            .SelectionStart = 0
            .SelectionLength = MySourceList.Text.Length
            ' Setting the base font over the full text first means each mark changes only its own
            ' range.
            .SelectionFont = New Font( _
                                SourceListFontType, _
                                sGetFontSize(clsListOption.FontSize), _
                                MyFontStyle)
            ' n_color is set after painting and stays 0 when no marks exist, for example after an
            ' abort.
            Call sMark(MySourceList, SourceMarkingTable)
            If SourceMarkingTable Is Nothing Then
                n_color = 0
            Else
                n_color = SourceMarkingTable.Length
            End If

            '+++++++++++++++++++++++++++++++++
            '+ 選択状態の解除とフォーカス設定
            '+++++++++++++++++++++++++++++++++
            .SelectionStart = 0
            .SelectionLength = 0
        End With

    End Sub
    '*** End of sDisplaySource ********************************************

    '+----------------------------------------------------------------+
    '| sDisplayList   用語一覧の表示                                  |
    '| Arguments : NIL                                                |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sDisplayList()

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '+ 仮表示用一覧をテキストボックスに移す
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Call sResetMark(MyRetrievalList)
        ' Shows DisplayedTermsList with the base font and a hanging indent, then builds and paints
        ' the title marks. The marks have to be built after the text is in place, because their
        ' offsets come from the LineTopPosition values set in sShowTermsList.
        MyRetrievalList.Text = ""

        ' Mono's RichTextBox breaks lines only at LF, which also counts as one character like CR.
        MyRetrievalList.Text = DisplayedTermsList.Replace(vbCr, vbLf)

        With MyRetrievalList
            .SelectionStart = 0
            .SelectionLength = .Text.Length
            .SelectionFont = New Font( _
                            RetrievalListFontType, _
                            sGetFontSize(clsListOption.FontSize), _
                            MyFontStyle)
            ' cstTitleFontInc serves here as the base hanging depth, before sSetIndent adds its
            ' size-dependent extra.
            Call sSetIndent(MyRetrievalList, 0, cstTitleFontInc)
            MarkItems = sGenerateTitleMarkingTable(ListTable)
            Call sMark(MyRetrievalList, MarkItems)
            .SelectionStart = 0
            .SelectionLength = 0
        End With

    End Sub
    '*** End of sDisplayList **********************************************

    '+----------------------------------------------------------------------+
    '| gAdjustTermList                                                      |
    '| Arguments : pos          cursor pos in the source txt box            |
    '|           : disp         flag indicating whether to show the list    |
    '| Returned  : matched or not matched                                   |
    '+----------------------------------------------------------------------+
    Public Function gAdjustTermList(ByVal pos As Integer, _
                                    ByVal disp As Boolean) As Boolean

        ' Finds the source mark whose range contains pos, then the first list entry whose English
        ' word or abbreviation equals that mark's tag. If disp is True the list is scrolled to
        ' that entry's title. The result is True on a match and False when no result tables exist
        ' or nothing matches.
        Dim i, j As Integer

        If Not (SourceMarkingTable Is Nothing Or _
            ListTable Is Nothing) Then

            For i = 0 To SourceMarkingTable.Length - 1

                ' Both ends are inclusive, so a caret just after the last character still matches.
                ' StartPos 10 with TagLength 4 covers positions 10 through 14.
                If SourceMarkingTable(i).StartPos <= pos AndAlso _
                    SourceMarkingTable(i).StartPos + _
                    SourceMarkingTable(i).TagLength >= pos Then

                    For j = 0 To ListTable.Length - 1
                        If SourceMarkingTable(i).tag = ListTable(j).OriginalEntry.Eword OrElse _
                            SourceMarkingTable(i).tag = ListTable(j).OriginalEntry.Abbreviation Then
                            ' The list is hidden while its caret moves, then shown and focused, so
                            ' the jump appears in one step.
                            If disp Then
                                With MyRetrievalList
                                    .Visible = False
                                    ' The caret goes to the entry's main title, computed the same
                                    ' way as the title mark positions in
                                    ' sGenerateTitleMarkingTable.
                                    .SelectionStart = ListTable(j).LineTopPosition + ListTable(j).Title_1.StartPos
                                    .ScrollToCaret()
                                    .Focus()
                                    .Visible = True
                                End With
                            End If
                            Return True
                        End If
                    Next j
                End If
            Next i

        End If


        ' Also reached when a mark covers pos but no entry has a matching word; the remaining
        ' marks are still checked before this point.
        Return False

    End Function
    ' *** End of gAdjustTermList ********************************************************


    '+----------------------------------------------------------------+
    '| sSetIndent   Set up a Hanging Indent for the Displayed List    |
    '| Arguments : ct           Target Text Block                      |
    '|             indent        Indent Depth                         |
    '|             hang          Hanging Depth                        |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sSetIndent(ByRef ct As RichTextBox, ByVal indent As Integer, ByVal hang As Integer)

        Dim ht As Integer = hang                           ' Hanging Indent (Initial Value)
        ' A negative hang is clamped to 0. Otherwise the list's font sizes 10, 12 and 14 add 4, 8
        ' and 18.
        If ht < 0 Then                                     ' Indent Depth MUST be Over Zero
            ht = 0
        Else
            Select Case sGetFontSize(clsListOption.FontSize)
                Case 10
                    ht = hang + 4
                Case 12
                    ht = hang + 8
                Case 14
                    ht = hang + 18
            End Select
        End If

        ' The indent is applied to the whole text and the selection is then collapsed. With size
        ' code 1 and hang 20 the hanging indent is 28.
        With ct                                             ' Setting Property
            .SelectionStart = 0
            .SelectionLength = ct.Text.Length
            .SelectionIndent = indent
            .SelectionHangingIndent = ht
            .SelectionLength = 0
        End With

    End Sub
    '*** End of sSetIndent ********************************************


    '+----------------------------------------------------------------+
    '| sActivateFont   Set the Font Type                              |
    '| Arguments : NIL                                                |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sActivateFont()

        ' Gives the whole list box the font chosen in gInit, which is one point below the list
        ' size, and then collapses the selection.
        With MyRetrievalList
            .SelectionStart = 0
            .SelectionLength = .Text.Length
            .SelectionFont = New Font(MyFontType, MyFontSize, MyFontStyle)
            .SelectionLength = 0
        End With

    End Sub
    '*** End of sActivateFont *****************************************

    '+----------------------------------------------------------------------+
    '| sMark   Mark the Specified Text in the Retrieved Results Display ScreenLine
    '| Arguments : panel       ロ表示画面
    '|           : markitem    テキスト項目テーブル
    '|               tag       変換前テキスト
    '|               len       変換前文字数
    '|               conv      変換テキスト
    '|               MarkColor マーク色
    '| Returned  : NIL
    '+----------------------------------------------------------------------+
    Private Sub sMark(ByRef panel As System.Windows.Forms.RichTextBox, ByVal markitem() As MarkElement)

        ' Paints each mark in two steps over its StartPos and TagLength range. First it sets the
        ' font, sized at the list size plus the mark's increment, and then the colour. Marks later
        ' in the array win where ranges overlap. A Nothing table paints nothing.
        Dim i As Integer
        Dim fSize As Integer

        If markitem Is Nothing Then Exit Sub


        For i = 0 To markitem.Length - 1            ' 該当項目をマークする
            With panel
                .SelectionStart = markitem(i).StartPos
                .SelectionLength = markitem(i).TagLength
                ' For example, a source mark at list size 12 gets 12 + cstSourceFontInc = 14
                ' points.
                fSize = sGetFontSize(clsListOption.FontSize) + markitem(i).MarkFontSizeInc
                .SelectionFont = New Font( _
                                markitem(i).MarkFont, _
                                fSize, _
                                markitem(i).MarkFontStyle)
                .SelectionLength = 0

                ' The range is selected again before colouring, because the previous step
                ' collapsed the selection.
                .SelectionStart = markitem(i).StartPos
                .SelectionLength = markitem(i).TagLength              ' 検索用語の長さ
                .SelectionColor = markitem(i).MarkColor               ' 色付け
                .SelectionLength = 0

            End With

        Next i

    End Sub
    '*** End of sMark ********************************************************************


    '+----------------------------------------------------------------+
    '| sResetMark   Reset Marking                                     |
    '| Arguments : ct                       Target Control            |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sResetMark(ByRef panel As System.Windows.Forms.RichTextBox)

        ' Resets only the colour of the whole text to black; fonts and indents stay as they were.
        ' An empty box is left alone.
        Dim ns As Integer = panel.Text.Length                    ' Text Length

        If ns <> 0 Then                                          ' Set MarkColor for the All Text (Default)
            With panel
                .SelectionStart = 0
                .SelectionLength = ns
                .SelectionColor = Color.Black
            End With
        End If

    End Sub
    '*** End of sResetMark ********************************************

    '+----------------------------------------------------------------+
    '| sPutMessage   状態表示域にメッセージを表示する                 |
    '| Arguments : msg        表示するメッセージ                      |
    '| Returned  : NIL                                                |
    '+----------------------------------------------------------------+
    Private Sub sPutMessage(ByVal msg As String)

        ' The message ends with four spaces.
        frmStatusLabel.Text = msg & "    "
        ' DoEvents processes pending window messages, which repaints the label during long work.
        ' It also lets other events, such as a click on the abort button, be handled while the
        ' current call is still running.
        Application.DoEvents()

    End Sub
    '*** End of sPutMessage ***************************************************************


End Class
