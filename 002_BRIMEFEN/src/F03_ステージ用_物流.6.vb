' Validates and applies edits in the F05_Grid_Buturyu grid, and tracks changes in the header text
' boxes of this logistics user control. The grid's ValidateEdit handler does different work per
' column: column 6 is checked as a number within a range and copied into column 11, column 2
' inserts or removes a five-row block when it changes to or from "条件", column 5 writes a key into
' column 9, and any other column only records the change. It compares the editor text with
' G_BeforeEdit_Data, G_BeforeEdit_DataKubun and G_BeforeEdit_Meisyou, so these must hold the
' cell's earlier text before validation runs. Every accepted change calls F05_Kousin_Flg_Set(True)
' and enables F03_Button_UpDate_物流. The header boxes follow one pattern: a change marks the form
' as changed, Enter sets the IME mode, and Leave may reset the background colour and then calls
' F05_Title_colos.
Partial Public Class F03_ステージ用_物流
    Inherits System.Windows.Forms.UserControl

#Region "クラス定義"
#End Region
#Region "変数定義"
#End Region

    ''' <summary>
    ''' Runs before the grid commits the editor text to the cell. Setting eventArgs.Cancel keeps the
    ''' editor open with the rejected text, while overwriting Editor.Text changes what gets
    ''' committed. Rows are inserted or removed here, so eventArgs.Row can point to a different row
    ''' of data once the handler returns.
    ''' </summary>
    Private Sub F05_Grid_Buturyu_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F05_Grid_Buturyu.ValidateEdit
        ' Only the "条件" branch reads this recordset, and there it is replaced by the result of
        ' TM_ステージ物流条件検索.
        Dim adoRs As New ADODB.Recordset

        'グリッド行挿入フラグ初期化
        TopRow_Chg_Flg = False
        'グリッドの改行削除
        F05_Grid_Buturyu.Editor.Text = Replace(F05_Grid_Buturyu.Editor.Text, vbNewLine, "")
        '量の入力値チェック
        If eventArgs.Col = 6 And F05_Grid_Buturyu.Editor.Text <> "" And _
           G_BeforeEdit_Data <> F05_Grid_Buturyu.Editor.Text Then
            '量の項目で数値以外の数値がある場合
            If IsNumeric(F05_Grid_Buturyu.Editor.Text) = False Then
                ' A changed, non-numeric quantity puts the stored cell value back into the editor
                ' and returns without cancelling, so the old value is committed again. Example:
                ' the cell holds "2.5" and the user types "abc", so "2.5" is committed.
                Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                ' GetData returns the stored value, so for an empty cell the editor is reset to
                ' that empty value.
                F05_Grid_Buturyu.Editor.Text = F05_Grid_Buturyu.GetData(eventArgs.Row, eventArgs.Col)
                Exit Sub
            End If

        End If

        ' Stays 0 for every column except 2 and 5. It is the position of the editor text in the
        ' grid's ComboList as returned by combo_index_get, and it indexes F05_List_ListKubun,
        ' Yusou_Key and F05_List_ListKey below.
        Dim Tmp_Kubun_lbox As Integer
        If eventArgs.Col = 2 Or eventArgs.Col = 5 Then
            ' Must be computed before any rows are inserted or removed, because the branches below
            ' use it after the grid has changed.
            Tmp_Kubun_lbox = CLS_03_ステージ用_物流.combo_index_get(F05_Grid_Buturyu.ComboList, F05_Grid_Buturyu.Editor.Text)
        End If

        '変更されていない場合セルの値に戻す
        If F05_Grid_Buturyu.Editor.Text = _Q2(F05_Grid_Buturyu.GetData(eventArgs.Row, eventArgs.Col)) _
           And eventArgs.Col = 6 Then
            ' The quantity is unchanged and the stored value is numeric, so the raw stored value
            ' is restored and nothing is marked as changed. An unchanged, non-numeric stored value
            ' skips the ElseIf chain and also ends the method.
            If IsNumeric(F05_Grid_Buturyu.GetData(eventArgs.Row, eventArgs.Col)) Then
                F05_Grid_Buturyu.Editor.Text = F05_Grid_Buturyu.GetData(eventArgs.Row, eventArgs.Col)
                Exit Sub
            End If
        ElseIf eventArgs.Row >= F05_Grid_Buturyu.Rows.Fixed Then
            '区分列の場合
            If eventArgs.Col = 2 Then
                ' The row is leaving "条件". Each RemoveItem on the same index removes the row there
                ' and moves the next one up, so four calls remove the top four rows of the block.
                ' Example: a block in rows 3-7 leaves the former row 7 at row 3, which is then
                ' cleared and tagged below.
                If G_BeforeEdit_DataKubun = "条件" And F05_Grid_Buturyu.Editor.Text <> "条件" Then
                    F05_Grid_Buturyu.RemoveItem(eventArgs.Row)
                    F05_Grid_Buturyu.RemoveItem(eventArgs.Row)
                    F05_Grid_Buturyu.RemoveItem(eventArgs.Row)
                    F05_Grid_Buturyu.RemoveItem(eventArgs.Row)
                    ' Clears columns 3-7 of the row that moved up. It is the block's last row,
                    ' which had columns 2 and 3 blanked and the recordset data in columns 4 and 5
                    ' when the block was built.
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 3, "")
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 4, "")
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 5, "")
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 6, "")
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 7, "")
                    ' Column 10 stores the F05_List_ListKubun item at the same position as the
                    ' chosen combo entry.
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 10, F05_List_ListKubun.Items(Tmp_Kubun_lbox))
                    F05_Kousin_Flg_Set(True)
                    F03_Button_UpDate_物流.Enabled = True
                ElseIf G_BeforeEdit_DataKubun <> "条件" And F05_Grid_Buturyu.Editor.Text = "条件" Then
                    ' The style is applied to columns 2-11 of the edited row before the rows are
                    ' inserted at its index.
                    Call CLS_03_グリット属性.Grid_属性変更(F05_Grid_Buturyu, eventArgs.Row, _
                                                           2, eventArgs.Row, 11, "白色Center", 0)
                    ' Each AddItem at eventArgs.Row pushes the existing rows down, so after four
                    ' inserts the original row sits at Row+4 and rows Row..Row+3 are new. The
                    ' editor text "条件" is committed to the new top row.
                    F05_Grid_Buturyu.AddItem("", eventArgs.Row)
                    F05_Grid_Buturyu.AddItem("", eventArgs.Row)
                    F05_Grid_Buturyu.AddItem("", eventArgs.Row)
                    F05_Grid_Buturyu.AddItem("", eventArgs.Row)
                    ' The original row is now at Row+4. If it is the grid's last row, a fifth row
                    ' is inserted and the original moves to Row+5, so an empty row stays at the
                    ' bottom. Example: Rows.Count 6 and an edit at row 5 gives 10 rows after four
                    ' inserts, 9 = 10-1, so one more is added and the original ends at row 10.
                    If eventArgs.Row + 4 = F05_Grid_Buturyu.Rows.Count - 1 Then
                        F05_Grid_Buturyu.AddItem("", eventArgs.Row)
                        TopRow_Chg_Flg = True
                    End If
                    ' The block reads five records in order, moving one record per row from Row to
                    ' Row+4. The first record fills columns 3-4 of the top row; the later ones
                    ' fill column 5, and the second and fifth also fill column 4.
                    adoRs = CLS_03_ステージ用_物流.TM_ステージ物流条件検索()
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 3, adoRs.Fields(0).Value)
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 4, adoRs.Fields(1).Value)
                    '2010/10/05 条件データが未入力でも登録等ができるように修正
                    Dim Tmp_Yusou_Key As Object = ""
                    ' Yusou_Meisyou and Yusou_Key are read from index 1. An upper bound of 0 means
                    ' no entry is available, so columns 5, 8 and 9 stay blank and Tmp_Yusou_Key
                    ' stays "" for the rows below.
                    If UBound(Yusou_Meisyou) = 0 Then
                        F05_Grid_Buturyu.SetData(eventArgs.Row, 5, "")
                        F05_Grid_Buturyu.SetData(eventArgs.Row, 8, "")
                        F05_Grid_Buturyu.SetData(eventArgs.Row, 9, "")
                    Else
                        ' The top row's key is kept in Tmp_Yusou_Key so rows Row+1 to Row+4 carry
                        ' the same value in column 9.
                        Tmp_Yusou_Key = Yusou_Key(1)
                        F05_Grid_Buturyu.SetData(eventArgs.Row, 5, Yusou_Meisyou(1))
                        F05_Grid_Buturyu.SetData(eventArgs.Row, 8, "0")
                        F05_Grid_Buturyu.SetData(eventArgs.Row, 9, Yusou_Key(1))
                    End If
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 10, F05_List_ListKubun.Items(Tmp_Kubun_lbox))
                    ' The second record goes into row Row+1. Column 8 is set to "0" on each lower
                    ' row, as on the top row.
                    adoRs.MoveNext()
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 1, 4, adoRs.Fields(1).Value)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 1, 5, adoRs.Fields(2).Value)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 1, 8, "0")
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 1, 9, Tmp_Yusou_Key)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 1, 10, F05_List_ListKubun.Items(Tmp_Kubun_lbox))
                    ' The third record feeds column 5 of Row+2 only.
                    adoRs.MoveNext()
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 2, 5, adoRs.Fields(2).Value)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 2, 8, "0")
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 2, 9, Tmp_Yusou_Key)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 2, 10, F05_List_ListKubun.Items(Tmp_Kubun_lbox))
                    ' The fourth record feeds column 5 of Row+3 only.
                    adoRs.MoveNext()
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 3, 5, adoRs.Fields(2).Value)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 3, 8, "0")
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 3, 9, Tmp_Yusou_Key)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 3, 10, F05_List_ListKubun.Items(Tmp_Kubun_lbox))
                    ' The fifth record fills the last block row. That row is the original edited
                    ' row, or a new blank row when an extra row was inserted above.
                    adoRs.MoveNext()
                    ' Columns 2 and 3 are blanked so the last block row does not keep the original
                    ' row's 区分 or other column-3 text.
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 4, 2, "")
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 4, 3, "")
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 4, 4, adoRs.Fields(1).Value)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 4, 5, adoRs.Fields(2).Value)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 4, 8, "0")
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 4, 9, Tmp_Yusou_Key)
                    F05_Grid_Buturyu.SetData(eventArgs.Row + 4, 10, F05_List_ListKubun.Items(Tmp_Kubun_lbox))
                    F05_Kousin_Flg_Set(True)
                    F03_Button_UpDate_物流.Enabled = True
                    ' The recordset is closed only on this path, after all five records have been
                    ' read.
                    adoRs.Close()
                ElseIf F05_Grid_Buturyu.Editor.Text <> "" And G_BeforeEdit_DataKubun <> F05_Grid_Buturyu.Editor.Text Then
                    ' Editing the last, empty row inserts a new row at its index. The new row
                    ' takes the value, and the empty row stays at the bottom. TopRow_Chg_Flg
                    ' reports that this happened during this validation.
                    If eventArgs.Row = F05_Grid_Buturyu.Rows.Count - 1 Then
                        F05_Grid_Buturyu.AddItem("", eventArgs.Row)
                        TopRow_Chg_Flg = True
                    End If
                    ' Column 10 mirrors the chosen 区分 as the F05_List_ListKubun item at the combo
                    ' position.
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 10, F05_List_ListKubun.Items(Tmp_Kubun_lbox))
                    F05_Kousin_Flg_Set(True)
                    F03_Button_UpDate_物流.Enabled = True

                End If
            ElseIf eventArgs.Col = 5 Then
                ' A change to "(その他)" is accepted without touching columns 8 and 9 or marking the
                ' form as changed.
                If F05_Grid_Buturyu.Editor.Text <> "" And G_BeforeEdit_Meisyou <> F05_Grid_Buturyu.Editor.Text Then
                    If F05_Grid_Buturyu.Editor.Text <> "(その他)" Then
                        If F05_Grid_Buturyu.Cols(eventArgs.Col).Index = -1 Then
                            Exit Sub
                        End If
                        ' Same rule as for 区分: a value entered in the last row gets a new row, so
                        ' an empty row stays at the end.
                        If eventArgs.Row = F05_Grid_Buturyu.Rows.Count - 1 Then
                            F05_Grid_Buturyu.AddItem("", eventArgs.Row)
                            TopRow_Chg_Flg = True
                        End If
                        F05_Grid_Buturyu.SetData(eventArgs.Row, 8, "0")
                        ' For a "条件" row, the key is written into all five block rows (Row to
                        ' Row+4), using Yusou_Key offset by one because that array starts at index
                        ' 1. For other rows, F05_List_ListKey is offset by minus one. Example:
                        ' combo index 2 gives Yusou_Key(3), or F05_List_ListKey.Items(1).
                        If F05_Grid_Buturyu.GetData(eventArgs.Row, 2) = "条件" Then
                            F05_Grid_Buturyu.SetData(eventArgs.Row, 9, Yusou_Key(Tmp_Kubun_lbox + 1))
                            F05_Grid_Buturyu.SetData(eventArgs.Row + 1, 9, Yusou_Key(Tmp_Kubun_lbox + 1))
                            F05_Grid_Buturyu.SetData(eventArgs.Row + 2, 9, Yusou_Key(Tmp_Kubun_lbox + 1))
                            F05_Grid_Buturyu.SetData(eventArgs.Row + 3, 9, Yusou_Key(Tmp_Kubun_lbox + 1))
                            F05_Grid_Buturyu.SetData(eventArgs.Row + 4, 9, Yusou_Key(Tmp_Kubun_lbox + 1))
                        Else
                            F05_Grid_Buturyu.SetData(eventArgs.Row, 9, F05_List_ListKey.Items(Tmp_Kubun_lbox - 1))
                        End If
                        F05_Kousin_Flg_Set(True)
                        F03_Button_UpDate_物流.Enabled = True
                    End If
                End If
            ElseIf eventArgs.Col = 6 Then

                ' Normalizes the text through Val and a format with up to 13 decimals and a forced
                ' leading digit. Example: "1.50" becomes "1.5", and ".25" becomes "0.25". Val
                ' turns text it cannot read as a number into 0, giving "0".
                F05_Grid_Buturyu.Editor.Text = Format(Val(F05_Grid_Buturyu.Editor.Text), "#0.#############")
                'データより変更があった場合ダイアログを出す
                If F05_Grid_Buturyu.Editor.Text <> "" And _
                   G_BeforeEdit_Data <> F05_Grid_Buturyu.Editor.Text Then
                    '量の項目で数値以外の数値がある場合
                    If IsNumeric(F05_Grid_Buturyu.Editor.Text) = False Then
                        Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                        eventArgs.Cancel = True
                    Else
                        '桁溢れのチェック
                        If CDbl(F05_Grid_Buturyu.Editor.Text) <= EcoItemInfo.G_Stage_Len.Data.ryo_Min Then
                            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        ElseIf CDbl(F05_Grid_Buturyu.Editor.Text) >= EcoItemInfo.G_Stage_Len.Data.ryo_Max Then
                            Call EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                        ' A new row is inserted only after the range checks pass, so rejected
                        ' input never grows the grid.
                        If eventArgs.Row = F05_Grid_Buturyu.Rows.Count - 1 Then
                            F05_Grid_Buturyu.AddItem("", eventArgs.Row)
                            TopRow_Chg_Flg = True
                        End If
                        ' Column 11 keeps the formatted text, and the editor, and so the cell,
                        ' receives the numeric Val result.
                        F05_Grid_Buturyu.SetData(eventArgs.Row, 11, F05_Grid_Buturyu.Editor.Text)
                        F05_Grid_Buturyu.Editor.Text = Val(F05_Grid_Buturyu.Editor.Text)
                    End If
                    ' This step is also reached after the non-numeric rejection above, because
                    ' only the range checks exit early.
                    F05_Kousin_Flg_Set(True)
                    F03_Button_UpDate_物流.Enabled = True
                ElseIf F05_Grid_Buturyu.Editor.Text <> "" Then
                    ' The normalized value equals the earlier text. Column 11 and the editor are
                    ' resynchronized, but the form is not marked as changed.
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 11, Format(Val(F05_Grid_Buturyu.Editor.Text), "#0.#############"))
                    F05_Grid_Buturyu.Editor.Text = Format(Val(F05_Grid_Buturyu.Editor.Text), "#0.#############")
                Else
                    ' An empty entry clears both the cell and its column 11 copy.
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 11, "")
                    F05_Grid_Buturyu.Editor.Text = ""
                End If
            Else
                ' Any other column counts as changed when it is non-empty and differs from the
                ' earlier text. Clearing a cell here does not mark the form as changed.
                If F05_Grid_Buturyu.Editor.Text <> "" And G_BeforeEdit_Data <> F05_Grid_Buturyu.Editor.Text Then
                    If eventArgs.Row = F05_Grid_Buturyu.Rows.Count - 1 Then
                        F05_Grid_Buturyu.AddItem("", eventArgs.Row)
                        TopRow_Chg_Flg = True
                    End If
                    F05_Kousin_Flg_Set(True)
                    F03_Button_UpDate_物流.Enabled = True
                End If
            End If
        End If
    End Sub

