' Handles the main form's entry commands on terminology deposits: deleting the selected entry,
' discarding every entry, and copying an entry into another deposit, plus small menu, button and
' browser handlers. Each entry command first rejects a deposit index of -1 and an empty deposit,
' and delete and transfer also stop while the workbench holds a change. The work itself goes
' through clsDepositKeeper and clsBenchWorker. The grid's DataSource is set to Nothing before the
' item list changes and rebound afterwards. After delete or discard the deposit, the deposit list
' and the term list are refreshed in that order.
Option Strict Off
Option Explicit On
Imports xTerminology.xtCommonSubroutine

Partial Public Class FrmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' depo is a zero-based deposit index, with -1 meaning no deposit is placed; messages show it
    ''' one-based as depo + 1.
    ''' </summary>
    Private Sub sDeleteEntry(ByVal depo As Integer)
        CommonMessage.Text = ""
        If depo = -1 Then
            MsgBox("現在訳語倉庫パネルに訳語倉庫が配置されていません。")
            Exit Sub
        End If
        If clsDepositKeeper.Deposit(depo).TerminologyItems.Count = 0 Then
            MsgBox("#" & depo + 1 & "訳語倉庫には訳語エントリが登録されていません。")
            Exit Sub
        End If
        ' Refuses to delete while the workbench holds an edited entry, because the workbench is
        ' reloaded from the list after the deletion.
        If clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.Changed Then
            MsgBox("作業台の訳語エントリが変更されています｡作業を完了してください。")
            Exit Sub
        End If
        ' Switches to the first tab when the editing tab is not the selected one.
        If MainTab.SelectedTab.Text <> "編集" Then MainTab.SelectTab(0)
        Dim lIndex As Integer = clsDepositKeeper.Deposit(depo).DepositDataGrid.CurrentRow.Index
        If lIndex = -1 Then
            MsgBox("削除する訳語エントリが指定されていません。")
        Else
            Dim sDelete As String = clsDepositKeeper.gReffByIndex(depo, lIndex).Eword
            Dim sMessage As String = "下の訳語エントリを #" & depo + 1 & " 訳語倉庫から削除します。よろしいですか？" & vbCrLf & vbCrLf & sDelete
            ' DefaultButton2 makes No the default button, so pressing Enter does not delete.
            Dim iStyle As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
            Dim lAnswer As MsgBoxResult = MsgBox(sMessage, iStyle, "削除の確認")
            If lAnswer = MsgBoxResult.Yes Then
                ' The grid is unbound so it does not display the list while the item is removed,
                ' and it is bound again once the list is settled.
                clsDepositKeeper.Deposit(depo).DepositDataGrid.DataSource = Nothing
                clsDepositKeeper.gDeleteTerm(depo, lIndex, False)
                clsDepositKeeper.Deposit(depo).LimitOver = ""
                ' Mono keeps the list's old binding position; a deleted last row leaves it past the end.
                CType(BindingContext(clsDepositKeeper.Deposit(depo).TerminologyItems), CurrencyManager).Refresh()
                clsDepositKeeper.Deposit(depo).DepositDataGrid.DataSource = clsDepositKeeper.Deposit(depo).TerminologyItems
                ' When the list becomes empty the workbench is reset from the deposit, and -1 is
                ' passed on to gSwitchDeposit below.
                If clsDepositKeeper.Deposit(depo).TerminologyItems.Count = 0 Then
                    clsBenchWorker.gAcceptFromWorkbench(depo)
                    lIndex = -1
                Else
                    ' Clamps the selection to the new last row: deleting row 4 of 5 leaves items 0
                    ' to 3, so lIndex becomes 3; deleting row 1 keeps lIndex 1, which now holds
                    ' the entry that followed.
                    If lIndex >= clsDepositKeeper.Deposit(depo).TerminologyItems.Count - 1 Then lIndex = clsDepositKeeper.Deposit(depo).TerminologyItems.Count - 1
                    clsBenchWorker.gRefresh(clsDepositKeeper.gReffByIndex(depo, lIndex))
                    clsDepositKeeper.Deposit(depo).DepositDataGrid.Item(0, lIndex).Selected = True
                    clsDepositKeeper.CurrentIndex = lIndex
                End If
                clsDepositKeeper.Deposit(depo).DepositDataGrid.Focus()
                CommonMessage.Text = "登録エントリ数：　" & clsDepositKeeper.Deposit(depo).TerminologyItems.Count
            End If
        End If
        ' Also reached when the user answers No or no row is chosen, so the workbench status is
        ' cleared and the views are refreshed on every path past the checks.
        clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.NoChange
        clsDepositKeeper.gSwitchDeposit(depo, lIndex)
        clsDepositKeeper.gRefleshDepositList()
        clsDepositKeeper.gRefreshTermList(depo)

    End Sub
    ''' <summary>
    ''' frmDiscard is held As Object, so msg, ClearProperty and dispose are resolved late, which
    ''' Option Strict Off allows; the ClearProperty check box is passed on to gDiscardAllEntries.
    ''' </summary>
    Private Sub sDiscardAllEntries(ByVal depo As Integer)
        Dim frmDiscard As Object = New frmDiscard
        If depo = -1 Then
            MsgBox("現在プライマリ訳語倉庫パネルに訳語倉庫が配置されていません。")
            Exit Sub
        End If
        If clsDepositKeeper.Deposit(depo).TerminologyItems.Count = 0 Then
            MsgBox("#" & depo + 1 & "訳語倉庫には訳語エントリが登録されていないためこの操作は行われません。")
            Exit Sub
        End If
        frmDiscard.msg.text = "#" & depo + 1 & " 訳語倉庫のすべての訳語エントリを削除します。よろしいですか。"
        ' Any result other than OK, including closing the dialog, cancels the discard.
        If frmDiscard.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            frmDiscard.dispose()
            Exit Sub
        End If
        clsDepositKeeper.gDiscardAllEntries(depo, frmDiscard.ClearProperty.checked)
        frmDiscard.dispose()
        ' Flags the deposit as changed with "*" after its entries are discarded.
        clsDepositKeeper.Deposit(depo).ChangeStatus = "*"
        If MainTab.SelectedTab.Text <> "編集" Then MainTab.SelectTab(0)
        ' -1 is passed as the row because the entries were discarded.
        clsDepositKeeper.gSwitchDeposit(depo, -1)
        clsDepositKeeper.gRefleshDepositList()
        clsDepositKeeper.gRefreshTermList(depo)
        clsBenchWorker.gAcceptFromWorkbench(depo)
    End Sub
    ''' <summary>
    ''' Inserts a Clone of the current entry of depofrom into depoto at its sorted position, so the
    ''' source list is left unchanged.
    ''' </summary>
    Private Sub sTransferEntry(ByVal depofrom As Integer, ByVal depoto As Integer)
        CommonMessage.Text = ""
        If depofrom = -1 Or depoto = -1 Then
            MsgBox("移送先の訳語倉庫パネルに訳語倉庫が配置されていません。")
            Exit Sub
        End If
        If clsDepositKeeper.Deposit(depofrom).TerminologyItems.Count = 0 Then
            MsgBox("#" & depofrom + 1 & "訳語倉庫には訳語エントリが登録されていません。")
            Exit Sub
        End If
        If clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.Changed Then
            MsgBox("作業台の訳語エントリが変更されています｡作業を完了してください。")
            Exit Sub
        End If
        If MainTab.SelectedTab.Text <> "編　集" Then MainTab.SelectTab(0)
        Dim lIndex As Integer = clsDepositKeeper.Deposit(depofrom).DepositDataGrid.CurrentRow.Index
        Dim myItem As xTerminology.TerminologyItem_A = clsDepositKeeper.Deposit(depofrom).TerminologyItems(lIndex).Clone
        Dim icopy As xTerminology.TerminologyItem_A
        Dim sMessage As String, iStyle As MsgBoxStyle
        If lIndex <> -1 Then
            sMessage = "下の訳語エントリのコピーを #" & depoto + 1 & " 訳語倉庫に移送します。よろしいですか？" & vbCrLf & vbCrLf &
                      "　　　" & myItem.Eword & vbCrLf & vbCrLf &
                      "（なお、この機能はドラッグ・アンド・ドロップでも可能です。）"
            iStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
            ' Answering No leaves before anything has been unbound or changed.
            If MsgBox(sMessage, iStyle, "移送の確認") = MsgBoxResult.No Then Exit Sub
        End If
        clsDepositKeeper.Deposit(depoto).DepositDataGrid.DataSource = Nothing
        ' Returns the index of a matching entry already in depoto, or -1 when there is none.
        lIndex = clsDepositKeeper.gIsDuplicatedEntry(depoto, 4, myItem, Nothing)
        If lIndex <> -1 Then
            icopy = clsDepositKeeper.Deposit(depoto).TerminologyItems(lIndex)
            Dim DoubleItemCheck As New frmDupSelect
            DoubleItemCheck.EntryContents.Text = cEditListEntryFull(icopy)
            ' Cancel rebinds the grid and stops; OK deletes the existing entry so the copy takes
            ' its index; Ignore keeps both and inserts at the sorted position; Yes merges the two
            ' with cMerge before replacing the existing entry.
            Select Case DoubleItemCheck.ShowDialog()
                Case Windows.Forms.DialogResult.Cancel
                    clsDepositKeeper.Deposit(depoto).DepositDataGrid.DataSource = clsDepositKeeper.Deposit(depoto).TerminologyItems
                    DoubleItemCheck.Dispose()
                    Exit Sub
                Case Windows.Forms.DialogResult.OK
                    clsDepositKeeper.gDeleteTerm(depoto, lIndex, False)
                Case Windows.Forms.DialogResult.Ignore
                    ' BinarySearch returns the bitwise complement of the insertion point when no
                    ' match is found; for -3 this gives (-3 * -1) - 1 = 2, the insertion point
                    ' itself.
                    lIndex = clsDepositKeeper.Deposit(depoto).TerminologyItems.BinarySearch(myItem)
                    If lIndex < 0 Then lIndex = (lIndex * -1) - 1
                Case Windows.Forms.DialogResult.Yes      '統合
                    clsDepositKeeper.gDeleteTerm(depoto, lIndex, False)
                    myItem = cMerge(icopy, myItem)
            End Select
            DoubleItemCheck.Dispose()
        Else
            lIndex = clsDepositKeeper.Deposit(depoto).TerminologyItems.BinarySearch(myItem)
            If lIndex < 0 Then lIndex = (lIndex * -1) - 1
        End If
        ' The grid stays unbound until the insert, so it is never bound to the list between the
        ' delete and the insert.
        clsDepositKeeper.gInsert(depoto, myItem, lIndex, False)
        clsDepositKeeper.Deposit(depoto).DepositDataGrid.DataSource = clsDepositKeeper.Deposit(depoto).TerminologyItems
        clsDepositKeeper.Deposit(depoto).DepositDataGrid.Item(0, lIndex).Selected = True
    End Sub


    ''' <summary>
    ''' Selects the primary deposit's row in the deposit list on load, falling back to the
    ''' secondary; lDeposit stays 0 when neither is set.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lDeposit As Integer
        If clsDepositKeeper.CurrentPrimary <> -1 Then
            lDeposit = clsDepositKeeper.CurrentPrimary
        ElseIf clsDepositKeeper.CurrentSecondary <> -1 Then
            lDeposit = clsDepositKeeper.CurrentSecondary
        End If
        TermDepositList.CurrentCell = TermDepositList.Item(0, lDeposit)
        TermDepositList.Rows(TermDepositList.CurrentRow.Index).Selected = True
    End Sub

    Private Sub mnuFileProperty_Click_1(sender As Object, e As EventArgs) Handles mnuFileProperty.Click
        FileProperty_Click(sender, e)
    End Sub
    Private Sub mnuEndApplication_Click_1(sender As Object, e As EventArgs) Handles mnuEndApplication.Click
        Try
            ' A result of -1 from sEndApp cancels the exit; otherwise the form is disposed and End
            ' stops the process.
            If sEndApp() = -1 Then Exit Sub
            Dispose()
            End
        Catch
            MsgBox("mnuEndApplication_Clickで予期しないエラーが発生しました。" & vbCr &
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole text on click so typing replaces it.
    ''' </summary>
    Private Sub RetKey_Click(sender As Object, e As EventArgs) Handles RetKey.Click
        If RetKey.Text.Length > 0 Then
            RetKey.SelectionStart = 0
            RetKey.SelectionLength = RetKey.Text.Length
        End If
    End Sub

    Private Sub Capital_Click(sender As Object, e As EventArgs) Handles Capital.Click
        Try
            ' Errors from gChangeCapital are shown in a message box with the error number instead
            ' of being thrown.
            T_Eword.Text = clsBenchWorker.gChangeCapital(T_Eword.Text)
        Catch
            MsgBox("Capital_Clickで予期しないエラーが発生しました。" & vbCr &
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub バージョン情報AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles バージョン情報AToolStripMenuItem.Click
        Dim MainAbout As New frmAboutMe
        CommonMessage.Text = ""
        MainAbout.ShowDialog()
        MainAbout.Dispose()
    End Sub

    Private Sub mnu_User_Click(sender As Object, e As EventArgs) Handles mnu_User.Click
        Try
            ' Opens a fixed web page through the shell's default handler; any failure is reported
            ' in a message box.
            System.Diagnostics.Process.Start("http://www.homepage.example/~author/")
        Catch
            MsgBox("mnu_User_Clickで予期しないエラーが発生しました。" & vbCr &
                "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub WebPage_CanGoBackChanged(sender As Object, e As EventArgs) Handles WebPage.CanGoBackChanged
        ' The back and forward buttons follow the browser's history state each time it changes.
        BackButton.Enabled = WebPage.CanGoBack
    End Sub

    Private Sub WebPage_CanGoForwardChanged(sender As Object, e As EventArgs) Handles WebPage.CanGoForwardChanged
        ForwardButton.Enabled = WebPage.CanGoForward
    End Sub

End Class
