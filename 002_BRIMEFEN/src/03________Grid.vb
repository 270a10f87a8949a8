' Handles the buttons on the manufacturing-site sheet control that insert and delete rows and
' columns in its grids, delete the sheet and save it. Column operations work on F04_Grid_製品一覧 and
' keep F04_Grid_Sehin_N_S_6 in step with it. Row 1 of 製品一覧 holds a "1" marker for the selected
' column, and row 0 holds sequence numbers that are rebuilt after every change. Row insertion
' picks its target grid from F04_Text_Flg and uses offsets for the matching rows: 7 in 製品一覧 and 1
' in 製品合計. Each edit runs with redraw off, then resizes, rechecks and recalculates the grids and
' restores the selection; the save button runs the checks, asks for confirmation and writes the
' sheet and its grids through C03製造サイト用.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports JRO
Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

#Region "イベント宣言"
#End Region


#Region "メンバー変数"
    ''製品ﾏｽﾀの物量投入品目Noの指定列 20070531
    ''エラーチェック用フラグ20070531
#End Region

#Region "自動生成"
#End Region

#Region "排出ボタン"
#Region "行削除"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Button_LineDel_T_製造サイト_Click()
    ''' 
    ''' <para>機能:行削除ボタン</para>
    ''' <para>説明:</para>
    ''' <para>備考:</para>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ----------------------------------------------------------------------------- 
    Private Sub F03_Button_Linedel_T_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineDel_T_製造サイト.Click
        ' Deletes every column of 製品一覧 whose row-1 cell is "1", along with the same column of
        ' F04_Grid_Sehin_N_S_6. It then renumbers, rechecks and recalculates, and moves the marker
        ' to the column that slid into the first deleted position.
        Dim MinTemp As Integer
        MinTemp = F04_Grid_製品一覧.Row
        Dim Sentaku_Col As Integer
        Dim Del_Col As Integer

        ' -1 means no column is marked; the scan stops at the first "1" it finds in row 1, which
        ' is the marker row.
        Sentaku_Col = -1
        For i_Col As Integer = 1 To F04_Grid_製品一覧.Cols.Count - 1
            ' With Option Strict Off, the cell object is compared to the string "1" by late
            ' binding.
            If F04_Grid_製品一覧.GetData(1, i_Col) = "1" Then
                Sentaku_Col = i_Col
                Exit For
            End If
        Next
        ' The last column is the trailing column whose header is blanked below, so a marker there
        ' ends the click without deleting anything.
        If Sentaku_Col = F04_Grid_製品一覧.Cols.Count - 1 Then
            Exit Sub
        End If
        If Sentaku_Col = -1 Then
            Call EMsg.Eco_MsgBox_Cri("削除する列を選択して下さい。")
            Exit Sub
        End If
        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された列を削除します。よろしいですか？") <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        ' Redraw stays off while columns are shifted and is turned back on at the end, so the
        ' grids repaint once.
        F04_Grid_製品一覧.Redraw = False
        F04_Grid_Sehin_N_S_6.Redraw = False

        ' Del_Col advances only when the current column is kept. After a deletion the next column
        ' has moved into the same index, so it is tested without advancing. The bound is read
        ' again on each pass because the column count shrinks. Example: with columns 0 to 6 and
        ' columns 2 and 3 marked, column 2 is removed, the old column 3 arrives at index 2 and is
        ' removed too, and five columns remain.
        Del_Col = 1
        Do While Del_Col <= F04_Grid_製品一覧.Cols.Count - 2
            If F04_Grid_製品一覧.GetData(1, Del_Col) = "1" Then
                ' Each column from Del_Col to the second-to-last takes the data of rows 1 onward
                ' and the width of its right neighbour; row 0 is left for the renumbering below.
                For i_ColL As Integer = Del_Col To F04_Grid_製品一覧.Cols.Count - 2
                    For i_RowL As Integer = 1 To F04_Grid_製品一覧.Rows.Count - 1 Step 1
                        F04_Grid_製品一覧.SetData(i_RowL, i_ColL, F04_Grid_製品一覧.GetData(i_RowL, i_ColL + 1))
                    Next
                    F04_Grid_製品一覧.Cols(i_ColL).Width = F04_Grid_製品一覧.Cols(i_ColL + 1).Width
                Next
                ' Only row 1 of F04_Grid_Sehin_N_S_6 is shifted, which keeps its row-1 values
                ' aligned with the columns of 製品一覧.
                For i_ColL As Integer = Del_Col To F04_Grid_Sehin_N_S_6.Cols.Count - 2
                    F04_Grid_Sehin_N_S_6.SetData(1, i_ColL, F04_Grid_Sehin_N_S_6.GetData(1, i_ColL + 1))
                Next

                ' Dropping the last column discards the duplicate left behind by the shift; both
                ' grids shrink together so their column indexes keep matching.
                F04_Grid_製品一覧.Cols.Count = F04_Grid_製品一覧.Cols.Count - 1
                F04_Grid_Sehin_N_S_6.Cols.Count = F04_Grid_Sehin_N_S_6.Cols.Count - 1
            Else
                Del_Col = Del_Col + 1
            End If
        Loop
        '項目別No
        For i_Col As Integer = 1 To F04_Grid_製品一覧.Cols.Count - 2
            ' Row 0 receives 1, 2, 3 and so on across the data columns, and the trailing column
            ' gets an empty header.
            F04_Grid_製品一覧.SetData(0, i_Col, i_Col)

            CLS_03_グリット属性.Grid_属性変更(Me.F04_Grid_製品一覧, 0, i_Col, 0, i_Col, "無色Center", 0)
        Next
        F04_Grid_製品一覧.SetData(0, F04_Grid_製品一覧.Cols.Count - 1, "")
        ' Sizing is redone only at the two positions the shift changed: the selected index, which
        ' now holds a different column, and the new trailing column.
        F04_Grid_HeightWidth_Set(4, 0, True, Sentaku_Col)
        F04_Grid_HeightWidth_Set(6, 0, True, Sentaku_Col)
        F04_Grid_HeightWidth_Set(4, 0, True, F04_Grid_製品一覧.Cols.Count - 1)
        F04_Grid_HeightWidth_Set(6, 0, True, F04_Grid_製品一覧.Cols.Count - 1)

        ' The change flag set here is the one that the save and sheet-delete handlers clear with
        ' f04_Update_Flg_Off.
        f04_Update_Flg_On()


        ' Every remaining column is checked again. Then 製品一覧 rows from 7 to the second-to-last are
        ' requeried; 7 is the same offset row insertion uses for rows matching 配分一覧.
        For i_Col As Integer = 1 To F04_Grid_製品一覧.Cols.Count - 1
            Call F04_Seihin_Grid_Chk(i_Col)
        Next

        For i_Row As Integer = 7 To F04_Grid_製品一覧.Rows.Count - 2
            Call F04_DHDetail_Requery(i_Row)
        Next i_Row
        Call F04_Calc_All_Requery(0, -1)
        Call F04_Grid_Select_Release(4)
        Call F04_Grid_Select_Release(6)


        ' The marker row is rebuilt so that only Sentaku_Col holds "1". That index now holds the
        ' column to the right of the removed one, so a second click deletes it.
        For i_Col As Integer = 1 To F04_Grid_製品一覧.Cols.Count - 1
            If i_Col = Sentaku_Col Then
                F04_Grid_製品一覧.SetData(1, i_Col, "1")
            Else
                F04_Grid_製品一覧.SetData(1, i_Col, "")
            End If
        Next
        F04_Grid_製品一覧.Redraw = True
        F04_Grid_Sehin_N_S_6.Redraw = True
    End Sub
