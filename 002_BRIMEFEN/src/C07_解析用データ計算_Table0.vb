''' <summary>
''' Rebuilds a set of analysis tables (T001, T010, T021, T031, T032 and T050 to T065) for one
''' product from master and sheet tables, and exports each one through the shared C07_Table計算
''' helper. Each builder empties its table, fills it with INSERT statements assembled as text and
''' run on EcoMDB.Conect, then passes the same column list to File_Output with a tab separator and a
''' table code. T021 is built in two steps: T021_Table_Create inserts the inventory rows without
''' exporting, and T021_Table_Add appends characteristic rows numbered after them and then exports
''' the whole table. T032 joins against T021's finished rows, so it needs both T021 steps to have
''' run first.
''' </summary>
Friend Class C07_解析用データ計算_Table0
    ''' <summary>
    ''' Helper used by every method to clear tables, count sheet rows and write the export file; it
    ''' must be assigned before any method is called.
    ''' </summary>
    Public Table計算 As C07_Table計算
    ''' <summary>
    ''' Supplies Prod_No, which is spliced as a bare number into the WHERE and VALUES text of T001,
    ''' T021_Table_Create and the comment tables.
    ''' </summary>
    Public Product_Data As C07_解析項目
    ''' <summary>
    ''' Writes a single summary row: the product number, six per-sheet row counts, the row counts of
    ''' the first three コード1 groups of the inventory master, and the number of characteristic-name
    ''' rows.
    ''' </summary>
    Public Sub T001_Table_Create()
        Dim T001 As C07_Table計算 = Table計算
        Dim SQL_ins, File_Item, SQL As String
        '管理情報テーブル作成

        If Not (T001.Table_Data_Delete("T001_管理情報")) Then
            MsgBox("エラー発生 T001")
            Exit Sub
        End If

        With T001
            Dim cnt1, cnt21, cnt22 As Integer
            Dim cnt3, cnt4, cnt5 As Integer
            cnt1 = .Table_Cnt_Seihin("TT_製品用シート", Product_Data.Prod_No)
            cnt21 = .Table_Cnt_Seihin("TT_サイト用シート", Product_Data.Prod_No)
            cnt22 = .Table_Cnt_Seihin("TT_物流シート", Product_Data.Prod_No)
            cnt3 = .Table_Cnt_Seihin("TT_使用シート", Product_Data.Prod_No)
            cnt4 = .Table_Cnt_Seihin("TT_廃棄シート", Product_Data.Prod_No)
            cnt5 = .Table_Cnt_Seihin("TT_リサイクルシート", Product_Data.Prod_No)
            Dim kmokuCnt1 As Integer = 0
            Dim kmokuCnt2 As Integer = 0
            Dim kmokuCnt3 As Integer = 0
            Dim rs1 As ADODB.Recordset
            ' One count comes back per distinct コード1, in ascending コード1 order, so the first three
            ' rows give the sizes of the three lowest groups. For example, groups with 5, 8 and 2
            ' rows give 5, 8 and 2.
            SQL = "SELECT Count(コード1) FROM TM_インベントリ GROUP BY コード1 ORDER BY コード1"
            rs1 = New ADODB.Recordset
            rs1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' Each count is read only if the recordset still has a row. When there are fewer than
            ' three groups, the missing counts stay at their initial 0, and any groups after the
            ' third are ignored.
            If Not rs1.EOF Then
                kmokuCnt1 = CShort(Null_Check(rs1.Fields(0)))
                rs1.MoveNext()
            End If
            If Not rs1.EOF Then
                kmokuCnt2 = CShort(Null_Check(rs1.Fields(0)))
                rs1.MoveNext()
            End If
            If Not rs1.EOF Then
                kmokuCnt3 = CShort(Null_Check(rs1.Fields(0)))
            End If
            rs1.Close()

            SQL = "SELECT Count(*) FROM TM_特性化係数名称"
            rs1 = New ADODB.Recordset
            rs1.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' Count(*) without GROUP BY always returns exactly one row, so this read needs no EOF
            ' check.
            Dim Kesucnt As Integer = CShort(Null_Check(rs1.Fields(0)))

            rs1.Close()

            'Itemデータ設定
            File_Item = "製品分類NO,製品用シート件数,サイト用シート件数,物流シート件数,使用シート件数,廃棄シート件数,リサイクルシート件数,インベントリ項目1件数,インベントリ項目2件数,インベントリ項目3件数,特性化係数項目件数"

            'SQL作成
            SQL_ins = "INSERT INTO T001_管理情報 ( " & File_Item & " )"
            SQL_ins = SQL_ins & " VALUES("

            ' The values are appended in the same order as the columns in File_Item; reordering
            ' either list would put counts into the wrong columns.
            SQL_ins = SQL_ins & Product_Data.Prod_No & ","
            SQL_ins = SQL_ins & cnt1 & ","
            SQL_ins = SQL_ins & cnt21 & ","
            SQL_ins = SQL_ins & cnt22 & ","
            SQL_ins = SQL_ins & cnt3 & ","
            SQL_ins = SQL_ins & cnt4 & ","
            SQL_ins = SQL_ins & cnt5 & ","
            SQL_ins = SQL_ins & kmokuCnt1 & ","
            SQL_ins = SQL_ins & kmokuCnt2 & ","
            SQL_ins = SQL_ins & kmokuCnt3 & ","
            SQL_ins = SQL_ins & Kesucnt & ")"


            ''SQL文実行
            EcoMDB.Conect.Execute(SQL_ins)
            ' The empty last argument is what separates this call from the T021, T031 and T032
            ' exports, which pass column names there.
            Call .File_Output("T001_管理情報", File_Item, vbTab, "T001", "")
        End With

    End Sub
    ''' <summary>
    ''' Copies every row of the version master into T010 unchanged, with no product filter. The
    ''' delete result is not checked here.
    ''' </summary>
    Public Sub T010_Table_Create()
        Dim T010 As C07_Table計算 = Table計算
        Dim SQL_ins, File_Item As String
        '原単位特性係数バージョン情報

        'テーブルデータの全削除
        T010.Table_Data_Delete("T010_原単位特性係数バージョン情報")

        'Itemデータ設定
        File_Item = "原単位バージョンNO,特性化係数バージョンNO"

        'SQL作成
        SQL_ins = "INSERT INTO T010_原単位特性係数バージョン情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 原単位バージョンNO,特性化係数バージョンNO"
        SQL_ins = SQL_ins & " From TM_原単位特性化係数バージョン"

        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T010.File_Output("T010_原単位特性係数バージョン情報", File_Item, vbTab, "T010", "")

    End Sub
    ''' <summary>
    ''' Fills T021 with one row per inventory item that passes the filter, numbering the rows 1, 2,
    ''' 3 in the query order. The export is left to T021_Table_Add.
    ''' </summary>
    Public Sub T021_Table_Create()
        Dim T021 As C07_Table計算 = Table計算
        Dim SQL_ins, File_Item, SQL As String
        'インベントリ項目情報

        T021.Table_Data_Delete("T021_インベントリ項目")

        Dim rs2, rs3 As ADODB.Recordset

        'Key1から順番に呼び出し
        SQL = "SELECT A.インベントリキー, A.区分, A.コード1, A.コード2, A.コード3" & vbCrLf
        SQL = SQL & ", B.名称日本語, C.名称日本語, D.名称日本語, A.インベントリ名称日本語" & vbCrLf
        SQL = SQL & ", B.名称英語, C.名称英語, D.名称英語, A.インベントリ名称英語" & vbCrLf
        SQL = SQL & "FROM TM_インベントリ AS A" & vbCrLf
        SQL = SQL & ", TM_インベントリ名称1 AS B" & vbCrLf
        SQL = SQL & ", TM_インベントリ名称2 AS C" & vbCrLf
        SQL = SQL & ", TM_インベントリ名称3 AS D" & vbCrLf
        SQL = SQL & "WHERE A.コード1=B.コード1" & vbCrLf
        SQL = SQL & "AND A.コード1=C.コード1 " & vbCrLf
        SQL = SQL & "AND A.コード1=D.コード1 " & vbCrLf
        SQL = SQL & "AND A.コード2=C.コード2 " & vbCrLf
        SQL = SQL & "AND A.コード2=D.コード2 " & vbCrLf
        SQL = SQL & "AND A.コード3=D.コード3 " & vbCrLf
        SQL = SQL & "AND A.リサイクルリユースフラグ<>1 " & vbCrLf

        'インベントリ項目が 区分>0 ならば、その製品で使用されているもののみ対象とする
        SQL = SQL & "AND (A.区分=0 OR ( A.区分>0 " & vbCrLf
        SQL = SQL & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 製品DS項目キー = A.インベントリキー)" & vbCrLf
        SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
        SQL = SQL & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
        SQL = SQL & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
        SQL = SQL & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
        SQL = SQL & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
        SQL = SQL & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Prod_No & " AND 区分>0 AND 名称項目キー = A.インベントリキー)" & vbCrLf
        SQL = SQL & ")))" & vbCrLf
        ' This ordering fixes the シーケンスNO numbering, because Hcnt3 follows the order in which rows
        ' are read.
        SQL = SQL & "ORDER BY A.コード1, A.コード2, A.コード3, A.シーケンスNO" & vbCrLf

        rs2 = New ADODB.Recordset
        rs2.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        'Itemデータ設定
        File_Item = "表区分,インベントリキー,シーケンスNO,区分,コード1,コード2,コード3,小分類1,小分類2,小分類3,インベントリ項目名称,単位,小分類1英語,小分類2英語,小分類3英語,インベントリ項目名称英語,原単位有無区分"

        Dim ctc As String
        Dim Hcnt3 As Int16
        Dim UnitF As Int16

        ' Hcnt3 is the running sequence number written for each inserted row. It starts at 1 and
        ' goes up by one per row, whatever the codes are.
        Hcnt3 = 1
        Do Until rs2.EOF

            'Key1から順番に呼び出し
            SQL = "SELECT 単位 From TM_原単位 WHERE 縦軸キー & '-' & Format(縦軸シーケンスNO,'0000') = '" & SQL_Text(rs2.Fields.Item(0).Value) & "' GROUP BY TM_原単位.単位"

            rs3 = New ADODB.Recordset
            rs3.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ctc = ""
            ' UnitF ends as 0 when the item has at least one unit-master row and 1 when it has
            ' none, and it is stored as 原単位有無区分. ctc takes the first unit returned; a missing or
            ' null unit becomes "kg".
            UnitF = 1
            If Not rs3.RecordCount = 0 Then
                UnitF = 0
            End If
            If Not rs3.EOF Then
                If Not IsDBNull(rs3.Fields.Item(0).Value) Then ctc = rs3.Fields.Item(0).Value
            End If
            rs3.Close()
            If ctc = "" Then
                ctc = "kg"
            End If
            'SQL作成
            SQL_ins = "INSERT INTO T021_インベントリ項目 ( " & File_Item & " )"
            ' No FROM clause is used: the SELECT returns one row built entirely from literals.
            SQL_ins = SQL_ins & " SELECT "
            ' 表区分 is 1 when コード1 equals 1 and 2 otherwise, so rows whose コード1 is 1 are split from
            ' all the others.
            If rs2.Fields.Item(2).Value = 1 Then
                SQL_ins = SQL_ins & " 1, "
            Else
                SQL_ins = SQL_ins & " 2, "
            End If
            ' The 17 values follow File_Item in order: the 表区分 literal, the key, Hcnt3, 区分, the
            ' three codes, three Japanese names, the item name, the unit, three English names, the
            ' English item name and UnitF. The unit sits between the Japanese and English fields,
            ' which is why ctc comes before field 9.
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(0).Value) & "', "
            SQL_ins = SQL_ins & Hcnt3 & ", "

            SQL_ins = SQL_ins & rs2.Fields.Item(1).Value & ", "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(2).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(3).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(4).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(5).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(6).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(7).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(8).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(ctc) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(9).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(10).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(11).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs2.Fields.Item(12).Value) & "', "

            SQL_ins = SQL_ins & UnitF

            'SQL文実行
            EcoMDB.Conect.Execute(SQL_ins)

            Hcnt3 = Hcnt3 + 1

            rs2.MoveNext()

        Loop
        rs2.Close()

    End Sub
    ''' <summary>
    ''' Appends one row per characteristic-name entry to T021, then exports the whole table, both
    ''' the inventory rows and the appended ones.
    ''' </summary>
    Public Sub T021_Table_Add()
        Dim T021 As C07_Table計算 = Table計算

        Dim SQL_ins, SQL, File_Item As String
        Dim rs1128 As ADODB.Recordset
        Dim Seq_No As Int16

        ' Numbering picks up from the highest sequence number already in T021. For example, if
        ' T021_Table_Create wrote 120 rows, the first appended row gets 121.
        SQL = " SELECT Max(シーケンスNO) FROM T021_インベントリ項目"

        rs1128 = New ADODB.Recordset
        rs1128.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Seq_No = rs1128.Fields.Item(0).Value + 1

        rs1128.Close()

        'Key1から順番に呼び出し
        SQL = "SELECT 特性化係数キー,コード1,コード2,コード3,小分類日本語,小分類1日本語,小分類2日本語,小分類英語,小分類1英語,小分類2英語 From TM_特性化係数名称 ORDER BY コード1,コード2,コード3,シーケンスNO"

        rs1128 = New ADODB.Recordset
        rs1128.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        'Itemデータ設定
        File_Item = "表区分,インベントリキー,シーケンスNO,区分,コード1,コード2,コード3,小分類1,小分類2,小分類3,インベントリ項目名称,単位,小分類1英語,小分類2英語,小分類3英語,インベントリ項目名称英語,原単位有無区分"

        Do Until rs1128.EOF

            'SQL作成
            SQL_ins = "INSERT INTO T021_インベントリ項目 ( " & File_Item & " )"
            SQL_ins = SQL_ins & " VALUES("

            ' Each appended row is written with 表区分 3, 区分 2, unit 'kg' and 原単位有無区分 0, which
            ' separates it from the inventory rows, whose 表区分 is 1 or 2.
            SQL_ins = SQL_ins & " 3, "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(0).Value) & "', "
            SQL_ins = SQL_ins & Seq_No & ", "

            SQL_ins = SQL_ins & " 2, "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(1).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(2).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(3).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(4).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(5).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(5).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(6).Value) & "', "
            SQL_ins = SQL_ins & "'kg', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(7).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(8).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(8).Value) & "', "
            SQL_ins = SQL_ins & "'" & SQL_Text(rs1128.Fields.Item(9).Value) & "', "

            SQL_ins = SQL_ins & "0)"


            'SQL文実行
            EcoMDB.Conect.Execute(SQL_ins)

            Seq_No = Seq_No + 1

            rs1128.MoveNext()

        Loop
        rs1128.Close()

        ' The export lists シーケンスNO and the three codes in the last argument, unlike the builders
        ' that pass an empty string there.
        Call T021.File_Output("T021_インベントリ項目", File_Item, vbTab, "T021", "シーケンスNO,コード1,コード2,コード3")

    End Sub
    ''' <summary>
    ''' Copies every characteristic-name row into T031. Each row's own sequence number is replaced
    ''' by a new count starting at 1 in code order, while the names and sources are copied in
    ''' Japanese and in English.
    ''' </summary>
    Public Sub T031_Table_Create()
        Dim T031 As C07_Table計算 = Table計算
        Dim SQL_ins, File_Item, SQL As String

        T031.Table_Data_Delete("T031_特性化係数項目")

        Dim rs1128 As ADODB.Recordset
        Dim Seq_No As Int16

        'Key1から順番に呼び出し
        SQL = "SELECT 特性化係数キー,シーケンスNO,小分類1日本語,小分類2日本語,小分類3日本語,小分類4日本語,出典日本語, "
        SQL = SQL & " 小分類1英語,小分類2英語,小分類3英語,小分類4英語,出典英語"
        SQL = SQL & " From TM_特性化係数名称 ORDER BY コード1,コード2,コード3,シーケンスNO"


        rs1128 = New ADODB.Recordset
        rs1128.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        'Itemデータ設定
        File_Item = "特性化係数キー,シーケンスNO,小分類1,小分類2,小分類3,小分類4,出典,小分類1英語,小分類2英語,小分類3英語,小分類4英語,出典英語"

        Seq_No = 1
        Do Until rs1128.EOF

            'SQL作成
            SQL_ins = "INSERT INTO T031_特性化係数項目 ( " & File_Item & " )"
            SQL_ins = SQL_ins & " VALUES("


            ' Every field goes through Null_Check before quoting, so that null master values are
            ' still inserted.
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(0))) & "',"
            SQL_ins = SQL_ins & Seq_No & ","
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(2))) & "',"
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(3))) & "',"
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(4))) & "',"
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(5))) & "',"
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(6))) & "',"

            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(7))) & "',"
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(8))) & "',"
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(9))) & "',"
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(10))) & "',"
            SQL_ins = SQL_ins & "'" & SQL_Text(Null_Check(rs1128.Fields(11))) & "')"

            'SQL文実行
            EcoMDB.Conect.Execute(SQL_ins)

            Seq_No = Seq_No + 1

            rs1128.MoveNext()

        Loop
        rs1128.Close()

        Call T031.File_Output("T031_特性化係数項目", File_Item, vbTab, "T031", "シーケンスNO")

    End Sub

    ''' <summary>
    ''' Joins the characteristic-coefficient master against the finished T021 rows and writes one
    ''' coefficient per match. Each row carries T021's sequence number and a group number derived
    ''' from the coefficient codes.
    ''' </summary>
    Public Sub T032_Table_Create()

        Dim T032 As C07_Table計算 = Table計算
        '特性化係数データ格納
        Dim SQL, File_Item As String
        Dim rs128 As ADODB.Recordset

        Dim Pre_Data_No1, Pre_Data_No2, Pre_Data_No3 As Int16
        Dim Seq_No1 As Int16

        'テーブルデータの全削除
        Call T032.Table_Data_Delete("T032_特性化係数")

        'Itemデータ設定
        File_Item = "特性化係数キー,シーケンスNO,縦軸キー,縦軸シーケンスNO,特性化係数"

        SQL = "SELECT "
        SQL = SQL & " B.特性化係数キー,"
        SQL = SQL & " B.コード1,"
        SQL = SQL & " B.コード2,"
        SQL = SQL & " B.コード3,"
        SQL = SQL & " B.縦軸キー,"
        SQL = SQL & " A.シーケンスNO,"
        SQL = SQL & " B.値,"
        SQL = SQL & " B.縦軸シーケンスNO"
        SQL = SQL & " From T021_インベントリ項目 A,TM_特性化係数 B"
        SQL = SQL & " WHERE "
        ' A key matches when the vertical key, a hyphen and either the last three or the last four
        ' characters of the vertical sequence number, padded to four digits, equal the inventory
        ' key. For example, key "X" with sequence 12345 tries "X-0345" and "X-2345".
        SQL = SQL & " A.インベントリキー = B.縦軸キー & '-' & Format(Right(B.縦軸シーケンスNO,3),'0000') OR "
        SQL = SQL & " A.インベントリキー = B.縦軸キー & '-' & Format(Right(B.縦軸シーケンスNO,4),'0000') "
        SQL = SQL & " ORDER BY "
        SQL = SQL & " B.コード1,"
        SQL = SQL & " B.コード2,"
        SQL = SQL & " B.コード3,"
        SQL = SQL & " A.シーケンスNO,"
        SQL = SQL & " B.シーケンスNO"


        rs128 = New ADODB.Recordset
        rs128.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        ' Seq_No1 is a running number that grows by the jump in the first code, from the left,
        ' that differs from the previous row.
        Seq_No1 = 0
        Pre_Data_No1 = 0
        Pre_Data_No2 = 0
        Pre_Data_No3 = 0
        Do Until rs128.EOF

            ' Trace from all three previous codes at 0. Codes (1,1,1) differ first in コード1, giving
            ' 0+1-0=1. Codes (1,1,3) then differ first in コード3, giving 1+3-1=3. Codes (2,1,1) then
            ' differ in コード1, giving 3+2-1=4. Rows with unchanged codes keep the same number.
            If Not rs128.Fields.Item(1).Value = Pre_Data_No1 Then
                Seq_No1 = Seq_No1 + rs128.Fields.Item(1).Value - Pre_Data_No1
                Pre_Data_No1 = rs128.Fields.Item(1).Value

                ' When a higher code changes, the lower codes are reset to the current row without
                ' adding their differences, so the next comparison starts from this row's values.
                Pre_Data_No2 = rs128.Fields.Item(2).Value
                Pre_Data_No3 = rs128.Fields.Item(3).Value
            ElseIf Not rs128.Fields.Item(2).Value = Pre_Data_No2 Then
                Seq_No1 = Seq_No1 + rs128.Fields.Item(2).Value - Pre_Data_No2
                Pre_Data_No1 = rs128.Fields.Item(1).Value
                Pre_Data_No2 = rs128.Fields.Item(2).Value
                Pre_Data_No3 = rs128.Fields.Item(3).Value
            ElseIf Not rs128.Fields.Item(3).Value = Pre_Data_No3 Then
                Seq_No1 = Seq_No1 + rs128.Fields.Item(3).Value - Pre_Data_No3
                Pre_Data_No1 = rs128.Fields.Item(1).Value
                Pre_Data_No2 = rs128.Fields.Item(2).Value
                Pre_Data_No3 = rs128.Fields.Item(3).Value
            End If


            SQL = "INSERT INTO T032_特性化係数 (特性化係数キー,シーケンスNO,縦軸キー,縦軸シーケンスNO,特性化係数)"
            SQL = SQL & " VALUES("
            SQL = SQL & "'" & SQL_Text(rs128.Fields.Item(0).Value) & "', "
            SQL = SQL & Seq_No1 & ", "
            SQL = SQL & "'" & SQL_Text(rs128.Fields.Item(4).Value) & "',"
            ' The 縦軸シーケンスNO column gets T021's シーケンスNO (field 5), not the master's 縦軸シーケンスNO,
            ' which the query selects but never uses.
            SQL = SQL & rs128.Fields.Item(5).Value & ","
            ' The coefficient value is written without quotes, so it must be numeric for the
            ' INSERT to parse.
            SQL = SQL & rs128.Fields.Item(6).Value & ")"

            'SQL文実行
            EcoMDB.Conect.Execute(SQL)

            rs128.MoveNext()

        Loop

        rs128.Close()

        Call T032.File_Output("T032_特性化係数", File_Item, vbTab, "T032", "シーケンスNO,縦軸シーケンスNO")

    End Sub
    ''' <summary>
    ''' Copies sixteen commentary fields of this product's overview row into sixteen one-column
    ''' tables, T050 to T065. Japanese and English versions alternate, and each table is cleared,
    ''' filled and exported in turn.
    ''' </summary>
    Public Sub T050_065_Table_Create()
        Dim T05xx As C07_Table計算 = Table計算
        'コメント情報テーブル作成
        Dim SQL_ins, File_Item As String

        'テーブルデータの全削除
        Call T05xx.Table_Data_Delete("T050_コメント情報")

        'Itemデータ設定
        File_Item = "製品情報コメント"

        SQL_ins = "INSERT INTO T050_コメント情報 ( " & File_Item & " )"
        ' If the overview has no row for the product, the INSERT…SELECT adds nothing and the
        ' exported table is empty. If it has several rows, each one is copied.
        SQL_ins = SQL_ins & " SELECT  解説1日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T050_コメント情報", File_Item, vbTab, "T050", "")

        ' Each following pair repeats the same delete, insert and export steps with the next
        ' source column and table code. Only the column names change.
        Call T05xx.Table_Data_Delete("T051_コメント情報")

        File_Item = "製品情報コメント英語"

        SQL_ins = "INSERT INTO T051_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説1英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T051_コメント情報", File_Item, vbTab, "T051", "")

        Call T05xx.Table_Data_Delete("T052_コメント情報")

        'Itemデータ設定
        File_Item = "製造サイト情報コメント"

        SQL_ins = "INSERT INTO T052_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説2日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T052_コメント情報", File_Item, vbTab, "T052", "")

        Call T05xx.Table_Data_Delete("T053_コメント情報")

        File_Item = "製造サイト情報コメント英語"

        SQL_ins = "INSERT INTO T053_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説2英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T053_コメント情報", File_Item, vbTab, "T053", "")

        Call T05xx.Table_Data_Delete("T054_コメント情報")

        'Itemデータ設定
        File_Item = "物流ステージ情報コメント"

        SQL_ins = "INSERT INTO T054_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説3日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T054_コメント情報", File_Item, vbTab, "T054", "")

        Call T05xx.Table_Data_Delete("T055_コメント情報")

        File_Item = "物流ステージ情報コメント英語"

        SQL_ins = "INSERT INTO T055_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説3英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T055_コメント情報", File_Item, vbTab, "T055", "")

        Call T05xx.Table_Data_Delete("T056_コメント情報")

        'Itemデータ設定
        File_Item = "使用ステージ情報コメント41"

        SQL_ins = "INSERT INTO T056_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説41日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T056_コメント情報", File_Item, vbTab, "T056", "")

        Call T05xx.Table_Data_Delete("T057_コメント情報")

        File_Item = "使用ステージ情報コメント英語41"

        SQL_ins = "INSERT INTO T057_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説41英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T057_コメント情報", File_Item, vbTab, "T057", "")

        Call T05xx.Table_Data_Delete("T058_コメント情報")

        'Itemデータ設定
        File_Item = "使用ステージ情報コメント42"

        SQL_ins = "INSERT INTO T058_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説42日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T058_コメント情報", File_Item, vbTab, "T058", "")

        Call T05xx.Table_Data_Delete("T059_コメント情報")

        File_Item = "使用ステージ情報コメント英語42"

        SQL_ins = "INSERT INTO T059_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説42英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T059_コメント情報", File_Item, vbTab, "T059", "")


        Call T05xx.Table_Data_Delete("T060_コメント情報")

        'Itemデータ設定
        File_Item = "廃棄･リサイクル情報コメント"

        SQL_ins = "INSERT INTO T060_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説5日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T060_コメント情報", File_Item, vbTab, "T060", "")

        Call T05xx.Table_Data_Delete("T061_コメント情報")

        File_Item = "廃棄･リサイクル情報コメント英語"

        SQL_ins = "INSERT INTO T061_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説5英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T061_コメント情報", File_Item, vbTab, "T061", "")

        Call T05xx.Table_Data_Delete("T062_コメント情報")

        'Itemデータ設定
        File_Item = "製品その他情報コメント"

        SQL_ins = "INSERT INTO T062_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説6日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No


        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T062_コメント情報", File_Item, vbTab, "T062", "")

        Call T05xx.Table_Data_Delete("T063_コメント情報")

        File_Item = "製品その他情報コメント英語"

        SQL_ins = "INSERT INTO T063_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説6英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T063_コメント情報", File_Item, vbTab, "T063", "")

        Call T05xx.Table_Data_Delete("T064_コメント情報")

        'Itemデータ設定
        File_Item = "PEIDS情報コメント"

        SQL_ins = "INSERT INTO T064_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説PEIDS日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No


        'SQL文実行
        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T064_コメント情報", File_Item, vbTab, "T064", "")

        Call T05xx.Table_Data_Delete("T065_コメント情報")

        File_Item = "PEIDS情報コメント英語"

        SQL_ins = "INSERT INTO T065_コメント情報 ( " & File_Item & " )"
        SQL_ins = SQL_ins & " SELECT 解説PEIDS英語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Prod_No

        EcoMDB.Conect.Execute(SQL_ins)

        Call T05xx.File_Output("T065_コメント情報", File_Item, vbTab, "T065", "")

    End Sub

    'SQL文字列リテラル用に単一引用符をエスケープ
    Private Function SQL_Text(ByVal Value As Object) As String
        ' Concatenating with an empty string turns the value into text first, and each single
        ' quote is then doubled so that it can sit inside a quoted SQL literal. For example, a'b
        ' becomes a''b.
        Return Replace("" & Value, "'", "''")
    End Function

End Class
