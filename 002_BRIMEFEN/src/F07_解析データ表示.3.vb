' Builds the submission workbooks for the current product (解析情報.Prod_Name) and keeps the load-item
' combo boxes in step with each other. Each submission button first asks
' CDisp.ReportFileUsingCheck whether its target .xls files can be written. It then records the
' output name with SaveSetting and runs a fixed chain of CDisp sheet steps, each of which runs
' only while every earlier step returned True. The finished workbook is shown only if the whole
' chain succeeded. The Japanese path disables the tab control and drives a WaitDialog held in
' Prog, while the English path changes only the cursor.
Partial Public Class F07_解析データ表示
    Inherits System.Windows.Forms.Form

    '画面クラス呼び出し

    Private Sub F07_提出用日本語_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_提出用日本語_Btn.Click

        ' Disabling the tab control blocks other actions during the long run, and both exit paths
        ' below re-enable it, including the early return after a failed file check.
        Me.F07_TabControl.Enabled = False

        'Fileがあるか・開いていないかチェック
        Dim Ret As Boolean = True
        Dim chList As System.Collections.ArrayList

        'Fileリストを生成
        chList = New System.Collections.ArrayList
        chList.Add("JEMAI提出用日本語.xls")
        chList.Add("ＰＥＡＤ日本語.xls")
        chList.Add("公開シート.xls")
        chList.Add("内訳シート.xls")
        chList.Add("製品用内訳シート.xls")
        chList.Add("製造サイト用内訳シート.xls")
        chList.Add("ステージ用内訳シート.xls")
        chList.Add("ＬＣＩ計算書シート.xls")
        chList.Add("ＬＣＩＡ計算書シート.xls")

        ' A False result ends the handler before any dialog is created or any setting is written.
        Ret = CDisp.ReportFileUsingCheck(解析情報.Prod_Name, chList)

        If Ret = False Then
            Me.F07_TabControl.Enabled = True
            Exit Sub
        Else

            Prog = New WaitDialog   'Dialogの生成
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
            ' DoEvents lets the dialog paint before the long synchronous work below starts running
            ' on the UI thread.
            Application.DoEvents()

            Cursor.Current = Cursors.WaitCursor
        End If

        ' The output file name is saved before the sheet steps run, so it is already stored while
        ' they work.
        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "JEMAI提出用日本語.xls")

        If Ret = True Then
            処理経過表示更新("ＰＥＡＤシート")
            ' Every step receives Prog so it can report progress, and GC.Collect forces a
            ' collection between steps so objects released by one step are reclaimed before the
            ' next begins.
            Ret = CDisp.ＰＥＡＤシート_K170_複写("Dummy", 解析情報.Prod_Name, True, Prog)
            GC.Collect()
        End If

        If Ret = True Then
            処理経過表示更新("ＰＥＩＤＳシート")
            Ret = CDisp.PEIDSシート_K173_表示("Dummy", 解析情報.Prod_Name, Prog)
            GC.Collect()
        End If

        If Ret = True Then
            処理経過表示更新("製品データシート")
            Ret = CDisp.製品データシート_K172_表示("Dummy", 解析情報.Prod_Name, Prog)
            GC.Collect()
        End If

        If Ret = True Then
            処理経過表示更新("内訳シート")
            Ret = CDisp.内訳シート_L171_表示("Dummy", 解析情報.Prod_Name, Prog)
            GC.Collect()
        End If

        If Ret = True Then
            処理経過表示更新("製品用内訳シート")
            Ret = CDisp.製品用内訳_K191_表示("Dummy", 解析情報.Prod_Name, Prog)
            GC.Collect()
        End If

        If Ret = True Then
            処理経過表示更新("サイト用内訳シート")
            Ret = CDisp.製造サイト用内訳_K192_表示("Dummy", 解析情報.Prod_Name, Prog)
            GC.Collect()
        End If

        If Ret = True Then
            処理経過表示更新("ステージ用内訳シート")
            Ret = CDisp.ステージ用内訳_K193_表示("Dummy", 解析情報.Prod_Name, Prog)
            GC.Collect()
        End If

        If Ret = True Then
            処理経過表示更新("ＬＣＩシート")
            Ret = CDisp.LCI計算書_K194_表示("Dummy", 解析情報.Prod_Name, Prog)
            GC.Collect()
        End If

        If Ret = True Then
            処理経過表示更新("ＬＣＩＡシート")
            Ret = CDisp.LCIA計算書_K195_表示("Dummy", 解析情報.Prod_Name, Prog)
            GC.Collect()
        End If

        ' This cleanup runs whether or not a step failed, so the dialog always closes; a failed
        ' step simply means nothing is displayed.
        Cursor.Current = Cursors.Default
        Prog.ProgressValue = 100
        Application.DoEvents()
        Prog.Hide()
        Prog.Close()

        If Ret = True Then
            ' The workbook is shown only when all nine steps returned True.
            CDisp.JEMAI提出用_日本語_表示(解析情報.Prod_Name)
        End If

        Me.F07_TabControl.Enabled = True

    End Sub

    ''' <summary>
    ''' Unlike the Japanese handler, this one leaves the tab control enabled, shows no progress
    ''' dialog and passes no Prog to its steps.
    ''' </summary>
    Private Sub F07_提出用英語_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_提出用英語_Btn.Click

        Dim Ret As Boolean = True
        Dim chList As System.Collections.ArrayList


        'Fileリストを生成
        chList = New System.Collections.ArrayList
        chList.Add("JEMAI提出用英語.xls")
        chList.Add("ＰＥＡＤ英語.xls")
        chList.Add("公開シート英語版.xls")


        Ret = CDisp.ReportFileUsingCheck(解析情報.Prod_Name, chList)

        If Ret = False Then
            Exit Sub
        Else
            'Fileがあるか・開いていないかチェック
            Dim fff_英語 As String = User_Path(解析情報.Prod_Name) & "\JEMAI提出用英語.xls"
            ' After the list check, the main English workbook under User_Path is checked on its
            ' own, and a False result means the user must close it in Excel first.
            If ExcelFileUseCheck(fff_英語) = False Then
                EMsg.Eco_MsgBox_Cri("エクセルファイルが既に開かれています。" & vbCrLf & "エクセルを閉じてからJEMAI提供用ファイル作成(英語版)ボタンを押下してください。")
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        SaveSetting("BRIMEFEN", "PROG", "WRITE_FILE", "JEMAI提出用英語.xls")

        ' This result is stored in Ret, so the next steps run only when it returns True.
        Ret = CDisp.ＰＥＡＤシート_K170E_複写("Dummy", 解析情報.Prod_Name, True)

        If Ret = True Then
            Ret = CDisp.PEIDSシート_K176_表示("Dummy", 解析情報.Prod_Name)
            GC.Collect()
        End If

        If Ret = True Then
            Ret = CDisp.製品データシート_K175_表示("Dummy", 解析情報.Prod_Name)
            GC.Collect()
        End If

        If Ret = True Then
            ' The English workbook is shown only if the copy step and both display steps
            ' succeeded.
            CDisp.JEMAI提出用_英語_表示(解析情報.Prod_Name)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub F07_負荷種別_Cmb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_負荷種別_Cmb.SelectedIndexChanged

        Dim listItems() As ListPartItem

        'リストアイテムの取得
        If Me.F07_負荷種別_Cmb.Text = "インベントリ" Then
            ' Only the exact text "インベントリ" selects inventory items; any other text, including an
            ' empty one, selects impact items.
            listItems = CDisp.F07_インベントリアイテム取得()
        Else
            listItems = CDisp.F07_インパクトアイテム取得()
        End If

        '負荷項目名コンボボックス生成
        F07_負荷項目名_Cmb.Items.Clear()
        ' Clearing the combo first keeps items from the other load type from remaining in the
        ' list.
        F07_負荷項目名_Cmb.Items.AddRange(listItems)
        ' Index 0 requires at least one item; an empty list leaves no selection.
        If listItems.Length > 0 Then F07_負荷項目名_Cmb.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' This handler has no body, so choosing an item, including the automatic selection of index 0
    ''' above, triggers nothing here.
    ''' </summary>
    Private Sub F07_負荷項目名_Cmb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F07_負荷項目名_Cmb.SelectedIndexChanged

    End Sub
End Class
