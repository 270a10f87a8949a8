' Builds the LCI output tables for the material-production stage of product class
' Product_Data.Gai_No and writes them to tab-separated files. A first pass flattens seven source
' sheets into two work tables: product DS items, site consumables, site emissions, logistics, use,
' disposal and recycling. TW521 gets one row per 区分, key and sheet, with exactly one source flag
' set, and TW531 gets the summed quantity for that same row. A second pass groups TW521 by 区分 and
' key, and each group becomes a column (Jyunji). A 区分 0 key gets its own described column, whose
' vertical cells are its factors multiplied by the key's total quantity. All other 区分 keys share
' one trailing 実測値 column, placed at their own row position. T521, T531, T541 and T551 are filled
' only in these passes and then exported, so the clearing, the two passes and the exports must run
' in this order.
Option Strict Off
Option Explicit On
Friend Partial Class C06_ラベル作成用データ計算_Table5

    '***********************************************************************************
    '   機能｛　ｱｳﾄﾌﾟｯﾄ時のデータテーブルを作り
    '　　　　　縦横のシーケンスをもつｲﾝﾍﾞﾝﾄﾘを作り値を入れｱｳﾄﾌﾟｯﾄを行なう　　　　　　　
    '　   入力｛
    '     出力｛　なし
    '    機能説明｛｝
    '　　備考｛
    '　　作成日｛
    '　　変更日｛
    '***********************************************************************************
    'TW521_LCI_原単位項目１：横テーブル
    Public Sub T5X1_Table_Create()

        ' Stage number looked up once by name; every source query filters its sheet table on
        ' 計上ステージNO with this value.
        Dim Kaijyou_Stage As Short
        Dim K, S, R As ADODB.Recordset
        Dim Sql_Text As String
        ' Holds the データ区分NO of the '控除' data class. Logistics, use, disposal and recycling
        ' quantities of this class are written negated into TW531.
        Dim CCC As Short
        ' One T521 row in the column order of the header written at the end: indexes 1 to 14 are
        ' the descriptive fields, 15 to 20 the six source flags as "0" or "1" strings; index 0 is
        ' never set here.
        Dim Code(20) As String
        ' One T531 row: product class, 区分, vertical position Tate, column Jyunji and value; index
        ' 6 is set to an empty string before each insert.
        Dim Write_Data(6) As String
        ' One T541 row: product class, Tate, Jyunji and the raw factor value used for that cell.
        Dim Code_Data(4) As String
        ' One T551 row: product class, 区分, column Jyunji and the key's summed quantity.
        Dim Input_Data(4) As String
        ' Column number of the next 区分 0 key. It starts at 1 and advances only after a 区分 0 key,
        ' so every other key shares the column after the last 区分 0 key.
        Dim Jyunji As Short
        ' Sum of the TW531 values for the current 区分 and key, that is the quantity added up over
        ' every source and sheet with deductions already negated.
        Dim Yakujyou_Gokei As Double
        ' Vertical row number, counted from 1 in the code order of the factor or inventory master
        ' that the current key belongs to.
        Dim Tate As Short
        Dim Code_Key As String
        ' 区分 of the previous key in the second pass. While it is 0, the flags in Code(15..20) are
        ' reset before the next key is handled; once it is non-zero, they accumulate.
        Dim Kubun As Short
        ' Set as soon as any key with 区分 other than 0 appears; it decides whether the shared 実測値
        ' row is written to T521 after the loop.
        Dim FlagForStd As Boolean
        Dim Koumoku_Name As String
        Dim N As Object
        '計上ステージ名称取得
        Dim Stage_Type As String : Stage_Type = "素材製造"
        ' The extra parentheses make VB pass Stage_Type as a value rather than by reference.
        Kaijyou_Stage = Table計算.Keijou_Stage_Get((Stage_Type))
        'テンポラリーテーブル初期設定
        Table計算.Table_Data_Delete(("TW521_LCI_原単位項目1"))
        Table計算.Table_Data_Delete(("TW531_LCI_値1"))
        Table計算.Table_Data_Delete(("T521_LCI_原単位項目1"))
        Table計算.Table_Data_Delete(("T531_LCI_値1"))
        Table計算.Table_Data_Delete(("T541_LCI_原単位値1"))
        Table計算.Table_Data_Delete(("T551_入力値1"))
        '項目入力用配列の初期化
        Code(15) = CStr(0)
        Code(16) = CStr(0)
        Code(17) = CStr(0)
        Code(18) = CStr(0)
        Code(19) = CStr(0)
        Code(20) = CStr(0)

        '製品DS項目の振り分け()
        Sql_Text = "SELECT "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " A.区分, "
        Sql_Text = Sql_Text & " A.製品DS項目キー, "
        Sql_Text = Sql_Text & " A.製品用シート名称NO"
        Sql_Text = Sql_Text & " From "
        Sql_Text = Sql_Text & " TT_製品用シート_製品DS項目 A, "
        Sql_Text = Sql_Text & " TT_製品用シート B"
        Sql_Text = Sql_Text & " Where "
        Sql_Text = Sql_Text & " B.製品用シート名称NO = A.製品用シート名称NO And "
        Sql_Text = Sql_Text & " B.計上ステージNO = " & CStr(Kaijyou_Stage)
        Sql_Text = Sql_Text & " GROUP BY "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " A.区分, "
        Sql_Text = Sql_Text & " A.製品DS項目キー, "
        Sql_Text = Sql_Text & " A.製品用シート名称NO"
        Sql_Text = Sql_Text & " Having "
        Sql_Text = Sql_Text & " A.製品分類NO = " & Product_Data.Gai_No
        Sql_Text = Sql_Text & " ORDER BY "
        Sql_Text = Sql_Text & " A.区分, "
        Sql_Text = Sql_Text & " A.製品DS項目キー"
        K = New ADODB.Recordset
        ' The final argument 1 is adCmdText, so the string runs as SQL text. A forward-only,
        ' read-only cursor is enough because each recordset is read once from start to end.
        K.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until K.EOF
            '原単位項目１テーブルの該当区分のデータ書き込み
            Sql_Text = " INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            Sql_Text = Sql_Text & "1,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0"
            EcoMDB.Conect.Execute(Sql_Text)
            '値テーブルのデータ書き込み
            '    製品DS項目の量を値テーブルの製品データフラグ計へ
            Sql_Text = "SELECT "
            Sql_Text = Sql_Text & " Sum(TT_製品用シート_重量.重量)"
            Sql_Text = Sql_Text & " From "
            Sql_Text = Sql_Text & " TT_製品用シート_重量, "
            Sql_Text = Sql_Text & " TT_製品用シート_製品DS項目 "
            Sql_Text = Sql_Text & " WHERE "
            Sql_Text = Sql_Text & " TT_製品用シート_重量.製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql_Text = Sql_Text & " TT_製品用シート_製品DS項目.製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql_Text = Sql_Text & " TT_製品用シート_重量.製品DS項目NO = TT_製品用シート_製品DS項目.シーケンスNO AND "
            Sql_Text = CStr(Sql_Text & " TT_製品用シート_製品DS項目.区分 = " & K.Fields(1).Value & " AND ")
            Sql_Text = CStr(Sql_Text & " TT_製品用シート_製品DS項目.製品DS項目キー = '" & K.Fields(2).Value & "' AND ")
            Sql_Text = CStr(Sql_Text & " TT_製品用シート_重量.製品用シート名称NO = " & K.Fields(3).Value & " AND ")
            Sql_Text = Sql_Text & " TT_製品用シート_重量.製品用シート名称NO = TT_製品用シート_製品DS項目.製品用シート名称NO"
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            ' The TW531 row repeats the product class, 区分 and key of the TW521 row; the second
            ' pass finds it by 区分 and key.
            Sql_Text = "INSERT INTO TW531_LCI_値1 (製品分類NO,区分,キー,値)"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            N = R.Fields(0)
            ' Sum over no matching rows returns Null. When Null_Check gives an empty string, 0 is
            ' written instead, so each TW521 row has a numeric TW531 partner.
            If Null_Check(N) = "" Then
                Sql_Text = Sql_Text & "0"
            Else
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value)
            End If
            EcoMDB.Conect.Execute(Sql_Text)
            R.Close()
            K.MoveNext()
        Loop
        K.Close()
        ' Site consumables use the same steps. The key comes from 名称項目キー, the site data flag is
        ' set, and the value is the summed 台 count.
        Sql_Text = "SELECT "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.サイト用シート名称NO"
        Sql_Text = Sql_Text & " From "
        Sql_Text = Sql_Text & " TT_サイト用シート A, "
        Sql_Text = Sql_Text & " TT_サイト用シート_サイト消耗品 B"
        Sql_Text = Sql_Text & " Where "
        Sql_Text = Sql_Text & " A.計上ステージNO = " & CStr(Kaijyou_Stage) & " And "
        Sql_Text = Sql_Text & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        Sql_Text = Sql_Text & " GROUP BY "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.サイト用シート名称NO"
        Sql_Text = Sql_Text & " Having "
        Sql_Text = Sql_Text & " A.製品分類NO = " & Product_Data.Gai_No
        Sql_Text = Sql_Text & " ORDER BY "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー"
        K = New ADODB.Recordset
        K.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until K.EOF
            '原単位項目１テーブルの該当区分のデータ書き込み
            Sql_Text = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "1,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0"
            EcoMDB.Conect.Execute(Sql_Text)
            '値テーブルのデータ書き込み
            ' サイト消耗品データの台を値テーブルのサイトデータフラグ
            Sql_Text = "SELECT "
            Sql_Text = Sql_Text & " Sum(台)"
            Sql_Text = Sql_Text & " From "
            Sql_Text = Sql_Text & " TT_サイト用シート_サイト消耗品"
            Sql_Text = Sql_Text & " WHERE "
            Sql_Text = Sql_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql_Text = CStr(Sql_Text & " 区分 = " & K.Fields(1).Value & " AND ")
            Sql_Text = CStr(Sql_Text & " 名称項目キー = '" & K.Fields(2).Value & "' AND ")
            Sql_Text = CStr(Sql_Text & " サイト用シート名称NO = " & K.Fields(3).Value)
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            Sql_Text = "INSERT INTO TW531_LCI_値1 (製品分類NO,区分,キー,値)"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            N = R.Fields(0)
            If Null_Check(N) = "" Then
                Sql_Text = Sql_Text & "0"
            Else
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value)
            End If
            EcoMDB.Conect.Execute(Sql_Text)
            R.Close()
            K.MoveNext()
        Loop
        K.Close()
        ' Site emissions also set the site data flag. A key found in both consumables and
        ' emissions therefore merges into one second-pass row with its two totals added.
        Sql_Text = "SELECT "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.サイト用シート名称NO"
        Sql_Text = Sql_Text & " From "
        Sql_Text = Sql_Text & " TT_サイト用シート A, "
        Sql_Text = Sql_Text & " TT_サイト用シート_サイト排出物 B"
        Sql_Text = Sql_Text & " Where "
        Sql_Text = Sql_Text & " A.計上ステージNO = " & CStr(Kaijyou_Stage) & " And "
        Sql_Text = Sql_Text & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        Sql_Text = Sql_Text & " GROUP BY "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.サイト用シート名称NO"
        Sql_Text = Sql_Text & " Having "
        Sql_Text = Sql_Text & " A.製品分類NO = " & Product_Data.Gai_No & " ORDER BY B.区分,B.名称項目キー"
        K = New ADODB.Recordset
        K.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until K.EOF
            '原単位項目１テーブルの該当区分のデータ書き込み
            Sql_Text = " INSERT INTO TW521_LCI_原単位項目1 ( 製品分類NO, 区分, 原単位キー, 製品データフラグ, サイトデータフラグ, 物流データフラグ, 使用データフラグ, 廃棄データフラグ, リサイクルデータフラグ )"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "1,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0"
            EcoMDB.Conect.Execute(Sql_Text)
            ' サイト排出物の台を値テーブルのサイトデータフラグ
            Sql_Text = "SELECT "
            Sql_Text = Sql_Text & " Sum(台)"
            Sql_Text = Sql_Text & " From "
            Sql_Text = Sql_Text & " TT_サイト用シート_サイト排出物"
            Sql_Text = Sql_Text & " WHERE "
            Sql_Text = Sql_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql_Text = CStr(Sql_Text & " 区分 = " & K.Fields(1).Value & " AND ")
            Sql_Text = CStr(Sql_Text & " 名称項目キー = '" & K.Fields(2).Value & "' AND ")
            Sql_Text = CStr(Sql_Text & " サイト用シート名称NO = " & K.Fields(3).Value)
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            '値テーブルのデータ書き込み
            Sql_Text = "INSERT INTO TW531_LCI_値1 ( 製品分類NO, 区分, キー, 値 )"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            N = R.Fields(0)
            If Null_Check(N) = "" Then
                Sql_Text = Sql_Text & "0"
            Else
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value)
            End If
            EcoMDB.Conect.Execute(Sql_Text)
            R.Close()
            K.MoveNext()
        Loop
        K.Close()
        ' The '控除' row must exist in TM_データ区分, because Fields(0) is read with no EOF check.
        Sql_Text = "SELECT  データ区分NO From  TM_データ区分 WHERE  データ区分 = '控除'"
        K = New ADODB.Recordset
        K.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        CCC = CShort(K.Fields(0).Value)
        K.Close()
        '物流データ
        Sql_Text = " SELECT "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.物流シート名称NO, "
        Sql_Text = Sql_Text & " B.データ区分NO"
        Sql_Text = Sql_Text & " From "
        Sql_Text = Sql_Text & " TT_物流シート A, "
        Sql_Text = Sql_Text & " TT_物流シート_物流データ B"
        Sql_Text = Sql_Text & " Where "
        Sql_Text = Sql_Text & " A.計上ステージNO = " & CStr(Kaijyou_Stage) & " And "
        Sql_Text = Sql_Text & " A.物流シート名称NO = B.物流シート名称NO And "
        ' Only group code 1 rows are taken; the per-row sum below repeats the same filter so both
        ' sides cover the same rows.
        Sql_Text = Sql_Text & " B.グループコード = 1"
        Sql_Text = Sql_Text & " GROUP BY "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.物流シート名称NO, "
        Sql_Text = Sql_Text & " B.データ区分NO"
        Sql_Text = Sql_Text & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        Sql_Text = Sql_Text & " ORDER BY "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー"
        K = New ADODB.Recordset
        K.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until K.EOF
            '原単位項目１テーブルの該当区分のデータ書き込み
            Sql_Text = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "1,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0"
            EcoMDB.Conect.Execute(Sql_Text)
            '値テーブルのデータ書き込み
            ' 物流データの量を値テーブルの物流データフラグ
            Sql_Text = "SELECT "
            Sql_Text = Sql_Text & " Sum(量)"
            Sql_Text = Sql_Text & " From "
            Sql_Text = Sql_Text & " TT_物流シート_物流データ"
            Sql_Text = Sql_Text & " WHERE "
            Sql_Text = Sql_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql_Text = CStr(Sql_Text & " 区分 = " & K.Fields(1).Value & " AND ")
            Sql_Text = CStr(Sql_Text & " 名称項目キー = '" & K.Fields(2).Value & "' AND ")
            Sql_Text = Sql_Text & " グループコード = 1 AND "
            Sql_Text = CStr(Sql_Text & " 物流シート名称NO = " & K.Fields(3).Value)
            ' Matching on データ区分NO keeps a deduction row's quantity out of the ordinary row's sum,
            ' and the reverse.
            Sql_Text = CStr(Sql_Text & " AND データ区分NO = " & K.Fields(4).Value & " ")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            Sql_Text = "INSERT INTO TW531_LCI_値1 ( 製品分類NO, 区分, キー, 値 )"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            ' Null gives 0. A row whose data class equals CCC is written negated, so the later
            ' Sum(値) nets it off: ordinary 30 plus deduction 12 stored as -12 gives a total of 18.
            N = R.Fields(0)
            If Null_Check(N) = "" Then
                Sql_Text = Sql_Text & "0"
            ElseIf K.Fields(4).Value = CCC Then
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value * -1)
            Else
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value)
            End If
            EcoMDB.Conect.Execute(Sql_Text)
            R.Close()
            K.MoveNext()
        Loop
        K.Close()
        '使用データ
        Sql_Text = "SELECT "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.使用シート名称NO, "
        Sql_Text = Sql_Text & " B.データ区分NO"
        Sql_Text = Sql_Text & " From "
        Sql_Text = Sql_Text & " TT_使用シート A, "
        Sql_Text = Sql_Text & " TT_使用シート_使用データ B"
        Sql_Text = Sql_Text & " Where "
        Sql_Text = Sql_Text & " A.計上ステージNO = " & CStr(Kaijyou_Stage) & " And "
        Sql_Text = Sql_Text & " A.使用シート名称NO = B.使用シート名称NO "
        Sql_Text = Sql_Text & " GROUP BY "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.使用シート名称NO, "
        Sql_Text = Sql_Text & " B.データ区分NO"
        Sql_Text = Sql_Text & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        Sql_Text = Sql_Text & " ORDER BY B.区分,B.名称項目キー"
        K = New ADODB.Recordset
        K.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until K.EOF
            '原単位項目１テーブルの該当区分のデータ書き込み
            Sql_Text = "INSERT INTO TW521_LCI_原単位項目1 ( 製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "0,"
            Sql_Text = Sql_Text & "1,"
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "0"
            EcoMDB.Conect.Execute(Sql_Text)
            '値テーブルのデータ書き込み
            ' 使用データの量を値テーブルの使用データフラグ
            Sql_Text = "SELECT "
            Sql_Text = Sql_Text & " Sum(量)"
            Sql_Text = Sql_Text & " From "
            Sql_Text = Sql_Text & " TT_使用シート_使用データ"
            Sql_Text = Sql_Text & " WHERE "
            Sql_Text = Sql_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql_Text = CStr(Sql_Text & " 区分 = " & K.Fields(1).Value & " AND ")
            Sql_Text = CStr(Sql_Text & " 名称項目キー = '" & K.Fields(2).Value & "' AND ")
            Sql_Text = CStr(Sql_Text & " 使用シート名称NO = " & K.Fields(3).Value)
            Sql_Text = CStr(Sql_Text & " AND データ区分NO = " & K.Fields(4).Value & " ")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            Sql_Text = "INSERT INTO TW531_LCI_値1 ( 製品分類NO, 区分, キー, 値 )"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            N = R.Fields(0)
            If Null_Check(N) = "" Then
                Sql_Text = Sql_Text & "0"
            ElseIf K.Fields(4).Value = CCC Then
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value * -1)
            Else
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value)
            End If
            EcoMDB.Conect.Execute(Sql_Text)
            R.Close()
            K.MoveNext()
        Loop
        K.Close()
        '廃棄シートデータ
        Sql_Text = "SELECT "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.廃棄シート名称NO, "
        Sql_Text = Sql_Text & " B.データ区分NO"
        Sql_Text = Sql_Text & " From "
        Sql_Text = Sql_Text & " TT_廃棄シート A, "
        Sql_Text = Sql_Text & " TT_廃棄シート_廃棄データ B"
        Sql_Text = Sql_Text & " Where "
        Sql_Text = Sql_Text & " A.計上ステージNO = " & CStr(Kaijyou_Stage) & " And "
        Sql_Text = Sql_Text & " A.廃棄シート名称NO = B.廃棄シート名称NO "
        Sql_Text = Sql_Text & " GROUP BY "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.廃棄シート名称NO, "
        Sql_Text = Sql_Text & " B.データ区分NO"
        Sql_Text = Sql_Text & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        Sql_Text = Sql_Text & " ORDER BY B.区分,B.名称項目キー"
        K = New ADODB.Recordset
        K.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until K.EOF
            '原単位項目１テーブルの該当区分のデータ書き込み
            Sql_Text = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "1, "
            Sql_Text = Sql_Text & "0"
            EcoMDB.Conect.Execute(Sql_Text)
            '値テーブルのデータ書き込み
            ' 廃棄データの量を値テーブルの廃棄データフラグ
            Sql_Text = "SELECT "
            Sql_Text = Sql_Text & " Sum(量)"
            Sql_Text = Sql_Text & " From "
            Sql_Text = Sql_Text & " TT_廃棄シート_廃棄データ"
            Sql_Text = Sql_Text & " WHERE "
            Sql_Text = Sql_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql_Text = CStr(Sql_Text & " 区分 = " & K.Fields(1).Value & " AND ")
            Sql_Text = CStr(Sql_Text & " 名称項目キー = '" & K.Fields(2).Value & "' AND ")
            Sql_Text = CStr(Sql_Text & " 廃棄シート名称NO = " & K.Fields(3).Value)
            Sql_Text = CStr(Sql_Text & " AND データ区分NO = " & K.Fields(4).Value & " ")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            Sql_Text = "INSERT INTO TW531_LCI_値1 ( 製品分類NO, 区分, キー, 値 )"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            N = R.Fields(0)
            If Null_Check(N) = "" Then
                Sql_Text = Sql_Text & "0"
            ElseIf K.Fields(4).Value = CCC Then
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value * -1)
            Else
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value)
            End If
            EcoMDB.Conect.Execute(Sql_Text)
            R.Close()
            K.MoveNext()
        Loop
        K.Close()
        'リサイクルシートデータ
        Sql_Text = "SELECT "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.リサイクルシート名称NO, "
        Sql_Text = Sql_Text & " B.データ区分NO"
        Sql_Text = Sql_Text & " From "
        Sql_Text = Sql_Text & " TT_リサイクルシート A, "
        Sql_Text = Sql_Text & " TT_リサイクルシート_リサイクルデータ B"
        Sql_Text = Sql_Text & " Where "
        Sql_Text = Sql_Text & " A.計上ステージNO = " & CStr(Kaijyou_Stage) & " And "
        Sql_Text = Sql_Text & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "
        Sql_Text = Sql_Text & " GROUP BY "
        Sql_Text = Sql_Text & " A.製品分類NO, "
        Sql_Text = Sql_Text & " B.区分, "
        Sql_Text = Sql_Text & " B.名称項目キー, "
        Sql_Text = Sql_Text & " A.リサイクルシート名称NO, "
        Sql_Text = Sql_Text & " B.データ区分NO"
        Sql_Text = Sql_Text & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        Sql_Text = Sql_Text & " ORDER BY B.区分,B.名称項目キー"
        K = New ADODB.Recordset
        K.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        Do Until K.EOF
            '原単位項目１テーブルの該当区分のデータ書き込み
            Sql_Text = "INSERT INTO TW521_LCI_原単位項目1 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "0, "
            Sql_Text = Sql_Text & "1"
            EcoMDB.Conect.Execute(Sql_Text)
            '値テーブルのデータ書き込み
            ' リサイクルデータの量を値テーブルのリサイクルデータフラグ
            Sql_Text = " SELECT "
            Sql_Text = Sql_Text & " Sum(量)"
            Sql_Text = Sql_Text & " From "
            Sql_Text = Sql_Text & " TT_リサイクルシート_リサイクルデータ"
            Sql_Text = Sql_Text & " WHERE "
            Sql_Text = Sql_Text & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            Sql_Text = CStr(Sql_Text & " 区分 = " & K.Fields(1).Value & " AND ")
            Sql_Text = CStr(Sql_Text & " 名称項目キー = '" & K.Fields(2).Value & "' AND ")
            Sql_Text = CStr(Sql_Text & " リサイクルシート名称NO = " & K.Fields(3).Value)
            Sql_Text = CStr(Sql_Text & " AND データ区分NO = " & K.Fields(4).Value & " ")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            Sql_Text = "INSERT INTO TW531_LCI_値1 (製品分類NO,区分,キー,値)"
            Sql_Text = Sql_Text & " SELECT "
            Sql_Text = Sql_Text & CStr(Product_Data.Gai_No) & ", "
            Sql_Text = CStr(Sql_Text & K.Fields(1).Value & ", ")
            Sql_Text = CStr((Sql_Text & "'") & K.Fields(2).Value & "', ")
            N = R.Fields(0)
            If Null_Check(N) = "" Then
                Sql_Text = Sql_Text & "0"
            ElseIf K.Fields(4).Value = CCC Then
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value * -1)
            Else
                Sql_Text = Sql_Text & CStr(R.Fields(0).Value)
            End If
            EcoMDB.Conect.Execute(Sql_Text)
            R.Close()
            K.MoveNext()
        Loop
        K.Close()
        '伯単位内容作成
        '原単位項目１テーブルから該当製品ごとに伯単位内容を作成し１シート１レコードのTⅹⅹ_LCI_原単位項目1を作成する
        Sql_Text = "SELECT 製品分類NO,区分,原単位キー From TW521_LCI_原単位項目1 GROUP BY 製品分類NO,区分,原単位キー ORDER BY 区分,原単位キー"
        K = New ADODB.Recordset
        K.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
        ' Columns are numbered from 1; Kubun starts at 0 so the first key's flags are reset.
        Jyunji = 1
        Kubun = 0
        FlagForStd = False
        Do Until K.EOF
            Code_Key = CStr(K.Fields(2).Value)
            ' Any non-zero 区分 means the trailing 実測値 row is needed.
            If K.Fields(1).Value <> 0 Then FlagForStd = True
            ' A 区分 0 key copies its descriptive fields from TM_原単位選択, in query order, into Code(4)
            ' to Code(14).
            If K.Fields(1).Value = 0 Then
                Sql_Text = "SELECT 小分類1,小分類2,原単位名称日本語,原単位名称英語,"
                Sql_Text = Sql_Text & " 単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考"
                Sql_Text = Sql_Text & " From TM_原単位選択"
                Sql_Text = Sql_Text & " WHERE 原単位キー = '" & Code_Key & "'"
                R = New ADODB.Recordset
                R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                Code(1) = Product_Data.Gai_No
                Code(2) = Code_Key
                Code(3) = CStr(Jyunji)
                Code(4) = Null_Check(R.Fields(0))   '小分類1
                Code(5) = Null_Check(R.Fields(1))   '小分類2
                Code(6) = Null_Check(R.Fields(2))   '原単位名称日本語
                Code(7) = Null_Check(R.Fields(3))   '原単位名称英語
                Code(8) = Null_Check(R.Fields(4))   '単位
                Code(9) = Null_Check(R.Fields(5))   '出典
                Code(10) = Null_Check(R.Fields(6))  '適用データ基準年
                Code(11) = Null_Check(R.Fields(7))  'データ種類
                Code(12) = Null_Check(R.Fields(8))  'データ品質
                Code(13) = Null_Check(R.Fields(9))  '適用データ有効範囲
                Code(14) = Null_Check(R.Fields(10)) '備考
                R.Close()
            ElseIf K.Fields(1).Value = 1 Then
                '特性化係数
                Sql_Text = "SELECT 特性化係数名称日本語,特性化係数名称英語,縦軸キー"
                Sql_Text = Sql_Text & " From TM_特性化係数選択"
                Sql_Text = Sql_Text & " WHERE 特性化係数キー = '" & Code_Key & "'"
                R = New ADODB.Recordset
                R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                Code(6) = Null_Check(R.Fields(0))   '原単位名称日本語
                Code(7) = Null_Check(R.Fields(1))   '原単位名称英語
                R.Close()
                '特性化係数名称から出典取得
                Sql_Text = "SELECT 出典日本語"
                Sql_Text = Sql_Text & " From TM_特性化係数名称"
                ' The name table is matched on the first 14 characters of the key; Left returns
                ' the whole key if it is shorter.
                Sql_Text = Sql_Text & " WHERE 特性化係数キー = '" & Left(Code_Key, 14) & "'"
                R = New ADODB.Recordset
                R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                Code(9) = Null_Check(R.Fields(0))   '出典
                R.Close()

                Code(1) = Product_Data.Gai_No
                Code(2) = Code_Key
                Code(3) = CStr(Jyunji)
                Code(4) = ""
                Code(5) = ""
                ' Index 9, the source, is left as read from the name table and not blanked.
                Code(8) = "kg"
                Code(10) = ""
                Code(11) = ""
                Code(12) = ""
                Code(13) = ""
                Code(14) = ""
            ElseIf K.Fields(1).Value = 2 Then
                'インベントリ
                Sql_Text = "SELECT インベントリ名称日本語, インベントリ名称英語, インベントリキー"
                Sql_Text = Sql_Text & " From TM_インベントリ"
                Sql_Text = Sql_Text & " WHERE インベントリキー = '" & Code_Key & "'"
                R = New ADODB.Recordset
                R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                Code(6) = Null_Check(R.Fields(0))   '原単位名称日本語
                Code(7) = Null_Check(R.Fields(1))   '原単位名称英語
                R.Close()
                Code(1) = Product_Data.Gai_No
                Code(2) = Code_Key
                Code(3) = CStr(Jyunji)
                Code(4) = ""
                Code(5) = ""
                Code(8) = "kg"
                Code(9) = ""
                Code(10) = ""
                Code(11) = ""
                Code(12) = ""
                Code(13) = ""
                Code(14) = ""
            End If
            ' Kubun still holds the previous key's 区分. The flags go back to "0" for the first key
            ' and for each key after a 区分 0 key, so each 区分 0 column shows only its own sources.
            ' From the second non-zero key on there is no reset, so the shared row collects every
            ' non-zero key's flags. Example: a 区分 1 key from a site sheet followed by a 区分 2 key
            ' from a use sheet leaves Code(16) and Code(18) at "1".
            If Kubun = 0 Then
                '項目入力用配列の初期化
                Code(15) = CStr(0)
                Code(16) = CStr(0)
                Code(17) = CStr(0)
                Code(18) = CStr(0)
                Code(19) = CStr(0)
                Code(20) = CStr(0)
            End If
            ' Each Count asks whether any TW521 row for this 区分 and key carries one flag. A key
            ' seen in several sources raises several flags, and flags here are only ever raised to
            ' "1".
            Sql_Text = CStr("SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & K.Fields(1).Value & " AND 原単位キー = '" & Code_Key & "' AND 製品データフラグ = 1")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If R.Fields(0).Value <> 0 Then Code(15) = CStr(1)
            R.Close()
            Sql_Text = CStr("SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & K.Fields(1).Value & " AND 原単位キー = '" & Code_Key & "' AND サイトデータフラグ = 1")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If R.Fields(0).Value <> 0 Then Code(16) = CStr(1)
            R.Close()
            Sql_Text = CStr(" SELECT Count(*) From TW521_LCI_原単位項目1 WHERE  区分 = " & K.Fields(1).Value & " AND 原単位キー = '" & Code_Key & "' AND 物流データフラグ = 1")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If R.Fields(0).Value <> 0 Then Code(17) = CStr(1)
            R.Close()
            Sql_Text = CStr(" SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & K.Fields(1).Value & " AND 原単位キー = '" & Code_Key & "' AND 使用データフラグ = 1")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If R.Fields(0).Value <> 0 Then Code(18) = CStr(1)
            R.Close()
            Sql_Text = CStr(" SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & K.Fields(1).Value & " AND 原単位キー = '" & Code_Key & "' AND 廃棄データフラグ = 1")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If R.Fields(0).Value <> 0 Then Code(19) = CStr(1)
            R.Close()
            Sql_Text = CStr(" SELECT Count(*) From TW521_LCI_原単位項目1 WHERE 区分 = " & K.Fields(1).Value & " AND 原単位キー = '" & Code_Key & "' AND リサイクルデータフラグ = 1")
            R = New ADODB.Recordset
            R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
            If R.Fields(0).Value <> 0 Then Code(20) = CStr(1)
            R.Close()

            ' For non-zero 区分 the text fields become the fixed 実測値 row that is written once after
            ' the loop. Code(3) takes the current Jyunji, which no longer advances for these keys.
            If K.Fields(1).Value <> 0 Then   'インベントリのみ各項目表示
                Code(1) = Product_Data.Gai_No
                Code(2) = ""
                Code(3) = CStr(Jyunji)
                Code(4) = ""
                Code(5) = ""
                Code(6) = "実測値"
                Code(7) = ""
                Code(8) = "kg"
                Code(9) = ""
                Code(10) = ""
                Code(11) = ""
                Code(12) = ""
                Code(13) = ""
                Code(14) = ""
            End If
            ' Each 区分 0 key gets its own T521 row at column Jyunji.
            If K.Fields(1).Value = 0 Then 計算Table_LCI.T5XX_Table_Insert(1, "T521_LCI_原単位項目1", Code)
            If K.Fields(1).Value = 0 Then
                ' The sequence work table is cleared and refilled for every 区分 0 key, so it holds
                ' only the current key's factor values.
                Table計算.Table_Data_Delete(("TW521_531_LCI_縦軸シーケンスNO1"))
                Sql_Text = " INSERT INTO TW521_531_LCI_縦軸シーケンスNO1 ( 値, インベントリキー, 原単位キー )"
                ' The join key is 縦軸キー, a hyphen and 縦軸シーケンスNO padded to four digits by Format.
                ' For example, 縦軸キー "AB" with sequence 7 gives "AB-0007". This must equal
                ' TM_インベントリ.インベントリキー for a factor to land on a row.
                Sql_Text = CStr(Sql_Text & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー")
                Sql_Text = CStr((Sql_Text & " From TM_原単位") & " WHERE 原単位キー = '" & Code_Key & "'")
                EcoMDB.Conect.Execute(Sql_Text)
                Sql_Text = " SELECT TW521_531_LCI_縦軸シーケンスNO1.値"
                ' The left join keeps every inventory row in code order. Inventories the current
                ' factor does not cover come back with a Null 値; they are skipped below but still
                ' take a position.
                Sql_Text = Sql_Text & " FROM TM_インベントリ LEFT JOIN TW521_531_LCI_縦軸シーケンスNO1 ON TM_インベントリ.インベントリキー = TW521_531_LCI_縦軸シーケンスNO1.インベントリキー"
                ' Inventories flagged for recycle/reuse are excluded. Otherwise 区分 0 inventories
                ' are listed, and others only when some source table of this product class uses
                ' them with 区分 above 0. Non-zero keys below use the same filter and order, so both
                ' kinds share row numbers.
                Sql_Text = Sql_Text & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 "
                Sql_Text = Sql_Text & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf

                ' Each EXISTS checks one of the seven source tables, so an inventory counts as
                ' used if any single source lists it.
                Sql_Text = (Sql_Text & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                Sql_Text = (Sql_Text & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                Sql_Text = (Sql_Text & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                Sql_Text = (Sql_Text & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                Sql_Text = (Sql_Text & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                Sql_Text = (Sql_Text & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                Sql_Text = (Sql_Text & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                Sql_Text = Sql_Text & ")))" & vbCrLf
                ' Ordering by the three codes and then the sequence number fixes each inventory's
                ' vertical position.
                Sql_Text = CStr(Sql_Text & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO")
                R = New ADODB.Recordset
                R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                ' Row positions restart at 1 for every 区分 0 key.
                Tate = 1
                Write_Data(1) = Product_Data.Gai_No
                Write_Data(2) = CStr(K.Fields(1).Value)
                Write_Data(6) = "" '単位が空欄で出力されるので入れた
                Code_Data(1) = Product_Data.Gai_No
                Input_Data(1) = Product_Data.Gai_No
                Input_Data(2) = CStr(K.Fields(1).Value)
                ' Total quantity of the key over all sources and sheets, with deductions already
                ' negative.
                Sql_Text = CStr("SELECT Sum(値) From TW531_LCI_値1 WHERE 区分 = " & K.Fields(1).Value & " AND キー = '" & Code_Key & "'")
                S = New ADODB.Recordset
                S.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                Yakujyou_Gokei = S.Fields(0).Value
                S.Close()
                ' Tate advances for every listed inventory, including Null and zero factors. A row
                ' number is therefore the inventory's rank in the filtered list, not a count of
                ' written cells.
                Do Until R.EOF
                    N = R.Fields(0)
                    ' Cells are produced only where the key has a non-null, non-zero factor for
                    ' that inventory.
                    If Null_Check(N) <> "" Then
                        If R.Fields(0).Value <> 0 Then
                            Code_Data(2) = CStr(Tate)
                            Code_Data(3) = CStr(Jyunji)
                            Code_Data(4) = CStr(R.Fields(0).Value)
                            Write_Data(3) = CStr(Tate)
                            Write_Data(4) = CStr(Jyunji)
                            ' Str uses a period as decimal separator and puts a leading space
                            ' before non-negative numbers, which Trim removes. For example, a
                            ' total of 10 and a factor of 0.5 give "5".
                            Write_Data(5) = Trim(Str(Yakujyou_Gokei * R.Fields(0).Value)) '原単位
                            ' With Option Strict Off the string is compared as a number. A zero
                            ' product, for example from a total of 0, writes neither the T531 nor
                            ' the T541 cell, so T541 has a factor only where T531 has a value.
                            If Write_Data(5) <> 0 Then
                                計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", Write_Data)
                                計算Table_LCI.T5XX_Table_Insert(3, "T541_LCI_原単位値1", Code_Data)
                            End If
                        End If
                    End If
                    ' Increments outside the Null and zero checks, keeping positions aligned with
                    ' the list.
                    Tate = Tate + 1
                    R.MoveNext()
                Loop
                R.Close()
                ' One T551 row per 区分 0 key records its total at column Jyunji, even when no cell
                ' was written for it.
                Input_Data(1) = Product_Data.Gai_No
                Input_Data(2) = CStr(K.Fields(1).Value)
                Input_Data(3) = CStr(Jyunji)
                Input_Data(4) = CStr(Yakujyou_Gokei)
                計算Table_LCI.T5XX_Table_Insert(4, "T551_入力値1", Input_Data)
            Else
                ' Non-zero keys take no factors; they only need their row position.
                If K.Fields(1).Value = 1 Then
                    '縦項目作る
                    Sql_Text = "SELECT 特性化係数キー, シーケンスNO FROM TM_特性化係数 ORDER BY コード1, コード2, コード3, シーケンスNO"
                    R = New ADODB.Recordset
                    R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                    Tate = 1
                    Do Until R.EOF
                        If Code_Key = R.Fields(0).Value Then
                            Exit Do
                        Else
                            Tate = Tate + 1
                        End If
                        R.MoveNext()
                    Loop
                    R.Close()
                Else
                    '縦項目作る
                    Sql_Text = "SELECT インベントリキー FROM TM_インベントリ " & vbCrLf
                    Sql_Text = Sql_Text & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 " & vbCrLf
                    Sql_Text = Sql_Text & " AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbCrLf
                    Sql_Text = (Sql_Text & " AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                    Sql_Text = (Sql_Text & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                    Sql_Text = (Sql_Text & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                    Sql_Text = (Sql_Text & " OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                    Sql_Text = (Sql_Text & " OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                    Sql_Text = (Sql_Text & " OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                    Sql_Text = (Sql_Text & " OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf)
                    Sql_Text = (Sql_Text & " )))" & vbCrLf)
                    Sql_Text = (Sql_Text & " ORDER BY コード1, コード2, コード3, シーケンスNO")
                    R = New ADODB.Recordset
                    R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                    Tate = 1
                    ' Stops at the first match; a key absent from the list ends one past the last
                    ' position.
                    Do Until R.EOF
                        If Code_Key = R.Fields(0).Value Then
                            Exit Do
                        Else
                            Tate = Tate + 1
                        End If
                        R.MoveNext()
                    Loop
                    R.Close()
                End If
                ' The summed quantity is written to T531 at (Tate, Jyunji) as it is, with no
                ' factor applied and no T541 row.
                Sql_Text = CStr("SELECT  Sum(値)  From  TW531_LCI_値1 WHERE  区分 = " & K.Fields(1).Value & " AND  キー = '" & Code_Key & "'")
                R = New ADODB.Recordset
                R.Open(Sql_Text, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 1)
                Yakujyou_Gokei = R.Fields(0).Value
                R.Close()
                Write_Data(1) = Product_Data.Gai_No
                Write_Data(2) = CStr(K.Fields(1).Value)
                ' Jyunji here is the column after the last 区分 0 key; it is shared by every
                ' non-zero key and by the trailing T521 row.
                Write_Data(3) = CStr(Tate)
                Write_Data(4) = CStr(Jyunji)
                Write_Data(5) = CStr(Yakujyou_Gokei)
                Write_Data(6) = ""
                計算Table_LCI.T5XX_Table_Insert(2, "T531_LCI_値1", Write_Data)
            End If
            ' Only 区分 0 keys open a new column.
            If K.Fields(1).Value = 0 Then Jyunji = Jyunji + 1
            ' Remembered so the next key knows whether to reset the flags.
            Kubun = K.Fields(1).Value
            K.MoveNext()
        Loop
        K.Close()
        ' The trailing row carries the shared Jyunji and the accumulated flags of all non-zero
        ' keys. It is written after every 区分 0 row, and its sequence number is one above theirs.
        If FlagForStd Then
            計算Table_LCI.T5XX_Table_Insert(1, "T521_LCI_原単位項目1", Code)
        End If
        'ファイル出力
        Koumoku_Name = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"
        ' The four exports share one call shape: table name, header list, tab as separator, a
        ' short code and column names taken from that table's header.
        Table計算.File_Output("T521_LCI_原単位項目1", Koumoku_Name, vbTab, "T521", "シーケンスNO")
        Koumoku_Name = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値"
        ' The value grids are passed 横シーケンスNO before 縦シーケンスNO.
        Table計算.File_Output("T531_LCI_値1", Koumoku_Name, vbTab, "T531", "横シーケンスNO,縦シーケンスNO")
        Koumoku_Name = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"
        Table計算.File_Output("T541_LCI_原単位値1", Koumoku_Name, vbTab, "T541", "横シーケンスNO,縦シーケンスNO")
        Koumoku_Name = "製品分類NO,区分,横シーケンスNO,値"
        Table計算.File_Output("T551_入力値1", Koumoku_Name, vbTab, "T551", "横シーケンスNO")

    End Sub
End Class
