' Opens each data-entry, output and maintenance screen as a modal dialog from one menu form, and
' holds the state those screens share while the menu stays open. The product record, four folder
' paths, three import data sets and the licence record sit in public fields; the click handlers
' hand them to the dialog they open, show it, dispose it and read back what the dialog may have
' changed. Activated works out again which buttons are enabled each time the menu regains focus,
' from the product number, the shared master-data flags, the licence status and the restoration
' flag. The window's Close command is removed and Closing is refused until a handler sets
' bBackButtonPushed, so the menu closes only from the end button or after a successful restore or
' licence update.
Option Strict Off
Option Explicit On 

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.runtime.interopservices
Imports System.Windows.Forms

Public Class F01_メニュー
    Inherits System.Windows.Forms.Form

#Region "構造定義"
    ''' <summary>
    ''' Passed to the constructor of every product-related dialog; after the product-select, label
    ''' and data-maintenance dialogs close, its Product_No is copied into F01_TXT_SEIHIN.
    ''' </summary>
    Public Product_Data As New 製品概要画面情報
    ''' <summary>
    ''' Each of the four folder paths starts at Publication.Home_Path, is handed to F16_データ保守 and
    ''' read back after it closes, so the last folder used is kept for as long as this menu lives.
    ''' </summary>
    Public BackUp_Directryname As String = _
            Publication.Home_Path
    Public Restore_Directryname As String = _
           Publication.Home_Path
    Public Import_Directryname As String = _
       Publication.Home_Path
    Public Export_Directryname As String = _
       Publication.Home_Path
    ''' <summary>
    ''' The three import data sets are handed to F17_JEMAI提供データ取込 and replaced with its values after
    ''' it closes, so repeated visits resume from the previous state.
    ''' </summary>
    Public InpData_原単位 As New JEMAI提供データ取込情報
    Public InpData_特性化 As New JEMAI提供データ取込情報
    Public InpData_シート As New JEMAI提供データ取込情報
    Public Licence_Data As New ライセンス更新情報
    ''' <summary>
    ''' Shown only in LBL_END_DAY during Load; if nothing assigns it before then, the label reads 0.
    ''' </summary>
    Public pubendday As Integer

#End Region


#Region "Windowsフォーム デザイナで生成されたコード "

    ''' <summary>
    ''' The end button sets this, and so do the closes after a restore or a licence update (the
    ''' restart); only F01_メニュー_Closing reads it.
    ''' </summary>
    Private bBackButtonPushed As Boolean = False

    ''' <summary>
    ''' Handle is read only after InitializeComponent; reading Handle creates the window handle if
    ''' it does not exist yet, which GetSystemMenu needs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        Dim i As IntPtr

        ' bRevert False returns the window's own system menu for editing rather than resetting it
        ' to the default.
        i = GetSystemMenu(Me.Handle, False)
        ' With MF_BYCOMMAND, the position argument is treated as the command id SC_CLOSE, so the
        ' Close item is removed wherever it sits, which also disables the title-bar close button.
        RemoveMenu(i, SC_CLOSE, MF_BYCOMMAND)
        'InitializeComponent() の呼び出しの後で初期化を追加します。

    End Sub

