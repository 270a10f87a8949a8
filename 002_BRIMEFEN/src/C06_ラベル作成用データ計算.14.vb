' Runs one calculation pass for the current product. The button handler gives the same
' Product_Data to the helper objects and shows a progress window. It then looks up category and
' stage numbers by name and calls the table builders in a fixed order. The order is T001, the
' sheet tables, T050–T065, the T810–T850 creates, the T021 add, the T810–T850 adds, and finally
' T9XX_Table_Add. C06_Table計算 holds the shared lookup, count, delete and text-export helpers, all
' run through the ADODB connection EcoMDB.Conect. The T9XX step empties T900/T910, refills them
' for this product and writes them out as tab-delimited text files.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.IO
Partial Public Class C06_ラベル作成用データ計算

    '-----------------------created   2017.04
    '製　品：BRIMEFEN-LCA
    '処理名：ラベル計算処理
    ' 次の処理を行っている
    '   (1)　ラベルテーブルから、ラベルテーブルへの計算・追加作成処理
    '-------------------------------------------
    '------プログレス
    '---------------------------------

    Public Function 計算処理_Button処理() As Integer
        '--------------------------
        '  計算部分の処理
        '-------------------------
        '------------------------
        'プログレス設定
        '-------------------------

        Table計算.Product_Data = Product_Data
        計算Table_0.Product_Data = Product_Data
        計算Table_1.Product_Data = Product_Data
        計算Table_2.Product_Data = Product_Data
        計算Table_3.Product_Data = Product_Data
        計算Table_4.Product_Data = Product_Data
        計算Table_5.Product_Data = Product_Data
        計算Table_6.Product_Data = Product_Data
        計算Table_7.Product_Data = Product_Data
        計算Table_8.Product_Data = Product_Data

        ' The progress bar runs from 0 to 100 in steps of 1, and this method itself only ever sets
        ' the value to 0 here and to 100 at the end.
        Prog.MainMsg = ("ただいま処理中です。しばらくお待ちください。")
        Prog.SubMsg = ("")
        Prog.ProgressMsg = ("")
        Prog.ProgressMin = (0)
        Prog.ProgressMax = (100)
        Prog.ProgressValue = (0)
        Prog.ProgressStep = (1)

        ' DoEvents after Show lets the window paint before the long synchronous work below blocks
        ' the message loop.
        Prog.Show()
        Call System.Windows.Forms.Application.DoEvents()

        '-------------------------
        'データ区分番号の取得   更新2013.1  2014.9
        '------------------------
        Call 処理経過表示更新("データ区分取り出し")
        ' Each number is looked up by its name in TM_データ区分. Data_Kubun_Get expects the name to
        ' exist, because it reads the first field without checking for an empty result.
        Syouhi_NO = Table計算.Data_Kubun_Get("消費")
        Haisyutsu_NO = Table計算.Data_Kubun_Get("排出")      '更新2013.1  2014.9
        Syori_NO = Table計算.Data_Kubun_Get("処理")
        Jouken_NO = Table計算.Data_Kubun_Get("条件")
        Koujo_NO = Table計算.Data_Kubun_Get("控除")

        ' Keijou_Stage_Get returns -1 when a stage name has no row in TM_計上ステージ, so any of these
        ' five values can be -1.
        Keijou_NO_Zairyo = Table計算.Keijou_Stage_Get("素材製造")
        Keijou_NO_Seihin = Table計算.Keijou_Stage_Get("製品製造")
        Keijou_NO_Butsuryu = Table計算.Keijou_Stage_Get("物流")
        Keijou_NO_Shiyou = Table計算.Keijou_Stage_Get("使用")
        Keijou_NO_Haiki = Table計算.Keijou_Stage_Get("廃棄・リサイクル")

        '-------------------------
        '管理情報テーブル作成
        '------------------------
        Call 処理経過表示更新("T001_管理情報テーブル作成")
        ' The management-information table is built first, before any product, site or stage
        ' table.
        Call 計算Table_0.T001_Table_Create()

        Call 製品用テーブル作成()
        Call サイト用テーブル作成()
        Call ステージ用テーブル作成()
        Call LCI計算書シート作成()
        Call LCIA計算書シート作成()

        '-----------
        '制御用シートデータ作成
        '-----------
        Call 処理経過表示更新("T050_コメント情報～T065_コメント情報テーブル作成")
        ' The comment-information tables T050 to T065 are built after the LCI and LCIA calculation
        ' sheets.
        Call 計算Table_0.T050_065_Table_Create()

        '製品データシートテーブル作成
        Call 製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成()
        Call 製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル作成()
        Call 製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成()
        Call 製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成()
        Call 製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成()
        Call 製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成()
        Call 製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル作成()

        Call 処理経過表示更新("T531データよりT810_PEIDSｼｰﾄ_素材データ作成")

        ' T810 to T850 are each created from their source tables (T531 to T535, per the progress
        ' messages) before any of the Add calls further down touch them.
        Call 計算Table_8.T810_Table_Create()               'T810テーブル作成

        Call 処理経過表示更新("T532データよりT820_PEIDSｼｰﾄ_製品データ作成")

        Call 計算Table_8.T820_Table_Create()                 'T820テーブル作成

        Call 処理経過表示更新("T533データよりT830_PEIDSｼｰﾄ_物流データ作成")

        Call 計算Table_8.T830_Table_Create()                 'T830テーブル作成

        Call 処理経過表示更新("T534データよりT840_PEIDSｼｰﾄ_使用データ作成")

        Call 計算Table_8.T840_Table_Create()                 'T840テーブル作成

        Call 処理経過表示更新("TT535データよりT850_PEIDSｼｰﾄ_廃棄データ作成")

        Call 計算Table_8.T850_Table_Create()                 'T850テーブル作成

        Call 処理経過表示更新("T021に特性化係数（インパクト評価）のデータを追加")
        ' Characterization factors go into T021 first, then the impact results are appended to
        ' T810 through T850 in the same order the tables were created.
        Call 計算Table_0.T021_Table_Add()
        Call 処理経過表示更新("インパクト評価の計算結果をT810テーブルに追加")
        Call 計算Table_8.T810_Table_Add()
        Call 処理経過表示更新("インパクト評価の計算結果をT820テーブルに追加")
        Call 計算Table_8.T820_Table_Add()
        Call 処理経過表示更新("インパクト評価の計算結果をT830テーブルに追加")
        Call 計算Table_8.T830_Table_Add()
        Call 処理経過表示更新("インパクト評価の計算結果をT840テーブルに追加")
        Call 計算Table_8.T840_Table_Add()
        Call 処理経過表示更新("インパクト評価の計算結果をT850テーブルに追加")
        Call 計算Table_8.T850_Table_Add()

        ' This step can throw if T900 or T910 cannot be emptied. In that case nothing after it
        ' runs: the flag change, closing the progress window and setting G_Keisan_Seihin_NO are
        ' all skipped.
        Call Table計算.T9XX_Table_Add()

        Prog.ProgressValue = 100
        Call System.Windows.Forms.Application.DoEvents()

        ' Reached only after every builder above has returned without an exception.
        Call Product_Data.Keisan_Flg_Change(0)

        Call Prog.Hide()
        Call Prog.Close()

        ' Gai_No is converted with CInt and stored globally. This line runs only when the whole
        ' pass completed.
        EcoSysInfo.G_Keisan_Seihin_NO = CInt(Product_Data.Gai_No)
    End Function

