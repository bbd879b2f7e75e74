' Runs the file commands and the entry context menu for the term deposit chosen in the
' TermDepositList grid. Most commands clear CommonMessage, return quietly when the grid has no
' current row, and pass that row's index to clsDepositKeeper as the deposit number. Import and
' export are refused while clsBenchWorker reports unsaved changes on the work bench. Errors are
' caught by bare Catch blocks and shown in a message box with the VB Err number and description.
' The context menu is rebuilt each time it opens, and its clicks are routed back through one
' handler by item text.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports xTerminology
Partial Public Class FrmMain
	Inherits System.Windows.Forms.Form

    '---------------------------------------------------------
    '上書き保存
    '---------------------------------------------------------
    Private Sub sSaveSource()

        ' Overwrites the selected deposit's file, but only when the deposit is flagged as changed
        ' and the user confirms.
        Dim wResult As MsgBoxResult
        Dim wDepositNo As Integer = 0
        Dim wMsg As String
        Dim wOption As MsgBoxStyle

        Try
            CommonMessage.Text = ""
            'GridのCurrentRowが空白だった場合は処理を抜ける。
            CommonMessage.Text = ""

            If TermDepositList.CurrentRow Is Nothing Then
                Exit Sub
            End If

            ' The grid row index is the deposit number used by clsDepositKeeper; messages show it
            ' plus one, so row 0 appears as #1.
            wDepositNo = TermDepositList.CurrentRow.Index

            ' A ChangeStatus of "*" is the only value that counts as modified; any other value
            ' just reports that nothing changed.
            If clsDepositKeeper.Deposit(wDepositNo).ChangeStatus <> "*" Then
                MsgBox("訳語倉庫＃" & CStr(wDepositNo + 1) & "の内容は変更されていません。")
            Else
                wMsg = "訳語倉庫 #" & CStr(wDepositNo + 1) & " （" & clsDepositKeeper.Deposit(wDepositNo).FileName & "）を上書き保存します。"
                ' DefaultButton2 makes No the default answer, so pressing Enter does not overwrite
                ' the file.
                wOption = MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2

                wResult = MsgBox(wMsg, wOption, "上書き保存の確認")
                If wResult = MsgBoxResult.Yes Then

                    clsDepositKeeper.gOverwrite(wDepositNo)

                End If
            End If

        Catch
            MsgBox("上書き保存ができませんでした。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
            Exit Sub
        End Try

    End Sub
    '----------------------------------------------------------------
    '別名で保存
    '----------------------------------------------------------------
    Private Sub sSaveAs()

        ' Asks for a new file name and hands the deposit and path to gSaveAS, after refusing
        ' targets that cannot be written.
        Dim wFile As String = ""
        Dim wDepositNo As Integer
        Dim wDialog As SaveFileDialog

        Try
            CommonMessage.Text = ""

            'GridのCurrentRowが空白だった場合は処理を抜ける。
            If TermDepositList.CurrentRow Is Nothing Then
                Exit Sub
            End If

            wDepositNo = TermDepositList.CurrentRow.Index

            'ファイルダイアログボックスを開く。
            wDialog = New SaveFileDialog
            ' Filter index 1 is the .tsc entry, and DefaultExt adds .tsc when the user types a
            ' name without an extension.
            wDialog.Filter = "訳語集ファイル(*.tsc)|*.tsc|訳語集ファイル(*.xml)|*.xml|すべてのファイル(*.*)|*.*"
            wDialog.DefaultExt = "tsc"
            wDialog.FileName = ""
            wDialog.FilterIndex = 1
            wDialog.RestoreDirectory = True

            'ダイアログボックスでファイルが選択されたら訳語ファイル名を取得する。
            If wDialog.ShowDialog() = DialogResult.OK Then

                wFile = wDialog.FileName
                ' Dir with these attribute flags also finds hidden, system, read-only and
                ' directory entries. An existing path carrying any of them is rejected before
                ' gSaveAS runs.
                Dim wAttr As FileAttribute = FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System Or FileAttribute.Directory
                If Not Dir(wFile, wAttr) = "" Then
                    If Not (GetAttr(wFile) And (wAttr)) = 0 Then
                        MsgBox("ファイル： " & wFile & vbLf & vbLf & "このファイルには書き込むことができません。")
                        Exit Sub
                    End If
                End If

                ' Unlike export, an existing writable file is not deleted here; gSaveAS receives
                ' the chosen path as is.
                clsDepositKeeper.gSaveAS(wDepositNo, wFile)
            End If

        Catch
            MsgBox("SaveAs_Clickで予期しないエラーが発生しました。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Hands the selected deposit number to gWriteTOB; this method only picks the deposit and
    ''' reports errors.
    ''' </summary>
    Private Sub sWriteTob()
        Dim wDepositNO As Integer

        Try

            CommonMessage.Text = ""
            'GridのCurrentRowが空白だった場合は処理を抜ける。
            If TermDepositList.CurrentRow Is Nothing Then
                Exit Sub
            End If

            wDepositNO = TermDepositList.CurrentRow.Index

            clsDepositKeeper.gWriteTOB(wDepositNO)
        Catch
            MsgBox("WriteTob_Clickで予期しないエラーが発生しました。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub
    Private Sub sVerify()

        Try
            ' Declaring the panel As Object makes the show call late-bound, which Option Strict
            ' Off allows. The panel opens modeless, so this method returns at once.
            Dim optConsistency As Object = New frmValidationPanel
            optConsistency.show()

        Catch
            MsgBox("mnuVerify_Clickで予期しないエラーが発生しました。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    'インポート
    '-------------------------------------------------------------------------------------------
    Private Sub sImport()

        ' Reads a text file into the selected deposit and then refreshes the views tied to it.
        Dim wDR As DialogResult
        Dim wDepositNo As Integer

        Try

            'GridのCurrentRowが空白だった場合は処理を抜ける。
            If TermDepositList.CurrentRow Is Nothing Then
                Exit Sub
            End If

            CommonMessage.Text = ""

            ' Importing while the bench holds unsaved edits would work against stale bench
            ' contents, so the user must finish first.
            If clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.Changed Then
                MsgBox("作業台の訳語エントリが変更されています｡作業を完了してください。")
                Exit Sub
            End If

            wDepositNo = TermDepositList.CurrentRow.Index

            Dim objOFD As New OpenFileDialog()

            'Set OpenFileDialog properties
            objOFD.InitialDirectory = "c:\"
            objOFD.Filter = "すべてのファイル(*.*)|*.*|テキストファイル(*.txt)|*.txt|csvファイル(*.csv)|*.csv"
            objOFD.FilterIndex = 1

            ' InitDir holds the folder of the last imported file, so after the first import the
            ' dialog opens there instead of c:\.
            If Not InitDir = "" Then
                objOFD.InitialDirectory = InitDir
            End If

            wDR = objOFD.ShowDialog()

            If wDR <> System.Windows.Forms.DialogResult.OK Then
                objOFD.Dispose()
                Exit Sub
            End If

            If Not objOFD.FileName = "" Then
                ' Rechecks that the chosen file exists before any reading starts.
                If Dir(objOFD.FileName) = "" Then
                    MsgBox("指定されたファイルがありません。" & vbCr & objOFD.FileName)
                    Exit Sub
                End If
                ' DoEvents lets the form repaint once the dialog closes and before the file is
                ' read.
                Application.DoEvents()

                sReadTextFile(wDepositNo, objOFD.FileName)

                ' Remembers the folder of this file as InitDir for the next import.
                InitDir = cExtractPath(objOFD.FileName)

                ' Moves the grid's current cell and selection back to the imported deposit's row
                ' before the status, confirm list and term list refreshes run.
                TermDepositList.CurrentCell = TermDepositList(0, wDepositNo)
                TermDepositList.Rows(TermDepositList.CurrentRow.Index).Selected = True

                sGetStatus()
                sRefreshConfirmList()
                clsDepositKeeper.gRefreshTermList(wDepositNo)
            End If

        Catch
            MsgBox("mnuImport_Clickで予期しないエラーが発生しました。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    '-------------------------------------------------------------------------------------------
    'エキスポート
    '-------------------------------------------------------------------------------------------
    Private Sub sExport()

        ' Exports the selected deposit in a format picked on frmOutFileFormat, then reports how
        ' many records were written.
        Dim wDepositNO As Integer
        Dim wFileFormat As Short
        Dim wFile As String = ""
        Dim wFile2 As String
        Dim wDialog As SaveFileDialog
        Dim wMsg As String
        Dim optFrm As Object
        Dim wR As Integer
        Dim wOutFileFormat As String

        Try
            'GridのCurrentRowが空白だった場合は処理を抜ける。
            If TermDepositList.CurrentRow Is Nothing Then
                Exit Sub
            End If

            CommonMessage.Text = ""

            If clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.Changed Then
                MsgBox("作業台の訳語エントリが変更されています｡作業を完了してください。")
                Exit Sub
            End If

            wDepositNO = TermDepositList.CurrentRow.Index

            ' The form is late-bound, so its ExpFileFormat, withlabel and ExportFile controls are
            ' reached by name at run time.
            optFrm = New frmOutFileFormat

            ' Only the tab-separated and csv entries are added here, and the first one is
            ' preselected.
            optFrm.ExpFileFormat.Items.Add("タブ区切りファイル")
            optFrm.ExpFileFormat.Items.Add("csvファイル")
            optFrm.ExpFileFormat.SelectedIndex = 0
            optFrm.withlabel.checked = True
            optFrm.ExportFile.text = "訳語倉庫#" & CStr(wDepositNO + 1) & "の内容をエキスポートします。"

            ' The chosen format text and the withlabel check box together pick the export code.
            ' For example, csv with the box checked gives xtDual, and csv without it gives xtMono.
            If optFrm.ShowDialog = MsgBoxResult.Ok Then

                wOutFileFormat = CStr(optFrm.ExpFileFormat.Text())

                Select Case wOutFileFormat
                    Case "xTerminology 訳語集XMLソースファイル"
                        If optFrm.withlabel.checked Then
                            wFileFormat = TerminologyItem_A.TermFormat.xTerminology
                        Else
                            wFileFormat = 2
                        End If
                    Case "タブ区切りファイル"
                        If optFrm.withlabel.checked Then
                            wFileFormat = TerminologyItem_A.TermFormat.xtMulti
                        Else
                            wFileFormat = TerminologyItem_A.TermFormat.xtMonoTerm
                        End If
                    Case "csvファイル"
                        If optFrm.withlabel.checked Then
                            wFileFormat = TerminologyItem_A.TermFormat.xtDual
                        Else
                            wFileFormat = TerminologyItem_A.TermFormat.xtMono
                        End If
                    Case "Logovista EtoJ ユーザ辞書フォーマット", "Logovista", "logovista", "LV", "lv"
                        wFileFormat = TerminologyItem_A.TermFormat.LogoVistt
                    Case "PDIC テキスト形式", "PDIC", "pdic"
                        wFileFormat = TerminologyItem_A.TermFormat.Pdic
                    ' Any other format text shows a message and ends the export before a file
                    ' dialog opens.
                    Case Else
                        MsgBox("ファイルの形式　" & optFrm.ExpFileFormat.Text & " はサポートされていません。")
                        optFrm.Dispose()
                        Exit Sub
                End Select

                optFrm.Dispose()

                optFrm = Nothing ' Release the form.

            Else
                optFrm.Dispose()
                Exit Sub
            End If

            'ファイル名が指定されていない場合はダミーのファイル名をセット
            If Not clsDepositKeeper.Deposit(wDepositNO).FileName.StartsWith("<作業用") Then
                wFile = cOmitExpansion(clsDepositKeeper.Deposit(wDepositNO).FileName)
            Else
                wFile = ""
            End If

            'ファイルに拡張子がついていない場合、ファイル名が"." のだけの場合はファイル名にダミーを入れる。
            If wFile = "" Or wFile = "." Then
                wFile = "MyExportFile"
            End If

            'ファイルダイアログボックスを開く。
            wDialog = New SaveFileDialog

            ' The numeric format code only chooses the dialog filter, default extension and
            ' suggested extension. Codes 0 and 1 get .tsc, codes 5 and 6 get .csv, and every other
            ' code gets .txt.
            Select Case wFileFormat
                Case 0, 1
                    wDialog.Filter = "訳語集ファイル(*.tsc)|*.tsc|訳語集ファイル(*.xml)|*.xml|すべてのファイル(*.*)|*.*"
                    wDialog.DefaultExt = "tsc"
                    wFile2 = wFile & ".tsc"
                Case 5, 6
                    wDialog.Filter = "訳語集ファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
                    wDialog.DefaultExt = "csv"
                    wFile2 = wFile & ".csv"
                Case Else
                    wDialog.Filter = "訳語集ファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
                    wDialog.DefaultExt = "txt"
                    wFile2 = wFile & ".txt"
            End Select

            wDialog.FilterIndex = 1
            wDialog.RestoreDirectory = True
            wDialog.FileName = wFile2

            'ダイアログボックスでファイルが選択されたら訳語ファイル名を取得する。
            If wDialog.ShowDialog() = DialogResult.OK Then

                wFile = wDialog.FileName
                Dim wAttr As FileAttribute = FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System Or FileAttribute.Directory
                ' An existing path with any blocking attribute is refused; any other existing file
                ' is deleted so gExport starts from no file.
                If Not Dir(wFile, wAttr) = "" Then
                    If Not (GetAttr(wFile) And (wAttr)) = 0 Then
                        wMsg = "ファイル： " & wFile & vbLf & vbLf & "このファイルには書き込むことができません。"
                        MsgBox(wMsg)
                        Exit Sub
                    End If
                    Kill(wFile)
                End If

                ' The previous cursor is saved so it can be restored once gExport returns.
                Dim wCursor As Cursor
                wCursor = Cursor.Current
                Cursor.Current = Cursors.WaitCursor

                CommonMessage.Text = "エキスポート実行中"
                ' gExport returns the number of exported records, which is shown in the status
                ' line; clsRegistry.XTSM is passed through unchanged.
                wR = clsDepositKeeper.gExport(wDepositNO, wFile, wFileFormat, clsRegistry.XTSM)

                CommonMessage.Text = "エキスポート完了 出力件数：　" & CStr(wR)

                Cursor.Current = wCursor

            End If

        Catch
            ' Error 70 is the VB runtime's permission-denied code, raised when Kill or the write
            ' hits a locked or protected file; it gets its own message.
            If Err.Number = 70 Then
                wMsg = "ファイルに書き込みできません。書き込み保護のディスクに書き込もうとしているか、またはロックされているファイルにアクセスしようとしています。"
            Else
                wMsg = "名前を付けて保存で予期しないエラーが発生しました。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description
            End If
            MsgBox(wMsg)
        End Try

    End Sub

    ''' <summary>
    ''' Hands the selected deposit number to gShowProperty.
    ''' </summary>
    Private Sub sFileProperty()
        Dim wDepositNO As Integer

        Try

            CommonMessage.Text = ""
            'GridのCurrentRowが空白だった場合は処理を抜ける。
            If TermDepositList.CurrentRow Is Nothing Then
                Exit Sub
            End If

            wDepositNO = TermDepositList.CurrentRow.Index

            clsDepositKeeper.gShowProperty(wDepositNO)

        Catch
            MsgBox("FileProperty_Clickで予期しないエラーが発生しました。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    '訳語エントリコンテキストメニュー関連
    Private Sub EntryContextMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles EntryContextMenuStrip.Opening

        ' Rebuilt on every opening so the transfer item always matches the current deposit. Every
        ' item uses the same click handler, which tells them apart by text.
        Dim wImage As Image = Nothing
        Dim wAddTerm As New System.Windows.Forms.ToolStripMenuItem("訳語エントリを追加する", wImage, AddressOf sEntryMenuItem)
        Dim wDeleteTerm As New System.Windows.Forms.ToolStripMenuItem("訳語エントリを削除する", wImage, AddressOf sEntryMenuItem)
        Dim wMoveToSecond As New System.Windows.Forms.ToolStripMenuItem("訳語エントリをセカンダリ訳語倉庫に移送する", wImage, AddressOf sEntryMenuItem)
        Dim wMoveToPrimary As New System.Windows.Forms.ToolStripMenuItem("訳語エントリをプライマリ訳語倉庫に移送する", wImage, AddressOf sEntryMenuItem)
        Dim wRejectAll As New System.Windows.Forms.ToolStripMenuItem("すべての訳語エントリを棄却する", wImage, AddressOf sEntryMenuItem)

        EntryContextMenuStrip.Items.Clear()
        EntryContextMenuStrip.Items.Add(wAddTerm)

        EntryContextMenuStrip.Items.Add(wDeleteTerm)

        ' When the current deposit is the primary, only the item that moves entries to the
        ' secondary is offered; otherwise only the move to the primary is offered.
        If clsDepositKeeper.CurrentDeposit = clsDepositKeeper.CurrentPrimary Then
            EntryContextMenuStrip.Items.Add(wMoveToSecond)
        Else
            EntryContextMenuStrip.Items.Add(wMoveToPrimary)
        End If

        EntryContextMenuStrip.Items.Add(wRejectAll)

    End Sub

    '訳語エントリコンテキストメニュークリックイベント
    Private Sub sEntryMenuItem(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim wMenuText As String

        ' Dispatches on the menu item's caption, so each caption here must match exactly the text
        ' given to it in EntryContextMenuStrip_Opening.
        wMenuText = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text

        Select Case wMenuText

            Case "訳語エントリを追加する"

                sAddEntry(clsDepositKeeper.CurrentDeposit)

            Case "訳語エントリを削除する"

                sDeleteEntry(clsDepositKeeper.CurrentDeposit)

            Case "訳語エントリをセカンダリ訳語倉庫に移送する"

                ' The transfer direction is fixed by the item chosen: primary to secondary, or
                ' secondary to primary.
                sTransferEntry(clsDepositKeeper.CurrentPrimary, clsDepositKeeper.CurrentSecondary)

            Case "訳語エントリをプライマリ訳語倉庫に移送する"

                sTransferEntry(clsDepositKeeper.CurrentSecondary, clsDepositKeeper.CurrentPrimary)

            Case "すべての訳語エントリを棄却する"

                sDiscardAllEntries(clsDepositKeeper.CurrentDeposit)

        End Select

    End Sub

    '訳語エントリの追加
    Private Sub sAddEntry(ByVal depo As Integer)

        ' Makes sure the edit tab is showing, switches to the given deposit with -1 as the second
        ' argument, and puts focus on T_Eword for typing the new entry.
        CommonMessage.Text = ""
        ' Any tab other than the one titled 編集 is replaced by tab index 0.
        If MainTab.SelectedTab.Text <> "編集" Then
            MainTab.SelectTab(0)
        End If

        clsDepositKeeper.gSwitchDeposit(depo, -1)

        T_Eword.Focus()

    End Sub


End Class
