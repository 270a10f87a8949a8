Partial Class C06_ラベル作成用データ計算_Table5

    ''' <summary>
    ''' Builds the life-cycle inventory tables T525, T535, T545 and T555 for the current product at
    ''' the disposal and recycling stage, then writes each one out as a tab-separated file. First,
    ''' amounts from eight sources are gathered into the work tables TW525, which holds keys and
    ''' source flags, and TW535, which holds per-source amounts. These are then turned into
    ''' sequence-numbered output rows.
    ''' </summary>
    Public Sub T5X5_Table_Create()

        ' Serves two jobs: the fill index for the key arrays, which starts at 1 and ends one past
        ' the last row, and the loop index when the OR lists are built from those arrays.
        Dim Record_Num As Integer
        Dim SQL_Production$
        Dim I_Haikisaisho As Short
        ' Set once from TM_データ区分 before the logistics block. Every later comparison against a
        ' row's データ区分NO uses it to decide whether that row's amount is stored with a negative
        ' sign.
        Dim Haikisaisho_Datakubun As Short
        ' Holds the summed amount of the current key from TW535. For 区分 0 it is multiplied by each
        ' unit value. For 区分 1 and 2 it is written as it stands.
        Dim Out_Data_Total#

        Dim DB_Keijou_Stage As Short    '計上ステージ

        ' Index 0 is never used. Positions 1 to 20 line up with the 20 names in the T525 header
        ' written at the end, in order: product, key, column, eleven descriptive fields and six
        ' source flags.
        Dim Out_Data1$(20)
        ' Positions 1 to 5 carry product, 区分, vertical number, horizontal number and value.
        ' Position 6 is always set to an empty string before each insert.
        Dim Out_Data2$(6)
        Dim Out_Data3$(4)
        Dim Out_Data4$(4)

        ' Vertical sequence number. For 区分 0 it counts rows of the filtered inventory list. For 区分
        ' 1 and 2 it is the key's position in its master list.
        Dim Soujiku_No As Short

        Dim CC_Comment, CL_Name As String

        ' Assembly keys read from TM_原単位選択. Index 0 is unused, so UBound = 0 means no keys were
        ' found.
        Dim K_Code_Soujiku() As String

        ' Processing keys read from TM_原単位選択. It follows the same index-0 rule, so UBound = 0
        ' means none.
        Dim S_Code_Soujiku() As String

        ' The outer recordset, reused by every block. Each block closes it before the next block
        ' assigns a new one.
        Dim Q_Table_Recordset As ADODB.Recordset
        ' Inner recordset for per-row sums, master lookups and flag counts. It is opened and
        ' closed inside the outer loop on each pass.
        Dim Q_Table_Recordset2 As ADODB.Recordset
        ' Third recordset, used only in the output loop, where the outer and inner recordsets are
        ' both still open.
        Dim Q_Table_Recordset3 As ADODB.Recordset

        ' All sheet queries below take only sheets booked to this stage. The four output tables
        ' and both work tables are emptied first so that a rerun does not add to earlier rows.
        DB_Keijou_Stage = Table計算.Keijou_Stage_Get("廃棄・リサイクル")

        'データの消去
        Call Table計算.Table_Data_Delete("TW525_LCI_原単位項目5")
        Call Table計算.Table_Data_Delete("TW535_LCI_値5")
        Call Table計算.Table_Data_Delete("T525_LCI_原単位項目5")
        Call Table計算.Table_Data_Delete("T535_LCI_値5")
        Call Table計算.Table_Data_Delete("T545_LCI_原単位値5")
        Call Table計算.Table_Data_Delete("T555_入力値5")

        ' Collects every 原単位キー whose 小分類1 is 加工. These keys decide which 代表加工形態キー values count as
        ' processing rows further down.
        SQL_Production = "SELECT " & _
        " 原単位キー From TM_原単位選択 " & _
        "WHERE 小分類1 = '加工'"
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' With no matching key the array is given a single slot, so UBound is 0 and the processing
        ' block below is skipped.
        If Q_Table_Recordset.EOF Then
            ReDim S_Code_Soujiku(0)
        Else
            Record_Num = 1
            ' A keyset cursor is used here so that RecordCount gives the real number of rows. The
            ' array is sized 0 to N and filled from index 1, leaving index 0 unused.
            ReDim S_Code_Soujiku(Q_Table_Recordset.RecordCount)
            Do Until Q_Table_Recordset.EOF
                ' Slot Record_Num gets the current key. With three keys, slots 1, 2 and 3 are
                ' filled, and slot 0 stays empty.
                S_Code_Soujiku(Record_Num) = CStr(Q_Table_Recordset.Fields(0).Value)
                Q_Table_Recordset.MoveNext()
                Record_Num = Record_Num + 1
            Loop
        End If
        ' Closing here lets the same variable be reopened at once for the assembly keys.
        Q_Table_Recordset.Close()
        ' Same read as above for keys whose 小分類1 is 組立, filling K_Code_Soujiku.
        SQL_Production = "SELECT " & _
        "原単位キー From TM_原単位選択 " & _
        "WHERE 小分類1 = '組立'"
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        If Q_Table_Recordset.EOF Then
            ' An empty result again leaves UBound at 0, which makes the assembly block below skip
            ' itself.
            ReDim K_Code_Soujiku(0)
        Else
            Record_Num = 1
            ' As for the processing keys, RecordCount sizes the array to 0..N, and slot 0 stays
            ' empty.
            ReDim K_Code_Soujiku(Q_Table_Recordset.RecordCount)
            Do Until Q_Table_Recordset.EOF
                K_Code_Soujiku(Record_Num) = CStr(Q_Table_Recordset.Fields(0).Value)
                Q_Table_Recordset.MoveNext()
                Record_Num = Record_Num + 1
            Loop
        End If
        Q_Table_Recordset.Close()

        ' The OR list below needs at least one key. With none, the whole processing step is
        ' skipped.
        If UBound(S_Code_Soujiku) <> 0 Then

            ' Result columns in order: product, sheet number, processing key, and the weight sum.
            ' The insert code below reads the key as Fields(2) and the weight as Fields(3).
            SQL_Production = "SELECT "
            SQL_Production = SQL_Production & " A.製品分類NO, "
            SQL_Production = SQL_Production & " A.製品用シート名称NO, "
            SQL_Production = SQL_Production & " B.代表加工形態キー, "
            SQL_Production = SQL_Production & " Sum(C.重量)"
            SQL_Production = SQL_Production & " From "
            SQL_Production = SQL_Production & " TT_製品用シート A, "
            SQL_Production = SQL_Production & " TT_製品用シート_構成部品 B, "
            SQL_Production = SQL_Production & " TT_製品用シート_重量 C"
            SQL_Production = SQL_Production & " Where "
            ' Both joins share the sheet number. Part rows and weight rows must therefore come
            ' from the same sheet as the header row.
            SQL_Production = SQL_Production & " A.製品用シート名称NO = B.製品用シート名称NO And "
            SQL_Production = SQL_Production & " A.製品用シート名称NO = C.製品用シート名称NO And "
            ' Starts at 1 because the key arrays are filled from slot 1.
            Record_Num = 1
            ' Builds the list "( key1 OR key2 ... ) AND". The opening bracket comes before the
            ' first key and the closing bracket after the last. A single key gives "( key = 'x' )
            ' AND".
            Do Until Record_Num > UBound(S_Code_Soujiku)
                ' The opening bracket is added only once, before the first key. This keeps the OR
                ' chain grouped apart from the AND conditions that follow it.
                If Record_Num = 1 Then
                    SQL_Production = SQL_Production & " ( "
                End If
                ' Quotes in the key are doubled so the value stays inside its SQL literal.
                SQL_Production = SQL_Production & " B.代表加工形態キー = '" & Replace(S_Code_Soujiku(Record_Num), "'", "''") & "' "
                ' With two keys x and y the text becomes "( B.代表加工形態キー = 'x' OR B.代表加工形態キー = 'y' )
                ' AND", and the stage condition is appended after it.
                If Record_Num = UBound(S_Code_Soujiku) Then
                    SQL_Production = SQL_Production & " ) AND "
                Else
                    SQL_Production = SQL_Production & " OR "
                End If
                Record_Num = Record_Num + 1
            Loop
            ' DB_Keijou_Stage is a Short. It is placed into the text as a bare number, with no
            ' quotes.
            SQL_Production = SQL_Production & " A.計上ステージNO = " & DB_Keijou_Stage & " And "
            ' Links each part row to its weight rows by part number, so Sum(C.重量) is the weight
            ' per sheet and processing key.
            SQL_Production = SQL_Production & " B.行番号 = C.構成部品NO"
            ' The grouping includes the sheet number, so one key used on two sheets yields two
            ' rows. Each row becomes its own TW525 and TW535 pair.
            SQL_Production = SQL_Production & " GROUP BY "
            SQL_Production = SQL_Production & " A.製品分類NO, "
            SQL_Production = SQL_Production & " A.製品用シート名称NO, "
            SQL_Production = SQL_Production & " B.代表加工形態キー"
            ' The product filter sits in HAVING, after grouping. Only groups for the current
            ' product are kept.
            SQL_Production = SQL_Production & " Having A.製品分類NO = " & Product_Data.Gai_No
            SQL_Production = SQL_Production & " ORDER BY "
            SQL_Production = SQL_Production & " B.代表加工形態キー"
            Q_Table_Recordset = New ADODB.Recordset
            ' A forward-only cursor is enough here, because each row is read once in order and
            ' RecordCount is not needed.
            Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            Do Until Q_Table_Recordset.EOF
                ' The SELECT lists only constant values, so each Execute adds one row. Processing
                ' keys are stored with 区分 0 and only the product flag set.
                SQL_Production = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Production = SQL_Production & " SELECT "
                SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
                SQL_Production = SQL_Production & "0, "
                ' Appending an empty string to the field value turns a Null key into an empty
                ' string before Replace doubles any quotes.
                SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
                ' The six flag values follow the column order of the INSERT: product 1, then site,
                ' logistics, use, disposal and recycling, all 0.
                SQL_Production = SQL_Production & "1,"
                SQL_Production = SQL_Production & "0,"
                SQL_Production = SQL_Production & "0,"
                SQL_Production = SQL_Production & "0,"
                SQL_Production = SQL_Production & "0,"
                SQL_Production = SQL_Production & "0"
                ' A key may be inserted several times, once per sheet. The GROUP BY read near the
                ' end of the method merges these duplicates back into one key.
                EcoMDB.Conect.Execute(SQL_Production)

                ' Every TW525 row gets a matching TW535 row with the same 区分 and key. The later
                ' Sum over TW535 relies on this pairing.
                SQL_Production = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値)"
                SQL_Production = SQL_Production & " SELECT "
                SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
                SQL_Production = SQL_Production & "0, "
                SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
                ' A sheet whose weight sum is empty is stored as 0.
                If Null_Check(Q_Table_Recordset.Fields(3)) = "" Then
                    SQL_Production = SQL_Production & "0"
                Else
                    ' The weight sum is appended as a bare number, so the column receives a
                    ' numeric literal rather than text.
                    SQL_Production = SQL_Production & Q_Table_Recordset.Fields(3).Value
                End If
                EcoMDB.Conect.Execute(SQL_Production)

                Q_Table_Recordset.MoveNext()
            Loop
            Q_Table_Recordset.Close()

        End If

        ' Same steps as the processing block, but for assembly keys, using the 組立形態キー of each
        ' part.
        If UBound(K_Code_Soujiku) <> 0 Then

            ' Same shape as the processing query, but grouped and filtered on 組立形態キー. The result
            ' is again read as key in Fields(2) and weight in Fields(3).
            SQL_Production = " SELECT "
            SQL_Production = SQL_Production & " A.製品分類NO, "
            SQL_Production = SQL_Production & " A.製品用シート名称NO, "
            SQL_Production = SQL_Production & " B.組立形態キー, "
            SQL_Production = SQL_Production & " Sum(C.重量)"
            SQL_Production = SQL_Production & " From "
            SQL_Production = SQL_Production & " TT_製品用シート A, "
            SQL_Production = SQL_Production & " TT_製品用シート_構成部品 B, "
            SQL_Production = SQL_Production & " TT_製品用シート_重量 C"
            SQL_Production = SQL_Production & " Where "
            SQL_Production = SQL_Production & " A.製品用シート名称NO = B.製品用シート名称NO And "
            SQL_Production = SQL_Production & " A.製品用シート名称NO = C.製品用シート名称NO And "
            Record_Num = 1
            Do Until Record_Num > UBound(K_Code_Soujiku)
                If Record_Num = 1 Then
                    SQL_Production = SQL_Production & " ( "
                End If
                ' Each assembly key is compared against B.組立形態キー. A part is counted once for its
                ' processing key and once for its assembly key if both are listed.
                SQL_Production = SQL_Production & " B.組立形態キー = '" & Replace(K_Code_Soujiku(Record_Num), "'", "''") & "' "
                If Record_Num = UBound(K_Code_Soujiku) Then
                    SQL_Production = SQL_Production & " ) AND "
                Else
                    SQL_Production = SQL_Production & " OR "
                End If
                Record_Num = Record_Num + 1
            Loop
            ' The stage condition follows the closing bracket and AND that end the OR list.
            SQL_Production = SQL_Production & " A.計上ステージNO = " & DB_Keijou_Stage & " And "
            SQL_Production = SQL_Production & " B.行番号 = C.構成部品NO"
            SQL_Production = SQL_Production & " GROUP BY "
            SQL_Production = SQL_Production & " A.製品分類NO, "
            SQL_Production = SQL_Production & " A.製品用シート名称NO, "
            SQL_Production = SQL_Production & " B.組立形態キー"
            SQL_Production = SQL_Production & " Having A.製品分類NO = " & Product_Data.Gai_No
            SQL_Production = SQL_Production & " ORDER BY "
            SQL_Production = SQL_Production & " B.組立形態キー"
            Q_Table_Recordset = New ADODB.Recordset
            Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            Do Until Q_Table_Recordset.EOF

                ' Assembly keys are also stored as 区分 0 with only the product flag. In T525 they
                ' therefore look like processing keys.
                SQL_Production = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
                SQL_Production = SQL_Production & " SELECT "
                SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
                SQL_Production = SQL_Production & "0, "
                SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
                SQL_Production = SQL_Production & "1,"
                SQL_Production = SQL_Production & "0,"
                SQL_Production = SQL_Production & "0,"
                SQL_Production = SQL_Production & "0,"
                SQL_Production = SQL_Production & "0,"
                SQL_Production = SQL_Production & "0"
                EcoMDB.Conect.Execute(SQL_Production)


                ' Paired TW535 insert for the assembly row, with an empty weight sum stored as 0.
                SQL_Production = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値)"
                SQL_Production = SQL_Production & " SELECT "
                SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
                SQL_Production = SQL_Production & "0, "
                SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
                If Null_Check(Q_Table_Recordset.Fields(3)) = "" Then
                    SQL_Production = SQL_Production & "0"
                Else
                    SQL_Production = SQL_Production & Q_Table_Recordset.Fields(3).Value
                End If
                EcoMDB.Conect.Execute(SQL_Production)

                Q_Table_Recordset.MoveNext()
            Loop
            Q_Table_Recordset.Close()

        End If

        ' Product data items are read per sheet for sheets booked to this stage. Each row keeps
        ' its own 区分, so this block can add 区分 0, 1 or 2 keys.
        SQL_Production = "SELECT "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " A.区分, "
        SQL_Production = SQL_Production & " A.製品DS項目キー, "
        SQL_Production = SQL_Production & " A.製品用シート名称NO"
        SQL_Production = SQL_Production & " From "
        SQL_Production = SQL_Production & " TT_製品用シート_製品DS項目 A, "
        SQL_Production = SQL_Production & " TT_製品用シート B"
        SQL_Production = SQL_Production & " Where "
        ' The stage filter lives on the sheet header B. Only items on this stage's sheets are
        ' listed.
        SQL_Production = SQL_Production & " B.製品用シート名称NO = A.製品用シート名称NO And "
        SQL_Production = SQL_Production & " B.計上ステージNO = " & DB_Keijou_Stage
        SQL_Production = SQL_Production & " GROUP BY "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " A.区分, "
        SQL_Production = SQL_Production & " A.製品DS項目キー, "
        SQL_Production = SQL_Production & " A.製品用シート名称NO"
        SQL_Production = SQL_Production & " Having "
        ' The product number is again checked after grouping. Only the current product's items
        ' survive.
        SQL_Production = SQL_Production & " A.製品分類NO = " & Product_Data.Gai_No
        SQL_Production = SQL_Production & " ORDER BY "
        SQL_Production = SQL_Production & " A.区分, "
        SQL_Production = SQL_Production & " A.製品DS項目キー"
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Q_Table_Recordset.EOF

            ' Unlike the processing and assembly blocks, the 区分 here comes from the item row
            ' itself and is not fixed at 0.
            SQL_Production = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ )"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            ' 区分 is written as a bare number, so it must be numeric in the source row.
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            SQL_Production = SQL_Production & "1,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0"
            EcoMDB.Conect.Execute(SQL_Production)


            ' Sums the weights of one item on one sheet. The outer row supplies the 区分, key and
            ' sheet number used in the filter.
            SQL_Production = "SELECT "
            SQL_Production = SQL_Production & " Sum(A.重量)"
            SQL_Production = SQL_Production & " From "
            SQL_Production = SQL_Production & " TT_製品用シート_重量 A, "
            SQL_Production = SQL_Production & " TT_製品用シート_製品DS項目 B"
            SQL_Production = SQL_Production & " WHERE "
            ' Both tables are limited to the current product, on top of the sheet-number match
            ' added further down.
            SQL_Production = SQL_Production & " A.製品分類NO = " & Product_Data.Gai_No & " AND "
            SQL_Production = SQL_Production & " B.製品分類NO = " & Product_Data.Gai_No & " AND "
            ' Weights are linked to data items by sequence number. The sum is limited to the one
            ' sheet, 区分 and key of the outer row.
            SQL_Production = SQL_Production & " A.製品DS項目NO = B.シーケンスNO AND "
            SQL_Production = SQL_Production & " B.区分 = " & Q_Table_Recordset.Fields(1).Value & " AND "
            SQL_Production = SQL_Production & " B.製品DS項目キー = '" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "' AND "
            ' Restricting the sum to the outer row's sheet keeps each TW535 row tied to the one
            ' sheet that produced it.
            SQL_Production = SQL_Production & " A.製品用シート名称NO = " & Q_Table_Recordset.Fields(3).Value & " AND "
            SQL_Production = SQL_Production & " A.製品用シート名称NO = B.製品用シート名称NO"
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            SQL_Production = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            ' Sum returns Null when no weight row matches, and that case is stored as 0.
            If Null_Check(Q_Table_Recordset2.Fields(0)) = "" Then
                SQL_Production = SQL_Production & "0"
            Else
                SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value
            End If
            EcoMDB.Conect.Execute(SQL_Production)
            ' The inner recordset is closed on each pass, before the outer one moves on, so the
            ' next pass can reopen it.
            Q_Table_Recordset2.Close()
            Q_Table_Recordset.MoveNext()
        Loop
        Q_Table_Recordset.Close()

        ' Site supplies and site emissions are stored with only the site flag set. Their amounts
        ' are summed per sheet from the 台 column.
        SQL_Production = "SELECT "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.サイト用シート名称NO"
        SQL_Production = SQL_Production & " From "
        ' Site consumables are joined to their sheet header only to apply the stage filter. The
        ' amount is read separately per row below.
        SQL_Production = SQL_Production & " TT_サイト用シート A, "
        SQL_Production = SQL_Production & " TT_サイト用シート_サイト消耗品 B"
        SQL_Production = SQL_Production & " Where "
        ' The stage filter is on the header A. Consumables on sheets of other stages are left out.
        SQL_Production = SQL_Production & " A.計上ステージNO = " & DB_Keijou_Stage & " And "
        SQL_Production = SQL_Production & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        SQL_Production = SQL_Production & " GROUP BY "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.サイト用シート名称NO"
        SQL_Production = SQL_Production & " Having "
        SQL_Production = SQL_Production & " A.製品分類NO = " & Product_Data.Gai_No
        SQL_Production = SQL_Production & " ORDER BY "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー"
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Q_Table_Recordset.EOF

            ' The site flag is second in the flag order. Consumables set it and nothing else.
            SQL_Production = " INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "1, "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "0"
            EcoMDB.Conect.Execute(SQL_Production)


            ' The sheet number from the outer row carries the stage filter into this sum.
            SQL_Production = "SELECT Sum(台) From TT_サイト用シート_サイト消耗品"
            SQL_Production = SQL_Production & " WHERE "
            ' The product, 区分 and key conditions repeat the outer grouping. The sum therefore
            ' covers exactly the rows behind the outer row.
            SQL_Production = SQL_Production & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            SQL_Production = SQL_Production & " 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND "
            SQL_Production = SQL_Production & " 名称項目キー = '" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "' AND "
            SQL_Production = SQL_Production & " サイト用シート名称NO = " & Q_Table_Recordset.Fields(3).Value
            Q_Table_Recordset2 = New ADODB.Recordset
            ' The result is always one row, because the query is a single aggregate with no GROUP
            ' BY.
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            SQL_Production = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            ' An empty sum becomes 0. Otherwise the raw total of the 台 column is stored.
            If Null_Check(Q_Table_Recordset2.Fields(0)) = "" Then
                SQL_Production = SQL_Production & "0"
            Else
                SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value
            End If
            EcoMDB.Conect.Execute(SQL_Production)
            Q_Table_Recordset2.Close()
            Q_Table_Recordset.MoveNext()
        Loop
        Q_Table_Recordset.Close()

        ' Site emissions follow the same steps as consumables, reading from TT_サイト用シート_サイト排出物.
        SQL_Production = "SELECT "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.サイト用シート名称NO"
        SQL_Production = SQL_Production & " From "
        SQL_Production = SQL_Production & " TT_サイト用シート A, "
        SQL_Production = SQL_Production & " TT_サイト用シート_サイト排出物 B"
        SQL_Production = SQL_Production & " Where "
        SQL_Production = SQL_Production & " A.計上ステージNO = " & DB_Keijou_Stage & " And "
        SQL_Production = SQL_Production & " A.サイト用シート名称NO = B.サイト用シート名称NO"
        SQL_Production = SQL_Production & " GROUP BY "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.サイト用シート名称NO"
        SQL_Production = SQL_Production & " Having "
        SQL_Production = SQL_Production & " A.製品分類NO = " & Product_Data.Gai_No
        SQL_Production = SQL_Production & " ORDER BY "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー"
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Q_Table_Recordset.EOF

            ' Emissions set the same site flag as consumables. The T525 flags therefore cannot
            ' tell the two sources apart.
            SQL_Production = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "1, "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "0"
            EcoMDB.Conect.Execute(SQL_Production)


            ' Same per-row sum as the consumables block, built in one statement, again limited to
            ' the outer row's sheet.
            SQL_Production = "SELECT Sum(台) From TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND " & _
                             "区分 = " & Q_Table_Recordset.Fields(1).Value & " AND " & _
                             " 名称項目キー = '" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "' AND " & _
                             " サイト用シート名称NO = " & Q_Table_Recordset.Fields(3).Value
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' Stores the emission total, or 0 when the sum is Null.
            SQL_Production = " INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            If Null_Check(Q_Table_Recordset2.Fields(0)) = "" Then
                SQL_Production = SQL_Production & "0"
            Else
                SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value
            End If

            EcoMDB.Conect.Execute(SQL_Production)
            Q_Table_Recordset2.Close()
            Q_Table_Recordset.MoveNext()
        Loop
        Q_Table_Recordset.Close()

        ' Looks up the data kind number named 控除. Amounts of this kind are stored with a negative
        ' sign below. TM_データ区分 must hold such a row, because its field is read without an EOF
        ' check.
        SQL_Production = "SELECT データ区分NO From TM_データ区分 WHERE データ区分 = '控除'"
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        ' Assigned to a Short, so the data kind number must fit that range.
        Haikisaisho_Datakubun = Q_Table_Recordset.Fields(0).Value
        Q_Table_Recordset.Close()

        ' The logistics read adds データ区分NO to the selected and grouped columns. A key with both a
        ' normal amount and a 控除 amount on one sheet comes back as two rows.
        SQL_Production = "SELECT "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.物流シート名称NO, "
        SQL_Production = SQL_Production & " B.データ区分NO"
        SQL_Production = SQL_Production & " From "
        SQL_Production = SQL_Production & " TT_物流シート A, "
        ' The logistics header A carries the stage, and B carries the amounts and the group code.
        SQL_Production = SQL_Production & " TT_物流シート_物流データ B"
        SQL_Production = SQL_Production & " Where "
        SQL_Production = SQL_Production & " A.計上ステージNO = " & DB_Keijou_Stage & " And "
        SQL_Production = SQL_Production & " A.物流シート名称NO = B.物流シート名称NO And "
        ' Only logistics rows with グループコード 1 are taken. The inner sum repeats the same condition
        ' so its total matches the outer row.
        SQL_Production = SQL_Production & " B.グループコード = 1"
        SQL_Production = SQL_Production & " GROUP BY "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.物流シート名称NO, "
        ' Grouping on the data kind, as well as key and sheet, is what later lets a single key
        ' produce one positive and one negative value.
        SQL_Production = SQL_Production & " B.データ区分NO"
        SQL_Production = SQL_Production & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Production = SQL_Production & " ORDER BY "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー"

        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        Do Until Q_Table_Recordset.EOF

            ' The logistics flag is third in the flag order.
            SQL_Production = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "1, "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "0, "
            SQL_Production = SQL_Production & "0"
            EcoMDB.Conect.Execute(SQL_Production)


            ' Sums 量 for one key, sheet and data kind. The group code and data kind conditions
            ' match those of the outer query.
            SQL_Production = "SELECT Sum(量) From TT_物流シート_物流データ"
            SQL_Production = SQL_Production & " WHERE "
            SQL_Production = SQL_Production & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            SQL_Production = SQL_Production & " 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND "
            SQL_Production = SQL_Production & " 名称項目キー = '" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "' AND "
            SQL_Production = SQL_Production & " グループコード = 1 AND "
            SQL_Production = SQL_Production & " 物流シート名称NO = " & Q_Table_Recordset.Fields(3).Value
            ' The data kind is part of the filter, so each outer row sums only its own kind. This
            ' keeps 控除 amounts apart for the sign change.
            SQL_Production = SQL_Production & " AND データ区分NO = " & Q_Table_Recordset.Fields(4).Value & " "
            ' One aggregate row is returned. Its field is Null when nothing matched, and the
            ' Null_Check below catches that.
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            ' The sign rule is applied while this TW535 row is built, using the data kind of the
            ' outer row.
            SQL_Production = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            If Null_Check(Q_Table_Recordset2.Fields(0)) = "" Then
                SQL_Production = SQL_Production & "0"
            Else
                ' A 控除 amount is negated, while an empty sum still becomes 0. Because data kinds
                ' are grouped apart, a key can get one positive and one negative row. These net
                ' out when TW535 is summed later: 10 kg plus a 控除 of 3 kg gives 7 kg.
                If Q_Table_Recordset.Fields(4).Value = Haikisaisho_Datakubun Then
                    SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value * -1
                Else
                    SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value
                End If
            End If
            ' The sign is fixed in TW535. Every later sum over TW535 for this key already includes
            ' the deduction.
            EcoMDB.Conect.Execute(SQL_Production)
            Q_Table_Recordset2.Close()
            Q_Table_Recordset.MoveNext()
        Loop
        Q_Table_Recordset.Close()

        ' The use-sheet read has the same shape as logistics but no group-code filter. Every use
        ' row on a sheet of this stage is included.
        SQL_Production = "SELECT "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.使用シート名称NO, "
        SQL_Production = SQL_Production & " B.データ区分NO"
        SQL_Production = SQL_Production & " From "
        SQL_Production = SQL_Production & " TT_使用シート A, "
        SQL_Production = SQL_Production & " TT_使用シート_使用データ B"
        SQL_Production = SQL_Production & " Where "
        SQL_Production = SQL_Production & " A.計上ステージNO = " & DB_Keijou_Stage & " And "
        ' The join on the sheet number is the only link between the use header and its data rows.
        SQL_Production = SQL_Production & " A.使用シート名称NO = B.使用シート名称NO "
        SQL_Production = SQL_Production & " GROUP BY "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.使用シート名称NO, "
        SQL_Production = SQL_Production & " B.データ区分NO"
        SQL_Production = SQL_Production & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Production = SQL_Production & " ORDER BY "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー"
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Q_Table_Recordset.EOF

            ' The use flag is fourth in the flag order.
            SQL_Production = "INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "1,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0"
            EcoMDB.Conect.Execute(SQL_Production)


            ' Sums 量 for one key and sheet of the use data. The data kind is added as a filter on
            ' the next lines.
            SQL_Production = "SELECT Sum(量) From TT_使用シート_使用データ"
            SQL_Production = SQL_Production & " WHERE "
            SQL_Production = SQL_Production & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            SQL_Production = SQL_Production & " 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND "
            SQL_Production = SQL_Production & " 名称項目キー = '" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "' AND "
            SQL_Production = SQL_Production & " 使用シート名称NO = " & Q_Table_Recordset.Fields(3).Value
            ' The data kind filter keeps 控除 rows apart from the others, as in the logistics block.
            SQL_Production = SQL_Production & " AND データ区分NO = " & Q_Table_Recordset.Fields(4).Value & " "
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            SQL_Production = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            ' As with logistics, an empty sum is stored as 0, and a 控除 total is stored negated.
            If Null_Check(Q_Table_Recordset2.Fields(0)) = "" Then
                SQL_Production = SQL_Production & "0"
            Else
                If Q_Table_Recordset.Fields(4).Value = Haikisaisho_Datakubun Then
                    SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value * -1
                Else
                    SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value
                End If
            End If

            ' Each use row adds one TW535 row. Several rows for the same key are added together
            ' later by Sum.
            EcoMDB.Conect.Execute(SQL_Production)
            Q_Table_Recordset2.Close()

            Q_Table_Recordset.MoveNext()

        Loop

        Q_Table_Recordset.Close()

        ' Disposal sheets follow the same shape: the sheet header gives the stage, and the data
        ' rows give 区分, key and data kind.
        SQL_Production = "SELECT "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.廃棄シート名称NO, "
        SQL_Production = SQL_Production & " B.データ区分NO"
        SQL_Production = SQL_Production & " From "
        SQL_Production = SQL_Production & " TT_廃棄シート A, "
        SQL_Production = SQL_Production & " TT_廃棄シート_廃棄データ B"
        SQL_Production = SQL_Production & " Where "
        SQL_Production = SQL_Production & " A.計上ステージNO = " & DB_Keijou_Stage & " And "
        SQL_Production = SQL_Production & " A.廃棄シート名称NO = B.廃棄シート名称NO "
        SQL_Production = SQL_Production & " GROUP BY "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.廃棄シート名称NO, "
        SQL_Production = SQL_Production & " B.データ区分NO"
        SQL_Production = SQL_Production & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Production = SQL_Production & " ORDER BY "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー"
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Q_Table_Recordset.EOF

            ' The disposal flag is fifth in the flag order.
            SQL_Production = " INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "1,"
            SQL_Production = SQL_Production & "0 "
            EcoMDB.Conect.Execute(SQL_Production)


            ' Sums 量 for one key, disposal sheet and data kind.
            SQL_Production = "SELECT Sum(量) From TT_廃棄シート_廃棄データ"
            SQL_Production = SQL_Production & " WHERE "
            SQL_Production = SQL_Production & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            SQL_Production = SQL_Production & " 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND "
            SQL_Production = SQL_Production & " 名称項目キー = '" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "' AND "
            SQL_Production = SQL_Production & " 廃棄シート名称NO = " & Q_Table_Recordset.Fields(3).Value
            SQL_Production = SQL_Production & " AND データ区分NO = " & Q_Table_Recordset.Fields(4).Value & " "
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            SQL_Production = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            ' The same 控除 rule applies. Disposal amounts can therefore also net out against
            ' deductions.
            If Null_Check(Q_Table_Recordset2.Fields(0)) = "" Then
                SQL_Production = SQL_Production & "0"
            Else
                If Q_Table_Recordset.Fields(4).Value = Haikisaisho_Datakubun Then
                    SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value * -1
                Else
                    SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value
                End If
            End If

            EcoMDB.Conect.Execute(SQL_Production)
            Q_Table_Recordset2.Close()

            Q_Table_Recordset.MoveNext()

        Loop

        Q_Table_Recordset.Close()

        ' Recycling sheets are the eighth and last source that feeds the work tables.
        SQL_Production = "SELECT "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.リサイクルシート名称NO, "
        SQL_Production = SQL_Production & " B.データ区分NO"
        SQL_Production = SQL_Production & " From "
        SQL_Production = SQL_Production & " TT_リサイクルシート A, "
        SQL_Production = SQL_Production & " TT_リサイクルシート_リサイクルデータ B"
        SQL_Production = SQL_Production & " Where "
        SQL_Production = SQL_Production & " A.計上ステージNO = " & DB_Keijou_Stage & " And "
        SQL_Production = SQL_Production & " A.リサイクルシート名称NO = B.リサイクルシート名称NO "
        SQL_Production = SQL_Production & " GROUP BY "
        SQL_Production = SQL_Production & " A.製品分類NO, "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー, "
        SQL_Production = SQL_Production & " A.リサイクルシート名称NO, "
        SQL_Production = SQL_Production & " B.データ区分NO"
        SQL_Production = SQL_Production & " HAVING A.製品分類NO = " & Product_Data.Gai_No
        SQL_Production = SQL_Production & " ORDER BY "
        SQL_Production = SQL_Production & " B.区分, "
        SQL_Production = SQL_Production & " B.名称項目キー"
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        Do Until Q_Table_Recordset.EOF

            ' The recycling flag is sixth and last in the flag order.
            SQL_Production = " INSERT INTO TW525_LCI_原単位項目5 (製品分類NO,区分,原単位キー,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "0,"
            SQL_Production = SQL_Production & "1"
            EcoMDB.Conect.Execute(SQL_Production)


            ' Sums 量 for one key, recycling sheet and data kind.
            SQL_Production = "SELECT Sum(量) From TT_リサイクルシート_リサイクルデータ"
            SQL_Production = SQL_Production & " WHERE "
            SQL_Production = SQL_Production & " 製品分類NO = " & Product_Data.Gai_No & " AND "
            SQL_Production = SQL_Production & " 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND "
            SQL_Production = SQL_Production & " 名称項目キー = '" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "' AND "
            SQL_Production = SQL_Production & " リサイクルシート名称NO = " & Q_Table_Recordset.Fields(3).Value
            SQL_Production = SQL_Production & " AND データ区分NO = " & Q_Table_Recordset.Fields(4).Value & " "

            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

            SQL_Production = "INSERT INTO TW535_LCI_値5 (製品分類NO,区分,キー,値)"
            SQL_Production = SQL_Production & " SELECT "
            SQL_Production = SQL_Production & Product_Data.Gai_No & ", "
            SQL_Production = SQL_Production & Q_Table_Recordset.Fields(1).Value & ", "
            SQL_Production = SQL_Production & "'" & Replace(Q_Table_Recordset.Fields(2).Value & "", "'", "''") & "', "
            If Null_Check(Q_Table_Recordset2.Fields(0)) = "" Then
                SQL_Production = SQL_Production & "0"
            Else
                ' A 控除 recycling total is negated before it is stored.
                If Q_Table_Recordset.Fields(4).Value = Haikisaisho_Datakubun Then
                    SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value * -1
                Else
                    SQL_Production = SQL_Production & Q_Table_Recordset2.Fields(0).Value
                End If
            End If

            EcoMDB.Conect.Execute(SQL_Production)
            Q_Table_Recordset2.Close()

            Q_Table_Recordset.MoveNext()

        Loop

        ' From here on, TW525 and TW535 hold the full set of this product's keys and amounts for
        ' the stage.
        Q_Table_Recordset.Close()

        ' Reads back the keys gathered from all eight sources, with duplicates merged. Ordering by
        ' 区分 first is required by the column and summary-row logic below.
        SQL_Production = "SELECT 製品分類NO,区分,原単位キー From TW525_LCI_原単位項目5 " & _
                         "GROUP BY  製品分類NO,区分,原単位キー ORDER BY 区分,原単位キー"
        ' Forward-only is enough because the keys are walked once. Within each 区分 they come in key
        ' order.
        Q_Table_Recordset = New ADODB.Recordset
        Q_Table_Recordset.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        ' Horizontal sequence number. Each 区分 0 key gets its own column, starting at 1. Every 区分 1
        ' and 2 key shares the one column after the last 区分 0 key. For example, three 区分 0 keys
        ' take 1, 2 and 3, and all characterisation and inventory totals land in column 4.
        I_Haikisaisho = 1
        ' Starting at 0 makes the first row behave as if it followed a 区分 0 row. The flag reset
        ' and the T525 write therefore apply to it.
        Dim B_Kubun_Old As Short = 0

        Do Until Q_Table_Recordset.EOF

            ' The key decides which master table is read below and which TW525 and TW535 rows are
            ' summed or counted.
            CL_Name = CStr(Q_Table_Recordset.Fields(2).Value)

            ' 区分 0 is a 原単位 key, 1 a characterisation factor key and 2 an inventory key. Each
            ' reads its names from a different master table.
            If Q_Table_Recordset.Fields(1).Value = 0 Then
                ' The eleven master columns map in order onto positions 4 to 14 of Out_Data1.
                SQL_Production = "SELECT 小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考"
                SQL_Production = SQL_Production & " From TM_原単位選択 WHERE 原単位キー = '" & Replace(CL_Name, "'", "''") & "'"
                Q_Table_Recordset2 = New ADODB.Recordset
                ' The key is expected to be in TM_原単位選択, because its fields are read without an
                ' EOF check.
                Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                Out_Data1(1) = Product_Data.Gai_No
                Out_Data1(2) = CL_Name
                ' A 区分 0 key's own column number, taken before the counter is advanced at the end
                ' of the loop pass.
                Out_Data1(3) = CStr(I_Haikisaisho)
                Out_Data1(4) = Null_Check(Q_Table_Recordset2.Fields(0))
                Out_Data1(5) = Null_Check(Q_Table_Recordset2.Fields(1))
                Out_Data1(6) = Null_Check(Q_Table_Recordset2.Fields(2))
                Out_Data1(7) = Null_Check(Q_Table_Recordset2.Fields(3))
                Out_Data1(8) = Null_Check(Q_Table_Recordset2.Fields(4))
                Out_Data1(9) = Null_Check(Q_Table_Recordset2.Fields(5))
                Out_Data1(10) = Null_Check(Q_Table_Recordset2.Fields(6))
                Out_Data1(11) = Null_Check(Q_Table_Recordset2.Fields(7))
                Out_Data1(12) = Null_Check(Q_Table_Recordset2.Fields(8))
                Out_Data1(13) = Null_Check(Q_Table_Recordset2.Fields(9))
                Out_Data1(14) = Null_Check(Q_Table_Recordset2.Fields(10))
                Q_Table_Recordset2.Close()
            ElseIf Q_Table_Recordset.Fields(1).Value = 1 Then
                ' Only the two names are used from this lookup. 縦軸キー is selected but not read.
                SQL_Production = "SELECT 特性化係数名称日本語, 特性化係数名称英語, 縦軸キー From TM_特性化係数選択 WHERE 特性化係数キー = '" & Replace(CL_Name, "'", "''") & "'"
                Q_Table_Recordset2 = New ADODB.Recordset
                Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' Japanese and English names go to positions 6 and 7, the same name slots used for
                ' 原単位 rows.
                Out_Data1(6) = Null_Check(Q_Table_Recordset2.Fields(0))
                Out_Data1(7) = Null_Check(Q_Table_Recordset2.Fields(1))
                Q_Table_Recordset2.Close()
                ' Only the first 14 characters of the key are matched against TM_特性化係数名称 to find
                ' its source.
                SQL_Production = "SELECT 出典日本語 From TM_特性化係数名称 WHERE 特性化係数キー = '" & Replace(Left(CL_Name, 14), "'", "''") & "'"
                Q_Table_Recordset2 = New ADODB.Recordset
                Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' Position 9 is the source field in the T525 header, filled from the shortened-key
                ' lookup.
                Out_Data1(9) = Null_Check(Q_Table_Recordset2.Fields(0))
                Q_Table_Recordset2.Close()
                Out_Data1(1) = Product_Data.Gai_No
                Out_Data1(2) = CL_Name
                Out_Data1(3) = CStr(I_Haikisaisho)
                Out_Data1(4) = ""
                Out_Data1(5) = ""
                ' Characterisation and inventory rows are given the unit kg, and their other
                ' descriptive fields are left empty.
                Out_Data1(8) = "kg"
                Out_Data1(10) = ""
                Out_Data1(11) = ""
                Out_Data1(12) = ""
                Out_Data1(13) = ""
                Out_Data1(14) = ""
            ElseIf Q_Table_Recordset.Fields(1).Value = 2 Then
                ' The inventory master supplies the names for 区分 2 keys.
                SQL_Production = "SELECT インベントリ名称日本語, インベントリ名称英語, インベントリキー From TM_インベントリ WHERE インベントリキー = '" & Replace(CL_Name, "'", "''") & "'"
                Q_Table_Recordset2 = New ADODB.Recordset
                Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' The names fill positions 6 and 7, like the other kinds.
                Out_Data1(6) = Null_Check(Q_Table_Recordset2.Fields(0))
                Out_Data1(7) = Null_Check(Q_Table_Recordset2.Fields(1))
                Q_Table_Recordset2.Close()
                Out_Data1(1) = Product_Data.Gai_No
                Out_Data1(2) = CL_Name
                Out_Data1(3) = CStr(I_Haikisaisho)
                Out_Data1(4) = ""
                Out_Data1(5) = ""
                Out_Data1(8) = "kg"
                ' Inventory keys have no source lookup, so position 9 stays empty.
                Out_Data1(9) = ""
                Out_Data1(10) = ""
                Out_Data1(11) = ""
                Out_Data1(12) = ""
                Out_Data1(13) = ""
                Out_Data1(14) = ""
            End If

            ' Clears the six flags before each 区分 0 key and before the transition row, so flags
            ' from one key do not carry into the next written row. Once a non-zero row has been
            ' seen, the flags are no longer reset, but no further T525 row is written.
            If B_Kubun_Old = 0 Then
                ' Any flag that none of the counts below marks stays 0 in the written row.
                Out_Data1(15) = CStr(0)
                Out_Data1(16) = CStr(0)
                Out_Data1(17) = CStr(0)
                Out_Data1(18) = CStr(0)
                Out_Data1(19) = CStr(0)
                Out_Data1(20) = CStr(0)
            End If

            ' The six counts check whether any source row for this 区分 and key set that source's
            ' flag. One flagged row is enough to mark 1. The counts are not filtered by product
            ' because TW525 holds only this product's rows.
            SQL_Production = "SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND 原単位キー = '" & Replace(CL_Name, "'", "''") & "' AND 製品データフラグ = 1"
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            ' Each count is a single aggregate row, so Fields(0) is always present. Any non-zero
            ' value sets the flag to 1.
            If Q_Table_Recordset2.Fields(0).Value <> 0 Then
                Out_Data1(15) = CStr(1)
            End If
            Q_Table_Recordset2.Close()

            ' Counts site-flagged rows for this key, covering both site consumables and site
            ' emissions.
            SQL_Production = "SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND 原単位キー = '" & Replace(CL_Name, "'", "''") & "' AND サイトデータフラグ = 1"
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Q_Table_Recordset2.Fields(0).Value <> 0 Then
                Out_Data1(16) = CStr(1)
            End If
            Q_Table_Recordset2.Close()

            ' Counts logistics-flagged rows for this key.
            SQL_Production = " SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND 原単位キー = '" & Replace(CL_Name, "'", "''") & "' AND 物流データフラグ = 1"
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Q_Table_Recordset2.Fields(0).Value <> 0 Then
                Out_Data1(17) = CStr(1)
            End If
            Q_Table_Recordset2.Close()

            ' Counts use-flagged rows for this key.
            SQL_Production = " SELECT  Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND 原単位キー = '" & Replace(CL_Name, "'", "''") & "' AND 使用データフラグ = 1"
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Q_Table_Recordset2.Fields(0).Value <> 0 Then
                Out_Data1(18) = CStr(1)
            End If
            Q_Table_Recordset2.Close()

            ' Counts disposal-flagged rows for this key.
            SQL_Production = " SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND 原単位キー = '" & Replace(CL_Name, "'", "''") & "' AND 廃棄データフラグ = 1"
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Q_Table_Recordset2.Fields(0).Value <> 0 Then
                Out_Data1(19) = CStr(1)
            End If
            Q_Table_Recordset2.Close()

            ' Counts recycling-flagged rows for this key.
            SQL_Production = " SELECT Count(*) From TW525_LCI_原単位項目5 WHERE 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND 原単位キー = '" & Replace(CL_Name, "'", "''") & "' AND リサイクルデータフラグ = 1"
            Q_Table_Recordset2 = New ADODB.Recordset
            Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            If Q_Table_Recordset2.Fields(0).Value <> 0 Then
                Out_Data1(20) = CStr(1)
            End If
            Q_Table_Recordset2.Close()

            ' Only the first non-zero row gets here. It is turned into one summary T525 row with
            ' an empty key, the name 実測値 and unit kg, at the shared column after the 区分 0 keys.
            ' Its six flags come from that first non-zero key alone.
            If B_Kubun_Old = 0 And Q_Table_Recordset.Fields(1).Value <> 0 Then
                Out_Data1(1) = Product_Data.Gai_No
                Out_Data1(2) = ""
                Out_Data1(3) = CStr(I_Haikisaisho)
                Out_Data1(4) = ""
                Out_Data1(5) = ""
                ' The summary row takes 実測値 as its Japanese name. This overwrites the name just
                ' read for the first non-zero key.
                Out_Data1(6) = "実測値"
                Out_Data1(7) = ""
                Out_Data1(8) = "kg"
                Out_Data1(9) = ""
                Out_Data1(10) = ""
                Out_Data1(11) = ""
                Out_Data1(12) = ""
                Out_Data1(13) = ""
                Out_Data1(14) = ""
            End If

            ' T525 rows are written only for 区分 0 keys and for the single transition row. Later 区分
            ' 1 and 2 keys add values to T535 but add no T525 row.
            If B_Kubun_Old = 0 Then
                ' In this method the first argument matches the target table: 1 for T525, 2 for
                ' T535, 3 for T545 and 4 for T555.
                Call 計算Table_LCI.T5XX_Table_Insert(1, "T525_LCI_原単位項目5", Out_Data1)
            End If

            If Q_Table_Recordset.Fields(1).Value = 0 Then
                ' The scratch table is emptied for each 区分 0 key, so it holds only that key's unit
                ' values when joined below.
                Call Table計算.Table_Data_Delete("TW525_535_LCI_縦軸シーケンスNO5")

                ' Copies each unit value of this 原単位 together with a derived inventory key into
                ' the scratch table.
                SQL_Production = "INSERT INTO TW525_535_LCI_縦軸シーケンスNO5 (値,インベントリキー,原単位キー)"
                ' Builds the join key as 縦軸キー, a hyphen and the 縦軸シーケンスNO padded to four digits.
                ' For example, sequence 7 becomes "-0007" after the 縦軸キー. It must match
                ' TM_インベントリ.インベントリキー for the left join to find the value.
                SQL_Production = SQL_Production & " SELECT 値, [TM_原単位].[縦軸キー] & '-' & Format([TM_原単位].[縦軸シーケンスNO],'0000') AS 式1, 原単位キー"
                SQL_Production = SQL_Production & " From TM_原単位"
                SQL_Production = SQL_Production & " WHERE 原単位キー = '" & Replace(CL_Name, "'", "''") & "'"
                ' The scratch table now holds one row per TM_原単位 entry for this key.
                EcoMDB.Conect.Execute(SQL_Production)

                ' The query starts from TM_インベントリ and left-joins the scratch table. Every
                ' inventory row that passes the filter appears, with a Null value where the 原単位
                ' has none.
                SQL_Production = " SELECT TW525_535_LCI_縦軸シーケンスNO5.値"
                SQL_Production = SQL_Production & " FROM TM_インベントリ LEFT JOIN TW525_535_LCI_縦軸シーケンスNO5 ON TM_インベントリ.インベントリキー = TW525_535_LCI_縦軸シーケンスNO5.インベントリキー"
                ' Inventory rows flagged 1 for recycling and reuse are left out. 区分 0 inventory
                ' rows are always kept, and 区分 above 0 rows are kept only if a sheet of this
                ' product uses that key with 区分 above 0.
                SQL_Production = SQL_Production & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 "
                SQL_Production = SQL_Production & "AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbNewLine
                SQL_Production = SQL_Production & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                SQL_Production = SQL_Production & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                SQL_Production = SQL_Production & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                SQL_Production = SQL_Production & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                SQL_Production = SQL_Production & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                SQL_Production = SQL_Production & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                SQL_Production = SQL_Production & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                SQL_Production = SQL_Production & ")))" & vbNewLine
                ' Rows come in コード1, コード2, コード3 and シーケンスNO order, and this order defines the
                ' vertical numbers.
                SQL_Production = SQL_Production & " ORDER BY TM_インベントリ.コード1, TM_インベントリ.コード2, TM_インベントリ.コード3, TM_インベントリ.シーケンスNO"
                Q_Table_Recordset2 = New ADODB.Recordset
                Q_Table_Recordset2.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' Out_Data2 goes to T535 as product, 区分, vertical number, horizontal number and
                ' value. Out_Data3 goes to T545 as product, vertical number, horizontal number and
                ' unit value. Out_Data4 goes to T555 as product, 区分, horizontal number and input
                ' total.
                Soujiku_No = 1
                ' Product and 区分 stay fixed for every cell of this key. Only the vertical and
                ' horizontal numbers and the value change per cell.
                Out_Data2(1) = Product_Data.Gai_No
                Out_Data2(2) = CStr(Q_Table_Recordset.Fields(1).Value)
                ' Position 6 is cleared before the cell loop and again for every cell.
                Out_Data2(6) = ""

                Out_Data3(1) = Product_Data.Gai_No
                Out_Data4(1) = Product_Data.Gai_No
                ' These values are set here and set again before the T555 insert after the loop.
                Out_Data4(2) = CStr(Q_Table_Recordset.Fields(1).Value)

                ' Not filtered by product either. TW535 was emptied at the start and filled only
                ' for Product_Data.Gai_No.
                SQL_Production = "SELECT Sum(値) From TW535_LCI_値5 WHERE 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND キー = '" & Replace(CL_Name, "'", "''") & "'"
                ' Sums all TW535 amounts for this 区分 0 key, including negated 控除 amounts.
                Q_Table_Recordset3 = New ADODB.Recordset
                Q_Table_Recordset3.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' Each insert into TW525 earlier in this method is paired with a TW535 insert of
                ' the same 区分 and key, so this Sum finds at least one row. The total is the key's
                ' amount added up over all sheets and data kinds.
                Out_Data_Total = CDbl(Q_Table_Recordset3.Fields(0).Value)
                ' The total stays in Out_Data_Total for the whole cell loop and is then written to
                ' T555.
                Q_Table_Recordset3.Close()

                ' Walks the full filtered inventory list in インベントリキー order. The left join yields
                ' an empty value where this 原単位 has no entry for an inventory.
                Do Until Q_Table_Recordset2.EOF
                    ' The Null check comes first, so an inventory row with no unit value is
                    ' skipped before any numeric comparison.
                    If Null_Check(Q_Table_Recordset2.Fields(0)) <> "" Then
                        ' A zero unit value is skipped too. Neither T535 nor T545 gets a cell for
                        ' it.
                        If Q_Table_Recordset2.Fields(0).Value <> 0 Then
                            ' The T545 cell carries the raw unit value at the same vertical and
                            ' horizontal numbers as the T535 cell.
                            Out_Data3(2) = CStr(Soujiku_No)
                            Out_Data3(3) = CStr(I_Haikisaisho)
                            Out_Data3(4) = CStr(Q_Table_Recordset2.Fields(0).Value)
                            Out_Data2(3) = CStr(Soujiku_No)
                            Out_Data2(4) = CStr(I_Haikisaisho)
                            ' Value cell = total input × unit value. For example, 2.5 kg of input
                            ' with a unit value of 0.4 gives 1. Str always writes a period as the
                            ' decimal mark, and Trim drops the leading space it adds to positive
                            ' numbers.
                            Out_Data2(5) = Trim(Str(Out_Data_Total * Q_Table_Recordset2.Fields(0).Value))
                            Out_Data2(6) = ""
                            ' Products of zero are not stored. The matching T545 unit-value cell
                            ' is skipped with it, so T535 and T545 hold the same cells for 区分 0.
                            If Out_Data2(5) <> 0 Then
                                ' Both inserts happen together, so every stored T535 cell of a 区分
                                ' 0 key has a T545 twin.
                                Call 計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", Out_Data2)
                                Call 計算Table_LCI.T5XX_Table_Insert(3, "T545_LCI_原単位値5", Out_Data3)
                            End If
                        End If
                    End If
                    ' The vertical number advances for every inventory row, including empty and
                    ' zero values. A cell's vertical number is therefore its position in the
                    ' filtered inventory list, not a count of stored values.
                    Soujiku_No = Soujiku_No + 1

                    ' Advances to the next inventory row. The vertical number has already been
                    ' raised for it.
                    Q_Table_Recordset2.MoveNext()
                Loop
                ' Closed before T555 is written, so the inner variable is free for the next key.
                Q_Table_Recordset2.Close()

                ' One input-total row is written per 区分 0 key, at that key's column, even when
                ' none of its cells was stored.
                Out_Data4(1) = Product_Data.Gai_No
                Out_Data4(2) = CStr(Q_Table_Recordset.Fields(1).Value)
                Out_Data4(3) = CStr(I_Haikisaisho)
                Out_Data4(4) = CStr(Out_Data_Total)
                ' Writes the input total for this key to T555.
                Call 計算Table_LCI.T5XX_Table_Insert(4, "T555_入力値5", Out_Data4)
            Else
                ' Only 区分 1 and 2 reach this branch. 1 looks up characterisation factors, and any
                ' other value uses the inventory list.
                If Q_Table_Recordset.Fields(1).Value = 1 Then
                    ' For 区分 1 the vertical number is the key's position among all
                    ' characterisation factors in code order. If no row matches, the number ends
                    ' at the row count plus one.
                    SQL_Production = "SELECT 特性化係数キー, シーケンスNO From TM_特性化係数 ORDER BY コード1, コード2, コード3, シーケンスNO"
                    Q_Table_Recordset3 = New ADODB.Recordset
                    Q_Table_Recordset3.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                    ' Counting starts at 1, so the first master row is vertical number 1.
                    Soujiku_No = 1
                    Do Until Q_Table_Recordset3.EOF
                        ' Characterisation keys are stored as 特性化係数キー, a hyphen and the sequence
                        ' number padded to four digits. The comparison rebuilds that form from
                        ' each row.
                        If CL_Name = Q_Table_Recordset3.Fields(0).Value & "-" & Format(Q_Table_Recordset3.Fields(1).Value, "0000") Then
                            ' Leaving the loop at the match keeps Soujiku_No equal to that row's
                            ' position.
                            Exit Do
                        Else
                            Soujiku_No = Soujiku_No + 1
                        End If
                        Q_Table_Recordset3.MoveNext()
                    Loop
                    ' Soujiku_No now holds the matched position, or the row count plus one.
                    Q_Table_Recordset3.Close()
                Else
                    ' For 区分 2 the vertical number is the key's position in the filtered inventory
                    ' list, ordered by the code columns rather than by key. If the key is not in
                    ' the list, the number ends one past the last row.
                    SQL_Production = "SELECT インベントリキー FROM TM_インベントリ " & vbNewLine
                    ' This filter and ordering are the same as in the 区分 0 cell query. A 区分 2 key
                    ' therefore gets the vertical number of its row in the filtered inventory list
                    ' the 区分 0 cells are placed against.
                    SQL_Production = SQL_Production & " WHERE TM_インベントリ.リサイクルリユースフラグ <> 1 " & vbNewLine
                    SQL_Production = SQL_Production & " AND (TM_インベントリ.区分=0 OR (TM_インベントリ.区分>0 " & vbNewLine
                    SQL_Production = SQL_Production & " AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                    SQL_Production = SQL_Production & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                    SQL_Production = SQL_Production & " OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                    SQL_Production = SQL_Production & " OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                    SQL_Production = SQL_Production & " OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                    SQL_Production = SQL_Production & " OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                    SQL_Production = SQL_Production & " OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & Product_Data.Gai_No & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbNewLine
                    SQL_Production = SQL_Production & " )))" & vbNewLine
                    SQL_Production = SQL_Production & " ORDER BY コード1, コード2, コード3, シーケンスNO"
                    Q_Table_Recordset3 = New ADODB.Recordset
                    Q_Table_Recordset3.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                    ' Counting starts at 1 to match the numbering used for 区分 0 cells.
                    Soujiku_No = 1
                    Do Until Q_Table_Recordset3.EOF
                        If CL_Name = Q_Table_Recordset3.Fields(0).Value Then
                            Exit Do
                        Else
                            Soujiku_No = Soujiku_No + 1
                        End If
                        Q_Table_Recordset3.MoveNext()
                    Loop
                    Q_Table_Recordset3.Close()
                End If
                ' The same Sum over TW535 as for 区分 0. It nets every source and data kind for this
                ' key.
                SQL_Production = "SELECT Sum(値) From TW535_LCI_値5 WHERE 区分 = " & Q_Table_Recordset.Fields(1).Value & " AND キー = '" & Replace(CL_Name, "'", "''") & "'"
                Q_Table_Recordset3 = New ADODB.Recordset
                Q_Table_Recordset3.Open(SQL_Production, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
                ' This total becomes the cell value itself.
                Out_Data_Total = CDbl(Q_Table_Recordset3.Fields(0).Value)
                Q_Table_Recordset3.Close()

                Out_Data2(1) = Product_Data.Gai_No
                Out_Data2(2) = CStr(Q_Table_Recordset.Fields(1).Value)
                ' The position found above becomes the vertical number. The shared summary column
                ' becomes the horizontal number.
                Out_Data2(3) = CStr(Soujiku_No)
                Out_Data2(4) = CStr(I_Haikisaisho)
                ' For 区分 1 and 2 the plain total is written, with no unit value applied. Unlike
                ' the 区分 0 cells, it is written even when it is zero.
                Out_Data2(5) = CStr(Out_Data_Total)
                Out_Data2(6) = ""
                ' Each 区分 1 or 2 key adds exactly one T535 cell and no T545 or T555 row.
                Call 計算Table_LCI.T5XX_Table_Insert(2, "T535_LCI_値5", Out_Data2)
            End If

            ' Only 区分 0 keys advance the column. This keeps every later non-zero row on the column
            ' reserved for the summary row.
            If Q_Table_Recordset.Fields(1).Value = 0 Then
                ' After three 区分 0 keys the counter stands at 4, and every later non-zero key uses
                ' 4 as its column.
                I_Haikisaisho = I_Haikisaisho + 1
            End If
            ' Must be set after the T525 decision above. Otherwise the transition row would see
            ' its own 区分 and skip the summary row.
            B_Kubun_Old = CShort(Q_Table_Recordset.Fields(1).Value)

            ' Moves to the next key. Keys come sorted by 区分, so all 区分 0 keys are handled before
            ' any 区分 1 or 2 key.
            Q_Table_Recordset.MoveNext()
        Loop
        ' All four output tables are now filled, and the file writes below read only from them.
        Q_Table_Recordset.Close()

        ' The 20 header names follow the positions 1 to 20 of Out_Data1.
        CC_Comment = "製品分類NO,原単位キー,シーケンスNO,小分類1,小分類2,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品データフラグ,サイトデータフラグ,物流データフラグ,使用データフラグ,廃棄データフラグ,リサイクルデータフラグ"
        ' Writes T525 with this header and a tab separator, passing T525 as its name and シーケンスNO
        ' as the last argument.
        Call Table計算.File_Output("T525_LCI_原単位項目5", CC_Comment, vbTab, "T525", "シーケンスNO")

        ' The header follows the order of Out_Data2. The vertical number is the inventory or
        ' factor position, and the horizontal number is the key's column.
        CC_Comment = "製品分類NO,区分,縦シーケンスNO,横シーケンスNO,値"
        ' T535 is passed horizontal then vertical numbers as its last argument. It holds both the
        ' 区分 0 cells and the summary column cells.
        Call Table計算.File_Output("T535_LCI_値5", CC_Comment, vbTab, "T535", "横シーケンスNO,縦シーケンスNO")

        ' The header follows the order of Out_Data3. It is written only for non-zero 区分 0 cells.
        CC_Comment = "製品分類NO,縦シーケンスNO,横シーケンスNO,原単位値"
        ' T545 holds only unit values, at the same vertical and horizontal numbers as the stored
        ' 区分 0 cells in T535.
        Call Table計算.File_Output("T545_LCI_原単位値5", CC_Comment, vbTab, "T545", "横シーケンスNO,縦シーケンスNO")

        ' The header follows the order of Out_Data4, with one row per 区分 0 key.
        CC_Comment = "製品分類NO,区分,横シーケンスNO,値"
        ' T555 is passed only the horizontal number, since it has one row per 区分 0 key.
        Call Table計算.File_Output("T555_入力値5", CC_Comment, vbTab, "T555", "横シーケンスNO")

    End Sub

End Class
