' Connects the deposit commands of the main form to a set of shared routines. A command can be
' reached from a menu item, a toolbar button or the context menu, and each path calls the same
' s-prefixed routine. Those routines open, close and load deposits, and place a deposit on the
' primary or secondary panel. The routines that act on an existing deposit take its index from the
' selected row of TermDepositList. The routines share the Deposit array, CurrentPrimary,
' CurrentSecondary and EventDisabled held in clsDepositKeeper. The file also routes mouse-wheel
' input to the two transfer lists, one row per notch.
Imports System.IO
Imports System.ComponentModel

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "TransferSecondaryListイベント"

#Region "TransferSecondaryList"

    ''' <summary>ポインタが入ったときスクロールバーにフォーカスを移す</summary>
    ''' <remarks></remarks>
    Private Sub TransferSecondaryList_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles TransferSecondaryList.MouseHover

        ' Hovering over the secondary transfer list gives the focus to S_ScrollBar. This is the
        ' only MouseHover handler in this file, so the primary list has no matching hover
        ' behaviour here.
        S_ScrollBar.Focus()

    End Sub

#End Region 'TransferSecondaryList

#End Region 'TransferSecondaryListイベント

#Region "TransferPrimaryListイベント"

#Region "TransferPrimaryList"

    ''' <summary>マウスホイールに対応</summary>
    Private Sub TransferPrimaryList_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles TransferPrimaryList.MouseWheel

        ' A failure inside gScrollList is caught below and shown in a message box, so the wheel
        ' event never propagates an exception.
        Try

            Dim j As Integer
            ' j is the current scroll position, and the target passed to gScrollList is exactly
            ' one row away from it. The size of e.Delta is ignored, so one notch and a fast spin
            ' both move a single row. For example, with Value 10 and Delta +120 the call is
            ' gScrollList(CurrentPrimary, up, 9, 10).
            j = P_ScrollBar.Value

            ' Only a positive Delta scrolls up. A Delta of zero or below takes the down branch, so
            ' with Value 10 the down call passes 11 and 10. No bounds check is made here.
            If e.Delta > 0 Then
                clsListTransferPrimary.gScrollList(clsDepositKeeper.CurrentPrimary, ScrollDirection.up, j - 1, j)
            Else
                clsListTransferPrimary.gScrollList(clsDepositKeeper.CurrentPrimary, ScrollDirection.down, j + 1, j)
            End If

            ' Focus is given back to the list after scrolling, so that the next wheel notch is
            ' delivered to this handler again.
            TransferPrimaryList.Focus()

        Catch

            ' The legacy Err object supplies the number and description. Str adds a leading space
            ' to positive numbers.
            MsgBox("TransferPrimaryList_MouseWheelで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & _
            "   " & Err.Description)

        End Try

    End Sub

#End Region 'TransferPrimaryList

#End Region 'TransferPrimaryListイベント

#Region "TransferSecondaryListイベント"

#Region "TransferSecondaryList"

    ''' <summary>マウスホイールに対応</summary>
    Private Sub TransferSecondaryList_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles TransferSecondaryList.MouseWheel

        Try

            Dim j As Integer
            ' This mirrors the primary handler but uses S_ScrollBar and CurrentSecondary. For
            ' example, Value 4 and a wheel up calls gScrollList(CurrentSecondary, up, 3, 4).
            j = S_ScrollBar.Value

            If e.Delta > 0 Then
                clsListTransferSecondary.gScrollList(clsDepositKeeper.CurrentSecondary, ScrollDirection.up, j - 1, j)
            Else
                clsListTransferSecondary.gScrollList(clsDepositKeeper.CurrentSecondary, ScrollDirection.down, j + 1, j)
            End If

            TransferSecondaryList.Focus()

        Catch

            MsgBox("TransferSecondaryList_MouseWheelで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & _
            "   " & Err.Description)

        End Try

    End Sub

#End Region 'TransferSecondaryList


#End Region 'TransferSecondaryListイベント


#Region "DepositContextMenuStripイベント"

