' Imports spreadsheet-style row data into three tables: stage breakdown summaries, product sheets
' and site sheets. Each import first builds an INSERT column list from the table's field names,
' skipping key and housekeeping columns, then emits one INSERT per data row, starting at row 4.
' The product and site sheet imports share a rename list and a cursor (Name_i) passed ByRef, so
' sheet names can be swapped for new names across consecutive calls. SQL数値リテラル turns a cell into
' either a bare number or a quoted string.
Option Strict Off
Option Explicit On
Partial Public Class C16_データ保守_インポート_処理

    ''' <summary>
    ''' Parses with NumberStyles.Float under the invariant culture, so "1.50" becomes 1.50 and "1e3"
    ''' becomes 1000, while "12,5" or "abc" fail and are quoted instead. For example, O'Neil becomes
    ''' 'O''Neil'.
    ''' </summary>
    Private Function SQL数値リテラル(ByVal Value As Object) As String
        Dim Text As String = CStr(Value)
        Dim Number As Decimal
        If Decimal.TryParse(Text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Number) Then
            Return Number.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(Text, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Reads CSV columns 1 to 4 and 6 to 8 of each row, and writes 製品_No in place of column 5. The
    ''' VALUES order must follow the field order returned for TT_ステージ用内訳概要, minus 部組No.
    ''' </summary>
    Public Function TT_ステージ用内訳概要_Import(ByRef CsvData As Object, ByVal 製品_No As Integer, ByVal MaxRows As Integer)


        Dim i As Integer, ii
        Dim ColCnt As Integer
        Dim DG1_max As Integer
        Dim SQL As String
        Dim CounNo As Integer
        Dim K, Name_A, Name_i, Kind As String
        Dim NewName, OldName, NewOldName As String
        Dim AlternatPath As String
        Dim ObjMin As Object
        Dim nCSV_Path As String
        Dim Name_i2 As Integer

        SQL = "INSERT INTO TT_ステージ用内訳概要 ("
        ColCnt = 0
        CounNo = 0

        ' The column order returned here fixes the order of the VALUES below. Every excluded name
        ' must also be left out of the values.
        Dim strSELECTField() As String = SelectField("TT_ステージ用内訳概要")

        For Each K In strSELECTField
            If K <> "部組No" Then
                ' CounNo only needs to tell the first kept field from the rest, so it stops at 1.
                If CounNo = 0 Then
                    CounNo = CounNo + 1
                    SQL = SQL & K
                Else
                    SQL = SQL & "," & K
                End If
            End If
            ColCnt = ColCnt + 1
        Next

        SQL = SQL & ") VALUES("
        Dim SQL_Head As String = SQL

        ColCnt = 0
        CounNo = 0
        ' MaxRows is an inclusive upper index. Rows 0 to 3 are always skipped, so nothing is
        ' inserted when MaxRows is below 4.
        For i = 0 To MaxRows
            If i >= 4 Then
                SQL = SQL_Head
                If CsvData(i, 1) <> "" Then
                    SQL = SQL & SQL数値リテラル(CsvData(i, 1))
                Else
                    SQL = SQL & " NULL"
                End If

                ' データNULL results are appended with no separator added here, after a first value
                ' that carries no comma.
                SQL = SQL & データNULL(CsvData(i, 2))  'ステージ用内訳概要NO
                SQL = SQL & データNULL(CsvData(i, 3))  'ステージ名称
                SQL = SQL & データNULL(CsvData(i, 4))  'テーマ

                SQL = SQL & "," & CStr(製品_No)      '製品_NO

                SQL = SQL & データNULL(CsvData(i, 6))  'スケジュール展開画面より[期間]
                SQL = SQL & データNULL(CsvData(i, 7))  'スケジュール展開画面より[予備期間]
                SQL = SQL & データNULL(CsvData(i, 8))  '開始日付
                SQL = SQL & ")"
                ' Each row is its own Execute call. An exception on one row stops the loop after
                ' earlier rows have already been sent.
                EcoMDB.Conect.Execute(SQL)
            End If

        Next

    End Function
    ''' <summary>
    ''' Reads CSV columns 2 to 6, 8, 10, 12 to 14 and 16. The parameters replace columns 7 and 15.
    ''' The result is set to True at the start and never changed, so failures show up only as
    ''' exceptions.
    ''' </summary>
    Public Function TT_製品用シート_Import(ByRef csvdata As Object, ByVal 製品_No As Integer, ByVal 部組_No As Integer, ByRef シート_NewName As String, ByVal MaxRows As Integer, ByVal Name_A As ArrayList, ByRef Name_i As Integer) As Boolean
        Dim i As Integer, cnt As Integer
        Dim ColCnt As Integer
        Dim DG1_max As Integer
        Dim Name_Chg As C16_インポート_変更Date
        TT_製品用シート_Import = True
        Dim SQL As String
        Dim CounNo As Integer
        Dim K, Name_i2 As String
        Dim AlternatPath As String
        SQL = "INSERT INTO TT_製品用シート ("
        ColCnt = 0
        CounNo = 0
        Dim strSELECTField() As String = SelectField("TT_製品用シート")

        For Each K In strSELECTField
            If K <> "製品用シート名称NO" AndAlso K <> "PC名" AndAlso K <> "更新日時" Then

                If CounNo = 0 Then
                    SQL = SQL & K
                Else
                    SQL = SQL & "," & K
                End If
                CounNo = CounNo + 1
            End If
            ColCnt = ColCnt + 1
        Next

        SQL = SQL & ") VALUES ("
        Dim SQL_Head As String = SQL
        For i = 0 To MaxRows
            If i >= 4 Then
                SQL = SQL_Head
                If csvdata(i, 2) <> "" Then
                    SQL = SQL & SQL数値リテラル(csvdata(i, 2))
                Else
                    SQL = SQL & " NULL"
                End If

                SQL = SQL & データNULL(csvdata(i, 3))  '符号 
                SQL = SQL & データNULL(csvdata(i, 4))  '管理No 
                SQL = SQL & データNULL(csvdata(i, 5))  '梱包番号 
                SQL = SQL & データNULL(csvdata(i, 6))  '作成区分 
                SQL = SQL & データNULL(csvdata(i, 8))  '説明 
                SQL = SQL & " ," & CStr(製品_No)      '製品_NO
                Dim Name_ii As Integer
                Name_ii = Name_A.Count - 1

                ' The cursor moves through Name_A only when a match is found, so renamed sheets
                ' must appear in the same order as the list. Example: Name_A = [item Flg False,
                ' item Old "S1" New "S2"] and Name_i = 0. For a row with "S1", the first item is
                ' skipped and the name becomes "S2", leaving Name_i at 2. Later rows keep their
                ' CSV names.
                If Name_ii >= Name_i Then
                    Name_Chg = Name_A.Item(Name_i)
                    ' Only one item with a False Flg is skipped per row. If skipping runs past the
                    ' end, the Name_i <= Name_ii check below stops the stale item from being used.
                    If Name_Chg.Flg = False Then
                        Name_i = Name_i + 1
                        If Name_i <= Name_ii Then Name_Chg = Name_A.Item(Name_i)
                    End If
                    If Name_i <= Name_ii AndAlso Name_Chg.OldName = csvdata(i, 10) Then
                        シート_NewName = Name_Chg.NewName  '用紙サイズ名
                        Name_i = Name_i + 1
                    Else
                        シート_NewName = csvdata(i, 10)  '用紙サイズ名
                    End If

                Else
                    シート_NewName = csvdata(i, 10)  '用紙サイズ名
                End If
                ' シート_NewName is ByRef. After the call it holds the last data row's name, and it
                ' is left unchanged when no row is processed.
                SQL = SQL & " ,'" & Replace(シート_NewName, "'", "''") & "'"

                SQL = SQL & データNULL(csvdata(i, 12))  'フラグA
                SQL = SQL & データNULL(csvdata(i, 13))  'フラグB
                SQL = SQL & データNULL(csvdata(i, 14))  '若No
                SQL = SQL & "," & CStr(部組_No)         '部組
                SQL = SQL & データNULL(csvdata(i, 16))  '説明 

                SQL = SQL & ")"
                EcoMDB.Conect.Execute(SQL)
                With Product_Date
                    ' This runs once per inserted row, after its Execute, with the final (possibly
                    ' renamed) sheet name.
                    Call .G_Update_Date_Up("TT_製品用シート", "製品用シート名称", シート_NewName, 製品_No, 部組_No)
                End With
            End If
        Next
    End Function
    ''' <summary>
    ''' Same rename flow as the product sheet, but the sheet name comes from CSV column 2. It reads
    ''' columns 4 to 8, 10, 12 to 14 and 16, and the parameters replace columns 11 and 15.
    ''' </summary>
    Public Function TT_サイトシート_Import(ByRef csvdata As Object, ByVal 製品_No As Integer, ByVal 部組_No As Integer, ByRef シート_NewName As String, ByVal MaxRows As Integer, ByVal Name_A As ArrayList, ByRef Name_i As Integer) As Boolean
        Dim Name_Chg As C16_インポート_変更Date
        Dim i As Integer, cnt As Integer
        Dim ColCnt As Integer
        Dim DG1_max As Integer
        TT_サイトシート_Import = True
        Dim SQL As String
        Dim CounNo As Integer
        Dim K, Name_i2 As String
        Dim AlternatPath As String
        SQL = "INSERT INTO TT_サイト用シート ("
        ColCnt = 0
        CounNo = 0
        Dim strSELECTField() As String = SelectField("TT_サイト用シート")
        For Each K In strSELECTField
            If K <> "サイト用シート名称NO" AndAlso K <> "PC名" AndAlso K <> "更新日時" Then

                If CounNo = 0 Then
                    SQL = SQL & K
                Else
                    SQL = SQL & "," & K
                End If
                CounNo = CounNo + 1
            End If
            ColCnt = ColCnt + 1
        Next

        SQL = SQL & ") VALUES("
        Dim SQL_Head As String = SQL
        ColCnt = 0
        CounNo = 0
        For i = 0 To MaxRows
            If i >= 4 Then
                SQL = SQL_Head
                Dim Name_ii As Integer
                Name_ii = Name_A.Count - 1
                If Name_ii >= Name_i Then
                    Name_Chg = Name_A.Item(Name_i)
                    If Name_Chg.Flg = False Then
                        Name_i = Name_i + 1
                        If Name_i <= Name_ii Then Name_Chg = Name_A.Item(Name_i)
                    End If
                    If Name_i <= Name_ii AndAlso Name_Chg.OldName = csvdata(i, 2) Then
                        シート_NewName = Name_Chg.NewName  '用紙サイズ名
                        Name_i = Name_i + 1
                    Else
                        シート_NewName = csvdata(i, 2)  '用紙サイズ名
                    End If

                Else
                    シート_NewName = csvdata(i, 2)  '用紙サイズ名
                End If
                ' The name is the first value, so it takes a leading space rather than a comma.
                SQL = SQL & " '" & Replace(シート_NewName, "'", "''") & "'"

                SQL = SQL & データNULL(csvdata(i, 4))  '説明 　
                SQL = SQL & データNULL(csvdata(i, 5))  'サイトシート名 　
                SQL = SQL & データNULL(csvdata(i, 6))  '作成区分 　
                SQL = SQL & データNULL(csvdata(i, 7))  'フラグA 　
                SQL = SQL & データNULL(csvdata(i, 8))  'フラグB 　
                SQL = SQL & データNULL(csvdata(i, 10)) '若No　
                SQL = SQL & " ," & CStr(製品_No)      '製品_NO
                SQL = SQL & データNULL(csvdata(i, 12))  'サイズ　
                SQL = SQL & データNULL(csvdata(i, 13))  '説明1　
                SQL = SQL & データNULL(csvdata(i, 14))  '説明2　
                ' 部組_No is written at the position of CSV column 15, keeping the VALUES order in
                ' line with the field list.
                SQL = SQL & " ," & CStr(部組_No)      '部組
                SQL = SQL & データNULL(csvdata(i, 16))  'サイトNO 　
                SQL = SQL & ")"
                EcoMDB.Conect.Execute(SQL)
                With Product_Date
                    Call .G_Update_Date_Up("TT_サイト用シート", "サイト用シート名称", シート_NewName, 製品_No, 部組_No)
                End With
            End If
        Next
    End Function

End Class
