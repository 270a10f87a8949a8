' Collects, for one product format name, the sheet rows whose 中間保存フラグ is 0 from six sheet tables
' (製品用シート, サイト用シート, 物流シート, 使用シート, 廃棄シート, リサイクルシート) and returns them as indented message lines.
' Each table is read by the same join of TT_製品概要, TT_部組管理 and that sheet table on 製品分類No and 部組No,
' filtered by the given product name. The six reads run one after another on EcoMDB.Conect and all
' append to a single list. A shared pair of last-written values decides when product and 部組 header
' lines are added.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class 製品概要画面情報

    '中間保存でないシートが同一組織にあるとエラーとする
    Function シート中間フラグチェック(ByVal ProductName As String) As ArrayList

        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        ' Index 0 holds the last product name written as a header and index 1 the last 部組名称. The
        ' array is not reset between the six tables, so a 部組 that continues from the end of one
        ' table into the next gets no second header. It starts as Nothing, which VB string
        ' comparison treats as equal to an empty string, so an empty value from Null_Check on an
        ' early row adds no header.
        Dim sAns(2) As String
        Dim sSql As String
        Dim arrMsg As ArrayList

        ' Created once and shared by all six queries, so lines come out grouped by table in the
        ' order the queries run.
        arrMsg = New ArrayList()

        '中間保存でないシートが同一組織にあるとエラーとする


        sSql = "SELECT A.製品形式日本語,B.部組名称,C.製品用シート名称,C.中間保存フラグ"
        sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_製品用シート C"
        sSql = sSql + " WHERE "
        sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sSql = sSql + " C.中間保存フラグ=0"
        rs = New ADODB.Recordset
        ' The query has no ORDER BY, so header grouping depends on the order in which the database
        ' returns rows. If rows of one 部組 are not adjacent, its 部組 header is written again each
        ' time that 部組 reappears.
        rs.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 0 Then
            sSql = "SELECT A.製品形式日本語,B.部組名称,C.製品用シート名称,C.中間保存フラグ"
            sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_製品用シート C"
            sSql = sSql + " WHERE "
            sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
            sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO"
            rs2 = New ADODB.Recordset
            rs2.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            rs2.Close()
        Else
            While Not rs.EOF
                ' A product header is added only when the name differs from the last one written.
                ' Every row was filtered on the same ProductName, so this usually adds one line
                ' for the whole call and later rows skip it.
                If sAns(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    sAns(0) = Null_Check(rs.Fields("製品形式日本語"))
                    arrMsg.Add("製品形式:" + Null_Check(rs.Fields("製品形式日本語")))
                End If
                ' The 部組 header is compared only with the previous 部組名称, not paired with the
                ' product. Two different 部組 rows that carry the same name in sequence therefore
                ' share one header.
                If sAns(1) <> Null_Check(rs.Fields("部組名称")) Then
                    sAns(1) = Null_Check(rs.Fields("部組名称"))
                    arrMsg.Add("  部組:" + Null_Check(rs.Fields("部組名称")))
                End If
                ' Example: 部組 P1 has sheets S1 and S2 here, and the next table has sheet S3 under
                ' P1. The result is "製品形式:X", "  部組:P1", "    シート名称:S1", "    シート名称:S2", "
                ' シート名称:S3", with no repeated headers.
                arrMsg.Add("    シート名称:" + Null_Check(rs.Fields("製品用シート名称")))
                rs.MoveNext()
            End While
        End If
        ' rs is reused for the next table, so it is closed here before being replaced.
        rs.Close()


        ' Same pattern for site sheets. The column read is サイト用シート名称, but the output line uses the
        ' same シート名称 label, so a line does not show which table it came from.
        sSql = "SELECT A.製品形式日本語,B.部組名称,C.サイト用シート名称,C.中間保存フラグ"
        sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_サイト用シート C"
        sSql = sSql + " WHERE "
        sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sSql = sSql + " C.中間保存フラグ=0"
        rs = New ADODB.Recordset
        rs.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 0 Then
            sSql = "SELECT A.製品形式日本語,B.部組名称,C.サイト用シート名称,C.中間保存フラグ"
            sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_サイト用シート C"
            sSql = sSql + " WHERE "
            sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
            sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO"
            rs2 = New ADODB.Recordset
            rs2.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            rs2.Close()
        Else
            While Not rs.EOF
                If sAns(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    sAns(0) = Null_Check(rs.Fields("製品形式日本語"))
                    arrMsg.Add("製品形式:" + Null_Check(rs.Fields("製品形式日本語")))
                End If
                If sAns(1) <> Null_Check(rs.Fields("部組名称")) Then
                    sAns(1) = Null_Check(rs.Fields("部組名称"))
                    arrMsg.Add("  部組:" + Null_Check(rs.Fields("部組名称")))
                End If
                arrMsg.Add("    シート名称:" + Null_Check(rs.Fields("サイト用シート名称")))
                rs.MoveNext()
            End While
        End If
        rs.Close()


        ' Same pattern for 物流シート, reading 物流シート名称. sAns still holds the values from the previous
        ' tables.
        sSql = "SELECT A.製品形式日本語,B.部組名称,C.物流シート名称,C.中間保存フラグ"
        sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_物流シート C"
        sSql = sSql + " WHERE "
        sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sSql = sSql + " C.中間保存フラグ=0"
        rs = New ADODB.Recordset
        rs.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 0 Then
            sSql = "SELECT A.製品形式日本語,B.部組名称,C.物流シート名称,C.中間保存フラグ"
            sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_物流シート C"
            sSql = sSql + " WHERE "
            sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
            sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO"
            rs2 = New ADODB.Recordset
            rs2.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            rs2.Close()
        Else
            While Not rs.EOF
                If sAns(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    sAns(0) = Null_Check(rs.Fields("製品形式日本語"))
                    arrMsg.Add("製品形式:" + Null_Check(rs.Fields("製品形式日本語")))
                End If
                If sAns(1) <> Null_Check(rs.Fields("部組名称")) Then
                    sAns(1) = Null_Check(rs.Fields("部組名称"))
                    arrMsg.Add("  部組:" + Null_Check(rs.Fields("部組名称")))
                End If
                arrMsg.Add("    シート名称:" + Null_Check(rs.Fields("物流シート名称")))
                rs.MoveNext()
            End While
        End If
        rs.Close()



        ' Same pattern for 使用シート, reading 使用シート名称.
        sSql = "SELECT A.製品形式日本語,B.部組名称,C.使用シート名称,C.中間保存フラグ"
        sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_使用シート C"
        sSql = sSql + " WHERE "
        sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sSql = sSql + " C.中間保存フラグ=0"
        rs = New ADODB.Recordset
        rs.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 0 Then
            sSql = "SELECT A.製品形式日本語,B.部組名称,C.使用シート名称,C.中間保存フラグ"
            sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_使用シート C"
            sSql = sSql + " WHERE "
            sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
            sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO"
            rs2 = New ADODB.Recordset
            rs2.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            rs2.Close()
        Else
            While Not rs.EOF
                If sAns(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    sAns(0) = Null_Check(rs.Fields("製品形式日本語"))
                    arrMsg.Add("製品形式:" + Null_Check(rs.Fields("製品形式日本語")))
                End If
                If sAns(1) <> Null_Check(rs.Fields("部組名称")) Then
                    sAns(1) = Null_Check(rs.Fields("部組名称"))
                    arrMsg.Add("  部組:" + Null_Check(rs.Fields("部組名称")))
                End If
                arrMsg.Add("    シート名称:" + Null_Check(rs.Fields("使用シート名称")))
                rs.MoveNext()
            End While
        End If
        rs.Close()


        ' Same pattern for 廃棄シート, reading 廃棄シート名称.
        sSql = "SELECT A.製品形式日本語,B.部組名称,C.廃棄シート名称,C.中間保存フラグ"
        sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_廃棄シート C"
        sSql = sSql + " WHERE "
        sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sSql = sSql + " C.中間保存フラグ=0"
        rs = New ADODB.Recordset
        rs.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 0 Then
            sSql = "SELECT A.製品形式日本語,B.部組名称,C.廃棄シート名称,C.中間保存フラグ"
            sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_廃棄シート C"
            sSql = sSql + " WHERE "
            sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
            sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO"
            rs2 = New ADODB.Recordset
            rs2.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            rs2.Close()
        Else
            While Not rs.EOF
                If sAns(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    sAns(0) = Null_Check(rs.Fields("製品形式日本語"))
                    arrMsg.Add("製品形式:" + Null_Check(rs.Fields("製品形式日本語")))
                End If
                If sAns(1) <> Null_Check(rs.Fields("部組名称")) Then
                    sAns(1) = Null_Check(rs.Fields("部組名称"))
                    arrMsg.Add("  部組:" + Null_Check(rs.Fields("部組名称")))
                End If
                arrMsg.Add("    シート名称:" + Null_Check(rs.Fields("廃棄シート名称")))
                rs.MoveNext()
            End While
        End If
        rs.Close()


        ' Last table in the sequence: リサイクルシート, reading リサイクルシート名称.
        sSql = "SELECT A.製品形式日本語,B.部組名称,C.リサイクルシート名称,C.中間保存フラグ"
        sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_リサイクルシート C"
        sSql = sSql + " WHERE "
        sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
        sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO AND"
        sSql = sSql + " C.中間保存フラグ=0"
        rs = New ADODB.Recordset
        rs.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 0 Then
            sSql = "SELECT A.製品形式日本語,B.部組名称,C.リサイクルシート名称,C.中間保存フラグ"
            sSql = sSql + " FROM TT_製品概要 A,TT_部組管理 B,TT_リサイクルシート C"
            sSql = sSql + " WHERE "
            sSql = sSql + " A.製品形式日本語='" & _Q(ProductName) & "' AND A.製品分類No=B.製品分類No AND"
            sSql = sSql + " B.製品分類No=C.製品分類NO AND B.部組No = C.部組NO"
            rs2 = New ADODB.Recordset
            rs2.Open(sSql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            rs2.Close()
        Else
            While Not rs.EOF
                If sAns(0) <> Null_Check(rs.Fields("製品形式日本語")) Then
                    sAns(0) = Null_Check(rs.Fields("製品形式日本語"))
                    arrMsg.Add("製品形式:" + Null_Check(rs.Fields("製品形式日本語")))
                End If
                If sAns(1) <> Null_Check(rs.Fields("部組名称")) Then
                    sAns(1) = Null_Check(rs.Fields("部組名称"))
                    arrMsg.Add("  部組:" + Null_Check(rs.Fields("部組名称")))
                End If
                arrMsg.Add("    シート名称:" + Null_Check(rs.Fields("リサイクルシート名称")))
                rs.MoveNext()
            End While
        End If
        rs.Close()
        ' Lines appear in table order: 製品用, サイト用, 物流, 使用, 廃棄, then リサイクル. An empty list means no
        ' table had a sheet flagged 0 for this product.
        Return (arrMsg)

    End Function
    
End Class
