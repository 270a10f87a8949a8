' Loads settings from the shared EcoMDB.Conect database connection into public fields, and offers
' checks on names and dates that use those values. 設定数値 reads size limits and colours, and 制限文字
' reads the forbidden character codes. 使用期限情報 works out the trial state, and マスタ情報状態 caches the
' master data versions when it is constructed. 制限文字.GetData must run on the EcoChrLimit instance
' before NG_Str_Check is called, because the check reads the codes from that instance and not from
' Me. Check_Status and System_Operation_Check read and write the trial start date and the last run
' timestamp.
Option Strict Off
Option Explicit On

Public Class 設定数値

    Public G_Sheet_Max As Integer
    Public G_Seihin_Row_Max As Integer
    Public G_Seihin_Col_Max As Integer
    Public G_Saito1_Row_Max As Integer
    Public G_Saito1_Col_Max As Integer
    Public G_Saito2_Row_Max As Integer
    Public G_Saito3_Row_Max As Integer
    Public G_Butsu_Row_Max As Integer
    Public G_Shiyou_Row_Max As Integer
    Public G_Haiki_Row_Max As Integer

    Public G_Sentaku_Color As System.Drawing.Color
    Public G_Keisan_Color As Integer
    Public G_Error_Color As Integer

    '最大数／最小数定数
    Public Const DOUBLE_MAX As Double = 1.79769313486231E+308
    Public Const DOUBLE_MIN As Double = -4.94065645841247E-324

    ''' <summary>
    ''' Reads only the first row of TM_設定管理 and always returns 0. Each value is taken by its
    ''' position in the SELECT list, so adding or reordering columns in the query shifts every
    ''' assignment below.
    ''' </summary>
    Public Function GetData() As Integer

        Dim rs As New ADODB.Recordset
        GetData = 0

        Dim sql As String


        sql = ""
        sql = sql & " SELECT 製品分類名最大数, シート名称最大数, 製品用行最大数, 製品用列最大数, "
        sql = sql & " サイト用同一サイト行最大数, サイト用同一サイト列最大数, サイト用消耗品行最大数, サイト用排出物行最大数, "
        sql = sql & " ステージ物流行最大数, ステージ使用行最大数, ステージ廃棄行最大数, "
        sql = sql & " 選択色, 計算色, エラー色"
        sql = sql & " FROM TM_設定管理"
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        G_Sheet_Max = rs.Fields(1).Value
        G_Seihin_Row_Max = rs.Fields(2).Value
        G_Seihin_Col_Max = rs.Fields(3).Value
        G_Saito1_Row_Max = rs.Fields(4).Value
        G_Saito1_Col_Max = rs.Fields(5).Value
        G_Saito2_Row_Max = rs.Fields(6).Value
        G_Saito3_Row_Max = rs.Fields(7).Value
        G_Butsu_Row_Max = rs.Fields(8).Value
        G_Shiyou_Row_Max = rs.Fields(9).Value
        G_Haiki_Row_Max = rs.Fields(10).Value

        ' 選択色 is stored as an integer ARGB value and turned into a Color here, while the other two
        ' colours stay integers.
        G_Sentaku_Color = System.Drawing.Color.FromArgb(rs.Fields(11).Value)
        G_Keisan_Color = rs.Fields(12).Value
        G_Error_Color = rs.Fields(13).Value

        rs.Close()

    End Function
End Class
Public Class 制限文字

    ''' <summary>
    ''' Holds character codes from index 1 to NG_Str_Cnt; slot 0 is allocated but never filled.
    ''' </summary>
    Public NG_Str_Code() As Integer
    Public NG_Str_Cnt As Integer


    Public Function GetData() As Integer

        '初期処理
        Dim rs As New ADODB.Recordset
        Dim icnt As Integer

        GetData = 0


        '==================================================
        '
        '   禁止文字情報取得処理　開始
        '
        '==================================================
        Dim sSQL As String
        sSQL = ""
        sSQL = sSQL & " SELECT 禁止文字コード"
        sSQL = sSQL & " FROM TM_禁止文字"

        ' The MoveLast/MoveFirst pair below moves through the whole result so that RecordCount is
        ' reliable before the array is sized.
        rs.Open(sSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If Not (rs.EOF) Then
            rs.MoveLast()
            rs.MoveFirst()
        End If
        ' ReDim to RecordCount gives indices 0..N. With 3 rows the array has 4 slots, icnt ends at
        ' 4 and NG_Str_Cnt becomes 3. With no rows the array has one slot and the count is 0.
        ReDim NG_Str_Code(rs.RecordCount)

        icnt = 1

        While Not (rs.EOF)
            NG_Str_Code(icnt) = CShort(Null_Check(rs.Fields(0)))
            rs.MoveNext()
            icnt = icnt + 1
        End While

        NG_Str_Cnt = icnt - 1

        rs.Close()

    End Function
    ''' <summary>
    ''' Returns False when the name contains a double quote (Chr(&amp;H22)). The error box is shown
    ''' only when Msg_Flg is True, so callers can check silently.
    ''' </summary>
    Public Function Seihin_Name_Check(ByRef Seihin_Name As String, ByRef Msg_Flg As Boolean) As Boolean

        Seihin_Name_Check = True
        If InStr(1, Seihin_Name, Chr(&H22)) > 0 Then
            Seihin_Name_Check = False
        End If

        If Seihin_Name_Check = False Then
            If Msg_Flg = True Then
                EMsg.Eco_MsgBox_Cri("製品形式の入力値が不正です。" & vbCrLf & "製品形式の名称には以下の文字は使用できません｡" & vbCrLf & vbCrLf & "\" & "  /  :  *  ?  " & Chr(&H22) & "  <  >  |")
            End If
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Returns False when the string contains a single quote. SQL in this code is built by
    ''' concatenating single-quoted literals, and a quote in the value would end such a literal
    ''' early.
    ''' </summary>
    Public Function ReserveWord_Chk(ByRef s As String) As Boolean
        If s.IndexOf(Chr(39)) <> -1 Then
            ReserveWord_Chk = False
        Else
            ReserveWord_Chk = True
        End If
    End Function
    ''' <summary>
    ''' Tests both the ASCII and the full-width forms of colon, backslash/yen, slash, question mark,
    ''' asterisk and square brackets. Any hit sets the result to False, but every test still runs.
    ''' </summary>
    Public Function Sheet_Name_Check(ByRef s As String) As Boolean

        Sheet_Name_Check = True

        If s.IndexOf(Chr(58)) <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf("：") <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf(Chr(92)) <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf("￥") <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf(Chr(47)) <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf("／") <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf(Chr(63)) <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf("？") <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf(Chr(42)) <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf("＊") <> -1 Then
            Sheet_Name_Check = False
        End If


        If s.IndexOf(Chr(91)) <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf(Chr(93)) <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf("［") <> -1 Then
            Sheet_Name_Check = False
        End If

        If s.IndexOf("］") <> -1 Then
            Sheet_Name_Check = False
        End If

        If Sheet_Name_Check = False Then
            EMsg.Eco_MsgBox_Cri("シート名の入力値が不正です。" & vbCrLf & _
                                "シート名称には以下の文字は使用できません。" & vbCrLf & _
                                vbCrLf & _
                                "コロン( : )、円記号(\)、スラッシュ(/)、疑問符(?)、" & _
                                "アスタリスク(*)、左角かっこ( [ )、右角かっこ( ] )")
            ' Exit Function leaves with the current value, False. The Return below is reached only
            ' when all tests passed, so it returns True.
            Exit Function
        End If
        Return Sheet_Name_Check

    End Function
    Public Function NG_Str_Check(ByRef Chk_Str As String) As Boolean

        Dim i As Integer

        NG_Str_Check = True

        ' Does nothing and returns True until GetData has set NG_Str_Cnt. It stops at the first
        ' forbidden code found in Chk_Str.
        For i = 1 To EcoChrLimit.NG_Str_Cnt
            If InStr(1, Chk_Str, Chr(EcoChrLimit.NG_Str_Code(i))) <> 0 Then
                NG_Str_Check = False
                Exit For
            End If
        Next


    End Function
End Class
Public Class 使用期限情報

    Public G_Trial_Chk_Flg As Boolean
    Public Trial_Day As Integer
    Public G_Trial_Flg As Boolean
    Public G_Unlock_Pass As String
    Public G_Rnd_Key_Str As String
    Public G_Rnd_Key_Str_Len As Short
    Public G_BRIMEFEN_Company_Flg As Short

    Public System_Ver As String
    Public System_Eda As String
    Public Reg_System_Ver As String
    Public Reg_System_Eda As String

    Public Zan_Day As Integer
    ''' <summary>
    ''' 0 means usable or not a trial, -1 means the clock check failed, and 1 means the trial period
    ''' has run out.
    ''' </summary>
    Public Licence_Status As Integer

    Public pMsg As WaitDialog2

    ''' <summary>
    ''' Reads the first row of TM_お試し版. A nonzero trial flag skips all date checks and sets
    ''' G_Trial_Flg. With a zero flag, an empty start date is treated as the first run and a filled
    ''' one as a trial in progress. intday is written only on the paths that allow use.
    ''' </summary>
    Public Function Check_Status(ByRef intday As Integer) As Integer
        Dim rs_Trial As ADODB.Recordset
        Dim rs_SysVer As ADODB.Recordset
        Dim sSQL As String

        rs_Trial = New ADODB.Recordset
        rs_SysVer = New ADODB.Recordset
        Licence_Status = 0

        '===========================================
        '		お試し版情報
        '===========================================
        sSQL = "SELECT お試しフラグ,スタート日付,試用期限,解除パスワード,JEMAI企業フラグ,解除パスワードキー,解除パスワードキー長さ FROM TM_お試し版"
        rs_Trial.Open(sSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        G_Trial_Chk_Flg = True
        ' Trial_Day is the trial length in days and is compared against the days elapsed since the
        ' start date.
        Trial_Day = rs_Trial.Fields(2).Value
        G_Trial_Flg = False
        G_Unlock_Pass = Null_Check(rs_Trial.Fields(3))
        G_Rnd_Key_Str = Null_Check(rs_Trial.Fields(5))
        G_Rnd_Key_Str_Len = rs_Trial.Fields(6).Value
        G_BRIMEFEN_Company_Flg = rs_Trial.Fields(4).Value
        '===========================================
        '		システムバージョン情報
        '===========================================
        sSQL = "SELECT バージョン情報,枝番情報 From TM_システムバージョン"
        rs_SysVer.Open(sSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        System_Ver = Null_Check(rs_SysVer.Fields(0))
        System_Eda = Null_Check(rs_SysVer.Fields(1))
        rs_SysVer.Close()

        If rs_Trial.Fields(0).Value = 0 And Null_Check(rs_Trial.Fields(1)) = "" Then
            '=============================
            '		お試し版(現在未使用)
            '=============================
            Reg_System_Ver = GetSetting("BRIMEFEN", "PROG", "VERSION", "")
            Reg_System_Eda = GetSetting("BRIMEFEN", "PROG", "EDABAN", "")
            SaveSetting("BRIMEFEN", "PROG", "VERSION", System_Ver)
            SaveSetting("BRIMEFEN", "PROG", "EDABAN", System_Eda)

            ' The clock check runs before the start date is written, so a set-back clock stops the
            ' program without starting the trial.
            If System_Operation_Check() = False Then
                rs_Trial.Close()
                Licence_Status = -1
                Check_Status = Licence_Status
                Exit Function
            End If

            rs_Trial.Close()
            ' Today becomes the start date in yyyy/MM/dd form with the invariant culture, so later
            ' runs take the second branch and CDate can read it back.
            EcoMDB.Conect.Execute("UPDATE TM_お試し版 SET TM_お試し版.スタート日付 = '" & Today.ToString("yyyy/MM/dd", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "'", , ADODB.CommandTypeEnum.adCmdText)

            intday = Trial_Day
            EMsg.Eco_MsgBox_Inf(pMsg, "システムの使用期限は残り" & StrConv(Trim(CStr(Trial_Day)), vbNarrow) & "日です。")


        ElseIf rs_Trial.Fields(0).Value = 0 And Null_Check(rs_Trial.Fields(1)) <> "" Then
            '=============================
            '		お試し版(使用中)
            '=============================
            If System_Operation_Check() = False Then
                rs_Trial.Close()
                Licence_Status = -1
                Check_Status = Licence_Status
                Exit Function
            End If

            ' Zan_Day is the number of days from the start date to today. With Trial_Day 90 and a
            ' start 40 days ago, Zan_Day is 40, intday is 50 and the remaining days are shown. A
            ' start 10 days ago gives 80, and no message appears.
            Zan_Day = DateDiff(DateInterval.Day, CDate(Null_Check(rs_Trial.Fields(1))), CDate(Today.ToString("yyyy/MM/dd", System.Globalization.DateTimeFormatInfo.InvariantInfo)))
            ' Only strictly more days than Trial_Day counts as expired, so on day 90 of 90 the
            ' program is still usable with intday 0.
            If Zan_Day > Trial_Day Then
                EMsg.Eco_MsgBox_Inf(pMsg, "システムの使用期限(" & StrConv(Trim(CStr(Trial_Day)), vbNarrow) & "日間)を過ぎました。" & vbCr & vbLf & "継続してご使用になる場合は、エコリーフまで問い合わせください。")
                G_Trial_Chk_Flg = False
                Licence_Status = 1
            Else
                ' A start date in the future gives a negative Zan_Day. This blocks use through
                ' G_Trial_Chk_Flg, while Licence_Status stays 0.
                If Zan_Day < 0 Then
                    EMsg.Eco_MsgBox_Inf(pMsg, "システムの使用開始日まであと" & StrConv(Trim(CStr(Math.Abs(Zan_Day))), vbNarrow) & "日です。" & vbCr & vbLf & "本システムはご利用できません。")
                    G_Trial_Chk_Flg = False
                Else
                    intday = Trial_Day - Zan_Day

                    If intday < 60 Then
                        EMsg.Eco_MsgBox_Inf(pMsg, "システムの使用期限は残り" & StrConv(Trim(CStr(Trial_Day - Zan_Day)), vbNarrow) & "日です。")
                    End If
                End If

            End If
            rs_Trial.Close()

        Else
            rs_Trial.Close()
            G_Trial_Flg = True
        End If
        Check_Status = Licence_Status
    End Function
    Public Function System_Operation_Check() As Boolean

        Dim rs_Check As ADODB.Recordset
        Dim sSQL As String
        rs_Check = New ADODB.Recordset

        System_Operation_Check = False

        ' HAVING returns a row only when the latest stored run time is later than now, which means
        ' the computer clock has moved back since the last successful check. The # delimiters make
        ' the formatted text an Access date literal.
        sSQL = "SELECT Max(システム稼働日) From TM_システム稼働日 HAVING "
        sSQL = sSQL & " Max(システム稼働日) > #" & Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "#"

        rs_Check.Open(sSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If rs_Check.RecordCount <> 0 Then
            rs_Check.Close()
            EMsg.Eco_MsgBox_Cri("本システムの稼働日付とコンピュータの日付の関係に異常が発生いたしました。" & vbCr & vbLf & "本システムはご利用できません。")
            Exit Function
        End If

        rs_Check.Close()
        ' After passing, the table is emptied and the current time is stored. This way each run
        ' sets the lower bound that the next run's clock must not fall below.
        EcoMDB.Conect.Execute("DELETE * From TM_システム稼働日", , ADODB.CommandTypeEnum.adCmdText)
        EcoMDB.Conect.Execute("INSERT INTO TM_システム稼働日 ( システム稼働日 ) SELECT '" & Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & "'", , ADODB.CommandTypeEnum.adCmdText)

        System_Operation_Check = True

    End Function
End Class
Public Class マスタ情報状態

    Public G_genDB As String
    Public G_Gen_Get_Flg As Boolean
    Public G_tokuDB As String
    Public G_Toku_Get_Flg As Boolean

    Public Const G_Delete_Key As String = "9999-9999-9999"
    Public Const G_Delete_Str As String = "(削除項目)"

    ''' <summary>
    ''' Reads the first row of the version table. With no rows, both versions are empty and both
    ''' flags are False. Otherwise each flag is False only when its own field is empty.
    ''' </summary>
    Public Sub New()
        Dim sql As String
        Dim rs_Bars_get As ADODB.Recordset
        rs_Bars_get = New ADODB.Recordset
        sql = ""
        sql = sql & "SELECT 原単位バージョンNO,特性化係数バージョンNO FROM TM_原単位特性化係数バージョン"
        rs_Bars_get.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        G_Gen_Get_Flg = True
        G_Toku_Get_Flg = True

        If rs_Bars_get.RecordCount = 0 Then
            G_genDB = ""
            G_tokuDB = ""
            G_Gen_Get_Flg = False
            G_Toku_Get_Flg = False
        Else
            G_genDB = Null_Check(rs_Bars_get.Fields(0))
            G_tokuDB = Null_Check(rs_Bars_get.Fields(1))

            If G_genDB = "" Then G_Gen_Get_Flg = False
            If G_tokuDB = "" Then G_Toku_Get_Flg = False

        End If

        rs_Bars_get.Close()
    End Sub
    ''' <summary>
    ''' Copies the cached versions out through the ByRef arguments without touching the database,
    ''' and always returns 0.
    ''' </summary>
    Public Function DB_Version_Get(ByRef genDB As String, ByRef tokuDB As String) As Integer

        DB_Version_Get = 0

        genDB = G_genDB
        tokuDB = G_tokuDB

    End Function

End Class
