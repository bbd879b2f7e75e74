' Drives the main form's embedded browser for term lookups and keeps its own back/forward history.
' The constructor fills a fixed table of search sites, and gInit must supply the form before any
' navigation call. gAccessInternet turns a term into a site URL and navigates, clearing the
' history, and xgSaveURI records each address it is given. xgMoveWebPage steps through that
' history, WebPageDirection shows which steps are possible, and all of them share Uritbl, UriIndex
' and DONTSAVE.
Option Strict Off
Option Explicit On

Imports xTerminology.xtCommonSubroutine

Public Class WebAccess
    '外部接続管理
    Private InitOpe As Boolean
    Private WebPageTable() As xTerminology.xtDefinition.WebPage
    Private MyForm As FrmMain
    Private Uritbl() As System.Uri
    Private UriIndex As Integer
    Private DONTSAVE As Boolean

    Public ReadOnly Property Initial As Boolean
        Get
            Return InitOpe
        End Get
    End Property

    Public ReadOnly Property WebPageDirection As Integer
        Get
            ' Length 1 is tested first because index 0 is then both ends. With three entries,
            ' index 2 gives 1 (newest), index 0 gives 2 (oldest) and index 1 gives 3.
            If Uritbl.Length = 1 Then
                WebPageDirection = 0
            ElseIf UriIndex = Uritbl.Length - 1 Then
                WebPageDirection = 1
            ElseIf UriIndex = 0 Then
                WebPageDirection = 2
            Else
                WebPageDirection = 3
            End If
        End Get
    End Property

    Public Sub New()
        sGenerateWebPageTable()
    End Sub

    Public Sub gInit(ByVal frm As FrmMain)
        MyForm = frm
    End Sub

    Public Sub gAccessInternet(ByVal txt As String, _
                                ByVal turget As String)
        Dim Url As String
        Dim i As Integer
        Dim EncodedTerm As String
        Url = ""
        ' UrlEncode writes spaces as "+", so they become "%20", and "/" is restored; "red fox"
        ' becomes "red%20fox". The empty check below uses the untrimmed txt.
        EncodedTerm = System.Web.HttpUtility.UrlEncode(txt.Trim)
        EncodedTerm = xTerminology.xtCommonSubroutine.cReplaceChr(EncodedTerm, "+", "%20")
        EncodedTerm = xTerminology.xtCommonSubroutine.cReplaceChr(EncodedTerm, "%2F", "/")
        With Me
            ' If turget matches no Name, Url stays empty. If several match, the last one wins.
            For i = 0 To WebPageTable.Length - 1
                If turget = WebPageTable(i).Name Then
                    If txt = "" Then
                        Url = WebPageTable(i).TopPage
                    Else
                        ' Replace fills every "???" placeholder, so an entry with two gets the
                        ' term twice.
                        Url = WebPageTable(i).BaseURL.Replace("???", EncodedTerm)
                    End If
                End If
            Next i
        End With
        ' Dropping the history makes the next address given to xgSaveURI start a new one.
        Uritbl = Nothing
        DONTSAVE = False
        MyForm.MainTab.SelectTab(5)
        MyForm.WebPage.Navigate(Url)
    End Sub

    Public Sub gAccessInternetDirect(ByVal url As String)
        Uritbl = Nothing
        DONTSAVE = False
        MyForm.MainTab.SelectTab(5)
        MyForm.WebPage.Navigate(url)
    End Sub

    Public Sub xgMoveWebPage(ByVal val As Integer)
        Dim url As String
        ' A negative val moves back one entry and anything else moves forward one; callers keep
        ' UriIndex in range by checking WebPageDirection.
        If val < 0 Then
            UriIndex -= 1
        Else
            UriIndex += 1
        End If
        ' While this is set, xgSaveURI ignores any address given to it during the Navigate call,
        ' so a step through history is not recorded as a new visit.
        DONTSAVE = True
        url = Uritbl(UriIndex).AbsoluteUri
        MyForm.WebPage.Navigate(url)
        DONTSAVE = False
    End Sub

    Public Sub xgSaveURI(ByVal u As System.Uri)
        If DONTSAVE Then Exit Sub
        If Uritbl Is Nothing Then
            ReDim Uritbl(0)
            Uritbl(0) = u
            UriIndex = 0
            Exit Sub
        End If
        ' The current address given again changes nothing.
        If u.AbsoluteUri = Uritbl(UriIndex).AbsoluteUri Then Exit Sub
        If UriIndex = Uritbl.Length - 1 Then
            ReDim Preserve Uritbl(Uritbl.Length)
            Uritbl(Uritbl.Length - 1) = u
        Else
            ' After moving back, entries beyond the current one are dropped before the new address
            ' is added: with four entries at index 1, the array shrinks to three and the new
            ' address goes to index 2.
            ReDim Preserve Uritbl(UriIndex + 1)
            Uritbl(Uritbl.Length - 1) = u
        End If
        UriIndex = Uritbl.Length - 1
    End Sub


    Private Sub sGenerateWebPageTable()
        ' Seven entries. BaseURL holds the ??? placeholder that gAccessInternet fills, and TopPage
        ' is used when the term is empty.
        ReDim WebPageTable(6)
        WebPageTable(0).Name = "Wikipedia(英語)"
        WebPageTable(0).BaseURL = "http://en.wikipedia.org/w/wiki.phtml?search=???"
        WebPageTable(0).TopPage = "http://en.wikipedia.org/w/wiki.phtml?search=Main_Page"
        WebPageTable(1).Name = "Wikipedia(日本語)"
        WebPageTable(1).BaseURL = "http://ja.wikipedia.org/wiki/wiki.phtml?search=???"
        WebPageTable(1).TopPage = "http://ja.wikipedia.org/wiki/wiki.phtml?search=%E3%82%A6%E3%82%A3%E3%82%AD%E3%83%9A%E3%83%87%E3%82%A3%E3%82%A2"
        WebPageTable(2).Name = "Wiktionary(英語)"
        WebPageTable(2).BaseURL = "http://en.wiktionary.org/wiki/Special:Search?search=???"
        WebPageTable(2).TopPage = "http://en.wiktionary.org/wiki/Special:Search?search=Main_Page"
        WebPageTable(3).Name = "Wiktionary(日本語)"
        WebPageTable(3).BaseURL = "http://ja.wiktionary.org/wiki/Special:Search?search=???"
        WebPageTable(3).TopPage = "http://ja.wiktionary.org/wiki/Special:Search?search=%E3%83%A1%E3%82%A4%E3%83%B3%E3%83%9A%E3%83%BC%E3%82%B8"
        WebPageTable(4).Name = "Yahoo!辞書(英和)"
        WebPageTable(4).BaseURL = "http://dic.yahoo.co.jp/dsearch?enc=UTF-8&p=???&stype=0&dtype=1"
        WebPageTable(4).TopPage = "http://dic.yahoo.co.jp/"
        WebPageTable(5).Name = "Yahoo!辞書(和英)"
        WebPageTable(5).BaseURL = "http://dic.yahoo.co.jp/dsearch?enc=UTF-8&p=???&stype=0&dtype=3"
        WebPageTable(5).TopPage = "http://dic.yahoo.co.jp/"
        WebPageTable(6).Name = "Yahoo!検索"
        WebPageTable(6).BaseURL = "http://search.yahoo.co.jp/search?p=???&search.x=1&fr=top_ga1_sa&tid=top_ga1_sa&ei=UTF-8&aq=-1&oq=???"
        WebPageTable(6).TopPage = "http://www.yahoo.co.jp/"
    End Sub

End Class
