' Starts the form in a fixed order: it checks that the saved settings can be read, stops a second
' copy of the program, fills the search combo boxes and hands the form's controls to the helper
' objects. It then restores layout and options from My.Settings and opens every deposit listed
' there or on the command line while a splash screen shows. sRestoreMySettings fills
' LastDepositTable, LastPrimary, LastSecondary and LastConfirmTarget, and sReadInInitial,
' MyStartup and sToPrimary/sToSecondary consume them, so restoring must come before reading in. On
' exit, sEndApp asks about unsaved deposits, then sSaveMySettings writes the settings back in the
' shape sRestoreMySettings expects.
Option Strict Off
Option Explicit On

Imports xTerminology
Imports xTerminology.xtDefinition
Imports xTerminology.xtCommonSubroutine
Imports System
Imports System.Xml
Imports System.IO
Imports xTerminology.TextConversion

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form starts. Any exception raised anywhere in the Try block shows the
    ''' error number and description and ends the program, so a failing helper never leaves a
    ''' half-built form open.
    ''' </summary>
    Public Sub MyStartup()
        Try
            ' Must run before sRestoreMySettings, because a broken settings file would otherwise
            ' throw while values are being restored.
            Call sCheckConfig()
            ' GetProcessesByName includes this process, so UBound is 0 when it runs alone and 1 or
            ' more when another process with the same name exists.
            If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
                MsgBox("TermEdit は既に実行中です。")
                End
            End If

            ' The mode stays on the starting value until the end of this method, when it switches
            ' to editing.
            clsDepositKeeper.CurrentMode = "起動中"
            RetrieveItem.Items.AddRange(New String() {"原語", "訳語", "略語", "用例・解説", "出典", "分類", "品詞", "レベル"})
            RetrieveItem.SelectedIndex = 0
            RetrieveMethod.Items.AddRange(New String() {"前方一致", "後方一致", "部分一致", "完全一致", "正規表現"})
            RetrieveMethod.SelectedIndex = 0
            RetrievedDeposit.Text = ""

            clsDepositKeeper.gInit(Me)
            clsConfirm.gInit(Me)
            clsListContents.gInit(Me, DepositTermList, DepositTermListScroll)
            clsListTransferPrimary.gInit(Me, TransferPrimaryList, P_ScrollBar)
            clsListTransferSecondary.gInit(Me, TransferSecondaryList, S_ScrollBar)
            ' clsRetrieve receives clsDepositKeeper, so the keeper is initialised on the line
            ' above it.
            clsRetrieve.gInit(clsDepositKeeper, Me)
            clsWebAccess.gInit(Me)
            ' As for the 先頭文字 boxes (P_ToolStrip_SizeChanged), Mono needs the designer's width of
            ' the search key box on its TextBox.
            RetKey.TextBox.MaximumSize = New Size(239, 0)
            RetKey.TextBox.MinimumSize = RetKey.TextBox.MaximumSize
            ' Settings are restored here, before sReadInInitial, which reads the LastDepositTable
            ' this call fills.
            Call sRestoreMySettings()
            Me.StartPosition = FormStartPosition.CenterScreen
            ' The same helper turns a chosen file's path into InitDir in sReadIn.
            MyDirectory = cExtractPath(System.Reflection.Assembly.GetExecutingAssembly.Location)

            Dim Asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            m_ProgramName = "TermEdit"
            m_CurrentSupport = "a"
            m_CurrentSupportTob = "A"
            Dim CurrentMajor As Integer = System.Diagnostics.FileVersionInfo.GetVersionInfo(Asm.Location).FileMajorPart
            Dim CurrentMinor As Integer = System.Diagnostics.FileVersionInfo.GetVersionInfo(Asm.Location).FileMinorPart
            ' For a file version with major part 3 and minor part 5 this gives "3.5", which is
            ' passed to RegistryInfo.
            m_CurrentVersion = CStr(CurrentMajor) & "." & CStr(CurrentMinor)

            clsRegistry = New xTerminology.RegistryInfo(m_CurrentVersion)

            Me.Text = "翻訳の小道具 xTerminology [訳語エディタ TermEdit]"

            clsBenchWorker.gInit(Me)
            clsDepositKeeper.MaxEntries = -1

            Dim starttime As Date = Now()
            ' Marks the earliest moment the splash screen may close: eight seconds after loading
            ' starts.
            Dim stoptime As Date = DateAdd(DateInterval.Second, 8.0, starttime)

            frmSplashScreen.Show()
            Call sReadInInitial()

            ' CommandLineGiven is set by sReadInInitial, so that call must come first. Files given on
            ' the command line replace the saved store list, so the saved check targets are not
            ' restored for them. "\" means no saved target.
            If LastConfirmTarget <> "\" AndAlso CommandLineGiven = False Then ConfirmDepositTable = sConfirmTargetRestore(LastConfirmTarget)
            Call sRefreshConfirmList()
            clsConfirm.gOpenFlectionDictionary(clsConfirmOption.SourceFlectionDic)
            Call sRefreshSelectionItem()

            Dim remain As TimeSpan = stoptime - Now
            ' remain.Seconds is only the seconds component of the time left. If loading took 3.4
            ' s, about 4.6 s remain and 4 is passed to cWait; if loading took eight seconds or
            ' more, nothing is passed.
            If remain.Seconds > 0 Then Call cWait(remain.Seconds)
            frmSplashScreen.Close()

            ' The secondary view is set before the primary one. After a command-line start both
            ' indices are -1.
            Call sToSecondary(LastSecondary)
            Call sToPrimary(LastPrimary)

            clsDepositKeeper.CurrentMode = "編集"
            Call sAdjustScreen()
        Catch
            MsgBox("プログラムの起動中にエラーが発生しました。" & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
            End
        End Try
    End Sub
    ''' <summary>
    ''' Splits the output area and the transfer area into equal halves and places each list beside
    ''' its scroll bar.
    ''' </summary>
    Private Sub sAdjustScreen()

        '論理画面出力サイズ
        SplitContainer6.SplitterDistance = CInt(Me.SplitContainer6.Width / 2)

        '論理転記テーブルサイズ
        Dim tmp As Integer = SplitTransfer.Width / 2
        ' With Option Strict Off, Width / 2 yields a Double that is rounded when stored in the
        ' Integer tmp. For example, a width of 801 gives 400.5, which rounds to 400.
        SplitTransfer.SplitterDistance = tmp

        '論理訳語集サイズ
        P_ScrollBar.Left = tmp - P_ScrollBar.Width
        ' Example: a transfer area 800 wide gives tmp = 400. A 17-wide scroll bar then sits at
        ' Left 383, and the primary list is also 383 wide.
        P_ScrollBar.Height = SplitTransfer.Height - TransferPrimaryList.Top

        TransferPrimaryList.Height = SplitTransfer.Height - TransferPrimaryList.Top
        TransferPrimaryList.Width = P_ScrollBar.Left

        TransferSecondaryList.Height = TransferPrimaryList.Height
        ' In the same example the secondary list gets 400 - 17 - 15 = 368 of width, and its scroll
        ' bar starts at 373.
        TransferSecondaryList.Width = tmp - S_ScrollBar.Width - 15
        S_ScrollBar.Left = TransferSecondaryList.Width + 5
        S_ScrollBar.Height = P_ScrollBar.Height

        ' All six rich text lists are switched to UI fonts, so they draw with the same font
        ' handling.
        DepositTermList.LanguageOption = RichTextBoxLanguageOptions.UIFonts
        SourceText.LanguageOption = RichTextBoxLanguageOptions.UIFonts
        ConfirmTermList.LanguageOption = RichTextBoxLanguageOptions.UIFonts
        RetrievalTermList.LanguageOption = RichTextBoxLanguageOptions.UIFonts
        TransferPrimaryList.LanguageOption = RichTextBoxLanguageOptions.UIFonts
        TransferSecondaryList.LanguageOption = RichTextBoxLanguageOptions.UIFonts
    End Sub
    ''' <summary>
    ''' Reading any setting makes the settings file load; if that file is corrupt, the read throws.
    ''' The handler then shows the local settings folder to delete and ends the program.
    ''' </summary>
    Private Sub sCheckConfig()
        Try
            Dim work As Boolean = My.Settings.optc_CR
        Catch ex As System.Exception
            Dim strFolder As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\TermEdit"
            MsgBox("設定ファイルが壊れているため" & vbCr & "次のフォルダー（""TermEdit""）を削除してもう一度アプリを再起動して下さい。" & vbCr & vbCr & strFolder)
            End
        End Try

    End Sub

    '------------------------------------------------------------------------
    ' Operations for MySetting files
    '------------------------------------------------------------------------
    Private Function sEndApp() As Integer
        ' Returns -1 when the user chooses not to quit, which leaves the settings unsaved;
        ' otherwise it saves the settings and returns 0.
        Dim ChangedDepositCount As Integer
        If clsDepositKeeper.Deposit Is Nothing = False Then
            For i As Integer = 0 To clsDepositKeeper.Deposit.Length - 1
                ' A ChangeStatus of "*" marks a deposit with unsaved edits.
                If clsDepositKeeper.Deposit(i).ChangeStatus = "*" Then ChangedDepositCount += 1
            Next
            If ChangedDepositCount > 0 Then
                Dim msg As String = "変更されている訳語倉庫が " & ChangedDepositCount & "個存在します。" & vbCrLf & vbCrLf & _
                                    "これらの変更をすべて保存しないで終了しますか？"
                ' DefaultButton2 makes No, which keeps the program running, the default answer.
                Dim style As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
                Dim title As String = "変更された訳語倉庫"
                Dim resp As MsgBoxResult = MsgBox(msg, style, title)
                If resp = MsgBoxResult.No Then
                    sEndApp = -1
                    Exit Function
                End If
            End If
        End If

        ' Save information to MySetting file
        Call sSaveMySettings()
        sEndApp = 0

    End Function
    ''' <summary>
    ''' Writes layout, the deposit list, the selected indices, the confirm target and every option
    ''' group to My.Settings, then saves. Each field mirrors an assignment in sRestoreMySettings, so
    ''' adding an option means changing both methods.
    ''' </summary>
    Private Sub sSaveMySettings()
        Dim entryCounter As Integer
        Dim path As String = ""
        Dim depositlist As String = Nothing

        Dim depositTable() As TermDeposit = clsDepositKeeper.Deposit

        With My.Settings
            .LastClientSize = Me.ClientSize
            .SpltDistance1 = CStr(SplitContainer1.SplitterDistance)
            .SpltDistance2 = CStr(SplitContainer2.SplitterDistance)
            .SpltDistance3 = CStr(SplitContainer3.SplitterDistance)

            If clsDepositKeeper.Deposit Is Nothing = False Then
                For entryCounter = 0 To depositTable.Length - 1
                    ' A deposit with no file path is saved as "\", which sReadInInitial later
                    ' reopens as an empty deposit without loading a file.
                    If depositTable(entryCounter).FilePath = "" Then
                        path = "\"
                    Else
                        path = depositTable(entryCounter).FilePath & "\" & depositTable(entryCounter).FileName
                    End If
                    If entryCounter = 0 Then
                        depositlist = path
                    Else
                        ' Paths are joined with commas, because sRestoreMySettings splits
                        ' LastDeposit on ","; two file-backed deposits give "dir\a.tsc,dir\b.tsc".
                        depositlist = depositlist & "," & path
                    End If
                Next
                .LastDeposit = depositlist

                .LastPrimary = clsDepositKeeper.CurrentPrimary
                .LastSecondary = clsDepositKeeper.CurrentSecondary

            Else
                ' "\,\" with indices 0 and 1 is the value that sRestoreMySettings reads as "no
                ' saved list" and replaces with its default set of files.
                .LastDeposit = "\,\"
                .LastPrimary = 0
                .LastSecondary = 1
            End If

            ' sConFirmTargetSave produces the string that sConfirmTargetRestore receives at the
            ' next start.
            .LastConfirmTarget = sConFirmTargetSave()

            .optc_FontSize = clsListOption.FontSize
            .optc_ListingJword = clsListOption.ListingJword
            .optc_Listinglevel = clsListOption.Listinglevel
            .optc_ListingPart = clsListOption.ListingPart
            .optc_ListingKatuyou = clsListOption.ListingKatuyou
            .optc_ListingLetter = clsListOption.ListingLetter
            .optc_ListingOriginal = clsListOption.ListingOriginal
            .optc_ListingClass = clsListOption.ListingClass
            .optc_ListingExample = clsListOption.ListingExample
            .optc_ItemsIncluded = clsListOption.ItemsIncluded
            .optc_EditItems = clsListOption.EditItems
            .Optc_EditJword = clsListOption.EditJword

            .optc_CR = clsConfirmOption.CR
            .optc_DepositNumber = clsConfirmOption.DepositNumber
            .optc_SourceFlection = clsConfirmOption.SourceFlection
            .optc_SourceFlectionDic = clsConfirmOption.SourceFlectionDic
            .optc_Mark = clsConfirmOption.Mark
            .optc_EntrySelect = clsConfirmOption.EntrySelect
            .optc_EntryMerge = clsConfirmOption.EntryMerge
            .optc_ListingOrder = clsConfirmOption.ListingOrder
            .optc_MarkColorSource = clsConfirmOption.MarkColorSource
            .optc_MarkColorTitle = clsConfirmOption.MarkColorTitle

            .optt_TransferCopiedEntry = clsTransferOption.TransferCopiedEntry
            .optt_LabelTransfer = clsTransferOption.LabelTransfer
            .optt_AutoPartGeneration = clsTransferOption.AutoPartGeneration
            .optt_CommaToPipe = clsTransferOption.CommaToPipe
            .optt_TransferUnit = clsTransferOption.TransferUnit
            .optt_EntryDuplicate = clsTransferOption.EntryDuplicate
            .optt_InheritJword = clsTransferOption.InheritJword
            .optt_InheritPart = clsTransferOption.InheritPart
            .optt_InheritAbrv = clsTransferOption.InheritAbrv
            .optt_InheritExample = clsTransferOption.InheritExample
            .optt_OriginalDoc = clsTransferOption.InheritOriginal
            .optt_InheritClass = clsTransferOption.InheritClass
            .optt_InheritLevel = clsTransferOption.InheritLevel
            .optt_InheritCase = clsTransferOption.InheritCase
            .optt_InheritTypeOrg = clsTransferOption.SourceOriginalDoc
            .optt_InheritTypeCls = clsTransferOption.SourceClass

        End With
        My.Settings.Save()

    End Sub
    ''' <summary>
    ''' Copies saved values back into the form and the option objects. It also sets
    ''' LastDepositTable, LastPrimary, LastSecondary and LastConfirmTarget for sReadInInitial and
    ''' MyStartup to use.
    ''' </summary>
    Private Sub sRestoreMySettings()
        Dim CommonApplicationString As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\xTerminology"
        Dim tmp As String = CommonApplicationString & "\TermEditData\"

        With My.Settings
            Me.ClientSize = .LastClientSize
            ' CInt turns the strings written by sSaveMySettings back into splitter distances.
            SplitContainer1.SplitterDistance = CInt(.SpltDistance1)
            SplitContainer2.SplitterDistance = CInt(.SpltDistance2)
            SplitContainer3.SplitterDistance = CInt(.SpltDistance3)

            If .LastDeposit = "\,\" Then
                ' Default set: three files from the shared data folder plus a fourth "\" entry,
                ' which becomes an empty deposit; the secondary index 3 points at that empty
                ' deposit.
                ReDim LastDepositTable(3)
                LastDepositTable(0) = tmp & "専門用語.tsc"
                LastDepositTable(1) = tmp & "国・民族・言語.tsc"
                LastDepositTable(2) = tmp & "基礎単語.tsc"
                LastDepositTable(3) = "\"
                LastPrimary = 0
                LastSecondary = 3
            Else
                ' Each comma-separated path becomes one entry; "\" entries stay as markers for
                ' empty deposits.
                LastDepositTable = .LastDeposit.Split(","c)
                LastPrimary = .LastPrimary
                LastSecondary = .LastSecondary
            End If

            LastConfirmTarget = .LastConfirmTarget

            clsListOption.FontSize = .optc_FontSize
            clsListOption.ListingJword = .optc_ListingJword
            clsListOption.Listinglevel = .optc_Listinglevel
            clsListOption.ListingPart = .optc_ListingPart
            clsListOption.ListingKatuyou = .optc_ListingKatuyou
            clsListOption.ListingLetter = .optc_ListingLetter
            clsListOption.ListingOriginal = .optc_ListingOriginal
            clsListOption.ListingClass = .optc_ListingClass
            clsListOption.ListingExample = .optc_ListingExample
            clsListOption.ItemsIncluded = .optc_ItemsIncluded
            clsListOption.EditItems = .optc_EditItems
            clsListOption.EditJword = .Optc_EditJword

            clsConfirmOption.SourceFlection = .optc_SourceFlection
            clsConfirmOption.SourceFlectionDic = .optc_SourceFlectionDic
            ' "\\" stands for the default inflection dictionary, which is looked up in the shared
            ' data folder.
            If .optc_SourceFlectionDic = "\\" Then
                clsConfirmOption.SourceFlectionDic = CommonApplicationString & "\TermViewData\" & "基礎単語.tob"
            End If
            clsConfirmOption.CR = .optc_CR
            clsConfirmOption.Mark = .optc_Mark
            clsConfirmOption.DepositNumber = .optc_DepositNumber
            clsConfirmOption.EntrySelect = .optc_EntrySelect
            clsConfirmOption.EntryMerge = .optc_EntryMerge
            clsConfirmOption.ListingOrder = .optc_ListingOrder
            clsConfirmOption.MarkColorSource = .optc_MarkColorSource
            clsConfirmOption.MarkColorTitle = .optc_MarkColorTitle

            clsTransferOption.TransferCopiedEntry = .optt_TransferCopiedEntry
            clsTransferOption.LabelTransfer = .optt_LabelTransfer
            clsTransferOption.AutoPartGeneration = .optt_AutoPartGeneration
            clsTransferOption.CommaToPipe = .optt_CommaToPipe
            clsTransferOption.TransferUnit = .optt_TransferUnit
            clsTransferOption.EntryDuplicate = .optt_EntryDuplicate
            clsTransferOption.InheritJword = .optt_InheritJword
            clsTransferOption.InheritPart = .optt_InheritPart
            clsTransferOption.InheritAbrv = .optt_InheritAbrv
            clsTransferOption.InheritExample = .optt_InheritExample
            clsTransferOption.InheritOriginal = .optt_OriginalDoc
            clsTransferOption.InheritClass = .optt_InheritClass
            clsTransferOption.InheritLevel = .optt_InheritLevel
            clsTransferOption.InheritCase = .optt_InheritCase
            clsTransferOption.SourceOriginalDoc = .optt_InheritTypeOrg
            clsTransferOption.SourceClass = .optt_InheritTypeCls

        End With

    End Sub
    ''' <summary>
    ''' Replaces len characters of txt starting at pos with the clipboard text and moves pos to just
    ''' after the inserted text. Example: txt "abcdef", pos 2, len 2 and clipboard "XY" give
    ''' TailLength 2 and the result "abXYef", with pos set to 4.
    ''' </summary>
    Private Function sMyPaste(ByVal txt As String, ByRef pos As Integer, ByVal len As Integer) As String
        Dim length As Integer = txt.Length
        Dim PreString As String = ""
        Dim AddString As String = ""
        Dim TailString As String = ""

        Dim TailLength As Integer = length - pos - len
        Dim data As IDataObject = Clipboard.GetDataObject()

        If data.GetDataPresent(DataFormats.Text, True) Then
            PreString = txt.Substring(0, pos)
            AddString = CStr(data.GetData(DataFormats.Text, True))
            ' When the selection reaches the end of txt, TailLength is 0 and nothing follows the
            ' pasted text.
            If TailLength > 0 Then TailString = txt.Substring(pos + len, TailLength)
        Else
            ' No text to paste: txt and pos stay as they are.
            Return txt
        End If

        pos = PreString.Length + AddString.Length
        sMyPaste = PreString & AddString & TailString

    End Function
    ''' <summary>
    ''' Lets the user pick a file and loads it into the deposit at index depo. The status returned
    ''' by gLoadXMLSource decides the message shown.
    ''' </summary>
    Private Sub sReadIn(ByVal depo As Integer)
        Dim status As Integer
        Dim ofd As New OpenFileDialog

        With ofd
            .Title = "訳語倉庫に読み込む訳語集ファイル"
            .InitialDirectory = "c:\"
            .Filter = "訳語集ファイル(*.tsc)|*.tsc|訳語集ファイル(*.xml)|*.xml|すべてのファイル(*.*)|*.*"
            .DefaultExt = "tsc"
            .FilterIndex = 1
            If InitDir <> "" Then .InitialDirectory = InitDir
            ' Loading goes ahead only when the dialog returns OK and a file name was chosen.
            If Not (.ShowDialog <> DialogResult.OK Or .FileName = "") Then
                Dim target As String = .FileName
                ' Dir returns an empty string when the file does not exist.
                If Dir(target) = "" Then
                    MsgBox("指定されたファイルがありません。" & vbCr & target)
                    Exit Sub
                End If
                status = clsDepositKeeper.gLoadXMLSource(depo, target)

                Select Case status
                    ' A status of 0 or more is the number of entries read; only then is the file's
                    ' folder remembered as the next starting folder.
                    Case Is >= 0
                        InitDir = cExtractPath(.FileName)
                        Me.CommonMessage.Text = "読み込まれた訳語エントリ数" & "　：　" & status
                    Case Is = -1
                        Me.CommonMessage.Text = "XML文書の解析でエラーが発見されたため訳語集は読み込まれませんでした。"
                    ' Any status below -1 is reported as the deposit limit being exceeded.
                    Case Else
                        Me.CommonMessage.Text = "訳語倉庫の登録数制限が超過したため訳語集は読み込まれませんでした。"
                End Select
            End If
        End With
    End Sub
