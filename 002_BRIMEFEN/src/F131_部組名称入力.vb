' Dialog that asks for a name to add and tells its caller how it was closed through Close_Type,
' setting "Ok_Button" only when the entered text is not blank.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Public Class F131_部組名称入力
	
    ''' <summary>
    ''' Holds "Ok_Button" or "Cancel_Button" when a button closed the form; closing the form any
    ''' other way leaves it unchanged.
    ''' </summary>
    Public Close_Type As String         '　終了時ステータス用

    Private Sub F131_部組名称入力_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' A company flag of 0 marks administrator use, shown in the title bar.
        If Publication.EcoLimit.G_BRIMEFEN_Company_Flg = 0 Then
            Text = Text & " " & "[管理者用]"
        End If

		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        F131_Label_1.Text = "追加する部組名称を入力してください。"

    End Sub

    Private Sub F131_Button_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F131_Button_OK.Click

        ' Trim makes whitespace-only input count as empty, so the form stays open and shows an
        ' error.
        If F131_Text_1.Text.Trim <> "" Then
            Me.Close_Type = "Ok_Button"
            Me.Close()
        Else
            Publication.EMsg.Eco_MsgBox_Cri("部組名称が入力されていません。")
        End If

    End Sub


    Private Sub F131_Button_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F131_Button_Cancel.Click
        Me.Close_Type = "Cancel_Button"
        Me.Close()
    End Sub

    Private Sub F131_部組名称入力_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' Refocusing on every activation lets typing start at once.
        Me.F131_Text_1.Focus()

    End Sub

End Class
