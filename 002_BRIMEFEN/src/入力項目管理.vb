' Reads the column definitions of the connected Access database through an ADOX catalog and
' records, per input field, either the declared text length or the value range of the column's
' numeric type. Length_Get walks a fixed series of tables, matches columns by their Japanese names
' and stores the results in the public G_ fields. For numeric columns it asks DB_Type_MaxMin_Get
' for the bounds. The G_ fields stay zero until Length_Get runs, and a later run overwrites them.
Option Strict Off
Option Explicit On

Imports ADOX
Imports BRIMEFEN.Publication
Public Class 入力項目管理

    ''' <summary>
    ''' Header fields shared by the product, site and stage sheets. Each holds a maximum length in
    ''' characters, taken either from the column's DefinedSize or from a fixed value set in
    ''' Length_Get.
    ''' </summary>
    Public Structure Common_Len_Table    '各々の入力項目管理テーブル
        Public Sheet_Name As Integer
        Public Jisshi As Integer
        Public Kinyu_Kan As Integer
        Public Houkoku As Integer
        Public Chousa As Integer
        Public Kaishi As Integer
        Public Syuryo As Integer
    End Structure

    ''' <summary>
    ''' Limits for the product-overview table. The Integer members are text lengths; the Double
    ''' members are the lower and upper bounds of the weight columns' data types.
    ''' </summary>
    Public Structure Gaiyo_Len_Table
        Public Sakusei_J As Integer
        Public Bunrui_J As Integer
        Public Katashiki_J As Integer
        Public Sakusei_E As Integer
        Public Bunrui_E As Integer
        Public Katashiki_E As Integer
        Public Tani As Integer
        Public Tani_E As Integer
        Public PSC As Integer

        Public Seihin_Kg_Max As Double
        Public Seihin_Kg_Min As Double
        Public Housou_Kg_Max As Double
        Public Housou_Kg_Min As Double
        Public Zentai_Kg_Max As Double
        Public Zentai_Kg_Min As Double
    End Structure

    ''' <summary>
    ''' Lengths for the commentary columns. Length_Get sets each one it finds to a fixed 4096 rather
    ''' than to the schema size.
    ''' </summary>
    Public Structure Kaisetsu_Len_Table
        Public Kaisetsu1_J As Integer
        Public Kaisetsu1_E As Integer
        Public Kaisetsu2_J As Integer
        Public Kaisetsu2_E As Integer
        Public Kaisetsu3_J As Integer
        Public Kaisetsu3_E As Integer
        Public Kaisetsu4_J As Integer
        Public Kaisetsu4_E As Integer
        Public Kaisetsu5_J As Integer
        Public Kaisetsu5_E As Integer
        Public Kaisetsu6_J As Integer
        Public Kaisetsu6_E As Integer
        Public Kaisetsu7_J As Integer
        Public Kaisetsu7_E As Integer
        Public KaisetsuPEIDS_J As Integer
        Public KaisetsuPEIDS_E As Integer
    End Structure

    ''' <summary>
    ''' Site-sheet data limits, gathered from three tables: the same-site values, the site
    ''' consumables and the product-name master.
    ''' </summary>
    Public Structure SiteData_Len_Table
        Public Seihin_Name As Integer
        Public Shitsuryo_Max As Double
        Public Shitsuryo_Min As Double
        ''' <summary>
        ''' Declared Short, so with Option Strict Off the Integer DefinedSize assigned in Length_Get
        ''' is narrowed, and a size above 32767 raises an overflow.
        ''' </summary>
        Public Haibun As Short
        Public ryo_Max As Double
        Public ryo_Min As Double
        Public Tsuki_Max As Double
        Public Tsuki_Min As Double
        Public Dai_Max As Double
        Public Dai_Min As Double
        Public Hosoku As Integer
        Public Bikou As Integer

    End Structure

    ''' <summary>
    ''' Pairs the common header lengths with the data limits of one sheet kind; the product and
    ''' stage sheets use the same layout.
    ''' </summary>
    Public Structure Site_Len_Table
        Public Title As Common_Len_Table
        Public Data As SiteData_Len_Table
    End Structure

    ''' <summary>
    ''' Product-sheet data limits, collected from the component, weight and data-sheet item tables.
    ''' The first three members are Short and carry the same 32767 ceiling as Haibun.
    ''' </summary>
    Public Structure SeihinData_Len_Table
        Public Unit As Short
        Public Buhin_Name As Short
        Public Zaishitsu As Short
        Public Shitsuryo_Max As Double
        Public Shitsuryo_Min As Double
        Public Seihin_DS_J As Integer
        Public Seihin_DS_E As Integer
        Public Juryo_Max As Double
        Public Juryo_Min As Double
    End Structure

    Public Structure Seihin_Len_Table
        Public Title As Common_Len_Table
        Public Data As SeihinData_Len_Table
    End Structure


    ''' <summary>
    ''' Logistics-data limits. The matching stage header lengths are read from two different tables.
    ''' </summary>
    Public Structure StageData_Len_Table
        Public DaiKoumoku As Integer
        Public ChuKoumoku As Integer
        Public ryo_Max As Double
        Public ryo_Min As Double
        Public Kobetsu As Integer

    End Structure

    Public Structure Stage_Len_Table
        Public Title As Common_Len_Table
        Public Data As StageData_Len_Table
    End Structure

    ''' <summary>
    ''' Filled by Length_Get and read by other code; until it runs, every member is zero. Length_Get
    ''' never writes G_Common_Len.
    ''' </summary>
    Public G_Gaiyo_Len As Gaiyo_Len_Table
    Public G_Kaisetsu_Len As Kaisetsu_Len_Table
    Public G_Common_Len As Common_Len_Table
    Public G_Seihin_Len As Seihin_Len_Table
    Public G_Site_Len As Site_Len_Table
    Public G_Stage_Len As Stage_Len_Table

    ''' <summary>
    ''' Opens a catalog on the shared connection, then for each table in turn loops over its columns
    ''' and routes matching names into the G_ fields through Select Case. Columns with other names
    ''' are ignored, and a member whose column is absent keeps its earlier value. Each column writes
    ''' a distinct member, so the order of the tables does not change the result.
    ''' </summary>
    Public Function Length_Get() As Integer

        Dim cat As New Catalog
        Dim ta As Table
        Dim col As Column
        ' ret is never changed, so the function always returns 0 and carries no status; errors
        ' surface as exceptions instead.
        Dim ret As Integer = 0
        ' Set the ActiveConnection property of the
        ' Catalog object.
        cat.ActiveConnection = EcoMDB.Conect


        ' The Tables collection is indexed by name. A name that is absent from the database raises
        ' an error, which ends the method and leaves every later table unread.
        ta = cat.Tables("TT_製品概要")
        For Each col In ta.Columns
            Select Case col.Name
                Case "作成事業者名日本語"
                    G_Gaiyo_Len.Sakusei_J = col.DefinedSize
                Case "作成事業者名英語"
                    G_Gaiyo_Len.Sakusei_E = col.DefinedSize
                Case "製品分類名日本語"
                    G_Gaiyo_Len.Bunrui_J = col.DefinedSize
                Case "製品分類名英語"
                    G_Gaiyo_Len.Bunrui_E = col.DefinedSize
                Case "製品形式日本語"
                    ' Fixed at 200 whatever the column's DefinedSize, unlike the other text
                    ' columns in this table.
                    G_Gaiyo_Len.Katashiki_J = 200
                Case "製品形式英語"
                    G_Gaiyo_Len.Katashiki_E = col.DefinedSize
                Case "製品単位"
                    G_Gaiyo_Len.Tani = col.DefinedSize
                Case "製品単位英語"
                    G_Gaiyo_Len.Tani_E = col.DefinedSize
                Case "該当PSCNo"
                    G_Gaiyo_Len.PSC = col.DefinedSize

                ' Numeric columns get a range rather than a length: the column's ADO type is
                ' mapped to its lower and upper bound. For example, an adSmallInt column yields
                ' Min -32768 and Max 32767.
                Case "製品kg"
                    G_Gaiyo_Len.Seihin_Kg_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Gaiyo_Len.Seihin_Kg_Max = DB_Type_MaxMin_Get(col.Type, 1)
                Case "包装他kg"
                    G_Gaiyo_Len.Housou_Kg_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Gaiyo_Len.Housou_Kg_Max = DB_Type_MaxMin_Get(col.Type, 1)
                Case "全体kg"
                    G_Gaiyo_Len.Zentai_Kg_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Gaiyo_Len.Zentai_Kg_Max = DB_Type_MaxMin_Get(col.Type, 1)
                ' The commentary columns sit in the same overview table, but their lengths go to
                ' G_Kaisetsu_Len, each fixed at 4096.
                Case "解説1日本語"
                    G_Kaisetsu_Len.Kaisetsu1_J = 4096
                Case "解説1英語"
                    G_Kaisetsu_Len.Kaisetsu1_E = 4096
                Case "解説2日本語"
                    G_Kaisetsu_Len.Kaisetsu2_J = 4096
                Case "解説2英語"
                    G_Kaisetsu_Len.Kaisetsu2_E = 4096
                Case "解説3日本語"
                    G_Kaisetsu_Len.Kaisetsu3_J = 4096
                Case "解説3英語"
                    G_Kaisetsu_Len.Kaisetsu3_E = 4096
                Case "解説4日本語"
                    G_Kaisetsu_Len.Kaisetsu4_J = 4096
                Case "解説4英語"
                    G_Kaisetsu_Len.Kaisetsu4_E = 4096
                Case "解説5日本語"
                    G_Kaisetsu_Len.Kaisetsu5_J = 4096
                Case "解説5英語"
                    G_Kaisetsu_Len.Kaisetsu5_E = 4096
                Case "解説6日本語"
                    G_Kaisetsu_Len.Kaisetsu6_J = 4096
                Case "解説6英語"
                    G_Kaisetsu_Len.Kaisetsu6_E = 4096
                Case "解説PEIDS日本語"
                    G_Kaisetsu_Len.KaisetsuPEIDS_J = 4096
                Case "解説PEIDS英語"
                    G_Kaisetsu_Len.KaisetsuPEIDS_E = 4096
            End Select
        Next
        ta = Nothing

        ' Product-sheet header: the text columns take their DefinedSize, while the completion date
        ' and the start and end months are fixed at 10 regardless of column type.
        ta = cat.Tables("TT_製品用シート")
        For Each col In ta.Columns
            Select Case col.Name
                Case "製品用シート名称"
                    G_Seihin_Len.Title.Sheet_Name = col.DefinedSize
                Case "実施者名"
                    G_Seihin_Len.Title.Jisshi = col.DefinedSize
                Case "記入完了日"
                    G_Seihin_Len.Title.Kinyu_Kan = 10
                    G_Seihin_Len.Title.Kinyu_Kan = 10
                Case "報告場所名"
                    G_Seihin_Len.Title.Houkoku = col.DefinedSize
                Case "調査期間"
                    G_Seihin_Len.Title.Chousa = col.DefinedSize
                Case "開始月"
                    G_Seihin_Len.Title.Kaishi = 10
                Case "終了月"
                    G_Seihin_Len.Title.Syuryo = 10
            End Select
        Next
        ta = Nothing

        ' The component columns supply the product data lengths; 質量 is numeric and gets its type's
        ' range.
        ta = cat.Tables("TT_製品用シート_構成部品")
        For Each col In ta.Columns
            Select Case col.Name
                Case "ユニット名称"
                    G_Seihin_Len.Data.Unit = col.DefinedSize
                Case "部品名称"
                    G_Seihin_Len.Data.Buhin_Name = col.DefinedSize
                Case "材質"
                    G_Seihin_Len.Data.Zaishitsu = col.DefinedSize
                Case "質量"
                    G_Seihin_Len.Data.Shitsuryo_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Seihin_Len.Data.Shitsuryo_Max = DB_Type_MaxMin_Get(col.Type, 1)
            End Select
        Next
        ta = Nothing

        ' The weight bounds come from a separate table but land in the same G_Seihin_Len.Data.
        ta = cat.Tables("TT_製品用シート_重量")
        For Each col In ta.Columns
            Select Case col.Name
                Case "重量"
                    G_Seihin_Len.Data.Juryo_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Seihin_Len.Data.Juryo_Max = DB_Type_MaxMin_Get(col.Type, 1)
            End Select
        Next
        ta = Nothing

        ta = cat.Tables("TT_製品用シート_製品DS項目")
        For Each col In ta.Columns
            Select Case col.Name
                Case "製品DS項目日本語"
                    G_Seihin_Len.Data.Seihin_DS_J = col.DefinedSize
                Case "製品DS項目英語"
                    G_Seihin_Len.Data.Seihin_DS_E = col.DefinedSize
            End Select
        Next
        ta = Nothing

        ' Site-sheet header, filled the same way as the product header, with the same fixed 10 for
        ' the date and month fields.
        ta = cat.Tables("TT_サイト用シート")
        For Each col In ta.Columns
            Select Case col.Name
                Case "サイト用シート名称"
                    G_Site_Len.Title.Sheet_Name = col.DefinedSize
                Case "実施者名"
                    G_Site_Len.Title.Jisshi = col.DefinedSize
                Case "記入完了日"
                    G_Site_Len.Title.Kinyu_Kan = 10
                Case "報告場所名"
                    G_Site_Len.Title.Houkoku = col.DefinedSize
                Case "調査期間"
                    G_Site_Len.Title.Chousa = col.DefinedSize
                Case "開始月"
                    G_Site_Len.Title.Kaishi = 10
                Case "終了月"
                    G_Site_Len.Title.Syuryo = 10
            End Select
        Next
        ta = Nothing

        ' Only the 値 column is used; its type range is stored as the Shitsuryo bounds of the site
        ' data.
        ta = cat.Tables("TT_サイト用シート_同一サイト")
        For Each col In ta.Columns
            Select Case col.Name
                Case "値"
                    G_Site_Len.Data.Shitsuryo_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Site_Len.Data.Shitsuryo_Max = DB_Type_MaxMin_Get(col.Type, 1)
            End Select
        Next
        ta = Nothing


        ' 量, 期間月 and 台 are numeric and get type ranges. 補足説明 is fixed at 4096, and the length of
        ' 配分方法 is stored in the Bikou member.
        ta = cat.Tables("TT_サイト用シート_サイト消耗品")
        For Each col In ta.Columns
            Select Case col.Name
                Case "量"
                    G_Site_Len.Data.ryo_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Site_Len.Data.ryo_Max = DB_Type_MaxMin_Get(col.Type, 1)
                Case "期間月"
                    G_Site_Len.Data.Tsuki_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Site_Len.Data.Tsuki_Max = DB_Type_MaxMin_Get(col.Type, 1)
                Case "台"
                    G_Site_Len.Data.Dai_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Site_Len.Data.Dai_Max = DB_Type_MaxMin_Get(col.Type, 1)
                Case "補足説明"
                    G_Site_Len.Data.Hosoku = 4096
                Case "配分方法"
                    G_Site_Len.Data.Bikou = col.DefinedSize
            End Select
        Next
        ta = Nothing

        ' Master table of product names; the length of 配分根拠 goes into the Short Haibun member.
        ta = cat.Tables("TM_サイト用シート_製品名")
        For Each col In ta.Columns
            Select Case col.Name
                Case "製品名"
                    G_Site_Len.Data.Seihin_Name = col.DefinedSize
                Case "配分根拠"
                    G_Site_Len.Data.Haibun = col.DefinedSize
            End Select
        Next
        ta = Nothing

        ' Stage header except for its sheet name, which is read from the logistics sheet table
        ' next.
        ta = cat.Tables("TT_ステージ用内訳概要")
        For Each col In ta.Columns
            Select Case col.Name
                Case "実施者名"
                    G_Stage_Len.Title.Jisshi = col.DefinedSize
                Case "記入完了日"
                    G_Stage_Len.Title.Kinyu_Kan = 10
                Case "報告場所名"
                    G_Stage_Len.Title.Houkoku = col.DefinedSize
                Case "調査期間"
                    G_Stage_Len.Title.Chousa = col.DefinedSize
                Case "開始月"
                    G_Stage_Len.Title.Kaishi = 10
                Case "終了月"
                    G_Stage_Len.Title.Syuryo = 10
            End Select
        Next
        ta = Nothing

        ta = cat.Tables("TT_物流シート")
        For Each col In ta.Columns
            Select Case col.Name
                Case "物流シート名称"
                    G_Stage_Len.Title.Sheet_Name = col.DefinedSize
            End Select
        Next
        ta = Nothing

        ' 量 here writes G_Stage_Len, not G_Site_Len, even though the column name matches the one
        ' in the consumables table. 個別説明 is fixed at 1024.
        ta = cat.Tables("TT_物流シート_物流データ")
        For Each col In ta.Columns
            Select Case col.Name
                Case "大項目"
                    G_Stage_Len.Data.DaiKoumoku = col.DefinedSize
                Case "中項目"
                    G_Stage_Len.Data.ChuKoumoku = col.DefinedSize
                Case "量"
                    G_Stage_Len.Data.ryo_Min = DB_Type_MaxMin_Get(col.Type, 0)
                    G_Stage_Len.Data.ryo_Max = DB_Type_MaxMin_Get(col.Type, 1)
                Case "個別説明"
                    G_Stage_Len.Data.Kobetsu = 1024
            End Select
        Next
        ta = Nothing

        Return ret
    End Function


    ''' <summary>
    ''' Maps an ADO data type to a value bound: FLG 0 asks for the minimum, and any other value asks
    ''' for the maximum. Data_Type is an Object compared by numeric value with ADODB enum members,
    ''' which Option Strict Off allows; ADOX column types use the same numbers. FLG is ByRef but
    ''' never modified, so the literals passed by Length_Get are unaffected.
    ''' </summary>
    Public Function DB_Type_MaxMin_Get(ByVal Data_Type As Object, ByRef FLG As Short) As Double 'FLG=0:Min Not0:MAX
        If FLG = 0 Then
            Select Case Data_Type
                ' Byte, Double, SmallInt and Integer are the only types mapped. For example,
                ' adInteger gives -2147483648 here and 2147483647 in the Max branch.
                Case ADODB.DataTypeEnum.adUnsignedTinyInt   'Byte
                    Return 0
                Case ADODB.DataTypeEnum.adDouble    'DOUBLE
                    Return -4.94065645841247E-324
                Case ADODB.DataTypeEnum.adSmallInt  'INTEGER
                    Return -32768
                Case ADODB.DataTypeEnum.adInteger  'Long
                    Return -2147483648
                ' Any other type, such as a text or currency column, returns 0 for both bounds, so
                ' Min and Max come out equal.
                Case Else
                    Return 0   '該当なし
            End Select
        Else
            ' The Max branch mirrors the Min branch case for case, returning the upper bound of
            ' the same four types.
            Select Case Data_Type
                Case ADODB.DataTypeEnum.adUnsignedTinyInt   'Byte
                    Return 255
                Case ADODB.DataTypeEnum.adDouble    'DOUBLE
                    Return 1.79769313486231E+308
                Case ADODB.DataTypeEnum.adSmallInt  'INTEGER
                    Return 32767
                Case ADODB.DataTypeEnum.adInteger  'Long
                    Return 2147483647
                Case Else
                    Return 0   '該当なし
            End Select
        End If
    End Function
End Class
