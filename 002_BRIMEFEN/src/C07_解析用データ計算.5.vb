' Builds the disposal-stage product data sheet for the current product. Rows from site-emission,
' logistics, use, disposal and recycling sheet data are first staged in TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄, then
' merged into T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 and written out through Table計算.File_Output. Every source query is
' limited to Prod_No and the stage number Keijou_NO_Haiki. Each fetched row's 区分 and 名称項目キー are
' turned into Japanese and English item names by C07_KMST.GetName. One running seq_no, started by
' the two 計算Table_7 calls, numbers the staged rows across all sources. Finally the row counts of
' the nine T7xx sheet tables are stored as one T700 row and written out too.
Imports ADODB
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Public Class C07_解析用データ計算
    ''' <summary>
    ''' The product this calculation works on (Product_Data.Prod_No).
    ''' </summary>
    Private ReadOnly Property Prod_No() As String
        Get
            ' This value is pasted unquoted into every WHERE clause and INSERT below, so it must
            ' be numeric text; anything else produces invalid SQL.
            Return Product_Data.Prod_No
        End Get
    End Property

  ''' <summary>
  ''' Runs its stages in a fixed order. Table creation, then staging per source, then the merge into
  ''' T750, then output, then the T700 record counts. The T700 counts are read only after T750 is
  ''' filled, so they include every row inserted here.
  ''' </summary>
  Private Function 製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル作成() As Integer

    Dim flg As Short
    Dim SQL As String
    Dim rs As Recordset
    Dim i, j, k, l, m, n As Short
    Dim 区分日本語 As String
    Dim 内訳項目日本語 As String
    Dim 区分英語 As String
    Dim 内訳項目英語 As String
    Dim a, b, c, seq_no As Short
    Dim w_区分日本語 As String
    Dim w_内訳項目日本語 As String
    Dim w_区分英語 As String
    Dim w_内訳項目英語 As String
    Dim field As String
    Dim item() As String

    Const Module_Name As String = "T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル１作成"
    処理経過表示更新(Module_Name)                     '*** 処理経過表示更新 ***

    ' seq_no is a Short, so the combined number of staged rows across all stages has to stay
    ' within 32767 or the increments overflow.
    seq_no = 1 'ｼｰｹｽNO初期化

    ' Both calls take the current seq_no and return the next free one, so the rows staged below
    ' continue the same numbering instead of restarting at 1.
    seq_no = 計算Table_7.T750_Table_Create1(Keijou_NO_Haiki, seq_no)                                    'ﾃｰﾌﾞﾙデータ作成

    Const Module_Name2 As String = "T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル２作成"
    処理経過表示更新(Module_Name2)                     '*** 処理経過表示更新 ***

    seq_no = 計算Table_7.T750_Table_Create2(Keijou_NO_Haiki, seq_no)                                    'ﾃｰﾌﾞﾙデータ作成

    'サイト排出物
    Const Module_Name1 As String = "サイト排出物用入力データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
    処理経過表示更新(Module_Name1)                     '*** 処理経過表示更新 ***

    ' Site emissions are summed per classification, 区分 and 名称項目キー, so several sheet lines with the
    ' same key become one staged row.
    SQL = " SELECT "
    SQL = SQL & " TM_サイト排出物分類.サイト排出物分類, "
    SQL = SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
    SQL = SQL & " TT_サイト用シート_サイト排出物.区分, "
    SQL = SQL & " TT_サイト用シート_サイト排出物.名称項目キー, "
    SQL = SQL & " Sum(TT_サイト用シート_サイト排出物.台)"
    SQL = SQL & " From "
    SQL = SQL & " TT_サイト用シート,TT_サイト用シート_サイト排出物,TM_サイト排出物分類"
    SQL = SQL & " Where "
    SQL = SQL & " TT_サイト用シート.製品分類NO = " & Prod_No & " And "
    SQL = SQL & " TT_サイト用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
    SQL = SQL & " TT_サイト用シート.サイト用シート名称NO = TT_サイト用シート_サイト排出物.サイト用シート名称NO And "
    SQL = SQL & " TT_サイト用シート_サイト排出物.サイト排出物分類NO = TM_サイト排出物分類.サイト排出物分類NO"
    SQL = SQL & " GROUP BY "
    SQL = SQL & " TM_サイト排出物分類.サイト排出物分類, "
    SQL = SQL & " TM_サイト排出物分類.サイト排出物分類英語, "
    SQL = SQL & " TT_サイト用シート_サイト排出物.区分, "
    SQL = SQL & " TT_サイト用シート_サイト排出物.名称項目キー"
    SQL = SQL & " ORDER BY "
    ' Ordering each group by the first row number it contains keeps the sheet's line order after
    ' the grouping.
    SQL = SQL & " First(TT_サイト用シート_サイト排出物.行番号)"


    rs = New Recordset
    rs.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)


    ' The staged table's ten columns are filled positionally by the SELECT list built inside the
    ' loop, so this list and that value order must stay aligned.
    field = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

    Do Until rs.EOF = True
      ' The 区分 field is passed through CInt, so it must hold a number. When GetName returns
      ' Nothing, both item names are stored as empty strings rather than skipping the row.
      item = C07_KMST.GetName(CInt(Publication.Null_Check(rs.Fields(2))), Publication.Null_Check(rs.Fields(3)))
      If IsNothing(item) = False Then
        内訳項目日本語 = item(0)
        内訳項目英語 = item(1)
      Else
        内訳項目日本語 = ""
        内訳項目英語 = ""
      End If

      区分日本語 = Publication.Null_Check(rs.Fields(0))
      区分英語 = Publication.Null_Check(rs.Fields(1))

      ''ベースSQL
      SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & field & " )"

      'SELECT
      SQL = SQL & " SELECT " & _
            Prod_No & ",'" & Replace(区分日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Publication.Null_Check(rs.Fields(4)) '量(台を格納)

      ' 説明 is always staged as an empty string. 区分 is stored unquoted as a number, and the key is
      ' quoted with its apostrophes doubled.
      SQL = SQL & ",'',"
      SQL = SQL & Publication.Null_Check(rs.Fields(2))
      SQL = SQL & ",'"
      SQL = SQL & Replace(Publication.Null_Check(rs.Fields(3)), "'", "''") ''キー
      SQL = SQL & "',"
      SQL = SQL & seq_no ''シーケンスNO
      ' One INSERT runs per fetched row, so a source with no matching rows simply adds nothing and
      ' leaves seq_no unchanged.
      EcoMDB.Conect.Execute(SQL)
      rs.MoveNext()
      seq_no = seq_no + 1

    Loop
    rs.Close()

    '物流
    Const Module_Name3 As String = "物流データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
    処理経過表示更新(Module_Name3)                     '*** 処理経過表示更新 ***
    ' Logistics rows of the data category Jouken_NO are read one by one without summing, in sheet
    ' and row order, because only some of them are kept by the counter below.
    SQL = " SELECT "
    SQL = SQL & " TM_データ区分.データ区分, "
    SQL = SQL & " TM_データ区分.データ区分英語, "
    SQL = SQL & " TT_物流シート_物流データ.区分, "
    SQL = SQL & " TT_物流シート_物流データ.名称項目キー, "
    SQL = SQL & " TT_物流シート_物流データ.量, "
    SQL = SQL & " TT_物流シート_物流データ.データ区分NO"

    SQL = SQL & " From "
    SQL = SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
    SQL = SQL & " Where "
    SQL = SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
    SQL = SQL & " TT_物流シート.製品分類NO = " & Prod_No & " And "
    SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Haiki & " And "

    SQL = SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "

    ' This equality selects only the Jouken_NO category. The totals query further down takes every
    ' other category, so the two logistics passes never read the same row.
    SQL = SQL & " TT_物流シート_物流データ.データ区分NO = " & Jouken_NO
    SQL = SQL & " ORDER BY TT_物流シート.物流シート名称NO, TT_物流シート_物流データ.行番号"

    rs = New Recordset
    rs.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    field = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"
    ' flg counts rows from 1 to 5 and an insert happens only when it reaches 5. With ten fetched
    ' rows and seq_no starting at 7, only the 5th row (seq 11) and the 10th row (seq 16) are
    ' staged.
    flg = 1

    Do Until rs.EOF = True

      If flg = 5 Then
        item = C07_KMST.GetName(CInt(Publication.Null_Check(rs.Fields(2))), Publication.Null_Check(rs.Fields(3)))
        If IsNothing(item) = False Then

          w_内訳項目日本語 = item(0)
          w_内訳項目英語 = item(1)
        Else
          w_内訳項目日本語 = ""
          w_内訳項目英語 = ""
        End If

        w_区分日本語 = Publication.Null_Check(rs.Fields(0))
        w_区分英語 = Publication.Null_Check(rs.Fields(1))

        ''ベースSQL
        SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & field & " )"

        'SELECT
        SQL = SQL & " SELECT " & _
              Prod_No & ",'" & Replace(w_区分日本語, "'", "''") & "','" & Replace(w_区分英語, "'", "''") & "','" & Replace(w_内訳項目日本語, "'", "''") & "','" & Replace(w_内訳項目英語, "'", "''") & "'," & Publication.Null_Check(rs.Fields(4)) & ",''," & Publication.Null_Check(rs.Fields(2)) & ",'" & Replace(Publication.Null_Check(rs.Fields(3)), "'", "''") & "'," & seq_no

        EcoMDB.Conect.Execute(SQL)

      End If


      ' The counter wraps back to 1 after the fifth row, so the pattern repeats for every block of
      ' five rows regardless of which sheet they belong to.
      If flg = 5 Then
        flg = 1
      Else
        flg = flg + 1
      End If

      rs.MoveNext()
      ' seq_no rises on every row, skipped or not, so inserted rows carry numbers with gaps
      ' of five.
      seq_no = seq_no + 1

    Loop
    rs.Close()

    ''合計
    SQL = " SELECT "
    ' Logistics totals are summed per category, 区分 and key, but only for group code 1 and for
    ' categories other than Jouken_NO.
    SQL = SQL & " TM_データ区分.データ区分, "
    SQL = SQL & " TM_データ区分.データ区分英語, "
    SQL = SQL & " TT_物流シート_物流データ.区分, "
    SQL = SQL & " TT_物流シート_物流データ.名称項目キー, "
    SQL = SQL & " Sum(TT_物流シート_物流データ.量)"
    SQL = SQL & " From "
    SQL = SQL & " TT_物流シート,TT_物流シート_物流データ,TM_データ区分"
    SQL = SQL & " Where "
    SQL = SQL & " TT_物流シート_物流データ.データ区分NO = TM_データ区分.データ区分NO And "
    SQL = SQL & " TT_物流シート.物流シート名称NO = TT_物流シート_物流データ.物流シート名称NO And "
    SQL = SQL & " TT_物流シート.製品分類NO = " & Prod_No & " And "
    SQL = SQL & " TT_物流シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
    SQL = SQL & " TT_物流シート_物流データ.グループコード = 1 And "
    SQL = SQL & " TT_物流シート_物流データ.データ区分NO <> " & Jouken_NO
    SQL = SQL & " GROUP BY "
    SQL = SQL & " TM_データ区分.データ区分, "
    SQL = SQL & " TM_データ区分.データ区分英語, "
    SQL = SQL & " TT_物流シート_物流データ.区分, "
    SQL = SQL & " TT_物流シート_物流データ.名称項目キー"
    SQL = SQL & " ORDER BY "
    SQL = SQL & " First(TT_物流シート_物流データ.行番号)"

    rs = New Recordset
    rs.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    field = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

    Do Until rs.EOF = True

      item = C07_KMST.GetName(CInt(Publication.Null_Check(rs.Fields(2))), Publication.Null_Check(rs.Fields(3)))
      If IsNothing(item) = False Then

        内訳項目日本語 = item(0)
        内訳項目英語 = item(1)
      Else
        内訳項目日本語 = ""
        内訳項目英語 = ""
      End If

      区分日本語 = Publication.Null_Check(rs.Fields(0))
      区分英語 = Publication.Null_Check(rs.Fields(1))

      ''ベースSQL
      SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & field & " )"

      'SELECT
      SQL = SQL & " SELECT " & _
            Prod_No & ",'" & Replace(区分日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Publication.Null_Check(rs.Fields(4)) & ",'',"


      SQL = SQL & Publication.Null_Check(rs.Fields(2))
      SQL = SQL & ",'"
      SQL = SQL & Replace(Publication.Null_Check(rs.Fields(3)), "'", "''")
      SQL = SQL & "',"
      SQL = SQL & seq_no
      EcoMDB.Conect.Execute(SQL)
      rs.MoveNext()
      seq_no = seq_no + 1

    Loop
    rs.Close()

    '使用
    Const Module_Name4 As String = "使用データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
    処理経過表示更新(Module_Name4)                     '*** 処理経過表示更新 ***

    ' Use-sheet data goes through the same sum-lookup-insert pattern as site emissions. The extra
    ' 製品分類NO in the GROUP BY does not split groups because the WHERE clause already fixes it to
    ' one product.
    SQL = " SELECT "
    SQL = SQL & " TM_データ区分.データ区分, "
    SQL = SQL & " TM_データ区分.データ区分英語, "
    SQL = SQL & " TT_使用シート_使用データ.区分, "
    SQL = SQL & " TT_使用シート_使用データ.名称項目キー, "
    SQL = SQL & " Sum(TT_使用シート_使用データ.量)"
    SQL = SQL & " From "
    SQL = SQL & " TT_使用シート,TT_使用シート_使用データ,TM_データ区分"
    SQL = SQL & " Where "
    SQL = SQL & " TT_使用シート.製品分類NO = " & Prod_No & " And "
    SQL = SQL & " TT_使用シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
    SQL = SQL & " TT_使用シート.使用シート名称NO = TT_使用シート_使用データ.使用シート名称NO And "
    SQL = SQL & " TT_使用シート_使用データ.データ区分NO = TM_データ区分.データ区分NO"
    SQL = SQL & " GROUP BY "
    SQL = SQL & " TT_使用シート.製品分類NO, "
    SQL = SQL & " TM_データ区分.データ区分, "
    SQL = SQL & " TM_データ区分.データ区分英語, "
    SQL = SQL & " TT_使用シート_使用データ.区分, "
    SQL = SQL & " TT_使用シート_使用データ.名称項目キー"
    SQL = SQL & " ORDER BY "
    SQL = SQL & " First(TT_使用シート_使用データ.行番号)"

    rs = New Recordset
    rs.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    field = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

    Do Until rs.EOF = True
      item = C07_KMST.GetName(CInt(Publication.Null_Check(rs.Fields(2))), Publication.Null_Check(rs.Fields(3)))
      If IsNothing(item) = False Then

        内訳項目日本語 = item(0)
        内訳項目英語 = item(1)
      Else
        内訳項目日本語 = ""
        内訳項目英語 = ""
      End If

      区分日本語 = Publication.Null_Check(rs.Fields(0))
      区分英語 = Publication.Null_Check(rs.Fields(1))

      ''ベースSQL
      SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & field & " )"

      'SELECT
      SQL = SQL & " SELECT " & _
            Prod_No & ",'" & Replace(区分日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Publication.Null_Check(rs.Fields(4)) & ",'',"


      SQL = SQL & Publication.Null_Check(rs.Fields(2))
      SQL = SQL & ",'"
      SQL = SQL & Replace(Publication.Null_Check(rs.Fields(3)), "'", "''")
      SQL = SQL & "',"
      SQL = SQL & seq_no
      EcoMDB.Conect.Execute(SQL)
      rs.MoveNext()
      seq_no = seq_no + 1

    Loop
    rs.Close()


    '廃棄
    Const Module_Name5 As String = "廃棄データよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
    処理経過表示更新(Module_Name5)                     '*** 処理経過表示更新 ***

    ' Disposal-sheet data follows the identical pattern, grouped per category, 区分 and key and
    ' ordered by each group's first row number.
    SQL = " SELECT "
    SQL = SQL & " TM_データ区分.データ区分, "
    SQL = SQL & " TM_データ区分.データ区分英語, "
    SQL = SQL & " TT_廃棄シート_廃棄データ.区分, "
    SQL = SQL & " TT_廃棄シート_廃棄データ.名称項目キー, "
    SQL = SQL & " Sum(TT_廃棄シート_廃棄データ.量)"
    SQL = SQL & " From "
    SQL = SQL & " TT_廃棄シート,TT_廃棄シート_廃棄データ,TM_データ区分"
    SQL = SQL & " Where "
    SQL = SQL & " TT_廃棄シート.製品分類NO = " & Prod_No & " And "
    SQL = SQL & " TT_廃棄シート.計上ステージNO = " & Keijou_NO_Haiki & " And "
    SQL = SQL & " TT_廃棄シート.廃棄シート名称NO = TT_廃棄シート_廃棄データ.廃棄シート名称NO And "
    SQL = SQL & " TT_廃棄シート_廃棄データ.データ区分NO = TM_データ区分.データ区分NO"
    SQL = SQL & " GROUP BY "
    SQL = SQL & " TT_廃棄シート.製品分類NO, "
    SQL = SQL & " TM_データ区分.データ区分, "
    SQL = SQL & " TM_データ区分.データ区分英語, "
    SQL = SQL & " TT_廃棄シート_廃棄データ.区分, "
    SQL = SQL & " TT_廃棄シート_廃棄データ.名称項目キー"
    SQL = SQL & " ORDER BY "
    SQL = SQL & " First(TT_廃棄シート_廃棄データ.行番号)"

    rs = New Recordset
    rs.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    field = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,区分,キー,シーケンスNO"

    Do Until rs.EOF = True
      item = C07_KMST.GetName(CInt(Publication.Null_Check(rs.Fields(2))), Publication.Null_Check(rs.Fields(3)))
      If IsNothing(item) = False Then

        内訳項目日本語 = item(0)
        内訳項目英語 = item(1)
      Else
        内訳項目日本語 = ""
        内訳項目英語 = ""
      End If

      区分日本語 = Publication.Null_Check(rs.Fields(0))
      区分英語 = Publication.Null_Check(rs.Fields(1))

      ''ベースSQL
      SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & field & " )"

      'SELECT
      SQL = SQL & " SELECT " & _
            Prod_No & ",'" & Replace(区分日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Publication.Null_Check(rs.Fields(4)) & ",'',"


      SQL = SQL & Publication.Null_Check(rs.Fields(2))
      SQL = SQL & ",'"
      SQL = SQL & Replace(Publication.Null_Check(rs.Fields(3)), "'", "''")
      SQL = SQL & "',"
      SQL = SQL & seq_no
      EcoMDB.Conect.Execute(SQL)
      rs.MoveNext()
      seq_no = seq_no + 1

    Loop
    rs.Close()

    'リサイクル
    Const Module_Name6 As String = "リサイクルデータよりT750_製品ﾃﾞｰﾀｼｰﾄ_廃棄データ作成"
    処理経過表示更新(Module_Name6)                     '*** 処理経過表示更新 ***

    ' The line breaks added here are only whitespace to the SQL parser. The query has the same
    ' shape as the use and disposal queries.
    SQL = " SELECT " & vbNewLine
    SQL = SQL & "   TM_データ区分.データ区分 " & vbNewLine
    SQL = SQL & " , TM_データ区分.データ区分英語 " & vbNewLine
    SQL = SQL & " , TT_リサイクルシート_リサイクルデータ.区分 " & vbNewLine
    SQL = SQL & " , TT_リサイクルシート_リサイクルデータ.名称項目キー " & vbNewLine
    SQL = SQL & " , SUM(TT_リサイクルシート_リサイクルデータ.量) " & vbNewLine
    SQL = SQL & " FROM " & vbNewLine
    SQL = SQL & "   TT_リサイクルシート,TT_リサイクルシート_リサイクルデータ,TM_データ区分" & vbNewLine
    SQL = SQL & " WHERE " & vbNewLine
    SQL = SQL & "   TT_リサイクルシート.製品分類NO = " & Prod_No & " And " & vbNewLine
    SQL = SQL & "   TT_リサイクルシート.計上ステージNO = " & Keijou_NO_Haiki & " And " & vbNewLine
    SQL = SQL & "   TT_リサイクルシート.リサイクルシート名称NO = TT_リサイクルシート_リサイクルデータ.リサイクルシート名称NO And " & vbNewLine
    SQL = SQL & "   TT_リサイクルシート_リサイクルデータ.データ区分NO = TM_データ区分.データ区分NO" & vbNewLine
    SQL = SQL & " GROUP BY " & vbNewLine
    SQL = SQL & "   TT_リサイクルシート.製品分類NO, " & vbNewLine
    SQL = SQL & "   TM_データ区分.データ区分, " & vbNewLine
    SQL = SQL & "   TM_データ区分.データ区分英語, " & vbNewLine
    SQL = SQL & "   TT_リサイクルシート_リサイクルデータ.区分, " & vbNewLine
    SQL = SQL & "   TT_リサイクルシート_リサイクルデータ.名称項目キー" & vbNewLine
    SQL = SQL & " ORDER BY " & vbNewLine
    SQL = SQL & "   FIRST(TT_リサイクルシート_リサイクルデータ.行番号)" & vbNewLine

    rs = New Recordset
    rs.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
    ' The spaces after the commas do not change the column list, so rows land in the same ten
    ' columns as the earlier stages.
    field = "製品分類NO, 区分日本語, 区分英語, 内訳項目日本語, 内訳項目英語, 量, 説明, 区分, キー, シーケンスNO"

    Do Until rs.EOF = True
      item = C07_KMST.GetName(CInt(Publication.Null_Check(rs.Fields(2))), Publication.Null_Check(rs.Fields(3)))
      If IsNothing(item) = False Then

        内訳項目日本語 = item(0)
        内訳項目英語 = item(1)
      Else
        内訳項目日本語 = ""
        内訳項目英語 = ""
      End If

      区分日本語 = Publication.Null_Check(rs.Fields(0))
      区分英語 = Publication.Null_Check(rs.Fields(1))

      ''ベースSQL
      SQL = " INSERT INTO TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( " & field & " )"

      'SELECT
      SQL = SQL & " SELECT " & _
            Prod_No & ",'" & Replace(区分日本語, "'", "''") & "','" & Replace(区分英語, "'", "''") & "','" & Replace(内訳項目日本語, "'", "''") & "','" & Replace(内訳項目英語, "'", "''") & "'," & Publication.Null_Check(rs.Fields(4)) & ",'',"
      SQL = SQL & Publication.Null_Check(rs.Fields(2))
      SQL = SQL & ",'"
      SQL = SQL & Replace(Publication.Null_Check(rs.Fields(3)), "'", "''")
      SQL = SQL & "',"
      SQL = SQL & seq_no
      EcoMDB.Conect.Execute(SQL)
      rs.MoveNext()
      seq_no = seq_no + 1

    Loop
    rs.Close()

    '**********************************************************************************
    'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄(最終)にインサート
    SQL = " INSERT INTO T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
    ' Staged rows are merged here. Quantities are summed and First(シーケンスNO) keeps one sequence
    ' number per group. 区分 and キー are not copied into T750 but still act as grouping columns.
    SQL = SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,Sum(量),説明,First(シーケンスNO)"
    SQL = SQL & " From TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄"
    ' Including 区分 and キー in the grouping keeps items that share names but have different keys as
    ' separate rows. Two staged rows that match on every listed column, with amounts 3 and 4,
    ' become a single T750 row with 量 7.
    SQL = SQL & " GROUP BY 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,説明,区分,キー"

    ' Rows whose 区分日本語 is '条件' are excluded from the merge and copied separately below, so they
    ' are never summed together.
    SQL = SQL & " HAVING 区分日本語 <> '条件' "

    SQL = SQL & " ORDER BY "
    SQL = SQL & " First(シーケンスNO)"


    EcoMDB.Conect.Execute(SQL)


    'T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄(最終)にインサート
    SQL = " INSERT INTO T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄 ( 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO )"
    ' The '条件' rows go into T750 one-to-one, keeping their own quantities and sequence numbers,
    ' which places them among the merged rows by seq_no.
    SQL = SQL & " SELECT 製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明,シーケンスNO"
    SQL = SQL & " From TW750_製品ﾃﾞｰﾀｼｰﾄ_廃棄"

    SQL = SQL & " WHERE 区分日本語 = '条件' "

    SQL = SQL & " ORDER BY シーケンスNO"


    EcoMDB.Conect.Execute(SQL)

    ' 区分, キー and シーケンスNO are left out of the exported column list. シーケンスNO is passed separately as
    ' the last argument.
    field = "製品分類NO,区分日本語,区分英語,内訳項目日本語,内訳項目英語,量,説明"

    Call Table計算.File_Output("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄", field, Chr(9), "T750", "シーケンスNO")

    'T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報'データ削除
    Const Module_Name17 As String = "T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報テーブル削除"
    処理経過表示更新(Module_Name17)                     '*** 処理経過表示更新 ***

    ' T700 is emptied before the new count row is added, so it holds only the counts from this
    ' run.
    Call Table計算.Table_Data_Delete("T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報")
    'レコード数カウント()
    i = Table計算.Table_Cnt("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料")
    ' Each count is stored in a Short variable, so a table count above 32767 cannot be held.
    j = Table計算.Table_Cnt("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工")
    k = Table計算.Table_Cnt("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立")
    l = Table計算.Table_Cnt("T720_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費")
    m = Table計算.Table_Cnt("T721_製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出")
    n = Table計算.Table_Cnt("T730_製品ﾃﾞｰﾀｼｰﾄ_物流")
    a = Table計算.Table_Cnt("T740_製品ﾃﾞｰﾀｼｰﾄ_使用_本体")
    b = Table計算.Table_Cnt("T741_製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品")
    c = Table計算.Table_Cnt("T750_製品ﾃﾞｰﾀｼｰﾄ_廃棄")


    field = "製品分類NO,製品用シート名称NO, T710レコード件数,T711レコード件数,T712レコード件数,T720レコード件数,T721レコード件数,T730レコード件数,T740レコード件数,T741レコード件数,T750レコード件数"


    SQL = " INSERT INTO T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報 ( " & field & " )"
    ' The values fill the eleven columns of field in order: the product, a literal 0 for
    ' 製品用シート名称NO, then the nine counts from T710 through T750.
    SQL = SQL & " SELECT " & Prod_No & ",0," & i & "," & j & "," & k & "," & l & "," & m & "," & n & "," & a & "," & b & "," & c

    EcoMDB.Conect.Execute(SQL)

    ' The empty final argument here contrasts with the T750 export, which passes シーケンスNO in that
    ' position.
    Call Table計算.File_Output("T700_製品ﾃﾞｰﾀｼｰﾄ用レコード情報", field, Chr(9), "T700", "")

  End Function


End Class
