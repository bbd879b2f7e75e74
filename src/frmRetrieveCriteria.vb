' Collects associative-search criteria for translation entries from the form's fields and turns
' them into a nine-slot string list ordered original word, translation, part of speech,
' abbreviation, level, case, example, source and class. InitPanel fills the part, level and case
' lists at construction, and RetrieveButton_Click reads them back by index or text. Button1_Click
' empties every field, which returns the form to the state that the at-least-one-criterion check
' rejects.
Option Strict Off
Option Explicit On
Public Class frmRetrieveCriteria
	Inherits System.Windows.Forms.Form
	
	Dim MyParent As Form
	Dim EntryForm As Form
	
	' MyListIdx : リストするフィールド選択
	
	Dim MyListIdx As Integer
	
	' SaveCaption : 検索開始ボタンのキャプション保存用
	
	Dim SaveCaption As Object
	
	' PartTableCode : 品詞選択と検索条件の品詞コードの対応
	
	Dim PartTableCode() As String = {"", "\", "NOUN", "VERB", "ADJ", "ADV", "PREP", "CONJ", "PP"}
	
	' ComboSel : TargetLevelコンボのSelectイベントを無効にする場合はFalse
	
	Dim ComboSel As Boolean
	' InitFlg : フォームの初期化処理中
	
	Dim InitFlg As Boolean
	
	' WorkTWH : テンポラリワードファイル
	
	Dim WorkTWH As Integer
	
	'２００３．９．А    プライマリーワード、全ワード　倉庫
	Dim CriteriaTWH As String
	Dim svCriteriaTWH As Integer 'CriteriaTWH保存
	
	
	'２００３．９．А   Level入力項目
	Dim CriteriaTWH_idx As Integer 'CriteriaTwh選択
	Dim CriteriaLVL As String
	Dim CriteriaLVL_idx As Integer
	'Partのindexを格納する
	Dim CriteriaPAT_idx As Integer
	Dim CriteriaPAT As String
	
	Dim CriteriaFLD As String
	'２００３．９．А  品詞
	Dim CriteriaFLD_idx As Integer
	'２００３．９．А　分類
	'２００３．９．А　用語
	Dim CriteriaSTR As String
	'２００３．９．А　大小文字区別
	Dim CriteriaINH As Integer
	'２００３．９．А　大小文字区別 0:="区別しない",1="区別する"
	
	Dim Operation As Integer
	
	''' <summary>
	''' Makes the form an MDI child of the given form before InitPanel fills the lists.
	''' </summary>
	Public Sub New(ByVal MyParent As Form)
		MyBase.New()
		InitializeComponent()
		Me.MdiParent = MyParent
		InitPanel()
	End Sub
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		InitPanel()
	End Sub
	
	''' <summary>
	''' Set-only, so MyParent can be assigned from outside but never read back through this
	''' property.
	''' </summary>
	Public WriteOnly Property FormParent() As Form
		Set(ByVal Value As Form)
			MyParent = Value
		End Set
	End Property
	
	
	
	Private Sub InitPanel()
		
        ' 初期状態
        TwhPrimary.Checked = True ' プライマリに初期化

        ' Item order must match PartTableCode: index 1 "(指定なし)" maps to "\" and index 2 "名詞" to
        ' "NOUN".
        With TargetPart
            .Items.Clear()
            .Items.Add("すべて")
            .Items.Add("(指定なし)")
            .Items.Add("名詞")
            .Items.Add("動詞")
            .Items.Add("形容詞")
            .Items.Add("副詞")
            .Items.Add("前置詞")
            .Items.Add("接続詞")
            .Items.Add("前置詞句")
        End With
		
        Dim i As Integer
		With TargetLevel
			.Items.Clear()
			.Items.Add("すべて")
			.Items.Add("(指定なし)")
            ' Levels are added as integers after the two text items, so level n sits at index n+1
            ' and shows as its digits.
            For i = 1 To 15
				.Items.Add(i)
            Next
		End With
		
		TargetCase.Items.Clear()
		TargetCase.Items.Add("区別しない")
		TargetCase.Items.Add("区別する")
		
		
        Note.Text = "この操作は、プライマリ倉庫またはすべての訳語倉庫の訳語エントリを以下に入力される検索条件で検索し、セカンダリ倉庫に結果を保管します。"
		
		ProgressBar1.Visible = False
	End Sub
	
	Private Sub RetrieveButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RetrieveButton.Click
		
        ' 連想検索を実行する
		
		Dim CsrRetrieve As System.Windows.Forms.Cursor
		' Upper bound 8 gives the nine slots 0 to 8 that the check loop below scans.
		Dim CriteriaList(8) As String
		Dim retReason As Integer
        Dim selecttarget As Boolean
        Dim resetflag As Boolean
        Dim i As Integer
        Dim inputflg As Boolean

        Try
            CsrRetrieve = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor  ' ポインタを砂時計にする

            ' 検索対象を求める
            selecttarget = TwhPrimary.Checked

            ' 前回の検索結果を捨てる?
            resetflag = OptRetrieve.CheckState

            ' 検索条件の指定を求める
            CriteriaList(0) = TargetEword.Text  ' 原語
            CriteriaList(1) = TargetJword.Text  ' 訳語
            ' Selecting "すべて" (index 0) also yields "" because PartTableCode(0) is empty.
            If TargetPart.Text = "" Or TargetPart.SelectedIndex = -1 Then ' 品詞選択
                CriteriaList(2) = ""
            Else
                CriteriaList(2) = PartTableCode(TargetPart.SelectedIndex)
            End If
            CriteriaList(3) = TargetAbbr.Text   ' 略語

            ' "すべて" sends an empty level and "(指定なし)" the no-level code "\". Any other text,
            ' typed or picked, is passed on as is, so "12" stays "12".
            Select Case TargetLevel.Text    ' レベル選択
                Case "すべて"
                    CriteriaList(4) = ""
                Case "(指定なし)"
                    CriteriaList(4) = "\"
                Case Else
                    CriteriaList(4) = TargetLevel.Text
            End Select

            ' Index 0 gives "0" (case ignored) and index 1 gives "1". Anything else leaves the
            ' slot empty.
            If TargetCase.Text = "" Or TargetCase.SelectedIndex = -1 Then
                CriteriaList(5) = ""
            ElseIf TargetCase.SelectedIndex = 0 Then
                CriteriaList(5) = "0"
            ElseIf TargetCase.SelectedIndex = 1 Then
                CriteriaList(5) = "1"
            End If


            CriteriaList(6) = TargetExample.Text   ' 用例
            CriteriaList(7) = TargetOriginal.Text   ' 出典
            CriteriaList(8) = TargetClass.Text   ' 分類


            '登録ボタン押下後、入力項目のチェックを行う　　2003.09.04　ここから
            For i = 0 To 8
                ' Only the first non-empty slot matters, so the loop stops there and leaves i
                ' below 9.
                If CriteriaList(i) <> "" Then
                    inputflg = True
                    Exit For
                End If
            Next

            ' i reaches 9 only when every slot is empty. A choice of "すべて" still counts as input
            ' because its SelectedIndex is 0, not -1.
            If i = 9 AndAlso TargetPart.SelectedIndex = -1 AndAlso TargetLevel.SelectedIndex = -1 AndAlso TargetCase.SelectedIndex = -1 Then
                MsgBox("最低1項目の検索条件を入力してください。")
                ' This return skips the cursor restore below, so the wait cursor stays set.
                Exit Sub
            End If
            '登録ボタン押下後、入力項目のチェックを行う　　2003.09.04　ここまで

            System.Windows.Forms.Cursor.Current = CsrRetrieve  ' ポインタを元に戻す

        Catch ex As Exception
            ' Err is filled from the caught exception, so its number and text describe it.
            MsgBox("検索で予期しないエラーが発生しました。" + Chr(13) + _
                "エラー番号：" + Str(Err.Number) + _
                "   " + Err.Description)
        End Try
    End Sub

    Private Sub frmRetrieveCriteria_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        TargetEword.Text = ""
        TargetJword.Text = ""
        TargetPart.SelectedIndex = -1
        TargetAbbr.Text = ""
        ' Text is cleared as well as the selection, so a level typed into the combo box is also
        ' removed.
        TargetLevel.Text = ""
        TargetLevel.SelectedIndex = -1
        TargetCase.SelectedIndex = -1
        TargetExample.Text = ""
        TargetOriginal.Text = ""
        TargetClass.Text = ""


    End Sub

End Class
