' Event handlers that keep four C1FlexGrid grids on this control working in step: F04_Grid_製品一覧
' takes numeric input, F04_Grid_Sehin_N_S_6 takes text input, F04_Grid_製品合計 is read-only, and
' F04_Grid_配分一覧 drives row selection. A row i of 配分一覧 is always mirrored to row i + 7 of 製品一覧 and
' row i + 1 of 製品合計, both in the click handlers and while dragging. The form-level fields
' G_Shift_Start_Row and G_Select_Col hold the last clicked row and column between events, and
' F04_Grid_Sehin_N_S_MouseDown_Flg tells MouseMove whether a drag selection started on a row
' header. Accepted edits call f04_Update_Flg_On, and edits in the last column call Int_Col to grow
' the grids, followed by F04_Grid_HeightWidth_Set to resize them.
Option Strict Off
Option Explicit On
Imports stdole
Imports System.Drawing.Font
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

    '---------------------------------------------------------------------
    '   機能      :入力チェック
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_製品一覧_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F04_Grid_製品一覧.ValidateEdit
        '2019 3/13 伝票Enterキーで初期化前にV.Textされるため暫定1111111111111
        F04_Grid_製品一覧.Editor.Text = Replace(F04_Grid_製品一覧.Editor.Text, vbCrLf, "")
        '-------------------------
        If eventArgs.Row >= 6 Then
            ' From row 6 down the cells hold numbers, so non-numeric text is rejected here before
            ' any other check runs; empty text passes, since clearing a cell is allowed.
            If IsNumeric(F04_Grid_製品一覧.Editor.Text) = False Then
                If F04_Grid_製品一覧.Editor.Text <> "" Then
                    '入力値がエラーの為、初期化
                    Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                    ' The editor text is put back to the value already stored in the cell instead
                    ' of cancelling the edit, so the user leaves the cell with the old value and
                    ' no further checks run.
                    F04_Grid_製品一覧.Editor.Text = F04_Grid_製品一覧.GetData(eventArgs.Row, eventArgs.Col)
                    Exit Sub
                End If
            End If
        End If
        ' Flg records whether a column was appended below, which decides how the sizing calls
        ' treat grids 4 and 6.
        Dim Flg As Boolean

        'データチェックあり
        '初期の場合は、処理を行わない
        'Changed値と同じ場合は、画面表示Format変更
        If F04_Grid_製品一覧.GetData(eventArgs.Row, eventArgs.Col) IsNot Nothing AndAlso _
                F04_Grid_製品一覧.Editor.Text = F04_Grid_製品一覧.GetData(eventArgs.Row, eventArgs.Col).ToString Then
            ' The text is unchanged, so only numeric rows are reformatted for display; the update
            ' flag is not set and no row or column is added.
            If eventArgs.Row >= 6 Then

                If IsNumeric(F04_Grid_製品一覧.GetData(eventArgs.Row, eventArgs.Col)) = True Then
                    ' A null cell never reaches this point, because the AndAlso above stops before
                    ' calling ToString on Nothing.
                    F04_Grid_製品一覧.Editor.Text = Format_Number(F04_Grid_製品一覧.GetData(eventArgs.Row, eventArgs.Col).ToString)
                End If
            End If
            Exit Sub
        End If

        '前の行に値が入力されていない
        If eventArgs.Row >= 5 Then
            ' An empty entry in row 5 or below skips the range check and the grid growth, but it
            ' still falls through to set the update flag.
            If F04_Grid_製品一覧.Editor.Text <> "" Then

                '行6以降
                If eventArgs.Row >= 6 Then
                    '数値チェック
                    If IsNumeric(F04_Grid_製品一覧.Editor.Text) = False Then

                        '数値以外が入力された場合の処理
                        Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                        eventArgs.Cancel = True
                        Exit Sub
                    Else
                        ' The value must lie strictly between Juryo_Min and Juryo_Max; with limits
                        ' of 0 and 1000, an entry of 0 or 1000 is cancelled and 999.5 is accepted.
                        ' Setting Cancel keeps the editor open on the bad value.
                        If CDbl(F04_Grid_製品一覧.Editor.Text) <= EcoItemInfo.G_Seihin_Len.Data.Juryo_Min Then
                            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                        If CDbl(F04_Grid_製品一覧.Editor.Text) >= EcoItemInfo.G_Seihin_Len.Data.Juryo_Max Then
                            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                    End If
                    ' Only values that passed the range check are reformatted, and this happens
                    ' before any row or column is added.
                    F04_Grid_製品一覧.Editor.Text = Format_Number(F04_Grid_製品一覧.Editor.Text)

                End If

                '追加行の追加
                If eventArgs.Row = F04_Grid_製品一覧.Rows.Count - 1 Then
                    ' An entry in the bottom row makes Int_Row_D add a row, so there is always an
                    ' empty row left to type into.
                    Int_Row_D()
                End If

                Flg = False

                '列の追加(最終行でTab)
                If eventArgs.Col = F04_Grid_製品一覧.Cols.Count - 1 Then
                    ' An entry in the last column appends a column to this grid, so input can keep
                    ' moving to the right.
                    Int_Col(F04_Grid_製品一覧)
                    Flg = True
                End If

                ' Sizing is reapplied to grids 1 and 5 with no column target, whether or not a
                ' column was added.
                F04_Grid_HeightWidth_Set(1, 0, False, -1)
                F04_Grid_HeightWidth_Set(5, 0, False, -1)

                '最終行送りキー押下可能セル数を変更
                If Flg = True Then
                    ' After a column is added, grids 4 and 6 are resized with the new last column
                    ' index, so the key that moves to the end can reach that column.
                    F04_Grid_HeightWidth_Set(4, 0, True, F04_Grid_製品一覧.Cols.Count - 1)
                    F04_Grid_HeightWidth_Set(6, 0, True, F04_Grid_製品一覧.Cols.Count - 1)
                Else
                    F04_Grid_HeightWidth_Set(4, 0, False, -1)
                    F04_Grid_HeightWidth_Set(6, 0, False, -1)
                End If

            End If
            ' The update flag is set for every edit in row 5 or below that reaches here, including
            ' one that cleared a cell.
            f04_Update_Flg_On()
        End If

    End Sub
    '---------------------------------------------------------------------
    '   機能      :編集許可
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_5_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_製品合計.BeforeEdit
        ' Every edit on the totals grid is cancelled, which makes it display-only.
        eventArgs.Cancel = True
    End Sub

    '---------------------------------------------------------------------
    '   機能      :クリック行のチェック
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_5_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles F04_Grid_製品合計.BeforeMouseDown
        ' Clicks on the header row (0) or outside any row (-1) are dropped before they can move
        ' the cursor or selection.
        If F04_Grid_製品合計.MouseRow <= 0 Then
            eventArgs.Cancel = True
        End If
    End Sub

    '---------------------------------------------------------------------
    '   機能      :イベント前スクロールチェック
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_5_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F04_Grid_製品合計.BeforeScroll
        ' While either editable grid has an open editor, any scroll that would move the top row or
        ' left column is cancelled, so the editor stays over the cell it belongs to.
        If F04_Grid_製品一覧.Editor IsNot Nothing Or F04_Grid_Sehin_N_S_6.Editor IsNot Nothing Then

            If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
                eventArgs.Cancel = True
            End If
        End If
    End Sub

    '---------------------------------------------------------------------
    '   機能      :列の幅変更
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_5_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_製品合計.BeforeResizeColumn
        ' Users can never resize columns in the totals grid.
        eventArgs.Cancel = True
    End Sub

    '---------------------------------------------------------------------
    '   機能      :
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_5_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Grid_製品合計.Enter
        ' The number 5 tells the rest of the form that the totals grid has focus.
        Active_Grid_No_Set(5)
    End Sub

    '---------------------------------------------------------------------
    '   機能      :
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_5_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Grid_製品合計.Leave

        ' When G_Grid_IsSelected_All returns anything other than -1 for rows 7 through the last
        ' row, the handler leaves at once and the selection survives losing focus.
        If C03製造サイト用.G_Grid_IsSelected_All(F04_Grid_製品合計, 7, F04_Grid_製品合計.Rows.Count - 1) <> -1 Then Exit Sub

        ' Redraw is switched off while the cursor and selection are reset, so the grid repaints
        ' only once, after the release.
        F04_Grid_製品合計.Redraw = False

        ' Moving the cursor and selection to cell 0,0 leaves nothing highlighted after focus is
        ' lost.
        F04_Grid_製品合計.Row = 0
        F04_Grid_製品合計.RowSel = 0
        F04_Grid_製品合計.Col = 0
        F04_Grid_製品合計.ColSel = 0

        '選択地の解除
        Call F04_Grid_Select_Release(5)

        F04_Grid_製品合計.Redraw = True

    End Sub

    '---------------------------------------------------------------------
    '   機能      :
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_5_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F04_Grid_製品合計.MouseDown

        '選択地の解除
        Call F04_Grid_Select_Release(0)

        ' Every other grid's selection is cleared first, then the cursor follows the mouse, so
        ' only one grid shows a selection at a time.
        F04_Grid_製品合計.Row = F04_Grid_製品合計.MouseRow
        F04_Grid_製品合計.Col = F04_Grid_製品合計.MouseCol

    End Sub

    '---------------------------------------------------------------------
    '   機能      :セル編集後の処理
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_6_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_Sehin_N_S_6.AfterEdit
        '内部色変更
        CLS_03_グリット属性.Grid_属性変更(F04_Grid_Sehin_N_S_6, 1, F04_Grid_Sehin_N_S_6.Cols.Count - 1, 1, F04_Grid_Sehin_N_S_6.Cols.Count - 1, "無色Center", 0)

    End Sub

    '---------------------------------------------------------------------
    '   機能      :編集開始時処理
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_6_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F04_Grid_Sehin_N_S_6.BeforeEdit
        ' Input length is capped at the configured Haibun length by giving this column the shared
        ' tb1 text box as its editor each time an edit starts.
        tb1.MaxLength = EcoItemInfo.G_Site_Len.Data.Haibun
        F04_Grid_Sehin_N_S_6.Cols(eventArgs.Col).Editor = tb1
    End Sub

    '---------------------------------------------------------------------
    '   機能      :イベント前スクロールチェック
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_6_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F04_Grid_Sehin_N_S_6.BeforeScroll
        If F04_Grid_製品一覧.Editor IsNot Nothing Or F04_Grid_Sehin_N_S_6.Editor IsNot Nothing Then

            If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
                eventArgs.Cancel = True
            End If
        End If
    End Sub

    '---------------------------------------------------------------------
    '   機能      :
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_6_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Grid_Sehin_N_S_6.Enter
        Active_Grid_No_Set(6)
    End Sub

    '---------------------------------------------------------------------
    '   機能      :キーが押されたとき
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_6_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F04_Grid_Sehin_N_S_6.KeyDown
        ' Only the Delete key is handled; any other key goes through to the grid unchanged.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then
            Dim Start_Col, End_Col, Start_Row, End_Row As Integer
            Dim Sel_Rev As Boolean
            Dim Col_Rev As Boolean
            Dim i, j As Integer

            ' Row and RowSel may be in either order depending on the drag direction, so they are
            ' sorted into Start_Row and End_Row before the loop.
            If F04_Grid_Sehin_N_S_6.Row < F04_Grid_Sehin_N_S_6.RowSel Then
                Start_Row = F04_Grid_Sehin_N_S_6.Row : End_Row = F04_Grid_Sehin_N_S_6.RowSel : Sel_Rev = True
            Else
                End_Row = F04_Grid_Sehin_N_S_6.Row : Start_Row = F04_Grid_Sehin_N_S_6.RowSel : Sel_Rev = False
            End If
            If F04_Grid_Sehin_N_S_6.Col < F04_Grid_Sehin_N_S_6.ColSel Then
                Start_Col = F04_Grid_Sehin_N_S_6.Col : End_Col = F04_Grid_Sehin_N_S_6.ColSel : Col_Rev = True
            Else
                End_Col = F04_Grid_Sehin_N_S_6.Col : Start_Col = F04_Grid_Sehin_N_S_6.ColSel : Col_Rev = False
            End If

            ' Each bound is clamped to at least 1, so Delete never clears the fixed row 0 or
            ' column 0, even when the selection includes them.
            If Start_Row < 1 Then Start_Row = 1
            If End_Row < 1 Then End_Row = 1
            If Start_Col < 1 Then Start_Col = 1
            If End_Col < 1 Then End_Col = 1

            For i = Start_Row To End_Row
                For j = Start_Col To End_Col
                    ' The update flag is set once per cleared cell; the loop sets it for any
                    ' selection that is at least one cell in size.
                    F04_Grid_Sehin_N_S_6.SetData(i, j, "")
                    f04_Update_Flg_On()
                Next
            Next
        End If
    End Sub

    '---------------------------------------------------------------------
    '   機能      :
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_6_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Grid_Sehin_N_S_6.Leave

        ' If F04_IsSelected_Col reports a selected column in this grid, the handler leaves at once
        ' and the selection stays when focus moves away.
        If F04_IsSelected_Col(1, F04_Grid_Sehin_N_S_6, -1, False) Then Exit Sub

        F04_Grid_Sehin_N_S_6.Redraw = False

        F04_Grid_Sehin_N_S_6.Row = 0
        F04_Grid_Sehin_N_S_6.RowSel = 0
        F04_Grid_Sehin_N_S_6.Col = 0
        F04_Grid_Sehin_N_S_6.ColSel = 0

        '選択地の解除
        Call F04_Grid_Select_Release(6)

        F04_Grid_Sehin_N_S_6.Redraw = True

    End Sub

    '---------------------------------------------------------------------
    '   機能      :
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_6_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F04_Grid_Sehin_N_S_6.MouseDown

        ' Only left clicks change the selection or the cursor.
        If eventArgs.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' Clicking this grid ends any pending line insert or delete by disabling both pairs of
        ' buttons.
        If F03_Button_LineIns_製造サイト.Enabled = True Then
            F03_Button_LineIns_製造サイト.Enabled = False
            F03_Button_LineDel_製造サイト.Enabled = False
        End If
        If F03_Button_LineIns_T_製造サイト.Enabled = True Then
            F03_Button_LineIns_T_製造サイト.Enabled = False
            F03_Button_LineDel_T_製造サイト.Enabled = False
        End If

        '選択地の解除
        Call F04_Grid_Select_Release(0)

        F04_Grid_Sehin_N_S_6.Row = F04_Grid_Sehin_N_S_6.MouseRow
        F04_Grid_Sehin_N_S_6.Col = F04_Grid_Sehin_N_S_6.MouseCol

        ' The product list cursor is moved to row 0 in the clicked column, so both grids point at
        ' the same column.
        F04_Grid_製品一覧.Row = 0
        F04_Grid_製品一覧.Col = F04_Grid_Sehin_N_S_6.Col

    End Sub

    '---------------------------------------------------------------------
    '   機能      :入力チェック
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_6_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F04_Grid_Sehin_N_S_6.ValidateEdit
        '2019 3/13 伝票Enterキーで初期化前にV.Textされるため暫定1111111111111
        F04_Grid_Sehin_N_S_6.Editor.Text = Replace(F04_Grid_Sehin_N_S_6.Editor.Text, vbCrLf, "")
        '-------------------------

        If F04_Grid_Sehin_N_S_6.Editor.Text = F04_Grid_Sehin_N_S_6.GetData(eventArgs.Row, eventArgs.Col) Then
            ' An unchanged value is not treated as an edit, so the grid does not grow and the
            ' update flag is not set.
            Exit Sub
        End If

        'データチェックあり
        '初期の場合は、処理を行わない

        If eventArgs.Col = F04_Grid_Sehin_N_S_6.Cols.Count - 1 Then
            ' An edit in the last column appends a column to the product list. If one column was
            ' added, eventArgs.Col + 1 is its index, which the next calls use to resize grids 4
            ' and 6.
            Int_Col(F04_Grid_製品一覧)
            F04_Grid_HeightWidth_Set(1, 0, False, -1)
            F04_Grid_HeightWidth_Set(4, 0, True, eventArgs.Col + 1)
            F04_Grid_HeightWidth_Set(5, 0, False, -1)
            F04_Grid_HeightWidth_Set(6, 0, True, eventArgs.Col + 1)
        End If

        f04_Update_Flg_On()

        ' F04_Seihin_Grid_Chk runs only for real changes, after the update flag is set, and is
        ' given the edited column.
        F04_Seihin_Grid_Chk(eventArgs.Col)

    End Sub


    '---------------------------------------------------------------------
    '   機能      :クリック行のチェック
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles F04_Grid_配分一覧.BeforeMouseDown
        ' A click outside any row is dropped, and the shift-select anchor and remembered column
        ' are reset, so the next shift-click starts a new range.
        If F04_Grid_配分一覧.MouseRow < 0 Then
            eventArgs.Cancel = True
            G_Shift_Start_Row = -1
            G_Select_Col = -1
        Else
            ' Only column 0 (row header) and column 2 (dialog) respond to clicks; clicks on other
            ' columns are cancelled and the anchor is reset.
            If F04_Grid_配分一覧.MouseCol <> 0 And F04_Grid_配分一覧.MouseCol <> 2 Then
                eventArgs.Cancel = True
                G_Shift_Start_Row = -1
                G_Select_Col = -1
            Else
                ' With no sheet name chosen, a click on column 0 or 2 is ignored, and the anchor
                ' is kept.
                If F03_Combo_シート名称.Text = "" Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
        End If
    End Sub

    '---------------------------------------------------------------------
    '   機能      :イベント前スクロールチェック
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F04_Grid_配分一覧.BeforeScroll
        If F04_Grid_製品一覧.Editor IsNot Nothing Or F04_Grid_Sehin_N_S_6.Editor IsNot Nothing Then

            If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
                eventArgs.Cancel = True
            End If
        End If
    End Sub

    '---------------------------------------------------------------------
    '   機能      :
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Grid_配分一覧.Enter
        Active_Grid_No_Set(1)
    End Sub

    '---------------------------------------------------------------------
    '   機能      :
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F04_Grid_配分一覧.MouseDown

        '2行選択機能用 2009
        '選択地の解除
        Call F04_Grid_Select_Release(2)
        ' Selections in grids 2 through 6 are cleared before the drag flag is reset and before
        ' this click is looked at.
        Call F04_Grid_Select_Release(3)
        Call F04_Grid_Select_Release(4)
        Call F04_Grid_Select_Release(5)
        Call F04_Grid_Select_Release(6)

        '編集中フラグを初期化
        F04_Grid_Sehin_N_S_MouseDown_Flg = False

        '右クリックだったら抜ける
        If eventArgs.Button <> Windows.Forms.MouseButtons.Left Then

            ' A non-left click ends here after clearing selections, so G_Shift_Start_Row keeps the
            ' anchor from the last left click.
            Exit Sub

        End If

        'ラインの挿入中は解除
        If F03_Button_LineIns_製造サイト.Enabled = True Then
            F03_Button_LineIns_製造サイト.Enabled = False
            F03_Button_LineDel_製造サイト.Enabled = False
        End If
        If F03_Button_LineIns_T_製造サイト.Enabled = True Then
            F03_Button_LineIns_T_製造サイト.Enabled = False
            F03_Button_LineDel_T_製造サイト.Enabled = False
        End If

        ' Short is used for the row bounds, and -1 marks that no anchor exists.
        Dim Select_Start_Row As Short
        Dim Select_First_Row, Select_End_Row As Short

        Select_Start_Row = -1
        Select_First_Row = -1
        Select_End_Row = -1

        Select_Start_Row = G_Shift_Start_Row

        ' Clicks on the fixed header columns (up to and including index Cols.Fixed) select whole
        ' rows; other columns go to the Else branch.
        If F04_Grid_配分一覧.MouseCol <> -1 And F04_Grid_配分一覧.MouseCol <= F04_Grid_配分一覧.Cols.Fixed Then
            If (Control.ModifierKeys And Keys.Shift) <> 0 Then
                Dim i As Integer
                '複数行選択
                Call F04_Grid_Select_Release(0)
                ' Without an anchor, a shift-click selects only the clicked row. With an anchor,
                ' the range runs from the smaller row to the larger, whichever way the click went.
                If Select_Start_Row = -1 Then
                    Select_First_Row = F04_Grid_配分一覧.MouseRow
                    Select_End_Row = F04_Grid_配分一覧.MouseRow
                Else
                    If Select_Start_Row < F04_Grid_配分一覧.MouseRow Then
                        Select_First_Row = Select_Start_Row
                        Select_End_Row = F04_Grid_配分一覧.MouseRow
                    Else
                        Select_First_Row = F04_Grid_配分一覧.MouseRow
                        Select_End_Row = Select_Start_Row
                    End If
                End If
                ' With an anchor at 3 and a click on row 6, rows 3 to 6 are selected here, rows 10
                ' to 13 in the product list (+7) and rows 4 to 7 in the totals grid (+1).
                For i = Select_First_Row To Select_End_Row
                    F04_Grid_配分一覧.Rows(i).Selected = True
                    F04_Grid_製品一覧.Rows(i + 7).Selected = True
                    F04_Grid_製品合計.Rows(i + 1).Selected = True
                Next
            ElseIf (Control.ModifierKeys And Keys.Control) <> 0 Then

                Dim i As Integer

                ' A ctrl-click adds the clicked row without clearing earlier ones, and the loop
                ' then mirrors every selected row, old and new, to the two other grids.
                F04_Grid_配分一覧.Rows(F04_Grid_配分一覧.MouseRow).Selected = True


                For i = 0 To F04_Grid_配分一覧.Rows.Count - 1
                    If F04_Grid_配分一覧.Rows(i).Selected = True Then

                        F04_Grid_製品一覧.Rows(i + 7).Selected = True
                        F04_Grid_製品合計.Rows(i + 1).Selected = True

                    End If
                Next


            Else
                ' A plain click clears all selections and selects just the clicked row in the
                ' three grids, using the same +7 and +1 offsets.
                Call F04_Grid_Select_Release(0)
                F04_Grid_配分一覧.Rows(F04_Grid_配分一覧.MouseRow).Selected = True
                F04_Grid_製品一覧.Rows(F04_Grid_配分一覧.MouseRow + 7).Selected = True
                F04_Grid_製品合計.Rows(F04_Grid_配分一覧.MouseRow + 1).Selected = True
            End If
            ' Setting the flag lets MouseMove keep the other grids matched while the user drags
            ' down the row headers.
            F04_Grid_Sehin_N_S_MouseDown_Flg = True
        Else

            ' A click on column 2 opens the site allocation dialog for the current row. Any
            ' exception from it is shown and the application thread exits.
            If F04_Grid_配分一覧.MouseCol = 2 Then
                Try
                    F04_Grid_配分一覧.Col = 2
                    Call F03_サイト配分項目ダイアログ()
                Catch ex As Exception
                    Call EMsg.Eco_MsgBox_Cri(ex.ToString)
                    Application.ExitThread()
                End Try
            End If
            '選択地の解除
            Call F04_Grid_Select_Release(0)
        End If

        ' Every left click that gets this far stores its row as the new anchor, so a later
        ' shift-click measures its range from the last click.
        G_Shift_Start_Row = F04_Grid_配分一覧.MouseRow
        G_Select_Col = F04_Grid_配分一覧.MouseCol

    End Sub


    '---------------------------------------------------------------------
    '   機能      :
    '   返り値    :
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Sub F04_Grid_Sehin_N_S_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F04_Grid_配分一覧.MouseMove

        ' Only a drag with the left button held updates the mirrored selection.
        If eventArgs.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        'グリッド2,3が選択されていたら選択解除
        If F04_Grid_Sehin_N_S_MouseDown_Flg = True Then

            ' Both mirrored grids stop redrawing while their selections are rebuilt, so the drag
            ' does not flicker.
            F04_Grid_製品一覧.Redraw = False
            F04_Grid_製品合計.Redraw = False

            Dim i As Integer

            ' Selections 4 and 5 are cleared, then rebuilt from the rows now selected in 配分一覧, so
            ' rows that drop out of the drag also lose their mirrored selection.
            Call F04_Grid_Select_Release(4)
            Call F04_Grid_Select_Release(5)

            For i = 0 To F04_Grid_配分一覧.Rows.Count - 1
                If F04_Grid_配分一覧.Rows(i).Selected = True Then
                    ' The same +7 and +1 offsets used in MouseDown line up each selected row
                    ' across the three grids.
                    F04_Grid_製品一覧.Rows(i + 7).Selected = True
                    F04_Grid_製品合計.Rows(i + 1).Selected = True
                End If
            Next

            F04_Grid_製品一覧.Redraw = True
            F04_Grid_製品合計.Redraw = True
        End If

    End Sub
End Class
