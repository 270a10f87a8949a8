' Rebuilds the site consumption datasheet for the current product class. It empties the work table
' TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 and the result table T720, then fills the work table in a fixed order:
' product sheet weights, the rows added by T7XX_Kakou_Kumi_Table_Create, site consumables,
' logistics condition rows, grouped logistics data, and use, disposal and recycle data. A single
' Sequence_No counter runs through every source, so each work row records the order in which it
' was produced. Each source row gets Japanese and English item names from C07_KMST.GetName and is
' written by a one-row INSERT ... SELECT built as text. Finally, rows from TW720_製品データシート_サイト_消費
' are copied into T720, merged by item except for '条件' rows, and T720 is handed to
' Table計算.File_Output.
Option Strict Off
Option Explicit On
Partial Public Class C07_解析用データ計算

    ''' <summary>
    ''' The return value is 0 on every path that reaches the end. The real result is the content of
    ''' the two tables and the output written by the last call.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル作成() As Integer

        Dim n As Short
        ' Element 0 holds the column list shared by every work-table INSERT and by
        ' T7XX_Kakou_Kumi_Table_Create. Only element 0 is read. It is reset to the same list
        ' before each loop and shortened just before the file output.
        Dim Where_Insert(1) As String

        Dim rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset

        Dim Item_名 As String
        Dim sJapanese, sEnglish As String
        Dim sKeyJapanese, sKeyEnglish As String
        ' Sequence_No is a Short, so the running number across all sources must stay at or below
        ' 32767, or the increment overflows.
        Dim Sequence_No As Short

        'マスタより取得した名称格納用
        Dim strResult_M() As String
        'キーとなるデータ格納用
        Dim ID_F, ID_L As String


        処理経過表示更新("TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル削除")
        ' Both tables are emptied before anything is written, because the T720 inserts at the end
        ' add rows rather than replace them. A rerun would otherwise stack a second copy of the
        ' data.
        Table計算.Table_Data_Delete("TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費")
        処理経過表示更新("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル削除")
        Table計算.Table_Data_Delete("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費")

        ' Numbering starts at 1 here and is never reset. Each later source continues from the
        ' value the previous one left.
        Sequence_No = 1

        'WHERE句の記述
        '================================

        Item_名 = " SELECT TT_製品用シート_製品DS項目.区分,TT_製品用シート_製品DS項目.製品DS項目キー,Sum(TT_製品用シート_重量.重量)"
        Item_名 = Item_名 & " From TT_製品用シート,TT_製品用シート_製品DS項目,TT_製品用シート_重量"

        Item_名 = Item_名 & " Where "

        ' The product class and stage numbers are concatenated as bare numeric literals. Unlike
        ' the later sources, the product sheet only uses the product stage Keijou_NO_Seihin, not
        ' the material stage.
        Item_名 = Item_名 & " TT_製品用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Seihin & " And "
        Item_名 = Item_名 & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        Item_名 = Item_名 & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        ' Weight rows are matched to DS items by sheet name number and by 製品DS項目NO equal to the
        ' item's シーケンスNO. The grouping below then sums the weight of the same 区分 and key across
        ' all matching sheets.
        Item_名 = Item_名 & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"

        Item_名 = Item_名 & " GROUP BY "
        Item_名 = Item_名 & " TT_製品用シート_製品DS項目.区分,TT_製品用シート_製品DS項目.製品DS項目キー"

        ' Ordering groups by the first シーケンスNO found in each group keeps the sheet's item order,
        ' and that order becomes the Sequence_No order of the inserted rows.
        Item_名 = Item_名 & " ORDER BY First(TT_製品用シート_製品DS項目.シーケンスNO)"

        'SQL文の作成
        rs = New ADODB.Recordset

        ' A keyset cursor is used for each recordset here. The loops only read forward with
        ' MoveNext and never update through it.
        rs.Open(Item_名, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Where_Insert(0) = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until rs.EOF

            ' GetName takes 区分 as an integer plus the key; CInt requires 区分 to convert, so a
            ' non-numeric value stops the run with an exception. A returned array supplies index 0
            ' as the Japanese name and index 1 as the English name. Nothing leaves both names
            ' blank.
            strResult_M = C07_KMST.GetName(CInt(Null_Check(rs.Fields(0))), Null_Check(rs.Fields(1)))

            If IsNothing(strResult_M) = False Then
                sJapanese = strResult_M(0)
                sEnglish = strResult_M(1)
            Else
                sJapanese = ""
                sEnglish = ""
            End If


            'データ区分マスタ
            sKeyJapanese = "消費"

            ' The English label for the fixed category '消費' is read from TM_データ区分 on every row.
            ' When the master has no such row, "Consumption" is used instead.
            Item_名 = " SELECT データ区分英語 From TM_データ区分 WHERE データ区分 = '消費'"

            rs1 = New ADODB.Recordset
            rs1.Open(Item_名, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            ' With a keyset cursor RecordCount reports the number of rows, so zero here means '消費'
            ' is absent from the master.
            If rs1.RecordCount <> 0 Then
                sKeyEnglish = Null_Check(rs1.Fields(0))
            Else
                sKeyEnglish = "Consumption"
            End If
            rs1.Close()


            Item_名 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & Where_Insert(0) & " )"

            ' A sum that comes back from Null_Check as an empty string is written as quantity 0,
            ' so the SELECT list never has an empty position. Example: 区分 3, key A01, no sum and
            ' counter 7 produce the values Prod_No,'消費',English label,names,0,'',3,'A01',7.
            If Null_Check(rs.Fields(2)) = "" Then

                ' Every text value passes through Replace to double single quotes, so a name like
                ' O'Neil stays one SQL literal. Numbers such as 区分 and the counter are
                ' concatenated unquoted.
                Item_名 = Item_名 & _
                                  " SELECT " & Product_Data.Prod_No & ",'" & Replace(sKeyJapanese, "'", "''") & "','" & Replace(sKeyEnglish, "'", "''") & "','" & Replace(sJapanese, "'", "''") & "','" & Replace(sEnglish, "'", "''") & "',0,'',"
                Item_名 = Item_名 & Null_Check(rs.Fields(0))
                Item_名 = Item_名 & ",'" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "',"
                Item_名 = Item_名 & Sequence_No


            Else

                ' This is the same INSERT as above, except the summed weight from field 2 is
                ' placed unquoted in the 量 position.
                Item_名 = Item_名 & _
                                  " SELECT " & Product_Data.Prod_No & ",'" & Replace(sKeyJapanese, "'", "''") & "','" & Replace(sKeyEnglish, "'", "''") & "','" & Replace(sJapanese, "'", "''") & "','" & Replace(sEnglish, "'", "''") & "'," & Null_Check(rs.Fields(2)) & ",''"
                Item_名 = Item_名 & ","
                Item_名 = Item_名 & Null_Check(rs.Fields(0))
                Item_名 = Item_名 & ",'" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "',"
                Item_名 = Item_名 & Sequence_No

            End If


            ' Each group becomes one work row through a direct Execute. Nothing is read back, so
            ' the counter alone keeps track of position.
            EcoMDB.Conect.Execute(Item_名)

            rs.MoveNext()
            ' The counter advances once per source row, so the next source starts one past the
            ' last number written here.
            Sequence_No = Sequence_No + 1
        Loop

        rs.Close()



        処理経過表示更新("加工、組立データをセット")
        ' The current counter is passed in, and the returned value replaces it. The site
        ' consumables rows that follow therefore continue from whatever number the helper hands
        ' back.
        Sequence_No = 計算Table_7.T7XX_Kakou_Kumi_Table_Create("TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費", Where_Insert(0), Keijou_NO_Seihin, Sequence_No)

        'サイト消耗品
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_サイト消耗品分類.サイト消耗品分類, "
        Item_名 = Item_名 & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        Item_名 = Item_名 & " TT_サイト用シート_サイト消耗品.区分, "
        Item_名 = Item_名 & " TT_サイト用シート_サイト消耗品.名称項目キー, "
        ' Site consumables are summed by their 台 count, grouped by category names, 区分 and key.
        Item_名 = Item_名 & " Sum(TT_サイト用シート_サイト消耗品.台) "
        Item_名 = Item_名 & " From "
        Item_名 = Item_名 & " TT_サイト用シート_サイト消耗品,TM_サイト消耗品分類,TT_サイト用シート"

        Item_名 = Item_名 & " Where "

        Item_名 = Item_名 & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO And "
        Item_名 = Item_名 & " TT_サイト用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
        ' The two stage tests are wrapped in parentheses so that the OR only chooses between
        ' material and product stage and does not bypass the product class and join conditions
        ' joined by And.
        Item_名 = Item_名 & " (TT_サイト用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Seihin & ")"

        Item_名 = Item_名 & " GROUP BY "

        Item_名 = Item_名 & " TM_サイト消耗品分類.サイト消耗品分類, "
        Item_名 = Item_名 & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        Item_名 = Item_名 & " TT_サイト用シート_サイト消耗品.区分, "
        Item_名 = Item_名 & " TT_サイト用シート_サイト消耗品.名称項目キー"

        Item_名 = Item_名 & " ORDER BY "
        Item_名 = Item_名 & " First(TT_サイト用シート_サイト消耗品.行番号)"

        rs = New ADODB.Recordset
        rs.Open(Item_名, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Where_Insert(0) = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"


        Do Until rs.EOF

            ' The field positions differ from the product sheet loop here: 区分 and key are fields 2
            ' and 3. Fields 0 and 1, the consumable category names, fill 区分日本語 and 区分英語 instead of
            ' the fixed '消費' label.
            strResult_M = C07_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

            If IsNothing(strResult_M) = False Then
                sJapanese = strResult_M(0)
                sEnglish = strResult_M(1)
            Else
                sJapanese = ""
                sEnglish = ""
            End If

            Item_名 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & Where_Insert(0) & " )"

            ' The quantity is the summed 台 count from field 4, written as is.
            Item_名 = Item_名 & _
                              " SELECT " & Product_Data.Prod_No & ",'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "','" & Replace(sJapanese, "'", "''") & "','" & Replace(sEnglish, "'", "''") & "'," & Null_Check(rs.Fields(4)) & ",''"
            Item_名 = Item_名 & ","
            Item_名 = Item_名 & Null_Check(rs.Fields(2))
            Item_名 = Item_名 & ",'" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "',"
            Item_名 = Item_名 & Sequence_No

            EcoMDB.Conect.Execute(Item_名)

            rs.MoveNext()
            Sequence_No = Sequence_No + 1
        Loop

        rs.Close()

        処理経過表示更新("物流データよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")

        '物流
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.区分, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.名称項目キー, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.量, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.データ区分NO"

        Item_名 = Item_名 & " From "
        Item_名 = Item_名 & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"

        Item_名 = Item_名 & " Where "

        Item_名 = Item_名 & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        Item_名 = Item_名 & " TT_物流シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " (TT_物流シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_物流シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        Item_名 = Item_名 & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        ' Only rows whose データ区分NO equals Jouken_NO are read here, one source row per logistics row
        ' without grouping. The grouped logistics query below excludes these rows.
        Item_名 = Item_名 & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO

        ' Sorting by sheet and row number fixes which rows land in the fifth positions counted by
        ' n below.
        Item_名 = Item_名 & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"
        'SQL文の作成
        rs = New ADODB.Recordset

        rs.Open(Item_名, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Where_Insert(0) = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        ' n cycles through 1 to 5 across the logistics rows and starts at 1 for the first row.
        n = 1


        Do Until rs.EOF

            ' Only the fifth row of each run of five is inserted. With 12 rows and a counter of 40
            ' at loop start, rows 5 and 10 are written with numbers 44 and 49. Rows 11 and 12 are
            ' not written.
            If n = 5 Then

                strResult_M = C07_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

                If IsNothing(strResult_M) = False Then
                    sJapanese = strResult_M(0)
                    sEnglish = strResult_M(1)
                Else
                    sJapanese = ""
                    sEnglish = ""
                End If

                ' The data category names in Japanese and English become 区分日本語 and 区分英語 for the
                ' condition row.
                ID_F = Null_Check(rs.Fields(0))
                ID_L = Null_Check(rs.Fields(1))

                Item_名 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & Where_Insert(0) & " )"

                Item_名 = Item_名 & _
                                 " SELECT " & Product_Data.Prod_No & ",'" & Replace(ID_F, "'", "''") & "','" & Replace(ID_L, "'", "''") & "','" & Replace(sJapanese, "'", "''") & "','" & Replace(sEnglish, "'", "''") & "'," & Null_Check(rs.Fields(4)) & ",''"
                Item_名 = Item_名 & ","
                Item_名 = Item_名 & Null_Check(rs.Fields(2))
                Item_名 = Item_名 & ",'" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "',"
                Item_名 = Item_名 & Sequence_No

                EcoMDB.Conect.Execute(Item_名)

            End If

            ' After the fifth row n returns to 1, so the next run of five starts counting again.
            If n = 5 Then
                n = 1
            Else
                n = n + 1
            End If

            rs.MoveNext()
            ' The counter advances for skipped rows too, which leaves gaps in the numbering
            ' between the inserted condition rows.
            Sequence_No = Sequence_No + 1
        Loop

        rs.Close()

        '物流 - 'GROUP
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.区分, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.名称項目キー, "

        Item_名 = Item_名 & " Sum(TT_物流シート_物流データ.量)"

        Item_名 = Item_名 & " From "
        Item_名 = Item_名 & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"

        Item_名 = Item_名 & " Where "

        Item_名 = Item_名 & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        Item_名 = Item_名 & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        Item_名 = Item_名 & " TT_物流シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " (TT_物流シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_物流シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        ' Only logistics rows with group code 1 are summed here, grouped by category names, 区分 and
        ' key.
        Item_名 = Item_名 & " TT_物流シート_物流データ.グループコード = 1 And "
        ' Emission rows are left out, and condition rows are too, because the previous loop
        ' already handled those.
        Item_名 = Item_名 & " TT_物流シート_物流データ.データ区分NO <> " & Haisyutsu_NO & " And "
        Item_名 = Item_名 & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO

        Item_名 = Item_名 & " GROUP BY "

        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.区分, "
        Item_名 = Item_名 & " TT_物流シート_物流データ.名称項目キー"

        Item_名 = Item_名 & " ORDER BY "
        Item_名 = Item_名 & " First(TT_物流シート_物流データ.行番号)"


        'SQL文の作成
        rs = New ADODB.Recordset

        rs.Open(Item_名, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Where_Insert(0) = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until rs.EOF

            strResult_M = C07_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

            If IsNothing(strResult_M) = False Then
                sJapanese = strResult_M(0)
                sEnglish = strResult_M(1)
            Else
                sJapanese = ""
                sEnglish = ""
            End If

            Item_名 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & Where_Insert(0) & " )"

            Item_名 = Item_名 & _
                             " SELECT " & Product_Data.Prod_No & ",'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "','" & Replace(sJapanese, "'", "''") & "','" & Replace(sEnglish, "'", "''") & "'," & Null_Check(rs.Fields(4)) & ",''"
            Item_名 = Item_名 & ","
            Item_名 = Item_名 & Null_Check(rs.Fields(2))
            Item_名 = Item_名 & ",'" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "',"
            Item_名 = Item_名 & Sequence_No

            EcoMDB.Conect.Execute(Item_名)

            rs.MoveNext()
            Sequence_No = Sequence_No + 1
        Loop

        rs.Close()


        処理経過表示更新("使用データよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")

        '使用
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_使用シート_使用データ.区分, "
        Item_名 = Item_名 & " TT_使用シート_使用データ.名称項目キー, "
        Item_名 = Item_名 & " Sum(TT_使用シート_使用データ.量)"

        Item_名 = Item_名 & " From "
        Item_名 = Item_名 & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"

        Item_名 = Item_名 & " Where "

        Item_名 = Item_名 & " TT_使用シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " (TT_使用シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_使用シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        Item_名 = Item_名 & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
        Item_名 = Item_名 & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO And "
        ' Use data with データ区分NO equal to Haisyutsu_NO is excluded. Unlike logistics, condition
        ' rows are not excluded here.
        Item_名 = Item_名 & " TT_使用シート_使用データ.データ区分NO <> " & Haisyutsu_NO

        Item_名 = Item_名 & " GROUP BY "

        ' Grouping also by 製品分類NO does not split groups, because the WHERE clause fixes a single
        ' product class. It is not selected, so field positions 0 to 4 match the other loops.
        Item_名 = Item_名 & " TT_使用シート.製品分類NO, "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_使用シート_使用データ.区分, "
        Item_名 = Item_名 & " TT_使用シート_使用データ.名称項目キー"

        Item_名 = Item_名 & " ORDER BY "
        Item_名 = Item_名 & " First(TT_使用シート_使用データ.行番号)"

        'SQL文の作成
        rs = New ADODB.Recordset

        rs.Open(Item_名, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Where_Insert(0) = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until rs.EOF

            strResult_M = C07_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

            If IsNothing(strResult_M) = False Then
                sJapanese = strResult_M(0)
                sEnglish = strResult_M(1)
            Else
                sJapanese = ""
                sEnglish = ""
            End If

            Item_名 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & Where_Insert(0) & " )"

            Item_名 = Item_名 & _
                              " SELECT " & Product_Data.Prod_No & ",'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "','" & Replace(sJapanese, "'", "''") & "','" & Replace(sEnglish, "'", "''") & "'," & Null_Check(rs.Fields(4)) & ",''"
            Item_名 = Item_名 & ","
            Item_名 = Item_名 & Null_Check(rs.Fields(2))
            Item_名 = Item_名 & ",'" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "',"
            Item_名 = Item_名 & Sequence_No

            EcoMDB.Conect.Execute(Item_名)

            rs.MoveNext()
            Sequence_No = Sequence_No + 1
        Loop

        rs.Close()


        処理経過表示更新("廃棄データよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")

        '廃棄
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.区分, "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.名称項目キー, "
        Item_名 = Item_名 & " Sum(TT_廃棄シート_廃棄データ.量)"

        Item_名 = Item_名 & " From "
        Item_名 = Item_名 & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"

        Item_名 = Item_名 & " Where "

        Item_名 = Item_名 & " TT_廃棄シート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " (TT_廃棄シート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        Item_名 = Item_名 & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO And "
        ' Disposal rows follow the same rules as use data: both stages, emission category
        ' excluded, quantities summed per category names, 区分 and key.
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.データ区分NO <> " & Haisyutsu_NO

        Item_名 = Item_名 & " GROUP BY "

        Item_名 = Item_名 & " TT_廃棄シート.製品分類NO, "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.区分, "
        Item_名 = Item_名 & " TT_廃棄シート_廃棄データ.名称項目キー"

        Item_名 = Item_名 & " ORDER BY "
        Item_名 = Item_名 & " First(TT_廃棄シート_廃棄データ.行番号)"

        'SQL文の作成
        rs = New ADODB.Recordset

        rs.Open(Item_名, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Where_Insert(0) = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until rs.EOF

            strResult_M = C07_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

            If IsNothing(strResult_M) = False Then
                sJapanese = strResult_M(0)
                sEnglish = strResult_M(1)
            Else
                sJapanese = ""
                sEnglish = ""
            End If

            Item_名 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & Where_Insert(0) & " )"

            Item_名 = Item_名 & _
                              " SELECT " & Product_Data.Prod_No & ",'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "','" & Replace(sJapanese, "'", "''") & "','" & Replace(sEnglish, "'", "''") & "'," & Null_Check(rs.Fields(4)) & ",''"
            Item_名 = Item_名 & ","
            Item_名 = Item_名 & Null_Check(rs.Fields(2))
            Item_名 = Item_名 & ",'" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "',"
            Item_名 = Item_名 & Sequence_No

            EcoMDB.Conect.Execute(Item_名)

            rs.MoveNext()
            Sequence_No = Sequence_No + 1
        Loop

        ' After this close, the same rs variable is reopened for recycle data, the last source
        ' written to the work table.
        rs.Close()


        処理経過表示更新("リサイクルデータよりT720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費データ作成")
        'リサイクル
        Item_名 = " SELECT "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.区分, "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
        Item_名 = Item_名 & " SUM(TT_リサイクルシート_リサイクルデータ.量)"

        Item_名 = Item_名 & " FROM "
        Item_名 = Item_名 & " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"

        Item_名 = Item_名 & " WHERE "
        Item_名 = Item_名 & " TT_リサイクルシート.製品分類NO = " & Product_Data.Prod_No & " And "
        Item_名 = Item_名 & " (TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Zairyo & " OR "
        Item_名 = Item_名 & " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Seihin & ") AND "
        Item_名 = Item_名 & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO And "
        ' Recycle rows are filtered the same way. Their numbers follow directly after the disposal
        ' rows.
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.データ区分NO <> " & Haisyutsu_NO

        Item_名 = Item_名 & " GROUP BY "

        Item_名 = Item_名 & " TT_リサイクルシート.製品分類NO, "
        Item_名 = Item_名 & " TM_データ区分.データ区分, "
        Item_名 = Item_名 & " TM_データ区分.データ区分英語, "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.区分, "
        Item_名 = Item_名 & " TT_リサイクルシート_リサイクルデータ.名称項目キー"

        Item_名 = Item_名 & " ORDER BY "
        Item_名 = Item_名 & " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"

        'SQL文の作成
        rs = New ADODB.Recordset

        rs.Open(Item_名, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Where_Insert(0) = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until rs.EOF

            strResult_M = C07_KMST.GetName(CInt(Null_Check(rs.Fields(2))), Null_Check(rs.Fields(3)))

            If IsNothing(strResult_M) = False Then
                sJapanese = strResult_M(0)
                sEnglish = strResult_M(1)
            Else
                sJapanese = ""
                sEnglish = ""
            End If


            Item_名 = " INSERT INTO TW720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( " & Where_Insert(0) & " )"

            Item_名 = Item_名 & _
                              " SELECT " & Product_Data.Prod_No & ",'" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "','" & Replace(Null_Check(rs.Fields(1)), "'", "''") & "','" & Replace(sJapanese, "'", "''") & "','" & Replace(sEnglish, "'", "''") & "'," & Null_Check(rs.Fields(4)) & ",''"
            Item_名 = Item_名 & ","
            Item_名 = Item_名 & Null_Check(rs.Fields(2))
            Item_名 = Item_名 & ",'" & Replace(Null_Check(rs.Fields(3)), "'", "''") & "',"
            Item_名 = Item_名 & Sequence_No

            EcoMDB.Conect.Execute(Item_名)

            rs.MoveNext()
            Sequence_No = Sequence_No + 1
        Loop

        rs.Close()


        'T720への書き込み
        '================================

        Item_名 = " INSERT INTO "
        ' The first copy collapses all non-'条件' rows of TW720_製品データシート_サイト_消費 into one T720 row
        ' per item.
        Item_名 = Item_名 & " T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"

        '2001/02/24仮追加
        Item_名 = Item_名 & " SELECT "
        ' Quantities of merged rows are added, and the row keeps the シーケンスNO that First takes from
        ' its group. Example: two rows for the same item with 量 2 and 3 become one row with 量 5
        ' and one of the two sequence numbers.
        Item_名 = Item_名 & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"

        Item_名 = Item_名 & " From "
        Item_名 = Item_名 & " TW720_製品データシート_サイト_消費"

        Item_名 = Item_名 & " GROUP BY "
        ' 区分 and キー are in the GROUP BY although they are not copied. Two items whose names match
        ' but whose 区分 or キー differ therefore stay as separate T720 rows.
        Item_名 = Item_名 & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"

        ' 区分日本語 is a grouping column, so this HAVING test drops whole groups whose Japanese
        ' category is '条件'. Those rows are handled by the second copy.
        Item_名 = Item_名 & " HAVING 区分日本語 <> '条件' "


        Item_名 = Item_名 & " ORDER BY First(シーケンスNO)"

        EcoMDB.Conect.Execute(Item_名)


        Item_名 = " INSERT INTO "
        ' The second copy moves the '条件' rows across one to one, with their own quantities and
        ' sequence numbers and no summing.
        Item_名 = Item_名 & " T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"

        Item_名 = Item_名 & " SELECT "
        Item_名 = Item_名 & " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO"

        Item_名 = Item_名 & " From "
        Item_名 = Item_名 & " TW720_製品データシート_サイト_消費"

        ' This filter is the exact complement of the HAVING test above, so each work row is copied
        ' by exactly one of the two inserts.
        Item_名 = Item_名 & " WHERE 区分日本語 = '条件' "

        Item_名 = Item_名 & " ORDER BY シーケンスNO"


        EcoMDB.Conect.Execute(Item_名)


        ' The output column list leaves out 区分, キー and シーケンスNO, none of which is a T720 column
        ' copied for display. The sequence number is passed separately to File_Output.
        Where_Insert(0) = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"

        ' The output step runs only after both inserts have finished, so it sees the complete T720
        ' contents for this product class.
        Table計算.File_Output("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費", Where_Insert(0), vbTab, "T720", "シーケンスNO")

        Return 0

    End Function

End Class
