' Supports a data import by copying master (TM_) tables into work (TW_) tables, emptying those
' work tables, checking that a file exists and is not locked, and reconciling imported unit-basis
' selections against their master. Excel_Get_Data_Check_原単位 drives the reconciliation: for each
' TW_原単位選択 row with no matching TM_原単位選択 row, it calls C17_Excel_Get_Key_Del_原単位. That method runs
' the Seihin, Site and Stage passes, which blank, reset or delete the TT_ sheet rows that point at
' the missing key, and the check collects readable names for the caller. Tokuseika_Kubun_Change
' separately copies characterisation coefficient selections matched from TW_インベントリ into TM_特性化係数.
' All SQL is built as text in the Jet/Access dialect and run on the shared connection
' Publication.EcoMDB.Conect, and no method here opens a transaction. The Try-based methods report
' errors through Publication.EMsg.Eco_MsgBox_Cri and swallow them, so their callers never see the
' exception.
Option Strict Off
Option Explicit On

Public Class C17_JEMAI提供データ取込_共通

    '-------------------------------------------------------------------------------
    '   名称    : Excel_Get_Data_Check_原単位
    '   機能    : ワークテーブルに格納されたデータに
    '             マスターに存在しないキーがあるか確認する
    '   返り値  : 無し = "" : 有り = "有り数"
    '   備考    : 
    '-------------------------------------------------------------------------------
    Function Excel_Get_Data_Check_原単位() As String

        Dim rs1 As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim SSQL As String
        Dim Ret_Str As String

        ' Ret_Str stays "" unless at least one selection row is missing from the master and its
        ' names are found, so an empty result means there is nothing to report.
        Ret_Str = ""
        ' The version work table acts as a gate. When it holds no rows, or its first row's version
        ' number comes back as "" from Null_Check, the method returns "" without looking at any
        ' selection rows.
        SSQL = " SELECT 原単位バージョンNO FROM  TW_原単位特性化係数バージョン"
        rs1 = New ADODB.Recordset
        ' A keyset cursor is used so that RecordCount reports the real row count. A forward-only
        ' cursor reports -1 there, and the zero test below would then never catch an empty table.
        rs1.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        If rs1.RecordCount = 0 Then
            rs1.Close()
            Return Ret_Str
        End If

        ' Only the first row is examined, and Fields(0) is the only column selected.
        If Null_Check(rs1.Fields(0)) = "" Then
            rs1.Close()
            Return Ret_Str
        End If
        rs1.Close()

        ' Each work selection row is identified by its key plus four numeric columns, and all five
        ' are passed to 原単位選択_Data_Check in that order.
        SSQL = "SELECT 原単位キー,コード1,コード2,コード3,シーケンスNO FROM TW_原単位選択"
        rs1 = New ADODB.Recordset
        rs1.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Do Until rs1.EOF = True
            ' False means no matching master row. 原単位選択_Data_Check also returns False after
            ' reporting an exception, so a failed lookup is handled like a missing row and its
            ' references are cleared.
            If 原単位選択_Data_Check(rs1.Fields(0).Value, rs1.Fields(1).Value, rs1.Fields(2).Value, rs1.Fields(3).Value, rs1.Fields(4).Value) = False Then
                ' The references are cleared before the names are read. The clearing touches only
                ' TT_ sheet tables, so the TW_原単位選択 row is still there for the query below.
                Call C17_Excel_Get_Key_Del_原単位(rs1.Fields(0).Value)

                ' This lookup matches on the four codes only, not on 原単位キー, and only the first
                ' returned row contributes to the message. The code values are concatenated
                ' unquoted, so they must be numeric.
                SSQL = "SELECT 小分類1,小分類2,原単位名称日本語 FROM TW_原単位選択"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " コード1 = " & rs1.Fields(1).Value & " AND "
                SSQL = SSQL & " コード2 = " & rs1.Fields(2).Value & " AND "
                SSQL = SSQL & " コード3 = " & rs1.Fields(3).Value & " AND "
                SSQL = SSQL & " シーケンスNO = " & rs1.Fields(4).Value

                rs2 = New ADODB.Recordset
                rs2.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
                ' For example, two missing rows named (A,B,C) and (D,E,F) give "・[A]-[B]-[C]",
                ' then CR LF, then "・[D]-[E]-[F]". The first entry has no leading line break.
                If rs2.RecordCount <> 0 Then
                    If Ret_Str = "" Then
                        Ret_Str = "・[" & rs2.Fields(0).Value & "]-[" & rs2.Fields(1).Value & "]-[" & rs2.Fields(2).Value & "]"
                    Else
                        Ret_Str = Ret_Str & vbCr & vbLf & "・[" & rs2.Fields(0).Value & "]-[" & rs2.Fields(1).Value & "]-[" & rs2.Fields(2).Value & "]"
                    End If
                End If
                rs2.Close()
            End If
            rs1.MoveNext()
        Loop
        rs1.Close()
        Return Ret_Str
    End Function

    '-------------------------------------------------------------------------------
    '   名称    : Inventory_Data_追加
    '   機能    : インベントリーデータ追加処理      
    '   返り値  : なし
    '   引数    : Code  = 0 : インベントリーデータ
    '                   = 1 : インベントリー名称1
    '                   = 2 : インベントリー名称2
    '                   = 3 : インベントリー名称3
    '-------------------------------------------------------------------------------
    Sub Inventory_Data_追加(ByRef Code As Short)

        Dim SSQL As String

        ' Each case copies the whole master table into its work table with SELECT *, so the TW_
        ' and TM_ tables must have the same columns in the same order. Rows already in the work
        ' table are kept, so it has to be emptied with Inventory_Data_削除 for the same code to end
        ' up with an exact copy. Codes outside 0 to 3 do nothing.
        Select Case Code
            Case 0 'インベントリー
                SSQL = "INSERT INTO TW_インベントリ SELECT * FROM TM_インベントリ"
                Publication.EcoMDB.Conect.Execute(SSQL)
            Case 1 'インベントリー名称1
                SSQL = "INSERT INTO TW_インベントリ名称1 SELECT * FROM TM_インベントリ名称1"
                Publication.EcoMDB.Conect.Execute(SSQL)
            Case 2 'インベントリー名称2
                SSQL = "INSERT INTO TW_インベントリ名称2 SELECT * FROM TM_インベントリ名称2"
                Publication.EcoMDB.Conect.Execute(SSQL)
            Case 3 'インベントリー名称3
                SSQL = "INSERT INTO TW_インベントリ名称3 SELECT * FROM TM_インベントリ名称3"
                Publication.EcoMDB.Conect.Execute(SSQL)
        End Select

    End Sub

    '-------------------------------------------------------------------------------
    '   名称    : Inventory_Data_削除
    '   機能    : インベントリーデータ削除処理      
    '   返り値  : なし
    '   引数    : Code  = 0 : インベントリーデータ
    '                   = 1 : インベントリー名称1
    '                   = 2 : インベントリー名称2
    '                   = 3 : インベントリー名称3
    '-------------------------------------------------------------------------------
    Sub Inventory_Data_削除(ByRef Code As Short)

        ' DELETE * is the Jet/Access form and removes every row of the chosen work table. Codes
        ' outside 0 to 3 leave all tables untouched.
        Select Case Code
            Case 0 'インベントリー
                Publication.EcoMDB.Conect.Execute("DELETE * FROM TW_インベントリ")
            Case 1 'インベントリー名称1
                Publication.EcoMDB.Conect.Execute("DELETE * FROM TW_インベントリ名称1")
            Case 2 'インベントリー名称2
                Publication.EcoMDB.Conect.Execute("DELETE * FROM TW_インベントリ名称2")
            Case 3 'インベントリー名称3
                Publication.EcoMDB.Conect.Execute("DELETE * FROM TW_インベントリ名称3")
        End Select

    End Sub

    '-------------------------------------------------------------------------------
    '   名称    : 原単位選択_Data_Check
    '   機能    : 
    '   返り値  : なし = True : あり = False
    '   引数    : 
    '-------------------------------------------------------------------------------
    Function 原単位選択_Data_Check(ByVal Key As String, ByVal Code1 As Integer, ByVal Code2 As Integer, _
                            ByVal Code3 As Integer, ByVal Seq_NO As Integer) As Boolean

        Dim SSQL As String
        Dim rs As ADODB.Recordset

        Try
            原単位選択_Data_Check = False
            SSQL = "SELECT Count(*) "
            SSQL = SSQL & " From TM_原単位選択 "
            SSQL = SSQL & " WHERE "
            ' Single quotes in the key are doubled so that the key stays one string literal; for
            ' example, AB'C becomes 'AB''C'. The four numbers are appended as plain numeric
            ' literals.
            SSQL = SSQL & " 原単位キー = '" & Replace(Key, "'", "''") & "' And "
            SSQL = SSQL & " コード1 = " & CStr(Code1) & " And "
            SSQL = SSQL & " コード2 = " & CStr(Code2) & " And "
            SSQL = SSQL & " コード3 = " & CStr(Code3) & " And "
            SSQL = SSQL & " シーケンスNO = " & CStr(Seq_NO)

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            ' Count(*) without GROUP BY always yields exactly one row, so Fields(0) is read
            ' without an EOF check. Any count above zero, including duplicates, gives True.
            If rs.Fields(0).Value <> 0 Then
                原単位選択_Data_Check = True
            End If
            rs.Close()

            'エラートラップ
        Catch ex As Exception
            Call Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
        End Try
    End Function

    Sub C17_Excel_Get_Key_Del_原単位(ByRef Key As String)
        Dim Job_Flg As String

        Try
            ' Job_Flg is passed ByRef to each helper, so it is set back to 1 before every call.
            ' The 1 converts to the string "1", which each helper maps to the 区分 value 0. Key is
            ' also ByRef, but the helpers only read it.
            Job_Flg = 1
            ' Each helper catches and reports its own errors, so a failure in the product pass
            ' does not stop the site and stage passes from running.
            Call C17_Excel_Get_Key_Del_Seihin(Job_Flg, Key)
            Job_Flg = 1
            Call C17_Excel_Get_Key_Del_Site(Job_Flg, Key)
            Job_Flg = 1
            Call C17_Excel_Get_Key_Del_Stage(Job_Flg, Key)
        Catch ex As Exception
            Call Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '   名称    : C17_Excel_Get_Key_Del_Seihin
    '   機能    : 取込テーブルにキーが存在していないか確認する
    '   返り値  : なし
    '   備考    : 
    '-------------------------------------------------------------------------------
    '変更履歴：１０．１０Ｂ対応
    '機能追加（統計情報インポート）　2003.10.24
    '-------------------------------------------------------------------------------
    Sub C17_Excel_Get_Key_Del_Seihin(ByRef Job_Flg As String, ByRef Key As String)
        Dim To_Seihin_Bunrui_NO As Integer
        Dim To_Seihin_Sheet_Name_NO As Integer
        Dim To_Kouseibuhin_NO As Integer
        Dim Flg As Integer
        Dim rs As ADODB.Recordset
        Dim SSQL As String

        Try

            '           -------------------------------------------------------------------------------------------------- Add 2005/02/23
            If Job_Flg = 1 Then
                Flg = 0
            ElseIf Job_Flg = 2 Then
                Flg = 2
            End If
            '           --------------------------------------------------------------------------------------------------

            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " 製品用シート名称NO, "
            SSQL = SSQL & " 構成部品NO "
            SSQL = SSQL & " From "
            SSQL = SSQL & " TT_製品用シート_構成部品"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 代表加工形態キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                ' CInt throws on a Null field. The Catch then reports it and skips every remaining
                ' pass in this method, while updates already executed stay applied.
                To_Seihin_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Seihin_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_Kouseibuhin_NO = CInt(rs.Fields(2).Value)
                SSQL = "UPDATE "
                SSQL = SSQL & " TT_製品用シート_構成部品 "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 代表加工形態キー = ''"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Seihin_Bunrui_NO & " AND "
                SSQL = SSQL & " 製品用シート名称NO = " & To_Seihin_Sheet_Name_NO & " AND "
                SSQL = SSQL & " 構成部品NO = " & To_Kouseibuhin_NO
                Publication.EcoMDB.Conect.Execute(SSQL)
                rs.MoveNext()
            Loop
            rs.Close()

            ' Pass 2 does the same for 組立形態キー on the same component table.
            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " 製品用シート名称NO, "
            SSQL = SSQL & " 構成部品NO "
            SSQL = SSQL & " From "
            SSQL = SSQL & " TT_製品用シート_構成部品"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 組立形態キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                To_Seihin_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Seihin_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_Kouseibuhin_NO = CInt(rs.Fields(2).Value)
                SSQL = "UPDATE "
                SSQL = SSQL & " TT_製品用シート_構成部品 "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 組立形態キー = ''"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Seihin_Bunrui_NO & " AND "
                SSQL = SSQL & " 製品用シート名称NO = " & To_Seihin_Sheet_Name_NO & " AND "
                SSQL = SSQL & " 構成部品NO = " & To_Kouseibuhin_NO
                Publication.EcoMDB.Conect.Execute(SSQL)
                rs.MoveNext()
            Loop
            rs.Close()

            ' Pass 3 deletes, rather than blanks, the processing-item rows that reference the key.
            ' The third column here is シーケンスNO; it is read into To_Kouseibuhin_NO and used as
            ' シーケンスNO in the DELETE.
            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " 製品用シート名称NO, "
            SSQL = SSQL & " シーケンスNO "
            SSQL = SSQL & " From "
            SSQL = SSQL & " TT_製品用シート_加工項目"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 代表加工形態キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                To_Seihin_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Seihin_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_Kouseibuhin_NO = CInt(rs.Fields(2).Value)
                SSQL = "Delete "
                SSQL = SSQL & " * "
                SSQL = SSQL & " From "
                SSQL = SSQL & " TT_製品用シート_加工項目"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Seihin_Bunrui_NO & " AND "
                SSQL = SSQL & " 製品用シート名称NO = " & To_Seihin_Sheet_Name_NO & " AND "
                SSQL = SSQL & " シーケンスNO = " & To_Kouseibuhin_NO
                Publication.EcoMDB.Conect.Execute(SSQL)
                rs.MoveNext()
            Loop
            rs.Close()

            ' Pass 4 deletes the assembly-item rows that reference the key through 組立形態キー, keyed
            ' the same way as pass 3.
            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " 製品用シート名称NO, "
            SSQL = SSQL & " シーケンスNO "
            SSQL = SSQL & " From "
            SSQL = SSQL & " TT_製品用シート_組立項目"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 組立形態キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                To_Seihin_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Seihin_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_Kouseibuhin_NO = CInt(rs.Fields(2).Value)
                SSQL = "Delete "
                SSQL = SSQL & " * "
                SSQL = SSQL & " From "
                SSQL = SSQL & " TT_製品用シート_組立項目"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Seihin_Bunrui_NO & " AND "
                SSQL = SSQL & " 製品用シート名称NO = " & To_Seihin_Sheet_Name_NO & " AND "
                SSQL = SSQL & " シーケンスNO = " & To_Kouseibuhin_NO
                Publication.EcoMDB.Conect.Execute(SSQL)
                rs.MoveNext()
            Loop
            rs.Close()

            '-------------------------------------------------------------------------------------
            '○ヘッダーID=54-11-070-10-17-02 インポート実行時に、キーがオールゼロを参照  2003/04/03
            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " 製品用シート名称NO, "
            SSQL = SSQL & " 製品DS項目NO "
            SSQL = SSQL & " From "
            SSQL = SSQL & " TT_製品用シート_製品DS項目"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 区分 = " & Flg & " AND "
            SSQL = SSQL & " 製品DS項目キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                To_Seihin_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Seihin_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_Kouseibuhin_NO = CInt(rs.Fields(2).Value)
                ' The sheet update uses only the two sheet numbers. A sheet with several matching
                ' items is therefore reset once per item, which ends in the same state as a single
                ' reset.
                SSQL = "UPDATE "
                SSQL = SSQL & " TT_製品用シート "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 中間保存フラグ = 0"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Seihin_Bunrui_NO & " AND "
                SSQL = SSQL & " 製品用シート名称NO = " & To_Seihin_Sheet_Name_NO
                Publication.EcoMDB.Conect.Execute(SSQL)

                SSQL = "UPDATE "
                SSQL = SSQL & " TT_製品用シート_製品DS項目 "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 製品DS項目キー = '9999-9999-9999'"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Seihin_Bunrui_NO & " AND "
                SSQL = SSQL & " 製品用シート名称NO = " & To_Seihin_Sheet_Name_NO & " AND "
                SSQL = SSQL & " 製品DS項目NO = " & To_Kouseibuhin_NO
                Publication.EcoMDB.Conect.Execute(SSQL)
                rs.MoveNext()
            Loop
            rs.Close()

            'エラートラップ
        Catch ex As Exception
            Call Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '   名称    : C17_Excel_Get_Key_Del_Site
    '   機能    : 取込テーブルにキーが存在していないか確認する
    '   返り値  : なし
    '   備考    : 
    '-------------------------------------------------------------------------------
    Sub C17_Excel_Get_Key_Del_Site(ByRef Job_Flg As String, ByRef Key As String)
        Dim To_Bunrui_NO As Integer
        Dim To_Sheet_Name_NO As Integer
        Dim To_KEY_NO As Integer
        Dim Flg As Integer
        Dim rs As ADODB.Recordset
        Dim SSQL As String

        Try
            '           -------------------------------------------------------------------------------------------------- Add 2005/02/23
            If Job_Flg = 1 Then
                Flg = 0
            ElseIf Job_Flg = 2 Then
                Flg = 2
            End If
            '           --------------------------------------------------------------------------------------------------

            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " サイト用シート名称NO, "
            SSQL = SSQL & " 行番号 "
            SSQL = SSQL & " From "
            SSQL = SSQL & " TT_サイト用シート_サイト消耗品"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 区分 = " & Flg & " AND "
            SSQL = SSQL & " 名称項目キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                ' CInt throws on a Null field. The Catch reports it, and the emissions pass below
                ' does not run.
                To_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_KEY_NO = CInt(rs.Fields(2).Value)
                SSQL = "UPDATE "
                SSQL = SSQL & " TT_サイト用シート "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 中間保存フラグ = 0"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " サイト用シート名称NO = " & To_Sheet_Name_NO
                Publication.EcoMDB.Conect.Execute(SSQL)

                SSQL = "UPDATE "
                SSQL = SSQL & " TT_サイト用シート_サイト消耗品 "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 名称項目キー = ''"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " サイト用シート名称NO = " & To_Sheet_Name_NO & " AND "
                SSQL = SSQL & " 行番号 = " & To_KEY_NO
                Publication.EcoMDB.Conect.Execute(SSQL)

                rs.MoveNext()
            Loop
            rs.Close()

            ' Pass 2 applies the same two updates to the site emission rows.
            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " サイト用シート名称NO, "
            SSQL = SSQL & " 行番号 "
            SSQL = SSQL & " From "
            SSQL = SSQL & " TT_サイト用シート_サイト排出物"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 区分 = " & Flg & " AND "
            SSQL = SSQL & " 名称項目キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                To_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_KEY_NO = CInt(rs.Fields(2).Value)
                SSQL = "UPDATE "
                SSQL = SSQL & " TT_サイト用シート "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 中間保存フラグ = 0"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " サイト用シート名称NO = " & To_Sheet_Name_NO
                Publication.EcoMDB.Conect.Execute(SSQL)

                SSQL = "UPDATE "
                SSQL = SSQL & " TT_サイト用シート_サイト排出物 "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 名称項目キー = ''"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " サイト用シート名称NO = " & To_Sheet_Name_NO & " AND "
                SSQL = SSQL & " 行番号 = " & To_KEY_NO
                Publication.EcoMDB.Conect.Execute(SSQL)

                rs.MoveNext()
            Loop
            rs.Close()

            'エラートラップ
        Catch ex As Exception
            Call Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '   名称    : C17_Excel_Get_Key_Del_Stage
    '   機能    : 取込テーブルにキーが存在していないか確認する
    '   返り値  : なし
    '   備考    : 
    '-------------------------------------------------------------------------------
    Sub C17_Excel_Get_Key_Del_Stage(ByRef Job_Flg As String, ByRef Key As String)
        Dim To_Bunrui_NO As Integer
        Dim To_Sheet_Name_NO As Integer
        Dim To_Group_Code As Integer
        Dim To_KEY_NO As Integer
        Dim Flg As Integer
        Dim rs As ADODB.Recordset
        Dim SSQL As String

        Try

            '           -------------------------------------------------------------------------------------------------- Add 2005/02/23
            If Job_Flg = 1 Then
                Flg = 0
            ElseIf Job_Flg = 2 Then
                Flg = 2
            End If
            '           --------------------------------------------------------------------------------------------------

            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " 物流シート名称NO, "
            SSQL = SSQL & " グループコード, "
            SSQL = SSQL & " 行番号 "
            SSQL = SSQL & " From "
            SSQL = SSQL & " TT_物流シート_物流データ"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 区分 = " & Flg & " AND "
            SSQL = SSQL & " 名称項目キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                ' A Null in any of the four columns makes CInt throw. The use-stage and disposal
                ' passes below are then skipped.
                To_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_Group_Code = CInt(rs.Fields(2).Value)
                To_KEY_NO = CInt(rs.Fields(3).Value)
                SSQL = "UPDATE TT_物流シート "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 中間保存フラグ = 0"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " 物流シート名称NO = " & To_Sheet_Name_NO
                Publication.EcoMDB.Conect.Execute(SSQL)

                SSQL = "UPDATE TT_物流シート_物流データ "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 名称項目キー = ''"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " 物流シート名称NO = " & To_Sheet_Name_NO & " AND "
                SSQL = SSQL & " グループコード = " & To_Group_Code & " AND "
                SSQL = SSQL & " 行番号 = " & To_KEY_NO
                Publication.EcoMDB.Conect.Execute(SSQL)
                rs.MoveNext()
            Loop
            rs.Close()

            ' Pass 2 does the same for use-stage data, keyed by 製品分類NO, 使用シート名称NO and 行番号.
            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " 使用シート名称NO, "
            SSQL = SSQL & " 行番号 "
            SSQL = SSQL & " From TT_使用シート_使用データ"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 区分 = " & Flg & " AND "
            SSQL = SSQL & " 名称項目キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                To_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_KEY_NO = CInt(rs.Fields(2).Value)
                SSQL = "UPDATE TT_使用シート "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 中間保存フラグ = 0"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " 使用シート名称NO = " & To_Sheet_Name_NO
                Publication.EcoMDB.Conect.Execute(SSQL)

                SSQL = "UPDATE TT_使用シート_使用データ "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 名称項目キー = ''"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " 使用シート名称NO = " & To_Sheet_Name_NO & " AND "
                SSQL = SSQL & " 行番号 = " & To_KEY_NO
                Publication.EcoMDB.Conect.Execute(SSQL)

                rs.MoveNext()
            Loop
            rs.Close()

            '-------------------------------------------------------------------------------------
            '○ヘッダーID=54-11-070-10-17-02 インポート実行時に、キーがオールゼロを参照  2003/04/03
            SSQL = "SELECT "
            SSQL = SSQL & " 製品分類NO, "
            SSQL = SSQL & " 廃棄シート名称NO, "
            SSQL = SSQL & " 行番号 "
            SSQL = SSQL & " From "
            SSQL = SSQL & " TT_廃棄シート_廃棄データ"
            SSQL = SSQL & " WHERE "
            SSQL = SSQL & " 区分 = " & Flg & " AND "
            SSQL = SSQL & " 名称項目キー = '" & Replace(Key, "'", "''") & "'"

            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True
                To_Bunrui_NO = CInt(rs.Fields(0).Value)
                To_Sheet_Name_NO = CInt(rs.Fields(1).Value)
                To_KEY_NO = CInt(rs.Fields(2).Value)
                SSQL = "UPDATE TT_廃棄シート "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 中間保存フラグ = 0"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " 廃棄シート名称NO = " & To_Sheet_Name_NO
                Publication.EcoMDB.Conect.Execute(SSQL)

                SSQL = "UPDATE TT_廃棄シート_廃棄データ "
                SSQL = SSQL & " SET "
                SSQL = SSQL & " 名称項目キー = ''"
                SSQL = SSQL & " WHERE "
                SSQL = SSQL & " 製品分類NO = " & To_Bunrui_NO & " AND "
                SSQL = SSQL & " 廃棄シート名称NO = " & To_Sheet_Name_NO & " AND "
                SSQL = SSQL & " 行番号 = " & To_KEY_NO
                Publication.EcoMDB.Conect.Execute(SSQL)
                rs.MoveNext()
            Loop
            rs.Close()

            'エラートラップ
        Catch ex As Exception
            Call Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '   名称    : Tokuseika_Kubun_Change
    '   機能    : 特性化区分の移行処理
    '   返り値  : なし
    '   備考    : 
    '-------------------------------------------------------------------------------
    Sub Tokuseika_Kubun_Change()

        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim SSQL As String

        Try
            ' Only inventory work rows with 区分 = 2 are processed. Forward-only, read-only cursors
            ' are enough because each recordset is read once from start to end and never updated
            ' through.
            SSQL = "SELECT インベントリキー,コード1,コード2,コード3,シーケンスNO,区分,インベントリ名称日本語,インベントリ名称英語 "
            SSQL = SSQL & " From TW_インベントリ Where 区分=2"
            rs = New ADODB.Recordset
            rs.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
            Do Until rs.EOF = True

                ' TM_特性化係数選択 へあればTM_特性化係数選択にセット
                SSQL = "SELECT コード1,コード2,コード3,シーケンスNO From TM_特性化係数選択"
                ' A selection row matches when its 縦軸キー, a hyphen and its シーケンスNO padded to four
                ' digits together equal the inventory key. For example, 縦軸キー "K1" with シーケンスNO 7
                ' builds "K1-0007". The inventory key text comes from Null_Check, with its single
                ' quotes doubled.
                SSQL = SSQL & " WHERE [縦軸キー] & '-' & Format([シーケンスNO],'0000') = '" & Replace(Null_Check(rs.Fields(0)), "'", "''") & "'"

                rs2 = New ADODB.Recordset
                rs2.Open(SSQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

                ' Only the first matching selection row is read. Its four codes then address every
                ' selection row that shares them, both in the UPDATE and as the INSERT source.
                If rs2.EOF = False Then
                    ' 選択区分 is set to 1 on the matched selection rows before they are copied into
                    ' the coefficient table.
                    SSQL = "UPDATE TM_特性化係数選択 SET TM_特性化係数選択.選択区分 = 1"
                    SSQL = SSQL & " WHERE "
                    SSQL = SSQL & " コード1 = " & rs2.Fields(0).Value & " AND "
                    SSQL = SSQL & " コード2 = " & rs2.Fields(1).Value & " AND "
                    SSQL = SSQL & " コード3 = " & rs2.Fields(2).Value & " AND "
                    SSQL = SSQL & " シーケンスNO = " & rs2.Fields(3).Value
                    Publication.EcoMDB.Conect.Execute(SSQL)

                    ' The matched selection rows are copied into TM_特性化係数. The key keeps only its
                    ' first 14 characters, シーケンスNO fills both シーケンスNO and 縦軸シーケンスNO, and the unit
                    ' is always the literal 'kg'.
                    SSQL = "INSERT INTO TM_特性化係数 ( "
                    SSQL = SSQL & " 特性化係数キー, "
                    SSQL = SSQL & " コード1, "
                    SSQL = SSQL & " コード2, "
                    SSQL = SSQL & " コード3, "
                    SSQL = SSQL & " シーケンスNO, "
                    SSQL = SSQL & " 縦軸キー, "
                    SSQL = SSQL & " 縦軸シーケンスNO, "
                    SSQL = SSQL & " 単位, "
                    SSQL = SSQL & " 値 "
                    SSQL = SSQL & " )"
                    SSQL = SSQL & " SELECT "
                    SSQL = SSQL & " Left([特性化係数キー],14), "
                    SSQL = SSQL & " コード1, "
                    SSQL = SSQL & " コード2, "
                    SSQL = SSQL & " コード3, "
                    SSQL = SSQL & " シーケンスNO, "
                    SSQL = SSQL & " 縦軸キー, "
                    SSQL = SSQL & " シーケンスNO, "
                    SSQL = SSQL & " 'kg', "
                    SSQL = SSQL & " 値"
                    SSQL = SSQL & " FROM TM_特性化係数選択"
                    SSQL = SSQL & " WHERE "
                    SSQL = SSQL & " コード1 = " & rs2.Fields(0).Value & " AND "
                    SSQL = SSQL & " コード2 = " & rs2.Fields(1).Value & " AND "
                    SSQL = SSQL & " コード3 = " & rs2.Fields(2).Value & " AND "
                    SSQL = SSQL & " シーケンスNO = " & rs2.Fields(3).Value
                    Publication.EcoMDB.Conect.Execute(SSQL)

                End If
                ' rs2 is closed on every iteration, whether or not a match was found, before
                ' moving to the next inventory row.
                rs2.Close()

                rs.MoveNext()
            Loop
            rs.Close()

        Catch ex As Exception
            Call Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '   名称    : Gentani_Data_削除
    '   機能    : 原単位データ削除処理      
    '   返り値  : なし
    '   引数    : Code  = 0 : 原単位データ
    '                   = 1 : 原単位選択
    '                   = 2 : 特性化係数バージョン
    '-------------------------------------------------------------------------------
    Function Gentani_Data_削除(ByRef Code As Short)
        ' Code 0 empties the unit-basis work table, 1 the selection work table and 2 the version
        ' work table; other codes do nothing. The method is declared as a Function with no return
        ' type and no Return, so its result is always Nothing.
        Select Case Code
            Case 0 '原単位データ
                Publication.EcoMDB.Conect.Execute("DELETE * FROM TW_原単位")
            Case 1 '原単位選択
                Publication.EcoMDB.Conect.Execute("DELETE * FROM TW_原単位選択")
            Case 2 '特性化係数バージョン
                Publication.EcoMDB.Conect.Execute("DELETE * FROM TW_原単位特性化係数バージョン")
        End Select
    End Function

    '-------------------------------------------------------------------------------
    '   名称    : Lock_Select_エラー確認
    '   機能    : eMファイル存在,ロック確認処理
    '   返り値  : -1:eMファイル存在エラー,ファイルロック中
    '             0:eMファイル存在エラーにすることができる
    '   引数    : ByRef myFileName As String    : 確認するファイル名
    '             ByRef Err_Flg As String       : エラーフラグ
    '                                           : 0 => エラーにする
    '                                           : 1 => エラーにしない
    '   備考    : 
    '-------------------------------------------------------------------------------
    Function Lock_Select_エラー確認(ByRef myFileName As String, ByRef Err_Flg As String) As Short
        ' On Error Resume Next lets the Rename below fail without throwing, so the failure can be
        ' read from Err.Number afterwards.
        On Error Resume Next

        ' Err_Flg "0" treats a missing file as an error, showing a message and returning -1.
        ' Err_Flg "1" accepts a missing file quietly and returns 0 without the lock test. Under
        ' Option Strict Off the string is compared as a number, and any other value falls through
        ' to the lock test.
        If System.IO.File.Exists(myFileName) = False Then
            If Err_Flg = 0 Then
                Call Publication.EMsg.Eco_MsgBox_Exc("ファイルが存在しません。" & vbCr & "確認してください。" & vbCr & "( " & myFileName & " )")
                Return -1
            ElseIf Err_Flg = 1 Then
                Return 0
            End If
        End If

        ' Renaming a file to its own name changes nothing when it succeeds, but it fails while
        ' another process holds the file open; that failure is how a lock is detected.
        Rename(myFileName, myFileName) 'ロック有無の確認

        If Err.Number <> 0 Then
            Call Publication.EMsg.Eco_MsgBox_Exc("ファイルが編集中です。" & vbCr & "終了後に処理を再実行してください。" & vbCr & "( " & myFileName & " )")
            ' Err is cleared before returning so that a later Err.Number check in the caller does
            ' not see this error.
            Err.Clear()
            Return -1
        End If
        Return 0
    End Function

    '-------------------------------------------------------------------------------
    '   名称    : Gentani_Data_追加
    '   機能    : 原単位データ追加処理      
    '   返り値  : なし
    '   引数    : Code  = 0 : 原単位データ
    '                   = 1 : 原単位選択
    '                   = 2 : 特性化係数バージョン
    '-------------------------------------------------------------------------------
    Function Gentani_Data_追加(ByRef Code As Short)
        Dim SSQL As String

        ' This makes the same whole-table copy as Inventory_Data_追加, for codes 0 to 2. Each TW_
        ' table must match its TM_ master column for column, existing work rows are kept, and
        ' other codes do nothing.
        Select Case Code
            Case 0 '原単位データ
                SSQL = "INSERT INTO TW_原単位 SELECT * FROM TM_原単位"
                Publication.EcoMDB.Conect.Execute(SSQL)
            Case 1 '原単位選択
                SSQL = "INSERT INTO TW_原単位選択 SELECT * FROM TM_原単位選択"
                Publication.EcoMDB.Conect.Execute(SSQL)
            Case 2 '特性化係数バージョン
                SSQL = "INSERT INTO TW_原単位特性化係数バージョン SELECT * FROM TM_原単位特性化係数バージョン"
                Publication.EcoMDB.Conect.Execute(SSQL)
        End Select
    End Function

End Class
