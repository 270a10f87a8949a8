' Copies the waste and recycle sheets of one sub-assembly number to another within the same
' product class, along with each sheet's detail rows, and reads or writes a per-model graph
' generation flag in TT_製品概要. For each source sheet, the copy methods insert a header row under
' the new 部組NO, then ask Max_NO_Get for the sheet name number and use it as the sheet key for the
' copied detail rows. That is why the detail insert follows each header insert directly, inside
' the same loop pass. The flag reader treats any nonzero stored value as True, and the writer
' stores 0 or 1.
Imports VB = Microsoft.VisualBasic
Partial Public Class 製品概要画面情報

#Region " 複写処理領域 "

    ''' <summary>
    ''' Returns 0 whenever it finishes; a failing SQL statement surfaces as an exception. The ByRef
    ''' arguments are only read.
    ''' </summary>
    Function 廃棄シート情報_copy(ByRef Product_No As Integer, ByRef New_Bukumi_No As Integer, ByRef Old_Bukumi_No As Integer) As Integer
        Dim Sql As String
        Dim Rec As ADODB.Recordset
        Dim Sheet_NO As String
        'SQL文
        Sql = "SELECT * FROM TT_廃棄シート WHERE 製品分類NO = " & Product_No & " AND 部組NO = " & Old_Bukumi_No & " Order By 廃棄シート名称NO"
        Rec = New ADODB.Recordset
        Rec.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        'Recを最後まで繰り返す
        Try
        Do Until Rec.EOF = True
            Sql = "INSERT INTO TT_廃棄シート (製品分類NO,廃棄シート名称,部組NO,影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
            Sql = Sql & " VALUES("
            Sql = Sql & Product_No & ","
            ' Appending "" turns a DBNull field into an empty string before it is quoted.
            Sql = Sql & "'" & _Q(Rec.Fields("廃棄シート名称").Value & "") & "',"
            Sql = Sql & New_Bukumi_No & ","
            Sql = Sql & "'" & _Q(Rec.Fields("影響種別").Value & "") & "',"
            Sql = Sql & Rec.Fields("計上ステージNO").Value & ","
            Sql = Sql & "'" & _Q(Rec.Fields("ステージ説明").Value & "") & "',"
            Sql = Sql & Rec.Fields("新規シートフラグ").Value & ","
            Sql = Sql & Rec.Fields("中間保存フラグ").Value & ","
            Sql = Sql & "'" & _Q(Rec.Fields("PC名").Value & "") & "',"
            ' The source row's timestamp is copied as quoted text, so the copy keeps the original
            ' update time rather than the current one.
            Sql = Sql & "'" & Rec.Fields("更新日時").Value & "')"
            EcoMDB.Conect.Execute(Sql)
            'シート名称NOを取得
            Sheet_NO = Max_NO_Get("TT_廃棄シート", "廃棄シート名称NO")

            'TT_廃棄シート_廃棄データ
            Sql = " INSERT INTO TT_廃棄シート_廃棄データ ( 製品分類NO, 廃棄シート名称NO, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 )"
            ' The old sheet's detail rows are copied with the product and sheet numbers replaced
            ' by constants. For example, if old sheet 12 has 5 rows and Sheet_NO is 40, five rows
            ' are inserted under sheet 40.
            Sql = Sql & " SELECT " & Product_No & " AS 式1, " & Sheet_NO & " AS 式2, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明"
            Sql = Sql & " From TT_廃棄シート_廃棄データ"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_No & " And "
            Sql = Sql & " 廃棄シート名称NO = " & Rec.Fields("廃棄シート名称NO").Value
            EcoMDB.Conect.Execute(Sql)
            Rec.MoveNext()
        Loop
        Finally
            ' The recordset is closed even when an insert throws, and the exception still
            ' propagates to the caller.
            Rec.Close()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Performs the same header-then-details steps as the waste sheet copy, but on the recycle
    ''' tables.
    ''' </summary>
    Function リサイクルシート情報_copy(ByRef Product_No As Integer, ByRef New_Bukumi_No As Integer, ByRef Old_Bukumi_No As Integer) As Integer
        Dim Sql As String
        Dim Rec As ADODB.Recordset
        Dim Sheet_NO As String
        'SQL文
        Sql = "SELECT * FROM TT_リサイクルシート WHERE 製品分類NO = " & Product_No & " AND 部組NO = " & Old_Bukumi_No & " Order By リサイクルシート名称NO"
        Rec = New ADODB.Recordset
        Rec.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        'Recを最後まで繰り返す
        Do Until Rec.EOF = True
            Sql = "INSERT INTO TT_リサイクルシート (製品分類NO,リサイクルシート名称,部組NO,影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
            Sql = Sql & " VALUES("
            Sql = Sql & Product_No & ","
            Sql = Sql & "'" & _Q(Rec.Fields("リサイクルシート名称").Value & "") & "',"
            Sql = Sql & New_Bukumi_No & ","
            Sql = Sql & "'" & _Q(Rec.Fields("影響種別").Value & "") & "',"
            Sql = Sql & Rec.Fields("計上ステージNO").Value & ","
            Sql = Sql & "'" & _Q(Rec.Fields("ステージ説明").Value & "") & "',"
            Sql = Sql & Rec.Fields("新規シートフラグ").Value & ","
            Sql = Sql & Rec.Fields("中間保存フラグ").Value & ","
            Sql = Sql & "'" & _Q(Rec.Fields("PC名").Value & "") & "',"
            Sql = Sql & "'" & Rec.Fields("更新日時").Value & "')"
            EcoMDB.Conect.Execute(Sql)
            'シート名称NOを取得
            Sheet_NO = Max_NO_Get("TT_リサイクルシート", "リサイクルシート名称NO")

            'TT_リサイクルシート_リサイクルデータから古い構成単位で取り出したデータを新規立ち上げ時に挿入
            Sql = " INSERT INTO TT_リサイクルシート_リサイクルデータ ( 製品分類NO, リサイクルシート名称NO, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 )"
            Sql = Sql & " SELECT " & Product_No & " AS 式1, " & Sheet_NO & " AS 式2, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明"
            Sql = Sql & " From TT_リサイクルシート_リサイクルデータ"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Product_No & " And "
            Sql = Sql & " リサイクルシート名称NO = " & Rec.Fields("リサイクルシート名称NO").Value
            EcoMDB.Conect.Execute(Sql)
            Rec.MoveNext()
        Loop
        Rec.Close()

        Return 0
    End Function

