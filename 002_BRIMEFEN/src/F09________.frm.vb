' Moves the selected list box item one place up or down, and on button click applies the chosen
' items to the product form's grids. The move helpers copy items into a one-based array, swap two
' slots, rebuild the list and reselect the moved item.
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class F09_製品用項目選択
	Inherits System.Windows.Forms.Form
	
	Private Sub Select_List_Up(ByRef List_Name As Object)
		Dim i, scount As Integer
		Dim List_text(), text As String
		' The new selection is computed before the list is cleared, so the moved item stays
		' selected after the rebuild.
		i = List_Name.SelectedIndex - 1
		ReDim List_text(List_Name.Items.Count)
		If List_Name.SelectedIndex <> -1 Then
			For scount = 0 To CInt(List_Name.Items.Count - 1)
				List_text(scount + 1) = CStr(List_Name.Items(scount))
			Next scount
			
			text = List_text(List_Name.SelectedIndex + 1)
			' Swaps one-based slots SelectedIndex+1 and SelectedIndex; e.g. A,B,C with C selected
			' (index 2) become A,C,B with index 1 selected.
			List_text(List_Name.SelectedIndex + 1) = List_text(List_Name.SelectedIndex)
			List_text(List_Name.SelectedIndex) = text
			Dim count As Short
			count = List_Name.Items.Count
            List_Name.Items.Clear() '初期化
			For scount = 0 To count - 1
				List_Name.Items.Add(List_text(scount + 1))
			Next scount
			List_Name.SelectedIndex = i
		End If
	End Sub
	
	Private Sub Select_List_Down(ByRef List_Name As Object)
		Dim i, scount As Integer
		Dim List_text(), text As String
		i = List_Name.SelectedIndex + 1
		ReDim List_text(List_Name.Items.Count)
		If List_Name.SelectedIndex <> -1 Then
			For scount = 0 To CInt(List_Name.Items.Count - 1)
				List_text(scount + 1) = CStr(List_Name.Items(scount))
			Next scount
			
			text = List_text(List_Name.SelectedIndex + 1)
			' Swaps with the next item; e.g. A,B,C with A selected (index 0) become B,A,C with
			' index 1 selected.
			List_text(List_Name.SelectedIndex + 1) = List_text(List_Name.SelectedIndex + 2)
			List_text(List_Name.SelectedIndex + 2) = text
			Dim count As Short
			count = List_Name.Items.Count
            List_Name.Items.Clear() '初期化
			For scount = 0 To count - 1
				List_Name.Items.Add(List_text(scount + 1))
			Next scount
			List_Name.SelectedIndex = i
		End If
	End Sub
	
	
	Private Sub F09_Button_014_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_014.Click
		' An empty sheet name stops the update before any grid is touched.
		If F09_Combo_001.Text = "" Then
            EMsg.Eco_MsgBox_Cri("シート名称を選択して下さい。")
            Exit Sub
		End If
		
		If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "項目を変更します。よろしいですか？") <> MsgBoxResult.Ok Then
			Exit Sub
		End If

		CF03_製品用.F03_grid_ini()
		F09_cpdata_set()
		CF03_製品用.F03_update_flgon()
		
		CF03_製品用.F03_Grid_構成部品情報_SizeCheck(-1, -1)
		CF03_製品用.F03_Grid_材料分類質量_SizeCheck(-1, -1)
		
		' Row counts are copied after both size checks, so the parts grid and the total-weight
		' grid end with the material mass grid's row count.
		CF03_製品用.F03_Grid_構成部品情報.Rows.Count = CF03_製品用.F03_Grid_材料分類質量.Rows.Count
		CF03_製品用.F03_Grid_製品重量合計.Rows.Count = CF03_製品用.F03_Grid_材料分類質量.Rows.Count
		CF03_製品用.F03_Grid_HeightWidth_Set(0, 0, True)

	End Sub

End Class
