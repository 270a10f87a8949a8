Option Explicit On 
Partial Class F03_ステージ用_リサイクル
	Inherits System.Windows.Forms.UserControl

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.F08_Grid_list = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.F03_Button_戻る_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_Cancel_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_UpDate_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_GuideIns_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button57_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button58_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_LineDel_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_LineIns_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_LineChk_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_SheetSum_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_SheetDel_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_SheetAdd_リサイクル = New System.Windows.Forms.Button
		Me.F03_Button_CADGet_リサイクル = New System.Windows.Forms.Button
		Me.F03_Label238_リサイクル = New System.Windows.Forms.Label
		Me.F03_Combo_部組名称 = New System.Windows.Forms.ComboBox
		Me.F03_Label1_部組 = New System.Windows.Forms.Label
		Me.F03_Combo_影響種別 = New System.Windows.Forms.ComboBox
		Me.F03_Label52_リサイクル = New System.Windows.Forms.Label
		Me.F03_Combo_計上ステージ = New System.Windows.Forms.ComboBox
		Me.F03_Combo_シート名称 = New System.Windows.Forms.ComboBox
		Me.F03_Button_計上ステージ = New System.Windows.Forms.Button
		Me.F03_Label1_シート名称 = New System.Windows.Forms.Label
		Me.F03_Label221_リサイクル = New System.Windows.Forms.Label
		Me.F03_Label222_リサイクル = New System.Windows.Forms.Label
		Me.F03_Label223_リサイクル = New System.Windows.Forms.Label
		Me.F03_Label224_リサイクル = New System.Windows.Forms.Label
		Me.F03_Text_報告場所 = New System.Windows.Forms.TextBox
		Me.F03_Text_調査年度 = New System.Windows.Forms.TextBox
		Me.F03_Text_実施者 = New System.Windows.Forms.TextBox
		Me.F03_Label_製品型式 = New System.Windows.Forms.Label
		Me.F03_Label_製品分類 = New System.Windows.Forms.Label
		Me.F03_Label53_リサイクル = New System.Windows.Forms.Label
		Me.F03_Label54_リサイクル = New System.Windows.Forms.Label
		Me.F03_Label1_記入完了日 = New System.Windows.Forms.Label
		Me.F03_Label1_開始月 = New System.Windows.Forms.Label
		Me.F03_Label1_実施者名 = New System.Windows.Forms.Label
		Me.F03_Label1_調査年度 = New System.Windows.Forms.Label
		Me.F03_Label1_製品型式 = New System.Windows.Forms.Label
		Me.F03_Label1_製品分類名 = New System.Windows.Forms.Label
		Me.F03_Text_記入完了日 = New Dorriria.EcMaskText(Me.components)
		Me.F03_Text_開始月 = New Dorriria.EcMaskText(Me.components)
		Me.F03_Text_終了月 = New Dorriria.EcMaskText(Me.components)
		Me.F03_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.F03_HelpProvider = New System.Windows.Forms.HelpProvider
		CType(Me.F08_Grid_list, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'F08_Grid_list
		'
		Me.F08_Grid_list.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.F08_Grid_list.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.F08_Grid_list.ColumnInfo = "7,1,0,0,0,80,Columns:0{Width:26;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:62;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:56;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:72;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:134;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Width:76;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Width:450;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
		Me.F08_Grid_list.ExtendLastCol = True
		Me.F08_Grid_list.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F08_Grid_list.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
		Me.F08_Grid_list.Location = New System.Drawing.Point(80, 89)
		Me.F08_Grid_list.Name = "F08_Grid_list"
		Me.F08_Grid_list.Rows.Count = 2
		Me.F08_Grid_list.Rows.Fixed = 2
		Me.F08_Grid_list.Size = New System.Drawing.Size(896, 480)
		Me.F08_Grid_list.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColo" & _
		"r:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search" & _
		"{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;B" & _
		"order:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:Co" & _
		"ntrolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackCol" & _
		"or:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{B" & _
		"ackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
		Me.F08_Grid_list.TabIndex = 432
		Me.F08_Grid_list.TabStop = False
		'
		'F03_Button_戻る_リサイクル
		'
		Me.F03_Button_戻る_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_戻る_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_戻る_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_戻る_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_戻る_リサイクル.Location = New System.Drawing.Point(920, 585)
		Me.F03_Button_戻る_リサイクル.Name = "F03_Button_戻る_リサイクル"
		Me.F03_Button_戻る_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_戻る_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_戻る_リサイクル.TabIndex = 442
		Me.F03_Button_戻る_リサイクル.Text = "戻る"
		'
		'F03_Button_Cancel_リサイクル
		'
		Me.F03_Button_Cancel_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_Cancel_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_Cancel_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_Cancel_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_Cancel_リサイクル.Location = New System.Drawing.Point(848, 585)
		Me.F03_Button_Cancel_リサイクル.Name = "F03_Button_Cancel_リサイクル"
		Me.F03_Button_Cancel_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_Cancel_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_Cancel_リサイクル.TabIndex = 441
		Me.F03_Button_Cancel_リサイクル.Text = "キャンセル"
		'
		'F03_Button_UpDate_リサイクル
		'
		Me.F03_Button_UpDate_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_UpDate_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_UpDate_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_UpDate_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_UpDate_リサイクル.Location = New System.Drawing.Point(776, 585)
		Me.F03_Button_UpDate_リサイクル.Name = "F03_Button_UpDate_リサイクル"
		Me.F03_Button_UpDate_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_UpDate_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_UpDate_リサイクル.TabIndex = 440
		Me.F03_Button_UpDate_リサイクル.Text = "更新"
		'
		'F03_Button_GuideIns_リサイクル
		'
		Me.F03_Button_GuideIns_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_GuideIns_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_GuideIns_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_GuideIns_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_GuideIns_リサイクル.Location = New System.Drawing.Point(608, 585)
		Me.F03_Button_GuideIns_リサイクル.Name = "F03_Button_GuideIns_リサイクル"
		Me.F03_Button_GuideIns_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_GuideIns_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_GuideIns_リサイクル.TabIndex = 438
		Me.F03_Button_GuideIns_リサイクル.Text = "解説入力"
		'
		'F03_Button57_リサイクル
		'
		Me.F03_Button57_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button57_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button57_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button57_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button57_リサイクル.Location = New System.Drawing.Point(536, 585)
		Me.F03_Button57_リサイクル.Name = "F03_Button57_リサイクル"
		Me.F03_Button57_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button57_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button57_リサイクル.TabIndex = 464
		Me.F03_Button57_リサイクル.TabStop = False
		'
		'F03_Button58_リサイクル
		'
		Me.F03_Button58_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button58_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button58_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button58_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button58_リサイクル.Location = New System.Drawing.Point(464, 585)
		Me.F03_Button58_リサイクル.Name = "F03_Button58_リサイクル"
		Me.F03_Button58_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button58_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button58_リサイクル.TabIndex = 463
		Me.F03_Button58_リサイクル.TabStop = False
		'
		'F03_Button_LineDel_リサイクル
		'
		Me.F03_Button_LineDel_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_LineDel_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_LineDel_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_LineDel_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_LineDel_リサイクル.Location = New System.Drawing.Point(392, 585)
		Me.F03_Button_LineDel_リサイクル.Name = "F03_Button_LineDel_リサイクル"
		Me.F03_Button_LineDel_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_LineDel_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_LineDel_リサイクル.TabIndex = 437
		Me.F03_Button_LineDel_リサイクル.Text = "行削除"
		'
		'F03_Button_LineIns_リサイクル
		'
		Me.F03_Button_LineIns_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_LineIns_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_LineIns_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_LineIns_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_LineIns_リサイクル.Location = New System.Drawing.Point(320, 585)
		Me.F03_Button_LineIns_リサイクル.Name = "F03_Button_LineIns_リサイクル"
		Me.F03_Button_LineIns_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_LineIns_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_LineIns_リサイクル.TabIndex = 436
		Me.F03_Button_LineIns_リサイクル.Text = "行挿入"
		'
		'F03_Button_LineChk_リサイクル
		'
		Me.F03_Button_LineChk_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_LineChk_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_LineChk_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_LineChk_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_LineChk_リサイクル.Location = New System.Drawing.Point(248, 585)
		Me.F03_Button_LineChk_リサイクル.Name = "F03_Button_LineChk_リサイクル"
		Me.F03_Button_LineChk_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_LineChk_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_LineChk_リサイクル.TabIndex = 435
		Me.F03_Button_LineChk_リサイクル.Text = "全行選択"
		'
		'F03_Button_SheetSum_リサイクル
		'
		Me.F03_Button_SheetSum_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_SheetSum_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_SheetSum_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_SheetSum_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_SheetSum_リサイクル.Location = New System.Drawing.Point(152, 585)
		Me.F03_Button_SheetSum_リサイクル.Name = "F03_Button_SheetSum_リサイクル"
		Me.F03_Button_SheetSum_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_SheetSum_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_SheetSum_リサイクル.TabIndex = 461
		Me.F03_Button_SheetSum_リサイクル.TabStop = False
		'
		'F03_Button_SheetDel_リサイクル
		'
		Me.F03_Button_SheetDel_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_SheetDel_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_SheetDel_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_SheetDel_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_SheetDel_リサイクル.Location = New System.Drawing.Point(80, 585)
		Me.F03_Button_SheetDel_リサイクル.Name = "F03_Button_SheetDel_リサイクル"
		Me.F03_Button_SheetDel_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_SheetDel_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_SheetDel_リサイクル.TabIndex = 434
		Me.F03_Button_SheetDel_リサイクル.Text = "シート削除"
		'
		'F03_Button_SheetAdd_リサイクル
		'
		Me.F03_Button_SheetAdd_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_SheetAdd_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_SheetAdd_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_SheetAdd_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_SheetAdd_リサイクル.Location = New System.Drawing.Point(8, 585)
		Me.F03_Button_SheetAdd_リサイクル.Name = "F03_Button_SheetAdd_リサイクル"
		Me.F03_Button_SheetAdd_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_SheetAdd_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_SheetAdd_リサイクル.TabIndex = 433
		Me.F03_Button_SheetAdd_リサイクル.Text = "シート追加"
		'
		'F03_Button_CADGet_リサイクル
		'
		Me.F03_Button_CADGet_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Button_CADGet_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Button_CADGet_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
		Me.F03_Button_CADGet_リサイクル.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F03_Button_CADGet_リサイクル.Location = New System.Drawing.Point(680, 585)
		Me.F03_Button_CADGet_リサイクル.Name = "F03_Button_CADGet_リサイクル"
		Me.F03_Button_CADGet_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Button_CADGet_リサイクル.Size = New System.Drawing.Size(72, 49)
		Me.F03_Button_CADGet_リサイクル.TabIndex = 439
		Me.F03_Button_CADGet_リサイクル.Text = "CSVデータ取込"
		'
		'F03_Label238_リサイクル
		'
		Me.F03_Label238_リサイクル.BackColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label238_リサイクル.Location = New System.Drawing.Point(8, 577)
		Me.F03_Label238_リサイクル.Name = "F03_Label238_リサイクル"
		Me.F03_Label238_リサイクル.Size = New System.Drawing.Size(982, 1)
		Me.F03_Label238_リサイクル.TabIndex = 462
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
		Me.F03_Combo_部組名称.TabIndex = 422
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
		Me.F03_Label1_部組.TabIndex = 460
		Me.F03_Label1_部組.Text = "部組"
		Me.F03_Label1_部組.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Combo_影響種別
		'
		Me.F03_Combo_影響種別.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.F03_Combo_影響種別.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Combo_影響種別.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.F03_Combo_影響種別.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Combo_影響種別.Location = New System.Drawing.Point(855, 9)
		Me.F03_Combo_影響種別.Name = "F03_Combo_影響種別"
		Me.F03_Combo_影響種別.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Combo_影響種別.Size = New System.Drawing.Size(128, 20)
		Me.F03_Combo_影響種別.TabIndex = 425
		'
		'F03_Label52_リサイクル
		'
		Me.F03_Label52_リサイクル.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label52_リサイクル.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label52_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label52_リサイクル.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label52_リサイクル.ForeColor = System.Drawing.Color.White
		Me.F03_Label52_リサイクル.Location = New System.Drawing.Point(767, 9)
		Me.F03_Label52_リサイクル.Name = "F03_Label52_リサイクル"
		Me.F03_Label52_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label52_リサイクル.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label52_リサイクル.TabIndex = 459
		Me.F03_Label52_リサイクル.Text = "影響種別"
		Me.F03_Label52_リサイクル.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Combo_計上ステージ
		'
		Me.F03_Combo_計上ステージ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.F03_Combo_計上ステージ.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Combo_計上ステージ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.F03_Combo_計上ステージ.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Combo_計上ステージ.Location = New System.Drawing.Point(608, 9)
		Me.F03_Combo_計上ステージ.Name = "F03_Combo_計上ステージ"
		Me.F03_Combo_計上ステージ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Combo_計上ステージ.Size = New System.Drawing.Size(152, 20)
		Me.F03_Combo_計上ステージ.TabIndex = 424
		'
		'F03_Combo_シート名称
		'
		Me.F03_Combo_シート名称.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.F03_Combo_シート名称.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Combo_シート名称.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.F03_Combo_シート名称.DropDownWidth = 230
		Me.F03_Combo_シート名称.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Combo_シート名称.Location = New System.Drawing.Point(360, 9)
		Me.F03_Combo_シート名称.Name = "F03_Combo_シート名称"
		Me.F03_Combo_シート名称.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Combo_シート名称.Size = New System.Drawing.Size(152, 20)
		Me.F03_Combo_シート名称.TabIndex = 423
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
		Me.F03_Button_計上ステージ.TabIndex = 458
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
		Me.F03_Label1_シート名称.TabIndex = 457
		Me.F03_Label1_シート名称.Text = "シート名称"
		Me.F03_Label1_シート名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label221_リサイクル
		'
		Me.F03_Label221_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Label221_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label221_リサイクル.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label221_リサイクル.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label221_リサイクル.Location = New System.Drawing.Point(16, 105)
		Me.F03_Label221_リサイクル.Name = "F03_Label221_リサイクル"
		Me.F03_Label221_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label221_リサイクル.Size = New System.Drawing.Size(56, 16)
		Me.F03_Label221_リサイクル.TabIndex = 456
		Me.F03_Label221_リサイクル.Text = "ｽﾃｰｼﾞ名"
		Me.F03_Label221_リサイクル.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'F03_Label222_リサイクル
		'
		Me.F03_Label222_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Label222_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label222_リサイクル.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label222_リサイクル.ForeColor = System.Drawing.Color.Black
		Me.F03_Label222_リサイクル.Location = New System.Drawing.Point(16, 297)
		Me.F03_Label222_リサイクル.Name = "F03_Label222_リサイクル"
		Me.F03_Label222_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label222_リサイクル.Size = New System.Drawing.Size(56, 16)
		Me.F03_Label222_リサイクル.TabIndex = 454
		Me.F03_Label222_リサイクル.Text = "リサイクル"
		Me.F03_Label222_リサイクル.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'F03_Label223_リサイクル
		'
		Me.F03_Label223_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Label223_リサイクル.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F03_Label223_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label223_リサイクル.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label223_リサイクル.Location = New System.Drawing.Point(8, 128)
		Me.F03_Label223_リサイクル.Name = "F03_Label223_リサイクル"
		Me.F03_Label223_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label223_リサイクル.Size = New System.Drawing.Size(73, 441)
		Me.F03_Label223_リサイクル.TabIndex = 453
		Me.F03_Label223_リサイクル.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'F03_Label224_リサイクル
		'
		Me.F03_Label224_リサイクル.BackColor = System.Drawing.SystemColors.Control
		Me.F03_Label224_リサイクル.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.F03_Label224_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label224_リサイクル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label224_リサイクル.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F03_Label224_リサイクル.Location = New System.Drawing.Point(8, 89)
		Me.F03_Label224_リサイクル.Name = "F03_Label224_リサイクル"
		Me.F03_Label224_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label224_リサイクル.Size = New System.Drawing.Size(73, 40)
		Me.F03_Label224_リサイクル.TabIndex = 455
		Me.F03_Label224_リサイクル.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
		Me.F03_Text_報告場所.Size = New System.Drawing.Size(128, 23)
		Me.F03_Text_報告場所.TabIndex = 428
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
		Me.F03_Text_調査年度.TabIndex = 429
		Me.F03_Text_調査年度.Text = ""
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
		Me.F03_Text_実施者.TabIndex = 426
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
		Me.F03_Label_製品型式.TabIndex = 452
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
		Me.F03_Label_製品分類.TabIndex = 451
		'
		'F03_Label53_リサイクル
		'
		Me.F03_Label53_リサイクル.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label53_リサイクル.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label53_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label53_リサイクル.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label53_リサイクル.ForeColor = System.Drawing.Color.White
		Me.F03_Label53_リサイクル.Location = New System.Drawing.Point(767, 33)
		Me.F03_Label53_リサイクル.Name = "F03_Label53_リサイクル"
		Me.F03_Label53_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label53_リサイクル.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label53_リサイクル.TabIndex = 450
		Me.F03_Label53_リサイクル.Text = "報告場所名"
		Me.F03_Label53_リサイクル.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label54_リサイクル
		'
		Me.F03_Label54_リサイクル.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label54_リサイクル.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label54_リサイクル.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label54_リサイクル.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label54_リサイクル.ForeColor = System.Drawing.Color.White
		Me.F03_Label54_リサイクル.Location = New System.Drawing.Point(767, 57)
		Me.F03_Label54_リサイクル.Name = "F03_Label54_リサイクル"
		Me.F03_Label54_リサイクル.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label54_リサイクル.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label54_リサイクル.TabIndex = 449
		Me.F03_Label54_リサイクル.Text = "終了月"
		Me.F03_Label54_リサイクル.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
		Me.F03_Label1_記入完了日.TabIndex = 448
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
		Me.F03_Label1_開始月.TabIndex = 447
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
		Me.F03_Label1_実施者名.TabIndex = 446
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
		Me.F03_Label1_調査年度.TabIndex = 445
		Me.F03_Label1_調査年度.Text = "調査年度"
		Me.F03_Label1_調査年度.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Label1_製品型式
		'
		Me.F03_Label1_製品型式.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.F03_Label1_製品型式.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F03_Label1_製品型式.Cursor = System.Windows.Forms.Cursors.Default
		Me.F03_Label1_製品型式.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F03_Label1_製品型式.ForeColor = System.Drawing.Color.White
		Me.F03_Label1_製品型式.Location = New System.Drawing.Point(8, 57)
		Me.F03_Label1_製品型式.Name = "F03_Label1_製品型式"
		Me.F03_Label1_製品型式.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F03_Label1_製品型式.Size = New System.Drawing.Size(85, 23)
		Me.F03_Label1_製品型式.TabIndex = 444
		Me.F03_Label1_製品型式.Text = "製品形式"
		Me.F03_Label1_製品型式.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
		Me.F03_Label1_製品分類名.TabIndex = 443
		Me.F03_Label1_製品分類名.Text = "製品分類名"
		Me.F03_Label1_製品分類名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'F03_Text_記入完了日
		'
		Me.F03_Text_記入完了日.AutoSize = False
		Me.F03_Text_記入完了日.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.F03_Text_記入完了日.Location = New System.Drawing.Point(608, 33)
		Me.F03_Text_記入完了日.Mask = "####/##/##"
		Me.F03_Text_記入完了日.Name = "F03_Text_記入完了日"
		Me.F03_Text_記入完了日.Size = New System.Drawing.Size(152, 22)
		Me.F03_Text_記入完了日.TabIndex = 427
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
		Me.F03_Text_開始月.TabIndex = 430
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
		Me.F03_Text_終了月.TabIndex = 431
		Me.F03_Text_終了月.Text = "____/__"
		'
		'F03_HelpProvider
		'
		Me.F03_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
		'
		'F03_ステージ用_リサイクル
		'
		Me.Controls.Add(Me.F08_Grid_list)
		Me.Controls.Add(Me.F03_Button_戻る_リサイクル)
		Me.Controls.Add(Me.F03_Button_Cancel_リサイクル)
		Me.Controls.Add(Me.F03_Button_UpDate_リサイクル)
		Me.Controls.Add(Me.F03_Button_GuideIns_リサイクル)
		Me.Controls.Add(Me.F03_Button57_リサイクル)
		Me.Controls.Add(Me.F03_Button58_リサイクル)
		Me.Controls.Add(Me.F03_Button_LineDel_リサイクル)
		Me.Controls.Add(Me.F03_Button_LineIns_リサイクル)
		Me.Controls.Add(Me.F03_Button_LineChk_リサイクル)
		Me.Controls.Add(Me.F03_Button_SheetSum_リサイクル)
		Me.Controls.Add(Me.F03_Button_SheetDel_リサイクル)
		Me.Controls.Add(Me.F03_Button_SheetAdd_リサイクル)
		Me.Controls.Add(Me.F03_Button_CADGet_リサイクル)
		Me.Controls.Add(Me.F03_Label238_リサイクル)
		Me.Controls.Add(Me.F03_Combo_部組名称)
		Me.Controls.Add(Me.F03_Label1_部組)
		Me.Controls.Add(Me.F03_Combo_影響種別)
		Me.Controls.Add(Me.F03_Label52_リサイクル)
		Me.Controls.Add(Me.F03_Combo_計上ステージ)
		Me.Controls.Add(Me.F03_Combo_シート名称)
		Me.Controls.Add(Me.F03_Button_計上ステージ)
		Me.Controls.Add(Me.F03_Label1_シート名称)
		Me.Controls.Add(Me.F03_Label221_リサイクル)
		Me.Controls.Add(Me.F03_Label222_リサイクル)
		Me.Controls.Add(Me.F03_Label223_リサイクル)
		Me.Controls.Add(Me.F03_Label224_リサイクル)
		Me.Controls.Add(Me.F03_Text_報告場所)
		Me.Controls.Add(Me.F03_Text_調査年度)
		Me.Controls.Add(Me.F03_Text_実施者)
		Me.Controls.Add(Me.F03_Label_製品型式)
		Me.Controls.Add(Me.F03_Label_製品分類)
		Me.Controls.Add(Me.F03_Label53_リサイクル)
		Me.Controls.Add(Me.F03_Label54_リサイクル)
		Me.Controls.Add(Me.F03_Label1_記入完了日)
		Me.Controls.Add(Me.F03_Label1_開始月)
		Me.Controls.Add(Me.F03_Label1_実施者名)
		Me.Controls.Add(Me.F03_Label1_調査年度)
		Me.Controls.Add(Me.F03_Label1_製品型式)
		Me.Controls.Add(Me.F03_Label1_製品分類名)
		Me.Controls.Add(Me.F03_Text_記入完了日)
		Me.Controls.Add(Me.F03_Text_開始月)
		Me.Controls.Add(Me.F03_Text_終了月)
		Me.Name = "F03_ステージ用_リサイクル"
		Me.Size = New System.Drawing.Size(1000, 642)
		CType(Me.F08_Grid_list, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
