Partial Class F03_ステージ_使用
    Inherits System.Windows.Forms.UserControl

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.F06_Grid_list = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.F03_Button_戻る_使用 = New System.Windows.Forms.Button
        Me.F03_Button_Cancel_使用 = New System.Windows.Forms.Button
        Me.F03_Button_UpDate_使用 = New System.Windows.Forms.Button
        Me.F03_Button_GuideIns_使用 = New System.Windows.Forms.Button
        Me.F03_Button31_使用 = New System.Windows.Forms.Button
        Me.F03_Button32_使用 = New System.Windows.Forms.Button
        Me.F03_Button_LineDel_使用 = New System.Windows.Forms.Button
        Me.F03_Button_LineIns_使用 = New System.Windows.Forms.Button
        Me.F03_Button_LineChk_使用 = New System.Windows.Forms.Button
        Me.F03_Button36_使用 = New System.Windows.Forms.Button
        Me.F03_Button_SheetDel_使用 = New System.Windows.Forms.Button
        Me.F03_Button_SheetAdd_使用 = New System.Windows.Forms.Button
        Me.F03_Button_CADGet_使用 = New System.Windows.Forms.Button
        Me.F03_Label241_使用 = New System.Windows.Forms.Label
        Me.F03_Combo_部組名称 = New System.Windows.Forms.ComboBox
        Me.F03_Combo_影響種別 = New System.Windows.Forms.ComboBox
        Me.F03_Label1_影響種別 = New System.Windows.Forms.Label
        Me.F03_Combo_計上ステージ = New System.Windows.Forms.ComboBox
        Me.F03_Button_計上ステージ = New System.Windows.Forms.Button
        Me.F03_Label1_シート名称 = New System.Windows.Forms.Label
        Me.F03_Label_Stname1_使用 = New System.Windows.Forms.Label
        Me.F03_Label1_部組 = New System.Windows.Forms.Label
        Me.F03_Combo_シート名称 = New System.Windows.Forms.ComboBox
        Me.F03_Label_itemEN2_使用 = New System.Windows.Forms.Label
        Me.F03_Label_Stname2_使用 = New System.Windows.Forms.Label
        Me.F03_Label_itemEN1_使用 = New System.Windows.Forms.Label
        Me.F03_Text_報告場所 = New System.Windows.Forms.TextBox
        Me.F03_Text_調査年度 = New System.Windows.Forms.TextBox
        Me.F03_Text_実施者 = New System.Windows.Forms.TextBox
        Me.F03_Label_製品型式 = New System.Windows.Forms.Label
        Me.F03_Label_製品分類 = New System.Windows.Forms.Label
        Me.F03_Label1_報告場所名 = New System.Windows.Forms.Label
        Me.F03_Label1_終了月 = New System.Windows.Forms.Label
        Me.F03_Label1_記入完了日 = New System.Windows.Forms.Label
        Me.F03_Label1_開始月 = New System.Windows.Forms.Label
        Me.F03_Label1_実施者名 = New System.Windows.Forms.Label
        Me.F03_Label1_調査年度 = New System.Windows.Forms.Label
        Me.F03_Label1_製品型式 = New System.Windows.Forms.Label
        Me.F03_Label1_製品分類名 = New System.Windows.Forms.Label
        Me.F03_Text_記入完了日 = New Dorriria.EcMaskText(Me.components)
        Me.F03_Text_開始月 = New Dorriria.EcMaskText(Me.components)
        Me.F03_Text_終了月 = New Dorriria.EcMaskText(Me.components)
        CType(Me.F06_Grid_list, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'F06_Grid_list
        '
        Me.F06_Grid_list.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.F06_Grid_list.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.F06_Grid_list.ColumnInfo = "7,1,0,0,0,80,Columns:0{Width:26;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:62;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:56;ImageAlign:CenterC" & _
        "enter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:72;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:134;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Width:76;}" & Global.Microsoft.VisualBasic.ChrW(9) & "" & _
        "6{Width:450;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.F06_Grid_list.ExtendLastCol = True
        Me.F06_Grid_list.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.F06_Grid_list.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.F06_Grid_list.Location = New System.Drawing.Point(80, 89)
        Me.F06_Grid_list.Name = "F06_Grid_list"
        Me.F06_Grid_list.Rows.Count = 2
        Me.F06_Grid_list.Rows.Fixed = 2
        Me.F06_Grid_list.Size = New System.Drawing.Size(896, 480)
        Me.F06_Grid_list.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColo" & _
        "r:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & _
        "" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "" & _
        "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDark" & _
        "Dark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Sub" & _
        "total0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:Whi" & _
        "te;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal" & _
        "3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & _
        "" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.F06_Grid_list.TabIndex = 435
        Me.F06_Grid_list.TabStop = False
        '
        'F03_Button_戻る_使用
        '
        Me.F03_Button_戻る_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_戻る_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_戻る_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_戻る_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_戻る_使用.Location = New System.Drawing.Point(920, 585)
        Me.F03_Button_戻る_使用.Name = "F03_Button_戻る_使用"
        Me.F03_Button_戻る_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_戻る_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_戻る_使用.TabIndex = 445
        Me.F03_Button_戻る_使用.Text = "戻る"
        '
        'F03_Button_Cancel_使用
        '
        Me.F03_Button_Cancel_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_Cancel_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_Cancel_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_Cancel_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_Cancel_使用.Location = New System.Drawing.Point(848, 585)
        Me.F03_Button_Cancel_使用.Name = "F03_Button_Cancel_使用"
        Me.F03_Button_Cancel_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_Cancel_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_Cancel_使用.TabIndex = 444
        Me.F03_Button_Cancel_使用.Text = "キャンセル"
        '
        'F03_Button_UpDate_使用
        '
        Me.F03_Button_UpDate_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_UpDate_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_UpDate_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_UpDate_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_UpDate_使用.Location = New System.Drawing.Point(776, 585)
        Me.F03_Button_UpDate_使用.Name = "F03_Button_UpDate_使用"
        Me.F03_Button_UpDate_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_UpDate_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_UpDate_使用.TabIndex = 443
        Me.F03_Button_UpDate_使用.Text = "更新"
        '
        'F03_Button_GuideIns_使用
        '
        Me.F03_Button_GuideIns_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_GuideIns_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_GuideIns_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_GuideIns_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_GuideIns_使用.Location = New System.Drawing.Point(608, 585)
        Me.F03_Button_GuideIns_使用.Name = "F03_Button_GuideIns_使用"
        Me.F03_Button_GuideIns_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_GuideIns_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_GuideIns_使用.TabIndex = 441
        Me.F03_Button_GuideIns_使用.Text = "解説入力"
        '
        'F03_Button31_使用
        '
        Me.F03_Button31_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button31_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button31_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button31_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button31_使用.Location = New System.Drawing.Point(536, 585)
        Me.F03_Button31_使用.Name = "F03_Button31_使用"
        Me.F03_Button31_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button31_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button31_使用.TabIndex = 467
        Me.F03_Button31_使用.TabStop = False
        '
        'F03_Button32_使用
        '
        Me.F03_Button32_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button32_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button32_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button32_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button32_使用.Location = New System.Drawing.Point(464, 585)
        Me.F03_Button32_使用.Name = "F03_Button32_使用"
        Me.F03_Button32_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button32_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button32_使用.TabIndex = 466
        Me.F03_Button32_使用.TabStop = False
        '
        'F03_Button_LineDel_使用
        '
        Me.F03_Button_LineDel_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_LineDel_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_LineDel_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_LineDel_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_LineDel_使用.Location = New System.Drawing.Point(392, 585)
        Me.F03_Button_LineDel_使用.Name = "F03_Button_LineDel_使用"
        Me.F03_Button_LineDel_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_LineDel_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_LineDel_使用.TabIndex = 440
        Me.F03_Button_LineDel_使用.Text = "行削除"
        '
        'F03_Button_LineIns_使用
        '
        Me.F03_Button_LineIns_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_LineIns_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_LineIns_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_LineIns_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_LineIns_使用.Location = New System.Drawing.Point(320, 585)
        Me.F03_Button_LineIns_使用.Name = "F03_Button_LineIns_使用"
        Me.F03_Button_LineIns_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_LineIns_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_LineIns_使用.TabIndex = 439
        Me.F03_Button_LineIns_使用.Text = "行挿入"
        '
        'F03_Button_LineChk_使用
        '
        Me.F03_Button_LineChk_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_LineChk_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_LineChk_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_LineChk_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_LineChk_使用.Location = New System.Drawing.Point(248, 585)
        Me.F03_Button_LineChk_使用.Name = "F03_Button_LineChk_使用"
        Me.F03_Button_LineChk_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_LineChk_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_LineChk_使用.TabIndex = 438
        Me.F03_Button_LineChk_使用.Text = "全行選択"
        '
        'F03_Button36_使用
        '
        Me.F03_Button36_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button36_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button36_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button36_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button36_使用.Location = New System.Drawing.Point(152, 585)
        Me.F03_Button36_使用.Name = "F03_Button36_使用"
        Me.F03_Button36_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button36_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button36_使用.TabIndex = 465
        Me.F03_Button36_使用.TabStop = False
        '
        'F03_Button_SheetDel_使用
        '
        Me.F03_Button_SheetDel_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_SheetDel_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_SheetDel_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_SheetDel_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_SheetDel_使用.Location = New System.Drawing.Point(80, 585)
        Me.F03_Button_SheetDel_使用.Name = "F03_Button_SheetDel_使用"
        Me.F03_Button_SheetDel_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_SheetDel_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_SheetDel_使用.TabIndex = 437
        Me.F03_Button_SheetDel_使用.Text = "シート削除"
        '
        'F03_Button_SheetAdd_使用
        '
        Me.F03_Button_SheetAdd_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_SheetAdd_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_SheetAdd_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_SheetAdd_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_SheetAdd_使用.Location = New System.Drawing.Point(8, 585)
        Me.F03_Button_SheetAdd_使用.Name = "F03_Button_SheetAdd_使用"
        Me.F03_Button_SheetAdd_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_SheetAdd_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_SheetAdd_使用.TabIndex = 436
        Me.F03_Button_SheetAdd_使用.Text = "シート追加"
        '
        'F03_Button_CADGet_使用
        '
        Me.F03_Button_CADGet_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_CADGet_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_CADGet_使用.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_CADGet_使用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_CADGet_使用.Location = New System.Drawing.Point(680, 585)
        Me.F03_Button_CADGet_使用.Name = "F03_Button_CADGet_使用"
        Me.F03_Button_CADGet_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_CADGet_使用.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_CADGet_使用.TabIndex = 442
        Me.F03_Button_CADGet_使用.Text = "CSVデータ取込"
        '
        'F03_Label241_使用
        '
        Me.F03_Label241_使用.BackColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label241_使用.Location = New System.Drawing.Point(8, 577)
        Me.F03_Label241_使用.Name = "F03_Label241_使用"
        Me.F03_Label241_使用.Size = New System.Drawing.Size(982, 1)
        Me.F03_Label241_使用.TabIndex = 464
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
        Me.F03_Combo_部組名称.TabIndex = 425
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
        Me.F03_Combo_影響種別.TabIndex = 428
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
        Me.F03_Label1_影響種別.TabIndex = 462
        Me.F03_Label1_影響種別.Text = "影響種別"
        Me.F03_Label1_影響種別.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.F03_Combo_計上ステージ.TabIndex = 427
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
        Me.F03_Button_計上ステージ.TabIndex = 461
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
        Me.F03_Label1_シート名称.TabIndex = 460
        Me.F03_Label1_シート名称.Text = "シート名称"
        Me.F03_Label1_シート名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Label_Stname1_使用
        '
        Me.F03_Label_Stname1_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label_Stname1_使用.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_Stname1_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_Stname1_使用.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.F03_Label_Stname1_使用.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_Stname1_使用.Location = New System.Drawing.Point(8, 89)
        Me.F03_Label_Stname1_使用.Name = "F03_Label_Stname1_使用"
        Me.F03_Label_Stname1_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_Stname1_使用.Size = New System.Drawing.Size(73, 40)
        Me.F03_Label_Stname1_使用.TabIndex = 458
        Me.F03_Label_Stname1_使用.Text = "ｽﾃｰｼﾞ名"
        Me.F03_Label_Stname1_使用.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.F03_Label1_部組.TabIndex = 463
        Me.F03_Label1_部組.Text = "部組"
        Me.F03_Label1_部組.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.F03_Combo_シート名称.TabIndex = 426
        '
        'F03_Label_itemEN2_使用
        '
        Me.F03_Label_itemEN2_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label_itemEN2_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_itemEN2_使用.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_itemEN2_使用.ForeColor = System.Drawing.Color.Black
        Me.F03_Label_itemEN2_使用.Location = New System.Drawing.Point(16, 297)
        Me.F03_Label_itemEN2_使用.Name = "F03_Label_itemEN2_使用"
        Me.F03_Label_itemEN2_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_itemEN2_使用.Size = New System.Drawing.Size(48, 16)
        Me.F03_Label_itemEN2_使用.TabIndex = 457
        Me.F03_Label_itemEN2_使用.Text = "使用"
        Me.F03_Label_itemEN2_使用.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F03_Label_Stname2_使用
        '
        Me.F03_Label_Stname2_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label_Stname2_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_Stname2_使用.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_Stname2_使用.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_Stname2_使用.Location = New System.Drawing.Point(16, 105)
        Me.F03_Label_Stname2_使用.Name = "F03_Label_Stname2_使用"
        Me.F03_Label_Stname2_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_Stname2_使用.Size = New System.Drawing.Size(56, 16)
        Me.F03_Label_Stname2_使用.TabIndex = 459
        Me.F03_Label_Stname2_使用.Text = "ｽﾃｰｼﾞ名"
        Me.F03_Label_Stname2_使用.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F03_Label_itemEN1_使用
        '
        Me.F03_Label_itemEN1_使用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label_itemEN1_使用.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_itemEN1_使用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_itemEN1_使用.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_itemEN1_使用.Location = New System.Drawing.Point(8, 128)
        Me.F03_Label_itemEN1_使用.Name = "F03_Label_itemEN1_使用"
        Me.F03_Label_itemEN1_使用.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_itemEN1_使用.Size = New System.Drawing.Size(73, 441)
        Me.F03_Label_itemEN1_使用.TabIndex = 456
        Me.F03_Label_itemEN1_使用.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.F03_Text_報告場所.TabIndex = 431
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
        Me.F03_Text_調査年度.TabIndex = 432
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
        Me.F03_Text_実施者.TabIndex = 429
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
        Me.F03_Label_製品型式.TabIndex = 455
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
        Me.F03_Label_製品分類.TabIndex = 454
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
        Me.F03_Label1_報告場所名.TabIndex = 453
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
        Me.F03_Label1_終了月.TabIndex = 452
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
        Me.F03_Label1_記入完了日.TabIndex = 451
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
        Me.F03_Label1_開始月.TabIndex = 450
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
        Me.F03_Label1_実施者名.TabIndex = 449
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
        Me.F03_Label1_調査年度.TabIndex = 448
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
        Me.F03_Label1_製品型式.TabIndex = 447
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
        Me.F03_Label1_製品分類名.TabIndex = 446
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
        Me.F03_Text_記入完了日.TabIndex = 430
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
        Me.F03_Text_開始月.TabIndex = 433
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
        Me.F03_Text_終了月.TabIndex = 433
        Me.F03_Text_終了月.Text = "____/__"
        '
        'F03_ステージ_使用
        '
        Me.Controls.Add(Me.F06_Grid_list)
        Me.Controls.Add(Me.F03_Button_戻る_使用)
        Me.Controls.Add(Me.F03_Button_Cancel_使用)
        Me.Controls.Add(Me.F03_Button_UpDate_使用)
        Me.Controls.Add(Me.F03_Button_GuideIns_使用)
        Me.Controls.Add(Me.F03_Button31_使用)
        Me.Controls.Add(Me.F03_Button32_使用)
        Me.Controls.Add(Me.F03_Button_LineDel_使用)
        Me.Controls.Add(Me.F03_Button_LineIns_使用)
        Me.Controls.Add(Me.F03_Button_LineChk_使用)
        Me.Controls.Add(Me.F03_Button36_使用)
        Me.Controls.Add(Me.F03_Button_SheetDel_使用)
        Me.Controls.Add(Me.F03_Button_SheetAdd_使用)
        Me.Controls.Add(Me.F03_Button_CADGet_使用)
        Me.Controls.Add(Me.F03_Label241_使用)
        Me.Controls.Add(Me.F03_Combo_部組名称)
        Me.Controls.Add(Me.F03_Combo_影響種別)
        Me.Controls.Add(Me.F03_Label1_影響種別)
        Me.Controls.Add(Me.F03_Combo_計上ステージ)
        Me.Controls.Add(Me.F03_Button_計上ステージ)
        Me.Controls.Add(Me.F03_Label1_シート名称)
        Me.Controls.Add(Me.F03_Label_Stname1_使用)
        Me.Controls.Add(Me.F03_Label1_部組)
        Me.Controls.Add(Me.F03_Combo_シート名称)
        Me.Controls.Add(Me.F03_Label_itemEN2_使用)
        Me.Controls.Add(Me.F03_Label_Stname2_使用)
        Me.Controls.Add(Me.F03_Label_itemEN1_使用)
        Me.Controls.Add(Me.F03_Text_報告場所)
        Me.Controls.Add(Me.F03_Text_調査年度)
        Me.Controls.Add(Me.F03_Text_実施者)
        Me.Controls.Add(Me.F03_Label_製品型式)
        Me.Controls.Add(Me.F03_Label_製品分類)
        Me.Controls.Add(Me.F03_Label1_報告場所名)
        Me.Controls.Add(Me.F03_Label1_終了月)
        Me.Controls.Add(Me.F03_Label1_記入完了日)
        Me.Controls.Add(Me.F03_Label1_開始月)
        Me.Controls.Add(Me.F03_Label1_実施者名)
        Me.Controls.Add(Me.F03_Label1_調査年度)
        Me.Controls.Add(Me.F03_Label1_製品型式)
        Me.Controls.Add(Me.F03_Label1_製品分類名)
        Me.Controls.Add(Me.F03_Text_記入完了日)
        Me.Controls.Add(Me.F03_Text_開始月)
        Me.Controls.Add(Me.F03_Text_終了月)
        Me.Name = "F03_ステージ_使用"
        Me.Size = New System.Drawing.Size(1000, 642)
        CType(Me.F06_Grid_list, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
