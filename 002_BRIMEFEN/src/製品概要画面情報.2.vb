' Holds one product's summary row from TT_製品概要 as public fields and moves it between that table
' and the screen through SQL strings built by concatenation and run on the shared connection
' Publication.EcoMDB.Conect. The usual path is Load_DB_Data, which fills the fields from a
' Japanese model name; the caller then edits them; then Add_DB_Data writes a new row, or
' Update_DB_Data rewrites the row keyed by Gai_No. Clear blanks everything and refreshes genDB and
' tokuDB, so both writes store whatever DB_Version_Get left in them at the last Clear. The
' remaining members find classification and sub-assembly numbers from a backslash path, check
' whether a sheet name already exists in six sheet tables, and insert new or copied sheet rows
' whose tables are chosen by number or by a passed table name.
Partial Public Class 製品概要画面情報
    ''' <summary>
    ''' Load_DB_Data sets this from its argument before querying, but when no row matches, its call
    ''' to Clear sets it back to an empty string.
    ''' </summary>
    Public Product_No As String
    Public kaisya_J As String
    Public kaisya_E As String
    Public bunrui_J As String
    Public bunrui_E As String
    Public katashiki_J As String
    Public katashiki_E As String
    Public touroku_no As String
    Public SeihinTani As String
    Public SeihinTani_E As String
    Public PSCNo As String
    ''' <summary>
    ''' seihinkg, housou and zentai hold the weight columns as text. Add_DB_Data and Update_DB_Data
    ''' write NULL for an empty string and otherwise apply CDbl, so any other non-numeric text
    ''' raises an exception there.
    ''' </summary>
    Public seihinkg As String
    Public housou As String
    Public zentai As String
    ''' <summary>
    ''' Load_DB_Data selects 原単位DB and 特性化係数DB but never assigns them here, so these keep the values
    ''' set by the last Clear and are written back as they are.
    ''' </summary>
    Public genDB As String
    Public tokuDB As String

    ''' <summary>
    ''' Read from PEADシートグラフ生成フラグ, where 0 gives False and any other value gives True, and written
    ''' back as 0 or 1.
    ''' </summary>
    Public PEAD_Grf_MkFlg As Boolean

    ''' <summary>
    ''' Text form of the 製品分類NO key. Update_DB_Data applies CShort, so the text must be a whole
    ''' number from -32768 to 32767. Keisan_Flg_Change pastes it into the SQL unchanged.
    ''' </summary>
    Public Gai_No As String

    ''' <summary>
    ''' Calling Clear here means every new instance starts with empty fields and the current values
    ''' from DB_Version_Get.
    ''' </summary>
    Public Sub New()
        Clear()
    End Sub

    ''' <summary>
    ''' Declared as a Function with no return value, so callers get Nothing. genDB and tokuDB are
    ''' blanked first and then handed to DB_Version_Get, so they hold whatever that call leaves in
    ''' them. Load_DB_Data calls this too, to wipe stale values when its lookup finds no row.
    ''' </summary>
    Function Clear()

        Product_No = ""
        kaisya_J = ""
        kaisya_E = ""
        bunrui_J = ""
        bunrui_E = ""
        katashiki_J = ""
        katashiki_E = ""
        touroku_no = ""
        SeihinTani = ""
        SeihinTani_E = ""
        PSCNo = ""
        seihinkg = ""
        housou = ""
        zentai = ""
        genDB = ""
        tokuDB = ""
        PEAD_Grf_MkFlg = False

        Gai_No = ""
        Bukumi = ""

        Call Publication.EcoMstInfo.DB_Version_Get(genDB, tokuDB)
    End Function

    ''' <summary>
    ''' Returns True both when a row was read and when none matched; it returns False only when an
    ''' exception is raised. To tell a miss from a hit, check whether Gai_No is empty afterwards. If
    ''' several rows share the model name, only the first one is read.
    ''' </summary>
    Public Function Load_DB_Data(ByVal seihin_katashiki As String) As Boolean

        Dim Sql As String
        Dim rs As ADODB.Recordset
        Product_No = seihin_katashiki
        Try
            Sql = "SELECT "
            Sql = Sql & " 製品分類NO, "
            Sql = Sql & " 作成事業者名日本語, "
            Sql = Sql & " 作成事業者名英語, "
            Sql = Sql & " 製品分類名日本語, "
            Sql = Sql & " 製品分類名英語, "
            Sql = Sql & " 製品形式日本語, "
            Sql = Sql & " 製品形式英語, "
            Sql = Sql & " 登録番号, "
            Sql = Sql & " 製品単位, "
            Sql = Sql & " 該当PSCNo, "
            Sql = Sql & " 製品kg, "
            Sql = Sql & " 包装他kg, "
            Sql = Sql & " 全体kg, "
            Sql = Sql & " 原単位DB, "
            Sql = Sql & " 特性化係数DB, "
            Sql = Sql & " 計算フラグ, "
            Sql = Sql & " EXCELフラグ,"
            Sql = Sql & " PEADシートグラフ生成フラグ,"
            Sql = Sql & " 製品単位英語"
            Sql = Sql & " FROM TT_製品概要"
            Sql = Sql & " WHERE 製品形式日本語 ='" & Publication._Q(seihin_katashiki) & "'"

            rs = New ADODB.Recordset
            ' A keyset cursor makes RecordCount report the real row count, which the next check
            ' relies on; a forward-only cursor would report -1.
            rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            '2007/03/02 mod 新規データ入力時開始によりＤＢ上製品名が無いケースでの対応
            If rs.RecordCount = 0 Then
                ' Clear also resets Product_No and Gai_No, and Exit Try jumps straight to rs.Close
                ' and the True result, so no field from an earlier load survives a miss.
                Call Clear()
                Exit Try
            End If
            '2007/03/02 mod エンド

            Gai_No = Publication.Null_Check(rs.Fields(0))
            ' Field indexes follow the SELECT order. Index 0 is the key, 1–8 are the names,
            ' registration number and unit, 9 is the PSC number and 10–12 are the weights. Indexes
            ' 13–16 are selected but not copied, 17 is the graph flag and 18 is the English unit.
            kaisya_J = Publication.Null_Check(rs.Fields(1))
            kaisya_E = Publication.Null_Check(rs.Fields(2))
            bunrui_J = Publication.Null_Check(rs.Fields(3))
            bunrui_E = Publication.Null_Check(rs.Fields(4))
            katashiki_J = Publication.Null_Check(rs.Fields(5))
            katashiki_E = Publication.Null_Check(rs.Fields(6))
            touroku_no = Publication.Null_Check(rs.Fields(7))
            SeihinTani = Publication.Null_Check(rs.Fields(8))

            PSCNo = Publication.Null_Check(rs.Fields(9))
            seihinkg = Publication.Format_Number(Publication.Null_Check(rs.Fields(10)))
            housou = Publication.Format_Number(Publication.Null_Check(rs.Fields(11)))
            zentai = Publication.Format_Number(Publication.Null_Check(rs.Fields(12)))

            Bukumi = ""
            ' The flag column goes through Null_Check and Format_Number before being compared with
            ' 0. A stored 0 therefore clears the flag, and any other result sets it.
            If 0 = Publication.Format_Number(Publication.Null_Check(rs.Fields(17))) Then
                PEAD_Grf_MkFlg = False
            Else
                PEAD_Grf_MkFlg = True
            End If
            SeihinTani_E = Publication.Null_Check(rs.Fields(18))

        Catch
            ' Fields assigned before the failure keep their new values, so the object can end up
            ' holding part of one row and part of earlier state.
            Load_DB_Data = False
            Exit Function
        End Try

        rs.Close()

        Load_DB_Data = True
    End Function

    ''' <summary>
    ''' The single-row INSERT … SELECT has no FROM clause, so one row is built from the fields.
    ''' 製品分類NO is not in the column list, and this method does not refresh Gai_No; call Get_製品分類No
    ''' with katashiki_J to learn the new key. No Return is written, so the Integer result is always
    ''' 0.
    ''' </summary>
    Public Function Add_DB_Data() As Integer
        Dim Sql As String

        Sql = " INSERT INTO TT_製品概要"
        Sql = Sql & " (作成事業者名日本語,作成事業者名英語,製品分類名日本語,製品分類名英語,製品形式日本語,製品形式英語,"
        Sql = Sql & " 登録番号,製品単位,該当PSCNo,製品kg,包装他kg,全体kg,原単位DB,特性化係数DB,計算フラグ,EXCELフラグ,PEADシートグラフ生成フラグ,製品単位英語)"
        Sql = Sql & " SELECT "
        Sql = Sql & "'" & Publication._Q(kaisya_J) & "',"
        Sql = Sql & "'" & Publication._Q(kaisya_E) & "',"
        Sql = Sql & "'" & Publication._Q(bunrui_J) & "',"
        Sql = Sql & "'" & Publication._Q(bunrui_E) & "',"
        Sql = Sql & "'" & Publication._Q(katashiki_J) & "',"
        Sql = Sql & "'" & Publication._Q(katashiki_E) & "',"
        Sql = Sql & "'" & Publication._Q(touroku_no) & "',"
        Sql = Sql & "'" & Publication._Q(SeihinTani) & "',"
        Sql = Sql & "'" & Publication._Q(PSCNo) & "',"
        ' Example: seihinkg "2.50" becomes the Double 2.5 and is concatenated as 2.5 followed by a
        ' comma, while an empty seihinkg writes NULL. The same rule applies to housou and zentai.
        If seihinkg = "" Then
            Sql = Sql & "NULL" & ","
        Else
            Sql = Sql & CDbl(seihinkg) & ","
        End If
        If housou = "" Then
            Sql = Sql & "NULL" & ","
        Else
            Sql = Sql & CDbl(housou) & ","
        End If
        If zentai = "" Then
            Sql = Sql & "NULL" & ","
        Else
            Sql = Sql & CDbl(zentai) & ","
        End If

        Sql = Sql & "'" & genDB & "',"
        Sql = Sql & "'" & tokuDB & "',"

        ' A new row always starts with 計算フラグ and EXCELフラグ at 0. Keisan_Flg_Change is the method
        ' that later sets 計算フラグ.
        Sql = Sql & "0" & ","
        Sql = Sql & "0" & ","
        If False = PEAD_Grf_MkFlg Then
            Sql = Sql & "0" & ","
        Else
            Sql = Sql & "1" & ","
        End If
        Sql = Sql & "'" & Publication._Q(SeihinTani_E) & "'"

        Publication.EcoMDB.Conect.Execute(Sql)
    End Function

    ''' <summary>
    ''' First reads the stored 製品形式日本語 for the Gai_No row into Old_Seihin_Name, or "" if no row
    ''' exists, and only then runs the UPDATE. The caller therefore receives the name as it was
    ''' before this write. 計算フラグ and EXCELフラグ are not in the SET list and keep their stored values.
    ''' The result is always 0.
    ''' </summary>
    Public Function Update_DB_Data(ByRef Old_Seihin_Name As String) As Integer
        Dim Sql As String, rs As ADODB.Recordset

        Sql = " SELECT 製品形式日本語 "
        Sql = Sql & " From TT_製品概要 "
        ' CShort turns "12" into 12. An empty Gai_No, as left by Clear or by a failed load, raises
        ' an exception here before any write happens.
        Sql = Sql & " WHERE 製品分類NO = " & CShort(Gai_No)
        rs = New ADODB.Recordset
        rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount <> 0 Then
            ' This read has to come before the UPDATE below, because the UPDATE replaces 製品形式日本語
            ' with katashiki_J.
            Old_Seihin_Name = rs.Fields(0).Value
        Else
            Old_Seihin_Name = ""
        End If
        rs.Close()

        Sql = "UPDATE TT_製品概要 SET "
        Sql = Sql & " 作成事業者名日本語 = '" & Publication._Q(kaisya_J) & "',"
        Sql = Sql & " 作成事業者名英語 = '" & Publication._Q(kaisya_E) & "',"
        Sql = Sql & " 製品分類名日本語 = '" & Publication._Q(bunrui_J) & "',"
        Sql = Sql & " 製品分類名英語 = '" & Publication._Q(bunrui_E) & "',"
        Sql = Sql & " 製品形式日本語 = '" & Publication._Q(katashiki_J) & "',"
        Sql = Sql & " 製品形式英語 = '" & Publication._Q(katashiki_E) & "',"
        Sql = Sql & " 登録番号 = '" & Publication._Q(touroku_no) & "',"
        Sql = Sql & " 製品単位 = '" & Publication._Q(SeihinTani) & "',"
        Sql = Sql & " 該当PSCNo = '" & Publication._Q(PSCNo) & "',"

        If seihinkg = "" Then
            Sql = Sql & " 製品kg = NULL,"
        Else
            Sql = Sql & " 製品kg = " & CDbl(seihinkg) & ","
        End If
        If housou = "" Then
            Sql = Sql & " 包装他kg = NULL,"
        Else
            Sql = Sql & " 包装他kg = " & CDbl(housou) & ","
        End If
        If zentai = "" Then
            Sql = Sql & " 全体kg = NULL,"
        Else
            Sql = Sql & " 全体kg = " & CDbl(zentai) & ","
        End If

        Sql = Sql & " 原単位DB = '" & genDB & "',"
        Sql = Sql & " 特性化係数DB = '" & tokuDB & "',"

        If False = PEAD_Grf_MkFlg Then
            Sql = Sql & " PEADシートグラフ生成フラグ = 0,"
        Else
            Sql = Sql & " PEADシートグラフ生成フラグ = 1,"
        End If

        Sql = Sql & " 製品単位英語 = '" & Publication._Q(SeihinTani_E) & "'"
        ' Uses the same key as the read above. If no row has this key, the UPDATE changes nothing,
        ' and this method returns normally without saying so.
        Sql = Sql & " WHERE 製品分類NO = " & CShort(Gai_No)

        Publication.EcoMDB.Conect.Execute(Sql)
    End Function

    ''' <summary>
    ''' Stores the flag for the Gai_No row, then mirrors it into EcoSysInfo.F01_Keisan_Flg: 0 gives
    ''' False and any other value, such as 1 or -1, gives True. Gai_No must hold numeric text,
    ''' because an empty key leaves the WHERE clause without a value.
    ''' </summary>
    Public Sub Keisan_Flg_Change(ByRef Keisan_Flg As Short)
        Dim Sql As String

        Sql = ""
        Sql = Sql & " UPDATE TT_製品概要 SET 計算フラグ = " & Keisan_Flg
        Sql = Sql & " WHERE 製品分類NO = " & Gai_No
        Publication.EcoMDB.Conect.Execute(Sql)

        If Keisan_Flg = 0 Then
            Publication.EcoSysInfo.F01_Keisan_Flg = False
        Else
            Publication.EcoSysInfo.F01_Keisan_Flg = True
        End If
    End Sub

    ''' <summary>
    ''' Path is split on backslashes. For "ModelA\PartB", segment 0 is matched to 製品形式日本語 and
    ''' segment 1 to 部組名称, and any further segments are ignored. A path with no backslash has no
    ''' segment 1 and raises an exception. The local Gai_No and Bukumi hide the class fields, so
    ''' object state is not touched. Returns 部組NO from the first match, or -1.
    ''' </summary>
    Public Function Get_部組番号(ByRef Path As String) As Integer

        Dim rs As ADODB.Recordset, Sql As String
        Dim Gai_No As Integer, Bukumi As Integer
        Dim Work() As String

        Work = Path.Split("\")

        Sql = "SELECT TT_部組管理.部組NO"
        Sql = Sql & "  FROM TT_製品概要, TT_部組管理"
        Sql = Sql & " WHERE TT_製品概要.製品分類NO=TT_部組管理.製品分類No"
        Sql = Sql & "   AND TT_製品概要.製品形式日本語='" & Publication._Q(Work(0)) & "' "
        Sql = Sql & "   AND TT_部組管理.部組名称='" & Publication._Q(Work(1)) & "' "

        rs = New ADODB.Recordset
        rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' With a static cursor RecordCount is the real count, so this test is the same as
        ' RecordCount > 0.
        If rs.RecordCount - 1 > -1 Then
            Bukumi = rs.Fields(0).Value
        Else
            Bukumi = -1
        End If
        rs.Close()

        Return Bukumi
    End Function

    ''' <summary>
    ''' Same lookup pattern as Get_部組番号, but on the model name alone. Returns the first matching
    ''' 製品分類No or -1, and leaves the class fields unchanged.
    ''' </summary>
    Public Function Get_製品分類No(ByRef Name As String) As Integer

        Dim rs As ADODB.Recordset, Sql As String
        Dim Gai_No As Integer, Bukumi As Integer

        Sql = " SELECT 製品分類No"
        Sql = Sql & "  FROM TT_製品概要"
        Sql = Sql & " WHERE TT_製品概要.製品形式日本語='" & Publication._Q(Name) & "' "

        rs = New ADODB.Recordset
        rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If rs.RecordCount - 1 > -1 Then
            Gai_No = rs.Fields(0).Value
        Else
            Gai_No = -1
        End If
        rs.Close()

        Return Gai_No
    End Function

    ''' <summary>
    ''' FLG chooses the table: 1 製品用, 2 サイト用, 3 物流, 4 使用, 5 廃棄, 6 リサイクル, and 0 checks all six in
    ''' that order. Checking stops at the first table whose count is above zero. Example: with FLG 0
    ''' and the name present only in 廃棄, four zero counts are followed by True at the fifth. Any
    ''' other FLG value runs no count and returns False.
    ''' </summary>
    Public Function G_Sheet_Name_Check(ByRef FLG As Integer, ByRef Path As String, ByRef Sheet_Name As String) As Boolean

        Dim rs As ADODB.Recordset, Sql As String, re As Boolean = False, Gai_No As Integer, Bukumi As Integer
        Dim Str() As String = Path.Split("\")

        ' Both lookups run before FLG is looked at, so Path needs a backslash even when FLG
        ' selects no table. A lookup miss puts -1 into the WHERE clauses.
        Gai_No = Get_製品分類No(Str(0))
        Bukumi = Get_部組番号(Path)

        If FLG = 0 Or FLG = 1 Then
            Sql = " SELECT"
            Sql = Sql & " Count(*)"
            Sql = Sql & " From TT_製品用シート"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Gai_No & " And "
            Sql = Sql & " 部組NO = " & Bukumi & " And "
            Sql = Sql & " 製品用シート名称 = '" & Publication._Q(Sheet_Name) & "'"

            rs = New ADODB.Recordset
            rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            ' Count(*) always yields exactly one row, so Fields(0) is read without a RecordCount
            ' check. The recordset is closed before the early return.
            If rs.Fields(0).Value > 0 Then
                re = True
                rs.Close()
                Return re
            End If
            rs.Close()
        End If

        If FLG = 0 Or FLG = 2 Then
            Sql = " SELECT"
            Sql = Sql & " Count(*)"
            Sql = Sql & " From TT_サイト用シート"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Gai_No & " And "
            Sql = Sql & " 部組NO = " & Bukumi & " And "
            Sql = Sql & " サイト用シート名称 = '" & Publication._Q(Sheet_Name) & "'"

            rs = New ADODB.Recordset
            rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            If rs.Fields(0).Value > 0 Then
                re = True
                rs.Close()
                Return re
            End If
            rs.Close()
        End If

        If FLG = 0 Or FLG = 3 Then
            Sql = " SELECT"
            Sql = Sql & " Count(*)"
            Sql = Sql & " From TT_物流シート"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Gai_No & " And "
            Sql = Sql & " 部組NO = " & Bukumi & " And "
            Sql = Sql & " 物流シート名称 = '" & Publication._Q(Sheet_Name) & "'"

            rs = New ADODB.Recordset
            rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            If rs.Fields(0).Value > 0 Then
                re = True
                rs.Close()
                Return re
            End If
            rs.Close()
        End If

        If FLG = 0 Or FLG = 4 Then
            Sql = " SELECT"
            Sql = Sql & " Count(*)"
            Sql = Sql & " From TT_使用シート"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Gai_No & " And "
            Sql = Sql & " 部組NO = " & Bukumi & " And "
            Sql = Sql & " 使用シート名称 = '" & Publication._Q(Sheet_Name) & "'"

            rs = New ADODB.Recordset
            rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            If rs.Fields(0).Value > 0 Then
                re = True
                rs.Close()
                Return re
            End If
            rs.Close()
        End If

        If FLG = 0 Or FLG = 5 Then
            Sql = " SELECT"
            Sql = Sql & " Count(*)"
            Sql = Sql & " From TT_廃棄シート"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Gai_No & " And "
            Sql = Sql & " 部組NO = " & Bukumi & " And "
            Sql = Sql & " 廃棄シート名称 = '" & Publication._Q(Sheet_Name) & "'"

            rs = New ADODB.Recordset
            rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            If rs.Fields(0).Value > 0 Then
                re = True
                rs.Close()
                Return re
            End If
            rs.Close()
        End If

        If FLG = 0 Or FLG = 6 Then
            Sql = " SELECT"
            Sql = Sql & " Count(*)"
            Sql = Sql & " From TT_リサイクルシート"
            Sql = Sql & " WHERE "
            Sql = Sql & " 製品分類NO = " & Gai_No & " And "
            Sql = Sql & " 部組NO = " & Bukumi & " And "
            Sql = Sql & " リサイクルシート名称 = '" & Publication._Q(Sheet_Name) & "'"

            rs = New ADODB.Recordset
            rs.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            ' This last branch does not return early; both outcomes close the recordset and fall
            ' through to the shared Return re.
            If rs.Fields(0).Value > 0 Then
                re = True
                rs.Close()
            Else
                rs.Close()
            End If
        End If

        Return re
    End Function

    ''' <summary>
    ''' Inserts a blank sheet row into the table named by WTableName. The name column is WColumn
    ''' followed by シート名称, so WColumn "物流" targets 物流シート名称. KeijouStageNo is placed unquoted and
    ''' must be numeric text. 中間保存フラグ starts at 0, and PC名 and 更新日時 record the machine and time. No
    ''' Return is written, so the result is 0.
    ''' </summary>
    Public Function F08_ShtCrt_New(ByRef ProductNo As Integer, ByRef Bukumi As Integer, ByRef WTableName As String, ByRef WColumn As String, ByRef SheetName As String, ByRef KeijouStageNo As String, ByRef 影響種別 As String) As Integer
        Dim SQLstatement As String
        Try
            SQLstatement = "INSERT INTO " & WTableName & "(製品分類NO,部組NO," & WColumn & "シート名称,計上ステージNO,影響種別,中間保存フラグ,PC名,更新日時 ) "
            SQLstatement = SQLstatement & "VALUES("
            SQLstatement = SQLstatement & ProductNo.ToString() & ","
            SQLstatement = SQLstatement & Bukumi.ToString() & ","
            SQLstatement = SQLstatement & "'" & Publication._Q(SheetName) & "',"
            SQLstatement = SQLstatement & KeijouStageNo.ToString() & ","
            SQLstatement = SQLstatement & "'" & Publication._Q(影響種別) & "',"
            SQLstatement = SQLstatement & "0" & ","
            SQLstatement = SQLstatement & "'" & Publication.GetComputerName() & "',"
            ' The invariant culture keeps the "/" and ":" separators fixed. With the user's
            ' culture, "/" in a format string is replaced by that culture's date separator.
            SQLstatement = SQLstatement & "'" & Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "'"

            SQLstatement = SQLstatement & " )"
            Publication.EcoMDB.Conect.Execute(SQLstatement)
        Catch Dbe As System.Data.DBConcurrencyException
            Publication.EMsg.Eco_MsgBox_Cri(Dbe.ToString())
            System.Windows.Forms.Application.Exit()
        Catch e As Exception
            Publication.EMsg.Eco_MsgBox_Cri(e.ToString())
            System.Windows.Forms.Application.Exit()
        End Try
    End Function

    ''' <summary>
    ''' Copies the row whose name-number key equals CopySheetNo within the table picked by カテゴリNo,
    ''' using the same 1–6 mapping as G_Sheet_Name_Check. 製品分類NO and the other listed columns come
    ''' from the source row. The name, 部組NO, 影響種別 and 計上ステージNO come from the arguments, so the copy
    ''' stays under the source row's classification.
    ''' </summary>
    Public Function F08_ShtCrt_CopyNew(ByVal カテゴリNo As Integer, ByRef ProductNo As Integer, ByRef Bukumi As Integer, ByRef WTableName As String, ByRef WColumn As String, ByRef SheetName As String, ByRef CopySheetNo As String, ByRef KeijouStageNo As String, ByRef 影響種別 As String) As Integer
        'コピーする際、部組NOも設定する
        Dim SQLstatement As String
        Try
            Select Case カテゴリNo
                Case 1
                    SQLstatement = "INSERT INTO "
                    SQLstatement = SQLstatement & " TT_製品用シート"
                    SQLstatement = SQLstatement & " (製品分類NO, 製品用シート名称,部組NO,影響種別, 計上ステージNO, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月, 新規シートフラグ, 中間保存フラグ) "
                    SQLstatement = SQLstatement & " SELECT "
                    SQLstatement = SQLstatement & " 製品分類NO,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(SheetName) & "' AS 式1,"
                    ' The aliases 式1, 式11, 式12 and 式2 only label the computed values. INSERT …
                    ' SELECT matches by position, so these values must stay in the same order as
                    ' name, 部組NO, 影響種別 and 計上ステージNO in the column list above.
                    SQLstatement = SQLstatement & Bukumi & " AS 式11,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(影響種別) & "' AS 式12,"
                    SQLstatement = SQLstatement & KeijouStageNo & " AS 式2, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月, 新規シートフラグ, 中間保存フラグ "
                    SQLstatement = SQLstatement & " FROM TT_製品用シート "
                    ' CopySheetNo is pasted unquoted and must be numeric text. If no source row
                    ' matches, the statement inserts nothing and raises no error in this method.
                    SQLstatement = SQLstatement & " WHERE 製品用シート名称NO=" & CopySheetNo

                Case 2
                    SQLstatement = "INSERT INTO "
                    SQLstatement = SQLstatement & " TT_サイト用シート"
                    SQLstatement = SQLstatement & " (製品分類NO, サイト用シート名称,部組NO,影響種別, 計上ステージNO, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月, 新規シートフラグ, 中間保存フラグ) "
                    SQLstatement = SQLstatement & " SELECT "
                    SQLstatement = SQLstatement & " 製品分類NO,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(SheetName) & "' AS 式1,"
                    SQLstatement = SQLstatement & Bukumi & " AS 式11,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(影響種別) & "' AS 式12,"
                    SQLstatement = SQLstatement & KeijouStageNo & " AS 式2, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月, 新規シートフラグ, 中間保存フラグ "
                    SQLstatement = SQLstatement & " FROM TT_サイト用シート "
                    SQLstatement = SQLstatement & " WHERE サイト用シート名称NO=" & CopySheetNo

                Case 3
                    SQLstatement = "INSERT INTO "
                    SQLstatement = SQLstatement & " TT_物流シート "
                    ' Categories 3 to 6 copy only 新規シートフラグ and 中間保存フラグ from the source. Categories
                    ' 1 and 2 also carry over 実施者名 through 終了月.
                    SQLstatement = SQLstatement & " ( 製品分類NO, 物流シート名称,部組NO,影響種別, 計上ステージNO, 新規シートフラグ, 中間保存フラグ )"
                    SQLstatement = SQLstatement & " SELECT "
                    SQLstatement = SQLstatement & "製品分類NO,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(SheetName) & "' AS 式1,"
                    SQLstatement = SQLstatement & Bukumi & " AS 式11,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(影響種別) & "' AS 式12,"
                    SQLstatement = SQLstatement & KeijouStageNo & " AS 式2, 新規シートフラグ, 中間保存フラグ "
                    SQLstatement = SQLstatement & " FROM TT_物流シート "
                    SQLstatement = SQLstatement & " WHERE 物流シート名称NO=" & CopySheetNo

                Case 4
                    SQLstatement = "INSERT INTO "
                    SQLstatement = SQLstatement & " TT_使用シート "
                    SQLstatement = SQLstatement & " ( 製品分類NO, 使用シート名称,部組NO,影響種別, 計上ステージNO, 新規シートフラグ, 中間保存フラグ )"
                    SQLstatement = SQLstatement & " SELECT "
                    SQLstatement = SQLstatement & "製品分類NO,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(SheetName) & "' AS 式1,"
                    SQLstatement = SQLstatement & Bukumi & " AS 式11,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(影響種別) & "' AS 式12,"
                    SQLstatement = SQLstatement & KeijouStageNo & " AS 式2, 新規シートフラグ, 中間保存フラグ "
                    SQLstatement = SQLstatement & " FROM TT_使用シート "
                    SQLstatement = SQLstatement & " WHERE 使用シート名称NO=" & CopySheetNo

                Case 5
                    SQLstatement = "INSERT INTO "
                    SQLstatement = SQLstatement & " TT_廃棄シート "
                    SQLstatement = SQLstatement & " ( 製品分類NO, 廃棄シート名称,部組NO,影響種別, 計上ステージNO, 新規シートフラグ, 中間保存フラグ )"
                    SQLstatement = SQLstatement & "SELECT "
                    SQLstatement = SQLstatement & "製品分類NO,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(SheetName) & "' AS 式1,"
                    SQLstatement = SQLstatement & Bukumi & " AS 式11,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(影響種別) & "' AS 式12,"
                    SQLstatement = SQLstatement & KeijouStageNo & " AS 式2, 新規シートフラグ, 中間保存フラグ "
                    SQLstatement = SQLstatement & "FROM TT_廃棄シート "
                    SQLstatement = SQLstatement & "WHERE 廃棄シート名称NO=" & CopySheetNo

                Case 6
                    SQLstatement = "INSERT INTO "
                    SQLstatement = SQLstatement & " TT_リサイクルシート "
                    SQLstatement = SQLstatement & " ( 製品分類NO, リサイクルシート名称,部組NO,影響種別, 計上ステージNO, 新規シートフラグ, 中間保存フラグ )"
                    SQLstatement = SQLstatement & " SELECT "
                    SQLstatement = SQLstatement & "製品分類NO,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(SheetName) & "' AS 式1,"
                    SQLstatement = SQLstatement & Bukumi & " AS 式11,"
                    SQLstatement = SQLstatement & " '" & Publication._Q(影響種別) & "' AS 式12,"
                    SQLstatement = SQLstatement & KeijouStageNo & " AS 式2, 新規シートフラグ, 中間保存フラグ "
                    SQLstatement = SQLstatement & " FROM TT_リサイクルシート "
                    SQLstatement = SQLstatement & " WHERE リサイクルシート名称NO=" & CopySheetNo

            End Select

            Publication.EcoMDB.Conect.Execute(SQLstatement)
        Catch Dbe As System.Data.DBConcurrencyException
            Publication.EMsg.Eco_MsgBox_Cri(Dbe.ToString())
            System.Windows.Forms.Application.Exit()
        Catch e As Exception
            Publication.EMsg.Eco_MsgBox_Cri(e.ToString())
            System.Windows.Forms.Application.Exit()
        End Try
        ' 0 is returned on every path, including after a handler has asked the application to
        ' exit, so the result never signals success or failure.
        Return 0
    End Function
End Class
