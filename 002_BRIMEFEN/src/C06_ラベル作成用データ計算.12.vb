' Builds the usage-stage product data sheet table T740 for the current product classification
' (Product_Data.Gai_No) and stage (Keijou_NO_Shiyou), then exports it. The single function empties
' the work table TW740 and T740, then fills TW740 from these sources in turn: product-sheet
' weights, processing and assembly rows made by 計算Table_7, site consumables, site emissions,
' logistics condition rows, other logistics totals and usage totals. One running counter numbers
' every row across all of these blocks. Finally the work rows are merged into T740, with condition
' rows kept apart, and Table計算.File_Output writes the result out.
#Region "Imports"
Imports BRIMEFEN.Publication
Imports Microsoft.VisualBasic.Compatibility
#End Region

Partial Public Class C06_ラベル作成用データ計算

    'SQL
    '計算workalea
#Region "製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成"
    ''' <summary>
    ''' Product_Data.Gai_No, Keijou_NO_Shiyou and Jouken_NO are pasted into the SQL text unquoted,
    ''' so they must hold numeric values before this is called. Each block appends to TW740 through
    ''' EcoMDB.Conect and advances the shared counter.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成() As Integer
        処理経過表示更新("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成")
        ' Both tables are cleared first because every later statement only appends. Without this,
        ' rows left from an earlier run would be merged and summed into this run's totals.
        Table計算.Table_Data_Delete("TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体")
        Table計算.Table_Data_Delete("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体")

        ' One counter numbers every TW740 row across all blocks, so its order matches the order in
        ' which the blocks run. It is a Short, so more than 32767 rows in total would overflow.
        Dim Anken_Seq_No As Short = 1
        ' For each 区分 and キー pair on this classification's product sheets at this stage, sums the
        ' weights. Weight rows are matched to items through シーケンスNO = 製品DS項目NO. Groups are sorted
        ' by the sequence number of their first item, which keeps sheet order.
        Dim sql As String = " SELECT "
        sql = sql & " TT_製品用シート_製品DS項目.区分, "
        sql = sql & " TT_製品用シート_製品DS項目.製品DS項目キー, "
        sql = sql & " Sum(TT_製品用シート_重量.重量)"
        sql = sql & " From "
        sql = sql & " TT_製品用シート,TT_製品用シート_製品DS項目,TT_製品用シート_重量"
        sql = sql & " Where "
        sql = sql & " TT_製品用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_製品用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
        sql = sql & " TT_製品用シート.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO And "
        sql = sql & " TT_製品用シート_製品DS項目.製品用シート名称NO = TT_製品用シート_重量.製品用シート名称NO And "
        sql = sql & " TT_製品用シート_製品DS項目.シーケンスNO = TT_製品用シート_重量.製品DS項目NO"
        sql = sql & " GROUP BY "
        sql = sql & " TT_製品用シート_製品DS項目.区分, "
        sql = sql & " TT_製品用シート_製品DS項目.製品DS項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " First(TT_製品用シート_製品DS項目.シーケンスNO)"
        Dim 製品DS As New ADODB.Recordset
        製品DS.Open(sql, EcoMDB.Conect, 1, 3, 1)
        ' The column order here must match the order of the values in every SELECT that feeds the
        ' INSERTs below. The last three columns are 区分, キー and the sequence number.
        Dim keylist As String = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        While 製品DS.EOF = False
            Dim Namedata As String()
            ' GetName takes the 区分 and the キー and returns the Japanese name at index 0 and the
            ' English name at index 1. When it returns Nothing, both names are left blank and the
            ' row is still inserted.
            Namedata = C06_KMST.GetName(Null_Check(製品DS.Fields(0)), Null_Check(製品DS.Fields(1)))
            Dim 日本名称, 英訳名称 As String
            If IsNothing(Namedata) = False Then
                日本名称 = Namedata(0)
                英訳名称 = Namedata(1)
            Else
                日本名称 = ""
                英訳名称 = ""
            End If
            ' Product-sheet rows always get the fixed Japanese label 消費. Only the English label is
            ' read from TM_データ区分.
            Dim 区分日本語 As String = "消費"
            sql = " SELECT データ区分英語 From TM_データ区分 WHERE データ区分 = '消費'"
            Dim 区分データ区分 As New ADODB.Recordset
            区分データ区分.Open(sql, EcoMDB.Conect, 1, 3, 1)
            Dim 区分英語 As String
            ' If TM_データ区分 has no 消費 row, the English label falls back to the literal
            ' "Consumption".
            If 区分データ区分.RecordCount <> 0 Then
                区分英語 = Null_Check(区分データ区分.Fields(0))
            Else
                区分英語 = "Consumption"
            End If
            区分データ区分.Close()

            sql = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keylist & " )"
            ' When the summed weight comes back empty, for example because every weight in the
            ' group is null, 0 is written as 量 so the numeric slot in the INSERT is not left
            ' blank.
            If Null_Check(製品DS.Fields(2)) = "" Then
                ' Single quotes are doubled so that names containing an apostrophe stay inside
                ' their string literals. The numeric 区分, the amount and the counter are inserted
                ' unquoted.
                sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & 区分日本語 & "','" & Replace(区分英語, "'", "''") & "','" & Replace(日本名称, "'", "''") & "','" & Replace(英訳名称, "'", "''") & "',0,''," _
                            & Null_Check(製品DS.Fields(0)) & ",'" & Replace(Null_Check(製品DS.Fields(1)), "'", "''") & "'," & Anken_Seq_No
            Else
                sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & 区分日本語 & "','" & Replace(区分英語, "'", "''") & "','" & Replace(日本名称, "'", "''") & "','" & Replace(英訳名称, "'", "''") & "'," _
                                    & Null_Check(製品DS.Fields(2)) & ",''," _
                                                & Null_Check(製品DS.Fields(0)) & ",'" & Replace(Null_Check(製品DS.Fields(1)), "'", "''") & "'," & Anken_Seq_No
            End If
            EcoMDB.Conect.Execute(sql)
            製品DS.MoveNext()
            Anken_Seq_No = Anken_Seq_No + 1
        End While
        製品DS.Close()
        処理経過表示更新("加工、組立データをセット作成")
        ' The current counter is handed to T7XX_Kakou_Kumi_Table_Create, and the value it returns
        ' is used from here on. For example, after three product rows numbered 1 to 3, it receives
        ' 4, so its rows fall between the product rows and the site rows.
        Anken_Seq_No = 計算Table_7.T7XX_Kakou_Kumi_Table_Create("TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体", keylist, Keijou_NO_Shiyou, Anken_Seq_No)
