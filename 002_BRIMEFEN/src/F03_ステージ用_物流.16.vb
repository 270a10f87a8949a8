Option Strict Off
Option Explicit On

Partial Public Class F03_ステージ用_物流
    Inherits System.Windows.Forms.UserControl

    '===============================================================
    '機能：戻るボタン
    '===============================================================
    Private Sub F03_Button_戻る_物流_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_戻る_物流.Click
        ' Leaving is refused while edits are unsaved, so the user must press update or cancel
        ' first.
        If F05_Kousin_Flg_Get() = True Then
            EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、画面の切替が出来ません。" & vbCr & _
                "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
            Exit Sub
        End If
        ' Nothing is saved or reset before this event, so whatever handles 内訳Close decides what
        ' closing does.
        RaiseEvent 内訳Close()
    End Sub

    '===============================================================
    '機能：キャンセルボタン(入力途中のデータを破棄して再表示)
    '===============================================================
    Private Sub F03_Button_Cancel_物流_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_Cancel_物流.Click
        If F05_Kousin_Flg_Get() = True Then
            If EMsg.Eco_MsgBox_Que(Me, "入力途中のデータが消えます。宜しいですか？") <> DialogResult.Yes Then
                Exit Sub
            End If
            ' The flag and update button are reset only after a Yes, so any other answer leaves
            ' the edits untouched.
            F05_Kousin_Flg_Set(False)
            F03_Button_UpDate_物流.Enabled = False
        End If
        ' The reload runs even when nothing was edited, so cancel also refreshes an unchanged
        ' sheet.
        F03_ステージ用物流_Load()
    End Sub

    '===============================================================
    '機能：シート追加ボタン
    '===============================================================
    Private Sub F03_Button_SheetAdd_物流_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_SheetAdd_物流.Click
        ' The count check runs before the unsaved check, so a full list reports the limit first.
        ' For example, with G_F05_Sheet_Max at 10, ten names already block a new sheet.
        If F03_Combo_シート名称.Items.Count >= G_F05_Sheet_Max Then
            EMsg.Eco_MsgBox_Cri("シート名称最大数オーバー")
            Exit Sub
        End If
        If F05_Kousin_Flg_Get() = True Then
            EMsg.Eco_MsgBox_Inf(Me, "データが更新されている為、シートの追加が出来ません。" & vbCr & _
                "「更新」又は「キャンセル」ボタンを操作後、再実行して下さい。")
            Exit Sub
        End If
        ' The host that handles SheetAdd creates the sheet.
        RaiseEvent SheetAdd("")
    End Sub
End Class
