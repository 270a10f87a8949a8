Partial Public Class F03_製造サイト用
	Inherits System.Windows.Forms.UserControl

	'------------------------------------------------------------------------------
	'　機能：キャンセル(入力途中のデータを破棄してDBの内容で再表示)
	'------------------------------------------------------------------------------
	Private Sub F03_Button_Cancel_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_Cancel_製造サイト.Click
		' Cancelling with unsaved edits asks first, and any answer but Yes keeps the edits; with
		' no pending edits the reload runs without asking.
		If Update_flg = True Then
			If EMsg.Eco_MsgBox_Que(Me, "入力途中のデータが消えます。宜しいですか？") <> DialogResult.Yes Then
				Exit Sub
			End If
			Call f04_Update_Flg_Off()
		End If
		Call F03_製造サイト用_Load()
	End Sub

	'２．３．キーが押された(Deleteで選択範囲をクリア)
	Private Sub F03_サイト消耗Grid_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F03_サイト消耗Grid.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		' KeyData keeps the modifier keys in its upper bits, so dividing by &H10000 gives Shift 1,
		' Ctrl 2 and Alt 4, summed when held together (Shift+Ctrl gives 3).
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		Call F04_2_3_KeyDown(2, F03_サイト消耗Grid, KeyCode, Shift)
	End Sub

	Private Sub F03_サイト排出Grid_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F03_サイト排出Grid.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		' This passes the same key values as the handler above, with grid number 3 instead of 2.
		Call F04_2_3_KeyDown(3, F03_サイト排出Grid, KeyCode, Shift)
	End Sub
End Class
