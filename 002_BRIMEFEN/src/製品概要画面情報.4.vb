' Copies everything that belongs to one product classification (製品分類NO) into another, starting
' with the sub-assembly (部組) rows and then each kind of sheet with its detail tables. 部組_Data_Copy
' inserts one new 部組 row per source row, reads back the highest 部組No as the new key, and records
' old-to-new numbers in a Hashtable. Every sheet copier receives that table so the copied sheets
' point at the new sub-assemblies. Each sheet copier inserts one sheet row and takes Max_NO_Get's
' result as the new sheet number. It then copies the detail rows under that number. All statements
' run on the shared EcoMDB.Conect connection, and each new number is read back right after its
' insert.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Vbe.Interop
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Partial Public Class 製品概要画面情報

    Public Function 部組_Data_Copy(ByRef ProductNo_Src As Integer, ByRef ProductNo_Dst As String) As Integer
        Dim rs_bukumi As ADODB.Recordset
        Dim rs_max As ADODB.Recordset
        Dim StrSQL As String
        ' Maps each source 部組No to the 部組No created for the copy; e.g. source 部組 5 and 7 copied to
        ' new rows 101 and 102 give {5→101, 7→102}.
        Dim Bukumi_Tbl As New Hashtable

        '部組データの複写
        StrSQL = "SELECT 部組No,部組名称 FROM TT_部組管理 WHERE 製品分類NO = " & ProductNo_Src
        rs_bukumi = New ADODB.Recordset
        ' The cursor only reads source rows; the copies are written separately through Execute on
        ' the same connection.
        rs_bukumi.Open(StrSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Do Until rs_bukumi.EOF
            ' 部組No is not in the column list, so the database assigns the new row's number; only
            ' the name is carried over, under ProductNo_Dst.
            StrSQL = "INSERT INTO TT_部組管理 (製品分類No, 部組名称) VALUES(" & ProductNo_Dst & ",'" & _Q(rs_bukumi.Fields("部組名称").Value) & "')"
            EcoMDB.Conect.Execute(StrSQL)

            ' The maximum is taken over the whole table, not per product, so this relies on the
            ' row just inserted holding the highest 部組No when the query runs.
            StrSQL = "SELECT MAX(部組No) FROM TT_部組管理"
            rs_max = New ADODB.Recordset
            rs_max.Open(StrSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockUnspecified)
            ' MAX over a non-empty table returns one row, so this loop sets one mapping entry per
            ' source 部組.
            Do Until rs_max.EOF
                Bukumi_Tbl(rs_bukumi.Fields("部組No").Value) = rs_max.Fields(0).Value
                rs_max.MoveNext()
            Loop
            rs_max.Close()
            rs_bukumi.MoveNext()
        Loop
        ' The mapping is complete only here, which is why every sheet copy below runs after this
        ' loop; ステージ用内訳概要 is copied without the table.
        rs_bukumi.Close()

        ' 製品用シートの複写
        製品シート_Data_Copy(ProductNo_Src, ProductNo_Dst, Bukumi_Tbl)

        ' サイト用シートの複写
        サイトシート_Data_Copy(ProductNo_Src, ProductNo_Dst, Bukumi_Tbl)

        '物流シート
        物流シート_Data_Copy(ProductNo_Src, ProductNo_Dst, Bukumi_Tbl)

        '使用シート
        使用シート_Data_Copy(ProductNo_Src, ProductNo_Dst, Bukumi_Tbl)

        ' 廃棄シート
        廃棄シート_Data_Copy(ProductNo_Src, ProductNo_Dst, Bukumi_Tbl)

        'リサイクルシート
        リサイクルシート_Data_Copy(ProductNo_Src, ProductNo_Dst, Bukumi_Tbl)

        ' ステージ用内訳概要
        ステージ用内訳概要_Data_Copy(ProductNo_Src, ProductNo_Dst)

    End Function

    '**********************************************
    '* 名称 : 部組情報_Data_Copy
    '* 機能 : 部組情報のコピーを行う
    '**********************************************
    Public Function 部組情報_Data_Copy(ByVal Product_No As Integer, ByVal New_Bukumi_No As Integer, ByVal Old_Bukumi_No As Integer) As Integer

        製品用シート情報_copy(Product_No, New_Bukumi_No, Old_Bukumi_No)    '部組番号コピー追加
        サイト用シート情報_copy(Product_No, New_Bukumi_No, Old_Bukumi_No)    '部組番号コピー追加
        物流シート情報_copy(Product_No, New_Bukumi_No, Old_Bukumi_No)    '部組番号コピー追加
        使用シート情報_copy(Product_No, New_Bukumi_No, Old_Bukumi_No)    '部組番号コピー追加
        廃棄シート情報_copy(Product_No, New_Bukumi_No, Old_Bukumi_No)    '部組番号コピー追加
        リサイクルシート情報_copy(Product_No, New_Bukumi_No, Old_Bukumi_No)    '部組番号コピー追加

    End Function

    '**********************************************
    '* 名称 : 製品シート_Data_Copy
    '* 機能 : 製品シートのデータを複写する
    '* 引数 : ByRef ProductNo_Src As Integer (I)   複写元の製品No
    '*        ByRef ProductNo_Dst As String  (I)   複写先の製品No
    '*        ByRef Bukumi_Tbl    As Hashtable(I/O) 部組移行 Table
    '**********************************************
    Public Function 製品シート_Data_Copy(ByRef ProductNo_Src As Integer, ByRef ProductNo_Dst As String, ByRef Bukumi_Tbl As Hashtable) As Integer
        ' Walks the source product's sheets in sheet-number order, copies each sheet row with the
        ' new product and mapped 部組, then copies five detail tables keyed by product and sheet
        ' number onto the new sheet; always returns 0.
        Dim rs As ADODB.Recordset
        Dim StrSQL As String
        Dim 製品用シート名称NO As String

        ' Sorting by sheet number makes the copies get inserted in the same order as the source
        ' sheets.
        StrSQL = "SELECT * FROM TT_製品用シート WHERE 製品分類NO = " & ProductNo_Src & " ORDER BY 製品用シート名称NO"
        rs = New ADODB.Recordset
        rs.Open(StrSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockUnspecified)
        Do Until rs.EOF()

            ' The sheet-number column is left out so a new one is created; every other column is
            ' copied from the source row except 製品分類NO and 部組NO, which are replaced.
            StrSQL = "INSERT INTO TT_製品用シート (製品分類NO,製品用シート名称,部組NO,影響種別,計上ステージNO,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
            StrSQL = StrSQL & " SELECT "
            StrSQL = StrSQL & ProductNo_Dst & ",製品用シート名称,"
            ' A 部組NO missing from the table gives Nothing, which concatenates as empty text and
            ' leaves no value between the commas.
            StrSQL = StrSQL & Bukumi_Tbl(rs.Fields("部組NO").Value)
            StrSQL = StrSQL & ",影響種別,計上ステージNO,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月,新規シートフラグ,中間保存フラグ,PC名,更新日時"
            StrSQL = StrSQL & " FROM TT_製品用シート"
            StrSQL = StrSQL & " WHERE "
            StrSQL = StrSQL & " " & "製品分類NO=" & ProductNo_Src & " AND "
            StrSQL = StrSQL & " " & "製品用シート名称NO =" & rs.Fields("製品用シート名称NO").Value & " AND "
            ' Product, sheet number and 部組 together select only the current source row, so one
            ' copy is made per loop pass.
            StrSQL = StrSQL & " " & "部組NO =" & rs.Fields("部組NO").Value
            StrSQL = StrSQL & " ORDER BY 製品用シート名称NO"
            EcoMDB.Conect.Execute(StrSQL)

            製品用シート名称NO = CStr(Max_NO_Get("TT_製品用シート", "製品用シート名称NO"))
            'CHANGE START 2021/05/14  CAPTION_SH24_WORKING_01　 対応
            StrSQL = " INSERT INTO TT_製品用シート_加工項目 ( 製品分類NO, 製品用シート名称NO, シーケンスNO, 代表加工形態キー )"
            ' The new product and new sheet number go in as constant columns, while the remaining
            ' columns come from the source detail rows.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & 製品用シート名称NO & " AS 式2, シーケンスNO, 代表加工形態キー"
            StrSQL = StrSQL & " From TT_製品用シート_加工項目"
            ' The WHERE uses the source sheet number from rs, while the SELECT writes the new
            ' number, so old rows are read and new rows are written in one statement.
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " 製品用シート名称NO = " & rs.Fields("製品用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)
            'CHANGE END   2021/05/14  CAPTION_SH24_WORKING_01　 対応

            '構成部品 の登録
            StrSQL = " INSERT INTO TT_製品用シート_構成部品 ( 製品分類NO, 製品用シート名称NO, 行番号, ユニット名称, 部品名称, 部品形態NO, 材質, 質量, 代表加工形態キー, 組立形態キー )"
            ' Parts rows keep their 行番号 and keys unchanged; only the product and sheet number are
            ' replaced.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & 製品用シート名称NO & " AS 式2, 行番号, ユニット名称, 部品名称, 部品形態NO, 材質, 質量, 代表加工形態キー, 組立形態キー"
            StrSQL = StrSQL & " From TT_製品用シート_構成部品"
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " 製品用シート名称NO = " & rs.Fields("製品用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)

            ' 製品用シート_重量 の登録
            StrSQL = " INSERT INTO TT_製品用シート_重量 ( 製品分類NO, 製品用シート名称NO, 構成部品NO, 製品DS項目NO, 重量 )"
            ' 構成部品NO is copied as stored, not renumbered.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & 製品用シート名称NO & " AS 式2, 構成部品NO, 製品DS項目NO, 重量"
            StrSQL = StrSQL & " From TT_製品用シート_重量"
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " 製品用シート名称NO = " & rs.Fields("製品用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)

            ' 製品用シート_製品DS項目 【2021/02/03対応】　JISの環境項目に対応にてテーブル追加 
            StrSQL = " INSERT INTO TT_製品用シート_製品DS項目 ( 製品分類NO, 製品用シート名称NO, シーケンスNO, 製品DS項目日本語, 製品DS項目英語, 区分, 製品DS項目キー )"
            ' Copies the sheet's 製品DS項目 rows, with both name columns and the key, under the new
            ' sheet.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & 製品用シート名称NO & " AS 式2, シーケンスNO, 製品DS項目日本語, 製品DS項目英語, 区分, 製品DS項目キー"
            StrSQL = StrSQL & " From TT_製品用シート_製品DS項目"
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " 製品用シート名称NO = " & rs.Fields("製品用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)

            ' 製品用シート_組立項目の登録
            StrSQL = " INSERT INTO TT_製品用シート_組立項目 ( 製品分類NO, 製品用シート名称NO, シーケンスNO, 組立形態キー )"
            ' The table-qualified column names select the same columns as the unqualified form
            ' used in the other statements.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & 製品用シート名称NO & " AS 式2, TT_製品用シート_組立項目.シーケンスNO, TT_製品用シート_組立項目.組立形態キー"
            StrSQL = StrSQL & " From TT_製品用シート_組立項目"
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " 製品用シート名称NO = " & rs.Fields("製品用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)

            ' The next source sheet repeats the insert, reads back a new number and copies its
            ' detail rows.
            rs.MoveNext()
        Loop
        rs.Close()

        製品シート_Data_Copy = 0

    End Function

    '**********************************************
    '* 名称 : サイトシート_Data_Copy
    '* 機能 : サイトシートのデータを複写する
    '* 引数 : ByRef ProductNo_Src As Integer  (I)   複写元の製品No
    '*        ByRef ProductNo_Dst As String   (I)   複写先の製品No
    '*        ByRef Bukumi_Tbl    As Hashtable(I/O) 部組移行 Table
    '**********************************************
    Public Function サイトシート_Data_Copy(ByRef ProductNo_Src As Integer, ByRef ProductNo_Dst As String, ByRef Bukumi_Tbl As Hashtable) As Integer
        ' Copies the source product's site sheets the same way as 製品シート_Data_Copy, then five
        ' detail tables per sheet, two of them TM_ tables keyed by product and sheet; always
        ' returns 0.
        Dim rs As ADODB.Recordset
        Dim StrSQL As String
        Dim サイト用シート名称NO As String

        ' サイト用シートの複写
        StrSQL = "SELECT * FROM TT_サイト用シート " & _
                 " WHERE 製品分類NO = " & ProductNo_Src & " ORDER BY サイト用シート名称NO"
        rs = New ADODB.Recordset
        rs.Open(StrSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        ' Each pass adds exactly one site sheet, so the number read back below belongs to the
        ' sheet just copied.
        Do Until rs.EOF()

            StrSQL = "INSERT INTO TT_サイト用シート (製品分類NO,サイト用シート名称,部組NO,影響種別,計上ステージNO,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
            StrSQL = StrSQL & " SELECT "
            StrSQL = StrSQL & ProductNo_Dst & ",サイト用シート名称,"
            ' The new 部組 number comes from the mapping built by 部組_Data_Copy, looked up with the
            ' source row's 部組NO.
            StrSQL = StrSQL & Bukumi_Tbl(rs.Fields("部組NO").Value)
            StrSQL = StrSQL & ",影響種別,計上ステージNO,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月,新規シートフラグ,中間保存フラグ,PC名,更新日時"
            StrSQL = StrSQL & " FROM TT_サイト用シート"
            StrSQL = StrSQL & " WHERE"
            StrSQL = StrSQL & " " & "製品分類NO = " & ProductNo_Src & " AND "
            StrSQL = StrSQL & " " & "サイト用シート名称NO = " & rs.Fields("サイト用シート名称NO").Value & " AND "
            StrSQL = StrSQL & " " & "部組NO =" & rs.Fields("部組NO").Value
            StrSQL = StrSQL & " ORDER BY サイト用シート名称NO"
            ' The new sheet must exist before Max_NO_Get is called, because that result becomes
            ' the sheet number for every detail insert in this pass.
            EcoMDB.Conect.Execute(StrSQL)

            サイト用シート名称NO = CStr(Max_NO_Get("TT_サイト用シート", "サイト用シート名称NO"))
            ' サイト用シート_サイト消耗品の登録
            StrSQL = " INSERT INTO TT_サイト用シート_サイト消耗品 ( 製品分類NO, サイト用シート名称NO, 行番号, サイト消耗品分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法 )"
            ' 行番号 and the allocation columns (配分選択NO, 配分方法) are copied unchanged, so consumable
            ' rows keep their order and settings.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & サイト用シート名称NO & " AS 式2, 行番号, サイト消耗品分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法"
            StrSQL = StrSQL & " From TT_サイト用シート_サイト消耗品"
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " サイト用シート名称NO = " & rs.Fields("サイト用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)

            ' サイト用シート_サイト排出物の登録
            StrSQL = " INSERT INTO TT_サイト用シート_サイト排出物 ( 製品分類NO, サイト用シート名称NO, 行番号, サイト排出物分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法 )"
            ' Emission rows are copied with the same column pattern as the consumables.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & サイト用シート名称NO & " AS 式2, 行番号, サイト排出物分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法"
            StrSQL = StrSQL & " From TT_サイト用シート_サイト排出物"
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " サイト用シート名称NO = " & rs.Fields("サイト用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)

            ' サイト用シート_同一サイトの登録
            StrSQL = " INSERT INTO TT_サイト用シート_同一サイト ( 製品分類NO, サイト用シート名称NO, 行番号, 列番号, 値 )"
            ' Grid cells are copied by row and column position with their values.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & サイト用シート名称NO & " AS 式2, 行番号, 列番号, 値"
            StrSQL = StrSQL & " From TT_サイト用シート_同一サイト"
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " サイト用シート名称NO = " & rs.Fields("サイト用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)

            ' サイト用シート_製品名の登録
            StrSQL = " INSERT INTO TM_サイト用シート_製品名 ( 製品分類NO, サイト用シート名称NO, 列番号, 製品名, 配分根拠 )"
            ' Product-name columns and their allocation basis are copied per 列番号 under the new
            ' sheet.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & サイト用シート名称NO & " AS 式2, 列番号, 製品名, 配分根拠"
            StrSQL = StrSQL & " From TM_サイト用シート_製品名"
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " サイト用シート名称NO = " & rs.Fields("サイト用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)

            ' サイト用シート_配分項目
            StrSQL = " INSERT INTO TM_サイト用シート_配分項目 ( 製品分類NO, サイト用シート名称NO, 行番号, 配分項目NO )"
            ' Allocation items are copied per 行番号 under the new sheet.
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & サイト用シート名称NO & " AS 式2, 行番号, 配分項目NO"
            StrSQL = StrSQL & " From TM_サイト用シート_配分項目"
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " サイト用シート名称NO = " & rs.Fields("サイト用シート名称NO").Value
            EcoMDB.Conect.Execute(StrSQL)

            rs.MoveNext()
        Loop
        rs.Close()

        サイトシート_Data_Copy = 0

    End Function

    '**********************************************
    '* 名称 : 物流シート_Data_Copy
    '* 機能 : 物流シートのデータを複写する
    '* 引数 : ByRef ProductNo_Src As Integer  (I)   複写元の製品No
    '*        ByRef ProductNo_Dst As String   (I)   複写先の製品No
    '*        ByRef Bukumi_Tbl    As Hashtable(I/O) 部組移行 Table
    '**********************************************
    Public Function 物流シート_Data_Copy(ByRef ProductNo_Src As Integer, ByRef ProductNo_Dst As String, ByRef Bukumi_Tbl As Hashtable) As Integer
        ' Copies the source product's logistics sheets and their 物流データ rows, mapping 部組 numbers as
        ' the other copiers do; always returns 0.
        Dim rs As ADODB.Recordset
        Dim StrSQL As String
        Dim Logi_No As String


        '物流シートの複写
        StrSQL = "SELECT * FROM TT_物流シート WHERE 製品分類NO = " & ProductNo_Src & " ORDER BY 物流シート名称NO"
        rs = New ADODB.Recordset
        rs.Open(StrSQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF()

            ' This sheet has fewer columns than the product and site sheets, and the new sheet
            ' number is assigned the same way.
            StrSQL = "INSERT INTO TT_物流シート (製品分類NO,物流シート名称,部組NO,影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時)"
            StrSQL = StrSQL & " SELECT "
            StrSQL = StrSQL & ProductNo_Dst & ",物流シート名称,"
            StrSQL = StrSQL & Bukumi_Tbl(rs.Fields("部組NO").Value)
            StrSQL = StrSQL & ",影響種別,計上ステージNO,ステージ説明,新規シートフラグ,中間保存フラグ,PC名,更新日時"
            StrSQL = StrSQL & " FROM TT_物流シート"
            StrSQL = StrSQL & " WHERE "
            StrSQL = StrSQL & " " & "製品分類NO = " & ProductNo_Src & " AND "
            StrSQL = StrSQL & " " & "物流シート名称NO = " & rs.Fields("物流シート名称NO").Value & " AND "
            StrSQL = StrSQL & " " & "部組NO =" & rs.Fields("部組NO").Value
            StrSQL = StrSQL & " ORDER BY 物流シート名称NO"
            EcoMDB.Conect.Execute(StrSQL)

            ' Logi_No is the number taken for the logistics sheet just inserted, used as the
            ' constant sheet number in the detail copy.
            Logi_No = CStr(Max_NO_Get("TT_物流シート", "物流シート名称NO"))
            ' The string is reset because the insert below is built by appending to StrSQL.
            StrSQL = ""
            StrSQL = StrSQL & " INSERT INTO TT_物流シート_物流データ ( 製品分類NO, 物流シート名称NO, グループコード, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 )"
            StrSQL = StrSQL & " SELECT " & ProductNo_Dst & " AS 式1, " & Logi_No & " AS 式2, グループコード, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明"
            StrSQL = StrSQL & " From TT_物流シート_物流データ"
            ' Detail rows are matched by product and sheet number only, so every 物流データ row of the
            ' source sheet is copied whatever its グループコード.
            StrSQL = StrSQL & " WHERE " & " 製品分類NO = " & ProductNo_Src & " And " & " 物流シート名称NO = " & rs.Fields("物流シート名称NO").Value ''(S) 2023/05/10 ガイドライン対応
            EcoMDB.Conect.Execute(StrSQL)

            rs.MoveNext()
        Loop
        rs.Close()

        物流シート_Data_Copy = 0

    End Function
End Class
