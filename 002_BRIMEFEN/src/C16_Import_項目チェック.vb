' Validates imported CSV values one cell at a time, each check taking the cell's text and
' returning whether it is acceptable. Length and numeric limits come from Publication.EcoItemInfo
' settings, and key checks query the database through 計上_Stage_Get and 原単位キー_Get on
' Publication.EcoMDB.Conect. The duplicate checks record each accepted value in a Hashtable the
' caller owns, so the same table must be passed for every row of one import, starting empty, for
' only first occurrences to pass. Whether an empty string is valid differs from check to check.
Option Explicit On 

Public Class C16_Import_項目チェック

#Region "（項目）チェック"

    ''' <summary>
    ''' Returns True for any input, blank or not, date or not; the IsDate test does not change the
    ''' result.
    ''' </summary>
    Function 日付チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            If IsDate(csvData) Then
                Return True
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Appends /01 so a year/month value is tested as a date, but like 日付チェック it returns True in
    ''' every branch.
    ''' </summary>
    Function 日付2チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            If IsDate(csvData & "/01") Then
                Return True
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Accepts any input, including an empty one.
    ''' </summary>
    Function 文字チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then
            Return True
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Fails on empty text or on text longer than the Sakusei_J setting; the F_ checks treat a
    ''' blank as an error, while the T_ checks let it pass.
    ''' </summary>
    Function F_文字制限_255_チェック(ByVal csvData As String) As Boolean

        F_文字制限_255_チェック = True

        If csvData <> "" Then

            If csvData.Length > Publication.EcoItemInfo.G_Gaiyo_Len.Sakusei_J Then

                F_文字制限_255_チェック = False
            End If
        Else

            F_文字制限_255_チェック = False
        End If

    End Function

    Function F_文字制限_30_チェック(ByVal csvData As String) As Boolean

        F_文字制限_30_チェック = True

        If csvData <> "" Then

            If csvData.Length > Publication.EcoItemInfo.G_Gaiyo_Len.Tani Then

                F_文字制限_30_チェック = False
            End If
        Else

            F_文字制限_30_チェック = False
        End If

    End Function

    ''' <summary>
    ''' Same Tani length limit as F_文字制限_30_チェック, but an empty value passes.
    ''' </summary>
    Function T_文字制限_30_チェック(ByVal csvData As String) As Boolean

        T_文字制限_30_チェック = True

        If csvData <> "" Then

            If csvData.Length > Publication.EcoItemInfo.G_Gaiyo_Len.Tani Then

                T_文字制限_30_チェック = False
            End If
        Else

            T_文字制限_30_チェック = True
        End If

    End Function

    ''' <summary>
    ''' The limit is the literal 100 characters rather than a setting; an empty value passes.
    ''' </summary>
    Function T_文字制限_100_チェック(ByVal csvData As String) As Boolean

        T_文字制限_100_チェック = True

        If csvData <> "" Then

            If csvData.Length > 100 Then

                T_文字制限_100_チェック = False
            End If
        Else

            T_文字制限_100_チェック = True
        End If

    End Function

    '2007.08.27

    Function T_文字制限_255_チェック(ByVal csvData As String) As Boolean

        T_文字制限_255_チェック = True

        ' There is no empty-string guard here, so an empty value passes; csvData must not be
        ' Nothing, because Length is read directly.
        If csvData.Length > Publication.EcoItemInfo.G_Gaiyo_Len.Sakusei_J Then

            T_文字制限_255_チェック = False
        End If

    End Function

    ''' <summary>
    ''' An empty value passes; otherwise IsNumeric decides.
    ''' </summary>
    Function 数値チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            If IsNumeric(csvData) Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If

    End Function
    '原単位用
    '2007.08.28

    Function T_制限数値チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            If IsNumeric(csvData) Then
                ' The bounds are exclusive, so a value equal to Seihin_Kg_Min or Seihin_Kg_Max
                ' fails; an empty value passes and non-numeric text fails.
                If CDbl(csvData) > Publication.EcoItemInfo.G_Gaiyo_Len.Seihin_Kg_Min And CDbl(csvData) < Publication.EcoItemInfo.G_Gaiyo_Len.Seihin_Kg_Max Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return True
        End If

    End Function

    Function フラグ_0OR1_チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            ' The text is compared exactly, so " 1" or 01 fail, and so does an empty value.
            If csvData = "0" Or csvData = "1" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    '2007.08.27

    Function フラグ_1_チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            If csvData = "1" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function
    '2007.08.31

    Function 計上ステージチェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            ' A non-empty value must exist as a 計上ステージNO; 計上_Stage_Get converts it with CDbl, so
            ' non-numeric text raises a conversion error instead of returning False.
            If 計上_Stage_Get(csvData) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    Function 影響データチェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            ' Only the exact strings 直接 or 間接 pass; empty fails.
            If csvData = "直接" Or csvData = "間接" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function
    '2007.08.27

    Function フラグ_1OR2チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            If csvData = "1" Or csvData = "2" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    '構成用
    Function 構成_文字制限Dataチェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            ' The length limit comes from G_Seihin_Len.Data.Seihin_DS_J; an empty value passes.
            If csvData.Length > Publication.EcoItemInfo.G_Seihin_Len.Data.Seihin_DS_J Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function


    ''' <summary>
    ''' Starts as True and returns False only when a value is given, 部品形態No is not 1, and the key is
    ''' missing from TM_原単位選択. With 部品形態No equal to 1, any value passes.
    ''' </summary>
    Function 代表形態キーチェック(ByVal csvData As String, ByVal 部品形態No As Integer) As Boolean

        代表形態キーチェック = True
        If csvData <> "" Then

            If 部品形態No <> 1 Then

                If 原単位キー_Get(csvData) = False Then

                    Return False
                End If

            End If

        End If

    End Function

    ''' <summary>
    ''' An empty value passes; a non-empty one must be a 原単位キー present in TM_原単位選択. 組立Tableキーチェック
    ''' applies the same rule.
    ''' </summary>
    Function 代表形態チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            If 原単位キー_Get(csvData) Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If

    End Function


    Function 組立Tableキーチェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            If 原単位キー_Get(csvData) Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' 部品形態No must be 0 to 3, and it is converted to text for NO1OR2OR3チェック. An empty key then
    ''' passes, but a non-empty key passes only when 部品形態No is 3 and the key exists; 部品形態No 2 with
    ''' any key fails.
    ''' </summary>
    Function 組立形態キーチェック(ByVal csvData As String, ByVal 部品形態No As Integer) As Boolean

        If Me.NO1OR2OR3チェック(部品形態No) = False Then
            Return False
        End If

        If csvData <> "" Then

            If 部品形態No = 3 Then
                If 原単位キー_Get(csvData) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Else
            Return True
        End If

    End Function
    '2007.10.22

    Function NO1OR2OR3チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            ' Accepts 0 through 3 after CDbl, so 3 and 3.0 both pass and an empty value fails.
            ' Non-numeric text makes CDbl throw, which is why インベントリチェック tests IsNumeric first
            ' with AndAlso.
            If CDbl(csvData) = 0 Or CDbl(csvData) = 1 Or CDbl(csvData) = 2 Or CDbl(csvData) = 3 Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    Function 区分チェック(ByVal csvData As String) As Boolean

        If csvData <> "" Then

            ' Accepts 0, 1 or 2 and lets an empty value pass; non-numeric text makes CDbl throw.
            If CDbl(csvData) = 0 Or CDbl(csvData) = 1 Or CDbl(csvData) = 2 Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If

    End Function


#End Region


#Region "行列番号 重複チェック"

    ''' <summary>
    ''' Accepts a numeric value the first time it is seen and records it in gyo_H; a repeat returns
    ''' False. Hashtable.Item returns Nothing for a key not yet stored, which is how a new value is
    ''' detected. Keys are the raw text, so 1 and 01 count as different numbers.
    ''' </summary>
    Function 行Or列番号チェック(ByVal csvData As String, ByRef gyo_H As Hashtable) As Boolean

        If csvData <> "" Then

            If IsNumeric(csvData) Then

                If gyo_H.Count = 0 Then
                    gyo_H.Add(csvData, True)
                    Return True
                Else
                    If IsNothing(gyo_H.Item(csvData)) Then
                        gyo_H.Add(csvData, True)
                        Return True
                    Else
                        Return False
                    End If
                End If

            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Both values must be non-empty and numeric, and the pair is recorded as row,column text in
    ''' H_Table; a pair already present leaves the default False. Example: 3 and 5 stores 3,5, so a
    ''' later 3 and 5 fails while 3 and 6 passes.
    ''' </summary>
    Function 行列関係チェック(ByVal gyo_D As String, ByVal retu_D As String, ByRef H_Table As Hashtable) As Boolean
        Dim datas(1) As String
        行列関係チェック = False

        If gyo_D <> "" Then

            If IsNumeric(gyo_D) Then

                If retu_D <> "" Then

                    If IsNumeric(retu_D) Then

                        If H_Table.Count = 0 Then

                            datas(0) = gyo_D
                            datas(1) = retu_D

                            H_Table.Add(String.Join(",", datas), True)
                            Return True

                        Else
                            If IsNothing(H_Table.Item(gyo_D & "," & retu_D)) Then
                                datas(0) = gyo_D
                                datas(1) = retu_D
                                H_Table.Add(String.Join(",", datas), True)
                                Return True
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Passes only when cd1, cd2 and cd3 are numeric and between 0 and 3, sno is non-empty and
    ''' numeric, and the joined key cd1,cd2,cd3,sno has not been recorded; the key is then added to
    ''' H_Table. Any failing test falls through to the default False.
    ''' </summary>
    Function インベントリチェック(ByVal cd1 As String, _
                                  ByVal cd2 As String, _
                                  ByVal cd3 As String, _
                                  ByVal sno As String, _
                                  ByRef H_Table As Hashtable) As Boolean

        Dim datas(3) As String
        インベントリチェック = False

        If cd1 <> "" Then

            ' AndAlso keeps non-numeric text away from the CDbl calls in NO1OR2OR3チェック.
            If IsNumeric(cd1) AndAlso NO1OR2OR3チェック(cd1) Then

                If IsNumeric(cd1) Then

                    If cd1 <> "" Then

                        If IsNumeric(cd2) AndAlso NO1OR2OR3チェック(cd2) Then

                            If IsNumeric(cd2) Then

                                If cd1 <> "" Then

                                    If IsNumeric(cd3) AndAlso NO1OR2OR3チェック(cd3) Then

                                        If IsNumeric(cd3) Then


                                            ' Read as (sno = "") = False, meaning sno is not
                                            ' empty.
                                            If sno = "" = False Then

                                                If IsNumeric(sno) Then

                                                    If H_Table.Count = 0 Then
                                                        datas(0) = cd1
                                                        datas(1) = cd2
                                                        datas(2) = cd3
                                                        datas(3) = sno
                                                        H_Table.Add(String.Join(",", datas), True)
                                                        Return True

                                                    Else

                                                        If IsNothing(H_Table.Item(cd1 & "," & cd2 & "," & cd3 & "," & sno)) Then
                                                            datas(0) = cd1
                                                            datas(1) = cd2
                                                            datas(2) = cd3
                                                            datas(3) = sno
                                                            H_Table.Add(String.Join(",", datas), True)
                                                            Return True

                                                        End If

                                                    End If

                                                End If
                                            End If

                                        End If

                                    End If

                                End If

                            End If

                        End If

                    End If

                End If

            End If

        End If


    End Function

