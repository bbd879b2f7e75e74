''' <summary>J01: the start, and a second start after the settings were saved as on quitting.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartOpensOneEmptyStoreInThePrimaryPanel_AndStartsAgainAfterQuitting()
        Using dlg As New Dialogs()
            Check(Program.Main(), dlg)
            Check(Program.Restart(), dlg)
        End Using
    End Sub

    Private Sub Check(ByVal main As FrmMain, ByVal dlg As Dialogs)
        Assert.Equal("", dlg.All)
        Assert.Equal("翻訳の小道具 xTerminology [訳語エディタ TermEdit]", main.Text)
        Assert.Equal(1, clsDepositKeeper.Deposit.Length)
        Assert.Equal("<作業用 #1>", main.TermDepositList.Rows(0).Cells(3).Value)
        Assert.Equal(0, clsDepositKeeper.CurrentPrimary)
        Assert.Equal(-1, clsDepositKeeper.CurrentSecondary)
    End Sub
End Class