End Class
''' <summary>
''' Helpers shared by the calculation steps. Each one opens a keyset recordset or runs a statement
''' on EcoMDB.Conect and closes the recordset before returning.
''' </summary>
Class C06_Table計算
    ''' <summary>
    ''' Set by the button handler before any call. T9XX_Table_Add reads Gai_No from it to filter the
    ''' sheet tables and the product summary.
    ''' </summary>
    Public Product_Data As 製品概要画面情報
    ''' <summary>
    ''' Returns the 計上ステージNO of the first row whose name matches, or -1 when no row matches. Single
    ''' quotes in the name are doubled, so O'X is searched as 'O''X'.
    ''' </summary>
    Public Function Keijou_Stage_Get(ByRef Keijou_Stage As String) As Short
        Dim KS_Rec As ADODB.Recordset
        Dim SQL As String
        Dim WK01 As String
        Dim Stage As Short
        SQL = "SELECT 計上ステージNO FROM TM_計上ステージ WHERE 計上ステージ = '" & Replace(Keijou_Stage, "'", "''") & "'"
        KS_Rec = New ADODB.Recordset
        Call KS_Rec.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        ' A keyset cursor reports a real record count, so 0 reliably means no match here.
        If KS_Rec.RecordCount = 0 Then
            Stage = -1
        Else

            WK01 = Null_Check(KS_Rec.Fields(0))
            ' CShort raises an error if the text read from the field is not numeric.
            Stage = CShort(WK01)
        End If

        Call KS_Rec.Close()

        Keijou_Stage_Get = Stage

    End Function

    ''' <summary>
    ''' Same lookup pattern as Keijou_Stage_Get, against TM_データ区分. A matching row is a precondition,
    ''' since there is no count check before Fields(0) is read.
    ''' </summary>
    Public Function Data_Kubun_Get(ByRef Data_Kubun As String) As Short
        Dim DK_Rec As ADODB.Recordset
        Dim SQL As String
        Dim WK01 As String
        Dim Stage As Short
        SQL = " SELECT データ区分NO FROM TM_データ区分 WHERE データ区分 = '" & Replace(Data_Kubun, "'", "''") & "'"
        DK_Rec = New ADODB.Recordset
        Call DK_Rec.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        WK01 = Null_Check(DK_Rec.Fields(0))
        Stage = CShort(WK01)

        Call DK_Rec.Close()

        Data_Kubun_Get = Stage
    End Function

    ''' <summary>
    ''' Removes every row of the named table. Any exception is swallowed and reported as False, so
    ''' the caller must decide whether to stop. Tbname is inserted unquoted and must be a plain
    ''' table name.
    ''' </summary>
    Public Function Table_Data_Delete(ByRef Tbname As String) As Boolean
        Dim SQL As String
        Dim Ret As Boolean
        Try
            '全レコード削除 
            SQL = "DELETE * FROM " & Tbname
            EcoMDB.Conect.Execute(SQL)

            Ret = True
        Catch ex As Exception
            Ret = False

        End Try
        Table_Data_Delete = Ret
    End Function

    ''' <summary>
    ''' The result is an Integer, the row count of the whole table.
    ''' </summary>
    Public Function Table_Cnt(ByRef Tbname As String) As Integer

        Dim Table_Rec As ADODB.Recordset
        Dim SQL As String
        Dim Cnt As Integer = 0
        ' COUNT(*) always yields exactly one row, so reading Fields(0) needs no empty check.
        SQL = "SELECT COUNT(*) FROM " & Tbname
        Table_Rec = New ADODB.Recordset
        Call Table_Rec.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Cnt = Table_Rec.Fields(0).Value
        Call Table_Rec.Close()
        Table_Cnt = Cnt
    End Function

    ''' <summary>
    ''' Counts only the rows whose 影響種別 equals EffectType. Quotes in EffectType are doubled the same
    ''' way as in the lookups.
    ''' </summary>
    Public Function Table_Cnt_Effect(ByRef Tbname As String, ByRef EffectType As String) As Integer

        Dim Table_Rec As ADODB.Recordset
        Dim SQL As String
        Dim Cnt As Integer = 0
        SQL = "SELECT COUNT(*) FROM " & Tbname & " WHERE 影響種別='" & Replace(EffectType, "'", "''") & "'"
        Table_Rec = New ADODB.Recordset
        Call Table_Rec.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Cnt = Table_Rec.Fields(0).Value
        Call Table_Rec.Close()
        Table_Cnt_Effect = Cnt
    End Function

    ''' <summary>
    ''' The result is a Short, so a count above 32767 overflows when it is assigned to Cnt.
    ''' </summary>
    Public Function Table_Cnt_Seihin(ByRef Tbname As String, ByRef Seihin_NO As Short) As Short

        Dim Table_Rec As ADODB.Recordset
        Dim SQL As String
        Dim Cnt As Short = 0
        SQL = "SELECT COUNT(*) FROM " & Tbname & " WHERE 製品分類NO = " & CStr(Seihin_NO)
        Table_Rec = New ADODB.Recordset
        Call Table_Rec.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Cnt = Table_Rec.Fields(0).Value
        Call Table_Rec.Close()
        Table_Cnt_Seihin = Cnt
    End Function
    ''' <summary>
    ''' Sheet_Name is a column name and is concatenated as-is. For example, table T, product 3,
    ''' column X and value 2 give "SELECT COUNT(*) FROM T WHERE 製品分類NO = 3 AND X = 2".
    ''' </summary>
    Public Function Table_Cnt_Sheet(ByRef Tbname As String, ByRef Seihin_NO As Short, ByRef Sheet_Name As String, ByRef Sheet_NO As Short) As Integer

        Dim Table_Rec As ADODB.Recordset
        Dim SQL As String
        Dim Cnt As Integer = 0
        SQL = "SELECT COUNT(*) FROM " & Tbname & " WHERE 製品分類NO = " & CStr(Seihin_NO) & " AND " & Sheet_Name & " = " & CStr(Sheet_NO) & ""
        Table_Rec = New ADODB.Recordset
        Call Table_Rec.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        Cnt = Table_Rec.Fields(0).Value
        Call Table_Rec.Close()
        Table_Cnt_Sheet = Cnt
    End Function

    ''' <summary>
    ''' Writes the listed columns of Tbname, one line per record in ORDER BY Order (when Order is
    ''' not empty), to FName.TXT in the data folder beside Get_Path(). The file uses the system
    ''' default encoding.
    ''' </summary>
    Public Sub File_Output(ByRef Tbname As String, ByRef Koumoku As String, ByRef Delimiter As String, ByRef FName As String, ByRef Order As String)

        Dim FName_str As String

        Dim Table_Rec As ADODB.Recordset
        Dim CU_Field_Sum As Integer
        Dim Koumoku_Temp() As String
        Dim i As Integer  ' ﾚｺｰﾄﾞｶｳﾝﾄｲﾝﾃﾞｯｸｽ
        Dim WK_string As String
        Dim SQL As String


        'データチェック　ADODB.Recordsetセットメソッドを使用：

        Koumoku_Temp = Split(Koumoku, ",", , )

        ' The upper bound of the comma split gives the last field index. "A,B,C" gives 2, so
        ' fields 0 to 2 are read. A column expression that itself contains a comma would make this
        ' count differ from the SELECT list.
        CU_Field_Sum = UBound(Koumoku_Temp)

        SQL = "SELECT " & Koumoku & " From " & Tbname
        If Order <> "" Then
            SQL = SQL & " ORDER BY " & Order
        End If
        Table_Rec = New ADODB.Recordset
        Call Table_Rec.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

        ' The path goes up one level from Get_Path() and into data. For example, FName T900 ends
        ' in ..\data\T900.TXT.
        FName_str = Get_Path() & "..\data\" & FName & ".TXT"

        ' 2012.05.01 プロジェクト・製品フォルダの自動作成機能対応 START
        '　ファイル名のフォルダが存在しない場合、作成する。
        Dim ResultStr As String = Publication.BRIMEFEN_Dir(FName_str, 0)

        ' 既存のテキストファイル削除
        If Not ResultStr = "" Then
            ' The old file is deleted only when BRIMEFEN_Dir returns a non-empty string.
            File.Delete(FName_str)
        End If
        ' 2012.05.01 プロジェクト・製品フォルダの自動作成機能対応 END

        Dim sw As New StreamWriter(FName_str, False, System.Text.Encoding.Default)

        ' Fields are joined with Delimiter and no trailing delimiter. Three fields a, b and c with
        ' a tab give "a<TAB>b<TAB>c".
        Do While Not Table_Rec.EOF
            WK_string = ""
            For i = 0 To CU_Field_Sum

                WK_string = WK_string & Null_Check(Table_Rec.Fields(i))
                If i <> CU_Field_Sum Then
                    WK_string = WK_string & Delimiter
                End If
            Next
            ' A line is skipped only when the joined text is empty. With a non-empty delimiter and
            ' two or more fields that never happens, so only one-field exports or an empty
            ' delimiter can drop rows.
            If WK_string <> "" Then
                Call sw.WriteLine(WK_string)
            End If
            Call Table_Rec.MoveNext()
        Loop
        ' The writer was opened with append set to False, so the file is overwritten even when the
        ' earlier delete did not run.
        sw.Close()


        Call Table_Rec.Close()


    End Sub

    ''' <summary>
    ''' Rebuilds T900 and T910 from scratch and exports both as T900.TXT and T910.TXT. If either
    ''' delete fails, it raises an error before inserting or exporting anything, so the old table
    ''' contents and the old files are left as they were.
    ''' </summary>
    Public Sub T9XX_Table_Add()

        Dim Select_Sql As String
        Dim SR_Rec As ADODB.Recordset
        Dim Seihin_Mei As String
        Dim Syu_Kei As String
        Dim S_no As Short
        Dim Kenshu As String

        Dim SqL As String
        Dim TName As String
        Dim KName As String
        Dim Delimiter As String
        Dim Order As String

        '
        If Not Me.Table_Data_Delete("T900_更新履歴管理表情報") Then
            ' The exception stops the rebuild before any insert or export, and the caller's
            ' remaining steps do not run.
            Throw New ApplicationException("T900_更新履歴管理表情報 のデータを削除できませんでした。")
        End If
        If Not Me.Table_Data_Delete("T910_更新履歴管理表データ") Then
            Throw New ApplicationException("T910_更新履歴管理表データ のデータを削除できませんでした。")
        End If

        ' S_no is one running sequence across all six sheet sources. For example, 2 product sheets
        ' followed by 3 site sheets are numbered 1 and 2, then 3, 4 and 5.
        S_no = 1
        Select_Sql = "SELECT 製品用シート名称, PC名, 更新日時"
        Select_Sql = Select_Sql & " From TT_製品用シート"
        ' Gai_No is concatenated without quotes, so it is compared as a number against 製品分類NO.
        Select_Sql = Select_Sql & " WHERE 製品分類NO = " & Product_Data.Gai_No
        Select_Sql = Select_Sql & " Order By 製品用シート名称NO"
        SR_Rec = New ADODB.Recordset
        Call SR_Rec.Open(Select_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Do While Not SR_Rec.EOF
            Select_Sql = " INSERT INTO T910_更新履歴管理表データ ( "
            Select_Sql = Select_Sql & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Select_Sql = Select_Sql & " SELECT "
            Select_Sql = Select_Sql & CStr(S_no) & ", "
            ' Each of the six blocks differs only in its source table and this fixed kind label,
            ' here '製品用'.
            Select_Sql = Select_Sql & " '製品用' AS 種類, "
            ' The sheet name, PC name and update time are all inserted as quoted text literals
            ' with quotes doubled. The time is therefore passed in as text.
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(0)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(1)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Select_Sql)
            S_no = S_no + 1
            Call SR_Rec.MoveNext()
        Loop
        Call SR_Rec.Close()


        ' Site sheets continue the numbering after the product sheets, labelled '製造サイト用'.
        Select_Sql = " SELECT サイト用シート名称, PC名, 更新日時"
        Select_Sql = Select_Sql & " From TT_サイト用シート"
        Select_Sql = Select_Sql & " WHERE 製品分類NO = " & Product_Data.Gai_No
        Select_Sql = Select_Sql & " Order By サイト用シート名称NO"
        SR_Rec = New ADODB.Recordset
        Call SR_Rec.Open(Select_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Do While Not SR_Rec.EOF
            Select_Sql = " INSERT INTO T910_更新履歴管理表データ ( "
            Select_Sql = Select_Sql & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Select_Sql = Select_Sql & " SELECT "
            Select_Sql = Select_Sql & CStr(S_no) & ", "
            Select_Sql = Select_Sql & " '製造サイト用' AS 種類, "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(0)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(1)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Select_Sql)
            S_no = S_no + 1
            Call SR_Rec.MoveNext()
        Loop
        Call SR_Rec.Close()

        ' The logistics, use, disposal and recycling sheet blocks follow, each ordered by its own
        ' 名称NO column.
        Select_Sql = "SELECT 物流シート名称, PC名, 更新日時"
        Select_Sql = Select_Sql & " From TT_物流シート"
        Select_Sql = Select_Sql & " WHERE 製品分類NO = " & Product_Data.Gai_No
        Select_Sql = Select_Sql & " Order By 物流シート名称NO"
        SR_Rec = New ADODB.Recordset
        Call SR_Rec.Open(Select_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Do While Not SR_Rec.EOF
            Select_Sql = "INSERT INTO T910_更新履歴管理表データ ( "
            Select_Sql = Select_Sql & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Select_Sql = Select_Sql & " SELECT "
            Select_Sql = Select_Sql & CStr(S_no) & ", "
            Select_Sql = Select_Sql & " 'ステージ(物流)' AS 種類, "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(0)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(1)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Select_Sql)
            S_no = S_no + 1
            Call SR_Rec.MoveNext()
        Loop
        Call SR_Rec.Close()

        Select_Sql = "SELECT 使用シート名称, PC名, 更新日時"
        Select_Sql = Select_Sql & " From TT_使用シート"
        Select_Sql = Select_Sql & " WHERE 製品分類NO = " & Product_Data.Gai_No
        Select_Sql = Select_Sql & " Order By 使用シート名称NO"
        SR_Rec = New ADODB.Recordset
        Call SR_Rec.Open(Select_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Do While Not SR_Rec.EOF
            Select_Sql = " INSERT INTO T910_更新履歴管理表データ ( "
            Select_Sql = Select_Sql & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Select_Sql = Select_Sql & " SELECT "
            Select_Sql = Select_Sql & CStr(S_no) & ", "
            Select_Sql = Select_Sql & " 'ステージ(使用)' AS 種類, "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(0)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(1)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Select_Sql)
            S_no = S_no + 1
            Call SR_Rec.MoveNext()
        Loop
        Call SR_Rec.Close()

        Select_Sql = "SELECT 廃棄シート名称, PC名, 更新日時"
        Select_Sql = Select_Sql & " From TT_廃棄シート"
        Select_Sql = Select_Sql & " WHERE 製品分類NO = " & Product_Data.Gai_No
        Select_Sql = Select_Sql & " Order By 廃棄シート名称NO"
        SR_Rec = New ADODB.Recordset
        Call SR_Rec.Open(Select_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Do While Not SR_Rec.EOF
            Select_Sql = "INSERT INTO T910_更新履歴管理表データ ( "
            Select_Sql = Select_Sql & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Select_Sql = Select_Sql & " SELECT "
            Select_Sql = Select_Sql & CStr(S_no) & ", "
            Select_Sql = Select_Sql & " 'ステージ(廃棄)' AS 種類, "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(0)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(1)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Select_Sql)
            S_no = S_no + 1
            Call SR_Rec.MoveNext()
        Loop
        Call SR_Rec.Close()

        Select_Sql = "SELECT リサイクルシート名称, PC名, 更新日時"
        Select_Sql = Select_Sql & " From TT_リサイクルシート"
        Select_Sql = Select_Sql & " WHERE 製品分類NO = " & Product_Data.Gai_No
        Select_Sql = Select_Sql & " Order By リサイクルシート名称NO"
        SR_Rec = New ADODB.Recordset
        Call SR_Rec.Open(Select_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Do While Not SR_Rec.EOF
            Select_Sql = "INSERT INTO T910_更新履歴管理表データ ( "
            Select_Sql = Select_Sql & " S_NO, 内訳データシート種類, シート名称, PC名, 更新日時  )"
            Select_Sql = Select_Sql & " SELECT "
            Select_Sql = Select_Sql & CStr(S_no) & ", "
            Select_Sql = Select_Sql & " 'ステージ(リサイクル)' AS 種類, "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(0)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(1)), "'", "''") & "', "
            Select_Sql = Select_Sql & "'" & Replace(Null_Check(SR_Rec.Fields(2)), "'", "''") & "'"
            EcoMDB.Conect.Execute(Select_Sql)
            S_no = S_no + 1
            Call SR_Rec.MoveNext()
        Loop
        Call SR_Rec.Close()

        ' Fields(0) is read without an EOF check, so the product must have a row in TT_製品概要.
        Select_Sql = " SELECT 製品分類名日本語, 製品形式日本語 From TT_製品概要 WHERE 製品分類NO = " & Product_Data.Gai_No
        SR_Rec = New ADODB.Recordset
        Call SR_Rec.Open(Select_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Seihin_Mei = Null_Check(SR_Rec.Fields(0))
        Syu_Kei = Null_Check(SR_Rec.Fields(1))
        Call SR_Rec.Close()



        ' T910 was emptied at the start, so this count equals the rows just inserted, which is the
        ' final S_no minus 1.
        Select_Sql = " SELECT Count(*) FROM  T910_更新履歴管理表データ"
        SR_Rec = New ADODB.Recordset
        Call SR_Rec.Open(Select_Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Kenshu = Null_Check(SR_Rec.Fields(0))
        Call SR_Rec.Close()

        Select_Sql = " INSERT INTO T900_更新履歴管理表情報 ( T910_件数, 製品名, 製品形式  )"
        ' Kenshu is inserted unquoted as a number, while the product name and form are quoted with
        ' their single quotes doubled.
        Select_Sql = Select_Sql & " SELECT " & Kenshu & ", '" & Replace(Seihin_Mei, "'", "''") & "', '" & Replace(Syu_Kei, "'", "''") & "'"

        EcoMDB.Conect.Execute(Select_Sql)


        ' SqL holds the table name here, not a statement, and TName becomes the output file name
        ' T900.TXT.
        SqL = "T900_更新履歴管理表情報"
        KName = "T910_件数,製品名,製品形式"
        Delimiter = vbTab
        TName = "T900"
        Order = ""
        Call Me.File_Output(SqL, KName, Delimiter, TName, Order)

        SqL = "T910_更新履歴管理表データ"
        KName = "S_NO,内訳データシート種類,シート名称,PC名,更新日時"
        Delimiter = vbTab
        TName = "T910"
        ' Sorting by S_NO makes the lines in T910.TXT follow the numbering assigned above.
        Order = "S_NO"
        Call Me.File_Output(SqL, KName, Delimiter, TName, Order)

    End Sub


End Class
