' Handles the main form's events for its context menus, two tool strips, the list of deposits to
' confirm, transfers, retrieval, scrolling, clipboard commands and dragging from the source text.
' The confirmation handlers keep ConfirmDepositTable aligned by index with the rows of
' DepositCheckedList. Row moves swap table entries and redraw the list, and sConFirmTargetSave and
' sConfirmTargetRestore turn the table into text and back. Two flags carry state between events.
' ShiftKeyPressed is set on KeyDown and cleared after a confirmation run, and SourceSelection is
' kept at MouseUp for the next MouseDown.
Option Strict Off
Option Explicit On
Imports xTerminology
Imports System.ComponentModel

#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返しません
#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返しません
#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返しません
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the T_Jword menu every time it opens, so each item's enabled state matches the
    ''' current selection and clipboard. Every item, including the arrows and the shaping commands,
    ''' is routed to jWordMenuItem_Click.
    ''' </summary>
    Private Sub JwordContextMenuStrip_Opening(sender As Object, e As CancelEventArgs) Handles JwordContextMenuStrip.Opening
        ' A null image gives every item a text-only entry.
        Dim img As Image = Nothing
        Dim undoM As New ToolStripMenuItem("元に戻す", img, AddressOf jWordMenuItem_Click)
        Dim cutM As New ToolStripMenuItem("切り取り", img, AddressOf jWordMenuItem_Click)
        Dim copyM As New ToolStripMenuItem("コピー", img, AddressOf jWordMenuItem_Click)
        Dim pasteM As New ToolStripMenuItem("貼り付け", img, AddressOf jWordMenuItem_Click)
        Dim deleteM As New ToolStripMenuItem("削除", img, AddressOf jWordMenuItem_Click)
        Dim cutline As New ToolStripSeparator
        Dim shapeM As New ToolStripMenuItem("整形", img, AddressOf jWordMenuItem_Click)
        Dim selectM As New ToolStripMenuItem("選択", img, AddressOf jWordMenuItem_Click)
        Dim strincM As New ToolStripMenuItem("絞る", img, AddressOf jWordMenuItem_Click)
        Dim rightM As New ToolStripMenuItem("→", img, AddressOf jWordMenuItem_Click)
        Dim leftM As New ToolStripMenuItem("←", img, AddressOf jWordMenuItem_Click)

        ' Cut, copy and delete need selected text. Undo and paste stay enabled regardless of the
        ' selection.
        If T_Jword.SelectionLength = 0 Then
            cutM.Enabled = False
            copyM.Enabled = False
            deleteM.Enabled = False
        End If

        ' GetDataObject can return Nothing, and the OrElse keeps GetDataPresent from being called
        ' on it.
        Dim clip As IDataObject = Clipboard.GetDataObject()
        If clip Is Nothing OrElse clip.GetDataPresent(DataFormats.Text) = False Then
            pasteM.Enabled = False
        End If

        ' The old items are removed first. Without this, each opening would append another full
        ' set to the menu.
        JwordContextMenuStrip.Items.Clear()

        JwordContextMenuStrip.Items.Add(undoM)
        JwordContextMenuStrip.Items.Add(cutM)
        JwordContextMenuStrip.Items.Add(copyM)
        JwordContextMenuStrip.Items.Add(pasteM)
        JwordContextMenuStrip.Items.Add(deleteM)
        JwordContextMenuStrip.Items.Add(cutline)
        JwordContextMenuStrip.Items.Add(shapeM)
        JwordContextMenuStrip.Items.Add(selectM)
        JwordContextMenuStrip.Items.Add(strincM)
        JwordContextMenuStrip.Items.Add(rightM)
        JwordContextMenuStrip.Items.Add(leftM)
    End Sub

    ''' <summary>
    ''' Gives P_Capital whatever width is left after the fixed parts of the strip, clamped to
    ''' 40..150. For example, a width of 400 with P_DepositNo at 80 gives 400-69-80-50 = 201, which
    ''' is capped at 150. A width of 200 gives 1, which is raised to 40.
    ''' </summary>
    Private Sub P_ToolStrip_SizeChanged(sender As Object, e As EventArgs) Handles P_ToolStrip.SizeChanged
        Dim Max As Integer = P_ToolStrip.Size.Width
        Dim Lfix As Integer = 69
        Dim Rfix As Integer = P_DepositNo.Width
        Dim RAfix As Integer = 50
        Dim LLimit As Integer = 40
        Dim HLimit As Integer = 150

        Dim RTemp As Integer = Max - Lfix - Rfix - RAfix
        If RTemp < LLimit Then
            RTemp = LLimit
        ElseIf RTemp > HLimit Then
            RTemp = HLimit
        End If
        P_Capital.Width = RTemp
        ' Mono's strip lays the box out at its TextBox's preferred size (the width of its text), so
        ' the TextBox is held to the width: maximum first, so that a narrower width can shrink it.
        P_Capital.TextBox.MaximumSize = New Size(RTemp, 0)
        ' Minimum is set equal to maximum, so the TextBox is held at exactly RTemp. The zero
        ' height leaves its height unconstrained.
        P_Capital.TextBox.MinimumSize = P_Capital.TextBox.MaximumSize
    End Sub
    ''' <summary>
    ''' Mirrors P_ToolStrip_SizeChanged for the S strip, with the same constants and clamp. Keep
    ''' both in step when changing either.
    ''' </summary>
    Private Sub S_ToolStrip_SizeChanged(sender As Object, e As EventArgs) Handles S_ToolStrip.SizeChanged
        Dim Max As Integer = S_ToolStrip.Size.Width
        Dim Lfix As Integer = 69
        Dim Rfix As Integer = S_DepositNo.Width
        Dim RAfix As Integer = 50
        Dim LLimit As Integer = 40
        Dim HLimit As Integer = 150

        Dim RTemp As Integer = Max - Lfix - Rfix - RAfix
        If RTemp < LLimit Then
            RTemp = LLimit
        ElseIf RTemp > HLimit Then
            RTemp = HLimit
        End If
        S_Capital.Width = RTemp
        ' Same order as the P strip: maximum first, then minimum.
        S_Capital.TextBox.MaximumSize = New Size(RTemp, 0)
        S_Capital.TextBox.MinimumSize = S_Capital.TextBox.MaximumSize
    End Sub

    ''' <summary>
    ''' Writes the confirmation table as text: a leading "\" followed by a deposit number and "ON"
    ''' or "Off" for each entry, in table order. For example, deposit 3 checked and deposit 1
    ''' unchecked give "\3 ON 1 Off". With no table the result is "\".
    ''' </summary>
    Private Function sConFirmTargetSave() As String

        Dim S As String
        Dim i As Integer
        S = "\"
        If ConfirmDepositTable Is Nothing = False Then
            ' Called before the table is read, as the row-moving handlers also do.
            sGetStatus()
            For i = 0 To ConfirmDepositTable.Length - 1
                S = S & ConfirmDepositTable(i).Deposit & " "
                If ConfirmDepositTable(i).CheckState Then
                    S = S & "ON "
                Else
                    S = S & "Off "
                End If
            Next
        End If
        ' Trim drops the trailing space left after the last state word.
        Return S.Trim

    End Function

    ''' <summary>
    ''' Reads the text from sConFirmTargetSave back into an array of entries, one for each number
    ''' and state pair. For example, "\3 ON 1 Off" splits into "3","ON","1","Off" and yields deposit
    ''' 3 checked and deposit 1 unchecked.
    ''' </summary>
    Private Function sConfirmTargetRestore(ByVal s As String) As xtDefinition.CheckedItem()

        Dim i As Integer, Index As Integer
        Dim temp() As xtDefinition.CheckedItem
        Dim Words() As String

        ' The saved text starts with the "\" that sConFirmTargetSave puts before the pairs.
        Words = s.TrimStart("\"c).Split(" "c)
        temp = Nothing

        ' Tokens are consumed two at a time, so the text must hold whole number and state pairs.
        For i = 0 To Words.Length - 1 Step 2
            ' The array grows by one element per pair, starting from Nothing.
            ReDim Preserve temp(Index)
            temp(Index).Deposit = CInt(Words(i))
            ' Only the exact token "ON" means checked, so "Off" or any other word gives unchecked.
            If Words(i + 1) = "ON" Then
                temp(Index).CheckState = True
            Else
                temp(Index).CheckState = False
            End If
            Index += 1
        Next
        Return temp

    End Function

    ''' <summary>
    ''' Ticks every row and its table entry at the same index. This relies on the table having at
    ''' least as many entries as the list has rows.
    ''' </summary>
    Private Sub ConFirmListAll_Click(sender As Object, e As EventArgs) Handles ConFirmListAll.Click

        Dim i As Integer

        For i = 0 To DepositCheckedList.Items.Count - 1
            ConfirmDepositTable(i).CheckState = True
            DepositCheckedList.SetItemChecked(i, True)
        Next

    End Sub
    Private Sub ConfirmListClear_Click(sender As Object, e As EventArgs) Handles ConfirmListClear.Click

        Dim index As Integer

        ' A copy is walked: on Mono, CheckedIndices changes under the loop as rows are unticked.
        For Each index In New ArrayList(DepositCheckedList.CheckedIndices)
            ' The list index is also the table index, so the table is kept in step with the ticks.
            ConfirmDepositTable(index).CheckState = False
            DepositCheckedList.SetItemChecked(index, False)
        Next

    End Sub

    ''' <summary>
    ''' Collects the deposit numbers of the checked rows in display order and runs the confirmation
    ''' on them. The Shift flag from ConfirmInputButton_KeyDown is passed along.
    ''' </summary>
    Private Sub ConfirmInputButton_Click(sender As Object, e As EventArgs) Handles ConfirmInputButton.Click

        Dim i As Integer, j As Integer, Temp() As Integer

        ' Starting from an empty array rather than Nothing lets the Length test below report zero
        ' selections.
        Temp = New Integer() {}

        Try
            If clsDepositKeeper.Deposit Is Nothing Then
                MsgBox("登録確認を行うべき訳語倉庫が存在しません")
                Exit Sub
            End If

            For i = 0 To DepositCheckedList.Items.Count - 1
                ' Only Checked counts, so rows in any other state are left out.
                If DepositCheckedList.GetItemCheckState(i) = CheckState.Checked Then

                    ReDim Preserve Temp(j)
                    Temp(j) = ConfirmDepositTable(i).Deposit
                    j = j + 1
                End If
            Next

            If (Temp.Length = 0) Then
                MsgBox("確認対象訳語集ファイルを指定してください")
                Exit Sub
            End If

            ' The key table is checked before the confirmation runs.
            clsDepositKeeper.gCheckKeyTable()
#Disable Warning BC42016 ' 型 'Boolean' から型 'TermEdit.Boolean' への暗黙的な変換です。
            clsConfirm.gPerformConfirmation(Temp, ShiftKeyPressed)
#Enable Warning BC42016 ' 型 'Boolean' から型 'TermEdit.Boolean' への暗黙的な変換です。
            ' The flag is cleared after the run, so the next click without Shift runs in the
            ' normal mode.
            ShiftKeyPressed = False

        Catch ex As Exception
            ' Err.Number and Err.Description describe the exception just caught, because VB fills
            ' the Err object when a Catch runs.
            MsgBox("ConfirmInputButton_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' The only place that raises ShiftKeyPressed. It is set when Shift is down as a key reaches
    ''' the focused button, and stays set until the next confirmation run.
    ''' </summary>
    Private Sub ConfirmInputButton_KeyDown(sender As Object, e As KeyEventArgs) Handles ConfirmInputButton.KeyDown
        If e.Shift = True Then
#Disable Warning BC42016 ' 型 'Boolean' から型 'TermEdit.Boolean' への暗黙的な変換です。
            ShiftKeyPressed = True
#Enable Warning BC42016 ' 型 'Boolean' から型 'TermEdit.Boolean' への暗黙的な変換です。
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected entry with the one above, redraws the list and keeps the moved entry
    ''' selected. For example, with row 2 selected, entries 1 and 2 swap and row 1 becomes selected.
    ''' Row 0 cannot move up, so nothing happens.
    ''' </summary>
    Private Sub ConfUpward_Click(sender As Object, e As EventArgs) Handles ConfUpward.Click

        Dim i As Integer, tempItem As xtDefinition.CheckedItem

        Try
            If ConfirmDepositTable Is Nothing Then Exit Sub
            i = DepositCheckedList.SelectedIndex

            If i < 0 Then
                MsgBox("確認対象訳語集ファイルの項目が選択されていません。")
                Exit Sub
            ElseIf i = 0 Then

                Exit Sub
            End If

            ' Status is gathered before the swap, so the entries carry current values when they
            ' move.
            sGetStatus()
            tempItem = ConfirmDepositTable(i - 1)
            ConfirmDepositTable(i - 1) = ConfirmDepositTable(i)

            ConfirmDepositTable(i) = tempItem
            ' The list is redrawn from the swapped table, so the table order is the display order.
            sRefreshConfirmList()
            DepositCheckedList.SelectedIndex = i - 1
            Exit Sub

        Catch ex As Exception
            MsgBox("ConfUpward_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of ConfUpward_Click, moving the entry down one place. The last-row test uses the
    ''' table's length, which assumes the table and the list have the same number of entries.
    ''' </summary>
    Private Sub ConfDownward_Click(sender As Object, e As EventArgs) Handles ConfDownward.Click

        Dim i As Integer, tempItem As xtDefinition.CheckedItem

        Try
            If ConfirmDepositTable Is Nothing Then Exit Sub
            i = DepositCheckedList.SelectedIndex
            If i < 0 Then
                MsgBox("確認対象訳語集ファイルの項目が選択されていません。")
                Exit Sub
            ElseIf i = ConfirmDepositTable.Length - 1 Then

                Exit Sub
            End If

            sGetStatus()
            tempItem = ConfirmDepositTable(i + 1)
            ConfirmDepositTable(i + 1) = ConfirmDepositTable(i)

            ConfirmDepositTable(i) = tempItem
            sRefreshConfirmList()
            DepositCheckedList.SelectedIndex = i + 1
        Catch ex As Exception
            MsgBox("ConfDownward_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    '訳語移送操作のコントロール
    Private Sub TransferStart_Click(sender As Object, e As EventArgs) Handles TransferStart.Click

        Try
            CommonMessage.Text = ""
            ' -1 is the keeper's value for no deposit chosen. Both a primary source and a
            ' secondary destination must be set.
            If clsDepositKeeper.CurrentPrimary = -1 Then
                MsgBox("移送元のプライマリ訳語倉庫が指定されていません")
                Exit Sub
            End If
            If clsDepositKeeper.CurrentSecondary = -1 Then
                MsgBox("移送先のセカンダリ訳語倉庫が指定されていません")
                Exit Sub
            End If

            '右クリック等で訳語倉庫一覧の表示変更操作が行われないようにする
            clsDepositKeeper.EventDisabled = True
            clsDepositKeeper.gTransfer(clsTransferOption)
            ' After the transfer, the grid's current cell moves to the destination deposit's row,
            ' and that row is selected so the lists refresh against it.
            TermDepositList.CurrentCell = TermDepositList(0, clsDepositKeeper.CurrentSecondary)
            TermDepositList.Rows(TermDepositList.CurrentRow.Index).Selected = True
            clsDepositKeeper.gRefreshTermList(-1)
            clsDepositKeeper.gRefleshDepositList()
        Catch ex As Exception
            MsgBox("TransferStart_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Finally
            ' Finally re-enables the keeper's events after a completed transfer, an error, or
            ' either early exit.
            clsDepositKeeper.EventDisabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs a search on the current deposit using the chosen item, method and key. If there are
    ''' hits, it lists them from the top. Whatever happens, the Finally step resets the caption box.
    ''' </summary>
    Private Sub StartRetrieveButton_Click(sender As Object, e As EventArgs) Handles StartRetrieveButton.Click

        Dim i As Integer, Item As String, Key As String, RetrieveString As String

        Try

            i = clsDepositKeeper.CurrentDeposit
            ' AndAlso indexes Deposit only for a valid deposit. With no deposit (i = -1), the user
            ' gets the not-specified message further down. For example, an empty deposit at index
            ' 2 is reported as "#3".
            If i >= 0 AndAlso clsDepositKeeper.Deposit(i).TerminologyItems.Count = 0 Then
                MsgBox("#" & i + 1 & "訳語倉庫には訳語エントリが登録されていないためこの操作は行われません。")
                Exit Sub
            End If

            If KeyEntry.Text = "" Then
                MsgBox("検索キーが入力されていません。")
                Exit Sub
            End If

            Item = RetrieveItem.Text
            Key = RetrieveMethod.Text
            RetrieveString = KeyEntry.Text
            ' The placeholder entry added by RetrieveItem_SelectedIndexChanged stands for no key,
            ' so it is searched as an empty string.
            If RetrieveString = "（指定なし）" Then
                RetrieveString = ""
            End If

            If i >= 0 Then
                ' Listing and scroll reset happen only when the search reports more than zero
                ' hits.
                If clsRetrieve.gPerformRetrieval(i, Item, Key, RetrieveString) > 0 Then

                    clsRetrieve.gList(i, "")
                    RetrievalTermListScroll.Value = 0

                End If
            Else
                MsgBox("検索する訳語倉庫が指定されていません。")
            End If

            RetrieveCaption.Focus()

        Catch ex As Exception
            MsgBox("StartRetrieveButton_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Finally

            ' Clearing the caption raises RetrieveCaption_TextChanged when it held text, which
            ' lists the results again with no filter.
            RetrieveCaption.ImeMode = ImeMode.Off
            RetrieveCaption.Focus()
            RetrieveCaption.Text = ""
        End Try
    End Sub

    Private Sub ListCaption_TextChanged(sender As Object, e As EventArgs) Handles ListCaption.TextChanged
        Try

            ' Both guards are needed because the caption can change while no deposit row is
            ' current or before the list-contents object exists.
            If (TermDepositList.CurrentRow Is Nothing = False) AndAlso (clsListContents Is Nothing = False) Then
                clsListContents.gList(TermDepositList.CurrentRow.Index, ListCaption.Text)
            End If
        Catch ex As Exception
            MsgBox(" ListCaption_TextChangedで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Focusing the scroll bar on hover makes the wheel events go to
    ''' DepositTermListScroll_MouseWheel.
    ''' </summary>
    Private Sub DepositTermListScroll_MouseHover(sender As Object, e As EventArgs) Handles DepositTermListScroll.MouseHover
        DepositTermListScroll.Focus()
    End Sub
    Private Sub DepositTermListScroll_MouseWheel(sender As Object, e As MouseEventArgs) Handles DepositTermListScroll.MouseWheel
        ' The hover above gives the wheel to the scroll bar, which on Mono does not scroll by itself.
        DepositTermList_MouseWheel(sender, e)
    End Sub
    ''' <summary>
    ''' Passes the scroll type and the new and old values, for the current deposit row, to the
    ''' list-contents object, which redraws the list. Focus then returns to the bar.
    ''' </summary>
    Private Sub DepositTermListScroll_Scroll(sender As Object, e As ScrollEventArgs) Handles DepositTermListScroll.Scroll

        Try
            If TermDepositList.CurrentRow Is Nothing Then Exit Sub

            clsListContents.gScrollList(TermDepositList.CurrentRow.Index, e.Type, e.NewValue, e.OldValue)
            DepositTermListScroll.Focus()
        Catch ex As Exception
            MsgBox("DepositTermListScroll_Scrollで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the deposit pair, hovering here focuses the retrieval list itself rather than its
    ''' scroll bar.
    ''' </summary>
    Private Sub RetrievalTermListScroll_MouseHover(sender As Object, e As EventArgs) Handles RetrievalTermListScroll.MouseHover
        RetrievalTermList.Focus()
    End Sub

    ''' <summary>
    ''' Turns one wheel notch into a one-step scroll of the retrieval list. For example, at Value 5,
    ''' wheel up sends (SmallDecrement, 4, 5) and wheel down sends (SmallIncrement, 6, 5).
    ''' </summary>
    Private Sub RetrievalTermListScroll_MouseWheel(sender As Object, e As MouseEventArgs) Handles RetrievalTermListScroll.MouseWheel
        Try
            Dim I As Integer
            If TermDepositList.CurrentRow Is Nothing Then Exit Sub

            I = RetrievalTermListScroll.Value
            ' Wheel input is translated into a scroll call, with the new value one step from the
            ' current one.
            If e.Delta > 0 Then
                clsRetrieve.gScrollList(TermDepositList.CurrentRow.Index, ScrollEventType.SmallDecrement, I - 1, I)
            Else
                clsRetrieve.gScrollList(TermDepositList.CurrentRow.Index, ScrollEventType.SmallIncrement, I + 1, I)
            End If
            RetrievalTermListScroll.Focus()
        Catch ex As Exception
            MsgBox("RetrievalTermListScroll_MouseWheelで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub RetrievalTermListScroll_Scroll(sender As Object, e As ScrollEventArgs) Handles RetrievalTermListScroll.Scroll

        Try

            ' This handler identifies the deposit by the keeper's CurrentDeposit, while the wheel
            ' handler above passes the grid's current row index.
            clsRetrieve.gScrollList(clsDepositKeeper.CurrentDeposit, e.Type, e.NewValue, e.OldValue)
            RetrievalTermList.Focus()

        Catch ex As Exception
            MsgBox("RetrievalTermListScroll_Scrollで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    Private Sub DepositTermList_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles DepositTermList.LinkClicked

        'DepositTermList表示時にURLアドレスが含まれていればそのアドレスをHyperlinkとして表示するが、本サブルーチンではそのURLアドレスのクリックをのアドレスをブラウザに渡す
        Try
            ' An empty link text is ignored, and any other text is handed to the web-access
            ' helper.
            If e.LinkText <> "" Then clsWebAccess.gAccessInternetDirect(e.LinkText)
        Catch ex As Exception
            MsgBox("DepositTermList_LinkClicked で予期しないエラーが発生しました。。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' On a right press, the Cut and Copy items are enabled only while DepositTermList has selected
    ''' text.
    ''' </summary>
    Private Sub DepositTermList_MouseDown(sender As Object, e As MouseEventArgs) Handles DepositTermList.MouseDown

        If e.Button = MouseButtons.Right Then
            If DepositTermList.SelectedText.Length = 0 Then
                sEnableMenuItem(False)
            Else
                sEnableMenuItem(True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends the wheel to the scroll bar, whose wheel handler forwards back to
    ''' DepositTermList_MouseWheel.
    ''' </summary>
    Private Sub DepositTermList_MouseHover(sender As Object, e As EventArgs) Handles DepositTermList.MouseHover
        DepositTermListScroll.Focus()
    End Sub
    ''' <summary>
    ''' Same notch-to-step translation as the retrieval wheel. Wheel up moves to Value-1 and wheel
    ''' down to Value+1, applied through clsListContents.
    ''' </summary>
    Private Sub DepositTermList_MouseWheel(sender As Object, e As MouseEventArgs) Handles DepositTermList.MouseWheel
        Try
            Dim I As Integer

            I = DepositTermListScroll.Value
            If e.Delta > 0 Then
                clsListContents.gScrollList(TermDepositList.CurrentRow.Index, ScrollEventType.SmallDecrement, I - 1, I)
            Else
                clsListContents.gScrollList(TermDepositList.CurrentRow.Index, ScrollEventType.SmallIncrement, I + 1, I)
            End If
            DepositTermListScroll.Focus()

        Catch ex As Exception
            MsgBox("DepositTermList_MouseWheelで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Switches Copy, Cut and cMenu1 together. Paste is not touched here, so it keeps whatever
    ''' state it had.
    ''' </summary>
    Private Sub sEnableMenuItem(ByVal sw As Boolean)

        CopyToolStripMenuItem.Enabled = sw
        CutToolStripMenuItem.Enabled = sw
        cMenu1.Enabled = sw
    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click

        ' Option Strict Off lets the menu's source control be assigned to a RichTextBox without an
        ' explicit cast.
        Dim RetrieveBox As RichTextBox = SharedContextMenu.SourceControl

        If RetrieveBox Is Nothing = False Then
            ' The caption test means the handler only cuts when it is raised from the item
            ' captioned for cutting.
            If CType(sender, ToolStripMenuItem).Text = "切り取り" Then
                If RetrieveBox.SelectionLength > 0 Then
                    RetrieveBox.Cut()
                End If
            End If
        End If
    End Sub
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        Dim RetrieveBox As RichTextBox = SharedContextMenu.SourceControl
        If RetrieveBox Is Nothing = False Then
            If CType(sender, ToolStripMenuItem).Text = "コピー" Then
                ' Copying with nothing selected is skipped.
                If RetrieveBox.SelectionLength > 0 Then
                    RetrieveBox.Copy()
                End If
            End If
        End If
    End Sub
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click

        Dim RetrieveBox As RichTextBox = SharedContextMenu.SourceControl

        If RetrieveBox Is Nothing = False Then
            If CType(sender, ToolStripMenuItem).Text = "貼り付け" Then

                ' Unlike cut and copy, paste needs no selection. It inserts at the caret or
                ' replaces the selected text.
                RetrieveBox.Paste()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters the retrieval results by the caption text. This also runs when
    ''' StartRetrieveButton_Click clears the caption, which lists the results unfiltered.
    ''' </summary>
    Private Sub RetrieveCaption_TextChanged(sender As Object, e As EventArgs) Handles RetrieveCaption.TextChanged
        Try
            If clsDepositKeeper.Deposit Is Nothing Then Exit Sub

            clsRetrieve.gList(TermDepositList.CurrentRow.Index, RetrieveCaption.Text)
            RetrieveCaption.Focus()
        Catch ex As Exception
            MsgBox("RetrieveCaption_TextChangedで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Changing the search item always clears the key. Item 6 fills the key list through
    ''' MyPart.AddItems, and every other item offers only the placeholder that is read as an empty
    ''' key.
    ''' </summary>
    Private Sub RetrieveItem_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RetrieveItem.SelectedIndexChanged

        KeyEntry.Text = ""

        If RetrieveItem.SelectedIndex = 6 Then
            KeyEntry.Items.Clear()
            MyPart.AddItems(KeyEntry)

        Else
            KeyEntry.Items.Clear()
            KeyEntry.Items.Add("（指定なし）")
        End If
    End Sub

    Private Sub ConfirmOptionButton_Click(sender As Object, e As EventArgs) Handles ConfirmOptionButton.Click
        Try
            ' Opens the option panel with argument 1.
            sShowOptionPanel(1)
        Catch ex As Exception
            MsgBox("ConfirmOptionButton_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the deposits of the unchecked rows, the complement of those confirmed by
    ''' ConfirmInputButton_Click, and saves the confirmation result to them. For example, with rows
    ''' for deposits 1, 2 and 3 and only 2 checked, Temp becomes {1, 3}. At least one unchecked row
    ''' is required.
    ''' </summary>
    Private Sub Save_Click(sender As Object, e As EventArgs) Handles Save.Click

        Dim i As Integer, j As Integer, Temp() As Integer

        Temp = New Integer() {}

        Try

            If clsDepositKeeper.Deposit Is Nothing Then
                MsgBox("訳語倉庫が存在しません")
                Exit Sub

            End If

            For i = 0 To DepositCheckedList.Items.Count - 1
                ' Only Unchecked rows count, so rows in any other state are neither confirmed nor
                ' saved to.
                If DepositCheckedList.GetItemCheckState(i) = CheckState.Unchecked Then
                    ReDim Preserve Temp(j)
                    Temp(j) = ConfirmDepositTable(i).Deposit
                    j = j + 1
                End If
            Next

            If (Temp.Length = 0) Then
                MsgBox("保存するには登録確認の対象ではない訳語倉庫が必要です。")
                Exit Sub
            End If
            clsConfirm.gSaveResult(Temp)

        Catch ex As Exception

            MsgBox("Save_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private SourceSelection As String = ""    ' the selection at the last MouseUp in SourceText

    ''' <summary>
    ''' Keeps the selection as the mouse is released, for SourceText_MouseDown to use on the next
    ''' press.
    ''' </summary>
    Private Sub SourceText_MouseUp(sender As Object, e As MouseEventArgs) Handles SourceText.MouseUp
        SourceSelection = SourceText.SelectedText
    End Sub

    ''' <summary>
    ''' A left press with a selection, or with a selection kept from the last MouseUp, drags the
    ''' selected text out as a term item. A non-right press with no selection instead moves the
    ''' confirmation term list to the character under the pointer. A right press only sets the menu
    ''' items.
    ''' </summary>
    Private Sub SourceText_MouseDown(sender As Object, e As MouseEventArgs) Handles SourceText.MouseDown
        Dim Pos As Point

        Dim Temp As String

        ' The selection is read before the click can change it. Any left press while text is
        ' selected therefore starts a drag, wherever it lands. Mono has cleared a selection made by
        ' dragging before this runs, or has selected the double-clicked word already, so then the
        ' one kept at the last MouseUp counts, once.
        Temp = SourceText.SelectedText
        ' For example, a double-click gives e.Clicks = 2, so the text kept at MouseUp is used even
        ' if a word is now selected.
        If Temp.Length = 0 OrElse e.Clicks > 1 Then Temp = SourceSelection
        ' Cleared at once, so a kept selection starts at most one drag.
        SourceSelection = ""
        CommonMessage.Text = ""

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The menu state follows the live selection, not the one kept at MouseUp.
            If SourceText.SelectedText.Length = 0 Then

                sEnableMenuItem(False)
            Else

                sEnableMenuItem(True)
            End If

        ElseIf Temp.Length = 0 Then
            ' With no selection, the press position is turned into a character index, and the
            ' confirmation list is adjusted to it.
            Pos.X = e.X
            Pos.Y = e.Y
            Dim index As Integer = SourceText.GetCharIndexFromPosition(Pos)
            clsConfirm.gAdjustTermList(index, True)
            Exit Sub

        End If

        ' Only the left button drags. A middle press with a selection falls through to the focus
        ' call.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim Item As New TerminologyItem_A

            ' The English word of the dragged item is the selection after cFormat with "N", with
            ' surrounding whitespace trimmed.
            Item.Eword = xtCommonSubroutine.cFormat(Temp, "N").Trim
            ' Drop targets must request the same format name, "TerminologyItem_A", to get the item
            ' back.
            Dim deob As New DataObject("TerminologyItem_A", Item)
            ' DoDragDrop returns only when the drag ends, so the lines after it run after the drop
            ' or cancel.
            SourceText.DoDragDrop(deob, DragDropEffects.Copy)
            deob = Nothing
            Item = Nothing
#Disable Warning BC42016 ' 型 'Boolean' から型 'TermEdit.Boolean' への暗黙的な変換です。
            ' The keeper's Shift state is reset once the drag has finished.
            clsDepositKeeper.ShiftKeyState = False
#Enable Warning BC42016 ' 型 'Boolean' から型 'TermEdit.Boolean' への暗黙的な変換です。

        End If

        SourceText.Focus()

    End Sub
End Class