#Region "DepositContextMenuStrip"

    ''' <summary>DepositContextMenuStripに MenuItemを追加する</summary>
    Private Sub DepositContextMenuStrip_Opening _
    (ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles DepositContextMenuStrip.Opening

        ' MenuItemに表示するアイコン
        Dim itemIcon As Image = Nothing

        ' MenuItemを作成
        Dim newDO As New ToolStripMenuItem("訳語倉庫を開く", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        ' Every item is created fresh on each opening, and every one is wired to
        ' DepositMenuItem_Click. That handler tells the items apart only by their text.
        Dim close As New ToolStripMenuItem("訳語倉庫を閉じる", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        ' The "---" entries are ordinary menu items with no click handler, not ToolStripSeparator
        ' objects. Their text matches no Case in DepositMenuItem_Click, so clicking one does
        ' nothing.
        Dim toPt As New ToolStripMenuItem("---")
        Dim moveP As New ToolStripMenuItem("プライマリ訳語倉庫パネルに配置する", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        Dim moveS As New ToolStripMenuItem("セカンダリ訳語倉庫パネルに配置する", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        Dim toOther As New ToolStripMenuItem("---")
        Dim sreadit As New ToolStripMenuItem("訳語集ファイルを読み込む", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        Dim ssavedo As New ToolStripMenuItem("訳語集ファイルを上書き保存する", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        Dim ssaveas As New ToolStripMenuItem("訳語集ファイルを名前を付けて保存する", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        Dim toTOB As New ToolStripMenuItem("---")
        Dim wtob As New ToolStripMenuItem("TOBファイルを作成する", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        Dim verify As New ToolStripMenuItem("訳語集ファイルを検証する", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        Dim toEx As New ToolStripMenuItem("---")
        Dim import As New ToolStripMenuItem("インポート", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        Dim export As New ToolStripMenuItem("エキスポート", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))
        Dim topr As New ToolStripMenuItem("---")
        Dim prop As New ToolStripMenuItem("訳語集プロパティを参照/設定する", itemIcon, _
            New EventHandler(AddressOf DepositMenuItem_Click))

        ' 未選択ならば disable
        If clsDepositKeeper.Deposit Is Nothing Then
            ' When no deposit array exists, every command except opening a new deposit is
            ' disabled. Opening is the only action that can create the first deposit.
            close.Enabled = False
            moveP.Enabled = False
            moveS.Enabled = False
            sreadit.Enabled = False
            ssavedo.Enabled = False
            ssaveas.Enabled = False
            wtob.Enabled = False
            verify.Enabled = False
            import.Enabled = False
            export.Enabled = False
            prop.Enabled = False
        End If

        ' 項目を全て削除
        DepositContextMenuStrip.Items.Clear()

        ' MenuItemを追加する
        DepositContextMenuStrip.Items.Add(newDO)
        ' The list was cleared just above, so each opening rebuilds the menu from nothing and
        ' items never pile up. The order of these Add calls sets the order on screen.
        DepositContextMenuStrip.Items.Add(close)
        DepositContextMenuStrip.Items.Add(toPt)
        DepositContextMenuStrip.Items.Add(moveP)
        DepositContextMenuStrip.Items.Add(moveS)
        DepositContextMenuStrip.Items.Add(toOther)
        DepositContextMenuStrip.Items.Add(sreadit)
        DepositContextMenuStrip.Items.Add(ssavedo)
        DepositContextMenuStrip.Items.Add(ssaveas)
        DepositContextMenuStrip.Items.Add(toTOB)
        DepositContextMenuStrip.Items.Add(wtob)
        DepositContextMenuStrip.Items.Add(verify)
        DepositContextMenuStrip.Items.Add(toEx)
        DepositContextMenuStrip.Items.Add(import)
        DepositContextMenuStrip.Items.Add(export)
        DepositContextMenuStrip.Items.Add(topr)
        DepositContextMenuStrip.Items.Add(prop)

    End Sub

    ''' <summary>
    ''' DepositContextMenuStripが表示されている時にMenuItemを選んだ時のイベントハンドラ
    ''' </summary>
    Private Sub DepositMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' 選択されたMenuItemを取得
        Dim selectedItem As String = CType(sender, ToolStripMenuItem).Text

        ' 選ばれたMenuItemによって切り替える
        Select Case selectedItem
            ' The dispatch compares the caption text, so every string here must match the text
            ' used in DepositContextMenuStrip_Opening exactly. If a caption is changed in only one
            ' place, the click quietly does nothing.
            Case "訳語倉庫を開く"
                sOpenDeposit()
            Case "訳語倉庫を閉じる"
                sCloseDeposit()
            Case "プライマリ訳語倉庫パネルに配置する"
                ' The placement commands reuse the button handlers and pass the menu item as the
                ' sender. They therefore go through the same selected-row check and the same
                ' confirmation dialog.
                ToPrimary_Click(sender, e)
            Case "セカンダリ訳語倉庫パネルに配置する"
                ToSecondary_Click(sender, e)
            Case "訳語集ファイルを読み込む"
                sReadSource()
            Case "訳語集ファイルを上書き保存する"
                sSaveSource()
            Case "訳語集ファイルを名前を付けて保存する"
                sSaveAs()
            Case "TOBファイルを作成する"
                sWriteTob()
            Case "訳語集ファイルを検証する"
                sVerify()
            Case "インポート"
                sImport()
            Case "エキスポート"
                sExport()
            Case "訳語集プロパティを参照/設定する"
                sFileProperty()
        End Select

    End Sub

