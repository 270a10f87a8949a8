''' <summary>
''' Looks up product, assembly and sheet numbers in an ADO database by name, tests whether such
''' names exist, checks imported sheet data cell by cell, and splits delimited text lines into
''' fields. Every query is built as SQL text and opened on EcoMDB.Conect with a keyset cursor. The
''' method reads the first field and closes the recordset before returning. Each Import method walks
''' a two-dimensional csvData array: row 3 holds column captions and rows 4 through MaxRows hold
''' data. It passes chosen cells to the shared Check object and stops at the first rejected cell,
''' returning the table name, an asterisk and that column's caption, or an empty string when all
''' cells pass. G_Str_Split drives GetStrItem, which keeps its read position in the h_read and
''' MxReadStr fields between calls, so one line must be fully split before another is started on the
''' same instance.
''' </summary>
Public Class C16_データ保守_インポート_チェック2
    Public Product_Date As New 製品概要画面情報
    Public 強制終了 As Boolean = False
    ''' <summary>
    ''' Shared checker behind every Import method; the rules themselves live in its methods, and
    ''' this one instance serves every sheet and row checked through this object.
    ''' </summary>
    Public Check As New C16_Import_項目チェック
    ''' <summary>
    ''' Length of the line GetStrItem is currently splitting; it is set only on a call with init
    ''' False and read by every later call on that line.
    ''' </summary>
    Private MxReadStr As Integer
    ''' <summary>
    ''' 1-based position of the next unread character in the line being split; it survives between
    ''' GetStrItem calls and is how successive calls move forward through the same line.
    ''' </summary>
    Private h_read As Integer

#Region "処理"

