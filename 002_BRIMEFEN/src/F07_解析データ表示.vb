' Declares the controls and setup of a Windows form that shows analysis data for one product. The
' public constructor runs the protected one, which builds the designer controls. It then creates
' the shared-calculation and display helper objects and passes the caller's product summary to the
' calculation helper. Both constructors remove the Close command from the window's system menu
' through user32 calls. Dispose releases the designer component container before the base form
' cleanup.
Imports VB = Microsoft.VisualBasic


Imports Excel = Microsoft.Office.Interop.Excel
Imports ADODB
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports ADOX

Partial Public Class F07_解析データ表示
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls through Handles clauses.
    ''' </summary>
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents F04_Line_1 As System.Windows.Forms.Label
    Public WithEvents F07_Button_F10 As System.Windows.Forms.Button
    Public WithEvents F07_Button_F9 As System.Windows.Forms.Button
    Public WithEvents F07_Button_F8 As System.Windows.Forms.Button
    Public WithEvents F07_Button_F7 As System.Windows.Forms.Button
    Public WithEvents F07_Button_F6 As System.Windows.Forms.Button
    Public WithEvents F07_Button_F5 As System.Windows.Forms.Button
    Public WithEvents F07_Button_F4 As System.Windows.Forms.Button
    Public WithEvents F07_Button_F3 As System.Windows.Forms.Button
    Public WithEvents F07_Button_F2 As System.Windows.Forms.Button
    Public WithEvents F07_Button_F1 As System.Windows.Forms.Button
    Public WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Button2 As System.Windows.Forms.Button
    Public WithEvents Button3 As System.Windows.Forms.Button
    Public WithEvents Button4 As System.Windows.Forms.Button
    Public WithEvents Button5 As System.Windows.Forms.Button
    Public WithEvents Button6 As System.Windows.Forms.Button
    Public WithEvents Button7 As System.Windows.Forms.Button
    Public WithEvents Button8 As System.Windows.Forms.Button
    Public WithEvents Button9 As System.Windows.Forms.Button
    Public WithEvents Button10 As System.Windows.Forms.Button
    Public WithEvents Button11 As System.Windows.Forms.Button
    Public WithEvents Button12 As System.Windows.Forms.Button
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents F01_Label_seihin As System.Windows.Forms.Label
    Public WithEvents F01_Label_SubTitle As System.Windows.Forms.Label
    Public WithEvents F07_TabControl As System.Windows.Forms.TabControl

    ''' <summary>
    ''' CCalc and CDisp are created only in the public constructor, so they remain Nothing when the
    ''' protected constructor runs alone.
    ''' </summary>
    Private CCalc As C07_共通処理
    Private CDisp As C07_解析データ表示
    Private 解析情報 As C07_解析項目
    Private Prog As WaitDialog
    Private Tab_Change_Esc_Flg As Integer = 0
    Private load_call_flg As Boolean = False
    Private bBackButtonPushed As Boolean = False

    ''' <summary>
    ''' GetSystemMenu with bRevert 0 returns the window's current system menu handle instead of
    ''' resetting it; RemoveMenu deletes one item from that menu.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    ''' <summary>
    ''' With MF_BYCOMMAND (0), RemoveMenu reads nPosition as the command ID SC_CLOSE rather than as
    ''' a position index.
    ''' </summary>
    Private Shared SC_CLOSE As Int32 = &HF060 'はずすメニュー
    Private Shared MF_BYCOMMAND As Int32 = &H0

    ''' <summary>
    ''' CCalc must exist before Product_Data is assigned, so the helper creation comes first.
    ''' </summary>
    Public Sub New(ByRef p As 製品概要画面情報)
        Me.New()
        Dim c As IntPtr = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(c, SC_CLOSE, MF_BYCOMMAND)
        CCalc = New C07_共通処理()
        CDisp = New C07_解析データ表示()
        CCalc.Product_Data = p
    End Sub

    ''' <summary>
    ''' Designer-facing constructor: builds the controls and removes Close but sets no helpers.
    ''' </summary>
    Protected Sub New()
        InitializeComponent()
        ' Reading Me.Handle forces the window handle to be created, so the system menu can be
        ' edited before the form is shown.
        Dim c As IntPtr = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(c, SC_CLOSE, MF_BYCOMMAND)
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer created no non-control components, hence the
        ' check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