#End Region

    ' PEADシートグラフ生成フラグ取得（オリジナル）
    Public Function PEADシートグラフ生成フラグ取得(ByVal seihin_katashiki As String) As Boolean
        Dim SQL As String ' 挿入するSQL文
        Dim RecSeiSitsu As ADODB.Recordset  ' レコードセットを操作するオブジェクト
        Dim 生成フラグ As Boolean

        生成フラグ = False
        ' Stores the model string in Product_No before the lookup.
        Product_No = seihin_katashiki
        Try
            'SQL文
            SQL = "SELECT "
            SQL = SQL & " PEADシートグラフ生成フラグ"
            SQL = SQL & " FROM TT_製品概要"
            SQL = SQL & " WHERE 製品形式日本語 ='" & _Q(seihin_katashiki) & "'"
            'SQL実行
            RecSeiSitsu = New ADODB.Recordset   ' レコードセットのインスタンスを生成
            RecSeiSitsu.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            '　取得データチェック
            If RecSeiSitsu.RecordCount = 0 Then
                Call Clear()
                RecSeiSitsu.Close()
                Exit Function
            End If
            '-----------------------------
            ' 取得データの各フィールドへの格納
            If 0 = CDbl(Format_Number(Null_Check(RecSeiSitsu.Fields(0)))) Then
                生成フラグ = False
            Else
                生成フラグ = True
            End If

        Catch ex As Exception
            ' Any exception during the query or conversion yields False.
            RecSeiSitsu.Close()
            Return False
        End Try
        RecSeiSitsu.Close()
        Return 生成フラグ
    End Function

    Public Function PEADシートグラフ生成フラグ更新(ByVal seihin_katashiki As String, ByVal flg As Boolean)
        Dim PEADシートグラフ生成フラグ As Integer = 0

        ' Converts the Boolean to 0 or 1 so it can be written as a numeric SQL literal.
        If flg = False Then
            PEADシートグラフ生成フラグ = 0
        Else
            PEADシートグラフ生成フラグ = 1
        End If
        Dim sql = "UPDATE TT_製品概要 SET PEADシートグラフ生成フラグ=" & PEADシートグラフ生成フラグ
        sql = sql & " WHERE 製品形式日本語 ='" & _Q(seihin_katashiki) & "'"
        ' Updates every row whose 製品形式日本語 matches; when none match, the table is left unchanged.
        EcoMDB.Conect.Execute(sql)
    End Function

End Class
