' Runs the item-selection dialog that feeds the product form CF03_製品用. Picking a category in
' F09_Combo_Category fills F09_Combo_Category1 and the parallel F09_Combo_catkey, and choosing an
' entry there fills F09_List_001 with display texts and F09_List_dm1 with matching keys at the
' same indexes. F09_Button_001 copies the chosen entry into F09_List_002 and adds a column to
' three CF03 grids, also writing inventory and coefficient records for the 特性化係数 category.
' F09_Button_010, F09_Button_011 and F09_Button_012 move entries between F09_List_005 and
' F09_List_006 and keep CF03's product lists and the 組立形態合計 grid columns in the same order as
' F09_List_006.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class F09_製品用項目選択
	Inherits System.Windows.Forms.Form

	Private Sub F09_Combo_Category_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Combo_Category.SelectedIndexChanged
		'原単位
		'特性化係数
		'インベントリ項目

		Dim i As Integer
		Dim Rs As Recordset = New Recordset

		' Each branch clears what it refills and ends by setting F09_Combo_Category1.SelectedIndex
		' to 0; after Items.Clear the index is -1, so this raises
		' F09_Combo_Category1_SelectedIndexChanged, which loads F09_List_001.
		If F09_Combo_Category.Text = "原単位" Then

			F09_List_001.Items.Clear()
			F09_Combo_Category1.Items.Clear()

			Rs = CLS_03_製品用項目選択.TM_原単位選択検索2
			While Not Rs.EOF
				F09_Combo_Category1.Items.Add(Null_Check(Rs.Fields(0)))
				Rs.MoveNext()
			End While
			Rs.Close()
			' The query must return at least one row, since setting index 0 on an empty combo
			' raises an exception.
			F09_Combo_Category1.SelectedIndex = 0

		ElseIf F09_Combo_Category.Text = "特性化係数" Then

			F09_List_001.Items.Clear()
			F09_Combo_Category1.Items.Clear()
			F09_Combo_catkey.Items.Clear()


			Rs = CLS_03_製品用項目選択.TM_特性化係数名称取得
			' Both combos are filled in one loop, so item i of F09_Combo_Category1 pairs with item
			' i of F09_Combo_catkey; the Category1 handler relies on this pairing.
			While Not Rs.EOF
				'名称
				F09_Combo_Category1.Items.Add(Null_Check(Rs.Fields(0)))
				'単位
				F09_Combo_catkey.Items.Add(Null_Check(Rs.Fields(1)))
				Rs.MoveNext()

			End While

			Rs.Close()
			F09_Combo_catkey.SelectedIndex = 0
			F09_Combo_Category1.SelectedIndex = 0

		ElseIf F09_Combo_Category.Text = "インベントリ項目" Then

			F09_List_001.Items.Clear()
			F09_Combo_Category1.Items.Clear()
			F09_Combo_catkey.Items.Clear()


			Rs = CLS_03_製品用項目選択.TM_インベントリ名称1取得
			While Not Rs.EOF
				F09_Combo_Category1.Items.Add(Null_Check(Rs.Fields(0)))
				F09_Combo_catkey.Items.Add(Null_Check(Rs.Fields(1)))
				Rs.MoveNext()

			End While

			Rs.Close()

			F09_Combo_catkey.SelectedIndex = 0
			F09_Combo_Category1.SelectedIndex = 0

		ElseIf F09_Combo_Category.Text = "手入力" Then

			F09_List_001.Items.Clear()
			F09_Combo_Category1.Items.Clear()

			' The form stays disabled while F10_名称単位入力 runs modally, and it is re-enabled before
			' the dialog is disposed.
			Me.Enabled = False
			Dim F10 As New F10_名称単位入力(CF03_製品用, Me)
			F10.ShowDialog(Me)
			Me.Enabled = True
			F10.Dispose()

		End If
	End Sub
	Private Sub F09_Combo_Category1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Combo_Category1.SelectedIndexChanged
		Dim Rs As Recordset = New Recordset
		If F09_Combo_Category.Text <> "原単位" Then
			' For every category but 原単位, catkey's text follows the chosen name by index, and that
			' text is the parameter of the queries below.
			F09_Combo_catkey.Text = F09_Combo_catkey.Items.Item(F09_Combo_Category1.SelectedIndex)
		End If
		If F09_Combo_Category.Text = "原単位" Then

			' All rows are fetched, and only those whose field 0 equals the chosen name are kept.
			Rs = CLS_03_製品用項目選択.TM_原単位選択検索3

			F09_List_001.Items.Clear()
			F09_List_001_ENGLISH.Items.Clear()
			F09_List_dm1.Items.Clear()

			While Not Rs.EOF

				If F09_Combo_Category1.Text = Null_Check(Rs.Fields(0)) Then
					' The three lists get one entry per matching row, so their indexes line up;
					' the display text joins fields 1 and 2 with two spaces, which
					' F09_Button_001_Click splits again.
					F09_List_001.Items.Add(Null_Check(Rs.Fields(1)) & "  " & Null_Check(Rs.Fields(2)))
					F09_List_001_ENGLISH.Items.Add(Null_Check(Rs.Fields(4)))
					F09_List_dm1.Items.Add(Null_Check(Rs.Fields(3)))
				End If
				Rs.MoveNext()
			End While
			Rs.Close()

			If F09_List_001.Items.Count > 0 Then
				F09_List_001.SelectedIndex = 0
			End If

		ElseIf F09_Combo_Category.Text = "特性化係数" Then
			'項目名称、インベントリID、数量
			Rs = CLS_03_製品用項目選択.TM_特性化係数選択1(F09_Combo_catkey.Text)

			F09_List_001.Items.Clear()
			F09_List_dm1.Items.Clear()

			While Not Rs.EOF
				F09_List_001.Items.Add(Null_Check(Rs.Fields(0)))
				' The key joins field 1 and field 2 with "-", and F09_Button_001_Click cuts it
				' apart again.
				F09_List_dm1.Items.Add(Null_Check(Rs.Fields(1)) & "-" & Null_Check(Rs.Fields(2)))
				Rs.MoveNext()
			End While
			Rs.Close()
			If F09_List_001.Items.Count > 0 Then
				F09_List_001.SelectedIndex = 0
			End If

		ElseIf F09_Combo_Category.Text = "インベントリ項目" Then
			'項目名称、インベントリID、数量
			Rs = CLS_03_製品用項目選択.TM_インベントリ1(F09_Combo_catkey.Text)

			F09_List_001.Items.Clear()
			F09_List_dm1.Items.Clear()

			While Not Rs.EOF
				F09_List_001.Items.Add(Null_Check(Rs.Fields(0)))
				F09_List_dm1.Items.Add(Null_Check(Rs.Fields(1)))
				Rs.MoveNext()
			End While
			Rs.Close()
			If F09_List_001.Items.Count > 0 Then
				F09_List_001.SelectedIndex = 0
			End If


		ElseIf F09_Combo_Category.Text = "手入力" Then

			F09_List_001.Items.Clear()

		End If
	End Sub

	Private Sub F09_Button_001_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_001.Click
		'項目を追加するボタン
		Dim InName As String
		Dim MstName1 As String
		Dim MstName2 As String
		Dim Col As Short
		Dim Col_Gr2 As Short
		Dim index As Short
		Dim M_K As String
		Dim InId As Integer
		Dim InId_Int(2) As Integer
		Dim maxno As Integer
		Dim Rs As Recordset = New Recordset
		Dim InItem As String
		Dim Keisu As String
		Dim MstshisouID As String
		Dim InShisouID As String
		Dim Hurui As String

		' index is the position shared by F09_List_001, F09_List_dm1 and F09_List_001_ENGLISH.
		index = F09_List_001.SelectedIndex
		If F09_List_001.SelectedIndex <> -1 Then

			' The check runs before the add, so adding stops once the list already holds
			' G_F03_colmax items.
			If G_F03_colmax <= F09_List_002.Items.Count Then
				EMsg.Eco_MsgBox_Cri("項目数がMAXを超えました。")
				Exit Sub
			End If

			F09_List_002.Items.Add(F09_List_001.Text)
			F09_List_dm2.Items.Add(F09_List_dm1.Items.Item(index))

			InName = F09_List_001.Text

			If F09_Combo_Category.SelectedIndex = 0 Then
				' For the first category entry the name is split at its first space: for "ABC  kg"
				' InStr returns 4, MstName1 is Substring(0, 3) = "ABC" and MstName2 is
				' Substring(4, 3) = " kg", keeping the second space. A name with no space gives
				' InStr 0, and Substring(0, -1) raises an exception.
				Col_Gr2 = InStr(1, InName, " ")
				MstName1 = InName.Substring(0, Col_Gr2 - 1)
				MstName2 = InName.Substring(Col_Gr2, InName.Length - Col_Gr2)


				Dim s As String = InName.Trim()
				Dim array() As String = s.Split(New Char() {" "c})
			Else
				MstName1 = ""
				MstName2 = InName
			End If

			' Both grids grow by one column, so the new item's data goes into their last column.
			CF03_製品用.F03_Grid_材料分類名称.Cols.Count = CF03_製品用.F03_Grid_材料分類名称.Cols.Count + 1
			CF03_製品用.F03_Grid_材料分類質量.Cols.Count = CF03_製品用.F03_Grid_材料分類質量.Cols.Count + 1

			CF03_製品用.F03_Grid_材料分類名称.Col = CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1
			CF03_製品用.F03_Grid_材料分類名称.Row = 0
			CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, 0, CF03_製品用.F03_Grid_材料分類名称.Col, 0, CF03_製品用.F03_Grid_材料分類名称.Col, "白色Center", 0)
			Col = CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1

			CF03_製品用.F03_Grid_材料分類名称.SetData(0, Col, MstName1)

			If F09_Combo_Category.SelectedIndex = 0 Then
				CF03_製品用.F03_Grid_材料分類名称.SetData(3, Col, F09_List_001_ENGLISH.Items.Item(index))
			Else
				CF03_製品用.F03_Grid_材料分類名称.SetData(3, Col, "")
			End If

			Col_Width_Change(CF03_製品用.F03_Grid_材料分類名称, Col, 60)

			CF03_製品用.F03_Grid_材料分類質量.SetData(0, Col, MstName2)
			Col_Width_Change(CF03_製品用.F03_Grid_材料分類質量, Col, 60)

			' Row 1 gets a number derived from the category index: 3 - 1 = 2, 1 + 1 = 2, 2 stays 2
			' and 0 stays 0, so every entry but the first writes 2.
			If F09_Combo_Category.SelectedIndex = 3 Then
				CF03_製品用.F03_Grid_材料分類名称.SetData(1, Col, F09_Combo_Category.SelectedIndex - 1)
			ElseIf F09_Combo_Category.SelectedIndex = 1 Then
				CF03_製品用.F03_Grid_材料分類名称.SetData(1, Col, F09_Combo_Category.SelectedIndex + 1)
			Else
				CF03_製品用.F03_Grid_材料分類名称.SetData(1, Col, F09_Combo_Category.SelectedIndex)
			End If
			' Row 2 holds the dm1 key of the selected entry, the same value added to F09_List_dm2
			' above.
			CF03_製品用.F03_Grid_材料分類名称.SetData(2, Col, F09_List_dm1.Items.Item(F09_List_001.SelectedIndex))

			Col = CF03_製品用.F03_Grid_材料分類質量.Cols.Count - 1

			CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類質量, 0, 0, 0, Col, "無色Center", 0)

			' The mass grid and 製品重量合計 take the row count of 構成部品情報.
			CF03_製品用.F03_Grid_材料分類質量.Rows.Count = CF03_製品用.F03_Grid_構成部品情報.Rows.Count
			CF03_製品用.F03_Grid_製品重量合計.Rows.Count = CF03_製品用.F03_Grid_構成部品情報.Rows.Count

			CF03_製品用.F03_Grid_材料分類合計.Cols.Count = CF03_製品用.F03_Grid_材料分類合計.Cols.Count + 1

			' From here on, Col is the new last column of 材料分類合計, and this is the value passed to
			' F03_Grid_SeihinDS_chek below.
			Col = CF03_製品用.F03_Grid_材料分類合計.Cols.Count - 1

			Col_Width_Change(CF03_製品用.F03_Grid_材料分類合計, Col, 60)

			CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類合計, 1, Col, 1, Col, "水色Center", Grid_Color.Pr_Keisan_Color)
			CF03_製品用.F03_update_flgon()

			If F09_Combo_Category.Text = "特性化係数" Then
				' Substring(0, 14) needs a key of at least 14 characters; a shorter one raises an
				' exception.
				Hurui = CStr(F09_List_dm1.Items.Item(F09_List_001.SelectedIndex))

				' The dm1 entry was built as field1 & "-" & field2, so the first 14 characters are
				' the coefficient key and the text after the last "-" is the ID.
				Keisu = Hurui.Substring(0, 14)

				Hurui = CStr(F09_List_dm1.Items.Item(F09_List_001.SelectedIndex))

				MstshisouID = Hurui.Substring(Hurui.LastIndexOf("-") + 1)


				Rs = CLS_03_製品用項目選択.TM_特性化係数選択を取得(Keisu, MstshisouID)
				' With no matching row, M_K stays empty, the inventory steps below are skipped and
				' the entry remains in F09_List_001.
				If Rs.RecordCount <> 0 Then
					M_K = Rs.Fields(0).Value
					InItem = Null_Check(Rs.Fields(1))
					InShisouID = Null_Check(Rs.Fields(2))
					' MstName2 is reused here; the grid already holds the display name, so this
					' value only goes into NewInId.
					MstName2 = Null_Check(Rs.Fields(3))
				Else
					M_K = ""
					InItem = ""
					InShisouID = ""
					MstName2 = ""

				End If

				Rs.Close()
				If M_K <> "" Then

					Dim NewInId As String

					Rs = CLS_03_製品用項目選択.TM_インベントリを取得(M_K)
					If Rs.RecordCount <> 0 Then

						' maxno is one more than field 0 of the inventory query, so 5 gives 6;
						' with no row it starts at 1.
						maxno = Rs.Fields(0).Value + 1

					Else

						maxno = 1

					End If

					Rs.Close()

					NewInId = M_K & "-" & MstName2

					' M_K is read as three 4-digit numbers at positions 1, 6 and 11, skipping
					' characters 5 and 10, so "0001-0002-0003" gives 1, 2 and 3; non-numeric text
					' there makes CInt raise an exception.
					InId_Int(0) = CInt(Mid(M_K, 1, 4))
					InId_Int(1) = CInt(Mid(M_K, 6, 4))
					InId_Int(2) = CInt(Mid(M_K, 11, 4))

					CLS_03_製品用項目選択.TM_インベントリ追加(NewInId, InId_Int, maxno, InItem, InShisouID)
					CLS_03_製品用項目選択.TM_特性化係数選択更新(1, Keisu, MstshisouID)
					CLS_03_製品用項目選択.TM_特性化係数追加(Keisu, MstshisouID)

					' Removing from F09_List_dm1 and F09_List_001 at the same index keeps them
					' aligned, and the coefficient can't be picked again from this list.
					InId = F09_List_001.SelectedIndex
					F09_List_dm1.Items.RemoveAt(InId)
					F09_List_001.Items.RemoveAt(InId)

				End If

			End If
			CF03_製品用.F03_Grid_SeihinDS_chek(Col)

		End If

		If F09_List_001.Items.Count = 0 Then

			F09_List_001.Items.Clear()
			F09_List_dm1.Items.Clear()

		End If

		CF03_製品用.F03_Grid_材料分類名称.Refresh()

	End Sub
	Private Sub F09_Button_010_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_010.Click
		'項目を追加するボタン
		Dim Col As Short
		If F09_List_005.Items.Count = 0 Then
			Exit Sub
		End If

		' Items of F09_List_005 and F09_List_dm5 are read by the same index and appended to
		' F09_List_006, CF03's product lists and a new last column of 組立形態合計, so all stay in one
		' order; row 0 takes the name and row 2 the key.
		For i As Integer = 0 To F09_List_005.Items.Count - 1
			F09_List_006.Items.Add(F09_List_005.Items.Item(i))
			F09_List_dm6.Items.Add(F09_List_dm5.Items.Item(i))

			CF03_製品用.F03_List_003_製品.Items.Add(F09_List_005.Items.Item(i))
			CF03_製品用.F03_List_033_製品.Items.Add(F09_List_dm5.Items.Item(i))

			CF03_製品用.F03_Grid_組立形態合計.Cols.Count = CF03_製品用.F03_Grid_組立形態合計.Cols.Count + 1
			Col = CF03_製品用.F03_Grid_組立形態合計.Cols.Count - 1
			CF03_製品用.F03_Grid_組立形態合計.SetData(0, Col, F09_List_005.Items.Item(i))
			CF03_製品用.F03_Grid_組立形態合計.SetData(2, Col, F09_List_dm5.Items.Item(i))

			Col_Width_Change(CF03_製品用.F03_Grid_組立形態合計, Col, 60)
			CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_組立形態合計, 1, Col, 1, Col, "黄色Center", Grid_Color.Pr_Keisan_Color)
		Next i

		CF03_製品用.F03_List_Set()

		CF03_製品用.F03_update_flgon()

		F09_List_005.Items.Clear()
		F09_List_dm5.Items.Clear()

		Exit Sub

	End Sub
	Private Sub F09_Button_011_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_011.Click
		Dim index As Short
		Dim i As Integer
		Dim k As Short
		Dim changeflg As Short
		changeflg = 0

		index = F09_List_006.SelectedIndex
		If F09_List_006.SelectedIndex <> -1 Then
			' Rows 1 to the end are searched for the selected name in column 8, and any hit asks
			' for confirmation before deleting.
			For i = 1 To CF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1
				If CF03_製品用.F03_Grid_構成部品情報.GetData(i, 8) = F09_List_006.Text Then
					changeflg = 1
				End If
			Next

			If changeflg = 1 Then
				If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された項目にはデータが存在しますが、削除してよろしいですか？") <> MsgBoxResult.Ok Then
					Exit Sub
				End If
			End If
			F09_List_005.Items.Add(F09_List_006.Text)
			F09_List_dm5.Items.Add(F09_List_dm6.Items.Item(index))

			F09_Button_019.Enabled = False
			F09_Button_020.Enabled = False

			'行削除
			For i = 0 To CF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1
				' Columns 8 and 11 are cleared in every row that names this entry.
				If CF03_製品用.F03_Grid_構成部品情報.GetData(i, 8) = F09_List_006.Text Then
					CF03_製品用.F03_Grid_構成部品情報.SetData(i, 8, "")
					CF03_製品用.F03_Grid_構成部品情報.SetData(i, 11, "")
				End If
			Next

			' Walking backwards lets RemoveAt drop matches without shifting items not yet visited;
			' F03_List_033_製品 loses the same index so the pair stays aligned.
			For i = CF03_製品用.F03_List_003_製品.Items.Count - 1 To 0 Step -1
				If CF03_製品用.F03_List_003_製品.Items.Item(i) = F09_List_006.Text Then
					CF03_製品用.F03_List_003_製品.Items.RemoveAt(i)
					CF03_製品用.F03_List_033_製品.Items.RemoveAt(i)
				End If
			Next

			' The list index serves as the grid column, which holds because F09_Button_010 appends
			' both in the same order. Later columns move one left in rows 0 to 2, then the count
			' drops: with 4 columns and index 1, column 2 goes to 1 and 3 to 2, leaving 3. The
			' last column needs no shift.
			If index < CF03_製品用.F03_Grid_組立形態合計.Cols.Count - 1 Then

				For k = index To CF03_製品用.F03_Grid_組立形態合計.Cols.Count - 2

					CF03_製品用.F03_Grid_組立形態合計.SetData(0, k, CF03_製品用.F03_Grid_組立形態合計.GetData(0, k + 1))
					CF03_製品用.F03_Grid_組立形態合計.SetData(1, k, CF03_製品用.F03_Grid_組立形態合計.GetData(1, k + 1))
					CF03_製品用.F03_Grid_組立形態合計.SetData(2, k, CF03_製品用.F03_Grid_組立形態合計.GetData(2, k + 1))
				Next k

			End If

			CF03_製品用.F03_Grid_組立形態合計.Cols.Count = CF03_製品用.F03_Grid_組立形態合計.Cols.Count - 1

			CF03_製品用.F03_List_Set()

			CF03_製品用.F03_update_flgon()

			' Removed only now because every step above reads index or F09_List_006.Text.
			F09_List_006.Items.RemoveAt(index)
			F09_List_dm6.Items.RemoveAt(index)

		End If

		If F09_List_006.Items.Count = 0 Then
			F09_List_006.Items.Clear()
			F09_List_dm6.Items.Clear()

			F09_Button_019.Enabled = False
			F09_Button_020.Enabled = False
		End If
	End Sub
	Private Sub F09_Button_012_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_012.Click
		Dim index As Integer
		Dim i As Integer
		'データ削除
		If F09_List_006.Items.Count = 0 Then
			Exit Sub
		End If

		If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "項目を削除します。よろしいですか？") = MsgBoxResult.Ok Then
			For index = 0 To F09_List_006.Items.Count - 1
				F09_List_005.Items.Add(F09_List_006.Items.Item(index))
				F09_List_dm5.Items.Add(F09_List_dm6.Items.Item(index))

				' One entry per F09_List_006 item is taken from the end of CF03's product lists,
				' by count rather than by name, so this relies on those lists ending with the
				' F09_List_006 items.
				CF03_製品用.F03_List_003_製品.Items.RemoveAt(CF03_製品用.F03_List_003_製品.Items.Count - 1)
				CF03_製品用.F03_List_033_製品.Items.RemoveAt(CF03_製品用.F03_List_033_製品.Items.Count - 1)

			Next index
			' Unlike the single delete, every row from 1 on is cleared, not just matching ones,
			' and 組立形態合計 loses all its columns.
			For i = 1 To CF03_製品用.F03_Grid_構成部品情報.Rows.Count - 1
				CF03_製品用.F03_Grid_構成部品情報.SetData(i, 8, "")
				CF03_製品用.F03_Grid_構成部品情報.SetData(i, 11, "")
			Next
			CF03_製品用.F03_Grid_組立形態合計.Cols.Count = 0

			CF03_製品用.F03_List_Set()

			CF03_製品用.F03_update_flgon()

			F09_List_006.Items.Clear()
			F09_List_dm6.Items.Clear()

			F09_Button_019.Enabled = False
			F09_Button_020.Enabled = False
		End If

		Exit Sub

	End Sub

End Class
