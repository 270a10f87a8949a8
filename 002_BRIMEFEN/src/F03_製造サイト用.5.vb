' Event handlers and helpers for the manufacturing-site sheet panel of this user control. Header
' text boxes call f04_Update_Flg_On when changed, turn their background white on leave once the
' content passes a check, and then call Kisei_Title. A left mouse-up on the allocation grid
' extends a row selection across the allocation, product and product-total grids, whose rows line
' up at fixed offsets. Syokika clears and disables the header, IND_Send_Read loads it from the
' selected sheet's record and enables it, and Grid_Seek fills the grids, starting with Grid_cel_1.
' Sheet lookups use the item of F04_Combo_meisyou_NO at the selected index of F03_Combo_シート名称, so
' the two item lists must stay parallel.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class F03_製造サイト用
	Inherits System.Windows.Forms.UserControl

	'四半期集計クラス
	'------------------------------------------------------
	' エリア制御用
	'------------------------------------------------------
	'操作可能エリア保持用変数

	'明細行選択制御用

	Private Sub F04_Grid_Sehin_N_S_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F04_Grid_配分一覧.MouseUp
		Dim Ret As Object
		Dim i As Integer
		Dim Moto_Row, Saki_Row, Shift_Start_Row, Shift_End_Row As Short
		Dim Shift_Row_Flg As Boolean
		' The mouse-down flag is cleared before any early exit, so every button release ends a
		' drag.
		F04_Grid_Sehin_N_S_MouseDown_Flg = False
		If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then
			Exit Sub
		End If
		If G_Select_Col = -1 And G_Shift_Start_Row = -1 Then
			Exit Sub
		End If
		' And binds tighter than Or, so this runs when no column is selected but the pointer is on
		' a row, or when the shift start row lies in the fixed rows; both cases collapse the
		' selection to cell 0,0.
		If G_Select_Col = -1 And F04_Grid_配分一覧.MouseRow <> -1 Or G_Shift_Start_Row < F04_Grid_配分一覧.Rows.Fixed Then
			F04_Grid_配分一覧.Redraw = False
			'操作エリアを「指定行・1列目」へセットする
			F04_Grid_配分一覧.Row = 0
			F04_Grid_配分一覧.RowSel = 0
			F04_Grid_配分一覧.Col = 0
			F04_Grid_配分一覧.ColSel = 0
			F04_Grid_配分一覧.Redraw = True
			Exit Sub
		End If
		' A selection that started in a data column is a cell selection, not a row selection, so
		' line insert and delete stay off.
		If G_Select_Col >= F04_Grid_配分一覧.Cols.Fixed Then
			F03_Button_LineIns_製造サイト.Enabled = False
			F03_Button_LineDel_製造サイト.Enabled = False
			Exit Sub
		End If

		' Row and RowSel follow the drag direction, so they are ordered here to give start <= end
		' either way.
		If F04_Grid_配分一覧.Row < F04_Grid_配分一覧.RowSel Then
			Shift_Start_Row = F04_Grid_配分一覧.Row
			Shift_End_Row = F04_Grid_配分一覧.RowSel
		Else
			Shift_Start_Row = F04_Grid_配分一覧.RowSel
			Shift_End_Row = F04_Grid_配分一覧.Row
		End If
		Shift_Row_Flg = False
		' Each row in the range is selected in all three grids with their offsets; for example
		' rows 2..3 here select product rows 9..10 and total rows 3..4.
		For i = 0 To F04_Grid_配分一覧.Rows.Count - 1
			If i >= Shift_Start_Row And i <= Shift_End_Row Then
				F04_Grid_配分一覧.Select(i, -1)
				F04_Grid_製品一覧.Select(i + 7, -1)
				F04_Grid_製品合計.Select(i + 1, -1)
				Shift_Row_Flg = True
			End If
		Next 
		' The flag is only set when the range overlaps the grid's rows, and only then do line
		' insert and delete become available.
		If Shift_Row_Flg = True Then
			F03_Button_LineIns_製造サイト.Enabled = True
			F03_Button_LineDel_製造サイト.Enabled = True
			F04_Text_Flg = "1"
		Else
			F03_Button_LineIns_製造サイト.Enabled = False
			F03_Button_LineDel_製造サイト.Enabled = False
			F04_Text_Flg = ""
		End If
	End Sub

	Private Sub F04_Grid_Sehin_N_S_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_配分一覧.StartEdit

		' Column 2 is never edited in place; the cell becomes current so the dialog knows which
		' row to fill.
		If eventArgs.Col = 2 Then
			eventArgs.Cancel = True
			Try
				F04_Grid_配分一覧.Row = eventArgs.Row

				F04_Grid_配分一覧.Col = 2
				F03_サイト配分項目ダイアログ()
			Catch ex As Exception
				Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
				' Any error in the dialog is shown as critical and ends this thread's message
				' loop.
				System.Windows.Forms.Application.ExitThread()
			End Try
		End If
	End Sub
	Private Sub F03_Text_Jishisya_製造サイト_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.TextChanged

		Call f04_Update_Flg_On()
	End Sub
	Private Sub F03_Text_Jishisya_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Enter

		Call Active_Grid_No_Set(-1)

		' ImeMode 1 is ImeMode.On, for free-text fields; the date and year fields below use 2,
		' ImeMode.Off.
		F03_Text_実施者.ImeMode = 1
	End Sub
	Private Sub F03_Text_Jishisya_製造サイト_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Leave

		' Only a non-empty entry resets the background to white; an empty one keeps whatever
		' colour it had.
		If Len(F03_Text_実施者.Text) > 0 Then
			F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		Call Kisei_Title()
	End Sub
	Private Sub F03_Text_Kaishi_製造サイト_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Change

		Call f04_Update_Flg_On()
	End Sub
	Private Sub F03_Text_Kaishi_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Enter

		F03_Text_開始月.ImeMode = 2
		Call Active_Grid_No_Set(-1)
	End Sub
	Private Sub F03_Text_Kaishi_製造サイト_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Leave

		' The placeholder "____/__" is not a date, so an unfilled mask keeps its colour.
		If IsDate(F03_Text_開始月.Text) = True Then
			F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		Call Kisei_Title()
	End Sub
	Private Sub F03_Text_記入完了日_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Change

		Call f04_Update_Flg_On()
	End Sub
	Private Sub F03_Text_記入完了日_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Enter

		F03_Text_記入完了日.ImeMode = 2
		Call Active_Grid_No_Set(-1)
	End Sub
	Private Sub F03_Text_記入完了日_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Leave

		If IsDate(F03_Text_記入完了日.Text) = True Then
			F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		Call Kisei_Title()
	End Sub
	Private Sub F03_Text_Houkoku_製造サイト_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.TextChanged

		Call f04_Update_Flg_On()
	End Sub
	Private Sub F03_Text_Houkoku_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Enter

		Call Active_Grid_No_Set(-1)

		F03_Text_報告場所.ImeMode = 1
	End Sub
	Private Sub F03_Text_Houkoku_製造サイト_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Leave

		If Len(F03_Text_報告場所.Text) > 0 Then
			F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		Call Kisei_Title()
	End Sub
	Private Sub F03_Text_Syuryo_製造サイト_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Change

		Call f04_Update_Flg_On()
	End Sub
	Private Sub F03_Text_Syuryo_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Enter

		F03_Text_終了月.ImeMode = 2
		Call Active_Grid_No_Set(-1)
	End Sub
	Private Sub F03_Text_Syuryo_製造サイト_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Leave

		If IsDate(F03_Text_終了月.Text) = True Then
			F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		Call Kisei_Title()
	End Sub
	Private Sub F03_Text_Chousa_製造サイト_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.TextChanged

		Call f04_Update_Flg_On()
	End Sub
	Private Sub F03_Text_Chousa_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Enter

		Call Active_Grid_No_Set(-1)

		F03_Text_調査年度.ImeMode = 2
	End Sub
	Private Sub F03_Text_Chousa_製造サイト_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Leave

		' The year must be both non-empty and numeric before its background is reset.
		If Len(F03_Text_調査年度.Text) > 0 Then
			If IsNumeric(F03_Text_調査年度.Text) = True Then
				F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
			End If
		End If
		Call Kisei_Title()
	End Sub
	' ===============関数定義===============
	'グリッドリセット関数()
	Private Function Syokika() As Object
		'コンボボックス・テキストボックスの初期設定
		F03_Combo_シート名称.Text = ""
		' The masked fields get their placeholder patterns back instead of empty strings.
		F03_Combo_計上ステージ.SelectedIndex = -1
		F03_Combo_影響種別.SelectedIndex = -1
		F03_Text_実施者.Text = ""
		F03_Text_記入完了日.Text = "____/__/__"
		F03_Text_報告場所.Text = ""
		F03_Text_調査年度.Text = ""
		F03_Text_開始月.Text = "____/__"
		F03_Text_終了月.Text = "____/__"
		F03_Combo_影響種別.Text = ""
		'フレーム活性の設定
		F03_Combo_計上ステージ.Enabled = False
		F03_Button_計上ステージ.Enabled = False
		F03_Text_実施者.Enabled = False
		F03_Text_記入完了日.Enabled = False
		F03_Text_報告場所.Enabled = False
		F03_Text_調査年度.Enabled = False
		F03_Text_開始月.Enabled = False
		F03_Text_終了月.Enabled = False
		F03_Button_SheetDel_製造サイト.Enabled = False
		F03_Button_CADGet_製造サイト.Enabled = False
		F03_Button_UpDate_製造サイト.Enabled = False
		F03_Combo_影響種別.Enabled = False
		'グリッドの初期化()
		F04_Grid_SizeSet((0))
	End Function
	'INT_ROW関数()引数NULLの場合()
	Private Function Int_Row(ByRef Hyoji_Grid As C1.Win.C1FlexGrid.C1FlexGrid) As Object
		Dim Iwk_J As Integer
		' Only when the current row is the last one: column 0 of rows 1..Count-1 is renumbered
		' with its own index, one row is appended and the view scrolls to it.
		If Hyoji_Grid.Row = Hyoji_Grid.Rows.Count - 1 Then
			For Iwk_J = 1 To Hyoji_Grid.Rows.Count - 1
				Hyoji_Grid.SetData(Iwk_J, 0, Iwk_J)
			Next Iwk_J
			Hyoji_Grid.Rows.Count = Hyoji_Grid.Rows.Count + 1
			Hyoji_Grid.TopRow = Hyoji_Grid.Rows.Count - 1
		End If
	End Function
	'INT_ROW関数()引数NULLの場合()
	Private Function Int_Row_D() As Object
		Dim Iwk_J As Integer
		' Numbering starts at row 0 with index+1, matching Grid_cel_1; three rows become 1,2,3 and
		' the appended fourth row is left unnumbered.
		For Iwk_J = 0 To F04_Grid_配分一覧.Rows.Count - 1
			F04_Grid_配分一覧.SetData(Iwk_J, 0, Iwk_J + 1)
		Next Iwk_J
		' All three grids grow by one row together so the offsets used in the mouse-up handler
		' stay valid.
		F04_Grid_配分一覧.Rows.Count = F04_Grid_配分一覧.Rows.Count + 1
		F04_Grid_製品一覧.Rows.Count = F04_Grid_製品一覧.Rows.Count + 1
		F04_Grid_製品合計.Rows.Count = F04_Grid_製品合計.Rows.Count + 1
	End Function
	'IND_SEND_READ関数()
	Private Function IND_Send_Read() As Object
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Dim Rs_SIGOTO As ADODB.Recordset
		Dim SEND_SIGOTO As String
		Dim WK_SIGOTO As Object
		Dim Wk_Meisyou As System.Windows.Forms.ComboBox.ObjectCollection
		Dim IWK_J As Integer
		'処理内容
		Wk_Meisyou = F04_Combo_meisyou_NO.Items
		' A sheet must be selected, since its index is used directly to pick the key.
		Rs_SIGOTO = C03製造サイト用.TM_計上ステージ_TT_サイト用シート取得(Wk_Meisyou(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)
		' With no record the header, sheet name included, is blanked, yet the controls below are
		' still enabled.
		If Rs_SIGOTO.RecordCount = 0 Then
			F03_Combo_シート名称.Text = ""
			F03_Combo_計上ステージ.Text = ""
			F03_Text_実施者.Text = ""
			F03_Text_記入完了日.Text = "____/__/__"
			F03_Text_報告場所.Text = ""
			F03_Text_調査年度.Text = ""
			F03_Text_開始月.Text = "____/__"
			F03_Text_終了月.Text = "____/__"
			F03_Combo_影響種別.Text = ""
		Else
			F03_Combo_計上ステージ.Text = Null_Check((Rs_SIGOTO.Fields((3))))
			F03_Text_実施者.Text = Null_Check((Rs_SIGOTO.Fields((4))))
			' NULL dates fall back to the mask placeholder; set dates are shown as yyyy/MM for the
			' month fields.
			If IsDBNull(Rs_SIGOTO.Fields((5)).Value) = False Then
				F03_Text_記入完了日.Text = Null_Check((Rs_SIGOTO.Fields((5))))
			Else
				F03_Text_記入完了日.Text = "____/__/__"
			End If

			F03_Text_報告場所.Text = Null_Check((Rs_SIGOTO.Fields((6))))
			F03_Text_調査年度.Text = Null_Check((Rs_SIGOTO.Fields((7))))
			If IsDBNull(Rs_SIGOTO.Fields((8)).Value) = False Then
				F03_Text_開始月.Text = Format(CDate(Null_Check((Rs_SIGOTO.Fields((8))))), "yyyy/MM")
			Else
				F03_Text_開始月.Text = "____/__"
			End If
			If IsDBNull(Rs_SIGOTO.Fields((9)).Value) = False Then
				F03_Text_終了月.Text = Format(CDate(Null_Check((Rs_SIGOTO.Fields((9))))), "yyyy/MM")
			Else
				F03_Text_終了月.Text = "____/__"
			End If
			F04_Combo_keijou_NO.Text = Null_Check((Rs_SIGOTO.Fields((10))))
			' An empty impact type defaults to the name of the combo's first item.
			If Null_Check((Rs_SIGOTO.Fields((11)))) = "" Then
				F03_Combo_影響種別.Text = F03_Combo_影響種別.Items(0).Name
			Else
				F03_Combo_影響種別.Text = Null_Check((Rs_SIGOTO.Fields((11))))
			End If
		End If
		'レコードセットのクローズ処理
		Rs_SIGOTO.Close()
		'フレーム活性の設定
		F03_Combo_計上ステージ.Enabled = True
		F03_Button_計上ステージ.Enabled = True
		F03_Text_実施者.Enabled = True
		F03_Text_記入完了日.Enabled = True
		F03_Text_報告場所.Enabled = True
		F03_Text_調査年度.Enabled = True
		F03_Text_開始月.Enabled = True
		F03_Text_終了月.Enabled = True
		F03_Combo_影響種別.Enabled = True
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Function
	'DB値をグリッドに設定する関数()
	Private Function Grid_Seek() As Object
		' The saved scroll positions are reset before the grids are rebuilt, and the fill routines
		' run in this order.
		Old_TopRow = 0 '[F04_Grid_Sehin_N_S]TOPROW格納場所
		Old_LeftCol = 0 '[F04_Grid_Sehin_N_S_LeftCol]LEFTCOL格納場所
		Call Grid_cel_1()

		Call Grid_cel_2()

		Call Grid_cel_5()
		Call Grid_cel_6()
	End Function
	'GRID_CEL_1関数()
	Private Function Grid_cel_1() As Object
		Dim Rs_SIGOTO As New ADODB.Recordset()
		Dim Rs_SIGOTO2 As New ADODB.Recordset()
		Dim SEND_SIGOTO As String
		Dim WK_SIGOTO As Object
		Dim Wk_Meisyou As System.Windows.Forms.ComboBox.ObjectCollection
		Dim RecordCNT As Integer
		Dim IWK_J As Integer
		Wk_Meisyou = F04_Combo_meisyou_NO.Items
		Rs_SIGOTO = C03製造サイト用.TM_サイト用シート_配分項目検索(Wk_Meisyou(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)
		If Rs_SIGOTO.RecordCount = 0 Then
			RecordCNT = 0
			F04_Grid_配分一覧.Rows.Count = (RecordCNT + 1)
		Else
			' Moving to the last record before reading RecordCount makes ADO report the full
			' count; MoveFirst then rewinds for the loop.
			Rs_SIGOTO.MoveLast()
			RecordCNT = Rs_SIGOTO.RecordCount
			Rs_SIGOTO.MoveFirst()
			' One row more than the records is allocated, so three records fill rows 0..2 and
			' leave row 3 blank for entry.
			F04_Grid_配分一覧.Rows.Count = (RecordCNT + 1)
			IWK_J = 0
			'DBからのデータ取得
			Do Until Rs_SIGOTO.EOF
				SEND_SIGOTO = ""
				' The display name comes from a second lookup on the item code; a blank code or an
				' unknown code leaves column 2 empty.
				If Null_Check((Rs_SIGOTO.Fields((1)))) <> "" Then
					'管理No名称
					Rs_SIGOTO2 = C03製造サイト用.TM_サイト配分項目検索(Rs_SIGOTO.Fields((1)).Value)
					If Rs_SIGOTO2.RecordCount <> 0 Then
						SEND_SIGOTO = Null_Check((Rs_SIGOTO2.Fields((0))))
					End If
					Rs_SIGOTO2.Close()

				End If
				' Column 0 holds the 1-based row number, column 2 the name and column 3 the raw
				' code.
				F04_Grid_配分一覧.SetData(IWK_J, 0, (IWK_J + 1))
				F04_Grid_配分一覧.SetData(IWK_J, 2, SEND_SIGOTO)
				F04_Grid_配分一覧.SetData(IWK_J, 3, Null_Check((Rs_SIGOTO.Fields((1)))))
				IWK_J = IWK_J + 1
				Rs_SIGOTO.MoveNext()

			Loop

		End If
		'レコードセットのクローズ処理
		Rs_SIGOTO.Close()

	End Function
End Class
