' Event handlers for a user control that edits product usage rows in a C1FlexGrid. The handlers
' share state in form fields. MouseDown records the clicked row and column in G_Shift_Start_Row
' and G_Select_Col, and MouseUp reads them back to decide row selection and whether the line
' insert and delete buttons are enabled. A double click on column 2 or 5 sets mouse_cliks, and the
' next BeforeEdit consumes it to cancel that edit. BeforeEdit saves the cell's prior values into
' G_BeforeEdit_* fields and picks a combo list or text editor for each column; Delete clears
' editable cells and rechecks each row.
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Partial Public Class F03_ステージ_使用
	Inherits System.Windows.Forms.UserControl

#Region "Windows フォーム デザイナで生成されたコード "
#End Region

    '製品データ情報
	'2008/06/03 訂正

	' グリッド行行選択開始位置
	' グリッド選択列

	'2008/06/04 解説以外の列の変更時のアップデートボタン使用初期化用

	' データＢＡａｃｋ用
	' 名称区分

	' 物性データ区分
	' 物性元単位

	'2010/08/23 名称ダブルクリックへキー時の無効処理

	Private Sub F03_Button_GuideIns_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_GuideIns_使用.Click

		Try
			' The product data is handed to the dialog and read back after ShowDialog returns, so
			' any edits made in the dialog replace Me.Product_Data.
			Dim Frm解説入力 As New F02_解説入力(Me.Name, Nothing)
			With Frm解説入力
				.Product_Data = Me.Product_Data
				.ShowDialog(Me)
				Me.Product_Data = .Product_Data
				.Dispose()
			End With
		Catch oExcept As Exception
			' Any failure is treated as fatal: the full exception text is shown and the UI
			' thread's message loop is stopped.
			Call Publication.EMsg.Eco_MsgBox_Cri(oExcept.ToString)
			System.Windows.Forms.Application.ExitThread()
			Exit Sub
		End Try
	End Sub

	Private Sub F06_Grid_list_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F06_Grid_list.BeforeEdit

		'----------------------------------------------------------------------
		'　2008/06/3　訂正
		'----------------------------------------------------------------------

		If mouse_cliks = True Then
			' The flag is reset here so it cancels only the single edit that the double click in
			' MouseDown started.
			mouse_cliks = False
			eventArgs.Cancel = True
			Return
		End If

		' ComboList is cleared first so that a list set for column 2 or 5 does not carry over to
		' the text columns.
		F06_Grid_list.ComboList = ""
		If eventArgs.Col = 2 Then
			' データ区分
			F06_Grid_list.ComboList = G_Butsu_DataKubun_List
			G_BeforeEdit_DataKubun = CStr(F06_Grid_list.GetData(eventArgs.Row, 2))
		ElseIf eventArgs.Col = 3 Then
			' 代項目
			' データＢＡｃｋ用
			G_BeforeEdit_Data = CStr(F06_Grid_list.GetData(eventArgs.Row, 3))

			' Columns 3, 4 and 7 share the tb1 editor, so its MaxLength must be set again on each
			' edit to the limit for that column.
			tb1.MaxLength = Publication.EcoItemInfo.G_Stage_Len.Data.DaiKoumoku
			F06_Grid_list.Cols(eventArgs.Col).Editor = tb1


		ElseIf eventArgs.Col = 4 Then
			'中項目
			' データＢＡｃｋ用
			G_BeforeEdit_Data = CStr(F06_Grid_list.GetData(eventArgs.Row, 4))
			tb1.MaxLength = Publication.EcoItemInfo.G_Stage_Len.Data.ChuKoumoku
			F06_Grid_list.Cols(eventArgs.Col).Editor = tb1

		ElseIf eventArgs.Col = 5 Then
			' 名称区分
			G_BeforeEdit_Meisyou = ""
			G_BeforeEdit_MeisyouKubun = ""
			G_BeforeEdit_MeisyouKey = ""

			G_BeforeEdit_Meisyou = CStr(F06_Grid_list.GetData(eventArgs.Row, 5))
			' Columns 8 and 9 hold the classification and key that go with the name in column 5;
			' they are saved together so all three can be restored.
			G_BeforeEdit_MeisyouKubun = CStr(F06_Grid_list.GetData(eventArgs.Row, 8))
			G_BeforeEdit_MeisyouKey = CStr(F06_Grid_list.GetData(eventArgs.Row, 9))
			F06_Grid_list.ComboList = G_Butsu_Gentani_List

		ElseIf eventArgs.Col = 6 Then
			' 名称
			' データＢＡｃｋ用
			F06_Grid_list.ImeMode = System.Windows.Forms.ImeMode.Off
			' Column 6 uses the separate tb2 editor with IME turned off.
			F06_Grid_list.Cols(eventArgs.Col).Editor = tb2
			G_BeforeEdit_Data = CStr(F06_Grid_list.GetData(eventArgs.Row, 6))
		ElseIf eventArgs.Col = 7 Then
			' 詳細

			' データＢＡｃｋ用
			G_BeforeEdit_Data = CStr(F06_Grid_list.GetData(eventArgs.Row, 7))

			tb1.MaxLength = Publication.EcoItemInfo.G_Stage_Len.Data.Kobetsu
			F06_Grid_list.Cols(eventArgs.Col).Editor = tb1
		End If



	End Sub


	Private Sub F06_Grid_list_ChangeEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F06_Grid_list.ChangeEdit

		' グリッドの名称が変更された場合

		If F06_Grid_list.Col = 5 Then
			If F06_Grid_list.Editor.Text <> F06_Grid_list.GetData(F06_Grid_list.Row, F06_Grid_list.Col) Then
			End If
		End If

	End Sub

	Private Sub F06_Grid_list_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F06_Grid_list.KeyDown
		Dim Stt_Col As Integer ' 範囲設定開始位置（列）
		Dim End_Col As Integer ' 範囲設定終了位置（列）
		Dim Drw_Flg As Boolean
		Dim Stt_Row As Integer ' 範囲設定開始位置（行）
		Dim End_Row As Integer ' 範囲設定終了位置（行）
		Dim Drw_Flg2 As Boolean
		Dim Forwork_Rg As C1.Win.C1FlexGrid.CellRange
		Dim tes_flg As Boolean
		Dim Temp_Stt_Row As Integer
		Dim Temp_Stt_Col As Integer
		' Delete clears the selected block. Row/RowSel and Col/ColSel are ordered so the loops run
		' from low to high, then clamped to at least 2. For example, Row=5 and RowSel=1 give rows
		' 1..5, clamped to 2..5.
		If eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then
			If F06_Grid_list.Row < F06_Grid_list.RowSel Then
				Stt_Row = F06_Grid_list.Row
				End_Row = F06_Grid_list.RowSel
				Drw_Flg2 = True
			Else
				End_Row = F06_Grid_list.Row
				Stt_Row = F06_Grid_list.RowSel
				Drw_Flg2 = False
			End If
			' 2－3
			' 開始列が終了列の下の場合、入れ替え
			If F06_Grid_list.Col < F06_Grid_list.ColSel Then
				Stt_Col = F06_Grid_list.Col
				End_Col = F06_Grid_list.ColSel
				Drw_Flg = True
			Else
				End_Col = F06_Grid_list.Col
				Stt_Col = F06_Grid_list.ColSel
				Drw_Flg = False
			End If
			' 2－3
			' 開始行
			If Stt_Row < 2 Then
				Stt_Row = 2
			End If
			' 2－3
			' 開始列
			If Stt_Col < 2 Then
				Stt_Col = 2
			End If
			' 2－3
			' 終了行
			If End_Row < 2 Then
				End_Row = 2
			End If
			' 2－3
			' 終了列
			If End_Col < 2 Then
				End_Col = 2
			End If

			For Temp_Stt_Row = Stt_Row To End_Row
				For Temp_Stt_Col = Stt_Col To End_Col
					Forwork_Rg = F06_Grid_list.GetCellRange(Temp_Stt_Row, Temp_Stt_Col)

					' Only columns 3 to 7 can be cleared, so column 2 stays untouched even when it
					' lies inside the selected range.
					tes_flg = Temp_Stt_Col = 3 Or Temp_Stt_Col = 4 Or Temp_Stt_Col = 5 Or Temp_Stt_Col = 6 Or Temp_Stt_Col = 7


					' Cells shaded with the calculation colour or with grey &HC0C0C0 are skipped,
					' so those cells keep their contents.
					If (tes_flg And Not Forwork_Rg.StyleNew.BackColor.Equals(ColorTranslator.FromOle(Grid_Color.Pr_Keisan_Color))) And (Not Forwork_Rg.StyleNew.BackColor.Equals(ColorTranslator.FromOle(&HC0C0C0))) Then
						F06_Grid_list.SetData(Temp_Stt_Row, Temp_Stt_Col, "")

						If Temp_Stt_Col = 5 Then
							' Clearing the name in column 5 also clears its classification and key
							' in columns 8 and 9, matching the three values saved in BeforeEdit.
							F06_Grid_list.SetData(Temp_Stt_Row, 8, "")
							F06_Grid_list.SetData(Temp_Stt_Row, 9, "")

						ElseIf Temp_Stt_Col = 6 Then
							' Column 11 is the value that StartEdit copies into column 6, so it is
							' cleared together with column 6.
							F06_Grid_list.SetData(Temp_Stt_Row, 11, "")
						End If

						' Each cleared cell marks the data as changed and enables the update
						' button.
						Call F06_Kousin_Flg_Set(True)
						F03_Button_UpDate_使用.Enabled = True

					End If
				Next

				' Called once per row after all its columns are processed, including rows where
				' nothing was cleared.
				Call F06_Grid_Data_Chk_Row(Temp_Stt_Row)

			Next

		End If
	End Sub


	''' <summary>
	''' In column 5 every key except Enter and Esc is swallowed, so a value can only come from the
	''' combo list while the edit can still be committed or cancelled.
	''' </summary>
	Private Sub F06_Grid_list_KeyPressEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles F06_Grid_list.KeyPressEdit

		' 2008/06/3  訂正-----------------------------------------------------
		If eventArgs.Col = 5 And Not CStr(eventArgs.KeyChar) = vbCr And Not CStr(eventArgs.KeyChar) = Chr(27) Then
			' -----------------------------------------------------End
			eventArgs.Handled = True
		End If

	End Sub
	Private Sub F06_Grid_list_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F06_Grid_list.Leave
		Dim W_IsAllSelected As Short

		' The -1 result is what triggers resetting the cursor when focus leaves the grid.
		W_IsAllSelected = C03ステージ使用.G_Grid_IsSelected_All(F06_Grid_list, 2, F06_Grid_list.Rows.Count - 1)
		If W_IsAllSelected = -1 Then

			' G_Etc_Flg skips the reset once and is cleared, so the next Leave resets normally.
			If G_Etc_Flg = True Then
				G_Etc_Flg = False
				Exit Sub
			End If

			' Redraw is turned off while Row, RowSel, Col and ColSel move to 0, so the grid
			' repaints only once.
			Me.F06_Grid_list.Redraw = False

			Me.F06_Grid_list.Row = 0
			Me.F06_Grid_list.RowSel = 0
			Me.F06_Grid_list.Col = 0
			Me.F06_Grid_list.ColSel = 0
			Me.F06_Grid_list.Redraw = True
		End If

	End Sub
	Private Sub F06_Grid_list_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F06_Grid_list.MouseDown

		Dim i As Short  '
		Dim StartRow As Short    ' 範囲選択開始位置（行）
		Dim EndRow As Short      ' 範囲選択終了位置（行）
		Dim W_KeyFlag As Integer

		' SHIFTキーの場合
		If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
			W_KeyFlag = 1
		End If
		' CTRLキーの場合
		If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
			' Checked after Shift, so when both keys are held the Ctrl behaviour wins.
			W_KeyFlag = 2
		End If

		'2010/08/23-------------------------------------------begin

		If eventArgs.Clicks >= 2 AndAlso (F06_Grid_list.MouseCol = 2 Or F06_Grid_list.MouseCol = 5) Then


			' Set before the button check, so even a non-left double click on column 2 or 5
			' cancels the next edit.
			mouse_cliks = True

		End If

		'-----------------------------------------------------------end

		' マウスの左ボタン以外の場合
		If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then
			Exit Sub
		End If

		' ヘッダの場合
		If F06_Grid_list.MouseRow < F06_Grid_list.Rows.Fixed Then
			' A click on a fixed header row moves the cursor to 0,0 and disables line insert and
			' delete.
			Me.F06_Grid_list.Redraw = False
			Me.F06_Grid_list.Row = 0
			Me.F06_Grid_list.RowSel = 0
			Me.F06_Grid_list.Col = 0
			Me.F06_Grid_list.ColSel = 0
			Me.F06_Grid_list.Redraw = True


			Me.F03_Button_LineIns_使用.Enabled = False
			Me.F03_Button_LineDel_使用.Enabled = False
			Exit Sub
		End If

		StartRow = -1
		EndRow = -1

		' グルーピング時に使用した開始ROw
		i = -1
		Dim tmp_Row As Integer

		' Holds the row from the previous MouseDown, which is the anchor for a Shift range.
		i = G_Shift_Start_Row

		' 列ヘッダの場合
		If F06_Grid_list.MouseCol <= F06_Grid_list.Cols.Fixed Then
			' Clicks at or left of the last fixed column act as row-header clicks and select whole
			' rows.
			F06_Grid_list.Row = F06_Grid_list.MouseRow
			' 2－3
			' 行ヘッダ選択の場合、列＝１とする
			F06_Grid_list.Col = 1
			' SHIFTキーの場合
			If W_KeyFlag = 1 Then
				If i = -1 Then
					' ShIFTキーでG_Shift_Start_Rowが-1の時
					StartRow = CShort(F06_Grid_list.MouseRow)
					EndRow = CShort(F06_Grid_list.MouseRow)
				Else
					' The range is ordered from the lower row to the higher. For example, with an
					' anchor of 7 and a Shift click on row 3, rows 3 to 7 are selected.
					If i < F06_Grid_list.MouseRow Then
						StartRow = i
						EndRow = CShort(F06_Grid_list.MouseRow)
					Else
						StartRow = CShort(F06_Grid_list.MouseRow)
						EndRow = i
					End If
				End If
				' 範囲選択
				For tmp_Row = StartRow To EndRow
					F06_Grid_list.Rows(tmp_Row).Selected = True
				Next
			ElseIf W_KeyFlag = 2 Then
				' CTRLキーの場合
				' 指定した行を選択
				F06_Grid_list.Rows(F06_Grid_list.MouseRow).Selected = True
			Else
				' 以外の場合

				For tmp_Row = 2 To F06_Grid_list.Rows.Count - 1
					' 範囲選択

					F06_Grid_list.Rows(tmp_Row).Selected = False

				Next

				' A plain click first deselects every data row from 2 onward, so only this row
				' stays selected; only this branch enables the line buttons here.
				F06_Grid_list.Rows(F06_Grid_list.MouseRow).Selected = True
				Me.F03_Button_LineIns_使用.Enabled = True
				Me.F03_Button_LineDel_使用.Enabled = True
			End If
		Else

			' A click in a data column drops any whole-row selection and disables line insert and
			' delete.
			For tmp_Row = 2 To F06_Grid_list.Rows.Count - 1
				' 範囲選択
				F06_Grid_list.Rows(tmp_Row).Selected = False

			Next

			' 挿入から選択
			Me.F03_Button_LineIns_使用.Enabled = False
			Me.F03_Button_LineDel_使用.Enabled = False

		End If
		' 選択等（消去、コピー、貼付）に使用する
		G_Shift_Start_Row = CShort(F06_Grid_list.MouseRow)
		' Stored for MouseUp, which decides from these whether whole rows were picked.
		G_Select_Col = CShort(F06_Grid_list.MouseCol)

	End Sub


	Private Sub F06_Grid_list_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F06_Grid_list.MouseUp

		' マウスの左ボタンの場合
		If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then
			Exit Sub
		End If

		' グリッド行行選択開始位置＝<固定行数のばあい
		If G_Shift_Start_Row < F06_Grid_list.Rows.Fixed Then
			Me.F06_Grid_list.Redraw = False
			Me.F06_Grid_list.Row = 0
			Me.F06_Grid_list.RowSel = 0
			Me.F06_Grid_list.Col = 0
			Me.F06_Grid_list.ColSel = 0
			Me.F06_Grid_list.Redraw = True

			Me.F03_Button_LineIns_使用.Enabled = False
			Me.F03_Button_LineDel_使用.Enabled = False
		Else
			' A press in a data column leaves the line buttons disabled.
			If G_Select_Col > F06_Grid_list.Cols.Fixed Then
				Me.F03_Button_LineIns_使用.Enabled = False
				Me.F03_Button_LineDel_使用.Enabled = False
			Else

				Dim i As Integer
				Dim sta_row As Short
				Dim end_row As Short
				' Dragging down the row header selects every row between Row and RowSel in either
				' direction, then enables line insert and delete.
				If F06_Grid_list.Row < F06_Grid_list.RowSel Then
					sta_row = CShort(F06_Grid_list.Row)
					end_row = CShort(F06_Grid_list.RowSel)
				Else
					sta_row = CShort(F06_Grid_list.RowSel)
					end_row = CShort(F06_Grid_list.Row)

				End If
				' 範囲選択
				For i = sta_row To end_row
					F06_Grid_list.Rows(i).Selected = True
				Next
				' 挿入から選択
				Me.F03_Button_LineIns_使用.Enabled = True
				Me.F03_Button_LineDel_使用.Enabled = True
			End If
		End If

	End Sub


	Private Sub F06_Grid_list_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F06_Grid_list.StartEdit

		'元単位
		If eventArgs.Col = 6 Then
			' Before column 6 is edited, a non-empty numeric value in column 11 replaces the cell,
			' so the editor starts from that number rather than the displayed text.
			If Not IsNothing(F06_Grid_list.GetData(eventArgs.Row, 11)) Then
				If Not F06_Grid_list.GetData(eventArgs.Row, 11).ToString = "" Then
					If IsNumeric(F06_Grid_list.GetData(eventArgs.Row, 11).ToString) Then

						F06_Grid_list.SetData(eventArgs.Row, eventArgs.Col, F06_Grid_list.GetData(eventArgs.Row, 11))
					End If
				End If
			End If
		End If

		'ヘッダーの場合は編集中止 2008/07/15 追加
		If eventArgs.Row < F06_Grid_list.Rows.Fixed Or eventArgs.Col <= F06_Grid_list.Cols.Fixed Then

			' Editing is cancelled for fixed header rows and for columns up to the last fixed
			' column.
			eventArgs.Cancel = True

		End If

	End Sub


End Class
