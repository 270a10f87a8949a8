''' <summary>
''' Loads lookup tables from the database when constructed and answers name-to-code queries against
''' them. Each loader runs one or more SELECTs through EcoMDB.Conect and stores one ComboDate保持 per
''' row, keyed by its Name, in the hashtable for that category. コード取得 uses the 取得種別 value to pick a
''' table and returns the Value stored for a name. The transport rows are also kept in query order,
''' so 輸送コード取得 can return a name by position. Loading errors are shown in a message box, and
''' construction goes on with whatever was loaded.
''' </summary>
Public Class C03_Csvデータリスト情報チェック

#Region "プロパティ"
    ''' <summary>
    ''' Each table maps a name to a holder whose Value is the code. When two rows share a name, the
    ''' later row replaces the earlier.
    ''' </summary>
    Private h_data_buhin As New Hashtable
    Private h_data_kubun As New Hashtable
    Private h_data_meisyo As New Hashtable
    Private h_data_yusou As New Hashtable
    Private h_data_kakou As New Hashtable
    Private h_data_kumitate As New Hashtable
    ''' <summary>
    ''' Holds transport names in the ORDER BY シーケンスNO order of the query; its indices are what
    ''' 輸送コード取得 expects.
    ''' </summary>
    Private l_data_yusou As ArrayList
