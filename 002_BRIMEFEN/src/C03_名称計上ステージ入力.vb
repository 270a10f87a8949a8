''' <summary>
''' Supplies the drop-down lists for the stage and name entry screen by reading tables through the
''' shared ADODB connection EcoMDB.Conect. Each function builds a SELECT, opens a recordset, copies
''' its rows in order into a zero-based String array, and closes the recordset. The name and number
''' lookups come in pairs that use the same table, filter and ordering, so equal indexes in the two
''' arrays describe the same row. Get_SheetCombo_Data instead fills a name array and a number array
''' in one pass from a table chosen by SW. Any failure shows a critical message and asks the
''' application to exit.
''' </summary>
Public Class C03_名称計上ステージ入力

    '計上ステージのコンボデータ取得
    Public Function Get_計上ステージ名Combo_Data() As String()

        Dim i As Integer = 0
        Dim max As Integer
        Dim myRcs As ADODB.Recordset
        Dim myCmdSelect As String
        Dim Figure_Data() As String

        Try

            'データの設定
            myCmdSelect = "SELECT 計上ステージ "
            myCmdSelect += "FROM TM_計上ステージ "
            ' Sorting by 計上ステージNO, the same key Get_計上ステージNoCombo_Data uses, keeps each name at
            ' the same index as its number; changing either ORDER BY breaks that pairing.
            myCmdSelect += "ORDER BY 計上ステージNO ASC"

            'レコードセットオープン
            myRcs = New ADODB.Recordset
            ' The recordset is opened on the shared connection EcoMDB.Conect, which must already
            ' be open when this is called; the code only reads from it.
            myRcs.Open(myCmdSelect, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            ' max is the last index: 3 rows give max = 2 and a 3-element array. Zero rows give -1,
            ' and a RecordCount of -1 gives -2; both go to the Nothing branch.
            max = myRcs.RecordCount - 1

            If max > -1 Then
                ReDim Figure_Data(max)

                If max > -1 Then
                    ' MoveFirst places the cursor on the first row, and each MoveNext after a copy
                    ' advances one row, so the loop reads exactly max + 1 rows, each passed
                    ' through Null_Check before it is stored.
                    myRcs.MoveFirst()
                    For i = 0 To max
                        Figure_Data(i) = Null_Check(myRcs.Fields(0))
                        myRcs.MoveNext()
                    Next i
                End If
            Else
                ' Callers get Nothing, not an empty array, when the table has no rows, so they
                ' must test for Nothing before reading Length or indexing.
                Figure_Data = Nothing
            End If

            'レコードセットクローズ
            myRcs.Close()

        Catch Exp As Data.DBConcurrencyException
            ' Both handlers show the full exception text in a critical message box and call
            ' Application.Exit, which returns normally, so control still reaches the Return below.
            EMsg.Eco_MsgBox_Cri(Exp.ToString)
            System.Windows.Forms.Application.Exit()
        Catch E As Exception
            EMsg.Eco_MsgBox_Cri(E.ToString)
            System.Windows.Forms.Application.Exit()
        End Try

        ' After an error this returns whatever Figure_Data held, which is Nothing if the failure
        ' came before the ReDim.
        Return Figure_Data

    End Function

    '計上ステージNoのコンボデータ取得
    Public Function Get_計上ステージNoCombo_Data() As String()

        Dim i As Integer = 0
        Dim max As Integer
        Dim myRcs As ADODB.Recordset
        Dim myCmdSelect As String
        Dim Figure_Data() As String

        Try

            'データの設定
            myCmdSelect = "SELECT 計上ステージNO "
            myCmdSelect += "FROM TM_計上ステージ "
            ' Same ORDER BY as the name query, so index i here is the number for name i there,
            ' provided the table does not change between the two calls.
            myCmdSelect += "ORDER BY 計上ステージNO ASC"

            'レコードセットオープン
            myRcs = New ADODB.Recordset
            myRcs.Open(myCmdSelect, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            max = myRcs.RecordCount - 1

            If max > -1 Then
                ReDim Figure_Data(max)

                If max > -1 Then
                    myRcs.MoveFirst()
                    For i = 0 To max
                        ' Only field 0, 計上ステージNO, is read, and it is stored in a String array, so
                        ' callers receive the number as text.
                        Figure_Data(i) = Null_Check(myRcs.Fields(0))
                        myRcs.MoveNext()
                    Next i
                End If
            Else
                Figure_Data = Nothing
            End If

            'レコードセットクローズ
            myRcs.Close()

        Catch Exp As Data.DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(Exp.ToString)
            System.Windows.Forms.Application.Exit()
        Catch E As Exception
            EMsg.Eco_MsgBox_Cri(E.ToString)
            System.Windows.Forms.Application.Exit()
        End Try

        Return Figure_Data

    End Function

    '影響種別データの取得
    Public Function Get_影響種別Combo_Data() As String()

        Dim i As Integer = 0
        Dim max As Integer
        Dim myRcs As ADODB.Recordset
        Dim myCmdSelect As String
        Dim Figure_Data() As String

        Try

            'データの設定
            myCmdSelect = "SELECT 種別 "
            myCmdSelect += "FROM TM_影響種別 "
            ' Ordered by 番号 so that this list lines up index by index with Get_影響種別NoCombo_Data.
            myCmdSelect += "ORDER BY 番号 ASC"

            'レコードセットオープン
            myRcs = New ADODB.Recordset
            myRcs.Open(myCmdSelect, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            max = myRcs.RecordCount - 1

            If max > -1 Then
                ReDim Figure_Data(max)

                If max > -1 Then
                    myRcs.MoveFirst()
                    For i = 0 To max
                        Figure_Data(i) = Null_Check(myRcs.Fields(0))
                        myRcs.MoveNext()
                    Next i
                End If
            Else
                Figure_Data = Nothing
            End If

            'レコードセットクローズ
            myRcs.Close()

        Catch Exp As Data.DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(Exp.ToString)
            System.Windows.Forms.Application.Exit()
        Catch E As Exception
            EMsg.Eco_MsgBox_Cri(E.ToString)
            System.Windows.Forms.Application.Exit()
        End Try

        Return Figure_Data

    End Function

    '影響種別番号のコンボデータ取得
    Public Function Get_影響種別NoCombo_Data() As String()

        Dim i As Integer = 0
        Dim max As Integer
        Dim myRcs As ADODB.Recordset
        Dim myCmdSelect As String
        Dim Figure_Data() As String

        Try

            'データの設定
            myCmdSelect = "SELECT 番号 "
            myCmdSelect += "FROM TM_影響種別 "
            ' Returns the 番号 column in the same order as the 種別 list, letting a caller map a
            ' selected index back to its number.
            myCmdSelect += "ORDER BY 番号 ASC"

            'レコードセットオープン
            myRcs = New ADODB.Recordset
            myRcs.Open(myCmdSelect, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            max = myRcs.RecordCount - 1

            If max > -1 Then
                ReDim Figure_Data(max)

                If max > -1 Then
                    myRcs.MoveFirst()
                    For i = 0 To max
                        Figure_Data(i) = Null_Check(myRcs.Fields(0))
                        myRcs.MoveNext()
                    Next i
                End If
            Else
                Figure_Data = Nothing
            End If

            'レコードセットクローズ
            myRcs.Close()

        Catch Exp As Data.DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(Exp.ToString)
            System.Windows.Forms.Application.Exit()
        Catch E As Exception
            EMsg.Eco_MsgBox_Cri(E.ToString)
            System.Windows.Forms.Application.Exit()
        End Try

        Return Figure_Data

    End Function

    '複写元部組コンボデータ取得
    Public Function Get_複写部組Combo_Data(ByRef ProductNo As String) As String()

        Dim i As Integer = 0
        Dim max As Integer
        Dim myRcs As ADODB.Recordset
        Dim myCmdSelect As String
        Dim Figure_Data() As String

        Try

            'データの設定
            myCmdSelect = "SELECT 部組名称 "
            myCmdSelect += "  FROM TT_部組管理 "
            ' CLng turns ProductNo into a Long before it is written into the SQL, so only a number
            ' is appended: "007" becomes 7, giving WHERE 製品分類No=7. Text that is not numeric makes
            ' CLng throw, and the catch below then ends the application. ProductNo is passed ByRef
            ' but never changed.
            myCmdSelect += " WHERE 製品分類No=" & CLng(ProductNo).ToString() '2003/06/14カスタマイズ（検収対応）
            ' Ordered by 部組No to match Get_複写部組NoCombo_Data, which reads the same table with the
            ' same filter.
            myCmdSelect += " ORDER BY 部組No ASC"

            'レコードセットオープン
            myRcs = New ADODB.Recordset
            myRcs.Open(myCmdSelect, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            max = myRcs.RecordCount - 1

            If max > -1 Then
                ReDim Figure_Data(max)

                If max > -1 Then
                    myRcs.MoveFirst()
                    For i = 0 To max
                        Figure_Data(i) = Null_Check(myRcs.Fields(0))
                        myRcs.MoveNext()
                    Next i
                End If
            Else
                ' A 製品分類No with no 部組 rows yields an empty recordset and therefore Nothing.
                Figure_Data = Nothing
            End If

            'レコードセットクローズ
            myRcs.Close()

        Catch Exp As Data.DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(Exp.ToString)
            System.Windows.Forms.Application.Exit()
        Catch E As Exception
            EMsg.Eco_MsgBox_Cri(E.ToString)
            System.Windows.Forms.Application.Exit()
        End Try

        Return Figure_Data

    End Function

    '複写元部組Noのコンボデータ取得 
    Public Function Get_複写部組NoCombo_Data(ByRef ProductNo As String) As String()

        Dim i As Integer = 0
        Dim max As Integer
        Dim myRcs As ADODB.Recordset
        Dim myCmdSelect As String
        Dim Figure_Data() As String

        Try

            'データの設定
            myCmdSelect = "SELECT 部組No "
            myCmdSelect += "  FROM TT_部組管理 "
            ' Same filter and conversion as the name query; both calls must receive the same
            ' ProductNo for their arrays to pair up.
            myCmdSelect += " WHERE 製品分類No=" & CLng(ProductNo).ToString() '2003/06/14カスタマイズ（検収対応）
            myCmdSelect += " ORDER BY 部組No ASC"

            'レコードセットオープン
            myRcs = New ADODB.Recordset
            myRcs.Open(myCmdSelect, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            max = myRcs.RecordCount - 1

            If max > -1 Then
                ReDim Figure_Data(max)

                If max > -1 Then
                    myRcs.MoveFirst()
                    For i = 0 To max
                        Figure_Data(i) = Null_Check(myRcs.Fields(0))
                        myRcs.MoveNext()
                    Next i
                End If
            Else
                Figure_Data = Nothing
            End If

            'レコードセットクローズ
            myRcs.Close()

        Catch Exp As Data.DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(Exp.ToString)
            System.Windows.Forms.Application.Exit()
        Catch E As Exception
            EMsg.Eco_MsgBox_Cri(E.ToString)
            System.Windows.Forms.Application.Exit()
        End Try

        Return Figure_Data

    End Function

    '各シート名称及び名称NOのコンボデータ取得
    Public Function Get_SheetCombo_Data(ByVal Gai_No As String, ByVal Bukumi As String, ByRef SW As Short, ByRef w_Arr1() As String, ByRef w_Arr2() As String) As Object

        Dim i As Integer = 0
        Dim max As Integer
        Dim myRcs As ADODB.Recordset
        Dim myCmdSelect As String

        Try

            ' SW picks one of six sheet tables; every branch filters on both 製品分類NO and 部組NO, each
            ' converted with CLng, and orders by the sheet number. Any other SW leaves myCmdSelect
            ' unset, so Open raises and the catch below ends the application.
            Select Case SW
                Case 1  '製品用シート名称コンボ用
                    'データの設定
                    myCmdSelect = "SELECT 製品用シート名称,製品用シート名称NO "
                    myCmdSelect += "FROM TT_製品用シート "
                    myCmdSelect += "WHERE 製品分類NO=" & CLng(Gai_No).ToString()
                    myCmdSelect += "  AND 部組NO=" & CLng(Bukumi).ToString()
                    myCmdSelect += " ORDER BY 製品用シート名称NO ASC"

                Case 2   'サイト用シート名称コンボ用

                    myCmdSelect = "SELECT サイト用シート名称,サイト用シート名称NO "
                    myCmdSelect += " FROM TT_サイト用シート "
                    myCmdSelect += " WHERE 製品分類NO=" & CLng(Gai_No).ToString()
                    myCmdSelect += "   AND 部組NO=" & CLng(Bukumi).ToString()
                    myCmdSelect += " ORDER BY サイト用シート名称NO ASC"
                Case 3   '物流シート名称コンボ用
                    myCmdSelect = "SELECT 物流シート名称,物流シート名称NO "
                    myCmdSelect += " FROM TT_物流シート "
                    myCmdSelect += " WHERE 製品分類NO=" & CLng(Gai_No).ToString()
                    myCmdSelect += "   AND 部組NO=" & CLng(Bukumi).ToString()
                    myCmdSelect += " ORDER BY 物流シート名称NO ASC"

                Case 4   '使用シート名称コンボ用
                    myCmdSelect = "SELECT 使用シート名称,使用シート名称NO "
                    myCmdSelect += " FROM TT_使用シート "
                    myCmdSelect += " WHERE 製品分類NO=" & CLng(Gai_No).ToString()
                    myCmdSelect += "   AND 部組NO=" & CLng(Bukumi).ToString()
                    myCmdSelect += " ORDER BY 使用シート名称NO ASC"

                Case 5  '廃棄シート名称コンボ用
                    myCmdSelect = "SELECT 廃棄シート名称,廃棄シート名称NO "
                    myCmdSelect += " FROM TT_廃棄シート "
                    myCmdSelect += " WHERE 製品分類NO=" & CLng(Gai_No).ToString()
                    myCmdSelect += "   AND 部組NO=" & CLng(Bukumi).ToString()
                    myCmdSelect += " ORDER BY 廃棄シート名称NO ASC"

                Case 6  'リサイクルシート名称コンボ用
                    myCmdSelect = "SELECT リサイクルシート名称,リサイクルシート名称NO "
                    myCmdSelect += " FROM TT_リサイクルシート "
                    myCmdSelect += " WHERE 製品分類NO=" & CLng(Gai_No).ToString()
                    myCmdSelect += "   AND 部組NO=" & CLng(Bukumi).ToString()
                    myCmdSelect += " ORDER BY リサイクルシート名称NO ASC"

            End Select

            'レコードセットオープン
            myRcs = New ADODB.Recordset
            myRcs.Open(myCmdSelect, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            max = myRcs.RecordCount - 1

            If max > -1 Then
                ' The two ByRef arrays are resized together, so w_Arr1(i) holds the sheet name and
                ' w_Arr2(i) the sheet number of the same row; whatever arrays the caller passed in
                ' are replaced.
                ReDim w_Arr1(max)
                ReDim w_Arr2(max)

                If max > -1 Then
                    myRcs.MoveFirst()
                    For i = 0 To max
                        w_Arr1(i) = Null_Check(myRcs.Fields(0))
                        ' Field 1 is the second selected column, the sheet number, in every SW
                        ' branch, so this line needs no case of its own.
                        w_Arr2(i) = Null_Check(myRcs.Fields(1))
                        myRcs.MoveNext()
                    Next i
                End If
            Else
                ' With no rows both arrays become Nothing, so the caller's previous contents are
                ' dropped.
                w_Arr1 = Nothing
                w_Arr2 = Nothing
            End If

            'レコードセットクローズ
            myRcs.Close()

        Catch Exp As Data.DBConcurrencyException
            EMsg.Eco_MsgBox_Cri(Exp.ToString)
            System.Windows.Forms.Application.Exit()
        Catch E As Exception
            ' Whether or not an error occurs, the function reaches End Function with no Return, so
            ' its Object result is Nothing; the data comes back only through w_Arr1 and w_Arr2,
            ' which keep whatever state they had when any error struck.
            EMsg.Eco_MsgBox_Cri(E.ToString)
            System.Windows.Forms.Application.Exit()
        End Try

    End Function

End Class
