''' <summary>
''' Rebuilds a set of stage tables for one product classification and hands each one to a file
''' output step. T400 copies the product's overview row in a single INSERT ... SELECT. T410, T420,
''' T430 and T440 add one row per sheet, with its stage name and the value Table_Cnt_Sheet returns
''' for that sheet from the matching T4x1 table. T411, T421, T431 and T441 add one row per detail
''' line, with a display name looked up in one of three master tables chosen by 区分. All methods use
''' the Table計算 helper and EcoMDB.Conect, and each one clears, queries, inserts and then calls
''' File_Output, in that order.
''' </summary>
Friend Class C06_ラベル作成用データ計算_Table4
    ''' <summary>
    ''' One helper instance serves every method on this object for the Table_Data_Delete,
    ''' Table_Cnt_Sheet, Data_Kubun_Get and File_Output calls.
    ''' </summary>
    Dim Table計算 As New C06_Table計算
    ''' <summary>
    ''' Must be assigned before any method runs, because every query filters on Product_Data.Gai_No
    ''' and a Nothing value throws on first access. Gai_No is concatenated unquoted, so it becomes a
    ''' numeric literal in the SQL.
    ''' </summary>
    Public Product_Data As 製品概要画面情報

    ''' <summary>
    ''' Copies the overview data for the current product from TT_ステージ用内訳概要 into T400 with one INSERT
    ''' ... SELECT, then outputs T400 tab separated. No recordset loop is needed because nothing is
    ''' looked up per row.
    ''' </summary>
    Public Sub T400_Table_Create()
        Dim SelectSQL As String
        Dim InsertSQL As String
        Dim T400_Fields As String
        Dim Sheet_NM As String
        Dim Table_Name As String

        ' The INSERT below only appends rows, so this call on the target table has to come first.
        Call Table計算.Table_Data_Delete("T400_ステージ用_内訳概要")

        ' The same list names the INSERT target columns and the columns passed to File_Output, so
        ' its order must match the seven expressions in the SELECT below.
        T400_Fields = "製品分類NO,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月"
        InsertSQL = "INSERT INTO T400_ステージ用_内訳概要 ( " & T400_Fields & " )"

        SelectSQL = " SELECT "
        SelectSQL = SelectSQL & " TT_ステージ用内訳概要.製品分類NO, "
        SelectSQL = SelectSQL & " TT_ステージ用内訳概要.実施者名, "
        SelectSQL = SelectSQL & " TT_ステージ用内訳概要.記入完了日, "
        SelectSQL = SelectSQL & " TT_ステージ用内訳概要.報告場所名, "
        SelectSQL = SelectSQL & " TT_ステージ用内訳概要.調査期間, "
        ' A value that IsDate accepts is formatted as yyyy/MM text. Anything else, Null included,
        ' becomes an empty string rather than making the insert fail. 終了月 gets the same treatment
        ' on the next line.
        SelectSQL = SelectSQL & " IIf(IsDate([開始月]) = False,'', Format([開始月], 'yyyy/MM')),"
        SelectSQL = SelectSQL & " IIf(IsDate([終了月]) = False,'', Format([終了月], 'yyyy/MM'))"
        SelectSQL = SelectSQL & " From TT_ステージ用内訳概要"
        ' The leading space of the SELECT string keeps it separate from the INSERT head when the
        ' two are joined below.
        SelectSQL = SelectSQL & " WHERE TT_ステージ用内訳概要.製品分類NO = " & Product_Data.Gai_No

        ' Joining the INSERT head with the SELECT gives one INSERT INTO ... SELECT statement,
        ' which the database runs in a single Execute.
        Call EcoMDB.Conect.Execute(InsertSQL & SelectSQL)

        ' T400 passes an empty Sheet_NM. The other methods pass the same columns they ORDER BY.
        ' Chr(9), a tab, goes to File_Output as the separator.
        Sheet_NM = ""
        Table_Name = "T400"
        Call Table計算.File_Output("T400_ステージ用_内訳概要", T400_Fields, Chr(9), Table_Name, Sheet_NM)

    End Sub

    ''' <summary>
    ''' Builds one T410 row per logistics sheet of the product, ordered by 計上ステージNO and then sheet
    ''' number. Each row pairs the sheet with its stage name from TM_計上ステージ and with the value
    ''' Table_Cnt_Sheet returns for it from the T411 table. T411_Table_Create fills that table, so
    ''' the recorded values depend on whether it ran first.
    ''' </summary>
    Public Sub T410_Table_Create()
        Dim SelectSQL As String
        Dim rs As ADODB.Recordset
        Dim InsertSQL As String
        Dim T410_Fields As String
        Dim Sheet_NM As String
        Dim Table_Name As String
        Dim shl As Integer

        ' Comes before any insert, because the loop below only appends rows.
        Call Table計算.Table_Data_Delete("T410_ステージ用_物流レコード情報")

        ' Field positions used below: 0 sheet number, 1 sheet name, 2 stage number, 3 stage name,
        ' 4 影響種別. Sheets whose stage number has no TM_計上ステージ row drop out of this inner join.
        SelectSQL = "SELECT TT_物流シート.物流シート名称NO, TT_物流シート.物流シート名称, TT_物流シート.計上ステージNO, TM_計上ステージ.計上ステージ, TT_物流シート.影響種別"
        SelectSQL = SelectSQL & " From TT_物流シート, TM_計上ステージ"
        SelectSQL = SelectSQL & " WHERE TT_物流シート.製品分類NO = " & Product_Data.Gai_No & " AND TT_物流シート.計上ステージNO = TM_計上ステージ.計上ステージNO"
        SelectSQL = SelectSQL & " ORDER BY TT_物流シート.計上ステージNO, TT_物流シート.物流シート名称NO"

        rs = New ADODB.Recordset
        ' The ADO arguments 0, 1, 1 are adOpenForwardOnly, adLockReadOnly and adCmdText: a
        ' read-only, one-pass cursor that suits the single MoveNext loop.
        rs.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)

        ' The column order must match the seven values built in the loop: product, sheet number,
        ' sheet name, stage number, stage name, the T411 value and 影響種別.
        T410_Fields = "製品分類NO, 物流シート名称NO, 物流シート名称, 計上ステージNO, 計上ステージ名, T411レコード件数, 影響種別"

        While (rs.EOF = False)
            shl = 0
            ' Receives the detail table name, the product, the key column and this sheet's number.
            ' The result goes bare into the T411レコード件数 column.
            shl = Table計算.Table_Cnt_Sheet("T411_ステージ用_物流情報", Product_Data.Gai_No, "物流シート名称NO", Null_Check(rs.Fields(0)))

            ' A SELECT of literals with no FROM yields exactly one row, so each Execute adds one
            ' T410 row. Text values pass through _Q and are wrapped in single quotes. Numbers go
            ' in bare.
            InsertSQL = " INSERT INTO T410_ステージ用_物流レコード情報 ( " & T410_Fields & " )"
            SelectSQL = " SELECT "
            SelectSQL = SelectSQL & Product_Data.Gai_No & ","
            SelectSQL = SelectSQL & Null_Check(rs.Fields(0)) & ",'"
            SelectSQL = SelectSQL & _Q(Null_Check(rs.Fields(1))) & "',"
            SelectSQL = SelectSQL & Null_Check(rs.Fields(2)) & ",'"
            SelectSQL = SelectSQL & _Q(Null_Check(rs.Fields(3))) & "',"
            SelectSQL = SelectSQL & shl & ",'"
            SelectSQL = SelectSQL & _Q(Null_Check(rs.Fields(4))) & "'"
            Call EcoMDB.Conect.Execute(InsertSQL & SelectSQL)
            rs.MoveNext()
        End While
        ' The recordset is closed only after every sheet has its row, so File_Output runs after it
        ' is released.
        rs.Close()

        ' These columns match the ORDER BY of the sheet query above.
        Sheet_NM = "計上ステージNO,物流シート名称NO"
        Table_Name = "T410"
        Call Table計算.File_Output("T410_ステージ用_物流レコード情報", T410_Fields, Chr(9), Table_Name, Sheet_NM)

    End Sub

    ''' <summary>
    ''' Copies every logistics detail line of the product into T411 with a resolved display name.
    ''' Lines whose データ区分NO equals the 条件 code get special handling: they cycle through five slots.
    ''' Slot 1 keeps the looked-up name and leaves 量 out of the insert. Slots 2 to 5 replace the
    ''' name with 名称単位 from the TM_ステージ物流条件 row for that 条件NO, and do include 量.
    ''' </summary>
    Public Sub T411_Table_Create()
        Dim SelectSQL As String
        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim InsertSQL As String
        Dim T411_Fields As String
        Dim Sheet_NM As String
        Dim Table_Name As String
        Dim Unit_Name As String
        Dim shl As Short

        ' This code is compared with each line's データ区分NO (field 11) to decide whether the line
        ' takes the slot path.
        Dim i_syubetu As Short = Table計算.Data_Kubun_Get("条件")

        Call Table計算.Table_Data_Delete("T411_ステージ用_物流情報")

        ' Joins each detail line to its data category and to its sheet, so every row carries the
        ' sheet's 計上ステージNO. Ordering by stage, sheet and 行番号 fixes the sequence in which the slot
        ' counter advances.
        SelectSQL = "SELECT "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.製品分類NO, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.物流シート名称NO, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.グループコード, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.行番号, "
        SelectSQL = SelectSQL & " TM_データ区分.データ区分, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.大項目, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.中項目, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.区分, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.名称項目キー, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.量, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.個別説明, "
        SelectSQL = SelectSQL & " TM_データ区分.データ区分NO, "
        SelectSQL = SelectSQL & " TT_物流シート.計上ステージNO"
        SelectSQL = SelectSQL & " From "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ, "
        SelectSQL = SelectSQL & " TM_データ区分, "
        SelectSQL = SelectSQL & " TT_物流シート"
        SelectSQL = SelectSQL & " Where "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.製品分類NO = " & Product_Data.Gai_No & " AND "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.製品分類NO = TT_物流シート.製品分類NO And "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.物流シート名称NO = TT_物流シート.物流シート名称NO"
        SelectSQL = SelectSQL & " ORDER BY "
        SelectSQL = SelectSQL & " TT_物流シート.計上ステージNO, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.物流シート名称NO, "
        SelectSQL = SelectSQL & " TT_物流シート_物流データ.行番号"

        rs = New ADODB.Recordset
        rs.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)

        ' Field positions in rs: 0 product, 1 sheet number, 2 グループコード, 3 行番号, 4 データ区分 name, 5 大項目,
        ' 6 中項目, 7 区分, 8 名称項目キー, 9 量, 10 個別説明, 11 データ区分NO, 12 計上ステージNO.
        T411_Fields = "製品分類NO,物流シート名称NO,グループコード,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明,計上ステージNO"

        ' The counter starts at 1 and is never reset between sheets or stages, so it runs on
        ' across those boundaries. Only 条件 lines move it.
        shl = 1
        While (rs.EOF = False)

            ' 区分 picks the master table for the name: 0 is TM_原単位選択, 1 is TM_特性化係数選択, 2 is
            ' TM_インベントリ. Any other value leaves SelectSQL empty, which the next If turns into an
            ' empty name without running a query.
            If Null_Check(rs.Fields(7)) = 0 Then
                SelectSQL = "SELECT 原単位名称日本語"
                SelectSQL = SelectSQL & " From TM_原単位選択"
                SelectSQL = SelectSQL & " WHERE 原単位キー = '" & _Q(Null_Check(rs.Fields(8))) & "'"
            ElseIf Null_Check(rs.Fields(7)) = 1 Then
                SelectSQL = "SELECT 特性化係数名称日本語"
                SelectSQL = SelectSQL & " From TM_特性化係数選択"
                SelectSQL = SelectSQL & " WHERE 特性化係数キー = '" & _Q(Null_Check(rs.Fields(8))) & "'"
            ElseIf Null_Check(rs.Fields(7)) = 2 Then
                SelectSQL = "SELECT インベントリ名称日本語"
                SelectSQL = SelectSQL & " From TM_インベントリ"
                SelectSQL = SelectSQL & " WHERE インベントリキー = '" & _Q(Null_Check(rs.Fields(8))) & "'"
            Else
                SelectSQL = ""
            End If

            ' Because SelectSQL is reused, its length tells whether one of the three 区分 branches
            ' built a lookup.
            If SelectSQL.Length > 0 Then
                rs2 = New ADODB.Recordset
                rs2.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)
                ' A key with no matching master row gives an empty name instead of a read from an
                ' empty recordset.
                If rs2.EOF Then
                    Unit_Name = ""
                Else
                    Unit_Name = Null_Check(rs2.Fields(0))
                End If
                rs2.Close()
            Else
                Unit_Name = ""
            End If


            ' Only 条件 lines take the slot path. Every other line goes to the Else branch and is
            ' inserted with 量 and the name found above.
            If Null_Check(rs.Fields(11)) = i_syubetu Then
                If shl = 1 Then
                    ' The slot 1 insert lists eleven columns and omits 量, so that column gets no
                    ' value from this statement. The name from the 区分 lookup is kept.
                    SelectSQL = "INSERT INTO T411_ステージ用_物流情報 ( 製品分類NO,物流シート名称NO,グループコード,行番号,データ区分名,大項目,中項目,区分,名称項目,個別説明,計上ステージNO ) "
                    InsertSQL = " SELECT "
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(0)) & ","
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(1)) & ",'"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(2))) & "',"
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(3)) & ",'"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(4))) & "','"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(5))) & "','"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(6))) & "',"
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(7)) & ",'"
                    InsertSQL = InsertSQL & _Q(Unit_Name) & "','"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(10))) & "',"
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(12))
                    ' The variable names are swapped in this method: SelectSQL holds the INSERT
                    ' head and InsertSQL the SELECT of literals. Joining them in this order keeps
                    ' the statement valid.
                    Call EcoMDB.Conect.Execute(SelectSQL & InsertSQL)
                Else
                    ' For slots 2 to 5 the name comes from the TM_ステージ物流条件 row whose 条件NO equals
                    ' shl. This overwrites the name found by the 区分 lookup above.
                    SelectSQL = "SELECT 名称単位 From TM_ステージ物流条件 WHERE 条件NO = " & shl
                    rs2 = New ADODB.Recordset
                    rs2.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)
                    Unit_Name = Null_Check(rs2.Fields(0))
                    rs2.Close()

                    ' Uses the full twelve-column list, so 量 from field 9 is written for slots 2
                    ' to 5.
                    SelectSQL = "INSERT INTO T411_ステージ用_物流情報 ( " & T411_Fields & " )"
                    InsertSQL = " SELECT "
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(0)) & ","
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(1)) & ",'"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(2))) & "',"
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(3)) & ",'"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(4))) & "','"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(5))) & "','"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(6))) & "',"
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(7)) & ",'"
                    InsertSQL = InsertSQL & _Q(Unit_Name) & "',"
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(9)) & ",'"
                    InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(10))) & "',"
                    InsertSQL = InsertSQL & Null_Check(rs.Fields(12))
                    Call EcoMDB.Conect.Execute(SelectSQL & InsertSQL)
                End If

                ' Example: seven 条件 lines in a row get slots 1, 2, 3, 4, 5, 1, 2. A non-条件 line
                ' between them leaves the counter unchanged.
                If shl = 5 Then
                    shl = 1
                Else
                    shl = shl + 1
                End If
            Else
                ' Non-条件 lines use the same twelve columns as slots 2 to 5, but keep the name from
                ' the 区分 lookup.
                SelectSQL = "INSERT INTO T411_ステージ用_物流情報 ( " & T411_Fields & " )"
                InsertSQL = " SELECT "
                InsertSQL = InsertSQL & Null_Check(rs.Fields(0)) & ","
                InsertSQL = InsertSQL & Null_Check(rs.Fields(1)) & ",'"
                InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(2))) & "',"
                InsertSQL = InsertSQL & Null_Check(rs.Fields(3)) & ",'"
                InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(4))) & "','"
                InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(5))) & "','"
                InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(6))) & "',"
                InsertSQL = InsertSQL & Null_Check(rs.Fields(7)) & ",'"
                InsertSQL = InsertSQL & _Q(Unit_Name) & "',"
                InsertSQL = InsertSQL & Null_Check(rs.Fields(9)) & ",'"
                InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(10))) & "',"
                InsertSQL = InsertSQL & Null_Check(rs.Fields(12))
                Call EcoMDB.Conect.Execute(SelectSQL & InsertSQL)
            End If
            rs.MoveNext()

        End While

        rs.Close()

        ' Reassigned before output so that the file's column list leaves out 計上ステージNO. That column
        ' still reaches File_Output through Sheet_NM, together with the sheet number and 行番号.
        T411_Fields = "製品分類NO,物流シート名称NO,グループコード,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明"
        Sheet_NM = "計上ステージNO,物流シート名称NO,行番号"
        Table_Name = "T411"
        Call Table計算.File_Output("T411_ステージ用_物流情報", T411_Fields, Chr(9), Table_Name, Sheet_NM)

    End Sub
    ''' <summary>
    ''' Does for use-stage sheets what T410_Table_Create does for logistics sheets. It adds one T420
    ''' row per sheet of the product, ordered by stage and then sheet number, with the value
    ''' Table_Cnt_Sheet returns for that sheet from T421, which T421_Table_Create fills.
    ''' </summary>
    Public Sub T420_Table_Create()
        Dim SelectSQL As String
        Dim rs As ADODB.Recordset
        Dim InsertSQL As String
        Dim T420_Fields As String
        Dim Sheet_NM As String
        Dim Table_Name As String
        Dim shl As Integer

        Call Table計算.Table_Data_Delete("T420_ステージ用_使用レコード情報")

        SelectSQL = "SELECT TT_使用シート.使用シート名称NO, TT_使用シート.使用シート名称, TT_使用シート.計上ステージNO, TM_計上ステージ.計上ステージ, TT_使用シート.影響種別"
        SelectSQL = SelectSQL & " From TT_使用シート, TM_計上ステージ"
        SelectSQL = SelectSQL & " WHERE TT_使用シート.製品分類NO = " & Product_Data.Gai_No & " AND TT_使用シート.計上ステージNO = TM_計上ステージ.計上ステージNO"
        SelectSQL = SelectSQL & " ORDER BY TT_使用シート.計上ステージNO, TT_使用シート.使用シート名称NO"

        rs = New ADODB.Recordset
        rs.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)

        ' The column order must match the seven values built in the loop, ending with the T421
        ' value and 影響種別.
        T420_Fields = "製品分類NO, 使用シート名称NO, 使用シート名称, 計上ステージNO, 計上ステージ名, T421レコード件数, 影響種別"

        While (rs.EOF = False)
            shl = 0
            ' The result goes bare into the T421レコード件数 column of this sheet's row.
            shl = Table計算.Table_Cnt_Sheet("T421_ステージ用_使用情報", Product_Data.Gai_No, "使用シート名称NO", Null_Check(rs.Fields(0)))

            ' Here SelectSQL holds the INSERT head and InsertSQL the literal SELECT, the reverse
            ' of T410. They are joined in that order.
            SelectSQL = "INSERT INTO T420_ステージ用_使用レコード情報 ( " & T420_Fields & " )"
            InsertSQL = " SELECT "
            InsertSQL = InsertSQL & Product_Data.Gai_No & ","
            InsertSQL = InsertSQL & Null_Check(rs.Fields(0)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(1))) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(2)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(3))) & "',"
            InsertSQL = InsertSQL & shl & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(4))) & "'"
            Call EcoMDB.Conect.Execute(SelectSQL & InsertSQL)
            rs.MoveNext()
        End While
        rs.Close()

        Sheet_NM = "計上ステージNO,使用シート名称NO"
        Table_Name = "T420"
        Call Table計算.File_Output("T420_ステージ用_使用レコード情報", T420_Fields, Chr(9), Table_Name, Sheet_NM)

    End Sub
    ''' <summary>
    ''' Copies each use-stage detail line of the product into T421, resolving the display name by 区分
    ''' as T411 does but without the 条件 slot handling. Every line is inserted with the same eleven
    ''' columns, 量 included.
    ''' </summary>
    Public Sub T421_Table_Create()
        Dim SelectSQL As String
        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim InsertSQL As String
        Dim T421_Fields As String
        Dim Sheet_NM As String
        Dim Table_Name As String
        Dim Unit_Name As String

        Call Table計算.Table_Data_Delete("T421_ステージ用_使用情報")

        ' The join reaches TT_使用シート on both 製品分類NO and sheet number, so each line gets the
        ' 計上ステージNO of its own product's sheet.
        SelectSQL = "SELECT "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.製品分類NO, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.使用シート名称NO, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.行番号, "
        SelectSQL = SelectSQL & " TM_データ区分.データ区分, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.大項目, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.中項目, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.区分, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.名称項目キー, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.量, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.個別説明, "
        SelectSQL = SelectSQL & " TT_使用シート.計上ステージNO "
        SelectSQL = SelectSQL & " From "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ, "
        SelectSQL = SelectSQL & " TM_データ区分, "
        SelectSQL = SelectSQL & " TT_使用シート"
        SelectSQL = SelectSQL & " Where "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.製品分類NO = " & Product_Data.Gai_No & " AND "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO And "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.製品分類NO = TT_使用シート.製品分類NO And "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.使用シート名称NO = TT_使用シート.使用シート名称NO"
        SelectSQL = SelectSQL & " ORDER BY "
        SelectSQL = SelectSQL & " TT_使用シート.計上ステージNO, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.使用シート名称NO, "
        SelectSQL = SelectSQL & " TT_使用シート_使用データ.行番号"

        rs = New ADODB.Recordset
        rs.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)

        ' Field positions in rs: 0 product, 1 sheet number, 2 行番号, 3 データ区分 name, 4 大項目, 5 中項目, 6
        ' 区分, 7 名称項目キー, 8 量, 9 個別説明, 10 計上ステージNO. There is no グループコード, so from 行番号 on the indexes
        ' are one lower than in T411.
        T421_Fields = "製品分類NO,使用シート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明,計上ステージNO"

        While (rs.EOF = False)

            ' The same three-way choice as in T411, reading 区分 from field 6 and the key from field
            ' 7.
            If Null_Check(rs.Fields(6)) = 0 Then
                SelectSQL = "SELECT 原単位名称日本語"
                SelectSQL = SelectSQL & " From TM_原単位選択"
                SelectSQL = SelectSQL & " WHERE 原単位キー = '" & _Q(Null_Check(rs.Fields(7))) & "'"
            ElseIf Null_Check(rs.Fields(6)) = 1 Then
                SelectSQL = "SELECT 特性化係数名称日本語"
                SelectSQL = SelectSQL & " From TM_特性化係数選択"
                SelectSQL = SelectSQL & " WHERE 特性化係数キー = '" & _Q(Null_Check(rs.Fields(7))) & "'"
            ElseIf Null_Check(rs.Fields(6)) = 2 Then
                SelectSQL = "SELECT インベントリ名称日本語"
                SelectSQL = SelectSQL & " From TM_インベントリ"
                SelectSQL = SelectSQL & " WHERE インベントリキー = '" & _Q(Null_Check(rs.Fields(7))) & "'"
            Else
                SelectSQL = ""
            End If

            ' Runs the lookup only when 区分 is 0, 1 or 2. Otherwise the name stays empty.
            If SelectSQL.Length > 0 Then
                rs2 = New ADODB.Recordset
                rs2.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)
                Unit_Name = Null_Check(rs2.Fields(0))
                rs2.Close()
            Else
                Unit_Name = ""
            End If

            ' A single INSERT of literals per line, so each Execute adds exactly one T421 row.
            SelectSQL = "INSERT INTO T421_ステージ用_使用情報 ( " & T421_Fields & " )"
            InsertSQL = " SELECT "
            InsertSQL = InsertSQL & Null_Check(rs.Fields(0)) & ","
            ' The sheet number and 行番号 go in unquoted as numbers. Each value's quoting must follow
            ' its column's type in the list above.
            InsertSQL = InsertSQL & Null_Check(rs.Fields(1)) & ","
            InsertSQL = InsertSQL & Null_Check(rs.Fields(2)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(3))) & "','"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(4))) & "','"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(5))) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(6)) & ",'"
            InsertSQL = InsertSQL & _Q(Unit_Name) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(8)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(9))) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(10))
            Call EcoMDB.Conect.Execute(SelectSQL & InsertSQL)

            rs.MoveNext()

        End While

        rs.Close()

        ' Drops 計上ステージNO from the output column list. It is passed instead as the first Sheet_NM
        ' column.
        T421_Fields = "製品分類NO,使用シート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明"
        Sheet_NM = "計上ステージNO,使用シート名称NO,行番号"
        Table_Name = "T421"
        Call Table計算.File_Output("T421_ステージ用_使用情報", T421_Fields, Chr(9), Table_Name, Sheet_NM)

    End Sub
    ''' <summary>
    ''' Does for disposal sheets what T410_Table_Create does, using table aliases A and B. Each
    ''' sheet's row takes the value Table_Cnt_Sheet returns for it from T431, which
    ''' T431_Table_Create fills.
    ''' </summary>
    Public Sub T430_Table_Create()
        Dim SelectSQL As String
        Dim rs As ADODB.Recordset
        Dim InsertSQL As String
        Dim T430_Fields As String
        Dim Sheet_NM As String
        Dim Table_Name As String
        Dim shl As Integer

        Call Table計算.Table_Data_Delete("T430_ステージ用_廃棄レコード情報")

        SelectSQL = "SELECT A.廃棄シート名称NO, A.廃棄シート名称, A.計上ステージNO, B.計上ステージ, A.影響種別"
        SelectSQL = SelectSQL & " From TT_廃棄シート A,TM_計上ステージ B"
        ' Filters on A's product and joins stage names through B. Sheets with an unknown stage
        ' number drop out.
        SelectSQL = SelectSQL & " WHERE A.製品分類NO = " & Product_Data.Gai_No & " AND A.計上ステージNO = B.計上ステージNO"
        SelectSQL = SelectSQL & " ORDER BY A.計上ステージNO, A.廃棄シート名称NO"

        rs = New ADODB.Recordset
        rs.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)

        T430_Fields = "製品分類NO, 廃棄シート名称NO, 廃棄シート名称, 計上ステージNO, 計上ステージ名, T431レコード件数, 影響種別"

        While (rs.EOF = False)
            shl = 0
            ' The result goes bare into the T431レコード件数 column.
            shl = Table計算.Table_Cnt_Sheet("T431_ステージ用_廃棄情報", Product_Data.Gai_No, "廃棄シート名称NO", Null_Check(rs.Fields(0)))

            ' Each Execute adds one T430 row built from the literal SELECT that follows.
            SelectSQL = " INSERT INTO T430_ステージ用_廃棄レコード情報 ( " & T430_Fields & " )"
            InsertSQL = " SELECT "
            InsertSQL = InsertSQL & Product_Data.Gai_No & ","
            InsertSQL = InsertSQL & Null_Check(rs.Fields(0)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(1))) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(2)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(3))) & "',"
            InsertSQL = InsertSQL & shl & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(4))) & "'"
            Call EcoMDB.Conect.Execute(SelectSQL & InsertSQL)
            rs.MoveNext()
        End While
        rs.Close()

        ' These columns match the ORDER BY of the sheet query.
        Sheet_NM = "計上ステージNO,廃棄シート名称NO"
        Table_Name = "T430"
        Call Table計算.File_Output("T430_ステージ用_廃棄レコード情報", T430_Fields, Chr(9), Table_Name, Sheet_NM)

    End Sub
    ''' <summary>
    ''' Copies each disposal detail line of the product into T431 with the name resolved by 区分. The
    ''' shape and field positions are those of T421.
    ''' </summary>
    Public Sub T431_Table_Create()
        Dim SelectSQL As String
        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim InsertSQL As String
        Dim T431_Fields As String
        Dim Sheet_NM As String
        Dim Table_Name As String
        Dim Unit_Name As String

        Call Table計算.Table_Data_Delete("T431_ステージ用_廃棄情報")

        ' A is the detail line, B its data category and C its sheet, which supplies 計上ステージNO for
        ' the ordering and the last inserted column.
        SelectSQL = "SELECT "
        SelectSQL = SelectSQL & " A.製品分類NO, "
        SelectSQL = SelectSQL & " A.廃棄シート名称NO, "
        SelectSQL = SelectSQL & " A.行番号, "
        SelectSQL = SelectSQL & " B.データ区分, "
        SelectSQL = SelectSQL & " A.大項目, "
        SelectSQL = SelectSQL & " A.中項目, "
        SelectSQL = SelectSQL & " A.区分, "
        SelectSQL = SelectSQL & " A.名称項目キー, "
        SelectSQL = SelectSQL & " A.量, "
        SelectSQL = SelectSQL & " A.個別説明, "
        SelectSQL = SelectSQL & " C.計上ステージNO "
        SelectSQL = SelectSQL & " From "
        SelectSQL = SelectSQL & " TT_廃棄シート_廃棄データ A, "
        SelectSQL = SelectSQL & " TM_データ区分 B, "
        SelectSQL = SelectSQL & " TT_廃棄シート C"
        SelectSQL = SelectSQL & " Where "
        SelectSQL = SelectSQL & " A.製品分類NO = " & Product_Data.Gai_No & " AND "
        SelectSQL = SelectSQL & " A.データ区分NO = B.データ区分NO And "
        SelectSQL = SelectSQL & " A.廃棄シート名称NO = C.廃棄シート名称NO"
        ' The order is stage, then sheet, then line, which also matches the Sheet_NM passed at
        ' output.
        SelectSQL = SelectSQL & " ORDER BY C.計上ステージNO,A.廃棄シート名称NO,A.行番号"
        rs = New ADODB.Recordset
        rs.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)

        ' The column order must match the eleven values appended in the loop, with 計上ステージNO (field
        ' 10) last.
        T431_Fields = "製品分類NO,廃棄シート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明,計上ステージNO"

        While (rs.EOF = False)

            ' 区分 in field 6 chooses the master table, and the key comes from field 7. Other values
            ' give an empty name.
            If Null_Check(rs.Fields(6)) = 0 Then
                SelectSQL = "SELECT 原単位名称日本語"
                SelectSQL = SelectSQL & " From TM_原単位選択"
                SelectSQL = SelectSQL & " WHERE 原単位キー = '" & _Q(Null_Check(rs.Fields(7))) & "'"
            ElseIf Null_Check(rs.Fields(6)) = 1 Then
                SelectSQL = "SELECT 特性化係数名称日本語"
                SelectSQL = SelectSQL & " From TM_特性化係数選択"
                SelectSQL = SelectSQL & " WHERE 特性化係数キー = '" & _Q(Null_Check(rs.Fields(7))) & "'"
            ElseIf Null_Check(rs.Fields(6)) = 2 Then
                SelectSQL = "SELECT インベントリ名称日本語"
                SelectSQL = SelectSQL & " From TM_インベントリ"
                SelectSQL = SelectSQL & " WHERE インベントリキー = '" & _Q(Null_Check(rs.Fields(7))) & "'"
            Else
                SelectSQL = ""
            End If

            If SelectSQL.Length > 0 Then
                rs2 = New ADODB.Recordset
                rs2.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)
                Unit_Name = Null_Check(rs2.Fields(0))
                rs2.Close()
            Else
                Unit_Name = ""
            End If

            ' Inserts exactly one row per detail line, with 量 from field 8 and the resolved name
            ' in 名称項目.
            SelectSQL = "INSERT INTO T431_ステージ用_廃棄情報 ( " & T431_Fields & " )"
            InsertSQL = " SELECT "
            InsertSQL = InsertSQL & Null_Check(rs.Fields(0)) & ","
            InsertSQL = InsertSQL & Null_Check(rs.Fields(1)) & ","
            InsertSQL = InsertSQL & Null_Check(rs.Fields(2)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(3))) & "','"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(4))) & "','"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(5))) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(6)) & ",'"
            InsertSQL = InsertSQL & _Q(Unit_Name) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(8)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(9))) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(10))
            Call EcoMDB.Conect.Execute(SelectSQL & InsertSQL)

            rs.MoveNext()

        End While

        rs.Close()

        ' The output list omits 計上ステージNO, which travels in Sheet_NM instead.
        T431_Fields = "製品分類NO,廃棄シート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明"
        Sheet_NM = "計上ステージNO,廃棄シート名称NO,行番号"
        Table_Name = "T431"
        Call Table計算.File_Output("T431_ステージ用_廃棄情報", T431_Fields, Chr(9), Table_Name, Sheet_NM)

    End Sub
    ''' <summary>
    ''' Does for recycling sheets what T410_Table_Create does. Each sheet's row takes the value
    ''' Table_Cnt_Sheet returns for it from T441, which T441_Table_Create fills.
    ''' </summary>
    Public Sub T440_Table_Create()
        Dim SelectSQL As String
        Dim rs As ADODB.Recordset
        Dim InsertSQL As String
        Dim T440_Fields As String
        Dim Sheet_NM As String
        Dim Table_Name As String
        Dim shl As Integer

        Call Table計算.Table_Data_Delete("T440_ステージ用_リサイクルレコード情報")

        SelectSQL = "SELECT A.リサイクルシート名称NO, A.リサイクルシート名称, A.計上ステージNO, B.計上ステージ, A.影響種別"
        SelectSQL = SelectSQL & " FROM TT_リサイクルシート A,TM_計上ステージ B"
        SelectSQL = SelectSQL & " WHERE A.製品分類NO = " & Product_Data.Gai_No & " AND A.計上ステージNO = B.計上ステージNO"
        SelectSQL = SelectSQL & " ORDER BY A.計上ステージNO, A.リサイクルシート名称NO"

        rs = New ADODB.Recordset
        rs.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)

        T440_Fields = "製品分類NO, リサイクルシート名称NO, リサイクルシート名称, 計上ステージNO, 計上ステージ名, T441レコード件数, 影響種別"

        While (rs.EOF = False)
            shl = 0
            ' The result goes bare into the T441レコード件数 column.
            shl = Table計算.Table_Cnt_Sheet("T441_ステージ用_リサイクル情報", Product_Data.Gai_No, "リサイクルシート名称NO", Null_Check(rs.Fields(0)))

            ' Each Execute adds one T440 row built from the literal SELECT that follows.
            SelectSQL = "INSERT INTO T440_ステージ用_リサイクルレコード情報 ( " & T440_Fields & " )"
            InsertSQL = " SELECT "
            InsertSQL = InsertSQL & Product_Data.Gai_No & ","
            InsertSQL = InsertSQL & Null_Check(rs.Fields(0)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(1))) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(2)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(3))) & "',"
            InsertSQL = InsertSQL & shl & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(4))) & "'"
            Call EcoMDB.Conect.Execute(SelectSQL & InsertSQL)
            rs.MoveNext()
        End While
        rs.Close()

        ' These columns match the ORDER BY of the sheet query.
        Sheet_NM = "計上ステージNO,リサイクルシート名称NO"
        Table_Name = "T440"
        Call Table計算.File_Output("T440_ステージ用_リサイクルレコード情報", T440_Fields, Chr(9), Table_Name, Sheet_NM)

    End Sub
    ''' <summary>
    ''' Copies each recycling detail line of the product into T441 with the name resolved by 区分. The
    ''' shape and field positions are those of T421 and T431.
    ''' </summary>
    Public Sub T441_Table_Create()
        Dim SelectSQL As String
        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim InsertSQL As String
        Dim T441_Fields As String
        Dim Sheet_NM As String
        Dim Table_Name As String
        Dim Unit_Name As String

        Call Table計算.Table_Data_Delete("T441_ステージ用_リサイクル情報")

        ' A is the detail line, B its data category and C its sheet, which supplies 計上ステージNO for
        ' the ordering and the last inserted column.
        SelectSQL = "SELECT "
        SelectSQL = SelectSQL & " A.製品分類NO, "
        SelectSQL = SelectSQL & " A.リサイクルシート名称NO, "
        SelectSQL = SelectSQL & " A.行番号, "
        SelectSQL = SelectSQL & " B.データ区分, "
        SelectSQL = SelectSQL & " A.大項目, "
        SelectSQL = SelectSQL & " A.中項目, "
        SelectSQL = SelectSQL & " A.区分, "
        SelectSQL = SelectSQL & " A.名称項目キー, "
        SelectSQL = SelectSQL & " A.量, "
        SelectSQL = SelectSQL & " A.個別説明, "
        SelectSQL = SelectSQL & " C.計上ステージNO "
        SelectSQL = SelectSQL & " From "
        SelectSQL = SelectSQL & " TT_リサイクルシート_リサイクルデータ A, "
        SelectSQL = SelectSQL & " TM_データ区分 B, "
        SelectSQL = SelectSQL & " TT_リサイクルシート C"
        SelectSQL = SelectSQL & " Where "
        SelectSQL = SelectSQL & " A.製品分類NO = " & Product_Data.Gai_No & " AND "
        SelectSQL = SelectSQL & " A.データ区分NO = B.データ区分NO And "
        SelectSQL = SelectSQL & " A.リサイクルシート名称NO = C.リサイクルシート名称NO"
        SelectSQL = SelectSQL & " ORDER BY C.計上ステージNO,A.リサイクルシート名称NO,A.行番号"
        rs = New ADODB.Recordset
        rs.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)

        ' The column order must match the eleven values appended in the loop, with 計上ステージNO last.
        T441_Fields = "製品分類NO,リサイクルシート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明,計上ステージNO"

        While (rs.EOF = False)

            ' 区分 in field 6 chooses the master table, and the key comes from field 7. Other values
            ' give an empty name.
            If Null_Check(rs.Fields(6)) = 0 Then
                SelectSQL = "SELECT 原単位名称日本語"
                SelectSQL = SelectSQL & " From TM_原単位選択"
                SelectSQL = SelectSQL & " WHERE 原単位キー = '" & _Q(Null_Check(rs.Fields(7))) & "'"
            ElseIf Null_Check(rs.Fields(6)) = 1 Then
                SelectSQL = "SELECT 特性化係数名称日本語"
                SelectSQL = SelectSQL & " From TM_特性化係数選択"
                SelectSQL = SelectSQL & " WHERE 特性化係数キー = '" & _Q(Null_Check(rs.Fields(7))) & "'"
            ElseIf Null_Check(rs.Fields(6)) = 2 Then
                SelectSQL = "SELECT インベントリ名称日本語"
                SelectSQL = SelectSQL & " From TM_インベントリ"
                SelectSQL = SelectSQL & " WHERE インベントリキー = '" & _Q(Null_Check(rs.Fields(7))) & "'"
            Else
                SelectSQL = ""
            End If

            If SelectSQL.Length > 0 Then
                rs2 = New ADODB.Recordset
                rs2.Open(SelectSQL, EcoMDB.Conect, 0, 1, 1)
                Unit_Name = Null_Check(rs2.Fields(0))
                rs2.Close()
            Else
                Unit_Name = ""
            End If

            ' Inserts exactly one row per detail line, with 量 from field 8 and the resolved name
            ' in 名称項目.
            SelectSQL = "INSERT INTO T441_ステージ用_リサイクル情報 ( " & T441_Fields & " )"
            InsertSQL = " SELECT "
            InsertSQL = InsertSQL & Null_Check(rs.Fields(0)) & ","
            InsertSQL = InsertSQL & Null_Check(rs.Fields(1)) & ","
            InsertSQL = InsertSQL & Null_Check(rs.Fields(2)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(3))) & "','"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(4))) & "','"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(5))) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(6)) & ",'"
            InsertSQL = InsertSQL & _Q(Unit_Name) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(8)) & ",'"
            InsertSQL = InsertSQL & _Q(Null_Check(rs.Fields(9))) & "',"
            InsertSQL = InsertSQL & Null_Check(rs.Fields(10))
            Call EcoMDB.Conect.Execute(SelectSQL & InsertSQL)

            rs.MoveNext()

        End While

        rs.Close()

        ' The output list omits 計上ステージNO, which File_Output receives through Sheet_NM together
        ' with the sheet number and 行番号.
        T441_Fields = "製品分類NO,リサイクルシート名称NO,行番号,データ区分名,大項目,中項目,区分,名称項目,量,個別説明"
        Sheet_NM = "計上ステージNO,リサイクルシート名称NO,行番号"
        Table_Name = "T441"
        Call Table計算.File_Output("T441_ステージ用_リサイクル情報", T441_Fields, Chr(9), Table_Name, Sheet_NM)

    End Sub

End Class