#Region "題名・報告場所・記入完了日"
    '---------------------------------------------------------------------------------------------------
    'プロジェクト名     : BRIMEFEN
    'プロシージャ名     : F03_Text_Houkoku_物流_TextChanged()
    '機能　　           : コード等の入力があった場合
    'Arguments         :　
    '
    'Return            : なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Houkoku_物流_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.TextChanged

        ' Every text change, including text set by code, marks the form as changed and enables the
        ' update button.
        Call F05_Kousin_Flg_Set(True)
        F03_Button_UpDate_物流.Enabled = True
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Houkoku_物流_Enter()
    '機能　　       :　IMEモードを設定する
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Houkoku_物流_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Enter
        ' The IME is turned on for this box and for 実施者, and turned off for the month,
        ' completion-date and survey-year boxes.
        F03_Text_報告場所.ImeMode = System.Windows.Forms.ImeMode.On
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Houkoku_物流_Leave()
    '機能　　       :　データが入っている場合色を変える
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Houkoku_物流_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Leave
        ' The Window background is restored only when text is present; otherwise the current
        ' colour is left as it is. F05_Title_colos then runs on every Leave either way.
        If F03_Text_報告場所.Text.Length > 0 Then
            F03_Text_報告場所.BackColor = System.Drawing.SystemColors.Window
        End If

        '題名の色変え
        Call F05_Title_colos()
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名     : BRIMEFEN
    'プロシージャ名     : F03_Text_Kaishi_物流_Change()
    '機能　　           : コード等の入力があった場合
    'Arguments         :　
    '
    'Return            : なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Kaishi_物流_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Change

        ' Handled through the control's Change event rather than TextChanged, but it follows the
        ' same change-marking rule.
        Call F05_Kousin_Flg_Set(True)
        F03_Button_UpDate_物流.Enabled = True
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Kaishi_物流_Enter()
    '機能　　       :　IMEモードを設定する
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Kaishi_物流_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Enter
        ' The IME is turned off because this box takes a month value.
        F03_Text_開始月.ImeMode = System.Windows.Forms.ImeMode.Off
    End Sub


    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Kaishi_物流_Leave()
    '機能　　       :　
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Kaishi_物流_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Leave
        '日付かどうかをチェックmask付きテキストにして
        If IsDate(F03_Text_開始月.Text) = True Then
            ' The colour is reset only when IsDate accepts the masked text. A partly filled mask
            ' fails IsDate and leaves the colour unchanged.
            F03_Text_開始月.BackColor = System.Drawing.SystemColors.Window
        End If
        Call F05_Title_colos()
    End Sub
    '---------------------------------------------------------------------------------------------------
    'プロジェクト名     : BRIMEFEN
    'プロシージャ名     : F03_Text_Kinyu_物流_Change()
    '機能　　           : コード等の入力があった場合
    'Arguments         :　
    '
    'Return            : なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Kinyu_物流_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Change

        ' Marks the form as changed in the same way as the other header boxes.
        Call F05_Kousin_Flg_Set(True)
        F03_Button_UpDate_物流.Enabled = True
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Kinyu_物流_Enter()
    '機能　　       :　IMEモードを設定する
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Kinyu_物流_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Enter
        ' The IME is turned off because this box takes a date.
        F03_Text_記入完了日.ImeMode = System.Windows.Forms.ImeMode.Off
    End Sub


    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Kinyu_物流_Leave()
    '機能　　       :　
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Kinyu_物流_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Leave
        ' No background reset happens here; only the title colouring is refreshed.
        Call F05_Title_colos()
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名     : BRIMEFEN
    'プロシージャ名     : F03_Text_Jishisya_物流_TextChanged()
    '機能　　           : コード等の入力があった場合
    'Arguments         :　
    '
    'Return            : なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Jishisya_物流_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.TextChanged

        ' Marks the form as changed and enables the update button.
        Call F05_Kousin_Flg_Set(True)
        F03_Button_UpDate_物流.Enabled = True
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Jishisya_物流_Enter()
    '機能　　       :　IMEモードを設定する
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Jishisya_物流_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Enter
        ' The IME is turned on because this box takes free text.
        F03_Text_実施者.ImeMode = System.Windows.Forms.ImeMode.On
    End Sub


    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Jishisya_物流_Leave()
    '機能　　       :　
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Jishisya_物流_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Leave
        '文字列データが入っている場合背景色を元に戻す
        If F03_Text_実施者.Text <> "" Then
            ' Any non-empty text restores the Window background, with no format check.
            F03_Text_実施者.BackColor = System.Drawing.SystemColors.Window
        End If
        '題名の色変え
        Call F05_Title_colos()
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名     : BRIMEFEN
    'プロシージャ名     : F03_Text_Syuryo_物流_Change()
    '機能　　           : コード等の入力があった場合
    'Arguments         :　
    '
    'Return            : なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Syuryo_物流_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Change

        ' Marks the form as changed and enables the update button.
        Call F05_Kousin_Flg_Set(True)
        F03_Button_UpDate_物流.Enabled = True
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Syuryo_物流_Enter()
    '機能　　       :　IMEモードを設定する
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Syuryo_物流_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Enter
        ' The IME is turned off because this box takes a month value.
        F03_Text_終了月.ImeMode = System.Windows.Forms.ImeMode.Off
    End Sub


    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Syuryo_物流_Leave()
    '機能　　       :　
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Syuryo_物流_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Leave
        ' Only the title colouring is refreshed, and no background reset happens.
        Call F05_Title_colos()
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名     : BRIMEFEN
    'プロシージャ名     : F03_Text_Chousa_物流_TextChanged()
    '機能　　           : コード等の入力があった場合
    'Arguments         :　
    '
    'Return            : なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Chousa_物流_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.TextChanged

        ' Marks the form as changed and enables the update button.
        Call F05_Kousin_Flg_Set(True)
        F03_Button_UpDate_物流.Enabled = True
    End Sub

    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Chousa_物流_Enter()
    '機能　　       :　IMEモードを設定する
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Chousa_物流_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Enter
        ' The IME is turned off because this box takes a year value.
        F03_Text_調査年度.ImeMode = System.Windows.Forms.ImeMode.Off
    End Sub


    '---------------------------------------------------------------------------------------------------
    'プロジェクト名 : BRIMEFEN
    'プロシージャ名 : F03_Text_Chousa_物流_Leave()
    '機能　　       :　
    'Arguments     :　
    '
    'Return        :　なし
    '---------------------------------------------------------------------------------------------------
    Private Sub F03_Text_Chousa_物流_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Leave
        '文字列データが入っている場合背景色を元に戻す
        If F03_Text_調査年度.Text <> "" Then
            ' The background is restored only for numeric text. Example: "2010" passes, while
            ' "20x0" keeps the current colour.
            If IsNumeric(F03_Text_調査年度.Text) = True Then
                F03_Text_調査年度.BackColor = System.Drawing.SystemColors.Window
            End If
        End If
        '題名の色変え
        Call F05_Title_colos()
    End Sub

#End Region
End Class
