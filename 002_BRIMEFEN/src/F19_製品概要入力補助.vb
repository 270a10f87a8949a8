' A dialog with no close box, maximize or minimize button, which its OK and Cancel buttons close
' after recording in Close_Type which one was pressed, so the caller can read it once the form
' closes.
Imports Dorriria
Public Class F19_製品概要入力補助
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

	Public Sub New()
		MyBase.New()

		'Windows フォーム デザイナでの操作に必要です。
		InitializeComponent()

        ' Reading Me.Handle creates the window, so this runs after InitializeComponent; removing
        ' SC_CLOSE takes away the title-bar close button.
        Dim HSUBMENU As IntPtr

        ' 変数へシステムメニューのハンドルを格納
        HSUBMENU = GetSystemMenu(Me.Handle, 0)

        ' 「閉じる」メニューを削除
        RemoveMenu(HSUBMENU, SC_CLOSE, MF_BYCOMMAND)

	End Sub

#End Region

	' API宣言
	Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
	Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
	''' <summary>
	''' With MF_BYCOMMAND, RemoveMenu reads nPosition as this command ID rather than as a menu
	''' position.
	''' </summary>
	Private Shared SC_CLOSE As Integer = &HF060
	Private Shared MF_BYCOMMAND As Integer = &H0

    '閉じるタイプ
    Public Close_Type As String

    ' フォームロード処理
    Private Sub F19_製品概要入力補助_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '④ 最大化ボタン・最小化ボタンを非表示にする
        ' -------------------------------------------
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        '----------------------------------------------------
    End Sub

    Private Sub F19_Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F19_Button_OK.Click
        Me.Close_Type = "Ok_Button"
        Me.Close()
    End Sub

    Private Sub F19_Button_Cansel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F19_Button_Cansel.Click
        Me.Close_Type = "Cancel_Button"
        Me.Close()
    End Sub

    Private Sub F19_製品概要入力補助_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' This runs on every activation, so focus returns to F19_Text_Jap each time the form is
        ' brought back to the front.
        Me.F19_Text_Jap.Focus()
    End Sub
End Class
