Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Starts the program once per test run, as it starts itself (FrmMain created, MyStartup run),
''' and answers the program's own dialogs so that none stays open.
''' </summary>
Public Module Program
    Private started As FrmMain

    <DllImport("__Internal")> Private Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv() As String) As Integer
    End Function

    ''' <summary>Sets the process's command line as the program will read it (Mono): the exe, then these files.</summary>
    Public Sub SetCommandLine(ParamArray files() As String)
        Dim args As New List(Of String) From {GetType(FrmMain).Assembly.Location}
        args.AddRange(files)
        mono_runtime_set_main_args(args.Count, args.ToArray())
    End Sub

    ''' <summary>The running main window; the first call starts the program (with no files named).</summary>
    Public Function Main() As FrmMain
        If started Is Nothing Then Start()
        Return started
    End Function

    ''' <summary>Starts the program with these files on its command line; the line is emptied again after it.</summary>
    Private Sub Start(ParamArray files() As String)
        SetCommandLine(files)
        started = New FrmMain
        started.Show()
        Application.DoEvents()
        SetCommandLine()
    End Sub

    ''' <summary>
    ''' Quits as the program does (settings saved), then starts again as a new process would:
    ''' the shared objects of TermEditMainModule are made anew before FrmMain is created.
    ''' The new start reads the files given here from its command line.
    ''' </summary>
    Public Function Restart(ParamArray files() As String) As FrmMain
        Invoke(Main(), "sSaveMySettings")
        started.Dispose()
        GetType(FrmMain).Assembly.GetType("TermEdit.TermEditMainModule").TypeInitializer.Invoke(Nothing, Nothing)
        Start(files)
        Return started
    End Function

    ''' <summary>Calls one of the main window's own (private) routines.</summary>
    Public Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    ''' <summary>Reads a (private) field of the main window.</summary>
    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase).GetValue(target)
    End Function

    ''' <summary>A scratch folder of its own for a test.</summary>
    Public Function Scratch() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "termedit-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>訳語倉庫を閉じる for this store (made current in the store list), answering はい to its questions.</summary>
    Public Sub CloseStore(ByVal depo As Integer)
        started.TermDepositList.CurrentCell = started.TermDepositList(0, depo)
        Using New Dialogs(DialogResult.Yes, DialogResult.Yes)
            Invoke(started, "mnuCloseDeposit_Click", started, EventArgs.Empty)
        End Using
    End Sub

    ''' <summary>Writes a glossary file (.tsc) with this glossary name and these Term elements; returns its path.</summary>
    Public Function WriteGlossary(ByVal file As String, ByVal glossaryName As String, ByVal terms As String) As String
        IO.File.WriteAllText(file, "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf &
            "<TermWarehouse xmlns=""http://www.xterminology.info/namespaces/termwarehouse"">" &
            "<Head><ProgramName>TermEdit 1.0【試用版】</ProgramName><TermFormat>a</TermFormat><GlossaryName>" & glossaryName & "</GlossaryName></Head><Terms>" &
            terms & "</Terms></TermWarehouse>")
        Return file
    End Function

    ''' <summary>Answers a (Mono) file dialog as a user does: types the path into the name box and presses its Open/Save button.</summary>
    Public Function ChooseFile(ByVal file As String) As Func(Of Form, DialogResult)
        Return Function(f As Form)
                   Dim boxes As New Stack(Of Control)(New Control() {f})
                   While boxes.Count > 0
                       Dim c As Control = boxes.Pop()
                       If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = file
                       For Each k As Control In c.Controls
                           boxes.Push(k)
                       Next
                   End While
                   CType(f.AcceptButton, Button).PerformClick()
                   Return f.DialogResult
               End Function
    End Function
End Module

''' <summary>
''' While it lives, answers each modal dialog the program opens, in turn, and records its text.
''' An answer is a DialogResult, or a function that fills the dialog and returns one.
''' Unexpected dialogs are cancelled.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly answers As New Queue(Of Func(Of Form, DialogResult))
    Private WithEvents Ticker As New Timer With {.Interval = 150}

    Public Sub New(ParamArray replies() As Object)
        For Each r As Object In replies
            If TypeOf r Is DialogResult Then
                Dim d As DialogResult = CType(r, DialogResult)
                answers.Enqueue(Function(f) d)
            Else
                Dim fill As [Delegate] = CType(r, [Delegate])
                answers.Enqueue(Function(f) CType(fill.DynamicInvoke(f), DialogResult))
            End If
        Next
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then
                Seen.Add(TextOf(f))
                f.DialogResult = If(answers.Count > 0, answers.Dequeue()(f), DialogResult.Cancel)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>The message of a message box, otherwise the dialog's caption.</summary>
    Private Shared Function TextOf(ByVal f As Form) As String
        For Each fi As FieldInfo In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            If fi.FieldType Is GetType(String) AndAlso fi.Name.ToLower().Contains("text") Then Return CStr(fi.GetValue(f))
        Next
        Return f.Text
    End Function

    ''' <summary>All recorded texts, one per line.</summary>
    Public ReadOnly Property All() As String
        Get
            Return String.Join(vbLf, Seen)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class