#End Region

    ''' <summary>
    ''' When focus reaches any of these buttons, the active grid number is set to -1 through
    ''' Active_Grid_No_Set before the click handler runs.
    ''' </summary>
    Private Sub F03_Button_Linedel_T_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineDel_T_製造サイト.Enter
        Call Active_Grid_No_Set(-1)
    End Sub

#Region "行挿入"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  Button_Lineins_製造サイト_Click()
    ''' 
    ''' <para>機能:行挿入ボタン</para>
    ''' <para>説明:</para>
    ''' <para>備考:</para>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ----------------------------------------------------------------------------- 
    Private Sub F03_Button_Lineins_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineIns_製造サイト.Click
        ' F04_Text_Flg picks the target grid: "1" is 配分一覧 with matching rows in 製品一覧 and 製品合計, "2"
        ' is サイト消耗Grid, and "3" is サイト排出Grid. Any other value only shows the selection message.
        Dim i_Row As Integer
        Select Case F04_Text_Flg
            Case "1"
                ' Sentaku_Row is state shared outside this method. Here it takes the first
                ' selected row of 配分一覧; the search starts at row 0 because that grid numbers row 0
                ' as its first data row.
                Sentaku_Row = -1
                For i_Row = 0 To F04_Grid_配分一覧.Rows.Count - 1
                    If F04_Grid_配分一覧.Rows(i_Row).Selected Then
                        Sentaku_Row = i_Row
                        Exit For
                    End If
                Next
                If Sentaku_Row = -1 Then
                    Call EMsg.Eco_MsgBox_Cri("挿入する行を選択して下さい。")
                    Exit Sub
                End If
                ' F04_GridRow_Chk can stop the insertion before anything changes.
                If Not F04_GridRow_Chk(Me.F04_Grid_配分一覧, 1) Then Exit Sub
                F04_Grid_配分一覧.Redraw = False
                F04_Grid_製品一覧.Redraw = False
                F04_Grid_製品合計.Redraw = False
                F04_Grid_Sehin_N_S_6.Redraw = False

                ' The new row goes in at the selected index, so the selected row moves down one.
                ' The matching row is 7 further down in 製品一覧 and 1 further down in 製品合計. For
                ' example, selecting row 2 inserts at rows 2, 9 and 3.
                F04_Grid_配分一覧.AddItem("", Sentaku_Row)
                F04_Grid_製品一覧.AddItem("", Sentaku_Row + 7)
                F04_Grid_製品合計.AddItem("", Sentaku_Row + 1)

                '行No設定
                For i_Row = 0 To F04_Grid_配分一覧.Rows.Count - 2
                    ' Column 0 is renumbered from 1 for every row except the last, which stays
                    ' unnumbered.
                    F04_Grid_配分一覧.SetData(i_Row, 0, i_Row + 1)
                Next

                F04_Grid_HeightWidth_Set(1, 1, False, -1)
                F04_Grid_HeightWidth_Set(4, 1, False, -1)
                F04_Grid_HeightWidth_Set(5, 1, False, -1)

                For i_Row = 0 To F04_Grid_配分一覧.Rows.Count - 1
                    Call F04_Haibun_Grid_Chk(i_Row)
                Next
                Call F04_Grid_Select_Release(0)

                ' The blank row just inserted is reselected in all three grids, at the same
                ' offsets used to insert it.
                F04_Grid_配分一覧.Rows(Sentaku_Row).Selected = True
                F04_Grid_製品一覧.Rows(Sentaku_Row + 7).Selected = True
                F04_Grid_製品合計.Rows(Sentaku_Row + 1).Selected = True
                F04_Grid_配分一覧.Redraw = True
                F04_Grid_製品一覧.Redraw = True
                F04_Grid_製品合計.Redraw = True
                F04_Grid_Sehin_N_S_6.Redraw = True
            Case "2"
                '消耗
                Sentaku_Row = -1
                ' Row 0 of サイト消耗Grid is a header, so the search starts at row 1 and the number
                ' written to column 0 equals the row index.
                For i_Row = 1 To Me.F03_サイト消耗Grid.Rows.Count - 1
                    If F03_サイト消耗Grid.Rows(i_Row).Selected Then
                        Sentaku_Row = i_Row
                        Exit For
                    End If
                Next
                If Sentaku_Row = -1 Then
                    Call EMsg.Eco_MsgBox_Cri("挿入する行を選択して下さい。")
                    Exit Sub
                End If
                If Not F04_GridRow_Chk(Me.F03_サイト消耗Grid, 1) Then Exit Sub
                F03_サイト消耗Grid.Redraw = False

                F03_サイト消耗Grid.AddItem("", Sentaku_Row)

                '行No設定
                For i_Row = 1 To Me.F03_サイト消耗Grid.Rows.Count - 2
                    F03_サイト消耗Grid.SetData(i_Row, 0, i_Row)
                Next
                F04_Grid_HeightWidth_Set(2, 1, False, -1)
                For i_Row = 1 To Me.F03_サイト消耗Grid.Rows.Count - 1
                    Call F04_SH_Grid_Chk(Me.F03_サイト消耗Grid, i_Row)
                Next
                Call F04_Grid_Select_Release(0)
                F03_サイト消耗Grid.Rows(Sentaku_Row).Selected = True
                F03_サイト消耗Grid.Redraw = True
            Case "3"
                '排出
                Sentaku_Row = -1
                ' These are the same steps as the consumable case, applied to the discharge grid
                ' with sizing number 3.
                For i_Row = 1 To Me.F03_サイト排出Grid.Rows.Count - 1
                    If F03_サイト排出Grid.Rows(i_Row).Selected Then
                        Sentaku_Row = i_Row
                        Exit For
                    End If
                Next
                If Sentaku_Row = -1 Then
                    Call EMsg.Eco_MsgBox_Cri("挿入する行を選択して下さい。")
                    Exit Sub
                End If
                If Not F04_GridRow_Chk(Me.F03_サイト排出Grid, 1) Then Exit Sub
                F03_サイト排出Grid.Redraw = False

                F03_サイト排出Grid.AddItem("", Sentaku_Row)
                '行No設定
                For i_Row = 1 To Me.F03_サイト排出Grid.Rows.Count - 2
                    F03_サイト排出Grid.SetData(i_Row, 0, i_Row)
                Next
                F04_Grid_HeightWidth_Set(3, 1, False, -1)
                For i_Row = 1 To Me.F03_サイト排出Grid.Rows.Count - 1
                    Call F04_SH_Grid_Chk(Me.F03_サイト排出Grid, i_Row)
                Next
                Call F04_Grid_Select_Release(0)
                F03_サイト排出Grid.Rows(Sentaku_Row).Selected = True
                F03_サイト排出Grid.Redraw = True
            Case Else
                Call EMsg.Eco_MsgBox_Cri("挿入する行を選択して下さい。")
        End Select
    End Sub
