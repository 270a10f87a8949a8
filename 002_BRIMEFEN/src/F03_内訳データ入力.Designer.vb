<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F03_内訳データ入力
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 次のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F03_内訳データ入力))
        Me.F03_内訳データ入力_Tab = New System.Windows.Forms.TabControl
        Me.F03_部組操作_Page = New System.Windows.Forms.TabPage
        Me.F03_Label_SubTitle_部組 = New System.Windows.Forms.Label
        Me.F03_TextBox_Katashiki_部組 = New System.Windows.Forms.TextBox
        Me.F03_TreeView_部組 = New System.Windows.Forms.TreeView
        Me.F03_Label243_部組 = New System.Windows.Forms.Label
        Me.F03_Button_戻る_部組 = New System.Windows.Forms.Button
        Me.F03_Button62_部組 = New System.Windows.Forms.Button
        Me.F03_Button63_部組 = New System.Windows.Forms.Button
        Me.F03_Button64_部組 = New System.Windows.Forms.Button
        Me.F03_Button65_部組 = New System.Windows.Forms.Button
        Me.F03_Button66_部組 = New System.Windows.Forms.Button
        Me.F03_Button_Delete_部組 = New System.Windows.Forms.Button
        Me.F03_Button_名称変更_部組 = New System.Windows.Forms.Button
        Me.F03_Button_SheetDel_部組 = New System.Windows.Forms.Button
        Me.F03_Button_SheetAdd_部組 = New System.Windows.Forms.Button
        Me.F03_Button_Copy_部組 = New System.Windows.Forms.Button
        Me.F03_Button_追加_部組 = New System.Windows.Forms.Button
        Me.F03_Label245_部組 = New System.Windows.Forms.Label
        Me.F03_Button73_部組 = New System.Windows.Forms.Button
        Me.F03_製品用_Page = New System.Windows.Forms.TabPage
        Me.F03_Picture10_製品 = New System.Windows.Forms.PictureBox
        Me.F03_製造サイト用_Page = New System.Windows.Forms.TabPage
        Me.F03_ステージ_物流_Page = New System.Windows.Forms.TabPage
        Me.F03_ステージ_使用_Page = New System.Windows.Forms.TabPage
        Me.F03_ステージ_廃棄_Page = New System.Windows.Forms.TabPage
        Me.F03_ステージ_リサイクル_Page = New System.Windows.Forms.TabPage
        Me.F03_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F03_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.F03_内訳データ入力_Tab.SuspendLayout()
        Me.F03_部組操作_Page.SuspendLayout()
        Me.F03_製品用_Page.SuspendLayout()
        Me.SuspendLayout()
        '
        'F03_内訳データ入力_Tab
        '
        Me.F03_内訳データ入力_Tab.Controls.Add(Me.F03_部組操作_Page)
        Me.F03_内訳データ入力_Tab.Controls.Add(Me.F03_製品用_Page)
        Me.F03_内訳データ入力_Tab.Controls.Add(Me.F03_製造サイト用_Page)
        Me.F03_内訳データ入力_Tab.Controls.Add(Me.F03_ステージ_物流_Page)
        Me.F03_内訳データ入力_Tab.Controls.Add(Me.F03_ステージ_使用_Page)
        Me.F03_内訳データ入力_Tab.Controls.Add(Me.F03_ステージ_廃棄_Page)
        Me.F03_内訳データ入力_Tab.Controls.Add(Me.F03_ステージ_リサイクル_Page)
        Me.F03_内訳データ入力_Tab.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_内訳データ入力_Tab, "内訳データ入力メニュー(目次)")
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_内訳データ入力_Tab, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me.F03_内訳データ入力_Tab, "内訳データ入力メニュー(目次)")
        Me.F03_内訳データ入力_Tab.ItemSize = New System.Drawing.Size(100, 30)
        Me.F03_内訳データ入力_Tab.Location = New System.Drawing.Point(4, 8)
        Me.F03_内訳データ入力_Tab.Name = "F03_内訳データ入力_Tab"
        Me.F03_内訳データ入力_Tab.SelectedIndex = 0
        Me.F03_HelpProvider.SetShowHelp(Me.F03_内訳データ入力_Tab, True)
        Me.F03_内訳データ入力_Tab.Size = New System.Drawing.Size(1008, 680)
        Me.F03_内訳データ入力_Tab.TabIndex = 0
        '
        'F03_部組操作_Page
        '
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Label_SubTitle_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_TextBox_Katashiki_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_TreeView_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Label243_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button_戻る_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button62_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button63_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button64_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button65_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button66_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button_Delete_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button_名称変更_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button_SheetDel_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button_SheetAdd_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button_Copy_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button_追加_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Label245_部組)
        Me.F03_部組操作_Page.Controls.Add(Me.F03_Button73_部組)
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_部組操作_Page, "部組概要")
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_部組操作_Page, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me.F03_部組操作_Page, "部組概要")
        Me.F03_部組操作_Page.Location = New System.Drawing.Point(4, 34)
        Me.F03_部組操作_Page.Name = "F03_部組操作_Page"
        Me.F03_HelpProvider.SetShowHelp(Me.F03_部組操作_Page, True)
        Me.F03_部組操作_Page.Size = New System.Drawing.Size(1000, 642)
        Me.F03_部組操作_Page.TabIndex = 6
        Me.F03_部組操作_Page.Text = "部組操作"
        '
        'F03_Label_SubTitle_部組
        '
        Me.F03_Label_SubTitle_部組.BackColor = System.Drawing.Color.Transparent
        Me.F03_Label_SubTitle_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_SubTitle_部組.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_SubTitle_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Label_SubTitle_部組.Location = New System.Drawing.Point(227, 16)
        Me.F03_Label_SubTitle_部組.Name = "F03_Label_SubTitle_部組"
        Me.F03_Label_SubTitle_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_SubTitle_部組.Size = New System.Drawing.Size(569, 33)
        Me.F03_Label_SubTitle_部組.TabIndex = 392
        Me.F03_Label_SubTitle_部組.Text = "部組操作"
        Me.F03_Label_SubTitle_部組.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F03_TextBox_Katashiki_部組
        '
        Me.F03_TextBox_Katashiki_部組.BackColor = System.Drawing.Color.White
        Me.F03_TextBox_Katashiki_部組.ForeColor = System.Drawing.Color.Black
        Me.F03_TextBox_Katashiki_部組.Location = New System.Drawing.Point(414, 72)
        Me.F03_TextBox_Katashiki_部組.Name = "F03_TextBox_Katashiki_部組"
        Me.F03_TextBox_Katashiki_部組.ReadOnly = True
        Me.F03_TextBox_Katashiki_部組.Size = New System.Drawing.Size(284, 22)
        Me.F03_TextBox_Katashiki_部組.TabIndex = 390
        Me.F03_TextBox_Katashiki_部組.Text = ""
        Me.F03_ToolTip.SetToolTip(Me.F03_TextBox_Katashiki_部組, "選択されている製品形式を表示します。")
        '
        'F03_TreeView_部組
        '
        Me.F03_TreeView_部組.ImageIndex = -1
        Me.F03_TreeView_部組.Location = New System.Drawing.Point(302, 96)
        Me.F03_TreeView_部組.Name = "F03_TreeView_部組"
        Me.F03_TreeView_部組.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("部組1", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("製品用", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("シート11"), New System.Windows.Forms.TreeNode("シート12")}), New System.Windows.Forms.TreeNode("サイト用", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("シート21"), New System.Windows.Forms.TreeNode("シート22")})})})
        Me.F03_TreeView_部組.SelectedImageIndex = -1
        Me.F03_TreeView_部組.Size = New System.Drawing.Size(396, 464)
        Me.F03_TreeView_部組.TabIndex = 388
        Me.F03_ToolTip.SetToolTip(Me.F03_TreeView_部組, "操作する部組、シートを選択します。")
        '
        'F03_Label243_部組
        '
        Me.F03_Label243_部組.BackColor = System.Drawing.SystemColors.WindowText
        Me.F03_Label243_部組.Location = New System.Drawing.Point(8, 576)
        Me.F03_Label243_部組.Name = "F03_Label243_部組"
        Me.F03_Label243_部組.Size = New System.Drawing.Size(982, 1)
        Me.F03_Label243_部組.TabIndex = 387
        '
        'F03_Button_戻る_部組
        '
        Me.F03_Button_戻る_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_戻る_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_戻る_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_戻る_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_戻る_部組.Location = New System.Drawing.Point(920, 592)
        Me.F03_Button_戻る_部組.Name = "F03_Button_戻る_部組"
        Me.F03_Button_戻る_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_戻る_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_戻る_部組.TabIndex = 386
        Me.F03_Button_戻る_部組.TabStop = False
        Me.F03_Button_戻る_部組.Text = "戻る"
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_戻る_部組, "メニュー画面へ戻ります。")
        '
        'F03_Button62_部組
        '
        Me.F03_Button62_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button62_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button62_部組.Enabled = False
        Me.F03_Button62_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Button62_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button62_部組.Location = New System.Drawing.Point(848, 592)
        Me.F03_Button62_部組.Name = "F03_Button62_部組"
        Me.F03_Button62_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button62_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button62_部組.TabIndex = 385
        Me.F03_Button62_部組.TabStop = False
        '
        'F03_Button63_部組
        '
        Me.F03_Button63_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button63_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button63_部組.Enabled = False
        Me.F03_Button63_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Button63_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button63_部組.Location = New System.Drawing.Point(776, 592)
        Me.F03_Button63_部組.Name = "F03_Button63_部組"
        Me.F03_Button63_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button63_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button63_部組.TabIndex = 384
        Me.F03_Button63_部組.TabStop = False
        '
        'F03_Button64_部組
        '
        Me.F03_Button64_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button64_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button64_部組.Enabled = False
        Me.F03_Button64_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Button64_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button64_部組.Location = New System.Drawing.Point(608, 592)
        Me.F03_Button64_部組.Name = "F03_Button64_部組"
        Me.F03_Button64_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button64_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button64_部組.TabIndex = 383
        Me.F03_Button64_部組.TabStop = False
        '
        'F03_Button65_部組
        '
        Me.F03_Button65_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button65_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button65_部組.Enabled = False
        Me.F03_Button65_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Button65_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button65_部組.Location = New System.Drawing.Point(536, 592)
        Me.F03_Button65_部組.Name = "F03_Button65_部組"
        Me.F03_Button65_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button65_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button65_部組.TabIndex = 382
        Me.F03_Button65_部組.TabStop = False
        '
        'F03_Button66_部組
        '
        Me.F03_Button66_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button66_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button66_部組.Enabled = False
        Me.F03_Button66_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button66_部組.Location = New System.Drawing.Point(464, 592)
        Me.F03_Button66_部組.Name = "F03_Button66_部組"
        Me.F03_Button66_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button66_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button66_部組.TabIndex = 381
        Me.F03_Button66_部組.TabStop = False
        '
        'F03_Button_Delete_部組
        '
        Me.F03_Button_Delete_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_Delete_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_Delete_部組.Enabled = False
        Me.F03_Button_Delete_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Button_Delete_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_Delete_部組.Location = New System.Drawing.Point(152, 592)
        Me.F03_Button_Delete_部組.Name = "F03_Button_Delete_部組"
        Me.F03_Button_Delete_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_Delete_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_Delete_部組.TabIndex = 380
        Me.F03_Button_Delete_部組.TabStop = False
        Me.F03_Button_Delete_部組.Text = "部組削除"
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_Delete_部組, "部組を削除します。")
        '
        'F03_Button_名称変更_部組
        '
        Me.F03_Button_名称変更_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_名称変更_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_名称変更_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_名称変更_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_名称変更_部組.Location = New System.Drawing.Point(392, 592)
        Me.F03_Button_名称変更_部組.Name = "F03_Button_名称変更_部組"
        Me.F03_Button_名称変更_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_名称変更_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_名称変更_部組.TabIndex = 379
        Me.F03_Button_名称変更_部組.TabStop = False
        Me.F03_Button_名称変更_部組.Text = "名称変更"
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_名称変更_部組, "選択部組名称を変更をします。")
        '
        'F03_Button_SheetDel_部組
        '
        Me.F03_Button_SheetDel_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_SheetDel_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_SheetDel_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_SheetDel_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_SheetDel_部組.Location = New System.Drawing.Point(320, 592)
        Me.F03_Button_SheetDel_部組.Name = "F03_Button_SheetDel_部組"
        Me.F03_Button_SheetDel_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_SheetDel_部組.TabIndex = 378
        Me.F03_Button_SheetDel_部組.TabStop = False
        Me.F03_Button_SheetDel_部組.Text = "シート削除"
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_SheetDel_部組, "シートの削除をします。")
        '
        'F03_Button_SheetAdd_部組
        '
        Me.F03_Button_SheetAdd_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_SheetAdd_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_SheetAdd_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_SheetAdd_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_SheetAdd_部組.Location = New System.Drawing.Point(248, 592)
        Me.F03_Button_SheetAdd_部組.Name = "F03_Button_SheetAdd_部組"
        Me.F03_Button_SheetAdd_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_SheetAdd_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_SheetAdd_部組.TabIndex = 377
        Me.F03_Button_SheetAdd_部組.TabStop = False
        Me.F03_Button_SheetAdd_部組.Text = "シート追加"
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_SheetAdd_部組, "新規シートの追加をします。")
        '
        'F03_Button_Copy_部組
        '
        Me.F03_Button_Copy_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_Copy_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_Copy_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_Copy_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_Copy_部組.Location = New System.Drawing.Point(80, 592)
        Me.F03_Button_Copy_部組.Name = "F03_Button_Copy_部組"
        Me.F03_Button_Copy_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_Copy_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_Copy_部組.TabIndex = 376
        Me.F03_Button_Copy_部組.TabStop = False
        Me.F03_Button_Copy_部組.Text = "部組複写"
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_Copy_部組, "複写部組を作成します。")
        '
        'F03_Button_追加_部組
        '
        Me.F03_Button_追加_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_追加_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_追加_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.F03_Button_追加_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button_追加_部組.Location = New System.Drawing.Point(8, 592)
        Me.F03_Button_追加_部組.Name = "F03_Button_追加_部組"
        Me.F03_Button_追加_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button_追加_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button_追加_部組.TabIndex = 375
        Me.F03_Button_追加_部組.TabStop = False
        Me.F03_Button_追加_部組.Text = "部組追加"
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_追加_部組, "新規部組の追加をします。")
        '
        'F03_Label245_部組
        '
        Me.F03_Label245_部組.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F03_Label245_部組.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label245_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label245_部組.ForeColor = System.Drawing.Color.White
        Me.F03_Label245_部組.Location = New System.Drawing.Point(302, 72)
        Me.F03_Label245_部組.Name = "F03_Label245_部組"
        Me.F03_Label245_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label245_部組.Size = New System.Drawing.Size(108, 22)
        Me.F03_Label245_部組.TabIndex = 14
        Me.F03_Label245_部組.Text = "製品形式"
        Me.F03_Label245_部組.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Button73_部組
        '
        Me.F03_Button73_部組.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button73_部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button73_部組.Enabled = False
        Me.F03_Button73_部組.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Button73_部組.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Button73_部組.Location = New System.Drawing.Point(680, 592)
        Me.F03_Button73_部組.Name = "F03_Button73_部組"
        Me.F03_Button73_部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Button73_部組.Size = New System.Drawing.Size(72, 49)
        Me.F03_Button73_部組.TabIndex = 383
        Me.F03_Button73_部組.TabStop = False
        '
        'F03_製品用_Page
        '
        Me.F03_製品用_Page.Controls.Add(Me.F03_Picture10_製品)
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_製品用_Page, "製品用入力")
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_製品用_Page, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me.F03_製品用_Page, "製品用入力")
        Me.F03_製品用_Page.Location = New System.Drawing.Point(4, 34)
        Me.F03_製品用_Page.Name = "F03_製品用_Page"
        Me.F03_HelpProvider.SetShowHelp(Me.F03_製品用_Page, True)
        Me.F03_製品用_Page.Size = New System.Drawing.Size(1000, 642)
        Me.F03_製品用_Page.TabIndex = 0
        Me.F03_製品用_Page.Text = "製品用"
        '
        'F03_Picture10_製品
        '
        Me.F03_Picture10_製品.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.F03_Picture10_製品.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Picture10_製品.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Picture10_製品.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Picture10_製品.Location = New System.Drawing.Point(1016, 432)
        Me.F03_Picture10_製品.Name = "F03_Picture10_製品"
        Me.F03_Picture10_製品.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Picture10_製品.Size = New System.Drawing.Size(1, 38)
        Me.F03_Picture10_製品.TabIndex = 457
        Me.F03_Picture10_製品.TabStop = False
        '
        'F03_製造サイト用_Page
        '
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_製造サイト用_Page, "製造サイト用入力（機能概要）")
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_製造サイト用_Page, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me.F03_製造サイト用_Page, "製造サイト用入力（機能概要）")
        Me.F03_製造サイト用_Page.Location = New System.Drawing.Point(4, 34)
        Me.F03_製造サイト用_Page.Name = "F03_製造サイト用_Page"
        Me.F03_HelpProvider.SetShowHelp(Me.F03_製造サイト用_Page, True)
        Me.F03_製造サイト用_Page.Size = New System.Drawing.Size(1000, 642)
        Me.F03_製造サイト用_Page.TabIndex = 1
        Me.F03_製造サイト用_Page.Text = "製造サイト用"
        '
        'F03_ステージ_物流_Page
        '
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_ステージ_物流_Page, "ステージ用（【物流】【使用】【廃棄】【リサイクル】）")
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_ステージ_物流_Page, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me.F03_ステージ_物流_Page, "ステージ用（【物流】【使用】【廃棄】【リサイクル】）")
        Me.F03_ステージ_物流_Page.Location = New System.Drawing.Point(4, 34)
        Me.F03_ステージ_物流_Page.Name = "F03_ステージ_物流_Page"
        Me.F03_HelpProvider.SetShowHelp(Me.F03_ステージ_物流_Page, True)
        Me.F03_ステージ_物流_Page.Size = New System.Drawing.Size(1000, 642)
        Me.F03_ステージ_物流_Page.TabIndex = 2
        Me.F03_ステージ_物流_Page.Text = "ステージ用(物流)"
        '
        'F03_ステージ_使用_Page
        '
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_ステージ_使用_Page, "ステージ用（【物流】【使用】【廃棄】【リサイクル】）")
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_ステージ_使用_Page, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me.F03_ステージ_使用_Page, "ステージ用（【物流】【使用】【廃棄】【リサイクル】）")
        Me.F03_ステージ_使用_Page.Location = New System.Drawing.Point(4, 34)
        Me.F03_ステージ_使用_Page.Name = "F03_ステージ_使用_Page"
        Me.F03_HelpProvider.SetShowHelp(Me.F03_ステージ_使用_Page, True)
        Me.F03_ステージ_使用_Page.Size = New System.Drawing.Size(1000, 642)
        Me.F03_ステージ_使用_Page.TabIndex = 3
        Me.F03_ステージ_使用_Page.Text = "ステージ用(使用)"
        '
        'F03_ステージ_廃棄_Page
        '
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_ステージ_廃棄_Page, "ステージ用（【物流】【使用】【廃棄】【リサイクル】）")
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_ステージ_廃棄_Page, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me.F03_ステージ_廃棄_Page, "ステージ用（【物流】【使用】【廃棄】【リサイクル】）")
        Me.F03_ステージ_廃棄_Page.Location = New System.Drawing.Point(4, 34)
        Me.F03_ステージ_廃棄_Page.Name = "F03_ステージ_廃棄_Page"
        Me.F03_HelpProvider.SetShowHelp(Me.F03_ステージ_廃棄_Page, True)
        Me.F03_ステージ_廃棄_Page.Size = New System.Drawing.Size(1000, 642)
        Me.F03_ステージ_廃棄_Page.TabIndex = 4
        Me.F03_ステージ_廃棄_Page.Text = "ステージ用(廃棄)"
        '
        'F03_ステージ_リサイクル_Page
        '
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_ステージ_リサイクル_Page, "ステージ用（【物流】【使用】【廃棄】【リサイクル】）")
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_ステージ_リサイクル_Page, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me.F03_ステージ_リサイクル_Page, "ステージ用（【物流】【使用】【廃棄】【リサイクル】）")
        Me.F03_ステージ_リサイクル_Page.Location = New System.Drawing.Point(4, 34)
        Me.F03_ステージ_リサイクル_Page.Name = "F03_ステージ_リサイクル_Page"
        Me.F03_HelpProvider.SetShowHelp(Me.F03_ステージ_リサイクル_Page, True)
        Me.F03_ステージ_リサイクル_Page.Size = New System.Drawing.Size(1000, 642)
        Me.F03_ステージ_リサイクル_Page.TabIndex = 5
        Me.F03_ステージ_リサイクル_Page.Text = "ステージ用(リサイクル)"
        '
        'F03_ToolTip
        '
        Me.F03_ToolTip.ShowAlways = True
        '
        'F03_HelpProvider
        '
        Me.F03_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F03_内訳データ入力
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1018, 703)
        Me.Controls.Add(Me.F03_内訳データ入力_Tab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F03_HelpProvider.SetHelpKeyword(Me, "内訳データ入力メニュー(目次)")
        Me.F03_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me, "内訳データ入力メニュー(目次)")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F03_内訳データ入力"
        Me.F03_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム－[内訳データ入力]"
        Me.F03_内訳データ入力_Tab.ResumeLayout(False)
        Me.F03_部組操作_Page.ResumeLayout(False)
        Me.F03_製品用_Page.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents F03_Button_戻る_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button62_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button63_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button64_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button65_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button66_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button_名称変更_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetDel_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetAdd_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button_Copy_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Button_追加_部組 As System.Windows.Forms.Button
    Public WithEvents F03_Label_SubTitle_部組 As System.Windows.Forms.Label
    Public WithEvents F03_Label243_部組 As System.Windows.Forms.Label
    Public WithEvents F03_Label245_部組 As System.Windows.Forms.Label
    Public WithEvents F03_Picture10_製品 As System.Windows.Forms.PictureBox
    Public WithEvents F03_内訳データ入力_Tab As System.Windows.Forms.TabControl
    Public WithEvents F03_TextBox_Katashiki_部組 As System.Windows.Forms.TextBox
    Public WithEvents F03_TreeView_部組 As System.Windows.Forms.TreeView
    Public WithEvents F03_Button73_部組 As System.Windows.Forms.Button
    Private WithEvents F03_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F03_HelpProvider As System.Windows.Forms.HelpProvider
    Public WithEvents F03_Button_Delete_部組 As System.Windows.Forms.Button
    Public WithEvents F03_部組操作_Page As System.Windows.Forms.TabPage
    Public WithEvents F03_製品用_Page As System.Windows.Forms.TabPage
    Public WithEvents F03_製造サイト用_Page As System.Windows.Forms.TabPage
    Public WithEvents F03_ステージ_物流_Page As System.Windows.Forms.TabPage
    Public WithEvents F03_ステージ_使用_Page As System.Windows.Forms.TabPage
    Public WithEvents F03_ステージ_廃棄_Page As System.Windows.Forms.TabPage
    Public WithEvents F03_ステージ_リサイクル_Page As System.Windows.Forms.TabPage
End Class
