' Checks required cells in the grids of this user control and resets those grids to their starting
' layout. Each per-row or per-column check returns False when a selected entry lacks a required
' value. It also recolours the checked cells through CLS_03_グリット属性.Grid_属性変更: red for a missing
' value, and yellow, white or light blue otherwise. F04_ALL_Grid_Chk runs every check over every
' row or column without stopping early, so all missing cells are highlighted in one pass.
' F04_Grid_SizeSet rebuilds one grid or all of them, and the checks rely on the row and column
' positions it sets up.
Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

#Region "メンバー変数定義"
#Region "クラス共通用変数"
#End Region
#End Region
#Region "製品グリット終了ビット"
    '製品グリット 後処理
    Private Function F04_Haibun_Grid_Chk(ByRef Row_No As Integer) As Boolean
        ' Starts as valid; the result turns False only for a row whose column 0 holds a value
        ' while column 2 is empty.
        F04_Haibun_Grid_Chk = True
        '選択項目が設定されている場合
        If Len(F04_Grid_配分一覧.GetData(Row_No, 0)) > 0 Then
            '選択されている項目の選択を必須とする
            If Len(F04_Grid_配分一覧.GetData(Row_No, 2)) = 0 Then
                F04_Haibun_Grid_Chk = False
                CLS_03_グリット属性.Grid_属性変更(F04_Grid_配分一覧, Row_No, 2, Row_No, 2, "赤色Center", 0)
            Else
                CLS_03_グリット属性.Grid_属性変更(F04_Grid_配分一覧, Row_No, 2, Row_No, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
            End If
        Else
            CLS_03_グリット属性.Grid_属性変更(F04_Grid_配分一覧, Row_No, 2, Row_No, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
        End If
    End Function
    ''' <summary>
    ''' The product grid is column-oriented: each product is a column, row 0 marks it as chosen and
    ''' row 5 holds its count. Example: column 3 with row 0 set and row 5 blank returns False and
    ''' paints that count cell red.
    ''' </summary>
    Private Function F04_Seihin_Grid_Chk(ByRef Col_No As Integer) As Boolean
        F04_Seihin_Grid_Chk = True
        If Len(F04_Grid_製品一覧.GetData(0, Col_No)) > 0 Then
            '選択されている項目の台数は入力必須とする
            If Len(F04_Grid_製品一覧.GetData(5, Col_No)) = 0 Then
                F04_Seihin_Grid_Chk = False
                CLS_03_グリット属性.Grid_属性変更(F04_Grid_製品一覧, 5, Col_No, 5, Col_No, "赤色Center", 0)
            Else
                CLS_03_グリット属性.Grid_属性変更(F04_Grid_製品一覧, 5, Col_No, 5, Col_No, "白色Center", 0)
            End If
        Else
            CLS_03_グリット属性.Grid_属性変更(F04_Grid_製品一覧, 5, Col_No, 5, Col_No, "白色Center", 0)
        End If
    End Function
    ''' <summary>
    ''' Row 0 of GridObj is the header and header index i maps to column i + 2. The non-empty header
    ''' entries make columns 2, 3, 4, 5 and 7 required once column 0 of the row holds a value.
    ''' </summary>
    Function F04_SH_Grid_Chk(ByRef GridObj As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Row_No As Integer) As Boolean
        Dim i As Integer
        Dim header(9) As String
        header(0) = "分類"
        header(1) = "名称(単位)"
        header(2) = "量"
        header(3) = "期間(月)"
        header(4) = ""
        header(5) = "台"
        header(6) = ""
        header(7) = ""
        header(8) = ""

        F04_SH_Grid_Chk = True
        For i = 0 To 8
            ' Column 0 is reread on every pass but does not depend on i, so the whole row follows
            ' one branch.
            If Len(GridObj.GetData(Row_No, 0)) > 0 Then
                If header(i).Length > 0 Then
                    ' Example: with column 0 set and column 4 blank, i = 2 finds the cell empty,
                    ' the result becomes False and column 4 turns red, while the remaining columns
                    ' are still checked.
                    If Len(GridObj.GetData(Row_No, i + 2)) = 0 Then
                        F04_SH_Grid_Chk = False
                        ' The name column (i = 1, column 3) keeps left alignment even when marked
                        ' red.
                        If i = 1 Then
                            CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "赤色Left", 0)
                        Else
                            CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "赤色Center", 0)
                        End If
                    Else
                        If i = 0 Then
                            CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                        ElseIf i = 1 Then
                            CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "黄色Left", Grid_Color.Pr_Sentaku_Color)
                        ElseIf i = 5 Then
                            ' Column 7 gets the calculated colour only when the next column, 8,
                            ' has non-blank text; otherwise it is white.
                            If Len(Trim(GridObj.GetData(Row_No, i + 2 + 1))) <> 0 Then
                                CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "水色Center", Grid_Color.Pr_Keisan_Color)
                            Else
                                CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "白色Center", 0)
                            End If
                        Else
                            CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "白色Center", 0)
                        End If
                    End If
                End If
            Else
                ' For an unused row every column from 2 to 10 is restyled, including the optional
                ' ones, so red marks clear once column 0 is emptied. Optional columns here become
                ' left-aligned white rather than the centred white used for a filled row.
                If i = 0 Then
                    CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                ElseIf i = 1 Then
                    CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "黄色Left", Grid_Color.Pr_Sentaku_Color)
                ElseIf i = 5 Then
                    If Len(Trim(GridObj.GetData(Row_No, i + 2 + 1))) <> 0 Then
                        CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "水色Center", Grid_Color.Pr_Keisan_Color)
                    Else
                        CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "白色Center", 0)
                    End If
                Else
                    CLS_03_グリット属性.Grid_属性変更(GridObj, Row_No, i + 2, Row_No, i + 2, "白色Left", 0)
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Every check runs even after a failure, so all missing cells are marked at once; the result
    ''' stays True only when all checks pass.
    ''' </summary>
    Private Function F04_ALL_Grid_Chk() As Boolean
        Dim i As Integer
        F04_ALL_Grid_Chk = True
        '配分一覧 グリッド
        With F04_Grid_配分一覧
            ' The allocation grid has no header row (F04_Grid_SizeSet sets its row count to 0), so
            ' scanning begins at row 0.
            For i = 0 To .Rows.Count - 1
                If F04_Haibun_Grid_Chk(i) = False Then
                    F04_ALL_Grid_Chk = False
                End If
            Next
        End With
        '製品一覧
        With F04_Grid_製品一覧
            ' Column 0 of the product grid is hidden, so products are checked from column 1.
            For i = 1 To .Cols.Count - 1
                If F04_Seihin_Grid_Chk(i) = False Then
                    F04_ALL_Grid_Chk = False
                End If
            Next
        End With
        '消耗部品
        With F03_サイト消耗Grid
            ' Row 0 holds the header labels written by F04_Grid_SizeSet, so data rows start at 1.
            For i = 1 To .Rows.Count - 1
                If F04_SH_Grid_Chk(F03_サイト消耗Grid, i) = False Then
                    F04_ALL_Grid_Chk = False
                End If
            Next
        End With
        '排出物質
        With F03_サイト排出Grid
            For i = 1 To .Rows.Count - 1
                If F04_SH_Grid_Chk(F03_サイト排出Grid, i) = False Then
                    F04_ALL_Grid_Chk = False
                End If
            Next
        End With
    End Function
    ''' <summary>
    ''' Grid_No 0 rebuilds all six grids and 1 to 6 rebuild only the matching one. Any other value
    ''' changes nothing but the Redraw toggling. Each branch ends by calling
    ''' F04_Grid_HeightWidth_Set with the same grid number.
    ''' </summary>
    Private Function F04_Grid_SizeSet(ByRef Grid_No As Int16)
        '更新停止
        Me.F04_Grid_配分一覧.Redraw = False
        Me.F03_サイト消耗Grid.Redraw = False
        Me.F03_サイト排出Grid.Redraw = False
        Me.F04_Grid_製品一覧.Redraw = False
        Me.F04_Grid_製品合計.Redraw = False
        Me.F04_Grid_Sehin_N_S_6.Redraw = False
        ''*****************************************
        '1.配分一覧の行の高さ設定
        '2.製品を構成する部品・資源グリットの初期化
        '*****************************************
        If Grid_No = 0 Or Grid_No = 1 Then

            Me.F04_Grid_配分一覧.Clear()
            ' Columns 1 and 3 are hidden but remain, so the visible columns keep indices 0 and 2,
            ' the ones read by F04_Haibun_Grid_Chk.
            Me.F04_Grid_配分一覧.Rows.Count = 0
            Me.F04_Grid_配分一覧.Cols.Count = 4
            Me.F04_Grid_配分一覧.Cols.Item(1).Visible = False
            Me.F04_Grid_配分一覧.Cols.Item(3).Visible = False
            Call F04_Grid_HeightWidth_Set(1, 0, True, -1)
        End If
        '消耗
        If Grid_No = 0 Or Grid_No = 2 Then
            Me.F03_サイト消耗Grid.Clear()
            Me.F03_サイト消耗Grid.Rows.Count = 1
            ' Fifteen columns, with header text in 0 and 2 to 10 and column 1 hidden, keep the
            ' indices in line with the i + 2 offset in F04_SH_Grid_Chk.
            Me.F03_サイト消耗Grid.Cols.Count = 15
            Me.F03_サイト消耗Grid.Cols.Item(1).Visible = False

            CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, 0, 0, 0, F03_サイト消耗Grid.Cols.Count - 1, "無色Center", 0)
            Me.F03_サイト消耗Grid.SetData(0, 0, "NO")
            Me.F03_サイト消耗Grid.SetData(0, 2, "分類")
            Me.F03_サイト消耗Grid.SetData(0, 3, "名称(単位)")
            Me.F03_サイト消耗Grid.SetData(0, 4, "量")
            Me.F03_サイト消耗Grid.SetData(0, 5, "期間(月)")
            Me.F03_サイト消耗Grid.SetData(0, 6, "/月")
            Me.F03_サイト消耗Grid.SetData(0, 7, "/台")
            Me.F03_サイト消耗Grid.SetData(0, 8, "配分選択")
            Me.F03_サイト消耗Grid.SetData(0, 9, "補足説明")
            Me.F03_サイト消耗Grid.SetData(0, 10, "備考")
            ' Scientific format with three decimals and a two-digit exponent: 1234.5 shows as
            ' 1.235E+03 and 0.00042 as 4.200E-04.
            Me.F03_サイト消耗Grid.Cols.Item(6).Format = "0.000E+00"
            Me.F03_サイト消耗Grid.Cols.Item(7).Format = "0.000E+00"
            Call F04_Grid_HeightWidth_Set(2, 0, True, -1)
        End If
        '排出物質
        If Grid_No = 0 Or Grid_No = 3 Then
            Me.F03_サイト排出Grid.Clear()
            Me.F03_サイト排出Grid.Rows.Count = 1
            Me.F03_サイト排出Grid.Cols.Count = 15
            Me.F03_サイト排出Grid.Cols.Item(1).Visible = False

            CLS_03_グリット属性.Grid_属性変更(F03_サイト排出Grid, 0, 0, 0, 13, "無色Center", 0)
            Me.F03_サイト排出Grid.SetData(0, 0, "NO")
            Me.F03_サイト排出Grid.SetData(0, 2, "分類")
            Me.F03_サイト排出Grid.SetData(0, 3, "名称(単位)")
            Me.F03_サイト排出Grid.SetData(0, 4, "量")
            Me.F03_サイト排出Grid.SetData(0, 5, "期間(月)")
            Me.F03_サイト排出Grid.SetData(0, 6, "/月")
            Me.F03_サイト排出Grid.SetData(0, 7, "/台")
            Me.F03_サイト排出Grid.SetData(0, 8, "配分選択")
            Me.F03_サイト排出Grid.SetData(0, 9, "補足説明")
            Me.F03_サイト排出Grid.SetData(0, 10, "備考")
            Me.F03_サイト排出Grid.Cols.Item(6).Format = "0.000E+00"
            Me.F03_サイト排出Grid.Cols.Item(7).Format = "0.000E+00"
            Call F04_Grid_HeightWidth_Set(3, 0, True, -1)
        End If
        'Sehin_N_S
        If Grid_No = 0 Or Grid_No = 4 Then
            Me.F04_Grid_製品一覧.Clear()
            ' Eight rows with rows 1 to 4 hidden leave rows 0, 5, 6 and 7 visible, and
            ' F04_Seihin_Grid_Chk reads rows 0 and 5. The only column, 0, is hidden, so any
            ' product column starts at index 1, where F04_ALL_Grid_Chk begins.
            Me.F04_Grid_製品一覧.Rows.Count = 8
            Me.F04_Grid_製品一覧.Cols.Count = 1
            Me.F04_Grid_製品一覧.Cols.Item(0).Visible = False
            Me.F04_Grid_製品一覧.Rows.Item(1).Visible = False
            Me.F04_Grid_製品一覧.Rows.Item(2).Visible = False
            Me.F04_Grid_製品一覧.Rows.Item(3).Visible = False
            Me.F04_Grid_製品一覧.Rows.Item(4).Visible = False
            Call F04_Grid_HeightWidth_Set(4, 0, True, -1)
        End If
        '製品の合計
        If Grid_No = 0 Or Grid_No = 5 Then
            Me.F04_Grid_製品合計.Clear()
            ' A single row with hidden column 0 leaves one visible cell, column 1, which carries
            ' the 合計 label.
            Me.F04_Grid_製品合計.Rows.Count = 1
            Me.F04_Grid_製品合計.Cols.Count = 2
            Me.F04_Grid_製品合計.Cols.Item(0).Visible = False
            Me.F04_Grid_製品合計.SetData(0, 1, "合計")
            Call F04_Grid_HeightWidth_Set(5, 0, True, -1)
        End If
        'Sehin_N_S_6
        If Grid_No = 0 Or Grid_No = 6 Then
            Me.F04_Grid_Sehin_N_S_6.Clear()
            ' Two rows with row 0 hidden and the single column hidden.
            Me.F04_Grid_Sehin_N_S_6.Rows.Count = 2
            Me.F04_Grid_Sehin_N_S_6.Cols.Count = 1
            Me.F04_Grid_Sehin_N_S_6.Cols.Item(0).Visible = False
            Me.F04_Grid_Sehin_N_S_6.Rows.Item(0).Visible = False
            Call F04_Grid_HeightWidth_Set(6, 0, True, -1)
        End If
        '更新開始
        Me.F04_Grid_配分一覧.Redraw = True
        Me.F03_サイト消耗Grid.Redraw = True
        Me.F03_サイト排出Grid.Redraw = True
        Me.F04_Grid_製品一覧.Redraw = True
        Me.F04_Grid_製品合計.Redraw = True
        Me.F04_Grid_Sehin_N_S_6.Redraw = True
    End Function
#End Region
End Class
