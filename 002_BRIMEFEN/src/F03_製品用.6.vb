' Keeps row selection in step across three grids when the parts grid is clicked, computes weight
' totals, and validates the product sheet's header and rows. A left click in the parts grid's
' leading columns selects rows there and applies the same row indices to the material-mass grid
' and the product-weight-total grid. Shift-click extends the selection from the row of the
' previous click, which is kept in G_Shift_Start_Row. F03_kgsum writes each row's total into the
' product-weight-total grid, and F03_kakou_sum and F03_kumi_sum read those totals and group them
' by parts-grid columns 7 and 8. F03_Grid_dt_chek compares each row's column 6 with that same
' total, and F03_Title_dt_chek checks the header text boxes; both mark failing fields in red.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class F03_製品用
    Inherits System.Windows.Forms.UserControl

    ' INSERT 2008/10/16 活動量、条件
    ' INSERT END 2008/10/16 活動量、条件
#Region "クラス定義"
#End Region

    ''' <summary>
    ''' Selection is driven only by the parts grid, and every row index picked here is applied
    ''' unchanged to the other two grids, so the three grids are expected to line up row for row.
    ''' </summary>
    Private Sub F03_Grid_構成部品情報_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_構成部品情報.MouseDown
        Dim i As Integer
        Dim St_Row As Short
        Dim S_Start_Row As Short
        Dim S_End_Row As Short

        ' Cleared on every press and set back to True only when a click in the leading columns has
        ' selected rows.
        F03_Grid_構成部品情報_MouseDown_Flg = False
        If eventArgs.Clicks >= 2 Then
            ' A double-click on column 4, 7 or 8 raises mouse_cliks; this handler never lowers it
            ' again.
            If F03_Grid_構成部品情報.MouseCol = 4 Or F03_Grid_構成部品情報.MouseCol = 7 Or F03_Grid_構成部品情報.MouseCol = 8 Then
                mouse_cliks = True
            End If
        End If
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
            If F03_Grid_構成部品情報.MouseRow < F03_Grid_構成部品情報.Rows.Fixed Then
                ' A click in the fixed header rows moves the cursor and selection to cell 0,0.
                ' Redraw is off so the four assignments are painted once.
                F03_Grid_構成部品情報.Redraw = False
                F03_Grid_構成部品情報.Row = 0
                F03_Grid_構成部品情報.RowSel = 0
                F03_Grid_構成部品情報.Col = 0
                F03_Grid_構成部品情報.ColSel = 0
                F03_Grid_構成部品情報.Redraw = True
            Else
                S_Start_Row = -1
                S_End_Row = -1
                St_Row = -1
                ' Row of the previous left click; -1 means there is no anchor, so a Shift-click
                ' then selects just the clicked row.
                S_Start_Row = G_Shift_Start_Row
                ' Only the row-header area (MouseCol up to Cols.Fixed) changes the selection; the
                ' grid cursor goes to column 1 of the clicked row.
                If F03_Grid_構成部品情報.MouseCol <> -1 And F03_Grid_構成部品情報.MouseCol <= F03_Grid_構成部品情報.Cols.Fixed Then
                    F03_Grid_構成部品情報.Row = F03_Grid_構成部品情報.MouseRow
                    F03_Grid_構成部品情報.Col = 1

                    If System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift Then
                        'shift
                        If S_Start_Row = -1 Then
                            S_End_Row = F03_Grid_構成部品情報.MouseRow
                            St_Row = F03_Grid_構成部品情報.MouseRow
                        Else
                            ' Orders the range low to high: S_End_Row holds the lower row and
                            ' St_Row the higher. E.g. anchor 5, Shift-click on row 2: 5 is not <
                            ' 2, so rows 2 to 5 are selected.
                            If S_Start_Row < F03_Grid_構成部品情報.MouseRow Then
                                S_End_Row = S_Start_Row
                                St_Row = F03_Grid_構成部品情報.MouseRow
                            Else
                                S_End_Row = F03_Grid_構成部品情報.MouseRow
                                St_Row = S_Start_Row
                            End If
                        End If
                        For i = S_End_Row To St_Row
                            F03_Grid_構成部品情報.Rows(i).Selected = True
                            F03_Grid_材料分類質量.Rows(i).Selected = True
                            F03_Grid_製品重量合計.Rows(i).Selected = True
                        Next i
                    ElseIf System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control Then
                        'ctrl
                        F03_Grid_構成部品情報.Rows(F03_Grid_構成部品情報.MouseRow).Selected = True
                        F03_Grid_材料分類質量.Rows(F03_Grid_構成部品情報.MouseRow).Selected = True
                        F03_Grid_製品重量合計.Rows(F03_Grid_構成部品情報.MouseRow).Selected = True
                    Else
                        ' Plain click: deselects every row from 1 up in all three grids, then
                        ' selects only the clicked row. Row 0 is left untouched.
                        For i = 1 To F03_Grid_構成部品情報.Rows.Count - 1
                            F03_Grid_構成部品情報.Rows(i).Selected = False
                            F03_Grid_材料分類質量.Rows(i).Selected = False
                            F03_Grid_製品重量合計.Rows(i).Selected = False
                        Next
                        F03_Grid_構成部品情報.Rows(F03_Grid_構成部品情報.MouseRow).Selected = True
                        F03_Grid_材料分類質量.Rows(F03_Grid_構成部品情報.MouseRow).Selected = True
                        F03_Grid_製品重量合計.Rows(F03_Grid_構成部品情報.MouseRow).Selected = True
                    End If
                    F03_Grid_構成部品情報_MouseDown_Flg = True
                Else
                    ' Clicks in the data columns clear the whole selection instead of selecting a
                    ' row.
                    For i = 1 To F03_Grid_構成部品情報.Rows.Count - 1
                        F03_Grid_構成部品情報.Rows(i).Selected = False
                        F03_Grid_材料分類質量.Rows(i).Selected = False
                        F03_Grid_製品重量合計.Rows(i).Selected = False
                    Next
                End If

                ' The anchor is updated after every non-header left click, including data-area
                ' clicks, so the next Shift-click extends from here.
                G_Shift_Start_Row = F03_Grid_構成部品情報.MouseRow
                G_Select_Col = F03_Grid_構成部品情報.MouseCol
            End If
        End If
    End Sub
    ''' <summary>
    ''' Totals each row of the material-mass grid across columns 1 to the last and writes the result
    ''' into column 0 of the same row in the product-weight-total grid. F03_kakou_sum, F03_kumi_sum
    ''' and F03_Grid_dt_chek read that column.
    ''' </summary>
    Public Sub F03_kgsum()
        Dim x, y As Integer
        Dim w_sum As Double
        Dim w_flg As Boolean

        If F03_Grid_材料分類質量.Rows.Count > 0 Then
            ' Rows 1 to Count-2 only, so the header row and the last row get no total.
            For y = 1 To F03_Grid_材料分類質量.Rows.Count - 2
                w_flg = False
                w_sum = 0
                For x = 1 To F03_Grid_材料分類質量.Cols.Count - 1
                    ' Blank cells are skipped; w_flg tells an all-blank row, which gets an empty
                    ' total, from one that really sums to 0. A non-numeric cell makes CDbl throw.
                    If F03_Grid_材料分類質量.GetData(y, x) <> "" Then
                        w_sum = w_sum + CDbl(F03_Grid_材料分類質量.GetData(y, x))
                        w_flg = True
                    End If
                Next x
                If w_flg Then
                    ' E.g. cells "1.5", "" and "2" give w_sum 3.5, passed to Format_Number as
                    ' "3.5".
                    F03_Grid_製品重量合計.SetData(y, 0, Format_Number(w_sum.ToString))
                Else
                    F03_Grid_製品重量合計.SetData(y, 0, "")
                End If
            Next y
        End If

    End Sub

    ''' <summary>
    ''' Sums the row totals per entry of F03_List_002_製品, matching each list item against parts-grid
    ''' column 7. Each list position's sum goes to the same column index in row 1 of 加工形態合計.
    ''' </summary>
    Public Sub F03_kakou_sum()
        Dim idx, idx1 As Integer
        Dim w_val() As Double
        Dim w_kg As String

        If F03_Grid_製品重量合計.Rows.Count > 0 Then
            If F03_List_002_製品.Items.Count > 0 Then
                ' ReDim sets the upper bound to Items.Count, giving one more slot than the list
                ' has entries; only the first Items.Count slots are used.
                ReDim w_val(F03_List_002_製品.Items.Count)
                For idx = 0 To F03_List_002_製品.Items.Count - 1
                    w_val(idx) = 0
                Next idx
                '問題合わせ票 No.137対応 2009/06/06 Mod Start ------------------
                For idx = 1 To F03_Grid_構成部品情報.Rows.Count - 1
                    For idx1 = 0 To F03_List_002_製品.Items.Count - 1
                        ' Every parts-grid row from 1 to the last is tested against every list
                        ' item, so two equal list items both receive the same sum.
                        If F03_List_002_製品.Items.Item(idx1) = F03_Grid_構成部品情報.GetData(idx, 7) Then
                            ' When the total grid holds only its header row, a match sets that
                            ' item's sum back to 0 instead of adding to it.
                            If F03_Grid_製品重量合計.Rows.Count > 1 Then
                                If F03_Grid_製品重量合計.GetData(idx, 0) <> "" Then
                                    w_val(idx1) = w_val(idx1) + CDbl(F03_Grid_製品重量合計.GetData(idx, 0))
                                End If
                            Else
                                w_val(idx1) = 0
                            End If
                        End If
                    Next idx1
                Next idx
                For idx = 0 To F03_List_002_製品.Items.Count - 1
                    w_kg = w_val(idx).ToString
                    ' Row 1, column idx: the order of columns in the result grid follows the list
                    ' order.
                    F03_Grid_加工形態合計.SetData(1, idx, Format_Number(w_kg))
                Next idx
            End If
        End If

    End Sub
    ''' <summary>
    ''' Works like F03_kakou_sum, but uses F03_List_003_製品 and parts-grid column 8, and writes to
    ''' row 1 of 組立形態合計.
    ''' </summary>
    Public Sub F03_kumi_sum()
        Dim idx, idx1 As Integer
        Dim w_val() As Double
        Dim w_kg As String

        If F03_Grid_製品重量合計.Rows.Count > 0 Then
            If F03_List_003_製品.Items.Count > 0 Then
                ReDim w_val(F03_List_003_製品.Items.Count)
                For idx = 0 To F03_List_003_製品.Items.Count - 1
                    w_val(idx) = 0
                Next idx
                '問題合わせ票 No.137対応 2009/06/06 Mod End   ------------------
                For idx = 1 To F03_Grid_構成部品情報.Rows.Count - 1
                    For idx1 = 0 To F03_List_003_製品.Items.Count - 1

                        If F03_List_003_製品.Items.Item(idx1) = F03_Grid_構成部品情報.GetData(idx, 8) Then
                            If F03_Grid_製品重量合計.Rows.Count > 1 Then
                                If F03_Grid_製品重量合計.GetData(idx, 0) <> "" Then
                                    w_val(idx1) = w_val(idx1) + CDbl(F03_Grid_製品重量合計.GetData(idx, 0))
                                End If
                            Else
                                w_val(idx1) = 0
                            End If
                        End If
                    Next idx1
                Next idx
                For idx = 0 To F03_List_003_製品.Items.Count - 1
                    w_kg = w_val(idx).ToString
                    F03_Grid_組立形態合計.SetData(1, idx, Format_Number(w_kg))
                Next idx
            End If
        End If

    End Sub
    Public Sub F03_grid_ini()
        ' Resets grid sizing, clears the mouse-down selection flag and sets both scroll-change
        ' flags.
        F03_Grid_SizeSet((0))
        F03_Grid_構成部品情報_MouseDown_Flg = False
        F03_TopRow_Chg_Flg = True
        F03_Leftcol_Chg_Flg = True
    End Sub
    ' <summary>
    ' 更新保留フラグ設定(あり)
    ' </summary>
    Public Sub F03_update_flgon()

        ' Marks pending changes, flags the sheet as new through its setter and enables the update
        ' button.
        Update_flg = True

        Call F03_New_Sheet_Flg_Set(True)

        F03_Button_UpDate_製品.Enabled = True '更新ボタン活性

    End Sub

    ' <summary>
    ' 更新保留フラグ設定(なし)
    ' </summary>
    Public Sub F03_update_flgoff()

        ' Clears the pending flag and disables the update button but leaves F03_New_Sheet_Flg as
        ' it is.
        Update_flg = False
        F03_Button_UpDate_製品.Enabled = False
    End Sub
    ' INSERT 2014/06/18 バー表示
    ' <summary>
    ' バーメモリ表示サブルーチン
    ' </summary>
    Public Sub F03_scl_proc()

        ' Both grids get their bar display from F03_ScrollBars_Disp, each paired with its own
        ' picture box and size values.
        Call F03_ScrollBars_Disp(F03_Grid_構成部品情報, F03_Picture_001_製品, 450, 256)
        Call F03_ScrollBars_Disp(F03_Grid_材料分類質量, F03_Picture_002_製品, 420, 256)

    End Sub
    ' INSERT END 2014/06/18　バー表示
    Private Function F03_New_Sheet_Flg_Get() As Boolean
        Dim W_Flg As Boolean
        ' Reads F03_New_Sheet_Flg, which F03_New_Sheet_Flg_Set writes.
        W_Flg = F03_New_Sheet_Flg

        Return (W_Flg)
    End Function

    Private Sub F03_New_Sheet_Flg_Set(ByRef F03_UP_Flg As Boolean)

        ' The argument is ByRef but only read.
        F03_New_Sheet_Flg = F03_UP_Flg

    End Sub
    ''' <summary>
    ''' Validates the header text boxes and returns 1 if any fails, otherwise 0. Every check runs
    ''' even after a failure, so all bad fields are painted at once.
    ''' </summary>
    Public Function F03_Title_dt_chek() As Integer
        Dim wresult As Integer

        wresult = 0

        '実施者 – ワード制限（禁則文字までを許可）
        If F03_Text_実施者.Text = "" Then    '01
            ' OLE colour &HFF is red (error) and &HFFFFFF is white (OK); later checks read these
            ' colours back.
            F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            wresult = 1
        Else
            ' A non-empty value must still pass EcoChrLimit.ReserveWord_Chk.
            If Not EcoChrLimit.ReserveWord_Chk(F03_Text_実施者.Text) Then
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                wresult = 1
            Else
                F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        '記入完了日-日付型
        If Not IsDate2(F03_Text_記入完了日.Text) Then
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            wresult = 1
        Else
            F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If

        '報告場所 – ワード制限（禁則文字までを許可）
        'INSERT 2007/10/31
        If F03_Text_報告場所.Text = "" Then    '01
            F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            wresult = 1
        Else
            If Not EcoChrLimit.ReserveWord_Chk(F03_Text_報告場所.Text) Then
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                wresult = 1
            Else
                F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If
        'INSERT End

        '調査年度-必須入力
        If F03_Text_調査年度.Text = "" Then
            ' The survey year is only checked for being non-empty.
            F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            wresult = 1
        Else
            F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If

        '開始月-日付型
        If Not IsDate2(F03_Text_開始月.Text) Then
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            wresult = 1
        Else
            F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If

        '終了月-日付型
        If Not IsDate2(F03_Text_終了月.Text) Then
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            wresult = 1
        Else
            F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If


        '開始月から終了月が開始月より小さい場合にエラー
        If System.Drawing.ColorTranslator.ToOle(F03_Text_開始月.BackColor) <> &HFF And System.Drawing.ColorTranslator.ToOle(F03_Text_終了月.BackColor) <> &HFF Then
            ' Runs only if neither month box was painted red above. It compares the texts as
            ' strings, not dates, so the order holds when both use the same fixed-width form, e.g.
            ' "2009/04" < "2009/10".
            If F03_Text_終了月.Text < F03_Text_開始月.Text Then
                F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                wresult = 1
            Else
                F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
                F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        End If

        ' wresult carries the result of every check.
        F03_Title_dt_chek = wresult


    End Function

    ''' <summary>
    ''' Checks one data row: parts-grid column 6 must equal the row total in product-weight-total
    ''' column 0. Column 6 is painted red or white to match the result.
    ''' </summary>
    Public Function F03_Grid_dt_chek(ByRef Row_No As Object) As Short
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '  構成部品情報のデータチェック
        '　　引数：(I)ROW_No　チェック行 
        '　　戻値：0:ＯＫ 1:エラー
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim wresult As Short
        wresult = 0

        'データ行ではない場合は出力しない
        If (F03_Grid_構成部品情報.Rows.Count - 1 = Row_No) OrElse (Row_No = 0) Then
            ' The header row and the last row are not checked; Exit Function returns the default 0
            ' and paints nothing.
            Exit Function
        End If

        '行数が下記の比較行数より小さい場合はエラー
        If F03_Grid_構成部品情報.Rows.Count - 1 < Row_No Then
            ' A row past the end of the parts grid is an error and nothing is painted.
            wresult = 1
            Return wresult
        End If

        '割合<>加工数量の場合エラー
        If F03_Grid_製品重量合計.Rows.Count - 1 < Row_No Then
            ' No matching total row exists, so the row fails.
            wresult = 1
            ''赤色セルに設定す
            CLS_03_グリット属性.Grid_属性変更(F03_Grid_構成部品情報, Row_No, 6, Row_No, 6, "赤色Center", 0)

        Else

            ' Both blank counts as consistent: 0 and white.
            If F03_Grid_構成部品情報.GetData(Row_No, 6) = "" And F03_Grid_製品重量合計.GetData(Row_No, 0) = "" Then
                wresult = 0
                CLS_03_グリット属性.Grid_属性変更(F03_Grid_構成部品情報, Row_No, 6, Row_No, 6, "白色Center", 0)
                Return wresult
            End If

            ' Exactly one of the two is blank, so the row fails.
            If F03_Grid_構成部品情報.GetData(Row_No, 6) = "" Or F03_Grid_製品重量合計.GetData(Row_No, 0) = "" Then
                wresult = 1
                ''赤色セルに設定す
                CLS_03_グリット属性.Grid_属性変更(F03_Grid_構成部品情報, Row_No, 6, Row_No, 6, "赤色Center", 0)
                Return wresult
            End If




            ' Compared as numbers, so "10" and "10.0" match, while "10" against a total of "9.5"
            ' fails. A non-numeric value makes CDbl throw.
            If CDbl(F03_Grid_構成部品情報.GetData(Row_No, 6)) <> CDbl(F03_Grid_製品重量合計.GetData(Row_No, 0)) Then
                wresult = 1
                ''赤色セルに設定す
                CLS_03_グリット属性.Grid_属性変更(F03_Grid_構成部品情報, Row_No, 6, Row_No, 6, "赤色Center", 0)

            Else
                wresult = 0
                '白色セルに設定
                CLS_03_グリット属性.Grid_属性変更(F03_Grid_構成部品情報, Row_No, 6, Row_No, 6, "白色Center", 0)


            End If
        End If
        Return wresult

    End Function

End Class
