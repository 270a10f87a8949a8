' Removes one entry from the inventory list on this form, along with the matching column in the
' three material-category grids on CF03_製品用. The visible list F09_List_002 and the hidden key list
' F09_List_dm2 are kept in step index for index, and list index n maps to grid column n + 1. The
' handler first finds the entry's inventory key. Only when no other sheet table refers to that key
' does it copy the inventory and characterization rows into the shared TM_*_Data arrays and delete
' them from the database. Once an item is selected and the user has not cancelled, the list item
' and grid column are always removed and the grids are resized.
Partial Public Class F09_製品用項目選択
    Inherits System.Windows.Forms.Form

    '選択した項目をインベントリーリストから削除する
    Private Sub F09_Button_003_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_Button_003.Click
        Dim i As Integer            '汎用カウンタ
        Dim lngIndex As Short       '選択しているインデックス

        Dim cnt As Integer


        Dim Category23 As String
        ' Becomes 1 when any cell in the selected column holds data, which triggers the
        ' confirmation below.
        Dim work_cnt As Short
        ' Holds the three numeric parts sliced out of Kbn1 further down.
        Dim Inv_Key(2) As Integer
        Dim Kbn1, Kbn2, Kbn3, Kbn4, Kbn3_Name As String

        Dim S_TM_Inv_Select1 As ADODB.Recordset
        S_TM_Inv_Select1 = New ADODB.Recordset

        work_cnt = 0

        'インベントリーリストの選択位置を変数へ格納
        lngIndex = F09_List_002.SelectedIndex

        'インベントリーリストに選択があれば
        If (F09_List_002.SelectedIndex <> -1) Then

            '選択された列にデータがあるか確認
            For i = 1 To CF03_製品用.F03_Grid_材料分類質量.Rows.Count - 1
                ' Row 0 is skipped, and the column is lngIndex + 1 because grid column 0 is not
                ' mapped to a list item; list index 0 checks column 1.
                If CF03_製品用.F03_Grid_材料分類質量.GetData(i, lngIndex + 1) <> "" Then
                    work_cnt = 1
                End If
            Next i

            If work_cnt = 1 Then
                ' Any answer other than OK returns here, leaving the lists, grids and database
                ' untouched.
                If Publication.EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された項目にはデータが存在しますが、削除してよろしいですか？") <> MsgBoxResult.Ok Then
                    Exit Sub
                End If
            End If

            'インベントリーリストの選択データより、分類キー2と分類キー3を求める
            Category23 = F09_List_dm2.Items(F09_List_002.SelectedIndex)
            ' Each F09_List_dm2 entry carries category key 2 in its first 14 characters and
            ' category key 3 after its last "-". A shorter entry makes Substring throw.
            Dim Category2 As String = Category23.Substring(0, 14)
            Category23 = F09_List_dm2.Items(F09_List_002.SelectedIndex)
            Dim Category3 As String = Category23.Substring(Category23.LastIndexOf("-") + 1)
            ' Fields(0) of this result is used as the inventory key, and Fields(3) becomes the
            ' second half of Kbn3_Name.
            S_TM_Inv_Select1 = CLS_03_製品用項目選択.TM_特性化係数選択2(Category2, Category3)

            If S_TM_Inv_Select1.EOF = False Then
                'インベントリーキー 
                Kbn1 = S_TM_Inv_Select1.Fields(0).Value
                Kbn4 = Publication.Null_Check(S_TM_Inv_Select1.Fields(1))
                Kbn3 = Publication.Null_Check(S_TM_Inv_Select1.Fields(2))
                Kbn2 = Publication.Null_Check(S_TM_Inv_Select1.Fields(3))
            Else
                ' With no match, Kbn1 stays empty, so the database step is skipped but the list
                ' and grid removal below still happens.
                Kbn1 = ""
                Kbn4 = ""
                Kbn3 = ""
                Kbn2 = ""
            End If
            ' The same Recordset object is reopened by each Open call below, so it must be closed
            ' first.
            S_TM_Inv_Select1.Close()

            'インベントリーキーに選択データがあれば
            '他のシートで使用されていればデータ削除しない
            If Kbn1 <> "" Then

                ' This is the key that all six usage queries match against; for example, Kbn1 "X"
                ' and Kbn2 "Y" give "X-Y".
                Kbn3_Name = Kbn1 & "-" & Kbn2

                ' Set by any of the six nonzero counts below. It blocks only the database
                ' deletion, not the removal of the column from this sheet.
                Dim InventoryDeleteFlg As Boolean = False
                '製品用シート製品DS項目チェック
                S_TM_Inv_Select1.Open("SELECT Count(*) From TT_製品用シート_製品DS項目 WHERE 製品DS項目キー = '" & Replace(Kbn3_Name, "'", "''") & "' And NOT (製品分類NO = " & CShort(Product_Data.Gai_No) & " And 製品用シート名称NO = " & CF03_製品用.F03_Combo_Sheet_no.Items(CF03_製品用.F03_Combo_シート名称.SelectedIndex) & ")", Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                ' Count(*) always returns exactly one row, so Fields(0) is present even when
                ' nothing matches.
                If S_TM_Inv_Select1.Fields(0).Value > 0 Then
                    InventoryDeleteFlg = True
                End If
                S_TM_Inv_Select1.Close()

                'サイト用シートサイト消耗品
                S_TM_Inv_Select1.Open("SELECT Count(*) From TT_サイト用シート_サイト消耗品 WHERE 名称項目キー = '" & Replace(Kbn3_Name, "'", "''") & "'", Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If S_TM_Inv_Select1.Fields(0).Value > 0 Then
                    InventoryDeleteFlg = True
                End If
                S_TM_Inv_Select1.Close()

                'サイト用シートサイト排出物
                S_TM_Inv_Select1.Open("SELECT Count(*) From TT_サイト用シート_サイト排出物 WHERE 名称項目キー = '" & Replace(Kbn3_Name, "'", "''") & "'", Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If S_TM_Inv_Select1.Fields(0).Value > 0 Then
                    InventoryDeleteFlg = True
                End If
                S_TM_Inv_Select1.Close()

                '物流シート物流データ
                S_TM_Inv_Select1.Open("SELECT Count(*) From TT_物流シート_物流データ WHERE 名称項目キー = '" & Replace(Kbn3_Name, "'", "''") & "'", Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If S_TM_Inv_Select1.Fields(0).Value > 0 Then
                    InventoryDeleteFlg = True
                End If
                S_TM_Inv_Select1.Close()

                '使用シート使用データ
                S_TM_Inv_Select1.Open("SELECT Count(*) From TT_使用シート_使用データ WHERE 名称項目キー = '" & Replace(Kbn3_Name, "'", "''") & "'", Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If S_TM_Inv_Select1.Fields(0).Value > 0 Then
                    InventoryDeleteFlg = True
                End If
                S_TM_Inv_Select1.Close()

                '廃棄シート廃棄データ
                S_TM_Inv_Select1.Open("SELECT Count(*) From TT_廃棄シート_廃棄データ WHERE 名称項目キー = '" & Replace(Kbn3_Name, "'", "''") & "'", Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If S_TM_Inv_Select1.Fields(0).Value > 0 Then
                    InventoryDeleteFlg = True
                End If
                S_TM_Inv_Select1.Close()

                ' When the key is used elsewhere, its database rows are kept and only this sheet's
                ' column is dropped.
                If InventoryDeleteFlg = False Then
                    ' Mid takes the four-character parts starting at positions 1, 6 and 11, so
                    ' Kbn1 is expected to look like four characters, a separator, four, a
                    ' separator, four. Each part is converted to Integer on assignment, and a
                    ' non-numeric part throws.
                    Inv_Key(0) = Mid(Kbn1, 1, 4)
                    Inv_Key(1) = Mid(Kbn1, 6, 4)
                    Inv_Key(2) = Mid(Kbn1, 11, 4)

                    'インベントリーを退避
                    TM_Inv_Data_Cnt = TM_Inv_Data_Cnt + 1
                    ' TM_Inv_Data_Cnt and the three arrays live outside this method. Each deletion
                    ' adds one slot at the same index in all three arrays so their entries stay
                    ' aligned. Index 0 of the first dimension is not used, and fields 0 to 7 go
                    ' into 1 to 8.
                    ReDim Preserve TM_Inv_Data(8, TM_Inv_Data_Cnt)
                    ReDim Preserve TM_TokuSen_Data(2, TM_Inv_Data_Cnt)
                    ReDim Preserve TM_Toku_Data(9, TM_Inv_Data_Cnt)
                    S_TM_Inv_Select1 = CLS_03_製品用項目選択.TM_インベントリを取得1(Kbn3_Name, Inv_Key)
                    ' With no row, the new slot keeps its default values but still counts toward
                    ' TM_Inv_Data_Cnt.
                    If S_TM_Inv_Select1.RecordCount <> 0 Then
                        '退避１：インベントリーキー
                        TM_Inv_Data(1, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(0))
                        '退避２：基本インベントリー名称
                        TM_Inv_Data(2, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(1))
                        '退避３：分類キー２
                        TM_Inv_Data(3, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(2))
                        '退避４：分類キー３        
                        TM_Inv_Data(4, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(3))
                        '退避５:需要単位No
                        TM_Inv_Data(5, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(4))
                        '退避６:需要単位数量
                        TM_Inv_Data(6, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(5))
                        '退避７:分母単位No
                        TM_Inv_Data(7, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(6))
                        '退避８:分母単位数量
                        TM_Inv_Data(8, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(7))
                    End If
                    S_TM_Inv_Select1.Close()

                    ' Stores the category pair in the same slot so the saved characterization rows
                    ' can be matched back to it.
                    TM_TokuSen_Data(1, TM_Inv_Data_Cnt) = Category2
                    TM_TokuSen_Data(2, TM_Inv_Data_Cnt) = Category3

                    ' Fields 0 to 8 of this result are copied into TM_Toku_Data slots 1 to 9.
                    S_TM_Inv_Select1 = CLS_03_製品用項目選択.TM_特性化係数を取得1(Category2, Category3)

                    If S_TM_Inv_Select1.RecordCount <> 0 Then
                        '退避１
                        TM_Toku_Data(1, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(0))
                        '退避２
                        TM_Toku_Data(2, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(1))
                        '退避３
                        TM_Toku_Data(3, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(2))
                        '退避４
                        TM_Toku_Data(4, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(3))
                        '退避５
                        TM_Toku_Data(5, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(4))
                        '退避６
                        TM_Toku_Data(6, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(5))
                        '退避７
                        TM_Toku_Data(7, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(6))
                        '退避８
                        TM_Toku_Data(8, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(7))
                        '退避９
                        TM_Toku_Data(9, TM_Inv_Data_Cnt) = Publication.Null_Check(S_TM_Inv_Select1.Fields(8))
                    End If
                    S_TM_Inv_Select1.Close()

                    '特性化係数の選択も行っている為、特性化係数選択からも対象データを削除する。

                    'インベントリーから選択した対象データを削除し再描画
                    CLS_03_製品用項目選択.TM_インベントリ削除(Kbn3_Name, Inv_Key)

                    ' Runs after the inventory delete and before the factor delete, using the same
                    ' keys taken from F09_List_dm2.
                    CLS_03_製品用項目選択.TM_特性化係数選択更新(0, Category2, Category3)
                    CLS_03_製品用項目選択.TM_特性化係数削除(Category2, Category3)

                    ' Calls the category combo's change handler directly, as if the selection had
                    ' changed, so the form's lists are rebuilt after the database rows are gone.
                    F09_Combo_Category1_SelectedIndexChanged(F09_Combo_Category1, New System.EventArgs())
                End If

            End If
            '-----------------------------------------------------------------------------------------
            'インベントリーリストから選択した対象データを削除
            F09_List_002.Items.RemoveAt(lngIndex)

            'インベントリーキーのリストからも対象を削除する
            F09_List_dm2.Items.RemoveAt(lngIndex)
            '-----------------------------------------------------------------------------------------

            'インベントリーリストより削除した為、選択グレーアウト
            F09_Button_016.Enabled = False
            'インベントリーリスト（右側）削除ボタンを選択グレーアウト
            F09_Button_015.Enabled = False

            '削除した列以降のデータを1列ずつ左へずらす
            If lngIndex < CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1 Then
                ' Redraw is switched off only on the name grid while cells are copied one by one.
                CF03_製品用.F03_Grid_材料分類名称.Redraw = False

                ' Each column is copied from its right-hand neighbour. For example, with 5 columns
                ' (0 to 4) and lngIndex 1, column 2 takes column 3 and column 3 takes column 4,
                ' and the count then drops to 4. All three grids use the name grid's column count.
                ' When the removed column is the last one, the loop does not run.
                For cnt = lngIndex + 1 To CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 2
                    'ヘッダー情報の移動処理
                    CF03_製品用.F03_Grid_材料分類名称.SetData(0, cnt, CF03_製品用.F03_Grid_材料分類名称.GetData(0, cnt + 1))
                    ' The name grid has four header rows (0 to 3), and all of them move.
                    CF03_製品用.F03_Grid_材料分類名称.SetData(1, cnt, CF03_製品用.F03_Grid_材料分類名称.GetData(1, cnt + 1))
                    CF03_製品用.F03_Grid_材料分類名称.SetData(2, cnt, CF03_製品用.F03_Grid_材料分類名称.GetData(2, cnt + 1))
                    CF03_製品用.F03_Grid_材料分類名称.SetData(3, cnt, CF03_製品用.F03_Grid_材料分類名称.GetData(3, cnt + 1))

                    ' Unlike the check above, this loop includes row 0 so that the whole column
                    ' shifts.
                    For i = 0 To CF03_製品用.F03_Grid_材料分類質量.Rows.Count - 1
                        '特性化係数一覧の移動処理
                        CF03_製品用.F03_Grid_材料分類質量.SetData(i, cnt, CF03_製品用.F03_Grid_材料分類質量.GetData(i, cnt + 1))
                    Next

                    '特性化係数合計移動
                    CF03_製品用.F03_Grid_材料分類合計.SetData(1, cnt, CF03_製品用.F03_Grid_材料分類合計.GetData(1, cnt + 1))
                Next cnt

                CF03_製品用.F03_Grid_材料分類名称.Redraw = True
            End If

            ' セット済みのグリッドの最後の列を抹消し、材料分類名称グリッドの列数を1列減らす
            CF03_製品用.F03_Grid_材料分類名称.Cols.Count = CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1
            '特性化係数一覧グリッドの列数を1列減らす
            CF03_製品用.F03_Grid_材料分類質量.Cols.Count = CF03_製品用.F03_Grid_材料分類質量.Cols.Count - 1
            '変動特性化係数グリッドの列数を1列減らす
            CF03_製品用.F03_Grid_材料分類合計.Cols.Count = CF03_製品用.F03_Grid_材料分類合計.Cols.Count - 1

            ' Called after the grids change, whether or not the database rows were deleted.
            CF03_製品用.F03_update_flgon()

        End If

        'インベントリーリストに何もなくなった場合
        If F09_List_002.Items.Count = 0 Then
            ' Clearing both lists together keeps the hidden key list from holding entries that no
            ' longer match the visible one.
            F09_List_002.Items.Clear()
            F09_List_dm2.Items.Clear()
        End If

        ' These resize calls run even when nothing was selected and no column was removed.
        CF03_製品用.F03_Grid_HeightWidth_Set(0, 0, False)

        CF03_製品用.F03_Grid_構成部品情報_SizeCheck(-1, -1)


        CF03_製品用.F03_Grid_材料分類質量_SizeCheck(-1, -1)


    End Sub

End Class
