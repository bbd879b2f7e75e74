' Handles menu, tab, drag-and-drop, scroll and link events on the main form, and passes each user
' action on to shared helper classes such as clsDepositKeeper, clsRetrieve,
' clsListTransferPrimary, clsListTransferSecondary and clsWebAccess. Most handlers first clear the
' status text in CommonMessage. They then check the deposit indices held by clsDepositKeeper,
' where -1 or any negative value means none is chosen, and call the helper. Unexpected errors are
' caught and shown in a message box with the error number and description. Dragging a row out of
' TermDepositList carries its row index under the format name "TermDepositList", and the two drop
' panels turn that index into a selection in P_DepositNo or S_DepositNo. Switching tabs sets
' clsDepositKeeper.CurrentMode, and while clsBenchWorker reports unsaved changes on the workbench
' the form is forced back to the edit tab.
Option Strict Off
Option Explicit On

Imports System.XML
Imports TermEdit.CollectionFunctions
Imports TermEdit.CommonConst
Imports TermEdit.CommonFunctions
Imports TermEdit.CommonMessageID
Imports TermEdit.DepositDB
Imports TermEdit.EncildishConst
Imports TermEdit.TermEditMainModule
Imports TermEdit.clsHonbunYomikomi


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens a link clicked in the confirmation list through clsWebAccess; an empty link text does
    ''' nothing.
    ''' </summary>
    Private Sub ConfirmTermList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles ConfirmTermList.LinkClicked
        Try
            CommonMessage.Text = ""
            If e.LinkText <> "" Then
                Call clsWebAccess.gAccessInternetDirect(e.LinkText)
            End If
        Catch
            Call MsgBox("ConfirmTermList_LinkClicked で予期しないエラーが発生しました。。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Adds an entry only when three checks pass: a deposit is open, one is selected, and it is the
    ''' current primary or secondary. Each failed check shows its own message and returns before
    ''' sAddEntry is called.
    ''' </summary>
    Private Sub mnu_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Add.Click
        Try
            '---訳語倉庫の開設状況チェック
            If clsDepositKeeper.Deposit Is Nothing Then
                MsgBox("現在訳語倉庫は開かれていません。")
                Exit Sub
            End If
            ' CurrentDeposit is -1 when no deposit is selected.
            Dim depNo As Integer = clsDepositKeeper.CurrentDeposit
            If depNo = -1 Then
                MsgBox("訳語倉庫が選択されていません。")
                Exit Sub
            End If
            ' The workbench can edit only the primary or secondary deposit, so any other selected
            ' deposit is refused here.
            If depNo <> clsDepositKeeper.CurrentPrimary AndAlso depNo <> clsDepositKeeper.CurrentSecondary Then
                MsgBox("作業台で編集するためにはプライマリまたはセカンダリ訳語倉庫を選択する必要があります。")
                Exit Sub
            End If
            sAddEntry(depNo)
        Catch
            Call MsgBox("mnu_Add_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the options dialog on page 1. The Handles clause wires this handler to mnu_Option.
    ''' </summary>
    Private Sub mnu_ConfirmOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Option.Click
        Try
            CommonMessage.Text = ""
            sShowOptionPanel(1)
        Catch
            Call MsgBox("mnu_ConfirmOption_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    Private Sub mnu_HelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_HelpIndex.Click
        ' The help file is looked up in MyDirectory under a fixed file name.
        Dim helpFile As String = MyDirectory & "\TermEditHelp.chm"
        CommonMessage.Text = ""
        System.Windows.Forms.Help.ShowHelp(Me, helpFile)
    End Sub


    ''' <summary>
    ''' Starts dragging a deposit row so that it can be dropped on the primary or secondary panel.
    ''' </summary>
    Private Sub TermDepositList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TermDepositList.MouseDown
        CommonMessage.Text = ""
        Dim PreviousCursor As Windows.Forms.Cursor = Windows.Forms.Cursor.Current
        Windows.Forms.Cursor.Current = Cursors.Hand
        Try
            ' DoDragDrop blocks until the drop finishes, so EventDisable stays True while the drop
            ' handlers run and is cleared only after the drag ends.
            EventDisable = True
            '---原始リストをセットする
            Dim depList As DataGridView = CType(sender, DataGridView)
            ' DropSource and DropTarget hold the control's Name. The target starts out equal to
            ' the source, so a drop that never updates it reads as a drop on the same list.
            DropSource = depList.Name
            '---目的リストもとりあえず同じにしておく
            DropTarget = DropSource
            '---ドラッグアンドドロップに対する目的行インデックスのデフォルトを原始リストでの行インデックスにする
            Dim rowIndex As Integer = depList.HitTest(e.X, e.Y).RowIndex
            DropTargetIndex = rowIndex
            '---ドラッグアンドドロップ
            If rowIndex <> -1 AndAlso e.Button = MouseButtons.Left Then
                ' The payload is the row index stored under the custom format "TermDepositList",
                ' which both DragEnter handlers test for.
                Dim dropData As New DataObject("TermDepositList", rowIndex)
                TermDepositList.DoDragDrop(dropData, DragDropEffects.Move)
            End If
            EventDisable = False
        Catch
            Call MsgBox("TermDepositList_MouseDownで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Accepts only drags that carry the deposit-row format and shows the move cursor for them. Any
    ''' other data gets None, so DragDrop never fires for it.
    ''' </summary>
    Private Sub SplitContainer2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SplitContainer2.Panel1.DragEnter
        If e.Data.GetDataPresent("TermDepositList") Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' Dropping on the primary panel makes the dragged row the selected primary deposit.
    ''' </summary>
    Private Sub SplitContainer2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SplitContainer2.Panel1.DragDrop
        CommonMessage.Text = ""
        Dim PreviousCursor As Windows.Forms.Cursor = Windows.Forms.Cursor.Current
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' GetData returns Object, and Option Strict Off lets it convert to Integer implicitly.
            ' The row index is used directly as the list index, so rows of TermDepositList and
            ' items of P_DepositNo must line up one to one.
            Dim depNo As Integer = e.Data.GetData("TermDepositList")
            ' Assigning the index the control already has raises no SelectedIndexChanged, so for a
            ' repeated drop of the same deposit sInitDepositNo is called first.
            If depNo = P_DepositNo.SelectedIndex Then
                Call sInitDepositNo()
            End If
            P_DepositNo.SelectedIndex = depNo
        Catch
            Call MsgBox("SplitContainer2_DragDropで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Finally
            ' Restores the cursor whether or not the drop succeeded.
            Windows.Forms.Cursor.Current = PreviousCursor
        End Try
    End Sub


    ''' <summary>
    ''' Same format test as the primary panel, applied to the secondary drop panel.
    ''' </summary>
    Private Sub SplitContainer3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SplitContainer3.Panel2.DragEnter
        If e.Data.GetDataPresent("TermDepositList") Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' Secondary counterpart of the primary drop. It sets S_DepositNo from the dragged row index
    ''' and does not clear the status text.
    ''' </summary>
    Private Sub SplitContainer3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SplitContainer3.Panel2.DragDrop
        Dim PreviousCursor As Windows.Forms.Cursor = Windows.Forms.Cursor.Current
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim depNo As Integer = e.Data.GetData("TermDepositList")
            ' An unchanged index would raise no change event, so sInitDepositNo runs first, as on
            ' the primary side.
            If depNo = S_DepositNo.SelectedIndex Then
                Call sInitDepositNo()
            End If
            S_DepositNo.SelectedIndex = depNo
        Catch
            Call MsgBox("SplitContainer2_DragDropで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Finally
            Windows.Forms.Cursor.Current = PreviousCursor
        End Try
    End Sub

    ''' <summary>
    ''' Context-menu search: sends the selected text, trimmed and wrapped in double quotes as an
    ''' exact phrase, to the Yahoo search. Focus then moves to WebPage, and the quoted phrase is
    ''' copied into RetKey.
    ''' </summary>
    Private Sub cMenu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMenu1.Click
        ' SourceControl is the control the shared context menu was opened on.
        Dim myRichTextbox As RichTextBox = CType(SharedContextMenu.SourceControl, RichTextBox)
        If myRichTextbox IsNot Nothing Then
            ' For example, a selection of "  term of art " becomes "term of art" wrapped in double
            ' quotes.
            Dim selectedText As String = "" & """" & myRichTextbox.SelectedText.Trim() & """"
            Call clsWebAccess.gAccessInternet(selectedText, "Yahoo!検索")
            WebPage.Focus()
            ' Setting RetKey also raises RetKey_TextChanged, which updates the Braws tooltip.
            RetKey.Text = selectedText
        End If
    End Sub

    '---移送メニュー
    Private Sub mnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        sExport()
    End Sub

    '---復元メニュー
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        sImport()
    End Sub


    ''' <summary>
    ''' Stores the current retrieval result in the current deposit, then refreshes the deposit list.
    ''' Without a current row in TermDepositList it only shows a message.
    ''' </summary>
    Private Sub SaveRetrieval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveRetrieval.Click
        Try
            If TermDepositList.CurrentRow Is Nothing Then
                MsgBox("検索された訳語倉庫はありません。")
                Exit Sub
            End If
            CommonMessage.Text = ""
            '--検索結果を倉庫に入れる
            clsRetrieve.gSaveResult(clsDepositKeeper.CurrentDeposit)
            '--訳語倉庫リストを更新
            clsDepositKeeper.gRefreshTermList(-1)
        Catch
            MsgBox("SaveRetrieval_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    Private Sub RetKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetKey.TextChanged
        ' Trim on the quote character strips quotes at both ends before the text is wrapped again,
        ' so a key already quoted by cMenu1_Click shows with a single pair of quotes, not a
        ' doubled pair.
        Braws.ToolTipText = """" & RetKey.Text.Trim(""""c) & """" & "の用例をYahooで検索します"
    End Sub


    ''' <summary>
    ''' Tab indices map to modes: 0 edit, 1 term list, 2 registration check, 3 transfer, 4 item
    ''' search, 5 web usage-example search. Each case sets CurrentMode and the status text, and only
    ''' the edit tab shows the undo, enter and workbench button frame.
    ''' </summary>
    Private Sub MainTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainTab.SelectedIndexChanged
        CommonMessage.Text = ""
        Select Case MainTab.SelectedIndex
            Case 0
                clsDepositKeeper.CurrentMode = "編集"
                If T_Eword.Enabled Then
                    ' The deposit number is shown 1-based, so a CurrentDeposit of 0 displays as
                    ' #1.
                    CommonMessage.Text = "編集：作業台で訳語エントリを編集します（現在の訳語倉庫＃" & clsDepositKeeper.CurrentDeposit + 1 & "）"
                Else
                    CommonMessage.Text = "編集：作業台（現在使用不可）で訳語エントリを編集します"
                End If
                UndoButton.Visible = True
                EnterButton.Visible = True
                T_ButtonFrame.Visible = True
            Case 1
                ' When the workbench has unsaved changes, SelectTab(0) changes the index and
                ' re-enters this handler, which runs the edit case. Exit Sub then skips the rest
                ' of this call, including the scroll-box updates at the end.
                If clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.Changed Then
                    MsgBox("作業台の訳語エントリが変更されています｡作業を完了してください。")
                    MainTab.SelectTab(0)
                    Exit Sub
                End If
                clsDepositKeeper.CurrentMode = "訳語一覧表"
                CommonMessage.Text = "訳語一覧表：訳語倉庫リストで選択された訳語倉庫の内容をリストします"
                UndoButton.Visible = False
                EnterButton.Visible = False
                T_ButtonFrame.Visible = False
            Case 2
                If clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.Changed Then
                    MsgBox("作業台の訳語エントリが変更されています｡作業を完了してください。")
                    MainTab.SelectTab(0)
                    Exit Sub
                End If
                clsDepositKeeper.CurrentMode = "登録確認"
                ' A SourceFlection of 0 takes inflection endings from the term collections being
                ' checked; any other value takes them from a specified dictionary. The label
                ' states which.
                If clsConfirmOption.SourceFlection = 0 Then
                    FlectionDic.Text = "活用語尾の取得：　確認対象の訳語集から"
                Else
                    FlectionDic.Text = "活用語尾の取得：　指定の辞書から"
                End If
                CommonMessage.Text = "登録確認：入力された英文に含まれる訳語倉庫登録済み訳語エントリをチェックします"
                UndoButton.Visible = False
                EnterButton.Visible = False
                T_ButtonFrame.Visible = False
            Case 3
                If clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.Changed Then
                    MsgBox("作業台の訳語エントリが変更されています｡作業を完了してください。")
                    MainTab.SelectTab(0)
                    Exit Sub
                End If
                clsDepositKeeper.CurrentMode = "移送"
                CommonMessage.Text = "移送：プライマリ訳語倉庫の内容をセカンダリ訳語倉庫に移します"
                UndoButton.Visible = False
                EnterButton.Visible = False
                T_ButtonFrame.Visible = False
            Case 4
                If clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.Changed Then
                    MsgBox("作業台の訳語エントリが変更されています｡作業を完了してください。")
                    MainTab.SelectTab(0)
                    Exit Sub
                End If
                clsDepositKeeper.CurrentMode = "項目別検索"
                CommonMessage.Text = "項目別検索：訳語倉庫リストで選択された訳語倉庫の内容を検索します"
                UndoButton.Visible = False
                EnterButton.Visible = False
                T_ButtonFrame.Visible = False
                ' Only the no-deposit case writes this label; otherwise it keeps its text.
                If clsDepositKeeper.Deposit Is Nothing Then
                    RetrievedDeposit.Text = "現在項目別検索は利用できません"
                End If
            Case 5
                If clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.Changed Then
                    MsgBox("作業台の訳語エントリが変更されています｡作業を完了してください。")
                    MainTab.SelectTab(0)
                    Exit Sub
                End If
                clsDepositKeeper.CurrentMode = "用例検索"
                CommonMessage.Text = "用例検索：指定された用語の用例をWebで検索します"
                UndoButton.Visible = False
                EnterButton.Visible = False
                T_ButtonFrame.Visible = False

        End Select
        ' Both scroll boxes are set up after every tab change that is not sent back to the edit
        ' tab.
        clsListContents.gSetScrollBox()
        clsRetrieve.gSetScrollBox()
    End Sub


    Private Sub ListOptionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListOptionButton.Click
        Try
            sShowOptionPanel(0)
        Catch
            Call MsgBox("ListOptionButton_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Shows the option dialog on page pg (callers pass 0 for list and retrieval, 1 for
    ''' confirmation, 2 for transfer). On OK it collects the deposit numbers of the checked entries,
    ''' refreshes the deposit list, reruns confirmation if any entry is checked, and lists the
    ''' retrieval again.
    ''' </summary>
    Private Sub sShowOptionPanel(ByVal pg As Integer)
        ' frm is declared as Object, so ShowDialog is late-bound under Option Strict Off.
        Dim frm As Object = New frmMainOption(pg)
        ' Starts as an empty array, so Length stays 0 when nothing is checked.
        Dim myChecked() As Integer = New Integer() {}
        Dim i, j As Integer
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            For i = 0 To DepositCheckedList.Items.Count - 1
                If DepositCheckedList.GetItemCheckState(i) = CheckState.Checked Then
                    ' Grows the array by one for each checked item. For example, checks at items 0
                    ' and 2 give myChecked = {ConfirmDepositTable(0).Deposit,
                    ' ConfirmDepositTable(2).Deposit}, and j ends at 2.
                    ReDim Preserve myChecked(j)
                    myChecked(j) = ConfirmDepositTable(i).Deposit
                    j = j + 1
                End If
            Next
            clsDepositKeeper.gRefreshTermList(-1)
            ' Length is used as a Boolean: any nonzero count runs the confirmation.
            If myChecked.Length Then
                clsConfirm.gPerformConfirmation(myChecked, True)
            End If
            ' Lists the retrieval again for the deposit in TermDepositList's current row, if there
            ' is one.
            If TermDepositList.CurrentRow IsNot Nothing Then clsRetrieve.gList(TermDepositList.CurrentRow.Index, RetrieveCaption.Text)
            ShiftKeyPressed = False
        End If
        ' The label is updated even when the dialog is cancelled, so it always matches the current
        ' option.
        If clsConfirmOption.SourceFlection = 0 Then
            FlectionDic.Text = "活用語尾の取得：　確認対象の訳語集から"
        Else
            FlectionDic.Text = "活用語尾の取得：　指定の辞書から"
        End If
    End Sub


    Private Sub TransferOptionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferOptionButton.Click
        Try
            sShowOptionPanel(2)
        Catch
            Call MsgBox("TransferOptionButton_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    Private Sub SplitTransfer_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
    End Sub


    ''' <summary>
    ''' Hovering gives the bar focus so that wheel messages reach P_ScrollBar_MouseWheel.
    ''' </summary>
    Private Sub P_ScrollBar_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles P_ScrollBar.MouseHover
        P_ScrollBar.Focus()
    End Sub


    ''' <summary>
    ''' Turns each wheel event into a one-step scroll of the primary list, whatever the size of
    ''' Delta. For example, with Value 10 a wheel-up calls gScrollList with SmallDecrement, 9 and
    ''' 10.
    ''' </summary>
    Private Sub P_ScrollBar_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles P_ScrollBar.MouseWheel
        Try
            Dim oldValue As Integer = P_ScrollBar.Value
            If e.Delta > 0 Then
                clsListTransferPrimary.gScrollList(clsDepositKeeper.CurrentPrimary, ScrollEventType.SmallDecrement, oldValue - 1, oldValue)
            Else
                clsListTransferPrimary.gScrollList(clsDepositKeeper.CurrentPrimary, ScrollEventType.SmallIncrement, oldValue + 1, oldValue)
            End If
            P_ScrollBar.Focus()
        Catch
            Call MsgBox("P_ScrollBar_MouseWheelで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Forwards the bar's own scroll event for the primary deposit; a negative CurrentPrimary,
    ''' meaning none is set, is ignored.
    ''' </summary>
    Private Sub P_ScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles P_ScrollBar.Scroll
        Try
            Dim depNo As Integer = clsDepositKeeper.CurrentPrimary
            If depNo < 0 Then Exit Sub
            clsListTransferPrimary.gScrollList(depNo, e.Type, e.NewValue, e.OldValue)
            P_ScrollBar.Focus()
        Catch
            Call MsgBox("P_ScrollBar_Scrollで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    Private Sub S_ScrollBar_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles S_ScrollBar.MouseHover
        S_ScrollBar.Focus()
    End Sub


    ''' <summary>
    ''' Secondary counterpart of the wheel handler. Delta above 0 steps up by one and anything else
    ''' steps down by one.
    ''' </summary>
    Private Sub S_ScrollBar_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles S_ScrollBar.MouseWheel
        Try
            Dim oldValue As Integer = S_ScrollBar.Value
            If e.Delta > 0 Then
                clsListTransferSecondary.gScrollList(clsDepositKeeper.CurrentSecondary, ScrollEventType.SmallDecrement, oldValue - 1, oldValue)
            Else
                clsListTransferSecondary.gScrollList(clsDepositKeeper.CurrentSecondary, ScrollEventType.SmallIncrement, oldValue + 1, oldValue)
            End If
            S_ScrollBar.Focus()
        Catch
            Call MsgBox("s_ScrollBar_MouseWheelで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Forwards the secondary bar's scroll event when a secondary deposit is set, then gives focus
    ''' to TransferSecondaryList.
    ''' </summary>
    Private Sub S_ScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles S_ScrollBar.Scroll
        Try
            Dim depNo As Integer = clsDepositKeeper.CurrentSecondary
            If depNo < 0 Then Exit Sub
            clsListTransferSecondary.gScrollList(depNo, e.Type, e.NewValue, e.OldValue)
            TransferSecondaryList.Focus()
        Catch
            Call MsgBox("P_ScrollBar_Scrollで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Every edit of the caption lists the primary deposit again with the new caption text,
    ''' provided a primary is set.
    ''' </summary>
    Private Sub TransferPrimaryCaption_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferPrimaryCaption.TextChanged
        Try
            Dim depNo As Integer = clsDepositKeeper.CurrentPrimary
            If depNo < 0 Then Exit Sub
            clsListTransferPrimary.gList(depNo, TransferPrimaryCaption.Text)
            TransferPrimaryCaption.Focus()
        Catch
            Call MsgBox("TransferPrimaryCaption_TextChangedで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Same for the secondary side: every caption edit lists the secondary deposit again if one is
    ''' set.
    ''' </summary>
    Private Sub TransferSecondaryCaption_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferSecondaryCaption.TextChanged
        Try
            Dim depNo As Integer = clsDepositKeeper.CurrentSecondary
            If depNo < 0 Then Exit Sub
            clsListTransferSecondary.gList(depNo, TransferSecondaryCaption.Text)
            TransferSecondaryCaption.Focus()
        Catch
            Call MsgBox("TransferSecondaryCaption_TextChangedで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the same dialog page 0 as the list option button.
    ''' </summary>
    Private Sub RetrieveOptionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrieveOptionButton.Click
        Try
            sShowOptionPanel(0)
        Catch
            Call MsgBox("RetrieveOptionButton_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    Private Sub RetrievalTermList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RetrievalTermList.LinkClicked
        Try
            If e.LinkText <> "" Then
                Call clsWebAccess.gAccessInternetDirect(e.LinkText)
            End If
        Catch
            Call MsgBox("RetrievalTermList_LinkClicked で予期しないエラーが発生しました。。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' A right-click passes to sEnableMenuItem whether any text is selected. Left clicks leave the
    ''' menu items as they were.
    ''' </summary>
    Private Sub RetrievalTermList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RetrievalTermList.MouseDown
        If e.Button = MouseButtons.Right Then
            If RetrievalTermList.SelectedText.Length = 0 Then
                sEnableMenuItem(False)
            Else
                sEnableMenuItem(True)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Hovering over the list focuses its scroll bar, so wheel movement can be handled as a scroll.
    ''' </summary>
    Private Sub RetrievalTermList_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles RetrievalTermList.MouseHover
        RetrievalTermListScroll.Focus()
    End Sub


    ''' <summary>
    ''' Scrolls the retrieval list by one step per wheel event, using TermDepositList's current row
    ''' index as the deposit argument. Without a current row nothing happens.
    ''' </summary>
    Private Sub RetrievalTermList_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RetrievalTermList.MouseWheel
        Try
            If TermDepositList.CurrentRow Is Nothing Then Exit Sub
            Dim oldValue As Integer = RetrievalTermListScroll.Value
            If e.Delta > 0 Then
                clsRetrieve.gScrollList(TermDepositList.CurrentRow.Index, ScrollEventType.SmallDecrement, oldValue - 1, oldValue)
            Else
                clsRetrieve.gScrollList(TermDepositList.CurrentRow.Index, ScrollEventType.SmallIncrement, oldValue + 1, oldValue)
            End If
            RetrievalTermListScroll.Focus()
        Catch
            Call MsgBox("RetrievalTermList_MouseWheelで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    Private Sub TransferPrimaryList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles TransferPrimaryList.LinkClicked
        Try
            If e.LinkText <> "" Then
                TermEditMainModule.clsWebAccess.gAccessInternetDirect(e.LinkText)
            End If
        Catch
            Call MsgBox("TransferPrimaryList_LinkClicked で予期しないエラーが発生しました。。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    Private Sub TransferSecondaryList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles TransferSecondaryList.LinkClicked
        Try
            If e.LinkText <> "" Then
                TermEditMainModule.clsWebAccess.gAccessInternetDirect(e.LinkText)
            End If
        Catch
            Call MsgBox("TransferSecondaryList_LinkClicked で予期しないエラーが発生しました。。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Right-click on the primary transfer list enables the context-menu items only when text is
    ''' selected.
    ''' </summary>
    Private Sub TransferPrimaryList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TransferPrimaryList.MouseDown
        If e.Button = MouseButtons.Right Then
            If TransferPrimaryList.SelectedText.Length = 0 Then
                sEnableMenuItem(False)
            Else
                sEnableMenuItem(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the secondary transfer list.
    ''' </summary>
    Private Sub TransferSecondaryList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TransferSecondaryList.MouseDown
        If e.Button = MouseButtons.Right Then
            If TransferSecondaryList.SelectedText.Length = 0 Then
                sEnableMenuItem(False)
            Else
                sEnableMenuItem(True)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Hovering over the primary list focuses P_ScrollBar so that wheel events go to its handler.
    ''' </summary>
    Private Sub TransferPrimaryList_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TransferPrimaryList.MouseHover
        P_ScrollBar.Focus()
    End Sub

End Class
