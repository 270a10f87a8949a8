Option Strict Off
Option Explicit On
Partial Public Class F03_製品用
    Inherits System.Windows.Forms.UserControl

    '*******************************************************************************
    '*  処 理 名 : F03_製品画面_DataLoad
    '*  機能説明 : 選択シートの内訳データをDBから読込み、各グリッドへ表示する
    '*  備考     : 製造サイト用のシート選択処理と同じ手順(タイトル→明細→再計算→フラグOFF)
    '********************************************************************************
    Private Sub F03_製品画面_DataLoad()
        ' Rs is reused for each query in turn and closed before it is reassigned. Rs_Name holds
        ' the master lookup for one DS column at a time inside the DS loop.
        Dim Rs As ADODB.Recordset
        Dim Rs_Name As ADODB.Recordset
        Dim Seihin_NO As String
        Dim Sheet_NO As String
        Dim Row_Max As Integer
        Dim Col_Max As Integer
        Dim i As Integer
        Dim Col As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '選択シートの記憶
        sno_idx = F03_Combo_シート名称.SelectedIndex
        ' sno_idx and sheet_oldidx both take the selected index. Sentaku_Meisyou keeps the loaded
        ' sheet name and is later passed to the sheet-name check on Validating. Bukumi_Index is
        ' what the assembly change handler compares against.
        sheet_oldidx = sno_idx
        Sentaku_Meisyou = F03_Combo_シート名称.Text
        Bukumi_Index = F03_Combo_部組名称.SelectedIndex
        ' CShort then CStr turns Gai_No into plain integer text, e.g. "007" becomes "7". A value
        ' outside the Short range raises an overflow here.
        Seihin_NO = CStr(CShort(Product_Data.Gai_No))
        ' The sheet number is read from the number combo at the same index as the name combo, so
        ' sno_idx must be a valid index in both.
        Sheet_NO = CStr(F03_Combo_Sheet_no.Items(sno_idx))

        ' Bukumi is a backslash-separated path: part 1 is the assembly name and part 3 the sheet
        ' name. Only parts 0 to 3 are rebuilt, so "A\B\C\old\" with sheet "S" becomes "A\B\C\S\".
        Bukumi_Data = Product_Data.Bukumi.Split("\")
        Bukumi_Data(3) = F03_Combo_シート名称.Text
        Product_Data.Bukumi = Bukumi_Data(0) & "\" & Bukumi_Data(1) & "\" & Bukumi_Data(2) & "\" & Bukumi_Data(3) & "\"

        '明細行クリアー
        Call F03_grid_ini()

        '*** タイトル部
        Rs = CLS_03_製品用.登録済み製品用データの検索(Product_Data.Gai_No, F03_Combo_シート名称.Text, F03_Combo_部組名称.SelectedItem.Value)
        ' With no title record, the title controls are not set by this block.
        If Rs.RecordCount <> 0 Then
            F03_Combo_計上ステージ.Text = Null_Check(Rs.Fields(3))
            F03_Text_実施者.Text = Null_Check(Rs.Fields(4))
            ' An empty date shows the underscore mask. A non-empty value goes through CDate, so
            ' text that is not a date raises an error here.
            If Null_Check(Rs.Fields(5)) = "" Then
                F03_Text_記入完了日.Text = "____/__/__"
            Else
                F03_Text_記入完了日.Text = Format(CDate(Null_Check(Rs.Fields(5))), "yyyy/MM/dd")
            End If
            F03_Text_報告場所.Text = Null_Check(Rs.Fields(6))
            F03_Text_調査年度.Text = Null_Check(Rs.Fields(7))
            If Null_Check(Rs.Fields(8)) = "" Then
                F03_Text_開始月.Text = "____/__"
            Else
                F03_Text_開始月.Text = Format(CDate(Null_Check(Rs.Fields(8))), "yyyy/MM")
            End If
            If Null_Check(Rs.Fields(9)) = "" Then
                F03_Text_終了月.Text = "____/__"
            Else
                F03_Text_終了月.Text = Format(CDate(Null_Check(Rs.Fields(9))), "yyyy/MM")
            End If
            ' An empty impact type defaults to the first item in the list.
            If Null_Check(Rs.Fields(11)) = "" Then
                F03_Combo_影響種別.Text = F03_Combo_影響種別.Items(0).Name
            Else
                F03_Combo_影響種別.Text = Null_Check(Rs.Fields(11))
            End If
            ' Recording the index after the text is set gives the impact-type change handler the
            ' loaded value as its baseline, so loading alone does not count as a change.
            F03_Combo_影響_old_SelectedIndex = F03_Combo_影響種別.SelectedIndex
        End If
        Rs.Close()

        '*** 製品DS項目(材料分類名称・材料分類質量・材料分類合計の列)
        Rs = CLS_03_製品用.製品DS項目データを取得(Seihin_NO, Sheet_NO)
        ' Each DS item adds one column at the right of all three material grids, which keeps them
        ' the same width. For example, if one column is already present, the first item goes to
        ' column 1.
        Do Until Rs.EOF
            Col = F03_Grid_材料分類名称.Cols.Count
            F03_Grid_材料分類名称.Cols.Count = Col + 1
            F03_Grid_材料分類質量.Cols.Count = Col + 1
            F03_Grid_材料分類合計.Cols.Count = Col + 1
            ' Rows 0 to 3 of the name grid hold what F03_update writes back: name, kind, key and
            ' English name.
            F03_Grid_材料分類名称.SetData(0, Col, Null_Check(Rs.Fields(2)))
            F03_Grid_材料分類名称.SetData(1, Col, Null_Check(Rs.Fields(0)))
            F03_Grid_材料分類名称.SetData(2, Col, Null_Check(Rs.Fields(1)))
            F03_Grid_材料分類名称.SetData(3, Col, Null_Check(Rs.Fields(3)))
            ' Row 0 of the mass grid shows the master name: kind 0 原単位, 1 特性化係数, 2 インベントリ.
            If Null_Check(Rs.Fields(1)) = "9999-9999-9999" Then
                F03_Grid_材料分類質量.SetData(0, Col, "(削除項目)")
            Else
                Select Case Null_Check(Rs.Fields(0))
                    Case "0"
                        Rs_Name = CLS_03_製品用.TM_原単位選択データを取得(Null_Check(Rs.Fields(1)))
                    Case "1"
                        Rs_Name = CLS_03_製品用.TM_特性化係数選択データを取得(Null_Check(Rs.Fields(1)))
                    Case Else
                        Rs_Name = CLS_03_製品用.TM_インベントリデータを取得(Null_Check(Rs.Fields(1)))
                End Select
                ' When the master lookup returns no row, row 0 of the mass grid stays blank for
                ' that column.
                If Rs_Name.EOF = False Then
                    F03_Grid_材料分類質量.SetData(0, Col, Null_Check(Rs_Name.Fields(0)))
                End If
                Rs_Name.Close()
            End If
            Rs.MoveNext()
        Loop
        Rs.Close()

        '*** 構成部品(一行の空行を最後に残す)
        Row_Max = CLS_03_製品用.構成部品データを取得_RecordCount(Seihin_NO, Sheet_NO)
        ' Row 0 is the header and one blank entry row is kept at the end, hence Row_Max + 2. With
        ' 3 parts, rows 1 to 3 hold data and row 4 is empty. The three grids share row indexes.
        F03_Grid_構成部品情報.Rows.Count = Row_Max + 2
        F03_Grid_材料分類質量.Rows.Count = Row_Max + 2
        F03_Grid_製品重量合計.Rows.Count = Row_Max + 2
        Rs = CLS_03_製品用.構成部品データを取得(Seihin_NO, Sheet_NO)
        i = 1
        ' The loop also stops at Row_Max, so extra records beyond the count query never reach the
        ' blank last row.
        Do Until Rs.EOF Or i > Row_Max
            ' Column 0 takes the running row number. Column 1 is not written here.
            F03_Grid_構成部品情報.SetData(i, 0, i)
            F03_Grid_構成部品情報.SetData(i, 2, Null_Check(Rs.Fields(3)))     'ユニット名称
            F03_Grid_構成部品情報.SetData(i, 3, Null_Check(Rs.Fields(4)))     '部品名称
            F03_Grid_構成部品情報.SetData(i, 4, Null_Check(Rs.Fields(5)))     '部品形態
            F03_Grid_構成部品情報.SetData(i, 5, Null_Check(Rs.Fields(6)))     '材質
            F03_Grid_構成部品情報.SetData(i, 6, Format_Number(Null_Check(Rs.Fields(7))))  '質量
            F03_Grid_構成部品情報.SetData(i, 7, Null_Check(Rs.Fields(8)))     '代表加工形態
            F03_Grid_構成部品情報.SetData(i, 8, Null_Check(Rs.Fields(9)))     '組立形態
            F03_Grid_構成部品情報.SetData(i, 9, Null_Check(Rs.Fields(10)))    '部品形態NO
            F03_Grid_構成部品情報.SetData(i, 10, Null_Check(Rs.Fields(11)))   '代表加工形態キー
            F03_Grid_構成部品情報.SetData(i, 11, Null_Check(Rs.Fields(12)))   '組立形態キー
            i = i + 1
            Rs.MoveNext()
        Loop
        Rs.Close()

        '*** 重量(構成部品NO×製品DS項目NO を行×列へ)
        Col_Max = F03_Grid_材料分類名称.Cols.Count - 1
        ' Both counts must be positive to size Data. With no parts or no DS items, no weights are
        ' loaded.
        If Row_Max > 0 And Col_Max > 0 Then
            Dim Data(Row_Max - 1, Col_Max - 1) As Object
            Rs = CLS_03_製品用.重量データを取得(Seihin_NO, Sheet_NO)
            Do Until Rs.EOF
                ' Cells outside the loaded rows and columns are left out.
                If Rs.Fields(1).Value >= 1 And Rs.Fields(1).Value <= Row_Max And _
                   Rs.Fields(2).Value >= 1 And Rs.Fields(2).Value <= Col_Max Then
                    ' Fields 1 and 2 are 1-based row and column numbers. Part 2, item 3 goes to
                    ' Data(1, 2), which SetProc writes to grid cell (2, 3).
                    Data(Rs.Fields(1).Value - 1, Rs.Fields(2).Value - 1) = Format_Number(Null_Check(Rs.Fields(0)))
                End If
                Rs.MoveNext()
            Loop
            Rs.Close()
            Dim Juryo_Grid As C1.Win.C1FlexGrid.C1FlexGrid = F03_Grid_材料分類質量
            ' Redraw stays off while 重量設定 fills the mass grid from Data. It is switched back on
            ' once Start returns.
            Juryo_Grid.Redraw = False
            Dim Juryo As New 重量設定(Juryo_Grid, Data)
            Juryo.Start()
            Juryo_Grid.Redraw = True
        End If

        '*** 加工形態・組立形態(合計グリッドの列とコンボリスト)
        ' The key lists run parallel to the name lists (same index), as F09 keeps them.
        F03_List_002_製品.Items.Clear()
        F03_List_022_製品.Items.Clear()
        Rs = CLS_03_製品用.加工形態リストデータを取得(Seihin_NO, Sheet_NO)
        Do Until Rs.EOF
            ' Row 0 of each new total column gets the type name and row 2 its key. Row 1 is not
            ' written here.
            Col = F03_Grid_加工形態合計.Cols.Count
            F03_Grid_加工形態合計.Cols.Count = Col + 1
            F03_Grid_加工形態合計.SetData(0, Col, Null_Check(Rs.Fields(0)))
            F03_Grid_加工形態合計.SetData(2, Col, Null_Check(Rs.Fields(1)))
            F03_List_002_製品.Items.Add(Null_Check(Rs.Fields(0)))
            F03_List_022_製品.Items.Add(Null_Check(Rs.Fields(1)))
            Rs.MoveNext()
        Loop
        Rs.Close()

        F03_List_003_製品.Items.Clear()
        F03_List_033_製品.Items.Clear()
        Rs = CLS_03_製品用.組立形態リストデータを取得(Seihin_NO, Sheet_NO)
        Do Until Rs.EOF
            Col = F03_Grid_組立形態合計.Cols.Count
            F03_Grid_組立形態合計.Cols.Count = Col + 1
            F03_Grid_組立形態合計.SetData(0, Col, Null_Check(Rs.Fields(0)))
            F03_Grid_組立形態合計.SetData(2, Col, Null_Check(Rs.Fields(1)))
            F03_List_003_製品.Items.Add(Null_Check(Rs.Fields(0)))
            F03_List_033_製品.Items.Add(Null_Check(Rs.Fields(1)))
            Rs.MoveNext()
        Loop
        Rs.Close()
        ' F03_List_Set runs only after both name and key lists are complete.
        Call F03_List_Set()

        '*** 再計算・チェック
        Call F03_kgsum()
        Call F03_kakou_sum()
        Call F03_kumi_sum()
        Call F03_Ans_Set(-1, -1, 1, "")
        For i = 1 To F03_Grid_構成部品情報.Rows.Count - 2
            Call F03_Grid_dt_chek(i)
        Next i
        For i = 1 To F03_Grid_材料分類名称.Cols.Count - 1
            Call F03_Grid_SeihinDS_chek(i)
        Next i
        Call Numbered()
        Call F03_Grid_HeightWidth_Set(0, 0, True)
        Call F03_Grid_構成部品情報_SizeCheck(-1, -1)
        Call F03_Grid_材料分類質量_SizeCheck(-1, -1)
        Call F03_Title_dt_chek()

        '** コントロールの活性
        F03_Combo_計上ステージ.Enabled = True
        F03_Button_計上ステージ.Enabled = True
        F03_Button_SheetDel_製品.Enabled = True
        F03_Button_MenuSel_製品.Enabled = True
        F03_Button_CADGet_製品.Enabled = True
        ' Row insert and delete stay off until a mouse row selection enables them in MouseUp.
        F03_Button_LineIns_製品.Enabled = False
        F03_Button_LineDel_製品.Enabled = False
        F03_Text_実施者.Enabled = True
        F03_Text_記入完了日.Enabled = True
        F03_Text_報告場所.Enabled = True
        F03_Text_調査年度.Enabled = True
        F03_Text_開始月.Enabled = True
        F03_Text_終了月.Enabled = True
        ' Impact type is enabled only when its list has entries.
        F03_Combo_影響種別.Enabled = F03_Combo_影響種別.Items.Count > 0

        ' Setting the texts above raised the change handlers, so the data just read counts as
        ' unchanged only after this.
        F03_update_flgoff()
        Call F03_New_Sheet_Flg_Set(True)

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    '部組名称が変わった時(シートコンボの再作成)
    Public Sub F03_Combo_Bukumi_製品_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_部組名称.SelectedIndexChanged
        Dim TRecord As ADODB.Recordset
        Dim i As Short = 0
        Dim joutai As String = ""

        ' The handler does nothing when the index equals Bukumi_Index. This is how the revert
        ' below and repeated events end without a reload.
        If Bukumi_Index <> F03_Combo_部組名称.SelectedIndex Then
            If Update_flg Then
                EMsg.Eco_MsgBox_Inf(Me, "データが変更されているため部組切り替えが出来ません。" & vbCr & _
                    "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
                ' Setting the index back raises this event again, and it then equals Bukumi_Index.
                F03_Combo_部組名称.SelectedIndex = Bukumi_Index
                Exit Sub
            End If

            ' Only part 1 of the path changes here. Part 3 keeps the previous sheet name, which
            ' the restore check below reads.
            Bukumi_Data = Product_Data.Bukumi.Split("\")
            Bukumi_Data(1) = F03_Combo_部組名称.SelectedItem.Name
            Product_Data.Bukumi = Bukumi_Data(0) & "\" & Bukumi_Data(1) & "\" & Bukumi_Data(2) & "\" & Bukumi_Data(3) & "\"

            ' Each record gives the sheet name, number and status. Sheets with status "0" are
            ' counted in i and listed in joutai for the warning at the end.
            TRecord = CLS_03_製品用.TT_製品用シート検索(Product_Data.Gai_No, CType(F03_Combo_部組名称.SelectedItem, ComboDate保持).Value)
            ' The name and number combos are filled in the same order, so an index in one is the
            ' same sheet in the other.
            F03_Combo_シート名称.Items.Clear()
            F03_Combo_Sheet_no.Items.Clear()
            Do Until TRecord.EOF
                F03_Combo_シート名称.Items.Add(Null_Check(TRecord.Fields(0)))
                F03_Combo_Sheet_no.Items.Add(Null_Check(TRecord.Fields(1)))
                If Null_Check(TRecord.Fields(2)) = "0" Then
                    i = i + 1
                    joutai = joutai & "      " & Null_Check(TRecord.Fields(0)) & vbCr & vbLf
                End If
                TRecord.MoveNext()
            Loop
            TRecord.Close()

            ' Grids are cleared and the dirty flag reset before a sheet is chosen, so an empty
            ' sheet list leaves nothing from the old assembly on screen.
            Call F03_grid_ini()
            F03_update_flgoff()
            ' An empty name makes the sheet selection below always load.
            Sentaku_Meisyou = ""

            If F03_Combo_シート名称.Items.Count <> 0 Then
                F03_Combo_シート名称.Enabled = True
                ' On the first selection the sheet named in the saved path is restored.
                If Bukumi_Data(3) <> "" And Bukumi_Index = -1 And F03_Combo_シート名称.Items.Contains(Bukumi_Data(3)) Then
                    F03_Combo_シート名称.SelectedIndex = F03_Combo_シート名称.Items.IndexOf(Bukumi_Data(3))
                Else
                    F03_Combo_シート名称.SelectedIndex = 0
                End If
            Else
                ' No sheet will load, so the index is recorded here.
                Bukumi_Index = F03_Combo_部組名称.SelectedIndex
                F03_Combo_シート名称.Enabled = False
                F03_Combo_計上ステージ.Enabled = False
                F03_Button_計上ステージ.Enabled = False
                F03_Button_SheetDel_製品.Enabled = False
                F03_Button_MenuSel_製品.Enabled = False
                F03_Button_CADGet_製品.Enabled = False
                F03_Text_実施者.Enabled = False
                F03_Text_記入完了日.Enabled = False
                F03_Text_報告場所.Enabled = False
                F03_Text_調査年度.Enabled = False
                F03_Text_開始月.Enabled = False
                F03_Text_終了月.Enabled = False
                F03_Combo_影響種別.Enabled = False
            End If
            ' The warning is shown in both branches, after the combos have been refilled and a
            ' sheet has been selected.
            If i <> 0 Then
                EMsg.Eco_MsgBox_Exc(Me, "データ入力途中のシートが存在します。" & vbCrLf & vbCrLf & _
                                    "【シート名称】" & vbCrLf & joutai)
            End If
        End If
    End Sub

    '戻る
    Private Sub F03_Button_戻る_製品_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_戻る_製品.Click
        ' Leaving is refused while Update_flg is set. Otherwise 内訳Close is raised for the host to
        ' handle.
        If Update_flg Then
            EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替が出来ません。" & vbCr & _
                "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
            Exit Sub
        End If
        RaiseEvent 内訳Close()
    End Sub

    'キャンセル(DBの内容で再表示)
    Private Sub F03_Button_Cancel_製品_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_Cancel_製品.Click
        ' On a confirmed cancel the flag is cleared first, then F03_製品用_Load rereads everything.
        ' With no pending change, it reloads without asking.
        If Update_flg Then
            If EMsg.Eco_MsgBox_Que(Me, "入力途中のデータが消えます。宜しいですか？") <> DialogResult.Yes Then
                Exit Sub
            End If
            F03_update_flgoff()
        End If
        F03_製品用_Load()
    End Sub

    'シート追加
    Private Sub F03_Button_SheetAdd_製品_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetAdd_製品.Click
        ' The count limit is checked before the pending-change check, so a full list reports the
        ' overflow even when there is unsaved data.
        If F03_Combo_シート名称.Items.Count >= sname_max Then
            EMsg.Eco_MsgBox_Cri("シート名称最大数オーバー")
            Exit Sub
        End If
        If Update_flg Then
            EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、シートの追加が出来ません。" & vbCr & _
                "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
            Exit Sub
        End If
        ' The host that handles SheetAdd creates the sheet and adds it to the combos.
        RaiseEvent SheetAdd("")
    End Sub

    'シート削除
    Private Sub F03_Button_SheetDel_製品_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetDel_製品.Click
        Dim DelSheetName As String = F03_Combo_シート名称.Text

        ' sno_idx is -1 after a delete, so nothing more is deleted until a sheet has been selected
        ' again.
        If sno_idx < 0 Or sno_idx >= F03_Combo_Sheet_no.Items.Count Then
            Exit Sub
        End If
        ' Both dialogs must be confirmed before anything is deleted.
        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "名称[" & DelSheetName & "]のデータを削除します。") <> MsgBoxResult.Ok Then
            Exit Sub
        End If
        If EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？") <> DialogResult.Yes Then
            Exit Sub
        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The database delete gets the index and the number combo while both still hold the entry,
        ' so it runs before the combo items are removed.
        Call CLS_03_製品用.シート削除(sno_idx, Product_Data, F03_Combo_Sheet_no)

        ' The number and name combos are paired by index, so both lose the same entry.
        F03_Combo_Sheet_no.Items.RemoveAt(sno_idx)
        F03_Combo_シート名称.Items.RemoveAt(sno_idx)
        sno_idx = -1

        ''ｴｺレポ済をクリア
        Call CLS_03_製品用.Keisan_Flg_Change(1, Product_Data.Gai_No)
        Call CLS_03_製品用.Excel_Flg_Change(0, Product_Data.Gai_No)
        If EcoSysInfo.G_Keisan_Seihin_NO = CShort(Product_Data.Gai_No) Then
            EcoSysInfo.G_Keisan_Seihin_NO = -1
        End If
        F03_update_flgoff()
        Sentaku_Meisyou = ""

        ' With sheets left, selecting index 0 loads the first one. With none left, the title
        ' fields go back to their empty masks and the editing controls are disabled.
        If F03_Combo_シート名称.Items.Count <> 0 Then
            F03_Combo_シート名称.SelectedIndex = 0
        Else
            F03_Combo_シート名称.Text = ""
            F03_Combo_シート名称.Enabled = False
            Call F03_grid_ini()
            F03_Text_実施者.Text = ""
            F03_Text_記入完了日.Text = "____/__/__"
            F03_Text_報告場所.Text = ""
            F03_Text_調査年度.Text = ""
            F03_Text_開始月.Text = "____/__"
            F03_Text_終了月.Text = "____/__"
            F03_Combo_計上ステージ.Enabled = False
            F03_Button_計上ステージ.Enabled = False
            F03_Button_SheetDel_製品.Enabled = False
            F03_Button_MenuSel_製品.Enabled = False
            F03_Button_CADGet_製品.Enabled = False
            F03_update_flgoff()
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The event carries the name captured before the delete, because the combo text has
        ' changed by now.
        RaiseEvent SheetDelete(DelSheetName)
    End Sub

    Private Partial Class 重量設定
        ''' <summary>
        ''' Each thread writes its own column range; the grid is shared, so every write holds
        ''' hMutex.
        ''' </summary>
        Private Sub SetProc1()
            ' SetProc1 and SetProc2 differ only in their column ranges, i1 to num1 and i2 to num2.
            Call SetProc(i1, num1)
        End Sub

        Private Sub SetProc2()
            Call SetProc(i2, num2)
        End Sub

        Private Sub SetProc(ByVal StartCol As Integer, ByVal EndCol As Integer)
            Dim r, c As Integer
            ' With num at -1 the range is empty and nothing is written.
            For c = StartCol To EndCol
                ' Only cells that are not Nothing are written, so grid cells without a weight
                ' record keep their current content.
                For r = 0 To UBound(Data, 1)
                    If Not IsNothing(Data(r, c)) Then
                        ' Finally pairs each wait with a release, so an exception in SetData still
                        ' frees the mutex for the other thread.
                        hMutex.WaitOne()
                        Try
                            ' Data row 0 is grid row 1 and data column 0 is grid column 1.
                            F03_Grid_材料分類質量.SetData(r + 1, c + 1, Data(r, c))
                        Finally
                            hMutex.ReleaseMutex()
                        End Try
                    End If
                Next r
            Next c
        End Sub
    End Class
End Class
