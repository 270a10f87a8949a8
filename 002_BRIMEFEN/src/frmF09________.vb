' Event handlers for a form that moves items between pairs of list boxes and mirrors each move
' onto the product form CF03_製品用. Each visible list (F09_List_00n) has a hidden partner
' (F09_List_dmn) that holds its key at the same index, so every add and remove touches both lists.
' The product form's paired lists and the columns of its total grids follow the same order.
' Button_004 removes the material-category items, deleting their master records only when no sheet
' table still uses them. Every handler that changes the product form calls its F03_update_flgon.
Imports VB = Microsoft.VisualBasic
#Const ConstDoc = 1
Imports ADODB
Partial Public Class F09_製品用項目選択
	Inherits System.Windows.Forms.Form
	
#Region "Windows フォーム デザイナ生成のコード "
#End Region
	
	
	''' <summary>
	''' Removes every material-category item. For each hidden entry it resolves the stored key,
	''' checks six sheet tables for references, and deletes the inventory and coefficient records
	''' only when none refer to the key. Before deleting, it copies those records into the shared
	''' TM_ arrays.
	''' </summary>
	Private Sub F09_Button_004_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_004.Click
		
		Dim 項目キー As String
		Dim 項目キー_暫定 As String
		Dim 項目キー2 As String
		' Three integers parsed from the resolved key and passed to the inventory fetch and delete
		' calls.
		Dim Itm_List(2) As Integer
		Dim select_data As String
		Dim record1 As New ADODB.Recordset
		Dim output_見出し As String
		Dim output_100 As String
		Dim output_200 As String
		' Set to True when any sheet table still refers to the key, in which case the item's
		' records are left in place.
		Dim Dele_Flg As Boolean
		Dim ii As Integer
		Dim Item_Name As String
		Dim Item_Name2 As String
		
		'材料分類整理
		If F09_List_002.Items.Count = 0 Then Exit Sub
		If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "項目を削除します。よろしいですか？") <> MsgBoxResult.Ok Then
			Exit Sub
		End If
		
		' The visible list is emptied at once, whatever the per-item outcome; the hidden list dm2
		' is still read by the loop and is cleared only afterwards.
		F09_List_002.Items.Clear()
		
		' The three material-category grids on the product form are cut back to a single column.
		CF03_製品用.F03_Grid_材料分類名称.Cols.Count = 1
		CF03_製品用.F03_Grid_材料分類質量.Cols.Count = 1
		CF03_製品用.F03_Grid_材料分類合計.Cols.Count = 1
		
		CF03_製品用.F03_update_flgon()
		
		F09_Button_016.Enabled = False
		F09_Button_015.Enabled = False
		
		' Each entry is expected to hold the item key in its first 14 characters and the sequence
		' number after its last "-". A shorter entry makes Substring throw.
		For ii = 0 To F09_List_dm2.Items.Count - 1
			Item_Name = F09_List_dm2.Items.Item(ii)
			項目キー = Item_Name.Substring(0, 14)
			Item_Name = F09_List_dm2.Items.Item(ii)
			' For an entry "AAAAAAAAAAAAAA-7", 項目キー is "AAAAAAAAAAAAAA" and Item_Name2 is "7".
			Item_Name2 = Item_Name.Substring(Item_Name.LastIndexOf("-") + 1)
			
			'材料検索 DM
			record1 = CLS_03_製品用項目選択.TM_特性化係数選択2(項目キー, Item_Name2)
			' With no matching row, the resolved key is blank, and the check below skips the item
			' entirely.
			If record1.EOF = False Then
				項目キー_暫定 = record1.Fields(0).Value
				output_見出し = Null_Check(record1.Fields(1))
				output_100 = Null_Check(record1.Fields(2))
				output_200 = Null_Check(record1.Fields(3))
			Else
				項目キー_暫定 = ""
				output_見出し = ""
				output_100 = ""
				output_200 = ""
			End If
			' record1 is reused for every query below, so each Open must follow a Close.
			record1.Close()
			
			
			If 項目キー_暫定 <> "" Then
				
				項目キー2 = 項目キー_暫定 & "-" & output_200
				
				' Reset for each item; any of the six counts below that is above zero sets it. The
				' sheet number is taken from F03_Combo_Sheet_no at the index selected in
				' F03_Combo_シート名称, so those two combos must stay in the same order.
				Dele_Flg = False
				
				' This counts the rows of every sheet but the current one, of this product too.
				' Quotes in the key are doubled so that the key stays one SQL literal.
				record1.Open("SELECT Count(*) From TT_製品用シート_製品DS項目 " _
							& "WHERE 製品DS項目キー = '" & Replace(項目キー2, "'", "''") & "'" _
							& " And NOT (製品分類NO = " & CShort(Product_Data.Gai_No) _
							& " And 製品用シート名称NO = " & CF03_製品用.F03_Combo_Sheet_no.Items.Item(CF03_製品用.F03_Combo_シート名称.SelectedIndex) & ")", EcoMDB.Conect, 1, 3)
				If record1.Fields(0).Value > 0 Then
					Dele_Flg = True
				End If
				record1.Close()
				
				' The remaining four checks look up the same combined key in the 名称項目キー column of
				' the site, logistics, use and disposal tables.
				record1.Open("SELECT Count(*) From TT_サイト用シート_サイト消耗品 WHERE 名称項目キー = '" & Replace(項目キー2, "'", "''") & "'", EcoMDB.Conect, 1, 3)
				If record1.Fields(0).Value > 0 Then
					Dele_Flg = True
				End If
				record1.Close()
				
				record1.Open("SELECT Count(*) From TT_サイト用シート_サイト排出物 WHERE 名称項目キー = '" & Replace(項目キー2, "'", "''") & "'", EcoMDB.Conect, 1, 3)
				If record1.Fields(0).Value > 0 Then
					Dele_Flg = True
				End If
				record1.Close()
				
				record1.Open("SELECT Count(*) From TT_物流シート_物流データ WHERE 名称項目キー = '" & Replace(項目キー2, "'", "''") & "'", EcoMDB.Conect, 1, 3)
				If record1.Fields(0).Value > 0 Then
					Dele_Flg = True
				End If
				record1.Close()
				
				record1.Open("SELECT Count(*) From TT_使用シート_使用データ WHERE 名称項目キー = '" & Replace(項目キー2, "'", "''") & "'", EcoMDB.Conect, 1, 3)
				If record1.Fields(0).Value > 0 Then
					Dele_Flg = True
				End If
				record1.Close()
				
				record1.Open("SELECT Count(*) From TT_廃棄シート_廃棄データ WHERE 名称項目キー = '" & Replace(項目キー2, "'", "''") & "'", EcoMDB.Conect, 1, 3)
				If record1.Fields(0).Value > 0 Then
					Dele_Flg = True
				End If
				record1.Close()
				
				' A referenced item keeps its records but still disappears from both lists.
				If Dele_Flg = False Then
					
					' The count grows first, so the new item's slot is TM_Inv_Data_Cnt. ReDim
					' Preserve can only resize the last dimension, which is why the item index is
					' the second one.
					TM_Inv_Data_Cnt = TM_Inv_Data_Cnt + 1
					ReDim Preserve TM_Inv_Data(8, TM_Inv_Data_Cnt)
					ReDim Preserve TM_TokuSen_Data(2, TM_Inv_Data_Cnt)
					ReDim Preserve TM_Toku_Data(9, TM_Inv_Data_Cnt)
					
					'インベンったり
