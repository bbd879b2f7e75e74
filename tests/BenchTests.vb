''' <summary>
''' The bench (作業台) and the entries of the panels' stores, driven through the
''' main window's own controls and handlers; then the rules they rest on.
''' Each test starts from an emptied primary store and leaves one store behind, with the bench unchanged.
''' </summary>
Public Class BenchTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this constructor and Dispose bracket each
    ''' test.
    ''' </summary>
    Private ReadOnly main As FrmMain = Program.Main()
    ''' <summary>
    ''' Index of the primary store, captured after it has been emptied. Dispose empties this store
    ''' again and clears its change mark.
    ''' </summary>
    Private ReadOnly p As Integer

    Public Sub New()
        p = EmptyPrimary()
    End Sub

    ''' <summary>
    ''' The bench is marked unchanged first, so a pending edit left by the test does not stand in
    ''' the way of the closes and discards below.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.NoChange
        main.MainTab.SelectTab(0)
        ' Closing a store may ask questions; every answer prepared here is Yes.
        Using dlg As New Dialogs(DialogResult.Yes, DialogResult.Yes, DialogResult.Yes, DialogResult.Yes)
            ' Closes the last store by selecting its row in the store list, until only store 0 is
            ' left.
            Do While clsDepositKeeper.Deposit.Length > 1
                main.TermDepositList.CurrentCell = main.TermDepositList(0, clsDepositKeeper.Deposit.Length - 1)
                Program.Invoke(main, "sCloseDeposit")
            Loop
        End Using
        EmptyPrimary()
        ' Clears the "*" that any registration leaves on the store.
        clsDepositKeeper.Deposit(p).ChangeStatus = ""
        clsDepositKeeper.gRefleshDepositList()
    End Sub

    ' ---- helpers: the user's steps ----

    Private Function EmptyPrimary() As Integer
        clsBenchWorker.ChangeStatus = clsBenchWorker.eChanged.NoChange
        Dim d As Integer = clsDepositKeeper.CurrentPrimary
        ' Discards every entry of the current primary store, then switches the display to it. The
        ' index is returned so the constructor can keep it as p.
        clsDepositKeeper.gDiscardAllEntries(d, True)
        clsDepositKeeper.gSwitchDeposit(d, -1)
        Return d
    End Function

    ''' <summary>追加 (P_Add or S_Add), 原語 / 品詞 / 訳語, then 登録.</summary>
    Private Sub Add(ByVal eword As String, ByVal jword As String, Optional ByVal part As String = "", Optional ByVal secondary As Boolean = False)
        ' The add button puts the bench into new-entry mode for that panel.
        If secondary Then main.S_Add.PerformClick() Else main.P_Add.PerformClick()
        main.T_Eword.Text = eword
        ' The part is typed only when one is given, so the bench's default part stays otherwise.
        If part <> "" Then main.T_Part.Text = part
        main.T_Jword.Text = jword
        main.EnterButton.PerformClick()
    End Sub

    ''' <summary>Selects a row of a store's grid, as a click or the arrow keys do.</summary>
    Private Sub SelectRow(ByVal depo As Integer, ByVal row As Integer)
        Dim g As DataGridView = clsDepositKeeper.Deposit(depo).DepositDataGrid
        ' Setting CurrentCell fires the grid's selection handlers, which load that row onto the
        ' bench. The Delete and Undo tests rely on this.
        g.CurrentCell = g(0, row)
    End Sub

    Private Function Item(ByVal depo As Integer, ByVal i As Integer) As TerminologyItem_A
        Return CType(clsDepositKeeper.Deposit(depo).TerminologyItems(i), TerminologyItem_A)
    End Function

    ''' <summary>
    ''' Store order is the sort order, so a result such as "apple,Disk,hard disk" checks the sorting
    ''' as well as the contents.
    ''' </summary>
    Private Function Ewords(ByVal depo As Integer) As String
        Dim l As New List(Of String)
        For Each t As TerminologyItem_A In clsDepositKeeper.Deposit(depo).TerminologyItems
            l.Add(t.Eword)
        Next
        Return String.Join(",", l.ToArray())
    End Function

    ''' <summary>ファイル › 訳語倉庫を開く, placed in the secondary panel.</summary>
    Private Function OpenSecondary() As Integer
        Using dlg As New Dialogs(Function(f)
                                     ' The open dialog is answered late-bound: it ticks its
                                     ' secondarypanel box and returns OK. The function then
                                     ' returns CurrentSecondary as the new store's index.
                                     CallByName(f, "secondarypanel", CallType.Get).Checked = True
                                     Return DialogResult.OK
                                 End Function)
            main.mnuNewDeposit.PerformClick()
        End Using
        Return clsDepositKeeper.CurrentSecondary
    End Function

    ''' <summary>An answer that clicks one of the dialog's own buttons.</summary>
    Private Shared Function Press(ByVal button As String) As Func(Of Form, DialogResult)
        ' Find searches the whole control tree. Taking element 0 throws when no control has that
        ' name.
        Return Function(f)
                   CType(f.Controls.Find(button, True)(0), Button).PerformClick()
                   ' The button's own click has already set the form's result, so no answer is
                   ' returned here.
                   Return DialogResult.None
               End Function
    End Function

    Private Function TransferItem(ByVal caption As String) As ToolStripItem
        ' The Opening handler runs first because it sets up the menu's items. Nothing is returned
        ' when no caption matches.
        Program.Invoke(main, "EntryContextMenuStrip_Opening", main.EntryContextMenuStrip, New ComponentModel.CancelEventArgs())
        For Each it As ToolStripItem In main.EntryContextMenuStrip.Items
            If it.Text = caption Then Return it
        Next
        Return Nothing
    End Function

    Private Sub Drop(ByVal depo As Integer, ByVal ent As TerminologyItem_A, Optional ByVal keyState As Integer = 0)
        ' keyState 4 is the Shift bit of DragEventArgs.KeyState. Both the allowed effect and the
        ' effect are Copy.
        Dim e As New DragEventArgs(New DataObject("TerminologyItem_A", ent), keyState, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        ' The target grid is passed as sender, as a real drop onto that grid would do.
        Program.Invoke(clsDepositKeeper, "sHandleDragDrop", clsDepositKeeper.Deposit(depo).DepositDataGrid, e)
    End Sub

    ' ---- the bench's tasks ----

    <Fact>
    Public Sub AddOnTheBench_KeepsEveryFieldInSortOrder_AndRefusesAnEmptyEword()
        ' dlg.All gathers the messages captured inside this scope. Here only the refusal of the
        ' empty 原語 appears.
        Using dlg As New Dialogs()
            main.P_Add.PerformClick()
            Assert.Equal("作業台：新規訳語エントリ入力　訳語倉庫＃" & (p + 1), main.CommonMessage.Text)
            ' The fields are typed with outer blanks, a full-width bar and trailing CRLFs to show
            ' how registration tidies them.
            main.T_Eword.Text = " hard disk "
            main.T_Part.Text = "名詞"
            main.T_Abbreviation.Text = "HD"
            main.T_Jword.Text = "ハードディスク｜固定ディスク" & vbCrLf
            main.T_Level.Text = "3"
            main.T_Letter.Checked = True
            main.T_Flection1.Text = "hard disks"
            main.T_Original.Text = "JIS"
            main.T_TermClass.Text = "IT"
            main.T_Example.Text = "a hard disk" & vbCrLf
            main.EnterButton.PerformClick()
            Add("apple", "りんご")
            Add("Disk", "ディスク")
            Add("", "空")
            Assert.Equal("原語は省略できません。", dlg.All)
        End Using
        ' Case is ignored in sorting, and " hard disk " was trimmed, so it lands last, at index 2.
        Assert.Equal("apple,Disk,hard disk", Ewords(p))
        Dim t As TerminologyItem_A = Item(p, 2)
        ' 名詞 is stored as NOUN, the full-width bar becomes " | ", the checked Letter becomes "1",
        ' and the Example loses its CRLF.
        Assert.Equal(New String() {"NOUN", "ハードディスク | 固定ディスク", "HD", "3", "1", "hard disks", "JIS", "IT", "a hard disk"},
                     New String() {t.part, t.Jword, t.Abbreviation, t.Level, t.Letter, t.Flection1, t.Original, t.TermClass, t.Example})
        ' The store is marked changed with "*".
        Assert.Equal("*", clsDepositKeeper.Deposit(p).ChangeStatus)
    End Sub

    <Fact>
    Public Sub EditAnEntry_ReplacesIt_AndAChanged原語AsksOverwriteAddOrCancel()
        Add("apple", "りんご")
        Add("disk", "ディスク")
        Add("zoo", "動物園")
        SelectRow(p, 0)
        ' 登録 on a loaded row that has not changed replaces it rather than adding a copy. Changing
        ' only the 訳語 replaces the entry in place.
        main.EnterButton.PerformClick()                      ' unchanged: no second copy
        Assert.Equal("apple,disk,zoo", Ewords(p))
        main.T_Jword.Text = "林檎"
        main.EnterButton.PerformClick()
        Assert.Equal("林檎", Item(p, 0).Jword)
        SelectRow(p, 1)
        main.T_Eword.Text = "disc"
        ' Command1 overwrites the entry, so "disk" becomes "disc".
        Using dlg As New Dialogs(Press("Command1"))         ' 上書きする
            main.EnterButton.PerformClick()
        End Using
        SelectRow(p, 2)
        main.T_Eword.Text = "zoos"
        ' Command2 adds the entry, so "zoo" stays and "zoos" joins it.
        Using dlg As New Dialogs(Press("Command2"))         ' 追加する
            main.EnterButton.PerformClick()
        End Using
        Assert.Equal("apple,disc,zoo,zoos", Ewords(p))
        SelectRow(p, 0)
        main.T_Eword.Text = "apples"
        ' A Cancel result leaves the store untouched.
        Using dlg As New Dialogs(DialogResult.Cancel)       ' closed by its title bar: no answer
            main.EnterButton.PerformClick()
            Assert.Equal("変更の確認", dlg.All)
        End Using
        Assert.Equal("apple,disc,zoo,zoos", Ewords(p))
    End Sub

    <Fact>
    Public Sub Undo_PutsTheSavedEntryBackOnTheBench_AndUnlocksTheMenus()
        Add("apple", "りんご", "名詞")
        SelectRow(p, 0)
        main.T_Jword.Text = "x"
        main.T_Part.Text = "動詞"
        ' Editing a loaded row sets ChangeStatus to 1 and locks the add buttons. Undo reloads the
        ' saved entry, with the part shown again as 名詞.
        Assert.Equal(1, clsBenchWorker.ChangeStatus)
        Assert.False(main.P_Add.Enabled)
        main.UndoButton.PerformClick()
        Assert.Equal("りんご", main.T_Jword.Text)
        Assert.Equal("名詞", main.T_Part.Text)
        Assert.Equal(0, clsBenchWorker.ChangeStatus)
        Assert.True(main.P_Add.Enabled)
    End Sub

    <Fact>
    Public Sub Delete_AsksForTheEntryOnTheBench_AndRemovesEvenTheLastRow()
        ' On an empty store, the only result is a message naming the store, numbered from 1.
        Using dlg As New Dialogs()
            main.P_Delete.PerformClick()
            Assert.Equal("#" & (p + 1) & "訳語倉庫には訳語エントリが登録されていません。", dlg.All)
        End Using
        Add("apple", "りんご")
        Add("zoo", "動物園")
        Add("mango", "マンゴー")
        Using dlg As New Dialogs(DialogResult.No)
            main.P_Delete.PerformClick()
            ' With no row selected, the question names the entry on the bench, which is "mango",
            ' the last one added. Answering No keeps it.
            Assert.EndsWith(vbCrLf & vbCrLf & "mango", dlg.All)
        End Using
        SelectRow(p, 2)
        Using dlg As New Dialogs(DialogResult.Yes)
            main.P_Delete.PerformClick()
            ' Row 2 in sort order is "zoo", the last row. Exactly one question is asked before it
            ' goes, and the bench then shows "mango", now the last row.
            Assert.Equal(1, dlg.Seen.Count)
        End Using
        Assert.Equal("apple,mango", Ewords(p))
        Assert.Equal("mango", main.T_Eword.Text)
    End Sub

    <Fact>
    Public Sub DiscardAll_EmptiesTheStore_ClearsThePropertiesOnlyWhenAsked_AndTheKeyTableFollows()
        clsDepositKeeper.Deposit(p).Label.GlossaryName = "用語集"
        Add("apple", "りんご")
        Add("disk", "ディスク")
        clsDepositKeeper.gCheckKeyTable()
        ' The first P_Trash gets Cancel and the second gets OK. Both dialogs carry frmDiscard's
        ' caption.
        Using dlg As New Dialogs(DialogResult.Cancel, DialogResult.OK)
            main.P_Trash.PerformClick()
            Assert.Equal(2, clsDepositKeeper.Deposit(p).TerminologyItems.Count)
            main.P_Trash.PerformClick()
            Assert.Equal("すべての訳語エントリを廃棄する" & vbLf & "すべての訳語エントリを廃棄する", dlg.All)
        End Using
        Assert.Equal(0, clsDepositKeeper.Deposit(p).TerminologyItems.Count)
        ' ClearProperty was left unchecked, so the glossary name survives the discard.
        Assert.Equal("用語集", clsDepositKeeper.Deposit(p).Label.GlossaryName)
        clsDepositKeeper.gCheckKeyTable()
        Assert.Equal(0, clsDepositKeeper.Deposit(p).KeyTable.Count)
        Using dlg As New Dialogs()
            ' A registration after a discard raises no message.
            Add("apple", "りんご")                                      ' an entry added after the discard
            Assert.Equal("", dlg.All)
        End Using
        Using dlg As New Dialogs(Function(f)
                                     ' ClearProperty is ticked late-bound through the Public check
                                     ' box. The OK result then also clears GlossaryName.
                                     CallByName(f, "ClearProperty", CallType.Get).Checked = True
                                     Return DialogResult.OK
                                 End Function)
            main.P_Trash.PerformClick()
        End Using
        Assert.Equal("", clsDepositKeeper.Deposit(p).Label.GlossaryName)
        Using dlg As New Dialogs()
            ' On an empty store, the discard is refused with a message, and frmDiscard is never
            ' shown.
            main.P_Trash.PerformClick()
            Assert.Equal("#" & (p + 1) & "訳語倉庫には訳語エントリが登録されていないためこの操作は行われません。", dlg.All)
        End Using
    End Sub

    <Fact>
    Public Sub GenerateInflections_ForNounsAndVerbsOnly()
        main.P_Add.PerformClick()
        Dim forms As Func(Of String, String, String) =
            Function(part, word)
                main.T_Part.Text = part
                main.T_Eword.Text = word
                ' CommandGobi fills the four inflection boxes from the part and the 原語. A noun
                ' gets only the plural; a regular verb gets s, past and ing, with the third box
                ' empty. An adjective gets nothing.
                main.CommandGobi.PerformClick()
                Return String.Join(",", New String() {main.T_Flection1.Text, main.T_Flection2.Text, main.T_Flection3.Text, main.T_Flection4.Text})
            End Function
        Assert.Equal("hard disks,,,", forms("名詞", "hard disk"))
        Assert.Equal("stops,stopped,,stopping", forms("動詞", "stop"))
        Assert.Equal(",,,", forms("形容詞", "big"))
        ' "go" fills the second box with "went", so the check below shows that changing the part
        ' empties it.
        forms("動詞", "go")
        main.T_Part.Text = "名詞"                             ' a new part clears the forms
        Assert.Equal("", main.T_Flection2.Text)
    End Sub

    <Fact>
    Public Sub TranslationTools_SelectNarrowSwapAndTidyTheAlternatives()
        main.P_Add.PerformClick()
        Dim j As RichTextBox = main.T_Jword
        j.Text = "走る | 実行する | 運営する"
        j.SelectionStart = 0
        ' With the caret at 0, the first alternative is selected.
        main.SelNext.PerformClick()
        Assert.Equal("走る", j.SelectedText)
        main.SelNext.PerformClick()                          ' on from the first alternative
        Assert.Equal("実行する", j.SelectedText)
        ' The selected alternative swaps with its neighbour and stays selected. Two swaps
        ' backwards bring "実行する" to the front.
        main.ExchangeWithNext.PerformClick()
        Assert.Equal("走る | 運営する | 実行する", j.Text)
        Assert.Equal("実行する", j.SelectedText)
        main.ExchangeWitPrev.PerformClick()
        main.ExchangeWitPrev.PerformClick()
        Assert.Equal("実行する | 走る | 運営する", j.Text)
        main.Select_Renamed.PerformClick()
        Assert.Equal("実行する", j.Text)
        ' FormJword turns full-width bars into " | ", drops empty alternatives, and trims the
        ' blanks around each one.
        j.Text = " a｜b ||  c "
        main.FormJword.PerformClick()
        Assert.Equal("a | b | c", j.Text)
    End Sub

    <Fact>
    Public Sub TheTranslationMenuOpensWithAnEmptyClipboard_AndPastes()
        main.P_Add.PerformClick()
        Clipboard.Clear()
        Dim open As Action = Sub() Program.Invoke(main, "JwordContextMenuStrip_Opening", main.JwordContextMenuStrip, New ComponentModel.CancelEventArgs())
        open()
        ' Item 3 of the menu is 貼り付け. The Opening handler enables it only when the clipboard holds
        ' text.
        Dim paste As ToolStripItem = main.JwordContextMenuStrip.Items(3)
        Assert.Equal("貼り付け", paste.Text)
        Assert.False(paste.Enabled)
        Clipboard.SetText("run")
        main.T_Jword.Text = "走る | "
        ' "走る | " is five characters, so the caret sits at its end and "run" is appended there.
        main.T_Jword.SelectionStart = 5
        open()
        paste = main.JwordContextMenuStrip.Items(3)
        Assert.True(paste.Enabled)
        Program.Invoke(main, "jWordMenuItem_Click", paste, EventArgs.Empty)
        Assert.Equal("走る | run", main.T_Jword.Text)
    End Sub

    <Fact>
    Public Sub ThePropertyDialogsMenusOpenWithAnEmptyClipboard()
        Clipboard.Clear()
        Dim pasteEnabled As Object = Nothing
        Using dlg As New Dialogs(Function(f)
                                     Try
                                         Program.Invoke(f, "GlossaryNameMenu_Popup", f, EventArgs.Empty)
                                         pasteEnabled = CType(Program.Field(f, "_GlossaryNameMenu"), ContextMenu).MenuItems(3).Enabled
                                     Catch ex As Exception
                                         ' A failure inside the handler arrives wrapped, so the
                                         ' inner exception's type name is recorded. The assertion
                                         ' then fails, showing that name instead of False.
                                         pasteEnabled = ex.InnerException.GetType().Name
                                     End Try
                                     ' Cancel closes the property dialog without applying
                                     ' anything.
                                     Return DialogResult.Cancel
                                 End Function)
            main.FileProperty.PerformClick()
        End Using
        Assert.Equal(False, pasteEnabled)
    End Sub

    <Fact>
    Public Sub CapitalButton_TogglesTheFirstLetterOfEachPlainWord()
        main.P_Add.PerformClick()
        main.T_Eword.Text = "hello World McDonald"
        main.Capital.PerformClick()
        ' Words that are all lower case or have only a leading capital are toggled. "McDonald",
        ' with an inner capital, is left alone, and the result ends in a blank.
        Assert.Equal("Hello world McDonald ", main.T_Eword.Text)
    End Sub

    <Fact>
    Public Sub FirstLetters_JumpToTheEntry_SelectItsRow_AndSetTheSearchKey()
        Using dlg As New Dialogs()
            ' Typed letters on an empty store are erased.
            main.P_Capital.Text = "a"                        ' empty store: the letters are erased
            Assert.Equal("", main.P_Capital.Text)
            Add("apple", "りんご")
            Add("hard disk", "ハードディスク")
            Add("Hard-Copy", "ハードコピー")
            Add("zoo", "動物園")
            SelectRow(p, 0)
            main.P_Capital.Text = "HARD D"
            Assert.Equal("hard disk", main.T_Eword.Text)
            ' The row index is looked up in the store's own order because hyphens are ignored in
            ' sorting. This avoids assuming where "Hard-Copy" falls next to "hard disk".
            Assert.Equal(Array.IndexOf(Ewords(p).Split(","c), "hard disk"), clsDepositKeeper.Deposit(p).DepositDataGrid.CurrentRow.Index)
            Assert.Equal("hard disk", main.RetKey.Text)
            main.P_Capital.Text = "hard-c"
            Assert.Equal("Hard-Copy", main.T_Eword.Text)
            Assert.Equal("", dlg.All)
        End Using
    End Sub

    <Fact>
    Public Sub CopyToTheOtherPanel_WithTheDuplicateDialog()
        Dim s As Integer = OpenSecondary()
        Add("apple", "林檎", "名詞", secondary:=True)
        Add("apple", "りんご", "名詞")
        Add("disk", "ディスク")
        SelectRow(p, 0)
        Dim copy As ToolStripItem = TransferItem("訳語エントリをセカンダリ訳語倉庫に移送する")
        ' Each copy asks two questions: a confirmation (Yes), then the duplicate dialog. Cancel,
        ' Yes, Ignore and OK answer キャンセル, マージ, 追加 and 置き換える, giving eight dialogs in all.
        Using dlg As New Dialogs(DialogResult.Yes, DialogResult.Cancel, DialogResult.Yes, DialogResult.Yes,
                                 DialogResult.Yes, DialogResult.Ignore, DialogResult.Yes, DialogResult.OK)
            Program.Invoke(main, "sEntryMenuItem", copy, EventArgs.Empty)                 ' キャンセル
            ' After the cancelled copy, the grid is still bound to the store's own entry list.
            Assert.Same(clsDepositKeeper.Deposit(s).TerminologyItems, clsDepositKeeper.Deposit(s).DepositDataGrid.DataSource)
            Assert.Equal("林檎", Item(s, 0).Jword)
            Program.Invoke(main, "sEntryMenuItem", copy, EventArgs.Empty)                 ' マージする
            Assert.Equal("林檎 | りんご", Item(s, 0).Jword)
            Program.Invoke(main, "sEntryMenuItem", copy, EventArgs.Empty)                 ' 追加する
            Assert.Equal(2, clsDepositKeeper.Deposit(s).TerminologyItems.Count)
            Program.Invoke(main, "sEntryMenuItem", copy, EventArgs.Empty)                 ' 置き換える
            Assert.Equal("りんご,林檎 | りんご", Item(s, 0).Jword & "," & Item(s, 1).Jword)
            Assert.StartsWith("下の訳語エントリのコピーを #" & (s + 1) & " 訳語倉庫に移送します。", dlg.Seen(0))
            Assert.Equal("重複訳語エントリ", dlg.Seen(1))
            Assert.Equal(8, dlg.Seen.Count)
        End Using
        ' A drop without keys copies the entry. The source keeps "disk", and the target gains it
        ' in sort order.
        Drop(s, CType(Item(p, 1).Clone(), TerminologyItem_A))                            ' dragged over
        Assert.Equal("apple,apple,disk", Ewords(s))
        Assert.Equal("apple,disk", Ewords(p))
        Assert.False(clsDepositKeeper.ShiftKeyState)
        ' With Shift held, the keeper records ShiftKeyState, and the single Yes answers the
        ' question the drop raises.
        Using New Dialogs(DialogResult.Yes)                                               ' Shift held: the source is told to delete
            Drop(s, CType(Item(p, 1).Clone(), TerminologyItem_A), 4)
        End Using
        Assert.True(clsDepositKeeper.ShiftKeyState)
        ' What the source leaves when the move took its last entry: its grid's next selection is to reselect
        ' row DropSourceIndex -1. Once the store has entries again, a selection there shows its own row.
        For Each f As Object() In {New Object() {"DDflag", True}, New Object() {"DropSource", p}, New Object() {"DropSourceIndex", -1}}
            ' The private fields are set by name through reflection on TermDepositKeeper.
            GetType(TermDepositKeeper).GetField(CStr(f(0)), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(clsDepositKeeper, f(1))
        Next
        ' Neither selection may raise a message.
        Using dlg As New Dialogs()
            SelectRow(p, 1)
            SelectRow(p, 0)
            Assert.Equal("", dlg.All)
        End Using
        Assert.Equal(Item(p, 0).Eword, main.T_Eword.Text)
    End Sub

    <Fact>
    Public Sub TextDraggedFrom登録確認_BecomesAnEntry_EvenAfterAClickOnThatGrid()
        Add("apple", "りんご")
        ' A right click on the target grid comes first, so the drop that follows must still
        ' register the text.
        Program.Invoke(clsDepositKeeper, "sHandleMouseDown", clsDepositKeeper.Deposit(p).DepositDataGrid, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        Dim ent As New TerminologyItem_A
        ' cFormat with "N" followed by Trim turns the CRLF and the runs of blanks into "hard
        ' disk".
        ent.Eword = xtCommonSubroutine.cFormat(" hard" & vbCrLf & "  disk ", "N").Trim      ' as SourceText_MouseDown builds it
        Drop(p, ent)
        Assert.Equal("apple,hard disk", Ewords(p))
        Dim blank As New TerminologyItem_A
        blank.Eword = xtCommonSubroutine.cFormat("  ", "N").Trim                           ' a selection of blanks
        ' A selection of blanks gives an empty 原語, and dropping it still adds a third entry.
        Drop(p, blank)
        clsDepositKeeper.gCheckKeyTable()                                                   ' the key table builds
        Assert.Equal(3, clsDepositKeeper.Deposit(p).TerminologyItems.Count)
    End Sub

    <Fact>
    Public Sub ListTab_OneLinePerEntry_JumpsByFirstLetters_AndScrolls()
        Add("apple", "りんご", "名詞")
        Add("hard disk", "ハードディスク")
        Add("zoo", "動物園")
        ' Tab 1 is the list tab.
        main.MainTab.SelectTab(1)
        Dim list As RichTextBox = main.DepositTermList
        ' The caption shows the store number, counted from 1, its FileName, and the entry count in
        ' parentheses.
        Assert.Equal("訳語倉庫＃" & (p + 1) & " " & clsDepositKeeper.Deposit(p).FileName & "  (3)", main.ListName.Text)
        ' The list opens at the entry registered last. "zoo" was registered last here.
        Assert.Equal("zoo　動物園", list.Lines(0))                   ' from the entry last registered
        main.ListCaption.Text = "a"
        Assert.Equal(New String() {"apple　〔名詞〕　りんご", "hard disk　ハードディスク", "zoo　動物園", "** End of List **"},
                     New String() {list.Lines(0), list.Lines(1), list.Lines(2), list.Lines(3)})
        main.ListCaption.Text = "h"
        Assert.Equal("hard disk　ハードディスク", list.Lines(0))
        Program.Invoke(main, "DepositTermListScroll_Scroll", main.DepositTermListScroll, New ScrollEventArgs(ScrollEventType.SmallDecrement, 1, 0))
        Assert.Equal("apple　〔名詞〕　りんご", list.Lines(0))
        Program.Invoke(main, "DepositTermListScroll_Scroll", main.DepositTermListScroll, New ScrollEventArgs(ScrollEventType.SmallIncrement, 0, 1))
        Assert.Equal(list.GetFirstCharIndexFromLine(1), list.SelectionStart)
        ' A page up from the second entry stops at the top, with no message.
        main.ListCaption.Text = "ha"                                 ' a page up from the second entry
        Using dlg As New Dialogs()
            Program.Invoke(main, "DepositTermListScroll_Scroll", main.DepositTermListScroll, New ScrollEventArgs(ScrollEventType.LargeDecrement, 1, 0))
            Assert.Equal("", dlg.All)
        End Using
        Assert.Equal(0, list.SelectionStart)
    End Sub

    ' ---- the rules those tasks rest on ----

    <Fact>
    Public Sub SortOrderAndDuplicateDetection()
        ' Array slot 0 is the 原語, slot 1 the part, and slot 5 the letter flag. The other slots
        ' stay empty.
        Dim e As Func(Of String, String, String, TerminologyItem_A) = Function(w, part, letter) New TerminologyItem_A(0, {w, part, "", "", "", letter})
        Assert.Equal(0, e("e-mail", "", "").CompareTo(e("EMAIL", "", "")))
        Assert.True(e("Apple", "", "").CompareTo(e("banana", "", "")) < 0)
        Assert.True(e("zoo", "", "").CompareTo(e("Zip", "", "")) > 0)
        Add("apple", "りんご", "名詞")
        Add("apple", "アップル", "動詞")
        Add("applet", "アプレット", "名詞")
        ' The duplicate check returns the index of an entry with the same 原語, compared without
        ' case, and the same part, or -1 when there is none.
        Dim dup As Func(Of TerminologyItem_A, Integer) = Function(x) clsDepositKeeper.gIsDuplicatedEntry(p, 4, x, Nothing)
        Assert.Equal("NOUN", Item(p, dup(e("APPLE", "NOUN", ""))).part)      ' case ignored, same part
        Assert.Equal("VERB", Item(p, dup(e("apple", "VERB", ""))).part)
        Assert.Equal(-1, dup(e("apple", "ADJ", "")))                 ' another part
        ' Letter "1" makes case count, so "Apple" no longer matches "apple".
        Assert.Equal(-1, dup(e("Apple", "NOUN", "1")))               ' 大小文字を区別する
        Assert.Equal(-1, dup(e("app", "NOUN", "")))
        ' With an ewd argument that is not Nothing, only the 原語 is compared, so ADJ finds an
        ' "apple" anyway.
        Assert.Equal("apple", Item(p, clsDepositKeeper.gIsDuplicatedEntry(p, 4, e("apple", "ADJ", ""), "")).Eword)   ' with ewd, the 原語 alone
    End Sub

    <Fact>
    Public Sub InflectionRules_PlainYEDoublingIrregularPhrasal()
        Dim verb As Func(Of String, String) = Function(w)
                                                  Dim v1 As String = "", v2 As String = "", v3 As String = "", v4 As String = ""
                                                  ' gTail writes the four forms through its ByRef
                                                  ' arguments. A regular verb leaves the third one
                                                  ' empty.
                                                  clsBenchWorker.gTail(w, "動詞", v1, v2, v3, v4)
                                                  Return String.Join(",", New String() {v1, v2, v3, v4})
                                              End Function
        Assert.Equal("walks,walked,,walking", verb("walk"))
        Assert.Equal("studies,studied,,studying", verb("study"))
        Assert.Equal("plays,played,,playing", verb("play"))
        Assert.Equal("bakes,baked,,baking", verb("bake"))
        Assert.Equal("dies,died,,dying", verb("die"))
        Assert.Equal("stops,stopped,,stopping", verb("stop"))
        Assert.Equal("visits,visited,,visiting", verb("visit"))
        Assert.Equal("goes,went,gone,going", verb("go"))
        Assert.Equal("makes,made,,making", verb("make"))
        ' In phrasal verbs only the first word is inflected, with "set" doubling its t before ing.
        Assert.Equal("sets up,set up,,setting up", verb("set up"))
        Assert.Equal("looks for,looked for,,looking for", verb("look for"))
        Dim nouns As New List(Of String)
        For Each w As String In New String() {"disk", "box", "church", "city", "day", "hard disk"}
            ' Plurals add es after x and ch, turn a consonant plus y into ies, and inflect only
            ' the last word of a phrase.
            nouns.Add(xtCommonSubroutine.cAppend_S(w, "NOUN"))
        Next
        Assert.Equal("disks,boxes,churches,cities,days,hard disks", String.Join(",", nouns.ToArray()))
    End Sub

    <Fact>
    Public Sub Merge_FieldByField()
        Dim a As New TerminologyItem_A(0, {"apple", "NOUN", "りんご | 林檎", "", "3", "", "apples", "", "", "", "A", "", "ex1"})
        Dim b As New TerminologyItem_A(0, {"APPLE", "VERB", "林檎|アップル", "AP", "5", "1", "", "x", "", "", "B", "C", "ex2"})
        ' The first entry's 原語 and part win. Alternatives are merged without repeats, and empty
        ' fields are filled from the second entry.
        Dim r As TerminologyItem_A = xtCommonSubroutine.cMerge(a, b)
        ' Level keeps the first entry's 3 rather than 5. Originals join with " | ", and examples
        ' join with vbLf.
        Assert.Equal(New String() {"apple", "NOUN", "りんご | 林檎 | アップル", "AP", "3", "1", "apples", "x", "A | B", "C", "ex1" & vbLf & "ex2"},
                     New String() {r.Eword, r.part, r.Jword, r.Abbreviation, r.Level, r.Letter, r.Flection1, r.Flection2, r.Original, r.TermClass, r.Example})
        Assert.Equal("りんご | 林檎", a.Jword)                       ' the inputs stay as they were
        ' Merging an entry with itself does not repeat its example.
        Assert.Equal("ex1", xtCommonSubroutine.cMerge(a, a).Example)
    End Sub

    <Fact>
    Public Sub ListLineOptions()
        Dim ent As New TerminologyItem_A(0, {"hard disk", "NOUN", "ハードディスク | 固定ディスク", "HD", "3", "1", "hard disks", "", "", "", "JIS", "IT", "a" & vbCrLf & "b"})
        Dim opt As New TermEditListOption
        ' The default options list every field. The part shows as 〔名詞〕, the Letter flag as 大小区別,
        ' and the example's CRLF as a blank, with the line ending in vbCr.
        Assert.Equal("hard disk (HD)　〔名詞〕　[hard disks]　Lv 3　大小区別　ハードディスク | 固定ディスク　出典：JIS　分類：IT　用例：a b" & vbCr,
                     xtCommonSubroutine.cEditLineSingle(ent, opt))
        opt.ItemsIncluded = 1
        ' Zeroing each Listing flag leaves just the 原語 with its abbreviation and the 訳語.
        opt.ListingPart = 0 : opt.ListingKatuyou = 0 : opt.Listinglevel = 0 : opt.ListingLetter = 0
        opt.ListingOriginal = 0 : opt.ListingClass = 0 : opt.ListingExample = 0
        opt.EditJword = 1
        ' EditJword 1 writes the alternatives separated by 、.
        Assert.Equal("hard disk (HD)　ハードディスク、固定ディスク" & vbCr, xtCommonSubroutine.cEditLineSingle(ent, opt))
        opt.ListingExample = 1
        opt.EditItems = 1
        ' EditItems 1 puts each item on its own line, ended by vbCr.
        Assert.Equal("hard disk (HD)" & vbCr & "ハードディスク、固定ディスク" & vbCr & "用例：a b" & vbCr, xtCommonSubroutine.cEditLineSingle(ent, opt))
        ' No entry gives an empty string.
        Assert.Equal("", xtCommonSubroutine.cEditLineSingle(Nothing, opt))
    End Sub

End Class
