Partial Class F15_製品形式入力
#Region " Windows フォーム デザイナで生成されたコード "

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

	Public WithEvents F15_Text_1 As System.Windows.Forms.TextBox
	Public WithEvents F15_Button_Cancel As System.Windows.Forms.Button
	Public WithEvents F15_Button_OK As System.Windows.Forms.Button
	Public WithEvents F15_Label_1 As System.Windows.Forms.Label
	Private WithEvents F15_ToolTip As System.Windows.Forms.ToolTip
	Private WithEvents F15_HelpProvider As System.Windows.Forms.HelpProvider

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F15_製品形式入力))
		Me.F15_Text_1 = New System.Windows.Forms.TextBox()
		Me.F15_Button_Cancel = New System.Windows.Forms.Button()
		Me.F15_Button_OK = New System.Windows.Forms.Button()
		Me.F15_Label_1 = New System.Windows.Forms.Label()
		Me.F15_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.F15_HelpProvider = New System.Windows.Forms.HelpProvider()
		Me.SuspendLayout()
		'
		'F15_Text_1
		'
		Me.F15_Text_1.AcceptsReturn = True
		Me.F15_Text_1.AutoSize = False
		Me.F15_Text_1.BackColor = System.Drawing.SystemColors.Window
		Me.F15_Text_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.F15_Text_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F15_Text_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F15_Text_1.Location = New System.Drawing.Point(8, 40)
		Me.F15_Text_1.MaxLength = 30
		Me.F15_Text_1.Name = "F15_Text_1"
		Me.F15_Text_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F15_Text_1.Size = New System.Drawing.Size(448, 24)
		Me.F15_Text_1.TabIndex = 4
		Me.F15_Text_1.Text = ""
		'
		'F15_Button_Cancel
		'
		Me.F15_Button_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.F15_Button_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.F15_Button_Cancel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F15_Button_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F15_Button_Cancel.Location = New System.Drawing.Point(356, 77)
		Me.F15_Button_Cancel.Name = "F15_Button_Cancel"
		Me.F15_Button_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F15_Button_Cancel.Size = New System.Drawing.Size(100, 32)
		Me.F15_Button_Cancel.TabIndex = 6
		Me.F15_Button_Cancel.Text = "ｷｬﾝｾﾙ"
		'
		'F15_Button_OK
		'
		Me.F15_Button_OK.BackColor = System.Drawing.SystemColors.Control
		Me.F15_Button_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.F15_Button_OK.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F15_Button_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F15_Button_OK.Location = New System.Drawing.Point(252, 77)
		Me.F15_Button_OK.Name = "F15_Button_OK"
		Me.F15_Button_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F15_Button_OK.Size = New System.Drawing.Size(100, 32)
		Me.F15_Button_OK.TabIndex = 5
		Me.F15_Button_OK.Text = "OK"
		'
		'F15_Label_1
		'
		Me.F15_Label_1.BackColor = System.Drawing.SystemColors.Control
		Me.F15_Label_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.F15_Label_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F15_Label_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F15_Label_1.Location = New System.Drawing.Point(8, 11)
		Me.F15_Label_1.Name = "F15_Label_1"
		Me.F15_Label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F15_Label_1.Size = New System.Drawing.Size(289, 16)
		Me.F15_Label_1.TabIndex = 7
		Me.F15_Label_1.Text = "コピー後の製品形式を入力してください。"
		'
		'F15_HelpProvider
		'
		Me.F15_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
		'
		'F15_製品形式入力
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(464, 118)
		Me.Controls.Add(Me.F15_Text_1)
		Me.Controls.Add(Me.F15_Button_Cancel)
		Me.Controls.Add(Me.F15_Button_OK)
		Me.Controls.Add(Me.F15_Label_1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.F15_HelpProvider.SetHelpKeyword(Me, "既存の製品形式をコピーして別名で登録するには")
		Me.F15_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
		Me.F15_HelpProvider.SetHelpString(Me, "既存の製品形式をコピーして別名で登録するには")
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "F15_製品形式入力"
		Me.F15_HelpProvider.SetShowHelp(Me, True)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "エコリーフ環境ラベル作成支援システム"
		Me.ResumeLayout(False)

	End Sub
#End Region

End Class