#End Region 'DepositContextMenuStrip

#End Region 'DepositContextMenuStripイベント

#Region "mnuイベント"

#Region "mnuNewDeposit"

    ''' <summary>新しい訳語倉庫を追加する（メニュー）</summary>
    ''' <remarks>′99/01/15</remarks>
    Private Sub mnuNewDeposit_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewDeposit.Click

        ' The menu item, the NewDeposit button and the context menu all end in sOpenDeposit.
        sOpenDeposit()


    End Sub

#End Region 'mnuNewDeposit

#Region "mnuCloseDeposit"

    ''' <summary>訳語倉庫をクローズする（メニュー）</summary>
    ''' <remarks>′99/01/20</remarks>
    Private Sub mnuCloseDeposit_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCloseDeposit.Click

        ' This is the same routine as the CloseDeposit button and the context-menu close command,
        ' including both of its confirmations.
        sCloseDeposit()


    End Sub

#End Region 'mnuCloseDeposit

#Region "mnuToPrimary"

    ''' <summary>訳語倉庫をPrimary Listに移送する（メニュー）</summary>
    ''' <remarks>′99/01/20</remarks>
    Private Sub mnuToPrimary_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToPrimary.Click


        ' EventDisabled is raised only while the two caption boxes are cleared, and it is lowered
        ' again at once. Code that checks the flag can therefore tell these writes apart from user
        ' edits.
        clsDepositKeeper.EventDisabled = True
        P_Capital.Text = ""
        S_Capital.Text = ""
        clsDepositKeeper.EventDisabled = False

        CommonMessage.Text = ""

        ' If no row is selected there is nothing to place, so the handler returns without any
        ' message.
        If TermDepositList.CurrentRow Is Nothing Then
            Return
        End If

        Dim i As Integer
        ' The row index is zero-based and is used directly as the deposit index. Messages add 1,
        ' so row 2 is shown as deposit #3.
        i = TermDepositList.CurrentRow.Index

        ' Choosing the deposit that is already on the primary panel only shows a notice, and
        ' nothing is reloaded.
        If i = clsDepositKeeper.CurrentPrimary Then
            MsgBox("訳語倉庫＃" & i + 1 & "は既にプライマリ訳語倉庫パネルに配置されています。")
            Exit Sub
        End If

        Dim message As String
        Dim style As MsgBoxStyle
        message = "訳語倉庫＃" & i + 1 & "をプライマリ訳語倉庫パネルに移して内容を編集します。"
        ' DefaultButton2 makes No the default button, so pressing Enter cancels the transfer.
        style = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or _
        MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
        ' Only No leaves the handler. Yes, or any other result, goes on to place the deposit.
        Select Case MsgBox(message, style, "移送の確認")
            Case Is = MsgBoxResult.No
                Exit Sub
        End Select

        ' The same steps appear in ToPrimary_Click, so a change in one should be copied to the
        ' other.
        sToPrimary(i)


    End Sub

