Partial Public Class F06_ラベル作成用データ表示
	Inherits System.Windows.Forms.Form


	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F06_ラベル作成用データ表示))
        Me.F06_TabControl = New System.Windows.Forms.TabControl
        Me.F06_ラベル作成用_一括処理 = New System.Windows.Forms.TabPage
        Me.F06_重量修正_Grp = New System.Windows.Forms.GroupBox
        Me.F06_重量更新ボタン = New System.Windows.Forms.Button
        Me.F06_Text_seihinkg = New System.Windows.Forms.TextBox
        Me.F06_Text_zentai = New System.Windows.Forms.TextBox
        Me.F06_Text_housou = New System.Windows.Forms.TextBox
        Me.F06_Label_zentai = New System.Windows.Forms.Label
        Me.F06_Label_housou = New System.Windows.Forms.Label
        Me.F06_Label_seihinkg = New System.Windows.Forms.Label
        Me.F06_表示オプション_Grp = New System.Windows.Forms.GroupBox
        Me.F06_PEADグラフ自動作成_chk = New System.Windows.Forms.CheckBox
        Me.F06_一括処理_TreeView = New System.Windows.Forms.TreeView
        Me.F06_ファイル作成保存_GBox = New System.Windows.Forms.GroupBox
        Me.F06_JEMAI提出_J_Button = New System.Windows.Forms.Button
        Me.F06_JEMAI提出_E_Button = New System.Windows.Forms.Button
        Me.F06_形式_Text = New System.Windows.Forms.TextBox
        Me.F06_製品形式_Label9 = New System.Windows.Forms.Label
        Me.F06_内訳データ表示_GBox = New System.Windows.Forms.GroupBox
        Me.F06_更新履歴管理_Button = New System.Windows.Forms.Button
        Me.F06_LCIA計算書表示_Button = New System.Windows.Forms.Button
        Me.F06_LCI計算書表示_Button = New System.Windows.Forms.Button
        Me.F06_ステージ表示_Button = New System.Windows.Forms.Button
        Me.F06_製造サイト表示_Button = New System.Windows.Forms.Button
        Me.F06_製品表示_Button = New System.Windows.Forms.Button
        Me.F06_公開データ表示_GBox = New System.Windows.Forms.GroupBox
        Me.F06_Button_sei_disp_E = New System.Windows.Forms.Button
        Me.F06_Button_peids_disp_E = New System.Windows.Forms.Button
        Me.F06_Button_pead_disp_E = New System.Windows.Forms.Button
        Me.F06_Button_pead_disp_J = New System.Windows.Forms.Button
        Me.F06_Button_peids_disp_J = New System.Windows.Forms.Button
        Me.F06_Button_sei_disp_J = New System.Windows.Forms.Button
        Me.F06_ButtonPanel = New System.Windows.Forms.Panel
        Me.F06_Line = New System.Windows.Forms.Label
        Me.F06_戻る_Button = New System.Windows.Forms.Button
        Me.F06_計算_Button = New System.Windows.Forms.Button
        Me.F06_Button1 = New System.Windows.Forms.Button
        Me.F06_Button2 = New System.Windows.Forms.Button
        Me.F06_Button3 = New System.Windows.Forms.Button
        Me.F06_Button4 = New System.Windows.Forms.Button
        Me.F06_Button5 = New System.Windows.Forms.Button
        Me.F06_Button6 = New System.Windows.Forms.Button
        Me.F06_Button7 = New System.Windows.Forms.Button
        Me.F06_Button8 = New System.Windows.Forms.Button
        Me.F06_Button9 = New System.Windows.Forms.Button
        Me.F06_Button10 = New System.Windows.Forms.Button
        Me.F06_ラベル作成_リサイクル = New System.Windows.Forms.TabPage
        Me.F06_R_表示オプション_Grp = New System.Windows.Forms.GroupBox
        Me.F06_R_PEADグラフ自動作成_chk = New System.Windows.Forms.CheckBox
        Me.F06_R_重量修正_Grp = New System.Windows.Forms.GroupBox
        Me.F06_R_重量更新ボタン = New System.Windows.Forms.Button
        Me.F06_R_Text_seihinkg = New System.Windows.Forms.TextBox
        Me.F06_R_Text_zentai = New System.Windows.Forms.TextBox
        Me.F06_R_Text_housou = New System.Windows.Forms.TextBox
        Me.F06_R_Label_zentai = New System.Windows.Forms.Label
        Me.F06_R_Label_housou = New System.Windows.Forms.Label
        Me.F06_R_Label_seihinkg = New System.Windows.Forms.Label
        Me.F06_Recycle_ファイル作成保存_GBox = New System.Windows.Forms.GroupBox
        Me.F06_R_JEMAI提出_J_Button = New System.Windows.Forms.Button
        Me.F06_R_JEMAI提出_E_Button = New System.Windows.Forms.Button
        Me.F06_リサイクル_TreeView = New System.Windows.Forms.TreeView
        Me.F06_Recycle_内訳データ表示_GBox = New System.Windows.Forms.GroupBox
        Me.F06_R_更新履歴管理_Button = New System.Windows.Forms.Button
        Me.F06_R_LCIA計算書表示_Button = New System.Windows.Forms.Button
        Me.F06_R_LCI計算書表示_Button = New System.Windows.Forms.Button
        Me.F06_R_ステージ表示_Button = New System.Windows.Forms.Button
        Me.F06_R_製造サイト表示_Button = New System.Windows.Forms.Button
        Me.F06_R_製品表示_Button = New System.Windows.Forms.Button
        Me.F06_Recycle_公開データ表示_GBox = New System.Windows.Forms.GroupBox
        Me.F06_R_Button_sei_disp_E = New System.Windows.Forms.Button
        Me.F06_R_Button_peids_disp_E = New System.Windows.Forms.Button
        Me.F06_R_Button_pead_disp_E = New System.Windows.Forms.Button
        Me.F06_R_Button_pead_disp_J = New System.Windows.Forms.Button
        Me.F06_R_Button_peids_disp_J = New System.Windows.Forms.Button
        Me.F06_R_Button_sei_disp_J = New System.Windows.Forms.Button
        Me.F06_ButtonPanel_R = New System.Windows.Forms.Panel
        Me.F06_Line_R = New System.Windows.Forms.Label
        Me.F06_戻る_Button_R = New System.Windows.Forms.Button
        Me.F06_計算_Button_R = New System.Windows.Forms.Button
        Me.F06_Button1_R = New System.Windows.Forms.Button
        Me.F06_Button2_R = New System.Windows.Forms.Button
        Me.F06_Button3_R = New System.Windows.Forms.Button
        Me.F06_Button4_R = New System.Windows.Forms.Button
        Me.F06_Button5_R = New System.Windows.Forms.Button
        Me.F06_Button6_R = New System.Windows.Forms.Button
        Me.F06_Button7_R = New System.Windows.Forms.Button
        Me.F06_Button8_R = New System.Windows.Forms.Button
        Me.F06_Button9_R = New System.Windows.Forms.Button
        Me.F06_Button10_R = New System.Windows.Forms.Button
        Me.F06_R_形式_Text = New System.Windows.Forms.TextBox
        Me.F06_製品形式_Label_R = New System.Windows.Forms.Label
        Me.F06_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F06_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.F06_TabControl.SuspendLayout()
        Me.F06_ラベル作成用_一括処理.SuspendLayout()
        Me.F06_重量修正_Grp.SuspendLayout()
        Me.F06_表示オプション_Grp.SuspendLayout()
        Me.F06_ファイル作成保存_GBox.SuspendLayout()
        Me.F06_内訳データ表示_GBox.SuspendLayout()
        Me.F06_公開データ表示_GBox.SuspendLayout()
        Me.F06_ButtonPanel.SuspendLayout()
        Me.F06_ラベル作成_リサイクル.SuspendLayout()
        Me.F06_R_表示オプション_Grp.SuspendLayout()
        Me.F06_R_重量修正_Grp.SuspendLayout()
        Me.F06_Recycle_ファイル作成保存_GBox.SuspendLayout()
        Me.F06_Recycle_内訳データ表示_GBox.SuspendLayout()
        Me.F06_Recycle_公開データ表示_GBox.SuspendLayout()
        Me.F06_ButtonPanel_R.SuspendLayout()
        Me.SuspendLayout()
        '
        'F06_TabControl
        '
        Me.F06_TabControl.Controls.Add(Me.F06_ラベル作成用_一括処理)
        Me.F06_TabControl.Controls.Add(Me.F06_ラベル作成_リサイクル)
        Me.F06_TabControl.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_TabControl.ItemSize = New System.Drawing.Size(100, 30)
        Me.F06_TabControl.Location = New System.Drawing.Point(4, 8)
        Me.F06_TabControl.Name = "F06_TabControl"
        Me.F06_TabControl.SelectedIndex = 0
        Me.F06_TabControl.Size = New System.Drawing.Size(1008, 680)
        Me.F06_TabControl.TabIndex = 0
        '
        'F06_ラベル作成用_一括処理
        '
        Me.F06_ラベル作成用_一括処理.Controls.Add(Me.F06_重量修正_Grp)
        Me.F06_ラベル作成用_一括処理.Controls.Add(Me.F06_表示オプション_Grp)
        Me.F06_ラベル作成用_一括処理.Controls.Add(Me.F06_一括処理_TreeView)
        Me.F06_ラベル作成用_一括処理.Controls.Add(Me.F06_ファイル作成保存_GBox)
        Me.F06_ラベル作成用_一括処理.Controls.Add(Me.F06_形式_Text)
        Me.F06_ラベル作成用_一括処理.Controls.Add(Me.F06_製品形式_Label9)
        Me.F06_ラベル作成用_一括処理.Controls.Add(Me.F06_内訳データ表示_GBox)
        Me.F06_ラベル作成用_一括処理.Controls.Add(Me.F06_公開データ表示_GBox)
        Me.F06_ラベル作成用_一括処理.Controls.Add(Me.F06_ButtonPanel)
        Me.F06_ラベル作成用_一括処理.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.F06_ラベル作成用_一括処理.Location = New System.Drawing.Point(4, 34)
        Me.F06_ラベル作成用_一括処理.Name = "F06_ラベル作成用_一括処理"
        Me.F06_ラベル作成用_一括処理.Size = New System.Drawing.Size(1000, 642)
        Me.F06_ラベル作成用_一括処理.TabIndex = 0
        Me.F06_ラベル作成用_一括処理.Text = "一括処理"
        '
        'F06_重量修正_Grp
        '
        Me.F06_重量修正_Grp.Controls.Add(Me.F06_重量更新ボタン)
        Me.F06_重量修正_Grp.Controls.Add(Me.F06_Text_seihinkg)
        Me.F06_重量修正_Grp.Controls.Add(Me.F06_Text_zentai)
        Me.F06_重量修正_Grp.Controls.Add(Me.F06_Text_housou)
        Me.F06_重量修正_Grp.Controls.Add(Me.F06_Label_zentai)
        Me.F06_重量修正_Grp.Controls.Add(Me.F06_Label_housou)
        Me.F06_重量修正_Grp.Controls.Add(Me.F06_Label_seihinkg)
        Me.F06_重量修正_Grp.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_重量修正_Grp.Location = New System.Drawing.Point(256, 64)
        Me.F06_重量修正_Grp.Name = "F06_重量修正_Grp"
        Me.F06_重量修正_Grp.Size = New System.Drawing.Size(240, 360)
        Me.F06_重量修正_Grp.TabIndex = 314
        Me.F06_重量修正_Grp.TabStop = False
        Me.F06_重量修正_Grp.Text = "重量修正"
        '
        'F06_重量更新ボタン
        '
        Me.F06_重量更新ボタン.Location = New System.Drawing.Point(112, 290)
        Me.F06_重量更新ボタン.Name = "F06_重量更新ボタン"
        Me.F06_重量更新ボタン.Size = New System.Drawing.Size(112, 33)
        Me.F06_重量更新ボタン.TabIndex = 212
        Me.F06_重量更新ボタン.Text = "更新"
        '
        'F06_Text_seihinkg
        '
        Me.F06_Text_seihinkg.AcceptsReturn = True
        Me.F06_Text_seihinkg.AutoSize = False
        Me.F06_Text_seihinkg.BackColor = System.Drawing.Color.White
        Me.F06_Text_seihinkg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F06_Text_seihinkg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F06_Text_seihinkg.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F06_Text_seihinkg.Location = New System.Drawing.Point(12, 64)
        Me.F06_Text_seihinkg.MaxLength = 50
        Me.F06_Text_seihinkg.Name = "F06_Text_seihinkg"
        Me.F06_Text_seihinkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Text_seihinkg.Size = New System.Drawing.Size(216, 21)
        Me.F06_Text_seihinkg.TabIndex = 209
        Me.F06_Text_seihinkg.Text = ""
        Me.F06_Text_seihinkg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'F06_Text_zentai
        '
        Me.F06_Text_zentai.AcceptsReturn = True
        Me.F06_Text_zentai.AutoSize = False
        Me.F06_Text_zentai.BackColor = System.Drawing.Color.White
        Me.F06_Text_zentai.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F06_Text_zentai.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F06_Text_zentai.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F06_Text_zentai.Location = New System.Drawing.Point(12, 216)
        Me.F06_Text_zentai.MaxLength = 50
        Me.F06_Text_zentai.Name = "F06_Text_zentai"
        Me.F06_Text_zentai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Text_zentai.Size = New System.Drawing.Size(216, 21)
        Me.F06_Text_zentai.TabIndex = 211
        Me.F06_Text_zentai.Text = ""
        Me.F06_Text_zentai.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'F06_Text_housou
        '
        Me.F06_Text_housou.AcceptsReturn = True
        Me.F06_Text_housou.AutoSize = False
        Me.F06_Text_housou.BackColor = System.Drawing.Color.White
        Me.F06_Text_housou.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F06_Text_housou.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F06_Text_housou.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F06_Text_housou.Location = New System.Drawing.Point(12, 136)
        Me.F06_Text_housou.MaxLength = 50
        Me.F06_Text_housou.Name = "F06_Text_housou"
        Me.F06_Text_housou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Text_housou.Size = New System.Drawing.Size(216, 21)
        Me.F06_Text_housou.TabIndex = 210
        Me.F06_Text_housou.Text = ""
        Me.F06_Text_housou.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'F06_Label_zentai
        '
        Me.F06_Label_zentai.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F06_Label_zentai.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F06_Label_zentai.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Label_zentai.ForeColor = System.Drawing.Color.White
        Me.F06_Label_zentai.Location = New System.Drawing.Point(12, 192)
        Me.F06_Label_zentai.Name = "F06_Label_zentai"
        Me.F06_Label_zentai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Label_zentai.Size = New System.Drawing.Size(216, 21)
        Me.F06_Label_zentai.TabIndex = 208
        Me.F06_Label_zentai.Text = "全体[ kg ]"
        Me.F06_Label_zentai.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F06_Label_housou
        '
        Me.F06_Label_housou.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F06_Label_housou.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F06_Label_housou.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Label_housou.ForeColor = System.Drawing.Color.White
        Me.F06_Label_housou.Location = New System.Drawing.Point(12, 112)
        Me.F06_Label_housou.Name = "F06_Label_housou"
        Me.F06_Label_housou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Label_housou.Size = New System.Drawing.Size(216, 21)
        Me.F06_Label_housou.TabIndex = 207
        Me.F06_Label_housou.Text = "包装他[ kg ]"
        Me.F06_Label_housou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F06_Label_seihinkg
        '
        Me.F06_Label_seihinkg.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F06_Label_seihinkg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F06_Label_seihinkg.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Label_seihinkg.ForeColor = System.Drawing.Color.White
        Me.F06_Label_seihinkg.Location = New System.Drawing.Point(12, 40)
        Me.F06_Label_seihinkg.Name = "F06_Label_seihinkg"
        Me.F06_Label_seihinkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Label_seihinkg.Size = New System.Drawing.Size(216, 21)
        Me.F06_Label_seihinkg.TabIndex = 206
        Me.F06_Label_seihinkg.Text = "製品[ kg ]"
        Me.F06_Label_seihinkg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F06_表示オプション_Grp
        '
        Me.F06_表示オプション_Grp.Controls.Add(Me.F06_PEADグラフ自動作成_chk)
        Me.F06_表示オプション_Grp.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_表示オプション_Grp.Location = New System.Drawing.Point(256, 432)
        Me.F06_表示オプション_Grp.Name = "F06_表示オプション_Grp"
        Me.F06_表示オプション_Grp.Size = New System.Drawing.Size(240, 120)
        Me.F06_表示オプション_Grp.TabIndex = 313
        Me.F06_表示オプション_Grp.TabStop = False
        Me.F06_表示オプション_Grp.Text = "表示オプション"
        '
        'F06_PEADグラフ自動作成_chk
        '
        Me.F06_PEADグラフ自動作成_chk.Location = New System.Drawing.Point(16, 24)
        Me.F06_PEADグラフ自動作成_chk.Name = "F06_PEADグラフ自動作成_chk"
        Me.F06_PEADグラフ自動作成_chk.Size = New System.Drawing.Size(208, 24)
        Me.F06_PEADグラフ自動作成_chk.TabIndex = 0
        Me.F06_PEADグラフ自動作成_chk.Text = "PEADグラフ自動作成"
        '
        'F06_一括処理_TreeView
        '
        Me.F06_一括処理_TreeView.CheckBoxes = True
        Me.F06_一括処理_TreeView.ImageIndex = -1
        Me.F06_一括処理_TreeView.Location = New System.Drawing.Point(16, 64)
        Me.F06_一括処理_TreeView.Name = "F06_一括処理_TreeView"
        Me.F06_一括処理_TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("製品1", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("部組1", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("シート1"), New System.Windows.Forms.TreeNode("シート2")})})})
        Me.F06_一括処理_TreeView.SelectedImageIndex = -1
        Me.F06_一括処理_TreeView.Size = New System.Drawing.Size(232, 488)
        Me.F06_一括処理_TreeView.TabIndex = 312
        Me.F06_ToolTip.SetToolTip(Me.F06_一括処理_TreeView, "計算対象の製品を選択します。")
        '
        'F06_ファイル作成保存_GBox
        '
        Me.F06_ファイル作成保存_GBox.Controls.Add(Me.F06_JEMAI提出_J_Button)
        Me.F06_ファイル作成保存_GBox.Controls.Add(Me.F06_JEMAI提出_E_Button)
        Me.F06_ファイル作成保存_GBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_ファイル作成保存_GBox.Location = New System.Drawing.Point(504, 432)
        Me.F06_ファイル作成保存_GBox.Name = "F06_ファイル作成保存_GBox"
        Me.F06_ファイル作成保存_GBox.Size = New System.Drawing.Size(488, 120)
        Me.F06_ファイル作成保存_GBox.TabIndex = 311
        Me.F06_ファイル作成保存_GBox.TabStop = False
        Me.F06_ファイル作成保存_GBox.Text = "ファイル作成保存"
        '
        'F06_JEMAI提出_J_Button
        '
        Me.F06_JEMAI提出_J_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_JEMAI提出_J_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_JEMAI提出_J_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_JEMAI提出_J_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_JEMAI提出_J_Button.Location = New System.Drawing.Point(10, 24)
        Me.F06_JEMAI提出_J_Button.Name = "F06_JEMAI提出_J_Button"
        Me.F06_JEMAI提出_J_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_JEMAI提出_J_Button.Size = New System.Drawing.Size(254, 33)
        Me.F06_JEMAI提出_J_Button.TabIndex = 315
        Me.F06_JEMAI提出_J_Button.Text = "JEMAI提出用ファイル作成（日本語版）"
        '
        'F06_JEMAI提出_E_Button
        '
        Me.F06_JEMAI提出_E_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_JEMAI提出_E_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_JEMAI提出_E_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_JEMAI提出_E_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_JEMAI提出_E_Button.Location = New System.Drawing.Point(10, 64)
        Me.F06_JEMAI提出_E_Button.Name = "F06_JEMAI提出_E_Button"
        Me.F06_JEMAI提出_E_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_JEMAI提出_E_Button.Size = New System.Drawing.Size(254, 33)
        Me.F06_JEMAI提出_E_Button.TabIndex = 316
        Me.F06_JEMAI提出_E_Button.Text = "JEMAI提出用ファイル作成（英語版）"
        '
        'F06_形式_Text
        '
        Me.F06_形式_Text.BackColor = System.Drawing.Color.White
        Me.F06_形式_Text.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_形式_Text.ForeColor = System.Drawing.Color.Black
        Me.F06_形式_Text.Location = New System.Drawing.Point(240, 24)
        Me.F06_形式_Text.Name = "F06_形式_Text"
        Me.F06_形式_Text.ReadOnly = True
        Me.F06_形式_Text.Size = New System.Drawing.Size(400, 22)
        Me.F06_形式_Text.TabIndex = 310
        Me.F06_形式_Text.Text = ""
        '
        'F06_製品形式_Label9
        '
        Me.F06_製品形式_Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F06_製品形式_Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F06_製品形式_Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_製品形式_Label9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_製品形式_Label9.ForeColor = System.Drawing.Color.White
        Me.F06_製品形式_Label9.Location = New System.Drawing.Point(19, 24)
        Me.F06_製品形式_Label9.Name = "F06_製品形式_Label9"
        Me.F06_製品形式_Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_製品形式_Label9.Size = New System.Drawing.Size(221, 21)
        Me.F06_製品形式_Label9.TabIndex = 309
        Me.F06_製品形式_Label9.Text = "製品形式"
        Me.F06_製品形式_Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F06_内訳データ表示_GBox
        '
        Me.F06_内訳データ表示_GBox.Controls.Add(Me.F06_更新履歴管理_Button)
        Me.F06_内訳データ表示_GBox.Controls.Add(Me.F06_LCIA計算書表示_Button)
        Me.F06_内訳データ表示_GBox.Controls.Add(Me.F06_LCI計算書表示_Button)
        Me.F06_内訳データ表示_GBox.Controls.Add(Me.F06_ステージ表示_Button)
        Me.F06_内訳データ表示_GBox.Controls.Add(Me.F06_製造サイト表示_Button)
        Me.F06_内訳データ表示_GBox.Controls.Add(Me.F06_製品表示_Button)
        Me.F06_内訳データ表示_GBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_内訳データ表示_GBox.Location = New System.Drawing.Point(752, 64)
        Me.F06_内訳データ表示_GBox.Name = "F06_内訳データ表示_GBox"
        Me.F06_内訳データ表示_GBox.Size = New System.Drawing.Size(240, 360)
        Me.F06_内訳データ表示_GBox.TabIndex = 272
        Me.F06_内訳データ表示_GBox.TabStop = False
        Me.F06_内訳データ表示_GBox.Text = "内訳データ表示"
        '
        'F06_更新履歴管理_Button
        '
        Me.F06_更新履歴管理_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_更新履歴管理_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_更新履歴管理_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_更新履歴管理_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_更新履歴管理_Button.Location = New System.Drawing.Point(8, 290)
        Me.F06_更新履歴管理_Button.Name = "F06_更新履歴管理_Button"
        Me.F06_更新履歴管理_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_更新履歴管理_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_更新履歴管理_Button.TabIndex = 317
        Me.F06_更新履歴管理_Button.Text = "更新履歴管理表表示"
        '
        'F06_LCIA計算書表示_Button
        '
        Me.F06_LCIA計算書表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_LCIA計算書表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_LCIA計算書表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_LCIA計算書表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_LCIA計算書表示_Button.Location = New System.Drawing.Point(8, 232)
        Me.F06_LCIA計算書表示_Button.Name = "F06_LCIA計算書表示_Button"
        Me.F06_LCIA計算書表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_LCIA計算書表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_LCIA計算書表示_Button.TabIndex = 308
        Me.F06_LCIA計算書表示_Button.Text = "ＬＣＩＡ計算書表示"
        '
        'F06_LCI計算書表示_Button
        '
        Me.F06_LCI計算書表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_LCI計算書表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_LCI計算書表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_LCI計算書表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_LCI計算書表示_Button.Location = New System.Drawing.Point(8, 192)
        Me.F06_LCI計算書表示_Button.Name = "F06_LCI計算書表示_Button"
        Me.F06_LCI計算書表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_LCI計算書表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_LCI計算書表示_Button.TabIndex = 306
        Me.F06_LCI計算書表示_Button.Text = "ＬＣＩ 計算書シート表示"
        '
        'F06_ステージ表示_Button
        '
        Me.F06_ステージ表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_ステージ表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_ステージ表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_ステージ表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_ステージ表示_Button.Location = New System.Drawing.Point(8, 136)
        Me.F06_ステージ表示_Button.Name = "F06_ステージ表示_Button"
        Me.F06_ステージ表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_ステージ表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_ステージ表示_Button.TabIndex = 305
        Me.F06_ステージ表示_Button.Text = "ステージ用内訳シート表示"
        '
        'F06_製造サイト表示_Button
        '
        Me.F06_製造サイト表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_製造サイト表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_製造サイト表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_製造サイト表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_製造サイト表示_Button.Location = New System.Drawing.Point(8, 80)
        Me.F06_製造サイト表示_Button.Name = "F06_製造サイト表示_Button"
        Me.F06_製造サイト表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_製造サイト表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_製造サイト表示_Button.TabIndex = 303
        Me.F06_製造サイト表示_Button.Text = "製造サイト用内訳シート表示"
        '
        'F06_製品表示_Button
        '
        Me.F06_製品表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_製品表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_製品表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_製品表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_製品表示_Button.Location = New System.Drawing.Point(8, 40)
        Me.F06_製品表示_Button.Name = "F06_製品表示_Button"
        Me.F06_製品表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_製品表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_製品表示_Button.TabIndex = 301
        Me.F06_製品表示_Button.Text = "製品用内訳シート表示"
        '
        'F06_公開データ表示_GBox
        '
        Me.F06_公開データ表示_GBox.Controls.Add(Me.F06_Button_sei_disp_E)
        Me.F06_公開データ表示_GBox.Controls.Add(Me.F06_Button_peids_disp_E)
        Me.F06_公開データ表示_GBox.Controls.Add(Me.F06_Button_pead_disp_E)
        Me.F06_公開データ表示_GBox.Controls.Add(Me.F06_Button_pead_disp_J)
        Me.F06_公開データ表示_GBox.Controls.Add(Me.F06_Button_peids_disp_J)
        Me.F06_公開データ表示_GBox.Controls.Add(Me.F06_Button_sei_disp_J)
        Me.F06_公開データ表示_GBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_公開データ表示_GBox.Location = New System.Drawing.Point(504, 64)
        Me.F06_公開データ表示_GBox.Name = "F06_公開データ表示_GBox"
        Me.F06_公開データ表示_GBox.Size = New System.Drawing.Size(240, 360)
        Me.F06_公開データ表示_GBox.TabIndex = 264
        Me.F06_公開データ表示_GBox.TabStop = False
        Me.F06_公開データ表示_GBox.Text = "公開データ表示"
        '
        'F06_Button_sei_disp_E
        '
        Me.F06_Button_sei_disp_E.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button_sei_disp_E.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button_sei_disp_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button_sei_disp_E.Location = New System.Drawing.Point(8, 240)
        Me.F06_Button_sei_disp_E.Name = "F06_Button_sei_disp_E"
        Me.F06_Button_sei_disp_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button_sei_disp_E.Size = New System.Drawing.Size(221, 33)
        Me.F06_Button_sei_disp_E.TabIndex = 268
        Me.F06_Button_sei_disp_E.Text = "製品データシート(英語版)表示"
        '
        'F06_Button_peids_disp_E
        '
        Me.F06_Button_peids_disp_E.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button_peids_disp_E.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button_peids_disp_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button_peids_disp_E.Location = New System.Drawing.Point(8, 290)
        Me.F06_Button_peids_disp_E.Name = "F06_Button_peids_disp_E"
        Me.F06_Button_peids_disp_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button_peids_disp_E.Size = New System.Drawing.Size(221, 33)
        Me.F06_Button_peids_disp_E.TabIndex = 269
        Me.F06_Button_peids_disp_E.Text = "ＰＥＩＤＳシート(英語版)表示"
        '
        'F06_Button_pead_disp_E
        '
        Me.F06_Button_pead_disp_E.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button_pead_disp_E.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button_pead_disp_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button_pead_disp_E.Location = New System.Drawing.Point(8, 190)
        Me.F06_Button_pead_disp_E.Name = "F06_Button_pead_disp_E"
        Me.F06_Button_pead_disp_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button_pead_disp_E.Size = New System.Drawing.Size(221, 33)
        Me.F06_Button_pead_disp_E.TabIndex = 267
        Me.F06_Button_pead_disp_E.Text = "ＰＥＡＤシート(英語版)表示"
        '
        'F06_Button_pead_disp_J
        '
        Me.F06_Button_pead_disp_J.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button_pead_disp_J.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button_pead_disp_J.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button_pead_disp_J.Location = New System.Drawing.Point(8, 40)
        Me.F06_Button_pead_disp_J.Name = "F06_Button_pead_disp_J"
        Me.F06_Button_pead_disp_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button_pead_disp_J.Size = New System.Drawing.Size(221, 33)
        Me.F06_Button_pead_disp_J.TabIndex = 264
        Me.F06_Button_pead_disp_J.Text = "ＰＥＡＤシート表示"
        '
        'F06_Button_peids_disp_J
        '
        Me.F06_Button_peids_disp_J.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button_peids_disp_J.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button_peids_disp_J.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button_peids_disp_J.Location = New System.Drawing.Point(8, 140)
        Me.F06_Button_peids_disp_J.Name = "F06_Button_peids_disp_J"
        Me.F06_Button_peids_disp_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button_peids_disp_J.Size = New System.Drawing.Size(221, 33)
        Me.F06_Button_peids_disp_J.TabIndex = 266
        Me.F06_Button_peids_disp_J.Text = "ＰＥＩＤＳシート表示"
        '
        'F06_Button_sei_disp_J
        '
        Me.F06_Button_sei_disp_J.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button_sei_disp_J.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button_sei_disp_J.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button_sei_disp_J.Location = New System.Drawing.Point(8, 90)
        Me.F06_Button_sei_disp_J.Name = "F06_Button_sei_disp_J"
        Me.F06_Button_sei_disp_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button_sei_disp_J.Size = New System.Drawing.Size(221, 33)
        Me.F06_Button_sei_disp_J.TabIndex = 265
        Me.F06_Button_sei_disp_J.Text = "製品データシート表示"
        '
        'F06_ButtonPanel
        '
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Line)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_戻る_Button)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_計算_Button)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button1)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button2)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button3)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button4)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button5)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button6)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button7)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button8)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button9)
        Me.F06_ButtonPanel.Controls.Add(Me.F06_Button10)
        Me.F06_ButtonPanel.Location = New System.Drawing.Point(0, 576)
        Me.F06_ButtonPanel.Name = "F06_ButtonPanel"
        Me.F06_ButtonPanel.Size = New System.Drawing.Size(1000, 64)
        Me.F06_ButtonPanel.TabIndex = 0
        '
        'F06_Line
        '
        Me.F06_Line.BackColor = System.Drawing.SystemColors.WindowText
        Me.F06_Line.Location = New System.Drawing.Point(8, 5)
        Me.F06_Line.Name = "F06_Line"
        Me.F06_Line.Size = New System.Drawing.Size(984, 1)
        Me.F06_Line.TabIndex = 387
        '
        'F06_戻る_Button
        '
        Me.F06_戻る_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_戻る_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_戻る_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_戻る_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_戻る_Button.Location = New System.Drawing.Point(910, 11)
        Me.F06_戻る_Button.Name = "F06_戻る_Button"
        Me.F06_戻る_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_戻る_Button.Size = New System.Drawing.Size(81, 49)
        Me.F06_戻る_Button.TabIndex = 386
        Me.F06_戻る_Button.TabStop = False
        Me.F06_戻る_Button.Text = "戻る"
        Me.F06_ToolTip.SetToolTip(Me.F06_戻る_Button, "メニューに戻ります。")
        '
        'F06_計算_Button
        '
        Me.F06_計算_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_計算_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_計算_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_計算_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_計算_Button.Location = New System.Drawing.Point(829, 11)
        Me.F06_計算_Button.Name = "F06_計算_Button"
        Me.F06_計算_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_計算_Button.Size = New System.Drawing.Size(81, 49)
        Me.F06_計算_Button.TabIndex = 385
        Me.F06_計算_Button.TabStop = False
        Me.F06_計算_Button.Text = "計算"
        Me.F06_ToolTip.SetToolTip(Me.F06_計算_Button, "選択した製品の情報を計算します。")
        '
        'F06_Button1
        '
        Me.F06_Button1.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button1.Enabled = False
        Me.F06_Button1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button1.Location = New System.Drawing.Point(748, 11)
        Me.F06_Button1.Name = "F06_Button1"
        Me.F06_Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button1.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button1.TabIndex = 384
        Me.F06_Button1.TabStop = False
        '
        'F06_Button2
        '
        Me.F06_Button2.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button2.Enabled = False
        Me.F06_Button2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button2.Location = New System.Drawing.Point(661, 11)
        Me.F06_Button2.Name = "F06_Button2"
        Me.F06_Button2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button2.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button2.TabIndex = 383
        Me.F06_Button2.TabStop = False
        '
        'F06_Button3
        '
        Me.F06_Button3.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button3.Enabled = False
        Me.F06_Button3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button3.Location = New System.Drawing.Point(580, 11)
        Me.F06_Button3.Name = "F06_Button3"
        Me.F06_Button3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button3.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button3.TabIndex = 382
        Me.F06_Button3.TabStop = False
        '
        'F06_Button4
        '
        Me.F06_Button4.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button4.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button4.Enabled = False
        Me.F06_Button4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button4.Location = New System.Drawing.Point(499, 11)
        Me.F06_Button4.Name = "F06_Button4"
        Me.F06_Button4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button4.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button4.TabIndex = 381
        Me.F06_Button4.TabStop = False
        '
        'F06_Button5
        '
        Me.F06_Button5.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button5.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button5.Enabled = False
        Me.F06_Button5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button5.Location = New System.Drawing.Point(418, 11)
        Me.F06_Button5.Name = "F06_Button5"
        Me.F06_Button5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button5.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button5.TabIndex = 380
        Me.F06_Button5.TabStop = False
        '
        'F06_Button6
        '
        Me.F06_Button6.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button6.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button6.Enabled = False
        Me.F06_Button6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button6.Location = New System.Drawing.Point(337, 11)
        Me.F06_Button6.Name = "F06_Button6"
        Me.F06_Button6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button6.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button6.TabIndex = 379
        Me.F06_Button6.TabStop = False
        '
        'F06_Button7
        '
        Me.F06_Button7.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button7.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button7.Enabled = False
        Me.F06_Button7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button7.Location = New System.Drawing.Point(256, 11)
        Me.F06_Button7.Name = "F06_Button7"
        Me.F06_Button7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button7.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button7.TabIndex = 378
        Me.F06_Button7.TabStop = False
        '
        'F06_Button8
        '
        Me.F06_Button8.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button8.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button8.Enabled = False
        Me.F06_Button8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button8.Location = New System.Drawing.Point(171, 11)
        Me.F06_Button8.Name = "F06_Button8"
        Me.F06_Button8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button8.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button8.TabIndex = 377
        Me.F06_Button8.TabStop = False
        '
        'F06_Button9
        '
        Me.F06_Button9.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button9.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button9.Enabled = False
        Me.F06_Button9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button9.Location = New System.Drawing.Point(89, 11)
        Me.F06_Button9.Name = "F06_Button9"
        Me.F06_Button9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button9.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button9.TabIndex = 376
        Me.F06_Button9.TabStop = False
        '
        'F06_Button10
        '
        Me.F06_Button10.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button10.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button10.Enabled = False
        Me.F06_Button10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button10.Location = New System.Drawing.Point(8, 11)
        Me.F06_Button10.Name = "F06_Button10"
        Me.F06_Button10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button10.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button10.TabIndex = 375
        Me.F06_Button10.TabStop = False
        '
        'F06_ラベル作成_リサイクル
        '
        Me.F06_ラベル作成_リサイクル.Controls.Add(Me.F06_R_表示オプション_Grp)
        Me.F06_ラベル作成_リサイクル.Controls.Add(Me.F06_R_重量修正_Grp)
        Me.F06_ラベル作成_リサイクル.Controls.Add(Me.F06_Recycle_ファイル作成保存_GBox)
        Me.F06_ラベル作成_リサイクル.Controls.Add(Me.F06_リサイクル_TreeView)
        Me.F06_ラベル作成_リサイクル.Controls.Add(Me.F06_Recycle_内訳データ表示_GBox)
        Me.F06_ラベル作成_リサイクル.Controls.Add(Me.F06_Recycle_公開データ表示_GBox)
        Me.F06_ラベル作成_リサイクル.Controls.Add(Me.F06_ButtonPanel_R)
        Me.F06_ラベル作成_リサイクル.Controls.Add(Me.F06_R_形式_Text)
        Me.F06_ラベル作成_リサイクル.Controls.Add(Me.F06_製品形式_Label_R)
        Me.F06_ラベル作成_リサイクル.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.F06_ラベル作成_リサイクル.Location = New System.Drawing.Point(4, 34)
        Me.F06_ラベル作成_リサイクル.Name = "F06_ラベル作成_リサイクル"
        Me.F06_ラベル作成_リサイクル.Size = New System.Drawing.Size(1000, 642)
        Me.F06_ラベル作成_リサイクル.TabIndex = 1
        Me.F06_ラベル作成_リサイクル.Text = "リサイクル処理"
        '
        'F06_R_表示オプション_Grp
        '
        Me.F06_R_表示オプション_Grp.Controls.Add(Me.F06_R_PEADグラフ自動作成_chk)
        Me.F06_R_表示オプション_Grp.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_表示オプション_Grp.Location = New System.Drawing.Point(256, 432)
        Me.F06_R_表示オプション_Grp.Name = "F06_R_表示オプション_Grp"
        Me.F06_R_表示オプション_Grp.Size = New System.Drawing.Size(240, 120)
        Me.F06_R_表示オプション_Grp.TabIndex = 319
        Me.F06_R_表示オプション_Grp.TabStop = False
        Me.F06_R_表示オプション_Grp.Text = "表示オプション"
        '
        'F06_R_PEADグラフ自動作成_chk
        '
        Me.F06_R_PEADグラフ自動作成_chk.Location = New System.Drawing.Point(16, 24)
        Me.F06_R_PEADグラフ自動作成_chk.Name = "F06_R_PEADグラフ自動作成_chk"
        Me.F06_R_PEADグラフ自動作成_chk.Size = New System.Drawing.Size(208, 24)
        Me.F06_R_PEADグラフ自動作成_chk.TabIndex = 0
        Me.F06_R_PEADグラフ自動作成_chk.Text = "PEADグラフ自動作成"
        '
        'F06_R_重量修正_Grp
        '
        Me.F06_R_重量修正_Grp.Controls.Add(Me.F06_R_重量更新ボタン)
        Me.F06_R_重量修正_Grp.Controls.Add(Me.F06_R_Text_seihinkg)
        Me.F06_R_重量修正_Grp.Controls.Add(Me.F06_R_Text_zentai)
        Me.F06_R_重量修正_Grp.Controls.Add(Me.F06_R_Text_housou)
        Me.F06_R_重量修正_Grp.Controls.Add(Me.F06_R_Label_zentai)
        Me.F06_R_重量修正_Grp.Controls.Add(Me.F06_R_Label_housou)
        Me.F06_R_重量修正_Grp.Controls.Add(Me.F06_R_Label_seihinkg)
        Me.F06_R_重量修正_Grp.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_重量修正_Grp.Location = New System.Drawing.Point(256, 64)
        Me.F06_R_重量修正_Grp.Name = "F06_R_重量修正_Grp"
        Me.F06_R_重量修正_Grp.Size = New System.Drawing.Size(240, 360)
        Me.F06_R_重量修正_Grp.TabIndex = 318
        Me.F06_R_重量修正_Grp.TabStop = False
        Me.F06_R_重量修正_Grp.Text = "重量修正"
        '
        'F06_R_重量更新ボタン
        '
        Me.F06_R_重量更新ボタン.Location = New System.Drawing.Point(112, 290)
        Me.F06_R_重量更新ボタン.Name = "F06_R_重量更新ボタン"
        Me.F06_R_重量更新ボタン.Size = New System.Drawing.Size(112, 33)
        Me.F06_R_重量更新ボタン.TabIndex = 212
        Me.F06_R_重量更新ボタン.Text = "更新"
        '
        'F06_R_Text_seihinkg
        '
        Me.F06_R_Text_seihinkg.AcceptsReturn = True
        Me.F06_R_Text_seihinkg.AutoSize = False
        Me.F06_R_Text_seihinkg.BackColor = System.Drawing.Color.White
        Me.F06_R_Text_seihinkg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F06_R_Text_seihinkg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F06_R_Text_seihinkg.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F06_R_Text_seihinkg.Location = New System.Drawing.Point(12, 64)
        Me.F06_R_Text_seihinkg.MaxLength = 50
        Me.F06_R_Text_seihinkg.Name = "F06_R_Text_seihinkg"
        Me.F06_R_Text_seihinkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Text_seihinkg.Size = New System.Drawing.Size(216, 21)
        Me.F06_R_Text_seihinkg.TabIndex = 209
        Me.F06_R_Text_seihinkg.Text = ""
        Me.F06_R_Text_seihinkg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'F06_R_Text_zentai
        '
        Me.F06_R_Text_zentai.AcceptsReturn = True
        Me.F06_R_Text_zentai.AutoSize = False
        Me.F06_R_Text_zentai.BackColor = System.Drawing.Color.White
        Me.F06_R_Text_zentai.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F06_R_Text_zentai.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F06_R_Text_zentai.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F06_R_Text_zentai.Location = New System.Drawing.Point(12, 216)
        Me.F06_R_Text_zentai.MaxLength = 50
        Me.F06_R_Text_zentai.Name = "F06_R_Text_zentai"
        Me.F06_R_Text_zentai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Text_zentai.Size = New System.Drawing.Size(216, 21)
        Me.F06_R_Text_zentai.TabIndex = 211
        Me.F06_R_Text_zentai.Text = ""
        Me.F06_R_Text_zentai.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'F06_R_Text_housou
        '
        Me.F06_R_Text_housou.AcceptsReturn = True
        Me.F06_R_Text_housou.AutoSize = False
        Me.F06_R_Text_housou.BackColor = System.Drawing.Color.White
        Me.F06_R_Text_housou.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F06_R_Text_housou.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F06_R_Text_housou.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F06_R_Text_housou.Location = New System.Drawing.Point(12, 136)
        Me.F06_R_Text_housou.MaxLength = 50
        Me.F06_R_Text_housou.Name = "F06_R_Text_housou"
        Me.F06_R_Text_housou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Text_housou.Size = New System.Drawing.Size(216, 21)
        Me.F06_R_Text_housou.TabIndex = 210
        Me.F06_R_Text_housou.Text = ""
        Me.F06_R_Text_housou.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'F06_R_Label_zentai
        '
        Me.F06_R_Label_zentai.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F06_R_Label_zentai.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F06_R_Label_zentai.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_Label_zentai.ForeColor = System.Drawing.Color.White
        Me.F06_R_Label_zentai.Location = New System.Drawing.Point(12, 192)
        Me.F06_R_Label_zentai.Name = "F06_R_Label_zentai"
        Me.F06_R_Label_zentai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Label_zentai.Size = New System.Drawing.Size(216, 21)
        Me.F06_R_Label_zentai.TabIndex = 208
        Me.F06_R_Label_zentai.Text = "全体[ kg ]"
        Me.F06_R_Label_zentai.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F06_R_Label_housou
        '
        Me.F06_R_Label_housou.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F06_R_Label_housou.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F06_R_Label_housou.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_Label_housou.ForeColor = System.Drawing.Color.White
        Me.F06_R_Label_housou.Location = New System.Drawing.Point(12, 112)
        Me.F06_R_Label_housou.Name = "F06_R_Label_housou"
        Me.F06_R_Label_housou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Label_housou.Size = New System.Drawing.Size(216, 21)
        Me.F06_R_Label_housou.TabIndex = 207
        Me.F06_R_Label_housou.Text = "包装他[ kg ]"
        Me.F06_R_Label_housou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F06_R_Label_seihinkg
        '
        Me.F06_R_Label_seihinkg.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F06_R_Label_seihinkg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F06_R_Label_seihinkg.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_Label_seihinkg.ForeColor = System.Drawing.Color.White
        Me.F06_R_Label_seihinkg.Location = New System.Drawing.Point(12, 40)
        Me.F06_R_Label_seihinkg.Name = "F06_R_Label_seihinkg"
        Me.F06_R_Label_seihinkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Label_seihinkg.Size = New System.Drawing.Size(216, 21)
        Me.F06_R_Label_seihinkg.TabIndex = 206
        Me.F06_R_Label_seihinkg.Text = "製品[ kg ]"
        Me.F06_R_Label_seihinkg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F06_Recycle_ファイル作成保存_GBox
        '
        Me.F06_Recycle_ファイル作成保存_GBox.Controls.Add(Me.F06_R_JEMAI提出_J_Button)
        Me.F06_Recycle_ファイル作成保存_GBox.Controls.Add(Me.F06_R_JEMAI提出_E_Button)
        Me.F06_Recycle_ファイル作成保存_GBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Recycle_ファイル作成保存_GBox.Location = New System.Drawing.Point(504, 432)
        Me.F06_Recycle_ファイル作成保存_GBox.Name = "F06_Recycle_ファイル作成保存_GBox"
        Me.F06_Recycle_ファイル作成保存_GBox.Size = New System.Drawing.Size(488, 120)
        Me.F06_Recycle_ファイル作成保存_GBox.TabIndex = 317
        Me.F06_Recycle_ファイル作成保存_GBox.TabStop = False
        Me.F06_Recycle_ファイル作成保存_GBox.Text = "ファイル作成保存"
        '
        'F06_R_JEMAI提出_J_Button
        '
        Me.F06_R_JEMAI提出_J_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_JEMAI提出_J_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_JEMAI提出_J_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_JEMAI提出_J_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_JEMAI提出_J_Button.Location = New System.Drawing.Point(10, 24)
        Me.F06_R_JEMAI提出_J_Button.Name = "F06_R_JEMAI提出_J_Button"
        Me.F06_R_JEMAI提出_J_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_JEMAI提出_J_Button.Size = New System.Drawing.Size(254, 33)
        Me.F06_R_JEMAI提出_J_Button.TabIndex = 315
        Me.F06_R_JEMAI提出_J_Button.Text = "JEMAI提出用ファイル作成（日本語版）"
        '
        'F06_R_JEMAI提出_E_Button
        '
        Me.F06_R_JEMAI提出_E_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_JEMAI提出_E_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_JEMAI提出_E_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_JEMAI提出_E_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_JEMAI提出_E_Button.Location = New System.Drawing.Point(10, 64)
        Me.F06_R_JEMAI提出_E_Button.Name = "F06_R_JEMAI提出_E_Button"
        Me.F06_R_JEMAI提出_E_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_JEMAI提出_E_Button.Size = New System.Drawing.Size(254, 33)
        Me.F06_R_JEMAI提出_E_Button.TabIndex = 316
        Me.F06_R_JEMAI提出_E_Button.Text = "JEMAI提出用ファイル作成（英語版）"
        '
        'F06_リサイクル_TreeView
        '
        Me.F06_リサイクル_TreeView.CheckBoxes = True
        Me.F06_リサイクル_TreeView.ImageIndex = -1
        Me.F06_リサイクル_TreeView.Location = New System.Drawing.Point(16, 64)
        Me.F06_リサイクル_TreeView.Name = "F06_リサイクル_TreeView"
        Me.F06_リサイクル_TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("製品1", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("部組1", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("シート1"), New System.Windows.Forms.TreeNode("シート2")})})})
        Me.F06_リサイクル_TreeView.SelectedImageIndex = -1
        Me.F06_リサイクル_TreeView.Size = New System.Drawing.Size(232, 488)
        Me.F06_リサイクル_TreeView.TabIndex = 316
        Me.F06_ToolTip.SetToolTip(Me.F06_リサイクル_TreeView, "計算対象の製品を選択します。")
        '
        'F06_Recycle_内訳データ表示_GBox
        '
        Me.F06_Recycle_内訳データ表示_GBox.Controls.Add(Me.F06_R_更新履歴管理_Button)
        Me.F06_Recycle_内訳データ表示_GBox.Controls.Add(Me.F06_R_LCIA計算書表示_Button)
        Me.F06_Recycle_内訳データ表示_GBox.Controls.Add(Me.F06_R_LCI計算書表示_Button)
        Me.F06_Recycle_内訳データ表示_GBox.Controls.Add(Me.F06_R_ステージ表示_Button)
        Me.F06_Recycle_内訳データ表示_GBox.Controls.Add(Me.F06_R_製造サイト表示_Button)
        Me.F06_Recycle_内訳データ表示_GBox.Controls.Add(Me.F06_R_製品表示_Button)
        Me.F06_Recycle_内訳データ表示_GBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_Recycle_内訳データ表示_GBox.Location = New System.Drawing.Point(752, 64)
        Me.F06_Recycle_内訳データ表示_GBox.Name = "F06_Recycle_内訳データ表示_GBox"
        Me.F06_Recycle_内訳データ表示_GBox.Size = New System.Drawing.Size(240, 360)
        Me.F06_Recycle_内訳データ表示_GBox.TabIndex = 315
        Me.F06_Recycle_内訳データ表示_GBox.TabStop = False
        Me.F06_Recycle_内訳データ表示_GBox.Text = "内訳データ表示"
        '
        'F06_R_更新履歴管理_Button
        '
        Me.F06_R_更新履歴管理_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_更新履歴管理_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_更新履歴管理_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_R_更新履歴管理_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_更新履歴管理_Button.Location = New System.Drawing.Point(8, 290)
        Me.F06_R_更新履歴管理_Button.Name = "F06_R_更新履歴管理_Button"
        Me.F06_R_更新履歴管理_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_更新履歴管理_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_更新履歴管理_Button.TabIndex = 317
        Me.F06_R_更新履歴管理_Button.Text = "更新履歴管理表表示"
        '
        'F06_R_LCIA計算書表示_Button
        '
        Me.F06_R_LCIA計算書表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_LCIA計算書表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_LCIA計算書表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_R_LCIA計算書表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_LCIA計算書表示_Button.Location = New System.Drawing.Point(8, 232)
        Me.F06_R_LCIA計算書表示_Button.Name = "F06_R_LCIA計算書表示_Button"
        Me.F06_R_LCIA計算書表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_LCIA計算書表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_LCIA計算書表示_Button.TabIndex = 308
        Me.F06_R_LCIA計算書表示_Button.Text = "ＬＣＩＡ計算書表示"
        '
        'F06_R_LCI計算書表示_Button
        '
        Me.F06_R_LCI計算書表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_LCI計算書表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_LCI計算書表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_R_LCI計算書表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_LCI計算書表示_Button.Location = New System.Drawing.Point(8, 192)
        Me.F06_R_LCI計算書表示_Button.Name = "F06_R_LCI計算書表示_Button"
        Me.F06_R_LCI計算書表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_LCI計算書表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_LCI計算書表示_Button.TabIndex = 306
        Me.F06_R_LCI計算書表示_Button.Text = "ＬＣＩ 計算書シート表示"
        '
        'F06_R_ステージ表示_Button
        '
        Me.F06_R_ステージ表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_ステージ表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_ステージ表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_R_ステージ表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_ステージ表示_Button.Location = New System.Drawing.Point(8, 136)
        Me.F06_R_ステージ表示_Button.Name = "F06_R_ステージ表示_Button"
        Me.F06_R_ステージ表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_ステージ表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_ステージ表示_Button.TabIndex = 305
        Me.F06_R_ステージ表示_Button.Text = "ステージ用内訳シート表示"
        '
        'F06_R_製造サイト表示_Button
        '
        Me.F06_R_製造サイト表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_製造サイト表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_製造サイト表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_R_製造サイト表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_製造サイト表示_Button.Location = New System.Drawing.Point(8, 80)
        Me.F06_R_製造サイト表示_Button.Name = "F06_R_製造サイト表示_Button"
        Me.F06_R_製造サイト表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_製造サイト表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_製造サイト表示_Button.TabIndex = 303
        Me.F06_R_製造サイト表示_Button.Text = "製造サイト用内訳シート表示"
        '
        'F06_R_製品表示_Button
        '
        Me.F06_R_製品表示_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_製品表示_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_製品表示_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_製品表示_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_製品表示_Button.Location = New System.Drawing.Point(8, 40)
        Me.F06_R_製品表示_Button.Name = "F06_R_製品表示_Button"
        Me.F06_R_製品表示_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_製品表示_Button.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_製品表示_Button.TabIndex = 301
        Me.F06_R_製品表示_Button.Text = "製品用内訳シート表示"
        '
        'F06_Recycle_公開データ表示_GBox
        '
        Me.F06_Recycle_公開データ表示_GBox.Controls.Add(Me.F06_R_Button_sei_disp_E)
        Me.F06_Recycle_公開データ表示_GBox.Controls.Add(Me.F06_R_Button_peids_disp_E)
        Me.F06_Recycle_公開データ表示_GBox.Controls.Add(Me.F06_R_Button_pead_disp_E)
        Me.F06_Recycle_公開データ表示_GBox.Controls.Add(Me.F06_R_Button_pead_disp_J)
        Me.F06_Recycle_公開データ表示_GBox.Controls.Add(Me.F06_R_Button_peids_disp_J)
        Me.F06_Recycle_公開データ表示_GBox.Controls.Add(Me.F06_R_Button_sei_disp_J)
        Me.F06_Recycle_公開データ表示_GBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_Recycle_公開データ表示_GBox.Location = New System.Drawing.Point(504, 64)
        Me.F06_Recycle_公開データ表示_GBox.Name = "F06_Recycle_公開データ表示_GBox"
        Me.F06_Recycle_公開データ表示_GBox.Size = New System.Drawing.Size(240, 360)
        Me.F06_Recycle_公開データ表示_GBox.TabIndex = 314
        Me.F06_Recycle_公開データ表示_GBox.TabStop = False
        Me.F06_Recycle_公開データ表示_GBox.Text = "公開データ表示"
        '
        'F06_R_Button_sei_disp_E
        '
        Me.F06_R_Button_sei_disp_E.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_Button_sei_disp_E.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_Button_sei_disp_E.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_Button_sei_disp_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_Button_sei_disp_E.Location = New System.Drawing.Point(8, 240)
        Me.F06_R_Button_sei_disp_E.Name = "F06_R_Button_sei_disp_E"
        Me.F06_R_Button_sei_disp_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Button_sei_disp_E.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_Button_sei_disp_E.TabIndex = 268
        Me.F06_R_Button_sei_disp_E.Text = "製品データシート(英語版)表示"
        '
        'F06_R_Button_peids_disp_E
        '
        Me.F06_R_Button_peids_disp_E.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_Button_peids_disp_E.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_Button_peids_disp_E.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_Button_peids_disp_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_Button_peids_disp_E.Location = New System.Drawing.Point(8, 290)
        Me.F06_R_Button_peids_disp_E.Name = "F06_R_Button_peids_disp_E"
        Me.F06_R_Button_peids_disp_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Button_peids_disp_E.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_Button_peids_disp_E.TabIndex = 269
        Me.F06_R_Button_peids_disp_E.Text = "ＰＥＩＤＳシート(英語版)表示"
        '
        'F06_R_Button_pead_disp_E
        '
        Me.F06_R_Button_pead_disp_E.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_Button_pead_disp_E.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_Button_pead_disp_E.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_Button_pead_disp_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_Button_pead_disp_E.Location = New System.Drawing.Point(8, 190)
        Me.F06_R_Button_pead_disp_E.Name = "F06_R_Button_pead_disp_E"
        Me.F06_R_Button_pead_disp_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Button_pead_disp_E.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_Button_pead_disp_E.TabIndex = 267
        Me.F06_R_Button_pead_disp_E.Text = "ＰＥＡＤシート(英語版)表示"
        '
        'F06_R_Button_pead_disp_J
        '
        Me.F06_R_Button_pead_disp_J.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_Button_pead_disp_J.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_Button_pead_disp_J.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_Button_pead_disp_J.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_Button_pead_disp_J.Location = New System.Drawing.Point(8, 40)
        Me.F06_R_Button_pead_disp_J.Name = "F06_R_Button_pead_disp_J"
        Me.F06_R_Button_pead_disp_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Button_pead_disp_J.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_Button_pead_disp_J.TabIndex = 264
        Me.F06_R_Button_pead_disp_J.Text = "ＰＥＡＤシート表示"
        '
        'F06_R_Button_peids_disp_J
        '
        Me.F06_R_Button_peids_disp_J.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_Button_peids_disp_J.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_Button_peids_disp_J.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_Button_peids_disp_J.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_Button_peids_disp_J.Location = New System.Drawing.Point(8, 140)
        Me.F06_R_Button_peids_disp_J.Name = "F06_R_Button_peids_disp_J"
        Me.F06_R_Button_peids_disp_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Button_peids_disp_J.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_Button_peids_disp_J.TabIndex = 266
        Me.F06_R_Button_peids_disp_J.Text = "ＰＥＩＤＳシート表示"
        '
        'F06_R_Button_sei_disp_J
        '
        Me.F06_R_Button_sei_disp_J.BackColor = System.Drawing.SystemColors.Control
        Me.F06_R_Button_sei_disp_J.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_R_Button_sei_disp_J.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_Button_sei_disp_J.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_R_Button_sei_disp_J.Location = New System.Drawing.Point(8, 90)
        Me.F06_R_Button_sei_disp_J.Name = "F06_R_Button_sei_disp_J"
        Me.F06_R_Button_sei_disp_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_R_Button_sei_disp_J.Size = New System.Drawing.Size(221, 33)
        Me.F06_R_Button_sei_disp_J.TabIndex = 265
        Me.F06_R_Button_sei_disp_J.Text = "製品データシート表示"
        '
        'F06_ButtonPanel_R
        '
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Line_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_戻る_Button_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_計算_Button_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button1_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button2_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button3_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button4_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button5_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button6_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button7_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button8_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button9_R)
        Me.F06_ButtonPanel_R.Controls.Add(Me.F06_Button10_R)
        Me.F06_ButtonPanel_R.Location = New System.Drawing.Point(0, 576)
        Me.F06_ButtonPanel_R.Name = "F06_ButtonPanel_R"
        Me.F06_ButtonPanel_R.Size = New System.Drawing.Size(1000, 64)
        Me.F06_ButtonPanel_R.TabIndex = 309
        '
        'F06_Line_R
        '
        Me.F06_Line_R.BackColor = System.Drawing.SystemColors.WindowText
        Me.F06_Line_R.Location = New System.Drawing.Point(8, 5)
        Me.F06_Line_R.Name = "F06_Line_R"
        Me.F06_Line_R.Size = New System.Drawing.Size(984, 1)
        Me.F06_Line_R.TabIndex = 387
        '
        'F06_戻る_Button_R
        '
        Me.F06_戻る_Button_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_戻る_Button_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_戻る_Button_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_戻る_Button_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_戻る_Button_R.Location = New System.Drawing.Point(910, 11)
        Me.F06_戻る_Button_R.Name = "F06_戻る_Button_R"
        Me.F06_戻る_Button_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_戻る_Button_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_戻る_Button_R.TabIndex = 386
        Me.F06_戻る_Button_R.TabStop = False
        Me.F06_戻る_Button_R.Text = "戻る"
        Me.F06_ToolTip.SetToolTip(Me.F06_戻る_Button_R, "メニューに戻ります。")
        '
        'F06_計算_Button_R
        '
        Me.F06_計算_Button_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_計算_Button_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_計算_Button_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_計算_Button_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_計算_Button_R.Location = New System.Drawing.Point(829, 11)
        Me.F06_計算_Button_R.Name = "F06_計算_Button_R"
        Me.F06_計算_Button_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_計算_Button_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_計算_Button_R.TabIndex = 385
        Me.F06_計算_Button_R.Text = "計算"
        Me.F06_ToolTip.SetToolTip(Me.F06_計算_Button_R, "選択した製品の情報を計算します。")
        '
        'F06_Button1_R
        '
        Me.F06_Button1_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button1_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button1_R.Enabled = False
        Me.F06_Button1_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button1_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button1_R.Location = New System.Drawing.Point(748, 11)
        Me.F06_Button1_R.Name = "F06_Button1_R"
        Me.F06_Button1_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button1_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button1_R.TabIndex = 384
        Me.F06_Button1_R.TabStop = False
        '
        'F06_Button2_R
        '
        Me.F06_Button2_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button2_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button2_R.Enabled = False
        Me.F06_Button2_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button2_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button2_R.Location = New System.Drawing.Point(661, 11)
        Me.F06_Button2_R.Name = "F06_Button2_R"
        Me.F06_Button2_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button2_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button2_R.TabIndex = 383
        Me.F06_Button2_R.TabStop = False
        '
        'F06_Button3_R
        '
        Me.F06_Button3_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button3_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button3_R.Enabled = False
        Me.F06_Button3_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button3_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button3_R.Location = New System.Drawing.Point(580, 11)
        Me.F06_Button3_R.Name = "F06_Button3_R"
        Me.F06_Button3_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button3_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button3_R.TabIndex = 382
        Me.F06_Button3_R.TabStop = False
        '
        'F06_Button4_R
        '
        Me.F06_Button4_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button4_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button4_R.Enabled = False
        Me.F06_Button4_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button4_R.Location = New System.Drawing.Point(499, 11)
        Me.F06_Button4_R.Name = "F06_Button4_R"
        Me.F06_Button4_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button4_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button4_R.TabIndex = 381
        Me.F06_Button4_R.TabStop = False
        '
        'F06_Button5_R
        '
        Me.F06_Button5_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button5_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button5_R.Enabled = False
        Me.F06_Button5_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button5_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button5_R.Location = New System.Drawing.Point(418, 11)
        Me.F06_Button5_R.Name = "F06_Button5_R"
        Me.F06_Button5_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button5_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button5_R.TabIndex = 380
        Me.F06_Button5_R.TabStop = False
        '
        'F06_Button6_R
        '
        Me.F06_Button6_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button6_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button6_R.Enabled = False
        Me.F06_Button6_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button6_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button6_R.Location = New System.Drawing.Point(337, 11)
        Me.F06_Button6_R.Name = "F06_Button6_R"
        Me.F06_Button6_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button6_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button6_R.TabIndex = 379
        Me.F06_Button6_R.TabStop = False
        '
        'F06_Button7_R
        '
        Me.F06_Button7_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button7_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button7_R.Enabled = False
        Me.F06_Button7_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button7_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button7_R.Location = New System.Drawing.Point(256, 11)
        Me.F06_Button7_R.Name = "F06_Button7_R"
        Me.F06_Button7_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button7_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button7_R.TabIndex = 378
        Me.F06_Button7_R.TabStop = False
        '
        'F06_Button8_R
        '
        Me.F06_Button8_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button8_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button8_R.Enabled = False
        Me.F06_Button8_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button8_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button8_R.Location = New System.Drawing.Point(171, 11)
        Me.F06_Button8_R.Name = "F06_Button8_R"
        Me.F06_Button8_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button8_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button8_R.TabIndex = 377
        Me.F06_Button8_R.TabStop = False
        '
        'F06_Button9_R
        '
        Me.F06_Button9_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button9_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button9_R.Enabled = False
        Me.F06_Button9_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button9_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button9_R.Location = New System.Drawing.Point(89, 11)
        Me.F06_Button9_R.Name = "F06_Button9_R"
        Me.F06_Button9_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button9_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button9_R.TabIndex = 376
        Me.F06_Button9_R.TabStop = False
        '
        'F06_Button10_R
        '
        Me.F06_Button10_R.BackColor = System.Drawing.SystemColors.Control
        Me.F06_Button10_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_Button10_R.Enabled = False
        Me.F06_Button10_R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_Button10_R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_Button10_R.Location = New System.Drawing.Point(8, 11)
        Me.F06_Button10_R.Name = "F06_Button10_R"
        Me.F06_Button10_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_Button10_R.Size = New System.Drawing.Size(81, 49)
        Me.F06_Button10_R.TabIndex = 375
        Me.F06_Button10_R.TabStop = False
        '
        'F06_R_形式_Text
        '
        Me.F06_R_形式_Text.BackColor = System.Drawing.Color.White
        Me.F06_R_形式_Text.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_R_形式_Text.ForeColor = System.Drawing.Color.Black
        Me.F06_R_形式_Text.Location = New System.Drawing.Point(240, 24)
        Me.F06_R_形式_Text.Name = "F06_R_形式_Text"
        Me.F06_R_形式_Text.ReadOnly = True
        Me.F06_R_形式_Text.Size = New System.Drawing.Size(400, 22)
        Me.F06_R_形式_Text.TabIndex = 308
        Me.F06_R_形式_Text.Text = ""
        '
        'F06_製品形式_Label_R
        '
        Me.F06_製品形式_Label_R.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F06_製品形式_Label_R.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F06_製品形式_Label_R.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_製品形式_Label_R.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_製品形式_Label_R.ForeColor = System.Drawing.Color.White
        Me.F06_製品形式_Label_R.Location = New System.Drawing.Point(19, 24)
        Me.F06_製品形式_Label_R.Name = "F06_製品形式_Label_R"
        Me.F06_製品形式_Label_R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_製品形式_Label_R.Size = New System.Drawing.Size(221, 21)
        Me.F06_製品形式_Label_R.TabIndex = 303
        Me.F06_製品形式_Label_R.Text = "製品形式"
        Me.F06_製品形式_Label_R.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F06_HelpProvider
        '
        Me.F06_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F06_ラベル作成用データ表示
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1016, 701)
        Me.Controls.Add(Me.F06_TabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F06_HelpProvider.SetHelpKeyword(Me, "ラベル作成")
        Me.F06_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F06_HelpProvider.SetHelpString(Me, "ラベル作成")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F06_ラベル作成用データ表示"
        Me.F06_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム－[ラベル作成用データ表示]"
        Me.F06_TabControl.ResumeLayout(False)
        Me.F06_ラベル作成用_一括処理.ResumeLayout(False)
        Me.F06_重量修正_Grp.ResumeLayout(False)
        Me.F06_表示オプション_Grp.ResumeLayout(False)
        Me.F06_ファイル作成保存_GBox.ResumeLayout(False)
        Me.F06_内訳データ表示_GBox.ResumeLayout(False)
        Me.F06_公開データ表示_GBox.ResumeLayout(False)
        Me.F06_ButtonPanel.ResumeLayout(False)
        Me.F06_ラベル作成_リサイクル.ResumeLayout(False)
        Me.F06_R_表示オプション_Grp.ResumeLayout(False)
        Me.F06_R_重量修正_Grp.ResumeLayout(False)
        Me.F06_Recycle_ファイル作成保存_GBox.ResumeLayout(False)
        Me.F06_Recycle_内訳データ表示_GBox.ResumeLayout(False)
        Me.F06_Recycle_公開データ表示_GBox.ResumeLayout(False)
        Me.F06_ButtonPanel_R.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub

End Class
