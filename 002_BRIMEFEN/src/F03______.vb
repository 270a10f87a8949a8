' Runs the data-entry panel for the recycling stage. The panel has a C1FlexGrid of breakdown rows
' and header text boxes for report place, survey year, start and end month, completion date and
' implementer. ValidateEdit checks each grid edit by column. It stores chosen codes and the plain
' quantity in hidden columns, keeps an empty input row at the bottom, marks the data as changed
' through F08_Kousin_Flg_Set and enables the update button; the text-box change handlers do the
' same. F08_Grid_SizeSet rebuilds the two header rows and ends with F08_Grid_HeightWidth_Set,
' which sizes and recolours every row, while F08_Numbered writes row numbers into column 0.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Math
Imports VB = Microsoft.VisualBasic
Partial Public Class F03_ステージ用_リサイクル
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Supplies combo_index_get, which ValidateEdit uses to find the position of the editor text
    ''' within the grid's current ComboList.
    ''' </summary>
    Private CLS_03_ステージ用_リサイクル As C03_ステージ用_リサイクル
    ''' <summary>
    ''' Reset to False at the start of every ValidateEdit and set True only when that edit inserted
    ''' a row above the bottom input row.
    ''' </summary>
    Dim TopRow_Chg_Flg As Boolean                       'グリット最上行データ更新フラグ
    ''' <summary>
    ''' Compared with the editor text only for the name column 5; an equal value means no change, so
    ''' no code is stored and no change flag is set.
    ''' </summary>
    Dim G_BeforeEdit_Meisyou As String '項目が変更される前の値
    ''' <summary>
    ''' Used as the before-edit value for every column other than 5, including the data category
    ''' column 2 and the quantity column 6.
    ''' </summary>
    Dim G_BeforeEdit_Data As String    '量が変更される前の値

    ''' <summary>
    ''' Provides Pr_Sentaku_Color, which is passed with the yellow styles for the selectable columns
    ''' 2 and 5.
    ''' </summary>
    Private Grid_Color As C03_Grid_Color
    ''' <summary>
    ''' Applies named cell styles to ranges of the grid; every header and data-row colour in this
    ''' file is set through its Grid_属性変更.
    ''' </summary>
    Private CLS_03_グリット属性 As C03_内訳データ入力_グリット

    ''' <summary>
    ''' Read at the combo index of the data category dropdown; the item found becomes the hidden
    ''' code in column 10.
    ''' </summary>
    Private F08_List_ListKubun As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Holds item codes; ValidateEdit reads it at the combo index minus one and stores the result
    ''' in hidden column 9.
    ''' </summary>
    Private F08_List_ListKey As System.Windows.Forms.ListBox

    Public WithEvents F08_Grid_list As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Button_UpDate_リサイクル As System.Windows.Forms.Button

    '======================================================
    '機能：内訳データグリッド内容変更処理
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F08_Grid_list_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles F08_Grid_list.ValidateEdit

        Dim P_RecordSet As New ADODB.Recordset
        Dim Combo_Index As Integer
        ' Cleared first so that afterwards the flag tells whether this particular edit added a
        ' row.
        TopRow_Chg_Flg = False
        'エディターに入力されたテキストを取得
        F08_Grid_list.Editor.Text = Replace(F08_Grid_list.Editor.Text, vbCrLf, "")
        ' Column 6 holds the quantity. A changed entry that is not numeric is rejected before
        ' anything else, and the editor is reset to the stored cell value, so the cell keeps its
        ' old content.
        If eventArgs.Col = 6 Then
            '入力された文字列が数字でない場合
            If F08_Grid_list.Editor.Text <> "" And (G_BeforeEdit_Data <> F08_Grid_list.Editor.Text) Then
                If IsNumeric(F08_Grid_list.Editor.Text) = False Then
                    EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                    F08_Grid_list.Editor.Text = F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
                    Exit Sub
                End If
            End If
        ElseIf eventArgs.Col = 2 Or eventArgs.Col = 5 Then
            ' For the dropdown columns 2 and 5, the position of the chosen text in the current
            ' ComboList is looked up once here and used by the branches below.
            Combo_Index = CLS_03_ステージ用_リサイクル.combo_index_get(F08_Grid_list.ComboList, F08_Grid_list.Editor.Text)
        End If

        ' An unchanged quantity is put back exactly as stored in the cell, so entering and leaving
        ' the cell does not reformat it.
        If F08_Grid_list.Editor.Text = CStr(F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)) AndAlso eventArgs.Col = 6 Then
            If IsNumeric(F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)) = True Then
                F08_Grid_list.Editor.Text = F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col)
            End If
        ElseIf eventArgs.Row >= F08_Grid_list.Rows.Fixed Then
            'ヘッダー行以下の場合
            If eventArgs.Col = 2 Then   'データ区分の場合
                ' Only a non-empty value that differs from the before-edit value counts as a
                ' change; clearing the cell or choosing the same entry again sets no code and no
                ' flag.
                If F08_Grid_list.Editor.Text <> "" And (G_BeforeEdit_Data <> F08_Grid_list.Editor.Text) Then
                    'エディターに入力された値とデータが異なる場合
                    '未入力行の場合、
                    If eventArgs.Row = F08_Grid_list.Rows.Count - 1 Then
                        ' The last row is kept empty for new input. Inserting a row at this index
                        ' pushes that empty row down, so one always remains at the bottom.
                        F08_Grid_list.AddItem("", eventArgs.Row)
                        TopRow_Chg_Flg = True                       'グリット最上行データ更新フラグON
                    End If
                    'データ区分コード設定
                    F08_Grid_list.SetData(eventArgs.Row, 10, F08_List_ListKubun.Items(Combo_Index))
                    ' Marks the panel's data as changed and enables the update button, the same
                    ' pair of steps every change handler in this file performs.
                    F08_Kousin_Flg_Set(True)
                    F03_Button_UpDate_リサイクル.Enabled = True
                End If
            ElseIf eventArgs.Col = 5 Then    '項目の場合
                If F08_Grid_list.Editor.Text <> "" And (G_BeforeEdit_Meisyou <> F08_Grid_list.Editor.Text) Then
                    ' The entry (その他) is not looked up: code columns, row insertion and the change
                    ' flag are all left untouched for it.
                    If F08_Grid_list.Editor.Text <> "(その他)" Then
                        ' Stopping here also keeps Combo_Index - 1 below from going negative.
                        If Combo_Index <= 0 Then Exit Sub 'Upd 2011/10/13 valeリスト内に入力値が存在しない場合動作する(0が入る）
                        '未入力行の場合
                        If eventArgs.Row = F08_Grid_list.Rows.Count - 1 Then
                            F08_Grid_list.AddItem("", eventArgs.Row)
                            TopRow_Chg_Flg = True                       'グリット最上行データ更新フラグON
                        End If

                        ' Column 8 gets "0" and column 9 gets the item code, which together record
                        ' that the name came from the dropdown; for example, a combo index of 3
                        ' reads ListKey item 2.
                        F08_Grid_list.SetData(eventArgs.Row, 8, "0") '前項目プルダウンからの選択
                        F08_Grid_list.SetData(eventArgs.Row, 9, F08_List_ListKey.Items(Combo_Index - 1)) '前項目コード
                        F08_Kousin_Flg_Set(True)
                        F03_Button_UpDate_リサイクル.Enabled = True
                    End If
                End If
            ElseIf eventArgs.Col = 6 Then
                ' Normalises the quantity through Val: "1.50" becomes "1.5" and "007" becomes "7".
                ' Text that Val cannot read, including an empty entry, becomes "0".
                F08_Grid_list.Editor.Text = Format(Val(F08_Grid_list.Editor.Text), "#0.#############") 'Add 2011/01/25 (対策NO.024)
                If F08_Grid_list.Editor.Text <> "" And (G_BeforeEdit_Data <> F08_Grid_list.Editor.Text) Then
                    '入力された値がNULLじゃない且つ入力された値が異なる場合
                    If IsNumeric(F08_Grid_list.Editor.Text) = False Then
                        EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                        eventArgs.Cancel = True

                        'Ecoより取得した規制基準値の上下限以内と確認
                    ElseIf CDbl(F08_Grid_list.Editor.Text) <= EcoItemInfo.G_Stage_Len.Data.ryo_Min Then
                        EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                        eventArgs.Cancel = True
                        Exit Sub
                    ElseIf CDbl(F08_Grid_list.Editor.Text) >= EcoItemInfo.G_Stage_Len.Data.ryo_Max Then
                        EMsg.Eco_MsgBox_Cri("入力値が不正です。")
                        eventArgs.Cancel = True
                        Exit Sub
                    Else
                        '未入力行の場合
                        If eventArgs.Row = F08_Grid_list.Rows.Count - 1 Then
                            F08_Grid_list.AddItem("", eventArgs.Row)
                            TopRow_Chg_Flg = True                       'グリット最上行データ更新フラグON
                        End If

                        '２０１１／０１／２５　対策NO_０２４
                        F08_Grid_list.SetData(eventArgs.Row, 11, Format(Val(F08_Grid_list.Editor.Text), "#0.#############"))
                        ' Hidden column 11 keeps the plain decimal text while the visible cell
                        ' shows the _StyleStage form. The exact value therefore survives both that
                        ' display form and the column's scientific format.
                        F08_Grid_list.Editor.Text = _StyleStage(Val(F08_Grid_list.Editor.Text))
                    End If
                    F08_Kousin_Flg_Set(True)
                    F03_Button_UpDate_リサイクル.Enabled = True
                ElseIf F08_Grid_list.Editor.Text <> "" Then
                    ' Reached when the normalised text equals the before-edit value: column 11 and
                    ' the editor are refreshed with Val of the text, but the change flag is not
                    ' set.
                    F08_Grid_list.SetData(eventArgs.Row, 11, Val(F08_Grid_list.Editor.Text))
                    F08_Grid_list.Editor.Text = Val(F08_Grid_list.Editor.Text)
                Else
                    F08_Grid_list.SetData(eventArgs.Row, 11, "")
                    F08_Grid_list.Editor.Text = ""
                End If
            Else
                ' Every other column, such as the large or medium item or the description, only
                ' maintains the bottom input row and sets the change flag; nothing is copied into
                ' the hidden columns.
                If F08_Grid_list.Editor.Text <> "" And (G_BeforeEdit_Data <> F08_Grid_list.Editor.Text) Then
                    If eventArgs.Row = F08_Grid_list.Rows.Count - 1 Then
                        F08_Grid_list.AddItem("", eventArgs.Row)
                        TopRow_Chg_Flg = True                       'グリット最上行データ更新フラグON
                    End If
                    F08_Kousin_Flg_Set(True)
                    F03_Button_UpDate_リサイクル.Enabled = True

                End If
            End If
        End If

    End Sub

    '======================================================
    '機能：変更時イベント
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Houkoku_リサイクル_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.TextChanged
        ' Any edit to the report place counts as a change to the panel's data.
        F08_Kousin_Flg_Set(True)
        F03_Button_UpDate_リサイクル.Enabled = True
    End Sub

    '======================================================
    '機能：報告場所取得時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Houkoku_リサイクル_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Enter

        'テキストボックスのImeMode値取得
        F03_Text_報告場所.ImeMode = System.Windows.Forms.ImeMode.Off

    End Sub

    '======================================================
    '機能：Leave時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Houkoku_リサイクル_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_報告場所.Leave
        ' A non-empty value restores the normal window background, while an empty one keeps its
        ' current colour. F08_Title_colos is called on every leave either way.
        If F03_Text_報告場所.Text.Length > 0 Then
            F03_Text_報告場所.BackColor = System.Drawing.SystemColors.Window
        End If
        F08_Title_colos()

    End Sub
    '======================================================
    '機能：調査期間(開始月）変更時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Kaishi_リサイクル_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Change
        ' Start-month edits are tracked as changes in the same way as grid edits.
        F08_Kousin_Flg_Set(True)
        F03_Button_UpDate_リサイクル.Enabled = True
    End Sub

    '======================================================
    '機能：調査期間(開始月）取得時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Kaishi_リサイクル_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Enter

        'テキストボックスのImeMode値取得
        F03_Text_開始月.ImeMode = System.Windows.Forms.ImeMode.Off

    End Sub

    '======================================================
    '機能：調査期間(開始月）Leave時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Kaishi_リサイクル_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_開始月.Leave
        ' Only text that IsDate accepts restores the normal background, so an invalid or empty
        ' start month keeps its colour.
        If VB.IsDate(F03_Text_開始月.Text) Then
            F03_Text_開始月.BackColor = System.Drawing.SystemColors.Window
        End If
        F08_Title_colos()

    End Sub
    '======================================================
    '機能：記入完了日変更時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Kinyu_リサイクル_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Change
        ' Completion-date edits are tracked as changes in the same way as grid edits.
        F08_Kousin_Flg_Set(True)
        F03_Button_UpDate_リサイクル.Enabled = True
    End Sub

    '======================================================
    '機能：記入完了日取得時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Kinyu_リサイクル_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Enter

        'テキストボックスのImeMode値取得
        F03_Text_記入完了日.ImeMode = System.Windows.Forms.ImeMode.Off

    End Sub

    '======================================================
    '機能：記入完了日Leave時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Kinyu_リサイクル_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_記入完了日.Leave
        ' As with the start month, the background returns to normal only for text that IsDate
        ' accepts.
        If VB.IsDate(F03_Text_記入完了日.Text) Then
            F03_Text_記入完了日.BackColor = System.Drawing.SystemColors.Window
        End If
        F08_Title_colos()

    End Sub
    '======================================================
    '機能：実施者変更時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Jishisya_リサイクル_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.TextChanged
        ' Implementer edits are tracked as changes; its Enter handler is the only one here that
        ' turns the IME on, for name input.
        F08_Kousin_Flg_Set(True)
        F03_Button_UpDate_リサイクル.Enabled = True
    End Sub

    '======================================================
    '機能：実施者取得時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Jishisya_リサイクル_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Enter

        'テキストボックスのImeMode値取得
        F03_Text_実施者.ImeMode = System.Windows.Forms.ImeMode.On

    End Sub

    '======================================================
    '機能：実施者Leave時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Jishisya_リサイクル_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_実施者.Leave
        ' Any non-empty implementer text restores the normal background.
        If F03_Text_実施者.Text <> "" Then
            F03_Text_実施者.BackColor = System.Drawing.SystemColors.Window
        End If
        F08_Title_colos()

    End Sub
    '======================================================
    '機能：調査期間（終了月）変更時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Syuryo_リサイクル_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Change
        ' End-month edits are tracked as changes in the same way as grid edits.
        F08_Kousin_Flg_Set(True)
        F03_Button_UpDate_リサイクル.Enabled = True
    End Sub

    '======================================================
    '機能：調査期間（終了月）取得時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Syuryo_リサイクル_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Enter

        'テキストボックスのImeMode値取得
        F03_Text_終了月.ImeMode = System.Windows.Forms.ImeMode.Off

    End Sub

    '======================================================
    '機能：調査期間（終了月）Leave時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Syuryo_リサイクル_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_終了月.Leave
        ' The end month follows the same IsDate rule as the other two date fields.
        If VB.IsDate(F03_Text_終了月.Text) Then 'Upd 2019/08/28
            F03_Text_終了月.BackColor = System.Drawing.SystemColors.Window
        End If
        F08_Title_colos()

    End Sub
    '======================================================
    '機能：報告期間（調査年度）変更時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Chousa_リサイクル_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.TextChanged
        ' Survey-year edits are tracked as changes in the same way as grid edits.
        F08_Kousin_Flg_Set(True)
        F03_Button_UpDate_リサイクル.Enabled = True
    End Sub

    '======================================================
    '機能：報告期間（調査年度）取得時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================

    Private Sub F03_Text_Chousa_リサイクル_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Enter

        'テキストボックスのImeMode値取得
        F03_Text_調査年度.ImeMode = System.Windows.Forms.ImeMode.Off

    End Sub

    '======================================================
    '機能：報告期間（調査年度）Leave時イベント
    '　　：
    '引数：
    '戻値：
    '======================================================
    Private Sub F03_Text_Chousa_リサイクル_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_調査年度.Leave

        ' The year must be non-empty and numeric: "2024" restores the background, "R6" does not.
        If (F03_Text_調査年度.Text <> "") AndAlso VB.IsNumeric(F03_Text_調査年度.Text) Then
            F03_Text_調査年度.BackColor = System.Drawing.SystemColors.Window
        End If
        F08_Title_colos()

    End Sub
    '=========================================================================
    '機能 : データ内容破棄時のグリッドサイズ再設定
    '
    '返り値: なし
    '
    '機能説明: (データ破棄確認時に使用)
    '=========================================================================
    Public Sub F08_Grid_SizeSet()

        ' Drawing is suspended while the grid is rebuilt and is resumed at the end of the method.
        F08_Grid_list.Redraw = False

        '最大列幅
        F08_Grid_list.Cols.MaxSize = F08_Grid_list.Width

        'グリット設定
        F08_Grid_list.Clear() '  Upd 2011/01/25
        ' After Clear, resizing to 2 rows leaves only the two header rows. The 12 columns are
        ' indices 0 to 11, and the hidden ones among them include 8 to 11, which ValidateEdit
        ' fills.
        F08_Grid_list.Rows.Count = 2
        F08_Grid_list.Cols.Count = 12

        '列非表示ヘッダー文字列設定
        F08_Grid_list.Cols(1).Visible = False '1列目
        F08_Grid_list.Cols(8).Visible = False '8列目(前項目選択なし)
        F08_Grid_list.Cols(9).Visible = False '9列目(KeyCODE)
        F08_Grid_list.Cols(10).Visible = False '10列目(区分+CODE)
        F08_Grid_list.Cols(11).Visible = False '11列目(終了行数)

        ' Styles header rows 0 to 1: columns 0 to 4 and 6 are centred, 5 and 7 are left aligned.
        Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, 0, 0, 1, 4, "無色Center", 0)
        Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, 0, 6, 1, 6, "無色Center", 0)
        Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, 0, 5, 1, 5, "無色Left", 0)
        Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, 0, 7, 1, 7, "無色Left", 0)

        'ヘッダーラベル設定
        F08_Grid_list.SetData(0, 0, "No") 'Upd 2011/02/08　対策NO.037
        ' Both header rows carry the same label in columns 0, 2, 6 and 7, so the merging set below
        ' joins them vertically. Row 0 repeats 項目 over columns 3 to 5, so it spans the three item
        ' levels.
        F08_Grid_list.SetData(1, 0, "No") 'Upd 2011/02/08　対策NO.037
        F08_Grid_list.SetData(0, 2, "ﾃﾞｰﾀ区分" & vbCrLf & "(選択)")
        F08_Grid_list.SetData(1, 2, "ﾃﾞｰﾀ区分" & vbCrLf & "(選択)")
        F08_Grid_list.SetData(0, 3, "項目")
        F08_Grid_list.SetData(0, 4, "項目")
        F08_Grid_list.SetData(0, 5, "項目")
        F08_Grid_list.SetData(0, 6, "項目")
        F08_Grid_list.SetData(1, 3, "大項目")
        F08_Grid_list.SetData(1, 4, "中項目")
        F08_Grid_list.SetData(1, 5, "名称(単位)")
        ' Overwrites the 項目 set a few lines above, so column 6 ends up labelled 量 in both rows.
        F08_Grid_list.SetData(0, 6, "量")
        F08_Grid_list.SetData(1, 6, "量")
        F08_Grid_list.SetData(0, 7, "個別説明")
        F08_Grid_list.SetData(1, 7, "個別説明")

        ' Merging is limited to fixed rows, so equal values in data rows stay in separate cells.
        F08_Grid_list.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        F08_Grid_list.Rows(0).AllowMerging = True
        F08_Grid_list.Cols(0).AllowMerging = True
        F08_Grid_list.Cols(2).AllowMerging = True

        F08_Grid_list.Cols(6).AllowMerging = True
        F08_Grid_list.Cols(7).AllowMerging = True
        ' Quantities display in scientific form; for example, 1234 shows as 1.234E+03.
        F08_Grid_list.Cols(6).Format = "0.000E+00"

        '高さ幅設定
        F08_Grid_HeightWidth_Set(0, True)
        F08_Grid_list.Redraw = True
    End Sub

    '======================================================
    '機能：内訳データ行高さ幅設定
    '　　：
    '引数：FLG (0:全体,1:行列,2:行,3:列)
    '戻値：なし
    '======================================================
    Public Sub F08_Grid_HeightWidth_Set(ByRef FLG As Short, ByRef Alignment_Flg As Boolean, Optional ByRef Col_No As Integer = -1)
        Dim i As Integer
        Dim j As System.Drawing.Color
        Dim CR As C1.Win.C1FlexGrid.CellRange

        '内訳品目共通処理クラス宣言
        Dim CLS_Syoudato_Disp As New 内訳グリッド共通処理

        F08_Grid_list.Redraw = False

        '行・列
        If FLG = 0 Or FLG = 1 Then
            '各行高さ指定(ヘッダー行)
            Call CLS_Syoudato_Disp.Row_Height_Change(F08_Grid_list, 26)
            ' FLG 0 or 1 first gives all rows 26 through Row_Height_Change, then overrides the two
            ' header rows to 19; swapping these steps would lose the header heights.
            F08_Grid_list.Rows(0).Height = 19  'Add 2011/01/25 対策NO.017
            F08_Grid_list.Rows(1).Height = 19 'Add 2011/01/25 対策NO.017

        End If


        ' Column widths change only for FLG 0 or 2 with Alignment_Flg True. Column 0 is auto-sized
        ' and columns 2 to 7 get fixed widths, with 420 for the description.
        If FLG = 0 Or FLG = 2 Then
            If Alignment_Flg = True Then
                '項目保存非表示列以外の列幅を自動調整
                F08_Grid_list.AutoSizeCols(0, 0, 0)

                F08_Grid_list.Cols(2).Width = 80
                F08_Grid_list.Cols(3).Width = 80
                F08_Grid_list.Cols(4).Width = 80
                F08_Grid_list.Cols(5).Width = 120
                F08_Grid_list.Cols(6).Width = 80
                F08_Grid_list.Cols(7).Width = 420

            End If
        End If

        '2行以上、データが登録されている場合
        If F08_Grid_list.Rows.Count > 2 And F08_Grid_list.Cols.Count > 7 Then
            ' Runs only when rows exist below the two header rows. Every row from index 2 to the
            ' last, including the bottom input row, is restyled.
            For i = 2 To F08_Grid_list.Rows.Count - 1

                'データ区分のNULL時にセルの塗りつぶしを行うエラー
                'で修正(Add 2016/04/18)↓↓
                CR = F08_Grid_list.GetCellRange(i, 2)
                ' A cell already coloured FromOle(255) keeps its colour; any other column 2 cell
                ' is reset to the yellow selectable style with Pr_Sentaku_Color.
                j = CR.StyleNew.BackColor()
                If Not j.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then  'セレクトカラー以外
                    Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, i, 2, i, 2, "黄色Center", Grid_Color.Pr_Sentaku_Color)
                    'セル内の塗りつぶしを行う処理(ラジオボタン)まで下げた
                End If

                ' Columns 3 and 4 are reset to white every time, without the colour check used for
                ' the other columns.
                Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, i, 3, i, 4, "白色Center", 0)

                'end で修正している(Add 2016/04/18)↑↑

                CR = F08_Grid_list.GetCellRange(i, 5)
                j = CR.StyleNew.BackColor()
                ' The same colour check guards columns 5, 6 and 7, which return to yellow left,
                ' white centre and white left respectively.
                If Not j.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then  'セレクトカラー以外
                    Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, i, 5, i, 5, "黄色Left", Grid_Color.Pr_Sentaku_Color)
                End If

                CR = F08_Grid_list.GetCellRange(i, 6)
                j = CR.StyleNew.BackColor()
                If Not j.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then  'セレクトカラー以外
                    Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, i, 6, i, 6, "白色Center", 0)
                End If

                CR = F08_Grid_list.GetCellRange(i, 7)
                j = CR.StyleNew.BackColor()
                If Not j.Equals(System.Drawing.ColorTranslator.FromOle(255)) Then  'セレクトカラー以外
                    Call CLS_03_グリット属性.Grid_属性変更(F08_Grid_list, i, 7, i, 7, "白色Left", 0)
                End If


                '（折り返し表示）対応
                fnSetWordwrap(F08_Grid_list, i, 7)

                ' The row height is computed after wrapping is set on column 7, passing the same
                ' 26 used for row heights above.
                fnAutoRowHeight(F08_Grid_list, i, 26)


            Next i
        End If
        F08_Grid_list.Redraw = True
    End Sub

    '======================================================
    '機能：内訳データ番号
    '　　：
    '引数：
    '戻値：なし
    '======================================================
    Public Sub F08_Numbered()
        Dim i As Integer

        ' Numbers data rows from 1, skipping the two header rows and the bottom input row. With 5
        ' rows, rows 2 and 3 get 1 and 2, and row 4 is cleared.
        For i = 2 To F08_Grid_list.Rows.Count - 2
            F08_Grid_list.SetData(i, 0, i + 1 - 2)
        Next i

        'トータル行の場合
        F08_Grid_list.SetData(F08_Grid_list.Rows.Count - 1, 0, "")

    End Sub

End Class
