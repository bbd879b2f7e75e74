''' <summary>
''' Dialog for choosing the deposit to save into. On load and whenever the selected deposit changes,
''' it finds how many entries that deposit already holds. If the deposit is empty, the replace
''' options are disabled and no warning shows. If it holds entries, a red warning with the count
''' appears and the options are enabled, defaulting to replace.
''' </summary>
Public Class frmSave


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub optReplace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optReplace.CheckedChanged
        ' The duplicate-entry option can only be chosen when replace is not checked.
        If optReplace.Checked Then
            OptDuplicatedEntry.Enabled = False
        Else
            OptDuplicatedEntry.Enabled = True
        End If
    End Sub


    Private Sub SaveDeposit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDeposit.SelectedIndexChanged
        sWarning()
    End Sub

    Private Sub frmSave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sWarning()
    End Sub

    ''' <summary>
    ''' Refreshes the warning text and the option states for the currently selected deposit.
    ''' </summary>
    Private Sub sWarning()
        Dim n As Integer
        ' The current mode decides which class's SaveDeposit table maps the list position to an
        ' index into clsDepositKeeper.Deposit.
        If clsDepositKeeper.CurrentMode = "登録確認" Then
            n = clsConfirm.SaveDeposit(Me.SaveDeposit.SelectedIndex)
        Else
            n = clsRetrieve.SaveDeposit(Me.SaveDeposit.SelectedIndex)
        End If
        Dim m As Integer = clsDepositKeeper.Deposit(n).TerminologyItems.Count
        If m = 0 Then
            'warningは表示されない。
            optReplaceGroup.Enabled = False
            OptDuplicatedEntry.Enabled = False
            WarningMessage1.Text = ""
            WarningMessage2.Text = ""
            WarningMessage1.ForeColor = Color.Black
        Else
            'warning表示。
            optReplaceGroup.Enabled = True
            OptDuplicatedEntry.Enabled = False
            ' Defaults to replace. This matches the duplicate-entry option being disabled just
            ' above, which is the same state optReplace_CheckedChanged enforces.
            optReplace.Checked = True
            WarningMessage1.Text = "注意！　この訳語倉庫には現在" & m & "個の訳語エントリが登録されています。"
            WarningMessage2.Text = "　　　　　保存する場合は以下のオプションを指定してください。"
            WarningMessage1.ForeColor = Color.Red
            WarningMessage2.ForeColor = Color.Red

        End If
    End Sub


End Class
