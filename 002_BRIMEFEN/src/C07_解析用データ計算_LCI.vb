' Writes LCI analysis rows into the output tables by building INSERT statements from string
' arrays. It also renumbers the sequence numbers of T521_LCI_原単位項目1 within each 部組NO group, and
' maps inventory keys to their 1-based position in a sorted, product-specific inventory list. All
' reads and writes go through the shared connection Publication.EcoMDB.Conect. The inventory map
' is built on the first InventorySeqGet call and then kept in a field, so later calls reuse it
' whatever product number they pass.
Option Strict Off
Option Explicit On

Friend Class C07_解析用データ計算_LCI
	
	''' <summary>
	''' Cache from inventory key to its 1-based position; stays Nothing until InventorySeqMk fills
	''' it.
	''' </summary>
	Private H_インンベントリシーケンス As Hashtable
	''' <summary>
	''' Keeps inventory keys whose 区分 and recycle/reuse flag are not 1, in the same code/sequence
	''' order that InventorySeqMk uses.
	''' </summary>
	Private Const SQL_Inventory As String = "SELECT インベントリキー " & "From TM_インベントリ " & "WHERE 区分 <> 1 And リサイクルリユースフラグ <> 1 " & "ORDER BY コード1,コード2,コード3,シーケンスNO"
	'*****************************************************************************************
	' 機能      : 清書テープル１？〜５？　にデータ挿入する。
	'
	' 最新履歴　: v1.00  96/6/14
	'*****************************************************************************************
	
	Public Sub T5XX_Table_Insert(ByRef Tb_Kubun As Short, ByRef Tbname As String, ByRef T5XX_Data() As String)
		Dim Insert_Com As String
		' Tb_Kubun selects one of four column layouts; any other value builds and runs nothing.
		' T5XX_Data is read from index 1, so element 0 is ignored, and case 1 needs entries up to
		' index 21.
		Select Case Tb_Kubun
			Case 1
				'        原単位項目
				Insert_Com = "INSERT INTO " & Tbname & "("
				Insert_Com = Insert_Com & " 製品分類NO,"
				Insert_Com = Insert_Com & " 原単位キー,"
				Insert_Com = Insert_Com & " シーケンスNO,"
				Insert_Com = Insert_Com & " 小分類1,"
				Insert_Com = Insert_Com & " 小分類2,"
				Insert_Com = Insert_Com & " 原単位名称日本語,"
				Insert_Com = Insert_Com & " 原単位名称英語,"
				Insert_Com = Insert_Com & " 単位,"
				Insert_Com = Insert_Com & " 出典,"
				Insert_Com = Insert_Com & " データ基準年,"
				Insert_Com = Insert_Com & " データ種類,"
				Insert_Com = Insert_Com & " データ品質,"
				Insert_Com = Insert_Com & " データ有効範囲,"
				Insert_Com = Insert_Com & " 備考,"
				Insert_Com = Insert_Com & " 製品データフラグ,"
				Insert_Com = Insert_Com & " サイトデータフラグ,"
				Insert_Com = Insert_Com & " 物流データフラグ,"
				Insert_Com = Insert_Com & " 使用データフラグ,"
				Insert_Com = Insert_Com & " 廃棄データフラグ,"
				Insert_Com = Insert_Com & " リサイクルデータフラグ,"
				Insert_Com = Insert_Com & " 部組NO)"
				Insert_Com = Insert_Com & " VALUES("
            ' Numeric columns are pasted in unquoted, so the caller must supply valid numeric
            ' literals; only text columns are quoted and passed through SqlStr.
            Insert_Com = Insert_Com & T5XX_Data(1) & ","                       '製品分類NO
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(2)) & "',"                       '原単位キー
            Insert_Com = Insert_Com & T5XX_Data(3) & ","                       'シーケンスNO
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(4)) & "',"                       '小分類1
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(5)) & "',"                       '小分類2
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(6)) & "',"                       '原単位名称日本語
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(7)) & "',"                       '原単位名称英語
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(8)) & "',"                       '単位
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(9)) & "',"                       '出典
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(10)) & "',"                       'データ基準年
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(11)) & "',"                       'データ種類
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(12)) & "',"                       'データ品質
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(13)) & "',"                       'データ有効範囲
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(14)) & "',"                       '備考
            Insert_Com = Insert_Com & T5XX_Data(15) & ","                       '製品データフラグ
            Insert_Com = Insert_Com & T5XX_Data(16) & ","                       'サイトデータフラグ
            Insert_Com = Insert_Com & T5XX_Data(17) & ","                       '物流データフラグ
            Insert_Com = Insert_Com & T5XX_Data(18) & ","                       '使用データフラグ
            Insert_Com = Insert_Com & T5XX_Data(19) & ","                       '廃棄データフラグ
            Insert_Com = Insert_Com & T5XX_Data(20) & ","                       'リサイクルデータフラグ
            Insert_Com = Insert_Com & T5XX_Data(21) & ")"                       '部組NO
            ' Runs at once on the shared connection, with no transaction in this method, so each
            ' call commits one row by itself.
            Publication.EcoMDB.Conect.Execute(Insert_Com)
            
        ' Value rows for the unit items: seven entries, and only 影響種別 is quoted text.
        Case 2
            '        原単位項目関連の値
            
            Insert_Com = " INSERT INTO " & Tbname & "("
            Insert_Com = Insert_Com & " 製品分類NO,"
            Insert_Com = Insert_Com & " 区分,"
            Insert_Com = Insert_Com & " 縦シーケンスNO,"
            Insert_Com = Insert_Com & " 横シーケンスNO,"
            Insert_Com = Insert_Com & " 値,"
            Insert_Com = Insert_Com & " 影響種別,部組NO)"
            Insert_Com = Insert_Com & " VALUES("
            Insert_Com = Insert_Com & T5XX_Data(1) & ","                       '製品分類NO
            Insert_Com = Insert_Com & T5XX_Data(2) & ","                       '区分
            Insert_Com = Insert_Com & T5XX_Data(3) & ","                       '縦シーケンスNO
            Insert_Com = Insert_Com & T5XX_Data(4) & ","                       '横シーケンスNO
            Insert_Com = Insert_Com & T5XX_Data(5) & ","                       '値
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(6)) & "',"                       '影響種別
            Insert_Com = Insert_Com & T5XX_Data(7) & ")"                       '部組NO
            
            Publication.EcoMDB.Conect.Execute(Insert_Com)
            
        ' Unit values by row and column position: five entries, all numeric.
        Case 3
            
            '        原単位値
            Insert_Com = " INSERT INTO " & Tbname & "("
            Insert_Com = Insert_Com & " 製品分類NO,"
            Insert_Com = Insert_Com & " 縦シーケンスNO,"
            Insert_Com = Insert_Com & " 横シーケンスNO,"
            Insert_Com = Insert_Com & " 原単位値,部組NO)"
            Insert_Com = Insert_Com & " VALUES("
            Insert_Com = Insert_Com & T5XX_Data(1) & ","                       '製品分類NO
            Insert_Com = Insert_Com & T5XX_Data(2) & ","                       '縦シーケンスNO
            Insert_Com = Insert_Com & T5XX_Data(3) & ","                       '横シーケンスNO
            Insert_Com = Insert_Com & T5XX_Data(4) & ","                       '原単位値
            Insert_Com = Insert_Com & T5XX_Data(5) & ")"                       '部組NO
            
            Publication.EcoMDB.Conect.Execute(Insert_Com)
            
        ' Like case 2 but without 縦シーケンスNO: six entries, with 影響種別 at index 5 as the only quoted
        ' one.
        Case 4
            
            '        原単位投入量物質別投入量回収物質別回収量
            Insert_Com = "INSERT INTO " & Tbname & "("
            Insert_Com = Insert_Com & " 製品分類NO,"
            Insert_Com = Insert_Com & " 区分,"
            Insert_Com = Insert_Com & " 横シーケンスNO,"
            Insert_Com = Insert_Com & " 値,"
            Insert_Com = Insert_Com & " 影響種別,部組NO) "
            Insert_Com = Insert_Com & " VALUES("
            Insert_Com = Insert_Com & T5XX_Data(1) & ","                       '製品分類NO
            Insert_Com = Insert_Com & T5XX_Data(2) & ","                       '区分
            Insert_Com = Insert_Com & T5XX_Data(3) & ","                       '横シーケンスNO
            Insert_Com = Insert_Com & T5XX_Data(4) & ","                       '項目値
            Insert_Com = Insert_Com & "'" & SqlStr(T5XX_Data(5)) & "',"                       '影響種別
            Insert_Com = Insert_Com & T5XX_Data(6) & ")"                       '部組NO
            
            Publication.EcoMDB.Conect.Execute(Insert_Com)
            
    End Select
    
	
