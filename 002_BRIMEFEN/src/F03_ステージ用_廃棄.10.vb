' Edits the disposal-stage sheet for the current product. It fills the lookup combos from
' recordsets, keeps an editable grid whose rows 0 and 1 are headers and whose data starts at row
' 2, and saves the summary and sheet rows back through CLS_03_ステージ用_廃棄. Each hidden combo
' (F07_Combo_keijou_NO, F07_Combo_sheetnameNO) runs in step with a visible one (F03_Combo_計上ステージ,
' F03_Combo_シート名称), so a key is read at the visible combo's index. Edits set the flag through
' F07_Kousin_Flg_Set(True) and enable the update button, and the save path only runs while
' F07_Kousin_Flg_Get returns True. After each save or sheet delete, the calculation and Excel
' flags are reset for the product.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Partial Public Class F03_ステージ用_廃棄
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Wired by AddHandler in the load function rather than by Handles, because tb2 is created at
    ''' run time; all key checking is delegated to Text_Double_Item_Check_KeyPress.
    ''' </summary>
    Private Sub tb2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Call Text_Double_Item_Check_KeyPress(sender, e)
    End Sub


    ''' <summary>
    ''' Resets the control to a state where no sheet is chosen and fills every lookup combo. The
    ''' return value is never assigned, so callers get Nothing.
    ''' </summary>
    Public Function F03_ステージ用廃棄_Load() As Object

        Dim Index As Integer
        Dim Max_Index As Integer
        Dim MojiSuu As Short


        Dim NucName As String

        Dim RS As New ADODB.Recordset

        Dim ComboDate As ComboDate保持()

        ' A new instance on each load drops any state the previous one held.
        CLS_03_ステージ用_廃棄 = New C03_ステージ用_廃棄
        mouse_cliks = False
        '初期設定
        tb1 = New System.Windows.Forms.TextBox
        tb1.AutoSize = False
        tb1.BorderStyle = 0

        tb2 = New System.Windows.Forms.TextBox
        tb2.MaxLength = 15
        tb2.ImeMode = 3
        tb2.AutoSize = False
        tb2.BorderStyle = 0
        AddHandler tb2.KeyPress, AddressOf tb2_KeyPress
        Grid_Color = New C03_Grid_Color
        CLS_03_グリット属性 = New C03_内訳データ入力_グリット
        F07_Combo_sheetnameNO = New System.Windows.Forms.ComboBox
        F07_Combo_keijou_NO = New System.Windows.Forms.ComboBox
        F07_Text_Hidden = New System.Windows.Forms.TextBox
        F07_Text_item = New System.Windows.Forms.TextBox
        F07_List_ListKey = New System.Windows.Forms.ListBox
        F07_List_ListKubun = New System.Windows.Forms.ListBox
        F07_List_item = New System.Windows.Forms.ListBox
        Call F07_Grid_SizeSet()

        F07_Combo_sheetname_Click_Flg = True

        F03_Combo_シート名称.Text = ""


        ' Every edit button starts disabled and is only enabled by later handlers.
        F03_Combo_計上ステージ.Enabled = False
        F03_Button_計上ステージ.Enabled = False
        F03_Button_SheetDel_廃棄.Enabled = False
        F03_Button_CADGet_廃棄.Enabled = False
        F03_Button_UpDate_廃棄.Enabled = False
        F03_Button_LineIns_廃棄.Enabled = False
        F03_Button_LineDel_廃棄.Enabled = False


        F03_Label_製品分類.Text = Product_Data.bunrui_J
        F03_Label_製品型式.Text = Product_Data.katashiki_J

        MojiSuu = 0
        NucName = ""


        ' -1 marks "nothing selected" for these indexes; the row-insert and row-delete handlers
        ' test Sentaku_Row against -1.
        Bukumi_Index = -1
        Sentaku_Row = -1
        Sentaku_ListIndex = -1

        ' Field 0 (key) goes to the hidden combo and field 1 (label) to the visible one in the
        ' same loop, so both lists share positions; e.g. choosing visible item 2 makes
        ' F07_Update_Func send F07_Combo_keijou_NO.Items(2).
        RS = CLS_03_ステージ用_廃棄.TM_計上ステージ検索()
        F07_Combo_keijou_NO.Items.Clear()
        F03_Combo_計上ステージ.Items.Clear()

        Do Until RS.EOF
            F07_Combo_keijou_NO.Items.Add(Null_Check(RS.Fields(0)))
            F03_Combo_計上ステージ.Items.Add(Null_Check(RS.Fields(1)))
            RS.MoveNext()
        Loop
        RS.Close()

        '影響種別情報

        ComboDate = CLS_03_ステージ用_廃棄.TM_影響種別検索
        F03_Combo_影響種別.Items.Clear()
        ' When the lookup returns Nothing, the combo is left empty and disabled instead of holding
        ' stale items.
        If IsNothing(ComboDate) Then
            F03_Combo_影響種別.Enabled = False
            F03_Combo_影響種別.SelectedIndex = -1

        Else

            F03_Combo_影響種別.Enabled = True
            F03_Combo_影響種別.Items.AddRange(ComboDate)

        End If


        RS = CLS_03_ステージ用_廃棄.TT_部組管理検索(Product_Data.Gai_No)
        ' An empty recordset gives -1 here and skips the block, leaving the combo untouched.
        Max_Index = RS.RecordCount - 1
        If Max_Index > -1 Then

            Dim BugmiName() As String
            ' The combo text is taken from the second backslash-separated segment, e.g. "X\Y\Z"
            ' shows "Y", so Product_Data.Bukumi needs at least one backslash whenever records
            ' exist.
            BugmiName = VB.Split(Product_Data.Bukumi, "\")
            ' The array used for the impact-type combo is resized and refilled for this combo.
            ReDim ComboDate(Max_Index)
            For Index = 0 To Max_Index
                ComboDate(Index) = New ComboDate保持
                ComboDate(Index).Name = Null_Check(RS.Fields(0))
                ComboDate(Index).Value = Null_Check(RS.Fields(1))
                RS.MoveNext()
            Next
            F03_Combo_部組名称.Items.Clear()
            F03_Combo_部組名称.Items.AddRange(ComboDate)
            F03_Combo_部組名称.Text = BugmiName(1)
        End If
        RS.Close()

        ' Cleared last so the freshly loaded form counts as unmodified and the update button stays
        ' off.
        F07_Kousin_Flg_Set(False)
        F03_Button_UpDate_廃棄.Enabled = False

        F03_Text_実施者.MaxLength = EcoItemInfo.G_Stage_Len.Title.Jisshi
        F03_Text_記入完了日.MaxLength = EcoItemInfo.G_Stage_Len.Title.Kinyu_Kan
        F03_Text_報告場所.MaxLength = EcoItemInfo.G_Stage_Len.Title.Houkoku
        F03_Text_調査年度.MaxLength = EcoItemInfo.G_Stage_Len.Title.Chousa
        F03_Text_開始月.MaxLength = EcoItemInfo.G_Stage_Len.Title.Kaishi
        F03_Text_終了月.MaxLength = EcoItemInfo.G_Stage_Len.Title.Syuryo

        ' These shared selection values restart at -1 / False for the new form.
        G_Shift_Start_Row = -1
        G_Select_Col = -1
        G_Etc_Flg = False

        F07_Grid_list.Redraw = True
    End Function

    ''' <summary>
    ''' Selects every data row, skipping the two header rows; with only the headers present the loop
    ''' never runs and the insert and delete buttons keep their current state.
    ''' </summary>
    Private Sub F03_Button_LineChk_廃棄_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineChk_廃棄.Click
        Dim row As Integer
        Dim Grid_Chk_Flg As Boolean = False


        ''先頭行見出し以外をすべて選択
        For row = 2 To F07_Grid_list.Rows.Count - 1
            F07_Grid_list.Rows(row).Selected = True
            Grid_Chk_Flg = True
        Next

        If Grid_Chk_Flg = True Then
            F03_Button_LineIns_廃棄.Enabled = True
            F03_Button_LineDel_廃棄.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Needs two confirmations before anything is removed.
    ''' </summary>
    Private Sub F03_Button_SheetDel_廃棄_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetDel_廃棄.Click

        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "名称[" & F03_Combo_シート名称.Text & "]のデータを削除します。") = MsgBoxResult.Ok Then

            If EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？") = DialogResult.Yes Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Captured before F07_Sheet_Del_Func, which clears the combo text, so the raised
                ' event still receives the deleted name.
                Dim Del_Sheet_Name As String = F03_Combo_シート名称.Text
                Call F07_Sheet_Del_Func()
                F07_Kousin_Flg_Set(False)
                F03_Button_UpDate_廃棄.Enabled = False

                ' Same flag reset as after an update; the shared calculated-product number is
                ' cleared only when it points at this product.
                CLS_03_ステージ用_廃棄.Keisan_Flg_Change(1, Product_Data.Gai_No)
                CLS_03_ステージ用_廃棄.Excel_Flg_Change(0, Product_Data.Gai_No)

                If EcoSysInfo.G_Keisan_Seihin_NO = CShort(Product_Data.Gai_No) Then
                    EcoSysInfo.G_Keisan_Seihin_NO = -1
                End If
                RaiseEvent SheetDelete(Del_Sheet_Name)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 5 holds the name, with its kind and key in columns 8 and 9; column 6 is refilled from
    ''' column 11.
    ''' </summary>
    Private Sub F07_Grid_list_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F07_Grid_list.AfterEdit
        Dim Comboary() As String
        Dim Combokey As String
        Dim i As Integer
        Dim Flg As Boolean

        If eventArgs.Col = 5 Then
            ' Picking "(その他)" restores the name, kind and key saved before the edit, then raises
            ' the event that opens the name/unit selector on this grid.
            If F07_Grid_list.GetData(eventArgs.Row, eventArgs.Col) = "(その他)" Then
                F07_Grid_list.SetData(eventArgs.Row, eventArgs.Col, G_BeforeEdit_Meisyou)
                F07_Grid_list.SetData(eventArgs.Row, 8, G_BeforeEdit_MeisyouKubun)
                F07_Grid_list.SetData(eventArgs.Row, 9, G_BeforeEdit_MeisyouKey)

                RaiseEvent f14_名称単位選択入力("ステージ用", F07_Grid_list)
            ElseIf F07_Grid_list.GetData(eventArgs.Row, eventArgs.Col) = "" Then
                Flg = False
                Combokey = F07_Grid_list.ComboList
                Comboary = Combokey.Split(CChar("|"))
                For i = 0 To Comboary.Length - 1
                    If Comboary(i) = G_BeforeEdit_Meisyou Then
                        Flg = True
                        Exit For
                    End If
                Next i
                If Flg = False Then
                    F07_Grid_list.SetData(eventArgs.Row, eventArgs.Col, G_BeforeEdit_Meisyou)
                End If
            End If
            F07_Text_Hidden.Visible = False
        ElseIf eventArgs.Col = 6 Then

            ' Shows the value in scientific form, taken by Val from column 11; e.g. "1234" there
            ' becomes 1.234E+03.
            F07_Grid_list.Cols(6).Format = "0.000E+00"
            F07_Grid_list.SetData(eventArgs.Row, 6, Val(F07_Grid_list.GetData(eventArgs.Row, 11)))


        End If

        ' After any edit, the row layout is refreshed, the edited row is checked and the rows are
        ' renumbered.
        Call F07_Grid_HeightWidth_Set(0, False, -1)
        Call F07_Grid_Data_Chk_Row(eventArgs.Row)
        Call F07_Numbered()


        ' A pending request from elsewhere to scroll to the last row is served once, then cleared.
        If TopRow_Chg_Flg = True Then
            F07_Grid_list.TopRow = F07_Grid_list.Rows.Count - 1
            TopRow_Chg_Flg = False
        End If
        ' Column 7 is wrapped and the row height fitted using 26.
        fnSetWordwrap(CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid), eventArgs.Row, 7)
        fnAutoRowHeight(CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid), eventArgs.Row, 26)

    End Sub

    ''' <summary>
    ''' Scrolling is refused while a cell editor is open, so the editor stays over its cell.
    ''' </summary>
    Private Sub F07_Grid_list_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F07_Grid_list.BeforeScroll
        If F07_Grid_list.Editor IsNot Nothing Then
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Gridの列の幅変更のイベント
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub F07_Grid_list_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs)

        ' The first three columns keep a fixed width, and no column can be resized while a cell is
        ' being edited.
        If eventArgs.Col = 0 Or eventArgs.Col = 1 Or eventArgs.Col = 2 Then
            eventArgs.Cancel = True

        End If

        If F07_Grid_list.Editor IsNot Nothing Then
            eventArgs.Cancel = True
        End If

    End Sub


    Private Sub F03_Button_LineIns_廃棄_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineIns_廃棄.Click

        ' A result of -1 is treated as no selection within data rows 2 to the last row.
        Sentaku_Row = CLS_03_ステージ用_廃棄.G_Grid_IsSelected_All(F07_Grid_list, 2, F07_Grid_list.Rows.Count - 1)

        If Sentaku_Row = -1 Then
            EMsg.Eco_MsgBox_Cri("挿入する行を選択して下さい。")
            Exit Sub
        End If

        ' The check is made before inserting, so a grid with 10000 rows still accepts one more
        ' (10001); at 10001 rows the insert is refused.
        If 10000 < F07_Grid_list.Rows.Count Then
            EMsg.Eco_MsgBox_Cri("行最大数エラー")
            Exit Sub
        End If


        F07_Grid_list.Redraw = False
        F07_Grid_list.Row = Sentaku_Row
        F07_Grid_list.Rows(Sentaku_Row).Selected = False
        ' The blank row goes in at the selected index, pushing the selected row down, and the
        ' selection moves to the new row.
        F07_Grid_list.AddItem("", Sentaku_Row)
        F07_Grid_list.Rows(Sentaku_Row).Selected = True
        Call F07_Numbered()
        Call F07_Grid_HeightWidth_Set(0, False, -1)
        Call F07_Grid_Data_Chk_Row(Sentaku_Row)
        F07_Grid_list.Redraw = True

    End Sub

    ''' <summary>
    ''' 更新ボタン押下のsub
    ''' </summary>
    ''' <param name="Sheet_NO">シート番号</param>
    ''' <param name="Sheet_Name">シート名</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Function F07_Update_Func(ByRef Sheet_NO As Short, ByRef Sheet_Name As String) As Object

        Dim RS As New ADODB.Recordset
        Dim Flg As Integer
        Dim Flg2 As Integer
        Dim Index As Integer


        Flg = 1
        Flg2 = 1

        ' Flg is 1 or 0 for whether the title fields pass F07_Title_colos, and Flg2 is 1 or 0 for
        ' the rows; both are passed on to storage.
        If Not F07_Title_colos() Then
            Flg = 0
        End If

        ' The loop does not stop at the first failure, so F07_Grid_Data_Chk_Row runs on every data
        ' row.
        For Index = 2 To F07_Grid_list.Rows.Count - 1
            If Not F07_Grid_Data_Chk_Row(Index) Then


                Flg2 = 0
            End If
        Next

        ' Fewer than 3 rows means only the two header rows, which counts as invalid.
        If F07_Grid_list.Rows.Count < 3 Then
            Flg2 = 0
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        RS = CLS_03_ステージ用_廃棄.TT_ステージ用内訳概要cunt(Product_Data.Gai_No)
        ' A count of 0 means no summary record exists yet for this product, so it is inserted;
        ' otherwise it is updated.
        If RS.Fields(0).Value = 0 Then
            Call CLS_03_ステージ用_廃棄.TT_ステージ用内訳概要追加(Flg, Me)
        Else
            Call CLS_03_ステージ用_廃棄.TT_ステージ用内訳概要更新(Flg, Me)
        End If

        RS.Close()


        ' A sheet number of -1 saves only the summary and skips every sheet write.
        If Sheet_NO <> -1 Then

            Call CLS_03_ステージ用_廃棄.TT_廃棄シートテーブル更新(F07_Combo_keijou_NO.Items(F03_Combo_計上ステージ.SelectedIndex), Sheet_Name, Sheet_NO, Flg2, Me)
            ' The sheet's stored rows are deleted first and then rewritten from the grid, so the
            ' saved rows always match the grid's current state.
            Call CLS_03_ステージ用_廃棄.TT_廃棄シート_廃棄データ削除(Sheet_NO)
            Call CLS_03_ステージ用_廃棄.TT_廃棄シート_廃棄データ追加(Sheet_NO, Me)

        End If



        ' Once saved, the form counts as unmodified, and the calculation and Excel flags are reset
        ' as after a sheet delete.
        F07_Kousin_Flg_Set(False)
        F03_Button_UpDate_廃棄.Enabled = False

        CLS_03_ステージ用_廃棄.Keisan_Flg_Change(1, Product_Data.Gai_No)
        CLS_03_ステージ用_廃棄.Excel_Flg_Change(0, Product_Data.Gai_No)

        If EcoSysInfo.G_Keisan_Seihin_NO = CShort(Product_Data.Gai_No) Then
            EcoSysInfo.G_Keisan_Seihin_NO = -1
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Function

    ''' <summary>
    ''' シート削除ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Function F07_Sheet_Del_Func()


        CLS_03_ステージ用_廃棄.TT_廃棄シート削除(F07_Combo_sheetnameNO.Items(Sentaku_ListIndex))

        CLS_03_ステージ用_廃棄.TT_廃棄シート_廃棄データ削除(F07_Combo_sheetnameNO.Items(Sentaku_ListIndex))

        ' Removing at the same index in the hidden and visible combos keeps their positions in
        ' step.
        F07_Combo_sheetnameNO.Items.RemoveAt(Sentaku_ListIndex) 'コンボからデータを削除する
        F03_Combo_シート名称.Items.RemoveAt(Sentaku_ListIndex)
        F07_Grid_list.Rows.Count = 2
        F03_Combo_シート名称.Text = ""
        F03_Button_UpDate_廃棄.Enabled = False

        F07_Kousin_Flg_Set(False)

        ' Sentaku_ListIndex is reset to -1 in both branches before any reselection.
        If F03_Combo_シート名称.Items.Count <> 0 Then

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
            F03_Combo_計上ステージ.Enabled = False
            F03_Combo_計上ステージ.SelectedIndex = -1
            F03_Button_計上ステージ.Enabled = False
            F03_Combo_影響種別.Enabled = False
            F03_Combo_影響種別.SelectedIndex = -1

            F03_Button_SheetDel_廃棄.Enabled = False
            F03_Button_CADGet_廃棄.Enabled = False

        End If

    End Function


    ''' <summary>
    ''' 行削除開始時に実行。行選択をし、なにも選択されていなかったら、エラー表示をする。
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Sub F03_Button_LineDel_廃棄_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineDel_廃棄.Click

        ' When the row found is the grid's last row, nothing is deleted; this handler never
        ' removes the last row.
        Sentaku_Row = CLS_03_ステージ用_廃棄.G_Grid_IsSelected_All(F07_Grid_list, 2, F07_Grid_list.Rows.Count - 1)

        If Sentaku_Row = F07_Grid_list.Rows.Count - 1 Then
            Exit Sub
        End If

        If Sentaku_Row = -1 Then
            EMsg.Eco_MsgBox_Cri("削除する行を選択して下さい。")
            Exit Sub
        End If

        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？") = MsgBoxResult.Ok Then
            F07_Grid_list.Redraw = False
            ' Each pass removes one row and asks for the selection again, so row indexes shifted
            ' by RemoveItem are read fresh. The loop ends when nothing is selected or only the
            ' last row is found.
            Do

                Sentaku_Row = CLS_03_ステージ用_廃棄.G_Grid_IsSelected_All(F07_Grid_list, 2, F07_Grid_list.Rows.Count - 1)

                If Sentaku_Row = -1 OrElse Sentaku_Row = F07_Grid_list.Rows.Count - 1 Then
                    Exit Do
                End If
                F07_Grid_list.Row = Sentaku_Row
                If F07_Grid_list.Row = F07_Grid_list.Rows.Count - 1 Then
                    Exit Do
                End If
                F07_Grid_list.Row = Sentaku_Row
                F07_Grid_list.Row = Sentaku_Row
                F07_Grid_list.RemoveItem(F07_Grid_list.Row)
            Loop
            ' Renumbering runs once after all removals, then the sheet is marked as modified.
            F07_Numbered()
            F07_Kousin_Flg_Set(True)
            F03_Button_UpDate_廃棄.Enabled = True

            F07_Grid_list.Redraw = True
        End If
    End Sub

    ''' <summary>
    ''' 内訳概要情報と廃棄物見積集計CADデータを更新します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub F03_Button_UpDate_廃棄_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles F03_Button_UpDate_廃棄.Click
        Dim row As Integer


        ' Nothing is saved unless the modified flag is set and the user confirms.
        If F07_Kousin_Flg_Get() = True Then
            If EMsg.Eco_MsgBox_Que(Me, "更新します。よろしいですか？") = DialogResult.Yes Then

                ' ScreenLock(False) and ScreenLock(True) bracket the save; the second event is
                ' raised even when the update throws.
                RaiseEvent ScreenLock(False)
                Try


                ' The sheet number is read from the hidden combo at the visible combo's index and
                ' converted with CShort.
                Call F07_Update_Func(CShort(F07_Combo_sheetnameNO.Items(F03_Combo_シート名称.SelectedIndex)), F03_Combo_シート名称.Text)
                ' Rows are re-wrapped and re-fitted after the save, matching the per-row layout
                ' done in AfterEdit.
                For row = 2 To F07_Grid_list.Rows.Count - 1
                    fnSetWordwrap(F07_Grid_list, row, 7)
                    fnAutoRowHeight(F07_Grid_list, row, 26)
                Next

                Finally
                RaiseEvent ScreenLock(True)
                End Try

                ' Lies outside the Try, so an exception from the save skips this success message.
                EMsg.Eco_MsgBox_Inf(Me, "更新しました。")
            End If
        End If
    End Sub


    Private Sub F07_Combo_keijou_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_計上ステージ.SelectedIndexChanged
        ' Keijou_ListIndex holds the last accepted stage index, so a repeat of the same index does
        ' not mark the form as modified.
        If Keijou_ListIndex <> F03_Combo_計上ステージ.SelectedIndex Then
            F07_Kousin_Flg_Set(True)
            Keijou_ListIndex = F03_Combo_計上ステージ.SelectedIndex
            F03_Button_UpDate_廃棄.Enabled = True
        End If
    End Sub


    Private Sub F03_Combo_影響_廃棄_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_影響種別.SelectedIndexChanged


        ' The old index is taken on MouseDown and after each change, so a change made without a
        ' mouse press is compared against the value shown before it.
        If F03_Combo_影響種別.SelectedIndex = F03_Combo_影響_old_SelectedIndex Then
            ' An unchanged index leaves the modified flag alone.
            Exit Sub
        End If
        F03_Combo_影響_old_SelectedIndex = F03_Combo_影響種別.SelectedIndex


        F07_Kousin_Flg_Set(True)

        F03_Button_UpDate_廃棄.Enabled = True

    End Sub

    Private Sub F03_Combo_影響_廃棄_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Combo_影響種別.MouseDown

        ' Records the index before a mouse-driven change so the change handler can compare against
        ' it.
        F03_Combo_影響_old_SelectedIndex = F03_Combo_影響種別.SelectedIndex

    End Sub




End Class
