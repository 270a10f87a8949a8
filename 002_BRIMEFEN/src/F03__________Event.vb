' Event handlers for the logistics stage user control. Choosing an assembly in F03_Combo_部組名称
' rebuilds the sheet combos, the data-category and unit-selection combo strings, the transport key
' and name arrays, and the title fields from recordsets returned by CLS_03_ステージ用_物流. The grid
' handlers then read these shared lists. BeforeEdit picks an editor or combo for each cell from
' the row kind returned by buturyuget and saves the old value in the G_BeforeEdit_* fields. The
' Delete key clears editable cells and recalculates each affected row. The sheet combo's Enter
' handler saves the name and index that its Leave handler passes to G_Sheet_Name_Change.
Partial Public Class F03_ステージ用_物流
    Inherits System.Windows.Forms.UserControl

    '外部部品からCSVを取り込むための処理

    '===============================================================
    '機能：部組名称のインデックスが変わったときに処理
    '---------------------------------------------------------------
    '返り値：なし
    '機  能：
    'バグ情報：
    '履  歴：2008.04.16
    '===============================================================
    Public Sub F03_Combo_Bukumi_物流_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_部組名称.SelectedIndexChanged
        Dim Msg As String
        Dim Msg_len As Integer
        Dim PRD_REC As New ADODB.Recordset
        Dim TT_Count As Integer
        Dim rec_count As Integer

        ' The reload runs only when the new index differs from Bukumi_Index. Resetting
        ' SelectedIndex on the blocked path fires this event again with equal indexes, so that
        ' inner call skips the reload and only focuses the grid.
        If Bukumi_Index <> F03_Combo_部組名称.SelectedIndex Then
            ' While the update flag is set, the switch is refused and the combo is put back to the
            ' previous assembly, so unsaved grid edits are not replaced.
            If F05_Kousin_Flg_Get() = True Then
                Msg_len = EMsg.Eco_MsgBox_Inf(Me, "データが変更されているため部組切り替えが出来ません。" & vbCr & _
                          "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
                F03_Combo_部組名称.SelectedIndex = Bukumi_Index
                Exit Sub
            End If

            ' Product_Data.Bukumi is a backslash-separated path that needs at least four segments.
            ' Only segment 1 is replaced, and the path is rebuilt with a trailing backslash. For
            ' example, "A\B\C\D\" with item name "X" becomes "A\X\C\D\".
            Bukumi_Data = Product_Data.Bukumi.Split("\")
            Bukumi_Data(1) = F03_Combo_部組名称.SelectedItem.Name
            Product_Data.Bukumi = _
            Bukumi_Data(0) & "\" & _
            Bukumi_Data(1) & "\" & _
            Bukumi_Data(2) & "\" & _
            Bukumi_Data(3) & "\"

            F05_Grid_SizeSet()

            ' Each record holds the sheet name (field 0), the parallel item for F05_Combo_None1
            ' (field 1) and a merge-permission value (field 2).
            PRD_REC = CLS_03_ステージ用_物流.TT_物流シート検索(Product_Data.Gai_No, CType(F03_Combo_部組名称.SelectedItem, ComboDate保持).Value)

            '事前初期化
            F03_Combo_シート名称.Items.Clear()
            ' Both combos are cleared together because they are filled in the same order, and an
            ' index in one must point to the same record in the other.
            F03_Combo_シート名称.SelectedIndex = -1
            Sentaku_ListIndex = -1  '前選択を未選択にする。
            F05_Combo_None1.Items.Clear()   '2005.09.21 COMBOセットで参照するコンボボックスの初期化
            F05_Combo_None1.SelectedIndex = -1

            With PRD_REC
                '高速読み出しを行う
                Do Until .EOF
                    F03_Combo_シート名称.Items.Add(Null_Check(.Fields(0)))
                    F05_Combo_None1.Items.Add(Null_Check(.Fields(1)))
                    ''マージの許可状態をチェック
                    Select Case Null_Check(.Fields(2))
                        ' A merge value of 0 counts as an unfinished sheet: the count rises and
                        ' the sheet name is added, indented, to Msg for the warning at the end.
                        Case 0
                            TT_Count = TT_Count + 1
                            Msg = Msg & "      " & Null_Check(.Fields(0)) & vbCr & vbLf
                    End Select
                    .MoveNext()
                Loop
                .Close()
            End With

            'データ区分コンボ呼び出し、種別
            PRD_REC = CLS_03_ステージ用_物流.TM_データ区分検索("物流")
            ' The grid uses this pipe-joined string of field 1 as the column 2 ComboList. It has
            ' no leading pipe; for example, records a, b and c give "a|b|c". Field 0 goes into
            ' F05_List_ListKubun at the same position.
            rec_count = 1
            G_Butsu_DataKubun_List = ""
            F05_List_ListKubun.Items.Clear()
            With PRD_REC
                Do Until .EOF
                    F05_List_ListKubun.Items.Add(Null_Check(.Fields(0)))
                    '-------set
                    If rec_count <> 1 Then
                        G_Butsu_DataKubun_List = G_Butsu_DataKubun_List & "|"
                    End If
                    G_Butsu_DataKubun_List = G_Butsu_DataKubun_List & Null_Check(.Fields(1))
                    rec_count = rec_count + 1
                    '------'
                    .MoveNext()
                Loop
                .Close()
            End With

            '原単位選択コンボ呼び出し、物流フラグ
            PRD_REC = CLS_03_ステージ用_物流.TM_原単位選択検索(1, "物流フラグ")
            rec_count = 1
            ' The string starts with "|", so the first combo entry is blank. Two records x and y
            ' give "|x|y|(その他)", and no records give "|(その他)", because the extra pipe is added
            ' only when something was appended.
            G_Butsu_Gentani_List = "|"
            F05_List_ListKey.Items.Clear()
            With PRD_REC
                Do Until .EOF
                    F05_List_ListKey.Items.Add(Null_Check(.Fields(0)))
                    '-------set
                    If rec_count <> 1 Then
                        G_Butsu_Gentani_List = G_Butsu_Gentani_List & "|"
                    End If
                    G_Butsu_Gentani_List = G_Butsu_Gentani_List & Null_Check(.Fields(1))
                    rec_count = rec_count + 1
                    '------'
                    .MoveNext()
                Loop
            End With

            If G_Butsu_Gentani_List <> "|" Then
                G_Butsu_Gentani_List = G_Butsu_Gentani_List & "|"
            End If
            G_Butsu_Gentani_List = G_Butsu_Gentani_List & "(その他)"
            ' This recordset is closed here rather than inside the With block, after the list
            ' string is finished.
            PRD_REC.Close()

            '原単位選択物流種別のみ検索
            PRD_REC = CLS_03_ステージ用_物流.TM_原単位選択検索(2, "")
            ' MoveLast then MoveFirst runs through the whole recordset before RecordCount sizes
            ' the arrays. ReDim(N) gives indexes 0 to N; slot 0 stays unused and records fill from
            ' index 1, which matches the loop from 1 in BeforeEdit.
            If PRD_REC.RecordCount <> 0 Then
                PRD_REC.MoveLast()
                PRD_REC.MoveFirst()
                ReDim Yusou_Key(PRD_REC.RecordCount)
                ReDim Yusou_Meisyou(PRD_REC.RecordCount)
                rec_count = 1
                Do Until PRD_REC.EOF
                    Yusou_Key(rec_count) = Null_Check(PRD_REC.Fields(0))
                    Yusou_Meisyou(rec_count) = Null_Check(PRD_REC.Fields(1))
                    Yusou_Meisyou_list = Null_Check(PRD_REC.Fields(1))
                    PRD_REC.MoveNext()
                    rec_count = rec_count + 1
                Loop
            Else
                ' With no records, one empty entry at index 1 keeps UBound at 1, so the column 5
                ' combo in BeforeEdit gets a single blank item.
                ReDim Yusou_Key(1)
                ReDim Yusou_Meisyou(1)
                Yusou_Key(1) = ""
                Yusou_Meisyou(1) = ""
            End If
            PRD_REC.Close()

            'データ集計領域からデータを取り出して入力部の初期化を行う
            PRD_REC = CLS_03_ステージ用_物流.TT_ステージ用内訳概要検索(1, Product_Data.Gai_No)
            If PRD_REC.RecordCount <> 0 Then
                F03_Text_実施者.Text = Null_Check(PRD_REC.Fields(0))
                If Null_Check(PRD_REC.Fields(1)) = "" Then
                    F03_Text_記入完了日.Text = "____/__/__"
                Else
                    F03_Text_記入完了日.Text = Null_Check(PRD_REC.Fields(1)).ToString
                End If
                F03_Text_報告場所.Text = Null_Check(PRD_REC.Fields(2))
                F03_Text_調査年度.Text = Null_Check(PRD_REC.Fields(3))
                'Data4 年月
                'Data5　年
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

                ' A value of 0 adds to TT_Count without adding to Msg, which selects the "title
                ' not entered" message below.
                If Null_Check(PRD_REC.Fields(6)) = 0 Then
                    TT_Count = TT_Count + 1
                End If
            End If
            PRD_REC.Close()

            'フラグの立て直し
            F05_New_Sheet_Flg_Set(True)
            F05_Kousin_Flg_Set(False)           '必要
            F03_Combo_シート名称.Text = ""

            'シートが存在するか調べる（存在しないときはテキスト・ボタン・コンボを使用禁止にする）
            If F03_Combo_シート名称.Items.Count <> 0 Then

                F03_Combo_シート名称.Enabled = True
                ' Segment 3 of the path is used as the sheet name only while Bukumi_Index is still
                ' -1. Otherwise the first sheet is selected.
                If Bukumi_Data(3) <> "" AndAlso _
                Bukumi_Index = -1 Then
                    F03_Combo_シート名称.Text = Bukumi_Data(3)
                Else
                    F03_Combo_シート名称.SelectedIndex = 0
                End If
            Else
                ' With no sheets, the title inputs and sheet buttons are disabled. Bukumi_Index is
                ' recorded in this branch; the branch above leaves it unchanged in this method.
                F03_Combo_シート名称.Enabled = False

                F03_Text_実施者.Enabled = False
                F03_Text_記入完了日.Enabled = False
                F03_Text_報告場所.Enabled = False
                F03_Text_調査年度.Enabled = False
                F03_Text_開始月.Enabled = False
                F03_Text_終了月.Enabled = False
                F03_Combo_影響種別.Enabled = False

                Bukumi_Index = F03_Combo_部組名称.SelectedIndex
                F03_Combo_計上ステージ.Enabled = False
                F03_Button_計上ステージ.Enabled = False
                F03_Button_SheetDel_物流.Enabled = False
                F03_Button_CADGet_物流.Enabled = False
                F03_Button_UpDate_物流.Enabled = False
                F03_Button_LineIns_物流.Enabled = False
                F03_Button_LineDel_物流.Enabled = False
            End If

            ' A message appears when either the sheet loop or the title check found a 0. A
            ' non-empty Msg lists the unfinished sheet names; an empty Msg means only the title
            ' was incomplete.
            If TT_Count <> 0 Then
                If Msg = "" Then
                    EMsg.Eco_MsgBox_Exc(Me, "各ステージ画面共通のタイトル部のデータが未入力です。")
                Else
                    EMsg.Eco_MsgBox_Exc(Me, "データ入力途中のシートが存在します。" & vbCrLf & vbCrLf & _
                                      "【シート名称】" & vbCrLf & Msg)
                End If
            End If
        End If

        ' These lines run on every call, including the blocked one. Cell (2,2) is selected only
        ' when data rows exist beyond the fixed rows.
        F05_Grid_Buturyu.Focus()
        If F05_Grid_Buturyu.Rows.Count <> F05_Grid_Buturyu.Rows.Fixed Then
            F05_Grid_Buturyu.Select(2, 2)
        End If

    End Sub
    '===============================================================
    '機能：シート（コンボ）Enterイベント
    '---------------------------------------------------------------
    '引数：引数1 - システムイベント情報[in]
    '　　　引数2 - システムEventArgsイベント情報[in]
    '返り値：なし
    '機能：
    'バグ：
    '履歴：
    '===============================================================
    Private Sub F03_Combo_SheetName_物流_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Enter
        ' The name and index saved on Enter are what the Leave handler passes to
        ' G_Sheet_Name_Change. Switching assembly resets Sentaku_ListIndex to -1.
        Sentaku_Meisyou = F03_Combo_シート名称.Text
        Sentaku_ListIndex = F03_Combo_シート名称.SelectedIndex

    End Sub

    '===============================================================
    '機能：シート（コンボ）Leaveイベント
    '---------------------------------------------------------------
    '引数：引数1 - システムイベント情報[in]
    '　　　引数2 - システムEventArgsイベント情報[in]
    '返り値：なし
    '機能：
    'バグ：
    '履歴：
    '===============================================================
    Private Sub F03_Combo_SheetName_物流_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Leave

        ' The call receives both index-aligned combos, the name saved on Enter, the sheet-name
        ' length limit and Gai_No, and its return value becomes the new Sentaku_ListIndex.
        Sentaku_ListIndex = CLS_03_ステージ用_物流.G_Sheet_Name_Change(3, F03_Combo_シート名称, _
                         F05_Combo_None1, Sentaku_Meisyou, EcoItemInfo.G_Site_Len.Title.Sheet_Name, _
                         Product_Data.Gai_No)

    End Sub

    '===============================================================
    '機能：CAD連携ボタン
    '---------------------------------------------------------------
    '引数：引数1 - システムイベント情報[in]
    '　　　引数2 - システムEventArgsイベント情報[in]
    '返り値：なし
    '機能：
    'バグ：
    '履歴：2019/02/26
    '===============================================================
    Private Sub F03_Button_CADGet_物流_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F03_Button_CADGet_物流.Click
        ' No import code runs here; the import is done by whatever handles GetCsvData.
        RaiseEvent GetCsvData() '取り込み処理を行う
    End Sub

    Private Sub F03_Button_GuideIns_物流_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_GuideIns_物流.Click
        Dim F02_解説入力 As F02_解説入力

        Try
            ' Product_Data is given to the dialog and copied back after it closes, so edits made
            ' in the dialog reach this control. Any exception shows a critical message and ends
            ' the UI thread.
            F02_解説入力 = New F02_解説入力(Me.Name, Nothing)
            F02_解説入力.Product_Data = Product_Data
            F02_解説入力.ShowDialog(Me)
            Product_Data = F02_解説入力.Product_Data
            F02_解説入力.Dispose()
        Catch ex As Exception
            EMsg.Eco_MsgBox_Cri(ex.ToString)
            Application.ExitThread()
        End Try
    End Sub

    '========================================================================================
    ' 機能      : F05_Grid_Buturyu_BeforeEdit イベント
    ' 返り値    : なし
    ' 機能説明  : セル選択時イベント
    ' 備考      :
    '========================================================================================
    Private Sub F05_Grid_Buturyu_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F05_Grid_Buturyu.BeforeEdit
        Dim G_Kubun As Short
        Dim Forint_count As Integer
        ' mouse_cliks acts once: it cancels a single edit and is then cleared.
        If mouse_cliks = True Then
            mouse_cliks = False
            eventArgs.Cancel = True
            Exit Sub
        End If
        ' The ComboList is cleared first so columns 3, 4, 6 and 7 get a plain editor; only columns
        ' 2 and 5 set a list.
        F05_Grid_Buturyu.ComboList = ""

        ' The row kind decides what is editable. Column 2 opens for kinds 0 and 5, columns 3 and 4
        ' only for kind 0, column 5 for kinds 0 and 5, column 6 for all kinds but 1 and 5, and
        ' column 7 for every kind.
        G_Kubun = buturyuget(eventArgs.Row)
        If eventArgs.Col = 2 Then
            If G_Kubun = 5 _
               Or G_Kubun = 0 Then '原単位選択なら
                F05_Grid_Buturyu.ComboList = G_Butsu_DataKubun_List
                G_BeforeEdit_DataKubun = F05_Grid_Buturyu.GetData(eventArgs.Row, 2)
            Else
                eventArgs.Cancel = True
            End If
        ElseIf eventArgs.Col = 3 Then
            If G_Kubun <> 0 Then
                eventArgs.Cancel = True
            Else
                G_BeforeEdit_Data = F05_Grid_Buturyu.GetData(eventArgs.Row, 3)
                tb1.MaxLength = EcoItemInfo.G_Stage_Len.Data.DaiKoumoku
                F05_Grid_Buturyu.Cols(eventArgs.Col).Editor = tb1
            End If
        ElseIf eventArgs.Col = 4 Then
            If G_Kubun <> 0 Then
                eventArgs.Cancel = True
            Else
                G_BeforeEdit_Data = F05_Grid_Buturyu.GetData(eventArgs.Row, 4)
                tb1.MaxLength = EcoItemInfo.G_Stage_Len.Data.ChuKoumoku
                F05_Grid_Buturyu.Cols(eventArgs.Col).Editor = tb1
            End If
        ElseIf eventArgs.Col = 5 Then
            ' The saved name, category and key are reset first, so a cancelled column 5 edit
            ' leaves them empty. Otherwise columns 5, 8 and 9 are saved for comparison after the
            ' edit.
            G_BeforeEdit_Meisyou = ""
            G_BeforeEdit_MeisyouKubun = ""
            G_BeforeEdit_MeisyouKey = ""

            If G_Kubun = 5 Then
                G_BeforeEdit_Meisyou = F05_Grid_Buturyu.GetData(eventArgs.Row, 5)
                G_BeforeEdit_MeisyouKubun = F05_Grid_Buturyu.GetData(eventArgs.Row, 8)
                G_BeforeEdit_MeisyouKey = F05_Grid_Buturyu.GetData(eventArgs.Row, 9)
                ' Transport names from index 1 are joined with pipes; for example, names A and B
                ' give "A|B".
                For Forint_count = 1 To UBound(Yusou_Key)
                    If Forint_count <> 1 Then
                        F05_Grid_Buturyu.ComboList = F05_Grid_Buturyu.ComboList & "|"
                    End If
                    F05_Grid_Buturyu.ComboList = F05_Grid_Buturyu.ComboList & Yusou_Meisyou(Forint_count)
                Next
            ElseIf G_Kubun = 0 Then
                G_BeforeEdit_Meisyou = F05_Grid_Buturyu.GetData(eventArgs.Row, 5)
                G_BeforeEdit_MeisyouKubun = F05_Grid_Buturyu.GetData(eventArgs.Row, 8)
                G_BeforeEdit_MeisyouKey = F05_Grid_Buturyu.GetData(eventArgs.Row, 9)
                F05_Grid_Buturyu.ComboList = G_Butsu_Gentani_List
            Else
                eventArgs.Cancel = True
            End If
        ElseIf eventArgs.Col = 6 Then
            ' ImeMode and the tb2 editor are set before the kind check, so they apply even when
            ' the edit is then cancelled.
            F05_Grid_Buturyu.ImeMode = Windows.Forms.ImeMode.Off
            F05_Grid_Buturyu.Cols(eventArgs.Col).Editor = tb2
            If G_Kubun = 1 _
               Or G_Kubun = 5 Then      '重量なら
                eventArgs.Cancel = True
            Else
                G_BeforeEdit_Data = F05_Grid_Buturyu.GetData(eventArgs.Row, 6)
            End If
        ElseIf eventArgs.Col = 7 Then
            G_BeforeEdit_Data = F05_Grid_Buturyu.GetData(eventArgs.Row, 7)
            tb1.MaxLength = EcoItemInfo.G_Stage_Len.Data.Kobetsu
            F05_Grid_Buturyu.Cols(eventArgs.Col).Editor = tb1
        End If

    End Sub
    '========================================================================================
    ' 機能      : F05_Grid_Buturyu_ChangeEdit イベント
    ' 返り値    : なし
    ' 機能説明  :
    ' 備考      :
    '========================================================================================
    Private Sub F05_Grid_Buturyu_ChangeEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F05_Grid_Buturyu.ChangeEdit
        If F05_Grid_Buturyu.Col = 5 AndAlso F05_Grid_Buturyu.Editor.Text <> F05_Grid_Buturyu.GetData(F05_Grid_Buturyu.Row, F05_Grid_Buturyu.Col) Then
        End If

    End Sub

    '========================================================================================
    ' 機能      : F05_Grid_Buturyu_KeyDown イベント
    ' 返り値    : なし
    ' 機能説明  :
    ' 備考      :
    '========================================================================================
    Private Sub F05_Grid_Buturyu_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles F05_Grid_Buturyu.KeyDown
        Dim keisan_col As Integer
        Dim keisan_coe As Integer
        Dim keisan_row As Integer
        Dim keisan_row2 As Integer
        Dim row_f As Boolean
        Dim col_f As Boolean
        Dim f As Integer
        Dim cnt_col As Integer
        Dim keisan_crange As C1.Win.C1FlexGrid.CellRange
        'スプレッドの「Deleteキー」を扱います
        If eventArgs.KeyCode = Windows.Forms.Keys.Delete Then

            '選択されている領域を取得
            If F05_Grid_Buturyu.Row < F05_Grid_Buturyu.RowSel Then
                ' keisan_coe and keisan_col hold the lower and upper selected row, and keisan_row
                ' and keisan_row2 the lower and upper column. A selection from (5,6) back to (3,2)
                ' gives rows 3 to 5 and columns 2 to 6.
                keisan_coe = F05_Grid_Buturyu.Row
                keisan_col = F05_Grid_Buturyu.RowSel
                row_f = True
            Else
                keisan_col = F05_Grid_Buturyu.Row
                keisan_coe = F05_Grid_Buturyu.RowSel
                row_f = False
            End If

            If F05_Grid_Buturyu.Col < F05_Grid_Buturyu.ColSel Then
                keisan_row = F05_Grid_Buturyu.Col
                keisan_row2 = F05_Grid_Buturyu.ColSel
                col_f = True
            Else
                keisan_row2 = F05_Grid_Buturyu.Col
                keisan_row = F05_Grid_Buturyu.ColSel
                col_f = False
            End If

            ' All bounds are raised to at least 2, so rows and columns 0 and 1 are never cleared.
            If keisan_coe < 2 Then
                keisan_coe = 2
            End If
            If keisan_col < 2 Then
                keisan_col = 2
            End If
            If keisan_row < 2 Then
                keisan_row = 2
            End If
            If keisan_row2 < 2 Then
                keisan_row2 = 2
            End If

            For f = keisan_coe To keisan_col
                For cnt_col = keisan_row To keisan_row2
                    keisan_crange = F05_Grid_Buturyu.GetCellRange(f, cnt_col)
                    ' Only columns 3 to 7 are cleared, and only when the cell background is
                    ' neither the calculated-cell color nor &HC0C0C0.
                    If (cnt_col = 3 _
                        Or cnt_col = 4 _
                        Or cnt_col = 5 _
                        Or cnt_col = 6 _
                        Or cnt_col = 7) _
                        And keisan_crange.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(Grid_Color.Pr_Keisan_Color)) = False _
                        And keisan_crange.StyleNew.BackColor.Equals(System.Drawing.ColorTranslator.FromOle(&HC0C0C0)) = False Then
                        F05_Grid_Buturyu.SetData(f, cnt_col, "")
                        ' Clearing column 5 also clears hidden columns 8 and 9. Clearing column 6
                        ' also clears column 11 and recalculates the quantity.
                        If cnt_col = 5 Then
                            F05_Grid_Buturyu.SetData(f, 8, "")
                            F05_Grid_Buturyu.SetData(f, 9, "")
                        ElseIf cnt_col = 6 Then
                            F05_Grid_Buturyu.SetData(f, 11, "")
                            F05_Ryou_Keisan(f, cnt_col)
                        End If
                        ' Any cleared cell sets the update flag, which enables saving and blocks
                        ' an assembly switch until the user updates or cancels.
                        F05_Kousin_Flg_Set(True)
                        F03_Button_UpDate_物流.Enabled = True
                    End If
                Next

                '運賃及び保管料算出
                F05_Grid_Data_Chk_Row(f)

            Next


        End If
    End Sub
    '2017/2/26 KeyPrees検査
    Private Sub F05_Grid_Buturyu_KeyPressEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles F05_Grid_Buturyu.KeyPressEdit
        ' Column 5 rejects typed characters except Enter (13) and Esc (27), so its value can only
        ' come from the drop-down list.
        If eventArgs.Col = 5 And eventArgs.KeyChar <> Chr(13) And eventArgs.KeyChar <> Chr(27) Then
            'KeyPressを無効にする
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub F05_Grid_Buturyu_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles F05_Grid_Buturyu.Leave
        ' The handler acts only when G_Grid_IsSelected_All reports the whole range from row 2 to
        ' the last row. G_Etc_Flg, when set, is cleared and keeps the selection once; otherwise
        ' the selection collapses to cell (0,0) while redraw is off, so the change is painted
        ' once.
        If CLS_03_ステージ用_物流.G_Grid_IsSelected_All(F05_Grid_Buturyu, 2, F05_Grid_Buturyu.Rows.Count - 1) <> True Then
            Exit Sub
        End If

        If G_Etc_Flg = True Then
            G_Etc_Flg = False
        Else
            With F05_Grid_Buturyu
                .Redraw = False
                .Row = 0
                .RowSel = 0
                .Col = 0
                .ColSel = 0
                .Redraw = True
            End With
        End If

    End Sub

End Class
