' Handles editing on two C1FlexGrid sheets of the site form: the consumables grid (G_Flg = 2,
' F03_サイト消耗Grid) and the emission grid (G_Flg = 3, F03_サイト排出Grid). Both grids share one column
' layout: 2 type, 3 name, 4 and 5 quantity and concentration, 6 their quotient, 7 reduction
' amount, 8 report item, 9 and 10 free text, and 11 to 14 name category, registration key,
' registration sequence and name unit. BeforeEdit prepares each column's combo list or text editor
' and saves the prior cell values in the shared G_BeforeEdit_* fields. ChangeEdit and AfterEdit
' read those fields back to undo or validate, so BeforeEdit must run first for the same cell.
' KeyDown clears a selected block on Delete and applies the same dependent-column resets, and
' changes to columns 4, 5 and 7 run F04_Calc_ValGet followed by a one-row recalculation.
Imports ADODB
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports Microsoft.Office.Interop

Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl


    'サイト使用　消耗部品
    '=======================================================
    '=======================================================

    '=======================================================

    '=======================================================
    '=======================================================



    '=============================================================================
    '   機能    : 消耗品　グリッド　変更後イベント
    '   返り値  : True    終了
    '=============================================================================
    Private Function F04_2_3_AfterEdit(ByRef G_Flg As Short, ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Row As Integer, ByRef Col As Integer) As Boolean


        Dim BnLeng As Short
        Dim Ret As Boolean
        Dim w_title As String

        Dim i As Integer
        Dim G_KAK_CALC As Double

        Dim w_army() As String
        Dim w_str As String
        Dim w_combo As C1.Win.C1FlexGrid.C1FlexGrid

        ' Starts as False and is set to True only at the very end, after the cursor has been
        ' restored.
        F04_2_3_AfterEdit = False

        If Col = 2 Then

            ' 種類欄にて、値が変更されたとき、
            ' 4型隠しテキストの表示をやめる
            F03_Text_Hidden_製造サイト.Visible = False

        ElseIf Col = 3 Then ' 名称

            ' 名称欄にて名称にて「（その他）」を選択された時
            ' 再度メインに戻す
            If Grid_Name.GetData(Row, Col) = "(その他)" Then
                ' "(その他)" is not kept as a name. The name, the column 11 category and the column
                ' 12 key saved by BeforeEdit are put back, and f14_名称単位選択入力 is raised with the
                ' grid matching G_Flg.
                Grid_Name.SetData(Row, Col, G_BeforeEdit_Meisyou)
                Grid_Name.SetData(Row, 11, G_BeforeEdit_MeisyouKubun)
                Grid_Name.SetData(Row, 12, G_BeforeEdit_MeisyouKey)
                If G_Flg = 2 Then
                    RaiseEvent f14_名称単位選択入力("製造サイト", F03_サイト消耗Grid)
                Else
                    RaiseEvent f14_名称単位選択入力("製造サイト", F03_サイト排出Grid)
                End If
            ElseIf Grid_Name.GetData(Row, Col) = "" Then
                ' An emptied name is kept only if the previous name is one of the "|"-separated
                ' entries of the combo list that BeforeEdit set. Otherwise the previous name is
                ' restored; e.g. with list "A|B" and previous name "C", the cell goes back to "C".
                Ret = False
                w_title = Grid_Name.ComboList
                w_army = w_title.Split("|")
                For i = 0 To w_army.Length - 1
                    If w_army(i) = G_BeforeEdit_Meisyou Then
                        Ret = True
                        Exit For
                    End If
                Next
                If Ret = False Then
                    Grid_Name.SetData(Row, Col, G_BeforeEdit_Meisyou)
                End If
            End If

            ' 4型隠しテキストの表示をやめる
            F03_Text_Hidden_製造サイト.Visible = False

        ElseIf Col = 4 Or Col = 5 Then '排出量  濃度

            Dim w_4, w_5 As Double

            ' ERR_CK is 0 when columns 4 and 5 are both nonzero numbers, 1 when one is blank or
            ' not numeric, and 2 when one is zero. Column 4 is tested fully before column 5, so 0
            ' in column 4 with a blank column 5 gives 2, not 1.
            Dim ERR_CK As Short
            ERR_CK = 0
            If Len(Grid_Name.GetData(Row, 4)) = 0 Then
                ERR_CK = 1
            ElseIf IsNumeric(Grid_Name.GetData(Row, 4)) = False Then
                ERR_CK = 1
            ElseIf CDbl(Grid_Name.GetData(Row, 4)) = 0 Then
                ERR_CK = 2
            ElseIf Len(Grid_Name.GetData(Row, 5)) = 0 Then
                ERR_CK = 1
            ElseIf IsNumeric(Grid_Name.GetData(Row, 5)) = False Then
                ERR_CK = 1
            ElseIf CDbl(Grid_Name.GetData(Row, 5)) = 0 Then
                ERR_CK = 2
            End If

            If ERR_CK = 0 Then

                '排出量を濃度で除算して排出量へセット
                '=================================
                w_4 = Grid_Name.GetData(Row, 4)
                w_5 = Grid_Name.GetData(Row, 5)

                ' Column 6 is column 4 divided by column 5; e.g. 12 / 0.4 = 30, shown as
                ' 3.000E+01. ERR_CK already rules out a zero divisor.
                G_KAK_CALC = w_4 / w_5

                Grid_Name.Cols(6).Format = "0.000E+00"
                Grid_Name.SetData(Row, 6, G_KAK_CALC)

                '=================================

            ElseIf ERR_CK = 1 Then

                ' Blank or non-numeric input leaves column 6 blank, whereas a zero input writes 0.
                Grid_Name.Cols(6).Format = "0.000E+00"
                Grid_Name.SetData(Row, 6, "")

            Else
                Grid_Name.Cols(6).Format = "0.000E+00"
                Grid_Name.SetData(Row, 6, 0)


            End If

            ' Recalculation targets the grid that G_Flg names; any other G_Flg value skips the
            ' one-row requery.
            F04_Calc_ValGet(0)
            If G_Flg = 2 Then
                F04_Calc_OneRow_Requery(F03_サイト消耗Grid, Row)
            ElseIf G_Flg = 3 Then
                F04_Calc_OneRow_Requery(F03_サイト排出Grid, Row)
            End If


        ElseIf Col = 7 Then

            '計算式の反映 計算式：削減処理量の算出に必要なデータを計算する


            If Len(Grid_Name.GetData(Row, 7)) <> 0 Then

                ' When column 7 holds a number and column 14 also holds a number, the typed value
                ' is replaced by Val of column 14 in scientific format. Otherwise the entry stays
                ' as typed.
                If IsNumeric(Grid_Name.GetData(Row, 7)) Then

                    If Len(Grid_Name.GetData(Row, 14)) <> 0 Then
                        If IsNumeric(Grid_Name.GetData(Row, 14)) Then
                            Grid_Name.Cols(7).Format = "0.000E+00"
                            Grid_Name.SetData(Row, 7, Val(Grid_Name.GetData(Row, 14)))
                        End If
                    End If

                End If

            End If

        ElseIf Col = 8 Then
            '----------------------------------------------------------------
            '1行再表示

            F04_Calc_ValGet(0)
            If G_Flg = 2 Then
                F04_Calc_OneRow_Requery(F03_サイト消耗Grid, Row)
            ElseIf G_Flg = 3 Then
                F04_Calc_OneRow_Requery(F03_サイト排出Grid, Row)
            End If
        End If

        ' TopRow = Row - 1 scrolls so the edited row sits one below the top, and the cursor then
        ' returns to the edited cell.
        F04_SH_Grid_Chk(Grid_Name, Row)

        Grid_Name.TopRow = Row - 1
        Grid_Name.Row = Row
        Grid_Name.Col = Col

        F04_2_3_AfterEdit = True

    End Function

    '=============================================================================
    '   機能    : 消耗品　グリッド　変更前イベント
    '   返り値  : True

    '=============================================================================
    Private Function F04_2_3_BeforeEdit(ByRef G_Flg As Short, ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Row As Integer, ByRef Col As Integer) As Boolean

        Dim EndFlg As Boolean
        Dim i As Integer

        ' Clearing the combo list first makes a column without its own list fall back to plain
        ' text entry instead of reusing the previous column's list.
        Grid_Name.ComboList = ""


        ' IME input is left on only for the free-text columns 9 and 10.
        If Col <> 9 AndAlso Col <> 10 Then
            Grid_Name.ImeMode = ImeMode.Off
        End If

        If Col = 2 Then '種類

            If G_Flg = 2 Then

                Grid_Name.ComboList = G_N_S_2_Bunrui_List

            ElseIf G_Flg = 3 Then

                Grid_Name.ComboList = G_N_S_3_Bunrui_List

            End If

            ' Saved so that ChangeEdit can restore the type if the user declines to reset the row.
            G_BeforeEdit_Data = Grid_Name.GetData(Row, 2)

        ElseIf Col = 3 Then '名称

            ' The name list depends on the type. With no type, or a type outside the listed
            ' values, the function returns True and sets no name list.
            If Grid_Name.GetData(Row, 2) = "" Then
                EndFlg = True
            Else
                If G_Flg = 2 Then
                    If Grid_Name.GetData(Row, 2) = "ｴﾈﾙｷﾞ" Then
                        Grid_Name.ComboList = G_N_S_2_Meisyou_List1
                    ElseIf Grid_Name.GetData(Row, 2) = "物質" Then
                        Grid_Name.ComboList = G_N_S_2_Meisyou_List2
                    Else
                        EndFlg = True
                        Return EndFlg
                    End If
                ElseIf G_Flg = 3 Then
                    ' In the G_Flg = 3 branch, the type is read from and the list set on
                    ' F03_サイト排出Grid directly instead of through Grid_Name.
                    If F03_サイト排出Grid.GetData(Row, 2) = "大気" Then
                        F03_サイト排出Grid.ComboList = G_N_S_3_Meisyou_List1
                    ElseIf F03_サイト排出Grid.GetData(Row, 2) = "水圏" Then
                        F03_サイト排出Grid.ComboList = G_N_S_3_Meisyou_List2
                    ElseIf F03_サイト排出Grid.GetData(Row, 2) = "土壌" Then
                        F03_サイト排出Grid.ComboList = G_N_S_3_Meisyou_List3
                    Else
                        EndFlg = True
                        Return EndFlg
                    End If
                End If

                ' Name, category and key are saved together so that AfterEdit can restore all
                ' three when "(その他)" is chosen.
                G_BeforeEdit_Meisyou = Grid_Name.GetData(Row, Col)
                G_BeforeEdit_MeisyouKubun = Grid_Name.GetData(Row, 11)
                G_BeforeEdit_MeisyouKey = Grid_Name.GetData(Row, 12)


            End If


        ElseIf Col = 4 Then '排出量など

            Grid_Name.Cols(Col).Editor = tb2

            If Grid_Name.GetData(Row, 4) = "" Then
                G_BeforeEdit_Data = ""
            Else
                ' The old quantity is normalised through Double, so text such as "1.50" is stored
                ' as "1.5".
                G_BeforeEdit_Data = CStr(CDbl(Grid_Name.GetData(Row, 4)))
            End If

        ElseIf Col = 5 Then '排出量など

            Grid_Name.Cols(Col).Editor = tb2
            If Grid_Name.GetData(Row, 5) = "" Then
                G_BeforeEdit_Data = ""
            Else
                G_BeforeEdit_Data = Grid_Name.GetData(Row, 5)
            End If

        ElseIf Col = 6 Then '排出量

            '計算値は編集不可
            EndFlg = True

        ElseIf Col = 7 Then '削減処理量

            Grid_Name.Cols(Col).Editor = tb2

            Dim w_style_color As Color
            Dim w_val_cell_rng As CellRange
            Dim w_val_set As Object

            '編集不可（濃色）
            w_val_cell_rng = Grid_Name.GetCellRange(Row, 7)
            ' A cell whose own back colour equals Grid_Color.Pr_Keisan_Color is treated as not
            ' editable. It returns True before any previous value is saved.
            w_style_color = w_val_cell_rng.StyleNew.BackColor
            If w_style_color.Equals(ColorTranslator.FromOle(Grid_Color.Pr_Keisan_Color)) Then
                EndFlg = True
                Return EndFlg
            End If
            w_val_set = Grid_Name.GetData(Row, Col)

            ' The saved previous value is passed through Val and then _StyleStage, so it is kept
            ' in the form that function produces.
            If Null_Check2(w_val_set) = "" Then
                G_BeforeEdit_Data = ""
            Else
                G_BeforeEdit_Data = _StyleStage(Val(Grid_Name.GetData(Row, Col)))
            End If


        ElseIf Col = 8 Then '報告書

            Dim E_Flg As Boolean
            Dim D As Integer

            Dim W_Undisp3, W_Undisp33, W_Undisp333, W_Undisp3333 As ListBox
            Dim W_Keisanshiki As ListBox

            ' The Undisp list boxes are parallel lists indexed alike. Undisp3333 holds the numbers
            ' passed to F04_Calc_GoodsRow_Sch_Rtn, Undisp33 the display text and Undisp333 the
            ' formula entries, while Undisp3 and Keisanshiki receive the matching subset. Each
            ' grid has its own set.
            If G_Flg = 2 Then

                W_Undisp3 = F03_List_Undisp3_製造サイト
                W_Undisp33 = F03_List_Undisp33_製造サイト
                W_Undisp333 = F03_List_Undisp333_製造サイト
                W_Undisp3333 = F03_List_Undisp3333_製造サイト
                W_Keisanshiki = F03_List_Keisanshiki_製造サイト

            ElseIf G_Flg = 3 Then

                W_Undisp3 = F03_List_Undisp4_製造サイト
                W_Undisp33 = F03_List_Undisp44_製造サイト
                W_Undisp333 = F03_List_Undisp444_製造サイト
                W_Undisp3333 = F03_List_Undisp4444_製造サイト
                W_Keisanshiki = F03_List_Keisanshiki2_製造サイト

            End If

            '割付リストを表示
            E_Flg = True
            D = 0

            ' The combo list and both target list boxes start with a blank entry, so combo index n
            ' lines up with item n of Undisp3 and Keisanshiki. Both grids build into
            ' G_N_S_2_Haibun_List.
            G_N_S_2_Haibun_List = " |"
            W_Undisp3.Items.Clear()
            W_Undisp3.Items.Add("")
            W_Keisanshiki.Items.Clear()
            W_Keisanshiki.Items.Add("")

            ' Index 0 is skipped, and items for which F04_Calc_GoodsRow_Sch_Rtn returns -1 are
            ' left out. If the unmatched item's number is 1, the whole list is abandoned instead.
            ' E.g. if items 1 and 3 match and item 2 does not, the list becomes " |text1|text3"
            ' and Undisp3 holds "", code1, code3.
            For i = 1 To W_Undisp3333.Items.Count - 1

                If F04_Calc_GoodsRow_Sch_Rtn(CInt(W_Undisp3333.Items(i))) = -1 Then
                    If CInt(W_Undisp3333.Items(i)) = 1 Then '必須　空白の場合
                        E_Flg = False
                        Exit For
                    End If
                Else
                    D = D + 1
                    If D <> 1 Then
                        G_N_S_2_Haibun_List = G_N_S_2_Haibun_List & "|"
                    End If
                    G_N_S_2_Haibun_List = G_N_S_2_Haibun_List & W_Undisp33.Items(i)
                    W_Undisp3.Items.Add(W_Undisp3333.Items(i))
                    W_Keisanshiki.Items.Add(W_Undisp333.Items(i))
                End If
            Next

            '該当項目なしの場合
            If E_Flg = False Or D = 0 Then

                ' Returns True with no list when item 1 is unmatched or when nothing matched at
                ' all.
                EndFlg = True

            Else
                Grid_Name.ComboList = G_N_S_2_Haibun_List
            End If

        ElseIf Col = 9 Then '副情報

            ' Both free-text columns share editor tb1, so its MaxLength is reset to the column's
            ' own limit on every edit.
            tb1.MaxLength = EcoItemInfo.G_Site_Len.Data.Hosoku
            Grid_Name.Cols(Col).Editor = tb1

        ElseIf Col = 10 Then '備考

            tb1.MaxLength = EcoItemInfo.G_Site_Len.Data.Bikou
            Grid_Name.Cols(Col).Editor = tb1

        End If

        F04_2_3_BeforeEdit = EndFlg

    End Function

    '=============================================================================
    '   機能    : 消耗品　グリッド　変更直後イベント
    '   返り値  : True    終了
    '             False   継続
    '=============================================================================
    Private Function F04_2_3_ChangeEdit(ByRef G_Flg As Short, ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim Row As Integer
        Dim Col As Integer
        Dim EndFlg As Boolean

        ' This handler receives no row or column, so both come from the grid's current cell.
        Row = Grid_Name.Row
        Col = Grid_Name.Col

        Select Case Col

            Case 2  '種類

                ' The hidden text box mirrors what is being typed in the type editor.
                F03_Text_Hidden_製造サイト.Text = Grid_Name.Editor.Text

                ' Changing the type of a row for which F04_Meisyo_Chk returns True asks for
                ' confirmation. Cancel puts back G_BeforeEdit_Data from BeforeEdit and returns
                ' True. OK empties columns 3 to 10 and 12 to 14 and sets column 11 to "0" for
                ' consumables or "2" for emissions.
                If Grid_Name.Editor.Text <> Grid_Name.GetData(Row, Col) Then '前の値とは異なる場合、

                    'データチェック
                    If F04_Meisyo_Chk(Grid_Name, Row) = True Then

                        '入力されたデータが初期化されます。よろしいですか？
                        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "入力されたデータが初期化されます。よろしいですか？") <> MsgBoxResult.Ok Then
                            Grid_Name.SetData(Row, Col, G_BeforeEdit_Data)
                            F03_Text_Hidden_製造サイト.Visible = False
                            EndFlg = True
                        Else
                            Grid_Name.SetData(Row, 3, "") '名称
                            Grid_Name.SetData(Row, 4, "") '排出量
                            Grid_Name.SetData(Row, 5, "") '濃度
                            Grid_Name.SetData(Row, 6, "") '排出量
                            Grid_Name.SetData(Row, 7, "") '削減処理量 
                            Grid_Name.SetData(Row, 8, "") '報告書
                            Grid_Name.SetData(Row, 9, "") '副情報
                            Grid_Name.SetData(Row, 10, "") '備考

                            If G_Flg = 2 Then
                                Grid_Name.SetData(Row, 11, "0")
                            ElseIf G_Flg = 3 Then
                                Grid_Name.SetData(Row, 11, "2")
                            End If
                            Grid_Name.SetData(Row, 12, "") '登録ｷｰ
                            Grid_Name.SetData(Row, 13, "") '登録SEQ
                            Grid_Name.SetData(Row, 14, "") 'サイト名称単位

                            F03_Text_Hidden_製造サイト.Visible = False

                            F04_SH_Grid_Chk(Grid_Name, Row)
                            Grid_Name.Row = Row
                            Grid_Name.Col = Col
                        End If
                    End If


                End If


            Case 3

                If Grid_Name.Editor.Text <> Grid_Name.GetData(Row, Col) Then

                End If

        End Select

        F04_2_3_ChangeEdit = EndFlg
    End Function
    '=============================================================================
    '   機能    : 消耗品　グリッド　キーダウンイベント
    '   返り値  : True    終了
    '             False   継続
    '=============================================================================
    Private Function F04_2_3_KeyDown(ByRef G_Flg As Short, ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid, ByRef KeyCode As Short, ByRef Shift As Short) As Boolean

        Dim i As Integer
        Dim Row_F As Integer
        Dim Col_F As Integer
        Dim Row_L As Integer
        Dim Col_L As Integer

        Dim Row_Sw As Boolean
        Dim Col_Sw As Boolean

        Dim EndFlg As Boolean
        Dim j As Integer


        ' Key code 46 is the Delete key; any other key does nothing.
        If KeyCode = 46 Then
            ' Row/RowSel and Col/ColSel are ordered into first and last, so the loops work
            ' whichever way the block was dragged. The bounds are fixed here, so the
            ' Grid_Name.Select call inside the loop does not change which cells are cleared.
            If Grid_Name.Row < Grid_Name.RowSel Then
                Row_F = Grid_Name.Row
                Row_L = Grid_Name.RowSel
                Row_Sw = True
            Else
                Row_L = Grid_Name.Row
                Row_F = Grid_Name.RowSel
                Row_Sw = False
            End If
            If Grid_Name.Col < Grid_Name.ColSel Then
                Col_F = Grid_Name.Col
                Col_L = Grid_Name.ColSel
                Col_Sw = True
            Else
                Col_L = Grid_Name.Col
                Col_F = Grid_Name.ColSel
                Col_Sw = False

            End If

            ' Clamping keeps row 0 and columns 0 and 1 out of the range; e.g. a selection from
            ' (0,0) to (3,5) clears rows 1 to 3, columns 2 to 5.
            If Row_F < 1 Then
                Row_F = 1
            End If
            If Row_L < 1 Then
                Row_L = 1
            End If
            If Col_F < 2 Then
                Col_F = 2
            End If
            If Col_L < 2 Then
                Col_L = 2
            End If

            For i = Row_F To Row_L
                For j = Col_F To Col_L
                    ' Once confirmed, clearing the type also empties every dependent column of
                    ' that row, with column 11 emptied rather than set to a grid code as in
                    ' ChangeEdit. Cancelling leaves the j loop, so the rest of that row is skipped
                    ' but later rows are still processed.
                    If j = 2 Then
                        If F04_Meisyo_Chk(Grid_Name, i) = True Then
                            If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "Ｎｏ." & StrConv(i, VbStrConv.Wide) & "のデータが初期化されます。よろしいですか？") <> MsgBoxResult.Ok Then
                                Exit For
                            End If
                            Grid_Name.SetData(i, 3, "") '名称
                            Grid_Name.SetData(i, 4, "") '排出量
                            Grid_Name.SetData(i, 5, "") '濃度
                            Grid_Name.SetData(i, 6, "") '排出量
                            ' Selecting the column 6 cell is how its style is reached to reset the
                            ' back colour to white.
                            Grid_Name.Select(i, 6)
                            Grid_Name.Selection.StyleNew.BackColor = ColorTranslator.FromOle(&HFFFFFF)
                            Grid_Name.SetData(i, 7, "") '削減処理量
                            Grid_Name.SetData(i, 8, "") '報告書
                            Grid_Name.SetData(i, 9, "") '副情報
                            Grid_Name.SetData(i, 10, "") '備考

                            Grid_Name.SetData(i, 11, "") 'サイト名称区分
                            Grid_Name.SetData(i, 12, "") '登録ｷｰ
                            Grid_Name.SetData(i, 13, "") '登録SEQ
                            Grid_Name.SetData(i, 14, "") 'サイト名称単位

                        End If
                        ' The type is cleared even when F04_Meisyo_Chk returns False and no prompt
                        ' is shown.
                        Grid_Name.SetData(i, 2, "") '種類


                    ElseIf j = 3 Then
                        ' Clearing the name also clears the column 12 key that belongs to it.
                        Grid_Name.SetData(i, 3, "") '名称
                        Grid_Name.SetData(i, 12, "") '登録

                    ElseIf j = 4 Or j = 5 Or j = 7 Or j = 9 Or j = 10 Then
                        Grid_Name.SetData(i, j, "")
                        ' Emptying quantity or concentration removes the column 6 quotient, and
                        ' emptying column 7 removes its column 14 source. Each of these three then
                        ' re-runs the row calculation as AfterEdit does.
                        If j = 4 Or j = 5 Or j = 7 Then

                            If j = 4 Or j = 5 Then
                                Grid_Name.SetData(i, 6, "") ' 4/5割って出すやつ
                            End If

                            If j = 7 Then
                                Grid_Name.SetData(i, 14, "") ' サイト名称単位コピー
                            End If

                            F04_Calc_ValGet(0)
                            If G_Flg = 2 Then
                                F04_Calc_OneRow_Requery(F03_サイト消耗Grid, i)
                            ElseIf G_Flg = 3 Then
                                F04_Calc_OneRow_Requery(F03_サイト排出Grid, i)

                            End If
                        End If

                    ElseIf j = 8 Then
                        ' Clearing the report item also clears column 13 and the column 9 text.
                        Grid_Name.SetData(i, 8, "")
                        Grid_Name.SetData(i, 13, "")
                        Grid_Name.SetData(i, 9, "") '副情報


                    End If
                    ' The update flag is set once per cell processed.
                    Call f04_Update_Flg_On()
                Next j
                ' Each row is passed to F04_SH_Grid_Chk after its columns are processed, including
                ' a row whose reset was cancelled.
                F04_SH_Grid_Chk(Grid_Name, i)
            Next i

        End If

    End Function

End Class
