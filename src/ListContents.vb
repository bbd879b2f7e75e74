Imports System.Windows.Forms
Imports xTerminology.xtCommonSubroutine

''' <summary>
''' Pages entries of one store into MyPanel. Only entries RangeLow to RangeHigh are held as text.
''' ListPositionIndex keeps, for each held entry in order, the character offset where its line
''' starts, and BufferPointer is the entry shown at the top.
''' </summary>
Public Class ListContents
    Const cstDummyLines As Integer = 30
    Const cstEOL = "** End of List **"


    Private InitOpe As Boolean

    'Call setting value of MyForm from FrmMain.vb../
    Private MyForm As FrmMain
    Private MyPanel As RichTextBox
    Private MyScrollBar As VScrollBar
    Private MyFontType As String
    Private MyFontStyle As FontStyle

    Private frmStatusLabel As ToolStripStatusLabel
    Private frmProgressBar As ToolStripProgressBar

    Private m_CurrentList As Integer

    '   Scope and properties of higher level variables.
    Private TopOfList As Boolean
    Private EndOfList As Boolean
    Private RangeLow As Integer
    Private RangeHigh As Integer
    Private MyListMode As Integer

    Private Listbuf() As String
    Private ListPositionIndex() As Integer
    Private BufferPointer As Integer
    Private StopAdvance As Integer
    Private ListLength As Integer
    Private NextIncLDPoint As Integer
    Private NextDecLDPoint As Integer
    Private Cancel As Boolean

    Public ReadOnly Property Initial() As Boolean
        Get
            Return InitOpe
        End Get
    End Property

    Public ReadOnly Property CurrentList() As Integer
        Get
            Return m_CurrentList
        End Get
    End Property

    Public Sub gInit(ByVal frm As FrmMain, ByVal panel As RichTextBox, ByVal sbar As VScrollBar)
        Try
            MyForm = frm
            MyPanel = panel
            MyScrollBar = sbar
            MyFontType = "メイリオ"
            MyFontStyle = FontStyle.Regular
            frmStatusLabel = frm.CommonMessage
            frmProgressBar = frm.CommonProgressBar

            MyForm.ListName.Text = ""
        Catch
            MsgBox("クラスListContentsの初期化でエラーが発生しました。" & vbCr & _
                    "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Public Sub gList(ByVal depo As Integer, ByVal txt As String)
        'Initialize membors
        MyPanel.Text = ""
        frmProgressBar.Value = 1
        BufferPointer = 0
        StopAdvance = 0
        ListLength = 0
        TopOfList = False
        EndOfList = False
        Listbuf = Nothing
        ListPositionIndex = Nothing


        If txt = "" Then
            RangeHigh = 0
            RangeLow = 0
            TopOfList = True
        Else
            RangeHigh = clsDepositKeeper.gFindTopDeposit(depo, txt)
        End If

        ' A negative result is used by its absolute value, so the list starts at a non-negative
        ' entry index.
        If RangeHigh < 0 Then RangeHigh = RangeHigh * -1
        ' Both bounds start equal, so the first page loads 200 entries forward from that entry and
        ' scrolling up can later load the entries before it.
        RangeLow = RangeHigh

        '***Call sEditList as sub routine for listing subroutine***
        sSetText(sEditPage(depo, 200, 1))
        frmProgressBar.Value = 1

        If ListPositionIndex Is Nothing = False Then
            MyPanel.SelectionStart = ListPositionIndex(0)
            MyPanel.ScrollToCaret()
        End If

        MyScrollBar.Value = 0
        m_CurrentList = depo
    End Sub
    Public Sub gScrollList(ByVal depo As Integer, ByVal etype As Integer, ByVal newv As Integer, ByVal oldv As Integer)
        ' cstCompletionAdd is a number added to the rest of the list to ensur 
        'you see EOL string and other information when you scroll down to the end 
        'of the list.

        Dim cstCompletionAdd As Integer = 50

        If clsDepositKeeper.Deposit Is Nothing OrElse ListPositionIndex Is Nothing Then
            MyScrollBar.Value = 0
            Exit Sub
        End If
        'Criteria for scroll direction changed to SmallChange(1 line scroll)
        '  from LargeChange(1 page scroll) ver1.3.0 091125
        Select Case etype
            Case ScrollEventType.LargeDecrement
                BufferPointer -= MyScrollBar.LargeChange
            Case ScrollEventType.SmallDecrement
                BufferPointer -= MyScrollBar.SmallChange
            Case ScrollEventType.LargeIncrement
                BufferPointer += MyScrollBar.LargeChange
            Case ScrollEventType.SmallIncrement
                BufferPointer += MyScrollBar.SmallChange
            ' Dragging the thumb shows the thumb's entry (Mono's events carry OldValue -1).
            Case ScrollEventType.ThumbTrack
                BufferPointer = newv
            Case ScrollEventType.ThumbPosition, ScrollEventType.First, ScrollEventType.Last, ScrollEventType.EndScroll
                Exit Sub
        End Select

        ' NextIncLDPoint lies 50 entries before the last loaded one, so with 200 loaded the next
        ' 50 are appended once the pointer reaches 150.
        If BufferPointer >= NextIncLDPoint AndAlso EndOfList = False Then
            sSetText(MyPanel.Text & sEditPage(depo, cstCompletionAdd, 1))
        ElseIf BufferPointer < 0 Then
            If TopOfList = False Then
                ' cstCompletionAdd is passed ByRef and comes back holding the number of entries
                ' actually loaded, which is less than 50 near the top. Every held offset has moved
                ' down by that many entries, so the pointer moves with them, and stops at the store's
                ' first entry when fewer were left above than it moved back.
                sSetText(sEditPage(depo, cstCompletionAdd, -1) & MyPanel.Text)
                BufferPointer = Math.Max(BufferPointer + cstCompletionAdd, 0)
            Else
                BufferPointer = 0
            End If
        End If

        ' A pointer past the loaded entries is pulled back to the last one without scrolling.
        If BufferPointer < ListPositionIndex.Length Then
            ' Mono's ScrollToCaret scrolls only until the caret is in view; coming up from the end
            ' of the text, it stops with the held entry as the top line.
            MyPanel.SelectionStart = MyPanel.TextLength
            MyPanel.ScrollToCaret()
            MyPanel.SelectionStart = ListPositionIndex(BufferPointer)
            MyPanel.ScrollToCaret()
        Else
            BufferPointer = ListPositionIndex.Length - 1
        End If
    End Sub

    Public Sub gSetScrollBox()
        MyScrollBar.Value = BufferPointer
    End Sub

    Private Function sEditPage(ByVal depo As Integer, ByRef vol As Integer, ByVal direction As Integer) As String
        Dim cntr As Integer
        Dim DepositSize As Integer
        Dim Entry As TerminologyItem_A
        Dim ListSize As Integer
        Dim EditVol As Integer
        Dim LineFrom As Integer
        Dim EditBuf As String = ""
        Dim Index() As Integer
        Dim AtEndOfList As Boolean

        DepositSize = clsDepositKeeper.Deposit(depo).TerminologyItems.Count
        EditVol = vol

        If direction >= 0 Then
            ' Reaching the store size exactly also counts as the end. With 230 entries, RangeHigh
            ' 200 and vol 50, only 30 are loaded and the end marker is added.
            If RangeHigh + EditVol >= DepositSize Then
                EditVol -= RangeHigh + EditVol - DepositSize
                'Detect the end of list
                AtEndOfList = True
            End If
            LineFrom = RangeHigh
            RangeHigh += EditVol
        Else
            ' With RangeLow 30 and vol 50, the 30 remaining entries from 0 are loaded.
            If RangeLow - EditVol <= 0 Then
                EditVol = RangeLow
            End If
            LineFrom = RangeLow - EditVol
            RangeLow -= EditVol
        End If

        If LineFrom = 0 Then TopOfList = True

        ' An EditVol of 0 gives an empty array, and no lines are added.
        ReDim Index(EditVol - 1)

        For cntr = 0 To EditVol - 1
            Index(cntr) = EditBuf.Length
            Entry = clsDepositKeeper.gReffByIndex(depo, LineFrom + cntr)
            EditBuf &= cEditLineSingle(Entry, clsListOption)
        Next

        If AtEndOfList = True Then
            'Repeated until dummy liness exiets but unchanged number of lines 
            'even if long EOL was written in the next line
            EndOfList = True
            ' The marker and the blank lines after it get no entry in the position table.
            EditBuf &= cstEOL
            EditBuf &= New String(vbCr, cstDummyLines) 'cstDummyLines is CONST above
        End If

        ' Appended text shifts the new offsets by the current panel length. Prepended text shifts
        ' the old offsets by the length of the new text.
        If direction > 0 Then
            ListSize = MyPanel.Text.Length
        Else
            ListSize = EditBuf.Length
        End If

        sUpdatePositionTable(Index, ListSize, direction)

        If Not ListPositionIndex Is Nothing Then
            If EndOfList = True Then
                NextIncLDPoint = ListPositionIndex.Length
            Else
                NextIncLDPoint = ListPositionIndex.Length - 50  'cstCompletion
            End If
        End If

        vol = EditVol

        Return EditBuf
    End Function

    Public Sub sSetIndent(ByVal indent As Integer, ByVal hang As Integer)
        Dim fullrange As Integer = MyPanel.Text.Length
        With MyPanel
            .SelectionStart = 0
            .SelectionLength = MyPanel.Text.Length
            .SelectionIndent = indent
            .SelectionHangingIndent = hang
            .SelectionStart = 0
        End With
    End Sub

    Private Sub sActivateFont()
        'This subroutine is obsolete but simple program looks good.
        With MyPanel
            .SelectionStart = 0
            .SelectionLength = .Text.Length
            ' Mono lays the control's Font over all text when the handle is made (the tab's first
            ' showing), so the Font takes the size too. The text takes that same Font, as Mono's
            ' SelectionFont reads Nothing back over runs of other fonts, such as detected links.
            .Font = New Font(MyFontType, sGetFontSize(clsListOption.FontSize), MyFontStyle)
            .SelectionFont = .Font
            .SelectionLength = 0
        End With
    End Sub

    Private Sub sUpdatePositionTable(ByVal idx() As Integer, ByVal lsize As Integer, ByVal direction As Integer)
        Dim Noffset As Integer
        Dim cntr As Integer

        If Not ListPositionIndex Is Nothing Then Noffset = ListPositionIndex.Length

        If Noffset + idx.Length > 0 Then
            ReDim Preserve ListPositionIndex(Noffset + idx.Length - 1)
            If direction > 0 Then
                For cntr = 0 To idx.Length - 1
                    ListPositionIndex(Noffset + cntr) = lsize + idx(cntr)
                Next
            Else
                ' Old offsets are moved from the last one backwards, so none is overwritten before
                ' it is copied. Old [0,40] with new [0,25,60] and lsize 90 give [0,25,60,90,130].
                For cntr = 0 To Noffset - 1
                    ListPositionIndex(Noffset + idx.Length - cntr - 1) = ListPositionIndex(Noffset - cntr - 1) + lsize
                Next
                For cntr = 0 To idx.Length - 1
                    ListPositionIndex(cntr) = idx(cntr)
                Next
            End If
            MyScrollBar.Minimum = 0
            MyScrollBar.Maximum = ListPositionIndex.Length
        End If

    End Sub

    Public Sub sSetText(ByVal buf As String)
        ' Assigning Text replaces the whole content, so indent and font are reapplied to all text
        ' on every load.
        MyPanel.Visible = False
        ' Mono's RichTextBox breaks lines only at LF; one CR becomes one LF, so the held offsets
        ' still hold. On Mono the font then reaches the whole text only if the selection that
        ' sSetIndent leaves is cleared first.
        MyPanel.Text = buf.Replace(vbCr, vbLf)
        sSetIndent(0, 40)
        MyPanel.SelectionLength = 0
        sActivateFont()
        MyPanel.Visible = True
    End Sub

    Private Function sGetFontSize(ByVal n As Integer) As Integer
        Select Case n
            Case 0
                sGetFontSize = 18
            Case 1
                sGetFontSize = 12
            Case Else
                sGetFontSize = 10
        End Select
    End Function

    Private Sub sPutMessage(ByVal msg As String)
        Me.frmStatusLabel.Text = msg & "    "
        Application.DoEvents()
    End Sub
End Class

''' <summary>リストのスクロール方向（ScrollEventType.SmallDecrement / SmallIncrement と同じ値）</summary>
Public Enum ScrollDirection
    up = 0
    down = 1
End Enum
