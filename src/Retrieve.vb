' Runs a search over one terminology store, shows the hits in a rich text panel that loads them in
' chunks as the user scrolls, and saves the hits into another store. gInit must run first to bind
' the keeper and the form's controls. gPerformRetrieval calls the keeper's gRetrieve, which leaves
' the hits in the store's RetrievedEntryIndex; gList and gScrollList then read that index through
' sEditPage. sEditPage moves RangeLow and RangeHigh, the bounds of the loaded window of hit
' positions, and sUpdatePositionTable keeps ListPositionIndex in step with the panel text.
' gSaveResult keeps the chosen target, mode and duplicate handling in svDepo, svReplace and
' svDuplicate between calls.
Imports System.Windows.Forms
Imports xTerminology.xtCommonSubroutine
Imports xTerminology.xtCommonConst

Public Class Retrieve
    ''' <summary>
    ''' Number of CR characters added after cstEOL once the last hit has been loaded, so the end
    ''' marker has blank text below it.
    ''' </summary>
    Const cstDummyLines As Integer = 30
    Const cstEOL = "** End of List **"


    Private InitOpe As Boolean
    '   Scope and properties of higher level variables.
    Private RetrievedDeposit As Integer
    ''' <summary>
    ''' Maps each item in the save dialog's combo box to a store index, leaving out the searched
    ''' store; with three stores and depo 1 it holds {0, 2}.
    ''' </summary>
    Private svDepoList() As Integer
    ''' <summary>
    ''' Index of the store chosen as the last save target, or -1 for none; it preselects the combo
    ''' box on the next gSaveResult.
    ''' </summary>
    Private svDepo As Integer = -1
    Private svOpt As Boolean
    Private svReplace As Boolean
    ''' <summary>
    ''' 0 to 3, one per duplicate option in the save dialog, as in the Select Case of gSaveResult;
    ''' gInit sets it to 1.
    ''' </summary>
    Private svDuplicate As Integer
    'Call setting value of MyForm from FrmMain.vb
    Private MyForm As FrmMain
    Private MyPanel As RichTextBox
    Private MyScrollBar As VScrollBar
    Private MyListType As Integer
    Private MyFontType As String
    Private MyFontStyle As FontStyle

    Private frmStatusLabel As ToolStripStatusLabel
    Private frmProgressBar As ToolStripProgressBar

    Private RetrieveButton As Button
    Private InputCaption As TextBox

    '   Scope and properties of higher level variables.
    Private TopOfList As Boolean
    Private EndOfList As Boolean
    Private RangeLow As Integer
    Private RangeHigh As Integer
    Private MyListMode As Integer

    Private Listbuf() As String
    ''' <summary>
    ''' Character offset in the panel text where each loaded hit starts, in list order;
    ''' BufferPointer indexes it.
    ''' </summary>
    Private ListPositionIndex() As Integer
    ''' <summary>
    ''' Index into ListPositionIndex of the entry that gScrollList brings to the top of the panel.
    ''' </summary>
    Private BufferPointer As Integer
    Private StopAdvance As Integer
    Private ListLength As Integer
    ''' <summary>
    ''' BufferPointer value at which scrolling down loads another chunk: 50 below the loaded count,
    ''' or equal to the count once the end is reached.
    ''' </summary>
    Private NextIncLDPoint As Integer
    Private NextDecLDPoint As Integer
    Private Cancel As Boolean

    Public ReadOnly Property Initial() As Boolean
        Get
            Return InitOpe
        End Get
    End Property

    Public ReadOnly Property Canceled() As Boolean
        Get
            Return Cancel
        End Get
    End Property

    ''' <summary>
    ''' Returns the combo-to-store map built by the last gSaveResult call.
    ''' </summary>
    Public ReadOnly Property SaveDeposit() As Integer()
        Get
            Return svDepoList
        End Get
    End Property

    ''' <summary>
    ''' Stores the keeper in the shared clsDepositKeeper and binds the retrieval panel, scroll bar,
    ''' button and caption box; an error is shown in a message box and leaves the later fields
    ''' unset.
    ''' </summary>
    Public Sub gInit(ByVal keeper As TermDepositKeeper, ByVal frm As FrmMain)
        Try
            'Make clsDepositKeeper object of FrmMain.vb
            clsDepositKeeper = keeper
            MyForm = frm
            frmStatusLabel = frm.CommonMessage
            frmProgressBar = frm.CommonProgressBar
            'Named and pasted objects are coded in c[Name],c[Cotrols name] 
            'if they are listed in form designer 

            MyPanel = frm.RetrievalTermList   'cRetrievalList
            MyScrollBar = frm.RetrievalTermListScroll
            RetrieveButton = frm.StartRetrieveButton
            InputCaption = frm.RetrieveCaption
            MyFontType = "メイリオ"
            MyFontStyle = FontStyle.Regular
            svReplace = True
            svDuplicate = 1

        Catch
            MsgBox("クラスRetrieveの初期化でエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' A call made while the button caption reads 中止 only asks whether to stop and sets Cancel. The
    ''' running call reads Cancel after gRetrieve returns and, if it is set, drops the hits. It
    ''' returns the hit count, and 0 on the cancel prompt path or on an error.
    ''' </summary>
    Public Function gPerformRetrieval(ByVal depo As Integer, ByVal item As String, _
                                   ByVal method As String, ByVal key As String) As Integer
        Dim svCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        Dim RetrieveCount As Integer
        Try
            'Retrieve in progress and when pushed the recall button during retrieve operation, 
            'cancel the process and exit subroutine here
            If RetrieveButton.Text = "中止" Then
                Cancel = sProcCancel()
                Exit Function
            End If

            Cancel = False
            Cursor.Current = Cursors.WaitCursor
            MyPanel.Visible = False
            MyPanel.Text = ""
            RetrieveButton.Text = "中止"
            sPutMessage("訳語集の項目を検索中")

            ' The keeper leaves the hits in the store's RetrievedEntryIndex, which gList,
            ' gScrollList and gSaveResult read.
            RetrieveCount = clsDepositKeeper.gRetrieve(depo, key, item, method)

            If Cancel = True Then
                ' With the index cleared, gList, gScrollList and gSaveResult all treat the store
                ' as having no results.
                clsDepositKeeper.Deposit(depo).RetrievedEntryIndex = Nothing
                MyPanel.Text = ""
                sPutMessage("処理が打ち切られました。")
            Else
                ' Stores are shown to the user numbered from 1, as in the save list labels.
                sPutMessage("訳語倉庫＃" & depo + 1 & "で検索された訳語エントリ ：  " & RetrieveCount)
            End If

            MyPanel.Visible = True
            RetrievedDeposit = depo
            RetrieveButton.Text = "検索開始"
            Cursor.Current = svCursor
            Return RetrieveCount

        Catch
            MsgBox("gPerformRetrievalListingでエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
            sPutMessage("項目別検索でエラーが発生")
        End Try

    End Function

    ''' <summary>
    ''' Needs a search result and at least one other store. It fills the dialog, restores the last
    ''' choices, and on OK hands the hits to the keeper's gSaveRetrieval.
    ''' </summary>
    Public Sub gSaveResult(ByVal depo As Integer)
        Dim cntr As Integer
        Dim cntr3 As Integer
        Dim tmpSavedepo() As String = {""}
        Dim idx As Integer

        If clsDepositKeeper.Deposit(depo).RetrievedEntryIndex Is Nothing Then
            MsgBox("保存するデータがありません。")
            Exit Sub
        End If
        If clsDepositKeeper.Deposit.Length < 2 Then
            MsgBox("保存するには検索した訳語倉庫のほかに訳語倉庫が必要です。")
            Exit Sub
        End If

        Dim saveform As New frmSave

        'Make deposit configulation 
        'Initialize combo box elements
        saveform.SaveDeposit.Items.Clear()
        saveform.SaveDeposit.Text = ""
        ' The map is made anew: an old one would send the hits back into their own store.
        svDepoList = Nothing

        If Not clsDepositKeeper.Deposit Is Nothing Then
            For cntr = 0 To clsDepositKeeper.Deposit.Length - 1
                'Prevent the retrieval from saving to the sourse deposit
                If cntr <> depo Then
                    ' Each other store puts its label and its index at the same position idx, so
                    ' combo item i saves to store svDepoList(i).
                    ReDim Preserve tmpSavedepo(idx)
                    tmpSavedepo(idx) = "#" & cntr + 1 & "  " & clsDepositKeeper.Deposit(cntr).FileName
                    ReDim Preserve svDepoList(idx)
                    svDepoList(idx) = cntr
                    If cntr = svDepo Then cntr3 = idx
                    idx += 1
                End If
            Next
        End If

        saveform.SaveDeposit.Items.AddRange(tmpSavedepo)

        ' cntr3 stays 0 when svDepo is the searched store, since that store is skipped. Example:
        ' three stores, depo 0 and svDepo 2 give svDepoList {1, 2} and select item 1.
        If svDepo >= 0 AndAlso svDepo < clsDepositKeeper.Deposit.Length Then
            saveform.SaveDeposit.SelectedIndex = cntr3
        Else
            saveform.SaveDeposit.SelectedIndex = 0
        End If

        If svReplace = True Then
            saveform.optReplace.Checked = True
        Else
            saveform.optAdd.Checked = True
        End If

        Select Case svDuplicate
            Case 0
                saveform.OptDupNotSave.Checked = True
            Case 1
                saveform.OptDupAdd.Checked = True
            Case 2
                saveform.OptDupReplace.Checked = True
            Case 3
                saveform.OptDupMerge.Checked = True
        End Select

        ' Any dialog result other than Cancel counts as accept. The settings are read before
        ' Dispose, and the merge option is the fallback when none of the first three duplicate
        ' options is checked.
        If Not saveform.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
            svDepo = svDepoList(saveform.SaveDeposit.SelectedIndex)
            If saveform.optReplace.Checked = True Then
                svReplace = True
            Else
                svReplace = False
            End If
            With saveform
                If .OptDupNotSave.Checked = True Then
                    svDuplicate = 0
                ElseIf .OptDupAdd.Checked = True Then
                    svDuplicate = 1
                ElseIf .OptDupReplace.Checked = True Then
                    svDuplicate = 2
                Else
                    svDuplicate = 3
                End If
            End With

            saveform.Dispose()
            clsDepositKeeper.gSaveRetrieval(depo, svDepo, clsDepositKeeper.Deposit(depo).RetrievedEntryIndex, _
                                      svReplace, svDuplicate)
        Else
            saveform.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Moves svDepo as if the store at depo were removed: with svDepo 3, depo 1 gives 2, depo 3
    ''' gives -1, and depo 5 leaves it unchanged.
    ''' </summary>
    Public Sub gResetSaveDeposit(ByVal depo As Integer)
        If svDepo <> -1 Then
            If depo = svDepo Then
                svDepo = -1
            ElseIf depo < svDepo Then
                svDepo -= 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the panel from the hit matching txt, or from the first hit when txt is empty. With
    ''' no result the panel is cleared but the old scroll state stays.
    ''' </summary>
    Public Sub gList(ByVal depo As Integer, ByVal txt As String)
        'Initialize membors
        MyPanel.Text = ""
        'If no retrieval results you needn't display list
        If clsDepositKeeper.Deposit(depo).RetrievedEntryIndex Is Nothing Then Exit Sub

        frmProgressBar.Value = 1
        BufferPointer = 0
        StopAdvance = 0
        ListLength = 0
        TopOfList = False
        EndOfList = False
        Listbuf = Nothing
        ListPositionIndex = Nothing


        If txt = "" Then
            RangeHigh = 0
            RangeLow = 0
            TopOfList = True
        Else
            'Homographs are disregarded
            RangeHigh = clsDepositKeeper.gFindTopRetrieval(depo, txt)
        End If

        ' The sign of the found position is dropped, so either sign gives a start position in the
        ' hit list.
        If RangeHigh < 0 Then RangeHigh *= -1
        ' The loaded window starts empty at that position; the first sEditPage widens it by up to
        ' 200 hits.
        RangeLow = RangeHigh

        '***Call sEditList as sub routine for listing subroutine***
        sSetText(sEditPage(depo, 200, 1))
        frmProgressBar.Value = 1

        If Not ListPositionIndex Is Nothing Then
            MyPanel.SelectionStart = ListPositionIndex(0)
            MyPanel.ScrollToCaret()
        End If

        MyScrollBar.Value = 0

    End Sub
    ''' <summary>
    ''' Moves BufferPointer by the scroll event, loads 50 more hits below when it reaches
    ''' NextIncLDPoint or 50 above when it goes below 0, then brings that entry to the top.
    ''' gSetScrollBox copies the pointer back to the bar.
    ''' </summary>
    Public Sub gScrollList(ByVal depo As Integer, ByVal etype As Integer, ByVal newv As Integer, ByVal oldv As Integer)
        ' cstCompletionAdd is a number added to the rest of the list to ensur 
        'you see EOL string and other information when you scroll down to the end 
        'of the list.
        Dim cstCompletionAdd As Integer = 50

        If clsDepositKeeper.Deposit Is Nothing OrElse clsDepositKeeper.Deposit(depo).RetrievedEntryIndex Is Nothing Then
            MyScrollBar.Value = 0
            Exit Sub
        End If

        'Criteria for scroll direction changed to SmallChange(1 line scroll)
        '  from LargeChange(1 page scroll) ver1.3.0 091125
        Select Case etype
            Case ScrollEventType.LargeDecrement
                BufferPointer -= MyScrollBar.LargeChange
            Case ScrollEventType.SmallDecrement
                BufferPointer -= MyScrollBar.SmallChange
            Case ScrollEventType.LargeIncrement
                BufferPointer += MyScrollBar.LargeChange
            Case ScrollEventType.SmallIncrement
                BufferPointer += MyScrollBar.SmallChange
            ' Dragging the thumb shows the thumb's entry (Mono's events carry OldValue -1).
            Case ScrollEventType.ThumbTrack
                BufferPointer = newv
            ' These events return at once, so the end of a drag does not move the pointer a second
            ' time.
            Case ScrollEventType.ThumbPosition, ScrollEventType.First, ScrollEventType.Last, ScrollEventType.EndScroll
                Exit Sub
        End Select

        ' Example: gList loads 200 hits, so NextIncLDPoint is 150; reaching 150 appends 50 hits,
        ' making 250 loaded and NextIncLDPoint 200.
        If BufferPointer >= NextIncLDPoint AndAlso EndOfList = False Then
            sSetText(MyPanel.Text & sEditPage(depo, cstCompletionAdd, 1))
        ElseIf BufferPointer < 0 Then
            If TopOfList = False Then
                sSetText(sEditPage(depo, cstCompletionAdd, -1) & MyPanel.Text)
                ' sEditPage returns the number actually loaded through cstCompletionAdd (ByRef),
                ' so the pointer lands on the last new entry, just above the former top; with
                ' RangeLow 30, 30 load and the pointer becomes 29.
                BufferPointer = cstCompletionAdd - 1
            Else
                BufferPointer = 0
            End If
        End If

        If BufferPointer < ListPositionIndex.Length Then
            ' As in ListContents: Mono's ScrollToCaret stops once the caret is in view, so coming
            ' up from the end of the text makes the held entry the top line.
            MyPanel.SelectionStart = MyPanel.TextLength
            MyPanel.ScrollToCaret()
            MyPanel.SelectionStart = ListPositionIndex(BufferPointer)
            MyPanel.ScrollToCaret()
        Else
            ' A pointer past the loaded entries is held at the last one.
            BufferPointer = ListPositionIndex.Length - 1
        End If
    End Sub
    Public Sub gSetScrollBox()
        MyScrollBar.Value = BufferPointer
    End Sub
    ''' <summary>
    ''' Formats up to vol hits from one side of the loaded window, moves that edge, and records each
    ''' entry's offset. It returns the text and gives back the count through vol. Example: 230 hits,
    ''' RangeHigh 200 and vol 50 give 30 entries, the end marker and RangeHigh 230.
    ''' </summary>
    Private Function sEditPage(ByVal depo As Integer, ByRef vol As Integer, ByVal direction As Integer) As String
        Dim cntr As Integer
        Dim DepositSize As Integer
        Dim Entry As TerminologyItem_A
        Dim ListSize As Integer
        Dim EditVol As Integer
        Dim LineFrom As Integer
        Dim EditBuf As String = ""
        Dim Index() As Integer
        Dim AtEndOfList As Boolean

        DepositSize = clsDepositKeeper.Deposit(depo).RetrievedEntryIndex.Length
        EditVol = vol

        If direction >= 0 Then
            ' Reaching exactly the last hit also counts as the end: RangeHigh 180 and vol 50 with
            ' 230 hits load all 50 and add the marker.
            If RangeHigh + EditVol >= DepositSize Then
                EditVol -= RangeHigh + EditVol - DepositSize
                'Detect the end of list
                AtEndOfList = True
            End If
            LineFrom = RangeHigh
            RangeHigh += EditVol
        Else
            ' Example: RangeLow 30 and vol 50 load hits 0 to 29 and set TopOfList.
            If RangeLow - EditVol <= 0 Then
                EditVol = RangeLow
                TopOfList = True
            End If
            LineFrom = RangeLow - EditVol
            RangeLow -= EditVol
        End If

        ReDim Index(EditVol - 1)

        For cntr = 0 To EditVol - 1
            ' The offset is taken before the entry's text is added, so it marks where that entry
            ' starts inside this chunk.
            Index(cntr) = EditBuf.Length

            ' Window positions index RetrievedEntryIndex; the value stored there is the entry's
            ' index in the store.
            Entry = clsDepositKeeper.gReffByIndex _
            (depo, clsDepositKeeper.Deposit(depo).RetrievedEntryIndex(LineFrom + cntr))
            EditBuf &= cEditLineSingle(Entry, clsListOption)
        Next

        If AtEndOfList = True Then
            'Repeated until dummy liness exiets but unchanged number of lines 
            'even if long EOL was written in the next line
            EndOfList = True
            EditBuf &= cstEOL
            EditBuf &= New String(vbCr, cstDummyLines) 'cstDummyLines is CONST above
        End If

        ' An appended chunk starts after the current panel text. A prepended chunk shifts the old
        ' offsets by its own length. sSetText swaps each CR for one LF, so these lengths match the
        ' panel text.
        If direction > 0 Then
            ListSize = MyPanel.Text.Length
        Else
            ListSize = EditBuf.Length
        End If

        sUpdatePositionTable(Index, ListSize, direction)

        If Not ListPositionIndex Is Nothing Then
            If EndOfList = True Then
                NextIncLDPoint = ListPositionIndex.Length
            Else
                NextIncLDPoint = ListPositionIndex.Length - 50  'cstCompletion
            End If
        End If

        vol = EditVol

        Return EditBuf
    End Function

    ''' <summary>
    ''' Gives every paragraph the left indent and the hanging indent; sSetText passes 40, so wrapped
    ''' lines sit further in than each entry's first line.
    ''' </summary>
    Public Sub sSetIndent(ByVal indent As Integer, ByVal hang As Integer)
        Dim fullrange As Integer = MyPanel.Text.Length
        With MyPanel
            .SelectionStart = 0
            .SelectionLength = MyPanel.Text.Length
            .SelectionIndent = indent
            .SelectionHangingIndent = hang
            .SelectionStart = 0
        End With
    End Sub

    Private Sub sActivateFont()
        'This subroutine is obsolete but simple program looks good.
        With MyPanel
            .SelectionStart = 0
            .SelectionLength = .Text.Length
            ' The size comes from clsListOption.FontSize through sGetFontSize.
            .SelectionFont = New Font(MyFontType, sGetFontSize(clsListOption.FontSize), MyFontStyle)
            .SelectionLength = 0
        End With
    End Sub

    ''' <summary>
    ''' Merges a chunk's offsets into ListPositionIndex and sets the scroll bar range to the entry
    ''' count. Example: {0, 40} with a prepended chunk idx {0, 25} of length 60 becomes {0, 25, 60,
    ''' 100}.
    ''' </summary>
    Private Sub sUpdatePositionTable(ByVal idx() As Integer, ByVal lsize As Integer, ByVal direction As Integer)
        Dim Noffset As Integer
        Dim cntr As Integer

        If Not ListPositionIndex Is Nothing Then Noffset = ListPositionIndex.Length

        If Noffset + idx.Length > 0 Then
            ReDim Preserve ListPositionIndex(Noffset + idx.Length - 1)
            If direction > 0 Then
                For cntr = 0 To idx.Length - 1
                    ListPositionIndex(Noffset + cntr) = lsize + idx(cntr)
                Next
            Else
                ' Old entries are copied from the highest slot down, so each value is read before
                ' its slot is overwritten.
                For cntr = 0 To Noffset - 1
                    ListPositionIndex(Noffset + idx.Length - cntr - 1) = ListPositionIndex(Noffset - cntr - 1) + lsize
                Next
                For cntr = 0 To idx.Length - 1
                    ListPositionIndex(cntr) = idx(cntr)
                Next
            End If
            MyScrollBar.Minimum = 0
            MyScrollBar.Maximum = ListPositionIndex.Length
        End If
    End Sub

    ''' <summary>
    ''' Replaces all panel text, then applies the indent and font to the whole text while the panel
    ''' is hidden.
    ''' </summary>
    Public Sub sSetText(ByVal buf As String)
        MyPanel.Visible = False
        ' Mono's RichTextBox breaks lines on LF only; LF keeps the length, so the offsets hold. On
        ' Mono the font then reaches the whole text only if the selection sSetIndent leaves is cleared.
        MyPanel.Text = buf.Replace(vbCr, vbLf)
        sSetIndent(0, 40)
        MyPanel.SelectionLength = 0
        sActivateFont()
        MyPanel.Visible = True
    End Sub

    ''' <summary>
    ''' Maps the font size setting to points: 0 gives 18, 1 gives 12, and any other value gives 10.
    ''' </summary>
    Private Function sGetFontSize(ByVal n As Integer) As Integer
        Select Case n
            Case 0
                sGetFontSize = 18
            Case 1
                sGetFontSize = 12
            Case Else
                sGetFontSize = 10  '連番用を含めると2段3段の12ポイント
        End Select
    End Function

    'Cancel the process of retrievl by pushing "中止" button
    Private Function sProcCancel() As Boolean
        Dim ProgressCount As Integer
        Dim msg As String
        Dim style As Integer
        Dim title As String
        Dim response As Integer

        ' The division is floating-point before CInt; for example, Value 30 of Maximum 120 shows
        ' 25%.
        ProgressCount = CInt(MyForm.CommonProgressBar.Value / MyForm.CommonProgressBar.Maximum * 100)
        msg = "これまでの進捗状況：　" & ProgressCount & "%" & vbCrLf & "ここで処理を打切りますか。"
        style = vbYesNo + vbExclamation + vbDefaultButton2    ' 定義済み定数を使って
        title = "処理の取消"    ' タイトル

        ' The default button is No; any answer other than No returns True.
        response = MsgBox(msg, style, title)
        If response = vbNo Then    ' 「いいえ」が選択された場合
            sProcCancel = False
        Else    ' 「はい」が選択された場合
            sProcCancel = True
        End If
    End Function

    ''' <summary>
    ''' DoEvents lets the label repaint and lets pending events, such as a click on the 中止 button,
    ''' run before returning.
    ''' </summary>
    Private Sub sPutMessage(ByVal msg As String)
        Me.frmStatusLabel.Text = msg & "    "
        Application.DoEvents()
    End Sub

End Class
