' Event handlers for a user control built around the F07_Grid_list grid and a set of header text
' boxes. Cell edits, Delete-key clears and header text changes all call F07_Kousin_Flg_Set(True)
' and enable the update button. Mouse handlers turn clicks on the fixed row-header column into
' whole-row selection, with Shift and Ctrl support, and enable the line insert and delete buttons
' only for that kind of selection. MouseDown stores the clicked row and column in
' G_Shift_Start_Row and G_Select_Col, and the next MouseUp and Shift-click read them back. Column
' 11 keeps the full-precision value of column 6: ValidateEdit writes it and StartEdit reads it
' back.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class F03_ステージ用_廃棄
    Inherits System.Windows.Forms.UserControl

    '------------------------------------------------
    ' クラス生成
    '------------------------------------------------
	'Gridの行選択をShiftの状態によって分岐する為の変数
    '他画面へあ移動りボタン押下フラグ
    '変更前変数（項目名）
    '変更前変数（データ）
    '　共通色変数
    ' リスト変数定義
    '機　能: サブリストボックスコントロール（区分・品目用）
	Private Sub F07_Grid_list_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F07_Grid_list.KeyDown
		' Delete clears every editable cell in the current range. The range is first put in order
		' so the loops always run forward. For example, Row=5 and RowSel=3 give rows 3 to 5.
		If eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then
            Dim SelEndColFlg As Boolean
            Dim SelEndCol, SelEndRow As Integer
            Dim GMrange As C1.Win.C1FlexGrid.CellRange
            Dim i, j As Integer
            Dim SelEndRowFlg As Boolean
            Dim SelStartCol, SelStartRow As Integer
			If F07_Grid_list.Row < F07_Grid_list.RowSel Then
                SelStartRow = F07_Grid_list.Row
                SelEndRow = F07_Grid_list.RowSel
                SelEndRowFlg = True
			Else
                SelEndRow = F07_Grid_list.Row
                SelStartRow = F07_Grid_list.RowSel
                SelEndRowFlg = False
			End If
			'列の開始rowが終了rowより大きい場合入れ替え
			If F07_Grid_list.Col < F07_Grid_list.ColSel Then
                SelStartCol = F07_Grid_list.Col
                SelEndCol = F07_Grid_list.ColSel
                SelEndColFlg = True
			Else
                SelEndCol = F07_Grid_list.Col
                SelStartCol = F07_Grid_list.ColSel
                SelEndColFlg = False
			End If
			'行列指定がない場合1行510列目からセット
			If SelStartRow < 2 Then
				SelStartRow = 2
			End If
			If SelEndRow < 2 Then
				SelEndRow = 2
			End If
			If SelStartCol < 2 Then
				SelStartCol = 2
			End If
			If SelEndCol < 2 Then
				SelEndCol = 2
			End If
			For i = SelStartRow To SelEndRow
				For j = SelStartCol To SelEndCol
					GMrange = F07_Grid_list.GetCellRange(i, j)
					'計算式の色の場合、クリアしない
					If (j = 3 Or j = 4 Or j = 5 Or j = 6 Or j = 7) And Not GMrange.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(Grid_Color.Pr_Keisan_Color)) And Not GMrange.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(&HC0C0C0)) Then
						F07_Grid_list.SetData(i, j, "")
                        '品目・区分は規格もクリアする
                        If j = 5 Then
                            F07_Grid_list.SetData(i, 8, "")
                            F07_Grid_list.SetData(i, 9, "")
                        ElseIf j = 6 Then
                            F07_Grid_list.SetData(i, 11, "")
                        End If

                        '更新フラグセット
                        Call F07_Kousin_Flg_Set(True)
                        F03_Button_UpDate_廃棄.Enabled = True
                    End If
				Next
                ' Runs once per row in the range, after all of that row's columns are done,
                ' whether or not any cell in the row was cleared.
                Call F07_Grid_Data_Chk_Row(i)
            Next
		End If
	End Sub
	Private Sub F07_Grid_list_KeyPressEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles F07_Grid_list.KeyPressEdit
        ' In column 5 every typed character is discarded except Enter (13) and Escape (27), so
        ' that column can only be set from its combo list.
        If eventArgs.Col = 5 And eventArgs.KeyChar <> Chr(13) And eventArgs.KeyChar <> Chr(27) Then
            eventArgs.Handled = True
        End If
	End Sub
	''' <summary>
	''' Parks the cursor at cell (0,0) when focus leaves the grid, so later row or column inserts do
	''' not land where the focus was.
	''' </summary>
	Private Sub F07_Grid_list_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F07_Grid_list.Leave
        '行選択がされている場合、処理を行わない
        If CLS_03_ステージ用_廃棄.G_Grid_IsSelected_All(F07_Grid_list, 2, F07_Grid_list.Rows.Count - 1) <> -1 Then Exit Sub

		'他画面に移動ボタン選択時、処理を行わない
		If G_Etc_Flg = True Then
			' G_Etc_Flg is used once: it is reset here so only the first Leave after it is set is
			' skipped.
			G_Etc_Flg = False
			Exit Sub
		End If

		'Col及びRoeの１段目を選択し、フォーカスを外す。
		'（行・列の追加処理においてフォーカスのあったセルに行・列が追加される為）
		F07_Grid_list.Redraw = False
		F07_Grid_list.Row = 0
		F07_Grid_list.RowSel = 0
		F07_Grid_list.Col = 0
		F07_Grid_list.ColSel = 0
		F07_Grid_list.Redraw = True
	End Sub
	Private Sub F07_Grid_list_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F07_Grid_list.MouseDown
        ' 0 means no modifier, 1 means Shift and 2 means Ctrl. Ctrl is tested after Shift, so
        ' Ctrl+Shift ends up as 2.
        Dim Shift2 As Integer

        'ShiftKey,ControlKey処理（If ステートメントだけでは「Ctrl＋Shift（２キー同時押し）」の時にうまく処理されない為)
        If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
            '１キー押し（Shiftキー単独押し）
            Shift2 = 1
        End If
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            '１キー押し（Controlキー単独押し）
            Shift2 = 2
        End If

        ' A double-click on column 2 or 5 sets mouse_cliks. This happens before the button check,
        ' so it applies to any mouse button.
        If eventArgs.Clicks >= 2 Then
            If F07_Grid_list.MouseCol = 2 Or F07_Grid_list.MouseCol = 5 Then
                mouse_cliks = True
            End If
        End If

		'右クリックの場合、処理を行わない
		If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then
			Exit Sub
		End If
		' A click on the fixed header rows clears the cursor the same way as Leave and disables
		' line insert and delete.
		If F07_Grid_list.MouseRow < F07_Grid_list.Rows.Fixed Then
			'Col及びRoeの１段目を選択し、フォーカスを外す。
			'（行・列の追加処理においてフォーカスのあったセルに行・列が追加される為）
			F07_Grid_list.Redraw = False
			F07_Grid_list.Row = 0
			F07_Grid_list.RowSel = 0
			F07_Grid_list.Col = 0
			F07_Grid_list.ColSel = 0
			F07_Grid_list.Redraw = True
			'入力フレーム内添付ボタン・グリッド行追加ボタン・行削除ボタンをマスク
			F03_Button_LineIns_廃棄.Enabled = False
			F03_Button_LineDel_廃棄.Enabled = False
			Exit Sub
		End If
		Dim Del_Start_Row As Short = -1
		Dim Col_End_Row As Short = -1
		Dim Col_Start_Row As Short = -1

		' G_Shift_Start_Row still holds the row from the previous MouseDown, which becomes the
		' anchor of a Shift range.
		Del_Start_Row = G_Shift_Start_Row
        Dim i As Integer
		'Shift＋Mouse選択対応処理
		If F07_Grid_list.MouseCol < F07_Grid_list.Cols.Fixed Then
			F07_Grid_list.Row = F07_Grid_list.MouseRow
			F07_Grid_list.Col = 1
			If Shift2 = 1 Then
				'１キー押し（Shiftキー単独押し）
				If Del_Start_Row = -1 Then
					Col_Start_Row = CShort(F07_Grid_list.MouseRow)
					Col_End_Row = CShort(F07_Grid_list.MouseRow)
				ElseIf Del_Start_Row < F07_Grid_list.MouseRow Then 
					Col_Start_Row = Del_Start_Row
					Col_End_Row = CShort(F07_Grid_list.MouseRow)
				Else
					Col_Start_Row = CShort(F07_Grid_list.MouseRow)
					Col_End_Row = Del_Start_Row
				End If

				'１キー押し（Shiftキー単独押し）の場合、指定行を全選択にする
				For i = Col_Start_Row To Col_End_Row
					' Shift adds rows to the selection and never clears rows selected before.
					F07_Grid_list.Rows(i).Selected = True
				Next i
            ElseIf Shift2 = 2 Then
                ''１キー押し（Controlキー単独押し）
                F07_Grid_list.Rows(F07_Grid_list.MouseRow).Selected = True
			Else
				'全行選択解除
				For i = 2 To F07_Grid_list.Rows.Count - 1
					' A plain click clears every data row first, so only the clicked row stays
					' selected.
					F07_Grid_list.Rows(i).Selected = False
				Next i
				'１キーも押されていない場合、単一行を選択にする
				F07_Grid_list.Rows(F07_Grid_list.MouseRow).Selected = True
				F03_Button_LineIns_廃棄.Enabled = True
				F03_Button_LineDel_廃棄.Enabled = True
			End If
		Else
			'全行選択解除
			Dim K As Integer
			' A click on a data cell drops every row selection, so line insert and delete are
			' available only after selecting a row header.
			For K = 2 To F07_Grid_list.Rows.Count - 1
				F07_Grid_list.Rows(K).Selected = False
			Next 
			'入力フレーム内添付ボタン・グリッド行追加ボタン・行削除ボタンをマスク
			F03_Button_LineIns_廃棄.Enabled = False
			F03_Button_LineDel_廃棄.Enabled = False
		End If
        'Shiftキー用処理（gridのKeyDownイベントでShiftよりも先にListが発生する為）
        G_Shift_Start_Row = F07_Grid_list.MouseRow
        G_Select_Col = F07_Grid_list.MouseCol
	End Sub
	''' <summary>
	''' Runs after MouseDown and reads the row and column that MouseDown saved, not the position
	''' where the button was released.
	''' </summary>
	Private Sub F07_Grid_list_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F07_Grid_list.MouseUp
		Dim i As Integer
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
			' The press was on a header row, so the cursor is cleared and the line buttons are
			' disabled, as in MouseDown.
			If G_Shift_Start_Row < F07_Grid_list.Rows.Fixed Then
				'Col及びRoeの１段目を選択し、フォーカスを外す。
				'（行・列の追加処理においてフォーカスのあったセルに行・列が追加される為）
				F07_Grid_list.Redraw = False
				F07_Grid_list.Row = 0
				F07_Grid_list.RowSel = 0
				F07_Grid_list.Col = 0
				F07_Grid_list.ColSel = 0
				F07_Grid_list.Redraw = True
				'入力フレーム内添付ボタン・グリッド行追加ボタン・行削除ボタンをマスク
				F03_Button_LineIns_廃棄.Enabled = False
				F03_Button_LineDel_廃棄.Enabled = False
            ElseIf G_Select_Col > F07_Grid_list.Cols.Fixed Then
                F03_Button_LineIns_廃棄.Enabled = False
                F03_Button_LineDel_廃棄.Enabled = False
			Else
				'入力フレーム内添付ボタン・グリッド行追加ボタン・行削除ボタンをマスク
				Dim Col_Start_Row As Short = -1
				Dim Col_End_Row As Short = -1
				' Selects every row between Row and RowSel inclusive, in either order, so a drag
				' across row headers selects the whole span.
				If F07_Grid_list.Row < F07_Grid_list.RowSel Then
					Col_Start_Row = CShort(F07_Grid_list.Row)
					Col_End_Row = CShort(F07_Grid_list.RowSel)
				Else
					Col_Start_Row = CShort(F07_Grid_list.RowSel)
					Col_End_Row = CShort(F07_Grid_list.Row)
				End If
				For i = Col_Start_Row To Col_End_Row
					F07_Grid_list.Rows(i).Selected = True
				Next i
				F03_Button_LineIns_廃棄.Enabled = True
				F03_Button_LineDel_廃棄.Enabled = True
			End If
		End If
	End Sub
	''' <summary>
	''' Before column 6 is edited, the cell is filled from column 11 so the editor shows the stored
	''' value instead of the shorter displayed one. This happens before the cancel check below.
	''' </summary>
	Private Sub F07_Grid_list_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F07_Grid_list.StartEdit
		'規格の小数部が切り捨てられる件 追加ここから↓
        If eventArgs.Col = 6 AndAlso Not IsNothing(F07_Grid_list.GetData(eventArgs.Row, 11)) AndAlso F07_Grid_list.GetData(eventArgs.Row, 11).ToString <> "" AndAlso IsNumeric(F07_Grid_list.GetData(eventArgs.Row, 11).ToString) Then
                F07_Grid_list.SetData(eventArgs.Row, eventArgs.Col, F07_Grid_list.GetData(eventArgs.Row, 11))
        End If
		'規格の小数部が切り捨てられる件 追加ここまで↓
        If eventArgs.Row < F07_Grid_list.Rows.Fixed Or eventArgs.Col <= F07_Grid_list.Cols.Fixed Then
			eventArgs.Cancel = True
		End If
	End Sub
	Private Sub F07_Grid_list_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F07_Grid_list.ValidateEdit
        ' Checks and applies each finished cell edit. TopRow_Chg_Flg is reset on every call and
        ' set only when a row is added.
        Dim rs As New ADODB.Recordset

        '行追加チェック用フラグ
        TopRow_Chg_Flg = False


		'セル内の改行が含まれたら、セル内容を変更する
		F07_Grid_list.Editor.Text = Replace(F07_Grid_list.Editor.Text, VB.ChrW(13) & VB.ChrW(10), "")


		'規格の場合更新ボタンをEnabledにしない
        If (eventArgs.Col = 6) AndAlso F07_Grid_list.Editor.Text <> "" AndAlso G_BeforeEdit_Data <> F07_Grid_list.Editor.Text Then
            ' A changed, non-numeric column 6 value brings up the error, and the editor text goes
            ' back to the cell's current value. The edit is not cancelled.
            If Not IsNumeric(F07_Grid_list.Editor.Text) Then
                Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                F07_Grid_list.Editor.Text = F07_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
                Exit Sub
            End If
        End If

        Dim strData As String
        Dim dataIndex As Integer

        ' For columns 2 and 5, dataIndex is the position of the editor text in the grid's
        ' ComboList. It is used to look up the hidden key lists below.
        If eventArgs.Col = 2 Or eventArgs.Col = 5 Then
            dataIndex = CLS_03_ステージ用_廃棄.combo_index_get(F07_Grid_list.ComboList, F07_Grid_list.Editor.Text)
        End If
        strData = F07_Grid_list.Editor.Text

        '日付項目を数値に変換しているため、比較方法を変更                            
        If strData = EcGrid_ValidateEdit_Date_Col_Process(F07_Grid_list.GetData(eventArgs.Row, eventArgs.Col)) AndAlso eventArgs.Col = 6 Then

            If IsNumeric(F07_Grid_list.GetData(eventArgs.Row, eventArgs.Col)) Then
                F07_Grid_list.Editor.Text = F07_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
                Exit Sub

            End If

        ElseIf eventArgs.Row >= F07_Grid_list.Rows.Fixed Then
            If eventArgs.Col = 2 Then
                ' Column 2 compares against G_BeforeEdit_Data, while column 5 below compares
                ' against G_BeforeEdit_Meisyou.
                If F07_Grid_list.Editor.Text <> "" AndAlso G_BeforeEdit_Data <> F07_Grid_list.Editor.Text Then
                    '最終行の場合、グリッドに行を追加する
                    If eventArgs.Row = F07_Grid_list.Rows.Count - 1 Then
                        F07_Grid_list.AddItem("", eventArgs.Row)

                        '行追加チェック用フラグ
                        TopRow_Chg_Flg = True
                    End If
                    ' Column 10 gets the item from F07_List_ListKubun at dataIndex itself, while
                    ' column 5 reads F07_List_ListKey one position earlier.
                    F07_Grid_list.SetData(eventArgs.Row, 10, F07_List_ListKubun.Items(dataIndex))


                    '更新フラグセット
                    Call F07_Kousin_Flg_Set(True)
                    F03_Button_UpDate_廃棄.Enabled = True
                End If
            ElseIf eventArgs.Col = 5 Then
                If F07_Grid_list.Editor.Text <> "" AndAlso G_BeforeEdit_Meisyou <> F07_Grid_list.Editor.Text Then

                    ' Choosing "(その他)" leaves columns 8 and 9 and the update flag as they are.
                    If F07_Grid_list.Editor.Text = "(その他)" Then
                    Else
                        ' An index of 0 or less is not a usable list entry here, because column 9
                        ' reads position dataIndex - 1. For example, dataIndex 3 gives
                        ' F07_List_ListKey item 2.
                        If dataIndex <= 0 Then Exit Sub
                        '最終行の場合、グリッドに行を追加する
                        If eventArgs.Row = F07_Grid_list.Rows.Count - 1 Then
                            F07_Grid_list.AddItem("", eventArgs.Row)

                            '行追加チェック用フラグ
                            TopRow_Chg_Flg = True
                        End If

                        F07_Grid_list.SetData(eventArgs.Row, 8, "0")
                        F07_Grid_list.SetData(eventArgs.Row, 9, F07_List_ListKey.Items(dataIndex - 1))

                        '更新フラグセット
                        Call F07_Kousin_Flg_Set(True)
                        F03_Button_UpDate_廃棄.Enabled = True
                    End If
                End If
            ElseIf eventArgs.Col = 6 Then
                ' The value is normalised to at most 13 decimal places with no trailing zeros. For
                ' example, "1.50" becomes "1.5". Text that Val can't read becomes "0".
                F07_Grid_list.Editor.Text = Format(Val(F07_Grid_list.Editor.Text), "#0.#############")

                If (F07_Grid_list.Editor.Text) <> "" AndAlso G_BeforeEdit_Data <> F07_Grid_list.Editor.Text Then
                    If Not IsNumeric(F07_Grid_list.Editor.Text) Then
                        Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                        eventArgs.Cancel = True
                    Else
                        ' The value must lie strictly between ryo_Min and ryo_Max. A value equal
                        ' to either limit is rejected, and the edit is cancelled.
                        If CDbl(F07_Grid_list.Editor.Text) <= EcoItemInfo.G_Stage_Len.Data.ryo_Min Then
                            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                        If CDbl(F07_Grid_list.Editor.Text) >= EcoItemInfo.G_Stage_Len.Data.ryo_Max Then
                            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                        '最終行の場合、グリッドに行を追加する
                        If eventArgs.Row = F07_Grid_list.Rows.Count - 1 Then
                            F07_Grid_list.AddItem("", eventArgs.Row)

                            '行追加チェック用フラグ
                            TopRow_Chg_Flg = True
                        End If
                        ' Column 11 keeps the formatted value, which StartEdit copies back into
                        ' the cell the next time it is edited.
                        F07_Grid_list.SetData(eventArgs.Row, 11, Format(Val(F07_Grid_list.Editor.Text), "#0.#############"))
                        F07_Grid_list.Editor.Text = Format(Val(F07_Grid_list.Editor.Text), "#0.#############")
                    End If
                    '更新フラグセット
                    Call F07_Kousin_Flg_Set(True)
                    F03_Button_UpDate_廃棄.Enabled = True

                ElseIf (F07_Grid_list.Editor.Text) <> "" Then
                    F07_Grid_list.SetData(eventArgs.Row, 11, Val(F07_Grid_list.Editor.Text))
                    F07_Grid_list.Editor.Text = Val(F07_Grid_list.Editor.Text)

                Else
                    ' An empty entry also empties column 11, so no old full-precision value
                    ' remains.
                    F07_Grid_list.SetData(eventArgs.Row, 11, "")
                    F07_Grid_list.Editor.Text = ""
                End If
            Else
                ' Every other column only counts as an update when the text is non-empty and
                ' differs from G_BeforeEdit_Data. Clearing a cell this way sets no flag.
                If F07_Grid_list.Editor.Text <> "" AndAlso G_BeforeEdit_Data <> F07_Grid_list.Editor.Text Then
                    '最終行の場合、グリッドに行を追加する
                    If eventArgs.Row = F07_Grid_list.Rows.Count - 1 Then
                        F07_Grid_list.AddItem("", eventArgs.Row)

                        '行追加チェック用フラグ
                        TopRow_Chg_Flg = True
                    End If
                    '更新フラグセット
                    Call F07_Kousin_Flg_Set(True)
                    F03_Button_UpDate_廃棄.Enabled = True
                End If
            End If

        End If

    End Sub

	''' <summary>
	''' Any typing in the report location box marks the screen as changed and enables the update
	''' button.
	''' </summary>
	Private Sub F03_Text_Houkoku_廃棄_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.TextChanged
		'更新フラグセット
        Call F07_Kousin_Flg_Set(True)
		F03_Button_UpDate_廃棄.Enabled = True
	End Sub
	Private Sub F03_Text_Houkoku_廃棄_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Enter
		' IME is turned off here. Of the header boxes in this code, only 実施者 turns it on.
		F03_Text_報告場所.ImeMode = System.Windows.Forms.ImeMode.Off
	End Sub
	Private Sub F03_Text_Houkoku_廃棄_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Leave
		'未入力無し画面制御
		If F03_Text_報告場所.Text.Length > 0 Then
			F03_Text_報告場所.BackColor = System.Drawing.SystemColors.Window
        End If
        'タイトル・条件部の文字色を黒に設定
        Call F07_Title_colos()
	End Sub

	''' <summary>
	''' The start month box raises Change rather than TextChanged, and it sets the same update flag.
	''' </summary>
	Private Sub F03_Text_Kaishi_廃棄_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Change
		'更新フラグセット
        Call F07_Kousin_Flg_Set(True)
		F03_Button_UpDate_廃棄.Enabled = True
	End Sub
	Private Sub F03_Text_Kaishi_廃棄_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Enter
		F03_Text_開始月.ImeMode = System.Windows.Forms.ImeMode.Off
	End Sub
	Private Sub F03_Text_Kaishi_廃棄_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Leave
		'未入力無し画面制御
		If IsDate(F03_Text_開始月.Text) Then
			F03_Text_開始月.BackColor = System.Drawing.SystemColors.Window
        End If
        'タイトル・条件部の文字色を黒に設定
        Call F07_Title_colos()
	End Sub

	Private Sub F03_Text_Kinyu_廃棄_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Change
		'更新フラグセット
        Call F07_Kousin_Flg_Set(True)
		F03_Button_UpDate_廃棄.Enabled = True
	End Sub
	Private Sub F03_Text_Kinyu_廃棄_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Enter
		F03_Text_記入完了日.ImeMode = System.Windows.Forms.ImeMode.Off
	End Sub
	Private Sub F03_Text_Kinyu_廃棄_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Leave
		'未入力無し画面制御
		If IsDate(F03_Text_記入完了日.Text) Then
			F03_Text_記入完了日.BackColor = System.Drawing.SystemColors.Window
        End If
        'タイトル・条件部の文字色を黒に設定
        Call F07_Title_colos()
	End Sub

	Private Sub F03_Text_Jishisya_廃棄_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.TextChanged
		'更新フラグセット
        Call F07_Kousin_Flg_Set(True)
		F03_Button_UpDate_廃棄.Enabled = True
	End Sub
	Private Sub F03_Text_Jishisya_廃棄_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Enter
		' 実施者 switches IME on, unlike the numeric and date boxes, which switch it off.
		F03_Text_実施者.ImeMode = System.Windows.Forms.ImeMode.On
	End Sub
	Private Sub F03_Text_Jishisya_廃棄_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Leave
		'未入力無し画面制御
		If F03_Text_実施者.Text <> "" Then
            F03_Text_実施者.BackColor = System.Drawing.SystemColors.Window
        End If
        'タイトル・条件部の文字色を黒に設定
        Call F07_Title_colos()
	End Sub

    ''' <summary>
    ''' The end month box marks the screen as changed in the same way as the start month box.
    ''' </summary>
    Private Sub F03_Text_Syuryo_廃棄_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Change
        '更新フラグセット
        Call F07_Kousin_Flg_Set(True)
        F03_Button_UpDate_廃棄.Enabled = True
    End Sub
    Private Sub F03_Text_Syuryo_廃棄_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Enter
        F03_Text_終了月.ImeMode = System.Windows.Forms.ImeMode.Off
    End Sub
End Class
