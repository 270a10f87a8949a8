' Builds the work tables behind the label data in a fixed order, one group per sheet: product,
' site, stage, LCI, LCIA and product data sheet. Each group function calls Create methods on
' helper table objects one after another. Before each call it runs 処理経過表示更新, which advances the
' shared WaitDialog and lets it repaint. Within most groups the numbered detail tables are built
' before the group's summary table (T201, T301, T510, T610), which is always created last.
Imports C1.Win.C1FlexGrid
Imports ADODB

Partial Public Class C06_ラベル作成用データ計算

    Dim seihin_1 As String


    Private Table計算 As New C06_Table計算
    Private 計算Table_0 As New C06_ラベル作成用データ計算_Table0
    Private 計算Table_1 As New C06_ラベル作成用データ計算_Table1
    Private 計算Table_2 As New C06_ラベル作成用データ計算_Table2
    Private 計算Table_3 As New C06_ラベル作成用データ計算_Table3
    Private 計算Table_4 As New C06_ラベル作成用データ計算_Table4
    Private 計算Table_5 As New C06_ラベル作成用データ計算_Table5
    Private 計算Table_6 As New C06_ラベル作成用データ計算_Table6
    Private 計算Table_7 As New C06_ラベル作成用データ計算_Table7
    Private 計算Table_8 As New C06_ラベル作成用データ計算_Table8
    ''' <summary>
    ''' Every step below shares this dialog through 処理経過表示更新, so the bar advances by one for each
    ''' table step that runs.
    ''' </summary>
    Public Prog As New WaitDialog

    Dim C06_KMST As New C06_計算マスタデータ管理

    Dim Keijou_NO_Zairyo As Short
    Dim Keijou_NO_Seihin As Short
    Dim Keijou_NO_Butsuryu As Short
    Dim Keijou_NO_Haiki As Short
    Dim Keijou_NO_Recycle As Short

    Dim Syouhi_NO As Short
    Dim Haisyutsu_NO As Short

    Dim Syori_NO As Short
    Dim Jouken_NO As Short
    Dim Koujo_NO As Short

    Dim T730_Seq_NO As Short

