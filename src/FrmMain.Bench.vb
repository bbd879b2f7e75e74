' Handles the workbench half of the main form: importing a text file into a numbered store,
' keeping the confirmation checklist in step with the stores, refreshing the store-number lists,
' and reacting to edits of the workbench fields. Most edit handlers clear CommonMessage and set
' clsBenchWorker.ChangeStatus to BenchData. reDisp and EventDisable let some handlers skip that
' while the code rewrites a field itself. ConfirmDepositTable is shared state: sAddDepositToTable
' appends to it, sRemoveFromConfirmList drops and renumbers entries, sRefreshConfirmList rebuilds
' DepositCheckedList from it, and sGetStatus copies the check marks back by position.
Imports System.ComponentModel
Imports xTerminology
Imports xTerminology.xtCommonSubroutine

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "ディクラレーション"

#End Region

#Region "サブルーチン"

    ''' <summary>
    ''' Opens the file only to reject an empty file, test the extension and read its first one or
    ''' two lines to settle the format. The handle is closed before the path, the chosen format and
    ''' AcceptInitialRecord go to clsDepositKeeper.gImport. Its result is the entry count, or -1,
    ''' which is reported as a failure in CommonMessage.
    ''' </summary>
    Private Sub sReadTextFile(ByVal depo As Integer, ByVal path As String)

        Dim rnum As Integer

        Dim frmImportFormat As New frmInputFileFormat()

        ' Every exit path below must call FileClose(ifn), because this number stays taken until
        ' then.
        Dim ifn As Integer = FreeFile()
        Dim str As String
        Dim fType As Short
        Dim ans As String
        Dim ttl As String

        Dim AcceptInitialRecord As Boolean = True
        Dim ReplaceStore As Boolean

        FileOpen(ifn, path, OpenMode.Input)
        ' The file is opened before its length is checked, so the empty case must close the handle
        ' before leaving.
        If FileLen(path) = 0 Then
            MsgBox("ファイルは空です。")
            FileClose(ifn)
            Exit Sub
        End If

        ' The comparison with "tsc" and "xml" is exact, so "TSC" goes on to header detection,
        ' unlike the case-blind csv test further down.
        ans = cFileExpander(path)

        ''If File extension is .tsc (XML format),
        If ans = "tsc" Or ans = "xml" Then
            ' For tsc and xml extensions the file is closed before any line is read and gImport is
            ' not called, and an occupied store is not asked about. rnum is still 0 here.
            FileClose(ifn)
            CommonMessage.Text = "読み込まれた訳語エントリ数　：　" & rnum
            Exit Sub
        End If

        ' When clsDepositKeeper(depo) is True, the user chooses: Cancel leaves the store alone, No
        ' keeps its entries and passes AcceptInitialRecord False to gImport, and Yes discards
        ' every entry and marks ChangeStatus "*" once the file's format is settled, just before
        ' gImport.
        If clsDepositKeeper(depo) = True Then

            ' ans is reused here for the prompt text; the extension it held is no longer needed.
            ans = "この訳語倉庫は他の訳語集で使用中です。すべてを削除して新しい訳語集ファイルの内容に置き換えますか。" & vbCrLf & vbCrLf & "(「いいえ」をクリックすると訳語エントリだけを読み込んで現在の訳語倉庫に追加します。)"
            ttl = "訳語集ファイルの置き換え"
            Select Case MsgBox(ans, MsgBoxStyle.YesNoCancel, ttl)
                Case MsgBoxResult.Cancel
                    FileClose(ifn)
                    Exit Sub
                Case MsgBoxResult.No
                    AcceptInitialRecord = False
                Case MsgBoxResult.Yes
                    ReplaceStore = True
                    AcceptInitialRecord = True
            End Select
        End If

        ' FileLen has already ruled out an empty file, so one line can be read.
        str = LineInput(ifn) '''Comma is not allowed otherwise ID?
        ' A header like ";;xTerminology/TAB" splits into ";;xTerminology" and "TAB", giving
        ' xtMulti. A bare ";;xTerminology" has no second part, so it falls to Case Else and is
        ' rejected.
        Dim L() As String = Split(str, "/") '''Though unneccesary if Logovista extension is exclude.
        If L(0) = ";;xTerminology" Then
            Select Case If(L.Length > 1, L(1), "")
                Case "TWH"
                    fType = 0
                Case "TAB"
                    fType = TerminologyItem_A.TermFormat.xtMulti
                Case "CSV"
                    fType = TerminologyItem_A.TermFormat.xtDual
                Case Else
                    MsgBox("不正なヘッダラベルです。", , "ラベルのチェック")
                    FileClose(ifn)
                    Exit Sub
            End Select
        ElseIf L(0).StartsWith(";;LVEJ") Then
            fType = TerminologyItem_A.TermFormat.LogoVistt
        Else
            ' With no header, a csv extension in any letter case selects xtMono without asking.
            If StrComp(cFileExpander(path), "csv", CompareMethod.Text) = 0 Then
                fType = TerminologyItem_A.TermFormat.xtMono
            Else

                ' The user picks the format after seeing the first two lines, with tabs replaced
                ' by cReplaceTab so they show in a single-line control. Only two choices are
                ' added, but the Select below matches the control's Text, so the Logovista and
                ' PDIC texts are taken whenever the control holds them.
                With frmImportFormat
                    .ExpFileFormat.Items.Add("タブ区切りファイル")
                    .ExpFileFormat.Items.Add("csvファイル")
                    .ExpFileFormat.SelectedIndex = 0
                    cReplaceTab(str)
                    .FirstRecord.Text = str
                    ' For a one-line file the second preview shows a placeholder instead of
                    ' reading past the end.
                    If EOF(ifn) Then
                        .SecondRecord.Text = "( なし )"
                    Else
                        str = LineInput(ifn)
                        cReplaceTab(str)
                        .SecondRecord.Text = str
                    End If

                    ' Any result other than OK closes the file and leaves, so the store has not
                    ' yet been discarded.
                    If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        Select Case .ExpFileFormat.Text

                            Case "タブ区切りファイル"
                                fType = TerminologyItem_A.TermFormat.xtMonoTerm

                            Case "csvファイル"
                                fType = TerminologyItem_A.TermFormat.xtMono

                            Case "Logovista EtoJ ユーザ辞書フォーマット", "Logovista", "logovista", "LV", "lv"
                                fType = TerminologyItem_A.TermFormat.LogoVistt

                            Case "PDIC テキスト形式", "PDIC", "pdic"
                                fType = TerminologyItem_A.TermFormat.Pdic

                            Case Else
                                MsgBox("ファイルの形式　" & .ExpFileFormat.Text & " はサポートされていません。")
                                frmImportFormat.Dispose()
                                FileClose(ifn)
                                Exit Sub
                        End Select
                    Else
                        FileClose(ifn)
                        frmImportFormat.Dispose()
                        Exit Sub
                    End If
                    frmImportFormat.Dispose()
                End With
            End If
        End If
        ' Lets pending window messages be processed before the import starts.
        System.Windows.Forms.Application.DoEvents()

        FileClose(ifn)
        ' The discard waits until here so that a rejected header, an unsupported format or a
        ' cancelled dialog never empties the store.
        If ReplaceStore Then
            clsDepositKeeper.gDiscardAllEntries(depo, False)
            clsDepositKeeper.Deposit(depo).ChangeStatus = "*"
        End If
        rnum = clsDepositKeeper.gImport(depo, path, fType, AcceptInitialRecord)
        If rnum = -1 Then
            CommonMessage.Text = "インポートに失敗しました。"
        Else
            CommonMessage.Text = "読み込まれた訳語エントリ数　：　" & rnum
        End If

    End Sub

    ''Make the move to previous/back button inactive when this is
    ''the first/last term in the current depositfile
    Private Sub sEnableMoveButton(ByVal val As Integer)
        ' val packs two flags: 2 enables Forward and 1 enables Back, so 3 enables both and 0
        ' neither. Any other value leaves both buttons as they were.
        Select Case val
            Case 0
                ForwardButton.Enabled = False
                BackButton.Enabled = False
            Case 1
                ForwardButton.Enabled = False
                BackButton.Enabled = True
            Case 2
                ForwardButton.Enabled = True
                BackButton.Enabled = False
            Case 3
                ForwardButton.Enabled = True
                BackButton.Enabled = True
        End Select

    End Sub

    ''Remove deposit entry from deposit-checkbox list
    ''when deposit got empty by removing the deposit.
    ''Otherwise, other entries in the checklist will move up to one position.

    Private Sub sRemoveFromConfirmList(ByVal depo As Integer)
        ' Rebuilds ConfirmDepositTable from a copy, skipping entries for depo and lowering higher
        ' store numbers by one so they follow the removed store. Example: entries for stores {0,
        ' 2, 3} with depo = 2 become {0, 2}. If every entry is for depo, the table ends up
        ' Nothing.
        Dim i, j As Integer
        Try
            Dim ConfirmStackTemp() As xTerminology.xtDefinition.CheckedItem = CType(ConfirmDepositTable.Clone(), Global.xTerminology.xtDefinition.CheckedItem())
            ConfirmDepositTable = Nothing

            For i = 0 To ConfirmStackTemp.Length - 1
                If ConfirmStackTemp(i).Deposit <> depo Then
                    ReDim Preserve ConfirmDepositTable(j)
                    ConfirmDepositTable(j) = ConfirmStackTemp(i)
                    If ConfirmDepositTable(j).Deposit > depo Then ConfirmDepositTable(j).Deposit -= 1
                    j = j + 1
                End If
            Next
        Catch
            MsgBox("sRemoveDepositFromListで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    ''Add deposit entry in deposit-checkbox list when the deposit got newly stocked.
    Private Sub sAddDepositToTable(ByVal depo As Integer)
        ' Stays 0 when the table is Nothing, so ReDim Preserve creates a one-element array;
        ' otherwise the array grows by one.
        Dim CheckedDepositNum As Integer

        If Not ConfirmDepositTable Is Nothing Then
            CheckedDepositNum = ConfirmDepositTable.Length
        End If

        ' The new entry is appended unchecked, and no duplicate test is made, so adding the same
        ' store twice lists it twice.
        ReDim Preserve ConfirmDepositTable(CheckedDepositNum)
        ConfirmDepositTable(CheckedDepositNum).Deposit = depo
        ConfirmDepositTable(CheckedDepositNum).CheckState = False

    End Sub
    Private Sub sGetStatus()
        Dim i As Integer
        ' Matches checklist row i to table entry i, which holds because sRefreshConfirmList adds
        ' the rows in table order. The list must therefore have at least as many rows as the table
        ' has entries.
        For i = 0 To ConfirmDepositTable.Length - 1
            If DepositCheckedList.GetItemChecked(i) = True Then
                ConfirmDepositTable(i).CheckState = True
            Else
                ConfirmDepositTable(i).CheckState = False
            End If
        Next
    End Sub
    Private Sub sInitDepositNo()
        ' Both store-number combo boxes get one item per store, numbered from 1. With no stores
        ' both are left empty.
        Dim DepositNo() As String = {}
        Dim ii As Integer

        P_DepositNo.Items.Clear()
        S_DepositNo.Items.Clear()


        If Not clsDepositKeeper.Deposit Is Nothing Then
            DepositNo = Nothing
            ReDim DepositNo(clsDepositKeeper.Deposit.Length - 1)
            For ii = 0 To DepositNo.Length - 1
                ' The Integer ii + 1 is converted to its string form for display, so index 0 shows
                ' as "1".
                DepositNo(ii) = ii + 1
            Next
            P_DepositNo.Items.AddRange(DepositNo)
            S_DepositNo.Items.AddRange(DepositNo)

        End If

    End Sub
    ''' <summary>
    ''' Selects row depo of the store grid while clsDepositKeeper.EventDisabled is True, then
    ''' re-enables events before gDislaypNewDeposit loads that store for sw. sw = "Primary" clears
    ''' the primary transfer caption; any other value clears the secondary one.
    ''' </summary>
    Private Sub sChangeDeposit(ByVal depo As Integer, ByVal sw As String)

        clsDepositKeeper.EventDisabled = True
        TermDepositList(0, depo).Selected = True
        clsDepositKeeper.EventDisabled = False
        clsDepositKeeper.gDislaypNewDeposit(depo, sw)
        ' Making the cell current can move the selection, so the current row is selected again
        ' afterwards.
        TermDepositList.CurrentCell = TermDepositList.Item(0, depo)
        TermDepositList.Rows(TermDepositList.CurrentRow.Index).Selected = True

        clsDepositKeeper.gRefreshTermList(-1)
        If sw = "Primary" Then
            TransferPrimaryCaption.Text = ""
        Else
            TransferSecondaryCaption.Text = ""
        End If


    End Sub
    ''' <summary>
    ''' Each label is the store number plus one, then the store's file name; for example store 0
    ''' named a.txt shows as "1. a.txt". Check marks are then restored from CheckState. If the table
    ''' or the store array is Nothing, the list stays empty.
    ''' </summary>
    Private Sub sRefreshConfirmList()
        Dim iii As Integer
        Dim chdepo(-1) As String
        Try
            DepositCheckedList.Items.Clear()

            If Not ConfirmDepositTable Is Nothing Then
                If Not clsDepositKeeper.Deposit Is Nothing Then
                    For iii = 0 To ConfirmDepositTable.Length - 1
                        ReDim Preserve chdepo(iii)
                        chdepo(iii) = ConfirmDepositTable(iii).Deposit + 1 & ". " _
                            & clsDepositKeeper.Deposit(ConfirmDepositTable(iii).Deposit).FileName
                    Next
                    Me.DepositCheckedList.Items.AddRange(chdepo)

                    For iii = 0 To ConfirmDepositTable.Length - 1
                        If ConfirmDepositTable(iii).CheckState = True Then
                            DepositCheckedList.SetItemChecked(iii, True)
                        End If
                    Next
                End If
            End If  '' temporally evasion ''only
        Catch
            MsgBox("sRefreshConfirmListで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub
    Private Sub sRefreshSelectionItem()
        Dim i As Integer
        Dim DepositNo() As String = Nothing
        ''' Ensure initial draw region is displaced to the upper part of grid
        Try
            DepositTermListScroll.Value = 0

            If Not clsDepositKeeper.Deposit Is Nothing Then
                For i = 0 To clsDepositKeeper.Deposit.Length - 1
                    ReDim Preserve DepositNo(i)
                    DepositNo(i) = clsDepositKeeper.Deposit(i).FileName
                Next i

            End If
            ' The combo boxes are filled from clsDepositKeeper.Deposit directly, after the scroll
            ' position has been reset.
            sInitDepositNo()

        Catch
            MsgBox("sRefreshSelectionItemで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub
#End Region

#Region "イベント"

    ''' <summary>
    ''' sEndApp returning -1 means the user cancelled. CBool(-1) then sets eventArgs.Cancel True and
    ''' the form stays open; otherwise the form is disposed and the program ends. Cancel starts from
    ''' eventArgs.Cancel, where True converts to -1.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim Cancel As Short = eventArgs.Cancel
        On Error GoTo ErrorHandler
        Cancel = sEndApp()
        If Cancel = -1 Then GoTo EventExitSub ''cancelling dialog
        Me.Dispose()
        End

' After an error the code falls through to EventExitSub, so Cancel still holds whatever value it
' had reached.
ErrorHandler:
        MsgBox("frmMain_Closingで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
EventExitSub:
        eventArgs.Cancel = CBool(Cancel)

    End Sub
    ''' <summary>
    ''' Unlike most field handlers, a change to the source word also asks clsBenchWorker to react
    ''' through gChangeEword, with no reDisp test.
    ''' </summary>
    Private Sub T_Eword_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Eword.TextChanged
        CommonMessage.Text = ""
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData
        clsBenchWorker.gChangeEword()
    End Sub
    ''' <summary>
    ''' Places the caret at the clicked character. GetCharIndexFromPosition returns the nearest
    ''' character even for a click past the end of the text, so a click more than 5 pixels right of,
    ''' or 16 pixels below, that character's position moves the caret to the end instead. Only the
    ''' left button is handled.
    ''' </summary>
    Private Sub T_Jword_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles T_Jword.MouseDown
        Dim Rightpart As String = T_Jword.Text
        Dim JwordLength As Integer = T_Jword.Text.Length
        Dim JpoPos As Integer

        Dim mp As Point
        Dim cp As Point

        If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub
        mp.X = eventArgs.X
        mp.Y = eventArgs.Y
        JpoPos = T_Jword.GetCharIndexFromPosition(mp)
        cp = T_Jword.GetPositionFromCharIndex(JpoPos)
        If mp.X - cp.X > 5 OrElse mp.Y - cp.Y > 16 Then JpoPos = JwordLength
        ' Text is cleared and restored with reDisp True, so T_Jword_TextChanged returns at once
        ' and the bench status is not changed by this redraw.
        reDisp = True
        T_Jword.Text = ""
        T_Jword.Text = Rightpart
        reDisp = False
        T_Jword.SelectionStart = JpoPos
        T_Jword.SelectionLength = 0
    End Sub 'T_Jword_MouseDown

    ''' <summary>
    ''' The reDisp test comes before the message is cleared, so the MouseDown redraw leaves
    ''' CommonMessage as it was; EventDisable only stops the status change.
    ''' </summary>
    Private Sub T_Jword_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Jword.TextChanged
        If reDisp Then Exit Sub
        CommonMessage.Text = ""
        If EventDisable Then Exit Sub
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData
    End Sub 'T_Jword_TextChanged

    Private Sub T_Example_LinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkClickedEventArgs) Handles T_Example.LinkClicked
        Try
            If eventArgs.LinkText = "" Then Exit Sub
            clsWebAccess.gAccessInternetDirect(eventArgs.LinkText)
        Catch
            MsgBox("T_Example_LinkClicked で予期しないエラーが発生しました。。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)

        End Try

    End Sub 'T_Example_LinkClicked

    Private Sub T_Example_TextChanged1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        CommonMessage.Text = ""
        If EventDisable Then Exit Sub
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData
    End Sub 'T_Example_TextChanged1

    ''' <summary>
    ''' svPart holds the part of speech last handled. Choosing the same text again does nothing; a
    ''' new value marks the bench, calls gChangePart and is then remembered.
    ''' </summary>
    Private Sub T_Part_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Part.SelectedIndexChanged
        CommonMessage.Text = ""
        If T_Part.Text = svPart Then Exit Sub
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData
        clsBenchWorker.gChangePart()
        svPart = T_Part.Text
    End Sub 'T_Part_SelectedIndexChanged

    Private Sub T_Abbreviation_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Abbreviation.TextChanged
        CommonMessage.Text = ""
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub 'T_Abbreviation_TextChanged

    Private Sub T_Level_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Level.SelectedIndexChanged
        CommonMessage.Text = ""
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub 'T_Level_SelectedIndexChanged

    Private Sub T_Flection1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Flection1.TextChanged
        CommonMessage.Text = ""
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub 'T_Flection1_TextChanged

    Private Sub T_Flection2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Flection2.TextChanged
        CommonMessage.Text = ""
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub 'T_Flection2_TextChanged

    Private Sub T_Flection3_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Flection3.TextChanged
        CommonMessage.Text = ""
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub 'T_Flection3_TextChanged

    Private Sub T_Flection4_TextChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Flection4.TextChanged
        CommonMessage.Text = ""
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub 'T_Flection4_TextChanged

    Private Sub T_Letter_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Letter.CheckStateChanged
        CommonMessage.Text = ""
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub

    ''' <summary>
    ''' The message is cleared even during a redraw; only the status change is skipped while reDisp
    ''' is True.
    ''' </summary>
    Private Sub T_Example_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Example.TextChanged
        CommonMessage.Text = ""
        If reDisp = True Then Exit Sub
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub

    Private Sub T_Original_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_Original.TextChanged
        CommonMessage.Text = ""
        If reDisp = True Then Exit Sub
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub

    Private Sub T_TermClass_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles T_TermClass.TextChanged
        CommonMessage.Text = ""
        clsBenchWorker.ChangeStatus = xtDefinition.DataStatus.BenchData

    End Sub

    Private Sub Select_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Select_Renamed.Click
        Try
            CommonMessage.Text = ""
            clsBenchWorker.gSelectWord()
        Catch
            MsgBox("Select_Renamed_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub ExchangeWithNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExchangeWithNext.Click
        Try
            CommonMessage.Text = ""
            clsBenchWorker.gExchangeNext()
        Catch
            MsgBox("ExchangeWithNext_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub ExchangeWitPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExchangeWitPrev.Click
        Try
            CommonMessage.Text = ""
            clsBenchWorker.gExchangePrevious()
        Catch
            MsgBox("ExchangeWitPrev_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' clsBenchWorker.gTail fills the four ByRef strings from the word and its part of speech. The
    ''' argument order differs from the display order: ReplaceEword1, ReplaceEword2 and GobiEword3
    ''' go to fields 1 to 3, and GobiEword, passed last, goes to field 4. Each assignment raises
    ''' that field's TextChanged handler, which marks the bench as changed.
    ''' </summary>
    Private Sub CommandGobi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandGobi.Click
        Dim psSourceTerm As String
        Dim psSourcePart As String
        Dim GobiEword As String = ""   'Ward Left of the left of "+"
        Dim ReplaceEword1 As String = ""    'Ward Left of "+"
        Dim ReplaceEword2 As String = ""    'Ward Right of "+"
        Dim GobiEword3 As String = ""   'Ward Right of the right of "+"
        Try
            CommonMessage.Text = ""
            psSourceTerm = T_Eword.Text
            psSourcePart = T_Part.Text
            clsBenchWorker.gTail(psSourceTerm, psSourcePart, ReplaceEword1, ReplaceEword2, GobiEword3, GobiEword)
            T_Flection1.Text = ReplaceEword1
            T_Flection2.Text = ReplaceEword2
            T_Flection3.Text = GobiEword3
            T_Flection4.Text = GobiEword
        Catch
            MsgBox("CommandGobi_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' The text is assigned only when cFormat with "Y" changes it, so an unchanged result triggers
    ''' no TextChanged and no status change.
    ''' </summary>
    Private Sub FormJword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FormJword.Click
        Dim NewString As String
        Try
            CommonMessage.Text = ""
            NewString = cFormat(T_Jword.Text, "Y")
            If NewString = T_Jword.Text Then Exit Sub
            T_Jword.Text = NewString
        Catch
            MsgBox("FormJword_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    Private Sub SelNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelNext.Click
        Try
            CommonMessage.Text = ""
            clsBenchWorker.gNextWord()
        Catch
            MsgBox("SelNext_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' clsDepositKeeper.EventDisabled stays True for the whole handler, and Finally resets it on
    ''' every path, including the early Exit Sub. With no store selected (-1), the warning is shown
    ''' and gAcceptFromWorkbench gets -1. Otherwise the bench entry goes into the current store at
    ''' CurrentIndex, and the store list and that store's term list are redrawn.
    ''' </summary>
    Private Sub RegisterBT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnterButton.Click
        Try
            clsDepositKeeper.EventDisabled = True
            CommonMessage.Text = ""
            Dim depo As Integer
            Dim ind As Integer
            depo = clsDepositKeeper.CurrentDeposit
            If depo = -1 Then
                MsgBox("訳語倉庫が選択されていません。")
                clsBenchWorker.gAcceptFromWorkbench(depo)
                Exit Sub
            End If
            ind = clsDepositKeeper.CurrentIndex
            clsBenchWorker.gEnterEntry(depo, ind)
            clsDepositKeeper.gRefleshDepositList()
            clsDepositKeeper.gRefreshTermList(depo)
        Catch
            MsgBox("RegisterBT_Clickで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)

        Finally
            clsDepositKeeper.EventDisabled = False
        End Try
    End Sub 'RegisterBT_Click


    ''' <summary>
    ''' Each resize of the container asks clsDepositKeeper to adjust its display through
    ''' gAdjustDepositSize.
    ''' </summary>
    Private Sub SplitContainer2_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SplitContainer2.SizeChanged
        Try
            clsDepositKeeper.gAdjustDepositSize()
        Catch
            MsgBox("SplitContainer2_SizeChangedで予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)

        End Try

    End Sub

#End Region
End Class
