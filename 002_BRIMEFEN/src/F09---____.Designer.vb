Option Strict Off
Option Explicit On

Partial Public Class F09_製品用項目選択
	Inherits System.Windows.Forms.Form

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F09_製品用項目選択))
        Me.F09_Button_Irekae1 = New System.Windows.Forms.Button
        Me.F09_Combo_Category1 = New System.Windows.Forms.ComboBox
        Me.F09_Button_020 = New System.Windows.Forms.Button
        Me.F09_Button_019 = New System.Windows.Forms.Button
        Me.F09_Button_018 = New System.Windows.Forms.Button
        Me.F09_Button_017 = New System.Windows.Forms.Button
        Me.F09_List_002 = New System.Windows.Forms.ListBox
        Me.F09_Button_016 = New System.Windows.Forms.Button
        Me.F09_Button_015 = New System.Windows.Forms.Button
        Me.F09_Combo_Category = New System.Windows.Forms.ComboBox
        Me.F09_Button_014 = New System.Windows.Forms.Button
        Me.F09_Combo_001 = New System.Windows.Forms.ComboBox
        Me.F09_Button_013 = New System.Windows.Forms.Button
        Me.F09_Button_012 = New System.Windows.Forms.Button
        Me.F09_Button_011 = New System.Windows.Forms.Button
        Me.F09_Button_010 = New System.Windows.Forms.Button
        Me.F09_Button_009 = New System.Windows.Forms.Button
        Me.F09_List_006 = New System.Windows.Forms.ListBox
        Me.F09_List_005 = New System.Windows.Forms.ListBox
        Me.F09_Button_008 = New System.Windows.Forms.Button
        Me.F09_Button_007 = New System.Windows.Forms.Button
        Me.F09_Button_006 = New System.Windows.Forms.Button
        Me.F09_Button_005 = New System.Windows.Forms.Button
        Me.F09_List_004 = New System.Windows.Forms.ListBox
        Me.F09_List_003 = New System.Windows.Forms.ListBox
        Me.F09_Button_004 = New System.Windows.Forms.Button
        Me.F09_Button_003 = New System.Windows.Forms.Button
        Me.F09_Button_002 = New System.Windows.Forms.Button
        Me.F09_Button_001 = New System.Windows.Forms.Button
        Me.F09_List_001 = New System.Windows.Forms.ListBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.F09_Label_016 = New System.Windows.Forms.Label
        Me.F09_Label_015 = New System.Windows.Forms.Label
        Me.F09_Label_014 = New System.Windows.Forms.Label
        Me.F09_Label_013 = New System.Windows.Forms.Label
        Me.F09_Label_012 = New System.Windows.Forms.Label
        Me.F09_Label_011 = New System.Windows.Forms.Label
        Me.F09_Label_010 = New System.Windows.Forms.Label
        Me.F09_Shape_004 = New System.Windows.Forms.Label
        Me.F09_Label_007 = New System.Windows.Forms.Label
        Me.F09_Label_009 = New System.Windows.Forms.Label
        Me.F09_Shape_003 = New System.Windows.Forms.Label
        Me.F09_Label_008 = New System.Windows.Forms.Label
        Me.F09_Label_004 = New System.Windows.Forms.Label
        Me.F09_Label_006 = New System.Windows.Forms.Label
        Me.F09_Shape_002 = New System.Windows.Forms.Label
        Me.F09_Label_005 = New System.Windows.Forms.Label
        Me.F09_Label_003 = New System.Windows.Forms.Label
        Me.F09_Label_001 = New System.Windows.Forms.Label
        Me.F09_Shape_001 = New System.Windows.Forms.Label
        Me.F09_Label_002 = New System.Windows.Forms.Label
        Me.F09_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F09_手入力項目追加 = New System.Windows.Forms.Button
        Me.F09_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'F09_Button_Irekae1
        '
        Me.F09_Button_Irekae1.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_Irekae1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_Irekae1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_Irekae1.Location = New System.Drawing.Point(378, 82)
        Me.F09_Button_Irekae1.Name = "F09_Button_Irekae1"
        Me.F09_Button_Irekae1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_Irekae1.Size = New System.Drawing.Size(66, 20)
        Me.F09_Button_Irekae1.TabIndex = 130
        Me.F09_Button_Irekae1.Text = "項目入替"
        Me.F09_ToolTip.SetToolTip(Me.F09_Button_Irekae1, "「項目一覧」内で選択されている項目と「表示する項目」内で選択されている項目を入れ替えます。")
        '
        'F09_Combo_Category1
        '
        Me.F09_Combo_Category1.BackColor = System.Drawing.SystemColors.Window
        Me.F09_Combo_Category1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Combo_Category1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F09_Combo_Category1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F09_Combo_Category1.Location = New System.Drawing.Point(160, 48)
        Me.F09_Combo_Category1.Name = "F09_Combo_Category1"
        Me.F09_Combo_Category1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Combo_Category1.Size = New System.Drawing.Size(221, 20)
        Me.F09_Combo_Category1.TabIndex = 112
        Me.F09_ToolTip.SetToolTip(Me.F09_Combo_Category1, "選択する項目の小分類を選択します。")
        '
        'F09_Button_020
        '
        Me.F09_Button_020.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_020.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_020.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_020.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_020.Location = New System.Drawing.Point(952, 392)
        Me.F09_Button_020.Name = "F09_Button_020"
        Me.F09_Button_020.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_020.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_020.TabIndex = 110
        Me.F09_Button_020.Text = "↓"
        '
        'F09_Button_019
        '
        Me.F09_Button_019.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_019.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_019.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_019.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_019.Location = New System.Drawing.Point(952, 328)
        Me.F09_Button_019.Name = "F09_Button_019"
        Me.F09_Button_019.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_019.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_019.TabIndex = 109
        Me.F09_Button_019.Text = "↑"
        '
        'F09_Button_018
        '
        Me.F09_Button_018.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_018.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_018.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_018.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_018.Location = New System.Drawing.Point(952, 160)
        Me.F09_Button_018.Name = "F09_Button_018"
        Me.F09_Button_018.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_018.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_018.TabIndex = 107
        Me.F09_Button_018.Text = "↓"
        '
        'F09_Button_017
        '
        Me.F09_Button_017.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_017.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_017.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_017.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_017.Location = New System.Drawing.Point(952, 104)
        Me.F09_Button_017.Name = "F09_Button_017"
        Me.F09_Button_017.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_017.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_017.TabIndex = 106
        Me.F09_Button_017.Text = "↑"
        '
        'F09_List_002
        '
        Me.F09_List_002.BackColor = System.Drawing.SystemColors.Window
        Me.F09_List_002.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_List_002.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F09_List_002.ItemHeight = 12
        Me.F09_List_002.Items.AddRange(New Object() {"F09_List_002"})
        Me.F09_List_002.Location = New System.Drawing.Point(264, 104)
        Me.F09_List_002.Name = "F09_List_002"
        Me.F09_List_002.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_List_002.Size = New System.Drawing.Size(181, 172)
        Me.F09_List_002.TabIndex = 70
        '
        'F09_Button_016
        '
        Me.F09_Button_016.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_016.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_016.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_016.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_016.Location = New System.Drawing.Point(456, 152)
        Me.F09_Button_016.Name = "F09_Button_016"
        Me.F09_Button_016.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_016.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_016.TabIndex = 104
        Me.F09_Button_016.Text = "↑"
        '
        'F09_Button_015
        '
        Me.F09_Button_015.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_015.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_015.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_015.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_015.Location = New System.Drawing.Point(456, 208)
        Me.F09_Button_015.Name = "F09_Button_015"
        Me.F09_Button_015.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_015.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_015.TabIndex = 103
        Me.F09_Button_015.Text = "↓"
        '
        'F09_Combo_Category
        '
        Me.F09_Combo_Category.BackColor = System.Drawing.SystemColors.Window
        Me.F09_Combo_Category.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Combo_Category.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F09_Combo_Category.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F09_Combo_Category.Items.AddRange(New Object() {"test", "手入力"})
        Me.F09_Combo_Category.Location = New System.Drawing.Point(24, 48)
        Me.F09_Combo_Category.Name = "F09_Combo_Category"
        Me.F09_Combo_Category.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Combo_Category.Size = New System.Drawing.Size(121, 20)
        Me.F09_Combo_Category.TabIndex = 102
        Me.F09_ToolTip.SetToolTip(Me.F09_Combo_Category, "選択する項目のカテゴリーを選択します。")
        '
        'F09_Button_014
        '
        Me.F09_Button_014.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_014.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_014.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_014.Location = New System.Drawing.Point(312, 312)
        Me.F09_Button_014.Name = "F09_Button_014"
        Me.F09_Button_014.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_014.Size = New System.Drawing.Size(97, 32)
        Me.F09_Button_014.TabIndex = 100
        Me.F09_Button_014.Text = "コピー"
        '
        'F09_Combo_001
        '
        Me.F09_Combo_001.BackColor = System.Drawing.SystemColors.Window
        Me.F09_Combo_001.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Combo_001.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F09_Combo_001.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F09_Combo_001.Location = New System.Drawing.Point(160, 320)
        Me.F09_Combo_001.Name = "F09_Combo_001"
        Me.F09_Combo_001.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Combo_001.Size = New System.Drawing.Size(137, 20)
        Me.F09_Combo_001.TabIndex = 98
        '
        'F09_Button_013
        '
        Me.F09_Button_013.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_013.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_013.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_013.Location = New System.Drawing.Point(912, 480)
        Me.F09_Button_013.Name = "F09_Button_013"
        Me.F09_Button_013.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_013.Size = New System.Drawing.Size(81, 24)
        Me.F09_Button_013.TabIndex = 96
        Me.F09_Button_013.Text = "閉じる"
        '
        'F09_Button_012
        '
        Me.F09_Button_012.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_012.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_012.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_012.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_012.Location = New System.Drawing.Point(720, 408)
        Me.F09_Button_012.Name = "F09_Button_012"
        Me.F09_Button_012.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_012.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_012.TabIndex = 92
        Me.F09_Button_012.Text = "<<"
        '
        'F09_Button_011
        '
        Me.F09_Button_011.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_011.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_011.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_011.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_011.Location = New System.Drawing.Point(720, 384)
        Me.F09_Button_011.Name = "F09_Button_011"
        Me.F09_Button_011.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_011.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_011.TabIndex = 91
        Me.F09_Button_011.Text = "<"
        '
        'F09_Button_010
        '
        Me.F09_Button_010.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_010.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_010.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_010.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_010.Location = New System.Drawing.Point(720, 336)
        Me.F09_Button_010.Name = "F09_Button_010"
        Me.F09_Button_010.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_010.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_010.TabIndex = 90
        Me.F09_Button_010.Text = ">>"
        '
        'F09_Button_009
        '
        Me.F09_Button_009.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_009.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_009.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_009.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_009.Location = New System.Drawing.Point(720, 312)
        Me.F09_Button_009.Name = "F09_Button_009"
        Me.F09_Button_009.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_009.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_009.TabIndex = 89
        Me.F09_Button_009.Text = ">"
        '
        'F09_List_006
        '
        Me.F09_List_006.BackColor = System.Drawing.SystemColors.Window
        Me.F09_List_006.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_List_006.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F09_List_006.ItemHeight = 12
        Me.F09_List_006.Location = New System.Drawing.Point(760, 288)
        Me.F09_List_006.Name = "F09_List_006"
        Me.F09_List_006.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_List_006.Size = New System.Drawing.Size(181, 172)
        Me.F09_List_006.TabIndex = 88
        '
        'F09_List_005
        '
        Me.F09_List_005.BackColor = System.Drawing.SystemColors.Window
        Me.F09_List_005.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_List_005.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F09_List_005.ItemHeight = 12
        Me.F09_List_005.Location = New System.Drawing.Point(520, 288)
        Me.F09_List_005.Name = "F09_List_005"
        Me.F09_List_005.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_List_005.Size = New System.Drawing.Size(181, 172)
        Me.F09_List_005.TabIndex = 87
        '
        'F09_Button_008
        '
        Me.F09_Button_008.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_008.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_008.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_008.Location = New System.Drawing.Point(720, 176)
        Me.F09_Button_008.Name = "F09_Button_008"
        Me.F09_Button_008.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_008.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_008.TabIndex = 83
        Me.F09_Button_008.Text = "<<"
        '
        'F09_Button_007
        '
        Me.F09_Button_007.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_007.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_007.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_007.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_007.Location = New System.Drawing.Point(720, 152)
        Me.F09_Button_007.Name = "F09_Button_007"
        Me.F09_Button_007.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_007.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_007.TabIndex = 82
        Me.F09_Button_007.Text = "<"
        '
        'F09_Button_006
        '
        Me.F09_Button_006.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_006.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_006.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_006.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_006.Location = New System.Drawing.Point(720, 112)
        Me.F09_Button_006.Name = "F09_Button_006"
        Me.F09_Button_006.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_006.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_006.TabIndex = 81
        Me.F09_Button_006.Text = ">>"
        '
        'F09_Button_005
        '
        Me.F09_Button_005.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_005.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_005.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_005.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_005.Location = New System.Drawing.Point(720, 80)
        Me.F09_Button_005.Name = "F09_Button_005"
        Me.F09_Button_005.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_005.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_005.TabIndex = 80
        Me.F09_Button_005.Text = ">"
        '
        'F09_List_004
        '
        Me.F09_List_004.BackColor = System.Drawing.SystemColors.Window
        Me.F09_List_004.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_List_004.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F09_List_004.ItemHeight = 12
        Me.F09_List_004.Location = New System.Drawing.Point(760, 56)
        Me.F09_List_004.Name = "F09_List_004"
        Me.F09_List_004.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_List_004.Size = New System.Drawing.Size(181, 172)
        Me.F09_List_004.TabIndex = 79
        '
        'F09_List_003
        '
        Me.F09_List_003.BackColor = System.Drawing.SystemColors.Window
        Me.F09_List_003.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_List_003.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F09_List_003.ItemHeight = 12
        Me.F09_List_003.Location = New System.Drawing.Point(520, 56)
        Me.F09_List_003.Name = "F09_List_003"
        Me.F09_List_003.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_List_003.Size = New System.Drawing.Size(181, 172)
        Me.F09_List_003.TabIndex = 78
        '
        'F09_Button_004
        '
        Me.F09_Button_004.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_004.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_004.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_004.Location = New System.Drawing.Point(224, 224)
        Me.F09_Button_004.Name = "F09_Button_004"
        Me.F09_Button_004.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_004.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_004.TabIndex = 74
        Me.F09_Button_004.Text = "<<"
        Me.F09_ToolTip.SetToolTip(Me.F09_Button_004, "「表示する項目」内の全ての項目を「項目一覧」に移動します。")
        '
        'F09_Button_003
        '
        Me.F09_Button_003.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_003.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_003.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_003.Location = New System.Drawing.Point(224, 200)
        Me.F09_Button_003.Name = "F09_Button_003"
        Me.F09_Button_003.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_003.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_003.TabIndex = 73
        Me.F09_Button_003.Text = "<"
        Me.F09_ToolTip.SetToolTip(Me.F09_Button_003, "「表示する項目」内で選択された項目を「項目一覧」に移動します。")
        '
        'F09_Button_002
        '
        Me.F09_Button_002.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_002.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_002.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_002.Location = New System.Drawing.Point(224, 160)
        Me.F09_Button_002.Name = "F09_Button_002"
        Me.F09_Button_002.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_002.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_002.TabIndex = 72
        Me.F09_Button_002.Text = ">>"
        Me.F09_ToolTip.SetToolTip(Me.F09_Button_002, "「項目一覧」内の全ての項目を「表示する項目」に移動します。")
        '
        'F09_Button_001
        '
        Me.F09_Button_001.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Button_001.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Button_001.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F09_Button_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Button_001.Location = New System.Drawing.Point(224, 128)
        Me.F09_Button_001.Name = "F09_Button_001"
        Me.F09_Button_001.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Button_001.Size = New System.Drawing.Size(29, 23)
        Me.F09_Button_001.TabIndex = 71
        Me.F09_Button_001.Text = ">"
        Me.F09_ToolTip.SetToolTip(Me.F09_Button_001, "「項目一覧」内で選択された項目を「表示する項目」に移動します。")
        '
        'F09_List_001
        '
        Me.F09_List_001.BackColor = System.Drawing.SystemColors.Window
        Me.F09_List_001.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_List_001.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F09_List_001.ItemHeight = 12
        Me.F09_List_001.Items.AddRange(New Object() {"F09_List_001"})
        Me.F09_List_001.Location = New System.Drawing.Point(24, 104)
        Me.F09_List_001.Name = "F09_List_001"
        Me.F09_List_001.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_List_001.Size = New System.Drawing.Size(181, 172)
        Me.F09_List_001.TabIndex = 69
        Me.F09_ToolTip.SetToolTip(Me.F09_List_001, "表示する項目を選択します。")
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(112, 486)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(389, 12)
        Me.Label11.TabIndex = 133
        Me.Label11.Text = "             選択されている項目を入れ替えます。"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(112, 470)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(389, 12)
        Me.Label10.TabIndex = 132
        Me.Label10.Text = "ボタン　：　「項目一覧」内で選択されている項目と「表示する項目」内で"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(47, 465)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(57, 20)
        Me.Label9.TabIndex = 131
        Me.Label9.Text = "項目入替"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(48, 440)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(29, 20)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "<<"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(80, 445)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(389, 12)
        Me.Label7.TabIndex = 128
        Me.Label7.Text = "ボタン　：　「表示する項目」内の全ての項目を「項目一覧」に移動します。"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(48, 416)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(29, 20)
        Me.Label6.TabIndex = 127
        Me.Label6.Text = "<"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(80, 421)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(389, 12)
        Me.Label5.TabIndex = 126
        Me.Label5.Text = "ボタン　：　「表示する項目」内で選択された項目を「項目一覧」に移動します。"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(48, 392)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(29, 19)
        Me.Label4.TabIndex = 125
        Me.Label4.Text = ">>"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(80, 398)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(389, 12)
        Me.Label3.TabIndex = 124
        Me.Label3.Text = "ボタン　：　「項目一覧」内の全ての項目を「表示する項目」に移動します。"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(48, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(29, 19)
        Me.Label2.TabIndex = 123
        Me.Label2.Text = ">"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(80, 376)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(389, 12)
        Me.Label1.TabIndex = 122
        Me.Label1.Text = "ボタン　：　「項目一覧」内で選択された項目を「表示する項目」に移動します。"
        '
        'F09_Label_016
        '
        Me.F09_Label_016.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_016.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_016.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_016.Location = New System.Drawing.Point(160, 32)
        Me.F09_Label_016.Name = "F09_Label_016"
        Me.F09_Label_016.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_016.Size = New System.Drawing.Size(53, 16)
        Me.F09_Label_016.TabIndex = 113
        Me.F09_Label_016.Text = "小分類"
        '
        'F09_Label_015
        '
        Me.F09_Label_015.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_015.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_015.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_015.Location = New System.Drawing.Point(944, 360)
        Me.F09_Label_015.Name = "F09_Label_015"
        Me.F09_Label_015.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_015.Size = New System.Drawing.Size(48, 23)
        Me.F09_Label_015.TabIndex = 111
        Me.F09_Label_015.Text = "表示順変更"
        Me.F09_Label_015.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F09_Label_014
        '
        Me.F09_Label_014.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_014.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_014.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_014.Location = New System.Drawing.Point(944, 128)
        Me.F09_Label_014.Name = "F09_Label_014"
        Me.F09_Label_014.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_014.Size = New System.Drawing.Size(48, 23)
        Me.F09_Label_014.TabIndex = 108
        Me.F09_Label_014.Text = "表示順変更"
        Me.F09_Label_014.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F09_Label_013
        '
        Me.F09_Label_013.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_013.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_013.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_013.Location = New System.Drawing.Point(448, 176)
        Me.F09_Label_013.Name = "F09_Label_013"
        Me.F09_Label_013.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_013.Size = New System.Drawing.Size(48, 23)
        Me.F09_Label_013.TabIndex = 105
        Me.F09_Label_013.Text = "表示順変更"
        Me.F09_Label_013.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F09_Label_012
        '
        Me.F09_Label_012.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_012.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_012.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_012.Location = New System.Drawing.Point(24, 32)
        Me.F09_Label_012.Name = "F09_Label_012"
        Me.F09_Label_012.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_012.Size = New System.Drawing.Size(89, 16)
        Me.F09_Label_012.TabIndex = 101
        Me.F09_Label_012.Text = "カテゴリ選択"
        '
        'F09_Label_011
        '
        Me.F09_Label_011.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_011.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_011.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_011.Location = New System.Drawing.Point(32, 320)
        Me.F09_Label_011.Name = "F09_Label_011"
        Me.F09_Label_011.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_011.Size = New System.Drawing.Size(121, 16)
        Me.F09_Label_011.TabIndex = 99
        Me.F09_Label_011.Text = "コピー元のシート名称："
        Me.F09_Label_011.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F09_Label_010
        '
        Me.F09_Label_010.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_010.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_010.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_010.Location = New System.Drawing.Point(24, 296)
        Me.F09_Label_010.Name = "F09_Label_010"
        Me.F09_Label_010.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_010.Size = New System.Drawing.Size(289, 16)
        Me.F09_Label_010.TabIndex = 97
        Me.F09_Label_010.Text = "表示する項目をコピーするシート名称を選択してください"
        Me.F09_Label_010.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F09_Shape_004
        '
        Me.F09_Shape_004.BackColor = System.Drawing.Color.Transparent
        Me.F09_Shape_004.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F09_Shape_004.Location = New System.Drawing.Point(8, 304)
        Me.F09_Shape_004.Name = "F09_Shape_004"
        Me.F09_Shape_004.Size = New System.Drawing.Size(489, 49)
        Me.F09_Shape_004.TabIndex = 134
        '
        'F09_Label_007
        '
        Me.F09_Label_007.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_007.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_007.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_007.Location = New System.Drawing.Point(520, 248)
        Me.F09_Label_007.Name = "F09_Label_007"
        Me.F09_Label_007.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_007.Size = New System.Drawing.Size(237, 16)
        Me.F09_Label_007.TabIndex = 93
        Me.F09_Label_007.Text = "組立形態に表示する項目を選択してください"
        Me.F09_Label_007.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F09_Label_009
        '
        Me.F09_Label_009.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_009.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_009.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_009.Location = New System.Drawing.Point(760, 272)
        Me.F09_Label_009.Name = "F09_Label_009"
        Me.F09_Label_009.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_009.Size = New System.Drawing.Size(89, 16)
        Me.F09_Label_009.TabIndex = 95
        Me.F09_Label_009.Text = "表示する項目"
        '
        'F09_Shape_003
        '
        Me.F09_Shape_003.BackColor = System.Drawing.Color.Transparent
        Me.F09_Shape_003.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F09_Shape_003.Location = New System.Drawing.Point(504, 256)
        Me.F09_Shape_003.Name = "F09_Shape_003"
        Me.F09_Shape_003.Size = New System.Drawing.Size(489, 215)
        Me.F09_Shape_003.TabIndex = 135
        '
        'F09_Label_008
        '
        Me.F09_Label_008.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_008.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_008.Location = New System.Drawing.Point(520, 272)
        Me.F09_Label_008.Name = "F09_Label_008"
        Me.F09_Label_008.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_008.Size = New System.Drawing.Size(89, 16)
        Me.F09_Label_008.TabIndex = 94
        Me.F09_Label_008.Text = "項目一覧"
        '
        'F09_Label_004
        '
        Me.F09_Label_004.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_004.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_004.Location = New System.Drawing.Point(520, 16)
        Me.F09_Label_004.Name = "F09_Label_004"
        Me.F09_Label_004.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_004.Size = New System.Drawing.Size(237, 16)
        Me.F09_Label_004.TabIndex = 84
        Me.F09_Label_004.Text = "加工形態に表示する項目を選択してください"
        Me.F09_Label_004.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F09_Label_006
        '
        Me.F09_Label_006.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_006.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_006.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_006.Location = New System.Drawing.Point(760, 40)
        Me.F09_Label_006.Name = "F09_Label_006"
        Me.F09_Label_006.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_006.Size = New System.Drawing.Size(89, 16)
        Me.F09_Label_006.TabIndex = 86
        Me.F09_Label_006.Text = "表示する項目"
        '
        'F09_Shape_002
        '
        Me.F09_Shape_002.BackColor = System.Drawing.Color.Transparent
        Me.F09_Shape_002.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F09_Shape_002.Location = New System.Drawing.Point(504, 24)
        Me.F09_Shape_002.Name = "F09_Shape_002"
        Me.F09_Shape_002.Size = New System.Drawing.Size(489, 215)
        Me.F09_Shape_002.TabIndex = 136
        '
        'F09_Label_005
        '
        Me.F09_Label_005.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_005.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_005.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_005.Location = New System.Drawing.Point(520, 40)
        Me.F09_Label_005.Name = "F09_Label_005"
        Me.F09_Label_005.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_005.Size = New System.Drawing.Size(89, 16)
        Me.F09_Label_005.TabIndex = 85
        Me.F09_Label_005.Text = "項目一覧"
        '
        'F09_Label_003
        '
        Me.F09_Label_003.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_003.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_003.Location = New System.Drawing.Point(264, 88)
        Me.F09_Label_003.Name = "F09_Label_003"
        Me.F09_Label_003.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_003.Size = New System.Drawing.Size(89, 16)
        Me.F09_Label_003.TabIndex = 77
        Me.F09_Label_003.Text = "表示する項目"
        '
        'F09_Label_001
        '
        Me.F09_Label_001.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_001.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_001.Location = New System.Drawing.Point(24, 16)
        Me.F09_Label_001.Name = "F09_Label_001"
        Me.F09_Label_001.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_001.Size = New System.Drawing.Size(353, 16)
        Me.F09_Label_001.TabIndex = 75
        Me.F09_Label_001.Text = "製品ﾃﾞｰﾀｼｰﾄ項目に表示する項目を選択してください （複数選択可）"
        Me.F09_Label_001.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F09_Shape_001
        '
        Me.F09_Shape_001.BackColor = System.Drawing.Color.Transparent
        Me.F09_Shape_001.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F09_Shape_001.Location = New System.Drawing.Point(8, 24)
        Me.F09_Shape_001.Name = "F09_Shape_001"
        Me.F09_Shape_001.Size = New System.Drawing.Size(489, 263)
        Me.F09_Shape_001.TabIndex = 137
        '
        'F09_Label_002
        '
        Me.F09_Label_002.BackColor = System.Drawing.SystemColors.Control
        Me.F09_Label_002.Cursor = System.Windows.Forms.Cursors.Default
        Me.F09_Label_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F09_Label_002.Location = New System.Drawing.Point(24, 88)
        Me.F09_Label_002.Name = "F09_Label_002"
        Me.F09_Label_002.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F09_Label_002.Size = New System.Drawing.Size(89, 16)
        Me.F09_Label_002.TabIndex = 76
        Me.F09_Label_002.Text = "項目一覧"
        '
        'F09_手入力項目追加
        '
        Me.F09_手入力項目追加.Location = New System.Drawing.Point(387, 48)
        Me.F09_手入力項目追加.Name = "F09_手入力項目追加"
        Me.F09_手入力項目追加.Size = New System.Drawing.Size(104, 20)
        Me.F09_手入力項目追加.TabIndex = 139
        Me.F09_手入力項目追加.Text = "手入力項目追加"
        Me.F09_ToolTip.SetToolTip(Me.F09_手入力項目追加, "手入力項目を追加、編集します。")
        '
        'F09_HelpProvider
        '
        Me.F09_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F09_製品用項目選択
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1016, 520)
        Me.Controls.Add(Me.F09_手入力項目追加)
        Me.Controls.Add(Me.F09_Button_Irekae1)
        Me.Controls.Add(Me.F09_Combo_Category1)
        Me.Controls.Add(Me.F09_Button_020)
        Me.Controls.Add(Me.F09_Button_019)
        Me.Controls.Add(Me.F09_Button_018)
        Me.Controls.Add(Me.F09_Button_017)
        Me.Controls.Add(Me.F09_List_002)
        Me.Controls.Add(Me.F09_Button_016)
        Me.Controls.Add(Me.F09_Button_015)
        Me.Controls.Add(Me.F09_Combo_Category)
        Me.Controls.Add(Me.F09_Button_014)
        Me.Controls.Add(Me.F09_Combo_001)
        Me.Controls.Add(Me.F09_Button_013)
        Me.Controls.Add(Me.F09_Button_012)
        Me.Controls.Add(Me.F09_Button_011)
        Me.Controls.Add(Me.F09_Button_010)
        Me.Controls.Add(Me.F09_Button_009)
        Me.Controls.Add(Me.F09_List_006)
        Me.Controls.Add(Me.F09_List_005)
        Me.Controls.Add(Me.F09_Button_008)
        Me.Controls.Add(Me.F09_Button_007)
        Me.Controls.Add(Me.F09_Button_006)
        Me.Controls.Add(Me.F09_Button_005)
        Me.Controls.Add(Me.F09_List_004)
        Me.Controls.Add(Me.F09_List_003)
        Me.Controls.Add(Me.F09_Button_004)
        Me.Controls.Add(Me.F09_Button_003)
        Me.Controls.Add(Me.F09_Button_002)
        Me.Controls.Add(Me.F09_Button_001)
        Me.Controls.Add(Me.F09_List_001)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.F09_Label_016)
        Me.Controls.Add(Me.F09_Label_015)
        Me.Controls.Add(Me.F09_Label_014)
        Me.Controls.Add(Me.F09_Label_013)
        Me.Controls.Add(Me.F09_Label_012)
        Me.Controls.Add(Me.F09_Label_011)
        Me.Controls.Add(Me.F09_Label_010)
        Me.Controls.Add(Me.F09_Shape_004)
        Me.Controls.Add(Me.F09_Label_007)
        Me.Controls.Add(Me.F09_Label_009)
        Me.Controls.Add(Me.F09_Shape_003)
        Me.Controls.Add(Me.F09_Label_008)
        Me.Controls.Add(Me.F09_Label_004)
        Me.Controls.Add(Me.F09_Label_006)
        Me.Controls.Add(Me.F09_Shape_002)
        Me.Controls.Add(Me.F09_Label_005)
        Me.Controls.Add(Me.F09_Label_003)
        Me.Controls.Add(Me.F09_Label_001)
        Me.Controls.Add(Me.F09_Shape_001)
        Me.Controls.Add(Me.F09_Label_002)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F09_HelpProvider.SetHelpKeyword(Me, "項目選択について")
        Me.F09_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F09_HelpProvider.SetHelpString(Me, "項目選択について")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F09_製品用項目選択"
        Me.F09_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "環境ラベル作成支援システム-[項目選択]"
        Me.ResumeLayout(False)

    End Sub
End Class
