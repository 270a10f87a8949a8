Option Explicit On 

Partial Public Class F16_データ保守
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナ で生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F16_データ保守))
        Me.F16_Line_001 = New System.Windows.Forms.Label
        Me.F16_Tab_データ保守_TabControl = New System.Windows.Forms.TabControl
        Me.F16_TabPage_BackUp = New System.Windows.Forms.TabPage
        Me.F16_Tree_File_Select = New System.Windows.Forms.TreeView
        Me.F16_Select_File_BackUp = New System.Windows.Forms.TextBox
        Me.F16_戻る_BackUp_Botton = New System.Windows.Forms.Button
        Me.F16_開始_BackUp_Botton = New System.Windows.Forms.Button
        Me.F16_新規_BackUp_Botton = New System.Windows.Forms.Button
        Me.F16_Button45 = New System.Windows.Forms.Button
        Me.F16_Button46 = New System.Windows.Forms.Button
        Me.F16_Button47 = New System.Windows.Forms.Button
        Me.F16_Button48 = New System.Windows.Forms.Button
        Me.F16_Button49 = New System.Windows.Forms.Button
        Me.F16_Button50 = New System.Windows.Forms.Button
        Me.F16_Button51 = New System.Windows.Forms.Button
        Me.F16_Button52 = New System.Windows.Forms.Button
        Me.F16_Button53 = New System.Windows.Forms.Button
        Me.F16_Label12 = New System.Windows.Forms.Label
        Me.F16_Label4 = New System.Windows.Forms.Label
        Me.F16_TabPage_Restore = New System.Windows.Forms.TabPage
        Me.F16_リストア_MDBファイル選択 = New System.Windows.Forms.ListBox
        Me.F16_Tree_File_Select2 = New System.Windows.Forms.TreeView
        Me.F16_戻る_Restore_Botton = New System.Windows.Forms.Button
        Me.F16_開始_Restore_Botton = New System.Windows.Forms.Button
        Me.F16_Button32 = New System.Windows.Forms.Button
        Me.F16_Button33 = New System.Windows.Forms.Button
        Me.F16_Button34 = New System.Windows.Forms.Button
        Me.F16_Button35 = New System.Windows.Forms.Button
        Me.F16_Button36 = New System.Windows.Forms.Button
        Me.F16_Button37 = New System.Windows.Forms.Button
        Me.F16_Button38 = New System.Windows.Forms.Button
        Me.F16_Button39 = New System.Windows.Forms.Button
        Me.F16_Button40 = New System.Windows.Forms.Button
        Me.F16_Button41 = New System.Windows.Forms.Button
        Me.F16_Label11 = New System.Windows.Forms.Label
        Me.F16_Label5 = New System.Windows.Forms.Label
        Me.F16_Select_File_Restore = New System.Windows.Forms.TextBox
        Me.F16_TabPage_削除 = New System.Windows.Forms.TabPage
        Me.F16_Tree_File_Select3 = New System.Windows.Forms.TreeView
        Me.F16_戻る_削除_Button = New System.Windows.Forms.Button
        Me.F16_開始_削除_Button = New System.Windows.Forms.Button
        Me.F16_Button20 = New System.Windows.Forms.Button
        Me.F16_Button21 = New System.Windows.Forms.Button
        Me.F16_Button22 = New System.Windows.Forms.Button
        Me.F16_Button23 = New System.Windows.Forms.Button
        Me.F16_Button24 = New System.Windows.Forms.Button
        Me.F16_Button25 = New System.Windows.Forms.Button
        Me.F16_Button26 = New System.Windows.Forms.Button
        Me.F16_Button27 = New System.Windows.Forms.Button
        Me.F16_Button28 = New System.Windows.Forms.Button
        Me.F16_Button29 = New System.Windows.Forms.Button
        Me.F16_Label10 = New System.Windows.Forms.Label
        Me.F16_Label1 = New System.Windows.Forms.Label
        Me.F16_TabPage_インポート = New System.Windows.Forms.TabPage
        Me.BTN_HELP = New System.Windows.Forms.Button
        Me.F16_Tree_File_Select4 = New System.Windows.Forms.TreeView
        Me.F16_Tree_インポート2_Select = New System.Windows.Forms.TreeView
        Me.F16_Tree_インポート1_Select = New System.Windows.Forms.TreeView
        Me.F16_Label7 = New System.Windows.Forms.Label
        Me.F16_インポート製品選択_ラベル = New System.Windows.Forms.Label
        Me.F16_Label2 = New System.Windows.Forms.Label
        Me.F16_Select_File_インポート = New System.Windows.Forms.TextBox
        Me.F16_戻る_インポート_Button = New System.Windows.Forms.Button
        Me.F16_開始_インポート_Button = New System.Windows.Forms.Button
        Me.F16_新旧_インポート_Button = New System.Windows.Forms.Button
        Me.F16_Button9 = New System.Windows.Forms.Button
        Me.F16_Button10 = New System.Windows.Forms.Button
        Me.F16_Button11 = New System.Windows.Forms.Button
        Me.F16_Button12 = New System.Windows.Forms.Button
        Me.F16_Button13 = New System.Windows.Forms.Button
        Me.F16_Button14 = New System.Windows.Forms.Button
        Me.F16_Button15 = New System.Windows.Forms.Button
        Me.F16_Button16 = New System.Windows.Forms.Button
        Me.F16_Button17 = New System.Windows.Forms.Button
        Me.F16_Label9 = New System.Windows.Forms.Label
        Me.F16_Import_旧データ_List = New System.Windows.Forms.ListBox
        Me.F16_TabPage_エクスポート = New System.Windows.Forms.TabPage
        Me.F16_Tree_File_Select5 = New System.Windows.Forms.TreeView
        Me.F16_Tree_エクスポート_Select = New System.Windows.Forms.TreeView
        Me.F16_Label6 = New System.Windows.Forms.Label
        Me.F16_Label16 = New System.Windows.Forms.Label
        Me.F16_Select_File_エクスポート = New System.Windows.Forms.TextBox
        Me.F16_戻る_エクスポート_Button = New System.Windows.Forms.Button
        Me.F16_開始_エクスポート_Button = New System.Windows.Forms.Button
        Me.F16新規_エクスポート_Button = New System.Windows.Forms.Button
        Me.F16_Button_CADGet = New System.Windows.Forms.Button
        Me.F16_Button_GuideIns = New System.Windows.Forms.Button
        Me.F16_Button_MenuSel = New System.Windows.Forms.Button
        Me.F16_Button_LineDel = New System.Windows.Forms.Button
        Me.F16_Button_LineIns = New System.Windows.Forms.Button
        Me.F16_Button_LineChk = New System.Windows.Forms.Button
        Me.F16_Button_Sheetsum = New System.Windows.Forms.Button
        Me.F16_Button_SheetDel = New System.Windows.Forms.Button
        Me.F16_Button_SheetAdd = New System.Windows.Forms.Button
        Me.F16_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F16_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.F16_Tab_データ保守_TabControl.SuspendLayout()
        Me.F16_TabPage_BackUp.SuspendLayout()
        Me.F16_TabPage_Restore.SuspendLayout()
        Me.F16_TabPage_削除.SuspendLayout()
        Me.F16_TabPage_インポート.SuspendLayout()
        Me.F16_TabPage_エクスポート.SuspendLayout()
        Me.SuspendLayout()
        '
        'F16_Line_001
        '
        Me.F16_Line_001.BackColor = System.Drawing.SystemColors.WindowText
        Me.F16_Line_001.Location = New System.Drawing.Point(8, 576)
        Me.F16_Line_001.Name = "F16_Line_001"
        Me.F16_Line_001.Size = New System.Drawing.Size(984, 1)
        Me.F16_Line_001.TabIndex = 129
        '
        'F16_Tab_データ保守_TabControl
        '
        Me.F16_Tab_データ保守_TabControl.Controls.Add(Me.F16_TabPage_BackUp)
        Me.F16_Tab_データ保守_TabControl.Controls.Add(Me.F16_TabPage_Restore)
        Me.F16_Tab_データ保守_TabControl.Controls.Add(Me.F16_TabPage_削除)
        Me.F16_Tab_データ保守_TabControl.Controls.Add(Me.F16_TabPage_インポート)
        Me.F16_Tab_データ保守_TabControl.Controls.Add(Me.F16_TabPage_エクスポート)
        Me.F16_Tab_データ保守_TabControl.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.F16_HelpProvider.SetHelpKeyword(Me.F16_Tab_データ保守_TabControl, "データ保守メニュー(目次)")
        Me.F16_HelpProvider.SetHelpNavigator(Me.F16_Tab_データ保守_TabControl, System.Windows.Forms.HelpNavigator.Topic)
        Me.F16_HelpProvider.SetHelpString(Me.F16_Tab_データ保守_TabControl, "データ保守メニュー(目次)")
        Me.F16_Tab_データ保守_TabControl.ItemSize = New System.Drawing.Size(100, 30)
        Me.F16_Tab_データ保守_TabControl.Location = New System.Drawing.Point(4, 8)
        Me.F16_Tab_データ保守_TabControl.Name = "F16_Tab_データ保守_TabControl"
        Me.F16_Tab_データ保守_TabControl.SelectedIndex = 0
        Me.F16_HelpProvider.SetShowHelp(Me.F16_Tab_データ保守_TabControl, True)
        Me.F16_Tab_データ保守_TabControl.Size = New System.Drawing.Size(1008, 680)
        Me.F16_Tab_データ保守_TabControl.TabIndex = 130
        Me.F16_ToolTip.SetToolTip(Me.F16_Tab_データ保守_TabControl, "メニュー画面へ戻ります。")
        '
        'F16_TabPage_BackUp
        '
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Tree_File_Select)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Select_File_BackUp)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_戻る_BackUp_Botton)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_開始_BackUp_Botton)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_新規_BackUp_Botton)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Button45)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Button46)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Button47)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Button48)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Button49)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Button50)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Button51)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Button52)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Button53)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Label12)
        Me.F16_TabPage_BackUp.Controls.Add(Me.F16_Label4)
        Me.F16_TabPage_BackUp.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_HelpProvider.SetHelpKeyword(Me.F16_TabPage_BackUp, "データバックアップ")
        Me.F16_HelpProvider.SetHelpNavigator(Me.F16_TabPage_BackUp, System.Windows.Forms.HelpNavigator.Topic)
        Me.F16_HelpProvider.SetHelpString(Me.F16_TabPage_BackUp, "データバックアップ")
        Me.F16_TabPage_BackUp.Location = New System.Drawing.Point(4, 34)
        Me.F16_TabPage_BackUp.Name = "F16_TabPage_BackUp"
        Me.F16_HelpProvider.SetShowHelp(Me.F16_TabPage_BackUp, True)
        Me.F16_TabPage_BackUp.Size = New System.Drawing.Size(1000, 642)
        Me.F16_TabPage_BackUp.TabIndex = 0
        Me.F16_TabPage_BackUp.Text = "バックアップ"
        '
        'F16_Tree_File_Select
        '
        Me.F16_Tree_File_Select.ImageIndex = -1
        Me.F16_Tree_File_Select.Location = New System.Drawing.Point(208, 96)
        Me.F16_Tree_File_Select.Name = "F16_Tree_File_Select"
        Me.F16_Tree_File_Select.SelectedImageIndex = -1
        Me.F16_Tree_File_Select.Size = New System.Drawing.Size(552, 464)
        Me.F16_Tree_File_Select.TabIndex = 269
        Me.F16_ToolTip.SetToolTip(Me.F16_Tree_File_Select, "バックアップ先フォルダを選択します。")
        '
        'F16_Select_File_BackUp
        '
        Me.F16_Select_File_BackUp.Location = New System.Drawing.Point(208, 68)
        Me.F16_Select_File_BackUp.Name = "F16_Select_File_BackUp"
        Me.F16_Select_File_BackUp.ReadOnly = True
        Me.F16_Select_File_BackUp.Size = New System.Drawing.Size(552, 22)
        Me.F16_Select_File_BackUp.TabIndex = 268
        Me.F16_Select_File_BackUp.Text = ""
        Me.F16_ToolTip.SetToolTip(Me.F16_Select_File_BackUp, "バックアップ先フォルダを表示します。")
        '
        'F16_戻る_BackUp_Botton
        '
        Me.F16_戻る_BackUp_Botton.BackColor = System.Drawing.SystemColors.Control
        Me.F16_戻る_BackUp_Botton.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_戻る_BackUp_Botton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_戻る_BackUp_Botton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_戻る_BackUp_Botton.Location = New System.Drawing.Point(912, 584)
        Me.F16_戻る_BackUp_Botton.Name = "F16_戻る_BackUp_Botton"
        Me.F16_戻る_BackUp_Botton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_戻る_BackUp_Botton.Size = New System.Drawing.Size(81, 49)
        Me.F16_戻る_BackUp_Botton.TabIndex = 263
        Me.F16_戻る_BackUp_Botton.TabStop = False
        Me.F16_戻る_BackUp_Botton.Text = "戻る"
        '
        'F16_開始_BackUp_Botton
        '
        Me.F16_開始_BackUp_Botton.BackColor = System.Drawing.SystemColors.Control
        Me.F16_開始_BackUp_Botton.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_開始_BackUp_Botton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_開始_BackUp_Botton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_開始_BackUp_Botton.Location = New System.Drawing.Point(832, 584)
        Me.F16_開始_BackUp_Botton.Name = "F16_開始_BackUp_Botton"
        Me.F16_開始_BackUp_Botton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_開始_BackUp_Botton.Size = New System.Drawing.Size(81, 49)
        Me.F16_開始_BackUp_Botton.TabIndex = 262
        Me.F16_開始_BackUp_Botton.TabStop = False
        Me.F16_開始_BackUp_Botton.Text = "開始"
        Me.F16_ToolTip.SetToolTip(Me.F16_開始_BackUp_Botton, "MDBとUserフォルダのバックアップ処理を行います。")
        '
        'F16_新規_BackUp_Botton
        '
        Me.F16_新規_BackUp_Botton.BackColor = System.Drawing.SystemColors.Control
        Me.F16_新規_BackUp_Botton.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_新規_BackUp_Botton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_新規_BackUp_Botton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_新規_BackUp_Botton.Location = New System.Drawing.Point(752, 584)
        Me.F16_新規_BackUp_Botton.Name = "F16_新規_BackUp_Botton"
        Me.F16_新規_BackUp_Botton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_新規_BackUp_Botton.Size = New System.Drawing.Size(81, 49)
        Me.F16_新規_BackUp_Botton.TabIndex = 261
        Me.F16_新規_BackUp_Botton.TabStop = False
        Me.F16_新規_BackUp_Botton.Text = "新規フォルダ作成"
        Me.F16_ToolTip.SetToolTip(Me.F16_新規_BackUp_Botton, "新しくフォルダーを作成します。")
        '
        'F16_Button45
        '
        Me.F16_Button45.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button45.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button45.Enabled = False
        Me.F16_Button45.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button45.Location = New System.Drawing.Point(656, 584)
        Me.F16_Button45.Name = "F16_Button45"
        Me.F16_Button45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button45.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button45.TabIndex = 260
        Me.F16_Button45.TabStop = False
        '
        'F16_Button46
        '
        Me.F16_Button46.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button46.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button46.Enabled = False
        Me.F16_Button46.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button46.Location = New System.Drawing.Point(576, 584)
        Me.F16_Button46.Name = "F16_Button46"
        Me.F16_Button46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button46.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button46.TabIndex = 259
        Me.F16_Button46.TabStop = False
        '
        'F16_Button47
        '
        Me.F16_Button47.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button47.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button47.Enabled = False
        Me.F16_Button47.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button47.Location = New System.Drawing.Point(496, 584)
        Me.F16_Button47.Name = "F16_Button47"
        Me.F16_Button47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button47.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button47.TabIndex = 258
        Me.F16_Button47.TabStop = False
        '
        'F16_Button48
        '
        Me.F16_Button48.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button48.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button48.Enabled = False
        Me.F16_Button48.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button48.Location = New System.Drawing.Point(416, 584)
        Me.F16_Button48.Name = "F16_Button48"
        Me.F16_Button48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button48.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button48.TabIndex = 257
        Me.F16_Button48.TabStop = False
        '
        'F16_Button49
        '
        Me.F16_Button49.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button49.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button49.Enabled = False
        Me.F16_Button49.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button49.Location = New System.Drawing.Point(336, 584)
        Me.F16_Button49.Name = "F16_Button49"
        Me.F16_Button49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button49.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button49.TabIndex = 256
        Me.F16_Button49.TabStop = False
        '
        'F16_Button50
        '
        Me.F16_Button50.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button50.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button50.Enabled = False
        Me.F16_Button50.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button50.Location = New System.Drawing.Point(256, 584)
        Me.F16_Button50.Name = "F16_Button50"
        Me.F16_Button50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button50.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button50.TabIndex = 255
        Me.F16_Button50.TabStop = False
        '
        'F16_Button51
        '
        Me.F16_Button51.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button51.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button51.Enabled = False
        Me.F16_Button51.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button51.Location = New System.Drawing.Point(168, 584)
        Me.F16_Button51.Name = "F16_Button51"
        Me.F16_Button51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button51.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button51.TabIndex = 254
        Me.F16_Button51.TabStop = False
        '
        'F16_Button52
        '
        Me.F16_Button52.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button52.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button52.Enabled = False
        Me.F16_Button52.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button52.Location = New System.Drawing.Point(88, 584)
        Me.F16_Button52.Name = "F16_Button52"
        Me.F16_Button52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button52.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button52.TabIndex = 253
        Me.F16_Button52.TabStop = False
        '
        'F16_Button53
        '
        Me.F16_Button53.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button53.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button53.Enabled = False
        Me.F16_Button53.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button53.Location = New System.Drawing.Point(8, 584)
        Me.F16_Button53.Name = "F16_Button53"
        Me.F16_Button53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button53.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button53.TabIndex = 252
        Me.F16_Button53.TabStop = False
        '
        'F16_Label12
        '
        Me.F16_Label12.BackColor = System.Drawing.SystemColors.WindowText
        Me.F16_Label12.Location = New System.Drawing.Point(8, 576)
        Me.F16_Label12.Name = "F16_Label12"
        Me.F16_Label12.Size = New System.Drawing.Size(984, 1)
        Me.F16_Label12.TabIndex = 251
        '
        'F16_Label4
        '
        Me.F16_Label4.BackColor = System.Drawing.Color.Navy
        Me.F16_Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F16_Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Label4.ForeColor = System.Drawing.Color.White
        Me.F16_Label4.Location = New System.Drawing.Point(208, 40)
        Me.F16_Label4.Name = "F16_Label4"
        Me.F16_Label4.Size = New System.Drawing.Size(552, 24)
        Me.F16_Label4.TabIndex = 250
        Me.F16_Label4.Text = "バックアップ先フォルダ選択"
        Me.F16_Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F16_TabPage_Restore
        '
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_リストア_MDBファイル選択)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Tree_File_Select2)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_戻る_Restore_Botton)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_開始_Restore_Botton)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button32)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button33)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button34)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button35)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button36)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button37)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button38)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button39)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button40)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Button41)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Label11)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Label5)
        Me.F16_TabPage_Restore.Controls.Add(Me.F16_Select_File_Restore)
        Me.F16_HelpProvider.SetHelpKeyword(Me.F16_TabPage_Restore, "データリストア")
        Me.F16_HelpProvider.SetHelpNavigator(Me.F16_TabPage_Restore, System.Windows.Forms.HelpNavigator.Topic)
        Me.F16_HelpProvider.SetHelpString(Me.F16_TabPage_Restore, "データリストア")
        Me.F16_TabPage_Restore.Location = New System.Drawing.Point(4, 34)
        Me.F16_TabPage_Restore.Name = "F16_TabPage_Restore"
        Me.F16_HelpProvider.SetShowHelp(Me.F16_TabPage_Restore, True)
        Me.F16_TabPage_Restore.Size = New System.Drawing.Size(1000, 642)
        Me.F16_TabPage_Restore.TabIndex = 1
        Me.F16_TabPage_Restore.Text = "リストア"
        '
        'F16_リストア_MDBファイル選択
        '
        Me.F16_リストア_MDBファイル選択.BackColor = System.Drawing.SystemColors.Control
        Me.F16_リストア_MDBファイル選択.ItemHeight = 16
        Me.F16_リストア_MDBファイル選択.Location = New System.Drawing.Point(520, 96)
        Me.F16_リストア_MDBファイル選択.Name = "F16_リストア_MDBファイル選択"
        Me.F16_リストア_MDBファイル選択.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.F16_リストア_MDBファイル選択.Size = New System.Drawing.Size(344, 452)
        Me.F16_リストア_MDBファイル選択.TabIndex = 268
        Me.F16_リストア_MDBファイル選択.TabStop = False
        Me.F16_ToolTip.SetToolTip(Me.F16_リストア_MDBファイル選択, "選択フォルダ内のファイル名称を表示します。")
        '
        'F16_Tree_File_Select2
        '
        Me.F16_Tree_File_Select2.ImageIndex = -1
        Me.F16_Tree_File_Select2.Location = New System.Drawing.Point(168, 96)
        Me.F16_Tree_File_Select2.Name = "F16_Tree_File_Select2"
        Me.F16_Tree_File_Select2.SelectedImageIndex = -1
        Me.F16_Tree_File_Select2.Size = New System.Drawing.Size(344, 456)
        Me.F16_Tree_File_Select2.TabIndex = 267
        '
        'F16_戻る_Restore_Botton
        '
        Me.F16_戻る_Restore_Botton.BackColor = System.Drawing.SystemColors.Control
        Me.F16_戻る_Restore_Botton.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_戻る_Restore_Botton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_戻る_Restore_Botton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_戻る_Restore_Botton.Location = New System.Drawing.Point(912, 584)
        Me.F16_戻る_Restore_Botton.Name = "F16_戻る_Restore_Botton"
        Me.F16_戻る_Restore_Botton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_戻る_Restore_Botton.Size = New System.Drawing.Size(81, 49)
        Me.F16_戻る_Restore_Botton.TabIndex = 266
        Me.F16_戻る_Restore_Botton.TabStop = False
        Me.F16_戻る_Restore_Botton.Text = "戻る"
        Me.F16_ToolTip.SetToolTip(Me.F16_戻る_Restore_Botton, "メニュー画面へ戻ります。")
        '
        'F16_開始_Restore_Botton
        '
        Me.F16_開始_Restore_Botton.BackColor = System.Drawing.SystemColors.Control
        Me.F16_開始_Restore_Botton.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_開始_Restore_Botton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_開始_Restore_Botton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_開始_Restore_Botton.Location = New System.Drawing.Point(832, 584)
        Me.F16_開始_Restore_Botton.Name = "F16_開始_Restore_Botton"
        Me.F16_開始_Restore_Botton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_開始_Restore_Botton.Size = New System.Drawing.Size(81, 49)
        Me.F16_開始_Restore_Botton.TabIndex = 265
        Me.F16_開始_Restore_Botton.TabStop = False
        Me.F16_開始_Restore_Botton.Text = "開始"
        Me.F16_ToolTip.SetToolTip(Me.F16_開始_Restore_Botton, "MDBのリストア処理を行います。")
        '
        'F16_Button32
        '
        Me.F16_Button32.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button32.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button32.Enabled = False
        Me.F16_Button32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button32.Location = New System.Drawing.Point(752, 584)
        Me.F16_Button32.Name = "F16_Button32"
        Me.F16_Button32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button32.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button32.TabIndex = 264
        Me.F16_Button32.TabStop = False
        '
        'F16_Button33
        '
        Me.F16_Button33.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button33.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button33.Enabled = False
        Me.F16_Button33.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button33.Location = New System.Drawing.Point(656, 584)
        Me.F16_Button33.Name = "F16_Button33"
        Me.F16_Button33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button33.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button33.TabIndex = 263
        Me.F16_Button33.TabStop = False
        '
        'F16_Button34
        '
        Me.F16_Button34.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button34.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button34.Enabled = False
        Me.F16_Button34.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button34.Location = New System.Drawing.Point(576, 584)
        Me.F16_Button34.Name = "F16_Button34"
        Me.F16_Button34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button34.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button34.TabIndex = 262
        Me.F16_Button34.TabStop = False
        '
        'F16_Button35
        '
        Me.F16_Button35.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button35.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button35.Enabled = False
        Me.F16_Button35.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button35.Location = New System.Drawing.Point(496, 584)
        Me.F16_Button35.Name = "F16_Button35"
        Me.F16_Button35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button35.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button35.TabIndex = 261
        Me.F16_Button35.TabStop = False
        '
        'F16_Button36
        '
        Me.F16_Button36.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button36.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button36.Enabled = False
        Me.F16_Button36.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button36.Location = New System.Drawing.Point(416, 584)
        Me.F16_Button36.Name = "F16_Button36"
        Me.F16_Button36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button36.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button36.TabIndex = 260
        Me.F16_Button36.TabStop = False
        '
        'F16_Button37
        '
        Me.F16_Button37.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button37.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button37.Enabled = False
        Me.F16_Button37.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button37.Location = New System.Drawing.Point(336, 584)
        Me.F16_Button37.Name = "F16_Button37"
        Me.F16_Button37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button37.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button37.TabIndex = 259
        Me.F16_Button37.TabStop = False
        '
        'F16_Button38
        '
        Me.F16_Button38.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button38.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button38.Enabled = False
        Me.F16_Button38.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button38.Location = New System.Drawing.Point(256, 584)
        Me.F16_Button38.Name = "F16_Button38"
        Me.F16_Button38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button38.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button38.TabIndex = 258
        Me.F16_Button38.TabStop = False
        '
        'F16_Button39
        '
        Me.F16_Button39.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button39.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button39.Enabled = False
        Me.F16_Button39.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button39.Location = New System.Drawing.Point(168, 584)
        Me.F16_Button39.Name = "F16_Button39"
        Me.F16_Button39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button39.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button39.TabIndex = 257
        Me.F16_Button39.TabStop = False
        '
        'F16_Button40
        '
        Me.F16_Button40.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button40.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button40.Enabled = False
        Me.F16_Button40.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button40.Location = New System.Drawing.Point(88, 584)
        Me.F16_Button40.Name = "F16_Button40"
        Me.F16_Button40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button40.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button40.TabIndex = 256
        Me.F16_Button40.TabStop = False
        '
        'F16_Button41
        '
        Me.F16_Button41.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button41.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button41.Enabled = False
        Me.F16_Button41.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button41.Location = New System.Drawing.Point(8, 584)
        Me.F16_Button41.Name = "F16_Button41"
        Me.F16_Button41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button41.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button41.TabIndex = 255
        Me.F16_Button41.TabStop = False
        '
        'F16_Label11
        '
        Me.F16_Label11.BackColor = System.Drawing.SystemColors.WindowText
        Me.F16_Label11.Location = New System.Drawing.Point(8, 576)
        Me.F16_Label11.Name = "F16_Label11"
        Me.F16_Label11.Size = New System.Drawing.Size(984, 1)
        Me.F16_Label11.TabIndex = 254
        '
        'F16_Label5
        '
        Me.F16_Label5.BackColor = System.Drawing.Color.Navy
        Me.F16_Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F16_Label5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Label5.ForeColor = System.Drawing.Color.White
        Me.F16_Label5.Location = New System.Drawing.Point(168, 40)
        Me.F16_Label5.Name = "F16_Label5"
        Me.F16_Label5.Size = New System.Drawing.Size(696, 24)
        Me.F16_Label5.TabIndex = 253
        Me.F16_Label5.Text = "リストアフォルダー選択"
        Me.F16_Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F16_Select_File_Restore
        '
        Me.F16_Select_File_Restore.Location = New System.Drawing.Point(168, 68)
        Me.F16_Select_File_Restore.Name = "F16_Select_File_Restore"
        Me.F16_Select_File_Restore.ReadOnly = True
        Me.F16_Select_File_Restore.Size = New System.Drawing.Size(696, 23)
        Me.F16_Select_File_Restore.TabIndex = 250
        Me.F16_Select_File_Restore.Text = ""
        '
        'F16_TabPage_削除
        '
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Tree_File_Select3)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_戻る_削除_Button)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_開始_削除_Button)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button20)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button21)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button22)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button23)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button24)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button25)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button26)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button27)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button28)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Button29)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Label10)
        Me.F16_TabPage_削除.Controls.Add(Me.F16_Label1)
        Me.F16_HelpProvider.SetHelpKeyword(Me.F16_TabPage_削除, "製品データ削除")
        Me.F16_HelpProvider.SetHelpNavigator(Me.F16_TabPage_削除, System.Windows.Forms.HelpNavigator.Topic)
        Me.F16_HelpProvider.SetHelpString(Me.F16_TabPage_削除, "製品データ削除")
        Me.F16_TabPage_削除.Location = New System.Drawing.Point(4, 34)
        Me.F16_TabPage_削除.Name = "F16_TabPage_削除"
        Me.F16_HelpProvider.SetShowHelp(Me.F16_TabPage_削除, True)
        Me.F16_TabPage_削除.Size = New System.Drawing.Size(1000, 642)
        Me.F16_TabPage_削除.TabIndex = 2
        Me.F16_TabPage_削除.Text = "削　除"
        '
        'F16_Tree_File_Select3
        '
        Me.F16_Tree_File_Select3.CheckBoxes = True
        Me.F16_Tree_File_Select3.ImageIndex = -1
        Me.F16_Tree_File_Select3.Location = New System.Drawing.Point(256, 70)
        Me.F16_Tree_File_Select3.Name = "F16_Tree_File_Select3"
        Me.F16_Tree_File_Select3.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("0"), New System.Windows.Forms.TreeNode("1"), New System.Windows.Forms.TreeNode("2")})
        Me.F16_Tree_File_Select3.SelectedImageIndex = -1
        Me.F16_Tree_File_Select3.Size = New System.Drawing.Size(488, 490)
        Me.F16_Tree_File_Select3.TabIndex = 155
        Me.F16_ToolTip.SetToolTip(Me.F16_Tree_File_Select3, "削除する情報を選択します。")
        '
        'F16_戻る_削除_Button
        '
        Me.F16_戻る_削除_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F16_戻る_削除_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_戻る_削除_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_戻る_削除_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_戻る_削除_Button.Location = New System.Drawing.Point(912, 584)
        Me.F16_戻る_削除_Button.Name = "F16_戻る_削除_Button"
        Me.F16_戻る_削除_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_戻る_削除_Button.Size = New System.Drawing.Size(81, 49)
        Me.F16_戻る_削除_Button.TabIndex = 154
        Me.F16_戻る_削除_Button.TabStop = False
        Me.F16_戻る_削除_Button.Text = "戻る"
        Me.F16_ToolTip.SetToolTip(Me.F16_戻る_削除_Button, "メニュー画面へ戻ります。")
        '
        'F16_開始_削除_Button
        '
        Me.F16_開始_削除_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F16_開始_削除_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_開始_削除_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_開始_削除_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_開始_削除_Button.Location = New System.Drawing.Point(832, 584)
        Me.F16_開始_削除_Button.Name = "F16_開始_削除_Button"
        Me.F16_開始_削除_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_開始_削除_Button.Size = New System.Drawing.Size(81, 49)
        Me.F16_開始_削除_Button.TabIndex = 153
        Me.F16_開始_削除_Button.TabStop = False
        Me.F16_開始_削除_Button.Text = "開始"
        Me.F16_ToolTip.SetToolTip(Me.F16_開始_削除_Button, "チェック項目の削除処理を行います。")
        '
        'F16_Button20
        '
        Me.F16_Button20.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button20.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button20.Enabled = False
        Me.F16_Button20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button20.Location = New System.Drawing.Point(752, 584)
        Me.F16_Button20.Name = "F16_Button20"
        Me.F16_Button20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button20.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button20.TabIndex = 152
        Me.F16_Button20.TabStop = False
        '
        'F16_Button21
        '
        Me.F16_Button21.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button21.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button21.Enabled = False
        Me.F16_Button21.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button21.Location = New System.Drawing.Point(656, 584)
        Me.F16_Button21.Name = "F16_Button21"
        Me.F16_Button21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button21.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button21.TabIndex = 151
        Me.F16_Button21.TabStop = False
        '
        'F16_Button22
        '
        Me.F16_Button22.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button22.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button22.Enabled = False
        Me.F16_Button22.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button22.Location = New System.Drawing.Point(576, 584)
        Me.F16_Button22.Name = "F16_Button22"
        Me.F16_Button22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button22.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button22.TabIndex = 150
        Me.F16_Button22.TabStop = False
        '
        'F16_Button23
        '
        Me.F16_Button23.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button23.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button23.Enabled = False
        Me.F16_Button23.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button23.Location = New System.Drawing.Point(496, 584)
        Me.F16_Button23.Name = "F16_Button23"
        Me.F16_Button23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button23.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button23.TabIndex = 149
        Me.F16_Button23.TabStop = False
        '
        'F16_Button24
        '
        Me.F16_Button24.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button24.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button24.Enabled = False
        Me.F16_Button24.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button24.Location = New System.Drawing.Point(416, 584)
        Me.F16_Button24.Name = "F16_Button24"
        Me.F16_Button24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button24.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button24.TabIndex = 148
        Me.F16_Button24.TabStop = False
        '
        'F16_Button25
        '
        Me.F16_Button25.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button25.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button25.Enabled = False
        Me.F16_Button25.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button25.Location = New System.Drawing.Point(336, 584)
        Me.F16_Button25.Name = "F16_Button25"
        Me.F16_Button25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button25.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button25.TabIndex = 147
        Me.F16_Button25.TabStop = False
        '
        'F16_Button26
        '
        Me.F16_Button26.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button26.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button26.Enabled = False
        Me.F16_Button26.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button26.Location = New System.Drawing.Point(256, 584)
        Me.F16_Button26.Name = "F16_Button26"
        Me.F16_Button26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button26.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button26.TabIndex = 146
        Me.F16_Button26.TabStop = False
        '
        'F16_Button27
        '
        Me.F16_Button27.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button27.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button27.Enabled = False
        Me.F16_Button27.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button27.Location = New System.Drawing.Point(168, 584)
        Me.F16_Button27.Name = "F16_Button27"
        Me.F16_Button27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button27.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button27.TabIndex = 145
        Me.F16_Button27.TabStop = False
        '
        'F16_Button28
        '
        Me.F16_Button28.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button28.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button28.Enabled = False
        Me.F16_Button28.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button28.Location = New System.Drawing.Point(88, 584)
        Me.F16_Button28.Name = "F16_Button28"
        Me.F16_Button28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button28.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button28.TabIndex = 144
        Me.F16_Button28.TabStop = False
        '
        'F16_Button29
        '
        Me.F16_Button29.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button29.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button29.Enabled = False
        Me.F16_Button29.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button29.Location = New System.Drawing.Point(8, 584)
        Me.F16_Button29.Name = "F16_Button29"
        Me.F16_Button29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button29.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button29.TabIndex = 143
        Me.F16_Button29.TabStop = False
        '
        'F16_Label10
        '
        Me.F16_Label10.BackColor = System.Drawing.SystemColors.WindowText
        Me.F16_Label10.Location = New System.Drawing.Point(8, 576)
        Me.F16_Label10.Name = "F16_Label10"
        Me.F16_Label10.Size = New System.Drawing.Size(984, 1)
        Me.F16_Label10.TabIndex = 142
        '
        'F16_Label1
        '
        Me.F16_Label1.BackColor = System.Drawing.Color.Navy
        Me.F16_Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F16_Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Label1.ForeColor = System.Drawing.Color.White
        Me.F16_Label1.Location = New System.Drawing.Point(256, 40)
        Me.F16_Label1.Name = "F16_Label1"
        Me.F16_Label1.Size = New System.Drawing.Size(488, 24)
        Me.F16_Label1.TabIndex = 0
        Me.F16_Label1.Text = "削除する製品形式選択："
        Me.F16_Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F16_TabPage_インポート
        '
        Me.F16_TabPage_インポート.Controls.Add(Me.BTN_HELP)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Tree_File_Select4)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Tree_インポート2_Select)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Tree_インポート1_Select)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Label7)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_インポート製品選択_ラベル)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Label2)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Select_File_インポート)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_戻る_インポート_Button)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_開始_インポート_Button)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_新旧_インポート_Button)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Button9)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Button10)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Button11)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Button12)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Button13)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Button14)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Button15)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Button16)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Button17)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Label9)
        Me.F16_TabPage_インポート.Controls.Add(Me.F16_Import_旧データ_List)
        Me.F16_HelpProvider.SetHelpKeyword(Me.F16_TabPage_インポート, "インポート概要")
        Me.F16_HelpProvider.SetHelpNavigator(Me.F16_TabPage_インポート, System.Windows.Forms.HelpNavigator.Topic)
        Me.F16_HelpProvider.SetHelpString(Me.F16_TabPage_インポート, "インポート概要")
        Me.F16_TabPage_インポート.Location = New System.Drawing.Point(4, 34)
        Me.F16_TabPage_インポート.Name = "F16_TabPage_インポート"
        Me.F16_HelpProvider.SetShowHelp(Me.F16_TabPage_インポート, True)
        Me.F16_TabPage_インポート.Size = New System.Drawing.Size(1000, 642)
        Me.F16_TabPage_インポート.TabIndex = 3
        Me.F16_TabPage_インポート.Text = "インポート"
        '
        'BTN_HELP
        '
        Me.BTN_HELP.Location = New System.Drawing.Point(911, 10)
        Me.BTN_HELP.Name = "BTN_HELP"
        Me.BTN_HELP.TabIndex = 176
        Me.BTN_HELP.Text = "HELP"
        '
        'F16_Tree_File_Select4
        '
        Me.F16_Tree_File_Select4.ImageIndex = -1
        Me.F16_Tree_File_Select4.Location = New System.Drawing.Point(11, 110)
        Me.F16_Tree_File_Select4.Name = "F16_Tree_File_Select4"
        Me.F16_Tree_File_Select4.SelectedImageIndex = -1
        Me.F16_Tree_File_Select4.Size = New System.Drawing.Size(320, 451)
        Me.F16_Tree_File_Select4.TabIndex = 173
        Me.F16_ToolTip.SetToolTip(Me.F16_Tree_File_Select4, "インポートする情報を格納したフォルダを選択します。")
        '
        'F16_Tree_インポート2_Select
        '
        Me.F16_Tree_インポート2_Select.CheckBoxes = True
        Me.F16_Tree_インポート2_Select.ImageIndex = -1
        Me.F16_Tree_インポート2_Select.Location = New System.Drawing.Point(667, 80)
        Me.F16_Tree_インポート2_Select.Name = "F16_Tree_インポート2_Select"
        Me.F16_Tree_インポート2_Select.SelectedImageIndex = -1
        Me.F16_Tree_インポート2_Select.Size = New System.Drawing.Size(320, 480)
        Me.F16_Tree_インポート2_Select.TabIndex = 172
        Me.F16_ToolTip.SetToolTip(Me.F16_Tree_インポート2_Select, "インポート先の情報を指定します。")
        '
        'F16_Tree_インポート1_Select
        '
        Me.F16_Tree_インポート1_Select.CheckBoxes = True
        Me.F16_Tree_インポート1_Select.ImageIndex = -1
        Me.F16_Tree_インポート1_Select.Location = New System.Drawing.Point(339, 80)
        Me.F16_Tree_インポート1_Select.Name = "F16_Tree_インポート1_Select"
        Me.F16_Tree_インポート1_Select.SelectedImageIndex = -1
        Me.F16_Tree_インポート1_Select.Size = New System.Drawing.Size(320, 484)
        Me.F16_Tree_インポート1_Select.TabIndex = 171
        Me.F16_ToolTip.SetToolTip(Me.F16_Tree_インポート1_Select, "インポートする情報を指定します")
        '
        'F16_Label7
        '
        Me.F16_Label7.BackColor = System.Drawing.Color.Navy
        Me.F16_Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F16_Label7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Label7.ForeColor = System.Drawing.Color.White
        Me.F16_Label7.Location = New System.Drawing.Point(667, 40)
        Me.F16_Label7.Name = "F16_Label7"
        Me.F16_Label7.Size = New System.Drawing.Size(320, 32)
        Me.F16_Label7.TabIndex = 170
        Me.F16_Label7.Text = "インポート先指定"
        Me.F16_Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F16_インポート製品選択_ラベル
        '
        Me.F16_インポート製品選択_ラベル.BackColor = System.Drawing.Color.Navy
        Me.F16_インポート製品選択_ラベル.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F16_インポート製品選択_ラベル.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_インポート製品選択_ラベル.ForeColor = System.Drawing.Color.White
        Me.F16_インポート製品選択_ラベル.Location = New System.Drawing.Point(339, 40)
        Me.F16_インポート製品選択_ラベル.Name = "F16_インポート製品選択_ラベル"
        Me.F16_インポート製品選択_ラベル.Size = New System.Drawing.Size(320, 32)
        Me.F16_インポート製品選択_ラベル.TabIndex = 168
        Me.F16_インポート製品選択_ラベル.Text = "インポートする製品選択"
        Me.F16_インポート製品選択_ラベル.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F16_Label2
        '
        Me.F16_Label2.BackColor = System.Drawing.Color.Navy
        Me.F16_Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F16_Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Label2.ForeColor = System.Drawing.Color.White
        Me.F16_Label2.Location = New System.Drawing.Point(11, 40)
        Me.F16_Label2.Name = "F16_Label2"
        Me.F16_Label2.Size = New System.Drawing.Size(320, 32)
        Me.F16_Label2.TabIndex = 165
        Me.F16_Label2.Text = "インポートするフォルダを選択"
        Me.F16_Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F16_Select_File_インポート
        '
        Me.F16_Select_File_インポート.Location = New System.Drawing.Point(11, 80)
        Me.F16_Select_File_インポート.Name = "F16_Select_File_インポート"
        Me.F16_Select_File_インポート.ReadOnly = True
        Me.F16_Select_File_インポート.Size = New System.Drawing.Size(320, 23)
        Me.F16_Select_File_インポート.TabIndex = 164
        Me.F16_Select_File_インポート.Text = ""
        Me.F16_ToolTip.SetToolTip(Me.F16_Select_File_インポート, "選択したインポートする情報の格納場所を表示します。")
        '
        'F16_戻る_インポート_Button
        '
        Me.F16_戻る_インポート_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F16_戻る_インポート_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_戻る_インポート_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_戻る_インポート_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_戻る_インポート_Button.Location = New System.Drawing.Point(912, 584)
        Me.F16_戻る_インポート_Button.Name = "F16_戻る_インポート_Button"
        Me.F16_戻る_インポート_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_戻る_インポート_Button.Size = New System.Drawing.Size(81, 49)
        Me.F16_戻る_インポート_Button.TabIndex = 154
        Me.F16_戻る_インポート_Button.TabStop = False
        Me.F16_戻る_インポート_Button.Text = "戻る"
        Me.F16_ToolTip.SetToolTip(Me.F16_戻る_インポート_Button, "メニュー画面へ戻ります。")
        '
        'F16_開始_インポート_Button
        '
        Me.F16_開始_インポート_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F16_開始_インポート_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_開始_インポート_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_開始_インポート_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_開始_インポート_Button.Location = New System.Drawing.Point(832, 584)
        Me.F16_開始_インポート_Button.Name = "F16_開始_インポート_Button"
        Me.F16_開始_インポート_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_開始_インポート_Button.Size = New System.Drawing.Size(81, 49)
        Me.F16_開始_インポート_Button.TabIndex = 153
        Me.F16_開始_インポート_Button.TabStop = False
        Me.F16_開始_インポート_Button.Text = "開始"
        Me.F16_ToolTip.SetToolTip(Me.F16_開始_インポート_Button, "チェック項目のインポート処理を行います。")
        '
        'F16_新旧_インポート_Button
        '
        Me.F16_新旧_インポート_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F16_新旧_インポート_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_新旧_インポート_Button.Enabled = False
        Me.F16_新旧_インポート_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_新旧_インポート_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_新旧_インポート_Button.Location = New System.Drawing.Point(752, 584)
        Me.F16_新旧_インポート_Button.Name = "F16_新旧_インポート_Button"
        Me.F16_新旧_インポート_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_新旧_インポート_Button.Size = New System.Drawing.Size(81, 49)
        Me.F16_新旧_インポート_Button.TabIndex = 152
        Me.F16_新旧_インポート_Button.TabStop = False
        Me.F16_ToolTip.SetToolTip(Me.F16_新旧_インポート_Button, "インポート処理を切り替えます。")
        '
        'F16_Button9
        '
        Me.F16_Button9.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button9.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button9.Enabled = False
        Me.F16_Button9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button9.Location = New System.Drawing.Point(656, 584)
        Me.F16_Button9.Name = "F16_Button9"
        Me.F16_Button9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button9.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button9.TabIndex = 151
        Me.F16_Button9.TabStop = False
        '
        'F16_Button10
        '
        Me.F16_Button10.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button10.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button10.Enabled = False
        Me.F16_Button10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button10.Location = New System.Drawing.Point(576, 584)
        Me.F16_Button10.Name = "F16_Button10"
        Me.F16_Button10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button10.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button10.TabIndex = 150
        Me.F16_Button10.TabStop = False
        '
        'F16_Button11
        '
        Me.F16_Button11.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button11.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button11.Enabled = False
        Me.F16_Button11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button11.Location = New System.Drawing.Point(496, 584)
        Me.F16_Button11.Name = "F16_Button11"
        Me.F16_Button11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button11.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button11.TabIndex = 149
        Me.F16_Button11.TabStop = False
        '
        'F16_Button12
        '
        Me.F16_Button12.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button12.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button12.Enabled = False
        Me.F16_Button12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button12.Location = New System.Drawing.Point(416, 584)
        Me.F16_Button12.Name = "F16_Button12"
        Me.F16_Button12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button12.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button12.TabIndex = 148
        Me.F16_Button12.TabStop = False
        '
        'F16_Button13
        '
        Me.F16_Button13.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button13.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button13.Enabled = False
        Me.F16_Button13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button13.Location = New System.Drawing.Point(336, 584)
        Me.F16_Button13.Name = "F16_Button13"
        Me.F16_Button13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button13.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button13.TabIndex = 147
        Me.F16_Button13.TabStop = False
        '
        'F16_Button14
        '
        Me.F16_Button14.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button14.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button14.Enabled = False
        Me.F16_Button14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button14.Location = New System.Drawing.Point(256, 584)
        Me.F16_Button14.Name = "F16_Button14"
        Me.F16_Button14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button14.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button14.TabIndex = 146
        Me.F16_Button14.TabStop = False
        '
        'F16_Button15
        '
        Me.F16_Button15.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button15.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button15.Enabled = False
        Me.F16_Button15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button15.Location = New System.Drawing.Point(168, 584)
        Me.F16_Button15.Name = "F16_Button15"
        Me.F16_Button15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button15.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button15.TabIndex = 145
        Me.F16_Button15.TabStop = False
        '
        'F16_Button16
        '
        Me.F16_Button16.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button16.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button16.Enabled = False
        Me.F16_Button16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button16.Location = New System.Drawing.Point(88, 584)
        Me.F16_Button16.Name = "F16_Button16"
        Me.F16_Button16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button16.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button16.TabIndex = 144
        Me.F16_Button16.TabStop = False
        '
        'F16_Button17
        '
        Me.F16_Button17.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button17.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button17.Enabled = False
        Me.F16_Button17.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button17.Location = New System.Drawing.Point(8, 584)
        Me.F16_Button17.Name = "F16_Button17"
        Me.F16_Button17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button17.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button17.TabIndex = 143
        Me.F16_Button17.TabStop = False
        '
        'F16_Label9
        '
        Me.F16_Label9.BackColor = System.Drawing.SystemColors.WindowText
        Me.F16_Label9.Location = New System.Drawing.Point(8, 576)
        Me.F16_Label9.Name = "F16_Label9"
        Me.F16_Label9.Size = New System.Drawing.Size(984, 1)
        Me.F16_Label9.TabIndex = 142
        '
        'F16_Import_旧データ_List
        '
        Me.F16_Import_旧データ_List.ItemHeight = 16
        Me.F16_Import_旧データ_List.Location = New System.Drawing.Point(339, 80)
        Me.F16_Import_旧データ_List.Name = "F16_Import_旧データ_List"
        Me.F16_Import_旧データ_List.Size = New System.Drawing.Size(320, 484)
        Me.F16_Import_旧データ_List.TabIndex = 174
        Me.F16_ToolTip.SetToolTip(Me.F16_Import_旧データ_List, "旧バージョンでエクスポートした *.txt, *.csvファイルを選択します。")
        Me.F16_Import_旧データ_List.Visible = False
        '
        'F16_TabPage_エクスポート
        '
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Tree_File_Select5)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Tree_エクスポート_Select)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Label6)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Label16)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Select_File_エクスポート)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_戻る_エクスポート_Button)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_開始_エクスポート_Button)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16新規_エクスポート_Button)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Button_CADGet)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Button_GuideIns)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Button_MenuSel)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Button_LineDel)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Button_LineIns)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Button_LineChk)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Button_Sheetsum)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Button_SheetDel)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Button_SheetAdd)
        Me.F16_TabPage_エクスポート.Controls.Add(Me.F16_Line_001)
        Me.F16_HelpProvider.SetHelpKeyword(Me.F16_TabPage_エクスポート, "エクスポート")
        Me.F16_HelpProvider.SetHelpNavigator(Me.F16_TabPage_エクスポート, System.Windows.Forms.HelpNavigator.Topic)
        Me.F16_HelpProvider.SetHelpString(Me.F16_TabPage_エクスポート, "エクスポート")
        Me.F16_TabPage_エクスポート.Location = New System.Drawing.Point(4, 34)
        Me.F16_TabPage_エクスポート.Name = "F16_TabPage_エクスポート"
        Me.F16_HelpProvider.SetShowHelp(Me.F16_TabPage_エクスポート, True)
        Me.F16_TabPage_エクスポート.Size = New System.Drawing.Size(1000, 642)
        Me.F16_TabPage_エクスポート.TabIndex = 4
        Me.F16_TabPage_エクスポート.Text = "エクスポート"
        '
        'F16_Tree_File_Select5
        '
        Me.F16_Tree_File_Select5.ImageIndex = -1
        Me.F16_Tree_File_Select5.Location = New System.Drawing.Point(512, 112)
        Me.F16_Tree_File_Select5.Name = "F16_Tree_File_Select5"
        Me.F16_Tree_File_Select5.SelectedImageIndex = -1
        Me.F16_Tree_File_Select5.Size = New System.Drawing.Size(416, 448)
        Me.F16_Tree_File_Select5.TabIndex = 172
        Me.F16_ToolTip.SetToolTip(Me.F16_Tree_File_Select5, "エクスポートするフォルダを指定します。")
        '
        'F16_Tree_エクスポート_Select
        '
        Me.F16_Tree_エクスポート_Select.CheckBoxes = True
        Me.F16_Tree_エクスポート_Select.ImageIndex = -1
        Me.F16_Tree_エクスポート_Select.Location = New System.Drawing.Point(80, 80)
        Me.F16_Tree_エクスポート_Select.Name = "F16_Tree_エクスポート_Select"
        Me.F16_Tree_エクスポート_Select.SelectedImageIndex = -1
        Me.F16_Tree_エクスポート_Select.Size = New System.Drawing.Size(416, 480)
        Me.F16_Tree_エクスポート_Select.TabIndex = 171
        Me.F16_ToolTip.SetToolTip(Me.F16_Tree_エクスポート_Select, "エクスポートする情報を選択します。")
        '
        'F16_Label6
        '
        Me.F16_Label6.BackColor = System.Drawing.Color.Navy
        Me.F16_Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F16_Label6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Label6.ForeColor = System.Drawing.Color.White
        Me.F16_Label6.Location = New System.Drawing.Point(80, 48)
        Me.F16_Label6.Name = "F16_Label6"
        Me.F16_Label6.Size = New System.Drawing.Size(416, 24)
        Me.F16_Label6.TabIndex = 170
        Me.F16_Label6.Text = "エクスポートする製品"
        Me.F16_Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F16_Label16
        '
        Me.F16_Label16.BackColor = System.Drawing.Color.Navy
        Me.F16_Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F16_Label16.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Label16.ForeColor = System.Drawing.Color.White
        Me.F16_Label16.Location = New System.Drawing.Point(512, 48)
        Me.F16_Label16.Name = "F16_Label16"
        Me.F16_Label16.Size = New System.Drawing.Size(416, 24)
        Me.F16_Label16.TabIndex = 145
        Me.F16_Label16.Text = "エクスポート先フォルダ"
        Me.F16_Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F16_Select_File_エクスポート
        '
        Me.F16_Select_File_エクスポート.Location = New System.Drawing.Point(512, 80)
        Me.F16_Select_File_エクスポート.Name = "F16_Select_File_エクスポート"
        Me.F16_Select_File_エクスポート.ReadOnly = True
        Me.F16_Select_File_エクスポート.Size = New System.Drawing.Size(416, 23)
        Me.F16_Select_File_エクスポート.TabIndex = 144
        Me.F16_Select_File_エクスポート.Text = ""
        Me.F16_ToolTip.SetToolTip(Me.F16_Select_File_エクスポート, "選択したフォルダを表示します。")
        '
        'F16_戻る_エクスポート_Button
        '
        Me.F16_戻る_エクスポート_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F16_戻る_エクスポート_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_戻る_エクスポート_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_戻る_エクスポート_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_戻る_エクスポート_Button.Location = New System.Drawing.Point(912, 584)
        Me.F16_戻る_エクスポート_Button.Name = "F16_戻る_エクスポート_Button"
        Me.F16_戻る_エクスポート_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_戻る_エクスポート_Button.Size = New System.Drawing.Size(81, 49)
        Me.F16_戻る_エクスポート_Button.TabIndex = 141
        Me.F16_戻る_エクスポート_Button.TabStop = False
        Me.F16_戻る_エクスポート_Button.Text = "戻る"
        Me.F16_ToolTip.SetToolTip(Me.F16_戻る_エクスポート_Button, "メニュー画面へ戻ります。")
        '
        'F16_開始_エクスポート_Button
        '
        Me.F16_開始_エクスポート_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F16_開始_エクスポート_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_開始_エクスポート_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_開始_エクスポート_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_開始_エクスポート_Button.Location = New System.Drawing.Point(832, 584)
        Me.F16_開始_エクスポート_Button.Name = "F16_開始_エクスポート_Button"
        Me.F16_開始_エクスポート_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_開始_エクスポート_Button.Size = New System.Drawing.Size(81, 49)
        Me.F16_開始_エクスポート_Button.TabIndex = 140
        Me.F16_開始_エクスポート_Button.TabStop = False
        Me.F16_開始_エクスポート_Button.Text = "開始"
        Me.F16_ToolTip.SetToolTip(Me.F16_開始_エクスポート_Button, "チェック項目のエクスポート処理を行います。")
        '
        'F16新規_エクスポート_Button
        '
        Me.F16新規_エクスポート_Button.BackColor = System.Drawing.SystemColors.Control
        Me.F16新規_エクスポート_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16新規_エクスポート_Button.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16新規_エクスポート_Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16新規_エクスポート_Button.Location = New System.Drawing.Point(752, 584)
        Me.F16新規_エクスポート_Button.Name = "F16新規_エクスポート_Button"
        Me.F16新規_エクスポート_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16新規_エクスポート_Button.Size = New System.Drawing.Size(81, 49)
        Me.F16新規_エクスポート_Button.TabIndex = 139
        Me.F16新規_エクスポート_Button.TabStop = False
        Me.F16新規_エクスポート_Button.Text = "新規フォルダ作成"
        Me.F16_ToolTip.SetToolTip(Me.F16新規_エクスポート_Button, "新しくフォルダを作成します。")
        '
        'F16_Button_CADGet
        '
        Me.F16_Button_CADGet.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button_CADGet.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button_CADGet.Enabled = False
        Me.F16_Button_CADGet.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button_CADGet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button_CADGet.Location = New System.Drawing.Point(656, 584)
        Me.F16_Button_CADGet.Name = "F16_Button_CADGet"
        Me.F16_Button_CADGet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button_CADGet.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button_CADGet.TabIndex = 138
        Me.F16_Button_CADGet.TabStop = False
        '
        'F16_Button_GuideIns
        '
        Me.F16_Button_GuideIns.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button_GuideIns.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button_GuideIns.Enabled = False
        Me.F16_Button_GuideIns.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button_GuideIns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button_GuideIns.Location = New System.Drawing.Point(576, 584)
        Me.F16_Button_GuideIns.Name = "F16_Button_GuideIns"
        Me.F16_Button_GuideIns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button_GuideIns.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button_GuideIns.TabIndex = 137
        Me.F16_Button_GuideIns.TabStop = False
        '
        'F16_Button_MenuSel
        '
        Me.F16_Button_MenuSel.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button_MenuSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button_MenuSel.Enabled = False
        Me.F16_Button_MenuSel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button_MenuSel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button_MenuSel.Location = New System.Drawing.Point(496, 584)
        Me.F16_Button_MenuSel.Name = "F16_Button_MenuSel"
        Me.F16_Button_MenuSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button_MenuSel.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button_MenuSel.TabIndex = 136
        Me.F16_Button_MenuSel.TabStop = False
        '
        'F16_Button_LineDel
        '
        Me.F16_Button_LineDel.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button_LineDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button_LineDel.Enabled = False
        Me.F16_Button_LineDel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button_LineDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button_LineDel.Location = New System.Drawing.Point(416, 584)
        Me.F16_Button_LineDel.Name = "F16_Button_LineDel"
        Me.F16_Button_LineDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button_LineDel.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button_LineDel.TabIndex = 135
        Me.F16_Button_LineDel.TabStop = False
        '
        'F16_Button_LineIns
        '
        Me.F16_Button_LineIns.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button_LineIns.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button_LineIns.Enabled = False
        Me.F16_Button_LineIns.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button_LineIns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button_LineIns.Location = New System.Drawing.Point(336, 584)
        Me.F16_Button_LineIns.Name = "F16_Button_LineIns"
        Me.F16_Button_LineIns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button_LineIns.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button_LineIns.TabIndex = 134
        Me.F16_Button_LineIns.TabStop = False
        '
        'F16_Button_LineChk
        '
        Me.F16_Button_LineChk.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button_LineChk.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button_LineChk.Enabled = False
        Me.F16_Button_LineChk.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button_LineChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button_LineChk.Location = New System.Drawing.Point(256, 584)
        Me.F16_Button_LineChk.Name = "F16_Button_LineChk"
        Me.F16_Button_LineChk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button_LineChk.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button_LineChk.TabIndex = 133
        Me.F16_Button_LineChk.TabStop = False
        '
        'F16_Button_Sheetsum
        '
        Me.F16_Button_Sheetsum.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button_Sheetsum.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button_Sheetsum.Enabled = False
        Me.F16_Button_Sheetsum.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button_Sheetsum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button_Sheetsum.Location = New System.Drawing.Point(168, 584)
        Me.F16_Button_Sheetsum.Name = "F16_Button_Sheetsum"
        Me.F16_Button_Sheetsum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button_Sheetsum.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button_Sheetsum.TabIndex = 132
        Me.F16_Button_Sheetsum.TabStop = False
        '
        'F16_Button_SheetDel
        '
        Me.F16_Button_SheetDel.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button_SheetDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button_SheetDel.Enabled = False
        Me.F16_Button_SheetDel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button_SheetDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button_SheetDel.Location = New System.Drawing.Point(88, 584)
        Me.F16_Button_SheetDel.Name = "F16_Button_SheetDel"
        Me.F16_Button_SheetDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button_SheetDel.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button_SheetDel.TabIndex = 131
        Me.F16_Button_SheetDel.TabStop = False
        '
        'F16_Button_SheetAdd
        '
        Me.F16_Button_SheetAdd.BackColor = System.Drawing.SystemColors.Control
        Me.F16_Button_SheetAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.F16_Button_SheetAdd.Enabled = False
        Me.F16_Button_SheetAdd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_Button_SheetAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F16_Button_SheetAdd.Location = New System.Drawing.Point(8, 584)
        Me.F16_Button_SheetAdd.Name = "F16_Button_SheetAdd"
        Me.F16_Button_SheetAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F16_Button_SheetAdd.Size = New System.Drawing.Size(81, 49)
        Me.F16_Button_SheetAdd.TabIndex = 130
        Me.F16_Button_SheetAdd.TabStop = False
        '
        'F16_HelpProvider
        '
        Me.F16_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F16_データ保守
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1018, 703)
        Me.Controls.Add(Me.F16_Tab_データ保守_TabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F16_HelpProvider.SetHelpKeyword(Me, "データ保守メニュー（目次）")
        Me.F16_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.F16_HelpProvider.SetHelpString(Me, "データ保守メニュー（目次）")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F16_データ保守"
        Me.F16_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム－[データ保守]"
        Me.F16_Tab_データ保守_TabControl.ResumeLayout(False)
        Me.F16_TabPage_BackUp.ResumeLayout(False)
        Me.F16_TabPage_Restore.ResumeLayout(False)
        Me.F16_TabPage_削除.ResumeLayout(False)
        Me.F16_TabPage_インポート.ResumeLayout(False)
        Me.F16_TabPage_エクスポート.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
