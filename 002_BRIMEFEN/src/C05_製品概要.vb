' Backs the product-summary screen. It loads the existing product-form names and PSC numbers from
' TT_製品概要 into string arrays for combo lists, checks the values held in Product_Data, and builds
' or copies a product's folder of Excel workbooks along with its database row. The constructor
' fills both lists, so the EcoMDB connection must be open before an instance is made. The lists
' show the table only as of that moment unless the list methods run again. The check reports the
' first failing field through Seihin_Erorr_Flg, and copying runs F05_Seihin_Copy_Check for the
' name and files, then F05_製品_Data_Copy for the row.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports ADODB
Imports System.Array
Imports System.String
Imports VB = Microsoft.VisualBasic

Public Class C05_製品概要
    ''' <summary>
    ''' Product-form names in query order, one entry per row; the query is not DISTINCT, so repeated
    ''' names in the table appear more than once. F05_Seihin_Copy_Check searches this array for name
    ''' clashes.
    ''' </summary>
    Public 製品形式_ComboList() As String
    ''' <summary>
    ''' Distinct PSC numbers in sorted order; zero-length when the table has no rows.
    ''' </summary>
    Public Psc_NO_ComboList() As String

    ''' <summary>
    ''' Screen values that the check, the flag update and the copy methods read; the check also
    ''' writes "0.0" back into blank weight fields.
    ''' </summary>
    Public Product_Data As 製品概要画面情報


    ''' <summary>
    ''' Empty after construction and after each check that passes; after a failed check it holds a
    ''' string key for the first field that failed, e.g. "bunrui_J" when the company name is filled
    ''' but the classification is blank.
    ''' </summary>
    Public Seihin_Erorr_Flg As String


    Public Sub New()
        F01_Combo_seihin_List_Make()
        F01_Combo_PSC_No_List_Make()
        ' Starts blank so that it reads as "no failure" before any check has run.
        Seihin_Erorr_Flg = ""
    End Sub

    ''' <summary>
    ''' Fills 製品形式_ComboList with one entry per row, sorted by name. A static cursor is used so that
    ''' RecordCount gives the real row count; ADO reports -1 for cursor types that cannot count.
    ''' With 3 rows List_Count is 2 and the array gets indices 0 to 2. With no rows List_Count is
    ''' -1, ReDim gives a zero-length array and the loop is skipped. The return value is not
    ''' assigned, so callers get 0.
    ''' </summary>
    Function F01_Combo_seihin_List_Make() As Integer
        Dim index As Integer
        Dim C01_seihin_Hin_shiki_Rec As Recordset
        Dim Sql As String
        Dim List_Count As Integer

        Sql = "SELECT 製品形式日本語 FROM TT_製品概要 ORDER BY 製品形式日本語"
        C01_seihin_Hin_shiki_Rec = New Recordset
        C01_seihin_Hin_shiki_Rec.Open(Sql, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        List_Count = C01_seihin_Hin_shiki_Rec.RecordCount - 1

        ReDim 製品形式_ComboList(List_Count) '製品形式用リスト動的サイズ設定
        If List_Count > -1 Then '1件以上データがある場合 
            C01_seihin_Hin_shiki_Rec.MoveFirst() '先頭にカーソル位置設定
            For index = 0 To List_Count
                製品形式_ComboList(index) = Null_Check(C01_seihin_Hin_shiki_Rec.Fields(0))
                C01_seihin_Hin_shiki_Rec.MoveNext()
            Next
        End If

        ' The array keeps the copied strings after the recordset is closed.
        C01_seihin_Hin_shiki_Rec.Close()
    End Function

    ''' <summary>
    ''' Checks Product_Data in a fixed order and stops at the first problem: required Japanese
    ''' fields and numbers, then the three weights, then the product-form name rules, then the
    ''' English fields. Returns True only when every step passes. On False, Seihin_Erorr_Flg names
    ''' the field, and most steps have already shown a critical message.
    ''' </summary>
    Public Function Seihin_Gaiyo_Input_Data_Check() As Boolean
        ' Cleared first so that a key left by an earlier failed call cannot survive a check that
        ' passes.
        Seihin_Erorr_Flg = ""

        '未入力のチェック(必須項目)
        If Product_Data.kaisya_J.Trim = "" Then
            ' Required fields are tested in this order: company, classification, form,
            ' registration number, unit, PSC number. A value made only of spaces counts as blank
            ' because of Trim.
            Seihin_Erorr_Flg = "kaisya_J"
            EMsg.Eco_MsgBox_Cri("未入力の項目があります。")
            Return False
        End If

        If Product_Data.bunrui_J.Trim = "" Then
            Seihin_Erorr_Flg = "bunrui_J"
            EMsg.Eco_MsgBox_Cri("未入力の項目があります。")
            Return False
        End If

        If Product_Data.katashiki_J.Trim = "" Then
            Seihin_Erorr_Flg = "katashiki_J"
            EMsg.Eco_MsgBox_Cri("未入力の項目があります。")
            Return False
        End If

        If Product_Data.touroku_no.Trim = "" Then
            ' Unlike the other keys, this one is not the Product_Data field name; it is compared
            ' as a literal string.
            Seihin_Erorr_Flg = "F05_Text_Touroku_Bango"
            EMsg.Eco_MsgBox_Cri("未入力の項目があります。")
            Return False
        End If

        If Product_Data.SeihinTani.Trim = "" Then
            Seihin_Erorr_Flg = "SeihinTani"
            EMsg.Eco_MsgBox_Cri("未入力の項目があります。")
            Return False
        End If

        If Product_Data.PSCNo.Trim = "" Then
            Seihin_Erorr_Flg = "PSCNo"
            EMsg.Eco_MsgBox_Cri("未入力の項目があります。")
            Return False
        End If

        '未入力の時はゼロを代入している。
        If Product_Data.seihinkg.Trim = "" Then
            ' A blank weight is stored back as "0.0", so it passes the numeric checks below, and
            ' the caller sees "0.0" in Product_Data afterwards.
            Product_Data.seihinkg = "0.0"
        End If

        If Product_Data.housou.Trim = "" Then
            Product_Data.housou = "0.0"
        End If

        If Product_Data.zentai.Trim = "" Then
            Product_Data.zentai = "0.0"
        End If

        '数値項目のチェック
        If Not Product_Data.seihinkg.Trim = "" Then
            ' IsNumeric runs before Double.Parse, so text like "12kg" sets the flag to "seihinkg"
            ' and shows the message instead of reaching a parse exception; "12.5" passes both
            ' tests.
            If Not IsNumeric(Product_Data.seihinkg) Then
                Seihin_Erorr_Flg = "seihinkg"
                EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                Return False
            Else
                If Double.Parse(Product_Data.seihinkg) < -4.94065645841247E-324 Or Double.Parse(Product_Data.seihinkg) > 1.79769313486231E+308 Then
                    Seihin_Erorr_Flg = "seihinkg"
                    Return False
                End If
            End If
        End If
        ' Each weight is checked on its own: with ElseIf, the defaults above left 包装他 and 全体 unchecked.
        If Not Product_Data.housou.Trim = "" Then
            If Not IsNumeric(Product_Data.housou) Then
                Seihin_Erorr_Flg = "housou"
                EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                Return False
            Else
                If Double.Parse(Product_Data.housou) < -4.94065645841247E-324 Or Double.Parse(Product_Data.housou) > 1.79769313486231E+308 Then
                    Seihin_Erorr_Flg = "housou"
                    EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                    Return False
                End If
            End If
        End If
        If Not Product_Data.zentai.Trim = "" Then
            If Not IsNumeric(Product_Data.zentai) Then
                Seihin_Erorr_Flg = "zentai"
                EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                Return False
            Else
                If Double.Parse(Product_Data.zentai) < -4.94065645841247E-324 Or Double.Parse(Product_Data.zentai) > 1.79769313486231E+308 Then
                    Seihin_Erorr_Flg = "zentai"
                    EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                    Return False
                End If
            End If
        End If

        '最大文字数チェック
        '制限文字チェック時に最大文字数も見るよう変更。

        If EcoChrLimit.Seihin_Name_Check(Product_Data.katashiki_J, True) = False Then
            ' Seihin_Name_Check is called with True and also covers the maximum length; this step
            ' raises no message box itself and only sets the flag and returns False.
            Seihin_Erorr_Flg = "katashiki_J"
            Return False
        End If

        '相関チェック _2002/02/08
        '英語情報入力がある時は全てチェック
        Dim iCount As Short = 0
        ' iCount is the number of blank English fields. A count of 0 (all three filled) or 3 (none
        ' filled) is accepted. Only 1 or 2 means a partial entry, which triggers the checks below.
        ' Example: kaisya_E filled while katashiki_E and bunrui_E are blank gives iCount 2, and
        ' the first check to fail is bunrui_E.
        If Product_Data.kaisya_E.Trim = "" Then iCount += 1
        If Product_Data.katashiki_E.Trim = "" Then iCount += 1
        If Product_Data.bunrui_E.Trim = "" Then iCount += 1

        If Not iCount = 0 And Not iCount = 3 Then
            ' 英語データを入力した場合必須

            If Product_Data.kaisya_E.Trim = "" Then
                ' These run in the order company, classification, form, which differs from the
                ' counting order above, so the flag names the first blank field in this order.
                Seihin_Erorr_Flg = "kaisya_E"
                EMsg.Eco_MsgBox_Cri("未入力の項目があります。")
                Return False
            End If

            If Product_Data.bunrui_E.Trim = "" Then
                Seihin_Erorr_Flg = "bunrui_E"
                EMsg.Eco_MsgBox_Cri("未入力の項目があります。")
                Return False
            End If

            If Product_Data.katashiki_E.Trim = "" Then
                Seihin_Erorr_Flg = "katashiki_E"
                EMsg.Eco_MsgBox_Cri("未入力の項目があります。")
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the folder given by User_Path(katashiki_J) from the templates in excel\sample
    ''' beside Get_Path(). An existing folder is emptied of files and removed first, because RmDir
    ''' only removes an empty directory; then a fresh folder is made. Each template is copied only
    ''' when it exists, so a missing template is skipped without a message, unlike the copy check
    ''' further down. No return value is assigned, so the result is False.
    ''' </summary>
    Public Function Pattern_File_Copy(ByVal katashiki_J As String) As Boolean
        '製品形式用のフォルダにエクセルへの雛形を作成する。
        Dim Sample_Path As String


        ' Attribute 16 asks for directories; a non-empty result is taken to mean the folder
        ' exists.
        If BRIMEFEN_Dir(User_Path(katashiki_J), 16) <> "" Then
            If BRIMEFEN_Dir(User_Path(katashiki_J) & "\*", 0) <> "" Then
                Kill(User_Path(katashiki_J) & "\*")
                Dir(Get_Path())
            End If
            RmDir(User_Path(katashiki_J))
        End If

        ' MkDir raises an error if the folder still exists, so the removal above has to succeed
        ' first.
        MkDir(User_Path(katashiki_J)) '新しく作る形式のフォルダを作成する

        '　pdf用データがない(古い版から移行された製品概要など)場合、空のシートを作成するため。

        Sample_Path = Get_Path() & "\..\excel\sample\ＰＥＡＤ日本語.xls"
        ' A non-empty result from BRIMEFEN_Dir with attribute 0 is read as "file found". Every
        ' copy below follows this test-then-copy pattern into the folder just created empty.
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\ＰＥＡＤ日本語.xls", User_Path(katashiki_J) & "\ＰＥＡＤ日本語.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\ＰＥＡＤ英語.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\ＰＥＡＤ英語.xls", User_Path(katashiki_J) & "\ＰＥＡＤ英語.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\公開シート.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\公開シート.xls", User_Path(katashiki_J) & "\公開シート.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\公開シート英語版.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\公開シート英語版.xls", User_Path(katashiki_J) & "\公開シート英語版.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\内訳シート.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\内訳シート.xls", User_Path(katashiki_J) & "\内訳シート.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\製品用内訳シート.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\製品用内訳シート.xls", User_Path(katashiki_J) & "\製品用内訳シート.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\製造サイト用内訳シート.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\製造サイト用内訳シート.xls", User_Path(katashiki_J) & "\製造サイト用内訳シート.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\ステージ用内訳シート.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\ステージ用内訳シート.xls", User_Path(katashiki_J) & "\ステージ用内訳シート.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\ＬＣＩ計算書シート.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\ＬＣＩ計算書シート.xls", User_Path(katashiki_J) & "\ＬＣＩ計算書シート.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\ＬＣＩＡ計算書シート.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\ＬＣＩＡ計算書シート.xls", User_Path(katashiki_J) & "\ＬＣＩＡ計算書シート.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\JEMAI提出用日本語.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\JEMAI提出用日本語.xls", User_Path(katashiki_J) & "\JEMAI提出用日本語.xls")
        End If


        '英語用追加
        Sample_Path = Get_Path() & "\..\excel\sample\JEMAI提出用英語.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\JEMAI提出用英語.xls", User_Path(katashiki_J) & "\JEMAI提出用英語.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\更新履歴管理表.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\更新履歴管理表.xls", User_Path(katashiki_J) & "\更新履歴管理表.xls")
        End If

        Sample_Path = Get_Path() & "\..\excel\sample\解析グラフ.xls"
        If BRIMEFEN_Dir(Sample_Path, 0) <> "" Then
            FileCopy(Get_Path() & "\..\excel\sample\解析グラフ.xls", User_Path(katashiki_J) & "\解析グラフ.xls")
        End If

    End Function

    '　　関数名　　　Excel_Flg_Change
    '　　機能　　　　Excelフラグの書き換え

    Public Sub Excel_Flg_Change(ByRef Excel_Flg As Short)
        ' Sets EXCELフラグ on the row whose 製品分類NO equals Product_Data.Gai_No. For example, Excel_Flg
        ' 1 with Gai_No 12 builds "UPDATE TT_製品概要 SET EXCELフラグ = 1 WHERE 製品分類NO = 12". Excel_Flg
        ' is passed ByRef but only read.
        Dim SQL As String

        SQL = "UPDATE TT_製品概要 SET EXCELフラグ = " & CStr(Excel_Flg)
        ' CType to Short requires Gai_No to fit the Short range of -32768 to 32767, or the
        ' conversion raises an error.
        SQL = SQL & " WHERE 製品分類NO = " & CType(Product_Data.Gai_No, Short)
        EcoMDB.Conect.Execute(SQL)

    End Sub

    ''' <summary>
    ''' Checks a new product-form name, prepares its folder, then copies the current product's row.
    ''' Returns -1 when the name is blank, breaks the name rules, already exists, or a required
    ''' template is missing. Otherwise it ends without assigning the result, so 0 is returned.
    ''' EcoSysInfo.Seihin_Default holds the entered name while the checks run; it is reset to blank
    ''' on the blank-name and name-rule failures and before copying starts.
    ''' </summary>
    Function F05_Seihin_Copy_Check(ByRef New_Seihin_Name As String) As Integer
        Dim sample_path As String
        Dim DATA As Boolean
        Dim iIndex As Integer

        If New_Seihin_Name = "" Then    '　　入力値ブランクの場合
            EcoSysInfo.Seihin_Default = ""     '　既定の製品形式値初期化
            F05_Seihin_Copy_Check = -1
            Exit Function
        Else
            EcoSysInfo.Seihin_Default = New_Seihin_Name
        End If

        If EcoChrLimit.Seihin_Name_Check(New_Seihin_Name, True) = False Then
            EcoSysInfo.Seihin_Default = ""     '　既定の製品形式値初期化
            F05_Seihin_Copy_Check = -1
            Exit Function
        End If

        '　整合性チェック
        DATA = True
        ' An exact string match against the list built in the constructor or by the last
        ' F01_Combo_seihin_List_Make call; a name added to the table later is not seen until the
        ' list is rebuilt. With the list {"A-1", "B-2"}, entering "B-2" sets DATA to False and
        ' ends the loop.
        For iIndex = 0 To 製品形式_ComboList.Length - 1
            If 製品形式_ComboList(iIndex) = New_Seihin_Name Then DATA = False : Exit For
        Next

        If DATA = False Then
            EMsg.Eco_MsgBox_Cri("入力した製品形式は既に存在します。")
            F05_Seihin_Copy_Check = -1 '　終了コード　－１
            Exit Function
        End If
        '　---------------------------　

        EcoSysInfo.Seihin_Default = ""     '　既定の製品形式値初期化

        ' File work happens only when the source product's folder, keyed by Product_No, exists.
        ' Otherwise no folder is made for the new name and the code goes straight to the row copy.
        If BRIMEFEN_Dir(User_Path(Product_Data.Product_No), 16) <> "" Then
            If BRIMEFEN_Dir(User_Path(New_Seihin_Name), 16) = "" Then
                ' Created only if absent, so an existing folder for the new name is reused and
                ' FileCopy overwrites same-named files in it.
                MkDir(User_Path(New_Seihin_Name))
            End If
            ' PEAD Japanese, PEAD English and 内訳シート are taken from the source product first. If
            ' missing, they fall back to the template with an information message, and a missing
            ' template then shows a critical message and returns -1.
            If BRIMEFEN_Dir(User_Path(Product_Data.Product_No) & "\ＰＥＡＤ日本語.xls", 0) <> "" Then
                FileCopy(User_Path(Product_Data.Product_No) & "\ＰＥＡＤ日本語.xls", User_Path(New_Seihin_Name) & "\ＰＥＡＤ日本語.xls")
            Else
                EMsg.Eco_MsgBox_Inf("コピー元の製品形式のＰＥＡＤ日本語.xlsが存在しないため、雛形のファイルをコピーします。")
                sample_path = Get_Path() & "\..\excel\sample\ＰＥＡＤ日本語.xls"
                If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                    FileCopy(Get_Path() & "\..\excel\sample\ＰＥＡＤ日本語.xls", User_Path(New_Seihin_Name) & "\ＰＥＡＤ日本語.xls")
                Else
                    EMsg.Eco_MsgBox_Cri("ＰＥＡＤ日本語.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\ＰＥＡＤ日本語.xls)" & vbCrLf & _
                                    "コピー処理を中断します。")
                    F05_Seihin_Copy_Check = -1
                    Exit Function
                End If
            End If
            If BRIMEFEN_Dir(User_Path(Product_Data.Product_No) & "\ＰＥＡＤ英語.xls", 0) <> "" Then
                FileCopy(User_Path(Product_Data.Product_No) & "\ＰＥＡＤ英語.xls", User_Path(New_Seihin_Name) & "\ＰＥＡＤ英語.xls")
            Else
                EMsg.Eco_MsgBox_Inf("コピー元の製品形式のＰＥＡＤ英語.xlsが存在しないため、雛形のファイルをコピーします。")
                sample_path = Get_Path() & "\..\excel\sample\ＰＥＡＤ英語.xls"
                If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                    FileCopy(Get_Path() & "\..\excel\sample\ＰＥＡＤ英語.xls", User_Path(New_Seihin_Name) & "\ＰＥＡＤ英語.xls")
                Else
                    EMsg.Eco_MsgBox_Cri("ＰＥＡＤ英語.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\ＰＥＡＤ英語.xls)" & vbCrLf & _
                                    "コピー処理を中断します。")
                    F05_Seihin_Copy_Check = -1
                    Exit Function
                End If
            End If
            ' The remaining workbooks always come from the templates, not from the source product.
            ' Any missing template returns -1, and files copied before that point stay in the new
            ' folder.
            sample_path = Get_Path() & "\..\excel\sample\公開シート.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\公開シート.xls", User_Path(New_Seihin_Name) & "\公開シート.xls")
            Else
                EMsg.Eco_MsgBox_Cri("公開シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\公開シート.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If
            sample_path = Get_Path() & "\..\excel\sample\公開シート英語版.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\公開シート英語版.xls", User_Path(New_Seihin_Name) & "\公開シート英語版.xls")
            Else
                EMsg.Eco_MsgBox_Cri("公開シート英語版.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\公開シート英語版.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If

            If BRIMEFEN_Dir(User_Path(Product_Data.Product_No) & "\内訳シート.xls", 0) <> "" Then
                FileCopy(User_Path(Product_Data.Product_No) & "\内訳シート.xls", User_Path(New_Seihin_Name) & "\内訳シート.xls")
            Else
                EMsg.Eco_MsgBox_Inf("コピー元の製品形式の内訳シート.xlsが存在しないため、雛形のファイルをコピーします。")
                sample_path = Get_Path() & "\..\excel\sample\内訳シート.xls"
                If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                    FileCopy(Get_Path() & "\..\excel\sample\内訳シート.xls", User_Path(New_Seihin_Name) & "\内訳シート.xls")
                Else
                    EMsg.Eco_MsgBox_Cri("内訳シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                    "(ラベル支援システム\system\excel\sample\内訳シート.xls)" & vbCrLf & _
                                    "コピー処理を中断します。")
                    F05_Seihin_Copy_Check = -1
                    Exit Function
                End If
            End If

            sample_path = Get_Path() & "\..\excel\sample\製品用内訳シート.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\製品用内訳シート.xls", User_Path(New_Seihin_Name) & "\製品用内訳シート.xls")
            Else
                EMsg.Eco_MsgBox_Cri("製品用内訳シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\製品用内訳シート.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If

            sample_path = Get_Path() & "\..\excel\sample\製造サイト用内訳シート.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\製造サイト用内訳シート.xls", User_Path(New_Seihin_Name) & "\製造サイト用内訳シート.xls")
            Else
                EMsg.Eco_MsgBox_Cri("製造サイト用内訳シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\製造サイト用内訳シート.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If

            sample_path = Get_Path() & "\..\excel\sample\ステージ用内訳シート.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\ステージ用内訳シート.xls", User_Path(New_Seihin_Name) & "\ステージ用内訳シート.xls")
            Else
                EMsg.Eco_MsgBox_Cri("ステージ用内訳シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\ステージ用内訳シート.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If
            'ＬＣＩシート追加
            sample_path = Get_Path() & "\..\excel\sample\ＬＣＩ計算書シート.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\ＬＣＩ計算書シート.xls", User_Path(New_Seihin_Name) & "\ＬＣＩ計算書シート.xls")
            Else
                EMsg.Eco_MsgBox_Cri("ＬＣＩ計算書シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\ＬＣＩ計算書シート.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If

            'ＬＣＩＡシート追加
            sample_path = Get_Path() & "\..\excel\sample\ＬＣＩＡ計算書シート.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\ＬＣＩＡ計算書シート.xls", User_Path(New_Seihin_Name) & "\ＬＣＩＡ計算書シート.xls")
            Else
                EMsg.Eco_MsgBox_Cri("ＬＣＩＡ計算書シート.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\ＬＣＩＡ計算書シート.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If

            sample_path = Get_Path() & "\..\excel\sample\JEMAI提出用日本語.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\JEMAI提出用日本語.xls", User_Path(New_Seihin_Name) & "\JEMAI提出用日本語.xls")
            Else
                EMsg.Eco_MsgBox_Cri("JEMAI提出用日本語.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\JEMAI提出用日本語.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If

            '英語用追加
            sample_path = Get_Path() & "\..\excel\sample\JEMAI提出用英語.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\JEMAI提出用英語.xls", User_Path(New_Seihin_Name) & "\JEMAI提出用英語.xls")
            Else
                EMsg.Eco_MsgBox_Cri("JEMAI提出用英語.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\JEMAI提出用英語.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If

            sample_path = Get_Path() & "\..\excel\sample\更新履歴管理表.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\更新履歴管理表.xls", User_Path(New_Seihin_Name) & "\更新履歴管理表.xls")
            Else
                EMsg.Eco_MsgBox_Cri("更新履歴管理表.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\更新履歴管理表.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If

            sample_path = Get_Path() & "\..\excel\sample\解析グラフ.xls"
            If BRIMEFEN_Dir(sample_path, 0) <> "" Then
                FileCopy(Get_Path() & "\..\excel\sample\解析グラフ.xls", User_Path(New_Seihin_Name) & "\解析グラフ.xls")
            Else
                EMsg.Eco_MsgBox_Cri("解析グラフ.xlsの雛形のファイルが存在しません。" & vbCrLf & _
                                "(ラベル支援システム\system\excel\sample\解析グラフ.xls)" & vbCrLf & _
                                "コピー処理を中断します。")
                F05_Seihin_Copy_Check = -1
                Exit Function
            End If

        End If

        ' The row copy runs only after every file step has passed; Gai_No is converted with CShort
        ' and then widened to the Integer parameter.
        F05_製品_Data_Copy(CShort(Product_Data.Gai_No), New_Seihin_Name)

    End Function

    ''' <summary>
    ''' Duplicates the row whose 製品分類NO is Seihin_NO with INSERT ... SELECT, putting New_Seihin_Name
    ''' in 製品形式日本語 and copying every other listed column as is. 製品分類NO is not in the column list, so
    ''' the new row's number comes from the table itself. Always returns 0.
    ''' </summary>
    Function F05_製品_Data_Copy(ByRef Seihin_NO As Integer, ByRef New_Seihin_Name As String) As Integer
        Dim Maxgai_NO As Integer
        Dim SQL As String

        SQL = "INSERT INTO TT_製品概要 " & _
           "(作成事業者名日本語,作成事業者名英語,製品分類名日本語,製品分類名英語,製品形式日本語,製品形式英語,登録番号," & _
           "製品単位,該当PSCNo,製品kg,包装他kg,全体kg,原単位DB,特性化係数DB,解説1日本語,解説1英語,解説2日本語,解説2英語,解説3日本語," & _
           "解説3英語,解説41日本語,解説41英語,解説42日本語,解説42英語,解説5日本語,解説5英語,解説6日本語,解説6英語,解説PEIDS日本語," & _
           "解説PEIDS英語,計算フラグ,EXCELフラグ, PEADシートグラフ生成フラグ, 製品単位英語 )"
        ' The new name is placed as a quoted literal around the result of _Q, and the other select
        ' items are column names. The INSERT and SELECT column lists must keep the same order and
        ' count.
        SQL = SQL & " SELECT 作成事業者名日本語,作成事業者名英語,製品分類名日本語,製品分類名英語,'" & _
        _Q(New_Seihin_Name) & "',製品形式英語,登録番号,製品単位," & _
        "該当PSCNo,製品kg,包装他kg,全体kg,原単位DB,特性化係数DB,解説1日本語,解説1英語,解説2日本語,解説2英語,解説3日本語," & _
        "解説3英語,解説41日本語,解説41英語,解説42日本語,解説42英語,解説5日本語,解説5英語,解説6日本語,解説6英語,解説PEIDS日本語," & _
        "解説PEIDS英語,計算フラグ,EXCELフラグ, PEADシートグラフ生成フラグ, 製品単位英語"
        SQL = SQL & " From TT_製品概要 WHERE 製品分類NO = " & CStr(Seihin_NO)
        EcoMDB.Conect.Execute(SQL)

        ' The highest 製品分類NO is read after the insert and taken as the new row's number, so this
        ' call has to follow the Execute above. That number is then passed, with the source
        ' number, to Product_Data.部組_Data_Copy.
        Maxgai_NO = Product_Data.Max_NO_Get("TT_製品概要", "製品分類NO")

        '2003/03/20 曖昧検索項目追加対応
        Product_Data.部組_Data_Copy(Seihin_NO, Maxgai_NO)

        F05_製品_Data_Copy = 0
    End Function

    ''' <summary>
    ''' Fills Psc_NO_ComboList with each distinct 該当PSCNo in sorted order. A keyset cursor also
    ''' reports a real RecordCount, so List_Count follows the same rule as the form list: 4 distinct
    ''' values give indices 0 to 3, and an empty table gives a zero-length array. Reading starts
    ''' without MoveFirst because an opened, non-empty recordset already sits on its first row.
    ''' </summary>
    Function F01_Combo_PSC_No_List_Make() As Integer
        Dim index As Integer
        Dim C01_Psc_No_Rec As Recordset
        Dim Sql As String
        Dim List_Count As Integer

        Sql = "SELECT DISTINCT 該当PSCNo FROM TT_製品概要 ORDER BY 該当PSCNo"
        C01_Psc_No_Rec = New Recordset
        C01_Psc_No_Rec.Open(Sql, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        List_Count = C01_Psc_No_Rec.RecordCount - 1

        ReDim Psc_NO_ComboList(List_Count)
        If List_Count > -1 Then '1件以上データがある場合 
            For index = 0 To List_Count
                Psc_NO_ComboList(index) = Null_Check(C01_Psc_No_Rec.Fields(0))
                C01_Psc_No_Rec.MoveNext()
            Next
        End If
        C01_Psc_No_Rec.Close()
    End Function


End Class
