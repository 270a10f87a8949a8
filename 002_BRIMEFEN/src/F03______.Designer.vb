Partial Public Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.PictureBox5 = New System.Windows.Forms.PictureBox
		Me.F03_PictureBox1_製造サイト = New System.Windows.Forms.PictureBox
		Me.F04_Grid_製品合計 = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.PictureBox4 = New System.Windows.Forms.PictureBox
		Me.F04_Grid_Sehin_N_S_6 = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.F03_Picture_13_製造サイト = New System.Windows.Forms.PictureBox
		Me.F03_Label_Hyoji_Haibun_S_製造サイト = New System.Windows.Forms.Label
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト = New System.Windows.Forms.Label
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト = New System.Windows.Forms.Label
		Me.F03_サイト消耗Grid = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.F03_Label_Hyoji_3_製造サイト = New System.Windows.Forms.Label
		Me.F03_サイト排出Grid = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.F04_Grid_製品一覧 = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.F03_Button_戻る_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_Cancel_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_UpDate_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_LineDel_T_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_LineIns_T_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_LineDel_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_LineIns_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_LineChk_T_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_LineChk_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_GuideIns_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_SheetDel_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_SheetAdd_製造サイト = New System.Windows.Forms.Button
		Me.F03_Button_CADGet_製造サイト = New System.Windows.Forms.Button
		Me.F03_Label239_製造サイト = New System.Windows.Forms.Label
		Me.F03_Combo_部組名称 = New System.Windows.Forms.ComboBox
		Me.F03_Label1_部組 = New System.Windows.Forms.Label
		Me.F03_Combo_影響種別 = New System.Windows.Forms.ComboBox
		Me.F03_Label1_影響種別 = New System.Windows.Forms.Label
		Me.F03_Text_報告場所 = New System.Windows.Forms.TextBox
		Me.F03_Text_調査年度 = New System.Windows.Forms.TextBox
		Me.F03_Combo_計上ステージ = New System.Windows.Forms.ComboBox
		Me.F03_Text_実施者 = New System.Windows.Forms.TextBox
		Me.F03_Label_製品型式 = New System.Windows.Forms.Label
		Me.F03_Label_製品分類 = New System.Windows.Forms.Label
		Me.F03_Combo_シート名称 = New System.Windows.Forms.ComboBox
		Me.F03_Button_計上ステージ = New System.Windows.Forms.Button
		Me.F03_Label1_シート名称 = New System.Windows.Forms.Label
		Me.F03_Label1_報告場所名 = New System.Windows.Forms.Label
		Me.F03_Label1_終了月 = New System.Windows.Forms.Label
		Me.F03_Label1_記入完了日 = New System.Windows.Forms.Label
		Me.F03_Label1_開始月 = New System.Windows.Forms.Label
		Me.F03_Label1_実施者名 = New System.Windows.Forms.Label
		Me.F03_Label1_調査年度 = New System.Windows.Forms.Label
		Me.F03_Label1_製品形式 = New System.Windows.Forms.Label
		Me.F03_Label1_製品分類名 = New System.Windows.Forms.Label
		Me.F03_Label_Hyoji_2_製造サイト = New System.Windows.Forms.Label
		Me.F03_Label_Hyoji_1_製造サイト = New System.Windows.Forms.Label
		Me.F04_Grid_配分一覧 = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.F03_Label_Hyoji_Seihin_N_製造サイト = New System.Windows.Forms.Label
		Me.F03_Label_Hyoji_Haibun_K_製造サイト = New System.Windows.Forms.Label
		Me.F03_Text_記入完了日 = New Dorriria.EcMaskText(Me.components)
		Me.F03_Text_開始月 = New Dorriria.EcMaskText(Me.components)
		Me.F03_Text_終了月 = New Dorriria.EcMaskText(Me.components)
		CType(Me.F04_Grid_製品合計, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.F04_Grid_Sehin_N_S_6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.F03_サイト消耗Grid, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.F03_サイト排出Grid, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.F04_Grid_製品一覧, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.F04_Grid_配分一覧, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'PictureBox5
		'
		Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.PictureBox5.Location = New System.Drawing.Point(872, 236)
		Me.PictureBox5.Name = "PictureBox5"
		Me.PictureBox5.Size = New System.Drawing.Size(1, 40)
		Me.PictureBox5.TabIndex = 553
		Me.PictureBox5.TabStop = False
		'
		'F03_PictureBox1_製造サイト
		'
		Me.F03_PictureBox1_製造サイト.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.F03_PictureBox1_製造サイト.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F03_PictureBox1_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_PictureBox1_製造サイト.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_PictureBox1_製造サイト.Location = New System.Drawing.Point(872, 97)
		Me.F03_PictureBox1_製造サイト.Name = "F03_PictureBox1_製造サイト"
		Me.F03_PictureBox1_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_PictureBox1_製造サイト.Size = New System.Drawing.Size(5, 140)
		Me.F03_PictureBox1_製造サイト.TabIndex = 533
		Me.F03_PictureBox1_製造サイト.TabStop = False
		'
		'F04_Grid_製品合計
		'
		Me.F04_Grid_製品合計.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.F04_Grid_製品合計.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.F04_Grid_製品合計.ColumnInfo = "1,0,0,0,0,80,Columns:"
		Me.F04_Grid_製品合計.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F04_Grid_製品合計.Location = New System.Drawing.Point(872, 117)
		Me.F04_Grid_製品合計.Name = "F04_Grid_製品合計"
		Me.F04_Grid_製品合計.Rows.Count = 1
		Me.F04_Grid_製品合計.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.F04_Grid_製品合計.Size = New System.Drawing.Size(96, 120)
		Me.F04_Grid_製品合計.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlT" & _
				"ext;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Se" & _
				"arch{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColo" & _
				"r:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Sub" & _
				"total0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{B" & _
				"ackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
				"tal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
		Me.F04_Grid_製品合計.TabIndex = 550
		'
		'PictureBox4
		'
		Me.PictureBox4.Location = New System.Drawing.Point(872, 97)
		Me.PictureBox4.Name = "PictureBox4"
		Me.PictureBox4.Size = New System.Drawing.Size(24, 184)
		Me.PictureBox4.TabIndex = 552
		Me.PictureBox4.TabStop = False
		'
		'F04_Grid_Sehin_N_S_6
		'
		Me.F04_Grid_Sehin_N_S_6.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.F04_Grid_Sehin_N_S_6.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.F04_Grid_Sehin_N_S_6.ColumnInfo = "10,0,0,0,0,80,Columns:"
		Me.F04_Grid_Sehin_N_S_6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F04_Grid_Sehin_N_S_6.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
		Me.F04_Grid_Sehin_N_S_6.Location = New System.Drawing.Point(200, 236)
		Me.F04_Grid_Sehin_N_S_6.Name = "F04_Grid_Sehin_N_S_6"
		Me.F04_Grid_Sehin_N_S_6.Rows.Count = 0
		Me.F04_Grid_Sehin_N_S_6.Rows.Fixed = 0
		Me.F04_Grid_Sehin_N_S_6.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me.F04_Grid_Sehin_N_S_6.Size = New System.Drawing.Size(696, 40)
		Me.F04_Grid_Sehin_N_S_6.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlT" & _
				"ext;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Se" & _
				"arch{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColo" & _
				"r:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Sub" & _
				"total0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{B" & _
				"ackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
				"tal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
		Me.F04_Grid_Sehin_N_S_6.TabIndex = 509
		Me.F04_Grid_Sehin_N_S_6.TabStop = False
		'
		'F03_Picture_13_製造サイト
		'
		Me.F03_Picture_13_製造サイト.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.F03_Picture_13_製造サイト.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F03_Picture_13_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Picture_13_製造サイト.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Picture_13_製造サイト.Location = New System.Drawing.Point(196, 97)
		Me.F03_Picture_13_製造サイト.Name = "F03_Picture_13_製造サイト"
		Me.F03_Picture_13_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Picture_13_製造サイト.Size = New System.Drawing.Size(5, 160)
		Me.F03_Picture_13_製造サイト.TabIndex = 532
		Me.F03_Picture_13_製造サイト.TabStop = False
		'
		'F03_Label_Hyoji_Haibun_S_製造サイト
		'
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.BackColor = System.Drawing.Color.Transparent
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.ForeColor = System.Drawing.Color.Black
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.Location = New System.Drawing.Point(16, 177)
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.Name = "F03_Label_Hyoji_Haibun_S_製造サイト"
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.Size = New System.Drawing.Size(56, 24)
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.TabIndex = 531
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.Text = "配分項目（選択)"
		Me.F03_Label_Hyoji_Haibun_S_製造サイト.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'F03_Label_Hyoji_Haibun_S_1_製造サイト
		'
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.Location = New System.Drawing.Point(8, 137)
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.Name = "F03_Label_Hyoji_Haibun_S_1_製造サイト"
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.Size = New System.Drawing.Size(73, 100)
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.TabIndex = 528
		Me.F03_Label_Hyoji_Haibun_S_1_製造サイト.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'F03_Label_Hyoji_Seihin_N_4_製造サイト
		'
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.ImageAlign = System.Drawing.ContentAlignment.TopRight
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.Location = New System.Drawing.Point(8, 97)
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.Name = "F03_Label_Hyoji_Seihin_N_4_製造サイト"
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.Size = New System.Drawing.Size(193, 21)
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.TabIndex = 530
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.Text = "製品名NO"
		Me.F03_Label_Hyoji_Seihin_N_4_製造サイト.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_サイト消耗Grid
		'
		Me.F03_サイト消耗Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.F03_サイト消耗Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.F03_サイト消耗Grid.ColumnInfo = "10,1,0,0,0,80,Columns:"
		Me.F03_サイト消耗Grid.EditOptions = CType((C1.Win.C1FlexGrid.EditFlags.AutoSearch Or C1.Win.C1FlexGrid.EditFlags.MultiCheck), C1.Win.C1FlexGrid.EditFlags)
		Me.F03_サイト消耗Grid.ExtendLastCol = True
		Me.F03_サイト消耗Grid.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F03_サイト消耗Grid.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
		Me.F03_サイト消耗Grid.Location = New System.Drawing.Point(8, 290)
		Me.F03_サイト消耗Grid.Name = "F03_サイト消耗Grid"
		Me.F03_サイト消耗Grid.Rows.Count = 1
		Me.F03_サイト消耗Grid.ScrollTrack = False
		Me.F03_サイト消耗Grid.Size = New System.Drawing.Size(968, 130)
		Me.F03_サイト消耗Grid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlT" & _
				"ext;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Se" & _
				"arch{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColo" & _
				"r:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Sub" & _
				"total0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{B" & _
				"ackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
				"tal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
		Me.F03_サイト消耗Grid.TabIndex = 510
		Me.F03_サイト消耗Grid.TabStop = False
		'
		'F03_Label_Hyoji_3_製造サイト
		'
		Me.F03_Label_Hyoji_3_製造サイト.BackColor = System.Drawing.Color.Transparent
		Me.F03_Label_Hyoji_3_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_Hyoji_3_製造サイト.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F03_Label_Hyoji_3_製造サイト.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label_Hyoji_3_製造サイト.Location = New System.Drawing.Point(8, 426)
		Me.F03_Label_Hyoji_3_製造サイト.Name = "F03_Label_Hyoji_3_製造サイト"
		Me.F03_Label_Hyoji_3_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_Hyoji_3_製造サイト.Size = New System.Drawing.Size(96, 14)
		Me.F03_Label_Hyoji_3_製造サイト.TabIndex = 551
		Me.F03_Label_Hyoji_3_製造サイト.Text = "３．サイト排出物"
		'
		'F03_サイト排出Grid
		'
		Me.F03_サイト排出Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.F03_サイト排出Grid.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.F03_サイト排出Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.F03_サイト排出Grid.ColumnInfo = "10,1,0,0,0,80,Columns:"
		Me.F03_サイト排出Grid.EditOptions = CType((C1.Win.C1FlexGrid.EditFlags.AutoSearch Or C1.Win.C1FlexGrid.EditFlags.MultiCheck), C1.Win.C1FlexGrid.EditFlags)
		Me.F03_サイト排出Grid.ExtendLastCol = True
		Me.F03_サイト排出Grid.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F03_サイト排出Grid.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
		Me.F03_サイト排出Grid.Location = New System.Drawing.Point(8, 441)
		Me.F03_サイト排出Grid.Name = "F03_サイト排出Grid"
		Me.F03_サイト排出Grid.Rows.Count = 1
		Me.F03_サイト排出Grid.Size = New System.Drawing.Size(968, 130)
		Me.F03_サイト排出Grid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlT" & _
				"ext;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Se" & _
				"arch{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColo" & _
				"r:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Sub" & _
				"total0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{B" & _
				"ackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
				"tal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
		Me.F03_サイト排出Grid.TabIndex = 511
		Me.F03_サイト排出Grid.TabStop = False
		'
		'F04_Grid_製品一覧
		'
		Me.F04_Grid_製品一覧.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.F04_Grid_製品一覧.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.F04_Grid_製品一覧.ColumnInfo = "10,0,0,0,0,80,Columns:"
		Me.F04_Grid_製品一覧.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F04_Grid_製品一覧.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
		Me.F04_Grid_製品一覧.Location = New System.Drawing.Point(200, 97)
		Me.F04_Grid_製品一覧.Name = "F04_Grid_製品一覧"
		Me.F04_Grid_製品一覧.Rows.Count = 6
		Me.F04_Grid_製品一覧.Rows.Fixed = 6
		Me.F04_Grid_製品一覧.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.F04_Grid_製品一覧.Size = New System.Drawing.Size(693, 140)
		Me.F04_Grid_製品一覧.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlT" & _
				"ext;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Se" & _
				"arch{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColo" & _
				"r:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Sub" & _
				"total0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{B" & _
				"ackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
				"tal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
		Me.F04_Grid_製品一覧.TabIndex = 508
		Me.F04_Grid_製品一覧.TabStop = False
		'
		'F03_Button_戻る_製造サイト
		'
		Me.F03_Button_戻る_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_戻る_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_戻る_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_戻る_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_戻る_製造サイト.Location = New System.Drawing.Point(920, 585)
		Me.F03_Button_戻る_製造サイト.Name = "F03_Button_戻る_製造サイト"
		Me.F03_Button_戻る_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_戻る_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_戻る_製造サイト.TabIndex = 524
		Me.F03_Button_戻る_製造サイト.Text = "戻る"
		'
		'F03_Button_Cancel_製造サイト
		'
		Me.F03_Button_Cancel_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_Cancel_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_Cancel_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_Cancel_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_Cancel_製造サイト.Location = New System.Drawing.Point(848, 585)
		Me.F03_Button_Cancel_製造サイト.Name = "F03_Button_Cancel_製造サイト"
		Me.F03_Button_Cancel_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_Cancel_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_Cancel_製造サイト.TabIndex = 523
		Me.F03_Button_Cancel_製造サイト.Text = "キャンセル"
		'
		'F03_Button_UpDate_製造サイト
		'
		Me.F03_Button_UpDate_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_UpDate_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_UpDate_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_UpDate_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_UpDate_製造サイト.Location = New System.Drawing.Point(776, 585)
		Me.F03_Button_UpDate_製造サイト.Name = "F03_Button_UpDate_製造サイト"
		Me.F03_Button_UpDate_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_UpDate_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_UpDate_製造サイト.TabIndex = 522
		Me.F03_Button_UpDate_製造サイト.Text = "更新"
		'
		'F03_Button_LineDel_T_製造サイト
		'
		Me.F03_Button_LineDel_T_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_LineDel_T_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_LineDel_T_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_LineDel_T_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_LineDel_T_製造サイト.Location = New System.Drawing.Point(536, 585)
		Me.F03_Button_LineDel_T_製造サイト.Name = "F03_Button_LineDel_T_製造サイト"
		Me.F03_Button_LineDel_T_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_LineDel_T_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_LineDel_T_製造サイト.TabIndex = 519
		Me.F03_Button_LineDel_T_製造サイト.Text = "列削除"
		'
		'F03_Button_LineIns_T_製造サイト
		'
		Me.F03_Button_LineIns_T_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_LineIns_T_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_LineIns_T_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_LineIns_T_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_LineIns_T_製造サイト.Location = New System.Drawing.Point(464, 585)
		Me.F03_Button_LineIns_T_製造サイト.Name = "F03_Button_LineIns_T_製造サイト"
		Me.F03_Button_LineIns_T_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_LineIns_T_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_LineIns_T_製造サイト.TabIndex = 518
		Me.F03_Button_LineIns_T_製造サイト.Text = "列挿入"
		'
		'F03_Button_LineDel_製造サイト
		'
		Me.F03_Button_LineDel_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_LineDel_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_LineDel_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_LineDel_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_LineDel_製造サイト.Location = New System.Drawing.Point(392, 585)
		Me.F03_Button_LineDel_製造サイト.Name = "F03_Button_LineDel_製造サイト"
		Me.F03_Button_LineDel_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_LineDel_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_LineDel_製造サイト.TabIndex = 517
		Me.F03_Button_LineDel_製造サイト.Text = "行削除"
		'
		'F03_Button_LineIns_製造サイト
		'
		Me.F03_Button_LineIns_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_LineIns_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_LineIns_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_LineIns_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_LineIns_製造サイト.Location = New System.Drawing.Point(320, 585)
		Me.F03_Button_LineIns_製造サイト.Name = "F03_Button_LineIns_製造サイト"
		Me.F03_Button_LineIns_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_LineIns_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_LineIns_製造サイト.TabIndex = 516
		Me.F03_Button_LineIns_製造サイト.Text = "行挿入"
		'
		'F03_Button_LineChk_T_製造サイト
		'
		Me.F03_Button_LineChk_T_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_LineChk_T_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_LineChk_T_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_LineChk_T_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_LineChk_T_製造サイト.Location = New System.Drawing.Point(248, 585)
		Me.F03_Button_LineChk_T_製造サイト.Name = "F03_Button_LineChk_T_製造サイト"
		Me.F03_Button_LineChk_T_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_LineChk_T_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_LineChk_T_製造サイト.TabIndex = 515
		Me.F03_Button_LineChk_T_製造サイト.Text = "全列選択"
		'
		'F03_Button_LineChk_製造サイト
		'
		Me.F03_Button_LineChk_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_LineChk_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_LineChk_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_LineChk_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_LineChk_製造サイト.Location = New System.Drawing.Point(176, 585)
		Me.F03_Button_LineChk_製造サイト.Name = "F03_Button_LineChk_製造サイト"
		Me.F03_Button_LineChk_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_LineChk_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_LineChk_製造サイト.TabIndex = 514
		Me.F03_Button_LineChk_製造サイト.Text = "全行選択"
		'
		'F03_Button_GuideIns_製造サイト
		'
		Me.F03_Button_GuideIns_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_GuideIns_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_GuideIns_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_GuideIns_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_GuideIns_製造サイト.Location = New System.Drawing.Point(608, 585)
		Me.F03_Button_GuideIns_製造サイト.Name = "F03_Button_GuideIns_製造サイト"
		Me.F03_Button_GuideIns_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_GuideIns_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_GuideIns_製造サイト.TabIndex = 520
		Me.F03_Button_GuideIns_製造サイト.Text = "解説入力"
		'
		'F03_Button_SheetDel_製造サイト
		'
		Me.F03_Button_SheetDel_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_SheetDel_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_SheetDel_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_SheetDel_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_SheetDel_製造サイト.Location = New System.Drawing.Point(80, 585)
		Me.F03_Button_SheetDel_製造サイト.Name = "F03_Button_SheetDel_製造サイト"
		Me.F03_Button_SheetDel_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_SheetDel_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_SheetDel_製造サイト.TabIndex = 513
		Me.F03_Button_SheetDel_製造サイト.Text = "シート削除"
		'
		'F03_Button_SheetAdd_製造サイト
		'
		Me.F03_Button_SheetAdd_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_SheetAdd_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_SheetAdd_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_SheetAdd_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_SheetAdd_製造サイト.Location = New System.Drawing.Point(8, 585)
		Me.F03_Button_SheetAdd_製造サイト.Name = "F03_Button_SheetAdd_製造サイト"
		Me.F03_Button_SheetAdd_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_SheetAdd_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_SheetAdd_製造サイト.TabIndex = 512
		Me.F03_Button_SheetAdd_製造サイト.Text = "シート追加"
		'
		'F03_Button_CADGet_製造サイト
		'
		Me.F03_Button_CADGet_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_CADGet_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_CADGet_製造サイト.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_CADGet_製造サイト.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_CADGet_製造サイト.Location = New System.Drawing.Point(680, 585)
		Me.F03_Button_CADGet_製造サイト.Name = "F03_Button_CADGet_製造サイト"
		Me.F03_Button_CADGet_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_CADGet_製造サイト.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_CADGet_製造サイト.TabIndex = 521
		Me.F03_Button_CADGet_製造サイト.Text = "CSVデータ取込"
		'
		'F03_Label239_製造サイト
		'
		Me.F03_Label239_製造サイト.BackColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label239_製造サイト.Location = New System.Drawing.Point(8, 577)
		Me.F03_Label239_製造サイト.Name = "F03_Label239_製造サイト"
		Me.F03_Label239_製造サイト.Size = New System.Drawing.Size(982, 1)
		Me.F03_Label239_製造サイト.TabIndex = 548
		'
		'F03_Combo_部組名称
		'
		Me.F03_Combo_部組名称.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.F03_Combo_部組名称.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Combo_部組名称.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.F03_Combo_部組名称.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Combo_部組名称.Location = New System.Drawing.Point(96, 9)
		Me.F03_Combo_部組名称.Name = "F03_Combo_部組名称"
		Me.F03_Combo_部組名称.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Combo_部組名称.Size = New System.Drawing.Size(168, 20)
		Me.F03_Combo_部組名称.TabIndex = 498
		'
		'F03_Label1_部組
		'
		Me.F03_Label1_部組.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_部組.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_部組.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_部組.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_部組.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_部組.Location = New System.Drawing.Point(8, 9)
		Me.F03_Label1_部組.Name = "F03_Label1_部組"
		Me.F03_Label1_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_部組.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_部組.TabIndex = 547
		Me.F03_Label1_部組.Text = "部組"
		Me.F03_Label1_部組.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Combo_影響種別
		'
		Me.F03_Combo_影響種別.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.F03_Combo_影響種別.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Combo_影響種別.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.F03_Combo_影響種別.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F03_Combo_影響種別.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Combo_影響種別.ItemHeight = 12
		Me.F03_Combo_影響種別.Location = New System.Drawing.Point(855, 9)
		Me.F03_Combo_影響種別.Name = "F03_Combo_影響種別"
		Me.F03_Combo_影響種別.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Combo_影響種別.Size = New System.Drawing.Size(128, 20)
		Me.F03_Combo_影響種別.TabIndex = 501
		'
		'F03_Label1_影響種別
		'
		Me.F03_Label1_影響種別.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_影響種別.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_影響種別.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_影響種別.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_影響種別.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_影響種別.Location = New System.Drawing.Point(767, 9)
		Me.F03_Label1_影響種別.Name = "F03_Label1_影響種別"
		Me.F03_Label1_影響種別.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_影響種別.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_影響種別.TabIndex = 546
		Me.F03_Label1_影響種別.Text = "影響種別"
		Me.F03_Label1_影響種別.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Text_報告場所
		'
		Me.F03_Text_報告場所.AcceptsReturn = True
		Me.F03_Text_報告場所.AutoSize = False
		Me.F03_Text_報告場所.BackColor = System.Drawing.Color.White
		Me.F03_Text_報告場所.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.F03_Text_報告場所.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Text_報告場所.Location = New System.Drawing.Point(855, 33)
		Me.F03_Text_報告場所.MaxLength = 30
		Me.F03_Text_報告場所.Name = "F03_Text_報告場所"
		Me.F03_Text_報告場所.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Text_報告場所.Size = New System.Drawing.Size(128, 22)
		Me.F03_Text_報告場所.TabIndex = 504
		Me.F03_Text_報告場所.Text = ""
		'
		'F03_Text_調査年度
		'
		Me.F03_Text_調査年度.AcceptsReturn = True
		Me.F03_Text_調査年度.AutoSize = False
		Me.F03_Text_調査年度.BackColor = System.Drawing.Color.White
		Me.F03_Text_調査年度.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.F03_Text_調査年度.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Text_調査年度.Location = New System.Drawing.Point(360, 57)
		Me.F03_Text_調査年度.MaxLength = 30
		Me.F03_Text_調査年度.Name = "F03_Text_調査年度"
		Me.F03_Text_調査年度.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Text_調査年度.Size = New System.Drawing.Size(152, 23)
		Me.F03_Text_調査年度.TabIndex = 505
		Me.F03_Text_調査年度.Text = ""
		'
		'F03_Combo_計上ステージ
		'
		Me.F03_Combo_計上ステージ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.F03_Combo_計上ステージ.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Combo_計上ステージ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.F03_Combo_計上ステージ.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Combo_計上ステージ.ItemHeight = 12
		Me.F03_Combo_計上ステージ.Location = New System.Drawing.Point(608, 9)
		Me.F03_Combo_計上ステージ.Name = "F03_Combo_計上ステージ"
		Me.F03_Combo_計上ステージ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Combo_計上ステージ.Size = New System.Drawing.Size(152, 20)
		Me.F03_Combo_計上ステージ.TabIndex = 500
		'
		'F03_Text_実施者
		'
		Me.F03_Text_実施者.AcceptsReturn = True
		Me.F03_Text_実施者.AutoSize = False
		Me.F03_Text_実施者.BackColor = System.Drawing.Color.White
		Me.F03_Text_実施者.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.F03_Text_実施者.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Text_実施者.Location = New System.Drawing.Point(360, 33)
		Me.F03_Text_実施者.MaxLength = 30
		Me.F03_Text_実施者.Name = "F03_Text_実施者"
		Me.F03_Text_実施者.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Text_実施者.Size = New System.Drawing.Size(152, 23)
		Me.F03_Text_実施者.TabIndex = 502
		Me.F03_Text_実施者.Text = ""
		'
		'F03_Label_製品型式
		'
		Me.F03_Label_製品型式.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.F03_Label_製品型式.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label_製品型式.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_製品型式.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Label_製品型式.Location = New System.Drawing.Point(96, 57)
		Me.F03_Label_製品型式.Name = "F03_Label_製品型式"
		Me.F03_Label_製品型式.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_製品型式.Size = New System.Drawing.Size(168, 23)
		Me.F03_Label_製品型式.TabIndex = 545
		'
		'F03_Label_製品分類
		'
		Me.F03_Label_製品分類.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.F03_Label_製品分類.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label_製品分類.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_製品分類.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Label_製品分類.Location = New System.Drawing.Point(96, 33)
		Me.F03_Label_製品分類.Name = "F03_Label_製品分類"
		Me.F03_Label_製品分類.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_製品分類.Size = New System.Drawing.Size(168, 23)
		Me.F03_Label_製品分類.TabIndex = 544
		'
		'F03_Combo_シート名称
		'
		Me.F03_Combo_シート名称.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.F03_Combo_シート名称.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Combo_シート名称.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.F03_Combo_シート名称.DropDownWidth = 230
		Me.F03_Combo_シート名称.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Combo_シート名称.ItemHeight = 12
		Me.F03_Combo_シート名称.Location = New System.Drawing.Point(360, 9)
		Me.F03_Combo_シート名称.Name = "F03_Combo_シート名称"
		Me.F03_Combo_シート名称.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Combo_シート名称.Size = New System.Drawing.Size(152, 20)
		Me.F03_Combo_シート名称.TabIndex = 499
		'
		'F03_Button_計上ステージ
		'
		Me.F03_Button_計上ステージ.BackColor = System.Drawing.Color.RoyalBlue
		Me.F03_Button_計上ステージ.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_計上ステージ.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Button_計上ステージ.ForeColor = System.Drawing.Color.White
		Me.F03_Button_計上ステージ.Location = New System.Drawing.Point(520, 9)
		Me.F03_Button_計上ステージ.Name = "F03_Button_計上ステージ"
		Me.F03_Button_計上ステージ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_計上ステージ.Size = New System.Drawing.Size(85, 23)
		Me.F03_Button_計上ステージ.TabIndex = 543
		Me.F03_Button_計上ステージ.Text = "計上ｽﾃｰｼﾞ"
		'
		'F03_Label1_シート名称
		'
		Me.F03_Label1_シート名称.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_シート名称.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_シート名称.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_シート名称.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_シート名称.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_シート名称.Location = New System.Drawing.Point(272, 9)
		Me.F03_Label1_シート名称.Name = "F03_Label1_シート名称"
		Me.F03_Label1_シート名称.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_シート名称.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_シート名称.TabIndex = 542
		Me.F03_Label1_シート名称.Text = "シート名称"
		Me.F03_Label1_シート名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label1_報告場所名
		'
		Me.F03_Label1_報告場所名.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_報告場所名.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_報告場所名.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_報告場所名.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_報告場所名.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_報告場所名.Location = New System.Drawing.Point(767, 33)
		Me.F03_Label1_報告場所名.Name = "F03_Label1_報告場所名"
		Me.F03_Label1_報告場所名.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_報告場所名.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_報告場所名.TabIndex = 541
		Me.F03_Label1_報告場所名.Text = "報告場所名"
		Me.F03_Label1_報告場所名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label1_終了月
		'
		Me.F03_Label1_終了月.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_終了月.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_終了月.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_終了月.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_終了月.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_終了月.Location = New System.Drawing.Point(767, 57)
		Me.F03_Label1_終了月.Name = "F03_Label1_終了月"
		Me.F03_Label1_終了月.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_終了月.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_終了月.TabIndex = 540
		Me.F03_Label1_終了月.Text = "終了月"
		Me.F03_Label1_終了月.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label1_記入完了日
		'
		Me.F03_Label1_記入完了日.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_記入完了日.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_記入完了日.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_記入完了日.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_記入完了日.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_記入完了日.Location = New System.Drawing.Point(520, 33)
		Me.F03_Label1_記入完了日.Name = "F03_Label1_記入完了日"
		Me.F03_Label1_記入完了日.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_記入完了日.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_記入完了日.TabIndex = 539
		Me.F03_Label1_記入完了日.Text = "記入完了日"
		Me.F03_Label1_記入完了日.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label1_開始月
		'
		Me.F03_Label1_開始月.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_開始月.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_開始月.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_開始月.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_開始月.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_開始月.Location = New System.Drawing.Point(520, 57)
		Me.F03_Label1_開始月.Name = "F03_Label1_開始月"
		Me.F03_Label1_開始月.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_開始月.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_開始月.TabIndex = 538
		Me.F03_Label1_開始月.Text = "開始月"
		Me.F03_Label1_開始月.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label1_実施者名
		'
		Me.F03_Label1_実施者名.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_実施者名.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_実施者名.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_実施者名.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_実施者名.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_実施者名.Location = New System.Drawing.Point(272, 33)
		Me.F03_Label1_実施者名.Name = "F03_Label1_実施者名"
		Me.F03_Label1_実施者名.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_実施者名.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_実施者名.TabIndex = 537
		Me.F03_Label1_実施者名.Text = "実施者名"
		Me.F03_Label1_実施者名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label1_調査年度
		'
		Me.F03_Label1_調査年度.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_調査年度.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_調査年度.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_調査年度.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_調査年度.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_調査年度.Location = New System.Drawing.Point(272, 57)
		Me.F03_Label1_調査年度.Name = "F03_Label1_調査年度"
		Me.F03_Label1_調査年度.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_調査年度.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_調査年度.TabIndex = 536
		Me.F03_Label1_調査年度.Text = "調査年度"
		Me.F03_Label1_調査年度.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label1_製品形式
		'
		Me.F03_Label1_製品形式.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_製品形式.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_製品形式.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_製品形式.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_製品形式.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_製品形式.Location = New System.Drawing.Point(8, 57)
		Me.F03_Label1_製品形式.Name = "F03_Label1_製品形式"
		Me.F03_Label1_製品形式.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_製品形式.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_製品形式.TabIndex = 535
		Me.F03_Label1_製品形式.Text = "製品形式"
		Me.F03_Label1_製品形式.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label1_製品分類名
		'
		Me.F03_Label1_製品分類名.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_製品分類名.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_製品分類名.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_製品分類名.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_製品分類名.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_製品分類名.Location = New System.Drawing.Point(8, 33)
		Me.F03_Label1_製品分類名.Name = "F03_Label1_製品分類名"
		Me.F03_Label1_製品分類名.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_製品分類名.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_製品分類名.TabIndex = 534
		Me.F03_Label1_製品分類名.Text = "製品分類名"
		Me.F03_Label1_製品分類名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label_Hyoji_2_製造サイト
		'
		Me.F03_Label_Hyoji_2_製造サイト.BackColor = System.Drawing.Color.Transparent
		Me.F03_Label_Hyoji_2_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_Hyoji_2_製造サイト.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label_Hyoji_2_製造サイト.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label_Hyoji_2_製造サイト.Location = New System.Drawing.Point(8, 274)
		Me.F03_Label_Hyoji_2_製造サイト.Name = "F03_Label_Hyoji_2_製造サイト"
		Me.F03_Label_Hyoji_2_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_Hyoji_2_製造サイト.Size = New System.Drawing.Size(88, 16)
		Me.F03_Label_Hyoji_2_製造サイト.TabIndex = 526
		Me.F03_Label_Hyoji_2_製造サイト.Text = "２．サイト消耗品"
		'
		'F03_Label_Hyoji_1_製造サイト
		'
		Me.F03_Label_Hyoji_1_製造サイト.BackColor = System.Drawing.Color.Transparent
		Me.F03_Label_Hyoji_1_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_Hyoji_1_製造サイト.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label_Hyoji_1_製造サイト.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label_Hyoji_1_製造サイト.Location = New System.Drawing.Point(8, 81)
		Me.F03_Label_Hyoji_1_製造サイト.Name = "F03_Label_Hyoji_1_製造サイト"
		Me.F03_Label_Hyoji_1_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_Hyoji_1_製造サイト.Size = New System.Drawing.Size(181, 16)
		Me.F03_Label_Hyoji_1_製造サイト.TabIndex = 525
		Me.F03_Label_Hyoji_1_製造サイト.Text = "１．同一サイトで生産される製品"
		'
		'F04_Grid_配分一覧
		'
		Me.F04_Grid_配分一覧.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.F04_Grid_配分一覧.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.F04_Grid_配分一覧.ColumnInfo = "2,1,0,0,0,80,Columns:0{Width:29;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:96;}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.F04_Grid_配分一覧.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F04_Grid_配分一覧.Location = New System.Drawing.Point(80, 137)
		Me.F04_Grid_配分一覧.Name = "F04_Grid_配分一覧"
		Me.F04_Grid_配分一覧.Rows.Count = 1
		Me.F04_Grid_配分一覧.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.F04_Grid_配分一覧.Size = New System.Drawing.Size(144, 100)
		Me.F04_Grid_配分一覧.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlT" & _
				"ext;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Se" & _
				"arch{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColo" & _
				"r:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Sub" & _
				"total0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{B" & _
				"ackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
				"tal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
		Me.F04_Grid_配分一覧.TabIndex = 549
		'
		'F03_Label_Hyoji_Seihin_N_製造サイト
		'
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.Location = New System.Drawing.Point(8, 117)
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.Name = "F03_Label_Hyoji_Seihin_N_製造サイト"
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.Size = New System.Drawing.Size(200, 21)
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.TabIndex = 529
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.Text = "製品名"
		Me.F03_Label_Hyoji_Seihin_N_製造サイト.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label_Hyoji_Haibun_K_製造サイト
		'
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.Location = New System.Drawing.Point(8, 236)
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.Name = "F03_Label_Hyoji_Haibun_K_製造サイト"
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.Size = New System.Drawing.Size(200, 21)
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.TabIndex = 527
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.Text = "配分根拠"
		Me.F03_Label_Hyoji_Haibun_K_製造サイト.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Text_記入完了日
		'
		Me.F03_Text_記入完了日.AutoSize = False
		Me.F03_Text_記入完了日.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.F03_Text_記入完了日.Location = New System.Drawing.Point(608, 33)
		Me.F03_Text_記入完了日.Mask = "####/##/##"
		Me.F03_Text_記入完了日.Name = "F03_Text_記入完了日"
		Me.F03_Text_記入完了日.Size = New System.Drawing.Size(152, 22)
		Me.F03_Text_記入完了日.TabIndex = 503
		Me.F03_Text_記入完了日.Text = "____/__/__"
		'
		'F03_Text_開始月
		'
		Me.F03_Text_開始月.AutoSize = False
		Me.F03_Text_開始月.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.F03_Text_開始月.Location = New System.Drawing.Point(608, 57)
		Me.F03_Text_開始月.Mask = "####/##"
		Me.F03_Text_開始月.Name = "F03_Text_開始月"
		Me.F03_Text_開始月.Size = New System.Drawing.Size(152, 22)
		Me.F03_Text_開始月.TabIndex = 506
		Me.F03_Text_開始月.Text = "____/__"
		'
		'F03_Text_終了月
		'
		Me.F03_Text_終了月.AutoSize = False
		Me.F03_Text_終了月.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.F03_Text_終了月.Location = New System.Drawing.Point(855, 57)
		Me.F03_Text_終了月.Mask = "####/##"
		Me.F03_Text_終了月.Name = "F03_Text_終了月"
		Me.F03_Text_終了月.Size = New System.Drawing.Size(128, 22)
		Me.F03_Text_終了月.TabIndex = 507
		Me.F03_Text_終了月.Text = "____/__"
		'
		'F03_製造サイト用
		'
		Me.Controls.Add(Me.PictureBox5)
		Me.Controls.Add(Me.F03_PictureBox1_製造サイト)
		Me.Controls.Add(Me.F04_Grid_製品合計)
		Me.Controls.Add(Me.PictureBox4)
		Me.Controls.Add(Me.F04_Grid_Sehin_N_S_6)
		Me.Controls.Add(Me.F03_Picture_13_製造サイト)
		Me.Controls.Add(Me.F03_Label_Hyoji_Haibun_S_製造サイト)
		Me.Controls.Add(Me.F03_Label_Hyoji_Haibun_S_1_製造サイト)
		Me.Controls.Add(Me.F03_Label_Hyoji_Seihin_N_4_製造サイト)
		Me.Controls.Add(Me.F03_サイト消耗Grid)
		Me.Controls.Add(Me.F03_Label_Hyoji_3_製造サイト)
		Me.Controls.Add(Me.F03_サイト排出Grid)
		Me.Controls.Add(Me.F04_Grid_製品一覧)
		Me.Controls.Add(Me.F03_Button_戻る_製造サイト)
		Me.Controls.Add(Me.F03_Button_Cancel_製造サイト)
		Me.Controls.Add(Me.F03_Button_UpDate_製造サイト)
		Me.Controls.Add(Me.F03_Button_LineDel_T_製造サイト)
		Me.Controls.Add(Me.F03_Button_LineIns_T_製造サイト)
		Me.Controls.Add(Me.F03_Button_LineDel_製造サイト)
		Me.Controls.Add(Me.F03_Button_LineIns_製造サイト)
		Me.Controls.Add(Me.F03_Button_LineChk_T_製造サイト)
		Me.Controls.Add(Me.F03_Button_LineChk_製造サイト)
		Me.Controls.Add(Me.F03_Button_GuideIns_製造サイト)
		Me.Controls.Add(Me.F03_Button_SheetDel_製造サイト)
		Me.Controls.Add(Me.F03_Button_SheetAdd_製造サイト)
		Me.Controls.Add(Me.F03_Button_CADGet_製造サイト)
		Me.Controls.Add(Me.F03_Label239_製造サイト)
		Me.Controls.Add(Me.F03_Combo_部組名称)
		Me.Controls.Add(Me.F03_Label1_部組)
		Me.Controls.Add(Me.F03_Combo_影響種別)
		Me.Controls.Add(Me.F03_Label1_影響種別)
		Me.Controls.Add(Me.F03_Text_報告場所)
		Me.Controls.Add(Me.F03_Text_調査年度)
		Me.Controls.Add(Me.F03_Combo_計上ステージ)
		Me.Controls.Add(Me.F03_Text_実施者)
		Me.Controls.Add(Me.F03_Label_製品型式)
		Me.Controls.Add(Me.F03_Label_製品分類)
		Me.Controls.Add(Me.F03_Combo_シート名称)
		Me.Controls.Add(Me.F03_Button_計上ステージ)
		Me.Controls.Add(Me.F03_Label1_シート名称)
		Me.Controls.Add(Me.F03_Label1_報告場所名)
		Me.Controls.Add(Me.F03_Label1_終了月)
		Me.Controls.Add(Me.F03_Label1_記入完了日)
		Me.Controls.Add(Me.F03_Label1_開始月)
		Me.Controls.Add(Me.F03_Label1_実施者名)
		Me.Controls.Add(Me.F03_Label1_調査年度)
		Me.Controls.Add(Me.F03_Label1_製品形式)
		Me.Controls.Add(Me.F03_Label1_製品分類名)
		Me.Controls.Add(Me.F03_Label_Hyoji_2_製造サイト)
		Me.Controls.Add(Me.F03_Label_Hyoji_1_製造サイト)
		Me.Controls.Add(Me.F04_Grid_配分一覧)
		Me.Controls.Add(Me.F03_Label_Hyoji_Seihin_N_製造サイト)
		Me.Controls.Add(Me.F03_Label_Hyoji_Haibun_K_製造サイト)
		Me.Controls.Add(Me.F03_Text_記入完了日)
		Me.Controls.Add(Me.F03_Text_開始月)
		Me.Controls.Add(Me.F03_Text_終了月)
		Me.Name = "F03_製造サイト用"
		Me.Size = New System.Drawing.Size(1000, 642)
		CType(Me.F04_Grid_製品合計, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.F04_Grid_Sehin_N_S_6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.F03_サイト消耗Grid, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.F03_サイト排出Grid, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.F04_Grid_製品一覧, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.F04_Grid_配分一覧, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