#End Region 'mnuToPrimary

#Region "mnuToSecondary"

    ''' <summary>終期訳語倉庫一覧にARレコードを移す（メニュー）</summary>
    ''' <remarks>′99/02/06</remarks>
    Private Sub mnuToSecondary_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToSecondary.Click

        clsDepositKeeper.EventDisabled = True
        P_Capital.Text = ""
        S_Capital.Text = ""
        clsDepositKeeper.EventDisabled = False

        CommonMessage.Text = ""

        If TermDepositList.CurrentRow Is Nothing Then
            Return
        End If

        Dim i As Integer
        i = TermDepositList.CurrentRow.Index


        ' Only CurrentSecondary is checked. A deposit already shown on the primary panel can
        ' therefore also be placed on the secondary panel.
        If i = clsDepositKeeper.CurrentSecondary Then
            MsgBox("#" & i + 1 & "訳語倉庫は既にセカンダリ訳語倉庫パネルに配置されています。")
            Exit Sub
        End If

        Dim message As String
        Dim style As MsgBoxStyle
        message = "訳語倉庫＃" & i + 1 & "をセカンダリ訳語倉庫パネルに移して内容を編集します。"
        style = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or _
        MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
        Select Case MsgBox(message, style, "移送の確認")
            Case Is = MsgBoxResult.No
                Exit Sub
        End Select

        ' The same steps appear in ToSecondary_Click, so a change in one should be copied to the
        ' other.
        sToSecondary(i)


    End Sub

#End Region 'mnuToSecondary

#Region "mnuReadSource"

    ''' <summary>Xml訳語集ファイルを読み込む（メニュー）</summary>
    ''' <remarks>′99/01/20</remarks>
    Private Sub mnuReadSource_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReadSource.Click

        ' This loads into the deposit selected in TermDepositList. sReadSource returns without
        ' doing anything if no row is selected.
        sReadSource()


    End Sub

#End Region 'mnuReadSource

#Region "mnuSaveSource"

    ''' <summary>上書き保存する（メニュー）</summary>
    ''' <remarks>′99/01/20</remarks>
    Private Sub mnuSaveSource_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveSource.Click

        ' This is the same routine as the SaveSource button and the matching context-menu command.
        sSaveSource()


    End Sub

#End Region 'mnuSaveSource

#Region "mnuSaveas"

    ''' <summary>名前を付けて保存する（メニュー）</summary>
    ''' <remarks>′99/03/16</remarks>
    Private Sub mnuSaveAs_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click

        ' This is the same routine as the SaveAs button and the matching context-menu command.
        sSaveAs()


    End Sub

#End Region 'mnuSaveas

#Region "mnuWriteTob"

    ''' <summary>Tobファイルに書き込む（メニュー）</summary>
    ''' <remarks>′99/03/16</remarks>
    Private Sub mnuWriteTOB_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWriteTOB.Click

        ' This is the same routine as the WriteTob button and the matching context-menu command.
        sWriteTob()


    End Sub
#End Region 'mnuWriteTob

