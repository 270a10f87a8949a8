Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F18_ライセンス更新
    Inherits System.Windows.Forms.Form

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

    '注: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Public WithEvents F18_Text_Selected_File As System.Windows.Forms.TextBox
    Public WithEvents F18_Line_1 As System.Windows.Forms.Label
    Public WithEvents F18_Button_1 As System.Windows.Forms.Button
    Public WithEvents F18_Button_cancel As System.Windows.Forms.Button
    Public WithEvents F18_Button_update As System.Windows.Forms.Button
    Public WithEvents F18_Button_10 As System.Windows.Forms.Button
    Public WithEvents F18_Button_JorE As System.Windows.Forms.Button
    Public WithEvents F18_Button_8 As System.Windows.Forms.Button
    Public WithEvents F18_Button_7 As System.Windows.Forms.Button
    Public WithEvents F18_Button_6 As System.Windows.Forms.Button
    Public WithEvents F18_Button_4 As System.Windows.Forms.Button
    Public WithEvents F18_Button_3 As System.Windows.Forms.Button
    Public WithEvents F18_Button_2 As System.Windows.Forms.Button
    Public WithEvents F18_Button_5 As System.Windows.Forms.Button
    Public WithEvents F18_Label_SubTitle As System.Windows.Forms.Label
    Public WithEvents F18_Label1 As System.Windows.Forms.Label
    Public WithEvents F18_フォルダ選択ツリー As System.Windows.Forms.TreeView
    Public WithEvents F18_ファイル選択リスト As System.Windows.Forms.ListBox
    Private WithEvents F18_HelpProvider As System.Windows.Forms.HelpProvider
    Private WithEvents F18_ToolTip As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F18_ライセンス更新))
        Me.F18_Line_1 = New System.Windows.Forms.Label
        Me.F18_Button_1 = New System.Windows.Forms.Button
        Me.F18_Button_cancel = New System.Windows.Forms.Button
        Me.F18_Button_update = New System.Windows.Forms.Button
        Me.F18_Button_10 = New System.Windows.Forms.Button
        Me.F18_Button_JorE = New System.Windows.Forms.Button
        Me.F18_Button_8 = New System.Windows.Forms.Button
        Me.F18_Button_7 = New System.Windows.Forms.Button
        Me.F18_Button_6 = New System.Windows.Forms.Button
        Me.F18_Button_4 = New System.Windows.Forms.Button
        Me.F18_Button_3 = New System.Windows.Forms.Button
        Me.F18_Button_2 = New System.Windows.Forms.Button
        Me.F18_Button_5 = New System.Windows.Forms.Button
        Me.F18_Label_SubTitle = New System.Windows.Forms.Label
        Me.F18_Label1 = New System.Windows.Forms.Label
        Me.F18_Text_Selected_File = New System.Windows.Forms.TextBox
        Me.F18_フォルダ選択ツリー = New System.Windows.Forms.TreeView
        Me.F18_ファイル選択リスト = New System.Windows.Forms.ListBox
        Me.F18_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F18_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'F18_Line_1
        '
        Me.F18_Line_1.BackColor = System.Drawing.SystemColors.WindowText
        Me.F18_Line_1.Location = New System.Drawing.Point(16, 632)
        Me.F18_Line_1.Name = "F18_Line_1"
        Me.F18_Line_1.Size = New System.Drawing.Size(984, 1)
        Me.F18_Line_1.TabIndex = 106
        '
        'F18_Button_1
        '
        Me.F18_Button_1.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_1.Enabled = False
        Me.F18_Button_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_1.Location = New System.Drawing.Point(16, 648)
        Me.F18_Button_1.Name = "F18_Button_1"
        Me.F18_Button_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_1.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_1.TabIndex = 96
        '
        'F18_Button_cancel
        '
        Me.F18_Button_cancel.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_cancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F18_Button_cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_cancel.Location = New System.Drawing.Point(920, 648)
        Me.F18_Button_cancel.Name = "F18_Button_cancel"
        Me.F18_Button_cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_cancel.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_cancel.TabIndex = 97
        Me.F18_Button_cancel.Text = "戻る"
        Me.F18_ToolTip.SetToolTip(Me.F18_Button_cancel, "メニュー画面に戻ります。")
        '
        'F18_Button_update
        '
        Me.F18_Button_update.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_update.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_update.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F18_Button_update.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_update.Location = New System.Drawing.Point(840, 648)
        Me.F18_Button_update.Name = "F18_Button_update"
        Me.F18_Button_update.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_update.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_update.TabIndex = 60
        Me.F18_Button_update.Text = "開始"
        Me.F18_ToolTip.SetToolTip(Me.F18_Button_update, "ライセンスファイルの取り込みを開始します。")
        '
        'F18_Button_10
        '
        Me.F18_Button_10.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_10.Enabled = False
        Me.F18_Button_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_10.Location = New System.Drawing.Point(760, 648)
        Me.F18_Button_10.Name = "F18_Button_10"
        Me.F18_Button_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_10.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_10.TabIndex = 105
        '
        'F18_Button_JorE
        '
        Me.F18_Button_JorE.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_JorE.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_JorE.Enabled = False
        Me.F18_Button_JorE.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F18_Button_JorE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_JorE.Location = New System.Drawing.Point(680, 648)
        Me.F18_Button_JorE.Name = "F18_Button_JorE"
        Me.F18_Button_JorE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_JorE.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_JorE.TabIndex = 94
        '
        'F18_Button_8
        '
        Me.F18_Button_8.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_8.Enabled = False
        Me.F18_Button_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_8.Location = New System.Drawing.Point(592, 648)
        Me.F18_Button_8.Name = "F18_Button_8"
        Me.F18_Button_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_8.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_8.TabIndex = 104
        '
        'F18_Button_7
        '
        Me.F18_Button_7.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_7.Enabled = False
        Me.F18_Button_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_7.Location = New System.Drawing.Point(512, 648)
        Me.F18_Button_7.Name = "F18_Button_7"
        Me.F18_Button_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_7.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_7.TabIndex = 103
        '
        'F18_Button_6
        '
        Me.F18_Button_6.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_6.Enabled = False
        Me.F18_Button_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_6.Location = New System.Drawing.Point(432, 648)
        Me.F18_Button_6.Name = "F18_Button_6"
        Me.F18_Button_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_6.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_6.TabIndex = 102
        '
        'F18_Button_4
        '
        Me.F18_Button_4.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_4.Enabled = False
        Me.F18_Button_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_4.Location = New System.Drawing.Point(256, 648)
        Me.F18_Button_4.Name = "F18_Button_4"
        Me.F18_Button_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_4.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_4.TabIndex = 100
        '
        'F18_Button_3
        '
        Me.F18_Button_3.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_3.Enabled = False
        Me.F18_Button_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_3.Location = New System.Drawing.Point(176, 648)
        Me.F18_Button_3.Name = "F18_Button_3"
        Me.F18_Button_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_3.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_3.TabIndex = 99
        '
        'F18_Button_2
        '
        Me.F18_Button_2.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_2.Enabled = False
        Me.F18_Button_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_2.Location = New System.Drawing.Point(96, 648)
        Me.F18_Button_2.Name = "F18_Button_2"
        Me.F18_Button_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_2.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_2.TabIndex = 98
        '
        'F18_Button_5
        '
        Me.F18_Button_5.BackColor = System.Drawing.SystemColors.Control
        Me.F18_Button_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Button_5.Enabled = False
        Me.F18_Button_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Button_5.Location = New System.Drawing.Point(352, 648)
        Me.F18_Button_5.Name = "F18_Button_5"
        Me.F18_Button_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Button_5.Size = New System.Drawing.Size(81, 49)
        Me.F18_Button_5.TabIndex = 101
        '
        'F18_Label_SubTitle
        '
        Me.F18_Label_SubTitle.BackColor = System.Drawing.Color.Transparent
        Me.F18_Label_SubTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.F18_Label_SubTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F18_Label_SubTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F18_Label_SubTitle.Location = New System.Drawing.Point(224, 32)
        Me.F18_Label_SubTitle.Name = "F18_Label_SubTitle"
        Me.F18_Label_SubTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F18_Label_SubTitle.Size = New System.Drawing.Size(569, 33)
        Me.F18_Label_SubTitle.TabIndex = 245
        Me.F18_Label_SubTitle.Text = "ライセンス更新"
        Me.F18_Label_SubTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'F18_Label1
        '
        Me.F18_Label1.BackColor = System.Drawing.Color.Navy
        Me.F18_Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F18_Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F18_Label1.ForeColor = System.Drawing.Color.White
        Me.F18_Label1.Location = New System.Drawing.Point(248, 84)
        Me.F18_Label1.Name = "F18_Label1"
        Me.F18_Label1.Size = New System.Drawing.Size(528, 24)
        Me.F18_Label1.TabIndex = 268
        Me.F18_Label1.Text = "ライセンスファイル選択"
        Me.F18_Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F18_Text_Selected_File
        '
        Me.F18_Text_Selected_File.BackColor = System.Drawing.Color.White
        Me.F18_Text_Selected_File.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F18_Text_Selected_File.Location = New System.Drawing.Point(248, 112)
        Me.F18_Text_Selected_File.Name = "F18_Text_Selected_File"
        Me.F18_Text_Selected_File.ReadOnly = True
        Me.F18_Text_Selected_File.Size = New System.Drawing.Size(528, 22)
        Me.F18_Text_Selected_File.TabIndex = 270
        Me.F18_Text_Selected_File.Text = ""
        Me.F18_ToolTip.SetToolTip(Me.F18_Text_Selected_File, "選択したライセンスファイルのパス名称を表示します。")
        '
        'F18_フォルダ選択ツリー
        '
        Me.F18_フォルダ選択ツリー.ImageIndex = -1
        Me.F18_フォルダ選択ツリー.Location = New System.Drawing.Point(248, 144)
        Me.F18_フォルダ選択ツリー.Name = "F18_フォルダ選択ツリー"
        Me.F18_フォルダ選択ツリー.SelectedImageIndex = -1
        Me.F18_フォルダ選択ツリー.Size = New System.Drawing.Size(256, 472)
        Me.F18_フォルダ選択ツリー.TabIndex = 271
        Me.F18_ToolTip.SetToolTip(Me.F18_フォルダ選択ツリー, "ライセンスファイルの格納フォルダーを指定します。")
        '
        'F18_ファイル選択リスト
        '
        Me.F18_ファイル選択リスト.ItemHeight = 12
        Me.F18_ファイル選択リスト.Location = New System.Drawing.Point(520, 144)
        Me.F18_ファイル選択リスト.Name = "F18_ファイル選択リスト"
        Me.F18_ファイル選択リスト.Size = New System.Drawing.Size(256, 472)
        Me.F18_ファイル選択リスト.Sorted = True
        Me.F18_ファイル選択リスト.TabIndex = 272
        Me.F18_ToolTip.SetToolTip(Me.F18_ファイル選択リスト, "ライセンスファイルを指定します。")
        '
        'F18_HelpProvider
        '
        Me.F18_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F18_ライセンス更新
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1018, 703)
        Me.Controls.Add(Me.F18_ファイル選択リスト)
        Me.Controls.Add(Me.F18_フォルダ選択ツリー)
        Me.Controls.Add(Me.F18_Text_Selected_File)
        Me.Controls.Add(Me.F18_Label1)
        Me.Controls.Add(Me.F18_Label_SubTitle)
        Me.Controls.Add(Me.F18_Line_1)
        Me.Controls.Add(Me.F18_Button_1)
        Me.Controls.Add(Me.F18_Button_cancel)
        Me.Controls.Add(Me.F18_Button_update)
        Me.Controls.Add(Me.F18_Button_10)
        Me.Controls.Add(Me.F18_Button_JorE)
        Me.Controls.Add(Me.F18_Button_8)
        Me.Controls.Add(Me.F18_Button_7)
        Me.Controls.Add(Me.F18_Button_6)
        Me.Controls.Add(Me.F18_Button_4)
        Me.Controls.Add(Me.F18_Button_3)
        Me.Controls.Add(Me.F18_Button_2)
        Me.Controls.Add(Me.F18_Button_5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F18_HelpProvider.SetHelpKeyword(Me, "ライセンス更新")
        Me.F18_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F18_HelpProvider.SetHelpString(Me, "ライセンス更新")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F18_ライセンス更新"
        Me.F18_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム－[ライセンス更新]"
        Me.ResumeLayout(False)

    End Sub
End Class
