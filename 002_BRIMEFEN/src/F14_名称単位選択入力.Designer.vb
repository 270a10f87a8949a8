Option Strict Off
Option Explicit On
Partial Class F14_名称単位選択入力
#Region "Windows フォーム デザイナで生成されたコード "
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	'コード エディタを使用して変更しないでください。
    Public WithEvents F14_Button_Close As System.Windows.Forms.Button
    Public WithEvents F14_Text_Key As System.Windows.Forms.TextBox
    Public WithEvents F14_Text_Mente As System.Windows.Forms.TextBox
    Public WithEvents F14_Button_Del As System.Windows.Forms.Button
    Public WithEvents F14_Button_Update As System.Windows.Forms.Button
    Public WithEvents F14_Text_MenteS As System.Windows.Forms.TextBox
    Public WithEvents F14_Frame_Input As System.Windows.Forms.Panel
    Public WithEvents F14_Combo_Cate As System.Windows.Forms.ComboBox
    Public WithEvents F14_Text_IColE As System.Windows.Forms.TextBox
    Public WithEvents F14_Text_IColJ As System.Windows.Forms.TextBox
    Public WithEvents F14_Option_EntrySel As System.Windows.Forms.RadioButton
    Public WithEvents F14_Option_Input As System.Windows.Forms.RadioButton
    Public WithEvents F14_Label_Peids As System.Windows.Forms.Label
    Public WithEvents F14_Shape_P As System.Windows.Forms.Label
    Public WithEvents F14_Label_Kind1 As System.Windows.Forms.Label
    Public WithEvents F14_Label_Kind2 As System.Windows.Forms.Label
    Public WithEvents F14_Label_Kind3 As System.Windows.Forms.Label
    Public WithEvents F14_Label_Kind As System.Windows.Forms.Label
    Public WithEvents F14_Label_English As System.Windows.Forms.Label
    Public WithEvents F14_Shape_English As System.Windows.Forms.Label
    Public WithEvents F14_Label_InE As System.Windows.Forms.Label
    Public WithEvents F14_Label_Te As System.Windows.Forms.Label
    Public WithEvents F14_Label_Japanese As System.Windows.Forms.Label
    Public WithEvents F14_Shape_Jaoanese As System.Windows.Forms.Label
    Public WithEvents F14_Label_CSel As System.Windows.Forms.Label
    Public WithEvents F14_Label_Tj As System.Windows.Forms.Label
    Public WithEvents F14_Label_InJ As System.Windows.Forms.Label
    Public WithEvents F14_Label_Column As System.Windows.Forms.Label
    Public WithEvents F14_Label_TInput As System.Windows.Forms.Label
    Public WithEvents F14_Shape_IColumn As System.Windows.Forms.Label
    Public WithEvents F14_Shape_Input As System.Windows.Forms.Label
    Public WithEvents F14_Button_Cancel As System.Windows.Forms.Button
    Public WithEvents F14_Button_OK As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Shape1 As System.Windows.Forms.Label
    Public WithEvents F14_Label_Mente As System.Windows.Forms.Label
    Public WithEvents F14_Label_Data As System.Windows.Forms.Label
    Public WithEvents F14_Shape_Mente As System.Windows.Forms.Label
    Public WithEvents F14_Combo_Kind_0 As System.Windows.Forms.ComboBox
    Public WithEvents F14_Combo_Kind_1 As System.Windows.Forms.ComboBox
    Public WithEvents F14_Combo_Kind_2 As System.Windows.Forms.ComboBox
    Public WithEvents F14_Combo_SKind_1 As System.Windows.Forms.ComboBox
    Public WithEvents F14_Combo_Kind_5 As System.Windows.Forms.ComboBox
    Public WithEvents F14_Combo_Kind_4 As System.Windows.Forms.ComboBox
    Public WithEvents F14_Combo_Kind_3 As System.Windows.Forms.ComboBox
    Public WithEvents F14_Combo_SKind_0 As System.Windows.Forms.ComboBox
    Private WithEvents F14_ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents F14_List_Mente_0 As System.Windows.Forms.ListBox
    Public WithEvents F14_List_Mente_4 As System.Windows.Forms.ListBox
    Public WithEvents F14_List_Mente_3 As System.Windows.Forms.ListBox
    Public WithEvents F14_List_Mente_2 As System.Windows.Forms.ListBox
    Public WithEvents F14_List_Mente_1 As System.Windows.Forms.ListBox
    Public WithEvents F14_List_EntryData_1 As System.Windows.Forms.ListBox
    Public WithEvents F14_List_EntryData_3 As System.Windows.Forms.ListBox
    Public WithEvents F14_List_EntryData_2 As System.Windows.Forms.ListBox
    Public WithEvents F14_List_EntryData_0 As System.Windows.Forms.ListBox
    Private WithEvents F14_HelpProvider As System.Windows.Forms.HelpProvider

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F14_名称単位選択入力))
        Me.F14_Combo_SKind_1 = New System.Windows.Forms.ComboBox
        Me.F14_List_EntryData_1 = New System.Windows.Forms.ListBox
        Me.F14_Button_Close = New System.Windows.Forms.Button
        Me.F14_Text_Key = New System.Windows.Forms.TextBox
        Me.F14_List_Mente_4 = New System.Windows.Forms.ListBox
        Me.F14_List_EntryData_3 = New System.Windows.Forms.ListBox
        Me.F14_List_EntryData_2 = New System.Windows.Forms.ListBox
        Me.F14_List_Mente_3 = New System.Windows.Forms.ListBox
        Me.F14_List_Mente_2 = New System.Windows.Forms.ListBox
        Me.F14_List_Mente_1 = New System.Windows.Forms.ListBox
        Me.F14_Combo_Kind_5 = New System.Windows.Forms.ComboBox
        Me.F14_Combo_Kind_4 = New System.Windows.Forms.ComboBox
        Me.F14_Combo_Kind_3 = New System.Windows.Forms.ComboBox
        Me.F14_List_Mente_0 = New System.Windows.Forms.ListBox
        Me.F14_Text_Mente = New System.Windows.Forms.TextBox
        Me.F14_Button_Del = New System.Windows.Forms.Button
        Me.F14_Button_Update = New System.Windows.Forms.Button
        Me.F14_Text_MenteS = New System.Windows.Forms.TextBox
        Me.F14_Frame_Input = New System.Windows.Forms.Panel
        Me.F14_Combo_Kind_0 = New System.Windows.Forms.ComboBox
        Me.F14_Combo_Kind_1 = New System.Windows.Forms.ComboBox
        Me.F14_Combo_Kind_2 = New System.Windows.Forms.ComboBox
        Me.F14_Combo_SKind_0 = New System.Windows.Forms.ComboBox
        Me.F14_Combo_Cate = New System.Windows.Forms.ComboBox
        Me.F14_Text_IColE = New System.Windows.Forms.TextBox
        Me.F14_List_EntryData_0 = New System.Windows.Forms.ListBox
        Me.F14_Text_IColJ = New System.Windows.Forms.TextBox
        Me.F14_Option_EntrySel = New System.Windows.Forms.RadioButton
        Me.F14_Option_Input = New System.Windows.Forms.RadioButton
        Me.F14_Label_Peids = New System.Windows.Forms.Label
        Me.F14_Shape_P = New System.Windows.Forms.Label
        Me.F14_Label_Kind1 = New System.Windows.Forms.Label
        Me.F14_Label_Kind2 = New System.Windows.Forms.Label
        Me.F14_Label_Kind3 = New System.Windows.Forms.Label
        Me.F14_Label_Kind = New System.Windows.Forms.Label
        Me.F14_Label_English = New System.Windows.Forms.Label
        Me.F14_Shape_English = New System.Windows.Forms.Label
        Me.F14_Label_InE = New System.Windows.Forms.Label
        Me.F14_Label_Te = New System.Windows.Forms.Label
        Me.F14_Label_Japanese = New System.Windows.Forms.Label
        Me.F14_Shape_Jaoanese = New System.Windows.Forms.Label
        Me.F14_Label_CSel = New System.Windows.Forms.Label
        Me.F14_Label_Tj = New System.Windows.Forms.Label
        Me.F14_Label_InJ = New System.Windows.Forms.Label
        Me.F14_Label_Column = New System.Windows.Forms.Label
        Me.F14_Label_TInput = New System.Windows.Forms.Label
        Me.F14_Shape_IColumn = New System.Windows.Forms.Label
        Me.F14_Shape_Input = New System.Windows.Forms.Label
        Me.F14_Button_Cancel = New System.Windows.Forms.Button
        Me.F14_Button_OK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Shape1 = New System.Windows.Forms.Label
        Me.F14_Label_Mente = New System.Windows.Forms.Label
        Me.F14_Label_Data = New System.Windows.Forms.Label
        Me.F14_Shape_Mente = New System.Windows.Forms.Label
        Me.F14_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F14_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.F14_Frame_Input.SuspendLayout()
        Me.SuspendLayout()
        '
        'F14_Combo_SKind_1
        '
        Me.F14_Combo_SKind_1.BackColor = System.Drawing.Color.Yellow
        Me.F14_Combo_SKind_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Combo_SKind_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F14_Combo_SKind_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Combo_SKind_1.Location = New System.Drawing.Point(472, 24)
        Me.F14_Combo_SKind_1.Name = "F14_Combo_SKind_1"
        Me.F14_Combo_SKind_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Combo_SKind_1.Size = New System.Drawing.Size(25, 20)
        Me.F14_Combo_SKind_1.TabIndex = 73
        Me.F14_Combo_SKind_1.Visible = False
        '
        'F14_List_EntryData_1
        '
        Me.F14_List_EntryData_1.BackColor = System.Drawing.Color.Yellow
        Me.F14_List_EntryData_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_List_EntryData_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_List_EntryData_1.ItemHeight = 12
        Me.F14_List_EntryData_1.Location = New System.Drawing.Point(504, 32)
        Me.F14_List_EntryData_1.Name = "F14_List_EntryData_1"
        Me.F14_List_EntryData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_List_EntryData_1.Size = New System.Drawing.Size(33, 16)
        Me.F14_List_EntryData_1.TabIndex = 72
        Me.F14_List_EntryData_1.Visible = False
        '
        'F14_Button_Close
        '
        Me.F14_Button_Close.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Button_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Button_Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Button_Close.Location = New System.Drawing.Point(624, 368)
        Me.F14_Button_Close.Name = "F14_Button_Close"
        Me.F14_Button_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Button_Close.Size = New System.Drawing.Size(77, 24)
        Me.F14_Button_Close.TabIndex = 55
        Me.F14_Button_Close.Text = "閉じる"
        '
        'F14_Text_Key
        '
        Me.F14_Text_Key.AcceptsReturn = True
        Me.F14_Text_Key.AutoSize = False
        Me.F14_Text_Key.BackColor = System.Drawing.Color.Yellow
        Me.F14_Text_Key.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F14_Text_Key.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F14_Text_Key.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Text_Key.Location = New System.Drawing.Point(440, 48)
        Me.F14_Text_Key.MaxLength = 0
        Me.F14_Text_Key.Multiline = True
        Me.F14_Text_Key.Name = "F14_Text_Key"
        Me.F14_Text_Key.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Text_Key.Size = New System.Drawing.Size(61, 14)
        Me.F14_Text_Key.TabIndex = 70
        Me.F14_Text_Key.Text = ""
        Me.F14_Text_Key.Visible = False
        '
        'F14_List_Mente_4
        '
        Me.F14_List_Mente_4.BackColor = System.Drawing.Color.Yellow
        Me.F14_List_Mente_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_List_Mente_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_List_Mente_4.ItemHeight = 12
        Me.F14_List_Mente_4.Location = New System.Drawing.Point(656, 120)
        Me.F14_List_Mente_4.Name = "F14_List_Mente_4"
        Me.F14_List_Mente_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_List_Mente_4.Size = New System.Drawing.Size(41, 16)
        Me.F14_List_Mente_4.TabIndex = 69
        Me.F14_List_Mente_4.Visible = False
        '
        'F14_List_EntryData_3
        '
        Me.F14_List_EntryData_3.BackColor = System.Drawing.Color.Yellow
        Me.F14_List_EntryData_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_List_EntryData_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_List_EntryData_3.ItemHeight = 12
        Me.F14_List_EntryData_3.Location = New System.Drawing.Point(584, 32)
        Me.F14_List_EntryData_3.Name = "F14_List_EntryData_3"
        Me.F14_List_EntryData_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_List_EntryData_3.Size = New System.Drawing.Size(33, 16)
        Me.F14_List_EntryData_3.TabIndex = 68
        Me.F14_List_EntryData_3.Visible = False
        '
        'F14_List_EntryData_2
        '
        Me.F14_List_EntryData_2.BackColor = System.Drawing.Color.Yellow
        Me.F14_List_EntryData_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_List_EntryData_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_List_EntryData_2.ItemHeight = 12
        Me.F14_List_EntryData_2.Location = New System.Drawing.Point(544, 32)
        Me.F14_List_EntryData_2.Name = "F14_List_EntryData_2"
        Me.F14_List_EntryData_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_List_EntryData_2.Size = New System.Drawing.Size(33, 16)
        Me.F14_List_EntryData_2.TabIndex = 67
        Me.F14_List_EntryData_2.Visible = False
        '
        'F14_List_Mente_3
        '
        Me.F14_List_Mente_3.BackColor = System.Drawing.Color.Yellow
        Me.F14_List_Mente_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_List_Mente_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_List_Mente_3.ItemHeight = 12
        Me.F14_List_Mente_3.Location = New System.Drawing.Point(584, 120)
        Me.F14_List_Mente_3.Name = "F14_List_Mente_3"
        Me.F14_List_Mente_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_List_Mente_3.Size = New System.Drawing.Size(57, 16)
        Me.F14_List_Mente_3.TabIndex = 66
        Me.F14_List_Mente_3.Visible = False
        '
        'F14_List_Mente_2
        '
        Me.F14_List_Mente_2.BackColor = System.Drawing.Color.Yellow
        Me.F14_List_Mente_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_List_Mente_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_List_Mente_2.ItemHeight = 12
        Me.F14_List_Mente_2.Location = New System.Drawing.Point(520, 120)
        Me.F14_List_Mente_2.Name = "F14_List_Mente_2"
        Me.F14_List_Mente_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_List_Mente_2.Size = New System.Drawing.Size(49, 16)
        Me.F14_List_Mente_2.TabIndex = 65
        Me.F14_List_Mente_2.Visible = False
        '
        'F14_List_Mente_1
        '
        Me.F14_List_Mente_1.BackColor = System.Drawing.Color.Yellow
        Me.F14_List_Mente_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_List_Mente_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_List_Mente_1.ItemHeight = 12
        Me.F14_List_Mente_1.Location = New System.Drawing.Point(440, 120)
        Me.F14_List_Mente_1.Name = "F14_List_Mente_1"
        Me.F14_List_Mente_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_List_Mente_1.Size = New System.Drawing.Size(65, 16)
        Me.F14_List_Mente_1.TabIndex = 64
        Me.F14_List_Mente_1.Visible = False
        '
        'F14_Combo_Kind_5
        '
        Me.F14_Combo_Kind_5.BackColor = System.Drawing.Color.Yellow
        Me.F14_Combo_Kind_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Combo_Kind_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Combo_Kind_5.Location = New System.Drawing.Point(616, 72)
        Me.F14_Combo_Kind_5.Name = "F14_Combo_Kind_5"
        Me.F14_Combo_Kind_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Combo_Kind_5.Size = New System.Drawing.Size(69, 20)
        Me.F14_Combo_Kind_5.TabIndex = 63
        Me.F14_Combo_Kind_5.Visible = False
        '
        'F14_Combo_Kind_4
        '
        Me.F14_Combo_Kind_4.BackColor = System.Drawing.Color.Yellow
        Me.F14_Combo_Kind_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Combo_Kind_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Combo_Kind_4.Location = New System.Drawing.Point(544, 72)
        Me.F14_Combo_Kind_4.Name = "F14_Combo_Kind_4"
        Me.F14_Combo_Kind_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Combo_Kind_4.Size = New System.Drawing.Size(61, 20)
        Me.F14_Combo_Kind_4.TabIndex = 62
        Me.F14_Combo_Kind_4.Visible = False
        '
        'F14_Combo_Kind_3
        '
        Me.F14_Combo_Kind_3.BackColor = System.Drawing.Color.Yellow
        Me.F14_Combo_Kind_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Combo_Kind_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Combo_Kind_3.Location = New System.Drawing.Point(456, 72)
        Me.F14_Combo_Kind_3.Name = "F14_Combo_Kind_3"
        Me.F14_Combo_Kind_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Combo_Kind_3.Size = New System.Drawing.Size(69, 20)
        Me.F14_Combo_Kind_3.TabIndex = 61
        Me.F14_Combo_Kind_3.Visible = False
        '
        'F14_List_Mente_0
        '
        Me.F14_List_Mente_0.BackColor = System.Drawing.SystemColors.Window
        Me.F14_List_Mente_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_List_Mente_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_List_Mente_0.ItemHeight = 12
        Me.F14_List_Mente_0.Location = New System.Drawing.Point(440, 264)
        Me.F14_List_Mente_0.Name = "F14_List_Mente_0"
        Me.F14_List_Mente_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_List_Mente_0.Size = New System.Drawing.Size(249, 64)
        Me.F14_List_Mente_0.TabIndex = 50
        '
        'F14_Text_Mente
        '
        Me.F14_Text_Mente.AcceptsReturn = True
        Me.F14_Text_Mente.AutoSize = False
        Me.F14_Text_Mente.BackColor = System.Drawing.SystemColors.Window
        Me.F14_Text_Mente.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F14_Text_Mente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Text_Mente.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.F14_Text_Mente.Location = New System.Drawing.Point(448, 344)
        Me.F14_Text_Mente.MaxLength = 30
        Me.F14_Text_Mente.Name = "F14_Text_Mente"
        Me.F14_Text_Mente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Text_Mente.Size = New System.Drawing.Size(121, 19)
        Me.F14_Text_Mente.TabIndex = 51
        Me.F14_Text_Mente.Text = ""
        '
        'F14_Button_Del
        '
        Me.F14_Button_Del.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Button_Del.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Button_Del.Enabled = False
        Me.F14_Button_Del.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Button_Del.Location = New System.Drawing.Point(536, 368)
        Me.F14_Button_Del.Name = "F14_Button_Del"
        Me.F14_Button_Del.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Button_Del.Size = New System.Drawing.Size(77, 24)
        Me.F14_Button_Del.TabIndex = 54
        Me.F14_Button_Del.Text = "削除"
        '
        'F14_Button_Update
        '
        Me.F14_Button_Update.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Button_Update.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Button_Update.Enabled = False
        Me.F14_Button_Update.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Button_Update.Location = New System.Drawing.Point(448, 368)
        Me.F14_Button_Update.Name = "F14_Button_Update"
        Me.F14_Button_Update.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Button_Update.Size = New System.Drawing.Size(77, 24)
        Me.F14_Button_Update.TabIndex = 53
        Me.F14_Button_Update.Text = "更新"
        '
        'F14_Text_MenteS
        '
        Me.F14_Text_MenteS.AcceptsReturn = True
        Me.F14_Text_MenteS.AutoSize = False
        Me.F14_Text_MenteS.BackColor = System.Drawing.SystemColors.Window
        Me.F14_Text_MenteS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F14_Text_MenteS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Text_MenteS.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.F14_Text_MenteS.Location = New System.Drawing.Point(576, 344)
        Me.F14_Text_MenteS.MaxLength = 30
        Me.F14_Text_MenteS.Name = "F14_Text_MenteS"
        Me.F14_Text_MenteS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Text_MenteS.Size = New System.Drawing.Size(121, 19)
        Me.F14_Text_MenteS.TabIndex = 52
        Me.F14_Text_MenteS.Text = ""
        '
        'F14_Frame_Input
        '
        Me.F14_Frame_Input.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Frame_Input.Controls.Add(Me.F14_Combo_Kind_0)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Combo_Kind_1)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Combo_Kind_2)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Combo_SKind_0)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Combo_Cate)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Text_IColE)
        Me.F14_Frame_Input.Controls.Add(Me.F14_List_EntryData_0)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Text_IColJ)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Option_EntrySel)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Option_Input)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_Peids)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Shape_P)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_Kind1)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_Kind2)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_Kind3)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_Kind)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_English)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Shape_English)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_InE)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_Te)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_Japanese)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Shape_Jaoanese)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_CSel)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_Tj)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_InJ)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_Column)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Label_TInput)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Shape_IColumn)
        Me.F14_Frame_Input.Controls.Add(Me.F14_Shape_Input)
        Me.F14_Frame_Input.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Frame_Input.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Frame_Input.Location = New System.Drawing.Point(16, 24)
        Me.F14_Frame_Input.Name = "F14_Frame_Input"
        Me.F14_Frame_Input.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Frame_Input.Size = New System.Drawing.Size(397, 500)
        Me.F14_Frame_Input.TabIndex = 58
        '
        'F14_Combo_Kind_0
        '
        Me.F14_Combo_Kind_0.BackColor = System.Drawing.SystemColors.Window
        Me.F14_Combo_Kind_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Combo_Kind_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F14_Combo_Kind_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Combo_Kind_0.Location = New System.Drawing.Point(96, 406)
        Me.F14_Combo_Kind_0.Name = "F14_Combo_Kind_0"
        Me.F14_Combo_Kind_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Combo_Kind_0.Size = New System.Drawing.Size(137, 20)
        Me.F14_Combo_Kind_0.TabIndex = 7
        '
        'F14_Combo_Kind_1
        '
        Me.F14_Combo_Kind_1.BackColor = System.Drawing.SystemColors.Window
        Me.F14_Combo_Kind_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Combo_Kind_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F14_Combo_Kind_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Combo_Kind_1.Location = New System.Drawing.Point(96, 428)
        Me.F14_Combo_Kind_1.Name = "F14_Combo_Kind_1"
        Me.F14_Combo_Kind_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Combo_Kind_1.Size = New System.Drawing.Size(137, 20)
        Me.F14_Combo_Kind_1.TabIndex = 8
        '
        'F14_Combo_Kind_2
        '
        Me.F14_Combo_Kind_2.BackColor = System.Drawing.SystemColors.Window
        Me.F14_Combo_Kind_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Combo_Kind_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F14_Combo_Kind_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Combo_Kind_2.Location = New System.Drawing.Point(96, 450)
        Me.F14_Combo_Kind_2.Name = "F14_Combo_Kind_2"
        Me.F14_Combo_Kind_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Combo_Kind_2.Size = New System.Drawing.Size(137, 20)
        Me.F14_Combo_Kind_2.TabIndex = 9
        '
        'F14_Combo_SKind_0
        '
        Me.F14_Combo_SKind_0.BackColor = System.Drawing.SystemColors.Window
        Me.F14_Combo_SKind_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Combo_SKind_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F14_Combo_SKind_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Combo_SKind_0.Location = New System.Drawing.Point(136, 55)
        Me.F14_Combo_SKind_0.Name = "F14_Combo_SKind_0"
        Me.F14_Combo_SKind_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Combo_SKind_0.Size = New System.Drawing.Size(225, 20)
        Me.F14_Combo_SKind_0.TabIndex = 2
        '
        'F14_Combo_Cate
        '
        Me.F14_Combo_Cate.BackColor = System.Drawing.SystemColors.Window
        Me.F14_Combo_Cate.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Combo_Cate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F14_Combo_Cate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Combo_Cate.Items.AddRange(New Object() {"原単位", "特性化係数", "インベントリ項目"})
        Me.F14_Combo_Cate.Location = New System.Drawing.Point(24, 55)
        Me.F14_Combo_Cate.Name = "F14_Combo_Cate"
        Me.F14_Combo_Cate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Combo_Cate.Size = New System.Drawing.Size(105, 20)
        Me.F14_Combo_Cate.TabIndex = 1
        '
        'F14_Text_IColE
        '
        Me.F14_Text_IColE.AcceptsReturn = True
        Me.F14_Text_IColE.AutoSize = False
        Me.F14_Text_IColE.BackColor = System.Drawing.SystemColors.Window
        Me.F14_Text_IColE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F14_Text_IColE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Text_IColE.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.F14_Text_IColE.Location = New System.Drawing.Point(168, 336)
        Me.F14_Text_IColE.MaxLength = 30
        Me.F14_Text_IColE.Name = "F14_Text_IColE"
        Me.F14_Text_IColE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Text_IColE.Size = New System.Drawing.Size(189, 19)
        Me.F14_Text_IColE.TabIndex = 6
        Me.F14_Text_IColE.Text = ""
        '
        'F14_List_EntryData_0
        '
        Me.F14_List_EntryData_0.BackColor = System.Drawing.SystemColors.Window
        Me.F14_List_EntryData_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_List_EntryData_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_List_EntryData_0.ItemHeight = 12
        Me.F14_List_EntryData_0.Location = New System.Drawing.Point(24, 96)
        Me.F14_List_EntryData_0.Name = "F14_List_EntryData_0"
        Me.F14_List_EntryData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_List_EntryData_0.Size = New System.Drawing.Size(337, 88)
        Me.F14_List_EntryData_0.TabIndex = 3
        '
        'F14_Text_IColJ
        '
        Me.F14_Text_IColJ.AcceptsReturn = True
        Me.F14_Text_IColJ.AutoSize = False
        Me.F14_Text_IColJ.BackColor = System.Drawing.SystemColors.Window
        Me.F14_Text_IColJ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F14_Text_IColJ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F14_Text_IColJ.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.F14_Text_IColJ.Location = New System.Drawing.Point(168, 270)
        Me.F14_Text_IColJ.MaxLength = 30
        Me.F14_Text_IColJ.Name = "F14_Text_IColJ"
        Me.F14_Text_IColJ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Text_IColJ.Size = New System.Drawing.Size(189, 19)
        Me.F14_Text_IColJ.TabIndex = 5
        Me.F14_Text_IColJ.Text = ""
        '
        'F14_Option_EntrySel
        '
        Me.F14_Option_EntrySel.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Option_EntrySel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Option_EntrySel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Option_EntrySel.Location = New System.Drawing.Point(24, 11)
        Me.F14_Option_EntrySel.Name = "F14_Option_EntrySel"
        Me.F14_Option_EntrySel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Option_EntrySel.Size = New System.Drawing.Size(169, 27)
        Me.F14_Option_EntrySel.TabIndex = 0
        Me.F14_Option_EntrySel.TabStop = True
        Me.F14_Option_EntrySel.Text = "既存のインベントリ項目選択"
        '
        'F14_Option_Input
        '
        Me.F14_Option_Input.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Option_Input.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Option_Input.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Option_Input.Location = New System.Drawing.Point(24, 225)
        Me.F14_Option_Input.Name = "F14_Option_Input"
        Me.F14_Option_Input.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Option_Input.Size = New System.Drawing.Size(77, 27)
        Me.F14_Option_Input.TabIndex = 4
        Me.F14_Option_Input.TabStop = True
        Me.F14_Option_Input.Text = "新規入力"
        '
        'F14_Label_Peids
        '
        Me.F14_Label_Peids.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Peids.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Peids.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Peids.Location = New System.Drawing.Point(40, 388)
        Me.F14_Label_Peids.Name = "F14_Label_Peids"
        Me.F14_Label_Peids.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Peids.Size = New System.Drawing.Size(129, 15)
        Me.F14_Label_Peids.TabIndex = 41
        Me.F14_Label_Peids.Text = "PEIDSシートの出力項目"
        Me.F14_Label_Peids.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F14_Shape_P
        '
        Me.F14_Shape_P.BackColor = System.Drawing.Color.Transparent
        Me.F14_Shape_P.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F14_Shape_P.Location = New System.Drawing.Point(24, 391)
        Me.F14_Shape_P.Name = "F14_Shape_P"
        Me.F14_Shape_P.Size = New System.Drawing.Size(345, 90)
        Me.F14_Shape_P.TabIndex = 42
        '
        'F14_Label_Kind1
        '
        Me.F14_Label_Kind1.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Kind1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Kind1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Kind1.Location = New System.Drawing.Point(40, 410)
        Me.F14_Label_Kind1.Name = "F14_Label_Kind1"
        Me.F14_Label_Kind1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Kind1.Size = New System.Drawing.Size(53, 16)
        Me.F14_Label_Kind1.TabIndex = 44
        Me.F14_Label_Kind1.Text = "小分類1"
        '
        'F14_Label_Kind2
        '
        Me.F14_Label_Kind2.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Kind2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Kind2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Kind2.Location = New System.Drawing.Point(40, 432)
        Me.F14_Label_Kind2.Name = "F14_Label_Kind2"
        Me.F14_Label_Kind2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Kind2.Size = New System.Drawing.Size(53, 16)
        Me.F14_Label_Kind2.TabIndex = 43
        Me.F14_Label_Kind2.Text = "小分類2"
        '
        'F14_Label_Kind3
        '
        Me.F14_Label_Kind3.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Kind3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Kind3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Kind3.Location = New System.Drawing.Point(40, 454)
        Me.F14_Label_Kind3.Name = "F14_Label_Kind3"
        Me.F14_Label_Kind3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Kind3.Size = New System.Drawing.Size(53, 16)
        Me.F14_Label_Kind3.TabIndex = 42
        Me.F14_Label_Kind3.Text = "小分類3"
        '
        'F14_Label_Kind
        '
        Me.F14_Label_Kind.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Kind.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Kind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Kind.Location = New System.Drawing.Point(136, 41)
        Me.F14_Label_Kind.Name = "F14_Label_Kind"
        Me.F14_Label_Kind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Kind.Size = New System.Drawing.Size(53, 15)
        Me.F14_Label_Kind.TabIndex = 28
        Me.F14_Label_Kind.Text = "小分類"
        '
        'F14_Label_English
        '
        Me.F14_Label_English.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_English.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_English.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_English.Location = New System.Drawing.Point(36, 321)
        Me.F14_Label_English.Name = "F14_Label_English"
        Me.F14_Label_English.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_English.Size = New System.Drawing.Size(49, 16)
        Me.F14_Label_English.TabIndex = 24
        Me.F14_Label_English.Text = "英語版"
        Me.F14_Label_English.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F14_Shape_English
        '
        Me.F14_Shape_English.BackColor = System.Drawing.Color.Transparent
        Me.F14_Shape_English.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F14_Shape_English.Location = New System.Drawing.Point(24, 325)
        Me.F14_Shape_English.Name = "F14_Shape_English"
        Me.F14_Shape_English.Size = New System.Drawing.Size(345, 56)
        Me.F14_Shape_English.TabIndex = 45
        '
        'F14_Label_InE
        '
        Me.F14_Label_InE.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_InE.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_InE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_InE.Location = New System.Drawing.Point(56, 340)
        Me.F14_Label_InE.Name = "F14_Label_InE"
        Me.F14_Label_InE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_InE.Size = New System.Drawing.Size(113, 15)
        Me.F14_Label_InE.TabIndex = 27
        Me.F14_Label_InE.Text = "インベントリ項目名称"
        '
        'F14_Label_Te
        '
        Me.F14_Label_Te.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Te.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Te.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Te.Location = New System.Drawing.Point(56, 362)
        Me.F14_Label_Te.Name = "F14_Label_Te"
        Me.F14_Label_Te.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Te.Size = New System.Drawing.Size(197, 16)
        Me.F14_Label_Te.TabIndex = 26
        Me.F14_Label_Te.Text = "単位                      [ kg ]"
        '
        'F14_Label_Japanese
        '
        Me.F14_Label_Japanese.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Japanese.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Japanese.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Japanese.Location = New System.Drawing.Point(32, 255)
        Me.F14_Label_Japanese.Name = "F14_Label_Japanese"
        Me.F14_Label_Japanese.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Japanese.Size = New System.Drawing.Size(57, 15)
        Me.F14_Label_Japanese.TabIndex = 25
        Me.F14_Label_Japanese.Text = "日本語版"
        Me.F14_Label_Japanese.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F14_Shape_Jaoanese
        '
        Me.F14_Shape_Jaoanese.BackColor = System.Drawing.Color.Transparent
        Me.F14_Shape_Jaoanese.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F14_Shape_Jaoanese.Location = New System.Drawing.Point(24, 258)
        Me.F14_Shape_Jaoanese.Name = "F14_Shape_Jaoanese"
        Me.F14_Shape_Jaoanese.Size = New System.Drawing.Size(345, 57)
        Me.F14_Shape_Jaoanese.TabIndex = 46
        '
        'F14_Label_CSel
        '
        Me.F14_Label_CSel.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_CSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_CSel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_CSel.Location = New System.Drawing.Point(24, 41)
        Me.F14_Label_CSel.Name = "F14_Label_CSel"
        Me.F14_Label_CSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_CSel.Size = New System.Drawing.Size(89, 15)
        Me.F14_Label_CSel.TabIndex = 23
        Me.F14_Label_CSel.Text = "カテゴリ選択"
        '
        'F14_Label_Tj
        '
        Me.F14_Label_Tj.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Tj.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Tj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Tj.Location = New System.Drawing.Point(56, 295)
        Me.F14_Label_Tj.Name = "F14_Label_Tj"
        Me.F14_Label_Tj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Tj.Size = New System.Drawing.Size(149, 16)
        Me.F14_Label_Tj.TabIndex = 22
        Me.F14_Label_Tj.Text = "単位                      [ kg ]"
        '
        'F14_Label_InJ
        '
        Me.F14_Label_InJ.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_InJ.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_InJ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_InJ.Location = New System.Drawing.Point(56, 273)
        Me.F14_Label_InJ.Name = "F14_Label_InJ"
        Me.F14_Label_InJ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_InJ.Size = New System.Drawing.Size(113, 16)
        Me.F14_Label_InJ.TabIndex = 21
        Me.F14_Label_InJ.Text = "インベントリ項目名称"
        '
        'F14_Label_Column
        '
        Me.F14_Label_Column.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Column.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Column.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Column.Location = New System.Drawing.Point(24, 81)
        Me.F14_Label_Column.Name = "F14_Label_Column"
        Me.F14_Label_Column.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Column.Size = New System.Drawing.Size(89, 16)
        Me.F14_Label_Column.TabIndex = 20
        Me.F14_Label_Column.Text = "項目一覧"
        '
        'F14_Label_TInput
        '
        Me.F14_Label_TInput.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_TInput.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_TInput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_TInput.Location = New System.Drawing.Point(24, 210)
        Me.F14_Label_TInput.Name = "F14_Label_TInput"
        Me.F14_Label_TInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_TInput.Size = New System.Drawing.Size(96, 16)
        Me.F14_Label_TInput.TabIndex = 19
        Me.F14_Label_TInput.Text = " 名称(単位)入力 "
        '
        'F14_Shape_IColumn
        '
        Me.F14_Shape_IColumn.BackColor = System.Drawing.Color.Transparent
        Me.F14_Shape_IColumn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F14_Shape_IColumn.Location = New System.Drawing.Point(8, 7)
        Me.F14_Shape_IColumn.Name = "F14_Shape_IColumn"
        Me.F14_Shape_IColumn.Size = New System.Drawing.Size(377, 193)
        Me.F14_Shape_IColumn.TabIndex = 47
        '
        'F14_Shape_Input
        '
        Me.F14_Shape_Input.BackColor = System.Drawing.Color.Transparent
        Me.F14_Shape_Input.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F14_Shape_Input.Location = New System.Drawing.Point(8, 214)
        Me.F14_Shape_Input.Name = "F14_Shape_Input"
        Me.F14_Shape_Input.Size = New System.Drawing.Size(377, 278)
        Me.F14_Shape_Input.TabIndex = 48
        '
        'F14_Button_Cancel
        '
        Me.F14_Button_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Button_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Button_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Button_Cancel.Location = New System.Drawing.Point(328, 528)
        Me.F14_Button_Cancel.Name = "F14_Button_Cancel"
        Me.F14_Button_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Button_Cancel.Size = New System.Drawing.Size(77, 24)
        Me.F14_Button_Cancel.TabIndex = 57
        Me.F14_Button_Cancel.Text = "キャンセル"
        '
        'F14_Button_OK
        '
        Me.F14_Button_OK.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Button_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Button_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Button_OK.Location = New System.Drawing.Point(240, 528)
        Me.F14_Button_OK.Name = "F14_Button_OK"
        Me.F14_Button_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Button_OK.Size = New System.Drawing.Size(77, 24)
        Me.F14_Button_OK.TabIndex = 56
        Me.F14_Button_OK.Text = "OK"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(24, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "名称(単位)選択"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.Transparent
        Me.Shape1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1.Location = New System.Drawing.Point(8, 16)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.Size(408, 540)
        Me.Shape1.TabIndex = 74
        '
        'F14_Label_Mente
        '
        Me.F14_Label_Mente.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Mente.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Mente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Mente.Location = New System.Drawing.Point(448, 232)
        Me.F14_Label_Mente.Name = "F14_Label_Mente"
        Me.F14_Label_Mente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Mente.Size = New System.Drawing.Size(113, 16)
        Me.F14_Label_Mente.TabIndex = 59
        Me.F14_Label_Mente.Text = "入力済みデータ修正"
        Me.F14_Label_Mente.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F14_Label_Data
        '
        Me.F14_Label_Data.BackColor = System.Drawing.SystemColors.Control
        Me.F14_Label_Data.Cursor = System.Windows.Forms.Cursors.Default
        Me.F14_Label_Data.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F14_Label_Data.Location = New System.Drawing.Point(448, 248)
        Me.F14_Label_Data.Name = "F14_Label_Data"
        Me.F14_Label_Data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F14_Label_Data.Size = New System.Drawing.Size(113, 16)
        Me.F14_Label_Data.TabIndex = 60
        Me.F14_Label_Data.Text = "入力済みデータ一覧"
        '
        'F14_Shape_Mente
        '
        Me.F14_Shape_Mente.BackColor = System.Drawing.Color.Transparent
        Me.F14_Shape_Mente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F14_Shape_Mente.Location = New System.Drawing.Point(432, 240)
        Me.F14_Shape_Mente.Name = "F14_Shape_Mente"
        Me.F14_Shape_Mente.Size = New System.Drawing.Size(281, 159)
        Me.F14_Shape_Mente.TabIndex = 75
        '
        'F14_HelpProvider
        '
        Me.F14_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F14_名称単位選択入力
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(728, 566)
        Me.Controls.Add(Me.F14_Combo_SKind_1)
        Me.Controls.Add(Me.F14_List_EntryData_1)
        Me.Controls.Add(Me.F14_Button_Close)
        Me.Controls.Add(Me.F14_Text_Key)
        Me.Controls.Add(Me.F14_List_Mente_4)
        Me.Controls.Add(Me.F14_List_EntryData_3)
        Me.Controls.Add(Me.F14_List_EntryData_2)
        Me.Controls.Add(Me.F14_List_Mente_3)
        Me.Controls.Add(Me.F14_List_Mente_2)
        Me.Controls.Add(Me.F14_List_Mente_1)
        Me.Controls.Add(Me.F14_Combo_Kind_5)
        Me.Controls.Add(Me.F14_Combo_Kind_4)
        Me.Controls.Add(Me.F14_Combo_Kind_3)
        Me.Controls.Add(Me.F14_List_Mente_0)
        Me.Controls.Add(Me.F14_Text_Mente)
        Me.Controls.Add(Me.F14_Button_Del)
        Me.Controls.Add(Me.F14_Button_Update)
        Me.Controls.Add(Me.F14_Text_MenteS)
        Me.Controls.Add(Me.F14_Frame_Input)
        Me.Controls.Add(Me.F14_Button_Cancel)
        Me.Controls.Add(Me.F14_Button_OK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Shape1)
        Me.Controls.Add(Me.F14_Label_Mente)
        Me.Controls.Add(Me.F14_Label_Data)
        Me.Controls.Add(Me.F14_Shape_Mente)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F14_HelpProvider.SetHelpKeyword(Me, "「名称(単位)」に「その他」を選んだ場合について")
        Me.F14_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F14_HelpProvider.SetHelpString(Me, "「名称(単位)」に「その他」を選んだ場合について")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F14_名称単位選択入力"
        Me.F14_HelpProvider.SetShowHelp(Me, True)
        Me.Text = "環境ラベル作成支援システム-[名称(単位)選択]"
        Me.F14_Frame_Input.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
