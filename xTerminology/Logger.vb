''' <summary>
''' 読み込み時の警告ログ（入力ファイル名 &amp; ".log"、書けなければ %TEMP%）。
''' Import warning log, one per import.
''' </summary>
Public Class Logger
    ''' <summary>
    ''' -1 means no log file is open; gPutLog and gCloseLog then return at once, so warnings are
    ''' dropped.
    ''' </summary>
    Private m_Handle As Integer = -1
    Private m_Path As String = ""
    Private m_Count As Integer

    ''' <summary>ログを開く。ファイル番号を返し、失敗したら -1。</summary>
    ''' <param name="fname">入力ファイル名</param>
    Public Function gLogReady(ByVal fname As String) As Integer
        m_Handle = -1 : m_Count = 0
        ' Tries the file beside the input first, then a file of the same name in the temp folder;
        ' the first that opens is kept, and if both fail the handle stays -1.
        For Each p As String In New String() {fname & ".log", Path.Combine(Path.GetTempPath(), Path.GetFileName(fname & "") & ".log")}
            Try
                Dim h As Integer = FreeFile()
                FileOpen(h, p, OpenMode.Output)
                m_Handle = h : m_Path = p
                Exit For
            Catch
            End Try
        Next
        Return m_Handle
    End Function

    ''' <summary>警告を1行書く：レコード番号、コード、原語、訳語（タブ区切り）。</summary>
    Public Sub gPutLog(ByVal code As String, ByVal recNo As Integer, ByVal eword As String, ByVal jword As String)
        If m_Handle = -1 Then Exit Sub
        ' The record number comes first even though it is the second parameter.
        PrintLine(m_Handle, recNo & vbTab & code & vbTab & eword & vbTab & jword)
        m_Count += 1
    End Sub

    ''' <summary>ログを閉じる。警告がなければ削除し、あれば件数と場所を知らせる。</summary>
    Public Sub gCloseLog()
        If m_Handle = -1 Then Exit Sub
        FileClose(m_Handle)
        m_Handle = -1
        ' An import without warnings leaves no log file behind.
        If m_Count = 0 Then
            File.Delete(m_Path)
        Else
            MsgBox("読み込み時に " & m_Count & " 件の警告がありました。ログ：" & m_Path)
        End If
    End Sub
End Class
