Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class F03_計上ステージ表示
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	Public Sub New()
		MyBase.New()
		'Windows フォーム デザイナでの作成をサポートします。
		InitializeComponent()
	End Sub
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
	Public WithEvents F03_Label_計上ステージ As System.Windows.Forms.Label
	Public WithEvents F03_List_計上ステージ As System.Windows.Forms.ListBox
	Public WithEvents F03_Button_閉じる As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.F03_Label_計上ステージ = New System.Windows.Forms.Label
		Me.F03_List_計上ステージ = New System.Windows.Forms.ListBox
		Me.F03_Button_閉じる = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'F03_Label_計上ステージ
		'
		Me.F03_Label_計上ステージ.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label_計上ステージ.Location = New System.Drawing.Point(8, 11)
		Me.F03_Label_計上ステージ.Name = "F03_Label_計上ステージ"
		Me.F03_Label_計上ステージ.Size = New System.Drawing.Size(340, 20)
		Me.F03_Label_計上ステージ.TabIndex = 0
		'
		'F03_List_計上ステージ
		'
		Me.F03_List_計上ステージ.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_List_計上ステージ.ItemHeight = 15
		Me.F03_List_計上ステージ.Location = New System.Drawing.Point(8, 36)
		Me.F03_List_計上ステージ.Name = "F03_List_計上ステージ"
		Me.F03_List_計上ステージ.Size = New System.Drawing.Size(340, 124)
		Me.F03_List_計上ステージ.TabIndex = 1
		'
		'F03_Button_閉じる
		'
		Me.F03_Button_閉じる.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Button_閉じる.Location = New System.Drawing.Point(248, 168)
		Me.F03_Button_閉じる.Name = "F03_Button_閉じる"
		Me.F03_Button_閉じる.Size = New System.Drawing.Size(100, 32)
		Me.F03_Button_閉じる.TabIndex = 2
		Me.F03_Button_閉じる.Text = "閉じる"
		'
		'F03_計上ステージ表示
		'
		Me.AcceptButton = Me.F03_Button_閉じる
		Me.CancelButton = Me.F03_Button_閉じる
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(356, 208)
		Me.Controls.Add(Me.F03_Label_計上ステージ)
		Me.Controls.Add(Me.F03_List_計上ステージ)
		Me.Controls.Add(Me.F03_Button_閉じる)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "F03_計上ステージ表示"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "計上ステージ"
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
