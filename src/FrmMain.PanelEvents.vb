' Handles the events of the main form's two deposit panels (the primary panel with the P_ controls
' and the secondary panel with the S_ controls), the TermDepositList grid, the embedded web
' browser and the context menus of the T_Original, T_Jword and T_Example text boxes. Most handlers
' read an index from clsDepositKeeper (CurrentPrimary, CurrentSecondary or CurrentDeposit) and
' pass it to a form routine such as sAddEntry, sDeleteEntry, sDiscardAllEntries or sChangeDeposit.
' The shared flag clsDepositKeeper.EventDisabled is raised around text changes made by the code
' itself. While it is raised, the TextChanged, SelectionChanged and SelectedIndexChanged handlers
' here return at once instead of reacting. An index of -1 stands for a panel with no deposit
' placed in it.
Imports System.ComponentModel

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resizing the split container and resizing TermDepositList both end in gAdjustDepositSize, so
    ''' a size change of either one reruns the same adjustment.
    ''' </summary>
    Private Sub SplitContainer3_SizeChanged(sender As Object, e As EventArgs) Handles SplitContainer3.SizeChanged
        Try
            clsDepositKeeper.gAdjustDepositSize()
        Catch
            ' Err is filled from the caught exception, and Str puts a leading space before a
            ' positive number, so error 5 shows as "エラー番号： 5". Every Try block in this file
            ' reports a failure this way and then returns without rethrowing.
            MsgBox("SplitContainer3_SizeChangedで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub P_Add_Click(sender As Object, e As EventArgs) Handles P_Add.Click
        Try
            Dim DepositNo As Integer = clsDepositKeeper.CurrentPrimary
            ' -1 means the primary panel holds no deposit, so the user is told and nothing is
            ' added.
            If DepositNo = -1 Then
                MsgBox("現在プライマリ訳語倉庫パネルに訳語倉庫が配置されていません。")
                Exit Sub
            End If
            sAddEntry(DepositNo)

        Catch
            MsgBox("P_Add_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Works like P_Add_Click for the secondary panel, with the same -1 check before sAddEntry.
    ''' </summary>
    Private Sub S_Add_Click(sender As Object, e As EventArgs) Handles S_Add.Click
        Try
            Dim DepositNo As Integer = clsDepositKeeper.CurrentSecondary
            If DepositNo = -1 Then
                MsgBox("現在セカンダリ訳語倉庫パネルに訳語倉庫が配置されていません。")
                Exit Sub

            End If
            sAddEntry(DepositNo)

        Catch
            MsgBox("S_Add_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub P_Delete_Click(sender As Object, e As EventArgs) Handles P_Delete.Click
        Try
            ' Unlike the add buttons, the delete and trash handlers pass the index without
            ' checking for -1, so that case is left to the called routine.
            sDeleteEntry(clsDepositKeeper.CurrentPrimary)

        Catch
            MsgBox("P_Delete_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub S_Delete_Click(sender As Object, e As EventArgs) Handles S_Delete.Click
        Try
            sDeleteEntry(clsDepositKeeper.CurrentSecondary)

        Catch
            MsgBox("S_Delete_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub mnu_Delete_Click(sender As Object, e As EventArgs) Handles mnu_Delete.Click
        Try
            ' The menu version acts on CurrentDeposit, the deposit selected in the list, instead
            ' of on the primary or secondary panel.
            sDeleteEntry(clsDepositKeeper.CurrentDeposit)

        Catch
            MsgBox("mnu_Delete_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub TermDepositList_DragEnter(sender As Object, e As DragEventArgs) Handles TermDepositList.DragEnter
        ' Only drags that carry the custom "TerminologyItem_A" format are accepted, and only as a
        ' copy; any other data shows the no-drop cursor.
        If e.Data.GetDataPresent("TerminologyItem_A") Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TermDepositList_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TermDepositList.SelectionChanged
        Dim row, rowcolumn, lastDeposit As Integer

        'まず、現在選択されている訳語倉庫を記録しておく　ver 1.3.0
        lastDeposit = clsDepositKeeper.CurrentDeposit

        If clsDepositKeeper.EventDisabled = True Then Exit Sub   'イベント禁止中なら抜ける 

        '訳語リストでなにも空でないセルが選択されている場合のみ処理続行
        If TermDepositList.CurrentRow Is Nothing Then Exit Sub

        'カレント行を求める
        If TermDepositList.CurrentRow IsNot Nothing Then row = TermDepositList.CurrentRow.Index

        'カレント列を求める
        rowcolumn = -1
        ' row is the index of the selected TermDepositList row and is also used as the index into
        ' clsDepositKeeper.Deposit, so list rows and deposits must stay in the same order.
        If clsDepositKeeper.Deposit(row).DepositDataGrid.CurrentRow Is Nothing = False Then
            rowcolumn = clsDepositKeeper.Deposit(row).DepositDataGrid.CurrentRow.Index
        End If

        'カレント倉庫を更新
        clsDepositKeeper.gSwitchDeposit(row, rowcolumn)

        ' Input is blocked only when the selected deposit is in neither panel. Selecting the
        ' deposit shown in the primary or secondary panel leaves input as it is.
        If row <> clsDepositKeeper.CurrentPrimary AndAlso row <> clsDepositKeeper.CurrentSecondary Then
            clsBenchWorker.gDisableInput() '訳語ベンチに値が表示されている状態なら入力禁止にする　ver 1.3.0
        End If

        ' Example: moving from row 1 to row 3 gives lastDeposit 1 and row 3, so the term list is
        ' redrawn for deposit 3. Clicking another cell in row 3 keeps row equal to lastDeposit, so
        ' the redraw is skipped.
        If row <> lastDeposit Then
            'カレント倉庫が変化した場合　ver 1.3.0
            '訳語リストを再表示する　ver 1.3.0
            clsDepositKeeper.gRefreshTermList(row)
        End If

        ' Runs on every selection change that gets past the early exits, whether or not the
        ' deposit changed.
        clsBenchWorker.gSetCursor()

    End Sub

    Private Sub TermDepositList_SizeChanged(sender As Object, e As EventArgs) Handles TermDepositList.SizeChanged
        Try
            clsDepositKeeper.gAdjustDepositSize()
        Catch
            MsgBox("TermDepositList_SizeChangedで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub UndoButton_Click(sender As Object, e As EventArgs) Handles UndoButton.Click
        Try
            ' The status message is cleared first so that an old message does not remain beside
            ' the undone state.
            CommonMessage.Text = ""
            clsBenchWorker.gUndo()
            ' ChangeStatus is reset only after gUndo returns, so the bench counts as unchanged
            ' from this point on.
            clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.NoChange

        Catch
            MsgBox("UndoButton_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub P_Trash_Click(sender As Object, e As EventArgs) Handles P_Trash.Click
        Try

            'キャレットを標準に変更　ver 1.3.3
            clsDepositKeeper.EventDisabled = True
            P_Capital.Text = "" 'キャレットを標準状態にもどす!
            clsDepositKeeper.EventDisabled = False
            sDiscardAllEntries(clsDepositKeeper.CurrentPrimary)

        Catch
            MsgBox("P_Trash_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Works like P_Trash_Click, but clears S_Capital and discards the entries of the secondary
    ''' deposit.
    ''' </summary>
    Private Sub S_Trash_Click(sender As Object, e As EventArgs) Handles S_Trash.Click
        Try

            'キャレットを標準に変更　ver 1.3.3
            clsDepositKeeper.EventDisabled = True
            S_Capital.Text = "" 'キャレットを標準状態にもどす!
            clsDepositKeeper.EventDisabled = False
            sDiscardAllEntries(clsDepositKeeper.CurrentSecondary)

        Catch
            MsgBox("S_Trash_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub mnu_Trash_Click(sender As Object, e As EventArgs) Handles mnu_Trash.Click
        Try
            sDiscardAllEntries(clsDepositKeeper.CurrentDeposit)

        Catch
            MsgBox("mnu_Trash_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub P_Capital_Click(sender As Object, e As EventArgs) Handles P_Capital.Click
        Dim TextLen As Integer
        TextLen = P_Capital.Text.Length
        ' Clicking selects the whole initial, so the next keystroke replaces it instead of adding
        ' to it. An empty box is left untouched.
        If TextLen > 0 Then
            P_Capital.SelectionStart = 0
            P_Capital.SelectionLength = TextLen
        End If
    End Sub

    Private Sub P_Capital_TextChanged(sender As Object, e As EventArgs) Handles P_Capital.TextChanged
        Try
            ' Returns when the text was changed by code under EventDisabled, for example by the
            ' trash buttons or the deposit selectors.
            If clsDepositKeeper.EventDisabled = True Then Exit Sub
            CommonMessage.Text = ""  'ステータスバーに表示されている既存のメッセージを消去
            Dim DepositNo As Integer = clsDepositKeeper.CurrentPrimary
            ' With no primary deposit (-1) or an empty one there is nothing to position to, so the
            ' typed text is cleared. OrElse keeps Deposit(-1) from being read when the index is
            ' -1.
            If DepositNo = -1 OrElse clsDepositKeeper.Deposit(DepositNo).TerminologyItems.Count = 0 Then
                P_Capital.Text = ""
                Exit Sub
            End If

            'プライマリー訳語倉庫の表示位置を頭文字に合わせる　ver 1.3.3
            clsDepositKeeper.gSetDisplayPosition(DepositNo, P_Capital.Text)
            ' Focus is taken back after gSetDisplayPosition so the user can keep typing in the
            ' box.
            P_Capital.Focus()

        Catch
            MsgBox("P_Capital_TextChangedで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Works like P_Capital_Click for the secondary panel's initial box.
    ''' </summary>
    Private Sub S_Capital_Click(sender As Object, e As EventArgs) Handles S_Capital.Click
        Dim TextLen As Integer
        TextLen = S_Capital.Text.Length
        If TextLen > 0 Then
            S_Capital.SelectionStart = 0
            S_Capital.SelectionLength = TextLen
        End If
    End Sub

    ''' <summary>
    ''' Works like P_Capital_TextChanged but positions the secondary deposit, with the same -1 and
    ''' empty-deposit rule.
    ''' </summary>
    Private Sub S_Capital_TextChanged(sender As Object, e As EventArgs) Handles S_Capital.TextChanged
        Try
            If clsDepositKeeper.EventDisabled = True Then Exit Sub
            CommonMessage.Text = ""  'ステータスバーに表示されている既存のメッセージを消去
            Dim DepositNo As Integer = clsDepositKeeper.CurrentSecondary

            If DepositNo = -1 OrElse clsDepositKeeper.Deposit(DepositNo).TerminologyItems.Count = 0 Then
                S_Capital.Text = ""
                Exit Sub
            End If

            clsDepositKeeper.gSetDisplayPosition(DepositNo, S_Capital.Text)
            S_Capital.Focus()

        Catch
            MsgBox("S_Capital_TextChangedで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub P_DepositNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles P_DepositNo.SelectedIndexChanged
        Try
            ' The handler stops when the change comes from code under EventDisabled, or when
            ' TermDepositList has no current row.
            If (clsDepositKeeper.EventDisabled = True) Or
                (TermDepositList.CurrentRow Is Nothing) Then Exit Sub  '訳語リストにカーソルが無い場合も中止　ver 1.3.0
            ' Both initial boxes are cleared while events are disabled, so their TextChanged
            ' handlers do not react. The flag is lowered again before sChangeDeposit runs.
            clsDepositKeeper.EventDisabled = True  '重複禁止開始

            'キャレットを標準に変更　ver 1.3.3
            P_Capital.Text = "" 'キャレットを標準状態にもどす!
            S_Capital.Text = "" 'キャレットを標準状態にもどす!
            clsDepositKeeper.EventDisabled = False  '重複禁止終了

            CommonMessage.Text = "" 'ステータスバーに表示されている既存のメッセージを消去
            ' SelectedIndex is the position in P_DepositNo's list, and it is passed on as the
            ' deposit number. It is -1 when the combo box has no selection.
            Dim DepositNo As Integer = P_DepositNo.SelectedIndex

            'プライマリー訳語倉庫の選択が変更された際の処理
            sChangeDeposit(DepositNo, "Primary")

        Catch
            MsgBox("P_DepositNo_SelectedIndexChangedで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub S_DepositNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles S_DepositNo.SelectedIndexChanged
        Try
            ' Follows the same steps as the primary selector, but reads S_DepositNo and passes
            ' "Secondary".
            If (clsDepositKeeper.EventDisabled = True) Or
                    (TermDepositList.CurrentRow Is Nothing) Then Exit Sub  '訳語リストにカーソルが無い場合も中止　ver 1.3.0
            clsDepositKeeper.EventDisabled = True  '重複禁止開始
            'キャレットを標準に変更　ver 1.3.3
            P_Capital.Text = "" 'キャレットを標準状態にもどす!
            S_Capital.Text = "" 'キャレットを標準状態にもどす!
            clsDepositKeeper.EventDisabled = False  '重複禁止終了

            CommonMessage.Text = ""  'ステータスバーに表示されている既存のメッセージを消去
            Dim DepositNo As Integer = S_DepositNo.SelectedIndex
            sChangeDeposit(DepositNo, "Secondary")

        Catch
            MsgBox("S_DepositNo_SelectedIndexChangedで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub Braws_Click(sender As Object, e As EventArgs) Handles Braws.Click
        Try
            ' The search key is wrapped in double quotes. For example, RetKey "term base" is sent
            ' as "term base" with the quotes included. An empty box sends just the two quote
            ' characters. Quotes already around the key (a selection puts them) are trimmed first.
            Dim key As String = """" + RetKey.Text.Trim(""""c) + """"
            ' The quoted key goes to gAccessInternet together with the label "Yahoo!検索", which is
            ' passed as a plain string.
            clsWebAccess.gAccessInternet(key, "Yahoo!検索")

            ' Focus moves to the browser pane after the search is sent.
            WebPage.Focus()
        Catch
            MsgBox("Braws_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub BackButton_Click(sender As Object, e As EventArgs) Handles BackButton.Click
        Try
            ' GoBack and GoForward do nothing when the browser has no page in that direction.
            WebPage.GoBack()

        Catch
            MsgBox("BackButton_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub ForwardButton_Click(sender As Object, e As EventArgs) Handles ForwardButton.Click
        Try
            WebPage.GoForward()

        Catch
            MsgBox("ForwardButton_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub WebPage_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles WebPage.Navigated
        Try
            ' Each completed navigation, including back and forward, writes the full address of
            ' the new page into the status bar and replaces any message that was there.
            CommonMessage.Text = WebPage.Url.AbsoluteUri
        Catch
            MsgBox("WebPage_Navigatedで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's caption, so each Case string must match the menu text
    ''' exactly; a caption that is not listed does nothing. There is no Handles clause, so the
    ''' handler is attached with AddressOf where the menu items are built.
    ''' </summary>
    Private Sub jWordMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim theText As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        Select Case theText
            Case "元に戻す"  ' Undo
                T_Jword.Undo()
            Case "切り取り"  ' Cut
                ' Cut and Copy both do nothing without a selection. The empty-string test and the
                ' SelectionLength test check the same condition.
                If T_Jword.SelectedText = "" Then
                    Exit Sub
                End If
                T_Jword.Cut()
            Case "コピー"    ' Copy
                If T_Jword.SelectionLength <= 0 Then
                    Exit Sub
                End If
                T_Jword.Copy()
            Case "貼り付け"  ' Paste
                ' Paste goes through sMyPaste with the current text, the selection start and the
                ' selection length, and the whole Text is replaced with the result.
                If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then
                    Dim Start As Integer = T_Jword.SelectionStart
                    Dim Length As Integer = T_Jword.SelectionLength
                    T_Jword.Text = sMyPaste(T_Jword.Text, Start, Length)
                    ' Assigning Text resets the caret, so it is put back at the old selection
                    ' start.
                    T_Jword.SelectionStart = Start
                End If
            Case "削除"  ' Delete
                If T_Jword.SelectionLength <= 0 Then
                    Exit Sub
                End If
                ' Example: the text "abcdef" with SelectionStart 2 and SelectionLength 3 becomes
                ' "abf". The caret is not restored here.
                T_Jword.Text = T_Jword.Text.Remove(T_Jword.SelectionStart, T_Jword.SelectionLength)
            Case "整形"  ' Format
                ' The last five captions pass the same sender and e on to other click handlers of
                ' the form.
                FormJword_Click(sender, e)
            Case "選択"  ' Select next
                SelNext_Click(sender, e)
            Case "絞る"  ' Focus to selected string
                Select_Renamed_Click(sender, e)
            Case "→"  ' Move the part to the next
                ExchangeWithNext_Click(sender, e)
            Case "←"  ' Move the part to the previous
                ExchangeWitPrev_Click(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Uses the same caption dispatch as jWordMenuItem_Click, applied to T_Example and limited to
    ''' the five edit commands.
    ''' </summary>
    Private Sub SampleMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim theText As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        Select Case theText
            Case "元に戻す"  ' Undo 
                T_Example.Undo()
            Case "切り取り"  ' Cut
                If T_Example.SelectedText = "" Then
                    Exit Sub
                End If
                T_Example.Cut()
            Case "コピー"    ' Copy
                If T_Example.SelectionLength <= 0 Then
                    Exit Sub
                End If
                T_Example.Copy()
            Case "貼り付け"  ' Paste
                If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then
                    Dim Start As Integer = T_Example.SelectionStart
                    Dim Length As Integer = T_Example.SelectionLength
                    T_Example.Text = sMyPaste(T_Example.Text, Start, Length)
                    T_Example.SelectionStart = Start
                End If
            Case "削除"  ' Delete
                If T_Example.SelectionLength <= 0 Then
                    Exit Sub
                End If
                T_Example.Text = T_Example.Text.Remove(T_Example.SelectionStart, T_Example.SelectionLength)
        End Select
    End Sub

    ''' <summary>
    ''' The menu is rebuilt each time it opens, so the enabled states match the current selection
    ''' and clipboard. Items.Clear first drops the items left from the previous opening.
    ''' </summary>
    Private Sub OriginalContextMenuStrip_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles OriginalContextMenuStrip.Opening
        Dim NoImage As System.Drawing.Image = Nothing
        ' No image is given, and each item's click goes to OriginalMenuItem_Click, which
        ' dispatches on these same caption strings.
        Dim UndoItem As New ToolStripMenuItem("元に戻す", NoImage, AddressOf OriginalMenuItem_Click)
        Dim CutItem As New ToolStripMenuItem("切り取り", NoImage, AddressOf OriginalMenuItem_Click)
        Dim CopyItem As New ToolStripMenuItem("コピー", NoImage, AddressOf OriginalMenuItem_Click)
        Dim PasteItem As New ToolStripMenuItem("貼り付け", NoImage, AddressOf OriginalMenuItem_Click)
        Dim DeleteItem As New ToolStripMenuItem("削除", NoImage, AddressOf OriginalMenuItem_Click)

        ' Cut, Copy and Delete are disabled when nothing is selected, and Paste is disabled when
        ' the clipboard holds no text. Undo is always enabled.
        If T_Original.SelectionLength = 0 Then
            CutItem.Enabled = False
            CopyItem.Enabled = False
            DeleteItem.Enabled = False
        End If

        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) = False Then
            PasteItem.Enabled = False
        End If

        OriginalContextMenuStrip.Items.Clear()

        OriginalContextMenuStrip.Items.Add(UndoItem)
        OriginalContextMenuStrip.Items.Add(CutItem)
        OriginalContextMenuStrip.Items.Add(CopyItem)
        OriginalContextMenuStrip.Items.Add(PasteItem)
        OriginalContextMenuStrip.Items.Add(DeleteItem)

    End Sub

    ''' <summary>
    ''' Unlike the T_Jword and T_Example handlers, paste here calls the text box's own Paste instead
    ''' of going through sMyPaste.
    ''' </summary>
    Private Sub OriginalMenuItem_Click(sender As Object, e As EventArgs)
        Dim theText As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        Select Case theText
            Case "元に戻す"
                T_Original.Undo() 'ver1.2.0
                Exit Sub
            Case "切り取り"
                If T_Original.SelectedText = "" Then
                    Exit Sub
                End If
                T_Original.Cut()
            Case "コピー"
                If T_Original.SelectionLength <= 0 Then
                    Exit Sub
                End If
                T_Original.Copy()
            Case "貼り付け"
                If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then
                    T_Original.Paste()
                End If
            Case "削除"
                If T_Original.SelectionLength <= 0 Then
                    Exit Sub
                End If
                T_Original.Text = T_Original.Text.Remove(T_Original.SelectionStart, T_Original.SelectionLength)
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the menu in the same way as OriginalContextMenuStrip_Opening, but for T_Example,
    ''' with its items routed to SampleMenuItem_Click.
    ''' </summary>
    Private Sub SampleContextMenuStrip_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles SampleContextMenuStrip.Opening
        Dim NoImage As System.Drawing.Image = Nothing
        Dim UndoItem1 As New ToolStripMenuItem("元に戻す", NoImage, AddressOf SampleMenuItem_Click)
        Dim CutItem1 As New ToolStripMenuItem("切り取り", NoImage, AddressOf SampleMenuItem_Click)
        Dim CopyItem1 As New ToolStripMenuItem("コピー", NoImage, AddressOf SampleMenuItem_Click)
        Dim PasteItem1 As New ToolStripMenuItem("貼り付け", NoImage, AddressOf SampleMenuItem_Click)
        Dim DeleteItem1 As New ToolStripMenuItem("削除", NoImage, AddressOf SampleMenuItem_Click)

        If T_Example.SelectionLength = 0 Then
            CutItem1.Enabled = False
            CopyItem1.Enabled = False
            DeleteItem1.Enabled = False
        End If

        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) = False Then
            PasteItem1.Enabled = False
        End If

        SampleContextMenuStrip.Items.Clear()

        SampleContextMenuStrip.Items.Add(UndoItem1)
        SampleContextMenuStrip.Items.Add(CutItem1)
        SampleContextMenuStrip.Items.Add(CopyItem1)
        SampleContextMenuStrip.Items.Add(PasteItem1)
        SampleContextMenuStrip.Items.Add(DeleteItem1)

    End Sub

End Class
