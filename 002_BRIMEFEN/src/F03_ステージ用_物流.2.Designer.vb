Partial Class F03_ステージ用_物流
    Inherits System.Windows.Forms.UserControl

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.F05_Grid_Buturyu = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.F03_Button_戻る_物流 = New System.Windows.Forms.Button
        Me.F03_Button_Cancel_物流 = New System.Windows.Forms.Button
        Me.F03_Button_UpDate_物流 = New System.Windows.Forms.Button
        Me.F03_Button_GuideIns_物流 = New System.Windows.Forms.Button
        Me.F03_Button18_物流 = New System.Windows.Forms.Button
        Me.F03_Button19_物流 = New System.Windows.Forms.Button
        Me.F03_Button_LineDel_物流 = New System.Windows.Forms.Button
        Me.F03_Button_LineIns_物流 = New System.Windows.Forms.Button
        Me.F03_Button_LineChk_物流 = New System.Windows.Forms.Button
        Me.F03_Button23_物流 = New System.Windows.Forms.Button
        Me.F03_Button_SheetDel_物流 = New System.Windows.Forms.Button
        Me.F03_Button_SheetAdd_物流 = New System.Windows.Forms.Button
        Me.F03_Button_CADGet_物流 = New System.Windows.Forms.Button
        Me.F03_Label240_物流 = New System.Windows.Forms.Label
        Me.F03_Combo_部組名称 = New System.Windows.Forms.ComboBox
        Me.F03_Label1_部組 = New System.Windows.Forms.Label
        Me.F03_Combo_影響種別 = New System.Windows.Forms.ComboBox
        Me.F03_Label1_影響種別 = New System.Windows.Forms.Label
        Me.F03_Combo_計上ステージ = New System.Windows.Forms.ComboBox
        Me.F03_Combo_シート名称 = New System.Windows.Forms.ComboBox
        Me.F03_Button_計上ステージ = New System.Windows.Forms.Button
        Me.F03_Label1_シート名称 = New System.Windows.Forms.Label
        Me.F03_Label165_物流 = New System.Windows.Forms.Label
        Me.F03_Label166_物流 = New System.Windows.Forms.Label
        Me.F03_Label167_物流 = New System.Windows.Forms.Label
        Me.F03_Label168_物流 = New System.Windows.Forms.Label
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
        CType(Me.F05_Grid_Buturyu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'F05_Grid_Buturyu
        '
        Me.F05_Grid_Buturyu.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.F05_Grid_Buturyu.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.F05_Grid_Buturyu.ColumnInfo = "7,1,0,0,0,80,Columns:0{Width:51;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:62;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Width:350;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.F05_Grid_Buturyu.ExtendLastCol = True
        Me.F05_Grid_Buturyu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Grid_Buturyu.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.F05_Grid_Buturyu.Location = New System.Drawing.Point(80, 89)
        Me.F05_Grid_Buturyu.Name = "F05_Grid_Buturyu"
        Me.F05_Grid_Buturyu.Rows.Count = 2
        Me.F05_Grid_Buturyu.Rows.Fixed = 2
        Me.F05_Grid_Buturyu.ScrollTrack = False
        Me.F05_Grid_Buturyu.Size = New System.Drawing.Size(904, 480)
        Me.F05_Grid_Buturyu.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Bor" & _
                "der:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & _
                Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,Contro" & _
                "lDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:Con" & _
                "trolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{" & _
                "BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.F05_Grid_Buturyu.TabIndex = 487
        Me.F05_Grid_Buturyu.TabStop = False
        '
        'F03_Button_戻る_物流
        '
        Me.F03_Button_戻る_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_戻る_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_戻る_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_戻る_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_戻る_物流.Location = New System.Drawing.Point(920, 585)
        Me.F03_Button_戻る_物流.Name = "F03_Button_戻る_物流"
        Me.F03_Button_戻る_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_戻る_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_戻る_物流.TabIndex = 498
        Me.F03_Button_戻る_物流.Text = "戻る"
        '
        'F03_Button_Cancel_物流
        '
        Me.F03_Button_Cancel_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_Cancel_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_Cancel_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_Cancel_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_Cancel_物流.Location = New System.Drawing.Point(848, 585)
        Me.F03_Button_Cancel_物流.Name = "F03_Button_Cancel_物流"
        Me.F03_Button_Cancel_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_Cancel_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_Cancel_物流.TabIndex = 497
        Me.F03_Button_Cancel_物流.Text = "キャンセル"
        '
        'F03_Button_UpDate_物流
        '
        Me.F03_Button_UpDate_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_UpDate_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_UpDate_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_UpDate_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_UpDate_物流.Location = New System.Drawing.Point(776, 585)
        Me.F03_Button_UpDate_物流.Name = "F03_Button_UpDate_物流"
        Me.F03_Button_UpDate_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_UpDate_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_UpDate_物流.TabIndex = 496
        Me.F03_Button_UpDate_物流.Text = "更新"
        '
        'F03_Button_GuideIns_物流
        '
        Me.F03_Button_GuideIns_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_GuideIns_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_GuideIns_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_GuideIns_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_GuideIns_物流.Location = New System.Drawing.Point(608, 585)
        Me.F03_Button_GuideIns_物流.Name = "F03_Button_GuideIns_物流"
        Me.F03_Button_GuideIns_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_GuideIns_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_GuideIns_物流.TabIndex = 494
        Me.F03_Button_GuideIns_物流.Text = "解説入力"
        '
        'F03_Button18_物流
        '
        Me.F03_Button18_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button18_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button18_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button18_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button18_物流.Location = New System.Drawing.Point(536, 585)
        Me.F03_Button18_物流.Name = "F03_Button18_物流"
        Me.F03_Button18_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button18_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button18_物流.TabIndex = 519
        Me.F03_Button18_物流.TabStop = False
        '
        'F03_Button19_物流
        '
        Me.F03_Button19_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button19_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button19_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button19_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button19_物流.Location = New System.Drawing.Point(464, 585)
        Me.F03_Button19_物流.Name = "F03_Button19_物流"
        Me.F03_Button19_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button19_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button19_物流.TabIndex = 518
        Me.F03_Button19_物流.TabStop = False
        '
        'F03_Button_LineDel_物流
        '
        Me.F03_Button_LineDel_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_LineDel_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_LineDel_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_LineDel_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_LineDel_物流.Location = New System.Drawing.Point(392, 585)
        Me.F03_Button_LineDel_物流.Name = "F03_Button_LineDel_物流"
        Me.F03_Button_LineDel_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_LineDel_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_LineDel_物流.TabIndex = 493
        Me.F03_Button_LineDel_物流.Text = "行削除"
        '
        'F03_Button_LineIns_物流
        '
        Me.F03_Button_LineIns_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_LineIns_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_LineIns_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_LineIns_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_LineIns_物流.Location = New System.Drawing.Point(320, 585)
        Me.F03_Button_LineIns_物流.Name = "F03_Button_LineIns_物流"
        Me.F03_Button_LineIns_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_LineIns_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_LineIns_物流.TabIndex = 492
        Me.F03_Button_LineIns_物流.Text = "行挿入"
        '
        'F03_Button_LineChk_物流
        '
        Me.F03_Button_LineChk_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_LineChk_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_LineChk_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_LineChk_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_LineChk_物流.Location = New System.Drawing.Point(248, 585)
        Me.F03_Button_LineChk_物流.Name = "F03_Button_LineChk_物流"
        Me.F03_Button_LineChk_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_LineChk_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_LineChk_物流.TabIndex = 491
        Me.F03_Button_LineChk_物流.Text = "全行選択"
        '
        'F03_Button23_物流
        '
        Me.F03_Button23_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button23_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button23_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button23_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button23_物流.Location = New System.Drawing.Point(152, 585)
        Me.F03_Button23_物流.Name = "F03_Button23_物流"
        Me.F03_Button23_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button23_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button23_物流.TabIndex = 490
        Me.F03_Button23_物流.TabStop = False
        '
        'F03_Button_SheetDel_物流
        '
        Me.F03_Button_SheetDel_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_SheetDel_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_SheetDel_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_SheetDel_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_SheetDel_物流.Location = New System.Drawing.Point(80, 585)
        Me.F03_Button_SheetDel_物流.Name = "F03_Button_SheetDel_物流"
        Me.F03_Button_SheetDel_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_SheetDel_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_SheetDel_物流.TabIndex = 489
        Me.F03_Button_SheetDel_物流.Text = "シート削除"
        '
        'F03_Button_SheetAdd_物流
        '
        Me.F03_Button_SheetAdd_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_SheetAdd_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_SheetAdd_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_SheetAdd_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_SheetAdd_物流.Location = New System.Drawing.Point(8, 585)
        Me.F03_Button_SheetAdd_物流.Name = "F03_Button_SheetAdd_物流"
        Me.F03_Button_SheetAdd_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_SheetAdd_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_SheetAdd_物流.TabIndex = 488
        Me.F03_Button_SheetAdd_物流.Text = "シート追加"
        '
        'F03_Button_CADGet_物流
        '
        Me.F03_Button_CADGet_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_CADGet_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_CADGet_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_CADGet_物流.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_CADGet_物流.Location = New System.Drawing.Point(680, 585)
        Me.F03_Button_CADGet_物流.Name = "F03_Button_CADGet_物流"
        Me.F03_Button_CADGet_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_CADGet_物流.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_CADGet_物流.TabIndex = 495
        Me.F03_Button_CADGet_物流.Text = "CSVデータ取込"
        '
        'F03_Label240_物流
        '
        Me.F03_Label240_物流.BackColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label240_物流.Location = New System.Drawing.Point(8, 577)
        Me.F03_Label240_物流.Name = "F03_Label240_物流"
        Me.F03_Label240_物流.Size = New System.Drawing.Size(982, 1)
        Me.F03_Label240_物流.TabIndex = 517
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
        Me.F03_Combo_部組名称.TabIndex = 477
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
        Me.F03_Label1_部組.TabIndex = 516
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
        Me.F03_Combo_影響種別.TabIndex = 480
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
        Me.F03_Label1_影響種別.TabIndex = 515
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
        Me.F03_Combo_計上ステージ.TabIndex = 479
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
        Me.F03_Combo_シート名称.TabIndex = 478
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
        Me.F03_Button_計上ステージ.TabIndex = 514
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
        Me.F03_Label1_シート名称.TabIndex = 513
        Me.F03_Label1_シート名称.Text = "シート名称"
        Me.F03_Label1_シート名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Label165_物流
        '
        Me.F03_Label165_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label165_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label165_物流.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label165_物流.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label165_物流.Location = New System.Drawing.Point(16, 105)
        Me.F03_Label165_物流.Name = "F03_Label165_物流"
        Me.F03_Label165_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label165_物流.Size = New System.Drawing.Size(56, 16)
        Me.F03_Label165_物流.TabIndex = 512
        Me.F03_Label165_物流.Text = "ｽﾃｰｼﾞ名"
        Me.F03_Label165_物流.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F03_Label166_物流
        '
        Me.F03_Label166_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label166_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label166_物流.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label166_物流.ForeColor = System.Drawing.Color.Black
        Me.F03_Label166_物流.Location = New System.Drawing.Point(16, 297)
        Me.F03_Label166_物流.Name = "F03_Label166_物流"
        Me.F03_Label166_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label166_物流.Size = New System.Drawing.Size(48, 16)
        Me.F03_Label166_物流.TabIndex = 510
        Me.F03_Label166_物流.Text = "物流"
        Me.F03_Label166_物流.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F03_Label167_物流
        '
        Me.F03_Label167_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label167_物流.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label167_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label167_物流.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label167_物流.Location = New System.Drawing.Point(8, 128)
        Me.F03_Label167_物流.Name = "F03_Label167_物流"
        Me.F03_Label167_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label167_物流.Size = New System.Drawing.Size(73, 441)
        Me.F03_Label167_物流.TabIndex = 509
        Me.F03_Label167_物流.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F03_Label168_物流
        '
        Me.F03_Label168_物流.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label168_物流.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label168_物流.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label168_物流.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label168_物流.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label168_物流.Location = New System.Drawing.Point(8, 89)
        Me.F03_Label168_物流.Name = "F03_Label168_物流"
        Me.F03_Label168_物流.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label168_物流.Size = New System.Drawing.Size(73, 40)
        Me.F03_Label168_物流.TabIndex = 511
        Me.F03_Label168_物流.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.F03_Text_報告場所.TabIndex = 483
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
        Me.F03_Text_調査年度.TabIndex = 484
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
        Me.F03_Text_実施者.TabIndex = 481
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
        Me.F03_Label_製品型式.TabIndex = 508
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
        Me.F03_Label_製品分類.TabIndex = 507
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
        Me.F03_Label1_報告場所名.TabIndex = 506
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
        Me.F03_Label1_終了月.TabIndex = 505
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
        Me.F03_Label1_記入完了日.TabIndex = 504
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
        Me.F03_Label1_開始月.TabIndex = 503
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
        Me.F03_Label1_実施者名.TabIndex = 502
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
        Me.F03_Label1_調査年度.TabIndex = 501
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
        Me.F03_Label1_製品型式.TabIndex = 500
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
        Me.F03_Label1_製品分類名.TabIndex = 499
        Me.F03_Label1_製品分類名.Text = "製品分類名"
        Me.F03_Label1_製品分類名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Text_記入完了日
        '
        Me.F03_Text_記入完了日.AutoSize = False
        Me.F03_Text_記入完了日.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F03_Text_記入完了日.Location = New System.Drawing.Point(608, 32)
        Me.F03_Text_記入完了日.Mask = "####/##/##"
        Me.F03_Text_記入完了日.Name = "F03_Text_記入完了日"
        Me.F03_Text_記入完了日.Size = New System.Drawing.Size(152, 22)
        Me.F03_Text_記入完了日.TabIndex = 482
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
        Me.F03_Text_開始月.TabIndex = 485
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
        Me.F03_Text_終了月.TabIndex = 486
        Me.F03_Text_終了月.Text = "____/__"
        '
        'F03_ステージ用_物流
        '
        Me.Controls.Add(Me.F05_Grid_Buturyu)
        Me.Controls.Add(Me.F03_Button_戻る_物流)
        Me.Controls.Add(Me.F03_Button_Cancel_物流)
        Me.Controls.Add(Me.F03_Button_UpDate_物流)
        Me.Controls.Add(Me.F03_Button_GuideIns_物流)
        Me.Controls.Add(Me.F03_Button18_物流)
        Me.Controls.Add(Me.F03_Button19_物流)
        Me.Controls.Add(Me.F03_Button_LineDel_物流)
        Me.Controls.Add(Me.F03_Button_LineIns_物流)
        Me.Controls.Add(Me.F03_Button_LineChk_物流)
        Me.Controls.Add(Me.F03_Button23_物流)
        Me.Controls.Add(Me.F03_Button_SheetDel_物流)
        Me.Controls.Add(Me.F03_Button_SheetAdd_物流)
        Me.Controls.Add(Me.F03_Button_CADGet_物流)
        Me.Controls.Add(Me.F03_Label240_物流)
        Me.Controls.Add(Me.F03_Combo_部組名称)
        Me.Controls.Add(Me.F03_Label1_部組)
        Me.Controls.Add(Me.F03_Combo_影響種別)
        Me.Controls.Add(Me.F03_Label1_影響種別)
        Me.Controls.Add(Me.F03_Combo_計上ステージ)
        Me.Controls.Add(Me.F03_Combo_シート名称)
        Me.Controls.Add(Me.F03_Button_計上ステージ)
        Me.Controls.Add(Me.F03_Label1_シート名称)
        Me.Controls.Add(Me.F03_Label165_物流)
        Me.Controls.Add(Me.F03_Label166_物流)
        Me.Controls.Add(Me.F03_Label167_物流)
        Me.Controls.Add(Me.F03_Label168_物流)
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
        Me.Name = "F03_ステージ用_物流"
        Me.Size = New System.Drawing.Size(G_F05_Sheet_Max, 642)
        CType(Me.F05_Grid_Buturyu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
