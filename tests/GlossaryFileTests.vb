''' <summary>
''' Glossary files, through the main window's own handlers,
''' as the menus, toolbar and store list call them. Each test works on stores it opens itself and closes
''' them again, so the running program is left with its first store in the primary panel.
''' </summary>
Public Class GlossaryFileTests
    Implements IDisposable

    ''' <summary>
    ''' Tests that restart the program reassign this field, so it is not ReadOnly. Every helper
    ''' reads it through this field and so works on the newest window.
    ''' </summary>
    Private main As FrmMain = Program.Main()
    ''' <summary>
    ''' Every sample, saved and scratch file a test makes goes directly in this folder. Several
    ''' tests assert that a store's FilePath equals it exactly, so a file written in a subfolder
    ''' would break them.
    ''' </summary>
    Private ReadOnly dir As String = Program.Scratch()

    ''' <summary>A glossary file of three entries (with one property).</summary>
    Private Function Sample(ByVal name As String, Optional ByVal eword As String = "apple") As String
        ' The glossary has three entries. The first entry's Eword is the parameter, so two files
        ' can differ ("apple" by default, "zebra" in one test). The second has an abbreviation and
        ' a Jword holding " | ". The third is a verb with Flection2. Tests count 3 entries and
        ' compare the Entries text field by field, so any change here must be matched there.
        Return Program.WriteGlossary(Path.Combine(dir, name), "テスト用語集",
            "<Term><Eword>" & eword & "</Eword><Jword>りんご</Jword><Part>NOUN</Part><Flection1>apples</Flection1></Term>" &
            "<Term><Eword>hard disk</Eword><Jword>ハードディスク | 固定ディスク</Jword><Part>NOUN</Part><Abbreviation>HD</Abbreviation></Term>" &
            "<Term><Eword>run</Eword><Jword>走る、実行する</Jword><Part>VERB</Part><Flection2>ran</Flection2></Term>")
    End Function

    ''' <summary>Calls a handler of the main window, as a click on its menu item or button does.</summary>
    Private Sub Click(ByVal handler As String)
        ' The handler is looked up by name and called with the window as sender and empty event
        ' args. A renamed handler in FrmMain therefore fails when the test runs, not when it
        ' compiles.
        Program.Invoke(main, handler, main, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Moving CurrentCell to column 0 of row n changes the list's current row as a click would.
    ''' Tests do this before a menu handler that acts on the currently selected store.
    ''' </summary>
    Private Sub SelectRow(ByVal n As Integer)
        main.TermDepositList.CurrentCell = main.TermDepositList(0, n)
    End Sub

    ''' <summary>訳語倉庫を開く from the menu: a new store in the list only, with the file read at once when one is given.</summary>
    Private Function NewStore(Optional ByVal file As String = Nothing) As Integer
        ' The first reply fills the new-store form late-bound through Object. PreRead is ticked
        ' only when a file is given, so without one the store is added empty and no file dialog
        ' follows.
        Dim replies As New List(Of Object)
        replies.Add(New Func(Of Form, DialogResult)(Function(f As Form)
                                                        Dim o As Object = f
                                                        o.PreRead.Checked = file IsNot Nothing
                                                        Return DialogResult.OK
                                                    End Function))
        ' A file chooser reply is queued only when PreRead is ticked. One reply too many or too
        ' few would put the queued answers out of step with the dialogs shown.
        If file IsNot Nothing Then replies.Add(Program.ChooseFile(file))
        Using New Dialogs(replies.ToArray())
            Click("mnuNewDeposit_Click")
        End Using
        ' The new store is taken to be the last element of Deposit. This holds only if the handler
        ' appended exactly one store.
        Return clsDepositKeeper.Deposit.Length - 1
    End Function

    ''' <summary>
    ''' Records each status line shown from now on. On Mono the store list raises SelectionChanged again when
    ''' its current row is set anew, so the bench's status replaces a read's line at once.
    ''' </summary>
    Private Function StatusLines() As List(Of String)
        ' The handler is never removed, so the list keeps every intermediate text for the rest of
        ' the test. That is why tests check it with Assert.Contains instead of reading the final
        ' Text.
        Dim said As New List(Of String)
        AddHandler main.CommonMessage.TextChanged, Sub() said.Add(main.CommonMessage.Text)
        Return said
    End Function

    ''' <summary>
    ''' Indexes point into the keeper's shared array. After a close, an old index can name another
    ''' store or fall out of range.
    ''' </summary>
    Private Function Store(ByVal n As Integer) As xtDefinition.TermDeposit
        Return clsDepositKeeper.Deposit(n)
    End Function

    ''' <summary>The store's entries as text, one field list a line.</summary>
    Private Function Entries(ByVal n As Integer) As String
        ' Each entry becomes Eword/Jword/part/Abbreviation/Flection1/Flection2, with empty fields
        ' giving adjacent slashes. For example, the sample's first entry gives
        ' "apple/りんご/NOUN//apples/". Lines are joined with vbLf only.
        Dim s As New List(Of String)
        For Each e As TerminologyItem_A In Store(n).TerminologyItems
            s.Add(e.Eword & "/" & e.Jword & "/" & e.part & "/" & e.Abbreviation & "/" & e.Flection1 & "/" & e.Flection2)
        Next
        Return String.Join(vbLf, s)
    End Function

    ''' <summary>Closes every store this test opened (訳語倉庫を閉じる) and puts store #1 back in the primary panel.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing from the end keeps the lower indexes valid while the array shrinks. Index 0 is
        ' never closed here, so the first store survives.
        While clsDepositKeeper.Deposit.Length > 1
            Program.CloseStore(clsDepositKeeper.Deposit.Length - 1)
        End While
        ' Store 0 is moved back only when another store is primary. sToPrimary is called directly,
        ' so no confirmation dialog needs an answer.
        If clsDepositKeeper.CurrentPrimary <> 0 Then Program.Invoke(main, "sToPrimary", 0)
        ' OpenForms is copied first because Close removes the form from that collection while it
        ' is being walked. This closes the panel the validation test opens.
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            If TypeOf f Is frmValidationPanel Then f.Close()
        Next
    End Sub

    <Fact>
    Public Sub NewStoreReadsAFileAtOnceAndGoesToThePrimaryPanel()
        ' One form reply ticks both PreRead and PrimaryPanel, so a single handler call creates the
        ' store, reads the file and places the store. The chooser reply answers the file dialog
        ' that follows.
        Dim file As String = Sample("s.tsc")
        Dim fill As Func(Of Form, DialogResult) = Function(f As Form)
                                                      Dim o As Object = f
                                                      o.PreRead.Checked = True
                                                      o.PrimaryPanel.Checked = True
                                                      Return DialogResult.OK
                                                  End Function
        Using dlg As New Dialogs(fill, Program.ChooseFile(file))
            Click("NewDeposit_Click")
        End Using
        Dim n As Integer = clsDepositKeeper.Deposit.Length - 1
        ' The list shows placement in column 1 ("P"), the file name in column 3 and the glossary
        ' name in column 4. The first entry also reaches the T_Eword box.
        Assert.Equal(n, clsDepositKeeper.CurrentPrimary)
        Assert.Equal("P", main.TermDepositList.Rows(n).Cells(1).Value)
        Assert.Equal("s.tsc", main.TermDepositList.Rows(n).Cells(3).Value)
        Assert.Equal(3, Store(n).TerminologyItems.Count)
        Assert.Equal("apple", main.T_Eword.Text)
    End Sub

    <Fact>
    Public Sub CloseWarnsTwiceForAChangedStore_AndRemovesIt()
        ' Setting ChangeStatus to "*" marks the store as changed, which makes closing ask a second
        ' question after the first.
        Dim n As Integer = NewStore(Sample("s.tsc"))
        clsDepositKeeper.Deposit(n).ChangeStatus = "*"
        SelectRow(n)
        ' Yes to the removal question and No to discarding changes keeps the store, so Deposit
        ' still has n + 1 elements.
        Using dlg As New Dialogs(DialogResult.Yes, DialogResult.No)
            Click("CloseDeposit_Click")
            Assert.Equal({"訳語倉庫 #" & n + 1 & "  s.tsc を訳語倉庫リストから削除します。よろしいですか？",
                          "訳語倉庫 #" & n + 1 & "  s.tsc の内容は変更されています。変更を無視して削除しますか？"}, dlg.Seen)
        End Using
        Assert.Equal(n + 1, clsDepositKeeper.Deposit.Length)
        ' Yes to both questions removes the store, and the list drops its row as well.
        Using New Dialogs(DialogResult.Yes, DialogResult.Yes)
            Click("mnuCloseDeposit_Click")
        End Using
        Assert.Equal(n, clsDepositKeeper.Deposit.Length)
        Assert.Equal(n, main.TermDepositList.Rows.Count)
        ' The loop ends only when Deposit becomes Nothing. This shows that closing the last store
        ' leaves no array at all, not an empty one.
        Do While clsDepositKeeper.Deposit IsNot Nothing                 ' every store closed
            Program.CloseStore(0)
        Loop
        Using dlg As New Dialogs()
            ' With no store open, a letter typed in P_Capital is cleared and no dialog appears;
            ' concatenating both values to "" proves both at once.
            main.P_Capital.Text = "a"                                   ' 先頭文字 with no store drops the letter
            Assert.Equal("", dlg.All & main.P_Capital.Text)
        End Using
        ' These steps rebuild the one-store primary layout before restarting. Dispose then runs
        ' against a fresh window with Deposit of length 1.
        NewStore()                                                      ' one store again, and a fresh start
        Program.Invoke(main, "sToPrimary", 0)
        main = Program.Restart()
    End Sub

    <Fact>
    Public Sub MenuToolbarAndNumberBoxPlaceAStoreInAPanel()
        ' The store starts empty, so moving it needs only the confirmation Yes. Its grid is then
        ' placed in SplitContainer3.Panel2.
        Dim n As Integer = NewStore()
        SelectRow(n)
        Using dlg As New Dialogs(DialogResult.Yes)
            Click("mnuToSecondary_Click")
            Assert.Equal("訳語倉庫＃" & n + 1 & "をセカンダリ訳語倉庫パネルに移して内容を編集します。", dlg.All)
        End Using
        Assert.Equal(n, clsDepositKeeper.CurrentSecondary)
        Assert.True(main.SplitContainer3.Panel2.Controls.Contains(Store(n).DepositDataGrid))
        Using dlg As New Dialogs(DialogResult.Yes)
            Click("ToPrimary_Click")
        End Using
        Assert.Equal(n, clsDepositKeeper.CurrentPrimary)
        Assert.Equal("P", main.TermDepositList.Rows(n).Cells(1).Value)
        ' No reply is queued. A store that is already primary gets only the information message,
        ' with no question.
        Using dlg As New Dialogs()
            Click("ToPrimary_Click")
            Assert.Equal("訳語倉庫＃" & n + 1 & "は既にプライマリ訳語倉庫パネルに配置されています。", dlg.All)
        End Using
        ' Choosing index 0 in the S_DepositNo box makes store 0 secondary and leaves the primary
        ' store unchanged.
        main.S_DepositNo.SelectedIndex = 0
        Assert.Equal(0, clsDepositKeeper.CurrentSecondary)
        Assert.Equal(n, clsDepositKeeper.CurrentPrimary)
    End Sub

    <Fact>
    Public Sub DroppingAStoreRowOnAnEmptyPanelPlacesIt()
        Dim n As Integer = NewStore()
        Assert.Equal(-1, clsDepositKeeper.CurrentSecondary)
        ' The data object carries the format "TermDepositList" with the row index n. DragEnter
        ' must set Effect to Move before DragDrop places the store.
        Dim drop As New DragEventArgs(New DataObject("TermDepositList", n), 0, 0, 0, DragDropEffects.Move, DragDropEffects.None)
        ' OnDragEnter and OnDragDrop are protected Control methods. Calling them by name raises
        ' the panel's drag events as a real drag would.
        Program.Invoke(main.SplitContainer3.Panel2, "OnDragEnter", drop)
        Assert.Equal(DragDropEffects.Move, drop.Effect)
        Program.Invoke(main.SplitContainer3.Panel2, "OnDragDrop", drop)
        Assert.Equal(n, clsDepositKeeper.CurrentSecondary)
    End Sub

    <Fact>
    Public Sub SelectingAStoreRowMakesItCurrent()
        Dim n As Integer = NewStore(Sample("s.tsc"))
        ' Selecting row 0 first makes the following selection of row n a real change of row, so
        ' the selection handling runs.
        SelectRow(0)
        SelectRow(n)
        Assert.Equal(n, clsDepositKeeper.CurrentDeposit)
        ' A store in neither panel leaves the bench unusable, which the status line reports.
        ' RetrievedDeposit starts with the store number, file name and entry count (3).
        Assert.Equal("作業台：現在使用不可。作業台はプライマリまたはセカンダリ訳語倉庫が対象です。", main.CommonMessage.Text)
        Assert.StartsWith("訳語倉庫＃" & n + 1 & " s.tsc (3)", main.RetrievedDeposit.Text)
        SelectRow(0)
        Assert.Equal(0, clsDepositKeeper.CurrentDeposit)
    End Sub

    <Fact>
    Public Sub ReadFromTheMenu_GivesEntriesPropertiesAndFileName()
        ' The store is empty, so the read asks no occupied-store question and only the file dialog
        ' needs a reply.
        Dim n As Integer = NewStore()
        Dim file As String = Sample("s.tsc")
        SelectRow(n)
        Dim said As List(Of String) = StatusLines()
        Using dlg As New Dialogs(Program.ChooseFile(file))
            Click("mnuReadSource_Click")
        End Using
        Assert.Contains("読み込まれた訳語エントリ数　：　3", said)
        ' Entries keep the file's order and fields, and properties come from the file head.
        ' FilePath is the folder without a trailing separator, and ChangeStatus is empty because
        ' the store matches its file.
        Assert.Equal("apple/りんご/NOUN//apples/" & vbLf & "hard disk/ハードディスク | 固定ディスク/NOUN/HD//" & vbLf & "run/走る、実行する/VERB///ran", Entries(n))
        Assert.Equal("テスト用語集", Store(n).Label.GlossaryName)
        Assert.Equal("s.tsc", Store(n).FileName)
        Assert.Equal(dir, Store(n).FilePath)
        Assert.Equal("", Store(n).ChangeStatus)
        Assert.Equal("テスト用語集", main.TermDepositList.Rows(n).Cells(4).Value)
    End Sub

    <Fact>
    Public Sub ReadIntoAnOccupiedStore_CancelKeeps_NoAppends_YesReplaces()
        ' Reading t.tsc into a store that holds s.tsc shows a second dialog, the occupied
        ' question. Cancel leaves the entries and file name as they were.
        Dim n As Integer = NewStore(Sample("s.tsc"))
        Dim other As String = Sample("t.tsc", "zebra")
        SelectRow(n)
        Using dlg As New Dialogs(Program.ChooseFile(other), DialogResult.Cancel)
            Click("ReadSource_Click")
            Assert.StartsWith("訳語倉庫＃" & n + 1 & "は他の訳語集が使用中です。", dlg.Seen(1))
        End Using
        Assert.Equal(3, Store(n).TerminologyItems.Count)
        Assert.Equal("s.tsc", Store(n).FileName)
        ' The label is changed first to show that No (append) keeps the store's own properties.
        ' The count then grows 3 + 3 = 6, "zebra" lands at index 5, and the store is marked
        ' changed.
        Store(n).Label.GlossaryName = "残す"
        Using New Dialogs(Program.ChooseFile(other), DialogResult.No)
            Click("ReadSource_Click")
        End Using
        Assert.Equal(6, Store(n).TerminologyItems.Count)
        Assert.Equal("zebra", CType(Store(n).TerminologyItems(5), TerminologyItem_A).Eword)
        Assert.Equal("残す", Store(n).Label.GlossaryName)
        Assert.Equal("*", Store(n).ChangeStatus)
        Dim memo As String = Path.Combine(dir, "memo.txt")
        System.IO.File.WriteAllText(memo, "apple" & vbTab & "りんご")
        ' After an empty glossary is appended, FileName becomes "e.tsc". The non-glossary memo
        ' leaves it unchanged. In both cases the grid stays bound to the same TerminologyItems
        ' object.
        For Each f As String In {Program.WriteGlossary(Path.Combine(dir, "e.tsc"), "", ""), memo}   ' no entries; no glossary
            Using New Dialogs(Program.ChooseFile(f), DialogResult.No)
                Click("ReadSource_Click")
            End Using
            Assert.Same(Store(n).TerminologyItems, Store(n).DepositDataGrid.DataSource)
            Assert.Equal("e.tsc", Store(n).FileName)
        Next
        ' Yes replaces the store: it holds t.tsc's 3 entries, takes the file's glossary name and
        ' clears the changed mark.
        Using New Dialogs(Program.ChooseFile(other), DialogResult.Yes)
            Click("ReadSource_Click")
        End Using
        Assert.Equal(3, Store(n).TerminologyItems.Count)
        Assert.Equal("テスト用語集", Store(n).Label.GlossaryName)
        Assert.Equal("", Store(n).ChangeStatus)
    End Sub

    ''' <summary>Read over an occupied store with はい (replace): the store is emptied, and the store list still selects.</summary>
    <Fact>
    Public Sub AFileThatIsNoGlossary_IsNotRead()
        ' Replacing empties the store before the file is parsed. A parse failure therefore leaves
        ' 0 entries, and selecting another row afterwards still works.
        Dim n As Integer = NewStore(Sample("s.tsc"))
        Dim file As String = Path.Combine(dir, "memo.txt")
        System.IO.File.WriteAllText(file, "apple" & vbTab & "りんご")
        SelectRow(n)
        Dim said As List(Of String) = StatusLines()
        Using New Dialogs(Program.ChooseFile(file), DialogResult.Yes)
            Click("mnuReadSource_Click")
        End Using
        Assert.Contains("XML文書の解析でエラーが発見されたため訳語集は読み込まれませんでした。", said)
        Assert.Equal(0, Store(n).TerminologyItems.Count)
        SelectRow(0)
        Assert.Equal(0, clsDepositKeeper.CurrentDeposit)
    End Sub

    <Fact>
    Public Sub OverwriteWritesTheChangedStoreToItsFile_WhateverItsExtension()
        ' The same sample is saved under two extensions. Reading each back as XML shows that
        ' overwrite writes XML whatever the extension.
        For Each name As String In {"s.tsc", "s.txt"}
            Dim n As Integer = NewStore(Sample(name))
            SelectRow(n)
            ' No reply is queued. An unchanged store gets only the no-changes message, and no
            ' question.
            Using dlg As New Dialogs()
                Click("mnuSaveSource_Click")
                Assert.Equal("訳語倉庫＃" & n + 1 & "の内容は変更されていません。", dlg.All)
            End Using
            Store(n).Label.Publisher = "出版社"
            clsDepositKeeper.Deposit(n).ChangeStatus = "*"
            Dim said As List(Of String) = StatusLines()
            Using dlg As New Dialogs(DialogResult.Yes)
                Click("SaveSource_Click")
                Assert.Equal("訳語倉庫 #" & n + 1 & " （" & name & "）を上書き保存します。", dlg.All)
            End Using
            Assert.Contains("上書き完了　訳語エントリ数：　3", said)
            Assert.Equal("", Store(n).ChangeStatus)
            Dim x As New XmlDocument
            ' gReadSourceFile returns the entry count. The head read back carries the edited
            ' publisher and a program name of "TermEdit " plus CurrentVersion plus a suffix.
            Assert.Equal(3, x.gReadSourceFile(New Collector(New List(Of TerminologyItem_A)), 0, Path.Combine(dir, name), main.CommonProgressBar))
            Assert.Equal("出版社", x.Publisher)
            Assert.Equal("TermEdit " & main.CurrentVersion & "【試用版】", x.ProgramName)
        Next
    End Sub

    <Fact>
    Public Sub SaveAsThenCloseAndReadAgain_GivesTheSameEntriesAndProperties()
        Dim n As Integer = NewStore(Sample("s.tsc"))
        Dim a As String = Path.Combine(dir, "a.tsc")
        ' The label values include "|" and a CRLF, to show that both survive a save and a reread.
        Dim label() As String = {"名", "文書|2", "分類", "内容" & vbCrLf & "2行目", "編集", "発行", "履歴", "メモ"}
        With Store(n).Label
            .GlossaryName = label(0) : .OriginalDocument = label(1) : .ApplicationField = label(2) : .GlossaryComment = label(3)
            .Editors = label(4) : .Publisher = label(5) : .History = label(6) : .EditorsMemo = label(7)
        End With
        Dim kept As String = Entries(n)
        SelectRow(n)
        Dim said As List(Of String) = StatusLines()
        Using New Dialogs(Program.ChooseFile(a))
            ' Save As writes a.tsc, reports 3 entries and renames the store to its new file.
            Click("mnuSaveAs_Click_1")
        End Using
        Assert.Contains("書込み完了　訳語エントリ数：　3", said)
        Assert.Equal("a.tsc", Store(n).FileName)
        ' saving re-lists the stores; the store's row stays the current one
        Using New Dialogs(DialogResult.Yes)
            ' One Yes is enough to close, because saving cleared the changed mark and so no
            ' discard question comes.
            Click("mnuCloseDeposit_Click")
        End Using
        Assert.Equal(n, clsDepositKeeper.Deposit.Length)

        n = NewStore(a)
        Assert.Equal(kept, Entries(n))
        With Store(n).Label
            Assert.Equal(label, { .GlossaryName, .OriginalDocument, .ApplicationField, .GlossaryComment, .Editors, .Publisher, .History, .EditorsMemo})
        End With
        ' over the store's own file, named as the program keeps it (FilePath & "\" & FileName)
        File.Delete(a)
        Using dlg As New Dialogs()
            ' gSaveAS is called directly with a path built from FilePath, "\" and FileName. It
            ' shows no dialog and recreates the deleted file.
            clsDepositKeeper.gSaveAS(n, Store(n).FilePath & "\" & Store(n).FileName)
            Assert.Equal("", dlg.All)
        End Using
        Assert.True(File.Exists(a))
        ' another extension is written as XML too
        Using New Dialogs(Program.ChooseFile(Path.Combine(dir, "b.txt")))
            Click("SaveAs_Click")
        End Using
        ' b.txt was written by Save As and reads back as XML with 3 entries.
        Assert.Equal(3, clsXmlDocument.gReadSourceFile(New Collector(New List(Of TerminologyItem_A)), 0, Path.Combine(dir, "b.txt"), main.CommonProgressBar))
    End Sub

    <Fact>
    Public Sub SavedAsTwh_ReadsBackWithTheSameEntriesAndProperties_AndAnOverwriteKeepsTheEdit()
        Dim n As Integer = NewStore(Sample("s.tsc"))
        Dim x As String = Path.Combine(dir, "x.twh")
        Store(n).Label.History = "履歴"
        Dim kept As String = Entries(n)
        ' A .twh target is written by gSaveAS. Reopening it gives the same entries and label, with
        ' ChangeStatus empty.
        clsDepositKeeper.gSaveAS(n, x)
        Assert.True(File.Exists(x))
        Program.CloseStore(n)
        n = NewStore(x)
        Assert.Equal(kept, Entries(n))
        Assert.Equal({"テスト用語集", "履歴"}, {Store(n).Label.GlossaryName, Store(n).Label.History})
        Assert.Equal("", Store(n).ChangeStatus)
        Store(n).Label.Publisher = "出版社"
        clsDepositKeeper.Deposit(n).ChangeStatus = "*"
        SelectRow(n)
        ' Overwriting the reopened .twh store keeps the new publisher, as the next reopen shows.
        Using New Dialogs(DialogResult.Yes)
            Click("SaveSource_Click")
        End Using
        Program.CloseStore(n)
        n = NewStore(x)
        Assert.Equal("出版社", Store(n).Label.Publisher)
        Assert.Equal(kept, Entries(n))
        ' a .twh file that sSiriarize did not write is not read
        File.Copy(Path.Combine(dir, "s.tsc"), Path.Combine(dir, "g.twh"))
        ' gLoadXMLSource returns -1 for a glossary XML file given the .twh extension. It loads
        ' into a fresh empty store.
        Assert.Equal(-1, clsDepositKeeper.gLoadXMLSource(NewStore(), Path.Combine(dir, "g.twh")))
    End Sub

    <Fact>
    Public Sub PropertiesShowTheStore_AndOKKeepsTheEdits()
        Dim n As Integer = NewStore(Sample("s.tsc"))
        Dim shown As String = ""
        SelectRow(n)
        ' This reply only reads three fields of the property form and cancels. Cancel leaves
        ' ChangeStatus empty.
        Dim look As Func(Of Form, DialogResult) = Function(f As Form)
                                                      Dim o As Object = f
                                                      shown = o.NoOfEntries.Text & " " & o.FilePath.Text & " " & o.GlossaryName.Text
                                                      Return DialogResult.Cancel
                                                  End Function
        Using New Dialogs(look)
            Click("FileProperty_Click")
        End Using
        ' The shown path joins the folder and file name with "\".
        Assert.Equal("3 " & dir & "\s.tsc テスト用語集", shown)
        Assert.Equal("", Store(n).ChangeStatus)
        ' Clicking Command1 and returning OK keeps the edits. The store is marked changed, and
        ' list column 4 shows the new name.
        Dim edit As Func(Of Form, DialogResult) = Function(f As Form)
                                                      Dim o As Object = f
                                                      o.GlossaryName.Text = "新しい名前"
                                                      o.EditorsMemo.Text = "メモ"
                                                      o.Command1.PerformClick()
                                                      Return DialogResult.OK
                                                  End Function
        Using New Dialogs(edit)
            Click("mnuFileProperty_Click_1")
        End Using
        Assert.Equal("新しい名前", Store(n).Label.GlossaryName)
        Assert.Equal("メモ", Store(n).Label.EditorsMemo)
        Assert.Equal("*", Store(n).ChangeStatus)
        Assert.Equal("新しい名前", main.TermDepositList.Rows(n).Cells(4).Value)
    End Sub

    <Fact>
    Public Sub ValidateListsNoErrorForAGoodFile_AndTheErrorsOfABrokenOne()
        Dim good As String = Sample("s.tsc")
        Dim bad1 As String = Path.Combine(dir, "bad1.tsc")
        Dim bad2 As String = Path.Combine(dir, "bad2.tsc")
        File.WriteAllText(bad1, File.ReadAllText(good).Replace("<Flection1>apples</Flection1>", "<Flection1>apples</Flection1><Bogus/>"))
        File.WriteAllText(bad2, File.ReadAllText(good).Replace("</Terms>", ""))
        Click("mnuVerify_Click")
        ' Single fails if no panel or more than one is open. This is why Dispose closes any
        ' validation panel left open.
        Dim panel As frmValidationPanel = Application.OpenForms.OfType(Of frmValidationPanel).Single()
        Assert.Equal({"xtSchema.xsd", "xtHeadTypeA.xsd", "xtTermTypeA.xsd"}, panel.FileList.Items.Cast(Of String))
        Dim result As String = ""
        For Each file As String In {good, bad1, bad2}
            Using New Dialogs(Program.ChooseFile(file))
                Program.Invoke(panel, "Button1_Click", panel, EventArgs.Empty)
            End Using
            ' Results are joined with "|". Split therefore yields four parts, and the last one is
            ' empty.
            result &= panel.ValResult.Text & "|"
        Next
        Dim parts() As String = result.Split("|"c)
        Assert.Equal("検証エラーはありません。", parts(0).Trim())
        Assert.Matches("^行 2, 列 \d+: .*Bogus.*\n1 件のエラーがあります。$", parts(1).Trim())
        Assert.Matches("^行 2, 列 \d+: .*\n1 件のエラーがあります。$", parts(2).Trim())
    End Sub

    <Fact>
    Public Sub FilesOnTheCommandLineOpenInStoresOfTheirOwn()
        Dim file As String = Sample("s.tsc")
        Dim missing As String = Path.Combine(dir, "none.tsc")
        Using dlg As New Dialogs()
            ' The existing file loads into store 0. The missing one gives a single message ending
            ' in vbCr and its path. The second store is a work store without a file, and neither
            ' panel is assigned.
            main = Program.Restart(file, missing)
            Assert.Equal("指定されたファイルがありません。" & vbCr & missing, dlg.All)
        End Using
        Try
            Assert.Equal(2, clsDepositKeeper.Deposit.Length)
            Assert.Equal("s.tsc", Store(0).FileName)
            Assert.Equal(3, Store(0).TerminologyItems.Count)
            Assert.Equal("テスト用語集", Store(0).Label.GlossaryName)
            Assert.Equal("<作業用 #2>", Store(1).FileName)
            Assert.Equal(-1, clsDepositKeeper.CurrentPrimary)
            Assert.Equal(-1, clsDepositKeeper.CurrentSecondary)
        Finally
            ' back to one store without a file, in the primary panel, for the next start
            SelectRow(0)
            ' Closing store 0 leaves the work store. It is then made primary and the program
            ' restarted, so later tests start from one store.
            Using New Dialogs(DialogResult.Yes, DialogResult.Yes)
                Click("mnuCloseDeposit_Click")
            End Using
            Program.Invoke(main, "sToPrimary", 0)
            main = Program.Restart()
        End Try
    End Sub

    <Fact>
    Public Sub QuitWithAChangedStore_NoKeepsTheProgramOpen()
        ' The quit prompt counts 1 changed store. No keeps the window alive.
        Dim n As Integer = NewStore()
        clsDepositKeeper.Deposit(n).ChangeStatus = "*"
        Using dlg As New Dialogs(DialogResult.No)
            Click("mnuEndApplication_Click_1")
            Assert.Equal("変更されている訳語倉庫が 1個存在します。" & vbCrLf & vbCrLf & "これらの変更をすべて保存しないで終了しますか？", dlg.All)
        End Using
        Assert.False(main.IsDisposed)
        Dim closing As New System.ComponentModel.CancelEventArgs
        Using New Dialogs(DialogResult.No)
            ' The Closing handler is given CancelEventArgs. It sets Cancel when the answer is No,
            ' so the close is stopped.
            Program.Invoke(main, "frmMain_Closing", main, closing)
        End Using
        Assert.True(closing.Cancel)
        Assert.False(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheNextStartReopensTheStoresInTheirPanels()
        Dim n As Integer = NewStore(Sample("s.tsc"))
        ' sToSecondary is called directly, without a dialog. Restarting with no arguments reopens
        ' the stores in their panels and shows no message.
        Program.Invoke(main, "sToSecondary", n)
        Using dlg As New Dialogs()
            main = Program.Restart()
            Assert.Equal("", dlg.All)
        End Using
        Try
            Assert.Equal(n + 1, clsDepositKeeper.Deposit.Length)
            Assert.Equal("s.tsc", Store(n).FileName)
            Assert.Equal(3, Store(n).TerminologyItems.Count)
            Assert.Equal(0, clsDepositKeeper.CurrentPrimary)
            Assert.Equal(n, clsDepositKeeper.CurrentSecondary)
        Finally
            ' the settings go back to one store without a file
            Dispose()
            ' Dispose resets the stores and panels before the final restart, so the next start
            ' again finds one store without a file.
            main = Program.Restart()
        End Try
    End Sub

    ''' <summary>The 26 entry fields in the slot order of TerminologyItem_A(0, arr).</summary>
    Private Shared Function Slots(ByVal e As TerminologyItem_A) As String()
        ' Assert.Equal(v, Slots(...)) compares position by position. It holds only while this
        ' order matches the index each field takes in the constructor's array.
        Return {e.Eword, e.part, e.Jword, e.Abbreviation, e.Level, e.Letter, e.Flection1, e.Flection2, e.Flection3, e.Flection4,
                e.Original, e.TermClass, e.Example, e.Pattern, e.Priority, e.AnotherForm, e.Particle1, e.Particle2,
                e.Meaning1, e.Meaning2, e.Meaning3, e.Stat1, e.Stat2, e.Stat3, e.Stat4, e.Stat5}
    End Function

    <Fact>
    Public Sub XmlSource_RoundTripsEveryFieldAndProperty_ABrokenFileGivesMinusOne_ARefusedEntryMinusTwo()
        ' Every value holds the XML special characters <&>"' to check that they are escaped and
        ' read back exactly.
        Dim v(25) As String
        For i As Integer = 0 To 25
            v(i) = "値" & i & " <&>""'"
        Next
        ' Leading and trailing spaces, mixed line ends with a tab, and an all-space value are all
        ' expected back unchanged.
        v(0) = "  apple  " : v(2) = "a" & vbCrLf & "b" & vbLf & "c" & vbCr & vbTab & "d" : v(12) = "   "
        Dim bar As ToolStripProgressBar = main.CommonProgressBar
        Dim file As String = Path.Combine(dir, "r.tsc")
        Dim w As New XmlDocument With {.ProgramName = "TermEdit 1.0【試用版】", .TermFormat = "a",
            .GlossaryName = "名1", .OriginalDocument = "文書 | 2", .ApplicationField = "分類", .GlossaryComment = "内容" & vbCrLf & "2行目",
            .Editors = "編集", .Publisher = "発行", .History = "履歴", .EditorsMemo = " メモ ", .XmlComment = {"古いコメント"}}
        ' The second entry is built from a one-element array, so only its first slot is set.
        w.gWriteSourceFile(New ArrayList({New TerminologyItem_A(0, v), New TerminologyItem_A(0, {"banana"})}), file, bar)

        Dim r As New XmlDocument
        Dim got As New List(Of TerminologyItem_A)
        Assert.Equal(2, r.gReadSourceFile(New Collector(got), 0, file, bar))
        Assert.Equal(v, Slots(got(0)))
        Assert.Equal("banana", got(1).Eword)
        Assert.Equal({"TermEdit 1.0【試用版】", "a", "名1", "文書 | 2", "分類", "内容" & vbCrLf & "2行目", "編集", "発行", "履歴", " メモ "},
                     {r.ProgramName, r.TermFormat, r.GlossaryName, r.OriginalDocument, r.ApplicationField, r.GlossaryComment, r.Editors, r.Publisher, r.History, r.EditorsMemo})
        ' A single comment comes back, starting with the writer's own header. The "古いコメント" given
        ' to the writer is not returned.
        Assert.StartsWith("xTerminology 訳語集ソースファイル / TermEdit 1.0【試用版】 / ", r.XmlComment.Single())
        Assert.False(bar.Visible)

        ' not well-formed, and well-formed but no glossary: -1, with the properties of the last read cleared
        IO.File.WriteAllText(Path.Combine(dir, "bad.tsc"), IO.File.ReadAllText(file).Replace("</Terms>", ""))
        IO.File.WriteAllText(Path.Combine(dir, "other.xml"), "<?xml version=""1.0""?><TermWarehouse><Head/></TermWarehouse>")
        got.Clear()
        ' A file that is not well-formed gives -1. It also clears the properties of the earlier
        ' read: GlossaryName becomes "" and XmlComment becomes Nothing.
        Assert.Equal(-1, r.gReadSourceFile(New Collector(got), 0, Path.Combine(dir, "bad.tsc"), bar))
        Assert.Equal("", r.GlossaryName)
        Assert.Null(r.XmlComment)
        ' A well-formed XML file whose root is not a glossary also gives -1, and nothing is added
        ' to the list.
        Assert.Equal(-1, r.gReadSourceFile(New Collector(got), 0, Path.Combine(dir, "other.xml"), bar))
        Assert.Empty(got)
        ' the keeper refuses the second entry
        Assert.Equal(-2, r.gReadSourceFile(New Collector(got, 1), 0, file, bar))
        Assert.Single(got)
    End Sub
End Class

''' <summary>Takes the entries gReadSourceFile adds, as the keeper's gAdd does; refuses them past a limit.</summary>
Public Class Collector
    ''' <summary>
    ''' The caller's list is stored itself, so entries added here are visible to the test that
    ''' passed it.
    ''' </summary>
    Private ReadOnly items As List(Of TerminologyItem_A)
    Private ReadOnly limit As Integer

    ''' <summary>
    ''' The default limit of Integer.MaxValue means the collector does not refuse entries unless a
    ''' limit is given.
    ''' </summary>
    Public Sub New(ByVal items As List(Of TerminologyItem_A), Optional ByVal limit As Integer = Integer.MaxValue)
        Me.items = items
        Me.limit = limit
    End Sub

    ''' <summary>
    ''' The depo argument is ignored. The result is the new count, or -1 once the count has reached
    ''' the limit.
    ''' </summary>
    Public Function gAdd(ByVal depo As Integer, ByVal entry As TerminologyItem_A) As Integer
        If items.Count >= limit Then Return -1
        items.Add(entry)
        Return items.Count
    End Function
End Class
