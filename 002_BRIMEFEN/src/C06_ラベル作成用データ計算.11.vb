' Builds the logistics-stage rows of a product data sheet for the current product number and the
' logistics stage. It first clears T730 and its work table TW730. It then reads each input sheet
' in turn: product composition weights, processing and assembly (through 計算Table_7), site
' consumables, site emissions, logistics condition blocks, other logistics data, use, disposal and
' recycling. Each source record becomes one TW730 row, and the shared counter T730_Seq_NO advances
' after every record read. Finally TW730 is merged into T730: ordinary rows are summed per group
' and the four condition items are copied one by one. T730 is then written out tab-separated.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports BRIMEFEN.General
Imports BRIMEFEN.Input.General
Imports BRIMEFEN.Kakusyu
Imports ADODB
Imports Microsoft.Office.Interop

Partial Public Class C06_ラベル作成用データ計算

    ''' <summary>
    ''' Depends on Product_Data.Gai_No, Keijou_NO_Butsuryu and Jouken_NO being set before the call.
    ''' They are concatenated into the WHERE clauses as bare, unquoted literals compared with the NO
    ''' columns.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成() As Integer
        Dim kmRs1 As ADODB.Recordset
        Dim kmRs2 As ADODB.Recordset
        ' Position (1 to 5) of the current record within a five-row block in the logistics
        ' condition loop; unused elsewhere.
        Dim w_record_count As Short
        Dim sql As String
        Dim strWK As String
        Dim CsvDataBuff As String
        ' Holds the result of C06_KMST.GetName: either Nothing or an array whose index 0 is read
        ' as the Japanese name and index 1 as the English name.
        Dim 種類() As String
        Dim 項目 As String
        Dim 区分 As String
        Dim キー As String

        処理経過表示更新("T730_製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成")
        ' Both tables are emptied so a rerun starts clean. Leftover TW730 rows would otherwise be
        ' summed into the new T730 rows by the final GROUP BY.
        Table計算.Table_Data_Delete("T730_製品ﾃﾞｰﾀｼｰﾄ_物流")
        Table計算.Table_Data_Delete("TW730_製品ﾃﾞｰﾀｼｰﾄ_物流")
        'シーケンスNoを初期化
        T730_Seq_NO = 1

        '組成から物質量・負荷量以外の量を取得
        sql = " SELECT "
        ' Sums weight per 区分 and item key across every product sheet of this product and stage.
        ' Weight rows are matched to items through the sheet name number and through シーケンスNO =
        ' 製品DS項目NO.
        sql = sql & " TT_製品用シート_製品DS項目.区分, "
        sql = sql & " TT_製品用シート_製品DS項目.製品DS項目キー, "
        sql = sql & " Sum(TT_製品用シート_重量.重量)"
        sql = sql & " From "
        sql = sql & " TT_製品用シート,TT_製品用シート_製品DS項目,TT_製品用シート_重量"
        sql = sql & " Where "
        sql = sql & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        sql = sql & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        sql = sql & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        sql = sql & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
        sql = sql & " GROUP BY "
        sql = sql & " TT_製品用シート_製品DS項目.区分, "
        sql = sql & " TT_製品用シート_製品DS項目.製品DS項目キー"
        sql = sql & " ORDER BY "
        ' Groups come out in the order of the シーケンスNO that Access's First picks from each group,
        ' so rows follow the item order of the input sheets.
        sql = sql & " First(TT_製品用シート_製品DS項目.シーケンスNO)"
        kmRs1 = New ADODB.Recordset
        kmRs1.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
        ' Column list shared by every INSERT into TW730 below. Each SELECT that follows must
        ' supply values in this exact order: product no, means JP/EN, item JP/EN, quantity, empty
        ' description, 区分, key, sequence number.
        CsvDataBuff = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"
        Do While kmRs1.EOF = False                                      'レコードがある場合繰り返し
            種類 = C06_KMST.GetName(CInt(Null_Check(kmRs1.Fields(0))), Null_Check(kmRs1.Fields(1)))
            ' When GetName finds no name for the 区分/key pair, the row is still inserted with empty
            ' item names rather than skipped.
            If IsNothing(種類) = False Then
                項目 = 種類(0)
                strWK = 種類(1)
            Else
                項目 = ""
                strWK = ""
            End If
            区分 = "消費"
            ' Every composition row gets the means '消費'. Its English name is read from TM_データ区分
            ' and falls back to "Consumption" when that table has no such row.
            sql = " SELECT データ区分英語  From TM_データ区分 WHERE データ区分 = '消費'"
            kmRs2 = New ADODB.Recordset
            kmRs2.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
            If kmRs2.RecordCount <> 0 Then
                キー = Null_Check(kmRs2.Fields(0))
            Else
                キー = "Consumption"
            End If
            kmRs2.Close()
            ' Despite the variable names, 区分 and キー fill the 手段 (means) columns. The record's own
            ' 区分 and key go into the last two columns.
            sql = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & CsvDataBuff & " )"
            ' A group whose weights are all Null sums to Null, which Null_Check turns into an
            ' empty string. 0 is written instead so the INSERT still has a numeric literal.
            If Null_Check(kmRs1.Fields(2)) = "" Then
                sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(キー, "'", "''") & "','" & Replace(項目, "'", "''") & "','" & Replace(strWK, "'", "''") & "',0,'',"
                sql = sql & Null_Check(kmRs1.Fields(0)) & ",'" & Replace(Null_Check(kmRs1.Fields(1)), "'", "''") & "',"
                sql = sql & T730_Seq_NO
            Else
                sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(キー, "'", "''") & "','" & Replace(項目, "'", "''") & "','" & Replace(strWK, "'", "''") & "'," & Null_Check(kmRs1.Fields(2)) & ",'',"
                sql = sql & Null_Check(kmRs1.Fields(0)) & ",'" & Replace(Null_Check(kmRs1.Fields(1)), "'", "''") & "',"
                sql = sql & T730_Seq_NO
            End If
            EcoMDB.Conect.Execute(sql)
            'データを取り込む
            kmRs1.MoveNext()                                                       'レコード移動
            ' The counter advances once per source record, so TW730 rows keep the query's order.
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        kmRs1.Close()                                                          'レコードセットオブジェクトを閉じます

        '加工、組立データをセット
        処理経過表示更新("加工、組立データをセット")
        ' Processing and assembly rows are added to the same work table with the same column list
        ' and stage. The routine receives the current counter and returns the number this method
        ' continues numbering from.
        T730_Seq_NO = 計算Table_7.T7XX_Kakou_Kumi_Table_Create("TW730_製品ﾃﾞｰﾀｼｰﾄ_物流", CsvDataBuff, Keijou_NO_Butsuryu, T730_Seq_NO)

        sql = "SELECT "
        ' Site consumables: 台 is summed per consumable category and 区分/key. Field 0/1 (category
        ' JP/EN) become the means, fields 2/3 identify the item, and field 4 is the quantity.
        sql = sql & " TM_サイト消耗品分類.サイト消耗品分類, "
        sql = sql & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        sql = sql & " TT_サイト用シート_サイト消耗品.区分, "
        sql = sql & " TT_サイト用シート_サイト消耗品.名称項目キー, "
        sql = sql & " Sum(TT_サイト用シート_サイト消耗品.台)"
        sql = sql & " From "
        sql = sql & " TT_サイト用シート,TT_サイト用シート_サイト消耗品,TM_サイト消耗品分類"
        sql = sql & " Where "
        sql = sql & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        sql = sql & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
        sql = sql & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO"
        sql = sql & " GROUP BY "
        sql = sql & " TM_サイト消耗品分類.サイト消耗品分類, "
        sql = sql & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        sql = sql & " TT_サイト用シート_サイト消耗品.区分, "
        sql = sql & " TT_サイト用シート_サイト消耗品.名称項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " First(TT_サイト用シート_サイト消耗品.行番号)"
        kmRs1 = New ADODB.Recordset
        kmRs1.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
        CsvDataBuff = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

        Do While kmRs1.EOF = False                                      'レコードがある場合繰り返し
            種類 = C06_KMST.GetName(CInt(Null_Check(kmRs1.Fields(2))), Null_Check(kmRs1.Fields(3)))
            If IsNothing(種類) = False Then
                項目 = 種類(0)
                strWK = 種類(1)
            Else
                項目 = ""
                strWK = ""
            End If

            区分 = Null_Check(kmRs1.Fields(0))
            キー = Null_Check(kmRs1.Fields(1))
            sql = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & CsvDataBuff & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(キー, "'", "''") & "','" & Replace(項目, "'", "''") & "','" & Replace(strWK, "'", "''") & "'," & Null_Check(kmRs1.Fields(4)) & ",'',"
            sql = sql & Null_Check(kmRs1.Fields(2)) & ",'" & Replace(Null_Check(kmRs1.Fields(3)), "'", "''") & "',"
            sql = sql & T730_Seq_NO
            EcoMDB.Conect.Execute(sql)
            'データを取り込む
            kmRs1.MoveNext()                                                       'レコード移動
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        kmRs1.Close()                                                          'レコードセットオブジェクトを閉じます

        'サイト排出物処理用
        処理経過表示更新("サイト排出物用入力データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")
        sql = " SELECT "
        ' Site emissions follow the same shape as the consumables query: category as means, 区分/key
        ' as item, summed 台 as quantity.
        sql = sql & " TM_サイト排出物分類.サイト排出物分類, "
        sql = sql & " TM_サイト排出物分類.サイト排出物分類英語, "
        sql = sql & " TT_サイト用シート_サイト排出物.区分, "
        sql = sql & " TT_サイト用シート_サイト排出物.名称項目キー, "
        sql = sql & " Sum(TT_サイト用シート_サイト排出物.台)"
        sql = sql & " From "
        sql = sql & " TT_サイト用シート,TT_サイト用シート_サイト排出物,TM_サイト排出物分類"
        sql = sql & " Where "
        sql = sql & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        sql = sql & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
        sql = sql & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO"
        sql = sql & " GROUP BY "
        sql = sql & " TM_サイト排出物分類.サイト排出物分類, "
        sql = sql & " TM_サイト排出物分類.サイト排出物分類英語, "
        sql = sql & " TT_サイト用シート_サイト排出物.区分, "
        sql = sql & " TT_サイト用シート_サイト排出物.名称項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " First(TT_サイト用シート_サイト排出物.行番号)"
        kmRs1 = New ADODB.Recordset
        kmRs1.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
        CsvDataBuff = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

        Do While kmRs1.EOF = False                                      'レコードがある場合繰り返し
            種類 = C06_KMST.GetName(CInt(Null_Check(kmRs1.Fields(2))), Null_Check(kmRs1.Fields(3)))
            If IsNothing(種類) = False Then
                項目 = 種類(0)
                strWK = 種類(1)
            Else
                項目 = ""
                strWK = ""
            End If


            区分 = Null_Check(kmRs1.Fields(0))
            キー = Null_Check(kmRs1.Fields(1))

            sql = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & CsvDataBuff & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(キー, "'", "''") & "','" & Replace(項目, "'", "''") & "','" & Replace(strWK, "'", "''") & "'," & Null_Check(kmRs1.Fields(4)) & ",'',"
            sql = sql & Null_Check(kmRs1.Fields(2)) & ",'" & Replace(Null_Check(kmRs1.Fields(3)), "'", "''") & "',"
            sql = sql & T730_Seq_NO
            EcoMDB.Conect.Execute(sql)
            'データを取り込む
            kmRs1.MoveNext()                                                       'レコード移動
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        kmRs1.Close()                                                          'レコードセットオブジェクトを閉じます

        '物流処理
        処理経過表示更新("物流データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")

        '物流処理
        sql = " SELECT "
        ' Condition rows are read one by one, without aggregation, for data category Jouken_NO
        ' only. They are ordered by sheet and row number so that each sheet's rows arrive as
        ' consecutive blocks.
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_物流シート_物流データ.区分, "
        sql = sql & " TT_物流シート_物流データ.名称項目キー, "
        sql = sql & " TT_物流シート_物流データ.量, "
        sql = sql & " TT_物流シート_物流データ.データ区分NO"
        sql = sql & " From "
        sql = sql & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        sql = sql & " Where "
        sql = sql & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        sql = sql & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_物流シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        sql = sql & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        sql = sql & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
        sql = sql & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"

        kmRs1 = New ADODB.Recordset
        kmRs1.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
        CsvDataBuff = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"
        ' Records are taken in blocks of five. Record 1 of a block only sets the means names.
        ' Records 2 to 5 are inserted with item names from TM_ステージ物流条件 where 条件NO equals their
        ' position. For example, with 10 records, records 1 and 6 set the means and records 2-5
        ' and 7-10 use 条件NO 2, 3, 4, 5.
        w_record_count = 1
        Do While kmRs1.EOF = False                                      'レコードがある場合繰り返し
            ' The counter is never reset between sheets. Each sheet's condition rows therefore
            ' have to come in complete blocks of five, or later rows get the wrong item names.
            If w_record_count = 1 Then
                種類 = C06_KMST.GetName(CInt(Null_Check(kmRs1.Fields(2))), Null_Check(kmRs1.Fields(3)))
                If IsNothing(種類) = False Then
                    区分 = 種類(0)
                    キー = 種類(1)
                Else
                    区分 = ""
                    キー = ""
                End If
            Else
                ' w_record_count is 2 to 5 here, so only those four 条件NO values are looked up.
                sql = "SELECT  名称単位,名称単位英語 From TM_ステージ物流条件 WHERE 条件NO = " & w_record_count
                kmRs2 = New ADODB.Recordset
                kmRs2.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
                項目 = Null_Check(kmRs2.Fields(0))
                strWK = Null_Check(kmRs2.Fields(1))
                kmRs2.Close()
            End If
            ' The block's first record writes no row, but T730_Seq_NO still advances below. For
            ' example, a block read at seq 10 to 14 yields rows numbered 11 to 14.
            If w_record_count <> 1 Then
                sql = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & CsvDataBuff & " )"
                ' A missing quantity is written as 0 so the numeric column gets a valid literal.
                sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(キー, "'", "''") & "','" & Replace(項目, "'", "''") & "','" & Replace(strWK, "'", "''") & "'," & IIf(Null_Check(kmRs1.Fields(4)) = "", "0", Null_Check(kmRs1.Fields(4))) & ",'',"
                sql = sql & Null_Check(kmRs1.Fields(2)) & ",'" & Replace(Null_Check(kmRs1.Fields(3)), "'", "''") & "',"
                sql = sql & T730_Seq_NO
                EcoMDB.Conect.Execute(sql)
            End If
            'データを取り込む
            If w_record_count = 5 Then
                ' After the fifth record the cycle restarts, so the next record starts a new block
                ' and supplies new means names.
                w_record_count = 1
            Else
                w_record_count = w_record_count + 1
            End If
            kmRs1.MoveNext()                                                       'レコード移動
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        kmRs1.Close()                                                          'レコードセットオブジェクトを閉じます

        処理経過表示更新("データ区分が「条件」でないデータ作成")
        sql = " SELECT "
        ' All logistics data outside the condition category is summed per data category and
        ' 区分/key. The category names become the means, as in the site sections.
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_物流シート_物流データ.区分, "
        sql = sql & " TT_物流シート_物流データ.名称項目キー, "
        sql = sql & " Sum(TT_物流シート_物流データ.量)"
        sql = sql & " From "
        sql = sql & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        sql = sql & " Where"
        sql = sql & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        sql = sql & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        sql = sql & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_物流シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        ' Complements the Jouken_NO filter of the previous query, so each logistics data row is
        ' read by exactly one of the two queries.
        sql = sql & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO
        sql = sql & " GROUP BY "
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_物流シート_物流データ.区分, "
        sql = sql & " TT_物流シート_物流データ.名称項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " First(TT_物流シート_物流データ.行番号)"
        kmRs1 = New ADODB.Recordset
        kmRs1.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
        CsvDataBuff = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"
        Do While kmRs1.EOF = False                                      'レコードがある場合繰り返し
            種類 = C06_KMST.GetName(CInt(Null_Check(kmRs1.Fields(2))), Null_Check(kmRs1.Fields(3)))
            If IsNothing(種類) = False Then
                項目 = 種類(0)
                strWK = 種類(1)
            Else
                項目 = ""
                strWK = ""
            End If


            区分 = Null_Check(kmRs1.Fields(0))
            キー = Null_Check(kmRs1.Fields(1))

            sql = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & CsvDataBuff & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(キー, "'", "''") & "','" & Replace(項目, "'", "''") & "','" & Replace(strWK, "'", "''") & "'," & Null_Check(kmRs1.Fields(4)) & ",'',"
            sql = sql & Null_Check(kmRs1.Fields(2)) & ",'" & Replace(Null_Check(kmRs1.Fields(3)), "'", "''") & "',"
            sql = sql & T730_Seq_NO
            EcoMDB.Conect.Execute(sql)
            'データを取り込む
            kmRs1.MoveNext()                                                       'レコード移動
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        kmRs1.Close()                                                          'レコードセットオブジェクトを閉じます

        '使用
        処理経過表示更新("使用データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")
        sql = " SELECT "
        ' Use data is summed per data category and 区分/key. 製品分類NO is also grouped, but the WHERE
        ' clause already fixes it to one value.
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_使用シート_使用データ.区分, "
        sql = sql & " TT_使用シート_使用データ.名称項目キー, "
        sql = sql & " Sum(TT_使用シート_使用データ.量)"
        sql = sql & " From "
        sql = sql & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
        sql = sql & " Where "
        sql = sql & " TT_使用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_使用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        sql = sql & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
        sql = sql & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO"
        sql = sql & " GROUP BY "
        sql = sql & " TT_使用シート.製品分類NO, "
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_使用シート_使用データ.区分, "
        sql = sql & " TT_使用シート_使用データ.名称項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " First(TT_使用シート_使用データ.行番号)"

        kmRs1 = New ADODB.Recordset
        kmRs1.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
        CsvDataBuff = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"
        Do While kmRs1.EOF = False                                      'レコードがある場合繰り返し
            種類 = C06_KMST.GetName(CInt(Null_Check(kmRs1.Fields(2))), Null_Check(kmRs1.Fields(3)))
            If IsNothing(種類) = False Then
                項目 = 種類(0)
                strWK = 種類(1)
            Else
                項目 = ""
                strWK = ""
            End If

            区分 = Null_Check(kmRs1.Fields(0))
            キー = Null_Check(kmRs1.Fields(1))

            sql = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & CsvDataBuff & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(キー, "'", "''") & "','" & Replace(項目, "'", "''") & "','" & Replace(strWK, "'", "''") & "'," & Null_Check(kmRs1.Fields(4)) & ",'',"
            sql = sql & Null_Check(kmRs1.Fields(2)) & ",'" & Replace(Null_Check(kmRs1.Fields(3)), "'", "''") & "',"
            sql = sql & T730_Seq_NO
            EcoMDB.Conect.Execute(sql)
            'データを取り込む
            kmRs1.MoveNext()                                                       'レコード移動
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        kmRs1.Close()                                                          'レコードセットオブジェクトを閉じます
        '廃棄
        処理経過表示更新("廃棄データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")
        sql = " SELECT "
        ' Disposal data is aggregated exactly like the use data.
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_廃棄シート_廃棄データ.区分, "
        sql = sql & " TT_廃棄シート_廃棄データ.名称項目キー, "
        sql = sql & " Sum(TT_廃棄シート_廃棄データ.量)"
        sql = sql & " From "
        sql = sql & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
        sql = sql & " Where "
        sql = sql & " TT_廃棄シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        sql = sql & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        sql = sql & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO"
        sql = sql & " GROUP BY "
        sql = sql & " TT_廃棄シート.製品分類NO, "
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_廃棄シート_廃棄データ.区分, "
        sql = sql & " TT_廃棄シート_廃棄データ.名称項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " First(TT_廃棄シート_廃棄データ.行番号)"

        kmRs1 = New ADODB.Recordset
        kmRs1.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
        CsvDataBuff = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"
        Do While kmRs1.EOF = False                                      'レコードがある場合繰り返し
            種類 = C06_KMST.GetName(CInt(Null_Check(kmRs1.Fields(2))), Null_Check(kmRs1.Fields(3)))
            If IsNothing(種類) = False Then
                項目 = 種類(0)
                strWK = 種類(1)
            Else
                項目 = ""
                strWK = ""
            End If

            区分 = Null_Check(kmRs1.Fields(0))
            キー = Null_Check(kmRs1.Fields(1))

            sql = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & CsvDataBuff & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(キー, "'", "''") & "','" & Replace(項目, "'", "''") & "','" & Replace(strWK, "'", "''") & "'," & Null_Check(kmRs1.Fields(4)) & ",'',"
            sql = sql & Null_Check(kmRs1.Fields(2)) & ",'" & Replace(Null_Check(kmRs1.Fields(3)), "'", "''") & "',"
            sql = sql & T730_Seq_NO
            EcoMDB.Conect.Execute(sql)
            'データを取り込む
            kmRs1.MoveNext()                                                       'レコード移動
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        kmRs1.Close()                                                          'レコードセットオブジェクトを閉じます
        'リサイクル
        処理経過表示更新("リサイクルデータよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")
        sql = " SELECT "
        ' Recycling data is aggregated exactly like the use and disposal data.
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_リサイクルシート_リサイクルデータ.区分, "
        sql = sql & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
        sql = sql & " SUM(TT_リサイクルシート_リサイクルデータ.量)"
        sql = sql & " FROM "
        sql = sql & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
        sql = sql & " WHERE "
        sql = sql & " TT_リサイクルシート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        sql = sql & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
        sql = sql & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO"
        sql = sql & " GROUP BY "
        sql = sql & " TT_リサイクルシート.製品分類NO, "
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_リサイクルシート_リサイクルデータ.区分, "
        sql = sql & " TT_リサイクルシート_リサイクルデータ.名称項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"


        kmRs1 = New ADODB.Recordset
        kmRs1.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)            'レコードセットオブジェクトを開きます
        CsvDataBuff = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"
        Do While kmRs1.EOF = False                                      'レコードがある場合繰り返し
            種類 = C06_KMST.GetName(CInt(Null_Check(kmRs1.Fields(2))), Null_Check(kmRs1.Fields(3)))
            If IsNothing(種類) = False Then
                項目 = 種類(0)
                strWK = 種類(1)
            Else
                項目 = ""
                strWK = ""
            End If
            区分 = Null_Check(kmRs1.Fields(0))
            キー = Null_Check(kmRs1.Fields(1))

            sql = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & CsvDataBuff & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(キー, "'", "''") & "','" & Replace(項目, "'", "''") & "','" & Replace(strWK, "'", "''") & "'," & Null_Check(kmRs1.Fields(4)) & ",'',"
            sql = sql & Null_Check(kmRs1.Fields(2)) & ",'" & Replace(Null_Check(kmRs1.Fields(3)), "'", "''") & "',"
            sql = sql & T730_Seq_NO
            EcoMDB.Conect.Execute(sql)
            'データを取り込む
            kmRs1.MoveNext()                                                       'レコード移動
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        kmRs1.Close()                                                          'レコードセットオブジェクトを閉じます

        ' Merges the work table into T730 for everything except the four condition items. Rows
        ' with equal product, means, item names, description, 区分 and key become one row with
        ' summed quantity and the group's First(シーケンスNO). For example, rows with 量 2 at seq 5 and
        ' 量 3 at seq 9 collapse to one row with 量 5.
        sql = " INSERT INTO "
        sql = sql & " T730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,シーケンスNO )"
        sql = sql & " SELECT "
        sql = sql & " 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,Sum(量),説明,First(シーケンスNO)"
        sql = sql & " From TW730_製品ﾃﾞｰﾀｼｰﾄ_物流"
        ' 区分 and キー are grouped but not output, so two rows with identical names but different
        ' keys stay separate in T730.
        sql = sql & " GROUP BY 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,説明,区分,キー"
        sql = sql & " HAVING "
        ' The HAVING filter keeps these four condition item names out of the summed insert; the
        ' next INSERT handles them.
        sql = sql & " 設定項目日本語 <> '質量(kg)' And "
        sql = sql & " 設定項目日本語 <> '距離(km)' And "
        sql = sql & " 設定項目日本語 <> '積載率(%w)' And "
        sql = sql & " 設定項目日本語 <> '負荷(kg･km)' "
        sql = sql & " ORDER BY First(シーケンスNO)"
        EcoMDB.Conect.Execute(sql)

        ' Condition rows are copied unsummed, each with its own sequence number. Every five-row
        ' logistics block therefore stays as separate rows in T730.
        sql = " INSERT INTO "
        sql = sql & " T730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,シーケンスNO )"
        sql = sql & " SELECT "
        sql = sql & " 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,シーケンスNO"
        sql = sql & " From TW730_製品ﾃﾞｰﾀｼｰﾄ_物流"
        sql = sql & " WHERE "
        sql = sql & " 設定項目日本語 = '質量(kg)' Or "
        sql = sql & " 設定項目日本語 = '距離(km)' Or "
        sql = sql & " 設定項目日本語 = '積載率(%w)' Or "
        sql = sql & " 設定項目日本語 = '負荷(kg･km)' "
        sql = sql & " ORDER BY "
        sql = sql & " シーケンスNO"
        EcoMDB.Conect.Execute(sql)
        ' The output column list leaves out 区分, キー and シーケンスNO. The ORDER BY clauses in the
        ' INSERTs do not fix the stored row order, so シーケンスNO is the value that carries the
        ' intended order into the output call.
        CsvDataBuff = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明"
        ' Writes T730 with a tab separator. "T730" and "シーケンスNO" are passed as the last two
        ' arguments of File_Output.
        Table計算.File_Output("T730_製品ﾃﾞｰﾀｼｰﾄ_物流", CsvDataBuff, ControlChars.Tab, "T730", "シーケンスNO")

    End Function

End Class
