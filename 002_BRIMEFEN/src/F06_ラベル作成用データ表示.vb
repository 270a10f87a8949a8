' Drives label-data work for one product on two tabs: a batch tab and a recycle tab, each with its
' own product tree, weight boxes and result group boxes. On load and on every tab switch,
' F06_Folder_Class_Set builds the selected tab's tree once and copies values from the shared
' Product_Data into that tab. A tab switch also disables every result group and decides whether
' calculation is allowed. The calculate, display and JEMAI buttons create or open Excel workbooks
' through CLabelMK, after storing the target workbook name under BRIMEFEN\PROG\WRITE_FILE. The
' owner form stays hidden while this form is active, and the form refuses to close until the back
' button is pressed.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel.XlPageOrientation
Imports Microsoft.Office.Interop.Excel.XlPaperSize
Imports System.Runtime.InteropServices
Imports JRO

Partial Public Class F06_ラベル作成用データ表示
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up the form in a fixed order: choose the tab, fill it, attach the weight handlers, and
    ''' only then arm the tab-change handler through load_call_flg.
    ''' </summary>
    Private Sub F06_ラベル作成用データ表示_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A product with indirect data opens directly on the recycle tab (index 1), because the
        ' batch tab refuses to calculate such products.
        If C06Public.fnCheckIndirectData(Product_Data.Gai_No) = True Then
            ' load_call_flg is only set True further down, so the tab-change handler this may
            ' raise exits early. The tab is instead filled by the explicit call that follows.
            F06_TabControl.SelectedIndex = 1
        End If

        'フォルダー関連初期セット
        F06_Folder_Class_Set()

        ' The model text and PEAD graph flag are copied to the batch tab here.
        ' F06_Folder_Class_Set fills them only on tab switches, and it sets only the flag, not the
        ' model text.
        Me.F06_形式_Text.Text = Product_Data.katashiki_J
        Me.F06_PEADグラフ自動作成_chk.Checked = Product_Data.PEAD_Grf_MkFlg
        ' Result groups stay disabled until a calculation succeeds, so no sheet can be shown for
        ' data that has not been calculated in this session.
        Me.F06_公開データ表示_GBox.Enabled = False
        Me.F06_内訳データ表示_GBox.Enabled = False
        Me.F06_ファイル作成保存_GBox.Enabled = False
        Me.F06_表示オプション_Grp.Enabled = False

        ' The handlers are attached after F06_Folder_Class_Set has filled the weight boxes, so
        ' that initial fill does not run Text_Change. Later refills on tab switches or tree
        ' changes can run it.
        AddHandler F06_Text_seihinkg.TextChanged, AddressOf Me.Text_Change  'Text変更イベントハンドラに追加 
        AddHandler F06_Text_housou.TextChanged, AddressOf Me.Text_Change  'Text変更イベントハンドラに追加 
        AddHandler F06_Text_zentai.TextChanged, AddressOf Me.Text_Change  'Text変更イベントハンドラに追加 

        AddHandler F06_Text_seihinkg.Leave, AddressOf Me.Text_Focus_out
        AddHandler F06_Text_housou.Leave, AddressOf Me.Text_Focus_out
        AddHandler F06_Text_zentai.Leave, AddressOf Me.Text_Focus_out

        Me.F06_重量更新ボタン.Enabled = False

        ' The recycle tab gets the same setup as the batch tab, using its own controls and the R_
        ' handlers.
        Me.F06_R_形式_Text.Text = Product_Data.katashiki_J
        Me.F06_R_PEADグラフ自動作成_chk.Checked = Product_Data.PEAD_Grf_MkFlg
        Me.F06_Recycle_公開データ表示_GBox.Enabled = False
        Me.F06_Recycle_内訳データ表示_GBox.Enabled = False
        Me.F06_Recycle_ファイル作成保存_GBox.Enabled = False
        Me.F06_R_表示オプション_Grp.Enabled = False

        AddHandler F06_R_Text_seihinkg.TextChanged, AddressOf Me.R_Text_Change  'Text変更イベントハンドラに追加 
        AddHandler F06_R_Text_housou.TextChanged, AddressOf Me.R_Text_Change  'Text変更イベントハンドラに追加 
        AddHandler F06_R_Text_zentai.TextChanged, AddressOf Me.R_Text_Change  'Text変更イベントハンドラに追加 

        AddHandler F06_R_Text_seihinkg.Leave, AddressOf Me.R_Text_Focus_out
        AddHandler F06_R_Text_housou.Leave, AddressOf Me.R_Text_Focus_out
        AddHandler F06_R_Text_zentai.Leave, AddressOf Me.R_Text_Focus_out

        Me.F06_重量更新ボタン.Enabled = False

        ' From here on, tab switches run the full refresh in F06_TabControl_SelectedIndexChanged.
        load_call_flg = True
        Me.F06_形式_Text.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(192, Byte), CType(192, Byte))
        Me.F06_R_形式_Text.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(192, Byte), CType(192, Byte))

        loading_flg = False

        ' The form is shown before the text-changed handler runs, so that work happens on a
        ' visible form.
        Me.Show()


        ' The stored previous model text is cleared, then the model text handler is called
        ' directly with no sender or arguments.
        Me.F06_形式_Text_Text_Bak = ""
        Me.F06_形式_Text_TextChanged(Nothing, Nothing)

    End Sub


    ''' <summary>
    ''' Each time this form comes to the front, a live owner is hidden and TopMost is switched off.
    ''' The owner reappears only through the back button.
    ''' </summary>
    Private Sub F06_ラベル作成用データ表示_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Me.Owner Is Nothing = False AndAlso Me.Owner.IsDisposed = False Then
            Me.Owner.Hide()
            Me.TopMost = False
        End If
    End Sub
    ''' <summary>
    ''' Every close attempt is cancelled, including the window's close box, unless the back button
    ''' set bBackButtonPushed first.
    ''' </summary>
    Private Sub F06_ラベル作成用データ表示_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Me.bBackButtonPushed = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Works only on the currently selected tab. The tab is identified by its Name string, so if a
    ''' tab is renamed, neither branch runs and that tab is never filled.
    ''' </summary>
    Private Function F06_Folder_Class_Set() As Integer
        ' Each tab's tree wrapper is created once and reused. Later calls skip creation and only
        ' reselect the product.
        If (Me.F06_TabControl.SelectedTab.Name = "F06_ラベル作成用_一括処理") Then
            If IsNothing(Me.一括処理_TreeTreeView) = True Then
                ' BeginUpdate and EndUpdate suspend redrawing while the tree is cleared and
                ' rebuilt.
                Me.F06_一括処理_TreeView.BeginUpdate()
                Me.一括処理_TreeTreeView = New 製品選択(Me.F06_一括処理_TreeView, False)

                Me.F06_一括処理_TreeView.Nodes.Clear()
                Me.一括処理_TreeTreeView.RootPath = ""

                AddHandler Me.一括処理_TreeTreeView.Change, AddressOf Me.一括処理_TreeTreeView_Changed

                ' Set before the first Path assignment, so a Change raised by it is not ignored by
                ' 一括処理_TreeTreeView_Changed, which reloads data only while this flag is non-zero.
                Me.一括処理_load_call_flg = 1
                Me.一括処理_TreeTreeView.Path = Product_Data.Product_No
                Me.F06_一括処理_TreeView.EndUpdate()
            End If

            ' Runs on every call, including right after creation, so the tree always reselects the
            ' product currently in Product_Data.
            Me.一括処理_TreeTreeView.Path = Product_Data.Product_No '製品構成の製品形式情報を現画面に移し変え、フォルダー選択を行う

            Me.F06_PEADグラフ自動作成_chk.Checked = Product_Data.PEAD_Grf_MkFlg

            ' These assignments may raise TextChanged on the weight boxes once Load has attached
            ' the handlers.
            Me.F06_Text_seihinkg.Text = Product_Data.seihinkg
            Me.F06_Text_housou.Text = Product_Data.housou
            Me.F06_Text_zentai.Text = Product_Data.zentai

            ' Disabled after the weight boxes are filled, so the update button starts disabled
            ' whatever their TextChanged handlers did.
            Me.F06_重量更新ボタン.Enabled = False
        ElseIf (Me.F06_TabControl.SelectedTab.Name = "F06_ラベル作成_リサイクル") Then
            ' The recycle branch mirrors the batch branch, with its own wrapper, flag and
            ' controls.
            If IsNothing(Me.リサイクル_TreeTreeView) = True Then
                Me.F06_リサイクル_TreeView.BeginUpdate()
                Me.リサイクル_TreeTreeView = New 製品選択(Me.F06_リサイクル_TreeView, False)

                Me.F06_リサイクル_TreeView.Nodes.Clear()
                Me.リサイクル_TreeTreeView.RootPath = ""

                AddHandler Me.リサイクル_TreeTreeView.Change, AddressOf Me.リサイクル_TreeTreeView_Changed

                Me.リサイクル_load_call_flg = 1
                Me.リサイクル_TreeTreeView.Path = Product_Data.Product_No
                Me.F06_リサイクル_TreeView.EndUpdate()
            End If

            Me.リサイクル_TreeTreeView.Path = Product_Data.Product_No '製品構成の製品形式情報を現画面に移し変え、フォルダー選択を行う

            Me.F06_R_PEADグラフ自動作成_chk.Checked = Product_Data.PEAD_Grf_MkFlg

            Me.F06_R_Text_seihinkg.Text = Product_Data.seihinkg
            Me.F06_R_Text_housou.Text = Product_Data.housou
            Me.F06_R_Text_zentai.Text = Product_Data.zentai

            ' As in the batch branch, disabled last so the refilled weights leave the recycle
            ' update button off.
            Me.F06_R_重量更新ボタン.Enabled = False
        End If

        ' Always returns 0, and no caller reads the result.
        Return 0
    End Function
    ''' <summary>
    ''' Switching tabs discards any enabled results on both tabs, then decides whether the calculate
    ''' buttons may be used.
    ''' </summary>
    Private Sub F06_TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles F06_TabControl.SelectedIndexChanged
        ' Ignores tab changes made while Load is still running.
        If load_call_flg = False Then
            Exit Sub
        End If
        Call F06_Folder_Class_Set()
        Me.F06_公開データ表示_GBox.Enabled = False
        Me.F06_内訳データ表示_GBox.Enabled = False
        Me.F06_ファイル作成保存_GBox.Enabled = False
        Me.F06_表示オプション_Grp.Enabled = False

        Me.F06_Recycle_公開データ表示_GBox.Enabled = False
        Me.F06_Recycle_内訳データ表示_GBox.Enabled = False
        Me.F06_Recycle_ファイル作成保存_GBox.Enabled = False
        Me.F06_R_表示オプション_Grp.Enabled = False


        Dim meg As String = "間接データがある製品は、一括処理できません。" & vbNewLine & _
                            "リサイクル処理で計算してください。"

        Dim msg1 As String
        Dim ii As Integer
        ' If the model has no sheets, both calculate buttons are disabled without a message.
        If Product_Data.シート数(Product_Data.katashiki_J) > 0 Then
            ' On the batch tab (index 0), indirect data blocks calculation. The error message
            ' tells the user to use recycle processing instead.
            If Me.F06_TabControl.SelectedIndex = 0 Then
                If C06Public.fnCheckIndirectData(Product_Data.Gai_No) = True Then
                    Me.F06_計算_Button.Enabled = False
                    Me.F06_計算_Button_R.Enabled = False
                    EMsg.Eco_MsgBox_Cri(meg)
                    ' Returns at once, leaving both calculate buttons disabled.
                    Exit Sub
                End If
                Me.F06_計算_Button.Enabled = True
                Me.F06_計算_Button_R.Enabled = True
            Else
                ' On the other tab, sheets still flagged as partly entered block calculation. For
                ' example, if two sheets A and B are returned, the message is the header, a blank
                ' line, then "  A" and "  B" on separate lines.
                Dim ary_chu As ArrayList = Product_Data.シート中間フラグチェック(Product_Data.katashiki_J)
                If ary_chu.Count > 0 Then
                    msg1 = "選択した製品情報には入力途中のシートがあります。" & vbLf & _
                           "  内訳情報を確認してください。" & vbLf
                    For ii = 0 To ary_chu.Count - 1
                        msg1 = msg1 & (vbLf & "  " & ary_chu(ii))
                    Next
                    Me.F06_計算_Button.Enabled = False
                    Me.F06_計算_Button_R.Enabled = False
                    EMsg.Eco_MsgBox_Cri(msg1)
                Else
                    Me.F06_計算_Button.Enabled = True
                    Me.F06_計算_Button_R.Enabled = True
                End If
            End If
        Else
            Me.F06_計算_Button.Enabled = False
            Me.F06_計算_Button_R.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Moves the shared progress dialog forward by exactly 1, not by ProgressStep, and shows msg
    ''' with "処理中..." appended. DoEvents lets the dialog repaint during long synchronous work.
    ''' Always returns 0.
    ''' </summary>
    Public Function 処理経過表示更新(ByRef msg As String) As Integer
        Prog.ProgressValue = Prog.ProgressValue + 1
        Prog.SubMsg = msg & "処理中..."
        System.Windows.Forms.Application.DoEvents()

        Return 0
    End Function

    ''' <summary>
    ''' Shows the owner again if it still exists, then marks the back button as pressed so the
    ''' Closing handler allows this close.
    ''' </summary>
    Private Sub F06_戻る_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_戻る_Button.Click
        If Me.Owner Is Nothing = False AndAlso Me.Owner.IsDisposed = False Then
            Me.Owner.Show()
        End If
        Me.bBackButtonPushed = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs only after OK is confirmed, and locks the tabs while running. The result of the
    ''' calculation itself is not checked. The PEAD workbooks are then generated in order, Japanese
    ''' first and English second.
    ''' </summary>
    Private Sub F06_計算_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_計算_Button.Click
        ' Each workbook call is preceded by storing its file name under BRIMEFEN\PROG\WRITE_FILE;
        ' keep each pair together and in this order.
        Dim obj As New C06_ラベル作成用データ計算
        Dim flg_OK As Boolean = True
        ' The calculator works on the form's shared product data.
        obj.Product_Data = Product_Data

        If EMsg.Eco_MsgBox_QueOKCan(Me, "計算処理を行います。") = System.Windows.Forms.DialogResult.OK Then
            Me.F06_TabControl.Enabled = False
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
            ' The calculator's own progress dialog is owned by this form and cannot be cancelled.
            obj.Prog.Owner = Me
            obj.Prog.btnCancel.Visible = False
            obj.計算処理_Button処理()
            ' Combo information and pattern files are refreshed before the PEAD sheets are
            ' generated from them.
            Call Me.F06_ラベル作成_コンボ情報設定()

            Application.DoEvents()
            Call CLabelMK.Pattern_File_Refresh(F06_形式_Text.Text)

            ' flg_OK starts True, so the Japanese sheet is always attempted. The English sheet is
            ' skipped if the Japanese one fails.
            If flg_OK = True Then
                SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ日本語.xls")
                flg_OK = CLabelMK.ＰＥＡＤシート_L170_生成("", F06_形式_Text.Text, Product_Data.PEAD_Grf_MkFlg)
            End If
            If flg_OK = True Then
                SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ英語.xls")
                flg_OK = CLabelMK.ＰＥＡＤシート_L170E_生成("", F06_形式_Text.Text, Product_Data.PEAD_Grf_MkFlg)
            End If

            Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
            ' On failure there is no completion message and the result groups stay disabled, but
            ' the tabs are unlocked again either way.
            If flg_OK = True Then
                EMsg.Eco_MsgBox_Inf(Me, "計算処理が終了しました。")

                'グループボックス使用可
                Me.F06_公開データ表示_GBox.Enabled = True
                Me.F06_内訳データ表示_GBox.Enabled = True
                Me.F06_ファイル作成保存_GBox.Enabled = True
                Me.F06_表示オプション_Grp.Enabled = True


            End If
            Me.F06_TabControl.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Each single-sheet display button requires a model name, records the workbook name in
    ''' WRITE_FILE, and shows one sheet with a wait cursor.
    ''' </summary>
    Private Sub F06_Button_pead_disp_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_Button_pead_disp_J.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ日本語.xls")
        ' The PEAD displays pass the product's graph flag. Most other sheet displays pass Nothing,
        ' and the English ones pass only two arguments.
        CLabelMK.ＰＥＡＤシート_L170_表示("", F06_形式_Text.Text, Product_Data.PEAD_Grf_MkFlg)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    Private Sub F06_Button_sei_disp_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_Button_sei_disp_J.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート.xls")
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        CLabelMK.製品データシート_L172_表示("", F06_形式_Text.Text, Nothing)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    Private Sub F06_Button_peids_disp_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_Button_peids_disp_J.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート.xls")
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        CLabelMK.PEIDSシート_L173_表示("", F06_形式_Text.Text, Nothing)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    Private Sub F06_Button_pead_disp_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_Button_pead_disp_E.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ英語.xls")
        CLabelMK.ＰＥＡＤシート_L170E_表示("", F06_形式_Text.Text, Product_Data.PEAD_Grf_MkFlg)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    Private Sub F06_Button_sei_disp_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_Button_sei_disp_E.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート英語版.xls")
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        CLabelMK.製品データシート_L175_表示("", F06_形式_Text.Text)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    Private Sub F06_Button_peids_disp_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_Button_peids_disp_E.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート英語版.xls")
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        CLabelMK.PEIDSシート_L176_表示("", F06_形式_Text.Text)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    Private Sub F06_製品表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_製品表示_Button.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "製品用内訳シート.xls")
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        CLabelMK.製品用内訳_L191_表示("", F06_形式_Text.Text, Nothing)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す

    End Sub

    Private Sub F06_製造サイト表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_製造サイト表示_Button.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "製造サイト用内訳シート.xls")
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        CLabelMK.製造サイト用内訳_L192_表示("", F06_形式_Text.Text, Nothing)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    Private Sub F06_ステージ表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_ステージ表示_Button.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ステージ用内訳シート.xls")
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        CLabelMK.ステージ用内訳_L193_表示("", F06_形式_Text.Text, Nothing)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    Private Sub F06_LCI計算書表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_LCI計算書表示_Button.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＬＣＩ計算書シート.xls")
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        CLabelMK.LCI計算書_L194_表示("", F06_形式_Text.Text, Nothing)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    Private Sub F06_LCIA計算書表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_LCIA計算書表示_Button.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＬＣＩＡ計算書シート.xls")
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        CLabelMK.LCIA計算書_L195_表示("", F06_形式_Text.Text, Nothing)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    ''' <summary>
    ''' The only display button here that does not store a workbook name in WRITE_FILE before
    ''' calling CLabelMK.
    ''' </summary>
    Private Sub F06_更新履歴管理_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_更新履歴管理_Button.Click
        If Me.F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする
        Call CLabelMK.更新履歴_管理表_表示(F06_形式_Text.Text)
        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
    End Sub

    ''' <summary>
    ''' Builds the Japanese submission workbook as a chain of nine sheet steps, then shows it. The
    ''' tabs are locked for the whole run.
    ''' </summary>
    Private Sub F06_JEMAI提出_J_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_JEMAI提出_J_Button.Click

        Me.F06_TabControl.Enabled = False
        Dim ret_ok As Boolean
        Dim ary As ArrayList

        ret_ok = True
        ary = New ArrayList
        ary.Add("JEMAI提出用日本語.xls")
        ary.Add("ＰＥＡＤ日本語.xls")
        ary.Add("公開シート.xls")
        ary.Add("内訳シート.xls")
        ary.Add("製品用内訳シート.xls")
        ary.Add("製造サイト用内訳シート.xls")
        ary.Add("ステージ用内訳シート.xls")
        ary.Add("ＬＣＩ計算書シート.xls")
        ary.Add("ＬＣＩＡ計算書シート.xls")
        ' Checks the submission workbook and its eight source workbooks for this model before
        ' anything is written. If the check fails, the tabs are unlocked and nothing runs.
        ret_ok = CLabelMK.ReportFileUsingCheck(Me.F06_形式_Text.Text, ary)

        If ret_ok = False Then
            Me.F06_TabControl.Enabled = True
            Exit Sub
        End If

        ' A fresh dialog is assigned to the shared Prog, which 処理経過表示更新 advances and each sheet
        ' step also receives. It cannot be cancelled.
        Prog = New WaitDialog
        Prog.Owner = Me
        Prog.MainMsg = "ただいま処理中です。しばらくお待ちください。"
        Prog.SubMsg = ""
        Prog.ProgressMsg = ""
        Prog.ProgressMin = 0
        Prog.ProgressMax = 100
        Prog.ProgressValue = 0
        Prog.ProgressStep = 14
        Prog.btnCancel.Visible = False

        Prog.Show()
        System.Windows.Forms.Application.DoEvents()

        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする

        ' WRITE_FILE is set once for the whole chain, unlike the single-sheet buttons, which set
        ' it before each call.
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "JEMAI提出用日本語.xls")

        ' Each step runs only if every earlier step returned True, so the first failure skips all
        ' the rest. The order is PEAD copy, PEIDS, product data, breakdown, product, manufacturing
        ' site, stage, LCI, then LCIA.
        If (ret_ok = True) Then
            処理経過表示更新("ＰＥＡＤシート")
            ret_ok = CLabelMK.ＰＥＡＤシート_L170_複写("Dummy", Me.F06_形式_Text.Text, Product_Data.PEAD_Grf_MkFlg, Prog)
            ' Forces a collection after each step, so objects left over from one sheet's Excel
            ' work can be reclaimed before the next step starts.
            System.GC.Collect()
        End If
        If (ret_ok = True) Then
            処理経過表示更新("ＰＥＩＤＳシート")
            ret_ok = CLabelMK.PEIDSシート_L173_表示("Dummy", Me.F06_形式_Text.Text, Prog)
            System.GC.Collect()
        End If
        If (ret_ok = True) Then
            処理経過表示更新("製品データシート")
            ret_ok = CLabelMK.製品データシート_L172_表示("Dummy", Me.F06_形式_Text.Text, Prog)
            System.GC.Collect()
        End If
        If (ret_ok = True) Then
            処理経過表示更新("内訳シート")
            ret_ok = CLabelMK.内訳シート_L171_表示("Dummy", Me.F06_形式_Text.Text, Prog)
            System.GC.Collect()
        End If
        If (ret_ok = True) Then
            処理経過表示更新("製品用シート")
            ret_ok = CLabelMK.製品用内訳_L191_表示("Dummy", Me.F06_形式_Text.Text, Prog)
            System.GC.Collect()
        End If
        If (ret_ok = True) Then
            処理経過表示更新("製造サイト用シート")
            ret_ok = CLabelMK.製造サイト用内訳_L192_表示("Dummy", Me.F06_形式_Text.Text, Prog)
            System.GC.Collect()
        End If

        If (ret_ok = True) Then
            処理経過表示更新("ステージ用シート")
            ret_ok = CLabelMK.ステージ用内訳_L193_表示("Dummy", Me.F06_形式_Text.Text, Prog)
            System.GC.Collect()
        End If
        If (ret_ok = True) Then
            処理経過表示更新("LCI計上ステージ用シート")
            ret_ok = CLabelMK.LCI計算書_L194_表示("Dummy", Me.F06_形式_Text.Text, Prog)
            System.GC.Collect()
        End If
        If (ret_ok = True) Then
            処理経過表示更新("LCIA計上ステージ用シート")
            ret_ok = CLabelMK.LCIA計算書_L195_表示("Dummy", Me.F06_形式_Text.Text, Prog)
            System.GC.Collect()
        End If

        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す

        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す
        ' The bar is pushed to 100 and the dialog closed whether the chain succeeded or stopped
        ' early.
        Prog.ProgressValue = 100
        System.Windows.Forms.Application.DoEvents()
        Prog.Hide()
        Prog.Close()

        ' The finished submission workbook is shown only if all nine steps succeeded.
        If (ret_ok = True) Then
            CLabelMK.JEMAI提出用_日本語_表示(Me.F06_形式_Text.Text)
        End If

        Me.F06_TabControl.Enabled = True
    End Sub

    ''' <summary>
    ''' English counterpart of the Japanese submission, with three sheet steps (PEAD copy, PEIDS,
    ''' product data) and no progress dialog. The tabs are not locked.
    ''' </summary>
    Private Sub F06_JEMAI提出_E_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_JEMAI提出_E_Button.Click

        Dim ret_ok As Boolean
        Dim ary As ArrayList

        ret_ok = True
        ary = New ArrayList
        ary.Add("JEMAI提出用英語.xls")
        ary.Add("ＰＥＡＤ英語.xls")
        ary.Add("公開シート英語版.xls")
        ' Only the English submission workbook and its two source workbooks are checked. On
        ' failure it exits before the cursor changes.
        ret_ok = CLabelMK.ReportFileUsingCheck(Me.F06_形式_Text.Text, ary)

        If ret_ok = False Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor ' マウスポインタを砂時計にする

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "JEMAI提出用英語.xls")
        If (ret_ok = True) Then
            ' The English PEAD copy receives the graph flag but not a progress dialog, unlike the
            ' Japanese chain.
            ret_ok = CLabelMK.ＰＥＡＤシート_L170E_複写("Dummy", Me.F06_形式_Text.Text, Product_Data.PEAD_Grf_MkFlg)
            System.GC.Collect()
        End If
        If (ret_ok = True) Then
            ret_ok = CLabelMK.PEIDSシート_L176_表示("Dummy", Me.F06_形式_Text.Text)
            System.GC.Collect()
        End If
        If (ret_ok = True) Then
            ret_ok = CLabelMK.製品データシート_L175_表示("Dummy", Me.F06_形式_Text.Text)
            System.GC.Collect()
        End If
        ' Shown only when all three steps returned True.
        If (ret_ok = True) Then
            CLabelMK.JEMAI提出用_英語_表示(Me.F06_形式_Text.Text)
        End If

        Cursor.Current = Cursors.Default ' マウスポインタを元に戻す

    End Sub
    '製品選択フォルダー自動生成用
    Public Sub 一括処理_TreeTreeView_Changed(ByVal SelectPath As String)

        ' Only the first backslash-separated segment is used as the product key. For example, a
        ' selection of "P100\sub" loads "P100".
        Dim path() As String
        path = SelectPath.Split("\"c)

        ' Does nothing until F06_Folder_Class_Set has set the flag, so changes raised while the
        ' batch tree is first being built are ignored.
        If Me.一括処理_load_call_flg <> 0 Then
            Product_Data.Load_DB_Data(path(0))
            Me.F06_形式_Text.Text = Product_Data.katashiki_J
            Call F06_ラベル作成_コンボ情報設定()

            ' A newly chosen product invalidates any earlier results, so the result groups are
            ' disabled until the next successful calculation.
            Me.F06_公開データ表示_GBox.Enabled = False
            Me.F06_内訳データ表示_GBox.Enabled = False
            Me.F06_ファイル作成保存_GBox.Enabled = False
            Me.F06_表示オプション_Grp.Enabled = False

            ' Refills the batch weight boxes from the newly loaded data. This may raise their
            ' TextChanged handlers.
            Me.F06_Text_seihinkg.Text = Product_Data.seihinkg
            Me.F06_Text_housou.Text = Product_Data.housou
            Me.F06_Text_zentai.Text = Product_Data.zentai

        End If
    End Sub

End Class
