''===============================================================================
''　
''　機能　：  内訳明細（製造サイト）
''　　
''　機能　：　 Gridのバック色をセット
''　
''　返り値： 　なし
''　
''　機能説明：　Gridの色をセットする
''　
''　備考　：
''===============================================================================
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

    '占領区分の一覧を実現

#Region "Windows フォーム デザイナで必要です。"
#End Region

    ''' <summary>
    ''' Resets row heights, column widths and cell background styles on up to six C1FlexGrid
    ''' controls of this control after their contents change. Grid_No picks one grid (1 to 6) or
    ''' every grid (0). FLG picks heights only (1), widths only (2) or both (0), and the recoloring
    ''' pass runs for each chosen grid whatever FLG is. Alignment_Flg gates the width step on grids
    ''' 2, 3, 4 and 6, and Col_No lets grid 4 resize a single column instead of all of them.
    ''' Repainting is switched off on all six grids first and back on at the end. Cells whose style
    ''' already carries the ColorTranslator.FromOle(255) background are mostly left alone, so that
    ''' marking survives the reset.
    ''' </summary>
    Function F04_Grid_HeightWidth_Set(ByRef Grid_No As Short, ByRef FLG As Short, ByRef Alignment_Flg As Boolean, ByRef Col_No As Integer)
        Dim spR As CellRange
        Dim clsKUC As New 内訳グリッド共通処理
        Dim P_Row As Integer   ' ROWカウンタ
        Dim P_Grid_Row_Counter As Integer   ' Gridの行数計算
        Dim P_Grid_Col_Counter As Integer   ' Gridの行数計算

        Dim P_Color_Code As String
        Dim P_Row_Index As Integer
        Dim P_Col_Index As Integer
        Dim P_ForeColor_Black As Color    '黒色セット (RGB 0,0,0)

        ' Redraw is turned off for all six grids even when only one is processed, and all are
        ' re-enabled together at the end, so each grid repaints once after the style changes
        ' rather than once per cell.
        F04_Grid_配分一覧.Redraw = False
        F03_サイト消耗Grid.Redraw = False
        F03_サイト排出Grid.Redraw = False
        F04_Grid_製品一覧.Redraw = False
        F04_Grid_製品合計.Redraw = False
        F04_Grid_Sehin_N_S_6.Redraw = False

        '配分一覧
        If Grid_No = 0 Or Grid_No = 1 Then

            ' FLG 0 or 1 applies row heights; with FLG 2 the heights already set are kept.
            If FLG = 0 Or FLG = 1 Then
                '行高さ change
                clsKUC.Row_Height_Change(F04_Grid_配分一覧, 20)
            End If

            If FLG = 0 Or FLG = 2 Then
                '幅調整
                F04_Grid_配分一覧.Cols(0).Width = 20
                ' A zero width hides columns 1 and 3, but their data stays readable by code.
                F04_Grid_配分一覧.Cols(1).Width = 0
                F04_Grid_配分一覧.Cols(2).Width = 100
                F04_Grid_配分一覧.Cols(3).Width = 0
            End If
            ' Row 0 is included here, unlike the other grids, whose loops start at row 1; column 2
            ' must exist, hence the Cols.Count > 2 check.
            If F04_Grid_配分一覧.Rows.Count > 0 And F04_Grid_配分一覧.Cols.Count > 2 Then
                For P_Grid_Row_Counter = 0 To F04_Grid_配分一覧.Rows.Count - 1
                    spR = F04_Grid_配分一覧.GetCellRange(P_Grid_Row_Counter, 2)
                    ' A cell is reset to the selection yellow only when its style background
                    ' differs from the FromOle(255) color, so a cell flagged with that color keeps
                    ' it across calls.
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        '色を黄色に戻す
                        CLS_03_グリット属性.Grid_属性変更(F04_Grid_配分一覧, P_Grid_Row_Counter, 2, P_Grid_Row_Counter, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                    End If
                Next
            End If
        End If


        ''消費用グリット
        If Grid_No = 0 Or Grid_No = 2 Then

            If FLG = 0 Or FLG = 1 Then
                '行高さ change
                clsKUC.Row_Height_Change(F03_サイト消耗Grid, 21)
                ' Row 0 is raised to 25 after every row gets the uniform height of 21, which keeps
                ' the header taller; swapping these two lines would flatten it.
                F03_サイト消耗Grid.Rows(0).Height = 25
            End If
            If FLG = 0 Or FLG = 2 Then
                ' Widths are set only when Alignment_Flg is True; the block indexes up to column
                ' 14, so the grid needs at least 15 columns when it runs.
                If Alignment_Flg = True Then
                    '幅調整
                    F03_サイト消耗Grid.Cols(0).Width = 30
                    F03_サイト消耗Grid.Cols(1).Width = 0
                    F03_サイト消耗Grid.Cols(2).Width = 65
                    F03_サイト消耗Grid.Cols(3).Width = 90
                    F03_サイト消耗Grid.Cols(4).Width = 71
                    F03_サイト消耗Grid.Cols(5).Width = 71
                    F03_サイト消耗Grid.Cols(6).Width = 71
                    F03_サイト消耗Grid.Cols(7).Width = 71
                    F03_サイト消耗Grid.Cols(8).Width = 85
                    F03_サイト消耗Grid.Cols(9).Width = 192
                    F03_サイト消耗Grid.Cols(10).Width = 196
                    F03_サイト消耗Grid.Cols(11).Width = 0
                    F03_サイト消耗Grid.Cols(12).Width = 0
                    F03_サイト消耗Grid.Cols(13).Width = 0
                    F03_サイト消耗Grid.Cols(14).Width = 0

                End If
            End If
            ' The loop needs at least one data row and columns up to 10; row 0 is treated as the
            ' header and is never recolored.
            If F03_サイト消耗Grid.Rows.Count > 1 And F03_サイト消耗Grid.Cols.Count > 10 Then
                For P_Grid_Row_Counter = 1 To F03_サイト消耗Grid.Rows.Count - 1
                    spR = F03_サイト消耗Grid.GetCellRange(P_Grid_Row_Counter, 2)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        '色を黄色に戻す
                        CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 2, P_Grid_Row_Counter, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                    End If

                    ' Column 3 follows column 2's rule but is left-aligned.
                    spR = F03_サイト消耗Grid.GetCellRange(P_Grid_Row_Counter, 3)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        '色を黄色に戻す
                        CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 3, P_Grid_Row_Counter, 3, "黄色Left", Grid_Color.Pr_Sentaku_Color)
                    End If

                    ' Columns 4 and 5 go back to white, passed as color 0, under the same marker
                    ' check.
                    spR = F03_サイト消耗Grid.GetCellRange(P_Grid_Row_Counter, 4)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        '色を白に戻す
                        CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 4, P_Grid_Row_Counter, 4, "白色Center", 0)
                    End If

                    spR = F03_サイト消耗Grid.GetCellRange(P_Grid_Row_Counter, 5)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        '色を白に戻す
                        CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 5, P_Grid_Row_Counter, 5, "白色Center", 0)
                    End If

                    ' Column 6 is painted the calculation color unconditionally, so the
                    ' FromOle(255) check does not protect it.
                    CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 6, P_Grid_Row_Counter, 6, "水色Center", Grid_Color.Pr_Keisan_Color)
                    spR = F03_サイト消耗Grid.GetCellRange(P_Grid_Row_Counter, 7)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        ' Column 7's color depends on column 8. For example, a row whose column 8
                        ' holds "kg" turns column 7 calculation blue, while a row whose column 8
                        ' is empty or only spaces (Trim then gives length 0) turns it white.
                        If Len(Trim(CStr(F03_サイト消耗Grid.GetData(P_Grid_Row_Counter, 8)))) > 0 Then
                            '色を青に戻す
                            CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 7, P_Grid_Row_Counter, 7, "水色Center", Grid_Color.Pr_Keisan_Color)
                        Else
                            '色を白に戻す
                            CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 7, P_Grid_Row_Counter, 7, "白Center", 0)
                        End If
                    End If
                    ' Columns 8, 9 and 10 are restyled unconditionally. This happens after column
                    ' 7 has read column 8's value, and the styling does not change that value.
                    CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 8, P_Grid_Row_Counter, 8, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                    CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 9, P_Grid_Row_Counter, 9, "無色Left", 0)
                    CLS_03_グリット属性.Grid_属性変更(F03_サイト消耗Grid, P_Grid_Row_Counter, 10, P_Grid_Row_Counter, 10, "無色Left", 0)

                    ' Wrapping is set on the two wide text columns before fnAutoRowHeight is
                    ' called, so the height step sees the wrapped layout; fnAutoRowHeight is
                    ' passed 21, the same value as the uniform row height.
                    Call fnSetWordwrap(F03_サイト消耗Grid, P_Grid_Row_Counter, 9)
                    Call fnSetWordwrap(F03_サイト消耗Grid, P_Grid_Row_Counter, 10)
                    Call fnAutoRowHeight(F03_サイト消耗Grid, P_Grid_Row_Counter, 21)

                Next
            End If
        End If
        ''End for 消費用グリット

        ''排出サイト
        If Grid_No = 0 Or Grid_No = 3 Then

            ' Same height rule as the consumption grid: 21 for every row, then 25 for the header
            ' row.
            If FLG = 0 Or FLG = 1 Then
                '行高さ change
                clsKUC.Row_Height_Change(F03_サイト排出Grid, 21)
                F03_サイト排出Grid.Rows(0).Height = 25
            End If
            If FLG = 0 Or FLG = 2 Then
                If Alignment_Flg = True Then
                    '幅調整
                    F03_サイト排出Grid.Cols(0).Width = 30
                    F03_サイト排出Grid.Cols(1).Width = 0
                    F03_サイト排出Grid.Cols(2).Width = 65
                    F03_サイト排出Grid.Cols(3).Width = 90
                    F03_サイト排出Grid.Cols(4).Width = 71
                    F03_サイト排出Grid.Cols(5).Width = 71
                    F03_サイト排出Grid.Cols(6).Width = 71
                    F03_サイト排出Grid.Cols(7).Width = 71
                    F03_サイト排出Grid.Cols(8).Width = 85
                    F03_サイト排出Grid.Cols(9).Width = 192
                    F03_サイト排出Grid.Cols(10).Width = 196
                    F03_サイト排出Grid.Cols(11).Width = 0
                    F03_サイト排出Grid.Cols(12).Width = 0
                    F03_サイト排出Grid.Cols(13).Width = 0
                    F03_サイト排出Grid.Cols(14).Width = 0

                End If
            End If
            ' Same loop as the consumption grid, with two differences: column 3 is centred rather
            ' than left-aligned, and columns 9 and 10 are only wrapped, keeping whatever
            ' background style they already have.
            If F03_サイト排出Grid.Rows.Count > 1 And F03_サイト排出Grid.Cols.Count > 10 Then
                For P_Grid_Row_Counter = 1 To F03_サイト排出Grid.Rows.Count - 1
                    spR = F03_サイト排出Grid.GetCellRange(P_Grid_Row_Counter, 2)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        '色を黄色に戻す
                        CLS_03_グリット属性.Grid_属性変更(F03_サイト排出Grid, P_Grid_Row_Counter, 2, P_Grid_Row_Counter, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                    End If
                    spR = F03_サイト排出Grid.GetCellRange(P_Grid_Row_Counter, 3)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        '色を黄色に戻す
                        CLS_03_グリット属性.Grid_属性変更(F03_サイト排出Grid, P_Grid_Row_Counter, 3, P_Grid_Row_Counter, 3, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                    End If
                    spR = F03_サイト排出Grid.GetCellRange(P_Grid_Row_Counter, 4)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        '色を白に戻す
                        CLS_03_グリット属性.Grid_属性変更(F03_サイト排出Grid, P_Grid_Row_Counter, 4, P_Grid_Row_Counter, 4, "白色Center", 0)
                    End If
                    spR = F03_サイト排出Grid.GetCellRange(P_Grid_Row_Counter, 5)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        '色を白に戻す
                        CLS_03_グリット属性.Grid_属性変更(F03_サイト排出Grid, P_Grid_Row_Counter, 5, P_Grid_Row_Counter, 5, "白色Center", 0)
                    End If
                    CLS_03_グリット属性.Grid_属性変更(F03_サイト排出Grid, P_Grid_Row_Counter, 6, P_Grid_Row_Counter, 6, "水色Center", Grid_Color.Pr_Keisan_Color)
                    spR = F03_サイト排出Grid.GetCellRange(P_Grid_Row_Counter, 7)
                    If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                        ' Same rule as the consumption grid: text in column 8 after trimming gives
                        ' column 7 the calculation blue, otherwise white.
                        If Len(Trim(CStr(F03_サイト排出Grid.GetData(P_Grid_Row_Counter, 8)))) > 0 Then
                            '色を青に戻す
                            CLS_03_グリット属性.Grid_属性変更(F03_サイト排出Grid, P_Grid_Row_Counter, 7, P_Grid_Row_Counter, 7, "水色Center", Grid_Color.Pr_Keisan_Color)
                        Else
                            '色を白に戻す
                            CLS_03_グリット属性.Grid_属性変更(F03_サイト排出Grid, P_Grid_Row_Counter, 7, P_Grid_Row_Counter, 7, "白Center", 0)
                        End If
                    End If
                    CLS_03_グリット属性.Grid_属性変更(F03_サイト排出Grid, P_Grid_Row_Counter, 8, P_Grid_Row_Counter, 8, "黄色Center", Grid_Color.Pr_Sentaku_Color)

                    Call fnSetWordwrap(F03_サイト排出Grid, P_Grid_Row_Counter, 9)

                    Call fnSetWordwrap(F03_サイト排出Grid, P_Grid_Row_Counter, 10)
                    Call fnAutoRowHeight(F03_サイト排出Grid, P_Grid_Row_Counter, 21)

                Next
            End If
        End If
        ''End for 排出サイト

        ' ''積集計
        If Grid_No = 0 Or Grid_No = 4 Then

            ' After every row gets the height of 20, rows 1 to 4 and row 6 are collapsed to zero
            ' height while row 5 stays visible; because Rows(6) is indexed, this grid needs at
            ' least seven rows whenever FLG is 0 or 1.
            If FLG = 0 Or FLG = 1 Then
                '行高さ change
                clsKUC.Row_Height_Change(F04_Grid_製品一覧, 20)
                '見出し分を表示しない
                F04_Grid_製品一覧.Rows(1).Height = 0
                F04_Grid_製品一覧.Rows(2).Height = 0
                F04_Grid_製品一覧.Rows(3).Height = 0
                F04_Grid_製品一覧.Rows(4).Height = 0
                F04_Grid_製品一覧.Rows(6).Height = 0

            End If
            If FLG = 0 Or FLG = 2 Then
                If Alignment_Flg = True Then
                    '幅調整
                    If Col_No = -1 Then
                        clsKUC.Col_Width_Change(F04_Grid_製品一覧, 70)
                    Else
                        F04_Grid_製品一覧.Cols(Col_No).Width = 70
                    End If
                End If
            End If
            If F04_Grid_製品一覧.Rows.Count > 1 And F04_Grid_製品一覧.Cols.Count > 1 Then
                ' Every cell from row 1 and column 1 onward, including the rows hidden above, is
                ' reset to white unless it carries the FromOle(255) background.
                For P_Grid_Row_Counter = 1 To F04_Grid_製品一覧.Rows.Count - 1
                    ' 白色
                    For P_Grid_Col_Counter = 1 To F04_Grid_製品一覧.Cols.Count - 1
                        spR = F04_Grid_製品一覧.GetCellRange(P_Grid_Row_Counter, P_Grid_Col_Counter)
                        If spR.StyleNew.BackColor.Equals(ColorTranslator.FromOle(255)) = False Then
                            '色を白に戻す
                            CLS_03_グリット属性.Grid_属性変更(F04_Grid_製品一覧, P_Grid_Row_Counter, P_Grid_Col_Counter, P_Grid_Row_Counter, P_Grid_Col_Counter, "白色Center", 0)
                        End If
                    Next


                Next
            End If
        End If

        '  製品合計グリットClear
        If Grid_No = 0 Or Grid_No = 5 Then
            ' Unlike grids 2, 3, 4 and 6, this grid's widths are set whenever FLG allows,
            ' regardless of Alignment_Flg.
            If FLG = 0 Or FLG = 1 Then
                '行高さ change
                clsKUC.Row_Height_Change(F04_Grid_製品合計, 20)
            End If
            If FLG = 0 Or FLG = 2 Then
                '幅調整
                clsKUC.Col_Width_Change(F04_Grid_製品合計, 80)
            End If
            ' Column 1 from row 1 to the last row gets the calculation color in one range call
            ' rather than cell by cell. The following header call for row 0, columns 0 to 1, sits
            ' outside this check and so runs even when the grid has no data rows.
            If F04_Grid_製品合計.Rows.Count > 1 And F04_Grid_製品合計.Cols.Count > 1 Then
                ' 集計名称 水色
                CLS_03_グリット属性.Grid_属性変更(F04_Grid_製品合計, 1, 1, F04_Grid_製品合計.Rows.Count - 1, 1, "水色Center", Grid_Color.Pr_Keisan_Color)
            End If
            ' 無色　Main　Area
            CLS_03_グリット属性.Grid_属性変更(F04_Grid_製品合計, 0, 0, 0, 1, "無色Center", 0)
        End If

        ' Section for F04_Grid_Sehin_N_S_6, with the same FLG split and a width of 70.
        If Grid_No = 0 Or Grid_No = 6 Then
            If FLG = 0 Or FLG = 1 Then
                '行高さ change
                clsKUC.Row_Height_Change(F04_Grid_Sehin_N_S_6, 20)
            End If
            If FLG = 0 Or FLG = 2 Then
                If Alignment_Flg = True Then
                    ' Both branches call Col_Width_Change with 70, so Col_No has no effect on this
                    ' grid and every column gets that width.
                    If Col_No = -1 Then
                        '幅調整
                        clsKUC.Col_Width_Change(F04_Grid_Sehin_N_S_6, 70)
                    Else
                        '幅調整
                        clsKUC.Col_Width_Change(F04_Grid_Sehin_N_S_6, 70)
                    End If
                End If
            End If
            ' The whole grid, header row and column 0 included, is set to no color in one range
            ' call, so no cell here keeps a FromOle(255) marking.
            If F04_Grid_Sehin_N_S_6.Rows.Count > 1 And F04_Grid_Sehin_N_S_6.Cols.Count > 1 Then
                ' 無色　Main　Area
                CLS_03_グリット属性.Grid_属性変更(F04_Grid_Sehin_N_S_6, 0, 0, F04_Grid_Sehin_N_S_6.Rows.Count - 1, F04_Grid_Sehin_N_S_6.Cols.Count - 1, "無色Center", 0)
            End If
        End If


        ' Repainting is restored for all six grids regardless of Grid_No, matching the
        ' unconditional switch-off at the start.
        F04_Grid_配分一覧.Redraw = True
        F03_サイト消耗Grid.Redraw = True
        F03_サイト排出Grid.Redraw = True
        F04_Grid_製品一覧.Redraw = True
        F04_Grid_製品合計.Redraw = True
        F04_Grid_Sehin_N_S_6.Redraw = True
    End Function
End Class