#End Region
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Win32 command id of the system menu's Close item.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    ''' <summary>
    ''' Flag value telling RemoveMenu that its second argument is a command id, not a zero-based
    ''' position.
    ''' </summary>
    Private Shared MF_BYCOMMAND As Integer = &H0

#Region "制御項目"

    Private Sub F01_メニュー_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception while resetting the shared state is reported as critical, and the message
        ' loop of this thread is then ended.
        Try
            ' 使用期限表示
            LBL_END_DAY.Text = "使用期限：" & pubendday & "日"

            ' 共通で使用する変数をクリア
            Publication.EcoSysInfo.Seihin_Default = ""
            ' Shared Publication.EcoSysInfo values are reset here so that the state left by a
            ' previous menu session does not carry over.
            Publication.EcoSysInfo.Koushin_Flg = False
            '260-小サブタイトル変更 2018/6/25
            '小サブタイトルを改行タイトルへ
            F01_Button_ecoleaf.Text = "JEMAI提供データ取込" & vbCrLf & "サブメニュー"

            ' Clearing the restoration flag lets Activated use its normal enable rules; while it
            ' is True, every product and maintenance button stays disabled.
            Publication.EcoSysInfo.F01_Restoration_Flg = False
            'パラメータ取得－15908 2021/6/17
            Publication.EcoSysInfo.G_Keisan_Seihin_NO = -1

        Catch ex As Exception
            ' エラー出力してシステム終了
            Publication.EMsg.Eco_MsgBox_Cri(ex.ToString)
            Publication.EcoSysInfo.F01_Restoration_Flg = False
            System.Windows.Forms.Application.ExitThread()
        End Try
        'JEMAIデータの入っていない場合に通知 -261(2019/3/13)
        If Publication.EcoMstInfo.G_Gen_Get_Flg = False Or _
        Publication.EcoMstInfo.G_Toku_Get_Flg = False Then
            ' The same two-flag test also disables buttons in F01_メニュー初期化 and Activated; here it
            ' only informs the user.
            Publication.EMsg.Eco_MsgBox_Inf(Me, "原単位、特性化係数情報を「JEMAI提供データ取込」画面から取込を行ってください。")
        End If
    End Sub

    '初期化-261(2019/3/13)
    Public Sub F01_メニュー初期化()
        ' Controls.Add moves each label and group box into the image control, so they are drawn on
        ' top of the picture instead of behind it.
        F01_Image_1.Controls.Add(F01_Label_SubTitle)
        F01_Image_1.Controls.Add(F01_Label_Ver)
        F01_Image_1.Controls.Add(F01_HELP_Label)
        F01_Image_1.Controls.Add(F01_データ入力GroupBox)
        F01_Image_1.Controls.Add(F01_計算出力GroupBox)
        F01_Image_1.Controls.Add(F01_システム保守GroupBox)
        F01_Image_1.Controls.Add(LBL_END_DAY)
        'ステータスバーバージョン表示
        F01_Label_Ver.Text = "Ver " & Publication.Sys_ver.System_Ver_Get("PG") & " - " & Publication.Sys_ver.System_Ver_Get("EXCEL") & " - " & Publication.Sys_ver.System_Ver_Get("DB")
        '試用期間が終了した場合には機能を制限
        If Publication.EcoLimit.G_Trial_Chk_Flg = False Then
            ' Activated does not check the trial flag, so on the next activation these two buttons
            ' can be enabled again by the product-number rule unless the master-data or licence
            ' tests disable them.
            F01_Button_seihin_select.Enabled = False
            F01_Button_data_hosyu.Enabled = False
        End If
        'JEMAIデータの入っていない場合には機能を制限 -261(2019/3/13)
        If Publication.EcoMstInfo.G_Gen_Get_Flg = False Or _
        Publication.EcoMstInfo.G_Toku_Get_Flg = False Then
            F01_Button_seihin_select.Enabled = False
            F01_Button_data_hosyu.Enabled = False
        End If
        '常に最前面へ表示する-261(2019/3/13)
        Me.TopMost = True
        ' Setting TopMost and processing messages brings the menu in front of other windows once;
        ' resetting it afterwards stops the menu from staying above every window.
        System.Windows.Forms.Application.DoEvents()
        Me.TopMost = False
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs every time the menu regains focus, including after each modal dialog closes, so button
    ''' states follow the current product and shared flags.
    ''' </summary>
    Private Sub F01_メニュー_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'システムのリストア中以外は、通常処理
        If Publication.EcoSysInfo.F01_Restoration_Flg = False Then
            ' With no product chosen, only product selection and data maintenance are offered; the
            ' flow, breakdown, commentary, label and analysis screens need a product number.
            If (Product_Data.Product_No = "") Then
                F01_Button_seihin_select.Enabled = True
                F01_Button_flo.Enabled = False
                F01_Button_uchi_in.Enabled = False
                F01_Button_kaisetsu.Enabled = False
                F01_ラベル作成情報.Enabled = False
                F01_製品解析.Enabled = False
                F01_Button_data_hosyu.Enabled = True
            Else
                ' F01_Button_ecoleaf is enabled here and never disabled in this handler, so it
                ' stays usable under both restrictions below.
                F01_Button_flo.Enabled = True
                F01_Button_uchi_in.Enabled = True
                F01_Button_kaisetsu.Enabled = True
                F01_ラベル作成情報.Enabled = True
                F01_製品解析.Enabled = True
                F01_Button_data_hosyu.Enabled = True
                F01_Button_ecoleaf.Enabled = True
            End If

            ' 原単位、特性化係数情報の状態再チェック
            Publication.EcoMstInfo = New マスタ情報状態

            'JEMAIデータの入っていない場合には機能を制限 -261(2019/3/13)
            If Publication.EcoMstInfo.G_Gen_Get_Flg = False Or _
            Publication.EcoMstInfo.G_Toku_Get_Flg = False Then
                F01_Button_seihin_select.Enabled = False
                F01_Button_flo.Enabled = False
                F01_Button_uchi_in.Enabled = False
                F01_Button_kaisetsu.Enabled = False
                F01_ラベル作成情報.Enabled = False
                F01_製品解析.Enabled = False
                F01_Button_data_hosyu.Enabled = False
            End If

            'ステータスが0以外の場合には機能を制限-261(2019/3/13)
            If Publication.EcoLimit.Licence_Status <> 0 Then
                F01_Button_seihin_select.Enabled = False
                F01_Button_flo.Enabled = False
                F01_Button_uchi_in.Enabled = False
                F01_Button_kaisetsu.Enabled = False
                F01_ラベル作成情報.Enabled = False
                F01_製品解析.Enabled = False
                F01_Button_data_hosyu.Enabled = False
            End If
            'システムリストア中（処理起動しないため、メニューをすべて無効化する）
        Else
            ' During a restore, the seven product and maintenance buttons are disabled, while the
            ' ecoleaf, licence and end buttons keep their current state.
            F01_Button_seihin_select.Enabled = False
            F01_Button_flo.Enabled = False
            F01_Button_uchi_in.Enabled = False
            F01_Button_kaisetsu.Enabled = False
            F01_ラベル作成情報.Enabled = False
            F01_製品解析.Enabled = False
            F01_Button_data_hosyu.Enabled = False
        End If

    End Sub

    '-----------------------------------------------------------------------------
    ' 機能      : 製品概要画面を表示する
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_seihin_select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F01_Button_seihin_select.Click

        ' Each screen button follows the same pattern: create the dialog with the shared product
        ' record, show it modally with this form as owner, show the menu again, then Dispose,
        ' because a form shown with ShowDialog is not disposed when it closes.
        Dim Seihin_Setuguide As New F05_製品概要(Product_Data)

        Seihin_Setuguide.ShowDialog(Me) ' 製品概要情報画面表示    
        'クローズ時に表示
        Me.Show()
        Seihin_Setuguide.Dispose()      ' インスタンス開放
        ' 各画面に戻ってきたときに製品情報が更新されていた場合に
        ' 表示を更新する
        F01_TXT_SEIHIN.Text = Product_Data.Product_No


    End Sub

    '-----------------------------------------------------------------------------
    ' 機能      : フロー図画面を表示する
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_flo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F01_Button_flo.Click

        Dim Flow_Setuguide As New F04_フロー図等入力(Product_Data)

        Flow_Setuguide.ShowDialog(Me)   ' フロー図表示
        'クローズ時に表示
        Me.Show()
        Flow_Setuguide.Dispose()        ' インスタンス開放


    End Sub

    '-----------------------------------------------------------------------------
    ' 機能      : 内訳データ入力画面を表示する
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_uchi_in_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F01_Button_uchi_in.Click

        Dim Uchiwake_Setuguide As New F03_内訳データ入力(Product_Data)

        Uchiwake_Setuguide.ShowDialog(Me)      ' 内訳データ入力画面表示
        'クローズ時に表示
        Me.Show()
        Uchiwake_Setuguide.Dispose()    ' インスタンス開放


    End Sub

    '-----------------------------------------------------------------------------
    ' 機能      : 解説入力画面を表示する
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_kaisetsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F01_Button_kaisetsu.Click

        Dim Kaisetsu_Setuguide As New F02_製品解説(Product_Data)

        Kaisetsu_Setuguide.ShowDialog(Me)   ' 解説入力画面表示
        'クローズ時に表示
        Me.Show()
        Kaisetsu_Setuguide.Dispose()        ' インスタンス開放

    End Sub

    '-----------------------------------------------------------------------------
    ' 機能      : ラベル作成情報
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_label_sakusei_disp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F01_ラベル作成情報.Click
        ' インスタンス生成
        Dim label_sakusei_disp As New F06_ラベル作成用データ表示(Product_Data)

        label_sakusei_disp.ShowDialog(Me)   ' ラベル作成用データ表示画面表示
        'クローズ時に表示
        Me.Show()
        label_sakusei_disp.Dispose()        ' インスタンス開放
        ' 各画面に戻ってきたときに製品情報が更新されていた場合に
        ' 表示を更新する

        F01_TXT_SEIHIN.Text = Product_Data.Product_No

    End Sub
    '-----------------------------------------------------------------------------
    ' 機能      : 製品解析
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_kaiseki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F01_製品解析.Click

        ' インスタンス生成
        Dim kaiseki_disp As New F07_解析データ表示(Product_Data)

        kaiseki_disp.ShowDialog(Me)   ' 解析データ表示画面表示
        'クローズ時に表示
        Me.Show()
        kaiseki_disp.Dispose()        ' インスタンス開放
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能      : データ保守
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_data_hosyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F01_Button_data_hosyu.Click
        ' The result of ShowDialog decides what follows: OK closes the whole menu, and any other
        ' result returns to it.
        Dim btnResult As System.Windows.Forms.DialogResult
        ' インスタンス生成
        Dim data_hosyu As New F16_データ保守

        '文字列を引き継ぐ
        data_hosyu.Backstr = BackUp_Directryname
        data_hosyu.Restorestr = Restore_Directryname
        data_hosyu.ImportStr = Import_Directryname
        data_hosyu.ExportStr = Export_Directryname
        data_hosyu.Product_Data = Product_Data
        ' The four paths and Product_Data are set before ShowDialog, so the dialog opens with the
        ' menu's current values.
        btnResult = data_hosyu.ShowDialog(Me)   ' データ保守返る
        'クローズ時に表示
        'F16データ保守でリストア後、終了処理を行う為、結果を取得 -306(2019/3/8)
        If btnResult <> DialogResult.OK Then
            Me.Show()
        End If
        ' Paths are copied back before Dispose, whatever the dialog result, so the next visit
        ' starts from the folders last used.
        BackUp_Directryname = data_hosyu.Backstr
        Restore_Directryname = data_hosyu.Restorestr
        Import_Directryname = data_hosyu.ImportStr
        Export_Directryname = data_hosyu.ExportStr
        data_hosyu.Dispose()

        F01_TXT_SEIHIN.Text = Product_Data.Product_No

        'リストアをした時の処理 -306(2019/3/8)
        'リストアをした時はアプリケーションを終了する
        If btnResult = DialogResult.OK Then
            ' Close raises Closing straight away, and that handler would cancel the close unless
            ' this flag is already set.
            bBackButtonPushed = True
            Me.Close()
        End If

    End Sub

    '-----------------------------------------------------------------------------
    ' 機能      : エコリーフ情報取込み
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_ecoleaf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F01_Button_ecoleaf.Click
        ' The three data sets go in before ShowDialog and are read back after it, including the
        ' nested InputSheet.InpData, before the dialog is disposed.
        Dim brimefen_torikomi As F17_JEMAI提供データ取込
        ' インスタンス生成
        brimefen_torikomi = New F17_JEMAI提供データ取込
        brimefen_torikomi.InpData_Gentani = InpData_原単位
        brimefen_torikomi.InpData_Tokuseika = InpData_特性化
        brimefen_torikomi.InputSheet.InpData = InpData_シート

        brimefen_torikomi.ShowDialog(Me)  ' JEMAI提供データ取込画面表示
        'クローズ時に表示 
        Me.Show()

        InpData_原単位 = brimefen_torikomi.InpData_Gentani
        InpData_特性化 = brimefen_torikomi.InpData_Tokuseika
        InpData_シート = brimefen_torikomi.InputSheet.InpData

        brimefen_torikomi.Dispose()   ' インスタンス開放
        brimefen_torikomi = Nothing

    End Sub

    '-----------------------------------------------------------------------------
    ' 機能      : ライセンス情報更新画面を表示する
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_License_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) Handles F01_Button_License.Click
        ' Licence_Data is given to the dialog's constructor; OK means the licence was updated and
        ' the menu then closes instead of being shown again.
        Dim btnResult As System.Windows.Forms.DialogResult
        Dim License As New F18_ライセンス更新(Licence_Data)

        btnResult = License.ShowDialog(Me)    ' ライセンス更新画面表示
        ' 更新した時点で終了する -306(2019/3/8)

        License.Dispose()           ' インスタンス開放
        If btnResult = DialogResult.OK Then
            ' Set before Close for the same reason as in the data-maintenance handler: otherwise
            ' Closing would cancel it.
            bBackButtonPushed = True
            Me.Close()
        Else
            'クローズ時に表示
            Me.Show()
        End If

    End Sub

    '-----------------------------------------------------------------------------
    ' 機能      : 終了ボタン
    ' 機能説明  : なし
    ' 返り値    : なし
    ' 機能種別  : イベント
    ' 備考      : なし
    '-----------------------------------------------------------------------------
    Private Sub F01_Button_end_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles F01_Button_end.Click

        Dim w As New WaitDialog2
        '終了しますよろしいですか？
        If Publication.EMsg.Eco_MsgBox_Que(Me, "システムを終了します。") = DialogResult.Yes Then
            ' The flag must be set before ExitThread so the Closing handler does not cancel.
            bBackButtonPushed = True
            System.Windows.Forms.Application.ExitThread()
        End If

    End Sub

    ''' <summary>
    ''' Closing is cancelled unless bBackButtonPushed is set (end button, or the restart after a
    ''' restore or licence update), so every other request to close this form is refused.
    ''' </summary>
    Private Sub F01_メニュー_Closing( _
        ByVal sender As System.Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Nothing resets bBackButtonPushed, so once any handler sets it, every later close request
        ' goes through.
        If bBackButtonPushed = False Then
            e.Cancel = True
        End If

    End Sub
#End Region

End Class
