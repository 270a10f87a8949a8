' Deletes product data from the database at four levels: a whole product, one 部組 of a product, all
' sheets of one kind under a 部組, or one named sheet. Each public delete method first turns names
' into numbers, reading 製品分類NO from TT_製品概要 and, below product level, 部組No from TT_部組管理. It then
' passes table names and numbers to the small Table_Del_* subs, each of which builds and runs one
' DELETE on EcoMDB.Conect. シートNo取得 supplies the sheet numbers of a category, so each sheet-head
' table and its detail tables can be cleared sheet by sheet. Whole-product deletion also removes
' the product's folder under User_Path.
Imports System.IO

''' <summary>
''' Holds no fields; every method works only through EcoMDB.Conect and its arguments, so an instance
''' carries no state between calls.
''' </summary>
Public Class C16_データ保守_削除

    ''//---------------------------
    ''// 製品名存在チェック
    ''//---------------------------
    Public Function ProductDateChk(ByVal ProductName As String) As Boolean
        ' Returns True when at least one TT_製品概要 row has exactly this 製品形式日本語 and False when none
        ' does; nothing is changed.
        Dim SQL As String
        Dim Rs As ADODB.Recordset
        Dim Cnt As Integer

        Cnt = 0
        ProductDateChk = False

        SQL = ""
        ' COUNT(*) returns exactly one row even when nothing matches, so Fields(0) can be read
        ' without an EOF check, unlike the name lookups in the delete methods.
        SQL &= " SELECT COUNT(*) "
        SQL &= "   FROM TT_製品概要"
        SQL &= " WHERE 製品形式日本語 ='" & _Q(ProductName) & "'"

        Rs = New ADODB.Recordset
        ' Cursor type 1 (keyset) and lock type 3 (optimistic) are the ADO options used by every
        ' query in this class.
        Rs.Open(SQL, EcoMDB.Conect, 1, 3)
        Cnt = Rs.Fields(0).Value()
        Rs.Close()
        ' A count of 1 or more gives True, so a name stored twice still counts as existing.
        If Cnt = 0 Then
            ProductDateChk = False
        Else
            ProductDateChk = True
        End If
    End Function
    ''//===========================
    ''// [製品名]データ 削除 
    ''//===========================
    Public Function 製品データ_削除(ByVal ProductName As String)
        ' Removes every row keyed by the product's 製品分類NO from the overview, 部組, sheet, stage and
        ' detail tables, then deletes the product's folder. It assigns no result, so callers
        ' receive Nothing.
        Dim SQL As String
        Dim Rs As ADODB.Recordset
        Dim Seihin_No As Integer


        ' Fields(0) is read below without an EOF check, so the name must exist; ProductDateChk can
        ' confirm this first. If several rows match, only the first row's number is used.
        SQL = "SELECT "
        SQL &= " 製品分類NO "
        SQL &= " FROM TT_製品概要"
        SQL &= " WHERE 製品形式日本語 ='" & _Q(ProductName) & "'"

        Rs = New ADODB.Recordset
        Rs.Open(SQL, EcoMDB.Conect, 1, 3)

        ' Each Table_Del_Seihin call swallows its own errors, so a table that cannot be cleared is
        ' skipped silently and the remaining deletions still run.
        Seihin_No = Rs.Fields(0).Value()
        '製品
        Call Table_Del_Seihin("TT_製品概要", Seihin_No)
        '部組
        Call Table_Del_Seihin("TT_部組管理", Seihin_No)
        '製品用
        Call Table_Del_Seihin("TT_製品用シート", Seihin_No)
        Call Table_Del_Seihin("TT_製品用シート_構成部品", Seihin_No)
        Call Table_Del_Seihin("TT_製品用シート_製品DS項目", Seihin_No)
        Call Table_Del_Seihin("TT_製品用シート_重量", Seihin_No)
        Call Table_Del_Seihin("TT_製品用シート_加工項目", Seihin_No)
        Call Table_Del_Seihin("TT_製品用シート_組立項目", Seihin_No)
        'サイト用
        Call Table_Del_Seihin("TT_サイト用シート", Seihin_No)
        Call Table_Del_Seihin("TT_サイト用シート_同一サイト", Seihin_No)
        Call Table_Del_Seihin("TT_サイト用シート_サイト消耗品", Seihin_No)
        Call Table_Del_Seihin("TT_サイト用シート_サイト排出物", Seihin_No)
        ' At product level the two TM_ site tables are cleared by 製品分類NO, while the 部組 and
        ' sheet-level methods clear them by サイト用シート名称NO.
        Call Table_Del_Seihin("TM_サイト用シート_製品名", Seihin_No)
        Call Table_Del_Seihin("TM_サイト用シート_配分項目", Seihin_No)
        '部品加工
        Call Table_Del_Seihin("TT_ステージ用内訳概要", Seihin_No)
        '物流
        Call Table_Del_Seihin("TT_物流シート", Seihin_No)
        Call Table_Del_Seihin("TT_物流シート_物流データ", Seihin_No)
        '使用
        Call Table_Del_Seihin("TT_使用シート", Seihin_No)
        Call Table_Del_Seihin("TT_使用シート_使用データ", Seihin_No)
        '廃棄
        Call Table_Del_Seihin("TT_廃棄シート", Seihin_No)
        Call Table_Del_Seihin("TT_廃棄シート_廃棄データ", Seihin_No)
        'リサイクル
        Call Table_Del_Seihin("TT_リサイクルシート", Seihin_No)
        Call Table_Del_Seihin("TT_リサイクルシート_リサイクルデータ", Seihin_No)

        ' The lookup recordset stays open through all the deletions and is closed only here.
        Rs.Close()


        ''//------------------------------------
        ''// イメージフォルダーの削除処理
        ''//------------------------------------
        ''//----------------------------------
        ''//  サブフォルダー削除(階層含む)
        ''//----------------------------------
        If BRIMEFEN_Dir(User_Path(ProductName), 16) <> "" Then
            If BRIMEFEN_Dir(User_Path(ProductName) & "\*", 0) <> "" Then
                ' Passing True removes the folder with all its subfolders and files. This method
                ' has no error trap, so an exception here reaches the caller after the table rows
                ' are already gone.
                Directory.Delete(User_Path(ProductName), True)
                Dir(Get_Path)
            End If
        End If

    End Function
    ''//========================================
    ''// [製品名 / 部組名]データ 削除 
    ''//========================================
    Public Function 部組データ_削除(ByVal ProductName As String, ByVal BukumiName As String)
        ' Clears every sheet of all six categories under one 部組, category by category. It then
        ' deletes the 部組's own TT_部組管理 row by product number and name. Both the product and 部組
        ' names must exist, because both lookups read Fields(0) without an EOF check.
        Dim Seihin_No As Integer
        Dim Bukumi_No As Integer
        Dim Rs As ADODB.Recordset
        Dim SQL As String
        Dim MyArr() As String

        SQL = ""
        SQL &= " SELECT "
        SQL &= " 製品分類NO "
        SQL &= " FROM TT_製品概要"
        SQL &= " WHERE 製品形式日本語 ='" & _Q(ProductName) & "'"

        Rs = New ADODB.Recordset
        Rs.Open(SQL, EcoMDB.Conect, 1, 3)

        Seihin_No = Rs.Fields(0).Value()
        Rs.Close()
        '部組NO求める
        SQL = ""
        SQL &= "SELECT "
        SQL &= "部組No "
        SQL &= "FROM "
        SQL &= "TT_部組管理 "
        SQL &= "WHERE "
        ' The 部組 name is matched only within this product's number, so the same 部組 name under
        ' another product is not touched.
        SQL &= "製品分類No = " & Seihin_No & " AND "
        SQL &= "部組名称 = '" & _Q(BukumiName) & "'"

        Rs = New ADODB.Recordset
        Rs.Open(SQL, EcoMDB.Conect, 1, 3)

        Bukumi_No = Rs.Fields(0).Value()
        Rs.Close()
        '===============
        '  製品用
        '===============
        MyArr = シートNo取得(Seihin_No, Bukumi_No, "製品用")
        ' Nothing means the category has no sheets under this 部組, and the loop is skipped.
        If (Not MyArr Is Nothing) Then
            For Each itm As String In MyArr
                Dim Seihin_No_Sheet As Integer
                ' The numbers arrive as strings; CInt turns "12" into 12 for the WHERE clause.
                ' Each number then clears the head table and its five detail tables.
                Seihin_No_Sheet = CInt(itm)
                Call Table_Del_SheetNo("TT_製品用シート", Seihin_No_Sheet, "製品用シート名称NO")
                Call Table_Del_SheetNo("TT_製品用シート_構成部品", Seihin_No_Sheet, "製品用シート名称NO")
                Call Table_Del_SheetNo("TT_製品用シート_製品DS項目", Seihin_No_Sheet, "製品用シート名称NO")
                Call Table_Del_SheetNo("TT_製品用シート_重量", Seihin_No_Sheet, "製品用シート名称NO")
                Call Table_Del_SheetNo("TT_製品用シート_加工項目", Seihin_No_Sheet, "製品用シート名称NO")
                Call Table_Del_SheetNo("TT_製品用シート_組立項目", Seihin_No_Sheet, "製品用シート名称NO")
            Next
        End If

        '===============
        '  サイト用
        '===============
        MyArr = シートNo取得(Seihin_No, Bukumi_No, "サイト用")
        If (Not MyArr Is Nothing) Then
            For Each itm As String In MyArr
                Dim Seihin_No_Sheet As Integer
                Seihin_No_Sheet = CInt(itm)
                Call Table_Del_SheetNo("TT_サイト用シート", Seihin_No_Sheet, "サイト用シート名称NO")
                Call Table_Del_SheetNo("TT_サイト用シート_同一サイト", Seihin_No_Sheet, "サイト用シート名称NO")
                Call Table_Del_SheetNo("TT_サイト用シート_サイト消耗品", Seihin_No_Sheet, "サイト用シート名称NO")
                Call Table_Del_SheetNo("TT_サイト用シート_サイト排出物", Seihin_No_Sheet, "サイト用シート名称NO")
                Call Table_Del_SheetNo("TM_サイト用シート_製品名", Seihin_No_Sheet, "サイト用シート名称NO")
                Call Table_Del_SheetNo("TM_サイト用シート_配分項目", Seihin_No_Sheet, "サイト用シート名称NO")
            Next
        End If

        '===============
        ' 物流
        '===============
        MyArr = シートNo取得(Seihin_No, Bukumi_No, "物流")
        If (Not MyArr Is Nothing) Then
            For Each itm As String In MyArr
                Dim Seihin_No_Sheet As Integer
                Seihin_No_Sheet = CInt(itm)
                Call Table_Del_SheetNo("TT_物流シート", Seihin_No_Sheet, "物流シート名称NO")
                Call Table_Del_SheetNo("TT_物流シート_物流データ", Seihin_No_Sheet, "物流シート名称NO")
            Next
        End If

        '===============
        '  使用
        '===============
        MyArr = シートNo取得(Seihin_No, Bukumi_No, "使用")
        If (Not MyArr Is Nothing) Then
            For Each itm As String In MyArr
                Dim Seihin_No_Sheet As Integer
                Seihin_No_Sheet = CInt(itm)
                Call Table_Del_SheetNo("TT_使用シート", Seihin_No_Sheet, "使用シート名称NO")
                Call Table_Del_SheetNo("TT_使用シート_使用データ", Seihin_No_Sheet, "使用シート名称NO")
            Next
        End If

        '===============
        ' 廃棄
        '===============
        MyArr = シートNo取得(Seihin_No, Bukumi_No, "廃棄")
        If (Not MyArr Is Nothing) Then
            For Each itm As String In MyArr
                Dim Seihin_No_Sheet As Integer
                Seihin_No_Sheet = CInt(itm)
                Call Table_Del_SheetNo("TT_廃棄シート", Seihin_No_Sheet, "廃棄シート名称NO")
                Call Table_Del_SheetNo("TT_廃棄シート_廃棄データ", Seihin_No_Sheet, "廃棄シート名称NO")
            Next
        End If

        '===============
        ' リサイクル
        '===============
        MyArr = シートNo取得(Seihin_No, Bukumi_No, "リサイクル")
        If (Not MyArr Is Nothing) Then
            For Each itm As String In MyArr
                Dim Seihin_No_Sheet As Integer
                Seihin_No_Sheet = CInt(itm)
                Call Table_Del_SheetNo("TT_リサイクルシート", Seihin_No_Sheet, "リサイクルシート名称NO")
                Call Table_Del_SheetNo("TT_リサイクルシート_リサイクルデータ", Seihin_No_Sheet, "リサイクルシート名称NO")
            Next
        End If
        '部組名
        Call Table_Del_Bukumi(Seihin_No, BukumiName)

    End Function
    ''//===========================================
    ''// [製品名 / 部組名 / シート種別] 削除 
    ''//===========================================
    Public Function シート種別_削除(ByVal ProductName As String, ByVal bukumiName As String, ByVal SheetKind As String)
        ' Clears all sheets of one kind under a 部組. Unlike 部組データ_削除, it leaves the TT_部組管理 row and
        ' the other kinds in place.
        Dim Seihin_No As Integer
        Dim Rs As ADODB.Recordset
        Dim SQL As String
        Dim MyArr() As String
        Dim Bukumi_No As Integer

        SQL = ""
        SQL &= " SELECT "
        SQL &= " 製品分類NO "
        SQL &= " FROM TT_製品概要"
        SQL &= " WHERE 製品形式日本語 ='" & _Q(ProductName) & "'"

        Rs = New ADODB.Recordset
        Rs.Open(SQL, EcoMDB.Conect, 1, 3)

        Seihin_No = Rs.Fields(0).Value()
        Rs.Close()
        '部組NO
        SQL = ""
        SQL &= "SELECT "
        SQL &= "部組No "
        SQL &= "FROM "
        SQL &= "TT_部組管理 "
        SQL &= "WHERE "
        SQL &= "製品分類No = " & Seihin_No & " AND "
        SQL &= "部組名称 = '" & _Q(bukumiName) & "'"

        Rs = New ADODB.Recordset
        Rs.Open(SQL, EcoMDB.Conect, 1, 3)

        Bukumi_No = Rs.Fields(0).Value()
        Rs.Close()
        '選択されたシート種別を取得
        Select Case SheetKind

            ' SheetKind carries screen labels, and each Case maps its label to the category text
            ' シートNo取得 expects, e.g. "製造サイト用" to "サイト用" and "ステージ-使用" to "使用". A label matching no
            ' Case deletes nothing and raises no error.
            Case "製品用"
                MyArr = シートNo取得(Seihin_No, Bukumi_No, "製品用")
                If (Not MyArr Is Nothing) Then
                    For Each itm As String In MyArr
                        Dim Seihin_No_Sheet As Integer
                        Seihin_No_Sheet = CInt(itm)
                        Call Table_Del_SheetNo("TT_製品用シート", Seihin_No_Sheet, "製品用シート名称NO")
                        Call Table_Del_SheetNo("TT_製品用シート_構成部品", Seihin_No_Sheet, "製品用シート名称NO")
                        Call Table_Del_SheetNo("TT_製品用シート_製品DS項目", Seihin_No_Sheet, "製品用シート名称NO")
                        Call Table_Del_SheetNo("TT_製品用シート_重量", Seihin_No_Sheet, "製品用シート名称NO")
                        Call Table_Del_SheetNo("TT_製品用シート_加工項目", Seihin_No_Sheet, "製品用シート名称NO")
                        Call Table_Del_SheetNo("TT_製品用シート_組立項目", Seihin_No_Sheet, "製品用シート名称NO")
                    Next
                End If
            Case "製造サイト用"
                MyArr = シートNo取得(Seihin_No, Bukumi_No, "サイト用")
                If (Not MyArr Is Nothing) Then
                    For Each itm As String In MyArr
                        Dim Seihin_No_Sheet As Integer
                        Seihin_No_Sheet = CInt(itm)
                        Call Table_Del_SheetNo("TT_サイト用シート", Seihin_No_Sheet, "サイト用シート名称NO")
                        Call Table_Del_SheetNo("TT_サイト用シート_同一サイト", Seihin_No_Sheet, "サイト用シート名称NO")
                        Call Table_Del_SheetNo("TT_サイト用シート_サイト消耗品", Seihin_No_Sheet, "サイト用シート名称NO")
                        Call Table_Del_SheetNo("TT_サイト用シート_サイト排出物", Seihin_No_Sheet, "サイト用シート名称NO")
                        Call Table_Del_SheetNo("TM_サイト用シート_製品名", Seihin_No_Sheet, "サイト用シート名称NO")
                        Call Table_Del_SheetNo("TM_サイト用シート_配分項目", Seihin_No_Sheet, "サイト用シート名称NO")
                    Next
                End If
            Case "ステージ-物流"
                MyArr = シートNo取得(Seihin_No, Bukumi_No, "物流")
                If (Not MyArr Is Nothing) Then
                    For Each itm As String In MyArr
                        Dim Seihin_No_Sheet As Integer
                        Seihin_No_Sheet = CInt(itm)
                        Call Table_Del_SheetNo("TT_物流シート", Seihin_No_Sheet, "物流シート名称NO")
                        Call Table_Del_SheetNo("TT_物流シート_物流データ", Seihin_No_Sheet, "物流シート名称NO")
                    Next
                End If
            Case "ステージ-使用"
                MyArr = シートNo取得(Seihin_No, Bukumi_No, "使用")
                If (Not MyArr Is Nothing) Then
                    For Each itm As String In MyArr
                        Dim Seihin_No_Sheet As Integer
                        Seihin_No_Sheet = CInt(itm)
                        Call Table_Del_SheetNo("TT_使用シート", Seihin_No_Sheet, "使用シート名称NO")
                        Call Table_Del_SheetNo("TT_使用シート_使用データ", Seihin_No_Sheet, "使用シート名称NO")
                    Next
                End If
            Case "ステージ-廃棄"
                MyArr = シートNo取得(Seihin_No, Bukumi_No, "廃棄")
                If (Not MyArr Is Nothing) Then
                    For Each itm As String In MyArr
                        Dim Seihin_No_Sheet As Integer
                        Seihin_No_Sheet = CInt(itm)
                        Call Table_Del_SheetNo("TT_廃棄シート", Seihin_No_Sheet, "廃棄シート名称NO")
                        Call Table_Del_SheetNo("TT_廃棄シート_廃棄データ", Seihin_No_Sheet, "廃棄シート名称NO")
                    Next
                End If
            Case "ステージ-リサイクル"
                MyArr = シートNo取得(Seihin_No, Bukumi_No, "リサイクル")
                If (Not MyArr Is Nothing) Then
                    For Each itm As String In MyArr
                        Dim Seihin_No_Sheet As Integer
                        Seihin_No_Sheet = CInt(itm)
                        Call Table_Del_SheetNo("TT_リサイクルシート", Seihin_No_Sheet, "リサイクルシート名称NO")
                        Call Table_Del_SheetNo("TT_リサイクルシート_リサイクルデータ", Seihin_No_Sheet, "リサイクルシート名称NO")
                    Next
                End If
        End Select
    End Function
    ''//===========================================================
    ''// [製品名 / 部組名 / シート種別 / シート名] 1シートの削除 
    ''//===========================================================
    Public Function シート個別_削除(ByVal ProductName As String, ByVal bukumiName As String, ByVal SheetKind As String, ByVal SheetName As String)
        ' Deletes one named sheet. It resolves the product and 部組 numbers, finds that sheet's 名称NO
        ' in the kind's head table, and clears every row with that number from the head and detail
        ' tables.
        Dim Seihin_No As Integer
        Dim Rs As ADODB.Recordset
        Dim SQL As String
        Dim Bukumi_No As Integer

        SQL = ""
        SQL &= " SELECT "
        SQL &= " 製品分類NO "
        SQL &= " FROM TT_製品概要"
        ' Here single quotes are doubled with Replace directly, so A'B becomes A''B inside the
        ' literal; the 部組 lookup below uses _Q instead.
        SQL &= " WHERE 製品形式日本語 ='" & Replace(ProductName, "'", "''") & "'"

        Rs = New ADODB.Recordset
        Rs.Open(SQL, EcoMDB.Conect, 1, 3)

        Seihin_No = Rs.Fields(0).Value()
        Rs.Close()
        '部組No
        SQL = ""
        SQL &= "SELECT "
        SQL &= "部組No "
        SQL &= "FROM "
        SQL &= "TT_部組管理 "
        SQL &= "WHERE "
        SQL &= "製品分類No = " & Seihin_No & " AND "
        SQL &= "部組名称 = '" & _Q(bukumiName) & "'"

        Rs = New ADODB.Recordset
        Rs.Open(SQL, EcoMDB.Conect, 1, 3)

        Bukumi_No = Rs.Fields(0).Value()
        Rs.Close()
        '選択されたシート種別を取得
        Select Case SheetKind
            Case "製品用"
                SQL = ""
                SQL &= " SELECT "
                SQL &= " 製品用シート名称NO "
                SQL &= " FROM TT_製品用シート"
                ' Filtering by product and 部組 numbers as well as sheet name keeps same-named
                ' sheets under other 部組 out of the match. If several rows still match, only the
                ' first row's number is used, and a missing name leaves Fields(0) with no current
                ' row.
                SQL &= " WHERE 製品分類NO =" & Seihin_No
                SQL &= " AND 部組NO =" & Bukumi_No
                SQL &= " AND 製品用シート名称 ='" & Replace(SheetName, "'", "''") & "'"

                Rs = New ADODB.Recordset
                Rs.Open(SQL, EcoMDB.Conect, 1, 3)

                ' Each Case declares its own Name_NO; Case blocks are separate scopes in VB, so
                ' the repeated Dim is allowed.
                Dim Name_NO As Integer
                Name_NO = Rs.Fields(0).Value()
                Rs.Close()

                ' Table_Del_Seihin_sheet takes the column name before the number, the reverse of
                ' Table_Del_SheetNo's argument order.
                Call Table_Del_Seihin_sheet("TT_製品用シート", "製品用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_製品用シート_構成部品", "製品用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_製品用シート_製品DS項目", "製品用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_製品用シート_重量", "製品用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_製品用シート_加工項目", "製品用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_製品用シート_組立項目", "製品用シート名称NO", Name_NO)
            Case "製造サイト用"
                SQL = ""
                SQL &= " SELECT "
                SQL &= " サイト用シート名称NO "
                SQL &= " FROM TT_サイト用シート"
                SQL &= " WHERE 製品分類NO =" & Seihin_No
                SQL &= " AND 部組NO =" & Bukumi_No
                SQL &= " AND サイト用シート名称 ='" & Replace(SheetName, "'", "''") & "'"

                Rs = New ADODB.Recordset
                Rs.Open(SQL, EcoMDB.Conect, 1, 3)

                Dim Name_NO As Integer
                Name_NO = Rs.Fields(0).Value()
                Rs.Close()

                Call Table_Del_Seihin_sheet("TT_サイト用シート", "サイト用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_サイト用シート_同一サイト", "サイト用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_サイト用シート_サイト消耗品", "サイト用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_サイト用シート_サイト排出物", "サイト用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TM_サイト用シート_製品名", "サイト用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TM_サイト用シート_配分項目", "サイト用シート名称NO", Name_NO)
            Case "ステージ-物流"
                SQL = ""
                SQL &= " SELECT "
                SQL &= " 物流シート名称NO "
                SQL &= " FROM TT_物流シート"
                SQL &= " WHERE 製品分類NO =" & Seihin_No
                SQL &= " AND 部組NO =" & Bukumi_No
                SQL &= " AND 物流シート名称 ='" & Replace(SheetName, "'", "''") & "'"

                Rs = New ADODB.Recordset
                Rs.Open(SQL, EcoMDB.Conect, 1, 3)

                Dim Name_NO As Integer
                Name_NO = Rs.Fields(0).Value()
                Rs.Close()

                Call Table_Del_Seihin_sheet("TT_物流シート", "物流シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_物流シート_物流データ", "物流シート名称NO", Name_NO)
            Case "ステージ-使用"
                SQL = ""
                SQL &= " SELECT "
                SQL &= " 使用シート名称NO "
                SQL &= " FROM TT_使用シート"
                SQL &= " WHERE 製品分類NO =" & Seihin_No
                SQL &= " AND 部組NO =" & Bukumi_No
                SQL &= " AND 使用シート名称 ='" & Replace(SheetName, "'", "''") & "'"

                Rs = New ADODB.Recordset
                Rs.Open(SQL, EcoMDB.Conect, 1, 3)

                Dim Name_NO As Integer
                Name_NO = Rs.Fields(0).Value()
                Rs.Close()

                Call Table_Del_Seihin_sheet("TT_使用シート", "使用シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_使用シート_使用データ", "使用シート名称NO", Name_NO)
            Case "ステージ-廃棄"
                SQL = ""
                SQL &= " SELECT "
                SQL &= " 廃棄シート名称NO "
                SQL &= " FROM TT_廃棄シート"
                SQL &= " WHERE 製品分類NO =" & Seihin_No
                SQL &= " AND 部組NO =" & Bukumi_No
                SQL &= " AND 廃棄シート名称 ='" & Replace(SheetName, "'", "''") & "'"

                Rs = New ADODB.Recordset
                Rs.Open(SQL, EcoMDB.Conect, 1, 3)

                Dim Name_NO As Integer
                Name_NO = Rs.Fields(0).Value()
                Rs.Close()

                Call Table_Del_Seihin_sheet("TT_廃棄シート", "廃棄シート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_廃棄シート_廃棄データ", "廃棄シート名称NO", Name_NO)
            ' As in シート種別_削除, a SheetKind outside these six labels runs no query and deletes
            ' nothing.
            Case "ステージ-リサイクル"
                SQL = ""
                SQL &= " SELECT "
                SQL &= " リサイクルシート名称NO "
                SQL &= " FROM TT_リサイクルシート"
                SQL &= " WHERE 製品分類NO =" & Seihin_No
                SQL &= " AND 部組NO =" & Bukumi_No
                SQL &= " AND リサイクルシート名称 ='" & Replace(SheetName, "'", "''") & "'"

                Rs = New ADODB.Recordset
                Rs.Open(SQL, EcoMDB.Conect, 1, 3)

                Dim Name_NO As Integer
                Name_NO = Rs.Fields(0).Value()
                Rs.Close()

                Call Table_Del_Seihin_sheet("TT_リサイクルシート", "リサイクルシート名称NO", Name_NO)
                Call Table_Del_Seihin_sheet("TT_リサイクルシート_リサイクルデータ", "リサイクルシート名称NO", Name_NO)
        End Select

    End Function
    ''' <summary>
    ''' Returns the sheet numbers of one category under a product and 部組 as strings, or Nothing when
    ''' there are none. カテゴリ名称 is spliced into both the column and the table name, so "使用" reads
    ''' 使用シート名称NO from TT_使用シート.
    ''' </summary>
    Public Function シートNo取得(ByVal I_製品分類NO As Integer, ByVal I_部組NO As Integer, ByVal カテゴリ名称 As String) As String()
        Dim Rs As ADODB.Recordset
        Dim SQL As String
        Dim ENO As Integer
        Dim i As Integer

        SQL = ""
        SQL &= "SELECT "
        SQL &= カテゴリ名称 & "シート名称NO "
        SQL &= "FROM "
        SQL &= "TT_" & カテゴリ名称 & "シート"
        SQL &= " WHERE "
        SQL &= "製品分類No = " & I_製品分類NO & " AND "
        SQL &= "部組NO = " & I_部組NO

        Rs = New ADODB.Recordset
        Rs.Open(SQL, EcoMDB.Conect, 1, 3)

        ' With a keyset cursor ADO reports the real row count. For example, 3 rows give ENO = 2
        ' and an array indexed 0 to 2, while 0 rows give ENO = -1.
        ENO = Rs.RecordCount - 1

        If ENO > -1 Then

            Dim Name_NO() As String
            ReDim Name_NO(ENO)

            i = 0
            ' Rows are copied in cursor order, reading Fields(0) of the current row and then
            ' advancing. Exactly ENO + 1 rows are read, so the loop stops at the last row.
            For i = 0 To ENO

                Name_NO(i) = Rs.Fields(0).Value()
                Rs.MoveNext()

            Next
            Rs.Close()
            Return Name_NO
        End If
        ' With no rows the function ends without a Return, so the array result is Nothing, which
        ' every caller in this class tests before looping.
        Rs.Close()

    End Function


    ''// 部組削除
    Public Sub Table_Del_Bukumi(ByVal Seihin_NO As Integer, ByVal BukumiName As String)
        ' On Error Resume Next makes a failed DELETE silent, and callers get no sign of how many
        ' rows, if any, were removed.
        On Error Resume Next
        Dim SQL As String

        ' DELETE * is the Access (Jet) form of DELETE. Quotes in the name are doubled so that a
        ' name like A'B is matched literally.
        SQL = "DELETE * FROM TT_部組管理 WHERE 製品分類NO = " & Seihin_NO & " AND 部組名称 = '" & Replace(BukumiName, "'", "''") & "'"

        With EcoMDB.Conect
            .Execute(SQL)
        End With

    End Sub
    ''# 製品分類削除
    ''//-------------------------------------------
    ''// 製品名削除 (Table名,[製品分類NO])
    ''//-------------------------------------------
    Public Sub Table_Del_Seihin(ByVal Tbname As String, ByVal Seihin_NO As Integer)
        ' Tbname is inserted unquoted, so it must be a plain table name with a 製品分類NO column. For
        ' example, 7 yields DELETE * FROM TT_製品概要 WHERE 製品分類NO = 7.
        On Error Resume Next
        Dim SQL As String

        SQL = "DELETE * FROM " & Tbname & " WHERE 製品分類NO = " & Seihin_NO

        With EcoMDB.Conect
            .Execute(SQL)
        End With

    End Sub
    ''//--------------------------------------------------
    ''// シート名称NO削除 (Table名,[各シート名称NO])
    ''//--------------------------------------------------
    Public Sub Table_Del_SheetNo(ByVal Tbname As String, ByVal Sheet_NO As Integer, ByVal ValName As String)
        On Error Resume Next
        Dim SQL As String

        ' ValName names the key column, which lets one sub serve the head and detail tables of all
        ' six sheet categories.
        SQL = "DELETE * FROM " & Tbname & " WHERE " & ValName & " = " & Sheet_NO

        With EcoMDB.Conect
            .Execute(SQL)
        End With

    End Sub
    ''//------------------------------------------------------------
    ''// 部組削除 (Table名,[製品分類NO],[部組No])
    ''//------------------------------------------------------------
    Public Sub Table_Del_Seihin_Bukumi(ByVal Tbname As String, ByVal Seihin_NO As Integer, ByVal Bukumi_No As Integer)
        On Error Resume Next
        Dim SQL As String

        ' Both numbers must match, so only rows of that 部組 within that product are removed.
        SQL = "DELETE * FROM " & Tbname & " WHERE 製品分類NO = " & Seihin_NO & " AND 部組NO = " & Bukumi_No

        With EcoMDB.Conect
            .Execute(SQL)
        End With

    End Sub
    ''# シート削除
    ''//------------------------------------------------------------
    ''// シート削除 (Table名,[項目名],[シート名称NO])
    ''//------------------------------------------------------------
    Public Sub Table_Del_Seihin_sheet(ByVal Tbname As String, ByVal ValName As String, ByVal SheetName_NO As Integer)
        On Error Resume Next
        Dim SQL As String

        ' Builds the same statement as Table_Del_SheetNo; only the parameter order differs.
        SQL = "DELETE * FROM " & Tbname & " WHERE " & ValName & " = " & SheetName_NO

        With EcoMDB.Conect
            .Execute(SQL)
        End With

    End Sub

End Class
