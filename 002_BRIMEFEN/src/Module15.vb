' Builds a chain of LCIA working tables in the EcoMDB database by running SQL through the ADODB
' connection, then exports each finished table as a tab-separated file through
' Table計算.File_Output. Five parallel pipelines carry data along the same path: values in T531–T535
' are summed into T621–T625, and each of those rows is then multiplied by matching
' characterization factors from T032 into T631–T635. T610 records the row counts of the master
' tables and of T621–T625 for each subassembly and effect kind. Table計算 and Product_Data must be
' assigned before any call. The T62x methods must run before their T63x counterparts and before
' T610, because those read what the T62x methods wrote.
Option Strict Off
Option Explicit On
Imports ADODB

''' <summary>
''' Each method starts by calling Table_Data_Delete on its own target table and keeps no state
''' between calls apart from the two public references.
''' </summary>
Friend Class C07_解析用データ計算_Table6
	
	
    '=E[ClassHeader]=================================================== 
    'NAME:      :解析用データ計算_Table6
    '
    '=================================================== E[ClassHeader]=
	
	Public Table計算 As C07_Table計算
	''' <summary>
	''' Only T610_Table_Create reads this field. It uses Bukumi_No and Bukumi_Name as parallel lists
	''' read at the same index, plus Prod_No.
	''' </summary>
	Public Product_Data As C07_解析項目
	
	
    '********************************
    '       DEF SECOTION
    '********************************
	
	'********************************
	'       SUB Section
	'********************************

    Public Sub T610_Table_Create()
        ' In VB.NET every name in a Dim list takes the trailing As type, so all eight counters are
        ' Integer, and likewise on the next two lines.
        Dim Cnt1, Cnt2, Cnt3, Cnt4, Cnt5, Cnt6, Cnt7, Cnt8 As Integer
        Dim Fields, SQL_Insert, K As String
        Dim C, R As Integer
        Dim 部組No_V As System.Collections.ArrayList
        Dim 影響種別_V As New System.Collections.ArrayList
        影響種別_V.Add("直接")
        影響種別_V.Add("間接")

        部組No_V = Product_Data.Bukumi_No

        ' The table is cleared once, before the loop, so every row exported below comes from this
        ' call.
        Table計算.Table_Data_Delete("T610_LCIA_レコード情報")

        ' R is the last index. An empty subassembly list gives -1, which skips the loop and leaves
        ' an empty table to export.
        R = 部組No_V.Count - 1
        Fields = "製品分類NO,T021レコード件数,T031レコード件数,T032レコード件数,T621レコード件数,T622レコード件数,T623レコード件数,T624レコード件数,T625レコード件数,部組NO,部組名称,影響種別"

        For C = 0 To R
            ' These three are whole-table counts, so they are the same on every pass and repeat in
            ' every output row.
            Cnt1 = Table計算.Table_Cnt("T021_インベントリ項目")
            Cnt2 = Table計算.Table_Cnt("T031_特性化係数項目")
            Cnt3 = Table計算.Table_Cnt("T032_特性化係数")

            ' There are two effect kinds, so each subassembly yields exactly two rows; for
            ' example, three subassemblies give six rows.
            For Each K In 影響種別_V
                ' These counts are filtered by subassembly number and effect kind, and they show
                ' whatever T621–T625 hold at call time. Running this before the T62x methods
                ' records their earlier contents.
                Cnt4 = Table計算.Table_Cnt_Bukumi_Effect("T621_LCIA_LCI結果1", 部組No_V(C), K)
                Cnt5 = Table計算.Table_Cnt_Bukumi_Effect("T622_LCIA_LCI結果2", 部組No_V(C), K)
                Cnt6 = Table計算.Table_Cnt_Bukumi_Effect("T623_LCIA_LCI結果3", 部組No_V(C), K)
                Cnt7 = Table計算.Table_Cnt_Bukumi_Effect("T624_LCIA_LCI結果4", 部組No_V(C), K)
                Cnt8 = Table計算.Table_Cnt_Bukumi_Effect("T625_LCIA_LCI結果5", 部組No_V(C), K)

                SQL_Insert = "INSERT INTO T610_LCIA_レコード情報 ( " & _
                Fields & " )"
                ' Prod_No and the subassembly number are spliced in without quotes, so they go in
                ' as numeric literals. The name and the effect kind are wrapped in single quotes,
                ' and the name passes through Publication._Q first.
                SQL_Insert = SQL_Insert & _
                " VALUES(" & _
                  Product_Data.Prod_No & "," & _
                  CType(Cnt1, String) & "," & _
                  CType(Cnt2, String) & "," & _
                  CType(Cnt3, String) & "," & _
                  CType(Cnt4, String) & "," & _
                  CType(Cnt5, String) & "," & _
                  CType(Cnt6, String) & "," & _
                  CType(Cnt7, String) & "," & _
                  CType(Cnt8, String) & "," & _
                  部組No_V(C) & ",'" & _
                  Publication._Q(Product_Data.Bukumi_Name(C)) & "','" & _
                  K & "')"
                Publication.EcoMDB.Conect.Execute(SQL_Insert)
            Next
        Next
        ' This export passes an empty final argument, where the other exports in this class pass
        ' their ORDER BY columns.
        Table計算.File_Output("T610_LCIA_レコード情報", Fields, vbTab, "T610", "")
    End Sub

    Public Sub T621_Table_Create()
        Table計算.Table_Data_Delete("T621_LCIA_LCI結果1")

        Dim Fields, SQL_Insert As String

        ' The same Fields string serves as the INSERT column list and as the export column list,
        ' so its order must match the SELECT list below.
        Fields = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別,部組NO"
        SQL_Insert = "INSERT INTO T621_LCIA_LCI結果1 ( " & _
        Fields & " )"
        ' Rows are summed per inventory key, sequence, effect kind and subassembly. For example,
        ' two T531 rows with sequence 3, 直接, subassembly 10 and values 1.5 and 2.5 become one row
        ' with LCI結果 4.0.
        SQL_Insert = SQL_Insert & " SELECT B.インベントリキー,A.縦シーケンスNO, Sum(A.値),A.影響種別,A.部組NO"
        SQL_Insert = SQL_Insert & " From T531_LCI_値1 A,T021_インベントリ項目 B"
        ' This is an inner join, so T531 rows whose 縦シーケンスNO has no T021 row are dropped. 縦軸キー
        ' comes from T021's インベントリキー.
        SQL_Insert = SQL_Insert & " Where A.縦シーケンスNO = B.シーケンスNO"
        SQL_Insert = SQL_Insert & " GROUP BY B.インベントリキー,A.縦シーケンスNO,A.影響種別,A.部組NO"
        ' The column passed last to File_Output is the same column that this ORDER BY uses.
        SQL_Insert = SQL_Insert & " ORDER BY A.縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)
        Table計算.File_Output("T621_LCIA_LCI結果1", Fields, vbTab, "T621", "縦軸シーケンスNO")
    End Sub

    ''' <summary>
    ''' Same as T621_Table_Create but reads T532_LCI_値2. Keep the five T62x methods in step when
    ''' changing columns, because T610 and the T63x methods read them.
    ''' </summary>
    Public Sub T622_Table_Create()
        Table計算.Table_Data_Delete("T622_LCIA_LCI結果2")

        Dim Fields, SQL_Insert As String

        Fields = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別,部組NO"
        SQL_Insert = "INSERT INTO T622_LCIA_LCI結果2 ( " & _
        Fields & " )"
        SQL_Insert = SQL_Insert & " SELECT B.インベントリキー,A.縦シーケンスNO, Sum(A.値),A.影響種別,A.部組NO"
        SQL_Insert = SQL_Insert & " From T532_LCI_値2 A, T021_インベントリ項目 B"
        SQL_Insert = SQL_Insert & " Where A.縦シーケンスNO = B.シーケンスNO"
        SQL_Insert = SQL_Insert & " GROUP BY B.インベントリキー, A.縦シーケンスNO,A.影響種別,A.部組NO"
        SQL_Insert = SQL_Insert & " ORDER BY A.縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)

        Table計算.File_Output("T622_LCIA_LCI結果2", Fields, vbTab, "T622", "縦軸シーケンスNO")
    End Sub

    ''' <summary>
    ''' Same pipeline, reading T533_LCI_値3 into T623.
    ''' </summary>
    Public Sub T623_Table_Create()
        Table計算.Table_Data_Delete("T623_LCIA_LCI結果3")

        Dim Fields, SQL_Insert As String

        Fields = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別,部組NO"
        SQL_Insert = "INSERT INTO T623_LCIA_LCI結果3 ( " & _
        Fields & " )"
        SQL_Insert = SQL_Insert & " SELECT B.インベントリキー, A.縦シーケンスNO, Sum(A.値),A.影響種別,A.部組NO"
        SQL_Insert = SQL_Insert & " From T533_LCI_値3 A, T021_インベントリ項目 B"
        SQL_Insert = SQL_Insert & " Where A.縦シーケンスNO = B.シーケンスNO"
        SQL_Insert = SQL_Insert & " GROUP BY B.インベントリキー,A.縦シーケンスNO,A.影響種別,A.部組NO"
        SQL_Insert = SQL_Insert & " ORDER BY A.縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)
        Table計算.File_Output("T623_LCIA_LCI結果3", Fields, vbTab, "T623", "縦軸シーケンスNO")
    End Sub

    ''' <summary>
    ''' Same pipeline, reading T534_LCI_値4 into T624.
    ''' </summary>
    Public Sub T624_Table_Create()
        Table計算.Table_Data_Delete("T624_LCIA_LCI結果4")

        Dim Fields, SQL_Insert As String

        Fields = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別,部組NO"
        SQL_Insert = "INSERT INTO T624_LCIA_LCI結果4 ( " & _
        Fields & " )"
        SQL_Insert = SQL_Insert & " SELECT B.インベントリキー, A.縦シーケンスNO, Sum(A.値),A.影響種別,A.部組NO"
        SQL_Insert = SQL_Insert & " From T534_LCI_値4 A, T021_インベントリ項目 B"
        SQL_Insert = SQL_Insert & " Where A.縦シーケンスNO = B.シーケンスNO"
        SQL_Insert = SQL_Insert & " GROUP BY B.インベントリキー, A.縦シーケンスNO,A.影響種別,A.部組NO"
        SQL_Insert = SQL_Insert & " ORDER BY A.縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)
        Table計算.File_Output("T624_LCIA_LCI結果4", Fields, vbTab, "T624", "縦軸シーケンスNO")
    End Sub

    ''' <summary>
    ''' Same pipeline, reading T535_LCI_値5 into T625.
    ''' </summary>
    Public Sub T625_Table_Create()
        Table計算.Table_Data_Delete("T625_LCIA_LCI結果5")

        Dim Fields, SQL_Insert As String

        Fields = "縦軸キー,縦軸シーケンスNO,LCI結果,影響種別,部組NO"
        SQL_Insert = "INSERT INTO T625_LCIA_LCI結果5 ( " & _
        Fields & " )"
        SQL_Insert = SQL_Insert & " SELECT B.インベントリキー, A.縦シーケンスNO, Sum(A.値),A.影響種別,A.部組NO"
        SQL_Insert = SQL_Insert & " From T535_LCI_値5 A, T021_インベントリ項目 B"
        SQL_Insert = SQL_Insert & " Where A.縦シーケンスNO = B.シーケンスNO"
        SQL_Insert = SQL_Insert & " GROUP BY B.インベントリキー, A.縦シーケンスNO,A.影響種別,A.部組NO"
        SQL_Insert = SQL_Insert & " ORDER BY A.縦シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)
        Table計算.File_Output("T625_LCIA_LCI結果5", Fields, vbTab, "T625", "縦軸シーケンスNO")
    End Sub

    Public Sub T631_Table_Create()

        Table計算.Table_Data_Delete("T631_LCIA_計算値1")

        Dim Fields, SQL_Insert As String

        Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別,部組NO"
        SQL_Insert = " INSERT INTO T631_LCIA_計算値1 ( " & _
        Fields & " )"
        ' There is no grouping here, so each T621 row is paired with every T032 factor sharing its
        ' 縦軸シーケンスNO. An LCI result of 4.0 with factors 0.25 and 2 gives two rows, 1.0 and 8.0.
        ' 影響種別 and 部組NO carry over from the T621 row.
        SQL_Insert = SQL_Insert & " SELECT B.縦軸キー, A.縦軸シーケンスNO, A.特性化係数キー, A.シーケンスNO, A.特性化係数*B.LCI結果,B.影響種別,B.部組NO"
        SQL_Insert = SQL_Insert & " From T032_特性化係数 A, T621_LCIA_LCI結果1 B"
        ' An LCI row whose sequence has no factor in T032 produces no output row.
        SQL_Insert = SQL_Insert & " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        SQL_Insert = SQL_Insert & " ORDER BY A.縦軸シーケンスNO, A.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)

        ' The export passes both ORDER BY columns, sequence first and factor sequence second.
        Table計算.File_Output("T631_LCIA_計算値1", Fields, vbTab, "T631", "縦軸シーケンスNO,シーケンスNO")
    End Sub

    ''' <summary>
    ''' Same as T631_Table_Create but multiplies factors against T622, so T622_Table_Create must run
    ''' first.
    ''' </summary>
    Public Sub T632_Table_Create()
        Table計算.Table_Data_Delete("T632_LCIA_計算値2")

        Dim Fields, SQL_Insert As String

        Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別,部組NO"
        SQL_Insert = "INSERT INTO T632_LCIA_計算値2 ( " & _
        Fields & " )"
        SQL_Insert = SQL_Insert & " SELECT B.縦軸キー, A.縦軸シーケンスNO, A.特性化係数キー, A.シーケンスNO, A.特性化係数*B.LCI結果,B.影響種別,B.部組NO"
        SQL_Insert = SQL_Insert & " From T032_特性化係数 A, T622_LCIA_LCI結果2 B"
        SQL_Insert = SQL_Insert & " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        SQL_Insert = SQL_Insert & " ORDER BY A.縦軸シーケンスNO, A.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)
        Table計算.File_Output("T632_LCIA_計算値2", Fields, vbTab, "T632", "縦軸シーケンスNO,シーケンスNO")
    End Sub

    ''' <summary>
    ''' Same computation over T623, which must already be filled.
    ''' </summary>
    Public Sub T633_Table_Create()
        Table計算.Table_Data_Delete("T633_LCIA_計算値3")

        Dim Fields, SQL_Insert As String

        Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別,部組NO"
        SQL_Insert = " INSERT INTO T633_LCIA_計算値3 ( " & _
        Fields & " )"
        SQL_Insert = SQL_Insert & " SELECT B.縦軸キー, A.縦軸シーケンスNO,A.特性化係数キー,A.シーケンスNO,A.特性化係数*B.LCI結果,B.影響種別,B.部組NO"
        SQL_Insert = SQL_Insert & " From T032_特性化係数 A, T623_LCIA_LCI結果3 B"
        SQL_Insert = SQL_Insert & " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        SQL_Insert = SQL_Insert & " ORDER BY A.縦軸シーケンスNO, A.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)
        Table計算.File_Output("T633_LCIA_計算値3", Fields, vbTab, "T633", "縦軸シーケンスNO,シーケンスNO")
    End Sub

    ''' <summary>
    ''' Same computation over T624, which must already be filled.
    ''' </summary>
    Public Sub T634_Table_Create()
        Table計算.Table_Data_Delete("T634_LCIA_計算値4")

        Dim Fields, SQL_Insert As String

        Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別,部組NO"
        SQL_Insert = "INSERT INTO T634_LCIA_計算値4 ( " & _
        Fields & " )"
        SQL_Insert = SQL_Insert & " SELECT B.縦軸キー, A.縦軸シーケンスNO, A.特性化係数キー,A.シーケンスNO,A.特性化係数*B.LCI結果,B.影響種別,B.部組NO"
        SQL_Insert = SQL_Insert & " From T032_特性化係数 A, T624_LCIA_LCI結果4 B"
        SQL_Insert = SQL_Insert & " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        SQL_Insert = SQL_Insert & " ORDER BY A.縦軸シーケンスNO,A.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)
        Table計算.File_Output("T634_LCIA_計算値4", Fields, vbTab, "T634", "縦軸シーケンスNO,シーケンスNO")
    End Sub

    ''' <summary>
    ''' Same computation over T625, which must already be filled.
    ''' </summary>
    Public Sub T635_Table_Create()
        Table計算.Table_Data_Delete("T635_LCIA_計算値5")

        Dim Fields, SQL_Insert As String

        Fields = "縦軸キー,縦軸シーケンスNO,特性化係数キー,シーケンスNO,計算値,影響種別,部組NO"
        SQL_Insert = "INSERT INTO T635_LCIA_計算値5 ( " & _
        Fields & " )"
        SQL_Insert = SQL_Insert & " SELECT B.縦軸キー, A.縦軸シーケンスNO,A.特性化係数キー,A.シーケンスNO,A.特性化係数*B.LCI結果,B.影響種別,B.部組NO"
        SQL_Insert = SQL_Insert & " From T032_特性化係数 A, T625_LCIA_LCI結果5 B"
        SQL_Insert = SQL_Insert & " WHERE A.縦軸シーケンスNO = B.縦軸シーケンスNO"
        SQL_Insert = SQL_Insert & " ORDER BY A.縦軸シーケンスNO,A.シーケンスNO"
        Publication.EcoMDB.Conect.Execute(SQL_Insert)
        Table計算.File_Output("T635_LCIA_計算値5", Fields, vbTab, "T635", "縦軸シーケンスNO,シーケンスNO")
    End Sub

End Class
