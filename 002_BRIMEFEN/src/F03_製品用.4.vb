' Handles mouse, keyboard, scroll, resize and edit events for a set of linked C1FlexGrid grids on
' this user control. 材料分類質量 is the editable grid; 材料分類合計, 製品重量合計 and 加工形態合計 refuse every edit. The
' shared flag G_DBl_Resize_Flg is cleared by both BeforeResizeColumn handlers and set by both
' DoubleClick handlers, so an AfterResizeColumn auto-fits a column only when a double-click came
' between. Edits to 材料分類質量 pass through StartEdit and ValidateEdit and end in F03_Ans_Set, layout
' refresh and the update flag, while the Delete key clears a cell block through the same
' F03_Ans_Set and recalculation routines. An open editor on 構成部品情報, 材料分類質量 or 材料分類名称 blocks
' scrolling and column resizing.
Partial Public Class F03_製品用
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs after a column drag on 材料分類質量. When the flag is set, the column gets the largest of
    ''' three widths, all read at the same column index: this grid's current width, the content
    ''' width of 材料分類合計, and that of 材料分類名称. For example, widths 60, 80 and 95 give 95. SizeCheck
    ''' runs afterwards whether or not the auto-fit happened.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_AfterResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類質量.AfterResizeColumn
        Dim FGWid As Integer
        Dim FHWid As Integer
        Dim FNWid As Integer
        Dim GetWid As Integer

        ' True only when DoubleClick ran after BeforeResizeColumn cleared the flag; a plain drag
        ' skips the auto-fit and keeps the dragged width.
        If G_DBl_Resize_Flg = True Then

            ' Drawing is suspended on all three grids so that the intermediate auto-sized widths
            ' do not flash on screen.
            F03_Grid_材料分類質量.Redraw = False
            F03_Grid_材料分類合計.Redraw = False
            F03_Grid_材料分類名称.Redraw = False

            '材料分類質量の一番下の指定列の列幅を取得
            FGWid = F03_Grid_材料分類質量.Cols(eventArgs.Col).WidthDisplay

            '材料分類合計の上の列のサイズを内容にあわせて設定
            F03_Grid_材料分類合計.AutoSizeCols(eventArgs.Col, eventArgs.Col, 0)

            'その列の内容にあわせた幅を取得
            FHWid = F03_Grid_材料分類合計.Cols(eventArgs.Col).WidthDisplay

            '材料分類名称の一番上の列のサイズを内容にあわせて設定
            F03_Grid_材料分類名称.AutoSizeCols(eventArgs.Col, eventArgs.Col, 0)

            'その列の内容にあわせた幅を取得
            FNWid = F03_Grid_材料分類名称.Cols(eventArgs.Col).Width

            GetWid = 0

            '取得した幅を比較して大きい方を取得
            If FGWid > FHWid Then
                GetWid = FGWid
            Else
                GetWid = FHWid
            End If

            ' 材料分類名称's width wins only if it is strictly wider than both others.
            If GetWid < FNWid Then
                GetWid = FNWid
            End If

            '設定する幅を設定
            F03_Grid_材料分類質量.Cols(eventArgs.Col).WidthDisplay = GetWid


            F03_Grid_材料分類質量.Redraw = True
            F03_Grid_材料分類合計.Redraw = True
            F03_Grid_材料分類名称.Redraw = True

        End If

        Call F03_Grid_材料分類質量_SizeCheck(eventArgs.Row, eventArgs.Col)

    End Sub
    ''' <summary>
    ''' Before every edit the IME is switched off for numeric entry, and the shared textbox tb2 is
    ''' sized to the cell and installed as the column editor, so all typing in this grid goes
    ''' through tb2.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類質量.BeforeEdit
        F03_Grid_材料分類質量.ImeMode = System.Windows.Forms.ImeMode.Off

        tb2.Height = F03_Grid_材料分類質量.Rows(eventArgs.Row).HeightDisplay
        tb2.Width = F03_Grid_材料分類質量.Cols(eventArgs.Col).WidthDisplay
        F03_Grid_材料分類質量.Cols(eventArgs.Col).Editor = tb2

    End Sub
    ''' <summary>
    ''' While any of the three editable grids has an editor open, a scroll that would change the top
    ''' row or the left column is cancelled, which keeps the editor over its cell.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F03_Grid_材料分類質量.BeforeScroll
        If F03_Grid_構成部品情報.Editor Is Nothing = False Or F03_Grid_材料分類質量.Editor Is Nothing = False Or F03_Grid_材料分類名称.Editor Is Nothing = False Then
            If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
                eventArgs.Cancel = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clearing the flag here means a resize that is not followed by a double-click never
    ''' auto-fits.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類質量.BeforeResizeColumn
        G_DBl_Resize_Flg = False

        ' A resize reported on row 1 is refused outright.
        If eventArgs.Row = 1 Then
            eventArgs.Cancel = True     '列幅の変更をキャンセル
        End If

        If F03_Grid_材料分類質量.Cols.Count <= 1 Then
            eventArgs.Cancel = True     '列幅の変更をキャンセル
        End If

        ' Column widths are also frozen while any editor is open.
        If F03_Grid_構成部品情報.Editor Is Nothing = False Or F03_Grid_材料分類質量.Editor Is Nothing = False Or F03_Grid_材料分類名称.Editor Is Nothing = False Then
            eventArgs.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Arms the auto-fit. This relies on DoubleClick arriving after BeforeResizeColumn and before
    ''' AfterResizeColumn.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_材料分類質量.DoubleClick
        G_DBl_Resize_Flg = True
    End Sub

    ''' <summary>
    ''' The Delete key clears the selected block. Row/RowSel and Col/ColSel are put into ascending
    ''' order and clamped to at least 1, so fixed row and column 0 are never cleared. Example:
    ''' Row=5, RowSel=2, Col=1, ColSel=3 clears rows 2 to 5 and columns 1 to 3.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F03_Grid_材料分類質量.KeyDown

        If eventArgs.KeyCode = Keys.Delete Then

            Dim i As Integer
            Dim j As Integer
            Dim Gyo1 As Integer
            Dim FGyo1 As Integer
            Dim FForm As Integer
            Dim FTo As Integer
            Dim bForm As Boolean
            Dim bTo As Boolean

            If F03_Grid_材料分類質量.Row < F03_Grid_材料分類質量.RowSel Then
                FGyo1 = F03_Grid_材料分類質量.Row
                Gyo1 = F03_Grid_材料分類質量.RowSel
                bTo = True
            Else
                Gyo1 = F03_Grid_材料分類質量.Row
                FGyo1 = F03_Grid_材料分類質量.RowSel
                bTo = False
            End If

            If F03_Grid_材料分類質量.Col < F03_Grid_材料分類質量.ColSel Then
                FForm = F03_Grid_材料分類質量.Col
                FTo = F03_Grid_材料分類質量.ColSel
                bForm = True
            Else
                FTo = F03_Grid_材料分類質量.Col
                FForm = F03_Grid_材料分類質量.ColSel
                bForm = False
            End If


            ' A selection reaching into the fixed header (0 or -1) starts at 1 instead.
            If FGyo1 < 1 Then
                FGyo1 = 1
            End If
            If Gyo1 < 1 Then
                Gyo1 = 1
            End If
            If FForm < 1 Then
                FForm = 1
            End If
            If FTo < 1 Then
                FTo = 1
            End If

            For i = FGyo1 To Gyo1

                For j = FForm To FTo

                    ' Grid cells are written only when the grid has at least two columns, but
                    ' F03_Ans_Set still runs for every cell, so the stored data is cleared either
                    ' way.
                    If F03_Grid_材料分類質量.Cols.Count >= 2 Then
                        F03_Grid_材料分類質量.SetData(i, j, "")
                    End If

                    'fg入力後 配列に取り込み
                    Call F03_Ans_Set(i, j, 1, "")

                Next j

                'fg入力後 +処理区分設定
                Call F03_Grid_dt_chek(i)

            Next

            ' Totals are recomputed once for the whole block rather than per cell, then the
            ' control is marked as changed.
            Call F03_kakou_sum()            '各計算
            Call F03_kumi_sum()             '各計算
            Call F03_update_flgon()         '更新flgをonにする

        End If

    End Sub

    ''' <summary>
    ''' On leaving, the cursor and selection go back to 0,0 so no highlighted cell stays behind.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_材料分類質量.Leave
        F03_Grid_材料分類質量.Redraw = False
        F03_Grid_材料分類質量.Row = 0
        F03_Grid_材料分類質量.RowSel = 0
        F03_Grid_材料分類質量.Col = 0
        F03_Grid_材料分類質量.ColSel = 0
        F03_Grid_材料分類質量.Redraw = True
    End Sub

    ''' <summary>
    ''' A right-click on a fixed header row first resets the cursor. Any right-click then clears row
    ''' selection across the row-aligned grids and disables line insert and delete.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_材料分類質量.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            If F03_Grid_材料分類質量.MouseRow < F03_Grid_材料分類質量.Rows.Fixed Then

                F03_Grid_材料分類質量.Redraw = False
                F03_Grid_材料分類質量.Row = 0
                F03_Grid_材料分類質量.RowSel = 0
                F03_Grid_材料分類質量.Col = 0
                F03_Grid_材料分類質量.ColSel = 0
                F03_Grid_材料分類質量.Redraw = True

            End If

            Dim i As Integer
            ' The loop bound comes from 構成部品情報 alone, so 材料分類質量 and 製品重量合計 must have at least as
            ' many rows, or Rows(i) fails.
            For i = 1 To F03_Grid_構成部品情報.Rows.Count - 1
                F03_Grid_構成部品情報.Rows(i).Selected = False
                F03_Grid_材料分類質量.Rows(i).Selected = False
                F03_Grid_製品重量合計.Rows(i).Selected = False
            Next i
            F03_Grid_材料分類合計.Rows(1).Selected = False
            F03_Grid_材料分類名称.Rows(1).Selected = False

            F03_Button_LineIns_製品.Enabled = False         '行挿入
            F03_Button_LineDel_製品.Enabled = False         '行削除

        End If
    End Sub

    ''' <summary>
    ''' When the cell holds non-empty numeric text, it is replaced by its Double value before
    ''' editing; for example, text "12.50" becomes the number 12.5.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類質量.StartEdit
        If eventArgs.Row >= 1 Then
            If F03_Grid_材料分類質量.GetData(eventArgs.Row, eventArgs.Col) Is Nothing = False Then
                If F03_Grid_材料分類質量.GetData(eventArgs.Row, eventArgs.Col).ToString <> "" And IsNumeric(F03_Grid_材料分類質量.GetData(eventArgs.Row, eventArgs.Col)) = True Then
                    F03_Grid_材料分類質量.SetData(eventArgs.Row, eventArgs.Col, CDbl(F03_Grid_材料分類質量.GetData(eventArgs.Row, eventArgs.Col)))
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' The order of checks is: a header row is skipped; CR/LF is stripped; non-numeric text is
    ''' refused; an unchanged value is only reformatted; otherwise the value is range-checked,
    ''' formatted, a row is appended if needed, then it is stored, the layout refreshed and the
    ''' control flagged.
    ''' </summary>
    Private Sub F03_Grid_材料分類質量_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F03_Grid_材料分類質量.ValidateEdit

        ' RowSel 0 means the cursor is on the header, so there is nothing to validate.
        If F03_Grid_材料分類質量.RowSel = 0 Then
            Exit Sub
        End If

        Dim TmpVal As String

        ' A pasted or Enter-terminated value carries CR/LF, which would make IsNumeric fail.
        F03_Grid_材料分類質量.Editor.Text = Replace(F03_Grid_材料分類質量.Editor.Text, Chr(13) + Chr(10), "")

        '数値以外が入力されており
        If IsNumeric(F03_Grid_材料分類質量.Editor.Text) = False And F03_Grid_材料分類質量.Editor.Text <> "" Then
            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
            F03_Grid_材料分類質量.Editor.Text = F03_Grid_材料分類質量.GetData(F03_Grid_材料分類質量.Row, F03_Grid_材料分類質量.Col)
            Exit Sub
        End If

        'fgに入っている値と同じ場合
        If F03_Grid_材料分類質量.Editor.Text = CStr(F03_Grid_材料分類質量.GetData(F03_Grid_材料分類質量.Row, F03_Grid_材料分類質量.Col)) Then
            If eventArgs.Row >= F03_Grid_材料分類質量.Rows.Fixed Then
                If IsNumeric(F03_Grid_材料分類質量.GetData(eventArgs.Row, eventArgs.Col)) Then
                    TmpVal = F03_Grid_材料分類質量.GetData(eventArgs.Row, eventArgs.Col).ToString
                    F03_Grid_材料分類質量.Editor.Text = Format_Number(TmpVal)
                End If
            End If

            Exit Sub
        End If

        ' Reset on every changed edit; it is set only when a row gets appended below.
        TopRow_Chg_Flg = False

        If eventArgs.Row >= F03_Grid_材料分類質量.Rows.Fixed Then
            If F03_Grid_材料分類質量.Editor.Text <> "" Then

                If IsNumeric(F03_Grid_材料分類質量.Editor.Text) = False Then
                    EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                    eventArgs.Cancel = True
                    Exit Sub

                Else
                    ' Both bounds are exclusive. With an illustrative Min of 0 and Max of 1000,
                    ' both 0 and 1000 are refused, while 0.001 and 999.999 pass.
                    If CDbl(F03_Grid_材料分類質量.Editor.Text) <= EcoItemInfo.G_Seihin_Len.Data.Juryo_Min Then
                        EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

                    '最大数分のチェック 小数点 + 3桁まで
                    If CDbl(F03_Grid_材料分類質量.Editor.Text) >= EcoItemInfo.G_Seihin_Len.Data.Juryo_Max Then
                        EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

                    F03_Grid_材料分類質量.Editor.Text = Format_Number(F03_Grid_材料分類質量.Editor.Text)

                    ' Editing the last row appends a row through F03_Rows_ins, so an empty row
                    ' stays below the data.
                    If eventArgs.Row = F03_Grid_材料分類質量.Rows.Count - 1 Then
                        Call F03_Rows_ins()
                        TopRow_Chg_Flg = True
                    End If
                End If
            End If

            ' Empty text skips the numeric checks and still reaches here, so clearing a cell by
            ' editing stores "" with flag 0, unlike the Delete key.
            Call F03_Ans_Set(F03_Grid_材料分類質量.Row, F03_Grid_材料分類質量.Col, 0, F03_Grid_材料分類質量.Editor.Text)    'fg入力後 配列に取り込み

            ' The grid layout is refreshed for groups 1, 2 and 3 after the value is stored.
            Call F03_Grid_HeightWidth_Set(1, 0, False)

            Call F03_Grid_HeightWidth_Set(2, 0, False)

            Call F03_Grid_HeightWidth_Set(3, 0, False)

            Call F03_update_flgon()                         '更新flgをonにする

        End If

    End Sub

    ''' <summary>
    ''' 製品重量合計 is display only; every edit is cancelled before an editor opens.
    ''' </summary>
    Private Sub F03_Grid_003_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_製品重量合計.BeforeEdit
        F03_Grid_製品重量合計.ImeMode = System.Windows.Forms.ImeMode.Off
        eventArgs.Cancel = True
    End Sub
    ''' <summary>
    ''' Any horizontal scroll away from column 0 is cancelled, so this grid stays pinned to its
    ''' first column; the open-editor rule is applied on top of that.
    ''' </summary>
    Private Sub F03_Grid_003_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F03_Grid_製品重量合計.BeforeScroll
        If eventArgs.NewRange.LeftCol <> 0 Then
            eventArgs.Cancel = True
        End If

        If F03_Grid_構成部品情報.Editor Is Nothing = False Or F03_Grid_材料分類質量.Editor Is Nothing = False Or F03_Grid_材料分類名称.Editor Is Nothing = False Then
            If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
                eventArgs.Cancel = True
            End If
        End If

    End Sub

    Private Sub F03_Grid_003_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_製品重量合計.Leave
        F03_Grid_製品重量合計.Redraw = False
        F03_Grid_製品重量合計.Row = 0
        F03_Grid_製品重量合計.RowSel = 0
        F03_Grid_製品重量合計.Col = 0
        F03_Grid_製品重量合計.ColSel = 0
        F03_Grid_製品重量合計.Redraw = True
    End Sub

    ''' <summary>
    ''' Does the same deselection as 材料分類質量's right-click, but without the header cursor reset.
    ''' </summary>
    Private Sub F03_Grid_003_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_製品重量合計.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim i As Integer
            For i = 1 To F03_Grid_構成部品情報.Rows.Count - 1
                F03_Grid_構成部品情報.Rows(i).Selected = False
                F03_Grid_材料分類質量.Rows(i).Selected = False
                F03_Grid_製品重量合計.Rows(i).Selected = False
            Next i
            F03_Grid_材料分類合計.Rows(1).Selected = False
            F03_Grid_材料分類名称.Rows(1).Selected = False

            F03_Button_LineIns_製品.Enabled = False         '行挿入
            F03_Button_LineDel_製品.Enabled = False         '行削除
        End If
    End Sub

    ''' <summary>
    ''' Mirrors 材料分類質量's auto-fit. Here, however, 材料分類合計's own width is the base, and the result is
    ''' applied through Col_Width_Change of a fresh 内訳グリッド共通処理 instance, which aligns the widths
    ''' within that grid.
    ''' </summary>
    Private Sub F03_Grid_材料分類合計_AfterResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類合計.AfterResizeColumn
        Dim st As New 内訳グリッド共通処理
        Dim FGWid As Integer
        Dim FHWid As Integer
        Dim FNWid As Integer
        Dim GetWid As Integer

        If G_DBl_Resize_Flg = True Then

            F03_Grid_材料分類質量.Redraw = False
            F03_Grid_材料分類合計.Redraw = False
            F03_Grid_材料分類名称.Redraw = False

            '材料分類合計の一番下の指定列の列幅を取得
            FHWid = F03_Grid_材料分類合計.Cols(eventArgs.Col).Width

            '材料分類質量の上の列のサイズを内容にあわせて設定
            F03_Grid_材料分類質量.AutoSizeCols(eventArgs.Col, eventArgs.Col, 0)

            'その列の内容にあわせた幅を取得
            FGWid = F03_Grid_材料分類質量.Cols(eventArgs.Col).WidthDisplay

            '材料分類名称の一番上の列のサイズを内容にあわせて設定
            F03_Grid_材料分類名称.AutoSizeCols(eventArgs.Col, eventArgs.Col, 0)

            '選択しないとエラーが出てしまう項目を選択する
            F03_Grid_材料分類名称.Col = eventArgs.Col

            'その列の内容にあわせた幅を取得
            FNWid = F03_Grid_材料分類名称.Cols(eventArgs.Col).Width

            GetWid = 0

            '取得した幅を比較して大きい方を取得
            If FGWid > FHWid Then
                GetWid = FGWid
            Else
                GetWid = FHWid
            End If

            If GetWid < FNWid Then
                GetWid = FNWid
            End If

            '同じグリッドの幅を揃える
            st.Col_Width_Change(F03_Grid_材料分類合計, eventArgs.Col, GetWid)

            F03_Grid_材料分類質量.Redraw = True
            F03_Grid_材料分類合計.Redraw = True
            F03_Grid_材料分類名称.Redraw = True

        End If

        ' Runs on every resize, whether or not the auto-fit ran.
        Call F03_Grid_材料分類合計_SizeCheck(eventArgs.Row, eventArgs.Col)

    End Sub

    ''' <summary>
    ''' 材料分類合計 is display only; every edit is cancelled.
    ''' </summary>
    Private Sub F03_Grid_材料分類合計_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類合計.BeforeEdit
        F03_Grid_材料分類合計.ImeMode = System.Windows.Forms.ImeMode.Off
        eventArgs.Cancel = True

    End Sub
    Private Sub F03_Grid_材料分類合計_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F03_Grid_材料分類合計.BeforeScroll
        If F03_Grid_構成部品情報.Editor Is Nothing = False Or F03_Grid_材料分類質量.Editor Is Nothing = False Or F03_Grid_材料分類名称.Editor Is Nothing = False Then
            If eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow Or eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol Then
                eventArgs.Cancel = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Unlike 材料分類質量, there is no row-1 or column-count guard here; only an open editor blocks the
    ''' resize.
    ''' </summary>
    Private Sub F03_Grid_材料分類合計_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類合計.BeforeResizeColumn
        G_DBl_Resize_Flg = False

        If F03_Grid_構成部品情報.Editor Is Nothing = False Or F03_Grid_材料分類質量.Editor Is Nothing = False Or F03_Grid_材料分類名称.Editor Is Nothing = False Then
            eventArgs.Cancel = True     '列幅の変更をキャンセル
        End If

    End Sub
    Private Sub F03_Grid_材料分類合計_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_材料分類合計.DoubleClick
        G_DBl_Resize_Flg = True
    End Sub

    Private Sub F03_Grid_材料分類合計_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_材料分類合計.Leave
        F03_Grid_材料分類合計.Redraw = False
        F03_Grid_材料分類合計.Row = 0
        F03_Grid_材料分類合計.RowSel = 0
        F03_Grid_材料分類合計.Col = 0
        F03_Grid_材料分類合計.ColSel = 0
        F03_Grid_材料分類合計.Redraw = True
    End Sub

    ''' <summary>
    ''' Besides the rows cleared by the other right-click handlers, this one also clears row 1 of
    ''' 加工形態合計 and 組立形態合計.
    ''' </summary>
    Private Sub F03_Grid_材料分類合計_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_材料分類合計.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim i As Integer
            For i = 1 To F03_Grid_構成部品情報.Rows.Count - 1
                F03_Grid_構成部品情報.Rows(i).Selected = False
                F03_Grid_材料分類質量.Rows(i).Selected = False
                F03_Grid_製品重量合計.Rows(i).Selected = False
            Next i
            F03_Grid_材料分類合計.Rows(1).Selected = False
            F03_Grid_加工形態合計.Rows(1).Selected = False
            F03_Grid_組立形態合計.Rows(1).Selected = False
            F03_Grid_材料分類名称.Rows(1).Selected = False

            F03_Button_LineIns_製品.Enabled = False         '行挿入
            F03_Button_LineDel_製品.Enabled = False         '行削除
        End If
    End Sub

    ''' <summary>
    ''' 加工形態合計 is display only; every edit is cancelled.
    ''' </summary>
    Private Sub F03_F03_Grid_加工形態合計_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_加工形態合計.BeforeEdit
        F03_Grid_加工形態合計.ImeMode = System.Windows.Forms.ImeMode.Off
        eventArgs.Cancel = True
    End Sub

    ''' <summary>
    ''' Sets Row to -1, leaving no cursor cell, rather than resetting to 0,0 as the other Leave
    ''' handlers do.
    ''' </summary>
    Private Sub F03_Grid_005_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_加工形態合計.Leave
        F03_Grid_加工形態合計.Redraw = False
        F03_Grid_加工形態合計.Row = -1
        F03_Grid_加工形態合計.Redraw = True
    End Sub

End Class
