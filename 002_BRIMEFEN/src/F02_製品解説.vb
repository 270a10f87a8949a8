''' <summary>
''' Shows one product's header details and lets the user edit its explanation texts in Japanese and
''' English, which are stored as sixteen columns of the TT_製品概要 row whose 製品分類NO matches the
''' product's Gai_No. Load reads that row once into the text boxes and into sixteen string fields,
''' and those fields act as a per-language cache. The JorE button swaps the boxes between the two
''' languages through that cache. Box edits set Update_flg and enable the update button, whether
''' typed in or copied back from the F02_解説入力 dialog that the option buttons open. Update asks for
''' confirmation, checks both the on-screen and cached texts for forbidden characters, then writes
''' all sixteen columns in one UPDATE.
''' </summary>
Public Class F02_製品解説
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Windows API used with RemoveMenu to take the close command out of this window's system menu;
    ''' bRevert 0 asks for the menu so it can be changed rather than reset.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Close command identifier; with MF_BYCOMMAND (0), RemoveMenu reads the position argument as a
    ''' command ID, not as an index.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = 0

    ''' <summary>
    ''' Cached text of each explanation item per language, _J for the 日本語 columns and _E for the 英語
    ''' columns. The language not on screen exists only here until JorE swaps it back or an update
    ''' writes it.
    ''' </summary>
    Private Kaisetsu1_J As String
    Private Kaisetsu1_E As String
    Private Kaisetsu2_J As String
    Private Kaisetsu2_E As String
    Private Kaisetsu3_J As String
    Private Kaisetsu3_E As String
    Private Kaisetsu41_J As String
    Private Kaisetsu41_E As String
    Private Kaisetsu42_J As String
    Private Kaisetsu42_E As String
    Private Kaisetsu5_J As String
    Private Kaisetsu5_E As String
    Private Kaisetsu6_J As String
    Private Kaisetsu6_E As String

    ''' <summary>
    ''' PEIDS explanation per language, read from result fields 14 and 15.
    ''' </summary>
    Private Kaisetsu_PEIDS_J As String
    Private Kaisetsu_PEIDS_E As String

    ''' <summary>
    ''' Set to 1 once any box's text has changed since load or the last save, and 0 otherwise; the
    ''' update button does nothing while it is 0.
    ''' </summary>
    Private Update_flg As Short

    ''' <summary>
    ''' Header data for the product being edited; it is also handed to the F02_解説入力 dialog and
    ''' replaced with whatever the dialog holds when it closes.
    ''' </summary>
    Private Product_Data As 製品概要画面情報
    ''' <summary>
    ''' While False, every attempt to close the form is cancelled in the Closing handler.
    ''' </summary>
    Private bBackButtonPushed As Boolean = False

    ''' <summary>
    ''' The only public way to build the form, because the parameterless constructor is Protected.
    ''' </summary>
    Public Sub New(ByRef p As 製品概要画面情報)
        Me.New()
        ' Reading Handle creates the window if needed, so the system menu exists and can be
        ' changed before the form is shown. Removing SC_CLOSE also greys out the title-bar close
        ' button.
        Dim hMenu As IntPtr = GetSystemMenu(Handle, 0)
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
        Product_Data = p
    End Sub

    Protected Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Cancel's Click handler is attached here, once per instance, rather than through Handles.
        AddHandler F02_Button_cancel.Click, AddressOf F02_Button_cancel_Click
    End Sub

    '     *****************************************************************************************************
    '     * イベント　名：　F02_製品解説_load
    '     * 機能概要　　：メイン　画面ラベル表示
    '     * 
    '     * 特殊記述事項：なし 
    '     *****************************************************************************************************
    Private Sub f02_製品解説_load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim F02 As New F02_製品解説
        Dim Kaisetsu_Rec As ADODB.Recordset
        Dim SQL As String

        '***********************************
        '* 解説入力欄の最大文字数を設定する
        '***********************************
        F02_Text_kaisetsu6.MaxLength = 10000
        ' Only boxes 6 and PEIDS get a length limit; they are the two boxes that F02_解説入力Open設定
        ' never fills, and the error check moves focus to these boxes themselves.
        F02_Text_PEIDS.MaxLength = 10000

        '**********************************
        '* 表題行-会社名　セット
        '**********************************
        Me.F02_Label_kaisya.Text = Product_Data.kaisya_J

        '**********************************
        '* 表題行-製品分類名　セット
        '**********************************
        Me.F02_Label_bunrui.Text = Product_Data.bunrui_J

        '**********************************
        '* 表題行-製品形式名　セット
        '**********************************
        Me.F02_Label_katashiki.Text = Product_Data.katashiki_J

        '**********************************
        '* 表題行-製品単位　セット
        '**********************************
        Me.F02_Label_製品単位.Text = Product_Data.SeihinTani


        '**********************************
        '* 表題行-PCSNo　セット
        '**********************************
        Me.F02_Label_PSCNo.Text = Product_Data.PSCNo

        '**********************************
        '* 表題行-製品[kg]　セット
        '**********************************
        Me.F02_Label_seihinkg.Text = Product_Data.seihinkg

        '**********************************
        '* 表題行-包装他　セット
        '**********************************
        Me.F02_Label_housou.Text = Product_Data.housou

        '**********************************
        '* 表題行-全体　セット
        '**********************************
        Me.F02_Label_zentai.Text = Product_Data.zentai
        '**********************************
        '* 表題行-原単位DBバージョン　セット
        '**********************************
        Me.F02_Label_genDB.Text = Product_Data.genDB

        '**********************************
        '* 表題行-特性化係数バージョン　セット
        '**********************************
        Me.F02_Label_tokuDB.Text = Product_Data.tokuDB

        '**********************************
        '* 表題行-登録番号
        '**********************************
        Me.F02_Label_登録番号.Text = Product_Data.touroku_no
        '**********************************
        '* 製品概要より解説データ取得
        '**********************************
        SQL = " SELECT 解説1日本語,解説1英語,解説2日本語,解説2英語,解説3日本語,"
        ' Column order matters. Even positions 0 to 14 hold Japanese and odd positions 1 to 15
        ' hold English, and the Fields(n) indices below depend on this. For example, Fields(12) is
        ' 解説6日本語 and Fields(13) is 解説6英語.
        SQL += " 解説3英語,解説41日本語,解説41英語,解説42日本語,解説42英語,解説5日本語,"
        SQL += " 解説5英語,解説6日本語,解説6英語,解説PEIDS日本語,解説PEIDS英語 "
        SQL += " FROM TT_製品概要"
        ' Val converts Gai_No to a number before it is joined in, so "12" gives 12 and a
        ' non-numeric string gives 0. Kaisetsu_Update uses the same key, so loading and saving
        ' address the same row.
        SQL = SQL & " WHERE 製品分類NO = " & Val(Product_Data.Gai_No)
        Kaisetsu_Rec = New ADODB.Recordset
        ' Opened on the shared EcoMDB.Conect connection. Only the current (first) record is read,
        ' so the key is expected to select a single row.
        Kaisetsu_Rec.Open(SQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)


        ' Japanese is the starting language, so only the even-indexed fields go on screen. Each
        ' assignment fires that box's TextChanged handler, which sets Update_flg and enables the
        ' update button; the end of this handler undoes both.
        Me.F02_Text_kaisetsu1.Text = Null_Check(Kaisetsu_Rec.Fields(0))
        Me.F02_Text_kaisetsu2.Text = Null_Check(Kaisetsu_Rec.Fields(2))
        Me.F02_Text_kaisetsu3.Text = Null_Check(Kaisetsu_Rec.Fields(4))
        Me.F02_Text_kaisetsu41.Text = Null_Check(Kaisetsu_Rec.Fields(6))
        Me.F02_Text_kaisetsu42.Text = Null_Check(Kaisetsu_Rec.Fields(8))
        Me.F02_Text_kaisetsu5.Text = Null_Check(Kaisetsu_Rec.Fields(10))
        Me.F02_Text_kaisetsu6.Text = Null_Check(Kaisetsu_Rec.Fields(12))

        Me.F02_Text_PEIDS.Text = Null_Check(Kaisetsu_Rec.Fields(14))

        '***********************************
        '* 変数に解説1を設定する
        '***********************************
        Kaisetsu1_J = Null_Check(Kaisetsu_Rec.Fields(0))
        ' Both languages are cached, so the JorE button can show English without another query.
        Kaisetsu1_E = Null_Check(Kaisetsu_Rec.Fields(1))

        '***********************************
        '* 変数に解説2を設定する
        '***********************************
        Kaisetsu2_J = Null_Check(Kaisetsu_Rec.Fields(2))
        Kaisetsu2_E = Null_Check(Kaisetsu_Rec.Fields(3))

        '***********************************
        '* 変数に解説3を設定する
        '***********************************
        Kaisetsu3_J = Null_Check(Kaisetsu_Rec.Fields(4))
        Kaisetsu3_E = Null_Check(Kaisetsu_Rec.Fields(5))

        '***********************************
        '* 変数に解説41を設定する
        '***********************************
        Kaisetsu41_J = Null_Check(Kaisetsu_Rec.Fields(6))
        Kaisetsu41_E = Null_Check(Kaisetsu_Rec.Fields(7))

        '***********************************
        '* 変数に解説42を設定する
        '***********************************
        Kaisetsu42_J = Null_Check(Kaisetsu_Rec.Fields(8))
        Kaisetsu42_E = Null_Check(Kaisetsu_Rec.Fields(9))

        '***********************************
        '* 変数に解説5を設定する
        '***********************************
        Kaisetsu5_J = Null_Check(Kaisetsu_Rec.Fields(10))
        Kaisetsu5_E = Null_Check(Kaisetsu_Rec.Fields(11))

        '***********************************
        '* 変数に解説6を設定する
        '***********************************
        Kaisetsu6_J = Null_Check(Kaisetsu_Rec.Fields(12))
        Kaisetsu6_E = Null_Check(Kaisetsu_Rec.Fields(13))
        Kaisetsu_PEIDS_J = Null_Check(Kaisetsu_Rec.Fields(14))
        Kaisetsu_PEIDS_E = Null_Check(Kaisetsu_Rec.Fields(15))

        ' Cleared only after every box text has been set, because the TextChanged handlers fired
        ' while loading set it to 1. Clearing it earlier would leave a freshly loaded form marked
        ' as edited.
        Update_flg = 0

        '***********************************
        '* データベースのクローズ
        '***********************************
        Kaisetsu_Rec.Close()
        '**********************************
        '* 英語版日本語版　ボタン設定
        '**********************************
        Me.F02_Button_JorE.Text = "英語版" & vbCrLf & "入力"
        ' Disabled for the same reason as the flag reset. The caption set just above is compared
        ' literally elsewhere to tell which language is on screen: a caption offering English
        ' means Japanese is showing.
        Me.F02_Button_update.Enabled = False
    End Sub

    '  *********************************************************************************************
    '  * 機能　    : 単独部分更新処理
    '  *********************************************************************************************
    Private Sub Kaisetsu_Update()

        '***********************************
        '* 解説に設定する
        '***********************************
        If Me.F02_Button_JorE.Text = "英語版" & vbCrLf & "入力" Then
            ' The caption offers English, so Japanese is on screen and the boxes are copied into
            ' the _J fields. The _E fields keep their cached values and are written back
            ' unchanged.
            Kaisetsu1_J = Me.F02_Text_kaisetsu1.Text
            Kaisetsu2_J = Me.F02_Text_kaisetsu2.Text
            Kaisetsu3_J = Me.F02_Text_kaisetsu3.Text
            Kaisetsu41_J = Me.F02_Text_kaisetsu41.Text
            Kaisetsu42_J = Me.F02_Text_kaisetsu42.Text
            Kaisetsu5_J = Me.F02_Text_kaisetsu5.Text
            Kaisetsu6_J = Me.F02_Text_kaisetsu6.Text
            Kaisetsu_PEIDS_J = Me.F02_Text_PEIDS.Text
        Else
            ' English is on screen, so the boxes go into the _E fields and the cached _J values
            ' are written back unchanged.
            Kaisetsu1_E = Me.F02_Text_kaisetsu1.Text
            Kaisetsu2_E = Me.F02_Text_kaisetsu2.Text
            Kaisetsu3_E = Me.F02_Text_kaisetsu3.Text
            Kaisetsu41_E = Me.F02_Text_kaisetsu41.Text
            Kaisetsu42_E = Me.F02_Text_kaisetsu42.Text
            Kaisetsu5_E = Me.F02_Text_kaisetsu5.Text
            Kaisetsu6_E = Me.F02_Text_kaisetsu6.Text
            Kaisetsu_PEIDS_E = Me.F02_Text_PEIDS.Text
        End If
        ' All sixteen columns of both languages are written on every save, so the row ends up
        ' matching the cache with the on-screen language refreshed.
        Dim SQL As String = "UPDATE TT_製品概要 SET "
        ' Each value goes through _Q before it is placed between single quotes.
        SQL = SQL & " 解説1日本語 = '" & _Q(Kaisetsu1_J) & "',"
        SQL = SQL & " 解説1英語 = '" & _Q(Kaisetsu1_E) & "',"
        SQL = SQL & " 解説2日本語 = '" & _Q(Kaisetsu2_J) & "',"
        SQL = SQL & " 解説2英語 = '" & _Q(Kaisetsu2_E) & "',"
        SQL = SQL & " 解説3日本語 = '" & _Q(Kaisetsu3_J) & "',"
        SQL = SQL & " 解説3英語 = '" & _Q(Kaisetsu3_E) & "',"
        SQL = SQL & " 解説41日本語 = '" & _Q(Kaisetsu41_J) & "',"
        SQL = SQL & " 解説41英語 = '" & _Q(Kaisetsu41_E) & "',"
        SQL = SQL & " 解説42日本語 = '" & _Q(Kaisetsu42_J) & "',"
        SQL = SQL & " 解説42英語 = '" & _Q(Kaisetsu42_E) & "',"
        SQL = SQL & " 解説5日本語 = '" & _Q(Kaisetsu5_J) & "',"
        SQL = SQL & " 解説5英語 = '" & _Q(Kaisetsu5_E) & "',"
        SQL = SQL & " 解説6日本語 = '" & _Q(Kaisetsu6_J) & "',"
        SQL = SQL & " 解説6英語 = '" & _Q(Kaisetsu6_E) & "',"
        SQL = SQL & " 解説PEIDS日本語 = '" & _Q(Kaisetsu_PEIDS_J) & "',"
        SQL = SQL & " 解説PEIDS英語 = '" & _Q(Kaisetsu_PEIDS_E) & "'"
        ' Same key as the SELECT in Load, so the row that was read is the row that is updated.
        SQL = SQL & " WHERE 製品分類NO = " & Val(Product_Data.Gai_No)

        'データの更新
        EcoMDB.Conect.Execute(SQL)

        '**********************************
        '* 更新ボタンの使用欄
        '**********************************
        Me.F02_Button_update.Enabled = False
        ' Reset only after a save; any later edit sets it again through TextChanged.
        Me.Update_flg = 0

    End Sub
    ''' <summary>
    ''' Checks the texts currently on screen, in box order, and stops at the first failure; the
    ''' other language's cached texts are then checked, with no focus move. For the read-only
    ''' boxes, focus goes to the item's option button. For the two editable boxes, focus goes to
    ''' the box itself. Returns True only when every box passes.
    ''' </summary>
    Private Function F12_Err_Check_Func() As Boolean
        ' Starts as False, so every Exit Function below returns False.
        F12_Err_Check_Func = False
        '**********************
        '* ローカル変数宣言
        '**********************
        Dim ChkStr As String

        ChkStr = Me.F02_Text_kaisetsu1.Text
        ' NG_Str_Check returning False means the text failed. Box 1 is filled through the dialog,
        ' so focus goes to its option button rather than to the box.
        If EcoChrLimit.NG_Str_Check(ChkStr) = False Then
            '入力チェック後にてエラー発生時、警告メッセージボックス表示
            Call Publication.EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")

            '入力チェック後にてエラー発生時、該当項目にカーソル移動
            Me.F02_Option1.Focus()
            Exit Function
        End If


        ChkStr = Me.F02_Text_kaisetsu2.Text
        If EcoChrLimit.NG_Str_Check(ChkStr) = False Then
            '入力チェック後にてエラー発生時、警告メッセージボックス表示
            Call Publication.EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")

            '入力チェック後にてエラー発生時、該当項目にカーソル移動
            Me.F02_Option2.Focus()
            Exit Function
        End If


        ChkStr = Me.F02_Text_kaisetsu3.Text
        If EcoChrLimit.NG_Str_Check(ChkStr) = False Then
            '入力チェック後にてエラー発生時、警告メッセージボックス表示
            Call Publication.EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")

            '入力チェック後にてエラー発生時、該当項目にカーソル移動
            Me.F02_Option3.Focus()
            Exit Function
        End If


        ChkStr = Me.F02_Text_kaisetsu41.Text
        If EcoChrLimit.NG_Str_Check(ChkStr) = False Then
            '入力チェック後にてエラー発生時、警告メッセージボックス表示
            Call Publication.EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")

            '入力チェック後にてエラー発生時、該当項目にカーソル移動
            Me.F02_Option41.Focus()
            Exit Function
        End If


        ChkStr = Me.F02_Text_kaisetsu42.Text
        If EcoChrLimit.NG_Str_Check(ChkStr) = False Then
            '入力チェック後にてエラー発生時、警告メッセージボックス表示
            Call Publication.EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")

            '入力チェック後にてエラー発生時、該当項目にカーソル移動
            Me.F02_Option42.Focus()
            Exit Function
        End If


        ChkStr = Me.F02_Text_kaisetsu5.Text
        If EcoChrLimit.NG_Str_Check(ChkStr) = False Then
            '入力チェック後にてエラー発生時、警告メッセージボックス表示
            Call Publication.EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")

            '入力チェック後にてエラー発生時、該当項目にカーソル移動
            Me.F02_Option5.Focus()
            Exit Function
        End If


        ChkStr = Me.F02_Text_kaisetsu6.Text
        ' Box 6 is edited directly, so focus goes to the box itself.
        If EcoChrLimit.NG_Str_Check(ChkStr) = False Then
            '入力チェック後にてエラー発生時、警告メッセージボックス表示
            Call Publication.EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")

            '入力チェック後にてエラー発生時、該当項目にカーソル移動
            Me.F02_Text_kaisetsu6.Focus()
            Exit Function
        End If

        ChkStr = Me.F02_Text_PEIDS.Text
        ' PEIDS is also edited directly, so focus goes to the box.
        If EcoChrLimit.NG_Str_Check(ChkStr) = False Then
            '入力チェック後にてエラー発生時、警告メッセージボックス表示
            Call Publication.EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")

            '入力チェック後にてエラー発生時、該当項目にカーソル移動
            Me.F02_Text_PEIDS.Focus()
            Exit Function
        End If

        ' Runs only when every on-screen box has passed, so each call shows at most one message
        ' box.
        If Not Hidden_Str_Check() Then
            Exit Function
        End If

        F12_Err_Check_Func = True

    End Function

    ''' <summary>
    ''' Checks the language that is not on screen. When the caption offers English, Japanese is
    ''' showing and the eight _E fields are checked; otherwise the _J fields are checked. The first
    ''' failure shows the message and returns False without moving focus, because those texts are in
    ''' no box. For example, if Kaisetsu3_E fails while Japanese is shown, the user must switch
    ''' language to find it.
    ''' </summary>
    Private Function Hidden_Str_Check() As Boolean
        Dim Hidden() As String
        Dim ChkStr As String
        If Me.F02_Button_JorE.Text = "英語版" & vbCrLf & "入力" Then
            Hidden = New String() {Kaisetsu1_E, Kaisetsu2_E, Kaisetsu3_E, Kaisetsu41_E, Kaisetsu42_E, Kaisetsu5_E, Kaisetsu6_E, Kaisetsu_PEIDS_E}
        Else
            Hidden = New String() {Kaisetsu1_J, Kaisetsu2_J, Kaisetsu3_J, Kaisetsu41_J, Kaisetsu42_J, Kaisetsu5_J, Kaisetsu6_J, Kaisetsu_PEIDS_J}
        End If
        ' Entries follow box order, and only the first failing one is reported.
        For Each s As String In Hidden
            ChkStr = s
            If EcoChrLimit.NG_Str_Check(ChkStr) = False Then
                Call Publication.EMsg.Eco_MsgBox_Cri("禁止文字が入力されています。")
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' The save runs only when Update_flg is 1, the user answers OK and the check passes. A failed
    ''' check leaves the flag and button unchanged, so the user can correct the text and click
    ''' again.
    ''' </summary>
    Private Sub F02_Button_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F02_Button_update.Click
        '承認フラグ
        If Update_flg = 1 Then
            '**************************************************
            ' 確認メッセージ
            '**************************************************
            If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "データを更新します。よろしいですか？") = MsgBoxResult.Ok Then
                If F12_Err_Check_Func() Then
                    '単独ボタン有効
                    Call Kaisetsu_Update()
                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' Cancels any close, whether from the user or from code, unless bBackButtonPushed is True.
    ''' </summary>
    Private Sub F02_製品解説_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not (bBackButtonPushed) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' First saves the on-screen texts into the current language's fields, then loads the other
    ''' language's fields into the boxes. Neither step touches the database.
    ''' </summary>
    Private Sub F02_Button_JorE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F02_Button_JorE.Click
        '********************************************************************************************************
        '* 機能       : EXCELファイルに出力する言語(日本語版,英語版)を切り替える
        '*
        '* 機能説明   :
        '*              　※　英語版選択の場合 Ｂutton_JorEのCaptionを"日本語版"にする　＆
        '*                                        Label_1,3のCaption表記変更　＆
        '*                                        各種テキストボックスに英語版テキストを表示。
        '*                    日本語版選択の場合 Button_JorEのCaptionを"英語版"にする　＆
        '*                                        Label_1,3のCaption表記変更　＆
        '*                                        各種テキストボックスに日本語版テキストを表示。
        '********************************************************************************************************

        'キャッシュ②
        Dim Button As Boolean
        Dim Flg As Short

        'キャッシュ①
        Button = Me.F02_Button_update.Enabled
        ' The swap sets every box's Text, which fires TextChanged and would mark the form as
        ' edited. The button state and flag are saved here and restored at the end, so switching
        ' language alone never enables saving. For example, right after load (flag 0, button off),
        ' switching to English leaves the flag at 0 and the button off.
        Flg = Me.Update_flg

        '**********************************
        '* 英語版選択の場合
        '**********************************
        If Me.F02_Button_JorE.Text = "英語版" & vbCrLf & "入力" Then
            '表記変更
            Me.F02_Button_JorE.Text = "日本語版" & vbCrLf & "入力"
            ' The labels show which language is now being entered.
            Me.F02_Label_1.Text = "製品データシート　解説（英語版データ入力）　"
            Me.F02_Label_3.Text = "製品環境情報開示シート(PEIDS)　解説（英語版データ入力）　"
            ' Japanese is saved from the boxes before they are overwritten, which keeps unsaved
            ' Japanese edits while English is shown.
            Kaisetsu1_J = Me.F02_Text_kaisetsu1.Text
            Kaisetsu2_J = Me.F02_Text_kaisetsu2.Text
            Kaisetsu3_J = Me.F02_Text_kaisetsu3.Text
            Kaisetsu41_J = Me.F02_Text_kaisetsu41.Text
            Kaisetsu42_J = Me.F02_Text_kaisetsu42.Text
            Kaisetsu5_J = Me.F02_Text_kaisetsu5.Text
            Kaisetsu6_J = Me.F02_Text_kaisetsu6.Text
            Kaisetsu_PEIDS_J = Me.F02_Text_PEIDS.Text
            'テキスト変更
            Me.F02_Text_kaisetsu1.Text = Kaisetsu1_E
            Me.F02_Text_kaisetsu2.Text = Kaisetsu2_E
            Me.F02_Text_kaisetsu3.Text = Kaisetsu3_E
            Me.F02_Text_kaisetsu41.Text = Kaisetsu41_E
            Me.F02_Text_kaisetsu42.Text = Kaisetsu42_E
            Me.F02_Text_kaisetsu5.Text = Kaisetsu5_E
            Me.F02_Text_kaisetsu6.Text = Kaisetsu6_E
            Me.F02_Text_PEIDS.Text = Kaisetsu_PEIDS_E

            ' IME input is disabled on the two directly typed boxes while English is shown, and
            ' set back to NoControl when Japanese returns.
            Me.F02_Text_kaisetsu6.ImeMode = System.Windows.Forms.ImeMode.Disable
            Me.F02_Text_PEIDS.ImeMode = System.Windows.Forms.ImeMode.Disable

        Else
            '表記変更
            Me.F02_Button_JorE.Text = "英語版" & vbCrLf & "入力"

            Me.F02_Label_1.Text = "製品データシート　解説（日本語版データ入力）"
            Me.F02_Label_3.Text = "製品環境情報開示シート(PEIDS)　解説（日本語版データ入力）"
            ' English is saved from the boxes before the cached Japanese replaces them.
            Kaisetsu1_E = Me.F02_Text_kaisetsu1.Text
            Kaisetsu2_E = Me.F02_Text_kaisetsu2.Text
            Kaisetsu3_E = Me.F02_Text_kaisetsu3.Text
            Kaisetsu41_E = Me.F02_Text_kaisetsu41.Text
            Kaisetsu42_E = Me.F02_Text_kaisetsu42.Text
            Kaisetsu5_E = Me.F02_Text_kaisetsu5.Text
            Kaisetsu6_E = Me.F02_Text_kaisetsu6.Text
            Kaisetsu_PEIDS_E = Me.F02_Text_PEIDS.Text
            'テキスト変更
            Me.F02_Text_kaisetsu1.Text = Kaisetsu1_J
            Me.F02_Text_kaisetsu2.Text = Kaisetsu2_J
            Me.F02_Text_kaisetsu3.Text = Kaisetsu3_J
            Me.F02_Text_kaisetsu41.Text = Kaisetsu41_J
            Me.F02_Text_kaisetsu42.Text = Kaisetsu42_J
            Me.F02_Text_kaisetsu5.Text = Kaisetsu5_J
            Me.F02_Text_kaisetsu6.Text = Kaisetsu6_J
            Me.F02_Text_PEIDS.Text = Kaisetsu_PEIDS_J

            Me.F02_Text_kaisetsu6.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.F02_Text_PEIDS.ImeMode = System.Windows.Forms.ImeMode.NoControl

        End If

        'キャッシュ②
        Me.F02_Button_update.Enabled = Button
        ' An edit made before the switch stays pending, because both the flag and the button
        ' return to their earlier values.
        Me.Update_flg = Flg

    End Sub

    '     *****************************************************************************************************
    '     * イベント　名：　F02_Option1_Click
    '     * 機能概要　　：メイン　表示
    '     * 
    '     * 特殊記述事項：なし 
    '     *****************************************************************************************************
    Private Sub F02_Option1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F02_Option1.Click
        '**********************************
        '* 解説項目選択表示
        '**********************************
        F02_解説入力Open設定()
    End Sub

    '     *****************************************************************************************************
    '     * イベント　名：　F02_Option2_Click
    '     * 機能概要　　：メイン　表示
    '     * 
    '     * 特殊記述事項：なし 
    '     *****************************************************************************************************
    Private Sub F02_Option2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F02_Option2.Click
        '**********************************
        '* 解説項目選択表示
        '**********************************
        F02_解説入力Open設定()
    End Sub

    '     *****************************************************************************************************
    '     * イベント　名：　F02_Option3_Click
    '     * 機能概要　　：メイン　表示
    '     * 
    '     * 特殊記述事項：なし 
    '     *****************************************************************************************************
    Private Sub F02_Option3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F02_Option3.Click
        '**********************************
        '* 解説項目選択表示
        '**********************************
        F02_解説入力Open設定()
    End Sub

    '     *****************************************************************************************************
    '     * イベント　名：　F02_Option41_Click
    '     * 機能概要　　：メイン　表示
    '     * 
    '     * 特殊記述事項：なし 
    '     *****************************************************************************************************
    Private Sub F02_Option41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F02_Option41.Click
        '**********************************
        '* 解説項目選択表示
        '**********************************
        F02_解説入力Open設定()
    End Sub

    '     *****************************************************************************************************
    '     * イベント　名：　F02_Option42_Click
    '     * 機能概要　　：メイン　表示
    '     * 
    '     * 特殊記述事項：なし 
    '     *****************************************************************************************************
    Private Sub F02_Option42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F02_Option42.Click
        '**********************************
        '* 解説項目選択表示
        '**********************************
        F02_解説入力Open設定()
    End Sub

    '     *****************************************************************************************************
    '     * イベント　名：　F02_Option5_Click
    '     * 機能概要　　：メイン　表示
    '     * 
    '     * 特殊記述事項：なし 
    '     *****************************************************************************************************
    Private Sub F02_Option5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F02_Option5.Click
        '**********************************
        '* 解説項目選択表示
        '**********************************
        F02_解説入力Open設定()
    End Sub

    '     *****************************************************************************************************
    '     * イベント　名：　F02_Option6_Click
    '     * 機能概要　　：メイン　表示
    '     * 
    '     * 特殊記述事項：なし 
    '     *****************************************************************************************************
    Private Sub F02_Option6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '**********************************
        '* 解説項目選択表示
        '**********************************
        F02_解説入力Open設定()
    End Sub

    ''' <summary>
    ''' Any change to the text marks the form as edited, including changes made by code during Load,
    ''' the language swap and the copy-back from the dialog. The first two undo this afterwards; the
    ''' copy-back keeps it, so a copied text can be saved.
    ''' </summary>
    Private Sub F02_Text_kaisetsu1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Text_kaisetsu1.TextChanged
        '承認フラグ
        Update_flg = 1
        Me.F02_Button_update.Enabled = True
    End Sub

    Private Sub F02_Text_kaisetsu2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Text_kaisetsu2.TextChanged
        '承認フラグ
        Update_flg = 1
        Me.F02_Button_update.Enabled = True
    End Sub

    Private Sub F02_Text_kaisetsu3_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Text_kaisetsu3.TextChanged
        '承認フラグ
        Update_flg = 1
        Me.F02_Button_update.Enabled = True
    End Sub

    Private Sub F02_Text_kaisetsu41_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Text_kaisetsu41.TextChanged
        '承認フラグ
        Update_flg = 1
        Me.F02_Button_update.Enabled = True
    End Sub

    Private Sub F02_Text_kaisetsu42_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Text_kaisetsu42.TextChanged
        '承認フラグ
        Update_flg = 1
        Me.F02_Button_update.Enabled = True
    End Sub

    Private Sub F02_Text_kaisetsu5_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Text_kaisetsu5.TextChanged
        '承認フラグ
        Update_flg = 1
        Me.F02_Button_update.Enabled = True
    End Sub

    ''' <summary>
    ''' Box 6 is typed into directly, so this fires on every keystroke.
    ''' </summary>
    Private Sub F02_Text_kaisetsu6_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Text_kaisetsu6.TextChanged
        '承認フラグ
        Update_flg = 1
        Me.F02_Button_update.Enabled = True
    End Sub

    ''' <summary>
    ''' PEIDS is typed into directly, like box 6.
    ''' </summary>
    Private Sub F02_Text_PEIDS_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Text_PEIDS.TextChanged
        '承認フラグ
        Update_flg = 1
        Me.F02_Button_update.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the F02_解説入力 dialog and, when it closes with OK, copies its text into the box that
    ''' matches the checked option. Only options 1, 2, 3, 41, 42 and 5 have a branch. With none of
    ''' these checked, the dialog's text is discarded.
    ''' </summary>
    Public Sub F02_解説入力Open設定()
        Dim F02 As F02_解説入力
        Dim H1$

        ' The form's Name is read before the dialog is built and written back afterwards, so it is
        ' the same after construction as before.
        H1 = Me.Name
        F02 = New F02_解説入力(H1, Me)
        Me.Name = H1


        ' Product_Data goes to the dialog and is read back after it closes, so changes made in the
        ' dialog carry over to this form.
        F02.Product_Data = Product_Data
        ' ShowDialog blocks until the dialog closes, with this form as owner.
        F02.ShowDialog(Me)
        Product_Data = F02.Product_Data
        ' Only the first checked option, in the order 1, 2, 3, 41, 42, 5, receives the text, and
        ' that option is unchecked afterwards. Setting the box text fires TextChanged, which marks
        ' the form as edited and enables the update button.
        If F02.Close_Type = "OK" Then
            If Me.F02_Option1.Checked = True Then
                Me.F02_Text_kaisetsu1.Text = F02.F02_Text_kaisetsu.Text
                Me.F02_Option1.Checked = False
            ElseIf Me.F02_Option2.Checked = True Then
                Me.F02_Text_kaisetsu2.Text = F02.F02_Text_kaisetsu.Text
                Me.F02_Option2.Checked = False
            ElseIf Me.F02_Option3.Checked = True Then
                Me.F02_Text_kaisetsu3.Text = F02.F02_Text_kaisetsu.Text
                Me.F02_Option3.Checked = False
            ElseIf Me.F02_Option41.Checked = True Then
                Me.F02_Text_kaisetsu41.Text = F02.F02_Text_kaisetsu.Text
                Me.F02_Option41.Checked = False
            ElseIf Me.F02_Option42.Checked = True Then
                Me.F02_Text_kaisetsu42.Text = F02.F02_Text_kaisetsu.Text
                Me.F02_Option42.Checked = False
            ElseIf Me.F02_Option5.Checked = True Then
                Me.F02_Text_kaisetsu5.Text = F02.F02_Text_kaisetsu.Text
                Me.F02_Option5.Checked = False
            End If
        End If

        '**********************************
        '* 子画面を破棄
        '**********************************
        F02.Dispose()
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is disposed
        ' here explicitly.
        F02 = Nothing

    End Sub

    ''' <summary>
    ''' Each time this form becomes active, its owner is hidden if it exists and is not disposed.
    ''' TopMost is cleared so this form does not stay above other windows.
    ''' </summary>
    Private Sub F02_製品解説_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '******************************
        '* 親画面に戻す
        '******************************
        If Not Me.Owner Is Nothing Then
            If Not Me.Owner.IsDisposed Then
                Me.Owner.Hide()
                Me.TopMost = False
            End If
        End If

    End Sub

End Class
