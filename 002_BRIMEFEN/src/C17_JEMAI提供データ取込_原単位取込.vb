Option Strict Off
Option Explicit On
Partial Public Class C17_JEMAI提供データ取込_原単位取込
    'Excelデｰﾀ取込み処理（原単位） ||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    ' 選択ファイルを ..\data\原単位.xls に控えて読み込み、TM_原単位 ほかを入れ替える。
    ' 取込前のマスタは TW_ に控え、取込後に無くなった原単位を使っている入力データを削除して知らせる。
    Public Function MAIN_EXCEL_原単位(ByVal FileName As String) As Boolean
        Dim myFileName As String = Get_Path() & "..\data\原単位.xls"
        Dim mySheetName() As String = Nothing
        ' 各表は 1 行目から追加される（0 行目は未使用）
        Dim Data_Table1(9, 0) As String, Data_Table2(22, 0) As String, Data_Table3(3, 0) As String
        Dim Data_Table4(4, 0) As String, Data_Table5(6, 0) As String, Data_Table6(8, 0) As String
        Dim Data_Table7(1, 0) As String
        Dim DelList As String
        If System.IO.File.Exists(FileName) = False Then
            Call EMsg.Eco_MsgBox_Exc("ファイルが選択されていません。" & vbCr & "確認してください。")
            Return False
        End If
        If EMsg.Eco_MsgBox_Que("[ 原単位　取込 ] 処理を実行します。" & vbCr & "よろしいですか？") = DialogResult.No Then Return False
        ' Any nonzero result from the file check ends the import here, before anything is read or
        ' changed.
        If New_EXCEL_確認_原単位(FileName, myFileName, mySheetName) <> 0 Then Return False
        If EXCEL_DATA_GET_原単位(Data_Table1, Data_Table2, Data_Table3, Data_Table4, Data_Table5, Data_Table6, Data_Table7, myFileName, mySheetName) <> 0 Then Return False
        ' The backup runs only after the whole sheet has been read, so a read failure leaves the
        ' masters untouched, and it comes before the update so the old masters are kept.
        Call Excel_控え_原単位()
        Try
            ' Only this call is inside Try, so an exception from it is rolled back and reported
            ' here.
            Call EXCEL_DATA_UPDATE_原単位(Data_Table1, Data_Table2, Data_Table3, Data_Table4, Data_Table5, Data_Table6, Data_Table7)
        Catch ex As Exception
            ' 更新はトランザクション内なので、途中のエラーは全て取り消す
            EcoMDB.Conect.RollbackTrans()
            Call EMsg.Eco_MsgBox_Cri("EXCELの情報を格納中に、以下のエラーが発生しました。" & vbCr & "更新を中断します。" & vbCr & vbCr & ex.Message)
            Return False
        End Try
        ' The deleted-data check runs only after a successful update. An empty string means
        ' nothing was removed and no list is shown.
        DelList = Excel_Get_Data_Check_原単位()
        If DelList <> "" Then
            Call EMsg.Eco_MsgBox_Exc("以下の原単位は取込んだ原単位に存在しないため、入力データから削除しました。" & vbCr & vbCr & DelList)
        End If
        Call EMsg.Eco_MsgBox_Inf("処理が終了しました。")
        Return True
    End Function
End Class
