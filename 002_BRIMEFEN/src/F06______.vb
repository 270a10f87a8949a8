' Drives the label-data form: it checks the chosen product whenever the model text changes and
' enables or disables the calculation buttons, checks and saves three weight text boxes, and runs
' the recycling calculation that produces the Japanese and English PEAD sheets. Each display
' button saves a WRITE_FILE program setting and then calls one CRecycleMK or CLabelMK method for
' the model typed on the form. The submission button runs nine sheet steps in a fixed order under
' one WaitDialog. Product_Data, CRecycleMK, CLabelMK and Prog are shared form state used by these
' handlers.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class F06_ラベル作成用データ表示
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The backup field is compared first so that a TextChanged event with unchanged text does
    ''' nothing. The backup is updated before any check runs, so the same text raises no second
    ''' message even if the checks below disabled the buttons.
    ''' </summary>
    Private Sub F06_形式_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_形式_Text.TextChanged

        If F06_形式_Text_Text_Bak = F06_形式_Text.Text Then Exit Sub
        F06_形式_Text_Text_Bak = F06_形式_Text.Text

        Dim Chk_ts As ArrayList
        Dim ChkMSg As String
        Dim ChkCnt As Integer
        Dim ChkMsg1 As String
        Dim Chk_ts1 As String

        ' Products with sheets take one of three outcomes. Any sheet whose intermediate flag is
        ' set blocks calculation. Otherwise, indirect data blocks it on the first tab. Otherwise
        ' both buttons are enabled.
        If Me.Product_Data.シート数(Product_Data.katashiki_J) > 0 Then

            Chk_ts = Product_Data.シート中間フラグチェック(Product_Data.katashiki_J)
            If Chk_ts.Count > 0 Then
                ChkMSg = "選択した製品情報には入力途中のシートがあります。" & vbLf & "  内訳情報を確認してください。" & vbLf
                ' Each flagged sheet is added on its own indented line. For example, two entries A
                ' and B put two lines, "  A" and "  B", under the heading.
                For ChkCnt = 0 To Chk_ts.Count - 1
                    ChkMSg &= vbLf & "  " & Chk_ts(ChkCnt)
                Next
                F06_計算_Button.Enabled = False
                F06_計算_Button_R.Enabled = False
                EMsg.Eco_MsgBox_Cri(ChkMSg)
            Else
                Chk_ts1 = "間接データがある製品は、一括処理できません。" & vbCrLf & "リサイクル処理で計算してください。"
                ' The indirect-data check runs only on tab index 0, so on any other tab the
                ' buttons are enabled even when indirect data exists.
                If Me.F06_TabControl.SelectedIndex = 0 Then
                    If C06Public.fnCheckIndirectData(Me.Product_Data.Gai_No) = True Then
                        F06_計算_Button.Enabled = False
                        F06_計算_Button_R.Enabled = False
                        EMsg.Eco_MsgBox_Cri(Chk_ts1)
                        Exit Sub
                    End If
                End If
                ' Both calculation buttons are enabled together here, so they always share one
                ' state after this check.
                F06_計算_Button.Enabled = True
                F06_計算_Button_R.Enabled = True
            End If
        Else
            ' While loading_flg is True, a product with no sheets leaves the buttons as they are
            ' and shows no message.
            If Me.loading_flg = True Then
                Exit Sub
            End If
            ChkMsg1 = "選択の製品には入力情報がありません。" & vbCrLf & "入力情報がある製品を選択してください。"
            ' Outside loading, only tab index 0 disables the buttons and warns. On other tabs the
            ' buttons keep their current state.
            If Me.F06_TabControl.SelectedIndex = 0 Then
                F06_計算_Button.Enabled = False
                F06_計算_Button_R.Enabled = False
                EMsg.Eco_MsgBox_Cri(ChkMsg1)
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' The checkbox value is stored on Product_Data and saved for the current katashiki_J in one
    ''' step, so the flag and its stored copy stay equal.
    ''' </summary>
    Private Sub F06_PEADグラフ自動作成_chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_PEADグラフ自動作成_chk.CheckedChanged

        Me.Product_Data.PEAD_Grf_MkFlg = Me.F06_PEADグラフ自動作成_chk.Checked

        Me.Product_Data.PEADシートグラフ生成フラグ更新(Me.Product_Data.katashiki_J, Me.Product_Data.PEAD_Grf_MkFlg)
        ' The reminder to recalculate appears only when load_call_flg is True. When it is False,
        ' the box can be set with no message.
        If Me.load_call_flg = True Then
            EMsg.Eco_MsgBox_Inf(Me, "PEADシートグラフ生成フラグを更新しました。" & vbLf & "再度計算を行ってください。")
        End If
    End Sub

    Private Sub F06_重量更新ボタン_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles F06_重量更新ボタン.Click

        Dim update_ans As DialogResult
        Dim strErrMsg As String

        ' Nothing is written unless the user answers OK; Cancel leaves Product_Data and the button
        ' unchanged.
        update_ans = EMsg.Eco_MsgBox_QueOKCan(Me, "入力データを更新しますか？")
        If update_ans = DialogResult.OK Then
            '  Project更新
            Me.Product_Data.seihinkg = Me.F06_Text_seihinkg.Text
            Me.Product_Data.housou = Me.F06_Text_housou.Text
            Me.Product_Data.zentai = Me.F06_Text_zentai.Text
            ' The three texts are copied into Product_Data before Update_DB_Data, so the update
            ' works from the values on screen.
            Me.Product_Data.Update_DB_Data(strErrMsg)
            ' The button stays disabled after saving until one of the weight TextChanged handlers
            ' enables it again.
            Me.F06_重量更新ボタン.Enabled = False
        End If

    End Sub

    Private Sub F06_Text_housou_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles F06_Text_housou.KeyPress
        ' All three weight boxes pass their keys to the same Text_Double_Item_Check_KeyPress
        ' routine, so they filter typing the same way.
        Text_Double_Item_Check_KeyPress(sender, e)
    End Sub

    Private Sub F06_Text_seihinkg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles F06_Text_seihinkg.KeyPress
        Text_Double_Item_Check_KeyPress(sender, e)
    End Sub

    Private Sub F06_Text_zentai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles F06_Text_zentai.KeyPress
        Text_Double_Item_Check_KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Chooses the box by sender.Name, a late-bound call that Option Strict Off permits. A blank
    ''' box is marked and refocused with no message. A non-numeric or out-of-range value is marked,
    ''' refocused and reported. Each failure disables the update button and exits.
    ''' </summary>
    Private Sub Text_Focus_out(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.Name
            Case "F06_Text_seihinkg"
                If F06_Text_seihinkg.Text.Trim <> "" Then
                    If IsNumeric(F06_Text_seihinkg.Text) = False Then
                        EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                        F06_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        F06_Text_seihinkg.Focus()
                        F06_重量更新ボタン.Enabled = False
                        Exit Sub
                    Else
                        ' Worked example: -1 is below -4.94065645841247E-324 and is rejected. 0
                        ' and ordinary positive weights such as 12.5 pass the lower bound.
                        If Double.Parse(F06_Text_seihinkg.Text) < -4.94065645841247E-324 Or _
                            Double.Parse(F06_Text_seihinkg.Text) > 1.79769313486231E+308 Then
                            EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                            F06_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            F06_Text_seihinkg.Focus()
                            F06_重量更新ボタン.Enabled = False
                            Exit Sub
                        End If
                    End If
                Else
                    ' A blank box gets no message; only the colour change and the refocus show the
                    ' problem.
                    F06_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                    F06_Text_seihinkg.Focus()
                    F06_重量更新ボタン.Enabled = False
                    Exit Sub
                End If
            Case "F06_Text_housou"
                If F06_Text_housou.Text.Trim <> "" Then
                    If IsNumeric(F06_Text_housou.Text) = False Then
                        EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                        F06_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        F06_Text_housou.Focus()
                        F06_重量更新ボタン.Enabled = False
                        Exit Sub
                    Else
                        If Double.Parse(F06_Text_housou.Text) < -4.94065645841247E-324 Or _
                            Double.Parse(F06_Text_housou.Text) > 1.79769313486231E+308 Then
                            EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                            F06_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            F06_Text_housou.Focus()
                            F06_重量更新ボタン.Enabled = False
                            Exit Sub
                        End If
                    End If
                Else
                    F06_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                    F06_Text_housou.Focus()
                    F06_重量更新ボタン.Enabled = False
                    Exit Sub
                End If
            Case "F06_Text_zentai"
                If F06_Text_zentai.Text.Trim <> "" Then
                    If IsNumeric(F06_Text_zentai.Text) = False Then
                        EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                        F06_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        F06_Text_zentai.Focus()
                        F06_重量更新ボタン.Enabled = False
                        Exit Sub
                    Else
                        If Double.Parse(F06_Text_zentai.Text) < -4.94065645841247E-324 Or _
                            Double.Parse(F06_Text_zentai.Text) > 1.79769313486231E+308 Then
                            EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                            F06_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            F06_Text_zentai.Focus()
                            F06_重量更新ボタン.Enabled = False
                            Exit Sub
                        End If
                    End If
                Else
                    F06_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                    F06_Text_zentai.Focus()
                    F06_重量更新ボタン.Enabled = False
                    Exit Sub
                End If
        End Select
        ' This line runs only when the box passed every check or when the sender name matched no
        ' case.
        F06_重量更新ボタン.Enabled = True
    End Sub

    ''' <summary>
    ''' Puts back the &amp;HFFFFFF colour after Text_Focus_out set &amp;HFF, so the mark disappears
    ''' as soon as the user edits that box.
    ''' </summary>
    Private Sub Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.Name
            Case "F06_Text_seihinkg"
                F06_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            Case "F06_Text_housou"
                F06_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            Case "F06_Text_zentai"
                F06_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        End Select
    End Sub

    Private Sub F06_Text_seihinkg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_Text_seihinkg.TextChanged
        ' Only this box is checked. Typing in it enables the update button even if another weight
        ' box is blank, and Text_Focus_out disables the button again when a box fails on leaving.
        If Me.F06_Text_seihinkg.Text.Trim = "" Then
            Me.F06_重量更新ボタン.Enabled = False
        Else
            If Me.F06_重量更新ボタン.Enabled = False Then
                Me.F06_重量更新ボタン.Enabled = True
            End If
        End If
    End Sub

    Private Sub F06_Text_housou_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_Text_housou.TextChanged
        If Me.F06_Text_housou.Text.Trim = "" Then
            Me.F06_重量更新ボタン.Enabled = False
        Else
            If Me.F06_重量更新ボタン.Enabled = False Then
                Me.F06_重量更新ボタン.Enabled = True
            End If
        End If
    End Sub

    Private Sub F06_Text_zentai_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_Text_zentai.TextChanged
        If Me.F06_Text_zentai.Text.Trim = "" Then
            Me.F06_重量更新ボタン.Enabled = False
        Else
            If Me.F06_重量更新ボタン.Enabled = False Then
                Me.F06_重量更新ボタン.Enabled = True
            End If
        End If
    End Sub

    Private Sub F06_ラベル作成_コンボ情報設定()
        F06_Folder_Class_Set()
        ' Setting the model text here raises F06_形式_Text_TextChanged, which runs the product
        ' checks and sets the calculation buttons.
        Me.F06_形式_Text.Text = Product_Data.katashiki_J
        Dim iCnt As Integer

        ' The stage display button is enabled only when the calculation sheet count is nonzero. A
        ' count of zero leaves it in whatever state it already has.
        iCnt = C06Public.計算シート件数チェック(Product_Data.Gai_No)

        If iCnt = 0 Then
            Exit Sub
        End If
        Me.F06_ステージ表示_Button.Enabled = True
    End Sub

    Private Sub F06_戻る_Button_R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_戻る_Button_R.Click
        ' The owner is shown again only if one exists and has not been disposed.
        If Not (Me.Owner Is Nothing) Then
            If Me.Owner.IsDisposed = False Then
                Me.Owner.Show()
            End If
        End If
        ' bBackButtonPushed is set before Close, so it is already True while the form closes.
        Me.bBackButtonPushed = True
        Me.Close()
    End Sub

    Private Sub F06_計算_Button_R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_計算_Button_R.Click
        Dim psd As C06_リサイクル用データ計算
        Dim ans As DialogResult
        Dim ret As Boolean

        ' A new calculator is made for each click and given the form's Product_Data, so the
        ' calculation reads the product now on the form.
        psd = New C06_リサイクル用データ計算

        ret = True
        ' The tab control is disabled for the whole run and enabled again at the end, including
        ' when the user cancels.
        Me.F06_TabControl.Enabled = False

        psd.Product_Data = Me.Product_Data

        ' 公開データ計算処理
        ans = EMsg.Eco_MsgBox_QueOKCan(Me, "計算処理を行います。")
        ' ret starts True, so once the user confirms, the Japanese PEAD sheet is always generated
        ' after the calculation.
        If (ans = DialogResult.OK) Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            psd.Prog.Owner = Me
            ' The progress dialog is owned by this form and shows no cancel button, so the
            ' calculation cannot be stopped midway.
            psd.Prog.btnCancel.Visible = False


            psd.計算処理_Button処理()

            '処理終了メッセージ
            System.Windows.Forms.Application.DoEvents()

            ' The recycle combo information is refreshed after the calculation and before the
            ' pattern file refresh and sheet generation below.
            Call F06_リサイクル_コンボ情報設定() '入力の見直しあり

            '更新対応 200803
            Call CLabelMK.Pattern_File_Refresh(F06_R_形式_Text.Text)
            '同じプロセスで実行する 20080821
            If ret = True Then
                'ＰＥＡＤシート処理 点数分が出来ていないとバグる
                SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ日本語.xls")
                ' The WRITE_FILE setting saved just above must name the file this call writes.
                ' SaveSetting stores it in the current user's VB and VBA program settings under
                ' BRIMEFEN\PROG.
                ret = Me.CRecycleMK.ＰＥＡＤシート_R170_生成("", F06_R_形式_Text.Text, Me.Product_Data.PEAD_Grf_MkFlg)
            End If
            ' The English PEAD sheet is generated only if the Japanese one returned True. Each
            ' sheet gets its own WRITE_FILE value, saved just before its call.
            If ret = True Then
                'ＰＥＡＤ英語処理 点数分が出来ていないとバグる
                SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ英語.xls")
                ret = Me.CRecycleMK.ＰＥＡＤシート_R170E_生成("", F06_R_形式_Text.Text, Me.Product_Data.PEAD_Grf_MkFlg)
            End If

            ' The cursor is reset before the result check, so it returns to normal whether
            ' generation succeeded or failed.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' The result group boxes are enabled only when both PEAD sheets succeeded. On failure,
            ' no message is shown here and they keep their state.
            If ret = True Then
                EMsg.Eco_MsgBox_Inf(Me, "計算処理が終了しました。")
                Me.F06_Recycle_公開データ表示_GBox.Enabled = True
                Me.F06_Recycle_内訳データ表示_GBox.Enabled = True
                Me.F06_Recycle_ファイル作成保存_GBox.Enabled = True

                '更新されないため表示
                Me.F06_R_表示オプション_Grp.Enabled = True
            End If
        End If
        Me.F06_TabControl.Enabled = True
    End Sub

    Private Sub F06_R_Button_pead_disp_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_Button_pead_disp_J.Click
        Dim ret As Boolean

        ' This button and the English PEAD button check and pass F06_形式_Text. The other display
        ' buttons use F06_R_形式_Text.
        If F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '年度対応 20080821
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ日本語.xls")

        ' The saved graph flag is passed through, so the displayed sheet follows the checkbox
        ' setting.
        ret = Me.CRecycleMK.ＰＥＡＤシート_R170_表示("", F06_形式_Text.Text, Me.Product_Data.PEAD_Grf_MkFlg)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub F06_R_Button_sei_disp_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_Button_sei_disp_J.Click
        Dim ret As Boolean
        Dim Prog As WaitDialog

        ' Each display button refuses an empty model text before it saves any setting.
        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Prog = Nothing

        ' Prog is Nothing, so no progress dialog is passed. The first argument is "", while the
        ' submission run passes "Dummy" to the same methods.
        ret = Me.CRecycleMK.製品データシート_L172_表示("", F06_R_形式_Text.Text, Prog)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub F06_R_Button_peids_disp_J_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_Button_peids_disp_J.Click
        Dim ret As Boolean
        Dim Prog As WaitDialog

        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Prog = Nothing

        ' Same pattern as the product data sheet: the WRITE_FILE value is saved first, then the
        ' method is called with an empty first argument.
        ret = Me.CRecycleMK.PEIDSシート_R173_表示("", F06_R_形式_Text.Text, Prog)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub F06_R_Button_pead_disp_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_Button_pead_disp_E.Click
        Dim ret As Boolean

        If F06_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '年度対応 20080821
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＰＥＡＤ英語.xls")

        ' Like the Japanese PEAD button, but with the English file name saved in WRITE_FILE and
        ' the English method called.
        ret = Me.CRecycleMK.ＰＥＡＤシート_R170E_表示("", F06_形式_Text.Text, Me.Product_Data.PEAD_Grf_MkFlg)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub F06_R_Button_sei_disp_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_Button_sei_disp_E.Click
        Dim ret As Boolean

        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If


        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート英語版.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' This English method takes no progress dialog argument, unlike the Japanese product data
        ' sheet call.
        ret = Me.CRecycleMK.製品データシート_L175_表示("", F06_R_形式_Text.Text)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub F06_R_Button_peids_disp_E_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_Button_peids_disp_E.Click
        Dim ret As Boolean

        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If


        ' The English PEIDS button saves the same WRITE_FILE name as the English product data
        ' sheet button.
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "公開シート英語版.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ret = Me.CRecycleMK.PEIDSシート_R176_表示("", F06_R_形式_Text.Text)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub F06_R_製品表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_製品表示_Button.Click
        Dim ret As Boolean
        Dim Prog As WaitDialog
        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "製品用内訳シート.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Prog = Nothing
        ' Each breakdown display has its own WRITE_FILE name and passes Prog as Nothing.
        ret = Me.CRecycleMK.製品用内訳_L191_表示("", F06_R_形式_Text.Text, Prog)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub F06_R_製造サイト表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_製造サイト表示_Button.Click
        Dim ret As Boolean
        Dim Prog As WaitDialog
        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "製造サイト用内訳シート.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Prog = Nothing
        ' The manufacturing-site breakdown follows the same steps as the product breakdown, with
        ' its own file name.
        ret = Me.CRecycleMK.製造サイト用内訳_L192_表示("", F06_R_形式_Text.Text, Prog)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub F06_R_ステージ表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_ステージ表示_Button.Click
        Dim ret As Boolean
        Dim Prog As WaitDialog
        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ステージ用内訳シート.xls")

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        Prog = Nothing
        ' The stage breakdown follows the same steps, with its own file name.
        ret = Me.CRecycleMK.ステージ用内訳_L193_表示("", F06_R_形式_Text.Text, Prog)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub F06_R_LCI計算書表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_LCI計算書表示_Button.Click
        Dim ret As Boolean
        Dim Prog As WaitDialog
        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＬＣＩ計算書シート.xls")


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Prog = Nothing
        ' The LCI sheet display saves its WRITE_FILE name first, as the other display buttons do.
        ret = Me.CRecycleMK.LCI計算書_R194_表示("", F06_R_形式_Text.Text, Prog)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub F06_R_LCIA計算書表示_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_LCIA計算書表示_Button.Click
        Dim ret As Boolean
        Dim Prog As WaitDialog
        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "ＬＣＩＡ計算書シート.xls")


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Prog = Nothing
        ' The LCIA sheet display saves its WRITE_FILE name first, as the other display buttons do.
        ret = Me.CRecycleMK.LCIA計算書_R195_表示("", F06_R_形式_Text.Text, Prog)

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub F06_R_更新履歴管理_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_更新履歴管理_Button.Click
        If F06_R_形式_Text.Text = "" Then
            EMsg.Eco_MsgBox_Cri("製品形式を入力してください。")
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The update history table is shown through CLabelMK and saves no WRITE_FILE setting
        ' first.
        Call Me.CLabelMK.更新履歴_管理表_表示(F06_R_形式_Text.Text)

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub F06_R_JEMAI提出_J_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F06_R_JEMAI提出_J_Button.Click

        Dim Rtn As Boolean
        Dim arr_list As ArrayList

        Me.F06_TabControl.Enabled = False
        Rtn = True

        arr_list = New ArrayList
        ' The nine file names in this list, checked against the model, must all pass
        ' ReportFileUsingCheck before any sheet is produced.
        arr_list.Add("JEMAI提出用日本語.xls")
        arr_list.Add("ＰＥＡＤ日本語.xls")
        arr_list.Add("公開シート.xls")
        arr_list.Add("内訳シート.xls")
        arr_list.Add("製品用内訳シート.xls")
        arr_list.Add("製造サイト用内訳シート.xls")
        arr_list.Add("ステージ用内訳シート.xls")
        arr_list.Add("ＬＣＩ計算書シート.xls")
        arr_list.Add("ＬＣＩＡ計算書シート.xls")

        Rtn = CLabelMK.ReportFileUsingCheck(Me.F06_R_形式_Text.Text, arr_list)

        ' If the check fails, the tab control is enabled again and the handler stops before any
        ' progress dialog is created.
        If Rtn = False Then
            Me.F06_TabControl.Enabled = True
            Exit Sub
        End If

        ' A new WaitDialog is stored in Me.Prog and passed to every step, so all steps report to
        ' the same dialog.
        Me.Prog = New WaitDialog
        Me.Prog.Owner = Me
        Me.Prog.MainMsg = "ただいま処理中です。しばらくお待ちください。"
        Me.Prog.SubMsg = ""
        Me.Prog.ProgressMsg = ""
        '投入ボタンと計算ボタンで、進捗インターバルを変える
        Me.Prog.ProgressMin = 0
        Me.Prog.ProgressMax = 100
        Me.Prog.ProgressValue = 0
        Me.Prog.ProgressStep = 14
        Me.Prog.btnCancel.Visible = False

        Me.Prog.Show()
        ' DoEvents lets the dialog paint before the long steps start.
        System.Windows.Forms.Application.DoEvents()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '年度対応 20080821
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "JEMAI提出用日本語.xls")

        ' Only the JEMAI file name is saved to WRITE_FILE before the nine steps. Every step runs
        ' under that one value and passes "Dummy" as its first argument.
        If Rtn = True Then
            Me.処理経過表示更新("ＰＥＡＤシート")
            ' The steps form a chain: each runs only if the previous one returned True, so the
            ' first failure skips all later steps.
            Rtn = Me.CRecycleMK.ＰＥＡＤシート_R170_複写("Dummy", F06_R_形式_Text.Text, Me.Product_Data.PEAD_Grf_MkFlg, Me.Prog)
            ' A full garbage collection is forced after each sheet step.
            System.GC.Collect()
        End If

        If Rtn = True Then
            Me.処理経過表示更新("ＰＥＩＤＳシート")
            Rtn = Me.CRecycleMK.PEIDSシート_R173_表示("Dummy", F06_R_形式_Text.Text, Me.Prog)
            System.GC.Collect()
        End If

        If Rtn = True Then
            Me.処理経過表示更新("製品データシート")
            Rtn = Me.CRecycleMK.製品データシート_L172_表示("Dummy", F06_R_形式_Text.Text, Me.Prog)
            System.GC.Collect()
        End If

        If Rtn = True Then
            Me.処理経過表示更新("内訳シート")
            ' The breakdown sheet step is the only step in this chain that calls CLabelMK rather
            ' than CRecycleMK.
            Rtn = Me.CLabelMK.内訳シート_L171_表示("Dummy", Me.F06_R_形式_Text.Text, Me.Prog)
            System.GC.Collect()
        End If

        If Rtn = True Then
            Me.処理経過表示更新("製品用内訳シート")
            Rtn = Me.CRecycleMK.製品用内訳_L191_表示("Dummy", F06_R_形式_Text.Text, Me.Prog)
            System.GC.Collect()
        End If

        If Rtn = True Then
            Me.処理経過表示更新("サイト用内訳シート")
            Rtn = Me.CRecycleMK.製造サイト用内訳_L192_表示("Dummy", F06_R_形式_Text.Text, Me.Prog)
            System.GC.Collect()
        End If

        If Rtn = True Then
            Me.処理経過表示更新("ステージ用内訳シート")
            Rtn = Me.CRecycleMK.ステージ用内訳_L193_表示("Dummy", F06_R_形式_Text.Text, Me.Prog)
            System.GC.Collect()
        End If

        If Rtn = True Then
            Me.処理経過表示更新("ＬＣＩシート")
            Rtn = Me.CRecycleMK.LCI計算書_R194_表示("Dummy", F06_R_形式_Text.Text, Me.Prog)
            System.GC.Collect()
        End If

        If Rtn = True Then
            Me.処理経過表示更新("ＬＣＩＡシート")
            Rtn = Me.CRecycleMK.LCIA計算書_R195_表示("Dummy", F06_R_形式_Text.Text, Me.Prog)
            System.GC.Collect()
        End If

        ' 処理終了
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The progress value is set to 100, and DoEvents lets the dialog show it before the dialog
        ' is hidden and closed, whatever the outcome.
        Me.Prog.ProgressValue = 100
        System.Windows.Forms.Application.DoEvents()
        Me.Prog.Hide()
        Me.Prog.Close()

        ' The final JEMAI display runs only if all nine steps returned True, and the tab control
        ' is enabled again in either case.
        If Rtn Then
            Call CRecycleMK.JEMAI提出用_日本語_表示(Me.F06_R_形式_Text.Text)
        End If
        Me.F06_TabControl.Enabled = True
    End Sub

End Class
