' Reads and writes PDIC-style dictionary text, where each entry takes two lines: the English
' headword followed by its Japanese line. Entries are converted to and from TerminologyItem_A
' items in a TermDepositKeeper. Three options shape the Japanese line in both directions: ex puts
' an example after " / ", cl puts a bracketed class at the start, and cm treats ',' or '|' as
' translation separators. On import sEditJapfield splits the line into Jword, TermClass and
' Example, and on export sEditOutJword puts them back in the same layout.
Option Strict Off
Option Explicit On

Public Class Pdic
    Private LvErr As String

    Public Sub New()
    End Sub

    ''     gReadFile() : ファイルから読み込み
    ''         引数 :  デポジットキーパー
    ''                 デポジットＩＤ
    ''                 ファイル名
    ''         返値 :
    Public Function gReadFile(ByVal MyKeeper As TermDepositKeeper, _
                              ByVal depo As Integer, _
                              ByVal fname As String, _
                              ByVal prg As System.Windows.Forms.ToolStripProgressBar, _
                              Optional ByVal ex As Boolean = False, _
                              Optional ByVal cl As Boolean = False, _
                              Optional ByVal cm As Boolean = False) As Integer

        Dim InputString As String
        Dim jword As String
        ' Only slot 0 (the headword) and slot 2 (the Japanese line) receive data; the same array
        ' is reused for every record.
        Dim lvstr(26) As String
        Dim tm As Integer
        Dim ix As Integer = 0
        Dim wkL As Integer
        Dim max As Integer

        Dim ent As xTerminology.TerminologyItem_A

        ' Progress is measured against the file size in bytes and advanced by the characters of
        ' both lines of each record.
        max = FileLen(fname)

        prg.Minimum = 1
        prg.Maximum = prg.Minimum + max + 1
        prg.Visible = True

        prg.Value = prg.Minimum
        tm = 1

        Dim lg As New xTerminology.Logger
        lg.gLogReady(fname)

        Dim InitNum As Integer = FreeFile()
        FileOpen(InitNum, fname, OpenMode.Input)

        While Not EOF(InitNum)
            InputString = LineInput(InitNum)

            LvErr = "0000"
            wkL = InputString.Length

            ' A headword with no following line means the file ends partway through a record; the
            ' user is told, and reading stops without adding it.
            If EOF(InitNum) Then
                ' 訳語 読みとばし
                MsgBox("PDICテキスト形式のレコードの構成が正しくありません")
                Exit While
            Else
                jword = LineInput(InitNum)
            End If

            lvstr(0) = Trim(InputString)
            lvstr(1) = ""
            lvstr(2) = Trim(jword)

            ' Replaces the slots never assigned with "" on the first record; later records only
            ' overwrite slots 0 to 2.
            For i As Integer = 0 To lvstr.Length - 1
                If lvstr(i) Is Nothing Then
                    lvstr(i) = ""
                End If
            Next

            ent = New xTerminology.TerminologyItem_A(0, lvstr)

            ' Splits the Japanese line according to the chosen options; this overwrites TermClass
            ' and Example even when cl or ex is off.
            sEditJapfield(ent, ex, cl, cm)
            wkL = wkL + jword.Length

            If LvErr <> "0000" Then
                lg.gPutLog(LvErr, ix + 1, ent.Eword, ent.Jword)
            End If

            ' A -1 from gAdd stops the import, and that record is not counted, so the function
            ' returns the number of records added.
            If MyKeeper.gAdd(depo, ent) = -1 Then
                Exit While
            End If

            ent = Nothing

            tm = tm + wkL
            prg.Value = tm
            ix = ix + 1
        End While

        ' 後処理
        prg.Visible = False
        FileClose(InitNum)
        lg.gCloseLog()

        gReadFile = ix
    End Function

    Public Sub gWriteFile(ByVal items As ArrayList, _
                          ByVal fname As String, _
                          ByVal prg As System.Windows.Forms.ToolStripProgressBar, _
                          Optional ByVal ex As Boolean = False, _
                          Optional ByVal cl As Boolean = False, _
                          Optional ByVal cm As Boolean = False)

        Dim InputString As String
        Dim ix As Integer

        prg.Minimum = 1
        prg.Maximum = prg.Minimum + items.Count + 1
        prg.Visible = True

        prg.Value = prg.Minimum
        Application.DoEvents()


        Dim Appending As Integer = FreeFile()
        ' Output mode replaces any existing contents, and no header is written, so the file's
        ' first line is already a headword for gReadFile.
        FileOpen(Appending, fname, OpenMode.Output)

        Dim ent As xTerminology.TerminologyItem_A

        For ix = 0 To items.Count - 1
            ent = CType(items(ix), xTerminology.TerminologyItem_A)
            PrintLine(Appending, ent.Eword)
            ' Two PrintLine calls per item produce the headword/Japanese pairs that gReadFile
            ' expects.
            InputString = sEditOutJword(ent, ex, cl, cm)
            PrintLine(Appending, InputString)
            prg.Value = ix + 1
        Next

        ' 後処理
        prg.Visible = False
        FileClose(Appending)

    End Sub

    ''' <summary>
    ''' Rebuilds the Japanese line. CR and LF become spaces, and with cm each '|'-separated part is
    ''' trimmed; then cl prefixes "(class)" and ex appends " / example". For Jword "a| b", class
    ''' "n", example "ex" and all options on, the result is "(n)a|b / ex".
    ''' </summary>
    Private Function sEditOutJword(ByRef ent As xTerminology.TerminologyItem_A, _
                          ByVal ex As Boolean, _
                          ByVal cl As Boolean, _
                          ByVal cm As Boolean) As String

        Dim jword As New System.Text.StringBuilder(100)
        Dim subs As New System.Text.StringBuilder(100)
        Dim TmpStr As String
        Dim w_ As Char
        Dim ix As Integer

        TmpStr = ent.Jword
        ' The upper bound is evaluated once, so reassigning TmpStr inside the loop does not change
        ' how many characters are read.
        For ix = 0 To TmpStr.Length - 1
            ' Read from ent.Jword: TmpStr is reused below for each finished part.
            w_ = ent.Jword(ix)
            If cm AndAlso CType(w_, String) = "|" Then
                TmpStr = subs.ToString()
                jword.Append(Trim(TmpStr) & "|")
                subs.Length = 0
            Else
                If w_ = vbLf OrElse w_ = vbCr Then
                    w_ = " "
                End If
                subs.Append(w_)
            End If
        Next

        ' The last part has no trailing '|', so it is added here. A Jword ending in '|' leaves
        ' subs empty and keeps that final '|'.
        If subs.ToString() <> "" Then
            jword.Append(Trim(subs.ToString()))
        End If

        If cl AndAlso ent.TermClass <> "" Then
            ' Always written with round brackets, one of the two forms that sEditJapfield
            ' recognises.
            jword.Insert(0, "(" & sReplaceCR(ent.TermClass) & ")")
        End If

        If ex AndAlso ent.Example <> "" Then
            jword.Append(" / " & sReplaceCR(ent.Example))
        End If

        sEditOutJword = jword.ToString()

    End Function

    ''' <summary>
    ''' Each CR and each LF becomes one space, so "a", CR, LF, "b" turns into "a", two spaces, "b".
    ''' </summary>
    Private Function sReplaceCR(ByRef ins As String) As String

        Dim w_ As String = ""
        Dim i As Integer
        Dim cc_ As Char

        For i = 0 To ins.Length - 1
            cc_ = ins(i)
            If cc_ = vbLf OrElse cc_ = vbCr Then
                cc_ = " "
            End If

            w_ = w_ & cc_
        Next

        sReplaceCR = w_

    End Function

    '
    '   sEditJapfield() : 日本語部分の分析
    '
    Private Sub sEditJapfield(ByRef ent As xTerminology.TerminologyItem_A, _
                              ByVal ex As Boolean, _
                              ByVal cl As Boolean, _
                              ByVal cm As Boolean)

        ' cl() = 語類、 ex()= 注釈の取りはずし
        Dim rpos As Integer

        Dim ix As Integer
        Dim w_ As String
        Dim bef As String

        Dim sbuf As String = ""
        Dim pubuf As String = ""
        Dim xmbuf As String = ""
        Dim pl As Integer

        ' 備考・注釈の抽出
        pl = ent.Jword.Length

        ' The first " / " divides the line. With "abc / ex" (length 8), rpos is 4, so w_ becomes
        ' "abc" and Mid from position 7 for 2 characters gives "ex".
        If ex Then
            rpos = InStr(1, ent.Jword, " / ")
            If rpos > 0 Then
                w_ = Left(ent.Jword, rpos - 1)
                xmbuf = Mid(ent.Jword, rpos + 3, pl - rpos - 2)
            Else
                w_ = ent.Jword
            End If
        Else
            w_ = ent.Jword
        End If

        ' 品詞名 の抽出
        rpos = 0
        pl = w_.Length

        ' A class is taken only when the line starts with "(" or "【" and the matching closer
        ' exists. "(n)abc" gives rpos 3, class "n" and remaining text "abc"; text after the closer
        ' is not trimmed.
        If cl Then
            ' ( の検索
            bef = Left(w_, 1)
            If StrComp(bef, "(", vbTextCompare) = 0 Then
                rpos = InStr(1, w_, ")")
            ElseIf StrComp(bef, "【") = 0 Then
                rpos = InStr(1, w_, "】")
            End If

            ' 語類と訳語の分離
            If rpos > 0 Then
                pubuf = Mid(w_, 2, rpos - 2)
                w_ = Mid(w_, rpos + 1, pl - rpos)
            End If
        End If

        ' 複数訳語の区切り文字の変換 , -> |
        If cm Then
            ' Every ',' and '|' becomes '|', so "a,b" turns into "a|b", the separator that
            ' sEditOutJword splits on.
            pl = w_.Length
            If pl > 0 Then
                For ix = 1 To pl
                    bef = Mid(w_, ix, 1)
                    If StrComp(bef, "|", vbTextCompare) = 0 _
                      OrElse StrComp(bef, ",", vbTextCompare) = 0 Then
                        bef = "|"
                    End If
                    sbuf = sbuf + bef
                Next
                w_ = sbuf
            End If
        End If

        ' All three fields are always assigned, so with ex or cl off the entry's Example or
        ' TermClass ends up empty.
        ent.Jword = w_
        ent.TermClass = pubuf
        ent.Example = xmbuf

    End Sub

End Class
