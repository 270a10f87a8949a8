Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class C16_データ保守_インポート_処理

	''' <summary>
	''' Imports one sheet CSV into the sheet's header table and its detail tables. FLG picks the
	''' layout: 1 is product, 2 is site, 3 is logistics, 4 is use and 5 is disposal. It returns True
	''' on success. On any error it returns False, because the function result is left at its
	''' default on those paths.
	''' </summary>
	Public Function F01_Sheet_Import(ByRef Path_Name As String, ByRef File_Name As String, ByRef 製品名称 As String, ByVal 部組名称 As String, ByRef FLG As Short) As Boolean
		' Opened once at the top and read line by line by whichever FLG branch runs. It is closed
		' at the end on success and in ErrorHandler2 on failure.
		Dim file As System.IO.StreamReader
		Dim LineR As String
		Dim str_Chk_Jyou As Boolean
		Dim str_Chk_Kumi As Boolean
		Dim str_Hinto As String
		Dim str_Buhin_Name As String
		Dim str_Buhin_Katati As String
		Dim str_Zaisitu As String
		Dim str_Situryou As String
		Dim str_Kensa As String
		Dim Temp2() As String
		Dim Temp2_1() As String
		Dim Jyou_Cnt As Integer
		' Each SQL_ array has an IMP_ partner of the same length. The entries at one index are the
		' head and tail of one detail statement, and they are joined around the sheet NO after the
		' header is stored.
		Dim SQL_Header() As String
		Dim IMP_Header() As String
		Dim SQL_Jyou() As String
		Dim IMP_Jyou() As String
		Dim Date_Cnt As Integer
		Dim SQL_Date() As String
		Dim IMP_Date() As String
		Dim Kumi_Cnt As Integer
		Dim SQL_Kumi() As String
		Dim IMP_Kumi() As String
		Dim Syou_Cnt As Integer
		Dim SQL_site_Data2() As String
		Dim IMP_site_Data2() As String
		Dim Haisyu_Cnt As Integer
		Dim SQL_site_Data3() As String
		Dim IMP_site_Data3() As String
		Dim Max_Gei As Integer
		Dim Sql As String
		Dim IMP_Sql As String
		Dim recset As ADODB.Recordset
		Dim recset2 As ADODB.Recordset
		Dim Bibou As Integer
		Dim Device_No As Integer
		Dim Bukumi_No As Integer
		Dim Jyou_No As String
		Dim Jyou_No2 As Integer
		' Juryo holds the FLG and Data returned by F01_IsNumeric for a part's mass.
		Dim Juryo As Juryo_Table
		' Kakou_Key_All and Kumi_Key_All collect the processing and assembly keys found in the
		' part lines, and Kakou_Key_Cnt and Kumi_Key_Cnt hold how many have been collected.
		Dim Kakou_Key_Cnt As Integer
		Dim Kakou_Key_All() As String
		Dim Kumi_Key_Cnt As Integer
		Dim Kumi_Key_All() As String
		Dim Kakou_Km_Temp As String
		Dim Temp_Kakou_No As Integer
		Dim Temp_Kumi_No As Integer
		Dim Jyou_Hasei As Integer
		Dim Jyou_Hasei_Max As Integer
		Dim Hin_DS_Cnt As Integer
		Dim Hin_DS_Value As Integer
		Dim Hin_DS_NO As String
		Dim String_Hin_DS_NO As String
		Dim DS_Item As String
		Dim Hin_Cnt As Integer
		Dim Gyou_Cnt As Integer
		' SP_Flg is the 1-based number of the line just read, and every branch below picks its
		' work from it.
		Dim SP_Flg As Integer
		Dim Max_Kensa As Integer
		Dim str_Hinto_Temp As String
		Dim str_Sheet_Name As String
		Dim str_Siyou As String
		Dim str_Sheet_Code_Name As String
		Dim int_Site_Code As Integer
		Dim str_site_Ryou As String
		Dim str_site_Kikan_Tuki As String
		Dim str_site_Tuki As String
		Dim str_site_Dai As String
		Dim str_Hai_Key As String
		Dim str_Data_Sel_Code As String
		Dim str_Hosoku As String
		Dim str_Hai_Firde As String
		Dim Max_site_Gyou As Integer
		Dim Max_site_Retsu As Integer
		Dim Max_site_Syou As Integer
		Dim Max_site_Haisyu As Integer
		Dim From_Gyou As Integer
		Dim From_Gyou2 As Integer
		Dim int_Zaiko_Group_Code As Integer
		Dim int_Zaiko_Hasei As Integer
		Dim str_Data_Kubun As String
		Dim str_Dai As String
		Dim str_Tyuu As String
		Dim str_Data_Ryo As String
		Dim str_Kobetu_Setumei As String

		' Any runtime error while reading, such as a CInt overflow or an index past the end of a
		' short line, lands in ErrorHandler.
		On Error GoTo ErrorHandler
		' Path_Name is joined to File_Name with nothing in between, so it must end with a path
		' separator. The file is read in the system's default ANSI code page.
		file = New System.IO.StreamReader(Path_Name & File_Name, System.Text.Encoding.Default)
		' The product NO is looked up by name. The assembly NO is looked up by that product NO as
		' text together with the assembly name. Both go into every header and detail statement.
		Device_No = Data検索.製品_No_取得(製品名称)
		Bukumi_No = Data検索.部組_No_取得(CStr(Device_No), 部組名称)
		If FLG = 1 Then
			ReDim SQL_Header(0)
			ReDim SQL_Jyou(0)
			ReDim SQL_Date(0)
			ReDim SQL_Kumi(0)
			ReDim IMP_Header(0)
			ReDim IMP_Jyou(0)
			ReDim IMP_Date(0)
			ReDim IMP_Kumi(0)
			ReDim Kakou_Key_All(0)
			ReDim Kumi_Key_All(0)
			Kakou_Key_Cnt = 0
			Kumi_Key_Cnt = 0
			Jyou_Cnt = 0
			Date_Cnt = 0
			Syou_Cnt = 0
			Haisyu_Cnt = 0
			DS_Item = ""
			String_Hin_DS_NO = ""
			Kumi_Cnt = 0
			Gyou_Cnt = 0
			Hin_Cnt = 0
			' "-1" marks that no header row exists yet. The cleanup in ErrorHandler2 deletes only
			' when a real sheet NO has been read back.
			Jyou_No = "-1"
			SP_Flg = 1
			' Nothing is written to the database while the file is read. Each detail INSERT is
			' split into a head (SQL_*) and a tail (IMP_*), because the sheet NO that sits between
			' them is only known once the header row is inserted.
			Do While file.Peek > -1
				LineR = file.ReadLine
				If SP_Flg = 1 Then
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					' Temp2 and Temp2_1 are reset first, so no field of an earlier line is carried
					' into this one.
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					'シート名称,形状段階,実施者名,記入完了日,報告場所名,調査期間,開始月,終了月 の８つあるか
					If UBound(Temp2) < 7 Then
						GoTo ErrorHandler
					End If
					' Keijou_Stage_Get maps the stage text in column 1 to its NO. A result of -1
					' aborts before anything is written.
					Jyou_No2 = Data検索.Keijou_Stage_Get(Temp2(1))
					If Jyou_No2 = -1 Then
						GoTo ErrorHandler
					End If
					' A value that is not a date is replaced by the marker "NULL". Below, the
					' marker is written without quotes so that the column receives SQL NULL
					' instead of text.
					If IsDate(Temp2(3)) = False Then
						Temp2(3) = "NULL"
					End If
					If IsDate(Temp2(6)) = False Then
						Temp2(6) = "NULL"
					End If
					If IsDate(Temp2(7)) = False Then
						Temp2(7) = "NULL"
					End If
					'シート名　SELECT
					str_Sheet_Name = Temp2(0)
					str_Siyou = "インポートするシート名称(" & str_Sheet_Name & ")は既に使用されています。" & Chr(13) & Chr(10) & "シート名称を入力してください。"
					' Asks again until the name is unused for this product and assembly. An empty
					' answer aborts the import before anything has been written.
					Do
						' When G_Sheet_Name_Check returns True the loop prompts again. The loop
						' ends only on a name for which it returns False, or on an empty answer.
						If Data検索.G_Sheet_Name_Check(0, str_Sheet_Name, Device_No, Bukumi_No) Then
							str_Sheet_Name = Publication.EMsg.InputBox(str_Siyou, str_Sheet_Name, Publication.EMsg.Msg_Title)
							If str_Sheet_Name = "" Then
								GoTo ErrorHandler
							Else
								str_Sheet_Name = str_Sheet_Name.Substring(0)
								str_Siyou = "入力したシート名称(" & str_Sheet_Name & ")は既に使用されています。" & Chr(13) & Chr(10) & "シート名称を入力してください。"
							End If
						Else
							Exit Do
						End If
					Loop
					' INSERT ... SELECT with only literal values and no FROM adds exactly one row.
					' Columns 2, 4 and 5 are always quoted text, while columns 3, 6 and 7 may be
					' the bare NULL marker.
					Sql = ""
					Sql = Sql & " INSERT INTO "
					Sql = Sql & " TT_製品用シート ( "
					Sql = Sql & " 製品分類NO, "
					Sql = Sql & " 製品用シート名称, "
					Sql = Sql & " 計上ステージNO, "
					Sql = Sql & " 実施者名, "
					Sql = Sql & " 記入完了日, "
					Sql = Sql & " 報告場所名, "
					Sql = Sql & " 調査期間, "
					Sql = Sql & " 開始月, "
					Sql = Sql & " 終了月, "
					Sql = Sql & " 中間保存フラグ, "
					Sql = Sql & " 影響種別, "
					Sql = Sql & " 部組NO )"
					Sql = Sql & " SELECT "
					Sql = Sql & CStr(Device_No) & ", "
					Sql = Sql & "'" & Replace(str_Sheet_Name, "'", "''") & "', "
					Sql = Sql & CStr(Jyou_No2) & ", "
					Sql = Sql & "'" & Replace(Temp2(2), "'", "''") & "', "
					If Temp2(3) = "NULL" Then
						Sql = Sql & Temp2(3) & ", "
					Else
						Sql = Sql & "'" & Replace(Temp2(3), "'", "''") & "', "
					End If
					Sql = Sql & "'" & Replace(Temp2(4), "'", "''") & "', "
					Sql = Sql & "'" & Replace(Temp2(5), "'", "''") & "', "
					If Temp2(6) = "NULL" Then
						Sql = Sql & Temp2(6) & ", "
					Else
						Sql = Sql & "'" & Replace(Temp2(6), "'", "''") & "', "
					End If
					If Temp2(7) = "NULL" Then
						Sql = Sql & Temp2(7) & ", "
					Else
						Sql = Sql & "'" & Replace(Temp2(7), "'", "''") & "', "
					End If
					' Every imported header gets intermediate save flag 1 and impact type 直接.
					Sql = Sql & "1 ,"
					Sql = Sql & "'" & "直接" & "', "
					Sql = Sql & CStr(Bukumi_No)
					' The header is only kept here. It is run after the whole file has been
					' parsed.
					SQL_Header(0) = Sql
				ElseIf SP_Flg = 2 Then
					'構成部品数の取得
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If IsNumeric(Temp2(0)) = False Then
						GoTo ErrorHandler
					End If
					Hin_DS_NO = Temp2(0)
				ElseIf CDbl(Hin_DS_NO) <> 0 And SP_Flg >= 3 And SP_Flg <= CDbl(Hin_DS_NO) + 2 Then
					str_Chk_Jyou = False
					str_Chk_Kumi = False
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					' The part values are not cleared between lines, so a line with fewer than
					' seven fields keeps earlier values in its missing columns. Only the two form
					' flags are reset above.
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					' Columns 0-6 are unit, part name, form, material, mass, processing key and
					' assembly key. Any extra columns are ignored.
					For Hin_DS_Cnt = 0 To UBound(Temp2)
						Temp2(Hin_DS_Cnt) = Temp2(Hin_DS_Cnt)
						If Hin_DS_Cnt = 0 Then
							'ユニット名称
							If LenB(Temp2(Hin_DS_Cnt)) > Publication.EcoItemInfo.G_Seihin_Len.Data.Seihin_DS_J Then
								' When the byte length is over the limit, the value is cut by
								' bytes and then its last character is dropped before it is
								' stored.
								str_Hinto_Temp = LeftB(Temp2(Hin_DS_Cnt), Publication.EcoItemInfo.G_Seihin_Len.Data.Unit + 1)
								str_Hinto_Temp = str_Hinto_Temp.Substring(0, str_Hinto_Temp.Length - 1)
							Else
								str_Hinto_Temp = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 1 Then
							'部品名称
							If LenB(Temp2(Hin_DS_Cnt)) > Publication.EcoItemInfo.G_Seihin_Len.Data.Seihin_DS_J Then
								str_Buhin_Name = LeftB(Temp2(Hin_DS_Cnt), Publication.EcoItemInfo.G_Seihin_Len.Data.Buhin_Name + 1)
								str_Buhin_Name = str_Buhin_Name.Substring(0, str_Buhin_Name.Length - 1)
							Else
								str_Buhin_Name = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 2 Then
							'部品形態
							If Temp2(Hin_DS_Cnt) = "部品等A" Then
								' Part forms map 部品等A to 1, 部品等B to 2 and 部品等C to 3. Any other
								' text, including an empty cell, becomes 0.
								str_Buhin_Katati = "1"
							ElseIf Temp2(Hin_DS_Cnt) = "部品等B" Then
								str_Buhin_Katati = "2"
								' Only forms B and C carry a processing key, and only C also
								' carries an assembly key. For other forms these columns are
								' stored as empty strings.
								str_Chk_Jyou = True
							ElseIf Temp2(Hin_DS_Cnt) = "部品等C" Then
								str_Buhin_Katati = "3"
								str_Chk_Jyou = True
								str_Chk_Kumi = True
							Else
								str_Buhin_Katati = "0"
							End If
						ElseIf Hin_DS_Cnt = 3 Then
							'材質
							If LenB(Temp2(Hin_DS_Cnt)) > Publication.EcoItemInfo.G_Seihin_Len.Data.Seihin_DS_J Then
								str_Zaisitu = LeftB(Temp2(Hin_DS_Cnt), Publication.EcoItemInfo.G_Seihin_Len.Data.Zaishitsu + 1)
								str_Zaisitu = str_Zaisitu.Substring(0, str_Zaisitu.Length - 1)
							Else
								str_Zaisitu = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 4 Then
							'質量の数値チェック
							Juryo = F01_IsNumeric(Temp2(Hin_DS_Cnt))
							' When F01_IsNumeric reports FLG False, 質量 is left out of both the
							' column list and the values list.
							If Juryo.FLG = False Then
								str_Situryou = ""
							Else
								' The stored mass text is the number F01_IsNumeric returns, turned
								' back into text with CStr.
								str_Situryou = CStr(Juryo.Data)
							End If
						ElseIf Hin_DS_Cnt = 5 Then
							'代表加工形態
							If str_Chk_Jyou = True Then
								' Keys found here are collected to fill the processing item table
								' after the parts are inserted. Keys that are not found are stored
								' as "" and are not collected.
								Kakou_Km_Temp = Data検索.F01_Kakou_Check(Temp2(Hin_DS_Cnt))
								If Kakou_Km_Temp = "" Then
									'省資源対応では、代表加工形態キーが登録されていない場合は、何もしない。
									str_Kensa = ""
								Else
									str_Kensa = Kakou_Km_Temp
									ReDim Preserve Kakou_Key_All(Kakou_Key_Cnt)
									Kakou_Key_All(Kakou_Key_Cnt) = str_Kensa
									Kakou_Key_Cnt = Kakou_Key_Cnt + 1
								End If
							Else
								str_Kensa = ""
							End If
						ElseIf Hin_DS_Cnt = 6 Then
							'組立形態
							If str_Chk_Kumi = True Then
								Kakou_Km_Temp = Data検索.F01_Kumitate_Check(Temp2(Hin_DS_Cnt))
								If Kakou_Km_Temp = "" Then
									'省資源対応では、組立形態キーが登録されていない場合は、何もしない。
									str_Hinto = ""
								Else
									str_Hinto = Kakou_Km_Temp
									ReDim Preserve Kumi_Key_All(Kumi_Key_Cnt)
									Kumi_Key_All(Kumi_Key_Cnt) = str_Hinto
									Kumi_Key_Cnt = Kumi_Key_Cnt + 1
								End If
							Else
								str_Hinto = ""
							End If
						End If
					Next
					Sql = ""
					Sql = Sql & " INSERT INTO "
					Sql = Sql & " TT_製品用シート_構成部品"
					Sql = Sql & " ("
					Sql = Sql & " 製品分類NO,"
					Sql = Sql & " 製品用シート名称NO,"
					Sql = Sql & " 行番号,"
					Sql = Sql & " ユニット名称,"
					Sql = Sql & " 部品名称,"
					' Optional columns are added to the column list under the same conditions as
					' their values are added below, so that the two lists stay aligned.
					Sql = Sql & " 部品形態NO,"
					Sql = Sql & " 材質,"
					If str_Situryou <> "" Then
						Sql = Sql & " 質量,"
					End If
					Sql = Sql & " 代表加工形態キー,"
					Sql = Sql & " 組立形態キー)"
					Sql = Sql & " VALUES ("
					' The head ends right after 製品分類NO, which is where the sheet NO will go.
					Sql = Sql & CStr(Device_No) & ","
					' The tail starts with a comma so that head & Jyou_No & tail forms a complete
					' values list. Example: "...VALUES (12," & "34" & ",1,'U','P',...".
					IMP_Sql = ""
					IMP_Sql = IMP_Sql & ","
					' 行番号 is the 1-based position of the part line. Example: the third part line
					' gets 3.
					IMP_Sql = IMP_Sql & CStr(Jyou_Cnt + 1) & ","
					IMP_Sql = IMP_Sql & "'" & Replace(str_Hinto_Temp, "'", "''") & "',"
					IMP_Sql = IMP_Sql & "'" & Replace(str_Buhin_Name, "'", "''") & "',"
					If str_Buhin_Katati = "" Then
						IMP_Sql = IMP_Sql & " 0,"
					Else
						IMP_Sql = IMP_Sql & str_Buhin_Katati & ","
					End If
					IMP_Sql = IMP_Sql & "'" & Replace(str_Zaisitu, "'", "''") & "',"
					' The mass is passed through CDbl and CStr, so it appears in the statement as
					' a bare number.
					If str_Situryou <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_Situryou)) & ","
					End If
					' These two values are the keys returned by the lookups, not the CSV text.
					IMP_Sql = IMP_Sql & "'" & str_Kensa & "',"
					IMP_Sql = IMP_Sql & "'" & str_Hinto & "')"
					' Both arrays grow by one slot per part, so slot i holds part i+1.
					ReDim Preserve SQL_Jyou(Jyou_Cnt)
					ReDim Preserve IMP_Jyou(Jyou_Cnt)
					SQL_Jyou(Jyou_Cnt) = Sql
					IMP_Jyou(Jyou_Cnt) = IMP_Sql
					Jyou_Cnt = Jyou_Cnt + 1
				ElseIf SP_Flg = CDbl(Hin_DS_NO) + 3 Then
					'製品DS項目数の取得
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If IsNumeric(Temp2(0)) = False Then
						GoTo ErrorHandler
					End If
					' M of zero skips both name lines and the weight rows.
					Hin_DS_Value = CInt(Temp2(0))
				ElseIf Hin_DS_Value <> 0 And SP_Flg = CDbl(Hin_DS_NO) + 4 Then
					'製品DS項目名取得(日本語, 英語)
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					' This line's fields stay in Temp2 for the next line, which reads both lines
					' column by column. For that reason the next branch does not reset Temp2.
					Temp2 = Data検索.G_Str_Split(LineR, ",")
				ElseIf Hin_DS_Value <> 0 And SP_Flg = CDbl(Hin_DS_NO) + 5 Then
					'製品DS項目名の取得
					Temp2_1 = Data検索.G_Str_Split(LineR, ",")
					' The DS statements are rebuilt from slot 0 for indexes 0..M-1.
					Erase SQL_Date
					' Temp2_1 holds the second name line. Each item's text from the first line is
					' stored as 製品DS項目日本語. Its text from the second line decides 区分 and 製品DS項目キー
					' through F01_DS_Check.
					For Hin_DS_Cnt = 0 To Hin_DS_Value - 1
						' A line shorter than M columns gives an empty name for the missing items.
						' The row is still inserted.
						If Hin_DS_Cnt <= UBound(Temp2) Then
							If LenB(Temp2(Hin_DS_Cnt)) > Publication.EcoItemInfo.G_Seihin_Len.Data.Seihin_DS_J Then
								DS_Item = LeftB(Temp2(Hin_DS_Cnt), Publication.EcoItemInfo.G_Seihin_Len.Data.Seihin_DS_J + 1)
								DS_Item = DS_Item.Substring(0, DS_Item.Length - 1)
							Else
								DS_Item = Temp2(Hin_DS_Cnt)
							End If
						Else
							DS_Item = ""
						End If
						If Hin_DS_Cnt <= UBound(Temp2_1) Then
							If LenB(Temp2_1(Hin_DS_Cnt)) > Publication.EcoItemInfo.G_Seihin_Len.Data.Seihin_DS_J Then
								String_Hin_DS_NO = LeftB(Temp2_1(Hin_DS_Cnt), Publication.EcoItemInfo.G_Seihin_Len.Data.Seihin_DS_J + 1)
								String_Hin_DS_NO = String_Hin_DS_NO.Substring(0, String_Hin_DS_NO.Length - 1)
							Else
								String_Hin_DS_NO = Temp2_1(Hin_DS_Cnt)
							End If
						Else
							String_Hin_DS_NO = ""
						End If
						' A DS name that does not match is stored with category 0 and the fixed
						' product key below.
						If Data検索.F01_DS_Check(String_Hin_DS_NO, F01_Kubun, F01_Key) = False Then
							' F01_Kubun and F01_Key are not locals of this function. When the
							' lookup matches, their current values are what is stored. Otherwise
							' they are overwritten here.
							F01_Kubun = 0
							F01_Key = "9999-9999-9999"
						End If
						Sql = ""
						Sql = Sql & " INSERT INTO "
						Sql = Sql & " TT_製品用シート_製品DS項目 ( "
						' Uses the literal INSERT ... SELECT form, so each item adds one row.
						Sql = Sql & " 製品分類NO, "
						Sql = Sql & " 製品用シート名称NO, "
						Sql = Sql & " シーケンスNO, "
						Sql = Sql & " 製品DS項目日本語, "
						Sql = Sql & " 区分, "
						Sql = Sql & " 製品DS項目キー )"
						Sql = Sql & " SELECT "
						Sql = Sql & CStr(Device_No) & ","
						IMP_Sql = ""
						IMP_Sql = IMP_Sql & ","
						' シーケンスNO is the 1-based item position. Example: the third name gets 3.
						IMP_Sql = IMP_Sql & CStr(Hin_DS_Cnt + 1) & ","
						IMP_Sql = IMP_Sql & "'" & Replace(DS_Item, "'", "''") & "',"
						' 区分 is written unquoted, as a number, and the key is written quoted.
						IMP_Sql = IMP_Sql & F01_Kubun & ","
						IMP_Sql = IMP_Sql & "'" & F01_Key & "'"
						ReDim Preserve SQL_Date(Hin_DS_Cnt)
						ReDim Preserve IMP_Date(Hin_DS_Cnt)
						SQL_Date(Hin_DS_Cnt) = Sql
						IMP_Date(Hin_DS_Cnt) = IMP_Sql
					Next
					DS_Item = ""
					String_Hin_DS_NO = ""
				ElseIf CDbl(Hin_DS_NO) <> 0 And Hin_DS_Value <> 0 And SP_Flg >= CDbl(Hin_DS_NO) + 6 Then
					' Weight lines run from N+6 to end of file, and their count is not checked
					' against N. Each line is one part, numbered by Gyou_Cnt, and each field is
					' one DS item, numbered by its column. Example: a third weight line "4" gives
					' 構成部品NO 3 and item 1 with weight 4. With M=0 these lines match no branch and
					' are ignored.
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					' Hin_Cnt restarts at 0 for each weight line, so item numbers count the fields
					' of that line from 1.
					Hin_Cnt = 0
					For Hin_DS_Cnt = 0 To UBound(Temp2)
						'重量のデータをTT_製品用シート_重量テーブルへｃｓｖインポート
						Sql = ""
						Sql = Sql & " INSERT INTO "
						Sql = Sql & " TT_製品用シート_重量 ( "
						Sql = Sql & " 製品分類NO, "
						Sql = Sql & " 製品用シート名称NO, "
						Sql = Sql & " 構成部品NO, "
						' A non-numeric cell still inserts a row, but without 重量. Example:
						' "1.5,,2" gives items 1-3, and item 2 has no weight.
						If IsNumeric(Temp2(Hin_DS_Cnt)) Then
							Sql = Sql & " 製品DS項目NO, "
							Sql = Sql & " 重量 )"
						Else
							Sql = Sql & " 製品DS項目NO) "
						End If
						Sql = Sql & " SELECT "
						Sql = Sql & CStr(Device_No) & ","
						IMP_Sql = ""
						IMP_Sql = IMP_Sql & ","
						' 構成部品NO comes from the count of weight lines, not from the part lines
						' themselves.
						IMP_Sql = IMP_Sql & CStr(Gyou_Cnt + 1) & ","
						If IsNumeric(Temp2(Hin_DS_Cnt)) Then
							IMP_Sql = IMP_Sql & CStr(Hin_Cnt + 1) & ","
							IMP_Sql = IMP_Sql & CStr(CDbl(Temp2(Hin_DS_Cnt)))
						Else
							IMP_Sql = IMP_Sql & CStr(Hin_Cnt + 1)
						End If
						ReDim Preserve SQL_Kumi(Kumi_Cnt)
						ReDim Preserve IMP_Kumi(Kumi_Cnt)
						SQL_Kumi(Kumi_Cnt) = Sql
						IMP_Kumi(Kumi_Cnt) = IMP_Sql
						Kumi_Cnt = Kumi_Cnt + 1
						Hin_Cnt = Hin_Cnt + 1
					Next
					Gyou_Cnt = Gyou_Cnt + 1
				End If
				SP_Flg = SP_Flg + 1
			Loop
			' From here on the file has been fully parsed. A failure now goes straight to
			' ErrorHandler2, which removes the rows already inserted for this sheet.
			On Error GoTo ErrorHandler2
			' An empty file never builds the header, so the import stops with nothing written.
			If SQL_Header(0) = "" Then
				GoTo ErrorHandler2
			End If
			' The header goes in first because the detail statements need the sheet NO it creates.
			Publication.EcoMDB.Conect.Execute(SQL_Header(0))
			Product_Date.G_Update_Date_Up("TT_製品用シート", "製品用シート名称", str_Sheet_Name, Device_No, Bukumi_No)
			' The sheet NO is read back by product, assembly and name. The loop above made the
			' name unused for this product and assembly, so this query finds the new row.
			Sql = ""
			Sql = Sql & " SELECT "
			Sql = Sql & " 製品用シート名称NO"
			Sql = Sql & " From "
			Sql = Sql & " TT_製品用シート"
			Sql = Sql & " WHERE "
			Sql = Sql & " 製品分類NO = " & CStr(Device_No) & " And "
			Sql = Sql & " 部組NO = " & CStr(Bukumi_No) & " And "
			Sql = Sql & " 製品用シート名称 = '" & Replace(str_Sheet_Name, "'", "''") & "'"
			recset = New ADODB.Recordset
			' Option 1 runs the SQL as command text, and the keyset cursor makes RecordCount
			' report the rows found.
			recset.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
			If recset.RecordCount = 0 Then
				recset.Close()
				GoTo ErrorHandler2
			End If
			' From here on ErrorHandler2 deletes by this NO. Any later failure removes the header
			' and whatever details were already inserted.
			Jyou_No = CStr(recset.Fields(0).Value)
			recset.Close()
			' Each statement is run as head & sheet NO & tail. A slot left empty (slot 0 when no
			' rows were read) compares equal to "" and is skipped.
			For Jyou_Hasei = 0 To UBound(SQL_Jyou)
				If SQL_Jyou(Jyou_Hasei) <> "" Then
					Publication.EcoMDB.Conect.Execute(SQL_Jyou(Jyou_Hasei) & Jyou_No & IMP_Jyou(Jyou_Hasei))
				End If
			Next
			For Jyou_Hasei = 0 To UBound(SQL_Date)
				If SQL_Date(Jyou_Hasei) <> "" Then
					Publication.EcoMDB.Conect.Execute(SQL_Date(Jyou_Hasei) & Jyou_No & IMP_Date(Jyou_Hasei))
				End If
			Next
			For Jyou_Hasei = 0 To UBound(SQL_Kumi)
				If SQL_Kumi(Jyou_Hasei) <> "" Then
					Publication.EcoMDB.Conect.Execute(SQL_Kumi(Jyou_Hasei) & Jyou_No & IMP_Kumi(Jyou_Hasei))
				End If
			Next
			Jyou_Hasei_Max = 0
			' Each distinct key is inserted once, with sequence numbers in order of first
			' appearance. Example: keys K1, K2, K1 give K1 as 1 and K2 as 2, and the second K1
			' finds a count of 1 and is skipped.
			For Temp_Kakou_No = 0 To Kakou_Key_Cnt - 1
				Sql = ""
				Sql = Sql & " Select Count(*) From TT_製品用シート_加工項目 "
				Sql = Sql & " WHERE "
				Sql = Sql & " 製品分類NO = " & CStr(Device_No) & " And "
				Sql = Sql & " 製品用シート名称NO = " & Jyou_No & " And "
				Sql = Sql & " 代表加工形態キー = '" & Kakou_Key_All(Temp_Kakou_No) & "'"
				recset2 = New ADODB.Recordset
				recset2.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
				If recset2.Fields(0).Value = 0 Then
					Sql = ""
					Sql = Sql & "insert into TT_製品用シート_加工項目"
					Sql = Sql & " (製品分類NO,製品用シート名称NO,シーケンスNO,代表加工形態キー)"
					Sql = Sql & " values ("
					Sql = Sql & CStr(Device_No) & ","
					Sql = Sql & Jyou_No & ","
					Sql = Sql & CStr(Jyou_Hasei_Max + 1) & ","
					Sql = Sql & "'" & Kakou_Key_All(Temp_Kakou_No) & "')"
					Publication.EcoMDB.Conect.Execute(Sql)
					Jyou_Hasei_Max = Jyou_Hasei_Max + 1
				End If
				recset2.Close()
			Next
			Jyou_Hasei_Max = 0
			' Assembly keys follow the same rule as processing keys, with their sequence numbers
			' starting again at 1.
			For Temp_Kumi_No = 0 To Kumi_Key_Cnt - 1
				Sql = ""
				Sql = Sql & " Select Count(*) From TT_製品用シート_組立項目 "
				Sql = Sql & " WHERE "
				Sql = Sql & " 製品分類NO = " & CStr(Device_No) & " And "
				Sql = Sql & " 製品用シート名称NO = " & Jyou_No & " And "
				Sql = Sql & " 組立形態キー = '" & Kumi_Key_All(Temp_Kumi_No) & "'"
				recset2 = New ADODB.Recordset
				recset2.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
				If recset2.Fields(0).Value = 0 Then
					Sql = ""
					Sql = Sql & "insert into TT_製品用シート_組立項目"
					Sql = Sql & " (製品分類NO,製品用シート名称NO,シーケンスNO,組立形態キー)"
					Sql = Sql & " values ("
					Sql = Sql & CStr(Device_No) & ","
					Sql = Sql & Jyou_No & ","
					Sql = Sql & CStr(Jyou_Hasei_Max + 1) & ","
					Sql = Sql & "'" & Kumi_Key_All(Temp_Kumi_No) & "')"
					Publication.EcoMDB.Conect.Execute(Sql)
					Jyou_Hasei_Max = Jyou_Hasei_Max + 1
				End If
				recset2.Close()
			Next
			' The result goes to the shared G_Import_Chk_flg. The return value reports only
			' whether the import itself succeeded.
			G_Import_Chk_flg = Data検索.F01_ImportData_Check(Device_No, Jyou_No, 1, Bukumi_No)
			' Error trapping is turned off before the shared close and return below.
			On Error GoTo 0
		ElseIf FLG = 2 Then 'サイト用シートインポート
			ReDim SQL_Header(0)
			ReDim SQL_Jyou(0)
			ReDim SQL_Date(0)
			ReDim SQL_Kumi(0)
			ReDim SQL_site_Data2(0)
			ReDim SQL_site_Data3(0)
			ReDim IMP_Header(0)
			ReDim IMP_Jyou(0)
			ReDim IMP_Date(0)
			ReDim IMP_Kumi(0)
			ReDim IMP_site_Data2(0)
			ReDim IMP_site_Data3(0)
			ReDim F01_Hai_Key_All(0)
			Max_Gei = 0
			Max_Kensa = 0
			Max_site_Gyou = 0
			Max_site_Retsu = 0
			Max_site_Syou = 0
			Max_site_Haisyu = 0
			Jyou_Cnt = 0
			Date_Cnt = 0
			Syou_Cnt = 0
			Haisyu_Cnt = 0
			F01_Hai_Key_Cnt = 0
			Jyou_No = "-1"
			SP_Flg = 1
			Do While file.Peek > -1
				LineR = file.ReadLine
				If SP_Flg = 1 Then
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If UBound(Temp2) < 7 Then
						GoTo ErrorHandler
					End If
					Jyou_No2 = Data検索.Keijou_Stage_Get(Temp2(1))
					If Jyou_No2 = -1 Then
						GoTo ErrorHandler
					End If
					If IsDate(Temp2(3)) = False Then
						Temp2(3) = "NULL"
					End If
					If IsDate(Temp2(6)) = False Then
						Temp2(6) = "NULL"
					End If
					If IsDate(Temp2(7)) = False Then
						Temp2(7) = "NULL"
					End If
					'シート名　SELECT
					str_Sheet_Name = Temp2(0)
					str_Siyou = "インポートするシート名称(" & str_Sheet_Name & ")は既に使用されています。" & Chr(13) & Chr(10) & "シート名称を入力してください。"
					Do
						If Data検索.G_Sheet_Name_Check(0, str_Sheet_Name, Device_No, Bukumi_No) Then
							str_Sheet_Name = Publication.EMsg.InputBox(str_Siyou, str_Sheet_Name, Publication.EMsg.Msg_Title)
							If str_Sheet_Name = "" Then
								GoTo ErrorHandler
							Else
								str_Sheet_Name = str_Sheet_Name.Substring(0)
								str_Siyou = "入力したシート名称(" & str_Sheet_Name & ")は既に使用されています。" & Chr(13) & Chr(10) & "シート名称を入力してください。"
							End If
						Else
							Exit Do
						End If
					Loop
					Sql = ""
					Sql = Sql & " INSERT INTO "
					Sql = Sql & " TT_サイト用シート ( "
					Sql = Sql & " 製品分類NO, "
					Sql = Sql & " サイト用シート名称, "
					Sql = Sql & " 計上ステージNO, "
					Sql = Sql & " 実施者名, "
					Sql = Sql & " 記入完了日, "
					Sql = Sql & " 報告場所名, "
					Sql = Sql & " 調査期間, "
					Sql = Sql & " 開始月, "
					Sql = Sql & " 終了月, "
					Sql = Sql & " 中間保存フラグ, "
					Sql = Sql & " 影響種別, "
					Sql = Sql & " 部組NO )"
					Sql = Sql & " SELECT "
					Sql = Sql & CStr(Device_No) & ", "
					Sql = Sql & "'" & Replace(str_Sheet_Name, "'", "''") & "', "
					Sql = Sql & CStr(Jyou_No2) & ", "
					Sql = Sql & "'" & Replace(Temp2(2), "'", "''") & "', "
					If Temp2(3) = "NULL" Then
						Sql = Sql & Temp2(3) & ", "
					Else
						Sql = Sql & "'" & Replace(Temp2(3), "'", "''") & "', "
					End If
					Sql = Sql & "'" & Replace(Temp2(4), "'", "''") & "', "
					Sql = Sql & "'" & Replace(Temp2(5), "'", "''") & "', "
					If Temp2(6) = "NULL" Then
						Sql = Sql & Temp2(6) & ", "
					Else
						Sql = Sql & "'" & Replace(Temp2(6), "'", "''") & "', "
					End If
					If Temp2(7) = "NULL" Then
						Sql = Sql & Temp2(7) & ", "
					Else
						Sql = Sql & "'" & Replace(Temp2(7), "'", "''") & "', "
					End If
					Sql = Sql & "1, "
					Sql = Sql & "'" & "直接" & "', "
					Sql = Sql & CStr(Bukumi_No)
					SQL_Header(0) = Sql
				ElseIf SP_Flg = 2 Then
					'配分項目数の取得
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If IsNumeric(Temp2(0)) = False Then
						GoTo ErrorHandler
					End If
					Max_Gei = CInt(Temp2(0))
				ElseIf SP_Flg = 3 Then
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					For Hin_DS_Cnt = 0 To Max_Gei - 1
						Kakou_Km_Temp = Data検索.F01_Haibun_Check(Temp2(Hin_DS_Cnt))
						' An unknown name is stored as allocation NO 0 and is not added to the
						' collected keys.
						If Kakou_Km_Temp = "" Then
							str_Hai_Key = "0"
						Else
							str_Hai_Key = Kakou_Km_Temp
							ReDim Preserve F01_Hai_Key_All(F01_Hai_Key_Cnt)
							F01_Hai_Key_All(F01_Hai_Key_Cnt) = str_Hai_Key
							F01_Hai_Key_Cnt = F01_Hai_Key_Cnt + 1
						End If
						'サイト用シート_配分項目テーブルへｃｓｖインポート
						Sql = ""
						Sql = Sql & " INSERT INTO "
						Sql = Sql & " TM_サイト用シート_配分項目 ( "
						Sql = Sql & " 製品分類NO, "
						Sql = Sql & " サイト用シート名称NO, "
						Sql = Sql & " 行番号, "
						Sql = Sql & " 配分項目NO )"
						Sql = Sql & " SELECT "
						Sql = Sql & CStr(Device_No) & ","
						IMP_Sql = ""
						IMP_Sql = IMP_Sql & ","
						IMP_Sql = IMP_Sql & CStr(Jyou_Cnt + 1) & ","
						' The allocation NO is written unquoted, so the value from
						' F01_Haibun_Check is placed as a number.
						IMP_Sql = IMP_Sql & str_Hai_Key
						ReDim Preserve SQL_Jyou(Jyou_Cnt)
						ReDim Preserve IMP_Jyou(Jyou_Cnt)
						SQL_Jyou(Jyou_Cnt) = Sql
						IMP_Jyou(Jyou_Cnt) = IMP_Sql
						Jyou_Cnt = Jyou_Cnt + 1
					Next
				ElseIf SP_Flg = 4 Then
					'台数
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If IsNumeric(Temp2(0)) = False Then
						GoTo ErrorHandler
					End If
					Max_Kensa = CInt(Temp2(0))
				ElseIf SP_Flg = 5 Then
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
				ElseIf SP_Flg = 6 Then
					Temp2_1 = Data検索.G_Str_Split(LineR, ",")
					For Hin_DS_Cnt = 0 To Max_Kensa - 1
						'サイト用シート_製品名テーブルへｃｓｖインポート
						Sql = ""
						Sql = Sql & " INSERT INTO "
						Sql = Sql & " TM_サイト用シート_製品名 ( "
						Sql = Sql & " 製品分類NO, "
						Sql = Sql & " サイト用シート名称NO, "
						Sql = Sql & " 列番号, "
						Sql = Sql & " 製品名, "
						Sql = Sql & " 配分根拠 )"
						Sql = Sql & " SELECT "
						Sql = Sql & CStr(Device_No) & ","
						IMP_Sql = ""
						IMP_Sql = IMP_Sql & ","
						IMP_Sql = IMP_Sql & CStr(Date_Cnt + 1) & ","
						IMP_Sql = IMP_Sql & "'" & Replace(Temp2(Hin_DS_Cnt), "'", "''") & "',"
						IMP_Sql = IMP_Sql & "'" & Replace(Temp2_1(Hin_DS_Cnt), "'", "''") & "'"
						ReDim Preserve SQL_Date(Date_Cnt)
						ReDim Preserve IMP_Date(Date_Cnt)
						SQL_Date(Date_Cnt) = Sql
						IMP_Date(Date_Cnt) = IMP_Sql
						Date_Cnt = Date_Cnt + 1
					Next
				ElseIf SP_Flg = 7 Then
					'同一サイトの行数・列数
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If IsNumeric(Temp2(0)) = False Then
						GoTo ErrorHandler
					End If
					' Both grid sizes must be numeric, and the line must have at least two fields.
					Max_site_Gyou = CInt(Temp2(0))
					If IsNumeric(Temp2(1)) = False Then
						GoTo ErrorHandler
					End If
					Max_site_Retsu = CInt(Temp2(1))
				ElseIf Max_site_Gyou <> 0 And Max_site_Retsu <> 0 And SP_Flg >= 8 And SP_Flg < Max_site_Gyou + 8 Then
					'同一サイトテーブルＣＳＶデータインポート
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					' Only numeric cells are inserted, but the column counter advances for every
					' cell so that column numbers keep their position. Example: "1,,3" stores
					' columns 1 and 3.
					Hin_Cnt = 0
					' Each grid line must have at least C fields. Any extra fields are ignored.
					For Hin_DS_Cnt = 0 To Max_site_Retsu - 1
						If IsNumeric(Temp2(Hin_DS_Cnt)) Then
							Sql = ""
							Sql = Sql & " INSERT INTO "
							Sql = Sql & " TT_サイト用シート_同一サイト ( "
							Sql = Sql & " 製品分類NO, "
							Sql = Sql & " サイト用シート名称NO, "
							Sql = Sql & " 行番号, "
							Sql = Sql & " 列番号, "
							Sql = Sql & " 値 )"
							Sql = Sql & " SELECT "
							Sql = Sql & CStr(Device_No) & ","
							IMP_Sql = ""
							IMP_Sql = IMP_Sql & ","
							IMP_Sql = IMP_Sql & CStr(Gyou_Cnt + 1) & ","
							IMP_Sql = IMP_Sql & CStr(Hin_Cnt + 1) & ","
							IMP_Sql = IMP_Sql & CStr(CDbl(Temp2(Hin_DS_Cnt)))
							ReDim Preserve SQL_Kumi(Kumi_Cnt)
							ReDim Preserve IMP_Kumi(Kumi_Cnt)
							SQL_Kumi(Kumi_Cnt) = Sql
							IMP_Kumi(Kumi_Cnt) = IMP_Sql
							Kumi_Cnt = Kumi_Cnt + 1
						End If
						Hin_Cnt = Hin_Cnt + 1
					Next
					' 行番号 counts grid lines from 1, whether or not the line had numeric cells.
					Gyou_Cnt = Gyou_Cnt + 1
				ElseIf SP_Flg = Max_site_Gyou + 8 Then
					'サイト消耗品数
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If IsNumeric(Temp2(0)) = False Then
						GoTo ErrorHandler
					End If
					Max_site_Syou = CInt(Temp2(0))
				ElseIf SP_Flg > Max_site_Gyou + 8 And SP_Flg <= Max_site_Gyou + Max_site_Syou + 8 Then
					'サイト消耗品
					Erase Temp2
					' Consumable lines run from R+9 to R+S+8.
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					' Columns 0-8 are category, name key, amount, period months, months, units,
					' allocation choice, note and allocation method. A short line keeps the values
					' from the previous line for any columns it lacks.
					For Hin_DS_Cnt = 0 To UBound(Temp2)
						Temp2(Hin_DS_Cnt) = Temp2(Hin_DS_Cnt)
						If Hin_DS_Cnt = 0 Then
							If Temp2(Hin_DS_Cnt) = "" Then
								int_Site_Code = 0
							Else
								' The second argument to F01_Bunrui_Check is 0 here and 1 for
								' emissions. An empty cell gives classification 0 without a
								' lookup.
								int_Site_Code = Data検索.F01_Bunrui_Check(Temp2(Hin_DS_Cnt), 0)
							End If
						ElseIf Hin_DS_Cnt = 1 Then
							' An unknown name key is stored with 区分 0 and an empty key, unlike the
							' fixed key used for product DS items.
							If Data検索.F01_DS_Check(Temp2(Hin_DS_Cnt), F01_Kubun, F01_Key) = False Then
								F01_Kubun = 0
								F01_Key = ""
							End If
						ElseIf Hin_DS_Cnt = 2 Then
							If IsNumeric(Temp2(Hin_DS_Cnt)) = False Then
								str_site_Ryou = ""
							Else
								' Numeric fields keep their CSV text here and are converted with
								' CDbl only when the values list is built.
								str_site_Ryou = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 3 Then
							If IsNumeric(Temp2(Hin_DS_Cnt)) = False Then
								str_site_Kikan_Tuki = ""
							Else
								str_site_Kikan_Tuki = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 4 Then
							If IsNumeric(Temp2(Hin_DS_Cnt)) = False Then
								str_site_Tuki = ""
							Else
								str_site_Tuki = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 5 Then
							If IsNumeric(Temp2(Hin_DS_Cnt)) = False Then
								str_site_Dai = ""
							Else
								str_site_Dai = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 6 Then
							str_Data_Sel_Code = Data検索.F01_Haibun_Sentaku_Check(Temp2(Hin_DS_Cnt), F01_Hai_Key_Cnt, F01_Hai_Key_All)
						ElseIf Hin_DS_Cnt = 7 Then
							str_Hosoku = Temp2(Hin_DS_Cnt)
						ElseIf Hin_DS_Cnt = 8 Then
							str_Hai_Firde = Temp2(Hin_DS_Cnt)
						End If
					Next
					Sql = ""
					Sql = Sql & " INSERT INTO "
					Sql = Sql & " TT_サイト用シート_サイト消耗品"
					Sql = Sql & " ("
					Sql = Sql & " 製品分類NO,"
					Sql = Sql & " サイト用シート名称NO,"
					Sql = Sql & " 行番号,"
					Sql = Sql & " サイト消耗品分類NO,"
					Sql = Sql & " 区分,"
					Sql = Sql & " 名称項目キー,"
					' Amount, period, months and units are inserted only when they are numeric.
					' Otherwise the column is omitted.
					If str_site_Ryou <> "" Then
						Sql = Sql & " 量,"
					End If
					If str_site_Kikan_Tuki <> "" Then
						Sql = Sql & " 期間月,"
					End If
					If str_site_Tuki <> "" Then
						Sql = Sql & " 月,"
					End If
					If str_site_Dai <> "" Then
						Sql = Sql & " 台,"
					End If
					Sql = Sql & " 配分選択NO,"
					Sql = Sql & " 補足説明,"
					Sql = Sql & " 配分方法)"
					Sql = Sql & " VALUES ("
					Sql = Sql & CStr(Device_No) & ","
					IMP_Sql = ""
					IMP_Sql = IMP_Sql & ","
					' 行番号 counts consumable lines from 1.
					IMP_Sql = IMP_Sql & CStr(Syou_Cnt + 1) & ","
					IMP_Sql = IMP_Sql & CStr(int_Site_Code) & ","
					' 区分 is written unquoted and the name key is written quoted.
					IMP_Sql = IMP_Sql & F01_Kubun & ","
					IMP_Sql = IMP_Sql & "'" & F01_Key & "',"
					If str_site_Ryou <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_site_Ryou)) & ","
					End If
					If str_site_Kikan_Tuki <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_site_Kikan_Tuki)) & ","
					End If
					If str_site_Tuki <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_site_Tuki)) & ","
					End If
					If str_site_Dai <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_site_Dai)) & ","
					End If
					' The allocation choice is written unquoted, exactly as
					' F01_Haibun_Sentaku_Check returned it.
					IMP_Sql = IMP_Sql & str_Data_Sel_Code & ","
					IMP_Sql = IMP_Sql & "'" & Replace(str_Hosoku, "'", "''") & "',"
					IMP_Sql = IMP_Sql & "'" & Replace(str_Hai_Firde, "'", "''") & "')"
					ReDim Preserve SQL_site_Data2(Syou_Cnt)
					ReDim Preserve IMP_site_Data2(Syou_Cnt)
					SQL_site_Data2(Syou_Cnt) = Sql
					IMP_site_Data2(Syou_Cnt) = IMP_Sql
					Syou_Cnt = Syou_Cnt + 1
				ElseIf SP_Flg = Max_site_Gyou + Max_site_Syou + 9 Then
					'サイト排出物数
					Erase Temp2
					' The emission count sits on the line right after the last consumable, line
					' R+S+9.
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If IsNumeric(Temp2(0)) = False Then
						GoTo ErrorHandler
					End If
					Max_site_Haisyu = CInt(Temp2(0))
				ElseIf SP_Flg > Max_site_Gyou + Max_site_Syou + 9 And SP_Flg <= Max_site_Gyou + Max_site_Syou + Max_site_Haisyu + 9 Then
					'サイト排出物
					Erase Temp2
					' Emission lines run from R+S+10 to R+S+E+9. They are parsed the same way as
					' consumables, into TT_サイト用シート_サイト排出物 with their own row numbers.
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					For Hin_DS_Cnt = 0 To UBound(Temp2)
						Temp2(Hin_DS_Cnt) = Temp2(Hin_DS_Cnt)
						If Hin_DS_Cnt = 0 Then
							If Temp2(Hin_DS_Cnt) = "" Then
								int_Site_Code = 0
							Else
								int_Site_Code = Data検索.F01_Bunrui_Check(Temp2(Hin_DS_Cnt), 1)
							End If
						ElseIf Hin_DS_Cnt = 1 Then
							If Data検索.F01_DS_Check(Temp2(Hin_DS_Cnt), F01_Kubun, F01_Key) = False Then
								F01_Kubun = 0
								F01_Key = ""
							End If
						ElseIf Hin_DS_Cnt = 2 Then
							If IsNumeric(Temp2(Hin_DS_Cnt)) = False Then
								str_site_Ryou = ""
							Else
								str_site_Ryou = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 3 Then
							If IsNumeric(Temp2(Hin_DS_Cnt)) = False Then
								str_site_Kikan_Tuki = ""
							Else
								str_site_Kikan_Tuki = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 4 Then
							If IsNumeric(Temp2(Hin_DS_Cnt)) = False Then
								str_site_Tuki = ""
							Else
								str_site_Tuki = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 5 Then
							If IsNumeric(Temp2(Hin_DS_Cnt)) = False Then
								str_site_Dai = ""
							Else
								str_site_Dai = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 6 Then
							str_Data_Sel_Code = Data検索.F01_Haibun_Sentaku_Check(Temp2(Hin_DS_Cnt), F01_Hai_Key_Cnt, F01_Hai_Key_All)
						ElseIf Hin_DS_Cnt = 7 Then
							str_Hosoku = Temp2(Hin_DS_Cnt)
						ElseIf Hin_DS_Cnt = 8 Then
							str_Hai_Firde = Temp2(Hin_DS_Cnt)
						End If
					Next
					Sql = ""
					Sql = Sql & " INSERT INTO "
					Sql = Sql & " TT_サイト用シート_サイト排出物"
					Sql = Sql & " ("
					Sql = Sql & " 製品分類NO,"
					Sql = Sql & " サイト用シート名称NO,"
					Sql = Sql & " 行番号,"
					Sql = Sql & " サイト排出物分類NO,"
					Sql = Sql & " 区分,"
					Sql = Sql & " 名称項目キー,"
					If str_site_Ryou <> "" Then
						Sql = Sql & " 量,"
					End If
					If str_site_Kikan_Tuki <> "" Then
						Sql = Sql & " 期間月,"
					End If
					If str_site_Tuki <> "" Then
						Sql = Sql & " 月,"
					End If
					If str_site_Dai <> "" Then
						Sql = Sql & " 台,"
					End If
					Sql = Sql & " 配分選択NO,"
					Sql = Sql & " 補足説明,"
					Sql = Sql & " 配分方法)"
					Sql = Sql & " VALUES ("
					Sql = Sql & CStr(Device_No) & ","
					IMP_Sql = ""
					IMP_Sql = IMP_Sql & ","
					IMP_Sql = IMP_Sql & CStr(Haisyu_Cnt + 1) & ","
					IMP_Sql = IMP_Sql & CStr(int_Site_Code) & ","
					IMP_Sql = IMP_Sql & F01_Kubun & ","
					IMP_Sql = IMP_Sql & "'" & F01_Key & "',"
					If str_site_Ryou <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_site_Ryou)) & ","
					End If
					If str_site_Kikan_Tuki <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_site_Kikan_Tuki)) & ","
					End If
					If str_site_Tuki <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_site_Tuki)) & ","
					End If
					If str_site_Dai <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_site_Dai)) & ","
					End If
					IMP_Sql = IMP_Sql & str_Data_Sel_Code & ","
					IMP_Sql = IMP_Sql & "'" & Replace(str_Hosoku, "'", "''") & "',"
					IMP_Sql = IMP_Sql & "'" & Replace(str_Hai_Firde, "'", "''") & "')"
					ReDim Preserve SQL_site_Data3(Haisyu_Cnt)
					ReDim Preserve IMP_site_Data3(Haisyu_Cnt)
					SQL_site_Data3(Haisyu_Cnt) = Sql
					IMP_site_Data3(Haisyu_Cnt) = IMP_Sql
					Haisyu_Cnt = Haisyu_Cnt + 1
				End If
				SP_Flg = SP_Flg + 1
			Loop
			On Error GoTo ErrorHandler2
			If SQL_Header(0) = "" Then
				GoTo ErrorHandler2
			End If
			' Follows the same sequence as the product sheet: header, name stamp, read back the
			' NO, then the detail statements.
			Publication.EcoMDB.Conect.Execute(SQL_Header(0))
			' Called right after the header insert, with the table, the name column and the final
			' sheet name.
			Product_Date.G_Update_Date_Up("TT_サイト用シート", "サイト用シート名称", str_Sheet_Name, Device_No, Bukumi_No)
			Sql = ""
			Sql = Sql & " SELECT "
			Sql = Sql & " サイト用シート名称NO"
			Sql = Sql & " From "
			Sql = Sql & " TT_サイト用シート"
			Sql = Sql & " WHERE "
			Sql = Sql & " 製品分類NO = " & CStr(Device_No) & " And "
			Sql = Sql & " 部組NO = " & CStr(Bukumi_No) & " And "
			Sql = Sql & " サイト用シート名称 = '" & Replace(str_Sheet_Name, "'", "''") & "'"
			recset = New ADODB.Recordset
			recset.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
			If recset.RecordCount = 0 Then
				recset.Close()
				GoTo ErrorHandler2
			End If
			Jyou_No = CStr(recset.Fields(0).Value)
			recset.Close()
			' Details are run in this order: allocation items, products, grid cells, consumables,
			' then emissions.
			For Jyou_Hasei = 0 To UBound(SQL_Jyou)
				If SQL_Jyou(Jyou_Hasei) <> "" Then
					Publication.EcoMDB.Conect.Execute(SQL_Jyou(Jyou_Hasei) & Jyou_No & IMP_Jyou(Jyou_Hasei))
				End If
			Next
			For Jyou_Hasei = 0 To UBound(SQL_Date)
				If SQL_Date(Jyou_Hasei) <> "" Then
					Publication.EcoMDB.Conect.Execute(SQL_Date(Jyou_Hasei) & Jyou_No & IMP_Date(Jyou_Hasei))
				End If
			Next
			For Jyou_Hasei = 0 To UBound(SQL_Kumi)
				If SQL_Kumi(Jyou_Hasei) <> "" Then
					Publication.EcoMDB.Conect.Execute(SQL_Kumi(Jyou_Hasei) & Jyou_No & IMP_Kumi(Jyou_Hasei))
				End If
			Next
			For Jyou_Hasei = 0 To UBound(SQL_site_Data2)
				If SQL_site_Data2(Jyou_Hasei) <> "" Then
					Publication.EcoMDB.Conect.Execute(SQL_site_Data2(Jyou_Hasei) & Jyou_No & IMP_site_Data2(Jyou_Hasei))
				End If
			Next
			For Jyou_Hasei = 0 To UBound(SQL_site_Data3)
				If SQL_site_Data3(Jyou_Hasei) <> "" Then
					Publication.EcoMDB.Conect.Execute(SQL_site_Data3(Jyou_Hasei) & Jyou_No & IMP_site_Data3(Jyou_Hasei))
				End If
			Next
			' Max returns NULL when no rows exist, which is treated as 0 below.
			Sql = ""
			Sql = Sql & " SELECT "
			Sql = Sql & " Max(行番号) AS 行番号の最大 "
			Sql = Sql & " FROM "
			Sql = Sql & " TT_サイト用シート_同一サイト "
			Sql = Sql & " WHERE "
			Sql = Sql & " 製品分類NO = " & CStr(Device_No) & " And "
			Sql = Sql & " サイト用シート名称NO = " & Jyou_No
			recset = New ADODB.Recordset
			recset.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
			If IsDBNull(recset.Fields(0).Value) Then
				From_Gyou = 0
			Else
				From_Gyou = CInt(recset.Fields(0).Value)
			End If
			recset.Close()
			Sql = ""
			Sql = Sql & " SELECT "
			Sql = Sql & " Max(行番号) AS 行番号の最大 "
			Sql = Sql & " FROM "
			Sql = Sql & " TM_サイト用シート_配分項目 "
			Sql = Sql & " WHERE "
			Sql = Sql & " 製品分類NO = " & CStr(Device_No) & " And "
			Sql = Sql & " サイト用シート名称NO = " & Jyou_No
			recset = New ADODB.Recordset
			recset.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
			If IsDBNull(recset.Fields(0).Value) Then
				From_Gyou2 = 0
			Else
				From_Gyou2 = CInt(recset.Fields(0).Value)
			End If
			recset.Close()
			' Each grid row gets an allocation row. Missing row numbers are filled with allocation
			' 0. Example: 3 allocation rows and a grid maximum of 5 insert rows 4 and 5.
			If From_Gyou2 < From_Gyou Then
				For Jyou_Hasei = From_Gyou2 + 1 To From_Gyou
					Sql = ""
					Sql = Sql & " INSERT INTO "
					Sql = Sql & " TM_サイト用シート_配分項目 ( "
					Sql = Sql & " 製品分類NO, "
					Sql = Sql & " サイト用シート名称NO, "
					Sql = Sql & " 行番号, "
					Sql = Sql & " 配分項目NO) "
					Sql = Sql & " SELECT "
					Sql = Sql & CStr(Device_No) & ", "
					Sql = Sql & Jyou_No & ", "
					Sql = Sql & CStr(Jyou_Hasei) & ", "
					Sql = Sql & "0"
					Publication.EcoMDB.Conect.Execute(Sql)
				Next
			End If
			' Sheet kind 2 marks a site sheet for the check.
			G_Import_Chk_flg = Data検索.F01_ImportData_Check(Device_No, Jyou_No, 2, Bukumi_No)
			On Error GoTo 0
		ElseIf FLG = 3 Or FLG = 4 Or FLG = 5 Then '物流・使用・廃棄シートインポート
			' FLG 3, 4 and 5 pick the logistics, use and disposal tables, whose names are built
			' from this text, such as TT_使用シート and TT_使用シート_使用データ.
			If FLG = 3 Then
				str_Sheet_Code_Name = "物流"
			End If
			If FLG = 4 Then
				str_Sheet_Code_Name = "使用"
			End If
			If FLG = 5 Then
				str_Sheet_Code_Name = "廃棄"
			End If
			ReDim SQL_Header(0)
			ReDim SQL_Jyou(0)
			ReDim SQL_Date(0)
			ReDim SQL_Kumi(0)
			ReDim SQL_site_Data2(0)
			ReDim SQL_site_Data3(0)
			ReDim IMP_Header(0)
			ReDim IMP_Jyou(0)
			ReDim IMP_Date(0)
			ReDim IMP_Kumi(0)
			ReDim IMP_site_Data2(0)
			ReDim IMP_site_Data3(0)
			'カウント項目の初期化
			Jyou_Cnt = 0
			Date_Cnt = 0
			Syou_Cnt = 0
			Haisyu_Cnt = 0
			' Layout, by line: 1 header, 2 the row count, and every line from 3 to end of file one
			' data row.
			Jyou_No = "-1"
			SP_Flg = 1
			Do While file.Peek > -1
				LineR = file.ReadLine
				If SP_Flg = 1 Then
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If UBound(Temp2) < 7 Then
						GoTo ErrorHandler
					End If
					Jyou_No2 = Data検索.Keijou_Stage_Get(Temp2(1))
					If Jyou_No2 = -1 Then
						GoTo ErrorHandler
					End If
					If IsDate(Temp2(3)) = False Then
						Temp2(3) = "NULL"
					End If
					If IsDate(Temp2(6)) = False Then
						Temp2(6) = "NULL"
					End If
					If IsDate(Temp2(7)) = False Then
						Temp2(7) = "NULL"
					End If
					'シート名　SELECT
					str_Sheet_Name = Temp2(0)
					str_Siyou = "インポートするシート名称(" & str_Sheet_Name & ")は既に使用されています。" & Chr(13) & Chr(10) & "シート名称を入力してください。"
					Do
						If Data検索.G_Sheet_Name_Check(0, str_Sheet_Name, Device_No, Bukumi_No) Then
							str_Sheet_Name = Publication.EMsg.InputBox(str_Siyou, str_Sheet_Name, Publication.EMsg.Msg_Title)
							If str_Sheet_Name = "" Then
								GoTo ErrorHandler
							Else
								str_Sheet_Name = str_Sheet_Name.Substring(0)
								str_Siyou = "入力したシート名称(" & str_Sheet_Name & ")は既に使用されています。" & Chr(13) & Chr(10) & "シート名称を入力してください。"
							End If
						Else
							Exit Do
						End If
					Loop
					' The header of these sheets holds only name, stage, flag, impact type and
					' assembly. The other header fields go to the stage overview below.
					Sql = ""
					Sql = Sql & " INSERT INTO "
					Sql = Sql & " TT_" & str_Sheet_Code_Name & "シート ( "
					Sql = Sql & " 製品分類NO, "
					Sql = Sql & str_Sheet_Code_Name & "シート名称, "
					Sql = Sql & " 計上ステージNO, "
					Sql = Sql & " 中間保存フラグ, "
					Sql = Sql & " 影響種別, "
					Sql = Sql & " 部組NO )"
					Sql = Sql & " SELECT "
					Sql = Sql & CStr(Device_No) & ", "
					Sql = Sql & "'" & Replace(str_Sheet_Name, "'", "''") & "', "
					Sql = Sql & CStr(Jyou_No2) & ", "
					Sql = Sql & "1, "
					Sql = Sql & "'" & "直接" & "', "
					Sql = Sql & CStr(Bukumi_No)
					' Only the header statement is stored here. The overview statement below goes
					' into SQL_Date(0), a slot the detail statements of this branch do not use.
					SQL_Header(0) = Sql

					' The stage overview holds one row per product. The row is updated if one
					' exists, otherwise inserted. The statement runs only after the header insert.
					Sql = ""
					Sql = Sql & " SELECT "
					Sql = Sql & " Count(*)"
					Sql = Sql & " From "
					Sql = Sql & " TT_ステージ用内訳概要"
					Sql = Sql & " WHERE "
					Sql = Sql & " 製品分類NO = " & CStr(Device_No)
					recset2 = New ADODB.Recordset
					recset2.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
					' The count is read while the file is parsed, so the choice between UPDATE and
					' INSERT reflects the table at that moment. recset2 is closed in both
					' branches.
					If recset2.Fields(0).Value <> 0 Then
						recset2.Close()
						Sql = ""
						Sql = Sql & " UPDATE "
						Sql = Sql & " TT_ステージ用内訳概要 SET "
						' The update writes the new sheet's header fields, including the NULL
						' markers for non-dates, and sets the save flag to 1.
						Sql = Sql & " 実施者名 = '" & Replace(Temp2(2), "'", "''") & "', "
						If Temp2(3) = "NULL" Then
							Sql = Sql & " 記入完了日 = " & Temp2(3) & ", "
						Else
							Sql = Sql & " 記入完了日 = '" & Replace(Temp2(3), "'", "''") & "', "
						End If
						Sql = Sql & " 報告場所名 = '" & Replace(Temp2(4), "'", "''") & "', "
						Sql = Sql & " 調査期間 = '" & Replace(Temp2(5), "'", "''") & "', "
						If Temp2(6) = "NULL" Then
							Sql = Sql & " 開始月 = " & Temp2(6) & ", "
						Else
							Sql = Sql & " 開始月 = '" & Replace(Temp2(6), "'", "''") & "', "
						End If
						If Temp2(7) = "NULL" Then
							Sql = Sql & " 終了月 = " & Temp2(7) & ", "
						Else
							Sql = Sql & " 終了月 = '" & Replace(Temp2(7), "'", "''") & "', "
						End If
						Sql = Sql & " 中間保存フラグ = 1 "
						Sql = Sql & " WHERE "
						Sql = Sql & " 製品分類NO = " & CStr(Device_No)
						SQL_Date(0) = Sql
					Else
						Sql = ""
						Sql = Sql & " INSERT INTO "
						Sql = Sql & " TT_ステージ用内訳概要 ( "
						Sql = Sql & " 製品分類NO, "
						Sql = Sql & " 実施者名, "
						Sql = Sql & " 記入完了日, "
						Sql = Sql & " 報告場所名, "
						Sql = Sql & " 調査期間, "
						Sql = Sql & " 開始月, "
						Sql = Sql & " 終了月, "
						Sql = Sql & " 中間保存フラグ) "
						Sql = Sql & " SELECT "
						Sql = Sql & CStr(Device_No) & ", "
						Sql = Sql & "'" & Replace(Temp2(2), "'", "''") & "', "
						If Temp2(3) = "NULL" Then
							Sql = Sql & Temp2(3) & ", "
						Else
							Sql = Sql & "'" & Replace(Temp2(3), "'", "''") & "', "
						End If
						Sql = Sql & "'" & Replace(Temp2(4), "'", "''") & "', "
						Sql = Sql & "'" & Replace(Temp2(5), "'", "''") & "', "
						If Temp2(6) = "NULL" Then
							Sql = Sql & Temp2(6) & ", "
						Else
							Sql = Sql & "'" & Replace(Temp2(6), "'", "''") & "', "
						End If
						If Temp2(7) = "NULL" Then
							Sql = Sql & Temp2(7) & ", "
						Else
							Sql = Sql & "'" & Replace(Temp2(7), "'", "''") & "', "
						End If
						Sql = Sql & "1 "
						SQL_Date(0) = Sql
						recset2.Close()
					End If
				ElseIf SP_Flg = 2 Then
					'物流データ数取得
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					If IsNumeric(Temp2(0)) = False Then
						GoTo ErrorHandler
					End If
					' The data rows below are taken from every line from 3 to end of file. This
					' count only has to be numeric.
					Bibou = CInt(Temp2(0))
				ElseIf SP_Flg >= 3 Then '物流データ
					Erase Temp2
					Erase Temp2_1
					ReDim Temp2(0)
					ReDim Temp2_1(0)
					Temp2 = Data検索.G_Str_Split(LineR, ",")
					For Hin_DS_Cnt = 0 To UBound(Temp2)
						Temp2(Hin_DS_Cnt) = Temp2(Hin_DS_Cnt)
						' The data category is looked up with a flag column name built from the
						' sheet kind, such as ステージ用廃棄フラグ.
						If Hin_DS_Cnt = 0 Then
							'物流データ区分
							str_Data_Kubun = Data検索.F01_Data_Kubun_Check(Temp2(Hin_DS_Cnt), "ステージ用" & str_Sheet_Code_Name & "フラグ")
							' A row that is not 条件 gets group code 1 and resets the counter. Each
							' 条件 row steps the counter 4,3,2,1,0 and repeats, and gets code 1 when
							' the counter is at 4 or 0. Example: five 条件 rows after a normal row
							' get codes 1,0,0,0,1.
							int_Zaiko_Group_Code = 0
							If Temp2(Hin_DS_Cnt) <> "条件" Then
								int_Zaiko_Hasei = 0
								int_Zaiko_Group_Code = 1
							Else
								If int_Zaiko_Hasei = 0 Then
									int_Zaiko_Hasei = 4
								Else
									int_Zaiko_Hasei = int_Zaiko_Hasei - 1
								End If
								If int_Zaiko_Hasei = 0 Or int_Zaiko_Hasei = 4 Then
									int_Zaiko_Group_Code = 1
								Else
									int_Zaiko_Group_Code = 0
								End If
							End If
						ElseIf Hin_DS_Cnt = 1 Then
							str_Dai = Temp2(Hin_DS_Cnt)
						ElseIf Hin_DS_Cnt = 2 Then
							str_Tyuu = Temp2(Hin_DS_Cnt)
						ElseIf Hin_DS_Cnt = 3 Then
							' An unknown name key gives 区分 0 and an empty key.
							If Data検索.F01_DS_Check(Temp2(Hin_DS_Cnt), F01_Kubun, F01_Key) = False Then
								F01_Kubun = 0
								F01_Key = ""
							End If
						ElseIf Hin_DS_Cnt = 4 Then
							'量
							If IsNumeric(Temp2(Hin_DS_Cnt)) = False Then
								str_Data_Ryo = ""
							Else
								str_Data_Ryo = Temp2(Hin_DS_Cnt)
							End If
						ElseIf Hin_DS_Cnt = 5 Then
							'個別説明
							str_Kobetu_Setumei = Temp2(Hin_DS_Cnt)
						End If
					Next
					'物流・使用・廃棄データテーブルをインポートする用のSQL文作成
					Sql = ""
					Sql = Sql & " INSERT INTO "
					Sql = Sql & " TT_" & str_Sheet_Code_Name & "シート_" & str_Sheet_Code_Name & "データ"
					Sql = Sql & " ("
					Sql = Sql & " 製品分類NO,"
					Sql = Sql & str_Sheet_Code_Name & "シート名称NO,"
					' Only the logistics data table has a group code column, and the values list
					' follows the same check.
					If str_Sheet_Code_Name = "物流" Then
						Sql = Sql & " グループコード,"
					End If
					Sql = Sql & " 行番号,"
					Sql = Sql & " データ区分NO,"
					Sql = Sql & " 大項目,"
					Sql = Sql & " 中項目,"
					Sql = Sql & " 区分,"
					Sql = Sql & " 名称項目キー,"
					' 量 is left out of both the column list and the values list when the cell is
					' not numeric.
					If str_Data_Ryo <> "" Then
						Sql = Sql & " 量,"
					End If
					Sql = Sql & " 個別説明) "
					Sql = Sql & " VALUES ("
					Sql = Sql & CStr(Device_No) & ","
					IMP_Sql = ""
					IMP_Sql = IMP_Sql & ","
					If str_Sheet_Code_Name = "物流" Then
						IMP_Sql = IMP_Sql & CStr(int_Zaiko_Group_Code) & ","
					End If
					' 行番号 counts data lines from 1.
					IMP_Sql = IMP_Sql & CStr(Jyou_Cnt + 1) & ","
					' The data category is written unquoted, as F01_Data_Kubun_Check returned it.
					IMP_Sql = IMP_Sql & str_Data_Kubun & ","
					IMP_Sql = IMP_Sql & "'" & Replace(str_Dai, "'", "''") & "',"
					IMP_Sql = IMP_Sql & "'" & Replace(str_Tyuu, "'", "''") & "',"
					IMP_Sql = IMP_Sql & F01_Kubun & ","
					IMP_Sql = IMP_Sql & "'" & F01_Key & "',"
					If str_Data_Ryo <> "" Then
						IMP_Sql = IMP_Sql & CStr(CDbl(str_Data_Ryo)) & ","
					End If
					IMP_Sql = IMP_Sql & "'" & Replace(str_Kobetu_Setumei, "'", "''") & "')"
					ReDim Preserve SQL_Jyou(Jyou_Cnt)
					ReDim Preserve IMP_Jyou(Jyou_Cnt)
					SQL_Jyou(Jyou_Cnt) = Sql
					IMP_Jyou(Jyou_Cnt) = IMP_Sql
					Jyou_Cnt = Jyou_Cnt + 1
				End If
				SP_Flg = SP_Flg + 1
			Loop
			On Error GoTo ErrorHandler2
			If SQL_Header(0) = "" Then
				GoTo ErrorHandler2
			End If
			' The header, the name stamp and the stage overview all run before the sheet NO is
			' read back.
			Publication.EcoMDB.Conect.Execute(SQL_Header(0))
			Product_Date.G_Update_Date_Up("TT_" & str_Sheet_Code_Name & "シート", str_Sheet_Code_Name & "シート名称", str_Sheet_Name, Device_No, Bukumi_No)
			'ステージ用内訳概要
			If SQL_Date(0) <> "" Then
				' The overview statement is keyed by product NO only, not by the sheet NO.
				Publication.EcoMDB.Conect.Execute(SQL_Date(0))
			End If
			Sql = ""
			Sql = Sql & " SELECT "
			Sql = Sql & str_Sheet_Code_Name & "シート名称NO"
			Sql = Sql & " From "
			Sql = Sql & " TT_" & str_Sheet_Code_Name & "シート"
			Sql = Sql & " WHERE "
			Sql = Sql & " 製品分類NO = " & CStr(Device_No) & " And "
			Sql = Sql & " 部組NO = " & CStr(Bukumi_No) & " And "
			Sql = Sql & str_Sheet_Code_Name & "シート名称 = '" & Replace(str_Sheet_Name, "'", "''") & "'"
			recset = New ADODB.Recordset
			recset.Open(Sql, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 1)
			If recset.RecordCount = 0 Then
				recset.Close()
				GoTo ErrorHandler2
			End If
			Jyou_No = CStr(recset.Fields(0).Value)
			recset.Close()
			' Data rows are run in file order, with the sheet NO placed between head and tail.
			For Jyou_Hasei = 0 To UBound(SQL_Jyou)
				If SQL_Jyou(Jyou_Hasei) <> "" Then
					Publication.EcoMDB.Conect.Execute(SQL_Jyou(Jyou_Hasei) & Jyou_No & IMP_Jyou(Jyou_Hasei))
				End If
			Next
			' FLG, which is 3 to 5 here, is passed through as the sheet kind.
			G_Import_Chk_flg = Data検索.F01_ImportData_Check(Device_No, Jyou_No, FLG, Bukumi_No)
			On Error GoTo 0
		End If
		' Any FLG outside 1-5 reads nothing and still returns True.
		file.Close()
		F01_Sheet_Import = True
		Exit Function
