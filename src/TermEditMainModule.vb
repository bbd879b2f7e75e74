' Keeps the editor's shared state in one place: registry information, two help strings, help
' command constants, and one instance each of the worker, option, input/output and interface
' classes, created with New so that every part of the program uses the same objects.
Option Strict Off
Option Explicit On

Imports xTerminology.FileDirectory
Imports xTerminology.xtCommonSubroutine
Module TermEditMainModule
    '各種データ領域
    Public clsRegistry As xTerminology.RegistryInfo

    Public Xtmvhelp As String
    Public Xtmehelp As String

    '定数
    Public Const HELP_QUIT As Short = &H2S
    ''' <summary>
    ''' HELP_INDEX and HELP_CONTENTS both equal 3, so either gives a caller the same value.
    ''' </summary>
    Public Const HELP_INDEX As Short = &H3S
    Public Const HELP_HELPONHELP As Short = &H4S
    Public Const HELP_CONTEXTPOPUP As Integer = &H8
    Public Const HELP_KEY As Short = &H101S
    Public Const HELP_COMMAND As Integer = &H102
    Public Const HELP_FINDER As Short = &HBS
    Public Const HELP_CONTENTS As Integer = &H3

    '汎用クラス
    Public clsDepositKeeper As New TermDepositKeeper
    Public clsBenchWorker As New BenchWorker
    Public clsConfirm As New Confirm
    Public clsListContents As New ListContents
    Public clsRetrieve As New Retrieve
    Public clsWebAccess As New WebAccess
    ''' <summary>
    ''' Two more ListContents instances, separate from clsListContents, so each keeps its own
    ''' contents.
    ''' </summary>
    Public clsListTransferPrimary As New ListContents
    Public clsListTransferSecondary As New ListContents

    '各種オプション
    Public clsListOption As New xTerminology.TermEditListOption
    Public clsTransferOption As New xTerminology.TermEditTransferOption
    Public clsConfirmOption As New xTerminology.TermEditConfirmOption

    '入出力用クラス
    Public clsTobFileManager As New xTerminology.TobFileManager
    Public clsXmlDocument As New xTerminology.XmlDocument
    Public clsCsvFormatter As New xTerminology.CsvFormatter

    '関連システムとのインターフェース用クラス
    Public clsLogovista As New Logovista

End Module
