' Handles the events of two grids on the manufacturing-site control: the site-discharge grid (grid
' number 3) and the product-list grid (grid number 4). The discharge grid's handlers only clear
' selections in the other grids and pass the event to the shared F04_2_3_* routines with grid
' number 3. The product-list grid is handled here in full: it keeps its column widths and column
' selection in step with F04_Grid_Sehin_N_S_6, uses row 1 as a per-column "1" marker that enables
' the LineIns_T/LineDel_T buttons, and reruns the allocation and total calculations after edits or
' deletes in data rows. ValidateEdit_cancel, G_DBl_Resize_Flg, G_Shift_Start_Col and
' F04_Grid_製品一覧_MouseDown_Flg carry state from one event to the next.
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1FlexGrid
Partial Public Class F03_製造サイト用
	Inherits System.Windows.Forms.UserControl
	''' <summary>
	''' Grid numbers of F04_Grid_Select_Release: 1 配分一覧, 2 サイト消耗, 3 サイト排出, 4 製品一覧, 5 製品合計, 6 Sehin_N_S_6.
	''' </summary>
	Private Enum C03_Element
		''' <summary>
		''' The member names are one lower than the grid numbers they hold, so the discharge grid
		''' (3) is GRID2 and the product list (4) is GRID3; each MouseDown handler releases every
		''' member except its own grid's.
		''' </summary>
		DG_SH = 1
		GRID1 = 2
		GRID2 = 3
		GRID3 = 4
		GRID4 = 5
		GRID5 = 6
	End Enum
	
	'製造サイト用クラス
	
    'データグリッドのリサイズフラグ ON=ダブルクリック
	
	
    'グリッド編集用テキストボックス

	
	
	
	'ValidateEditイベントキャンセル用フラグ
	
	'シフトキーの初期地点
	'複数行選択時は常にコントロールキーが押されてるのと同等らしい

	
	Private Sub F03_サイト排出Grid_ChangeEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_サイト排出Grid.ChangeEdit
        ' Cleared first so that a flag left over from an earlier edit cannot cancel this one;
        ' ChangeEdit then sets it to whatever the shared check returns.
        ValidateEdit_cancel = False
		
		ValidateEdit_cancel = F04_2_3_ChangeEdit(3, F03_サイト排出Grid)
		
	End Sub
	
	Private Sub F03_サイト排出Grid_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_サイト排出Grid.Enter
        Call Active_Grid_No_Set(3)
	End Sub
	
	Private Sub F03_サイト排出Grid_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_サイト排出Grid.Leave
		
		Call F04_2_3_LostFoucs(F03_サイト排出Grid)
		
	End Sub
	
	Private Sub F03_サイト排出Grid_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_サイト排出Grid.MouseDown
		
		Dim Shift As Integer '非対応
		' Shift becomes 1 for Ctrl and 2 for Shift; the Shift test runs second, so it wins when
		' both keys are held.
		If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then Shift = 1
		If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then Shift = 2
		
		'別のグリッドを解除

		Call F04_Grid_Select_Release(C03_Element.GRID1)
		Call F04_Grid_Select_Release(C03_Element.DG_SH)
		Call F04_Grid_Select_Release(C03_Element.GRID3)
		Call F04_Grid_Select_Release(C03_Element.GRID4)
		Call F04_Grid_Select_Release(C03_Element.GRID5)
		
		' Integer division of MouseButtons by &H100000 gives 1 for Left, 2 for Right and 4 for
		' Middle, the button codes the shared routine expects.
		Call F04_2_3_MouseDown(3, F03_サイト排出Grid, CStr(eventArgs.Button \ &H100000), Shift)
	End Sub
	
	Private Sub F03_サイト排出Grid_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_サイト排出Grid.MouseUp
		Call F04_2_3_MouseUp(3, F03_サイト排出Grid, CStr(eventArgs.Button \ &H100000))
	End Sub
	
	Private Sub F03_サイト排出Grid_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_サイト排出Grid.StartEdit
		eventArgs.Cancel = F04_2_3_StartEdit(3, F03_サイト排出Grid, eventArgs.Row, eventArgs.Col)
	End Sub
	
	Private Sub F03_サイト排出Grid_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F03_サイト排出Grid.ValidateEdit
		
		' The flag set in ChangeEdit cancels only one validation and is then reset, so the next
		' ValidateEdit runs the normal check.
		If ValidateEdit_cancel = True Then
			eventArgs.Cancel = True
			ValidateEdit_cancel = False
			Exit Sub
		End If
		
		eventArgs.Cancel = F04_2_3_ValidateEdit(3, F03_サイト排出Grid, eventArgs.Row, eventArgs.Col)
	End Sub
	
	Private Sub F04_Grid_製品一覧_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_製品一覧.AfterEdit
        
		
		'配分の再計算
		If eventArgs.Row > 6 Then
			
			' Data rows start at row 7, so only edits there recalculate; row 7 is passed to
			' F04_Haibun_Grid_Chk as index 0.
			F04_DHDetail_Requery(eventArgs.Row)
            Call F04_Calc_All_Requery(0, -1)
			
			'配分
			Call F04_Haibun_Grid_Chk(eventArgs.Row - 7)
			
		End If
		
		
		' Runs for any edited row, including the name row and other rows above the data.
		Call F04_Seihin_Grid_Chk(eventArgs.Col)
		
		' Puts the cursor back on the edited cell after the recalculation calls.
		F04_Grid_製品一覧.Row = eventArgs.Row
		F04_Grid_製品一覧.Col = eventArgs.Col
		
		
	End Sub
	
	Private Sub F04_Grid_製品一覧_AfterResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_製品一覧.AfterResizeColumn
		
		'ダブルクリックリサイズのとき。
		'全カラムを一番広いカラムに広げる
		If G_DBl_Resize_Flg = True Then
			' On a double-click resize the column takes the larger of its current width and the
			' autosized width of the same column in F04_Grid_Sehin_N_S_6; for example 80 and 120
			' give 120.
			F04_Grid_製品一覧.Redraw = False
			F04_Grid_Sehin_N_S_6.Redraw = False
			Dim L_Long_1 As Integer
			Dim L_Long_2 As Integer
			L_Long_1 = F04_Grid_製品一覧.Cols(eventArgs.Col).Width
			
			F04_Grid_Sehin_N_S_6.AutoSizeCols(eventArgs.Col, eventArgs.Col, 0)
			
			L_Long_2 = F04_Grid_Sehin_N_S_6.Cols(eventArgs.Col).Width
			Dim L_Long_3 As Integer
			L_Long_3 = 0
			
			If L_Long_1 > L_Long_2 Then
				L_Long_3 = L_Long_1
			Else
				L_Long_3 = L_Long_2
			End If
			
			F04_Grid_製品一覧.Cols(eventArgs.Col).Width = L_Long_3
			
			F04_Grid_製品一覧.Redraw = True
			F04_Grid_Sehin_N_S_6.Redraw = True
		End If
		
		'幅調整用グリッドには常に合わせる
		F04_Grid_Sehin_N_S_6.Cols(eventArgs.Col).Width = F04_Grid_製品一覧.Cols(eventArgs.Col).Width
		
	End Sub
	
	Private Sub F04_Grid_製品一覧_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_製品一覧.BeforeEdit
		
		' Row 5 is the name row and uses tb1, limited to the product-name length. Rows from 6 use
		' tb2 with IME off. Rows above 5 set tb1's MaxLength back to 0, so the name limit does not
		' stay on the shared editor.
		If eventArgs.Row = 5 Then
			
			tb1.MaxLength = Publication.EcoItemInfo.G_Site_Len.Data.Seihin_Name
			F04_Grid_製品一覧.Cols(eventArgs.Col).Editor = tb1
            
		ElseIf eventArgs.Row > 5 Then
			F04_Grid_製品一覧.ImeMode = System.Windows.Forms.ImeMode.Off
			F04_Grid_製品一覧.Cols(eventArgs.Col).Editor = tb2
		Else
			tb1.MaxLength = 0
			F04_Grid_製品一覧.Cols(eventArgs.Col).Editor = tb1
		End If
	End Sub
	
	Private Sub F04_Grid_製品一覧_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles F04_Grid_製品一覧.BeforeMouseDown
		'名称ならば5段目まで固定
		If F04_Grid_製品一覧.MouseRow = 5 Then
			
			' Row 5 is normally fixed (Fixed = 6 covers rows 0 to 5). Dropping to 4 lets a click
			' on the name row select and edit it; BeforeScroll and MouseDown set the count back to
			' 6.
			F04_Grid_製品一覧.Rows.Fixed = 4
		End If
		F04_Grid_製品一覧.Col = F04_Grid_製品一覧.MouseCol
	End Sub
	
	Private Sub F04_Grid_製品一覧_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F04_Grid_製品一覧.BeforeScroll
		'編集中は自動スクロールを禁止(サイズ補正)
		If F04_Grid_製品一覧.Editor Is Nothing = False Or F04_Grid_Sehin_N_S_6.Editor Is Nothing = False Then
			' A scroll is blocked only while either grid has an open editor and the scroll would
			' move the top row or the left column.
			If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
				eventArgs.Cancel = True
			End If
		End If
		
		' Runs even when the scroll is cancelled, so a row 5 that was unfixed by BeforeMouseDown
		' is fixed again.
		F04_Grid_製品一覧.Rows.Fixed = 6
	End Sub
	
	Private Sub F04_Grid_製品一覧_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_製品一覧.BeforeResizeColumn
		'これが無いとエラーメッセージが表示される。
		G_DBl_Resize_Flg = False
		'同様に編集中はサイズ変更禁止(サイズ補正)
		If F04_Grid_製品一覧.Editor Is Nothing = False Or F04_Grid_Sehin_N_S_6.Editor Is Nothing = False Then
			' Column resizing is blocked while either grid is editing, for the same reason as
			' scrolling.
			eventArgs.Cancel = True
		End If
		
	End Sub
	
	Private Sub F04_Grid_製品一覧_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Grid_製品一覧.DoubleClick
		' Only sets the flag; AfterResizeColumn treats a resize as a double-click widen only if
		' this has set the flag after BeforeResizeColumn cleared it.
		G_DBl_Resize_Flg = True
	End Sub
	
	Private Sub F04_Grid_製品一覧_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Grid_製品一覧.Enter
        Call Active_Grid_No_Set(4)
	End Sub
	
	Private Sub F04_Grid_製品一覧_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F04_Grid_製品一覧.KeyDown
		Dim Row, Col As Integer
		Dim EndCol, EndRow As Integer
		Dim StartCol, startRow As Integer
		Dim ColFlg, RowFlg As Boolean
		
		' The selection is put in top-to-bottom and left-to-right order, then limited to rows from
		' 5 and columns from 1. For example, rows 8 to 2 and columns 3 to 0 become rows 5 to 8 and
		' columns 1 to 3.
		If eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then
			
			If F04_Grid_製品一覧.Row < F04_Grid_製品一覧.RowSel Then
				startRow = F04_Grid_製品一覧.Row
				EndRow = F04_Grid_製品一覧.RowSel
				RowFlg = True
			Else
				EndRow = F04_Grid_製品一覧.Row
				startRow = F04_Grid_製品一覧.RowSel
				RowFlg = False
			End If
			
			If F04_Grid_製品一覧.Col < F04_Grid_製品一覧.ColSel Then
				StartCol = F04_Grid_製品一覧.Col
				EndCol = F04_Grid_製品一覧.ColSel
				ColFlg = True
			Else
				EndCol = F04_Grid_製品一覧.Col
				StartCol = F04_Grid_製品一覧.ColSel
				ColFlg = False
			End If
			
			If startRow < 5 Then
				startRow = 5
			End If
			
			If EndRow < 5 Then
				EndRow = 5
			End If
			
			If StartCol < 1 Then
				StartCol = 1
			End If
			
			If EndCol < 1 Then
				EndCol = 1
			End If
			
			For Row = startRow To EndRow
				
				For Col = StartCol To EndCol
					
					If Row >= 5 Then
						F04_Grid_製品一覧.SetData(Row, Col, "")
                    End If

                    ' F04_Seihin_Grid_Chk runs for each cleared cell, so a column is checked once
                    ' for every row in the range.
                    Call F04_Seihin_Grid_Chk(Col)
				Next Col
				
				' Only data rows (from 7) rerun the value fetch, detail requery and totals, once
				' per row.
				If Row >= 7 Then
                    Call F04_Calc_ValGet(0)
                    F04_DHDetail_Requery(Row)
                    Call F04_Calc_All_Requery(0, -1)
				End If
			Next Row
			
			
            ' The update flag is set after any Delete, even when no cell held a value.
            F04_Update_Flg_On()
		End If
		
	End Sub
	
	Private Sub F04_Grid_製品一覧_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Grid_製品一覧.Leave
		
		' The cursor is kept if any data row from 7 is selected or a column is selected. Otherwise
		' the cursor goes back to cell 0,0 and the grid's selection is released.
		If C03製造サイト用.G_Grid_IsSelected_All(F04_Grid_製品一覧, 7, F04_Grid_製品一覧.Rows.Count - 1) <> -1 Then Exit Sub
        If F04_IsSelected_Col(1, F04_Grid_製品一覧, -1, False) = True Then Exit Sub
		
		F04_Grid_製品一覧.Row = 0
		F04_Grid_製品一覧.RowSel = 0
		F04_Grid_製品一覧.Col = 0
		F04_Grid_製品一覧.ColSel = 0
		Call F04_Grid_Select_Release(C03_Element.GRID3)
		F04_Grid_製品一覧.Redraw = True
	End Sub
	
	Private Sub F04_Grid_製品一覧_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F04_Grid_製品一覧.MouseMove
		
		Dim Col As Integer
		
		If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub
		
		
		' F04_Grid_製品一覧_MouseDown_Flg is set only by a left-button press in the header rows, so
		' dragging widens a column selection and never a cell selection.
		If F04_Grid_製品一覧_MouseDown_Flg = True Then
			'選択列を合致させる
			F04_Grid_Sehin_N_S_6.Redraw = False
			' Copies the dragged column range onto row 1 of the width grid and writes "1" into row
			' 1 of this grid for each column in the range.
			F04_Grid_Sehin_N_S_6.Row = 1
			F04_Grid_Sehin_N_S_6.RowSel = 1
			F04_Grid_Sehin_N_S_6.Col = F04_Grid_製品一覧.Col
			F04_Grid_Sehin_N_S_6.ColSel = F04_Grid_製品一覧.ColSel
			F04_Grid_Sehin_N_S_6.Redraw = True
			
			Dim Start_Col, End_Col As Short
			If F04_Grid_製品一覧.Col < F04_Grid_製品一覧.ColSel Then
				Start_Col = F04_Grid_製品一覧.Col
				End_Col = F04_Grid_製品一覧.ColSel
			Else
				Start_Col = F04_Grid_製品一覧.ColSel
				End_Col = F04_Grid_製品一覧.Col
			End If
			For Col = Start_Col To End_Col
				If Col >= Start_Col And Col <= End_Col Then
					F04_Grid_製品一覧.SetData(1, Col, "1")
				Else
					F04_Grid_製品一覧.SetData(1, Col, "")
				End If
			Next 
		End If
	End Sub
	
	Private Sub F04_Grid_製品一覧_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F04_Grid_製品一覧.MouseDown
		Dim Shift As Integer '非対応
		Dim Col As Integer
		Dim Start_Col, End_Col, Respons As Short
		
		' A click with the cursor below row 5 fixes row 5 again, undoing a BeforeMouseDown change
		' to 4.
		If F04_Grid_製品一覧.Row > 5 Then
			F04_Grid_製品一覧.Rows.Fixed = 6
		End If
		
		' Only Ctrl is read here, so Shift = 1 means a Ctrl-click.
		If (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then Shift = 1
		
		Call F04_Grid_Select_Release(C03_Element.GRID1)
		Call F04_Grid_Select_Release(C03_Element.DG_SH)
		Call F04_Grid_Select_Release(C03_Element.GRID2)
		Call F04_Grid_Select_Release(C03_Element.GRID4)
		Call F04_Grid_Select_Release(C03_Element.GRID5)
		
		
		
		'マウスダウンフラグ解除
		F04_Grid_製品一覧_MouseDown_Flg = False
		
		If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub
		If F04_Grid_製品一覧.MouseRow = -1 Or F04_Grid_製品一覧.MouseCol = -1 Then Exit Sub
		
		' Both button pairs are disabled on every left click; MouseUp enables the T pair again if
		' row 1 still marks a column.
		If F03_Button_LineIns_製造サイト.Enabled = True Then
			F03_Button_LineIns_製造サイト.Enabled = False
			F03_Button_LineDel_製造サイト.Enabled = False
		End If
		If F03_Button_LineIns_T_製造サイト.Enabled = True Then
			F03_Button_LineIns_T_製造サイト.Enabled = False
			F03_Button_LineDel_T_製造サイト.Enabled = False
		End If
		
		
		Start_Col = -1
		End_Col = -1
		Respons = -1
		
		Start_Col = G_Shift_Start_Col
		
		' Clicks from row 0 up to the row index Rows.Fixed count as column-header clicks; with 6
		' fixed rows that is rows 0 to 6.
		If F04_Grid_製品一覧.MouseRow <= F04_Grid_製品一覧.Rows.Fixed Then
			
			If Shift = 1 Then
				Call F04_Grid_Select_Release(0)
				
				' A Ctrl-click selects the range between the anchor and the clicked column in
				' either order. For example, anchor 6 and click 3 are swapped to select columns 3
				' to 6. With no anchor (-1), only the clicked column is selected.
				If Start_Col = -1 Then
					Start_Col = F04_Grid_製品一覧.MouseCol
					End_Col = F04_Grid_製品一覧.MouseCol
				ElseIf Start_Col < F04_Grid_製品一覧.MouseCol Then 
					End_Col = F04_Grid_製品一覧.MouseCol
				Else
					End_Col = Start_Col
					Start_Col = F04_Grid_製品一覧.MouseCol
				End If
				
				For Col = Start_Col To End_Col
					F04_Grid_製品一覧.Cols(Col).Selected = True
					F04_Grid_Sehin_N_S_6.Cols(Col).Selected = True
				Next Col
				
				For Col = Start_Col To End_Col
					If Col >= Start_Col And Col <= End_Col Then
						F04_Grid_製品一覧.SetData(1, Col, "1")
					Else
						F04_Grid_製品一覧.SetData(1, Col, "")
					End If
				Next Col
			Else
				' A plain header click selects just one column and clears the row-1 marks of every
				' other column.
				Call F04_Grid_Select_Release(4)
				F04_Grid_製品一覧.Cols(F04_Grid_製品一覧.MouseCol).Selected = True
				F04_Grid_Sehin_N_S_6.Cols(F04_Grid_製品一覧.MouseCol).Selected = True
				For Col = 1 To F04_Grid_製品一覧.Cols.Count - 1
					If Col = F04_Grid_製品一覧.MouseCol Then
						F04_Grid_製品一覧.SetData(1, Col, "1")
					Else
						F04_Grid_製品一覧.SetData(1, Col, "")
					End If
				Next Col
			End If
			
			'マウスダウンフラグ
			F04_Grid_製品一覧_MouseDown_Flg = True
			
		Else
			
			' A click in a data cell only moves the cursor; the width grid follows on row 0 and
			' the same column.
			Call F04_Grid_Select_Release(4)
			F04_Grid_製品一覧.Row = F04_Grid_製品一覧.MouseRow
			F04_Grid_製品一覧.Col = F04_Grid_製品一覧.MouseCol
			F04_Grid_Sehin_N_S_6.Row = 0
			F04_Grid_Sehin_N_S_6.Col = F04_Grid_製品一覧.Col
		End If
		
		
		
		' Ctrl-clicks leave the anchor unchanged, so several Ctrl-clicks all extend the range from
		' the last plain click.
		If Shift <> 1 Then
			G_Shift_Start_Col = F04_Grid_製品一覧.MouseCol
		End If
		
		G_Select_Row = F04_Grid_製品一覧.MouseRow
	End Sub
	
	Private Sub F04_Grid_製品一覧_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F04_Grid_製品一覧.MouseUp
		Dim I As Integer
		Dim flg As Boolean
		
		
		' A "1" in row 1 of any column enables the product-list insert and delete buttons; with no
		' marks, both are disabled.
		flg = False
		For I = 1 To F04_Grid_製品一覧.Cols.Count - 1
			If F04_Grid_製品一覧.GetData(1, I) = "1" Then
				flg = True
			End If
		Next 
		
		If flg = True Then
			F03_Button_LineIns_T_製造サイト.Enabled = True
			F03_Button_LineDel_T_製造サイト.Enabled = True
		Else
			F03_Button_LineIns_T_製造サイト.Enabled = False
			F03_Button_LineDel_T_製造サイト.Enabled = False
		End If
		
		
	End Sub
	
	Private Sub F04_Grid_製品一覧_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Grid_製品一覧.RowColChange
		
		' Data rows from 7 and columns from 1 are scrolled into view; the last row and the last
		' column are left out.
		If F04_Grid_製品一覧.Row >= 7 And F04_Grid_製品一覧.Row < F04_Grid_製品一覧.Rows.Count - 1 And F04_Grid_製品一覧.Col >= 1 And F04_Grid_製品一覧.Col < F04_Grid_製品一覧.Cols.Count - 1 Then
			F04_Grid_製品一覧.ShowCell(F04_Grid_製品一覧.Row, F04_Grid_製品一覧.Col)
			'グリッドＭＡＸ以外でセルを再表示
		End If
	End Sub
	
	Private Sub F04_Grid_製品一覧_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_製品一覧.StartEdit
		
		'数値ならば数値を表示
		If eventArgs.Row >= 6 Then
			' Before editing a cell from row 6 down, a non-empty numeric value is stored back as a
			' Double, so the editor opens on the plain number; for example, the text "012.50"
			' becomes 12.5.
			If F04_Grid_製品一覧.GetData(eventArgs.Row, eventArgs.Col) <> "" And IsNumeric(F04_Grid_製品一覧.GetData(eventArgs.Row, eventArgs.Col)) = True Then
				F04_Grid_製品一覧.SetData(eventArgs.Row, eventArgs.Col, CDbl(F04_Grid_製品一覧.GetData(eventArgs.Row, eventArgs.Col)))
			End If
		End If
	End Sub
	
End Class
