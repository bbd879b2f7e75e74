''' <summary>
''' The about box, help, user page and the web example search. The help viewer,
''' the browser engine and the external browser are not here, so the jobs are followed up to
''' the call that hands over the path or URL.
''' </summary>
Public Class AboutHelpWebTests

    <Fact>
    Public Sub VersionInfo_ShowsNameAndVersionReadFromTheExe()
        ' The build sets no copyright; the compiler then writes a single space into the exe.
        Dim shown As String = ""
        Using dlg As New Dialogs(New Func(Of Form, DialogResult)(
            Function(f)
                Dim a As frmAboutMe = CType(f, frmAboutMe)
                shown = String.Join("|", a.ProductLabel.Text, a.ProgramName.Text, a.Version.Text, a.RunTime.Text, a.Copyright.Text)
                Return DialogResult.OK
            End Function))
            Program.Invoke(Program.Main(), "バージョン情報AToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal("翻訳の小道具 xTerminology シリーズ|TermEdit|Version 1.0.0|RunTime Library：　.NET Framework 4|Copyright(C) By  ", shown)
    End Sub

    <Fact>
    Public Sub HelpContents_AsksTheViewerForTermEditHelpChmBesideTheExe()
        Dim exeDir As String = Path.GetDirectoryName(GetType(FrmMain).Assembly.Location)
        ' With no viewer, Mono answers with a modal box that quotes the command line it tried.
        Using dlg As New Dialogs(DialogResult.OK)
            Program.Invoke(Program.Main(), "mnu_HelpIndex_Click", Nothing, EventArgs.Empty)
            Assert.Contains("CommandLine='""" & exeDir & "/TermEditHelp.chm""'", dlg.All)
        End Using
    End Sub

    <Fact>
    Public Sub UserGroup_WithNoBrowser_EndsInTheProgramsOwnMessage()
        Using dlg As New Dialogs(DialogResult.OK)
            Program.Invoke(Program.Main(), "mnu_User_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("mnu_User_Clickで予期しないエラーが発生しました。", dlg.All)
        End Using
    End Sub

    <Fact>
    Public Sub WebSearch_QuotesAndEncodesTheKey_IntoBothPlacesOfTheYahooUrl()
        Dim main As FrmMain = Program.Main()
        main.RetKey.Text = "hard disk ""HD""/ハード"
        Dim q As String = "%22hard%20disk%20%22HD%22/%e3%83%8f%e3%83%bc%e3%83%89%22"
        Assert.Equal({"http://search.yahoo.co.jp/search?p=" & q & "&search.x=1&fr=top_ga1_sa&tid=top_ga1_sa&ei=UTF-8&aq=-1&oq=" & q},
                     Navigated(main, Sub() Program.Invoke(main, "Braws_Click", Nothing, EventArgs.Empty)))
    End Sub

    <Fact>
    Public Sub ExampleSearchMenu_SearchesTheTrimmedSelectionInQuotes_AndPutsItIntoTheKey()
        Dim main As FrmMain = Program.Main()
        main.SourceText.Text = "The hard disk drive"
        main.SourceText.Select(3, 11)
        ' A right click reaches the box as WM_CONTEXTMENU, which opens the menu on it.
        Dim rightClick As Message = Message.Create(main.SourceText.Handle, &H7B, main.SourceText.Handle, New IntPtr(-1))
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main.SourceText, {rightClick})
        Dim key As String = "", tip As String = ""
        Dim url As String = "http://search.yahoo.co.jp/search?p=%22hard%20disk%22&search.x=1&fr=top_ga1_sa&tid=top_ga1_sa&ei=UTF-8&aq=-1&oq=%22hard%20disk%22"
        Try
            ' Web検索 then searches the quoted key in RetKey with one pair of quotes too.
            Assert.Equal({url, url},
                         Navigated(main, Sub()
                                             Program.Invoke(main, "cMenu1_Click", main.cMenu1, EventArgs.Empty)
                                             key = main.RetKey.Text
                                             tip = main.Braws.ToolTipText
                                             Program.Invoke(main, "Braws_Click", Nothing, EventArgs.Empty)
                                         End Sub))
            Assert.Equal("""hard disk""", key)
            Assert.Equal("""hard disk""の用例をYahooで検索します", tip)
        Finally
            main.SharedContextMenu.Close()
            main.SourceText.Text = ""
        End Try
    End Sub

    <Fact>
    Public Sub LinkClickedInTheList_GoesToTheExampleSearchTab()
        Dim main As FrmMain = Program.Main()
        Assert.Equal({"http://example.org/a?b=c"},
                     Navigated(main, Sub() Program.Invoke(main, "DepositTermList_LinkClicked", main.DepositTermList, New LinkClickedEventArgs("http://example.org/a?b=c"))))
    End Sub

    ''' <summary>
    ''' Runs a job and returns the URLs that the main window's WebPage handed to its engine, after
    ''' checking that the 用例検索 tab was selected; then goes back to the 編集 tab with an empty key.
    ''' The engine still gets every call: the URLs are only recorded on the way.
    ''' </summary>
    Private Function Navigated(ByVal main As FrmMain, ByVal job As Action) As String()
        Dim urls As New List(Of String)
        Dim hostField As Reflection.FieldInfo = GetType(WebBrowserBase).GetField("webHost", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim host As Object = hostField.GetValue(main.WebPage)
        hostField.SetValue(main.WebPage, New Recorder(hostField.FieldType, host, urls).GetTransparentProxy())
        Try
            job()
            Assert.Equal(5, main.MainTab.SelectedIndex)
        Finally
            hostField.SetValue(main.WebPage, host)
            main.MainTab.SelectedIndex = 0
            main.RetKey.Text = ""
        End Try
        Return urls.ToArray()
    End Function

    ''' <summary>Passes each call on to the engine's object; notes the URL of Navigation.Go.</summary>
    Private Class Recorder
        Inherits Runtime.Remoting.Proxies.RealProxy
        Private ReadOnly target As Object
        Private ReadOnly urls As List(Of String)

        Public Sub New(ByVal type As Type, ByVal target As Object, ByVal urls As List(Of String))
            MyBase.New(type)
            Me.target = target
            Me.urls = urls
        End Sub

        Public Overrides Function Invoke(ByVal msg As Runtime.Remoting.Messaging.IMessage) As Runtime.Remoting.Messaging.IMessage
            Dim c As Runtime.Remoting.Messaging.IMethodCallMessage = CType(msg, Runtime.Remoting.Messaging.IMethodCallMessage)
            Dim result As Object = c.MethodBase.Invoke(target, c.Args)
            If c.MethodName = "get_Navigation" Then result = New Recorder(CType(c.MethodBase, Reflection.MethodInfo).ReturnType, result, urls).GetTransparentProxy()
            If c.MethodName = "Go" Then urls.Add(CStr(c.Args(0)))
            Return New Runtime.Remoting.Messaging.ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function
    End Class
End Class
