' Handles mouse selection and cell editing for two C1FlexGrid grids on this control, told apart by
' G_Flg values 2 and 3. MouseDown stores the pressed row and column in G_Shift_Start_Row and
' G_Select_Col. MouseUp reads them back to do one of three things: reset the cursor, switch off
' the line insert/delete buttons, or extend the row selection and enable those buttons. So the two
' must run in that order for each click. StartEdit prepares a cell before editing, and
' ValidateEdit checks the typed text, writes values into columns 9, 11, 12, 13 and 14, and raises
' the changed flag. Both edit functions return True for a header row or a rejected entry and False
' otherwise.
Option Strict Off
Option Explicit On

Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl
    'C03_製造サイト用クラスへインスタンスを取得
    '選択時の始まりの行番号を保持
    '選択時の始まりの列番号を保持
    '編集時の編集前の値を保持
    'MouseDown判定用
    'MouseDown判定用

#Region "マウスイベント"
    ''' <summary>
    ''' Button arrives as a string and is converted with CDbl before it is compared with the VB6
    ''' left-button constant, so no other button does anything here. The function never assigns its
    ''' result, so it returns False.
    ''' </summary>
    Private Function F04_2_3_MouseDown(ByRef G_Flg As Short, ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Button As String, ByRef Shift As Short) As Boolean
        '------------------------------------------------------------------------------------------------------
        '機能：マウスが押されたとき
        '------------------------------------------------------------------------------------------------------
        If CDbl(Button) = VB6.MouseButtonConstants.LeftButton Then
            '------------------------------
            '左クリック処理
            '------------------------------
            'コピー・切り取りボタン非活性
            If F03_Button_LineIns_製造サイト.Enabled = True Then
                ' Both insert/delete button pairs are switched off on every left press. MouseUp
                ' enables only the first pair again, and only after a row-header selection.
                F03_Button_LineIns_製造サイト.Enabled = False
                F03_Button_LineDel_製造サイト.Enabled = False
            End If
            'コピー・切り取りボタン非活性
            If F03_Button_LineIns_T_製造サイト.Enabled = True Then
                F03_Button_LineIns_T_製造サイト.Enabled = False
                F03_Button_LineDel_T_製造サイト.Enabled = False
            End If
            Dim i As Integer
            Dim Shift_Row As Short
            Dim Start_Row As Short
            Dim End_Row As Short
            Shift_Row = -1
            Start_Row = -1
            End_Row = -1
            ' Shift_Row takes the anchor row saved by the previous press. A value of -1 means
            ' there is no anchor, because MouseUp's reset branch clears it.
            Shift_Row = G_Shift_Start_Row
            '行見出し
            If Grid_Name.MouseCol <> -1 And Grid_Name.MouseCol <= Grid_Name.Cols.Fixed Then
                'Shiftキー押下
                If Shift = 1 Then
                    ' Shift value 1 is the Shift key alone. The selection is cleared with argument
                    ' 0, then every row from the anchor to the clicked row, in either direction,
                    ' is selected. Example: anchor 5 and a Shift-click on row 2 give Start_Row 2
                    ' and End_Row 5, so rows 2 to 5 are selected. With no anchor, only the clicked
                    ' row is selected. The column test uses <= Cols.Fixed, so the first column
                    ' after the fixed ones also counts as a row header.
                    F04_Grid_Select_Release(0)
                    If Shift_Row = -1 Then
                        Start_Row = Grid_Name.MouseRow
                        End_Row = Grid_Name.MouseRow
                    ElseIf Shift_Row < Grid_Name.MouseRow Then
                        Start_Row = Shift_Row
                        End_Row = Grid_Name.MouseRow
                    Else
                        Start_Row = Grid_Name.MouseRow
                        End_Row = Shift_Row
                    End If
                    For i = Start_Row To End_Row
                        Grid_Name.Rows(i).Selected = True
                    Next
                    'Ctrlキー押下
                ElseIf Shift = 2 Then
                    ' Shift value 2 (Ctrl) adds the clicked row without clearing the existing
                    ' selection. Any other value, including 3 for Shift+Ctrl, clears by G_Flg and
                    ' selects only the clicked row.
                    Grid_Name.Rows(Grid_Name.MouseRow).Selected = True
                    'それ以外押下
                Else
                    F04_Grid_Select_Release(G_Flg)
                    Grid_Name.Rows(Grid_Name.MouseRow).Selected = True
                End If 'Shiftキー

                ' The grid's MouseDown flag stays True until MouseUp clears it.
                If G_Flg = 2 Then
                    F03_サイト消耗Grid_MouseDown_Flg = True
                ElseIf G_Flg = 3 Then
                    F03_サイト排出Grid_MouseDown_Flg = True
                End If
                '行見出し以外
            Else
                ' A click on a data cell drops any row selection and moves the cursor to that
                ' cell.
                F04_Grid_Select_Release(0)
                Grid_Name.Row = Grid_Name.MouseRow
                Grid_Name.Col = Grid_Name.MouseCol
            End If 'MouseCol

            ' These are saved even when MouseRow or MouseCol is -1. MouseUp picks its branch from
            ' them, and the next Shift-click uses the row as its anchor.
            G_Shift_Start_Row = Grid_Name.MouseRow
            G_Select_Col = Grid_Name.MouseCol
        End If '左クリック処理
    End Function

    ''' <summary>
    ''' The grid's MouseDown flag is cleared for any button. For the left button, one of three
    ''' branches is chosen from the values MouseDown stored.
    ''' </summary>
    Private Function F04_2_3_MouseUp(ByRef G_Flg As Short, ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Button As String) As Boolean
        '------------------------------------------------------------------------------------------------------
        '機能：マウスが離された時
        '------------------------------------------------------------------------------------------------------
        If G_Flg = 2 Then
            F03_サイト消耗Grid_MouseDown_Flg = False
        ElseIf G_Flg = 3 Then
            F03_サイト排出Grid_MouseDown_Flg = False
        End If
        If CDbl(Button) = VB6.MouseButtonConstants.LeftButton Then
            ' Reset branch. It runs when MouseDown saw no column but the release has a row, or
            ' when the anchor row is a fixed header row or -1. Redraw is off while the cursor and
            ' selection collapse to cell (0,0), so the grid repaints once. Both stored values
            ' return to -1, leaving the next Shift-click without an anchor.
            If (G_Select_Col = -1 And Grid_Name.MouseRow <> -1) Or G_Shift_Start_Row < Grid_Name.Rows.Fixed Then
                '行見出し
                Grid_Name.Redraw = False
                Grid_Name.Row = 0
                Grid_Name.RowSel = 0
                Grid_Name.Col = 0
                Grid_Name.ColSel = 0
                Grid_Name.Redraw = True
                G_Select_Col = -1
                G_Shift_Start_Row = -1
            ElseIf G_Select_Col > Grid_Name.Cols.Fixed Then
                ' The press was on a data column past the header columns. Only the first
                ' insert/delete pair is disabled, and both stored values are cleared.
                F03_Button_LineIns_製造サイト.Enabled = False
                F03_Button_LineDel_製造サイト.Enabled = False
                G_Select_Col = -1
                G_Shift_Start_Row = -1
            Else
                Dim ii As Integer
                Dim Flg As Boolean
                Dim Select_Row_Low As Short
                Dim Select_Row_High As Short
                ' Row-header branch. After a drag, Row and RowSel may come in either order, so the
                ' low and high ends are sorted first. Example: Row 7 and RowSel 4 give Low 4 and
                ' High 7, and rows 4 to 7 are marked selected.
                If Grid_Name.Row < Grid_Name.RowSel Then
                    Select_Row_Low = Grid_Name.Row
                    Select_Row_High = Grid_Name.RowSel
                Else
                    Select_Row_Low = Grid_Name.RowSel
                    Select_Row_High = Grid_Name.Row
                End If
                Flg = False
                For ii = 0 To Grid_Name.Rows.Count - 1
                    If ii >= Select_Row_Low And ii <= Select_Row_High Then
                        Grid_Name.Rows(ii).Selected = True
                        Flg = True
                    End If
                Next
                ' The buttons are enabled only if the range holds at least one existing row.
                ' F04_Text_Flg then records which grid (2 or 3) owns the selection; otherwise it
                ' is emptied.
                If Flg = True Then
                    F03_Button_LineIns_製造サイト.Enabled = True
                    F03_Button_LineDel_製造サイト.Enabled = True
                    F04_Text_Flg = G_Flg
                Else
                    F03_Button_LineIns_製造サイト.Enabled = False
                    F03_Button_LineDel_製造サイト.Enabled = False
                    F04_Text_Flg = ""
                End If
                ' Clearing the column sends a later MouseUp with no new MouseDown into the reset
                ' branch; the row stays as the anchor for a later Shift-click.
                G_Select_Col = -1
            End If '行見出し
        End If '左クリックイベント

    End Function
#End Region

#Region "編集系イベント"
    ''' <summary>
    ''' Returns True for fixed header rows and sets nothing up there; for data rows it returns False
    ''' after preparing the cell. Columns 2 and 3 copy the current cell text into the hidden
    ''' textbox.
    ''' </summary>
    Private Function F04_2_3_StartEdit(ByRef G_Flg As Short, ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Row As Integer, ByRef Col As Integer) As Boolean
        '------------------------------------------------------------------------------------------------------
        '機能：グリッド編集開始時
        '------------------------------------------------------------------------------------------------------
        '固定行の場合はコンボ、テキスト非表示
        If Row < Grid_Name.Rows.Fixed Then
            F04_2_3_StartEdit = True
        Else
            If Col = 2 Then
                F03_Text_Hidden_製造サイト.Text = Grid_Name.GetData(Row, 2)
            ElseIf Col = 3 Then
                F03_Text_Hidden_製造サイト.Text = Grid_Name.GetData(Row, 3)
            ElseIf Col = 4 Then '選択時入力値設定
                ' For columns 4 and 5, a non-empty numeric value is written back onto the same
                ' cell unchanged.
                If Not Grid_Name.GetData(Row, 4) = "" And IsNumeric(Grid_Name.GetData(Row, 4)) = True Then
                    Grid_Name.SetData(Row, Col, Grid_Name.GetData(Row, 4))
                End If
            ElseIf Col = 5 Then
                If Not Grid_Name.GetData(Row, 5) = "" And IsNumeric(Grid_Name.GetData(Row, 5)) = True Then
                    Grid_Name.SetData(Row, Col, Grid_Name.GetData(Row, 5))
                End If
            ElseIf Col = 7 Then '選択時入力値設定
                ' Column 7 displays _StyleStage of the raw value kept in column 14. The edit
                ' starts from that column 14 value, but only when it exists and is numeric.
                If Not IsNothing(Grid_Name.GetData(Row, 14)) Then
                    If Not (Grid_Name.GetData(Row, 14)).ToString = "" And IsNumeric(Grid_Name.GetData(Row, 14).ToString) Then
                        Grid_Name.SetData(Row, Col, _StyleStage(Grid_Name.GetData(Row, 14)))
                    End If
                End If
            End If
            F04_2_3_StartEdit = False
        End If
    End Function

    ''' <summary>
    ''' Returns True after showing an error when the text is rejected, and False otherwise.
    ''' </summary>
    Private Function F04_2_3_ValidateEdit(ByRef G_Flg As Short, ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Row As Integer, ByRef Col As Integer) As Boolean
        '------------------------------------------------------------------------------------------------------
        '機能：グリッド編集終了時
        '------------------------------------------------------------------------------------------------------
        Dim CmbIndex As Integer
        Dim cellUpdateFlg As Boolean
        '数値チェックを行うカラムの場合、数値項目であればする
        If Col = 4 Or Col = 5 Or Col = 6 Or Col = 7 Then
            ' Text in columns 4 to 7 must be empty or numeric. On failure the editor text is reset
            ' to the stored cell value.
            If Not IsNumeric(Grid_Name.Editor.Text) AndAlso Grid_Name.Editor.Text <> "" Then
                EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                '入力値が不正な場合は値を元に戻す
                Grid_Name.Editor.Text = Grid_Name.GetData(Row, Col)
                F04_2_3_ValidateEdit = True
                Exit Function
            End If
        End If
        F04_2_3_ValidateEdit = False
        ' Line breaks are removed, so pasted multi-line text is compared and stored as a single
        ' line.
        Grid_Name.Editor.Text = Replace(Grid_Name.Editor.Text, vbCrLf, "")

        'コンボボックスの場合はインデックスを取得し、undispのリストボックスの値を代入する。
        If Grid_Name.Col = 2 Or Grid_Name.Col = 3 Or Grid_Name.Col = 8 Then
            ' For the combo columns, the position of the chosen text in the grid's combo list is
            ' used as the index into the hidden lists below. This test uses the grid's current
            ' column, not Col.
            CmbIndex = C03製造サイト用.combo_index_get(Grid_Name.ComboList, Grid_Name.Editor.Text)
        End If
        cellUpdateFlg = False
        '変更されていない場合は何もしない
        If Grid_Name.Editor.Text = Null_Check2(Grid_Name.GetData(Row, Col)) Then
            If Col = 4 Or Col = 5 Or Col = 7 Then
                If IsNumeric(Grid_Name.GetData(Row, Col)) = True Then
                    Grid_Name.Editor.Text = Grid_Name.GetData(Row, Col)
                End If
            End If
            'それ以外の場合は更新
        Else
            ' Any change starts as an update. Blank entries below reset cellUpdateFlg to False so
            ' they do not call Int_Row. Only rows below the fixed rows are processed.
            cellUpdateFlg = True
            '有効行の場合、更新行を残す
            If Row >= Grid_Name.Rows.Fixed Then
                ' Column 2 sets column 11 to "0" for grid 2 or "2" for grid 3. Clearing column 2
                ' clears column 11.
                If Col = 2 Then
                    If Trim(Grid_Name.Editor.Text) = "" Then
                        Grid_Name.SetData(Row, 11, "")
                        cellUpdateFlg = False
                    Else
                        If G_Flg = 2 Then
                            Grid_Name.SetData(Row, 11, "0")
                        ElseIf G_Flg = 3 Then
                            Grid_Name.SetData(Row, 11, "2")
                        End If
                    End If
                ElseIf Col = 3 Then
                    If Trim(Grid_Name.Editor.Text) = "" Then
                        Grid_Name.SetData(Row, 12, "")
                        cellUpdateFlg = False
                    Else
                        If G_Flg = 2 Then '種類
                            ' Column 12 gets an entry from one of five hidden lists at index
                            ' CmbIndex. The list is chosen by the grid and by the text already in
                            ' column 2. If column 2 holds none of the tested texts, column 12 is
                            ' left as it is, but column 11 is still set.
                            If (Grid_Name.GetData(Row, 2) = "ｴﾈﾙｷﾞ") Then
                                Grid_Name.SetData(Row, 12, F03_List_Undisp11_製造サイト.Items(CmbIndex))
                            ElseIf (Grid_Name.GetData(Row, 2) = "物質") Then
                                Grid_Name.SetData(Row, 12, F03_List_Undisp12_製造サイト.Items(CmbIndex))
                            End If
                            Grid_Name.SetData(Row, 11, "0")
                        ElseIf G_Flg = 3 Then
                            If Grid_Name.GetData(Row, 2) = "大気" Then
                                Grid_Name.SetData(Row, 12, F03_List_Undisp21_製造サイト.Items(CmbIndex))
                            ElseIf Grid_Name.GetData(Row, 2) = "水圏" Then
                                Grid_Name.SetData(Row, 12, F03_List_Undisp22_製造サイト.Items(CmbIndex))
                            ElseIf Grid_Name.GetData(Row, 2) = "土壌" Then
                                Grid_Name.SetData(Row, 12, F03_List_Undisp23_製造サイト.Items(CmbIndex))
                            End If
                            Grid_Name.SetData(Row, 11, "2")
                        End If

                    End If
                ElseIf Col = 4 Then
                    ' The column 4 range check runs only when the text differs from
                    ' G_BeforeEdit_Data. The bounds are exclusive, so a value equal to ryo_Min or
                    ' ryo_Max is refused. Text equal to the before-edit value is only reformatted
                    ' by Format_Number.
                    If Grid_Name.Editor.Text <> "" And G_BeforeEdit_Data <> Grid_Name.Editor.Text Then
                        '数値チェック
                        If Not IsNumeric(Grid_Name.Editor.Text) Then
                            EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            F04_2_3_ValidateEdit = True
                            Exit Function
                        Else
                            '範囲チェック
                            If CDbl(Grid_Name.Editor.Text) <= EcoItemInfo.G_Site_Len.Data.ryo_Min Then
                                EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                                F04_2_3_ValidateEdit = True
                                Exit Function
                            ElseIf CDbl(Grid_Name.Editor.Text) >= EcoItemInfo.G_Site_Len.Data.ryo_Max Then
                                EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                                F04_2_3_ValidateEdit = True
                                Exit Function
                            Else
                                Grid_Name.Editor.Text = Format_Number(Grid_Name.Editor.Text)
                            End If
                        End If
                    ElseIf Grid_Name.Editor.Text <> "" Then
                        Grid_Name.Editor.Text = Format_Number(Grid_Name.Editor.Text)
                    Else
                        Grid_Name.Editor.Text = ""
                        cellUpdateFlg = False
                    End If
                ElseIf Col = 5 Then
                    ' Column 5 follows the same rules, using Tsuki_Min and Tsuki_Max as its
                    ' exclusive bounds.
                    If Grid_Name.Editor.Text <> "" And G_BeforeEdit_Data <> Grid_Name.Editor.Text Then
                        '数値チェック
                        If Not IsNumeric(Grid_Name.Editor.Text) Then
                            EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            F04_2_3_ValidateEdit = True
                            Exit Function
                        Else
                            '範囲チェック
                            If CDbl(Grid_Name.Editor.Text) <= EcoItemInfo.G_Site_Len.Data.Tsuki_Min Then
                                EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                                F04_2_3_ValidateEdit = True
                                Exit Function
                            ElseIf CDbl(Grid_Name.Editor.Text) >= EcoItemInfo.G_Site_Len.Data.Tsuki_Max Then
                                EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                                F04_2_3_ValidateEdit = True
                                Exit Function
                            Else
                                Grid_Name.Editor.Text = Format_Number(Grid_Name.Editor.Text)
                            End If
                        End If
                    ElseIf Grid_Name.Editor.Text <> "" Then
                        Grid_Name.Editor.Text = Format_Number(Grid_Name.Editor.Text)
                    Else
                        Grid_Name.Editor.Text = ""
                        cellUpdateFlg = False
                    End If
                ElseIf Col = 7 Then '賦存量の場合
                    ' Column 7 uses Dai_Min and Dai_Max as exclusive bounds. An accepted value is
                    ' passed through _StyleStage and stored in both column 14 and the editor text.
                    ' Clearing the cell empties column 14 and sets the cell to Nothing.
                    If Grid_Name.Editor.Text <> "" And G_BeforeEdit_Data <> Grid_Name.Editor.Text Then
                        '数値チェック
                        If Not IsNumeric(Grid_Name.Editor.Text) Then
                            EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            F04_2_3_ValidateEdit = True
                            Exit Function
                        Else
                            '範囲チェック
                            If CDbl(Grid_Name.Editor.Text) <= EcoItemInfo.G_Site_Len.Data.Dai_Min Then
                                EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                                F04_2_3_ValidateEdit = True
                                Exit Function
                            ElseIf CDbl(Grid_Name.Editor.Text) >= EcoItemInfo.G_Site_Len.Data.Dai_Max Then
                                EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                                F04_2_3_ValidateEdit = True
                                Exit Function
                            Else
                                Grid_Name.SetData(Row, 14, _StyleStage(Val(Grid_Name.Editor.Text)))
                                Grid_Name.Editor.Text = _StyleStage(Val(Grid_Name.Editor.Text))
                            End If
                        End If
                    ElseIf Grid_Name.Editor.Text <> "" Then
                        Grid_Name.SetData(Row, 14, _StyleStage(Val(Grid_Name.Editor.Text)))
                        Grid_Name.Editor.Text = _StyleStage(Val(Grid_Name.Editor.Text))
                    Else
                        Grid_Name.SetData(Row, 14, "")
                        Grid_Name.SetData(Row, Col, Nothing)
                        cellUpdateFlg = False
                    End If
                ElseIf Col = 8 Then '記号
                    ' Column 8 fills column 13 and column 9 from grid-specific hidden lists at the
                    ' same CmbIndex. A blank entry clears both columns.
                    If Trim(Grid_Name.Editor.Text) = "" Then
                        Grid_Name.Editor.Text = Trim(Grid_Name.Editor.Text)
                        Grid_Name.SetData(Row, 13, "")
                        Grid_Name.SetData(Row, 9, "")
                        cellUpdateFlg = False
                    Else
                        If G_Flg = 2 Then '消耗
                            Grid_Name.SetData(Row, 13, F03_List_Undisp3_製造サイト.Items(CmbIndex))
                            Grid_Name.SetData(Row, 9, F03_List_Keisanshiki_製造サイト.Items(CmbIndex))
                        ElseIf G_Flg = 3 Then '排出
                            Grid_Name.SetData(Row, 13, F03_List_Undisp4_製造サイト.Items(CmbIndex))
                            Grid_Name.SetData(Row, 9, F03_List_Keisanshiki2_製造サイト.Items(CmbIndex))
                        End If
                    End If
                Else
                    ' Any other column, including 6, only turns the update flag off when the text
                    ' is empty.
                    If Grid_Name.Editor.Text = "" Then
                        cellUpdateFlg = False
                    End If
                End If
                ' A real value entered on the last row calls Int_Row on the grid. After that,
                ' sizes are recalculated and the changed flag is set for every changed data row,
                ' including cleared ones.
                If Row = Grid_Name.Rows.Count - 1 And cellUpdateFlg = True Then
                    Int_Row(Grid_Name)
                End If
                F04_Grid_HeightWidth_Set(G_Flg, 0, False, -1)
                Call f04_Update_Flg_On()
            End If
            F04_2_3_ValidateEdit = False
        End If

    End Function
#End Region

End Class
