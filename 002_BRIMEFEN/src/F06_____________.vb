' Runs the recycle side of the label data form: building the English JEMAI submission workbooks,
' loading a product picked in the tree into the weight fields, and checking and saving the three
' weight values. Tree selection loads Product_Data and copies it into the form. Setting the model
' text there fires the incomplete-sheet check that enables or disables both calculation buttons.
' The three weight boxes share one update button: TextChanged, focus-out validation and the update
' click all set its Enabled state, so the last handler to run decides it.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office
Partial Public Class F06_ラベル作成用データ表示
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Stops before any work if the target workbook under the model's user folder is already open
    ''' in Excel, so the workbooks are never written while another program holds them.
    ''' </summary>
    Private Sub F06_R_JEMAI提出_E_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_JEMAI提出_E_Button.Click

        Dim Ret_flg As Boolean = True

        Dim ofName As String
        Dim ofPathName As String

        ofName = Publication.User_Path(F06_形式_Text.Text)
        ofPathName = ofName & "\JEMAI提出用英語.xls"

        If Publication.ExcelFileUseCheck(ofPathName) = False Then
            Publication.EMsg.Eco_MsgBox_Cri("エクセルファイルが既に開かれています。" & (Chr(13) & Chr(10)) & "エクセルを閉じてからJEMAI提供用ファイル作成(英語版)ボタンを押下してください。")
            Exit Sub
        End If

        ' SaveSetting writes the output file name to the per-user VB settings store, where the
        ' lower-level recycle report code can read it back.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '出力フォルダー名を下位レイヤーのRecycle帳票作成にて利用する為
        '出力場所のフォルダー名をシステムの変数へ格納する
        'Save!
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "JEMAI提出用英語.xls")

        'Register Output file name
        Dim Filename As New System.Collections.ArrayList
        ' These three names are checked together, so a later step never fails halfway because one
        ' of its sibling workbooks is open.
        Filename.Add("JEMAI提出用英語.xls")
        Filename.Add("ＰＥＡＤ英語.xls")
        Filename.Add("公開シート英語版.xls")

        'Already opened?
        Ret_flg = CLabelMK.ReportFileUsingCheck(F06_形式_Text.Text, Filename)

        'PEADの作成
        If Ret_flg = True Then
            ' Each sheet step runs only if every earlier step returned True; a False stops the
            ' rest of the chain, with no further message from this method.
            Ret_flg = CRecycleMK.ＰＥＡＤシート_R170_複写("Dummy", F06_形式_Text.Text, Product_Data.PEAD_Grf_MkFlg, Nothing)
            GC.Collect()
        End If

        'PEIDSフォルダー
        If Ret_flg = True Then
            Ret_flg = CRecycleMK.PEIDSシート_R176_表示("Dummy", F06_形式_Text.Text)
            GC.Collect()
        End If

        '製品データシートフォルダー
        If Ret_flg = True Then
            Ret_flg = CRecycleMK.製品データシート_L175_表示("Dummy", F06_形式_Text.Text)
            GC.Collect()
        End If

        '公開シートフォルダー
        If Ret_flg = True Then
            ' The result of the final step is not checked; the wait cursor is reset however the
            ' chain ended.
            CRecycleMK.JEMAI提出用_英語_表示(F06_形式_Text.Text)
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The key passed to Load_DB_Data is the text before the first backslash, so a path "ABC\Sub"
    ''' loads "ABC". A path with no backslash is passed whole. Nothing happens while
    ''' リサイクル_load_call_flg is 0.
    ''' </summary>
    Public Sub リサイクル_TreeTreeView_Changed(ByVal SelectPath As String)
        Dim StrArray() As String

        StrArray = SelectPath.Split("\"c)

        If 0 <> リサイクル_load_call_flg Then
            Call Product_Data.Load_DB_Data(StrArray(0))
            ' Changing this text fires F06_R_形式_Text_TextChanged, which runs the incomplete-sheet
            ' check for the newly loaded product.
            F06_R_形式_Text.Text = Product_Data.katashiki_J
            Call F06_リサイクル_コンボ情報設定()

            ' Display and file groups stay disabled after a new load until later code enables
            ' them.
            F06_Recycle_公開データ表示_GBox.Enabled = False
            F06_Recycle_内訳データ表示_GBox.Enabled = False
            F06_Recycle_ファイル作成保存_GBox.Enabled = False
            F06_R_表示オプション_Grp.Enabled = False

            ' 重量情報表示

            F06_R_Text_seihinkg.Text = Product_Data.seihinkg
            F06_R_Text_housou.Text = Product_Data.housou
            F06_R_Text_zentai.Text = Product_Data.zentai
        End If
    End Sub

    Private Sub F06_R_形式_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_形式_Text.TextChanged
        Dim ErrAlertMsg As String
        Dim Buf_ShortArr As System.Collections.ArrayList
        Dim I_Count As Integer

        ' The stored copy makes the check run only when the model text actually changes, not on
        ' every repeat of the same value.
        If F06_形式_Text_Text_Bak <> F06_R_形式_Text.Text Then
            F06_形式_Text_Text_Bak = F06_R_形式_Text.Text

            '不完全シート有無チェック
            Buf_ShortArr = Product_Data.シート中間フラグチェック(Product_Data.katashiki_J)
            ' The check uses Product_Data.katashiki_J, which the tree handler has just copied into
            ' this text box. For two unfinished sheets, the message lists each name on its own
            ' indented line, and both calculation buttons stay disabled until a product without
            ' unfinished sheets is loaded.
            If Buf_ShortArr.Count > 0 Then
                ErrAlertMsg = "選択した製品情報には入力途中のシートがあります。" & Chr(10) & _
                            "  内訳情報を確認してください。" & Chr(10)
                For I_Count = 0 To Buf_ShortArr.Count - 1
                    ErrAlertMsg &= Chr(10) & "  " & Buf_ShortArr.Item(I_Count)
                Next
                F06_計算_Button.Enabled = False
                F06_計算_Button_R.Enabled = False
                Publication.EMsg.Eco_MsgBox_Cri(ErrAlertMsg)
            Else
                F06_計算_Button.Enabled = True
                F06_計算_Button_R.Enabled = True
            End If
        End If
    End Sub

    Private Sub F06_R_PEADグラフ自動作成_chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_PEADグラフ自動作成_chk.CheckedChanged
        ' The flag is stored in memory and also saved for the current model. The prompt to
        ' recalculate appears only while load_call_flg is True.
        Product_Data.PEAD_Grf_MkFlg = F06_R_PEADグラフ自動作成_chk.Checked

        Product_Data.PEADシートグラフ生成フラグ更新(Product_Data.katashiki_J, Product_Data.PEAD_Grf_MkFlg)
        If load_call_flg = True Then
            Publication.EMsg.Eco_MsgBox_Inf(Me, "PEADシートグラフ生成フラグを更新しました。" & Chr(10) _
             & "再度計算を行ってください。")
        End If
    End Sub

    Private Sub F06_R_重量更新ボタン_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_重量更新ボタン.Click
        Dim Err_Msg As String

        ' 更新確認をかける
        If Publication.EMsg.Eco_MsgBox_QueOKCan(Me, "入力データを更新しますか？") = System.Windows.Forms.DialogResult.OK Then

            ' Option Strict Off lets the text values be assigned to Product_Data's fields without
            ' explicit conversion.
            Product_Data.seihinkg = F06_R_Text_seihinkg.Text
            Product_Data.housou = F06_R_Text_housou.Text
            Product_Data.zentai = F06_R_Text_zentai.Text

            Call Product_Data.Update_DB_Data(Err_Msg)

            ' 更新ボタンを押せなくする
            F06_R_重量更新ボタン.Enabled = False
        End If
    End Sub

    Private Sub F06_R_Text_housou_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles F06_R_Text_housou.KeyPress
        ' All three weight boxes share one key filter, so they accept the same characters.
        Call Publication.Text_Double_Item_Check_KeyPress(sender, e)
    End Sub

    Private Sub F06_R_Text_seihinkg_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles F06_R_Text_seihinkg.KeyPress
        Call Publication.Text_Double_Item_Check_KeyPress(sender, e)
    End Sub

    Private Sub F06_R_Text_zentai_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles F06_R_Text_zentai.KeyPress
        Call Publication.Text_Double_Item_Check_KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only where it is attached elsewhere. It finds the box
    ''' through late-bound sender.Name. A blank, non-numeric or negative value turns that box red,
    ''' puts focus back on it and disables the update button. Zero passes, because only values below
    ''' -Double.Epsilon fail. For example, "-1" is rejected and "0" is accepted. A sender with any
    ''' other name falls through and enables the button.
    ''' </summary>
    Private Sub R_Text_Focus_out(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Tmp_ControlName As Object

        Tmp_ControlName = sender.Name

        If Tmp_ControlName = "F06_R_Text_seihinkg" Then
            If F06_R_Text_seihinkg.Text.Trim <> "" Then

                ' 数値チェック
                If IsNumeric(F06_R_Text_seihinkg.Text) = False Then
                    Publication.EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                    ' OLE colour 255 is red, because OLE colours are stored in blue-green-red
                    ' order.
                    F06_R_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(255)
                    F06_R_Text_seihinkg.Focus()
                    F06_R_重量更新ボタン.Enabled = False
                    Exit Sub
                Else

                    ' 数値範囲チェック
                    If Double.Parse(F06_R_Text_seihinkg.Text) < -Double.Epsilon Or Double.Parse(F06_R_Text_seihinkg.Text) > Double.MaxValue Then
                        Publication.EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                        F06_R_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(255)
                        F06_R_Text_seihinkg.Focus()
                        F06_R_重量更新ボタン.Enabled = False
                        Exit Sub
                    End If

                End If
            Else
                ' データ無しでもう一度
                ' 赤色背景
                F06_R_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(255)
                F06_R_Text_seihinkg.Focus()
                F06_R_重量更新ボタン.Enabled = False
                Exit Sub
            End If

        ElseIf Tmp_ControlName = "F06_R_Text_housou" Then
            If F06_R_Text_housou.Text.Trim <> "" Then

                ' 数値チェック
                If IsNumeric(F06_R_Text_housou.Text) = False Then
                    Publication.EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                    F06_R_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(255)
                    F06_R_Text_housou.Focus()
                    F06_R_重量更新ボタン.Enabled = False
                    Exit Sub
                Else

                    ' 数値範囲チェック
                    If Double.Parse(F06_R_Text_housou.Text) < -Double.Epsilon Or Double.Parse(F06_R_Text_housou.Text) > Double.MaxValue Then
                        Publication.EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                        F06_R_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(255)
                        F06_R_Text_housou.Focus()
                        F06_R_重量更新ボタン.Enabled = False
                        Exit Sub
                    End If

                End If
            Else
                ' データ無しでもう一度
                ' 赤色背景
                F06_R_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(255)
                F06_R_Text_housou.Focus()
                F06_R_重量更新ボタン.Enabled = False
                Exit Sub
            End If

        ElseIf Tmp_ControlName = "F06_R_Text_zentai" Then
            If F06_R_Text_zentai.Text.Trim <> "" Then

                ' 数値チェック
                If IsNumeric(F06_R_Text_zentai.Text) = False Then
                    Publication.EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                    F06_R_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(255)
                    F06_R_Text_zentai.Focus()
                    F06_R_重量更新ボタン.Enabled = False
                    Exit Sub
                Else

                    ' 数値範囲チェック
                    If Double.Parse(F06_R_Text_zentai.Text) < -Double.Epsilon Or Double.Parse(F06_R_Text_zentai.Text) > Double.MaxValue Then
                        Publication.EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                        F06_R_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(255)
                        F06_R_Text_zentai.Focus()
                        F06_R_重量更新ボタン.Enabled = False
                        Exit Sub
                    End If

                End If
            Else
                ' データ無しでもう一度
                ' 赤色背景
                F06_R_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(255)
                F06_R_Text_zentai.Focus()
                F06_R_重量更新ボタン.Enabled = False
                Exit Sub
            End If
        End If

        ' Reached only when the box that lost focus passed every check. The other two boxes are
        ' not checked again here.
        F06_R_重量更新ボタン.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears the red error background to white as soon as the user edits the box. Like the
    ''' focus-out handler, it must be attached elsewhere and picks the box by name.
    ''' </summary>
    Private Sub R_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Tmp_ControlName As Object

        Tmp_ControlName = sender.Name

        If Tmp_ControlName = "F06_R_Text_seihinkg" Then
            F06_R_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        ElseIf Tmp_ControlName = "F06_R_Text_housou" Then
            F06_R_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        ElseIf Tmp_ControlName = "F06_R_Text_zentai" Then
            F06_R_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End If
    End Sub

    Private Sub F06_R_Text_seihinkg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_Text_seihinkg.TextChanged
        ' A blank box always disables the button. Any non-blank text enables it here, even before
        ' focus-out validation has run.
        If F06_R_Text_seihinkg.Text.Trim = "" Then
            F06_R_重量更新ボタン.Enabled = False
        Else
            If F06_R_重量更新ボタン.Enabled = False Then
                F06_R_重量更新ボタン.Enabled = True
            End If
        End If
    End Sub

    Private Sub F06_R_Text_housou_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_Text_housou.TextChanged
        If F06_R_Text_housou.Text.Trim = "" Then
            F06_R_重量更新ボタン.Enabled = False
        Else
            If F06_R_重量更新ボタン.Enabled = False Then
                F06_R_重量更新ボタン.Enabled = True
            End If
        End If
    End Sub

    Private Sub F06_R_Text_zentai_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_Text_zentai.TextChanged
        If F06_R_Text_zentai.Text.Trim = "" Then
            F06_R_重量更新ボタン.Enabled = False
        Else
            If F06_R_重量更新ボタン.Enabled = False Then
                F06_R_重量更新ボタン.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the loaded model into F06_形式_Text, which the JEMAI button uses to find its output
    ''' folder. The stage button is enabled only when the product has at least one calculation
    ''' sheet; with none, its previous state is left as it was.
    ''' </summary>
    Private Sub F06_リサイクル_コンボ情報設定()
        ' Recycle用フォルダーサブルーチン
        Call F06_Folder_Class_Set()
        F06_形式_Text.Text = Product_Data.katashiki_J

        If 0 = C06Public.計算シート件数チェック(Product_Data.Gai_No) Then
            ' シート作成されていないデータの場合
            Exit Sub
        End If

        F06_ステージ表示_Button.Enabled = True
    End Sub

End Class