' Parse errors arrive here with Jyou_No still "-1" and fall through into ErrorHandler2, so nothing
' is deleted.
ErrorHandler:
		' FileClose(1) closes file number 1 of the VB runtime. The StreamReader is handled
		' separately below.
		FileClose(1)
ErrorHandler2:
		' Reached through ErrorHandler from parse errors, and directly from failures after
		' parsing. The check covers a failure in the StreamReader constructor, where file is still
		' Nothing.
		If file IsNot Nothing Then file.Close()
		' Deletes the sheet's header and detail rows by sheet NO, but only once that NO has been
		' read back from the database.
		If Jyou_No <> "-1" And Jyou_No <> "" Then
			' Each FLG deletes its header and the same detail tables its branch inserts into.
			' Example: a failed site import whose NO is 34 removes the rows with サイト用シート名称NO 34
			' from six tables.
			If FLG = 1 Then
				Publication.EcoMDB.Conect.Execute("Delete * From TT_製品用シート WHERE 製品用シート名称NO = " & Jyou_No)
				Publication.EcoMDB.Conect.Execute("Delete * From TT_製品用シート_構成部品 WHERE 製品用シート名称NO = " & Jyou_No)
				Publication.EcoMDB.Conect.Execute("Delete * From TT_製品用シート_製品DS項目 WHERE 製品用シート名称NO = " & Jyou_No)
				Publication.EcoMDB.Conect.Execute("Delete * From TT_製品用シート_重量 WHERE 製品用シート名称NO = " & Jyou_No)
				Publication.EcoMDB.Conect.Execute("Delete * From TT_製品用シート_加工項目 WHERE 製品用シート名称NO = " & Jyou_No)
				Publication.EcoMDB.Conect.Execute("Delete * From TT_製品用シート_組立項目 WHERE 製品用シート名称NO = " & Jyou_No)
			ElseIf FLG = 2 Then
				'サイト用シートヘッダー
				Publication.EcoMDB.Conect.Execute("Delete * From TT_サイト用シート WHERE サイト用シート名称NO = " & Jyou_No)
				'サイト用シート_同一サイト
				Publication.EcoMDB.Conect.Execute("Delete * From TT_サイト用シート_同一サイト WHERE サイト用シート名称NO = " & Jyou_No)
				'サイト用シート_サイト消耗品
				Publication.EcoMDB.Conect.Execute("Delete * From TT_サイト用シート_サイト消耗品 WHERE サイト用シート名称NO = " & Jyou_No)
				'サイト用シート_サイト排出物
				Publication.EcoMDB.Conect.Execute("Delete * From TT_サイト用シート_サイト排出物 WHERE サイト用シート名称NO = " & Jyou_No)
				'サイト用シート_製品名
				Publication.EcoMDB.Conect.Execute("Delete * From TM_サイト用シート_製品名 WHERE サイト用シート名称NO = " & Jyou_No)
				'サイト用シート_配分項目
				Publication.EcoMDB.Conect.Execute("Delete * From TM_サイト用シート_配分項目 WHERE サイト用シート名称NO = " & Jyou_No)
			ElseIf FLG = 3 Then
				'物流シートヘッダー
				Publication.EcoMDB.Conect.Execute("Delete * From TT_物流シート WHERE 物流シート名称NO = " & Jyou_No)
				'物流シート_物流データ
				Publication.EcoMDB.Conect.Execute("Delete * From TT_物流シート_物流データ WHERE 物流シート名称NO = " & Jyou_No)
			ElseIf FLG = 4 Then
				'使用シートヘッダー
				Publication.EcoMDB.Conect.Execute("Delete * From TT_使用シート WHERE 使用シート名称NO = " & Jyou_No)
				'使用シート_使用データテーブル
				Publication.EcoMDB.Conect.Execute("Delete * From TT_使用シート_使用データ WHERE 使用シート名称NO = " & Jyou_No)
			ElseIf FLG = 5 Then
				'廃棄シートヘッダー
				Publication.EcoMDB.Conect.Execute("Delete * From TT_廃棄シート WHERE 廃棄シート名称NO = " & Jyou_No)
				'廃棄シート_廃棄データテーブル
				Publication.EcoMDB.Conect.Execute("Delete * From TT_廃棄シート_廃棄データ WHERE 廃棄シート名称NO = " & Jyou_No)
			End If
		End If
		FileClose(1)
	End Function
End Class
