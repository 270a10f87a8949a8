Partial Public Class F03_製品用
	Inherits System.Windows.Forms.UserControl

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.F03_Picture13_製品 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.F03_Picture15_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Picture28_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Grid_製品総質量 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.F03_Picture12_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Label_L01_製品 = New System.Windows.Forms.Label
        Me.F03_Grid_製品重量合計 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.F03_Picture_003_製品 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.F03_Picture11_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Picture_002_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Picture_001_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Picture9_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Grid_材料分類質量 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.F03_Picture14_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Picture3_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Grid_組立形態合計 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.F03_Label_012_製品 = New System.Windows.Forms.Label
        Me.F03_Label_010_製品 = New System.Windows.Forms.Label
        Me.F03_Label_066_製品 = New System.Windows.Forms.Label
        Me.F03_Label_014_製品 = New System.Windows.Forms.Label
        Me.F03_Picture8_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Grid_加工形態合計 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.F03_Grid_材料分類合計 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.F03_Picyure_2_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Picture7_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Picture6_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Picture18_製品 = New System.Windows.Forms.PictureBox
        Me.F03_Label_069_製品 = New System.Windows.Forms.Label
        Me.F03_Label_067_製品 = New System.Windows.Forms.Label
        Me.F03_Label_056_製品 = New System.Windows.Forms.Label
        Me.F03_Label_054_製品 = New System.Windows.Forms.Label
        Me.F03_Label_052_製品 = New System.Windows.Forms.Label
        Me.F03_Label_051_製品 = New System.Windows.Forms.Label
        Me.F03_Label_024_製品 = New System.Windows.Forms.Label
        Me.F03_Label_015_製品 = New System.Windows.Forms.Label
        Me.F03_Label_061_製品 = New System.Windows.Forms.Label
        Me.F03_Label_064_製品 = New System.Windows.Forms.Label
        Me.F03_Label_065_製品 = New System.Windows.Forms.Label
        Me.F03_Label_060_製品 = New System.Windows.Forms.Label
        Me.F03_Label_011_製品 = New System.Windows.Forms.Label
        Me.F03_Label_148_製品 = New System.Windows.Forms.Label
        Me.F03_Label_055_製品 = New System.Windows.Forms.Label
        Me.F03_Label_057_製品 = New System.Windows.Forms.Label
        Me.F03_Label_068_製品 = New System.Windows.Forms.Label
        Me.F03_Label_013_製品 = New System.Windows.Forms.Label
        Me.F03_Line_1_製品 = New System.Windows.Forms.Label
        Me.F03_Button_戻る_製品 = New System.Windows.Forms.Button
        Me.F03_Button_Cancel_製品 = New System.Windows.Forms.Button
        Me.F03_Button_UpDate_製品 = New System.Windows.Forms.Button
        Me.F03_Button_GuideIns_製品 = New System.Windows.Forms.Button
        Me.F03_Button_MenuSel_製品 = New System.Windows.Forms.Button
        Me.F03_Button_1_製品 = New System.Windows.Forms.Button
        Me.F03_Button_LineDel_製品 = New System.Windows.Forms.Button
        Me.F03_Button_LineIns_製品 = New System.Windows.Forms.Button
        Me.F03_Button_LineChk_製品 = New System.Windows.Forms.Button
        Me.F03_Button_SheetSum_製品 = New System.Windows.Forms.Button
        Me.F03_Button_SheetDel_製品 = New System.Windows.Forms.Button
        Me.F03_Button_SheetAdd_製品 = New System.Windows.Forms.Button
        Me.F03_Combo_部組名称 = New System.Windows.Forms.ComboBox
        Me.F03_Label1_部組 = New System.Windows.Forms.Label
        Me.F03_Combo_影響種別 = New System.Windows.Forms.ComboBox
        Me.F03_Label1_影響種別 = New System.Windows.Forms.Label
        Me.F03_Combo_計上ステージ = New System.Windows.Forms.ComboBox
        Me.F03_Combo_シート名称 = New System.Windows.Forms.ComboBox
        Me.F03_Button_計上ステージ = New System.Windows.Forms.Button
        Me.F03_Label1_シート名称 = New System.Windows.Forms.Label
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
        Me.F03_Label1_製品形式 = New System.Windows.Forms.Label
        Me.F03_Label1_製品分類名 = New System.Windows.Forms.Label
        Me.F03_Button_CADGet_製品 = New System.Windows.Forms.Button
        Me.F03_Label2_製品 = New System.Windows.Forms.Label
        Me.F03_Grid_構成部品情報 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.F03_Text_開始月 = New Dorriria.EcMaskText(Me.components)
        Me.F03_Text_終了月 = New Dorriria.EcMaskText(Me.components)
        Me.F03_Grid_材料分類名称 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.F03_製品用_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F03_Text_記入完了日 = New Dorriria.EcMaskText(Me.components)
        CType(Me.F03_Grid_製品総質量, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F03_Grid_製品重量合計, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F03_Grid_材料分類質量, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F03_Grid_組立形態合計, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F03_Grid_加工形態合計, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F03_Grid_材料分類合計, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F03_Grid_構成部品情報, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F03_Grid_材料分類名称, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'F03_Picture13_製品
        Me.F03_Picture13_製品.BackColor = System.Drawing.Color.Black
        Me.F03_Picture13_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture13_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture13_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture13_製品.Location = New System.Drawing.Point(464, 464)
        Me.F03_Picture13_製品.Name = "F03_Picture13_製品"
        Me.F03_Picture13_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture13_製品.Size = New System.Drawing.Size(503, 1)
        Me.F03_Picture13_製品.TabIndex = 548
        Me.F03_Picture13_製品.TabStop = False
        'PictureBox1
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(883, 465)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1, 99)
        Me.PictureBox1.TabIndex = 561
        Me.PictureBox1.TabStop = False
        'F03_Picture15_製品
        Me.F03_Picture15_製品.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.F03_Picture15_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture15_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture15_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture15_製品.Location = New System.Drawing.Point(883, 417)
        Me.F03_Picture15_製品.Name = "F03_Picture15_製品"
        Me.F03_Picture15_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture15_製品.Size = New System.Drawing.Size(5, 48)
        Me.F03_Picture15_製品.TabIndex = 562
        Me.F03_Picture15_製品.TabStop = False
        'F03_Picture28_製品
        Me.F03_Picture28_製品.BackColor = System.Drawing.Color.Black
        Me.F03_Picture28_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture28_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture28_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture28_製品.Location = New System.Drawing.Point(8, 417)
        Me.F03_Picture28_製品.Name = "F03_Picture28_製品"
        Me.F03_Picture28_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture28_製品.Size = New System.Drawing.Size(959, 1)
        Me.F03_Picture28_製品.TabIndex = 547
        Me.F03_Picture28_製品.TabStop = False
        'F03_Grid_製品総質量
        Me.F03_Grid_製品総質量.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.F03_Grid_製品総質量.ColumnInfo = "1,0,0,0,0,80,Columns:"
        Me.F03_Grid_製品総質量.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Grid_製品総質量.Location = New System.Drawing.Point(886, 417)
        Me.F03_Grid_製品総質量.Name = "F03_Grid_製品総質量"
        Me.F03_Grid_製品総質量.Rows.Count = 1
        Me.F03_Grid_製品総質量.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.F03_Grid_製品総質量.Size = New System.Drawing.Size(80, 48)
        Me.F03_Grid_製品総質量.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}	Fixed{BackColor:Control;ForeColor:Contro" & _
                "lText;Border:Flat,1,ControlDark,Both;}	Highlight{BackColor:Highlight;ForeC" & _
                "olor:HighlightText;}	Search{BackColor:Highlight;ForeColor:HighlightText;}	Fro" & _
                "zen{BackColor:Beige;}	EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDa" & _
                "rkDark,Both;}	GrandTotal{BackColor:Black;ForeColor:White;}	Subtotal0{Back" & _
                "Color:ControlDarkDark;ForeColor:White;}	Subtotal1{BackColor:ControlDarkDa" & _
                "rk;ForeColor:White;}	Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}	Sub" & _
                "total3{BackColor:ControlDarkDark;ForeColor:White;}	Subtotal4{BackColor:ControlDar" & _
                "kDark;ForeColor:White;}	Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}	"& _
                "")
        Me.F03_Grid_製品総質量.TabIndex = 491
        Me.F03_Grid_製品総質量.TabStop = False
        'F03_Picture12_製品
        Me.F03_Picture12_製品.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.F03_Picture12_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture12_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture12_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture12_製品.Location = New System.Drawing.Point(8, 188)
        Me.F03_Picture12_製品.Name = "F03_Picture12_製品"
        Me.F03_Picture12_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture12_製品.Size = New System.Drawing.Size(960, 5)
        Me.F03_Picture12_製品.TabIndex = 553
        Me.F03_Picture12_製品.TabStop = False
        'F03_Label_L01_製品
        Me.F03_Label_L01_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_L01_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_L01_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_L01_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_L01_製品.Location = New System.Drawing.Point(887, 105)
        Me.F03_Label_L01_製品.Name = "F03_Label_L01_製品"
        Me.F03_Label_L01_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_L01_製品.Size = New System.Drawing.Size(81, 88)
        Me.F03_Label_L01_製品.TabIndex = 551
        Me.F03_Label_L01_製品.Text = "合計"
        Me.F03_Label_L01_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Grid_製品重量合計
        Me.F03_Grid_製品重量合計.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.F03_Grid_製品重量合計.ColumnInfo = "2,0,0,0,0,80,Columns:1{Width:90;}	"
        Me.F03_Grid_製品重量合計.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Grid_製品重量合計.Location = New System.Drawing.Point(886, 192)
        Me.F03_Grid_製品重量合計.Name = "F03_Grid_製品重量合計"
        Me.F03_Grid_製品重量合計.Rows.Count = 0
        Me.F03_Grid_製品重量合計.Rows.Fixed = 0
        Me.F03_Grid_製品重量合計.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.F03_Grid_製品重量合計.Size = New System.Drawing.Size(98, 211)
        Me.F03_Grid_製品重量合計.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}	Fixed{BackColor:Control;ForeColor:Contro" & _
                "lText;Border:Flat,1,ControlDark,Both;}	Highlight{BackColor:Highlight;ForeC" & _
                "olor:HighlightText;}	Search{BackColor:Highlight;ForeColor:HighlightText;}	Fro" & _
                "zen{BackColor:Beige;}	EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDa" & _
                "rkDark,Both;}	GrandTotal{BackColor:Black;ForeColor:White;}	Subtotal0{Back" & _
                "Color:ControlDarkDark;ForeColor:White;}	Subtotal1{BackColor:ControlDarkDa" & _
                "rk;ForeColor:White;}	Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}	Sub" & _
                "total3{BackColor:ControlDarkDark;ForeColor:White;}	Subtotal4{BackColor:ControlDar" & _
                "kDark;ForeColor:White;}	Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}	"& _
                "")
        Me.F03_Grid_製品重量合計.TabIndex = 489
        Me.F03_Grid_製品重量合計.TabStop = False
        'F03_Picture_003_製品
        Me.F03_Picture_003_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Picture_003_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture_003_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture_003_製品.Location = New System.Drawing.Point(888, 177)
        Me.F03_Picture_003_製品.Name = "F03_Picture_003_製品"
        Me.F03_Picture_003_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture_003_製品.Size = New System.Drawing.Size(32, 248)
        Me.F03_Picture_003_製品.TabIndex = 565
        Me.F03_Picture_003_製品.TabStop = False
        'PictureBox2
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(966, 417)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(1, 48)
        Me.PictureBox2.TabIndex = 563
        Me.PictureBox2.TabStop = False
        'F03_Picture11_製品
        Me.F03_Picture11_製品.BackColor = System.Drawing.Color.Black
        Me.F03_Picture11_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture11_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture11_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture11_製品.Location = New System.Drawing.Point(8, 400)
        Me.F03_Picture11_製品.Name = "F03_Picture11_製品"
        Me.F03_Picture11_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture11_製品.Size = New System.Drawing.Size(959, 1)
        Me.F03_Picture11_製品.TabIndex = 559
        Me.F03_Picture11_製品.TabStop = False
        'F03_Picture_002_製品
        Me.F03_Picture_002_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Picture_002_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture_002_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture_002_製品.Location = New System.Drawing.Point(464, 401)
        Me.F03_Picture_002_製品.Name = "F03_Picture_002_製品"
        Me.F03_Picture_002_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture_002_製品.Size = New System.Drawing.Size(512, 16)
        Me.F03_Picture_002_製品.TabIndex = 557
        Me.F03_Picture_002_製品.TabStop = False
        'F03_Picture_001_製品
        Me.F03_Picture_001_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Picture_001_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture_001_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture_001_製品.Location = New System.Drawing.Point(8, 400)
        Me.F03_Picture_001_製品.Name = "F03_Picture_001_製品"
        Me.F03_Picture_001_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture_001_製品.Size = New System.Drawing.Size(456, 17)
        Me.F03_Picture_001_製品.TabIndex = 558
        Me.F03_Picture_001_製品.TabStop = False
        'F03_Picture9_製品
        Me.F03_Picture9_製品.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.F03_Picture9_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture9_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture9_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture9_製品.Location = New System.Drawing.Point(883, 105)
        Me.F03_Picture9_製品.Name = "F03_Picture9_製品"
        Me.F03_Picture9_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture9_製品.Size = New System.Drawing.Size(5, 296)
        Me.F03_Picture9_製品.TabIndex = 545
        Me.F03_Picture9_製品.TabStop = False
        'F03_Grid_材料分類質量
        Me.F03_Grid_材料分類質量.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.F03_Grid_材料分類質量.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.F03_Grid_材料分類質量.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:60;}	1{Width:60;}	2{Width:60;TextAlign:GeneralTop;}	3" & _
            "{Width:60;}	4{Width:60;}	5{Width:60;}	6{Width:60;}	7{Width:60;}	8{Width:60;}	9{Wi" & _
            "dth:60;}	"
        Me.F03_Grid_材料分類質量.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Grid_材料分類質量.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.F03_Grid_材料分類質量.Location = New System.Drawing.Point(464, 161)
        Me.F03_Grid_材料分類質量.Name = "F03_Grid_材料分類質量"
        Me.F03_Grid_材料分類質量.Rows.Count = 1
        Me.F03_Grid_材料分類質量.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.F03_Grid_材料分類質量.ShowErrors = True
        Me.F03_Grid_材料分類質量.Size = New System.Drawing.Size(420, 256)
        Me.F03_Grid_材料分類質量.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}	Fixed{BackColor:Control;ForeColor:Contro" & _
                "lText;Border:Flat,1,ControlDark,Both;}	Highlight{BackColor:Highlight;ForeC" & _
                "olor:HighlightText;}	Search{BackColor:Highlight;ForeColor:HighlightText;}	Fro" & _
                "zen{BackColor:Beige;}	EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDa" & _
                "rkDark,Both;}	GrandTotal{BackColor:Black;ForeColor:White;}	Subtotal0{Back" & _
                "Color:ControlDarkDark;ForeColor:White;}	Subtotal1{BackColor:ControlDarkDa" & _
                "rk;ForeColor:White;}	Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}	Sub" & _
                "total3{BackColor:ControlDarkDark;ForeColor:White;}	Subtotal4{BackColor:ControlDar" & _
                "kDark;ForeColor:White;}	Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}	"& _
                "")
        Me.F03_Grid_材料分類質量.TabIndex = 488
        Me.F03_Grid_材料分類質量.TabStop = False
        'F03_Picture14_製品
        Me.F03_Picture14_製品.BackColor = System.Drawing.Color.Black
        Me.F03_Picture14_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture14_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture14_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture14_製品.Location = New System.Drawing.Point(463, 564)
        Me.F03_Picture14_製品.Name = "F03_Picture14_製品"
        Me.F03_Picture14_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture14_製品.Size = New System.Drawing.Size(421, 1)
        Me.F03_Picture14_製品.TabIndex = 550
        Me.F03_Picture14_製品.TabStop = False
        'F03_Picture3_製品
        Me.F03_Picture3_製品.BackColor = System.Drawing.Color.Black
        Me.F03_Picture3_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture3_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture3_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture3_製品.Location = New System.Drawing.Point(460, 514)
        Me.F03_Picture3_製品.Name = "F03_Picture3_製品"
        Me.F03_Picture3_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture3_製品.Size = New System.Drawing.Size(424, 1)
        Me.F03_Picture3_製品.TabIndex = 549
        Me.F03_Picture3_製品.TabStop = False
        'F03_Grid_組立形態合計
        Me.F03_Grid_組立形態合計.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.F03_Grid_組立形態合計.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.F03_Grid_組立形態合計.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:60;}	1{Width:60;}	2{Width:60;}	3{Width:60;}	4{Width" & _
            ":60;}	5{Width:60;}	6{Width:60;}	7{Width:60;}	8{Width:60;}	9{Width:60;}	"
        Me.F03_Grid_組立形態合計.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Grid_組立形態合計.Location = New System.Drawing.Point(464, 514)
        Me.F03_Grid_組立形態合計.Name = "F03_Grid_組立形態合計"
        Me.F03_Grid_組立形態合計.Rows.Count = 1
        Me.F03_Grid_組立形態合計.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.F03_Grid_組立形態合計.Size = New System.Drawing.Size(420, 50)
        Me.F03_Grid_組立形態合計.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}	Fixed{BackColor:Control;ForeColor:Contro" & _
                "lText;Border:Flat,1,ControlDark,Both;}	Highlight{BackColor:Highlight;ForeC" & _
                "olor:HighlightText;}	Search{BackColor:Highlight;ForeColor:HighlightText;}	Fro" & _
                "zen{BackColor:Beige;}	EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDa" & _
                "rkDark,Both;}	GrandTotal{BackColor:Black;ForeColor:White;}	Subtotal0{Back" & _
                "Color:ControlDarkDark;ForeColor:White;}	Subtotal1{BackColor:ControlDarkDa" & _
                "rk;ForeColor:White;}	Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}	Sub" & _
                "total3{BackColor:ControlDarkDark;ForeColor:White;}	Subtotal4{BackColor:ControlDar" & _
                "kDark;ForeColor:White;}	Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}	"& _
                "")
        Me.F03_Grid_組立形態合計.TabIndex = 492
        Me.F03_Grid_組立形態合計.TabStop = False
        'PictureBox3
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(464, 161)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(424, 1)
        Me.PictureBox3.TabIndex = 564
        Me.PictureBox3.TabStop = False
        'F03_Label_012_製品
        Me.F03_Label_012_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_012_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_012_製品.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_012_製品.ForeColor = System.Drawing.Color.Black
        Me.F03_Label_012_製品.Location = New System.Drawing.Point(9, 128)
        Me.F03_Label_012_製品.Name = "F03_Label_012_製品"
        Me.F03_Label_012_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_012_製品.Size = New System.Drawing.Size(24, 16)
        Me.F03_Label_012_製品.TabIndex = 524
        Me.F03_Label_012_製品.Text = "No"
        Me.F03_Label_012_製品.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'F03_Label_010_製品
        Me.F03_Label_010_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_010_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_010_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_010_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.F03_Label_010_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_010_製品.Location = New System.Drawing.Point(8, 86)
        Me.F03_Label_010_製品.Name = "F03_Label_010_製品"
        Me.F03_Label_010_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_010_製品.Size = New System.Drawing.Size(27, 106)
        Me.F03_Label_010_製品.TabIndex = 522
        Me.F03_Label_010_製品.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'F03_Label_066_製品
        Me.F03_Label_066_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_066_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_066_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_066_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_066_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_066_製品.Location = New System.Drawing.Point(329, 514)
        Me.F03_Label_066_製品.Name = "F03_Label_066_製品"
        Me.F03_Label_066_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_066_製品.Size = New System.Drawing.Size(134, 21)
        Me.F03_Label_066_製品.TabIndex = 560
        Me.F03_Label_066_製品.Text = "組立形態"
        Me.F03_Label_066_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_014_製品
        Me.F03_Label_014_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_014_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_014_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_014_製品.ForeColor = System.Drawing.Color.Black
        Me.F03_Label_014_製品.Location = New System.Drawing.Point(40, 137)
        Me.F03_Label_014_製品.Name = "F03_Label_014_製品"
        Me.F03_Label_014_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_014_製品.Size = New System.Drawing.Size(56, 16)
        Me.F03_Label_014_製品.TabIndex = 526
        Me.F03_Label_014_製品.Text = "構成部品"
        Me.F03_Label_014_製品.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'F03_Picture8_製品
        Me.F03_Picture8_製品.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.F03_Picture8_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture8_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture8_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture8_製品.Location = New System.Drawing.Point(458, 86)
        Me.F03_Picture8_製品.Name = "F03_Picture8_製品"
        Me.F03_Picture8_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture8_製品.Size = New System.Drawing.Size(5, 315)
        Me.F03_Picture8_製品.TabIndex = 552
        Me.F03_Picture8_製品.TabStop = False
        'F03_Grid_加工形態合計
        Me.F03_Grid_加工形態合計.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.F03_Grid_加工形態合計.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.F03_Grid_加工形態合計.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:60;}	1{Width:60;}	2{Width:60;}	3{Width:60;}	4{Width" & _
            ":60;}	5{Width:60;}	6{Width:60;}	7{Width:60;}	8{Width:60;}	9{Width:60;}	"
        Me.F03_Grid_加工形態合計.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Grid_加工形態合計.Location = New System.Drawing.Point(464, 464)
        Me.F03_Grid_加工形態合計.Name = "F03_Grid_加工形態合計"
        Me.F03_Grid_加工形態合計.Rows.Count = 1
        Me.F03_Grid_加工形態合計.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.F03_Grid_加工形態合計.Size = New System.Drawing.Size(420, 50)
        Me.F03_Grid_加工形態合計.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}	Fixed{BackColor:Control;ForeColor:Contro" & _
                "lText;Border:Flat,1,ControlDark,Both;}	Highlight{BackColor:Highlight;ForeC" & _
                "olor:HighlightText;}	Search{BackColor:Highlight;ForeColor:HighlightText;}	Fro" & _
                "zen{BackColor:Beige;}	EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDa" & _
                "rkDark,Both;}	GrandTotal{BackColor:Black;ForeColor:White;}	Subtotal0{Back" & _
                "Color:ControlDarkDark;ForeColor:White;}	Subtotal1{BackColor:ControlDarkDa" & _
                "rk;ForeColor:White;}	Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}	Sub" & _
                "total3{BackColor:ControlDarkDark;ForeColor:White;}	Subtotal4{BackColor:ControlDar" & _
                "kDark;ForeColor:White;}	Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}	"& _
                "")
        Me.F03_Grid_加工形態合計.TabIndex = 493
        Me.F03_Grid_加工形態合計.TabStop = False
        'F03_Grid_材料分類合計
        Me.F03_Grid_材料分類合計.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.F03_Grid_材料分類合計.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.F03_Grid_材料分類合計.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:60;}	1{Width:60;}	2{Width:60;}	3{Width:60;}	4{Width" & _
            ":60;}	5{Width:60;}	6{Width:60;}	7{Width:60;}	8{Width:60;}	9{Width:60;}	"
        Me.F03_Grid_材料分類合計.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Grid_材料分類合計.Location = New System.Drawing.Point(464, 417)
        Me.F03_Grid_材料分類合計.Name = "F03_Grid_材料分類合計"
        Me.F03_Grid_材料分類合計.Rows.Count = 1
        Me.F03_Grid_材料分類合計.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.F03_Grid_材料分類合計.Size = New System.Drawing.Size(420, 48)
        Me.F03_Grid_材料分類合計.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}	Fixed{BackColor:Control;ForeColor:Contro" & _
                "lText;Border:Flat,1,ControlDark,Both;}	Highlight{BackColor:Highlight;ForeC" & _
                "olor:HighlightText;}	Search{BackColor:Highlight;ForeColor:HighlightText;}	Fro" & _
                "zen{BackColor:Beige;}	EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDa" & _
                "rkDark,Both;}	GrandTotal{BackColor:Black;ForeColor:White;}	Subtotal0{Back" & _
                "Color:ControlDarkDark;ForeColor:White;}	Subtotal1{BackColor:ControlDarkDa" & _
                "rk;ForeColor:White;}	Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}	Sub" & _
                "total3{BackColor:ControlDarkDark;ForeColor:White;}	Subtotal4{BackColor:ControlDar" & _
                "kDark;ForeColor:White;}	Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}	"& _
                "")
        Me.F03_Grid_材料分類合計.TabIndex = 490
        Me.F03_Grid_材料分類合計.TabStop = False
        'F03_Picyure_2_製品
        Me.F03_Picyure_2_製品.BackColor = System.Drawing.Color.Black
        Me.F03_Picyure_2_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picyure_2_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picyure_2_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picyure_2_製品.Location = New System.Drawing.Point(8, 86)
        Me.F03_Picyure_2_製品.Name = "F03_Picyure_2_製品"
        Me.F03_Picyure_2_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picyure_2_製品.Size = New System.Drawing.Size(1, 315)
        Me.F03_Picyure_2_製品.TabIndex = 555
        Me.F03_Picyure_2_製品.TabStop = False
        'F03_Picture7_製品
        Me.F03_Picture7_製品.BackColor = System.Drawing.Color.Black
        Me.F03_Picture7_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture7_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture7_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture7_製品.Location = New System.Drawing.Point(438, 105)
        Me.F03_Picture7_製品.Name = "F03_Picture7_製品"
        Me.F03_Picture7_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture7_製品.Size = New System.Drawing.Size(530, 1)
        Me.F03_Picture7_製品.TabIndex = 554
        Me.F03_Picture7_製品.TabStop = False
        'F03_Picture6_製品
        Me.F03_Picture6_製品.BackColor = System.Drawing.Color.Black
        Me.F03_Picture6_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture6_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture6_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture6_製品.Location = New System.Drawing.Point(464, 105)
        Me.F03_Picture6_製品.Name = "F03_Picture6_製品"
        Me.F03_Picture6_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture6_製品.Size = New System.Drawing.Size(505, 1)
        Me.F03_Picture6_製品.TabIndex = 544
        Me.F03_Picture6_製品.TabStop = False
        'F03_Picture18_製品
        Me.F03_Picture18_製品.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.F03_Picture18_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture18_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture18_製品.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Picture18_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture18_製品.Location = New System.Drawing.Point(34, 89)
        Me.F03_Picture18_製品.Name = "F03_Picture18_製品"
        Me.F03_Picture18_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture18_製品.Size = New System.Drawing.Size(1, 79)
        Me.F03_Picture18_製品.TabIndex = 556
        Me.F03_Picture18_製品.TabStop = False
        'F03_Label_069_製品
        Me.F03_Label_069_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_069_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_069_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_069_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_069_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_069_製品.Location = New System.Drawing.Point(329, 534)
        Me.F03_Label_069_製品.Name = "F03_Label_069_製品"
        Me.F03_Label_069_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_069_製品.Size = New System.Drawing.Size(134, 31)
        Me.F03_Label_069_製品.TabIndex = 542
        Me.F03_Label_069_製品.Text = "合計重量（㎏）"
        Me.F03_Label_069_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_067_製品
        Me.F03_Label_067_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_067_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_067_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_067_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_067_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_067_製品.Location = New System.Drawing.Point(329, 484)
        Me.F03_Label_067_製品.Name = "F03_Label_067_製品"
        Me.F03_Label_067_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_067_製品.Size = New System.Drawing.Size(134, 31)
        Me.F03_Label_067_製品.TabIndex = 540
        Me.F03_Label_067_製品.Text = "合計重量（㎏）"
        Me.F03_Label_067_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_056_製品
        Me.F03_Label_056_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_056_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_056_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_056_製品.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_056_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_056_製品.Location = New System.Drawing.Point(329, 417)
        Me.F03_Label_056_製品.Name = "F03_Label_056_製品"
        Me.F03_Label_056_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_056_製品.Size = New System.Drawing.Size(134, 24)
        Me.F03_Label_056_製品.TabIndex = 534
        Me.F03_Label_056_製品.Text = "項目"
        Me.F03_Label_056_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_054_製品
        Me.F03_Label_054_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_054_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_054_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_054_製品.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_054_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_054_製品.Location = New System.Drawing.Point(152, 417)
        Me.F03_Label_054_製品.Name = "F03_Label_054_製品"
        Me.F03_Label_054_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_054_製品.Size = New System.Drawing.Size(178, 24)
        Me.F03_Label_054_製品.TabIndex = 532
        Me.F03_Label_054_製品.Text = "集計内訳"
        Me.F03_Label_054_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_052_製品
        Me.F03_Label_052_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_052_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_052_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_052_製品.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_052_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_052_製品.Location = New System.Drawing.Point(31, 417)
        Me.F03_Label_052_製品.Name = "F03_Label_052_製品"
        Me.F03_Label_052_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_052_製品.Size = New System.Drawing.Size(122, 24)
        Me.F03_Label_052_製品.TabIndex = 531
        Me.F03_Label_052_製品.Text = "分類"
        Me.F03_Label_052_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_051_製品
        Me.F03_Label_051_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_051_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_051_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_051_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_051_製品.Location = New System.Drawing.Point(8, 417)
        Me.F03_Label_051_製品.Name = "F03_Label_051_製品"
        Me.F03_Label_051_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_051_製品.Size = New System.Drawing.Size(24, 24)
        Me.F03_Label_051_製品.TabIndex = 530
        Me.F03_Label_051_製品.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'F03_Label_024_製品
        Me.F03_Label_024_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_024_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_024_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_024_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_024_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_024_製品.Location = New System.Drawing.Point(461, 86)
        Me.F03_Label_024_製品.Name = "F03_Label_024_製品"
        Me.F03_Label_024_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_024_製品.Size = New System.Drawing.Size(507, 20)
        Me.F03_Label_024_製品.TabIndex = 528
        Me.F03_Label_024_製品.Text = "材質分類別質量(kg)"
        Me.F03_Label_024_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_015_製品
        Me.F03_Label_015_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_015_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_015_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_015_製品.ForeColor = System.Drawing.Color.Black
        Me.F03_Label_015_製品.Location = New System.Drawing.Point(357, 111)
        Me.F03_Label_015_製品.Name = "F03_Label_015_製品"
        Me.F03_Label_015_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_015_製品.Size = New System.Drawing.Size(105, 16)
        Me.F03_Label_015_製品.TabIndex = 527
        Me.F03_Label_015_製品.Text = "製品ﾃﾞｰﾀｼｰﾄ項目"
        Me.F03_Label_015_製品.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'F03_Label_061_製品
        Me.F03_Label_061_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_061_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_061_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_061_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_061_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_061_製品.Location = New System.Drawing.Point(31, 514)
        Me.F03_Label_061_製品.Name = "F03_Label_061_製品"
        Me.F03_Label_061_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_061_製品.Size = New System.Drawing.Size(122, 51)
        Me.F03_Label_061_製品.TabIndex = 537
        Me.F03_Label_061_製品.Text = "部品組立（選択）"
        Me.F03_Label_061_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_064_製品
        Me.F03_Label_064_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_064_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_064_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_064_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_064_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_064_製品.Location = New System.Drawing.Point(152, 464)
        Me.F03_Label_064_製品.Name = "F03_Label_064_製品"
        Me.F03_Label_064_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_064_製品.Size = New System.Drawing.Size(178, 51)
        Me.F03_Label_064_製品.TabIndex = 538
        Me.F03_Label_064_製品.Text = "部品等Ｂ＋部品等Ｃ"
        Me.F03_Label_064_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_065_製品
        Me.F03_Label_065_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_065_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_065_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_065_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_065_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_065_製品.Location = New System.Drawing.Point(152, 514)
        Me.F03_Label_065_製品.Name = "F03_Label_065_製品"
        Me.F03_Label_065_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_065_製品.Size = New System.Drawing.Size(178, 51)
        Me.F03_Label_065_製品.TabIndex = 539
        Me.F03_Label_065_製品.Text = "部品等Ｃ"
        Me.F03_Label_065_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_060_製品
        Me.F03_Label_060_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_060_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_060_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_060_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_060_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_060_製品.Location = New System.Drawing.Point(31, 464)
        Me.F03_Label_060_製品.Name = "F03_Label_060_製品"
        Me.F03_Label_060_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_060_製品.Size = New System.Drawing.Size(122, 51)
        Me.F03_Label_060_製品.TabIndex = 536
        Me.F03_Label_060_製品.Text = "加工（選択）"
        Me.F03_Label_060_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_011_製品
        Me.F03_Label_011_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_011_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_011_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_011_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_011_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_011_製品.Location = New System.Drawing.Point(34, 86)
        Me.F03_Label_011_製品.Name = "F03_Label_011_製品"
        Me.F03_Label_011_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_011_製品.Size = New System.Drawing.Size(429, 20)
        Me.F03_Label_011_製品.TabIndex = 523
        Me.F03_Label_011_製品.Text = "項目"
        Me.F03_Label_011_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_148_製品
        Me.F03_Label_148_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_148_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_148_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_148_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_148_製品.Location = New System.Drawing.Point(31, 440)
        Me.F03_Label_148_製品.Name = "F03_Label_148_製品"
        Me.F03_Label_148_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_148_製品.Size = New System.Drawing.Size(122, 25)
        Me.F03_Label_148_製品.TabIndex = 543
        Me.F03_Label_148_製品.Text = "素材製造"
        Me.F03_Label_148_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_055_製品
        Me.F03_Label_055_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_055_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_055_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_055_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_055_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_055_製品.Location = New System.Drawing.Point(152, 440)
        Me.F03_Label_055_製品.Name = "F03_Label_055_製品"
        Me.F03_Label_055_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_055_製品.Size = New System.Drawing.Size(178, 25)
        Me.F03_Label_055_製品.TabIndex = 533
        Me.F03_Label_055_製品.Text = "部品等Ａ＋部品等Ｂ＋部品等Ｃ"
        Me.F03_Label_055_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_057_製品
        Me.F03_Label_057_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_057_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_057_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_057_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_057_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_057_製品.Location = New System.Drawing.Point(329, 440)
        Me.F03_Label_057_製品.Name = "F03_Label_057_製品"
        Me.F03_Label_057_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_057_製品.Size = New System.Drawing.Size(134, 25)
        Me.F03_Label_057_製品.TabIndex = 535
        Me.F03_Label_057_製品.Text = "合計質量（㎏）"
        Me.F03_Label_057_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_068_製品
        Me.F03_Label_068_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_068_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_068_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_068_製品.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_068_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_068_製品.Location = New System.Drawing.Point(329, 464)
        Me.F03_Label_068_製品.Name = "F03_Label_068_製品"
        Me.F03_Label_068_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_068_製品.Size = New System.Drawing.Size(134, 21)
        Me.F03_Label_068_製品.TabIndex = 541
        Me.F03_Label_068_製品.Text = "加工形態"
        Me.F03_Label_068_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label_013_製品
        Me.F03_Label_013_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_013_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label_013_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_013_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label_013_製品.Location = New System.Drawing.Point(34, 105)
        Me.F03_Label_013_製品.Name = "F03_Label_013_製品"
        Me.F03_Label_013_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_013_製品.Size = New System.Drawing.Size(425, 57)
        Me.F03_Label_013_製品.TabIndex = 525
        Me.F03_Label_013_製品.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'F03_Line_1_製品
        Me.F03_Line_1_製品.BackColor = System.Drawing.SystemColors.WindowText
        Me.F03_Line_1_製品.Location = New System.Drawing.Point(8, 577)
        Me.F03_Line_1_製品.Name = "F03_Line_1_製品"
        Me.F03_Line_1_製品.Size = New System.Drawing.Size(982, 1)
        Me.F03_Line_1_製品.TabIndex = 521
        'F03_Button_戻る_製品
        Me.F03_Button_戻る_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_戻る_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_戻る_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_戻る_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_戻る_製品.Location = New System.Drawing.Point(920, 585)
        Me.F03_Button_戻る_製品.Name = "F03_Button_戻る_製品"
        Me.F03_Button_戻る_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_戻る_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_戻る_製品.TabIndex = 506
        Me.F03_Button_戻る_製品.Text = "戻る"
        Me.F03_製品用_ToolTip.SetToolTip(Me.F03_Button_戻る_製品, "メニュー画面に戻ります。")
        'F03_Button_Cancel_製品
        Me.F03_Button_Cancel_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_Cancel_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_Cancel_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_Cancel_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_Cancel_製品.Location = New System.Drawing.Point(848, 585)
        Me.F03_Button_Cancel_製品.Name = "F03_Button_Cancel_製品"
        Me.F03_Button_Cancel_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_Cancel_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_Cancel_製品.TabIndex = 505
        Me.F03_Button_Cancel_製品.Text = "キャンセル"
        'F03_Button_UpDate_製品
        Me.F03_Button_UpDate_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_UpDate_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_UpDate_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_UpDate_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_UpDate_製品.Location = New System.Drawing.Point(776, 585)
        Me.F03_Button_UpDate_製品.Name = "F03_Button_UpDate_製品"
        Me.F03_Button_UpDate_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_UpDate_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_UpDate_製品.TabIndex = 504
        Me.F03_Button_UpDate_製品.Text = "更新"
        Me.F03_製品用_ToolTip.SetToolTip(Me.F03_Button_UpDate_製品, "入力情報を新規追加、または、更新します。")
        'F03_Button_GuideIns_製品
        Me.F03_Button_GuideIns_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_GuideIns_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_GuideIns_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_GuideIns_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_GuideIns_製品.Location = New System.Drawing.Point(608, 585)
        Me.F03_Button_GuideIns_製品.Name = "F03_Button_GuideIns_製品"
        Me.F03_Button_GuideIns_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_GuideIns_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_GuideIns_製品.TabIndex = 502
        Me.F03_Button_GuideIns_製品.Text = "解説入力"
        'F03_Button_MenuSel_製品
        Me.F03_Button_MenuSel_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_MenuSel_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_MenuSel_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_MenuSel_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_MenuSel_製品.Location = New System.Drawing.Point(536, 585)
        Me.F03_Button_MenuSel_製品.Name = "F03_Button_MenuSel_製品"
        Me.F03_Button_MenuSel_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_MenuSel_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_MenuSel_製品.TabIndex = 501
        Me.F03_Button_MenuSel_製品.Text = "項目選択"
        'F03_Button_1_製品
        Me.F03_Button_1_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_1_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_1_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_1_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_1_製品.Location = New System.Drawing.Point(464, 585)
        Me.F03_Button_1_製品.Name = "F03_Button_1_製品"
        Me.F03_Button_1_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_1_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_1_製品.TabIndex = 500
        Me.F03_Button_1_製品.TabStop = False
        'F03_Button_LineDel_製品
        Me.F03_Button_LineDel_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_LineDel_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_LineDel_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_LineDel_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_LineDel_製品.Location = New System.Drawing.Point(392, 585)
        Me.F03_Button_LineDel_製品.Name = "F03_Button_LineDel_製品"
        Me.F03_Button_LineDel_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_LineDel_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_LineDel_製品.TabIndex = 499
        Me.F03_Button_LineDel_製品.Text = "行削除"
        'F03_Button_LineIns_製品
        Me.F03_Button_LineIns_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_LineIns_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_LineIns_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_LineIns_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_LineIns_製品.Location = New System.Drawing.Point(320, 585)
        Me.F03_Button_LineIns_製品.Name = "F03_Button_LineIns_製品"
        Me.F03_Button_LineIns_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_LineIns_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_LineIns_製品.TabIndex = 498
        Me.F03_Button_LineIns_製品.Text = "行挿入"
        'F03_Button_LineChk_製品
        Me.F03_Button_LineChk_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_LineChk_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_LineChk_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_LineChk_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_LineChk_製品.Location = New System.Drawing.Point(248, 585)
        Me.F03_Button_LineChk_製品.Name = "F03_Button_LineChk_製品"
        Me.F03_Button_LineChk_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_LineChk_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_LineChk_製品.TabIndex = 497
        Me.F03_Button_LineChk_製品.Text = "全行選択"
        'F03_Button_SheetSum_製品
        Me.F03_Button_SheetSum_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_SheetSum_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_SheetSum_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_SheetSum_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_SheetSum_製品.Location = New System.Drawing.Point(152, 585)
        Me.F03_Button_SheetSum_製品.Name = "F03_Button_SheetSum_製品"
        Me.F03_Button_SheetSum_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_SheetSum_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_SheetSum_製品.TabIndex = 496
        Me.F03_Button_SheetSum_製品.Text = "シート合計"
        'F03_Button_SheetDel_製品
        Me.F03_Button_SheetDel_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_SheetDel_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_SheetDel_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_SheetDel_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_SheetDel_製品.Location = New System.Drawing.Point(80, 585)
        Me.F03_Button_SheetDel_製品.Name = "F03_Button_SheetDel_製品"
        Me.F03_Button_SheetDel_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_SheetDel_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_SheetDel_製品.TabIndex = 495
        Me.F03_Button_SheetDel_製品.Text = "シート削除"
        'F03_Button_SheetAdd_製品
        Me.F03_Button_SheetAdd_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_SheetAdd_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_SheetAdd_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_SheetAdd_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_SheetAdd_製品.Location = New System.Drawing.Point(8, 585)
        Me.F03_Button_SheetAdd_製品.Name = "F03_Button_SheetAdd_製品"
        Me.F03_Button_SheetAdd_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_SheetAdd_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_SheetAdd_製品.TabIndex = 494
        Me.F03_Button_SheetAdd_製品.Text = "シート追加"
        'F03_Combo_部組名称
        Me.F03_Combo_部組名称.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F03_Combo_部組名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_部組名称.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_部組名称.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_部組名称.Location = New System.Drawing.Point(96, 9)
        Me.F03_Combo_部組名称.Name = "F03_Combo_部組名称"
        Me.F03_Combo_部組名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_部組名称.Size = New System.Drawing.Size(168, 20)
        Me.F03_Combo_部組名称.TabIndex = 476
        'F03_Label1_部組
        Me.F03_Label1_部組.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_部組.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_部組.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_部組.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_部組.Location = New System.Drawing.Point(8, 9)
        Me.F03_Label1_部組.Name = "F03_Label1_部組"
        Me.F03_Label1_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_部組.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_部組.TabIndex = 520
        Me.F03_Label1_部組.Text = "部組"
        Me.F03_Label1_部組.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Combo_影響種別
        Me.F03_Combo_影響種別.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F03_Combo_影響種別.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_影響種別.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_影響種別.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_影響種別.Location = New System.Drawing.Point(855, 9)
        Me.F03_Combo_影響種別.Name = "F03_Combo_影響種別"
        Me.F03_Combo_影響種別.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_影響種別.Size = New System.Drawing.Size(128, 20)
        Me.F03_Combo_影響種別.TabIndex = 479
        'F03_Label1_影響種別
        Me.F03_Label1_影響種別.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_影響種別.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_影響種別.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_影響種別.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_影響種別.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_影響種別.Location = New System.Drawing.Point(767, 9)
        Me.F03_Label1_影響種別.Name = "F03_Label1_影響種別"
        Me.F03_Label1_影響種別.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_影響種別.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_影響種別.TabIndex = 519
        Me.F03_Label1_影響種別.Text = "影響種別"
        Me.F03_Label1_影響種別.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Combo_計上ステージ
        Me.F03_Combo_計上ステージ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F03_Combo_計上ステージ.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_計上ステージ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_計上ステージ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_計上ステージ.Location = New System.Drawing.Point(608, 9)
        Me.F03_Combo_計上ステージ.Name = "F03_Combo_計上ステージ"
        Me.F03_Combo_計上ステージ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_計上ステージ.Size = New System.Drawing.Size(152, 20)
        Me.F03_Combo_計上ステージ.TabIndex = 478
        'F03_Combo_シート名称
        Me.F03_Combo_シート名称.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F03_Combo_シート名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_シート名称.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_シート名称.DropDownWidth = 230
        Me.F03_Combo_シート名称.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_シート名称.Location = New System.Drawing.Point(360, 9)
        Me.F03_Combo_シート名称.Name = "F03_Combo_シート名称"
        Me.F03_Combo_シート名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_シート名称.Size = New System.Drawing.Size(152, 20)
        Me.F03_Combo_シート名称.TabIndex = 477
        'F03_Button_計上ステージ
        Me.F03_Button_計上ステージ.BackColor = System.Drawing.Color.RoyalBlue
        Me.F03_Button_計上ステージ.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_計上ステージ.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Button_計上ステージ.ForeColor = System.Drawing.Color.White
        Me.F03_Button_計上ステージ.Location = New System.Drawing.Point(520, 9)
        Me.F03_Button_計上ステージ.Name = "F03_Button_計上ステージ"
        Me.F03_Button_計上ステージ.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.F03_Button_計上ステージ.Size = New System.Drawing.Size(85, 23)
        Me.F03_Button_計上ステージ.TabIndex = 518
        Me.F03_Button_計上ステージ.Text = "計上ｽﾃｰｼﾞ"
        'F03_Label1_シート名称
        Me.F03_Label1_シート名称.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_シート名称.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_シート名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_シート名称.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_シート名称.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_シート名称.Location = New System.Drawing.Point(272, 9)
        Me.F03_Label1_シート名称.Name = "F03_Label1_シート名称"
        Me.F03_Label1_シート名称.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.F03_Label1_シート名称.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_シート名称.TabIndex = 517
        Me.F03_Label1_シート名称.Text = "シート名称"
        Me.F03_Label1_シート名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Text_報告場所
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
        Me.F03_Text_報告場所.TabIndex = 482
        Me.F03_Text_報告場所.Text = ""
        'F03_Text_調査年度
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
        Me.F03_Text_調査年度.TabIndex = 483
        Me.F03_Text_調査年度.Text = ""
        'F03_Text_実施者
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
        Me.F03_Text_実施者.TabIndex = 480
        Me.F03_Text_実施者.Text = ""
        'F03_Label_製品型式
        Me.F03_Label_製品型式.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F03_Label_製品型式.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label_製品型式.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_製品型式.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Label_製品型式.Location = New System.Drawing.Point(96, 57)
        Me.F03_Label_製品型式.Name = "F03_Label_製品型式"
        Me.F03_Label_製品型式.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_製品型式.Size = New System.Drawing.Size(168, 23)
        Me.F03_Label_製品型式.TabIndex = 516
        'F03_Label_製品分類
        Me.F03_Label_製品分類.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F03_Label_製品分類.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label_製品分類.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_製品分類.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Label_製品分類.Location = New System.Drawing.Point(96, 33)
        Me.F03_Label_製品分類.Name = "F03_Label_製品分類"
        Me.F03_Label_製品分類.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_製品分類.Size = New System.Drawing.Size(168, 23)
        Me.F03_Label_製品分類.TabIndex = 515
        'F03_Label1_報告場所名
        Me.F03_Label1_報告場所名.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_報告場所名.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_報告場所名.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_報告場所名.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_報告場所名.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_報告場所名.Location = New System.Drawing.Point(767, 33)
        Me.F03_Label1_報告場所名.Name = "F03_Label1_報告場所名"
        Me.F03_Label1_報告場所名.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_報告場所名.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_報告場所名.TabIndex = 514
        Me.F03_Label1_報告場所名.Text = "報告場所名"
        Me.F03_Label1_報告場所名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label1_終了月
        Me.F03_Label1_終了月.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_終了月.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_終了月.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_終了月.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_終了月.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_終了月.Location = New System.Drawing.Point(767, 57)
        Me.F03_Label1_終了月.Name = "F03_Label1_終了月"
        Me.F03_Label1_終了月.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_終了月.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_終了月.TabIndex = 513
        Me.F03_Label1_終了月.Text = "終了月"
        Me.F03_Label1_終了月.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label1_記入完了日
        Me.F03_Label1_記入完了日.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_記入完了日.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_記入完了日.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_記入完了日.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_記入完了日.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_記入完了日.Location = New System.Drawing.Point(520, 33)
        Me.F03_Label1_記入完了日.Name = "F03_Label1_記入完了日"
        Me.F03_Label1_記入完了日.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_記入完了日.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_記入完了日.TabIndex = 512
        Me.F03_Label1_記入完了日.Text = "記入完了日"
        Me.F03_Label1_記入完了日.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label1_開始月
        Me.F03_Label1_開始月.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_開始月.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_開始月.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_開始月.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_開始月.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_開始月.Location = New System.Drawing.Point(520, 57)
        Me.F03_Label1_開始月.Name = "F03_Label1_開始月"
        Me.F03_Label1_開始月.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_開始月.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_開始月.TabIndex = 511
        Me.F03_Label1_開始月.Text = "開始月"
        Me.F03_Label1_開始月.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label1_実施者名
        Me.F03_Label1_実施者名.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_実施者名.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_実施者名.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_実施者名.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_実施者名.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_実施者名.Location = New System.Drawing.Point(272, 33)
        Me.F03_Label1_実施者名.Name = "F03_Label1_実施者名"
        Me.F03_Label1_実施者名.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_実施者名.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_実施者名.TabIndex = 510
        Me.F03_Label1_実施者名.Text = "実施者名"
        Me.F03_Label1_実施者名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label1_調査年度
        Me.F03_Label1_調査年度.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_調査年度.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_調査年度.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_調査年度.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_調査年度.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_調査年度.Location = New System.Drawing.Point(272, 57)
        Me.F03_Label1_調査年度.Name = "F03_Label1_調査年度"
        Me.F03_Label1_調査年度.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_調査年度.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_調査年度.TabIndex = 509
        Me.F03_Label1_調査年度.Text = "調査年度"
        Me.F03_Label1_調査年度.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label1_製品形式
        Me.F03_Label1_製品形式.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_製品形式.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_製品形式.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_製品形式.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_製品形式.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_製品形式.Location = New System.Drawing.Point(8, 57)
        Me.F03_Label1_製品形式.Name = "F03_Label1_製品形式"
        Me.F03_Label1_製品形式.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_製品形式.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_製品形式.TabIndex = 508
        Me.F03_Label1_製品形式.Text = "製品形式"
        Me.F03_Label1_製品形式.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Label1_製品分類名
        Me.F03_Label1_製品分類名.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label1_製品分類名.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label1_製品分類名.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_製品分類名.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label1_製品分類名.ForeColor = System.Drawing.Color.White
        Me.F03_Label1_製品分類名.Location = New System.Drawing.Point(8, 33)
        Me.F03_Label1_製品分類名.Name = "F03_Label1_製品分類名"
        Me.F03_Label1_製品分類名.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label1_製品分類名.Size = New System.Drawing.Size(85, 23)
        Me.F03_Label1_製品分類名.TabIndex = 507
        Me.F03_Label1_製品分類名.Text = "製品分類名"
        Me.F03_Label1_製品分類名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Button_CADGet_製品
        Me.F03_Button_CADGet_製品.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_CADGet_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_CADGet_製品.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_CADGet_製品.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_CADGet_製品.Location = New System.Drawing.Point(680, 585)
        Me.F03_Button_CADGet_製品.Name = "F03_Button_CADGet_製品"
        Me.F03_Button_CADGet_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_CADGet_製品.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_CADGet_製品.TabIndex = 503
        Me.F03_Button_CADGet_製品.Text = "CSVデータ取込"
        'F03_Label2_製品
        Me.F03_Label2_製品.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label2_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Label2_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label2_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label2_製品.Location = New System.Drawing.Point(8, 438)
        Me.F03_Label2_製品.Name = "F03_Label2_製品"
        Me.F03_Label2_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label2_製品.Size = New System.Drawing.Size(24, 127)
        Me.F03_Label2_製品.TabIndex = 529
        Me.F03_Label2_製品.Text = "集  　計"
        Me.F03_Label2_製品.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'F03_Grid_構成部品情報
        Me.F03_Grid_構成部品情報.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.F03_Grid_構成部品情報.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.F03_Grid_構成部品情報.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:27;}	1{Width:60;}	2{Width:60;}	3{Width:60;}	4{Width:" & _
            "60;}	5{Width:60;}	6{Width:60;}	7{Width:60;}	8{Width:60;}	9{Width:60;}	"
        Me.F03_Grid_構成部品情報.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Grid_構成部品情報.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.F03_Grid_構成部品情報.Location = New System.Drawing.Point(8, 161)
        Me.F03_Grid_構成部品情報.Name = "F03_Grid_構成部品情報"
        Me.F03_Grid_構成部品情報.Rows.Count = 1
        Me.F03_Grid_構成部品情報.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.F03_Grid_構成部品情報.ShowErrors = True
        Me.F03_Grid_構成部品情報.Size = New System.Drawing.Size(450, 256)
        Me.F03_Grid_構成部品情報.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9pt;}	Fixed{BackColor:Control;ForeColor:Contro" & _
                "lText;Border:Flat,1,ControlDark,Both;}	Highlight{BackColor:Highlight;ForeC" & _
                "olor:HighlightText;}	Search{BackColor:Highlight;ForeColor:HighlightText;}	Fro" & _
                "zen{BackColor:Beige;}	EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDa" & _
                "rkDark,Both;}	GrandTotal{BackColor:Black;ForeColor:White;}	Subtotal0{Back" & _
                "Color:ControlDarkDark;ForeColor:White;}	Subtotal1{BackColor:ControlDarkDa" & _
                "rk;ForeColor:White;}	Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}	Sub" & _
                "total3{BackColor:ControlDarkDark;ForeColor:White;}	Subtotal4{BackColor:ControlDar" & _
                "kDark;ForeColor:White;}	Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}	"& _
                "")
        Me.F03_Grid_構成部品情報.TabIndex = 487
        Me.F03_Grid_構成部品情報.TabStop = False
        'F03_Text_開始月
        Me.F03_Text_開始月.AutoSize = False
        Me.F03_Text_開始月.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F03_Text_開始月.Location = New System.Drawing.Point(608, 57)
        Me.F03_Text_開始月.Mask = "####/##"
        Me.F03_Text_開始月.Name = "F03_Text_開始月"
        Me.F03_Text_開始月.Size = New System.Drawing.Size(152, 22)
        Me.F03_Text_開始月.TabIndex = 484
        Me.F03_Text_開始月.Text = "____/__"
        'F03_Text_終了月
        Me.F03_Text_終了月.AutoSize = False
        Me.F03_Text_終了月.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F03_Text_終了月.Location = New System.Drawing.Point(855, 57)
        Me.F03_Text_終了月.Mask = "####/##"
        Me.F03_Text_終了月.Name = "F03_Text_終了月"
        Me.F03_Text_終了月.Size = New System.Drawing.Size(128, 22)
        Me.F03_Text_終了月.TabIndex = 485
        Me.F03_Text_終了月.Text = "____/__"
        'F03_Grid_材料分類名称
        Me.F03_Grid_材料分類名称.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.F03_Grid_材料分類名称.ColumnInfo = "10,0,0,0,0,85,Columns:0{Width:60;}	1{Width:60;}	2{Width:60;}	3{Width:60;}	4{Width:" & _
            "60;}	5{Width:60;}	6{Width:60;}	7{Width:60;}	8{Width:60;}	9{Width:60;}	"
        Me.F03_Grid_材料分類名称.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Grid_材料分類名称.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.F03_Grid_材料分類名称.Location = New System.Drawing.Point(464, 106)
        Me.F03_Grid_材料分類名称.Name = "F03_Grid_材料分類名称"
        Me.F03_Grid_材料分類名称.Rows.Count = 0
        Me.F03_Grid_材料分類名称.Rows.Fixed = 0
        Me.F03_Grid_材料分類名称.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.F03_Grid_材料分類名称.Size = New System.Drawing.Size(420, 55)
        Me.F03_Grid_材料分類名称.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:MS UI Gothic, 9.75pt;}	Fixed{BackColor:Control;ForeColor:Cont" & _
                "rolText;Border:Flat,1,ControlDark,Both;}	Highlight{BackColor:Highlight;Fore" & _
                "Color:HighlightText;}	Search{BackColor:Highlight;ForeColor:HighlightText;}	Fr" & _
                "ozen{BackColor:Beige;}	EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlD" & _
                "arkDark,Both;}	GrandTotal{BackColor:Black;ForeColor:White;}	Subtotal0{Bac" & _
                "kColor:ControlDarkDark;ForeColor:White;}	Subtotal1{BackColor:ControlDarkD" & _
                "ark;ForeColor:White;}	Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}	Su" & _
                "btotal3{BackColor:ControlDarkDark;ForeColor:White;}	Subtotal4{BackColor:ControlDa" & _
                "rkDark;ForeColor:White;}	Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}	" & _
                "")
        Me.F03_Grid_材料分類名称.TabIndex = 486
        Me.F03_Grid_材料分類名称.TabStop = False
        'F03_製品用_ToolTip
        Me.F03_製品用_ToolTip.AutoPopDelay = 5000
        Me.F03_製品用_ToolTip.InitialDelay = 0
        Me.F03_製品用_ToolTip.ReshowDelay = 100
        Me.F03_製品用_ToolTip.ShowAlways = True
        'F03_Text_記入完了日
        Me.F03_Text_記入完了日.AutoSize = False
        Me.F03_Text_記入完了日.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F03_Text_記入完了日.Location = New System.Drawing.Point(608, 33)
        Me.F03_Text_記入完了日.Mask = "####/##/##"
        Me.F03_Text_記入完了日.Name = "F03_Text_記入完了日"
        Me.F03_Text_記入完了日.Size = New System.Drawing.Size(152, 22)
        Me.F03_Text_記入完了日.TabIndex = 481
        Me.F03_Text_記入完了日.Text = "____/__/__"
        'F03_製品用
        Me.Controls.Add(Me.F03_Text_記入完了日)
        Me.Controls.Add(Me.F03_Picture13_製品)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.F03_Picture15_製品)
        Me.Controls.Add(Me.F03_Picture28_製品)
        Me.Controls.Add(Me.F03_Grid_製品総質量)
        Me.Controls.Add(Me.F03_Picture12_製品)
        Me.Controls.Add(Me.F03_Label_L01_製品)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.F03_Picture11_製品)
        Me.Controls.Add(Me.F03_Picture_002_製品)
        Me.Controls.Add(Me.F03_Picture_001_製品)
        Me.Controls.Add(Me.F03_Picture9_製品)
        Me.Controls.Add(Me.F03_Picture14_製品)
        Me.Controls.Add(Me.F03_Picture3_製品)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.F03_Label_012_製品)
        Me.Controls.Add(Me.F03_Label_010_製品)
        Me.Controls.Add(Me.F03_Label_066_製品)
        Me.Controls.Add(Me.F03_Label_014_製品)
        Me.Controls.Add(Me.F03_Picture8_製品)
        Me.Controls.Add(Me.F03_Grid_加工形態合計)
        Me.Controls.Add(Me.F03_Grid_材料分類合計)
        Me.Controls.Add(Me.F03_Picyure_2_製品)
        Me.Controls.Add(Me.F03_Picture7_製品)
        Me.Controls.Add(Me.F03_Picture6_製品)
        Me.Controls.Add(Me.F03_Picture18_製品)
        Me.Controls.Add(Me.F03_Label_069_製品)
        Me.Controls.Add(Me.F03_Label_067_製品)
        Me.Controls.Add(Me.F03_Label_054_製品)
        Me.Controls.Add(Me.F03_Label_052_製品)
        Me.Controls.Add(Me.F03_Label_051_製品)
        Me.Controls.Add(Me.F03_Label_024_製品)
        Me.Controls.Add(Me.F03_Label_015_製品)
        Me.Controls.Add(Me.F03_Label_061_製品)
        Me.Controls.Add(Me.F03_Label_064_製品)
        Me.Controls.Add(Me.F03_Label_065_製品)
        Me.Controls.Add(Me.F03_Label_060_製品)
        Me.Controls.Add(Me.F03_Label_011_製品)
        Me.Controls.Add(Me.F03_Label_148_製品)
        Me.Controls.Add(Me.F03_Label_055_製品)
        Me.Controls.Add(Me.F03_Label_068_製品)
        Me.Controls.Add(Me.F03_Line_1_製品)
        Me.Controls.Add(Me.F03_Button_戻る_製品)
        Me.Controls.Add(Me.F03_Button_Cancel_製品)
        Me.Controls.Add(Me.F03_Button_UpDate_製品)
        Me.Controls.Add(Me.F03_Button_GuideIns_製品)
        Me.Controls.Add(Me.F03_Button_MenuSel_製品)
        Me.Controls.Add(Me.F03_Button_1_製品)
        Me.Controls.Add(Me.F03_Button_LineDel_製品)
        Me.Controls.Add(Me.F03_Button_LineIns_製品)
        Me.Controls.Add(Me.F03_Button_LineChk_製品)
        Me.Controls.Add(Me.F03_Button_SheetSum_製品)
        Me.Controls.Add(Me.F03_Button_SheetDel_製品)
        Me.Controls.Add(Me.F03_Button_SheetAdd_製品)
        Me.Controls.Add(Me.F03_Combo_部組名称)
        Me.Controls.Add(Me.F03_Label1_部組)
        Me.Controls.Add(Me.F03_Combo_影響種別)
        Me.Controls.Add(Me.F03_Label1_影響種別)
        Me.Controls.Add(Me.F03_Combo_計上ステージ)
        Me.Controls.Add(Me.F03_Combo_シート名称)
        Me.Controls.Add(Me.F03_Button_計上ステージ)
        Me.Controls.Add(Me.F03_Label1_シート名称)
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
        Me.Controls.Add(Me.F03_Label1_製品形式)
        Me.Controls.Add(Me.F03_Label1_製品分類名)
        Me.Controls.Add(Me.F03_Button_CADGet_製品)
        Me.Controls.Add(Me.F03_Label2_製品)
        Me.Controls.Add(Me.F03_Text_開始月)
        Me.Controls.Add(Me.F03_Text_終了月)
        Me.Controls.Add(Me.F03_Grid_材料分類名称)
        Me.Controls.Add(Me.F03_Grid_材料分類質量)
        Me.Controls.Add(Me.F03_Grid_製品重量合計)
        Me.Controls.Add(Me.F03_Picture_003_製品)
        Me.Controls.Add(Me.F03_Label_056_製品)
        Me.Controls.Add(Me.F03_Label_057_製品)
        Me.Controls.Add(Me.F03_Grid_組立形態合計)
        Me.Controls.Add(Me.F03_Label_013_製品)
        Me.Controls.Add(Me.F03_Grid_構成部品情報)
        Me.Name = "F03_製品用"
        Me.Size = New System.Drawing.Size(1000, 642)
        CType(Me.F03_Grid_製品総質量, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.F03_Grid_製品重量合計, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.F03_Grid_材料分類質量, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.F03_Grid_組立形態合計, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.F03_Grid_加工形態合計, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.F03_Grid_材料分類合計, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.F03_Grid_構成部品情報, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.F03_Grid_材料分類名称, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
