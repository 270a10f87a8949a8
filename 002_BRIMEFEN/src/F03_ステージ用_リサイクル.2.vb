' Handles user input for a recycling-stage control: leaving the sheet-name combo, the CAD import
' button, the commentary dialog, and editing, deleting and selecting rows in the detail grid
' F08_Grid_list. The grid handlers work together through shared fields. MouseDown sets mouse_cliks
' on a double-click, and the next BeforeEdit consumes it. MouseDown also records G_Shift_Start_Row
' and G_Select_Col, which the next Shift-click and MouseUp use to build row selections. BeforeEdit
' saves each cell's prior value in the G_BeforeEdit_* fields, and the DEL handler clears editable
' cells, sets the update flag and rechecks each affected row.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class F03_ステージ用_リサイクル
	Inherits System.Windows.Forms.UserControl

#Region "Windows フォーム デザイナで必要です。"
#End Region


#Region "フォーカス移動処理（Leave）sheetname"
	Private Sub F03_Combo_SheetName_リサイクル_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Leave
		' The index returned by G_Sheet_Name_Change is kept in Sentaku_ListIndex; the name combo,
		' the number combo, Sentaku_Meisyou, the sheet-name length limit and Product_Data.Gai_No
		' are all passed to it.
		Sentaku_ListIndex = CLS_03_ステージ用_リサイクル.G_Sheet_Name_Change(5, F03_Combo_シート名称, F08_Combo_sheetnameNO, Sentaku_Meisyou, Publication.EcoItemInfo.G_Site_Len.Title.Sheet_Name, Product_Data.Gai_No)
	End Sub
#End Region

#Region "CADデータ取り込み処理"
	Private Sub F03_Button_CADGet_リサイクル_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_CADGet_リサイクル.Click
		' This control does no importing itself; the work is left to whatever handles GetCsvData.
		RaiseEvent GetCsvData()
	End Sub
#End Region

#Region "解説入力画面呼び出し"
	Private Sub F03_Button_GuideIns_リサイクル_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_GuideIns_リサイクル.Click
		Dim F02_Form As F02_解説入力
		Try
			F02_Form = New F02_解説入力(Me.Name, Nothing) '解説内容入力画面呼び出し
			'UPGRADE_WARNING: オブジェクト F02_Form.Product_Data に組み込みフォームのデフォルト インスタンスが含まれている可能性があります。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="35AB3134-1CD4-4E94-B069-8F24BFE6C4EA"' をクリックしてください。
			F02_Form.Product_Data = Product_Data
			F02_Form.ShowDialog(Me)                                         '解説内容入力画面呼び出し
			Product_Data = F02_Form.Product_Data
			F02_Form.Dispose()
		Catch ex As Exception
			' Any exception shows the full exception text as a critical message and then ends the
			' UI thread's message loop; in that case Dispose is not reached.
			EMsg.Eco_MsgBox_Cri(ex.ToString)
			System.Windows.Forms.Application.ExitThread()
		End Try
	End Sub
#End Region

