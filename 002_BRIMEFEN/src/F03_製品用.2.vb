' Drives the product breakdown entry sheet. Load fills the lookup lists and combo boxes through
' C03_製品用 and sets the text field lengths. The handlers then edit three detail grids that are kept
' row for row in step, switch sheets, show the sheet total and save. Sheet switching and the total
' view are refused while Update_flg is set, and only a save clears it. Form-level state such as
' Sentaku_Meisyou, Sentaku_Row, Bukumi_Index and F03_Combo_Stage_no links the handlers.
Option Strict Off
Option Explicit On
Imports EBaseClass
Partial Public Class F03_製品用
	Inherits System.Windows.Forms.UserControl
	
	'*******************************************************************************
	'*  処 理 名 : F03_製品用_Load
	'*  機能説明 : 製品用内訳9枚目(その他)の処理
	'*  @引き数  : @
	'*  @戻り値  :
	'*  備考     :
	'********************************************************************************
	Public Sub F03_製品用_Load()
		' ret_RS is reused for each recordset lookup below, and each one is closed after it has
		' been read.
		Dim ret_RS As ADODB.Recordset
		Dim sheet_no As Integer
		Dim KakoCnt As Integer
		Dim CKakoCnt As Integer
		ret_RS = New ADODB.Recordset
		' CLS_03_製品用 is created here before any query runs, and the update and sheet total
		' handlers call it later, so Load must run before those buttons are used.
		CLS_03_製品用 = New C03_製品用
		mouse_cliks = False
		tb1 = New TextBox
		tb1.AutoSize = False
		tb1.BorderStyle = System.Windows.Forms.BorderStyle.None
		tb2 = New TextBox
		' tb2 accepts at most 15 characters with the IME off, and its key presses are filtered by
		' tb2_KeyPress.
		tb2.MaxLength = 15
		tb2.ImeMode = System.Windows.Forms.ImeMode.Disable
		tb2.AutoSize = False
		tb2.BorderStyle = System.Windows.Forms.BorderStyle.None
		AddHandler tb2.KeyPress, AddressOf Me.tb2_KeyPress
		
		'UPGRADE_WARNING: オブジェクト F03_List_002_製品 の New コンストラクタ呼び出しを無視する式があります。 のヒントを受けてください。
		F03_List_002_製品 = New System.Windows.Forms.ListBox
		'UPGRADE_WARNING: オブジェクト F03_List_003_製品 の New コンストラクタ呼び出しを無視する式があります。 のヒントを受けてください。
		F03_List_003_製品 = New System.Windows.Forms.ListBox
		'UPGRADE_WARNING: オブジェクト F03_List_011_製品 の New コンストラクタ呼び出しを無視する式があります。 のヒントを受けてください。
		F03_List_011_製品 = New System.Windows.Forms.ListBox
		'UPGRADE_WARNING: オブジェクト F03_List_022_製品 の New コンストラクタ呼び出しを無視する式があります。 のヒントを受けてください。
		F03_List_022_製品 = New System.Windows.Forms.ListBox
		'UPGRADE_WARNING: オブジェクト F03_List_033_製品 の New コンストラクタ呼び出しを無視する式があります。 のヒントを受けてください。
		F03_List_033_製品 = New System.Windows.Forms.ListBox
		F03_Combo_Stage_no = New ArrayList
		
		'UPGRADE_WARNING: オブジェクト Grid_Color の New コンストラクタ呼び出しを無視する式があります。 のヒントを受けてください。
		Grid_Color = New C03_Grid_Color
		
		'UPGRADE_WARNING: オブジェクト CLS_03_グリット属性 の New コンストラクタ呼び出しを無視する式があります。 のヒントを受けてください。
		CLS_03_グリット属性 = New C03_内訳データ入力_グリット
		
		' Redraw is turned off on all eight grids while loading and turned back on at the end of
		' the method.
		F03_Grid_構成部品情報.Redraw = False
		F03_Grid_材料分類質量.Redraw = False
		F03_Grid_製品重量合計.Redraw = False
		F03_Grid_材料分類合計.Redraw = False 
		F03_Grid_加工形態合計.Redraw = False
		F03_Grid_組立形態合計.Redraw = False
		F03_Grid_材料分類名称.Redraw = False
		F03_Grid_製品総質量.Redraw = False
		
		Me.Enabled = False
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		sname_max = 30 '最大シート枚数設定
		Sentaku_Meisyou = ""
		F03_update_flgoff() '更新フラグOFF
		
		'Lavel 製品情報
		F03_Label_製品分類.Text = Product_Data.bunrui_J
		F03_Label_製品型式.Text = Product_Data.katashiki_J
		Bukumi_Index = -1
		
		'*** 構成部品に登録がある場合の読み込み
		ret_RS = CLS_03_製品用.TM_部品形態検索
		
		F03_List_011_製品.Items.Clear() ' リストボックスの内容を初期化
		sheet_no = 1
		' The list string starts as a single space and gets "|" plus field 0 per record, while the
		' list box starts with a "0" item. With records A and B the string is " |A|B" and the
		' items are "0", then A's and B's field 1, so splitting on "|" gives the same index for
		' each record.
		G_F03_BuhinKeitai_List = " "
		F03_List_011_製品.Items.Add("0")
		
		Do Until ret_RS.EOF
			G_F03_BuhinKeitai_List = G_F03_BuhinKeitai_List & "|"
			G_F03_BuhinKeitai_List = G_F03_BuhinKeitai_List & Null_Check(ret_RS.Fields(0))
			F03_List_011_製品.Items.Add(Null_Check(ret_RS.Fields(1)))
			sheet_no = sheet_no + 1
			ret_RS.MoveNext()
		Loop 
		ret_RS.Close()
		
		'*** 計上ステージ時（コンボボックスにセット）
		ret_RS = CLS_03_製品用.TM_計上ステージ検索
		' F03_Combo_Stage_no gets field 0 in the same order as the combo items, so the combo's
		' SelectedIndex can index it; the update call receives this list.
		F03_Combo_Stage_no.Clear()
		F03_Combo_計上ステージ.Items.Clear()
		
		Do Until ret_RS.EOF
			F03_Combo_Stage_no.Add(ret_RS.Fields(0).Value)
			F03_Combo_計上ステージ.Items.Add(Null_Check(ret_RS.Fields(1)))
			ret_RS.MoveNext()
		Loop 
		ret_RS.Close()

		'***　影響種別の読込
		Dim C03_array() As ComboDate保持
		C03_array = CLS_03_製品用.TM_影響種別検索
		F03_Combo_影響種別.Items.Clear()
		' When the lookup returns Nothing, the combo stays empty, disabled and unselected.
		If IsNothing(C03_array) Then
			F03_Combo_影響種別.Enabled = False
			F03_Combo_影響種別.SelectedIndex = -1
		Else
			F03_Combo_影響種別.Enabled = True
			F03_Combo_影響種別.Items.AddRange(C03_array)
		End If
		
		'*** 部組情報セット
		ret_RS = CLS_03_製品用.TT_部組管理検索(Product_Data.Gai_No)
		
		' KakoCnt is RecordCount minus one. No records gives -1, and ADO's unknown count of -1
		' gives -2, so in both cases the block is skipped.
		KakoCnt = ret_RS.RecordCount - 1
		If KakoCnt > -1 Then
			Dim mojiret() As String
			' Product_Data.Bukumi is split on backslashes and element 1 becomes the combo text;
			' "X\Y" shows "Y".
			mojiret = Split(Product_Data.Bukumi, "\", -1)
			
			' The influence-type array is reused for the assembly combo because that combo already
			' took its items through AddRange.
			ReDim C03_array(KakoCnt)
			For CKakoCnt = 0 To KakoCnt
				C03_array(CKakoCnt) = New ComboDate保持
				C03_array(CKakoCnt).Name = Null_Check(ret_RS.Fields(0))
				C03_array(CKakoCnt).Value = Null_Check(ret_RS.Fields(1))
				ret_RS.MoveNext()
			Next CKakoCnt
			F03_Combo_部組名称.Items.Clear()
			F03_Combo_部組名称.Items.AddRange(C03_array)
			F03_Combo_部組名称.Text = mojiret(1)
		End If

		
		ret_RS.Close()
		
		'*** テキスト属性設定
		F03_Text_実施者.MaxLength = EcoItemInfo.G_Seihin_Len.Title.Jisshi
		F03_Text_記入完了日.MaxLength = EcoItemInfo.G_Seihin_Len.Title.Kinyu_Kan
		F03_Text_報告場所.MaxLength = EcoItemInfo.G_Seihin_Len.Title.Houkoku
		F03_Text_調査年度.MaxLength = EcoItemInfo.G_Seihin_Len.Title.Chousa
		F03_Text_開始月.MaxLength = EcoItemInfo.G_Seihin_Len.Title.Kaishi '調査開始月の属性設定 
		F03_Text_終了月.MaxLength = EcoItemInfo.G_Seihin_Len.Title.Syuryo  '調査終了月の属性設定 
		
		'明細行操作ボタン初期設定
		F03_Button_LineIns_製品.Enabled = False
		F03_Button_LineDel_製品.Enabled = False
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
		Sentaku_Row = -1
		
		
		
		Me.Enabled = True
		F03_Grid_構成部品情報.Redraw = True
		F03_Grid_材料分類質量.Redraw = True
		F03_Grid_製品重量合計.Redraw = True
		F03_Grid_材料分類合計.Redraw = True
		F03_Grid_加工形態合計.Redraw = True
		F03_Grid_組立形態合計.Redraw = True
		F03_Grid_材料分類名称.Redraw = True
		F03_Grid_製品総質量.Redraw = True
		
	End Sub
	
	'テキスト入力制限
	Private Sub tb2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
		' Every key press in tb2 goes through the shared numeric check.
		Call Text_Double_Item_Check_KeyPress(sender, e)
	End Sub
	
	'行

	Private Sub Numbered()
		' Rows 1 through Rows.Count-2 get their own row number in column 0, so the header and the
		' last row are left out. With 5 rows, rows 1 to 3 get 1 to 3.
		Dim GyouNo As Integer '各行番号
		
		'行番号（No.欄）は、自動採番とする
		For GyouNo = 1 To F03_Grid_構成部品情報.Rows.Count - 2 Step 1
			F03_Grid_構成部品情報.SetData(GyouNo, 0, GyouNo)
		Next GyouNo
	End Sub
	
	''' <summary>
	''' Selects every non-header row in the three detail grids at the same index. Insert and delete
	''' are enabled only if the loop ran, which needs at least two rows.
	''' </summary>
	Private Sub F03_Button_LineChk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineChk_製品.Click
		Dim Grid_flg As Boolean
		Dim lop As Integer 
		
		Grid_flg = False
		For lop = 1 To F03_Grid_構成部品情報.Rows.Count - 1 Step 1
			
			F03_Grid_構成部品情報.Rows(lop).Selected = True
			F03_Grid_材料分類質量.Rows(lop).Selected = True
			F03_Grid_製品重量合計.Rows(lop).Selected = True
			Grid_flg = True
		Next 
		
		If Grid_flg = True Then
			
			F03_Button_LineIns_製品.Enabled = True
			F03_Button_LineDel_製品.Enabled = True
			
			
		End If

	End Sub
	
	
	Private Sub F03_Button_Sheetsum_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetSum_製品.Click
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' The total view is refused while edits are unsaved, so the loaded sheet's changes are not
		' lost.
		If Update_flg = True Then
			Call EMsg.Eco_MsgBox_Inf(Me, "データが更新されているため、合計シートへの切替ができません。" & vbCr & _
			"「更新」又は「ｷｬﾝｾﾙ」ボタン操作後、再実行してください。")
			Exit Sub
		End If
		
		'コンボボックスシート非表示
		F03_Combo_シート名称.SelectedIndex = -1
		F03_Combo_シート名称.Text = ""
		
		'計上ステージコンボボックス非表示
		F03_Combo_計上ステージ.SelectedIndex = -1
		
		'影響種別コンボボックス非表示
		F03_Combo_影響種別.SelectedIndex = -1
		F03_Combo_影響種別.Text = ""
		
		'明細行クリアー
		
		Call F03_grid_ini()
		
		'実施者初期値
		F03_Text_実施者.Text = ""
		
		'記入完了者
		F03_Text_記入完了日.Text = "____/__/__"
		
		'報告場所
		F03_Text_報告場所.Text = ""
		
		'調査年度
		F03_Text_調査年度.Text = ""
		
		'調査開始月
		F03_Text_開始月.Text = "____/__"
		
		'調査終了月
		F03_Text_終了月.Text = "____/__"
		
		F03_Grid_製品総質量.SetData(1, 0, "")  '合計の計算
		
		'** コントロールの活性非活性
		F03_Combo_計上ステージ.Enabled = False
		F03_Button_計上ステージ.Enabled = False
		
		F03_Button_SheetDel_製品.Enabled = False 
		F03_Button_MenuSel_製品.Enabled = False 
		F03_Button_CADGet_製品.Enabled = False 
		
		F03_Button_LineIns_製品.Enabled = False
		F03_Button_LineDel_製品.Enabled = False
		
		F03_Button_UpDate_製品.Enabled = False
		
		F03_Text_実施者.Enabled = False
		F03_Text_記入完了日.Enabled = False
		F03_Text_報告場所.Enabled = False
		F03_Text_調査年度.Enabled = False
		F03_Text_開始月.Enabled = False
		F03_Text_終了月.Enabled = False
		
		'***更新フラグを解除してから処理が必要
		F03_update_flgoff() '更新フラグOFF
		
		' シート合計 receives this control so it can fill the grids with the totals.
		Call CLS_03_製品用.シート合計(Me)
		
		Call F03_Grid_HeightWidth_Set(5, 0, True)
		Call F03_Grid_HeightWidth_Set(6, 0, True)
		' With the recorded name blank, the next sheet selection always differs and triggers a
		' reload.
		Sentaku_Meisyou = ""
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub F03_Button_Update_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_UpDate_製品.Click
		
		' ScreenLock is raised False before the prompt and True afterwards, whether the user
		' confirms or cancels.
		RaiseEvent ScreenLock(False)

		If EMsg.Eco_MsgBox_QueOKCan(Me, "更新データを保存しますか？") = System.Windows.Forms.DialogResult.OK Then
			
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			
			' Saving receives the current sheet index and the stage ID list in combo order.
			Call CLS_03_製品用.F03_update(Me, sno_idx, F03_Combo_Stage_no)
			
			' Clearing the flag after saving allows sheet switching and the total view again.
			F03_update_flgoff()
			Call EMsg.Eco_MsgBox_Inf(Me, "更新しました")
			
			Cursor.Current = System.Windows.Forms.Cursors.Default
		End If

		RaiseEvent ScreenLock(True)
	End Sub
	
	Public Sub F03_Combo_SheetName_製品_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.SelectedIndexChanged
		
		'選択変更
		
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' An index of -1 comes from clearing the combo, for example in the total view, and nothing
		' is loaded.
		If F03_Combo_シート名称.SelectedIndex = -1 Then
			
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If
		
		RaiseEvent ScreenLock(False)

		System.Windows.Forms.Application.DoEvents()
		
		'シート名称が異なっているとき
		If Sentaku_Meisyou <> F03_Combo_シート名称.Text OrElse Bukumi_Index <> F03_Combo_部組名称.SelectedIndex Then
			Dim tmp_No As Integer
			tmp_No = F03_Combo_シート名称.SelectedIndex
			F03_Combo_シート名称.SelectedIndex = tmp_No
			' F03_Combo_Sheet_no is moved to the same index because its items run parallel to the
			' sheet names.
			F03_Combo_Sheet_no.SelectedIndex = tmp_No
			If Update_flg Then
				Call EMsg.Eco_MsgBox_Inf(Me, "データが変更されているためシート切り替えが出来ません。" & vbCr & _
				"「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
				
				' Going back to sheet_oldidx raises SelectedIndexChanged again, so this handler
				' runs again for the old sheet.
				F03_Combo_シート名称.SelectedIndex = sheet_oldidx
				Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If

			' A wait dialog is shown and repainted before the data load, then hidden and disposed
			' once it ends.
			Dim WDform As WaitDialog2
			WDform = New WaitDialog2
			WDform.MsgTitleSet("内訳データ入力(製品用)情報　読込中・・・・・")
			WDform.Text = "内訳データ入力(製品用)"
			WDform.Show()
			WDform.Update()

			Call F03_製品画面_DataLoad()
			WDform.Hide()
			WDform.Dispose()
			System.Windows.Forms.Application.DoEvents()

			' Setting TopMost on and then off brings the parent form back to the front after the
			' dialog closes.
			Me.ParentForm.TopMost = True
			System.Windows.Forms.Application.DoEvents()
			Me.ParentForm.TopMost = False
		End If
		
		
		' The name grid is laid out once with an extra column and again with its original count.
		F03_Grid_材料分類名称.Cols.Count = F03_Grid_材料分類名称.Cols.Count + 1
		Call F03_Grid_HeightWidth_Set(0, 0, False)
		F03_Grid_材料分類名称.Cols.Count = F03_Grid_材料分類名称.Cols.Count - 1
		Call F03_Grid_HeightWidth_Set(0, 0, False)
		
		' Row -1 leaves no grid with a current row after the load.
		F03_Grid_構成部品情報.Row = -1
		F03_Grid_材料分類質量.Row = -1
		F03_Grid_製品重量合計.Row = -1
		F03_Grid_加工形態合計.Row = -1
		F03_Grid_組立形態合計.Row = -1
		F03_Grid_材料分類名称.Row = -1
		F03_Grid_製品総質量.Row = -1
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		RaiseEvent ScreenLock(True)
		
		F03_Grid_構成部品情報.Focus()
		' The first data cell, row 1 column 2, is selected only when the grid has rows beyond the
		' fixed ones.
		If F03_Grid_構成部品情報.Rows.Count <> F03_Grid_構成部品情報.Rows.Fixed Then
			F03_Grid_構成部品情報.Select(1, 2)
		End If
	End Sub
	
	Private Sub F03_Combo_SheetName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Enter
		'選択された名前を記録
		Sentaku_Meisyou = F03_Combo_シート名称.Text
	End Sub
	
	''' <summary>
	''' A blank row is put at the first selected row in all three grids at the same index, so the
	''' rows stay aligned. Selecting row 3 puts the blank at 3 and moves the old row 3 to 4.
	''' </summary>
	Private Sub F03_Button_LineIns_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineIns_製品.Click
		Dim GyouNo As Integer '各行番号
		
		Sentaku_Row = -1
		
		'選択された行を描写して下さい
		For GyouNo = 1 To F03_Grid_構成部品情報.Rows.Count - 1 Step 1
			If F03_Grid_構成部品情報.Rows(GyouNo).Selected = True Then
				Sentaku_Row = GyouNo
				Exit For
			End If
		Next GyouNo
		
		If Sentaku_Row = -1 Then
			Call EMsg.Eco_MsgBox_Cri("挿入する行を選択して下さい。")
			Exit Sub
		End If
		
		'行を挿入する
		F03_Grid_構成部品情報.Redraw = False
		F03_Grid_材料分類質量.Redraw = False
		F03_Grid_製品重量合計.Redraw = False
		
		F03_Grid_構成部品情報.AddItem("", Sentaku_Row)
		F03_Grid_材料分類質量.AddItem("", Sentaku_Row)
		F03_Grid_製品重量合計.AddItem("", Sentaku_Row)
		
		Call F03_Grid_HeightWidth_Set(1, 1, False)
		Call F03_Grid_HeightWidth_Set(2, 1, False)
		Call F03_Grid_HeightWidth_Set(3, 1, False)
		
		' F03_Grid_dt_chek is run again for every numbered row because the rows below the new row
		' have moved down by one.
		For GyouNo = 1 To F03_Grid_構成部品情報.Rows.Count - 2 Step 1
			Call F03_Grid_dt_chek(GyouNo)
		Next 
		
		Call F03_Grid_構成部品情報_SizeCheck(-1, -1)
		Call F03_Grid_材料分類質量_SizeCheck(-1, -1)
		
		Call Numbered()
		
		' The current cell is moved to the header, the selection is cleared from the new row
		' downward, and only the new row is selected again.
		F03_Grid_構成部品情報.Row = 0
		F03_Grid_構成部品情報.RowSel = 0
		F03_Grid_構成部品情報.Col = 0
		F03_Grid_構成部品情報.ColSel = 0
		F03_Grid_材料分類質量.Row = 0
		F03_Grid_材料分類質量.RowSel = 0
		F03_Grid_材料分類質量.Col = 0
		F03_Grid_材料分類質量.ColSel = 0
		F03_Grid_製品重量合計.Row = 0
		F03_Grid_製品重量合計.RowSel = 0
		F03_Grid_製品重量合計.Col = 0
		F03_Grid_製品重量合計.ColSel = 0
		
		For GyouNo = Sentaku_Row To F03_Grid_構成部品情報.Rows.Count - 1 Step 1
			F03_Grid_構成部品情報.Rows(GyouNo).Selected = False
			F03_Grid_材料分類質量.Rows(GyouNo).Selected = False
			F03_Grid_製品重量合計.Rows(GyouNo).Selected = False
		Next 
		F03_Grid_構成部品情報.Rows(Sentaku_Row).Selected = True
		F03_Grid_材料分類質量.Rows(Sentaku_Row).Selected = True
		F03_Grid_製品重量合計.Rows(Sentaku_Row).Selected = True
		
		F03_Grid_構成部品情報.Redraw = True
		F03_Grid_材料分類質量.Redraw = True
		F03_Grid_製品重量合計.Redraw = True
		
	End Sub

	Private Sub F03_Button_LineDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineDel_製品.Click
		Dim GyouNo As Integer '各行番号
		
		
		Sentaku_Row = -1
		
		'*** 選択された行を描写して下さい
		For GyouNo = 1 To F03_Grid_構成部品情報.Rows.Count - 1 Step 1
			If F03_Grid_構成部品情報.Rows(GyouNo).Selected = True Then
				Sentaku_Row = GyouNo
				Exit For
			End If
		Next 
		
		' When the first selected row is the last row, nothing is deleted, just as Numbered leaves
		' that row out.
		If Sentaku_Row = F03_Grid_構成部品情報.Rows.Count - 1 Then
			Exit Sub
		End If
		
		If Sentaku_Row = -1 Then
			Call EMsg.Eco_MsgBox_Cri("削除する行を選択して下さい。")
			Exit Sub
		End If
		
		If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？") = MsgBoxResult.Ok Then
			F03_Grid_構成部品情報.Redraw = False
			F03_Grid_材料分類質量.Redraw = False
			F03_Grid_製品重量合計.Redraw = False
			
			'*** データを見て行を削除する
			GyouNo = 1
			' Selected rows from 1 to Rows.Count-2 are removed from all three grids. The index
			' moves on only when no row is removed, because RemoveItem shifts the next row into
			' the same index. With rows 2 and 3 selected, both are removed at index 2.
			Do 
				If GyouNo <= F03_Grid_構成部品情報.Rows.Count - 2 Then
					If F03_Grid_構成部品情報.Rows(GyouNo).Selected = True Then
						F03_Grid_構成部品情報.RemoveItem(GyouNo)
						F03_Grid_材料分類質量.RemoveItem(GyouNo)
						F03_Grid_製品重量合計.RemoveItem(GyouNo)
					Else
						GyouNo = GyouNo + 1
					End If
				Else
					Exit Do
				End If
			Loop 
			
			' The selection goes back to the old position, or to the last row if the grid has
			' become shorter than that.
			If Sentaku_Row > F03_Grid_構成部品情報.Rows.Count - 1 Then
				F03_Grid_構成部品情報.Rows(F03_Grid_構成部品情報.Rows.Count - 1).Selected = True
				F03_Grid_材料分類質量.Rows(F03_Grid_構成部品情報.Rows.Count - 1).Selected = True
				F03_Grid_製品重量合計.Rows(F03_Grid_構成部品情報.Rows.Count - 1).Selected = True
			Else
				F03_Grid_構成部品情報.Rows(Sentaku_Row).Selected = True
				F03_Grid_材料分類質量.Rows(Sentaku_Row).Selected = True
				F03_Grid_製品重量合計.Rows(Sentaku_Row).Selected = True
			End If
			
			' The change is flagged, the processing and assembly totals are calculated again, and
			' F03_Ans_Set refreshes the answers.
			F03_update_flgon() 
			F03_kakou_sum()
			F03_kumi_sum() 
			Call F03_Ans_Set(-1 , -1 , 1 , "")
			
			Call F03_Grid_HeightWidth_Set(1, 1, False)
			Call F03_Grid_HeightWidth_Set(2, 1, False)
			Call F03_Grid_HeightWidth_Set(3, 1, False)
			
			Call F03_Grid_構成部品情報_SizeCheck(-1, -1)
			Call F03_Grid_材料分類質量_SizeCheck(-1, -1)
			
			F03_Grid_構成部品情報.Redraw = True
			F03_Grid_材料分類質量.Redraw = True
			F03_Grid_製品重量合計.Redraw = True
			
			' Rows are numbered again last so the No. column has no gaps after the deletion.
			Call Numbered()
			
		End If
		
	End Sub
End Class