#End Region

    '================================================================================
    'DATE    : 2012/03/21
    'COMMENTS: コンストラクタ
    '================================================================================
    Public Sub New()
        h_data_buhin.Clear()
        h_data_kubun.Clear()
        h_data_meisyo.Clear()
        h_data_yusou.Clear()
        h_data_kakou.Clear()
        h_data_kumitate.Clear()
        ' The list must exist before 名称単位データ取得_輸送 adds to it, which is why it is created before
        ' コンボ配列作成 runs.
        l_data_yusou = New ArrayList
        l_data_yusou.Clear()

        コンボ配列作成()
    End Sub

    ''' <summary>
    ''' The loaders are independent: a failed query leaves only its own table empty or partly
    ''' filled, and the later loaders still run.
    ''' </summary>
    Private Sub コンボ配列作成()
        TM_部品形態取得()
        TM_原単位選択取得_加工()
        TM_原単位選択取得_組立()
        TM_データ区分取得()
        名称単位データ取得()
        名称単位データ取得_輸送()
    End Sub
    '''**************************************************************************
    '''<summary>
    '''TM_部品形態の読み込み
    '''</summary>
    '''<remarks>
    '''変更履歴：
    '''   2012.03.21 : 
    '''</remarks>
    '''**************************************************************************
    Private Sub TM_部品形態取得()

        Dim rs As New ADODB.Recordset
        Dim sql As String = ""

        Dim c As ComboDate保持 = Nothing

        sql = "SELECT"
        sql = sql & " 部品形態NO, 部品形態"
        sql = sql & " From "
        sql = sql & " TM_部品形態"

        Try
            ' Item(name) = c adds a new key or overwrites an existing one, so duplicate names
            ' never raise an error.
            rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                c = New ComboDate保持()
                c.Value = Null_Check(rs.Fields(0))
                c.Name = Null_Check(rs.Fields(1))
                h_data_buhin.Item(c.Name) = c

                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '''**************************************************************************
    '''<summary>
    '''TM_原単位選択(加工)の読み込み
    '''</summary>
    '''<remarks>
    '''変更履歴：
    '''   2012.03.21 : 
    '''</remarks>
    '''**************************************************************************
    Private Sub TM_原単位選択取得_加工()

        Dim rs As New ADODB.Recordset
        Dim sql As String = ""

        Dim c As ComboDate保持 = Nothing

        sql = "SELECT 原単位キー, 原単位名称日本語 "
        sql = sql & " FROM TM_原単位選択"
        ' Only rows whose 小分類1 is '加工' and whose 製品用フラグ is 1 are loaded.
        sql = sql & " WHERE 小分類1 = '加工'"
        sql = sql & " And 製品用フラグ = 1 "

        Try
            rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                c = New ComboDate保持()
                c.Value = Null_Check(rs.Fields(0))
                c.Name = Null_Check(rs.Fields(1))
                h_data_kakou.Item(c.Name) = c
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '''**************************************************************************
    '''<summary>
    '''TM_原単位選択(組立)の読み込み
    '''</summary>
    '''<remarks>
    '''変更履歴：
    '''   2012.03.21 : 
    '''</remarks>
    '''**************************************************************************
    Private Sub TM_原単位選択取得_組立()

        Dim rs As New ADODB.Recordset
        Dim sql As String = ""

        Dim c As ComboDate保持 = Nothing

        sql = "SELECT 原単位キー, 原単位名称日本語 "
        sql = sql & " FROM TM_原単位選択"
        ' Same query as the 加工 loader, but filtered on '組立' and stored in h_data_kumitate.
        sql = sql & " WHERE 小分類1 = '組立'"
        sql = sql & " And 製品用フラグ = 1 "

        Try
            rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                c = New ComboDate保持()
                c.Value = Null_Check(rs.Fields(0))
                c.Name = Null_Check(rs.Fields(1))
                h_data_kumitate.Item(c.Name) = c
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    '''**************************************************************************
    '''<summary>
    '''TM_データ区分の読み込み
    '''</summary>
    '''<remarks>
    '''変更履歴：
    '''   2012.03.23 :
    '''</remarks>
    '''**************************************************************************
    Private Sub TM_データ区分取得()

        Dim rs As New ADODB.Recordset
        Dim sql As String = ""

        Dim c As ComboDate保持 = Nothing

        ' DISTINCT removes only identical number/name pairs. Two numbers with the same name still
        ' collide, and the last one read wins.
        sql = "SELECT DISTINCT"
        sql = sql & " データ区分NO,データ区分 "
        sql = sql & " From "
        sql = sql & " TM_データ区分"

        Try
            rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                c = New ComboDate保持()
                c.Value = Null_Check(rs.Fields(0))
                c.Name = Null_Check(rs.Fields(1))
                h_data_kubun.Item(c.Name) = c
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Private Sub 名称単位データ取得()

        Dim rs As New ADODB.Recordset
        Dim sql As String = ""

        Dim c As ComboDate保持 = Nothing

        ' Three tables fill the same h_data_meisyo. A name found in a later table overwrites an
        ' earlier one, so インベントリ entries win over 特性化係数, which win over 原単位.
        Try

            sql = "SELECT 原単位キー, 原単位名称日本語"
            sql = sql & " FROM TM_原単位選択"

            rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                c = New ComboDate保持()
                c.Value = Null_Check(rs.Fields(0))
                c.Name = Null_Check(rs.Fields(1))
                h_data_meisyo.Item(c.Name) = c
                rs.MoveNext()
            Loop
            ' The same recordset is reopened after Close. If any query fails, the queries after it
            ' are skipped and the open recordset is not closed.
            rs.Close()

            sql = "SELECT 特性化係数キー, 特性化係数名称日本語"
            sql = sql & " FROM TM_特性化係数選択"

            rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                c = New ComboDate保持()
                c.Value = Null_Check(rs.Fields(0))
                c.Name = Null_Check(rs.Fields(1))
                h_data_meisyo.Item(c.Name) = c
                rs.MoveNext()
            Loop
            rs.Close()

            sql = "SELECT インベントリキー, インベントリ名称日本語"
            sql = sql & " FROM TM_インベントリ"

            rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                c = New ComboDate保持()
                c.Value = Null_Check(rs.Fields(0))
                c.Name = Null_Check(rs.Fields(1))
                h_data_meisyo.Item(c.Name) = c
                rs.MoveNext()
            Loop
            rs.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Private Sub 名称単位データ取得_輸送()

        Dim rs As New ADODB.Recordset
        Dim sql As String = ""

        Dim c As ComboDate保持 = Nothing

        sql = "SELECT 原単位キー, 原単位名称日本語"
        sql = sql & " From TM_原単位選択"
        ' Only rows whose 小分類1 is '輸送' and whose 物流フラグ is 1 are loaded; the sort fixes the list
        ' positions.
        sql = sql & " WHERE 小分類1 = '輸送' And 物流フラグ = 1"
        sql = sql & " ORDER BY シーケンスNO"

        Try
            rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                c = New ComboDate保持()
                c.Value = Null_Check(rs.Fields(0))
                c.Name = Null_Check(rs.Fields(1))
                h_data_yusou.Item(c.Name) = c
                ' The list keeps every row, duplicates included, while the hashtable keeps only
                ' the last holder per name.
                l_data_yusou.Add(c.Name)
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' 名称データからValueを返す
    ''' </summary>
    ''' <param name="名称"></param>
    ''' <param name="データ区分"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function コード取得(ByRef 名称 As String, _
                               ByRef データ区分 As 取得種別) As String

        Dim h As Hashtable
        Dim c As ComboDate保持 = Nothing

        コード取得 = ""

        ' A データ区分 outside the six enum members leaves h as Nothing, and the lookup below then
        ' throws NullReferenceException.
        Select Case データ区分
            Case 取得種別.buhin
                h = h_data_buhin
            Case 取得種別.kubun
                h = h_data_kubun
            Case 取得種別.meisyo
                h = h_data_meisyo
            Case 取得種別.yusou
                h = h_data_yusou
            Case 取得種別.kakou
                h = h_data_kakou
            Case 取得種別.kumitate
                h = h_data_kumitate
        End Select

        ' A missing key makes the Hashtable return Nothing, so an unknown name yields "". Matching
        ' is exact: a name with a trailing space finds nothing.
        If IsNothing(h(名称)) = False Then
            c = h(名称)
            コード取得 = c.Value
        End If

    End Function

    ''' <summary>
    ''' 配列 is a zero-based index into l_data_yusou, and the stored name is returned. If the query
    ''' returned rows A, B, C, index 1 gives B's name; index 3 throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function 輸送コード取得(ByRef 配列 As Integer) As String

        輸送コード取得 = ""
        輸送コード取得 = l_data_yusou.Item(配列)

    End Function

    ''' <summary>
    ''' Chooses which lookup table コード取得 searches.
    ''' </summary>
    Enum 取得種別 As Integer
        buhin = 0
        kubun = 1
        meisyo = 2
        yusou = 3
        kakou = 4
        kumitate = 5
    End Enum

End Class