End Sub

	''' <summary>
	''' Doubles each apostrophe so the text stays inside its SQL quotes, e.g. it's becomes it''s.
	''' </summary>
	Private Function SqlStr(ByVal value As String) As String
		Return Replace(value, "'", "''")
	End Function

	'*****************************************************************************************
	' 機能      :Ｔ５２１テープルのシーケンスＮＯを振りなおす
	'
	' 最新履歴　: v1.00  96/06/14
	'*****************************************************************************************
	Public Function T521_Table_renumber() As Object
		' Returns Nothing because no value is ever assigned; callers use it only for its effect on
		' the table.
		Dim DBwork, DBwork2 As ADODB.Recordset
		Dim Enc_SQL As String
        Dim i As Integer

        ' One pass per distinct 部組NO, so numbering restarts for each group.
        Enc_SQL = "SELECT DISTINCT 部組NO FROM T521_LCI_原単位項目1"

        DBwork = New ADODB.Recordset
        DBwork.Open(Enc_SQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)

        While Not DBwork.EOF()
            ' Ordering by the current シーケンスNO keeps each group's relative order and only closes
            ' gaps, e.g. 3, 7, 12 become 1, 2, 3.
            Enc_SQL = "SELECT シーケンスNO,原単位キー,部組NO FROM T521_LCI_原単位項目1 WHERE 部組NO=" & DBwork.Fields(0).Value & " ORDER BY シーケンスNO"
            DBwork2 = New ADODB.Recordset
            ' The inner recordset needs a static cursor with optimistic locking so its rows can be
            ' updated. The outer one only lists the groups and stays read-only.
            DBwork2.Open(Enc_SQL, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            i = 1
            While DBwork2.EOF() = False
                ' Writes the new number to the current row before moving on, so each row is saved
                ' as it is visited.
                DBwork2.Update("シーケンスNO", i)
                i = i + 1
                DBwork2.MoveNext()
            End While
            DBwork2.Close()

            DBwork.MoveNext()
        End While
        DBwork.Close()
	End Function
	
	''' <summary>
	''' Looks the key up in the cached map. A key that is not in the map gives Nothing from the
	''' Hashtable, which becomes 0 as an Integer.
	''' </summary>
	Public Function InventorySeqGet(ByRef key As String, ByVal asProductNo As String) As Integer
		' Builds the map once, on first use, from the product number given on that call.
		If IsNothing(H_インンベントリシーケンス) Then
            InventorySeqMk(asProductNo)
		End If
		
		InventorySeqGet = H_インンベントリシーケンス.Item(key)
	End Function
	 Private Function InventorySeqMk(ByVal asProductNo As String)
        Dim DBwork As ADODB.Recordset
        Dim I As Integer
        Dim lsComm As String

        DBwork = New ADODB.Recordset

        ' Turns the product number into a plain integer string, e.g. "007" becomes "7", and throws
        ' on non-numeric text before any query runs.
        asProductNo = CStr(CLng(asProductNo))

        lsComm = "SELECT インベントリキー " & vbCrLf
        lsComm = lsComm & "FROM TM_インベントリ " & vbCrLf
        lsComm = lsComm & "WHERE リサイクルリユースフラグ <> 1 " & vbCrLf
        ' 区分=0 items are always kept. Items with 区分>0 are kept only if one of the seven sheet
        ' tables below references them for this product with its own 区分>0. Items whose
        ' recycle/reuse flag is 1 are always dropped.
        lsComm = lsComm & "AND (TM_インベントリ.区分=0 OR ( TM_インベントリ.区分>0 " & vbCrLf
        lsComm = lsComm & "AND (EXISTS(SELECT * FROM TT_製品用シート_製品DS項目 WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 製品DS項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
        lsComm = lsComm & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト消耗品 WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
        lsComm = lsComm & "OR EXISTS(SELECT * FROM TT_サイト用シート_サイト排出物 WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
        lsComm = lsComm & "OR EXISTS(SELECT * FROM TT_物流シート_物流データ WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
        lsComm = lsComm & "OR EXISTS(SELECT * FROM TT_使用シート_使用データ WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
        lsComm = lsComm & "OR EXISTS(SELECT * FROM TT_廃棄シート_廃棄データ WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
        lsComm = lsComm & "OR EXISTS(SELECT * FROM TT_リサイクルシート_リサイクルデータ WHERE 製品分類NO = " & asProductNo & " AND 区分>0 AND 名称項目キー = TM_インベントリ.インベントリキー)" & vbCrLf
        lsComm = lsComm & ")))" & vbCrLf
        ' This order decides the numbers handed out below; changing it shifts every position that
        ' InventorySeqGet returns.
        lsComm = lsComm & "ORDER BY コード1, コード2, コード3, シーケンスNO" & vbCrLf

        ' Replaces any earlier map, so entries from a previous product do not survive.
        H_インンベントリシーケンス = New Hashtable

        DBwork.Open(lsComm, Publication.EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
        I = 1
        Do Until DBwork.EOF()
            ' Each key gets its row position, e.g. the third row gets 3. A repeated key would be
            ' overwritten and keep its last position.
            H_インンベントリシーケンス.Item(DBwork.Fields(0).Value) = I
            I = I + 1
            DBwork.MoveNext()
        Loop
        DBwork.Close()
    End Function
End Class
