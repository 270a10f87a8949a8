' Lays out, styles, totals and scroll-links the grids of a product weight entry panel.
' F03_Grid_HeightWidth_Set sets row heights, column widths and cell styles on one grid or on all
' eight, with painting suspended until the end. F03_Ans_Set takes the values in F03_Grid_材料分類質量
' and writes row sums to F03_Grid_製品重量合計, column sums to F03_Grid_材料分類合計 and their grand total to
' F03_Grid_製品総質量, and it can count a caller-supplied value in place of one cell. F03_List_Set
' turns two list boxes into pipe-joined strings. The AfterScroll handler keeps the vertical
' offsets of the parts, mass and row-total grids together, and the horizontal offsets of the mass,
' column-total and name grids together.
Imports Microsoft.VisualBasic
Imports System
Imports ADODB
Imports System.Drawing

Partial Public Class F03_製品用
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Items of this list box become G_F03_KakouKeitai_List, and items of the next one become
    ''' G_F03_KumiKeitai_List, when F03_List_Set runs.
    ''' </summary>
    Public F03_List_002_製品 As System.Windows.Forms.ListBox
    Public F03_List_003_製品 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Supplies Pr_Sentaku_Color and Pr_Keisan_Color, which are passed as the color argument of
    ''' styling calls.
    ''' </summary>
    Dim Grid_Color As C03_Grid_Color
    ''' <summary>
    ''' Every cell style change goes through its Grid_属性変更, called with a grid, a start row and
    ''' column, an end row and column, a style name and a color.
    ''' </summary>
    Dim CLS_03_グリット属性 As C03_内訳データ入力_グリット
    ''' <summary>
    ''' Built by F03_List_Set as a leading space followed by "|item" per entry, e.g. items A and B
    ''' give " |A|B"; an empty list gives just " ".
    ''' </summary>
    Public G_F03_KakouKeitai_List As String
    Public G_F03_KumiKeitai_List As String

    '-------------------------------------------------------------------------------
    ' GRID初期表示時のサイズを設定
    ' 機能：GRIDの表示位置情報を設定する。（0:使用中製番再表示時）
    '       
    ' 返り：なし
    '       Grid_No:0=初期表示時,1=構成部品情報GRID,2=材料分類質量GRID,3=製品重量GRID,4=材料分類合計GRID,
    '              5=加工形態合計GRID,6=組立形態合計GRID,7=材料分類名称GRID,8=製品総重量GRID
    '       FLG:0=再表示時, 1=行サイズ設定, 2=列サイズ設定
    '       Alignment_Flg:True=上の行に併せてサイズ設定,False=ＤＢ取得値でサイズ設定
    '-------------------------------------------------------------------------------
    Public Sub F03_Grid_HeightWidth_Set(ByRef Grid_No As Short, ByRef FLG As Short, ByRef Alignment_Flg As Boolean)

        ' A fresh helper per call that supplies the Row_Height_Change and Col_Width_Change calls
        ' used below.
        Dim LCMN_CLS As 内訳グリッド共通処理 = New 内訳グリッド共通処理
        Dim Max_i As Integer
        Dim oa As C1.Win.C1FlexGrid.CellRange
        Dim Min_i As Integer

        ''Gridの描画制御
        Me.F03_Grid_構成部品情報.Redraw = False
        ' All eight grids stop painting whatever Grid_No is, so the matching block at the end can
        ' turn painting back on for every grid in one pass.
        Me.F03_Grid_材料分類質量.Redraw = False
        Me.F03_Grid_製品重量合計.Redraw = False
        Me.F03_Grid_材料分類合計.Redraw = False
        Me.F03_Grid_加工形態合計.Redraw = False
        Me.F03_Grid_組立形態合計.Redraw = False
        Me.F03_Grid_材料分類名称.Redraw = False
        Me.F03_Grid_製品総質量.Redraw = False

        Max_i = F03_Grid_構成部品情報.Rows.Count - 1

        ' Grid_No 0 runs every section and 1 to 8 run only their own section. FLG 0 applies both
        ' heights and widths, 1 only heights and 2 only widths, while the styling step in each
        ' section runs whatever FLG is.
        If Grid_No = 0 Or Grid_No = 1 Then
            '1.構成部品情報GRID
            If FLG = 0 Or FLG = 1 Then
                ' Data rows get 26 first, then the header row 0 is raised to 33.
                Call LCMN_CLS.Row_Height_Change(Me.F03_Grid_構成部品情報, 26)        'データ行サイズ設定
                F03_Grid_構成部品情報.Rows(0).Height = 33           'アイコン
            End If
            If FLG = 0 Or FLG = 2 Then
                ' With Alignment_Flg False the widths are left as they are; column 1 is never
                ' resized here.
                If Alignment_Flg = True Then
                    F03_Grid_構成部品情報.Cols(0).Width = 27            '行番号
                    F03_Grid_構成部品情報.Cols(2).Width = 62            '構成部品名称
                    F03_Grid_構成部品情報.Cols(3).Width = 60            '幅
                    F03_Grid_構成部品情報.Cols(4).Width = 60            '長さ
                    F03_Grid_構成部品情報.Cols(5).Width = 60            '厚さ
                    F03_Grid_構成部品情報.Cols(6).Width = 60            '比重
                    F03_Grid_構成部品情報.Cols(7).Width = 60            '数量
                    F03_Grid_構成部品情報.Cols(8).Width = 60            '部品質量
                End If
            End If

            ' Styling needs at least one data row and more than four columns; with only a header
            ' row nothing is styled.
            If F03_Grid_構成部品情報.Rows.Count > 1 And F03_Grid_構成部品情報.Cols.Count > 4 Then
                '2.列属性(中央寄せ)
                Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_構成部品情報, 1, 1, F03_Grid_構成部品情報.Rows.Count - 1, 3, "白色Center", 0)
                ' Column 4 takes the selection color, and columns 1 to 3 are set to white above.
                Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_構成部品情報, 1, 4, F03_Grid_構成部品情報.Rows.Count - 1, 4, "黄色Left", Grid_Color.Pr_Sentaku_Color)
                ' Column 6 is styled cell by cell: a cell whose background already equals OLE
                ' color 255 is left alone and any other cell is reset to white, so a marking set
                ' elsewhere survives a re-layout.
                For Min_i = 1 To F03_Grid_構成部品情報.Rows.Count - 1 '黄色部Start
                    oa = F03_Grid_構成部品情報.GetCellRange(Min_i, 6)
                    Dim bColor As System.Drawing.Color = oa.StyleNew.BackColor
                    If bColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) = False Then
                        Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_構成部品情報, Min_i, 6, Min_i, 6, "白色Center", 0)
                    End If                                                           '黄色部End
                Next Min_i

                ' Columns 7 and 8 get the same yellow selection style as column 4.
                Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_構成部品情報, 1, 7, F03_Grid_構成部品情報.Rows.Count - 1, 8, "黄色Left", Grid_Color.Pr_Sentaku_Color)

            End If
        End If

        If Grid_No = 0 Or Grid_No = 2 Then
            '2.材料分類質量GRID
            If FLG = 0 Or FLG = 1 Then
                Call LCMN_CLS.Row_Height_Change(Me.F03_Grid_材料分類質量, 26)        'データ行サイズ設定
                F03_Grid_材料分類質量.Rows(0).Height = 33           'アイコン
            End If
            If FLG = 0 Or FLG = 2 Then
                If Alignment_Flg = True Then
                    Call LCMN_CLS.Col_Width_Change(F03_Grid_材料分類質量, 60)           '全体列幅設定
                    ' A width of 0 hides the row number column of the mass grid after the uniform
                    ' 60 is applied.
                    F03_Grid_材料分類質量.Cols(0).Width = 0             '行番号
                End If
            End If

            '2.列属性(中央寄せ)
            Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_材料分類質量, 1, 0, F03_Grid_材料分類質量.Rows.Count - 1, F03_Grid_材料分類質量.Cols.Count - 1, "無色Center", 0)
        End If

        If Grid_No = 0 Or Grid_No = 3 Then
            '3.製品重量重量GRID
            If FLG = 0 Or FLG = 1 Then
                ' The row-total grid's heights and widths do not depend on Alignment_Flg.
                Call LCMN_CLS.Row_Height_Change(Me.F03_Grid_製品重量合計, 26)
            End If
            If FLG = 0 Or FLG = 2 Then
                '全体
                Call LCMN_CLS.Col_Width_Change(F03_Grid_製品重量合計, 84)           '全体列幅設定
            End If
            ' Only column 0 of the data rows gets the calculated-value color.
            If F03_Grid_製品重量合計.Rows.Count > 1 Then
                '2.列属性(中央寄せ)
                Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_製品重量合計, 1, 0, F03_Grid_製品重量合計.Rows.Count - 1, 0, "水色Center", Grid_Color.Pr_Keisan_Color)
            End If
        End If

        If Grid_No = 0 Or Grid_No = 4 Then
            '4.材料分類合計GRID
            If FLG = 0 Or FLG = 1 Then
                ' Rows 0 and 1 are addressed directly, so this grid must already have at least two
                ' rows when heights are set.
                F03_Grid_材料分類合計.Rows(0).Height = 24           'アイコン
                F03_Grid_材料分類合計.Rows(1).Height = 27           '計算エリア
            End If
            If FLG = 0 Or FLG = 2 Then
                If Alignment_Flg = True Then
                    Call LCMN_CLS.Col_Width_Change(F03_Grid_材料分類合計, 60)           '全体列幅設定
                    Call LCMN_CLS.Col_Width_Change(Me.F03_Grid_材料分類合計, 0, 0)     '分類名称
                End If
            End If
            ' Only row 1, the calculated row, is colored, across every column from 0.
            If F03_Grid_材料分類合計.Cols.Count > 1 Then
                '2.列属性(中央寄せ)
                Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_材料分類合計, 1, 0, 1, F03_Grid_材料分類合計.Cols.Count - 1, "水色Center", Grid_Color.Pr_Keisan_Color)
            End If
        End If

        If Grid_No = 0 Or Grid_No = 5 Then
            '5.加工形態合計GRID
            If FLG = 0 Or FLG = 1 Then
                F03_Grid_加工形態合計.Rows(0).Height = 21           'アイコン
                F03_Grid_加工形態合計.Rows(1).Height = 19           '計算エリア
                ' Height 0 hides the name row 2 while keeping it in the grid.
                F03_Grid_加工形態合計.Rows(2).Height = 0            '分類名称
            End If
            If FLG = 0 Or FLG = 2 Then
                If Alignment_Flg = True Then
                    Call LCMN_CLS.Col_Width_Change(F03_Grid_加工形態合計, 60)           '全体列幅設定
                End If
            End If

            ' Same calculated-row styling as the column-total grid, guarded only against a grid
            ' with no columns.
            If F03_Grid_加工形態合計.Cols.Count > 0 Then
                '2.列属性(中央寄せ)
                Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_加工形態合計, 1, 0, 1, F03_Grid_加工形態合計.Cols.Count - 1, "水色Center", Grid_Color.Pr_Keisan_Color)
            End If
        End If

        If Grid_No = 0 Or Grid_No = 6 Then
            '6.組立形態合計GRID
            If FLG = 0 Or FLG = 1 Then
                F03_Grid_組立形態合計.Rows(0).Height = 21           'アイコン
                F03_Grid_組立形態合計.Rows(1).Height = 19           '計算エリア
                F03_Grid_組立形態合計.Rows(2).Height = 0            '分類名称
            End If
            If FLG = 0 Or FLG = 2 Then
                If Alignment_Flg = True Then
                    Call LCMN_CLS.Col_Width_Change(F03_Grid_組立形態合計, 60)           '全体列幅設定
                End If
            End If
            If F03_Grid_組立形態合計.Cols.Count > 0 Then
                '2.列属性(中央寄せ)
                Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_組立形態合計, 1, 0, 1, F03_Grid_組立形態合計.Cols.Count - 1, "水色Center", Grid_Color.Pr_Keisan_Color)
            End If
        End If

        If Grid_No = 0 Or Grid_No = 7 Then
            '7.材料分類名称GRID
            If FLG = 0 Or FLG = 1 Then
                F03_Grid_材料分類名称.Rows(0).Height = 28           '分類名称
                ' Only rows 0 and 3 get explicit heights; rows 1 and 2 keep theirs.
                F03_Grid_材料分類名称.Rows(3).Height = 28           '不足マーク
            End If
            If FLG = 0 Or FLG = 2 Then
                If Alignment_Flg = True Then
                    Call LCMN_CLS.Col_Width_Change(F03_Grid_材料分類名称, 60)           '全体列幅設定
                    Call LCMN_CLS.Col_Width_Change(F03_Grid_材料分類名称, 0, 0)     '分類名称
                End If
            End If

            ' Column 0 is skipped. A header cell whose background is OLE color 255 is given
            ' "赤色Center" and any other is given "白色Center", so the marked state of each cell is
            ' kept when the layout is reapplied.
            For Min_i = 1 To F03_Grid_材料分類名称.Cols.Count - 1
                oa = F03_Grid_材料分類名称.GetCellRange(0, Min_i)
                Dim bColor As System.Drawing.Color = oa.StyleNew.BackColor
                If bColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then
                    '2.列属性(中央寄せ)
                    Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_材料分類名称, 0, Min_i, 0, Min_i, "赤色Center", 0)
                Else
                    '2.列属性(中央寄せ)
                    Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_材料分類名称, 0, Min_i, 0, Min_i, "白色Center", 0)
                End If
            Next Min_i

            ' Row 3 is restyled by the same color test as row 0, independently, so a column can be
            ' marked in one row and not the other.
            For Min_i = 1 To F03_Grid_材料分類名称.Cols.Count - 1
                oa = F03_Grid_材料分類名称.GetCellRange(3, Min_i)
                Dim bColor As System.Drawing.Color = oa.StyleNew.BackColor
                If bColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then
                    '2.列属性(中央寄せ)
                    Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_材料分類名称, 3, Min_i, 3, Min_i, "赤色Center", 0)
                Else
                    '2.列属性(中央寄せ)
                    Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_材料分類名称, 3, Min_i, 3, Min_i, "白色Center", 0)
                End If
            Next Min_i

        End If

        If Grid_No = 0 Or Grid_No = 8 Then
            '8.製品総質量GRID
            If FLG = 0 Or FLG = 1 Then
                F03_Grid_製品総質量.Rows(0).Height = 24             'アイコン
                F03_Grid_製品総質量.Rows(1).Height = 27             '計算エリア
            End If
            If FLG = 0 Or FLG = 2 Then
                ' Unlike the mass grids, this width of 84 is applied whatever Alignment_Flg is.
                Call LCMN_CLS.Col_Width_Change(F03_Grid_製品総質量, 84)             '全体
            End If
            If F03_Grid_製品総質量.Cols.Count > 0 Then
                '2.列属性(中央寄せ)
                Call CLS_03_グリット属性.Grid_属性変更(Me.F03_Grid_製品総質量, 1, 0, 1, F03_Grid_製品総質量.Cols.Count - 1, "水色Center", Grid_Color.Pr_Keisan_Color)
            End If
        End If

        '再表示
        Me.F03_Grid_構成部品情報.Redraw = True
        Me.F03_Grid_材料分類質量.Redraw = True
        Me.F03_Grid_製品重量合計.Redraw = True
        Me.F03_Grid_材料分類合計.Redraw = True
        Me.F03_Grid_加工形態合計.Redraw = True
        Me.F03_Grid_組立形態合計.Redraw = True
        Me.F03_Grid_材料分類名称.Redraw = True
        Me.F03_Grid_製品総質量.Redraw = True

    End Sub

    '-------------------------------------------------------------------------------
    ' 製品登録リスト格納
    ' 機能：製品情報の製品登録リスト格納
    '　
    ' 返り：なし
    '-------------------------------------------------------------------------------
    Public Sub F03_List_Set()

        Dim cnt_Row As Integer

        ' Resetting before the loop keeps repeated calls from piling entries onto the previous
        ' string.
        G_F03_KakouKeitai_List = " "  '加工形態表示用のデフォルトクリア
        For cnt_Row = 0 To Me.F03_List_002_製品.Items.Count - 1
            G_F03_KakouKeitai_List = G_F03_KakouKeitai_List + "|"
            G_F03_KakouKeitai_List = G_F03_KakouKeitai_List & Me.F03_List_002_製品.Items(cnt_Row)
        Next cnt_Row

        G_F03_KumiKeitai_List = " "  '組立形態表示用のデフォルトクリア
        ' Same build for the assembly list; items are joined as their string form.
        For cnt_Row = 0 To Me.F03_List_003_製品.Items.Count - 1
            G_F03_KumiKeitai_List = G_F03_KumiKeitai_List + "|"
            G_F03_KumiKeitai_List = G_F03_KumiKeitai_List & Me.F03_List_003_製品.Items(cnt_Row)
        Next cnt_Row

    End Sub

    '-------------------------------------------------------------------------------
    ' 計算
    ' 機能：材料分類質量GRID部の計算値を設定（入力会社数分）
    '       
    ' 返り：なし
    '-------------------------------------------------------------------------------
    Public Sub F03_Ans_Set(ByRef Row As Integer, _
                            ByRef Col As Integer, _
                            ByRef FLG As Short, _
                            ByRef Data As String)

        Dim Ans As Double                   '計算値
        Dim Max_i As Integer                '集計行ループ用
        Dim Min_i As Integer                '集計行ループ用
        Dim Max_j As Integer                '集計列ループ用
        Dim Min_t As Short                  '集計行開始
        Dim Max_t As Short                  '集計行終了
        Dim Min_u As Short                  '集計列開始
        Dim Max_u As Short                  '集計列終了
        Dim Min_v As Integer                '集計列ループ用
        Dim Data_Flg As Boolean = False     '計算有無フラグ

        ' Row -1 totals every data row from 1 to the last; any other value totals only that row.
        If Row = -1 Then
            Min_t = 1       '集計範囲設定
            Max_t = F03_Grid_材料分類質量.Rows.Count - 1
        Else
            Min_t = Row                 '集計範囲設定※行指定
            Max_t = Row
        End If

        '1.行と列の合計計算
        For Max_i = Min_t To Max_t
            ' Sum and flag are reset for each row so an empty row is not given the previous row's
            ' total.
            Ans = 0 : Data_Flg = False
            For Max_j = 1 To F03_Grid_材料分類質量.Cols.Count - 1       '8,7,6,5,4,3,2,アイコン以外
                ' With FLG 0, column Col is read from Data instead of the grid, so a value not yet
                ' stored in the cell is counted; any other FLG reads every cell from the grid.
                If FLG = 0 And Max_j = Col Then
                    ' Empty text is skipped rather than counted as 0; non-empty text goes through
                    ' CDbl, so text that is not numeric raises an error.
                    If Data <> "" Then
                        Ans = Ans + CDbl(Data)
                        Data_Flg = True
                    End If
                Else
                    If F03_Grid_材料分類質量.GetData(Max_i, Max_j) <> "" Then
                        Ans = Ans + CDbl(F03_Grid_材料分類質量.GetData(Max_i, Max_j))
                        Data_Flg = True
                    End If
                End If
            Next Max_j
            '空表示制御
            If Data_Flg = True Then
                ' Example: cells "1.5", "" and "2" give Ans 3.5, written through Format_Number; a
                ' row with every cell empty gets "" instead of a zero.
                F03_Grid_製品重量合計.SetData(Max_i, 0, Format_Number(Ans.ToString))
            Else
                F03_Grid_製品重量合計.SetData(Max_i, 0, "")
            End If
        Next Max_i

        ' Col -1 totals every data column; any other value totals only that column.
        If Col = -1 Then
            Min_u = 1       '集計範囲設定
            Max_u = F03_Grid_材料分類質量.Cols.Count - 1
        Else
            Min_u = Col             '集計範囲設定 
            Max_u = Col
        End If
        '2.列の合計
        For Min_i = Min_u To Max_u
            ' Unlike the row step, there is no empty flag here, so a column with every cell empty
            ' is written as a formatted 0.
            Ans = 0
            For Min_v = 1 To F03_Grid_材料分類質量.Rows.Count - 1       '行数分
                ' Row = -1 never matches here because the loop starts at 1, so a full
                ' recalculation reads every value from the grid. Data is used here only when FLG
                ' is 0 and the column is Col.
                If FLG = 0 And Min_v = Row And Min_i = Col Then
                    If Data <> "" Then
                        Ans = Ans + CDbl(Data)
                    End If
                ElseIf F03_Grid_材料分類質量.Cols.Count > 1 Then
                    If F03_Grid_材料分類質量.GetData(Min_v, Min_i) <> "" Then
                        Ans = Ans + CDbl(F03_Grid_材料分類質量.GetData(Min_v, Min_i))
                    End If
                End If
            Next Min_v
            ' Writes to row 1 of the column-total grid at the same column index, so the two grids
            ' must have matching column layouts.
            If F03_Grid_材料分類合計.Cols.Count > 1 Then
                F03_Grid_材料分類合計.SetData(1, Min_i, Format_Number(Ans.ToString))      '計算エリア設定
            End If
        Next Min_i

        '3.総合計
        Ans = 0
        ' The grand total sums row 1 of the column-total grid, so it must run after step 2; when
        ' Col names one column, the other columns add in whatever earlier calls left there.
        For Min_i = 1 To F03_Grid_材料分類合計.Cols.Count - 1
            If F03_Grid_材料分類合計.GetData(1, Min_i) <> "" Then
                Ans = Ans + CDbl(F03_Grid_材料分類合計.GetData(1, Min_i))
            End If
        Next Min_i
        ' Written whatever the sum is, so an empty set of totals shows a formatted 0.
        F03_Grid_製品総質量.SetData(1, 0, Format_Number(Ans.ToString)) '総合計

    End Sub

    '列幅を返す
    Public Function Col_Width_Get(ByVal Cange_Grid As C1.Win.C1FlexGrid.C1FlexGrid, _
                                  ByVal Col As Integer) As Integer
        ' Returns the current width of column Col of the given grid; the column must exist.
        Return Cange_Grid.Cols(Col).Width
    End Function

    ''' <summary>
    ''' Switching Redraw off and straight back on makes the mass grid repaint on every mouse move.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_材料分類質量.MouseMove
        F03_Grid_材料分類質量.Redraw = False
        F03_Grid_材料分類質量.Redraw = True
    End Sub

    ''' <summary>
    ''' Same forced repaint for the row-total grid.
    ''' </summary>
    Private Sub F03_Grid_003_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_製品重量合計.MouseMove
        F03_Grid_製品重量合計.Redraw = False
        F03_Grid_製品重量合計.Redraw = True
    End Sub

    ''' <summary>
    ''' FlexGrid用(水平スクロールバー移動防止)
    ''' 各FlexGridのAfterScroll に追加
    ''' </summary>
    Private Sub _F03_Grid_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) _
        Handles F03_Grid_構成部品情報.AfterScroll _
        , F03_Grid_材料分類質量.AfterScroll _
        , F03_Grid_製品重量合計.AfterScroll _
        , F03_Grid_材料分類合計.AfterScroll _
        , F03_Grid_材料分類名称.AfterScroll

        ' Setting ScrollPosition on another grid raises that grid's AfterScroll in turn; the flag
        ' makes those nested calls skip their work, so only the grid the user scrolled drives the
        ' others.
        If Not _synchronizing Then
            _synchronizing = True

            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = _
                DirectCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            ' The source grid is updated before its ScrollPosition is read.
            grid.Update()
            Dim pt As System.Drawing.Point = grid.ScrollPosition

            ' Each target keeps its own coordinate on the axis that is not linked and takes only
            ' the linked axis from the source.
            If grid.Equals(F03_Grid_構成部品情報) Then
                Me.F03_Grid_材料分類質量.ScrollPosition = New Point(Me.F03_Grid_材料分類質量.ScrollPosition.X, pt.Y)
                Me.F03_Grid_製品重量合計.ScrollPosition = New Point(Me.F03_Grid_製品重量合計.ScrollPosition.X, pt.Y)
            ElseIf grid.Equals(Me.F03_Grid_材料分類質量) Then
                Me.F03_Grid_構成部品情報.ScrollPosition = New Point(Me.F03_Grid_構成部品情報.ScrollPosition.X, pt.Y)
                Me.F03_Grid_構成部品情報.Update()
                Me.F03_Grid_製品重量合計.ScrollPosition = New Point(Me.F03_Grid_製品重量合計.ScrollPosition.X, pt.Y)
                Me.F03_Grid_製品重量合計.Update()

                ' The mass grid is the only one linked on both axes: its Y goes to the parts and
                ' row-total grids, and its X goes to the column-total and name grids.
                Me.F03_Grid_材料分類合計.ScrollPosition = New Point(pt.X, Me.F03_Grid_材料分類合計.ScrollPosition.Y)
                Me.F03_Grid_材料分類合計.Update()
                Me.F03_Grid_材料分類名称.ScrollPosition = New Point(pt.X, Me.F03_Grid_材料分類名称.ScrollPosition.Y)
                Me.F03_Grid_材料分類名称.Update()
            ElseIf grid.Equals(Me.F03_Grid_製品重量合計) Then
                Me.F03_Grid_構成部品情報.ScrollPosition = New Point(Me.F03_Grid_構成部品情報.ScrollPosition.X, pt.Y)
                Me.F03_Grid_構成部品情報.Update()
                Me.F03_Grid_材料分類質量.ScrollPosition = New Point(Me.F03_Grid_材料分類質量.ScrollPosition.X, pt.Y)
            ElseIf grid.Equals(Me.F03_Grid_材料分類合計) Then
                Me.F03_Grid_材料分類質量.ScrollPosition = New Point(pt.X, Me.F03_Grid_材料分類質量.ScrollPosition.Y)
                Me.F03_Grid_材料分類名称.ScrollPosition = New Point(pt.X, Me.F03_Grid_材料分類名称.ScrollPosition.Y)
            ElseIf grid.Equals(Me.F03_Grid_材料分類名称) Then
                Me.F03_Grid_材料分類質量.ScrollPosition = New Point(pt.X, Me.F03_Grid_材料分類質量.ScrollPosition.Y)
                Me.F03_Grid_材料分類合計.ScrollPosition = New Point(pt.X, Me.F03_Grid_材料分類合計.ScrollPosition.Y)
            End If

            ' Cleared only after every target has been moved, so the nested events raised above
            ' have already returned.
            _synchronizing = False
        End If
    End Sub
End Class
