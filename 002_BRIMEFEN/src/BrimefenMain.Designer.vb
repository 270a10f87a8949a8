Option Strict Off
Option Explicit On

Partial Public Class BrimefenMain
	Inherits System.Windows.Forms.Form

	'Windows フォームは、Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	Public WithEvents WaitMessage As System.Windows.Forms.Label
	Public WithEvents Message As System.Windows.Forms.Label
	'メモ: Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BrimefenMain))
		Me.Message = New System.Windows.Forms.Label
		Me.WaitMessage = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'Message
		'
		Me.Message.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Message.ForeColor = System.Drawing.Color.Black
		Me.Message.Location = New System.Drawing.Point(24, 24)
		Me.Message.Name = "Message"
		Me.Message.Size = New System.Drawing.Size(384, 24)
		Me.Message.TabIndex = 0
		Me.Message.Text = "データベースに原単位データを反映処理中"
		Me.Message.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'WaitMessage
		'
		Me.WaitMessage.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.WaitMessage.ForeColor = System.Drawing.Color.Black
		Me.WaitMessage.Location = New System.Drawing.Point(16, 64)
		Me.WaitMessage.Name = "WaitMessage"
		Me.WaitMessage.Size = New System.Drawing.Size(384, 24)
		Me.WaitMessage.TabIndex = 1
		Me.WaitMessage.Text = "しばらくお待ちください"
		Me.WaitMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'BrimefenMain
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(440, 110)
		Me.Controls.Add(Me.WaitMessage)
		Me.Controls.Add(Me.Message)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "BrimefenMain"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "データ反映中"
		Me.TopMost = True
		Me.ResumeLayout(False)

	End Sub

End Class
