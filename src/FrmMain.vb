' Holds the designer-declared controls of the main form (primary and secondary transfer lists with
' captions and scroll bars, a retrieval panel with key, item and method combo boxes, and fields
' for one term's original, class, example and four flections) along with private fields that its
' event handlers share. Those fields hold an undo snapshot of the last deposit table and list
' positions, a table of confirm-check items, flags that gate event handling, and three fields that
' together describe one drag between lists.
Imports System.Data.OleDb
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Web
Imports xTerminology
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Forms designer definitions.."
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Controls are declared WithEvents so handlers elsewhere in this partial class can attach to
    ''' them through Handles clauses; Friend makes them reachable from other code in the same
    ''' assembly.
    ''' </summary>
    Friend WithEvents P_ScrollBar As System.Windows.Forms.VScrollBar
    Friend WithEvents TransferPrimaryCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TransferPrimaryList As System.Windows.Forms.RichTextBox
    Friend WithEvents TransferTo As System.Windows.Forms.Label
    Friend WithEvents TransferTargetDeposit As System.Windows.Forms.Label
    Friend WithEvents S_ScrollBar As System.Windows.Forms.VScrollBar
    Friend WithEvents TransferSecondaryCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TransferSecondaryList As System.Windows.Forms.RichTextBox
    Friend WithEvents TransferOptionButton As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents RetrievedDeposit As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents RetrieveCaption As System.Windows.Forms.TextBox
    Friend WithEvents RetrievalTermListScroll As System.Windows.Forms.VScrollBar
    Friend WithEvents RetrievalTermList As System.Windows.Forms.RichTextBox
    Friend WithEvents RetrieveOptionButton As System.Windows.Forms.Button
    Friend WithEvents SaveRetrieval As System.Windows.Forms.Button
    Friend WithEvents KeyEntry As System.Windows.Forms.ComboBox
    Friend WithEvents StartRetrieveButton As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents RetrieveMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents RetrieveItem As System.Windows.Forms.ComboBox
    Friend WithEvents T_Letter As System.Windows.Forms.CheckBox
    Friend WithEvents T_Example As System.Windows.Forms.RichTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents T_TermClass As System.Windows.Forms.TextBox
    Friend WithEvents T_Original As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents T_Flection4 As System.Windows.Forms.TextBox
    Friend WithEvents T_Flection3 As System.Windows.Forms.TextBox
    Friend WithEvents T_Flection2 As System.Windows.Forms.TextBox
    Friend WithEvents T_Flection1 As System.Windows.Forms.TextBox
#End Region
    Private MyDirectory As String               '当該プログラムの格納されているディレクトリを保持 *.ini *.tob の格納場所と仮定
    Private m_ProgramName As String             'アプリケーション名
    Private m_CurrentVersion As String          'バージョン
    Private m_RegistryKey As String             'レジストリキー
    Private m_CurrentSupport As String      '現在のサポート 
    Private m_CurrentSupportTob As String

    ''' <summary>
    ''' The array has no bounds in its declaration, so it is Nothing until first assigned; before
    ''' any change has been saved, reading it for an undo would raise a NullReferenceException.
    ''' </summary>
    Private LastDepositTable() As String 'アンドゥ用バッファ
    ''' <summary>
    ''' This and LastSecondary start at 0, so before anything is saved they look the same as a saved
    ''' position of zero.
    ''' </summary>
    Private LastPrimary As Integer         'アンドゥー用
    Private LastSecondary As Integer
    Private LastConfirmTarget As String
    ''' <summary>
    ''' Array of checked items from the xTerminology library; like LastDepositTable, it is Nothing
    ''' until assigned.
    ''' </summary>
    Private ConfirmDepositTable() As xTerminology.xtDefinition.CheckedItem

    ''' <summary>
    ''' Both flags start as False. While EventDisable is True, the handlers that test it stay
    ''' suppressed; CommandLineGiven is set when files are given on the command line.
    ''' </summary>
    Private CommandLineGiven As Boolean   'コマンドラインでファイル指定あり
    Private svPart As String            'パートの一時退避
    Private EventDisable As Boolean    '全イベント無効
    Private reDisp As Boolean      'ローカルポストフラグ
    ''' <summary>
    ''' Integer reply passed between forms; it holds 0 until a form sets it.
    ''' </summary>
    Private MyFormResponse As Integer       '各フォームでの応答（受け渡し）
    ''' <summary>
    ''' Starts as Nothing, like every String field here that has no initializer.
    ''' </summary>
    Private InitDir As String
    Private ShiftKeyPressed As Boolean      'シフトキーが押されている
    Private svDepoRetrieval As Integer      '倉庫名称の一時退避
    'ドラッグ・ドロップ関連
    Private DropSource As String '用語倉庫問合せのドラッグの出所を通知する　デポジットリストまたはデポジットチェックリストのどちらか
    Private DropTarget As String '用語倉庫問合せのドロップの対象を通知する　アクティブまたはコンファームチェックリストのどちらか 
    Private DropTargetIndex As Integer '用語倉庫問合せのドロップの対象を通知する　チェックリストのカーソル
End Class
