Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class F131_部組名称入力
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	Public Sub New()
		MyBase.New()
        'Windows フォーム デザイナでの作成をサポートします。
        InitializeComponent()
		'X ボタンを削除する WIN32 コード
		Dim hMenu As IntPtr
		hMenu = GetSystemMenu(Me.Handle, 0)
		Call RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
	End Sub
	Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
	Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
	'X ボタンを削除する定数
    Private Shared SC_CLOSE As Integer = &HF060  'X ボタン
	Private Shared MF_BYCOMMAND As Integer = &H0
	'フォームが dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
    Public WithEvents F131_Text_1 As System.Windows.Forms.TextBox
    Public WithEvents F131_Button_Cancel As System.Windows.Forms.Button
    Public WithEvents F131_Button_OK As System.Windows.Forms.Button
    Public WithEvents F131_Label_1 As System.Windows.Forms.Label
    Private WithEvents F131_ToolTip As System.Windows.Forms.ToolTip
	Private WithEvents F131_HelpProvider As System.Windows.Forms.HelpProvider
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F131_部組名称入力))
        Me.F131_Text_1 = New System.Windows.Forms.TextBox
        Me.F131_Button_Cancel = New System.Windows.Forms.Button
        Me.F131_Button_OK = New System.Windows.Forms.Button
        Me.F131_Label_1 = New System.Windows.Forms.Label
        Me.F131_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F131_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'F131_Text_1
        '
        Me.F131_Text_1.AcceptsReturn = True
        Me.F131_Text_1.AutoSize = False
        Me.F131_Text_1.BackColor = System.Drawing.SystemColors.Window
        Me.F131_Text_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F131_Text_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F131_Text_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F131_Text_1.Location = New System.Drawing.Point(8, 40)
        Me.F131_Text_1.MaxLength = 30
        Me.F131_Text_1.Name = "F131_Text_1"
        Me.F131_Text_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F131_Text_1.Size = New System.Drawing.Size(448, 24)
        Me.F131_Text_1.TabIndex = 4
        Me.F131_Text_1.Text = ""
        '
        'F131_Button_Cancel
        '
        Me.F131_Button_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.F131_Button_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F131_Button_Cancel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F131_Button_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F131_Button_Cancel.Location = New System.Drawing.Point(356, 77)
        Me.F131_Button_Cancel.Name = "F131_Button_Cancel"
        Me.F131_Button_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F131_Button_Cancel.Size = New System.Drawing.Size(100, 32)
        Me.F131_Button_Cancel.TabIndex = 6
        Me.F131_Button_Cancel.Text = "ｷｬﾝｾﾙ"
        '
        'F131_Button_OK
        '
        Me.F131_Button_OK.BackColor = System.Drawing.SystemColors.Control
        Me.F131_Button_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.F131_Button_OK.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F131_Button_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F131_Button_OK.Location = New System.Drawing.Point(252, 77)
        Me.F131_Button_OK.Name = "F131_Button_OK"
        Me.F131_Button_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F131_Button_OK.Size = New System.Drawing.Size(100, 32)
        Me.F131_Button_OK.TabIndex = 5
        Me.F131_Button_OK.Text = "OK"
        '
        'F131_Label_1
        '
        Me.F131_Label_1.BackColor = System.Drawing.SystemColors.Control
        Me.F131_Label_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F131_Label_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F131_Label_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F131_Label_1.Location = New System.Drawing.Point(8, 11)
        Me.F131_Label_1.Name = "F131_Label_1"
        Me.F131_Label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F131_Label_1.Size = New System.Drawing.Size(289, 16)
        Me.F131_Label_1.TabIndex = 7
        Me.F131_Label_1.Text = "追加する部組名称を入力してください。"
        '
        'F131_HelpProvider
        '
        Me.F131_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F131_部組名称入力
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(464, 118)
        Me.Controls.Add(Me.F131_Text_1)
        Me.Controls.Add(Me.F131_Button_Cancel)
        Me.Controls.Add(Me.F131_Button_OK)
        Me.Controls.Add(Me.F131_Label_1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F131_部組名称入力"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
