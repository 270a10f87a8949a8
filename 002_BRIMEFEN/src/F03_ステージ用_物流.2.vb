' Drives the logistics-stage input panel: loading lookup lists, keeping the grid consistent after
' edits, inserting rows, and saving or deleting a sheet through the CLS_03_ステージ用_物流 data object.
' F03_ステージ用物流_Load must run first, because it creates that object and fills the paired combo boxes
' that the later handlers index into. F05_Combo_keijou_NO runs parallel to F03_Combo_計上ステージ, and
' F05_Combo_None1 runs parallel to F03_Combo_シート名称. Both saving and deleting finish with the same
' flag calls and reset of G_Keisan_Seihin_NO. Grid rows 0 and 1 are headers; data starts at row 2.
Option Strict Off
Option Explicit On

Imports Dorriria
Imports ADODB
Imports C1.Win.C1FlexGrid
Imports BRIMEFEN.Publication
Partial Public Class F03_ステージ用_物流
    Inherits System.Windows.Forms.UserControl
#Region "イベント定義"
#End Region

    '-----行選択-----
    '----------------

#Region "定数定義"
#End Region

    ''' <summary>
    ''' This handler has no Handles clause; it is attached to tb2 with AddHandler in
    ''' F03_ステージ用物流_Load.
    ''' </summary>
    Private Sub tb2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        '数値チェック
        Call Text_Double_Item_Check_KeyPress(sender, e)

    End Sub

    ''' <summary>
    ''' Builds fresh helper controls and a new data object, locks the sheet buttons, and fills the
    ''' stage, impact-type and sub-assembly combos from the database. It returns no value.
    ''' </summary>
    Function F03_ステージ用物流_Load()

        Dim RS As New Recordset
        Dim i, j As Integer
        Dim Sheet_NO As Integer
        Dim Sheet_Name As String
        Dim temp() As String
        Dim Date_Data() As ComboDate保持

        ' Every later database call in this file goes through this instance, so no other handler
        ' may run before this line.
        CLS_03_ステージ用_物流 = New C03_ステージ用_物流
        mouse_cliks = False  'マウスcliks=False

        tb1 = New TextBox
        tb1.AutoSize = False                 '自動サイズ設定モード
        tb1.BorderStyle = BorderStyle.None  'ボーダーのスタイル ：なし

        tb2 = New TextBox
        tb2.MaxLength = 15
        tb2.ImeMode = ImeMode.Disable              'IMEの状態の設定値 : 使用不可
        tb2.AutoSize = False                 '自動サイズ設定モード
        tb2.BorderStyle = BorderStyle.None  'ボーダーのスタイル ：なし
        ' tb2 is a newly created box on each load, so the handler is attached only once per box.
        AddHandler tb2.KeyPress, AddressOf tb2_KeyPress

        Grid_Color = New C03_Grid_Color                 'グリッドサイズ・色クラスのインスタンス生成
        CLS_03_グリット属性 = New C03_内訳データ入力_グリット            '行属性クラスのインスタンス生成

        'コンボボックスのインスタンス生成
        F05_Combo_keijou_NO = New ComboBox
        ' This hidden combo holds one entry per name in F03_Combo_シート名称 at the same index;
        ' F05_Sheet_Del_Func passes the entry at Sentaku_ListIndex to the delete calls.
        F05_Combo_None1 = New ComboBox
        F05_List_ListKey = New ListBox
        F05_List_ListKubun = New ListBox

        '----------------------------------------
        '     初期処理
        '----------------------------------------

        Call F05_Grid_SizeSet()                                   '大きさ・色の設定

        '-----------------------------------------------
        'コンボボックスの設定
        '-----------------------------------------------
        'コンボボックス選択解除(クリック)
        F05_Combo_meisyou_Click_Flg = True

        F03_Combo_シート名称.Text = ""

        'コンボボックスイネーブル
        F03_Combo_計上ステージ.Enabled = False
        F03_Button_計上ステージ.Enabled = False
        F03_Button_SheetDel_物流.Enabled = False
        F03_Button_CADGet_物流.Enabled = False
        F03_Button_UpDate_物流.Enabled = False
        F03_Button_LineIns_物流.Enabled = False
        F03_Button_LineDel_物流.Enabled = False
        F03_Label_製品分類.Text = Product_Data.bunrui_J                     '製品分類の設定
        F03_Label_製品型式.Text = Product_Data.katashiki_J                  '製品型式の設定

        Sheet_NO = 0
        Sheet_Name = ""
        ' -1 is the "none selected" value for these indexes.
        Bukumi_Index = -1
        '-----------------------------------------------
        'データベースから製品分類情報の読込み(車種データ)
        '-----------------------------------------------
        Sentaku_ListIndex = -1
        ' F03_Button_LineIns_物流_Click treats -1 as "no row selected".
        Sentaku_Row = -1

        'データベースからデータの読込み
        RS = CLS_03_ステージ用_物流.TM_計上ステージ検索
        F05_Combo_keijou_NO.Items.Clear()
        F03_Combo_計上ステージ.Items.Clear()
        ' Field 0 and field 1 are added to the two combos in the same step, so index i in one
        ' matches index i in the other. F05_Update_Func relies on this when it reads the number at
        ' the stage combo's SelectedIndex.
        While Not RS.EOF
            F05_Combo_keijou_NO.Items.Add(Null_Check(RS.Fields(0)))   '計上NO
            F03_Combo_計上ステージ.Items.Add(Null_Check(RS.Fields(1)))   '計上名称
            RS.MoveNext()
        End While
        RS.Close()
        '影響種別
        Date_Data = CLS_03_ステージ用_物流.TM_影響種別検索
        F03_Combo_影響種別.Items.Clear()
        ' When the search returns Nothing, the impact-type combo is left empty and disabled rather
        ' than shown blank.
        If IsNothing(Date_Data) Then
            F03_Combo_影響種別.Enabled = False
            F03_Combo_影響種別.SelectedIndex = -1
        Else
            F03_Combo_影響種別.Enabled = True
            F03_Combo_影響種別.Items.AddRange(Date_Data)
        End If

        RS = CLS_03_ステージ用_物流.TT_部組管理検索(Product_Data.Gai_No)
        ' An empty result gives j = -1, and the block is skipped.
        j = RS.RecordCount - 1
        If j > -1 Then
            '部組情報
            temp = Split(Product_Data.Bukumi, "\")
            ReDim Date_Data(j)
            For i = 0 To j
                Date_Data(i) = New ComboDate保持
                Date_Data(i).Name = Null_Check(RS.Fields(0))
                Date_Data(i).Value = Null_Check(RS.Fields(1))
                RS.MoveNext()
            Next
            F03_Combo_部組名称.Items.Clear()
            F03_Combo_部組名称.Items.AddRange(Date_Data)
            ' This sets Text rather than SelectedIndex, so a name not among the loaded items is
            ' still displayed.
            F03_Combo_部組名称.Text = temp(1)

        End If
        RS.Close()
        ' The freshly loaded state counts as unmodified.
        Call F05_Kousin_Flg_Set(False)

        '文字数制限
        '※制限値は make_dao テーブルより。
        F03_Text_実施者.MaxLength = EcoItemInfo.G_Stage_Len.Title.Jisshi            '実施者
        F03_Text_記入完了日.MaxLength = EcoItemInfo.G_Stage_Len.Title.Kinyu_Kan     '記入完了日
        F03_Text_報告場所.MaxLength = EcoItemInfo.G_Stage_Len.Title.Houkoku         '報告場所
        F03_Text_調査年度.MaxLength = EcoItemInfo.G_Stage_Len.Title.Chousa          '調査年度
        F03_Text_開始月.MaxLength = EcoItemInfo.G_Stage_Len.Title.Kaishi            '開始月
        F03_Text_終了月.MaxLength = EcoItemInfo.G_Stage_Len.Title.Syuryo            '終了月
        '---------------------------
        '    行選択 初期化
        '---------------------------
        F05_List_ListSet_Click_Flg = True
        ' Clears shift-range selection state so the next click starts a new range.
        G_Shift_Start_Row = -1
        G_Select_Col = -1
        G_Etc_Flg = False

        F05_Grid_Buturyu.Redraw = True
        F05_Grid_Buturyu.TopRow = -1

    End Function

    ''' <summary>
    ''' Selects every data row from row 2 to the last row; with Rows.Count = 5 that is rows 2 to 4.
    ''' The insert and delete buttons are enabled only if at least one data row exists.
    ''' </summary>
    Private Sub F03_Button_LineChk_物流_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineChk_物流.Click
        Dim itemp As Integer
        Dim ckl As Boolean

        ckl = False
        For itemp = 2 To F05_Grid_Buturyu.Rows.Count - 1
            F05_Grid_Buturyu.Rows(itemp).Selected = True
            ckl = True
        Next itemp
        If ckl = True Then
            F03_Button_LineIns_物流.Enabled = True
            F03_Button_LineDel_物流.Enabled = True
        End If

    End Sub

    '-------------------------
    'シート削除ボタン
    '-------------------------
    Private Sub F03_Button_SheetDel_物流_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetDel_物流.Click

        ' Two confirmations are required: OK on the first prompt and Yes on the second. Any other
        ' answer leaves the data untouched.
        Select Case EMsg.Eco_MsgBox_QueOKCanDef2(Me, "名称[" & F03_Combo_シート名称.Text & "]のデータを削除します。")
            Case MsgBoxResult.Ok

                Select Case EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？")

                    '「削除する」のメッセージボックスを選択した場合
                    Case System.Windows.Forms.DialogResult.Yes

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                        ' The sheet is removed from the database and from both combos before the
                        ' flags are changed, so the flags describe the post-deletion state.
                        Call F05_Sheet_Del_Func()

                        Call F05_Kousin_Flg_Set(False)
                        F03_Button_UpDate_物流.Enabled = False

                        CLS_03_ステージ用_物流.Keisan_Flg_Change(1, Product_Data.Gai_No)
                        CLS_03_ステージ用_物流.Excel_Flg_Change(0, Product_Data.Gai_No)

                        ' If this product is the one recorded in G_Keisan_Seihin_NO, that global
                        ' is reset to -1.
                        If EcoSysInfo.G_Keisan_Seihin_NO = CShort(Product_Data.Gai_No) Then
                            EcoSysInfo.G_Keisan_Seihin_NO = -1
                        End If

                        ' Raised last, once the sheet is already gone from the database and the
                        ' combos.
                        RaiseEvent SheetDelete(F03_Combo_シート名称.Text)

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                End Select
        End Select

    End Sub

    '-------------------------
    'グリッド編集後
    '-------------------------
    Private Sub F05_Grid_Buturyu_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F05_Grid_Buturyu.AfterEdit
        Dim Hit_Flg As Boolean
        Dim i As Integer
        Dim Combo_Items() As String
        Dim Combo_List As String
        Dim Edit_Grid As C1.Win.C1FlexGrid.C1FlexGrid

        ' For column 6 the quantity is recalculated before the column-6 display reset further
        ' down.
        If eventArgs.Col = 6 Then
            Call F05_Ryou_Keisan(eventArgs.Row, eventArgs.Col)
        End If

        If eventArgs.Col = 5 Then
            ' Choosing "(その他)" restores the name, category (column 8) and key (column 9) saved
            ' before the edit, then raises the name/unit selection event with the grid.
            If F05_Grid_Buturyu.GetData(eventArgs.Row, eventArgs.Col) = "(その他)" Then
                '編集前の名称に戻して名称単位選択入力を表示
                F05_Grid_Buturyu.SetData(eventArgs.Row, eventArgs.Col, G_BeforeEdit_Meisyou)
                F05_Grid_Buturyu.SetData(eventArgs.Row, 8, G_BeforeEdit_MeisyouKubun)
                F05_Grid_Buturyu.SetData(eventArgs.Row, 9, G_BeforeEdit_MeisyouKey)
                RaiseEvent f14_名称単位選択入力("ステージ用", F05_Grid_Buturyu)
            ElseIf F05_Grid_Buturyu.GetData(eventArgs.Row, eventArgs.Col) = "" Then
                Hit_Flg = False
                Combo_List = F05_Grid_Buturyu.ComboList
                Combo_Items = Combo_List.Split("|"c)
                For i = 0 To Combo_Items.Length - 1
                    If Combo_Items(i) = G_BeforeEdit_Meisyou Then
                        Hit_Flg = True
                        Exit For
                    End If
                Next i
                If F05_Grid_Buturyu.Clip = G_BeforeEdit_Meisyou Then
                    Hit_Flg = True
                End If
                If Not Hit_Flg Then
                    F05_Grid_Buturyu.SetData(eventArgs.Row, eventArgs.Col, G_BeforeEdit_Meisyou)
                    F05_Grid_Buturyu.SetData(eventArgs.Row, 9, G_BeforeEdit_MeisyouKey)
                End If
            End If
        ElseIf eventArgs.Col = 6 Then
            ' Column 6 shows the value of column 11 in scientific format; for example "1234.5" is
            ' shown as 1.235E+03. Val turns non-numeric text into 0.
            F05_Grid_Buturyu.Cols(6).Format = "0.000E+00"
            F05_Grid_Buturyu.SetData(eventArgs.Row, 6, Val(F05_Grid_Buturyu.GetData(eventArgs.Row, 11)))
        End If

        ' Every edit is followed by re-sizing, a row check and renumbering. TopRow_Chg_Flg, when
        ' set elsewhere, scrolls to the last row once and is then cleared.
        Call F05_Grid_HeightWidth_Set(0, False, -1)
        Call F05_Grid_Data_Chk_Row(eventArgs.Row)
        Call F05_Numbered()
        If TopRow_Chg_Flg Then
            F05_Grid_Buturyu.TopRow = F05_Grid_Buturyu.Rows.Count - 1
            TopRow_Chg_Flg = False
        End If

        Edit_Grid = CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid)
        Call fnAutoRowHeight(Edit_Grid, eventArgs.Row, 26)

    End Sub

    ''' <summary>
    ''' Scrolling is cancelled while a cell editor is open.
    ''' </summary>
    Private Sub F05_Grid_Buturyu_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F05_Grid_Buturyu.BeforeScroll

        '編集中はスクロールさせない
        If Not F05_Grid_Buturyu.Editor Is Nothing Then
            eventArgs.Cancel = True
        End If

    End Sub

    Private Sub F05_Grid_Buturyu_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F05_Grid_Buturyu.BeforeResizeColumn

        ' Columns 0 to 2 can never be resized.
        If eventArgs.Col = 0 Or eventArgs.Col = 1 Or eventArgs.Col = 2 Then
            eventArgs.Cancel = True
        End If
        '編集中は列幅を変更させない
        If Not F05_Grid_Buturyu.Editor Is Nothing Then
            eventArgs.Cancel = True
        End If

    End Sub

    '-------------------------
    '行挿入ボタン
    '-------------------------
    Private Sub F03_Button_LineIns_物流_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineIns_物流.Click
        Dim Ins_Kind As Short

        ' Gets the first selected data row, or -1 if none is selected.
        Sentaku_Row = CLS_03_ステージ用_物流.G_Grid_IsSelected_All(F05_Grid_Buturyu, 2, F05_Grid_Buturyu.Rows.Count - 1)

        If Sentaku_Row = -1 Then
            EMsg.Eco_MsgBox_Cri("挿入する行を選択して下さい。")
        Else
            ' The check runs before inserting; for example, with a maximum of 100 and 100 rows the
            ' insert is allowed and the grid ends with 101 rows.
            If G_F05_Row_Max < F05_Grid_Buturyu.Rows.Count Then
                EMsg.Eco_MsgBox_Cri("行最大数エラー")
                Exit Sub
            End If

            ' Repainting stays off until after insertion and renumbering; the early exit above
            ' happens before this line, so Redraw is always restored.
            F05_Grid_Buturyu.Redraw = False

            ' Kinds 1 to 4 move the insertion point up by 4, 3, 2 or 1 rows from the grid's
            ' current Row, not from the selected row. For example, Row 10 with kind 2 inserts at
            ' row 7. Kind 0 inserts at the selected row.
            Ins_Kind = buturyuget(Sentaku_Row)
            F05_Grid_Buturyu.Rows(Sentaku_Row).Selected = False

            If Ins_Kind = 0 Then
                F05_Grid_Buturyu.Row = Sentaku_Row
            ElseIf Ins_Kind = 1 Then
                F05_Grid_Buturyu.Row = F05_Grid_Buturyu.Row - 4
                Sentaku_Row = F05_Grid_Buturyu.Row
            ElseIf Ins_Kind = 2 Then
                F05_Grid_Buturyu.Row = F05_Grid_Buturyu.Row - 3
                Sentaku_Row = F05_Grid_Buturyu.Row
            ElseIf Ins_Kind = 3 Then
                F05_Grid_Buturyu.Row = F05_Grid_Buturyu.Row - 2
                Sentaku_Row = F05_Grid_Buturyu.Row
            ElseIf Ins_Kind = 4 Then
                F05_Grid_Buturyu.Row = F05_Grid_Buturyu.Row - 1
                Sentaku_Row = F05_Grid_Buturyu.Row
            End If

            F05_Grid_Buturyu.AddItem("", Sentaku_Row)
            F05_Grid_Buturyu.Rows(Sentaku_Row).Selected = True

            Call F05_Numbered()
            Call F05_Grid_Data_Chk_Row(Sentaku_Row)
            Call F05_Grid_HeightWidth_Set(0, False, -1)

            F05_Grid_Buturyu.Redraw = True
        End If

    End Sub

    '-----------------------------------
    '行追加処理（仮処理）
    '-----------------------------------
    Public Function F05_Update_Func(ByRef Sheet_NO As Short, ByRef Sheet_Name As String)

        ' 1 means OK; Flg1 drops to 0 if the title check fails, and Flg2 drops to 0 if any row
        ' check fails or no data rows exist.
        Dim Flg1, Flg2 As Short
        Dim RS As New Recordset
        Dim Hensuu1 As Integer

        Flg1 = 1
        Flg2 = 1


        '計上ステージの組数(1～3) - ※製品概要(Y08_製品概要 - nums)
        If Not F05_Title_colos() = True Then Flg1 = 0


        'データの確認
        For Hensuu1 = 2 To F05_Grid_Buturyu.Rows.Count - 1
            ' Every row is checked with no early exit, so each row's check runs.
            If Not F05_Grid_Data_Chk_Row(Hensuu1) = True Then
                Flg2 = 0
            End If
        Next Hensuu1
        '全て空白ならばFlg2にFalseを代入
        If F05_Grid_Buturyu.Rows.Count < 3 Then
            Flg2 = 0
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        'エラーフラグを参照してデータベースの更新作業
        RS = CLS_03_ステージ用_物流.TT_ステージ用内訳概要cunt(Product_Data.Gai_No)
        ' A count of 0 means there is no summary record for this product yet, so one is inserted;
        ' otherwise the existing record is updated.
        If RS.Fields(0).Value = 0 Then

            CLS_03_ステージ用_物流.TT_ステージ用内訳概要追加(Flg1, Me)

        Else
            CLS_03_ステージ用_物流.TT_ステージ用内訳概要更新(Flg1, Me)
        End If
        RS.Close()

        ' Passing -1 saves only the summary and skips the sheet tables.
        If Sheet_NO <> -1 Then
            ' A stage must be selected, because its SelectedIndex picks the matching number from
            ' F05_Combo_keijou_NO.
            CLS_03_ステージ用_物流.TT_物流シート更新(Sheet_NO, Flg2, Sheet_Name, F05_Combo_keijou_NO.Items.Item(F03_Combo_計上ステージ.SelectedIndex), Me)
            ' The sheet's logistics rows are replaced wholesale: all are deleted, then the current
            ' grid rows are added.
            CLS_03_ステージ用_物流.TT_物流シート_物流データ削除(Sheet_NO)
            CLS_03_ステージ用_物流.TT_物流シート_物流データ追加(Sheet_NO, Me)

        End If

        Call F05_Kousin_Flg_Set(False)
        F03_Button_UpDate_物流.Enabled = False

        CLS_03_ステージ用_物流.Keisan_Flg_Change(1, Product_Data.Gai_No)
        CLS_03_ステージ用_物流.Excel_Flg_Change(0, Product_Data.Gai_No)

        If EcoSysInfo.G_Keisan_Seihin_NO = CShort(Product_Data.Gai_No) Then
            EcoSysInfo.G_Keisan_Seihin_NO = -1
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Function

    ''' <summary>
    ''' Sentaku_ListIndex must point at a valid entry. The database rows are deleted first, using
    ''' the key at that index, and then the same index is removed from both parallel combos to keep
    ''' them aligned.
    ''' </summary>
    Private Function F05_Sheet_Del_Func()

        CLS_03_ステージ用_物流.TT_物流シート削除(F05_Combo_None1.Items.Item(Sentaku_ListIndex))
        CLS_03_ステージ用_物流.TT_物流シート_物流データ削除(F05_Combo_None1.Items.Item(Sentaku_ListIndex))


        F05_Combo_None1.Items.RemoveAt(Sentaku_ListIndex)

        F03_Combo_シート名称.Items.RemoveAt(Sentaku_ListIndex)

        ' Leaves only the two header rows.
        F05_Grid_Buturyu.Rows.Count = 2                     '行数の設定

        F03_Combo_シート名称.Text = ""

        F03_Button_UpDate_物流.Enabled = False
        Call F05_Kousin_Flg_Set(False)

        ' If sheets remain, the first one is selected; otherwise all sheet inputs and buttons are
        ' disabled until a sheet exists again.
        If F03_Combo_シート名称.Items.Count <> 0 Then
            '選択されているシート名称のIndexを初期化
            Sentaku_ListIndex = -1
            F03_Combo_シート名称.SelectedIndex = 0
        Else
            Sentaku_ListIndex = -1
            F03_Combo_シート名称.Enabled = False

            F03_Text_実施者.Enabled = False
            F03_Text_記入完了日.Enabled = False
            F03_Text_報告場所.Enabled = False
            F03_Text_調査年度.Enabled = False
            F03_Text_開始月.Enabled = False
            F03_Text_終了月.Enabled = False
            F03_Combo_影響種別.Enabled = False
            F03_Combo_計上ステージ.Enabled = False
            F03_Button_計上ステージ.Enabled = False
            F03_Combo_計上ステージ.SelectedIndex = -1
            F03_Combo_影響種別.Enabled = False
            F03_Combo_影響種別.SelectedIndex = -1
            F03_Button_SheetDel_物流.Enabled = False
            F03_Button_CADGet_物流.Enabled = False
        End If


    End Function

End Class
