' Loads a logistics sheet into the form when the user picks a different sheet name, and refuses
' the switch while unsaved edits exist. The handler first rewrites the sheet segment of the
' product's backslash path. It then fills the header text boxes and the impact-type and
' recording-stage combos from lookups keyed by F05_Combo_None1 at the same index, and rebuilds
' F05_Grid_Buturyu row by row from the stored sheet data. The shared fields Sentaku_ListIndex,
' Bukumi_Index and F05_Combo_meisyou_Click_Flg hold the last loaded selection and hold off reloads
' while this code changes the combo itself. After the grid is filled, per-row checks and layout
' routines run over it.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports C1.Win.C1FlexGrid

Partial Public Class F03_ステージ用_物流
	Inherits System.Windows.Forms.UserControl

    Sub F03_Combo_SheetName_物流_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.SelectedIndexChanged

        Dim i As Integer
        Dim rst As New ADODB.Recordset
        Dim rst_TM_DATA As New ADODB.Recordset
        Dim rst_TM_JOUKEN As New ADODB.Recordset
        Dim BlankSpace As String
        Dim Hi As Double
        Dim J, K As Integer
        Dim DataKubun As Integer

        ' The flag is a re-entry guard: while it is False, changes that code makes to the sheet
        ' combo pass through here without loading anything.
        If F05_Combo_meisyou_Click_Flg = True AndAlso F03_Combo_シート名称.SelectedIndex <> -1 Then

            Dim SW_New_Write_Flg As Boolean

            ' This flag is always True here, so the load block below runs whenever the selection
            ' differs from the last loaded one.
            SW_New_Write_Flg = True

            F03_Combo_シート名称.Enabled = True 'シート名コンボイネーブルON

            'ListIndex比較で変更がある場合SELECTED_CHANGEへ
            If Sentaku_ListIndex <> F03_Combo_シート名称.SelectedIndex OrElse Bukumi_Index <> F03_Combo_部組名称.SelectedIndex Then
                ' Nothing reloads unless the sheet index or the part combo index differs from
                ' those recorded at the last load. Reassigning the same index with the flag
                ' cleared lets the event this may raise pass without a reload.
                J = F03_Combo_シート名称.SelectedIndex
                F05_Combo_meisyou_Click_Flg = False 'SELECTED_CHANGE処理制御用フラグ

                F03_Combo_シート名称.SelectedIndex = J

                F05_Combo_meisyou_Click_Flg = True

                ' With unsaved edits, the combo is set back to the last loaded index while the
                ' flag is True. The handler re-enters, finds Sentaku_ListIndex equal to the
                ' selection and skips the load unless the part index also changed. Exit Sub then
                ' leaves the grid untouched, before the wait cursor is set.
                If F05_Kousin_Flg_Get() = True Then
                    K = EMsg.Eco_MsgBox_Inf(Me, "データが変更されているためシート切り替えが出来ません。" & Chr(13) & "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
                    F03_Combo_シート名称.SelectedIndex = Sentaku_ListIndex
                    Exit Sub
                End If

                ' The fourth backslash segment of Bukumi is replaced by the sheet name: "A\B\C\D\"
                ' splits into A, B, C, D and an empty tail, and becomes "A\B\C\S\" for sheet S.
                ' The path needs at least four segments for index 3 to exist.
                Bukumi_Data = Product_Data.Bukumi.Split("\"c)
                Bukumi_Data(3) = F03_Combo_シート名称.Text
                Product_Data.Bukumi = Bukumi_Data(0) & "\" & Bukumi_Data(1) & "\" & Bukumi_Data(2) & "\" & Bukumi_Data(3) & "\"


                If SW_New_Write_Flg = True Then
                    F03_Text_実施者.Enabled = True
                    F03_Text_記入完了日.Enabled = True
                    F03_Text_報告場所.Enabled = True
                    F03_Text_調査年度.Enabled = True
                    F03_Text_開始月.Enabled = True
                    F03_Text_終了月.Enabled = True
                    F03_Combo_影響種別.Enabled = True

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    ' Clearing the change flag and disabling Update makes the freshly loaded data
                    ' count as unedited. Redraw stays off until the grid is filled.
                    F05_Kousin_Flg_Set(False)
                    F03_Button_UpDate_物流.Enabled = False
                    Me.F05_Grid_Buturyu.Redraw = False
                    Sentaku_Meisyou = F03_Combo_シート名称.Text 'シート選択直前の記憶
                    ' These two indexes are what the comparison above checks on the next selection
                    ' change.
                    Sentaku_ListIndex = F03_Combo_シート名称.SelectedIndex
                    Bukumi_Index = F03_Combo_部組名称.SelectedIndex

                    F03_Combo_計上ステージ.Enabled = True
                    F03_Button_計上ステージ.Enabled = True

                    F03_Button_SheetDel_物流.Enabled = True
                    F03_Button_CADGet_物流.Enabled = True

                    F03_Button_LineIns_物流.Enabled = False
                    F03_Button_LineDel_物流.Enabled = False

                    ' Header values come from the summary search with mode 2 and the product
                    ' number. With no record, the text boxes keep their previous contents.
                    rst = CLS_03_ステージ用_物流.TT_ステージ用内訳概要検索(2, Product_Data.Gai_No)

                    If rst.RecordCount = 0 Then
                        rst.Close()
                    Else
                        F03_Text_実施者.Text = Null_Check(rst.Fields(0))
                        ' Empty dates show the input mask pattern instead of blank text. Stored
                        ' month values are parsed as dates and shown as year/month only.
                        If Null_Check(rst.Fields(1)) = "" Then
                            F03_Text_記入完了日.Text = "____/__/__"
                        Else
                            F03_Text_記入完了日.Text = Null_Check(rst.Fields(1))
                        End If

                        F03_Text_報告場所.Text = Null_Check(rst.Fields(2))
                        F03_Text_調査年度.Text = Null_Check(rst.Fields(3))
                        If Null_Check(rst.Fields(4)) = "" Then
                            F03_Text_開始月.Text = "____/__"
                        Else
                            F03_Text_開始月.Text = Format(CDate(Null_Check(rst.Fields(4))), "yyyy/MM")
                        End If
                        If Null_Check(rst.Fields(5)) = "" Then
                            F03_Text_終了月.Text = "____/__"
                        Else
                            F03_Text_終了月.Text = Format(CDate(Null_Check(rst.Fields(5))), "yyyy/MM")
                        End If

                        rst.Close()
                    End If

                    ' F05_Combo_None1 holds, at the same index as the visible sheet name, the key
                    ' used by each sheet lookup below. An empty impact type falls back to the
                    ' first item of the impact-type combo.
                    rst = CLS_03_ステージ用_物流.TT_物流シート検索1(F05_Combo_None1.Items(F03_Combo_シート名称.SelectedIndex))
                    If Null_Check(rst.Fields(0)) = "" Then
                        F03_Combo_影響種別.Text = F03_Combo_影響種別.Items(0).Name
                    Else
                        F03_Combo_影響種別.Text = Null_Check(rst.Fields(0))
                    End If
                    rst.Close()

                    F03_Text_実施者.BackColor = System.Drawing.SystemColors.Window
                    F03_Text_記入完了日.BackColor = System.Drawing.SystemColors.Window
                    F03_Text_報告場所.BackColor = System.Drawing.SystemColors.Window
                    F03_Text_調査年度.BackColor = System.Drawing.SystemColors.Window
                    F03_Text_開始月.BackColor = System.Drawing.SystemColors.Window
                    F03_Text_終了月.BackColor = System.Drawing.SystemColors.Window
                    rst = CLS_03_ステージ用_物流.登録済み物流用データ検索(F05_Combo_None1.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)
                    '計上ステージのリストインデックス用にー１する
                    Keijou_ListIndex = CDbl(Null_Check(rst.Fields(0))) - 1
                    ' The stored stage number is one-based and the combo index zero-based: stored
                    ' 3 selects index 2, the third item.
                    F03_Combo_計上ステージ.SelectedIndex = CDbl(Null_Check(rst.Fields(0))) - 1
                    rst.Close()

                    rst = CLS_03_ステージ用_物流.TT_物流シート_物流データ検索(F05_Combo_None1.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)

                    ' Shrinking to two rows drops every old data row and keeps the two header
                    ' rows.
                    Me.F05_Grid_Buturyu.Rows.Count = 2

                    If rst.RecordCount = 0 Then
                        rst.Close()
                        F03_Button_SheetDel_物流.Enabled = True
                        F03_Button_CADGet_物流.Enabled = True

                        ' Three rows leave one empty entry row under the headers for a sheet with
                        ' no stored data.
                        Me.F05_Grid_Buturyu.Rows.Count = 3

                    Else
                        i = 2
                        ' Moving to the end and back makes RecordCount report the full count
                        ' before it is used to size the grid.
                        rst.MoveLast()
                        rst.MoveFirst()
                        ' Two header rows, one row per record and a trailing blank row: 4 records
                        ' give 7 rows, with data in rows 2 to 5 and row 6 empty.
                        Me.F05_Grid_Buturyu.Rows.Count = rst.RecordCount + 1 + 2

                        DataKubun = 1

                        Do Until rst.EOF
                            Me.F05_Grid_Buturyu.Row = i
                            ' Column 0 shows a one-based row number, so grid row 2 shows 1.
                            Me.F05_Grid_Buturyu.SetData(i, 0, i - 1)

                            ' The column 2 label comes from the data-classification master only
                            ' for a numeric field 0. A non-numeric or unknown code leaves it
                            ' blank, and the row is handled as an ordinary row.
                            If Null_Check(rst.Fields(0)) = "" Then
                                BlankSpace = ""
                            ElseIf IsNumeric(rst.Fields(0).Value) = False Then
                                BlankSpace = ""
                            Else
                                rst_TM_DATA = CLS_03_ステージ用_物流.TM_データ区分検索1(rst.Fields(0).Value)
                                If rst_TM_DATA.RecordCount = 0 Then
                                    BlankSpace = ""
                                Else
                                    BlankSpace = Null_Check(rst_TM_DATA.Fields(0))
                                End If
                                rst_TM_DATA.Close()
                            End If

                            ' Condition rows take columns 3 and 4 from the condition master entry
                            ' for the current DataKubun, not from the stored record.
                            If BlankSpace = "条件" Then
                                rst_TM_DATA = CLS_03_ステージ用_物流.TM_ステージ物流条件(DataKubun)
                                Me.F05_Grid_Buturyu.SetData(i, 3, Null_Check(rst_TM_DATA.Fields(0)))
                                Me.F05_Grid_Buturyu.SetData(i, 4, Null_Check(rst_TM_DATA.Fields(1)))

                                ' Only the first row of each condition group shows the label and
                                ' resolves column 5 from the stored selection. The other condition
                                ' rows take column 5 from the master's third field.
                                If DataKubun = 1 Then
                                    Me.F05_Grid_Buturyu.SetData(i, 2, BlankSpace)

                                    '原単位・評価項目・特性化係数の選択
                                    If Null_Check(rst.Fields(3)) <> "" Then 'データ無しの場合は除く
                                        ' Field 3 picks the master that supplies the column 5
                                        ' name: 0 a basic unit, 1 a characterization coefficient,
                                        ' 2 an inventory item, each looked up by the value in
                                        ' field 4. Option Strict Off lets the string from
                                        ' Null_Check be compared with these numbers.
                                        If Null_Check(rst.Fields(3)) = 0 Then
                                            rst_TM_JOUKEN = CLS_03_ステージ用_物流.TM_原単位選択検索1(rst.Fields(4))
                                        ElseIf Null_Check(rst.Fields(3)) = 1 Then
                                            rst_TM_JOUKEN = CLS_03_ステージ用_物流.TM_特性化係数選択(rst.Fields(4))
                                        ElseIf Null_Check(rst.Fields(3)) = 2 Then
                                            rst_TM_JOUKEN = CLS_03_ステージ用_物流.TM_インベントリ(rst.Fields(4))
                                        End If

                                        If rst_TM_JOUKEN.RecordCount <> 0 Then
                                            Me.F05_Grid_Buturyu.SetData(i, 5, Null_Check(rst_TM_JOUKEN.Fields(0)))
                                        End If
                                        rst_TM_JOUKEN.Close()
                                    End If
                                Else
                                    Me.F05_Grid_Buturyu.SetData(i, 5, Null_Check(rst_TM_DATA.Fields(2)))
                                End If

                                If Null_Check(rst.Fields(5)) = "" Then
                                    Me.F05_Grid_Buturyu.SetData(i, 6, "")
                                Else
                                    ' Column 6 shows field 5 passed through _StyleStage, and is
                                    ' blank when field 5 is empty. Column 11 receives _StyleStage
                                    ' of field 5 unconditionally, and columns 8 and 9 keep the raw
                                    ' selector and lookup value.
                                    Hi = _StyleStage(rst.Fields(5).Value)
                                    Me.F05_Grid_Buturyu.SetData(i, 6, Hi)
                                End If

                                Me.F05_Grid_Buturyu.SetData(i, 7, (Null_Check(rst.Fields(6))))
                                Me.F05_Grid_Buturyu.SetData(i, 8, (Null_Check(rst.Fields(3))))
                                Me.F05_Grid_Buturyu.SetData(i, 9, (Null_Check(rst.Fields(4))))
                                Me.F05_Grid_Buturyu.SetData(i, 10, (Null_Check(rst.Fields(7))))
                                Me.F05_Grid_Buturyu.SetData(i, 11, _StyleStage(rst.Fields(5).Value))

                                rst_TM_DATA.Close()

                                ' DataKubun cycles from 1 to 5 over condition rows only and is not
                                ' reset by ordinary rows. The sixth condition row of a sheet
                                ' therefore starts a new group at 1.
                                If DataKubun = 5 Then
                                    DataKubun = 1
                                Else
                                    DataKubun = DataKubun + 1
                                End If
                            Else
                                ' Ordinary rows take columns 3 and 4 straight from fields 1 and 2
                                ' of the stored record.
                                Me.F05_Grid_Buturyu.SetData(i, 2, BlankSpace)
                                Me.F05_Grid_Buturyu.SetData(i, 3, (Null_Check(rst.Fields(1))))
                                Me.F05_Grid_Buturyu.SetData(i, 4, (Null_Check(rst.Fields(2))))

                                If Null_Check(rst.Fields(5)) = "" Then
                                    Me.F05_Grid_Buturyu.SetData(i, 6, "")
                                Else
                                    Hi = _StyleStage(rst.Fields(5).Value)
                                    Me.F05_Grid_Buturyu.SetData(i, 6, Hi)
                                End If

                                Me.F05_Grid_Buturyu.SetData(i, 7, (Null_Check(rst.Fields(6))))
                                Me.F05_Grid_Buturyu.SetData(i, 8, Null_Check(rst.Fields(3)))
                                Me.F05_Grid_Buturyu.SetData(i, 9, Null_Check(rst.Fields(4)))
                                ' Uses the same master choice as condition rows. Column 5 stays
                                ' empty when the lookup finds nothing.
                                If Null_Check(rst.Fields(3)) <> "" Then
                                    '原単位・評価項目・特性化係数の選択
                                    If Null_Check(rst.Fields(3)) = 0 Then
                                        rst_TM_DATA = CLS_03_ステージ用_物流.TM_原単位選択検索1(rst.Fields(4))
                                    ElseIf Null_Check(rst.Fields(3)) = 1 Then
                                        rst_TM_DATA = CLS_03_ステージ用_物流.TM_特性化係数選択(rst.Fields(4))
                                    ElseIf Null_Check(rst.Fields(3)) = 2 Then
                                        rst_TM_DATA = CLS_03_ステージ用_物流.TM_インベントリ(rst.Fields(4))
                                    End If

                                    If rst_TM_DATA.RecordCount <> 0 Then
                                        Me.F05_Grid_Buturyu.SetData(i, 5, Null_Check(rst_TM_DATA.Fields(0)))
                                    End If
                                    rst_TM_DATA.Close()
                                End If

                                Me.F05_Grid_Buturyu.SetData(i, 10, Null_Check(rst.Fields(7)))
                                Me.F05_Grid_Buturyu.SetData(i, 11, _StyleStage(rst.Fields(5).Value))
                            End If
                            i = i + 1
                            rst.MoveNext()
                        Loop
                        rst.Close()
                        F03_Button_SheetDel_物流.Enabled = True
                        F03_Button_CADGet_物流.Enabled = True
                    End If

                    Me.F05_Grid_Buturyu.Redraw = True

                    ' The change flag and Update button are cleared again after the grid is
                    ' filled, so the load itself leaves the sheet unedited.
                    F05_Kousin_Flg_Set(False)
                    F03_Button_UpDate_物流.Enabled = False

                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End If
                F05_New_Sheet_Flg_Set(True)
                F05_Title_colos()

                ' Each row from 2 to the last, including the trailing blank row, goes through the
                ' per-row check.
                For i = 2 To Me.F05_Grid_Buturyu.Rows.Count - 1
                    F05_Grid_Data_Chk_Row(i)
                Next i

                F05_Grid_HeightWidth_Set(0, True, -1)
            End If

        End If
        ' Set True on every path past the guard, so the next user selection is handled normally.
        F05_Combo_meisyou_Click_Flg = True 'シート新規作成ボタン制御用フラグ

        Me.F05_Grid_Buturyu.Focus()

        ' When any row exists beyond the fixed rows, the cursor lands on the first data row at
        ' column 2.
        If Me.F05_Grid_Buturyu.Rows.Count <> Me.F05_Grid_Buturyu.Rows.Fixed Then '20070209

            Me.F05_Grid_Buturyu.Select(2, 2)    '追加行が一行目になるように

        End If
    End Sub

End Class
