Partial Class F02_製品解説
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents F02_Button_5 As System.Windows.Forms.Button
    Public WithEvents F02_Line_1 As System.Windows.Forms.Label
    Public WithEvents F02_Button_1 As System.Windows.Forms.Button
    Public WithEvents F02_Button_cancel As System.Windows.Forms.Button
    Public WithEvents F02_Button_update As System.Windows.Forms.Button
    Public WithEvents F02_Button_10 As System.Windows.Forms.Button
    Public WithEvents F02_Button_JorE As System.Windows.Forms.Button
    Public WithEvents F02_Button_8 As System.Windows.Forms.Button
    Public WithEvents F02_Button_7 As System.Windows.Forms.Button
    Public WithEvents F02_Button_6 As System.Windows.Forms.Button
    Public WithEvents F02_Button_4 As System.Windows.Forms.Button
    Public WithEvents F02_Button_3 As System.Windows.Forms.Button
    Public WithEvents F02_Button_2 As System.Windows.Forms.Button
    Public WithEvents F02_Label_katashiki1 As System.Windows.Forms.Label
    Public WithEvents F02_Label_housou1 As System.Windows.Forms.Label
    Public WithEvents F02_Line_2 As System.Windows.Forms.Label
    Public WithEvents F02_Label_bunrui1 As System.Windows.Forms.Label
    Public WithEvents F02_Frame_kaisetsu As System.Windows.Forms.GroupBox
    Public WithEvents F02_Text_kaisetsu5 As System.Windows.Forms.TextBox
    Public WithEvents F02_Text_kaisetsu42 As System.Windows.Forms.TextBox
    Public WithEvents F02_Text_kaisetsu41 As System.Windows.Forms.TextBox
    Public WithEvents F02_Text_kaisetsu3 As System.Windows.Forms.TextBox
    Public WithEvents F02_Text_kaisetsu2 As System.Windows.Forms.TextBox
    Public WithEvents F02_Text_kaisetsu1 As System.Windows.Forms.TextBox
    Public WithEvents F02_Option5 As System.Windows.Forms.RadioButton
    Public WithEvents F02_Option42 As System.Windows.Forms.RadioButton
    Private WithEvents F02_ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents F02_Option41 As System.Windows.Forms.RadioButton
    Private WithEvents F02_HelpProvider As System.Windows.Forms.HelpProvider
    Public WithEvents F02_Option3 As System.Windows.Forms.RadioButton
    Public WithEvents F02_Option2 As System.Windows.Forms.RadioButton
    Public WithEvents F02_Option1 As System.Windows.Forms.RadioButton
    Public WithEvents F02_Text_PEIDS As System.Windows.Forms.TextBox
    Public WithEvents F02_Label_zentai1 As System.Windows.Forms.Label
    Public WithEvents F02_Label_3 As System.Windows.Forms.Label
    Public WithEvents F02_Label_4 As System.Windows.Forms.Label
    Public WithEvents F02_Label_2 As System.Windows.Forms.Label
    Public WithEvents F02_Label_1 As System.Windows.Forms.Label
    Public WithEvents F02_Label_tokuDB As System.Windows.Forms.Label
    Public WithEvents F02_Label_genDB As System.Windows.Forms.Label
    Public WithEvents F02_Label_zentai As System.Windows.Forms.Label
    Public WithEvents F02_Label_housou As System.Windows.Forms.Label
    Public WithEvents F02_Label_seihinkg As System.Windows.Forms.Label
    Public WithEvents F02_Label_PSCNo As System.Windows.Forms.Label
    Public WithEvents F02_Label_katashiki As System.Windows.Forms.Label
    Public WithEvents F02_Label_bunrui As System.Windows.Forms.Label
    Public WithEvents F02_Label_kaisya As System.Windows.Forms.Label
    Public WithEvents F02_Label_genDB1 As System.Windows.Forms.Label
    Public WithEvents F02_Label_tokuDB1 As System.Windows.Forms.Label
    Public WithEvents F02_Label_kaisya1 As System.Windows.Forms.Label
    Public WithEvents F02_Label_PSCNo1 As System.Windows.Forms.Label
    Public WithEvents F02_Label_seihinkg1 As System.Windows.Forms.Label
    Public WithEvents F02_Label_製品単位 As System.Windows.Forms.Label
    Public WithEvents F02_Label_製品単位1 As System.Windows.Forms.Label
    Public WithEvents F02_Text_kaisetsu6 As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents F02_Label_登録番号 As System.Windows.Forms.Label
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F02_製品解説))
        Me.F02_Button_5 = New System.Windows.Forms.Button
        Me.F02_Line_1 = New System.Windows.Forms.Label
        Me.F02_Button_1 = New System.Windows.Forms.Button
        Me.F02_Button_cancel = New System.Windows.Forms.Button
        Me.F02_Button_update = New System.Windows.Forms.Button
        Me.F02_Button_10 = New System.Windows.Forms.Button
        Me.F02_Button_JorE = New System.Windows.Forms.Button
        Me.F02_Button_8 = New System.Windows.Forms.Button
        Me.F02_Button_7 = New System.Windows.Forms.Button
        Me.F02_Button_6 = New System.Windows.Forms.Button
        Me.F02_Button_4 = New System.Windows.Forms.Button
        Me.F02_Button_3 = New System.Windows.Forms.Button
        Me.F02_Button_2 = New System.Windows.Forms.Button
        Me.F02_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F02_Text_PEIDS = New System.Windows.Forms.TextBox
        Me.F02_Text_kaisetsu6 = New System.Windows.Forms.TextBox
        Me.F02_Label_katashiki1 = New System.Windows.Forms.Label
        Me.F02_Label_housou1 = New System.Windows.Forms.Label
        Me.F02_Line_2 = New System.Windows.Forms.Label
        Me.F02_Label_bunrui1 = New System.Windows.Forms.Label
        Me.F02_Frame_kaisetsu = New System.Windows.Forms.GroupBox
        Me.F02_Text_kaisetsu5 = New System.Windows.Forms.TextBox
        Me.F02_Text_kaisetsu42 = New System.Windows.Forms.TextBox
        Me.F02_Text_kaisetsu41 = New System.Windows.Forms.TextBox
        Me.F02_Text_kaisetsu3 = New System.Windows.Forms.TextBox
        Me.F02_Text_kaisetsu2 = New System.Windows.Forms.TextBox
        Me.F02_Text_kaisetsu1 = New System.Windows.Forms.TextBox
        Me.F02_Option5 = New System.Windows.Forms.RadioButton
        Me.F02_Option42 = New System.Windows.Forms.RadioButton
        Me.F02_Option41 = New System.Windows.Forms.RadioButton
        Me.F02_Option3 = New System.Windows.Forms.RadioButton
        Me.F02_Option2 = New System.Windows.Forms.RadioButton
        Me.F02_Option1 = New System.Windows.Forms.RadioButton
        Me.F02_Label_zentai1 = New System.Windows.Forms.Label
        Me.F02_Label_3 = New System.Windows.Forms.Label
        Me.F02_Label_4 = New System.Windows.Forms.Label
        Me.F02_Label_2 = New System.Windows.Forms.Label
        Me.F02_Label_1 = New System.Windows.Forms.Label
        Me.F02_Label_tokuDB = New System.Windows.Forms.Label
        Me.F02_Label_genDB = New System.Windows.Forms.Label
        Me.F02_Label_zentai = New System.Windows.Forms.Label
        Me.F02_Label_housou = New System.Windows.Forms.Label
        Me.F02_Label_seihinkg = New System.Windows.Forms.Label
        Me.F02_Label_PSCNo = New System.Windows.Forms.Label
        Me.F02_Label_katashiki = New System.Windows.Forms.Label
        Me.F02_Label_bunrui = New System.Windows.Forms.Label
        Me.F02_Label_kaisya = New System.Windows.Forms.Label
        Me.F02_Label_genDB1 = New System.Windows.Forms.Label
        Me.F02_Label_tokuDB1 = New System.Windows.Forms.Label
        Me.F02_Label_kaisya1 = New System.Windows.Forms.Label
        Me.F02_Label_PSCNo1 = New System.Windows.Forms.Label
        Me.F02_Label_seihinkg1 = New System.Windows.Forms.Label
        Me.F02_Label_製品単位 = New System.Windows.Forms.Label
        Me.F02_Label_製品単位1 = New System.Windows.Forms.Label
        Me.F02_Label_登録番号 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.F02_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.F02_Frame_kaisetsu.SuspendLayout()
        Me.SuspendLayout()
        '
        'F02_Button_5
        '
        Me.F02_Button_5.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_5.Enabled = False
        Me.F02_Button_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_5.Location = New System.Drawing.Point(349, 648)
        Me.F02_Button_5.Name = "F02_Button_5"
        Me.F02_Button_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_5.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_5.TabIndex = 62
        '
        'F02_Line_1
        '
        Me.F02_Line_1.BackColor = System.Drawing.SystemColors.WindowText
        Me.F02_Line_1.Location = New System.Drawing.Point(16, 632)
        Me.F02_Line_1.Name = "F02_Line_1"
        Me.F02_Line_1.Size = New System.Drawing.Size(984, 1)
        Me.F02_Line_1.TabIndex = 93
        '
        'F02_Button_1
        '
        Me.F02_Button_1.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_1.Enabled = False
        Me.F02_Button_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_1.Location = New System.Drawing.Point(25, 648)
        Me.F02_Button_1.Name = "F02_Button_1"
        Me.F02_Button_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_1.Size = New System.Drawing.Size(72, 49)
        Me.F02_Button_1.TabIndex = 57
        '
        'F02_Button_cancel
        '
        Me.F02_Button_cancel.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_cancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F02_Button_cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_cancel.Location = New System.Drawing.Point(922, 648)
        Me.F02_Button_cancel.Name = "F02_Button_cancel"
        Me.F02_Button_cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_cancel.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_cancel.TabIndex = 58
        Me.F02_Button_cancel.Text = "戻る"
        '
        'F02_Button_update
        '
        Me.F02_Button_update.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_update.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_update.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F02_Button_update.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_update.Location = New System.Drawing.Point(841, 648)
        Me.F02_Button_update.Name = "F02_Button_update"
        Me.F02_Button_update.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_update.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_update.TabIndex = 56
        Me.F02_Button_update.Text = "更新"
        '
        'F02_Button_10
        '
        Me.F02_Button_10.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_10.Enabled = False
        Me.F02_Button_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_10.Location = New System.Drawing.Point(760, 648)
        Me.F02_Button_10.Name = "F02_Button_10"
        Me.F02_Button_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_10.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_10.TabIndex = 66
        '
        'F02_Button_JorE
        '
        Me.F02_Button_JorE.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_JorE.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_JorE.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F02_Button_JorE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_JorE.Location = New System.Drawing.Point(679, 648)
        Me.F02_Button_JorE.Name = "F02_Button_JorE"
        Me.F02_Button_JorE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_JorE.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_JorE.TabIndex = 55
        Me.F02_Button_JorE.Text = "英語版   入力"
        '
        'F02_Button_8
        '
        Me.F02_Button_8.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_8.Enabled = False
        Me.F02_Button_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_8.Location = New System.Drawing.Point(592, 648)
        Me.F02_Button_8.Name = "F02_Button_8"
        Me.F02_Button_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_8.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_8.TabIndex = 65
        '
        'F02_Button_7
        '
        Me.F02_Button_7.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_7.Enabled = False
        Me.F02_Button_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_7.Location = New System.Drawing.Point(511, 648)
        Me.F02_Button_7.Name = "F02_Button_7"
        Me.F02_Button_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_7.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_7.TabIndex = 64
        '
        'F02_Button_6
        '
        Me.F02_Button_6.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_6.Enabled = False
        Me.F02_Button_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_6.Location = New System.Drawing.Point(430, 648)
        Me.F02_Button_6.Name = "F02_Button_6"
        Me.F02_Button_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_6.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_6.TabIndex = 63
        '
        'F02_Button_4
        '
        Me.F02_Button_4.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_4.Enabled = False
        Me.F02_Button_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_4.Location = New System.Drawing.Point(256, 648)
        Me.F02_Button_4.Name = "F02_Button_4"
        Me.F02_Button_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_4.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_4.TabIndex = 61
        '
        'F02_Button_3
        '
        Me.F02_Button_3.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_3.Enabled = False
        Me.F02_Button_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_3.Location = New System.Drawing.Point(175, 648)
        Me.F02_Button_3.Name = "F02_Button_3"
        Me.F02_Button_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_3.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_3.TabIndex = 60
        '
        'F02_Button_2
        '
        Me.F02_Button_2.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Button_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Button_2.Enabled = False
        Me.F02_Button_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Button_2.Location = New System.Drawing.Point(94, 648)
        Me.F02_Button_2.Name = "F02_Button_2"
        Me.F02_Button_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Button_2.Size = New System.Drawing.Size(81, 49)
        Me.F02_Button_2.TabIndex = 59
        '
        'F02_Text_PEIDS
        '
        Me.F02_Text_PEIDS.AcceptsReturn = True
        Me.F02_Text_PEIDS.AutoSize = False
        Me.F02_Text_PEIDS.BackColor = System.Drawing.Color.White
        Me.F02_Text_PEIDS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_PEIDS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_PEIDS.Location = New System.Drawing.Point(72, 480)
        Me.F02_Text_PEIDS.MaxLength = 65535
        Me.F02_Text_PEIDS.Multiline = True
        Me.F02_Text_PEIDS.Name = "F02_Text_PEIDS"
        Me.F02_Text_PEIDS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_PEIDS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.F02_Text_PEIDS.Size = New System.Drawing.Size(921, 120)
        Me.F02_Text_PEIDS.TabIndex = 95
        Me.F02_Text_PEIDS.Text = ""
        Me.F02_ToolTip.SetToolTip(Me.F02_Text_PEIDS, "PAIDSシート解説に表記する解説を入力します。")
        '
        'F02_Text_kaisetsu6
        '
        Me.F02_Text_kaisetsu6.AcceptsReturn = True
        Me.F02_Text_kaisetsu6.AutoSize = False
        Me.F02_Text_kaisetsu6.BackColor = System.Drawing.Color.White
        Me.F02_Text_kaisetsu6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu6.Location = New System.Drawing.Point(72, 328)
        Me.F02_Text_kaisetsu6.MaxLength = 65535
        Me.F02_Text_kaisetsu6.Multiline = True
        Me.F02_Text_kaisetsu6.Name = "F02_Text_kaisetsu6"
        Me.F02_Text_kaisetsu6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.F02_Text_kaisetsu6.Size = New System.Drawing.Size(921, 104)
        Me.F02_Text_kaisetsu6.TabIndex = 94
        Me.F02_Text_kaisetsu6.Text = ""
        Me.F02_ToolTip.SetToolTip(Me.F02_Text_kaisetsu6, "製品データシートのその他に表記する解説を入力します。")
        '
        'F02_Label_katashiki1
        '
        Me.F02_Label_katashiki1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_katashiki1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_katashiki1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_katashiki1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_katashiki1.Location = New System.Drawing.Point(8, 56)
        Me.F02_Label_katashiki1.Name = "F02_Label_katashiki1"
        Me.F02_Label_katashiki1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_katashiki1.Size = New System.Drawing.Size(141, 19)
        Me.F02_Label_katashiki1.TabIndex = 104
        Me.F02_Label_katashiki1.Text = "製品形式"
        Me.F02_Label_katashiki1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_housou1
        '
        Me.F02_Label_housou1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_housou1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_housou1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_housou1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_housou1.Location = New System.Drawing.Point(360, 56)
        Me.F02_Label_housou1.Name = "F02_Label_housou1"
        Me.F02_Label_housou1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_housou1.Size = New System.Drawing.Size(141, 19)
        Me.F02_Label_housou1.TabIndex = 101
        Me.F02_Label_housou1.Text = "包装他[ kg ]"
        Me.F02_Label_housou1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Line_2
        '
        Me.F02_Line_2.BackColor = System.Drawing.SystemColors.WindowText
        Me.F02_Line_2.Location = New System.Drawing.Point(8, 440)
        Me.F02_Line_2.Name = "F02_Line_2"
        Me.F02_Line_2.Size = New System.Drawing.Size(984, 1)
        Me.F02_Line_2.TabIndex = 121
        '
        'F02_Label_bunrui1
        '
        Me.F02_Label_bunrui1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_bunrui1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_bunrui1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_bunrui1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_bunrui1.Location = New System.Drawing.Point(8, 32)
        Me.F02_Label_bunrui1.Name = "F02_Label_bunrui1"
        Me.F02_Label_bunrui1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_bunrui1.Size = New System.Drawing.Size(141, 20)
        Me.F02_Label_bunrui1.TabIndex = 103
        Me.F02_Label_bunrui1.Text = "製品分類名"
        Me.F02_Label_bunrui1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Frame_kaisetsu
        '
        Me.F02_Frame_kaisetsu.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Text_kaisetsu5)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Text_kaisetsu42)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Text_kaisetsu41)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Text_kaisetsu3)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Text_kaisetsu2)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Text_kaisetsu1)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Option5)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Option42)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Option41)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Option3)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Option2)
        Me.F02_Frame_kaisetsu.Controls.Add(Me.F02_Option1)
        Me.F02_Frame_kaisetsu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Frame_kaisetsu.Location = New System.Drawing.Point(8, 168)
        Me.F02_Frame_kaisetsu.Name = "F02_Frame_kaisetsu"
        Me.F02_Frame_kaisetsu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Frame_kaisetsu.Size = New System.Drawing.Size(985, 152)
        Me.F02_Frame_kaisetsu.TabIndex = 100
        Me.F02_Frame_kaisetsu.TabStop = False
        Me.F02_Frame_kaisetsu.Text = " 入力する解説の項目を選択して下さい。 "
        '
        'F02_Text_kaisetsu5
        '
        Me.F02_Text_kaisetsu5.AcceptsReturn = True
        Me.F02_Text_kaisetsu5.AutoSize = False
        Me.F02_Text_kaisetsu5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Text_kaisetsu5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu5.Location = New System.Drawing.Point(356, 126)
        Me.F02_Text_kaisetsu5.MaxLength = 0
        Me.F02_Text_kaisetsu5.Name = "F02_Text_kaisetsu5"
        Me.F02_Text_kaisetsu5.ReadOnly = True
        Me.F02_Text_kaisetsu5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu5.Size = New System.Drawing.Size(617, 19)
        Me.F02_Text_kaisetsu5.TabIndex = 5
        Me.F02_Text_kaisetsu5.Text = ""
        '
        'F02_Text_kaisetsu42
        '
        Me.F02_Text_kaisetsu42.AcceptsReturn = True
        Me.F02_Text_kaisetsu42.AutoSize = False
        Me.F02_Text_kaisetsu42.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Text_kaisetsu42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu42.Location = New System.Drawing.Point(356, 103)
        Me.F02_Text_kaisetsu42.MaxLength = 0
        Me.F02_Text_kaisetsu42.Name = "F02_Text_kaisetsu42"
        Me.F02_Text_kaisetsu42.ReadOnly = True
        Me.F02_Text_kaisetsu42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu42.Size = New System.Drawing.Size(617, 20)
        Me.F02_Text_kaisetsu42.TabIndex = 4
        Me.F02_Text_kaisetsu42.Text = ""
        '
        'F02_Text_kaisetsu41
        '
        Me.F02_Text_kaisetsu41.AcceptsReturn = True
        Me.F02_Text_kaisetsu41.AutoSize = False
        Me.F02_Text_kaisetsu41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Text_kaisetsu41.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu41.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu41.Location = New System.Drawing.Point(356, 81)
        Me.F02_Text_kaisetsu41.MaxLength = 0
        Me.F02_Text_kaisetsu41.Name = "F02_Text_kaisetsu41"
        Me.F02_Text_kaisetsu41.ReadOnly = True
        Me.F02_Text_kaisetsu41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu41.Size = New System.Drawing.Size(617, 20)
        Me.F02_Text_kaisetsu41.TabIndex = 3
        Me.F02_Text_kaisetsu41.Text = ""
        '
        'F02_Text_kaisetsu3
        '
        Me.F02_Text_kaisetsu3.AcceptsReturn = True
        Me.F02_Text_kaisetsu3.AutoSize = False
        Me.F02_Text_kaisetsu3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Text_kaisetsu3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu3.Location = New System.Drawing.Point(356, 59)
        Me.F02_Text_kaisetsu3.MaxLength = 0
        Me.F02_Text_kaisetsu3.Name = "F02_Text_kaisetsu3"
        Me.F02_Text_kaisetsu3.ReadOnly = True
        Me.F02_Text_kaisetsu3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu3.Size = New System.Drawing.Size(617, 19)
        Me.F02_Text_kaisetsu3.TabIndex = 2
        Me.F02_Text_kaisetsu3.Text = ""
        '
        'F02_Text_kaisetsu2
        '
        Me.F02_Text_kaisetsu2.AcceptsReturn = True
        Me.F02_Text_kaisetsu2.AutoSize = False
        Me.F02_Text_kaisetsu2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Text_kaisetsu2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu2.Location = New System.Drawing.Point(356, 37)
        Me.F02_Text_kaisetsu2.MaxLength = 0
        Me.F02_Text_kaisetsu2.Name = "F02_Text_kaisetsu2"
        Me.F02_Text_kaisetsu2.ReadOnly = True
        Me.F02_Text_kaisetsu2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu2.Size = New System.Drawing.Size(617, 19)
        Me.F02_Text_kaisetsu2.TabIndex = 1
        Me.F02_Text_kaisetsu2.Text = ""
        '
        'F02_Text_kaisetsu1
        '
        Me.F02_Text_kaisetsu1.AcceptsReturn = True
        Me.F02_Text_kaisetsu1.AutoSize = False
        Me.F02_Text_kaisetsu1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Text_kaisetsu1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F02_Text_kaisetsu1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F02_Text_kaisetsu1.Location = New System.Drawing.Point(356, 15)
        Me.F02_Text_kaisetsu1.MaxLength = 0
        Me.F02_Text_kaisetsu1.Name = "F02_Text_kaisetsu1"
        Me.F02_Text_kaisetsu1.ReadOnly = True
        Me.F02_Text_kaisetsu1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Text_kaisetsu1.Size = New System.Drawing.Size(617, 19)
        Me.F02_Text_kaisetsu1.TabIndex = 0
        Me.F02_Text_kaisetsu1.Text = ""
        '
        'F02_Option5
        '
        Me.F02_Option5.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Option5.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Option5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Option5.Location = New System.Drawing.Point(12, 126)
        Me.F02_Option5.Name = "F02_Option5"
        Me.F02_Option5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Option5.Size = New System.Drawing.Size(285, 19)
        Me.F02_Option5.TabIndex = 30
        Me.F02_Option5.Text = "５．廃棄・リサイクルステージ情報(製品１台当たり)"
        '
        'F02_Option42
        '
        Me.F02_Option42.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Option42.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Option42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Option42.Location = New System.Drawing.Point(12, 103)
        Me.F02_Option42.Name = "F02_Option42"
        Me.F02_Option42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Option42.Size = New System.Drawing.Size(277, 20)
        Me.F02_Option42.TabIndex = 29
        Me.F02_Option42.Text = "４．２ 交換・消耗品の廃棄・リサイクル関連情報"
        '
        'F02_Option41
        '
        Me.F02_Option41.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Option41.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Option41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Option41.Location = New System.Drawing.Point(12, 81)
        Me.F02_Option41.Name = "F02_Option41"
        Me.F02_Option41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Option41.Size = New System.Drawing.Size(329, 20)
        Me.F02_Option41.TabIndex = 28
        Me.F02_Option41.Text = "４．１ 製品本体、ラベル対象となる付属品等の使用関連情報"
        '
        'F02_Option3
        '
        Me.F02_Option3.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Option3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Option3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Option3.Location = New System.Drawing.Point(12, 59)
        Me.F02_Option3.Name = "F02_Option3"
        Me.F02_Option3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Option3.Size = New System.Drawing.Size(257, 19)
        Me.F02_Option3.TabIndex = 27
        Me.F02_Option3.Text = "３．物流ステージ情報(製品１台当たりが原則)"
        '
        'F02_Option2
        '
        Me.F02_Option2.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Option2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Option2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Option2.Location = New System.Drawing.Point(12, 37)
        Me.F02_Option2.Name = "F02_Option2"
        Me.F02_Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Option2.Size = New System.Drawing.Size(213, 19)
        Me.F02_Option2.TabIndex = 26
        Me.F02_Option2.Text = "２．製造サイト情報(製品１台当たり)"
        '
        'F02_Option1
        '
        Me.F02_Option1.BackColor = System.Drawing.SystemColors.Control
        Me.F02_Option1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Option1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Option1.Location = New System.Drawing.Point(12, 15)
        Me.F02_Option1.Name = "F02_Option1"
        Me.F02_Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Option1.Size = New System.Drawing.Size(185, 19)
        Me.F02_Option1.TabIndex = 25
        Me.F02_Option1.Text = "１．製品情報(製品１台当たり)"
        '
        'F02_Label_zentai1
        '
        Me.F02_Label_zentai1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_zentai1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_zentai1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_zentai1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_zentai1.Location = New System.Drawing.Point(360, 80)
        Me.F02_Label_zentai1.Name = "F02_Label_zentai1"
        Me.F02_Label_zentai1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_zentai1.Size = New System.Drawing.Size(141, 19)
        Me.F02_Label_zentai1.TabIndex = 102
        Me.F02_Label_zentai1.Text = "全体[ kg ]"
        Me.F02_Label_zentai1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_3
        '
        Me.F02_Label_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F02_Label_3.ForeColor = System.Drawing.Color.White
        Me.F02_Label_3.Location = New System.Drawing.Point(8, 448)
        Me.F02_Label_3.Name = "F02_Label_3"
        Me.F02_Label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_3.Size = New System.Drawing.Size(985, 23)
        Me.F02_Label_3.TabIndex = 99
        Me.F02_Label_3.Text = "製品環境情報開示シート(PEIDS)　解説（日本語版データ入力）"
        Me.F02_Label_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_4
        '
        Me.F02_Label_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_4.ForeColor = System.Drawing.Color.White
        Me.F02_Label_4.Location = New System.Drawing.Point(8, 480)
        Me.F02_Label_4.Name = "F02_Label_4"
        Me.F02_Label_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_4.Size = New System.Drawing.Size(61, 20)
        Me.F02_Label_4.TabIndex = 98
        Me.F02_Label_4.Text = "解説"
        Me.F02_Label_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_2
        '
        Me.F02_Label_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_2.ForeColor = System.Drawing.Color.White
        Me.F02_Label_2.Location = New System.Drawing.Point(8, 328)
        Me.F02_Label_2.Name = "F02_Label_2"
        Me.F02_Label_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_2.Size = New System.Drawing.Size(61, 19)
        Me.F02_Label_2.TabIndex = 97
        Me.F02_Label_2.Text = "6．その他"
        Me.F02_Label_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_1
        '
        Me.F02_Label_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F02_Label_1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_1.Location = New System.Drawing.Point(8, 136)
        Me.F02_Label_1.Name = "F02_Label_1"
        Me.F02_Label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_1.Size = New System.Drawing.Size(985, 23)
        Me.F02_Label_1.TabIndex = 96
        Me.F02_Label_1.Text = "製品データシート　解説（日本語版データ入力）"
        Me.F02_Label_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_tokuDB
        '
        Me.F02_Label_tokuDB.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_tokuDB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_tokuDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_tokuDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_tokuDB.Location = New System.Drawing.Point(912, 32)
        Me.F02_Label_tokuDB.Name = "F02_Label_tokuDB"
        Me.F02_Label_tokuDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_tokuDB.Size = New System.Drawing.Size(88, 19)
        Me.F02_Label_tokuDB.TabIndex = 120
        Me.F02_Label_tokuDB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_genDB
        '
        Me.F02_Label_genDB.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_genDB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_genDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_genDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_genDB.Location = New System.Drawing.Point(912, 8)
        Me.F02_Label_genDB.Name = "F02_Label_genDB"
        Me.F02_Label_genDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_genDB.Size = New System.Drawing.Size(88, 19)
        Me.F02_Label_genDB.TabIndex = 119
        Me.F02_Label_genDB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_zentai
        '
        Me.F02_Label_zentai.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_zentai.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_zentai.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_zentai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_zentai.Location = New System.Drawing.Point(504, 80)
        Me.F02_Label_zentai.Name = "F02_Label_zentai"
        Me.F02_Label_zentai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_zentai.Size = New System.Drawing.Size(200, 19)
        Me.F02_Label_zentai.TabIndex = 118
        Me.F02_Label_zentai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F02_Label_housou
        '
        Me.F02_Label_housou.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_housou.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_housou.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_housou.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_housou.Location = New System.Drawing.Point(504, 56)
        Me.F02_Label_housou.Name = "F02_Label_housou"
        Me.F02_Label_housou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_housou.Size = New System.Drawing.Size(200, 19)
        Me.F02_Label_housou.TabIndex = 117
        Me.F02_Label_housou.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F02_Label_seihinkg
        '
        Me.F02_Label_seihinkg.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_seihinkg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_seihinkg.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_seihinkg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_seihinkg.Location = New System.Drawing.Point(504, 32)
        Me.F02_Label_seihinkg.Name = "F02_Label_seihinkg"
        Me.F02_Label_seihinkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_seihinkg.Size = New System.Drawing.Size(200, 20)
        Me.F02_Label_seihinkg.TabIndex = 116
        Me.F02_Label_seihinkg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F02_Label_PSCNo
        '
        Me.F02_Label_PSCNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_PSCNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_PSCNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_PSCNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_PSCNo.Location = New System.Drawing.Point(504, 8)
        Me.F02_Label_PSCNo.Name = "F02_Label_PSCNo"
        Me.F02_Label_PSCNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_PSCNo.Size = New System.Drawing.Size(200, 20)
        Me.F02_Label_PSCNo.TabIndex = 115
        Me.F02_Label_PSCNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F02_Label_katashiki
        '
        Me.F02_Label_katashiki.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_katashiki.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_katashiki.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_katashiki.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_katashiki.Location = New System.Drawing.Point(152, 56)
        Me.F02_Label_katashiki.Name = "F02_Label_katashiki"
        Me.F02_Label_katashiki.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_katashiki.Size = New System.Drawing.Size(200, 19)
        Me.F02_Label_katashiki.TabIndex = 113
        Me.F02_Label_katashiki.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F02_Label_bunrui
        '
        Me.F02_Label_bunrui.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_bunrui.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_bunrui.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_bunrui.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_bunrui.Location = New System.Drawing.Point(152, 32)
        Me.F02_Label_bunrui.Name = "F02_Label_bunrui"
        Me.F02_Label_bunrui.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_bunrui.Size = New System.Drawing.Size(200, 20)
        Me.F02_Label_bunrui.TabIndex = 112
        Me.F02_Label_bunrui.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F02_Label_kaisya
        '
        Me.F02_Label_kaisya.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_kaisya.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_kaisya.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_kaisya.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_kaisya.Location = New System.Drawing.Point(152, 8)
        Me.F02_Label_kaisya.Name = "F02_Label_kaisya"
        Me.F02_Label_kaisya.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_kaisya.Size = New System.Drawing.Size(200, 20)
        Me.F02_Label_kaisya.TabIndex = 111
        Me.F02_Label_kaisya.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F02_Label_genDB1
        '
        Me.F02_Label_genDB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_genDB1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_genDB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_genDB1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_genDB1.Location = New System.Drawing.Point(712, 8)
        Me.F02_Label_genDB1.Name = "F02_Label_genDB1"
        Me.F02_Label_genDB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_genDB1.Size = New System.Drawing.Size(193, 19)
        Me.F02_Label_genDB1.TabIndex = 109
        Me.F02_Label_genDB1.Text = "エコリーフ原単位データベース"
        Me.F02_Label_genDB1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_tokuDB1
        '
        Me.F02_Label_tokuDB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_tokuDB1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_tokuDB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_tokuDB1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_tokuDB1.Location = New System.Drawing.Point(712, 32)
        Me.F02_Label_tokuDB1.Name = "F02_Label_tokuDB1"
        Me.F02_Label_tokuDB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_tokuDB1.Size = New System.Drawing.Size(193, 19)
        Me.F02_Label_tokuDB1.TabIndex = 108
        Me.F02_Label_tokuDB1.Text = "エコリーフ特性化係数データベース"
        Me.F02_Label_tokuDB1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_kaisya1
        '
        Me.F02_Label_kaisya1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_kaisya1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_kaisya1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_kaisya1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_kaisya1.Location = New System.Drawing.Point(8, 8)
        Me.F02_Label_kaisya1.Name = "F02_Label_kaisya1"
        Me.F02_Label_kaisya1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_kaisya1.Size = New System.Drawing.Size(141, 20)
        Me.F02_Label_kaisya1.TabIndex = 107
        Me.F02_Label_kaisya1.Text = "エコリーフ作成事業者名"
        Me.F02_Label_kaisya1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_PSCNo1
        '
        Me.F02_Label_PSCNo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_PSCNo1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_PSCNo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_PSCNo1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_PSCNo1.Location = New System.Drawing.Point(360, 8)
        Me.F02_Label_PSCNo1.Name = "F02_Label_PSCNo1"
        Me.F02_Label_PSCNo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_PSCNo1.Size = New System.Drawing.Size(141, 20)
        Me.F02_Label_PSCNo1.TabIndex = 106
        Me.F02_Label_PSCNo1.Text = "該当PSC-No"
        Me.F02_Label_PSCNo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_seihinkg1
        '
        Me.F02_Label_seihinkg1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_seihinkg1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_seihinkg1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_seihinkg1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_seihinkg1.Location = New System.Drawing.Point(360, 32)
        Me.F02_Label_seihinkg1.Name = "F02_Label_seihinkg1"
        Me.F02_Label_seihinkg1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_seihinkg1.Size = New System.Drawing.Size(141, 20)
        Me.F02_Label_seihinkg1.TabIndex = 105
        Me.F02_Label_seihinkg1.Text = "製品[ kg ]"
        Me.F02_Label_seihinkg1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_製品単位
        '
        Me.F02_Label_製品単位.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_製品単位.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_製品単位.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_製品単位.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_製品単位.Location = New System.Drawing.Point(152, 104)
        Me.F02_Label_製品単位.Name = "F02_Label_製品単位"
        Me.F02_Label_製品単位.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_製品単位.Size = New System.Drawing.Size(200, 19)
        Me.F02_Label_製品単位.TabIndex = 123
        Me.F02_Label_製品単位.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F02_Label_製品単位1
        '
        Me.F02_Label_製品単位1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.F02_Label_製品単位1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_製品単位1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_製品単位1.ForeColor = System.Drawing.Color.White
        Me.F02_Label_製品単位1.Location = New System.Drawing.Point(8, 104)
        Me.F02_Label_製品単位1.Name = "F02_Label_製品単位1"
        Me.F02_Label_製品単位1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_製品単位1.Size = New System.Drawing.Size(141, 19)
        Me.F02_Label_製品単位1.TabIndex = 122
        Me.F02_Label_製品単位1.Text = "製品単位"
        Me.F02_Label_製品単位1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_Label_登録番号
        '
        Me.F02_Label_登録番号.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.F02_Label_登録番号.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F02_Label_登録番号.Cursor = System.Windows.Forms.Cursors.Default
        Me.F02_Label_登録番号.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F02_Label_登録番号.Location = New System.Drawing.Point(152, 80)
        Me.F02_Label_登録番号.Name = "F02_Label_登録番号"
        Me.F02_Label_登録番号.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F02_Label_登録番号.Size = New System.Drawing.Size(200, 20)
        Me.F02_Label_登録番号.TabIndex = 116
        Me.F02_Label_登録番号.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(8, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(141, 20)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "登録番号"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F02_HelpProvider
        '
        Me.F02_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F02_製品解説
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1018, 703)
        Me.Controls.Add(Me.F02_Label_製品単位)
        Me.Controls.Add(Me.F02_Label_製品単位1)
        Me.Controls.Add(Me.F02_Label_katashiki1)
        Me.Controls.Add(Me.F02_Label_housou1)
        Me.Controls.Add(Me.F02_Line_2)
        Me.Controls.Add(Me.F02_Label_bunrui1)
        Me.Controls.Add(Me.F02_Frame_kaisetsu)
        Me.Controls.Add(Me.F02_Text_PEIDS)
        Me.Controls.Add(Me.F02_Text_kaisetsu6)
        Me.Controls.Add(Me.F02_Label_zentai1)
        Me.Controls.Add(Me.F02_Label_3)
        Me.Controls.Add(Me.F02_Label_4)
        Me.Controls.Add(Me.F02_Label_2)
        Me.Controls.Add(Me.F02_Label_1)
        Me.Controls.Add(Me.F02_Label_tokuDB)
        Me.Controls.Add(Me.F02_Label_genDB)
        Me.Controls.Add(Me.F02_Label_zentai)
        Me.Controls.Add(Me.F02_Label_housou)
        Me.Controls.Add(Me.F02_Label_seihinkg)
        Me.Controls.Add(Me.F02_Label_PSCNo)
        Me.Controls.Add(Me.F02_Label_katashiki)
        Me.Controls.Add(Me.F02_Label_bunrui)
        Me.Controls.Add(Me.F02_Label_kaisya)
        Me.Controls.Add(Me.F02_Label_genDB1)
        Me.Controls.Add(Me.F02_Label_tokuDB1)
        Me.Controls.Add(Me.F02_Label_kaisya1)
        Me.Controls.Add(Me.F02_Label_PSCNo1)
        Me.Controls.Add(Me.F02_Label_seihinkg1)
        Me.Controls.Add(Me.F02_Line_1)
        Me.Controls.Add(Me.F02_Button_1)
        Me.Controls.Add(Me.F02_Button_cancel)
        Me.Controls.Add(Me.F02_Button_update)
        Me.Controls.Add(Me.F02_Button_10)
        Me.Controls.Add(Me.F02_Button_JorE)
        Me.Controls.Add(Me.F02_Button_8)
        Me.Controls.Add(Me.F02_Button_7)
        Me.Controls.Add(Me.F02_Button_6)
        Me.Controls.Add(Me.F02_Button_4)
        Me.Controls.Add(Me.F02_Button_3)
        Me.Controls.Add(Me.F02_Button_2)
        Me.Controls.Add(Me.F02_Button_5)
        Me.Controls.Add(Me.F02_Label_登録番号)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F02_HelpProvider.SetHelpKeyword(Me, "解説入力目次")
        Me.F02_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F02_HelpProvider.SetHelpString(Me, "解説入力目次")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F02_製品解説"
        Me.F02_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム－[製品解説入力]"
        Me.F02_Frame_kaisetsu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
