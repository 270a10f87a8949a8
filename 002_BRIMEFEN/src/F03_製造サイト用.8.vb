' Fills hidden list boxes and shared pipe-delimited strings with classification names and waste
' data from C03製造サイト用.サイト関連データ取得, and manages selection marks and assignment cells on several
' C1FlexGrid grids. The string entries and list items built from one query stay index-aligned, so
' later code can pair them by position. Selection clearing calls F04_IsSelected_Col, whose write
' mode blanks the row-1 marker cells of the product grid. F04_Haibun_Del blanks the assignment
' number, name and ID columns in the consumption and discharge grids for the given IDs. Each
' method turns Redraw off during bulk changes and back on at the end.
Partial Public Class F03_製造サイト用
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' Queries codes 1 through 7 once and code 8 twice. Every string and list is reset before it is
	''' filled, so calling this again replaces the earlier contents rather than adding to them.
	''' </summary>
	Private Function F04_List_SelectData_Get()
		Dim Serch_RS As New ADODB.Recordset
		Dim Cnt As Integer
		'2次分類リスト作成
		Serch_RS = C03製造サイト用.サイト関連データ取得(1)
		' Cnt only decides whether a separator is needed, so there is no leading pipe: records
		' "A","B","C" give "A|B|C". Codes 1 and 2 fill only a string, not a list.
		Cnt = 1
		G_N_S_2_Bunrui_List = ""
		Do Until Serch_RS.EOF
			If Cnt <> 1 Then
				G_N_S_2_Bunrui_List = G_N_S_2_Bunrui_List & "|"
			End If
			G_N_S_2_Bunrui_List = G_N_S_2_Bunrui_List & Null_Check(Serch_RS.Fields(0))
			Cnt = Cnt + 1
			Serch_RS.MoveNext()

		Loop
		Serch_RS.Close()
		'3次分類リスト作成
		Serch_RS = C03製造サイト用.サイト関連データ取得(2)
		Cnt = 1
		G_N_S_3_Bunrui_List = ""
		Do Until Serch_RS.EOF
			If Cnt <> 1 Then
				G_N_S_3_Bunrui_List = G_N_S_3_Bunrui_List & "|"
			End If
			G_N_S_3_Bunrui_List = G_N_S_3_Bunrui_List & Null_Check(Serch_RS.Fields(0))
			Cnt = Cnt + 1
			Serch_RS.MoveNext()
		Loop
		Serch_RS.Close()


		'2次分類名称1リスト作成
		Serch_RS = C03製造サイト用.サイト関連データ取得(3)
		Cnt = 1
		' For codes 3 to 7, field 0 goes into the string and field 1 into the hidden list, in the
		' same record order, so entry k of the split string pairs with item k of the list.
		F03_List_Undisp11_製造サイト.Items.Clear()
		G_N_S_2_Meisyou_List1 = ""
		Do Until Serch_RS.EOF
			If Cnt <> 1 Then
				G_N_S_2_Meisyou_List1 = G_N_S_2_Meisyou_List1 & "|"
			End If
			G_N_S_2_Meisyou_List1 = G_N_S_2_Meisyou_List1 & Null_Check(Serch_RS.Fields(0))
			F03_List_Undisp11_製造サイト.Items.Add(Serch_RS.Fields(1).Value)
			Cnt = Cnt + 1
			Serch_RS.MoveNext()
		Loop
		' The extra "(その他)" entry and the "" list item keep both lengths equal. Two records give
		' "A|B|(その他)" and items a, b, "", so index 2 is the extra entry in both.
		G_N_S_2_Meisyou_List1 = G_N_S_2_Meisyou_List1 & "|(その他)"
		F03_List_Undisp11_製造サイト.Items.Add("")
		Serch_RS.Close()
		'2次分類名称2リスト作成
		Serch_RS = C03製造サイト用.サイト関連データ取得(4)
		Cnt = 1
		F03_List_Undisp12_製造サイト.Items.Clear()
		G_N_S_2_Meisyou_List2 = ""
		Do Until Serch_RS.EOF
			If Cnt <> 1 Then
				G_N_S_2_Meisyou_List2 = G_N_S_2_Meisyou_List2 & "|"
			End If
			G_N_S_2_Meisyou_List2 = G_N_S_2_Meisyou_List2 & Null_Check(Serch_RS.Fields(0))
			F03_List_Undisp12_製造サイト.Items.Add(Serch_RS.Fields(1).Value)
			Cnt = Cnt + 1
			Serch_RS.MoveNext()
		Loop
		G_N_S_2_Meisyou_List2 = G_N_S_2_Meisyou_List2 & "|(その他)"
		F03_List_Undisp12_製造サイト.Items.Add("")
		Serch_RS.Close()

		Serch_RS = C03製造サイト用.サイト関連データ取得(5)
		Cnt = 1
		F03_List_Undisp21_製造サイト.Items.Clear()
		G_N_S_3_Meisyou_List1 = ""
		Do Until Serch_RS.EOF
			If Cnt <> 1 Then
				G_N_S_3_Meisyou_List1 = G_N_S_3_Meisyou_List1 & "|"
			End If
			G_N_S_3_Meisyou_List1 = G_N_S_3_Meisyou_List1 & Null_Check(Serch_RS.Fields(0))
			F03_List_Undisp21_製造サイト.Items.Add(Serch_RS.Fields(1).Value)
			Cnt = Cnt + 1
			Serch_RS.MoveNext()
		Loop
		G_N_S_3_Meisyou_List1 = G_N_S_3_Meisyou_List1 & "|(その他)"
		F03_List_Undisp21_製造サイト.Items.Add("")
		Serch_RS.Close()


		Serch_RS = C03製造サイト用.サイト関連データ取得(6)
		Cnt = 1
		F03_List_Undisp22_製造サイト.Items.Clear()
		G_N_S_3_Meisyou_List2 = ""
		Do Until Serch_RS.EOF
			If Cnt <> 1 Then
				G_N_S_3_Meisyou_List2 = G_N_S_3_Meisyou_List2 & "|"
			End If
			G_N_S_3_Meisyou_List2 = G_N_S_3_Meisyou_List2 & Null_Check(Serch_RS.Fields(0))
			F03_List_Undisp22_製造サイト.Items.Add(Serch_RS.Fields(1).Value)
			Cnt = Cnt + 1
			Serch_RS.MoveNext()
		Loop
		G_N_S_3_Meisyou_List2 = G_N_S_3_Meisyou_List2 & "|(その他)"
		F03_List_Undisp22_製造サイト.Items.Add("")
		Serch_RS.Close()

		Serch_RS = C03製造サイト用.サイト関連データ取得(7)
		Cnt = 1
		F03_List_Undisp23_製造サイト.Items.Clear()
		G_N_S_3_Meisyou_List3 = ""
		Do Until Serch_RS.EOF
			If Cnt <> 1 Then
				G_N_S_3_Meisyou_List3 = G_N_S_3_Meisyou_List3 & "|"
			End If
			G_N_S_3_Meisyou_List3 = G_N_S_3_Meisyou_List3 & Null_Check(Serch_RS.Fields(0))
			F03_List_Undisp23_製造サイト.Items.Add(Serch_RS.Fields(1).Value)
			Cnt = Cnt + 1
			Serch_RS.MoveNext()
		Loop
		G_N_S_3_Meisyou_List3 = G_N_S_3_Meisyou_List3 & "|(その他)"
		F03_List_Undisp23_製造サイト.Items.Add("")
		Serch_RS.Close()
		'廃棄物リストの取得（2次分類毎）
		Serch_RS = C03製造サイト用.サイト関連データ取得(8)
		Cnt = 1

		' Code 8 is read into five parallel lists; field 2 goes into both the Keisanshiki list and
		' Undisp333.
		F03_List_Undisp3_製造サイト.Items.Clear()
		F03_List_Undisp33_製造サイト.Items.Clear()
		F03_List_Undisp333_製造サイト.Items.Clear()
		F03_List_Undisp3333_製造サイト.Items.Clear()
		F03_List_Keisanshiki_製造サイト.Items.Clear()
		' Each list gets a placeholder at index 0 ("0" or ""), so record k lands at index k in
		' every list.
		F03_List_Undisp3_製造サイト.Items.Add("0")
		F03_List_Undisp33_製造サイト.Items.Add("")
		F03_List_Undisp333_製造サイト.Items.Add("")
		F03_List_Undisp3333_製造サイト.Items.Add("")
		F03_List_Keisanshiki_製造サイト.Items.Add("")

		G_N_S_2_Haibun_List = ""
		Do Until Serch_RS.EOF
			F03_List_Undisp33_製造サイト.Items.Add(Null_Check(Serch_RS.Fields(0)))
			F03_List_Undisp3333_製造サイト.Items.Add(Serch_RS.Fields(1).Value)
			F03_List_Keisanshiki_製造サイト.Items.Add(Serch_RS.Fields(2).Value)
			F03_List_Undisp333_製造サイト.Items.Add(Serch_RS.Fields(2).Value)

			Cnt = Cnt + 1
			Serch_RS.MoveNext()
		Loop

		Serch_RS.Close()

		'廃棄物リストの取得（3次分類毎）
		Serch_RS = C03製造サイト用.サイト関連データ取得(8)
		Cnt = 1
		' This pass repeats the code-8 query because the previous recordset was closed. It fills
		' the 4-series lists the same way as the 3-series.
		F03_List_Undisp4_製造サイト.Items.Clear()
		F03_List_Undisp44_製造サイト.Items.Clear()
		F03_List_Undisp444_製造サイト.Items.Clear()
		F03_List_Undisp4444_製造サイト.Items.Clear()

		F03_List_Keisanshiki2_製造サイト.Items.Clear()

		F03_List_Undisp4_製造サイト.Items.Add("0")
		F03_List_Undisp44_製造サイト.Items.Add("")
		F03_List_Undisp444_製造サイト.Items.Add("")
		F03_List_Undisp4444_製造サイト.Items.Add("")

		F03_List_Keisanshiki2_製造サイト.Items.Add("")
		G_N_S_3_Haibun_List = ""
		Do Until Serch_RS.EOF
			F03_List_Undisp44_製造サイト.Items.Add(Null_Check(Serch_RS.Fields(0)))
			F03_List_Undisp4444_製造サイト.Items.Add(Serch_RS.Fields(1).Value)
			F03_List_Keisanshiki2_製造サイト.Items.Add(Serch_RS.Fields(2).Value)
			F03_List_Undisp444_製造サイト.Items.Add(Serch_RS.Fields(2).Value)

			Cnt = Cnt + 1
			Serch_RS.MoveNext()
		Loop

		Serch_RS.Close()
	End Function


	''' <summary>
	''' Grid_No 1 to 6 picks one grid and 0 picks all of them; any other value deselects nothing.
	''' Redraw is off on all six grids during the loops and back on at the end, so each grid
	''' repaints only once.
	''' </summary>
	Private Function F04_Grid_Select_Release(ByRef Grid_No As Integer)
		F04_Grid_配分一覧.Redraw = False
		F03_サイト消耗Grid.Redraw = False
		F03_サイト排出Grid.Redraw = False
		F04_Grid_製品一覧.Redraw = False
		F04_Grid_製品合計.Redraw = False
		F04_Grid_Sehin_N_S_6.Redraw = False

		Dim i As Integer
		Select Case Grid_No
			Case 1
				' 配分一覧 is cleared from row 0; the other grids start at row 1 and leave row 0
				' untouched.
				For i = 0 To F04_Grid_配分一覧.Rows.Count - 1
					F04_Grid_配分一覧.Rows(i).Selected = False
				Next
			Case 2
				For i = 1 To F03_サイト消耗Grid.Rows.Count - 1
					F03_サイト消耗Grid.Rows(i).Selected = False
				Next
			Case 3
				For i = 1 To F03_サイト排出Grid.Rows.Count - 1
					F03_サイト排出Grid.Rows(i).Selected = False
				Next
			Case 4
				For i = 1 To F04_Grid_製品一覧.Cols.Count - 1
					F04_Grid_製品一覧.Cols(i).Selected = False
				Next
				For i = 1 To F04_Grid_製品一覧.Rows.Count - 1
					F04_Grid_製品一覧.Rows(i).Selected = False
				Next
				' Also blanks the row-1 marker cell of every column from 1 onward, using the write
				' mode of F04_IsSelected_Col.
				F04_IsSelected_Col(0, F04_Grid_製品一覧, -1, False)
			Case 5
				For i = 1 To F04_Grid_製品合計.Rows.Count - 1
					F04_Grid_製品合計.Rows(i).Selected = False
				Next
			Case 6
				For i = 1 To F04_Grid_Sehin_N_S_6.Cols.Count - 1
					F04_Grid_Sehin_N_S_6.Cols(i).Selected = False
				Next
				For i = 1 To F04_Grid_Sehin_N_S_6.Rows.Count - 1
					F04_Grid_Sehin_N_S_6.Rows(i).Selected = False
				Next
			Case 0
				For i = 0 To F04_Grid_配分一覧.Rows.Count - 1
					F04_Grid_配分一覧.Rows(i).Selected = False
				Next
				For i = 1 To F03_サイト消耗Grid.Rows.Count - 1
					F03_サイト消耗Grid.Rows(i).Selected = False
				Next
				For i = 1 To F03_サイト排出Grid.Rows.Count - 1
					F03_サイト排出Grid.Rows(i).Selected = False
				Next
				For i = 1 To F04_Grid_製品一覧.Cols.Count - 1
					F04_Grid_製品一覧.Cols(i).Selected = False
				Next
				For i = 1 To F04_Grid_製品一覧.Rows.Count - 1
					F04_Grid_製品一覧.Rows(i).Selected = False
				Next
				F04_IsSelected_Col(0, F04_Grid_製品一覧, -1, False)
				For i = 1 To F04_Grid_製品合計.Rows.Count - 1
					F04_Grid_製品合計.Rows(i).Selected = False
				Next
				For i = 1 To F04_Grid_Sehin_N_S_6.Cols.Count - 1
					F04_Grid_Sehin_N_S_6.Cols(i).Selected = False
				Next
				For i = 1 To F04_Grid_Sehin_N_S_6.Rows.Count - 1
					F04_Grid_Sehin_N_S_6.Rows(i).Selected = False
				Next
		End Select
		F04_Grid_配分一覧.Redraw = True
		F03_サイト消耗Grid.Redraw = True
		F03_サイト排出Grid.Redraw = True
		F04_Grid_製品一覧.Redraw = True
		F04_Grid_製品合計.Redraw = True
		F04_Grid_Sehin_N_S_6.Redraw = True
	End Function

	''' <summary>
	''' Row 1 of the grid holds per-column marks: "1" means marked and "" means unmarked. FLG
	''' chooses between writing the marks and reading them.
	''' </summary>
	Private Function F04_IsSelected_Col(ByRef FLG As Int16, ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Col As Integer, ByRef Select_Flg As Boolean) As Boolean
		Grid_Name.Redraw = False
		F04_IsSelected_Col = False
		Dim lcount As Integer
		Dim SCol_List As Integer
		Dim SCol_List_last As Integer
		' FLG 0 writes. Col -1 means columns 1 through the last, and any other Col means only that
		' column. The result stays False in this mode.
		If FLG = 0 Then
			If Col = -1 Then
				SCol_List = 1
				SCol_List_last = Grid_Name.Cols.Count - 1
			Else
				SCol_List = Col
				SCol_List_last = Col
			End If
			For lcount = SCol_List To SCol_List_last
				If Select_Flg = True Then
					Grid_Name.SetData(1, lcount, "1")
				Else
					Grid_Name.SetData(1, lcount, "")
				End If
			Next lcount
		Else
			' Any other FLG reads. It returns True at the first column whose row-1 cell is "1".
			' With Col -1 and a mark only in column 3 of columns 1 to 4, the loop stops at 3 and
			' returns True.
			If Col = -1 Then
				SCol_List = 1
				SCol_List_last = Grid_Name.Cols.Count - 1
			Else
				SCol_List = Col
				SCol_List_last = Col
			End If
			For lcount = SCol_List To SCol_List_last
				If Grid_Name.GetData(1, lcount) = "1" Then
					F04_IsSelected_Col = True
					Exit For
				Else
					F04_IsSelected_Col = False
				End If
			Next lcount
		End If
		' Redraw is set to True on exit whatever its state was when the method was called.
		Grid_Name.Redraw = True
	End Function

	''' <summary>
	''' Haibun_NO is a comma-separated list of IDs. FLG -1 clears both grids, 2 clears only 消耗, and
	''' 3 clears only 排出.
	''' </summary>
	Function F04_Haibun_Del(ByRef Haibun_NO As String, ByRef FLG As Int16)
		F03_サイト消耗Grid.Redraw = False
		F03_サイト排出Grid.Redraw = False
		Dim Haibun_NO_Data() As String
		Dim cnt As Integer
		Dim Cnt2 As Integer
		Haibun_NO_Data = Split(Haibun_NO, ",")
		For cnt = 0 To UBound(Haibun_NO_Data)
			' Entries that are not numeric are skipped, for example the empty entry left by a
			' trailing comma.
			If IsNumeric(Haibun_NO_Data(cnt)) = True Then
				If FLG = -1 Or FLG = 2 Then
					' Scans rows 1 through Count-2, so the last row is never cleared.
					For Cnt2 = 1 To F03_サイト消耗Grid.Rows.Count - 2
						' Entry "1" matches every scanned row. Any other entry must equal the
						' column-13 text exactly, so "5,7" clears the rows whose ID is "5" or "7".
						If Haibun_NO_Data(cnt) = "1" Or Haibun_NO_Data(cnt) = CStr(F03_サイト消耗Grid.GetData(Cnt2, 13)) Then
							F03_サイト消耗Grid.SetData(Cnt2, 8, "")	       '配分NO
							F03_サイト消耗Grid.SetData(Cnt2, 9, "")	       '配分名
							F03_サイト消耗Grid.SetData(Cnt2, 13, "")	       '配分ID
							' The layout refresh runs once for each cleared row, not once per
							' call.
							F04_Grid_HeightWidth_Set(2, 0, False, -1)
						End If
					Next
				End If
				If FLG = -1 Or FLG = 3 Then
					For Cnt2 = 1 To F03_サイト排出Grid.Rows.Count - 2
						If Haibun_NO_Data(cnt) = "1" Or Haibun_NO_Data(cnt) = CStr(F03_サイト排出Grid.GetData(Cnt2, 13)) Then
							F03_サイト排出Grid.SetData(Cnt2, 8, "")	       '配分NO
							F03_サイト排出Grid.SetData(Cnt2, 9, "")	       '配分名
							F03_サイト排出Grid.SetData(Cnt2, 13, "")	       '配分ID
							F04_Grid_HeightWidth_Set(3, 0, False, -1)
						End If
					Next
				End If
			End If
		Next

		' Restores painting on both grids, which draws all the cleared cells at once.
		F03_サイト消耗Grid.Redraw = True
		F03_サイト排出Grid.Redraw = True
	End Function
End Class
