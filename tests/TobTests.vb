''' <summary>
''' TOBファイルを作成する and the inflection dictionary of 登録確認 and the options: TobFileManager and cTobErrorMessage.
''' </summary>
Public Class TobTests

    ''' <summary>An entry: 原語, 品詞, 訳語, then 語尾変化 1-4.</summary>
    Private Shared Function Entry(ByVal eword As String, ParamArray flections() As String) As TerminologyItem_A
        ' The first six fields are eword, "VERB", eword & "の訳" and three empty strings, so the
        ' forms passed start at the seventh field. Entry("run", "runs", "ran", "", "running")
        ' therefore fills 語尾変化 1-4 with runs, ran, an empty slot and running. An entry with no
        ' forms ends after six fields.
        Dim v As New List(Of String) From {eword, "VERB", eword & "の訳", "", "", ""}
        v.AddRange(flections)
        Return New TerminologyItem_A(0, v.ToArray())
    End Function

    ''' <summary>A TOB written with the library's writer: run/ran and see/saw, and the noun saw/saws.</summary>
    Private Shared Function WriteDictionary(ByVal fname As String) As String
        Dim tob As New TobFileManager
        tob.gOpenNew(fname, 3)
        ' run leaves 語尾変化3 empty. The read-back tests expect no empty string in its forms, so
        ' empty slots are not returned.
        tob.gAdd(Entry("run", "runs", "ran", "", "running"))
        tob.gAdd(Entry("see", "sees", "saw", "seen", "seeing"))
        ' saw has only one form, saws. Because see's entry also holds saw, gGetFlection("saw")
        ' draws on two entries, see first and then saw, in the order they are added here.
        tob.gAdd(Entry("saw", "saws"))
        ' The file is opened with gOpenOld in the tests only after gClose has returned.
        tob.gClose()
        Return fname
    End Function

    <Fact>
    Public Sub WriteTob_WritesTheHeaderAndEntries_AndSkipsAnEntryWithoutEword()
        Dim main As FrmMain = Program.Main()
        Dim fname As String = Path.Combine(Program.Scratch(), "x.tob")
        Using New Dialogs(DialogResult.OK)
            ' The menu opens a new store and appends it to Deposit, so its index is Length - 1.
            Program.Invoke(main, "mnuNewDeposit_Click", main, EventArgs.Empty)
        End Using
        Dim depo As Integer = clsDepositKeeper.Deposit.Length - 1
        clsDepositKeeper.Deposit(depo).Label.GlossaryName = "テスト用語集"
        clsDepositKeeper.Deposit(depo).Label.EditorsMemo = "メモ"
        clsDepositKeeper.gAdd(depo, Entry("run", "runs", "ran", "", "running"))
        ' An entry with an empty 原語 is stored but left out of the TOB. The write reports it as one
        ' ignored entry in the last message box.
        clsDepositKeeper.gAdd(depo, Entry(""))
        clsDepositKeeper.gAdd(depo, Entry("drive", "drives", "drove", "driven", "driving"))
        ' Selects the new store's row in the list. The write command is then run on this store and
        ' records TobPath on it.
        main.TermDepositList.CurrentCell = main.TermDepositList(0, depo)
        ' Only the options form is answered through this function; any other form passed to it
        ' gets Cancel. Both permits are checked so the header read back below shows them as True.
        Dim permit As Func(Of Form, DialogResult) = Function(f)
                                                         Dim o As frmSelectTobOption = TryCast(f, frmSelectTobOption)
                                                         If o Is Nothing Then Return DialogResult.Cancel
                                                         o.PermitExtract.Checked = True
                                                         o.PermitList.Checked = True
                                                         Return DialogResult.OK
                                                     End Function
        ' The replies are consumed in order: the options dialog, the file dialog choosing fname,
        ' then OK to the message box.
        Using dlg As New Dialogs(permit, Program.ChooseFile(fname), DialogResult.OK)
            Program.Invoke(main, "mnuWriteTOB_Click", main, EventArgs.Empty)
            Assert.Equal("原語の指定がないエントリが 1 件ありました。このエントリは無視しました。", dlg.Seen.Last())
        End Using
        Assert.Equal("TOBの作成完了", main.CommonMessage.Text)
        Assert.Equal(fname, clsDepositKeeper.Deposit(depo).TobPath)

        Dim tob As New TobFileManager
        Assert.Equal(0, tob.gOpenOld(fname))
        ' ProductType and Abbreviation are not set by the test. The header still reads them back
        ' as False and True.
        Assert.Equal({False, True, True, True}, {tob.ProductType, tob.PermitExtract, tob.PermitList, tob.Abbreviation})
        ' The version stored in the header is the running form's CurrentVersion with "/Aa"
        ' appended.
        Assert.Equal(main.CurrentVersion & "/Aa", tob.Version)
        Assert.Equal({"テスト用語集", "メモ"}, {tob.GlossaryName, tob.EditorsMemoHD2})
        ' The word asked for comes first, followed by the eword and the non-empty forms of each
        ' entry holding it. For "ran" that gives run, runs and running; the empty 語尾変化3 is
        ' dropped. For "driven", driven is not listed again among drive's forms.
        Assert.Equal({"ran", "run", "runs", "running"}, tob.gGetFlection("ran"))
        Assert.Equal({"driven", "drive", "drives", "drove", "driving"}, tob.gGetFlection("driven"))

        ' Closing the store asks two questions, both answered Yes.
        Using New Dialogs(DialogResult.Yes, DialogResult.Yes)
            Program.Invoke(main, "sCloseDeposit")
        End Using
    End Sub

    ''' <summary>Presses 参照 in the options dialog and picks fname in the file dialog it opens.</summary>
    Private Shared Function Reference(ByVal o As frmMainOption, ByVal fname As String) As String
        ' PerformClick on 参照 blocks until the file dialog it opens is closed. A timer therefore
        ' polls every 150 ms for a visible modal form other than the options dialog, stops itself
        ' and answers that form with ChooseFile.
        Using t As New Timer With {.Interval = 150}
            AddHandler t.Tick, Sub()
                                   For Each d As Form In Application.OpenForms
                                       If d IsNot o AndAlso d.Modal AndAlso d.Visible Then t.Stop() : Program.ChooseFile(fname)(d) : Exit For
                                   Next
                               End Sub
            t.Start()
            o.DicChangeButton.PerformClick()
        End Using
        ' The status label after the choice is the result: an empty string for a readable TOB.
        Return o.FlictionDicError.Text
    End Function

    <Fact>
    Public Sub Reference_ShowsTheDictionaryStatus_AndTheChosenDictionaryIsOpenedAgainAtStart()
        Dim main As FrmMain = Program.Main()
        Dim dir As String = Program.Scratch()
        Dim good As String = WriteDictionary(Path.Combine(dir, "x.tob"))
        ' A plain text file with a .tob name, used to get the "not a TOB" status.
        File.WriteAllText(Path.Combine(dir, "text.tob"), "run ran")
        Dim shown As New List(Of String)
        Dim choose As Func(Of Form, DialogResult) = Function(f)
                                                        Dim o As frmMainOption = CType(f, frmMainOption)
                                                        shown.Add(o.FlictionDicError.Text)
                                                        o.OptBuiltIn.Checked = True
                                                        shown.Add(Reference(o, Path.Combine(dir, "text.tob")))
                                                        shown.Add(Reference(o, good))
                                                        o.OK_Button.PerformClick()
                                                        Return DialogResult.OK
                                                    End Function
        ' The saved dictionary path is kept so the Finally block can restore it and reopen it.
        Dim before As String = clsConfirmOption.SourceFlectionDic
        Try
            ' A saved dictionary that is gone, opened as the start opens it.
            clsConfirm.gOpenFlectionDictionary(Path.Combine(dir, "none.tob"))
            Using New Dialogs(choose)
                Program.Invoke(main, "sShowOptionPanel", 1)
            End Using
            ' The three statuses are for the missing file, then text.tob, then the good TOB. The
            ' empty last status shows the good file was accepted.
            Assert.Equal({"活用語尾取得用辞書が見つかりません。", "TOBファイルではありません。", ""}, shown)
            Assert.Equal("活用語尾の取得：　指定の辞書から", main.FlectionDic.Text)

            ' After the restart the option reads 1 (from the chosen dictionary), the status is 0
            ' and the open dictionary is good. So OK in the options dialog saved the choice that
            ' the start then reopens.
            Program.Restart()
            Assert.Equal({1, 0}, {CInt(clsConfirmOption.SourceFlection), clsConfirm.Status})
            Assert.Equal(good, clsConfirm.CurrentDic)
        Finally
            ' Puts the option and the dictionary back so later tests start with the settings they
            ' found.
            clsConfirmOption.SourceFlection = 0
            clsConfirmOption.SourceFlectionDic = before
            clsConfirm.gOpenFlectionDictionary(before)
        End Try
    End Sub

    <Fact>
    Public Sub Confirm_WithTheDictionary_FindsRunFromRan()
        Dim main As FrmMain = Program.Main()
        Dim before As String = clsConfirmOption.SourceFlectionDic
        Using New Dialogs(DialogResult.OK)
            Program.Invoke(main, "mnuNewDeposit_Click", main, EventArgs.Empty)
        End Using
        Dim depo As Integer = clsDepositKeeper.Deposit.Length - 1
        clsDepositKeeper.gInsert(depo, Entry("run"), 0, False)
        ' Items in the checked list read "<index + 1>. <FileName>". Checking this store's item
        ' adds it to the stores searched by the confirmation.
        Dim row As Integer = main.DepositCheckedList.FindStringExact(depo + 1 & ". " & clsDepositKeeper.Deposit(depo).FileName)
        main.DepositCheckedList.SetItemChecked(row, True)
        Try
            ' With SourceFlection 1, words of the text are expanded through the dictionary. "ran"
            ' thus reaches "run", the only entry in the store.
            clsConfirmOption.SourceFlection = 1
            clsConfirm.gOpenFlectionDictionary(WriteDictionary(Path.Combine(Program.Scratch(), "x.tob")))
            main.SourceText.Text = "Two disks ran."
            Using dlg As New Dialogs()
                Program.Invoke(main, "ConfirmInputButton_KeyDown", main, New KeyEventArgs(Keys.Shift Or Keys.ShiftKey))
                Program.Invoke(main, "ConfirmInputButton_Click", main, EventArgs.Empty)
                Assert.Equal("", dlg.All)
            End Using
            Assert.Contains("run", main.ConfirmTermList.Text)
            clsDepositKeeper.gInsert(depo, Entry("saws"), 1, False)                     ' two entries for "saw", listed in order
            clsDepositKeeper.gInsert(depo, Entry("see", "sees", "saw", "seen", "seeing"), 2, False)
            main.SourceText.Text = "I saw."
            Using New Dialogs()
                Program.Invoke(main, "ConfirmInputButton_KeyDown", main, New KeyEventArgs(Keys.Shift Or Keys.ShiftKey))
                Program.Invoke(main, "ConfirmInputButton_Click", main, EventArgs.Empty)
            End Using
            ' saws sits at position 1 and see at 2, while gGetFlection("saw") gives see's forms
            ' before saws. The listing therefore follows store position. Each result starts with
            ' eword, two spaces and the part in lower case.
            Assert.StartsWith("saws  verb" & vbLf & "sawsの訳" & vbLf & "#", main.ConfirmTermList.Text)
        Finally
            main.DepositCheckedList.SetItemChecked(row, False)
            clsConfirmOption.SourceFlection = 0
            clsConfirm.gOpenFlectionDictionary(before)
            main.TermDepositList.CurrentCell = main.TermDepositList(0, depo)
            Using New Dialogs(DialogResult.Yes, DialogResult.Yes)
                Program.Invoke(main, "sCloseDeposit")
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub OpenOld_GivesEachErrorStatus_AndForgetsTheDictionaryBefore()
        Dim dir As String = Program.Scratch()
        Dim good As String = WriteDictionary(Path.Combine(dir, "x.tob"))
        ' The good file's bytes are the base for two broken variants: one with the byte at offset
        ' 8 changed, and one with its last three bytes cut off.
        Dim bytes() As Byte = File.ReadAllBytes(good)
        File.WriteAllText(Path.Combine(dir, "text.tob"), "run ran")
        Dim other() As Byte = CType(bytes.Clone(), Byte()) : other(8) = 2
        File.WriteAllBytes(Path.Combine(dir, "v2.tob"), other)
        File.WriteAllBytes(Path.Combine(dir, "cut.tob"), bytes.Take(bytes.Length - 3).ToArray())
        Dim tob As New TobFileManager
        ' locked.tob stays open with FileShare.None for the whole loop, so every gOpenOld on it
        ' fails with status 3.
        Using locked As New FileStream(Path.Combine(dir, "locked.tob"), FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            For Each c As Object() In {New Object() {"", 1}, New Object() {Path.Combine(dir, "none.tob"), 2},
                                       New Object() {Path.Combine(dir, "locked.tob"), 3}, New Object() {Path.Combine(dir, "text.tob"), 4},
                                       New Object() {Path.Combine(dir, "v2.tob"), 5}, New Object() {Path.Combine(dir, "cut.tob"), 6}}
                ' Each case first opens the good dictionary, then the failing path. Statuses 1-6
                ' belong to an empty path, a missing file, a locked file, a text file, v2.tob and
                ' a cut file. gGetFlection then returns only the word itself, so a failed open
                ' drops the dictionary opened before it.
                Assert.Equal(0, tob.gOpenOld(good))
                Assert.Equal(c(1), tob.gOpenOld(c(0)))
                Assert.Equal({"ran"}, tob.gGetFlection("ran"))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub GetFlection_GivesTheWordItselfFirst_ThenTheFormsOfEveryEntryHoldingIt()
        Dim tob As New TobFileManager
        ' With no dictionary open, the word comes back alone.
        Assert.Equal({"Ran"}, tob.gGetFlection("Ran"))
        Assert.Equal(0, tob.gOpenOld(WriteDictionary(Path.Combine(Program.Scratch(), "x.tob"))))
        ' Lookup matches "Ran" to the entry's "ran", but the first item keeps the caller's case.
        Assert.Equal({"Ran", "run", "runs", "running"}, tob.gGetFlection("Ran"))
        ' saw is listed once, first. See's other forms follow, then saws from saw's own entry.
        Assert.Equal({"saw", "see", "sees", "seen", "seeing", "saws"}, tob.gGetFlection("saw"))
        ' A word found in no entry comes back alone.
        Assert.Equal({"walked"}, tob.gGetFlection("walked"))
    End Sub
End Class
