' Dialog that collects a single name and reports how it was dismissed through Close_Type. The
' constructor removes Close from the system menu, which leaves the OK and Cancel buttons to close
' the form, and each button records its own name first. Load fixes the frame size and adds a
' suffix to the caption when the company flag is 0.
Option Strict Off
Option Explicit On 

Public Class F132_変更名称入力
    Inherits System.Windows.Forms.Form

    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

    Public Close_Type As String

    Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Dim IntResult As Integer
        Dim IpMenu As IntPtr

        ' Reading Me.Handle forces the window to be created now, because the system menu exists
        ' only once the window does. A bRevert of 0 returns the form's own modifiable copy of the
        ' menu, and the RemoveMenu result is not checked.
        IpMenu = GetSystemMenu(Me.Handle, 0)
        IntResult = RemoveMenu(IpMenu, SC_CLOSE, MF_BYCOMMAND)

    End Sub

    Private Sub F132_変更名称入力_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Publication.EcoLimit.G_BRIMEFEN_Company_Flg = 0 Then
            'ヘッダーにメッセージを表示する（各システム共通内容）
            Me.Text = Me.Text & " [管理者用]"
        End If

        MaximizeBox = False
        MinimizeBox = False

        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog     '変更不可能なﾌｫｰﾑ枠

    End Sub

    '**********************************************************************************
    '処 理 名：ＯＫボタン（F132_Button_OK）
    '関 数 名：F132_Button_OK_Click
    '引    数：sender          :(入)         イベントソース
    '        ：e               :(入)         イベント引数
    '戻 り 値：なし
    '処理説明：ＯＫボタンがクリックされた時の処理
    '**********************************************************************************
    Private Sub F132_Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F132_Button_OK.Click
        '戻り値格納
        If Me.F132_Text_1.Text.Trim <> "" Then
            ' Trim makes an entry of only spaces count as empty, so such input shows the error
            ' message instead. The dialog then stays open and Close_Type keeps its previous value.
            Me.Close_Type = "Ok_Button"
            Me.Close()
        Else
            Publication.EMsg.Eco_MsgBox_Cri("部組名称が入力されていません。")
        End If
    End Sub


    '**********************************************************************************
    '処 理 名：キャンセルボタン（F132_Button_Cancel）
    '関 数 名：F132_Button_Cancel_Click
    '引    数：sender          :(入)         イベントソース
    '        ：e               :(入)         イベント引数
    '戻 り 値：なし
    '処理説明：キャンセルボタンがクリックされた時の処理
    '**********************************************************************************
    Private Sub F132_Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F132_Button_Cancel.Click
        '戻り値格納
        Me.Close_Type = "Cancel_Button"
        Me.Close()
    End Sub
    Private Sub F132_変更名称入力_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Runs each time the form regains activation, for example after the error message is
        ' dismissed, so typing resumes in the text box.
        Me.F132_Text_1.Focus()
    End Sub
End Class