#End Region

    Private Sub F03_Button_Lineins_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineIns_製造サイト.Enter
        Call Active_Grid_No_Set(-1)
    End Sub

#Region "列挿入"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  Button_Lineins_T_製造サイト_Click()
    ''' 
    ''' <para>機能:列挿入ボタン</para>
    ''' <para>説明:</para>
    ''' <para>備考:</para>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ----------------------------------------------------------------------------- 
    Private Sub F03_Button_Lineins_T_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineIns_T_製造サイト.Click
        ' Inserts an empty column at the marked column of 製品一覧 and F04_Grid_Sehin_N_S_6 by moving
        ' that column and every column to its right one place right.
        Dim i_col As Integer
        Dim Sentaku_col As Integer
        Dim i_Row As Integer
        Dim MinTemp As Integer
        MinTemp = F04_Grid_製品一覧.Row
        Sentaku_col = -1
        For i_col = 1 To F04_Grid_製品一覧.Cols.Count - 1
            If F04_Grid_製品一覧.GetData(1, i_col) = "1" Then
                Sentaku_col = i_col
                Exit For
            End If
        Next

        ' Unlike deletion, this accepts a marker on the trailing column and asks for no
        ' confirmation.
        If Sentaku_col = -1 Then
            Call EMsg.Eco_MsgBox_Cri("挿入する列を選択して下さい。")
            Exit Sub
        End If

        F04_Grid_製品一覧.Redraw = False
        F04_Grid_Sehin_N_S_6.Redraw = False
        ' Both grids grow by one column first, so the shift has a free column at the end.
        F04_Grid_製品一覧.Cols.Count = F04_Grid_製品一覧.Cols.Count + 1
        F04_Grid_Sehin_N_S_6.Cols.Count = F04_Grid_Sehin_N_S_6.Cols.Count + 1

        ' The copy runs from right to left, so each column reaches its right neighbour before
        ' being overwritten. Example: columns 0 to 4 with column 2 marked become 0 to 5; data
        ' moves from 4 to 5, 3 to 4 and 2 to 3, and column 2 is then cleared.
        For i_col = F04_Grid_製品一覧.Cols.Count - 2 To Sentaku_col Step -1
            For i_Row = 0 To F04_Grid_製品一覧.Rows.Count - 1
                F04_Grid_製品一覧.SetData(i_Row, i_col + 1, F04_Grid_製品一覧.GetData(i_Row, i_col))
            Next
            ' Every row of F04_Grid_Sehin_N_S_6 moves here, with the bound taken from that grid's
            ' own row count.
            For i_Row = 0 To F04_Grid_Sehin_N_S_6.Rows.Count - 1
                F04_Grid_Sehin_N_S_6.SetData(i_Row, i_col + 1, F04_Grid_Sehin_N_S_6.GetData(i_Row, i_col))
            Next
            F04_Grid_製品一覧.Cols(i_col + 1).Width = F04_Grid_製品一覧.Cols(i_col).Width
            F04_Grid_製品一覧.Cols(i_col + 1).Width = F04_Grid_製品一覧.Cols(i_col).Width
        Next
        ' Clearing the whole column blanks its header and marker cells as well; both are rewritten
        ' below.
        For i_Row = 0 To F04_Grid_製品一覧.Rows.Count - 1
            F04_Grid_製品一覧.SetData(i_Row, Sentaku_col, "")
        Next

        '商品Noをクリア
        F04_Grid_Sehin_N_S_6.SetData(1, Sentaku_col, "")

        '項目別No
        For i_col = 1 To F04_Grid_製品一覧.Cols.Count - 2
            F04_Grid_製品一覧.SetData(0, i_col, i_col)

            CLS_03_グリット属性.Grid_属性変更(Me.F04_Grid_製品一覧, 0, i_col, 0, i_col, "無色Center", 0)
        Next
        F04_Grid_製品一覧.SetData(0, F04_Grid_製品一覧.Cols.Count - 1, "")
        F04_Grid_HeightWidth_Set(4, 0, True, Sentaku_col)
        F04_Grid_HeightWidth_Set(6, 0, True, Sentaku_col)
        F04_Grid_HeightWidth_Set(4, 0, True, F04_Grid_製品一覧.Cols.Count - 1)
        F04_Grid_HeightWidth_Set(6, 0, True, F04_Grid_製品一覧.Cols.Count - 1)


        For i_col = 1 To F04_Grid_製品一覧.Cols.Count - 1
            Call F04_Seihin_Grid_Chk(i_col)
        Next

        ' These are the same recheck, requery and recalculation steps as in column deletion.
        For i_Row = 7 To F04_Grid_製品一覧.Rows.Count - 2
            Call F04_DHDetail_Requery(i_Row)
        Next i_Row
        Call F04_Calc_All_Requery(0, -1)
        Call F04_Grid_Select_Release(4)
        ' The inserted column is selected in both grids and given the "1" marker, so the next
        ' column operation targets it.
        F04_Grid_製品一覧.Cols(Sentaku_col).Selected = True
        F04_Grid_Sehin_N_S_6.Cols(Sentaku_col).Selected = True
        For i_col = 1 To F04_Grid_製品一覧.Cols.Count - 1
            If i_col = Sentaku_col Then
                F04_Grid_製品一覧.SetData(1, i_col, "1")
            Else
                F04_Grid_製品一覧.SetData(1, i_col, "")
            End If
        Next
        F04_Grid_製品一覧.Redraw = True
        F04_Grid_Sehin_N_S_6.Redraw = True
    End Sub
