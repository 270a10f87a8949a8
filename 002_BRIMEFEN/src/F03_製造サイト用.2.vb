' Checks the header fields and routes the events of F03_製造サイト用 for the production-site sheet. Two
' combo boxes drive sheet selection. A change of F03_Combo_部組名称 reloads the sheet list and then
' picks a sheet in F03_Combo_シート名称, and that sheet handler reloads every grid. Both handlers share
' Bukumi_Index, Sentaku_ListIndex and the backslash-separated Product_Data.Bukumi string. The two
' site grids pass each event to the shared F04_2_3_* routines with a grid number: 2 for
' F03_サイト消耗Grid and 3 for F03_サイト排出Grid. The buttons confirm pending changes through
' F04_Sheet_Change_Chk, then raise events for the host to handle.
Imports System.Web
Imports C1.Win.C1FlexGrid

Partial Public Class F03_製造サイト用
	Inherits System.Windows.Forms.UserControl

	'------------------------------------------------------------------------------------------------------------
	'　機能：画面の記入規制
	'------------------------------------------------------------------------------------------------------------
	Private Function Kisei() As String

		' Validates the header fields and returns "0" (the integer 0 converted to the String
		' return type) on the first failure, or "1" when every check passes.
		Kisei = 0
		' The ElseIf chain stops at the first failing field, so only one message is shown, and
		' only that field is marked and focused.
		If IsDBNull(Me.F03_Combo_シート名称.Text) Or Me.F03_Combo_シート名称.Text.Length = 0 Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("シート名称を入力して下さい。")
			' &HFF as an OLE colour is in BGR order, so it is pure red. It marks the failing field
			' until a later handler resets the colour.
			Me.F03_Combo_シート名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Combo_シート名称.Focus()

		ElseIf IsDBNull(Me.F03_Text_実施者.Text) Or Me.F03_Text_実施者.Text.Length = 0 Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("実施者名を入力して下さい。")
			Me.F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_実施者.Focus()

		ElseIf EcoChrLimit.ReserveWord_Chk(Me.F03_Text_実施者.Text) = False Then

			EMsg.Eco_MsgBox_Cri("実施者名の入力値が不正です。" & vbCrLf & _
								"入力禁止文字(')が入力されています。")
			Me.F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_実施者.Focus()

		ElseIf IsDBNull(Me.F03_Text_調査年度.Text) Or Me.F03_Text_調査年度.Text.Length = 0 Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("調査期間を入力して下さい。")
			Me.F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_調査年度.Focus()

		ElseIf IsNumeric(Me.F03_Text_調査年度.Text) = False Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("調査期間の入力値が不正です。")
			Me.F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_調査年度.Focus()

		ElseIf Me.F03_Text_記入完了日.Text = "____/__/__" Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("記入完了日を入力して下さい。")
			Me.F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_記入完了日.Focus()

		ElseIf IsDate2(Me.F03_Text_記入完了日.Text) = False Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("記入完了日の入力値が不正です。")
			Me.F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_記入完了日.Focus()

		ElseIf Me.F03_Text_開始月.Text = "____/__" Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("開始月を入力して下さい。")
			Me.F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_開始月.Focus()

		ElseIf IsDate2(Me.F03_Text_開始月.Text) = False Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("開始月の入力値が不正です。")
			Me.F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_開始月.Focus()

		ElseIf IsDBNull(Me.F03_Text_報告場所.Text) Or Me.F03_Text_報告場所.Text.Length = 0 Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("報告場所名を入力して下さい。")
			Me.F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_報告場所.Focus()

		ElseIf EcoChrLimit.ReserveWord_Chk(Me.F03_Text_報告場所.Text) = False Then

			EMsg.Eco_MsgBox_Cri("報告場所名の入力値が不正です。" & vbCrLf & _
								"入力禁止文字(')が入力されています。")
			Me.F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_報告場所.Focus()

		ElseIf Me.F03_Text_終了月.Text = "____/__" Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("終了月を入力して下さい。")
			Me.F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_終了月.Focus()

		ElseIf IsDate2(Me.F03_Text_終了月.Text) = False Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("終了月の入力値が不正です。")
			Me.F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_終了月.Focus()

		ElseIf Me.F03_Text_終了月.Text < Me.F03_Text_開始月.Text Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			EMsg.Eco_MsgBox_Cri("日付け指定に誤りがあります。")
			Me.F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			' Both month fields turn red because either one may be wrong. Focus goes to the start
			' month.
			Me.F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Me.F03_Text_開始月.Focus()

		Else
			Kisei = "1"
		End If

	End Function

	Private Sub F03_Button_Update_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_UpDate_製造サイト.Enter
		' Passes -1 rather than a grid number, such as the 2 that F03_サイト消耗Grid_Enter passes, when
		' focus moves off the grids onto this button.
		Call Active_Grid_No_Set(-1)
	End Sub
	Private Sub F03_Combo_keijou_製造サイト_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_計上ステージ.SelectedIndexChanged
		' And binds tighter than Or, so this reads as "value differs from Kijyo, or Kijyo was
		' empty and text now exists". Kijyo is captured in the Enter handler below, so any change
		' since focus arrived sets the update flag.
		If Kijyo <> Me.F03_Combo_計上ステージ.Text Or Kijyo = "" And Me.F03_Combo_計上ステージ.Text.Length > 0 Then
			Call f04_Update_Flg_On()
		End If

	End Sub
	Private Sub F03_Combo_影響_製造サイト_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_影響種別.SelectedIndexChanged
		' F03_Combo_影響_old_SelectedIndex is not assigned in this file, so the flag is raised only
		' when the index differs from whatever value was stored there.
		If F03_Combo_影響種別.SelectedIndex <> F03_Combo_影響_old_SelectedIndex Then
			Call f04_Update_Flg_On()
		End If
	End Sub

	Private Sub F03_Combo_keijou_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_計上ステージ.Enter
		' Stores the value on entry so the SelectedIndexChanged handler can tell a real change
		' from a reselection.
		Kijyo = F03_Combo_計上ステージ.Text
		Call Active_Grid_No_Set(-1)
	End Sub
	Private Sub F03_Combo_SheetName_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Enter
		Call Active_Grid_No_Set(-1)
	End Sub
	Public Sub F03_Combo_シート名称_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.SelectedIndexChanged

		Dim i As Integer

		If Me.F03_Combo_シート名称.Text.Length > 0 Then
			' &HC0FFFF (BGR) is light yellow. It replaces the red error marking that Kisei sets
			' once a sheet name exists.
			Me.F03_Combo_シート名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
		End If

		' F04_Text_WFlg = "1" suppresses exactly one pass of this handler and is cleared here.
		If F04_Text_WFlg = "1" Then
			F04_Text_WFlg = ""
		ElseIf Me.F03_Combo_シート名称.SelectedIndex <> -1 Then
			' Reloads only if the sheet or the component differs from the last loaded pair. The
			' component handler sets Sentaku_ListIndex to -1, which forces this reload after a
			' component change.
			If Sentaku_ListIndex <> Me.F03_Combo_シート名称.SelectedIndex Or Bukumi_Index <> Me.F03_Combo_部組名称.SelectedIndex Then

				If F04_Sheet_Change_Chk(2) = False Then

					' When F04_Sheet_Change_Chk(2) refuses the switch, the selection returns to
					' the index given by F04_WSheet0_Rtn and nothing is reloaded.
					Me.F03_Combo_シート名称.SelectedIndex = F04_WSheet0_Rtn()
					Exit Sub
				Else
					Me.F03_Combo_シート名称.Enabled = True

					'----------------------------------
					Bukumi_Data = Product_Data.Bukumi.Split("\")
					' Element 3 of the path holds the sheet name. For "A\B\C\D\", Split gives A,
					' B, C, D and an empty string; D is replaced and the first four are rejoined
					' with a trailing backslash. Fewer than four separators would make this index
					' fail.
					Bukumi_Data(3) = Me.F03_Combo_シート名称.Text

					Product_Data.Bukumi = Bukumi_Data(0) & "\" & _
										  Bukumi_Data(1) & "\" & _
										  Bukumi_Data(2) & "\" & _
										  Bukumi_Data(3) & "\"
					'----------------------------------

					i = Me.F03_Combo_シート名称.SelectedIndex
					Me.F03_Combo_シート名称.SelectedIndex = i
					Sentaku_Meisyou = Me.F03_Combo_シート名称.Text
					Sentaku_ListIndex = Me.F03_Combo_シート名称.SelectedIndex

					Bukumi_Index = Me.F03_Combo_部組名称.SelectedIndex

					' Redraw is suspended on all six grids during the reload and restored further
					' down, so the grids are not repainted row by row.
					Me.F04_Grid_配分一覧.Redraw = False
					Me.F04_Grid_製品一覧.Redraw = False
					Me.F04_Grid_Sehin_N_S_6.Redraw = False
					Me.F04_Grid_製品合計.Redraw = False
					Me.F03_サイト消耗Grid.Redraw = False
					Me.F03_サイト排出Grid.Redraw = False

					Me.F03_Button_LineIns_製造サイト.Enabled = False
					Me.F03_Button_LineDel_製造サイト.Enabled = False
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
					Me.F04_Grid_SizeSet(0)

					'INDデータを読込む(DBデータの再設定)
					IND_Send_Read()

					Call Grid_Seek()

					Call F04_Sheet_Before_Set()
					F04_Text_Flg = ""

					Me.F03_Button_SheetDel_製造サイト.Enabled = True
					Me.F03_Button_CADGet_製造サイト.Enabled = True
					' The update flag is cleared only after the reload and recalculation, so
					' values written while loading are not treated as unsaved user edits.
					Call f04_Update_Flg_Off()
					Call F04_New_Sheet_Flg_Set(True)

					Call F04_Calc_ValGet(0)

					Call F04_Red_Back_Cancel()
					Call F04_Grid_HeightWidth_Set(0, 0, True, -1)
					Call Kisei_Title()
					Call F04_ALL_Grid_Chk()

					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Me.F04_Grid_配分一覧.Redraw = True
					Me.F03_サイト消耗Grid.Redraw = True
					Me.F03_サイト排出Grid.Redraw = True
					Me.F04_Grid_製品一覧.Redraw = True
					Me.F04_Grid_Sehin_N_S_6.Redraw = True
					Me.F04_Grid_製品合計.Redraw = True
					' Scrolls both site grids back to the top-left after a new sheet is loaded.
					Me.F03_サイト消耗Grid.TopRow = 0
					Me.F03_サイト消耗Grid.Col = 0
					Me.F03_サイト排出Grid.TopRow = 0
					Me.F03_サイト排出Grid.Col = 0

				End If
			End If
			Call Me.F04_Grid_製品一覧.Focus()

			' Selects row 7, column 1 unless the grid holds exactly two rows beyond its fixed
			' rows.
			If Me.F04_Grid_製品一覧.Rows.Count <> Me.F04_Grid_製品一覧.Rows.Fixed + 2 Then
				Call Me.F04_Grid_製品一覧.Select(7, 1)
			End If
		End If

	End Sub
	Public Sub F03_Combo_Bukumi_製造サイト_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_部組名称.SelectedIndexChanged
		' F04_Sheet_Change_Chk is called with 1 here, 2 for a sheet change, 3 for sheet add and 4
		' for the back button, so it can tell which action is asking.
		If Bukumi_Index <> Me.F03_Combo_部組名称.SelectedIndex Then
			If F04_Sheet_Change_Chk(1) = False Then
				Me.F03_Combo_部組名称.SelectedIndex = Bukumi_Index
				Exit Sub
			Else
				Bukumi_Data = Product_Data.Bukumi.Split("\")
				' Element 1 of the path takes the component item's Name, while the search below
				' uses the item's Value, cast to ComboDate保持.
				Bukumi_Data(1) = Me.F03_Combo_部組名称.SelectedItem.Name
				Product_Data.Bukumi = Bukumi_Data(0) & "\" & _
									  Bukumi_Data(1) & "\" & _
									  Bukumi_Data(2) & "\" & _
									  Bukumi_Data(3) & "\"

				Dim i As Short = 0
				Dim joutai As String = ""
				Dim TRecord As ADODB.Recordset

				TRecord = C03製造サイト用.TT_サイト用シート検索(Product_Data.Gai_No, CType(Me.F03_Combo_部組名称.SelectedItem, ComboDate保持).Value)

				' F03_Combo_シート名称 and F04_Combo_meisyou_NO are cleared and filled in the same
				' loop, so the same index refers to the same record in both.
				Me.F03_Combo_シート名称.Items.Clear()
				Me.F04_Combo_meisyou_NO.Items.Clear()
				Do Until TRecord.EOF = True
					Me.F03_Combo_シート名称.Items.Add(TRecord.Fields(0).Value)                 '部組名称
					Me.F04_Combo_meisyou_NO.Items.Add(TRecord.Fields(1).Value)                 '明書番号
					' Records whose third field passes Null_Check as 0 are counted. Their names
					' are collected, six-space indented and one per line, for the message at the
					' end.
					If Null_Check(TRecord.Fields(2)) = 0 Then
						i = i + 1
						joutai = joutai & "      " & Null_Check(TRecord.Fields(0)) & vbCr & vbLf
					End If
					TRecord.MoveNext()
				Loop
				TRecord.Close()

				Me.F04_List_SelectData_Get()
				Call Syokika()
				Call f04_Update_Flg_Off()
				Call F04_SheetFlg_Off()

				Sentaku_Meisyou = ""
				' Resetting to -1 makes the next sheet selection differ from the remembered index,
				' so the sheet handler always reloads.
				Sentaku_ListIndex = -1
				Call F04_New_Sheet_Flg_Set(True)

				If Me.F03_Combo_シート名称.Items.Count <> 0 Then
					Me.F03_Combo_シート名称.Enabled = True
					' With a stored sheet name and no component loaded yet (Bukumi_Index = -1),
					' the stored name is reselected. Otherwise the first sheet is chosen. Either
					' selection raises the sheet handler, which then sets Bukumi_Index.
					If Bukumi_Data(3) <> "" And Bukumi_Index = -1 Then
						Me.F03_Combo_シート名称.Text = Bukumi_Data(3)
					Else
						Me.F03_Combo_シート名称.SelectedIndex = 0
					End If
				Else
					' With no sheets there is no sheet selection to update Bukumi_Index, so it is
					' set directly here and the sheet combo is disabled.
					Bukumi_Index = Me.F03_Combo_部組名称.SelectedIndex
					Me.F03_Combo_シート名称.Enabled = False
				End If
				If i <> 0 Then
					EMsg.Eco_MsgBox_Exc(Me, "データ入力途中のシートが存在します。" & vbCrLf & vbCrLf & _
										"【シート名称】" & vbCrLf & joutai)
				End If
			End If
		End If
		Call Me.F04_Grid_製品一覧.Focus()

		If Me.F04_Grid_製品一覧.Rows.Count <> Me.F04_Grid_製品一覧.Rows.Fixed + 2 Then
			Call Me.F04_Grid_製品一覧.Select(7, 1)
		End If
	End Sub
	Private Sub F03_Button_戻る_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_戻る_製造サイト.Click
		If F04_Sheet_Change_Chk(4) = False Then
			Exit Sub
		End If
		' Raised only after F04_Sheet_Change_Chk(4) allows leaving.
		RaiseEvent 内訳Close()
	End Sub
	Private Sub F03_Button_CADGet_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_CADGet_製造サイト.Click
		RaiseEvent GetCsvData()
	End Sub
	Private Sub F03_Button_Sheetadd_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetAdd_製造サイト.Click
		If F04_Sheet_Change_Chk(3) = False Then
			Exit Sub
		Else
			Call f04_Update_Flg_Off()
			' The update flag is cleared before SheetAdd is raised with Nothing.
			RaiseEvent SheetAdd(Nothing)
		End If
	End Sub
	Private Sub F03_Button_GuideIns_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_GuideIns_製造サイト.Click
		Dim wF02_解説入力 As F02_解説入力
		Try

			wF02_解説入力 = New F02_解説入力(Me.Name, Nothing)
			wF02_解説入力.Product_Data = Product_Data
			' The dialog is modal, so Product_Data is copied back only after it closes, picking up
			' any changes made in F02_解説入力.
			wF02_解説入力.ShowDialog(Me)
			Product_Data = wF02_解説入力.Product_Data
			wF02_解説入力.Dispose()
		Catch ex As Exception
			EMsg.Eco_MsgBox_Cri(ex.ToString)
			' Any exception while opening or running the dialog is shown and then ends the message
			' loop of the current thread.
			Application.ExitThread()
		End Try
	End Sub

	'------------------------------------------------------------------------------
	'　機能：サイト消耗原料GRIDのイベントリスナー
	'------------------------------------------------------------------------------
	'２．３．セル編集後
	Private Sub F03_サイト消耗Grid_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_サイト消耗Grid.AfterEdit
		Call F04_2_3_AfterEdit(2, F03_サイト消耗Grid, eventArgs.Row, eventArgs.Col)
		' Resizes the edited row's height through fnAutoRowHeight, passing 21.
		Call fnAutoRowHeight(CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid), eventArgs.Row, 21)
		Me.Refresh()
	End Sub
	'２．3．セル編集前
	Private Sub F03_サイト消耗Grid_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_サイト消耗Grid.BeforeEdit
		' mouse_cliks is set by a double-click in MouseDown. Only the next BeforeEdit is
		' cancelled, and the flag is reset. F03_サイト排出Grid_BeforeEdit does not consult this flag.
		If mouse_cliks = True Then
			mouse_cliks = False
			eventArgs.Cancel = True
		Else
			eventArgs.Cancel = F04_2_3_BeforeEdit(2, F03_サイト消耗Grid, eventArgs.Row, eventArgs.Col)
		End If
	End Sub
	'２．３．スクロール前
	Private Sub F03_サイト消耗Grid_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F03_サイト消耗Grid.BeforeScroll
		If Me.F03_サイト消耗Grid.Editor Is Nothing = False Then
			' While an editor is open, any scroll that changes the top row or left column is
			' blocked.
			If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or _
			   eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
				eventArgs.Cancel = True
			End If
		End If
	End Sub
	'２．３．列幅変更前
	Private Sub F03_サイト消耗Grid_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_サイト消耗Grid.BeforeResizeColumn
		' Columns 0 and 1 can never be resized. Other columns are locked only while a cell is
		' being edited.
		If eventArgs.Col = 0 Or eventArgs.Col = 1 Then
			eventArgs.Cancel = True
		Else
			If Me.F03_サイト消耗Grid.Editor Is Nothing = False Then
				eventArgs.Cancel = True
			End If
		End If
	End Sub
	'２．3．データの変更があった
	Private Sub F03_サイト消耗Grid_ChangeEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_サイト消耗Grid.ChangeEdit
		ValidateEdit_cancel = False
		' The result is held in ValidateEdit_cancel until the next ValidateEdit, which consumes it
		' once.
		ValidateEdit_cancel = F04_2_3_ChangeEdit(2, F03_サイト消耗Grid)
	End Sub
	Private Sub F03_サイト消耗Grid_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_サイト消耗Grid.Enter
		Call Active_Grid_No_Set(2)
	End Sub
	'２．3．グリッドが選択解除された(フォーカス喪失)
	Private Sub F03_サイト消耗Grid_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_サイト消耗Grid.Leave
		Call F04_2_3_LostFoucs(F03_サイト消耗Grid)
	End Sub
	'２．3．マウスボタンが押された
	Private Sub F03_サイト消耗Grid_MouseDownEvent(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_サイト消耗Grid.MouseDown
		Dim wRetShift As Integer

		' wRetShift is 0 with no modifier, 1 with Shift and 2 with Ctrl. Ctrl is tested second, so
		' Ctrl+Shift gives 2.
		If (Control.ModifierKeys And System.Windows.Forms.Keys.Shift) = System.Windows.Forms.Keys.Shift Then
			wRetShift = 1
		End If
		If (Control.ModifierKeys And System.Windows.Forms.Keys.Control) = System.Windows.Forms.Keys.Control Then
			wRetShift = 2
		End If

		If eventArgs.Clicks >= 2 Then
			mouse_cliks = True
		End If

		' Clears the selection in grids 1, 3, 4, 5 and 6, every grid number except this grid's 2.
		Call F04_Grid_Select_Release(1)
		Call F04_Grid_Select_Release(3)
		Call F04_Grid_Select_Release(4)
		Call F04_Grid_Select_Release(5)
		Call F04_Grid_Select_Release(6)
		' MouseButtons values divided by &H100000 give small codes: Left (&H100000) is 1, Right
		' (&H200000) is 2, Middle (&H400000) is 4.
		Call F04_2_3_MouseDown(2, F03_サイト消耗Grid, eventArgs.Button \ &H100000, wRetShift)

	End Sub
	'２．3．マウスボタンが放された
	Private Sub F03_サイト消耗Grid_MouseUpEvent(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_サイト消耗Grid.MouseUp
		Call F04_2_3_MouseUp(2, F03_サイト消耗Grid, eventArgs.Button \ &H100000)
	End Sub
	'２．３．データの入力を開始しようとしている
	Private Sub F03_サイト消耗Grid_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_サイト消耗Grid.StartEdit
		eventArgs.Cancel = F04_2_3_StartEdit(2, F03_サイト消耗Grid, eventArgs.Row, eventArgs.Col)
	End Sub
	'２．３．データの検証を開始しようとしている
	Private Sub F03_サイト消耗Grid_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F03_サイト消耗Grid.ValidateEdit
		' A cancel requested by ChangeEdit applies to one validation only and is then cleared.
		If ValidateEdit_cancel = True Then
			eventArgs.Cancel = True
			ValidateEdit_cancel = False
		Else
			' Editor text "(その他)" skips F04_2_3_ValidateEdit and leaves Cancel False, so that
			' entry is always accepted.
			If Me.F03_サイト消耗Grid.Editor.Text = "(その他)" Then
			Else
				eventArgs.Cancel = F04_2_3_ValidateEdit(2, F03_サイト消耗Grid, eventArgs.Row, eventArgs.Col)
			End If
		End If
	End Sub

	'------------------------------------------------------------------------------
	'　機能：サイト排出浄化物GRIDのイベントリスナー
	'------------------------------------------------------------------------------

	'２．３．セル編集後
	Private Sub F03_サイト排出Grid_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_サイト排出Grid.AfterEdit
		' The same AfterEdit path as F03_サイト消耗Grid, with grid number 3. Update then paints any
		' invalidated area at once.
		Call F04_2_3_AfterEdit(3, F03_サイト排出Grid, eventArgs.Row, eventArgs.Col)
		Call fnAutoRowHeight(CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid), eventArgs.Row, 21)
		Me.Refresh()
		Me.Update()
	End Sub
	'２．3．セル編集前
	Private Sub F03_サイト排出Grid_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_サイト排出Grid.BeforeEdit
		eventArgs.Cancel = F04_2_3_BeforeEdit(3, F03_サイト排出Grid, eventArgs.Row, eventArgs.Col)
	End Sub
	'２．3．スクロール前
	Private Sub F03_サイト排出Grid_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F03_サイト排出Grid.BeforeScroll
		If Me.F03_サイト排出Grid.Editor Is Nothing = False Then
			If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or _
			   eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
				eventArgs.Cancel = True
			End If
		End If
	End Sub

	Private Sub F03_サイト排出Grid_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_サイト排出Grid.BeforeResizeColumn
		' Uses the same resize rule as F03_サイト消耗Grid: columns 0 and 1 are fixed, and other columns
		' are locked while editing.
		If eventArgs.Col = 0 Or eventArgs.Col = 1 Then
			eventArgs.Cancel = True
		Else
			If Me.F03_サイト排出Grid.Editor Is Nothing = False Then
				eventArgs.Cancel = True
			End If
		End If
	End Sub

End Class
