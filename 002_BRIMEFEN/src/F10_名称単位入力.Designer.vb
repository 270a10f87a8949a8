Option Strict Off
Option Explicit On
Partial Class F10_名称単位入力
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナ生成のコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F10_名称単位入力))
        Me.F10_Button_close = New System.Windows.Forms.Button
        Me.F10_Combo_no3 = New System.Windows.Forms.ComboBox
        Me.F10_Combo_no2 = New System.Windows.Forms.ComboBox
        Me.F10_Text_E_bks = New System.Windows.Forms.TextBox
        Me.F10_Button_updt = New System.Windows.Forms.Button
        Me.F10_Button_del = New System.Windows.Forms.Button
        Me.F10_Text_J_bks = New System.Windows.Forms.TextBox
        Me.F10_List_001 = New System.Windows.Forms.ListBox
        Me.F10_Combo_B01 = New System.Windows.Forms.ComboBox
        Me.F10_Combo_B02 = New System.Windows.Forms.ComboBox
        Me.F10_Combo_B03 = New System.Windows.Forms.ComboBox
        Me.F10_Text_E_Iname = New System.Windows.Forms.TextBox
        Me.F10_Text_E_Sname = New System.Windows.Forms.TextBox
        Me.F10_Text_J_Sname = New System.Windows.Forms.TextBox
        Me.F10_Text_J_Iname = New System.Windows.Forms.TextBox
        Me.F10_Button_ok = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Shape1 = New System.Windows.Forms.Label
        Me.F10_Label_010 = New System.Windows.Forms.Label
        Me.F10_Shape_003 = New System.Windows.Forms.Label
        Me.F10_Label_009 = New System.Windows.Forms.Label
        Me.F10_Label_018 = New System.Windows.Forms.Label
        Me.F10_Label_019 = New System.Windows.Forms.Label
        Me.F10_Label_020 = New System.Windows.Forms.Label
        Me.F10_Label_002 = New System.Windows.Forms.Label
        Me.F10_Label_006 = New System.Windows.Forms.Label
        Me.F10_Shape_002 = New System.Windows.Forms.Label
        Me.F10_Label_003 = New System.Windows.Forms.Label
        Me.F10_Label_001 = New System.Windows.Forms.Label
        Me.F10_Shape_001 = New System.Windows.Forms.Label
        Me.F10_Label_005 = New System.Windows.Forms.Label
        Me.F10_Label_004 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.F10_Checkbox_リサイクル = New System.Windows.Forms.CheckBox
        Me.F10_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F10_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.Label3 = New System.Windows.Forms.Label
        Me.F10_Shape_005 = New System.Windows.Forms.GroupBox
        Me.F10_Shape_005.SuspendLayout()
        Me.SuspendLayout()
        '
        'F10_Button_close
        '
        Me.F10_Button_close.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Button_close.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Button_close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Button_close.Location = New System.Drawing.Point(552, 368)
        Me.F10_Button_close.Name = "F10_Button_close"
        Me.F10_Button_close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Button_close.Size = New System.Drawing.Size(77, 32)
        Me.F10_Button_close.TabIndex = 52
        Me.F10_Button_close.Text = "閉じる"
        '
        'F10_Combo_no3
        '
        Me.F10_Combo_no3.BackColor = System.Drawing.Color.Yellow
        Me.F10_Combo_no3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Combo_no3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Combo_no3.Location = New System.Drawing.Point(248, 256)
        Me.F10_Combo_no3.Name = "F10_Combo_no3"
        Me.F10_Combo_no3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Combo_no3.Size = New System.Drawing.Size(33, 20)
        Me.F10_Combo_no3.TabIndex = 69
        Me.F10_Combo_no3.Text = "Combo3"
        Me.F10_Combo_no3.Visible = False
        '
        'F10_Combo_no2
        '
        Me.F10_Combo_no2.BackColor = System.Drawing.Color.Yellow
        Me.F10_Combo_no2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Combo_no2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Combo_no2.Location = New System.Drawing.Point(248, 240)
        Me.F10_Combo_no2.Name = "F10_Combo_no2"
        Me.F10_Combo_no2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Combo_no2.Size = New System.Drawing.Size(34, 20)
        Me.F10_Combo_no2.TabIndex = 68
        Me.F10_Combo_no2.Text = "Combo2"
        Me.F10_Combo_no2.Visible = False
        '
        'F10_Text_E_bks
        '
        Me.F10_Text_E_bks.AcceptsReturn = True
        Me.F10_Text_E_bks.AutoSize = False
        Me.F10_Text_E_bks.BackColor = System.Drawing.SystemColors.Window
        Me.F10_Text_E_bks.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F10_Text_E_bks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Text_E_bks.Location = New System.Drawing.Point(480, 128)
        Me.F10_Text_E_bks.MaxLength = 0
        Me.F10_Text_E_bks.Name = "F10_Text_E_bks"
        Me.F10_Text_E_bks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Text_E_bks.Size = New System.Drawing.Size(121, 19)
        Me.F10_Text_E_bks.TabIndex = 49
        Me.F10_Text_E_bks.Text = ""
        '
        'F10_Button_updt
        '
        Me.F10_Button_updt.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Button_updt.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Button_updt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Button_updt.Location = New System.Drawing.Point(437, 150)
        Me.F10_Button_updt.Name = "F10_Button_updt"
        Me.F10_Button_updt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Button_updt.Size = New System.Drawing.Size(77, 24)
        Me.F10_Button_updt.TabIndex = 50
        Me.F10_Button_updt.Text = "更新"
        '
        'F10_Button_del
        '
        Me.F10_Button_del.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Button_del.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Button_del.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Button_del.Location = New System.Drawing.Point(525, 150)
        Me.F10_Button_del.Name = "F10_Button_del"
        Me.F10_Button_del.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Button_del.Size = New System.Drawing.Size(77, 24)
        Me.F10_Button_del.TabIndex = 51
        Me.F10_Button_del.Text = "削除"
        '
        'F10_Text_J_bks
        '
        Me.F10_Text_J_bks.AcceptsReturn = True
        Me.F10_Text_J_bks.AutoSize = False
        Me.F10_Text_J_bks.BackColor = System.Drawing.SystemColors.Window
        Me.F10_Text_J_bks.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F10_Text_J_bks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Text_J_bks.Location = New System.Drawing.Point(352, 128)
        Me.F10_Text_J_bks.MaxLength = 0
        Me.F10_Text_J_bks.Name = "F10_Text_J_bks"
        Me.F10_Text_J_bks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Text_J_bks.Size = New System.Drawing.Size(121, 19)
        Me.F10_Text_J_bks.TabIndex = 48
        Me.F10_Text_J_bks.Text = ""
        '
        'F10_List_001
        '
        Me.F10_List_001.BackColor = System.Drawing.SystemColors.Window
        Me.F10_List_001.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_List_001.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_List_001.ItemHeight = 12
        Me.F10_List_001.Location = New System.Drawing.Point(352, 56)
        Me.F10_List_001.Name = "F10_List_001"
        Me.F10_List_001.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_List_001.Size = New System.Drawing.Size(249, 64)
        Me.F10_List_001.TabIndex = 47
        '
        'F10_Combo_B01
        '
        Me.F10_Combo_B01.BackColor = System.Drawing.SystemColors.Window
        Me.F10_Combo_B01.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Combo_B01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F10_Combo_B01.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Combo_B01.Location = New System.Drawing.Point(88, 16)
        Me.F10_Combo_B01.Name = "F10_Combo_B01"
        Me.F10_Combo_B01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Combo_B01.Size = New System.Drawing.Size(137, 20)
        Me.F10_Combo_B01.TabIndex = 44
        '
        'F10_Combo_B02
        '
        Me.F10_Combo_B02.BackColor = System.Drawing.SystemColors.Window
        Me.F10_Combo_B02.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Combo_B02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F10_Combo_B02.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Combo_B02.Location = New System.Drawing.Point(88, 37)
        Me.F10_Combo_B02.Name = "F10_Combo_B02"
        Me.F10_Combo_B02.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Combo_B02.Size = New System.Drawing.Size(137, 20)
        Me.F10_Combo_B02.TabIndex = 45
        '
        'F10_Combo_B03
        '
        Me.F10_Combo_B03.BackColor = System.Drawing.SystemColors.Window
        Me.F10_Combo_B03.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Combo_B03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F10_Combo_B03.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Combo_B03.Location = New System.Drawing.Point(88, 59)
        Me.F10_Combo_B03.Name = "F10_Combo_B03"
        Me.F10_Combo_B03.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Combo_B03.Size = New System.Drawing.Size(137, 20)
        Me.F10_Combo_B03.TabIndex = 46
        '
        'F10_Text_E_Iname
        '
        Me.F10_Text_E_Iname.AcceptsReturn = True
        Me.F10_Text_E_Iname.AutoSize = False
        Me.F10_Text_E_Iname.BackColor = System.Drawing.SystemColors.Window
        Me.F10_Text_E_Iname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F10_Text_E_Iname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Text_E_Iname.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.F10_Text_E_Iname.Location = New System.Drawing.Point(168, 184)
        Me.F10_Text_E_Iname.MaxLength = 0
        Me.F10_Text_E_Iname.Name = "F10_Text_E_Iname"
        Me.F10_Text_E_Iname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Text_E_Iname.Size = New System.Drawing.Size(121, 19)
        Me.F10_Text_E_Iname.TabIndex = 43
        Me.F10_Text_E_Iname.Text = ""
        '
        'F10_Text_E_Sname
        '
        Me.F10_Text_E_Sname.AcceptsReturn = True
        Me.F10_Text_E_Sname.AutoSize = False
        Me.F10_Text_E_Sname.BackColor = System.Drawing.SystemColors.Window
        Me.F10_Text_E_Sname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F10_Text_E_Sname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Text_E_Sname.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.F10_Text_E_Sname.Location = New System.Drawing.Point(40, 184)
        Me.F10_Text_E_Sname.MaxLength = 0
        Me.F10_Text_E_Sname.Name = "F10_Text_E_Sname"
        Me.F10_Text_E_Sname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Text_E_Sname.Size = New System.Drawing.Size(121, 19)
        Me.F10_Text_E_Sname.TabIndex = 42
        Me.F10_Text_E_Sname.Text = ""
        '
        'F10_Text_J_Sname
        '
        Me.F10_Text_J_Sname.AcceptsReturn = True
        Me.F10_Text_J_Sname.AutoSize = False
        Me.F10_Text_J_Sname.BackColor = System.Drawing.SystemColors.Window
        Me.F10_Text_J_Sname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F10_Text_J_Sname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Text_J_Sname.ImeMode = System.Windows.Forms.ImeMode.On
        Me.F10_Text_J_Sname.Location = New System.Drawing.Point(40, 112)
        Me.F10_Text_J_Sname.MaxLength = 0
        Me.F10_Text_J_Sname.Name = "F10_Text_J_Sname"
        Me.F10_Text_J_Sname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Text_J_Sname.Size = New System.Drawing.Size(121, 20)
        Me.F10_Text_J_Sname.TabIndex = 40
        Me.F10_Text_J_Sname.Text = ""
        '
        'F10_Text_J_Iname
        '
        Me.F10_Text_J_Iname.AcceptsReturn = True
        Me.F10_Text_J_Iname.AutoSize = False
        Me.F10_Text_J_Iname.BackColor = System.Drawing.SystemColors.Window
        Me.F10_Text_J_Iname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F10_Text_J_Iname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F10_Text_J_Iname.ImeMode = System.Windows.Forms.ImeMode.On
        Me.F10_Text_J_Iname.Location = New System.Drawing.Point(168, 112)
        Me.F10_Text_J_Iname.MaxLength = 0
        Me.F10_Text_J_Iname.Name = "F10_Text_J_Iname"
        Me.F10_Text_J_Iname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Text_J_Iname.Size = New System.Drawing.Size(121, 20)
        Me.F10_Text_J_Iname.TabIndex = 41
        Me.F10_Text_J_Iname.Text = ""
        '
        'F10_Button_ok
        '
        Me.F10_Button_ok.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Button_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Button_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Button_ok.Location = New System.Drawing.Point(235, 315)
        Me.F10_Button_ok.Name = "F10_Button_ok"
        Me.F10_Button_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Button_ok.Size = New System.Drawing.Size(77, 24)
        Me.F10_Button_ok.TabIndex = 53
        Me.F10_Button_ok.Text = "追加"
        Me.F10_ToolTip.SetToolTip(Me.F10_Button_ok, "設定情報を追加します。")
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(32, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(57, 15)
        Me.Label1.TabIndex = 74
        Me.Label1.Text = "項目入力"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.Transparent
        Me.Shape1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1.Location = New System.Drawing.Point(16, 24)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.Size(305, 320)
        Me.Shape1.TabIndex = 75
        '
        'F10_Label_010
        '
        Me.F10_Label_010.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_010.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_010.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_010.Location = New System.Drawing.Point(352, 16)
        Me.F10_Label_010.Name = "F10_Label_010"
        Me.F10_Label_010.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_010.Size = New System.Drawing.Size(113, 15)
        Me.F10_Label_010.TabIndex = 66
        Me.F10_Label_010.Text = "入力済みデータ修正"
        Me.F10_Label_010.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F10_Shape_003
        '
        Me.F10_Shape_003.BackColor = System.Drawing.Color.Transparent
        Me.F10_Shape_003.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F10_Shape_003.Location = New System.Drawing.Point(336, 24)
        Me.F10_Shape_003.Name = "F10_Shape_003"
        Me.F10_Shape_003.Size = New System.Drawing.Size(281, 156)
        Me.F10_Shape_003.TabIndex = 76
        '
        'F10_Label_009
        '
        Me.F10_Label_009.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_009.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_009.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_009.Location = New System.Drawing.Point(352, 40)
        Me.F10_Label_009.Name = "F10_Label_009"
        Me.F10_Label_009.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_009.Size = New System.Drawing.Size(113, 16)
        Me.F10_Label_009.TabIndex = 65
        Me.F10_Label_009.Text = "入力済みデータ一覧"
        '
        'F10_Label_018
        '
        Me.F10_Label_018.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_018.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_018.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_018.Location = New System.Drawing.Point(16, 18)
        Me.F10_Label_018.Name = "F10_Label_018"
        Me.F10_Label_018.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_018.Size = New System.Drawing.Size(53, 16)
        Me.F10_Label_018.TabIndex = 63
        Me.F10_Label_018.Text = "小分類1"
        Me.F10_Label_018.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F10_Label_019
        '
        Me.F10_Label_019.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_019.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_019.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_019.Location = New System.Drawing.Point(16, 40)
        Me.F10_Label_019.Name = "F10_Label_019"
        Me.F10_Label_019.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_019.Size = New System.Drawing.Size(53, 16)
        Me.F10_Label_019.TabIndex = 62
        Me.F10_Label_019.Text = "小分類2"
        Me.F10_Label_019.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F10_Label_020
        '
        Me.F10_Label_020.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_020.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_020.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_020.Location = New System.Drawing.Point(16, 62)
        Me.F10_Label_020.Name = "F10_Label_020"
        Me.F10_Label_020.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_020.Size = New System.Drawing.Size(53, 16)
        Me.F10_Label_020.TabIndex = 61
        Me.F10_Label_020.Text = "小分類3"
        Me.F10_Label_020.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F10_Label_002
        '
        Me.F10_Label_002.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_002.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_002.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_002.Location = New System.Drawing.Point(176, 168)
        Me.F10_Label_002.Name = "F10_Label_002"
        Me.F10_Label_002.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_002.Size = New System.Drawing.Size(117, 16)
        Me.F10_Label_002.TabIndex = 60
        Me.F10_Label_002.Text = "インベントリ項目名称"
        '
        'F10_Label_006
        '
        Me.F10_Label_006.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_006.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_006.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_006.Location = New System.Drawing.Point(48, 144)
        Me.F10_Label_006.Name = "F10_Label_006"
        Me.F10_Label_006.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_006.Size = New System.Drawing.Size(49, 15)
        Me.F10_Label_006.TabIndex = 59
        Me.F10_Label_006.Text = "英語版"
        Me.F10_Label_006.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F10_Shape_002
        '
        Me.F10_Shape_002.BackColor = System.Drawing.Color.Transparent
        Me.F10_Shape_002.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F10_Shape_002.Location = New System.Drawing.Point(32, 152)
        Me.F10_Shape_002.Name = "F10_Shape_002"
        Me.F10_Shape_002.Size = New System.Drawing.Size(281, 60)
        Me.F10_Shape_002.TabIndex = 78
        '
        'F10_Label_003
        '
        Me.F10_Label_003.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_003.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_003.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_003.Location = New System.Drawing.Point(48, 168)
        Me.F10_Label_003.Name = "F10_Label_003"
        Me.F10_Label_003.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_003.Size = New System.Drawing.Size(117, 16)
        Me.F10_Label_003.TabIndex = 58
        Me.F10_Label_003.Text = "製品ﾃﾞｰﾀｼｰﾄ項目"
        '
        'F10_Label_001
        '
        Me.F10_Label_001.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_001.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_001.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_001.Location = New System.Drawing.Point(48, 72)
        Me.F10_Label_001.Name = "F10_Label_001"
        Me.F10_Label_001.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_001.Size = New System.Drawing.Size(57, 16)
        Me.F10_Label_001.TabIndex = 57
        Me.F10_Label_001.Text = "日本語版"
        Me.F10_Label_001.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F10_Shape_001
        '
        Me.F10_Shape_001.BackColor = System.Drawing.Color.Transparent
        Me.F10_Shape_001.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F10_Shape_001.Location = New System.Drawing.Point(32, 80)
        Me.F10_Shape_001.Name = "F10_Shape_001"
        Me.F10_Shape_001.Size = New System.Drawing.Size(281, 60)
        Me.F10_Shape_001.TabIndex = 79
        '
        'F10_Label_005
        '
        Me.F10_Label_005.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_005.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_005.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_005.Location = New System.Drawing.Point(176, 96)
        Me.F10_Label_005.Name = "F10_Label_005"
        Me.F10_Label_005.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_005.Size = New System.Drawing.Size(117, 15)
        Me.F10_Label_005.TabIndex = 56
        Me.F10_Label_005.Text = "インベントリ項目名称"
        '
        'F10_Label_004
        '
        Me.F10_Label_004.BackColor = System.Drawing.SystemColors.Control
        Me.F10_Label_004.Cursor = System.Windows.Forms.Cursors.Default
        Me.F10_Label_004.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F10_Label_004.Location = New System.Drawing.Point(40, 96)
        Me.F10_Label_004.Name = "F10_Label_004"
        Me.F10_Label_004.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F10_Label_004.Size = New System.Drawing.Size(117, 15)
        Me.F10_Label_004.TabIndex = 55
        Me.F10_Label_004.Text = "製品ﾃﾞｰﾀｼｰﾄ項目"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(48, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "種別"
        '
        'F10_Checkbox_リサイクル
        '
        Me.F10_Checkbox_リサイクル.Location = New System.Drawing.Point(80, 40)
        Me.F10_Checkbox_リサイクル.Name = "F10_Checkbox_リサイクル"
        Me.F10_Checkbox_リサイクル.Size = New System.Drawing.Size(160, 32)
        Me.F10_Checkbox_リサイクル.TabIndex = 81
        Me.F10_Checkbox_リサイクル.Text = "リサイクル／リユース品"
        '
        'F10_HelpProvider
        '
        Me.F10_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(8, 360)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(624, 1)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "Label3"
        '
        'F10_Shape_005
        '
        Me.F10_Shape_005.Controls.Add(Me.F10_Combo_B03)
        Me.F10_Shape_005.Controls.Add(Me.F10_Label_020)
        Me.F10_Shape_005.Controls.Add(Me.F10_Combo_B01)
        Me.F10_Shape_005.Controls.Add(Me.F10_Label_018)
        Me.F10_Shape_005.Controls.Add(Me.F10_Combo_B02)
        Me.F10_Shape_005.Controls.Add(Me.F10_Label_019)
        Me.F10_Shape_005.Location = New System.Drawing.Point(32, 216)
        Me.F10_Shape_005.Name = "F10_Shape_005"
        Me.F10_Shape_005.Size = New System.Drawing.Size(280, 96)
        Me.F10_Shape_005.TabIndex = 83
        Me.F10_Shape_005.TabStop = False
        Me.F10_Shape_005.Text = "PEIDSシートの出力項目"
        '
        'F10_名称単位入力
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(640, 408)
        Me.Controls.Add(Me.F10_Shape_005)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.F10_Checkbox_リサイクル)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.F10_Label_004)
        Me.Controls.Add(Me.F10_Label_005)
        Me.Controls.Add(Me.F10_Label_003)
        Me.Controls.Add(Me.F10_Button_close)
        Me.Controls.Add(Me.F10_Combo_no3)
        Me.Controls.Add(Me.F10_Combo_no2)
        Me.Controls.Add(Me.F10_Text_E_bks)
        Me.Controls.Add(Me.F10_Text_J_bks)
        Me.Controls.Add(Me.F10_Text_E_Iname)
        Me.Controls.Add(Me.F10_Text_E_Sname)
        Me.Controls.Add(Me.F10_Text_J_Sname)
        Me.Controls.Add(Me.F10_Text_J_Iname)
        Me.Controls.Add(Me.F10_Button_updt)
        Me.Controls.Add(Me.F10_Button_del)
        Me.Controls.Add(Me.F10_List_001)
        Me.Controls.Add(Me.F10_Button_ok)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.F10_Label_010)
        Me.Controls.Add(Me.F10_Shape_003)
        Me.Controls.Add(Me.F10_Label_009)
        Me.Controls.Add(Me.F10_Label_002)
        Me.Controls.Add(Me.F10_Label_006)
        Me.Controls.Add(Me.F10_Shape_002)
        Me.Controls.Add(Me.F10_Label_001)
        Me.Controls.Add(Me.F10_Shape_001)
        Me.Controls.Add(Me.Shape1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F10_名称単位入力"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "環境ラベル作成支援システム-[項目入力]"
        Me.F10_Shape_005.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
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
#End Region 
    Public WithEvents F10_Button_close As System.Windows.Forms.Button
    Public WithEvents F10_Combo_no3 As System.Windows.Forms.ComboBox
    Public WithEvents F10_Combo_no2 As System.Windows.Forms.ComboBox
    Public WithEvents F10_Text_E_bks As System.Windows.Forms.TextBox
    Public WithEvents F10_Button_updt As System.Windows.Forms.Button
    Public WithEvents F10_Button_del As System.Windows.Forms.Button
    Public WithEvents F10_Text_J_bks As System.Windows.Forms.TextBox
    Public WithEvents F10_List_001 As System.Windows.Forms.ListBox
    Public WithEvents F10_Combo_B01 As System.Windows.Forms.ComboBox
    Public WithEvents F10_Combo_B02 As System.Windows.Forms.ComboBox
    Public WithEvents F10_Combo_B03 As System.Windows.Forms.ComboBox
    Public WithEvents F10_Text_E_Iname As System.Windows.Forms.TextBox
    Public WithEvents F10_Text_E_Sname As System.Windows.Forms.TextBox
    Public WithEvents F10_Text_J_Sname As System.Windows.Forms.TextBox
    Public WithEvents F10_Text_J_Iname As System.Windows.Forms.TextBox
    Public WithEvents F10_Button_ok As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Shape1 As System.Windows.Forms.Label
    Public WithEvents F10_Label_010 As System.Windows.Forms.Label
    Public WithEvents F10_Shape_003 As System.Windows.Forms.Label
    Public WithEvents F10_Label_009 As System.Windows.Forms.Label
    Public WithEvents F10_Label_018 As System.Windows.Forms.Label
    Public WithEvents F10_Label_019 As System.Windows.Forms.Label
    Public WithEvents F10_Label_020 As System.Windows.Forms.Label
    Public WithEvents F10_Label_002 As System.Windows.Forms.Label
    Public WithEvents F10_Label_006 As System.Windows.Forms.Label
    Public WithEvents F10_Shape_002 As System.Windows.Forms.Label
    Public WithEvents F10_Label_003 As System.Windows.Forms.Label
    Public WithEvents F10_Label_001 As System.Windows.Forms.Label
    Public WithEvents F10_Shape_001 As System.Windows.Forms.Label
    Public WithEvents F10_Label_005 As System.Windows.Forms.Label
    Public WithEvents F10_Label_004 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents F10_Checkbox_リサイクル As System.Windows.Forms.CheckBox
    Private WithEvents F10_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F10_HelpProvider As System.Windows.Forms.HelpProvider
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents F10_Shape_005 As System.Windows.Forms.GroupBox
End Class
