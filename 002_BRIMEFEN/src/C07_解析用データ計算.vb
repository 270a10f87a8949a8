' Runs a fixed sequence of table-building calls for one analysis run, grouped by sheet: product,
' site, stage, LCI calculation, LCIA calculation, and product data sheet tables. Each group method
' names a step, reports it to the shared WaitDialog through 処理経過表示更新, then calls the matching
' Create method on one of the 計算Table_N instances. The calls inside each group run in a fixed
' order, and every group returns 0. No step checks a result or catches an error, so an exception
' from any Create call stops the rest of that group and propagates to the caller. The calculation
' master object is shared with the LCI group.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Partial Public Class C07_解析用データ計算
    ''' <summary>
    ''' Public, so callers can read or fill the analysis items held by this instance.
    ''' </summary>
    Public Product_Data As New C07_解析項目

    Private Table計算 As New C07_Table計算

    Private 計算Table_0 As New C07_解析用データ計算_Table0
    Private 計算Table_1 As New C07_解析用データ計算_Table1
    Private 計算Table_2 As New C07_解析用データ計算_Table2
    Private 計算Table_3 As New C07_解析用データ計算_Table3
    Private 計算Table_4 As New C07_解析用データ計算_Table4
    Private 計算Table_5 As New C07_解析用データ計算_Table5
    Private 計算Table_6 As New C07_解析用データ計算_Table6
    Private 計算Table_7 As New C07_解析用データ計算_Table7
    Private 計算Table_8 As New C07_解析用データ計算_Table8
    ''' <summary>
    ''' Public progress dialog; every step message and progress increment in this class goes through
    ''' it.
    ''' </summary>
    Public Prog As New WaitDialog

    ''' <summary>
    ''' Handed to 計算Table_5 in LCI計算書シート作成 before any T5X table is built.
    ''' </summary>
    Private C07_KMST As New C07_計算マスタデータ管理

    Private Keijou_NO_Zairyo As Int16
    Private Keijou_NO_Seihin As Int16
    Private Keijou_NO_Butsuryu As Int16
    Private Keijou_NO_Shiyou As Int16
    Private Keijou_NO_Haiki As Int16
    Private Keijou_NO_Recycle As Int16
    Private Syouhi_NO As Int16
    Private Haisyutsu_NO As Int16

    Private Syori_NO As Int16
    Private Jouken_NO As Int16
    Private Koujo_NO As Int16
    Private T730_Seq_NO As Int16

#Region "基本処理"
    ''' <summary>
    ''' Late-bound under Option Strict Off, so the argument only needs a Value member, such as an
    ''' ADODB field. A database null becomes the string "0" and anything else becomes its trimmed
    ''' text, so " 12 " yields "12" and a null yields "0".
    ''' </summary>
    Function fnNVL(ByVal aobjValue) As String
        '***********************************************************************
        ' * ID       :　fnNVL
        ' * FUNCTION :  空白対応
        ' * ARGUMENT :     aobjValue       Value
        ' * RETURNS  :     fnNVL           String
        ' * MEMO     :
        ' ***********************************************************************
        fnNVL = String.Empty
        ' The null test has to come before CStr, because converting DBNull to a string throws.
        If IsDBNull(aobjValue.Value) Then
            fnNVL = "0"
        Else
            fnNVL = CStr(aobjValue.Value).Trim
        End If

    End Function
    ''' <summary>
    ''' Advances the dialog by exactly one per call, so each step added to a group moves the bar one
    ''' more notch. The message gets "中..." appended, so "T101_製品概要テーブル作成" is shown as
    ''' "T101_製品概要テーブル作成中...". It always returns 0, and msg is only read despite being ByRef.
    ''' </summary>
    Function 処理経過表示更新(ByRef msg As String) As Int32

        Prog.ProgressValue = Prog.ProgressValue + 1
        Prog.SubMsg = msg + "中..."
        ' Pumps the message queue so the dialog can repaint between steps that run on the calling
        ' thread.
        System.Windows.Forms.Application.DoEvents()

        Return 0
    End Function

