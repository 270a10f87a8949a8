' Builds SQL text from form values and runs it on EcoMDB.Conect to save and read a stage summary
' record and usage sheets with their row data, keyed by product classification number and sheet
' number. Write methods read the text boxes, combo boxes and grid F06_Grid_list of the form p,
' putting quoted text through _Q and appending _Y, _I and numeric values without quotes. Deleting
' a sheet's data rows and inserting the grid rows both key on 使用シート名称NO, so a caller that deletes
' before inserting replaces the rows instead of adding duplicates. Search methods return open
' keyset recordsets for the caller to read and close.
Option Strict Off
Option Explicit On 
Public Class C03_ステージ用_使用
    Inherits C03_内訳データ入力共通

    ''' <summary>
    ''' Uses INSERT ... SELECT with literal values in place of VALUES. CShort means Gai_No must fit
    ''' in -32768 to 32767, or an OverflowException is thrown before any SQL runs. c_T_flg is
    ''' appended raw as the last selected value, so it must already be valid SQL literal text; an
    ''' empty string leaves a trailing comma and the statement fails.
    ''' </summary>
    Public Function TT_ステージ用内訳概要追加(ByRef p As F03_ステージ_使用, ByRef c_T_flg As String)
        Dim SQLSTR1 As String

        'INSERT文定義()
        SQLSTR1 = "INSERT INTO TT_ステージ用内訳概要" _
                 & " ( 製品分類NO, 実施者名, 記入完了日, 報告場所名, 調査期間, 開始月, 終了月,中間保存フラグ )"
        '19.03.26 VALUESをSELECTに変更------------------------------------------------START
        SQLSTR1 = SQLSTR1 & " SELECT "
        '19.03.26-----------------------------------------------------------------------------END
        '製品分類NO
        SQLSTR1 = SQLSTR1 & CStr(CShort(p.Product_Data.Gai_No)) & ","

        ' Text columns are wrapped in single quotes around the _Q result, while the _Y results
        ' below are appended without quotes.
        SQLSTR1 = SQLSTR1 & "'" & _Q(p.F03_Text_実施者.Text) & "',"

        '記入完了日
        SQLSTR1 = SQLSTR1 & _Y(p.F03_Text_記入完了日.Text) & ","

        '報告場所名
        SQLSTR1 = SQLSTR1 & "'" & _Q(p.F03_Text_報告場所.Text) & "',"

        '調査期間
        SQLSTR1 = SQLSTR1 & "'" & _Q(p.F03_Text_調査年度.Text) & "',"

        '開始月
        SQLSTR1 = SQLSTR1 & _Y(p.F03_Text_開始月.Text) & ","

        '終了月
        SQLSTR1 = SQLSTR1 & _Y(p.F03_Text_終了月.Text) & ","

        SQLSTR1 = SQLSTR1 & c_T_flg

        'INSERT文実行()
        EcoMDB.Conect.Execute(SQLSTR1)

    End Function

    ''' <summary>
    ''' Rewrites every summary column except 製品分類NO, which is the WHERE key. If no row has that
    ''' number, nothing is changed and no error is raised here, so a new product needs the insert
    ''' method instead.
    ''' </summary>
    Public Function TT_ステージ用内訳概要更新(ByRef p As F03_ステージ_使用, ByRef C_T_flg As String)
        Dim SQLSTR1 As String

        'UPDATE文の定義()
        SQLSTR1 = "update TT_ステージ用内訳概要"
        '実施者名
        SQLSTR1 = SQLSTR1 & " set 実施者名 = '" & _Q(p.F03_Text_実施者.Text) & "',"
        '記入完了日
        SQLSTR1 = SQLSTR1 & "記入完了日 = " & _Y(p.F03_Text_記入完了日.Text) & ","
        '報告場所名
        SQLSTR1 = SQLSTR1 & "報告場所名 = '" & _Q(p.F03_Text_報告場所.Text) & "',"
        '調査期間
        SQLSTR1 = SQLSTR1 & "調査期間 = '" & _Q(p.F03_Text_調査年度.Text) & "',"
        '開始月
        SQLSTR1 = SQLSTR1 & "開始月 = " & _Y(p.F03_Text_開始月.Text) & ","
        '終了月
        SQLSTR1 = SQLSTR1 & "終了月 = " & _Y(p.F03_Text_終了月.Text) & ","
        '中間保存フラグ
        SQLSTR1 = SQLSTR1 & "中間保存フラグ = " & C_T_flg
        ' The leading space keeps "where" apart from the flag value that ends the SET list.
        SQLSTR1 = SQLSTR1 & " where"
        SQLSTR1 = SQLSTR1 & " 製品分類NO = " & CStr(CShort(p.Product_Data.Gai_No))


        EcoMDB.Conect.Execute(SQLSTR1)

    End Function

    ''' <summary>
    ''' Rewrites one sheet header row found by 使用シート名称NO. keijou_no and C_flg are appended as
    ''' integer text, and 新規シートフラグ is always set to 1 on every save.
    ''' </summary>
    Public Function TT_使用シート_使用データ更新(ByRef p As F03_ステージ_使用, ByRef Sheet_NO As Integer, ByRef C_flg As Integer, ByRef Sheet_Name As String, ByRef keijou_no As Integer)
        Dim SQLSTR1 As String

        'UPDATE文の定義()
        SQLSTR1 = "UPDATE TT_使用シート SET "
        SQLSTR1 = SQLSTR1 & " 使用シート名称 = '" & _Q(Sheet_Name) & "',"
        '計上ステージNO
        SQLSTR1 = SQLSTR1 & " 計上ステージNO = " & keijou_no & ","
        SQLSTR1 = SQLSTR1 & " 新規シートフラグ = 1,"

        SQLSTR1 = SQLSTR1 & " 中間保存フラグ = " & C_flg & ","

        ' Stores the selected item's Value as quoted text.
        SQLSTR1 = SQLSTR1 & " 部組NO = '" & _Q(CStr(p.F03_Combo_部組名称.SelectedItem.Value)) & "',"
        '影響種別()
        SQLSTR1 = SQLSTR1 & " 影響種別 = '" & _Q(CStr(p.F03_Combo_影響種別.Text)) & "',"
        '#19-0405 添付フォルダーのため、PC名も更新する
        SQLSTR1 = SQLSTR1 & " PC名 = '" & GetComputerName() & "',"
        ' Invariant format info keeps "/" and ":" as separators whatever the machine culture, and
        ' HH gives a 24-hour clock, for example 15:04:09 and not 3:04:09.
        SQLSTR1 = SQLSTR1 & " 更新日時 = '" & Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "'"

        SQLSTR1 = SQLSTR1 & " WHERE 使用シート名称NO = " & Sheet_NO

        'UPDATE文実行()
        EcoMDB.Conect.Execute(SQLSTR1)

    End Function

    ''' <summary>
    ''' Removes all data rows of one sheet. Sheet_NO is concatenated as is, so it must be numeric
    ''' text.
    ''' </summary>
    Public Function TT_使用シート_使用データ削除(ByRef Sheet_NO As String)
        Dim SQLSTR1 As String

        SQLSTR1 = "delete *"
        SQLSTR1 = SQLSTR1 & " from TT_使用シート_使用データ"
        SQLSTR1 = SQLSTR1 & " where"
        SQLSTR1 = SQLSTR1 & " 使用シート名称NO = " & Sheet_NO
        'TT_使用シート_使用データ削除実行()
        EcoMDB.Conect.Execute(SQLSTR1)

    End Function

    Public Function TT_使用シート_使用データ追加(ByRef p As F03_ステージ_使用, ByRef Sheet_NO As String)
        Dim A_k As Integer
        Dim SQLSTR1 As String

        ' Skips the first two grid rows and the last one. With Rows.Count = 10, A_k runs 2 to 8,
        ' giving seven inserts with stored 行番号 3 to 9. When Count is below 4 nothing is inserted.
        ' Each row runs as its own Execute, so a failure mid-loop leaves earlier rows already
        ' inserted.
        For A_k = 2 To p.F06_Grid_list.Rows.Count - 2
            'TT_使用シート_使用データ追加SQL文()
            'INSERT文定義()
            SQLSTR1 = "INSERT INTO TT_使用シート_使用データ"
            SQLSTR1 = SQLSTR1 & " (製品分類NO,使用シート名称NO,行番号,データ区分NO,大項目,中項目,区分,名称項目キー,量,個別説明)"

            SQLSTR1 = SQLSTR1 & " values ("
            '製品分類NO
            SQLSTR1 = SQLSTR1 & CStr(CShort(p.Product_Data.Gai_No)) & ","
            '使用シート名称NO
            SQLSTR1 = SQLSTR1 & Sheet_NO & ","
            '行番号
            SQLSTR1 = SQLSTR1 & CStr(A_k + 1) & ","
            'データ区分NO
            'UPADATE 1.06 #09 ADD 2010.8.17----------------------------------------------------- START
            If p.F06_Grid_list.GetData(A_k, 10) = "" Then
                SQLSTR1 = SQLSTR1 & "0,"
            Else
                SQLSTR1 = SQLSTR1 & ToSqlNumber(p.F06_Grid_list.GetData(A_k, 10)) & ","
            End If
            'UPADATE 1.06 #09 ADD 2010.8.17----------------------------------------------------- END
            '大項目
            SQLSTR1 = SQLSTR1 & "'" & _Q(CStr(p.F06_Grid_list.GetData(A_k, 3))) & "',"
            '中項目
            SQLSTR1 = SQLSTR1 & "'" & _Q(CStr(p.F06_Grid_list.GetData(A_k, 4))) & "',"
            '区分
            If p.F06_Grid_list.GetData(A_k, 8) IsNot Nothing Then
                If p.F06_Grid_list.GetData(A_k, 8).ToString = "" Then
                    SQLSTR1 = SQLSTR1 & "0,"
                Else
                    SQLSTR1 = SQLSTR1 & ToSqlNumber(p.F06_Grid_list.GetData(A_k, 8)) & ","
                End If
            Else
                SQLSTR1 = SQLSTR1 & "0,"
            End If
            '名称項目キー
            SQLSTR1 = SQLSTR1 & "'" & _Q(CStr(p.F06_Grid_list.GetData(A_k, 9))) & "',"
            '量
            'UPDATE 1.07 #14 2010.8.10-------------------------------------------------- START
            SQLSTR1 = SQLSTR1 & _I(_StyleStage(p.F06_Grid_list.GetData(A_k, 6))) & ","
            'UPDATE 1.07 #14 2010.8.10-------------------------------------------------- END
            '個別説明
            SQLSTR1 = SQLSTR1 & "'" & _Q(CStr(p.F06_Grid_list.GetData(A_k, 7))) & "')"

            'TT_使用シート_追加実行()
            EcoMDB.Conect.Execute(SQLSTR1)

        Next
    End Function

    ''' <summary>
    ''' Formats with the invariant culture so the decimal separator is always ".", for example 1.5
    ''' becomes "1.5" even where the culture writes "1,5". CDbl parses text with the current culture
    ''' and throws on non-numeric input.
    ''' </summary>
    Private Function ToSqlNumber(ByVal v As Object) As String
        Return CDbl(v).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function


    ''' <summary>
    ''' Deletes only the header row. The sheet's rows in TT_使用シート_使用データ go through the separate data
    ''' delete method.
    ''' </summary>
    Public Function TT_使用シート削除(ByRef Combo_sheetnameNO As String)
        Dim SQLSTR1 As String

        SQLSTR1 = "DELETE *"
        SQLSTR1 = SQLSTR1 & " FROM TT_使用シート"
        SQLSTR1 = SQLSTR1 & " WHERE"
        SQLSTR1 = SQLSTR1 & " 使用シート名称NO = " & Combo_sheetnameNO
        'TT_使用シート_削除実行()
        EcoMDB.Conect.Execute(SQLSTR1)

    End Function

    ''' <summary>
    ''' The inner join with TM_計上ステージ returns the sheet's stage number and description only when
    ''' that stage number exists in the master table. Open runs outside the Try, so a query error
    ''' reaches the caller instead of the message box.
    ''' </summary>
    Public Function 登録済み使用用データ検索(ByRef Combo_sheetnameNO As Integer, ByRef Gai_No As String) As ADODB.Recordset
        Dim OraDyn As ADODB.Recordset
        Dim SQLSTR1 As String

        OraDyn = New ADODB.Recordset

        'SELECT文の定義()
        SQLSTR1 = "SELECT"
        SQLSTR1 = SQLSTR1 & " TT_使用シート.計上ステージNO,TT_使用シート.ステージ説明"
        SQLSTR1 = SQLSTR1 & " From TM_計上ステージ,TT_使用シート"
        SQLSTR1 = SQLSTR1 & " WHERE"
        SQLSTR1 = SQLSTR1 & " TT_使用シート.製品分類NO = " & CStr(CShort(Gai_No)) & " and"
        SQLSTR1 = SQLSTR1 & " TT_使用シート.使用シート名称NO = " & Combo_sheetnameNO & " and"
        SQLSTR1 = SQLSTR1 & " TT_使用シート.計上ステージNO = TM_計上ステージ.計上ステージNO "

        'SELECT文実行()
        OraDyn.Open(SQLSTR1, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            Return OraDyn
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Rows come back in 行番号 order, the order in which the grid rows were inserted. データ区分NO is
    ''' selected twice, as the first and the last field.
    ''' </summary>
    Public Function TT_使用シート_使用データ検索(ByRef Combo_sheetnameNO As Integer, ByRef Gai_No As String) As ADODB.Recordset
        Dim OraDyn As ADODB.Recordset
        Dim SQLSTR1 As String

        OraDyn = New ADODB.Recordset

        'SELECT文の定義()
        SQLSTR1 = "SELECT "
        SQLSTR1 = SQLSTR1 & " データ区分NO,"
        SQLSTR1 = SQLSTR1 & " 大項目,"
        SQLSTR1 = SQLSTR1 & " 中項目,"
        SQLSTR1 = SQLSTR1 & " 区分,"
        SQLSTR1 = SQLSTR1 & " 名称項目キー,"
        SQLSTR1 = SQLSTR1 & " 量,"
        SQLSTR1 = SQLSTR1 & " 個別説明,データ区分NO"
        SQLSTR1 = SQLSTR1 & " From "
        SQLSTR1 = SQLSTR1 & " TT_使用シート_使用データ"
        SQLSTR1 = SQLSTR1 & " WHERE"
        SQLSTR1 = SQLSTR1 & " 製品分類NO = " & CStr(CShort(Gai_No)) & " AND "
        SQLSTR1 = SQLSTR1 & " 使用シート名称NO = " & Combo_sheetnameNO
        SQLSTR1 = SQLSTR1 & " ORDER BY 行番号"

        'SELECT文実行()
        OraDyn.Open(SQLSTR1, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            Return OraDyn
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Lists the sheets of one product and 部組NO, ordered by sheet number, including each sheet's
    ''' 中間保存フラグ. Bukumi is appended without quotes.
    ''' </summary>
    Public Function TT_使用シート検索(ByRef Gai_No As String, ByRef Bukumi As String) As ADODB.Recordset
        Dim OraDyn As ADODB.Recordset
        Dim SQLSTR1 As String

        OraDyn = New ADODB.Recordset

        'SELECT文の定義()
        SQLSTR1 = "SELECT"
        SQLSTR1 = SQLSTR1 & " 使用シート名称,使用シート名称NO,中間保存フラグ"
        SQLSTR1 = SQLSTR1 & " From TT_使用シート"
        SQLSTR1 = SQLSTR1 & " WHERE"
        SQLSTR1 = SQLSTR1 & " 製品分類NO = " & CStr(CShort(Gai_No))
        SQLSTR1 = SQLSTR1 & " AND 部組NO = " & Bukumi
        SQLSTR1 = SQLSTR1 & " ORDER BY 使用シート名称NO"

        'SELECT文実行()
        OraDyn.Open(SQLSTR1, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            Return OraDyn
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Function


    ''' <summary>
    ''' Looks up 影響種別 by sheet number alone, with no product filter.
    ''' </summary>
    Public Function TT_使用シート検索1(ByRef sheet_no As Integer) As ADODB.Recordset
        Dim OraDyn As ADODB.Recordset
        Dim SQLSTR1 As String

        OraDyn = New ADODB.Recordset
        'SELECT文の定義()
        SQLSTR1 = "SELECT"

        SQLSTR1 = SQLSTR1 & " 影響種別"
        SQLSTR1 = SQLSTR1 & " From TT_使用シート"
        SQLSTR1 = SQLSTR1 & " WHERE"
        SQLSTR1 = SQLSTR1 & " 使用シート名称NO = " & CStr(sheet_no)
        'SELECT文実行()
        OraDyn.Open(SQLSTR1, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            Return OraDyn
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Function
End Class
