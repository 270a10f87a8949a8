Imports System.IO

''' <summary>
''' Imports the JEMAI master data through the program's own calls, as F17's 開始 buttons make them:
''' data/jemai/原単位.xls, then 特性化係数.xls. Call it after 準備().
''' </summary>
Public Module マスタ取込
    ''' <summary>
    ''' The workbooks read by these tests sit in data/jemai under the test assembly's folder.
    ''' </summary>
    Public ReadOnly Property 試験データ() As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "jemai")
        End Get
    End Property

    ''' <summary>
    ''' The unit data is imported first, then the factors. The two calls must return True, so a
    ''' refused import fails the calling test.
    ''' </summary>
    Public Sub 取込()
        ' F17 passes the chosen folder, a "\" and the file name from the list.
        Assert.True(New C17_JEMAI提供データ取込_原単位取込().MAIN_EXCEL_原単位(試験データ & "\原単位.xls"))
        Assert.True(New C17_JEMAI提供データ取込_特性化係数取込().MAIN_EXCEL_特性化(試験データ & "\特性化係数.xls"))
        ' A fresh instance is built after both imports. J46 shows one built before the import has
        ' G_Gen_Get_Flg False, and this one has both flags True.
        EcoMstInfo = New マスタ情報状態
    End Sub
End Module

''' <summary>
''' JEMAI-provided data import (F17 / C17): unit data, characterization factors, the data-sheet workbooks.
''' </summary>
Public Class JemaiImportTests

    ''' <summary>
    ''' 表 is pasted after FROM, so it may carry a WHERE clause, as in "TM_インベントリ WHERE 区分 = 2".
    ''' </summary>
    Private Function 件数(ByVal 表 As String) As Integer
        Return CInt(値("SELECT COUNT(*) FROM " & 表))
    End Function

    ''' <summary>
    ''' This returns the latest recorded message. It needs at least one message, or the index is -1.
    ''' </summary>
    Private Function 最後() As String
        Return Messages(Messages.Count - 1)
    End Function

    <Fact>
    Public Sub J45_原単位取込は表を入れ替えて版を記録する()
        準備()
        Try
            ' Rows from before the import: those of 区分 0 go, the section rows (区分 2) stay.
            EcoMDB.Conect.Execute("INSERT INTO TM_原単位 (原単位キー, 値) VALUES ('9999-9999-9999', 1)")
            EcoMDB.Conect.Execute("INSERT INTO TM_インベントリ (インベントリキー, 区分) VALUES ('9-9', 0)")
            EcoMDB.Conect.Execute("INSERT INTO TM_インベントリ (インベントリキー, 区分) VALUES ('8-8', 2)")
            Assert.True(New C17_JEMAI提供データ取込_原単位取込().MAIN_EXCEL_原単位(試験データ & "\原単位.xls"))
            Assert.Equal("処理が終了しました。", 最後())
            ' Five rows remain and the seeded '9999-9999-9999' row is gone, so the import replaces
            ' the table rather than appending to it.
            Assert.Equal(5, 件数("TM_原単位"))
            Assert.Equal(0.4, CDbl(値("SELECT 値 FROM TM_原単位 WHERE 原単位キー = '0001-0002-0001' AND 縦軸キー = '0002-0001-0001'")))
            Assert.Equal(2, 件数("TM_原単位選択"))
            Assert.Equal("商用電力|kWh|JEMAI|2006|1|1", 値("SELECT 原単位名称日本語 & '|' & 単位 & '|' & 出典 & '|' & データ基準年 & '|' & サイト用フラグ & '|' & 物流フラグ FROM TM_原単位選択 WHERE 原単位キー = '0001-0002-0001'"))
            ' The four rows are the kept 区分 2 row plus three imported ones. The seeded 区分 0 row
            ' '9-9' was removed.
            Assert.Equal(4, 件数("TM_インベントリ"))
            Assert.Equal("石炭", 値("SELECT インベントリ名称日本語 FROM TM_インベントリ WHERE インベントリキー = '0001-0001-0002-0001' AND 区分 = 0"))
            Assert.Equal(1, 件数("TM_インベントリ WHERE 区分 = 2"))
            Assert.Equal(2, 件数("TM_インベントリ名称1"))
            Assert.Equal(2, 件数("TM_インベントリ名称2"))
            Assert.Equal("2|1|1", 値("SELECT コード1 & '|' & コード2 & '|' & コード3 FROM TM_インベントリ名称3 WHERE 名称日本語 = '二酸化炭素'"))
            Assert.Equal("100401", 値("SELECT 原単位バージョンNO FROM TM_原単位特性化係数バージョン"))
            ' The imported workbook is also copied to system/data under Root.
            Assert.True(File.Exists(Path.Combine(Root, "system/data/原単位.xls")))
            ' A second import replaces the rows (none doubled) and keeps the previous ones in TW_.
            Assert.True(New C17_JEMAI提供データ取込_原単位取込().MAIN_EXCEL_原単位(試験データ & "\原単位.xls"))
            Assert.Equal(5, 件数("TM_原単位"))
            ' TW_原単位 now holds the five rows of the first import. The version table still has one
            ' row, so the version is overwritten, not added.
            Assert.Equal(5, 件数("TW_原単位"))
            Assert.Equal(1, 件数("TM_原単位特性化係数バージョン"))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J46_特性化係数取込で版が揃いデータ業務が使える()
        準備()
        Try
            Assert.False(New マスタ情報状態().G_Gen_Get_Flg)
            マスタ取込.取込()
            Assert.Equal(4, 件数("TM_特性化係数選択"))
            ' Of four candidate factors, two carry 選択区分 1.
            Assert.Equal(2, 件数("TM_特性化係数選択 WHERE 選択区分 = 1"))
            Assert.Equal(25.0, CDbl(値("SELECT 値 FROM TM_特性化係数選択 WHERE 特性化係数名称日本語 = 'メタン' AND 選択区分 = 0")))
            ' Only the selected factors reach TM_特性化係数.
            Assert.Equal(2, 件数("TM_特性化係数"))
            Assert.Equal("0002-0001-0001|3", 値("SELECT 縦軸キー & '|' & 縦軸シーケンスNO FROM TM_特性化係数 WHERE 特性化係数キー = '0001-0002-0001'"))
            Assert.Equal(2, 件数("TM_特性化係数定義"))
            Assert.Equal("酸性化|Acidification|CML 2002", 値("SELECT 小分類1日本語 & '|' & 小分類1英語 & '|' & 出典日本語 FROM TM_特性化係数名称 WHERE 特性化係数キー = '0001-0002-0001'"))
            ' After both imports, the unit-data and factor version numbers match.
            Assert.Equal("100401|100401", 値("SELECT 原単位バージョンNO & '|' & 特性化係数バージョンNO FROM TM_原単位特性化係数バージョン"))
            Assert.True(EcoMstInfo.G_Gen_Get_Flg AndAlso EcoMstInfo.G_Toku_Get_Flg)
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub 形式違いと取消は取り込まない()
        準備()
        Try
            Const 形式違い As String = "選択されたファイルの形式が取り込み形式と異なります。"
            ' A workbook in the wrong form is refused with the same message by either importer.
            Assert.False(New C17_JEMAI提供データ取込_原単位取込().MAIN_EXCEL_原単位(試験データ & "\形式違い.xls"))
            Assert.StartsWith(形式違い, 最後())
            ' One sheet only: the factors sit on the second.
            Assert.False(New C17_JEMAI提供データ取込_特性化係数取込().MAIN_EXCEL_特性化(試験データ & "\形式違い.xls"))
            Assert.StartsWith(形式違い, 最後())
            ' No is queued as the answer to the import's confirmation, so this run is cancelled.
            ' The check below shows that no table row was written and no workbook was copied to
            ' system/data.
            Answers.Enqueue(DialogResult.No)
            Assert.False(New C17_JEMAI提供データ取込_原単位取込().MAIN_EXCEL_原単位(試験データ & "\原単位.xls"))
            Assert.Equal(0, 件数("TM_原単位") + 件数("TM_特性化係数選択") + 件数("TM_原単位特性化係数バージョン"))
            Assert.Empty(Directory.GetFiles(Path.Combine(Root, "system/data")))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J47_データシート取込はフォルダの帳票を写す()
        準備()
        Try
            ' The input folder copies system/excel. L200.xls is deleted from the destination so
            ' that copying can be seen, and 追加.xls is a file the destination lacks.
            Dim 入力 As String = Path.Combine(Root, "in")
            Dim 帳票 As String = Path.Combine(Root, "system/excel")
            Directory.CreateDirectory(Path.Combine(入力, "prog"))
            Directory.CreateDirectory(Path.Combine(入力, "sample"))
            For Each f In Directory.GetFiles(Path.Combine(帳票, "prog"))
                File.Copy(f, Path.Combine(入力, "prog", Path.GetFileName(f)))
            Next
            File.Copy(Path.Combine(帳票, "sample/バージョン.xls"), Path.Combine(入力, "sample/バージョン.xls"))
            File.Copy(Path.Combine(帳票, "prog/K170.xls"), Path.Combine(入力, "sample/追加.xls"))
            File.Delete(Path.Combine(帳票, "prog/L200.xls"))
            ' A missing workbook stops it before anything is copied.
            File.Move(Path.Combine(入力, "prog/R195.xls"), Path.Combine(入力, "R195.xls"))
            Dim 取込 As New C17_JEMAI提供データ取込_データシート取込
            ' The result is ignored here. The message naming R195.xls and the still-missing
            ' L200.xls show that the import stopped before copying.
            Call 取込.MAIN_EXCEL_データシート(入力 & "\")
            Assert.Contains("R195.xls", 最後())
            Assert.False(File.Exists(Path.Combine(帳票, "prog/L200.xls")))
            File.Move(Path.Combine(入力, "R195.xls"), Path.Combine(入力, "prog/R195.xls"))
            ' F17 passes the folder chosen in the tree, ending with "\".
            Assert.True(取込.MAIN_EXCEL_データシート(入力 & "\"))
            Assert.Equal("処理が終了しました。", 最後())
            Assert.True(File.Exists(Path.Combine(帳票, "prog/L200.xls")))
            ' A workbook new to the destination is copied as well.
            Assert.True(File.Exists(Path.Combine(帳票, "sample/追加.xls")))
        Finally
            後始末()
        End Try
    End Sub

End Class