#Region "各データ取得"
    ''' <summary>
    ''' シート№1~取得
    ''' </summary>
    ''' <param name="I_製品分類NO"></param>
    ''' <param name="I_部組NO"></param>
    ''' <param name="カテゴリ名称"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function シートNoデータ取得(ByVal I_製品分類NO As Integer, ByVal I_部組NO As Integer, ByVal カテゴリ名称 As String) As String()
        '1.初めに必要な数のシートNOデータを取得する（WHERE条件に製品分類NO・部組NOを含む）
        Dim items As String = ""
        ' Returns every sheet number stored for one product class and assembly, as strings in the
        ' order the recordset yields them. For カテゴリ名称 "物流", product 5 and assembly 2, the query
        ' reads 物流シート名称NO from TT_物流シート where 製品分類No = 5 AND 部組NO = 2. Both the column and the
        ' table name are formed from the category, so the category must be a prefix that those
        ' names exist for.
        Dim T_CNT As Integer
        items = items & "SELECT "
        items = items & カテゴリ名称 & "シート名称NO "
        items = items & "FROM "
        items = items & "TT_" & カテゴリ名称 & "シート"
        items = items & " WHERE "
        items = items & "製品分類No = " & I_製品分類NO & " AND "
        items = items & "部組NO = " & I_部組NO

        Dim Rec As New ADODB.Recordset

        ' Arguments 1, 3, 1 are keyset cursor, optimistic locking and command text; the keyset
        ' cursor is what lets RecordCount below report the real number of rows instead of -1 as a
        ' forward-only cursor may.
        Rec.Open(items, EcoMDB.Conect, 1, 3, 1)
        ' Highest array index: three matching rows give RecordCount 3 and T_CNT 2, so Data_Array
        ' is sized 0 to 2; no matching rows give -1.
        T_CNT = Rec.RecordCount - 1

        If T_CNT > -1 Then '0件ではない時。
            Dim Data_Array(T_CNT) As String
            Dim x As Integer = 0
            For x = 0 To T_CNT
                ' Only one column is selected, so Fields(0) is the sheet number; MoveNext runs
                ' once per counted row, so the loop stops at the last row and never reads past it.
                Data_Array(x) = Rec.Fields(0).Value
                Rec.MoveNext()
            Next
            Rec.Close()
            Return Data_Array
        End If
        ' With no rows the array branch is skipped, the recordset is closed and control reaches
        ' End Function, so the caller receives Nothing rather than an empty array.
        Rec.Close()

    End Function

    ''' <summary>
    ''' シートNo取得
    ''' </summary>
    ''' <param name="製品_No"></param>
    ''' <param name="部組_No"></param>
    ''' <param name="シート名称"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function シート_No_取得(ByVal 製品_No As Integer, ByVal 部組_No As Integer, ByVal シート名称 As String _
                             , ByVal TableName As String, ByVal カテゴリ名 As String) As Integer
        ' Resolves one sheet number from its name within a product class and assembly. Unlike
        ' シートNoデータ取得, the table comes from TableName instead of being derived, while the column
        ' names are still built from カテゴリ名. The sheet name passes through _Q before it is placed
        ' between single quotes.
        Dim items As String = ""
        items = items & "SELECT "
        items = items & カテゴリ名 & "シート名称NO "
        items = items & "FROM "
        items = items & TableName
        items = items & " WHERE "
        items = items & "製品分類No = " & 製品_No & " AND "
        items = items & "部組NO = " & 部組_No & " AND "
        items = items & カテゴリ名 & "シート名称 = '" & _Q(シート名称) & "'"
        Dim Rec As New ADODB.Recordset
        Rec.Open(items, EcoMDB.Conect, 1, 3, 1)
        ' Reads the first row directly, so a matching row is expected. With several matches only
        ' the first row's number is returned. With none, the read happens at EOF, which ADO raises
        ' as an error instead of returning a value.
        Dim Result As Integer = Rec.Fields(0).Value
        Rec.Close()
        Return Result
    End Function

    ''' <summary>
    ''' 部組No取得
    ''' </summary>
    ''' <param name="製品_No"></param>
    ''' <param name="部組_Name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 部組_No_取得(ByVal 製品_No As String, ByVal 部組_Name As String) As Integer
        ' Finds an assembly number by name within one product class. 製品_No arrives as a String but
        ' is placed into the SQL without quotes, so it has to hold numeric text for the comparison
        ' with 製品分類No.
        Dim items As String = ""
        items = items & "SELECT "
        items = items & "部組No "
        items = items & "FROM "
        items = items & "TT_部組管理 "
        items = items & "WHERE "
        items = items & "製品分類No = " & 製品_No & " AND "
        items = items & "部組名称 = '" & _Q(部組_Name) & "'"
        Dim Rec As New ADODB.Recordset
        Rec.Open(items, EcoMDB.Conect, 1, 3, 1)
        ' Same single-row read as シート_No_取得: the first matching row supplies the result.
        ' 部組_Name_Check answers whether such a row exists without needing to read one.
        Dim Result As Integer = Rec.Fields(0).Value
        Rec.Close()
        Return Result
    End Function

    ''' <summary>
    ''' 製品NoCheck
    ''' </summary>
    ''' <param name="製品_Name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 製品_No_取得(ByVal 製品_Name As String) As Integer
        ' Maps the Japanese product format name to its product class number in TT_製品概要. The first
        ' matching row decides the result, and a name absent from the table leaves no row to read.
        Dim items As String = ""
        items = items & "SELECT "
        items = items & "製品分類NO "
        items = items & "FROM "
        items = items & "TT_製品概要 "
        items = items & "WHERE "
        items = items & "製品形式日本語 = '" & _Q(製品_Name) & "'"
        Dim Rec As New ADODB.Recordset
        Rec.Open(items, EcoMDB.Conect, 1, 3, 1)
        Dim Result As Integer = Rec.Fields(0).Value
        Rec.Close()
        Return Result
    End Function
#End Region
#Region "Name_Check"
    ''' <summary>
    ''' Tests for a product by its Japanese format name. COUNT yields exactly one row even when
    ''' nothing matches, so reading Fields(0) here works in every case, unlike the 取得 lookups above.
    ''' Any count of 1 or more, including duplicates, returns True.
    ''' </summary>
    Public Function 製品_Name_Check(ByVal 製品_Name As String) As Boolean
        Dim items As String = ""
        items = items & "SELECT "
        items = items & "Count(製品形式日本語) "
        items = items & "From TT_製品概要 "
        items = items & "WHERE "
        items = items & "製品形式日本語 = '" & _Q(製品_Name) & "'"
        Dim Rec As New ADODB.Recordset
        Rec.Open(items, EcoMDB.Conect, 1, 3, 1)

        If Rec.Fields(0).Value > 0 Then '存在する場合
            Rec.Close()
            Return True '存在する TRUE(登録you取得)
        Else
            Rec.Close()
            Return False
        End If
    End Function


    ''' <summary>
    ''' Same COUNT test for an assembly name, narrowed to one product class; the same assembly name
    ''' stored under another product class does not count.
    ''' </summary>
    Public Function 部組_Name_Check(ByVal 部組_Name As String, ByVal 製品分類NO As Integer) As Boolean
        Dim items As String = ""
        items = items & "SELECT "
        items = items & "Count(部組名称) "
        items = items & "From TT_部組管理 "
        items = items & "WHERE "
        items = items & "製品分類No = " & 製品分類NO & " And "
        items = items & "部組名称 = '" & _Q(部組_Name) & "'"
        Dim Rec As New ADODB.Recordset
        Rec.Open(items, EcoMDB.Conect, 1, 3, 1)

        If Rec.Fields(0).Value > 0 Then
            Rec.Close()
            Return True '存在する TRUE(登録you取得)
        Else
            Rec.Close()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same COUNT test for a sheet name within one product class and assembly, run against the
    ''' table formed as TT_ plus カテゴリ名 plus シート. 部組_No is a String placed into the query without
    ''' quotes, so it has to hold numeric text.
    ''' </summary>
    Public Function シート_Name_Check(ByVal 部組_No As String, ByVal 製品分類NO As Integer, ByVal シート名称 As String, ByVal カテゴリ名 As String) As Boolean
        Dim items As String = ""
        items = items & "SELECT "
        items = items & "Count(" & カテゴリ名 & "シート名称) "
        items = items & "From TT_" & カテゴリ名 & "シート "
        items = items & "WHERE "
        items = items & "製品分類No = " & 製品分類NO & " AND "
        items = items & "部組NO = " & 部組_No & " AND "
        items = items & カテゴリ名 & "シート名称 = '" & _Q(シート名称) & "'"

        Dim Rec As New ADODB.Recordset
        Rec.Open(items, EcoMDB.Conect, 1, 3, 1)

        If Rec.Fields(0).Value > 0 Then
            Rec.Close()
            Return True '存在する TRUE(登録you取得)
        Else
            Rec.Close()
            Return False
        End If
    End Function
#End Region

    ''' <summary>
    ''' Reports whether TT_ステージ用内訳概要 holds any row for the product class. No return type is
    ''' declared, so the Boolean reaches callers typed as Object.
    ''' </summary>
    Public Function TT_内訳概要DataCheack(ByVal 製品No As Integer)
        Dim items As String = ""
        items = items & "SELECT "
        items = items & "Count(製品分類NO) "
        items = items & "From TT_ステージ用内訳概要 "
        items = items & "WHERE "
        items = items & "製品分類NO = " & 製品No
        Dim Rec As New ADODB.Recordset
        Rec.Open(items, EcoMDB.Conect, 1, 3, 1)

        If Rec.Fields(0).Value > 0 Then '存在する場合
            Rec.Close()
            Return True '存在する TRUE(登録you取得)

        Else

            Rec.Close()
            Return False
        End If
    End Function

#End Region

#Region "項目チェック内容"

    ''' <summary>
    ''' Checks TT_製品概要 sheet data column by column. A failure in column 7 of any data row returns
    ''' "TT_製品概要*" followed by csvData(3, 7), the caption from the header row. Checks run in column
    ''' order and the first failure ends the whole scan, so one call reports at most one error.
    ''' Columns with no check here, such as 0 and 11, are accepted as they are.
    ''' </summary>
    Public Function TT_製品概要_Import(ByRef csvData As Object, ByRef MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim ErrerColItem As String = ""

        ' The bound is inclusive: MaxRows is the last row index, not a row count, so a sheet with
        ' data in rows 4 to 9 is passed MaxRows 9.
        For RowsIndex = 0 To MaxRows
            ' Rows 0 to 3 form the header block and are never checked; data starts at index 4 in
            ' every Import method here.
            If RowsIndex >= 4 Then
                If Check.フラグ_0OR1_チェック(csvData(RowsIndex, 1)) = False Then
                    Return "TT_製品概要*" & csvData(3, 1)
                End If
                If Check.数値チェック(csvData(RowsIndex, 2)) = False Then
                    Return "TT_製品概要*" & csvData(3, 2)
                End If
                If Check.F_文字制限_255_チェック(csvData(RowsIndex, 3)) = False Then
                    Return "TT_製品概要*" & csvData(3, 3)
                End If
                If Check.T_文字制限_255_チェック(csvData(RowsIndex, 4)) = False Then
                    Return "TT_製品概要*" & csvData(3, 4)
                End If
                If Check.T_制限数値チェック(csvData(RowsIndex, 5)) = False Then
                    Return "TT_製品概要*" & csvData(3, 5)
                End If
                If Check.T_制限数値チェック(csvData(RowsIndex, 6)) = False Then
                    Return "TT_製品概要*" & csvData(3, 6)
                End If
                If Check.文字チェック(csvData(RowsIndex, 7)) = False Then
                    Return "TT_製品概要*" & csvData(3, 7)
                End If
                If Check.文字チェック(csvData(RowsIndex, 8)) = False Then
                    Return "TT_製品概要*" & csvData(3, 8)
                End If
                If Check.F_文字制限_255_チェック(csvData(RowsIndex, 9)) = False Then
                    Return "TT_製品概要*" & csvData(3, 9)
                End If
                If Check.T_制限数値チェック(csvData(RowsIndex, 10)) = False Then
                    Return "TT_製品概要*" & csvData(3, 10)
                End If
                If Check.F_文字制限_255_チェック(csvData(RowsIndex, 12)) = False Then
                    Return "TT_製品概要*" & csvData(3, 12)
                End If
                If Check.T_文字制限_255_チェック(csvData(RowsIndex, 13)) = False Then
                    Return "TT_製品概要*" & csvData(3, 13)
                End If
                If Check.F_文字制限_30_チェック(csvData(RowsIndex, 14)) = False Then
                    Return "TT_製品概要*" & csvData(3, 14)
                End If
                If Check.T_文字制限_30_チェック(csvData(RowsIndex, 15)) = False Then
                    Return "TT_製品概要*" & csvData(3, 15)
                End If
                If Check.F_文字制限_255_チェック(csvData(RowsIndex, 16)) = False Then
                    Return "TT_製品概要*" & csvData(3, 16)
                End If
                If Check.T_文字制限_255_チェック(csvData(RowsIndex, 17)) = False Then
                    Return "TT_製品概要*" & csvData(3, 17)
                End If
                If Check.文字チェック(csvData(RowsIndex, 18)) = False Then
                    Return "TT_製品概要*" & csvData(3, 18)
                End If
                If Check.文字チェック(csvData(RowsIndex, 19)) = False Then
                    Return "TT_製品概要*" & csvData(3, 19)
                End If
                If Check.文字チェック(csvData(RowsIndex, 20)) = False Then
                    Return "TT_製品概要*" & csvData(3, 20)
                End If
                If Check.文字チェック(csvData(RowsIndex, 21)) = False Then
                    Return "TT_製品概要*" & csvData(3, 21)
                End If
                If Check.文字チェック(csvData(RowsIndex, 22)) = False Then
                    Return "TT_製品概要*" & csvData(3, 22)
                End If
                If Check.文字チェック(csvData(RowsIndex, 23)) = False Then
                    Return "TT_製品概要*" & csvData(3, 23)
                End If
                If Check.文字チェック(csvData(RowsIndex, 24)) = False Then
                    Return "TT_製品概要*" & csvData(3, 24)
                End If
                If Check.文字チェック(csvData(RowsIndex, 25)) = False Then
                    Return "TT_製品概要*" & csvData(3, 25)
                End If
                If Check.文字チェック(csvData(RowsIndex, 26)) = False Then
                    Return "TT_製品概要*" & csvData(3, 26)
                End If
                If Check.文字チェック(csvData(RowsIndex, 27)) = False Then
                    Return "TT_製品概要*" & csvData(3, 27)
                End If
                If Check.文字チェック(csvData(RowsIndex, 28)) = False Then
                    Return "TT_製品概要*" & csvData(3, 28)
                End If
                If Check.文字チェック(csvData(RowsIndex, 29)) = False Then
                    Return "TT_製品概要*" & csvData(3, 29)
                End If
                If Check.文字チェック(csvData(RowsIndex, 30)) = False Then
                    Return "TT_製品概要*" & csvData(3, 30)
                End If
                If Check.文字チェック(csvData(RowsIndex, 31)) = False Then
                    Return "TT_製品概要*" & csvData(3, 31)
                End If
                If Check.文字チェック(csvData(RowsIndex, 32)) = False Then
                    Return "TT_製品概要*" & csvData(3, 32)
                End If
                If Check.文字チェック(csvData(RowsIndex, 33)) = False Then
                    Return "TT_製品概要*" & csvData(3, 33)
                End If
                If Check.フラグ_0OR1_チェック(csvData(RowsIndex, 34)) = False Then
                    Return "TT_製品概要*" & csvData(3, 34)
                End If
                If Check.F_文字制限_30_チェック(csvData(RowsIndex, 35)) = False Then
                    Return "TT_製品概要*" & csvData(3, 35)
                End If
            End If
        Next

        ' Reached only when every data row passed. ErrerColItem is never reassigned in any Import
        ' method, so the success result is always the empty string.
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks inventory master rows. Columns 4 to 7 are judged together by a single call that also
    ''' receives InvKey, and a failure there is reported under column 4's caption.
    ''' </summary>
    Public Function TM_インベントリ_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        ' Created once per call and handed to every row's combined check. Whatever that check
        ' records in it carries from row to row within this sheet, and each new call starts with
        ' an empty table.
        Dim InvKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows
            If RowsIndex >= 4 Then
                If Check.F_文字制限_30_チェック(csvData(RowsIndex, 1)) = False Then
                    Return "TM_インベントリ*" & csvData(3, 1)
                End If
                If Check.F_文字制限_255_チェック(csvData(RowsIndex, 2)) = False Then
                    Return "TM_インベントリ*" & csvData(3, 2)
                End If
                If Check.T_文字制限_255_チェック(csvData(RowsIndex, 3)) = False Then
                    Return "TM_インベントリ*" & csvData(3, 3)
                End If
                If Check.インベントリチェック(csvData(RowsIndex, 4), csvData(RowsIndex, 5), csvData(RowsIndex, 6), csvData(RowsIndex, 7), InvKey) = False Then
                    Return "TM_インベントリ*" & csvData(3, 4)
                End If
                If Check.区分チェック(csvData(RowsIndex, 8)) = False Then
                    Return "TM_インベントリ*" & csvData(3, 8)
                End If
                If Check.区分チェック(csvData(RowsIndex, 9)) = False Then
                    Return "TM_インベントリ*" & csvData(3, 9)
                End If
            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks site allocation item rows: column 1 with フラグ_1_チェック and column 3 with the
    ''' 30-character rule.
    ''' </summary>
    Public Function TM_サイト配分項目_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows
            If RowsIndex >= 4 Then
                If Check.フラグ_1_チェック(csvData(RowsIndex, 1)) = False Then
                    Return "TM_インベントリ*" & csvData(3, 1)
                End If
                ' Column 3 fails only when the length check rejects it and the cell is not empty,
                ' so an empty cell passes even if F_文字制限_30_チェック would reject it. And evaluates
                ' both operands, so the length check still runs on empty cells.
                If Not Check.F_文字制限_30_チェック(csvData(RowsIndex, 3)) And Not (csvData(RowsIndex, 3) = "") Then
                    Return "TM_インベントリ*" & csvData(3, 3)
                End If
            End If
        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Only column 3 of the assembly management rows is checked, against the 255-character rule.
    ''' </summary>
    Public Function TT_部組管理_Import(ByRef csvdata As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.F_文字制限_255_チェック(csvdata(RowsIndex, 3)) = False Then
                    Return "TT_部組管理*" & csvdata(3, 3)
                End If
            End If
        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks stage breakdown summary rows. Columns 4 and 8 use 日付2チェック, while column 6 uses
    ''' 日付チェック.
    ''' </summary>
    Public Function TT_ステージ用内訳概要_Import(ByRef csvdata As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.フラグ_0OR1_チェック(csvdata(RowsIndex, 1)) = False Then
                    Return "TT_ステージ用内訳概要*" & csvdata(3, 1)
                End If
                If Check.T_文字制限_30_チェック(csvdata(RowsIndex, 2)) = False Then
                    Return "TT_ステージ用内訳概要*" & csvdata(3, 2)
                End If
                If Check.T_文字制限_30_チェック(csvdata(RowsIndex, 3)) = False Then
                    Return "TT_ステージ用内訳概要*" & csvdata(3, 3)
                End If
                If Check.日付2チェック(csvdata(RowsIndex, 4)) = False Then
                    Return "TT_ステージ用内訳概要*" & csvdata(3, 4)
                End If
                If Check.日付チェック(csvdata(RowsIndex, 6)) = False Then
                    Return "TT_ステージ用内訳概要*" & csvdata(3, 6)
                End If
                If Check.文字チェック(csvdata(RowsIndex, 7)) = False Then
                    Return "TT_ステージ用内訳概要*" & csvdata(3, 7)
                End If
                If Check.日付2チェック(csvdata(RowsIndex, 8)) = False Then
                    Return "TT_ステージ用内訳概要*" & csvdata(3, 8)
                End If
            End If
        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks product sheet rows with the same first-failure scan, applying flag, length, 影響データ,
    ''' date and 計上ステージ rules to fixed column indexes.
    ''' </summary>
    Public Function TT_製品用シート_Import(ByRef csvdata As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.フラグ_0OR1_チェック(csvdata(RowsIndex, 2)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 2)
                End If
                If Check.T_文字制限_30_チェック(csvdata(RowsIndex, 3)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 3)
                End If
                If Check.T_文字制限_30_チェック(csvdata(RowsIndex, 4)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 4)
                End If
                If Check.影響データチェック(csvdata(RowsIndex, 5)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 5)
                End If
                If Check.フラグ_0OR1_チェック(csvdata(RowsIndex, 6)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 6)
                End If
                If Check.日付2チェック(csvdata(RowsIndex, 8)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 8)
                End If
                If Check.F_文字制限_30_チェック(csvdata(RowsIndex, 10)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 10)
                End If
                If Check.計上ステージチェック(csvdata(RowsIndex, 12)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 12)
                End If
                If Check.日付チェック(csvdata(RowsIndex, 13)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 13)
                End If
                If Check.文字チェック(csvdata(RowsIndex, 14)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 14)
                End If
                If Check.日付2チェック(csvdata(RowsIndex, 16)) = False Then
                    Return "TT_製品用シート*" & csvdata(3, 16)
                End If
            End If
        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks site sheet rows. The result prefix written here is "TT_サイトシート*", so that is the text
    ''' a caller sees on failure.
    ''' </summary>
    Public Function TT_サイト用シート_Import(ByRef csvdata As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then

                If Check.F_文字制限_30_チェック(csvdata(RowsIndex, 2)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 2)
                End If

                If Check.フラグ_0OR1_チェック(csvdata(RowsIndex, 4)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 4)
                End If

                If Check.T_文字制限_30_チェック(csvdata(RowsIndex, 5)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 5)
                End If

                If Check.T_文字制限_30_チェック(csvdata(RowsIndex, 6)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 6)
                End If

                If Check.影響データチェック(csvdata(RowsIndex, 7)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 7)
                End If

                If Check.フラグ_0OR1_チェック(csvdata(RowsIndex, 8)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 8)
                End If

                If Check.日付2チェック(csvdata(RowsIndex, 10)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 10)
                End If

                If Check.計上ステージチェック(csvdata(RowsIndex, 12)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 12)
                End If

                If Check.日付チェック(csvdata(RowsIndex, 13)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 13)
                End If

                If Check.文字チェック(csvdata(RowsIndex, 14)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 14)
                End If

                If Check.日付2チェック(csvdata(RowsIndex, 16)) = False Then
                    Return "TT_サイトシート*" & csvdata(3, 16)
                End If

            End If
        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks stage sheet rows whose column layout depends on カテゴリ名. "物流", "使用" and "廃棄" together,
    ''' and "リサイクル" each have their own set of column checks. Any other category runs no check, and
    ''' the method returns an empty string. For "使用", a failure in column 4 returns "TT_使用シート*"
    ''' followed by csvData(3, 4).
    ''' </summary>
    Public Function TT_ステージシート_Import(ByRef csvData As Object, ByVal カテゴリ名 As String, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If カテゴリ名 = "物流" Then
                    If Check.文字チェック(csvData(RowsIndex, 2)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 2)
                    End If

                    If Check.フラグ_0OR1_チェック(csvData(RowsIndex, 3)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 3)
                    End If

                    If Check.影響データチェック(csvData(RowsIndex, 4)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 4)
                    End If

                    If Check.フラグ_0OR1_チェック(csvData(RowsIndex, 5)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 5)
                    End If

                    If Check.F_文字制限_30_チェック(csvData(RowsIndex, 7)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 7)
                    End If

                    If Check.計上ステージチェック(csvData(RowsIndex, 10)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 10)
                    End If

                ElseIf カテゴリ名 = "使用" Or カテゴリ名 = "廃棄" Then

                    ' 使用 and 廃棄 share one layout, in which the 30-character field sits at column 4
                    ' instead of column 7 as in the 物流 layout.
                    If Check.文字チェック(csvData(RowsIndex, 2)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 2)
                    End If

                    If Check.フラグ_0OR1_チェック(csvData(RowsIndex, 3)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 3)
                    End If

                    If Check.F_文字制限_30_チェック(csvData(RowsIndex, 4)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 4)
                    End If

                    If Check.影響データチェック(csvData(RowsIndex, 6)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 6)
                    End If

                    If Check.フラグ_0OR1_チェック(csvData(RowsIndex, 7)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 7)
                    End If

                    If Check.計上ステージチェック(csvData(RowsIndex, 10)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 10)
                    End If

                ElseIf カテゴリ名 = "リサイクル" Then

                    ' In the リサイクル layout the 30-character field is at column 3 and the two flags
                    ' are at columns 5 and 7.
                    If Check.文字チェック(csvData(RowsIndex, 2)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 2)
                    End If

                    If Check.F_文字制限_30_チェック(csvData(RowsIndex, 3)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 3)
                    End If

                    If Check.フラグ_0OR1_チェック(csvData(RowsIndex, 5)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 5)
                    End If

                    If Check.影響データチェック(csvData(RowsIndex, 6)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 6)
                    End If

                    If Check.フラグ_0OR1_チェック(csvData(RowsIndex, 7)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 7)
                    End If

                    If Check.計上ステージチェック(csvData(RowsIndex, 10)) = False Then
                        Return "TT_" & カテゴリ名 & "シート*" & csvData(3, 10)
                    End If
                End If
            End If
        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks processing item rows. Column 1 is checked together with KakouKey, which persists
    ''' across all rows of this call, and column 2 with 代表形態チェック.
    ''' </summary>
    Public Function TT_製品用シート_加工項目_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim KakouKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.行Or列番号チェック(csvData(RowsIndex, 1), KakouKey) = False Then
                    Return "TT_製品用シート_加工項目*" & csvData(3, 1)
                End If

                If Check.代表形態チェック(csvData(RowsIndex, 2)) = False Then
                    Return "TT_製品用シート_加工項目*" & csvData(3, 2)

                End If
            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks component part rows. Columns 2 and 5 are each judged together with column 11 of the
    ''' same row, and column 11 is only checked on its own later in the sequence. A bad column 11
    ''' value can therefore show up first as a column 2 or column 5 failure.
    ''' </summary>
    Public Function TT_製品用シート_構成部品_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        ' Used only by the column 6 check. It is shared by all rows of the call and starts empty
        ' on each call.
        Dim FromKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.構成_文字制限Dataチェック(csvData(RowsIndex, 1)) = False Then
                    Return "TT_製品用シート_構成部品*" & csvData(3, 1)
                End If

                If Check.代表形態キーチェック(csvData(RowsIndex, 2), csvData(RowsIndex, 11)) = False Then
                    Return "TT_製品用シート_構成部品*" & csvData(3, 2)
                End If

                If Check.構成_文字制限Dataチェック(csvData(RowsIndex, 3)) = False Then
                    Return "TT_製品用シート_構成部品*" & csvData(3, 3)
                End If

                If Check.組立形態キーチェック(csvData(RowsIndex, 5), csvData(RowsIndex, 11)) = False Then
                    Return "TT_製品用シート_構成部品*" & csvData(3, 5)
                End If

                If Check.行Or列番号チェック(csvData(RowsIndex, 6), FromKey) = False Then
                    Return "TT_製品用シート_構成部品*" & csvData(3, 6)
                End If

                If Check.T_制限数値チェック(csvData(RowsIndex, 9)) = False Then
                    Return "TT_製品用シート_構成部品*" & csvData(3, 9)
                End If

                If Check.構成_文字制限Dataチェック(csvData(RowsIndex, 10)) = False Then
                    Return "TT_製品用シート_構成部品*" & csvData(3, 10)
                End If

                If Check.NO1OR2OR3チェック(csvData(RowsIndex, 11)) = False Then
                    Return "TT_製品用シート_構成部品*" & csvData(3, 11)
                End If

            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks weight rows. Columns 1 and 2 go into one check together with JyuryouKey, and any
    ''' failure there is reported under column 1's caption.
    ''' </summary>
    Public Function TT_製品用シート_重量_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim JyuryouKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.行列関係チェック(csvData(RowsIndex, 1), csvData(RowsIndex, 2), JyuryouKey) = False Then
                    Return "TT_製品用シート_重量*" & csvData(3, 1)
                End If

                If Check.T_制限数値チェック(csvData(RowsIndex, 5)) = False Then
                    Return "TT_製品用シート_重量*" & csvData(3, 5)
                End If
            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks product DS item rows: column 1 with DsKomokuKey, column 2 with 区分チェック, and columns 4
    ''' to 6 with the 30-character rule.
    ''' </summary>
    Public Function TT_製品用シート_製品DS項目_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim DsKomokuKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.行Or列番号チェック(csvData(RowsIndex, 1), DsKomokuKey) = False Then
                    Return "TT_製品用シート_製品DS項目*" & csvData(3, 1)
                End If

                If Check.区分チェック(csvData(RowsIndex, 2)) = False Then
                    Return "TT_製品用シート_製品DS項目*" & csvData(3, 2)
                End If

                If Check.T_文字制限_30_チェック(csvData(RowsIndex, 4)) = False Then
                    Return "TT_製品用シート_製品DS項目*" & csvData(3, 4)
                End If
                If Check.T_文字制限_30_チェック(csvData(RowsIndex, 5)) = False Then
                    Return "TT_製品用シート_製品DS項目*" & csvData(3, 5)
                End If
                If Check.T_文字制限_30_チェック(csvData(RowsIndex, 6)) = False Then
                    Return "TT_製品用シート_製品DS項目*" & csvData(3, 6)
                End If

            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks assembly item rows: column 1 with AssyKomokuKey, and column 2 with 組立Tableキーチェック.
    ''' </summary>
    Public Function TT_製品用シート_組立項目_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim AssyKomokuKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.行Or列番号チェック(csvData(RowsIndex, 1), AssyKomokuKey) = False Then
                    Return "TT_製品用シート_組立項目*" & csvData(3, 1)
                End If
                If Check.組立Tableキーチェック(csvData(RowsIndex, 2)) = False Then
                    Return "TT_製品用シート_組立項目*" & csvData(3, 2)
                End If
            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks site consumables rows. The 100-character rule applies to column 11; the only other
    ''' place it is used is the 排出物 sheet below.
    ''' </summary>
    Public Function TT_サイト用シート_サイト消耗品_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        ' Only column 8's check receives SiteKey, so that check's state carries across rows of
        ' this sheet.
        Dim SiteKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.数値チェック(csvData(RowsIndex, 1)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 1)
                End If

                If Check.区分チェック(csvData(RowsIndex, 3)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 3)
                End If

                If Check.T_制限数値チェック(csvData(RowsIndex, 4)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 4)
                End If

                If Check.T_文字制限_30_チェック(csvData(RowsIndex, 5)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 5)
                End If


                If Check.T_制限数値チェック(csvData(RowsIndex, 6)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 6)
                End If


                If Check.T_制限数値チェック(csvData(RowsIndex, 7)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 7)
                End If

                If Check.行Or列番号チェック(csvData(RowsIndex, 8), SiteKey) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 8)
                End If


                If Check.文字チェック(csvData(RowsIndex, 9)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 9)
                End If

                If Check.T_文字制限_100_チェック(csvData(RowsIndex, 11)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 11)
                End If

                If Check.数値チェック(csvData(RowsIndex, 12)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 12)
                End If

                If Check.T_制限数値チェック(csvData(RowsIndex, 13)) = False Then
                    Return "TT_サイト用シート_サイト消耗品*" & csvData(3, 13)
                End If


            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Applies the same rules to the same columns as the consumables sheet above; only the table
    ''' name in the result differs.
    ''' </summary>
    Public Function TT_サイト用シート_サイト排出物_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim SiteKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.数値チェック(csvData(RowsIndex, 1)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 1)
                End If

                If Check.区分チェック(csvData(RowsIndex, 3)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 3)
                End If

                If Check.T_制限数値チェック(csvData(RowsIndex, 4)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 4)
                End If

                If Check.T_文字制限_30_チェック(csvData(RowsIndex, 5)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 5)
                End If

                If Check.T_制限数値チェック(csvData(RowsIndex, 6)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 6)
                End If

                If Check.T_制限数値チェック(csvData(RowsIndex, 7)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 7)
                End If

                If Check.行Or列番号チェック(csvData(RowsIndex, 8), SiteKey) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 8)
                End If


                If Check.文字チェック(csvData(RowsIndex, 9)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 9)
                End If

                If Check.T_文字制限_100_チェック(csvData(RowsIndex, 11)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 11)
                End If

                If Check.数値チェック(csvData(RowsIndex, 12)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 12)
                End If

                If Check.T_制限数値チェック(csvData(RowsIndex, 13)) = False Then
                    Return "TT_サイト用シート_サイト排出物*" & csvData(3, 13)
                End If

            End If

        Next
        Return ErrerColItem
    End Function


    ''' <summary>
    ''' Checks same-site rows. Column 2 gets the numeric limit, and columns 3 and 4 are judged
    ''' together with DojiKey, with failures reported under column 3's caption.
    ''' </summary>
    Public Function TT_サイト用シート_同一サイト_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim DojiKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.T_制限数値チェック(csvData(RowsIndex, 2)) = False Then
                    Return "TT_サイト用シート_同一サイト*" & csvData(3, 2)
                End If

                If Check.行列関係チェック(csvData(RowsIndex, 3), csvData(RowsIndex, 4), DojiKey) = False Then
                    Return "TT_サイト用シート_同一サイト*" & csvData(3, 3)
                End If

            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks product name rows of the site sheet: column 2 with SeihinKey, and columns 4 and 5
    ''' with the 30-character rule.
    ''' </summary>
    Public Function TM_サイト用シート_製品名_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim SeihinKey As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.行Or列番号チェック(csvData(RowsIndex, 2), SeihinKey) = False Then
                    Return "TM_サイト用シート_製品名*" & csvData(3, 2)
                End If

                If Check.T_文字制限_30_チェック(csvData(RowsIndex, 4)) = False Then
                    Return "TM_サイト用シート_製品名*" & csvData(3, 4)
                End If

                If Check.T_文字制限_30_チェック(csvData(RowsIndex, 5)) = False Then
                    Return "TM_サイト用シート_製品名*" & csvData(3, 5)
                End If

            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks allocation item rows of the site sheet: column 2 with HaibunKomoku, and column 4 as a
    ''' number.
    ''' </summary>
    Public Function TM_サイト用シート_配分項目_Import(ByRef csvData As Object, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        Dim HaibunKomoku As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then
                If Check.行Or列番号チェック(csvData(RowsIndex, 2), HaibunKomoku) = False Then
                    Return "TM_サイト用シート_配分項目*" & csvData(3, 2)
                End If

                If Check.数値チェック(csvData(RowsIndex, 4)) = False Then
                    Return "TM_サイト用シート_配分項目*" & csvData(3, 4)
                End If

            End If

        Next
        Return ErrerColItem
    End Function

    ''' <summary>
    ''' Checks stage data rows, with a separate column layout for "物流", "使用", "廃棄" and "リサイクル"; any
    ''' other category runs no check. The result text joins "TT_ ", the category, "シート", the
    ''' category again and "データ*". A 廃棄 failure therefore reads "TT_ 廃棄シート廃棄データ*" followed by the
    ''' column's caption.
    ''' </summary>
    Public Function TT_ステージシート_ステージ_Import(ByRef csvData As Object, ByVal カテゴリ名 As String, ByVal MaxRows As Integer) As String
        Dim RowsIndex As Integer
        ' Shared by the row/column number check across all rows. That check reads column 9 in the
        ' 物流 layout and column 8 in the 使用 and 廃棄 layouts. The リサイクル layout checks column 8 as a
        ' plain number and never uses this table.
        Dim StageKomoku As Hashtable = New Hashtable
        Dim ErrerColItem As String = ""
        For RowsIndex = 0 To MaxRows '行ループ
            If RowsIndex >= 4 Then

                If カテゴリ名 = "物流" Then
                    If Check.数値チェック(csvData(RowsIndex, 1)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 1)
                    End If

                    If Check.数値チェック(csvData(RowsIndex, 2)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 2)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 3)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 3)
                    End If

                    If Check.文字チェック(csvData(RowsIndex, 4)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 4)
                    End If

                    If Check.区分チェック(csvData(RowsIndex, 5)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 5)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 6)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 6)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 7)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 7)
                    End If


                    If Check.行Or列番号チェック(csvData(RowsIndex, 9), StageKomoku) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 9)
                    End If

                    If Check.T_制限数値チェック(csvData(RowsIndex, 11)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 11)
                    End If

                ElseIf カテゴリ名 = "使用" Then
                    If Check.数値チェック(csvData(RowsIndex, 1)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 1)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 2)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 2)
                    End If

                    If Check.文字チェック(csvData(RowsIndex, 4)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 4)
                    End If

                    If Check.区分チェック(csvData(RowsIndex, 5)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 5)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 6)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 6)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 7)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 7)
                    End If

                    If Check.行Or列番号チェック(csvData(RowsIndex, 8), StageKomoku) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 8)
                    End If

                    If Check.T_制限数値チェック(csvData(RowsIndex, 10)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 10)
                    End If

                ElseIf カテゴリ名 = "廃棄" Then

                    If Check.数値チェック(csvData(RowsIndex, 1)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 1)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 2)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 2)
                    End If

                    If Check.文字チェック(csvData(RowsIndex, 3)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 3)
                    End If

                    If Check.区分チェック(csvData(RowsIndex, 4)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 4)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 5)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 5)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 6)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 6)
                    End If

                    If Check.行Or列番号チェック(csvData(RowsIndex, 8), StageKomoku) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 8)
                    End If

                    If Check.T_制限数値チェック(csvData(RowsIndex, 10)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 10)
                    End If

                ElseIf カテゴリ名 = "リサイクル" Then

                    If Check.数値チェック(csvData(RowsIndex, 1)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 1)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 3)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 3)
                    End If

                    If Check.文字チェック(csvData(RowsIndex, 4)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 4)
                    End If

                    If Check.区分チェック(csvData(RowsIndex, 5)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 5)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 6)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 6)
                    End If

                    If Check.T_文字制限_30_チェック(csvData(RowsIndex, 7)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 7)
                    End If
                    If Check.数値チェック(csvData(RowsIndex, 8)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 8)
                    End If
                    If Check.T_制限数値チェック(csvData(RowsIndex, 10)) = False Then
                        Return "TT_ " & カテゴリ名 & "シート" & カテゴリ名 & "データ*" & csvData(3, 10)
                    End If
                End If


            End If

        Next
        Return ErrerColItem
    End Function
