' Rebuilds, for the product classification number in Product_Data.Gai_No, a set of stage-oriented
' tables from the working sheet tables, then writes each one out as a tab-separated file. T400
' copies the summary row. For each of the logistics, use, disposal and recycling sheets there is a
' pair of tables: a header table (T410, T420, T430, T440) with one row per sheet, and a detail
' table (T411, T421, T431, T441) with one row per data line and its key resolved to a display
' name. Every Create method follows the same cycle: clear the target through
' Table計算.Table_Data_Delete, open a recordset on EcoMDB.Conect, build one INSERT string per row
' and execute it, then hand the table to File_Output. Each header row stores what Table_Cnt_Sheet
' returns for the matching detail table, so the detail table's contents at call time decide those
' counts.
Imports ADODB
Friend Class C06_リサイクル用データ計算_Table4
    ''' <summary>
    ''' Helper shared by every Create method for clearing tables, counting detail rows and writing
    ''' output files; the class keeps one instance for its whole lifetime.
    ''' </summary>
    Dim Table計算 As New C06_Table計算
    ''' <summary>
    ''' Gai_No is concatenated unquoted into every WHERE clause and every header INSERT. Set it
    ''' before calling any Create method, because every method reads it on its first query.
    ''' </summary>
    Public Product_Data As 製品概要画面情報
#Region "T400 ステージ用　内訳概要 作成"
    ''' <summary>
    ''' Copies the summary fields for the current product into T400 and turns the start and end
    ''' months into year/month text.
    ''' </summary>
    Public Sub T400_Table_Create()
        ' Clearing first means a rerun replaces the table's rows rather than adding duplicates
        ' beside them.
        Table計算.Table_Data_Delete("T400_ステージ用_内訳概要")
        ' The same list serves as the INSERT column list and as the field list given to
        ' File_Output, so its order must match the SELECT list below position by position.
        Dim Filed_Name3 As String = "製品分類NO,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月"
        Dim SQL As String = "INSERT INTO T400_ステージ用_内訳概要 ( " & Filed_Name3 & " )"
        SQL = SQL & " SELECT "
        SQL = SQL & " TT_ステージ用内訳概要.製品分類NO, "
        SQL = SQL & " TT_ステージ用内訳概要.実施者名, "
        SQL = SQL & " TT_ステージ用内訳概要.記入完了日, "
        SQL = SQL & " TT_ステージ用内訳概要.報告場所名, "
        SQL = SQL & " TT_ステージ用内訳概要.調査期間, "
        ' IIf, IsDate and Format run inside the database engine, not in VB. A value that is not a
        ' date becomes an empty string, and a date becomes text in yyyy/MM form.
        SQL = SQL & " IIf(IsDate([開始月]) = False,'', Format([開始月], 'yyyy/MM')),"
        SQL = SQL & " IIf(IsDate([終了月]) = False,'', Format([終了月], 'yyyy/MM'))"
        SQL = SQL & " From TT_ステージ用内訳概要"
        ' The filter is a bare numeric literal, so the product number must be numeric for this
        ' statement to parse.
        SQL = SQL & " WHERE TT_ステージ用内訳概要.製品分類NO = " & Me.Product_Data.Gai_No
        EcoMDB.Conect.Execute(SQL)
        ' The last argument is empty here, whereas the other tables pass the key columns to sort
        ' by.
        Table計算.File_Output("T400_ステージ用_内訳概要", Filed_Name3, vbTab, "T400", "")
    End Sub
