' Event handlers for the product entry control's grids and header text boxes. The three
' row-aligned grids 構成部品情報, 材料分類質量 and 製品重量合計 share row numbers, so the mouse-down and Leave
' handlers clear selection across them together, and F03_Rows_ins grows all three at once. The
' total grids 組立形態合計 and 製品総質量 cancel every edit. 材料分類名称 and 構成部品情報 support editing and Delete-key
' clearing, then re-run their check or sum routines and call F03_update_flgon to mark the form as
' changed. Header text boxes set their IME mode on focus, set the change flag on edit, and run
' F03_Title_dt_chek on leave.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class F03_製品用
	Inherits System.Windows.Forms.UserControl
	
	'マウス座標（横方向X）取得・セット()
	
	'Input_dtボックス用Textボックス（Textchangedイベント制御回避のため）
	
	Private Sub F03_Grid_005_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_加工形態合計.MouseDown
		Dim RowID As Integer
		
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then ' 左クリック時は行の選択をしない
			' The loop takes its bound from 構成部品情報 but also indexes 材料分類質量 and 製品重量合計 by the same
			' RowID, so those grids need at least as many rows; F03_Rows_ins keeps the three
			' counts equal.
			For RowID = 1 To F03_Grid_構成部品情報.Rows.Count - 1
				F03_Grid_構成部品情報.Rows(RowID).Selected = False
				
				F03_Grid_材料分類質量.Rows(RowID).Selected = False
				F03_Grid_製品重量合計.Rows(RowID).Selected = False
			Next RowID
			' The total and name grids are only ever touched at row 1, so each needs at least two
			' rows here.
			F03_Grid_材料分類合計.Rows(1).Selected = False
			F03_Grid_加工形態合計.Rows(1).Selected = False
			F03_Grid_組立形態合計.Rows(1).Selected = False
			F03_Grid_材料分類名称.Rows(1).Selected = False
			'行づけはできません
			F03_Button_LineIns_製品.Enabled = False
			'行削除はできません
			F03_Button_LineDel_製品.Enabled = False
		End If
	End Sub
	
	Private Sub F03_Grid_組立形態合計_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_組立形態合計.BeforeEdit
		'コントロールのImeModeをセット
		F03_Grid_組立形態合計.ImeMode = System.Windows.Forms.ImeMode.Off
		
		' Cancelling in BeforeEdit means no cell of this grid can be edited by the user; the
		' ImeMode line above only affects the control's input mode.
		eventArgs.Cancel = True
	End Sub
	
	Private Sub F03_Grid_組立形態合計_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_組立形態合計.Leave
		
		' Redraw is switched off around the selection reset so the grid repaints once instead of
		' flashing the cursor move.
		F03_Grid_組立形態合計.Redraw = False
		
		'全ての行・列・セルの選択を解除
		F03_Grid_組立形態合計.Row = -1
		F03_Grid_組立形態合計.Redraw = True
	End Sub
	
	''' <summary>
	''' Same body as the 加工形態合計 mouse-down handler; a change to the selection rules in one of the
	''' mouse-down handlers should be mirrored in the others.
	''' </summary>
	Private Sub F03_Grid_組立形態合計_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_組立形態合計.MouseDown
		Dim RowID As Integer
		
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then ' 左クリック時は行の選択をしない
			For RowID = 1 To F03_Grid_構成部品情報.Rows.Count - 1
				F03_Grid_構成部品情報.Rows(RowID).Selected = False
				
				F03_Grid_材料分類質量.Rows(RowID).Selected = False
				F03_Grid_製品重量合計.Rows(RowID).Selected = False
			Next RowID
			F03_Grid_材料分類合計.Rows(1).Selected = False
			F03_Grid_加工形態合計.Rows(1).Selected = False
			F03_Grid_組立形態合計.Rows(1).Selected = False
			F03_Grid_材料分類名称.Rows(1).Selected = False
			'行づけはできません
			F03_Button_LineIns_製品.Enabled = False
			'行削除はできません
			F03_Button_LineDel_製品.Enabled = False
		End If
	End Sub
	
	''' <summary>
	''' Only the edited column is passed to F03_Grid_SeihinDS_chek; the row is not.
	''' </summary>
	Private Sub F03_Grid_材料分類名称_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類名称.AfterEdit
		' 更新
		F03_Grid_SeihinDS_chek(eventArgs.Col)
		
		' 表示している行と列を強調（これをAfterEdit中で行わないと直ぐ下の行が強調表示されてしまう）
		F03_Grid_材料分類名称.Row = eventArgs.Row
		F03_Grid_材料分類名称.Col = eventArgs.Col
	End Sub
	
	Private Sub F03_Grid_材料分類名称_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類名称.BeforeEdit
		
		' イメージモードを設定したテキストボックスをエディタに設定
		' フォーカスが移った時に反映するため
		If eventArgs.Row = 1 Then
			eventArgs.Cancel = True
		Else
			If eventArgs.Row = 0 Then
				' Row 0 inherits the IME mode and row 3 forces it off; any other row keeps
				' whatever ImeMode the grid was last given.
				F03_Grid_材料分類名称.ImeMode = System.Windows.Forms.ImeMode.Inherit
			Else
				If eventArgs.Row = 3 Then
					F03_Grid_材料分類名称.ImeMode = System.Windows.Forms.ImeMode.Off
				End If
			End If
			
			' The shared text box tb1 is reassigned as the column editor before every edit, with
			' its MaxLength refreshed each time from the Seihin_DS_J length setting.
			tb1.MaxLength = Publication.EcoItemInfo.G_Seihin_Len.Data.Seihin_DS_J
			F03_Grid_材料分類名称.Cols(eventArgs.Col).Editor = tb1
		End If
	End Sub
	
	Private Sub F03_Grid_材料分類名称_BeforeScroll(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F03_Grid_材料分類名称.BeforeScroll
		Dim NewRange As C1.Win.C1FlexGrid.CellRange = eventArgs.NewRange
		' Any scroll that moves the top row away from 0 is cancelled, pinning this grid
		' vertically; only horizontal scrolling can pass.
		If NewRange.TopRow <> 0 Then
			eventArgs.Cancel = True
		End If
		' 編集モード中ならスクロールをキャンセル
		If Not F03_Grid_構成部品情報.Editor Is Nothing Or Not F03_Grid_材料分類質量.Editor Is Nothing Or Not F03_Grid_材料分類名称.Editor Is Nothing Then
			' While any of the three editable grids has an active editor, horizontal scrolling is
			' cancelled as well, e.g. an edit open in 構成部品情報 blocks LeftCol moving from 1 to 2.
			If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
				eventArgs.Cancel = True
			End If
		End If
	End Sub
	
	Private Sub F03_Grid_材料分類名称_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F03_Grid_材料分類名称.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		Dim iColID As Integer
		Dim iRowID As Integer
		Dim eMinRow As Integer
		Dim eMaxRow As Integer
		Dim eMinCol As Integer
		Dim eMaxCol As Integer
		Dim eUpZ As Boolean
		
		If KeyCode = System.Windows.Forms.Keys.Delete Then
			' The selected column span is normalised so eMinCol is never greater than eMaxCol,
			' whichever way the user dragged.
			If F03_Grid_材料分類名称.Col < F03_Grid_材料分類名称.ColSel Then
				eMinCol = F03_Grid_材料分類名称.Col
				eMaxCol = F03_Grid_材料分類名称.ColSel
				eUpZ = True
			Else
				eMaxCol = F03_Grid_材料分類名称.Col
				eMinCol = F03_Grid_材料分類名称.ColSel
				eUpZ = False
			End If
			
			eMinRow = 0
			eMaxRow = 0
			
			' Column 0 is clamped out, so the fixed first column is never cleared.
			If eMinCol < 1 Then eMinCol = 1
			If eMaxCol < 1 Then eMaxCol = 1
			
			' Despite its name, iRowID walks columns here; for example Col=5 and ColSel=2 give
			' columns 2 to 5, each cleared in the current Row only.
			For iRowID = eMinCol To eMaxCol
				If F03_Grid_材料分類名称.Cols.Count > 1 And F03_Grid_材料分類名称.Row >= 0 And F03_Grid_材料分類名称.Row <> 1 Then
					F03_Grid_材料分類名称.SetData(F03_Grid_材料分類名称.Row, iRowID, "")
				End If
				' F03_Grid_SeihinDS_chek runs for every column in the span, even when the row test
				' skipped clearing, such as when the cursor is on row 1.
				F03_Grid_SeihinDS_chek(iRowID)
			Next 
			
			F03_update_flgon()
		End If
	End Sub
	
	Private Sub F03_Grid_材料分類名称_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_材料分類名称.Leave
		Dim RowID As Integer
		
		' Unlike the mouse-down handlers, leaving this grid clears only the row-aligned grids,
		' 材料分類合計 and itself, and leaves the line buttons untouched.
		F03_Grid_材料分類名称.Redraw = False
		
		'全ての行・列・セルの選択を解除
		F03_Grid_材料分類名称.Row = -1
		For RowID = 1 To F03_Grid_構成部品情報.Rows.Count - 1
			F03_Grid_構成部品情報.Rows(RowID).Selected = False
			F03_Grid_材料分類質量.Rows(RowID).Selected = False
			F03_Grid_製品重量合計.Rows(RowID).Selected = False
		Next RowID
		F03_Grid_材料分類合計.Rows(1).Selected = False
		F03_Grid_材料分類名称.Rows(1).Selected = False
		
		F03_Grid_材料分類名称.Redraw = True
	End Sub
	
	Private Sub F03_Grid_材料分類名称_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_材料分類名称.MouseDown
		Dim RowID As Integer
		'2007/07/25 Xの座標変数を大域に変更
		'--- START 2007/07/25 -----------------------------------------------
		mouse_x = eventArgs.X
		'--- END 2007/07/25 ------------------------------------------------
		
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then ' 左クリック時は行の選択をしない
			For RowID = 1 To F03_Grid_構成部品情報.Rows.Count - 1
				F03_Grid_構成部品情報.Rows(RowID).Selected = False
				
				F03_Grid_材料分類質量.Rows(RowID).Selected = False
				F03_Grid_製品重量合計.Rows(RowID).Selected = False
			Next RowID
			F03_Grid_材料分類合計.Rows(1).Selected = False
			F03_Grid_加工形態合計.Rows(1).Selected = False
			F03_Grid_組立形態合計.Rows(1).Selected = False
			F03_Grid_材料分類名称.Rows(1).Selected = False
			'行づけはできません
			F03_Button_LineIns_製品.Enabled = False
			'行削除はできません
			F03_Button_LineDel_製品.Enabled = False
		End If
	End Sub
	
	Private Sub F03_Grid_材料分類名称_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F03_Grid_材料分類名称.ValidateEdit
		' Line breaks are stripped from the editor text before comparing, so a pasted multi-line
		' value becomes one line.
		F03_Grid_材料分類名称.Editor.Text = Replace(F03_Grid_材料分類名称.Editor.Text, vbCrLf, "")
		' If the text matches the cell's current value, the layout calls and the change flag are
		' skipped, so an unchanged edit does not mark the form as modified.
		If F03_Grid_材料分類名称.Editor.Text = F03_Grid_材料分類名称.GetData(eventArgs.Row, eventArgs.Col) Then
			Exit Sub
		End If
		
		' Layout is reset through F03_Grid_HeightWidth_Set for 2, 4 and 7 only when the value
		' really changed.
		F03_Grid_HeightWidth_Set(2, 0, False)
		F03_Grid_HeightWidth_Set(4, 0, False)
		F03_Grid_HeightWidth_Set(7, 0, False)
		' フォームの編集セーブフラグオン
		F03_update_flgon()
	End Sub
	
	Private Sub F03_Grid_製品総質量_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_製品総質量.BeforeEdit
		'コントロールのImeModeをセット
		F03_Grid_製品総質量.ImeMode = System.Windows.Forms.ImeMode.Off
		
		eventArgs.Cancel = True
	End Sub
	
	Private Sub F03_Grid_製品総質量_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_製品総質量.Leave
		F03_Grid_製品総質量.Redraw = False
		
		'全てのセルの選択を解除
		F03_Grid_製品総質量.Row = 0
		F03_Grid_製品総質量.RowSel = 0
		F03_Grid_製品総質量.Col = 0
		F03_Grid_製品総質量.ColSel = 0
		'全ての行・列を選択解除
		F03_Grid_製品総質量.Rows(1).Selected = False
		
		F03_Grid_製品総質量.Redraw = True
	End Sub
	
	Private Sub F03_Grid_製品総質量_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_製品総質量.MouseDown
		Dim RowID As Integer
		
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then ' 左クリック時は行の選択をしない
			For RowID = 1 To F03_Grid_構成部品情報.Rows.Count - 1
				F03_Grid_構成部品情報.Rows(RowID).Selected = False
				
				F03_Grid_材料分類質量.Rows(RowID).Selected = False
				F03_Grid_製品重量合計.Rows(RowID).Selected = False
			Next RowID
			F03_Grid_材料分類合計.Rows(1).Selected = False
			F03_Grid_加工形態合計.Rows(1).Selected = False
			F03_Grid_組立形態合計.Rows(1).Selected = False
			F03_Grid_材料分類名称.Rows(1).Selected = False
			'行づけはできません
			F03_Button_LineIns_製品.Enabled = False
			'行削除はできません
			F03_Button_LineDel_製品.Enabled = False
		End If
	End Sub
	
	''' <summary>
	''' Each header text box follows the same pattern: set the change flag on edit, set the IME mode
	''' on Enter, and run the date check on Leave.
	''' </summary>
	Private Sub F03_Text_Chousa_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.TextChanged
		' フォームの編集セーブフラグオン
		F03_update_flgon()
	End Sub
	
	Private Sub F03_Text_Chousa_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Enter
		' フォーカス取得時（入力モードを半角固定にする）
		F03_Text_調査年度.ImeMode = System.Windows.Forms.ImeMode.Off
	End Sub
	
	Private Sub F03_Text_Chousa_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Leave
		' フォーカス喪失時
		If F03_Text_調査年度.Text <> "" Then
			'ポイント色を反転
			F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		'日付のチェック
		F03_Title_dt_chek()
	End Sub
	
	Private Sub F03_Text_Houkoku_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.TextChanged
		' フォームの編集セーブフラグオン
		F03_update_flgon()
	End Sub
	
	''' <summary>
	''' 報告場所 and 実施者 switch the IME on for Japanese input, while the year and date fields switch it
	''' off.
	''' </summary>
	Private Sub F03_Text_Houkoku_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Enter
		' フォーカス取得時（入力モードを全角にする）
		F03_Text_報告場所.ImeMode = System.Windows.Forms.ImeMode.On
	End Sub
	
	Private Sub F03_Text_Houkoku_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Leave
		' フォーカス喪失時
		If F03_Text_報告場所.Text <> "" Then
			'ポイント色を反転
			F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		'日付のチェック
		F03_Title_dt_chek()
	End Sub
	
	Private Sub F03_Text_Jishisya_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.TextChanged
		' フォームの編集セーブフラグオン
		F03_update_flgon()
	End Sub
	
	Private Sub F03_Text_Jishisya_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Enter
		' フォーカス取得時（入力モードを全角にする）
		F03_Text_実施者.ImeMode = System.Windows.Forms.ImeMode.On
	End Sub
	
	Private Sub F03_Text_Jishisya_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Leave
		' フォーカス喪失時
		If F03_Text_実施者.Text <> "" Then
			'ポイント色を反転
			F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		'日付のチェック
		F03_Title_dt_chek()
	End Sub
	
	''' <summary>
	''' These date fields raise Change rather than TextChanged, but the handler body is the same as
	''' for the text boxes.
	''' </summary>
	Private Sub F03_Text_Kaishi_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Change
		' フォームの編集セーブフラグオン
		F03_update_flgon()
	End Sub
	
	Private Sub F03_Text_Kaishi_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Enter
		' フォーカス取得時（入力モードを半角固定にする）
		F03_Text_開始月.ImeMode = System.Windows.Forms.ImeMode.Off
	End Sub
	
	Private Sub F03_Text_Kaishi_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Leave
		' フォーカス喪失時
		If F03_Text_開始月.Text <> "" Then
			'ポイント色を反転
			F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		'日付のチェック
		F03_Title_dt_chek()
	End Sub
	
	Private Sub F03_Text_Kinyu_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Change
		' フォームの編集セーブフラグオン
		F03_update_flgon()
	End Sub
	
	Private Sub F03_Text_Kinyu_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Enter
		' フォーカス取得時（入力モードを半角固定にする）
		F03_Text_記入完了日.ImeMode = System.Windows.Forms.ImeMode.Off
	End Sub
	
	Private Sub F03_Text_Kinyu_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Leave
		' フォーカス喪失時
		If F03_Text_記入完了日.Text <> "" Then
			'ポイント色を反転
			F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		'日付のチェック
		F03_Title_dt_chek()
	End Sub
	
	Private Sub F03_Text_Syuryo_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Change
		' フォームの編集セーブフラグオン
		F03_update_flgon()
	End Sub
	
	Private Sub F03_Text_Syuryo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Enter
		' フォーカス取得時（入力モードを半角固定にする）
		F03_Text_終了月.ImeMode = System.Windows.Forms.ImeMode.Off
	End Sub
	
	Private Sub F03_Text_Syuryo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Leave
		' フォーカス喪失時
		If F03_Text_終了月.Text <> "" Then
			'ポイント色を反転
			F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		End If
		'日付のチェック
		F03_Title_dt_chek()
	End Sub
	
	Private Sub F03_Label_013_製品_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles F03_Label_013_製品.Paint
		Dim pn As New System.Drawing.Pen(Drawing.Color.Black, 1)
		' The diagonal runs from the top-left corner to x=445 at the label's current height; the
		' width is fixed at 445 and does not follow the label's width.
		e.Graphics.DrawLine(pn, 0, 0, 445, F03_Label_013_製品.Size.Height)
		' The pen is created on each paint and disposed straight after drawing.
		pn.Dispose()
		' 斜(斜線)
	End Sub
	
	Private Function F03_Rows_ins()
		' All three row-aligned grids grow by exactly one row together; the selection loops rely
		' on their counts staying equal.
		F03_Grid_構成部品情報.Rows.Count = F03_Grid_構成部品情報.Rows.Count + 1
		F03_Grid_材料分類質量.Rows.Count = F03_Grid_材料分類質量.Rows.Count + 1
		F03_Grid_製品重量合計.Rows.Count = F03_Grid_製品重量合計.Rows.Count + 1
		
		' 行番号貼り付け
		Numbered()
		
		' ステータスセット
		F03_Grid_構成部品情報_SizeCheck(-1, -1)
		' Both size checks get -1, -1 after the new row exists and the rows are renumbered.
		F03_Grid_材料分類質量_SizeCheck(-1, -1)
	End Function
	
	Private Sub F03_Grid_構成部品情報_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F03_Grid_構成部品情報.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		Dim eMinCol As Integer
		Dim eMaxCol As Integer
		Dim eMinRow As Integer
		Dim eMaxRow As Integer
		Dim eUpZ As Boolean
		Dim iColID As Integer
		Dim iRowID As Integer
		
		If KeyCode = System.Windows.Forms.Keys.Delete Then
			'データの選択範囲（短形）を検出（L,T,B,R）
			If F03_Grid_構成部品情報.Row < F03_Grid_構成部品情報.RowSel Then
				eMinRow = F03_Grid_構成部品情報.Row
				eMaxRow = F03_Grid_構成部品情報.RowSel
				eUpZ = True
			Else
				eMaxRow = F03_Grid_構成部品情報.Row
				eMinRow = F03_Grid_構成部品情報.RowSel
				eUpZ = False
			End If
			If F03_Grid_構成部品情報.Col < F03_Grid_構成部品情報.ColSel Then
				eMinCol = F03_Grid_構成部品情報.Col
				eMaxCol = F03_Grid_構成部品情報.ColSel
				eUpZ = True
			Else
				eMaxCol = F03_Grid_構成部品情報.Col
				eMinCol = F03_Grid_構成部品情報.ColSel
				eUpZ = False
			End If
			
			' Row 0 and columns 0 and 1 are clamped out of the rectangle. A selection lying wholly
			' in columns 0 and 1 therefore ends up clearing column 2.
			If eMinRow < 1 Then eMinRow = 1
			If eMaxRow < 1 Then eMaxRow = 1
			If eMinCol < 2 Then eMinCol = 2
			If eMaxCol < 2 Then eMaxCol = 2
			
			For iRowID = eMinRow To eMaxRow
				For iColID = eMinCol To eMaxCol
					F03_Grid_構成部品情報.SetData(iRowID, iColID, "")
					' Clearing column 4 also clears columns 7 to 11, clearing 7 also clears 10,
					' and clearing 8 also clears 11. For example, Row=3, RowSel=1 and columns 4 to
					' 4 blank columns 4 and 7 to 11 in rows 1, 2 and 3.
					If iColID = 4 Then
						F03_Grid_構成部品情報.SetData(iRowID, 7, "")
						F03_Grid_構成部品情報.SetData(iRowID, 8, "")
						F03_Grid_構成部品情報.SetData(iRowID, 9, "")
						F03_Grid_構成部品情報.SetData(iRowID, 10, "")
						F03_Grid_構成部品情報.SetData(iRowID, 11, "")
					ElseIf iColID = 7 Then 
						F03_Grid_構成部品情報.SetData(iRowID, 10, "")
					ElseIf iColID = 8 Then 
						F03_Grid_構成部品情報.SetData(iRowID, 11, "")
					End If
				Next 
				' F03_Grid_dt_chek runs once per cleared row after all its columns are blanked.
				F03_Grid_dt_chek(iRowID)
			Next 
			
			' The two sums and the change flag are recomputed once after the whole rectangle is
			' cleared, not once per cell.
			F03_kakou_sum()
			F03_kumi_sum()
			
			F03_update_flgon()
		End If
	End Sub
End Class
