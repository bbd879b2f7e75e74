' Moves terminology entries into and out of numbered deposits: it copies search results or another
' deposit's entries into a target deposit under a chosen duplicate rule, imports and exports
' glossary files in several formats, overwrites or saves a deposit's file, and writes a TOB file.
' List changes go through gInsert, gAdd and gDeleteTerm, which assign IDs, enforce the entry
' limit, mark the deposit changed and clear its search results. Callers that change a list unbind
' the deposit's grid first, rebuild the key table with sGenerateKeyTable, rebind the grid and
' refresh the deposit list with gRefleshDepositList.
Option Strict Off
Option Explicit On

Imports System.IO
Imports xTerminology
Imports xTerminology.TerminologyItem_A
Imports xTerminology.xtDefinition
Imports xTerminology.xtCommonSubroutine
Imports VB = Microsoft.VisualBasic


Partial Public Class TermDepositKeeper

    ''' <summary>
    ''' Saves the entries of tbl into deposit depo, inserting each at its sorted position, then
    ''' shows a summary. replace empties the target first. duplicate picks the rule for an entry
    ''' that gIsDuplicatedEntry matches: 0 skips it, 1 adds it anyway, 2 deletes the stored match
    ''' and inserts the new entry, and 3 inserts the cMerge result of the stored and new entry in
    ''' place of the match. Any other value inserts the entry as 1 does but leaves the method text
    ''' empty.
    ''' </summary>
    Public Sub gSaveConfirm(ByVal depo As Integer, ByVal tbl() As TermsListEntry, ByVal replace As Boolean, ByVal duplicate As Integer)

        Dim i, j As Integer
        Dim entry As TerminologyItem_A
        Dim idx, pidx As Integer
        Dim saveNum As Integer
        Dim totNum As Integer
        Dim errNum As Integer

        Dim oldCurDepo As Integer
        Dim existEntries As Integer
        Dim duplicateEntries As Integer
        Dim procMethod As String
        Dim svMethod As String

        ' The current deposit is remembered so that gSwitchDeposit can return the view to it at
        ' the end.
        oldCurDepo = m_CurrentDeposit
        ' The count is taken before a replace clears the list, so the summary shows the size
        ' before saving.
        existEntries = TermDeposit(depo).TerminologyItems.Count
        totNum = tbl.Length
        duplicateEntries = 0
        procMethod = ""
        svMethod = "追加保存"

        sSortListTable(1, tbl)
        ' The grid is detached while the list changes and is bound again only after the key table
        ' is rebuilt.
        Deposit(depo).DepositDataGrid.DataSource = Nothing
        If replace = True Then
            TermDeposit(depo).TerminologyItems.Clear()
            svMethod = "入れ替え保存"
        End If
        For idx = 0 To tbl.Length - 1
            entry = tbl(idx).OriginalEntry.Clone()           ' a copy: the checked store keeps its own entry
            ' A result other than -1 is used as the index of the matching stored entry.
            errNum = gIsDuplicatedEntry(depo, 4, entry, Nothing)
            If errNum <> -1 Then
                Select Case duplicate
                    Case 0
                        entry = Nothing
                        procMethod = "保存しない"
                    Case 1
                        procMethod = "追加"
                    Case 2
                        ' Deleting with keytbl False clears the key table; it is rebuilt once
                        ' after the loop.
                        gDeleteTerm(depo, errNum, False)
                        procMethod = "置き換え"
                    Case 3
                        ' The stored entry is read for the merge before gDeleteTerm removes it;
                        ' reversing the two steps would merge with whatever entry moved into that
                        ' index.
                        entry = cMerge(clsDepositKeeper.Deposit(depo).TerminologyItems(errNum), entry)
                        gDeleteTerm(depo, errNum, False)
                        procMethod = "マージ"
                End Select
                duplicateEntries = duplicateEntries + 1
            End If
            If entry Is Nothing = False Then
                ' The match is removed before this search, so the insertion point is valid for the
                ' shortened list.
                pidx = clsDepositKeeper.Deposit(depo).TerminologyItems.BinarySearch(entry)
                ' A negative BinarySearch result encodes the insertion point: -3 becomes 3 - 1 =
                ' 2, so the entry goes before the item now at index 2.
                If pidx < 0 Then pidx = pidx * -1 - 1
                ' gInsert returns -1 when the entry limit is reached; the rest of tbl is then
                ' dropped, but the rebind and summary below still run.
                If gInsert(depo, entry, pidx, False) = -1 Then Exit For
            End If
        Next
        sGenerateKeyTable(depo)
        clsDepositKeeper.Deposit(depo).DepositDataGrid.DataSource = clsDepositKeeper.Deposit(depo).TerminologyItems
        gSwitchDeposit(oldCurDepo, 0)
        gRefleshDepositList()
        ' saveNum is read after the loop, so the summary shows how many entries the deposit now
        ' holds: 10 existing plus 5 saved with 2 skipped gives 13.
        saveNum = TermDeposit(depo).TerminologyItems.Count

        Dim d1, d2, d3, d4, d5, d6, d7 As String
        d1 = "検索結果保存先：　　　　　訳語倉庫＃" & (depo + 1) & vbNewLine
        d2 = "検索結果：　　　　　　　　" & totNum & vbNewLine

        d3 = "保存方法：　　　　　　　　" & svMethod & vbNewLine
        d4 = "保存先保存前：　　　　　　" & existEntries & vbNewLine
        d5 = "　　　保存後：　　　　　　" & saveNum & vbNewLine
        d6 = "処理された重複エントリ：　" & duplicateEntries & vbNewLine
        d7 = "重複エントリの処理方法：　" & procMethod
        ' The duplicate-method line is left out when there were no duplicates; procMethod holds
        ' the rule used for the last duplicate.
        If duplicateEntries = 0 Then d7 = ""

        MsgBox(d2 & d1 & d3 & d4 & d5 & d6 & d7, , "保存結果")

    End Sub
    ''' <summary>
    ''' Copies the entries listed in idxtbl from deposit depofrom into depoto under the same replace
    ''' and duplicate rules as gSaveConfirm, with a progress bar. It then sorts the target and
    ''' returns the view to the source deposit.
    ''' </summary>
    Public Sub gSaveRetrieval(ByVal depofrom As Integer, ByVal depoto As Integer, _
                                                    ByVal idxtbl() As Integer, ByVal replace As Boolean, ByVal duplicate As Integer)
        Dim i, j As Integer
        Dim entry As TerminologyItem_A
        Dim okng As Integer
        Dim idx As Integer
        Dim p As System.Windows.Forms.ToolStripProgressBar = uiCommonProgressBar
        Dim errNum As Integer

        Dim existEntries As Integer
        Dim totNum As Integer
        Dim saveNum As Integer
        Dim duplicateEntries As Integer
        Dim procMethod As String
        Dim svMethod As String

        existEntries = TermDeposit(depoto).TerminologyItems.Count
        ' The summary's result count is the source's search-result length, while the loop follows
        ' idxtbl.
        totNum = TermDeposit(depofrom).RetrievedEntryIndex.Length
        duplicateEntries = 0
        procMethod = ""
        svMethod = "追加保存"

        TermDeposit(depoto).DepositDataGrid.DataSource = Nothing
        If replace = True Then
            TermDeposit(depoto).TerminologyItems.Clear()
            svMethod = "入れ替え保存"
        End If
        With p
            .Minimum = 1
            ' The bar runs from 1 to totNum + 1, and Value is set to i + 1 after each entry, so it
            ' stands at totNum after the last one.
            .Maximum = totNum + 1
            .Visible = True
            .Value = .Minimum
        End With
        sPutMessage("保存中")
        For i = 0 To idxtbl.Length - 1
            ' idxtbl holds indexes into the source deposit's list. A copy is saved, as gInsert gives
            ' the entry the target's ID and the source keeps its own.
            entry = TermDeposit(depofrom).TerminologyItems.Item(idxtbl(i)).Clone()
            errNum = gIsDuplicatedEntry(depoto, 4, entry, Nothing)
            If errNum <> -1 Then
                Select Case duplicate
                    Case 0
                        entry = Nothing
                        procMethod = "保存しない"
                    Case 1
                        procMethod = "追加"
                    Case 2
                        gDeleteTerm(depoto, errNum, False)
                        procMethod = "置き換え"
                    Case 3
                        entry = cMerge(clsDepositKeeper.Deposit(depoto).TerminologyItems(errNum), entry)
                        gDeleteTerm(depoto, errNum, False)
                        procMethod = "マージ"
                End Select
                duplicateEntries = duplicateEntries + 1
            End If
            If entry Is Nothing = False Then
                idx = clsDepositKeeper.Deposit(depoto).TerminologyItems.BinarySearch(entry)
                ' This uses the same decoding as in gSaveConfirm: -1 means insert at index 0.
                If idx < 0 Then idx = idx * -1 - 1
                If gInsert(depoto, entry, idx, False) = -1 Then Exit For
            End If
            uiCommonProgressBar.Value = i + 1
        Next
        uiCommonProgressBar.Visible = False
        sPutMessage("ソート中")
        ' The list is sorted once more after the loop, before the key table is rebuilt from it.
        TermDeposit(depoto).TerminologyItems.Sort()
        sGenerateKeyTable(depoto)
        TermDeposit(depoto).DepositDataGrid.DataSource = TermDeposit(depoto).TerminologyItems
        ' gSwitchDeposit shows the source deposit again, not the target.
        gSwitchDeposit(depofrom, 0)
        saveNum = TermDeposit(depoto).TerminologyItems.Count
        gRefleshDepositList()
        Dim d1, d2, d3, d4, d5, d6, d7 As String
        d1 = "検索結果保存先：　　　　　訳語倉庫＃" & (depoto + 1) & vbNewLine
        d2 = "検索結果：　　　　　　　　" & totNum & vbNewLine

        d3 = "保存方法：　　　　　　　　" & svMethod & vbNewLine
        d4 = "保存先保存前：　　　　　　" & existEntries & vbNewLine
        d5 = "　　　保存後：　　　　　　" & saveNum & vbNewLine
        d6 = "処理された重複エントリ：　" & duplicateEntries & vbNewLine
        d7 = "重複エントリの処理方法：　" & procMethod
        If duplicateEntries = 0 Then d7 = ""

        MsgBox(d2 & d1 & d3 & d4 & d5 & d6 & d7, , "保存結果")

    End Sub
    ''' <summary>
    ''' Loads a glossary file into deposit depo and returns the record count. It returns -1 when the
    ''' log cannot be opened and 0 when the label check aborts. LogoVista and PDIC files go to their
    ''' own readers; every other format is read line by line here, each line split by sApartElement
    ''' into a new TerminologyItem_A that gAdd appends. op is passed to sReadLabel, and when op is
    ''' False the list is sorted after loading.
    ''' </summary>
    Public Function gImport(ByVal depo As Integer, ByVal fname As String, ByVal fmt As Integer, ByVal op As Boolean) As Integer

        Dim i, j As Integer
        Dim ETerm As String = ""
        Dim fln As Integer
        Dim l() As String
        Dim entry As TerminologyItem_A
        Dim rd As String
        Dim uif As FrmMain = uiForm
        Dim p As System.Windows.Forms.ToolStripProgressBar = uiCommonProgressBar
        Dim fh As Integer
        Dim unSort As Boolean
        Dim labelsn As Integer
        Dim RecordCount As Integer

        m_TxtFilePath = fname

        If fmt = TermFormat.LogoVistt Then
            Dim mylogovista As New Logovista
            RecordCount = mylogovista.gReadFile(Me, depo, fname, uiCommonProgressBar)
        ElseIf fmt = TermFormat.Pdic Then
            Dim myPdic As New Pdic
            RecordCount = myPdic.gReadFile(Me, depo, fname, uiCommonProgressBar, True, True, True)
        Else
            ' FileLen gives the size in bytes. The bar's maximum is that size plus 2, and each
            ' line read adds its character count to the bar.
            fln = FileLen(fname)
            With p
                .Minimum = 1
                .Maximum = .Minimum + fln + 1
                .Visible = True
                .Value = .Minimum
            End With
            j = 1
            uiForm.Refresh()
            Dim myLogger As New Logger
            ' gLogReady returns -1 when the log for this file cannot be prepared; the import then
            ' stops before touching the deposit.
            fh = myLogger.gLogReady(fname)
            If fh = -1 Then
                gImport = -1
                Exit Function
            End If

            'データ本体の読み込み
            Select Case fmt
                Case TermFormat.xtMulti, TermFormat.xtDual, TermFormat.LogoVistt
                    ' Only these formats start with label records. For the others labelsn stays 0
                    ' and every line is data.
                    labelsn = sReadLabel(depo, fmt, op) 'ラベルの読み込み
                    ' A negative label count aborts the import and returns 0; the log opened above is
                    ' closed (and, being empty, deleted) first.
                    If labelsn <= 0 Then myLogger.gCloseLog() : p.Visible = False
                    If labelsn < 0 Then Exit Function
                    If labelsn = 0 Then
                        MsgBox("先頭にラベルレコードがありません。")
                        Exit Function
                    End If
            End Select
            Dim fh1 As Integer = FreeFile()
            FileOpen(fh1, m_TxtFilePath, OpenMode.Input)
            TermDeposit(depo).DepositDataGrid.DataSource = Nothing
            While EOF(fh1) <> True
                rd = LineInput(fh1)
                ' LvErr is reset before each line, so a code set while splitting or building the
                ' entry marks only that line. The log gets the 1-based line number RecordCount +
                ' 1.
                LvErr = "00000"
                fln = rd.Length
                If RecordCount >= labelsn Then
                    l = sApartElement(rd, fmt)
                    entry = New TerminologyItem_A(0, l)
                    If LvErr <> "00000" Then myLogger.gPutLog(LvErr, RecordCount + 1, entry.Eword, entry.Jword)
                    ' StrComp with CompareMethod.Text ignores case. A word sorting before the
                    ' previous one sets unSort, which only triggers a warning; the entry is still
                    ' added. ETerm starts empty, so the first entry never sets it.
                    If StrComp(entry.Eword, ETerm, Microsoft.VisualBasic.CompareMethod.Text) = -1 Then unSort = True
                    ' gAdd returns -1 at the entry limit; reading then stops and the remaining
                    ' lines are not counted.
                    If gAdd(depo, entry) = -1 Then Exit While
                    ETerm = entry.Eword
                End If
                entry = Nothing
                j = j + fln
                p.Value = j
                RecordCount = RecordCount + 1
            End While
            If unSort = True Then
                MsgBox("訳語集に降順でない訳語エントリが含まれていました。" & vbNewLine & vbNewLine & "ファイル：　" & m_TxtFilePath & _
                        vbNewLine & vbNewLine & "正常な順序にするには「移行」を実行してください。")
            End If
            ' The label lines are taken off the count: 2 labels and 10 lines read give 8.
            RecordCount = RecordCount - labelsn
            p.Visible = False
            FileClose(fh1)
            myLogger.gCloseLog()
        End If
        ' A reader result of -1 skips the sort and rebind, but the fields below are still set.
        If RecordCount <> -1 Then
            If op = False Then
                sPutMessage("ソート中")
                TermDeposit(depo).TerminologyItems.Sort()
            End If
            sGenerateKeyTable(depo)
            ' The LogoVista and PDIC readers add to the list while the grid is still bound to it;
            ' setting the same list again would not rebind, so the grid is unbound first.
            TermDeposit(depo).DepositDataGrid.DataSource = Nothing
            TermDeposit(depo).DepositDataGrid.DataSource = TermDeposit(depo).TerminologyItems
            gRefleshDepositList()
        End If
        ' Full, Format and the cleared search result are set after every import that gets this
        ' far, whatever its count.
        TermDeposit(depo).Full = "R"
        TermDeposit(depo).RetrievedEntryIndex = Nothing
        TermDeposit(depo).Format = fmt
        gImport = RecordCount
    End Function
    ''' <summary>
    ''' Writes deposit depo to fname in format fmt and returns the number of entries written. For
    ''' the xt text formats the count comes from sOutFormXterm; for the others it is the list's
    ''' count. An unlisted fmt writes nothing and returns 0.
    ''' </summary>
    Public Function gExport(ByVal depo As Integer, ByVal fname As String, ByVal fmt As Integer, ByVal lc As Boolean) As Integer
        Select Case fmt
            Case TermFormat.xTerminology
                sWriteXmlSource(depo, fname, lc)
                gExport = Deposit(depo).TerminologyItems.Count
            Case TermFormat.xtMulti, TermFormat.xtDual
                ' The fourth argument is True for the two-language forms and False for the mono
                ' forms.
                gExport = sOutFormXterm(depo, fname, fmt, True, lc)
            Case TermFormat.xtMonoTerm, TermFormat.xtMono
                gExport = sOutFormXterm(depo, fname, fmt, False, lc)
            Case TermFormat.LogoVistt
                Dim myLv As New Logovista
                myLv.gWriteFile(Deposit(depo).TerminologyItems, fname, uiCommonProgressBar, False)
                gExport = Deposit(depo).TerminologyItems.Count
            Case TermFormat.Pdic
                Dim myPdic As New Pdic
                myPdic.gWriteFile(Deposit(depo).TerminologyItems, fname, uiCommonProgressBar, True, True, True)
                gExport = Deposit(depo).TerminologyItems.Count
        End Select
    End Function
    ''' <summary>
    ''' Writes deposit depo back to the file it was loaded from or last saved to. It asks first when
    ''' the deposit is empty or the file is missing, and refuses read-only, hidden, system or
    ''' directory targets.
    ''' </summary>
    Public Sub gOverwrite(ByVal depo As Integer)

        Dim l As String
        Dim myCursor As System.Windows.Forms.Cursor
        Dim fileExp As String
        Dim msg As String
        Dim style As Microsoft.VisualBasic.MsgBoxStyle
        Dim title As String
        Dim dpd As String
        Dim fnm As String

        l = TermDeposit(depo).FilePath
        If l = "" Then
            MsgBox("ファイル保存場所が登録されていないため上書きはできません。「名前を付けて保存」を実行してください。")
            Exit Sub
        Else
            ' The full path is FilePath and FileName joined by a backslash; gSaveAS sets both.
            l = l & "\" & TermDeposit(depo).FileName
        End If
        If TermDeposit(depo).TerminologyItems.Count = 0 Then
            msg = "この訳語倉庫には訳語エントリが存在しないため、上書きすると元の訳語集の訳語エントリはすべて失われます。上書きしますか？"
            style = MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2
            title = "出力ファイル"
            If MsgBox(msg, style, title) = MsgBoxResult.No Then Exit Sub
        End If

        ' Dir returns an empty string when no matching file is found, which leads to the create
        ' prompt.
        fnm = Dir(l, FileAttribute.Normal)
        If fnm = "" Then
            msg = "ファイルが存在しません。新しく作成しますか？"
            style = MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2
            title = "出力ファイル"
            If MsgBox(msg, style, title) = MsgBoxResult.No Then Exit Sub
        Else
            If (GetAttr(l) And (FileAttribute.ReadOnly Or FileAttribute.Hidden Or _
                                 FileAttribute.System Or FileAttribute.Directory)) <> 0 Then
                MsgBox("ファイル： " & l & vbLf & vbLf & "このファイルには書き込みができません")
                Exit Sub
            End If
            ' The existing file is deleted before either writer runs, so the writer always starts
            ' from a new file.
            My.Computer.FileSystem.DeleteFile(l)
        End If

        ' The cursor in use is saved here and restored after writing.
        myCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        sPutMessage("訳語集ファイル書き込み中")
        fileExp = cFileExpander(l)
        ' The file extension chooses the writer: serialization for twh, XML for any other (the
        ' store was read as XML whatever its extension).
        Select Case fileExp
            Case Is <> "twh"
                sWriteXmlSource(depo, l, clsRegistry.XTSM)

            Case "twh"
                sSiriarize(depo, l, clsRegistry.XTSM)
        End Select
        ' The status line shows the number of entries written.
        sPutMessage("上書き完了　訳語エントリ数：　" & TermDeposit(depo).TerminologyItems.Count)
        gRefleshDepositList()
        System.Windows.Forms.Cursor.Current = myCursor

    End Sub
    ''' <summary>
    ''' Writes deposit depo to fname, choosing the writer by extension as gOverwrite does. It
    ''' records the name and folder so that gOverwrite can later write to the same file.
    ''' </summary>
    Public Sub gSaveAS(ByVal depo As Integer, ByVal fname As String)

        Dim myCursor As System.Windows.Forms.Cursor
        Dim fileExp As String
        Dim fn As Integer

        ' The result is treated as the 1-based number of a deposit holding the file, with 0 for
        ' none. For depo 2, a result of 3 is the deposit itself and saving goes on, while 1
        ' refuses.
        fn = sAskFileUsed(fname)
        If fn > 0 AndAlso fn <> depo + 1 Then
            MsgBox("指定されたファイルは訳語倉庫#" & fn & "で使用中です。")
            Exit Sub
        End If
        myCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        sPutMessage("訳語集ファイル書き込み中")
        fileExp = cFileExpander(fname)
        Select Case fileExp
            Case Is <> "twh"
                sWriteXmlSource(depo, fname, clsRegistry.XTSM)

            Case "twh"
                sSiriarize(depo, fname, clsRegistry.XTSM)
        End Select
        sPutMessage("書込み完了　訳語エントリ数：　" & TermDeposit(depo).TerminologyItems.Count)
        ' Name and folder are stored only after writing, split by cExtractFileName and
        ' cExtractPath.
        TermDeposit(depo).FileName = cExtractFileName(fname)
        TermDeposit(depo).FilePath = cExtractPath(fname)
        gRefleshDepositList()
        System.Windows.Forms.Cursor.Current = myCursor
    End Sub
    ''' <summary>
    ''' Writes deposit depo to a TOB file through TobFileManager after an options dialog and a save
    ''' dialog. It copies the deposit's label fields into the TOB header and adds every entry that
    ''' has an Eword.
    ''' </summary>
    Public Sub gWriteTOB(ByVal depo As Integer)
        Dim entry As TerminologyItem_A
        Dim tobfname As String
        Dim msg, title As String
        Dim TOBsts As Integer
        Dim fn As String
        Dim i As Integer
        Dim TobOpened As Boolean = False
        Dim NotSetHead As Integer
        Dim permitExtraxt As Boolean
        Dim permitList As Boolean
        Dim Abbreviation As Boolean

        Dim myTob As New TobFileManager
        ' Both dialogs are held as Object, so their members are bound at run time.
        Dim saveDlg As Object = New SaveFileDialog
        Dim mySelTobDlg As Object = New frmSelectTobOption
        Dim myCursor As System.Windows.Forms.Cursor


        myCursor = System.Windows.Forms.Cursor.Current
        Try
            ' vnum is built from the form's version values and stored as the TOB's Version.
            Dim vnum As String = uiForm.CurrentVersion & "/" & uiForm.CurrentSupportTob & uiForm.CurrentSupport
            NotSetHead = 0

            mySelTobDlg.DepositWitten.text = "訳語倉庫＃" & depo + 1 & "　" & clsDepositKeeper.TermDeposit(depo).FileName & _
                                             "（" & clsDepositKeeper.TermDeposit(depo).TerminologyItems.Count & "）　の内容をTOBに出力します。"

            ' Leaving the options dialog any way other than OK ends here. The Finally block still
            ' runs, as it does for every Exit Sub inside the Try.
            If Not mySelTobDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                mySelTobDlg.dispose()
                Exit Sub
            End If
            permitExtraxt = False
            permitList = False
            If mySelTobDlg.PermitExtract.checked = True Then permitExtraxt = True
            If mySelTobDlg.Permitlist.checked = True Then permitList = True
            Abbreviation = True
            mySelTobDlg.dispose()

            saveDlg.Filter = "TOBファイル(*.tob)|*.tob|すべてのファイル(*.*)|*.*"
            saveDlg.DefaultExt = "tob"
            ' A deposit whose file name starts with the work marker gets "*" as the suggested
            ' name; otherwise the name without its extension gets ".tob".
            If TermDeposit(depo).FileName.StartsWith("<作業用") = True Then
                fn = "*"
            Else
                fn = cOmitExpansion(TermDeposit(depo).FileName)
            End If
            If fn = "." Then
                saveDlg.FileName = ""
            Else
                saveDlg.FileName = fn & ".tob"
            End If
            If Not saveDlg.ShowDialog = MsgBoxResult.Ok Then
                Exit Sub
            End If
            tobfname = saveDlg.FileName
            If tobfname = "" Then
                Exit Sub
            End If

            sPutMessage("TOB作成中")
            myTob.ProductType = clsRegistry.XTSM
            myTob.Version = vnum
            myTob.PermitExtract = permitExtraxt
            myTob.PermitList = permitList
            myTob.Abbreviation = Abbreviation
            myTob.GlossaryName = TermDeposit(depo).Label.GlossaryName
            myTob.OriginalDocument = TermDeposit(depo).Label.OriginalDocument
            myTob.ApplicationField = TermDeposit(depo).Label.ApplicationField
            myTob.GlossaryComment = TermDeposit(depo).Label.GlossaryComment
            myTob.Editors = TermDeposit(depo).Label.Editors
            myTob.Publisher = TermDeposit(depo).Label.Publisher
            myTob.History = TermDeposit(depo).Label.History
            myTob.EditorsMemoHD2 = TermDeposit(depo).Label.EditorsMemo
            ' gOpenNew is given the entry count and returns -1 when the file cannot be created.
            TOBsts = myTob.gOpenNew(tobfname, TermDeposit(depo).TerminologyItems.Count)
            If TOBsts = -1 Then
                Exit Sub
            End If
            ' From here on the opened file is closed by gClose in Finally, also after an error.
            TobOpened = True
            TermDeposit(depo).TobPath = tobfname
            With uiCommonProgressBar
                .Minimum = 1
                ' The bar's maximum is the count plus 2, while Value goes to at most the count, so
                ' it never overruns.
                .Maximum = TermDeposit(depo).TerminologyItems.Count + 2
                .Visible = True
                .Value = .Minimum
            End With
            ' DoEvents lets the bar and cursor show before the loop starts.
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            For i = 0 To TermDeposit(depo).TerminologyItems.Count - 1
                entry = TermDeposit(depo).TerminologyItems(i)
                ' Entries without an Eword are left out of the TOB and counted for the message in
                ' Finally.
                If entry.Eword <> "" Then
                    myTob.gAdd(entry)
                Else
                    NotSetHead = NotSetHead + 1
                End If
                uiCommonProgressBar.Value = i + 1
            Next

        Catch
            ' Error 70 gets the write-protection or lock message; any other error is shown with
            ' its number and description.
            If Err.Number = 70 Then
                msg = "ファイルに書き込みできません。書き込み保護のディスクに書き込もうとしているか、またはロックされているファイルにアクセスしようとしています。"
            Else
                msg = "TOBの作成で予期しないエラーが発生しました。" & Chr(13) & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description
            End If
            MsgBox(msg)
        Finally
            ' This runs on success, on error and on every early exit: it hides the bar, closes the
            ' TOB only if it was opened, reports skipped entries and restores the cursor.
            uiCommonProgressBar.Visible = False
            If TobOpened = True Then
                myTob.gClose()
            End If
            myTob = Nothing
            If NotSetHead > 0 Then
                MsgBox("原語の指定がないエントリが " & NotSetHead & " 件ありました。このエントリは無視しました。")
            End If
            sPutMessage("TOBの作成完了")
            System.Windows.Forms.Cursor.Current = myCursor
        End Try
    End Sub
    ''' <summary>
    ''' Inserts entry at index idx of deposit depo and gives it the next ID from TopTermID. It
    ''' returns 0, or -1 without inserting when the entry limit is reached.
    ''' </summary>
    Public Function gInsert(ByVal depo As Integer, ByVal entry As TerminologyItem_A, ByVal idx As Integer, ByVal regen As Boolean) As Integer

        ' EventDisabled is raised while the list changes and lowered before returning 0.
        EventDisabled = True
        ' A negative m_MaxEntries means no limit. With a limit of 100 and 100 entries stored, the
        ' insert is refused.
        If m_MaxEntries >= 0 AndAlso TermDeposit(depo).TerminologyItems.Count >= m_MaxEntries Then
            Dim m1, m2, m3 As String
            m1 = "訳語倉庫＃" & depo + 1 & "に保管できる最大数の訳語エントリが登録されました。" & Chr(13)
            m2 = "試用期限が超過したため訳語倉庫に保管できる訳語エントリは現在最大" & m_MaxEntries & "に制限されています。" & Chr(13) & Chr(13)
            m3 = "なお、この制限はユーザー登録後は解除されます。"
            MsgBox(m1 & m2 & m3, , "警告")
            Return (-1)
        End If
        ' TopTermID is increased before it is assigned, so with TopTermID 41 the entry gets 42;
        ' IDs of deleted entries are not reused here.
        TermDeposit(depo).TopTermID += 1
        entry.ID = TermDeposit(depo).TopTermID
        TermDeposit(depo).TerminologyItems.Insert(idx, entry)
        ' With regen False the key table is dropped and the caller must rebuild it with
        ' sGenerateKeyTable, as gSaveConfirm and gSaveRetrieval do after their loops.
        If regen = False Then TermDeposit(depo).KeyTable = Nothing
        ' CurrentIndex points at the inserted entry.
        CurrentIndex = idx
        TermDeposit(depo).ChangeStatus = "*"
        ' Stored search results hold list indexes, which shift after an insert, so they are
        ' cleared.
        TermDeposit(depo).RetrievedEntryIndex = Nothing
        EventDisabled = False
        Return (0)
    End Function
    ''' <summary>
    ''' Appends entry to the end of deposit depo with the next ID and returns the new count, or -1
    ''' at the entry limit. Unlike gInsert, it leaves the key table as it is, so callers rebuild it.
    ''' </summary>
    Public Function gAdd(ByVal depo As Integer, ByVal entry As TerminologyItem_A) As Integer

        Dim m1, m2, m3, m4, m5 As String
        Dim fname As String

        If m_MaxEntries >= 0 AndAlso TermDeposit(depo).TerminologyItems.Count >= m_MaxEntries Then
            fname = TermDeposit(depo).FilePath & "\" & TermDeposit(depo).FileName
            m1 = "前回使用されていた次の訳語集ファイルは訳語倉庫登録数超過のため読み込まれせんでした。" & Chr(13) & Chr(13)
            m2 = "    " & fname & Chr(13) & Chr(13)
            m3 = "訳語倉庫＃" & depo + 1 & "に保管できる最大数の訳語エントリが登録されました。" & Chr(13)
            m4 = "試用期限が超過したため訳語倉庫に保管できる訳語エントリは現在最大" & m_MaxEntries & "に制限されています。" & Chr(13) & Chr(13)
            m5 = "なお、この制限はユーザー登録後は解除されます。"
            ' While starting up, the message names the file being loaded and LimitOver is set to
            ' "!" for the deposit; otherwise a shorter message is shown.
            If CurrentMode = "起動中" Then
                MsgBox(m1 & m2 & m4 & m5, , "警告")
                TermDeposit(depo).LimitOver = "!"
            Else
                MsgBox(m3 & m4 & m5, , "警告")
            End If
            Return (-1)
        End If
        TermDeposit(depo).TopTermID += 1
        entry.ID = TermDeposit(depo).TopTermID
        TermDeposit(depo).TerminologyItems.Add(entry)
        TermDeposit(depo).ChangeStatus = "*"
        TermDeposit(depo).RetrievedEntryIndex = Nothing
        Return (TermDeposit(depo).TerminologyItems.Count)
    End Function
    ''' <summary>
    ''' Removes the entry at idx from deposit depo. keytbl True keeps the key table, while False
    ''' clears it for a later rebuild. Each removal adds one to m_Deleted, and search results are
    ''' cleared because indexes have shifted.
    ''' </summary>
    Public Sub gDeleteTerm(ByVal depo As Integer, ByVal idx As Integer, ByVal keytbl As Boolean)
        TermDeposit(depo).TerminologyItems.RemoveAt(idx)
        If keytbl = False Then TermDeposit(depo).KeyTable = Nothing
        m_Deleted = m_Deleted + 1
        TermDeposit(depo).ChangeStatus = "*"
        TermDeposit(depo).RetrievedEntryIndex = Nothing
    End Sub

End Class
