' Keeps glossary "deposits" in step with their files and with the property dialog, working on the
' shared TermDeposit array by index. Opening a file reads either a glossary file through
' clsXmlDocument or a serialized object array, then either takes over the file's label or merges
' and re-sorts the entries. Saving writes the XML form, a serialized array, or text lines (label
' lines, then one packed line per entry) through clsCsvFormatter. Each load or save sets
' ChangeStatus: "" when the deposit matches its file, "*" when it holds unsaved changes. The rest
' of the file resets the panels and builds the search words for an entry.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports xTerminology

Partial Public Class TermDepositKeeper

#Region "POSTERITY"        'TERM_DEPOSIT_KEEPER posterity

#End Region

#Region "TERM_DEPOSIT_KEEPER properties methods"
    ''' <summary>
    ''' Fills the property dialog from deposit depo and copies back only the fields the user
    ''' changed. Cancelling disposes the dialog and leaves the deposit untouched. In the title, +
    ''' binds tighter than &amp;, so depo 0 is shown as #1.
    ''' </summary>
    Public Sub gShowProperty(ByVal depo As Integer)
        Dim Content() As String = Nothing
        Dim Work As String
        Dim frmW As Object = New frmWarehouseProperty
        frmW.text = "訳語集プロパティ：　訳語倉庫＃" & depo + 1 & "（" & TermDeposit(depo).FileName & "）"
        frmW.GlossaryName.Text = TermDeposit(depo).Label.GlossaryName
        frmW.OriginalDocument.Text = TermDeposit(depo).Label.OriginalDocument
        frmW.ApplicationField.Text = TermDeposit(depo).Label.ApplicationField
        frmW.GlossaryComment.Text = TermDeposit(depo).Label.GlossaryComment
        frmW.Editors.text = TermDeposit(depo).Label.Editors
        frmW.Publisher.Text = TermDeposit(depo).Label.Publisher
        frmW.History.Text = TermDeposit(depo).Label.History
        frmW.EditorsMemo.Text = TermDeposit(depo).Label.EditorsMemo
        frmW.NoOfEntries.Text = TermDeposit(depo).TerminologyItems.Count
        frmW.FilePath.Text = TermDeposit(depo).FilePath + "\" + TermDeposit(depo).FileName
        Content = TermDeposit(depo).Label.XmlComment
        ' Each stored comment line is appended followed by vbCrLf, so two lines give "a\r\nb\r\n".
        If Not Content Is Nothing Then
            For Each Work In Content
                frmW.XmlComment.Text &= Work + vbCrLf
            Next Work
        End If
        If (frmW.ShowDialog() <> MsgBoxResult.Ok) Then
            frmW.Dispose()
            Return
        End If

        ' StrComp returns 0 for equal strings, so any nonzero result counts as True under Option
        ' Strict Off. Each changed field marks the deposit dirty with "*" and is then copied in.
        If StrComp(TermDeposit(depo).Label.GlossaryName, frmW.GlossaryName.Text) Then
            TermDeposit(depo).ChangeStatus = "*"
            TermDeposit(depo).Label.GlossaryName = frmW.GlossaryName.Text
        End If
        If StrComp(TermDeposit(depo).Label.OriginalDocument, frmW.OriginalDocument.Text) Then
            TermDeposit(depo).ChangeStatus = "*"
            TermDeposit(depo).Label.OriginalDocument = frmW.OriginalDocument.Text
        End If
        If StrComp(TermDeposit(depo).Label.ApplicationField, frmW.ApplicationField.Text) Then
            TermDeposit(depo).ChangeStatus = "*"
            TermDeposit(depo).Label.ApplicationField = frmW.ApplicationField.Text
        End If
        If StrComp(TermDeposit(depo).Label.GlossaryComment, frmW.GlossaryComment.Text) Then
            TermDeposit(depo).ChangeStatus = "*"
            TermDeposit(depo).Label.GlossaryComment = frmW.GlossaryComment.Text
        End If
        If StrComp(TermDeposit(depo).Label.Editors, frmW.Editors.Text) Then
            TermDeposit(depo).ChangeStatus = "*"
            TermDeposit(depo).Label.Editors = frmW.Editors.Text
        End If
        If StrComp(TermDeposit(depo).Label.Publisher, frmW.Publisher.Text) Then
            TermDeposit(depo).ChangeStatus = "*"
            TermDeposit(depo).Label.Publisher = frmW.Publisher.Text
        End If
        If StrComp(TermDeposit(depo).Label.History, frmW.History.Text) Then
            TermDeposit(depo).ChangeStatus = "*"
            TermDeposit(depo).Label.History = frmW.History.Text
        End If
        If StrComp(TermDeposit(depo).Label.EditorsMemo, frmW.EditorsMemo.Text) Then
            TermDeposit(depo).ChangeStatus = "*"
            TermDeposit(depo).Label.EditorsMemo = frmW.EditorsMemo.Text
        End If
        frmW.Dispose()
        frmW = Nothing
        ' Refreshes the deposit list so a new "*" status shows up.
        gRefleshDepositList()
    End Sub

#End Region

#Region "TERM_DEPOSIT_KEEPER private functions"

    ''' <summary>
    ''' Returns the reader's code: negative on failure (-1 when the read throws), otherwise
    ''' unchanged. op True treats the read as opening a file. op False treats it as adding entries
    ''' into an existing deposit.
    ''' </summary>
    Private Function sReadXMLSource(ByVal depo As Integer, ByVal fname As String, ByVal fmt As Integer, ByVal op As Boolean) As Integer
        Dim retCode As Integer
        Try
            retCode = clsXmlDocument.gReadSourceFile(Me, depo, fname, uiCommonProgressBar)
        Catch
            VB.MsgBox(fname & "は不正な訳語集ファイルです。", MsgBoxStyle.OkOnly, "訳語集ファイル・エラー")
            retCode = -1
        End Try
        ' Negative codes are passed back before any property or status is touched.
        If retCode < 0 Then
            Return retCode
        Else
            ' When opening, the file's label and format become the deposit's own and the deposit
            ' starts clean. When merging, the label is kept, the deposit becomes dirty, and the
            ' items are re-sorted because the added entries may be out of order.
            If op Then
                With clsXmlDocument
                    TermDeposit(depo).Label.XmlComment = .XmlComment
                    TermDeposit(depo).Label.GlossaryName = .GlossaryName
                    TermDeposit(depo).Label.OriginalDocument = .OriginalDocument
                    TermDeposit(depo).Label.ApplicationField = .ApplicationField
                    TermDeposit(depo).Label.GlossaryComment = .GlossaryComment
                    TermDeposit(depo).Label.Editors = .Editors
                    TermDeposit(depo).Label.Publisher = .Publisher
                    TermDeposit(depo).Label.History = .History
                    TermDeposit(depo).Label.EditorsMemo = .EditorsMemo
                End With
                TermDeposit(depo).Format = fmt
                TermDeposit(depo).ChangeStatus = ""
            Else
                TermDeposit(depo).ChangeStatus = "*"
                ' sPutMessage pumps events so the status text paints before the sort, which may
                ' take a long time.
                Call sPutMessage("ソート中")
                TermDeposit(depo).TerminologyItems.Sort()
            End If
            ' Both branches mark the deposit with Full = "R" before returning.
            TermDeposit(depo).Full = "R" : Return retCode
        End If
    End Function

    ''' <summary>
    ''' All writer properties must be set before gWriteSourceFile, which is called last in the With
    ''' block. ChangeStatus is cleared only after that call returns, so a write that throws leaves
    ''' the deposit dirty.
    ''' </summary>
    Private Sub sWriteXmlSource(ByVal depo As Integer, ByVal fname As String, ByVal lc As Boolean)
        Dim PrNV As String
        PrNV = uiForm.ProgramName + " " + uiForm.CurrentVersion
        ' When lc is False the program name gets the trial marker.
        If Not lc Then PrNV = uiForm.ProgramName + " " + uiForm.CurrentVersion + "【試用版】"
        With clsXmlDocument
            .ProgramName = PrNV
            .TermFormat = uiForm.CurrentSupport
            .GlossaryName = TermDeposit(depo).Label.GlossaryName
            .OriginalDocument = TermDeposit(depo).Label.OriginalDocument
            .ApplicationField = TermDeposit(depo).Label.ApplicationField
            .GlossaryComment = TermDeposit(depo).Label.GlossaryComment
            .Editors = TermDeposit(depo).Label.Editors
            .Publisher = TermDeposit(depo).Label.Publisher
            .History = TermDeposit(depo).Label.History
            .EditorsMemo = TermDeposit(depo).Label.EditorsMemo
            .gWriteSourceFile(TermDeposit(depo).TerminologyItems, fname, uiCommonProgressBar)
        End With
        TermDeposit(depo).ChangeStatus = ""
    End Sub

    ''' <summary>
    ''' Writes the deposit as text lines and returns how many lines were written. For example, with
    ''' label False and 10 entries it returns 2 + 10 = 12.
    ''' </summary>
    Private Function sOutFormXterm(ByVal depo As Integer, ByVal fname As String, ByVal fmt As Integer, ByVal label As Boolean, ByVal lc As Boolean) As Integer
        Dim X As Integer
        Dim cntr As Integer
        Dim s As String
        Dim Ent As xTerminology.TerminologyItem_A
        Dim strWork() As String = Nothing

        Dim handle As Integer = VB.FreeFile()
        FileOpen(handle, fname, OpenMode.Output)
        With uiCommonProgressBar
            .Minimum = 1
            ' The range is Count + 1 above Minimum, while Value goes up to Count. With 3 entries,
            ' Maximum is 5 and Value steps 1, 2, 3.
            .Maximum = .Minimum + Deposit(depo).TerminologyItems.Count + 1
            .Visible = True
            .Value = .Minimum
        End With
        Application.DoEvents()
        uiForm.Refresh()

        Call sGenerateLabelRecord(depo, strWork, fmt, lc)
        ' sGenerateLabelRecord always fills index 0 (format line) and index 1 (creation-date
        ' line). That makes strWork(0) and strWork(1) valid even when label is False and only
        ' those two lines are written.
        If label Then
            For X = 0 To strWork.Length - 1
                PrintLine(handle, strWork(X))
            Next
            cntr = strWork.Length
        Else
            PrintLine(handle, strWork(0))
            PrintLine(handle, strWork(1))
            cntr = 2
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        For X = 0 To Deposit(depo).TerminologyItems.Count - 1
            Ent = CType(Deposit(depo).TerminologyItems(X), xTerminology.TerminologyItem_A)
            s = sPackStdEntry(Ent, fmt)
            PrintLine(handle, s)
            cntr += 1 : uiCommonProgressBar.Value = X + 1
        Next X

        uiCommonProgressBar.Visible = False
        FileClose(handle) : Return cntr

    End Function

    ''' <summary>
    ''' Builds the fixed-position column list for one entry, then packs it with a tab for the two
    ''' TAB formats and a comma for all others. The quote character is always ". Slots 21 to 30 are
    ''' left unset.
    ''' </summary>
    Private Function sPackStdEntry(ByVal ent As xTerminology.TerminologyItem_A, ByVal fmt As Integer) As String
        Dim StdEntry(30) As String
        Dim Seprator As String
        Dim Quat As String
        StdEntry(0) = ent.Eword
        StdEntry(1) = ent.Jword
        ' The part of speech is stored after conversion by cTransPartEJ, not in its raw form.
        StdEntry(2) = xTerminology.xtCommonSubroutine.cTransPartEJ(ent.part)
        StdEntry(3) = ent.Letter
        StdEntry(4) = ent.Flection1
        StdEntry(5) = ent.Flection2
        StdEntry(6) = ent.Flection3
        StdEntry(7) = ent.Flection4
        StdEntry(8) = ent.Original
        StdEntry(9) = ent.TermClass
        StdEntry(10) = ent.Example
        StdEntry(11) = ent.Level
        StdEntry(12) = ent.Abbreviation
        StdEntry(13) = ent.Pattern
        StdEntry(14) = ent.Priority
        StdEntry(15) = ent.AnotherForm
        StdEntry(16) = ent.Particle1
        StdEntry(17) = ent.Particle2
        StdEntry(18) = ent.Meaning1
        StdEntry(19) = ent.Meaning2
        StdEntry(20) = ent.Meaning3
        If fmt = xTerminology.dictFormat.xDictFormat.TAB_XTERM Or _
         fmt = xTerminology.dictFormat.xDictFormat.TAB_SSD Then
            Seprator = vbTab
        Else
            Seprator = ","
        End If
        Quat = """"
        Return clsCsvFormatter.gPack(StdEntry, Seprator, Quat)
    End Function

    Private Sub sGenerateLabelRecord(ByVal depo As Integer, ByRef MyLabel() As String, ByVal fmt As Integer, ByVal lc As Boolean)
        Dim PrNV As String
        Dim Seprator As String
        Dim Quat As String
        Dim Stemp() As String
        Dim limit As Integer = 0
        ReDim MyLabel(limit)
        If lc Then
            PrNV = uiForm.ProgramName + " " + uiForm.CurrentVersion + "/" + uiForm.CurrentSupport
        Else
            PrNV = uiForm.ProgramName + " " + uiForm.CurrentVersion + "【試用版】/" + uiForm.CurrentSupport
        End If
        ' The format decides both the tag in the first line (TWH, TAB or CSV) and the separator
        ' used for every later line. XML_XTERM and the TAB formats use a tab, and anything else
        ' uses a comma.
        If fmt = xTerminology.dictFormat.xDictFormat.XML_XTERM Then
            Seprator = vbTab
            MyLabel(limit) = CStr(";;xTerminology/TWH/") & CStr(PrNV)
        ElseIf fmt = xTerminology.dictFormat.xDictFormat.TAB_XTERM OrElse _
               fmt = xTerminology.dictFormat.xDictFormat.TAB_SSD Then
            Seprator = vbTab
            MyLabel(limit) = CStr(";;xTerminology/TAB/") & CStr(PrNV)
        Else
            Seprator = ","
            MyLabel(limit) = CStr(";;xTerminology/CSV/") & CStr(PrNV)
        End If
        Quat = """"

        ReDim Stemp(1)
        Stemp(0) = ";;xTerminology/<作成日>"
        ' Year, month and day are joined with "/" without zero padding.
        Stemp(1) = CStr(VB.Year(Today)) + "/" + CStr(VB.Month(Today)) + "/" + CStr(VB.Day(Today))
        ' The array grows by one slot at a time, and ReDim Preserve keeps the lines already
        ' written.
        limit += 1 : ReDim Preserve MyLabel(limit)
        MyLabel(limit) = clsCsvFormatter.gPack(Stemp, Seprator, Quat)

        ' Empty properties produce no line, so how many lines appear varies with the label.
        If TermDeposit(depo).Label.GlossaryName <> "" Then
            ReDim Stemp(1)
            Stemp(0) = ";;xTerminology/<訳語集名>"
            Stemp(1) = TermDeposit(depo).Label.GlossaryName
            limit += 1 : ReDim Preserve MyLabel(limit)
            MyLabel(limit) = clsCsvFormatter.gPack(Stemp, Seprator, Quat)
        End If
        If TermDeposit(depo).Label.OriginalDocument <> "" Then
            ReDim Stemp(1)
            Stemp(0) = ";;xTerminology/<文書名>"
            Stemp(1) = TermDeposit(depo).Label.OriginalDocument
            limit += 1 : ReDim Preserve MyLabel(limit)
            MyLabel(limit) = clsCsvFormatter.gPack(Stemp, Seprator, Quat)
        End If
        If TermDeposit(depo).Label.ApplicationField <> "" Then
            ReDim Stemp(1)
            Stemp(0) = ";;xTerminology/<分類>"
            Stemp(1) = TermDeposit(depo).Label.ApplicationField
            limit += 1 : ReDim Preserve MyLabel(limit)
            MyLabel(limit) = clsCsvFormatter.gPack(Stemp, Seprator, Quat)
        End If
        If TermDeposit(depo).Label.GlossaryComment <> "" Then
            ReDim Stemp(1)
            Stemp(0) = ";;xTerminology/<内容>"
            Stemp(1) = TermDeposit(depo).Label.GlossaryComment
            limit += 1 : ReDim Preserve MyLabel(limit)
            MyLabel(limit) = clsCsvFormatter.gPack(Stemp, Seprator, Quat)
        End If
        If TermDeposit(depo).Label.Editors <> "" Then
            ReDim Stemp(1)
            Stemp(0) = ";;xTerminology/<編集>"
            Stemp(1) = TermDeposit(depo).Label.Editors
            limit += 1 : ReDim Preserve MyLabel(limit)
            MyLabel(limit) = clsCsvFormatter.gPack(Stemp, Seprator, Quat)
        End If
        If TermDeposit(depo).Label.Publisher <> "" Then
            ReDim Stemp(1)
            Stemp(0) = ";;xTerminology/<発行>"
            Stemp(1) = TermDeposit(depo).Label.Publisher
            limit += 1 : ReDim Preserve MyLabel(limit)
            MyLabel(limit) = clsCsvFormatter.gPack(Stemp, Seprator, Quat)
        End If
        If TermDeposit(depo).Label.History <> "" Then
            ReDim Stemp(1)
            Stemp(0) = ";;xTerminology/<編集履歴>"
            Stemp(1) = TermDeposit(depo).Label.History
            limit += 1 : ReDim Preserve MyLabel(limit)
            MyLabel(limit) = clsCsvFormatter.gPack(Stemp, Seprator, Quat)
        End If
        If TermDeposit(depo).Label.EditorsMemo <> "" Then
            ReDim Stemp(1)
            Stemp(0) = ";;xTerminology/<編集メモ>"
            Stemp(1) = TermDeposit(depo).Label.EditorsMemo
            limit += 1 : ReDim Preserve MyLabel(limit)
            MyLabel(limit) = clsCsvFormatter.gPack(Stemp, Seprator, Quat)
        End If
    End Sub

    Private Sub sSiriarize(ByVal depo As Integer, ByVal p As String, ByVal lc As Boolean)
        ' The program name (with the trial marker whenever lc is False, as in the XML file), the
        ' glossary properties and the entries are written as one serialized object array.
        Dim PrNV As String = uiForm.ProgramName + " " + uiForm.CurrentVersion
        If Not lc Then PrNV += "【試用版】"
        Using fs As New IO.FileStream(p, IO.FileMode.Create)
            ' Element order is program name, label, items. sDesiriarize depends on this, reading
            ' the label at index 1 and the items at index 2. FileMode.Create replaces an existing
            ' file.
            Call New BinaryFormatter().Serialize(fs, New Object() {PrNV, TermDeposit(depo).Label, TermDeposit(depo).TerminologyItems})
        End Using
        TermDeposit(depo).ChangeStatus = ""
    End Sub

    Private Function sDesiriarize(ByVal depo As Integer, ByVal fname As String, ByVal fmt As Integer, ByVal op As Boolean) As Integer
        ' Reads what sSiriarize wrote, as sReadXMLSource reads a glossary file: -1 for a file that
        ' is not such an array, -2 when an entry is refused, otherwise the number of entries read.
        Dim stored() As Object
        Try
            Using fs As New IO.FileStream(fname, IO.FileMode.Open, IO.FileAccess.Read)
                stored = CType(New BinaryFormatter().Deserialize(fs), Object())
            End Using
        Catch
            Return -1
        End Try
        ' Entries go in one at a time through gAdd. On the first refusal it returns -2, and any
        ' entries already added stay in the deposit.
        For Each ent As TerminologyItem_A In stored(2)
            If gAdd(depo, ent) = -1 Then Return -2
        Next
        ' As in sReadXMLSource, opening takes over the stored label, format and clean status.
        ' Merging keeps the current label, marks the deposit dirty, and re-sorts.
        If op Then
            TermDeposit(depo).Label = stored(1)
            TermDeposit(depo).Format = fmt
            TermDeposit(depo).ChangeStatus = ""
        Else
            TermDeposit(depo).ChangeStatus = "*"
            TermDeposit(depo).TerminologyItems.Sort()
        End If
        ' The count is the number of entries in the file, so it counts every entry added by gAdd.
        TermDeposit(depo).Full = "R" : Return stored(2).Count
    End Function

    ''' <summary>
    ''' Shows msg in the shared message box and pumps events so the text is painted before the
    ''' caller continues.
    ''' </summary>
    Private Sub sPutMessage(ByVal msg As String)
        uiCommonMessageBox.Text = msg
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Detaches the grids of the primary and secondary deposits and marks each as unused (" "). A
    ''' value of -1 in m_CurrentPrimary, m_CurrentSecondary or m_CurrentDeposit means no deposit is
    ''' in that role.
    ''' </summary>
    Private Sub sResetPanel()
        If m_CurrentPrimary <> -1 Then
            TermDeposit(m_CurrentPrimary).Usage = " "
            ' EventDisabled is True while each grid is removed from its panel, so handlers that
            ' check it ignore events raised by the removal.
            Me.EventDisabled = True
            uiPrimaryDepositPanel.Controls.Remove(TermDeposit(m_CurrentPrimary).DepositDataGrid)
            EventDisabled = False
            m_CurrentPrimary = -1
        End If
        If m_CurrentSecondary <> -1 Then
            TermDeposit(m_CurrentSecondary).Usage = " "
            EventDisabled = True
            uiSecondaryDepositPanel.Controls.Remove(TermDeposit(m_CurrentSecondary).DepositDataGrid)
            EventDisabled = False
            m_CurrentSecondary = -1
        End If
        m_CurrentDeposit = -1
    End Sub 'reset workarea

    ''' <summary>
    ''' Eword always takes slot 0 and the count starts at 1. The four inflection forms are each
    ''' handed to sDupCheck with the array and the running count, and the final count is returned.
    ''' The caller's out array must hold at least slot 0 and every word sDupCheck places.
    ''' </summary>
    Private Function sSrchWords(ByVal Item As xTerminology.TerminologyItem_A, ByRef out() As String) As Integer
        Dim cntr As Integer = 0
        out(cntr) = Item.Eword : cntr += 1
        sDupCheck(Item.Flection1, out, cntr)
        sDupCheck(Item.Flection2, out, cntr)
        sDupCheck(Item.Flection3, out, cntr)
        sDupCheck(Item.Flection4, out, cntr)
        Return cntr
    End Function 'create search words from Item

#End Region

End Class
