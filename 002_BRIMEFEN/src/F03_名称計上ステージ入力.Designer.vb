Partial Class F03_名称計上ステージ入力
	Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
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

    Public WithEvents F03_Combo_copy_名称 As System.Windows.Forms.ComboBox
	Public WithEvents F03_Text_meisyou2_名称 As System.Windows.Forms.TextBox
	Public WithEvents F03_Combo_keijou2_名称 As System.Windows.Forms.ComboBox
	Public WithEvents F03_Text_meisyou_名称 As System.Windows.Forms.TextBox
	Public WithEvents F03_Combo_keijou_名称 As System.Windows.Forms.ComboBox
	Public WithEvents F03_Label_4_名称 As System.Windows.Forms.Label
	Public WithEvents F03_Label_3_名称 As System.Windows.Forms.Label
	Public WithEvents F03_Label_2_名称 As System.Windows.Forms.Label
	Public WithEvents F03_Label_6_名称 As System.Windows.Forms.Label
	Public WithEvents F03_Label_5_名称 As System.Windows.Forms.Label
	Public WithEvents F03_Command_Cacel_名称 As System.Windows.Forms.Button
	Public WithEvents F03_Command_OK_名称 As System.Windows.Forms.Button
	Public WithEvents F03_Label_1_名称 As System.Windows.Forms.Label
	Public WithEvents 新規追加_Tab As System.Windows.Forms.TabPage
	Public WithEvents 複製追加_Tab As System.Windows.Forms.TabPage
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents F03_Label2 As System.Windows.Forms.Label
	Public WithEvents F03_Combo_影響範囲1 As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents F03_Combo_複写元部組 As System.Windows.Forms.ComboBox
	Public WithEvents F03_Label3 As System.Windows.Forms.Label
	Public WithEvents F03_シート作成_TabControl As System.Windows.Forms.TabControl
	Public WithEvents F03_Combo_影響範囲2 As System.Windows.Forms.ComboBox
    Private WithEvents F03_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F03_HelpProvider As System.Windows.Forms.HelpProvider
    'メモ:  以下のプロシージャは、Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F03_名称計上ステージ入力))
        Me.F03_Combo_copy_名称 = New System.Windows.Forms.ComboBox
        Me.F03_Text_meisyou2_名称 = New System.Windows.Forms.TextBox
        Me.F03_Combo_keijou2_名称 = New System.Windows.Forms.ComboBox
        Me.F03_Text_meisyou_名称 = New System.Windows.Forms.TextBox
        Me.F03_Combo_keijou_名称 = New System.Windows.Forms.ComboBox
        Me.F03_Label_4_名称 = New System.Windows.Forms.Label
        Me.F03_Label_3_名称 = New System.Windows.Forms.Label
        Me.F03_Label_2_名称 = New System.Windows.Forms.Label
        Me.F03_Label_6_名称 = New System.Windows.Forms.Label
        Me.F03_Label_5_名称 = New System.Windows.Forms.Label
        Me.F03_Command_Cacel_名称 = New System.Windows.Forms.Button
        Me.F03_Command_OK_名称 = New System.Windows.Forms.Button
        Me.F03_Label_1_名称 = New System.Windows.Forms.Label
        Me.F03_シート作成_TabControl = New System.Windows.Forms.TabControl
        Me.新規追加_Tab = New System.Windows.Forms.TabPage
        Me.F03_Label2 = New System.Windows.Forms.Label
        Me.F03_Combo_影響範囲1 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.複製追加_Tab = New System.Windows.Forms.TabPage
        Me.F03_Combo_複写元部組 = New System.Windows.Forms.ComboBox
        Me.F03_Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.F03_Combo_影響範囲2 = New System.Windows.Forms.ComboBox
        Me.F03_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F03_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.F03_シート作成_TabControl.SuspendLayout()
        Me.新規追加_Tab.SuspendLayout()
        Me.複製追加_Tab.SuspendLayout()
        Me.SuspendLayout()
        '
        'F03_Combo_copy_名称
        '
        Me.F03_Combo_copy_名称.BackColor = System.Drawing.SystemColors.Window
        Me.F03_Combo_copy_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_copy_名称.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_copy_名称.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_copy_名称.Items.AddRange(New Object() {"0"})
        Me.F03_Combo_copy_名称.Location = New System.Drawing.Point(144, 80)
        Me.F03_Combo_copy_名称.Name = "F03_Combo_copy_名称"
        Me.F03_Combo_copy_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_copy_名称.Size = New System.Drawing.Size(232, 23)
        Me.F03_Combo_copy_名称.TabIndex = 2
        '
        'F03_Text_meisyou2_名称
        '
        Me.F03_Text_meisyou2_名称.AcceptsReturn = True
        Me.F03_Text_meisyou2_名称.AutoSize = False
        Me.F03_Text_meisyou2_名称.BackColor = System.Drawing.Color.White
        Me.F03_Text_meisyou2_名称.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F03_Text_meisyou2_名称.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Text_meisyou2_名称.Location = New System.Drawing.Point(144, 112)
        Me.F03_Text_meisyou2_名称.MaxLength = 30
        Me.F03_Text_meisyou2_名称.Name = "F03_Text_meisyou2_名称"
        Me.F03_Text_meisyou2_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Text_meisyou2_名称.Size = New System.Drawing.Size(232, 24)
        Me.F03_Text_meisyou2_名称.TabIndex = 3
        Me.F03_Text_meisyou2_名称.Text = ""
        '
        'F03_Combo_keijou2_名称
        '
        Me.F03_Combo_keijou2_名称.BackColor = System.Drawing.SystemColors.Window
        Me.F03_Combo_keijou2_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_keijou2_名称.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_keijou2_名称.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_keijou2_名称.Location = New System.Drawing.Point(144, 144)
        Me.F03_Combo_keijou2_名称.Name = "F03_Combo_keijou2_名称"
        Me.F03_Combo_keijou2_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_keijou2_名称.Size = New System.Drawing.Size(232, 23)
        Me.F03_Combo_keijou2_名称.TabIndex = 4
        '
        'F03_Text_meisyou_名称
        '
        Me.F03_Text_meisyou_名称.AcceptsReturn = True
        Me.F03_Text_meisyou_名称.AutoSize = False
        Me.F03_Text_meisyou_名称.BackColor = System.Drawing.Color.White
        Me.F03_Text_meisyou_名称.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F03_Text_meisyou_名称.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Text_meisyou_名称.Location = New System.Drawing.Point(144, 48)
        Me.F03_Text_meisyou_名称.MaxLength = 30
        Me.F03_Text_meisyou_名称.Name = "F03_Text_meisyou_名称"
        Me.F03_Text_meisyou_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Text_meisyou_名称.Size = New System.Drawing.Size(232, 24)
        Me.F03_Text_meisyou_名称.TabIndex = 0
        Me.F03_Text_meisyou_名称.Text = ""
        '
        'F03_Combo_keijou_名称
        '
        Me.F03_Combo_keijou_名称.BackColor = System.Drawing.SystemColors.Window
        Me.F03_Combo_keijou_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_keijou_名称.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_keijou_名称.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_keijou_名称.Location = New System.Drawing.Point(144, 80)
        Me.F03_Combo_keijou_名称.Name = "F03_Combo_keijou_名称"
        Me.F03_Combo_keijou_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_keijou_名称.Size = New System.Drawing.Size(232, 23)
        Me.F03_Combo_keijou_名称.TabIndex = 1
        '
        'F03_Label_4_名称
        '
        Me.F03_Label_4_名称.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(128, Byte))
        Me.F03_Label_4_名称.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label_4_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_4_名称.ForeColor = System.Drawing.Color.White
        Me.F03_Label_4_名称.Location = New System.Drawing.Point(24, 80)
        Me.F03_Label_4_名称.Name = "F03_Label_4_名称"
        Me.F03_Label_4_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_4_名称.Size = New System.Drawing.Size(116, 24)
        Me.F03_Label_4_名称.TabIndex = 15
        Me.F03_Label_4_名称.Text = "コピー元シート"
        Me.F03_Label_4_名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Label_3_名称
        '
        Me.F03_Label_3_名称.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(128, Byte))
        Me.F03_Label_3_名称.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label_3_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_3_名称.ForeColor = System.Drawing.Color.White
        Me.F03_Label_3_名称.Location = New System.Drawing.Point(24, 112)
        Me.F03_Label_3_名称.Name = "F03_Label_3_名称"
        Me.F03_Label_3_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_3_名称.Size = New System.Drawing.Size(116, 24)
        Me.F03_Label_3_名称.TabIndex = 14
        Me.F03_Label_3_名称.Text = "シート名称"
        Me.F03_Label_3_名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Label_2_名称
        '
        Me.F03_Label_2_名称.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(128, Byte))
        Me.F03_Label_2_名称.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label_2_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_2_名称.ForeColor = System.Drawing.Color.White
        Me.F03_Label_2_名称.Location = New System.Drawing.Point(24, 144)
        Me.F03_Label_2_名称.Name = "F03_Label_2_名称"
        Me.F03_Label_2_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_2_名称.Size = New System.Drawing.Size(116, 24)
        Me.F03_Label_2_名称.TabIndex = 13
        Me.F03_Label_2_名称.Text = "計上ｽﾃｰｼﾞ"
        Me.F03_Label_2_名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Label_6_名称
        '
        Me.F03_Label_6_名称.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(128, Byte))
        Me.F03_Label_6_名称.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label_6_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_6_名称.ForeColor = System.Drawing.Color.White
        Me.F03_Label_6_名称.Location = New System.Drawing.Point(24, 48)
        Me.F03_Label_6_名称.Name = "F03_Label_6_名称"
        Me.F03_Label_6_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_6_名称.Size = New System.Drawing.Size(116, 24)
        Me.F03_Label_6_名称.TabIndex = 12
        Me.F03_Label_6_名称.Text = "シート名称"
        Me.F03_Label_6_名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Label_5_名称
        '
        Me.F03_Label_5_名称.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(128, Byte))
        Me.F03_Label_5_名称.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label_5_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_5_名称.ForeColor = System.Drawing.Color.White
        Me.F03_Label_5_名称.Location = New System.Drawing.Point(24, 80)
        Me.F03_Label_5_名称.Name = "F03_Label_5_名称"
        Me.F03_Label_5_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_5_名称.Size = New System.Drawing.Size(116, 24)
        Me.F03_Label_5_名称.TabIndex = 11
        Me.F03_Label_5_名称.Text = "計上ｽﾃｰｼﾞ"
        Me.F03_Label_5_名称.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Command_Cacel_名称
        '
        Me.F03_Command_Cacel_名称.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Command_Cacel_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Command_Cacel_名称.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Command_Cacel_名称.Location = New System.Drawing.Point(312, 264)
        Me.F03_Command_Cacel_名称.Name = "F03_Command_Cacel_名称"
        Me.F03_Command_Cacel_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Command_Cacel_名称.Size = New System.Drawing.Size(100, 32)
        Me.F03_Command_Cacel_名称.TabIndex = 11
        Me.F03_Command_Cacel_名称.Text = "キャンセル"
        '
        'F03_Command_OK_名称
        '
        Me.F03_Command_OK_名称.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Command_OK_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Command_OK_名称.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Command_OK_名称.Location = New System.Drawing.Point(208, 264)
        Me.F03_Command_OK_名称.Name = "F03_Command_OK_名称"
        Me.F03_Command_OK_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Command_OK_名称.Size = New System.Drawing.Size(100, 32)
        Me.F03_Command_OK_名称.TabIndex = 9
        Me.F03_Command_OK_名称.Text = "OK"
        '
        'F03_Label_1_名称
        '
        Me.F03_Label_1_名称.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label_1_名称.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_1_名称.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F03_Label_1_名称.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_Label_1_名称.Location = New System.Drawing.Point(8, 8)
        Me.F03_Label_1_名称.Name = "F03_Label_1_名称"
        Me.F03_Label_1_名称.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label_1_名称.Size = New System.Drawing.Size(384, 32)
        Me.F03_Label_1_名称.TabIndex = 10
        Me.F03_Label_1_名称.Text = "複写するシート名称、追加するシート名を入力し、計上ステージ、影響種別を選択してください。"
        '
        'F03_シート作成_TabControl
        '
        Me.F03_シート作成_TabControl.Controls.Add(Me.新規追加_Tab)
        Me.F03_シート作成_TabControl.Controls.Add(Me.複製追加_Tab)
        Me.F03_シート作成_TabControl.ItemSize = New System.Drawing.Size(100, 30)
        Me.F03_シート作成_TabControl.Location = New System.Drawing.Point(8, 8)
        Me.F03_シート作成_TabControl.Name = "F03_シート作成_TabControl"
        Me.F03_シート作成_TabControl.SelectedIndex = 0
        Me.F03_シート作成_TabControl.Size = New System.Drawing.Size(408, 248)
        Me.F03_シート作成_TabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.F03_シート作成_TabControl.TabIndex = 13
        '
        '新規追加_Tab
        '
        Me.新規追加_Tab.Controls.Add(Me.F03_Label2)
        Me.新規追加_Tab.Controls.Add(Me.F03_Combo_影響範囲1)
        Me.新規追加_Tab.Controls.Add(Me.Label1)
        Me.新規追加_Tab.Controls.Add(Me.F03_Label_5_名称)
        Me.新規追加_Tab.Controls.Add(Me.F03_Text_meisyou_名称)
        Me.新規追加_Tab.Controls.Add(Me.F03_Combo_keijou_名称)
        Me.新規追加_Tab.Controls.Add(Me.F03_Label_6_名称)
        Me.新規追加_Tab.Location = New System.Drawing.Point(4, 34)
        Me.新規追加_Tab.Name = "新規追加_Tab"
        Me.新規追加_Tab.Size = New System.Drawing.Size(400, 210)
        Me.新規追加_Tab.TabIndex = 0
        Me.新規追加_Tab.Text = "新規"
        '
        'F03_Label2
        '
        Me.F03_Label2.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(128, Byte))
        Me.F03_Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label2.ForeColor = System.Drawing.Color.White
        Me.F03_Label2.Location = New System.Drawing.Point(24, 112)
        Me.F03_Label2.Name = "F03_Label2"
        Me.F03_Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label2.Size = New System.Drawing.Size(116, 24)
        Me.F03_Label2.TabIndex = 15
        Me.F03_Label2.Text = "影響種別"
        Me.F03_Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Combo_影響範囲1
        '
        Me.F03_Combo_影響範囲1.BackColor = System.Drawing.SystemColors.Window
        Me.F03_Combo_影響範囲1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_影響範囲1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_影響範囲1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_影響範囲1.Location = New System.Drawing.Point(144, 112)
        Me.F03_Combo_影響範囲1.Name = "F03_Combo_影響範囲1"
        Me.F03_Combo_影響範囲1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_影響範囲1.Size = New System.Drawing.Size(232, 23)
        Me.F03_Combo_影響範囲1.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(384, 32)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "新規追加するシート名称を入力し、計上ステージ、影響範囲を選択してください。"
        '
        '複製追加_Tab
        '
        Me.複製追加_Tab.Controls.Add(Me.F03_Combo_複写元部組)
        Me.複製追加_Tab.Controls.Add(Me.F03_Label3)
        Me.複製追加_Tab.Controls.Add(Me.Label2)
        Me.複製追加_Tab.Controls.Add(Me.F03_Combo_影響範囲2)
        Me.複製追加_Tab.Controls.Add(Me.F03_Text_meisyou2_名称)
        Me.複製追加_Tab.Controls.Add(Me.F03_Combo_copy_名称)
        Me.複製追加_Tab.Controls.Add(Me.F03_Combo_keijou2_名称)
        Me.複製追加_Tab.Controls.Add(Me.F03_Label_4_名称)
        Me.複製追加_Tab.Controls.Add(Me.F03_Label_3_名称)
        Me.複製追加_Tab.Controls.Add(Me.F03_Label_2_名称)
        Me.複製追加_Tab.Controls.Add(Me.F03_Label_1_名称)
        Me.複製追加_Tab.Location = New System.Drawing.Point(4, 34)
        Me.複製追加_Tab.Name = "複製追加_Tab"
        Me.複製追加_Tab.Size = New System.Drawing.Size(400, 210)
        Me.複製追加_Tab.TabIndex = 1
        Me.複製追加_Tab.Text = "複写"
        '
        'F03_Combo_複写元部組
        '
        Me.F03_Combo_複写元部組.BackColor = System.Drawing.SystemColors.Window
        Me.F03_Combo_複写元部組.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_複写元部組.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_複写元部組.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_複写元部組.Items.AddRange(New Object() {"0"})
        Me.F03_Combo_複写元部組.Location = New System.Drawing.Point(144, 48)
        Me.F03_Combo_複写元部組.Name = "F03_Combo_複写元部組"
        Me.F03_Combo_複写元部組.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_複写元部組.Size = New System.Drawing.Size(232, 23)
        Me.F03_Combo_複写元部組.TabIndex = 18
        '
        'F03_Label3
        '
        Me.F03_Label3.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(128, Byte))
        Me.F03_Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F03_Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label3.ForeColor = System.Drawing.Color.White
        Me.F03_Label3.Location = New System.Drawing.Point(24, 48)
        Me.F03_Label3.Name = "F03_Label3"
        Me.F03_Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Label3.Size = New System.Drawing.Size(116, 24)
        Me.F03_Label3.TabIndex = 19
        Me.F03_Label3.Text = "コピー元部組"
        Me.F03_Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(128, Byte))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(24, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(116, 24)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "影響種別"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F03_Combo_影響範囲2
        '
        Me.F03_Combo_影響範囲2.BackColor = System.Drawing.SystemColors.Window
        Me.F03_Combo_影響範囲2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Combo_影響範囲2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F03_Combo_影響範囲2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_Combo_影響範囲2.Location = New System.Drawing.Point(144, 176)
        Me.F03_Combo_影響範囲2.Name = "F03_Combo_影響範囲2"
        Me.F03_Combo_影響範囲2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F03_Combo_影響範囲2.Size = New System.Drawing.Size(232, 23)
        Me.F03_Combo_影響範囲2.TabIndex = 16
        '
        'F03_HelpProvider
        '
        Me.F03_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F03_名称計上ステージ入力
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.ClientSize = New System.Drawing.Size(432, 302)
        Me.Controls.Add(Me.F03_シート作成_TabControl)
        Me.Controls.Add(Me.F03_Command_Cacel_名称)
        Me.Controls.Add(Me.F03_Command_OK_名称)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F03_HelpProvider.SetHelpKeyword(Me, "シート追加")
        Me.F03_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F03_HelpProvider.SetHelpString(Me, "シート追加")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F03_名称計上ステージ入力"
        Me.F03_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "環境ラベル作成支援システム-[シート入力]"
        Me.F03_シート作成_TabControl.ResumeLayout(False)
        Me.新規追加_Tab.ResumeLayout(False)
        Me.複製追加_Tab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
