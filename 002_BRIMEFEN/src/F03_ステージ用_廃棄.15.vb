Option Strict Off
Option Explicit On

Partial Public Class F03_ステージ用_廃棄
    Inherits System.Windows.Forms.UserControl

    '===============================================================
    '機能：部組名称のインデックスが変わったときに処理
    '      (シートコンボ・データ区分/原単位リスト・タイトル部の再作成)
    '===============================================================
    Public Sub F03_Combo_Bukumi_廃棄_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Combo_部組名称.SelectedIndexChanged
        Dim Msg As String = ""
        Dim TT_Count As Integer = 0
        Dim PRD_REC As ADODB.Recordset

        If Bukumi_Index <> F03_Combo_部組名称.SelectedIndex Then
            If F07_Kousin_Flg_Get() = True Then
                EMsg.Eco_MsgBox_Inf(Me, "データが変更されているため部組切り替えが出来ません。" & vbCr & _
                          "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
                ' Setting the index back raises this event again, and it then equals Bukumi_Index.
                F03_Combo_部組名称.SelectedIndex = Bukumi_Index
                Exit Sub
            End If

            ' Product_Data.Bukumi is a backslash-separated path, and indexes 0 to 3 are read here,
            ' so it needs at least four segments. Only segment 1 is replaced, with the selected
            ' item's Name. For example, "A\B\C\D\" becomes "A\X\C\D\" when Name is "X", and the
            ' trailing backslash is kept.
            Bukumi_Data = Product_Data.Bukumi.Split("\")
            Bukumi_Data(1) = F03_Combo_部組名称.SelectedItem.Name
            Product_Data.Bukumi = Bukumi_Data(0) & "\" & Bukumi_Data(1) & "\" & Bukumi_Data(2) & "\" & Bukumi_Data(3) & "\"

            ' The grid is reset to its two header rows before the sheet list is rebuilt, so no
            ' rows from the previous group remain.
            F07_Grid_SizeSet()

            ' The name and number combos are filled in the same order, so an index in one is the
            ' same sheet in the other.
            PRD_REC = CLS_03_ステージ用_廃棄.TT_廃棄シート検索(Product_Data.Gai_No, CType(F03_Combo_部組名称.SelectedItem, ComboDate保持).Value)
            F03_Combo_シート名称.Items.Clear()
            Sentaku_ListIndex = -1
            F07_Combo_sheetnameNO.Items.Clear()
            Do Until PRD_REC.EOF
                F03_Combo_シート名称.Items.Add(Null_Check(PRD_REC.Fields(0)))
                F07_Combo_sheetnameNO.Items.Add(Null_Check(PRD_REC.Fields(1)))
                ' A sheet whose third field is "0" counts as still being entered. Its name goes
                ' into Msg, indented and one per line, for the warning at the end.
                If Null_Check(PRD_REC.Fields(2)) = "0" Then
                    TT_Count = TT_Count + 1
                    Msg = Msg & "      " & Null_Check(PRD_REC.Fields(0)) & vbCr & vbLf
                End If
                PRD_REC.MoveNext()
            Loop
            PRD_REC.Close()

            'データ区分コンボ("A|B|C"、コードは同じ順にF07_List_ListKubun)
            PRD_REC = CLS_03_ステージ用_廃棄.TM_データ区分検索("廃棄")
            ' The separator is added only once at least one item exists, so the list never starts
            ' with a bar. For example, two records give "A|B" and two entries in
            ' F07_List_ListKubun.
            G_Butsu_DataKubun_List = ""
            F07_List_ListKubun.Items.Clear()
            Do Until PRD_REC.EOF
                If F07_List_ListKubun.Items.Count > 0 Then G_Butsu_DataKubun_List = G_Butsu_DataKubun_List & "|"
                F07_List_ListKubun.Items.Add(Null_Check(PRD_REC.Fields(0)))
                G_Butsu_DataKubun_List = G_Butsu_DataKubun_List & Null_Check(PRD_REC.Fields(1))
                PRD_REC.MoveNext()
            Loop
            PRD_REC.Close()

            '原単位選択コンボ("|X|Y|(その他)"、キーはF07_List_ListKeyの一つ前)
            PRD_REC = CLS_03_ステージ用_廃棄.TM_原単位選択検索(1, "廃棄フラグ")
            ' Every entry is prefixed with a bar, so the first choice in the list is empty. The
            ' closing "(その他)" entry has no matching key in F07_List_ListKey.
            G_Butsu_Gentani_List = ""
            F07_List_ListKey.Items.Clear()
            Do Until PRD_REC.EOF
                F07_List_ListKey.Items.Add(Null_Check(PRD_REC.Fields(0)))
                G_Butsu_Gentani_List = G_Butsu_Gentani_List & "|" & Null_Check(PRD_REC.Fields(1))
                PRD_REC.MoveNext()
            Loop
            PRD_REC.Close()
            G_Butsu_Gentani_List = G_Butsu_Gentani_List & "|(その他)"

            '各ステージ画面共通のタイトル部
            PRD_REC = CLS_03_ステージ用_廃棄.TT_ステージ用内訳概要検索(1, Product_Data.Gai_No)
            ' The title fields are filled only when an overview record exists. Otherwise the text
            ' boxes keep what they showed before. Empty dates get the mask placeholders, and the
            ' month fields are shown as yyyy/MM, which drops the day.
            If PRD_REC.RecordCount <> 0 Then
                F03_Text_実施者.Text = Null_Check(PRD_REC.Fields(0))
                If Null_Check(PRD_REC.Fields(1)) = "" Then
                    F03_Text_記入完了日.Text = "____/__/__"
                Else
                    F03_Text_記入完了日.Text = Null_Check(PRD_REC.Fields(1))
                End If
                F03_Text_報告場所.Text = Null_Check(PRD_REC.Fields(2))
                F03_Text_調査年度.Text = Null_Check(PRD_REC.Fields(3))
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
                ' A "0" in field 6 means the title part is incomplete. It adds to TT_Count but not
                ' to Msg, so if only this case occurs, the title-part message is shown instead of
                ' the sheet list.
                If Null_Check(PRD_REC.Fields(6)) = "0" Then
                    TT_Count = TT_Count + 1
                End If
            End If
            PRD_REC.Close()

            ' Filling 調査年度 above raises its TextChanged event, which sets the update flag and
            ' enables the button. Clearing the flag and disabling the button here undoes that.
            ' Because F07_Kousin_Flg_Set(False) leaves the new-sheet flag alone, the new-sheet
            ' flag set just before stays True.
            F07_New_Sheet_Flg_Set(True)
            F07_Kousin_Flg_Set(False)
            F03_Button_UpDate_廃棄.Enabled = False
            F03_Combo_シート名称.Text = ""

            If F03_Combo_シート名称.Items.Count <> 0 Then
                F03_Combo_シート名称.Enabled = True
                ' On the first selection the sheet named in the saved path is restored.
                If Bukumi_Data(3) <> "" AndAlso Bukumi_Index = -1 AndAlso F03_Combo_シート名称.Items.Contains(Bukumi_Data(3)) Then
                    ' Items.Contains is checked first, so IndexOf here never returns -1.
                    F03_Combo_シート名称.SelectedIndex = F03_Combo_シート名称.Items.IndexOf(Bukumi_Data(3))
                Else
                    F03_Combo_シート名称.SelectedIndex = 0
                End If
            Else
                F03_Combo_シート名称.Enabled = False
                F03_Text_実施者.Enabled = False
                F03_Text_記入完了日.Enabled = False
                F03_Text_報告場所.Enabled = False
                F03_Text_調査年度.Enabled = False
                F03_Text_開始月.Enabled = False
                F03_Text_終了月.Enabled = False
                F03_Combo_影響種別.Enabled = False
                ' No sheet will load, so the index is recorded here.
                Bukumi_Index = F03_Combo_部組名称.SelectedIndex
                F03_Combo_計上ステージ.Enabled = False
                F03_Button_計上ステージ.Enabled = False
                F03_Button_SheetDel_廃棄.Enabled = False
                F03_Button_CADGet_廃棄.Enabled = False
                F03_Button_LineIns_廃棄.Enabled = False
                F03_Button_LineDel_廃棄.Enabled = False
            End If

            ' One message is shown at most: the sheet list when any sheet was incomplete, and
            ' otherwise the title-part message.
            If TT_Count <> 0 Then
                If Msg = "" Then
                    EMsg.Eco_MsgBox_Exc(Me, "各ステージ画面共通のタイトル部のデータが未入力です。")
                Else
                    EMsg.Eco_MsgBox_Exc(Me, "データ入力途中のシートが存在します。" & vbCrLf & vbCrLf & _
                                      "【シート名称】" & vbCrLf & Msg)
                End If
            End If
        End If

        F07_Grid_list.Focus()
        ' A cell is selected only when data rows exist beyond the fixed headers. Cell (2, 2) is
        ' the data-category cell of the first data row.
        If F07_Grid_list.Rows.Count <> F07_Grid_list.Rows.Fixed Then
            F07_Grid_list.Select(2, 2)
        End If
    End Sub

    '戻る
    Private Sub F03_Button_戻る_廃棄_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_戻る_廃棄.Click
        ' This uses the same unsaved-change guard as the group switch. 内訳Close is raised only when
        ' no edits are pending.
        If F07_Kousin_Flg_Get() = True Then
            Publication.EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替が出来ません。" & vbCr & _
                "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
            Exit Sub
        End If
        RaiseEvent 内訳Close()
    End Sub

    ''' <summary>
    ''' The quantity column keeps a Double (see the sheet load), so the stored value is turned into
    ''' the text the editor shows before the two are compared.
    ''' </summary>
    Private Function EcGrid_ValidateEdit_Date_Col_Process(ByVal v As Object) As String
        ' Nothing and DBNull both give "", numeric values go through _StyleStage, and anything
        ' else is returned as its string form.
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        If IsNumeric(v) Then Return _StyleStage(CDbl(v))
        Return CStr(v)
    End Function
End Class
