Option Strict Off
Option Explicit On

Partial Public Class F03_ステージ_使用
    Inherits System.Windows.Forms.UserControl

    '-------------------------------------------------------------------------------
    ' 機能      : シート名称選択時(選択シートのタイトル部と明細をDBから再表示)
    '
    ' 備考      : 廃棄画面と同じ手順。未更新データがある場合は切替えない
    '-------------------------------------------------------------------------------
    Public Sub F03_Combo_SheetName_使用_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.SelectedIndexChanged
        ' Rs is reused for each query in turn and closed after each one; Rs_Name holds the per-row
        ' name lookups inside the detail loop.
        Dim Rs As ADODB.Recordset
        Dim Rs_Name As ADODB.Recordset
        Dim j As Integer
        Dim rowc As Integer
        Dim TmpCtl As String

        ' The flag is False only while this handler sets SelectedIndex itself.
        If F06_Combo_sheetname_Click_Flg = True AndAlso F03_Combo_シート名称.SelectedIndex <> -1 Then
            F03_Combo_シート名称.Enabled = True

            ' A reload happens only when the sheet or 部組 selection differs from the indexes
            ' recorded at the last load. The 部組 handler resets Sentaku_ListIndex to -1, so the
            ' first sheet selection after a 部組 change always reloads.
            If (Sentaku_ListIndex <> F03_Combo_シート名称.SelectedIndex) OrElse (Bukumi_Index <> F03_Combo_部組名称.SelectedIndex) Then
                ' The index is assigned again with the flag cleared, so any re-entry caused by
                ' that assignment skips the reload.
                j = F03_Combo_シート名称.SelectedIndex
                F06_Combo_sheetname_Click_Flg = False
                F03_Combo_シート名称.SelectedIndex = j
                F06_Combo_sheetname_Click_Flg = True

                ' Unsaved edits block the switch, and the selection is put back to the previously
                ' loaded sheet.
                If F06_Kousin_Flg_Get() = True Then
                    EMsg.Eco_MsgBox_Inf(Me, "データが変更されているためシート切り替えが出来ません。" & vbCr & _
                        "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
                    ' Restoring the old index re-enters here with nothing to reload.
                    F03_Combo_シート名称.SelectedIndex = Sentaku_ListIndex
                    Exit Sub
                End If

                ' Product_Data.Bukumi is a backslash-separated path that needs at least four
                ' parts, and part 3 is the sheet name. For example, "a\b\c\old\" splits into a, b,
                ' c, old and an empty part, and is rebuilt as "a\b\c\new\".
                Bukumi_Data = Product_Data.Bukumi.Split("\"c)
                Bukumi_Data(3) = F03_Combo_シート名称.Text
                Product_Data.Bukumi = Bukumi_Data(0) & "\" & Bukumi_Data(1) & "\" & Bukumi_Data(2) & "\" & Bukumi_Data(3) & "\"

                F03_Text_実施者.Enabled = True
                F03_Text_記入完了日.Enabled = True
                F03_Text_報告場所.Enabled = True
                F03_Text_調査年度.Enabled = True
                F03_Text_開始月.Enabled = True
                F03_Text_終了月.Enabled = True
                F03_Combo_影響種別.Enabled = True
                ' The wait cursor stays on until the grid is filled and is reset further down.
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                ' Redraw is off while the grid is cleared and refilled, and is turned back on
                ' after the detail rows are loaded.
                F06_Grid_list.Redraw = False
                ' The indexes are recorded here, before loading, so the next event for the same
                ' selection fails the comparison above and does nothing.
                Sentaku_Meisyou = F03_Combo_シート名称.Text
                Sentaku_ListIndex = F03_Combo_シート名称.SelectedIndex
                Bukumi_Index = F03_Combo_部組名称.SelectedIndex

                F03_Combo_計上ステージ.Enabled = True
                F03_Button_計上ステージ.Enabled = True
                F03_Button_SheetDel_使用.Enabled = True
                F03_Button_CADGet_使用.Enabled = True
                ' Row insert and delete stay disabled until rows are selected in the grid.
                F03_Button_LineIns_使用.Enabled = False
                F03_Button_LineDel_使用.Enabled = False

                'タイトル部
                Rs = C03ステージ使用.TT_ステージ用内訳概要検索(2, Product_Data.Gai_No)
                ' Only the first record is read. An empty completion date or month shows the input
                ' mask instead, and a non-empty month is parsed with CDate and shown as
                ' year/month.
                If Rs.RecordCount <> 0 Then
                    F03_Text_実施者.Text = Null_Check(Rs.Fields(0))
                    If Null_Check(Rs.Fields(1)) = "" Then
                        F03_Text_記入完了日.Text = "____/__/__"
                    Else
                        F03_Text_記入完了日.Text = Null_Check(Rs.Fields(1))
                    End If
                    F03_Text_報告場所.Text = Null_Check(Rs.Fields(2))
                    F03_Text_調査年度.Text = Null_Check(Rs.Fields(3))
                    If Null_Check(Rs.Fields(4)) = "" Then
                        F03_Text_開始月.Text = "____/__"
                    Else
                        F03_Text_開始月.Text = Format(CDate(Null_Check(Rs.Fields(4))), "yyyy/MM")
                    End If
                    If Null_Check(Rs.Fields(5)) = "" Then
                        F03_Text_終了月.Text = "____/__"
                    Else
                        F03_Text_終了月.Text = Format(CDate(Null_Check(Rs.Fields(5))), "yyyy/MM")
                    End If
                End If
                Rs.Close()

                ' The number combo is read at the name combo's index to get the sheet number.
                Rs = C03ステージ使用.TT_使用シート検索1(F06_Combo_sheetnameNO.Items(F03_Combo_シート名称.SelectedIndex))
                ' With no record or an empty field, the effect type falls back to the Name of the
                ' combo's first item.
                If Rs.EOF OrElse Null_Check(Rs.Fields(0)) = "" Then
                    F03_Combo_影響種別.Text = F03_Combo_影響種別.Items(0).Name
                Else
                    F03_Combo_影響種別.Text = Null_Check(Rs.Fields(0))
                End If
                Rs.Close()

                ' The title fields go back to the normal window colour before F06_Title_colos
                ' recolours them after loading.
                F03_Text_実施者.BackColor = System.Drawing.SystemColors.Window
                F03_Text_記入完了日.BackColor = System.Drawing.SystemColors.Window
                F03_Text_報告場所.BackColor = System.Drawing.SystemColors.Window
                F03_Text_調査年度.BackColor = System.Drawing.SystemColors.Window
                F03_Text_開始月.BackColor = System.Drawing.SystemColors.Window
                F03_Text_終了月.BackColor = System.Drawing.SystemColors.Window

                '計上ステージ(番号-1がコンボのインデックス)
                Rs = C03ステージ使用.登録済み使用用データ検索(F06_Combo_sheetnameNO.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)
                ' The stored stage number is one-based, so stage 3 selects index 2. With no
                ' record, the combo and Keijou_ListIndex keep their previous values.
                If Rs.EOF = False Then
                    Keijou_ListIndex = CInt(CDbl(Null_Check(Rs.Fields(0))) - 1)
                    F03_Combo_計上ステージ.SelectedIndex = Keijou_ListIndex
                End If
                Rs.Close()

                '明細(行0,1は見出し、最後に空行を一行)
                Rs = C03ステージ使用.TT_使用シート_使用データ検索(F06_Combo_sheetnameNO.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)
                ' Setting the count to 2 first drops every old data row and keeps the two header
                ' rows before the grid is resized.
                F06_Grid_list.Rows.Count = 2
                If Rs.RecordCount = 0 Then
                    ' With no records, the grid still gets one blank entry row, row 2.
                    F06_Grid_list.Rows.Count = 3
                Else
                    ' The row count is the records plus two header rows plus one blank row. For
                    ' example, 4 records give 7 rows: headers 0 and 1, data in rows 2 to 5, and a
                    ' blank row 6.
                    F06_Grid_list.Rows.Count = Rs.RecordCount + 1 + 2
                    rowc = 2
                    Do Until Rs.EOF
                        ' Column 0 shows a one-based line number, so grid row 2 shows 1.
                        F06_Grid_list.SetData(rowc, 0, rowc - 1)
                        TmpCtl = ""
                        ' Only a numeric division code is looked up. Otherwise, or when the lookup
                        ' finds nothing, column 2 stays empty.
                        If IsNumeric(Rs.Fields(0).Value) Then
                            Rs_Name = C03ステージ使用.TM_データ区分検索1(Rs.Fields(0).Value)
                            If Rs_Name.RecordCount <> 0 Then TmpCtl = Null_Check(Rs_Name.Fields(0))
                            Rs_Name.Close()
                        End If
                        F06_Grid_list.SetData(rowc, 2, TmpCtl)
                        F06_Grid_list.SetData(rowc, 3, Null_Check(Rs.Fields(1)))
                        F06_Grid_list.SetData(rowc, 4, Null_Check(Rs.Fields(2)))
                        ' Column 6 holds the _StyleStage result as a Double, or an empty string
                        ' when field 5 is empty. Column 11 holds the same result without
                        ' conversion.
                        If Null_Check(Rs.Fields(5)) = "" Then
                            F06_Grid_list.SetData(rowc, 6, "")
                        Else
                            F06_Grid_list.SetData(rowc, 6, CDbl(_StyleStage(Rs.Fields(5).Value)))
                        End If
                        F06_Grid_list.SetData(rowc, 7, Null_Check(Rs.Fields(6)))
                        ' Column 8 holds the master type (field 3) and column 9 holds the key
                        ' (field 4). Together they are the code behind the name shown in column 5.
                        F06_Grid_list.SetData(rowc, 8, Null_Check(Rs.Fields(3)))
                        F06_Grid_list.SetData(rowc, 9, Null_Check(Rs.Fields(4)))
                        ' Field 3 picks the master for the shown name: 0 原単位, 1 特性化係数, 2 インベントリ.
                        If Null_Check(Rs.Fields(3)) <> "" Then
                            Select Case Null_Check(Rs.Fields(3))
                                Case "0"
                                    Rs_Name = C03ステージ使用.TM_原単位選択検索1(Rs.Fields(4))
                                Case "1"
                                    Rs_Name = C03ステージ使用.TM_特性化係数選択(Rs.Fields(4))
                                Case Else
                                    Rs_Name = C03ステージ使用.TM_インベントリ(Rs.Fields(4))
                            End Select
                            ' When the selected master has no entry for the key, column 5 is left
                            ' empty.
                            If Rs_Name.RecordCount <> 0 Then
                                F06_Grid_list.SetData(rowc, 5, Null_Check(Rs_Name.Fields(0)))
                            End If
                            Rs_Name.Close()
                        End If
                        F06_Grid_list.SetData(rowc, 10, Null_Check(Rs.Fields(7)))
                        F06_Grid_list.SetData(rowc, 11, _StyleStage(Rs.Fields(5).Value))
                        rowc = rowc + 1
                        Rs.MoveNext()
                    Loop
                End If
                Rs.Close()

                F06_Grid_list.Redraw = True
                ' The loaded values are not an edit.
                F06_Kousin_Flg_Set(False)
                ' With the edit flag cleared, the update button stays off until an edit turns it
                ' back on.
                F03_Button_UpDate_使用.Enabled = False
                Cursor.Current = System.Windows.Forms.Cursors.Default

                F06_New_Sheet_Flg_Set(True)
                F06_Title_colos()
                ' Every row from 2 to the end is checked, including the trailing blank row.
                For rowc = 2 To F06_Grid_list.Rows.Count - 1
                    F06_Grid_Data_Chk_Row(rowc)
                Next rowc
                F06_Grid_HeightWidth_Set(0, True, -1)
            End If
        End If
        ' The flag is forced back to True on every path that reaches this point, including when no
        ' reload was needed.
        F06_Combo_sheetname_Click_Flg = True
        F06_Grid_list.Focus()
        ' The cursor is placed on cell 2,2 only when the grid has rows below the fixed rows.
        If F06_Grid_list.Rows.Count <> F06_Grid_list.Rows.Fixed Then
            F06_Grid_list.Select(2, 2)
        End If
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : 部組名称選択時(シートコンボ・データ区分/原単位リスト・タイトル部の再作成)
    '-------------------------------------------------------------------------------
    Public Sub F03_Combo_Bukumi_使用_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_部組名称.SelectedIndexChanged
        Dim Msg As String = ""
        Dim TT_Count As Integer = 0
        Dim PRD_REC As ADODB.Recordset

        ' The body runs only when the selection differs from Bukumi_Index. That index is recorded
        ' by the sheet handler after a load, or below when there are no sheets.
        If Bukumi_Index <> F03_Combo_部組名称.SelectedIndex Then
            If F06_Kousin_Flg_Get() = True Then
                EMsg.Eco_MsgBox_Inf(Me, "データが変更されているため部組切り替えが出来ません。" & vbCr & _
                          "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
                ' Restoring the old index re-enters this handler with equal indexes, so nothing is
                ' reloaded.
                F03_Combo_部組名称.SelectedIndex = Bukumi_Index
                Exit Sub
            End If

            ' Part 1 of the backslash path is replaced with the selected item's Name, and the path
            ' is rebuilt with four parts and a trailing backslash.
            Bukumi_Data = Product_Data.Bukumi.Split("\")
            Bukumi_Data(1) = F03_Combo_部組名称.SelectedItem.Name
            Product_Data.Bukumi = Bukumi_Data(0) & "\" & Bukumi_Data(1) & "\" & Bukumi_Data(2) & "\" & Bukumi_Data(3) & "\"

            F06_Grid_SizeSet()

            ' The name combo and the hidden number combo are filled in step, so that index i of
            ' one matches index i of the other. The sheet handler relies on this when it reads
            ' sheet numbers. A third field of "0" marks a sheet whose input is unfinished; such
            ' sheets are counted and listed in Msg.
            PRD_REC = C03ステージ使用.TT_使用シート検索(Product_Data.Gai_No, CType(F03_Combo_部組名称.SelectedItem, ComboDate保持).Value)
            F03_Combo_シート名称.Items.Clear()
            ' Resetting the recorded sheet index to -1 makes the sheet handler reload whatever
            ' sheet is selected next.
            Sentaku_ListIndex = -1
            F06_Combo_sheetnameNO.Items.Clear()
            Do Until PRD_REC.EOF
                F03_Combo_シート名称.Items.Add(Null_Check(PRD_REC.Fields(0)))
                F06_Combo_sheetnameNO.Items.Add(Null_Check(PRD_REC.Fields(1)))
                If Null_Check(PRD_REC.Fields(2)) = "0" Then
                    TT_Count = TT_Count + 1
                    Msg = Msg & "      " & Null_Check(PRD_REC.Fields(0)) & vbCr & vbLf
                End If
                PRD_REC.MoveNext()
            Loop
            PRD_REC.Close()

            'データ区分コンボ("A|B|C"、コードは同じ順にF06_List_ListKubun)
            PRD_REC = C03ステージ使用.TM_データ区分検索("使用")
            ' A separator is added before every name except the first, so the combo text has no
            ' empty entry. The division codes in F06_List_ListKubun stay in the same order as the
            ' names.
            G_Butsu_DataKubun_List = ""
            F06_List_ListKubun.Items.Clear()
            Do Until PRD_REC.EOF
                If F06_List_ListKubun.Items.Count > 0 Then G_Butsu_DataKubun_List = G_Butsu_DataKubun_List & "|"
                F06_List_ListKubun.Items.Add(Null_Check(PRD_REC.Fields(0)))
                G_Butsu_DataKubun_List = G_Butsu_DataKubun_List & Null_Check(PRD_REC.Fields(1))
                PRD_REC.MoveNext()
            Loop
            PRD_REC.Close()

            '原単位選択コンボ("|X|Y|(その他)"、キーはF06_List_ListKeyの一つ前)
            PRD_REC = C03ステージ使用.TM_原単位選択検索(1, "使用フラグ")
            ' Every name is preceded by "|", so the combo list begins with an empty entry. For
            ' example, keys k1 and k2 with names X and Y give "|X|Y|(その他)", where X maps to k1.
            ' The trailing "(その他)" entry has no key.
            G_Butsu_Gentani_List = ""
            F06_List_ListKey.Items.Clear()
            Do Until PRD_REC.EOF
                F06_List_ListKey.Items.Add(Null_Check(PRD_REC.Fields(0)))
                G_Butsu_Gentani_List = G_Butsu_Gentani_List & "|" & Null_Check(PRD_REC.Fields(1))
                PRD_REC.MoveNext()
            Loop
            PRD_REC.Close()
            G_Butsu_Gentani_List = G_Butsu_Gentani_List & "|(その他)"

            '各ステージ画面共通のタイトル部
            PRD_REC = C03ステージ使用.TT_ステージ用内訳概要検索(1, Product_Data.Gai_No)
            ' This reads the title in mode 1, while the sheet handler uses mode 2. An unfinished
            ' flag of "0" in field 6 adds to the same count as the unfinished sheets.
            If PRD_REC.RecordCount <> 0 Then
                F03_Text_実施者.Text = Null_Check(PRD_REC.Fields(0))
                If Null_Check(PRD_REC.Fields(1)) = "" Then
                    F03_Text_記入完了日.Text = "____/__/__"
                Else
                    F03_Text_記入完了日.Text = Null_Check(PRD_REC.Fields(1))
                End If
                F03_Text_報告場所.Text = Null_Check(PRD_REC.Fields(2))
                F03_Text_調査年度.Text = Null_Check(PRD_REC.Fields(3))
                If Null_Check(PRD_REC.Fields(4)) = "" Then
                    F03_Text_開始月.Text = "____/__"
                Else
                    F03_Text_開始月.Text = Format(CDate(Null_Check(PRD_REC.Fields(4))), "yyyy/MM")
                End If
                If Null_Check(PRD_REC.Fields(5)) = "" Then
                    F03_Text_終了月.Text = "____/__"
                Else
                    F03_Text_終了月.Text = Format(CDate(Null_Check(PRD_REC.Fields(5))), "yyyy/MM")
                End If
                If Null_Check(PRD_REC.Fields(6)) = "0" Then
                    TT_Count = TT_Count + 1
                End If
            End If
            PRD_REC.Close()

            ' Switching 部組 discards the edit state and marks the sheet as new before a sheet is
            ' selected.
            F06_New_Sheet_Flg_Set(True)
            F06_Kousin_Flg_Set(False)
            F03_Button_UpDate_使用.Enabled = False
            F03_Combo_シート名称.Text = ""

            ' Bukumi_Index still holds the old value at this point, so setting SelectedIndex here
            ' passes the sheet handler's comparison and loads that sheet. The items were cleared,
            ' so the index always changes from -1.
            If F03_Combo_シート名称.Items.Count <> 0 Then
                F03_Combo_シート名称.Enabled = True
                ' On the first selection the sheet named in the saved path is restored.
                If Bukumi_Data(3) <> "" AndAlso Bukumi_Index = -1 AndAlso F03_Combo_シート名称.Items.Contains(Bukumi_Data(3)) Then
                    F03_Combo_シート名称.SelectedIndex = F03_Combo_シート名称.Items.IndexOf(Bukumi_Data(3))
                Else
                    F03_Combo_シート名称.SelectedIndex = 0
                End If
            Else
                ' With no sheets, the title fields and sheet controls are disabled, and the grid
                ' keeps the state left by F06_Grid_SizeSet.
                F03_Combo_シート名称.Enabled = False
                F03_Text_実施者.Enabled = False
                F03_Text_記入完了日.Enabled = False
                F03_Text_報告場所.Enabled = False
                F03_Text_調査年度.Enabled = False
                F03_Text_開始月.Enabled = False
                F03_Text_終了月.Enabled = False
                F03_Combo_影響種別.Enabled = False
                ' No sheet will load, so the index is recorded here.
                Bukumi_Index = F03_Combo_部組名称.SelectedIndex
                F03_Combo_計上ステージ.Enabled = False
                F03_Button_計上ステージ.Enabled = False
                F03_Button_SheetDel_使用.Enabled = False
                F03_Button_CADGet_使用.Enabled = False
                F03_Button_LineIns_使用.Enabled = False
                F03_Button_LineDel_使用.Enabled = False
            End If

            ' If only the title is unfinished, Msg is empty and the title message is shown. If any
            ' sheet is unfinished, the list of sheet names is shown instead.
            If TT_Count <> 0 Then
                If Msg = "" Then
                    EMsg.Eco_MsgBox_Exc(Me, "各ステージ画面共通のタイトル部のデータが未入力です。")
                Else
                    EMsg.Eco_MsgBox_Exc(Me, "データ入力途中のシートが存在します。" & vbCrLf & vbCrLf & _
                                      "【シート名称】" & vbCrLf & Msg)
                End If
            End If
        End If

        F06_Grid_list.Focus()
        If F06_Grid_list.Rows.Count <> F06_Grid_list.Rows.Fixed Then
            F06_Grid_list.Select(2, 2)
        End If
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : 戻る
    '-------------------------------------------------------------------------------
    Private Sub F03_Button_戻る_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_戻る_使用.Click
        ' Leaving is blocked while edits are unsaved. Otherwise the host that handles 内訳Close
        ' closes the panel.
        If F06_Kousin_Flg_Get() = True Then
            EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替が出来ません。" & vbCr & _
                "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
            Exit Sub
        End If
        RaiseEvent 内訳Close()
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : キャンセル(入力途中のデータを破棄して再表示)
    '-------------------------------------------------------------------------------
    Private Sub F03_Button_Cancel_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_Cancel_使用.Click
        ' The user confirms only when there are unsaved edits. With no edits, the panel reloads
        ' without asking.
        If F06_Kousin_Flg_Get() = True Then
            If EMsg.Eco_MsgBox_Que(Me, "入力途中のデータが消えます。宜しいですか？") <> DialogResult.Yes Then
                Exit Sub
            End If
            F06_Kousin_Flg_Set(False)
            F03_Button_UpDate_使用.Enabled = False
        End If
        ' The reload redraws the panel from the database, replacing whatever was on screen.
        F03_ステージ用使用_Load()
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : シート追加
    '-------------------------------------------------------------------------------
    Private Sub F03_Button_SheetAdd_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetAdd_使用.Click
        ' The sheet limit is checked before the unsaved-edit check, so at the limit the limit
        ' message is shown even when edits are pending.
        If F03_Combo_シート名称.Items.Count >= G_F06_Sheet_Max Then
            EMsg.Eco_MsgBox_Cri("シート名称最大数オーバー")
            Exit Sub
        End If
        If F06_Kousin_Flg_Get() = True Then
            EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、シートの追加が出来ません。" & vbCr & _
                "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
            Exit Sub
        End If
        ' The host that handles SheetAdd creates the sheet.
        RaiseEvent SheetAdd("")
    End Sub
End Class