#End Region

#Region "加工項目の通し番号チェック,構成部品の行列番号チェック"
    ''' <summary>
    ''' Splits TextLine into fields at Delimiter. It calls GetStrItem once with init False to start
    ''' at the first character, then with init True until Chr(0) marks the end. For "a, b" with ","
    ''' the result is {"a", "b"}; for "a," it is {"a", ""}; an empty line gives a single empty
    ''' field. The String array is returned as Object.
    ''' </summary>
    Public Function G_Str_Split(ByRef TextLine As String, ByRef Delimiter As String) As Object
        Dim s_rytn As String
        Dim ctr As Integer
        Dim i_tbl1() As String

        ReDim i_tbl1(0)
        ctr = -1

        s_rytn = GetStrItem(TextLine, False, Delimiter)

        ' The first GetStrItem call never returns Chr(0), because after skipping spaces its
        ' position is at most length + 1. The loop therefore runs at least once and overwrites the
        ' placeholder slot.
        Do While s_rytn <> Chr(0)
            ctr = ctr + 1
            ReDim Preserve i_tbl1(ctr)
            i_tbl1(ctr) = s_rytn
            ' CR+LF pairs are removed before lone LF characters, so a pair never leaves a stray CR
            ' behind; a lone CR elsewhere in a field is kept.
            i_tbl1(ctr) = Replace(i_tbl1(ctr), Chr(13) + Chr(10), "")
            i_tbl1(ctr) = Replace(i_tbl1(ctr), vbLf, "")
            s_rytn = GetStrItem(TextLine, True, Delimiter)
        Loop

        G_Str_Split = i_tbl1

    End Function

    ''' <summary>
    ''' Returns the next field of rec, resuming at h_read. Leading spaces are skipped. An unquoted
    ''' field ends at the next Delimiter and loses its trailing spaces. A quoted field ends at a
    ''' quote followed by Delimiter, or at the line's last character, and keeps its inner text
    ''' untrimmed, delimiters included. Chr(0) signals that no field remains.
    ''' </summary>
    Public Function GetStrItem(ByRef rec As String _
                            , ByRef init As Boolean _
                            , ByRef Delimiter As String) _
                            As String

        Dim ch_rytn As String
        Dim sCol As Integer

        If Not init Then
            h_read = 1
            ' Only a call with init False resets the position and length; later calls must pass
            ' True and the same unchanged line, because they read it by these stored positions.
            MxReadStr = rec.Length
        End If


        ' Skips leading spaces. When the start is already past MxReadStr the body never runs and
        ' h_read keeps its start value. That is how the tests below can see positions length + 1
        ' and length + 2.
        For h_read = h_read To MxReadStr
            If Mid(rec, h_read, 1) <> " " Then
                Exit For
            End If
        Next

        ' Position length + 2 or beyond means the last field has already been returned. Trace with
        ' "a,": the first field ends at the comma and leaves h_read at 3. The next call sees 3 =
        ' length + 1, returns the trailing empty field and moves to 4. The third call sees 4 > 3
        ' and returns Chr(0).
        If h_read > (MxReadStr + 1) Then
            ch_rytn = Chr(0)
        Else
            ' Exactly length + 1: the line ended right after a delimiter, or is empty, so one
            ' final empty field is produced and the position moves past the end.
            If h_read > MxReadStr Then
                h_read = h_read + 1
                ch_rytn = ""

            ElseIf Mid(rec, h_read, 1) = Delimiter Then
                ' A delimiter at the current position means an empty field, as with the first
                ' field of ",a".
                h_read = h_read + 1
                ch_rytn = ""

            ElseIf Mid(rec, h_read, 1) = """" Then
                ' Opening quote: the field text starts at the next character, and the quote itself
                ' is excluded.
                h_read = h_read + 1
                sCol = h_read
                Dim minx As Short
                minx = h_read
                For h_read = minx To MxReadStr
                    ' A quote ends the field only when it is followed by Delimiter or is the
                    ' line's last character. Otherwise the manual increment plus the loop step
                    ' skip the character after it, so a doubled quote pair does not end the field.
                    If Mid(rec, h_read, 1) = """" Then
                        If Mid(rec, h_read + 1, 1) = Delimiter OrElse h_read = MxReadStr Then
                            Exit For
                        End If
                        h_read = h_read + 1
                    End If
                Next

                ' No closing quote was found, so the rest of the line from sCol becomes the field.
                ' The step below then leaves h_read at length + 2, and the next call ends the
                ' line.
                If h_read > MxReadStr Then
                    ch_rytn = Mid(rec, sCol)
                Else
                    ' The closing quote is at h_read, so the field is the text between the quotes.
                    ' For "x,y",z with quotes at 1 and 5, sCol is 2 and Mid(rec, 2, 3) gives x,y.
                    ch_rytn = Mid(rec, sCol,
                                  h_read - sCol)
                    h_read = h_read + 1
                    ' Any characters between the closing quote and the next delimiter are dropped.
                    ' The loop stops on the delimiter, and the step after it moves past it.
                    For h_read = h_read To MxReadStr
                        If Mid(rec, h_read, 1) = Delimiter Then
                            Exit For
                        End If
                    Next
                End If
                h_read = h_read + 1
            Else
                ' Unquoted field: the scan runs from its first non-space character to the next
                ' delimiter.
                sCol = h_read
                For h_read = h_read To MxReadStr
                    If Mid(rec, h_read, 1) = Delimiter Then
                        Exit For
                    End If
                Next

                ' No delimiter is left, so the field runs to the end of the line. After the step
                ' below h_read is length + 2, and the next call returns Chr(0) with no trailing
                ' empty field. For "a, b" the second field starts at 4, reaches the end and yields
                ' "b".
                If h_read > MxReadStr Then
                    ch_rytn = RTrim(Mid(rec, sCol))
                Else
                    ch_rytn = RTrim(Mid _
                            (rec, sCol, h_read - sCol))
                End If
                ' Steps past the delimiter so the next call starts on the following field.
                h_read = h_read + 1
            End If
        End If

        GetStrItem = ch_rytn
    End Function

#End Region
End Class
