Imports System.Xml
Imports System.Xml.Linq

''' <summary>
''' 訳語集ソースファイル（.tsc / .xml）の読み込み・書き出し・検証。
''' 名前空間 http://www.xterminology.info/namespaces/termwarehouse の TermWarehouse 文書。
''' </summary>
Public Class XmlDocument
    ''' <summary>
    ''' Every element is written in this namespace; reading checks the namespace only on the root
    ''' and finds all other elements by local name.
    ''' </summary>
    Private Const NS As String = "http://www.xterminology.info/namespaces/termwarehouse"
    ''' <summary>Term の子要素名（ファイル上の順）。TerminologyItem_A のスロット順とは 1 と 2（訳語・品詞）が入れ替わる</summary>
    Private Shared ReadOnly TermTags() As String = {"Eword", "Jword", "Part", "Abbreviation", "Level", "Letter",
        "Flection1", "Flection2", "Flection3", "Flection4", "Original", "TermClass", "Example", "Pattern", "Priority",
        "AnotherForm", "Particle1", "Particle2", "Meaning1", "Meaning2", "Meaning3", "Stat1", "Stat2", "Stat3", "Stat4", "Stat5"}

    Public Property ProgramName As String = ""
    Public Property TermFormat As String = ""
    Public Property GlossaryName As String = ""
    Public Property OriginalDocument As String = ""
    Public Property ApplicationField As String = ""
    Public Property GlossaryComment As String = ""
    Public Property Editors As String = ""
    Public Property Publisher As String = ""
    Public Property History As String = ""
    Public Property EditorsMemo As String = ""
    ''' <summary>読み込んだファイルのコメント（文書直下と Head 内、順に）。ないときは Nothing</summary>
    Public Property XmlComment As String()

    ''' <summary>
    ''' 訳語集ファイルを読み、エントリをファイルの順に keeper.gAdd(depo, item) で登録する。
    ''' 戻り値：登録数、-1 訳語集ファイルではない、-2 gAdd が拒否したため中止
    ''' </summary>
    Public Function gReadSourceFile(ByVal keeper As Object, ByVal depo As Integer, ByVal fname As String, ByVal prg As ToolStripProgressBar) As Integer
        Dim doc As XDocument
        Dim items As New List(Of TerminologyItem_A)
        Dim comments As New List(Of String)

        ' Everything is reset before loading, so a file that fails leaves blank properties and
        ' XmlComment Nothing.
        ProgramName = "" : TermFormat = "" : GlossaryName = "" : OriginalDocument = "" : ApplicationField = ""
        GlossaryComment = "" : Editors = "" : Publisher = "" : History = "" : EditorsMemo = "" : XmlComment = Nothing
        Try
            ' PreserveWhitespace keeps surrounding spaces and line breaks in element values. Only
            ' XmlException is caught; other failures, such as a missing file, reach the caller.
            doc = XDocument.Load(fname, LoadOptions.PreserveWhitespace)
        Catch ex As XmlException
            Return -1
        End Try
        ' Both the local name and the namespace must match, so a root with no namespace is
        ' refused.
        If doc.Root.Name <> XName.Get("TermWarehouse", NS) Then Return -1

        ' If Head is missing, this gives Nothing and sText then returns "" for every field.
        Dim head As XElement = sChild(doc.Root, "Head")
        ProgramName = sText(head, "ProgramName") : TermFormat = sText(head, "TermFormat")
        GlossaryName = sText(head, "GlossaryName") : OriginalDocument = sText(head, "OriginalDocument")
        ApplicationField = sText(head, "ApplicationField") : GlossaryComment = sText(head, "GlossaryComment")
        Editors = sText(head, "Editors") : Publisher = sText(head, "Publisher")
        History = sText(head, "History") : EditorsMemo = sText(head, "EditorsMemo")
        ' Keeps, trimmed, the comments that sit directly under the document or directly inside
        ' Head; comments deeper in Head's children or among the terms are skipped.
        For Each n As XNode In doc.DescendantNodes()
            If TypeOf n Is XComment AndAlso (n.Parent Is Nothing OrElse n.Parent Is head) Then comments.Add(CType(n, XComment).Value.Trim())
        Next
        If comments.Count > 0 Then XmlComment = comments.ToArray()

        Dim terms As XElement = sChild(doc.Root, "Terms")
        If terms IsNot Nothing Then
            For Each t As XElement In terms.Elements()
                ' Matched by local name only; other child elements of Terms are ignored.
                If t.Name.LocalName = "Term" Then
                    Dim v(25) As String
                    For i As Integer = 0 To 25
                        ' A missing tag leaves "" in its slot.
                        v(i) = sText(t, TermTags(i))
                    Next
                    Dim p As String = v(1) : v(1) = v(2) : v(2) = p      ' ファイル順 → スロット順
                    items.Add(New TerminologyItem_A(0, v))
                End If
            Next
        End If
        ' 原語順に並んでいないファイルだけは並べ替える（呼び出し側は並べ替えずに二分探索する）
        For i As Integer = 1 To items.Count - 1
            ' One out-of-order pair sorts the whole list. Equal keys count as in order, and the
            ' sort may swap entries whose keys are equal.
            If items(i).CompareTo(items(i - 1)) < 0 Then items.Sort() : Exit For
        Next

        prg.Minimum = 1
        ' Example: 3 entries give a range of 1 to 5 and the values 1, 2 and 3, so the bar never
        ' reaches its maximum.
        prg.Maximum = prg.Minimum + items.Count + 1
        prg.Visible = True
        prg.Value = prg.Minimum
        For i As Integer = 0 To items.Count - 1
            ' keeper is Object, so gAdd is bound at run time; nothing here removes entries added
            ' before a -1.
            If keeper.gAdd(depo, items(i)) = -1 Then
                prg.Visible = False
                Return -2
            End If
            prg.Value = i + 1
        Next
        prg.Visible = False
        Return items.Count
    End Function

    ''' <summary>
    ''' 訳語エントリ（TerminologyItem_A）を訳語集ファイルに書き出す（上書き）。
    ''' プロパティ XmlComment は書かず、新しいコメントを付ける。
    ''' </summary>
    Public Sub gWriteSourceFile(ByVal items As ArrayList, ByVal fname As String, ByVal prg As ToolStripProgressBar)
        Dim st As New XmlWriterSettings
        st.Encoding = New System.Text.UTF8Encoding(False)
        st.Indent = True
        ' Entitize writes line-break characters in text as character references, so they read back
        ' unchanged.
        st.NewLineHandling = NewLineHandling.Entitize

        prg.Minimum = 1
        prg.Maximum = prg.Minimum + items.Count + 1
        prg.Visible = True
        prg.Value = prg.Minimum
        Using w As XmlWriter = XmlWriter.Create(fname, st)
            w.WriteStartDocument()
            ' The date uses the invariant culture, so its format does not depend on user settings.
            ' WriteComment throws ArgumentException on text containing "--", so the program name
            ' must not contain it.
            w.WriteComment(" xTerminology 訳語集ソースファイル / " & sClean(ProgramName) & " / " & Now.ToString("yyyy/M/d", Globalization.CultureInfo.InvariantCulture) & " ")
            ' The root and every child carry the same namespace, so the writer declares it once as
            ' the default and needs no prefixes.
            w.WriteStartElement("TermWarehouse", NS)
            w.WriteStartElement("Head", NS)
            ' Head elements are always written, even when they are empty.
            w.WriteElementString("ProgramName", NS, sClean(ProgramName))
            w.WriteElementString("TermFormat", NS, sClean(TermFormat))
            w.WriteElementString("GlossaryName", NS, sClean(GlossaryName))
            w.WriteElementString("OriginalDocument", NS, sClean(OriginalDocument))
            w.WriteElementString("ApplicationField", NS, sClean(ApplicationField))
            w.WriteElementString("GlossaryComment", NS, sClean(GlossaryComment))
            w.WriteElementString("Editors", NS, sClean(Editors))
            w.WriteElementString("Publisher", NS, sClean(Publisher))
            w.WriteElementString("History", NS, sClean(History))
            w.WriteElementString("EditorsMemo", NS, sClean(EditorsMemo))
            w.WriteEndElement()
            w.WriteStartElement("Terms", NS)
            For i As Integer = 0 To items.Count - 1
                ' Every item must be a TerminologyItem_A, or CType throws InvalidCastException.
                Dim v() As String = CType(items(i), TerminologyItem_A).Slots()
                Dim p As String = v(1) : v(1) = v(2) : v(2) = p      ' スロット順 → ファイル順
                w.WriteStartElement("Term", NS)
                For k As Integer = 0 To 25
                    Dim s As String = sClean(v(k))
                    ' Empty fields are left out; the reader turns a missing tag back into "", so
                    ' the entry reads back the same.
                    If s <> "" Then w.WriteElementString(TermTags(k), NS, s)
                Next
                w.WriteEndElement()
                prg.Value = i + 1
            Next
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
        End Using
        prg.Visible = False
    End Sub

    ''' <summary>
    ''' 訳語集ファイルをスキーマで検証し、エラーを「行 L, 列 C: メッセージ」の形で result に追記する。
    ''' </summary>
    Public Sub gValidate(ByVal fname As String, ByVal schemas As System.Xml.Schema.XmlSchemaCollection, ByVal result As RichTextBox)
        Dim st As New XmlReaderSettings
        Dim sb As New System.Text.StringBuilder
        Dim n As Integer = 0

        st.ValidationType = ValidationType.Schema
        ' Warnings go to the same handler and are counted with the errors.
        st.ValidationFlags = st.ValidationFlags Or System.Xml.Schema.XmlSchemaValidationFlags.ReportValidationWarnings
        For Each s As System.Xml.Schema.XmlSchema In schemas
            st.Schemas.Add(s)
        Next
        AddHandler st.ValidationEventHandler,
            Sub(sender As Object, e As System.Xml.Schema.ValidationEventArgs)
                n += 1
                sb.AppendLine("行 " & e.Exception.LineNumber & ", 列 " & e.Exception.LinePosition & ": " & e.Message)
            End Sub
        Try
            Using r As XmlReader = XmlReader.Create(fname, st)
                ' Validation happens as the reader moves forward, so reading to the end checks the
                ' whole file.
                While r.Read()
                End While
            End Using
        Catch ex As XmlException
            n += 1
            sb.AppendLine("行 " & ex.LineNumber & ", 列 " & ex.LinePosition & ": " & ex.Message)
        End Try
        If n = 0 Then sb.AppendLine("検証エラーはありません。") Else sb.AppendLine(n & " 件のエラーがあります。")
        ' Appends to the existing text instead of replacing it.
        result.Text &= sb.ToString()
    End Sub

    ''' <summary>ローカル名で子要素を探す（ないときは Nothing）</summary>
    Private Shared Function sChild(ByVal parent As XElement, ByVal name As String) As XElement
        If parent Is Nothing Then Return Nothing
        For Each e As XElement In parent.Elements()
            ' Only the first child with this local name is returned; any later ones are ignored.
            If e.Name.LocalName = name Then Return e
        Next
        Return Nothing
    End Function

    ''' <summary>子要素のテキスト（ないときは ""）</summary>
    Private Shared Function sText(ByVal parent As XElement, ByVal name As String) As String
        Dim e As XElement = sChild(parent, name)
        If e Is Nothing Then Return ""
        ' Value joins all the text inside the element, descendants included, without trimming.
        Return e.Value
    End Function

    ''' <summary>XML 1.0 で使えない制御文字（タブ・CR・LF 以外の 0x20 未満）を除く</summary>
    Private Shared Function sClean(ByVal s As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In s & ""
            ' Example: "A", then a character below 0x20 other than tab, CR or LF, then "B" gives
            ' "AB"; tab, CR and LF are kept.
            If AscW(c) >= &H20 OrElse c = vbTab OrElse c = vbCr OrElse c = vbLf Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function
End Class
