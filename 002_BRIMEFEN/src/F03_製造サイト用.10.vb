' Handles the site-sheet screen's grid focus, its update state and sheet switching, and
' recalculates the consumption and emission grids. The calculation runs in two steps that share
' the WCalc values. F04_Calc_ValGet finds each category's row in F04_Grid_配分一覧 and copies that
' category's figures from the product-list and product-total grids into WCalc. F04_Calc_Calculate
' then reads column 13 (category) and column 6 (input) of each grid row and writes the result to
' column 7, with a numeric copy in column 14. Sheet switching relies on shared state: Update_flg
' marks unsaved edits, WSheet(0) holds the previously shown sheet index, WSheet(1) the newly
' chosen one, and Sentaku_ListIndex the combo index used for deletion.
Option Strict Off
Option Explicit On 

Imports ADODB
Imports Dorriria
Imports stdole
Imports JRO
Imports ADOX

Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Clears the selection of the consumption grid (release code 3) or the emission grid (release
    ''' code 2) by moving its Row to -1. If no row in 1..last is then selected, it either consumes
    ''' the one-shot G_Etc_Flg or resets the cursor to cell 0,0 and unselects every row. It returns
    ''' False in every path.
    ''' </summary>
    Private Function F04_2_3_LostFoucs(ByRef Grid_Name As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        F04_2_3_LostFoucs = False
        Dim WCount As Integer
        Dim i As Integer
        Dim j As Integer
        Dim Work_row As Integer

        Select Case Grid_Name.Name
            Case "F03_サイト消耗Grid"
                Call F04_Grid_Select_Release(3)
                Grid_Name.Row = -1
            Case "F03_サイト排出Grid"
                Call F04_Grid_Select_Release(2)
                Grid_Name.Row = -1
        End Select
        ' Stored in the shared Sentaku_Row; the check below treats -1 as no row selected.
        Sentaku_Row = C03製造サイト用.G_Grid_IsSelected_All(Grid_Name, 1, Grid_Name.Rows.Count - 1)
        If Sentaku_Row = -1 Then
            If G_Etc_Flg = True Then
                G_Etc_Flg = False
            Else
                'フォーカスが移った時の処置
                Grid_Name.Redraw = False
                Grid_Name.Row = 0
                Grid_Name.RowSel = 0
                Grid_Name.Col = 0
                Grid_Name.ColSel = 0
                For j = 0 To Grid_Name.Rows.Count - 1
                    Grid_Name.Rows(j).Selected = False
                Next
                Grid_Name.Redraw = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Stores the active grid number in shared state; the line-check button is disabled for -1 and
    ''' for 6 and enabled for any other number.
    ''' </summary>
    Private Function Active_Grid_No_Set(ByRef Set_No As Short)
        Active_Grid_No = Set_No

        If Active_Grid_No = -1 Or Active_Grid_No = 6 Then
            F03_Button_LineChk_製造サイト.Enabled = False
        Else
            F03_Button_LineChk_製造サイト.Enabled = True
        End If

    End Function

    ''' <summary>
    ''' Marks the sheet as having unsaved edits; F04_Sheet_Change_Chk reads Update_flg to decide
    ''' whether to warn before a switch.
    ''' </summary>
    Function f04_Update_Flg_On()
        Update_flg = True
        Call F04_New_Sheet_Flg_Set(True)
        F03_Button_UpDate_製造サイト.Enabled = True
    End Function

    ''' <summary>
    ''' Clears the pending-edit state but leaves F04_New_Sheet_Flg as it was set by
    ''' f04_Update_Flg_On.
    ''' </summary>
    Function f04_Update_Flg_Off()
        Update_flg = False
        F03_Button_UpDate_製造サイト.Enabled = False
    End Function

    ''' <summary>
    ''' F04_Calc_ValGet must run first, because F04_Calc_Calculate reads the WCalc values it fills.
    ''' SW picks the categories to refresh (0 = all), and RowSW -1 recalculates every data row while
    ''' any other value recalculates only that row.
    ''' </summary>
    Public Function F04_Calc_All_Requery(ByRef SW As Short, ByRef RowSW As Integer)
        Call F04_Calc_ValGet(SW)
        Call F04_Calc_Calculate(F03_サイト消耗Grid, RowSW)
        Call F04_Calc_Calculate(F03_サイト排出Grid, RowSW)
    End Function

    ' 製品合計に値を入れてきます。
    Function F04_DHDetail_Requery(ByRef WRow As Integer)
        ' Sums every non-empty cell of product-list row WRow from column 1 on and writes the sum
        ' to product-total row WRow - 6 (list row 9 goes to total row 3). A row with no filled
        ' cells writes "" rather than 0.
        Dim WTotal As Double, WCount As Boolean, i As Integer


        If WRow >= 2 Then
            WTotal = 0
            WCount = False  '20100623 ADD

            '計算対象のグリッドを計算する

            For i = 1 To F04_Grid_製品一覧.Cols.Count - 1
                '行の合計を求める
                If F04_Grid_製品一覧.GetData(WRow, i) <> "" Then
                    WTotal = WTotal + _Nz(F04_Grid_製品一覧.GetData(WRow, i))
                    WCount = True   '20100623 ADD
                End If
            Next

            '20100623 Add 1行にれんぞく10コ以上の入力がされていて、
            'その合計が0になっても0を表示するように修正
            If WCount = True Then
                F04_Grid_製品合計.SetData(WRow - 6, 1, Format_Number(WTotal.ToString))
            Else
                F04_Grid_製品合計.SetData(WRow - 6, 1, "")
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns False when the grid already holds exactly 10000 rows, so callers must skip adding a
    ''' row; the limit message is shown only when SW is 1.
    ''' </summary>
    Private Function F04_GridRow_Chk(ByRef WGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef SW As Short) As Boolean
        F04_GridRow_Chk = False
        If WGrid.Rows.Count = 10000 Then
            If SW = 1 Then
                EMsg.Eco_MsgBox_Cri("登録可能な行の最大は " & 10000 & " 行です。" & vbCrLf & "行の追加はできません。")
            End If
            Exit Function
        End If
        F04_GridRow_Chk = True
    End Function

    ''' <summary>
    ''' Reports pending edits as -1 and no pending edits as 0, matching VB's True/False numeric
    ''' values.
    ''' </summary>
    Private Function F04_SheetFlg_Rtn() As Short
        If Update_flg = True Then
            F04_SheetFlg_Rtn = -1
        Else
            F04_SheetFlg_Rtn = 0
        End If
    End Function

    ''' <summary>
    ''' WSheet(0) is the sheet index recorded by F04_Sheet_Before_Set before the combo changed.
    ''' </summary>
    Private Function F04_WSheet0_Rtn() As Integer
        F04_WSheet0_Rtn = WSheet(0)
    End Function

    Private Function F04_New_Sheet_Flg_Get() As Boolean
        F04_New_Sheet_Flg_Get = F04_New_Sheet_Flg
    End Function
    Private Function F04_New_Sheet_Flg_Set(ByRef F04_UP_Flg As Boolean)
        F04_New_Sheet_Flg = F04_UP_Flg
    End Function

    ''' <summary>
    ''' Returns True only when a TT_サイト用シート row exists for the sheet number and its 新規シートフラグ equals
    ''' 1; a missing row gives False.
    ''' </summary>
    Private Function F04_New_Sheet_UpData_Flg_Get(ByRef Sheet_NO As Integer) As Boolean
        Dim Rs As ADODB.Recordset
        Dim strWork As String
        F04_New_Sheet_UpData_Flg_Get = False
        strWork = " SELECT 新規シートフラグ "
        strWork = strWork & " FROM "
        strWork = strWork & " TT_サイト用シート "
        strWork = strWork & " WHERE"
        strWork = strWork & " サイト用シート名称NO = " & Sheet_NO
        Rs = New ADODB.Recordset
        Rs.Open(strWork, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Rs.RecordCount <> 0 Then
            If Rs.Fields(0).Value = 1 Then
                F04_New_Sheet_UpData_Flg_Get = True
            End If
        End If
        Rs.Close()
        Exit Function
    End Function


    ''' <summary>
    ''' Deletes the sheet named in the combo only after both confirmation dialogs are accepted, and
    ''' returns True in that case. It then removes the sheet from both combos, selects the first
    ''' remaining sheet or reinitialises the screen when none remain, and resets the product's
    ''' calculation and Excel flags.
    ''' </summary>
    Private Function F04_Sheet_Del() As Boolean
        F04_Sheet_Del = False
        Dim WSheetNo As Integer
        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "名称[" & F03_Combo_シート名称.Text & "]のデータを削除します。") = MsgBoxResult.Ok Then
            If EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？") = DialogResult.Yes Then
                'データベースの更新
                F04_Sheet_Del = True
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ' The sheet number comes from F04_Combo_meisyou_NO at the same index as the
                ' visible name, so the two combos must stay parallel.
                WSheetNo = F04_Combo_meisyou_NO.Items.Item(F03_Combo_シート名称.SelectedIndex)
                Call C03製造サイト用.シート削除(WSheetNo)

                'シートコントロールからシートの削除
                F04_Combo_meisyou_NO.Items.RemoveAt(Sentaku_ListIndex)
                F03_Combo_シート名称.Items.RemoveAt(Sentaku_ListIndex)
                Sentaku_ListIndex = -1

                'メニュー起動初期の処理（シート項目の設定）
                If F03_Combo_シート名称.Items.Count <> 0 Then
                    F03_Button_SheetDel_製造サイト.Enabled = False
                    F03_Button_CADGet_製造サイト.Enabled = False
                    F03_Combo_シート名称.SelectedIndex = 0
                Else
                    F03_Combo_シート名称.Enabled = False
                    Call Syokika()
                End If

                ''ｴｺレポ済をクリア
                Call C03製造サイト用.Keisan_Flg_Change(1, Product_Data.Gai_No)
                Call C03製造サイト用.Excel_Flg_Change(0, Product_Data.Gai_No)

                ' A global calculated-product number that still points at this product is cleared
                ' to -1.
                If EcoSysInfo.G_Keisan_Seihin_NO = CShort(Product_Data.Gai_No) Then
                    EcoSysInfo.G_Keisan_Seihin_NO = -1
                End If

                System.Windows.Forms.Cursor.Current = Cursors.Default

            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when the switch may go ahead and False when it is blocked. It acts only when a
    ''' previous sheet was recorded and there are unsaved edits. IntFlg 1 to 4 shows a fixed message
    ''' and always blocks. Any other value asks Yes/No/Cancel: Yes saves, No discards and allows the
    ''' switch, and Cancel blocks it.
    ''' </summary>
    Public Function F04_Sheet_Change_Chk(Optional ByVal IntFlg As Integer = 0) As Boolean
        F04_Sheet_Change_Chk = True
        Dim msgflg As Integer
        Dim TextMsg As String
        TextMsg = String.Empty

        If Len(WSheet(0)) <> 0 Then
            If Update_flg = True Then
                ' Remembers the newly chosen sheet so the save below can restore it afterwards.
                WSheet(1) = F03_Combo_シート名称.SelectedIndex()
                If IntFlg = 1 Then
                    TextMsg = "データが変更されている為、部組切り替えが出来ません。" & vbCr & _
                              "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。"
                ElseIf IntFlg = 2 Then
                    TextMsg = "データが変更されている為、シート切り替えが出来ません。" & vbCr & _
                              "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。"
                ElseIf IntFlg = 3 Then
                    TextMsg = "データが更新されている為、シートの追加が出来ません。" & vbCr & "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。"
                ElseIf IntFlg = 4 Then
                    TextMsg = "データが更新されている為、画面の切替が出来ません。" & vbCr & "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。"
                End If

                If Not TextMsg.Equals("") Then
                    msgflg = EMsg.Eco_MsgBox_Inf(Me, TextMsg.ToString)
                    '20110128 MOD STR
                    F04_Sheet_Change_Chk = False
                    '20110128 MOD END

                Else
                    msgflg = EMsg.Eco_MsgBox_Que_3Button(Me, "データが変更されています。保存しますか？")
                    If msgflg = MsgBoxResult.Yes Then
                        WriteSW = 2

                        F04_Text_WFlg = "1"
                        ' The save must apply to the sheet being left. The combo is set back to
                        ' WSheet(0) before the update click runs and returned to WSheet(1)
                        ' afterwards, with F04_Text_WFlg set to "1" for the duration.
                        F03_Combo_シート名称.SelectedIndex() = WSheet(0)
                        F03_Button_Update_製造サイト_Click()
                        F03_Combo_シート名称.SelectedIndex() = WSheet(1)
                        Call f04_Update_Flg_Off()
                        F04_Text_WFlg = "0"


                    ElseIf msgflg = MsgBoxResult.No Then

                    ElseIf msgflg = MsgBoxResult.Cancel Then
                        F04_Sheet_Change_Chk = False
                        Exit Function
                    End If
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns True when the combo's selection differs from the sheet recorded in WSheet(0).
    ''' </summary>
    Private Function F04_SheetChg_Chk() As Boolean
        If WSheet(0) = F03_Combo_シート名称.SelectedIndex() Then
            F04_SheetChg_Chk = False
        Else
            F04_SheetChg_Chk = True
        End If

    End Function

    Private Function F04_SheetFlg_Off()
        ' -999 never equals a combo index, so F04_SheetChg_Chk returns True after this call.
        WSheet(0) = -999
    End Function

    ''' <summary>
    ''' Records the current index and name so a later change can compare against them or save back
    ''' to them.
    ''' </summary>
    Private Function F04_Sheet_Before_Set()
        WSheet(0) = F03_Combo_シート名称.SelectedIndex
        WSheetNm = F03_Combo_シート名称.Text
    End Function

    ''' <summary>
    ''' For each category 1 to 6 selected by SW, it looks up the category's row r in the allocation
    ''' grid. It then reads X from product-list row r + 7 and SX from product-total row r + 1, both
    ''' in column 1 (category 2 at r = 4 reads list row 11 and total row 5). A category with no row
    ''' gets 0 for both values. Category 7 sets A to 1 whether or not its row is found.
    ''' </summary>
    Public Function F04_Calc_ValGet(ByRef SW As Short)
        Dim WRetRow As Integer, WCriteria As Integer


        '数量計算の為の各項目をセット
        If SW = 0 Or SW = 1 Then
            '１：消費エネルギーＸ０に敢する値を取得
            WCriteria = 1
            WRetRow = F04_Calc_GoodsRow_Sch_Rtn(WCriteria)
            If WRetRow = -1 Then
                WCalc.X0 = 0
                WCalc.SX0 = 0
            Else
                WCalc.X0 = _Nz(F04_Grid_製品一覧.GetData(WRetRow + 7, 1))
                WCalc.SX0 = _Nz(F04_Grid_製品合計.GetData(WRetRow + 1, 1))
            End If
        End If
        If SW = 0 Or SW = 2 Then
            '２：ＬＰＧ 
            WCriteria = 2
            WRetRow = F04_Calc_GoodsRow_Sch_Rtn(WCriteria)
            If WRetRow = -1 Then
                WCalc.X1 = 0
                WCalc.SX1 = 0
            Else
                WCalc.X1 = _Nz(F04_Grid_製品一覧.GetData(WRetRow + 7, 1))
                WCalc.SX1 = _Nz(F04_Grid_製品合計.GetData(WRetRow + 1, 1))
            End If
        End If
        If SW = 0 Or SW = 3 Then
            'BTX
            WCriteria = 3
            WRetRow = F04_Calc_GoodsRow_Sch_Rtn(WCriteria)
            If WRetRow = -1 Then
                WCalc.X2 = 0
                WCalc.SX2 = 0
            Else
                WCalc.X2 = _Nz(F04_Grid_製品一覧.GetData(WRetRow + 7, 1))
                WCalc.SX2 = _Nz(F04_Grid_製品合計.GetData(WRetRow + 1, 1))
            End If
        End If

        If SW = 0 Or SW = 4 Then
            'Chip
            WCriteria = 4
            WRetRow = F04_Calc_GoodsRow_Sch_Rtn(WCriteria)
            If WRetRow = -1 Then
                WCalc.X3 = 0
                WCalc.SX3 = 0
            Else
                WCalc.X3 = _Nz(F04_Grid_製品一覧.GetData(WRetRow + 7, 1))
                WCalc.SX3 = _Nz(F04_Grid_製品合計.GetData(WRetRow + 1, 1))
            End If
        End If

        If SW = 0 Or SW = 5 Then
            'Tip
            WCriteria = 5
            WRetRow = F04_Calc_GoodsRow_Sch_Rtn(WCriteria)
            If WRetRow = -1 Then
                WCalc.X4 = 0
                WCalc.SX4 = 0
            Else
                WCalc.X4 = _Nz(F04_Grid_製品一覧.GetData(WRetRow + 7, 1))
                WCalc.SX4 = _Nz(F04_Grid_製品合計.GetData(WRetRow + 1, 1))
            End If
        End If
        If SW = 0 Or SW = 6 Then
            '電気
            WCriteria = 6
            WRetRow = F04_Calc_GoodsRow_Sch_Rtn(WCriteria)
            If WRetRow = -1 Then
                WCalc.X5 = 0
                WCalc.SX5 = 0
            Else
                WCalc.X5 = _Nz(F04_Grid_製品一覧.GetData(WRetRow + 7, 1))
                WCalc.SX5 = _Nz(F04_Grid_製品合計.GetData(WRetRow + 1, 1))
            End If
        End If

        If SW = 0 Or SW = 7 Then
            WCriteria = 7
            WRetRow = F04_Calc_GoodsRow_Sch_Rtn(WCriteria)
            If WRetRow = -1 Then
                WCalc.A = 1
            Else
                WCalc.A = 1
            End If
        End If

    End Function

    ''' <summary>
    ''' Scans from row 0 and returns the first row whose column 3 equals the category, or -1 when
    ''' none does; with Option Strict Off the cell value is converted for the comparison.
    ''' </summary>
    Private Function F04_Calc_GoodsRow_Sch_Rtn(ByRef WCriteria As Integer) As Integer
        Dim i As Integer
        F04_Calc_GoodsRow_Sch_Rtn = -1
        For i = 0 To F04_Grid_配分一覧.Rows.Count - 1
            If WCriteria = F04_Grid_配分一覧.GetData(i, 3) Then
                F04_Calc_GoodsRow_Sch_Rtn = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Resets the six header text boxes to a white background (OLE colour &amp;HFFFFFF).
    ''' </summary>
    Private Function F04_Red_Back_Cancel()


        F03_Text_実施者.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        F03_Text_記入完了日.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        F03_Text_報告場所.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        F03_Text_調査年度.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        F03_Text_開始月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        F03_Text_終了月.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

    End Function

    ''' <summary>
    ''' Each row in range computes column6 * Xk / SXk / X0 * A, where k is the category in column
    ''' 13. Column 7 is set to 0 whenever SXk or X0 is zero, so no division by zero occurs. For
    ''' example, category 2 with input 100, X1 = 50, SX1 = 200, X0 = 10 and A = 1 gives 100 * 50 /
    ''' 200 / 10 = 2.5. A category outside 1 to 6 leaves column 7 as it was.
    ''' </summary>
    Private Function F04_Calc_Calculate(ByRef WGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef RowSW As Integer)
        Dim i As Integer
        Dim WData As Object
        Dim Sp0 As Integer, Sp1 As Short

        Dim D6 As Double
        Dim D5 As Double
        Dim D4 As Double
        Dim D9 As Double
        Dim D8 As Double
        Dim D7 As Double
        Dim D10 As Double
        Dim X4 As Double       'Tip
        Dim X5 As Double        '電気
        Dim D11 As Double

        With WGrid
            ' RowSW -1 covers rows 1 to the last row, skipping header row 0; any other value
            ' limits the loop to that single row.
            If RowSW = -1 Then
                Sp0 = 1
                Sp1 = .Rows.Count - 1
            Else
                Sp0 = RowSW
                Sp1 = RowSW
            End If

            For i = Sp0 To Sp1
                WData = .GetData(i, 13)
                If WData = "1" Then   '消費ｴﾈﾙｷﾞｰ
                    If WCalc.SX0 = 0 Or WCalc.X0 = 0 Then
                        .SetData(i, 7, 0)
                    Else
                        WData = .GetData(i, 6)
                        WData = _Nz(WData)
                        D4 = WCalc.X0
                        D7 = WCalc.SX0
                        D10 = WCalc.A
                        ' Because X0 is both multiplied and divided here, category 1 reduces to
                        ' input / SX0 * A.
                        .SetData(i, 7, _Nz(WData) * D4 / D7 / D4 * D10)
                    End If

                ElseIf WData = "2" Then  '//ＬＰＧ
                    If WCalc.SX1 = 0 Or WCalc.X0 = 0 Then
                        .SetData(i, 7, 0)
                    Else
                        WData = .GetData(i, 6)
                        WData = _Nz(WData)
                        D4 = WCalc.X0
                        D5 = WCalc.X1
                        D8 = WCalc.SX1
                        D10 = WCalc.A
                        .SetData(i, 7, _Nz(WData) * D5 / D8 / D4 * D10)
                    End If

                ElseIf WData = "3" Then  '//ＢTX
                    If WCalc.SX2 = 0 Or WCalc.X0 = 0 Then
                        .SetData(i, 7, 0)
                    Else
                        WData = .GetData(i, 6)
                        WData = _Nz(WData)
                        D4 = WCalc.X0
                        D6 = WCalc.X2
                        D9 = WCalc.SX2
                        D10 = WCalc.A
                        .SetData(i, 7, _Nz(WData) * D6 / D9 / D4 * D10)
                    End If

                ElseIf WData = "4" Then  '//Chip
                    If WCalc.SX3 = 0 Or WCalc.X0 = 0 Then
                        .SetData(i, 7, 0)
                    Else
                        WData = .GetData(i, 6)
                        WData = _Nz(WData)
                        D4 = WCalc.X0
                        D11 = WCalc.X3
                        D8 = WCalc.SX3
                        D10 = WCalc.A
                        .SetData(i, 7, _Nz(WData) * D11 / D8 / D4 * D10)
                    End If

                ElseIf WData = "5" Then    '//Tip
                    If WCalc.SX4 = 0 Or WCalc.X0 = 0 Then
                        .SetData(i, 7, 0)
                    Else
                        WData = .GetData(i, 6)
                        WData = _Nz(WData)
                        D4 = WCalc.X0
                        X4 = WCalc.X4
                        D7 = WCalc.SX4
                        D10 = WCalc.A
                        .SetData(i, 7, _Nz(WData) * X4 / D7 / D4 * D10)
                    End If

                ElseIf WData = "6" Then  '//消費電気量　　'20120409 Add
                    If WCalc.SX5 = 0 Or WCalc.X0 = 0 Then
                        .SetData(i, 7, 0)
                    Else
                        WData = .GetData(i, 6)
                        WData = _Nz(WData)
                        D4 = WCalc.X0
                        X5 = WCalc.X5
                        D8 = WCalc.SX5
                        ' Unlike the other categories, category 6 does not multiply by A.
                        .SetData(i, 7, _Nz(WData) * X5 / D8 / D4)
                    End If

                End If


                ' Column 14 holds the numeric value of column 7, or "" when column 7 is not
                ' numeric. It is refreshed for every row in range, including rows whose category
                ' matched no branch.
                If IsNumeric(.GetData(i, 7)) = True Then
                    .SetData(i, 14, Val(.GetData(i, 7)))
                Else
                    .SetData(i, 14, "")
                End If

            Next
        End With
    End Function

    ''' <summary>
    ''' Recalculates a single row using whatever values WCalc already holds; F04_Calc_ValGet is not
    ''' called first.
    ''' </summary>
    Public Function F04_Calc_OneRow_Requery(ByRef WGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef WRow As Integer)
        Call F04_Calc_Calculate(WGrid, WRow)
    End Function


End Class
