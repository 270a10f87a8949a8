' Maintains the 部組 records of a product and the sheet records under a 部組, all through the shared
' ADODB connection EcoMDB.Conect. The add, copy and rename functions first run a duplicate check
' with IsThere部組 or IsThereシート, show a message and return -1 on a clash. Otherwise they resolve
' names to numbers with the lookup helpers and run SQL built by string concatenation, passing text
' values through _Q. Sheet categories are mapped to a table and name column by Get_シート名称, which
' every sheet query depends on. Database errors show the exception text and call Application.Exit.
Option Strict Off
Option Explicit On
Imports ADODB


Public Class C03_内訳データ入力_部組操作
    ''' <summary>
    ''' Created in the constructor; 新規部組複写 uses it to copy the contents of one 部組 into another.
    ''' </summary>
    Public Product_Data As 製品概要画面情報
    Public Sub New()
        MyBase.New()
        Product_Data = New 製品概要画面情報
    End Sub
    ''' <summary>
    ''' Returns -1 when the name already exists under the product; on success nothing is assigned,
    ''' so the caller gets 0.
    ''' </summary>
    Function 新規部組追加(ByVal Product_Name As String, ByVal Bukumi As String) As Integer
        Dim 製品分類No As Integer

        If IsThere部組(Product_Name, Bukumi) = 1 Then
            EMsg.Eco_MsgBox_Cri("すでに'" & Bukumi & "'は登録されいます、名称を変更してください。")
            Return -1
        End If
        製品分類No = Get_製品分類No(Product_Name)
        Insert_部組(製品分類No, Bukumi)

    End Function
    ''' <summary>
    ''' The order of steps matters. The source 部組No is read before the insert, and the new 部組No is
    ''' read back afterwards because the INSERT supplies only 製品分類No and 部組名称, so the number is
    ''' assigned by the table. Both numbers and the product number then go to Product_Data for the
    ''' data copy. Returns -1 on a duplicate new name, otherwise 0.
    ''' </summary>
    Function 新規部組複写(ByVal Product_Name As String, ByVal New_Bukumi_Name As String, ByVal Old_Bukumi_Name As String) As Integer
        Dim New_Bukumi_No As Integer
        Dim Old_Bukumi_No As Integer
        Dim Product_No As Integer

        If IsThere部組(Product_Name, New_Bukumi_Name) = 1 Then
            EMsg.Eco_MsgBox_Cri("すでに'" & New_Bukumi_Name & "'は登録されいます、名称を変更してください。")
            Return -1
        End If
        Product_No = Get_製品分類No(Product_Name)
        Old_Bukumi_No = Select_部組(Product_No, Old_Bukumi_Name)
        Insert_部組(Product_No, New_Bukumi_Name)
        New_Bukumi_No = Select_部組(Product_No, New_Bukumi_Name)
        Me.Product_Data.部組情報_Data_Copy(Product_No, New_Bukumi_No, Old_Bukumi_No)

    End Function
    Function 部組名称変更(ByVal Product_Name As String, ByVal Bukumi As String, ByVal Old_Bukumi As String) As Integer
        Dim ls_Sql As String

        If IsThere部組(Product_Name, Bukumi) = 1 Then
            EMsg.Eco_MsgBox_Cri("すでに'" & Bukumi & "'は登録されいます、名称を変更してください。")
            Return -1
        End If
        Try
            '部組管理の更新
            ls_Sql = "UPDATE TT_部組管理 SET 部組名称 = '" & _Q(Bukumi) & "'"
            ' The product is matched by name through a subquery, so no separate lookup call is
            ' needed; only the row with the old name under that product is renamed.
            ls_Sql = ls_Sql & " WHERE 製品分類No = (SELECT 製品分類No FROM TT_製品概要 WHERE 製品形式日本語 = '" & _Q(Product_Name) & "')"
            ls_Sql = ls_Sql & "  AND 部組名称 = '" & _Q(Old_Bukumi) & "'"

            EcoMDB.Conect.Execute(ls_Sql)

        Catch excep As DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        Catch excep As Exception
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        End Try
    End Function
    ''' <summary>
    ''' Path holds, in order, the product name, the 部組 name, the sheet category and the current
    ''' sheet name. The category picks the table and column through Get_シート名称, and both are written
    ''' into the UPDATE as identifiers. Returns -1 when the new sheet name is already used,
    ''' otherwise 0.
    ''' </summary>
    Function シート名称変更(ByVal Path() As String, ByVal Sheet As String) As Integer
        Dim ls_Sql As String
        Dim str_Sheet_Name() As String

        If IsThereシート(Path, Sheet) = 1 Then
            EMsg.Eco_MsgBox_Cri("すでに'" & Sheet & "'は登録されいます、名称を変更してください。")
            Return -1
        End If
        Try
            'シート名称の検索
            str_Sheet_Name = Me.Get_シート名称(Path(2))

            'シート管理の更新
            ls_Sql = "UPDATE " & str_Sheet_Name(0)
            ls_Sql = ls_Sql & "  SET " & str_Sheet_Name(1) & " = '" & _Q(Sheet) & "'"
            ls_Sql = ls_Sql & " WHERE 製品分類No = (SELECT 製品分類No FROM TT_製品概要 WHERE 製品形式日本語 = '" & _Q(Path(0)) & "')"
            ' Limits the update to the 部組 named Path(1) within the product named Path(0).
            ls_Sql = ls_Sql & "   AND 部組NO = (SELECT TT_部組管理.部組NO FROM TT_製品概要,TT_部組管理 WHERE TT_製品概要.製品形式日本語 = '" & _Q(Path(0)) & "' AND TT_製品概要.製品分類No = TT_部組管理.製品分類No AND TT_部組管理.部組名称 = '" & _Q(Path(1)) & "')"
            ls_Sql = ls_Sql & "   AND " & str_Sheet_Name(1) & " = '" & _Q(Path(3)) & "'"

            EcoMDB.Conect.Execute(ls_Sql)

        Catch excep As DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        Catch excep As Exception
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        End Try
    End Function
    ''' <summary>
    ''' Returns 1 when at least one 部組 of that name exists under the named product, else 0.
    ''' </summary>
    Function IsThere部組(ByVal Product_Name As String, ByVal Bukumi As String) As Integer

        Try
            Dim Count As Integer
            Dim ls_Sql As String
            Dim rs_rs As ADODB.Recordset

            ls_Sql = " SELECT TT_部組管理.製品分類No, TT_部組管理.部組No, TT_部組管理.部組名称"
            ls_Sql = ls_Sql & "  FROM TT_製品概要,TT_部組管理"
            ls_Sql = ls_Sql & " WHERE TT_製品概要.製品形式日本語 = '" & _Q(Product_Name) & "'"
            ls_Sql = ls_Sql & "   AND TT_製品概要.製品分類No = TT_部組管理.製品分類No"
            ls_Sql = ls_Sql & "   AND TT_部組管理.部組名称 = '" & _Q(Bukumi) & "'"
            ls_Sql = ls_Sql & " ORDER BY TT_部組管理.部組No"

            rs_rs = New ADODB.Recordset
            ' A static cursor is used so that RecordCount gives the real row count; Count is one
            ' less, so any row makes it 0 or more.
            rs_rs.Open(ls_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic) '1999.06.17
            Count = rs_rs.RecordCount - 1

            If Count > -1 Then
                IsThere部組 = 1
            Else
                IsThere部組 = 0
            End If
            rs_rs.Close()
        Catch excep As DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        Catch excep As Exception
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        End Try

    End Function
    ''' <summary>
    ''' Ordered by 部組No, so when names repeat the smallest number is returned. With no matching row,
    ''' reading the first field fails and the error handler takes over.
    ''' </summary>
    Function Select_部組(ByVal Product_No As Integer, ByVal Bukumi As String) As Integer
        Try
            Dim ls_Sql As String
            Dim rs_rs As ADODB.Recordset

            ls_Sql = " SELECT 部組No "
            ls_Sql = ls_Sql & "  FROM TT_部組管理"
            ls_Sql = ls_Sql & " WHERE 製品分類No = " & Product_No
            ls_Sql = ls_Sql & "   AND 部組名称 = '" & _Q(Bukumi) & "'"
            ls_Sql = ls_Sql & " ORDER BY TT_部組管理.部組No"

            rs_rs = New ADODB.Recordset
            rs_rs.Open(ls_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic) '1999.06.17

            Select_部組 = CInt(rs_rs.Fields(0).Value)

            rs_rs.Close()
        Catch excep As DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        Catch excep As Exception
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        End Try

    End Function
    ''' <summary>
    ''' Returns the smallest 製品分類No for the product name, or -1 when none matches.
    ''' </summary>
    Function Get_製品分類No(ByVal Product_Name As String) As Integer

        Try
            Dim Count As Integer
            Dim ls_Sql As String
            Dim rs_rs As ADODB.Recordset

            ls_Sql = " SELECT 製品分類No"
            ls_Sql = ls_Sql & "  FROM TT_製品概要"
            ls_Sql = ls_Sql & " WHERE 製品形式日本語 = '" & _Q(Product_Name) & "'"
            ls_Sql = ls_Sql & " ORDER BY 製品分類No"

            rs_rs = New ADODB.Recordset
            rs_rs.Open(ls_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic) '1999.06.17
            Count = rs_rs.RecordCount - 1

            If Count > -1 Then
                Get_製品分類No = CInt(rs_rs.Fields(0).Value)
            Else
                Get_製品分類No = -1
            End If
            rs_rs.Close()
        Catch excep As DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        Catch excep As Exception
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        End Try

    End Function
    ''' <summary>
    ''' Only 製品分類No and 部組名称 are written; no result is assigned, so callers get 0.
    ''' </summary>
    Function Insert_部組(ByVal Product_No As Integer, ByVal Bukumi As String) As Integer
        Dim ls_Sql As String

        Try
            ls_Sql = " INSERT INTO TT_部組管理 ("
            ls_Sql = ls_Sql & " 製品分類No,"
            ls_Sql = ls_Sql & " 部組名称"
            ls_Sql = ls_Sql & " ) VALUES("
            ls_Sql = ls_Sql & Product_No & ","
            ls_Sql = ls_Sql & "'" & _Q(Bukumi) & "')"

            EcoMDB.Conect.Execute(ls_Sql)

        Catch excep As DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        Catch excep As Exception
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        End Try

    End Function
    ''' <summary>
    ''' Unlike シート名称変更, this function runs the category lookup before the Try, so an error there is
    ''' not caught here. Returns 1 when the 部組 Path(1) of product Path(0) already has a sheet named
    ''' Sheet in the category's table, else 0.
    ''' </summary>
    Function IsThereシート(ByVal Path() As String, ByVal Sheet As String) As Integer
        Dim Count As Integer
        Dim ls_Sql As String
        Dim rs_rs As ADODB.Recordset
        Dim str_Sheet_Name() As String

        'シート名称の検索
        str_Sheet_Name = Me.Get_シート名称(Path(2))

        Try
            ls_Sql = " SELECT S." & str_Sheet_Name(1)
            ls_Sql = ls_Sql & "  FROM TT_製品概要, TT_部組管理, " & str_Sheet_Name(0) & " S"
            ls_Sql = ls_Sql & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
            ls_Sql = ls_Sql & "   AND TT_製品概要.製品形式日本語='" & _Q(Path(0)) & "' "
            ls_Sql = ls_Sql & "   AND TT_部組管理.部組名称='" & _Q(Path(1)) & "' "
            ls_Sql = ls_Sql & "   AND S.部組No=TT_部組管理.部組NO"
            ls_Sql = ls_Sql & "   AND S." & str_Sheet_Name(1) & "='" & _Q(Sheet) & "'"
            rs_rs = New ADODB.Recordset
            rs_rs.Open(ls_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic) '1999.06.17
            Count = rs_rs.RecordCount - 1
            If Count > -1 Then
                IsThereシート = 1
            Else
                IsThereシート = 0
            End If
            rs_rs.Close()

        Catch excep As DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        Catch excep As Exception
            EMsg.Eco_MsgBox_Cri(excep.ToString)
            Application.Exit()
        End Try

    End Function
    ''' <summary>
    ''' Maps a category label to a table name in element 0 and its sheet-name column in element 1;
    ''' for example "ステージ-物流" gives TT_物流シート and 物流シート名称. The array has three slots and only the
    ''' first two are filled. An unknown label leaves them Nothing, and that empty value is placed
    ''' into the callers' SQL text.
    ''' </summary>
    Function Get_シート名称(ByVal SheetCat As String) As String()
        Dim Sheet_Name(2) As String
        If SheetCat = "製品用" Then
            Sheet_Name(0) = "TT_製品用シート"
            Sheet_Name(1) = "製品用シート名称"
        ElseIf SheetCat = "製造サイト用" Then
            Sheet_Name(0) = "TT_サイト用シート"
            Sheet_Name(1) = "サイト用シート名称"
        ElseIf SheetCat = "ステージ-物流" Then
            Sheet_Name(0) = "TT_物流シート"
            Sheet_Name(1) = "物流シート名称"
        ElseIf SheetCat = "ステージ-使用" Then
            Sheet_Name(0) = "TT_使用シート"
            Sheet_Name(1) = "使用シート名称"
        ElseIf SheetCat = "ステージ-廃棄" Then
            Sheet_Name(0) = "TT_廃棄シート"
            Sheet_Name(1) = "廃棄シート名称"
        ElseIf SheetCat = "ステージ-リサイクル" Then
            Sheet_Name(0) = "TT_リサイクルシート"
            Sheet_Name(1) = "リサイクルシート名称"
        End If
        Return Sheet_Name
    End Function
    ''' <summary>
    ''' Numbers the same six labels 1 to 6 in the order Get_シート名称 tests them; an unknown label
    ''' reaches the end without a Return and yields 0.
    ''' </summary>
    Function Get_シートカテゴリー番号(ByVal SheetCat As String) As Integer
        If SheetCat = "製品用" Then
            Return 1
        ElseIf SheetCat = "製造サイト用" Then
            Return 2
        ElseIf SheetCat = "ステージ-物流" Then
            Return 3
        ElseIf SheetCat = "ステージ-使用" Then
            Return 4
        ElseIf SheetCat = "ステージ-廃棄" Then
            Return 5
        ElseIf SheetCat = "ステージ-リサイクル" Then
            Return 6
        End If

    End Function
    ''' <summary>
    ''' Path is one backslash-separated string in the same order as the arrays above; for example
    ''' "A\B\製品用\S" gives product A, 部組 B, category 製品用 and sheet S. The selected column is the name
    ''' column with NO appended, such as 製品用シート名称NO. There is no Try block, so database errors
    ''' propagate to the caller. Returns -1 when no sheet matches.
    ''' </summary>
    Function Get_シートNo(ByRef Path As String) As Integer

        Dim ls_Sql As String
        Dim rs_rs As ADODB.Recordset
        Dim Count As Integer
        Dim str() As String
        Dim str_Sheet_Name() As String

        str = Path.Split("\"c)
        'シート名称の検索
        str_Sheet_Name = Get_シート名称(str(2))

        ls_Sql = " SELECT " & str_Sheet_Name(0) & "." & str_Sheet_Name(1) & "NO"
        ls_Sql = ls_Sql & "  FROM TT_製品概要, TT_部組管理," & str_Sheet_Name(0)
        ls_Sql = ls_Sql & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        ls_Sql = ls_Sql & "   AND TT_製品概要.製品形式日本語='" & _Q(str(0)) & "' "
        ls_Sql = ls_Sql & "   AND TT_部組管理.部組名称='" & _Q(str(1)) & "' "
        ls_Sql = ls_Sql & "   AND " & str_Sheet_Name(0) & ".部組NO=TT_部組管理.部組No"
        ls_Sql = ls_Sql & "   AND " & str_Sheet_Name(0) & "." & str_Sheet_Name(1) & "='" & _Q(str(3)) & "'"
        rs_rs = New ADODB.Recordset
        rs_rs.Open(ls_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic) '1999.06.17
        Count = rs_rs.RecordCount - 1
        If Count > -1 Then
            Get_シートNo = CInt(rs_rs.Fields(0).Value)
        Else
            Get_シートNo = -1
        End If
        rs_rs.Close()

    End Function
End Class
