Option Strict Off
Option Explicit On

Partial Public Class F10_名称単位入力
    '---------------------------------------------------------
    'イベント名      :F10_Button_del_Click
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :一覧で選択した手入力項目(TM_インベントリ 区分1)の削除
    '---------------------------------------------------------
    Private Sub F10_Button_del_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim K As Integer
        Dim sno As Integer = F10_List_001.SelectedIndex

        If sno = -1 Then
            Publication.EMsg.Eco_MsgBox_Cri("削除するリストを選択してください。")
            Exit Sub
        End If

        ' An item saved in any sheet, or chosen on the item selection screen, stays.
        If CLS03_名称単位入力.Inv_Check_Main(F10_Combo_name_no.Items.Item(sno)) = True Then
            Publication.EMsg.Eco_MsgBox_Cri("選択されたデータは使用中のため削除できません。")
            Exit Sub
        End If
        For K = 0 To fn09.F09_List_dm2.Items.Count - 1
            If F10_Combo_name_no.Items.Item(sno) = fn09.F09_List_dm2.Items.Item(K) Then
                Publication.EMsg.Eco_MsgBox_Cri("選択されたデータは使用中のため削除できません。")
                Exit Sub
            End If
        Next

        If Publication.EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？" & vbCrLf & "日本語名称(" & _
                                    F10_Combo_name.Items.Item(sno) & ")" & vbCrLf & "英語名称（" & _
                                    F10_Combo_Ename.Items.Item(sno) & ")") <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        CLS03_名称単位入力.TM_インベントリ削除(F10_Combo_name_no.Items.Item(sno), F10_Combo_name_sno.Items.Item(sno))

        ' The list and its hidden lists are parallel by index, so each loses the same entry.
        F10_List_001.Items.RemoveAt(sno)
        F10_Combo_name.Items.RemoveAt(sno)
        F10_Combo_Ename.Items.RemoveAt(sno)
        F10_Combo_name_no.Items.RemoveAt(sno)
        F10_Combo_name_sno.Items.RemoveAt(sno)
        F10_Text_J_bks.Text = ""
        F10_Text_E_bks.Text = ""
        F10_Button_updt.Enabled = False
        F10_Button_del.Enabled = False
    End Sub
End Class
