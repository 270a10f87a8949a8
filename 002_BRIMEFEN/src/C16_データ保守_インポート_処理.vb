' Imports rows from a CSV-style two-dimensional array into the product-overview, site
' allocation-item and sub-assembly tables by building INSERT statements as text and running them
' through EcoMDB.Conect. Every import loop skips array rows 0 to 3 and treats rows 4 through
' MaxRows inclusive as data. The name-check functions ask the user for replacement names while
' Data検索 reports a clash, and the chosen names reach the import functions through the Name_A lists
' of old and new names. TM_サイト配分項目_Import fills a hashtable from the CSV's column-2 values to
' items carrying database numbers, and 配分項目チェック then reads that table and marks the items it
' matches.
Option Strict Off
Option Explicit On
Imports System.Globalization
Partial Public Class C16_データ保守_インポート_処理
	
	Dim Product_Date As New 製品概要画面情報
	''' <summary>
	''' Shared search helper used for the name-clash checks, the inventory hashtable build and the
	''' lookup of newly inserted allocation-item numbers.
	''' </summary>
	Dim Data検索 As New C16_データ保守_インポート_検索
	
	
	Private G_Import_Chk_flg As Boolean
	Private Gai_No2 As String
	Private F01_Kubun As String
	Private F01_Key As String
	Private F01_Hai_Key_All() As String
	Private F01_Hai_Key_Cnt As Short
	
	''' <summary>
	''' Returns a complete VALUES fragment with its leading comma, so callers simply append it; an
	''' empty cell becomes NULL instead of an empty quoted string.
	''' </summary>
	Public Function データNULL(ByVal csvData As String) As String
		
		If csvData <> "" Then
			データNULL = " ,'" & _Q(csvData) & "'"
		Else
			データNULL = " ,NULL"
		End If
		
	End Function
	
	''' <summary>
	''' Numbers are parsed with the invariant culture, so the result does not depend on the
	''' machine's locale. For example "1.50" becomes 1.5 and "1e3" becomes 1000, while "1,5" fails
	''' because NumberStyles.Float has no thousands separator, so it falls back to the quoted text
	''' '1,5'.
	''' </summary>
	Private Function 数値リテラル(ByVal value As String) As String
		Dim d As Double
		If Double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
			Return d.ToString("R", CultureInfo.InvariantCulture)
		End If
		Return "'" & _Q(value) & "'"
	End Function
	
	
	
	''' <summary>
	''' Looks csvData up among the hashtable keys by a linear scan; on a match it flags the item as
	''' used and emits its database key, otherwise it emits the CSV value itself, quoted.
	''' </summary>
	Public Function 配分項目チェック(ByVal csvData As String, ByRef Hash項目 As Hashtable) As Object
		
		Dim c項目 As C16_インポート_インベントリ
		Dim k_item As String
		Dim Key As ICollection
		
		Key = Hash項目.Keys
		For	Each k_item In Key
			If k_item = csvData Then
				c項目 = Hash項目.Item(k_item)
				c項目.Flg = True
				配分項目チェック = " ,'" & _Q(c項目.Key) & "'"
				Exit Function
			End If
		Next 
		
		
		
		配分項目チェック = " ,'" & _Q(csvData) & "'"
		
		
	End Function
	
	''' <summary>
	''' Works like 配分項目チェック on the inventory table: a matching key sets Flg and yields the item's
	''' Key whether or not New_Flg is set, and no match yields i_key quoted.
	''' </summary>
	Public Function インベントリチェック(ByRef インベントリ_H As Hashtable, ByRef i_key As String) As String
		
		Dim インベントリ As C16_インポート_インベントリ
		Dim k_item As String
		Dim k_item2 As String
		Dim Key As ICollection
		
		k_item2 = ""
		Key = インベントリ_H.Keys
		For	Each k_item In Key
			If k_item = i_key Then
				インベントリ = インベントリ_H.Item(k_item)
				
				If インベントリ.New_Flg = True Then
					インベントリ.Flg = True
					インベントリチェック = " ,'" & _Q(インベントリ.Key) & "'"
				Else
					インベントリ.Flg = True
					インベントリチェック = " ,'" & _Q(インベントリ.Key) & "'"
				End If
				
				
				Exit Function
			End If
		Next 
		インベントリチェック = " ,'" & _Q(i_key) & "'"
		
	End Function
	
	
	
	Public Function 製品名称チェック(ByVal DataName As String, ByRef NewName As String) As Boolean
		Dim m_errset As Boolean
		Dim msg_line As String
		
		製品名称チェック = True
		
		NewName = DataName
		
		msg_line = "インポートする製品名称(" & NewName & ")は既に使用されています。" & vbCr & vbLf & "製品名称を入力してください。"
		
		' The prompt repeats until 製品_Name_Check no longer reports the current name; the last
		' answer is returned to the caller through NewName.
		Do While Data検索.製品_Name_Check(NewName)
			NewName = EMsg.InputBox(msg_line, NewName, EMsg.Msg_Title)
			
			' An empty answer only sets the result to False. Leaving the loop still depends on
			' 製品_Name_Check returning false for the empty name.
			If NewName = "" Then
				製品名称チェック = False
			End If
			
			NewName = NewName.Substring(0)
			
			msg_line = "入力したシート名称(" & NewName & ")は既に使用されています。" & vbCr & vbLf & "製品名称を入力してください。"
		Loop 
		
		
	End Function
	
	Public Function 部組名称チェック(ByVal 製品_No As Integer, ByRef NewName As String, ByVal DataName As String) As Boolean
		Dim m_errset As Boolean
		Dim msg_line As String
		
		部組名称チェック = True
		
		NewName = DataName
		
		msg_line = "インポートする部組名称(" & NewName & ")は既に使用されています。" & vbCr & vbLf & "部組名称を入力してください。"
		
		' The clash check is limited to the given product number, so the same sub-assembly name
		' under another product does not trigger a prompt.
		Do While Data検索.部組_Name_Check(NewName, 製品_No)
			
			NewName = EMsg.InputBox(msg_line, NewName, EMsg.Msg_Title)
			
			If NewName = "" Then
				部組名称チェック = False
			End If
			
			NewName = NewName.Substring(0)
			
			msg_line = "入力したシート名称(" & NewName & ")は既に使用されています。" & vbCr & vbLf & "部組名称を入力してください。"
		Loop 
		
		
	End Function
	
	
	Public Function シート名称チェック(ByVal 製品_No As Integer, ByVal 部組_No As Integer, ByRef NewName As String, ByVal DataName As String, ByVal カテゴリ名 As String) As Boolean
		
		Dim m_errset As Boolean
		Dim msg_line As String
		
		シート名称チェック = True
		
		NewName = DataName
		
		msg_line = "インポートするシート名称(" & NewName & ")は既に使用されています。" & vbCr & vbLf & "シート名称を入力してください。"
		
		Do While Data検索.シート_Name_Check(部組_No, 製品_No, NewName, カテゴリ名)
			NewName = EMsg.InputBox(msg_line, NewName, EMsg.Msg_Title)
			
			' Unlike the product and sub-assembly checks, an empty answer here ends the prompting
			' at once, leaving NewName empty and the result False.
			If NewName = "" Then
				シート名称チェック = False
				Exit Do
			End If
			
			NewName = NewName.Substring(0)
			
			msg_line = "入力したシート名称(" & NewName & ")は既に使用されています。" & vbCr & vbLf & "シート名称を入力してください。"
		Loop 
		
	End Function
	
	Public Function TT_製品概要_Import(ByRef csvData As Object, ByRef 製品_NewName As String, ByRef MaxRows As Integer, ByVal Name_A As ArrayList) As Boolean
		
		Dim c As Integer
		Dim i As Integer
		Dim g As Integer
		Dim sql As String
		Dim csv_C As Integer
		Dim sec_f As Integer
		Dim FName As String
		
		Dim cName As C16_インポート_変更Date
		
		TT_製品概要_Import = True
		
		sql = ""
		sql = sql & "INSERT INTO "
		sql = sql & "TT_製品概要 ("
		
		csv_C = 0
		sec_f = 0
		
		' The column list comes from SelectField in its own order, minus 製品分類NO. The VALUES list
		' below has 34 entries, so that order and count must match the array columns used.
		For	Each FName In SelectField("TT_製品概要")
			If FName <> "製品分類NO" Then
				If sec_f = 0 Then
					sec_f = sec_f + 1
					sql = sql & FName
				Else
					sql = sql & "," & FName
				End If
			End If
			csv_C = csv_C + 1
		Next 
		sql = sql & ")"
		sql = sql & "VALUES ("
		Dim sqlHead As String = sql
		
		csv_C = 0
		sec_f = 0
		
		' Returns True unless Execute throws, since no path sets the result to False.
		For g = 0 To MaxRows
			If g >= 4 Then
				sql = sqlHead
				' Column 1 is written as an unquoted number literal when it parses, or as NULL
				' when the cell is empty.
				If csvData(g, 1) <> "" Then
					sql = sql & 数値リテラル(CStr(csvData(g, 1)))
				Else
					sql = sql & " " & "NULL"
				End If
				sql = sql & データNULL(csvData(g, 2))
				sql = sql & データNULL(csvData(g, 3))
				sql = sql & データNULL(csvData(g, 4))
				sql = sql & データNULL(csvData(g, 5))
				sql = sql & データNULL(csvData(g, 6))
				sql = sql & データNULL(csvData(g, 7))
				sql = sql & データNULL(csvData(g, 8))
				sql = sql & データNULL(csvData(g, 9))
				sql = sql & データNULL(csvData(g, 10))
				' Array column 11 is not inserted; the values jump from column 10 to column 12.
				sql = sql & データNULL(csvData(g, 12))
				sql = sql & データNULL(csvData(g, 13))
				sql = sql & データNULL(csvData(g, 14))
				sql = sql & データNULL(csvData(g, 15))
				
				' Only the first rename entry is consulted. When its OldName equals column 16, the
				' user's replacement name is stored and handed back through 製品_NewName.
				cName = Name_A.Item(0)
				If cName.OldName = csvData(g, 16) Then
					製品_NewName = cName.NewName
				Else
					製品_NewName = csvData(g, 16)
				End If
				
				sql = sql & " ,'" & _Q(製品_NewName) & "'"
				
				sql = sql & データNULL(csvData(g, 17))
				sql = sql & データNULL(csvData(g, 18))
				sql = sql & データNULL(csvData(g, 19))
				sql = sql & データNULL(csvData(g, 20))
				sql = sql & データNULL(csvData(g, 21))
				sql = sql & データNULL(csvData(g, 22))
				sql = sql & データNULL(csvData(g, 23))
				sql = sql & データNULL(csvData(g, 24))
				sql = sql & データNULL(csvData(g, 25))
				sql = sql & データNULL(csvData(g, 26))
				sql = sql & データNULL(csvData(g, 27))
				sql = sql & データNULL(csvData(g, 28))
				sql = sql & データNULL(csvData(g, 29))
				sql = sql & データNULL(csvData(g, 30))
				sql = sql & データNULL(csvData(g, 31))
				sql = sql & データNULL(csvData(g, 32))
				sql = sql & データNULL(csvData(g, 33))
				sql = sql & データNULL(csvData(g, 34))
				sql = sql & データNULL(csvData(g, 35))
				
				sql = sql & ")"
				EcoMDB.Conect.Execute(sql)
			End If
		Next 
		
	End Function
	
	Public Function TM_インベントリ_Import(ByRef csvData As Object, ByVal MaxRows As Integer, ByRef インベントリ_H As Hashtable)
		
		Dim g As Integer
		
		インベントリ_H = Data検索.TM_インベントリ_H作成(インベントリ_H, csvData, MaxRows)
		
	End Function
	
	Public Function TM_サイト配分項目_Import(ByRef CsvData As Object, ByVal MaxRows As Integer, ByRef Hash項目 As Hashtable) As Boolean
		
		Dim c As Integer
		Dim i As Integer
		Dim g As Integer
		Dim h As Integer
		Dim CurrentNode As Integer
		Dim csv_C As Integer
		Dim sec_f As Integer
		
		Dim Rs As New ADODB.Recordset
		Dim sql As String
		Dim SkRs As ADODB.Recordset
		Dim ErrFlg As Boolean
		
		Dim 項目 As C16_インポート_インベントリ
		
		Dim Field_A As New ArrayList
		Dim FName As String
		
		
		sql = "SELECT * FROM TM_サイト配分項目 WHERE 区分 > 0 "
		' A single keyset recordset is opened before the loop and searched by name for each CSV
		' row.
		Rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		For g = 0 To MaxRows
			If g >= 4 Then
				項目 = New C16_インポート_インベントリ
				
				' Find searches forward from the current row, so the cursor is rewound first; the
				' BOF/EOF guard skips MoveFirst on an empty recordset.
				If Not (Rs.BOF And Rs.EOF) Then
					Rs.MoveFirst()
				End If
				Rs.Find("配分項目名称 = '" & _Q(CsvData(g, 3)) & "'", 0, ADODB.SearchDirectionEnum.adSearchForward)
				If Rs.EOF = False Then
					項目.Key = Rs.Fields("配分項目NO").Value
					項目.Name = Rs.Fields("配分項目名称").Value
					' The hashtable is keyed by the CSV's column-2 value, so a later row with the
					' same value replaces the earlier entry.
					Hash項目.Item(CsvData(g, 2)) = 項目
				Else
					sql = "INSERT INTO TM_サイト配分項目 ("
					csv_C = 0
					sec_f = 0
					'列名作成
					For	Each FName In SelectField("TM_サイト配分項目")
						If FName <> "配分項目NO" Then
							If sec_f = 0 Then
								sec_f = sec_f + 1
								sql = sql & FName
							Else
								sql = sql & "," & FName
							End If
						End If
						csv_C = csv_C + 1
					Next 
					sql = sql & ") VALUES("
					
					' The first listed column gets the literal 1 when column 1 has any value,
					' otherwise NULL; the name is the second and last value.
					If CsvData(g, 1) <> "" Then
						sql = sql & "1"
					Else
						sql = sql & " NULL"
					End If
					sql = sql & データNULL(CsvData(g, 3))
					sql = sql & ")"
					EcoMDB.Conect.Execute(sql)
					
					If Not SkRs Is Nothing Then
						SkRs.Close()
					End If
					SkRs = New ADODB.Recordset
					' The number assigned by the INSERT is read back with a name lookup, and
					' New_Flg marks the item as created by this import.
					SkRs = Data検索.TM_サイト配分項目検索(CsvData(g, 3))
					項目.Key = SkRs.Fields(0).Value
					項目.Name = CsvData(g, 3)
					項目.New_Flg = True
					Hash項目.Item(CsvData(g, 2)) = 項目
				End If
			End If
		Next 
		Rs.Close()
		If Not SkRs Is Nothing Then
			SkRs.Close()
		End If
		
	End Function
	
	
	
	''' <summary>
	''' Name_i is a cursor into Name_A that persists between calls. It advances only when the entry
	''' it points at matches the row's name, so renames must be listed in row order. For example,
	''' with renames A→A2 and B→B2 and rows A, C, B, the rows are stored as A2, C and B2, and Name_i
	''' ends at 2.
	''' </summary>
	Public Function TT_部組管理_Import(ByRef CsvData As Object, ByVal 製品_No As Integer, ByRef 部組_NewName As String, ByVal MaxRows As Integer, ByVal Name_A As ArrayList, ByRef Name_i As Integer) As Boolean
		
		Dim c As Integer
		Dim i As Integer
		Dim g As Integer
		Dim sql As String
		Dim csv_C As Integer
		Dim sec_f As Integer
		Dim Field_A As New ArrayList
		
		Dim FName As String
		Dim cName As C16_インポート_変更Date
		
		
		TT_部組管理_Import = True
		
		sql = ""
		sql = sql & "INSERT INTO "
		sql = sql & "TT_部組管理 ("
		
		csv_C = 0
		sec_f = 0
		
		For	Each FName In SelectField("TT_部組管理")
			
			If FName <> "部組No" Then
				If sec_f = 0 Then
					sec_f = sec_f + 1
					sql = sql & FName
				Else
					sql = sql & "," & FName
				End If
			End If
			csv_C = csv_C + 1
		Next 
		sql = sql & ")"
		sql = sql & "VALUES ("
		Dim sqlHead As String = sql
		
		For g = 0 To MaxRows
			If g >= 4 Then
				sql = sqlHead
				' Every row is linked to the product number passed in. Only that number and the
				' name are supplied, so the table may have exactly two columns besides 部組No.
				sql = sql & 製品_No
				
				If Name_A.Count - 1 >= Name_i Then
					cName = Name_A.Item(Name_i)
					If cName.OldName = CsvData(g, 3) Then
						部組_NewName = cName.NewName
						Name_i = Name_i + 1
					Else
						部組_NewName = CsvData(g, 3)
					End If
				Else
					部組_NewName = CsvData(g, 3)
				End If
				
				sql = sql & " ,'" & _Q(部組_NewName) & "'"
				
				sql = sql & ")"
				EcoMDB.Conect.Execute(sql)
			End If
		Next 
	End Function
End Class
