' Handles the events of the disposal-stage sheet view. Choosing a sheet in the sheet-name combo
' reloads the header fields, impact type, accounting stage and grid rows for that sheet, using the
' sheet number held at the same index in F07_Combo_sheetnameNO. Shared fields tie the handlers
' together: Enter records the current selection, SelectedIndexChanged compares against it, and
' Leave replaces the stored index with the result of G_Sheet_Name_Change. Sheet switching, sheet
' adding and cancelling all check the update flag from F07_Kousin_Flg_Get first, so pending edits
' are never dropped without a prompt. Before a grid cell is edited, a combo list or a
' length-limited text editor is chosen for its column.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBExcelUtill
Imports Excel = Microsoft.Office.Interop.Excel
Imports C1.Win.C1FlexGrid
Partial Public Class F03_ステージ用_廃棄
	Inherits System.Windows.Forms.UserControl

#Region "Windows フォーム デザイナで必要です。"
#End Region

    '製品概要画面情報

    'マウスクリックされた時のフラグ


	Public Sub F03_Combo_SheetName_廃棄_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.SelectedIndexChanged
        ' Reloads everything shown for the newly selected sheet. Nothing happens unless
        ' F07_Combo_sheetname_Click_Flg is set and an item is selected, and the reload only runs
        ' when the sheet or the 部組 selection differs from what was last loaded. Whatever path is
        ' taken, the tail of the method re-arms the flag and moves focus to the grid.
        Dim TmpCtl As String
        Dim i As Integer
        Dim j As Integer
        Dim rowc As Short
        Dim c As Integer

        ' One recordset variable is reused for each query in turn, so each result is closed before
        ' the next query result is assigned to it.
        Dim CLS_03_ステージ用_廃棄_Rs As New ADODB.Recordset '部品検索1用
        Dim Rs_KubunMei As New ADODB.Recordset '区分名称検索用
        Dim Rs_GENTANI As New ADODB.Recordset '原単位検索用


        If F07_Combo_sheetname_Click_Flg = True AndAlso F03_Combo_シート名称.SelectedIndex <> -1 Then
            Dim ECPG_Flg As Boolean
            ECPG_Flg = True
            'シートコンボ2入力可
            F03_Combo_シート名称.Enabled = True

            '選択シートと選択Listが異なった時
            If (Sentaku_ListIndex <> F03_Combo_シート名称.SelectedIndex) OrElse (Bukumi_Index <> F03_Combo_部組名称.SelectedIndex) Then
                ' Setting SelectedIndex to its own value while the click flag is cleared keeps
                ' this assignment from re-running the reload through this same handler.
                j = F03_Combo_シート名称.SelectedIndex
                F07_Combo_sheetname_Click_Flg = False
                F03_Combo_シート名称.SelectedIndex = j
                F07_Combo_sheetname_Click_Flg = True

                'データ更新中？
                If F07_Kousin_Flg_Get() = True Then
                    ' With unsaved edits the switch is refused and the combo is put back to the
                    ' previously loaded index, and the stored selection state is left unchanged.
                    i = Publication.EMsg.Eco_MsgBox_Inf(Me, "データが変更されているためシート切り替えが出来ません。" & Chr(13) & _
                    "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
                    F03_Combo_シート名称.SelectedIndex = Sentaku_ListIndex
                    Exit Sub
                Else
                    'PG-A-044 2006/03/31 追加 Start -------------------------------------------------
                    Bukumi_Data = Product_Data.Bukumi.Split("\"c)
                    ' The 部組 path is split on backslashes and its fourth segment replaced by the
                    ' sheet name, e.g. "A\B\C\Old\" becomes "A\B\C\New\". The path needs at least
                    ' four segments for index 3 to exist, and the rebuilt string keeps only
                    ' segments 0 to 3 plus a trailing backslash.
                    Bukumi_Data(3) = F03_Combo_シート名称.Text
                    Product_Data.Bukumi = Bukumi_Data(0) & "\" & Bukumi_Data(1) & "\" & Bukumi_Data(2) & "\" & Bukumi_Data(3) & "\"
                    'PG-A-044 2006/03/31 Add End ----------------------------------------------------


					If ECPG_Flg = True Then

                        ' ECPG_Flg is set true just above, so this block always runs once the
                        ' update check passes.
                        F03_Text_実施者.Enabled = True
                        F03_Text_記入完了日.Enabled = True
                        F03_Text_報告場所.Enabled = True
                        F03_Text_調査年度.Enabled = True

                        F03_Text_開始月.Enabled = True
                        F03_Text_終了月.Enabled = True

                        F03_Combo_影響種別.Enabled = True

                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                        '更新終了
                        F07_Kousin_Flg_Set(False)
                        F03_Button_UpDate_廃棄.Enabled = False

                        '選択シート再表示
                        F07_Grid_list.Redraw = False

                        'シート名称が選択された事を表すフラグ再設定
                        Sentaku_Meisyou = F03_Combo_シート名称.Text
                        ' These stored values are what the next selection change compares against
                        ' to decide whether a reload is needed.
                        Sentaku_ListIndex = F03_Combo_シート名称.SelectedIndex
                        '部組
                        Bukumi_Index = F03_Combo_部組名称.SelectedIndex

                        '-----------------------------------------------------------------------

                        'コンボ

                        F03_Combo_計上ステージ.Enabled = True
                        F03_Button_計上ステージ.Enabled = True
                        F03_Button_SheetDel_廃棄.Enabled = True
                        F03_Button_CADGet_廃棄.Enabled = False
                        F03_Button_LineIns_廃棄.Enabled = False
                        F03_Button_LineDel_廃棄.Enabled = False

                        ' Header fields come from the first record of the overview query, in field
                        ' order: 0 reporter, 1 completion date, 2 report place, 3 survey year, 4
                        ' start month, 5 end month. When no record exists, the text boxes keep
                        ' their previous contents.
                        CLS_03_ステージ用_廃棄_Rs = CLS_03_ステージ用_廃棄.TT_ステージ用内訳概要検索(2, Product_Data.Gai_No)

                        If CLS_03_ステージ用_廃棄_Rs.RecordCount = 0 Then
                            CLS_03_ステージ用_廃棄_Rs.Close()
                        Else

                            F03_Text_実施者.Text = Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(0))

                            If Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(1)) = "" Then
                                ' An empty completion date shows the input mask placeholder
                                ' instead of a value.
                                F03_Text_記入完了日.Text = "____/__/__"
                            Else
                                F03_Text_記入完了日.Text = Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(1))
                            End If

                            '報告場所
                            F03_Text_報告場所.Text = Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(2))
                            '調査年度
                            F03_Text_調査年度.Text = Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(3))

                            '開始月
                            If Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(4)) = "" Then
                                F03_Text_開始月.Text = "____/__"
                            Else
                                ' The stored date is parsed with CDate and shown as year and month
                                ' only, e.g. 2005/04/01 is shown as 2005/04. The end month below
                                ' follows the same rule.
                                F03_Text_開始月.Text = Format(CDate(Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(4))), "yyyy/MM")
                            End If

                            '終了月
                            If Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(5)) = "" Then
                                F03_Text_終了月.Text = "____/__"

                            Else
                                F03_Text_終了月.Text = Format(CDate(Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(5))), "yyyy/MM")
                            End If

                            CLS_03_ステージ用_廃棄_Rs.Close()

                        End If
                        ' The sheet number is taken from F07_Combo_sheetnameNO at the same index
                        ' as the visible name, so both combos must list the sheets in the same
                        ' order.
                        CLS_03_ステージ用_廃棄_Rs = CLS_03_ステージ用_廃棄.TT_廃棄シート検索1(F07_Combo_sheetnameNO.Items(F03_Combo_シート名称.SelectedIndex))

                        If Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(0)) = "" Then
                            ' A blank stored impact type falls back to the name of the first item
                            ' in the impact-type combo.
                            F03_Combo_影響種別.Text = F03_Combo_影響種別.Items.Item(0).Name
                        Else
                            F03_Combo_影響種別.Text = Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(0))
                        End If
                        CLS_03_ステージ用_廃棄_Rs.Close()

                        '報告者Text
                        F03_Text_実施者.BackColor = System.Drawing.SystemColors.Window
                        '記入完了日Text
                        F03_Text_記入完了日.BackColor = System.Drawing.SystemColors.Window
                        '報告場所
                        F03_Text_報告場所.BackColor = System.Drawing.SystemColors.Window
                        '調査年度
                        F03_Text_調査年度.BackColor = System.Drawing.SystemColors.Window

                        '開始月
                        F03_Text_開始月.BackColor = System.Drawing.SystemColors.Window
                        '終了月
                        F03_Text_終了月.BackColor = System.Drawing.SystemColors.Window

                        '初期データ再表示
                        CLS_03_ステージ用_廃棄_Rs = CLS_03_ステージ用_廃棄.登録済み廃棄用データ検索(F07_Combo_sheetnameNO.Items(F03_Combo_シート名称.SelectedIndex), Product_Data.Gai_No)

                        '計上ステージ（廃棄）
                        Keijou_ListIndex = CInt(CDbl(Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(0))) - 1)
                        ' The stored stage number is 1-based and the combo index is 0-based, so a
                        ' stored 3 selects index 2. Keijou_ListIndex is given the same value.
                        F03_Combo_計上ステージ.SelectedIndex = CInt(CDbl(Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(0))) - 1)

                        CLS_03_ステージ用_廃棄_Rs.Close()
                        CLS_03_ステージ用_廃棄_Rs = CLS_03_ステージ用_廃棄.TT_廃棄シート_廃棄データ検索(Me.F07_Combo_sheetnameNO.Items(Me.F03_Combo_シート名称.SelectedIndex()), Product_Data.Gai_No)
                        ' The grid keeps two fixed header rows, and data rows start at row 2.
                        F07_Grid_list.Rows.Count = 2

                        '01/10/23[START]品種が登録されてない場合
                        If CLS_03_ステージ用_廃棄_Rs.RecordCount = 0 Then
                            CLS_03_ステージ用_廃棄_Rs.Close()
							F03_Button_SheetDel_廃棄.Enabled = True
                            F03_Button_CADGet_廃棄.Enabled = True

                            ' With no stored rows, the grid gets a single empty data row at index
                            ' 2.
                            F07_Grid_list.Rows.Count = 3
                            '01/10/23[END]
                        Else

                            rowc = 2
                            '行数設定
                            CLS_03_ステージ用_廃棄_Rs.MoveLast()
                            CLS_03_ステージ用_廃棄_Rs.MoveFirst()
                            ' Moving to the last record and back positions the cursor at the first
                            ' record before RecordCount is read. The grid then gets two header
                            ' rows, one row per record and one extra empty row, e.g. 5 records
                            ' give 8 rows.
                            F07_Grid_list.Rows.Count() = CLS_03_ステージ用_廃棄_Rs.RecordCount + 1 + 2

                            Do While CLS_03_ステージ用_廃棄_Rs.EOF = False
                                F07_Grid_list.Row = rowc
                                ' Column 0 shows a 1-based line number, so grid row 2 is numbered
                                ' 1.
                                F07_Grid_list.SetData(rowc, 0, rowc + 1 - 2)
                                ' Column 2 shows the data-category name looked up from field 0. A
                                ' blank or non-numeric code, or a code with no match, leaves the
                                ' cell blank. The GoTo skips only the lookup, and the remaining
                                ' columns are still filled.
                                If Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(0)) = "" Then
                                    TmpCtl = ""
                                    GoTo Next_of_Code
                                End If

                                'データチェック
                                If IsNumeric(CLS_03_ステージ用_廃棄_Rs.Fields(0).Value) = False Then
                                    TmpCtl = ""
                                    GoTo Next_of_Code
                                End If
                                'データ区分
                                Rs_KubunMei = CLS_03_ステージ用_廃棄.TM_データ区分検索1(CLS_03_ステージ用_廃棄_Rs.Fields(0).Value)
                                If Rs_KubunMei.RecordCount = 0 Then
                                    TmpCtl = ""
                                Else
                                    TmpCtl = Null_Check(Rs_KubunMei.Fields(0))
                                End If

                                Rs_KubunMei.Close()
