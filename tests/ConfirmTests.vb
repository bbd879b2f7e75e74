''' <summary>
''' 登録確認 (check English source text against the ticked stores) and 保存 (save the results into an
''' unticked store), driven through FrmMain's own handlers as the buttons call them.
''' </summary>
Public Class ConfirmTests

    ''' <summary>Store A: "hard disk" (abbreviation HD), "disk", "drive", "run" (verb), with their forms.</summary>
    Private Const StoreA As String =
        "<Term><Eword>disk</Eword><Jword>ディスク</Jword><Part>NOUN</Part><Flection1>disks</Flection1></Term>" &
        "<Term><Eword>drive</Eword><Jword>ドライブ</Jword><Part>NOUN</Part><Flection1>drives</Flection1></Term>" &
        "<Term><Eword>hard disk</Eword><Jword>ハードディスク | 固定ディスク</Jword><Part>NOUN</Part><Abbreviation>HD</Abbreviation><Flection1>hard disks</Flection1></Term>" &
        "<Term><Eword>run</Eword><Jword>走る、実行する</Jword><Part>VERB</Part><Flection1>runs</Flection1><Flection2>ran</Flection2><Flection4>running</Flection4></Term>"

    ''' <summary>Store B: "disk" too.</summary>
    Private Const StoreB As String = "<Term><Eword>disk</Eword><Jword>円板</Jword><Part>NOUN</Part><Flection1>disks</Flection1></Term>"

    Private Const Text As String = "The hard disks ran on two drives (HD)."

    ''' <summary>
    ''' Opens a new store (訳語倉庫を開く, list only) and, given terms, reads a glossary into it as 訳語集ファイルを読み込む
    ''' does after its file dialog.
    ''' </summary>
    Private Shared Function Open(ByVal main As FrmMain, ByVal name As String, ByVal terms As String) As Integer
        Using New Dialogs(DialogResult.OK)
            Program.Invoke(main, "mnuNewDeposit_Click", main, EventArgs.Empty)
        End Using
        Dim n As Integer = clsDepositKeeper.Deposit.Length - 1
        If terms IsNot Nothing Then
            Dim f As String = Program.WriteGlossary(Path.Combine(Program.Scratch(), name & ".tsc"), name, terms)
            clsDepositKeeper.gLoadXMLSource(n, f)
            Program.Invoke(main, "sGetStatus")
            Program.Invoke(main, "sRefreshConfirmList")
        End If
        Return n
    End Function

    ''' <summary>Closes the stores a test opened (訳語倉庫を閉じる), the last first.</summary>
    Private Shared Sub Close(ByVal main As FrmMain, ParamArray depos() As Integer)
        ' Array.Sort and Array.Reverse reorder the ParamArray in place, so the stores close from
        ' the highest index down whatever order the caller gives; Close(main, a, b) with a=1, b=2
        ' closes 2, then 1.
        Array.Sort(depos) : Array.Reverse(depos)
        For Each n As Integer In depos
            Program.CloseStore(n)
        Next
    End Sub

    ''' <summary>The row of a store in 確認対象.</summary>
    Private Shared Function Row(ByVal main As FrmMain, ByVal depo As Integer) As Integer
        ' ConfirmDepositTable is read from the form with Program.Field; it maps each row of 確認対象
        ' to a store index. A store that is not listed gives -1, and SetItemChecked in Tick would
        ' then throw.
        Dim t() As xtDefinition.CheckedItem = CType(Program.Field(main, "ConfirmDepositTable"), xtDefinition.CheckedItem())
        Return Array.FindIndex(t, Function(c) c.Deposit = depo)
    End Function

    ''' <summary>すべてクリア, then ticks these stores.</summary>
    Private Shared Sub Tick(ByVal main As FrmMain, ParamArray depos() As Integer)
        ' Clearing first means only the stores passed in end up ticked. Tick(main) with no stores
        ' leaves every row unticked.
        Program.Invoke(main, "ConfirmListClear_Click", main, EventArgs.Empty)
        For Each n As Integer In depos
            ' Row converts a store index into a list row, because the rows follow the priority
            ' order and need not match store indexes.
            main.DepositCheckedList.SetItemChecked(Row(main, n), True)
        Next
    End Sub

    ''' <summary>Puts text on the clipboard (Nothing: empties it) and presses 原文入力; gives the boxes shown.</summary>
    Private Shared Function Check(ByVal main As FrmMain, ByVal clip As String) As String
        ' Nothing clears the clipboard, so the handler has no clipboard text and checks what is
        ' already in SourceText.
        If clip Is Nothing Then Clipboard.Clear() Else Clipboard.SetText(clip)
        Using dlg As New Dialogs()
            Program.Invoke(main, "ConfirmInputButton_Click", main, EventArgs.Empty)
            ' dlg.All holds the text of the message boxes that were shown. An empty string means
            ' the run finished without any box.
            Return dlg.All
        End Using
    End Function

    ''' <summary>The non-blank lines of the list, joined with "/".</summary>
    Private Shared Function Lines(ByVal main As FrmMain) As String
        ' Each listed entry takes several lines: a heading, the Japanese, and the store label.
        ' Blank separator lines are dropped so the joined string can be compared exactly.
        Return String.Join("/", Array.FindAll(main.ConfirmTermList.Lines, Function(l) l.Trim() <> ""))
    End Function

    ''' <summary>Text, colour and underline of the source box at a span.</summary>
    Private Shared Function Mark(ByVal main As FrmMain, ByVal start As Integer, ByVal length As Integer) As String
        main.SourceText.Select(start, length)
        ' SelectionColor.Name gives a name such as "Blue". " underline" is added only when the
        ' selected font is underlined, so Mark(main, 4, 10) on Text reads "hard disks Blue
        ' underline".
        Return main.SourceText.SelectedText & " " & main.SourceText.SelectionColor.Name & If(main.SourceText.SelectionFont.Underline, " underline", "")
    End Function

    ''' <summary>The Ewords, or the Jwords, of a store's entries.</summary>
    Private Shared Function Words(ByVal depo As Integer, Optional ByVal jword As Boolean = False) As String()
        Dim l As New List(Of String)
        ' The words come back in the order of TerminologyItems, so an assertion on the array also
        ' checks how the store ordered its entries.
        For Each x As TerminologyItem_A In clsDepositKeeper.Deposit(depo).TerminologyItems
            l.Add(If(jword, x.Jword, x.Eword))
        Next
        Return l.ToArray()
    End Function

    ''' <summary>Presses 保存 and answers frmSave (target, 入れ替え or 追加保存, duplicates 0-3), then the summary.</summary>
    Private Shared Function Save(ByVal main As FrmMain, ByVal target As Integer, ByVal replace As Boolean, ByVal dup As Integer) As String
        Dim fill As Func(Of Form, DialogResult) =
            Function(f)
                Dim s As frmSave = CType(f, frmSave)
                ' In VB, + binds tighter than &, so target + 1 is added before the string is
                ' joined. Target 1 with file name "t" selects the item "#2  t".
                s.SaveDeposit.SelectedIndex = s.SaveDeposit.Items.IndexOf("#" & target + 1 & "  " & clsDepositKeeper.Deposit(target).FileName)
                If replace Then s.optReplace.Checked = True Else s.optAdd.Checked = True
                ' Exactly one of the four duplicate options is ticked: 0 = 保存しない, 1 = 追加, 2 =
                ' 置き換える, 3 = マージ.
                s.OptDupNotSave.Checked = (dup = 0) : s.OptDupAdd.Checked = (dup = 1)
                s.OptDupReplace.Checked = (dup = 2) : s.OptDupMerge.Checked = (dup = 3)
                ' Yes closes frmSave as confirmed, so Save_Click goes on to save.
                Return DialogResult.Yes
            End Function
        ' fill answers frmSave, and OK dismisses the box that follows. That box's text, the save
        ' summary, is returned.
        Using dlg As New Dialogs(fill, DialogResult.OK)
            Program.Invoke(main, "Save_Click", main, EventArgs.Empty)
            Return dlg.All
        End Using
    End Function

    <Fact>
    Public Sub CheckSourceText_MarksTheHitsAndListsTheirEntries()
        Dim main As FrmMain = Program.Main()
        ' Every test switches to tab index 2 first, where SourceText, ConfirmTermList and
        ' DepositCheckedList are used.
        main.MainTab.SelectTab(2)
        Dim a As Integer = Open(main, "第一", StoreA), b As Integer = Open(main, "第二", StoreB)
        Try
            Tick(main, a, b)
            Assert.Equal("", Check(main, Text))
            ' Text holds four hits (hard disks, ran, drives, HD) but only three entries, because
            ' "hard disks" and "HD" both belong to "hard disk".
            Assert.Equal("登録確認訳語一覧表項目数 ：  3   原文マーク数　：　4", main.CommonMessage.Text.TrimEnd())
            Assert.Equal(Text, main.SourceText.Text)
            ' The spans are character offsets into Text: "hard disks" is 4–13, "ran" 15–17,
            ' "drives" 26–31 and "HD" 34–35. Only the two hits of the "hard disk" entry come out
            ' underlined.
            Assert.Equal("hard disks Blue underline", Mark(main, 4, 10))
            Assert.Equal("ran Blue", Mark(main, 15, 3))
            Assert.Equal("drives Blue", Mark(main, 26, 6))
            Assert.Equal("HD Blue underline", Mark(main, 34, 2))
            Dim dic As String = "#" & a + 1 & "：　第一"
            ' Entries are listed in order of their first hit (4, 15, 26). Store B's "disk" is
            ' absent because "disk" occurs only inside the longer match "hard disks".
            Assert.Equal("hard disk (HD)  noun/[hard disks]　ハードディスク | 固定ディスク/" & dic &
                         "/run  verb/[runs, ran, running]　走る、実行する/" & dic &
                         "/drive  noun/[drives]　ドライブ/" & dic, Lines(main))
        Finally
            Close(main, a, b)
        End Try
    End Sub

    <Fact>
    Public Sub SaveResults_GoIntoTheChosenUncheckedStore()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        ' Store t is opened empty and is not ticked, which makes it a valid 保存 target.
        Dim a As Integer = Open(main, "第一", StoreA), t As Integer = Open(main, "t", Nothing)
        Try
            Tick(main, a)
            Check(main, Text)
            ' 入れ替え into the empty store takes it from 0 entries to the 3 entries listed by the
            ' check.
            Assert.Contains("保存方法：　　　　　　　　入れ替え保存" & vbCrLf & "保存先保存前：　　　　　　0" & vbCrLf & "　　　保存後：　　　　　　3",
                            Save(main, t, True, 0))
            Assert.Equal({"drive", "hard disk", "run"}, Words(t))
            Assert.False(clsDepositKeeper.Deposit(a).TerminologyItems.Contains(clsDepositKeeper.Deposit(t).TerminologyItems(0)))   ' a copy
            ' "*" is the ChangeStatus the store shows after the save.
            Assert.Equal("*", clsDepositKeeper.Deposit(t).ChangeStatus)
        Finally
            Close(main, a, t)
        End Try
    End Sub

    ''' <summary>追加保存 into a store that holds the entry already: 保存しない, マージ, 置き換える, 追加する.</summary>
    <Fact>
    Public Sub SaveResults_AddedToAStore_TreatDuplicatesAsChosen()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        ' Store t already holds "disk" as ディスク, so each save of B's "disk" (円板) runs into a
        ' duplicate.
        Dim b As Integer = Open(main, "第二", StoreB), t As Integer = Open(main, "t", "<Term><Eword>disk</Eword><Jword>ディスク</Jword><Part>NOUN</Part></Term>")
        Try
            Tick(main, b)
            Check(main, "A disk.")
            Save(main, t, False, 0)
            Assert.Equal({"ディスク"}, Words(t, True))
            ' マージ keeps the existing Jword first and appends the new one after " | ".
            Save(main, t, False, 3)
            Assert.Equal({"ディスク | 円板"}, Words(t, True))
            Save(main, t, False, 2)
            Assert.Equal({"円板"}, Words(t, True))
            ' 追加 keeps the duplicate as a second entry. The summary counts the one duplicate and
            ' names the method.
            Assert.Contains("処理された重複エントリ：　1" & vbCrLf & "重複エントリの処理方法：　追加", Save(main, t, False, 1))
            Assert.Equal({"円板", "円板"}, Words(t, True))
        Finally
            Close(main, b, t)
        End Try
    End Sub

    <Fact>
    Public Sub Messages_WhenNoStoreIsTicked_OrNoneIsLeftToSaveInto()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        Tick(main)
        Assert.Equal("確認対象訳語集ファイルを指定してください", Check(main, Text))
        ' Ticking every store leaves no unticked store, so Save_Click has nowhere to save and only
        ' shows its message.
        Program.Invoke(main, "ConFirmListAll_Click", main, EventArgs.Empty)
        Using dlg As New Dialogs()
            Program.Invoke(main, "Save_Click", main, EventArgs.Empty)
            Assert.Equal("保存するには登録確認の対象ではない訳語倉庫が必要です。", dlg.All)
        End Using
        ' The test ends with no store ticked.
        Tick(main)
    End Sub

    ''' <summary>An empty clipboard (Mono: no data object at all) or Shift on the button: the text in the box is checked.</summary>
    <Fact>
    Public Sub EmptyClipboardOrShift_ChecksTheTextInTheBox()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        Dim a As Integer = Open(main, "第一", StoreA)
        Try
            Tick(main, a)
            main.SourceText.Text = "Two drives."
            ' With the clipboard empty, the box text is checked and stays as it was; its "drives"
            ' hits the "drive" entry.
            Assert.Equal("", Check(main, Nothing))
            Assert.Equal("Two drives.", main.SourceText.Text)
            Assert.StartsWith("drive  noun/", Lines(main))
            main.SourceText.Text = "It runs."
            ' Once Shift has been pressed on the button, the clipboard text put there by Check is
            ' ignored and the box's "It runs." is checked instead.
            Program.Invoke(main, "ConfirmInputButton_KeyDown", main.ConfirmInputButton, New KeyEventArgs(Keys.ShiftKey Or Keys.Shift))
            Assert.Equal("", Check(main, Text))
            Assert.Equal("It runs.", main.SourceText.Text)
            Assert.StartsWith("run  verb/", Lines(main))
        Finally
            Close(main, a)
        End Try
    End Sub

    <Fact>
    Public Sub PressingTheButtonAgain_CancelsTheRun()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        Dim a As Integer = Open(main, "第一", StoreA)
        Dim pressed As Boolean
        ' While a run is in progress the button reads 中止. The first message change seen in that
        ' state presses the button again, once only because of pressed, which cancels the run
        ' partway through.
        Dim again As EventHandler = Sub(o, e)
                                        If Not pressed AndAlso main.ConfirmInputButton.Text = "中止" Then
                                            pressed = True
                                            Program.Invoke(main, "ConfirmInputButton_Click", main, EventArgs.Empty)
                                        End If
                                    End Sub
        AddHandler main.CommonMessage.TextChanged, again
        Try
            Tick(main, a)
            Clipboard.SetText(Text)
            ' Yes answers the box that asks about cancelling. That box reports the progress so
            ' far.
            Using dlg As New Dialogs(DialogResult.Yes)
                Program.Invoke(main, "ConfirmInputButton_Click", main, EventArgs.Empty)
                Assert.StartsWith("これまでの進捗状況：", dlg.All)
            End Using
            Assert.Equal("処理が打ち切られました。", main.CommonMessage.Text.TrimEnd())
            Assert.Equal("原文入力", main.ConfirmInputButton.Text)
            Assert.Equal(Text, main.SourceText.Text)
            ' After the cancel the list stays empty, while the clipboard text is still in
            ' SourceText.
            Assert.Equal("", main.ConfirmTermList.Text)
        Finally
            RemoveHandler main.CommonMessage.TextChanged, again
            Close(main, a)
        End Try
    End Sub

    <Fact>
    Public Sub ClickingAMark_ScrollsTheListToItsEntry()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        Dim a As Integer = Open(main, "第一", StoreA)
        Try
            Tick(main, a)
            Check(main, Text)
            ' The selection is collapsed first so the click acts as a plain click, not an
            ' extension of the selection left by Check.
            main.SourceText.Select(0, 0)
            ' Character 28 lies inside "drives" (26–31). Adding 1 and 2 to the position puts the
            ' click inside that glyph rather than on its edge.
            Dim p As Drawing.Point = main.SourceText.GetPositionFromCharIndex(28)
            Program.Invoke(main, "SourceText_MouseDown", main.SourceText, New MouseEventArgs(MouseButtons.Left, 1, p.X + 1, p.Y + 2, 0))
            Assert.Equal(main.ConfirmTermList.Text.IndexOf("drive  noun"), main.ConfirmTermList.SelectionStart)
        Finally
            Close(main, a)
        End Try
    End Sub

    ''' <summary>An entry with 大小文字を区別する (Letter "1") matches only its own case; the others match any case.</summary>
    <Fact>
    Public Sub CaseSensitiveEntry_MatchesOnlyItsOwnCase()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        ' The two entries differ only in case and Letter. Only "Java" is marked case-sensitive.
        Dim c As Integer = Open(main, "c", "<Term><Eword>Java</Eword><Jword>Java言語</Jword><Part>NOUN</Part><Letter>1</Letter></Term>" &
                                           "<Term><Eword>java</Eword><Jword>コーヒー</Jword><Part>NOUN</Part></Term>")
        Dim dic As String = "#" & c + 1 & "：　c"
        Try
            Tick(main, c)
            Check(main, "java, JAVA.")
            ' Neither "java" nor "JAVA" is spelled exactly "Java", so only the any-case "java"
            ' entry is listed.
            Assert.Equal("java  noun/コーヒー/" & dic, Lines(main))
            Check(main, "Java.")
            ' "Java." matches both entries. The case-sensitive one is shown with the 大小区別 label.
            Assert.Contains("/大小区別　Java言語/", Lines(main))
            Assert.Contains("/コーヒー/", Lines(main))
        Finally
            Close(main, c)
        End Try
    End Sub

    ''' <summary>A word whose key holds its period ("etc." but no key "etc") is found once.</summary>
    <Fact>
    Public Sub KeyWithThePeriod_IsFoundOnce()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        ' None of these entries has a Part, so the listed heading is the Eword alone. The other
        ' words share the letter e without matching "etc.".
        Dim e As Integer = Open(main, "e", "<Term><Eword>each</Eword><Jword>各</Jword></Term><Term><Eword>eat</Eword><Jword>食べる</Jword></Term>" &
                                           "<Term><Eword>etc.</Eword><Jword>など</Jword></Term><Term><Eword>zoo</Eword><Jword>動物園</Jword></Term>")
        Try
            Tick(main, e)
            Check(main, "Apples etc.")
            ' "etc." matches as its own key, trailing period included, and appears once.
            Assert.Equal("etc./など/#" & e + 1 & "：　e", Lines(main))
            Assert.Equal(1, clsDepositKeeper.Deposit(e).SaveHit.Length)    ' the hits of the last word
        Finally
            Close(main, e)
        End Try
    End Sub

    ''' <summary>
    ''' 優先順位 (▲): the first ticked store marks blue and, with EntrySelect 0, each hit lists the entry of the first
    ''' store holding its longest match; EntrySelect 1 lists every store's entry, numbered; EntryMerge 1 merges them.
    ''' </summary>
    <Fact>
    Public Sub PriorityOrder_EntrySelect_AndMerge()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        Dim a As Integer = Open(main, "第一", StoreA), b As Integer = Open(main, "第二", StoreB)
        Try
            Tick(main, a, b)
            Check(main, "A disk.")
            ' With 第一 ranked first and EntrySelect 0, "disk" lists only 第一's entry.
            Assert.Equal("disk  noun/[disks]　ディスク/#" & a + 1 & "：　第一", Lines(main))
            main.DepositCheckedList.SelectedIndex = Row(main, b)
            ' Moving 第二 up one row puts it first, so its entry now wins for "disk".
            Program.Invoke(main, "ConfUpward_Click", main, EventArgs.Empty)
            Check(main, "A disk and a hard disk.")
            ' "hard disk" still comes from 第一, the only store that holds it.
            Assert.Equal("disk  noun/[disks]　円板/#" & b + 1 & "：　第二/" &
                         "hard disk (HD)  noun/[hard disks]　ハードディスク | 固定ディスク/#" & a + 1 & "：　第一", Lines(main))
            Assert.Equal("disk Blue", Mark(main, 2, 4))
            clsConfirmOption.EntrySelect = 1
            Check(main, "A disk and a hard disk.")
            Assert.Equal("disk 1  noun-1/[disks]　円板/#" & b + 1 & "：　第二/disk 2  noun-2/[disks]　ディスク/#" & a + 1 & "：　第一/" &
                         "hard disk (HD)  noun/[hard disks]　ハードディスク | 固定ディスク/#" & a + 1 & "：　第一", Lines(main))
            ' Under EntrySelect 1, "hard disk" is now a hit from the second-ranked store and is
            ' marked red. It was blue when 第一 ranked first.
            Assert.Equal("hard disk Red underline", Mark(main, 13, 9))
            clsConfirmOption.EntryMerge = 1
            Check(main, "A disk.")
            ' The merged Jwords follow the priority order: 第二's 円板 comes before 第一's ディスク.
            Assert.StartsWith("disk  noun/[disks]　円板 | ディスク/", Lines(main))
        Finally
            ' The options are set on clsConfirmOption itself, so they are put back here for later
            ' tests to see the defaults.
            clsConfirmOption.EntrySelect = 0
            clsConfirmOption.EntryMerge = 0
            Close(main, a, b)
        End Try
    End Sub

    <Fact>
    Public Sub ListingOrder_SourceOrderOrAlphabetical()
        Dim main As FrmMain = Program.Main()
        main.MainTab.SelectTab(2)
        Dim a As Integer = Open(main, "第一", StoreA)
        Try
            Tick(main, a)
            Check(main, Text)
            ' Only heading lines contain two spaces in a row, so this picks out the entries. With
            ' ListingOrder 0 they keep source order (positions 4, 15, 26).
            Assert.Equal({"hard disk (HD)  noun", "run  verb", "drive  noun"}, Array.FindAll(main.ConfirmTermList.Lines, Function(l) l.Contains("  ")))
            clsConfirmOption.ListingOrder = 1
            Check(main, Text)
            ' ListingOrder 1 sorts the headings alphabetically by Eword: drive, hard disk, run.
            Assert.Equal({"drive  noun", "hard disk (HD)  noun", "run  verb"}, Array.FindAll(main.ConfirmTermList.Lines, Function(l) l.Contains("  ")))
        Finally
            clsConfirmOption.ListingOrder = 0
            Close(main, a)
        End Try
    End Sub
End Class