#End Region


#Region "レコード取得"

    ''' <summary>
    ''' Counts TM_計上ステージ rows matching the value converted to Double and returns True when the count
    ''' is non-zero. The ? placeholder is bound by the appended parameter rather than having the
    ''' value spliced into the SQL text.
    ''' </summary>
    Private Function 計上_Stage_Get(ByVal csvData As String) As Boolean
        Dim rs As ADODB.Recordset
        Dim cmd As ADODB.Command
        Dim Sql As String

        Sql = " SELECT COUNT(*) "
        Sql = Sql & " FROM TM_計上ステージ"
        Sql = Sql & " WHERE 計上ステージNO = ?"

        cmd = New ADODB.Command
        cmd.ActiveConnection = Publication.EcoMDB.Conect
        cmd.CommandText = Sql
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(cmd.CreateParameter("計上ステージNO", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, CDbl(csvData)))

        rs = New ADODB.Recordset
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If rs.Fields(0).Value = 0 Then
            rs.Close()
            Return False

        End If

        rs.Close()
        Return True

    End Function

    Private Function 原単位キー_Get(ByVal csvData As String) As Boolean
        Dim rs As ADODB.Recordset
        Dim cmd As ADODB.Command
        Dim Sql As String

        Sql = " SELECT COUNT(*) "
        Sql = Sql & " FROM TM_原単位選択"
        Sql = Sql & " WHERE 原単位キー = ?"

        cmd = New ADODB.Command
        cmd.ActiveConnection = Publication.EcoMDB.Conect
        cmd.CommandText = Sql
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        ' ADO needs a positive size for a variable-length string parameter, so an empty key still
        ' gets size 1.
        cmd.Parameters.Append(cmd.CreateParameter("原単位キー", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(csvData)), csvData))

        rs = New ADODB.Recordset
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If rs.Fields(0).Value = 0 Then
            rs.Close()
            Return False

        End If

        rs.Close()
        Return True

    End Function

#End Region


End Class
