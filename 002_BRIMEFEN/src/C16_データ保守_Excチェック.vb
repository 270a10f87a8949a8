' Counts how many export folders and CSV files for the chosen items already exist under an input
' folder, and only tests for their existence. Each item is a backslash path of product, 部組,
' category and sheet, and its depth of 1 to 4 picks how much of the tree is checked. エクスポート_項目別処理
' looks up the product class and its 部組 list through データ検索, then builds folder paths through 部組_選択
' and カテゴリ_選択, which extend a caller's path ByRef. シート選択_エクスポート then lists the sheets for a
' category, and the *_Export subs test one file each. Every hit adds to the shared counter 登録件数,
' which is reset at the start of each run and returned at the end.
Imports ADODB
Public Class C16_データ保守_Excチェック
  ''' <summary>
  ''' Query helper shared by all methods for the product, 部組 and sheet lookups.
  ''' </summary>
  Public データ検索 As New C16_エクスポート_検索
  Private 更新list As New System.Collections.ArrayList

  ''' <summary>
  ''' Number of existing folders and files found so far in the current run; only the *_Export subs
  ''' and the product-folder check add to it.
  ''' </summary>
  Private 登録件数 As Integer

  ''' <summary>
  ''' Returns the number of existing items found. 入力Path is joined to folder names with no separator
  ''' added, so it must end in a backslash for the folders to sit inside it.
  ''' </summary>
  Public Function エクスポート_項目別処理(ByVal チェック項目list As System.Collections.ArrayList, ByVal 入力Path As String) As Integer
    Dim ExcelPath As String
    Dim 製品分類 As String
    Dim 部組_BKPath As String
    Dim str内容() As String
    Dim strRow As Integer
    Dim データ As Recordset
    Dim 製品_No As Integer
    Dim 部組_Cnt As Integer
    Dim rowCnt As Integer
    Dim カテゴリ_Cnt As String
    Dim 部組_list() As ComboDate保持
    Dim Sys_Kubun As String
    Dim lngCnt As Integer
    Dim Null_BK As Object
    Dim startCnt As Integer

    登録件数 = 0

    startCnt = 0 'プログレスバー用のカウント0スタートを設定
    For rowCnt = startCnt To チェック項目list.Count - 1
      ' Example: "A\B\製品用" splits into 3 parts, so strRow is 3; a bare product name gives strRow
      ' 1.
      str内容 = Split(チェック項目list(rowCnt), "\")
      strRow = str内容.Length
      データ = データ検索.製品名称_製品分類NOデータ検索(str内容(0))
      ' Fields(0) is the only selected column, 製品分類NO, of the row found for the product name.
      Null_BK = データ.Fields(0)
      製品_No = Null_Check(Null_BK)
      データ.Close()

      ExcelPath = ""
      ExcelPath = 入力Path
      製品分類 = ""
      部組_BKPath = ""

      ' Depth 1 exports the whole product: the folder is 入力Path & _HZ(name) & "製品". An existing
      ' folder counts once, and TT_製品概要.csv inside it counts once more.
      If strRow < 2 Then
        ExcelPath = 入力Path & _HZ(str内容(0)) & "製品"

        部組_BKPath = ExcelPath
        If System.IO.Directory.Exists(ExcelPath) = True Then
          登録件数 = 登録件数 + 1
        End If
        製品_Export(ExcelPath, str内容(0))
        ExcelPath = ExcelPath & "\"
      End If

      部組_list = データ検索.製品分類NO_部組データ検索(製品_No)
      ' A product with no 部組 has nothing more to check, so the next item starts.
      If 部組_list Is Nothing Then Continue For
      For 部組_Cnt = 0 To 部組_list.Length - 1

        ' At depth 1, every 部組 folder is built inside the product folder; at depth 2, only the
        ' named 部組, built directly on 入力Path. 部組_選択 leaves the 部組 folder in 製品分類, and that
        ' non-empty value later selects the all-categories branch.
        If strRow < 3 Then
          If strRow = 1 Then
            ' Each sub-assembly folder sits in the product folder, as the export writes it.
            ExcelPath = 部組_BKPath & "\"
            部組_選択(ExcelPath, 部組_list(部組_Cnt).Name, 製品_No, 製品分類, str内容(0))
          ElseIf str内容(1) = 部組_list(部組_Cnt).Name Then
            部組_選択(ExcelPath, 部組_list(部組_Cnt).Name, 製品_No, 製品分類, str内容(0))

            部組_BKPath = 製品分類

          End If
        End If

        ' At depth 3, only the named category of the named 部組 is checked, in a folder built on
        ' 入力Path.
        If strRow < 4 Then
          If strRow = 3 AndAlso str内容(1) = 部組_list(部組_Cnt).Name Then
            Sys_Kubun = str内容(2)
            If Sys_Kubun = "製品用" Then
              カテゴリ_選択("製品用", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
              部組_BKPath = ExcelPath
            ElseIf Sys_Kubun = "製造サイト用" Then
              カテゴリ_選択("製造サイト用", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
              部組_BKPath = ExcelPath
            ElseIf Sys_Kubun = "ステージ-物流" Then
              カテゴリ_選択("ステージ-物流", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
              部組_BKPath = ExcelPath
            ElseIf Sys_Kubun = "ステージ-使用" Then
              カテゴリ_選択("ステージ-使用", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
              部組_BKPath = ExcelPath
            ElseIf Sys_Kubun = "ステージ-廃棄" Then
              カテゴリ_選択("ステージ-廃棄", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
              部組_BKPath = ExcelPath
            ElseIf Sys_Kubun = "ステージ-リサイクル" Then
              カテゴリ_選択("ステージ-リサイクル", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
              部組_BKPath = ExcelPath
            End If
          ElseIf strRow < 2 Or 製品分類 <> "" Then
            カテゴリ_選択("製品用", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
            ' カテゴリ_選択 appends its category folder to ExcelPath ByRef, so the path is reset to the
            ' 部組 folder before each call; otherwise the folders would nest inside one another.
            ExcelPath = 製品分類 & "\"
            カテゴリ_選択("製造サイト用", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
            ExcelPath = 製品分類 & "\"
            カテゴリ_選択("ステージ-物流", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
            ExcelPath = 製品分類 & "\"
            カテゴリ_選択("ステージ-使用", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
            ExcelPath = 製品分類 & "\"
            カテゴリ_選択("ステージ-廃棄", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
            ExcelPath = 製品分類 & "\"
            カテゴリ_選択("ステージ-リサイクル", 部組_list(部組_Cnt).Value, 部組_list(部組_Cnt).Name, ExcelPath, 製品_No, str内容(0))
            ExcelPath = 製品分類 & "\"
            製品分類 = ""
          End If
        End If

        ' At depth 4, one sheet is checked: the category folder is built the same way as in
        ' カテゴリ_選択, and str内容(3) limits the check to that sheet's files.
        If strRow = 4 Then  'カテゴリ指定の場合
          If 部組_list(部組_Cnt).Name = str内容(1) Then
            ExcelPath = ExcelPath & _HZ(str内容(0)) & "製品_" & _HZ(部組_list(部組_Cnt).Name) & "部組_" & str内容(2)

            部組_BKPath = ExcelPath
            シート選択_エクスポート(str内容(2), 部組_list(部組_Cnt).Value, ExcelPath, 製品_No, str内容(3), str内容(0), str内容(1))
          End If
        End If

      Next
    Next

    Return 登録件数

  End Function

  ''' <summary>
  ''' Appends "&lt;product&gt;製品_&lt;部組&gt;部組_&lt;category&gt;" to 作成フォルダ ByRef, so the caller sees
  ''' the changed path, then checks every sheet of the category by passing an empty sheet name.
  ''' </summary>
  Private Sub カテゴリ_選択(ByVal カテゴリ名称 As String, ByVal 部組_list_No As Integer, ByVal 部組_list_Name As String, _
                ByRef 作成フォルダ As String, ByVal 製品分類NO As Integer, ByVal 製品名称 As String)
    'パス作成用
    作成フォルダ = 作成フォルダ & _HZ(製品名称) & "製品_" & _HZ(部組_list_Name) & "部組_" & カテゴリ名称

    '対象Table作成
    シート選択_エクスポート(カテゴリ名称, 部組_list_No, 作成フォルダ, 製品分類NO, "", 製品名称, 部組_list_Name)
  End Sub

  ''' <summary>
  ''' Gives back two paths: DirectoryPath_BK gets the 部組 folder without a trailing backslash, and
  ''' DirectoryPath gets it with one, ready for category folders to be appended.
  ''' </summary>
  Private Sub 部組_選択(ByRef DirectoryPath As String, ByVal 部組_list_Name As String, _
        ByVal 製品_NO As Integer, ByRef DirectoryPath_BK As String, ByVal 製品名称 As String)

    Dim カウント As Integer

    DirectoryPath = DirectoryPath & _HZ(製品名称) & "製品_" & _HZ(部組_list_Name) & "部組"

    DirectoryPath_BK = DirectoryPath

    ' Both passes call 部組_Export with an empty table name, so the same file name ".csv" is tested
    ' twice and an existing file adds 2.
    For カウント = 0 To 1
      If カウント = 0 Then
        '部組管理
        部組_Export(DirectoryPath, "")
      Else
        部組_Export(DirectoryPath, "")
      End If
    Next
    DirectoryPath = DirectoryPath & "\"
  End Sub

  ''' <summary>
  ''' Tests for TT_製品概要.csv directly inside the given product folder.
  ''' </summary>
  Private Sub 製品_Export(ByVal File_Cord As String, ByVal 形式_Name As String)
    Dim File_Name As String
    Dim Rec As Recordset

    File_Name = "TT_製品概要.csv"

    File_Cord = File_Cord & "\" & File_Name
    If System.IO.File.Exists(File_Cord) = True Then
      登録件数 = 登録件数 + 1
    End If
  End Sub

  Private Sub 部組_Export(ByVal File_Cord As String, ByVal TableName As String)
    Dim File_Name As String
    Dim Rec As Recordset

    ' Example: TableName "TT_部組管理" gives "TT_部組管理.csv"; an empty name gives ".csv".
    File_Name = TableName & ".csv"

    File_Cord = File_Cord & "\" & File_Name
    If System.IO.File.Exists(File_Cord) = True Then
      登録件数 = 登録件数 + 1
    End If
  End Sub

  Private Sub カテゴリ_Export(ByVal File_Cord As String, ByVal Table_Name As String, ByVal シート_Name As String)
    Dim File_Name As String
    Dim Rec As Recordset
    Dim 半角分離() As String

    半角分離 = Split(Table_Name, "_")

    If 半角分離.Length = 2 Then
      File_Name = "\" & _HZ(シート_Name) & ".csv"
      File_Cord = File_Cord & File_Name
    Else
      File_Name = "\" & _HZ(シート_Name) & "_" & 半角分離(2) & ".csv"
      File_Cord = File_Cord & File_Name
    End If

    If System.IO.File.Exists(File_Cord) = True Then
      登録件数 = 登録件数 + 1
    End If
  End Sub
  ''' <summary>
  ''' Lists the 部組's sheets from the category's main table, then tests one CSV per related table for
  ''' each sheet. The check covers every sheet when シート名称 is empty, or only the named one otherwise.
  ''' An empty sheet list ends the call with nothing counted.
  ''' </summary>
  Private Sub シート選択_エクスポート(ByVal カテゴリ名称 As String, ByVal 部組_list_No As Integer, ByVal 作成フォルダ As String, _
                  ByVal 製品分類NO As Integer, ByVal シート名称 As String, ByVal 製品名称 As String, ByVal 部組名称 As String)
    Dim Table_Name As String
    Dim lngCnt As Integer
    Dim logCnt As Integer

    Dim 採番_Combo() As ComboDate保持
    Dim 物流_Cnt As Integer
    Dim 使用_Cnt As Integer
    Dim 廃棄_Cnt As Integer
    Dim サイト_Cnt As Integer
    Dim 製品用_Cnt As Integer
    Dim リサイクル_Cnt As Integer

    Select Case カテゴリ名称
      Case "製品用"
        '製品用、マスタ
        '製品用シート
        採番_Combo = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "製品用シート名称", "製品用シート名称NO", "TT_製品用シート")
        If 採番_Combo Is Nothing Then Exit Sub
        For 製品用_Cnt = 0 To 採番_Combo.Length - 1
          ' 製品用 has six tables per sheet: the main one plus five detail tables, each giving one
          ' file-existence test.
          For lngCnt = 0 To 5
            ' The sheet test sits inside the table loop, so a sheet that doesn't match skips all
            ' six of its tests.
            If 採番_Combo(製品用_Cnt).Name = シート名称 Or シート名称 = "" Then
              Select Case lngCnt
                Case 0
                  Table_Name = "TT_製品用シート"
                Case 1
                  Table_Name = "TT_製品用シート_加工項目"
                Case 2
                  Table_Name = "TT_製品用シート_構成部品"
                Case 3
                  Table_Name = "TT_製品用シート_重量"
                Case 4
                  Table_Name = "TT_製品用シート_製品DS項目"
                Case 5
                  Table_Name = "TT_製品用シート_組立項目"
              End Select
              カテゴリ_Export(作成フォルダ, Table_Name, 採番_Combo(製品用_Cnt).Name)
            End If
          Next
        Next
      Case "製造サイト用"
        '製造サイト用、マスタ
        採番_Combo = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "サイト用シート名称", "サイト用シート名称NO", "TT_サイト用シート")
        If 採番_Combo Is Nothing Then Exit Sub
        For サイト_Cnt = 0 To 採番_Combo.Length - 1
          For lngCnt = 0 To 5
            If 採番_Combo(サイト_Cnt).Name = シート名称 Or シート名称 = "" Then
              Select Case lngCnt
                Case 0
                  Table_Name = "TT_サイト用シート"
                Case 1
                  Table_Name = "TT_サイト用シート_サイト消耗品"
                Case 2
                  Table_Name = "TT_サイト用シート_サイト排出物"
                Case 3
                  Table_Name = "TT_サイト用シート_同一サイト"
                Case 4
                  ' TM_ names still split into three parts, so this one gives "<sheet>_製品名.csv".
                  Table_Name = "TM_サイト用シート_製品名"
                Case 5
                  Table_Name = "TM_サイト用シート_配分項目"
              End Select
              カテゴリ_Export(作成フォルダ, Table_Name, 採番_Combo(サイト_Cnt).Name)
            End If
          Next
        Next
      Case "ステージ-物流"
        '物流シート
        採番_Combo = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "物流シート名称", "物流シート名称NO", "TT_物流シート")
        If 採番_Combo Is Nothing Then Exit Sub
        For 物流_Cnt = 0 To 採番_Combo.Length - 1
          ' The stage categories have only two tables per sheet: the main sheet table and its data
          ' table.
          For lngCnt = 0 To 1
            If 採番_Combo(物流_Cnt).Name = シート名称 Or シート名称 = "" Then
              Select Case lngCnt
                Case 0
                  Table_Name = "TT_物流シート"
                Case 1
                  Table_Name = "TT_物流シート_物流データ"
              End Select
              カテゴリ_Export(作成フォルダ, Table_Name, 採番_Combo(物流_Cnt).Name)
            End If
          Next
        Next
      Case "ステージ-使用"
        '使用シート
        採番_Combo = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "使用シート名称", "使用シート名称NO", "TT_使用シート")
        If 採番_Combo Is Nothing Then Exit Sub
        For 使用_Cnt = 0 To 採番_Combo.Length - 1
          For lngCnt = 0 To 1
            If 採番_Combo(使用_Cnt).Name = シート名称 Or シート名称 = "" Then
              Select Case lngCnt
                Case 0
                  Table_Name = "TT_使用シート"
                Case 1
                  Table_Name = "TT_使用シート_使用データ"
              End Select
              カテゴリ_Export(作成フォルダ, Table_Name, 採番_Combo(使用_Cnt).Name)
            End If
          Next
        Next
      Case "ステージ-廃棄"
        '廃棄シート
        採番_Combo = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "廃棄シート名称", "廃棄シート名称NO", "TT_廃棄シート")
        If 採番_Combo Is Nothing Then Exit Sub
        For 廃棄_Cnt = 0 To 採番_Combo.Length - 1
          For lngCnt = 0 To 1
            If 採番_Combo(廃棄_Cnt).Name = シート名称 Or シート名称 = "" Then
              Select Case lngCnt
                Case 0
                  Table_Name = "TT_廃棄シート"
                Case 1
                  Table_Name = "TT_廃棄シート_廃棄データ"
              End Select

              カテゴリ_Export(作成フォルダ, Table_Name, 採番_Combo(廃棄_Cnt).Name)
            End If
          Next
        Next
      Case "ステージ-リサイクル"
        'リサイクルシート
        採番_Combo = データ検索.シート名称_各カテゴリシート検索(部組_list_No, "リサイクルシート名称", "リサイクルシート名称NO", "TT_リサイクルシート")
        If 採番_Combo Is Nothing Then Exit Sub
        For リサイクル_Cnt = 0 To 採番_Combo.Length - 1
          For lngCnt = 0 To 1
            If 採番_Combo(リサイクル_Cnt).Name = シート名称 Or シート名称 = "" Then
              Select Case lngCnt
                Case 0
                  Table_Name = "TT_リサイクルシート"
                Case 1
                  Table_Name = "TT_リサイクルシート_リサイクルデータ"
              End Select
              カテゴリ_Export(作成フォルダ, Table_Name, 採番_Combo(リサイクル_Cnt).Name)
            End If
          Next
        Next
    End Select
  End Sub

End Class
