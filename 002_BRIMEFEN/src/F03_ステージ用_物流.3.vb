' Event handlers for the logistics grid and its combo boxes. The delete button repeatedly finds
' selected rows at or after row 2 and removes them, either one at a time or in blocks of five.
' After deleting, it renumbers the items and recalculates the line totals. Deletion and combo
' changes set the update flag and enable the update button, and the update button writes the data
' only while that flag is set. The stored indices Keijou_ListIndex and
' F03_Combo_影響_old_SelectedIndex keep a combo from marking the data changed when it is set to the
' value it already shows.
Option Strict Off
Option Explicit On
Partial Public Class F03_ステージ用_物流
	Inherits System.Windows.Forms.UserControl
	
    Private Sub F03_Button_LineDel_物流_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineDel_物流.Click
		
        ' A result of -1 means no row is selected; a result equal to the last row index ends the
        ' handler with no message.
        Sentaku_Row = CLS_03_ステージ用_物流.G_Grid_IsSelected_All(F05_Grid_Buturyu, 2, F05_Grid_Buturyu.Rows.Count - 1) '0行目は合計行のため2行目からとする
		
		If Sentaku_Row = F05_Grid_Buturyu.Rows.Count - 1 Then
			
			Exit Sub
			
		ElseIf Sentaku_Row = - 1 Then 
			
			EMsg.Eco_MsgBox_Cri("削除する行を選択して下さい。")
			
		Else 
			
			If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？") = MsgBoxResult.Ok Then
                'OKか？
				
                F05_Grid_Buturyu.Redraw = False '描画を停止する
				
				Dim I As Integer '物流用
				Dim J As Integer '項目削除用
				
				'すべて選択されている行を削除する
				Do 
                    ' The selection is searched again on each pass because every removal shifts
                    ' the row indices below it.
                    Sentaku_Row = CLS_03_ステージ用_物流.G_Grid_IsSelected_All(F05_Grid_Buturyu, 2, F05_Grid_Buturyu.Rows.Count - 1) '0行目は合計行のため2行目からとする
					
					If Sentaku_Row = - 1 Or Sentaku_Row = F05_Grid_Buturyu.Rows.Count - 1 Then 
						Exit Do
					End If
					
                    F05_Grid_Buturyu.Row = Sentaku_Row '選択行に移動してからから取得
                    I = Me.buturyuget(Sentaku_Row)
					
                    If F05_Grid_Buturyu.Row = F05_Grid_Buturyu.Rows.Count - 1 Then Exit Do '最終行になれば回避
                    ' Row is set back to the selected row so the offsets below are counted from
                    ' it.
                    F05_Grid_Buturyu.Row = Sentaku_Row

                    If I = 0 Then
                        F05_Grid_Buturyu.Row = Sentaku_Row
                    ElseIf I = 1 Then
                        F05_Grid_Buturyu.Row = F05_Grid_Buturyu.Row - 4
                        Sentaku_Row = F05_Grid_Buturyu.Row
                    ElseIf I = 2 Then
                        F05_Grid_Buturyu.Row = F05_Grid_Buturyu.Row - 3
                        Sentaku_Row = F05_Grid_Buturyu.Row
                    ElseIf I = 3 Then
                        F05_Grid_Buturyu.Row = F05_Grid_Buturyu.Row - 2
                        Sentaku_Row = F05_Grid_Buturyu.Row
                    ElseIf I = 4 Then
                        F05_Grid_Buturyu.Row = F05_Grid_Buturyu.Row - 1
                        Sentaku_Row = F05_Grid_Buturyu.Row
                    End If

                    If I <> 0 Then
                        For J = 1 To 5
                            ' Removing the same index five times clears five consecutive rows,
                            ' because each removal moves the next row up.
                            F05_Grid_Buturyu.RemoveItem(F05_Grid_Buturyu.Row)
                        Next J
                    Else
                        F05_Grid_Buturyu.RemoveItem(F05_Grid_Buturyu.Row)
                    End If
                    ''''選択したアイテムを削除
					
                Loop
                ''''すべて選択されいる行を削除する
				
				'アイテム番号を書き換える
                Call F05_Numbered()
				'''''アイテム番号を書き換える
				
				'ラインの合計値を再計算
				F05_Grid_HeightWidth_Set(0, False, -1)
				'''''ラインの合計値を再計算
				
                Call F05_Kousin_Flg_Set(True)
				
				'更新ボタンを有効化
                Me.F03_Button_UpDate_物流.Enabled = True
				
				
                ' Drawing stays off during the removals and the recalculation, so the grid
                ' repaints once.
                F05_Grid_Buturyu.Redraw = True '描画を再開
				
			End If
			
		End If
		
	End Sub
	
	Private Sub F03_Button_UpDate_物流_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_UpDate_物流.Click
		
        ' ScreenLock(False) is raised before the prompt and ScreenLock(True) after it, whatever
        ' the answer.
        If F05_Kousin_Flg_Get() = True Then
            '更新するレコードがあれば処理
            RaiseEvent ScreenLock(False) '追加 2010/07/10
            ' The value passed to the update is the item of F05_Combo_None1 at the same index as
            ' the selected sheet name, converted to Short, together with the sheet name text.
            If EMsg.Eco_MsgBox_Que(Me, "更新します。よろしいですか？") = DialogResult.Yes Then
                '更新OKかYES時の処理

                Me.F05_Update_Func(CShort(F05_Combo_None1.Items(Me.F03_Combo_シート名称.SelectedIndex)), (Me.F03_Combo_シート名称.Text))
                EMsg.Eco_MsgBox_Inf(Me, "更新しました。")

            End If
            RaiseEvent ScreenLock(True) '追加 2010/07/10
        End If
		
	End Sub
	
	Private Sub F03_Combo_Stage_物流_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_計上ステージ.SelectedIndexChanged
        ' Re-selecting the index already stored does not mark the data as changed.
        If Keijou_ListIndex <> Me.F03_Combo_計上ステージ.SelectedIndex Then
            Call F05_Kousin_Flg_Set(True)
            Keijou_ListIndex = Me.F03_Combo_計上ステージ.SelectedIndex

            '更新ボタンを有効化
            Me.F03_Button_UpDate_物流.Enabled = True

        End If
    End Sub

    Private Sub F03_Combo_影響_物流_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_影響種別.SelectedIndexChanged
        If Me.F03_Combo_影響種別.SelectedIndex = F03_Combo_影響_old_SelectedIndex Then Exit Sub '前回と同じなら表示切り替えをさける。
        F03_Combo_影響_old_SelectedIndex = Me.F03_Combo_影響種別.SelectedIndex
        Call F05_Kousin_Flg_Set(True)
        '更新ボタンを有効化
        Me.F03_Button_UpDate_物流.Enabled = True
    End Sub

    ''' <summary>
    ''' The previous index is taken on mouse press and after each change, so keyboard changes
    ''' compare against the value shown before them.
    ''' </summary>
    Private Sub F03_Combo_影響_物流_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Combo_影響種別.MouseDown
        F03_Combo_影響_old_SelectedIndex = Me.F03_Combo_影響種別.SelectedIndex
    End Sub

End Class