#Region "グリッドイベント"
#Region "セルの直接入力前イベント（BeforeEdit）"
	Private Sub F08_Grid_list_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F08_Grid_list.BeforeEdit

		'項目の処理
		If mouse_cliks = True Then
			' mouse_cliks is set by MouseDown on a double-click in column 2 or 5; it is reset here
			' and the edit is cancelled, so one double-click blocks exactly one editor from
			' opening.
			mouse_cliks = False
			eventArgs.Cancel = True
			Exit Sub
		End If

		' Clearing ComboList first keeps a dropdown list from column 2 or 5 from staying on for
		' other columns.
		F08_Grid_list.ComboList = ""

		If eventArgs.Col = 2 Then '区分
			'GRIDのコンボボックスに値を定義
			F08_Grid_list.ComboList = G_Butsu_DataKubun_List
			' The category's prior value has its own field, separate from the G_BeforeEdit_Data
			' used by columns 3, 4, 6 and 7.
			G_BeforeEdit_DataKubun = F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)

		ElseIf eventArgs.Col = 3 Then    '大項目
			G_BeforeEdit_Data = F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
			' The same editor tb1 serves columns 3, 4 and 7, so MaxLength must be reset each time
			' to the limit of the column being edited.
			tb1.MaxLength = EcoItemInfo.G_Stage_Len.Data.DaiKoumoku
			F08_Grid_list.Cols(eventArgs.Col).Editor = tb1

		ElseIf eventArgs.Col = 4 Then    '中項目
			G_BeforeEdit_Data = F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
			tb1.MaxLength = EcoItemInfo.G_Stage_Len.Data.ChuKoumoku
			F08_Grid_list.Cols(eventArgs.Col).Editor = tb1

		ElseIf eventArgs.Col = 5 Then        '項目名称
			G_BeforeEdit_Meisyou = ""
			G_BeforeEdit_MeisyouKubun = ""
			G_BeforeEdit_MeisyouKey = ""
			' The name's companion values in columns 8 and 9 are captured with it, since the DEL
			' handler clears all three together.
			G_BeforeEdit_Meisyou = F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
			'UPGRADE_WARNING: オブジェクト F08_Grid_list.GetData() の既定プロパティを解決できませんでした。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			G_BeforeEdit_MeisyouKubun = F08_Grid_list.GetData(eventArgs.Row, 8)
			G_BeforeEdit_MeisyouKey = F08_Grid_list.GetData(eventArgs.Row, 9)

			F08_Grid_list.ComboList = G_Butsu_Gentani_List

		ElseIf eventArgs.Col = 6 Then '項目名称詳細
			' Column 6 uses its own editor tb2, with IME turned off on the grid before editing.
			F08_Grid_list.ImeMode = System.Windows.Forms.ImeMode.Off
			F08_Grid_list.Cols(eventArgs.Col).Editor = tb2
			G_BeforeEdit_Data = F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)

		ElseIf eventArgs.Col = 7 Then        '個別
			G_BeforeEdit_Data = F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
			tb1.MaxLength = EcoItemInfo.G_Stage_Len.Data.Kobetsu
			F08_Grid_list.Cols(eventArgs.Col).Editor = tb1

		End If

	End Sub
#End Region

#Region "セルの内容変更後"
	Private Sub F08_Grid_list_ChangeEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F08_Grid_list.ChangeEdit

		'項目名称の選択時
		If F08_Grid_list.Col = 5 Then
			If F08_Grid_list.Editor.Text <> F08_Grid_list.GetData(F08_Grid_list.Row, F08_Grid_list.Col) Then
			End If
		End If

	End Sub
#End Region

#Region "DELキー処理"
	Private Sub F08_Grid_list_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F08_Grid_list.KeyDown
		Dim KeyCode As Integer
		KeyCode = eventArgs.KeyCode

		If KeyCode = System.Windows.Forms.Keys.Delete Then 'DELキーが押された場合

			Dim x As Integer
			Dim y As Integer
			Dim Start_y As Integer
			Dim End_y As Integer
			Dim Start_x As Integer
			Dim End_x As Integer
			Dim Rng As C1.Win.C1FlexGrid.CellRange
			Dim row_ck As Boolean
			Dim col_ck As Boolean

			' Row/RowSel and Col/ColSel are put in order so the loops run from the smaller to the
			' larger index whichever way the selection was dragged.
			If F08_Grid_list.Row < F08_Grid_list.RowSel Then
				Start_y = F08_Grid_list.Row     '選択開始行
				End_y = F08_Grid_list.RowSel    '選択終了行
				row_ck = True
			Else
				End_y = F08_Grid_list.Row       '選択開始行
				Start_y = F08_Grid_list.RowSel  '選択終了行
				row_ck = False
			End If

			If F08_Grid_list.Col < F08_Grid_list.ColSel Then
				Start_x = F08_Grid_list.Col     '選択開始列
				End_x = F08_Grid_list.ColSel    '選択終了列
				col_ck = True
			Else
				End_x = F08_Grid_list.Col       '選択開始列
				Start_x = F08_Grid_list.ColSel  '選択終了列
				col_ck = False
			End If

			' Indices below 2 are raised to 2 so rows and columns 0–1 are never cleared; for
			' example, a selection from row 0 to row 5 clears rows 2–5.
			If Start_y < 2 Then Start_y = 2
			If End_y < 2 Then End_y = 2
			If Start_x < 2 Then Start_x = 2
			If End_x < 2 Then End_x = 2

			For y = Start_y To End_y

				For x = Start_x To End_x
					Rng = F08_Grid_list.GetCellRange(y, x)

					' Only columns 3–7 can be cleared; any of those cells whose style background
					' is the calculation colour or &HC0C0C0 is skipped and left as it is.
					If x = 3 Or x = 4 Or x = 5 Or x = 6 Or x = 7 Then
						'６か月計算以外ならば
						If Rng.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(Grid_Color.Pr_Keisan_Color)) = False And _
							Rng.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(&HC0C0C0)) = False Then

							'Cellの内容をクリア
							F08_Grid_list.SetData(y, x, "")

							' Clearing the name also clears its columns 8 and 9, and clearing
							' column 6 also clears column 11, which StartEdit would otherwise copy
							' back into column 6.
							If x = 5 Then '項目名称コードのClear
								F08_Grid_list.SetData(y, 8, "")
								F08_Grid_list.SetData(y, 9, "")
							ElseIf x = 6 Then
								F08_Grid_list.SetData(y, 11, "")
							End If

							'データ更新
							F08_Kousin_Flg_Set(True)
							F03_Button_UpDate_リサイクル.Enabled = True
						End If
					End If

				Next

				' Each row in the range is rechecked after its cells are processed, even if
				' nothing in it was cleared.
				Call F08_Grid_Data_Chk_Row(y)

			Next

		End If

	End Sub
