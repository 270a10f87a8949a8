' Builds the calculation tables behind the recycling data in fixed groups (product, site, stage,
' LCI, LCIA and product data sheet), each group being a Private function that calls the Create
' methods of the helper table objects in a set order. Before each Create call, the group reports
' the step through 処理経過表示更新. That routine adds one to the WaitDialog's progress and pumps the
' message loop, so the dialog keeps updating during the synchronous work. The calculation master
' held in C06_KMST is handed to the Table5 object before the LCI data is built.
Partial Public Class C06_リサイクル用データ計算
    Private seihin_1 As String
    Public Product_Data As New 製品概要画面情報
    Dim Table計算 As New C06_Table計算

    Dim 計算Table_0 As New C06_リサイクル用データ計算_Table0
    Dim 計算Table_1 As New C06_リサイクル用データ計算_Table1
    Dim 計算Table_2 As New C06_リサイクル用データ計算_Table2
    Dim 計算Table_3 As New C06_リサイクル用データ計算_Table3
    Dim 計算Table_4 As New C06_リサイクル用データ計算_Table4
    Dim 計算Table_5 As New C06_リサイクル用データ計算_Table5
    Dim 計算Table_6 As New C06_リサイクル用データ計算_Table6
    Dim 計算Table_7 As New C06_リサイクル用データ計算_Table7
    Dim 計算Table_8 As New C06_リサイクル用データ計算_Table8

    ''' <summary>
    ''' Shared progress dialog; every step of every group adds one to its ProgressValue, so its
    ''' range has to cover the steps run, which are 7, 4, 9, 8, 13 and 3 for the groups shown.
    ''' </summary>
    Public Prog As New WaitDialog
    ''' <summary>
    ''' Calculation master data object, handed to 計算Table_5 in LCI計算書シート作成 before the T5X tables are
    ''' built.
    ''' </summary>
    Dim C06_KMST As New C06_計算マスタデータ管理

    Private Keijou_NO_Butsuryu As Short        '   形状No
    Private Keijou_NO_Shiyou As Short          '   形状No
    Private Keijou_NO_Haiki As Short           '   形状No
    Private Keijou_NO_Recycle As Short          '   形状No
    Private Syouhi_NO As Short              '   消費No
    Private Syori_NO As Short          '   処理No
    Private Jouken_NO As Short          '   条件No
    Private Koujo_NO As Short           '   減量項目No
    Private T730_Seq_NO As Short          '   T730_Seq_NO

