''' <summary>
''' Lets the user view and edit three groups of settings (list display, confirmation and term
''' transfer) held in the shared clsListOption, clsConfirmOption and clsTransferOption objects. The
''' sShow routines copy the stored values into the radio buttons, check boxes and text box, and the
''' sGet routines copy the controls back, so each sShow and sGet pair must stay mirror images of
''' each other. Nothing is written until OK, which runs the three sGet routines and then closes;
''' Cancel closes without writing. Reset restores the defaults in the shared objects at once and
''' redisplays them. Choosing a new inflection dictionary opens it straight away through clsConfirm.
''' </summary>
Public Class frmMainOption

    ''' <summary>
    ''' page is the zero-based tab to open on; all three groups of controls are filled from the
    ''' stored options before the tab is chosen.
    ''' </summary>
    Public Sub New(ByVal page As Integer)
        MyBase.New()
        InitializeComponent()
        sShowListOption()
        sShowConfirmOption()
        sShowTransferOption()
        OptionTabControl.SelectedIndex = page
        ' Shows the message text for the status code of the dictionary that clsConfirm last
        ' opened.
        FlictionDicError.Text = xTerminology.xtCommonSubroutine.cTobErrorMessage(clsConfirm.Status)
    End Sub

    ''' <summary>
    ''' Each sGet routine writes only its own option object, so the order of the three calls does
    ''' not matter.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        sGetListOption()
        sGetConfirmOption()
        sGetTransferOption()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the shared option objects themselves, not just the controls, so the defaults stay in
    ''' effect even if the dialog is then cancelled.
    ''' </summary>
    Private Sub ResetOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetOption.Click

        clsListOption.gReset()
        clsConfirmOption.gReset()
        clsTransferOption.gReset()
        sShowListOption()
        sShowConfirmOption()
        sShowTransferOption()
        ' Runs after sShowConfirmOption has filled this label from clsConfirm.Status, so after a
        ' reset the label ends up empty.
        FlictionDicError.Text = ""

    End Sub

    ''' <summary>
    ''' Writes no option object; changes already made by Reset, or a dictionary already opened
    ''' through clsConfirm, remain in place.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmMainOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

#Region " Show Option"

#Region " List Option"

    ''' <summary>
    ''' Each numeric code picks one radio button: 0 and 1 pick the first two and any other value
    ''' falls to the last. For example, FontSize 5 shows as small, and sGetListOption then saves it
    ''' back as 2.
    ''' </summary>
    Private Sub sShowListOption()

        If clsListOption.FontSize = 0 Then
            OptCharLarge.Checked = True
        ElseIf clsListOption.FontSize = 1 Then
            OptCharMiddle.Checked = True
        Else
            OptCharSmall.Checked = True
        End If

        If clsListOption.EditItems = 0 Then
            OptLinkItems.Checked = True
        Else
            OptSeperateItems.Checked = True
        End If

        If clsListOption.EditJword = 0 Then
            OptNoEditJword.Checked = True
        Else
            OptEditJword.Checked = True
        End If

        If clsListOption.ItemsIncluded = 0 Then
            OptAllItems.Checked = True
        Else
            OptLimitedItems.Checked = True
        End If

        ' 項目別翻訳単位表示
        optJWD.CheckState = clsListOption.ListingJword
        ' Like the line above, each Short code is assigned straight to CheckState, so 0 shows
        ' unchecked, 1 checked and 2 indeterminate.
        optLVL.CheckState = clsListOption.Listinglevel
        optPAT.CheckState = clsListOption.ListingPart
        optKAT.CheckState = clsListOption.ListingKatuyou
        optLET.CheckState = clsListOption.ListingLetter
        optORG.CheckState = clsListOption.ListingOriginal
        optCLS.CheckState = clsListOption.ListingClass
        optEXP.CheckState = clsListOption.ListingExample

    End Sub

#End Region

#Region " Confirm Option"

    ''' <summary>
    ''' Uses the same code-to-button rule as sShowListOption, and shows the dictionary path as plain
    ''' text.
    ''' </summary>
    Private Sub sShowConfirmOption()

        OptCR.CheckState = clsConfirmOption.CR
        optDepoNumber.CheckState = clsConfirmOption.DepositNumber

        If clsConfirmOption.SourceFlection = 0 Then
            OptTergetDeposit.Checked = True
        Else
            OptBuiltIn.Checked = True
        End If
        OptFlectionDic.Text = clsConfirmOption.SourceFlectionDic
        ' The label reports clsConfirm.Status, not a check of the path just shown in
        ' OptFlectionDic.
        FlictionDicError.Text = xTerminology.xtCommonSubroutine.cTobErrorMessage(clsConfirm.Status)
        OptMark.CheckState = clsConfirmOption.Mark

        If clsConfirmOption.EntrySelect = 0 Then
            optHighest.Checked = True
        Else
            optSelectAll.Checked = True
        End If
        ' Only this option is set through Checked instead of CheckState, so the stored Short is
        ' converted to Boolean: 0 gives unchecked and any nonzero value gives checked.
        optMerge.Checked = clsConfirmOption.EntryMerge

        If clsConfirmOption.ListingOrder = 0 Then
            OptOrderOccurence.Checked = True
        Else
            OptOrderAlphabet.Checked = True
        End If

        ' Colour codes: 0 is red, 1 is green and anything else is black; sGetConfirmOption writes
        ' 2 for black.
        If clsConfirmOption.MarkColorTitle = 0 Then
            OptTitleRed.Checked = True
        ElseIf clsConfirmOption.MarkColorTitle = 1 Then
            OptTitleGreen.Checked = True
        Else
            OptTitleBlack.Checked = True
        End If

        If clsConfirmOption.MarkColorSource = 0 Then
            OptSourceRed.Checked = True
        ElseIf clsConfirmOption.MarkColorSource = 1 Then
            OptSourceGreen.Checked = True
        Else
            OptSourceBlack.Checked = True
        End If

    End Sub

#End Region

#Region " Show Transfer Option"

    ''' <summary>
    ''' The transfer unit is compared with the xtDefinition enumeration, so any value other than
    ''' TransferEntrywise shows as the Jword-wise button.
    ''' </summary>
    Private Sub sShowTransferOption()

        CheckTransferCopiedEntry.CheckState = clsTransferOption.TransferCopiedEntry
        CheckLabelTransfer.CheckState = clsTransferOption.LabelTransfer
        CheckAutoPartGeneration.CheckState = clsTransferOption.AutoPartGeneration
        CheckCommaToPipe.CheckState = clsTransferOption.CommaToPipe

        If clsTransferOption.TransferUnit = xtDefinition.TermTransferUnit.TransferEntrywise Then
            OptionEachEntry.Checked = True
        Else
            OptionEachJword.Checked = True
        End If

        ' Any value other than NotTransfer, Replace and Add shows as merge and is saved back as Merge.
        If clsTransferOption.EntryDuplicate = xtDefinition.DulicationActions.NotTransfer Then
            OptionNotTransfer.Checked = True
        ElseIf clsTransferOption.EntryDuplicate = xtDefinition.DulicationActions.Replace Then
            OptionReplace.Checked = True
        ElseIf clsTransferOption.EntryDuplicate = xtDefinition.DulicationActions.Add Then
            OptionAdd.Checked = True
        Else
            OptionMerge.Checked = True
        End If

        '項目別継承条件
        CheckInheritJword.CheckState = clsTransferOption.InheritJword
        CheckInheritPart.CheckState = clsTransferOption.InheritPart
        CheckInheritExample.CheckState = clsTransferOption.InheritExample
        CheckInheritOriginal.CheckState = clsTransferOption.InheritOriginal
        CheckInheritClass.CheckState = clsTransferOption.InheritClass
        CheckInheritLevel.CheckState = clsTransferOption.InheritLevel
        CheckInheritAbrv.CheckState = clsTransferOption.InheritAbrv
        CheckInheritCase.CheckState = clsTransferOption.InheritCase

        ' 0 checks the Doc button and any other value checks the Entry button; sGetTransferOption
        ' saves these back as 0 or 1.
        If clsTransferOption.SourceOriginalDoc = 0 Then
            OptionOriginalDoc.Checked = True
        Else
            OptionOriginalEntry.Checked = True
        End If

        If clsTransferOption.SourceClass = 0 Then
            OptionClassDoc.Checked = True
        Else
            OptionClassEntry.Checked = True
        End If
    End Sub

#End Region

#End Region

#Region " Get Option"

#Region " Get List Option"

    ''' <summary>
    ''' Inverse of sShowListOption: each group is tested in order and its last button is the
    ''' fallback, so one code is written per group even if no button in it is checked.
    ''' </summary>
    Private Sub sGetListOption()

        If (OptCharLarge.Checked = True) Then
            clsListOption.FontSize = 0
        ElseIf (OptCharMiddle.Checked = True) Then
            clsListOption.FontSize = 1
        Else
            clsListOption.FontSize = 2
        End If

        If OptLinkItems.Checked = True Then
            clsListOption.EditItems = 0
        Else
            clsListOption.EditItems = 1
        End If

        If OptNoEditJword.Checked = True Then
            clsListOption.EditJword = 0
        Else
            clsListOption.EditJword = 1
        End If

        If OptAllItems.Checked = True Then
            clsListOption.ItemsIncluded = 0
        Else
            clsListOption.ItemsIncluded = 1
        End If

        '項目別翻訳単位表示
        clsListOption.ListingJword = CType(optJWD.CheckState, Short)
        ' As above, CType stores the CheckState number, so a checked box is stored as 1, which
        ' sShowListOption turns back into the same state.
        clsListOption.Listinglevel = CType(optLVL.CheckState, Short)
        clsListOption.ListingPart = CType(optPAT.CheckState, Short)
        clsListOption.ListingKatuyou = CType(optKAT.CheckState, Short)
        clsListOption.ListingLetter = CType(optLET.CheckState, Short)
        clsListOption.ListingOriginal = CType(optORG.CheckState, Short)
        clsListOption.ListingClass = CType(optCLS.CheckState, Short)
        clsListOption.ListingExample = CType(optEXP.CheckState, Short)
    End Sub

#End Region

#Region " Get Confirm Option"

    ''' <summary>
    ''' The dictionary path is taken from the text box as it stands, so a path chosen through
    ''' DicChangeButton_Click is saved here only when OK is pressed.
    ''' </summary>
    Private Sub sGetConfirmOption()

        clsConfirmOption.CR = CType(OptCR.CheckState, Short)

        clsConfirmOption.DepositNumber = CType(optDepoNumber.CheckState, Short)

        If OptTergetDeposit.Checked = True Then
            clsConfirmOption.SourceFlection = 0
        Else
            clsConfirmOption.SourceFlection = 1
        End If

        clsConfirmOption.SourceFlectionDic = OptFlectionDic.Text
        clsConfirmOption.Mark = CType(OptMark.CheckState, Short)

        If optHighest.Checked = True Then
            clsConfirmOption.EntrySelect = 0
        Else
            clsConfirmOption.EntrySelect = 1
        End If

        ' Read back as the CheckState number, so a checked box stores 1, which the Checked
        ' assignment in sShowConfirmOption maps back to checked.
        clsConfirmOption.EntryMerge = CType(optMerge.CheckState, Short)

        If OptOrderOccurence.Checked = True Then
            clsConfirmOption.ListingOrder = 0
        Else
            clsConfirmOption.ListingOrder = 1
        End If

        If OptTitleRed.Checked = True Then
            clsConfirmOption.MarkColorTitle = 0
        ElseIf OptTitleGreen.Checked = True Then
            clsConfirmOption.MarkColorTitle = 1
        Else
            clsConfirmOption.MarkColorTitle = 2
        End If

        If OptSourceRed.Checked = True Then
            clsConfirmOption.MarkColorSource = 0
        ElseIf OptSourceGreen.Checked = True Then
            clsConfirmOption.MarkColorSource = 1
        Else
            clsConfirmOption.MarkColorSource = 2
        End If
    End Sub

#End Region

#Region " Get Transfer Option"

    ''' <summary>
    ''' Mirror of sShowTransferOption; it writes xtDefinition enumeration members rather than raw
    ''' numbers for the unit and duplicate choices.
    ''' </summary>
    Private Sub sGetTransferOption()

        clsTransferOption.TransferCopiedEntry = CType(CheckTransferCopiedEntry.CheckState, Short)
        clsTransferOption.LabelTransfer = CType(CheckLabelTransfer.CheckState, Short)
        clsTransferOption.AutoPartGeneration = CType(CheckAutoPartGeneration.CheckState, Short)
        clsTransferOption.CommaToPipe = CType(CheckCommaToPipe.CheckState, Short)

        If OptionEachEntry.Checked = True Then
            clsTransferOption.TransferUnit = xtDefinition.TermTransferUnit.TransferEntrywise
        Else
            clsTransferOption.TransferUnit = xtDefinition.TermTransferUnit.TransferJwordwise
        End If

        ' There is no Else. After sShowTransferOption one of the four buttons is always checked,
        ' so a code is always written.
        If OptionNotTransfer.Checked = True Then
            clsTransferOption.EntryDuplicate = xtDefinition.DulicationActions.NotTransfer
        ElseIf OptionReplace.Checked = True Then
            clsTransferOption.EntryDuplicate = xtDefinition.DulicationActions.Replace
        ElseIf OptionAdd.Checked = True Then
            clsTransferOption.EntryDuplicate = xtDefinition.DulicationActions.Add
        ElseIf OptionMerge.Checked = True Then
            clsTransferOption.EntryDuplicate = xtDefinition.DulicationActions.Merge
        End If

        ' 項目別継承条件TF
        clsTransferOption.InheritJword = CType(CheckInheritJword.CheckState, Short)
        ' These assignments are in a different order from sShowTransferOption, but each field
        ' still pairs with its own check box.
        clsTransferOption.InheritPart = CType(CheckInheritPart.CheckState, Short)
        clsTransferOption.InheritAbrv = CType(CheckInheritAbrv.CheckState, Short)
        clsTransferOption.InheritLevel = CType(CheckInheritLevel.CheckState, Short)
        clsTransferOption.InheritCase = CType(CheckInheritCase.CheckState, Short)
        clsTransferOption.InheritExample = CType(CheckInheritExample.CheckState, Short)
        clsTransferOption.InheritOriginal = CType(CheckInheritOriginal.CheckState, Short)
        clsTransferOption.InheritClass = CType(CheckInheritClass.CheckState, Short)

        If OptionOriginalDoc.Checked = True Then
            clsTransferOption.SourceOriginalDoc = 0
        Else
            clsTransferOption.SourceOriginalDoc = 1
        End If

        If OptionClassDoc.Checked = True Then
            clsTransferOption.SourceClass = 0
        Else
            clsTransferOption.SourceClass = 1
        End If

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Lets the user pick a TOB dictionary file, shows its path and opens it at once through
    ''' clsConfirm, so the status label reflects the new file before OK is pressed.
    ''' </summary>
    Private Sub DicChangeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DicChangeButton.Click
        Dim ofdFlection As New OpenFileDialog
        Dim sCurrentDirectory As String
        Dim sDirectory As String

        ofdFlection.Title = "活用語尾取得用辞書"
        ofdFlection.Filter = "訳語集TOBファイル(*.tob)|*.tob|すべてのファイル(*.*)|*.*"
        ofdFlection.DefaultExt = "tob"
        ofdFlection.FilterIndex = 1

        ' The starting folder is a TermViewData path under the 32-bit Common Files folder, with
        ' c:\ as the fallback.
        sCurrentDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonProgramFilesX86) & "\xTerminology\TermView\TermViewData\"
        ' Dir on a path ending in a backslash returns the first file name inside that folder, so
        ' an empty folder and a missing folder both give an empty string and fall back to c:\.
        If Dir(sCurrentDirectory) = "" Then
            ofdFlection.InitialDirectory = "c:\"
        Else
            ofdFlection.InitialDirectory = sCurrentDirectory
        End If

        ofdFlection.FileName = "基礎単語.tob"

        If ofdFlection.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' An OK with an empty file name leaves both the text box and clsConfirm unchanged.
            If ofdFlection.FileName = "" Then
                Exit Sub
            Else
                sDirectory = ofdFlection.FileName
            End If

            OptFlectionDic.Text = sDirectory

            ' 活用語尾辞書を開き、弁別テーブルを作成（戻り値エラーコード）
            clsConfirm.gOpenFlectionDictionary(sDirectory)
            FlictionDicError.Text = xTerminology.xtCommonSubroutine.cTobErrorMessage(clsConfirm.Status)
        End If
        ' Also reached when the user cancels the file dialog.
        ofdFlection.Dispose()
    End Sub
End Class
