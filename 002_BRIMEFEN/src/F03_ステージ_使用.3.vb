' Drives the stage-use breakdown entry screen. The load routine builds helper controls, fills the
' accounting-stage, impact-type and assembly combo boxes from recordsets returned by C03ステージ使用,
' and resets the selection indexes. Grid events keep column 5 names consistent with the combo
' list, reformat column 6, and block scrolling and column resizing while a cell is being edited.
' Row insert and delete and the combo changes call F06_Kousin_Flg_Set(True) and enable the update
' button. Saving writes the sheet summary and row data, and sheet delete removes both. After a
' save or a delete, the calculation flag is set to 1, the Excel flag is set to 0, and
' EcoSysInfo.G_Keisan_Seihin_NO is cleared when it points at this product.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class F03_ステージ_使用
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Attached to tb2 with AddHandler in the load routine rather than with Handles, so it only
    ''' starts receiving keys after that routine has created tb2; the character filtering itself is
    ''' left to Publication.Text_Double_Item_Check_KeyPress.
    ''' </summary>
    Private Sub tb2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'KeyPressイベントハンドラ 
        Publication.Text_Double_Item_Check_KeyPress(sender, e)
    End Sub
    ''' <summary>
    ''' Must run before the other handlers in this class, because it creates C03ステージ使用, tb1, tb2 and
    ''' the hidden F06_ helper controls they rely on, and it puts every selection index back to -1.
    ''' </summary>
    Public Function F03_ステージ用使用_Load()
        Dim rno As Integer
        Dim buhin As String
        Dim ComboDate() As ComboDate保持
        Dim Rcd_Bukumi As New ADODB.Recordset
        ' A new data-access object is created on every load, so any state held by the previous
        ' instance is not carried over.
        C03ステージ使用 = New C03_ステージ用_使用

        mouse_cliks = False
        '-------------------------------------------------------------------
        'テキストボックス、コンボボックスの固定座標を決める------S
        '-------------------------------------------------------------------
        tb1 = New TextBox
        tb1.AutoSize = False
        tb1.BorderStyle = BorderStyle.None

        tb2 = New TextBox
        ' tb2 accepts at most 15 characters, and the IME is disabled so only direct keyboard input
        ' reaches the KeyPress check.
        tb2.MaxLength = 15
        tb2.ImeMode = Windows.Forms.ImeMode.Disable
        tb2.AutoSize = False
        tb2.BorderStyle = BorderStyle.None

        '-------------------------------------------------------------------
        'テキストボックス、コンボボックスの固定座標を決める------E
        '-------------------------------------------------------------------
        AddHandler tb2.KeyPress, AddressOf tb2_KeyPress
        'グリット(フレックスグリッド)クラスのインスタンス生成
        Grid_Color = New C03_Grid_Color
        CLS_03_グリット属性 = New C03_内訳データ入力_グリット

        ' These helper controls are created in code and are not placed on the form here; they hold
        ' key values in lists that run parallel to the visible combo boxes.
        F06_Combo_sheetnameNO = New ComboBox
        F06_Combo_keijouNO = New ComboBox
        F06_Text_Hidden = New TextBox
        F06_List_ListKey = New ListBox
        F06_List_ListKubun = New ListBox

        'グリッドフレックスグリット　項目サイズ設定
        '---------------------------------------
        'タイトル名取得
        Call F06_Grid_SizeSet()

        F06_Combo_sheetname_Click_Flg = True

        'コンボボックス、ラベル、テキスト初期処理----S
        '------------------------------------------------
        F03_Combo_シート名称.Text = ""
        ' The stage, delete, CAD, update and line buttons stay disabled until a sheet is selected
        ' and something is edited.
        F03_Combo_計上ステージ.Enabled = False
        F03_Button_計上ステージ.Enabled = False

        F03_Button_SheetDel_使用.Enabled = False
        F03_Button_CADGet_使用.Enabled = False

        F03_Button_UpDate_使用.Enabled = False
        F03_Button_LineIns_使用.Enabled = False
        F03_Button_LineDel_使用.Enabled = False
        '上位で製品情報の取得を行うように変更
        F03_Label_製品分類.Text = Product_Data.bunrui_J
        F03_Label_製品型式.Text = Product_Data.katashiki_J

        rno = 0
        buhin = ""

        ' -1 is the "nothing selected" value that the insert, delete and sheet handlers test for.
        Bukumi_Index = -1
        Sentaku_Row = -1
        Sentaku_ListIndex = -1
        'コンボボックス、ラベル、テキスト初期処理----E
        '------------------------------------------------

        Rcd_Bukumi = C03ステージ使用.TM_計上ステージ検索
        F06_Combo_keijouNO.Items.Clear()
        F03_Combo_計上ステージ.Items.Clear()
        ' Both combos are filled from the same record, field 0 into the hidden one and field 1
        ' into the visible one, so index N of F03_Combo_計上ステージ maps to the key at index N of
        ' F06_Combo_keijouNO; F06_Update_Func relies on this alignment.
        Do Until Rcd_Bukumi.EOF = True
            F06_Combo_keijouNO.Items.Add(Publication.Null_Check(Rcd_Bukumi.Fields(0)))
            F03_Combo_計上ステージ.Items.Add(Publication.Null_Check(Rcd_Bukumi.Fields(1)))
            Rcd_Bukumi.MoveNext()
        Loop
        Rcd_Bukumi.Close()

        ''-------------部組情報(カテゴリー)を読む
        '(共通変数)

        'ステージ情報から"影響種別"を検索する
        ComboDate = C03ステージ使用.TM_影響種別検索
        F03_Combo_影響種別.Items.Clear()
        'レコードがなければリターン
        If IsNothing(ComboDate) Then
            F03_Combo_影響種別.Enabled = False
            F03_Combo_影響種別.SelectedIndex = -1
        Else
            F03_Combo_影響種別.Enabled = True
            F03_Combo_影響種別.Items.AddRange(ComboDate)
        End If
        Rcd_Bukumi = C03ステージ使用.TT_部組管理検索(Product_Data.Gai_No)

        ' RecordCount minus one is the last array index. For example, 3 records give rno = 2 and
        ' entries 0 to 2, while 0 records give -1 and the whole block is skipped.
        rno = Rcd_Bukumi.RecordCount - 1
        If rno > -1 Then

            Dim ws() As String
            ' The combo text is taken from the second backslash-separated part of
            ' Product_Data.Bukumi; for example, "X\Y\Z" gives "Y". The string is therefore
            ' expected to contain at least one backslash.
            ws = Split(Product_Data.Bukumi, "\")

            ''おそらく何個かのコンボボックスを保持した場で作成する必要がある。
            ReDim ComboDate(rno)
            ' Each record becomes one ComboDate保持 with Name from field 0 and Value from field 1,
            ' and the cursor is advanced once per entry.
            For cnum As Integer = 0 To rno
                ComboDate(cnum) = New ComboDate保持
                ComboDate(cnum).Name = Publication.Null_Check(Rcd_Bukumi.Fields(0))
                ComboDate(cnum).Value = Publication.Null_Check(Rcd_Bukumi.Fields(1))
                Rcd_Bukumi.MoveNext()
            Next

            F03_Combo_部組名称.Items.Clear()

            F03_Combo_部組名称.Items.AddRange(ComboDate)
            F03_Combo_部組名称.Text = ws(1)
        End If

        Rcd_Bukumi.Close()
        ' The screen starts in the unmodified state, so the update button only becomes active
        ' after a real edit.
        Call F06_Kousin_Flg_Set(False)
        F03_Button_UpDate_使用.Enabled = False
        F03_Button_UpDate_使用.Enabled = False

        '---------------------------------------
        '入力文字列制限
        F03_Text_実施者.MaxLength = EcoItemInfo.G_Stage_Len.Title.Jisshi
        F03_Text_記入完了日.MaxLength = EcoItemInfo.G_Stage_Len.Title.Kinyu_Kan
        F03_Text_報告場所.MaxLength = EcoItemInfo.G_Stage_Len.Title.Houkoku
        F03_Text_調査年度.MaxLength = EcoItemInfo.G_Stage_Len.Title.Chousa
        F03_Text_開始月.MaxLength = EcoItemInfo.G_Stage_Len.Title.Kaishi
        F03_Text_終了月.MaxLength = EcoItemInfo.G_Stage_Len.Title.Syuryo

        F06_List_ListSet_Click_Flg = True

        ' -1 marks no shift-selection start row and no selected column.
        G_Shift_Start_Row = -1
        G_Select_Col = -1

        G_Etc_Flg = False

        Me.F06_Grid_list.Redraw = True

    End Function

    '-------------------------------------------------------------------------------
    ' 機能      : ラインチックイベントプロシージャ
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 選択可能行を全て選択行とする。ボタン　選択行の削除と挿入を使用可にする
    '
    ' 備考      : 
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Button_LineChk_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineChk_使用.Click

        Dim rno As Integer
        Dim chk As Boolean
        chk = False

        ' Data rows start at index 2, with rows 0 and 1 kept as headers. chk becomes True only if
        ' at least one data row exists; with Rows.Count = 2 the loop does not run and the buttons
        ' stay disabled.
        For rno = 2 To Me.F06_Grid_list.Rows.Count - 1
            Me.F06_Grid_list.Rows(rno).Selected = True
            chk = True
        Next

        If chk = True Then
            'ボタン　選択行の削除と挿入を使用可
            F03_Button_LineIns_使用.Enabled = True
            F03_Button_LineDel_使用.Enabled = True
        End If

    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : シ－ト削除
    '
    ' 返り値    : なし
    '
    ' 機能説明  : シート名称及びシートデータを削除
    '
    ' 備考      :
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Button_SheetDel_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetDel_使用.Click

        '選択された項目を表示
        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "名称[" & F03_Combo_シート名称.Text & "]のデータを削除します。") = MsgBoxResult.Ok Then

            ' Deletion needs two confirmations: the OK/Cancel prompt that names the sheet, and
            ' then this Yes/No prompt.
            If EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？") = Windows.Forms.DialogResult.Yes Then

                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                Call F06_Sheet_Del_Func()

                'フラグを０にする（更新不必要の為）
                Call F06_Kousin_Flg_Set(False)
                F03_Button_UpDate_使用.Enabled = False

                ' These are the same flag changes F06_Update_Func makes after saving, so that any
                ' change to the sheet data is handled alike.
                C03ステージ使用.Keisan_Flg_Change(1, Product_Data.Gai_No)
                C03ステージ使用.Excel_Flg_Change(0, Product_Data.Gai_No)
                ' The global product number is cleared only when it refers to the product whose
                ' sheet was just deleted.
                If EcoSysInfo.G_Keisan_Seihin_NO = Product_Data.Gai_No Then
                    EcoSysInfo.G_Keisan_Seihin_NO = -1
                End If

                'シート名称をテキストボックスにセット
                'それ以外の処理項目フォームに同様のイベントを追加する。
                RaiseEvent SheetDelete(F03_Combo_シート名称.Text)

                Cursor.Current = System.Windows.Forms.Cursors.Default

            End If
        End If

    End Sub
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    '１　　名　　称     : F06_Grid_list_AfterEdit
    '２　　機　　能     : 
    '３　　戻　り　値  : 
    '４　　機能説明    : セルが変更されたら今の値を変数に置き換える。
    '５　　備　　考    : 
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    Private Sub F06_Grid_list_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F06_Grid_list.AfterEdit

        ' Column 5 holds a name chosen from the grid's ComboList, and the values captured before
        ' the edit in G_BeforeEdit_ are used to undo unwanted entries.
        Dim etc_flg As Boolean
        Dim Meisyou_syu() As String
        Dim rno As Integer
        Dim Meisyou_syu_Str As String
        If eventArgs.Col = 5 Then
            'その他が選択された場合
            If Me.F06_Grid_list.GetData(eventArgs.Row, eventArgs.Col) = "(その他)" Then
                Me.F06_Grid_list.SetData(eventArgs.Row, eventArgs.Col, G_BeforeEdit_Meisyou)
                Me.F06_Grid_list.SetData(eventArgs.Row, 8, G_BeforeEdit_MeisyouKubun) '名称種類
                Me.F06_Grid_list.SetData(eventArgs.Row, 9, G_BeforeEdit_MeisyouKey)   '名称キー
                RaiseEvent f14_名称単位選択入力("ステージ用", Me.F06_Grid_list)
            Else
                'コンボリストにない場合、アクティブだったものをセットする。
                If Me.F06_Grid_list.GetData(eventArgs.Row, eventArgs.Col) = "" Then
                    etc_flg = False

                    ' The ComboList is split on "|" to check whether the previous name was a list
                    ' item. For example, with "A|B|(その他)", a previous value of "C" is not found
                    ' and is restored, while a previous value of "A" leaves the cell empty.
                    Meisyou_syu_Str = Me.F06_Grid_list.ComboList
                    Meisyou_syu = Meisyou_syu_Str.Split("|")
                    For rno = 0 To Meisyou_syu.Length - 1
                        If Meisyou_syu(rno) = G_BeforeEdit_Meisyou Then
                            etc_flg = True
                            Exit For
                        End If
                    Next rno
                    'グリットにないものが入力されていた場合は、一つ前のが表示される。
                    If etc_flg = False Then
                        F06_Grid_list.SetData(eventArgs.Row, eventArgs.Col, G_BeforeEdit_Meisyou)
                    End If
                End If
            End If
            F06_Text_Hidden.Visible = False

        ElseIf eventArgs.Col = 6 Then '指数小数2位　'非表示用セル
            ' Column 6 is rebuilt from column 11 through Val, so non-numeric text in column 11
            ' becomes 0 and is displayed in exponential format.
            Me.F06_Grid_list.Cols(6).Format = "0.000E+00"
            Me.F06_Grid_list.SetData(eventArgs.Row, 6, Val(Me.F06_Grid_list.GetData(eventArgs.Row, 11)))
        End If

        ' Every edit is followed by a layout refresh, a validation check of the edited row, and
        ' renumbering, whichever column changed.
        F06_Grid_HeightWidth_Set(0, False, -1)
        Call F06_Grid_Data_Chk_Row(eventArgs.Row)
        Call F06_Numbered()

        ' TopRow_Chg_Flg is a one-shot request to scroll to the last row, and it is cleared as
        ' soon as it has been used.
        If TopRow_Chg_Flg = True Then
            F06_Grid_list.TopRow = F06_Grid_list.Rows.Count - 1
            TopRow_Chg_Flg = False
        End If


        ' Word wrap is applied to column 7, and the edited row's height is recomputed with the
        ' value 26 passed to fnAutoRowHeight.
        Call fnSetWordwrap(CType(eventSender, C1FlexGrid), eventArgs.Row, 7)
        Call fnAutoRowHeight(CType(eventSender, C1FlexGrid), eventArgs.Row, 26)
    End Sub
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    '１　　名　　称     : F06_Grid_list_BeforeScroll
    '２　　機　　能     : エディットモードであればスクロールをキャンセルする
    '３　　戻　り　値  : 
    '４　　機能説明    : 
    '５　　備　　考    : 
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    Private Sub F06_Grid_list_BeforeScroll(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles F06_Grid_list.BeforeScroll
        'エディットモードであればスクロールをキャンセルする
        'エディットモード以外であればスクロールできる
        If Me.F06_Grid_list.Editor IsNot Nothing Then
            eventArgs.Cancel = True
        End If
    End Sub
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    '１　　名　　称     : F06_Grid_list_BeforeResizeColumn
    '２　　機　　能     : リサイズキャンセル
    '３　　戻　り　値  : 
    '４　　機能説明    : カラム０、１、２のサイズ変更をキャンセルする
    '５　　備　　考    : 
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    Private Sub F06_Grid_list_BeforeResizeColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles F06_Grid_list.BeforeResizeColumn
        'カラム０、１、２のサイズ変更をキャンセルする
        If eventArgs.Col = 0 Or eventArgs.Col = 1 Or eventArgs.Col = 2 Then
            eventArgs.Cancel = True
        End If

        If Me.F06_Grid_list.Editor IsNot Nothing Then
            eventArgs.Cancel = True
        End If

    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : 行挿入　ステージ用内訳データ入力
    '
    ' 返り値    : なし
    '
    ' 機能説明  : ボタンイベント　行を挿入する
    '
    ' 備考      : 
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Button_LineIns_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineIns_使用.Click

        '選択されている行数を最大行数とする
        Sentaku_Row = C03ステージ使用.G_Grid_IsSelected_All(F06_Grid_list, 2, F06_Grid_list.Rows.Count - 1)

        '行が選択されていないときはエラー
        If Sentaku_Row = -1 Then
            EMsg.Eco_MsgBox_Cri("挿入する行を選択して下さい。")
            Exit Sub
        End If

        '++++++++++++++++++++++++++++++++++++++
        'T_CO2ME_SYUKEI行最大チェック
        '++++++++++++++++++++++++++++++++++++++
        '行最大数エラー
        If F06_Grid_list.Rows.Count > 10000 Then
            EMsg.Eco_MsgBox_Cri("行最大数エラー")
            Exit Sub
        End If

        F06_Grid_list.Redraw = False

        ' AddItem inserts the blank row at Sentaku_Row and pushes the old row down by one. The old
        ' row is deselected first so that its selection does not move with it, and then the new
        ' blank row at that index is selected.
        F06_Grid_list.Row = Sentaku_Row
        F06_Grid_list.Rows(Sentaku_Row).Selected = False

        F06_Grid_list.AddItem("", Sentaku_Row)

        F06_Grid_list.Rows(Sentaku_Row).Selected = True

        Call F06_Numbered()
        F06_Grid_HeightWidth_Set(0, False, -1)
        Call F06_Grid_Data_Chk_Row(Sentaku_Row)

        F06_Grid_list.Redraw = True

    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : 更新ボタンクリックイベント処理関数
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 更新ボタンクリックイベント処理関数
    '
    ' 備考      : 
    '
    '-------------------------------------------------------------------------------
    Public Function F06_Update_Func(ByRef Sheet_NO As Short, ByRef Sheet_Name As String)

        ' chk_data (header valid) and mess_chk (rows valid and at least one data row) start at 1
        ' and drop to 0 on any violation; they are passed to the summary write and the sheet-data
        ' write respectively.
        Dim chk_data As Integer
        chk_data = 1     'T_sheetがあるかないか。
        Dim mess_chk As Integer
        mess_chk = 1     'グリットデータが正常にはいっているかどうか
        Dim Rcd_Bukumi_kanri = New ADODB.Recordset


        If F06_Title_colos() = False Then ''データヘッダ入力規則違反がある場合更新行わない
            chk_data = 0
        End If

        '内容にデータが入ってないと更新できない
        Dim rno As Integer
        ' Every row is checked with no early exit, so the row check runs for each row and any
        ' single failure clears mess_chk.
        For rno = 2 To Me.F06_Grid_list.Rows.Count - 1
            '内容にデータが入ってないと更新できない
            If F06_Grid_Data_Chk_Row(rno) = False Then ''データ入力規則違反がある場合更新行わない
                mess_chk = 0
            End If
        Next

        '------------------------------------------------
        'データが1行もなかったら計上できない
        If Me.F06_Grid_list.Rows.Count < 3 Then
            mess_chk = 0
        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ''-----------------------------
        'T_StageSheet
        Rcd_Bukumi_kanri = C03ステージ使用.TT_ステージ用内訳概要cunt(Product_Data.Gai_No)
        ' A count of 0 for this product means no summary row exists yet, so one is inserted;
        ' otherwise the existing row is updated.
        If Rcd_Bukumi_kanri.Fields(0).Value = 0 Then
            C03ステージ使用.TT_ステージ用内訳概要追加(Me, chk_data)
        Else
            C03ステージ使用.TT_ステージ用内訳概要更新(Me, chk_data)
        End If
        Rcd_Bukumi_kanri.Close()

        'データが1行もなかったら計上できない returnコードで物理削除する
        If Sheet_NO <> -1 Then
            ' The sheet row is updated, then all of its data rows are deleted and re-added from
            ' the grid, so the stored rows always mirror the grid. The stage key is read from the
            ' hidden combo at the visible combo's index, which requires a stage to be selected.
            C03ステージ使用.TT_使用シート_使用データ更新(Me, Sheet_NO, mess_chk, Sheet_Name, F06_Combo_keijouNO.Items(F03_Combo_計上ステージ.SelectedIndex))
            C03ステージ使用.TT_使用シート_使用データ削除(Sheet_NO)
            C03ステージ使用.TT_使用シート_使用データ追加(Me, Sheet_NO)
        End If

        'フラグを０にする（更新不必要の為）
        Call F06_Kousin_Flg_Set(False)
        F03_Button_UpDate_使用.Enabled = False

        C03ステージ使用.Keisan_Flg_Change(1, Product_Data.Gai_No)
        C03ステージ使用.Excel_Flg_Change(0, Product_Data.Gai_No)
        If EcoSysInfo.G_Keisan_Seihin_NO = Product_Data.Gai_No Then
            EcoSysInfo.G_Keisan_Seihin_NO = -1
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Function

    '-------------------------------------------------------------------------------
    ' 機能      : シート削除処理関数
    '
    ' 返り値    : なし
    '
    ' 機能説明  : シート削除処理関数
    '
    ' 備考      : 
    '
    '-------------------------------------------------------------------------------
    Private Function F06_Sheet_Del_Func()

        ' Sentaku_ListIndex must be a valid index into the sheet lists; it is set by the Enter and
        ' Leave handlers of the sheet-name combo.
        C03ステージ使用.TT_使用シート削除(F06_Combo_sheetnameNO.Items(Sentaku_ListIndex))
        C03ステージ使用.TT_使用シート_使用データ削除(F06_Combo_sheetnameNO.Items(Sentaku_ListIndex))

        ' The hidden number list and the visible name list are both cut at the same index to keep
        ' them aligned.
        F06_Combo_sheetnameNO.Items.RemoveAt(Sentaku_ListIndex)

        'タイトル　No内容 データ内内容を削除
        F03_Combo_シート名称.Items.RemoveAt(Sentaku_ListIndex)

        'データグリッド　編集中データ内内容を削除
        F06_Grid_list.Rows.Count = 2

        'ラベル　シート名称クリア編集していない場合タイトル名表示
        F03_Combo_シート名称.Text = ""

        '計上するボタン使用不能　編集していない場合使用可能
        '更新するボタン使用不能　編集していない場合使用可能
        F03_Button_UpDate_使用.Enabled = False
        '何も編集されていない状態にする。
        Call F06_Kousin_Flg_Set(False)

        '削除後の残りシートの頭を表示する
        If F03_Combo_シート名称.Items.Count() = 0 Then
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
            F03_Button_SheetDel_使用.Enabled = False
            F03_Button_CADGet_使用.Enabled = False
        Else
            '+++++++++++++++++++++
            '20100712　仮対応
            '+++++++++++++++++++++
            Sentaku_ListIndex = -1
            ' Otherwise the first remaining sheet becomes the selection.
            F03_Combo_シート名称.SelectedIndex = 0
        End If

    End Function

    '-------------------------------------------------------------------------------
    ' 機能      : 行削除
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 行削除　プロシージャ
    '
    ' 備考      : 
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Button_LineDel_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_LineDel_使用.Click

        '選択されている行数を最大行数とする
        Sentaku_Row = C03ステージ使用.G_Grid_IsSelected_All(F06_Grid_list, 2, F06_Grid_list.Rows.Count - 1)

        '行が選択されていないときはエラー
        If Sentaku_Row = F06_Grid_list.Rows.Count - 1 Then
            Exit Sub

        ElseIf Sentaku_Row = -1 Then
            EMsg.Eco_MsgBox_Cri("削除する行を選択して下さい。")
            Exit Sub
        End If

        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？") = MsgBoxResult.Ok Then
            F06_Grid_list.Redraw = False
            Do
                ' The selection is re-queried after every removal because removing a row shifts
                ' the indexes of the rows below it. The loop ends when no selected data row
                ' remains or when only the last row is found.
                Sentaku_Row = C03ステージ使用.G_Grid_IsSelected_All(F06_Grid_list, 2, F06_Grid_list.Rows.Count - 1)

                If Sentaku_Row = -1 OrElse Sentaku_Row = F06_Grid_list.Rows.Count - 1 Then
                    Exit Do
                End If

                F06_Grid_list.Row = Sentaku_Row
                If F06_Grid_list.Row = F06_Grid_list.Rows.Count - 1 Then
                    Exit Do
                End If

                F06_Grid_list.Row = Sentaku_Row
                F06_Grid_list.Row = Sentaku_Row

                F06_Grid_list.RemoveItem(F06_Grid_list.Row)
            Loop

            Call F06_Numbered()

            ' Deleting rows counts as a modification, so the update button is enabled.
            Call F06_Kousin_Flg_Set(True)
            F03_Button_UpDate_使用.Enabled = True

            F06_Grid_list.Redraw = True
        End If

    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : 更新ボタンクリックイベント処理
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 更新ボタンクリックイベント処理プロシージャ
    '
    ' 備考      : 
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Button_UpDate_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_UpDate_使用.Click

        '変更がなければ関数を通らない
        If F06_Kousin_Flg_Get() = False Then
            Exit Sub
        End If

        If EMsg.Eco_MsgBox_Que(Me, "更新します。よろしいですか？") = Windows.Forms.DialogResult.Yes Then

            ' ScreenLock(False) before the save is paired with ScreenLock(True) after it.
            RaiseEvent ScreenLock(False)
            ' The sheet number is read from the hidden list at the visible combo's index,
            ' following the same pairing used for the stage key.
            F06_Update_Func(F06_Combo_sheetnameNO.Items(F03_Combo_シート名称.SelectedIndex), F03_Combo_シート名称.Text)
            ' After saving, word wrap and row height are reapplied to every data row.
            For rno As Integer = 2 To F06_Grid_list.Rows.Count - 1
                Call Publication.fnSetWordwrap(F06_Grid_list, rno, 7)
                Call Publication.fnAutoRowHeight(F06_Grid_list, rno, 26)

            Next
            RaiseEvent ScreenLock(True)

            EMsg.Eco_MsgBox_Inf(Me, "更新しました。")

        End If

    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : 計上ステージ選択時発生するイベントプロシージャ
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 計上ステージ選択時発生するイベントプロシージャ
    '
    ' 備考      : 2012/09/14 この機能が必要か検討
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Combo_Stage_使用_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_計上ステージ.SelectedIndexChanged

        'データ変更フラグを立てる
        'ただし途中からステージが使われ始めるので日付は追加しない
        If Keijou_ListIndex <> F03_Combo_計上ステージ.SelectedIndex Then
            Call F06_Kousin_Flg_Set(True)

            Keijou_ListIndex = F03_Combo_計上ステージ.SelectedIndex
            F03_Button_UpDate_使用.Enabled = True
        End If

    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : 影響種別変更時発生するイベントプロシージャ
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 影響種別変更時発生するイベントプロシージャ
    '             アクティブ状態を保持する為の処理
    ' 備考      : 2012/09/14 この機能が必要か検討
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Combo_影響_使用_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_影響種別.SelectedIndexChanged

        ' A keyboard change is compared with the index stored at the last mouse-down or change.
        If F03_Combo_影響種別.SelectedIndex = F03_Combo_影響_old_SelectedIndex Then
            ' Selecting the same item again leaves the modified flag untouched.
            Exit Sub
        End If
        F03_Combo_影響_old_SelectedIndex = F03_Combo_影響種別.SelectedIndex

        Call F06_Kousin_Flg_Set(True)
        F03_Button_UpDate_使用.Enabled = True

    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : 影響種別マウスクリック時イベントプロシージャ
    '
    ' 返り値    : なし
    '
    ' 機能説明  : 影響種別マウスクリック時イベントプロシージャ
    '             アクティブ状態を保持する為の処理
    ' 備考      : 2012/09/14 この機能が必要か検討
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Combo_影響_使用_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles F03_Combo_影響種別.MouseDown

        ' Storing the index when the mouse is pressed means that a click which ends on the same
        ' item is treated as no change.
        F03_Combo_影響_old_SelectedIndex = F03_Combo_影響種別.SelectedIndex

    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : シート名称にカーソルがフォーカスを持った時
    '
    ' 返り値    : なし
    '
    ' 機能説明  : シート名称にカーソルがフォーカスを持った時
    '             アクティブ状態を保持する為の処理
    ' 備考      : 
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Combo_SheetName_使用_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Enter

        '選択したものの名前を保持しておく
        Sentaku_Meisyou = F03_Combo_シート名称.Text
        Sentaku_ListIndex = F03_Combo_シート名称.SelectedIndex

    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : シート名称にカーソルがフォーカスを外された時
    '
    ' 返り値    : なし
    '
    ' 機能説明  : シート名称にカーソルがフォーカスを外された時
    '             テキストボックスに文字を入力中にディフォルト名が選択された場合
    '             テキストボックスの文字を上書きする為の対処
    '             前にシート名称を変更中かの判断
    ' 備考      : 
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Combo_SheetName_使用_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_シート名称.Leave

        Dim flg As Short

        ' The value returned by G_Sheet_Name_Change becomes the new active sheet index. The name
        ' length limit comes from EcoItemInfo.G_Site_Len, and the product number identifies whose
        ' sheets are affected.
        flg = C03ステージ使用.G_Sheet_Name_Change(4, F03_Combo_シート名称, F06_Combo_sheetnameNO, Sentaku_Meisyou, EcoItemInfo.G_Site_Len.Title.Sheet_Name, Product_Data.Gai_No)
        Sentaku_ListIndex = flg


    End Sub

    '-------------------------------------------------------------------------------
    ' 機能      : CAD取り込み処理ボタン押された場合、3Dメジャー連動機能を動かす
    '
    ' 返り値    : なし
    '
    ' 機能説明  : CAD取り込み処理ボタン押された場合、3Dメジャー連動機能を動かす
    '             3Dメジャー連動機能はCADから数値を取り込んで計算を行う機能である。
    '             ユーザーにはCADからの取り込みができた後計上してほしい。
    '             
    ' 備考      : 
    '
    '-------------------------------------------------------------------------------
    Private Sub F03_Button_CADGet_使用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_CADGet_使用.Click

        ' CAD import is not performed here; the control only raises GetCsvData for its host to
        ' handle.
        RaiseEvent GetCsvData()

    End Sub

End Class