#Region " 処理経過表示更新 "
    ''' <summary>
    ''' Adds one to the progress value and shows msg with "中..." appended, for example
    ''' "T101_製品概要テーブル作成中...". It then runs DoEvents so the dialog repaints before the next blocking
    ''' Create call; it always returns 0 and leaves msg unchanged.
    ''' </summary>
    Public Function 処理経過表示更新(ByRef msg As String) As Integer   '処理経過を表示
        Prog.ProgressValue += 1
        Prog.SubMsg = msg & "中..."
        System.Windows.Forms.Application.DoEvents()
        Return 0
    End Function
#End Region

#Region " 製品用テーブル作成 "
    ''' <summary>
    ''' Seven steps; the T201 sheet table is created only after its component, DS item, weight,
    ''' processing and assembly tables.
    ''' </summary>
    Private Function 製品用テーブル作成() As Integer
        処理経過表示更新("T101_製品概要テーブル作成")
        計算Table_1.T101_Table_Create()
        処理経過表示更新("T202_製品用シート_構成部品テーブル作成")
        計算Table_2.T202_Table_Create()
        処理経過表示更新("T203_製品用シート_製品DS項目テーブル作成")
        計算Table_2.T203_Table_Create()
        処理経過表示更新("T204_製品用シート_重量テーブル作成")
        計算Table_2.T204_Table_Create()
        処理経過表示更新("T205_製品用シート_加工項目テーブル作成")
        計算Table_2.T205_Table_Create()
        処理経過表示更新("T206_製品用シート_組立項目テーブル作成")
        計算Table_2.T206_Table_Create()
        処理経過表示更新("T201_製品用シートテーブル作成")
        計算Table_2.T201_Table_Create()

        Return 0
    End Function
#End Region

#Region " サイト用テーブル作成 "
    ''' <summary>
    ''' Four steps; a single call builds T302, T303 and T304 together, and the T301 sheet table
    ''' comes last.
    ''' </summary>
    Private Function サイト用テーブル作成() As Integer
        処理経過表示更新("T302_サイト用シート_製品名テーブル、T303_サイト用シート_配分項目テーブルT304_サイト用シート_同一サイト作成")
        計算Table_3.T302_3_4_Table_Create()
        処理経過表示更新("T305_サイト用シート_サイト消耗品テーブル作成")
        計算Table_3.T305_Table_Create()
        処理経過表示更新("T306_サイト用シート_サイト排出物テーブル作成")
        計算Table_3.T306_Table_Create()
        処理経過表示更新("T301_サイト用シートテーブル作成")
        計算Table_3.T301_Table_Create()

        Return 0
    End Function
#End Region

#Region " ステージ用テーブル作成 "
    ''' <summary>
    ''' Nine steps; after the T400 breakdown summary, each stage's information table (T4x1) is
    ''' created before its record table (T4x0) for logistics, use, disposal and recycling.
    ''' </summary>
    Private Function ステージ用テーブル作成() As Integer
        処理経過表示更新("T400_ステージ用_内訳概要テーブル作成")
        計算Table_4.T400_Table_Create()
        処理経過表示更新("T411_ステージ用_物流情報テーブル作成")
        計算Table_4.T411_Table_Create()
        処理経過表示更新("T410_ステージ用_物流レコード情報テーブル作成")
        計算Table_4.T410_Table_Create()
        処理経過表示更新("T421_ステージ用_使用情報テーブル作成")
        計算Table_4.T421_Table_Create()
        処理経過表示更新("T420_ステージ用_使用レコード情報テーブル作成")
        計算Table_4.T420_Table_Create()
        処理経過表示更新("T431_ステージ用_廃棄情報テーブル作成")
        計算Table_4.T431_Table_Create()
        処理経過表示更新("T430_ステージ用_廃棄レコード情報テーブル作成")
        計算Table_4.T430_Table_Create()
        処理経過表示更新("T441_ステージ用_リサイクル情報テーブル作成")
        計算Table_4.T441_Table_Create()
        処理経過表示更新("T430_ステージ用_廃棄レコード情報テーブル作成")
        計算Table_4.T440_Table_Create()

        Return 0
    End Function
#End Region

#Region " ＬＣＩ計算書シート作成 "
    ''' <summary>
    ''' Eight steps; the version and inventory item tables from 計算Table_0 come first, the master is
    ''' set on 計算Table_5 before T5X1 to T5X5, and the T510 record table is built last.
    ''' </summary>
    Private Function LCI計算書シート作成() As Integer
        処理経過表示更新("T010_原単位特性係数バージョン情報テーブル作成")
        計算Table_0.T010_Table_Create()

        処理経過表示更新("T021_インベントリ項目テーブル作成")
        計算Table_0.T021_Table_Create()

        処理経過表示更新("T5X1 LCI計算書用データ作成")
        計算Table_5.T510_計算マスタ_Set(C06_KMST)
        計算Table_5.T5X1_Table_Create()

        処理経過表示更新("T5X2 LCI計算書用データ作成")
        計算Table_5.T5X2_Table_Create()

        処理経過表示更新("T5X3 LCI計算書用データ作成")
        計算Table_5.T5X3_Table_Create()

        処理経過表示更新("T5X4 LCI計算書用データ作成")
        計算Table_5.T5X4_Table_Create()

        処理経過表示更新("T5X5 LCI計算書用データ作成")
        計算Table_5.T5X5_Table_Create()

        処理経過表示更新("T510_LCI_レコード情報テーブル作成")
        計算Table_5.T510_Table_Create()
        Return 0

    End Function
#End Region

#Region " ＬＣIA計算書シート作成 "
    ''' <summary>
    ''' Thirteen steps; the characterization item and coefficient tables from 計算Table_0 come first,
    ''' then the T621–T625 and T631–T635 result tables, with the T610 record table last.
    ''' </summary>
    Private Function LCIA計算書シート作成() As Integer
        処理経過表示更新("T031_特性化係数項目テーブル作成")
        計算Table_0.T031_Table_Create()

        処理経過表示更新("T032_特性化係数テーブル作成")
        計算Table_0.T032_Table_Create()

        処理経過表示更新("T621_LCIA_LCI結果1テーブル作成")
        計算Table_6.T621_Table_Create()

        処理経過表示更新("T622_LCIA_LCI結果2テーブル作成")
        計算Table_6.T622_Table_Create()

        処理経過表示更新("T623_LCIA_LCI結果3テーブル作成")
        計算Table_6.T623_Table_Create()

        処理経過表示更新("T624_LCIA_LCI結果4テーブル作成")
        計算Table_6.T624_Table_Create()

        処理経過表示更新("T625_LCIA_LCI結果5テーブル作成")
        計算Table_6.T625_Table_Create()


        処理経過表示更新("T631_LCIA_LCI結果1テーブル作成")
        計算Table_6.T631_Table_Create()

        処理経過表示更新("T632_LCIA_LCI結果2テーブル作成")
        計算Table_6.T632_Table_Create()

        処理経過表示更新("T633_LCIA_LCI結果3テーブル作成")
        計算Table_6.T633_Table_Create()

        処理経過表示更新("T634_LCIA_LCI結果4テーブル作成")
        計算Table_6.T634_Table_Create()

        処理経過表示更新("T635_LCIA_LCI結果5テーブル作成")
        計算Table_6.T635_Table_Create()


        処理経過表示更新("T610_LCIA_レコード情報テーブル作成")
        計算Table_6.T610_Table_Create()

        Return 0
    End Function
#End Region

#Region " 製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成 "
    ''' <summary>
    ''' Three steps building the material, processing and assembly tables of the product data sheet.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成() As Integer
        処理経過表示更新("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成")
        計算Table_7.T710_Table_Create()

        処理経過表示更新("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工テーブル作成")
        計算Table_7.T711_Table_Create()

        処理経過表示更新("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立テーブル作成")
        計算Table_7.T712_Table_Create()

        Return 0
    End Function
#End Region

End Class
