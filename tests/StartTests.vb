''' <summary>The start, and a second start after the settings were saved as on quitting.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartOpensOneEmptyStoreInThePrimaryPanel_AndStartsAgainAfterQuitting()
        Using dlg As New Dialogs()
            Check(Program.Main(), dlg)
            Check(Program.Restart(), dlg)
        End Using
        ' Quitting with every store closed: the next start opens the three default glossaries
        ' (missing here) and a store without a file, the first in the primary and the last in the
        ' secondary panel.
        Do While clsDepositKeeper.Deposit IsNot Nothing
            Program.CloseStore(0)
        Loop
        Using New Dialogs()
            Program.Restart()
        End Using
        Try
            Assert.Equal(4, clsDepositKeeper.Deposit.Length)
            Assert.Equal(0, clsDepositKeeper.CurrentPrimary)
            Assert.Equal(3, clsDepositKeeper.CurrentSecondary)
        Finally
            Do While clsDepositKeeper.Deposit IsNot Nothing
                Program.CloseStore(0)
            Loop
            Using New Dialogs(New Func(Of Form, DialogResult)(
                Function(f)
                    CType(f, frmOpenDeposit).PrimaryPanel.Checked = True
                    Return DialogResult.OK
                End Function))
                Program.Invoke(Program.Main(), "sOpenDeposit")
            End Using
            Using dlg As New Dialogs()
                Check(Program.Restart(), dlg)
            End Using
        End Try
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
