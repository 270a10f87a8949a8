Partial Class F17_JEMAI提供データ取込
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドして、コンポーネントの一覧をクリーンアップします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '現行の Form デザイナで必要です。
    Private components As System.ComponentModel.IContainer

	Public WithEvents F17_Text_Gentani As System.Windows.Forms.TextBox
    Public WithEvents F17_Text_Tokuseika As System.Windows.Forms.TextBox
	Public WithEvents F17_Text_Datasheet As System.Windows.Forms.TextBox
    Public WithEvents F17_戻る_特性化_Button As System.Windows.Forms.Button
    Public WithEvents F17_特性化_開始_Button As System.Windows.Forms.Button
	Public WithEvents F17_JEMAI提供_TabControl As System.Windows.Forms.TabControl
    Public WithEvents F17_原単位_TabPage As System.Windows.Forms.TabPage
    Public WithEvents F17_原単位_開始_Button As System.Windows.Forms.Button
    Public WithEvents F17_原単位_戻る_Button As System.Windows.Forms.Button
    Public WithEvents F17_特性化_TabPage As System.Windows.Forms.TabPage
    Public WithEvents F17_データシート取込_TabPage As System.Windows.Forms.TabPage
    Public WithEvents F17_データシート_開始_Button As System.Windows.Forms.Button
    Public WithEvents F17_データシート_戻る_Button As System.Windows.Forms.Button
	Public WithEvents F17_Button7 As System.Windows.Forms.Button
    Public WithEvents F17_Button8 As System.Windows.Forms.Button
	Public WithEvents F17_Button10 As System.Windows.Forms.Button
	Public WithEvents F17_Button11 As System.Windows.Forms.Button
    Public WithEvents F17_Button13 As System.Windows.Forms.Button
    Public WithEvents F17_Button14 As System.Windows.Forms.Button
    Public WithEvents F17_Button15 As System.Windows.Forms.Button
    Public WithEvents F17_Button16 As System.Windows.Forms.Button
    Public WithEvents F17_Button17 As System.Windows.Forms.Button
    Public WithEvents F17_Button18 As System.Windows.Forms.Button
    Public WithEvents F17_Label7 As System.Windows.Forms.Label
    Public WithEvents F17_Label1 As System.Windows.Forms.Label
    Public WithEvents F17_Label2 As System.Windows.Forms.Label
    Public WithEvents F17_Button_SheetAdd As System.Windows.Forms.Button
    Public WithEvents F17_Button_SheetDel As System.Windows.Forms.Button
    Public WithEvents F17_Button_Sheetsum As System.Windows.Forms.Button
    Public WithEvents F17_Button_LineChk As System.Windows.Forms.Button
    Public WithEvents F17_Button_LineDel As System.Windows.Forms.Button
    Public WithEvents F17_Button_MenuSel As System.Windows.Forms.Button
    Public WithEvents F17_Button_GuideIns As System.Windows.Forms.Button
    Public WithEvents F17_Button_Dummy2 As System.Windows.Forms.Button
    Public WithEvents F17_Button_LineIns As System.Windows.Forms.Button
    Public WithEvents F17_Button_CADGet As System.Windows.Forms.Button
    Public WithEvents F17_Line_001 As System.Windows.Forms.Label
    Public WithEvents F17_Button19 As System.Windows.Forms.Button
    Public WithEvents F17_Button20 As System.Windows.Forms.Button
    Public WithEvents F17_Button22 As System.Windows.Forms.Button
    Public WithEvents F17_Button23 As System.Windows.Forms.Button
    Public WithEvents F17_Button25 As System.Windows.Forms.Button
    Public WithEvents F17_Button26 As System.Windows.Forms.Button
    Public WithEvents F17_Button27 As System.Windows.Forms.Button
    Public WithEvents F17_Button28 As System.Windows.Forms.Button
    Public WithEvents F17_Button29 As System.Windows.Forms.Button
    Public WithEvents F17_Button30 As System.Windows.Forms.Button
    Public WithEvents F17_Label8 As System.Windows.Forms.Label
    Public WithEvents F17_Label3 As System.Windows.Forms.Label
    Public WithEvents F17_原単位_ファイル選択リスト As System.Windows.Forms.ListBox
	Public WithEvents F17_Tree_File_原単位 As System.Windows.Forms.TreeView
	Public WithEvents F17_Tree_File_特性化 As System.Windows.Forms.TreeView
	Public WithEvents F17_Tree_File_シート As System.Windows.Forms.TreeView
	Public WithEvents F17_特性化_ファイル選択リスト As System.Windows.Forms.ListBox
    Public WithEvents F17_HelpProvider As System.Windows.Forms.HelpProvider
    Private WithEvents F17_ToolTip As System.Windows.Forms.ToolTip
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F17_JEMAI提供データ取込))
		Me.F17_戻る_特性化_Button = New System.Windows.Forms.Button
		Me.F17_特性化_開始_Button = New System.Windows.Forms.Button
		Me.F17_JEMAI提供_TabControl = New System.Windows.Forms.TabControl
		Me.F17_原単位_TabPage = New System.Windows.Forms.TabPage
		Me.F17_原単位_ファイル選択リスト = New System.Windows.Forms.ListBox
		Me.F17_Tree_File_原単位 = New System.Windows.Forms.TreeView
		Me.F17_Text_Gentani = New System.Windows.Forms.TextBox
		Me.F17_Button7 = New System.Windows.Forms.Button
		Me.F17_Button8 = New System.Windows.Forms.Button
		Me.F17_原単位_開始_Button = New System.Windows.Forms.Button
		Me.F17_Button10 = New System.Windows.Forms.Button
		Me.F17_Button11 = New System.Windows.Forms.Button
		Me.F17_原単位_戻る_Button = New System.Windows.Forms.Button
		Me.F17_Button13 = New System.Windows.Forms.Button
		Me.F17_Button14 = New System.Windows.Forms.Button
		Me.F17_Button15 = New System.Windows.Forms.Button
		Me.F17_Button16 = New System.Windows.Forms.Button
		Me.F17_Button17 = New System.Windows.Forms.Button
		Me.F17_Button18 = New System.Windows.Forms.Button
		Me.F17_Label7 = New System.Windows.Forms.Label
		Me.F17_Label1 = New System.Windows.Forms.Label
		Me.F17_特性化_TabPage = New System.Windows.Forms.TabPage
		Me.F17_特性化_ファイル選択リスト = New System.Windows.Forms.ListBox
		Me.F17_Tree_File_特性化 = New System.Windows.Forms.TreeView
		Me.F17_Text_Tokuseika = New System.Windows.Forms.TextBox
		Me.F17_Label2 = New System.Windows.Forms.Label
		Me.F17_Button_SheetAdd = New System.Windows.Forms.Button
		Me.F17_Button_SheetDel = New System.Windows.Forms.Button
		Me.F17_Button_Sheetsum = New System.Windows.Forms.Button
		Me.F17_Button_LineChk = New System.Windows.Forms.Button
		Me.F17_Button_LineDel = New System.Windows.Forms.Button
		Me.F17_Button_MenuSel = New System.Windows.Forms.Button
		Me.F17_Button_GuideIns = New System.Windows.Forms.Button
		Me.F17_Button_Dummy2 = New System.Windows.Forms.Button
		Me.F17_Button_LineIns = New System.Windows.Forms.Button
		Me.F17_Button_CADGet = New System.Windows.Forms.Button
		Me.F17_Line_001 = New System.Windows.Forms.Label
		Me.F17_データシート取込_TabPage = New System.Windows.Forms.TabPage
		Me.F17_Tree_File_シート = New System.Windows.Forms.TreeView
		Me.F17_Text_Datasheet = New System.Windows.Forms.TextBox
		Me.F17_Button19 = New System.Windows.Forms.Button
		Me.F17_Button20 = New System.Windows.Forms.Button
		Me.F17_データシート_開始_Button = New System.Windows.Forms.Button
		Me.F17_Button22 = New System.Windows.Forms.Button
		Me.F17_Button23 = New System.Windows.Forms.Button
		Me.F17_データシート_戻る_Button = New System.Windows.Forms.Button
		Me.F17_Button25 = New System.Windows.Forms.Button
		Me.F17_Button26 = New System.Windows.Forms.Button
		Me.F17_Button27 = New System.Windows.Forms.Button
		Me.F17_Button28 = New System.Windows.Forms.Button
		Me.F17_Button29 = New System.Windows.Forms.Button
		Me.F17_Button30 = New System.Windows.Forms.Button
		Me.F17_Label8 = New System.Windows.Forms.Label
		Me.F17_Label3 = New System.Windows.Forms.Label
		Me.F17_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F17_HelpProvider = New System.Windows.Forms.HelpProvider
		Me.F17_JEMAI提供_TabControl.SuspendLayout()
		Me.F17_原単位_TabPage.SuspendLayout()
		Me.F17_特性化_TabPage.SuspendLayout()
		Me.F17_データシート取込_TabPage.SuspendLayout()
		Me.SuspendLayout()
		'
		'F17_戻る_特性化_Button
		'
		Me.F17_戻る_特性化_Button.BackColor = System.Drawing.SystemColors.Control
		Me.F17_戻る_特性化_Button.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_戻る_特性化_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_戻る_特性化_Button.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_戻る_特性化_Button.Location = New System.Drawing.Point(912, 584)
		Me.F17_戻る_特性化_Button.Name = "F17_戻る_特性化_Button"
		Me.F17_戻る_特性化_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_戻る_特性化_Button.Size = New System.Drawing.Size(81, 49)
		Me.F17_戻る_特性化_Button.TabIndex = 142
		Me.F17_戻る_特性化_Button.TabStop = False
		Me.F17_戻る_特性化_Button.Text = "戻る"
		Me.F17_ToolTip.SetToolTip(Me.F17_戻る_特性化_Button, "メニュー画面に戻ります。")
		'
		'F17_特性化_開始_Button
		'
		Me.F17_特性化_開始_Button.BackColor = System.Drawing.SystemColors.Control
		Me.F17_特性化_開始_Button.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_特性化_開始_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_特性化_開始_Button.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_特性化_開始_Button.Location = New System.Drawing.Point(832, 584)
		Me.F17_特性化_開始_Button.Name = "F17_特性化_開始_Button"
		Me.F17_特性化_開始_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_特性化_開始_Button.Size = New System.Drawing.Size(81, 49)
		Me.F17_特性化_開始_Button.TabIndex = 141
		Me.F17_特性化_開始_Button.TabStop = False
		Me.F17_特性化_開始_Button.Text = "開始"
		Me.F17_ToolTip.SetToolTip(Me.F17_特性化_開始_Button, "特性化係数の取り込みを開始します。")
		'
		'F17_JEMAI提供_TabControl
		'
		Me.F17_JEMAI提供_TabControl.Controls.Add(Me.F17_原単位_TabPage)
		Me.F17_JEMAI提供_TabControl.Controls.Add(Me.F17_特性化_TabPage)
		Me.F17_JEMAI提供_TabControl.Controls.Add(Me.F17_データシート取込_TabPage)
		Me.F17_JEMAI提供_TabControl.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_JEMAI提供_TabControl.ItemSize = New System.Drawing.Size(150, 30)
		Me.F17_JEMAI提供_TabControl.Location = New System.Drawing.Point(4, 8)
		Me.F17_JEMAI提供_TabControl.Name = "F17_JEMAI提供_TabControl"
		Me.F17_JEMAI提供_TabControl.SelectedIndex = 0
		Me.F17_JEMAI提供_TabControl.Size = New System.Drawing.Size(1008, 680)
		Me.F17_JEMAI提供_TabControl.TabIndex = 144
        Me.F17_ToolTip.SetToolTip(Me.F17_JEMAI提供_TabControl, "メニュー画面に戻ります。")
		'
		'F17_原単位_TabPage
		'
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_原単位_ファイル選択リスト)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Tree_File_原単位)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Text_Gentani)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button7)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button8)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_原単位_開始_Button)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button10)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button11)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_原単位_戻る_Button)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button13)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button14)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button15)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button16)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button17)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Button18)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Label7)
		Me.F17_原単位_TabPage.Controls.Add(Me.F17_Label1)
		Me.F17_原単位_TabPage.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.F17_原単位_TabPage.Location = New System.Drawing.Point(4, 34)
		Me.F17_原単位_TabPage.Name = "F17_原単位_TabPage"
		Me.F17_原単位_TabPage.Size = New System.Drawing.Size(1000, 642)
		Me.F17_原単位_TabPage.TabIndex = 0
		Me.F17_原単位_TabPage.Text = "エコリーフ原単位取込"
		'
		'F17_原単位_ファイル選択リスト
		'
		Me.F17_原単位_ファイル選択リスト.ItemHeight = 15
		Me.F17_原単位_ファイル選択リスト.Location = New System.Drawing.Point(520, 96)
		Me.F17_原単位_ファイル選択リスト.Name = "F17_原単位_ファイル選択リスト"
		Me.F17_原単位_ファイル選択リスト.Size = New System.Drawing.Size(256, 454)
		Me.F17_原単位_ファイル選択リスト.Sorted = True
		Me.F17_原単位_ファイル選択リスト.TabIndex = 282
        Me.F17_ToolTip.SetToolTip(Me.F17_原単位_ファイル選択リスト, "原単位のファイルを指定します。")
		'
		'F17_Tree_File_原単位
		'
		Me.F17_Tree_File_原単位.ImageIndex = -1
		Me.F17_Tree_File_原単位.Location = New System.Drawing.Point(248, 96)
		Me.F17_Tree_File_原単位.Name = "F17_Tree_File_原単位"
		Me.F17_Tree_File_原単位.SelectedImageIndex = -1
		Me.F17_Tree_File_原単位.Size = New System.Drawing.Size(256, 456)
		Me.F17_Tree_File_原単位.TabIndex = 281
        Me.F17_ToolTip.SetToolTip(Me.F17_Tree_File_原単位, "原単位Ｅｘｃｅｌファイルがあるフォルダーを指定します。")
		'
		'F17_Text_Gentani
		'
		Me.F17_Text_Gentani.BackColor = System.Drawing.Color.White
		Me.F17_Text_Gentani.ForeColor = System.Drawing.Color.Black
		Me.F17_Text_Gentani.Location = New System.Drawing.Point(248, 72)
		Me.F17_Text_Gentani.Name = "F17_Text_Gentani"
		Me.F17_Text_Gentani.ReadOnly = True
		Me.F17_Text_Gentani.Size = New System.Drawing.Size(528, 22)
		Me.F17_Text_Gentani.TabIndex = 280
		Me.F17_Text_Gentani.Text = ""
        Me.F17_ToolTip.SetToolTip(Me.F17_Text_Gentani, "現在選択されているフォルダ、又はファイル名称を表示します。")
		'
		'F17_Button7
		'
		Me.F17_Button7.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button7.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button7.Enabled = False
		Me.F17_Button7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button7.Location = New System.Drawing.Point(7, 584)
		Me.F17_Button7.Name = "F17_Button7"
		Me.F17_Button7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button7.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button7.TabIndex = 251
		Me.F17_Button7.TabStop = False
		'
		'F17_Button8
		'
		Me.F17_Button8.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button8.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button8.Enabled = False
		Me.F17_Button8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button8.Location = New System.Drawing.Point(88, 584)
		Me.F17_Button8.Name = "F17_Button8"
		Me.F17_Button8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button8.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button8.TabIndex = 252
		Me.F17_Button8.TabStop = False
		'
		'F17_原単位_開始_Button
		'
		Me.F17_原単位_開始_Button.BackColor = System.Drawing.SystemColors.Control
		Me.F17_原単位_開始_Button.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_原単位_開始_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_原単位_開始_Button.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_原単位_開始_Button.Location = New System.Drawing.Point(832, 584)
		Me.F17_原単位_開始_Button.Name = "F17_原単位_開始_Button"
		Me.F17_原単位_開始_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_原単位_開始_Button.Size = New System.Drawing.Size(81, 49)
		Me.F17_原単位_開始_Button.TabIndex = 261
		Me.F17_原単位_開始_Button.TabStop = False
		Me.F17_原単位_開始_Button.Text = "開始"
        Me.F17_ToolTip.SetToolTip(Me.F17_原単位_開始_Button, "原単位取り込みを開始します。")
		'
		'F17_Button10
		'
		Me.F17_Button10.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button10.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button10.Enabled = False
		Me.F17_Button10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button10.Location = New System.Drawing.Point(168, 584)
		Me.F17_Button10.Name = "F17_Button10"
		Me.F17_Button10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button10.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button10.TabIndex = 253
		Me.F17_Button10.TabStop = False
		'
		'F17_Button11
		'
		Me.F17_Button11.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button11.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button11.Enabled = False
		Me.F17_Button11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button11.Location = New System.Drawing.Point(255, 584)
		Me.F17_Button11.Name = "F17_Button11"
		Me.F17_Button11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button11.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button11.TabIndex = 254
		Me.F17_Button11.TabStop = False
		'
		'F17_原単位_戻る_Button
		'
		Me.F17_原単位_戻る_Button.BackColor = System.Drawing.SystemColors.Control
		Me.F17_原単位_戻る_Button.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_原単位_戻る_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_原単位_戻る_Button.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_原単位_戻る_Button.Location = New System.Drawing.Point(912, 584)
		Me.F17_原単位_戻る_Button.Name = "F17_原単位_戻る_Button"
		Me.F17_原単位_戻る_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_原単位_戻る_Button.Size = New System.Drawing.Size(81, 49)
		Me.F17_原単位_戻る_Button.TabIndex = 262
		Me.F17_原単位_戻る_Button.TabStop = False
		Me.F17_原単位_戻る_Button.Text = "戻る"
        Me.F17_ToolTip.SetToolTip(Me.F17_原単位_戻る_Button, "メニュー画面に戻ります。")
		'
		'F17_Button13
		'
		Me.F17_Button13.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button13.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button13.Enabled = False
		Me.F17_Button13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button13.Location = New System.Drawing.Point(416, 584)
		Me.F17_Button13.Name = "F17_Button13"
		Me.F17_Button13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button13.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button13.TabIndex = 256
		Me.F17_Button13.TabStop = False
		'
		'F17_Button14
		'
		Me.F17_Button14.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button14.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button14.Enabled = False
		Me.F17_Button14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button14.Location = New System.Drawing.Point(496, 584)
		Me.F17_Button14.Name = "F17_Button14"
		Me.F17_Button14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button14.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button14.TabIndex = 257
		Me.F17_Button14.TabStop = False
		'
		'F17_Button15
		'
		Me.F17_Button15.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button15.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button15.Enabled = False
		Me.F17_Button15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button15.Location = New System.Drawing.Point(576, 584)
		Me.F17_Button15.Name = "F17_Button15"
		Me.F17_Button15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button15.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button15.TabIndex = 258
		Me.F17_Button15.TabStop = False
		'
		'F17_Button16
		'
		Me.F17_Button16.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button16.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button16.Enabled = False
		Me.F17_Button16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button16.Location = New System.Drawing.Point(751, 584)
		Me.F17_Button16.Name = "F17_Button16"
		Me.F17_Button16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button16.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button16.TabIndex = 260
		Me.F17_Button16.TabStop = False
		'
		'F17_Button17
		'
		Me.F17_Button17.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button17.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button17.Enabled = False
		Me.F17_Button17.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button17.Location = New System.Drawing.Point(335, 584)
		Me.F17_Button17.Name = "F17_Button17"
		Me.F17_Button17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button17.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button17.TabIndex = 255
		Me.F17_Button17.TabStop = False
		'
		'F17_Button18
		'
		Me.F17_Button18.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button18.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button18.Enabled = False
		Me.F17_Button18.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button18.Location = New System.Drawing.Point(656, 584)
		Me.F17_Button18.Name = "F17_Button18"
		Me.F17_Button18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button18.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button18.TabIndex = 259
		Me.F17_Button18.TabStop = False
		'
		'F17_Label7
		'
		Me.F17_Label7.BackColor = System.Drawing.SystemColors.WindowText
		Me.F17_Label7.Location = New System.Drawing.Point(8, 576)
		Me.F17_Label7.Name = "F17_Label7"
		Me.F17_Label7.Size = New System.Drawing.Size(984, 1)
		Me.F17_Label7.TabIndex = 263
		'
		'F17_Label1
		'
		Me.F17_Label1.BackColor = System.Drawing.Color.Navy
		Me.F17_Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F17_Label1.ForeColor = System.Drawing.Color.White
		Me.F17_Label1.Location = New System.Drawing.Point(248, 45)
		Me.F17_Label1.Name = "F17_Label1"
		Me.F17_Label1.Size = New System.Drawing.Size(528, 24)
		Me.F17_Label1.TabIndex = 250
		Me.F17_Label1.Text = "[エコリーフ原単位 取込] ファイル選択(*.XLS)"
		Me.F17_Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'F17_特性化_TabPage
		'
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_特性化_ファイル選択リスト)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Tree_File_特性化)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Text_Tokuseika)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Label2)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_SheetAdd)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_SheetDel)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_特性化_開始_Button)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_Sheetsum)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_LineChk)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_戻る_特性化_Button)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_LineDel)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_MenuSel)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_GuideIns)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_Dummy2)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_LineIns)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Button_CADGet)
		Me.F17_特性化_TabPage.Controls.Add(Me.F17_Line_001)
		Me.F17_特性化_TabPage.Location = New System.Drawing.Point(4, 34)
		Me.F17_特性化_TabPage.Name = "F17_特性化_TabPage"
		Me.F17_特性化_TabPage.Size = New System.Drawing.Size(1000, 642)
		Me.F17_特性化_TabPage.TabIndex = 1
		Me.F17_特性化_TabPage.Text = "エコリーフ特性化係数取込"
		Me.F17_特性化_TabPage.Visible = False
		'
		'F17_特性化_ファイル選択リスト
		'
		Me.F17_特性化_ファイル選択リスト.ItemHeight = 15
		Me.F17_特性化_ファイル選択リスト.Location = New System.Drawing.Point(520, 96)
		Me.F17_特性化_ファイル選択リスト.Name = "F17_特性化_ファイル選択リスト"
		Me.F17_特性化_ファイル選択リスト.Size = New System.Drawing.Size(256, 469)
		Me.F17_特性化_ファイル選択リスト.Sorted = True
		Me.F17_特性化_ファイル選択リスト.TabIndex = 283
        Me.F17_ToolTip.SetToolTip(Me.F17_特性化_ファイル選択リスト, "特性化係数のファイルを指定します。")
		'
		'F17_Tree_File_特性化
		'
		Me.F17_Tree_File_特性化.ImageIndex = -1
		Me.F17_Tree_File_特性化.Location = New System.Drawing.Point(248, 96)
		Me.F17_Tree_File_特性化.Name = "F17_Tree_File_特性化"
		Me.F17_Tree_File_特性化.SelectedImageIndex = -1
		Me.F17_Tree_File_特性化.Size = New System.Drawing.Size(256, 472)
		Me.F17_Tree_File_特性化.TabIndex = 281
        Me.F17_ToolTip.SetToolTip(Me.F17_Tree_File_特性化, "特性化係数Ｅｘｃｅｌファイルがあるフォルダーを指定します。")
		'
		'F17_Text_Tokuseika
		'
		Me.F17_Text_Tokuseika.BackColor = System.Drawing.Color.White
		Me.F17_Text_Tokuseika.ForeColor = System.Drawing.Color.Black
		Me.F17_Text_Tokuseika.Location = New System.Drawing.Point(248, 72)
		Me.F17_Text_Tokuseika.Name = "F17_Text_Tokuseika"
		Me.F17_Text_Tokuseika.ReadOnly = True
		Me.F17_Text_Tokuseika.Size = New System.Drawing.Size(528, 22)
		Me.F17_Text_Tokuseika.TabIndex = 280
		Me.F17_Text_Tokuseika.Text = ""
        Me.F17_ToolTip.SetToolTip(Me.F17_Text_Tokuseika, "現在選択されているフォルダ、又はファイル名称を表示します。")
		'
		'F17_Label2
		'
		Me.F17_Label2.BackColor = System.Drawing.Color.Navy
		Me.F17_Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F17_Label2.ForeColor = System.Drawing.Color.White
		Me.F17_Label2.Location = New System.Drawing.Point(248, 45)
		Me.F17_Label2.Name = "F17_Label2"
		Me.F17_Label2.Size = New System.Drawing.Size(528, 24)
		Me.F17_Label2.TabIndex = 253
		Me.F17_Label2.Text = "[エコリーフ特性化係数 取込] ファイル選択(*.XLS)"
		Me.F17_Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'F17_Button_SheetAdd
		'
		Me.F17_Button_SheetAdd.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_SheetAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_SheetAdd.Enabled = False
		Me.F17_Button_SheetAdd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button_SheetAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_SheetAdd.Location = New System.Drawing.Point(8, 584)
		Me.F17_Button_SheetAdd.Name = "F17_Button_SheetAdd"
		Me.F17_Button_SheetAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_SheetAdd.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_SheetAdd.TabIndex = 131
		Me.F17_Button_SheetAdd.TabStop = False
		'
		'F17_Button_SheetDel
		'
		Me.F17_Button_SheetDel.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_SheetDel.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_SheetDel.Enabled = False
		Me.F17_Button_SheetDel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button_SheetDel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_SheetDel.Location = New System.Drawing.Point(88, 584)
		Me.F17_Button_SheetDel.Name = "F17_Button_SheetDel"
		Me.F17_Button_SheetDel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_SheetDel.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_SheetDel.TabIndex = 132
		Me.F17_Button_SheetDel.TabStop = False
		'
		'F17_Button_Sheetsum
		'
		Me.F17_Button_Sheetsum.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_Sheetsum.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_Sheetsum.Enabled = False
		Me.F17_Button_Sheetsum.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button_Sheetsum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_Sheetsum.Location = New System.Drawing.Point(168, 584)
		Me.F17_Button_Sheetsum.Name = "F17_Button_Sheetsum"
		Me.F17_Button_Sheetsum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_Sheetsum.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_Sheetsum.TabIndex = 133
		Me.F17_Button_Sheetsum.TabStop = False
		'
		'F17_Button_LineChk
		'
		Me.F17_Button_LineChk.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_LineChk.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_LineChk.Enabled = False
		Me.F17_Button_LineChk.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button_LineChk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_LineChk.Location = New System.Drawing.Point(256, 584)
		Me.F17_Button_LineChk.Name = "F17_Button_LineChk"
		Me.F17_Button_LineChk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_LineChk.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_LineChk.TabIndex = 134
		Me.F17_Button_LineChk.TabStop = False
		'
		'F17_Button_LineDel
		'
		Me.F17_Button_LineDel.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_LineDel.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_LineDel.Enabled = False
		Me.F17_Button_LineDel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button_LineDel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_LineDel.Location = New System.Drawing.Point(416, 584)
		Me.F17_Button_LineDel.Name = "F17_Button_LineDel"
		Me.F17_Button_LineDel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_LineDel.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_LineDel.TabIndex = 136
		Me.F17_Button_LineDel.TabStop = False
		'
		'F17_Button_MenuSel
		'
		Me.F17_Button_MenuSel.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_MenuSel.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_MenuSel.Enabled = False
		Me.F17_Button_MenuSel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button_MenuSel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_MenuSel.Location = New System.Drawing.Point(496, 584)
		Me.F17_Button_MenuSel.Name = "F17_Button_MenuSel"
		Me.F17_Button_MenuSel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_MenuSel.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_MenuSel.TabIndex = 137
		Me.F17_Button_MenuSel.TabStop = False
		'
		'F17_Button_GuideIns
		'
		Me.F17_Button_GuideIns.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_GuideIns.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_GuideIns.Enabled = False
		Me.F17_Button_GuideIns.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button_GuideIns.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_GuideIns.Location = New System.Drawing.Point(576, 584)
		Me.F17_Button_GuideIns.Name = "F17_Button_GuideIns"
		Me.F17_Button_GuideIns.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_GuideIns.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_GuideIns.TabIndex = 138
		Me.F17_Button_GuideIns.TabStop = False
		'
		'F17_Button_Dummy2
		'
		Me.F17_Button_Dummy2.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_Dummy2.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_Dummy2.Enabled = False
		Me.F17_Button_Dummy2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_Dummy2.Location = New System.Drawing.Point(752, 584)
		Me.F17_Button_Dummy2.Name = "F17_Button_Dummy2"
		Me.F17_Button_Dummy2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_Dummy2.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_Dummy2.TabIndex = 140
		Me.F17_Button_Dummy2.TabStop = False
		'
		'F17_Button_LineIns
		'
		Me.F17_Button_LineIns.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_LineIns.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_LineIns.Enabled = False
		Me.F17_Button_LineIns.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button_LineIns.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_LineIns.Location = New System.Drawing.Point(336, 584)
		Me.F17_Button_LineIns.Name = "F17_Button_LineIns"
		Me.F17_Button_LineIns.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_LineIns.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_LineIns.TabIndex = 135
		Me.F17_Button_LineIns.TabStop = False
		'
		'F17_Button_CADGet
		'
		Me.F17_Button_CADGet.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button_CADGet.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button_CADGet.Enabled = False
		Me.F17_Button_CADGet.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button_CADGet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button_CADGet.Location = New System.Drawing.Point(656, 584)
		Me.F17_Button_CADGet.Name = "F17_Button_CADGet"
		Me.F17_Button_CADGet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button_CADGet.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button_CADGet.TabIndex = 139
		Me.F17_Button_CADGet.TabStop = False
		'
		'F17_Line_001
		'
		Me.F17_Line_001.BackColor = System.Drawing.SystemColors.WindowText
		Me.F17_Line_001.Location = New System.Drawing.Point(8, 576)
		Me.F17_Line_001.Name = "F17_Line_001"
		Me.F17_Line_001.Size = New System.Drawing.Size(984, 1)
		Me.F17_Line_001.TabIndex = 143
		'
		'F17_データシート取込_TabPage
		'
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Tree_File_シート)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Text_Datasheet)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button19)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button20)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_データシート_開始_Button)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button22)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button23)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_データシート_戻る_Button)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button25)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button26)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button27)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button28)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button29)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Button30)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Label8)
		Me.F17_データシート取込_TabPage.Controls.Add(Me.F17_Label3)
		Me.F17_データシート取込_TabPage.Location = New System.Drawing.Point(4, 34)
		Me.F17_データシート取込_TabPage.Name = "F17_データシート取込_TabPage"
		Me.F17_データシート取込_TabPage.Size = New System.Drawing.Size(1000, 642)
		Me.F17_データシート取込_TabPage.TabIndex = 2
		Me.F17_データシート取込_TabPage.Text = "データシート取込"
		Me.F17_データシート取込_TabPage.Visible = False
		'
		'F17_Tree_File_シート
		'
		Me.F17_Tree_File_シート.ImageIndex = -1
		Me.F17_Tree_File_シート.Location = New System.Drawing.Point(248, 104)
		Me.F17_Tree_File_シート.Name = "F17_Tree_File_シート"
		Me.F17_Tree_File_シート.SelectedImageIndex = -1
		Me.F17_Tree_File_シート.Size = New System.Drawing.Size(488, 456)
		Me.F17_Tree_File_シート.TabIndex = 281
        Me.F17_ToolTip.SetToolTip(Me.F17_Tree_File_シート, "データシートＥｘｃｅｌファイルがあるフォルダーを指定します。")
		'
		'F17_Text_Datasheet
		'
		Me.F17_Text_Datasheet.BackColor = System.Drawing.Color.White
		Me.F17_Text_Datasheet.ForeColor = System.Drawing.Color.Black
		Me.F17_Text_Datasheet.Location = New System.Drawing.Point(248, 72)
		Me.F17_Text_Datasheet.Name = "F17_Text_Datasheet"
		Me.F17_Text_Datasheet.ReadOnly = True
		Me.F17_Text_Datasheet.Size = New System.Drawing.Size(488, 22)
		Me.F17_Text_Datasheet.TabIndex = 280
		Me.F17_Text_Datasheet.Text = ""
        Me.F17_ToolTip.SetToolTip(Me.F17_Text_Datasheet, "現在選択されているフォルダ、又はファイル名称を表示します。")
		'
		'F17_Button19
		'
		Me.F17_Button19.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button19.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button19.Enabled = False
		Me.F17_Button19.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button19.Location = New System.Drawing.Point(8, 584)
		Me.F17_Button19.Name = "F17_Button19"
		Me.F17_Button19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button19.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button19.TabIndex = 257
		Me.F17_Button19.TabStop = False
		'
		'F17_Button20
		'
		Me.F17_Button20.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button20.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button20.Enabled = False
		Me.F17_Button20.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button20.Location = New System.Drawing.Point(88, 584)
		Me.F17_Button20.Name = "F17_Button20"
		Me.F17_Button20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button20.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button20.TabIndex = 258
		Me.F17_Button20.TabStop = False
		'
		'F17_データシート_開始_Button
		'
		Me.F17_データシート_開始_Button.BackColor = System.Drawing.SystemColors.Control
		Me.F17_データシート_開始_Button.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_データシート_開始_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_データシート_開始_Button.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_データシート_開始_Button.Location = New System.Drawing.Point(831, 584)
		Me.F17_データシート_開始_Button.Name = "F17_データシート_開始_Button"
		Me.F17_データシート_開始_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_データシート_開始_Button.Size = New System.Drawing.Size(81, 49)
		Me.F17_データシート_開始_Button.TabIndex = 267
		Me.F17_データシート_開始_Button.TabStop = False
		Me.F17_データシート_開始_Button.Text = "開始"
        Me.F17_ToolTip.SetToolTip(Me.F17_データシート_開始_Button, "データシートの取り込みを開始します。")
		'
		'F17_Button22
		'
		Me.F17_Button22.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button22.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button22.Enabled = False
		Me.F17_Button22.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button22.Location = New System.Drawing.Point(168, 584)
		Me.F17_Button22.Name = "F17_Button22"
		Me.F17_Button22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button22.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button22.TabIndex = 259
		Me.F17_Button22.TabStop = False
		'
		'F17_Button23
		'
		Me.F17_Button23.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button23.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button23.Enabled = False
		Me.F17_Button23.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button23.Location = New System.Drawing.Point(255, 584)
		Me.F17_Button23.Name = "F17_Button23"
		Me.F17_Button23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button23.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button23.TabIndex = 260
		Me.F17_Button23.TabStop = False
		'
		'F17_データシート_戻る_Button
		'
		Me.F17_データシート_戻る_Button.BackColor = System.Drawing.SystemColors.Control
		Me.F17_データシート_戻る_Button.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_データシート_戻る_Button.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_データシート_戻る_Button.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_データシート_戻る_Button.Location = New System.Drawing.Point(912, 584)
		Me.F17_データシート_戻る_Button.Name = "F17_データシート_戻る_Button"
		Me.F17_データシート_戻る_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_データシート_戻る_Button.Size = New System.Drawing.Size(81, 49)
		Me.F17_データシート_戻る_Button.TabIndex = 268
		Me.F17_データシート_戻る_Button.TabStop = False
		Me.F17_データシート_戻る_Button.Text = "戻る"
        Me.F17_ToolTip.SetToolTip(Me.F17_データシート_戻る_Button, "メニュー画面に戻ります。")
		'
		'F17_Button25
		'
		Me.F17_Button25.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button25.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button25.Enabled = False
		Me.F17_Button25.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button25.Location = New System.Drawing.Point(416, 584)
		Me.F17_Button25.Name = "F17_Button25"
		Me.F17_Button25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button25.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button25.TabIndex = 262
		Me.F17_Button25.TabStop = False
		'
		'F17_Button26
		'
		Me.F17_Button26.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button26.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button26.Enabled = False
		Me.F17_Button26.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button26.Location = New System.Drawing.Point(496, 584)
		Me.F17_Button26.Name = "F17_Button26"
		Me.F17_Button26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button26.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button26.TabIndex = 263
		Me.F17_Button26.TabStop = False
		'
		'F17_Button27
		'
		Me.F17_Button27.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button27.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button27.Enabled = False
		Me.F17_Button27.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button27.Location = New System.Drawing.Point(576, 584)
		Me.F17_Button27.Name = "F17_Button27"
		Me.F17_Button27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button27.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button27.TabIndex = 264
		Me.F17_Button27.TabStop = False
		'
		'F17_Button28
		'
		Me.F17_Button28.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button28.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button28.Enabled = False
		Me.F17_Button28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button28.Location = New System.Drawing.Point(750, 584)
		Me.F17_Button28.Name = "F17_Button28"
		Me.F17_Button28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button28.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button28.TabIndex = 266
		Me.F17_Button28.TabStop = False
		'
		'F17_Button29
		'
		Me.F17_Button29.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button29.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button29.Enabled = False
		Me.F17_Button29.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button29.Location = New System.Drawing.Point(335, 584)
		Me.F17_Button29.Name = "F17_Button29"
		Me.F17_Button29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button29.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button29.TabIndex = 261
		Me.F17_Button29.TabStop = False
		'
		'F17_Button30
		'
		Me.F17_Button30.BackColor = System.Drawing.SystemColors.Control
		Me.F17_Button30.Cursor = System.Windows.Forms.Cursors.Default
		Me.F17_Button30.Enabled = False
		Me.F17_Button30.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.F17_Button30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.F17_Button30.Location = New System.Drawing.Point(656, 584)
		Me.F17_Button30.Name = "F17_Button30"
		Me.F17_Button30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.F17_Button30.Size = New System.Drawing.Size(81, 49)
		Me.F17_Button30.TabIndex = 265
		Me.F17_Button30.TabStop = False
		'
		'F17_Label8
		'
		Me.F17_Label8.BackColor = System.Drawing.SystemColors.WindowText
		Me.F17_Label8.Location = New System.Drawing.Point(8, 576)
		Me.F17_Label8.Name = "F17_Label8"
		Me.F17_Label8.Size = New System.Drawing.Size(984, 1)
		Me.F17_Label8.TabIndex = 269
		'
		'F17_Label3
		'
		Me.F17_Label3.BackColor = System.Drawing.Color.Navy
		Me.F17_Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.F17_Label3.ForeColor = System.Drawing.Color.White
		Me.F17_Label3.Location = New System.Drawing.Point(248, 45)
		Me.F17_Label3.Name = "F17_Label3"
		Me.F17_Label3.Size = New System.Drawing.Size(488, 24)
		Me.F17_Label3.TabIndex = 256
		Me.F17_Label3.Text = "[データシート 取込] 格納先フォルダ選択"
		Me.F17_Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
		'F17_HelpProvider
		'
        Me.F17_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
		'F17_JEMAI提供データ取込
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(1018, 703)
		Me.Controls.Add(Me.F17_JEMAI提供_TabControl)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F17_HelpProvider.SetHelpKeyword(Me, "JEMAI提供データ取込（機能概要）")
        Me.F17_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F17_HelpProvider.SetHelpString(Me, "JEMAI提供データ取込（機能概要）")
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "F17_JEMAI提供データ取込"
		Me.F17_HelpProvider.SetShowHelp(Me, True)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "エコリーフ環境ラベル作成支援システム－[JEMAI提供データ取込]"
		Me.F17_JEMAI提供_TabControl.ResumeLayout(False)
		Me.F17_原単位_TabPage.ResumeLayout(False)
		Me.F17_特性化_TabPage.ResumeLayout(False)
		Me.F17_データシート取込_TabPage.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
