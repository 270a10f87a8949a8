' Loads this form's item-selection lists from the database and lays out matching columns on grids
' of CF03_製品用, and handles the button that replaces a registered item with a chosen candidate.
' F09_cpdata_set first resolves the key pair SETKBN and SETNO from the product number, this form's
' combo text and CF03's selected assembly. It then uses that pair to load the registered items,
' the processing forms and the assembly forms. Each display list is paired with a "dm" list that
' holds IDs at the same indexes, so every add or remove is applied to both. The replace handler
' writes the chosen item into the grid column at the list index plus one.
Partial Public Class F09_製品用項目選択
    Inherits System.Windows.Forms.Form

    'クラスの定義

#Region " 登録済み製品用データの検索関連(グリット) "
    ''' <summary>
    ''' Rebuilds the registered-item list and appends one grid column per registered item. It then
    ''' reloads the processing and assembly candidate and registered lists, taking
    ''' already-registered entries out of the candidates.
    ''' </summary>
    Private Sub F09_cpdata_set()

        Dim Recordset As ADODB.Recordset = New ADODB.Recordset()   '登録済み製品用項目選択 検索用
        ' Holds the master row for the current item; the item's name is read from its field 0.
        Dim Recordset1 As ADODB.Recordset = New ADODB.Recordset()
        Dim Colflg As Short
        Dim J, DM_Item As Integer
        Dim SETKBN, SETNO As Short

        '項目選択基本情報ＤＳ内の検索
        Recordset = CLS_03_製品用項目選択.登録済み製品用データの検索(Product_Data.Gai_No, F09_Combo_001.Text, CF03_製品用.F03_Combo_部組名称.SelectedItem.Value)

        ' Fields 0 and 1 of the first row form the key that every later query in this method uses.
        SETKBN = Publication.Null_Check(Recordset.Fields(0))     'SETUPＩＤを代入
        SETNO = Publication.Null_Check(Recordset.Fields(1))     '項目ＩＤを代入
        Recordset.Close()


        ' Both lists are cleared together, so index i in the display list and in the ID list keeps
        ' referring to the same item.
        F09_List_002.Items.Clear()  '表示用リストボックス
        F09_List_dm2.Items.Clear()  '格納用リストボックス

        Recordset = CLS_03_製品用項目選択.TT_製品用シート_製品DS項目の検索(SETKBN, SETNO)

        Do Until Recordset.EOF

            ' Field 0 is the item kind, and it picks the master the ID in field 1 is looked up in:
            ' 0 for unit data, 1 for characterization coefficients and 2 for inventory.
            If Publication.Null_Check(Recordset.Fields(0)) = 0 Then
                Recordset1 = CLS_03_製品用項目選択.TM_原単位選択検索1(Recordset.Fields(1))
            ElseIf Publication.Null_Check(Recordset.Fields(0)) = 1 Then
                Recordset1 = CLS_03_製品用項目選択.TM_特性化係数選択(Recordset.Fields(1))
            ElseIf Publication.Null_Check(Recordset.Fields(0)) = 2 Then
                Recordset1 = CLS_03_製品用項目選択.TM_インベントリ(Recordset.Fields(1))
            End If

            ' An ID of "9999-9999-9999" marks an item whose master entry is gone. Its label then
            ' ends in "(削除項目)" instead of a looked-up name, after field 2 and two spaces.
            If Publication.Null_Check(Recordset.Fields(1)) = "9999-9999-9999" Then
                F09_List_002.Items.Add(Publication.Null_Check(Recordset.Fields(2)) & "  " & "(削除項目)")
            Else
                F09_List_002.Items.Add(Publication.Null_Check(Recordset.Fields(2)) & "  " & Publication.Null_Check(Recordset1.Fields(0)))
            End If

            F09_List_dm2.Items.Add(Publication.Null_Check(Recordset.Fields(1)))

            'データグリットの属性変更一覧

            CF03_製品用.F03_Grid_材料分類質量.Cols.Count = CF03_製品用.F03_Grid_材料分類質量.Cols.Count + 1
            ' Every registered item gets a new column 55 wide at the end of the mass grid, the
            ' total grid and the name grid, so the three grids grow in step. Row 1 of the new
            ' total column gets the calculation colour.
            CF03_製品用.F03_Grid_材料分類質量.Cols.Item(CF03_製品用.F03_Grid_材料分類質量.Cols.Count - 1).Width = 55

            CF03_製品用.F03_Grid_材料分類合計.Cols.Count = CF03_製品用.F03_Grid_材料分類合計.Cols.Count + 1
            Col_Width_Change(CF03_製品用.F03_Grid_材料分類合計, CF03_製品用.F03_Grid_材料分類合計.Cols.Count - 1, 55)

            CF03_製品用.F03_Grid_材料分類合計.Col = CF03_製品用.F03_Grid_材料分類合計.Cols.Count - 1
            Call CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類合計, 1, CF03_製品用.F03_Grid_材料分類合計.Col, 1, CF03_製品用.F03_Grid_材料分類合計.Col, "水色Center", Grid_Color.Pr_Keisan_Color)

            'データグリットへ項目名をセット

            CF03_製品用.F03_Grid_材料分類名称.Cols.Count = CF03_製品用.F03_Grid_材料分類名称.Cols.Count + 1

            CF03_製品用.F03_Grid_材料分類名称.Col = CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1
            Call CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, 0, CF03_製品用.F03_Grid_材料分類名称.Col, 0, CF03_製品用.F03_Grid_材料分類名称.Col, "無色Center", 0)

            'データのセット
            Colflg = CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1

            ' Colflg is the column just appended to the name grid. Rows 0 to 3 there get field 2,
            ' the kind, the ID and field 3, and row 0 of the mass grid gets the name.
            CF03_製品用.F03_Grid_材料分類名称.SetData(0, Colflg, Publication.Null_Check(Recordset.Fields(2)))

            If Publication.Null_Check(Recordset.Fields(1)) = "9999-9999-9999" Then
                CF03_製品用.F03_Grid_材料分類質量.SetData(0, Colflg, "(削除項目)")
            Else
                CF03_製品用.F03_Grid_材料分類質量.SetData(0, Colflg, Publication.Null_Check(Recordset1.Fields(0)))
            End If

            CF03_製品用.F03_Grid_材料分類名称.SetData(1, Colflg, Publication.Null_Check(Recordset.Fields(0)))
            CF03_製品用.F03_Grid_材料分類名称.SetData(2, Colflg, Publication.Null_Check(Recordset.Fields(1)))
            CF03_製品用.F03_Grid_材料分類名称.SetData(3, Colflg, Publication.Null_Check(Recordset.Fields(3)))


            Col_Width_Change(CF03_製品用.F03_Grid_材料分類名称, Colflg, 55)
            ' Runs for each column after all of that column's rows are set.
            CF03_製品用.F03_Grid_SeihinDS_chek(Colflg)

            ' Recordset1 is closed on every pass because the next pass opens a new one.
            Recordset1.Close()
            Recordset.MoveNext()
        Loop
        Recordset.Close()

        ''''''''''''''以下項目選択の中で

        Recordset = CLS_03_製品用項目選択.TM_原単位選択("加工")

        ' Candidate processing entries go in pairs: field 0 text goes to 003 and the field 1 ID
        ' goes to dm3 at the same index.
        F09_List_003.Items.Clear()
        F09_List_dm3.Items.Clear()

        Do Until Recordset.EOF

            F09_List_003.Items.Add(Publication.Null_Check(Recordset.Fields(0)))
            F09_List_dm3.Items.Add(Publication.Null_Check(Recordset.Fields(1)))
            Recordset.MoveNext()

        Loop
        Recordset.Close()

        F09_List_004.Items.Clear()
        F09_List_dm4.Items.Clear()
        ' This grid's columns are reset to zero, unlike the 材料分類 grids, so J equals the newly
        ' added column index on each pass. Row 0 gets the name, row 2 the ID, and row 1 is
        ' coloured.
        CF03_製品用.F03_Grid_加工形態合計.Cols.Count = 0
        CF03_製品用.F03_List_002_製品.Items.Clear()
        CF03_製品用.F03_List_022_製品.Items.Clear()
        ' The registered processing forms are copied into 004/dm4 and into CF03's two lists, which
        ' keeps all four lists aligned.
        Recordset = CLS_03_製品用項目選択.加工形態リストデータを取得(SETKBN, SETNO)

        J = 0
        Do Until Recordset.EOF
            F09_List_004.Items.Add(Publication.Null_Check(Recordset.Fields(0)))
            F09_List_dm4.Items.Add(Publication.Null_Check(Recordset.Fields(1)))

            CF03_製品用.F03_List_002_製品.Items.Add(Publication.Null_Check(Recordset.Fields(0)))
            CF03_製品用.F03_List_022_製品.Items.Add(Publication.Null_Check(Recordset.Fields(1)))

            CF03_製品用.F03_Grid_加工形態合計.Cols.Count = CF03_製品用.F03_Grid_加工形態合計.Cols.Count + 1

            CF03_製品用.F03_Grid_加工形態合計.SetData(0, J, Publication.Null_Check(Recordset.Fields(0)))
            CF03_製品用.F03_Grid_加工形態合計.SetData(2, J, Publication.Null_Check(Recordset.Fields(1)))
            Col_Width_Change(CF03_製品用.F03_Grid_加工形態合計, CF03_製品用.F03_Grid_加工形態合計.Cols.Count - 1, 55)

            CF03_製品用.F03_Grid_加工形態合計.Col = CF03_製品用.F03_Grid_加工形態合計.Cols.Count - 1
            Call CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_加工形態合計, 1, CF03_製品用.F03_Grid_加工形態合計.Col, 1, CF03_製品用.F03_Grid_加工形態合計.Col, "水色Center", Grid_Color.Pr_Keisan_Color)

            J = J + 1
            Recordset.MoveNext()

        Loop
        Recordset.Close()

        '加工の選択したリストボックスを削除
        For J = 0 To F09_List_004.Items.Count - 1
            For DM_Item = 0 To F09_List_003.Items.Count - 1
                ' A candidate whose display text equals a registered entry is removed from 003 and
                ' from dm3 at the same index. Exit For matters because the inner bound was fixed
                ' before the removal, so the loop must not go on over the shorter list.
                If (F09_List_004.Items(J) = F09_List_003.Items(DM_Item)) Then
                    F09_List_003.Items.RemoveAt(DM_Item)
                    F09_List_dm3.Items.RemoveAt(DM_Item)
                    Exit For
                End If
            Next DM_Item
        Next J

        ' The assembly forms load the same way, using "組立", lists 005 and 006, and the assembly
        ' grid.
        Recordset = CLS_03_製品用項目選択.TM_原単位選択("組立")

        F09_List_005.Items.Clear()
        F09_List_dm5.Items.Clear()
        Do Until Recordset.EOF

            F09_List_005.Items.Add(Publication.Null_Check(Recordset.Fields(0)))
            F09_List_dm5.Items.Add(Publication.Null_Check(Recordset.Fields(1)))
            Recordset.MoveNext()

        Loop
        Recordset.Close()

        F09_List_006.Items.Clear()
        F09_List_dm6.Items.Clear()
        CF03_製品用.F03_Grid_組立形態合計.Cols.Count = 0
        CF03_製品用.F03_List_003_製品.Items.Clear()
        CF03_製品用.F03_List_033_製品.Items.Clear()
        Recordset = CLS_03_製品用項目選択.組立形態リストデータを取得(SETKBN, SETNO)

        J = 0

        Do Until Recordset.EOF

            F09_List_006.Items.Add(Publication.Null_Check(Recordset.Fields(0)))
            F09_List_dm6.Items.Add(Publication.Null_Check(Recordset.Fields(1)))

            CF03_製品用.F03_List_003_製品.Items.Add(Publication.Null_Check(Recordset.Fields(0)))
            CF03_製品用.F03_List_033_製品.Items.Add(Publication.Null_Check(Recordset.Fields(1)))

            CF03_製品用.F03_Grid_組立形態合計.Cols.Count = CF03_製品用.F03_Grid_組立形態合計.Cols.Count + 1
            CF03_製品用.F03_Grid_組立形態合計.SetData(0, J, Publication.Null_Check(Recordset.Fields(0)))
            CF03_製品用.F03_Grid_組立形態合計.SetData(2, J, Publication.Null_Check(Recordset.Fields(1)))
            Col_Width_Change(CF03_製品用.F03_Grid_組立形態合計, CF03_製品用.F03_Grid_組立形態合計.Cols.Count - 1, 55)

            CF03_製品用.F03_Grid_組立形態合計.Col = CF03_製品用.F03_Grid_組立形態合計.Cols.Count - 1
            Call CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_組立形態合計, 1, CF03_製品用.F03_Grid_組立形態合計.Col, 1, CF03_製品用.F03_Grid_組立形態合計.Col, "水色Center", Grid_Color.Pr_Keisan_Color)

            J = J + 1
            Recordset.MoveNext()

        Loop
        Recordset.Close()
        '組立の選択したリストボックスを削除
        For J = 0 To F09_List_006.Items.Count - 1

            For DM_Item = 0 To F09_List_005.Items.Count - 1
                ' Removes already-registered assembly entries from the candidates, in the same way
                ' as the processing lists.
                If (F09_List_006.Items(J) = F09_List_005.Items(DM_Item)) Then
                    F09_List_005.Items.RemoveAt(DM_Item)
                    F09_List_dm5.Items.RemoveAt(DM_Item)
                    Exit For
                End If
            Next DM_Item
        Next J
        ' Called last, after all of CF03's lists have been filled.
        CF03_製品用.F03_List_Set()
    End Sub
#End Region
#Region "  入れ替えボタン　処理 "
    ''' <summary>
    ''' Puts the candidate selected in 001 in place of the registered item selected in 002. Both
    ''' lists are rebuilt with the new text and ID at that index, and the matching CF03 grid column
    ''' is rewritten. For 特性化係数 items the database is also updated and the candidate leaves 001.
    ''' </summary>
    Private Sub F09_Button_Irekae1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_Irekae1.Click
        '入替ボタン

        Dim Array_Name(2) As Integer
        Dim DS_RecordSet As New ADODB.Recordset
        Dim Ann, ann1 As Short

        Dim name1, [Type], DM_Na, IDou, Keisuu, Inventory_Nm, UI, List_Index, Inventory_Name As String
        Dim DM_List1, DM_List2, i As Integer
        Dim I_Colum As Short
        Dim Index_Number As Short
        Dim Retu As Short   'グリット保存用
        Index_Number = 0
        ' Saved before the lists are cleared, because Clear resets SelectedIndex to -1; the
        ' selection is restored after the rebuild.
        Retu = F09_List_002.SelectedIndex
        '選択チェック用

        If F09_List_001.SelectedIndex <> -1 And F09_List_002.SelectedIndex <> -1 Then

            ' The arrays are sized Count+1 and filled from index 1, so index 0 is unused. For
            ' example, with three items and index 1 selected, slots 1 to 3 hold old item 0, the
            ' new item and old item 2.
            Dim Select_List_Text(F09_List_002.Items.Count) As String
            Dim Select_List_Dm(F09_List_dm2.Items.Count) As String
            For i = 0 To F09_List_002.Items.Count - 1
                If i = F09_List_002.SelectedIndex Then

                    Select_List_Text(i + 1) = F09_List_001.Text
                Else
                    Select_List_Text(i + 1) = F09_List_002.Items(i)
                End If
            Next i

            For i = 0 To F09_List_dm2.Items.Count - 1
                If i = F09_List_002.SelectedIndex Then
                    ' The ID comes from dm1 at 001's selected index, matching the text placed in
                    ' the same slot.
                    Select_List_Dm(i + 1) = F09_List_dm1.Items(F09_List_001.SelectedIndex)

                Else
                    Select_List_Dm(i + 1) = F09_List_dm2.Items(i)
                End If
            Next i
            DM_Na = F09_List_001.Text
            Ann = F09_List_002.Items.Count
            F09_List_002.Items.Clear()
            F09_List_dm2.Items.Clear()


            For i = 0 To Ann - 1

                F09_List_002.Items.Add(Select_List_Text(i + 1))
                F09_List_dm2.Items.Add(Select_List_Dm(i + 1))

            Next

            F09_List_002.SelectedIndex = Retu
            DM_Na = F09_List_001.Text


            ' For category 0 the candidate text is split at its first space, so "AB CD" gives ann1
            ' = 3, name1 = "AB" and Type = "CD". Other categories leave name1 empty and put the
            ' whole text in Type.
            If F09_Combo_Category.SelectedIndex = 0 Then
                ann1 = InStr(1, DM_Na, " ")
                name1 = DM_Na.Substring(0, ann1 - 1)
                [Type] = DM_Na.Substring(ann1, DM_Na.Length - ann1)
            Else
                name1 = ""
                [Type] = DM_Na
            End If

            ' Selects row 0 of this item's name-grid column. Its back colour becomes
            ' FromOle(&HFF), which is red in OLE's BGR order, when name1 is empty, and white
            ' otherwise.
            CF03_製品用.F03_Grid_材料分類名称.Col = F09_List_002.SelectedIndex + 1
            CF03_製品用.F03_Grid_材料分類名称.Row = 0
            If name1 = "" Then

                CF03_製品用.F03_Grid_材料分類名称.Selection.StyleNew.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)

            Else

                CF03_製品用.F03_Grid_材料分類名称.Selection.StyleNew.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If


            I_Colum = F09_List_002.SelectedIndex + 1
            CF03_製品用.F03_Grid_材料分類名称.SetData(0, I_Colum, name1)
            CF03_製品用.F03_Grid_材料分類質量.SetData(0, I_Colum, [Type])
            ' Row 3 gets the English name only for category 0; every other category stores an
            ' empty string.
            CF03_製品用.F03_Grid_材料分類名称.SetData(3, I_Colum, If(F09_Combo_Category.SelectedIndex = 0, F09_List_001_ENGLISH.Items.Item(F09_List_001.SelectedIndex), ""))
            ' Row 1 gets a kind code taken from the combo index: 0 stays 0, 1 becomes 2, 2 stays 2
            ' and 3 becomes 2.
            If F09_Combo_Category.SelectedIndex = 3 Then
                CF03_製品用.F03_Grid_材料分類名称.SetData(1, I_Colum, F09_Combo_Category.SelectedIndex - 1)
            ElseIf F09_Combo_Category.SelectedIndex = 1 Then
                CF03_製品用.F03_Grid_材料分類名称.SetData(1, I_Colum, F09_Combo_Category.SelectedIndex + 1)
            Else
                CF03_製品用.F03_Grid_材料分類名称.SetData(1, I_Colum, F09_Combo_Category.SelectedIndex)
            End If

            CF03_製品用.F03_Grid_材料分類名称.SetData(2, I_Colum, F09_List_dm1.Items(F09_List_001.SelectedIndex))

            CF03_製品用.F03_Grid_SeihinDS_chek(I_Colum)


            ' Marks CF03 as changed once the grid column has been rewritten.
            CF03_製品用.F03_update_flgon()

            If (F09_Combo_Category.Text = "特性化係数") Then
                DM_Na = CStr(F09_List_dm1.Items(F09_List_001.SelectedIndex))
                ' The stored ID must be at least 14 characters long. Its first 14 characters are
                ' the key and the text after its last "-" is the coefficient.
                name1 = DM_Na.Substring(0, 14)
                DM_Na = CStr(F09_List_dm1.Items(F09_List_001.SelectedIndex))
                Keisuu = DM_Na.Substring(DM_Na.LastIndexOf("-") + 1)

                ' Looks up the coefficient by key and value. When no row comes back, all four
                ' values are empty and the inventory steps below are skipped.
                DS_RecordSet = CLS_03_製品用項目選択.TM_特性化係数選択を取得(name1, Keisuu)

                If DS_RecordSet.RecordCount <> 0 Then
                    List_Index = DS_RecordSet.Fields(0).Value
                    UI = Publication.Null_Check(DS_RecordSet.Fields(1))
                    IDou = Publication.Null_Check(DS_RecordSet.Fields(2))
                    Inventory_Nm = Publication.Null_Check(DS_RecordSet.Fields(3))

                Else
                    List_Index = ""
                    UI = ""
                    IDou = ""
                    Inventory_Nm = ""
                End If
                DS_RecordSet.Close()

                If List_Index <> "" Then
                    DS_RecordSet = CLS_03_製品用項目選択.TM_インベントリを取得(List_Index)

                    If DS_RecordSet.RecordCount <> 0 Then
                        ' The next inventory number is field 0 plus one, or 1 when there is no
                        ' inventory row.
                        DM_List2 = DS_RecordSet.Fields(0).Value + 1
                    Else
                        DM_List2 = 1
                    End If
                    DS_RecordSet.Close()

                    Inventory_Name = List_Index + "-" + Inventory_Nm
                    ' List_Index must have three numeric 4-character groups at positions 1, 6 and
                    ' 11. For example, "0012-0034-0056" gives 12, 34 and 56. CInt throws on
                    ' non-numeric text.
                    Array_Name(0) = CInt(Mid(List_Index, 1, 4))
                    Array_Name(1) = CInt(Mid(List_Index, 6, 4))
                    Array_Name(2) = CInt(Mid(List_Index, 11, 4))

                    ' The inventory entry is added first. Then the coefficient's selection flag is
                    ' set to 1 and the coefficient record is added.
                    CLS_03_製品用項目選択.TM_インベントリ追加(Inventory_Name, Array_Name, DM_List2, UI, IDou)
                    CLS_03_製品用項目選択.TM_特性化係数選択更新(1, name1, Keisuu)
                    CLS_03_製品用項目選択.TM_特性化係数追加(name1, Keisuu)

                    DM_List1 = F09_List_001.SelectedIndex

                    ' The used candidate is removed from dm1 and from 001 at the same index, so
                    ' the two lists stay aligned.
                    F09_List_dm1.Items.RemoveAt(DM_List1)
                    F09_List_001.Items.RemoveAt(DM_List1)
                End If
            End If
        Else
            ' Unless both lists have a selection, nothing is changed: a message is shown and the
            ' handler exits.
            Call Publication.EMsg.Eco_MsgBox_Cri("入替をする項目を選択してください。")
            Exit Sub
        End If

        If F09_List_002.Items.Count = 0 Then
            F09_List_002.Items.Clear()
            F09_List_dm2.Items.Clear()
        End If

    End Sub
#End Region

End Class
