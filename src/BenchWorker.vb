' Runs the workbench area of FrmMain, where one terminology entry is edited field by field.
' Translations in T_Jword are separated by "|". gInit fills the part and level lists.
' gDisplayEntry and gRefresh copy an entry into the controls, and gGetEntry builds an entry back
' from them. gEnterEntry uses sCheck to compare the controls with SaveEntry, the entry last shown
' or built, then writes the result into a deposit's item list and grid through clsDepositKeeper.
' ChangeStatus marks unsaved edits and locks the menus while they exist; the ReadyChange flag
' decides whether its setter acts at all.
Imports xTerminology.xtCommonSubroutine
Public Class BenchWorker
    Private InitOpe As Boolean
    ''' <summary>
    ''' Links combo position to part names: it fills T_Part, gives PartName_E for gGetEntry and
    ''' PartName_J for the comparison in sCheck.
    ''' </summary>
    Private MyPart As New xTerminology.Part
    ''' <summary>
    ''' sConvertChar maps a letter by its position in one alphabet to the same position in the
    ''' other, so both strings must keep the same order and length.
    ''' </summary>
    Const CharLow As String = "abcdefghijklmnopqrstuvwxyz"
    Const CharUpper As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    ''' <summary>
    ''' These three sizes are only exposed through FormWidth, FormFirstHeight and FormSecondHeight;
    ''' no member here applies them to the form.
    ''' </summary>
    Const MyFormWidth As Short = 7180 'frmバージョン5.1変更
    Const FirstHeight As Short = 2100  'frmバージョン5.1変更
    Const SecondHeight As Short = 6000    'frmバージョン5.1変更
    'Initial()
    Private ColorNotChanged As Color = Color.Gray
    'Status()
    Private ColorChanged As Color = Color.DeepPink
    'Clear(),Refresh()
    Private SaveEntry As xTerminology.TerminologyItem_A
    ''' <summary>
    ''' True only between gAcceptFromWorkbench preparing a blank entry and the next gDisplayEntry;
    ''' while True, sCheck only requires a source word and returns 2.
    ''' </summary>
    Private EnterNewEntry As Boolean
    'UpdateEntry()
    Private OriginalNo As Integer
    Private OriginalName As String
    'ChangeStatus
    Private ReadyChange As Short
    Private tblitem() As String

    ''' <summary>
    ''' Assigned by gInit or gForm; nearly every member dereferences it, so one of these must run
    ''' first.
    ''' </summary>
    Dim MyForm As FrmMain
    'Get
    Private MyStatus As Boolean
    'ChangeStatus
    Private m_ChangeStatus As Short
    ''' <summary>
    ''' Only Changed (1) counts as dirty in the ChangeStatus setter; any other value is treated as
    ''' clean.
    ''' </summary>
    Public Enum eChanged As Short
        NoChange = 0
        Changed = 1
    End Enum
    'MakeEntry()
    Private m_Meaning1 As String
    Private m_Meaning2 As String
    Private m_Meaning3 As String

    Public ReadOnly Property Initial() As Boolean
        Get
            Return InitOpe
        End Get
    End Property

    Public ReadOnly Property Status() As Boolean
        Get
            Return MyStatus
        End Get
    End Property

    Public WriteOnly Property gForm() As Form
        Set(ByVal Value As Form)
            MyForm = Value
        End Set
    End Property

    Public Property Meaning1() As String
        Get
            Return m_Meaning1
        End Get
        Set(ByVal Value As String)
            m_Meaning1 = Value
        End Set
    End Property

    Public Property Meaning2() As String
        Get
            Return m_Meaning2
        End Get
        Set(ByVal Value As String)
            m_Meaning2 = Value
        End Set
    End Property

    Public Property Meaning3() As String
        Get
            Return m_Meaning3
        End Get
        Set(ByVal Value As String)
            m_Meaning3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the order also rewrites the form caption with the number and OriginalName, so MyForm
    ''' must already be assigned.
    ''' </summary>
    Public Property Order() As Integer
        Get
            Return OriginalNo
        End Get
        Set(ByVal Value As Integer)
            OriginalNo = Value
            MyForm.Text = "工作台 " & "  #" & CStr(OriginalNo) & "倉庫　- " & OriginalName
        End Set
    End Property

    'frmバージョン5.1変更・・・・・
    Public ReadOnly Property FormFirstHeight() As Short
        Get
            Return FirstHeight
        End Get
    End Property

    Public ReadOnly Property FormSecondHeight() As Short
        Get
            Return SecondHeight
        End Get
    End Property

    Public ReadOnly Property FormWidth() As Short
        Get
            Return MyFormWidth
        End Get
    End Property

    Public Property ChangeStatus() As Short
        Get
            Return m_ChangeStatus
        End Get
        Set(ByVal Value As Short)
            ' While ReadyChange is not 1 the whole write is dropped: m_ChangeStatus keeps its old
            ' value and no colour or menu state changes. ReadyChange starts at 0, so writes have
            ' no effect until gDisplayEntry first sets it to 1.
            If ReadyChange = 1 Then
                m_ChangeStatus = Value
                ' Changed means the bench holds unsaved edits. It paints the frame and locks
                ' the menus and store selection so the target store cannot change under the edit.
                ' Any other value unlocks them.
                If Value = eChanged.Changed Then
                    'Changed
                    MyForm.T_ButtonFrame.BackColor = ColorChanged
                    sSwitchMenu(False)
                    clsDepositKeeper.gEnableDeposit(False)
                Else
                    'Not Changed
                    MyForm.T_ButtonFrame.BackColor = ColorNotChanged
                    sSwitchMenu(True)
                    clsDepositKeeper.gEnableDeposit(True)
                End If
            End If
        End Set
    End Property

    'end frmバージョン5.1変更

    Public Sub gInit(ByVal frm As FrmMain)
        ' The level list gets "(指定なし)" with value 0 followed by 1 to 15; that first item's text is
        ' the sentinel gGetEntry, gRefresh and sCheck use for an empty level.
        MyForm = frm

        'part Item
        MyPart.AddItems(MyForm.T_Part)
        'Part
        MyForm.T_Part.SelectedIndex = 0
        'Level
        MyForm.T_Level.Items.Add(New xTerminology.ListEntry("(指定なし)", 0))
        For i As Integer = 1 To 15
            MyForm.T_Level.Items.Add(New xTerminology.ListEntry(CStr(i), i))
        Next
        MyForm.T_Level.SelectedIndex = 0
        'ChangeStatus
        ChangeStatus = eChanged.NoChange
    End Sub
    ''' <summary>
    ''' depo is zero-based; the message shows depo + 1, so deposit 0 appears as ＃1, and it is only
    ''' written in "編集" mode. The request is refused while the bench holds unsaved edits.
    ''' </summary>
    Public Sub gAcceptFromWorkbench(ByVal depo As Integer)
        Try
            If ChangeStatus = eChanged.Changed Then
                MsgBox("作業台の訳語エントリが変更されています｡" & "作業を完了してください。")
                Return
            End If
            '以下EventDisabledの解除は、作業台の後始末
            clsDepositKeeper.EventDisabled = True
            '作業台を新規エントリ作成モードに初期化
            Dim MyEntry As New xTerminology.TerminologyItem_A
            gDisplayEntry(MyEntry)
            'initialized
            EnterNewEntry = True
            gEnableInput()
            If clsDepositKeeper.CurrentMode = "編集" Then
                sPutMessage("作業台：新規訳語エントリ入力　訳語倉庫＃" & CStr(depo + 1))
            End If
            '作業台にフォーカスを当てる このことによって作業台の内容が確定し
            '作業台のイベントが発生する
            MyForm.T_Eword.Focus()
        Catch ex As System.Exception
            MsgBox("「訳語の追加」で予期しないエラーが発生しました。" & vbCr & _
            "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Finally
            ' Runs on every path, including the early return for a changed bench, so EventDisabled
            ' is always False when this method ends.
            clsDepositKeeper.EventDisabled = False
        End Try
    End Sub
    ''' <summary>
    ''' An empty source word gets the focus first; otherwise the caret goes to the translation box.
    ''' </summary>
    Public Sub gSetCursor()
        If MyForm.T_Eword.Text = "" Then
            MyForm.T_Eword.Focus()
        Else
            MyForm.T_Jword.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Builds a 13-slot string array in a fixed order and hands it to the TerminologyItem_A
    ''' constructor with number 0; the slot order must match what that constructor reads. The result
    ''' also replaces SaveEntry, so it becomes the baseline for sCheck and gUndo. Full-width "｜" in
    ''' the translation, original and term class fields becomes " | "; for example "走る｜駆ける" is
    ''' stored as "走る | 駆ける". The level sentinel becomes "", the letter checkbox becomes "1" or "",
    ''' and only the source word, translation and example are trimmed.
    ''' </summary>
    Public Function gGetEntry() As xTerminology.TerminologyItem_A
        'Declaration Of Variable
        Dim Target() As String
        'End Declaration Of Variable

        'Restriction
        Dim Letter As String = ""
        If MyForm.T_Letter.Checked Then
            Letter = "1"
        End If

        'enter variable
        ReDim Target(12)
        Target(0) = Trim(MyForm.T_Eword.Text)
        Target(1) = MyPart.PartName_E(MyForm.T_Part.SelectedIndex)
        Target(2) = Trim(MyForm.T_Jword.Text.Replace("｜", " | "))
        Target(3) = MyForm.T_Abbreviation.Text
        If MyForm.T_Level.Text = "(指定なし)" Then
            Target(4) = ""
        Else
            Target(4) = MyForm.T_Level.Text
        End If
        Target(5) = Letter
        Target(6) = MyForm.T_Flection1.Text
        Target(7) = MyForm.T_Flection2.Text
        Target(8) = MyForm.T_Flection3.Text
        Target(9) = MyForm.T_Flection4.Text
        Target(10) = MyForm.T_Original.Text.Replace("｜", " | ")
        Target(11) = MyForm.T_TermClass.Text.Replace("｜", " | ")
        Target(12) = Trim(MyForm.T_Example.Text)
        ' VB Trim removes only spaces, so these two fields then pass through cCutTrailingCR for
        ' their trailing characters.
        Target(2) = cCutTrailingCR(Target(2))
        Target(12) = cCutTrailingCR(Target(12))
        'enter variable end
        SaveEntry = New xTerminology.TerminologyItem_A(0, Target)
        Return SaveEntry
    End Function
    ''' <summary>
    ''' Only enables the thirteen input controls; their contents and the change state are left as
    ''' they are.
    ''' </summary>
    Public Sub gEnableInput()
        With MyForm
            .T_Eword.Enabled = True
            .T_Jword.Enabled = True
            .T_Part.Enabled = True
            .T_Flection1.Enabled = True
            .T_Flection2.Enabled = True
            .T_Flection3.Enabled = True
            .T_Flection4.Enabled = True
            .T_Level.Enabled = True
            .T_Letter.Enabled = True
            .T_Original.Enabled = True
            .T_TermClass.Enabled = True
            .T_Example.Enabled = True
            .T_Abbreviation.Enabled = True
        End With
    End Sub
    ''' <summary>
    ''' Clears the fields first and then disables them. The NoChange write applies only when
    ''' ReadyChange is 1. The message says the bench serves only the primary or secondary store.
    ''' </summary>
    Public Sub gDisableInput()
        gClearWorkBench()
        With MyForm
            .T_Eword.Enabled = False
            .T_Jword.Enabled = False
            .T_Part.Enabled = False
            .T_Flection1.Enabled = False
            .T_Flection2.Enabled = False
            .T_Flection3.Enabled = False
            .T_Flection4.Enabled = False
            .T_Level.Enabled = False
            .T_Letter.Enabled = False
            .T_Original.Enabled = False
            .T_TermClass.Enabled = False
            .T_Example.Enabled = False
            .T_Abbreviation.Enabled = False
        End With
        ChangeStatus = eChanged.NoChange
        MyForm.CommonMessage.Text = "作業台：現在使用不可。作業台はプライマリまたはセカンダリ訳語倉庫が対象です。"
    End Sub
    ''' <summary>
    ''' Combo boxes are emptied through Text, not SelectedIndex, so T_Level shows "" instead of the
    ''' "(指定なし)" sentinel. SaveEntry and ChangeStatus are untouched.
    ''' </summary>
    Public Sub gClearWorkBench()
        With MyForm
            .T_Eword.Text = ""
            .T_Jword.Text = ""
            .T_Part.Text = ""
            .T_Flection1.Text = ""
            .T_Flection2.Text = ""
            .T_Flection3.Text = ""
            .T_Flection4.Text = ""
            .T_Level.Text = ""
            .T_Letter.Checked = False
            .T_Original.Text = ""
            .T_TermClass.Text = ""
            .T_Example.Text = ""
            .T_Abbreviation.Text = ""
        End With
    End Sub

    Public Sub gOpenWindow(ByVal t As Integer, ByVal lft As Integer, ByVal w As Integer, ByVal h As Integer)
        MyForm.Top = t
        MyForm.Left = lft
        MyForm.Width = w
        MyForm.Height = h
        MyStatus = True
        MyForm.Show()
    End Sub
    ''' <summary>
    ''' Guarded by MyStatus so a second call does not touch the disposed form; after this, a new
    ''' form must be assigned before gOpenWindow can show one again.
    ''' </summary>
    Public Sub gCloseWindow()
        If MyStatus Then
            MyForm.Close()
            MyForm.Dispose()
            MyStatus = False
        End If
    End Sub
    ''' <summary>
    ''' Same bounds as gOpenWindow, but without showing the form or changing MyStatus.
    ''' </summary>
    Public Sub gAdjustWindowSize(ByVal t As Integer, ByVal lft As Integer, ByVal w As Integer, ByVal h As Integer)
        MyForm.Top = t
        MyForm.Left = lft
        MyForm.Width = w
        MyForm.Height = h
    End Sub
    ''' <summary>
    ''' A Nothing entry is shown as a blank TerminologyItem_A. The closing NoChange write only
    ''' applies when ReadyChange is 1, which it is not when called from gDisplayEntry or gUndo.
    ''' </summary>
    Public Sub gRefresh(ByVal MyEntry As xTerminology.TerminologyItem_A)
        If IsNothing(MyEntry) Then
            MyEntry = New xTerminology.TerminologyItem_A()
        End If
        With MyForm
            .T_Eword.Text = MyEntry.Eword
            .T_Jword.Text = MyEntry.Jword
            ' The stored part name is turned back into a combo position by cGetPartCode.
            .T_Part.SelectedIndex = cGetPartCode(MyEntry.part)
            .T_Flection1.Text = MyEntry.Flection1
            .T_Flection2.Text = MyEntry.Flection2
            .T_Flection3.Text = MyEntry.Flection3
            .T_Flection4.Text = MyEntry.Flection4
            ' Both "" and "0" mean unchecked; any other value checks the box, although gGetEntry
            ' only ever writes "1" or "".
            If MyEntry.Letter = "" OrElse MyEntry.Letter = "0" Then
                .T_Letter.Checked = False
            Else
                .T_Letter.Checked = True
            End If
            If MyEntry.Level = "" Then
                .T_Level.Text = "(指定なし)"
            Else
                .T_Level.Text = MyEntry.Level
            End If
            .T_Original.Text = MyEntry.Original
            .T_TermClass.Text = MyEntry.TermClass
            .T_Example.Text = MyEntry.Example
            .T_Abbreviation.Text = MyEntry.Abbreviation
        End With
        With MyForm
            ' English-side fields switch the IME off; the translation and example fields open in
            ' Hiragana mode.
            .T_Eword.ImeMode = ImeMode.Off
            .T_Jword.ImeMode = ImeMode.Hiragana
            .T_Part.ImeMode = ImeMode.Off
            .T_Abbreviation.ImeMode = ImeMode.Off
            .T_Level.ImeMode = ImeMode.Off
            .T_Letter.ImeMode = ImeMode.Off
            .T_Flection1.ImeMode = ImeMode.Off
            .T_Flection2.ImeMode = ImeMode.Off
            .T_Flection3.ImeMode = ImeMode.Off
            .T_Flection4.ImeMode = ImeMode.Off
            .T_Example.ImeMode = ImeMode.Hiragana
            .T_Original.ImeMode = ImeMode.Off
            .T_TermClass.ImeMode = ImeMode.Off
        End With
        'ChangeStatus
        ChangeStatus = eChanged.NoChange
        'End ChangeStatus
    End Sub
    Public Sub gDisplayEntry(ByVal MyEntry As xTerminology.TerminologyItem_A)
        ' SaveEntry is replaced and marked clean while ReadyChange still has its previous value.
        ' The refresh then runs with ReadyChange at 0 so filling the controls records no change,
        ' and ReadyChange is reopened afterwards.
        SaveEntry = MyEntry
        ChangeStatus = eChanged.NoChange

        ReadyChange = 0
        gRefresh(MyEntry)
        gSetCursor()
        ReadyChange = 1

        'work variable
        EnterNewEntry = False
    End Sub
    ''' <summary>
    ''' Redisplays SaveEntry with ReadyChange at 0, so the NoChange inside gRefresh is dropped and
    ''' the change marker keeps its current state. Because gGetEntry also writes SaveEntry, after
    ''' gEnterEntry this restores the values that were last entered.
    ''' </summary>
    Public Sub gUndo()
        ReadyChange = 0
        gRefresh(SaveEntry)
        ReadyChange = 1
    End Sub


    ''' <summary>
    ''' idx is the grid row of the entry being edited, or -1 when none is selected. sCheck decides
    ''' between replacing that row and adding alongside it. The bench entry is then inserted at its
    ''' sorted position while the grid is unbound, rebound, and its row is made current and
    ''' selected.
    ''' </summary>
    Public Sub gEnterEntry(ByVal depo As Integer, ByVal idx As Integer)
        Dim ReplaceDelete As Boolean
        Dim todelEntry As New xTerminology.TerminologyItem_A
        Dim EntryCount As Integer '追加後の最後の訳語エントリの序数
        Dim ret As Integer
        Dim Obj As Object
        Dim BenchEntry As xTerminology.TerminologyItem_A
        Dim SmallFlectionChange As Boolean

        'selection Entry
        If idx <> -1 Then
            ' With idx = -1, todelEntry stays a blank item; cIsIdenticalFlections still compares
            ' the bench entry against it.
            todelEntry = clsDepositKeeper.Deposit(depo).TerminologyItems(idx)
        End If
        EntryCount = clsDepositKeeper.Deposit(depo).TerminologyItems.Count

        ret = sCheck()
        If ret = -1 Then '新規訳語のentry check
            MsgBox("原語は省略できません。")
            Return
        ElseIf ret = -2 Then '英単語が変更された場合
            'dialogue open 
            Obj = New frmChangeMessage
            Obj.FormParent = MyForm
            ' Closing the dialog by its title bar clicks no button, which must count as cancel.
            MyForm.FormResponse = 0
            Obj.ShowDialog()
            ' Response 1 replaces the old entry under the new source word, 2 keeps the old one and
            ' adds the new one, and anything else, including the preset 0, aborts.
            If MyForm.FormResponse = 1 Then
                ReplaceDelete = True
            ElseIf MyForm.FormResponse = 2 Then
                ReplaceDelete = False
            Else
                Return
            End If
        ElseIf ret = 2 Then '新規入力の場合
            ReplaceDelete = False
        ElseIf ret = 1 OrElse ret = 0 Then '英単語が変更なしの場合
            ' Result 0 (nothing differs) still takes the replace path, so the row is deleted and
            ' reinserted.
            ReplaceDelete = True
        End If
        ' Marking the bench clean here unlocks the menus and store list through the setter, and
        ' DoEvents lets pending window messages run before the controls are read.
        ChangeStatus = eChanged.NoChange
        Application.DoEvents()

        BenchEntry = gGetEntry() '作業台にある訳語エントリ

        '部分一致していれば、SmallFlectionChange = True
        SmallFlectionChange = cIsIdenticalFlections(BenchEntry, todelEntry)

        'binding解除
        clsDepositKeeper.Deposit(depo).DepositDataGrid.DataSource = Nothing
        'Delete
        If ReplaceDelete Then
            ' The delete and insert run while the grid has no data source, so the list is changed
            ' without a bound grid on it.
            clsDepositKeeper.gDeleteTerm(depo, idx, SmallFlectionChange)
        End If
        ' Needs TerminologyItems sorted by the same comparison BinarySearch uses. A negative
        ' result is the complement of the insertion point.
        idx = clsDepositKeeper.Deposit(depo).TerminologyItems.BinarySearch(BenchEntry)

        ' For example, a search result of -4 gives 4 - 1 = 3, the insertion index. A non-negative
        ' result (an equal item already exists) inserts at that item's position.
        If idx < 0 Then idx = idx * -1 - 1
        clsDepositKeeper.gInsert(depo, BenchEntry, idx, SmallFlectionChange)

        'binding再設定
        clsDepositKeeper.EventDisabled = True
        ' Rebinding is done with deposit events suppressed, like the current-cell change that
        ' follows.
        clsDepositKeeper.Deposit(depo).DepositDataGrid.DataSource = clsDepositKeeper.Deposit(depo).TerminologyItems
        clsDepositKeeper.EventDisabled = False

        clsDepositKeeper.EventDisabled = True
        ' The entry's cell is made current with deposit events suppressed, so 削除 and 移送, which
        ' take the grid's current row, act on it. The repeat selection below runs with events enabled.
        clsDepositKeeper.Deposit(depo).DepositDataGrid.CurrentCell = clsDepositKeeper.Deposit(depo).DepositDataGrid(0, idx)
        clsDepositKeeper.EventDisabled = False

        clsDepositKeeper.Deposit(depo).DepositDataGrid(0, idx).Selected = True
        clsDepositKeeper.Deposit(depo).DepositDataGrid.Focus()
    End Sub

    ''' <summary>
    ''' Outputs are cleared first, so unused slots always come back as "". "名詞" fills only v1
    ''' through cAppend_S and returns before cOmitDup. "動詞" lets cVerb fill all four and then passes
    ''' them through cOmitDup. Any other part returns four empty strings.
    ''' </summary>
    Public Sub gTail(ByVal wd As String, ByRef part As String, ByRef v1 As String, ByRef v2 As String, _
                     ByRef v3 As String, ByRef v4 As String)
        Dim wwd As String
        wwd = Trim(wd)
        v1 = ""
        v2 = ""
        v3 = ""
        v4 = ""
        Select Case part
            Case "名詞"
                v1 = cAppend_S(wwd, "NOUN")
                Return
            Case "動詞"
                'exchange parameters
                cVerb(wwd, v1, v2, v3, v4)
            Case Else
                Return
        End Select
        cOmitDup(v1, v2, v3, v4)
    End Sub
    ''' <summary>
    ''' Only clears the four inflection boxes; nothing refills them here.
    ''' </summary>
    Public Sub gChangePart()
        'clear fleciton
        MyForm.T_Flection1.Text = ""
        MyForm.T_Flection2.Text = ""
        MyForm.T_Flection3.Text = ""
        MyForm.T_Flection4.Text = ""
    End Sub
    'Changed:
    Public Sub gChangeEword()
    End Sub
    Public Sub gChangeJword()
    End Sub

    ''' <summary>
    ''' ix collects segment bounds: ix(0) = 0, then the 1-based position of each "|" from InStr,
    ''' then text length + 1 as an end marker. The segment holding the 0-based caret p is found by
    ''' stepping j down while p &lt; ix(j - 1). Segment j then spans characters ix(j - 1) + 1 to
    ''' ix(j) - 1.
    ''' </summary>
    Public Sub gNextWord()
        Dim p As Integer
        Dim wd As String
        Dim L As Integer
        Dim ix() As Integer
        Dim i As Integer, j As Integer, ix2 As Integer

        p = MyForm.T_Jword.SelectionStart

        ix2 = MyForm.T_Jword.SelectionLength
        wd = Trim(MyForm.T_Jword.Text.Substring(p, ix2))
        i = MyForm.T_Jword.Text.Length
        If i = 0 Then Return
        'Combo box is Not empty then

        j = 1
        ix2 = InStr(1, MyForm.T_Jword.Text, "|")
        ReDim ix(0)
        ix(0) = 0
        Do While ix2 > 0
            ReDim Preserve ix(j)
            ix(j) = ix2
            j += 1
            ix2 = InStr(ix2 + 1, MyForm.T_Jword.Text, "|")
        Loop
        ReDim Preserve ix(j)
        ix(j) = i + 1
        'if p is leftside of ix(j-1) decrement j
        Do While p < ix(j - 1)
            j -= 1
        Loop
        'positiveAdjust
        L = ix(j) - ix(j - 1) - 1
        ' When the current segment is already exactly selected, the selection moves on to the next
        ' segment, except from the last segment.
        If wd = Trim(Mid(MyForm.T_Jword.Text, ix(j - 1) + 1, L)) AndAlso _
                    j < UBound(ix) Then
            j += 1
        End If
        ''based on j search for next value 
        For i = 0 To L
            ' Counts the leading spaces of segment j. The loop bound L still holds the length of
            ' the segment found before any advance.
            If Mid(MyForm.T_Jword.Text, ix(j - 1) + i + 1, 1) <> " " Then Exit For
        Next i
        L = ix(j) - ix(j - 1) - 1
        '仮に値を設定
        MyForm.T_Jword.Focus()
        MyForm.T_Jword.SelectionStart = ix(j - 1) + i
        ' Example: "走る | 駆ける" has its "|" at 4, so ix = {0, 4, 9}. With "走る" selected and caret 0,
        ' j = 1 matches and advances to 2. One leading space is skipped, so SelectionStart = 4 + 1
        ' = 5 and the length is that of the trimmed " 駆ける", 3, which selects "駆ける".
        MyForm.T_Jword.SelectionLength = Len(Trim(Mid(MyForm.T_Jword.Text, ix(j - 1) + 1, L)))
    End Sub
    ''' <summary>
    ''' When the selection is not exactly the caret's segment, gNextWord selects that segment. When
    ''' it is, the whole text is replaced by that one translation; for example "走る | 駆ける" with "駆ける"
    ''' selected becomes "駆ける".
    ''' </summary>
    Public Sub gSelectWord()
        Dim p As Integer
        Dim wd As String
        Dim ix() As Integer
        Dim i As Integer, j As Integer, ix2 As Integer

        p = MyForm.T_Jword.SelectionStart
        ix2 = MyForm.T_Jword.SelectionLength
        wd = Trim(MyForm.T_Jword.SelectedText)
        i = MyForm.T_Jword.Text.Length
        If i = 0 Then Return

        'Combo Box is not empty
        ReDim ix(0)
        ix(0) = 0
        j = 1
        ix2 = InStr(1, MyForm.T_Jword.Text, "|")
        Do While ix2 > 0
            ReDim Preserve ix(j)
            ix(j) = ix2
            j += 1
            ix2 = InStr(ix2 + 1, MyForm.T_Jword.Text, "|")
        Loop
        ReDim Preserve ix(j)
        ix(j) = i + 1

        'if p is leftside of ix(j-1) decrement j
        Do While p < ix(j - 1)
            j -= 1
        Loop
        'positiveAdjust
        ix2 = ix(j) - ix(j - 1) - 1
        If wd <> Trim(Mid(MyForm.T_Jword.Text, ix(j - 1) + 1, ix2)) Then
            gNextWord()
        Else
            MyForm.T_Jword.Text = ""
            MyForm.T_Jword.Text = wd
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected translation one place to the right. If the selection is not exactly a
    ''' segment, or the segment is already last, it only calls gNextWord.
    ''' </summary>
    Public Sub gExchangeNext()
        '現在は、訳語とTailの交換処理

        Dim p As Integer
        Dim wd As String
        Dim L As Integer
        Dim ix() As Integer
        Dim i As Integer, j As Integer, ix2 As Integer
        Dim wds() As String

        p = MyForm.T_Jword.SelectionStart
        wd = Trim(MyForm.T_Jword.SelectedText)
        i = MyForm.T_Jword.Text.Length
        If i = 0 Then Return

        'Combo box is Not empty then

        j = 1
        ix2 = InStr(1, MyForm.T_Jword.Text, "|")
        ReDim ix(0)
        ix(0) = 0
        Do While ix2 > 0
            ReDim Preserve ix(j)
            ix(j) = ix2
            j += 1
            ix2 = InStr(ix2 + 1, MyForm.T_Jword.Text, "|")
        Loop
        ReDim Preserve ix(j)
        ix(j) = i + 1

        'if p is leftside of ix(j-1) decrement j
        Do While p < ix(j - 1)
            j -= 1
        Loop
        'If Last Alphabet Just return
        If j = UBound(ix) Then
            gNextWord()
            Return
        End If
        'positiveAdjust
        L = ix(j) - ix(j - 1) - 1
        Dim wd2 As String
        wd2 = Trim(Mid(MyForm.T_Jword.Text, ix(j - 1) + 1, L))
        If wd <> wd2 Then
            gNextWord()
        Else
            ' Segment j sits at wds(j - 1), so it trades places with wds(j). Every segment is
            ' trimmed and rejoined with " | ", which also normalises the spacing.
            wds = Split(MyForm.T_Jword.Text, "|")
            wd2 = wds(j - 1)
            wds(j - 1) = wds(j)
            wds(j) = wd2
            For i = 0 To UBound(wds)
                If i = 0 Then
                    wd2 = Trim(wds(i))
                Else
                    wd2 = wd2 & " | " & Trim(wds(i))
                End If
                If i = j Then
                    ' L ends up as the text length through the moved translation. The caret is
                    ' placed there, so the following gNextWord selects the moved translation; for
                    ' example "A | B | C" with "A" selected becomes "B | A | C" with the caret at
                    ' 5.
                    L = wd2.Length
                End If
            Next i
            MyForm.T_Jword.Text = wd2
            MyForm.T_Jword.SelectionStart = L
            gNextWord()
        End If
    End Sub
    ''' <summary>
    ''' Mirror of gExchangeNext. A selected segment trades places with the one to its left, and the
    ''' first segment only gets gNextWord.
    ''' </summary>
    Public Sub gExchangePrevious()

        Dim p As Integer
        Dim wd As String
        Dim L As Integer
        Dim ix() As Integer
        Dim i As Integer, j As Integer, ix2 As Integer
        Dim wds() As String

        p = MyForm.T_Jword.SelectionStart
        wd = Trim(MyForm.T_Jword.SelectedText)

        i = Len(MyForm.T_Jword.Text)
        If i = 0 Then Return

        'combo box is not empty then

        ReDim ix(0)
        ix(0) = 0
        j = 1
        ix2 = InStr(1, MyForm.T_Jword.Text, "|")
        Do While ix2 > 0
            ReDim Preserve ix(j)
            ix(j) = ix2
            j += 1
            ix2 = InStr(ix2 + 1, MyForm.T_Jword.Text, "|")
        Loop
        ReDim Preserve ix(j)
        ix(j) = i + 1

        'if p is leftside of ix(j-1) decrement j
        Do While p < ix(j - 1)
            j -= 1
        Loop
        'If First Alphabet Just return
        If j = 1 Then
            gNextWord()
            Return
        End If
        'positiveAdjust
        L = ix(j) - ix(j - 1) - 1
        Dim wd2 As String
        wd2 = Trim(Mid(MyForm.T_Jword.Text, ix(j - 1) + 1, L))
        If wd <> wd2 Then
            gNextWord()
        Else
            wds = Split(MyForm.T_Jword.Text, "|")
            wd2 = wds(j - 2)
            wds(j - 2) = wds(j - 1)
            wds(j - 1) = wd2
            For i = 0 To UBound(wds)
                If i = 0 Then
                    wd2 = Trim(wds(i))
                Else
                    wd2 = wd2 & " | " & Trim(wds(i))
                End If
                ' L marks the end of the moved translation at its new index j - 2. For example "A
                ' | B | C" with "B" selected becomes "B | A | C" with the caret at 1, and
                ' gNextWord reselects "B".
                If i = j - 2 Then
                    L = Len(wd2)
                End If
            Next i
            MyForm.T_Jword.Text = wd2
            MyForm.T_Jword.SelectionStart = L
            gNextWord()
        End If

    End Sub
    ''' <summary>
    ''' Flips the case of each word's first letter, but only when no later letter is upper case. For
    ''' example "new york" gives "New York " and "NASA base" gives "NASA Base ". Every kept word is
    ''' followed by a space, and empty pieces from repeated spaces are dropped.
    ''' </summary>
    Public Function gChangeCapital(ByVal s As String) As String
        'ChangeCapital
        Dim i As Integer
        Dim j As Integer
        Dim ss As String
        Dim sa() As String
        Dim ca() As Char
        Dim simple As Boolean

        ss = ""
        sa = s.Split(" "c)
        For i = 0 To sa.Length - 1
            ca = sa(i).ToCharArray
            If ca.Length >= 1 Then
                simple = False
                For j = 1 To sa(i).Length - 1
                    If Char.IsUpper(ca(j)) = True Then
                        simple = True
                        Exit For
                    End If
                Next j
                If simple Then
                    'simple replace is unnecessary
                    ss = ss & sa(i) & " "
                Else
                    If Char.IsUpper(ca(0)) Then
                        ' When the inner loop finds no capital, j ends at the word's length, so
                        ' Right takes everything after the first character; a one-letter word gets
                        ' Right(..., 0) = "".
                        ss = ss & Char.ToLower(ca(0)) & Right(sa(i), j - 1) & " "
                    Else
                        ss = ss & Char.ToUpper(ca(0)) & Right(sa(i), j - 1) & " "
                    End If
                End If
            End If
        Next i
        Return ss
    End Function
    Private Sub sPutMessage(ByVal msg As String)
        MyForm.CommonMessage.Text = msg
    End Sub
    ''' <summary>
    ''' Returns -1 when the source word is empty, 2 for a new entry, -2 when the source word differs
    ''' from SaveEntry, 1 when any other field differs and 0 when nothing does. It compares the raw
    ''' control text, without the trimming and "｜" replacement that gGetEntry applies.
    ''' </summary>
    Public Function sCheck() As Integer
        'Declaration of Variable
        Dim MyPartStr As String
        Dim LetterString As String
        'End Declaration of Variable

        'is Letter Item Check ON or OFF
        If MyForm.T_Letter.Checked Then
            LetterString = "1"
        Else
            LetterString = ""
        End If
        '欄外
        sCheck = 0

        If EnterNewEntry Then '新規入力
            If IsDBNull(MyForm.T_Eword) Or MyForm.T_Eword.Text = "" Then
                sCheck = -1
            Else
                sCheck = 2
            End If
            Exit Function
        End If
        '単なる修正
        If SaveEntry.Eword <> MyForm.T_Eword.Text Then
            ' A changed source word stops the comparison here, so -2 takes priority over any other
            ' field difference.
            If IsDBNull(MyForm.T_Eword) Or MyForm.T_Eword.Text = "" Then
                sCheck = -1
            Else
                sCheck = -2
            End If
            Exit Function
        End If
        With SaveEntry
            '英単語が変わらない場合
            'compare
            If .Abbreviation <> MyForm.T_Abbreviation.Text Then
                sCheck = 1
            End If
            MyPartStr = MyPart.PartName_J(MyForm.T_Part.SelectedIndex)
            If .part <> MyPartStr Then
                sCheck = 1
            End If
            If .Jword <> MyForm.T_Jword.Text Then
                sCheck = 1
            End If
            If .Flection1 <> MyForm.T_Flection1.Text Then
                sCheck = 1
            End If
            If .Flection2 <> MyForm.T_Flection2.Text Then
                sCheck = 1
            End If
            If .Flection3 <> MyForm.T_Flection3.Text Then
                sCheck = 1
            End If
            If .Flection4 <> MyForm.T_Flection4.Text Then
                sCheck = 1
            End If
            'Level Item ' Level Item is String 
            If .Level = "" Then
                ' A stored empty level matches only the "(指定なし)" sentinel in the combo.
                If MyForm.T_Level.Text <> "(指定なし)" Then
                    sCheck = 1
                End If
            ElseIf .Level <> MyForm.T_Level.Text Then ' Combo Box holds String
                sCheck = 1
            End If
            '' Letter Item is a special : GridValue
            If .Letter <> LetterString Then
                ' The checkbox maps only to "1" or "", so a stored "0" with the box unchecked
                ' still counts as a change.
                sCheck = 1
            End If
            If .Original <> MyForm.T_Original.Text Then
                sCheck = 1
            End If
            If .TermClass <> MyForm.T_TermClass.Text Then
                sCheck = 1
            End If
            If .Example <> MyForm.T_Example.Text Then
                sCheck = 1
            End If
        End With
    End Function
    ''' <summary>
    ''' Switches the add, capital, delete, trash and deposit-number items of both P_ and S_ sets,
    ''' deposit and file commands, the matching menus and the store list together. The ChangeStatus
    ''' setter is its only caller here.
    ''' </summary>
    Private Sub sSwitchMenu(ByVal sw As Boolean)
        MyForm.P_Add.Enabled() = sw
        MyForm.P_Capital.Enabled() = sw
        MyForm.P_Delete.Enabled() = sw
        MyForm.P_Trash.Enabled() = sw
        MyForm.P_Capital.Enabled() = sw
        MyForm.P_DepositNo.Enabled() = sw

        MyForm.S_Add.Enabled() = sw
        MyForm.S_Capital.Enabled() = sw
        MyForm.S_Delete.Enabled() = sw
        MyForm.S_Trash.Enabled() = sw
        MyForm.S_Capital.Enabled() = sw
        MyForm.S_DepositNo.Enabled() = sw

        MyForm.NewDeposit.Enabled() = sw
        MyForm.CloseDeposit.Enabled() = sw
        MyForm.UsagePanel.Enabled() = sw

        MyForm.ReadSource.Enabled() = sw
        MyForm.SaveSource.Enabled() = sw
        MyForm.SaveAs.Enabled() = sw
        MyForm.WriteTob.Enabled() = sw
        MyForm.FileProperty.Enabled() = sw

        MyForm.mnuNewDeposit.Enabled() = sw
        MyForm.mnuCloseDeposit.Enabled() = sw

        MyForm.mnuToPrimary.Enabled() = sw
        MyForm.mnuToSecondary.Enabled() = sw

        MyForm.mnuReadSource.Enabled() = sw
        MyForm.mnuSaveSource.Enabled() = sw
        MyForm.mnuSaveAs.Enabled() = sw
        MyForm.mnuWriteTOB.Enabled() = sw
        MyForm.mnuVerify.Enabled() = sw
        MyForm.mnuImport.Enabled() = sw

        MyForm.mnu_Add.Enabled() = sw
        MyForm.mnu_Delete.Enabled() = sw
        MyForm.mnu_Trash.Enabled() = sw
        MyForm.mnu_Option.Enabled() = sw

        MyForm.TermDepositList.Enabled = sw
    End Sub
    ''' <summary>
    ''' An empty input is returned as is. Otherwise the trimmed text has the first character after
    ''' each space run passed through sConvertChar, and the change is made in place with the Mid
    ''' statement. For example, "new york" in mode 1 gives "New York".
    ''' </summary>
    Private Function sConvertCaps(ByVal ins As String, ByVal mode As Short) As String
        Dim i As Integer
        Dim ts As String
        Dim blankOn As Boolean
        If ins = "" Then
            sConvertCaps = ins
            Exit Function
        End If

        ts = Trim(ins)

        i = Len(ts)
        'first：先頭にキャップをつける
        blankOn = True
        Dim [char] As String
        For pi As Integer = 1 To i
            [char] = Mid(ts, pi, 1)
            If [char] = " " Then
                blankOn = True
                Continue For
            End If
            If blankOn Then
                Mid(ts, pi, 1) = sConvertChar([char], mode)
            End If
            blankOn = False
        Next pi
        sConvertCaps = ts
    End Function
    ''' <summary>
    ''' Mode 1 maps lower to upper and any other mode maps upper to lower. A character missing from
    ''' the source alphabet, such as a digit or a non-ASCII letter, is returned unchanged.
    ''' </summary>
    Private Function sConvertChar(ByRef ch As String, ByRef mode As Short) As String
        Dim i As Integer
        Dim chr_from As String
        Dim chr_to As String
        If mode = 1 Then
            chr_from = CharLow
            chr_to = CharUpper
        Else
            chr_from = CharUpper
            chr_to = CharLow
        End If
        i = InStr(1, chr_from, ch)
        If i <> 0 Then
            sConvertChar = Mid(chr_to, i, 1)
        Else
            sConvertChar = ch
        End If
    End Function

End Class
