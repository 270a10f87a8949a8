' Shows an error summary dialog and records the user's chosen next step. On load it lists the
' error count the caller put in err_cnt and one colour-keyed line for each True entry in Err_Code.
' Each button stores "Form", "Excel" or "CHANCEL" in Form_Out_Flg and closes the form, so the
' caller sets the inputs before showing the form and reads the flag afterwards.
Imports System.Runtime.InteropServices

Public Class F20_入力データエラー

    Public err_cnt As Integer          'エラー件数格納項目

    Public Form_Out_Flg As String        'エラー項目の拾い出しを行うかどうかの項目

    ''' <summary>
    ''' Declared with indexes 0 to 5, but Load reads only indexes 1 to 5, so index 0 never shows.
    ''' </summary>
    Public Err_Code(5) As Boolean        'エラーコード配列(1:必須 2:関連 3:Newmeric 4:規定値 5:Byte)

    'CLOSEボタンの非活性化
    <DllImport("USER32.DLL")> _
    Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, _
                                            ByVal bRevert As Int32) _
                                            As IntPtr
    End Function

    <DllImport("USER32.DLL")> _
    Private Shared Function RemoveMenu(ByVal hMenu As IntPtr, _
                                            ByVal nPosition As Int32, _
                                            ByVal wFlags As Int32) _
                                            As Int32
    End Function
    Private Shared SC_CLOSE As Int32 = &HF060
    Private Shared MF_BYCOMMAND As Int32 = &H0
    Const MF_BYPOSITION As Int32 = &H400

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'フォームのシステムメニューからCloseボタンを消す
        Dim hMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        ' Me.Handle creates the window handle here, so the Close item can be removed from the
        ' system menu by its command id rather than by its position.
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)

    End Sub

#Region " イベント定義 "

#Region " COMMANDボタンクリック"
    Private Sub F20_入力データエラー_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The count line is always added first, even when err_cnt is 0. For example, 3 errors with
        ' flags 1 and 4 set give three lines: the count, then the red line, then the yellow line.
        F20_Err_Msg_List.Items.Add("" & err_cnt & "件のエラーが存在します。")
        If Err_Code(1) = True Then
            F20_Err_Msg_List.Items.Add("" & "必須項目エラーが存在します･････････････赤色")
        End If
        If Err_Code(2) = True Then
            F20_Err_Msg_List.Items.Add("" & "関連エラーが存在します･････････････････緑色")
        End If

        If Err_Code(3) = True Then
            F20_Err_Msg_List.Items.Add("" & "Newmericエラーが存在します･････････････水色")
        End If

        If Err_Code(4) = True Then
            F20_Err_Msg_List.Items.Add("" & "規定値外項目が存在します･･･黄色")
        End If

        If Err_Code(5) = True Then
            F20_Err_Msg_List.Items.Add("" & "文字数が超過項目が存在します･･･橙色")
        End If
    End Sub

    Private Sub F20_GO_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F20_GO_Button.Click
        ' When RadioButton1 is not checked, the choice is "Excel".
        If RadioButton1.Checked = True Then
            Form_Out_Flg = "Form"
        Else
            Form_Out_Flg = "Excel"
        End If
        Me.Close()
    End Sub

    Private Sub F20_CHANCEL_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F20_CHANCEL_Button.Click
        Form_Out_Flg = "CHANCEL"
        Me.Close()
    End Sub
#End Region

#End Region

End Class
