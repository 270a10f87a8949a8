<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class F02_解説入力
#Region "Windows フォーム デザイナによって生成されたコード"

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F02_解説入力))
        Me.F02_Text_kaisetsu_e = New System.Windows.Forms.TextBox
        Me.F02_Text_kaisetsu2_e = New System.Windows.Forms.TextBox
        Me.F02_Text_kaisetsu2 = New System.Windows.Forms.TextBox
        Me.F02_Text_kaisetsu = New System.Windows.Forms.TextBox
        Me.F02_Button_Cansel = New System.Windows.Forms.Button
        Me.F02_Button_OK = New System.Windows.Forms.Button
        Me.F02_Label_title_e = New System.Windows.Forms.Label
        Me.F02_Label_title2_e = New System.Windows.Forms.Label
        Me.F02_Label_title_jban = New System.Windows.Forms.Label
        Me.F02_Label_title_eban = New System.Windows.Forms.Label
        Me.F02_Shape_JFrame = New System.Windows.Forms.Label
        Me.F02_Shape_EFrame = New System.Windows.Forms.Label
        Me.F02_Label_title2 = New System.Windows.Forms.Label
        Me.F02_Label_title = New System.Windows.Forms.Label
        Me.F02_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F02_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'F02_Text_kaisetsu_e
        '
        Me.F02_Text_kaisetsu_e.AcceptsReturn = True
        Me.F02_Text_kaisetsu_e.AutoSize = False
        Me.F02_Text_kaisetsu_e.BackColor = System.Drawing.Color.White
        Me.F02_Text_kaisetsu_e.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu_e.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu_e.Location = New System.Drawing.Point(16, 270)
        Me.F02_Text_kaisetsu_e.MaxLength = 65535
        Me.F02_Text_kaisetsu_e.Multiline = True
        Me.F02_Text_kaisetsu_e.Name = "F02_Text_kaisetsu_e"
        Me.F02_Text_kaisetsu_e.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu_e.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.F02_Text_kaisetsu_e.Size = New System.Drawing.Size(808, 80)
        Me.F02_Text_kaisetsu_e.TabIndex = 16
        Me.F02_Text_kaisetsu_e.Text = ""
        '
        'F02_Text_kaisetsu2_e
        '
        Me.F02_Text_kaisetsu2_e.AcceptsReturn = True
        Me.F02_Text_kaisetsu2_e.AutoSize = False
        Me.F02_Text_kaisetsu2_e.BackColor = System.Drawing.Color.White
        Me.F02_Text_kaisetsu2_e.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu2_e.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu2_e.Location = New System.Drawing.Point(16, 375)
        Me.F02_Text_kaisetsu2_e.MaxLength = 65535
        Me.F02_Text_kaisetsu2_e.Multiline = True
        Me.F02_Text_kaisetsu2_e.Name = "F02_Text_kaisetsu2_e"
        Me.F02_Text_kaisetsu2_e.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu2_e.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.F02_Text_kaisetsu2_e.Size = New System.Drawing.Size(808, 80)
        Me.F02_Text_kaisetsu2_e.TabIndex = 17
        Me.F02_Text_kaisetsu2_e.Text = ""
        '
        'F02_Text_kaisetsu2
        '
        Me.F02_Text_kaisetsu2.AcceptsReturn = True
        Me.F02_Text_kaisetsu2.AutoSize = False
        Me.F02_Text_kaisetsu2.BackColor = System.Drawing.Color.White
        Me.F02_Text_kaisetsu2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu2.Location = New System.Drawing.Point(16, 144)
        Me.F02_Text_kaisetsu2.MaxLength = 65535
        Me.F02_Text_kaisetsu2.Multiline = True
        Me.F02_Text_kaisetsu2.Name = "F02_Text_kaisetsu2"
        Me.F02_Text_kaisetsu2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.F02_Text_kaisetsu2.Size = New System.Drawing.Size(808, 80)
        Me.F02_Text_kaisetsu2.TabIndex = 15
        Me.F02_Text_kaisetsu2.Text = ""
        '
        'F02_Text_kaisetsu
        '
        Me.F02_Text_kaisetsu.AcceptsReturn = True
        Me.F02_Text_kaisetsu.AutoSize = False
        Me.F02_Text_kaisetsu.BackColor = System.Drawing.Color.White
        Me.F02_Text_kaisetsu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu.Location = New System.Drawing.Point(16, 40)
        Me.F02_Text_kaisetsu.MaxLength = 65535
        Me.F02_Text_kaisetsu.Multiline = True
        Me.F02_Text_kaisetsu.Name = "F02_Text_kaisetsu"
        Me.F02_Text_kaisetsu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.F02_Text_kaisetsu.Size = New System.Drawing.Size(808, 80)
        Me.F02_Text_kaisetsu.TabIndex = 14
        Me.F02_Text_kaisetsu.Text = ""
        '
        'F02_Button_Cansel
        '
        Me.F02_Button_Cansel.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_Cansel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_Cansel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_Cansel.Location = New System.Drawing.Point(752, 474)
        Me.F02_Button_Cansel.Name = "F02_Button_Cansel"
        Me.F02_Button_Cansel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_Cansel.Size = New System.Drawing.Size(77, 24)
        Me.F02_Button_Cansel.TabIndex = 19
        Me.F02_Button_Cansel.Text = "キャンセル"
        '
        'F02_Button_OK
        '
        Me.F02_Button_OK.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_OK.Location = New System.Drawing.Point(672, 474)
        Me.F02_Button_OK.Name = "F02_Button_OK"
        Me.F02_Button_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_OK.Size = New System.Drawing.Size(77, 24)
        Me.F02_Button_OK.TabIndex = 18
        Me.F02_Button_OK.Text = "OK"
        '
        'F02_Label_title_e
        '
        Me.F02_Label_title_e.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_title_e.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_title_e.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_title_e.ForeColor = System.Drawing.Color.White
        Me.F02_Label_title_e.Location = New System.Drawing.Point(16, 254)
        Me.F02_Label_title_e.Name = "F02_Label_title_e"
        Me.F02_Label_title_e.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_title_e.Size = New System.Drawing.Size(808, 16)
        Me.F02_Label_title_e.TabIndex = 25
        '
        'F02_Label_title2_e
        '
        Me.F02_Label_title2_e.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_title2_e.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_title2_e.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_title2_e.ForeColor = System.Drawing.Color.White
        Me.F02_Label_title2_e.Location = New System.Drawing.Point(16, 359)
        Me.F02_Label_title2_e.Name = "F02_Label_title2_e"
        Me.F02_Label_title2_e.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_title2_e.Size = New System.Drawing.Size(808, 19)
        Me.F02_Label_title2_e.TabIndex = 24
        '
        'F02_Label_title_jban
        '
        Me.F02_Label_title_jban.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Label_title_jban.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_title_jban.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_title_jban.Location = New System.Drawing.Point(16, 8)
        Me.F02_Label_title_jban.Name = "F02_Label_title_jban"
        Me.F02_Label_title_jban.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_title_jban.Size = New System.Drawing.Size(57, 16)
        Me.F02_Label_title_jban.TabIndex = 23
        Me.F02_Label_title_jban.Text = "日本語版"
        Me.F02_Label_title_jban.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F02_Label_title_eban
        '
        Me.F02_Label_title_eban.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Label_title_eban.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_title_eban.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_title_eban.Location = New System.Drawing.Point(16, 240)
        Me.F02_Label_title_eban.Name = "F02_Label_title_eban"
        Me.F02_Label_title_eban.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_title_eban.Size = New System.Drawing.Size(49, 15)
        Me.F02_Label_title_eban.TabIndex = 22
        Me.F02_Label_title_eban.Text = "英語版"
        Me.F02_Label_title_eban.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F02_Shape_JFrame
        '
        Me.F02_Shape_JFrame.BackColor = System.Drawing.Color.Transparent
        Me.F02_Shape_JFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F02_Shape_JFrame.Location = New System.Drawing.Point(8, 16)
        Me.F02_Shape_JFrame.Name = "F02_Shape_JFrame"
        Me.F02_Shape_JFrame.Size = New System.Drawing.Size(824, 220)
        Me.F02_Shape_JFrame.TabIndex = 26
        '
        'F02_Shape_EFrame
        '
        Me.F02_Shape_EFrame.BackColor = System.Drawing.Color.Transparent
        Me.F02_Shape_EFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F02_Shape_EFrame.Location = New System.Drawing.Point(8, 248)
        Me.F02_Shape_EFrame.Name = "F02_Shape_EFrame"
        Me.F02_Shape_EFrame.Size = New System.Drawing.Size(824, 220)
        Me.F02_Shape_EFrame.TabIndex = 27
        '
        'F02_Label_title2
        '
        Me.F02_Label_title2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_title2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_title2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_title2.ForeColor = System.Drawing.Color.White
        Me.F02_Label_title2.Location = New System.Drawing.Point(16, 128)
        Me.F02_Label_title2.Name = "F02_Label_title2"
        Me.F02_Label_title2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_title2.Size = New System.Drawing.Size(808, 19)
        Me.F02_Label_title2.TabIndex = 21
        '
        'F02_Label_title
        '
        Me.F02_Label_title.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_title.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_title.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_title.ForeColor = System.Drawing.Color.White
        Me.F02_Label_title.Location = New System.Drawing.Point(16, 24)
        Me.F02_Label_title.Name = "F02_Label_title"
        Me.F02_Label_title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_title.Size = New System.Drawing.Size(808, 19)
        Me.F02_Label_title.TabIndex = 20
        '
        'F02_HelpProvider
        '
        Me.F02_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F02_解説入力
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(850, 504)
        Me.Controls.Add(Me.F02_Text_kaisetsu_e)
        Me.Controls.Add(Me.F02_Text_kaisetsu2_e)
        Me.Controls.Add(Me.F02_Text_kaisetsu2)
        Me.Controls.Add(Me.F02_Text_kaisetsu)
        Me.Controls.Add(Me.F02_Button_Cansel)
        Me.Controls.Add(Me.F02_Button_OK)
        Me.Controls.Add(Me.F02_Label_title_e)
        Me.Controls.Add(Me.F02_Label_title2_e)
        Me.Controls.Add(Me.F02_Label_title_jban)
        Me.Controls.Add(Me.F02_Label_title_eban)
        Me.Controls.Add(Me.F02_Shape_EFrame)
        Me.Controls.Add(Me.F02_Label_title2)
        Me.Controls.Add(Me.F02_Label_title)
        Me.Controls.Add(Me.F02_Shape_JFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F02_HelpProvider.SetHelpKeyword(Me, "解説入力について")
        Me.F02_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F02_HelpProvider.SetHelpString(Me, "解説入力について")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F02_解説入力"
        Me.F02_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "環境ラベル作成支援システム-[解説]"
        Me.ResumeLayout(False)

    End Sub
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Public WithEvents F02_Text_kaisetsu_e As System.Windows.Forms.TextBox
    Public WithEvents F02_Text_kaisetsu2_e As System.Windows.Forms.TextBox
    Public WithEvents F02_Text_kaisetsu2 As System.Windows.Forms.TextBox
    Public WithEvents F02_Text_kaisetsu As System.Windows.Forms.TextBox
    Public WithEvents F02_Button_Cansel As System.Windows.Forms.Button
    Public WithEvents F02_Button_OK As System.Windows.Forms.Button
    Public WithEvents F02_Label_title_e As System.Windows.Forms.Label
    Public WithEvents F02_Label_title2_e As System.Windows.Forms.Label
    Public WithEvents F02_Label_title_jban As System.Windows.Forms.Label
    Public WithEvents F02_Label_title_eban As System.Windows.Forms.Label
    Public WithEvents F02_Shape_JFrame As System.Windows.Forms.Label
    Public WithEvents F02_Shape_EFrame As System.Windows.Forms.Label
    Public WithEvents F02_Label_title2 As System.Windows.Forms.Label
    Public WithEvents F02_Label_title As System.Windows.Forms.Label
    Dim WithEvents F02_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F02_HelpProvider As System.Windows.Forms.HelpProvider

#End Region
End Class
