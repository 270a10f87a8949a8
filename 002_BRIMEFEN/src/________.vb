' Builds the logistics-stage product data sheet for the current product. It empties
' T730_製品ﾃﾞｰﾀｼｰﾄ_物流 and its work table TW730_製品ﾃﾞｰﾀｼｰﾄ_物流, then fills the work table section by
' section: product-sheet weights, processing and assembly data, site consumables, site emissions,
' logistics, usage, disposal and recycling. Each section filters by Product_Data.Prod_No and
' Keijou_NO_Butsuryu, names each row through C07_KMST.GetName on its 区分 and key, and stamps it
' with the shared counter T730_Seq_NO. The counter is reset once at the start and only grows, so
' it records the order in which the sections ran. At the end the work table is folded into T730
' and written to a tab-separated file.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class C07_解析用データ計算

    ''' <summary>
    ''' Always returns 0. There is no error handling, so a failed query or INSERT surfaces as an
    ''' ADODB exception and leaves the work table partly filled.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成() As Integer

        ' English label of the row's category; in the consumption and site sections it is written
        ' into the 手段英語 slot.
        Dim 名称単位英語 As String
        ' Position 1 to 5 within a repeating group of logistics condition rows. Position 1 marks
        ' the heading row, and positions 2 to 5 are used directly as the 条件NO looked up in
        ' TM_ステージ物流条件.
        Dim KISYU As Short
        Dim SQL As String
        Dim RS As ADODB.Recordset
        Dim RECKO As ADODB.Recordset
        Dim FIELD As String
        Dim 手段日本語 As String
        Dim 手段英語 As String
        Dim 設定項目日本語 As String
        Dim 設定項目英語 As String
        ' Result of C07_KMST.GetName: elements 0 and 1 are read as the two names, and Nothing
        ' means the 区分/key pair has no master entry.
        Dim KANMASRET() As String
        Dim 説明 As String

        処理経過表示更新("T730_製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成")
        ' Both tables are emptied first so that rows from an earlier run are not carried into T730
        ' by the final copy, which reads the whole work table without a product filter.
        Table計算.Table_Data_Delete("T730_製品ﾃﾞｰﾀｼｰﾄ_物流")
        Table計算.Table_Data_Delete("TW730_製品ﾃﾞｰﾀｼｰﾄ_物流")

        'シーケンスNO初期設定
        T730_Seq_NO = 1

        ' ------------------------------------------------------------
        ' 製品用データシートより消費データをTW730_製品ﾃﾞｰﾀｼｰﾄ_物流に転記
        ' ------------------------------------------------------------

        SQL = " SELECT "
        ' Sums the weights of every product-sheet DS item for this product and stage, one row per
        ' 区分 and 製品DS項目キー. The weight table joins on its 製品DS項目NO matching the item's シーケンスNO, and
        ' First(シーケンスNO) keeps groups in the order their first item appears.
        SQL = SQL & " TT_製品用シート_製品DS項目.区分, "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目キー, "
        SQL = SQL & " Sum(TT_製品用シート_重量.重量)"
        SQL = SQL & " From "
        SQL = SQL & " TT_製品用シート,TT_製品用シート_製品DS項目,TT_製品用シート_重量"
        SQL = SQL & " Where "
        SQL = SQL & " TT_製品用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL = SQL & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        SQL = SQL & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        SQL = SQL & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_製品用シート_製品DS項目.区分, "
        SQL = SQL & " TT_製品用シート_製品DS項目.製品DS項目キー"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_製品用シート_製品DS項目.シーケンスNO)"


        RS = New ADODB.Recordset
        ' ADODB constants used for every query here: 1 is a keyset cursor, 3 is optimistic locking
        ' and 1 is command text. The keyset cursor is what lets RecordCount below return a real
        ' count.
        RS.Open(SQL, EcoMDB.Conect, 1, 3, 1)
        ' Column list shared by every INSERT into the work table. Values bind by position, so the
        ' slot a variable occupies, not the variable's name, decides its target column.
        FIELD = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until RS.EOF

            '"計算マスタデータ" を検索
            KANMASRET = C07_KMST.GetName(Null_Check(RS.Fields(0)), Null_Check(RS.Fields(1)))

            ' An unknown 区分/key pair leaves both names empty instead of keeping the previous row's
            ' names.
            If Not IsNothing(KANMASRET) Then
                手段日本語 = KANMASRET(0)
                設定項目日本語 = KANMASRET(1)
            Else
                手段日本語 = ""
                設定項目日本語 = ""
            End If

            '説明
            説明 = "消費"

            'TM_データ区分より英語表記取得
            SQL = " SELECT データ区分英語  From TM_データ区分 WHERE データ区分 = '消費'"
            ' The same TM_データ区分 lookup for '消費' runs once per row and returns the same value each
            ' time. If the master has no '消費' row, the fixed text "Consumption" is used.
            RECKO = New ADODB.Recordset
            RECKO.Open(SQL, EcoMDB.Conect, 1, 3, 1)
            If RECKO.RecordCount = 0 Then
                名称単位英語 = "Consumption"
            Else
                名称単位英語 = Null_Check(RECKO.Fields(0))
            End If
            RECKO.Close()

            'TW730_製品ﾃﾞｰﾀｼｰﾄ_物流にデータ格納
            SQL = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & FIELD & " )"
            ' An empty weight total is written as 0, so the numeric 量 slot never receives an empty
            ' literal that would make the INSERT invalid.
            If Null_Check(RS.Fields(2)) = "" Then
                ' Slot mapping for this section: "消費" goes to 手段日本語 and its English to 手段英語, the
                ' master's two names go to 設定項目日本語 and 設定項目英語, the weight goes to 量, and 説明 stays
                ' empty. 区分 is written unquoted as a number, while the key is quoted with any
                ' single quotes doubled.
                SQL = SQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(説明, "'", "''") & "','" & Replace(名称単位英語, "'", "''") & "','" & Replace(手段日本語, "'", "''") & "','" & Replace(設定項目日本語, "'", "''") & "',0,''," & Null_Check(RS.Fields(0)) & ",'" & Replace(Null_Check(RS.Fields(1)), "'", "''") & "'," & T730_Seq_NO
            Else
                SQL = SQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(説明, "'", "''") & "','" & Replace(名称単位英語, "'", "''") & "','" & Replace(手段日本語, "'", "''") & "','" & Replace(設定項目日本語, "'", "''") & "'," & Null_Check(RS.Fields(2)) & ",''," & Null_Check(RS.Fields(0)) & ",'" & Replace(Null_Check(RS.Fields(1)), "'", "''") & "'," & T730_Seq_NO
            End If
            EcoMDB.Conect.Execute(SQL)
            ' The counter advances once per source row, so every inserted row in this section gets
            ' its own シーケンスNO.
            RS.MoveNext()
            'シーケンスNO加算
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        RS.Close()

        ' ------------------------------------------------------------
        ' 加工、組立データ よりTW730_製品ﾃﾞｰﾀｼｰﾄ_物流転データ作成
        ' ------------------------------------------------------------

        処理経過表示更新("加工、組立データをセット")

        ' Processing and assembly rows are appended by 計算Table_7 to the same work table with the
        ' same column list, starting from the current counter. Its return value replaces the
        ' counter, so if it returns 9, the first site-consumable row is numbered 9.
        T730_Seq_NO = 計算Table_7.T7XX_Kakou_Kumi_Table_Create("TW730_製品ﾃﾞｰﾀｼｰﾄ_物流", FIELD, Keijou_NO_Butsuryu, T730_Seq_NO)

        'サイト消耗品よりTW730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成

        SQL = "SELECT "
        ' Totals 台 per site-consumable category, English category name, 区分 and 名称項目キー for this
        ' product and stage, ordered by each group's first 行番号 on the site sheet.
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー, "
        SQL = SQL & " Sum(TT_サイト用シート_サイト消耗品.台)"
        SQL = SQL & " From "
        SQL = SQL & " TT_サイト用シート,TT_サイト用シート_サイト消耗品,TM_サイト消耗品分類"
        SQL = SQL & " Where "
        SQL = SQL & " TT_サイト用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL = SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        SQL = SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類, "
        SQL = SQL & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.区分, "
        SQL = SQL & " TT_サイト用シート_サイト消耗品.名称項目キー"
        SQL = SQL & " ORDER BY  First(TT_サイト用シート_サイト消耗品.行番号)"
        RS = New ADODB.Recordset
        RS.Open(SQL, EcoMDB.Conect, 1, 3, 1)
        FIELD = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until RS.EOF
            '"計算マスタデータ" を検索
            KANMASRET = C07_KMST.GetName(Null_Check(RS.Fields(2)), Null_Check(RS.Fields(3)))

            ' As in the consumption section, a missing master entry blanks both names.
            If Not IsNothing(KANMASRET) Then
                'それぞれ取得
                手段日本語 = KANMASRET(0)
                設定項目日本語 = KANMASRET(1)
            Else
                手段日本語 = ""
                設定項目日本語 = ""
            End If

            説明 = Null_Check(RS.Fields(0))
            名称単位英語 = Null_Check(RS.Fields(1))

            SQL = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & FIELD & " )"


            ' Here the category name and its English form fill the 手段 slots and the master names
            ' fill the 設定項目 slots. IIf turns an empty 台 total into "0"; IIf evaluates both
            ' branches, which is harmless because each is a plain string.
            SQL = SQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(説明, "'", "''") & "','" & Replace(名称単位英語, "'", "''") & "','" & Replace(手段日本語, "'", "''") & "','" & Replace(設定項目日本語, "'", "''") & "'," & IIf(Null_Check(RS.Fields(4)) = "", "0", Null_Check(RS.Fields(4))) & ",''," & Null_Check(RS.Fields(2)) & ",'" & Replace(Null_Check(RS.Fields(3)), "'", "''") & "'," & T730_Seq_NO


            EcoMDB.Conect.Execute(SQL)
            RS.MoveNext()
            'シーケンスNO加算
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        RS.Close()
        ' ------------------------------------------------------------
        ' サイト排出物用入力データよりTW730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成
        ' ------------------------------------------------------------
        処理経過表示更新("サイト排出物用入力データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")

        SQL = " SELECT "
        ' Same aggregation as the site-consumable section, but over the site emissions table and
        ' its category master, so emission rows are numbered after the consumable rows.
        SQL = SQL & " TM_サイト排出物分類.サイト排出物分類, "
        SQL = SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
        SQL = SQL & " TT_サイト用シート_サイト排出物.区分, "
        SQL = SQL & " TT_サイト用シート_サイト排出物.名称項目キー, "
        SQL = SQL & " Sum(TT_サイト用シート_サイト排出物.台)"
        SQL = SQL & " From "
        SQL = SQL & " TT_サイト用シート,TT_サイト用シート_サイト排出物,TM_サイト排出物分類"
        SQL = SQL & " Where "
        SQL = SQL & " TT_サイト用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL = SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        SQL = SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
        SQL = SQL & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TM_サイト排出物分類.サイト排出物分類, "
        SQL = SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
        SQL = SQL & " TT_サイト用シート_サイト排出物.区分, "
        SQL = SQL & " TT_サイト用シート_サイト排出物.名称項目キー"
        SQL = SQL & " ORDER BY  First(TT_サイト用シート_サイト排出物.行番号)"
        RS = New ADODB.Recordset
        RS.Open(SQL, EcoMDB.Conect, 1, 3, 1)
        FIELD = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until RS.EOF

            '"計算マスタデータ" を検索
            KANMASRET = C07_KMST.GetName(Null_Check(RS.Fields(2)), Null_Check(RS.Fields(3)))

            If Not IsNothing(KANMASRET) Then
                'それぞれ取得
                手段日本語 = KANMASRET(0)
                設定項目日本語 = KANMASRET(1)
            Else
                手段日本語 = ""
                設定項目日本語 = ""
            End If


            説明 = Null_Check(RS.Fields(0))

            名称単位英語 = Null_Check(RS.Fields(1))

            SQL = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & FIELD & " )"
            ' Slot mapping matches the site-consumable insert, including the 0 substitution for an
            ' empty total.
            SQL = SQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(説明, "'", "''") & "','" & Replace(名称単位英語, "'", "''") & "','" & Replace(手段日本語, "'", "''") & "','" & Replace(設定項目日本語, "'", "''") & "'," & IIf(Null_Check(RS.Fields(4)) = "", "0", Null_Check(RS.Fields(4))) & ",''," & Null_Check(RS.Fields(2)) & ",'" & Replace(Null_Check(RS.Fields(3)), "'", "''") & "'," & T730_Seq_NO
            EcoMDB.Conect.Execute(SQL)

            RS.MoveNext()
            'シーケンスNO加算
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        RS.Close()


        ' ------------------------------------------------------------
        ' 物流データ よりTW730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成
        ' ------------------------------------------------------------
        処理経過表示更新("物流データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")

        ' Reads only condition-type logistics rows (データ区分NO equal to Jouken_NO), ungrouped and
        ' ordered by sheet and row number. The KISYU cycle below depends on exactly this order.
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_物流シート_物流データ.区分, "
        SQL = SQL & " TT_物流シート_物流データ.名称項目キー, "
        SQL = SQL & " TT_物流シート_物流データ.量, "
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO"
        SQL = SQL & " From "
        SQL = SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        SQL = SQL & " Where "
        SQL = SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        SQL = SQL & " TT_物流シート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
        SQL = SQL & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"
        RS = New ADODB.Recordset
        RS.Open(SQL, EcoMDB.Conect, 1, 3, 1)

        FIELD = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"
        ' Starting at 1 makes the first row read a group heading.
        KISYU = 1

        Do Until RS.EOF
            ' Each group is five consecutive rows. The heading row (KISYU 1) is never inserted; it
            ' only supplies, through GetName, the names held in 説明 and 設定項目英語. Rows 2 to 5 reuse
            ' those names. For ten rows r1 to r10, r1 and r6 are headings, and r2–r5 and r7–r10
            ' are inserted with 条件NO 2–5.
            If KISYU = 1 Then
                '"計算マスタデータ" を検索
                KANMASRET = C07_KMST.GetName(Null_Check(RS.Fields(2)), Null_Check(RS.Fields(3)))

                ' These two variables are not touched by rows 2 to 5, so the heading's names stay
                ' in force for the rest of its group.
                If Not IsNothing(KANMASRET) Then
                    説明 = KANMASRET(0)
                    設定項目英語 = KANMASRET(1)
                Else
                    説明 = ""
                    設定項目英語 = ""
                End If
            Else
                ' 条件NO equals the row's position in the group, so the second row of any group gets
                ' the labels of condition 2 regardless of its own key.
                SQL = "SELECT  名称単位,名称単位英語 From TM_ステージ物流条件 WHERE 条件NO = " & KISYU
                RECKO = New ADODB.Recordset
                RECKO.Open(SQL, EcoMDB.Conect, 1, 3, 1)
                手段日本語 = Null_Check(RECKO.Fields(0))
                手段英語 = Null_Check(RECKO.Fields(1))
                RECKO.Close()
            End If

            ' Heading rows are read for their names but produce no work-table row.
            If KISYU <> 1 Then
                'TW730_製品ﾃﾞｰﾀｼｰﾄ_物流にデータ格納
                SQL = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & FIELD & " )"
                ' The heading's names fill 手段日本語 and 手段英語, the condition's Japanese and English
                ' labels fill 設定項目日本語 and 設定項目英語, and 量 is the row's own unsummed value.
                SQL = SQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(説明, "'", "''") & "','" & Replace(設定項目英語, "'", "''") & "','" & Replace(手段日本語, "'", "''") & "','" & Replace(手段英語, "'", "''") & "'," & Null_Check(RS.Fields(4)) & ",''," & Null_Check(RS.Fields(2)) & ",'" & Replace(Null_Check(RS.Fields(3)), "'", "''") & "'," & T730_Seq_NO
                EcoMDB.Conect.Execute(SQL)
            End If

            '条件が最後の種類の場合は１に戻す
            If KISYU = 5 Then
                ' After the fifth row the cycle restarts, so the next row read is treated as a new
                ' heading.
                KISYU = 1
            Else
                KISYU = KISYU + 1
            End If
            ' The counter also advances on heading rows, so numbering skips one value per group;
            ' in the r1 to r10 example, the numbers for r1 and r6 are never used.
            RS.MoveNext()
            'シーケンスNO加算
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        RS.Close()

        'データ区分が「条件」でないデータ作成

        処理経過表示更新("データ区分が「条件」でないデータ作成")

        ' All other logistics data kinds, summed per data kind, 区分 and key, ordered by each
        ' group's first row.
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_物流シート_物流データ.区分, "
        SQL = SQL & " TT_物流シート_物流データ.名称項目キー, "
        SQL = SQL & " Sum(TT_物流シート_物流データ.量)"
        SQL = SQL & " From "
        SQL = SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        SQL = SQL & " Where"
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        SQL = SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        SQL = SQL & " TT_物流シート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        SQL = SQL & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_物流シート_物流データ.区分, "
        SQL = SQL & " TT_物流シート_物流データ.名称項目キー"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_物流シート_物流データ.行番号)"
        RS = New ADODB.Recordset
        RS.Open(SQL, EcoMDB.Conect, 1, 3, 1)

        FIELD = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"
        Do Until RS.EOF

            '"計算マスタデータ" より検索
            KANMASRET = C07_KMST.GetName(Null_Check(RS.Fields(2)), Null_Check(RS.Fields(3)))

            If Not IsNothing(KANMASRET) Then
                '各データ取得
                手段日本語 = KANMASRET(0)
                設定項目英語 = KANMASRET(1)
            Else
                手段日本語 = ""
                設定項目英語 = ""
            End If

            説明 = Null_Check(RS.Fields(0))
            手段英語 = Null_Check(RS.Fields(1))
            'TW730_製品ﾃﾞｰﾀｼｰﾄ_物流にデータ格納
            SQL = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & FIELD & " )"
            ' Mapping shared with the usage, disposal and recycling sections: the data kind and
            ' its English name fill the 手段 slots, the master names fill the 設定項目 slots, and the
            ' total fills 量.
            SQL = SQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(説明, "'", "''") & "','" & Replace(手段英語, "'", "''") & "','" & Replace(手段日本語, "'", "''") & "','" & Replace(設定項目英語, "'", "''") & "'," & Null_Check(RS.Fields(4)) & ",''," & Null_Check(RS.Fields(2)) & ",'" & Replace(Null_Check(RS.Fields(3)), "'", "''") & "'," & T730_Seq_NO
            EcoMDB.Conect.Execute(SQL)
            RS.MoveNext()
            'シーケンスNO加算
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        RS.Close()

        ' ------------------------------------------------------------
        ' 使用データ よりTW730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成
        ' ------------------------------------------------------------
        処理経過表示更新("使用データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")


        ' Usage data is summed the same way. The extra grouping by 製品分類NO changes nothing, because
        ' the WHERE clause already fixes one product.
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_使用シート_使用データ.区分, "
        SQL = SQL & " TT_使用シート_使用データ.名称項目キー, "
        SQL = SQL & " Sum(TT_使用シート_使用データ.量)"
        SQL = SQL & " From "
        SQL = SQL & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
        SQL = SQL & " Where "
        SQL = SQL & " TT_使用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL = SQL & " TT_使用シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        SQL = SQL & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
        SQL = SQL & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_使用シート.製品分類NO, "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_使用シート_使用データ.区分, "
        SQL = SQL & " TT_使用シート_使用データ.名称項目キー"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_使用シート_使用データ.行番号)"
        RS = New ADODB.Recordset
        RS.Open(SQL, EcoMDB.Conect, 1, 3, 1)
        FIELD = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until RS.EOF

            '"計算マスタデータ"より検索
            KANMASRET = C07_KMST.GetName(Null_Check(RS.Fields(2)), Null_Check(RS.Fields(3)))

            If Not IsNothing(KANMASRET) Then
                '各データ取得
                手段日本語 = KANMASRET(0)
                設定項目英語 = KANMASRET(1)
            Else
                手段日本語 = ""
                設定項目英語 = ""
            End If


            説明 = Null_Check(RS.Fields(0))

            手段英語 = Null_Check(RS.Fields(1))

            SQL = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & FIELD & " )"
            SQL = SQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(説明, "'", "''") & "','" & Replace(手段英語, "'", "''") & "','" & Replace(手段日本語, "'", "''") & "','" & Replace(設定項目英語, "'", "''") & "'," & Null_Check(RS.Fields(4)) & ",''," & Null_Check(RS.Fields(2)) & ",'" & Replace(Null_Check(RS.Fields(3)), "'", "''") & "'," & T730_Seq_NO
            EcoMDB.Conect.Execute(SQL)
            RS.MoveNext()
            'シーケンスNO加算
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        RS.Close()

        ' ------------------------------------------------------------
        ' 廃棄データ よりTW730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成
        ' ------------------------------------------------------------
        処理経過表示更新("廃棄データよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")

        ' Disposal data, grouped, named and numbered exactly like usage data.
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_廃棄シート_廃棄データ.区分, "
        SQL = SQL & " TT_廃棄シート_廃棄データ.名称項目キー, "
        SQL = SQL & " Sum(TT_廃棄シート_廃棄データ.量)"
        SQL = SQL & " From "
        SQL = SQL & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
        SQL = SQL & " Where "
        SQL = SQL & " TT_廃棄シート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL = SQL & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        SQL = SQL & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        SQL = SQL & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_廃棄シート.製品分類NO, "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_廃棄シート_廃棄データ.区分, "
        SQL = SQL & " TT_廃棄シート_廃棄データ.名称項目キー"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " First(TT_廃棄シート_廃棄データ.行番号)"
        RS = New ADODB.Recordset
        RS.Open(SQL, EcoMDB.Conect, 1, 3, 1)
        FIELD = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until RS.EOF

            '"計算マスタデータ"より検索
            KANMASRET = C07_KMST.GetName(Null_Check(RS.Fields(2)), Null_Check(RS.Fields(3)))

            If Not IsNothing(KANMASRET) Then
                '各データ取得
                手段日本語 = KANMASRET(0)
                設定項目英語 = KANMASRET(1)
            Else
                手段日本語 = ""
                設定項目英語 = ""
            End If


            説明 = Null_Check(RS.Fields(0))

            手段英語 = Null_Check(RS.Fields(1))
            'TW730_製品ﾃﾞｰﾀｼｰﾄ_物流にデータ格納
            SQL = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & FIELD & " )"
            SQL = SQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(説明, "'", "''") & "','" & Replace(手段英語, "'", "''") & "','" & Replace(手段日本語, "'", "''") & "','" & Replace(設定項目英語, "'", "''") & "'," & Null_Check(RS.Fields(4)) & ",''," & Null_Check(RS.Fields(2)) & ",'" & Replace(Null_Check(RS.Fields(3)), "'", "''") & "'," & T730_Seq_NO
            EcoMDB.Conect.Execute(SQL)
            RS.MoveNext()
            'シーケンスNO加算
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        RS.Close()

        ' ------------------------------------------------------------
        ' リサイクルデータ よりTW730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成
        ' ------------------------------------------------------------
        処理経過表示更新("リサイクルデータよりT730_製品ﾃﾞｰﾀｼｰﾄ_物流データ作成")


        ' Recycling data, with the same shape as the usage and disposal sections.
        SQL = " SELECT "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.区分, "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
        SQL = SQL & " SUM(TT_リサイクルシート_リサイクルデータ.量)"
        SQL = SQL & " FROM "
        SQL = SQL & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
        SQL = SQL & " WHERE "
        SQL = SQL & " TT_リサイクルシート.製品分類NO = " & Product_Data.Prod_No & " And "
        SQL = SQL & " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Butsuryu & " And "
        SQL = SQL & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO"
        SQL = SQL & " GROUP BY "
        SQL = SQL & " TT_リサイクルシート.製品分類NO, "
        SQL = SQL & " TM_データ区分.データ区分, "
        SQL = SQL & " TM_データ区分.データ区分英語, "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.区分, "
        SQL = SQL & " TT_リサイクルシート_リサイクルデータ.名称項目キー"
        SQL = SQL & " ORDER BY "
        SQL = SQL & " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"
        RS = New ADODB.Recordset
        RS.Open(SQL, EcoMDB.Conect, 1, 3, 1)
        FIELD = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until RS.EOF

            '"計算マスタデータ"より検索
            KANMASRET = C07_KMST.GetName(Null_Check(RS.Fields(2)), Null_Check(RS.Fields(3)))

            If Not IsNothing(KANMASRET) Then
                '各データ取得
                手段日本語 = KANMASRET(0)
                設定項目英語 = KANMASRET(1)
            Else
                手段日本語 = ""
                設定項目英語 = ""
            End If


            説明 = Null_Check(RS.Fields(0))

            手段英語 = Null_Check(RS.Fields(1))

            SQL = " INSERT INTO TW730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( " & FIELD & " )"
            SQL = SQL & " SELECT " & Product_Data.Prod_No & ",'" & Replace(説明, "'", "''") & "','" & Replace(手段英語, "'", "''") & "','" & Replace(手段日本語, "'", "''") & "','" & Replace(設定項目英語, "'", "''") & "'," & Null_Check(RS.Fields(4)) & ",''," & Null_Check(RS.Fields(2)) & ",'" & Replace(Null_Check(RS.Fields(3)), "'", "''") & "'," & T730_Seq_NO
            ' Recycling rows are the last ones appended before the work table is folded into T730.
            EcoMDB.Conect.Execute(SQL)
            RS.MoveNext()
            'シーケンスNO加算
            T730_Seq_NO = T730_Seq_NO + 1
        Loop
        RS.Close()

        'データ区分で集約してT730_製品ﾃﾞｰﾀｼｰﾄ_物流に入れる
        SQL = " INSERT INTO "
        ' Rows from any section merge when product, all four names, 説明, 区分 and キー agree. For
        ' example, two matching rows with 量 3 and 2 become one row with 5. First(シーケンスNO) keeps
        ' the number of the first row Access meets in the group, to position the merged row.
        SQL = SQL & " T730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,シーケンスNO )"
        SQL = SQL & " SELECT "
        SQL = SQL & " 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,Sum(量),説明,First(シーケンスNO)"
        SQL = SQL & " From TW730_製品ﾃﾞｰﾀｼｰﾄ_物流"
        SQL = SQL & " GROUP BY 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,説明,区分,キー"
        SQL = SQL & " HAVING "
        ' Rows with one of these four 設定項目日本語 labels are kept out of the merge and copied one by
        ' one below. The four literals must stay identical in both statements, or such rows would
        ' be copied twice or dropped.
        SQL = SQL & " 設定項目日本語 <> '質量(kg)' And "
        SQL = SQL & " 設定項目日本語 <> '距離(km)' And "
        SQL = SQL & " 設定項目日本語 <> '積載率(%w)' And "
        SQL = SQL & " 設定項目日本語 <> '負荷(kg･km)' "
        SQL = SQL & " ORDER BY First(シーケンスNO)"
        EcoMDB.Conect.Execute(SQL)

        ' Copies the four-label rows without summing, each keeping its own シーケンスNO, so rows with
        ' equal labels stay separate.
        SQL = " INSERT INTO "
        SQL = SQL & " T730_製品ﾃﾞｰﾀｼｰﾄ_物流 ( 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,シーケンスNO )"
        SQL = SQL & " SELECT "
        SQL = SQL & " 製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明,シーケンスNO"
        SQL = SQL & " From TW730_製品ﾃﾞｰﾀｼｰﾄ_物流"
        SQL = SQL & " WHERE "
        SQL = SQL & " 設定項目日本語 = '質量(kg)' Or "
        SQL = SQL & " 設定項目日本語 = '距離(km)' Or "
        SQL = SQL & " 設定項目日本語 = '積載率(%w)' Or "
        SQL = SQL & " 設定項目日本語 = '負荷(kg･km)' "
        SQL = SQL & " ORDER BY "
        SQL = SQL & " シーケンスNO"
        EcoMDB.Conect.Execute(SQL)

        ' The output columns leave out 区分, キー and シーケンスNO. T730 receives no 区分 or キー, and シーケンスNO
        ' is passed to File_Output as a separate argument.
        FIELD = "製品分類NO,手段日本語,手段英語,設定項目日本語,設定項目英語,量,説明"
        'T730_製品ﾃﾞｰﾀｼｰﾄ_物流の内容をファイルに書き込む
        Call Table計算.File_Output("T730_製品ﾃﾞｰﾀｼｰﾄ_物流", FIELD, vbTab, "T730", "シーケンスNO")
        Return 0
    End Function
End Class
