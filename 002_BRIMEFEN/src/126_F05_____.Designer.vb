Option Strict Off
Option Explicit On
Partial Class F05_製品概要
    Inherits System.Windows.Forms.Form
    Public WithEvents F05_Button_bunrui As System.Windows.Forms.Button
    Public WithEvents F05_Text_housou As Dorriria.EcDoubleText
    Public WithEvents F05_Text_genDB As System.Windows.Forms.TextBox
    Public WithEvents F05_Text_tokuDB As System.Windows.Forms.TextBox
    Public WithEvents F05_Text_SeihinTani As System.Windows.Forms.TextBox
    Public WithEvents F05_Label_tokuDB As System.Windows.Forms.Label
    Public WithEvents F05_Text_Touroku_Bango As System.Windows.Forms.TextBox
    Public WithEvents F05_Button_copy_katashiki As System.Windows.Forms.Button
    Public WithEvents F05_Dummy3 As System.Windows.Forms.Button
    Public WithEvents F05_Combo_seihin As System.Windows.Forms.ComboBox
    Public WithEvents F05_Dummy2 As System.Windows.Forms.Button
    Public WithEvents F05_Dummy1 As System.Windows.Forms.Button
    Public WithEvents F05_Dummy0 As System.Windows.Forms.Button
    Public WithEvents F05_Button_Cancel As System.Windows.Forms.Button
    Public WithEvents F05_Button_delete As System.Windows.Forms.Button
    Public WithEvents F05_Line_1 As System.Windows.Forms.Label
    Public WithEvents F05製品選択TreeView As System.Windows.Forms.TreeView
    Public WithEvents F05_Text_bunrui_E As System.Windows.Forms.TextBox
    Private WithEvents F05_HelpProvider As System.Windows.Forms.HelpProvider
    Private WithEvents F05_ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents F05_Button_return As System.Windows.Forms.Button
    Public WithEvents F05_Text_SeihinTani_E As System.Windows.Forms.TextBox
    Public WithEvents F05_CMB_PSCNo As System.Windows.Forms.ComboBox
    Public WithEvents F05_Text_bunrui_J As System.Windows.Forms.TextBox
    Public WithEvents F05_Text_zentai As Dorriria.EcDoubleText
    Public WithEvents F05_Dummy5 As System.Windows.Forms.Button
    Public WithEvents F05_PEAD_GRAF_FLG As System.Windows.Forms.CheckBox
    Public WithEvents F01_Label_SubTitle As System.Windows.Forms.Label
    Public WithEvents F05_Button_new As System.Windows.Forms.Button
    Public WithEvents F05_Text_katashiki_E As System.Windows.Forms.TextBox
    Public WithEvents F05_Label_zentai As System.Windows.Forms.Label
    Public WithEvents F05_Label_housou As System.Windows.Forms.Label
    Public WithEvents F05_Label_seihinkg As System.Windows.Forms.Label
    Public WithEvents F05_Label_PSCNo As System.Windows.Forms.Label
    Public WithEvents F05_Label_SeihinTani As System.Windows.Forms.Label
    Public WithEvents F05_Button_kaisya As System.Windows.Forms.Button
    Public WithEvents F01_Label_5 As System.Windows.Forms.Label
    Public WithEvents F05_Text_katashiki_J As System.Windows.Forms.TextBox
    Public WithEvents F05_Text_kaisya_J As System.Windows.Forms.TextBox
    Public WithEvents F05_Text_kaisya_E As System.Windows.Forms.TextBox
    Public WithEvents F05_Text_seihinkg As Dorriria.EcDoubleText
    Public WithEvents F05_Label_genDB As System.Windows.Forms.Label
    Public WithEvents F05_Label_TourokuBangou As System.Windows.Forms.Label
    Public WithEvents F05_Label_seihin As System.Windows.Forms.Label
    Public WithEvents F05_Button_touroku As System.Windows.Forms.Button
    Public WithEvents F01_Label_3 As System.Windows.Forms.Label
    Public WithEvents F05_Dummy4 As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents F05_Button_katashiki As System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F05_製品概要))
        Me.F05_Button_return = New System.Windows.Forms.Button()
        Me.F05_Button_Cancel = New System.Windows.Forms.Button()
        Me.F05_Dummy0 = New System.Windows.Forms.Button()
        Me.F05_Button_touroku = New System.Windows.Forms.Button()
        Me.F05_Button_delete = New System.Windows.Forms.Button()
        Me.F05_Button_new = New System.Windows.Forms.Button()
        Me.F05_Dummy5 = New System.Windows.Forms.Button()
        Me.F05_Dummy4 = New System.Windows.Forms.Button()
        Me.F05_Dummy3 = New System.Windows.Forms.Button()
        Me.F05_Button_copy_katashiki = New System.Windows.Forms.Button()
        Me.F05_Dummy2 = New System.Windows.Forms.Button()
        Me.F05_Dummy1 = New System.Windows.Forms.Button()
        Me.F05_Line_1 = New System.Windows.Forms.Label()
        Me.F05製品選択TreeView = New System.Windows.Forms.TreeView()
        Me.F05_Label_genDB = New System.Windows.Forms.Label()
        Me.F05_Text_seihinkg = New Dorriria.EcDoubleText(Me.components)
        Me.F05_Text_kaisya_E = New System.Windows.Forms.TextBox()
        Me.F05_Text_katashiki_E = New System.Windows.Forms.TextBox()
        Me.F05_Text_bunrui_E = New System.Windows.Forms.TextBox()
        Me.F05_Text_SeihinTani = New System.Windows.Forms.TextBox()
        Me.F05_Combo_seihin = New System.Windows.Forms.ComboBox()
        Me.F05_Text_bunrui_J = New System.Windows.Forms.TextBox()
        Me.F05_Text_katashiki_J = New System.Windows.Forms.TextBox()
        Me.F05_Text_kaisya_J = New System.Windows.Forms.TextBox()
        Me.F05_Text_zentai = New Dorriria.EcDoubleText(Me.components)
        Me.F05_Text_housou = New Dorriria.EcDoubleText(Me.components)
        Me.F05_Text_genDB = New System.Windows.Forms.TextBox()
        Me.F05_Text_tokuDB = New System.Windows.Forms.TextBox()
        Me.F01_Label_5 = New System.Windows.Forms.Label()
        Me.F01_Label_3 = New System.Windows.Forms.Label()
        Me.F05_Label_tokuDB = New System.Windows.Forms.Label()
        Me.F01_Label_SubTitle = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.F05_Text_Touroku_Bango = New System.Windows.Forms.TextBox()
        Me.F05_PEAD_GRAF_FLG = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.F05_Button_kaisya = New System.Windows.Forms.Button()
        Me.F05_Button_bunrui = New System.Windows.Forms.Button()
        Me.F05_Button_katashiki = New System.Windows.Forms.Button()
        Me.F05_Label_seihin = New System.Windows.Forms.Label()
        Me.F05_Label_TourokuBangou = New System.Windows.Forms.Label()
        Me.F05_Label_SeihinTani = New System.Windows.Forms.Label()
        Me.F05_Label_PSCNo = New System.Windows.Forms.Label()
        Me.F05_Label_seihinkg = New System.Windows.Forms.Label()
        Me.F05_Label_housou = New System.Windows.Forms.Label()
        Me.F05_Label_zentai = New System.Windows.Forms.Label()
        Me.F05_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F05_Text_SeihinTani_E = New System.Windows.Forms.TextBox()
        Me.F05_HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.F05_CMB_PSCNo = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'F05_Button_return
        '
        Me.F05_Button_return.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Button_return.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Button_return.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Button_return.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Button_return.Location = New System.Drawing.Point(920, 648)
        Me.F05_Button_return.Name = "F05_Button_return"
        Me.F05_Button_return.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Button_return.Size = New System.Drawing.Size(81, 49)
        Me.F05_Button_return.TabIndex = 19
        Me.F05_Button_return.Text = "戻る"
        Me.F05_ToolTip.SetToolTip(Me.F05_Button_return, "メニュー画面に戻ります。")
        '
        'F05_Button_Cancel
        '
        Me.F05_Button_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Button_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Button_Cancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Button_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Button_Cancel.Location = New System.Drawing.Point(840, 648)
        Me.F05_Button_Cancel.Name = "F05_Button_Cancel"
        Me.F05_Button_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Button_Cancel.Size = New System.Drawing.Size(81, 49)
        Me.F05_Button_Cancel.TabIndex = 18
        Me.F05_Button_Cancel.Text = "キャンセル"
        '
        'F05_Dummy0
        '
        Me.F05_Dummy0.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Dummy0.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Dummy0.Enabled = False
        Me.F05_Dummy0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Dummy0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Dummy0.Location = New System.Drawing.Point(96, 648)
        Me.F05_Dummy0.Name = "F05_Dummy0"
        Me.F05_Dummy0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Dummy0.Size = New System.Drawing.Size(81, 49)
        Me.F05_Dummy0.TabIndex = 171
        Me.F05_Dummy0.TabStop = False
        '
        'F05_Button_touroku
        '
        Me.F05_Button_touroku.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Button_touroku.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Button_touroku.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Button_touroku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Button_touroku.Location = New System.Drawing.Point(760, 648)
        Me.F05_Button_touroku.Name = "F05_Button_touroku"
        Me.F05_Button_touroku.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Button_touroku.Size = New System.Drawing.Size(81, 49)
        Me.F05_Button_touroku.TabIndex = 17
        Me.F05_Button_touroku.Text = "登録"
        Me.F05_ToolTip.SetToolTip(Me.F05_Button_touroku, "入力情報を新規追加、または、更新します。")
        '
        'F05_Button_delete
        '
        Me.F05_Button_delete.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Button_delete.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Button_delete.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Button_delete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Button_delete.Location = New System.Drawing.Point(664, 648)
        Me.F05_Button_delete.Name = "F05_Button_delete"
        Me.F05_Button_delete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Button_delete.Size = New System.Drawing.Size(81, 49)
        Me.F05_Button_delete.TabIndex = 16
        Me.F05_Button_delete.Text = "削除"
        Me.F05_ToolTip.SetToolTip(Me.F05_Button_delete, "選択されている製品情報を削除します。")
        '
        'F05_Button_new
        '
        Me.F05_Button_new.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Button_new.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Button_new.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Button_new.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Button_new.Location = New System.Drawing.Point(584, 648)
        Me.F05_Button_new.Name = "F05_Button_new"
        Me.F05_Button_new.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Button_new.Size = New System.Drawing.Size(81, 49)
        Me.F05_Button_new.TabIndex = 15
        Me.F05_Button_new.Text = "新規"
        Me.F05_ToolTip.SetToolTip(Me.F05_Button_new, "新規製品情報の入力を開始します。")
        '
        'F05_Dummy5
        '
        Me.F05_Dummy5.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Dummy5.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Dummy5.Enabled = False
        Me.F05_Dummy5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Dummy5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Dummy5.Location = New System.Drawing.Point(504, 648)
        Me.F05_Dummy5.Name = "F05_Dummy5"
        Me.F05_Dummy5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Dummy5.Size = New System.Drawing.Size(81, 49)
        Me.F05_Dummy5.TabIndex = 176
        Me.F05_Dummy5.TabStop = False
        '
        'F05_Dummy4
        '
        Me.F05_Dummy4.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Dummy4.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Dummy4.Enabled = False
        Me.F05_Dummy4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Dummy4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Dummy4.Location = New System.Drawing.Point(424, 648)
        Me.F05_Dummy4.Name = "F05_Dummy4"
        Me.F05_Dummy4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Dummy4.Size = New System.Drawing.Size(81, 49)
        Me.F05_Dummy4.TabIndex = 175
        Me.F05_Dummy4.TabStop = False
        '
        'F05_Dummy3
        '
        Me.F05_Dummy3.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Dummy3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Dummy3.Enabled = False
        Me.F05_Dummy3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Dummy3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Dummy3.Location = New System.Drawing.Point(344, 648)
        Me.F05_Dummy3.Name = "F05_Dummy3"
        Me.F05_Dummy3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Dummy3.Size = New System.Drawing.Size(81, 49)
        Me.F05_Dummy3.TabIndex = 174
        Me.F05_Dummy3.TabStop = False
        '
        'F05_Button_copy_katashiki
        '
        Me.F05_Button_copy_katashiki.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Button_copy_katashiki.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Button_copy_katashiki.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Button_copy_katashiki.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Button_copy_katashiki.Location = New System.Drawing.Point(16, 648)
        Me.F05_Button_copy_katashiki.Name = "F05_Button_copy_katashiki"
        Me.F05_Button_copy_katashiki.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Button_copy_katashiki.Size = New System.Drawing.Size(81, 49)
        Me.F05_Button_copy_katashiki.TabIndex = 14
        Me.F05_Button_copy_katashiki.Text = "製品形式複写"
        Me.F05_ToolTip.SetToolTip(Me.F05_Button_copy_katashiki, "選択されている製品を複写します。")
        '
        'F05_Dummy2
        '
        Me.F05_Dummy2.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Dummy2.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Dummy2.Enabled = False
        Me.F05_Dummy2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Dummy2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Dummy2.Location = New System.Drawing.Point(264, 648)
        Me.F05_Dummy2.Name = "F05_Dummy2"
        Me.F05_Dummy2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Dummy2.Size = New System.Drawing.Size(81, 49)
        Me.F05_Dummy2.TabIndex = 173
        Me.F05_Dummy2.TabStop = False
        '
        'F05_Dummy1
        '
        Me.F05_Dummy1.BackColor = System.Drawing.SystemColors.Control
        Me.F05_Dummy1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Dummy1.Enabled = False
        Me.F05_Dummy1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Dummy1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F05_Dummy1.Location = New System.Drawing.Point(184, 648)
        Me.F05_Dummy1.Name = "F05_Dummy1"
        Me.F05_Dummy1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Dummy1.Size = New System.Drawing.Size(81, 49)
        Me.F05_Dummy1.TabIndex = 172
        Me.F05_Dummy1.TabStop = False
        '
        'F05_Line_1
        '
        Me.F05_Line_1.BackColor = System.Drawing.SystemColors.WindowText
        Me.F05_Line_1.Location = New System.Drawing.Point(16, 632)
        Me.F05_Line_1.Name = "F05_Line_1"
        Me.F05_Line_1.Size = New System.Drawing.Size(984, 1)
        Me.F05_Line_1.TabIndex = 182
        '
        'F05製品選択TreeView
        '
        Me.F05製品選択TreeView.ImageIndex = -1
        Me.F05製品選択TreeView.Location = New System.Drawing.Point(8, 80)
        Me.F05製品選択TreeView.Name = "F05製品選択TreeView"
        Me.F05製品選択TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("製品1", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("部組1", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("シート1"), New System.Windows.Forms.TreeNode("シート2")})})})
        Me.F05製品選択TreeView.SelectedImageIndex = -1
        Me.F05製品選択TreeView.Size = New System.Drawing.Size(312, 528)
        Me.F05製品選択TreeView.TabIndex = 183
        Me.F05製品選択TreeView.TabStop = False
        Me.F05_ToolTip.SetToolTip(Me.F05製品選択TreeView, "対象製品を選択します。")
        '
        'F05_Label_genDB
        '
        Me.F05_Label_genDB.BackColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.F05_Label_genDB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F05_Label_genDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Label_genDB.ForeColor = System.Drawing.Color.White
        Me.F05_Label_genDB.Location = New System.Drawing.Point(331, 480)
        Me.F05_Label_genDB.Name = "F05_Label_genDB"
        Me.F05_Label_genDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Label_genDB.Size = New System.Drawing.Size(176, 21)
        Me.F05_Label_genDB.TabIndex = 153
        Me.F05_Label_genDB.Text = "エコリーフ原単位データベース"
        Me.F05_Label_genDB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F05_Text_seihinkg
        '
        Me.F05_Text_seihinkg.AcceptsReturn = True
        Me.F05_Text_seihinkg.AutoSize = False
        Me.F05_Text_seihinkg.BackColor = System.Drawing.Color.White
        Me.F05_Text_seihinkg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_seihinkg.FlowtingLength = 6
        Me.F05_Text_seihinkg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F05_Text_seihinkg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_seihinkg.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F05_Text_seihinkg.IntegerLength = 9
        Me.F05_Text_seihinkg.Location = New System.Drawing.Point(512, 360)
        Me.F05_Text_seihinkg.MaxLength = 50
        Me.F05_Text_seihinkg.Name = "F05_Text_seihinkg"
        Me.F05_Text_seihinkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_seihinkg.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_seihinkg.TabIndex = 10
        Me.F05_Text_seihinkg.Text = "0 kg"
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_seihinkg, "製品重量を入力します。計算出力画面でも修正できます。")
        Me.F05_Text_seihinkg.Unit = "kg"
        Me.F05_Text_seihinkg.ValueFormat = "#,##0.######"
        '
        'F05_Text_kaisya_E
        '
        Me.F05_Text_kaisya_E.AcceptsReturn = True
        Me.F05_Text_kaisya_E.AutoSize = False
        Me.F05_Text_kaisya_E.BackColor = System.Drawing.Color.White
        Me.F05_Text_kaisya_E.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_kaisya_E.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_kaisya_E.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F05_Text_kaisya_E.Location = New System.Drawing.Point(760, 144)
        Me.F05_Text_kaisya_E.MaxLength = 255
        Me.F05_Text_kaisya_E.Name = "F05_Text_kaisya_E"
        Me.F05_Text_kaisya_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_kaisya_E.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_kaisya_E.TabIndex = 2
        Me.F05_Text_kaisya_E.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_kaisya_E, "エコリーフ作成事業者英語名を入力します。")
        '
        'F05_Text_katashiki_E
        '
        Me.F05_Text_katashiki_E.AcceptsReturn = True
        Me.F05_Text_katashiki_E.AutoSize = False
        Me.F05_Text_katashiki_E.BackColor = System.Drawing.Color.White
        Me.F05_Text_katashiki_E.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_katashiki_E.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_katashiki_E.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F05_Text_katashiki_E.Location = New System.Drawing.Point(760, 208)
        Me.F05_Text_katashiki_E.MaxLength = 128
        Me.F05_Text_katashiki_E.Name = "F05_Text_katashiki_E"
        Me.F05_Text_katashiki_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_katashiki_E.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_katashiki_E.TabIndex = 6
        Me.F05_Text_katashiki_E.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_katashiki_E, "製品型式英語表記を入力します。")
        '
        'F05_Text_bunrui_E
        '
        Me.F05_Text_bunrui_E.AcceptsReturn = True
        Me.F05_Text_bunrui_E.AutoSize = False
        Me.F05_Text_bunrui_E.BackColor = System.Drawing.Color.White
        Me.F05_Text_bunrui_E.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_bunrui_E.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_bunrui_E.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F05_Text_bunrui_E.Location = New System.Drawing.Point(760, 176)
        Me.F05_Text_bunrui_E.MaxLength = 255
        Me.F05_Text_bunrui_E.Name = "F05_Text_bunrui_E"
        Me.F05_Text_bunrui_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_bunrui_E.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_bunrui_E.TabIndex = 4
        Me.F05_Text_bunrui_E.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_bunrui_E, "製品分類英語名称を入力します。")
        '
        'F05_Text_SeihinTani
        '
        Me.F05_Text_SeihinTani.AcceptsReturn = True
        Me.F05_Text_SeihinTani.AutoSize = False
        Me.F05_Text_SeihinTani.BackColor = System.Drawing.Color.White
        Me.F05_Text_SeihinTani.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_SeihinTani.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_SeihinTani.Location = New System.Drawing.Point(512, 296)
        Me.F05_Text_SeihinTani.MaxLength = 30
        Me.F05_Text_SeihinTani.Name = "F05_Text_SeihinTani"
        Me.F05_Text_SeihinTani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_SeihinTani.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_SeihinTani.TabIndex = 8
        Me.F05_Text_SeihinTani.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_SeihinTani, "製品単位を入力します。")
        '
        'F05_Combo_seihin
        '
        Me.F05_Combo_seihin.BackColor = System.Drawing.SystemColors.Window
        Me.F05_Combo_seihin.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Combo_seihin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.F05_Combo_seihin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Combo_seihin.ItemHeight = 12
        Me.F05_Combo_seihin.Location = New System.Drawing.Point(512, 72)
        Me.F05_Combo_seihin.Name = "F05_Combo_seihin"
        Me.F05_Combo_seihin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Combo_seihin.Size = New System.Drawing.Size(490, 20)
        Me.F05_Combo_seihin.TabIndex = 0
        Me.F05_ToolTip.SetToolTip(Me.F05_Combo_seihin, "対象製品を選択します。")
        '
        'F05_Text_bunrui_J
        '
        Me.F05_Text_bunrui_J.AcceptsReturn = True
        Me.F05_Text_bunrui_J.AutoSize = False
        Me.F05_Text_bunrui_J.BackColor = System.Drawing.Color.White
        Me.F05_Text_bunrui_J.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_bunrui_J.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_bunrui_J.Location = New System.Drawing.Point(512, 176)
        Me.F05_Text_bunrui_J.MaxLength = 255
        Me.F05_Text_bunrui_J.Name = "F05_Text_bunrui_J"
        Me.F05_Text_bunrui_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_bunrui_J.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_bunrui_J.TabIndex = 3
        Me.F05_Text_bunrui_J.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_bunrui_J, "製品分類名を入力します。")
        '
        'F05_Text_katashiki_J
        '
        Me.F05_Text_katashiki_J.AcceptsReturn = True
        Me.F05_Text_katashiki_J.AutoSize = False
        Me.F05_Text_katashiki_J.BackColor = System.Drawing.Color.White
        Me.F05_Text_katashiki_J.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_katashiki_J.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_katashiki_J.Location = New System.Drawing.Point(512, 208)
        Me.F05_Text_katashiki_J.MaxLength = 128
        Me.F05_Text_katashiki_J.Name = "F05_Text_katashiki_J"
        Me.F05_Text_katashiki_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_katashiki_J.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_katashiki_J.TabIndex = 5
        Me.F05_Text_katashiki_J.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_katashiki_J, "製品形式を入力します。")
        '
        'F05_Text_kaisya_J
        '
        Me.F05_Text_kaisya_J.AcceptsReturn = True
        Me.F05_Text_kaisya_J.AutoSize = False
        Me.F05_Text_kaisya_J.BackColor = System.Drawing.Color.White
        Me.F05_Text_kaisya_J.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_kaisya_J.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_kaisya_J.Location = New System.Drawing.Point(512, 144)
        Me.F05_Text_kaisya_J.MaxLength = 255
        Me.F05_Text_kaisya_J.Name = "F05_Text_kaisya_J"
        Me.F05_Text_kaisya_J.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_kaisya_J.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_kaisya_J.TabIndex = 1
        Me.F05_Text_kaisya_J.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_kaisya_J, "エコリーフ作成事業者を入力します。")
        '
        'F05_Text_zentai
        '
        Me.F05_Text_zentai.AcceptsReturn = True
        Me.F05_Text_zentai.AutoSize = False
        Me.F05_Text_zentai.BackColor = System.Drawing.Color.White
        Me.F05_Text_zentai.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_zentai.FlowtingLength = 6
        Me.F05_Text_zentai.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.F05_Text_zentai.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_zentai.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F05_Text_zentai.IntegerLength = 9
        Me.F05_Text_zentai.Location = New System.Drawing.Point(512, 424)
        Me.F05_Text_zentai.MaxLength = 50
        Me.F05_Text_zentai.Name = "F05_Text_zentai"
        Me.F05_Text_zentai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_zentai.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_zentai.TabIndex = 12
        Me.F05_Text_zentai.Text = "0 kg"
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_zentai, "全体重量を入力します。計算出力画面でも修正できます。")
        Me.F05_Text_zentai.Unit = "kg"
        Me.F05_Text_zentai.ValueFormat = "#,##0.######"
        '
        'F05_Text_housou
        '
        Me.F05_Text_housou.AcceptsReturn = True
        Me.F05_Text_housou.AutoSize = False
        Me.F05_Text_housou.BackColor = System.Drawing.Color.White
        Me.F05_Text_housou.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_housou.FlowtingLength = 6
        Me.F05_Text_housou.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.F05_Text_housou.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_housou.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F05_Text_housou.IntegerLength = 9
        Me.F05_Text_housou.Location = New System.Drawing.Point(512, 392)
        Me.F05_Text_housou.MaxLength = 50
        Me.F05_Text_housou.Name = "F05_Text_housou"
        Me.F05_Text_housou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_housou.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_housou.TabIndex = 11
        Me.F05_Text_housou.Text = "0 kg"
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_housou, "包装他重量を入力します。計算出力画面でも修正できます。")
        Me.F05_Text_housou.Unit = "kg"
        Me.F05_Text_housou.ValueFormat = "#,##0.######"
        '
        'F05_Text_genDB
        '
        Me.F05_Text_genDB.AutoSize = False
        Me.F05_Text_genDB.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.F05_Text_genDB.CausesValidation = False
        Me.F05_Text_genDB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_genDB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_genDB.Location = New System.Drawing.Point(512, 480)
        Me.F05_Text_genDB.MaxLength = 0
        Me.F05_Text_genDB.Name = "F05_Text_genDB"
        Me.F05_Text_genDB.ReadOnly = True
        Me.F05_Text_genDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_genDB.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_genDB.TabIndex = 151
        Me.F05_Text_genDB.TabStop = False
        Me.F05_Text_genDB.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_genDB, "原単位データベースのバージョンを表示します。")
        Me.F05_Text_genDB.WordWrap = False
        '
        'F05_Text_tokuDB
        '
        Me.F05_Text_tokuDB.AutoSize = False
        Me.F05_Text_tokuDB.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.F05_Text_tokuDB.CausesValidation = False
        Me.F05_Text_tokuDB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_tokuDB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_tokuDB.Location = New System.Drawing.Point(512, 512)
        Me.F05_Text_tokuDB.MaxLength = 0
        Me.F05_Text_tokuDB.Name = "F05_Text_tokuDB"
        Me.F05_Text_tokuDB.ReadOnly = True
        Me.F05_Text_tokuDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_tokuDB.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_tokuDB.TabIndex = 152
        Me.F05_Text_tokuDB.TabStop = False
        Me.F05_Text_tokuDB.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_tokuDB, "特性化係数バージョンを表示します。")
        Me.F05_Text_tokuDB.WordWrap = False
        '
        'F01_Label_5
        '
        Me.F01_Label_5.BackColor = System.Drawing.Color.Transparent
        Me.F01_Label_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Label_5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_Label_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Label_5.Location = New System.Drawing.Point(512, 120)
        Me.F01_Label_5.Name = "F01_Label_5"
        Me.F01_Label_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Label_5.Size = New System.Drawing.Size(240, 16)
        Me.F01_Label_5.TabIndex = 163
        Me.F01_Label_5.Text = "日本語版"
        Me.F01_Label_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F01_Label_3
        '
        Me.F01_Label_3.BackColor = System.Drawing.Color.Transparent
        Me.F01_Label_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Label_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_Label_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Label_3.Location = New System.Drawing.Point(760, 120)
        Me.F01_Label_3.Name = "F01_Label_3"
        Me.F01_Label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Label_3.Size = New System.Drawing.Size(245, 16)
        Me.F01_Label_3.TabIndex = 162
        Me.F01_Label_3.Text = "英語版"
        Me.F01_Label_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'F05_Label_tokuDB
        '
        Me.F05_Label_tokuDB.BackColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.F05_Label_tokuDB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F05_Label_tokuDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Label_tokuDB.ForeColor = System.Drawing.Color.White
        Me.F05_Label_tokuDB.Location = New System.Drawing.Point(331, 512)
        Me.F05_Label_tokuDB.Name = "F05_Label_tokuDB"
        Me.F05_Label_tokuDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Label_tokuDB.Size = New System.Drawing.Size(176, 21)
        Me.F05_Label_tokuDB.TabIndex = 154
        Me.F05_Label_tokuDB.Text = "エコリーフ特性化係数データベース"
        Me.F05_Label_tokuDB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F01_Label_SubTitle
        '
        Me.F01_Label_SubTitle.BackColor = System.Drawing.Color.Transparent
        Me.F01_Label_SubTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.F01_Label_SubTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F01_Label_SubTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F01_Label_SubTitle.Location = New System.Drawing.Point(246, 16)
        Me.F01_Label_SubTitle.Name = "F01_Label_SubTitle"
        Me.F01_Label_SubTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F01_Label_SubTitle.Size = New System.Drawing.Size(569, 33)
        Me.F01_Label_SubTitle.TabIndex = 185
        Me.F01_Label_SubTitle.Text = "製品概要"
        Me.F01_Label_SubTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Navy
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(8, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(312, 21)
        Me.Label6.TabIndex = 189
        Me.Label6.Text = "製品一覧"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F05_Text_Touroku_Bango
        '
        Me.F05_Text_Touroku_Bango.AcceptsReturn = True
        Me.F05_Text_Touroku_Bango.AutoSize = False
        Me.F05_Text_Touroku_Bango.BackColor = System.Drawing.Color.White
        Me.F05_Text_Touroku_Bango.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_Touroku_Bango.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_Touroku_Bango.Location = New System.Drawing.Point(512, 264)
        Me.F05_Text_Touroku_Bango.MaxLength = 30
        Me.F05_Text_Touroku_Bango.Name = "F05_Text_Touroku_Bango"
        Me.F05_Text_Touroku_Bango.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_Touroku_Bango.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_Touroku_Bango.TabIndex = 7
        Me.F05_Text_Touroku_Bango.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_Touroku_Bango, "登録番号を入力します。")
        '
        'F05_PEAD_GRAF_FLG
        '
        Me.F05_PEAD_GRAF_FLG.Location = New System.Drawing.Point(336, 568)
        Me.F05_PEAD_GRAF_FLG.Name = "F05_PEAD_GRAF_FLG"
        Me.F05_PEAD_GRAF_FLG.Size = New System.Drawing.Size(16, 23)
        Me.F05_PEAD_GRAF_FLG.TabIndex = 13
        Me.F05_PEAD_GRAF_FLG.Text = "CheckBox1"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(360, 568)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(194, 21)
        Me.Label9.TabIndex = 195
        Me.Label9.Text = "PEADシートグラフ生成"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.F05_ToolTip.SetToolTip(Me.Label9, "PEADシートのグラフ自動生成をの自動出力を指定します。")
        '
        'F05_Button_kaisya
        '
        Me.F05_Button_kaisya.BackColor = System.Drawing.Color.SteelBlue
        Me.F05_Button_kaisya.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.F05_Button_kaisya.Location = New System.Drawing.Point(331, 144)
        Me.F05_Button_kaisya.Name = "F05_Button_kaisya"
        Me.F05_Button_kaisya.Size = New System.Drawing.Size(176, 21)
        Me.F05_Button_kaisya.TabIndex = 196
        Me.F05_Button_kaisya.TabStop = False
        Me.F05_Button_kaisya.Text = "エコリーフ作成事業者名"
        Me.F05_ToolTip.SetToolTip(Me.F05_Button_kaisya, "エコリーフ作成事業者名入力ダイアログを表示します。")
        '
        'F05_Button_bunrui
        '
        Me.F05_Button_bunrui.BackColor = System.Drawing.Color.SteelBlue
        Me.F05_Button_bunrui.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.F05_Button_bunrui.Location = New System.Drawing.Point(331, 176)
        Me.F05_Button_bunrui.Name = "F05_Button_bunrui"
        Me.F05_Button_bunrui.Size = New System.Drawing.Size(176, 21)
        Me.F05_Button_bunrui.TabIndex = 196
        Me.F05_Button_bunrui.TabStop = False
        Me.F05_Button_bunrui.Text = "製品分類名"
        Me.F05_ToolTip.SetToolTip(Me.F05_Button_bunrui, "製品分類名入力ダイアログを表示します。")
        '
        'F05_Button_katashiki
        '
        Me.F05_Button_katashiki.BackColor = System.Drawing.Color.SteelBlue
        Me.F05_Button_katashiki.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.F05_Button_katashiki.Location = New System.Drawing.Point(331, 208)
        Me.F05_Button_katashiki.Name = "F05_Button_katashiki"
        Me.F05_Button_katashiki.Size = New System.Drawing.Size(176, 21)
        Me.F05_Button_katashiki.TabIndex = 196
        Me.F05_Button_katashiki.TabStop = False
        Me.F05_Button_katashiki.Text = "製品形式"
        Me.F05_ToolTip.SetToolTip(Me.F05_Button_katashiki, "製品型式入力ダイアログを表示します。")
        '
        'F05_Label_seihin
        '
        Me.F05_Label_seihin.BackColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.F05_Label_seihin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F05_Label_seihin.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Label_seihin.ForeColor = System.Drawing.Color.White
        Me.F05_Label_seihin.Location = New System.Drawing.Point(331, 72)
        Me.F05_Label_seihin.Name = "F05_Label_seihin"
        Me.F05_Label_seihin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Label_seihin.Size = New System.Drawing.Size(176, 21)
        Me.F05_Label_seihin.TabIndex = 197
        Me.F05_Label_seihin.Text = "製品形式"
        Me.F05_Label_seihin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F05_Label_TourokuBangou
        '
        Me.F05_Label_TourokuBangou.BackColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.F05_Label_TourokuBangou.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F05_Label_TourokuBangou.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Label_TourokuBangou.ForeColor = System.Drawing.Color.White
        Me.F05_Label_TourokuBangou.Location = New System.Drawing.Point(331, 264)
        Me.F05_Label_TourokuBangou.Name = "F05_Label_TourokuBangou"
        Me.F05_Label_TourokuBangou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Label_TourokuBangou.Size = New System.Drawing.Size(176, 21)
        Me.F05_Label_TourokuBangou.TabIndex = 199
        Me.F05_Label_TourokuBangou.Text = "登録番号"
        Me.F05_Label_TourokuBangou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F05_Label_SeihinTani
        '
        Me.F05_Label_SeihinTani.BackColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.F05_Label_SeihinTani.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F05_Label_SeihinTani.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Label_SeihinTani.ForeColor = System.Drawing.Color.White
        Me.F05_Label_SeihinTani.Location = New System.Drawing.Point(331, 296)
        Me.F05_Label_SeihinTani.Name = "F05_Label_SeihinTani"
        Me.F05_Label_SeihinTani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Label_SeihinTani.Size = New System.Drawing.Size(176, 21)
        Me.F05_Label_SeihinTani.TabIndex = 201
        Me.F05_Label_SeihinTani.Text = "製品単位"
        Me.F05_Label_SeihinTani.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F05_Label_PSCNo
        '
        Me.F05_Label_PSCNo.BackColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.F05_Label_PSCNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F05_Label_PSCNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Label_PSCNo.ForeColor = System.Drawing.Color.White
        Me.F05_Label_PSCNo.Location = New System.Drawing.Point(331, 328)
        Me.F05_Label_PSCNo.Name = "F05_Label_PSCNo"
        Me.F05_Label_PSCNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Label_PSCNo.Size = New System.Drawing.Size(176, 21)
        Me.F05_Label_PSCNo.TabIndex = 202
        Me.F05_Label_PSCNo.Text = "該当PCR-No"
        Me.F05_Label_PSCNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F05_Label_seihinkg
        '
        Me.F05_Label_seihinkg.BackColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.F05_Label_seihinkg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F05_Label_seihinkg.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Label_seihinkg.ForeColor = System.Drawing.Color.White
        Me.F05_Label_seihinkg.Location = New System.Drawing.Point(331, 360)
        Me.F05_Label_seihinkg.Name = "F05_Label_seihinkg"
        Me.F05_Label_seihinkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Label_seihinkg.Size = New System.Drawing.Size(176, 21)
        Me.F05_Label_seihinkg.TabIndex = 203
        Me.F05_Label_seihinkg.Text = "製品[ kg ]"
        Me.F05_Label_seihinkg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F05_Label_housou
        '
        Me.F05_Label_housou.BackColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.F05_Label_housou.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F05_Label_housou.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Label_housou.ForeColor = System.Drawing.Color.White
        Me.F05_Label_housou.Location = New System.Drawing.Point(331, 392)
        Me.F05_Label_housou.Name = "F05_Label_housou"
        Me.F05_Label_housou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Label_housou.Size = New System.Drawing.Size(176, 21)
        Me.F05_Label_housou.TabIndex = 204
        Me.F05_Label_housou.Text = "包装他[ kg ]"
        Me.F05_Label_housou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F05_Label_zentai
        '
        Me.F05_Label_zentai.BackColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.F05_Label_zentai.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.F05_Label_zentai.Cursor = System.Windows.Forms.Cursors.Default
        Me.F05_Label_zentai.ForeColor = System.Drawing.Color.White
        Me.F05_Label_zentai.Location = New System.Drawing.Point(331, 424)
        Me.F05_Label_zentai.Name = "F05_Label_zentai"
        Me.F05_Label_zentai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Label_zentai.Size = New System.Drawing.Size(176, 21)
        Me.F05_Label_zentai.TabIndex = 205
        Me.F05_Label_zentai.Text = "全体[ kg ]"
        Me.F05_Label_zentai.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F05_ToolTip
        '
        Me.F05_ToolTip.AutoPopDelay = 500000
        Me.F05_ToolTip.InitialDelay = 0
        Me.F05_ToolTip.ReshowDelay = 100
        Me.F05_ToolTip.ShowAlways = True
        '
        'F05_Text_SeihinTani_E
        '
        Me.F05_Text_SeihinTani_E.AcceptsReturn = True
        Me.F05_Text_SeihinTani_E.AutoSize = False
        Me.F05_Text_SeihinTani_E.BackColor = System.Drawing.Color.White
        Me.F05_Text_SeihinTani_E.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F05_Text_SeihinTani_E.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F05_Text_SeihinTani_E.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.F05_Text_SeihinTani_E.Location = New System.Drawing.Point(760, 296)
        Me.F05_Text_SeihinTani_E.MaxLength = 30
        Me.F05_Text_SeihinTani_E.Name = "F05_Text_SeihinTani_E"
        Me.F05_Text_SeihinTani_E.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F05_Text_SeihinTani_E.Size = New System.Drawing.Size(245, 21)
        Me.F05_Text_SeihinTani_E.TabIndex = 8
        Me.F05_Text_SeihinTani_E.Text = ""
        Me.F05_ToolTip.SetToolTip(Me.F05_Text_SeihinTani_E, "製品単位を入力します。")
        '
        'F05_HelpProvider
        '
        Me.F05_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F05_CMB_PSCNo
        '
        Me.F05_CMB_PSCNo.Location = New System.Drawing.Point(512, 328)
        Me.F05_CMB_PSCNo.MaxDropDownItems = 20
        Me.F05_CMB_PSCNo.MaxLength = 30
        Me.F05_CMB_PSCNo.Name = "F05_CMB_PSCNo"
        Me.F05_CMB_PSCNo.Size = New System.Drawing.Size(248, 20)
        Me.F05_CMB_PSCNo.TabIndex = 9
        '
        'F05_製品概要
        '
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1018, 703)
        Me.Controls.Add(Me.F05_CMB_PSCNo)
        Me.Controls.Add(Me.F05_Label_zentai)
        Me.Controls.Add(Me.F05_Label_housou)
        Me.Controls.Add(Me.F05_Label_seihinkg)
        Me.Controls.Add(Me.F05_Label_PSCNo)
        Me.Controls.Add(Me.F05_Label_SeihinTani)
        Me.Controls.Add(Me.F05_Label_TourokuBangou)
        Me.Controls.Add(Me.F05_Label_seihin)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.F05_PEAD_GRAF_FLG)
        Me.Controls.Add(Me.F05_Text_Touroku_Bango)
        Me.Controls.Add(Me.F05_Text_kaisya_J)
        Me.Controls.Add(Me.F05_Text_katashiki_J)
        Me.Controls.Add(Me.F05_Text_bunrui_J)
        Me.Controls.Add(Me.F05_Text_SeihinTani)
        Me.Controls.Add(Me.F05_Text_bunrui_E)
        Me.Controls.Add(Me.F05_Text_katashiki_E)
        Me.Controls.Add(Me.F05_Text_kaisya_E)
        Me.Controls.Add(Me.F05_Text_seihinkg)
        Me.Controls.Add(Me.F05_Text_zentai)
        Me.Controls.Add(Me.F05_Text_housou)
        Me.Controls.Add(Me.F05_Text_genDB)
        Me.Controls.Add(Me.F05_Text_tokuDB)
        Me.Controls.Add(Me.F05_Text_SeihinTani_E)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.F01_Label_SubTitle)
        Me.Controls.Add(Me.F05製品選択TreeView)
        Me.Controls.Add(Me.F05_Button_return)
        Me.Controls.Add(Me.F05_Button_Cancel)
        Me.Controls.Add(Me.F05_Dummy0)
        Me.Controls.Add(Me.F05_Button_touroku)
        Me.Controls.Add(Me.F05_Button_delete)
        Me.Controls.Add(Me.F05_Button_new)
        Me.Controls.Add(Me.F05_Dummy5)
        Me.Controls.Add(Me.F05_Dummy4)
        Me.Controls.Add(Me.F05_Dummy3)
        Me.Controls.Add(Me.F05_Button_copy_katashiki)
        Me.Controls.Add(Me.F05_Dummy2)
        Me.Controls.Add(Me.F05_Dummy1)
        Me.Controls.Add(Me.F05_Line_1)
        Me.Controls.Add(Me.F05_Combo_seihin)
        Me.Controls.Add(Me.F01_Label_5)
        Me.Controls.Add(Me.F01_Label_3)
        Me.Controls.Add(Me.F05_Label_tokuDB)
        Me.Controls.Add(Me.F05_Label_genDB)
        Me.Controls.Add(Me.F05_Button_kaisya)
        Me.Controls.Add(Me.F05_Button_bunrui)
        Me.Controls.Add(Me.F05_Button_katashiki)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F05_HelpProvider.SetHelpKeyword(Me, "新規作成")
        Me.F05_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F05_HelpProvider.SetHelpString(Me, "新規作成")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F05_製品概要"
        Me.F05_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム－[製品概要]"
        Me.ResumeLayout(False)

    End Sub
End Class