'UPGRADE_WARNING: オブジェクト record1 の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
					record1 = CLS_03_製品用項目選択.TM_インベントリを取得1(項目キー2, Itm_List)
'UPGRADE_WARNING: オブジェクト record1.RecordCount の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
					If record1.RecordCount <> 0 Then
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Inv_Data(1, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(0))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Inv_Data(2, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(1))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Inv_Data(3, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(2))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Inv_Data(4, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(3))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Inv_Data(5, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(4))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Inv_Data(6, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(5))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Inv_Data(7, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(6))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Inv_Data(8, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(7))
					End If
					' Fields 0 to 7 of the inventory row land in rows 1 to 8, leaving row 0
					' unused. If no row is found, the new slot stays empty.
					record1.Close()
					' The raw key and sequence number are kept alongside, in the same slot.
					TM_TokuSen_Data(1, TM_Inv_Data_Cnt) = 項目キー
					TM_TokuSen_Data(2, TM_Inv_Data_Cnt) = Item_Name2
					
					' The sequence number is appended unquoted, so it must be numeric text for the
					' query to parse.
					select_data = ""
					select_data = select_data & " SELECT * "
					select_data = select_data & " FROM TM_特性化係数"
					select_data = select_data & " WHERE 縦軸キー = '" & Replace(項目キー, "'", "''") & "' And "
					select_data = select_data & " シーケンスNO = " & Item_Name2
					
