Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Text
Imports System.Math

Public Class C18_ライセンス更新
    Public Licence_Data As ライセンス更新情報

    Sub New()
        Licence_Data = New ライセンス更新情報
    End Sub

    ''' <summary>
    ''' Flips all eight bits of the character code of the first character of dt by XOR with
    ''' &amp;HFF, so applying it twice gives back the original character; for example, "A" (65)
    ''' becomes code 190. An empty dt makes Asc raise an error.
    ''' </summary>
    Private Function Mask_data(ByVal dt As String) As String
        Dim str_buf As String
        str_buf = Chr(Asc(dt) Xor &HFF)
        Mask_data = str_buf
    End Function
    ''' <summary>
    ''' Reads the first line of the file at curdir_Renamed and unscrambles a start date and a day
    ''' count from it. It checks them against the TM_お試し版 row, writes the new period, then deletes
    ''' the file. It returns 0 on success and -1 after showing a message on any rejection.
    ''' </summary>
    Public Function ライセンス更新処理(ByVal curdir_Renamed As String, ByVal dstfile As String) As Integer
        Dim i As Integer
        Dim strText As String
        Dim strFileLine As String
        Dim strLine As String
        Dim StartDate As String
        Dim EndDate As String
        Dim EndDay As String
        Dim rsTrial As Recordset
        Dim cmdUpdate As ADODB.Command

        Dim SQL As String
        Dim sbuf As String
        Dim textStream As IO.StreamReader
        Try
            ' Any failure to open the file, not only a permissions problem, is reported with the
            ' access-rights message. The file is read with the system's default ANSI code page.
            textStream = New IO.StreamReader(curdir_Renamed, System.Text.Encoding.Default)
        Catch ex As Exception
            EMsg.Eco_MsgBox_Cri("指定されたファイルには、アクセス権限がありません。")
            Return -1
        End Try

        strFileLine = textStream.ReadLine
        If Mid(strFileLine, 1, 5) <> "BRIMEFEN" Then
            EMsg.Eco_MsgBox_Cri("指定されたファイルは、ライセンス更新用ファイルではありません。")

            textStream.Close()
            Return -1

        End If
        textStream.Close()

        ' The 12 characters after the 5-character prefix hold the data. Positions 6, 3, 11, 8, 2,
        ' 12, 10 and 5 give the start date in a 4/2/2 slash-separated layout, and positions 4, 9,
        ' 1 and 7 give a four-character day count, so each of the 12 characters is used exactly
        ' once.
        strText = Mid(strFileLine, 6, 12)

        strLine = ""
        sbuf = Mask_data(Mid(strText, 6, 1))
        strLine = strLine & sbuf
        sbuf = Mask_data(Mid(strText, 3, 1))
        strLine = strLine & sbuf
        sbuf = Mask_data(Mid(strText, 11, 1))
        strLine = strLine & sbuf
        sbuf = Mask_data(Mid(strText, 8, 1))
        strLine = strLine & sbuf & "/"
        sbuf = Mask_data(Mid(strText, 2, 1))
        strLine = strLine & sbuf
        sbuf = Mask_data(Mid(strText, 12, 1))
        strLine = strLine & sbuf & "/"
        sbuf = Mask_data(Mid(strText, 10, 1))
        strLine = strLine & sbuf
        sbuf = Mask_data(Mid(strText, 5, 1))
        strLine = strLine & sbuf


        StartDate = strLine
        strLine = ""
        sbuf = Mask_data(Mid(strText, 4, 1))
        strLine = strLine & sbuf
        sbuf = Mask_data(Mid(strText, 9, 1))
        strLine = strLine & sbuf
        sbuf = Mask_data(Mid(strText, 1, 1))
        strLine = strLine & sbuf
        sbuf = Mask_data(Mid(strText, 7, 1))
        strLine = strLine & sbuf


        EndDay = strLine

        ' Both values must parse before any date arithmetic, since CDate and CDbl below would
        ' otherwise throw.
        If IsDate(StartDate) = False Or IsNumeric(EndDay) = False Then
            EMsg.Eco_MsgBox_Cri("指定されたファイルは、ライセンス更新用ファイルではありません。")

            Return -1

        End If
        '                   設定開始日計算

        sbuf = CStr(Today())
        strLine = CDate(StartDate).AddDays(CDbl(EndDay))

        ' Rejects the file when today is already past its own end (start plus day count); for
        ' example, an end three days before today gives DateDiff 3.
        If DateDiff(DateInterval.Day, CDate(strLine), CDate(sbuf), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) > 0 Then
            EMsg.Eco_MsgBox_Cri("ライセンスファイルに誤りがあります。エコリーフ事業センターへお問い合わせ下さい。")
            Return -1
        End If
        SQL = "SELECT お試しフラグ,スタート日付,試用期限,解除パスワード,JEMAI企業フラグ,解除パスワードキー,解除パスワードキー長さ FROM TM_お試し版"
        rsTrial = New Recordset
        ' Opens as keyset cursor, optimistic lock, text command; only the first row is read.
        rsTrial.Open(SQL, EcoMDB.Conect, 1, 3, 1)
        strText = CStr(rsTrial.Fields(1).Value)
        ' The current end is the stored start plus the stored trial days; strText now keeps the
        ' stored start for the extension below.
        EndDate = CDate(strText).AddDays(CDbl(rsTrial.Fields(2).Value))
        rsTrial.Close()

        '                   開始日よりライセンス更新の日付が以前なら
        '                   エラーとする
        strFileLine = CStr(CDate(StartDate).AddDays(CDbl(EndDay)))
        ' The file's end must fall at least one day after the current end, so a file can only
        ' lengthen the period.
        If DateDiff(DateInterval.Day, CDate(EndDate), CDate(strFileLine), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) < 1 Then
            EMsg.Eco_MsgBox_Cri("ライセンスファイルに誤りがあります。エコリーフ事業センターへお問い合わせ下さい。")

            Return -1

        End If
        ' 当日
        sbuf = CStr(Today())

        ' If the current period has already run out, the file's start and day count simply replace
        ' the stored ones.
        If DateDiff(DateInterval.Day, CDate(EndDate), CDate(sbuf), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) > 0 Then
            ' 更新処理

            SQL = "UPDATE TM_お試し版 SET スタート日付 = ? ,試用期限 = ?"
            cmdUpdate = New ADODB.Command
            cmdUpdate.ActiveConnection = EcoMDB.Conect
            cmdUpdate.CommandText = SQL
            cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("スタート日付", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, StartDate))
            cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("試用期限", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, EndDay))
            cmdUpdate.Execute()
        Else
            ' During a running period, the file's start may lie at most one day after the current
            ' end, keeping the periods continuous.
            If DateDiff(DateInterval.Day, CDate(EndDate), CDate(StartDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) > 1 Then
                EMsg.Eco_MsgBox_Inf("ライセンス契約が継続契約となっていないため、ライセンス契約満了後ライセンス更新を行って下さい。")
                Return -1

            End If
            ' Keeps the stored start and stretches the period to reach the file's end. For
            ' example, a file start 365 days after the stored start, with 365 days, gives 730.
            ' CShort fails if the day count exceeds the Short range.
            i = DateDiff(DateInterval.Day, CDate(strText), CDate(StartDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + CShort(EndDay)
            SQL = "UPDATE TM_お試し版 SET 試用期限 = ?"
            cmdUpdate = New ADODB.Command
            cmdUpdate.ActiveConnection = EcoMDB.Conect
            cmdUpdate.CommandText = SQL
            cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("試用期限", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, CStr(i)))
            cmdUpdate.Execute()
        End If

        EMsg.Eco_MsgBox_Inf("ライセンス更新しました。システムの再立ち上げを行います")


        ' A failed delete is ignored, and the update still counts as successful.
        Try
            System.IO.File.Delete(curdir_Renamed)
        Catch ex As Exception

        End Try
        Return 0
    End Function

End Class
