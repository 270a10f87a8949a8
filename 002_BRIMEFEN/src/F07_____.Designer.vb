Partial Public Class F07_解析データ表示
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
    '警告 : 次のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F07_解析データ表示))
        Me.F07_TabControl = New System.Windows.Forms.TabControl()
        Me.F07_解析条件_Tab = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.F04_Line_1 = New System.Windows.Forms.Label()
        Me.F07_戻る_btn = New System.Windows.Forms.Button()
        Me.F07_計算_Btn = New System.Windows.Forms.Button()
        Me.F07_Button_F10 = New System.Windows.Forms.Button()
        Me.F07_Button_F9 = New System.Windows.Forms.Button()
        Me.F07_Button_F8 = New System.Windows.Forms.Button()
        Me.F07_Button_F7 = New System.Windows.Forms.Button()
        Me.F07_Button_F6 = New System.Windows.Forms.Button()
        Me.F07_Button_F5 = New System.Windows.Forms.Button()
        Me.F07_Button_F4 = New System.Windows.Forms.Button()
        Me.F07_Button_F3 = New System.Windows.Forms.Button()
        Me.F07_Button_F2 = New System.Windows.Forms.Button()
        Me.F07_Button_F1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.F07_選択済み_CList = New System.Windows.Forms.CheckedListBox()
        Me.F07_部組選択_CList = New System.Windows.Forms.CheckedListBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.F07_表示順序変更_前 = New System.Windows.Forms.Button()
        Me.F07_表示順序変更_後 = New System.Windows.Forms.Button()
        Me.F07_製品名称_Comb = New System.Windows.Forms.ComboBox()
        Me.F07_部組_全選択_解除_Btn = New System.Windows.Forms.Button()
        Me.F07_選択部組_解除_Btn = New System.Windows.Forms.Button()
        Me.F07_部組_全選択_確定_Btn = New System.Windows.Forms.Button()
        Me.F07_選択部組_確定_Btn = New System.Windows.Forms.Button()
        Me.F07_Label_013 = New System.Windows.Forms.Label()
        Me.F07_Label_003 = New System.Windows.Forms.Label()
        Me.F07_Label_002 = New System.Windows.Forms.Label()
        Me.F07_解析データ表示_Tab = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.F07_負荷種別_Cmb = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.F07_グラフ表示_Btn = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.F07_負荷項目名_Cmb = New System.Windows.Forms.ComboBox()
        Me.F06_解析_公開データ表示_GBox = New System.Windows.Forms.GroupBox()
        Me.F06_K_Button_sei_disp_E = New System.Windows.Forms.Button()
        Me.F06_K_Button_peids_disp_E = New System.Windows.Forms.Button()
        Me.F06_K_Button_pead_disp_E = New System.Windows.Forms.Button()
        Me.F06_K_Button_pead_disp_J = New System.Windows.Forms.Button()
        Me.F06_K_Button_peids_disp_J = New System.Windows.Forms.Button()
        Me.F06_K_Button_sei_disp_J = New System.Windows.Forms.Button()
        Me.F07_解析_ファイル作成保存_GBox = New System.Windows.Forms.GroupBox()
        Me.F07_提出用日本語_Btn = New System.Windows.Forms.Button()
        Me.F07_提出用英語_Btn = New System.Windows.Forms.Button()
        Me.F07_解析_内訳データ表示_GBox = New System.Windows.Forms.GroupBox()
        Me.F07_更新履歴管理表示_Btn = New System.Windows.Forms.Button()
        Me.F07_LCIA計算書表示_Btn = New System.Windows.Forms.Button()
        Me.F07_LCI計算書表示_Btn = New System.Windows.Forms.Button()
        Me.F07_ステージ用内訳表示_Btn = New System.Windows.Forms.Button()
        Me.F07_製造サイト用内訳表示_Btn = New System.Windows.Forms.Button()
        Me.F07_製品内訳表示_Btn = New System.Windows.Forms.Button()
        Me.F07_部組表示リスト = New System.Windows.Forms.ListBox()
        Me.F07_製品形式表示_Text = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.F01_Label_seihin = New System.Windows.Forms.Label()
        Me.F01_Label_SubTitle = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.F07_戻る2_Btn = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.F07_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F07_HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.F07_TabControl.SuspendLayout()
        Me.F07_解析条件_Tab.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.F07_解析データ表示_Tab.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.F06_解析_公開データ表示_GBox.SuspendLayout()
        Me.F07_解析_ファイル作成保存_GBox.SuspendLayout()
        Me.F07_解析_内訳データ表示_GBox.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'F07_TabControl
        '
        Me.F07_TabControl.Controls.Add(Me.F07_解析条件_Tab)
        Me.F07_TabControl.Controls.Add(Me.F07_解析データ表示_Tab)
        Me.F07_TabControl.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F07_TabControl.ItemSize = New System.Drawing.Size(100, 30)
        Me.F07_TabControl.Location = New System.Drawing.Point(4, 8)
        Me.F07_TabControl.Name = "F07_TabControl"
        Me.F07_TabControl.SelectedIndex = 0
        Me.F07_TabControl.Size = New System.Drawing.Size(1008, 680)
        Me.F07_TabControl.TabIndex = 0
        '
        'F07_解析条件_Tab
        '
        Me.F07_解析条件_Tab.Controls.Add(Me.Panel1)
        Me.F07_解析条件_Tab.Controls.Add(Me.GroupBox1)
        Me.F07_解析条件_Tab.Location = New System.Drawing.Point(4, 34)
        Me.F07_解析条件_Tab.Name = "F07_解析条件_Tab"
        Me.F07_解析条件_Tab.Size = New System.Drawing.Size(1000, 642)
        Me.F07_解析条件_Tab.TabIndex = 0
        Me.F07_解析条件_Tab.Text = "解析条件"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.F04_Line_1)
        Me.Panel1.Controls.Add(Me.F07_戻る_btn)
        Me.Panel1.Controls.Add(Me.F07_計算_Btn)
        Me.Panel1.Controls.Add(Me.F07_Button_F10)
        Me.Panel1.Controls.Add(Me.F07_Button_F9)
        Me.Panel1.Controls.Add(Me.F07_Button_F8)
        Me.Panel1.Controls.Add(Me.F07_Button_F7)
        Me.Panel1.Controls.Add(Me.F07_Button_F6)
        Me.Panel1.Controls.Add(Me.F07_Button_F5)
        Me.Panel1.Controls.Add(Me.F07_Button_F4)
        Me.Panel1.Controls.Add(Me.F07_Button_F3)
        Me.Panel1.Controls.Add(Me.F07_Button_F2)
        Me.Panel1.Controls.Add(Me.F07_Button_F1)
        Me.Panel1.Location = New System.Drawing.Point(0, 576)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 64)
        Me.Panel1.TabIndex = 91
        '
        'F04_Line_1
        '
        Me.F04_Line_1.BackColor = System.Drawing.SystemColors.WindowText
        Me.F04_Line_1.Location = New System.Drawing.Point(8, 5)
        Me.F04_Line_1.Name = "F04_Line_1"
        Me.F04_Line_1.Size = New System.Drawing.Size(984, 1)
        Me.F04_Line_1.TabIndex = 387
        '
        'F07_戻る_btn
        '
        Me.F07_戻る_btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_戻る_btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_戻る_btn.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_戻る_btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_戻る_btn.Location = New System.Drawing.Point(910, 11)
        Me.F07_戻る_btn.Name = "F07_戻る_btn"
        Me.F07_戻る_btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_戻る_btn.Size = New System.Drawing.Size(81, 49)
        Me.F07_戻る_btn.TabIndex = 386
        Me.F07_戻る_btn.TabStop = False
        Me.F07_戻る_btn.Text = "戻る"
        Me.F07_ToolTip.SetToolTip(Me.F07_戻る_btn, "メニュー画面に戻ります。")
        '
        'F07_計算_Btn
        '
        Me.F07_計算_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_計算_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_計算_Btn.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_計算_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_計算_Btn.Location = New System.Drawing.Point(829, 11)
        Me.F07_計算_Btn.Name = "F07_計算_Btn"
        Me.F07_計算_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_計算_Btn.Size = New System.Drawing.Size(81, 49)
        Me.F07_計算_Btn.TabIndex = 385
        Me.F07_計算_Btn.TabStop = False
        Me.F07_計算_Btn.Text = "計算"
        Me.F07_ToolTip.SetToolTip(Me.F07_計算_Btn, "計算を実行します。")
        '
        'F07_Button_F10
        '
        Me.F07_Button_F10.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F10.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F10.Enabled = False
        Me.F07_Button_F10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F10.Location = New System.Drawing.Point(748, 11)
        Me.F07_Button_F10.Name = "F07_Button_F10"
        Me.F07_Button_F10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F10.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F10.TabIndex = 384
        Me.F07_Button_F10.TabStop = False
        '
        'F07_Button_F9
        '
        Me.F07_Button_F9.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F9.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F9.Location = New System.Drawing.Point(661, 11)
        Me.F07_Button_F9.Name = "F07_Button_F9"
        Me.F07_Button_F9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F9.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F9.TabIndex = 383
        Me.F07_Button_F9.TabStop = False
        '
        'F07_Button_F8
        '
        Me.F07_Button_F8.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F8.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F8.Enabled = False
        Me.F07_Button_F8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F8.Location = New System.Drawing.Point(580, 11)
        Me.F07_Button_F8.Name = "F07_Button_F8"
        Me.F07_Button_F8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F8.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F8.TabIndex = 382
        Me.F07_Button_F8.TabStop = False
        '
        'F07_Button_F7
        '
        Me.F07_Button_F7.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F7.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F7.Enabled = False
        Me.F07_Button_F7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F7.Location = New System.Drawing.Point(499, 11)
        Me.F07_Button_F7.Name = "F07_Button_F7"
        Me.F07_Button_F7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F7.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F7.TabIndex = 381
        Me.F07_Button_F7.TabStop = False
        '
        'F07_Button_F6
        '
        Me.F07_Button_F6.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F6.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F6.Enabled = False
        Me.F07_Button_F6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F6.Location = New System.Drawing.Point(418, 11)
        Me.F07_Button_F6.Name = "F07_Button_F6"
        Me.F07_Button_F6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F6.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F6.TabIndex = 380
        Me.F07_Button_F6.TabStop = False
        '
        'F07_Button_F5
        '
        Me.F07_Button_F5.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F5.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F5.Enabled = False
        Me.F07_Button_F5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F5.Location = New System.Drawing.Point(337, 11)
        Me.F07_Button_F5.Name = "F07_Button_F5"
        Me.F07_Button_F5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F5.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F5.TabIndex = 379
        Me.F07_Button_F5.TabStop = False
        '
        'F07_Button_F4
        '
        Me.F07_Button_F4.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F4.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F4.Enabled = False
        Me.F07_Button_F4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F4.Location = New System.Drawing.Point(256, 11)
        Me.F07_Button_F4.Name = "F07_Button_F4"
        Me.F07_Button_F4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F4.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F4.TabIndex = 378
        Me.F07_Button_F4.TabStop = False
        '
        'F07_Button_F3
        '
        Me.F07_Button_F3.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F3.Enabled = False
        Me.F07_Button_F3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F3.Location = New System.Drawing.Point(171, 11)
        Me.F07_Button_F3.Name = "F07_Button_F3"
        Me.F07_Button_F3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F3.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F3.TabIndex = 377
        Me.F07_Button_F3.TabStop = False
        '
        'F07_Button_F2
        '
        Me.F07_Button_F2.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F2.Enabled = False
        Me.F07_Button_F2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F2.Location = New System.Drawing.Point(89, 11)
        Me.F07_Button_F2.Name = "F07_Button_F2"
        Me.F07_Button_F2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F2.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F2.TabIndex = 376
        Me.F07_Button_F2.TabStop = False
        '
        'F07_Button_F1
        '
        Me.F07_Button_F1.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Button_F1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Button_F1.Enabled = False
        Me.F07_Button_F1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Button_F1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Button_F1.Location = New System.Drawing.Point(8, 11)
        Me.F07_Button_F1.Name = "F07_Button_F1"
        Me.F07_Button_F1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Button_F1.Size = New System.Drawing.Size(81, 49)
        Me.F07_Button_F1.TabIndex = 375
        Me.F07_Button_F1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.F07_選択済み_CList)
        Me.GroupBox1.Controls.Add(Me.F07_部組選択_CList)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.F07_表示順序変更_前)
        Me.GroupBox1.Controls.Add(Me.F07_表示順序変更_後)
        Me.GroupBox1.Controls.Add(Me.F07_製品名称_Comb)
        Me.GroupBox1.Controls.Add(Me.F07_部組_全選択_解除_Btn)
        Me.GroupBox1.Controls.Add(Me.F07_選択部組_解除_Btn)
        Me.GroupBox1.Controls.Add(Me.F07_部組_全選択_確定_Btn)
        Me.GroupBox1.Controls.Add(Me.F07_選択部組_確定_Btn)
        Me.GroupBox1.Controls.Add(Me.F07_Label_013)
        Me.GroupBox1.Controls.Add(Me.F07_Label_003)
        Me.GroupBox1.Controls.Add(Me.F07_Label_002)
        Me.GroupBox1.Location = New System.Drawing.Point(184, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 536)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "製品を選択してください(複数選択可)"
        '
        'F07_選択済み_CList
        '
        Me.F07_選択済み_CList.CheckOnClick = True
        Me.F07_選択済み_CList.Items.AddRange(New Object() {"部組1", "部組5"})
        Me.F07_選択済み_CList.Location = New System.Drawing.Point(317, 72)
        Me.F07_選択済み_CList.Name = "F07_選択済み_CList"
        Me.F07_選択済み_CList.Size = New System.Drawing.Size(240, 327)
        Me.F07_選択済み_CList.TabIndex = 364
        Me.F07_ToolTip.SetToolTip(Me.F07_選択済み_CList, "選択された部組表示と表示順序を設定します。")
        '
        'F07_部組選択_CList
        '
        Me.F07_部組選択_CList.CheckOnClick = True
        Me.F07_部組選択_CList.Items.AddRange(New Object() {"部組2", "部組3", "部組4"})
        Me.F07_部組選択_CList.Location = New System.Drawing.Point(32, 72)
        Me.F07_部組選択_CList.Name = "F07_部組選択_CList"
        Me.F07_部組選択_CList.Size = New System.Drawing.Size(240, 327)
        Me.F07_部組選択_CList.Sorted = True
        Me.F07_部組選択_CList.TabIndex = 363
        Me.F07_ToolTip.SetToolTip(Me.F07_部組選択_CList, "計算する部組を選択します。")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.Panel3.Location = New System.Drawing.Point(32, 408)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(528, 104)
        Me.Panel3.TabIndex = 362
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(5, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(29, 20)
        Me.Label8.TabIndex = 72
        Me.Label8.Text = "<<"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(37, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(389, 12)
        Me.Label7.TabIndex = 71
        Me.Label7.Text = "ボタン　：　「表示する部組」内の全ての部組を「部組一覧」に移動します。"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(5, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(29, 20)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "<"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(37, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(389, 12)
        Me.Label5.TabIndex = 69
        Me.Label5.Text = "ボタン　：　「表示する部組」内で選択された部組を「部組一覧」に移動します。"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(5, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(29, 19)
        Me.Label4.TabIndex = 68
        Me.Label4.Text = ">>"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(37, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(389, 12)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = "ボタン　：　「部組一覧」内の全ての部組を「表示する部組」に移動します。"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Location = New System.Drawing.Point(5, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(29, 19)
        Me.Label12.TabIndex = 66
        Me.Label12.Text = ">"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(37, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(389, 12)
        Me.Label13.TabIndex = 65
        Me.Label13.Text = "ボタン　：　「部組一覧」内で選択された部組を「表示する部組」に移動します。"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(32, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(85, 24)
        Me.Label1.TabIndex = 361
        Me.Label1.Text = "製品名称"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F07_表示順序変更_前
        '
        Me.F07_表示順序変更_前.BackColor = System.Drawing.SystemColors.Control
        Me.F07_表示順序変更_前.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_表示順序変更_前.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_表示順序変更_前.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_表示順序変更_前.Location = New System.Drawing.Point(571, 184)
        Me.F07_表示順序変更_前.Name = "F07_表示順序変更_前"
        Me.F07_表示順序変更_前.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_表示順序変更_前.Size = New System.Drawing.Size(29, 23)
        Me.F07_表示順序変更_前.TabIndex = 100
        Me.F07_表示順序変更_前.Text = "↑"
        Me.F07_ToolTip.SetToolTip(Me.F07_表示順序変更_前, "選択した部組順序を前に移動します。")
        '
        'F07_表示順序変更_後
        '
        Me.F07_表示順序変更_後.BackColor = System.Drawing.SystemColors.Control
        Me.F07_表示順序変更_後.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_表示順序変更_後.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_表示順序変更_後.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_表示順序変更_後.Location = New System.Drawing.Point(571, 240)
        Me.F07_表示順序変更_後.Name = "F07_表示順序変更_後"
        Me.F07_表示順序変更_後.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_表示順序変更_後.Size = New System.Drawing.Size(29, 23)
        Me.F07_表示順序変更_後.TabIndex = 99
        Me.F07_表示順序変更_後.Text = "↓"
        Me.F07_ToolTip.SetToolTip(Me.F07_表示順序変更_後, "選択した部組順序を後に移動します。")
        '
        'F07_製品名称_Comb
        '
        Me.F07_製品名称_Comb.BackColor = System.Drawing.SystemColors.Window
        Me.F07_製品名称_Comb.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_製品名称_Comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F07_製品名称_Comb.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_製品名称_Comb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F07_製品名称_Comb.Items.AddRange(New Object() {"製品1", "製品2"})
        Me.F07_製品名称_Comb.Location = New System.Drawing.Point(120, 24)
        Me.F07_製品名称_Comb.Name = "F07_製品名称_Comb"
        Me.F07_製品名称_Comb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_製品名称_Comb.Size = New System.Drawing.Size(440, 23)
        Me.F07_製品名称_Comb.TabIndex = 98
        Me.F07_ToolTip.SetToolTip(Me.F07_製品名称_Comb, "計算対象の製品情報を選択します。")
        '
        'F07_部組_全選択_解除_Btn
        '
        Me.F07_部組_全選択_解除_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_部組_全選択_解除_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_部組_全選択_解除_Btn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_部組_全選択_解除_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_部組_全選択_解除_Btn.Location = New System.Drawing.Point(280, 264)
        Me.F07_部組_全選択_解除_Btn.Name = "F07_部組_全選択_解除_Btn"
        Me.F07_部組_全選択_解除_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_部組_全選択_解除_Btn.Size = New System.Drawing.Size(29, 23)
        Me.F07_部組_全選択_解除_Btn.TabIndex = 94
        Me.F07_部組_全選択_解除_Btn.Text = "<<"
        Me.F07_ToolTip.SetToolTip(Me.F07_部組_全選択_解除_Btn, "「表示する部組」内の全ての部組を「部組一覧」に移動します。")
        '
        'F07_選択部組_解除_Btn
        '
        Me.F07_選択部組_解除_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_選択部組_解除_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_選択部組_解除_Btn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_選択部組_解除_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_選択部組_解除_Btn.Location = New System.Drawing.Point(280, 240)
        Me.F07_選択部組_解除_Btn.Name = "F07_選択部組_解除_Btn"
        Me.F07_選択部組_解除_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_選択部組_解除_Btn.Size = New System.Drawing.Size(29, 23)
        Me.F07_選択部組_解除_Btn.TabIndex = 93
        Me.F07_選択部組_解除_Btn.Text = "<"
        Me.F07_ToolTip.SetToolTip(Me.F07_選択部組_解除_Btn, "「表示する部組」内で選択された部組を「部組一覧」に移動します。")
        '
        'F07_部組_全選択_確定_Btn
        '
        Me.F07_部組_全選択_確定_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_部組_全選択_確定_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_部組_全選択_確定_Btn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_部組_全選択_確定_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_部組_全選択_確定_Btn.Location = New System.Drawing.Point(280, 192)
        Me.F07_部組_全選択_確定_Btn.Name = "F07_部組_全選択_確定_Btn"
        Me.F07_部組_全選択_確定_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_部組_全選択_確定_Btn.Size = New System.Drawing.Size(29, 23)
        Me.F07_部組_全選択_確定_Btn.TabIndex = 92
        Me.F07_部組_全選択_確定_Btn.Text = ">>"
        Me.F07_ToolTip.SetToolTip(Me.F07_部組_全選択_確定_Btn, "「部組一覧」内の全ての部組を「表示する部組」に移動します。")
        '
        'F07_選択部組_確定_Btn
        '
        Me.F07_選択部組_確定_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_選択部組_確定_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_選択部組_確定_Btn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_選択部組_確定_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_選択部組_確定_Btn.Location = New System.Drawing.Point(280, 168)
        Me.F07_選択部組_確定_Btn.Name = "F07_選択部組_確定_Btn"
        Me.F07_選択部組_確定_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_選択部組_確定_Btn.Size = New System.Drawing.Size(29, 23)
        Me.F07_選択部組_確定_Btn.TabIndex = 91
        Me.F07_選択部組_確定_Btn.Text = ">"
        Me.F07_ToolTip.SetToolTip(Me.F07_選択部組_確定_Btn, "「部組一覧」内で選択された部組を「表示する部組」に移動します。")
        '
        'F07_Label_013
        '
        Me.F07_Label_013.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Label_013.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Label_013.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.F07_Label_013.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Label_013.Location = New System.Drawing.Point(563, 213)
        Me.F07_Label_013.Name = "F07_Label_013"
        Me.F07_Label_013.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Label_013.Size = New System.Drawing.Size(42, 23)
        Me.F07_Label_013.TabIndex = 101
        Me.F07_Label_013.Text = "表示順変更"
        Me.F07_Label_013.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F07_Label_003
        '
        Me.F07_Label_003.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Label_003.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Label_003.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Label_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Label_003.Location = New System.Drawing.Point(318, 51)
        Me.F07_Label_003.Name = "F07_Label_003"
        Me.F07_Label_003.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Label_003.Size = New System.Drawing.Size(89, 16)
        Me.F07_Label_003.TabIndex = 96
        Me.F07_Label_003.Text = "表示する部組"
        Me.F07_Label_003.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'F07_Label_002
        '
        Me.F07_Label_002.BackColor = System.Drawing.SystemColors.Control
        Me.F07_Label_002.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_Label_002.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_Label_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_Label_002.Location = New System.Drawing.Point(32, 51)
        Me.F07_Label_002.Name = "F07_Label_002"
        Me.F07_Label_002.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_Label_002.Size = New System.Drawing.Size(89, 16)
        Me.F07_Label_002.TabIndex = 95
        Me.F07_Label_002.Text = "部組一覧"
        Me.F07_Label_002.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'F07_解析データ表示_Tab
        '
        Me.F07_解析データ表示_Tab.Controls.Add(Me.GroupBox2)
        Me.F07_解析データ表示_Tab.Controls.Add(Me.F06_解析_公開データ表示_GBox)
        Me.F07_解析データ表示_Tab.Controls.Add(Me.F07_解析_ファイル作成保存_GBox)
        Me.F07_解析データ表示_Tab.Controls.Add(Me.F07_解析_内訳データ表示_GBox)
        Me.F07_解析データ表示_Tab.Controls.Add(Me.F07_部組表示リスト)
        Me.F07_解析データ表示_Tab.Controls.Add(Me.F07_製品形式表示_Text)
        Me.F07_解析データ表示_Tab.Controls.Add(Me.Label10)
        Me.F07_解析データ表示_Tab.Controls.Add(Me.F01_Label_seihin)
        Me.F07_解析データ表示_Tab.Controls.Add(Me.F01_Label_SubTitle)
        Me.F07_解析データ表示_Tab.Controls.Add(Me.Panel2)
        Me.F07_解析データ表示_Tab.Location = New System.Drawing.Point(4, 34)
        Me.F07_解析データ表示_Tab.Name = "F07_解析データ表示_Tab"
        Me.F07_解析データ表示_Tab.Size = New System.Drawing.Size(1000, 642)
        Me.F07_解析データ表示_Tab.TabIndex = 1
        Me.F07_解析データ表示_Tab.Text = "解析データ表示"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.F07_負荷種別_Cmb)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.F07_グラフ表示_Btn)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.F07_負荷項目名_Cmb)
        Me.GroupBox2.Location = New System.Drawing.Point(424, 392)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 160)
        Me.GroupBox2.TabIndex = 327
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "解析グラフ作成"
        '
        'F07_負荷種別_Cmb
        '
        Me.F07_負荷種別_Cmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F07_負荷種別_Cmb.Location = New System.Drawing.Point(88, 40)
        Me.F07_負荷種別_Cmb.Name = "F07_負荷種別_Cmb"
        Me.F07_負荷種別_Cmb.Size = New System.Drawing.Size(176, 23)
        Me.F07_負荷種別_Cmb.TabIndex = 330
        Me.F07_ToolTip.SetToolTip(Me.F07_負荷種別_Cmb, "解析グラフ縦軸に使用する負荷の種別を指定します。")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(15, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 16)
        Me.Label9.TabIndex = 329
        Me.Label9.Text = "負荷項目名"
        '
        'F07_グラフ表示_Btn
        '
        Me.F07_グラフ表示_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_グラフ表示_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_グラフ表示_Btn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F07_グラフ表示_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_グラフ表示_Btn.Location = New System.Drawing.Point(8, 104)
        Me.F07_グラフ表示_Btn.Name = "F07_グラフ表示_Btn"
        Me.F07_グラフ表示_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_グラフ表示_Btn.Size = New System.Drawing.Size(254, 33)
        Me.F07_グラフ表示_Btn.TabIndex = 328
        Me.F07_グラフ表示_Btn.Text = "グラフ表示"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(22, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 329
        Me.Label11.Text = "種別"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(22, 77)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 329
        Me.Label14.Text = "項目名"
        '
        'F07_負荷項目名_Cmb
        '
        Me.F07_負荷項目名_Cmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F07_負荷項目名_Cmb.Location = New System.Drawing.Point(88, 72)
        Me.F07_負荷項目名_Cmb.Name = "F07_負荷項目名_Cmb"
        Me.F07_負荷項目名_Cmb.Size = New System.Drawing.Size(176, 23)
        Me.F07_負荷項目名_Cmb.TabIndex = 330
        Me.F07_ToolTip.SetToolTip(Me.F07_負荷項目名_Cmb, "解析グラフ縦軸に使用する負荷の項目名称を指定します。")
        '
        'F06_解析_公開データ表示_GBox
        '
        Me.F06_解析_公開データ表示_GBox.Controls.Add(Me.F06_K_Button_sei_disp_E)
        Me.F06_解析_公開データ表示_GBox.Controls.Add(Me.F06_K_Button_peids_disp_E)
        Me.F06_解析_公開データ表示_GBox.Controls.Add(Me.F06_K_Button_pead_disp_E)
        Me.F06_解析_公開データ表示_GBox.Controls.Add(Me.F06_K_Button_pead_disp_J)
        Me.F06_解析_公開データ表示_GBox.Controls.Add(Me.F06_K_Button_peids_disp_J)
        Me.F06_解析_公開データ表示_GBox.Controls.Add(Me.F06_K_Button_sei_disp_J)
        Me.F06_解析_公開データ表示_GBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F06_解析_公開データ表示_GBox.Location = New System.Drawing.Point(424, 104)
        Me.F06_解析_公開データ表示_GBox.Name = "F06_解析_公開データ表示_GBox"
        Me.F06_解析_公開データ表示_GBox.Size = New System.Drawing.Size(272, 272)
        Me.F06_解析_公開データ表示_GBox.TabIndex = 326
        Me.F06_解析_公開データ表示_GBox.TabStop = False
        Me.F06_解析_公開データ表示_GBox.Text = "公開データ表示"
        '
        'F06_K_Button_sei_disp_E
        '
        Me.F06_K_Button_sei_disp_E.BackColor = System.Drawing.SystemColors.Control
        Me.F06_K_Button_sei_disp_E.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_K_Button_sei_disp_E.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_K_Button_sei_disp_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_K_Button_sei_disp_E.Location = New System.Drawing.Point(8, 184)
        Me.F06_K_Button_sei_disp_E.Name = "F06_K_Button_sei_disp_E"
        Me.F06_K_Button_sei_disp_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_K_Button_sei_disp_E.Size = New System.Drawing.Size(256, 33)
        Me.F06_K_Button_sei_disp_E.TabIndex = 268
        Me.F06_K_Button_sei_disp_E.Text = "製品データシート(英語版)表示"
        '
        'F06_K_Button_peids_disp_E
        '
        Me.F06_K_Button_peids_disp_E.BackColor = System.Drawing.SystemColors.Control
        Me.F06_K_Button_peids_disp_E.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_K_Button_peids_disp_E.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_K_Button_peids_disp_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_K_Button_peids_disp_E.Location = New System.Drawing.Point(8, 224)
        Me.F06_K_Button_peids_disp_E.Name = "F06_K_Button_peids_disp_E"
        Me.F06_K_Button_peids_disp_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_K_Button_peids_disp_E.Size = New System.Drawing.Size(256, 33)
        Me.F06_K_Button_peids_disp_E.TabIndex = 269
        Me.F06_K_Button_peids_disp_E.Text = "ＰＥＩＤＳシート(英語版)表示"
        '
        'F06_K_Button_pead_disp_E
        '
        Me.F06_K_Button_pead_disp_E.BackColor = System.Drawing.SystemColors.Control
        Me.F06_K_Button_pead_disp_E.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_K_Button_pead_disp_E.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_K_Button_pead_disp_E.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_K_Button_pead_disp_E.Location = New System.Drawing.Point(8, 144)
        Me.F06_K_Button_pead_disp_E.Name = "F06_K_Button_pead_disp_E"
        Me.F06_K_Button_pead_disp_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_K_Button_pead_disp_E.Size = New System.Drawing.Size(256, 33)
        Me.F06_K_Button_pead_disp_E.TabIndex = 267
        Me.F06_K_Button_pead_disp_E.Text = "ＰＥＡＤシート(英語版)表示"
        '
        'F06_K_Button_pead_disp_J
        '
        Me.F06_K_Button_pead_disp_J.BackColor = System.Drawing.SystemColors.Control
        Me.F06_K_Button_pead_disp_J.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_K_Button_pead_disp_J.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_K_Button_pead_disp_J.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_K_Button_pead_disp_J.Location = New System.Drawing.Point(8, 24)
        Me.F06_K_Button_pead_disp_J.Name = "F06_K_Button_pead_disp_J"
        Me.F06_K_Button_pead_disp_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_K_Button_pead_disp_J.Size = New System.Drawing.Size(256, 33)
        Me.F06_K_Button_pead_disp_J.TabIndex = 264
        Me.F06_K_Button_pead_disp_J.Text = "ＰＥＡＤシート表示"
        '
        'F06_K_Button_peids_disp_J
        '
        Me.F06_K_Button_peids_disp_J.BackColor = System.Drawing.SystemColors.Control
        Me.F06_K_Button_peids_disp_J.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_K_Button_peids_disp_J.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_K_Button_peids_disp_J.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_K_Button_peids_disp_J.Location = New System.Drawing.Point(8, 104)
        Me.F06_K_Button_peids_disp_J.Name = "F06_K_Button_peids_disp_J"
        Me.F06_K_Button_peids_disp_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_K_Button_peids_disp_J.Size = New System.Drawing.Size(256, 33)
        Me.F06_K_Button_peids_disp_J.TabIndex = 266
        Me.F06_K_Button_peids_disp_J.Text = "ＰＥＩＤＳシート表示"
        '
        'F06_K_Button_sei_disp_J
        '
        Me.F06_K_Button_sei_disp_J.BackColor = System.Drawing.SystemColors.Control
        Me.F06_K_Button_sei_disp_J.Cursor = System.Windows.Forms.Cursors.Default
        Me.F06_K_Button_sei_disp_J.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F06_K_Button_sei_disp_J.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F06_K_Button_sei_disp_J.Location = New System.Drawing.Point(8, 64)
        Me.F06_K_Button_sei_disp_J.Name = "F06_K_Button_sei_disp_J"
        Me.F06_K_Button_sei_disp_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F06_K_Button_sei_disp_J.Size = New System.Drawing.Size(256, 33)
        Me.F06_K_Button_sei_disp_J.TabIndex = 265
        Me.F06_K_Button_sei_disp_J.Text = "製品データシート表示"
        '
        'F07_解析_ファイル作成保存_GBox
        '
        Me.F07_解析_ファイル作成保存_GBox.Controls.Add(Me.F07_提出用日本語_Btn)
        Me.F07_解析_ファイル作成保存_GBox.Controls.Add(Me.F07_提出用英語_Btn)
        Me.F07_解析_ファイル作成保存_GBox.Location = New System.Drawing.Point(704, 392)
        Me.F07_解析_ファイル作成保存_GBox.Name = "F07_解析_ファイル作成保存_GBox"
        Me.F07_解析_ファイル作成保存_GBox.Size = New System.Drawing.Size(272, 160)
        Me.F07_解析_ファイル作成保存_GBox.TabIndex = 325
        Me.F07_解析_ファイル作成保存_GBox.TabStop = False
        Me.F07_解析_ファイル作成保存_GBox.Text = "ファイル作成保存"
        '
        'F07_提出用日本語_Btn
        '
        Me.F07_提出用日本語_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_提出用日本語_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_提出用日本語_Btn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F07_提出用日本語_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_提出用日本語_Btn.Location = New System.Drawing.Point(8, 40)
        Me.F07_提出用日本語_Btn.Name = "F07_提出用日本語_Btn"
        Me.F07_提出用日本語_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_提出用日本語_Btn.Size = New System.Drawing.Size(254, 33)
        Me.F07_提出用日本語_Btn.TabIndex = 323
        Me.F07_提出用日本語_Btn.Text = "JEMAI提出用ファイル作成（日本語版）"
        '
        'F07_提出用英語_Btn
        '
        Me.F07_提出用英語_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_提出用英語_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_提出用英語_Btn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_提出用英語_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_提出用英語_Btn.Location = New System.Drawing.Point(8, 88)
        Me.F07_提出用英語_Btn.Name = "F07_提出用英語_Btn"
        Me.F07_提出用英語_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_提出用英語_Btn.Size = New System.Drawing.Size(254, 32)
        Me.F07_提出用英語_Btn.TabIndex = 324
        Me.F07_提出用英語_Btn.Text = "JEMAI提出用ファイル作成（英語版）"
        '
        'F07_解析_内訳データ表示_GBox
        '
        Me.F07_解析_内訳データ表示_GBox.Controls.Add(Me.F07_更新履歴管理表示_Btn)
        Me.F07_解析_内訳データ表示_GBox.Controls.Add(Me.F07_LCIA計算書表示_Btn)
        Me.F07_解析_内訳データ表示_GBox.Controls.Add(Me.F07_LCI計算書表示_Btn)
        Me.F07_解析_内訳データ表示_GBox.Controls.Add(Me.F07_ステージ用内訳表示_Btn)
        Me.F07_解析_内訳データ表示_GBox.Controls.Add(Me.F07_製造サイト用内訳表示_Btn)
        Me.F07_解析_内訳データ表示_GBox.Controls.Add(Me.F07_製品内訳表示_Btn)
        Me.F07_解析_内訳データ表示_GBox.Location = New System.Drawing.Point(704, 104)
        Me.F07_解析_内訳データ表示_GBox.Name = "F07_解析_内訳データ表示_GBox"
        Me.F07_解析_内訳データ表示_GBox.Size = New System.Drawing.Size(272, 272)
        Me.F07_解析_内訳データ表示_GBox.TabIndex = 324
        Me.F07_解析_内訳データ表示_GBox.TabStop = False
        Me.F07_解析_内訳データ表示_GBox.Text = "内訳データ表示"
        '
        'F07_更新履歴管理表示_Btn
        '
        Me.F07_更新履歴管理表示_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_更新履歴管理表示_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_更新履歴管理表示_Btn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F07_更新履歴管理表示_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_更新履歴管理表示_Btn.Location = New System.Drawing.Point(8, 224)
        Me.F07_更新履歴管理表示_Btn.Name = "F07_更新履歴管理表示_Btn"
        Me.F07_更新履歴管理表示_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_更新履歴管理表示_Btn.Size = New System.Drawing.Size(254, 33)
        Me.F07_更新履歴管理表示_Btn.TabIndex = 330
        Me.F07_更新履歴管理表示_Btn.Text = "更新履歴管理表表示"
        '
        'F07_LCIA計算書表示_Btn
        '
        Me.F07_LCIA計算書表示_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_LCIA計算書表示_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_LCIA計算書表示_Btn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F07_LCIA計算書表示_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_LCIA計算書表示_Btn.Location = New System.Drawing.Point(8, 184)
        Me.F07_LCIA計算書表示_Btn.Name = "F07_LCIA計算書表示_Btn"
        Me.F07_LCIA計算書表示_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_LCIA計算書表示_Btn.Size = New System.Drawing.Size(254, 33)
        Me.F07_LCIA計算書表示_Btn.TabIndex = 329
        Me.F07_LCIA計算書表示_Btn.Text = "ＬＣＩＡ計算書表示"
        '
        'F07_LCI計算書表示_Btn
        '
        Me.F07_LCI計算書表示_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_LCI計算書表示_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_LCI計算書表示_Btn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F07_LCI計算書表示_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_LCI計算書表示_Btn.Location = New System.Drawing.Point(8, 144)
        Me.F07_LCI計算書表示_Btn.Name = "F07_LCI計算書表示_Btn"
        Me.F07_LCI計算書表示_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_LCI計算書表示_Btn.Size = New System.Drawing.Size(254, 33)
        Me.F07_LCI計算書表示_Btn.TabIndex = 327
        Me.F07_LCI計算書表示_Btn.Text = "ＬＣＩ 計算書シート表示"
        '
        'F07_ステージ用内訳表示_Btn
        '
        Me.F07_ステージ用内訳表示_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_ステージ用内訳表示_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_ステージ用内訳表示_Btn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F07_ステージ用内訳表示_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_ステージ用内訳表示_Btn.Location = New System.Drawing.Point(8, 104)
        Me.F07_ステージ用内訳表示_Btn.Name = "F07_ステージ用内訳表示_Btn"
        Me.F07_ステージ用内訳表示_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_ステージ用内訳表示_Btn.Size = New System.Drawing.Size(254, 33)
        Me.F07_ステージ用内訳表示_Btn.TabIndex = 326
        Me.F07_ステージ用内訳表示_Btn.Text = "ステージ用内訳シート表示"
        '
        'F07_製造サイト用内訳表示_Btn
        '
        Me.F07_製造サイト用内訳表示_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_製造サイト用内訳表示_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_製造サイト用内訳表示_Btn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.F07_製造サイト用内訳表示_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_製造サイト用内訳表示_Btn.Location = New System.Drawing.Point(8, 64)
        Me.F07_製造サイト用内訳表示_Btn.Name = "F07_製造サイト用内訳表示_Btn"
        Me.F07_製造サイト用内訳表示_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_製造サイト用内訳表示_Btn.Size = New System.Drawing.Size(254, 33)
        Me.F07_製造サイト用内訳表示_Btn.TabIndex = 325
        Me.F07_製造サイト用内訳表示_Btn.Text = "製造サイト用内訳シート表示"
        '
        'F07_製品内訳表示_Btn
        '
        Me.F07_製品内訳表示_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_製品内訳表示_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_製品内訳表示_Btn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_製品内訳表示_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_製品内訳表示_Btn.Location = New System.Drawing.Point(8, 24)
        Me.F07_製品内訳表示_Btn.Name = "F07_製品内訳表示_Btn"
        Me.F07_製品内訳表示_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_製品内訳表示_Btn.Size = New System.Drawing.Size(254, 33)
        Me.F07_製品内訳表示_Btn.TabIndex = 324
        Me.F07_製品内訳表示_Btn.Text = "製品用内訳シート表示"
        '
        'F07_部組表示リスト
        '
        Me.F07_部組表示リスト.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_部組表示リスト.ItemHeight = 15
        Me.F07_部組表示リスト.Items.AddRange(New Object() {"部組1", "部組5"})
        Me.F07_部組表示リスト.Location = New System.Drawing.Point(48, 128)
        Me.F07_部組表示リスト.Name = "F07_部組表示リスト"
        Me.F07_部組表示リスト.ScrollAlwaysVisible = True
        Me.F07_部組表示リスト.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.F07_部組表示リスト.Size = New System.Drawing.Size(368, 424)
        Me.F07_部組表示リスト.TabIndex = 283
        '
        'F07_製品形式表示_Text
        '
        Me.F07_製品形式表示_Text.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_製品形式表示_Text.Location = New System.Drawing.Point(128, 72)
        Me.F07_製品形式表示_Text.Name = "F07_製品形式表示_Text"
        Me.F07_製品形式表示_Text.ReadOnly = True
        Me.F07_製品形式表示_Text.Size = New System.Drawing.Size(568, 22)
        Me.F07_製品形式表示_Text.TabIndex = 282
        Me.F07_製品形式表示_Text.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(48, 104)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(368, 21)
        Me.Label10.TabIndex = 278
        Me.Label10.Text = "部組"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F01_Label_seihin
        '
        Me.F01_Label_seihin.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F01_Label_seihin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F01_Label_seihin.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Label_seihin.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_Label_seihin.ForeColor = System.Drawing.Color.White
        Me.F01_Label_seihin.Location = New System.Drawing.Point(48, 72)
        Me.F01_Label_seihin.Name = "F01_Label_seihin"
        Me.F01_Label_seihin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Label_seihin.Size = New System.Drawing.Size(80, 21)
        Me.F01_Label_seihin.TabIndex = 277
        Me.F01_Label_seihin.Text = "製品形式"
        Me.F01_Label_seihin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F01_Label_SubTitle
        '
        Me.F01_Label_SubTitle.BackColor = System.Drawing.Color.Transparent
        Me.F01_Label_SubTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Label_SubTitle.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_Label_SubTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Label_SubTitle.Location = New System.Drawing.Point(240, 24)
        Me.F01_Label_SubTitle.Name = "F01_Label_SubTitle"
        Me.F01_Label_SubTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Label_SubTitle.Size = New System.Drawing.Size(569, 33)
        Me.F01_Label_SubTitle.TabIndex = 257
        Me.F01_Label_SubTitle.Text = "解析データ表示"
        Me.F01_Label_SubTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.F07_戻る2_Btn)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.Button5)
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.Button7)
        Me.Panel2.Controls.Add(Me.Button8)
        Me.Panel2.Controls.Add(Me.Button9)
        Me.Panel2.Controls.Add(Me.Button10)
        Me.Panel2.Controls.Add(Me.Button11)
        Me.Panel2.Controls.Add(Me.Button12)
        Me.Panel2.Location = New System.Drawing.Point(0, 576)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1000, 64)
        Me.Panel2.TabIndex = 92
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(8, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(984, 1)
        Me.Label2.TabIndex = 387
        '
        'F07_戻る2_Btn
        '
        Me.F07_戻る2_Btn.BackColor = System.Drawing.SystemColors.Control
        Me.F07_戻る2_Btn.Cursor = System.Windows.Forms.Cursors.Default
        Me.F07_戻る2_Btn.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F07_戻る2_Btn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F07_戻る2_Btn.Location = New System.Drawing.Point(910, 11)
        Me.F07_戻る2_Btn.Name = "F07_戻る2_Btn"
        Me.F07_戻る2_Btn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F07_戻る2_Btn.Size = New System.Drawing.Size(81, 49)
        Me.F07_戻る2_Btn.TabIndex = 386
        Me.F07_戻る2_Btn.TabStop = False
        Me.F07_戻る2_Btn.Text = "戻る"
        Me.F07_ToolTip.SetToolTip(Me.F07_戻る2_Btn, "メニュー画面に戻ります。")
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button2.Enabled = False
        Me.Button2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Location = New System.Drawing.Point(829, 11)
        Me.Button2.Name = "Button2"
        Me.Button2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2.Size = New System.Drawing.Size(81, 49)
        Me.Button2.TabIndex = 385
        Me.Button2.TabStop = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button3.Enabled = False
        Me.Button3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button3.Location = New System.Drawing.Point(748, 11)
        Me.Button3.Name = "Button3"
        Me.Button3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button3.Size = New System.Drawing.Size(81, 49)
        Me.Button3.TabIndex = 384
        Me.Button3.TabStop = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button4.Location = New System.Drawing.Point(661, 11)
        Me.Button4.Name = "Button4"
        Me.Button4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button4.Size = New System.Drawing.Size(81, 49)
        Me.Button4.TabIndex = 383
        Me.Button4.TabStop = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button5.Enabled = False
        Me.Button5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button5.Location = New System.Drawing.Point(580, 11)
        Me.Button5.Name = "Button5"
        Me.Button5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button5.Size = New System.Drawing.Size(81, 49)
        Me.Button5.TabIndex = 382
        Me.Button5.TabStop = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button6.Enabled = False
        Me.Button6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button6.Location = New System.Drawing.Point(499, 11)
        Me.Button6.Name = "Button6"
        Me.Button6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button6.Size = New System.Drawing.Size(81, 49)
        Me.Button6.TabIndex = 381
        Me.Button6.TabStop = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button7.Enabled = False
        Me.Button7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button7.Location = New System.Drawing.Point(418, 11)
        Me.Button7.Name = "Button7"
        Me.Button7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button7.Size = New System.Drawing.Size(81, 49)
        Me.Button7.TabIndex = 380
        Me.Button7.TabStop = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button8.Enabled = False
        Me.Button8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button8.Location = New System.Drawing.Point(337, 11)
        Me.Button8.Name = "Button8"
        Me.Button8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button8.Size = New System.Drawing.Size(81, 49)
        Me.Button8.TabIndex = 379
        Me.Button8.TabStop = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.SystemColors.Control
        Me.Button9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button9.Enabled = False
        Me.Button9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button9.Location = New System.Drawing.Point(256, 11)
        Me.Button9.Name = "Button9"
        Me.Button9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button9.Size = New System.Drawing.Size(81, 49)
        Me.Button9.TabIndex = 378
        Me.Button9.TabStop = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.SystemColors.Control
        Me.Button10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button10.Enabled = False
        Me.Button10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button10.Location = New System.Drawing.Point(171, 11)
        Me.Button10.Name = "Button10"
        Me.Button10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button10.Size = New System.Drawing.Size(81, 49)
        Me.Button10.TabIndex = 377
        Me.Button10.TabStop = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.SystemColors.Control
        Me.Button11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button11.Enabled = False
        Me.Button11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button11.Location = New System.Drawing.Point(89, 11)
        Me.Button11.Name = "Button11"
        Me.Button11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button11.Size = New System.Drawing.Size(81, 49)
        Me.Button11.TabIndex = 376
        Me.Button11.TabStop = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.SystemColors.Control
        Me.Button12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button12.Enabled = False
        Me.Button12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button12.Location = New System.Drawing.Point(8, 11)
        Me.Button12.Name = "Button12"
        Me.Button12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button12.Size = New System.Drawing.Size(81, 49)
        Me.Button12.TabIndex = 375
        Me.Button12.TabStop = False
        '
        'F07_HelpProvider
        '
        Me.F07_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F07_解析データ表示
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1016, 701)
        Me.Controls.Add(Me.F07_TabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F07_HelpProvider.SetHelpKeyword(Me, "製品解析")
        Me.F07_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F07_HelpProvider.SetHelpString(Me, "製品解析")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F07_解析データ表示"
        Me.F07_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム－[解析データ表示]"
        Me.F07_TabControl.ResumeLayout(False)
        Me.F07_解析条件_Tab.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.F07_解析データ表示_Tab.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.F06_解析_公開データ表示_GBox.ResumeLayout(False)
        Me.F07_解析_ファイル作成保存_GBox.ResumeLayout(False)
        Me.F07_解析_内訳データ表示_GBox.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
