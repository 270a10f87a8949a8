' Backs an inventory name entry screen by building SQL text and running it through ADODB on the
' shared connection EcoMDB.Conect. Lookups feed a three-level code hierarchy: level-1 names, then
' level-2 names for a chosen コード1, then level-3 names for a chosen コード1 and コード2. Max-sequence
' queries report the current highest シーケンスNO for a code triple or a product sheet. Insert, update
' and delete act only on 区分 = 1 rows of TM_インベントリ, while Inv_Check_Main looks for 区分 = 2 rows in
' six sheet tables. Recordsets are returned still open, so the caller must close them.
Imports System.Web
Imports System.Web.HttpServerUtility
Imports system.Web.UI


Public Class c03_名称単位入力
  '------------------------------------------------------------------------------
    '　Function : 標準のインベントリを入力・変更しようとしているかをチェックする
    '　Inputs   : インベントリキー
    '　Outputs  : True or False
    '------------------------------------------------------------------------------
    Public Function Inv_Check_Main(ByVal Inv_Key As String) As Boolean

        ' The result starts False, and the chain stops at the first table whose 区分 = 2 rows hold
        ' the key. For example, a key found only in サイト消耗品 runs two queries and returns True.
        Inv_Check_Main = False

        ' The product sheet table is matched on 製品DS項目キー, and the other five tables are matched on
        ' 名称項目キー.
        If Inventory_Use_Check(Inv_Key, "TT_製品用シート_製品DS項目", "製品DS項目キー") = True Then
            Inv_Check_Main = True
            Exit Function
        ElseIf Inventory_Use_Check(Inv_Key, "TT_サイト用シート_サイト消耗品", "名称項目キー") = True Then
            Inv_Check_Main = True
            Exit Function
        ElseIf Inventory_Use_Check(Inv_Key, "TT_サイト用シート_サイト排出物", "名称項目キー") = True Then
            Inv_Check_Main = True
            Exit Function
        ElseIf Inventory_Use_Check(Inv_Key, "TT_物流シート_物流データ", "名称項目キー") = True Then
            Inv_Check_Main = True
            Exit Function
        ElseIf Inventory_Use_Check(Inv_Key, "TT_使用シート_使用データ", "名称項目キー") = True Then
            Inv_Check_Main = True
            Exit Function
        ElseIf Inventory_Use_Check(Inv_Key, "TT_廃棄シート_廃棄データ", "名称項目キー") = True Then
            Inv_Check_Main = True
            Exit Function
        End If

    End Function


    '------------------------------------------------------------------------------
    '　Function : 標準のインベントリを入力・変更しようとしているかをチェックする
    '　Inputs   : インベントリキー、テーブル名、項目名
    '　Outputs  : True or False
    '------------------------------------------------------------------------------
    Public Function Inventory_Use_Check(ByVal Inv_Key As String, ByVal Tb_Name As String, ByVal Koumoku_Name As String) As Boolean

        Dim RS_Data As New ADODB.Recordset
        Dim sql As String
        ' The result defaults to True, so only an empty result turns it False. If Open throws, the
        ' exception reaches the caller and the recordset is not closed.
        Inventory_Use_Check = True

        sql = ""
        ' Table and column names go into the statement exactly as passed. Only the key value has
        ' its single quotes doubled, so a'b becomes a''b.
        sql = sql & " SELECT " & Koumoku_Name
        sql = sql & " From " & Tb_Name
        sql = sql & " WHERE 区分 = 2 And "
        sql = sql & Koumoku_Name & " = '" & Replace(Inv_Key, "'", "''") & "'"
        ' Cursor type 1 is a keyset cursor and lock type 3 is optimistic locking. A keyset cursor
        ' makes RecordCount report the real row count instead of -1.
        RS_Data.Open(sql, EcoMDB.Conect, 1, 3)
        ' Any nonzero count, whether one row or many, counts as in use.
        If RS_Data.RecordCount = 0 Then
            Inventory_Use_Check = False
        End If
        RS_Data.Close()

    End Function

    '------------------------------------------------------------------------------
    '　Function : シングルコーテーションが含まれているかチェック
    '　Inputs   : チェックする文字列
    '　Outputs  : 引数の文字列にシングルコーテーションが含まれている場合False
    '------------------------------------------------------------------------------
    Public Function ReserveWord_Chk(ByVal WStr As String) As Boolean

        ' InStr returns 0 when the quote is absent. A string with no quote, including an empty
        ' string, gives True, and any single quote gives False.
        If InStr(1, WStr, "'") > 0 Then
            ReserveWord_Chk = False
        Else
            ReserveWord_Chk = True
        End If
    End Function

    '------------------------------------------------------------------------------
    '　Function : レコードセット取得
    '　Inputs   : コード1、コード2、コード3
    '　Outputs  : レコードセット
    '------------------------------------------------------------------------------
    Public Function TM_インベントリ1取得(ByRef cd1 As Integer, ByRef cd2 As Integer, ByRef cd3 As Integer) As ADODB.Recordset
        ' The MAX aggregate always yields exactly one row. When no row matches all three codes,
        ' シーケンスNOの最大 is Null rather than zero.
        Dim RS_Data As ADODB.Recordset = New ADODB.Recordset
        Dim sql As String
        sql = ""
        sql = sql & "SELECT Max(シーケンスNO) AS シーケンスNOの最大 "
        sql = sql & "FROM TM_インベントリ "
        ' The integer codes are concatenated unquoted, so コード1 = 3 becomes the text WHERE コード1=3.
        sql = sql & "WHERE コード1=" & cd1 & " "
        sql = sql & "AND コード2=" & cd2 & " "
        sql = sql & "AND コード3=" & cd3

        ' Open sits outside the Try, so a failed query reaches the caller instead of the message
        ' box.
        RS_Data.Open(sql, EcoMDB.Conect, 1, 3)

        Try

            TM_インベントリ1取得 = RS_Data

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Function

    '------------------------------------------------------------------------------
    '　Function : レコードセット取得
    '　Inputs   : なし
    '　Outputs  : レコードセット
    '------------------------------------------------------------------------------
    Public Function TM_インベントリ取得() As ADODB.Recordset
        Dim RS_Data As ADODB.Recordset = New ADODB.Recordset
        Dim sql As String

        sql = ""
        sql = sql & "SELECT インベントリ名称日本語,インベントリ名称英語,インベントリキー,シーケンスNO "
        sql = sql & "FROM TM_インベントリ "
        ' Only 区分 = 1 rows are listed, which are the same rows that TM_インベントリ更新 and TM_インベントリ削除
        ' can change. There is no ORDER BY, so row order is not fixed.
        sql = sql & "WHERE 区分= 1"

        RS_Data.Open(sql, EcoMDB.Conect, 1, 3)

        Try

            TM_インベントリ取得 = RS_Data

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Function

    '------------------------------------------------------------------------------
    '　Function : レコードセット取得
    '　Inputs   : なし
    '　Outputs  : レコードセット
    '------------------------------------------------------------------------------
    Public Function TM_インベントリ名称1取得() As ADODB.Recordset
        Dim RS_Data As ADODB.Recordset = New ADODB.Recordset
        Dim sql As String
        sql = "SELECT 名称日本語,コード1 "
        sql = sql & "FROM TM_インベントリ名称1 "
        ' This first level skips コード1 = 1 and sorts by code. Its コード1 values are the ones
        ' TM_インベントリ名称2取得 filters on.
        sql = sql & "WHERE コード1<>1 "
        sql = sql & "ORDER BY コード1 ASC"

        RS_Data.Open(sql, EcoMDB.Conect, 1, 3)

        Try

            TM_インベントリ名称1取得 = RS_Data

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Function

    '------------------------------------------------------------------------------
    '　Function : レコードセット取得
    '　Inputs   : コード1
    '　Outputs  : レコードセット
    '------------------------------------------------------------------------------
    Public Function TM_インベントリ名称2取得(ByRef Combo_no1 As Integer) As ADODB.Recordset
        Dim RS_Data As ADODB.Recordset = New ADODB.Recordset
        Dim sql As String
        sql = "SELECT 名称日本語,コード2 "
        sql = sql & "FROM TM_インベントリ名称2 "
        ' Only level-2 names under the given コード1 are returned. TM_インベントリ名称3取得 then narrows by
        ' both コード1 and コード2.
        sql = sql & "WHERE コード1=" & Combo_no1 & " "
        sql = sql & "ORDER BY コード2 ASC"

        RS_Data.Open(sql, EcoMDB.Conect, 1, 3)

        Try

            TM_インベントリ名称2取得 = RS_Data

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Function

    '------------------------------------------------------------------------------
    '　Function : レコードセット取得
    '　Inputs   : コード1、コード2
    '　Outputs  : レコードセット
    '------------------------------------------------------------------------------
    Public Function TM_インベントリ名称3取得(ByRef Combo_no1 As Integer, ByRef Combo_no2 As Integer) As ADODB.Recordset
        Dim RS_Data As ADODB.Recordset = New ADODB.Recordset
        Dim sql As String
        sql = "SELECT 名称日本語,コード3 "
        sql = sql & "FROM TM_インベントリ名称3 "
        sql = sql & "WHERE コード1=" & Combo_no1 & " "
        sql = sql & "AND コード2=" & Combo_no2 & " "
        sql = sql & "ORDER BY コード3 ASC"

        RS_Data.Open(sql, EcoMDB.Conect, 1, 3)

        Try

            TM_インベントリ名称3取得 = RS_Data

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Function


    '------------------------------------------------------------------------------
    '　Function : レコードセット取得
    '　Inputs   : 製品分類NO、製品用シート名称NO
    '　Outputs  : レコードセット
    '------------------------------------------------------------------------------
    Public Function TT_製品用シート_製品DS項目取得(ByRef Gai_No As String, ByRef Combo_Sheet_no As Integer) As ADODB.Recordset
        Dim RS_Data As ADODB.Recordset = New ADODB.Recordset
        Dim Sql As String

        Sql = "SELECT Max(シーケンスNO) AS シーケンスNOの最大"
        Sql = Sql & " FROM TT_製品用シート_製品DS項目"
        Sql = Sql & " WHERE"
        ' Gai_No arrives as text and CShort converts it, so "12" becomes 12. Non-numeric text, or
        ' values outside -32768 to 32767, throw before the query is sent.
        Sql = Sql & " 製品分類NO = " & CShort(Gai_No) & " and "
        Sql = Sql & " 製品用シート名称NO = " & CShort(Combo_Sheet_no)



        RS_Data.Open(Sql, EcoMDB.Conect, 1, 3)


        Try
            TT_製品用シート_製品DS項目取得 = RS_Data
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Function

    ''' <summary>
    ''' Removes only the 区分 = 1 row matching both key and sequence number. No return value is
    ''' assigned, so the function returns Nothing.
    ''' </summary>
    Public Function TM_インベントリ削除(ByRef Combo_name_no As String, ByRef Combo_name_sno As String)
        Dim sql As String

        sql = ""
        sql = sql & "delete *"
        sql = sql & " from TM_インベントリ"
        sql = sql & " where"
        sql = sql & " インベントリキー = '" & Replace(Combo_name_no, "'", "''") & "' and "
        ' CShort throws for a sequence text that is not numeric, and the statement is then never
        ' executed.
        sql = sql & " シーケンスNO = " & CShort(Combo_name_sno) & " and "
        sql = sql & " 区分= 1"

        EcoMDB.Conect.Execute(sql)
    End Function

    '--------------------------------------------------------------
    '　Function    : TM_インベントリに追加DB 
    '　Outputs     : なし
    '--------------------------------------------------------------
    Public Function TM_インベントリ追加(ByRef cd1 As Integer, ByRef cd2 As Integer, ByRef cd3 As Integer, ByRef sno As Integer, ByRef Key As String, ByRef Text_J_Iname As String, ByRef Text_E_Iname As String, ByRef CheckBox As Integer)
        Dim sql As String

        ' 区分 is fixed at 1, so the new row appears in TM_インベントリ取得 and can be edited or deleted by
        ' the other methods.
        sql = "INSERT INTO TM_インベントリ"
        sql = sql & " (インベントリキー,コード1,コード2,コード3,シーケンスNO,区分,インベントリ名称日本語,インベントリ名称英語,リサイクルリユースフラグ)"
        sql = sql & " values ("
        sql = sql & "'" & Replace(Key, "'", "''") & "',"
        sql = sql & cd1 & ","
        sql = sql & cd2 & ","
        sql = sql & cd3 & ","
        sql = sql & sno & ","
        sql = sql & 1 & ","
        sql = sql & "'" & Replace(Text_J_Iname, "'", "''") & "',"
        sql = sql & "'" & Replace(Text_E_Iname, "'", "''") & "',"
        ' The integer flag is written inside quotes, so CheckBox = 1 is sent as '1'.
        sql = sql & "'" & CheckBox & "' )"
        EcoMDB.Conect.Execute(sql)

    End Function

    Public Function TM_インベントリ更新(ByRef Text_J_bks As String, ByRef Text_E_bks As String, ByRef Combo_name_no As String, ByRef Combo_name_sno As String)
        Dim sql As String

        sql = ""
        ' Only the two name columns change, while key, codes and sequence number stay as they are.
        ' The WHERE clause matches the delete's, so 区分 = 2 rows are never touched.
        sql = sql & "update TM_インベントリ"
        sql = sql & " SET"
        sql = sql & " インベントリ名称日本語 = '" & Replace(Text_J_bks, "'", "''") & "',"
        sql = sql & " インベントリ名称英語 = '" & Replace(Text_E_bks, "'", "''") & "'"
        sql = sql & " where"
        sql = sql & " インベントリキー = '" & Replace(Combo_name_no, "'", "''") & "' and "
        sql = sql & " シーケンスNO = " & CShort(Combo_name_sno) & " and "
        sql = sql & " 区分= 1"

        ' Execute is called without checking affected rows, so a key and sequence pair with no
        ' match updates nothing and raises no error.
        EcoMDB.Conect.Execute(sql)

    End Function

End Class
