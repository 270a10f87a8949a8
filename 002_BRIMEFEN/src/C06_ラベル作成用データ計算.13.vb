' Builds the disposal-stage product data sheet table T750 and the record-count table T700 for the
' product Gai_No. T750_Table_Create1 and T750_Table_Create2 run first. Six queries then read the
' site emission, logistics, use, disposal and recycling sheets at stage Keijou_NO_Haiki and stage
' rows in the work table TW750, numbered by the shared counter Seq_No1 so each block follows the
' one before. TW750 is then folded into T750: rows not labelled 条件 are summed per label, 区分 and
' key, and 条件 rows are copied one by one. T750 is written out, then the nine product data sheet
' tables are counted and the counts are stored and written as T700.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class C06_ラベル作成用データ計算
    ''' <summary>
    ''' The product this calculation works on (Product_Data.Gai_No).
    ''' </summary>
    Private ReadOnly Property Gai_No() As String
        Get
            Return Product_Data.Gai_No
        End Get
    End Property

    ''' <summary>
    ''' Every staging block has the same shape. A grouped or ordered SELECT returns category name,
    ''' English category name, 区分, name key and amount. GetName turns 区分 and the key into Japanese
    ''' and English breakdown names. One INSERT per source row then goes into TW750, carrying the
    ''' current Seq_No1. The later T750 steps read only TW750, so every block must finish before
    ''' them.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル作成() As Integer

        ' Counts logistics rows from 1 to 5 in the first logistics block; only the row where it
        ' reaches 5 is staged.
        Dim W_Cnt As Short
        Dim W_Comm As String
        Dim W_Data_Set1 As ADODB.Recordset
        Dim W_SQL As String
        Dim W_Id As String
        Dim 内訳項目日本語, 内訳項目英語 As String
        Dim Seq_No1 As Short
        ' The nine counts are kept as Short and are concatenated straight into the T700 insert at
        ' the end.
        Dim T710_Cnt, T711_Cnt, T712_Cnt, T720_Cnt, T721_Cnt, T730_Cnt, T740_Cnt, T741_Cnt, T750_Cnt As Short
        Dim W_Names() As String

        Dim 区分 As String


        処理経過表示更新("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル１作成")
        ' Sequence numbering starts at 1 and is threaded through every step below, so T750 rows
        ' keep one running order across all sources.
        Seq_No1 = 1

        ' Each Create call returns the next sequence number to use, and that value is where the
        ' following step starts, so the staged rows come after whatever these two calls numbered.
        Seq_No1 = 計算Table_7.T750_Table_Create1(Keijou_NO_Haiki, Seq_No1)

        処理経過表示更新("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル２作成")
        Seq_No1 = 計算Table_7.T750_Table_Create2(Keijou_NO_Haiki, Seq_No1)


        処理経過表示更新("サイト排出物用入力データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成")
        ' Site emission rows are summed per emission category, 区分 and name key, so one TW750 row
        ' is staged per distinct combination rather than per sheet row.
        W_SQL = " SELECT "
        W_SQL = W_SQL & " TM_サイト排出物分類.サイト排出物分類, "        '0
        W_SQL = W_SQL & " TM_サイト排出物分類.サイト排出物分類英語, "     '1
        W_SQL = W_SQL & " TT_サイト用シート_サイト排出物.区分, "       '2
        W_SQL = W_SQL & " TT_サイト用シート_サイト排出物.名称項目キー, "   '3

        ' For site emissions the amount summed is the 台 column, and it is stored in TW750's 量
        ' column like the other sources' amounts.
        W_SQL = W_SQL & " Sum(TT_サイト用シート_サイト排出物.台)"         '4
        W_SQL = W_SQL & " From "
        W_SQL = W_SQL & " TT_サイト用シート,TT_サイト用シート_サイト排出物,TM_サイト排出物分類"
        W_SQL = W_SQL & " Where "
        ' Gai_No and Keijou_NO_Haiki are joined in without quotes, so both must hold numeric text
        ' for the query to parse.
        W_SQL = W_SQL & " TT_サイト用シート.製品分類NO = " & Gai_No & " And "
        W_SQL = W_SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        W_SQL = W_SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
        W_SQL = W_SQL & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO"
        W_SQL = W_SQL & " GROUP BY "
        W_SQL = W_SQL & " TM_サイト排出物分類.サイト排出物分類, "        '0
        W_SQL = W_SQL & " TM_サイト排出物分類.サイト排出物分類英語, "    '1
        W_SQL = W_SQL & " TT_サイト用シート_サイト排出物.区分, "     '2
        W_SQL = W_SQL & " TT_サイト用シート_サイト排出物.名称項目キー"   '3

        W_SQL = W_SQL & " ORDER BY "
        ' Grouped rows have no single 行番号, so First picks one per group to sort on; the staged
        ' sequence numbers then follow that order.
        W_SQL = W_SQL & " First(TT_サイト用シート_サイト排出物.行番号)"        '出力経過順に出すため

        W_Data_Set1 = New ADODB.Recordset
        W_Data_Set1.Open(W_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        ' Ten target columns, matched by position to the SELECT values built below: product,
        ' category name, English category name, two breakdown names, amount, an empty 説明, 区分, key,
        ' sequence number.
        W_Comm = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until W_Data_Set1.EOF = True

            ' GetName receives 区分 converted with CInt and the name key. When it returns Nothing,
            ' both breakdown names are staged as empty strings instead of failing.
            W_Names = C06_KMST.GetName(CInt(Null_Check(W_Data_Set1.Fields(2))), Null_Check(W_Data_Set1.Fields(3)))
            If IsNothing(W_Names) = False Then
                内訳項目日本語 = W_Names(0)
                内訳項目英語 = W_Names(1)
            Else
                内訳項目日本語 = ""
                内訳項目英語 = ""
            End If

            区分 = Null_Check(W_Data_Set1.Fields(0))
            ' W_Id holds the English category name (field 1) and fills the 区分英語 column.
            W_Id = Null_Check(W_Data_Set1.Fields(1))

            W_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & W_Comm & " )"

            ' Each text value has its single quotes doubled; otherwise a name containing an
            ' apostrophe would close the SQL literal early. Amount and 区分 go in unquoted as
            ' numbers.
            W_SQL = W_SQL & " SELECT " & Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(W_Id, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Null_Check(W_Data_Set1.Fields(4)) _
                & ",''," & Null_Check(W_Data_Set1.Fields(2)) & ",'" & Replace(Null_Check(W_Data_Set1.Fields(3)), "'", "''") & "'," & Seq_No1

            EcoMDB.Conect.Execute(W_SQL)

            W_Data_Set1.MoveNext()
            ' The counter rises once per staged row here, so the next block continues from the
            ' number after this block's last row.
            Seq_No1 = Seq_No1 + 1
        Loop
        W_Data_Set1.Close()

        ' 物流データ
        処理経過表示更新("物流データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成")
        ' This query is not grouped: it returns each logistics row whose data category equals
        ' Jouken_NO, ordered by sheet and then by row number.
        W_SQL = " SELECT "
        W_SQL = W_SQL & " TM_データ区分.データ区分, "     '0
        W_SQL = W_SQL & " TM_データ区分.データ区分英語, "   '1
        W_SQL = W_SQL & " TT_物流シート_物流データ.区分, "       '2
        W_SQL = W_SQL & " TT_物流シート_物流データ.名称項目キー, "   '3
        W_SQL = W_SQL & " TT_物流シート_物流データ.量, "       '4
        W_SQL = W_SQL & " TT_物流シート_物流データ.データ区分NO"       '5
        W_SQL = W_SQL & " From "
        W_SQL = W_SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        W_SQL = W_SQL & " Where "
        W_SQL = W_SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        W_SQL = W_SQL & " TT_物流シート.製品分類NO = " & Gai_No & " And "
        W_SQL = W_SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        W_SQL = W_SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        ' Restricting to Jouken_NO here, and excluding it in the next logistics query, splits
        ' logistics rows into two sets with no overlap.
        W_SQL = W_SQL & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
        W_SQL = W_SQL & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"

        W_Data_Set1 = New ADODB.Recordset
        W_Data_Set1.Open(W_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        W_Comm = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        ' Starting at 1 makes the fifth, tenth, fifteenth rows of the result the staged ones; a
        ' result of four rows or fewer stages nothing.
        W_Cnt = 1
        Do Until W_Data_Set1.EOF = True

            ' Only this branch stages a row; the other four rows of each five are read and
            ' skipped.
            If W_Cnt = 5 Then

                W_Names = C06_KMST.GetName(CInt(Null_Check(W_Data_Set1.Fields(2))), Null_Check(W_Data_Set1.Fields(3)))
                If IsNothing(W_Names) = False Then
                    内訳項目日本語 = W_Names(0)
                    内訳項目英語 = W_Names(1)
                Else
                    内訳項目日本語 = ""
                    内訳項目英語 = ""
                End If
                区分 = Null_Check(W_Data_Set1.Fields(0))
                W_Id = Null_Check(W_Data_Set1.Fields(1))

                W_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & W_Comm & " )"

                W_SQL = W_SQL & " SELECT " & Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(W_Id, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Null_Check(W_Data_Set1.Fields(4)) _
                    & ",''," & Null_Check(W_Data_Set1.Fields(2)) & ",'" & Replace(Null_Check(W_Data_Set1.Fields(3)), "'", "''") & "'," & Seq_No1

                EcoMDB.Conect.Execute(W_SQL)

            End If
            ' Wraps the counter back to 1 after a staged row, so the staging pattern repeats every
            ' five rows.
            If W_Cnt = 5 Then
                W_Cnt = 1
            Else
                W_Cnt = W_Cnt + 1
            End If

            W_Data_Set1.MoveNext()
            ' Seq_No1 advances for skipped rows too, so staged rows are five apart. Starting
            ' at 100, the fifth row is staged with 104 and the tenth with 109. The numbering
            ' continues from the blocks before and into the blocks after.
            Seq_No1 = Seq_No1 + 1
        Loop
        W_Data_Set1.Close()

        ' Logistics rows outside Jouken_NO are summed per data category, 区分 and name key, like the
        ' site emission block.
        W_SQL = " SELECT "
        W_SQL = W_SQL & " TM_データ区分.データ区分, "     '0
        W_SQL = W_SQL & " TM_データ区分.データ区分英語, "   '1
        W_SQL = W_SQL & " TT_物流シート_物流データ.区分, "  '2
        W_SQL = W_SQL & " TT_物流シート_物流データ.名称項目キー, "   '3
        W_SQL = W_SQL & " Sum(TT_物流シート_物流データ.量)"          '4
        W_SQL = W_SQL & " From "
        W_SQL = W_SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        W_SQL = W_SQL & " Where "
        W_SQL = W_SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        W_SQL = W_SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        W_SQL = W_SQL & " TT_物流シート.製品分類NO = " & Gai_No & " And "
        W_SQL = W_SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        ' Only rows with グループコード 1 are included in this sum; logistics rows with any other group
        ' code never reach TW750.
        W_SQL = W_SQL & " TT_物流シート_物流データ.グループコード = 1 And "
        W_SQL = W_SQL & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO
        W_SQL = W_SQL & " GROUP BY "
        W_SQL = W_SQL & " TM_データ区分.データ区分, "     '0
        W_SQL = W_SQL & " TM_データ区分.データ区分英語, "   '1
        W_SQL = W_SQL & " TT_物流シート_物流データ.区分, "  '2
        W_SQL = W_SQL & " TT_物流シート_物流データ.名称項目キー"         '3

        W_SQL = W_SQL & " ORDER BY "
        W_SQL = W_SQL & " First(TT_物流シート_物流データ.行番号)"        '出力経過順に出すため

        W_Data_Set1 = New ADODB.Recordset
        W_Data_Set1.Open(W_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        W_Comm = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        ' Same row handling as the site emission loop; the sequence numbers continue from wherever
        ' the first logistics block left them.
        Do Until W_Data_Set1.EOF = True

            W_Names = C06_KMST.GetName(CInt(Null_Check(W_Data_Set1.Fields(2))), Null_Check(W_Data_Set1.Fields(3)))
            If IsNothing(W_Names) = False Then
                内訳項目日本語 = W_Names(0)
                内訳項目英語 = W_Names(1)
            Else
                内訳項目日本語 = ""
                内訳項目英語 = ""
            End If

            区分 = Null_Check(W_Data_Set1.Fields(0))
            W_Id = Null_Check(W_Data_Set1.Fields(1))

            W_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & W_Comm & " )"

            W_SQL = W_SQL & " SELECT " & Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(W_Id, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Null_Check(W_Data_Set1.Fields(4)) _
                & ",''," & Null_Check(W_Data_Set1.Fields(2)) & ",'" & Replace(Null_Check(W_Data_Set1.Fields(3)), "'", "''") & "'," & Seq_No1

            EcoMDB.Conect.Execute(W_SQL)

            W_Data_Set1.MoveNext()
            Seq_No1 = Seq_No1 + 1
        Loop
        W_Data_Set1.Close()

        ' 使用データ

        処理経過表示更新("使用データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成")
        ' Use-sheet amounts are summed per data category, 区分 and name key for this product and
        ' stage.
        W_SQL = " SELECT "
        W_SQL = W_SQL & " TM_データ区分.データ区分, "     '0
        W_SQL = W_SQL & " TM_データ区分.データ区分英語, "   '1
        W_SQL = W_SQL & " TT_使用シート_使用データ.区分, "       '2
        W_SQL = W_SQL & " TT_使用シート_使用データ.名称項目キー, "       '3
        W_SQL = W_SQL & " Sum(TT_使用シート_使用データ.量)"       '4

        W_SQL = W_SQL & " From "
        W_SQL = W_SQL & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
        W_SQL = W_SQL & " Where "
        W_SQL = W_SQL & " TT_使用シート.製品分類NO = " & Gai_No & " And "
        W_SQL = W_SQL & " TT_使用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        W_SQL = W_SQL & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
        W_SQL = W_SQL & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO"
        W_SQL = W_SQL & " GROUP BY "
        ' Adding 製品分類NO to the grouping changes no groups, because the WHERE clause already fixes
        ' it to Gai_No.
        W_SQL = W_SQL & " TT_使用シート.製品分類NO, "    '0
        W_SQL = W_SQL & " TM_データ区分.データ区分, "     '0
        W_SQL = W_SQL & " TM_データ区分.データ区分英語, "   '1
        W_SQL = W_SQL & " TT_使用シート_使用データ.区分, "  '2
        W_SQL = W_SQL & " TT_使用シート_使用データ.名称項目キー"         '3

        W_SQL = W_SQL & " ORDER BY "
        W_SQL = W_SQL & " First(TT_使用シート_使用データ.行番号)"        '出力経過順に出すため

        W_Data_Set1 = New ADODB.Recordset
        W_Data_Set1.Open(W_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        W_Comm = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until W_Data_Set1.EOF = True

            W_Names = C06_KMST.GetName(CInt(Null_Check(W_Data_Set1.Fields(2))), Null_Check(W_Data_Set1.Fields(3)))
            If IsNothing(W_Names) = False Then
                内訳項目日本語 = W_Names(0)
                内訳項目英語 = W_Names(1)
            Else
                内訳項目日本語 = ""
                内訳項目英語 = ""
            End If

            区分 = Null_Check(W_Data_Set1.Fields(0))
            W_Id = Null_Check(W_Data_Set1.Fields(1))

            W_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & W_Comm & " )"

            W_SQL = W_SQL & " SELECT " & Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(W_Id, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Null_Check(W_Data_Set1.Fields(4)) _
                & ",''," & Null_Check(W_Data_Set1.Fields(2)) & ",'" & Replace(Null_Check(W_Data_Set1.Fields(3)), "'", "''") & "'," & Seq_No1

            EcoMDB.Conect.Execute(W_SQL)

            W_Data_Set1.MoveNext()
            Seq_No1 = Seq_No1 + 1
        Loop
        W_Data_Set1.Close()

        '       廃棄データ
        処理経過表示更新("廃棄データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成")
        W_SQL = " SELECT "
        W_SQL = W_SQL & " TM_データ区分.データ区分, "     '0
        W_SQL = W_SQL & " TM_データ区分.データ区分英語, "   '1
        W_SQL = W_SQL & " TT_廃棄シート_廃棄データ.区分, "   '2
        W_SQL = W_SQL & " TT_廃棄シート_廃棄データ.名称項目キー, "   '3
        W_SQL = W_SQL & " Sum(TT_廃棄シート_廃棄データ.量)"       '4
        W_SQL = W_SQL & " From "
        W_SQL = W_SQL & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
        W_SQL = W_SQL & " Where "
        W_SQL = W_SQL & " TT_廃棄シート.製品分類NO = " & Gai_No & " And "
        W_SQL = W_SQL & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
        W_SQL = W_SQL & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        W_SQL = W_SQL & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO"
        W_SQL = W_SQL & " GROUP BY "
        W_SQL = W_SQL & " TT_廃棄シート.製品分類NO, "    '0
        W_SQL = W_SQL & " TM_データ区分.データ区分, "     '0
        W_SQL = W_SQL & " TM_データ区分.データ区分英語, "   '1
        W_SQL = W_SQL & " TT_廃棄シート_廃棄データ.区分, "    '2
        W_SQL = W_SQL & " TT_廃棄シート_廃棄データ.名称項目キー"         '3

        W_SQL = W_SQL & " ORDER BY "
        W_SQL = W_SQL & " First(TT_廃棄シート_廃棄データ.行番号)"        '出力経過順に出すため

        W_Data_Set1 = New ADODB.Recordset
        W_Data_Set1.Open(W_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        W_Comm = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until W_Data_Set1.EOF = True

            W_Names = C06_KMST.GetName(CInt(Null_Check(W_Data_Set1.Fields(2))), Null_Check(W_Data_Set1.Fields(3)))
            If IsNothing(W_Names) = False Then
                内訳項目日本語 = W_Names(0)
                内訳項目英語 = W_Names(1)
            Else
                内訳項目日本語 = ""
                内訳項目英語 = ""
            End If

            区分 = Null_Check(W_Data_Set1.Fields(0))
            W_Id = Null_Check(W_Data_Set1.Fields(1))

            W_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & W_Comm & " )"

            W_SQL = W_SQL & " SELECT " & Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(W_Id, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Null_Check(W_Data_Set1.Fields(4)) _
                & ",''," & Null_Check(W_Data_Set1.Fields(2)) & ",'" & Replace(Null_Check(W_Data_Set1.Fields(3)), "'", "''") & "'," & Seq_No1

            EcoMDB.Conect.Execute(W_SQL)

            W_Data_Set1.MoveNext()
            Seq_No1 = Seq_No1 + 1
        Loop
        W_Data_Set1.Close()

        '       リサイクルデータ

        処理経過表示更新("リサイクルデータよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成")
        ' The vbCrLf breaks only lay out the SQL text; the query has the same grouping and
        ' ordering as the use and disposal blocks.
        W_SQL = " SELECT " & vbCrLf
        W_SQL = W_SQL & "   TM_データ区分.データ区分 " & vbCrLf
        W_SQL = W_SQL & " , TM_データ区分.データ区分英語 " & vbCrLf
        W_SQL = W_SQL & " , TT_リサイクルシート_リサイクルデータ.区分 " & vbCrLf
        W_SQL = W_SQL & " , TT_リサイクルシート_リサイクルデータ.名称項目キー " & vbCrLf
        W_SQL = W_SQL & " , SUM(TT_リサイクルシート_リサイクルデータ.量) " & vbCrLf
        W_SQL = W_SQL & " FROM " & vbCrLf
        W_SQL = W_SQL & "   TT_リサイクルシート, TT_リサイクルシート_リサイクルデータ, TM_データ区分" & vbCrLf
        W_SQL = W_SQL & " WHERE " & vbCrLf
        W_SQL = W_SQL & " TT_リサイクルシート.製品分類NO = " & Gai_No & " And " & vbCrLf
        W_SQL = W_SQL & " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Haiki & " And " & vbCrLf
        W_SQL = W_SQL & " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And " & vbCrLf
        W_SQL = W_SQL & " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO" & vbCrLf
        W_SQL = W_SQL & " GROUP BY " & vbCrLf
        W_SQL = W_SQL & " TT_リサイクルシート.製品分類NO, " & vbCrLf    '0
        W_SQL = W_SQL & " TM_データ区分.データ区分, " & vbCrLf     '0
        W_SQL = W_SQL & " TM_データ区分.データ区分英語, " & vbCrLf   '1
        W_SQL = W_SQL & " TT_リサイクルシート_リサイクルデータ.区分, " & vbCrLf    '2
        W_SQL = W_SQL & " TT_リサイクルシート_リサイクルデータ.名称項目キー" & vbCrLf         '3

        W_SQL = W_SQL & " ORDER BY " & vbCrLf
        W_SQL = W_SQL & " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"        '出力経過順に出すため

        W_Data_Set1 = New ADODB.Recordset
        W_Data_Set1.Open(W_SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        W_Comm = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do Until W_Data_Set1.EOF = True

            W_Names = C06_KMST.GetName(CInt(Null_Check(W_Data_Set1.Fields(2))), Null_Check(W_Data_Set1.Fields(3)))
            If IsNothing(W_Names) = False Then
                内訳項目日本語 = W_Names(0)
                内訳項目英語 = W_Names(1)
            Else
                内訳項目日本語 = ""
                内訳項目英語 = ""
            End If

            区分 = Null_Check(W_Data_Set1.Fields(0))
            W_Id = Null_Check(W_Data_Set1.Fields(1))

            W_SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & W_Comm & " )"

            W_SQL = W_SQL & " SELECT " & Gai_No & ",'" & Replace(区分, "'", "''") & "','" & Replace(W_Id, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Null_Check(W_Data_Set1.Fields(4)) _
                & ",''," & Null_Check(W_Data_Set1.Fields(2)) & ",'" & Replace(Null_Check(W_Data_Set1.Fields(3)), "'", "''") & "'," & Seq_No1

            EcoMDB.Conect.Execute(W_SQL)

            W_Data_Set1.MoveNext()
            Seq_No1 = Seq_No1 + 1
        Loop
        W_Data_Set1.Close()

        ' Folds the staged rows into T750. Rows from different blocks that share category names,
        ' breakdown names, 説明, 区分 and key merge into one. Example: staged amounts 3 at sequence 12
        ' and 4 at sequence 30 give one row with 7 and a sequence number chosen by First from one
        ' of them.
        W_SQL = " INSERT INTO T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        W_SQL = W_SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
        W_SQL = W_SQL & " From TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄"
        ' 区分 and キー are grouped on but not copied, so rows with identical labels but different
        ' keys still stay separate in T750.
        W_SQL = W_SQL & " GROUP BY 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
        ' Rows whose category name is 条件, whichever block staged them, are left out here and
        ' inserted unsummed by the next statement.
        W_SQL = W_SQL & " HAVING 区分日本語 <> '条件' "
        W_SQL = W_SQL & " ORDER BY "
        W_SQL = W_SQL & " First(シーケンスNO)"
        EcoMDB.Conect.Execute(W_SQL)

        ' Copies each 条件 row from TW750 as it is, keeping its own amount and sequence number.
        W_SQL = " INSERT INTO T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        W_SQL = W_SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO"
        W_SQL = W_SQL & " From TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄"
        W_SQL = W_SQL & " WHERE 区分日本語 = '条件' "
        W_SQL = W_SQL & " ORDER BY シーケンスNO"
        EcoMDB.Conect.Execute(W_SQL)

        ' 出力
        W_Comm = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"

        ' Writes T750 with the seven columns listed above, tab-separated, and passes シーケンスNO as
        ' the final argument.
        Call Table計算.File_Output("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄", W_Comm, vbTab, "T750", "シーケンスNO")

        処理経過表示更新("T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報テーブル削除")
        ' ﾃｰﾌﾞﾙのデータ削除   T700
        Call Table計算.Table_Data_Delete("T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報")

        ' ﾃｰﾌﾞﾙの件数取得   T710
        T710_Cnt = Table計算.Table_Cnt("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料")

        ' ﾃｰﾌﾞﾙの件数取得   T711
        T711_Cnt = Table計算.Table_Cnt("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工")

        ' ﾃｰﾌﾞﾙの件数取得   T712
        T712_Cnt = Table計算.Table_Cnt("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立")

        ' ﾃｰﾌﾞﾙの件数取得   T720
        T720_Cnt = Table計算.Table_Cnt("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費")

        ' ﾃｰﾌﾞﾙの件数取得   T721
        T721_Cnt = Table計算.Table_Cnt("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出")

        ' ﾃｰﾌﾞﾙの件数取得   T730
        T730_Cnt = Table計算.Table_Cnt("T730_製品ﾃﾞｰﾀｼｰﾄ_物流")

        ' ﾃｰﾌﾞﾙの件数取得   T740
        T740_Cnt = Table計算.Table_Cnt("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体")

        ' ﾃｰﾌﾞﾙの件数取得   T741
        T741_Cnt = Table計算.Table_Cnt("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品")

        ' ﾃｰﾌﾞﾙの件数取得   T750
        T750_Cnt = Table計算.Table_Cnt("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄")

        ' T700 holds the product, a 製品用シート名称NO that is always 0 here, and one record count per
        ' product data sheet table.
        W_Comm = "製品分類NO,製品用シート名称NO, T710レコード件数,T711レコード件数,T712レコード件数,T720レコード件数,T721レコード件数,T730レコード件数,T740レコード件数,T741レコード件数,T750レコード件数"

        W_SQL = " INSERT INTO T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報 ( " & W_Comm & " )"
        W_SQL = W_SQL & " SELECT "
        ' The counts follow in the same order as the column list, T710 through T750, so the two
        ' lists must be kept aligned.
        W_SQL = W_SQL & Gai_No & ",0,"
        W_SQL = W_SQL & T710_Cnt & ","
        W_SQL = W_SQL & T711_Cnt & ","
        W_SQL = W_SQL & T712_Cnt & ","
        W_SQL = W_SQL & T720_Cnt & ","
        W_SQL = W_SQL & T721_Cnt & ","
        W_SQL = W_SQL & T730_Cnt & ","
        W_SQL = W_SQL & T740_Cnt & ","
        W_SQL = W_SQL & T741_Cnt & ","
        ' T750_Cnt is taken after the inserts above, so it includes the rows this method just
        ' wrote.
        W_SQL = W_SQL & T750_Cnt

        EcoMDB.Conect.Execute(W_SQL)


        ' Writes T700 with the same column list used for its insert, tab-separated, and passes an
        ' empty final argument.
        Call Table計算.File_Output("T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報", W_Comm, vbTab, "T700", "")

    End Function

End Class
