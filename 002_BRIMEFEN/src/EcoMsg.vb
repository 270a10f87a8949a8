' Wraps MessageBox.Show behind a stored caption. Each instance keeps one title, set through the
' constructor or Msg_Title, and every Eco_MsgBox_* method passes it as the caption with a fixed
' button and icon combination. Most methods come in pairs: one is parented to a given owner window
' and one is not. InputBox shows the InputMsg dialog modally and returns what its text box holds.
Option Explicit On 

Public Class EcoMsg

#Region "できactブ"
    '* 定数定義
    '-------------------------------------------------------------------------
    Private Msg_Title_String As String

    Public Sub New(ByVal Msg As String)
        Msg_Title_String = Msg
    End Sub

    ''' <summary>
    ''' Chains to the one-argument constructor so the title starts as an empty string, never
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        MyClass.New("")
    End Sub

    Public Property Msg_Title() As String
        Get
            Return Msg_Title_String
        End Get

        Set(ByVal Value As String)
            Msg_Title_String = Value
        End Set
    End Property

#End Region

#Region "インフォメーション"
    ''' <summary>
    ''' Only cnt 1 or 2 shows a box. Any other value returns Nothing, which as a DialogResult is 0
    ''' (DialogResult.None), so callers can't tell it from a box that was never closed normally.
    ''' </summary>
    Function Eco_MsgBox_Inf(ByVal Msg As String, ByVal cnt As Integer) As DialogResult
        If cnt = 1 Then
            Return MessageBox.Show(Msg, Msg_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf cnt = 2 Then
            ' With a single OK button, Button1 is already the default, so this behaves like the
            ' cnt = 1 branch.
            Return MessageBox.Show(Msg, Msg_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            Return Nothing
        End If
    End Function

    Function Eco_MsgBox_Inf(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, Msg_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Function

    ''' <summary>
    ''' After the modal box closes, DoEvents lets queued window messages run, for example the owner
    ''' repainting where the box was. pw is ByRef but is only read.
    ''' </summary>
    Function Eco_MsgBox_Inf(ByRef pw As System.Windows.Forms.IWin32Window, ByVal Msg As String) As DialogResult
        Dim ans As DialogResult
        ans = MessageBox.Show(pw, Msg, Msg_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        System.Windows.Forms.Application.DoEvents()
        Return ans
    End Function

#End Region

#Region "クリティカル"
    ''' <summary>
    ''' Error icon, OK only; the result is therefore always OK once the box is dismissed.
    ''' </summary>
    Function Eco_MsgBox_Cri(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, Msg_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function

    Function Eco_MsgBox_Cri(ByRef pw As System.Windows.Forms.IWin32Window, ByVal Msg As String) As DialogResult
        Return MessageBox.Show(pw, Msg, Msg_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function
#End Region

#Region "确かM"
    ''' <summary>
    ''' Returns OK or Cancel; closing the box with Esc or the close button gives Cancel.
    ''' </summary>
    Function Eco_MsgBox_QueOKCan(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, Msg_Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
    End Function

    Function Eco_MsgBox_QueOKCan(ByRef pw As System.Windows.Forms.IWin32Window, ByVal Msg As String) As DialogResult
        Return MessageBox.Show(pw, Msg, Msg_Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
    End Function

    ''' <summary>
    ''' Yes/No box; callers compare against DialogResult.Yes or DialogResult.No.
    ''' </summary>
    Function Eco_MsgBox_Que(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, Msg_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Function Eco_MsgBox_Que(ByRef pw As System.Windows.Forms.IWin32Window, ByVal Msg As String) As DialogResult
        Return MessageBox.Show(pw, Msg, Msg_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    ''' <summary>
    ''' Three-way choice, where Cancel is kept apart from No so a caller can abort rather than
    ''' decline.
    ''' </summary>
    Function Eco_MsgBox_Que_3Button(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, Msg_Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function

    Function Eco_MsgBox_Que_3Button(ByRef pw As System.Windows.Forms.IWin32Window, ByVal Msg As String) As DialogResult
        Return MessageBox.Show(pw, Msg, Msg_Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function

#End Region

#Region "エクスクラメーション"
    ''' <summary>
    ''' The DialogResult from Show is implicitly converted to MsgBoxResult. The two enums share
    ''' numeric values (OK = 1, Cancel = 2, Yes = 6, No = 7), so comparisons against either work.
    ''' </summary>
    Function Eco_MsgBox_Exc(ByVal Msg As String) As MsgBoxResult
        Return MessageBox.Show(Msg, Msg_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Function

    Function Eco_MsgBox_Exc(ByRef pw As System.Windows.Forms.IWin32Window, ByVal Msg As String) As MsgBoxResult
        Return MessageBox.Show(pw, Msg, Msg_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Function

#End Region

#Region "OKCancel砺アト２"
    ''' <summary>
    ''' Button2 makes Cancel the focused button, so pressing Enter cancels instead of confirming.
    ''' </summary>
    Function Eco_MsgBox_QueOKCanDef2(ByVal Msg As String) As MsgBoxResult
        Return MessageBox.Show(Msg, Msg_Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
    End Function

    Function Eco_MsgBox_QueOKCanDef2(ByRef pw As System.Windows.Forms.IWin32Window, ByVal Msg As String) As MsgBoxResult
        Return MessageBox.Show(pw, Msg, Msg_Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
    End Function

#End Region

    '------------------------------------------
    'A歳[ドインプトボックス
    '------------------------------------------
    Function InputBox(ByVal Msg As String, Optional ByVal defaultMsg As String = "", Optional ByVal title As String = "") As String

        ' A fresh dialog is created per call and disposed at the end, so no state carries over
        ' between prompts.
        Dim InputMsgDig As InputMsg
        InputMsgDig = New InputMsg

        '* メッセージをset
        InputMsgDig.InputMsgLabel.Text = Msg

        '* デフォルトのテキストをset
        InputMsgDig.InputMsgText.Text = defaultMsg

        '* 旒hrが1ならus定のタイトルをset
        If title = "" Then
            ' An empty title argument falls back to this instance's stored caption.
            InputMsgDig.Text = Msg_Title_String
        Else
            InputMsgDig.Text = title
        End If

        '* モーダルウィンドウをsho
        InputMsgDig.ShowDialog()

        '* ユーザ[力テキストを取得
        InputBox = InputMsgDig.InputMsgText.Text

        '* オブジェクト残を求めず.
        InputMsgDig.Dispose()

    End Function

End Class
