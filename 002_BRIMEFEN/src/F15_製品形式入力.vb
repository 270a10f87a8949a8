' Dialog that asks for the product model to use after a copy and tells its caller how it was
' closed through the public Close_Type field. OK closes the form only when the text box holds
' non-blank text, setting Close_Type to "Ok_Button"; Cancel always closes with "Cancel_Button".
' The constructor removes the close command from the window's system menu, leaving the two buttons
' to close it.
Option Strict Off
Option Explicit On

#Region "製品形式入力画面"

Imports System.Data.SqlClient  'データベース共通クラスのライブラリー宣言

Public Class F15_製品形式入力

	Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

	Public Sub New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		' A bRevert of 0 returns the form's own system menu for editing rather than resetting it
		' to the default.
		Dim handle As IntPtr = GetSystemMenu(Me.Handle, 0)
		' MF_BYCOMMAND (0) makes RemoveMenu read SC_CLOSE as a command ID, not a menu position.
		RemoveMenu(handle, SC_CLOSE, MF_BYCOMMAND)

	End Sub

	<System.Runtime.InteropServices.DllImport("USER32.DLL")> _
	Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, _
	ByVal bRevert As Integer) As IntPtr

	End Function 'GetSystemMenu

	<System.Runtime.InteropServices.DllImport("USER32.DLL")> _
	Private Shared Function RemoveMenu(ByVal hMenu As IntPtr, _
	ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

	End Function 'RemoveMenu 

	Private Shared SC_CLOSE As Integer = &HF060
	Private Shared MF_BYCOMMAND As Integer = &H0
#End Region

#Region "グローバル"
	''' <summary>
	''' Stays Nothing if the form closes by any path other than the two buttons.
	''' </summary>
	Public Close_Type As String
#End Region

#Region " OK が押されたとき "

	Private Sub F15_Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
		 Handles F15_Button_OK.Click

		' Trim makes input of only spaces count as empty, so the dialog stays open.
		If Me.F15_Text_1.Text.Trim <> "" Then
			Close_Type = "Ok_Button"
			Me.Close()
		Else
			Publication.EMsg.Eco_MsgBox_Cri("製品形式が入力されていません。")
			Exit Sub
		End If

	End Sub
#End Region

#Region " キャンセルが押されたとき "

	Private Sub F15_Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
		 Handles F15_Button_Cancel.Click

		Close_Type = "Cancel_Button"
		Me.Close()

	End Sub
#End Region

#Region " 画面をアクティブに "
	Private Sub F15_製品形式入力_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If Publication.EcoLimit.G_BRIMEFEN_Company_Flg = 0 Then
			Me.Text = Me.Text & _
			 " [管理者用]"
		End If
		Me.F15_Label_1.Text = "コピー後の製品形式を入力してください。"

		Me.MaximizeBox = False
		Me.MinimizeBox = False
	End Sub
#End Region

#Region " 画面がアクティブになったとき "
	''' <summary>
	''' Activated fires each time the form regains activation, so focus returns to the text box
	''' every time.
	''' </summary>
	Private Sub F15_製品形式入力_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		'初期コントロールにフォーカスをセットする
		Me.F15_Text_1.Focus()
	End Sub
#End Region

End Class
#End Region