'UPGRADE_WARNING: オブジェクト record1.Open() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
					record1.Open(select_data, EcoMDB.Conect, 1, 3)
'UPGRADE_WARNING: オブジェクト record1.RecordCount の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
					If record1.RecordCount <> 0 Then
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Toku_Data(1, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(0))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Toku_Data(2, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(1))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Toku_Data(3, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(2))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Toku_Data(4, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(3))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Toku_Data(5, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(4))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Toku_Data(6, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(5))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Toku_Data(7, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(6))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Toku_Data(8, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(7))
						'UPGRADE_WARNING: オブジェクト record1.Fields() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
						TM_Toku_Data(9, TM_Inv_Data_Cnt) = Null_Check(record1.Fields(8))
					End If
					record1.Close()
					
					' Mid counts from 1, so characters 1–4, 6–9 and 11–14 are read. For example,
					' "0012-0034-0056" gives 12, 34 and 56. CInt throws if any part is not
					' numeric.
					Itm_List(0) = CInt(Mid(項目キー_暫定, 1, 4))
					Itm_List(1) = CInt(Mid(項目キー_暫定, 6, 4))
'UPGRADE_WARNING: オブジェクト Itm_List(2) の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
					Itm_List(2) = CInt(Mid(項目キー_暫定, 11, 4))
					' Inventory is removed under the combined key. The coefficient row is then
					' marked with 0 and deleted under the raw key and sequence number.
					CLS_03_製品用項目選択.TM_インベントリ削除(項目キー2, Itm_List)
					CLS_03_製品用項目選択.TM_特性化係数選択更新(0, 項目キー, Item_Name2)
					CLS_03_製品用項目選択.TM_特性化係数削除(項目キー, Item_Name2)
					
				End If
			End If
		Next 
		' The TM_ arrays are emptied and the count set to -1, so the next increment starts again
		' at slot 0.
		F09_List_dm2.Items.Clear()
		TM_Inv_Data_Cnt = -1
		Erase TM_Inv_Data
		Erase TM_TokuSen_Data
		Erase TM_Toku_Data
		' Calls the category combo's handler directly, as if the selection had changed, so that
		' whatever it loads reflects the deletions above.
		F09_Combo_Category1_SelectedIndexChanged(F09_Combo_Category1, New System.EventArgs())
		
	End Sub
	
	''' <summary>
	''' Moves the selected processing item from List_003 to List_004 and appends it to the product
	''' form's lists and to a new last column of its processing total grid. Grid column n therefore
	''' stays aligned with List_004 index n, which Button_007 relies on.
	''' </summary>
	Private Sub F09_Button_005_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_005.Click
		
		Dim Select_No As Short
		Dim Col_Select As Short
		
		' Read before the check; it is -1 when nothing is selected, and the check then skips all
		' the work.
		Select_No = CShort(F09_List_003.SelectedIndex)
		
		If F09_List_003.SelectedIndex <> -1 Then
			
			F09_List_004.Items.Add((F09_List_003.Text))
			F09_List_dm4.Items.Add(F09_List_dm3.Items.Item(CShort(Select_No)))
			
			CF03_製品用.F03_List_002_製品.Items.Add((F09_List_003.Text))
			CF03_製品用.F03_List_022_製品.Items.Add(F09_List_dm3.Items.Item(CShort(Select_No)))
			
			' The new column is appended at the end, so Col_Select is the last index, equal to the
			' item's new index in List_004.
			CF03_製品用.F03_Grid_加工形態合計.Cols.Count = CF03_製品用.F03_Grid_加工形態合計.Cols.Count + 1
			
			Col_Select = CF03_製品用.F03_Grid_加工形態合計.Cols.Count - 1
			
			' Row 0 holds the display name and row 2 the hidden key; row 1 is styled as a
			' calculated cell.
			Call CF03_製品用.F03_Grid_加工形態合計.SetData(0, CInt(Col_Select), F09_List_003.Text)
			Call CF03_製品用.F03_Grid_加工形態合計.SetData(2, CInt(Col_Select), F09_List_dm3.Items.Item(CShort(Select_No)))
'UPGRADE_WARNING: オブジェクト CF03_製品用.F03_Grid_加工形態合計.Item() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			Col_Width_Change(CF03_製品用.F03_Grid_加工形態合計, CInt(Col_Select), 60)
			
			CF03_製品用.F03_Grid_加工形態合計.Cols(CInt(Col_Select)).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			
			CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_加工形態合計, 1, Col_Select, 1, Col_Select, "水色Center", Grid_Color.Pr_Keisan_Color)
			
			' Removal comes last because Text and Select_No refer to the selected item until then.
			F09_List_003.Items.RemoveAt(CInt(Select_No))
			F09_List_dm3.Items.RemoveAt(CInt(Select_No))
			
			CF03_製品用.F03_List_Set()
			CF03_製品用.F03_update_flgon()
		End If
		
		' Once the list is empty, its hidden partner is cleared as well.
		If F09_List_003.Items.Count = 0 Then
			F09_List_003.Items.Clear()
			F09_List_dm3.Items.Clear()
		End If
		
	End Sub
	
	Private Sub F09_Button_006_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_006.Click
		
		Dim Col_Select As Short
		Dim i As Integer
		
		If F09_List_003.Items.Count = 0 Then Exit Sub
		
		' Items are copied by index without removing any, so the indices stay valid; both source
		' lists are cleared after the loop.
		For i = 0 To F09_List_003.Items.Count - 1
			
			F09_List_004.Items.Add(F09_List_003.Items.Item(i))
			F09_List_dm4.Items.Add(F09_List_dm3.Items.Item(i))
			
			CF03_製品用.F03_List_002_製品.Items.Add(F09_List_003.Items.Item(i))
			CF03_製品用.F03_List_022_製品.Items.Add(F09_List_dm3.Items.Item(i))
			
			CF03_製品用.F03_Grid_加工形態合計.Cols.Count = CF03_製品用.F03_Grid_加工形態合計.Cols.Count + 1
			
			Col_Select = CF03_製品用.F03_Grid_加工形態合計.Cols.Count - 1
			
			Call CF03_製品用.F03_Grid_加工形態合計.SetData(0, CInt(Col_Select), F09_List_003.Items.Item(i))
			Call CF03_製品用.F03_Grid_加工形態合計.SetData(2, CInt(Col_Select), F09_List_dm3.Items.Item(i))
			
			' Columns added in bulk are 55 wide, against 60 for a single move.
			Col_Width_Change(CF03_製品用.F03_Grid_加工形態合計, CInt(Col_Select), 55)
			
			CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_加工形態合計, 1, Col_Select, 1, Col_Select, "水色Center", Grid_Color.Pr_Keisan_Color)
			
		Next 
		
		CF03_製品用.F03_List_Set()
		CF03_製品用.F03_update_flgon()
		
		F09_List_003.Items.Clear()
		F09_List_dm3.Items.Clear()
		
	End Sub
	
	''' <summary>
	''' Moves the selected item back from List_004 to List_003, undoing its entries on the product
	''' form. It asks first if any component row uses the item.
	''' </summary>
	Private Sub F09_Button_007_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_007.Click
		
		Dim Select_No As Short
		
		Dim i As Integer
		
		Dim Buhin_select As Short
		
		Select_No = CShort(F09_List_004.SelectedIndex)
		
		If F09_List_004.SelectedIndex <> -1 Then
			
			Buhin_select = 0
			
			' Any component row whose column 7 holds the item's name triggers the confirmation
			' below.
			For i = 0 To CF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1
				If CF03_製品用.F03_Grid_構成部品情報.GetData(i, 7) = F09_List_004.Text Then
					Buhin_select = 1
				End If
			Next 
			
			If Buhin_select = 1 Then
				If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された項目にはデータが存在しますが、削除してよろしいですか？") <> MsgBoxResult.Ok Then
					Exit Sub
				End If
			End If
			
			F09_List_003.Items.Add(F09_List_004.Text)
			F09_List_dm3.Items.Add(F09_List_dm4.Items.Item(CShort(Select_No)))
			
			
			' Buttons 017 and 018 are disabled whenever an item is moved back.
			F09_Button_017.Enabled = False
			F09_Button_018.Enabled = False
			
			' Matching component rows lose the item's name in column 7 and the value in column 11,
			' starting below the header row.
			For i = 1 To CF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1
				If CF03_製品用.F03_Grid_構成部品情報.GetData(i, 7) = F09_List_004.Text Then
					Call CF03_製品用.F03_Grid_構成部品情報.SetData(i, 7, "")
					Call CF03_製品用.F03_Grid_構成部品情報.SetData(i, 11, "")
				End If
			Next 
			
			
			' Only the first entry with the same text is removed, from both paired lists at one
			' index.
			For i = 0 To CF03_製品用.F03_List_002_製品.Items.Count - 1
				If CF03_製品用.F03_List_002_製品.Items.Item(i) = F09_List_004.Text Then
					
					CF03_製品用.F03_List_002_製品.Items.RemoveAt(i)
					CF03_製品用.F03_List_022_製品.Items.RemoveAt(i)
					
					Exit For
				End If
			Next 
			' Columns after Select_No shift left by one across rows 0 to 2, and the last column is
			' then dropped. With three columns and Select_No 0, column 1 moves to 0, column 2
			' moves to 1, and the count becomes 2.
			If Select_No < CF03_製品用.F03_Grid_加工形態合計.Cols.Count - 1 Then
				For i = Select_No To CF03_製品用.F03_Grid_加工形態合計.Cols.Count - 2
					Call CF03_製品用.F03_Grid_加工形態合計.SetData(0, CInt(i), CF03_製品用.F03_Grid_加工形態合計.GetData(0, CInt(i + 1)))
					Call CF03_製品用.F03_Grid_加工形態合計.SetData(1, CInt(i), CF03_製品用.F03_Grid_加工形態合計.GetData(1, CInt(i + 1)))
					Call CF03_製品用.F03_Grid_加工形態合計.SetData(2, CInt(i), CF03_製品用.F03_Grid_加工形態合計.GetData(2, CInt(i + 1)))
				Next 
			End If
			
			CF03_製品用.F03_Grid_加工形態合計.Cols.Count = CF03_製品用.F03_Grid_加工形態合計.Cols.Count - 1
			
			F09_List_004.Items.RemoveAt(CInt(Select_No))
			F09_List_dm4.Items.RemoveAt(CInt(Select_No))
			
			
			CF03_製品用.F03_List_Set()
			CF03_製品用.F03_update_flgon()
		End If
		
		If F09_List_004.Items.Count = 0 Then
			F09_List_004.Items.Clear()
			F09_Button_017.Enabled = False
			F09_Button_018.Enabled = False
		End If
		
	End Sub
	
	''' <summary>
	''' After confirmation, moves every item of List_004 back to List_003 and clears all processing
	''' data on the product form.
	''' </summary>
	Private Sub F09_Button_008_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_008.Click
		
		Dim i As Integer
		
		If F09_List_004.Items.Count = 0 Then Exit Sub
		
		If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "項目を削除します。よろしいですか？") <> MsgBoxResult.Ok Then
			Exit Sub
		End If
		
		For i = 0 To F09_List_004.Items.Count - 1
			
			F09_List_003.Items.Add(F09_List_004.Items.Item(i))
			F09_List_dm3.Items.Add(F09_List_dm4.Items.Item(i))
			
			' One entry is removed from the end of each product-form list per item. This matches
			' only while those lists end with exactly the items of List_004.
			CF03_製品用.F03_List_002_製品.Items.RemoveAt(CF03_製品用.F03_List_002_製品.Items.Count - 1)
			CF03_製品用.F03_List_022_製品.Items.RemoveAt(CF03_製品用.F03_List_022_製品.Items.Count - 1)
		Next 
		' Every component row from row 1 has columns 7 and 10 blanked.
		For i = 1 To CF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1
			Call CF03_製品用.F03_Grid_構成部品情報.SetData(i, 7, "")
			Call CF03_製品用.F03_Grid_構成部品情報.SetData(i, 10, "")
		Next 
		' Zero columns matches the now empty List_004, so later appends start at column 0.
		CF03_製品用.F03_Grid_加工形態合計.Cols.Count = 0
		F09_List_004.Items.Clear()
		F09_List_dm4.Items.Clear()
		
		CF03_製品用.F03_List_Set()
		CF03_製品用.F03_update_flgon()
		
		F09_Button_017.Enabled = False
		F09_Button_018.Enabled = False
		
	End Sub
	
	''' <summary>
	''' Same move as Button_005, for the assembly lists List_005 and List_006 and the assembly total
	''' grid.
	''' </summary>
	Private Sub F09_Button_009_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_009.Click
		
		Dim Select_No As Short
		Dim Col_Select As Short
		
		Select_No = CShort(F09_List_005.SelectedIndex)
		
		If F09_List_005.SelectedIndex <> -1 Then
			
			F09_List_006.Items.Add((F09_List_005.Text))
			' SelectedIndex here is the same value as Select_No.
			F09_List_dm6.Items.Add(F09_List_dm5.Items.Item(F09_List_005.SelectedIndex))
			
			CF03_製品用.F03_List_003_製品.Items.Add((F09_List_005.Text))
			CF03_製品用.F03_List_033_製品.Items.Add(F09_List_dm5.Items.Item(CShort(Select_No)))
			
			CF03_製品用.F03_Grid_組立形態合計.Cols.Count = CF03_製品用.F03_Grid_組立形態合計.Cols.Count + 1
			
			Col_Select = CF03_製品用.F03_Grid_組立形態合計.Cols.Count - 1
			
			Call CF03_製品用.F03_Grid_組立形態合計.SetData(0, CInt(Col_Select), F09_List_005.Text)
			Call CF03_製品用.F03_Grid_組立形態合計.SetData(2, CInt(Col_Select), F09_List_dm5.Items.Item(CShort(Select_No)))
			
			' The new column is made current and given width 60 directly.
			CF03_製品用.F03_Grid_組立形態合計.Col = CInt(Col_Select)
			CF03_製品用.F03_Grid_組立形態合計.Cols(CInt(Col_Select)).Width = 60
			
			CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_組立形態合計, 1, Col_Select, 1, Col_Select, "水色Center", Grid_Color.Pr_Keisan_Color)
			
			F09_List_005.Items.RemoveAt(CInt(Select_No))
			F09_List_dm5.Items.RemoveAt(CInt(Select_No))
			
			CF03_製品用.F03_List_Set()
			CF03_製品用.F03_update_flgon()
			
		End If
		
		If F09_List_005.Items.Count = 0 Then
			F09_List_005.Items.Clear()
			F09_List_dm5.Items.Clear()
			
		End If
		
	End Sub
End Class
