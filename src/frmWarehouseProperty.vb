''' <summary>
''' Holds the modal property dialog: one button closes it with OK and the other with Cancel, so the
''' caller reads the outcome from the dialog result. Seven text fields each get an edit context menu
''' with Undo, Cut, Copy, Paste and Delete. Each menu is rebuilt on every popup. Its items are wired
''' by AddressOf to a click handler that chooses the action by the item's Japanese caption, so the
''' captions in a popup method and in its click handler must stay identical. Five fields open
''' clicked links through the shared OpenLink check, which only starts web, mail and FTP addresses.
''' </summary>
<CLSCompliant(False)> _
Public Class frmWarehouseProperty
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On a form shown with ShowDialog, setting DialogResult hides the form and makes ShowDialog
    ''' return OK, so no explicit Close is needed.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Same mechanism as the OK button, but ShowDialog returns Cancel, so the caller can tell the
    ''' two buttons apart.
    ''' </summary>
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmWarehouseProperty_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GlossaryComment.TextChanged

    End Sub

    ''' <summary>
    ''' Starts a link only when the text parses as an absolute URI whose scheme is http, https,
    ''' mailto or ftp. Text with no scheme, such as a bare host name, fails the absolute parse. A
    ''' file URI parses but has the wrong scheme. Both are silently ignored.
    ''' </summary>
    Private Shared Sub OpenLink(ByVal linkText As String)
        Dim target As Uri = Nothing
        ' Uri lower-cases the scheme it parses, so a link typed as "HTTP:" still matches the
        ' Uri.UriScheme constants. AndAlso ensures target is only read after TryCreate succeeded.
        If Uri.TryCreate(linkText, UriKind.Absolute, target) AndAlso _
            (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps OrElse _
             target.Scheme = Uri.UriSchemeMailto OrElse target.Scheme = Uri.UriSchemeFtp) Then
            ' Passes the normalized AbsoluteUri rather than the raw link text, and the shell opens
            ' it with the registered handler. Any exception thrown here is not caught in this
            ' method and reaches the calling LinkClicked handler's Catch.
            System.Diagnostics.Process.Start(target.AbsoluteUri)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handles link clicks in GlossaryComment; the RichTextBox raises
    ''' LinkClicked for text it has detected as a link. Empty link text is skipped. A failure while
    ''' opening the link is reported in a message box instead of escaping the event handler.
    ''' </summary>
    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles GlossaryComment.LinkClicked
        Try
            'URLへジャンプ
            If e.LinkText <> "" Then
                OpenLink(e.LinkText)
            End If
        Catch
            ' Chr(13) puts the error number and description on a second line. Str gives a positive
            ' number a leading space, which is why the number appears slightly indented after the
            ' label.
            MsgBox("RichTextBox1_LinkClicked で予期しないエラーが発生しました。。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub OriginalDocument_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OriginalDocument.TextChanged

    End Sub

    ''' <summary>
    ''' Same link handling as the GlossaryComment handler, for the OriginalDocument field; its
    ''' message box names this handler so a report shows which field failed.
    ''' </summary>
    Private Sub OriginalDocument_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles OriginalDocument.LinkClicked
        Try
            'URLへジャンプ
            If e.LinkText <> "" Then
                OpenLink(e.LinkText)
            End If
        Catch
            MsgBox("OriginalDocument_LinkClicked で予期しないエラーが発生しました。。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub Editors_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Editors.TextChanged

    End Sub

    ''' <summary>
    ''' Link handling for the Editors field, following the same empty check, OpenLink call and
    ''' message-box error path as the other link handlers.
    ''' </summary>
    Private Sub Editors_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles Editors.LinkClicked
        Try
            'URLへジャンプ
            If e.LinkText <> "" Then
                OpenLink(e.LinkText)
            End If
        Catch
            MsgBox("Editors_LinkClicked で予期しないエラーが発生しました。。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Link handling for the Publisher field; unlike OriginalDocument and Editors, this field has
    ''' no TextChanged handler here, only the link handler.
    ''' </summary>
    Private Sub Publisher_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles Publisher.LinkClicked
        Try
            'URLへジャンプ
            If e.LinkText <> "" Then
                OpenLink(e.LinkText)
            End If
        Catch
            MsgBox("Publisher_LinkClicked で予期しないエラーが発生しました。。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Link handling for the EditorsMemo field, the last of the five fields whose clicked links go
    ''' through OpenLink.
    ''' </summary>
    Private Sub EditorsMemo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles EditorsMemo.LinkClicked
        Try
            'URLへジャンプ
            If e.LinkText <> "" Then
                OpenLink(e.LinkText)
            End If
        Catch
            MsgBox("EditorsMemo_LinkClicked で予期しないエラーが発生しました。。" & Chr(13) & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every item of the GlossaryName context menu; it is attached only by AddressOf in
    ''' GlossaryNameMenu_Popup, not by a Handles clause. The action is chosen from the clicked
    ''' item's caption. A caption that matches no Case, for example after renaming it in the popup
    ''' method alone, makes the click do nothing.
    ''' </summary>
    Private Sub GlossaryNameMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, MenuItem).Text
            Case "元に戻す"
                GlossaryName.Undo()
            Case "切り取り"
                ' Cut tests for non-empty selected text while Copy and Delete test
                ' SelectionLength; for a selection these agree, and with nothing selected all
                ' three do nothing even if reached.
                If GlossaryName.SelectedText <> "" Then
                    GlossaryName.Cut()
                End If
            Case "コピー"
                If GlossaryName.SelectionLength > 0 Then
                    GlossaryName.Copy()
                End If
            Case "貼り付け"
                ' The clipboard is checked again at click time because its contents may have
                ' changed since the menu was shown. Only text-format data is pasted.
                If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
                    GlossaryName.Paste()
                End If
            Case "削除"
                If GlossaryName.SelectionLength > 0 Then
                    ' Delete rebuilds the text without the selected range instead of cutting, so
                    ' the clipboard keeps its contents. For example, Text "abcdef" with
                    ' SelectionStart 2 and SelectionLength 3 becomes "abf".
                    GlossaryName.Text = GlossaryName.Text.Remove(GlossaryName.SelectionStart, GlossaryName.SelectionLength)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Click dispatcher for the OriginalDocument menu items built in OriginalDocumentMenu_Popup. It
    ''' uses the same caption matching and guards as the GlossaryName dispatcher.
    ''' </summary>
    Private Sub OriginalDocumentMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, MenuItem).Text
            Case "元に戻す"
                OriginalDocument.Undo()
            Case "切り取り"
                If OriginalDocument.SelectedText <> "" Then
                    OriginalDocument.Cut()
                End If
            Case "コピー"
                If OriginalDocument.SelectionLength > 0 Then
                    OriginalDocument.Copy()
                End If
            Case "貼り付け"
                If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
                    OriginalDocument.Paste()
                End If
            Case "削除"
                If OriginalDocument.SelectionLength > 0 Then
                    ' Removing the range from Text leaves the clipboard untouched, unlike Cut.
                    OriginalDocument.Text = OriginalDocument.Text.Remove(OriginalDocument.SelectionStart, OriginalDocument.SelectionLength)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Click dispatcher for the ApplicationField menu; its items are created in
    ''' ApplicationFieldMenu_Popup with matching captions.
    ''' </summary>
    Private Sub ApplicationFieldMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, MenuItem).Text
            Case "元に戻す"
                ApplicationField.Undo()
            Case "切り取り"
                If ApplicationField.SelectedText <> "" Then
                    ApplicationField.Cut()
                End If
            Case "コピー"
                If ApplicationField.SelectionLength > 0 Then
                    ApplicationField.Copy()
                End If
            Case "貼り付け"
                If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
                    ApplicationField.Paste()
                End If
            Case "削除"
                If ApplicationField.SelectionLength > 0 Then
                    ApplicationField.Text = ApplicationField.Text.Remove(ApplicationField.SelectionStart, ApplicationField.SelectionLength)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Click dispatcher for the GlossaryComment menu. Its actions act on that RichTextBox, the same
    ''' control whose links the RichTextBox1_LinkClicked handler opens.
    ''' </summary>
    Private Sub GlossaryCommentMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, MenuItem).Text
            Case "元に戻す"
                GlossaryComment.Undo()
            Case "切り取り"
                If GlossaryComment.SelectedText <> "" Then
                    GlossaryComment.Cut()
                End If
            Case "コピー"
                If GlossaryComment.SelectionLength > 0 Then
                    GlossaryComment.Copy()
                End If
            Case "貼り付け"
                If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
                    GlossaryComment.Paste()
                End If
            Case "削除"
                If GlossaryComment.SelectionLength > 0 Then
                    GlossaryComment.Text = GlossaryComment.Text.Remove(GlossaryComment.SelectionStart, GlossaryComment.SelectionLength)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Click dispatcher for the Editors menu, wired only from EditorsMenu_Popup.
    ''' </summary>
    Private Sub EditorsMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, MenuItem).Text
            Case "元に戻す"
                Editors.Undo()
            Case "切り取り"
                If Editors.SelectedText <> "" Then
                    Editors.Cut()
                End If
            Case "コピー"
                If Editors.SelectionLength > 0 Then
                    Editors.Copy()
                End If
            Case "貼り付け"
                If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
                    Editors.Paste()
                End If
            Case "削除"
                If Editors.SelectionLength > 0 Then
                    Editors.Text = Editors.Text.Remove(Editors.SelectionStart, Editors.SelectionLength)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Click dispatcher for the Publisher menu, wired only from PublisherMenu_Popup; Paste again
    ''' requires text on the clipboard at click time.
    ''' </summary>
    Private Sub PublisherMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, MenuItem).Text
            Case "元に戻す"
                Publisher.Undo()
            Case "切り取り"
                If Publisher.SelectedText <> "" Then
                    Publisher.Cut()
                End If
            Case "コピー"
                If Publisher.SelectionLength > 0 Then
                    Publisher.Copy()
                End If
            Case "貼り付け"
                If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
                    Publisher.Paste()
                End If
            Case "削除"
                If Publisher.SelectionLength > 0 Then
                    Publisher.Text = Publisher.Text.Remove(Publisher.SelectionStart, Publisher.SelectionLength)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Click dispatcher for the History menu. History has no link handler here, so only these edit
    ''' actions are attached to it.
    ''' </summary>
    Private Sub HistoryMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, MenuItem).Text
            Case "元に戻す"
                History.Undo()
            Case "切り取り"
                If History.SelectedText <> "" Then
                    History.Cut()
                End If
            Case "コピー"
                If History.SelectionLength > 0 Then
                    History.Copy()
                End If
            Case "貼り付け"
                If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
                    History.Paste()
                End If
            Case "削除"
                If History.SelectionLength > 0 Then
                    History.Text = History.Text.Remove(History.SelectionStart, History.SelectionLength)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Click dispatcher for the EditorsMemo menu, the last of the seven caption-driven dispatchers.
    ''' </summary>
    Private Sub EditorsMemoMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, MenuItem).Text
            Case "元に戻す"
                EditorsMemo.Undo()
            Case "切り取り"
                If EditorsMemo.SelectedText <> "" Then
                    EditorsMemo.Cut()
                End If
            Case "コピー"
                If EditorsMemo.SelectionLength > 0 Then
                    EditorsMemo.Copy()
                End If
            Case "貼り付け"
                If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
                    EditorsMemo.Paste()
                End If
            Case "削除"
                If EditorsMemo.SelectionLength > 0 Then
                    EditorsMemo.Text = EditorsMemo.Text.Remove(EditorsMemo.SelectionStart, EditorsMemo.SelectionLength)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Builds the GlossaryName context menu anew each time it opens, so the enabled state reflects
    ''' the current selection and clipboard. Every item points at GlossaryNameMenuItem_Click, which
    ''' tells them apart only by these captions. Undo is left enabled whatever the control's undo
    ''' state.
    ''' </summary>
    Private Sub GlossaryNameMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles GlossaryNameMenu.Popup
        Dim mnuUndo As New MenuItem("元に戻す", AddressOf GlossaryNameMenuItem_Click)
        Dim mnuCut As New MenuItem("切り取り", AddressOf GlossaryNameMenuItem_Click)
        Dim mnuCopy As New MenuItem("コピー", AddressOf GlossaryNameMenuItem_Click)
        Dim mnuPaste As New MenuItem("貼り付け", AddressOf GlossaryNameMenuItem_Click)
        Dim mnuDelete As New MenuItem("削除", AddressOf GlossaryNameMenuItem_Click)
        ' With no selection, Cut, Copy and Delete would have nothing to act on, so they are greyed
        ' out; Undo and Paste do not depend on the selection.
        If GlossaryName.SelectionLength = 0 Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuDelete.Enabled = False
        End If
        Dim clip As IDataObject = Clipboard.GetDataObject
        ' GetDataObject can return Nothing, and OrElse keeps GetDataPresent from being called on
        ' it. Paste is disabled unless text-format data is present.
        If clip Is Nothing OrElse clip.GetDataPresent(DataFormats.Text) = False Then
            mnuPaste.Enabled = False
        End If
        ' Clearing first keeps items from piling up. Without it, the second popup would show ten
        ' items, the third fifteen, and so on.
        GlossaryNameMenu.MenuItems.Clear()
        GlossaryNameMenu.MenuItems.Add(mnuUndo)
        GlossaryNameMenu.MenuItems.Add(mnuCut)
        GlossaryNameMenu.MenuItems.Add(mnuCopy)
        GlossaryNameMenu.MenuItems.Add(mnuPaste)
        GlossaryNameMenu.MenuItems.Add(mnuDelete)
    End Sub

    ''' <summary>
    ''' Same rebuild-on-popup scheme for the OriginalDocument menu, wired to
    ''' OriginalDocumentMenuItem_Click.
    ''' </summary>
    Private Sub OriginalDocumentMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles OriginalDocumentMenu.Popup
        Dim mnuUndo As New MenuItem("元に戻す", AddressOf OriginalDocumentMenuItem_Click)
        Dim mnuCut As New MenuItem("切り取り", AddressOf OriginalDocumentMenuItem_Click)
        Dim mnuCopy As New MenuItem("コピー", AddressOf OriginalDocumentMenuItem_Click)
        Dim mnuPaste As New MenuItem("貼り付け", AddressOf OriginalDocumentMenuItem_Click)
        Dim mnuDelete As New MenuItem("削除", AddressOf OriginalDocumentMenuItem_Click)
        If OriginalDocument.SelectionLength = 0 Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuDelete.Enabled = False
        End If
        Dim clip As IDataObject = Clipboard.GetDataObject
        If clip Is Nothing OrElse clip.GetDataPresent(DataFormats.Text) = False Then
            mnuPaste.Enabled = False
        End If
        ' Clearing before adding keeps the menu at exactly five items on every popup.
        OriginalDocumentMenu.MenuItems.Clear()
        OriginalDocumentMenu.MenuItems.Add(mnuUndo)
        OriginalDocumentMenu.MenuItems.Add(mnuCut)
        OriginalDocumentMenu.MenuItems.Add(mnuCopy)
        OriginalDocumentMenu.MenuItems.Add(mnuPaste)
        OriginalDocumentMenu.MenuItems.Add(mnuDelete)
    End Sub

    ''' <summary>
    ''' Rebuilds the ApplicationField menu with its enabled states taken from the selection and the
    ''' clipboard at popup time.
    ''' </summary>
    Private Sub ApplicationFieldMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplicationFieldMenu.Popup
        Dim mnuUndo As New MenuItem("元に戻す", AddressOf ApplicationFieldMenuItem_Click)
        Dim mnuCut As New MenuItem("切り取り", AddressOf ApplicationFieldMenuItem_Click)
        Dim mnuCopy As New MenuItem("コピー", AddressOf ApplicationFieldMenuItem_Click)
        Dim mnuPaste As New MenuItem("貼り付け", AddressOf ApplicationFieldMenuItem_Click)
        Dim mnuDelete As New MenuItem("削除", AddressOf ApplicationFieldMenuItem_Click)
        If ApplicationField.SelectionLength = 0 Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuDelete.Enabled = False
        End If
        Dim clip As IDataObject = Clipboard.GetDataObject
        If clip Is Nothing OrElse clip.GetDataPresent(DataFormats.Text) = False Then
            mnuPaste.Enabled = False
        End If
        ApplicationFieldMenu.MenuItems.Clear()
        ApplicationFieldMenu.MenuItems.Add(mnuUndo)
        ApplicationFieldMenu.MenuItems.Add(mnuCut)
        ApplicationFieldMenu.MenuItems.Add(mnuCopy)
        ApplicationFieldMenu.MenuItems.Add(mnuPaste)
        ApplicationFieldMenu.MenuItems.Add(mnuDelete)
    End Sub

    ''' <summary>
    ''' Rebuilds the GlossaryComment menu; its click dispatcher must use the same five captions.
    ''' </summary>
    Private Sub GlossaryCommentMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles GlossaryCommentMenu.Popup
        Dim mnuUndo As New MenuItem("元に戻す", AddressOf GlossaryCommentMenuItem_Click)
        Dim mnuCut As New MenuItem("切り取り", AddressOf GlossaryCommentMenuItem_Click)
        Dim mnuCopy As New MenuItem("コピー", AddressOf GlossaryCommentMenuItem_Click)
        Dim mnuPaste As New MenuItem("貼り付け", AddressOf GlossaryCommentMenuItem_Click)
        Dim mnuDelete As New MenuItem("削除", AddressOf GlossaryCommentMenuItem_Click)
        If GlossaryComment.SelectionLength = 0 Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuDelete.Enabled = False
        End If
        Dim clip As IDataObject = Clipboard.GetDataObject
        If clip Is Nothing OrElse clip.GetDataPresent(DataFormats.Text) = False Then
            mnuPaste.Enabled = False
        End If
        GlossaryCommentMenu.MenuItems.Clear()
        GlossaryCommentMenu.MenuItems.Add(mnuUndo)
        GlossaryCommentMenu.MenuItems.Add(mnuCut)
        GlossaryCommentMenu.MenuItems.Add(mnuCopy)
        GlossaryCommentMenu.MenuItems.Add(mnuPaste)
        GlossaryCommentMenu.MenuItems.Add(mnuDelete)
    End Sub

    ''' <summary>
    ''' Rebuilds the Editors menu in the fixed order Undo, Cut, Copy, Paste, Delete, with Cut, Copy
    ''' and Delete greyed out when nothing is selected.
    ''' </summary>
    Private Sub EditorsMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditorsMenu.Popup
        Dim mnuUndo As New MenuItem("元に戻す", AddressOf EditorsMenuItem_Click)
        Dim mnuCut As New MenuItem("切り取り", AddressOf EditorsMenuItem_Click)
        Dim mnuCopy As New MenuItem("コピー", AddressOf EditorsMenuItem_Click)
        Dim mnuPaste As New MenuItem("貼り付け", AddressOf EditorsMenuItem_Click)
        Dim mnuDelete As New MenuItem("削除", AddressOf EditorsMenuItem_Click)
        If Editors.SelectionLength = 0 Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuDelete.Enabled = False
        End If
        Dim clip As IDataObject = Clipboard.GetDataObject
        If clip Is Nothing OrElse clip.GetDataPresent(DataFormats.Text) = False Then
            mnuPaste.Enabled = False
        End If
        EditorsMenu.MenuItems.Clear()
        EditorsMenu.MenuItems.Add(mnuUndo)
        EditorsMenu.MenuItems.Add(mnuCut)
        EditorsMenu.MenuItems.Add(mnuCopy)
        EditorsMenu.MenuItems.Add(mnuPaste)
        EditorsMenu.MenuItems.Add(mnuDelete)
    End Sub

    ''' <summary>
    ''' Rebuilds the Publisher menu; Paste is enabled only when the clipboard currently holds text.
    ''' </summary>
    Private Sub PublisherMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles PublisherMenu.Popup
        Dim mnuUndo As New MenuItem("元に戻す", AddressOf PublisherMenuItem_Click)
        Dim mnuCut As New MenuItem("切り取り", AddressOf PublisherMenuItem_Click)
        Dim mnuCopy As New MenuItem("コピー", AddressOf PublisherMenuItem_Click)
        Dim mnuPaste As New MenuItem("貼り付け", AddressOf PublisherMenuItem_Click)
        Dim mnuDelete As New MenuItem("削除", AddressOf PublisherMenuItem_Click)
        If Publisher.SelectionLength = 0 Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuDelete.Enabled = False
        End If
        Dim clip As IDataObject = Clipboard.GetDataObject
        If clip Is Nothing OrElse clip.GetDataPresent(DataFormats.Text) = False Then
            mnuPaste.Enabled = False
        End If
        PublisherMenu.MenuItems.Clear()
        PublisherMenu.MenuItems.Add(mnuUndo)
        PublisherMenu.MenuItems.Add(mnuCut)
        PublisherMenu.MenuItems.Add(mnuCopy)
        PublisherMenu.MenuItems.Add(mnuPaste)
        PublisherMenu.MenuItems.Add(mnuDelete)
    End Sub

    ''' <summary>
    ''' Rebuilds the History menu from fresh MenuItem objects on each popup, discarding the ones
    ''' shown before.
    ''' </summary>
    Private Sub HistoryMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles HistoryMenu.Popup
        Dim mnuUndo As New MenuItem("元に戻す", AddressOf HistoryMenuItem_Click)
        Dim mnuCut As New MenuItem("切り取り", AddressOf HistoryMenuItem_Click)
        Dim mnuCopy As New MenuItem("コピー", AddressOf HistoryMenuItem_Click)
        Dim mnuPaste As New MenuItem("貼り付け", AddressOf HistoryMenuItem_Click)
        Dim mnuDelete As New MenuItem("削除", AddressOf HistoryMenuItem_Click)
        If History.SelectionLength = 0 Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuDelete.Enabled = False
        End If
        Dim clip As IDataObject = Clipboard.GetDataObject
        If clip Is Nothing OrElse clip.GetDataPresent(DataFormats.Text) = False Then
            mnuPaste.Enabled = False
        End If
        HistoryMenu.MenuItems.Clear()
        HistoryMenu.MenuItems.Add(mnuUndo)
        HistoryMenu.MenuItems.Add(mnuCut)
        HistoryMenu.MenuItems.Add(mnuCopy)
        HistoryMenu.MenuItems.Add(mnuPaste)
        HistoryMenu.MenuItems.Add(mnuDelete)
    End Sub

    ''' <summary>
    ''' Rebuilds the EditorsMemo menu, the last of the seven fields given this edit menu.
    ''' </summary>
    Private Sub EditorsMemoMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditorsMemoMenu.Popup
        Dim mnuUndo As New MenuItem("元に戻す", AddressOf EditorsMemoMenuItem_Click)
        Dim mnuCut As New MenuItem("切り取り", AddressOf EditorsMemoMenuItem_Click)
        Dim mnuCopy As New MenuItem("コピー", AddressOf EditorsMemoMenuItem_Click)
        Dim mnuPaste As New MenuItem("貼り付け", AddressOf EditorsMemoMenuItem_Click)
        Dim mnuDelete As New MenuItem("削除", AddressOf EditorsMemoMenuItem_Click)
        If EditorsMemo.SelectionLength = 0 Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuDelete.Enabled = False
        End If
        Dim clip As IDataObject = Clipboard.GetDataObject
        If clip Is Nothing OrElse clip.GetDataPresent(DataFormats.Text) = False Then
            mnuPaste.Enabled = False
        End If
        ' As in the other popups, Clear must stay ahead of the Add calls, or each opening would
        ' append another five items.
        EditorsMemoMenu.MenuItems.Clear()
        EditorsMemoMenu.MenuItems.Add(mnuUndo)
        EditorsMemoMenu.MenuItems.Add(mnuCut)
        EditorsMemoMenu.MenuItems.Add(mnuCopy)
        EditorsMemoMenu.MenuItems.Add(mnuPaste)
        EditorsMemoMenu.MenuItems.Add(mnuDelete)
    End Sub

End Class
