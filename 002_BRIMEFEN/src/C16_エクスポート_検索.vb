' Each public method builds a SQL SELECT by joining the caller's values into the text, then opens
' an ADODB Recordset with a keyset cursor on EcoMDB.Conect. The methods return data in one of two
' ways. Some return the open recordset, and the caller reads it and closes it, as
' C16_データ保守_Excチェック does. The others copy two columns into a ComboDate保持 array, close the
' recordset themselves, and return Nothing when no row matches.
Imports ADODB
Public Class C16_エクスポート_検索
  ''' <summary>
  ''' Gives one ComboDate保持 per TT_部組管理 row of the product class, with 部組名称 as Name and 部組No as
  ''' Value. An empty result is Nothing, not a zero-length array, so callers test Is Nothing before
  ''' reading Length.
  ''' </summary>
  Public Function 製品分類NO_部組データ検索(ByVal 分類NO As Integer) As ComboDate保持()
    Dim rec As New Recordset
    Dim strSQL As String
    Dim rowCnt As Integer
    Dim lastRowCnt As Integer
    Dim Set_Remember() As ComboDate保持
    Dim Null_BK As Object

    strSQL = "SELECT "
    strSQL = strSQL & " 部組名称,"
    strSQL = strSQL & " 部組No"
    strSQL = strSQL & " From "
    strSQL = strSQL & " TT_部組管理"
    strSQL = strSQL & " WHERE "
    strSQL = strSQL & " 製品分類No = " & 分類NO
    ' The keyset cursor makes RecordCount report the real row count, and that count sizes the
    ' array below.
    rec.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    ' Example: 3 matching rows give lastRowCnt 2, so slots 0 to 2 are filled; 0 rows give -1, so
    ' the method returns Nothing.
    lastRowCnt = rec.RecordCount - 1
    If lastRowCnt < 0 Then
      Set_Remember = Nothing
    Else
      ReDim Set_Remember(lastRowCnt)
      ' The loop is bounded by RecordCount rather than an EOF test, so each pass fills one slot
      ' and MoveNext then steps to the next row.
      For rowCnt = 0 To lastRowCnt
        Set_Remember(rowCnt) = New ComboDate保持
        Null_BK = rec.Fields.Item("部組名称")
        Set_Remember(rowCnt).Name = Null_Check(Null_BK)
        Null_BK = rec.Fields.Item("部組No")
        Set_Remember(rowCnt).Value = Null_Check(Null_BK)
        rec.MoveNext()
      Next
    End If
    ' Only copied values leave the method, so the recordset is closed here and the caller owns
    ' nothing.
    rec.Close()
    Return Set_Remember
  End Function
  ''' <summary>
  ''' Looks up the product class number for a Japanese model name. The caller reads Fields(0) of the
  ''' returned open recordset and closes it.
  ''' </summary>
  Public Function 製品名称_製品分類NOデータ検索(ByVal 形式Name As String) As ADODB.Recordset
    Dim rec As New Recordset
    Dim strSQL As String
    Dim rowCnt As Integer
    Dim lastRowCnt As Integer
    Dim Set_Remember() As ComboDate保持
    Dim Null_BK As Object
    strSQL = ""
    strSQL = strSQL & " SELECT "
    strSQL = strSQL & " 製品分類NO"
    strSQL = strSQL & " From "
    strSQL = strSQL & " TT_製品概要"
    strSQL = strSQL & " WHERE "
    ' The name goes through _Q and is quoted as a text literal, while the numeric filters in the
    ' other queries are joined without quotes.
    strSQL = strSQL & " 製品形式日本語 = '" & _Q(形式Name) & "'"
    rec.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    Try
      Return rec
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Function
  ''' <summary>
  ''' Uses the same model-name filter as the class-number lookup above, but returns every column of
  ''' TT_製品概要.
  ''' </summary>
  Public Function 製品名称_製品概要データ検索(ByVal 形式Name As String) As ADODB.Recordset
    Dim rec As New Recordset
    Dim strSQL As String
    Dim rowCnt As Integer
    Dim lastRowCnt As Integer
    Dim Set_Remember() As ComboDate保持
    Dim Null_BK As Object
    strSQL = ""
    strSQL = strSQL & " SELECT "
    strSQL = strSQL & " *"
    strSQL = strSQL & " From "
    strSQL = strSQL & " TT_製品概要"
    strSQL = strSQL & " WHERE "
    strSQL = strSQL & " 製品形式日本語 = '" & _Q(形式Name) & "'"
    rec.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    Try
      Return rec
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Function

  ''' <summary>
  ''' Rows must match both the product class number and the 部組 name; the recordset is returned open.
  ''' </summary>
  Public Function 部組名称_部組管理データ検索(ByVal 形式Name As String, ByVal 製品_NO As Integer) As ADODB.Recordset
    Dim rec As New Recordset
    Dim strSQL As String
    Dim rowCnt As Integer
    Dim lastRowCnt As Integer
    Dim Set_Remember() As ComboDate保持
    Dim Null_BK As Object
    strSQL = ""
    strSQL = strSQL & " SELECT "
    strSQL = strSQL & " *"
    strSQL = strSQL & " From "
    strSQL = strSQL & " TT_部組管理"
    strSQL = strSQL & " WHERE "
    strSQL = strSQL & " 製品分類No = " & 製品_NO & ""
    strSQL = strSQL & " AND 部組名称 = '" & _Q(形式Name) & "'"
    rec.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    Try
      Return rec
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Function

  ''' <summary>
  ''' Has no As clause, so the recordset comes back typed as Object. The シート_NO argument is compared
  ''' with the 製品分類NO column.
  ''' </summary>
  Public Function 製品NO_内訳概要データ検索(ByVal シート_NO As Integer)
    Dim rec As New Recordset
    Dim strSQL As String
    Dim rowCnt As Integer
    Dim lastRowCnt As Integer
    Dim Set_Remember() As ComboDate保持
    Dim Null_BK As Object
    strSQL = ""
    strSQL = strSQL & " SELECT "
    strSQL = strSQL & " *"
    strSQL = strSQL & " From "
    strSQL = strSQL & " TT_ステージ用内訳概要"
    strSQL = strSQL & " WHERE "
    strSQL = strSQL & " 製品分類NO = " & シート_NO

    rec.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    Try
      Return rec
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Function
  ''' <summary>
  ''' The caller supplies both the table and the column prefix. Example: Table_Name "TT_物流シート",
  ''' シート_Name "物流シート" and 5 give "WHERE 物流シート名称NO = 5".
  ''' </summary>
  Public Function 各名称NO_Tableデータ検索(ByVal シート_NO As Integer, ByVal Table_Name As String, ByVal シート_Name As String)
    Dim rec As New Recordset
    Dim strSQL As String
    Dim rowCnt As Integer
    Dim lastRowCnt As Integer
    Dim Set_Remember() As ComboDate保持
    Dim Null_BK As Object
    strSQL = ""
    strSQL = strSQL & " SELECT "
    strSQL = strSQL & " *"
    strSQL = strSQL & " From "
    strSQL = strSQL & Table_Name
    strSQL = strSQL & " WHERE "
    strSQL = strSQL & シート_Name & "名称NO = " & シート_NO

    rec.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    Try
      Return rec
    Catch ex As Exception
      rec.Close()
      MsgBox(ex.ToString)
    End Try
  End Function
  ''' <summary>
  ''' Generalises 製品分類NO_部組データ検索: the caller names the name column, the number column and the table,
  ''' and rows are filtered by 部組NO. It returns Nothing when no row matches.
  ''' </summary>
  Public Function シート名称_各カテゴリシート検索(ByVal 部組_NO As Integer, ByVal シート名称項目 As String, _
          ByVal シートNo項目 As String, ByVal テーブル_Name As String) As ComboDate保持()
    Dim rec As New Recordset
    Dim strSQL As String
    Dim rowCnt As Integer
    Dim lastRowCnt As Integer
    Dim Set_Remember() As ComboDate保持
    Dim Null_BK As Object

    strSQL = "SELECT "
    strSQL = strSQL & シート名称項目 & ","
    strSQL = strSQL & シートNo項目
    strSQL = strSQL & " From "
    strSQL = strSQL & テーブル_Name
    strSQL = strSQL & " WHERE "
    strSQL = strSQL & " 部組NO = " & 部組_NO

    rec.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    lastRowCnt = rec.RecordCount - 1

    If lastRowCnt < 0 Then
      Set_Remember = Nothing
    Else
      ReDim Set_Remember(lastRowCnt)
      For rowCnt = 0 To lastRowCnt
        Set_Remember(rowCnt) = New ComboDate保持
        ' Fields are read by the same column names that were put in the SELECT, so these names
        ' must be spelled as in the table.
        Null_BK = rec.Fields.Item(シート名称項目)
        Set_Remember(rowCnt).Name = Null_Check(Null_BK)
        Null_BK = rec.Fields.Item(シートNo項目)
        Set_Remember(rowCnt).Value = Null_Check(Null_BK)
        rec.MoveNext()
      Next
    End If
    rec.Close()
    Return Set_Remember
  End Function
  ''' <summary>
  ''' Returns the TM_インベントリ rows whose 区分 is 1 or 2, as an open recordset.
  ''' </summary>
  Public Function インベントリ検索()
    Dim rec As New Recordset
    Dim strSQL As String
    Dim rowCnt As Integer
    Dim lastRowCnt As Integer
    Dim Set_Remember() As ComboDate保持
    Dim Null_BK As Object
    strSQL = " SELECT *"
    strSQL = strSQL & " FROM TM_インベントリ"
    strSQL = strSQL & " WHERE"
    strSQL = strSQL & " 区分 = 1 OR 区分 = 2"
    rec.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    Try
      Return rec
    Catch ex As Exception
      rec.Close()
      MsgBox(ex.ToString)
    End Try
  End Function

  ''' <summary>
  ''' Returns the TM_サイト配分項目 rows whose 区分 is 1, as an open recordset.
  ''' </summary>
  Public Function TM_サイト配分項目検索()
    Dim rec As New Recordset
    Dim strSQL As String
    Dim rowCnt As Integer
    Dim lastRowCnt As Integer
    Dim Set_Remember() As ComboDate保持
    Dim Null_BK As Object
    strSQL = ""

    strSQL = strSQL & " SELECT *"
    strSQL = strSQL & " FROM TM_サイト配分項目"
    strSQL = strSQL & " WHERE"
    strSQL = strSQL & " 区分 = 1 "
    rec.Open(strSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    Try
      Return rec
    Catch ex As Exception
      rec.Close()
      MsgBox(ex.ToString)
    End Try
  End Function
End Class
