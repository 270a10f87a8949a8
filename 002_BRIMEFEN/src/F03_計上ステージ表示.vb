Option Strict Off
Option Explicit On
''' <summary>
''' 計上ステージ表示: shows the stages of TM_計上ステージ for a sheet, with the sheet's chosen stage
''' marked. Opened modally by the 計上ｽﾃｰｼﾞ button of each sheet page.
''' </summary>
Public Class F03_計上ステージ表示

    '*******************************************************************************
    '*  処 理 名 : ステージ名称入力
    '*  機能説明 : シート種別と選択中の計上ステージを受取り、計上ステージ一覧を表示する
    '*  @引き数  : シート種別(製品用、製造サイト用、ステ－ジ用(…))、計上ステージ名称
    '********************************************************************************
    Public Sub ステージ名称入力(ByVal シート種別 As String, ByVal ステージ名称 As String)
        Dim Rs As ADODB.Recordset
        Dim Stage As String

        F03_Label_計上ステージ.Text = "【" & シート種別 & "】の計上ステージ"
        F03_List_計上ステージ.Items.Clear()

        Rs = New C03_内訳データ入力共通().TM_計上ステージ検索()
        Do Until Rs.EOF
            Stage = Publication.Null_Check(Rs.Fields(1))
            ' The chosen stage is marked and selected; the others are indented to line up.
            If Stage = ステージ名称 Then
                F03_List_計上ステージ.Items.Add("▶ " & Publication.Null_Check(Rs.Fields(0)) & " " & Stage)
                F03_List_計上ステージ.SelectedIndex = F03_List_計上ステージ.Items.Count - 1
            Else
                F03_List_計上ステージ.Items.Add("　 " & Publication.Null_Check(Rs.Fields(0)) & " " & Stage)
            End If
            Rs.MoveNext()
        Loop
        Rs.Close()
    End Sub

    Private Sub F03_Button_閉じる_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_閉じる.Click
        Me.Close()
    End Sub
End Class