''''サイト消耗品
        sql = " SELECT "
        ' For site consumables, sums 台 per classification, 区分 and キー. The master table supplies
        ' the Japanese and English classification names, which become the row labels.
        sql = sql & " TM_サイト消耗品分類.サイト消耗品分類, "
        sql = sql & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        sql = sql & " TT_サイト用シート_サイト消耗品.区分, "
        sql = sql & " TT_サイト用シート_サイト消耗品.名称項目キー, "
        sql = sql & " Sum(TT_サイト用シート_サイト消耗品.台)"
        sql = sql & " From "
        sql = sql & " TT_サイト用シート,TT_サイト用シート_サイト消耗品,TM_サイト消耗品分類"
        sql = sql & " Where "
        sql = sql & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
        sql = sql & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト消耗品.サイト用シート名称NO And "
        sql = sql & " TT_サイト用シート_サイト消耗品.サイト消耗品分類NO = TM_サイト消耗品分類.サイト消耗品分類NO"
        sql = sql & " GROUP BY "
        sql = sql & " TM_サイト消耗品分類.サイト消耗品分類, "
        sql = sql & " TM_サイト消耗品分類.サイト消耗品分類英語, "
        sql = sql & " TT_サイト用シート_サイト消耗品.区分, "
        sql = sql & " TT_サイト用シート_サイト消耗品.名称項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " First(TT_サイト用シート_サイト消耗品.行番号)"
        Dim サイト消耗品 As New ADODB.Recordset
        サイト消耗品.Open(sql, EcoMDB.Conect, 1, 3, 1)
        keylist = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        While サイト消耗品.EOF = False
            Dim 日本名称 As String
            Dim 英訳名称 As String

            Dim Namedata As String()
            Namedata = C06_KMST.GetName(Null_Check(サイト消耗品.Fields(2)), Null_Check(サイト消耗品.Fields(3)))
            If IsNothing(Namedata) = False Then
                日本名称 = Namedata(0)
                英訳名称 = Namedata(1)
            Else
                日本名称 = ""
                英訳名称 = ""
            End If
            ' Unlike the product block, the 区分 labels here come from the site-consumable
            ' classification master rather than a fixed word.
            Dim BUNRUI_JP As String = Null_Check(サイト消耗品.Fields(0))
            Dim BUNRUI_EN As String = Null_Check(サイト消耗品.Fields(1))
            sql = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keylist & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(BUNRUI_JP, "'", "''") & "','" & Replace(BUNRUI_EN, "'", "''") & "','" & Replace(日本名称, "'", "''") & "','" & Replace(英訳名称, "'", "''") & "'," _
                                    & Null_Check(サイト消耗品.Fields(4)) & ",''," _
                                                & Null_Check(サイト消耗品.Fields(2)) & ",'" & Replace(Null_Check(サイト消耗品.Fields(3)), "'", "''") & "'," & Anken_Seq_No
            EcoMDB.Conect.Execute(sql)
            サイト消耗品.MoveNext()
            Anken_Seq_No = Anken_Seq_No + 1
        End While
        サイト消耗品.Close()
        処理経過表示更新("サイト排出物用入力データよりT740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データ作成")
        ' Site emissions use the same shape as the consumables query: 台 summed per emission
        ' classification, 区分 and キー, sorted by the first line number of each group.
        sql = " SELECT "
        sql = sql & " TM_サイト排出物分類.サイト排出物分類, "
        sql = sql & " TM_サイト排出物分類.サイト排出物分類英語, "
        sql = sql & " TT_サイト用シート_サイト排出物.区分, "
        sql = sql & " TT_サイト用シート_サイト排出物.名称項目キー, "
        sql = sql & " Sum(TT_サイト用シート_サイト排出物.台)"
        sql = sql & " From "
        sql = sql & " TT_サイト用シート,TT_サイト用シート_サイト排出物,TM_サイト排出物分類"
        sql = sql & " Where "
        sql = sql & " TT_サイト用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
        sql = sql & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
        sql = sql & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO"
        sql = sql & " GROUP BY "
        sql = sql & " TM_サイト排出物分類.サイト排出物分類, "
        sql = sql & " TM_サイト排出物分類.サイト排出物分類英語, "
        sql = sql & " TT_サイト用シート_サイト排出物.区分, "
        sql = sql & " TT_サイト用シート_サイト排出物.名称項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " First(TT_サイト用シート_サイト排出物.行番号)"
        Dim サイト排出物 As New ADODB.Recordset
        サイト排出物.Open(sql, EcoMDB.Conect, 1, 3, 1)
        keylist = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        While サイト排出物.EOF = False
            Dim 日本名称 As String
            Dim 英訳名称 As String

            Dim Namedata As String()
            Namedata = C06_KMST.GetName(Null_Check(サイト排出物.Fields(2)), Null_Check(サイト排出物.Fields(3)))
            If IsNothing(Namedata) = False Then
                日本名称 = Namedata(0)
                英訳名称 = Namedata(1)
            Else
                日本名称 = ""
                英訳名称 = ""
            End If
            Dim BUNRUI_JP As String = Null_Check(サイト排出物.Fields(0))
            Dim BUNRUI_EN As String = Null_Check(サイト排出物.Fields(1))
            sql = ""
            sql = sql & " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keylist & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(BUNRUI_JP, "'", "''") & "','" & Replace(BUNRUI_EN, "'", "''") & "','" & Replace(日本名称, "'", "''") & "','" & Replace(英訳名称, "'", "''") & "'," _
                                    & Null_Check(サイト排出物.Fields(4)) & ",''," _
                                                & Null_Check(サイト排出物.Fields(2)) & ",'" & Replace(Null_Check(サイト排出物.Fields(3)), "'", "''") & "'," & Anken_Seq_No
            EcoMDB.Conect.Execute(sql)
            サイト排出物.MoveNext()
            Anken_Seq_No = Anken_Seq_No + 1
        End While
        サイト排出物.Close()
        ''物流及び使用データより消費(物流入力 FROM 区分データで存在するものすべて)
        処理経過表示更新("物流データよりT740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データ作成")
        ' Condition rows are read one by one without summing, limited to data category Jouken_NO.
        ' They are sorted by sheet and line so the every-fifth-row step below counts rows in a
        ' fixed order.
        sql = " SELECT "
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
        sql = sql & " TT_物流シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
        sql = sql & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        sql = sql & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
        sql = sql & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"
        Dim 物流データ As New ADODB.Recordset
        物流データ.Open(sql, EcoMDB.Conect, 1, 3, 1)
        keylist = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        ' dummy cycles 1, 2, 3, 4, 5 and then back to 1, and a row is inserted only when it reads
        ' 5. For example, with 12 rows, only the 5th and 10th are written.
        Dim dummy As Short = 1
        While 物流データ.EOF = False
            '条件データ取得
            If dummy = 5 Then
                Dim Namedata As String()
                Namedata = C06_KMST.GetName(Null_Check(物流データ.Fields(2)), Null_Check(物流データ.Fields(3)))
                Dim 日本名称, 英訳名称 As String
                If IsNothing(Namedata) = False Then
                    日本名称 = Namedata(0)
                    英訳名称 = Namedata(1)
                Else
                    日本名称 = ""
                    英訳名称 = ""
                End If
                ' The label comes from TM_データ区分 for Jouken_NO. The final merge separates condition
                ' rows by the text 条件, so that master entry must read 条件 for these rows to stay
                ' unsummed.
                Dim 区分日本語 As String = Null_Check(物流データ.Fields(0))
                Dim 区分英語 As String = Null_Check(物流データ.Fields(1))
                sql = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keylist & " )"
                sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(日本名称, "'", "''") & "','" & Replace(英訳名称, "'", "''") & "'," _
                                    & Null_Check(物流データ.Fields(4)) & ",''," _
                                                & Null_Check(物流データ.Fields(2)) & ",'" & Replace(Null_Check(物流データ.Fields(3)), "'", "''") & "'," & Anken_Seq_No
                EcoMDB.Conect.Execute(sql)
            End If
            If dummy = 5 Then
                dummy = 1
            Else
                dummy = dummy + 1
            End If
            物流データ.MoveNext()
            ' Anken_Seq_No also advances for skipped rows, so condition rows keep their place
            ' between the blocks before and after.
            Anken_Seq_No = Anken_Seq_No + 1
        End While
        物流データ.Close()
        ' The remaining logistics rows with group code 1 are summed per category, 区分 and キー.
        ' Jouken_NO is excluded so the condition rows handled above are not counted twice.
        sql = " SELECT "
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_物流シート_物流データ.区分, "
        sql = sql & " TT_物流シート_物流データ.名称項目キー, "
        sql = sql & " Sum(TT_物流シート_物流データ.量)"
        sql = sql & " From "
        sql = sql & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
        sql = sql & " Where "
        sql = sql & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        sql = sql & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
        sql = sql & " TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_物流シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
        sql = sql & " TT_物流シート_物流データ.グループコード = 1 And "
        sql = sql & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO
        sql = sql & " GROUP BY "
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_物流シート_物流データ.区分, "
        sql = sql & " TT_物流シート_物流データ.名称項目キー"
        sql = sql & " ORDER BY "
        sql = sql & " First(TT_物流シート_物流データ.行番号)"
        Dim 物流集計データ As New ADODB.Recordset
        物流集計データ.Open(sql, EcoMDB.Conect, 1, 3, 1)
        keylist = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        While 物流集計データ.EOF = False
            Dim Namedata As String()
            Namedata = C06_KMST.GetName(Null_Check(物流集計データ.Fields(2)), Null_Check(物流集計データ.Fields(3)))
            Dim 日本名称, 英訳名称 As String
            If IsNothing(Namedata) = False Then
                日本名称 = Namedata(0)
                英訳名称 = Namedata(1)
            Else
                日本名称 = ""
                英訳名称 = ""
            End If
            Dim 区分日本語 As String = Null_Check(物流集計データ.Fields(0))
            Dim 区分英語 As String = Null_Check(物流集計データ.Fields(1))
            sql = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keylist & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(日本名称, "'", "''") & "','" & Replace(英訳名称, "'", "''") & "'," _
                                    & Null_Check(物流集計データ.Fields(4)) & ",''," _
                                                & Null_Check(物流集計データ.Fields(2)) & ",'" & Replace(Null_Check(物流集計データ.Fields(3)), "'", "''") & "'," & Anken_Seq_No
            EcoMDB.Conect.Execute(sql)
            物流集計データ.MoveNext()
            Anken_Seq_No = Anken_Seq_No + 1
        End While
        物流集計データ.Close()
        処理経過表示更新("使用データよりT740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体データ作成")
        ' Usage data are summed per category, 区分 and キー. 製品分類NO is also in the GROUP BY, but the
        ' WHERE clause already fixes it to one value, so it never splits a group.
        sql = " SELECT "
        sql = sql & " TM_データ区分.データ区分, "
        sql = sql & " TM_データ区分.データ区分英語, "
        sql = sql & " TT_使用シート_使用データ.区分, "
        sql = sql & " TT_使用シート_使用データ.名称項目キー, "
        sql = sql & " Sum(TT_使用シート_使用データ.量)"
        sql = sql & " From "
        sql = sql & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
        sql = sql & " Where "
        sql = sql & " TT_使用シート.製品分類NO = " & Product_Data.Gai_No & " And "
        sql = sql & " TT_使用シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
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
        Dim 使用データ As New ADODB.Recordset
        使用データ.Open(sql, EcoMDB.Conect, 1, 3, 1)
        keylist = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
        While 使用データ.EOF = False
            Dim Namedata As String()
            Namedata = C06_KMST.GetName(Null_Check(使用データ.Fields(2)), Null_Check(使用データ.Fields(3)))
            Dim 日本名称, 英訳名称 As String
            If IsNothing(Namedata) = False Then
                日本名称 = Namedata(0)
                英訳名称 = Namedata(1)
            Else
                日本名称 = ""
                英訳名称 = ""
            End If
            Dim 区分日本語 As String = Null_Check(使用データ.Fields(0))
            Dim 区分英語 As String = Null_Check(使用データ.Fields(1))
            sql = " INSERT INTO TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 ( " & keylist & " )"
            sql = sql & " SELECT " & Product_Data.Gai_No & ",'" & Replace(区分日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(日本名称, "'", "''") & "','" & Replace(英訳名称, "'", "''") & "'," _
                                    & Null_Check(使用データ.Fields(4)) & ",''," _
                                                & Null_Check(使用データ.Fields(2)) & ",'" & Replace(Null_Check(使用データ.Fields(3)), "'", "''") & "'," & Anken_Seq_No
            EcoMDB.Conect.Execute(sql)
            使用データ.MoveNext()
            Anken_Seq_No = Anken_Seq_No + 1
        End While
        使用データ.Close()
        ' Rows that share labels, 説明, 区分 and キー are merged across all blocks: 量 is summed, and the
        ' group's First sequence number is kept. 区分 and キー split groups but are not copied. For
        ' example, two rows with 量 2.5 and 1.5 become one row with 4.
        sql = " INSERT INTO T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 (製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        sql = sql & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
        sql = sql & " From TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体"
        sql = sql & " GROUP BY 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
        sql = sql & " HAVING 区分日本語 <> '条件' "
        sql = sql & " ORDER BY "
        sql = sql & " First(シーケンスNO)"
        EcoMDB.Conect.Execute(sql)

        ' Condition rows skip the merge. Each one is copied individually with its own amount and
        ' sequence number, so repeated condition entries stay separate lines.
        sql = " INSERT INTO T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体 (製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        sql = sql & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO"
        sql = sql & " From TW740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体"
        sql = sql & " WHERE 区分日本語 = '条件' "
        sql = sql & " ORDER BY シーケンスNO"
        EcoMDB.Conect.Execute(sql)

        ' Only the seven label, amount and description columns are passed as the export column
        ' list. シーケンスNO is passed on its own, as a separate argument.
        keylist = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"
        Table計算.File_Output("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体", keylist, vbTab, "T740", "シーケンスNO")
    End Function
#End Region
End Class