Next_of_Code:
                                F07_Grid_list.SetData(rowc, 2, TmpCtl)
                                '項目
                                F07_Grid_list.SetData(rowc, 3, Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(1)))
                                '小項目
                                F07_Grid_list.SetData(rowc, 4, Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(2)))

                                If Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(5)) = "" Then
                                    F07_Grid_list.SetData(rowc, 6, "")
                                Else
                                    ' Column 6 gets the _StyleStage result for field 5 converted
                                    ' to a number. Column 11 below receives the same _StyleStage
                                    ' result unconverted.
                                    F07_Grid_list.SetData(rowc, 6, CDbl(_StyleStage(CLS_03_ステージ用_廃棄_Rs.Fields(5).Value)))
                                End If

                                F07_Grid_list.SetData(rowc, 7, Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(6)))
                                ' Columns 8 and 9 keep the lookup kind and key from fields 3 and
                                ' 4. BeforeEdit reads them back when column 5 is edited.
                                F07_Grid_list.SetData(rowc, 8, Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(3)))
                                F07_Grid_list.SetData(rowc, 9, Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(4)))

                                '原単位
                                If Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(3)) = "" Then
                                Else

                                    ' The kind in field 3 chooses which master query resolves the
                                    ' key in field 4 into the name shown in column 5: 0 for 原単位, 1
                                    ' for 特性化係数, 2 for インベントリ. A blank kind leaves column 5 unset.
                                    If Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(3)) = 0 Then
                                        '原単位
                                        Rs_KubunMei = CLS_03_ステージ用_廃棄.TM_原単位選択検索1(CLS_03_ステージ用_廃棄_Rs.Fields(4))
                                    ElseIf Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(3)) = 1 Then
                                        '特性化係数
                                        Rs_KubunMei = CLS_03_ステージ用_廃棄.TM_特性化係数選択(CLS_03_ステージ用_廃棄_Rs.Fields(4))
                                    ElseIf Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(3)) = 2 Then
                                        Rs_KubunMei = CLS_03_ステージ用_廃棄.TM_インベントリ(CLS_03_ステージ用_廃棄_Rs.Fields(4))
                                    End If

                                    If Rs_KubunMei.RecordCount = 0 Then
                                    Else
                                        F07_Grid_list.SetData(rowc, 5, Null_Check(Rs_KubunMei.Fields(0)))
                                    End If
                                    Rs_KubunMei.Close()
                                End If

                                F07_Grid_list.SetData(rowc, 10, Null_Check(CLS_03_ステージ用_廃棄_Rs.Fields(7)))
                                '単位
                                F07_Grid_list.SetData(rowc, 11, _StyleStage(CLS_03_ステージ用_廃棄_Rs.Fields(5).Value))
                                rowc = rowc + 1
                                CLS_03_ステージ用_廃棄_Rs.MoveNext()
                            Loop

                            CLS_03_ステージ用_廃棄_Rs.Close()
							F03_Button_SheetDel_廃棄.Enabled = True
                            F03_Button_CADGet_廃棄.Enabled = True
                        End If

						'Grid再表示
                        F07_Grid_list.Redraw = True
                        '更新終了
                        F07_Kousin_Flg_Set(False)
                        F03_Button_UpDate_廃棄.Enabled = False

                        Cursor.Current = System.Windows.Forms.Cursors.Default

                    End If

                    ' After a completed switch, the new-sheet flag is set and the header colours
                    ' are reapplied. Every data row from index 2 to the last is then checked
                    ' before row and column sizes are recalculated.
                    F07_New_Sheet_Flg_Set(True)
                    F07_Title_colos()

                    For c = 2 To F07_Grid_list.Rows.Count - 1 Step 1
                        F07_Grid_Data_Chk_Row(c)
                    Next c
                    F07_Grid_HeightWidth_Set(0, True, -1)
                End If
            End If
        End If
        ' Reached on every path that does not exit early, including when the guard skipped the
        ' reload, so the click flag is left set here.
        F07_Combo_sheetname_Click_Flg = True
        F07_Grid_list.Focus()
        If F07_Grid_list.Rows.Count <> F07_Grid_list.Rows.Fixed Then
            ' Cell (2,2) is the first data row's category column, and it is selected only when the
            ' grid has rows beyond the fixed ones.
            F07_Grid_list.Select(2, 2)
        End If
    End Sub

	Private Sub F03_Combo_SheetName_廃棄_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Enter

		' Records the name and index shown when the combo gains focus. SelectedIndexChanged
		' compares against the index, and Leave passes the name on as the previous name.
		Sentaku_Meisyou = F03_Combo_シート名称.Text
		Sentaku_ListIndex = F03_Combo_シート名称.SelectedIndex

	End Sub

    ''' <summary>
    ''' On leaving the combo, G_Sheet_Name_Change receives both combos, the name recorded on Enter,
    ''' the sheet-name length limit and the product number. Its return value becomes the stored
    ''' selected index.
    ''' </summary>
    Private Sub F03_Combo_SheetName_廃棄_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Leave

        'シート変更関数(１次処理)
        Sentaku_ListIndex = CLS_03_ステージ用_廃棄.G_Sheet_Name_Change(5, _
                                                        F03_Combo_シート名称, _
                                                        F07_Combo_sheetnameNO, _
                                                        Sentaku_Meisyou, _
                                                        Publication.EcoItemInfo.G_Site_Len.Title.Sheet_Name, _
                                                        Product_Data.Gai_No)

	End Sub

	''' <summary>
	''' Discards pending edits by reloading the whole view through F03_ステージ用廃棄_Load. If edits are
	''' pending the user must confirm first, and any answer other than Yes keeps the edits and the
	''' update flag as they are.
	''' </summary>
	Private Sub F03_Button_Cancel_廃棄_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_Cancel_廃棄.Click
        Dim result As Integer

        'データ更新中？
        If F07_Kousin_Flg_Get() = True Then
            result = Publication.EMsg.Eco_MsgBox_Que(Me, "入力途中のデータが消えます。宜しいですか？")
            If result = MsgBoxResult.Yes Then
                '更新終了
                F07_Kousin_Flg_Set(False)
                F03_Button_UpDate_廃棄.Enabled = False
                F03_ステージ用廃棄_Load()
            Else
                Exit Sub
            End If
        Else
            F03_ステージ用廃棄_Load()
        End If
	End Sub


    ''' <summary>ＣＡＤデータのギャザリング</summary>
    Private Sub F03_Button_CADGet_廃棄_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles F03_Button_CADGet_廃棄.Click
        ' The gathering itself is left to whatever handles GetCsvData.
        RaiseEvent GetCsvData()
    End Sub

    ''' <summary>
    '''   ・シートを追加するボタンをクリックした際に呼ばれるイベント処理。
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub F03_Button_SheetAdd_廃棄_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetAdd_廃棄.Click
        ' Adding is refused once the combo already lists 1000 sheets, or while edits are pending.
        ' Otherwise the update flag is cleared and SheetAdd is raised, so the sheet is created by
        ' the event's handler.
        Dim i As Integer
        Dim flag As Boolean = True
        Dim NewSheetName As String

        '■シートの制限数を超えてないかチェック
        If F03_Combo_シート名称.Items.Count >= 1000 Then
            '上限を超過
            Publication.EMsg.Eco_MsgBox_Cri("シート名称最大数オーバー")
            Exit Sub

        End If

        '新規シート追加
        If F07_Kousin_Flg_Get() = True Then
            i = Publication.EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、シートの追加が出来ません。" & Chr(13) & _
                "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
            Exit Sub
        End If

        '更新終了
        F07_Kousin_Flg_Set(False)
        F03_Button_UpDate_廃棄.Enabled = False

        RaiseEvent SheetAdd(NewSheetName)

    End Sub

    ''' <summary>
    '''   解説入力フォームオープン
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub F03_Button_GuideIns_廃棄_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_GuideIns_廃棄.Click

        ' The dialog receives Product_Data before it opens, and its Product_Data is assigned back
        ' after it closes, so changes made in the dialog reach this view.
        Dim LoadF02_製品解説 As F02_解説入力
        Try
            LoadF02_製品解説 = New F02_解説入力(Me.Name, Nothing)
            LoadF02_製品解説.Product_Data = Product_Data

            LoadF02_製品解説.ShowDialog(Me)

            Product_Data = LoadF02_製品解説.Product_Data
            LoadF02_製品解説.Dispose()

        Catch ex As Exception
            ' Any exception is shown in full, and then Application.ExitThread ends the current
            ' thread's message loop.
            Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
            System.Windows.Forms.Application.ExitThread()

        End Try

    End Sub

    Private Sub F07_Grid_list_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F07_Grid_list.BeforeEdit
        ' A set mouse_cliks flag cancels exactly one edit and is then reset.
        If mouse_cliks Then
            mouse_cliks = False
            eventArgs.Cancel = True
            Exit Sub
        End If

        ' The combo list is cleared first, so columns without a list do not inherit the list from
        ' a previous edit.
        F07_Grid_list.ComboList = ""

        If eventArgs.Col = 2 Then
            ' For each editable column, the current cell value is saved before editing starts.
            ' Text columns 3, 4 and 7 share the tb1 editor, with a maximum length set per column.
            F07_Grid_list.ComboList = G_Butsu_DataKubun_List
            G_BeforeEdit_DataKubun = F07_Grid_list.GetData(eventArgs.Row, 2)
        ElseIf eventArgs.Col = 3 Then
            G_BeforeEdit_Data = F07_Grid_list.GetData(eventArgs.Row, 3)
            tb1.MaxLength = Publication.EcoItemInfo.G_Stage_Len.Data.DaiKoumoku
            F07_Grid_list.Cols(eventArgs.Col).Editor = tb1

        ElseIf eventArgs.Col = 4 Then
            G_BeforeEdit_Data = F07_Grid_list.GetData(eventArgs.Row, 4)
            tb1.MaxLength = Publication.EcoItemInfo.G_Stage_Len.Data.ChuKoumoku
            F07_Grid_list.Cols(eventArgs.Col).Editor = tb1

        ElseIf eventArgs.Col = 5 Then
            ' For the name column, the kind from column 8 and the key from column 9 are remembered
            ' along with the name. This matches where the sheet loader stores them.
            G_BeforeEdit_Meisyou = ""
            G_BeforeEdit_MeisyouKubun = ""
            G_BeforeEdit_MeisyouKey = ""
            G_BeforeEdit_Meisyou = F07_Grid_list.GetData(eventArgs.Row, 5)
            G_BeforeEdit_MeisyouKubun = F07_Grid_list.GetData(eventArgs.Row, 8)
            G_BeforeEdit_MeisyouKey = F07_Grid_list.GetData(eventArgs.Row, 9)
            F07_Grid_list.ComboList = G_Butsu_Gentani_List
        ElseIf eventArgs.Col = 6 Then
            ' Column 6 uses the tb2 editor with the IME switched off, so typed input bypasses
            ' Japanese conversion.
            F07_Grid_list.ImeMode() = ImeMode.Off
            F07_Grid_list.Cols(eventArgs.Col).Editor = tb2
            G_BeforeEdit_Data = F07_Grid_list.GetData(eventArgs.Row, 6)

        ElseIf eventArgs.Col = 7 Then
            G_BeforeEdit_Data = F07_Grid_list.GetData(eventArgs.Row, 7)
            tb1.MaxLength = Publication.EcoItemInfo.G_Stage_Len.Data.Kobetsu
            F07_Grid_list.Cols(eventArgs.Col).Editor = tb1
        End If

    End Sub

    Private Sub F07_Grid_list_ChangeEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F07_Grid_list.ChangeEdit
        If F07_Grid_list.Col = 5 Then
            If F07_Grid_list.Editor.Text <> F07_Grid_list.GetData(F07_Grid_list.Row, F07_Grid_list.Col) Then
            End If
        End If

    End Sub

End Class
