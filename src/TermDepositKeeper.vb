Imports System.IO
Imports xTerminology.xtCommonSubroutine
Imports System.Diagnostics
Imports xTerminology.xtDefinition.TermDeposit

Partial Public Class TermDepositKeeper
#Region " 訳語集管理クラス "

    ' <MemberVariables> *********************************************************************
    Private TermDeposit() As xTerminology.xtDefinition.TermDeposit       '訳語倉庫オブジェクト
    Private DepositList() As xTerminology.DepositList                    '訳語集リストオブジェクト
    Private MatchedList() As xTerminology.xtDefinition.MatchedEntry      '訳語検索結果オブジェクト
    Private InitDir As String
    Private TermID As Integer
    Private InhibitEvent As Boolean

    Private m_MaxEntries As Integer                                      '最大ファイルロード数

    Private m_CurrentMode As String                                      '訳語検索モードを表示
    ''' <summary>
    ''' -1 means no deposit or entry has been accessed yet.
    ''' </summary>
    Private m_CurrentDeposit As Integer = -1                             '最後にアクセスした訳語集の番号
    Private m_CurrentIndex As Integer = -1                               '最後にアクセスしたエントリのインデックス値
    ''' <summary>
    ''' -1 means no deposit is shown in that panel.
    ''' </summary>
    Private m_CurrentPrimary As Integer = -1                             '現在のプライマリー訳語集インデックス
    Private m_CurrentSecondary As Integer = -1                           '現在のセカンダリー訳語集インデックス
    Private m_Transparent As Boolean                                     '透過(Transparent)
    Private m_Deleted As Integer                                         '削除した場合にTRUEにする

    Private m_ShiftKeyState As Boolean     ' ドラッグ中のShiftキーの状態
    Private m_ProgramName As String

    Private m_Abbreviation As Boolean = False

    Private m_TxtFilePath As String = ""                      '念のため変数追加
    Private m_TwhVersion As String = ""                      '念のため変数追加

    Private m_EntryType As String
    ' </MemberVariables>
    '
    ' <UI_Members>
    Private uiForm As FrmMain
    Private uiCommonProgressBar As ToolStripProgressBar = New ToolStripProgressBar       '共通プログレスバー
    Private uiCommonMessageBox As ToolStripStatusLabel = New ToolStripStatusLabel        '共通？テキスト
    Private uiPrimaryDepositPanel As Panel
    Private uiSecondaryDepositPanel As Panel
    Private uiToolStrip As ToolStrip
    Private uiDepositList As DataGridView
    Private uiTermListRetrieval As RichTextBox
    Private CurEntry As New xTerminology.TerminologyItem_A    ' ドラッグアウトされたエントリ。
    Private CurOrder As Integer                               ' ドラッグアウトされたエントリの、
    Private CurName As String                                 ' カレント訳語集、Index番号、
    Private CurIdx As Integer                                 ' ネームをドラッグ開始直前に覚えている変数
    Private LastEntry As Integer                              ' ループに入る直前の「ドラッグアウト」
    Private LastChange As Integer                             ' ソースの番地を覚えている変数。
    Private WorkingNumber As Integer                          ' 番号付きの作業用リスト名
    Private DDflag As Boolean                                 ' ドラッグアンドドロップ直後のセレクト
    Private DropArrived As Boolean                            ' a drop has reached a grid since the drag began
    ''' <summary>
    ''' -1 means no drag source or target is set.
    ''' </summary>
    Private DropSource As Integer = -1
    Private DropSourceIndex As Integer = -1
    Private DropTarget As Integer = -1
    Private DropTargetIndex As Integer = -1
    Private DupEntry As New xTerminology.TerminologyItem_A
    Private m_DupIndex As Integer
    Private EntryEnd As Integer       ' 重複基準入力DLG用
    Private m_Position As Integer
    Private m_Length As Integer
    Private m_Eword As String
    Private m_HitAbbreviation As Boolean
    Private m_Jword As String
    ' <UI_Members>

    ' <draggingMembers>
    Private SaveEntry As New xTerminology.TerminologyItem_A
    Private m_Index As Integer
    Private m_LastEntry As Integer
    Private ptrSave As Integer                   ' 直前のループの最終エントリ
    Private sv_Count As Integer
    Private CurrentList As Integer               ' ドラッグソース訳語集のIndex番号
    Private NowLoading As String                 ' ロード中の訳語集名
    Private LastKeyTable As Integer
    Private KeySource As New xTerminology.Source
    Private LvErr As String
    Private Cancel As Boolean
    ' </draggingMembers>

    ' <Constants>
    Private Const MaxTabs As Integer = 30              ' OS毎に決っているが設定できるようにする。
    ' </Constants>

    ' </MemberVariables>
    '
    ' <Properties>

    '
    Public ReadOnly Property Deposit() As xTerminology.xtDefinition.TermDeposit()
        Get
            ' This returns the live array, not a copy, so callers change the deposits directly.
            Return TermDeposit
        End Get
    End Property

    Public Property MaxEntries() As Integer
        Get
            Return m_MaxEntries
        End Get
        Set(ByVal Value As Integer)
            m_MaxEntries = Value
        End Set
    End Property

    ''' <summary>
    ''' sHandleSelectionChanged reads this flag and ignores events while it is True.
    ''' </summary>
    Public Property EventDisabled() As Boolean
        Get
            Return InhibitEvent
        End Get
        Set(ByVal Value As Boolean)
            InhibitEvent = Value
        End Set
    End Property

    Public Property CurrentMode() As String
        Get
            Return m_CurrentMode
        End Get
        Set(ByVal Value As String)
            m_CurrentMode = Value
        End Set
    End Property

    Public ReadOnly Property CurrentPrimary() As Integer
        Get
            Return m_CurrentPrimary
        End Get
    End Property

    Public ReadOnly Property CurrentSecondary() As Integer
        Get
            Return m_CurrentSecondary
        End Get
    End Property

    Public Property CurrentDeposit() As Integer
        Get
            Return m_CurrentDeposit
        End Get
        Set(ByVal Value As Integer)
            m_CurrentDeposit = Value
        End Set
    End Property

    Public Property CurrentIndex() As Integer
        Get
            Return m_CurrentIndex
        End Get
        Set(ByVal Value As Integer)
            m_CurrentIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' The drop handler sets this, and the drag source reads it once DoDragDrop returns.
    ''' </summary>
    Public Property ShiftKeyState() As Boolean
        Get
            Return m_ShiftKeyState
        End Get
        Set(ByVal Value As Boolean)
            m_ShiftKeyState = Value
        End Set
    End Property

    Default Public ReadOnly Property Occupied(ByVal depo As Integer) As Boolean
        'Deposit(depo)に何か登録されているか、あるいは付属情報（作成元、編集者、履歴など）が書き込まれていないかを検査する。
        'パラメータ depo は検査を行いたい倉庫の番号。
        'Depositに何も登録されておらず、Labelの各項目がすべて空であればFalse。一つでも条件を満たさなければTrueを返す。
        Get
            With TermDeposit(depo)
                If .TerminologyItems.Count = 0 AndAlso
                   .Label.GlossaryName = "" AndAlso
                   .Label.OriginalDocument = "" AndAlso
                   .Label.ApplicationField = "" AndAlso
                   .Label.GlossaryComment = "" AndAlso
                   .Label.Editors = "" AndAlso
                   .Label.Publisher = "" AndAlso
                   .Label.History = "" AndAlso
                   .Label.EditorsMemo = "" Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Get
    End Property

    ' </Properties>

    ' <Methods>

    ' ------------------------------------------------------------------------------------
    '   gInit：クラスの初期化
    ' 
    '       Called  : mSplash, FrmMain
    ' ------------------------------------------------------------------------------------
    Public Sub gInit(ByVal frm As FrmMain)

        'デバグ用パス設定
        Dim debugOut As ConsoleTraceListener = New ConsoleTraceListener
        Trace.Listeners.Add(debugOut)

        uiForm = frm
        uiCommonProgressBar = uiForm.CommonProgressBar               '共通プログレスバー
        uiCommonProgressBar.Visible = False
        uiCommonMessageBox = uiForm.CommonMessage                    '共通？テキスト
        uiPrimaryDepositPanel = uiForm.SplitContainer2.Panel1        'プライマリー訳語集パネル
        uiSecondaryDepositPanel = uiForm.SplitContainer3.Panel2      'セカンダリー訳語集パネル
        uiToolStrip = uiForm.P_ToolStrip                             '訳語集ツールバー
        uiDepositList = uiForm.TermDepositList                       '訳語集リスト
        uiTermListRetrieval = uiForm.RetrievalTermList               '検索結果リスト

    End Sub

    ' ------------------------------------------------------------------------------------
    '   gOpenNewDeposit：新しい訳語倉庫を作成する
    ' 
    '       Calls   : sGenerateKeyTable
    '                 gRefleshDepositList
    ' ------------------------------------------------------------------------------------
    Public Function gOpenNewDeposit() As Integer

        Dim lngNewSize As Integer

        ' numDeposit ：訳語集の数を１つ加算する。

        If Not IsNothing(TermDeposit) Then lngNewSize = TermDeposit.Length
        ' The upper bound becomes the old length, which adds exactly one slot. For example, with 3
        ' deposits (0..2), lngNewSize is 3 and the array grows to 0..3. On the first call
        ' lngNewSize stays 0 and a one-element array is created.
        ReDim Preserve TermDeposit(lngNewSize)

        ' The following statements create a new DataGridView for each deposit.

        TermDeposit(lngNewSize).DepositDataGrid = New DataGridView

        ' The grid's Name holds this deposit's array index as text. The handlers turn sender.Name
        ' back into the index, so Name must always match the array position. gRemoveDeposit
        ' renumbers it after compacting.
        TermDeposit(lngNewSize).DepositDataGrid.Name = lngNewSize
        TermDeposit(lngNewSize).DepositDataGrid.AllowDrop = True
        TermDeposit(lngNewSize).DepositDataGrid.AllowUserToResizeRows = False
        TermDeposit(lngNewSize).DepositDataGrid.MultiSelect() = False
        TermDeposit(lngNewSize).DepositDataGrid.AutoSizeColumnsMode() = DataGridViewAutoSizeColumnsMode.Fill
        ' Anchoring to all four sides keeps the grid sized with its panel after gAdjustDepositSize
        ' sets its first size.
        TermDeposit(lngNewSize).DepositDataGrid.Anchor() = AnchorStyles.Top + AnchorStyles.Bottom +
                                                          AnchorStyles.Left + AnchorStyles.Right
        TermDeposit(lngNewSize).DepositDataGrid.BackgroundColor = Color.White
        TermDeposit(lngNewSize).DepositDataGrid.ColumnHeadersVisible = False
        TermDeposit(lngNewSize).DepositDataGrid.ContextMenuStrip = uiForm.EntryContextMenuStrip   ' Added 78.10.12
        TermDeposit(lngNewSize).DepositDataGrid.ScrollBars = ScrollBars.Vertical
        TermDeposit(lngNewSize).DepositDataGrid.RowHeadersVisible = False

        ' GdiCharSet 128 is the Shift-JIS character set, for Japanese text.
        TermDeposit(lngNewSize).DepositDataGrid.Font = New Font("メイリオ", 10, FontStyle.Regular, GraphicsUnit.Point, 128)                                      '通常フォントを設定する

        ' Every grid shares these handlers. Each handler finds its deposit through sender.Name.
        AddHandler TermDeposit(lngNewSize).DepositDataGrid.DragDrop, AddressOf sHandleDragDrop
        AddHandler TermDeposit(lngNewSize).DepositDataGrid.DragEnter, AddressOf sHandleDragEnter
        AddHandler TermDeposit(lngNewSize).DepositDataGrid.MouseDown, AddressOf sHandleMouseDown
        AddHandler TermDeposit(lngNewSize).DepositDataGrid.SelectionChanged, AddressOf sHandleSelectionChanged
        AddHandler TermDeposit(lngNewSize).DepositDataGrid.DataError, AddressOf sHandleDataError

        ' The initial capacity is 10000 entries. The list still grows past that if needed.
        TermDeposit(lngNewSize).TerminologyItems = New ArrayList(10000)
        TermDeposit(lngNewSize).DepositDataGrid.DataSource = TermDeposit(lngNewSize).TerminologyItems
        sGenerateKeyTable(lngNewSize)

        TermDeposit(lngNewSize).Label = New xTerminology.DicLabel

        WorkingNumber += 1
        ' WorkingNumber only increases, so each new working deposit gets a higher number than any
        ' earlier one.
        TermDeposit(lngNewSize).FileName = "<作業用 #" & WorkingNumber & ">"

        gRefleshDepositList()

        ' The index of the new deposit is returned. This is also the value stored in the grid's
        ' Name.
        Return lngNewSize

    End Function

    ' ------------------------------------------------------------------------------------
    '   sHandleDragDrop() --ドロップハンドル
    ' 
    '       Calls   : gIsDuplicatedEntry
    '                 gDeleteTerm
    '                 cMerge
    '                 gInsert
    '       Called  : System when an entry is dropped. 
    ' ------------------------------------------------------------------------------------
    Private Sub sHandleDragDrop(ByVal sender As Object, ByVal e As DragEventArgs)

        Dim SaveEntry As xTerminology.TerminologyItem_A
        Dim ret As Integer
        Dim xOldCursor As Cursor = Cursor.Current

        DropArrived = True
        ' In DragEventArgs.KeyState, bit 4 is the Shift key; Mono leaves it 0, so the keyboard's
        ' own Shift state is read too, here at the drop, before a duplicate dialog outlasts it.
        Dim shiftAtDrop As Boolean = (e.KeyState And 4) <> 0 OrElse (Control.ModifierKeys And Keys.Shift) = Keys.Shift
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim myDropList As DataGridView
            myDropList = CType(sender, DataGridView)
            DropTarget = myDropList.Name


            Dim newText As xTerminology.TerminologyItem_A
            newText = CType(e.Data.GetData("TerminologyItem_A"), xTerminology.TerminologyItem_A)
            If Not newText Is Nothing Then

                '' ADDED 2012.05.23
                ' A drag from 登録確認's source text carries a new item (ID 0), never one of this grid.
                If DropSource = DropTarget AndAlso newText.ID <> 0 Then
                    Exit Sub
                End If

                EventDisabled = True                                          '  78.11.04 changed from cancel

                ' The grid is unbound while the list changes so it never reads rows that are being
                ' removed or inserted. EventDisabled keeps sHandleSelectionChanged from reacting
                ' to the unbinding.
                TermDeposit(DropTarget).DepositDataGrid.DataSource = Nothing

                EventDisabled = False

                ret = gIsDuplicatedEntry(DropTarget, 4, newText, Nothing)

                If ret <> -1 Then                            ' if an entry exists

                    SaveEntry = CType(TermEditMainModule.clsDepositKeeper.Deposit(DropTarget).TerminologyItems(ret), xTerminology.TerminologyItem_A)

                    Dim frm As New frmDupSelect
                    frm.EntryContents.Text = cEditListEntryFull(SaveEntry)

                    Select Case frm.ShowDialog
                        Case DialogResult.Cancel
                            ' Cancel rebinds the grid and selects the existing duplicate, then
                            ' leaves without inserting and without setting ShiftKeyState.
                            TermDeposit(DropTarget).DepositDataGrid.DataSource = TermDeposit(DropTarget).TerminologyItems
                            TermDeposit(DropTarget).DepositDataGrid(0, ret).Selected = True
                            DropTargetIndex = TermDeposit(DropTarget).DepositDataGrid.CurrentRow().Index
                            frm.Dispose()
                            Exit Sub

                        Case DialogResult.OK                            'Add new
                            ' Replace: the old entry is deleted, and the new one is inserted at
                            ' the old entry's index by gInsert below.
                            gDeleteTerm(DropTarget, ret, False)         'Delete old 

                        Case DialogResult.Ignore                        ' Added 78.10.01
                            ' Keep-both inserts the new entry at its sorted position and leaves
                            ' the existing one. BinarySearch assumes TerminologyItems is already
                            ' sorted in the items' own comparison order.
                            ret = TermDeposit(DropTarget).TerminologyItems.BinarySearch(newText)
                            If ret < 0 Then
                                ' A negative BinarySearch result is the complement of the
                                ' insertion point, so -(ret) - 1 recovers it. For example, -3
                                ' gives insertion index 2, and -1 gives index 0 for the front of
                                ' the list.
                                ret = (ret * -1) - 1
                            End If

                        ' Merge: the old entry is deleted, then combined with the dropped one, and
                        ' the result is inserted at the old index.
                        Case DialogResult.Yes                           'Merge         ' Added 78.09.20
                            gDeleteTerm(DropTarget, ret, False)
                            newText = cMerge(SaveEntry, newText)

                    End Select

                    frm.Dispose()

                Else

                    ret = TermDeposit(DropTarget).TerminologyItems.BinarySearch(newText)

                    If (ret < 0) Then  '
                        ret = (ret * -1) - 1
                    End If

                End If

                gInsert(DropTarget, newText, ret, False)

                EventDisabled = True

                TermDeposit(DropTarget).DepositDataGrid.DataSource = TermDeposit(DropTarget).TerminologyItems

                TermDeposit(DropTarget).DepositDataGrid(0, ret).Selected = True

                EventDisabled = False

                DropTargetIndex = TermDeposit(DropTarget).DepositDataGrid.CurrentRow().Index


                ' The flag is read by the drag source after DoDragDrop returns, not here.
                If shiftAtDrop Then
                    ShiftKeyState = True
                Else
                    ShiftKeyState = False
                End If

            Else

                ' A drop without a term payload is a deposit number dragged from the deposit list.
                ' It selects that deposit in the combo box of the panel whose grid received the
                ' drop.
                uiForm.TermDepositList.Visible = False

                Dim newNum As Integer
                newNum = CType(e.Data.GetData("TermDepositList"), Integer)
                ' Only the current primary grid maps to the primary combo box. Any other target
                ' goes to the secondary one.
                If DropTarget = m_CurrentPrimary Then
                    uiForm.P_DepositNo.SelectedIndex = newNum
                Else
                    uiForm.S_DepositNo.SelectedIndex = newNum
                End If

                uiForm.TermDepositList.Visible = True

            End If

        Catch
            MsgBox("sHandleDragDropで予期しないエラーが発生しました。" & Chr(13) &
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Finally
            Cursor.Current = xOldCursor
        End Try

    End Sub

    ' ------------------------------------------------------------------------------------
    '   sHandleDragEnter() --ドラッグエンターハンドル
    ' 
    '       Called  : System when an entry is dragged into a deposit. 
    '                 
    ' ------------------------------------------------------------------------------------
    Private Sub sHandleDragEnter(ByVal sender As Object, ByVal e As DragEventArgs)

        Dim Source As DataGridView
        Source = CType(sender, DataGridView)

        If e.Data.GetDataPresent("TerminologyItem_A") Then
            ' Term drags always report Copy, even with Shift held. The move is finished by the
            ' drag source after the drop.
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent("TermDepositList") Then
            ' A deposit dragged from the deposit list cannot be dropped onto its own grid.
            If uiForm.SelectedListEntry <> Source.Name Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If

        ' We do not need to search the actual contents as the background should not 
        ' be picked up as a term.

    End Sub


    Private Sub sHandleMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim tItem As xTerminology.TerminologyItem_A

        Dim xOldCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.Hand

        Try
            EventDisabled = True
            Dim dgrDeposit As DataGridView = CType(sender, DataGridView)

            DropSource = dgrDeposit.Name                        ' INFO: Decide the source and the target from
            Dim ptrCurrDepotIndex As Integer = CurrentDeposit
            DropTarget = DropSource

            Dim htISourceList As DataGridView.HitTestInfo

            htISourceList = dgrDeposit.HitTest(e.X, e.Y)
            ' RowIndex is -1 when the click hits no row, for example the empty background. In that
            ' case no drag starts.
            DropSourceIndex = htISourceList.RowIndex

            ' Caution: this is the index of the TermsList(DropSource)

            If DropSourceIndex <> -1 Then

                ' A clone, not the list element, goes into the drag data, because a shift-move
                ' deletes the source element after the drop.
                tItem = CType(TermDeposit(DropSource).TerminologyItems(DropSourceIndex).Clone(), xTerminology.TerminologyItem_A)


                If TermDeposit(DropSource).TerminologyItems.Count > 0 Then
                    If e.Button = MouseButtons.Left Then
                        Dim dataObj As New DataObject("TerminologyItem_A", tItem)

                        ' 2015.07.17 ADDED FROM HERE

                        ShiftKeyState = False
                        DropArrived = False
                        Dim effect As DragDropEffects = TermDeposit(DropSource).DepositDataGrid.DoDragDrop(dataObj, DragDropEffects.Copy)
                        ' Mono returns Copy as soon as it sends the drop, which may reach the
                        ' target grid only afterwards: wait for it, a second at most.
                        Dim waitEnd As Date = Now.AddSeconds(1)
                        Do While effect = DragDropEffects.Copy AndAlso Not DropArrived AndAlso Now < waitEnd
                            Application.DoEvents()
                        Loop
                        If effect = DragDropEffects.Copy AndAlso ShiftKeyState Then

                            EventDisabled = True

                            Deposit(DropSource).DepositDataGrid.DataSource = Nothing

                            gDeleteTerm(DropSource, DropSourceIndex, False)

                            Deposit(DropSource).DepositDataGrid.DataSource = Deposit(DropSource).TerminologyItems

                            EventDisabled = False

                            ' After the deletion, an index at or past the new last row is pulled
                            ' back to it. For example, deleting index 4 of 5 entries leaves Count
                            ' 4 and the index 3. An emptied list gives -1.
                            If DropSourceIndex >= (TermEditMainModule.clsDepositKeeper.Deposit(DropSource).TerminologyItems.Count - 1) Then
                                DropSourceIndex = TermEditMainModule.clsDepositKeeper.Deposit(DropSource).TerminologyItems.Count - 1
                            End If
                            ' DDflag tells the next sHandleSelectionChanged to reselect
                            ' DropSourceIndex in the source grid instead of the grid's current
                            ' row.
                            DDflag = True
                            m_CurrentIndex = DropSourceIndex
                            m_ShiftKeyState = False
                        End If
                    End If

                    ' 2015.07.17 ADDED ENDED HERE

                End If

                uiForm.RetKey.Text = tItem.Eword

            End If

            '   have dragdrop throw a key state so that we can trap for the shift key.

            uiDepositList(0, DropSource).Selected = True

            'REFRESH THE BENCH WITH THIS ENTRY
            gSwitchDeposit(DropSource, DropSourceIndex)

            gRefreshTermList(-1)

            gRefleshDepositList()

        Catch
            MsgBox("sHandleMouseDownで予期しないエラーが発生しました。" & Chr(13) &
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)

        Finally
            ' These are cleared even after an error, so a stale Shift state cannot delete a term
            ' on a later drag.
            EventDisabled = False
            ShiftKeyState = False
            Cursor.Current = xOldCursor
        End Try

    End Sub

    Private Sub sHandleSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' This is the reentrancy guard. Every programmatic rebind or selection change in this
            ' class sets EventDisabled around it so this handler skips it.
            If EventDisabled Then Exit Sub       '再入禁止 Changed from Cancel to EventDisabled 78.11.04
            Dim dgrDeposit As DataGridView = CType(sender, DataGridView)

            Dim ptrCurrentDepot As Integer = dgrDeposit.Name

            '******* ドラッグアンドドロップ直後のセレクトROUTINE. ********
            Dim currRowIndex As Integer

            currRowIndex = TermDeposit(ptrCurrentDepot).DepositDataGrid.CurrentRow.Index

            ' The reselection is for the source grid only, and only when a row was left in it; any
            ' other selection ends it and is handled as usual.
            If ptrCurrentDepot <> DropSource OrElse DropSourceIndex = -1 Then DDflag = False
            If DDflag Then
                DDflag = False
                '2015.07.31追記
                EventDisabled = True

                ' The source grid's row is reselected with events off, and then the bench is
                ' refreshed for the clamped index.
                TermDeposit(DropSource).DepositDataGrid.Item(0, DropSourceIndex).Selected = True         'ドロップしたエントリを黒くする

                EventDisabled = False

                gSwitchDeposit(ptrCurrentDepot, DropSourceIndex)                       'ベンチも含めて全てのデータを更新する

                Exit Sub

            End If
            '********************************************************

            gSwitchDeposit(ptrCurrentDepot, currRowIndex)                 'Added 78.10.22
            TermDeposit(m_CurrentDeposit).DepositDataGrid.Focus()

            uiForm.CommonMessage.Text = ""

            If Not CurEntry Is Nothing AndAlso CurEntry.Eword <> "" Then

                uiForm.RetKey.Text = ControlChars.Quote & CurEntry.Eword & ControlChars.Quote
            End If

        Catch
            MsgBox("sHandleSelectionChangedで予期しないエラーが発生しました。" & Chr(13) &
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub sHandleDataError(ByVal sender As Object,
            ByVal e As DataGridViewDataErrorEventArgs)
        MessageBox.Show("Error happened : " & e.Context.ToString(), "訳語倉庫エラー")

        If (e.Context = DataGridViewDataErrorContexts.Commit) Then
            MessageBox.Show("Commit error", "訳語倉庫エラー")
        End If
        If (e.Context = DataGridViewDataErrorContexts.CurrentCellChange) Then
            MessageBox.Show("Cell change", "訳語倉庫エラー")
        End If
        If (e.Context = DataGridViewDataErrorContexts.Parsing) Then
            MessageBox.Show("parsing error", "訳語倉庫エラー")
        End If
        If (e.Context = DataGridViewDataErrorContexts.LeaveControl) Then
            MessageBox.Show("leave control error", "訳語倉庫エラー")
        End If

        ' A ConstraintException is marked on the row and the cell and is not rethrown. The context
        ' messages above are shown for every data error.
        If (TypeOf (e.Exception) Is ConstraintException) Then
            Dim view As DataGridView = CType(sender, DataGridView)
            view.Rows(e.RowIndex).ErrorText = "an error"
            view.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "an error"
            e.ThrowException = False
        End If
    End Sub

    Private Sub sDeleteTest(ByVal depo As Integer) ' 78.9.20

        Dim Rownum As Integer

        ' A grid with no current row (an empty one) gives -1.
        If Deposit(depo).DepositDataGrid.CurrentRow Is Nothing Then Rownum = -1 Else Rownum = Deposit(depo).DepositDataGrid.CurrentRow().Index

        If Rownum <> -1 Then
            ' The grid is unbound so the deletion does not run against a bound grid.
            Deposit(depo).DepositDataGrid.DataSource = Nothing

            gDeleteTerm(depo, Rownum, False)

            Deposit(depo).LimitOver = ""

            Deposit(depo).DepositDataGrid.DataSource =
            TermEditMainModule.clsDepositKeeper.Deposit(depo).TerminologyItems

            ' When the list becomes empty, the workbench takes the deposit and Rownum becomes -1,
            ' which is later passed to gSwitchDeposit as "no row".
            If Deposit(depo).TerminologyItems.Count = 0 Then
                TermEditMainModule.clsBenchWorker.gAcceptFromWorkbench(depo)
                Rownum = -1
            Else
                ' This is the same clamp as after a shift-move. For example, deleting row 2 of 3
                ' leaves Count 2 and row 1.
                If Rownum >= Deposit(depo).TerminologyItems.Count - 1 Then
                    Rownum = Deposit(depo).TerminologyItems.Count - 1 ' ADDED 12.09 If none left then rownum needs to be -1.
                End If
                TermEditMainModule.clsBenchWorker.gRefresh(
                TermEditMainModule.clsDepositKeeper.gReffByIndex(depo, Rownum))
                Deposit(depo).DepositDataGrid(0, Rownum).Selected = True  ' should go to the previous one and select it in red.
                CurrentIndex = Rownum
            End If

            Deposit(depo).DepositDataGrid.Focus()  ' Added 78.10.22 This works to put the focus but
        End If

        '' does not highlight in red. gSwitchDeposit does this. gRefresh does not.

        TermEditMainModule.clsBenchWorker.ChangeStatus = BenchWorker.eChanged.NoChange  ' it's a deletion not an Add.

        TermEditMainModule.clsDepositKeeper.gSwitchDeposit(depo, Rownum)
        TermEditMainModule.clsDepositKeeper.gRefleshDepositList()
        TermEditMainModule.clsDepositKeeper.gRefreshTermList(depo)

    End Sub


    ' ------------------------------------------------------------------------------------
    '   gDislaypNewDeposit() --訳語倉庫をプライマリーまたはセカンダリーのパネルに表示する
    ' 
    '       Calls   : sResetPanel
    '                 gRefleshDepositList
    '                 gAdjustDepositSize
    '                 gSwitchDeposit
    '                 
    ' ------------------------------------------------------------------------------------

    Public Sub gDislaypNewDeposit(ByVal depo As Integer, ByVal pn As String)

        Dim OldP As Integer
        Dim OldS As Integer
        Dim Currow As Integer

        OldP = m_CurrentPrimary
        OldS = m_CurrentSecondary

        ' The current row is taken before sResetPanel. With no current row, it falls back to the
        ' first entry, or to -1 when the deposit is empty.
        If TermDeposit(depo).DepositDataGrid.CurrentRow Is Nothing Then ' If the term(s) have been added the depot is "occupied" and so are
            If TermDeposit(depo).TerminologyItems.Count > 0 Then        ' The rows.
                Currow = 0
            Else
                Currow = -1
            End If
        Else
            Currow = TermDeposit(depo).DepositDataGrid.CurrentRow.Index
        End If

        sResetPanel()

        If pn = "Primary" Then
            m_CurrentPrimary = depo                                                                                   ' Depo is the new deposit.
            TermDeposit(depo).Usage = "P"                                                                             ' The Usage is set.
            uiPrimaryDepositPanel.Controls.Add(TermDeposit(depo).DepositDataGrid)
            ' Add the new deposit as Primary.
            If OldS <> -1 AndAlso depo <> OldS Then                                                                   ' If there is an old s deposit?
                TermDeposit(OldS).Usage = "S"                                                                         ' And not an existing new p deposit?
                uiSecondaryDepositPanel.Controls.Add(TermDeposit(OldS).DepositDataGrid)                               ' Then restore it.
                m_CurrentSecondary = OldS
            End If                                                                                                    '
        Else
            m_CurrentSecondary = depo                                                                                 ' Save as a Secondary.
            TermDeposit(depo).Usage = "S"                                                                             ' Mark it.
            uiSecondaryDepositPanel.Controls.Add(TermDeposit(depo).DepositDataGrid)                                  ' Add it to the panel.
            If OldP <> -1 AndAlso depo <> OldP Then                                                                   ' If there was an existing P....
                TermDeposit(OldP).Usage = "P"
                uiPrimaryDepositPanel.Controls.Add(TermDeposit(OldP).DepositDataGrid)                                 ' Then add it to.
                m_CurrentPrimary = OldP
            End If
        End If

        gRefleshDepositList()                                                                                        ' Refresh the list.
        gAdjustDepositSize()

        gSwitchDeposit(depo, Currow)

    End Sub


    ''' <summary>
    ''' This detaches the grid only from the primary panel.
    ''' </summary>
    Public Sub gRemove(ByVal depo As Integer)
        'remove the old one.

        uiPrimaryDepositPanel.Controls.Remove(TermDeposit(depo).DepositDataGrid)

    End Sub

    Public Sub gAdjustDepositSize()
        ' sets both deposit grid to the same size

        Dim width As Integer
        Dim height As Integer
        Dim depo As Integer

        ' adjust the list

        If TermDeposit Is Nothing Then
            Exit Sub
        End If


        If m_CurrentPrimary <> -1 Then

            depo = m_CurrentPrimary                                          ' the index of the Panel to be manipulated by using a local variable for convenience.
            width = uiPrimaryDepositPanel.Width             ' get the width of the SplitContainer2.Panel1
            ' Both grids sit under the tool strip. For example, a panel 400 high with a 25-high
            ' strip gives a grid at y 25 that is 375 high. The secondary panel uses the primary
            ' tool strip's height too.
            height = uiPrimaryDepositPanel.Height - uiToolStrip.Height       ' Get the panel size minus the toolstrip
            TermDeposit(depo).DepositDataGrid.Location = New System.Drawing.Point(0, uiToolStrip.Height)
            ' Move the deposit list down directly below the toolstrip but make it x 0 to line it up with toolstrip. 
            TermDeposit(depo).DepositDataGrid.Size = New System.Drawing.Size(width, height)  ' Adjust the size to the pane minus the toolstrip.

        End If

        If m_CurrentSecondary <> -1 Then

            depo = m_CurrentSecondary
            width = uiSecondaryDepositPanel.Width                 ' get the width of the SplitContainer3.Panel2
            height = uiSecondaryDepositPanel.Height - uiToolStrip.Height       ' Get the panel size minus the toolstrip
            TermDeposit(depo).DepositDataGrid.Location = New System.Drawing.Point(0, uiToolStrip.Height)   ' Move the deposit list down directly below the toolstrip
            TermDeposit(depo).DepositDataGrid.Size = New System.Drawing.Size(width, height)  ' Adjust the size to the pane minus the toolstrip.

        End If


    End Sub

    Public Sub gRemoveDeposit(ByVal depo As Integer)
        'removes the old one.

        Try

            ' x = the deposit to remove and v = the value of the loop.

            If TermDeposit Is Nothing Then
                Exit Sub
            End If

            ' Primary and secondary indices are kept before sResetPanel so they can be mapped to
            ' the renumbered positions.
            Dim keepPrimary As Integer = m_CurrentPrimary
            Dim keepSecondary As Integer = m_CurrentSecondary

            sResetPanel()                                                   ' Added 78.10.

            Dim x As Integer
            Dim v As Integer
            Dim tempDeposit() As xTerminology.xtDefinition.TermDeposit = Nothing

            ' Every deposit except depo is copied in order, so the ones after it move down by one.
            ' For example, removing 1 of 4 maps old 2 to 1 and old 3 to 2.
            For x = 0 To TermDeposit.Length - 1                           ' From the zeroth through the last

                If Not x = depo Then                                      ' If this is not the one to be deleted:

                    ' The temporary array grows one slot per kept deposit. If depo was the only
                    ' deposit, it stays Nothing and TermDeposit becomes Nothing.
                    ReDim Preserve tempDeposit(v)
                    tempDeposit(v) = TermDeposit(x)                         ' Copy it to the temp deposit array.
                    tempDeposit(v).DepositDataGrid.Name = v                      ' Renumber it. 78.10.09
                    ' update primary and secondary variables by comparing to x

                    If x = keepPrimary Then
                        m_CurrentPrimary = v
                        tempDeposit(v).Usage = "P"
                    ElseIf x = keepSecondary Then
                        m_CurrentSecondary = v
                        tempDeposit(v).Usage = "S"
                    End If

                    v += 1
                End If
            Next
            TermDeposit = Nothing
            TermDeposit = tempDeposit

            gRefleshDepositList()

            If m_CurrentPrimary <> -1 Then
                uiPrimaryDepositPanel.Controls.Add(TermDeposit(m_CurrentPrimary).DepositDataGrid)
            End If


            If m_CurrentSecondary <> -1 Then
                uiSecondaryDepositPanel.Controls.Add(TermDeposit(m_CurrentSecondary).DepositDataGrid)
            End If

            If TermDeposit Is Nothing Then
                depo = -1
            Else
                ' If the removed deposit was the last one, the selection moves to the new last
                ' one. For example, with depo 3 and 3 remaining deposits, the selection becomes 2.
                If depo >= TermDeposit.Length Then
                    depo -= 1
                End If

                ' Setting CurrentCell raises selection events, so events are suppressed around it.
                TermEditMainModule.clsDepositKeeper.EventDisabled = True                     '78.11.04

                uiDepositList.CurrentCell() = uiDepositList(0, depo)
                uiDepositList.CurrentCell.Selected = True

                TermEditMainModule.clsDepositKeeper.EventDisabled = False                   '78.11.04
            End If

            ' With no deposits left, depo is -1 here.
            gSwitchDeposit(depo, 0)

        Catch
            MsgBox("gRemoveDepositで予期しないエラーが発生しました。" & Chr(13) &
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub


    ' ------------------------------------------------------------------------------------
    '   gLoadXMLSource()  --Called by ModuleMain.vb 
    ' 
    '       Calls   : sReadXMLSource (sDesiriarize for a .twh file)
    '                 sGenerateKeyTable
    '                 sPutMessage
    '       Called  : ModuleMain.vb
    ' ------------------------------------------------------------------------------------
    Public Function gLoadXMLSource(ByVal depo As Integer, ByVal fname As String) As Integer


        Dim ret As Integer
        Dim change As Boolean = True

        'check if the file is already locked by any depo
        Dim UsedNo As Integer = sAskFileUsed(fname)
        ' sAskFileUsed gives the number of the deposit already holding the file, or a negative
        ' number when the file is unused.
        If UsedNo >= 0 Then
            MsgBox("このファイルは訳語倉庫 #" & UsedNo & "で使用中です。")
            ' ret is still 0 here. The same 0 is returned for a Cancel below, so 0 does not prove
            ' that a file was read.
            Return ret
        Else                                         ' Just load it.
            ' Me(depo) is the default Occupied property. Entries, or any filled label field, count
            ' as occupied.
            If Me(depo) Then
                Dim s As String = "訳語倉庫＃" & depo + 1 & "は他の訳語集が使用中です。現在登録されている訳語エントリをすべて削除して新しい訳語集ファイルの内容に置き換えますか。" & vbCrLf & vbCrLf & "「いいえ」をクリックすると読み込まれた訳語エントリがこの訳語倉庫に追加されます（訳語集プロパティは読み込まれません）。"
                Dim title As String = "訳語集の置き換え"

                Select Case MsgBox(s, MsgBoxStyle.YesNoCancel, title)
                    Case MsgBoxResult.Cancel  '3    Cancel button is pressed.
                        Return ret
                    ' No keeps the current entries and appends the loaded ones. change=False is
                    ' passed to sReadXMLSource.
                    Case MsgBoxResult.No      '7    No button is pressed.
                        change = False
                    Case MsgBoxResult.Yes     '6    Yes button is pressed.
                        ' Yes empties the deposit first and then marks it changed.
                        gDiscardAllEntries(depo, False)   ' clear all the deposit contents before the load.
                        TermDeposit(depo).ChangeStatus = "*"        ' Because gDiscardAll... set changestatus to not dirty
                        change = True
                End Select
            End If

            'access path set here
            Dim oldName As String = TermDeposit(depo).FileName, oldPath As String = TermDeposit(depo).FilePath
            TermDeposit(depo).FileName = cExtractFileName(fname)
            TermDeposit(depo).FilePath = cExtractPath(fname)

            Dim curCursor As Cursor
            curCursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            TermDeposit(depo).DepositDataGrid.DataSource = Nothing

            sPutMessage("XMLソース解析中")
            If cFileExpander(fname) = "twh" Then
                ret = sDesiriarize(depo, fname, 1, change)
            Else
                ret = sReadXMLSource(depo, fname, 1, change)
            End If

            ' The key table is rebuilt for any non-negative result. The grid is rebound whenever
            ' the deposit holds entries, read or kept from before (an append, or a failed read).
            If ret >= 0 Then
                ' A table for PP
                sGenerateKeyTable(depo)

                If TermDeposit(depo).TerminologyItems.Count > 0 Then
                    TermDeposit(depo).DepositDataGrid.DataSource = TermDeposit(depo).TerminologyItems
                End If

                gRefleshDepositList()

            ElseIf ret = -1 Then
                ' Nothing was read: the deposit keeps its file name and shows its entries again.
                TermDeposit(depo).FileName = oldName : TermDeposit(depo).FilePath = oldPath
                If TermDeposit(depo).TerminologyItems.Count > 0 Then TermDeposit(depo).DepositDataGrid.DataSource = TermDeposit(depo).TerminologyItems
            Else
                ' -2 is the whole-load cancel. The deposit goes back to an empty working deposit
                ' with no path or status.
                If ret = -2 Then ' Checking for handling 'Cancel' the entire load.
                    '' added 2011.1 to fix  title reset.
                    TermDeposit(depo).TerminologyItems.Clear()
                    TermDeposit(depo).FileName = "<作業用 #" & (depo + 1) & ">"

                    TermDeposit(depo).FilePath = ""
                    TermDeposit(depo).ChangeStatus = ""
                    TermDeposit(depo).LimitOver = ""
                End If
            End If
            ' Any earlier search result is dropped because its indices may no longer match the
            ' entries.
            TermDeposit(depo).RetrievedEntryIndex = Nothing
            Cursor.Current = curCursor
        End If

        Return ret
    End Function
#End Region
End Class
