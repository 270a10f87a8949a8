''' <summary>
''' C07_計算マスタデータ管理 : 計算マスタデータ管理
''' </summary>
''' <remarks> 
''' 処理内容  計算マスタデータを取得
'''           マスタのレコードを取得してKey-Index記録
'''           現在のレコードセット保持
''' </remarks>
Public Class C07_計算マスタデータ管理
    ''' <summary>
    ''' The three recordsets stay open for the object's lifetime. Every lookup below moves the
    ''' current row of the shared recordset to the requested key.
    ''' </summary>
    Dim 原単位_RST As ADODB.Recordset                         '原単位選択レコードセット
    Dim 特性化_RST As ADODB.Recordset                         '特性化選択レコードセット
    Dim インベ_RST As ADODB.Recordset                         'インベントリレコードセット
    ''' <summary>
    ''' Each hashtable maps a master key value to that row's 1-based AbsolutePosition in the
    ''' matching recordset.
    ''' </summary>
    Dim 原単位_Key As New Hashtable                           '原単位キー
    Dim 特性化_Key As New Hashtable                           '特性化データ
    Dim インベ_Key As New Hashtable                           'インベデータ
   
    '========================================================================================
    '機能      : クラス生成(データアクセス)
    '返り値    : 無し
    '機能説明  : クラス生成時にデータ設定
    '備考      : 
    '========================================================================================
    Sub New()
        '選択されているマスタのレコードセット
        Dim SQL As String
        ' The whole master table is loaded once, here in the constructor.
        SQL = "SELECT * From TM_原単位選択"
        
        原単位_RST = New ADODB.Recordset
        原単位_RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, _
                         ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        原単位_Key.Clear()
        ' If a key appears more than once, the later row overwrites the earlier one, so that key
        ' maps to its last row. When the loop ends the cursor sits at EOF, and lookups reposition
        ' it with Move.
        While 原単位_RST.EOF = False
            原単位_Key(原単位_RST.Fields("原単位キー").Value) = 原単位_RST.AbsolutePosition
            原単位_RST.MoveNext()
        End While

        ' Builds the same key-to-position index for the characterization factor master.
        SQL = "SELECT * From TM_特性化係数選択"
        
        特性化_RST = New ADODB.Recordset
        特性化_RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, _
                         ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        特性化_Key.Clear()
        While 特性化_RST.EOF = False
            特性化_Key(特性化_RST.Fields("特性化係数キー").Value) = 特性化_RST.AbsolutePosition
            特性化_RST.MoveNext()
        End While

        ' Builds the same key-to-position index for the inventory master.
        SQL = "SELECT * From TM_インベントリ"
        
        インベ_RST = New ADODB.Recordset
        インベ_RST.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, _
                         ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        インベ_Key.Clear()
        While インベ_RST.EOF = False
            インベ_Key(インベ_RST.Fields("インベントリキー").Value) = インベ_RST.AbsolutePosition
            インベ_RST.MoveNext()
        End While
    End Sub

    '========================================================================================
    '機能      : インベントリ項目取得
    '返り値    : レコードの全項目値
    '機能説明  : 指定のキーのレコードの全ての項目値を取得する
    '備考      : 
    '========================================================================================
    Public Function GetItem(ByVal 区分 As Integer, ByVal Key As String, ByVal ItemNames() As [String]) As [String]()
        ' The result stays Nothing when 区分 is not 0, 1 or 2, or when the key is not in the index.
        Dim w_Items() As String = Nothing
        If 区分 = 0 Then
            If Not IsNothing(原単位_Key(Key)) Then
                '指定のキーのところに移動
                原単位_RST.Move(CType(原単位_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                ' One output value is made per requested field name, in the same order as the
                ' names.
                Dim w_Cnt As Integer = ItemNames.Length - 1
                ReDim w_Items(w_Cnt)

                For i As Integer = 0 To w_Cnt
                    ' As in the GetItems methods below,
                    ' each field passes through Null_Check.
                    w_Items(i) = Null_Check(原単位_RST.Fields(ItemNames(i)))
                Next
            End If


        ElseIf 区分 = 1 Then
            If Not IsNothing(特性化_Key(Key)) Then
                '指定のキーのところに移動
                特性化_RST.Move(CType(特性化_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                Dim w_Cnt As Integer = ItemNames.Length - 1
                ReDim w_Items(w_Cnt)

                For i As Integer = 0 To w_Cnt
                    w_Items(i) = Null_Check(特性化_RST.Fields(ItemNames(i)))
                Next
            End If

        ElseIf 区分 = 2 Then
            If Not IsNothing(インベ_Key(Key)) Then
                '指定のキーのところに移動
                インベ_RST.Move(CType(インベ_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                Dim w_Cnt As Integer = ItemNames.Length - 1
                ReDim w_Items(w_Cnt)

                For i As Integer = 0 To w_Cnt
                    w_Items(i) = Null_Check(インベ_RST.Fields(ItemNames(i)))
                Next
            End If

        End If
        Return w_Items
    End Function

    '========================================================================================
    '機能      : 区分変更
    '返り値    : 変更後の区分
    '機能説明  : 本クラスで対応していない区分に変更できるかの判定と実際の変更
    '備考      : 
    '========================================================================================
    Public Function 区分Change(ByVal 区分 As Integer, ByVal Key As String) As Integer
        ' Returns 区分 unchanged when the key exists. For 区分 2 the inventory row is also checked.
        ' When the key is missing or 区分 is anything else, no Return runs and the function yields
        ' the Integer default 0.
        If 区分 = 0 Then
            If Not IsNothing(原単位_Key(Key)) Then
                Return 区分
            End If
        ElseIf 区分 = 1 Then
            If Not IsNothing(特性化_Key(Key)) Then
                Return 区分
            End If
        ElseIf 区分 = 2 Then
            If Not IsNothing(インベ_Key(Key)) Then
                '指定のキーのところに移動
                インベ_RST.Move(CType(インベ_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                ' An inventory row whose recycle/reuse flag is "1" is reported as -2 instead of 2.
                If "1" = Null_Check(インベ_RST.Fields("リサイクルリユースフラグ")) Then
                    Return 区分 * -1
                Else
                    Return 区分
                End If
            End If
        End If
        
    End Function


    '========================================================================================
    '機能      : インベントリ項目取得
    '返り値    : レコードの全項目値
    '機能説明  : 指定のキーのレコードの全ての項目値を取得する
    '備考      : 
    '========================================================================================
    Public Function GetItem(ByVal 区分 As Integer, ByVal Key As String, ByVal ItemNames() As Integer) As [String]()
        ' Fields are selected by ordinal position in the SELECT * column order. Values are
        ' converted with CType directly, not through Null_Check as in the name-based overload.
        Dim w_Items() As String = Nothing
        If 区分 = 0 Then
            If Not IsNothing(原単位_Key(Key)) Then
                '指定のキーのところに移動
                原単位_RST.Move(CType(原単位_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                Dim w_Cnt As Integer = ItemNames.Length - 1
                ReDim w_Items(w_Cnt)

                For i As Integer = 0 To w_Cnt
                    w_Items(i) = CType(原単位_RST.Fields(ItemNames(i)).Value, String)
                Next
            End If


        ElseIf 区分 = 1 Then
            If Not IsNothing(特性化_Key(Key)) Then
                '指定のキーのところに移動
                特性化_RST.Move(CType(特性化_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                Dim w_Cnt As Integer = ItemNames.Length - 1
                ReDim w_Items(w_Cnt)

                For i As Integer = 0 To w_Cnt
                    w_Items(i) = CType(特性化_RST.Fields(ItemNames(i)).Value, String)
                Next
            End If

        ElseIf 区分 = 2 Then
            If Not IsNothing(インベ_Key(Key)) Then
                '指定のキーのところに移動
                インベ_RST.Move(CType(インベ_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                Dim w_Cnt As Integer = ItemNames.Length - 1
                ReDim w_Items(w_Cnt)

                For i As Integer = 0 To w_Cnt
                    w_Items(i) = CType(インベ_RST.Fields(ItemNames(i)).Value, String)
                Next
            End If

        End If
        Return w_Items
    End Function
    ''' <summary>
    ''' Returns a two-element array: the Japanese name at index 0 and the English name at index 1.
    ''' It returns Nothing for an unknown key or 区分.
    ''' </summary>
    Public Function GetName(ByVal 区分 As Integer, ByVal Key As String) As [String]()
        Dim w_Items() As String = Nothing
        If 区分 = 0 Then
            If Not IsNothing(原単位_Key(Key)) Then
                '指定のキーのところに移動
                原単位_RST.Move(CType(原単位_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                ReDim w_Items(1)
                w_Items(0) = Null_Check(原単位_RST.Fields("原単位名称日本語"))
                w_Items(1) = Null_Check(原単位_RST.Fields("原単位名称英語"))
            End If


        ElseIf 区分 = 1 Then
            If Not IsNothing(特性化_Key(Key)) Then
                '指定のキーのところに移動
                特性化_RST.Move(CType(特性化_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                ReDim w_Items(1)
                w_Items(0) = Null_Check(特性化_RST.Fields("特性化係数名称日本語"))
                w_Items(1) = Null_Check(特性化_RST.Fields("特性化係数名称英語"))
            End If

        ElseIf 区分 = 2 Then
            If Not IsNothing(インベ_Key(Key)) Then
                '指定のキーのところに移動
                インベ_RST.Move(CType(インベ_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
                ReDim w_Items(1)
                w_Items(0) = Null_Check(インベ_RST.Fields("インベントリ名称日本語"))
                w_Items(1) = Null_Check(インベ_RST.Fields("インベントリ名称英語"))
            End If

        End If
        Return w_Items
    End Function

   
    ''' <summary>
    ''' The field-name array is only read. The result follows its order, and Nothing is returned for
    ''' a key not in the index.
    ''' </summary>
    Public Function 原単位GetItems(ByVal Key As String, ByRef w_Items() As String) As [String]()
        Dim w_items2() As String = Nothing
        If Not IsNothing(原単位_Key(Key)) Then
            '指定のキーのところに移動
            原単位_RST.Move(CType(原単位_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
            Dim w_Cnt As Integer = w_Items.Length - 1
            ReDim w_items2(w_Cnt)

            Dim w_i As Integer = 0
            For Each w_r As String In w_Items
                w_items2(w_i) = Null_Check(原単位_RST.Fields(w_r))
                w_i += 1
            Next
            Return w_items2
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same as 原単位GetItems, but reads the characterization factor recordset.
    ''' </summary>
    Public Function 特性化GetItems(ByVal Key As String, ByRef w_Items() As String) As [String]()
        Dim w_items2() As String = Nothing
        If Not IsNothing(特性化_Key(Key)) Then
            '指定のキーのところに移動
            特性化_RST.Move(CType(特性化_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
            Dim w_Cnt As Integer = w_Items.Length - 1
            ReDim w_items2(w_Cnt)

            Dim w_i As Integer = 0
            For Each w_r As String In w_Items
                w_items2(w_i) = Null_Check(特性化_RST.Fields(w_r))
                w_i += 1
            Next
            Return w_items2
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same as 原単位GetItems, but reads the inventory recordset.
    ''' </summary>
    Public Function インベGetItems(ByVal Key As String, ByRef w_Items() As String) As [String]()
        Dim w_items2() As String = Nothing
        If Not IsNothing(インベ_Key(Key)) Then
            '指定のキーのところに移動
            インベ_RST.Move(CType(インベ_Key(Key) - 1, Integer), ADODB.BookmarkEnum.adBookmarkFirst)
            Dim w_Cnt As Integer = w_Items.Length - 1
            ReDim w_items2(w_Cnt)

            Dim w_i As Integer = 0
            For Each w_r As String In w_Items
                w_items2(w_i) = Null_Check(インベ_RST.Fields(w_r))
                w_i += 1
            Next
            Return w_items2
        End If
        Return Nothing
    End Function

End Class