#End Region

#Region "1文字目制限処理"
	Private Sub F08_Grid_list_KeyPressEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles F08_Grid_list.KeyPressEdit
		' In the name column, every typed key except Enter and Escape is swallowed, so the value
		' can only come from the combo list set in BeforeEdit.
		If eventArgs.Col = 5 Then
			If Not eventArgs.KeyChar = Chr(System.Windows.Forms.Keys.Enter) And _
			   Not eventArgs.KeyChar = Chr(System.Windows.Forms.Keys.Escape) Then
				eventArgs.Handled = True
			End If
		End If
	End Sub
#End Region

#Region "フォーカス移動処理（Leave）Detail"
	Private Sub F08_Grid_list_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F08_Grid_list.Leave

		' When G_Grid_IsSelected_All returns -1 for rows 2 to the last row, leaving the grid
		' resets the cursor to cell 0,0. If G_Etc_Flg is set, that reset is skipped once and the
		' flag is cleared. Redraw is off during the four assignments.
		If CLS_03_ステージ用_リサイクル.G_Grid_IsSelected_All(F08_Grid_list, 2, F08_Grid_list.Rows.Count - 1) = -1 Then
			If G_Etc_Flg Then
				G_Etc_Flg = False
			Else
				F08_Grid_list.Redraw = False

				F08_Grid_list.Row = 0
				F08_Grid_list.RowSel = 0
				F08_Grid_list.Col = 0
				F08_Grid_list.ColSel = 0

				F08_Grid_list.Redraw = True
			End If
		End If
	End Sub
#End Region

#Region "セルのマウスダウンイベント"
	Private Sub F08_Grid_list_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F08_Grid_list.MouseDown
		Dim Rtn As Short
		Dim i As Integer
		Dim s_rno As Short
		Dim e_rno As Short
		Dim Key_Data As Integer

		' Key_Data is 1 for Shift and 2 for Control; with both held, Control wins because it is
		' tested second.
		If System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift Then
			Key_Data = 1
		End If
		If System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control Then
			Key_Data = 2
		End If

		If eventArgs.Clicks >= 2 Then
			If F08_Grid_list.MouseCol = 2 Or _
			  F08_Grid_list.MouseCol = 5 Then
				mouse_cliks = True
			End If
		End If

		Select Case eventArgs.Button
			Case System.Windows.Forms.MouseButtons.Left
				' A click on a fixed header row clears the cursor to 0,0 and disables row insert
				' and delete.
				If F08_Grid_list.MouseRow < F08_Grid_list.Rows.Fixed Then
					F08_Grid_list.Redraw = False

					F08_Grid_list.Row = 0
					F08_Grid_list.RowSel = 0
					F08_Grid_list.Col = 0
					F08_Grid_list.ColSel = 0

					F08_Grid_list.Redraw = True
					F03_Button_LineIns_リサイクル.Enabled = False '行挿入ボタンの制御
					F03_Button_LineDel_リサイクル.Enabled = False '行削除ボタンの制御
					Exit Sub
				End If

				Rtn = -1
				e_rno = -1
				s_rno = -1

				' G_Shift_Start_Row holds the row of the previous left click and is the anchor for
				' a Shift-click; for example, anchor 7 and a click on row 4 select rows 4–7. When
				' it is -1, only the clicked row is selected.
				Rtn = G_Shift_Start_Row
				' A click in the row-header columns selects whole rows and moves the cursor to
				' column 1.
				If F08_Grid_list.MouseCol <= F08_Grid_list.Cols.Fixed Then
					F08_Grid_list.Row = F08_Grid_list.MouseRow
					F08_Grid_list.Col = 1

					If Key_Data = 1 Then
						If Rtn = -1 Then
							s_rno = F08_Grid_list.MouseRow
							e_rno = F08_Grid_list.MouseRow
						Else
							If Rtn < F08_Grid_list.MouseRow Then
								s_rno = Rtn
								e_rno = F08_Grid_list.MouseRow
							Else
								s_rno = F08_Grid_list.MouseRow
								e_rno = Rtn
							End If
						End If

						For i = s_rno To e_rno
							F08_Grid_list.Rows(i).Selected = True
						Next i
					Else
						' Control adds the clicked row without clearing the others. A plain click
						' deselects rows 2 onward, selects only this row and enables the buttons;
						' the Shift and Control paths leave the buttons as they were.
						If Key_Data = 2 Then
							F08_Grid_list.Rows(F08_Grid_list.MouseRow).Selected = True
						Else

							For i = 2 To F08_Grid_list.Rows.Count - 1
								F08_Grid_list.Rows(i).Selected = False
							Next i

							F08_Grid_list.Rows(F08_Grid_list.MouseRow).Selected = True
							F03_Button_LineIns_リサイクル.Enabled = True  '行挿入ボタンの制御
							F03_Button_LineDel_リサイクル.Enabled = True  '行削除ボタンの制御
						End If
					End If
				Else
					' A click on a data column drops every row selection and disables row insert
					' and delete.
					For i = 2 To F08_Grid_list.Rows.Count - 1
						F08_Grid_list.Rows(i).Selected = False
					Next i

					F03_Button_LineIns_リサイクル.Enabled = False '行挿入ボタンの制御
					F03_Button_LineDel_リサイクル.Enabled = False '行削除ボタンの制御
				End If

				' These two values are read by the next Shift-click and by MouseUp.
				G_Shift_Start_Row = F08_Grid_list.MouseRow
				G_Select_Col = F08_Grid_list.MouseCol

			Case Else
		End Select
	End Sub
