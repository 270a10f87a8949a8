' Code-behind for a stage-usage entry screen with a two-row header grid and several text fields.
' Edits in the grid are checked in ValidateEdit, mirrored into hidden columns and end by setting
' the update flag through F06_Kousin_Flg_Set and enabling F03_Button_UpDate_使用; the text fields do
' the same on every change. F06_Grid_SizeSet rebuilds the empty grid and then calls
' F06_Grid_HeightWidth_Set, which restyles the data rows. F06_Numbered writes the No column and
' leaves the last row unnumbered as the open entry row. TopRow_Chg_Flg, G_BeforeEdit_Data and
' G_BeforeEdit_Meisyou are shared state read here but set outside these methods.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Imports Dorriria
Imports C1.Win.C1FlexGrid



Partial Public Class F03_ステージ_使用
    Inherits System.Windows.Forms.UserControl

#Region "コントロール配列定義"
#End Region
#Region "グリット関係"
#End Region
#Region "TEMP"
#End Region
    ''' <summary>
    ''' Validates and commits one grid cell edit, branching on the column. Column 6 is the quantity,
    ''' columns 2 and 5 are combo picks, and any other editable column only marks the screen as
    ''' changed. TopRow_Chg_Flg is cleared first and set again only when a row gets added.
    ''' </summary>
    Private Sub F06_Grid_list_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F06_Grid_list.ValidateEdit
        Dim KeyRecordset As New ADODB.Recordset
        Dim ret As Integer
        TopRow_Chg_Flg = False
        ' Line breaks are removed before any comparison, so an entry typed with Enter still
        ' matches the stored value and the combo text.
        F06_Grid_list.Editor.Text = Replace(F06_Grid_list.Editor.Text, Chr(13) & Chr(10), "")
        ' This non-numeric check must come before the reformat further down, because Val turns
        ' "abc" into 0 and would hide the bad entry. On failure the editor is reset to the cell's
        ' stored value rather than cancelled.
        If eventArgs.Col = 6 Then
            If F06_Grid_list.Editor.Text <> "" And G_BeforeEdit_Data <> F06_Grid_list.Editor.Text Then
                If Not IsNumeric(F06_Grid_list.Editor.Text) Then
                    EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                    F06_Grid_list.Editor.Text = F06_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
                    Exit Sub
                End If
            End If
        End If
        ' ret is the position of the typed text in the grid's ComboList. It is used for column 2
        ' and, offset by one, for column 5.
        If eventArgs.Col = 2 Or eventArgs.Col = 5 Then
            With C03ステージ使用
                ret = .combo_index_get(F06_Grid_list.ComboList, F06_Grid_list.Editor.Text)
            End With
        End If
        ' When the text equals the stored cell value passed through _Q2 and that value is numeric,
        ' the editor is reset to the raw stored value and nothing else happens. When the stored
        ' value is not numeric, this branch also ends the method without any further change.
        If F06_Grid_list.Editor.Text = _Q2(F06_Grid_list.GetData(eventArgs.Row, eventArgs.Col)) AndAlso eventArgs.Col = 6 Then
            If IsNumeric(F06_Grid_list.GetData(eventArgs.Row, eventArgs.Col)) Then
                F06_Grid_list.Editor.Text = F06_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
                Exit Sub
            End If
        Else
            ' Header rows 0 and 1 are fixed, so only data rows reach the update logic.
            If eventArgs.Row >= F06_Grid_list.Rows.Fixed Then
                If eventArgs.Col = 2 Then
                    If F06_Grid_list.Editor.Text <> "" And G_BeforeEdit_Data <> F06_Grid_list.Editor.Text Then
                        ' An edit on the last row inserts a blank row at that index with AddItem,
                        ' and TopRow_Chg_Flg records it. F06_Numbered treats the last row as the
                        ' unnumbered entry row.
                        If eventArgs.Row = F06_Grid_list.Rows.Count - 1 Then
                            F06_Grid_list.AddItem("", eventArgs.Row)
                            TopRow_Chg_Flg = True
                        End If
                        ' Hidden column 10 gets the F06_List_ListKubun entry at the same position
                        ' as the chosen combo item.
                        F06_Grid_list.SetData(eventArgs.Row, 10, F06_List_ListKubun.Items(ret))
                        Call F06_Kousin_Flg_Set(True)
                        F03_Button_UpDate_使用.Enabled = True
                    End If
                ElseIf eventArgs.Col = 5 Then
                    ' Here the baseline is G_BeforeEdit_Meisyou, not G_BeforeEdit_Data. Picking
                    ' "(その他)" makes no change.
                    If F06_Grid_list.Editor.Text <> "" And G_BeforeEdit_Meisyou <> F06_Grid_list.Editor.Text Then
                        If F06_Grid_list.Editor.Text <> "(その他)" Then
                            ' A ret of 0 or less ends the method with no change.
                            If ret <= 0 Then
                                Exit Sub
                            End If
                            If eventArgs.Row = F06_Grid_list.Rows.Count - 1 Then
                                F06_Grid_list.AddItem("", eventArgs.Row)
                                TopRow_Chg_Flg = True
                            End If
                            ' Hidden column 8 is reset to "0", and column 9 takes the key one
                            ' position lower than the combo index. For example, ret 3 reads
                            ' F06_List_ListKey.Items(2).
                            F06_Grid_list.SetData(eventArgs.Row, 8, "0")
                            F06_Grid_list.SetData(eventArgs.Row, 9, F06_List_ListKey.Items(ret - 1))
                            Call F06_Kousin_Flg_Set(True)
                            F03_Button_UpDate_使用.Enabled = True
                        End If
                    End If
                ElseIf eventArgs.Col = 6 Then
                    ' The mask "#0.#############" keeps up to 13 decimals and drops trailing
                    ' zeros, so "1.50" becomes "1.5" and "007" becomes "7". An empty entry becomes
                    ' "0", because Val("") is 0.
                    F06_Grid_list.Editor.Text = Format(Val(F06_Grid_list.Editor.Text), "#0.#############")
                    If F06_Grid_list.Editor.Text <> "" And G_BeforeEdit_Data <> F06_Grid_list.Editor.Text Then
                        If Not IsNumeric(F06_Grid_list.Editor.Text) Then
                            EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                        ElseIf CDbl(F06_Grid_list.Editor.Text) <= EcoItemInfo.G_Stage_Len.Data.ryo_Min Then
                            EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        ElseIf CDbl(F06_Grid_list.Editor.Text) >= EcoItemInfo.G_Stage_Len.Data.ryo_Max Then
                            EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                            eventArgs.Cancel = True
                            Exit Sub
                        Else
                            If eventArgs.Row = F06_Grid_list.Rows.Count - 1 Then
                                F06_Grid_list.AddItem("", eventArgs.Row)
                                TopRow_Chg_Flg = True
                            End If
                            ' Hidden column 11 keeps the plain decimal text, while the visible
                            ' column 6 shows it in the exponent format set in F06_Grid_SizeSet.
                            F06_Grid_list.SetData(eventArgs.Row, 11, Format(Val(F06_Grid_list.Editor.Text), "#0.#############"))
                            F06_Grid_list.Editor.Text = Format(Val(F06_Grid_list.Editor.Text), "#0.#############")
                        End If
                        ' This is also reached after the non-numeric cancel above, because that
                        ' branch does not exit.
                        Call F06_Kousin_Flg_Set(True)
                        F03_Button_UpDate_使用.Enabled = True
                    Else
                        ' For an unchanged entry, column 11 is still resynchronised with the
                        ' editor text, or cleared when the text is empty.
                        If F06_Grid_list.Editor.Text <> "" Then
                            F06_Grid_list.SetData(eventArgs.Row, 11, Val(F06_Grid_list.Editor.Text))
                            F06_Grid_list.Editor.Text = Val(F06_Grid_list.Editor.Text)
                        Else
                            F06_Grid_list.SetData(eventArgs.Row, 11, "")
                            F06_Grid_list.Editor.Text = ""
                        End If
                    End If
                Else
                    If F06_Grid_list.Editor.Text <> "" And G_BeforeEdit_Data <> F06_Grid_list.Editor.Text Then
                        If eventArgs.Row = F06_Grid_list.Rows.Count - 1 Then
                            F06_Grid_list.AddItem("", eventArgs.Row)
                            TopRow_Chg_Flg = True
                        End If
                        Call F06_Kousin_Flg_Set(True)
                        F03_Button_UpDate_使用.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any text change marks the screen as updated.
    ''' </summary>
    Private Sub F03_Text_Houkoku_使用_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.TextChanged
        Call F06_Kousin_Flg_Set(True)
        F03_Button_UpDate_使用.Enabled = True
    End Sub
    Private Sub F03_Text_Houkoku_使用_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_報告場所.Enter
        ' The IME is switched on for free-text fields (report place, person) and off for the date
        ' and year fields.
        F03_Text_報告場所.ImeMode = Windows.Forms.ImeMode.On
    End Sub
    Private Sub F03_Text_Houkoku_使用_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_報告場所.Leave
        ' The background is reset to Window only when the field now holds a valid value. Otherwise
        ' the color set elsewhere stays, and F06_Title_colos then runs in every case.
        If F03_Text_報告場所.Text.Length > 0 Then
            F03_Text_報告場所.BackColor = System.Drawing.SystemColors.Window
        End If
        F06_Title_colos()
    End Sub
    Private Sub F03_Text_Kaishi_使用_Change(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Change
        Call F06_Kousin_Flg_Set(True)
        F03_Button_UpDate_使用.Enabled = True
    End Sub
    Private Sub F03_Text_Kaishi_使用_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_開始月.Enter
        F03_Text_開始月.ImeMode = Windows.Forms.ImeMode.Off
    End Sub
    Private Sub F03_Text_Kaishi_使用_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_開始月.Leave
        ' IsDate decides validity here, so text that cannot be read as a date keeps its current
        ' background.
        If IsDate(F03_Text_開始月.Text) Then
            F03_Text_開始月.BackColor = System.Drawing.SystemColors.Window
        End If
        F06_Title_colos()
    End Sub
    Private Sub F03_Text_Kinyu_使用_Change(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Change
        Call F06_Kousin_Flg_Set(True)
        F03_Button_UpDate_使用.Enabled = True
    End Sub
    Private Sub F03_Text_Kinyu_使用_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_記入完了日.Enter
        F03_Text_記入完了日.ImeMode = Windows.Forms.ImeMode.Off
    End Sub
    Private Sub F03_Text_Kinyu_使用_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_記入完了日.Leave
        If IsDate(F03_Text_記入完了日.Text) Then
            F03_Text_記入完了日.BackColor = System.Drawing.SystemColors.Window
        End If
        F06_Title_colos()
    End Sub
    Private Sub F03_Text_Jishisya_使用_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.TextChanged
        Call F06_Kousin_Flg_Set(True)
        F03_Button_UpDate_使用.Enabled = True
    End Sub
    Private Sub F03_Text_Jishisya_使用_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_実施者.Enter
        F03_Text_実施者.ImeMode = Windows.Forms.ImeMode.On
    End Sub
    Private Sub F03_Text_Jishisya_使用_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_実施者.Leave
        If F03_Text_実施者.Text <> "" Then
            F03_Text_実施者.BackColor = System.Drawing.SystemColors.Window
        End If
        F06_Title_colos()
    End Sub
    Private Sub F03_Text_Syuryo_使用_Change(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Change
        Call F06_Kousin_Flg_Set(True)
        F03_Button_UpDate_使用.Enabled = True
    End Sub
    Private Sub F03_Text_Syuryo_使用_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_終了月.Enter
        F03_Text_終了月.ImeMode = Windows.Forms.ImeMode.Off
    End Sub
    Private Sub F03_Text_Syuryo_使用_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_終了月.Leave
        If IsDate(F03_Text_終了月.Text) Then
            F03_Text_終了月.BackColor = System.Drawing.SystemColors.Window
        End If
        F06_Title_colos()
    End Sub
    Private Sub F03_Text_Chousa_使用_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.TextChanged
        Call F06_Kousin_Flg_Set(True)
        F03_Button_UpDate_使用.Enabled = True
    End Sub
    Private Sub F03_Text_Chousa_使用_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_調査年度.Enter
        F03_Text_調査年度.ImeMode = Windows.Forms.ImeMode.Off
    End Sub
    Private Sub F03_Text_Chousa_使用_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Text_調査年度.Leave
        ' The survey year counts as valid only when it is non-empty and numeric.
        If F03_Text_調査年度.Text <> "" Then
            If IsNumeric(F03_Text_調査年度.Text) Then
                F03_Text_調査年度.BackColor = System.Drawing.SystemColors.Window
            End If
        End If
        F06_Title_colos()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from nothing: 2 header rows, 12 columns, with columns 1 and 8 to 11 hidden
    ''' to hold the values that ValidateEdit writes.
    ''' </summary>
    Private Function F06_Grid_SizeSet()
        F06_Grid_list.Redraw = False
        F06_Grid_list.Cols.MaxSize = F06_Grid_list.Width
        F06_Grid_list.Clear()
        F06_Grid_list.Rows.Count = 2
        F06_Grid_list.Cols.Count = 12
        F06_Grid_list.Cols(1).Visible = False
        F06_Grid_list.Cols(8).Visible = False
        F06_Grid_list.Cols(9).Visible = False
        F06_Grid_list.Cols(10).Visible = False
        F06_Grid_list.Cols(11).Visible = False
        Call CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, 0, 0, 1, 4, "無色Center", 0)  '項番
        Call CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, 0, 6, 1, 6, "無色Center", 0)  '量（数字）
        Call CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, 0, 5, 1, 5, "無色Left", 0)  '名称（単位）
        Call CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, 0, 7, 1, 7, "無色Left", 0)  '※欄(拡張)
        F06_Grid_list.SetData(0, 0, "No")
        F06_Grid_list.SetData(1, 0, "No")
        F06_Grid_list.SetData(0, 2, "ﾃﾞｰﾀ区分" & vbCrLf & "(選択)")
        F06_Grid_list.SetData(1, 2, "ﾃﾞｰﾀ区分" & vbCrLf & "(選択)")
        F06_Grid_list.SetData(0, 3, "項目")
        F06_Grid_list.SetData(0, 4, "項目")
        F06_Grid_list.SetData(0, 5, "項目")
        F06_Grid_list.SetData(0, 6, "項目")
        F06_Grid_list.SetData(1, 3, "大項目")
        F06_Grid_list.SetData(1, 4, "中項目")
        F06_Grid_list.SetData(1, 5, "名称(単位)")
        ' This overwrites the "項目" set just above for (0,6), so the merged 項目 group spans only
        ' columns 3 to 5 and column 6 merges as "量".
        F06_Grid_list.SetData(0, 6, "量")
        F06_Grid_list.SetData(1, 6, "量")
        F06_Grid_list.SetData(0, 7, "個別説明")
        F06_Grid_list.SetData(1, 7, "個別説明")
        ' FixedOnly limits merging to header cells with equal text, such as "No" across both
        ' header rows.
        F06_Grid_list.AllowMerging = AllowMergingEnum.FixedOnly
        F06_Grid_list.Rows(0).AllowMerging = True
        F06_Grid_list.Cols(0).AllowMerging = True
        F06_Grid_list.Cols(2).AllowMerging = True
        F06_Grid_list.Cols(6).AllowMerging = True
        F06_Grid_list.Cols(7).AllowMerging = True
        ' The quantity is shown in exponent form; for example, 1500 displays as 1.500E+03.
        F06_Grid_list.Cols(6).Format = "0.000E+00"
        Call F06_Grid_HeightWidth_Set(0, True, -1)
        F06_Grid_list.Redraw = True
    End Function
    ''' <summary>
    ''' FLG selects the work: 0 does both heights and widths, 1 does heights only, 2 does widths
    ''' only, and widths also need Alignment_Flg. The data-row styling that follows runs for every
    ''' FLG.
    ''' </summary>
    Public Function F06_Grid_HeightWidth_Set(ByRef FLG As Short, ByRef Alignment_Flg As Boolean, Optional ByRef Col_No As Integer = -1)
        Dim i As Integer
        Dim 正常データ As New 内訳グリッド共通処理

        F06_Grid_list.Redraw = False
        If FLG = 0 Or FLG = 1 Then
            ' Data rows get 20.1428571428572 × 1.3 (about 26.19) through the shared helper. The
            ' two header rows are then set back to 19.
            Call 正常データ.Row_Height_Change(F06_Grid_list, 20.1428571428572 * 1.3)
            F06_Grid_list.Rows(0).Height = 19
            F06_Grid_list.Rows(1).Height = 19
        End If
        If FLG = 0 Or FLG = 2 Then
            If Alignment_Flg = True Then
                F06_Grid_list.AutoSizeCols(0, 0, 0)
                F06_Grid_list.Cols(2).Width = 80
                F06_Grid_list.Cols(3).Width = 80
                F06_Grid_list.Cols(4).Width = 80
                F06_Grid_list.Cols(5).Width = 120
                F06_Grid_list.Cols(6).Width = 80
                F06_Grid_list.Cols(7).Width = 420

            End If
        End If
        ' The styling loop runs only when at least one row exists below the two header rows. It
        ' covers every data row, including the last one.
        If F06_Grid_list.Rows.Count > 2 And F06_Grid_list.Cols.Count > 7 Then
            For i = 2 To F06_Grid_list.Rows.Count - 1
                With F06_Grid_list.GetCellRange(i, 2).StyleNew
                    ' A cell whose background already equals FromOle(255) keeps it. Any other cell
                    ' in columns 2, 5 and 6 gets its normal style again.
                    If .BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) = False Then
                        Call CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 2, i, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                    End If
                End With
                Call CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 3, i, 3, "白色Center", 0)
                Call CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 4, i, 4, "白色Center", 0)
                With F06_Grid_list.GetCellRange(i, 5).StyleNew
                    If .BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) = False Then
                        Call CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 5, i, 5, "黄色Left", Grid_Color.Pr_Sentaku_Color)
                    End If
                End With
                With F06_Grid_list.GetCellRange(i, 6).StyleNew
                    If .BackColor.Equals(System.Drawing.ColorTranslator.FromOle(255)) = False Then
                        Call CLS_03_グリット属性.Grid_属性変更(F06_Grid_list, i, 6, i, 6, "白色Center", 0)
                    End If
                End With
                ' The description column wraps, and each row's height is refit with 26 passed as
                ' the row-height argument.
                Call fnSetWordwrap(F06_Grid_list, i, 7) : Call fnAutoRowHeight(F06_Grid_list, i, 26)

            Next
        End If
        F06_Grid_list.Redraw = True
    End Function
    ''' <summary>
    ''' Numbers the data rows from 1: row 2 gets 1 and row 5 gets 4. The last row is blanked, so
    ''' with only three rows the loop does not run and row 2 is simply cleared.
    ''' </summary>
    Function F06_Numbered()
        Dim i As Integer
        For i = 2 To F06_Grid_list.Rows.Count - 2
            F06_Grid_list.SetData(i, 0, i + 1 - 2)
        Next
        F06_Grid_list.SetData(F06_Grid_list.Rows.Count - 1, 0, "")
    End Function
End Class