#Region "Coomand Line Operations"
    ''' <summary>
    ''' Creates one deposit per entry in LastDepositTable, in order, and loads its file. Because
    ''' each deposit is added in list order, the saved primary and secondary indices still point at
    ''' the same deposits.
    ''' </summary>
    Private Sub sReadInInitial()
        frmSplashScreen.LoadingMessage.Text = ""
        Dim commandline As String = Microsoft.VisualBasic.Command()
        clsBenchWorker.gDisableInput()
        Dim status As Integer
        ' Command-line files, separated by spaces, replace the list restored from settings. Both
        ' indices become -1 and CommandLineGiven blocks the confirm-target restore in MyStartup.
        If commandline <> "" Then
            Dim TE As New CsvFormatter
            ' The whole command line is split by gUnpack with a space separator, and the result
            ' replaces the list restored from settings.
            LastDepositTable = TE.gUnpack(commandline, " ", "")
            TE = Nothing
            LastPrimary = -1
            LastSecondary = -1
            CommandLineGiven = True
        End If
        If LastDepositTable Is Nothing = False Then
            For Each target As String In LastDepositTable
                If target <> "" Then
                    frmSplashScreen.LoadingMessage.Text = ""
                    ' The value returned by gOpenNewDeposit is used as the index of the new
                    ' deposit, both for the table and for the load below.
                    status = clsDepositKeeper.gOpenNewDeposit
                    Call sAddDepositToTable(status)
                    If target <> "\" Then
                        ' A missing file is only reported; its deposit has already been created
                        ' and stays empty, so later indices do not shift.
                        If Dir(target) = "" Then
                            MsgBox("指定されたファイルがありません。" & vbCr & target)
                        Else
                            If target <> "" Then
                                frmSplashScreen.LoadingMessage.Text = "　訳語集ローディング中：　" & cExtractFileName(target)
                                ' The load status is not checked here, so a file that fails to
                                ' parse leaves an empty deposit in place.
                                clsDepositKeeper.gLoadXMLSource(status, target)
                            End If
                        End If
                    End If
                End If
            Next target
        End If
    End Sub
#End Region

End Class