#End Region
#Region "  解析用_製品   計算 "

    ''' <summary>
    ''' Builds T101 from 計算Table_1 first, then T202 through T206 from 計算Table_2, and T201 last.
    ''' </summary>
    Private Function 製品用テーブル作成() As Int32
        Dim Temp_Msg As String

        '------------------------------
        Temp_Msg = "T101_製品概要テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_1.T101_Table_Create()
        '------------------------------
        Temp_Msg = "T202_製品用シート_構成部品テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_2.T202_Table_Create()
        '------------------------------
        Temp_Msg = "T203_製品用シート_製品DS項目テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_2.T203_Table_Create()
        '------------------------------
        Temp_Msg = "T204_製品用シート_重量テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_2.T204_Table_Create()
        '------------------------------
        Temp_Msg = "T205_製品用シート_加工項目テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_2.T205_Table_Create()
        '------------------------------
        Temp_Msg = "T206_製品用シート_組立項目テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_2.T206_Table_Create()
        '------------------------------
        Temp_Msg = "T201_製品用シートテーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_2.T201_Table_Create()


        '------------------------------
        Return (0)
    End Function

    ''' <summary>
    ''' The first progress step covers a single call that builds T302, T303 and T304 together, so
    ''' its message names all three. T305 and T306 follow, and T301 is built last.
    ''' </summary>
    Private Function サイト用テーブル作成() As Int32
        Dim Temp_Msg As String


        '------------------------------
        Temp_Msg = "T302_サイト用シート_製品名テーブル、" + _
        "T303_サイト用シート_配分項目テーブル" + _
        "T304_サイト用シート_同一サイト作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_3.T302_3_4_Table_Create()
        '------------------------------
        Temp_Msg = "T305_サイト用シート_サイト消耗品テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_3.T305_Table_Create()
        '------------------------------
        Temp_Msg = "T306_サイト用シート_サイト排出物テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_3.T306_Table_Create()
        '------------------------------
        Temp_Msg = "T301_サイト用シートテーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_3.T301_Table_Create()

        '------------------------------
        Return (0)
    End Function

    ''' <summary>
    ''' Builds T400 first, then one pair of calls for each stage (物流, 使用, 廃棄, リサイクル). Within each
    ''' pair the 4x1 table is created before the 4x0 table, for nine progress steps in all.
    ''' </summary>
    Private Function ステージ用テーブル作成() As Int32
        Dim Temp_Msg As String

        '------------------------------
        Temp_Msg = "T400_ステージ用_内訳概要テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_4.T400_Table_Create()
        '------------------------------
        Temp_Msg = "T411_ステージ用_物流情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_4.T411_Table_Create()
        '------------------------------
        Temp_Msg = "T410_ステージ用_物流レコード情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_4.T410_Table_Create()


        '------------------------------
        Temp_Msg = "T421_ステージ用_使用情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_4.T421_Table_Create()
        '------------------------------
        Temp_Msg = "T420_ステージ用_使用レコード情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_4.T420_Table_Create()

        '------------------------------
        Temp_Msg = "T431_ステージ用_廃棄情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_4.T431_Table_Create()
        '------------------------------
        Temp_Msg = "T430_ステージ用_廃棄レコード情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_4.T430_Table_Create()

        '------------------------------
        Temp_Msg = "T441_ステージ用_リサイクル情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_4.T441_Table_Create()
        '------------------------------
        Temp_Msg = "T430_ステージ用_廃棄レコード情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_4.T440_Table_Create()

        Return (0)
    End Function

    ''' <summary>
    ''' T010 and T021 come from 計算Table_0 before any 計算Table_5 step. T510 is built only after all
    ''' five T5X steps.
    ''' </summary>
    Private Function LCI計算書シート作成() As Int32
        Dim Temp_Msg As String

        '------------------------------
        Temp_Msg = "T010_原単位特性係数バージョン情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_0.T010_Table_Create()

        '------------------------------
        Temp_Msg = "T021_インベントリ項目テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_0.T021_Table_Create()

        '------------------------------
        Temp_Msg = "T5X1 LCI計算書用データ作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_5.T510_計算マスタ_Set(C07_KMST)
        計算Table_5.T5X1_Table_Create()
        '------------------------------
        Temp_Msg = "T5X2 LCI計算書用データ作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_5.T5X2_Table_Create()
        Temp_Msg = "T5X3 LCI計算書用データ作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_5.T5X3_Table_Create()
        Temp_Msg = "T5X4 LCI計算書用データ作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_5.T5X4_Table_Create()
        Temp_Msg = "T5X5 LCI計算書用データ作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_5.T5X5_Table_Create()

        Temp_Msg = "T510_LCI_レコード情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_5.T510_Table_Create()

        Return (0)
    End Function

    ''' <summary>
    ''' Follows the same shape as the LCI group: T031 and T032 from 計算Table_0, then the T621 to T625
    ''' and T631 to T635 series from 計算Table_6, and T610 last. That makes thirteen progress steps.
    ''' </summary>
    Private Function LCIA計算書シート作成() As Int32
        Dim Temp_Msg As String

        '------------------------------
        Temp_Msg = "T031_特性化係数項目テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_0.T031_Table_Create()

        '------------------------------
        Temp_Msg = "T032_特性化係数テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_0.T032_Table_Create()

        '------------------------------
        Temp_Msg = "T621_LCIA_LCI結果1テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T621_Table_Create()
        Temp_Msg = "T622_LCIA_LCI結果2テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T622_Table_Create()
        Temp_Msg = "T623_LCIA_LCI結果3テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T623_Table_Create()
        Temp_Msg = "T624_LCIA_LCI結果4テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T624_Table_Create()
        Temp_Msg = "T625_LCIA_LCI結果5テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T625_Table_Create()
        Temp_Msg = "T631_LCIA_LCI結果1テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T631_Table_Create()
        Temp_Msg = "T632_LCIA_LCI結果2テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T632_Table_Create()
        Temp_Msg = "T633_LCIA_LCI結果3テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T633_Table_Create()
        Temp_Msg = "T634_LCIA_LCI結果4テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T634_Table_Create()
        Temp_Msg = "T635_LCIA_LCI結果5テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T635_Table_Create()


        Temp_Msg = "T610_LCIA_レコード情報テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_6.T610_Table_Create()

        Return (0)
    End Function

    ''' <summary>
    ''' Builds the product data sheet tables T710, T711 and T712 from 計算Table_7 in that order, one
    ''' progress step each.
    ''' </summary>
    Private Function 製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成() As Int32
        Dim Temp_Msg As String

        '------------------------------
        Temp_Msg = "T710_製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_7.T710_Table_Create()
        Temp_Msg = "T711_製品ﾃﾞｰﾀｼｰﾄ_製品_加工テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_7.T711_Table_Create()
        Temp_Msg = "T712_製品ﾃﾞｰﾀｼｰﾄ_製品_組立テーブル作成"
        Call 処理経過表示更新(Temp_Msg)
        計算Table_7.T712_Table_Create()


        Return (0)
    End Function
#End Region

End Class