#End Region


    Private Sub F03_Button_Lineins_T_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineIns_T_製造サイト.Enter
        Call Active_Grid_No_Set(-1)
    End Sub

#Region "ｼｰﾄ追加"
    Private Sub F03_Button_Sheetadd_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetAdd_製造サイト.Enter
        Call Active_Grid_No_Set(-1)
    End Sub
#End Region

#Region "ｼｰﾄ削除"
    ''****************************************************************
    'シート削除：ボタン
    ''****************************************************************
    Private Sub F03_Button_Sheetdel_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetDel_製造サイト.Click
        ' Only when F04_Sheet_Del returns True is the change flag cleared and SheetDelete raised
        ' with the name shown in F03_Combo_シート名称.
        If F04_Sheet_Del() = True Then
            f04_Update_Flg_Off()
            RaiseEvent SheetDelete(F03_Combo_シート名称.Text)
        End If
    End Sub
#End Region

    Private Sub F03_Button_Sheetdel_製造サイト_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetDel_製造サイト.Enter
        Call Active_Grid_No_Set(-1)
    End Sub


  
#Region "更新"
    ''****************************************************************
    ''更新ﾎﾞﾀﾝ（総出力）
    ''****************************************************************
    Private Sub F03_Button_Update_製造サイト_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_UpDate_製造サイト.Click
        ' ScreenLock brackets the save: it is raised with False before the work and with True
        ' after, including when the save exits early.
        RaiseEvent ScreenLock(False)
        Call F03_Button_Update_製造サイト_Click()
        RaiseEvent ScreenLock(True)
    End Sub
    Private Function F03_Button_Update_製造サイト_Click() As Object
        ' OK_Flg starts at 1 and drops to 0 if the title check or the grid check fails, or if the
        ' grids are all short of rows. It is passed to F04_TT_サイト用シート_Update, and the save
        ' continues either way.
        Dim OK_Flg As Integer
        Dim ChkSw_Flg As Boolean ''チェック用フラグ 20070511

        ' The control stays disabled until the save completes or ends early.
        Me.Enabled = False
        ' If F04_SheetFlg_Rtn returns 0, the control is re-enabled and the method leaves before
        ' any check or write.
        If F04_SheetFlg_Rtn() = 0 Then Me.Enabled = True : GoTo EventExitSub
        OK_Flg = 1
        If Kisei_Title() = False Then
            OK_Flg = 0
        End If

        If F04_ALL_Grid_Chk() = False Then
            OK_Flg = 0
        End If

        ' OK_Flg drops here only when all four grids are below their limits; a single grid with
        ' enough rows keeps it at 1.
        If F04_Grid_配分一覧.Rows.Count < 2 And F04_Grid_製品一覧.Rows.Count < 3 And F03_サイト消耗Grid.Rows.Count < 2 And F03_サイト排出Grid.Rows.Count < 2 Then
            OK_Flg = 0
        End If

        ' The change flag is set before the confirmation, so it stays on if the user cancels.
        f04_Update_Flg_On()

        ChkSw_Flg = False ''' 20070511

        ' WriteSW = 2 skips the confirmation and is reset to 0, so it applies to one save only.
        ' ChkSw_Flg then stays False and no completion message appears.
        If WriteSW = 2 Then
            WriteSW = 0
        Else
            If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "シートデータを更新します。よろしいですか？") <> MsgBoxResult.Ok Then ''20070509''''
                Me.Enabled = True
                GoTo EventExitSub
            End If
            ChkSw_Flg = True ''' 20070511
        End If


        ''マウスポインターを砂時計にする
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The writes run in order: the sheet record first, then items, goods and detail, then the
        ' consumable grid (0) and the discharge grid (1) through F04_Shin_Update.
        Call C03製造サイト用.F04_TT_サイト用シート_Update(OK_Flg, Me)

        Call C03製造サイト用.F04_DHKoumoku_Update(Me)
        Call C03製造サイト用.F04_DHGoods_Update(Me)
        Call C03製造サイト用.F04_DHDetail_Update(Me)
        '排出
        Call C03製造サイト用.F04_Shin_Update(Me.F03_サイト消耗Grid, 0, Me)
        Call C03製造サイト用.F04_Shin_Update(Me.F03_サイト排出Grid, 1, Me)

        f04_Update_Flg_Off()

        ''計算フラグをＯＮにする
        Call C03製造サイト用.Keisan_Flg_Change(1, Product_Data.Gai_No)
        ''更新フラグ(外部送信フラグ)をOFFにする
        Call C03製造サイト用.Excel_Flg_Change(0, Product_Data.Gai_No)

        '''      計算中の製品No=更新が行われた製品NO 20070901 ''''
        If EcoSysInfo.G_Keisan_Seihin_NO = Product_Data.Gai_No Then
            EcoSysInfo.G_Keisan_Seihin_NO = -1
        End If


        ' The completion message appears only for a save the user confirmed.
        If ChkSw_Flg Then ''' 20070511
            Call EMsg.Eco_MsgBox_Inf(Me, "更新しました。")
        End If
        Me.Enabled = True

        ''マウスポインターを元に戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

' Both early exits re-enable the control before jumping here; the wait cursor is set only after
' them, so neither exit leaves it showing.
EventExitSub:
    End Function

#End Region
#End Region

End Class
