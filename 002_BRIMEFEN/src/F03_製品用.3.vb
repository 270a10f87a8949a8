' Handles the events of the product-entry user control and keeps its three row-aligned grids
' (component info, material-category mass, product weight total) in step. The menu button opens a
' modal item-selection dialog and then re-sizes the grids and scroll bars. The guide button edits
' Product_Data in a dialog and copies the result back. The combos mark the data as changed. For
' the component grid, BeforeEdit picks an editor or list per column, StartEdit turns the stored
' mass into a number, and ValidateEdit checks the input, fills the dependent columns 9–11 and may
' append a row. AfterEdit then recalculates the totals. TopRow_Chg_Flg carries "a row was
' appended" from ValidateEdit to AfterEdit so the grid scrolls to the new last row.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports VB = Microsoft.VisualBasic
Partial Public Class F03_製品用
    Inherits System.Windows.Forms.UserControl

    'メニュー選択時
    Private Sub F03_Button_MenuSel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_MenuSel_製品.Click

        'エンターキーの押下による行挿入、行削除のチェック
        If F03_Button_LineIns_製品.Enabled = True Then
            ' The insert button is enabled only while rows are selected (see MouseUp). Before the
            ' dialog opens, the selection is collapsed to column 0 through the weight-total grid's
            ' current column, and both buttons are disabled.
            F03_Grid_構成部品情報.Col = 0
            F03_Grid_構成部品情報.ColSel = F03_Grid_製品重量合計.Col '20110323
            ' The mass grid's ColSel is touched only when that grid has more than one column.
            If F03_Grid_材料分類質量.Cols.Count > 1 Then
                F03_Grid_材料分類質量.ColSel = F03_Grid_製品重量合計.Col
            End If
            F03_Grid_製品重量合計.ColSel = F03_Grid_製品重量合計.Col

            F03_Button_LineIns_製品.Enabled = False
            F03_Button_LineDel_製品.Enabled = False
        End If

        '製品用項目選択
        Dim F09_open As F09_製品用項目選択
        ' The dialog receives this control, Product_Data and Grid_Color. It is shown modally and
        ' disposed only after it closes.
        F09_open = New F09_製品用項目選択(Me, Product_Data, Grid_Color)

        Call F09_open.ShowDialog(Me)

        F09_open.Dispose()

        ' Setting Row to -1 leaves the two material-category grids with no current row after the
        ' dialog closes.
        F03_Grid_材料分類合計.Row = -1
        F03_Grid_材料分類名称.Row = -1

        ' Passing -1, -1 runs the size checks with no specific row or column. The scroll bars are
        ' redisplayed afterwards so they match the new sizes.
        Call F03_Grid_構成部品情報_SizeCheck(-1, -1)

        Call F03_Grid_材料分類質量_SizeCheck(-1, -1)

        Call F03_ScrollBars_Disp(F03_Grid_構成部品情報, F03_Picture_001_製品, 450, 256)
        Call F03_ScrollBars_Disp(F03_Grid_材料分類質量, F03_Picture_002_製品, 420, 256)

    End Sub

    '解説書入力クリック
    Private Sub F03_Button_GuideIns_製品_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_GuideIns_製品.Click

        ' Any exception shows a critical message and then ends the application's message loop with
        ' ExitThread.
        Try

            Dim slave As New F02_解説入力(Me.Name, Nothing)

            With slave
                ' Product_Data is handed in before ShowDialog and read back after it returns, so
                ' the dialog's edits replace this control's copy. Dispose comes only after the
                ' read-back.
                slave.Product_Data = Product_Data
                Call .ShowDialog(Me)
                Product_Data = slave.Product_Data
                .Dispose()
            End With
        Catch ex As Exception
            Call EMsg.Eco_MsgBox_Cri(ex.ToString)
            System.Windows.Forms.Application.ExitThread()
        End Try

    End Sub

    Private Sub F03_Button_CADGet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_CADGet_製品.Click

        ' Only raises GetCsvData. The actual work is done by whatever handles that event.
        RaiseEvent GetCsvData()

    End Sub

    'シート名称
    Private Sub F03_Combo_SheetName_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles F03_Combo_シート名称.Validating
        ' Cancel is read and written back unchanged, so this validation never keeps focus here.
        ' Its only effect is the sheet index stored in sname_idx.
        Dim Cancel As Boolean = eventArgs.Cancel

        Me.sname_idx = CLS_03_製品用.G_Sheet_Name_Change(1, F03_Combo_シート名称, F03_Combo_Sheet_no, Sentaku_Meisyou, EcoItemInfo.G_Seihin_Len.Title.Sheet_Name, Product_Data.Gai_No)

        eventArgs.Cancel = Cancel
    End Sub

    '計上ステージの値が変わった時
    Private Sub F03_Combo_Stage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_計上ステージ.SelectedIndexChanged
        ' Every index change, including one made by code, marks the data as changed.
        Call F03_update_flgon()
    End Sub

    '影響種別　計上ステージの値が変わった時
    Private Sub F03_Combo_影響種別_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_影響種別.SelectedIndexChanged
        '前の値と異なっている場合にfrmdirty=Trueとする
        If F03_Combo_影響種別.SelectedIndex <> F03_Combo_影響_old_SelectedIndex Then
            ' Only a real change sets the update flag. The stored index is then refreshed so that
            ' the next comparison starts from the current value.
            Call F03_update_flgon()
        End If
        F03_Combo_影響_old_SelectedIndex = F03_Combo_影響種別.SelectedIndex
    End Sub

    '前の影響種別のコンボボックス値を記憶(SelectedIndexChangedで値が変わっているかどうかを判断)
    Private Sub F03_Combo_影響種別_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Combo_影響種別.MouseDown
        ' The previous index is recorded on a mouse press and after each change. A keyboard change
        ' is compared with the last recorded value.
        F03_Combo_影響_old_SelectedIndex = F03_Combo_影響種別.SelectedIndex
    End Sub

    'データ編集確定後処理
    Private Sub F03_Grid_構成部品情報_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_構成部品情報.AfterEdit

        ' Redraw is held off during the scroll and the recalculation, and restored at the end with
        ' a Refresh.
        F03_Grid_構成部品情報.Redraw = False

        ' TopRow_Chg_Flg is set by ValidateEdit when editing the last row appended a new one. Here
        ' the grid scrolls so that row is on top, and the flag is cleared so it fires once.
        If TopRow_Chg_Flg = True Then
            F03_Grid_構成部品情報.TopRow = F03_Grid_構成部品情報.Rows.Count - 1
            TopRow_Chg_Flg = False
        End If

        ' Row 0 is the header, so only data rows are checked. The two totals are recalculated
        ' after every edit regardless.
        If eventArgs.Row > 0 Then Call F03_Grid_dt_chek(eventArgs.Row)

        Call F03_kakou_sum()    '加工集計部分
        Call F03_kumi_sum()     '組付集計部分

        ' Restores the current cell to the edited one after the recalculation may have moved it.
        F03_Grid_構成部品情報.Row = eventArgs.Row
        F03_Grid_構成部品情報.Col = eventArgs.Col
        F03_Grid_構成部品情報.Redraw = True
        Me.Refresh()
    End Sub

    '列幅を変更 
    Private Sub F03_Grid_構成部品情報_AfterResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_構成部品情報.AfterResizeColumn

        ' Passes the resized row and column straight to the size check.
        Call F03_Grid_構成部品情報_SizeCheck(eventArgs.Row, eventArgs.Col)

    End Sub

    Private Sub F03_Grid_構成部品情報_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_構成部品情報.BeforeEdit

        ' mouse_cliks is a one-shot flag: when set, the next edit attempt is cancelled and the
        ' flag is cleared.
        If mouse_cliks = True Then
            mouse_cliks = False
            eventArgs.Cancel = True
            Exit Sub
        End If

        ' The list is cleared first so text columns get a free-text editor. Only columns 4, 7 and
        ' 8 set a drop-down list again.
        F03_Grid_構成部品情報.ComboList = ""

        ' Header cells never get a custom editor; the list has already been cleared for them.
        If eventArgs.Row = 0 Then Exit Sub

        Select Case eventArgs.Col
            Case 2
                '部品名称
                F03_Grid_構成部品情報.ImeMode = System.Windows.Forms.ImeMode.Inherit
                ' Columns 2, 3 and 5 share the editor tb1. Its MaxLength is reset on each edit
                ' from the matching length setting, so one column's limit never carries over to
                ' another.
                tb1.MaxLength = EcoItemInfo.G_Seihin_Len.Data.Unit
                F03_Grid_構成部品情報.Cols(eventArgs.Col).Editor = tb1
            Case 3
                '部品名称
                F03_Grid_構成部品情報.ImeMode = System.Windows.Forms.ImeMode.Inherit
                tb1.MaxLength = EcoItemInfo.G_Seihin_Len.Data.Buhin_Name
                F03_Grid_構成部品情報.Cols(eventArgs.Col).Editor = tb1
            Case 4
                '部品形態
                F03_Grid_構成部品情報.ComboList = G_F03_BuhinKeitai_List
            Case 5
                '材質
                F03_Grid_構成部品情報.ImeMode = System.Windows.Forms.ImeMode.Inherit
                tb1.MaxLength = EcoItemInfo.G_Seihin_Len.Data.Zaishitsu
                F03_Grid_構成部品情報.Cols(eventArgs.Col).Editor = tb1
            Case 6
                '質量　半角にする　2004.10.05
                F03_Grid_構成部品情報.ImeMode = System.Windows.Forms.ImeMode.Off
                ' Mass uses the separate editor tb2 with the IME off, so entry stays half-width.
                F03_Grid_構成部品情報.Cols(eventArgs.Col).Editor = tb2
            Case 7
                ' Column 9 holds the category text that ValidateEdit copies from F03_List_011 by
                ' form index. The processing form in column 7 can be edited only when column 9 is
                ' neither empty nor item 0 or 1, for example when it is item 2 or 3.
                If F03_Grid_構成部品情報.GetData(eventArgs.Row, 9) = "" Or F03_Grid_構成部品情報.GetData(eventArgs.Row, 9) = F03_List_011_製品.Items.Item(0) Or F03_Grid_構成部品情報.GetData(eventArgs.Row, 9) = F03_List_011_製品.Items.Item(1) Then
                    eventArgs.Cancel = True
                    Exit Sub
                Else
                    '加工部品の加工形態
                    F03_Grid_構成部品情報.ComboList = G_F03_KakouKeitai_List
                End If
            Case 8
                ' The assembly form in column 8 can be edited only when column 9 equals item 3.
                If F03_Grid_構成部品情報.GetData(eventArgs.Row, 9) <> F03_List_011_製品.Items.Item(3) Then
                    eventArgs.Cancel = True
                    Exit Sub
                Else
                    '組付部品の組付形態
                    F03_Grid_構成部品情報.ComboList = G_F03_KumiKeitai_List
                End If

        End Select

    End Sub

    '20130830
    Private Sub F03_Grid_構成部品情報_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F03_Grid_構成部品情報.BeforeScroll

        Dim flg_stop As Boolean

        ' While any of the three grids has an open editor, a scroll is cancelled if it changes the
        ' top row or the left column. A scroll that changes neither is allowed.
        If F03_Grid_構成部品情報.Editor IsNot Nothing Or _
           F03_Grid_材料分類質量.Editor IsNot Nothing Or _
           F03_Grid_材料分類名称.Editor IsNot Nothing Then

            flg_stop = eventArgs.OldRange.TopRow <> eventArgs.NewRange.TopRow
            flg_stop = flg_stop Or eventArgs.OldRange.LeftCol <> eventArgs.NewRange.LeftCol
            If flg_stop = True Then
                eventArgs.Cancel = True
            End If
        End If

    End Sub

    Private Sub F03_Grid_構成部品情報_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_構成部品情報.BeforeResizeColumn
        ' Columns 0 and 1 can never be resized. No column can be resized while any of the three
        ' grids has an open editor.
        If eventArgs.Col = 0 Or eventArgs.Col = 1 Then
            eventArgs.Cancel = True
        End If

        If F03_Grid_構成部品情報.Editor IsNot Nothing Or _
           F03_Grid_材料分類質量.Editor IsNot Nothing Or _
           F03_Grid_材料分類名称.Editor IsNot Nothing Then

                eventArgs.Cancel = True

        End If

    End Sub

    Private Sub F03_Grid_構成部品情報_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Grid_構成部品情報.Leave
        ' The selection is kept whenever G_Grid_IsSelected_All returns anything other than -1 for
        ' rows 1 through the last row.
        If CLS_03_製品用.G_Grid_IsSelected_All(F03_Grid_構成部品情報, 1, F03_Grid_構成部品情報.Rows.Count - 1) <> -1 Then Exit Sub

        F03_Grid_構成部品情報.Redraw = False
        F03_Grid_構成部品情報.Row = 0
        F03_Grid_構成部品情報.RowSel = 0
        F03_Grid_構成部品情報.Col = 0
        F03_Grid_構成部品情報.ColSel = 0
        ' Setting Col to 0 and then to -1 leaves the header row current with no current column.
        F03_Grid_構成部品情報.Col = -1
        F03_Grid_構成部品情報.Redraw = True
    End Sub

    Private Sub F03_Grid_構成部品情報_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_構成部品情報.MouseMove

        Dim cnt As Integer

        ' Redraw is toggled on every mouse move, which forces a repaint even when no button is
        ' pressed.
        F03_Grid_構成部品情報.Redraw = False
        F03_Grid_構成部品情報.Redraw = True

        If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub

        'ドラッグ開始時のみ動作
        If F03_Grid_構成部品情報_MouseDown_Flg = True Then
            F03_Grid_材料分類質量.Redraw = False
            F03_Grid_製品重量合計.Redraw = False
            For cnt = 1 To F03_Grid_構成部品情報.Rows.Count - 1
                If F03_Grid_構成部品情報.Rows(cnt).Selected = True Then
                    F03_Grid_材料分類質量.Rows(cnt).Selected = True
                    F03_Grid_製品重量合計.Rows(cnt).Selected = True
                End If
            Next
            F03_Grid_材料分類質量.Redraw = True
            F03_Grid_製品重量合計.Redraw = True
        End If


    End Sub

    Private Sub F03_Grid_構成部品情報_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Grid_構成部品情報.MouseUp

        Dim _bottom As Short
        Dim _top As Short
        Dim index As Integer

        Dim Selected As Boolean

        ' The drag flag is cleared on every button release, including non-left buttons, before
        ' anything else runs.
        F03_Grid_構成部品情報_MouseDown_Flg = False

        If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub

        ' A click with G_Select_Col at -1 over a row, or a shift range starting inside the fixed
        ' rows, resets the selection to the header cell. The buttons are left unchanged in that
        ' case.
        If (G_Select_Col = -1 And F03_Grid_構成部品情報.MouseRow <> -1) Or G_Shift_Start_Row < F03_Grid_構成部品情報.Rows.Fixed Then
            F03_Grid_構成部品情報.Redraw = False
            F03_Grid_構成部品情報.Row = 0
            F03_Grid_構成部品情報.RowSel = 0
            F03_Grid_構成部品情報.Col = 0
            F03_Grid_構成部品情報.ColSel = 0
            F03_Grid_構成部品情報.Redraw = True
            Exit Sub
        End If

        '列ヘッダだった場合、行挿入・削除ボタンを使用不可にする。
        If G_Select_Col > F03_Grid_構成部品情報.Cols.Fixed Then
            F03_Button_LineIns_製品.Enabled = False
            F03_Button_LineDel_製品.Enabled = False
            Exit Sub
        End If


        ' Row and RowSel are ordered into top and bottom. For example, Row 5 and RowSel 2 give top
        ' 2 and bottom 5, so rows 2–5 are selected in all three grids. The loop starts at 1, so
        ' the header is never selected.
        If F03_Grid_構成部品情報.Row < F03_Grid_構成部品情報.RowSel Then
            _top = F03_Grid_構成部品情報.Row
            _bottom = F03_Grid_構成部品情報.RowSel
        Else
            _top = F03_Grid_構成部品情報.RowSel
            _bottom = F03_Grid_構成部品情報.Row
        End If
        Selected = False

        For index = 1 To F03_Grid_構成部品情報.Rows.Count - 1
            If index >= _top And index <= _bottom Then
                '部品情報
                F03_Grid_構成部品情報.Rows(index).Selected = True
                '材料分類質量
                F03_Grid_材料分類質量.Rows(index).Selected = True
                '製品重量合計
                F03_Grid_製品重量合計.Rows(index).Selected = True
                Selected = True
            End If
        Next

        ' The buttons are enabled only when the range covers at least one data row. For example,
        ' top = bottom = 0 selects none and disables both.
        If Selected = True Then

            F03_Button_LineIns_製品.Enabled = True
            F03_Button_LineDel_製品.Enabled = True

        Else

            F03_Button_LineIns_製品.Enabled = False
            F03_Button_LineDel_製品.Enabled = False

        End If
    End Sub
    Private Sub F03_Grid_構成部品情報_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_構成部品情報.StartEdit

        ' A numeric mass in column 6 is replaced by its Double before editing, so the editor
        ' starts from the number rather than from the text written by Format_Number.
        If eventArgs.Row >= 1 And eventArgs.Col = 6 Then
            If F03_Grid_構成部品情報.GetData(eventArgs.Row, eventArgs.Col) <> "" And IsNumeric(F03_Grid_構成部品情報.GetData(eventArgs.Row, eventArgs.Col)) Then
                '質量(小数点対応)
                F03_Grid_構成部品情報.SetData(eventArgs.Row, eventArgs.Col, CDbl(F03_Grid_構成部品情報.GetData(eventArgs.Row, eventArgs.Col)))
            End If
        End If

    End Sub
    Private Sub F03_Grid_構成部品情報_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F03_Grid_構成部品情報.ValidateEdit
        Dim index As Integer
        Dim DC As Boolean
        Dim BfR As Short
        Dim SfR As Short

        ' Line breaks are stripped from the editor text before any check or comparison.
        F03_Grid_構成部品情報.Editor.Text = Replace(F03_Grid_構成部品情報.Editor.Text, vbCrLf, "")

        'エディタで編集している値が数値となっているかを確認
        If eventArgs.Col = 6 Then
            If Not IsNumeric(F03_Grid_構成部品情報.Editor.Text) Then
                If F03_Grid_構成部品情報.Editor.Text <> "" Then
                    Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                    F03_Grid_構成部品情報.Editor.Text = F03_Grid_構成部品情報.GetData(eventArgs.Row, eventArgs.Col)
                    Exit Sub
                End If
            End If
        End If

        ' The index is the position of the editor text in the column's list for columns 4, 7 and
        ' 8. For all other columns it stays 0.
        If eventArgs.Col = 4 Or eventArgs.Col = 7 Or eventArgs.Col = 8 Then
            index = CLS_03_製品用.combo_index_get(F03_Grid_構成部品情報.ComboList, F03_Grid_構成部品情報.Editor.Text)
        End If

        ' An unchanged value skips derivation, flagging and row appending. For mass, Format_Number
        ' is applied again so the shown text stays consistent.
        If F03_Grid_構成部品情報.Editor.Text = _Q(F03_Grid_構成部品情報.GetData(eventArgs.Row, eventArgs.Col)) Then        '行番号以外

            If eventArgs.Col = 6 Then
                If IsNumeric(F03_Grid_構成部品情報.GetData(eventArgs.Row, eventArgs.Col)) Then
                    '質量(編集可能) 20110215
                    F03_Grid_構成部品情報.Editor.Text = Format_Number(F03_Grid_構成部品情報.GetData(eventArgs.Row, eventArgs.Col).ToString)
                End If
            End If
            Exit Sub
        End If

        '20130830
        TopRow_Chg_Flg = False


        If eventArgs.Row >= F03_Grid_構成部品情報.Rows.Fixed Then

            Select Case eventArgs.Col
                Case 2, 3
                    '部品名称  体積算出
                Case 4
                    '部品形態
                    F03_Grid_構成部品情報.Select(eventArgs.Row, eventArgs.Col)

                    ' Column 9 gets F03_List_011 item number index. On rows other than the last,
                    ' index 0 or 1 clears columns 7, 8, 10 and 11, and index 2 clears 8 and 11.
                    ' Any other index keeps them.
                    F03_Grid_構成部品情報.SetData(eventArgs.Row, 9, F03_List_011_製品.Items.Item(index)) '加工か組付か
                    If eventArgs.Row <> F03_Grid_構成部品情報.Rows.Count - 1 Then
                        If index = 0 Or index = 1 Then  '０なら製品、１なら副製品 (部品形態)
                            F03_Grid_構成部品情報.SetData(eventArgs.Row, 7, "")    '加工形態
                            F03_Grid_構成部品情報.SetData(eventArgs.Row, 8, "")    '組付形態
                            F03_Grid_構成部品情報.SetData(eventArgs.Row, 10, "")    '加工部品体積
                            F03_Grid_構成部品情報.SetData(eventArgs.Row, 11, "")    '組付部品体積
                        Else
                            If index = 2 Then
                                F03_Grid_構成部品情報.SetData(eventArgs.Row, 8, "")    '組付形態
                                F03_Grid_構成部品情報.SetData(eventArgs.Row, 11, "")    '組付部品体積
                            End If
                        End If
                    End If
                Case 5
                    '材質  体積算出

                Case 6
                    '質量(小数点対応） 20110215
                    If F03_Grid_構成部品情報.Editor.Text <> "" Then
                        If Not IsNumeric(F03_Grid_構成部品情報.Editor.Text) Then
                            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        End If

                        If CDbl(F03_Grid_構成部品情報.Editor.Text) <= EcoItemInfo.G_Seihin_Len.Data.Shitsuryo_Min Then
                            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        End If

                        If CDbl(F03_Grid_構成部品情報.Editor.Text) >= EcoItemInfo.G_Seihin_Len.Data.Shitsuryo_Max Then
                            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                        F03_Grid_構成部品情報.Editor.Text = Format_Number(F03_Grid_構成部品情報.Editor.Text)
                    End If
                Case 7
                    '加工部品の加工形態
                    F03_Grid_構成部品情報.SetData(eventArgs.Row, 10, If(index > 0, F03_List_022_製品.Items.Item(index - 1), "")) '体積算出

                Case 8
                    '組付部品の組付形態
                    F03_Grid_構成部品情報.SetData(eventArgs.Row, 11, If(index > 0, F03_List_033_製品.Items.Item(index - 1), "")) '体積算出
            End Select

            '削除の時でなく最終行なら行挿入
            If eventArgs.Row = F03_Grid_構成部品情報.Rows.Count - 1 Then
                If F03_Grid_構成部品情報.Cols(eventArgs.Col).Index <> 0 Then

                    Call F03_Rows_ins()
                    TopRow_Chg_Flg = True
                End If
            End If

            '質量計以降の列が選択されていた場合、Lineの高さが小さくなるため
            BfR = 1 : SfR = 0 : DC = False
            ' Heights are reset for BfR 1, 2 and 3, with SfR 0 and DC False, because of the
            ' line-height shrink described above.
            Call F03_Grid_HeightWidth_Set(BfR, SfR, DC)
            BfR = 2 : SfR = 0 : DC = False
            Call F03_Grid_HeightWidth_Set(BfR, SfR, DC)
            BfR = 3 : SfR = 0 : DC = False
            Call F03_Grid_HeightWidth_Set(BfR, SfR, DC)

            ' Reached only for data rows whose value actually changed.
            Call F03_update_flgon()   '再計算が必要なPOINT
        End If
    End Sub

    Private Sub F03_Grid_材料分類質量_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F03_Grid_材料分類質量.AfterEdit

        ' Works like the component grid's AfterEdit, except that it checks the row even for the
        ' header and leaves Redraw untouched.
        If TopRow_Chg_Flg = True Then
            F03_Grid_材料分類質量.TopRow = F03_Grid_材料分類質量.Rows.Count - 1
            TopRow_Chg_Flg = False
        End If

        Call F03_Grid_dt_chek(eventArgs.Row)
        Call F03_kakou_sum()
        Call F03_kumi_sum()

        F03_Grid_材料分類質量.Row = eventArgs.Row
        F03_Grid_材料分類質量.Col = eventArgs.Col

    End Sub




End Class
