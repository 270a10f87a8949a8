' Lets the user pick a product, choose which of its sub-assembly entries to include, run the
' analysis calculation, and then open the resulting report sheets. Selected items move between two
' checked lists: 部組選択_CList holds what is available and 選択済み_CList holds what is chosen. The
' calculate button is enabled only after F07_選択アイテム確認2 finds no entries from シート中間フラグチェック_解析. A
' successful calculation fills 解析情報, which every report button later reads. The report calls get
' their parameters through BRIMEFEN/PROG registry values written just before each call. The flags
' load_call_flg, Tab_Change_Esc_Flg and bBackButtonPushed control tab switching and closing.
Option Strict Off
Option Explicit On
Partial Public Class F07_解析データ表示
    Inherits System.Windows.Forms.Form

    Private Sub F07_解析データ表示_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CnvList() As ListPartItem

        ' Resets the product combo, the calculate button and the analysis tab before the product
        ' list is rebuilt, so the form opens with no calculation result available.
        Call F07_Clear_Parts()
        '製品名称リスト作成
        CnvList = CCalc.F07_製品選択リスト作成()
        If Not IsNothing(CnvList) Then
            F07_製品名称_Comb.Items.AddRange(CnvList)
            F07_製品名称_Comb.Text = CCalc.Product_Data.katashiki_J
        End If

        ' Set only after the product list is built, so F07_TabControl_SelectedIndexChanged ignores
        ' any tab events raised while the form is still loading.
        load_call_flg = True


        F07_部組表示リスト.Items.Clear()                        '部組　部品　材料リストクリア
        ' The two yellow combos and the yellow load combos use RGB 255,255,192; the product
        ' display box is grey at 192,192,192.
        Me.F07_製品名称_Comb.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        Me.F07_製品形式表示_Text.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(192, Byte), CType(192, Byte))
        Me.F07_負荷種別_Cmb.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        Me.F07_負荷項目名_Cmb.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))



    End Sub

    ''' <summary>
    ''' Used by Load and by tab changes. Clearing the combo, then disabling the calculate button and
    ''' the analysis tab, means any new product selection needs a fresh calculation. The Integer
    ''' result is never assigned, so it is always 0, and callers ignore it.
    ''' </summary>
    Private Function F07_Clear_Parts() As Integer

        ' SelectedIndex is reset before Items.Clear so the combo holds no selection that points at
        ' a removed item.
        F07_製品名称_Comb.SelectedIndex = -1
        Me.F07_製品名称_Comb.Items.Clear()                           '製品名称クリア
        Me.F07_計算_Btn.Enabled = False
        Me.F07_解析データ表示_Tab.Enabled = False

    End Function

    Private Sub F07_TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_TabControl.SelectedIndexChanged
        Dim CnvList() As ListPartItem

        ' Tab events raised before Load finishes are ignored.
        If load_call_flg <> True Then Exit Sub
        ' Tab_Change_Esc_Flg is 1 only while F07_計算_Btn_Click switches to the analysis tab itself;
        ' that switch must not trigger the warning below.
        If Me.Tab_Change_Esc_Flg = 1 Then Exit Sub

        ' A user who opens the analysis tab by hand gets a message and is sent back to tab 0.
        ' Setting SelectedIndex raises this handler again for tab 0, which takes the Else branch
        ' and rebuilds the product list.
        If Me.F07_TabControl.SelectedTab.Name = "F07_解析データ表示_Tab" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("計算条件を設定し計算ボタンを押下してください。")
            F07_TabControl.SelectedIndex = 0
        Else

            ' Moving to any other tab rebuilds the product list the same way Load does, which also
            ' disables calculation until a product is chosen again.
            Call F07_Clear_Parts()
            '製品名称リスト作成
            CnvList = CCalc.F07_製品選択リスト作成()
            If Not IsNothing(CnvList) Then
                F07_製品名称_Comb.Items.AddRange(CnvList)
                F07_製品名称_Comb.Text = CCalc.Product_Data.katashiki_J

            End If

        End If

    End Sub

    '進捗確認メソッド
    Public Function 処理経過表示更新(ByRef msg As String) As Integer

        ' Each call advances Prog's progress value by one and shows msg with "処理中..." appended.
        ' DoEvents lets the progress display repaint during long processing. The Integer result is
        ' never assigned, so it is 0.
        Prog.ProgressValue = Prog.ProgressValue + 1
        Prog.SubMsg = msg & "処理中..."
        Application.DoEvents()
    End Function
    Private Sub F07_戻る_btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_戻る_btn.Click
        ' The owner form is shown again only if it still exists; Activated hid it while this form
        ' was active.
        If Not (Owner Is Nothing) AndAlso Not Owner.IsDisposed Then
            Owner.Show()
        End If
        ' Must be set before Close; otherwise the Closing handler cancels the close.
        bBackButtonPushed = True

        Me.Close()

    End Sub


    ''' <summary>
    ''' When the product changes, both item lists are emptied and the available list is rebuilt from
    ''' the product's Value(0). Any earlier selection is discarded, so calculation is disabled.
    ''' </summary>
    Private Sub F07_製品名称_Comb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_製品名称_Comb.SelectedIndexChanged
        Dim CnvList() As ListPartItem
        Dim CnvProduct As ListPartItem

        F07_部組選択_CList.Items.Clear()                        '部組　部品　材料リストクリア
        F07_選択済み_CList.Items.Clear()
        ' SelectedItem is Nothing when the index is -1, for example after F07_Clear_Parts. Option
        ' Strict Off lets the Object result be assigned to ListPartItem without an explicit cast.
        CnvProduct = F07_製品名称_Comb.SelectedItem             '選択された品名を取得

        If Not IsNothing(CnvProduct) Then                       '選択された品名がある場合
            CnvList = CCalc.F07_部組選択リスト作成(CnvProduct.Value(0))  '品名に対応する部組リスト作成
            If Not IsNothing(CnvList) Then                      '部組リストがある場合
                Me.F07_部組選択_CList.Items.AddRange(CnvList)   '部組を表示
            End If
        End If
        Me.F07_計算_Btn.Enabled = False


    End Sub

    ''' <summary>
    ''' Called after items are moved back to the available list. An empty selection simply disables
    ''' calculation; otherwise the full in-progress sheet check runs.
    ''' </summary>
    Private Sub F07_選択アイテム確認()

        If 0 = Me.F07_選択済み_CList.Items.Count Then
            Me.F07_計算_Btn.Enabled = False
        Else
            F07_選択アイテム確認2()
        End If

    End Sub
    ''' <summary>
    ''' Decides whether calculation may start. It enables the button only when no selected item
    ''' returns an in-progress sheet entry.
    ''' </summary>
    Private Sub F07_選択アイテム確認2()
        Dim i As Integer
        Dim bukumi_name As String
        Dim arr_list As ArrayList
        Dim rows As System.Windows.Forms.CheckedListBox.ObjectCollection
        Dim cnv_first As ListPartItem
        If 0 = Me.F07_選択済み_CList.Items.Count Then
            Me.F07_計算_Btn.Enabled = False
            Exit Sub
        End If


        'シート中間フラグチェック
        arr_list = New ArrayList

        rows = F07_選択済み_CList.Items

        For Each cnv_first In rows
            ' Each call may append names to arr_list. The product is passed by its combo Text, not
            ' by its number.
            Call CCalc.Product_Data.シート中間フラグチェック_解析(F07_製品名称_Comb.Text, cnv_first.Name, arr_list)
        Next cnv_first

        'シート中間フラグチェック
        If arr_list.Count > 0 Then
            Me.F07_計算_Btn.Enabled = False
            bukumi_name = "選択した製品、部組情報には入力途中のシートがあります。" & Chr(10) & "  内訳情報を確認してください。" & Chr(10)
            For i = 0 To arr_list.Count - 1
                bukumi_name = bukumi_name & (Chr(10) & "  " & arr_list(i))
            Next i
            Call Publication.EMsg.Eco_MsgBox_Cri(bukumi_name)
            Me.F07_計算_Btn.Enabled = False
        Else                                        'シート存在無し
            Me.F07_計算_Btn.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Moves the checked items from the available list to the selected list, adds them unchecked,
    ''' then rechecks whether calculation may start.
    ''' </summary>
    Private Sub F07_選択部組_確定_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_選択部組_確定_Btn.Click
        Dim j As Integer
        Dim rows2 As System.Windows.Forms.CheckedListBox.CheckedItemCollection
        Dim cnvRemoveItems As ListPartItem
        Dim cnv_first As ListPartItem
        Dim list_items As ArrayList


        list_items = New ArrayList

        ' BeginUpdate and EndUpdate on both lists suppress repainting during the bulk move.
        F07_部組選択_CList.BeginUpdate()
        F07_選択済み_CList.BeginUpdate()

        j = F07_部組選択_CList.CheckedItems.Count - 1
        If j > -1 Then

            rows2 = F07_部組選択_CList.CheckedItems          ' ListPartItemコレクション

            ' Items are collected first and removed in a separate loop, so CheckedItems is not
            ' changed while it is being enumerated.
            For Each cnv_first In rows2

                F07_選択済み_CList.Items.Add(cnv_first, False)
                list_items.Add(cnv_first)

            Next cnv_first


            For Each cnvRemoveItems In list_items
                F07_部組選択_CList.Items.Remove(cnvRemoveItems)
            Next cnvRemoveItems

        End If

        F07_部組選択_CList.EndUpdate()
        F07_選択済み_CList.EndUpdate()


        Call F07_選択アイテム確認2()

    End Sub


    ''' <summary>
    ''' Reverse of the confirm button: checked selected items go back to the available list.
    ''' </summary>
    Private Sub F07_選択部組_解除_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_選択部組_解除_Btn.Click
        Dim j As Integer
        Dim rows2 As System.Windows.Forms.CheckedListBox.CheckedItemCollection
        Dim cnvRemoveItems As ListPartItem
        Dim cnv_first As ListPartItem
        Dim list_items As ArrayList

        list_items = New ArrayList

        F07_部組選択_CList.BeginUpdate()
        F07_選択済み_CList.BeginUpdate()

        j = F07_選択済み_CList.CheckedItems.Count - 1

        If j > -1 Then
            rows2 = F07_選択済み_CList.CheckedItems          ' ListPartItemコレクション

            ' Sorting is turned off while items are appended and then turned on again. Setting
            ' Sorted to True re-sorts the whole list, so returned items take their sorted place.
            F07_部組選択_CList.Sorted = False

            For Each cnv_first In rows2
                F07_部組選択_CList.Items.Add(cnv_first, False)
                list_items.Add(cnv_first)
            Next cnv_first

            F07_部組選択_CList.Sorted = True

            For Each cnvRemoveItems In list_items
                F07_選択済み_CList.Items.Remove(cnvRemoveItems)
            Next cnvRemoveItems

            F07_部組選択_CList.Refresh()

        End If

        F07_部組選択_CList.EndUpdate()
        F07_選択済み_CList.EndUpdate()

        ' Uses the variant that first handles an empty selection, since moving items back can
        ' empty the selected list.
        Call F07_選択アイテム確認()

    End Sub

    ''' <summary>
    ''' Moves every available item to the selected list, keeping its order. x is the last index, so
    ''' an empty list skips the copy.
    ''' </summary>
    Private Sub F07_部組_全選択_確定_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_部組_全選択_確定_Btn.Click
        Dim i As Integer
        Dim x As Integer
        Dim cnv_Items() As ListPartItem

        F07_部組選択_CList.BeginUpdate()
        F07_選択済み_CList.BeginUpdate()

        x = F07_部組選択_CList.Items.Count - 1

        If x > -1 Then

            ' The array is sized to x+1 slots. The placeholder objects are then overwritten by
            ' CopyTo.
            ReDim cnv_Items(x)  '各項目配列用意
            For i = 0 To x
                cnv_Items(i) = New ListPartItem
            Next i

            F07_部組選択_CList.Items.CopyTo(cnv_Items, 0)   '各項目をコピー

            F07_選択済み_CList.Items.AddRange(cnv_Items)    '追加

            F07_部組選択_CList.Items.Clear()                'クリア

        End If

        F07_部組選択_CList.EndUpdate()
        F07_選択済み_CList.EndUpdate()

        Call F07_選択アイテム確認2()

    End Sub


    ''' <summary>
    ''' Moves every selected item back to the available list and empties the selection, which makes
    ''' F07_選択アイテム確認 disable calculation.
    ''' </summary>
    Private Sub F07_部組_全選択_解除_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_部組_全選択_解除_Btn.Click
        Dim i As Integer
        Dim x As Integer
        Dim cnv_Items() As ListPartItem

        F07_部組選択_CList.BeginUpdate()
        F07_選択済み_CList.BeginUpdate()

        x = F07_選択済み_CList.Items.Count - 1

        If x > -1 Then

            ReDim cnv_Items(x)  '各項目配列用意
            For i = 0 To x
                cnv_Items(i) = New ListPartItem
            Next i

            F07_選択済み_CList.Items.CopyTo(cnv_Items, 0)   '各項目をコピー
            F07_部組選択_CList.Items.AddRange(cnv_Items)    '追加
            F07_選択済み_CList.Items.Clear()                'クリア

            F07_部組選択_CList.Refresh()

        End If

        F07_部組選択_CList.EndUpdate()
        F07_選択済み_CList.EndUpdate()

        Call F07_選択アイテム確認()


    End Sub

    ''' <summary>
    ''' Moves the selected item up one place. Example: an item at index 2 is removed, reinserted at
    ''' 1, and the selection follows it. Index 0 or no selection (-1) does nothing.
    ''' </summary>
    Private Sub F07_表示順序変更_前_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_表示順序変更_前.Click
        Dim x As Integer
        Dim cnv_Items As New ListPartItem

        F07_選択済み_CList.BeginUpdate()

        x = F07_選択済み_CList.SelectedIndex

        If x > 0 Then       '先頭以外が選択されている場合
            cnv_Items = F07_選択済み_CList.SelectedItem
            F07_選択済み_CList.Items.Remove(cnv_Items)
            F07_選択済み_CList.Items.Insert(x - 1, cnv_Items)
            F07_選択済み_CList.SelectedIndex = x - 1
        End If

        F07_選択済み_CList.EndUpdate()

    End Sub

    ''' <summary>
    ''' Moves the selected item down one place. With 4 items, index 3 is last and is left alone,
    ''' while index 1 moves to 2. The order set here is the order passed to the calculation.
    ''' </summary>
    Private Sub F07_表示順序変更_後_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_表示順序変更_後.Click
        Dim x As Integer
        Dim c As Integer
        Dim cnv_Items As New ListPartItem

        F07_選択済み_CList.BeginUpdate()

        x = F07_選択済み_CList.SelectedIndex
        c = F07_選択済み_CList.Items.Count

        If x > -1 And x < c - 1 Then       '最後以外が選択されている場合
            cnv_Items = F07_選択済み_CList.SelectedItem
            F07_選択済み_CList.Items.Remove(cnv_Items)
            F07_選択済み_CList.Items.Insert(x + 1, cnv_Items)
            F07_選択済み_CList.SelectedIndex = x + 1
        End If

        F07_選択済み_CList.EndUpdate()

    End Sub

    ''' <summary>
    ''' Builds 解析情報 from the chosen product and the selected items, runs the calculation, and
    ''' generates the Japanese and English PEAD sheets. Only when both generations succeed does it
    ''' fill the analysis tab and switch to it.
    ''' </summary>
    Private Sub F07_計算_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_計算_Btn.Click
        Dim cnv_rows As System.Windows.Forms.CheckedListBox.ObjectCollection
        Dim cnv_first As ListPartItem
        Dim cnv_data As New C07_解析用データ計算
        Dim RtnDialog As DialogResult
        Dim RtnCode As Boolean
        Dim arrlist As System.Collections.ArrayList
        Dim Get_Product As ListPartItem

        arrlist = New System.Collections.ArrayList

        RtnCode = True
        ' The tab control is disabled while processing runs. It is re-enabled at the end whether
        ' the user cancels, a step fails, or all steps succeed.
        Me.F07_TabControl.Enabled = False

        解析情報 = New C07_解析項目  '解析対象データ（製品）クラス生成
        Get_Product = F07_製品名称_Comb.SelectedItem
        解析情報.Prod_Name = Get_Product.Name
        解析情報.Prod_No = Get_Product.Value(0)

        cnv_rows = F07_選択済み_CList.Items

        ' Item names and their Value(2) are stored in the order of the selected list, so
        ' Bukumi_Name and Bukumi_No stay index-aligned.
        For Each cnv_first In cnv_rows
            解析情報.Bukumi_Name.Add(cnv_first.Name)
            arrlist.Add(cnv_first.Value(2))
        Next cnv_first
        解析情報.Bukumi_No = arrlist

        RtnDialog = Publication.EMsg.Eco_MsgBox_QueOKCan(Me, "計算処理を行います。")
        If RtnDialog = DialogResult.OK Then          'イベントとの関係上ＯＫだけにする必要あり
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Makes this form the owner of the calculation's progress display.
            cnv_data.Prog.Owner = Me


            cnv_data.計算処理_Button処理(解析情報)


            Application.DoEvents()

            CDisp.Pattern_File_Refresh(解析情報.Prod_Name)

            '=================================================================
            If RtnCode = True Then
                SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ日本語.xls")
                RtnCode = CDisp.ＰＥＡＤシート_K170_生成("", 解析情報.Prod_Name, True)
            End If
            If RtnCode = True Then
                SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ英語.xls")
                RtnCode = CDisp.ＰＥＡＤシート_K170E_生成("", 解析情報.Prod_Name, True)
            End If


            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' After a failure no success message is shown, and the analysis tab remains disabled
            ' from F07_Clear_Parts.
            If RtnCode = True Then
                Call Publication.EMsg.Eco_MsgBox_Inf(Me, "計算処理が終了しました。")

                Me.F07_解析データ表示_Tab.Enabled = True           'タブを有効にする

                Me.F07_製品形式表示_Text.Text = Me.F07_製品名称_Comb.Text         '表示項目作成
                Me.F07_部組表示リスト.Items.Clear()                        '部組　部品　材料リストクリア

                ' The result tab lists the same selected items, in the same order, that were
                ' passed to the calculation.
                For Each cnv_first In cnv_rows
                    Me.F07_部組表示リスト.Items.Add(cnv_first)
                Next cnv_first


                'グラフコンボボックス作成
                Dim Data_List_FileName As String
                Dim Parameter(1) As String

                ' The combo data file is located relative to the folder returned by
                ' Publication.Get_Path.
                Data_List_FileName = Publication.Get_Path() & "..\data\T021.TXT"         'ファイル名確定
                Call CDisp.F07_グラフコンボボックスデータ作成(Data_List_FileName)

                Parameter(0) = "インベントリ"
                Parameter(1) = "インパクト"

                Me.F07_負荷種別_Cmb.Items.Clear()
                Me.F07_負荷種別_Cmb.Items.AddRange(Parameter)

                ' Selects the first load type so the load combo starts with a value.
                Me.F07_負荷種別_Cmb.SelectedIndex = 0

                'タブを計算実行後に表示するタブに選択する
                Me.Tab_Change_Esc_Flg = 1
                ' Tab_Change_Esc_Flg is raised only around this switch, so the tab handler exits
                ' instead of showing its warning and sending the user back to tab 0.
                Me.F07_TabControl.SelectedTab = Me.F07_解析データ表示_Tab
                Me.Tab_Change_Esc_Flg = 0

            End If
        End If

        Me.F07_TabControl.Enabled = True                    'タブを有効にする

    End Sub

    Private Sub F07_解析データ表示_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' While this form is active its owner is hidden; the back buttons show it again.
        If Not (Owner Is Nothing) AndAlso Not Owner.IsDisposed Then
            Owner.Hide()
            Me.TopMost = False
        End If

    End Sub

    Private Sub F07_解析データ表示_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        '画面閉じ不許可処理
        If bBackButtonPushed = False Then
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Second back button with the same behavior as F07_戻る_btn: show the owner, allow the close,
    ''' then close.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_戻る2_Btn.Click

        If Not (Owner Is Nothing) AndAlso Not Owner.IsDisposed Then
            Owner.Show()
        End If

        bBackButtonPushed = True

        Me.Close()   '閉じボタン追加

    End Sub

    Private Sub F07_製品内訳表示_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_製品内訳表示_Btn.Click
        ' Every report button first requires the product name from the last calculation in 解析情報.
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        ' WRITE_FILE is one shared registry value under BRIMEFEN/PROG. Each report button
        ' overwrites it just before its own call, so the setting and the call must stay together.
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "製品用内訳シート.xls")

        '内訳一覧生成処理→選択実行 
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        'クラス、コマンドボタンイベント
        Call CDisp.製品用内訳_K191_表示("", 解析情報.Prod_Name, Nothing)

        ' The wait cursor is reset only after the report call returns.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub F07_製造サイト用内訳表示_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_製造サイト用内訳表示_Btn.Click
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        ' Same pattern as the other report buttons: write WRITE_FILE, then call the CDisp display
        ' routine with the product name from 解析情報.
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "製造サイト用内訳シート.xls")
        '内訳一覧生成処理→選択実行 

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'クラス、コマンドボタンイベント
        Call CDisp.製造サイト用内訳_K192_表示("", 解析情報.Prod_Name, Nothing)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub F07_ステージ用内訳表示_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_ステージ用内訳表示_Btn.Click
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ステージ用内訳シート.xls")
        '内訳一覧生成処理→選択実行 

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'クラス、コマンドボタンイベント
        Call CDisp.ステージ用内訳_K193_表示("", 解析情報.Prod_Name, Nothing)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub F07_LCI計算書表示_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_LCI計算書表示_Btn.Click

        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＬＣＩ計算書シート.xls")
        '内訳一覧生成処理→選択実行 

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'クラス、コマンドボタンイベント
        Call CDisp.LCI計算書_K194_表示("", 解析情報.Prod_Name, Nothing)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub F07_LCIA計算書表示_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_LCIA計算書表示_Btn.Click
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＬＣＩＡ計算書シート.xls")
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Call CDisp.LCIA計算書_K195_表示("", 解析情報.Prod_Name, Nothing)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub F07_グラフ表示_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_グラフ表示_Btn.Click

        ' Unlike the other report buttons, the graph uses the product shown on the analysis tab
        ' rather than 解析情報.Prod_Name.
        If Me.F07_製品形式表示_Text.Text = "" Then
            Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        Else
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' PRODUCT, WRITE_FILE, GRAPHTYPE and GRAPHITEM are all written before グラフシート_表示, so
            ' the graph is built from the load type and item currently chosen in the two combos.
            SaveSetting("BRIMEFEN", "PROG", "PRODUCT", Me.F07_製品形式表示_Text.Text)
            SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "解析グラフ.xls")

            SaveSetting("BRIMEFEN", "PROG", "GRAPHTYPE", Me.F07_負荷種別_Cmb.Text)
            SaveSetting("BRIMEFEN", "PROG", "GRAPHITEM", Me.F07_負荷項目名_Cmb.Text)

            Call CDisp.グラフシート_表示("", Me.F07_製品形式表示_Text.Text, True)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub F07_更新履歴管理表示_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_更新履歴管理表示_Btn.Click
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' This report takes the product name directly and writes no registry value first.
        Call CDisp.更新履歴_管理表_表示(解析情報.Prod_Name)
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub F06_K_Button_pead_disp_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_K_Button_pead_disp_J.Click
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Displays the Japanese PEAD sheet, using the same WRITE_FILE value the calculation used
        ' when generating it.
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ日本語.xls")

        Call CDisp.ＰＥＡＤシート_K170_表示("", 解析情報.Prod_Name, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Exit Sub
    End Sub
    Private Sub F06_K_Button_sei_disp_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_K_Button_sei_disp_J.Click
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        ' The Japanese product data sheet and the Japanese PEIDS sheet both use the same
        ' WRITE_FILE value.
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        CDisp.製品データシート_K172_表示("", 解析情報.Prod_Name, Nothing)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub F06_K_Button_peids_disp_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_K_Button_peids_disp_J.Click
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        CDisp.PEIDSシート_K173_表示("", 解析情報.Prod_Name, Nothing)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub
    Private Sub F06_K_Button_pead_disp_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_K_Button_pead_disp_E.Click
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Displays the English PEAD sheet generated by the calculation.
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ英語.xls")

        Call CDisp.ＰＥＡＤシート_K170E_表示("", 解析情報.Prod_Name, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub F06_K_Button_sei_disp_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_K_Button_sei_disp_E.Click

        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        ' The English product data and PEIDS sheets share one WRITE_FILE value, and their display
        ' calls take only two arguments.
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート英語版.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        CDisp.製品データシート_K175_表示("", 解析情報.Prod_Name)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub F06_K_Button_peids_disp_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_K_Button_peids_disp_E.Click
        If 解析情報.Prod_Name = "" Then Call Publication.EMsg.Eco_MsgBox_Cri("製品形式を入力してください。") : Exit Sub

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート英語版.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        CDisp.PEIDSシート_K176_表示("", 解析情報.Prod_Name)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

End Class
