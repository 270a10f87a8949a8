' Holds the state for several screens and the program's version data, and reads a shared database
' through ADODB on EcoMDB.Conect. The analysis method here runs the same three-table join against
' six sheet tables and appends indented text lines to a caller's ArrayList: a product-form header,
' a 部組 header, then sheet names. シート数 looks up one 製品分類NO and sums row counts from those six
' tables. システムバージョン reads the workbook version and then the database version when it is
' constructed, and CheckSystemVersions compares those stored strings against minimum values. The
' other classes are simple holders whose Clear or constructor sets their defaults.
Partial Public Class 製品概要画面情報

    ''' <summary>
    ''' Inside シート中間フラグチェック_解析 the parameter of the same name hides this field, so the method never
    ''' reads or writes it.
    ''' </summary>
    Public Bukumi As String


    ''' <summary>
    ''' Results come back only through rtn, which must already exist; Add appends, so entries the
    ''' caller already put there are kept. The six blocks share Prev and never reset it, so a header
    ''' is written only when its value differs from the last one written. For example, product P
    ''' with 部組 B and sheets S1 and S2 in the first table gives "製品形式:P", "  部組:B", "    シート名称:S1",
    ''' "    シート名称:S2", and matching rows from a later table add only their sheet lines.
    ''' </summary>
    Public Function シート中間フラグチェック_解析(ByVal ProductName As String, ByVal Bukumi As String, ByRef rtn As ArrayList)

        Dim rs As ADODB.Recordset
        Dim sql As String
        ' Prev(0) holds the last product form written and Prev(1) the last 部組. Both start as
        ' Nothing, so the first row with non-empty values writes both headers.
        Dim Prev(2) As String

        sql = "SELECT A.製品形式日本語,B.部組名称,C.製品用シート名称,C.中間保存フラグ"
        sql = sql & " FROM TT_製品概要 A,TT_部組管理 B,TT_製品用シート C"
        sql = sql & " WHERE "
        ' Both names go through _Q and are placed inside quoted literals. The join rows are then
        ' narrowed to this product form and this 部組.
        sql = sql & " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sql = sql & " B.部組名称='" & _Q(Bukumi) & "' AND"
        sql = sql & " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        ' Only sheets whose 中間保存フラグ is 0 are listed.
        sql = sql & " C.中間保存フラグ=0"

        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        '前回の処理
        If rs.RecordCount > 0 Then
            Do Until rs.EOF
                If Prev(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    Prev(0) = Null_Check(rs.Fields("製品形式日本語"))
                    rtn.Add("製品形式:" & Null_Check(rs.Fields("製品形式日本語")))
                End If
                If Prev(1) <> Null_Check(rs.Fields("部組名称")) Then
                    Prev(1) = Null_Check(rs.Fields("部組名称"))
                    rtn.Add("  部組:" & Null_Check(rs.Fields("部組名称")))
                End If
                rtn.Add("    シート名称:" & Null_Check(rs.Fields("製品用シート名称")))
                rs.MoveNext()
            Loop
        End If
        ' The recordset is closed before rs is reassigned, so each query opens its own recordset
        ' on the shared connection.
        rs.Close()

        ' Site sheets use the same join and filter, and their names come from サイト用シート名称.
        sql = "SELECT A.製品形式日本語,B.部組名称,C.サイト用シート名称,C.中間保存フラグ"
        sql = sql & " FROM TT_製品概要 A,TT_部組管理 B,TT_サイト用シート C"
        sql = sql & " WHERE "
        sql = sql & " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sql = sql & " B.部組名称='" & _Q(Bukumi) & "' AND"
        sql = sql & " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sql = sql & " C.中間保存フラグ=0"

        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        '前回の処理
        If rs.RecordCount > 0 Then
            Do Until rs.EOF
                If Prev(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    Prev(0) = Null_Check(rs.Fields("製品形式日本語"))
                    rtn.Add("製品形式:" & Null_Check(rs.Fields("製品形式日本語")))
                End If
                If Prev(1) <> Null_Check(rs.Fields("部組名称")) Then
                    Prev(1) = Null_Check(rs.Fields("部組名称"))
                    rtn.Add("  部組:" & Null_Check(rs.Fields("部組名称")))
                End If
                rtn.Add("    シート名称:" & Null_Check(rs.Fields("サイト用シート名称")))
                rs.MoveNext()
            Loop
        End If
        rs.Close()

        ' Logistics sheets, with names from 物流シート名称.
        sql = "SELECT A.製品形式日本語,B.部組名称,C.物流シート名称,C.中間保存フラグ"
        sql = sql & " FROM TT_製品概要 A,TT_部組管理 B,TT_物流シート C"
        sql = sql & " WHERE "
        sql = sql & " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sql = sql & " B.部組名称='" & _Q(Bukumi) & "' AND"
        sql = sql & " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sql = sql & " C.中間保存フラグ=0"

        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        '前回の処理
        If rs.RecordCount > 0 Then
            Do Until rs.EOF
                If Prev(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    Prev(0) = Null_Check(rs.Fields("製品形式日本語"))
                    rtn.Add("製品形式:" & Null_Check(rs.Fields("製品形式日本語")))
                End If
                If Prev(1) <> Null_Check(rs.Fields("部組名称")) Then
                    Prev(1) = Null_Check(rs.Fields("部組名称"))
                    rtn.Add("  部組:" & Null_Check(rs.Fields("部組名称")))
                End If
                rtn.Add("    シート名称:" & Null_Check(rs.Fields("物流シート名称")))
                rs.MoveNext()
            Loop
        End If
        rs.Close()

        ' Use sheets, with names from 使用シート名称.
        sql = "SELECT A.製品形式日本語,B.部組名称,C.使用シート名称,C.中間保存フラグ"
        sql = sql & " FROM TT_製品概要 A,TT_部組管理 B,TT_使用シート C"
        sql = sql & " WHERE "
        sql = sql & " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sql = sql & " B.部組名称='" & _Q(Bukumi) & "' AND"
        sql = sql & " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sql = sql & " C.中間保存フラグ=0"

        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        '前回の処理
        If rs.RecordCount > 0 Then
            Do Until rs.EOF
                If Prev(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    Prev(0) = Null_Check(rs.Fields("製品形式日本語"))
                    rtn.Add("製品形式:" & Null_Check(rs.Fields("製品形式日本語")))
                End If
                If Prev(1) <> Null_Check(rs.Fields("部組名称")) Then
                    Prev(1) = Null_Check(rs.Fields("部組名称"))
                    rtn.Add("  部組:" & Null_Check(rs.Fields("部組名称")))
                End If
                rtn.Add("    シート名称:" & Null_Check(rs.Fields("使用シート名称")))
                rs.MoveNext()
            Loop
        End If
        rs.Close()

        ' Disposal sheets, with names from 廃棄シート名称.
        sql = "SELECT A.製品形式日本語,B.部組名称,C.廃棄シート名称,C.中間保存フラグ"
        sql = sql & " FROM TT_製品概要 A,TT_部組管理 B,TT_廃棄シート C"
        sql = sql & " WHERE "
        sql = sql & " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sql = sql & " B.部組名称='" & _Q(Bukumi) & "' AND"
        sql = sql & " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sql = sql & " C.中間保存フラグ=0"

        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        '前回の処理
        If rs.RecordCount > 0 Then
            Do Until rs.EOF
                If Prev(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    Prev(0) = Null_Check(rs.Fields("製品形式日本語"))
                    rtn.Add("製品形式:" & Null_Check(rs.Fields("製品形式日本語")))
                End If
                If Prev(1) <> Null_Check(rs.Fields("部組名称")) Then
                    Prev(1) = Null_Check(rs.Fields("部組名称"))
                    rtn.Add("  部組:" & Null_Check(rs.Fields("部組名称")))
                End If
                rtn.Add("    シート名称:" & Null_Check(rs.Fields("廃棄シート名称")))
                rs.MoveNext()
            Loop
        End If
        rs.Close()

        ' Recycling sheets come last, so their lines end rtn.
        sql = "SELECT A.製品形式日本語,B.部組名称,C.リサイクルシート名称,C.中間保存フラグ"
        sql = sql & " FROM TT_製品概要 A,TT_部組管理 B,TT_リサイクルシート C"
        sql = sql & " WHERE "
        sql = sql & " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sql = sql & " B.部組名称='" & _Q(Bukumi) & "' AND"
        sql = sql & " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sql = sql & " C.中間保存フラグ=0"

        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        '前回の処理
        If rs.RecordCount > 0 Then
            Do Until rs.EOF
                If Prev(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    Prev(0) = Null_Check(rs.Fields("製品形式日本語"))
                    rtn.Add("製品形式:" & Null_Check(rs.Fields("製品形式日本語")))
                End If
                If Prev(1) <> Null_Check(rs.Fields("部組名称")) Then
                    Prev(1) = Null_Check(rs.Fields("部組名称"))
                    rtn.Add("  部組:" & Null_Check(rs.Fields("部組名称")))
                End If
                rtn.Add("    シート名称:" & Null_Check(rs.Fields("リサイクルシート名称")))
                rs.MoveNext()
            Loop
        End If
        rs.Close()

    End Function

    '***************************************************************
    'シート数取得関数
    '   返り値：シート数（登録なしの場合：-1）
    '   機能：引数に指定された製品形式のシート数を返す関数
    '***************************************************************
    Public Function シート数(ByVal ProductName As String) As Integer
        ' Stays -1 only when the product form is not found. Once the form is found it becomes 0
        ' and each table's count is added. For example, counts of 3, 2, 0, 1, 0 and 4 give 10.
        ' Unlike the analysis method, this total ignores 部組 and 中間保存フラグ.
        Dim rtn As Integer = -1
        Dim Seihin_No As Integer = -1
        Dim rs As ADODB.Recordset
        Dim sql As String

        sql = "SELECT 製品分類NO FROM TT_製品概要 WHERE 製品形式日本語='" & _Q(ProductName) & "'"
        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF <> True Then
            ' If several rows share the product form, the first row's number is used.
            Seihin_No = rs.Fields("製品分類NO").Value
            rtn = 0
        Else
            rs.Close()
            ' Returning here skips the six count queries.
            Return rtn
        End If
        rs.Close()

        sql = "SELECT COUNT(*) AS シート数 FROM TT_製品用シート WHERE 製品分類NO=" & Seihin_No
        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' COUNT(*) always returns exactly one row, even when no sheets match, so the field is read
        ' without an EOF check.
        rtn += rs.Fields("シート数").Value
        rs.Close()

        sql = "SELECT COUNT(*) AS シート数 FROM TT_サイト用シート WHERE 製品分類NO=" & Seihin_No
        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rtn += rs.Fields("シート数").Value
        rs.Close()

        sql = "SELECT COUNT(*) AS シート数 FROM TT_物流シート WHERE 製品分類NO=" & Seihin_No
        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rtn += rs.Fields("シート数").Value
        rs.Close()

        sql = "SELECT COUNT(*) AS シート数 FROM TT_使用シート WHERE 製品分類NO=" & Seihin_No
        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rtn += rs.Fields("シート数").Value
        rs.Close()

        sql = "SELECT COUNT(*) AS シート数 FROM TT_廃棄シート WHERE 製品分類NO=" & Seihin_No
        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rtn += rs.Fields("シート数").Value
        rs.Close()

        sql = "SELECT COUNT(*) AS シート数 FROM TT_リサイクルシート WHERE 製品分類NO=" & Seihin_No
        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rtn += rs.Fields("シート数").Value
        rs.Close()

        Return rtn
    End Function

End Class

'ライセンス一括更新画面の保持クラス
Public Class ライセンス更新情報
    Public SelectedFolder As String
    Public SelectedFile As String

    Public Sub New()
        Call Clear()
    End Sub


    '初期化
    Public Function Clear()
        ' Each reset points the folder back to Home_Path and clears the chosen file.
        SelectedFolder = Home_Path()
        SelectedFile = ""
    End Function
End Class

'システムグローバル変数管理クラス
Public Class システム制御変数
    Public G_Keisan_Seihin_NO As Integer = -1 '現在、計算を行っている製品形式NO
    '                              (-1:未定義)
    '変数
    Public Seihin_Default As String = ""

    '更新確認フラグ
    Public Koushin_Flg As Boolean = False
    '付属情報入力復元フラグ
    Public F01_Restoration_Flg As Boolean = False
    'F01計算ボタン押下フラグ
    Public F01_Keisan_Flg As Boolean = False
End Class

Public Class システムバージョン
    ''' <summary>
    ''' ReadOnly, so it can be set only in the constructor.
    ''' </summary>
    Private ReadOnly G_Prog_Ver As String
    Private Excel_Ver As String
    Private Database_Ver As String

    ''' <summary>
    ''' The values set here are defaults. Excel_Version_Get replaces Excel_Ver only when it reads a
    ''' row, and Database_Version_Get always replaces Database_Ver.
    ''' </summary>
    Public Sub New()
        G_Prog_Ver = "3.2"
        Excel_Ver = "9.0"
        Database_Ver = "" 'バージョン情報設定
        ' The return value is discarded, because the result reaches the class through the
        ' Excel_Ver member.
        Call Excel_Version_Get()  'Excelのバージョン取得
        Call Database_Version_Get()  'データベースのバージョン取得
    End Sub

    '****************************************************************
    'システムバージョンチェック
    '****************************************************************
    Public Function CheckSystemVersions() As Boolean
        ' flg(0) stands for the database check and flg(1) for the Excel check, and both start out
        ' passing.
        Dim flg(2) As Boolean
        flg(0) = True
        flg(1) = True

        ' Both strings are converted here, so one that is not numeric raises an exception instead
        ' of returning False. The Excel string "00" converts to 0.
        Dim mDatabase_Ver As Double = CDbl(Database_Ver)
        Dim mExcel_Ver As Integer = CInt(Excel_Ver)

        ' The comparisons are strict. Database "1.5" fails and "2.0" passes, and an Excel value of
        ' 0 or 3 fails.
        If mDatabase_Ver < 2.0 Then flg(0) = False
        If mExcel_Ver < 4 Then flg(1) = False

        If flg(0) = False Or flg(1) = False Then
            Dim sMsg As String = "システムバージョンの不一致により環境ラベル作成支援システムを終了します。" & vbLf
            If flg(0) = False Then
                sMsg = sMsg & vbLf & "  ・インストール済みのデータベースバージョンが 2.0 以下です。"
            End If
            If flg(1) = False Then
                sMsg = sMsg & vbLf & "  ・インストール済みのエクセルバージョンが 04 以下です。"
            End If
            ' A single critical message lists each failed check before the method returns False.
            Call EMsg.Eco_MsgBox_Cri(sMsg)
            Return False
        End If
        Return True
    End Function

    '****************************************************************
    'システムバージョン取得
    '   機能：システム内部で管理しているバージョン情報を取得する
    '   戻り値：該当するバージョン情報("" = 登録なし)
    '****************************************************************
    Public Function System_Ver_Get(ByRef Name As String) As String

        ' Name is a key, and any key other than PG, EXCEL or DB falls to the end of the function,
        ' which returns Nothing.
        Select Case Name
            Case "PG"
                Return G_Prog_Ver
            Case "EXCEL"
                Return Excel_Ver
            Case "DB"
                Return Database_Ver
        End Select

    End Function

    '****************************************************************
    'データベースバージョン取得
    '  機能：データベースに記録されているバージョン情報を
    '        メンバDatabase_Verに格納する
    '****************************************************************
    Private Function Database_Version_Get()

        Dim sql As String
        Dim rs As ADODB.Recordset

        sql = "SELECT バージョン情報 From TM_システムバージョン"
        rs = New ADODB.Recordset
        rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        ' The first row's value is used. An empty table gives "0.0", which CheckSystemVersions
        ' rejects as below 2.0.
        If rs.RecordCount > 0 Then
            Me.Database_Ver = Null_Check(rs.Fields("バージョン情報"))
        Else
            Database_Ver = "0.0"
        End If
        rs.Close()

    End Function

    '****************************************************************
    'エクセルバージョン取得
    '  機能：エクセルファイルに記録されているバージョン情報を返す
    '****************************************************************
    Private Function Excel_Version_Get() As String

        Dim Ver_Cnt As New ADODB.Connection
        Dim Version As String
        Dim Ver_Rs As New ADODB.Recordset

        Version = ""
        Dim strFileName As String

        ' The workbook path is built from Get_Path plus a relative path.
        strFileName = Get_Path() & "..\..\system\excel\sample\バージョン.xls"

        If System.IO.File.Exists(strFileName) = False Then
            ' "00" is rejected by CheckSystemVersions unless the read below replaces it.
            Excel_Ver = "00"
        End If

        Try
            With Ver_Cnt
                ' Provider is set first so that the provider's Extended Properties entry exists
                ' when it is assigned on the next line.
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .Properties("Extended Properties").Value = "Excel 8.0"
                .ConnectionString = "Data Source=" & strFileName & ";"

                .Open()
                'レコードセットの設定
                Dim sql As String
                ' In Jet's Excel syntax, the trailing $ addresses the worksheet named バージョン管理.
                sql = "SELECT * FROM [バージョン管理$]"

                Ver_Rs.Open(sql, Ver_Cnt, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                ' Only the first row's バージョン column is read, and it becomes the member value.
                If Not Ver_Rs.EOF Then
                    Version = Ver_Rs.Fields("バージョン").Value
                    Excel_Ver = Version
                End If
                Ver_Rs.Close()
                .Close()
            End With
        Catch ex As Exception
            ' Any open recordset or connection is closed, Excel_Ver keeps whatever value it had,
            ' and the function returns "".
            If IsNothing(Ver_Rs) = False AndAlso Ver_Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Ver_Rs.Close()
            If IsNothing(Ver_Cnt) = False AndAlso Ver_Cnt.State = ADODB.ObjectStateEnum.adStateOpen Then Ver_Cnt.Close()
            Version = ""
        End Try

        Return Version

    End Function

End Class

'汎用リストアイテム収納クラス
Public Class ListPartItem
    Public Name As String
    Public Value() As String


    ''' <summary>
    ''' ListBox and ComboBox display ToString for plain objects, so an item shows its Name while its
    ''' Value array travels with it.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class

'JEMAI提供データ取込画面の保持クラス
Public Class JEMAI提供データ取込情報
    Public SelectedFolder As String
    Public SelectedFile As String

    Public Sub New()
        Call Clear()
    End Sub


    '初期化
    Public Function Clear()
        ' Same defaults as ライセンス更新情報: the Home_Path folder and no file chosen.
        SelectedFolder = Home_Path()
        SelectedFile = ""
    End Function
End Class

'更新日インポートクラス
Public Class C16_インポート_変更Date

    Public OldName As String
    Public NewName As String
    ''' <summary>
    ''' The constructor sets this to False.
    ''' </summary>
    Public カテゴリFlg As Boolean
    ''' <summary>
    ''' Starts True, which is the opposite of the flags in C16_インポート_インベントリ.
    ''' </summary>
    Public Flg As Boolean = True
    Public Sub New()
        カテゴリFlg = False
    End Sub
End Class

'在庫量インポートクラス
Public Class C16_インポート_インベントリ

    Public Name As String
    Public Key As String
    ''' <summary>
    ''' Flg and New_Flg both start False, and the empty constructor leaves them that way.
    ''' </summary>
    Public Flg As Boolean = False
    Public New_Flg As Boolean = False
    Public Sub New()

    End Sub

End Class