#Region "物流用テーブル作成"

    ''' <summary>
    ''' Adds exactly one to ProgressValue and shows msg with 中... appended. DoEvents lets the dialog
    ''' repaint while the table builds run on the same thread. It always returns 0. For example,
    ''' 製品用テーブル作成 calls it seven times, which moves ProgressValue from n to n+7.
    ''' </summary>
    Public Function 処理経過表示更新(ByRef msg As String) As Integer

        Prog.ProgressValue = Prog.ProgressValue + 1

        Prog.SubMsg = msg & "中..."
        System.Windows.Forms.Application.DoEvents()

        Return 0


    End Function

    ''' <summary>
    ''' Builds T101 first, then the detail tables T202 to T206, and T201 last. There is no Return
    ''' statement, so the function returns the Integer default of 0, as the other group functions
    ''' here do.
    ''' </summary>
    Private Function 製品用テーブル作成() As Integer

        処理経過表示更新("T101_製品概要テーブル作成")
        Call 計算Table_1.T101_Table_Create()
        処理経過表示更新("T202_製品用シート_構成部品テーブル作成")
        Call 計算Table_2.T202_Table_Create()
        処理経過表示更新("T203_製品用シート_製品DS項目テーブル作成")
        Call 計算Table_2.T203_Table_Create()
        処理経過表示更新("T204_製品用シート_重量テーブル作成")
        Call 計算Table_2.T204_Table_Create()
        処理経過表示更新("T205_製品用シート_加工項目テーブル作成")
        Call 計算Table_2.T205_Table_Create()
        処理経過表示更新("T206_製品用シート_組立項目テーブル作成")
        Call 計算Table_2.T206_Table_Create()
        処理経過表示更新("T201_製品用シートテーブル作成")
        Call 計算Table_2.T201_Table_Create()
    End Function

    ''' <summary>
    ''' One combined step creates T302, T303 and T304, followed by T305 and T306, with T301 last.
    ''' That makes four progress steps in all.
    ''' </summary>
    Private Function サイト用テーブル作成() As Integer
        処理経過表示更新("T302_サイト用シート_製品名テーブル、T303_サイト用シート_配分項目テーブルT304_サイト用シート_同一サイト作成")
        Call 計算Table_3.T302_3_4_Table_Create()

        処理経過表示更新("T305_サイト用シート_サイト消耗品テーブル作成")
        Call 計算Table_3.T305_Table_Create()
        処理経過表示更新("T306_サイト用シート_サイト排出物テーブル作成")
        Call 計算Table_3.T306_Table_Create()
        処理経過表示更新("T301_サイト用シートテーブル作成")
        Call 計算Table_3.T301_Table_Create()
    End Function

    ''' <summary>
    ''' T400 comes first. Each information table (T411, T421, T431, T441) is then created before its
    ''' matching record table (T410, T420, T430, T440). That makes nine progress steps.
    ''' </summary>
    Private Function ステージ用テーブル作成() As Integer
        処理経過表示更新("T400_ステージ用_内訳概要テーブル作成")
        Call 計算Table_4.T400_Table_Create()
        処理経過表示更新("T411_ステージ用_物流情報テーブル作成")
        Call 計算Table_4.T411_Table_Create()
        処理経過表示更新("T410_ステージ用_物流レコード情報テーブル作成")
        Call 計算Table_4.T410_Table_Create()
        処理経過表示更新("T421_ステージ用_使用情報テーブル作成")
        Call 計算Table_4.T421_Table_Create()
        処理経過表示更新("T420_ステージ用_使用レコード情報テーブル作成")
        Call 計算Table_4.T420_Table_Create()
        処理経過表示更新("T431_ステージ用_廃棄情報テーブル作成")
        Call 計算Table_4.T431_Table_Create()
        処理経過表示更新("T430_ステージ用_廃棄レコード情報テーブル作成")
        Call 計算Table_4.T430_Table_Create()
        処理経過表示更新("T441_ステージ用_リサイクル情報テーブル作成")
        Call 計算Table_4.T441_Table_Create()
        処理経過表示更新("T430_ステージ用_廃棄レコード情報テーブル作成")
        Call 計算Table_4.T440_Table_Create()
    End Function

    ''' <summary>
    ''' The version table T010 and the inventory-item table T021 come from Table_0 and are built
    ''' before the five T5X steps and T510.
    ''' </summary>
    Private Function LCI計算書シート作成() As Integer

        処理経過表示更新("T010_原単位特性係数バージョン情報テーブル作成")
        Call 計算Table_0.T010_Table_Create()
        処理経過表示更新("T021_インベントリ項目テーブル作成")
        Call 計算Table_0.T021_Table_Create()

        処理経過表示更新("T5X1 LCI計算書用データ作成")
        Call 計算Table_5.T5X1_Table_Create()
        処理経過表示更新("T5X2 LCI計算書用データ作成")
        Call 計算Table_5.T5X2_Table_Create()
        処理経過表示更新("T5X3 LCI計算書用データ作成")
        Call 計算Table_5.T5X3_Table_Create()
        処理経過表示更新("T5X4 LCI計算書用データ作成")
        Call 計算Table_5.T5X4_Table_Create()
        処理経過表示更新("T5X5 LCI計算書用データ作成")
        Call 計算Table_5.T5X5_Table_Create()
        処理経過表示更新("T510_LCI_レコード情報テーブル作成")
        Call 計算Table_5.T510_Table_Create()
    End Function

    ''' <summary>
    ''' The characterisation item and coefficient tables T031 and T032 come first, then T621 to T625
    ''' and T631 to T635, with T610 last. That makes twelve progress steps.
    ''' </summary>
    Private Function LCIA計算書シート作成() As Integer
        処理経過表示更新("T031_特性化係数項目テーブル作成")
        Call 計算Table_0.T031_Table_Create()
        処理経過表示更新("T032_特性化係数テーブル作成")
        Call 計算Table_0.T032_Table_Create()
        処理経過表示更新("T621_LCIA_LCI結果1テーブル作成")
        Call 計算Table_6.T621_Table_Create()
        処理経過表示更新("T622_LCIA_LCI結果2テーブル作成")
        Call 計算Table_6.T622_Table_Create()
        処理経過表示更新("T623_LCIA_LCI結果3テーブル作成")
        Call 計算Table_6.T623_Table_Create()
        処理経過表示更新("T624_LCIA_LCI結果4テーブル作成")
        Call 計算Table_6.T624_Table_Create()
        処理経過表示更新("T625_LCIA_LCI結果5テーブル作成")
        Call 計算Table_6.T625_Table_Create()


        処理経過表示更新("T631_LCIA_LCI結果1テーブル作成")
        Call 計算Table_6.T631_Table_Create()
        処理経過表示更新("T632_LCIA_LCI結果2テーブル作成")
        Call 計算Table_6.T632_Table_Create()
        処理経過表示更新("T633_LCIA_LCI結果3テーブル作成")
        Call 計算Table_6.T633_Table_Create()
        処理経過表示更新("T634_LCIA_LCI結果4テーブル作成")
        Call 計算Table_6.T634_Table_Create()
        処理経過表示更新("T635_LCIA_LCI結果5テーブル作成")
        Call 計算Table_6.T635_Table_Create()
        処理経過表示更新("T610_LCIA_レコード情報テーブル作成")
        Call 計算Table_6.T610_Table_Create()

    End Function

    ''' <summary>
    ''' Three steps on Table_7, in this order: material T710, processing T711 and assembly T712.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成() As Integer
        処理経過表示更新("T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成")
        Call 計算Table_7.T710_Table_Create()
        処理経過表示更新("T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工テーブル作成")
        Call 計算Table_7.T711_Table_Create()
        処理経過表示更新("T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立テーブル作成")
        Call 計算Table_7.T712_Table_Create()
    End Function

#End Region

End Class
