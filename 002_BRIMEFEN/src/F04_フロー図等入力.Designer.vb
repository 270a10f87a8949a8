Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class F04_フロー図等入力
#Region "Windows フォーム デザイナで生成されたコード "
    'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F04_フロー図等入力))
        Me.F04_Button_buhin_disp = New System.Windows.Forms.Button
        Me.F01_Label_seihin2 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.F07_Button_F12 = New System.Windows.Forms.Button
        Me.F07_Button_F11 = New System.Windows.Forms.Button
        Me.F07_Button_F10 = New System.Windows.Forms.Button
        Me.F07_Button_F9 = New System.Windows.Forms.Button
        Me.F07_Button_F8 = New System.Windows.Forms.Button
        Me.F07_Button_F7 = New System.Windows.Forms.Button
        Me.F07_Button_F6 = New System.Windows.Forms.Button
        Me.F07_Button_F5 = New System.Windows.Forms.Button
        Me.F07_Button_F4 = New System.Windows.Forms.Button
        Me.F07_Button_F3 = New System.Windows.Forms.Button
        Me.F07_Button_F2 = New System.Windows.Forms.Button
        Me.F07_Button_F1 = New System.Windows.Forms.Button
        Me.F04_Line_1 = New System.Windows.Forms.Label
        Me.製品形式_TextBox1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.F04_Excel_Path_Text = New System.Windows.Forms.TextBox
        Me.F04_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F04_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'F04_Button_buhin_disp
        '
        Me.F04_Button_buhin_disp.BackColor = System.Drawing.SystemColors.Control
        Me.F04_Button_buhin_disp.Cursor = System.Windows.Forms.Cursors.Default
        Me.F04_Button_buhin_disp.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F04_Button_buhin_disp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F04_HelpProvider.SetHelpKeyword(Me.F04_Button_buhin_disp, "フロー図等入力メニュー(目次)")
        Me.F04_HelpProvider.SetHelpNavigator(Me.F04_Button_buhin_disp, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F04_HelpProvider.SetHelpString(Me.F04_Button_buhin_disp, "フロー図等入力メニュー(目次)")
        Me.F04_Button_buhin_disp.Location = New System.Drawing.Point(400, 232)
        Me.F04_Button_buhin_disp.Name = "F04_Button_buhin_disp"
        Me.F04_Button_buhin_disp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F04_HelpProvider.SetShowHelp(Me.F04_Button_buhin_disp, True)
        Me.F04_Button_buhin_disp.Size = New System.Drawing.Size(221, 33)
        Me.F04_Button_buhin_disp.TabIndex = 112
        Me.F04_Button_buhin_disp.Text = "フロー図編集"
        Me.F04_ToolTip.SetToolTip(Me.F04_Button_buhin_disp, "編集Ｅｘｃｅｌパス名称のExcelを開きフロー図シートの入力、編集を行います。")
        '
        'F01_Label_seihin2
        '
        Me.F01_Label_seihin2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F01_Label_seihin2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F01_Label_seihin2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Label_seihin2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_Label_seihin2.ForeColor = System.Drawing.Color.White
        Me.F01_Label_seihin2.Location = New System.Drawing.Point(240, 128)
        Me.F01_Label_seihin2.Name = "F01_Label_seihin2"
        Me.F01_Label_seihin2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Label_seihin2.Size = New System.Drawing.Size(144, 21)
        Me.F01_Label_seihin2.TabIndex = 110
        Me.F01_Label_seihin2.Text = "製品形式"
        Me.F01_Label_seihin2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(260, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(496, 56)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "フロー図等入力"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F07_Button_F12
        '
        Me.F07_Button_F12.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F12.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F12.Location = New System.Drawing.Point(920, 648)
        Me.F07_Button_F12.Name = "F07_Button_F12"
        Me.F07_Button_F12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F12.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F12.TabIndex = 129
        Me.F07_Button_F12.TabStop = False
        Me.F07_Button_F12.Text = "戻る"
        Me.F04_ToolTip.SetToolTip(Me.F07_Button_F12, "メニュー画面に戻ります。")
        '
        'F07_Button_F11
        '
        Me.F07_Button_F11.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F11.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F11.Enabled = False
        Me.F07_Button_F11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F11.Location = New System.Drawing.Point(840, 648)
        Me.F07_Button_F11.Name = "F07_Button_F11"
        Me.F07_Button_F11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F11.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F11.TabIndex = 128
        Me.F07_Button_F11.TabStop = False
        Me.F07_Button_F11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F07_Button_F10
        '
        Me.F07_Button_F10.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F10.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F10.Enabled = False
        Me.F07_Button_F10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F10.Location = New System.Drawing.Point(760, 648)
        Me.F07_Button_F10.Name = "F07_Button_F10"
        Me.F07_Button_F10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F10.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F10.TabIndex = 127
        Me.F07_Button_F10.TabStop = False
        '
        'F07_Button_F9
        '
        Me.F07_Button_F9.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F9.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F9.Enabled = False
        Me.F07_Button_F9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F9.Location = New System.Drawing.Point(680, 648)
        Me.F07_Button_F9.Name = "F07_Button_F9"
        Me.F07_Button_F9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F9.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F9.TabIndex = 126
        Me.F07_Button_F9.TabStop = False
        '
        'F07_Button_F8
        '
        Me.F07_Button_F8.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F8.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F8.Enabled = False
        Me.F07_Button_F8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F8.Location = New System.Drawing.Point(584, 648)
        Me.F07_Button_F8.Name = "F07_Button_F8"
        Me.F07_Button_F8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F8.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F8.TabIndex = 125
        Me.F07_Button_F8.TabStop = False
        '
        'F07_Button_F7
        '
        Me.F07_Button_F7.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F7.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F7.Enabled = False
        Me.F07_Button_F7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F7.Location = New System.Drawing.Point(504, 648)
        Me.F07_Button_F7.Name = "F07_Button_F7"
        Me.F07_Button_F7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F7.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F7.TabIndex = 124
        Me.F07_Button_F7.TabStop = False
        '
        'F07_Button_F6
        '
        Me.F07_Button_F6.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F6.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F6.Enabled = False
        Me.F07_Button_F6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F6.Location = New System.Drawing.Point(424, 648)
        Me.F07_Button_F6.Name = "F07_Button_F6"
        Me.F07_Button_F6.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F6.TabIndex = 123
        Me.F07_Button_F6.TabStop = False
        '
        'F07_Button_F5
        '
        Me.F07_Button_F5.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F5.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F5.Enabled = False
        Me.F07_Button_F5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F5.Location = New System.Drawing.Point(344, 648)
        Me.F07_Button_F5.Name = "F07_Button_F5"
        Me.F07_Button_F5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F5.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F5.TabIndex = 122
        Me.F07_Button_F5.TabStop = False
        '
        'F07_Button_F4
        '
        Me.F07_Button_F4.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F4.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F4.Enabled = False
        Me.F07_Button_F4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F4.Location = New System.Drawing.Point(264, 648)
        Me.F07_Button_F4.Name = "F07_Button_F4"
        Me.F07_Button_F4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F4.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F4.TabIndex = 121
        Me.F07_Button_F4.TabStop = False
        '
        'F07_Button_F3
        '
        Me.F07_Button_F3.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F3.Enabled = False
        Me.F07_Button_F3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F3.Location = New System.Drawing.Point(176, 648)
        Me.F07_Button_F3.Name = "F07_Button_F3"
        Me.F07_Button_F3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F3.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F3.TabIndex = 120
        Me.F07_Button_F3.TabStop = False
        '
        'F07_Button_F2
        '
        Me.F07_Button_F2.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F2.Enabled = False
        Me.F07_Button_F2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F2.Location = New System.Drawing.Point(96, 648)
        Me.F07_Button_F2.Name = "F07_Button_F2"
        Me.F07_Button_F2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F2.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F2.TabIndex = 119
        Me.F07_Button_F2.TabStop = False
        '
        'F07_Button_F1
        '
        Me.F07_Button_F1.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F1.Enabled = False
        Me.F07_Button_F1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F1.Location = New System.Drawing.Point(16, 648)
        Me.F07_Button_F1.Name = "F07_Button_F1"
        Me.F07_Button_F1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F1.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F1.TabIndex = 118
        Me.F07_Button_F1.TabStop = False
        '
        'F04_Line_1
        '
        Me.F04_Line_1.BackColor = System.Drawing.SystemColors.WindowText
        Me.F04_Line_1.Location = New System.Drawing.Point(16, 640)
        Me.F04_Line_1.Name = "F04_Line_1"
        Me.F04_Line_1.Size = New System.Drawing.Size(984, 1)
        Me.F04_Line_1.TabIndex = 130
        '
        '製品形式_TextBox1
        '
        Me.製品形式_TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.製品形式_TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.製品形式_TextBox1.Location = New System.Drawing.Point(390, 130)
        Me.製品形式_TextBox1.Name = "製品形式_TextBox1"
        Me.製品形式_TextBox1.ReadOnly = True
        Me.製品形式_TextBox1.Size = New System.Drawing.Size(384, 19)
        Me.製品形式_TextBox1.TabIndex = 255
        Me.製品形式_TextBox1.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(240, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(144, 48)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "編集Ｅｘｃｅｌパス名称"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F04_Excel_Path_Text
        '
        Me.F04_Excel_Path_Text.AutoSize = False
        Me.F04_Excel_Path_Text.BackColor = System.Drawing.SystemColors.Control
        Me.F04_Excel_Path_Text.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F04_Excel_Path_Text.Location = New System.Drawing.Point(390, 154)
        Me.F04_Excel_Path_Text.Multiline = True
        Me.F04_Excel_Path_Text.Name = "F04_Excel_Path_Text"
        Me.F04_Excel_Path_Text.ReadOnly = True
        Me.F04_Excel_Path_Text.Size = New System.Drawing.Size(384, 46)
        Me.F04_Excel_Path_Text.TabIndex = 255
        Me.F04_Excel_Path_Text.Text = ""
        '
        'F04_HelpProvider
        '
        Me.F04_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F04_フロー図等入力
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1018, 703)
        Me.Controls.Add(Me.製品形式_TextBox1)
        Me.Controls.Add(Me.F04_Excel_Path_Text)
        Me.Controls.Add(Me.F04_Line_1)
        Me.Controls.Add(Me.F07_Button_F12)
        Me.Controls.Add(Me.F07_Button_F11)
        Me.Controls.Add(Me.F07_Button_F10)
        Me.Controls.Add(Me.F07_Button_F9)
        Me.Controls.Add(Me.F07_Button_F8)
        Me.Controls.Add(Me.F07_Button_F7)
        Me.Controls.Add(Me.F07_Button_F6)
        Me.Controls.Add(Me.F07_Button_F5)
        Me.Controls.Add(Me.F07_Button_F4)
        Me.Controls.Add(Me.F07_Button_F3)
        Me.Controls.Add(Me.F07_Button_F2)
        Me.Controls.Add(Me.F07_Button_F1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.F04_Button_buhin_disp)
        Me.Controls.Add(Me.F01_Label_seihin2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F04_HelpProvider.SetHelpKeyword(Me, "フロー図等入力メニュー(目次)")
        Me.F04_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F04_HelpProvider.SetHelpString(Me, "フロー図等入力メニュー(目次)")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F04_フロー図等入力"
        Me.F04_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム－[フロー図等入力]"
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents F01_Label_seihin2 As System.Windows.Forms.Label
	Public WithEvents F07_Button_F12 As System.Windows.Forms.Button
	Public WithEvents F07_Button_F11 As System.Windows.Forms.Button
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
	Public WithEvents F04_Line_1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents 製品形式_TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents F04_Excel_Path_Text As System.Windows.Forms.TextBox
    Public WithEvents F04_Button_buhin_disp As System.Windows.Forms.Button
    Private WithEvents F04_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F04_HelpProvider As System.Windows.Forms.HelpProvider
#End Region
End Class
