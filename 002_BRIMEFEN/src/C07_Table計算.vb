''' <summary>
''' Wraps queries and updates on tables reached through EcoMDB.Conect: lookups that map a name to
''' its NO, a whole-table delete, COUNT(*) helpers with different filters, and a text export of
''' chosen columns. Each query is built as a concatenated SQL string and read through an ADODB
''' recordset that is closed after reading. Product_Data carries the current 製品分類NO and an optional
''' extra filter, which Table_Cnt_Seihin and T9XX_Table_Add read. T9XX_Table_Add ties the rest
''' together: it empties T900 and T910 with Table_Data_Delete, fills T910 from six sheet tables,
''' writes the T900 summary, then exports both tables through File_Output.
''' </summary>
Class C07_Table計算

#Region "計算で使われる関数"
    ''' <summary>
    ''' Shared state for the counting and export methods: Prod_No selects the 製品分類NO in
    ''' T9XX_Table_Add, and Bukumi_Or_SQL, when non-empty, is appended as an extra WHERE condition
    ''' in Table_Cnt_Seihin. Each instance starts with its own new C07_解析項目.
    ''' </summary>
    Public Product_Data As New C07_解析項目

    '============================================================
    ' Function  : Keijou_Stage_Get
    ' Feature   : テーブルから計上ステージNOの取得
    ' Pram      : In    :   Keijou_Stage  =計上ステージ
    '
    ' Return    :   計上ステージNO   = -1  -->該当なし
    ' Date      : 2008/4/21
    '============================================================
    Public Function Keijou_Stage_Get(ByRef Keijou_Stage As String) As Short
        Dim str_temp As String
        Dim Rs_Temp As ADODB.Recordset
        Dim Temp As Short

        ' Single quotes in the stage name are doubled so the value stays one SQL string literal;
        ' for example A'B is sent as 'A''B'.
        str_temp = "SELECT 計上ステージNO FROM TM_計上ステージ WHERE 計上ステージ = '" & Replace(Keijou_Stage, "'", "''") & "'"
        Rs_Temp = New ADODB.Recordset
        ' Arguments 1, 3, 1 are adOpenKeyset, adLockOptimistic and adCmdText; the keyset cursor is
        ' what lets RecordCount on the next line report the real row count.
        Rs_Temp.Open(str_temp, EcoMDB.Conect, 1, 3, 1)
        ' No matching row gives -1, the not-found value callers must test for; with several
        ' matching rows the first row's NO is returned. The value passes through Null_Check before
        ' CShort, so it must convert to a number in Short range.
        If Rs_Temp.RecordCount = 0 Then Temp = -1 Else Temp = CShort(Null_Check(Rs_Temp.Fields(0)))
        Rs_Temp.Close()
        Keijou_Stage_Get = Temp
    End Function


    '============================================================
    ' Function  : Data_Kubun_Get()
    ' Feature   : テーブルからデータ区分NOの取得
    ' Pram      : In    :  Data_Kubun  =データ区分
    '                      
    ' Return    :   データ区分NO
    ' Date      : 2008/4/21
    '============================================================
    Public Function Data_Kubun_Get(ByRef Data_Kubun As String) As Short
        Dim str_temp As String
        Dim Rs_Temp As ADODB.Recordset
        Dim Temp As Short

        str_temp = " SELECT データ区分NO FROM TM_データ区分 WHERE データ区分 = '" & Replace(Data_Kubun, "'", "''") & "'"
        Rs_Temp = New ADODB.Recordset
        Rs_Temp.Open(str_temp, EcoMDB.Conect, 1, 3, 1)
        ' Unlike Keijou_Stage_Get there is no RecordCount test and the first row is read directly,
        ' so callers must pass a データ区分 that exists in TM_データ区分, or reading Fields at EOF raises an
        ' ADODB error.
        Temp = CShort(Null_Check(Rs_Temp.Fields(0)))
        Rs_Temp.Close()
        Data_Kubun_Get = Temp
    End Function
    '============================================================
    ' Function  : Table_Data_Delete()
    ' Feature   : テーブルからのデータ削除
    ' Pram      : In    :  TableName  =テーブル名
    '                      
    ' Return    :   Boolean  True = 成功
    ' Date      : 2008/4/21
    '============================================================
    Public Function Table_Data_Delete(ByRef Tbname As String) As Boolean
        Try
            ' Tbname goes into the statement as written, so it must be a table name valid in this
            ' database; DELETE * with no WHERE removes every row.
            EcoMDB.Conect.Execute("DELETE * FROM " & Tbname)
            Table_Data_Delete = True
        Catch ex As Exception
            ' Any failure, including a missing table, becomes False rather than an exception;
            ' T9XX_Table_Add turns that False back into an ApplicationException.
            Return False
        End Try
    End Function

    '============================================================
    ' Function  : Table_Cnt()
    ' Feature   : 指定されたテーブルのレコード数のカウント
    ' Pram      : In    :  TableName  =テーブル名
    '                      
    ' Return    :   レコード数
    ' Date      : 2008/6/20
    '============================================================
    Public Function Table_Cnt(ByRef Tbname As String) As Short
        Dim Sq As String
        Dim rs As ADODB.Recordset

        Table_Cnt = 0
        Sq = "SELECT COUNT(*) FROM " & Tbname
        rs = New ADODB.Recordset
        rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        ' COUNT(*) always returns exactly one row, so Fields(0) is read without an EOF test;
        ' CShort throws when the count exceeds 32767.
        Table_Cnt = CShort(rs.Fields(0).Value)
        rs.Close()
    End Function

    '============================================================
    ' Function  : Table_Cnt_Bukumi
    ' Feature   : 指定されたテーブルのレコード数のカウント
    ' Pram      : In    :  TableName  =テーブル名
    '                       BukumiNo    ==部組NO   
    ' Return    :   レコード数
    ' Date      : 2008/6/20
    '============================================================
    Public Function Table_Cnt_Bukumi(ByRef Tbname As String, ByRef BukumiNo As String) As Short
        Dim Sq As String
        Dim rs As ADODB.Recordset

        Table_Cnt_Bukumi = 0
        ' BukumiNo is placed in the SQL without quotes, so it must be numeric text; for example
        ' "12" gives WHERE 部組NO=12.
        Sq = "SELECT COUNT(*) FROM " & Tbname & " WHERE 部組NO=" & BukumiNo
        rs = New ADODB.Recordset
        rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Table_Cnt_Bukumi = CShort(rs.Fields(0).Value)
        rs.Close()
    End Function

    '============================================================
    ' Function  : Table_Cnt_Bukumi_Effect
    ' Feature   : 指定されたテーブルのレコード数のカウント
    ' Pram      : In    :  TableName  =テーブル名
    '                       BukumiNo    ==部組NO 
    '                       EffectType  = 影響種別  
    ' Return    :   レコード数
    ' Date      : 2008/6/20
    '============================================================
    Public Function Table_Cnt_Bukumi_Effect(ByRef Tbname As String, ByRef BukumiNo As String, ByRef EffectType As String) As Short
        Dim Sq As String
        Dim rs As ADODB.Recordset

        Table_Cnt_Bukumi_Effect = 0
        ' 部組NO is compared as a number and 影響種別 as a quoted string with doubled quotes, and a row
        ' is counted only when both match.
        Sq = "SELECT COUNT(*) FROM " & Tbname & " WHERE 部組NO=" & BukumiNo & " AND 影響種別='" & Replace(EffectType, "'", "''") & "'"
        rs = New ADODB.Recordset
        rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Table_Cnt_Bukumi_Effect = CShort(rs.Fields(0).Value)
        rs.Close()
    End Function

    '============================================================
    ' Function  : Table_Cnt_Seihin
    ' Feature   : 指定されたテーブルのレコード数のカウント
    ' Pram      : In    :  TableName  =テーブル名
    '                       Seihin_NO   = 製品分類NO     
    ' Return    :   レコード数
    ' Date      : 2008/6/20
    '============================================================
    Public Function Table_Cnt_Seihin(ByRef Tbname As String, ByRef Seihin_NO As Short) As Short
        Dim Sq As String
        Dim rs As ADODB.Recordset

        Table_Cnt_Seihin = 0
        Sq = "SELECT COUNT(*) FROM " & Tbname & " WHERE 製品分類NO = " & Seihin_NO
        ' The condition is appended verbatim after AND, so Bukumi_Or_SQL must be a complete
        ' boolean expression; Nothing or an empty string leaves only the 製品分類NO filter.
        If IsNothing(Product_Data.Bukumi_Or_SQL) = False AndAlso Product_Data.Bukumi_Or_SQL.Length > 0 Then
            Sq = Sq & " AND " & Product_Data.Bukumi_Or_SQL
        End If
        rs = New ADODB.Recordset
        rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Table_Cnt_Seihin = CShort(rs.Fields(0).Value)
        rs.Close()
    End Function

    '============================================================
    ' Function  : Table_Cnt_Sheet
    ' Feature   : 指定されたテーブルのレコード数のカウント
    ' Pram      : In    :  TableName  =テーブル名
    '                       Seihin_NO   = 製品分類NO
    '                       Sheet_Name  = シート名
    '                       Sheet_NO    = シートコード   
    ' Return    :   レコード数
    ' Date      : 2008/6/20
    '============================================================
    Public Function Table_Cnt_Sheet(ByRef Tbname As String, ByRef Seihin_NO As Short, ByRef Sheet_Name As String, ByRef Sheet_NO As Short) As Integer
        Dim Sq As String
        Dim rs As ADODB.Recordset

        Table_Cnt_Sheet = 0
        ' Sheet_Name is used as a column name, not a value: Seihin_NO 3, Sheet_Name "使用シート名称NO"
        ' and Sheet_NO 2 give WHERE 製品分類NO = 3 AND 使用シート名称NO = 2. This counter returns Integer, so
        ' the Short limit of the others does not apply.
        Sq = "SELECT COUNT(*) FROM " & Tbname & " WHERE 製品分類NO = " & Seihin_NO & " AND " & Sheet_Name & " = " & Sheet_NO
        rs = New ADODB.Recordset
        rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Table_Cnt_Sheet = CInt((rs.Fields(0).Value))
        rs.Close()
    End Function


    '============================================================
    ' Function  : File_Output(byval)
    ' Feature   : 内訳データシートの出力
    ' Pram      : In     :  TableName    =テーブル名
    '                       Koumoku     =項目
    '                       Delimiter   =区切り文字
    '           Out     :   FName       =ファイル名称
    '                       Order       = ORDER文
    ' Return    :   
    ' Date      : 2008/6/20
    '============================================================
    Public Sub File_Output(ByRef Tbname As String, ByRef Koumoku As String, ByRef Delimiter As String, ByRef FName As String, ByRef Order As String)
        Dim fileName As String
        Dim i As Integer
        Dim str As String
        Dim Rs As ADODB.Recordset
        Dim Sq As String
        Dim strArray() As String
        Dim up As Integer
        Dim Sw As System.IO.StreamWriter


        ' The column list is split on commas only to know how many fields each row has;
        ' "T910_件数,製品名,製品形式" gives up = 2, so three fields and two delimiters are written per
        ' line.
        strArray = Split(Koumoku, ",")
        up = UBound(strArray)

        Sq = "SELECT " & Koumoku & " From " & Tbname
        ' An empty Order leaves the rows in whatever order the database returns them.
        If Order <> "" Then Sq = Sq & " ORDER BY " & Order


        Rs = New ADODB.Recordset
        Rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        ' Output goes to Get_Path followed by ..\data\ and FName with .TXT; FName "T910" gives a
        ' file named T910.TXT in that data folder.
        fileName = Publication.Get_Path & "..\data\" & FName & ".TXT"

        If BRIMEFEN_Dir(fileName, 0) <> "" Then System.IO.File.Delete(fileName)
        ' Append is False, so existing content is replaced; the text is written in the platform's
        ' default encoding.
        Sw = New System.IO.StreamWriter(fileName, False, System.Text.Encoding.Default)

        Do Until Rs.EOF
            str = ""
            For i = 0 To up
                ' Fields are read by position, so the order of names in Koumoku sets the column
                ' order in the file.
                str = str & Null_Check(Rs.Fields(i))
                If i <> up Then str = str & Delimiter
            Next
            ' A line is skipped only when its joined text is empty, which with a non-empty
            ' delimiter can happen only for a one-column list whose value is empty.
            If str <> "" Then Sw.WriteLine(str)
            Rs.MoveNext()
        Loop

        Sw.Close()
        Rs.Close()
    End Sub

    '============================================================
    ' Function  : T9XX_Table_Add()
    ' Feature   : T900_更新履歴管理表情報テーブルへの結果の入力
    '             T910_更新履歴管理表データへの結果の入力
    ' Pram      : 
    ' Return    :   
    ' Date      : 2008/6/20
    '============================================================
    Public Sub T9XX_Table_Add()
        Dim Ret As Boolean
        Dim Product_Name As String
        Dim Product_Format As String
        Dim S_No As Short
        Dim Cnt As String
        Dim Sq As String
        Dim Rs As ADODB.Recordset

        ' Both history tables are emptied first so S_NO numbering and the count stored in T900
        ' start from an empty table; a failed delete stops the whole run with an
        ' ApplicationException before anything is inserted.
        Ret = Table_Data_Delete("T900_更新履歴管理表情報")
        If Ret = False Then Throw New ApplicationException("T900_更新履歴管理表情報 のデータを削除できませんでした。")
        Ret = Table_Data_Delete("T910_更新履歴管理表データ")
        If Ret = False Then Throw New ApplicationException("T910_更新履歴管理表データ のデータを削除できませんでした。")

        '製品用シートはすべて出力
        S_No = 1
        ' S_No keeps counting across all six sheet tables instead of restarting: 3 製品用 sheets and
        ' 2 サイト用 sheets give S_NO 1 to 3 and 4 to 5, and the next block continues at 6.
        Sq = "SELECT 製品用シート名称, PC名, 更新日時"
        Sq = Sq & " From TT_製品用シート"
        Sq = Sq & " WHERE 製品分類NO = " & Product_Data.Prod_No
        Sq = Sq & " Order By 製品用シート名称NO"
        Rs = New ADODB.Recordset
        Rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Do Until Rs.EOF
            ' INSERT with a SELECT of constants and no FROM adds exactly one T910 row per source
            ' row; the fixed text in the second column records which sheet table the row came
            ' from.
            Sq = " INSERT INTO T910_更新履歴管理表データ ( "
            Sq = Sq & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Sq = Sq & " SELECT "
            Sq = Sq & CStr(S_No) & ", "
            Sq = Sq & " '製品用' AS 種類, "
            ' Each field passes through Null_Check and has its single quotes doubled, so 更新日時 is
            ' stored from its quoted text form.
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(0)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(1)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Sq)
            S_No = S_No + 1
            Rs.MoveNext()
        Loop

        Rs.Close()

        'サイト用シート出力
        Sq = " SELECT サイト用シート名称, PC名, 更新日時"
        Sq = Sq & " From TT_サイト用シート"
        Sq = Sq & " WHERE 製品分類NO = " & Product_Data.Prod_No
        Sq = Sq & " Order By サイト用シート名称NO"
        Rs = New ADODB.Recordset
        Rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Do Until Rs.EOF
            Sq = " INSERT INTO T910_更新履歴管理表データ ( "
            Sq = Sq & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Sq = Sq & " SELECT "
            Sq = Sq & CStr(S_No) & ", "
            Sq = Sq & " '製造サイト用' AS 種類, "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(0)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(1)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Sq)
            S_No = S_No + 1
            Rs.MoveNext()
        Loop
        Rs.Close()

        '物流シート
        Sq = "SELECT 物流シート名称, PC名, 更新日時"
        Sq = Sq & " From TT_物流シート"
        Sq = Sq & " WHERE 製品分類NO = " & Product_Data.Prod_No
        Sq = Sq & " Order By 物流シート名称NO"
        Rs = New ADODB.Recordset
        Rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Do Until Rs.EOF
            Sq = "INSERT INTO T910_更新履歴管理表データ ( "
            Sq = Sq & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Sq = Sq & " SELECT "
            Sq = Sq & CStr(S_No) & ", "
            Sq = Sq & " 'ステージ(物流)' AS 種類, "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(0)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(1)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Sq)
            S_No = S_No + 1
            Rs.MoveNext()
        Loop
        Rs.Close()

        '使用シート
        Sq = "SELECT 使用シート名称, PC名, 更新日時"
        Sq = Sq & " From TT_使用シート"
        Sq = Sq & " WHERE 製品分類NO = " & Product_Data.Prod_No
        Sq = Sq & " Order By 使用シート名称NO"
        Rs = New ADODB.Recordset
        Rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Do Until Rs.EOF
            Sq = " INSERT INTO T910_更新履歴管理表データ ( "
            Sq = Sq & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Sq = Sq & " SELECT "
            Sq = Sq & CStr(S_No) & ", "
            Sq = Sq & " 'ステージ(使用)' AS 種類, "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(0)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(1)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Sq)
            S_No = S_No + 1
            Rs.MoveNext()
        Loop
        Rs.Close()

        '廃棄シート
        Sq = "SELECT 廃棄シート名称, PC名, 更新日時"
        Sq = Sq & " From TT_廃棄シート"
        Sq = Sq & " WHERE 製品分類NO = " & Product_Data.Prod_No
        Sq = Sq & " Order By 廃棄シート名称NO"
        Rs = New ADODB.Recordset
        Rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Do Until Rs.EOF
            Sq = "INSERT INTO T910_更新履歴管理表データ ( "
            Sq = Sq & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Sq = Sq & " SELECT "
            Sq = Sq & CStr(S_No) & ", "
            Sq = Sq & " 'ステージ(廃棄)' AS 種類, "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(0)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(1)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Sq)
            S_No = S_No + 1
            Rs.MoveNext()
        Loop
        Rs.Close()

        'リサイクルシート
        Sq = "SELECT リサイクルシート名称, PC名, 更新日時"
        Sq = Sq & " From TT_リサイクルシート"
        Sq = Sq & " WHERE 製品分類NO = " & Product_Data.Prod_No
        Sq = Sq & " Order By リサイクルシート名称NO"
        Rs = New ADODB.Recordset
        Rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Do Until Rs.EOF
            Sq = "INSERT INTO T910_更新履歴管理表データ ( "
            Sq = Sq & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Sq = Sq & " SELECT "
            Sq = Sq & CStr(S_No) & ", "
            Sq = Sq & " 'ステージ(リサイクル)' AS 種類, "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(0)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(1)), "'", "''") & "', "
            Sq = Sq & "'" & Replace(Null_Check(Rs.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Sq)
            S_No = S_No + 1
            Rs.MoveNext()
        Loop
        Rs.Close()

        '製品分類名、製品形式の取得
        Sq = " SELECT 製品分類名日本語, 製品形式日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No
        Rs = New ADODB.Recordset
        Rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Product_Name = Null_Check(Rs.Fields(0))
        Product_Format = Null_Check(Rs.Fields(1))
        Rs.Close()
        '更新履歴件数の取得
        Sq = " SELECT Count(*) FROM  T910_更新履歴管理表データ"
        Rs = New ADODB.Recordset
        Rs.Open(Sq, EcoMDB.Conect, 1, 3, 1)
        Cnt = Null_Check(Rs.Fields(0))
        Rs.Close()
        'T900_更新履歴管理表情報の作成
        Sq = " INSERT INTO T900_更新履歴管理表情報 ( T910_件数, 製品名, 製品形式  )"
        ' Cnt is inserted unquoted as a number, while the product name is quoted with its single
        ' quotes doubled.
        Sq = Sq & " SELECT " & Cnt & ", '" & Replace(Product_Name, "'", "''") & "', '" & _Q(Product_Format) & "'"
        EcoMDB.Conect.Execute(Sq)

        '更新履歴ファイルの出力
        Call File_Output("T900_更新履歴管理表情報", "T910_件数,製品名,製品形式", vbTab, "T900", "")
        Call File_Output("T910_更新履歴管理表データ", "S_NO,内訳データシート種類,シート名称,PC名,更新日時", vbTab, "T910", "S_NO")

    End Sub
#End Region
End Class
