''' <summary>
''' Search a store by field (項目別検索 › 検索開始) and save the hits into another store
''' (保存 › frmSave), through the main window's own handlers. Stores a test opens are closed after it.
''' </summary>
Public Class RetrieveTests
    Implements IDisposable

    ''' <summary>Three entries, with 用例, 出典, 分類 and レベル.</summary>
    Private Shared ReadOnly Sample() As String = {
        "<Eword>apple</Eword><Jword>りんご</Jword><Part>NOUN</Part><Flection1>apples</Flection1><Example>An apple a day.</Example>",
        "<Eword>disk</Eword><Jword>ディスク</Jword><Part>NOUN</Part><Flection1>disks</Flection1><Original>JIS | ISO</Original>",
        "<Eword>hard disk</Eword><Jword>ハードディスク | 固定ディスク</Jword><Part>NOUN</Part><Abbreviation>HD</Abbreviation><Flection1>hard disks</Flection1><TermClass>PC | 記憶装置</TermClass>",
        "<Eword>run</Eword><Jword>走る、実行する</Jword><Part>VERB</Part><Level>3</Level><Flection1>runs</Flection1><Flection2>ran</Flection2><Flection4>running</Flection4>"}

    ''' <summary>
    ''' Not ReadOnly, because StartAfresh replaces it with the window created by Program.Restart.
    ''' </summary>
    Private main As FrmMain = Program.Main()
    ''' <summary>
    ''' Holds the indices of the stores this test opened, in the order they were opened. Dispose
    ''' closes these.
    ''' </summary>
    Private ReadOnly opened As New List(Of Integer)

    Public Sub New()
        ' Every test runs with tab index 4 selected; Dispose goes back to tab 0.
        main.MainTab.SelectTab(4)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The stores are closed from the highest index down. Closing a store moves the stores
        ' after it down one index, so closing in opening order would leave later recorded indices
        ' pointing at the wrong store.
        opened.Reverse()
        For Each d As Integer In opened
            Program.CloseStore(d)
        Next
        main.MainTab.SelectTab(0)
    End Sub

    <Fact>
    Public Sub SearchByField_ListsTheHitsWithTheirCount_AndTheTopWordBoxJumps()
        Dim s As Integer = NewStore(Sample)
        Assert.Equal("", Search("訳語", "部分一致", "ディスク"))
        ' The message numbers stores from 1, so store index s is shown as ＃s+1, followed by the
        ' hit count.
        Assert.Equal("訳語倉庫＃" & s + 1 & "で検索された訳語エントリ ：  2    ", main.CommonMessage.Text)
        Dim list() As String = main.RetrievalTermList.Lines
        Assert.Equal("disk　〔名詞〕　[disks]　ディスク　出典：JIS | ISO", list(0))
        Assert.Equal("hard disk (HD)　〔名詞〕　[hard disks]　ハードディスク | 固定ディスク　分類：PC | 記憶装置", list(1))
        Assert.Equal("** End of List **", list(2))
        ' The button has its caption back once the search has finished; the long-search test shows
        ' that it can be pressed again while the search runs.
        Assert.Equal("検索開始", main.StartRetrieveButton.Text)

        ' Typing into the top word box scrolls the hit list so that it starts at the first entry
        ' beginning with that text.
        main.RetrieveCaption.Text = "hard"
        Assert.StartsWith("hard disk (HD)", main.RetrievalTermList.Text)
    End Sub

    <Fact>
    Public Sub SaveHits_ReplacesTheChosenStoresEntries_AndLeavesOutTheSearchedStore()
        Dim s As Integer = NewStore(Sample)
        Dim a As Integer = NewStore({"<Eword>ant</Eword>"})
        Dim t As Integer = NewStore({"<Eword>zebra</Eword><Jword>シマウマ</Jword>"})
        ' NewStore leaves the last store it opened selected, so the searched store is made current
        ' again here.
        main.TermDepositList.CurrentCell = main.TermDepositList(0, s)
        Search("原語", "後方一致", "disk")
        Dim offered As New List(Of String), warning As String = "", replaceFirst As Boolean
        ' Two answers are queued. The first fills frmSave and returns Yes; the second, OK, closes
        ' the summary box that follows the save.
        Using dlg As New Dialogs(New Func(Of Form, DialogResult)(
            Function(f)
                Dim fs As frmSave = CType(f, frmSave)
                For Each o As Object In fs.SaveDeposit.Items
                    ' Each offered item starts with its 1-based label such as "#3", followed by a
                    ' space. Only that label is kept.
                    offered.Add(CStr(o).Substring(0, CStr(o).IndexOf(" ")))
                Next
                fs.SaveDeposit.SelectedIndex = offered.IndexOf("#" & t + 1)
                warning = fs.WarningMessage1.Text
                replaceFirst = fs.optReplace.Checked
                Return DialogResult.Yes
            End Function), DialogResult.OK)
            Invoke(main, "SaveRetrieval_Click", main, EventArgs.Empty)
            Assert.Equal("保存方法", dlg.Seen(0))
            Assert.Contains("保存方法：　　　　　　　　入れ替え保存", dlg.Seen(1))
            ' Replacing leaves exactly the two hits in the target, so the count after saving is 2
            ' whatever the target held before.
            Assert.Contains("　　　保存後：　　　　　　2", dlg.Seen(1))
        End Using
        Assert.DoesNotContain("#" & s + 1, offered)
        Assert.Equal("注意！　この訳語倉庫には現在1個の訳語エントリが登録されています。", warning)
        Assert.True(replaceFirst)
        Assert.Equal("disk,hard disk", Ewords(t))
        Assert.False(clsDepositKeeper.Deposit(s).TerminologyItems.Contains(clsDepositKeeper.Deposit(t).TerminologyItems(0)))   ' a copy
        ' The target is marked as changed.
        Assert.Equal("*", clsDepositKeeper.Deposit(t).ChangeStatus)

        ' A store before the target is closed: the next 保存 still offers the target first.
        opened.Remove(t)
        ' Closing a moves t down to a's old index. With t removed from opened and a left in it,
        ' Dispose still closes the target and then s.
        Program.CloseStore(a)
        main.TermDepositList.CurrentCell = main.TermDepositList(0, s)
        Dim chosen As String = ""
        Using dlg As New Dialogs(New Func(Of Form, DialogResult)(
            Function(f)
                chosen = CStr(CType(f, frmSave).SaveDeposit.SelectedItem)
                Return DialogResult.Cancel
            End Function))
            Invoke(main, "SaveRetrieval_Click", main, EventArgs.Empty)
        End Using
        ' The target, now one index lower and labelled #t, is preselected. The earlier save's
        ' choice followed the store rather than its old position.
        Assert.StartsWith("#" & t & " ", chosen)
    End Sub

    ''' <summary>Keys typed in upper case.</summary>
    <Fact>
    Public Sub EachMethodOnTheOriginalWord_IgnoresCase_AndABadRegularExpressionFindsNothingQuietly()
        Dim s As Integer = NewStore(Sample)
        For Each c As String() In New String()() {({"前方一致", "HARD", "hard disk"}), ({"後方一致", "DISK", "disk,hard disk"}),
                                   ({"部分一致", "Isk", "disk,hard disk"}), ({"完全一致", "Disk", "disk"}),
                                   ({"正規表現", "^(APPLE|run)$", "apple,run"}), ({"正規表現", "(", ""})}
            ' Each case must show no box, including the invalid pattern "(", which finds nothing.
            Assert.Equal("", Search("原語", c(0), c(1)))
            ' The method name is put on both sides so that a failure names the case. Each key is
            ' in a different case from the 原語 values it matches.
            Assert.Equal(c(0) & " " & c(2), c(0) & " " & Hits(s))
        Next
    End Sub

    ''' <summary>Each item reads its own field; 訳語, 出典 and 分類 match any one of their "|" values.</summary>
    <Fact>
    Public Sub EachItemSearchesItsOwnField_AndNoKeyFindsTheEmptyOnes()
        Dim s As Integer = NewStore(Sample)
        For Each c As String() In New String()() {({"原語", "Apple", "apple"}), ({"訳語", "固定ディスク", "hard disk"}),
                                   ({"略語", "hd", "hard disk"}), ({"用例・解説", "an apple a day.", "apple"}),
                                   ({"出典", "iso", "disk"}), ({"分類", "記憶装置", "hard disk"}),
                                   ({"品詞", "動詞", "run"}), ({"レベル", "3", "run"}),
                                   ({"略語", "（指定なし）", "apple,disk,run"})}
            ' The returned box text is ignored here; only the stored hits are compared.
            Search(c(0), "完全一致", c(1))
            ' For example, a 略語 key of （指定なし） matches the entries whose 略語 is empty, which leaves
            ' out only hard disk (HD). 出典 "iso" matches "JIS | ISO" through one of its values.
            Assert.Equal(c(0) & " " & c(2), c(0) & " " & Hits(s))
        Next
    End Sub

    <Fact>
    Public Sub Checks_EmptyStore_EmptyKey_NoHit_NoStore()
        Dim e As Integer = NewStore({})
        ' An empty store is refused before the key is looked at, with its 1-based number at the
        ' front of the message.
        Assert.Equal("#" & e + 1 & "訳語倉庫には訳語エントリが登録されていないためこの操作は行われません。", Search("原語", "前方一致", "a"))
        Dim s As Integer = NewStore(Sample)
        Assert.Equal("検索キーが入力されていません。", Search("原語", "前方一致", ""))

        Search("原語", "前方一致", "apple")
        ' The earlier hit for "apple" is replaced, so a search with no hit leaves the list empty
        ' and the count at 0.
        Assert.Equal("", Search("原語", "前方一致", "zzz"))
        Assert.Equal("訳語倉庫＃" & s + 1 & "で検索された訳語エントリ ：  0    ", main.CommonMessage.Text)
        Assert.Equal("", main.RetrievalTermList.Text)
        ' No answers are queued, so the message box is cancelled once its text has been recorded.
        Using dlg As New Dialogs()
            Invoke(main, "SaveRetrieval_Click", main, EventArgs.Empty)
            Assert.Equal("保存するデータがありません。", dlg.All)
        End Using

        ' With every store closed, the handler's own message.
        opened.Clear()
        ' The loop runs until the store array itself is Nothing, which the closes here lead to
        ' once the last store is gone.
        Do While clsDepositKeeper.Deposit IsNot Nothing
            Program.CloseStore(0)
        Loop
        Assert.Equal("検索する訳語倉庫が指定されていません。", Search("原語", "前方一致", "a"))
        Assert.Equal("検索キーが入力されていません。", Search("原語", "前方一致", ""))
        ' Leaves the program as it first starts, for the tests that follow.
        StartAfresh()
    End Sub

    ''' <summary>
    ''' With no other store left, an earlier save's target list (made when there were more stores)
    ''' must not send the hits into their own store; 保存 says another store is needed.
    ''' </summary>
    <Fact>
    Public Sub SaveWithNoOtherStoreLeft_LeavesTheSearchedStoreAsItIs()
        Dim s As Integer = NewStore(Sample)
        Dim t As Integer = NewStore({"<Eword>zebra</Eword>"})
        main.TermDepositList.CurrentCell = main.TermDepositList(0, s)
        Search("原語", "部分一致", "disk")
        ' Yes accepts frmSave with its defaults, so this save goes to t and records t as that
        ' save's target.
        Using dlg As New Dialogs(DialogResult.Yes, DialogResult.OK)
            Invoke(main, "SaveRetrieval_Click", main, EventArgs.Empty)
        End Using
        opened.Clear()
        Program.CloseStore(t)
        ' Index 0 is closed repeatedly until one store is left, which is the searched store s, now
        ' at index 0.
        Do While clsDepositKeeper.Deposit.Length > 1
            Program.CloseStore(0)
        Loop
        Search("原語", "部分一致", "disk")
        Using dlg As New Dialogs(DialogResult.Yes, DialogResult.OK)
            Invoke(main, "SaveRetrieval_Click", main, EventArgs.Empty)
            Assert.DoesNotContain("保存方法", dlg.Seen)
            Assert.Equal({"保存するには検索した訳語倉庫のほかに訳語倉庫が必要です。"}, dlg.Seen)
        End Using
        ' The searched store still holds its own four entries, with none of its hits saved into
        ' it.
        Assert.Equal("apple,disk,hard disk,run", Ewords(0))
        Program.CloseStore(0)
        StartAfresh()
    End Sub

    ''' <summary>From no store at all, back to the program's first start (one empty store, primary).</summary>
    Private Sub StartAfresh()
        Using dlg As New Dialogs(New Func(Of Form, DialogResult)(
            Function(f)
                ' The opened store is made primary, as at the program's first start.
                CType(f, frmOpenDeposit).PrimaryPanel.Checked = True
                Return DialogResult.OK
            End Function))
            Invoke(main, "sOpenDeposit")
        End Using
        ' Program.Restart saves the settings and creates a new FrmMain, so main has to point at
        ' the new window.
        main = Program.Restart()
    End Sub

    <Fact>
    Public Sub PressingTheButtonAgainDuringALongSearch_AsksAndCancels()
        Dim many As New List(Of String)
        ' 1000 entries, w0000 to w0999, all matching "w", keep the search running long enough for
        ' the timer to press the button mid-search.
        For n As Integer = 0 To 999
            many.Add("<Eword>w" & n.ToString("0000") & "</Eword><Jword>語</Jword>")
        Next
        Dim s As Integer = NewStore(many.ToArray())
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                ' The timer stops itself on its first tick, so the button is
                                ' pressed a second time only once.
                                tm.Stop()
                                Invoke(main, "StartRetrieveButton_Click", main, EventArgs.Empty)
                            End Sub
        tm.Start()
        ' The single Yes answers the progress question and so stops the search.
        Using dlg As New Dialogs(DialogResult.Yes)
            Search("原語", "前方一致", "w")
            Assert.StartsWith("これまでの進捗状況：　", dlg.All)
            Assert.EndsWith("ここで処理を打切りますか。", dlg.All)
        End Using
        tm.Dispose()
        Assert.Equal("処理が打ち切られました。    ", main.CommonMessage.Text)
        Assert.Equal("", main.RetrievalTermList.Text)
        Assert.Equal("検索開始", main.StartRetrieveButton.Text)
        ' A stopped search stores no hits.
        Assert.Equal("", Hits(s))
    End Sub

    ''' <summary>
    ''' The hits saved are those of the current store; that store, not the last searched one, is left
    ''' out of the targets.
    ''' </summary>
    <Fact>
    Public Sub SaveHitsOfAnEarlierSearch_DoesNotOfferTheirOwnStore()
        Dim a As Integer = NewStore(Sample)
        ' b is the current store after NewStore, so the first search runs on b.
        Dim b As Integer = NewStore(Sample)
        Search("原語", "部分一致", "disk")
        main.TermDepositList.CurrentCell = main.TermDepositList(0, a)
        Search("原語", "部分一致", "run")
        main.TermDepositList.CurrentCell = main.TermDepositList(0, b)
        Dim offered As New List(Of String)
        Using dlg As New Dialogs(New Func(Of Form, DialogResult)(
            Function(f)
                For Each o As Object In CType(f, frmSave).SaveDeposit.Items
                    offered.Add(CStr(o).Substring(0, CStr(o).IndexOf(" ")))
                Next
                Return DialogResult.Cancel
            End Function))
            Invoke(main, "SaveRetrieval_Click", main, EventArgs.Empty)
        End Using
        Assert.Contains("#" & a + 1, offered)
        ' The exclusion follows the store current when 保存 is pressed, which is b. It does not
        ' follow a, the last store searched.
        Assert.DoesNotContain("#" & b + 1, offered)
    End Sub

    ''' <summary>追加保存 with each way of treating a duplicate (same 原語 and 品詞) in the target.</summary>
    <Fact>
    Public Sub AddedSave_TreatsDuplicatesAsChosen()
        Dim s As Integer = NewStore(Sample)
        Search("訳語", "部分一致", "ディスク")
        Dim target() As String = {"<Eword>disk</Eword><Jword>円盤</Jword><Part>NOUN</Part>", "<Eword>zebra</Eword><Jword>シマウマ</Jword>"}
        For Each c As String() In New String()() {({"保存しない", "disk/円盤,hard disk/ハードディスク | 固定ディスク,zebra/シマウマ"}),
                                   ({"追加する", "disk/ディスク,disk/円盤,hard disk/ハードディスク | 固定ディスク,zebra/シマウマ"}),
                                   ({"置き換える", "disk/ディスク,hard disk/ハードディスク | 固定ディスク,zebra/シマウマ"}),
                                   ({"項目をマージする", "disk/円盤 | ディスク,hard disk/ハードディスク | 固定ディスク,zebra/シマウマ"})}
            ' A fresh target is made for each way, holding a disk NOUN entry that duplicates one
            ' hit and a zebra entry that does not.
            Dim t As Integer = NewStore(target)
            main.TermDepositList.CurrentCell = main.TermDepositList(0, s)
            Dim way As String = c(0)
            Using dlg As New Dialogs(New Func(Of Form, DialogResult)(
                Function(f)
                    Dim fs As frmSave = CType(f, frmSave)
                    ' The last item offered is the newest store, which is this pass's target.
                    fs.SaveDeposit.SelectedIndex = fs.SaveDeposit.Items.Count - 1
                    fs.optAdd.Checked = True
                    For Each r As RadioButton In fs.OptDuplicatedEntry.Controls
                        r.Checked = (r.Text = way)
                    Next
                    Return DialogResult.Yes
                End Function), DialogResult.OK)
                Invoke(main, "SaveRetrieval_Click", main, EventArgs.Empty)
                Assert.Contains("処理された重複エントリ：　1", dlg.Seen(1))
            End Using
            Dim got As New List(Of String)
            For Each x As TerminologyItem_A In clsDepositKeeper.Deposit(t).TerminologyItems
                got.Add(x.Eword & "/" & x.Jword)
            Next
            ' For example, 項目をマージする keeps a single disk entry whose 訳語 is "円盤 | ディスク". 追加する keeps
            ' both disk entries.
            Assert.Equal(way & " " & c(1), way & " " & String.Join(",", got))
        Next
    End Sub

    ''' <summary>Presses 検索開始 with these choices; returns the texts of the boxes shown.</summary>
    Private Function Search(ByVal item As String, ByVal method As String, ByVal key As String) As String
        main.RetrieveItem.Text = item
        main.RetrieveMethod.Text = method
        main.KeyEntry.Text = key
        ' With no answers queued, every box is cancelled. The texts come back joined with line
        ' feeds, or as an empty string when no box appeared.
        Using dlg As New Dialogs()
            Invoke(main, "StartRetrieveButton_Click", main, EventArgs.Empty)
            Return dlg.All
        End Using
    End Function

    ''' <summary>The 原語 of the store's stored hits, in order.</summary>
    Private Function Hits(ByVal depo As Integer) As String
        Dim idx() As Integer = clsDepositKeeper.Deposit(depo).RetrievedEntryIndex
        ' A store that has never stored hits has no index array.
        If idx Is Nothing Then Return ""
        Return String.Join(",", Array.ConvertAll(idx, Function(i) clsDepositKeeper.gReffByIndex(depo, i).Eword))
    End Function

    Private Function Ewords(ByVal depo As Integer) As String
        ' The 原語 of every entry, in stored order and joined with commas.
        Return String.Join(",", Array.ConvertAll(clsDepositKeeper.Deposit(depo).TerminologyItems.ToArray(), Function(o) CType(o, TerminologyItem_A).Eword))
    End Function

    ''' <summary>
    ''' Adds a store as 新規訳語倉庫 does (list only), reads these terms into it from a .tsc file as
    ''' sReadIn does after its file dialog, and selects it in the store list.
    ''' </summary>
    Private Function NewStore(ByVal terms() As String) As Integer
        ' The terms are wrapped in Term elements inside a .tsc file written to a scratch folder of
        ' its own.
        Dim f As String = Program.WriteGlossary(Path.Combine(Program.Scratch(), "s.tsc"), "", "<Term>" & String.Join("</Term><Term>", terms) & "</Term>")
        ' OK accepts sOpenDeposit's dialog, which adds an empty store at the end of the store
        ' list.
        Using dlg As New Dialogs(DialogResult.OK)
            Invoke(main, "sOpenDeposit")
        End Using
        Dim depo As Integer = clsDepositKeeper.Deposit.Length - 1
        opened.Add(depo)
        ' No file is read for an empty term list, so the store stays empty, which
        ' Checks_EmptyStore_EmptyKey_NoHit_NoStore relies on.
        If terms.Length > 0 Then clsDepositKeeper.gLoadXMLSource(depo, f)
        main.TermDepositList.CurrentCell = main.TermDepositList(0, depo)
        Return depo
    End Function
End Class
