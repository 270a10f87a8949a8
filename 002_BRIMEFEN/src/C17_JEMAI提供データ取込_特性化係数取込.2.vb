Option Strict Off
Option Explicit On
Partial Public Class C17_JEMAI提供データ取込_特性化係数取込
    ''' <summary>
    ''' 選択ファイルを ..\data\特性化係数.xls に控えて読み込み、TM_特性化係数 ほかを入れ替える。取込前の
    ''' マスタは TW_ に控え、利用者が選んでいた特性化係数（インベントリ区分 2）を選択し直し、無くなった
    ''' 特性化係数を使っている入力データを削除して知らせる。
    ''' </summary>
    Public Function MAIN_EXCEL_特性化(ByVal FileName As String) As Boolean
        Dim myFileName As String = Get_Path() & "..\data\特性化係数.xls"
        Dim mySheetName() As String = Nothing
        ' 各表は 1 行目から追加される（0 行目は未使用）。6, 7 は使わない
        Dim Data_Table1(10, 0) As String, Data_Table2(2, 0) As String, Data_Table3(9, 0) As String
        Dim Data_Table4(17, 0) As String, Data_Table5(1, 0) As String
        ' Tables 6 and 7 are still passed so that the read and update calls keep the same
        ' seven-table shape as the unit import.
        Dim Data_Table6(0, 0) As String, Data_Table7(0, 0) As String
        Dim DelList As String
        If System.IO.File.Exists(FileName) = False Then
            Call EMsg.Eco_MsgBox_Exc("ファイルが選択されていません。" & vbCr & "確認してください。")
            Return False
        End If
        If EMsg.Eco_MsgBox_Que("[ 特性化係数　取込 ] 処理を実行します。" & vbCr & "よろしいですか？") = DialogResult.No Then Return False
        ' Any nonzero result from the file check returns False before anything is read or changed.
        If New_EXCEL_確認_特性化(FileName, myFileName, mySheetName) <> 0 Then Return False
        If EXCEL_DATA_GET_特性化(Data_Table1, Data_Table2, Data_Table3, Data_Table4, Data_Table5, Data_Table6, Data_Table7, myFileName, mySheetName) <> 0 Then Return False
        ' The backup is taken after the read succeeds and before the masters are replaced.
        Call Excel_控え_特性化()
        ' エラー時は EXCEL_DATA_UPDATE_特性化 が取り消して知らせる
        If EXCEL_DATA_UPDATE_特性化(Data_Table1, Data_Table2, Data_Table3, Data_Table4, Data_Table5, Data_Table6, Data_Table7) <> 0 Then Return False
        ' The class change runs after the update and before the deleted-data check, so the check
        ' sees the reselected values.
        Call Tokuseika_Kubun_Change()
        DelList = Excel_Get_Data_Check_特性化()
        If DelList <> "" Then
            Call EMsg.Eco_MsgBox_Exc("以下の特性化係数は取込んだ特性化係数に存在しないため、入力データから削除しました。" & vbCr & vbCr & DelList)
        End If
        Call EMsg.Eco_MsgBox_Inf("処理が終了しました。")
        Return True
    End Function
End Class
