Partial Class F19_製品概要入力補助
#Region "Windows フォーム デザイナで生成されたコード "

	'フォームは Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F19_製品概要入力補助))
		Me.F19_Text_Eng = New System.Windows.Forms.TextBox
		Me.F19_Button_Cansel = New System.Windows.Forms.Button
		Me.F19_Button_OK = New System.Windows.Forms.Button
		Me.F19_Label_title_jban = New System.Windows.Forms.Label
		Me.F19_Label_title_eban = New System.Windows.Forms.Label
		Me.F19_Shape_JFrame = New System.Windows.Forms.Label
		Me.F19_Shape_EFrame = New System.Windows.Forms.Label
		Me.F19_Text_Jap = New System.Windows.Forms.TextBox
		Me.F19_Label = New System.Windows.Forms.Label
		Me.F19_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.SuspendLayout()
		'
		'F19_Text_Eng
		'
		Me.F19_Text_Eng.AcceptsReturn = True
		Me.F19_Text_Eng.AutoSize = False
		Me.F19_Text_Eng.BackColor = System.Drawing.Color.White
		Me.F19_Text_Eng.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.F19_Text_Eng.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F19_Text_Eng.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F19_Text_Eng.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.F19_Text_Eng.Location = New System.Drawing.Point(16, 160)
		Me.F19_Text_Eng.MaxLength = 255
		Me.F19_Text_Eng.Multiline = True
		Me.F19_Text_Eng.Name = "F19_Text_Eng"
		Me.F19_Text_Eng.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F19_Text_Eng.Size = New System.Drawing.Size(497, 56)
		Me.F19_Text_Eng.TabIndex = 16
		Me.F19_Text_Eng.Text = ""
		'
		'F19_Button_Cansel
		'
		Me.F19_Button_Cansel.BackColor = System.Drawing.SystemColors.Control
		Me.F19_Button_Cansel.Cursor = System.Windows.Forms.Cursors.Default
		Me.F19_Button_Cansel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F19_Button_Cansel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F19_Button_Cansel.Location = New System.Drawing.Point(424, 248)
		Me.F19_Button_Cansel.Name = "F19_Button_Cansel"
		Me.F19_Button_Cansel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F19_Button_Cansel.Size = New System.Drawing.Size(100, 32)
		Me.F19_Button_Cansel.TabIndex = 19
		Me.F19_Button_Cansel.Text = "キャンセル"
		'
		'F19_Button_OK
		'
		Me.F19_Button_OK.BackColor = System.Drawing.SystemColors.Control
		Me.F19_Button_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.F19_Button_OK.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F19_Button_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F19_Button_OK.Location = New System.Drawing.Point(320, 248)
		Me.F19_Button_OK.Name = "F19_Button_OK"
		Me.F19_Button_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F19_Button_OK.Size = New System.Drawing.Size(100, 32)
		Me.F19_Button_OK.TabIndex = 18
		Me.F19_Button_OK.Text = "OK"
		'
		'F19_Label_title_jban
		'
		Me.F19_Label_title_jban.BackColor = System.Drawing.SystemColors.Control
		Me.F19_Label_title_jban.Cursor = System.Windows.Forms.Cursors.Default
		Me.F19_Label_title_jban.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F19_Label_title_jban.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F19_Label_title_jban.Location = New System.Drawing.Point(16, 32)
		Me.F19_Label_title_jban.Name = "F19_Label_title_jban"
		Me.F19_Label_title_jban.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F19_Label_title_jban.Size = New System.Drawing.Size(57, 16)
		Me.F19_Label_title_jban.TabIndex = 23
		Me.F19_Label_title_jban.Text = "日本語版"
		Me.F19_Label_title_jban.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'F19_Label_title_eban
		'
		Me.F19_Label_title_eban.BackColor = System.Drawing.SystemColors.Control
		Me.F19_Label_title_eban.Cursor = System.Windows.Forms.Cursors.Default
		Me.F19_Label_title_eban.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F19_Label_title_eban.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F19_Label_title_eban.Location = New System.Drawing.Point(16, 136)
		Me.F19_Label_title_eban.Name = "F19_Label_title_eban"
		Me.F19_Label_title_eban.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F19_Label_title_eban.Size = New System.Drawing.Size(49, 15)
		Me.F19_Label_title_eban.TabIndex = 22
		Me.F19_Label_title_eban.Text = "英語版"
		Me.F19_Label_title_eban.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'F19_Shape_JFrame
		'
		Me.F19_Shape_JFrame.BackColor = System.Drawing.Color.Transparent
		Me.F19_Shape_JFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F19_Shape_JFrame.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F19_Shape_JFrame.Location = New System.Drawing.Point(8, 40)
		Me.F19_Shape_JFrame.Name = "F19_Shape_JFrame"
		Me.F19_Shape_JFrame.Size = New System.Drawing.Size(513, 88)
		Me.F19_Shape_JFrame.TabIndex = 26
		'
		'F19_Shape_EFrame
		'
		Me.F19_Shape_EFrame.BackColor = System.Drawing.Color.Transparent
		Me.F19_Shape_EFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F19_Shape_EFrame.Location = New System.Drawing.Point(8, 144)
		Me.F19_Shape_EFrame.Name = "F19_Shape_EFrame"
		Me.F19_Shape_EFrame.Size = New System.Drawing.Size(513, 96)
		Me.F19_Shape_EFrame.TabIndex = 27
		'
		'F19_Text_Jap
		'
		Me.F19_Text_Jap.AcceptsReturn = True
		Me.F19_Text_Jap.AutoSize = False
		Me.F19_Text_Jap.BackColor = System.Drawing.Color.White
		Me.F19_Text_Jap.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.F19_Text_Jap.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F19_Text_Jap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F19_Text_Jap.Location = New System.Drawing.Point(16, 56)
		Me.F19_Text_Jap.MaxLength = 255
		Me.F19_Text_Jap.Multiline = True
		Me.F19_Text_Jap.Name = "F19_Text_Jap"
		Me.F19_Text_Jap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F19_Text_Jap.Size = New System.Drawing.Size(497, 56)
		Me.F19_Text_Jap.TabIndex = 28
		Me.F19_Text_Jap.Text = ""
		'
		'F19_Label
		'
		Me.F19_Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F19_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F19_Label.Cursor = System.Windows.Forms.Cursors.Default
		Me.F19_Label.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F19_Label.ForeColor = System.Drawing.Color.White
		Me.F19_Label.Location = New System.Drawing.Point(8, 8)
		Me.F19_Label.Name = "F19_Label"
		Me.F19_Label.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F19_Label.Size = New System.Drawing.Size(512, 19)
		Me.F19_Label.TabIndex = 29
		Me.F19_Label.Text = "エコリーフ作成事業者名"
		Me.F19_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'HelpProvider1
		'
		Me.HelpProvider1.HelpNamespace = "BRIMEFENHelp.chm"
		'
		'F19_製品概要入力補助
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(532, 286)
		Me.Controls.Add(Me.F19_Text_Jap)
		Me.Controls.Add(Me.F19_Label)
		Me.Controls.Add(Me.F19_Text_Eng)
		Me.Controls.Add(Me.F19_Button_Cansel)
		Me.Controls.Add(Me.F19_Button_OK)
		Me.Controls.Add(Me.F19_Label_title_jban)
		Me.Controls.Add(Me.F19_Label_title_eban)
		Me.Controls.Add(Me.F19_Shape_JFrame)
		Me.Controls.Add(Me.F19_Shape_EFrame)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "F19_製品概要入力補助"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "エコリーフ環境ラベル作成支援システム－[製品概要入力]"
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents F19_Shape_EFrame As System.Windows.Forms.Label
	Public WithEvents F19_Text_Jap As System.Windows.Forms.TextBox
	Public WithEvents F19_Shape_JFrame As System.Windows.Forms.Label
	Public WithEvents F19_Label_title_eban As System.Windows.Forms.Label
	Public WithEvents F19_Label_title_jban As System.Windows.Forms.Label
	Private WithEvents F19_ToolTip As System.Windows.Forms.ToolTip
	Public WithEvents F19_Button_OK As System.Windows.Forms.Button
	Public WithEvents F19_Text_Eng As System.Windows.Forms.TextBox
	Public WithEvents F19_Label As System.Windows.Forms.Label
	Public WithEvents F19_Button_Cansel As System.Windows.Forms.Button
	Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region

End Class
