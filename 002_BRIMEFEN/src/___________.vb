' Hosts the recycle-stage entry screen: a grid of detail rows plus title fields and combo boxes,
' all read from and written to the database through the CLS_03_ステージ用_リサイクル instance created at
' load. The load routine fills the combos from recordsets and leaves the editing buttons disabled.
' Grid edits, row inserts and deletes and combo changes raise a shared modified flag through
' F08_Kousin_Flg_Set and enable the update button. F08_Update_Func validates the input and writes
' the summary and sheet tables, then clears the flag. Sheet deletion relies on Sentaku_ListIndex,
' which is captured when the sheet-name combo gains focus.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class F03_ステージ用_リサイクル
	Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Must run before any other handler here, because it creates the class instance that every
    ''' database call in this control goes through.
    ''' </summary>
    Public Sub F03_ステージ用リサイクル_Load()

        Dim Load_flg As Short
        Dim Load_Sheetname As String

        Dim rs As ADODB.Recordset 'ADODBレコードセットの定義

        Dim i As Integer

        Dim ComboData() As ComboDate保持

        rs = New ADODB.Recordset
        ' Every query and update in this control goes through this instance, so replacing it here
        ' discards any state the previous instance held.
        CLS_03_ステージ用_リサイクル = New C03_ステージ用_リサイクル 'クラスのインスタンスを作成
        tb1 = New TextBox
        tb1.AutoSize = 0
        tb1.BorderStyle = BorderStyle.None

        ' tb2 accepts at most 15 characters, and with IME disabled each key arrives as a plain key
        ' press that tb2_KeyPress can filter.
        tb2 = New TextBox
        tb2.MaxLength = 15
        tb2.AutoSize = 0
        tb2.BorderStyle = BorderStyle.None
        tb2.ImeMode = System.Windows.Forms.ImeMode.Disable
        AddHandler tb2.KeyPress, AddressOf tb2_KeyPress

        F08_Combo_sheetnameNO = New ComboBox
        F08_Combo_keijou_NO = New ComboBox

        F08_List_ListKubun = New ListBox
        F08_List_ListKey = New ListBox

        ''Grid色設定
        Grid_Color = New C03_Grid_Color

        ''グリッド設定
        CLS_03_グリット属性 = New C03_内訳データ入力_グリット
        F08_Grid_SizeSet()
        F08_Combo_sheetname_Click_Flg = True

        F03_Combo_シート名称.Text = ""
        ' Editing buttons start disabled; in this file only the select-all handler and edit
        ' handlers later enable the line and update buttons.
        F03_Combo_計上ステージ.Enabled = False
        F03_Button_SheetDel_リサイクル.Enabled = False
        F03_Button_CADGet_リサイクル.Enabled = False
        F03_Button_計上ステージ.Enabled = False
        F03_Button_UpDate_リサイクル.Enabled = False
        F03_Button_LineIns_リサイクル.Enabled = False
        F03_Button_LineDel_リサイクル.Enabled = False

        'データ確認用
        Load_flg = 0
        Load_Sheetname = ""

        '製品情報の部組の値に基づいて、部組テーブルから部組名称を探して、表示
        F03_Label_製品分類.Text = Product_Data.bunrui_J
        F03_Label_製品型式.Text = Product_Data.katashiki_J

        ' A value of -1 means nothing is selected; Sentaku_ListIndex must be set to a real index
        ' before F08_Sheet_Del_Func runs.
        Bukumi_Index = -1
        Sentaku_Row = -1
        Sentaku_ListIndex = -1

        '計上ステージのデータ検索
        rs = CLS_03_ステージ用_リサイクル.TM_計上ステージ検索()
        F08_Combo_keijou_NO.Items.Clear()
        F03_Combo_計上ステージ.Items.Clear()
        ' Two parallel lists are filled: the hidden combo gets field 0 and the visible one field 1
        ' at the same index, so the visible SelectedIndex later picks the matching stage number.
        While rs.EOF = False
            F08_Combo_keijou_NO.Items.Add(Null_Check(rs.Fields(0)))
            F03_Combo_計上ステージ.Items.Add(Null_Check(rs.Fields(1)))

            rs.MoveNext()
        End While
        rs.Close()

        '影響種別のデータ検索
        ComboData = CLS_03_ステージ用_リサイクル.TM_影響種別検索
        F03_Combo_影響種別.Items.Clear()
        ' When the query returns Nothing, the impact-type combo stays empty and disabled, with no
        ' selection.
        If IsNothing(ComboData) Then
            F03_Combo_影響種別.Enabled = False
            F03_Combo_影響種別.SelectedIndex = -1
        Else
            F03_Combo_影響種別.Enabled = True
            F03_Combo_影響種別.Items.AddRange(ComboData)
        End If

        '部組データ検索
        rs = CLS_03_ステージ用_リサイクル.TT_部組管理検索(Product_Data.Gai_No)
        Dim Bukumi_Name() As String
        ' Upper array bound taken from the record count, e.g. 3 records give 2 and indices 0..2; 0
        ' records give -1 and the block is skipped, and so does an unknown count of -1, which
        ' gives -2.
        Dim Bukumi_Count As Integer = rs.RecordCount - 1
        If Bukumi_Count > -1 Then
            ' Bukumi is split on backslashes and the second segment is shown, e.g. "A\B" shows
            ' "B"; the value needs at least one backslash or index 1 does not exist.
            Bukumi_Name = Split(Product_Data.Bukumi, "\")
            ReDim ComboData(Bukumi_Count)
            For i = 0 To Bukumi_Count
                ComboData(i) = New ComboDate保持
                ComboData(i).Name = Null_Check(rs.Fields(0))
                ComboData(i).Value = Null_Check(rs.Fields(1))
                rs.MoveNext()
            Next i

            F03_Combo_部組名称.Items.Clear()
            F03_Combo_部組名称.Items.AddRange(ComboData)

            F03_Combo_部組名称.Text = Bukumi_Name(1)
        End If

        rs.Close()

        ' A freshly loaded screen counts as unmodified, so the update button stays off.
        F08_Kousin_Flg_Set(False)
        F03_Button_UpDate_リサイクル.Enabled = False

        'テキストボックスの最大文字数
        F03_Text_実施者.MaxLength = EcoItemInfo.G_Stage_Len.Title.Jisshi
        F03_Text_記入完了日.MaxLength = EcoItemInfo.G_Stage_Len.Title.Kinyu_Kan
        F03_Text_報告場所.MaxLength = EcoItemInfo.G_Stage_Len.Title.Houkoku
        F03_Text_調査年度.MaxLength = EcoItemInfo.G_Stage_Len.Title.Chousa
        F03_Text_開始月.MaxLength = EcoItemInfo.G_Stage_Len.Title.Kaishi
        F03_Text_終了月.MaxLength = EcoItemInfo.G_Stage_Len.Title.Syuryo

        If Load_flg <> 0 Then

            If Load_Sheetname = "" Then
                EMsg.Eco_MsgBox_Exc(Me, "各ステージ画面共通のタイトル部のデータが未入力です。")
            Else
                EMsg.Eco_MsgBox_Exc(Me, "データ入力途中のシートが存在します。" & vbCrLf & vbCrLf _
                                           & "【シート名称】" & vbCrLf & Load_Sheetname)
            End If

        End If

        ' Resets the shared grid selection state to "none" before the grid is shown.
        G_Shift_Start_Row = -1
        G_Select_Col = -1
        G_Etc_Flg = False


        ' Turns grid painting back on so the control displays after setup.
        F08_Grid_list.Redraw = True


    End Sub

    ''' <summary>
    ''' Hands every key press in tb2 to the shared item-check routine, which may alter or suppress
    ''' it through e.
    ''' </summary>
    Private Sub tb2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Text_Double_Item_Check_KeyPress(sender, e)

    End Sub

    'UPGRADE_WARNING: イベント F03_Button_LineChk_リサイクル.Click にはハンドルが必要です。 をクリックしてください。
    Private Sub F03_Button_LineChk_リサイクル_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineChk_リサイクル.Click
        Dim i As Integer
        Dim Sentakuflg As Boolean


        Sentakuflg = False
        ' Rows 0 and 1 are header rows, so data starts at row 2; with only 2 rows the loop never
        ' runs and the flag stays False, leaving the buttons unchanged.
        For i = 2 To F08_Grid_list.Rows.Count - 1
            F08_Grid_list.Rows(i).Selected = True
            Sentakuflg = True
        Next

        If Sentakuflg = True Then
            F03_Button_LineIns_リサイクル.Enabled = True
            F03_Button_LineDel_リサイクル.Enabled = True
        End If


    End Sub

    'UPGRADE_WARNING: イベント F03_Button_SheetDel_リサイクル.Click にはハンドルが必要です。 をクリックしてください。
    Private Sub F03_Button_SheetDel_リサイクル_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetDel_リサイクル.Click

        ' Two confirmations are required; cancelling either one leaves the sheet untouched.
        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "名称[" & F03_Combo_シート名称.Text & "]のデータを削除します。") = MsgBoxResult.OK Then
        Else
            Exit Sub
        End If

        If EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？") = System.Windows.Forms.DialogResult.Yes Then
        Else
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The name is read before F08_Sheet_Del_Func clears the combo text, so the SheetDelete
        ' event receives the deleted sheet's name.
        Dim Del_Sheet_Name As String = F03_Combo_シート名称.Text
        F08_Sheet_Del_Func()
        F08_Kousin_Flg_Set(False)

        F03_Button_UpDate_リサイクル.Enabled = False
        ' Marks this product's results as needing recalculation and its Excel output as stale; the
        ' update routine makes the same calls.
        CLS_03_ステージ用_リサイクル.Keisan_Flg_Change(1, Product_Data.Gai_No)
        CLS_03_ステージ用_リサイクル.Excel_Flg_Change(0, Product_Data.Gai_No)
        ' If the product whose results are currently held is this one, -1 drops that reference.
        If EcoSysInfo.G_Keisan_Seihin_NO = CShort(Product_Data.Gai_No) Then
            EcoSysInfo.G_Keisan_Seihin_NO = -1
        End If
        RaiseEvent SheetDelete(Del_Sheet_Name)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    'UPGRADE_WARNING: イベント F08_Grid_list.AfterEdit にはハンドルが必要です。 をクリックしてください。
    Private Sub F08_Grid_list_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F08_Grid_list.AfterEdit

        '2013/05/16 Grid内の設定を行う様に修正
        If eventArgs.Col = 5 Then
            ' Picking "(その他)" restores the previous name and columns 8 and 9 from the values saved
            ' before the edit, then raises an event so the name and unit can be chosen another
            ' way.
            If F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col) = "(その他)" Then

                F08_Grid_list.SetData(eventArgs.Row, eventArgs.Col, G_BeforeEdit_Meisyou)
                F08_Grid_list.SetData(eventArgs.Row, 8, G_BeforeEdit_MeisyouKubun)
                F08_Grid_list.SetData(eventArgs.Row, 9, G_BeforeEdit_MeisyouKey)

                RaiseEvent f14_名称単位選択入力("ステージ用", F08_Grid_list)

            ElseIf F08_Grid_list.GetData(eventArgs.Row, eventArgs.Col) = "" Then
                Dim Chk_Flg As Boolean = False

                Dim buf() As String

                ' The combo list is pipe-separated; if the previous name is not one of its
                ' entries, the blank is replaced by that previous name, otherwise the blank is
                ' kept.
                buf = F08_Grid_list.ComboList.Split("|")

                Dim ii As Integer
                For ii = 0 To buf.Length - 1
                    If buf(ii) = G_BeforeEdit_Meisyou Then
                        Chk_Flg = True
                        Exit For
                    End If
                Next

                If Chk_Flg = False Then
                    F08_Grid_list.SetData(eventArgs.Row, eventArgs.Col, G_BeforeEdit_Meisyou)
                End If

            End If
        ElseIf eventArgs.Col = 6 Then

            ' Column 6 shows the numeric value of column 11 in scientific form, e.g. "1234.5"
            ' displays as 1.235E+03.
            F08_Grid_list.Cols.Item(6).Format = "0.000E+00"
            F08_Grid_list.SetData(eventArgs.Row, 6, Val(F08_Grid_list.GetData(eventArgs.Row, 11)))
        End If

        ' After any edit the layout is recomputed, the edited row is validated and the row numbers
        ' are refreshed.
        F08_Grid_HeightWidth_Set(0, False, -1)
        F08_Grid_Data_Chk_Row(eventArgs.Row)
        F08_Numbered()

        ' A pending request to scroll is applied once, to the last row, and the flag is then
        ' cleared.
        If TopRow_Chg_Flg = True Then
            F08_Grid_list.TopRow = F08_Grid_list.Rows.Count - 1
            TopRow_Chg_Flg = False
        End If

        ''2012/08/10 自動行高さ
        Call fnSetWordwrap(eventSender, eventArgs.Row, 7)
        Call fnAutoRowHeight(eventSender, eventArgs.Row, 26)

    End Sub

    'UPGRADE_WARNING: イベント F08_Grid_list.BeforeScroll にはハンドルが必要です。 をクリックしてください。
    Private Sub F08_Grid_list_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F08_Grid_list.BeforeScroll
        ''何も編集されていない状態では無い場合　＝　編集中表示中
        If F08_Grid_list.Editor IsNot Nothing Then
            ' Scrolling is refused while a cell editor is open.
            eventArgs.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Columns 0 to 2 keep their width, and no column can be resized while a cell is being edited.
    ''' </summary>
    Private Sub F08_Grid_list_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs)

        If eventArgs.Col = 0 Or eventArgs.Col = 1 Or eventArgs.Col = 2 Then
            eventArgs.Cancel = True
        End If

        ''何も編集されていない状態では無い場合　＝　編集中表示中
        If F08_Grid_list.Editor IsNot Nothing Then
            eventArgs.Cancel = True
        End If

    End Sub

    'UPGRADE_WARNING: イベント F03_Button_LineIns_リサイクル.Click にはハンドルが必要です。 をクリックしてください。
    Private Sub F03_Button_LineIns_リサイクル_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineIns_リサイクル.Click

        ' A result of -1 is treated as no single usable selection and only produces a message.
        Sentaku_Row = CLS_03_ステージ用_リサイクル.G_Grid_IsSelected_All(F08_Grid_list, 2, F08_Grid_list.Rows.Count - 1)

        'データ行が複数選択されていたときにエラー
        If Sentaku_Row = -1 Then
            EMsg.Eco_MsgBox_Cri("挿入する行を選択して下さい。")
        Else

            ''最大行数オーバー
            If 10000 < F08_Grid_list.Rows.Count Then
                EMsg.Eco_MsgBox_Cri("行最大数エラー")
                Exit Sub
            End If

            ' Redraw is turned off so the insert, renumbering and resizing repaint once when it is
            ' turned back on.
            F08_Grid_list.Redraw = False
            F08_Grid_list.Row = Sentaku_Row
            F08_Grid_list.Rows(Sentaku_Row).Selected = False
            ' The blank row is inserted at the selected index, pushing the old row down; selection
            ' is cleared first and then reapplied, so the new row becomes the selected one.
            F08_Grid_list.AddItem("", CInt(Sentaku_Row))
            F08_Grid_list.Rows(Sentaku_Row).Selected = True

            F08_Numbered()
            F08_Grid_HeightWidth_Set(0, False, -1)
            F08_Grid_Data_Chk_Row(Sentaku_Row)

            F08_Grid_list.Redraw = True

        End If

    End Sub

    ''' <summary>
    ''' Each restart flag stays 1 only if its data is complete: the title check must pass, and every
    ''' data row must pass with at least one row present.
    ''' </summary>
    Public Sub F08_Update_Func(ByRef Sheet_NO As Short, ByRef Sheet_Name As String)

        Dim rs As ADODB.Recordset 'ADODBレコードセットの定義

        Dim Title_Restart_Flg As Short
        Dim Gaiyou_Restart_Flg As Short

        Dim i As Integer

        rs = New ADODB.Recordset
        Title_Restart_Flg = 1
        Gaiyou_Restart_Flg = 1

        '必須データの入力をチェック
        If F08_Title_colos() = False Then
            Title_Restart_Flg = 0
        End If

        ' Every row is checked instead of stopping at the first failure, so each row's check runs.
        For i = 2 To (F08_Grid_list.Rows.Count - 1)
            If F08_Grid_Data_Chk_Row(i) = False Then
                Gaiyou_Restart_Flg = 0
            End If
        Next i

        ' Fewer than 3 rows means only the two header rows exist, so there is no detail data.
        If F08_Grid_list.Rows.Count < 3 Then
            Gaiyou_Restart_Flg = 0
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' A count of 0 for this product means no summary row exists yet, so one is inserted;
        ' otherwise the existing one is updated.
        rs = CLS_03_ステージ用_リサイクル.TT_ステージ用内訳概要cunt(Product_Data.Gai_No)
        If rs.Fields(0).Value = 0 Then
            'データが存在しない場合、新規追加処理

            CLS_03_ステージ用_リサイクル.TT_ステージ用内訳概要追加(Title_Restart_Flg, Me)

        Else
            '更新処理
            CLS_03_ステージ用_リサイクル.TT_ステージ用内訳概要更新(Title_Restart_Flg, Me)

        End If
        rs.Close()

        ' A sheet number of -1 skips the sheet writes, so only the summary is saved.
        If (Sheet_NO <> -1) Then

            ' The stage number comes from the hidden combo at the visible combo's index, which
            ' therefore needs a selection of 0 or more.
            CLS_03_ステージ用_リサイクル.TT_リサイクルシートテーブル更新(F08_Combo_keijou_NO.Items(F03_Combo_計上ステージ.SelectedIndex), Sheet_Name, Sheet_NO, Gaiyou_Restart_Flg, Me)


            'リサイクルシートデータ更新 20110218再編集

            CLS_03_ステージ用_リサイクル.TT_リサイクルシート_リサイクルデータ削除(Sheet_NO)

            CLS_03_ステージ用_リサイクル.TT_リサイクルシート_リサイクルデータ追加(Sheet_NO, Me)


        End If

        ' After saving, the modified flag and button are reset and the calculation and Excel flags
        ' are marked as on delete.
        F08_Kousin_Flg_Set(False)
        F03_Button_UpDate_リサイクル.Enabled = False

        CLS_03_ステージ用_リサイクル.Keisan_Flg_Change(1, Product_Data.Gai_No)
        CLS_03_ステージ用_リサイクル.Excel_Flg_Change(0, Product_Data.Gai_No)
        If EcoSysInfo.G_Keisan_Seihin_NO = CShort(Product_Data.Gai_No) Then
            EcoSysInfo.G_Keisan_Seihin_NO = -1
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Sentaku_ListIndex must be a valid index in both sheet combos; it is used for the number sent
    ''' to both deletes and for removing the entry at the same position in each list.
    ''' </summary>
    Public Sub F08_Sheet_Del_Func()

        CLS_03_ステージ用_リサイクル.TT_リサイクルシート削除(F08_Combo_sheetnameNO.Items(Sentaku_ListIndex))
        CLS_03_ステージ用_リサイクル.TT_リサイクルシート_リサイクルデータ削除(F08_Combo_sheetnameNO.Items(Sentaku_ListIndex))

        F08_Combo_sheetnameNO.Items.RemoveAt(Sentaku_ListIndex)

        F03_Combo_シート名称.Items.RemoveAt(Sentaku_ListIndex)

        ' Keeps only the two header rows.
        F08_Grid_list.Rows.Count = 2

        F03_Combo_シート名称.Text = ""

        F03_Button_UpDate_リサイクル.Enabled = False

        F08_Kousin_Flg_Set(False)

        ' If sheets remain, the first one is selected, which can trigger the sheet selection
        ' handlers; otherwise every title field, combo and sheet button is disabled.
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
            F03_Button_SheetDel_リサイクル.Enabled = False

            F03_Button_CADGet_リサイクル.Enabled = False
        End If

    End Sub

    'UPGRADE_WARNING: イベント F03_Button_LineDel_リサイクル.Click にはハンドルが必要です。 をクリックしてください。
    Private Sub F03_Button_LineDel_リサイクル_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineDel_リサイクル.Click

        ' The last grid row can never be deleted; choosing it exits without a message.
        Sentaku_Row = CLS_03_ステージ用_リサイクル.G_Grid_IsSelected_All(F08_Grid_list, 2, F08_Grid_list.Rows.Count - 1)

        '一番下の行が選択された場合、処理終了
        If Sentaku_Row = F08_Grid_list.Rows.Count - 1 Then
            Exit Sub
        ElseIf Sentaku_Row = -1 Then
            '2行以上の複数行が選択されれたとき、処理終了
            EMsg.Eco_MsgBox_Cri("削除する行を選択して下さい。")
        Else
            If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？") = MsgBoxResult.OK Then

                F08_Grid_list.Redraw = False

                ' Each pass asks for the selected row again because removing a row shifts the rows
                ' below it up; the loop ends when no row is returned or only the last row is left.
                Do
                    Sentaku_Row = CLS_03_ステージ用_リサイクル.G_Grid_IsSelected_All(F08_Grid_list, 2, F08_Grid_list.Rows.Count - 1)
                    If Sentaku_Row = -1 OrElse Sentaku_Row = F08_Grid_list.Rows.Count - 1 Then
                        Exit Do
                    End If

                    F08_Grid_list.Row = Sentaku_Row
                    If F08_Grid_list.Row = F08_Grid_list.Rows.Count - 1 Then
                        Exit Do
                    Else
                        F08_Grid_list.Row = Sentaku_Row
                    End If
                    F08_Grid_list.Row = Sentaku_Row
                    F08_Grid_list.RemoveItem(F08_Grid_list.Row)

                Loop

                ' Deleting rows renumbers the grid and marks the sheet as modified.
                F08_Numbered()

                F08_Kousin_Flg_Set(True)
                F03_Button_UpDate_リサイクル.Enabled = True

                F08_Grid_list.Redraw = True

            End If

        End If

    End Sub


    'UPGRADE_WARNING: イベント F03_Button_UpDate_リサイクル.Click にはハンドルが必要です。 をクリックしてください。
    Private Sub F03_Button_UpDate_リサイクル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Button_UpDate_リサイクル.Click

        ' Saving is offered only when something was changed.
        If F08_Kousin_Flg_Get() = True Then

            Dim Gyou As Integer

            If EMsg.Eco_MsgBox_Que(Me, "更新します。よろしいですか？") = System.Windows.Forms.DialogResult.Yes Then
                'はいを選択

                ''更新中は画面ハングアップ
                RaiseEvent ScreenLock(False)

                ' The sheet number is the hidden combo's entry at the visible sheet combo's index,
                ' converted to Short.
                F08_Update_Func(CShort(F08_Combo_sheetnameNO.Items(F03_Combo_シート名称.SelectedIndex)), (F03_Combo_シート名称.Text))

                ''2012/08/10 自動行高さ
                For Gyou = 2 To F08_Grid_list.Rows.Count - 1
                    Call fnSetWordwrap(F08_Grid_list, Gyou, 7)
                    Call fnAutoRowHeight(F08_Grid_list, Gyou, 26)
                Next Gyou

                ''更新中は画面ハングアップ
                RaiseEvent ScreenLock(True)
                EMsg.Eco_MsgBox_Inf(Me, "更新しました。")
            End If
        End If

    End Sub



    'UPGRADE_WARNING: イベント F08_Combo_keijou.SelectedIndexChanged にはハンドルが必要です。 をクリックしてください。
    Private Sub F08_Combo_keijou_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_計上ステージ.SelectedIndexChanged
        ' Keijou_ListIndex remembers the last stage index, so choosing the same index again does
        ' not mark the sheet as modified.
        If Keijou_ListIndex <> F03_Combo_計上ステージ.SelectedIndex Then
            F08_Kousin_Flg_Set(True)
            Keijou_ListIndex = F03_Combo_計上ステージ.SelectedIndex
            F03_Button_UpDate_リサイクル.Enabled = True
        End If
    End Sub


    'UPGRADE_WARNING: イベント F03_Combo_影響.SelectedIndexChanged にはハンドルが必要です。 をクリックしてください。
    Private Sub F03_Combo_影響_リサイクル_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_影響種別.SelectedIndexChanged
        ' The index is compared with the one saved on MouseDown or at the last change.
        If F03_Combo_影響種別.SelectedIndex <> F03_Combo_影響_old_SelectedIndex Then
            F08_Kousin_Flg_Set(True)
            F03_Button_UpDate_リサイクル.Enabled = True
        End If
        ' The current index is stored after the comparison, so the next change is measured from
        ' this one.
        F03_Combo_影響_old_SelectedIndex = F03_Combo_影響種別.SelectedIndex
    End Sub

    'UPGRADE_WARNING: イベント F03_Combo_影響.MouseDown にはハンドルが必要です。 をクリックしてください。
    Private Sub F03_Combo_影響_リサイクル_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Combo_影響種別.MouseDown
        ' Saves the index before the user opens the list, so the change handler can tell whether
        ' the pick was different.
        F03_Combo_影響_old_SelectedIndex = F03_Combo_影響種別.SelectedIndex
    End Sub

    'UPGRADE_WARNING: イベント F03_Combo_SheetName.Enter にはハンドルが必要です。 をクリックしてください。
    Private Sub F03_Combo_SheetName_リサイクル_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Enter
        ' The text and index captured on focus are what the sheet delete handler later uses.
        Sentaku_Meisyou = F03_Combo_シート名称.Text
        Sentaku_ListIndex = F03_Combo_シート名称.SelectedIndex
    End Sub

End Class
