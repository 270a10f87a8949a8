' Builds the usage-stage consumables table for one product classification. It first sums the
' waste-sheet quantities, then the recycling-sheet quantities, into a work table. The work rows
' are then collapsed into the final table, which is written out with a tab separator. Both source
' queries filter on Product_Data.Gai_No and Keijou_NO_Shiyou and resolve each row's display names
' through C06_KMST.GetName. Each grouped source row becomes one work row with a running sequence
' number. The final grouping merges entries from both sheets that share names, kind and key.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports ADODB
Imports EXCEL = Microsoft.Office.Interop.Excel

Partial Public Class C06_リサイクル用データ計算

#Region "製品概要画面"
    '製品概要画面の情報を格納

#End Region

#Region "テキストファイル処理関係"
#End Region

#Region "製品データマスタ"
#End Region

#Region "製品データシート計算"
    '計上段階
#End Region

    Function 製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成() As Integer

        Const My_Procedure_Name As String = "T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成"
        Call 処理経過表示更新(My_Procedure_Name)

        'T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブルのデータを削除する
        Call Table計算.Table_Data_Delete("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品")
        ' The work table is emptied as well as the final table, so rows left from an earlier run
        ' are not summed into this result.
        Call Table計算.Table_Data_Delete("TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品")

        ' The counter is shared by both loops, so recycling rows continue after waste rows. With
        ' three waste rows numbered 1 to 3, the first recycling row gets 4. Being Short, it
        ' overflows past 32767 rows in total.
        Dim AddCount As Short = 1

        Dim SQL_Naiyou As String
        Dim W_Section_Jp As String
        Dim W_Section_En As String

        Dim NAME_DATA() As String

        Dim W_Conten_Jp As String
        Dim W_Conten_En As String

        Dim RS As ADODB.Recordset

        'TT_廃棄シートテーブルより 該当データを取り出す
        SQL_Naiyou = " SELECT "
        SQL_Naiyou &= " TM_データ区分.データ区分, "
        SQL_Naiyou &= " TM_データ区分.データ区分英語, "
        SQL_Naiyou &= " TT_廃棄シート_廃棄データ.区分, "
        SQL_Naiyou &= " TT_廃棄シート_廃棄データ.名称項目キー, "
        ' The loop reads the columns by position: 0 and 1 are the section names, 2 is the kind, 3
        ' is the name key and 4 is this sum.
        SQL_Naiyou &= " Sum(TT_廃棄シート_廃棄データ.量)"
        SQL_Naiyou &= " From "
        SQL_Naiyou &= " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
        SQL_Naiyou &= " Where "
        ' Both filter values are concatenated without quotes, so they must be numeric.
        SQL_Naiyou &= " TT_廃棄シート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL_Naiyou &= " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
        SQL_Naiyou &= " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
        SQL_Naiyou &= " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO"

        SQL_Naiyou &= " GROUP BY "
        SQL_Naiyou &= " TT_廃棄シート.製品分類NO, "
        SQL_Naiyou &= " TM_データ区分.データ区分, "
        SQL_Naiyou &= " TM_データ区分.データ区分英語, "
        SQL_Naiyou &= " TT_廃棄シート_廃棄データ.区分, "
        SQL_Naiyou &= " TT_廃棄シート_廃棄データ.名称項目キー"
        SQL_Naiyou &= " ORDER BY "
        ' Groups come back in the order of their first sheet line, and AddCount records that order
        ' as the sequence number.
        SQL_Naiyou &= " First(TT_廃棄シート_廃棄データ.行番号)"

        RS = New ADODB.Recordset
        RS.Open(SQL_Naiyou, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Dim Output_Str As String
        Output_Str = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do While RS.EOF = False

            ' The kind column must convert to Integer. When GetName returns Nothing, both content
            ' names are stored as empty strings.
            NAME_DATA = C06_KMST.GetName(CInt(Null_Check(RS.Fields(2))), Null_Check(RS.Fields(3)))
            If IsNothing(NAME_DATA) = False Then
                W_Conten_Jp = NAME_DATA(0)
                W_Conten_En = NAME_DATA(1)
            Else
                W_Conten_Jp = ""
                W_Conten_En = ""
            End If

            'データ区分
            W_Section_Jp = Null_Check(RS.Fields(0))
            W_Section_En = Null_Check(RS.Fields(1))

            'ﾃﾞｰﾀｰﾍﾞｰｽへの書き込み用文字の編集
            SQL_Naiyou = " INSERT INTO TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品 ( " & Output_Str & " )"

            ' Text values have single quotes doubled to stay inside the literals. The quantity
            ' goes in unquoted, and the description is always an empty string.
            SQL_Naiyou = SQL_Naiyou & _
            " SELECT " & _
            Product_Data.Gai_No & _
            ",'" & Replace(W_Section_Jp, "'", "''") & "'" & _
            ",'" & Replace(W_Section_En, "'", "''") & "'" & _
            ",'" & Replace(W_Conten_Jp, "'", "''") & "'" & _
            ",'" & Replace(W_Conten_En, "'", "''") & "'" & _
            "," & Null_Check(RS.Fields(4)) & _
            ",''" & _
                    "," & Null_Check(RS.Fields(2)) & _
                    ",'" & Replace(Null_Check(RS.Fields(3)), "'", "''") & "'" & _
            "," & AddCount


            ' Rows are inserted one at a time, inside the loop, while the recordset is still open.
            Call EcoMDB.Conect.Execute(SQL_Naiyou)

            RS.MoveNext()

            AddCount += 1

        Loop

        RS.Close()

        'TT_リサイクルシートテーブルより 該当データを取り出す
        SQL_Naiyou = " SELECT "
        SQL_Naiyou &= " TM_データ区分.データ区分, "
        SQL_Naiyou &= " TM_データ区分.データ区分英語, "
        SQL_Naiyou &= " TT_リサイクルシート_リサイクルデータ.区分, "
        SQL_Naiyou &= " TT_リサイクルシート_リサイクルデータ.名称項目キー, "
        SQL_Naiyou &= " SUM(TT_リサイクルシート_リサイクルデータ.量)"
        SQL_Naiyou &= " FROM "
        SQL_Naiyou &= " TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分"
        SQL_Naiyou &= " WHERE "
        SQL_Naiyou &= " TT_リサイクルシート.製品分類NO = " & Product_Data.Gai_No & " And "
        SQL_Naiyou &= " TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Shiyou & " And "
        SQL_Naiyou &= " TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And "
        SQL_Naiyou &= " TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO"

        SQL_Naiyou &= " GROUP BY "
        SQL_Naiyou &= " TT_リサイクルシート.製品分類NO, "
        SQL_Naiyou &= " TM_データ区分.データ区分, "
        SQL_Naiyou &= " TM_データ区分.データ区分英語, "
        SQL_Naiyou &= " TT_リサイクルシート_リサイクルデータ.区分, "
        SQL_Naiyou &= " TT_リサイクルシート_リサイクルデータ.名称項目キー"
        SQL_Naiyou &= " ORDER BY "
        SQL_Naiyou &= " FIRST(TT_リサイクルシート_リサイクルデータ.行番号)"

        RS = New ADODB.Recordset

        ' This second pass repeats the first one with the recycling sheet tables, writing into the
        ' same work table.
        RS.Open(SQL_Naiyou, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)


        Output_Str = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

        Do While RS.EOF = False

            NAME_DATA = C06_KMST.GetName(CInt(Null_Check(RS.Fields(2))), Null_Check(RS.Fields(3)))
            If IsNothing(NAME_DATA) = False Then
                W_Conten_Jp = NAME_DATA(0)
                W_Conten_En = NAME_DATA(1)
            Else
                W_Conten_Jp = ""
                W_Conten_En = ""
            End If

            'データ区分
            W_Section_Jp = Null_Check(RS.Fields(0))
            W_Section_En = Null_Check(RS.Fields(1))

            'ﾃﾞｰﾀｰﾍﾞｰｽへの書き込み用文字の編集
            SQL_Naiyou = " INSERT INTO TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品 ( " & Output_Str & " )"

            SQL_Naiyou = SQL_Naiyou & _
            " SELECT " & _
            Product_Data.Gai_No & _
            ",'" & Replace(W_Section_Jp, "'", "''") & "'" & _
            ",'" & Replace(W_Section_En, "'", "''") & "'" & _
            ",'" & Replace(W_Conten_Jp, "'", "''") & "'" & _
            ",'" & Replace(W_Conten_En, "'", "''") & "'" & _
            "," & Null_Check(RS.Fields(4)) & _
            ",''" & _
            "," & Null_Check(RS.Fields(2)) & _
            ",'" & Replace(Null_Check(RS.Fields(3)), "'", "''") & "'" & _
            "," & AddCount


            Call EcoMDB.Conect.Execute(SQL_Naiyou)


            RS.MoveNext()

            ' The counter is not reset, so sequence numbers stay unique across both sheets.
            AddCount += 1

        Loop

        RS.Close()

        ' Work rows are grouped by names, description, kind and key. For example, waste 2.0 and
        ' recycling 1.5 with equal values in all of these become one row of 3.5. Kind and key are
        ' grouped but not copied, so entries that differ only in them stay separate rows.
        SQL_Naiyou = " INSERT INTO T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品 (製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
        SQL_Naiyou &= " SELECT 製品分類NO,区分日本語,区分英語, "
        SQL_Naiyou &= " 内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
        SQL_Naiyou &= " From TW741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品"
        SQL_Naiyou &= " GROUP BY "
        SQL_Naiyou &= " 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"
        SQL_Naiyou &= " ORDER BY First(シーケンスNO)"

        Call EcoMDB.Conect.Execute(SQL_Naiyou)

        Output_Str = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"

        ' The exported column list leaves out シーケンスNO, which is passed as the last argument after
        ' the tab separator and the "T741" name.
        Call Table計算.File_Output("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品", Output_Str, vbTab, "T741", "シーケンスNO")
    End Function


End Class