#End Region
#Region "T410 ステージ用　物流レコード情報 作成"
    ''' <summary>
    ''' Builds one T410 row per logistics sheet of the product, with the sheet's stage name and its
    ''' number of T411 detail rows.
    ''' </summary>
    Public Sub T410_Table_Create()
        Table計算.Table_Data_Delete("T410_ステージ用_物流レコード情報")
        Dim Sql_Main As String
        Dim Sql_Sub2 As String
        Dim Filed_Name3 As String = "製品分類NO, 物流シート名称NO, 物流シート名称, 計上ステージNO, 計上ステージ名, T411レコード件数, 影響種別"
        Dim T411_Cnt As Integer
        Dim Rs_Base As ADODB.Recordset

        ' The loop reads Fields by position: 0 sheet number, 1 sheet name, 2 stage number, 3 stage
        ' name, 4 impact type. Reordering this SELECT shifts every value written below.
        Sql_Main = " SELECT TT_物流シート.物流シート名称NO, TT_物流シート.物流シート名称, TT_物流シート.計上ステージNO, TM_計上ステージ.計上ステージ, TT_物流シート.影響種別"
        Sql_Main &= " FROM TT_物流シート, TM_計上ステージ"
        Sql_Main &= " WHERE TT_物流シート.製品分類NO = " & Me.Product_Data.Gai_No
        ' The join to TM_計上ステージ keeps only sheets whose stage number exists in the master, so a
        ' sheet with an unknown stage gets no T410 row.
        Sql_Main &= " AND TT_物流シート.計上ステージNO = TM_計上ステージ.計上ステージNO"
        ' Rows are read grouped by stage and then by sheet number, which is the order the INSERTs
        ' run in.
        Sql_Main &= " ORDER BY TT_物流シート.計上ステージNO, TT_物流シート.物流シート名称NO"


        Rs_Base = New ADODB.Recordset
        Rs_Base.Open(Sql_Main, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do While Rs_Base.EOF = False
            ' The zero is overwritten straight away by the count below.
            T411_Cnt = 0
            ' Counts rows in T411 for this product and sheet number. If T411 has not been rebuilt
            ' yet, the count reflects its previous contents.
            T411_Cnt = Table計算.Table_Cnt_Sheet("T411_ステージ用_物流情報", Me.Product_Data.Gai_No, "物流シート名称NO", Null_Check(Rs_Base.Fields(0)))
            Sql_Sub2 = " INSERT INTO T410_ステージ用_物流レコード情報 ( " & Filed_Name3 & " )"
            Sql_Sub2 = Sql_Sub2 & " SELECT "
            ' INSERT ... SELECT with literals and no FROM adds exactly one row per executed
            ' statement.
            Sql_Sub2 = Sql_Sub2 & Product_Data.Gai_No & ","            '① 製品分類NO
            Sql_Sub2 = Sql_Sub2 & Null_Check(Rs_Base.Fields(0)) & ","
            ' Text values are wrapped in single quotes and passed through _Q. Numeric values,
            ' including the sheet and stage numbers, are appended bare.
            Sql_Sub2 = Sql_Sub2 & "'" & _Q(Null_Check(Rs_Base.Fields(1))) & "',"
            Sql_Sub2 = Sql_Sub2 & Null_Check(Rs_Base.Fields(2)) & ",'"
            Sql_Sub2 = Sql_Sub2 & _Q(Null_Check(Rs_Base.Fields(3))) & "',"
            Sql_Sub2 = Sql_Sub2 & T411_Cnt & ",'"
            Sql_Sub2 = Sql_Sub2 & _Q(Null_Check(Rs_Base.Fields(4))) & "'"
            ' Each row goes out as its own statement, so the number of T410 rows equals the number
            ' of joined sheets read above.
            EcoMDB.Conect.Execute(Sql_Sub2)
            Rs_Base.MoveNext()
        Loop
        Rs_Base.Close()
        ' The sort keys are stage number and then sheet number, the same order as the source
        ' query.
        Table計算.File_Output("T410_ステージ用_物流レコード情報", Filed_Name3, vbTab, "T410", "計上ステージNO,物流シート名称NO")
    End Sub
#End Region
#Region "T411 ステージ用　物流情報 作成"
    ''' <summary>
    ''' Builds T411, one row per logistics data line. It resolves the name key of each line, and for
    ''' lines whose data-kind number equals the "条件" kind it cycles through five fixed condition
    ''' slots.
    ''' </summary>
    Public Sub T411_Table_Create()
        ' Data_Kind number that marks condition lines. It is compared below with position 11 of
        ' each source row.
        Dim Kubun_Type As Short = Table計算.Data_Kubun_Get("条件")
        Table計算.Table_Data_Delete("T411_ステージ用_物流情報")
        Dim Sql_Main As String = ""
        ' Positions read later: 0 product, 1 sheet number, 2 group code, 3 row number, 4 data-kind
        ' name, 5 large item, 6 middle item, 7 区分, 8 name key, 9 量, 10 individual description, 11
        ' data-kind number, 12 stage number.
        Sql_Main = Sql_Main & " SELECT "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.製品分類NO, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.物流シート名称NO, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.グループコード, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.行番号, "
        Sql_Main = Sql_Main & " TM_データ区分.データ区分, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.大項目, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.中項目, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.区分, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.名称項目キー, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.量, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.個別説明, "
        Sql_Main = Sql_Main & " TM_データ区分.データ区分NO, "
        Sql_Main = Sql_Main & " TT_物流シート.計上ステージNO"
        Sql_Main = Sql_Main & " From "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ, "
        Sql_Main = Sql_Main & " TM_データ区分, "
        Sql_Main = Sql_Main & " TT_物流シート"
        Sql_Main = Sql_Main & " Where "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.製品分類NO = " & Me.Product_Data.Gai_No & " AND "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.製品分類NO = TT_物流シート.製品分類NO And "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.物流シート名称NO = TT_物流シート.物流シート名称NO"
        ' The order is stage, then sheet, then row number. The five-slot counter below depends on
        ' this order, because it numbers condition lines in the sequence they are read.
        Sql_Main = Sql_Main & " ORDER BY "
        Sql_Main = Sql_Main & " TT_物流シート.計上ステージNO, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.物流シート名称NO, "
        Sql_Main = Sql_Main & " TT_物流シート_物流データ.行番号"
        Dim Rs_Base As New ADODB.Recordset
        Rs_Base.Open(Sql_Main, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Dim Filed_Name3 As String = "製品分類NO,物流シート名称NO,グループコード,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明,計上ステージNO"
        Dim I As Short
        Dim Filed_Name7 As String
        Dim Rs_Sub As ADODB.Recordset
        Dim Sql_Sub As String
        I = 1
        Do While Rs_Base.EOF = False
            ' 区分 picks the master that supplies the display name: 0 reads TM_原単位選択, 1 reads
            ' TM_特性化係数選択, 2 reads TM_インベントリ. Any other value leaves the name empty.
            If Null_Check(Rs_Base.Fields(7)) = 0 Then
                Sql_Sub = "SELECT 原単位名称日本語"
                Sql_Sub = Sql_Sub & " From TM_原単位選択"
                Sql_Sub = Sql_Sub & " WHERE 原単位キー = '" & _Q(Null_Check(Rs_Base.Fields(8))) & "'"
            ElseIf Null_Check(Rs_Base.Fields(7)) = 1 Then
                Sql_Sub = "SELECT 特性化係数名称日本語"
                Sql_Sub = Sql_Sub & " From TM_特性化係数選択"
                Sql_Sub = Sql_Sub & " WHERE 特性化係数キー = '" & _Q(Null_Check(Rs_Base.Fields(8))) & "'"
            ElseIf Null_Check(Rs_Base.Fields(7)) = 2 Then
                Sql_Sub = "SELECT インベントリ名称日本語"
                Sql_Sub = Sql_Sub & " From TM_インベントリ"
                Sql_Sub = Sql_Sub & " WHERE インベントリキー = '" & _Q(Null_Check(Rs_Base.Fields(8))) & "'"
            Else
                Sql_Sub = ""
            End If
            ' An empty Sql_Sub means no lookup applies, so no recordset is opened.
            If Sql_Sub <> "" Then
                Rs_Sub = New ADODB.Recordset
                Rs_Sub.Open(Sql_Sub, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
                ' Only the first matching row is read, without an EOF check, so every key used
                ' must exist in its master table.
                Filed_Name7 = Null_Check(Rs_Sub.Fields(0))
                Rs_Sub.Close()
            Else
                Filed_Name7 = ""
            End If
            ' Condition lines are handled by slot. Every other line takes the plain insert in the
            ' Else branch.
            If Null_Check(Rs_Base.Fields(11)) = Kubun_Type Then
                ' Slot 1 leaves the 量 column out of its column list and keeps the name found in
                ' the master lookup.
                If I = 1 Then
                    ' This column list has no 量, so that column is left without a value from this
                    ' statement, unlike every other T411 insert.
                    Sql_Sub = "INSERT INTO T411_ステージ用_物流情報 ( " & "製品分類NO,物流シート名称NO,グループコード,行番号,データ区分名,大項目,中項目,区分,名称項目,個別説明,計上ステージNO ) "
                    Sql_Sub = Sql_Sub & " SELECT "
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(0)) & ","                       '①製品分類NO
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(1)) & ",'"                      '②物流シート名称NO
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(2))) & "',"                  '④グループコード
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(3)) & ",'"                      '⑤行番号
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(4))) & "','"                 '⑥データ区分名
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(5))) & "','"                 '⑦大項目
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(6))) & "',"                  '⑧中項目
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(7)) & ",'"                      '⑨区分
                    Sql_Sub = Sql_Sub & _Q(Filed_Name7) & "','"                                   '⑩名称項目
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(10))) & "',"                 '個別説明
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(12))                            '計上ステージNO
                    EcoMDB.Conect.Execute(Sql_Sub)
                Else
                    ' Slots 2 to 5 replace the master-lookup name with 名称単位 from TM_ステージ物流条件,
                    ' whose 条件NO equals the slot. That lookup must return a row for each of 2, 3,
                    ' 4 and 5.
                    Sql_Sub = "SELECT 名称単位 From TM_ステージ物流条件 WHERE 条件NO = " & I
                    Rs_Sub = New ADODB.Recordset
                    Rs_Sub.Open(Sql_Sub, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
                    Filed_Name7 = Null_Check(Rs_Sub.Fields(0))
                    Rs_Sub.Close()
                    ' From here the full column list is used, including 量 from position 9.
                    Sql_Sub = " INSERT INTO T411_ステージ用_物流情報 ( " & Filed_Name3 & " )"
                    Sql_Sub = Sql_Sub & " SELECT "
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(0)) & ","                               '①製品分類NO
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(1)) & ",'"                              '②物流シート名称NO
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(2))) & "',"                          '④グループコード
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(3)) & ",'"                              '⑤行番号
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(4))) & "','"                         '⑥データ区分名
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(5))) & "','"                         '⑦大項目
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(6))) & "',"                          '⑧中項目
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(7)) & ",'"                              '⑨区分
                    Sql_Sub = Sql_Sub & _Q(Filed_Name7) & "',"                                            '⑩名称項目
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(9)) & ",'"                              '量
                    Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(10))) & "',"                         '個別説明
                    Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(12))                                    '計上ステージNO
                    EcoMDB.Conect.Execute(Sql_Sub)

                End If

                ' After slot 5 the counter returns to 1, so the next condition line is handled as
                ' slot 1 again.
                If I = 5 Then
                    I = 1
                Else
                    I = I + 1
                End If
            Else
                ' Non-condition lines are stored with the master-lookup name and their 量, and the
                ' slot counter is left unchanged.
                Sql_Sub = "INSERT INTO T411_ステージ用_物流情報 ( " & Filed_Name3 & " )"
                Sql_Sub = Sql_Sub & " SELECT "
                Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(0)) & ","                               '①製品分類NO
                Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(1)) & ",'"                              '②物流シート名称NO
                Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(2))) & "',"                          '④グループコード
                Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(3)) & ",'"                              '⑤行番号
                Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(4))) & "','"                         '⑥データ区分名
                Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(5))) & "','"                         '⑦大項目
                Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(6))) & "',"                          '⑧中項目
                Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(7)) & ",'"                              '⑨区分
                Sql_Sub = Sql_Sub & _Q(Filed_Name7) & "',"                                            '⑩名称項目
                Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(9)) & ",'"                              '量
                Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(10))) & "',"                         '個別説明
                Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(12))                                    '計上ステージNO
                EcoMDB.Conect.Execute(Sql_Sub)
            End If
            ' The loop advances once per source row, so T411 gets exactly one row per data line
            ' read.
            Rs_Base.MoveNext()
        Loop
        Rs_Base.Close()
        ' 計上ステージNO is dropped from the output columns but is still passed as the first sort key
        ' below.
        Filed_Name3 = "製品分類NO,物流シート名称NO,グループコード,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明"
        Table計算.File_Output("T411_ステージ用_物流情報", Filed_Name3, vbTab, "T411", "計上ステージNO,物流シート名称NO,行番号")
    End Sub
#End Region
#Region "T420 ステージ用　使用レコード情報 作成"
    ''' <summary>
    ''' Builds one T420 row per use sheet, with its stage name and its count of T421 rows. This
    ''' follows the same steps as T410.
    ''' </summary>
    Public Sub T420_Table_Create()
        Table計算.Table_Data_Delete("T420_ステージ用_使用レコード情報")
        Dim Sql_Main As String
        Dim Sql_Sub2 As String
        Dim Filed_Name3 As String = "製品分類NO, 使用シート名称NO, 使用シート名称, 計上ステージNO, 計上ステージ名, T421レコード件数, 影響種別"
        Dim T421_Cnt As Integer
        Dim Rs_Base As ADODB.Recordset

        ' Positions: 0 sheet number, 1 sheet name, 2 stage number, 3 stage name, 4 impact type.
        ' The INSERT below depends on this order.
        Sql_Main = "SELECT TT_使用シート.使用シート名称NO, TT_使用シート.使用シート名称, TT_使用シート.計上ステージNO, TM_計上ステージ.計上ステージ, TT_使用シート.影響種別"
        Sql_Main &= " FROM TT_使用シート, TM_計上ステージ"
        Sql_Main &= " WHERE TT_使用シート.製品分類NO = " & Me.Product_Data.Gai_No
        Sql_Main &= " AND TT_使用シート.計上ステージNO = TM_計上ステージ.計上ステージNO"
        Sql_Main &= " ORDER BY TT_使用シート.計上ステージNO, TT_使用シート.使用シート名称NO"


        Rs_Base = New ADODB.Recordset
        Rs_Base.Open(Sql_Main, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do While Rs_Base.EOF = False
            ' The zero is replaced by the count returned below.
            T421_Cnt = 0
            ' The count comes from T421 as it stands now, so rebuild T421 first if the count
            ' should match the current use data.
            T421_Cnt = Table計算.Table_Cnt_Sheet("T421_ステージ用_使用情報", Me.Product_Data.Gai_No, "使用シート名称NO", Null_Check(Rs_Base.Fields(0)))
            Sql_Sub2 = "INSERT INTO T420_ステージ用_使用レコード情報 ( " & Filed_Name3 & " )"
            Sql_Sub2 = Sql_Sub2 & " SELECT "
            ' The product number is taken from Product_Data rather than from the recordset, since
            ' the WHERE clause already fixes it.
            Sql_Sub2 = Sql_Sub2 & Product_Data.Gai_No & ","            '① 製品分類NO
            Sql_Sub2 = Sql_Sub2 & Null_Check(Rs_Base.Fields(0)) & ","
            Sql_Sub2 = Sql_Sub2 & "'" & _Q(Null_Check(Rs_Base.Fields(1))) & "',"
            Sql_Sub2 = Sql_Sub2 & Null_Check(Rs_Base.Fields(2)) & ",'"
            Sql_Sub2 = Sql_Sub2 & _Q(Null_Check(Rs_Base.Fields(3))) & "',"
            Sql_Sub2 = Sql_Sub2 & T421_Cnt & ",'"
            Sql_Sub2 = Sql_Sub2 & _Q(Null_Check(Rs_Base.Fields(4))) & "'"
            ' Each INSERT is executed at once, one per use sheet.
            EcoMDB.Conect.Execute(Sql_Sub2)
            Rs_Base.MoveNext()
        Loop
        Rs_Base.Close()
        ' Sorted by stage and then sheet number.
        Table計算.File_Output("T420_ステージ用_使用レコード情報", Filed_Name3, vbTab, "T420", "計上ステージNO,使用シート名称NO")
    End Sub
#End Region
#Region "T421 ステージ用　使用情報 作成"
    ''' <summary>
    ''' Builds T421, one row per use data line with its name key resolved. Unlike T411 there is no
    ''' group code and no condition-slot handling.
    ''' </summary>
    Public Sub T421_Table_Create()
        Table計算.Table_Data_Delete("T421_ステージ用_使用情報")
        Dim Sql_Main As String = ""
        ' Positions: 0 product, 1 sheet number, 2 row number, 3 data-kind name, 4 large item, 5
        ' middle item, 6 区分, 7 name key, 8 量, 9 individual description, 10 stage number.
        Sql_Main = "SELECT "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.製品分類NO, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.使用シート名称NO, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.行番号, "
        Sql_Main = Sql_Main & " TM_データ区分.データ区分, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.大項目, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.中項目, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.区分, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.名称項目キー, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.量, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.個別説明, "
        Sql_Main = Sql_Main & " TT_使用シート.計上ステージNO "
        Sql_Main = Sql_Main & " From "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ, "
        Sql_Main = Sql_Main & " TM_データ区分, "
        Sql_Main = Sql_Main & " TT_使用シート"
        Sql_Main = Sql_Main & " Where "
        ' Sheets are matched on both product and sheet number. A data line with no matching sheet
        ' or data kind produces no row.
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.製品分類NO = " & Me.Product_Data.Gai_No & " AND "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO And "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.製品分類NO = TT_使用シート.製品分類NO And "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.使用シート名称NO = TT_使用シート.使用シート名称NO"
        Sql_Main = Sql_Main & " ORDER BY "
        Sql_Main = Sql_Main & " TT_使用シート.計上ステージNO, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.使用シート名称NO, "
        Sql_Main = Sql_Main & " TT_使用シート_使用データ.行番号"
        Dim Rs_Base As ADODB.Recordset
        Rs_Base = New ADODB.Recordset
        Rs_Base.Open(Sql_Main, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Dim Sql_Sub As String
        Dim Rs_Sub As ADODB.Recordset
        Dim Filed_Name7 As String
        Dim Filed_Name3 As String = "製品分類NO,使用シート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明,計上ステージNO"
        Do While Rs_Base.EOF = False
            ' The name master is chosen by 区分 at position 6 and looked up with the key at position
            ' 7. The same three masters are used as in T411.
            If Null_Check(Rs_Base.Fields(6)) = 0 Then
                Sql_Sub = "SELECT 原単位名称日本語"
                Sql_Sub = Sql_Sub & " From TM_原単位選択"
                Sql_Sub = Sql_Sub & " WHERE 原単位キー = '" & _Q(Null_Check(Rs_Base.Fields(7))) & "'"
            ElseIf Null_Check(Rs_Base.Fields(6)) = 1 Then
                Sql_Sub = "SELECT 特性化係数名称日本語"
                Sql_Sub = Sql_Sub & " From TM_特性化係数選択"
                Sql_Sub = Sql_Sub & " WHERE 特性化係数キー = '" & _Q(Null_Check(Rs_Base.Fields(7))) & "'"
            ElseIf Null_Check(Rs_Base.Fields(6)) = 2 Then
                Sql_Sub = "SELECT インベントリ名称日本語"
                Sql_Sub = Sql_Sub & " From TM_インベントリ"
                Sql_Sub = Sql_Sub & " WHERE インベントリキー = '" & _Q(Null_Check(Rs_Base.Fields(7))) & "'"
            Else
                Sql_Sub = ""
            End If
            ' The first row of the lookup is read without an EOF check, so the key must exist in
            ' the chosen master.
            If Sql_Sub <> "" Then
                Rs_Sub = New ADODB.Recordset
                Rs_Sub.Open(Sql_Sub, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
                Filed_Name7 = Null_Check(Rs_Sub.Fields(0))
                Rs_Sub.Close()
            Else
                Filed_Name7 = ""
            End If
            ' Every source row gets exactly one insert, with all eleven columns.
            Sql_Sub = "INSERT INTO T421_ステージ用_使用情報 ( " & Filed_Name3 & " )"
            Sql_Sub = Sql_Sub & " SELECT "
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(0)) & ","         '①製品分類NO
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(1)) & ","         '②使用シート名称NO
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(2)) & ",'"        '③行番号
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(3))) & "','"   '④データ区分名
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(4))) & "','"   '⑤大項目
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(5))) & "',"    '⑥中項目
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(6)) & ",'"        '⑦区分
            Sql_Sub = Sql_Sub & _Q(Filed_Name7) & "',"                      '⑧名称項目
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(8)) & ",'"        '⑨量
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(9))) & "',"    '個別説明
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(10))              '計上ステージNO
            EcoMDB.Conect.Execute(Sql_Sub)
            Rs_Base.MoveNext()
        Loop
        Rs_Base.Close()
        ' The stage number is kept in the table for sorting but left out of the output fields.
        Filed_Name3 = "製品分類NO,使用シート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明"
        Table計算.File_Output("T421_ステージ用_使用情報", Filed_Name3, vbTab, "T421", "計上ステージNO,使用シート名称NO,行番号")
    End Sub
#End Region
#Region "T430 ステージ用　廃棄レコード情報 作成"
    ''' <summary>
    ''' Builds one T430 row per disposal sheet, with its stage name and its T431 row count. A is the
    ''' sheet table and B is the stage master.
    ''' </summary>
    Public Sub T430_Table_Create()
        Table計算.Table_Data_Delete("T430_ステージ用_廃棄レコード情報")
        Dim Sql_Main As String
        Dim Sql_Sub2 As String
        Dim Filed_Name3 As String = "製品分類NO, 廃棄シート名称NO, 廃棄シート名称, 計上ステージNO, 計上ステージ名, T431レコード件数, 影響種別"
        Dim T431_Cnt As Integer
        Dim Rs_Base As ADODB.Recordset

        ' Positions: 0 sheet number, 1 sheet name, 2 stage number, 3 stage name, 4 impact type.
        Sql_Main = "SELECT A.廃棄シート名称NO, A.廃棄シート名称, A.計上ステージNO, B.計上ステージ, A.影響種別"
        Sql_Main &= " FROM TT_廃棄シート A,TM_計上ステージ B"
        Sql_Main &= " WHERE A.製品分類NO = " & Me.Product_Data.Gai_No & " AND A.計上ステージNO = B.計上ステージNO"
        Sql_Main &= " ORDER BY A.計上ステージNO, A.廃棄シート名称NO"

        Rs_Base = New ADODB.Recordset
        Rs_Base.Open(Sql_Main, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do While Rs_Base.EOF = False
            ' The zero is overwritten by the count below.
            T431_Cnt = 0
            ' Counts T431 rows for this sheet, as T431 stands at the moment of the call.
            T431_Cnt = Table計算.Table_Cnt_Sheet("T431_ステージ用_廃棄情報", Me.Product_Data.Gai_No, "廃棄シート名称NO", Null_Check(Rs_Base.Fields(0)))
            Sql_Sub2 = " INSERT INTO T430_ステージ用_廃棄レコード情報 ( " & Filed_Name3 & " )"
            Sql_Sub2 = Sql_Sub2 & " SELECT "
            ' The product number comes from Product_Data, matching the WHERE filter above.
            Sql_Sub2 = Sql_Sub2 & Product_Data.Gai_No & ","            '① 製品分類NO
            Sql_Sub2 = Sql_Sub2 & Null_Check(Rs_Base.Fields(0)) & ","
            Sql_Sub2 = Sql_Sub2 & "'" & _Q(Null_Check(Rs_Base.Fields(1))) & "',"
            Sql_Sub2 = Sql_Sub2 & Null_Check(Rs_Base.Fields(2)) & ",'"
            Sql_Sub2 = Sql_Sub2 & _Q(Null_Check(Rs_Base.Fields(3))) & "',"
            Sql_Sub2 = Sql_Sub2 & T431_Cnt & ",'"
            Sql_Sub2 = Sql_Sub2 & _Q(Null_Check(Rs_Base.Fields(4))) & "'"
            ' One INSERT is executed per disposal sheet read.
            EcoMDB.Conect.Execute(Sql_Sub2)
            Rs_Base.MoveNext()
        Loop
        Rs_Base.Close()
        ' Sorted by stage and then sheet number.
        Table計算.File_Output("T430_ステージ用_廃棄レコード情報", Filed_Name3, vbTab, "T430", "計上ステージNO,廃棄シート名称NO")
    End Sub
#End Region
#Region "T431 ステージ用　廃棄情報 作成"
    ''' <summary>
    ''' Builds T431, one row per disposal data line with its name key resolved. A is the data table,
    ''' B the data-kind master and C the sheet table that supplies the stage.
    ''' </summary>
    Public Sub T431_Table_Create()
        Table計算.Table_Data_Delete("T431_ステージ用_廃棄情報")
        Dim Sql_Main As String = ""
        Sql_Main = "SELECT "
        '① 製品分類NO
        Sql_Main = Sql_Main & " A.製品分類NO, "
        Sql_Main = Sql_Main & " A.廃棄シート名称NO, "
        Sql_Main = Sql_Main & " A.行番号, "
        Sql_Main = Sql_Main & " B.データ区分, "

        Sql_Main = Sql_Main & " A.大項目, "
        Sql_Main = Sql_Main & " A.中項目, "
        Sql_Main = Sql_Main & " A.区分, "
        Sql_Main = Sql_Main & " A.名称項目キー, "
        Sql_Main = Sql_Main & " A.量, "
        Sql_Main = Sql_Main & " A.個別説明, "
        Sql_Main = Sql_Main & " C.計上ステージNO "
        Sql_Main = Sql_Main & " From "
        Sql_Main = Sql_Main & " TT_廃棄シート_廃棄データ A, "
        Sql_Main = Sql_Main & " TM_データ区分 B, "
        Sql_Main = Sql_Main & " TT_廃棄シート C"
        Sql_Main = Sql_Main & " Where "
        Sql_Main = Sql_Main & " A.製品分類NO = " & Me.Product_Data.Gai_No & " AND "
        Sql_Main = Sql_Main & " A.データ区分NO = B.データ区分NO And "
        Sql_Main = Sql_Main & " A.製品分類NO = C.製品分類NO And "
        Sql_Main = Sql_Main & " A.廃棄シート名称NO = C.廃棄シート名称NO"
        ' The stage comes from the sheet table C, so data lines are grouped by their sheet's
        ' stage.
        Sql_Main = Sql_Main & " ORDER BY C.計上ステージNO,A.廃棄シート名称NO,A.行番号"
        Dim Filed_Name3 As String = "製品分類NO,廃棄シート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明,計上ステージNO"
        Dim Rs_Base As ADODB.Recordset
        Dim Rs_Sub As ADODB.Recordset
        Dim Sql_Sub As String
        Dim Filed_Name7 As String
        Rs_Base = New ADODB.Recordset
        Rs_Base.Open(Sql_Main, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do While Rs_Base.EOF = False
            ' 区分 at position 6 chooses the master and position 7 holds the key. Any value other
            ' than 0, 1 or 2 leaves the name empty.
            If Null_Check(Rs_Base.Fields(6)) = 0 Then
                Sql_Sub = "SELECT 原単位名称日本語"
                Sql_Sub = Sql_Sub & " From TM_原単位選択"
                Sql_Sub = Sql_Sub & " WHERE 原単位キー = '" & _Q(Null_Check(Rs_Base.Fields(7))) & "'"
            ElseIf Null_Check(Rs_Base.Fields(6)) = 1 Then
                Sql_Sub = "SELECT 特性化係数名称日本語"
                Sql_Sub = Sql_Sub & " From TM_特性化係数選択"
                Sql_Sub = Sql_Sub & " WHERE 特性化係数キー = '" & _Q(Null_Check(Rs_Base.Fields(7))) & "'"
            ElseIf Null_Check(Rs_Base.Fields(6)) = 2 Then
                Sql_Sub = "SELECT インベントリ名称日本語"
                Sql_Sub = Sql_Sub & " From TM_インベントリ"
                Sql_Sub = Sql_Sub & " WHERE インベントリキー = '" & _Q(Null_Check(Rs_Base.Fields(7))) & "'"
            Else
                Sql_Sub = ""
            End If
            If Sql_Sub <> "" Then
                Rs_Sub = New ADODB.Recordset
                ' The first row of the lookup is read directly, so the key must exist in that
                ' master.
                Rs_Sub.Open(Sql_Sub, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
                Filed_Name7 = Null_Check(Rs_Sub.Fields(0))
                Rs_Sub.Close()
            Else
                Filed_Name7 = ""
            End If
            ' The row layout is the same as T421's: numbers bare, text quoted through _Q.
            Sql_Sub = "INSERT INTO T431_ステージ用_廃棄情報 ( " & Filed_Name3 & " )"
            Sql_Sub = Sql_Sub & " SELECT "
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(0)) & ","         '①製品分類NO
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(1)) & ","         '②廃棄シート名称NO
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(2)) & ",'"        '③行番号
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(3))) & "','"   '④データ区分名
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(4))) & "','"   '⑤大項目
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(5))) & "',"    '⑥中項目
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(6)) & ",'"        '⑦区分
            Sql_Sub = Sql_Sub & _Q(Filed_Name7) & "',"                      '⑧名称項目
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(8)) & ",'"        '⑨量
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(9))) & "',"    '個別説明
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(10))              '計上ステージNO
            EcoMDB.Conect.Execute(Sql_Sub)
            Rs_Base.MoveNext()
        Loop
        Rs_Base.Close()
        ' The output omits the stage number, which is still used as the first sort key.
        Filed_Name3 = "製品分類NO,廃棄シート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明"
        Table計算.File_Output("T431_ステージ用_廃棄情報", Filed_Name3, vbTab, "T431", "計上ステージNO,廃棄シート名称NO,行番号")
    End Sub
#End Region
#Region "T440 ステージ用　リサイクルレコード情報 作成"
    ''' <summary>
    ''' Builds one T440 row per recycling sheet, with its stage name and its T441 row count.
    ''' </summary>
    Public Sub T440_Table_Create()
        Table計算.Table_Data_Delete("T440_ステージ用_リサイクルレコード情報")
        Dim Sql_Main As String
        Dim Sql_Sub2 As String
        Dim Filed_Name3 As String = "製品分類NO, リサイクルシート名称NO, リサイクルシート名称, 計上ステージNO, 計上ステージ名, T441レコード件数, 影響種別"
        Dim T441_Cnt As Integer
        Dim Rs_Base As ADODB.Recordset

        ' Positions: 0 sheet number, 1 sheet name, 2 stage number, 3 stage name, 4 impact type.
        Sql_Main = "SELECT A.リサイクルシート名称NO, A.リサイクルシート名称, A.計上ステージNO, B.計上ステージ, A.影響種別"
        Sql_Main &= " FROM TT_リサイクルシート A,TM_計上ステージ B"
        Sql_Main &= " WHERE A.製品分類NO = " & Me.Product_Data.Gai_No & " AND A.計上ステージNO = B.計上ステージNO"
        Sql_Main &= " ORDER BY A.計上ステージNO, A.リサイクルシート名称NO"

        Rs_Base = New ADODB.Recordset
        Rs_Base.Open(Sql_Main, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do While Rs_Base.EOF = False
            ' The zero is overwritten by the count below.
            T441_Cnt = 0
            ' Counts T441 rows for this sheet, as T441 stands at the moment of the call.
            T441_Cnt = Table計算.Table_Cnt_Sheet("T441_ステージ用_リサイクル情報", Me.Product_Data.Gai_No, "リサイクルシート名称NO", Null_Check(Rs_Base.Fields(0)))
            Sql_Sub2 = " INSERT INTO T440_ステージ用_リサイクルレコード情報 ( " & Filed_Name3 & " )"
            Sql_Sub2 = Sql_Sub2 & " SELECT "
            ' The product number comes from Product_Data, matching the WHERE filter above.
            Sql_Sub2 = Sql_Sub2 & Product_Data.Gai_No & ","            '① 製品分類NO
            Sql_Sub2 = Sql_Sub2 & Null_Check(Rs_Base.Fields(0)) & ","
            Sql_Sub2 = Sql_Sub2 & "'" & _Q(Null_Check(Rs_Base.Fields(1))) & "',"
            Sql_Sub2 = Sql_Sub2 & Null_Check(Rs_Base.Fields(2)) & ",'"
            Sql_Sub2 = Sql_Sub2 & _Q(Null_Check(Rs_Base.Fields(3))) & "',"
            Sql_Sub2 = Sql_Sub2 & T441_Cnt & ",'"
            Sql_Sub2 = Sql_Sub2 & _Q(Null_Check(Rs_Base.Fields(4))) & "'"
            ' One INSERT is executed per recycling sheet read.
            EcoMDB.Conect.Execute(Sql_Sub2)
            Rs_Base.MoveNext()
        Loop
        Rs_Base.Close()
        ' Sorted by stage and then sheet number.
        Table計算.File_Output("T440_ステージ用_リサイクルレコード情報", Filed_Name3, vbTab, "T440", "計上ステージNO,リサイクルシート名称NO")

    End Sub
#End Region
#Region "T441 ステージ用　リサイクル情報 作成"
    ''' <summary>
    ''' Builds T441, one row per recycling data line with its name key resolved. It uses the same
    ''' layout as T431 over the recycling tables.
    ''' </summary>
    Public Sub T441_Table_Create()
        Table計算.Table_Data_Delete("T441_ステージ用_リサイクル情報")
        Dim Sql_Main As String = ""
        Sql_Main = "SELECT "
        '① 製品分類NO
        Sql_Main = Sql_Main & " A.製品分類NO, "
        Sql_Main = Sql_Main & " A.リサイクルシート名称NO, "
        Sql_Main = Sql_Main & " A.行番号, "
        Sql_Main = Sql_Main & " B.データ区分, "

        Sql_Main = Sql_Main & " A.大項目, "
        Sql_Main = Sql_Main & " A.中項目, "
        Sql_Main = Sql_Main & " A.区分, "
        Sql_Main = Sql_Main & " A.名称項目キー, "
        Sql_Main = Sql_Main & " A.量, "
        Sql_Main = Sql_Main & " A.個別説明, "
        Sql_Main = Sql_Main & " C.計上ステージNO "
        Sql_Main = Sql_Main & " From "
        Sql_Main = Sql_Main & " TT_リサイクルシート_リサイクルデータ A, "
        Sql_Main = Sql_Main & " TM_データ区分 B, "
        Sql_Main = Sql_Main & " TT_リサイクルシート C"
        Sql_Main = Sql_Main & " Where "
        Sql_Main = Sql_Main & " A.製品分類NO = " & Me.Product_Data.Gai_No & " AND "
        Sql_Main = Sql_Main & " A.データ区分NO = B.データ区分NO And "
        Sql_Main = Sql_Main & " A.製品分類NO = C.製品分類NO And "
        Sql_Main = Sql_Main & " A.リサイクルシート名称NO = C.リサイクルシート名称NO"
        ' The order is the sheet's stage, then sheet number, then row number.
        Sql_Main = Sql_Main & " ORDER BY C.計上ステージNO,A.リサイクルシート名称NO,A.行番号"
        Dim Filed_Name3 As String = "製品分類NO,リサイクルシート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明,計上ステージNO"
        Dim Rs_Base As ADODB.Recordset
        Dim Rs_Sub As ADODB.Recordset
        Dim Sql_Sub As String
        Dim Filed_Name7 As String
        Rs_Base = New ADODB.Recordset
        Rs_Base.Open(Sql_Main, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Do While Rs_Base.EOF = False
            ' The reset matters here because this chain has no Else branch. Without it, a 区分 other
            ' than 0, 1 or 2 would leave the previous row's INSERT text in Sql_Sub, and that text
            ' would be opened as a lookup.
            Sql_Sub = ""
            If Null_Check(Rs_Base.Fields(6)) = 0 Then
                Sql_Sub = Sql_Sub & " SELECT 原単位名称日本語"
                Sql_Sub = Sql_Sub & " From TM_原単位選択"
                Sql_Sub = Sql_Sub & " WHERE 原単位キー = '" & _Q(Null_Check(Rs_Base.Fields(7))) & "'"
            ElseIf Null_Check(Rs_Base.Fields(6)) = 1 Then
                Sql_Sub = Sql_Sub & " SELECT 特性化係数名称日本語"
                Sql_Sub = Sql_Sub & " From TM_特性化係数選択"
                Sql_Sub = Sql_Sub & " WHERE 特性化係数キー = '" & _Q(Null_Check(Rs_Base.Fields(7))) & "'"
            ElseIf Null_Check(Rs_Base.Fields(6)) = 2 Then
                Sql_Sub = Sql_Sub & " SELECT インベントリ名称日本語"
                Sql_Sub = Sql_Sub & " From TM_インベントリ"
                Sql_Sub = Sql_Sub & " WHERE インベントリキー = '" & _Q(Null_Check(Rs_Base.Fields(7))) & "'"
            End If
            ' The first row of the lookup is read without an EOF check, so the key must exist in
            ' the chosen master.
            If Sql_Sub <> "" Then
                Rs_Sub = New ADODB.Recordset
                Rs_Sub.Open(Sql_Sub, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
                Filed_Name7 = Null_Check(Rs_Sub.Fields(0))
                Rs_Sub.Close()
            Else
                Filed_Name7 = ""
            End If
            ' The reset clears the lookup query before the INSERT text is built in the same
            ' variable.
            Sql_Sub = ""
            Sql_Sub = Sql_Sub & " INSERT INTO T441_ステージ用_リサイクル情報 ( " & Filed_Name3 & " )"
            Sql_Sub = Sql_Sub & " SELECT "
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(0)) & ","         '①製品分類NO
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(1)) & ","         '②リサイクルシート名称NO
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(2)) & ",'"        '③行番号
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(3))) & "','"   '④データ区分名
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(4))) & "','"   '⑤大項目
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(5))) & "',"    '⑥中項目
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(6)) & ",'"        '⑦区分
            Sql_Sub = Sql_Sub & _Q(Filed_Name7) & "',"                      '⑧名称項目
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(8)) & ",'"        '⑨量
            Sql_Sub = Sql_Sub & _Q(Null_Check(Rs_Base.Fields(9))) & "',"    '個別説明
            Sql_Sub = Sql_Sub & Null_Check(Rs_Base.Fields(10))              '計上ステージNO
            EcoMDB.Conect.Execute(Sql_Sub)
            Rs_Base.MoveNext()
        Loop
        Rs_Base.Close()
        Filed_Name3 = "製品分類NO,リサイクルシート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明"
        ' The stage number is a sort key only and is not among the written fields.
        Table計算.File_Output("T441_ステージ用_リサイクル情報", Filed_Name3, vbTab, "T441", "計上ステージNO,リサイクルシート名称NO,行番号")
    End Sub
#End Region
End Class
