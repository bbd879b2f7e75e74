''' <summary>
''' 移送開始 from the primary to the secondary store, and the transfer rules it rests on. Each
''' test opens two new stores (訳語倉庫を開く, one per panel) and closes them again.
''' </summary>
Public Class TransferTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the panel stores current at that moment are
    ''' captured per test and reselected in Dispose.
    ''' </summary>
    Private ReadOnly main As FrmMain = Program.Main()
    Private ReadOnly keepPrimary As Integer = clsDepositKeeper.CurrentPrimary
    Private ReadOnly keepSecondary As Integer = clsDepositKeeper.CurrentSecondary
    ''' <summary>
    ''' P is opened before S, so every store at index P or above belongs to this test, and S is P +
    ''' 1.
    ''' </summary>
    Private ReadOnly P, S As Integer

    Public Sub New()
        P = OpenStore(True)
        S = OpenStore(False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Resets the transfer options the tests change, so no setting leaks into the next test.
        clsTransferOption.gReset()
        ' Stores are closed from the last down to P, so no close shifts the index of a store still
        ' to close. Closes done by the test itself just shorten the loop.
        While clsDepositKeeper.Deposit.Length > P
            Program.CloseStore(clsDepositKeeper.Deposit.Length - 1)
        End While
        ' A kept index of -1 means that panel had no store, and it is left empty.
        If keepPrimary >= 0 Then Program.Invoke(main, "sToPrimary", keepPrimary)
        If keepSecondary >= 0 Then Program.Invoke(main, "sToSecondary", keepSecondary)
    End Sub

    Private Function OpenStore(ByVal primary As Boolean) As Integer
        ' The open dialog is answered by choosing the panel; the opened store is appended to
        ' Deposit.
        Using dlg As New Dialogs(New Func(Of Form, DialogResult)(Function(f)
                                     Dim o As frmOpenDeposit = CType(f, frmOpenDeposit)
                                     If primary Then o.PrimaryPanel.Checked = True Else o.SecondaryPanel.Checked = True
                                     Return DialogResult.OK
                                 End Function))
            Program.Invoke(main, "sOpenDeposit")
        End Using
        Return clsDepositKeeper.Deposit.Length - 1
    End Function

    Private Shared Function E(ParamArray fields() As String) As TerminologyItem_A
        Return New TerminologyItem_A(0, fields)
    End Function

    Private Shared Sub Fill(ByVal depo As Integer, ParamArray entries() As TerminologyItem_A)
        For Each ent As TerminologyItem_A In entries
            clsDepositKeeper.gAdd(depo, ent)
        Next
    End Sub

    Private Shared Function Items(ByVal depo As Integer) As List(Of TerminologyItem_A)
        Return clsDepositKeeper.Deposit(depo).TerminologyItems.Cast(Of TerminologyItem_A)().ToList()
    End Function

    ''' <summary>"part:Jword" of each entry of the store, sorted (the order of equal 原語 is free).</summary>
    Private Shared Function PartJword(ByVal depo As Integer) As String
        ' Ordinal sorting makes the string independent of how equal 原語 are stored. For example,
        ' 動かす, 実行する and 走る come out in code-point order.
        Return String.Join(",", Items(depo).Select(Function(x) x.part & ":" & x.Jword).OrderBy(Function(x) x, StringComparer.Ordinal))
    End Function

    ''' <summary>移送開始 as the button does it; the replies answer 移送方法の確認 and 移送結果.</summary>
    Private Function Transfer(ParamArray replies() As Object) As Dialogs
        ' Default replies: Yes to 移送方法の確認, then OK to 移送結果.
        If replies.Length = 0 Then replies = New Object() {DialogResult.Yes, DialogResult.OK}
        Using dlg As New Dialogs(replies)
            ' The button is passed as sender, as a real click sends it. The Dialogs is returned
            ' after its Using block has disposed it; callers only read Seen and All.
            Program.Invoke(main, "TransferStart_Click", main.TransferStart, EventArgs.Empty)
            Return dlg
        End Using
    End Function

    <Fact>
    Public Sub StartCopiesEveryEntryIntoTheSecondary_AndTheTransferListsShowBothStores()
        Fill(P, E("apple", "NOUN", "りんご"), E("run", "VERB", "走る"))
        Dim dlg As Dialogs = Transfer()
        Assert.Equal(2, dlg.Seen.Count)
        Assert.Contains("以下の要領で訳語エントリを移送します", dlg.Seen(0))
        Assert.Contains("移送数：　　　　　　　　　2", dlg.Seen(1))
        Assert.Contains("　　　移送後：　　　　　　2", dlg.Seen(1))
        Assert.Equal("apple,run", String.Join(",", Items(S).Select(Function(x) x.Eword)))
        Assert.Equal(2, Items(P).Count)
        Assert.Equal(2, clsDepositKeeper.Deposit(S).DepositDataGrid.Rows.Count)
        Assert.Equal("訳語倉庫＃" & S + 1 & "　" & clsDepositKeeper.Deposit(S).FileName & "  (2)", main.TransferTo.Text)
        Assert.Equal("訳語倉庫＃" & P + 1 & "　" & clsDepositKeeper.Deposit(P).FileName & "  (2)", main.TransferFrom.Text)
        Assert.StartsWith("run", main.TransferSecondaryList.Lines(1))
        Assert.Contains("りんご", main.TransferPrimaryList.Text)
        Assert.Equal("移送開始", main.TransferStart.Text)
    End Sub

    <Fact>
    Public Sub PressingTheButtonAgainDuringARunStopsIt_AndBothPanelsStillShowTheirEntries()
        ' 3000 entries make the run last long enough for the timer to press the button while it is
        ' still going.
        For i As Integer = 0 To 2999
            Fill(P, E("w" & i.ToString("0000"), "NOUN", "語"))
        Next
        Dim clicker As New Timer With {.Interval = 10}
        AddHandler clicker.Tick, Sub()
                                     ' The second press is sent only while the button reads 中止 and
                                     ' the progress bar has passed 100. It raises the 打切り
                                     ' question, which the second Yes answers.
                                     If main.TransferStart.Text = "中止" AndAlso main.CommonProgressBar.Value > 100 Then
                                         clicker.Stop()
                                         Program.Invoke(main, "TransferStart_Click", main.TransferStart, EventArgs.Empty)
                                     End If
                                 End Sub
        clicker.Start()
        ' Set so the later check shows the stopped run leaves the cursor at Default.
        Cursor.Current = Cursors.Default
        Dim dlg As Dialogs = Transfer(DialogResult.Yes, DialogResult.Yes)
        clicker.Dispose()
        Assert.Equal(2, dlg.Seen.Count)
        Assert.Contains("ここで処理を打切りますか。", dlg.Seen(1))
        ' Between 100 and 2999 entries arrived: the run stopped partway, not before it began and
        ' not after the last entry.
        Assert.InRange(Items(S).Count, 100, 2999)
        Assert.Equal("移送開始", main.TransferStart.Text)
        Assert.Equal(Cursors.Default, Cursor.Current)
        ' After the stop, each grid is bound again to its store's item list.
        Assert.Same(clsDepositKeeper.Deposit(S).TerminologyItems, clsDepositKeeper.Deposit(S).DepositDataGrid.DataSource)
        Assert.Same(clsDepositKeeper.Deposit(P).TerminologyItems, clsDepositKeeper.Deposit(P).DepositDataGrid.DataSource)
    End Sub

    <Fact>
    Public Sub RefusedForAnEmptyPrimary_WhenNotConfirmed_WithoutASecondary_AndWithoutAPrimary()
        Assert.Equal("プライマリ訳語倉庫には移送する訳語エントリはありません", Transfer(DialogResult.OK).All)
        Fill(P, E("apple", "NOUN", "りんご"))
        clsTransferOption.LabelTransfer = xtDefinition.TransferActions.Transfer_Action
        clsDepositKeeper.Deposit(P).Label.GlossaryName = "用語集A"
        Cursor.Current = Cursors.Default
        ' Answering No to the confirmation leaves everything as it was: no entries move and the
        ' glossary label is not copied, even though label transfer is on.
        Assert.Contains("以下の要領で", Transfer(DialogResult.No).All)
        Assert.Equal(Cursors.Default, Cursor.Current)
        Assert.Empty(Items(S))
        Assert.Equal("", clsDepositKeeper.Deposit(S).Label.GlossaryName)
        ' With S closed the primary is non-empty, so the missing secondary is reported. Closing P
        ' afterwards gives the primary refusal.
        Program.CloseStore(S)
        Assert.Equal("移送先のセカンダリ訳語倉庫が指定されていません", Transfer(DialogResult.OK).All)
        Program.CloseStore(P)
        Assert.Equal("移送元のプライマリ訳語倉庫が指定されていません", Transfer(DialogResult.OK).All)
    End Sub

    <Fact>
    Public Sub MoveEmptiesThePrimary_AndThePropertiesGoAlongAsACopyOfTheirOwn()
        ' With TransferCopiedEntry at NoTransfer_Action, the entries leave the primary.
        clsTransferOption.TransferCopiedEntry = xtDefinition.TransferActions.NoTransfer_Action
        clsTransferOption.LabelTransfer = xtDefinition.TransferActions.Transfer_Action
        clsDepositKeeper.Deposit(P).Label.GlossaryName = "用語集A"
        Fill(P, E("apple", "NOUN", "りんご"))
        Assert.Contains("　　訳語集プロパティ情報を移す", Transfer().Seen(0))
        Assert.Empty(Items(P))
        Assert.Single(Items(S))
        Assert.Equal("用語集A", clsDepositKeeper.Deposit(S).Label.GlossaryName)
        ' Renaming the secondary's glossary leaves the primary's at 用語集A, so the secondary
        ' received a label of its own.
        clsDepositKeeper.Deposit(S).Label.GlossaryName = "用語集B"
        Assert.Equal("用語集A", clsDepositKeeper.Deposit(P).Label.GlossaryName)
    End Sub

    <Theory>
    <InlineData(0, "走る、実行する,動かす", "VERB:走る | 実行する | 動かす")>
    <InlineData(1, "走る | 実行する | 動かす", "VERB:動かす,VERB:実行する,VERB:走る")>
    <InlineData(1, "走る、実行する", "VERB:実行する,VERB:走る")>
    Public Sub CommaToPipe_AndSplitPerTranslation(ByVal unit As Short, ByVal jword As String, ByVal expected As String)
        ' 、 and , both become " | ". Unit 1 then splits each translation into its own entry, and
        ' Add keeps all the split entries. For example, "走る、実行する" becomes two VERB entries. The
        ' result message's count after the split equals the secondary's entry count.
        clsTransferOption.CommaToPipe = xtDefinition.TransferActions.Transfer_Action
        clsTransferOption.TransferUnit = unit
        clsTransferOption.EntryDuplicate = xtDefinition.DulicationActions.Add
        Fill(P, E("run", "VERB", jword))
        Dim dlg As Dialogs = Transfer()
        Assert.Equal(expected, PartJword(S))
        Assert.Contains("（訳語分割後）：　　　　　" & Items(S).Count, dlg.Seen(1))
    End Sub

    <Fact>
    Public Sub AutomaticPartGivesAnEmptyPartANounWithItsPlural_AndVerbsTheirForms()
        clsTransferOption.AutoPartGeneration = xtDefinition.TransferActions.Transfer_Action
        ' The seventh field of E is 語尾変化1, so mouse arrives with mice already given.
        Fill(P, E("box", "", "箱"), E("cat", "NOUN", "猫"), E("mouse", "NOUN", "ねずみ", "", "", "", "mice"), E("stop", "VERB", "止まる"))
        Transfer()
        Dim got As List(Of String) = Items(S).Select(Function(x) String.Join("/", x.part, x.Flection1, x.Flection2, x.Flection3, x.Flection4)).ToList()
        ' box gets NOUN and boxes; cat keeps NOUN and gains cats; mouse keeps mice. stop doubles
        ' its final p in stopped and stopping and leaves 語尾変化3 empty.
        Assert.Equal({"NOUN/boxes///", "NOUN/cats///", "NOUN/mice///", "VERB/stops/stopped//stopping"}, got)
    End Sub

    ''' <summary>The secondary holds run (noun) and run (verb); run (verb) comes from the primary.</summary>
    <Theory>
    <InlineData(0, "移送しない", "NOUN:走り,VERB:走る")>
    <InlineData(1, "追加する", "NOUN:走り,VERB:実行する,VERB:走る")>
    <InlineData(2, "置き換える", "NOUN:走り,VERB:実行する")>
    <InlineData(3, "項目をマージする", "NOUN:走り,VERB:走る | 実行する")>
    Public Sub EachDuplicateAction(ByVal action As Short, ByVal shown As String, ByVal expected As String)
        ' Only the verb run in the secondary matches the incoming verb run, so one duplicate is
        ' counted. The noun stays in every case. Merge joins the Jwords with the existing one
        ' first.
        clsTransferOption.EntryDuplicate = action
        Fill(S, E("run", "NOUN", "走り"), E("run", "VERB", "走る"))
        Fill(P, E("run", "VERB", "実行する"))
        Dim dlg As Dialogs = Transfer()
        Assert.Contains("重複エントリの取扱い：　　" & shown, dlg.Seen(0))
        Assert.Contains("処理された重複エントリ：　1" & vbCrLf & "重複エントリの処理方法：　" & shown, dlg.Seen(1))
        Assert.Equal(expected, PartJword(S))
    End Sub

    ''' <summary>Each switch set to 0 changes its own field only: the inherit switches clear it, the two source switches take it from the glossary properties.</summary>
    <Theory>
    <InlineData("InheritJword", "Jword", "")>
    <InlineData("InheritPart", "part|Flection1", "")>
    <InlineData("InheritAbrv", "Abbreviation", "")>
    <InlineData("InheritExample", "Example", "")>
    <InlineData("InheritOriginal", "Original", "")>
    <InlineData("InheritClass", "TermClass", "")>
    <InlineData("InheritLevel", "Level", "")>
    <InlineData("InheritCase", "Letter", "")>
    <InlineData("SourceOriginalDoc", "Original", "取扱説明書")>
    <InlineData("SourceClass", "TermClass", "計算機")>
    Public Sub EachInheritSwitch(ByVal switch As String, ByVal cleared As String, ByVal expected As String)
        ' Sets the named switch on clsTransferOption to the Short value 0 through reflection.
        GetType(TermEditTransferOption).GetField(switch).SetValue(clsTransferOption, 0S)
        clsDepositKeeper.Deposit(P).Label.OriginalDocument = "取扱説明書"
        clsDepositKeeper.Deposit(P).Label.ApplicationField = "計算機"
        ' Every field compared below is filled, so a cleared field shows up as "".
        Dim src As TerminologyItem_A = E("disk", "NOUN", "ディスク", "DK", "3", "1", "disks", "", "", "", "文書1", "IT", "用例1")
        Fill(P, CType(src.Clone(), TerminologyItem_A))
        Transfer()
        Dim got As TerminologyItem_A = Items(S).Single()
        For Each f As String In {"Eword", "part", "Jword", "Abbreviation", "Level", "Letter", "Flection1", "Original", "TermClass", "Example"}
            Dim fi As Reflection.FieldInfo = GetType(TerminologyItem_A).GetField(f)
            ' cleared may name two fields joined by "|", as InheritPart clears part and 語尾変化1.
            ' Every field not named must equal src.
            Assert.Equal(If(cleared.Split("|"c).Contains(f), expected, fi.GetValue(src)), fi.GetValue(got))
        Next
    End Sub

    <Fact>
    Public Sub TheWheelOverATransferScrollBarScrollsThatList()
        Fill(P, E("apple", "NOUN", "りんご"), E("run", "VERB", "走る"))
        Fill(S, E("cat", "NOUN", "猫"), E("dog", "NOUN", "犬"))
        clsDepositKeeper.gRefreshTermList(-1)
        ' A wheel delta of -120 is one notch down. It moves each list's selection to its second
        ' entry: run in the primary and dog in the secondary.
        Dim down As New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120)
        Program.Invoke(main, "P_ScrollBar_MouseWheel", main.P_ScrollBar, down)
        Program.Invoke(main, "S_ScrollBar_MouseWheel", main.S_ScrollBar, down)
        Assert.Equal(main.TransferPrimaryList.Text.IndexOf("run"), main.TransferPrimaryList.SelectionStart)
        Assert.Equal(main.TransferSecondaryList.Text.IndexOf("dog"), main.TransferSecondaryList.SelectionStart)
    End Sub
End Class
