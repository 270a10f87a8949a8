Partial Public Class C03_CSVインポート

    '***********************************************************************
    'Name       :New
    'Proc       :Excelを起動してCSVを開き、使用範囲を読取り対象とする
    '            FileNameが空の時は、エラー表示用に空のブックを作成する
    '***********************************************************************
    Public Sub New(ByVal FileName As String)
        myXlsAPP = CreateObject("Excel.Application")
        xlBooks = myXlsAPP.Workbooks
        If FileName = "" Then
            ' The empty book only receives the marked copy through GetCellsRanges and Xls_Out.
            myExcel = xlBooks.Add()
        Else
            myExcel = xlBooks.Open(FileName)
        End If
        xlSheets = myExcel.Worksheets
        sheet_count = xlSheets.Count
        mysheet = xlSheets.Item(1)
        ' GetRows, GetCols and Getdata read the used range of the first sheet.
        If FileName <> "" Then
            Excel_Range = mysheet.UsedRange
        End If
    End Sub
End Class