#Region "mnuVerify"

    ''' <summary>検証する（メニュー）</summary>
    Private Sub mnuVerify_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles mnuVerify.Click

        ' This is shared with the context-menu verify command.
        sVerify()

    End Sub

#End Region 'mnuVerify

#End Region 'mnuイベント

#Region "btnイベント"

#Region "NewDeposit"

    ''' <summary>新しい訳語倉庫を追加する</summary>
    ''' <remarks>′99/01/15</remarks>
    Private Sub NewDeposit_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles NewDeposit.Click

        ' This is the same routine as the menu and context-menu open commands.
        sOpenDeposit()


    End Sub

#End Region 'NewDeposit

#Region "CloseDeposit"

    ''' <summary>訳語倉庫をクローズする</summary>
    ''' <remarks>′99/01/20</remarks>
    Private Sub CloseDeposit_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseDeposit.Click

        ' This is the same routine as mnuCloseDeposit_Click.
        sCloseDeposit()


    End Sub

#End Region 'CloseDeposit

#Region "ToPrimary"

    ''' <summary>訳語倉庫をプライマリパネルに移送する</summary>
    ''' <remarks>′99/01/20</remarks>
    Private Sub ToPrimary_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles ToPrimary.Click

        ' The caption reset and selection checks here match mnuToPrimary_Click step for step.
        ' DepositMenuItem_Click also calls this handler.
        clsDepositKeeper.EventDisabled = True
        P_Capital.Text = ""
        S_Capital.Text = ""
        clsDepositKeeper.EventDisabled = False

        CommonMessage.Text = ""

        If TermDepositList.CurrentRow Is Nothing Then
            Return
        End If

        Dim i As Integer
        i = TermDepositList.CurrentRow.Index

        ' When the selected row is already the primary deposit, the handler stops before showing
        ' the confirmation.
        If i = clsDepositKeeper.CurrentPrimary Then
            MsgBox("訳語倉庫＃" & i + 1 & "は既にプライマリ訳語倉庫パネルに配置されています。")
            Exit Sub
        End If

        Dim message As String
        Dim style As MsgBoxStyle
        message = "訳語倉庫＃" & i + 1 & "をプライマリ訳語倉庫パネルに移して内容を編集します。"
        style = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or _
        MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
        Select Case MsgBox(message, style, "移送の確認")
            Case Is = MsgBoxResult.No
                Exit Sub
        End Select

        ' sToPrimary also returns at once for -1, but a selected row never gives -1 here.
        sToPrimary(i)


    End Sub

#End Region 'ToPrimary

#Region "ToSecondary"

    ''' <summary>終期訳語倉庫一覧にARレコードを移す</summary>
    ''' <remarks>′99/02/06</remarks>
    Private Sub ToSecondary_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles ToSecondary.Click

        ' The body matches mnuToSecondary_Click. The context menu reaches it through
        ' DepositMenuItem_Click.
        clsDepositKeeper.EventDisabled = True
        P_Capital.Text = ""
        S_Capital.Text = ""
        clsDepositKeeper.EventDisabled = False

        CommonMessage.Text = ""

        If TermDepositList.CurrentRow Is Nothing Then
            Return
        End If

        Dim i As Integer
        i = TermDepositList.CurrentRow.Index


        ' Only the secondary slot is compared, so the primary deposit can be placed here too.
        If i = clsDepositKeeper.CurrentSecondary Then
            MsgBox("#" & i + 1 & "訳語倉庫は既にセカンダリ訳語倉庫パネルに配置されています。")
            Exit Sub
        End If

        Dim message As String
        Dim style As MsgBoxStyle
        message = "訳語倉庫＃" & i + 1 & "をセカンダリ訳語倉庫パネルに移して内容を編集します。"
        style = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or _
        MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
        Select Case MsgBox(message, style, "移送の確認")
            Case Is = MsgBoxResult.No
                Exit Sub
        End Select

        ' This is reached only after the user answered Yes to the confirmation.
        sToSecondary(i)


    End Sub

#End Region 'ToSecondary

#Region "ReadSource"

    ''' <summary>Xml訳語集ファイルを読み込む</summary>
    ''' <remarks>′99/01/20</remarks>
    Private Sub ReadSource_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles ReadSource.Click

        ' This is the same routine as the menu and context-menu load commands.
        sReadSource()

    End Sub

#End Region 'ReadSource

#Region "SaveSource"

    ''' <summary>上書き保存する</summary>
    ''' <remarks>′99/01/20</remarks>
    Private Sub SaveSource_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveSource.Click

        ' This is the same routine as the menu and context-menu overwrite-save commands.
        sSaveSource()


    End Sub

#End Region 'SaveSource

#Region "SaveAs"

    ''' <summary>名前を付けて保存する</summary>
    ''' <remarks>′99/03/16</remarks>
    Private Sub SaveAs_Click _
     (ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAs.Click

        ' This is the same routine as the menu and context-menu save-as commands.
        sSaveAs()


    End Sub

#End Region 'Saveas

#Region "WriteTob"

    ''' <summary>Tobファイルに書き込む</summary>
    ''' <remarks>′99/03/16</remarks>
    Private Sub WriteTob_Click _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles WriteTob.Click

        ' This is the same routine as the menu and context-menu TOB commands.
        sWriteTob()


    End Sub

#End Region 'WriteTob

#End Region 'btnイベント

#Region "起動/終了処理"

#Region "FileProperty"

    Private Sub FileProperty_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles FileProperty.Click

        ' This is the same routine as the context-menu property command. It acts on the deposit
        ' state held in clsDepositKeeper.
        sFileProperty()


    End Sub

#End Region 'FileProperty

#End Region '起動/終了処理

#Region "処理"

#Region "書類倉庫処理"

    ''' <summary>書類倉庫を開く処理サブルーチン</summary>
    ''' <remarks>′99/01/17</remarks>
    Private Sub sOpenDeposit()

        ' dNumber keeps its default of 0 when there is no deposit array, so the first deposit is
        ' announced as #1. With three deposits open, the message says #4.
        Dim dNumber As Integer
        ' The form is held as Object, so its controls such as .preread and .primarypanel are
        ' reached by late binding. Lowercase member names like .checked work because late-bound
        ' names ignore case.
        Dim openDepositForm As Object = Nothing
        Try

            clsDepositKeeper.EventDisabled = True
            P_Capital.Text = ""
            S_Capital.Text = ""
            clsDepositKeeper.EventDisabled = False

            CommonMessage.Text = ""

            ' 書類倉庫総数を取得する。
            If clsDepositKeeper.Deposit IsNot Nothing Then

                dNumber = clsDepositKeeper.Deposit.Length

            End If

            openDepositForm = New frmOpenDeposit
            With openDepositForm
                .OpenDepoMessage.text = _
                "新しく訳語倉庫＃" & CStr(dNumber + 1) & _
                "を作成して訳語倉庫リストに追加します。"
                ' Any result other than OK cancels the open, and nothing is created.
                If .ShowDialog <> DialogResult.OK Then
                    ' 使用後ウィンドウを消去
                    .dispose()
                    Exit Sub
                End If

                Dim openChapter As Integer
                ' gOpenNewDeposit returns the index of the new deposit. Every later step in this
                ' routine works on that index.
                openChapter = clsDepositKeeper.gOpenNewDeposit()

                ' This runs before the panel choice below, which assigns openChapter as the
                ' SelectedIndex of P_DepositNo or S_DepositNo.
                sRefreshSelectionItem()

                Dim select_indx As Integer

                ' 読込みファイル選択ラジオボタンにチェックがあるときファイルを読み込む。
                If .preread.checked Then
                    ' If the dialog did not ask for a file, the new deposit stays empty. The count
                    ' check below then selects index -1.
                    sReadIn(openChapter)
                End If

                '章がプライマリ／セカンダリにチェックが入っていたら、プライマリ／セカンダリに配置する。
                If .primarypanel.checked Then
                    P_DepositNo.SelectedIndex = openChapter

                    ' The first term is selected when the deposit has items, and -1 means nothing
                    ' is selected. A deposit that was just read with 5 items gets 0, and an empty
                    ' one gets -1.
                    If clsDepositKeeper.Deposit(openChapter).TerminologyItems.Count > 0 Then
                        select_indx = 0
                    Else
                        select_indx = -1

                    End If
                    clsDepositKeeper.gSwitchDeposit(openChapter, select_indx)

                ' Primary is tested first, so if both options were checked the deposit would go to
                ' the primary panel.
                ElseIf .secondarypanel.checked Then
                    S_DepositNo.SelectedIndex = openChapter

                    If clsDepositKeeper.Deposit(openChapter).TerminologyItems.Count > 0 Then
                        select_indx = 0
                    Else
                        select_indx = -1

                    End If
                    clsDepositKeeper.gSwitchDeposit(openChapter, select_indx)

                    '--- No primary/secondary selected -----
                Else
                    ' When no panel was chosen, the deposit is switched to with no selection and
                    ' bench input is disabled.
                    clsDepositKeeper.gSwitchDeposit(openChapter, -1)
                    clsBenchWorker.gDisableInput()

                End If

                ' The deposit table row is added only after the deposit has been opened and, if
                ' asked, read. The row can therefore reflect what was loaded.
                sAddDepositToTable(openChapter)

                sRefreshConfirmList()

                ' -1 is passed here, while sReadSource passes the deposit index when it refreshes
                ' the term list.
                clsDepositKeeper.gRefreshTermList(-1)

            End With


        Catch

            MsgBox("OpenDepositで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & _
            "   " & Err.Description)

        Finally
            ' The flag is lowered here too, so an exception can never leave it raised. The dialog
            ' is disposed on every path that created it.
            clsDepositKeeper.EventDisabled = False
            ' 使用後ウィンドウを消去 (after OK, or after an error once the dialog was shown)
            If openDepositForm IsNot Nothing Then openDepositForm.Dispose()
        End Try

    End Sub


#Region "DeleteDeposit"

    ''' <summary>書類倉庫を削除する処理サブルーチン</summary>
    ''' <remarks>′99/01/19</remarks>
    Private Sub sCloseDeposit()

        Dim message As String
        Dim style As MsgBoxStyle

        Try

            clsDepositKeeper.EventDisabled = True
            P_Capital.Text = ""
            S_Capital.Text = ""
            clsDepositKeeper.EventDisabled = False

            CommonMessage.Text = ""


            ' With no selected row there is nothing to close, so the routine returns silently.
            If TermDepositList.CurrentRow Is Nothing Then
                Return
            End If


            ' 削除する訳語倉庫を求める。
            Dim index As Integer
            index = TermDepositList.CurrentRow.Index

            ' Get file name.
            Dim target_file_name As String
            ' The file name is read before removal, so that both confirmation messages can show
            ' it.
            target_file_name = clsDepositKeeper.Deposit(index).FileName

            message = "訳語倉庫 #" & index + 1 & "  " & target_file_name & _
            " を訳語倉庫リストから削除します。よろしいですか？"
            style = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or _
            MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
            ' This first confirmation defaults to No. Unsaved changes get a second confirmation
            ' below.
            If MsgBox(message, style, "削除の確認") = MsgBoxResult.No Then

                Exit Sub
            End If

            ' 訳語集の内容に変更があるか調べる。
            ' "*" in ChangeStatus marks unsaved changes, and only then is the second confirmation
            ' shown.
            If clsDepositKeeper.Deposit(index).ChangeStatus = "*" Then

                message = "訳語倉庫 #" & index + 1 & "  " & target_file_name & _
                " の内容は変更されています。変更を無視して削除しますか？"
                style = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or _
                MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2

                If MsgBox(message, style, "削除の確認") = MsgBoxResult.No Then

                    Exit Sub
                End If

            End If

            ' Removal happens only after the one or two confirmations. The index given is the row
            ' that was selected.
            clsDepositKeeper.gRemoveDeposit(index)
            ' Bench input is disabled after any removal, because the removed deposit may have been
            ' the one being edited.
            clsBenchWorker.gDisableInput()

            ' 最終期訳語集の削除で終期訳語集次テイブルの削除を行う。
            sRemoveFromConfirmList(index)

            ' 最終期訳語集の削除する訳語集と章しか持たないアソーシエーシヨンを削除する。
            sRefreshConfirmList()
            ' The selection lists are rebuilt after the confirm list, so that they show the
            ' shorter deposit array.
            sRefreshSelectionItem()

            ' 保存されているディポジットを捜して取り消す。
            clsRetrieve.gResetSaveDeposit(index)

            ' The else branch treats a Deposit array that is Nothing as meaning the last deposit
            ' was just removed. In that case it clears the list name, term and retrieval text
            ' boxes.
            If clsDepositKeeper.Deposit IsNot Nothing Then

                ' 削除するデポジットがハイライトされているときはハイライトを１つ下げる。
                If index = clsDepositKeeper.Deposit.Length Then
                    index = index - 1
                End If

            Else
                ' 削除するデポジットが最後のデポジットの時はデポジットリストを全部消す。
                ListName.Text = ""
                DepositTermList.Text = ""
                RetrievedDeposit.Text = ""
            End If

            ' The term list is refreshed in both cases, with -1 as the selection.
            clsDepositKeeper.gRefreshTermList(-1)

        Catch

            MsgBox("DeleteDepositRow_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & _
            "   " & Err.Description)

        End Try

    End Sub

#End Region 'DeleteDeposit

#End Region '書類倉庫処理

#End Region '処理

#Region "訳語移送処理"

#Region "PrimaryButtonClick"

    ''' <summary>訳語倉庫をプライマリパネルに配置するの処理サブルーチン</summary>
    ''' <remarks>′99/02/06</remarks>
    Private Sub sToPrimary(ByVal depo As Integer)

        Try

            '95/02/09
            If depo = -1 Then
                ' -1 is treated as meaning no deposit, and the routine leaves without touching the
                ' grid.
                Exit Sub
            End If


            ' The grid is hidden while the deposit is switched and reselected, and it is shown
            ' again only when those steps succeed.
            TermDepositList.Visible = False

            clsDepositKeeper.EventDisabled = True
            ' The number box shows the one-based number, so deposit index 0 appears as 1. The flag
            ' is raised around the write in the same way as for the caption boxes.
            P_DepositNo.Text = CStr(depo + 1)
            clsDepositKeeper.EventDisabled = False

            ' The panel is passed as the string "Primary". sToSecondary passes "Secondary" to the
            ' same routine.
            sChangeDeposit(depo, "Primary")

            ' The grid's current cell is moved to column 0 of the deposit's row, and that row is
            ' then marked as selected. The grid highlight therefore follows the placed deposit.
            TermDepositList.CurrentCell = TermDepositList(0, depo)
            TermDepositList.Rows(TermDepositList.CurrentRow.Index).Selected = True

            TermDepositList.Visible = True


        Catch

            MsgBox("sToPrimaryで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & _
            "   " & Err.Description)

        End Try

    End Sub

#End Region 'PrimaryButtonClick

#Region "SecondaryButtonClick"

    ''' <summary>訳語倉庫をセカンダリパネルに配置する処理サブルーチン</summary>
    ''' <remarks>′99/01/17</remarks>
    Private Sub sToSecondary(ByVal depo As Integer)

        Try

            '95/02/09
            If depo = -1 Then
                ' This is the same -1 guard as in sToPrimary.
                Exit Sub
            End If


            TermDepositList.Visible = False

            clsDepositKeeper.EventDisabled = True
            ' For example, depo 2 writes "3" into S_DepositNo.
            S_DepositNo.Text = CStr(depo + 1)
            clsDepositKeeper.EventDisabled = False

            ' This performs the same switch as sToPrimary, but for the secondary panel.
            sChangeDeposit(depo, "Secondary")

            ' The grid selection is moved back to the deposit that was just placed.
            TermDepositList.CurrentCell = TermDepositList(0, depo)

            TermDepositList.Rows(TermDepositList.CurrentRow.Index).Selected = True

            TermDepositList.Visible = True

        Catch

            MsgBox("sToSecondaryで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & _
            "   " & Err.Description)

        End Try

    End Sub

#End Region 'SecondaryButtonClick

#Region "ReadSources"

    ''' <summary>訳語集XMLファイルを読み込む処理サブルーチン</summary>
    ''' <remarks>′99/01/17</remarks>
    Private Sub sReadSource()

        Dim depo As Integer

        Try

            CommonMessage.Text = ""

            ' With no selected row there is no target, so the routine returns before reading
            ' anything.
            If TermDepositList.CurrentRow Is Nothing Then
                Return
            End If

            ' 読み込む訳語倉庫を求める
            depo = TermDepositList.CurrentRow.Index


            ' 訳語集を読み込む。
            sReadIn(depo)

            ' The selected row is set again after reading, so the highlight stays on the deposit
            ' that was loaded.
            TermDepositList.CurrentCell = TermDepositList(0, depo)

            TermDepositList.Rows(TermDepositList.CurrentRow.Index).Selected = True

            ' The status is refreshed first, then the confirm list, and then the term list for
            ' this deposit rather than with -1.
            sGetStatus()
            sRefreshConfirmList()
            clsDepositKeeper.gRefreshTermList(depo)

        Catch

            MsgBox("ReadIN_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & _
            "   " & Err.Description)

        End Try

    End Sub

#End Region 'ReadSources

#End Region '訳語移送処理

End Class
