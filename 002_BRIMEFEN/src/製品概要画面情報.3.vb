' Database routines for the product overview screen: reading the largest value of a column,
' stamping the PC name and update time on matching rows, copying a sheet's detail rows under a new
' sheet number, and deleting a sheet with its detail rows for each sheet kind. Every statement
' runs on the shared connection EcoMDB.Conect, and statements with "?" placeholders go through
' ExecuteWithParameters. Copies use INSERT ... SELECT, so rows move inside the database and never
' pass through the program. Each public routine except G_Update_Date_Up catches any exception,
' shows it through EMsg.Eco_MsgBox_Cri and calls Application.Exit rather than handing an error
' code back.
Option Strict Off
Option Explicit On

Partial Public Class 製品概要画面情報


    ''' <summary>
    ''' Returns the largest value of column WColumn in table WTblName, or -1 when MAX yields NULL,
    ''' which happens when the table has no rows or the column holds only nulls. For values 3, 7 and
    ''' 5 the result is 7. If an exception is caught, the function falls through with its default
    ''' result of 0.
    ''' </summary>
    Public Function F08_SSNo_Rtn(ByRef WTblName As String, ByRef WColumn As String) As Integer
        Try
            Dim WSTSQL As String

            ' Table and column names cannot be bound as ADO parameters, so they are concatenated
            ' into the SQL as given and must be valid identifiers.
            WSTSQL = "SELECT MAX(" & WColumn & ") "
            WSTSQL = WSTSQL & "FROM " & WTblName
            Dim WDYTB As ADODB.Recordset = New ADODB.Recordset

            ' An aggregate query without GROUP BY returns exactly one row, so Fields(0) can be
            ' read without first checking for EOF.
            WDYTB.Open(WSTSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If IsDBNull(WDYTB.Fields(0).Value) Then
                F08_SSNo_Rtn = -1
            Else
                ' With Option Strict Off the field value is converted to Integer implicitly. A
                ' value that is not numeric or is outside the Integer range throws and is handled
                ' by the Catch below.
                F08_SSNo_Rtn = WDYTB.Fields(0).Value
            End If
            WDYTB.Close()

        Catch Oraex As System.Data.DBConcurrencyException
            ' This clause and the general one below do the same thing: show the full exception
            ' text, then ask the application to shut down.
            Dim sysmsg As String = Oraex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()

        Catch ex As Exception
            Dim sysmsg As String = ex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()
            ' Application.Exit only asks the message loops to close and then returns, so execution
            ' continues here and Exit Function leaves with the default result.
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Binds each value as an unnamed input text parameter, in argument order. Text commands match
    ''' "?" placeholders by position, so callers must pass values in the order the placeholders
    ''' appear in the SQL. Errors are not caught here and reach the caller's handler.
    ''' </summary>
    Private Sub ExecuteWithParameters(ByVal sql As String, ByVal ParamArray values() As String)
        Dim cmd As ADODB.Command = New ADODB.Command
        cmd.ActiveConnection = EcoMDB.Conect
        cmd.CommandText = sql
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        For Each value As String In values
            ' The declared size is the string length, with a minimum of 1 so that an empty or
            ' Nothing value still gets a positive size. "ABC" gets size 3, and "" gets size 1.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(value), 1), value))
        Next
        cmd.Execute()
    End Sub

    ''' <summary>
    ''' Sets PC名 and 更新日時 on rows of Tbl_Name that match the product class number, the 部組NO and the
    ''' sheet-number field named by Sheet_Name_Name. The function never assigns its result, so it
    ''' always returns 0.
    ''' </summary>
    Public Function G_Update_Date_Up(ByRef Tbl_Name As String, ByRef Sheet_Name_Name As String, ByRef Sheet_Name As String, ByRef Seihin_NO As Short, ByRef BukumiNo As String) As Integer
        ' Any failure, such as a bad table or field name, is skipped silently. The caller gets no
        ' signal that the update did not happen.
        On Error Resume Next
        Dim WSql As String

        '---<< 用語 >>---------------------------------------------
        'Tbl_Name = 更新テーブル名称
        'Sheet_Name_Name = シートNoフィールド名
        'Sheet_Name = シートNo(部品用 = Buhin_Sheet_Name   - サイト用 = Site_Sheet_Name)
        '----------------------------------------------------------

        '2004/07/31 -->
        WSql = "UPDATE "
        WSql = WSql & Tbl_Name & " SET "
        WSql = WSql & " PC名 = '" & Publication.GetComputerName() & "',"
        ' InvariantInfo keeps the "/" and ":" in the pattern literal and HH gives a 24-hour clock,
        ' so the stored text has the same shape whatever the machine's regional settings.
        WSql = WSql & " 更新日時 = '" & Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "'"
        WSql = WSql & " WHERE "
        ' The Short is written as a literal: a value of 12 produces "製品分類NO = 12".
        WSql = WSql & " 製品分類NO = " & CStr(Seihin_NO) & " And "
        WSql = WSql & " 部組NO = ? And "
        ' The field name cannot be a parameter, so it is concatenated. Only its value is bound.
        WSql = WSql & Sheet_Name_Name & " = ?"

        ' BukumiNo fills the first "?" (部組NO) and Sheet_Name fills the second, so the argument
        ' order must match the placeholder order above.
        ExecuteWithParameters(WSql, BukumiNo, Sheet_Name)
        '2004/07/31 <--

        '---------------------------------------------------------
        '   処 理 終 了
        '---------------------------------------------------------
    End Function
    ''' <summary>
    ''' Copies every detail row of sheet CopySheetNo under NewSheetNo. SW picks the sheet kind: 1
    ''' copies five product-sheet tables, 2 copies five site-sheet tables, and 3 to 6 copy one data
    ''' table each. Any other SW does nothing. Header tables are not copied here. Each statement
    ''' runs on its own, so a failure partway leaves the earlier tables already copied before the
    ''' application exits. The result is never assigned and is 0.
    ''' </summary>
    Public Function F08_TData_Copy(ByRef CopySheetNo As Integer,
                                   ByRef SW As Short, ByRef NewSheetNo As Integer) As Integer
        Try
            Dim SiqlSTR As String
            Select Case SW
                Case 1 'コピー元の構成部品を登録(TT_製品用シート_構成部品)
                    SiqlSTR = "INSERT INTO TT_製品用シート_構成部品 ( 製品分類NO, 製品用シート名称NO, 行番号, ユニット名称, 部品名称, 部品形態NO, 材質, 質量, 代表加工形態キー, 組立形態キー ) "
                    ' NewSheetNo is spliced in as a constant column named 式1. INSERT ... SELECT
                    ' maps columns by position, so the alias name does not matter. Every other
                    ' column, including 製品分類NO, is copied unchanged. With CopySheetNo 4 and
                    ' NewSheetNo 9, each row for sheet 4 gets a twin for sheet 9.
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, 行番号, ユニット名称, 部品名称, 部品形態NO, 材質, 質量, 代表加工形態キー, 組立形態キー "
                    SiqlSTR = SiqlSTR & "FROM TT_製品用シート_構成部品 "
                    ' The filter uses only the sheet number, so rows with that sheet number are
                    ' copied for every product class.
                    SiqlSTR = SiqlSTR & "WHERE 製品用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                    SiqlSTR = "INSERT INTO TT_製品用シート_製品DS項目 ( 製品分類NO, 製品用シート名称NO, シーケンスNO, 製品DS項目日本語, 製品DS項目英語, 区分, 製品DS項目キー ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, シーケンスNO, 製品DS項目日本語, 製品DS項目英語, 区分, 製品DS項目キー "
                    SiqlSTR = SiqlSTR & "FROM TT_製品用シート_製品DS項目 "
                    SiqlSTR = SiqlSTR & "WHERE 製品用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                    ' 構成部品NO and 製品DS項目NO are copied as they are and are not remapped for the new
                    ' sheet.
                    SiqlSTR = "INSERT INTO TT_製品用シート_重量 ( 製品分類NO, 製品用シート名称NO, 構成部品NO, 製品DS項目NO, 重量 ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, 構成部品NO, 製品DS項目NO, 重量 "
                    SiqlSTR = SiqlSTR & "FROM TT_製品用シート_重量 "
                    SiqlSTR = SiqlSTR & "WHERE 製品用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                    SiqlSTR = "INSERT INTO TT_製品用シート_加工項目 ( 製品分類NO, 製品用シート名称NO, シーケンスNO, 代表加工形態キー ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, シーケンスNO, 代表加工形態キー "
                    SiqlSTR = SiqlSTR & "FROM TT_製品用シート_加工項目 "
                    SiqlSTR = SiqlSTR & "WHERE 製品用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                    SiqlSTR = "INSERT INTO TT_製品用シート_組立項目 ( 製品分類NO, 製品用シート名称NO, シーケンスNO, 組立形態キー ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, シーケンスNO, 組立形態キー "
                    SiqlSTR = SiqlSTR & "FROM TT_製品用シート_組立項目 "
                    SiqlSTR = SiqlSTR & "WHERE 製品用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                ' The site-sheet copy covers the same five tables that サイト用シート削除 deletes,
                ' including the two TM_ tables.
                Case 2 'コピー元のサイト用シートを登録(TT_サイト用シート_サイト消耗品)

                    SiqlSTR = "INSERT INTO TT_サイト用シート_サイト消耗品 ( 製品分類NO, サイト用シート名称NO, 行番号, サイト消耗品分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法 ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, 行番号, サイト消耗品分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法 "
                    SiqlSTR = SiqlSTR & "FROM TT_サイト用シート_サイト消耗品 "
                    SiqlSTR = SiqlSTR & "WHERE サイト用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                    SiqlSTR = "INSERT INTO TT_サイト用シート_サイト排出物 ( 製品分類NO, サイト用シート名称NO, 行番号, サイト排出物分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法 ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, 行番号, サイト排出物分類NO, 区分, 名称項目キー, 量, 期間月, 月, 台, 配分選択NO, 補足説明, 配分方法 "
                    SiqlSTR = SiqlSTR & "FROM TT_サイト用シート_サイト排出物 "
                    SiqlSTR = SiqlSTR & "WHERE サイト用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                    SiqlSTR = "INSERT INTO TT_サイト用シート_同一サイト ( 製品分類NO, サイト用シート名称NO, 行番号, 列番号, 値 ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, 行番号, 列番号, 値 "
                    SiqlSTR = SiqlSTR & "FROM TT_サイト用シート_同一サイト "
                    SiqlSTR = SiqlSTR & "WHERE サイト用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                    SiqlSTR = "INSERT INTO TM_サイト用シート_製品名(製品分類NO,サイト用シート名称NO,列番号,製品名,配分根拠) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO," & NewSheetNo & " AS 式1,列番号,製品名,配分根拠 "
                    SiqlSTR = SiqlSTR & "FROM TM_サイト用シート_製品名 "
                    SiqlSTR = SiqlSTR & "WHERE サイト用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                    SiqlSTR = "INSERT INTO TM_サイト用シート_配分項目(製品分類NO,サイト用シート名称NO,行番号,配分項目NO) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO," & NewSheetNo & " AS 式1,行番号,配分項目NO "
                    SiqlSTR = SiqlSTR & "FROM TM_サイト用シート_配分項目 "
                    SiqlSTR = SiqlSTR & "WHERE サイト用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                ' Cases 3 to 6 each copy one table. The filter column changes with the sheet kind
                ' (物流, 使用, 廃棄, リサイクル), so each statement must keep its own column name.
                Case 3 'コピー元の物流シートを登録(TT_物流シート_物流データ)

                    SiqlSTR = "INSERT INTO TT_物流シート_物流データ ( 製品分類NO, 物流シート名称NO, グループコード, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, グループコード, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 "
                    SiqlSTR = SiqlSTR & "FROM TT_物流シート_物流データ "
                    SiqlSTR = SiqlSTR & "WHERE 物流シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                Case 4 'コピー元の使用シートを登録(TT_使用シート_使用データ)

                    SiqlSTR = "INSERT INTO TT_使用シート_使用データ ( 製品分類NO, 使用シート名称NO, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 "
                    SiqlSTR = SiqlSTR & "FROM TT_使用シート_使用データ "
                    SiqlSTR = SiqlSTR & "WHERE 使用シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                Case 5 'コピー元の廃棄シートを登録(TT_廃棄シート_廃棄データ)

                    SiqlSTR = "INSERT INTO TT_廃棄シート_廃棄データ ( 製品分類NO, 廃棄シート名称NO, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 "
                    SiqlSTR = SiqlSTR & "FROM TT_廃棄シート_廃棄データ "
                    SiqlSTR = SiqlSTR & "WHERE 廃棄シート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

                ' A SW value above 6 matches no case and leaves the database unchanged.
                Case 6 'コピー元のリサイクルシートを登録(TT_リサイクルシート_リサイクルデータ)
                    SiqlSTR = "INSERT INTO TT_リサイクルシート_リサイクルデータ ( 製品分類NO, リサイクルシート名称NO, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 ) "
                    SiqlSTR = SiqlSTR & "SELECT 製品分類NO, " & NewSheetNo & " AS 式1, 行番号, データ区分NO, 大項目, 中項目, 区分, 名称項目キー, 量, 個別説明 "
                    SiqlSTR = SiqlSTR & "FROM TT_リサイクルシート_リサイクルデータ "
                    SiqlSTR = SiqlSTR & "WHERE リサイクルシート名称NO=" & CopySheetNo
                    Call EcoMDB.Conect.Execute(SiqlSTR)

            End Select

        Catch Oraex As System.Data.DBConcurrencyException
            Dim sysmsg As String = Oraex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()

        Catch ex As Exception
            Dim sysmsg As String = ex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()
            Exit Function
        End Try
    End Function

    '************************
    '****  ファイル削除  ****
    '************************
    Function 製品用シート削除(ByVal 製品分類NO As String, ByVal 製品用シート名称NO As String) As Integer

        ' Deletes the header row from TT_製品用シート and rows from the five detail tables that
        ' F08_TData_Copy case 1 fills. Each row must match both the class number and the sheet
        ' number. Both values are bound as text parameters in that order.
        Dim cSiqlSTR As String

        Try
            ' The wait cursor is set back to the default only on the success path. After an error
            ' the application is shutting down.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_製品用シート"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 製品分類NO = ? AND "
            cSiqlSTR = cSiqlSTR & " 製品用シート名称NO = ?"
            ' The header row goes first. Statements are not grouped in a transaction, so a later
            ' failure leaves the header removed and some detail rows still in place.
            Call ExecuteWithParameters(cSiqlSTR, 製品分類NO, 製品用シート名称NO)

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_製品用シート_構成部品"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 製品分類NO = ? AND "
            cSiqlSTR = cSiqlSTR & " 製品用シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 製品分類NO, 製品用シート名称NO)

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_製品用シート_製品DS項目"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 製品分類NO = ? AND "
            cSiqlSTR = cSiqlSTR & " 製品用シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 製品分類NO, 製品用シート名称NO)

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_製品用シート_重量"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 製品分類NO = ? AND "
            cSiqlSTR = cSiqlSTR & " 製品用シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 製品分類NO, 製品用シート名称NO)

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_製品用シート_加工項目"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 製品分類NO = ? AND "
            cSiqlSTR = cSiqlSTR & " 製品用シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 製品分類NO, 製品用シート名称NO)

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_製品用シート_組立項目"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 製品分類NO = ? AND "
            cSiqlSTR = cSiqlSTR & " 製品用シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 製品分類NO, 製品用シート名称NO)

            ' Reached only after all six deletes succeed.
            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch Oraex As System.Data.DBConcurrencyException
            Dim sysmsg As String = Oraex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()

        Catch ex As Exception
            Dim sysmsg As String = ex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()
            Exit Function
        End Try

        製品用シート削除 = 0
    End Function

    ''' <summary>
    ''' Unlike the product-sheet delete, this matches on the sheet number alone, so rows with that
    ''' number are removed for every product class. It clears the header table and the five tables
    ''' copied by F08_TData_Copy case 2.
    ''' </summary>
    Function サイト用シート削除(ByVal サイト用シート名称NO As String) As Integer
        Try
            Call ExecuteWithParameters("DELETE FROM TT_サイト用シート WHERE サイト用シート名称NO=?", サイト用シート名称NO)
            Call ExecuteWithParameters("DELETE FROM TT_サイト用シート_サイト消耗品 WHERE サイト用シート名称NO=?", サイト用シート名称NO)
            Call ExecuteWithParameters("DELETE FROM TT_サイト用シート_サイト排出物 WHERE サイト用シート名称NO=?", サイト用シート名称NO)
            Call ExecuteWithParameters("DELETE FROM TT_サイト用シート_同一サイト WHERE サイト用シート名称NO=?", サイト用シート名称NO)
            Call ExecuteWithParameters("DELETE FROM TM_サイト用シート_製品名 WHERE サイト用シート名称NO=?", サイト用シート名称NO)
            Call ExecuteWithParameters("DELETE FROM TM_サイト用シート_配分項目 WHERE サイト用シート名称NO=?", サイト用シート名称NO)
        Catch Oraex As System.Data.DBConcurrencyException
            Dim sysmsg As String = Oraex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()

        Catch ex As Exception
            Dim sysmsg As String = ex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()
            Exit Function
        End Try
        ' A caught error also ends with the default 0 through Exit Function, so the result does
        ' not tell success from failure.
        Return 0
    End Function

    ''' <summary>
    ''' Deletes the logistics sheet header row and its data rows that match the given sheet number,
    ''' passed as a text parameter.
    ''' </summary>
    Function 物流シート削除(ByVal 物流シート名称NO As String) As Integer
        Dim cSiqlSTR As String

        Try

            ' The header is deleted before the data rows. If the second statement fails, the
            ' header is already gone when the application exits.
            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_物流シート"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 物流シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 物流シート名称NO)

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_物流シート_物流データ"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 物流シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 物流シート名称NO)

        Catch Oraex As System.Data.DBConcurrencyException
            Dim sysmsg As String = Oraex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()

        Catch ex As Exception
            Dim sysmsg As String = ex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()
            Exit Function
        End Try

        物流シート削除 = 0
    End Function

    '使用シートの削除
    Function 使用シート削除(ByVal 使用シート名称NO As String) As Integer
        ' Deletes the use-sheet header row and the rows of TT_使用シート_使用データ that match the sheet
        ' number, the table copied by F08_TData_Copy case 4.
        Dim cSiqlSTR As String

        Try

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_使用シート"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 使用シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 使用シート名称NO)

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_使用シート_使用データ"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 使用シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 使用シート名称NO)

        Catch Oraex As System.Data.DBConcurrencyException
            Dim sysmsg As String = Oraex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()

        Catch ex As Exception
            Dim sysmsg As String = ex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()
            Exit Function
        End Try

        使用シート削除 = 0
    End Function
    '廃棄シートの削除
    Function 廃棄シート削除(ByVal 廃棄シート名称NO As String) As Integer
        ' Deletes the disposal-sheet header row and its rows in TT_廃棄シート_廃棄データ, the table copied
        ' by F08_TData_Copy case 5.
        Dim cSiqlSTR As String

        Try

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_廃棄シート"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 廃棄シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 廃棄シート名称NO)

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_廃棄シート_廃棄データ"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " 廃棄シート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, 廃棄シート名称NO)

        Catch Oraex As System.Data.DBConcurrencyException
            Dim sysmsg As String = Oraex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()

        Catch ex As Exception
            Dim sysmsg As String = ex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()
            Exit Function
        End Try

        廃棄シート削除 = 0
    End Function

    Function リサイクルシート削除(ByVal リサイクルシート名称NO As String) As Integer
        ' Deletes the recycle-sheet header row and its rows in TT_リサイクルシート_リサイクルデータ, the table
        ' copied by F08_TData_Copy case 6.
        Dim cSiqlSTR As String

        Try

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_リサイクルシート"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " リサイクルシート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, リサイクルシート名称NO)

            cSiqlSTR = "DELETE *"
            cSiqlSTR = cSiqlSTR & " FROM TT_リサイクルシート_リサイクルデータ"
            cSiqlSTR = cSiqlSTR & " WHERE"
            cSiqlSTR = cSiqlSTR & " リサイクルシート名称NO = ?"
            Call ExecuteWithParameters(cSiqlSTR, リサイクルシート名称NO)

        Catch Oraex As System.Data.DBConcurrencyException
            Dim sysmsg As String = Oraex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()

        Catch ex As Exception
            Dim sysmsg As String = ex.ToString
            Call EMsg.Eco_MsgBox_Cri(sysmsg)
            Application.Exit()
            ' As with the other delete routines, the result is 0 whether or not an error was
            ' caught.
            Exit Function
        End Try

        リサイクルシート削除 = 0
    End Function

End Class