#End Region

#Region "セルのマウスアップイベント"
	Private Sub F08_Grid_list_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F08_Grid_list.MouseUp
		Dim S_Row As Short
		Dim E_Row As Short
		Dim i As Integer

		' Row selection by drag applies only when the press began in a header column, as recorded
		' by MouseDown, and the cursor is on a data row; the range Row..RowSel is selected in
		' either direction.
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Left AndAlso F08_Grid_list.Row >= F08_Grid_list.Rows.Fixed AndAlso G_Select_Col <= F08_Grid_list.Cols.Fixed Then

			If F08_Grid_list.Row < F08_Grid_list.RowSel Then
				S_Row = F08_Grid_list.Row
				E_Row = F08_Grid_list.RowSel
			Else
				S_Row = F08_Grid_list.RowSel
				E_Row = F08_Grid_list.Row
			End If

			For i = S_Row To E_Row
				F08_Grid_list.Rows(i).Selected = True
			Next i
			F03_Button_LineIns_リサイクル.Enabled = True    '行挿入ボタンの制御
			F03_Button_LineDel_リサイクル.Enabled = True    '行削除ボタンの制御
		End If

	End Sub
#End Region

#Region "セルの編集許可"
	Private Sub F08_Grid_list_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F08_Grid_list.StartEdit
		'２月２７日追加

		'確認欄が数字ならば
		'UPGRADE_WARNING: オブジェクト F08_Grid_list.GetData() の既定プロパティを解決できませんでした。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		If eventArgs.Col = 6 Then
			' When editing column 6 starts, a non-empty numeric value in column 11 is first copied
			' into the cell, so the edit begins from it.
			If Not IsNothing(F08_Grid_list.GetData(eventArgs.Row, 11)) Then
				If F08_Grid_list.GetData(eventArgs.Row, 11).ToString <> "" And IsNumeric(F08_Grid_list.GetData(eventArgs.Row, 11).ToString) Then
					F08_Grid_list.SetData(eventArgs.Row, eventArgs.Col, F08_Grid_list.GetData(eventArgs.Row, 11))
				End If
			End If
		End If

		'一覧の規定行、列より前の方の列へは編集を許可しない
		If eventArgs.Row < F08_Grid_list.Rows.Fixed Or eventArgs.Col <= F08_Grid_list.Cols.Fixed Then
			' The test uses <= Cols.Fixed, so with Cols.Fixed = 2, columns 0, 1 and 2 are all
			' refused.
			eventArgs.Cancel = True     ' 範囲外の時はキャンセル
		End If
	End Sub
#End Region
#End Region

End Class
