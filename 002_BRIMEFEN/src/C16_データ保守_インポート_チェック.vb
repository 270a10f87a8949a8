' Runs the import check over a set of CSV files: each method joins a base folder path with a
' relative file name, reads that file through a shared CSV reader, and hands the parsed data and
' its row count to a matching check routine on Check2. データ_Import_選択 is the entry point; it walks
' a list of relative paths paired with level numbers and sends each one to the product, assembly
' or category handler. Those handlers pick the check routine from the file name, the parent folder
' name or a running counter. Every method returns an empty string on success. Otherwise it stops
' at once and returns either the full path of a missing file or the first non-empty message from a
' check routine.
Option Strict Off
Option Explicit On

Public Class C16_データ保守_インポート_チェック

    Dim SQL As String
    '==============================================================
    '　使用クラス宣言
    '==============================================================

    Public Check2 As New C16_データ保守_インポート_チェック2       'データチェック２

    ''' <summary>
    ''' Shared by every method. Cell_Rows is read right after each Csvデータ取込_Main call and describes
    ''' that same file, so a read and its check must stay paired with no other read in between.
    ''' </summary>
    Private CsvData取込 As New C16_Csvデータ取込_簡略

    '製品概要のみ
    Public NewName As String
    '製品概要シートの取込
    Public Function 製品_Import処理(ByVal FilePath As String, ByVal Ind_FileDate As String) As String
        ' A missing file yields the joined path itself and a failed check yields Check2's message.
        ' Either is non-empty, which is all the callers test; success yields "".
        Dim Retu製品_Import処理 As String
        Dim GetItems As New ArrayList
        Dim Catalog As ADOX.Catalog
        Dim Suu As Integer
        Dim Ws, WData As Object
        Dim Errstring As String
        Dim Worksheet As Object
        Catalog = New ADOX.Catalog
        Retu製品_Import処理 = ""
        Suu = 0

        Dim Csv製品概要取込path As String

        ' No separator is inserted, so FilePath must carry its own trailing backslash, e.g.
        ' "D:\in\" & "Inv.csv".
        Csv製品概要取込path = FilePath & Ind_FileDate
        If System.IO.File.Exists(Csv製品概要取込path) Then
            WData = CsvData取込.Csvデータ取込_Main(Csv製品概要取込path)
        Else
            Return Csv製品概要取込path
        End If
        Errstring = Check2.TT_製品概要_Import(WData, CsvData取込.Cell_Rows)
        If Errstring <> "" Then
            Return Errstring
        End If
        Return Retu製品_Import処理

    End Function
    '　部組シートの取込　　
    Public Function 部組_Import処理(ByVal FilePath As String, ByVal Ind_FileDate As String, ByVal 製品順位No As Integer) As String
        ' The check is chosen by the file's base name, cut at the first dot. 製品順位No tells which
        ' backslash segment of Ind_FileDate holds the name: 1 means the caller passed
        ' "folder\file", otherwise the name stands alone. E.g. "Sub\TT_部組管理.csv" with 1 gives
        ' FileNames(1) = "TT_部組管理.csv" and FileNames2(0) = "TT_部組管理".
        Dim Retu部組_Import処理 As String
        Dim GetItems As New ArrayList
        Dim Suu As Integer
        Dim Ws, WData As Object
        Dim Errstring As String
        Dim No第4階層 As Integer
        Dim FileNames(), FileNames2() As String
        Retu部組_Import処理 = ""
        Suu = 0
        Dim Csv部組_取込path As String
        FileNames = Ind_FileDate.Split("\")
        ' 製品順位No is an Integer compared with the string "1"; under Option Strict Off VB converts
        ' and compares the values numerically.
        If 製品順位No = "1" Then
            FileNames2 = FileNames(1).Split(".")
        Else
            FileNames2 = FileNames(0).Split(".")
        End If
        Csv部組_取込path = FilePath & Ind_FileDate
        Suu = 0
        Retu部組_Import処理 = ""
        If System.IO.File.Exists(Csv部組_取込path) Then
            WData = CsvData取込.Csvデータ取込_Main(Csv部組_取込path)
        Else
            Return Csv部組_取込path
        End If

        ' A base name other than these two gets no check and the method returns "".
        If FileNames2(0) = "TT_部組管理" Then
            Errstring = Check2.TT_部組管理_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf FileNames2(0) = "TT_ステージ用内訳概要" Then
            Errstring = Check2.TT_ステージ用内訳概要_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        End If
        Return Retu部組_Import処理
    End Function

    '  シートの取込（カテゴリ）
    Public Function カテゴリ_Import処理(ByVal FilePath As String, ByVal Ind_FileDate As String, ByRef Count As Integer, ByVal Star階層 As Integer) As String
        ' The category comes from the folder that directly holds the file, taking the text after
        ' its last underscore. Count is the file's position within that category's run and selects
        ' the target table. Each category's last position resets Count to 0, so the caller's
        ' increment starts the next category at 1. Product and site categories take six files
        ' each; each stage category takes two.
        Dim Retuカテゴリ_Import処理 As String
        Dim Getsheet As ArrayList
        Dim Catalog As ADOX.Catalog
        Dim Suu As Integer
        Dim Ws, WData As Object
        Dim Errstring As String
        Dim Worksheet As Object
        Dim TableName As String
        Retuカテゴリ_Import処理 = ""
        Dim Cleng() As String
        ' At level 3 or more the caller passes only a bare file name, so the folder name has to
        ' come from FilePath. At levels 1 and 2, Ind_FileDate already contains it.
        If Star階層 >= 3 Then
            Cleng = Split(FilePath, "\")
        ElseIf Star階層 = 1 Then
            Cleng = Split(Ind_FileDate, "\")
        ElseIf Star階層 = 2 Then
            Cleng = Split(Ind_FileDate, "\")
        End If
        ' The second-to-last segment is the parent folder: "P\X_製品用\f.csv" gives "X_製品用". For a
        ' FilePath ending in a backslash the last segment is empty, so the second-to-last is still
        ' the innermost folder.
        Dim Cengretu As String = Cleng(Cleng.Length - 2)
        Dim Catexp() As String = Cengretu.Split("_")
        Dim Catname As String
        ' "X_製品用".Split("_") gives {"X", "製品用"}, so Catname is "製品用". A folder name without an
        ' underscore is used whole.
        Catname = Catexp(Catexp.Length - 1)
        Select Case Catname
            Case "製品用"
                ' In every category, position 1 is the sheet's main table and goes to the
                ' name-entry routine; later positions are detail tables and go to the number-entry
                ' routine.
                Select Case Count
                    Case 1
                        TableName = "TT_製品用シート"
                        Errstring = シート_Import_名称入力Table(FilePath, Ind_FileDate, TableName, "製品用")
                    Case 2
                        TableName = "TT_製品用シート_加工項目"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "製品用")
                    Case 3
                        TableName = "TT_製品用シート_重量"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "製品用")
                    Case 4
                        TableName = "TT_製品用シート_構成部品"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "製品用")
                    Case 5
                        TableName = "TT_製品用シート_製品DS項目"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "製品用")
                    Case 6
                        TableName = "TT_製品用シート_組立項目"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "製品用")
                        ' A Count beyond the last listed case matches nothing here, and that file
                        ' gets no check.
                        Count = 0
                End Select
            Case "製造サイト用"
                Select Case Count
                    Case 1
                        TableName = "TT_サイト用シート"
                        Errstring = シート_Import_名称入力Table(FilePath, Ind_FileDate, TableName, "サイト用")
                    Case 2
                        TableName = "TT_サイト用シート_サイト消耗品"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "サイト用")
                    Case 3
                        TableName = "TT_サイト用シート_サイト排出物"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "サイト用")
                    Case 4
                        TableName = "TT_サイト用シート_同一サイト"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "サイト用")
                    Case 5
                        TableName = "TM_サイト用シート_製品名"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "サイト用")
                    Case 6
                        TableName = "TM_サイト用シート_配分項目"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "サイト用")
                        Count = 0
                End Select
            Case "ステージ-物流"
                Select Case Count
                    Case 1
                        TableName = "TT_物流シート"
                        Errstring = シート_Import_名称入力Table(FilePath, Ind_FileDate, TableName, "物流")
                    Case 2
                        TableName = "TT_物流シート_物流データ"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "物流")
                        Count = 0
                End Select
            Case "ステージ-使用"
                Select Case Count
                    Case 1
                        TableName = "TT_使用シート"
                        Errstring = シート_Import_名称入力Table(FilePath, Ind_FileDate, TableName, "使用")
                    Case 2
                        TableName = "TT_使用シート_使用データ"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "使用")
                        Count = 0
                End Select
            Case "ステージ-廃棄"
                Select Case Count
                    Case 1
                        TableName = "TT_廃棄シート"
                        Errstring = シート_Import_名称入力Table(FilePath, Ind_FileDate, TableName, "廃棄")
                    Case 2
                        TableName = "TT_廃棄シート_廃棄データ"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "廃棄")
                        Count = 0
                End Select
            Case "ステージ-リサイクル"
                Select Case Count
                    Case 1
                        TableName = "TT_リサイクルシート"
                        Errstring = シート_Import_名称入力Table(FilePath, Ind_FileDate, TableName, "リサイクル")
                    Case 2
                        TableName = "TT_リサイクルシート_リサイクルデータ"
                        Errstring = シート_Import_No入力Table(FilePath, Ind_FileDate, TableName, "リサイクル")
                        Count = 0
                End Select
        End Select
        ' When no category or position matched, Errstring was never assigned. VB treats Nothing as
        ' equal to "" in this comparison, so the method returns "".
        If Errstring <> "" Then
            Return Errstring
        End If
        Return Retuカテゴリ_Import処理
    End Function
    '---------------------------------------
    Public Function シート_Import_名称入力Table(ByVal FilePath As String, ByVal Ind_FileDate As String, ByVal TableName As String, ByVal カテゴリ名 As String) As String
        ' Handles the first file of each category, the sheet's main table. TableName plays no part
        ' in the choice of check; only カテゴリ名 selects it.
        Dim Errstring As String
        Dim GetItems As ArrayList
        Dim Catalog As ADOX.Catalog
        Dim Suu As Integer
        Dim WData As Object
        Dim i As Integer
        Dim Worksheet As Object

        Dim Csvシート_Import_名称入力Table As String
        シート_Import_名称入力Table = ""
        Csvシート_Import_名称入力Table = FilePath & Ind_FileDate
        If System.IO.File.Exists(Csvシート_Import_名称入力Table) Then
            WData = CsvData取込.Csvデータ取込_Main(Csvシート_Import_名称入力Table)
        Else
            Return Csvシート_Import_名称入力Table
        End If
        If カテゴリ名 = "製品用" Then
            Errstring = Check2.TT_製品用シート_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf カテゴリ名 = "サイト用" Then
            Errstring = Check2.TT_サイト用シート_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        Else '物流〜以降
            ' All stage categories share one check routine, told apart by the カテゴリ名 passed along
            ' (物流, 使用, 廃棄 or リサイクル).
            Errstring = Check2.TT_ステージシート_Import(WData, カテゴリ名, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        End If
        Return シート_Import_名称入力Table

    End Function

    ''' <summary>
    ''' Handles the detail files at positions 2 onward. Each product and site detail table has its
    ''' own check, matched by TableName. Stage detail tables match none of those names and fall
    ''' through to the カテゴリ名 branches. An unrecognised pair returns "" with no check.
    ''' </summary>
    Public Function シート_Import_No入力Table(ByVal FilePath As String, ByVal Ind_FileDate As String, ByVal TableName As String, ByVal カテゴリ名 As String) As String
        Dim Errstring As String
        Dim GetItems As ArrayList
        Dim Catalog As ADOX.Catalog
        Dim Suu As Integer
        Dim WData As Object
        Dim i As Integer
        Dim Worksheet As Object

        Dim Csvシート_Import_No入力Table As String
        シート_Import_No入力Table = ""
        Csvシート_Import_No入力Table = FilePath & Ind_FileDate
        If System.IO.File.Exists(Csvシート_Import_No入力Table) Then
            WData = CsvData取込.Csvデータ取込_Main(Csvシート_Import_No入力Table)
        Else
            Return Csvシート_Import_No入力Table
        End If
        ' TableName tests come first, so a stage category reaches the カテゴリ名 tests only after every
        ' named table has failed to match.
        If TableName = "TT_製品用シート_加工項目" Then
            Errstring = Check2.TT_製品用シート_加工項目_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf TableName = "TT_製品用シート_重量" Then
            Errstring = Check2.TT_製品用シート_重量_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf TableName = "TT_製品用シート_構成部品" Then
            Errstring = Check2.TT_製品用シート_構成部品_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf TableName = "TT_製品用シート_製品DS項目" Then
            Errstring = Check2.TT_製品用シート_製品DS項目_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf TableName = "TT_製品用シート_組立項目" Then
            Errstring = Check2.TT_製品用シート_組立項目_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf TableName = "TT_サイト用シート_サイト消耗品" Then
            Errstring = Check2.TT_サイト用シート_サイト消耗品_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf TableName = "TT_サイト用シート_サイト排出物" Then
            Errstring = Check2.TT_サイト用シート_サイト排出物_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf TableName = "TT_サイト用シート_同一サイト" Then
            Errstring = Check2.TT_サイト用シート_同一サイト_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf TableName = "TM_サイト用シート_製品名" Then
            Errstring = Check2.TM_サイト用シート_製品名_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf TableName = "TM_サイト用シート_配分項目" Then
            Errstring = Check2.TM_サイト用シート_配分項目_Import(WData, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf カテゴリ名 = "物流" Then
            ' The four stage branches make the same call and differ only in the category name
            ' passed.
            Errstring = Check2.TT_ステージシート_ステージ_Import(WData, カテゴリ名, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf カテゴリ名 = "使用" Then
            Errstring = Check2.TT_ステージシート_ステージ_Import(WData, カテゴリ名, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf カテゴリ名 = "廃棄" Then
            Errstring = Check2.TT_ステージシート_ステージ_Import(WData, カテゴリ名, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        ElseIf カテゴリ名 = "リサイクル" Then
            Errstring = Check2.TT_ステージシート_ステージ_Import(WData, カテゴリ名, CsvData取込.Cell_Rows)
            If Errstring <> "" Then
                Return Errstring
            End If
        End If
        Return シート_Import_No入力Table
    End Function

    'ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー
    '　＜機能＞ 上位選択されたデータのImport
    'ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー・ー
    Public Function データ_Import_選択(ByVal FilePath As String, ByVal Import先Data() As String, ByVal 階層チェック As Integer, ByVal Ind_FileList As ArrayList, ByVal TextNoList As ArrayList) As String
        ' Ind_FileList and TextNoList are parallel: item i holds a relative path and its level
        ' number. Level 0 covers the inventory and site allocation files, level 1 the product
        ' summary, level 2 assembly files, and level 3 or more the category sheets. Returns ""
        ' once every entry passes; otherwise it stops at the first non-empty result.
        Const No1 As Integer = 1
        Const No2 As Integer = 2
        Const No3 As Integer = 3

        Dim Importテーブル As String
        Dim WData As Object
        Dim Errstring As String
        Dim i As Integer
        Dim カテゴリ第4階層 As Integer

        Dim Count As Integer
        Dim Flag As Boolean
        Flag = False
        Dim FileName As String
        Dim Cleng() As String
        Dim Cengretu As String
        Dim Dlengt As Integer
        Dim InList As ArrayList
        Dim カテゴリNo As Integer
        Dim Fpath As String
        Dim 第4階層, 第3階層, 第2階層 As Integer

        データ_Import_選択 = ""

        ' 階層チェック 1 turns on the fourth and third levels, 2 only the third, and 3 neither. These
        ' flags decide how many path segments are kept below. Any other value leaves all three at
        ' 0, so only single-segment names are built.
        If 階層チェック = "1" Then
            第4階層 = No1
            第3階層 = No2
            第2階層 = No3
        ElseIf 階層チェック = "2" Then
            第4階層 = 0
            第3階層 = No2
            第2階層 = No3
        ElseIf 階層チェック = "3" Then
            第4階層 = 0
            第3階層 = 0
            第2階層 = No3
        End If

        ' Count persists over the whole loop and advances only on category entries. Each
        ' category's files must therefore appear consecutively and in the order カテゴリ_Import処理
        ' expects.
        Count = 1
        For i = 0 To Ind_FileList.Count - 1
            ' Cleng(0) is never used, so the path under FilePath starts at Cleng(1): "R\Inv.csv"
            ' gives FileName "Inv.csv".
            Cleng = Split(Ind_FileList(i), "\")
            Dlengt = Cleng.Length
            ' TextNoList items are Objects; with Option Strict Off these comparisons are
            ' late-bound and numeric.
            If TextNoList(i) = 1 Or TextNoList(i) = 0 Then
                FileName = Cleng(1)

                ' Flag tells the level-0 files apart by order. The first one met is checked as
                ' inventory and every later one as site allocation, so the inventory entry must
                ' come first.
                If TextNoList(i) = 0 And Flag = False Then
                    Flag = True

                    Fpath = FilePath & FileName
                    If System.IO.File.Exists(Fpath) Then
                        WData = CsvData取込.Csvデータ取込_Main(Fpath)
                    Else
                        Return Fpath
                    End If
                    Errstring = Check2.TM_インベントリ_Import(WData, CsvData取込.Cell_Rows)
                    If Errstring <> "" Then
                        Return Errstring
                    End If
                ElseIf TextNoList(i) = 0 And Flag = True Then
                    ' Reached on the second and later level-0 entries, after Flag was set by the
                    ' first.
                    Fpath = FilePath & FileName
                    If System.IO.File.Exists(Fpath) Then
                        WData = CsvData取込.Csvデータ取込_Main(Fpath)
                    Else
                        Return Fpath
                    End If

                    Errstring = Check2.TM_サイト配分項目_Import(WData, CsvData取込.Cell_Rows)
                    If Errstring <> "" Then
                        Return Errstring
                    End If
                Else
                    ' Level 1 is the product summary; 製品_Import処理 does its own existence test and
                    ' read.
                    Errstring = 製品_Import処理(FilePath, FileName)
                    If Errstring <> "" Then
                        Return Errstring
                    End If
                End If
            ElseIf TextNoList(i) = 2 Then
                ' With a fourth level the assembly file sits one folder deeper, so two segments
                ' are kept. 第4階層 (1) then tells 部組_Import処理 to take the file name from the second
                ' of them.
                If 第4階層 = No1 Then
                    FileName = Cleng(1) & "\" & Cleng(2)
                Else
                    FileName = Cleng(1)
                End If
                Errstring = 部組_Import処理(FilePath, FileName, 第4階層)
                If Errstring <> "" Then
                    Return Errstring
                End If
            ElseIf TextNoList(i) >= 3 Then
                ' The kept path shrinks with the levels present: three segments, two, or the file
                ' name alone. With 階層チェック 2 and "R\X_使用\f.csv", FileName is "X_使用\f.csv", and
                ' カテゴリ_Import処理 reads the folder "X_使用" from it.
                If 第4階層 = No1 Then
                    FileName = Cleng(1) & "\" & Cleng(2) & "\" & Cleng(3)
                ElseIf 第3階層 = No2 Then
                    FileName = Cleng(1) & "\" & Cleng(2)
                Else
                    FileName = Cleng(1)
                End If
                ' 階層チェック goes in as Star階層. At 3 only the bare file name is passed, so the
                ' category folder must be the last folder of FilePath.
                Errstring = カテゴリ_Import処理(FilePath, FileName, Count, 階層チェック)
                If Errstring <> "" Then
                    Return Errstring
                End If
                ' Incremented after the call, so a reset to 0 inside becomes 1 for the next
                ' category.
                Count = Count + 1
            End If

        Next

        ' Reached only when every entry passed, returning "".
        Return データ_Import_選択
    End Function

End Class
