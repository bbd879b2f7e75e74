''' <summary>The options dialog (frmMainOption) from its buttons and the menu.</summary>
Public Class OptionTests
    Implements IDisposable

    ''' <summary>
    ''' Runs after each test and puts the list, confirm and transfer options back to their reset
    ''' values. It then saves them through the main window's own sSaveMySettings, so a later
    ''' Program.Restart reads the reset values and not the choices this test made.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        clsListOption.gReset()
        clsConfirmOption.gReset()
        clsTransferOption.gReset()
        Program.Invoke(Program.Main(), "sSaveMySettings")
    End Sub

    ''' <summary>Opens the dialog through a handler of the main window; fill sets it and returns OK or Cancel.</summary>
    Private Shared Function Show(ByVal handler As String, ByVal fill As Func(Of frmMainOption, DialogResult)) As Dialogs
        Dim main As FrmMain = Program.Main()
        ' The fill function is wrapped as a Func so that Dialogs queues it as a function and not
        ' as a DialogResult. Dialogs passes it the first modal form it sees, which this cast
        ' expects to be the options dialog; any later dialog is cancelled.
        Using dlg As New Dialogs(New Func(Of Form, DialogResult)(Function(f) fill(CType(f, frmMainOption))))
            Program.Invoke(main, handler, main, EventArgs.Empty)
            ' The Dialogs object is returned after Using has disposed it. Dispose only stops its
            ' timer, so callers can still read Seen.
            Return dlg
        End Using
    End Function

    <Fact>
    Public Sub OkFromTheMenuAppliesTheOptionsAtOnce()
        ' Restarting means the list tab has not been drawn yet, so this checks that OK applies the
        ' font size even before the list is first shown.
        Program.Restart() ' the 訳語一覧表 tab not yet shown
        ' links in 用例, which the list shows as runs of their own
        clsDepositKeeper.gAdd(0, New TerminologyItem_A(0, {"hard disk", "", "ハードディスク", "", "", "", "", "", "", "", "", "", "see http://example.org/hd"}))
        clsDepositKeeper.gAdd(0, New TerminologyItem_A(0, {"run", "", "走る", "", "", "", "", "", "", "", "", "", "https://example.com/run?x=1"}))
        ' Starts at -1 so the assertion on the page fails if the dialog was never opened and fill
        ' never ran.
        Dim page As Integer = -1
        Show("mnu_ConfirmOption_Click", Function(o)
                                             page = o.OptionTabControl.SelectedIndex
                                             o.OptCharLarge.Checked = True
                                             o.OptOrderAlphabet.Checked = True
                                             o.OptionEachJword.Checked = True
                                             o.OK_Button.PerformClick()
                                             Return DialogResult.OK
                                         End Function)
        Assert.Equal(1, page)
        ' The checked buttons map to stored values as follows: OptCharLarge gives FontSize 0,
        ' OptOrderAlphabet gives ListingOrder 1, and OptionEachJword gives TransferUnit 1.
        Assert.Equal(0S, clsListOption.FontSize)
        Assert.Equal(1S, clsConfirmOption.ListingOrder)
        Assert.Equal(1S, clsTransferOption.TransferUnit)
        Dim list As RichTextBox = Program.Main().DepositTermList
        Program.Main().MainTab.SelectedIndex = 1
        Application.DoEvents()
        ' Puts the caret on the last visible character, since TrimEnd drops the trailing line
        ' breaks, so SelectionFont reports the font of the list's final run. A large font shows as
        ' 18 points and a small one as 10.
        list.SelectionStart = list.Text.TrimEnd().Length - 1
        Assert.Equal(18.0F, list.SelectionFont.SizeInPoints)
        Show("ListOptionButton_Click", Function(o) ' the list shown
                                           o.OptCharSmall.Checked = True
                                           o.OK_Button.PerformClick()
                                           Return DialogResult.OK
                                       End Function)
        list.SelectionStart = list.Text.TrimEnd().Length - 1
        Assert.Equal(10.0F, list.SelectionFont.SizeInPoints)
        ' Empties store 0 and clears its ChangeStatus, so later tests find an unchanged, empty
        ' store.
        clsDepositKeeper.gDiscardAllEntries(0, True)
        clsDepositKeeper.Deposit(0).ChangeStatus = ""
    End Sub

    <Fact>
    Public Sub EachButtonOpensItsPage_CancelLeavesTheOptions_AndResetActsAtOnce()
        Dim pages As New List(Of Integer)
        For Each h As String In {"ListOptionButton_Click", "RetrieveOptionButton_Click", "ConfirmOptionButton_Click", "TransferOptionButton_Click"}
            Show(h, Function(o)
                        pages.Add(o.OptionTabControl.SelectedIndex)
                        o.OptCharSmall.Checked = True
                        o.OptionMerge.Checked = True
                        Return DialogResult.Cancel
                    End Function)
        Next
        ' The list and retrieve buttons both open page 0, the confirm button opens page 1 and the
        ' transfer button opens page 2.
        Assert.Equal({0, 0, 1, 2}, pages)
        ' Cancel keeps the earlier values even though OptCharSmall and OptionMerge were checked in
        ' every one of the four dialogs.
        Assert.Equal(1S, clsListOption.FontSize)
        Assert.Equal(0S, clsTransferOption.EntryDuplicate)
        ' The values are set directly so the dialog has to show them. OptionReplace must come up
        ' checked, and the reset must then change both values even though the dialog is cancelled.
        clsTransferOption.EntryDuplicate = xtDefinition.DulicationActions.Replace
        clsConfirmOption.Mark = 0
        Dim shown As Boolean
        Show("TransferOptionButton_Click", Function(o)
                                               shown = o.OptionReplace.Checked
                                               o.ResetOption.PerformClick()
                                               Return DialogResult.Cancel
                                           End Function)
        Assert.True(shown)
        Assert.Equal(0S, clsTransferOption.EntryDuplicate)
        Assert.Equal(1S, clsConfirmOption.Mark)
    End Sub

    <Fact>
    Public Sub OptionsSurviveARestart()
        Show("TransferOptionButton_Click", Function(o)
                                               o.OptCharSmall.Checked = True
                                               o.OptSourceGreen.Checked = True
                                               o.CheckCommaToPipe.Checked = True
                                               o.OptionMerge.Checked = True
                                               o.CheckInheritLevel.Checked = False
                                               o.OK_Button.PerformClick()
                                               Return DialogResult.OK
                                           End Function)
        Program.Restart()
        ' On the way back in, OptCharSmall becomes FontSize 2, OptSourceGreen becomes
        ' MarkColorSource 1, OptionMerge becomes EntryDuplicate 3, and the unchecked
        ' CheckInheritLevel becomes InheritLevel 0.
        Assert.Equal(2S, clsListOption.FontSize)
        Assert.Equal(1S, clsConfirmOption.MarkColorSource)
        Assert.Equal(1S, clsTransferOption.CommaToPipe)
        Assert.Equal(3S, clsTransferOption.EntryDuplicate)
        Assert.Equal(0S, clsTransferOption.InheritLevel)
    End Sub
End Class
