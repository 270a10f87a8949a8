' Builds combo-box item lists and yes/no or count answers for a product classification by querying
' the shared EcoMDB connection through ADODB recordsets. The two breakdown-list builders read a
' sheet table filtered by product number and call 計上ステージ名称取得 once per row to attach the stage
' name. The two LCI list builders probe five numbered tables and keep only the stage rows whose
' table holds data. Every number placed into SQL passes through 数値SQL文字列 first, so a non-numeric
' value becomes NULL and matches no rows. Each method opens and closes its own recordset, so calls
' share no state.
Option Strict Off

Imports ADODB
Public Class C06_共通処理

    '計算モードの内訳フレームに対応したコンボリストを作成する
    Public Function 製品用内訳コンボ_リスト作成(ByVal ProductNo As String) As ListPartItem()
        Dim i As Integer
        Dim SQL As String
        Dim w_List() As ListPartItem
        'コードテーブル名称マスタより該当データを取得
        SQL = "SELECT 製品用シート名称NO,製品用シート名称,計上ステージNO FROM TT_製品用シート"
        SQL = SQL & " WHERE 製品分類NO = " & 数値SQL文字列(ProductNo)
        SQL = SQL & " ORDER BY 製品用シート名称NO"

        Dim 製品用R As New Recordset

        製品用R.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        ' The keyset cursor gives a real RecordCount here. Zero rows makes limit -1, and the
        ' method then returns Nothing rather than an empty array, so callers must test for
        ' Nothing.
        Dim limit As Integer = 製品用R.RecordCount - 1
        If limit < 0 Then
            w_List = Nothing
        Else
            ReDim w_List(limit)

            For i = 0 To limit

                w_List(i) = New ListPartItem
                w_List(i).Name = Null_Check(製品用R.Fields("製品用シート名称"))
                ' Each item carries three values: index 0 is the sheet name number, 1 is the stage
                ' number, and 2 is the stage name looked up from that number. That lookup costs
                ' one extra query per row.
                ReDim w_List(i).Value(2)
                w_List(i).Value(0) = Null_Check(製品用R.Fields("製品用シート名称NO"))
                w_List(i).Value(1) = Null_Check(製品用R.Fields("計上ステージNO"))
                w_List(i).Value(2) = 計上ステージ名称取得(w_List(i).Value(1))

                製品用R.MoveNext()
            Next i
        End If

        製品用R.Close()
        Return w_List

    End Function

    '計算モードの内訳フレームに対応したコンボリストを作成する
    Public Function サイト用内訳コンボ_リスト作成(ByVal ProductNo As String) As ListPartItem()
        Dim i As Integer
        Dim SQL As String
        Dim w_List() As ListPartItem

        'コードテーブル名称マスタより該当データを取得
        SQL = "SELECT サイト用シート名称NO,サイト用シート名称,計上ステージNO FROM TT_サイト用シート"
        SQL = SQL & " WHERE 製品分類NO = " & 数値SQL文字列(ProductNo)
        SQL = SQL & " ORDER BY サイト用シート名称NO"
        Dim サイト用R As New Recordset
        サイト用R.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        ' Same shape as the product list. It returns Nothing when the product has no site sheets;
        ' otherwise it returns one item per row in sheet number order, with Value(0..2) holding
        ' the sheet number, stage number and stage name.
        Dim limit As Integer = サイト用R.RecordCount - 1
        If limit < 0 Then
            w_List = Nothing
        Else
            ReDim w_List(limit)
            For i = 0 To limit

                w_List(i) = New ListPartItem
                w_List(i).Name = Null_Check(サイト用R.Fields("サイト用シート名称"))
                ReDim w_List(i).Value(2)
                w_List(i).Value(0) = Null_Check(サイト用R.Fields("サイト用シート名称NO"))
                w_List(i).Value(1) = Null_Check(サイト用R.Fields("計上ステージNO"))
                w_List(i).Value(2) = 計上ステージ名称取得(w_List(i).Value(1))
                サイト用R.MoveNext()

            Next i
        End If

        サイト用R.Close()
        Return w_List

    End Function

    '計上NOに対応した名称を返す
    Public Function 計上ステージ名称取得(ByVal 計上番号 As String) As String
        Dim SQL As String

        SQL = "SELECT 計上ステージ FROM TM_計上ステージ WHERE 計上ステージNO = " & 数値SQL文字列(計上番号)
        Dim 計上R As New Recordset
        計上R.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        ' Only the first row's first column is read. When the stage number is unknown or
        ' non-numeric, the function returns Nothing.
        Dim limit As Integer = 計上R.RecordCount - 1
        If limit < 0 Then
            計上ステージ名称取得 = Nothing
        Else
            計上ステージ名称取得 = Null_Check(計上R.Fields(0))
        End If

        計上R.Close()
    End Function

    '物流シート、使用シート、廃棄シートの製品用分類";を加算した数。
    '１つのシートにデータが設定されていれば１カウントする。一つの項目にデータ有れば、１カウントする。
    Public Function 計算シート件数チェック(ByVal ProductNo As String) As Integer
        Dim SQL As String
        ' Counts rows, not distinct sheets: each table adds its full row count for the product.
        ' For example, 2 logistics rows, 0 use rows and 1 disposal row give 3.
        Dim ri, r_s, ha As Integer

        'コードテーブル名称マスタより該当データを取得
        SQL = "SELECT  製品分類NO FROM TT_物流シート WHERE 製品分類NO = " & 数値SQL文字列(ProductNo)

        Dim 物流R As New Recordset
        物流R.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        ri = 物流R.RecordCount()
        物流R.Close()

        SQL = "SELECT 製品分類NO FROM TT_使用シート WHERE 製品分類NO = " & 数値SQL文字列(ProductNo)

        物流R = New Recordset
        物流R.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        r_s = 物流R.RecordCount()
        物流R.Close()

        SQL = "SELECT 製品分類NO FROM TT_廃棄シート WHERE 製品分類NO = " & 数値SQL文字列(ProductNo)

        物流R = New Recordset
        物流R.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        ha = 物流R.RecordCount()
        物流R.Close()

        計算シート件数チェック = ri + r_s + ha
    End Function

    'LCI計上コンボボックス作成
    Public Function LCI_計上コンボリスト作成() As ListPartItem()
        Dim i As Integer
        Dim SQL As String
        Dim w_List() As ListPartItem
        ' Slots 1 to 5 flag which numbered table has rows; slots 0 and 6 are never set. cnt0
        ' starts at -1 so that after the probes it equals the upper bound for ReDim. For example,
        ' three non-empty tables give cnt0 = 2 and a three-item array.
        Dim LCI_計上(6) As Boolean
        For i = 1 To 5
            LCI_計上(i) = False
        Next

        Dim LCI_RST As Recordset
        Dim cnt0 As Integer = -1

        For i = 1 To 5
            ' Table names are built from the loop number; for i = 2 the query reads
            ' T522_LCI_原単位項目2.
            SQL = "SELECT 製品分類NO From T52" & i & "_LCI_原単位項目" & i

            LCI_RST = New Recordset
            LCI_RST.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

            If LCI_RST.RecordCount <> 0 Then
                LCI_計上(i) = True
                cnt0 = cnt0 + 1
            End If

            LCI_RST.Close()
        Next

        ' When no table has data, the function returns Nothing and never reads the stage master.
        If cnt0 = -1 Then
            Return Nothing
        End If
        ReDim w_List(cnt0)

        SQL = "SELECT 計上ステージNO,計上ステージ From TM_計上ステージ ORDER BY 計上ステージNO"

        LCI_RST = New Recordset
        LCI_RST.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        ' The i-th row of TM_計上ステージ in stage number order is paired with table i, so the list
        ' keeps each stage whose matching table had data. cnt1 packs the kept items densely from
        ' index 0, and each item holds only the stage number in Value(0).
        i = 1
        Dim cnt1 As Integer = 0

        Do Until LCI_RST.EOF = True
            If LCI_計上(i) = True Then
                w_List(cnt1) = New ListPartItem
                w_List(cnt1).Name = Null_Check(LCI_RST.Fields("計上ステージ"))
                ReDim w_List(cnt1).Value(0)
                w_List(cnt1).Value(0) = Null_Check(LCI_RST.Fields("計上ステージNO"))
                cnt1 = cnt1 + 1
            End If
            LCI_RST.MoveNext()
            i = i + 1
        Loop

        LCI_RST.Close()
        Return w_List
    End Function

    'LCIA計上コンボボックス作成
    Public Function LCIA_計上コンボリスト作成() As ListPartItem()
        Dim i As Integer
        Dim SQL As String
        Dim w_List() As ListPartItem
        Dim LCI_計上(6) As Boolean
        For i = 1 To 5
            LCI_計上(i) = False
        Next

        Dim LCIA_RST As Recordset
        Dim cnt0 As Integer = -1

        For i = 1 To 5
            ' Mirrors LCI_計上コンボリスト作成 but probes the T62n tables on their 縦軸キー column. The flag
            ' array, the -1 starting count and the row-to-table pairing work the same way.
            SQL = "SELECT 縦軸キー From T62" & i & "_LCIA_LCI結果" & i

            LCIA_RST = New Recordset
            LCIA_RST.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

            If LCIA_RST.RecordCount <> 0 Then
                LCI_計上(i) = True
                cnt0 = cnt0 + 1
            End If

            LCIA_RST.Close()
        Next

        If cnt0 = -1 Then
            Return Nothing
        End If
        ReDim w_List(cnt0)

        SQL = "SELECT 計上ステージNO,計上ステージ From TM_計上ステージ ORDER BY 計上ステージNO"

        LCIA_RST = New Recordset
        LCIA_RST.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)

        i = 1
        Dim cnt1 As Integer = 0

        Do Until LCIA_RST.EOF = True
            If LCI_計上(i) = True Then
                w_List(cnt1) = New ListPartItem
                w_List(cnt1).Name = Null_Check(LCIA_RST.Fields("計上ステージ"))
                ReDim w_List(cnt1).Value(0)
                w_List(cnt1).Value(0) = Null_Check(LCIA_RST.Fields("計上ステージNO"))
                cnt1 = cnt1 + 1
            End If
            LCIA_RST.MoveNext()
            i = i + 1
        Loop

        LCIA_RST.Close()
        Return w_List

    End Function

    '間接影響の有無判定 '2019/12/10
    Public Function fnCheckIndirectData(ByVal asProductNo As String) As Boolean
        Dim lsSQL As String = String.Empty
        Dim lrRs As ADODB.Recordset = Nothing

        fnCheckIndirectData = False
        ' An empty product number returns False without running any query.
        If asProductNo.Length = 0 Then
            Exit Function
        End If

        Dim lsProductNo As String = 数値SQL文字列(asProductNo)

        ' The outer SELECT yields one row per stage master row whenever any EXISTS holds. A True
        ' result therefore needs at least one row in TM_計上ステージ plus a '間接' row for the product in
        ' any of the six sheet tables.
        lsSQL = "SELECT 'TRUE' FROM TM_計上ステージ " & vbCrLf
        lsSQL = lsSQL & "WHERE EXISTS(SELECT * FROM TT_製品用シート     WHERE 影響種別 = '間接' AND 製品分類NO = " & lsProductNo & ") " & vbCrLf
        lsSQL = lsSQL & "   OR EXISTS(SELECT * FROM TT_サイト用シート   WHERE 影響種別 = '間接' AND 製品分類NO = " & lsProductNo & ") " & vbCrLf
        lsSQL = lsSQL & "   OR EXISTS(SELECT * FROM TT_物流シート       WHERE 影響種別 = '間接' AND 製品分類NO = " & lsProductNo & ") " & vbCrLf
        lsSQL = lsSQL & "   OR EXISTS(SELECT * FROM TT_使用シート       WHERE 影響種別 = '間接' AND 製品分類NO = " & lsProductNo & ") " & vbCrLf
        lsSQL = lsSQL & "   OR EXISTS(SELECT * FROM TT_廃棄シート       WHERE 影響種別 = '間接' AND 製品分類NO = " & lsProductNo & ") " & vbCrLf
        lsSQL = lsSQL & "   OR EXISTS(SELECT * FROM TT_リサイクルシート WHERE 影響種別 = '間接' AND 製品分類NO = " & lsProductNo & ") " & vbCrLf

        lrRs = New ADODB.Recordset
        lrRs.Open(lsSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        If lrRs.RecordCount > 0 Then
            fnCheckIndirectData = True
        Else
            fnCheckIndirectData = False
        End If
        lrRs.Close()
    End Function

    'SQLに埋め込む数値の文字列を作成する（数値でなければNULL）
    Private Function 数値SQL文字列(ByVal 値 As String) As String
        Dim 数値 As Long
        ' Long.TryParse rejects text, decimals and out-of-range values: "12" becomes "12" and
        ' "abc" becomes the SQL keyword NULL. Formatting with the invariant culture keeps the
        ' digits and sign independent of the user's locale.
        If Long.TryParse(値, 数値) Then
            Return 数値.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

End Class
