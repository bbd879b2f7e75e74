' A Windows form that checks a glossary XML file against schema files kept beside the running
' assembly. When the form is built, FormInit looks for three XSD files, records each missing one
' in m_ferr and lists every file in FileList. Selecting a list entry shows that schema's text in
' SchemaBox. Button1 asks for a glossary file, loads xtSchema.xsd into a schema collection under
' its namespace, and passes the file, the collection and ValResult to gValidate.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml
Imports System.Xml.Schema

Public Class frmValidationPanel
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' VB array bounds give indexes 0 to 3, but only slots 0 to 2 are used, each matching the
    ''' FileList position set in FormInit.
    ''' </summary>
    Dim m_ferr(3) As Boolean    '参照すべき3つのXSDファイルが見つかるかどうかのフラグの配列
    Private m_success As Boolean = True
    ''' <summary>
    ''' Empty until a validation runs; it then holds the folder of the last checked file.
    ''' </summary>
    Dim InitDir As String     'ファイルのオープン、保存等を行うダイアログボックスの初期設定パス
    Dim MyDirectory As String   'この実行モジュールがあるパス

    '***************************************************************************************
    Sub FormInit()
        MyDirectory = xTerminology.xtCommonSubroutine.cExtractPath(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' Dir returns an empty string when no file matches, so an empty result marks the schema as
        ' missing.
        If Dir(MyDirectory & "\xtSchema.xsd", FileAttribute.Normal) = "" Then
            m_ferr(0) = True
            FileList.Items.Add("xtSchema.xsd (Error)")
        Else
            m_ferr(0) = False
            FileList.Items.Add("xtSchema.xsd")
        End If
        If Dir(MyDirectory & "\xtHeadTypeA.xsd", FileAttribute.Normal) = "" Then
            m_ferr(1) = True
            FileList.Items.Add("xtHeadTypeA.xsd (Error)")
        Else
            m_ferr(1) = False
            FileList.Items.Add("xtHeadTypeA.xsd")
        End If
        If Dir(MyDirectory & "\xtTermTypeA.xsd", FileAttribute.Normal) = "" Then
            m_ferr(2) = True
            FileList.Items.Add("xtTermTypeA.xsd (Error)")
        Else
            m_ferr(2) = False
            FileList.Items.Add("xtTermTypeA.xsd")
        End If
        ' Setting the index raises SelectedIndexChanged, so SchemaBox shows the first schema as
        ' soon as the form opens.
        FileList.SelectedIndex = 0  'インデックスは0ベース
    End Sub
    '***************************************************************************************

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        FormInit()
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles Button1.Click
        Dim fd As OpenFileDialog
        fd = New OpenFileDialog

        ' Validation is refused if any of the three schemas is absent, not only xtSchema.xsd.
        If m_ferr(0) Or m_ferr(1) Or m_ferr(2) Then
            MsgBox("検証用スキーマ・ファイルがないため検証はできません。")
            Exit Sub
        End If

        Try
            With fd
                .Title = "検証する訳語集ファイル"
                .InitialDirectory = "c:\"
                .Filter = "訳語集ファイル(*.tsc)|*.tsc|訳語集ファイル(*.xml)|*.xml|すべてのファイル(*.*)|*.*"
                .FilterIndex = 1
                .RestoreDirectory = True
                ' On the first use InitDir is empty, so the dialog starts at c:\.
                If InitDir <> "" Then
                    .InitialDirectory = InitDir
                End If
            End With
            If fd.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If
            Dim glossaryFileName As String = fd.FileName
            If glossaryFileName <> "" Then
                If Dir(glossaryFileName, FileAttribute.Normal) = "" Then
                    MsgBox("指定されたファイルがありません。" & Chr(13) & glossaryFileName)
                    Exit Sub
                Else
                    ' Lets the form repaint after the dialog closes and before validation starts.
                    System.Windows.Forms.Application.DoEvents()
                    Dim schemas As New System.Xml.Schema.XmlSchemaCollection()
                    Try
                        Dim xtSchemaPath As String = MyDirectory & "\xtSchema.xsd"
                        ' If the schema cannot be read or compiled, the error text is shown and
                        ' validation is skipped.
                        schemas.Add("http://www.xterminology.info/namespaces/termwarehouse", xtSchemaPath)
                    Catch
                        MsgBox(Err.Description)
                        Exit Sub
                    End Try
                    ValResult.Text = ""
                    TermEditMainModule.clsXmlDocument.gValidate(glossaryFileName, schemas, ValResult)
                    ' The folder is remembered only after gValidate returns without an error.
                    InitDir = xTerminology.xtCommonSubroutine.cExtractPath(fd.FileName)
                End If
            End If

        Catch
            MsgBox("「訳語集ファイルの検証」で予期しないエラーが発生しました。。" & Chr(13) & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub

    Private Sub FileList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileList.SelectedIndexChanged
        '3つのXSDファイルのうちユーザーにより選択されたいずれかの内容を SchemaBox に表示する．
        Try
            Dim index As Integer = FileList.SelectedIndex
            ' A missing file's entry ends in " (Error)", so this path is invalid, but the flag
            ' check below exits before any read.
            Dim schema As String = MyDirectory & "\" & FileList.Items.Item(index)
            If m_ferr(index) Then   'XSDファイルがみつからない場合
                SchemaBox.Text = "このスキーマ・ファイルは見つけられませんでした。"
                Exit Sub
            End If
            Dim newFile As StreamReader = _
                            New StreamReader(schema)
            SchemaBox.Text = newFile.ReadToEnd()
            newFile.Close()
        Catch
            MsgBox("検証のFileList_SelectedIndexChangedで予期しないエラーが発生しました。" & Chr(13) & _
                   "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        End Try
    End Sub
End Class
