' Maintains the site allocation item master TM_サイト配分項目 behind a selection form, keeping two
' visible list boxes in step with two hidden lists that hold 配分項目NO at the same index.
' F13_Entry_List_Set fills the lists. Rename, delete and new-item insert each run a check function
' first, then direct SQL on EcoMDB.Conect, then refresh the lists. A failed check shows a message,
' focuses the offending control, turns it red and returns False so the caller stops. Option Strict
' Off lets the list items and grid cells, which are Object, be compared with = through late
' binding.
Option Strict Off
Option Explicit On
Partial Public Class C03_サイト用配分項目選択
    Inherits C03_内訳データ入力共通

    '> 機能説明 :エントリ用一覧作成
	'引数:(I/-)   F03_サイト用配分項目選択 Fn
	'引数:(I/-)   C1FlexGrid F04_Grid_配分一覧 : サイト用内訳データ一覧
	Public Sub F13_Entry_List_Set(ByRef Fn As F03_サイト用配分項目選択, ByRef F04_Grid_配分一覧 As C1.Win.C1FlexGrid.C1FlexGrid)

		' Fg records whether the current record's name is absent from the grid. Fg1 and Fg2 start
		' at 0 on each call and become 1 once any row is added to the selectable list or the
		' editable list.
		Dim RecE As ADODB.Recordset
		Dim SqlE As String
		Dim Fg As Boolean
		Dim Fg1 As Short
		Dim Fg2 As Short

		Dim I As Integer

		'選択状況を初期化
		Fn.F03_List_Entry_サイト用.SelectedIndex = -1
		Fn.F03_List_EntryList_サイト用.SelectedIndex = -1

		'***** データセット
		' 入力文字列    : SELECT 配分項目NO,区分,配分項目名称
		'                   FROM TM_サイト配分項目
		SqlE = "SELECT 配分項目NO,区分,配分項目名称 "
		SqlE = SqlE & "FROM TM_サイト配分項目 "
		SqlE = SqlE & "ORDER BY 配分項目NO ASC"
		RecE = New ADODB.Recordset
		RecE.Open(SqlE, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

		Fn.F03_List_Entry_サイト用.Items.Clear()
		Fn.F03_List_Entry_隠し.Items.Clear()
		Fn.F03_List_EntryList_サイト用.Items.Clear()
		Fn.F03_List_EntryList_隠し.Items.Clear()
		' A record joins the selectable list only if its name is not in grid column 2. Separately,
		' it joins the editable list when 区分 = 1. Example: the grid holds "A" and the records are
		' (1,1,"A") and (2,0,"B"); the selectable list gets B with number 2, and the editable list
		' gets A with number 1.
		Do While Not RecE.EOF
			Fg = True
			For I = 0 To F04_Grid_配分一覧.Rows.Count - 1
				If RecE.Fields(2).Value = F04_Grid_配分一覧.GetData(I, 2) Then
					Fg = False
					Exit For
				End If
			Next 
			If Fg = True Then
				Fg1 = 1
				Fn.F03_List_Entry_サイト用.Items.Add(RecE.Fields(2).Value)
				Fn.F03_List_Entry_隠し.Items.Add(RecE.Fields(0).Value)
			End If
			If RecE.Fields(1).Value = 1 Then
				Fg2 = 1
				Fn.F03_List_EntryList_サイト用.Items.Add(RecE.Fields(2).Value)

				Fn.F03_List_EntryList_隠し.Items.Add(RecE.Fields(0).Value)
			End If
			RecE.MoveNext()
		Loop 


		' An empty editable list locks the edit controls, and an empty selectable list disables
		' choosing an existing item.
		If Fg2 = 0 Then
			'データが一件もない場の処理
			F13_EntryMente_Lock(Fn)
		End If

		If Fg1 = 0 Then
			'未登録品名が表示する内容がない場合の処理
			F13_EntryList_Enable(Fn)
		End If

		' Update and delete stay disabled until F13_Edit_ListData_Click loads a selected item into
		' the edit box.
		Fn.F03_Button_Update_サイト用.Enabled = False
		Fn.F03_Button_Del_サイト用.Enabled = False

		RecE.Close()

	End Sub
	'****************************************
	'機能         : エントリ内容変更（１）
	'返り値       : 
	'機能説明     :：リストボックスがデータを含まない場合
	'処理概要     : エントリ内容を入力不可に設定する
	'変数         : 
	'注意事項     : 
	'更新履歴     : 
	'/////////////////////////////////////
	Private Sub F13_EntryMente_Lock(ByRef Fn As F03_サイト用配分項目選択)
		Fn.F03_List_EntryList_サイト用.Enabled = False
		Fn.F03_List_EntryList_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
		Fn.F03_Text_EntryText_サイト用.Enabled = False
		Fn.F03_Text_EntryText_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
	End Sub
	'****************************************
	'機能         : エントリ内容の表示
	'返り値       : 
	'機能説明     :
	'処理概要     : リストや指定されたテキストボックス内容を表示する
	'変数         : 
	'注意事項     : 
	'更新履歴     : 
	'/////////////////////////////////////
	Public Sub F13_Edit_ListData_Click(ByRef Fn As F03_サイト用配分項目選択)

		If Fn.F03_List_EntryList_サイト用.Items.Count = 0 Then 'アイテムがない場合クリックしても何もしない
			Exit Sub
		End If

		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' The list's Text is the selected item's name. Copying it gives the rename and delete
		' paths a selection to work on.
		Fn.F03_Text_EntryText_サイト用.Text = Fn.F03_List_EntryList_サイト用.Text
		Fn.F03_Button_Update_サイト用.Enabled = True
		Fn.F03_Button_Del_サイト用.Enabled = True
		Cursor.Current = System.Windows.Forms.Cursors.Default

	End Sub
	Public Sub F13_Update_Main(ByRef Fn As F03_サイト用配分項目選択, ByRef F04_Grid_配分一覧 As C1.Win.C1FlexGrid.C1FlexGrid)
		If F13_Update_Chk(Fn) = False Then
			Exit Sub
		End If

		Dim Buf As String
		Dim I As Integer

		'********** 登録処理 **********
		Buf = CStr(Fn.F03_List_EntryList_サイト用.Items.Item(Fn.F03_List_EntryList_サイト用.SelectedIndex))

		For I = 0 To F04_Grid_配分一覧.Rows.Count - 1
			' Rows whose name equals the old name are not reported, so only a clash with a
			' different existing grid name is refused.
			If Fn.F03_Text_EntryText_サイト用.Text <> Buf AndAlso F04_Grid_配分一覧.GetData(I, 2) = Fn.F03_Text_EntryText_サイト用.Text Then
				EMsg.Eco_MsgBox_Cri("入力されたデータは既に存在します。")
				Fn.F03_Text_EntryText_サイト用.Focus()
				Fn.F03_Text_EntryText_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
				Exit Sub
			End If
		Next 

		'項目One Tow Grid対応
		For I = 0 To F04_Grid_配分一覧.Rows.Count - 1
			If F04_Grid_配分一覧.GetData(I, 2) = Buf Then
				F04_Grid_配分一覧.SetData(I, 2, Fn.F03_Text_EntryText_サイト用.Text)

			End If
		Next 
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The database row is found by the number in the hidden list at the editable list's
		' selected index, so the two lists must still be aligned here.
		F13_Update(Fn)

		'********** 一覧の再表示 **********
		F13_Update_Redisp(Fn)
		Cursor.Current = System.Windows.Forms.Cursors.Default

	End Sub
	''' <summary>
	''' Runs three checks in order: an empty name, a name rejected by EcoChrLimit.ReserveWord_Chk,
	''' and a name already in the selectable list. The result is True only when all three pass.
	''' </summary>
	Public Function F13_Update_Chk(ByRef Fn As F03_サイト用配分項目選択) As Object

		F13_Update_Chk = False

		Dim Fg As Short

		'***** フロント入力チェック部 *****
		If Fn.F03_Text_EntryText_サイト用.Text.Length() = 0 Then
			EMsg.Eco_MsgBox_Cri("名称が入力されていません。")
			Fn.F03_Text_EntryText_サイト用.Focus()
			Fn.F03_Text_EntryText_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

			Exit Function
		End If

		'    '---TORICOMI防止_項目追加（項目なしまたは予約語（,'）を含む）登録不可
		If Not EcoChrLimit.ReserveWord_Chk(Fn.F03_Text_EntryText_サイト用.Text) Then
			EMsg.Eco_MsgBox_Cri("名称の入力値が不正です。" & vbCrLf & "入力禁止文字(')が入力されています。")
			Fn.F03_Text_EntryText_サイト用.Focus()
			Fn.F03_Text_EntryText_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Exit Function
		End If

		Dim I As Integer

		'リストチェック部
		Fg = 0
		' Only the selectable list is searched; names excluded from it because they are in the
		' grid are checked by the grid loop in F13_Update_Main.
		For I = 0 To Fn.F03_List_Entry_サイト用.Items.Count - 1
			If Fn.F03_List_Entry_サイト用.Items.Item(I) = Fn.F03_Text_EntryText_サイト用.Text Then
				Fg = 1
				Exit For
			End If
		Next 
		If Fg = 1 Then
			EMsg.Eco_MsgBox_Cri("入力されたデータは既に存在します。")
			Fn.F03_Text_EntryText_サイト用.Focus()
			Fn.F03_Text_EntryText_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Exit Function
		End If
		F13_Update_Chk = True

	End Function
	Private Sub F13_Update(ByRef Fn As F03_サイト用配分項目選択)

		Dim sqlU As String

		sqlU = "UPDATE TM_サイト配分項目 SET "
		' Single quotes are doubled so the name can sit inside the SQL string literal.
		sqlU = sqlU & "配分項目名称='" & Replace(Fn.F03_Text_EntryText_サイト用.Text, "'", "''") & "' "
		' 配分項目NO is appended without quotes, so it is treated as a number.
		sqlU = sqlU & "WHERE 配分項目NO=" & Fn.F03_List_EntryList_隠し.Items.Item(Fn.F03_List_EntryList_サイト用.SelectedIndex)

		EcoMDB.Conect.Execute(sqlU)

	End Sub
	Private Sub F13_Update_Redisp(ByRef Fn As F03_サイト用配分項目選択)

		Dim I As Integer
		Dim Buf As String

		'選択されたアイテムの内容を書き換える
		Fn.F03_List_EntryList_サイト用.Items.Item(Fn.F03_List_EntryList_サイト用.SelectedIndex) = Fn.F03_Text_EntryText_サイト用.Text

		'********** 登録一覧 **********
		Buf = Fn.F03_List_EntryList_隠し.Items.Item(Fn.F03_List_EntryList_サイト用.SelectedIndex)
		For I = 0 To Fn.F03_List_Entry_サイト用.Items.Count - 1
			If Fn.F03_List_Entry_隠し.Items.Item(I) = Buf Then
				Fn.F03_List_Entry_サイト用.Items.Item(I) = Fn.F03_Text_EntryText_サイト用.Text
				Exit For
			End If
		Next 

	End Sub
	Public Sub F13_Delete_Main(ByRef Fn As F03_サイト用配分項目選択, ByRef F04_Grid_配分一覧 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef HColumnN() As Integer)

		' The steps run in this order: the usage check, the user's confirmation, the DELETE,
		' clearing the edit text, moving focus, and reloading the lists.
		If F13_Delete_Chk(Fn, F04_Grid_配分一覧, HColumnN) = False Then
			Exit Sub
		End If
		If EMsg.Eco_MsgBox_QueOKCanDef2("選択された行を削除します。よろしいですか？" & vbCrLf & "名称(" & Fn.F03_List_EntryList_サイト用.Text & ")") = MsgBoxResult.Cancel Then
			'キャンセルが押された
			Exit Sub
		End If

		Dim Idx As Integer

		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		'***** レコードデータを削除する
		Dim Sql As String
		Sql = "DELETE FROM TM_サイト配分項目 WHERE 配分項目NO="
		Sql = Sql & Fn.F03_List_EntryList_隠し.Items.Item(Fn.F03_List_EntryList_サイト用.SelectedIndex) & " "

		EcoMDB.Conect.Execute(Sql)

		'***** テキスト編集部分クリア
		Fn.F03_Text_EntryText_サイト用.Text = ""
		' Focus goes to the new-name box when the new-entry option is checked, otherwise to the
		' selectable list.
		If Fn.F03_Option_New_サイト用.Checked = True Then
			Fn.F03_Text_New_サイト用.Focus() '>リストからデータ削除後フォーカス移転場所
		Else
			Fn.F03_List_Entry_サイト用.Focus() '>リストからデータ削除後フォーカス移転場所
		End If

		Idx = Fn.F03_List_Entry_サイト用.SelectedIndex

		'***** リスト内容再表示
		F13_Entry_List_Set(Fn, F04_Grid_配分一覧)

		Fn.F03_List_Entry_サイト用.SelectedIndex = -1

		Cursor.Current = System.Windows.Forms.Cursors.Default

	End Sub
	Private Function F13_Delete_Chk(ByRef Fn As F03_サイト用配分項目選択, ByRef F04_Grid_配分一覧 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef HColumnN() As Integer) As Boolean

		'   ***** チェック部 -> 今現在登録の項目であったら削除を制限する *****
		'***** サイト使用可否チェック
		If Len(data_code_chg("配分項目NO", "TM_サイト用シート_配分項目", "配分項目NO=" & Fn.F03_List_EntryList_隠し.Items.Item(Fn.F03_List_EntryList_サイト用.SelectedIndex))) > 0 Then
			EMsg.Eco_MsgBox_Cri(("選択されたデータは既に、サイト配分項目にて登録されています。" & vbCrLf & "削除することはできません。"))
			F13_Delete_Chk = False
			Exit Function
		End If

		Dim I As Integer
		' Deletion is also blocked while any grid row holds this number in column HColumnN(1),
		' even if the grid has not been saved.
		For I = 0 To F04_Grid_配分一覧.Rows.Count - 1
			If F04_Grid_配分一覧.GetData(I, HColumnN(1)) = Fn.F03_List_EntryList_隠し.Items.Item(Fn.F03_List_EntryList_サイト用.SelectedIndex) Then
				EMsg.Eco_MsgBox_Cri(("選択されたデータは既に、サイト配分項目にて登録されています。" & vbCrLf & "削除することはできません。"))
				F13_Delete_Chk = False
				Exit Function
			End If
		Next 
		F13_Delete_Chk = True

	End Function
	Private Sub F13_EntryList_Enable(ByRef Fn As F03_サイト用配分項目選択)

		' Called only when no unused items remain, so the option to pick an existing item is
		' switched off along with its list.
		Fn.F03_Option_Entry_サイト用.Enabled = False
		Fn.F03_List_Entry_サイト用.Enabled = False
		Fn.F03_List_Entry_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

	End Sub
	'****************************************
	'機能         : エントリ決定処理（リスト選択状態）
	'返り値       :
	'機能説明     :
	'処理概要     :
	'変数         :
	'注意事項     :
	'更新履歴     :
	'/////////////////////////////////////
	Public Function F13_OK_Entry_Main(ByRef Fn As F03_サイト用配分項目選択) As Boolean

		F13_OK_Entry_Main = False

		' Returns True only when an item is selected in the selectable list.
		If F13_OK_Entry_Chk(Fn) = False Then
			Exit Function
		End If

		F13_OK_Entry_Main = True

	End Function
	Private Function F13_OK_Entry_Chk(ByRef Fn As F03_サイト用配分項目選択) As Object

		F13_OK_Entry_Chk = False

		If Fn.F03_List_Entry_サイト用.SelectedIndex = -1 Then
			EMsg.Eco_MsgBox_Cri("項目が選択されていません。")
			Fn.F03_List_Entry_サイト用.Focus()
			Fn.F03_List_Entry_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Exit Function
		End If
		F13_OK_Entry_Chk = True

	End Function
	'****************************************
	'機能         : エントリ決定処理（テキスト手入力状態）
	'返り値       :
	'機能説明     :
	'処理概要     :
	'変数         :
	'注意事項     :
	'更新履歴     :
	'/////////////////////////////////////
	Public Function F13_OK_New_Main(ByRef Fn As F03_サイト用配分項目選択) As Boolean


		F13_OK_New_Main = False

		' A new item is inserted only after its name passes the same empty, reserved-word and
		' selectable-list duplicate checks used for renaming.
		If F13_OK_New_Chk(Fn) = False Then
			Exit Function

		End If

		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		F13_OK_New(Fn)

		Cursor.Current = System.Windows.Forms.Cursors.Default

		F13_OK_New_Main = True

	End Function
	Private Function F13_OK_New_Chk(ByRef Fn As F03_サイト用配分項目選択) As Object

		Dim Fg As Short

		F13_OK_New_Chk = False

		'***** フロント入力チェック部 *****
		If Fn.F03_Text_New_サイト用.Text.Length() = 0 Then
			EMsg.Eco_MsgBox_Cri("名称が入力されていません。")
			Fn.F03_Text_New_サイト用.Focus()
			Fn.F03_Text_New_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Exit Function
		End If

		'    '---TORICOMI防止_項目追加（項目なしまたは予約語（,'）を含む）登録不可
		If Not EcoChrLimit.ReserveWord_Chk(Fn.F03_Text_New_サイト用.Text) Then
			EMsg.Eco_MsgBox_Cri("名称の入力値が不正です。" & vbCrLf & "入力禁止文字(')が入力されています。")
			Fn.F03_Text_New_サイト用.Focus()
			Fn.F03_Text_New_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Exit Function
		End If

		Dim I As Integer

		'リストチェック部
		Fg = 0
		For I = 0 To Fn.F03_List_Entry_サイト用.Items.Count - 1
			If Fn.F03_List_Entry_サイト用.Items.Item(I) = Fn.F03_Text_New_サイト用.Text Then
				Fg = 1
				Exit For
			End If
		Next 
		If Fg = 1 Then
			EMsg.Eco_MsgBox_Cri("入力した日本語名称は既に登録されています。")
			Fn.F03_Text_New_サイト用.Focus()
			Fn.F03_Text_New_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Exit Function
		End If
		F13_OK_New_Chk = True

	End Function
	Private Sub F13_OK_New(ByRef Fn As F03_サイト用配分項目選択)

		Dim Sql As String
		Dim Seq As Integer

		' The new number is also shown in the key text box, so the form can read back which number
		' was inserted.
		Seq = F13_Seq_Rtn(Fn)

		Fn.F03_Text_Key_サイト用.Text = CStr(Seq)

		Sql = "INSERT INTO TM_サイト配分項目(配分項目NO,区分,配分項目名称) VALUES("
		Sql = Sql & Seq & ","
		' 区分 is fixed at 1, so the new item appears in the editable list on the next reload.
		Sql = Sql & "1,"
		Sql = Sql & "'" & Replace(Fn.F03_Text_New_サイト用.Text, "'", "''") & "')"
		EcoMDB.Conect.Execute(Sql)
	End Sub
	Public Function F13_Seq_Rtn(ByRef Fn As F03_サイト用配分項目選択) As Integer

		Dim Rec As ADODB.Recordset
		Dim Sql As String
		Dim A As Integer

		Sql = "SELECT Max(配分項目NO) AS 配分項目NOの最大 "
		Sql = Sql & "FROM TM_サイト配分項目 "
		Rec = New ADODB.Recordset
		Rec.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

		' Max over an empty table gives Null, so numbering starts at 1. Otherwise it is the
		' largest number plus one; for example, a maximum of 7 gives 8.
		If IsDBNull(Rec.Fields(0).Value) = True Then
			A = 1
		Else
			A = CInt(Rec.Fields(0).Value + 1)
		End If

		Rec.Close()

		Return A

	End Function
	''' <summary>
	''' Rejects WBuf when another grid row already holds it in column HColumnN(1). The grid's
	''' current Row is skipped, so choosing the same item again for that row passes.
	''' </summary>
	Public Function F13_OK_Repeat_Chk(ByRef Fn As F03_サイト用配分項目選択, ByRef WBuf As String, ByRef F04_Grid_配分一覧 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef HColumnN() As Integer) As Object

		F13_OK_Repeat_Chk = False

		Dim I As Integer
		For I = 0 To F04_Grid_配分一覧.Rows.Count - 1
			If F04_Grid_配分一覧.Row <> I AndAlso F04_Grid_配分一覧.GetData(I, HColumnN(1)) = WBuf Then
				EMsg.Eco_MsgBox_Cri("選択された項目は既に他の行にて選択されてる為、選択できません。")
				Fn.F03_List_Entry_サイト用.Focus()
				Fn.F03_List_Entry_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
				Exit Function
			End If
		Next 
		F13_OK_Repeat_Chk = True

	End Function


End Class
