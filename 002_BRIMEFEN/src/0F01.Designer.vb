Partial Class F01_メニュー
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents F01_Button_License As System.Windows.Forms.Button
    Public WithEvents F01_Button_seihin_select As System.Windows.Forms.Button
    Public WithEvents F01_Button_uchi_in As System.Windows.Forms.Button
    Public WithEvents F01_Button_data_hosyu As System.Windows.Forms.Button
    Public WithEvents F01_Button_kaisetsu As System.Windows.Forms.Button
    Public WithEvents F01_Button_end As System.Windows.Forms.Button
    Public WithEvents F01_Button_flo As System.Windows.Forms.Button
    Public WithEvents F01_Label_SubTitle As System.Windows.Forms.Label
    Public WithEvents F01_Button_ecoleaf As System.Windows.Forms.Button
    Public WithEvents F01_製品解析 As System.Windows.Forms.Button
    Public WithEvents F01_ラベル作成情報 As System.Windows.Forms.Button
    Public WithEvents F01_Image_1 As System.Windows.Forms.PictureBox
    Public WithEvents F01_Label_Ver As System.Windows.Forms.Label
    Public WithEvents F01_データ入力GroupBox As System.Windows.Forms.GroupBox
    Public WithEvents F01_HELP_Label As System.Windows.Forms.Label
    Public WithEvents F01_計算出力GroupBox As System.Windows.Forms.GroupBox
    Public WithEvents F01_システム保守GroupBox As System.Windows.Forms.GroupBox
    Private WithEvents F01_HelpProvider As System.Windows.Forms.HelpProvider
    Private WithEvents F01_ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents LBL_END_DAY As System.Windows.Forms.Label
    Public WithEvents F01_TXT_SEIHIN As System.Windows.Forms.Label
    Public WithEvents F01_LBL_SEIHIN As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F01_メニュー))
        Me.F01_Image_1 = New System.Windows.Forms.PictureBox
        Me.F01_Button_License = New System.Windows.Forms.Button
        Me.F01_Button_seihin_select = New System.Windows.Forms.Button
        Me.F01_Button_uchi_in = New System.Windows.Forms.Button
        Me.F01_製品解析 = New System.Windows.Forms.Button
        Me.F01_Button_data_hosyu = New System.Windows.Forms.Button
        Me.F01_Button_kaisetsu = New System.Windows.Forms.Button
        Me.F01_Button_end = New System.Windows.Forms.Button
        Me.F01_ラベル作成情報 = New System.Windows.Forms.Button
        Me.F01_Button_flo = New System.Windows.Forms.Button
        Me.F01_Label_SubTitle = New System.Windows.Forms.Label
        Me.F01_Button_ecoleaf = New System.Windows.Forms.Button
        Me.F01_Label_Ver = New System.Windows.Forms.Label
        Me.F01_HELP_Label = New System.Windows.Forms.Label
        Me.F01_データ入力GroupBox = New System.Windows.Forms.GroupBox
        Me.F01_計算出力GroupBox = New System.Windows.Forms.GroupBox
        Me.F01_システム保守GroupBox = New System.Windows.Forms.GroupBox
        Me.F01_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F01_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.LBL_END_DAY = New System.Windows.Forms.Label
        Me.F01_LBL_SEIHIN = New System.Windows.Forms.Label
        Me.F01_TXT_SEIHIN = New System.Windows.Forms.Label
        Me.F01_データ入力GroupBox.SuspendLayout()
        Me.F01_計算出力GroupBox.SuspendLayout()
        Me.F01_システム保守GroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'F01_Image_1
        '
        Me.F01_Image_1.BackColor = System.Drawing.Color.Transparent
        Me.F01_Image_1.Image = CType(resources.GetObject("F01_Image_1.Image"), System.Drawing.Image)
        Me.F01_Image_1.Location = New System.Drawing.Point(0, 0)
        Me.F01_Image_1.Name = "F01_Image_1"
        Me.F01_Image_1.Size = New System.Drawing.Size(1024, 728)
        Me.F01_Image_1.TabIndex = 0
        Me.F01_Image_1.TabStop = False
        '
        'F01_Button_License
        '
        Me.F01_Button_License.BackColor = System.Drawing.SystemColors.Control
        Me.F01_Button_License.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Button_License.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Button_License.Location = New System.Drawing.Point(14, 104)
        Me.F01_Button_License.Name = "F01_Button_License"
        Me.F01_Button_License.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Button_License.Size = New System.Drawing.Size(136, 33)
        Me.F01_Button_License.TabIndex = 24
        Me.F01_Button_License.Text = "ライセンス更新"
        Me.F01_ToolTip.SetToolTip(Me.F01_Button_License, "ライセンス情報の更新を行います。")
        '
        'F01_Button_seihin_select
        '
        Me.F01_Button_seihin_select.BackColor = System.Drawing.SystemColors.Control
        Me.F01_Button_seihin_select.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Button_seihin_select.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_HelpProvider.SetHelpNavigator(Me.F01_Button_seihin_select, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F01_Button_seihin_select.Location = New System.Drawing.Point(14, 24)
        Me.F01_Button_seihin_select.Name = "F01_Button_seihin_select"
        Me.F01_Button_seihin_select.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_HelpProvider.SetShowHelp(Me.F01_Button_seihin_select, True)
        Me.F01_Button_seihin_select.Size = New System.Drawing.Size(136, 33)
        Me.F01_Button_seihin_select.TabIndex = 14
        Me.F01_Button_seihin_select.Text = "製品概要"
        Me.F01_ToolTip.SetToolTip(Me.F01_Button_seihin_select, "製品概要情報の追加、更新、選択をします。")
        '
        'F01_Button_uchi_in
        '
        Me.F01_Button_uchi_in.BackColor = System.Drawing.SystemColors.Control
        Me.F01_Button_uchi_in.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Button_uchi_in.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Button_uchi_in.Location = New System.Drawing.Point(14, 104)
        Me.F01_Button_uchi_in.Name = "F01_Button_uchi_in"
        Me.F01_Button_uchi_in.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Button_uchi_in.Size = New System.Drawing.Size(136, 33)
        Me.F01_Button_uchi_in.TabIndex = 16
        Me.F01_Button_uchi_in.Text = "内訳データ入力"
        Me.F01_ToolTip.SetToolTip(Me.F01_Button_uchi_in, "部組、シート情報の追加、更新を行います。")
        '
        'F01_製品解析
        '
        Me.F01_製品解析.BackColor = System.Drawing.SystemColors.Control
        Me.F01_製品解析.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_製品解析.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_製品解析.Location = New System.Drawing.Point(14, 64)
        Me.F01_製品解析.Name = "F01_製品解析"
        Me.F01_製品解析.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_製品解析.Size = New System.Drawing.Size(136, 33)
        Me.F01_製品解析.TabIndex = 19
        Me.F01_製品解析.Text = "製品解析"
        Me.F01_ToolTip.SetToolTip(Me.F01_製品解析, "製品解析情報の計算と出力をします。")
        '
        'F01_Button_data_hosyu
        '
        Me.F01_Button_data_hosyu.BackColor = System.Drawing.SystemColors.Control
        Me.F01_Button_data_hosyu.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Button_data_hosyu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Button_data_hosyu.Location = New System.Drawing.Point(14, 24)
        Me.F01_Button_data_hosyu.Name = "F01_Button_data_hosyu"
        Me.F01_Button_data_hosyu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Button_data_hosyu.Size = New System.Drawing.Size(136, 33)
        Me.F01_Button_data_hosyu.TabIndex = 22
        Me.F01_Button_data_hosyu.Text = "データ保守"
        Me.F01_ToolTip.SetToolTip(Me.F01_Button_data_hosyu, "データべース情報のバックアップ、リストア、削除、インポート、エクスポートを行いま" & _
                "す。")
        '
        'F01_Button_kaisetsu
        '
        Me.F01_Button_kaisetsu.BackColor = System.Drawing.SystemColors.Control
        Me.F01_Button_kaisetsu.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Button_kaisetsu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Button_kaisetsu.Location = New System.Drawing.Point(14, 144)
        Me.F01_Button_kaisetsu.Name = "F01_Button_kaisetsu"
        Me.F01_Button_kaisetsu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Button_kaisetsu.Size = New System.Drawing.Size(136, 33)
        Me.F01_Button_kaisetsu.TabIndex = 17
        Me.F01_Button_kaisetsu.Text = "解説入力"
        Me.F01_ToolTip.SetToolTip(Me.F01_Button_kaisetsu, "出力結果の解説情報の追加変更をします。")
        '
        'F01_Button_end
        '
        Me.F01_Button_end.BackColor = System.Drawing.SystemColors.Control
        Me.F01_Button_end.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Button_end.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_Button_end.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Button_end.Location = New System.Drawing.Point(24, 624)
        Me.F01_Button_end.Name = "F01_Button_end"
        Me.F01_Button_end.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Button_end.Size = New System.Drawing.Size(136, 33)
        Me.F01_Button_end.TabIndex = 25
        Me.F01_Button_end.Text = "終了"
        Me.F01_ToolTip.SetToolTip(Me.F01_Button_end, "エコリーフラベル作成支援システムを終了します。")
        '
        'F01_ラベル作成情報
        '
        Me.F01_ラベル作成情報.BackColor = System.Drawing.SystemColors.Control
        Me.F01_ラベル作成情報.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_ラベル作成情報.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_ラベル作成情報.Location = New System.Drawing.Point(14, 24)
        Me.F01_ラベル作成情報.Name = "F01_ラベル作成情報"
        Me.F01_ラベル作成情報.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_ラベル作成情報.Size = New System.Drawing.Size(136, 33)
        Me.F01_ラベル作成情報.TabIndex = 18
        Me.F01_ラベル作成情報.Text = "ラベル作成"
        Me.F01_ToolTip.SetToolTip(Me.F01_ラベル作成情報, "エコリーフ環境ラベル作成情報の計算と出力をします。")
        '
        'F01_Button_flo
        '
        Me.F01_Button_flo.BackColor = System.Drawing.SystemColors.Control
        Me.F01_Button_flo.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Button_flo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Button_flo.Location = New System.Drawing.Point(14, 64)
        Me.F01_Button_flo.Name = "F01_Button_flo"
        Me.F01_Button_flo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Button_flo.Size = New System.Drawing.Size(136, 33)
        Me.F01_Button_flo.TabIndex = 15
        Me.F01_Button_flo.Text = "フロー図等入力"
        Me.F01_ToolTip.SetToolTip(Me.F01_Button_flo, "フロー図の入力を行います。")
        '
        'F01_Label_SubTitle
        '
        Me.F01_Label_SubTitle.BackColor = System.Drawing.Color.Transparent
        Me.F01_Label_SubTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Label_SubTitle.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_Label_SubTitle.ForeColor = System.Drawing.Color.Black
        Me.F01_Label_SubTitle.Location = New System.Drawing.Point(192, 32)
        Me.F01_Label_SubTitle.Name = "F01_Label_SubTitle"
        Me.F01_Label_SubTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Label_SubTitle.Size = New System.Drawing.Size(608, 40)
        Me.F01_Label_SubTitle.TabIndex = 125
        Me.F01_Label_SubTitle.Text = "エコリーフ環境ラベル作成支援システム"
        Me.F01_Label_SubTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F01_Button_ecoleaf
        '
        Me.F01_Button_ecoleaf.BackColor = System.Drawing.SystemColors.Control
        Me.F01_Button_ecoleaf.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Button_ecoleaf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Button_ecoleaf.Location = New System.Drawing.Point(14, 64)
        Me.F01_Button_ecoleaf.Name = "F01_Button_ecoleaf"
        Me.F01_Button_ecoleaf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Button_ecoleaf.Size = New System.Drawing.Size(136, 33)
        Me.F01_Button_ecoleaf.TabIndex = 126
        Me.F01_Button_ecoleaf.Text = "JEMAI提供データ取込"
        Me.F01_ToolTip.SetToolTip(Me.F01_Button_ecoleaf, "原単位、特性化係数情報をデータベースに取り込みます。")
        '
        'F01_Label_Ver
        '
        Me.F01_Label_Ver.BackColor = System.Drawing.Color.Transparent
        Me.F01_Label_Ver.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_Label_Ver.Location = New System.Drawing.Point(592, 72)
        Me.F01_Label_Ver.Name = "F01_Label_Ver"
        Me.F01_Label_Ver.Size = New System.Drawing.Size(192, 16)
        Me.F01_Label_Ver.TabIndex = 129
        Me.F01_Label_Ver.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'F01_HELP_Label
        '
        Me.F01_HELP_Label.BackColor = System.Drawing.Color.Transparent
        Me.F01_HELP_Label.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_HELP_Label.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_HELP_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.F01_HELP_Label.Location = New System.Drawing.Point(648, 672)
        Me.F01_HELP_Label.Name = "F01_HELP_Label"
        Me.F01_HELP_Label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_HELP_Label.Size = New System.Drawing.Size(336, 21)
        Me.F01_HELP_Label.TabIndex = 134
        Me.F01_HELP_Label.Text = "ヘルプを表示する場合は［F1］を押してください。"
        '
        'F01_データ入力GroupBox
        '
        Me.F01_データ入力GroupBox.BackColor = System.Drawing.Color.Transparent
        Me.F01_データ入力GroupBox.Controls.Add(Me.F01_Button_seihin_select)
        Me.F01_データ入力GroupBox.Controls.Add(Me.F01_Button_uchi_in)
        Me.F01_データ入力GroupBox.Controls.Add(Me.F01_Button_kaisetsu)
        Me.F01_データ入力GroupBox.Controls.Add(Me.F01_Button_flo)
        Me.F01_データ入力GroupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_データ入力GroupBox.Location = New System.Drawing.Point(8, 128)
        Me.F01_データ入力GroupBox.Name = "F01_データ入力GroupBox"
        Me.F01_データ入力GroupBox.Size = New System.Drawing.Size(160, 192)
        Me.F01_データ入力GroupBox.TabIndex = 135
        Me.F01_データ入力GroupBox.TabStop = False
        Me.F01_データ入力GroupBox.Text = "データ入力"
        '
        'F01_計算出力GroupBox
        '
        Me.F01_計算出力GroupBox.Controls.Add(Me.F01_製品解析)
        Me.F01_計算出力GroupBox.Controls.Add(Me.F01_ラベル作成情報)
        Me.F01_計算出力GroupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_計算出力GroupBox.Location = New System.Drawing.Point(8, 328)
        Me.F01_計算出力GroupBox.Name = "F01_計算出力GroupBox"
        Me.F01_計算出力GroupBox.Size = New System.Drawing.Size(160, 112)
        Me.F01_計算出力GroupBox.TabIndex = 136
        Me.F01_計算出力GroupBox.TabStop = False
        Me.F01_計算出力GroupBox.Text = "計算出力"
        '
        'F01_システム保守GroupBox
        '
        Me.F01_システム保守GroupBox.BackColor = System.Drawing.Color.Transparent
        Me.F01_システム保守GroupBox.Controls.Add(Me.F01_Button_License)
        Me.F01_システム保守GroupBox.Controls.Add(Me.F01_Button_ecoleaf)
        Me.F01_システム保守GroupBox.Controls.Add(Me.F01_Button_data_hosyu)
        Me.F01_システム保守GroupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_システム保守GroupBox.Location = New System.Drawing.Point(8, 448)
        Me.F01_システム保守GroupBox.Name = "F01_システム保守GroupBox"
        Me.F01_システム保守GroupBox.Size = New System.Drawing.Size(160, 152)
        Me.F01_システム保守GroupBox.TabIndex = 137
        Me.F01_システム保守GroupBox.TabStop = False
        Me.F01_システム保守GroupBox.Text = "システム保守"
        '
        'F01_HelpProvider
        '
        Me.F01_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'LBL_END_DAY
        '
        Me.LBL_END_DAY.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_END_DAY.Location = New System.Drawing.Point(816, 40)
        Me.LBL_END_DAY.Name = "LBL_END_DAY"
        Me.LBL_END_DAY.Size = New System.Drawing.Size(104, 16)
        Me.LBL_END_DAY.TabIndex = 138
        '
        'F01_LBL_SEIHIN
        '
        Me.F01_LBL_SEIHIN.BackColor = System.Drawing.Color.LightCyan
        Me.F01_LBL_SEIHIN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F01_LBL_SEIHIN.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.F01_LBL_SEIHIN.Location = New System.Drawing.Point(304, 152)
        Me.F01_LBL_SEIHIN.Name = "F01_LBL_SEIHIN"
        Me.F01_LBL_SEIHIN.Size = New System.Drawing.Size(120, 24)
        Me.F01_LBL_SEIHIN.TabIndex = 139
        Me.F01_LBL_SEIHIN.Text = "処理対象製品型式"
        Me.F01_LBL_SEIHIN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F01_TXT_SEIHIN
        '
        Me.F01_TXT_SEIHIN.BackColor = System.Drawing.Color.LightCyan
        Me.F01_TXT_SEIHIN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F01_TXT_SEIHIN.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.F01_TXT_SEIHIN.Location = New System.Drawing.Point(424, 152)
        Me.F01_TXT_SEIHIN.Name = "F01_TXT_SEIHIN"
        Me.F01_TXT_SEIHIN.Size = New System.Drawing.Size(496, 24)
        Me.F01_TXT_SEIHIN.TabIndex = 141
        Me.F01_TXT_SEIHIN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F01_メニュー
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1018, 703)
        Me.Controls.Add(Me.F01_TXT_SEIHIN)
        Me.Controls.Add(Me.F01_LBL_SEIHIN)
        Me.Controls.Add(Me.LBL_END_DAY)
        Me.Controls.Add(Me.F01_システム保守GroupBox)
        Me.Controls.Add(Me.F01_計算出力GroupBox)
        Me.Controls.Add(Me.F01_データ入力GroupBox)
        Me.Controls.Add(Me.F01_HELP_Label)
        Me.Controls.Add(Me.F01_Label_Ver)
        Me.Controls.Add(Me.F01_Label_SubTitle)
        Me.Controls.Add(Me.F01_Button_end)
        Me.Controls.Add(Me.F01_Image_1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F01_HelpProvider.SetHelpKeyword(Me, "機能概要")
        Me.F01_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F01_HelpProvider.SetHelpString(Me, "機能概要")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F01_メニュー"
        Me.F01_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム－[メインメニュー]"
        Me.F01_データ入力GroupBox.ResumeLayout(False)
        Me.F01_計算出力GroupBox.ResumeLayout(False)
        Me.F01_システム保守GroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
