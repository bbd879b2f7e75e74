''' <summary>
''' インポート and エキスポート: what gExport writes (as sExport calls it after the save dialog),
''' sReadTextFile (as sImport calls it after the open dialog) reads back.
''' </summary>
Public Class ImportExportTests

    ''' <summary>Fills store #1 with three entries that use every column, and its properties.</summary>
    Private Shared Sub Fill()
        clsDepositKeeper.gDiscardAllEntries(0, True)
        Dim mask As String = "@" & New String("x"c, 26)
        For Each f As String() In {
            New String() {"apple", "NOUN", "りんご | 林檎", "AP", "2", "1", "apples", "", "", "", "辞書", "果物", "An apple a day," & vbLf & "keeps the doctor away.", "NOUN", "P", "aple", "", "", mask, "", ""},
            New String() {"box, large", "NOUN", "大箱", "", "", "", "boxes, large", "", "", "", "", "", "say ""big""", "", "", "", "", "", "", "", ""},
            New String() {"give", "VERB", "与える", "", "", "", "gives", "gave", "given", "giving", "", "", "", "VT_prep", "A", "", "に", "を", "", mask, ""}}
            clsDepositKeeper.gAdd(0, New TerminologyItem_A(0, f))
        Next
        With clsDepositKeeper.Deposit(0).Label
            .GlossaryName = "テスト用語集"
            .GlossaryComment = "a, ""b"""
            .EditorsMemo = "memo"
        End With
    End Sub

    ''' <summary>Empties store #1 again, properties too, as the other tests expect it.</summary>
    Private Shared Sub Clear()
        clsDepositKeeper.gDiscardAllEntries(0, True)
        clsDepositKeeper.Deposit(0).ChangeStatus = ""
    End Sub

    ''' <summary>The entries of store #1, one line each: the 21 columns an export holds.</summary>
    Private Shared Function Entries() As String()
        Dim l As New List(Of String)
        For Each e As TerminologyItem_A In clsDepositKeeper.Deposit(0).TerminologyItems
            l.Add(String.Join("¦", New String() {e.Eword, e.part, e.Jword, e.Abbreviation, e.Level, e.Letter, e.Flection1, e.Flection2, e.Flection3, e.Flection4,
                  e.Original, e.TermClass, e.Example, e.Pattern, e.Priority, e.AnotherForm, e.Particle1, e.Particle2, e.Meaning1, e.Meaning2, e.Meaning3}))
        Next
        Return l.ToArray()
    End Function

    ''' <summary>Imports into store #1 as インポート does after its file dialog; returns the boxes seen.</summary>
    Private Shared Function Import(ByVal file As String, ParamArray answers() As Object) As String
        Using dlg As New Dialogs(answers)
            Program.Invoke(Program.Main(), "sReadTextFile", 0, file)
            Return dlg.All
        End Using
    End Function

    ''' <summary>Answers the import format dialog with the given text, keeping its preview of record 1.</summary>
    Private Shared Function Format(ByVal text As String, Optional ByVal preview As List(Of String) = Nothing) As Func(Of Form, DialogResult)
        Return Function(f As Form)
                   Dim d As frmInputFileFormat = CType(f, frmInputFileFormat)
                   If preview IsNot Nothing Then preview.Add(d.FirstRecord.Text)
                   d.ExpFileFormat.Text = text
                   Return DialogResult.OK
               End Function
    End Function

    <Theory>
    <InlineData(3, "x.txt", True)>
    <InlineData(4, "x.txt", False)>
    <InlineData(5, "x.csv", True)>
    <InlineData(6, "x.csv", False)>
    Public Sub TabAndCsv_ImportBackAsTheSameEntries(ByVal fmt As Integer, ByVal name As String, ByVal withLabel As Boolean)
        Dim main As FrmMain = Program.Main()
        Dim file As String = Path.Combine(Program.Scratch(), name)
        Try
            Fill()
            Dim before() As String = Entries()
            Dim n As Integer = clsDepositKeeper.gExport(0, file, fmt, clsRegistry.XTSM)
            Dim lines() As String = IO.File.ReadAllLines(file)
            Assert.Equal(lines.Length, n)
            Assert.Equal(If(withLabel, 5, 2) + 3, lines.Length)
            Assert.Equal(";;xTerminology/" & If(fmt < 5, "TAB", "CSV") & "/TermEdit " & main.CurrentVersion & "【試用版】/a", lines(0))

            Clear()
            Assert.Equal("", Import(file))
            Assert.Equal("読み込まれた訳語エントリ数　：　3", main.CommonMessage.Text)
            Assert.Equal(before, Entries())
            Assert.Equal(If(withLabel, "テスト用語集", ""), clsDepositKeeper.Deposit(0).Label.GlossaryName)
            Assert.Equal(If(withLabel, "a, ""b""", ""), clsDepositKeeper.Deposit(0).Label.GlossaryComment)
        Finally
            Clear()
        End Try
    End Sub

    ''' <summary>
    ''' The property lines: written packed after the header, read back into the properties when the
    ''' file replaces the store (はい), and left alone when its entries are only appended (いいえ).
    ''' </summary>
    <Fact>
    Public Sub PropertyLines_ReplaceTheStoresPropertiesOnlyWhenTheFileReplacesTheStore()
        Dim main As FrmMain = Program.Main()
        Dim file As String = Path.Combine(Program.Scratch(), "x.csv")
        Try
            Fill()
            clsDepositKeeper.gExport(0, file, TerminologyItem_A.TermFormat.xtDual, clsRegistry.XTSM)
            Assert.Equal(New String() {
                ";;xTerminology/<作成日>," & Today.Year & "/" & Today.Month & "/" & Today.Day,
                ";;xTerminology/<訳語集名>,テスト用語集",
                ";;xTerminology/<内容>,""a, """"b""""""",
                ";;xTerminology/<編集メモ>,memo"}, IO.File.ReadAllLines(file).Skip(1).Take(4).ToArray())

            clsDepositKeeper.gDiscardAllEntries(0, False)
            clsDepositKeeper.gAdd(0, New TerminologyItem_A(0, {"zoo", "NOUN", "動物園"}))
            clsDepositKeeper.Deposit(0).Label.GlossaryName = "元の用語集"
            Assert.StartsWith("この訳語倉庫は他の訳語集で使用中です。", Import(file, DialogResult.No))
            Assert.Equal("元の用語集", clsDepositKeeper.Deposit(0).Label.GlossaryName)
            Assert.Equal({"apple", "box, large", "give", "zoo"}, Entries().Select(Function(e) e.Split("¦"c)(0)).ToArray())

            Import(file, DialogResult.Yes)
            Assert.Equal("テスト用語集", clsDepositKeeper.Deposit(0).Label.GlossaryName)
            Assert.Equal(3, clsDepositKeeper.Deposit(0).TerminologyItems.Count)
        Finally
            Clear()
        End Try
    End Sub

    ''' <summary>LogoVista: one line per translation, so each piece comes back as an entry of its own; a verb with no
    ''' pattern (written as VERB) comes back a verb; the Stat columns come back.</summary>
    <Fact>
    Public Sub LogoVista_ImportsBackOneEntryPerTranslation()
        Dim main As FrmMain = Program.Main()
        Dim file As String = Path.Combine(Program.Scratch(), "lv.txt")
        Try
            Fill()
            clsDepositKeeper.gAdd(0, New TerminologyItem_A(0, {"run", "VERB", "走る"}) With {.Stat2 = "1", .Stat5 = "2"})
            Assert.Equal(4, clsDepositKeeper.gExport(0, file, TerminologyItem_A.TermFormat.LogoVistt, clsRegistry.XTSM))
            Assert.Equal(";;LVEJ User Dictionary Text File Format version A.1", IO.File.ReadAllLines(file)(0))

            Clear()
            Assert.Equal("", Import(file))
            Assert.Equal("読み込まれた訳語エントリ数　：　5", main.CommonMessage.Text)
            Assert.Equal(5, clsDepositKeeper.Deposit(0).DepositDataGrid.Rows.Count)
            Dim x As String = New String("x"c, 27), mask As String = "@" & New String("x"c, 26)
            Assert.Equal(New String() {
                "apple¦NOUN¦りんご¦¦¦¦apples¦¦¦¦¦¦¦¦P¦aple¦¦¦" & mask & "¦" & x & "¦" & x,
                "apple¦NOUN¦林檎¦¦¦¦apples¦¦¦¦¦¦¦¦P¦aple¦¦¦" & mask & "¦" & x & "¦" & x,
                "box, large¦NOUN¦大箱¦¦¦¦boxes, large¦¦¦¦¦¦¦¦¦¦¦¦" & x & "¦" & x & "¦" & x,
                "give¦VERB¦与える¦¦¦¦gives¦gave¦given¦giving¦¦¦¦VT_prep¦A¦¦に¦を¦" & x & "¦" & mask & "¦" & x,
                "run¦VERB¦走る¦¦¦¦¦¦¦¦¦¦¦¦¦¦¦¦" & x & "¦" & x & "¦" & x}, Entries())
            Dim r As TerminologyItem_A = CType(clsDepositKeeper.Deposit(0).TerminologyItems(4), TerminologyItem_A)
            Assert.Equal("0,1,0,0,2", String.Join(",", r.Stat1, r.Stat2, r.Stat3, r.Stat4, r.Stat5))
        Finally
            Clear()
        End Try
    End Sub

    ''' <summary>PDIC: chosen by typing PDIC in the format dialog; 訳語, 分類 and 用例 come back.</summary>
    <Fact>
    Public Sub Pdic_ImportsBackTranslationsClassAndExample()
        Dim main As FrmMain = Program.Main()
        Dim file As String = Path.Combine(Program.Scratch(), "p.txt")
        Try
            Fill()
            Assert.Equal(3, clsDepositKeeper.gExport(0, file, TerminologyItem_A.TermFormat.Pdic, clsRegistry.XTSM))
            Assert.Equal({"apple", "(果物)りんご|林檎 / An apple a day, keeps the doctor away."}, IO.File.ReadAllLines(file).Take(2).ToArray())

            Clear()
            Assert.Equal("入力ファイル形式の指定", Import(file, Format("PDIC")))
            Assert.Equal("読み込まれた訳語エントリ数　：　3", main.CommonMessage.Text)
            Assert.Equal(3, clsDepositKeeper.Deposit(0).DepositDataGrid.Rows.Count)
            Assert.Equal(New String() {
                "apple¦¦りんご|林檎¦¦¦¦¦¦¦¦¦果物¦An apple a day, keeps the doctor away.¦¦¦¦¦¦¦¦",
                "box, large¦¦大箱¦¦¦¦¦¦¦¦¦¦say ""big""¦¦¦¦¦¦¦¦",
                "give¦¦与える¦¦¦¦¦¦¦¦¦¦¦¦¦¦¦¦¦¦"}, Entries())
        Finally
            Clear()
        End Try
    End Sub

    ''' <summary>
    ''' A file without a header: a .csv is read as csv; another one opens the format dialog, which
    ''' previews record 1 with its tabs shown as →, and is read as the format chosen there.
    ''' </summary>
    <Fact>
    Public Sub HeaderlessFiles_AreReadByExtensionOrAsChosenInTheFormatDialog()
        Dim main As FrmMain = Program.Main()
        Dim dir As String = Program.Scratch()
        Try
            Clear()
            IO.File.WriteAllText(Path.Combine(dir, "words.CSV"), "apple,りんご,名詞,,apples" & vbLf & """box, large"",大箱,名詞,,""boxes, large""" & vbLf)
            Assert.Equal("", Import(Path.Combine(dir, "words.CSV")))
            Assert.Equal({"apple¦NOUN¦りんご", "box, large¦NOUN¦大箱"}, Entries().Select(Function(e) String.Join("¦", e.Split("¦"c).Take(3))).ToArray())

            Dim preview As New List(Of String)
            IO.File.WriteAllText(Path.Combine(dir, "plain.txt"), "cat" & vbTab & "猫" & vbTab & "名詞" & vbLf & "dog" & vbTab & "犬" & vbLf)
            Assert.EndsWith(vbLf & "入力ファイル形式の指定", Import(Path.Combine(dir, "plain.txt"), DialogResult.No, Format("タブ区切りファイル", preview)))
            Assert.Equal({"cat→猫→名詞"}, preview)
            Assert.Equal({"apple", "box, large", "cat", "dog"}, Entries().Select(Function(e) e.Split("¦"c)(0)).ToArray())

            Assert.EndsWith("ファイルの形式　XYZ はサポートされていません。", Import(Path.Combine(dir, "plain.txt"), DialogResult.No, Format("XYZ"), DialogResult.OK))
            Assert.Equal(4, clsDepositKeeper.Deposit(0).TerminologyItems.Count)
            ' はい (replace), then the format dialog cancelled: nothing is read, so nothing is discarded.
            Assert.EndsWith(vbLf & "入力ファイル形式の指定", Import(Path.Combine(dir, "plain.txt"), DialogResult.Yes, DialogResult.Cancel))
            Assert.Equal(4, clsDepositKeeper.Deposit(0).TerminologyItems.Count)
        Finally
            Clear()
        End Try
    End Sub

    ''' <summary>
    ''' The readers' checks: an unknown part name, a bad priority letter and an empty 原語 are logged
    ''' next to the file and the rest still loads; an empty file is refused; an entry type declined
    ''' leaves no log behind.
    ''' </summary>
    <Fact>
    Public Sub FlaggedLinesAreLogged_AndTheRestOfTheFileLoads()
        Dim main As FrmMain = Program.Main()
        Dim dir As String = Program.Scratch()
        Dim file As String = Path.Combine(dir, "bad.txt")
        Try
            Clear()
            IO.File.WriteAllText(file, String.Join(vbLf, {
                ";;xTerminology/TAB/TermEdit 1.0/a",
                "apple" & vbTab & "りんご" & vbTab & "名詞",
                "cat" & vbTab & "猫" & vbTab & "名詞X",
                vbTab & "空" & vbTab & "名詞",
                "dog" & vbTab & "犬" & vbTab & "名詞" & New String(CChar(vbTab), 12) & "Z",
                "zebra" & vbTab & "シマウマ"}) & vbLf)
            Dim seen As String = Import(file, DialogResult.OK, DialogResult.OK)
            Assert.StartsWith("訳語集に降順でない訳語エントリが含まれていました。", seen)
            Assert.EndsWith("読み込み時に 3 件の警告がありました。ログ：" & file & ".log", seen)
            Assert.Equal({"3" & vbTab & "01000" & vbTab & "cat" & vbTab & "猫", "4" & vbTab & "10000" & vbTab & vbTab & "空",
                          "5" & vbTab & "00010" & vbTab & "dog" & vbTab & "犬"}, IO.File.ReadAllLines(file & ".log"))
            Assert.Equal("読み込まれた訳語エントリ数　：　5", main.CommonMessage.Text)
            Assert.Equal({"apple¦NOUN", "cat¦", "¦NOUN", "dog¦NOUN", "zebra¦"}, Entries().Select(Function(e) String.Join("¦", e.Split("¦"c).Take(2))).ToArray())

            Clear()
            IO.File.WriteAllText(Path.Combine(dir, "empty.txt"), "")
            Assert.Equal("ファイルは空です。", Import(Path.Combine(dir, "empty.txt")))
            Assert.Equal(0, clsDepositKeeper.Deposit(0).TerminologyItems.Count)

            IO.File.WriteAllText(Path.Combine(dir, "b.txt"), ";;xTerminology/TAB/TermEdit 1.0/b" & vbLf & "apple" & vbTab & "りんご" & vbLf)
            Assert.StartsWith("指定された訳語集ファイルに含まれる訳語エントリの形式（b）", Import(Path.Combine(dir, "b.txt"), DialogResult.No))
            Assert.Equal(0, clsDepositKeeper.Deposit(0).TerminologyItems.Count)
            Assert.False(IO.File.Exists(Path.Combine(dir, "b.txt.log")))
        Finally
            Clear()
        End Try
    End Sub

    ''' <summary>A .tsc is not imported, so an occupied store is neither asked about nor emptied.</summary>
    <Fact>
    Public Sub TscFile_LeavesAnOccupiedStoreAsItWas()
        Dim main As FrmMain = Program.Main()
        Dim file As String = Path.Combine(Program.Scratch(), "s.tsc")
        Try
            Fill()
            IO.File.WriteAllText(file, "<?xml version=""1.0""?><TermWarehouse/>")
            Assert.Equal("", Import(file))
            Assert.Equal(3, clsDepositKeeper.Deposit(0).TerminologyItems.Count)
            Assert.Equal("読み込まれた訳語エントリ数　：　0", main.CommonMessage.Text)
        Finally
            Clear()
        End Try
    End Sub

    ''' <summary>gPack quotes a field only when it holds the separator or the quote, writes no line
    ''' break, and gUnpack gives the fields back.</summary>
    <Fact>
    Public Sub PackQuotesOnlyWhereNeeded_AndUnpackIsItsInverse()
        Dim csv As New CsvFormatter
        Dim fields() As String = {"plain", "a,b", "say ""hi""", "two" & vbCrLf & "lines", Nothing, "tab" & vbTab}
        Dim line As String = csv.gPack(fields, ",", """")
        Assert.Equal("plain,""a,b"",""say """"hi"""""",two\nlines,,tab" & vbTab, line)
        Assert.Equal({"plain", "a,b", "say ""hi""", "two" & vbLf & "lines", "", "tab" & vbTab}, csv.gUnpack(line, ",", """"))
        Assert.Equal("plain" & vbTab & "a,b" & vbTab & """tab" & vbTab & """", csv.gPack({"plain", "a,b", "tab" & vbTab}, vbTab, """"))
        Assert.Equal({"a""b", "", "c"}, csv.gUnpack("a""b,,c", ",", """"))
        Assert.Equal({"", "a", """b""", "", "c"}, csv.gUnpack(" a ""b""  c", " ", ""))
    End Sub
End Class
